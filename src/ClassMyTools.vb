''' <summary>
''' Paints a horizontal level bar directly onto a control's surface, filling from the left in
''' proportion to a percentage and colouring it by one of three threshold schemes.
''' </summary>
Public Class ClassMyTools

    ''' <summary>
    ''' PictureboxObject is late-bound, so any object with CreateGraphics and Size works, and a
    ''' DrawMode other than 0, 1 or 2 only clears it.
    ''' </summary>
    Public Sub MyProgressBar(ByVal PictureboxObject As Object, ByVal ProgressValue As Double, ByVal DrawMode As Integer)
        Dim g As System.Drawing.Graphics = PictureboxObject.CreateGraphics
        Dim w As Integer = PictureboxObject.Size.Width
        Dim h As Integer = PictureboxObject.Size.Height

        g.Clear(Control.DefaultBackColor)

        Select Case DrawMode
            Case 0  'Golc
                ' The thresholds are divided by 1.3, giving about 23.1, 76.9 and 92.3, and the
                ' first matching case wins: exactly 76.9 stays green and exactly 92.3 stays
                ' orange.
                Select Case ProgressValue
                    Case Is < 30 / 1.3
                        g.FillRectangle(Brushes.Orange, 0, 0, CSng(w * (ProgressValue / 100)), h)
                    Case Is <= 100 / 1.3
                        g.FillRectangle(Brushes.LimeGreen, 0, 0, CSng(w * (ProgressValue / 100)), h)
                    Case 100 / 1.3 To 120 / 1.3
                        g.FillRectangle(Brushes.Orange, 0, 0, CSng(w * (ProgressValue / 100)), h)
                    Case Is >= 120 / 1.3
                        g.FillRectangle(Brushes.Red, 0, 0, CSng(w * (ProgressValue / 100)), h)
                End Select
            Case 1  'Zalsalio
                ' Exactly 90 matches the first case and stays green, so orange covers just above
                ' 90 up to 95.
                Select Case ProgressValue
                    Case Is <= 90
                        g.FillRectangle(Brushes.LimeGreen, 0, 0, CSng(w * (ProgressValue / 100)), h)
                    Case 90 To 95
                        g.FillRectangle(Brushes.Orange, 0, 0, CSng(w * (ProgressValue / 100)), h)
                    Case Is >= 95
                        g.FillRectangle(Brushes.Red, 0, 0, CSng(w * (ProgressValue / 100)), h)
                End Select
            Case 2  'ŠsŠK
                ' Segments stack over green. With w = 200 and a value of 85, green is 170 px and
                ' orange starts at x = 160 with a width of 10.5 px.
                Select Case ProgressValue
                    Case Is < 80
                        g.FillRectangle(Brushes.LimeGreen, 0, 0, CSng(w * (ProgressValue / 100)), h)
                    Case 80 To 90
                        g.FillRectangle(Brushes.LimeGreen, 0, 0, CSng(w * (ProgressValue / 100)), h)
                        g.FillRectangle(Brushes.Orange, CSng(w * 0.8), 0, CSng((w * ((ProgressValue - 80) / 100)) + 0.5), h)
                    Case Is > 90
                        g.FillRectangle(Brushes.LimeGreen, 0, 0, CSng(w * (ProgressValue / 100)), h)
                        g.FillRectangle(Brushes.Orange, CSng(w * 0.8), 0, CSng((w * 0.1) + 0.5), h)
                        g.FillRectangle(Brushes.Red, CSng(w * 0.9), 0, CSng((w * ((ProgressValue - 90) / 100)) + 0.5), h)
                End Select
        End Select
        g.Dispose()

    End Sub

End Class
