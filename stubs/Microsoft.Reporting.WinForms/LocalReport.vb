' Stand-in for the report viewer's LocalReport (Microsoft.Reporting.WinForms): it reads the
' embedded .rdlc's page size and textboxes, fills each "=Fields!Name.Value" from the first item
' of the data source, and writes the page as PNG, PDF or EMF. Not a renderer.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Xml.Linq

Namespace Microsoft.Reporting.WinForms

    Public Delegate Function CreateStreamCallback(ByVal name As String, ByVal extension As String, ByVal encoding As Encoding, ByVal mimeType As String, ByVal willSeek As Boolean) As Stream

    Public Class Warning
    End Class

    Public Class ReportDataSource
        Public Property Name As String
        Public Property Value As Object
    End Class

    Public Class RenderingExtension
        Friend Sub New(ByVal name As String, ByVal localizedName As String, ByVal fileExtension As String)
            Me.Name = name
            Me.LocalizedName = localizedName
            Me.FileExtension = fileExtension
        End Sub
        Public ReadOnly Property Name As String
        Public ReadOnly Property LocalizedName As String
        Friend ReadOnly FileExtension As String
    End Class

    Public Class LocalReport
        Private Const Dpi As Single = 150

        Public ReadOnly Property DataSources As New List(Of ReportDataSource)
        Public Property ReportEmbeddedResource As String

        Public Function ListRenderingExtensions() As RenderingExtension()
            ' Only PDF and Image are listed here, while the real LocalReport also offers the Excel
            ' and Word renderers.
            Return {New RenderingExtension("PDF", "PDF", "pdf"), New RenderingExtension("Image", "Image (PNG)", "png")}
        End Function

        ''' <summary>
        ''' Writes the page through the callback: "PDF", or "Image" as PNG, or as EMF when the
        ''' device info asks for it.
        ''' </summary>
        Public Sub Render(ByVal format As String, ByVal deviceInfo As String, ByVal createStream As CreateStreamCallback, <Global.System.Runtime.InteropServices.Out> ByRef warnings() As Warning)
            ' Warnings are always empty in this stub, whereas the real Render hands back whatever
            ' the renderer reported.
            warnings = New Warning() {}
            Dim emf As Boolean = deviceInfo IsNot Nothing AndAlso deviceInfo.ToUpperInvariant().Contains("<OUTPUTFORMAT>EMF</OUTPUTFORMAT>")
            ' Any format other than "PDF" is taken as an image, PNG unless the device info asks
            ' for EMF, and a single stream is written; the real Image renderer defaults to TIFF
            ' and, for EMF, asks the callback for one stream per page.
            Dim extension As String = If(format = "PDF", "pdf", If(emf, "emf", "png"))
            Dim stream As Stream = createStream("TestReport_1", extension, Nothing, Nothing, True)
            Dim bytes() As Byte = Render(extension)
            stream.Write(bytes, 0, bytes.Length)
        End Sub

        ''' <summary>
        ''' The page as a file of the given extension: pdf, emf or png.
        ''' </summary>
        Friend Function Render(ByVal extension As String) As Byte()
            If extension = "pdf" Then Return Pdf()
            If extension = "emf" Then Return Emf()
            Using page As Bitmap = RenderPage(), stream As New MemoryStream
                page.Save(stream, ImageFormat.Png)
                Return stream.ToArray()
            End Using
        End Function

        ''' <summary>
        ''' The page's size in inches and its textboxes: place in inches, font size in points, text.
        ''' </summary>
        Private Function Layout(ByRef pageSize As SizeF) As List(Of Tuple(Of RectangleF, Single, Boolean, String))
            Dim boxes As New List(Of Tuple(Of RectangleF, Single, Boolean, String))
            pageSize = New SizeF(8.27F, 11.69F)
            ' With no embedded resource set, this stub lays out a blank A4 page, unlike the real
            ' report, which fails when no report definition has been specified.
            If ReportEmbeddedResource Is Nothing Then Return boxes
            Dim stream As Stream = Nothing
            For Each assembly In AppDomain.CurrentDomain.GetAssemblies()
                If assembly.IsDynamic Then Continue For
                stream = assembly.GetManifestResourceStream(ReportEmbeddedResource)
                If stream IsNot Nothing Then Exit For
            Next
            If stream Is Nothing Then Throw New InvalidOperationException("The report definition '" & ReportEmbeddedResource & "' has not been specified")
            Dim report As XElement = XElement.Load(stream)
            Dim ns As XNamespace = report.Name.Namespace
            pageSize = New SizeF(Inches(report.Descendants(ns + "PageWidth").First().Value), Inches(report.Descendants(ns + "PageHeight").First().Value))
            Dim item As Object = Nothing
            ' Only the first data source is used, whatever its Name, and only the first item of
            ' its list; the real control binds each data source to the dataset of the same name.
            Dim source As ReportDataSource = DataSources.FirstOrDefault()
            If source IsNot Nothing Then
                Dim list As Object = If(TypeOf source.Value Is ComponentModel.IListSource, DirectCast(source.Value, ComponentModel.IListSource).GetList(), source.Value)
                If TypeOf list Is IList AndAlso DirectCast(list, IList).Count > 0 Then item = DirectCast(list, IList)(0)
            End If
            For Each box In report.Descendants(ns + "Textbox")
                Dim value As String = box.Descendants(ns + "Value").First().Value
                Dim field = Text.RegularExpressions.Regex.Match(value, "^=.*Fields!(\w+)\.Value")
                If field.Success Then
                    Dim prop = If(item Is Nothing, Nothing, ComponentModel.TypeDescriptor.GetProperties(item).Find(field.Groups(1).Value, False))
                    value = If(prop Is Nothing, "", Convert.ToString(prop.GetValue(item)))
                End If
                Dim fontSize As XElement = box.Descendants(ns + "FontSize").FirstOrDefault()
                Dim size As Single = If(fontSize Is Nothing, 10, Single.Parse(fontSize.Value.Replace("pt", ""), CultureInfo.InvariantCulture))
                Dim bold As Boolean = box.Descendants(ns + "FontWeight").Any(Function(w) w.Value = "Bold")
                boxes.Add(Tuple.Create(New RectangleF(Inches(box.Element(ns + "Left").Value), Inches(box.Element(ns + "Top").Value), Inches(box.Element(ns + "Width").Value), Inches(box.Element(ns + "Height").Value)), size, bold, value))
            Next
            Return boxes
        End Function

        Private Shared Function Inches(ByVal length As String) As Single
            Dim number As Single = Single.Parse(length.Substring(0, length.Length - 2), CultureInfo.InvariantCulture)
            Select Case length.Substring(length.Length - 2)
                Case "cm" : Return number / 2.54F
                Case "mm" : Return number / 25.4F
                Case "pt" : Return number / 72
                Case Else : Return number
            End Select
        End Function

        Friend Function RenderPage() As Bitmap
            Dim pageSize As SizeF
            Dim boxes = Layout(pageSize)
            Dim page As New Bitmap(CInt(pageSize.Width * Dpi), CInt(pageSize.Height * Dpi))
            page.SetResolution(Dpi, Dpi)
            Using g As Graphics = Graphics.FromImage(page)
                g.Clear(Color.White)
                g.TextRenderingHint = Text.TextRenderingHint.AntiAlias
                For Each box In boxes
                    Using font As New Font(FontFamily.GenericSansSerif, box.Item2 / 72 * Dpi, If(box.Item3, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.Pixel)
                        g.DrawString(box.Item4, font, Brushes.Black, New RectangleF(box.Item1.X * Dpi, box.Item1.Y * Dpi, box.Item1.Width * Dpi, box.Item1.Height * Dpi))
                    End Using
                Next
            End Using
            Return page
        End Function

        ''' <summary>
        ''' A one-page PDF holding the page as a JPEG image.
        ''' </summary>
        Private Function Pdf() As Byte()
            Dim jpeg() As Byte
            Dim width, height As Integer
            Using page As Bitmap = RenderPage(), stream As New MemoryStream
                page.Save(stream, ImageFormat.Jpeg)
                jpeg = stream.ToArray()
                width = page.Width
                height = page.Height
            End Using
            Dim points As String = (width * 72 / Dpi).ToString("0.##", CultureInfo.InvariantCulture) & " " & (height * 72 / Dpi).ToString("0.##", CultureInfo.InvariantCulture)
            Dim content As String = "q " & points.Split(" "c)(0) & " 0 0 " & points.Split(" "c)(1) & " 0 0 cm /Im0 Do Q"
            Dim objects As New List(Of Byte())
            Dim latin As Encoding = Encoding.GetEncoding("ISO-8859-1")
            objects.Add(latin.GetBytes("<< /Type /Catalog /Pages 2 0 R >>"))
            objects.Add(latin.GetBytes("<< /Type /Pages /Kids [3 0 R] /Count 1 >>"))
            objects.Add(latin.GetBytes("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " & points & "] /Resources << /XObject << /Im0 4 0 R >> >> /Contents 5 0 R >>"))
            objects.Add(latin.GetBytes("<< /Type /XObject /Subtype /Image /Width " & width & " /Height " & height & " /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /DCTDecode /Length " & jpeg.Length & " >>" & vbLf & "stream" & vbLf).Concat(jpeg).Concat(latin.GetBytes(vbLf & "endstream")).ToArray())
            objects.Add(latin.GetBytes("<< /Length " & content.Length & " >>" & vbLf & "stream" & vbLf & content & vbLf & "endstream"))
            Using output As New MemoryStream
                Dim write = Sub(text As String) output.Write(latin.GetBytes(text), 0, text.Length)
                write("%PDF-1.4" & vbLf)
                Dim offsets As New List(Of Long)
                For i As Integer = 0 To objects.Count - 1
                    offsets.Add(output.Position)
                    write((i + 1) & " 0 obj" & vbLf)
                    output.Write(objects(i), 0, objects(i).Length)
                    write(vbLf & "endobj" & vbLf)
                Next
                Dim xref As Long = output.Position
                write("xref" & vbLf & "0 " & (objects.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
                For Each offset In offsets
                    write(offset.ToString("0000000000") & " 00000 n " & vbLf)
                Next
                write("trailer" & vbLf & "<< /Size " & (objects.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
                Return output.ToArray()
            End Using
        End Function

        ''' <summary>
        ''' The page as an enhanced metafile whose text is drawn as filled outlines (polygons), the
        ''' records that Mono's Metafile plays.
        ''' </summary>
        Private Function Emf() As Byte()
            Const Scale As Single = 300
            Dim pageSize As SizeF
            Dim boxes = Layout(pageSize)
            Dim deviceSize As New Size(CInt(pageSize.Width * Scale), CInt(pageSize.Height * Scale))
            Dim records As New MemoryStream
            Dim writer As New BinaryWriter(records)
            Dim count As Integer = 0
            ' the stock null pen; the stock black and white brushes are selected below
            WriteInts(writer, 19, 12, 1, 37, 12, &H80000008) : count += 2
            For Each box In boxes
                If box.Item4 = "" Then Continue For
                Using path As New GraphicsPath, format As New StringFormat
                    Dim rect As New RectangleF(box.Item1.X * Scale, box.Item1.Y * Scale, box.Item1.Width * Scale, box.Item1.Height * Scale)
                    path.AddString(box.Item4, FontFamily.GenericSansSerif, If(box.Item3, FontStyle.Bold, FontStyle.Regular), box.Item2 / 72 * Scale, rect, format)
                    path.Flatten()
                    ' one polygon a figure; a figure of fewer than three points fills nothing
                    Dim figures As New List(Of PointF())
                    Dim figure As New List(Of PointF)
                    For i As Integer = 0 To path.PointCount - 1
                        If (path.PathTypes(i) And 7) = 0 AndAlso figure.Count > 0 Then
                            figures.Add(figure.ToArray())
                            figure.Clear()
                        End If
                        figure.Add(path.PathPoints(i))
                    Next
                    figures.Add(figure.ToArray())
                    figures.RemoveAll(Function(f) f.Length < 3)
                    If figures.Count = 0 Then Continue For
                    ' Outlines run one way and the letters' holes the other: the outlines are filled
                    ' black, then the holes white.
                    Dim areas = figures.Select(Function(f) Enumerable.Range(0, f.Length).Sum(Function(k) CDbl(f(k).X) * f((k + 1) Mod f.Length).Y - CDbl(f((k + 1) Mod f.Length).X) * f(k).Y)).ToList()
                    Dim outerSign As Integer = Math.Sign(areas(areas.Select(Function(v) Math.Abs(v)).ToList().IndexOf(areas.Max(Function(v) Math.Abs(v)))))
                    For Each brush In {&H80000004, &H80000000}
                        Dim selected = figures.Where(Function(f, k) (Math.Sign(areas(k)) = outerSign) = (brush = &H80000004)).ToList()
                        If selected.Count = 0 Then Continue For
                        Dim pts() As PointF = selected.SelectMany(Function(f) f).ToArray()
                        WriteInts(writer, 37, 12, brush, 91, 32 + 4 * selected.Count + 4 * pts.Length)
                        WriteInts(writer, CInt(pts.Min(Function(p) p.X)), CInt(pts.Min(Function(p) p.Y)), CInt(pts.Max(Function(p) p.X)), CInt(pts.Max(Function(p) p.Y)), selected.Count, pts.Length)
                        For Each f In selected
                            writer.Write(f.Length)
                        Next
                        For Each p In pts
                            writer.Write(CShort(Math.Round(p.X))) : writer.Write(CShort(Math.Round(p.Y)))
                        Next
                        count += 2
                    Next
                End Using
            Next
            WriteInts(writer, 14, 20, 0, 16, 20) : count += 1
            Using output As New MemoryStream, header As New BinaryWriter(output)
                WriteInts(header, 1, 88, 0, 0, deviceSize.Width - 1, deviceSize.Height - 1)
                WriteInts(header, 0, 0, CInt(pageSize.Width * 2540) - 1, CInt(pageSize.Height * 2540) - 1)
                WriteInts(header, &H464D4520, &H10000, CInt(88 + records.Length), count + 1)
                header.Write(CShort(1)) : header.Write(CShort(0))
                WriteInts(header, 0, 0, 0, deviceSize.Width, deviceSize.Height, CInt(pageSize.Width * 25.4), CInt(pageSize.Height * 25.4))
                records.WriteTo(output)
                Return output.ToArray()
            End Using
        End Function

        Private Shared Sub WriteInts(ByVal writer As BinaryWriter, ByVal ParamArray values() As Integer)
            For Each value In values
                writer.Write(value)
            Next
        End Sub
    End Class

End Namespace
