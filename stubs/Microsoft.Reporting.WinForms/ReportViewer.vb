' Stand-in for the report viewer (Microsoft.Reporting.WinForms), which can't be had under Mono.
' A renderer is not rebuilt: this lays the embedded .rdlc's textboxes out on one page with the
' bound object's values, shows that page, and writes it as PNG, PDF or EMF (LocalReport.vb).
Imports System.ComponentModel

Namespace Microsoft.Reporting.WinForms

    Public Enum ZoomMode
        FullPage
        PageWidth
        Percent
    End Enum

    Public Enum PageCountMode
        Estimate
        Actual
    End Enum

    Public Class ReportViewer
        Inherits UserControl

        Private ReadOnly cToolbar As New ToolStrip With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden}
        Private ReadOnly cPagePanel As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = SystemColors.ControlDark}
        Private ReadOnly cPage As New PictureBox With {.SizeMode = PictureBoxSizeMode.StretchImage, .BackColor = Color.White}

        Public ReadOnly Property LocalReport As New LocalReport
        Public Property ZoomMode As ZoomMode = ZoomMode.PageWidth
        Public Property PageCountMode As PageCountMode
        Public Property ShowBackButton As Boolean
        Public Property ShowFindControls As Boolean
        Public Property ShowPageNavigationControls As Boolean
        Public Property ShowRefreshButton As Boolean
        Public Property ShowStopButton As Boolean

        ''' <summary>
        ''' Raised by the viewer's own print button; a handler that cancels it prints in its own way.
        ''' </summary>
        Public Event Print As CancelEventHandler

        Public Sub New()
            cToolbar.Items.Add("Print", Nothing, Sub(sender, e) RaiseEvent Print(Me, New CancelEventArgs()))
            cPagePanel.Controls.Add(cPage)
            Controls.Add(cPagePanel)
            Controls.Add(cToolbar)
            AddHandler cPagePanel.Resize, Sub(sender, e) FitPage()
        End Sub

        Public Sub RefreshReport()
            cPage.Image = LocalReport.RenderPage()
            FitPage()
        End Sub

        Public Sub Clear()
            cPage.Image = Nothing
        End Sub

        Private Sub FitPage()
            If cPage.Image Is Nothing Then Return
            Dim width As Integer = If(ZoomMode = ZoomMode.PageWidth, cPagePanel.ClientSize.Width - SystemInformation.VerticalScrollBarWidth - 8, cPage.Image.Width)
            width = Math.Max(width, 100)
            cPage.SetBounds(4, 4, width, CInt(width * cPage.Image.Height / cPage.Image.Width))
        End Sub

        ''' <summary>
        ''' Asks for a file and writes the report there in the given format.
        ''' </summary>
        Public Function ExportDialog(ByVal extension As RenderingExtension) As DialogResult
            Using dialog As New SaveFileDialog
                dialog.Filter = extension.LocalizedName & "|*." & extension.FileExtension
                dialog.DefaultExt = extension.FileExtension
                dialog.FileName = "TestReport." & extension.FileExtension
                Dim result As DialogResult = dialog.ShowDialog()
                If result = DialogResult.OK Then
                    IO.File.WriteAllBytes(dialog.FileName, LocalReport.Render(extension.FileExtension))
                End If
                Return result
            End Using
        End Function
    End Class

End Namespace
