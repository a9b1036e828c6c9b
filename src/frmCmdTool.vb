''' <summary>
''' Hand-operated tool for sending text strings through the shared ZALSALIO object and showing the
''' replies. Send only writes, Receive only reads, and Query writes and reads in one call. Each
''' handler catches its own exceptions and shows them in a message box instead of passing them on.
''' </summary>
Public Class frmCmdTool

    '=======================
    '送信ボタン
    '=======================
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            ' An empty send box is refused before anything is written.
            If txtSend.Text <> "" Then
                ClassCommonValiable.ZALSALIO.WriteZALSALIO(txtSend.Text)
            Else
                MsgBox("送信文字列がありません")
            End If
        Catch ex As Exception
            MsgBox("送信に失敗しました" & vbNewLine & ex.Message)
        End Try
    End Sub

    '=======================
    '受信ボタン
    '=======================
    Private Sub btnRcv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRcv.Click
        Try
            ' Reads through instrZALSALIO directly rather than ZALSALIO; the reply replaces everything
            ' already in the receive box.
            txtRcv.Text = ClassCommonValiable.instrZALSALIO.ReadString(200000)

        Catch ex As Exception
            MsgBox("受信に失敗しました" & vbNewLine & ex.Message)
        End Try
    End Sub

    '=======================
    'クエリボタン
    '=======================
    Private Sub btnQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery.Click
        Try
            ' Unlike Send, this has no empty-text check, so an empty txtSend is passed on to
            ' GetQueryZALSALIO; the reply overwrites the receive box.
            txtRcv.Text = ClassCommonValiable.ZALSALIO.GetQueryZALSALIO(txtSend.Text)
        Catch ex As Exception
            MsgBox("送受信に失敗しました" & vbNewLine & ex.Message)
        End Try
    End Sub

    Private Sub frmCmdTool_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
