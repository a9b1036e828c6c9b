''' <summary>
''' Test form whose button runs FFTtestmain, writing destiSpectre.csv.
''' </summary>
Public Class frmSandboxforTesting

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        'fftを行ってcsvファイルとして書き出す処理
        Call FFTtestmain()


    End Sub
End Class
