' Prints a LocalReport straight to a printer. Run first has Export render every page as an EMF
' image into its own temp file, then Print sends those images to the named printer, one per sheet.
' CreateStream is the callback the renderer calls for each stream, so m_streams fills in render
' order, and PrintPage walks that list with m_currentPageIndex. The streams stay open between the
' two steps and are closed only by Dispose, which is why ShowPrintDialog calls it in a Finally.
Imports System.IO
Imports System.Text
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Public Class PrintReportPatch
    Implements IDisposable
    ''' <summary>
    ''' Index into m_streams of the next page to draw; Run resets it to 0 before each print job.
    ''' </summary>
    Private m_currentPageIndex As Integer
    Private m_streams As IList(Of Stream)

    Private Function CreateStream(name As String, fileNameExtension As String, encoding As Encoding, mimeType As String, willSeek As Boolean) As Stream
        Dim filePath As String = Path.GetTempPath
        Console.WriteLine(filePath)
        ' FileMode.Create overwrites any earlier file of the same name in the temp folder.
        Dim stream As Stream = New FileStream(filePath + name + "." + fileNameExtension, FileMode.Create)
        m_streams.Add(stream)
        Return stream
    End Function

    Private Sub Export(report As LocalReport)
        ' Sets an A4 page (210 × 297 mm) with zero margins, so each EMF page matches the sheet
        ' drawn in PrintPage.
        Dim deviceInfo As String = "<DeviceInfo> <OutputFormat>EMF</OutputFormat> <PageWidth>210mm</PageWidth> <PageHeight>297mm</PageHeight> <MarginTop>0mm</MarginTop> <MarginLeft>0mm</MarginLeft> <MarginRight>0mm</MarginRight> <MarginBottom>0mm</MarginBottom></DeviceInfo>"
        Dim warnings() As Warning = Nothing
        m_streams = New List(Of Stream)

        report.Render("Image", deviceInfo, AddressOf CreateStream, warnings)

        ' Each stream is rewound to its start so that PrintPage can read each page from its first
        ' byte.
        For Each stream As Stream In m_streams

            stream.Position = 0
        Next
    End Sub

    Private Sub PrintPage(sender As Object, ev As PrintPageEventArgs)
        Dim pageImage As New Metafile(m_streams.Item(m_currentPageIndex))
        ev.Graphics.DrawImage(pageImage, ev.PageBounds)
        pageImage.Dispose()
        m_currentPageIndex += 1
        ' With three pages, the third call leaves the index at 3, and 3 < 3 ends the job.
        ev.HasMorePages = (m_currentPageIndex < m_streams.Count)
    End Sub

    Private Sub Print(ByVal printername As String)
        If ((m_streams Is Nothing) Or (m_streams.Count = 0)) Then
            Return
        End If

        Dim printDoc As New PrintDocument

        printDoc.PrinterSettings.PrinterName = printername
        ' An unknown printer name is only logged to the console; nothing prints and the caller
        ' gets no error.
        If (printDoc.PrinterSettings.IsValid = False) Then
            Dim errMsg As String = String.Format("Can't find printer ""{0}"".", printername)
            Console.WriteLine(errMsg)
            Return
        End If
        AddHandler printDoc.PrintPage, AddressOf PrintPage
        printDoc.Print()
    End Sub

    Public Sub Run(report As LocalReport, ByVal printername As String)
        Export(report)
        m_currentPageIndex = 0
        Print(printername)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If (Not (m_streams) Is Nothing) Then
            For Each stream As Stream In m_streams
                stream.Close()
            Next
            m_streams = Nothing
        End If
    End Sub

    'Call this function to show print dialog
    'Pass the reportviewer object as argument
    'after preview
    '    Ex. [PrintReportPatch.ShowPrintDialog(ReportViewer_ViewVoltageCheck)]
    Public Sub ShowPrintDialog(ByVal ReportViewerObject As Object)
        Dim pdl As New PrintDialog
        'ShowDialog
        If pdl.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim ps As Printing.PrinterSettings
            ps = pdl.PrinterSettings
            Dim printPatch As New PrintReportPatch
            'print
            Try
                ' The argument is typed Object, so LocalReport is resolved at run time and any
                ' object with that member is accepted.
                printPatch.Run(ReportViewerObject.LocalReport, ps.PrinterName)
            Finally
                printPatch.Dispose()
            End Try
        End If
    End Sub
End Class
