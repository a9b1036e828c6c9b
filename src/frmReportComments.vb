''' <summary>
''' Edits the report comment fields held in ClassCommonValiable.ReportCommentItems through fourteen
''' text boxes. On load, the stored values are copied into the boxes. OK copies them back, asks
''' TestReportItems to generate the report and closes, while Cancel closes without copying. Any
''' change to a box clears the shared g_IsSavedCondtionFile flag, and the form keeps the flag's
''' load-time value so Cancel can put it back. The ambient temperature box is turned into a plain
''' number when it loses focus.
''' </summary>
Public Class frmReportComments

    ''' <summary>
    ''' Value of g_IsSavedCondtionFile when the form opened; Cancel writes it back.
    ''' </summary>
    Dim FlagBackup As Boolean
    Private Sub frmReportComments_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Taken before RestoreToTextBoxValue, because filling the boxes can fire
        ' Comment_TextChanged and clear the flag even though the user typed nothing.
        FlagBackup = ClassCommonValiable.g_IsSavedCondtionFile
        Call RestoreToTextBoxValue()
    End Sub

    Private Sub btnReportCommentOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReportCommentOK.Click
        ' Stores the boxes first so GenerateReport works from the edited values; the flag is left
        ' as the edits set it.
        BackupToTextBoxValue()
        ClassCommonValiable.TestReportItems.GenerateReport()
        Me.Close()
    End Sub


    Private Sub btnReportCommentCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReportCommentCancel.Click
        ' Undoes any flag clearing done by Comment_TextChanged; ReportCommentItems was never
        ' written here, so the flag is the only thing to restore.
        ClassCommonValiable.g_IsSavedCondtionFile = FlagBackup
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies each box into its ReportCommentItems property; only OK calls it, so until then edits
    ''' live only in the boxes.
    ''' </summary>
    Private Sub BackupToTextBoxValue()
        With ClassCommonValiable.ReportCommentItems
            .ProductDescription = txtProductDescription.Text       ' Product description
            .Detailsofmanufacturer = txtManufactureInformation.Text  ' Details of manufacturer
            .Brand = txtBrand.Text                        ' Brand
            .model = txtmodel.Text                             '    model
            .ApplianceType = txtApplianceType.Text         ' Appliance type
            .Serial = txtSerialNo.Text                             ' serial No
            .AmbientTemp = txtAmbientTemp.Text                 ' ambient temperature
            .InformationInstrument = txtInformationInstrument.Text   ' information instrument
            .ApplianceMode = txtApplianceMode.Text             ' Appliance mode
            ' The notes box is stored as OperationOfAppliance, and RestoreToTextBoxValue reads it
            ' back through the same pair.
            .OperationOfAppliance = txtAnyNotes.Text           ' anynotes
            .TestReportNumber = txtTestReportNumber.Text        ' Test report number
            .LabName = txtLabName.Text                         ' LabName
            .TestOfficer = txtTestOfficer.Text                 ' test officer
            .Remarks = txtRemarks.Text                         ' remarks

        End With
    End Sub
    ''' <summary>
    ''' Reverse of BackupToTextBoxValue, using the same field-to-box pairs.
    ''' </summary>
    Private Sub RestoreToTextBoxValue()
        With ClassCommonValiable.ReportCommentItems
            txtProductDescription.Text = .ProductDescription       ' Product description
            txtManufactureInformation.Text = .Detailsofmanufacturer  ' Details of manufacturer
            txtBrand.Text = .Brand                       ' Brand
            txtmodel.Text = .model                            '    model
            txtApplianceType.Text = .ApplianceType         ' Appliance type
            txtSerialNo.Text = .Serial                             ' serial No
            txtAmbientTemp.Text = .AmbientTemp                 ' ambient temperature
            txtInformationInstrument.Text = .InformationInstrument   ' information instrument
            txtApplianceMode.Text = .ApplianceMode             ' Appliance mode
            txtAnyNotes.Text = .OperationOfAppliance           ' anynotes
            txtTestReportNumber.Text = .TestReportNumber        ' Test report number
            txtLabName.Text = .LabName                         ' LabName
            txtTestOfficer.Text = .TestOfficer                 ' test officer
            txtRemarks.Text = .Remarks                         ' remarks

        End With
    End Sub

    Private Sub txtAmbientTemp_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmbientTemp.LostFocus
        ' An empty box is left empty and is not parsed.
        If txtAmbientTemp.Text <> "" Then
            ' Full-width characters are narrowed first, so digits typed in wide form can still be
            ' parsed by CDbl.
            txtAmbientTemp.Text = StrConv(txtAmbientTemp.Text, VbStrConv.Narrow)
            Try
                ' Put the parsed number back in the box, so "25.50" is kept as "25.5" when OK
                ' stores it; on failure the box gets the stored value back.
                txtAmbientTemp.Text = CDbl(txtAmbientTemp.Text).ToString
            Catch ex As Exception
                ' Text that is not a number, such as "abc", shows the error and then reverts to
                ' the last stored value.
                MessageBox.Show(My.Resources.Resources.Msg025, My.Resources.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtAmbientTemp.Text = ClassCommonValiable.ReportCommentItems.AmbientTemp
            End Try

        End If
    End Sub


    ''' <summary>
    ''' Also fires when Load fills the boxes or LostFocus rewrites the temperature, so the flag can
    ''' clear without any typing.
    ''' </summary>
    Private Sub Comment_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmbientTemp.TextChanged, txtAnyNotes.TextChanged, txtApplianceMode.TextChanged, txtApplianceType.TextChanged, txtBrand.TextChanged, txtInformationInstrument.TextChanged, txtLabName.TextChanged, txtManufactureInformation.TextChanged, txtmodel.TextChanged, txtProductDescription.TextChanged, txtRemarks.TextChanged, txtSerialNo.TextChanged, txtTestOfficer.TextChanged, txtTestReportNumber.TextChanged
        ClassCommonValiable.g_IsSavedCondtionFile = False
    End Sub

End Class
