''' <summary>
''' Asks whether to save the config file and closes with Yes or No as its DialogResult for whichever
''' caller showed it. Its checkbox also writes straight into the confirm-save setting on
''' frmConfigsetting.
''' </summary>
Public Class Dialog_confirmSaveConfigFile


    Private Sub Yes_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Yes_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub
    Private Sub No_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles No_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    Private Sub Dialog_confirmSaveConfigFile_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = My.Resources.Caption_Confirm
        lbl_confirmSaveconfig.Text = My.Resources.Msg026
        chk_DontConfirmNextTime.Text = My.Resources.chk_dontconfirmnexttime
        Yes_Button.Text = My.Resources.Caption_Yes
        No_Button.Text = My.Resources.Caption_No

        ' Runs on every load so the box always starts unticked; if it was left ticked from an
        ' earlier showing, this raises CheckedChanged and sets the frmConfigsetting option back
        ' on.
        chk_DontConfirmNextTime.Checked = False

    End Sub

    Private Sub chk_DontConfirmNextTime_CheckedChanged(sender As Object, e As EventArgs) Handles chk_DontConfirmNextTime.CheckedChanged
        ' Inverted link: ticking "don't confirm next time" clears chkConfirmSaveConditionFile on
        ' the default frmConfigsetting instance, and unticking sets it again.
        frmConfigsetting.chkConfirmSaveConditionFile.Checked = Not chk_DontConfirmNextTime.Checked
    End Sub
End Class
