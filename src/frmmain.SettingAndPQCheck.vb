' Keeps the test-condition tab, the instrument object ClassCommonValiable.ZALSALIO and the shared
' ClassCommonValiable.TestParameterItems structure in step, and drives live monitoring, the test
' sequence, log handling and report printing. Most edit handlers copy control values into
' TestParameterItems and clear g_IsSavedCondtionFile so the conditions count as unsaved, while
' Restore_frmmain_Tab2 writes the structure back into the controls. The test runs as two
' background workers in sequence: when BgWork_PQCheck completes without g_IsErr_PQCheck, its
' completion handler starts BgWork_IEC62301Measure. The timers tmr_PQCheck and tmr_Monitor poll
' shared state on the UI thread to refresh progress, the log and the meter readings.
Imports System.IO
Imports System.Globalization


Partial Public Class frmmain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' フォーム上のGUI項目の値を格納した構造体情報を、GUI項目に書き戻す
    ''' </summary>
    ''' <remarks>構造体の情報はClassCommonValiable.TestParameterItemsを参照
    '''             対象フォームのTab2（テスト条件設定Tab）で扱う構造体情報の値を
    '''             フォーム上のコントロールに同期させる
    ''' </remarks>
    Private Sub Restore_frmmain_Tab2()
        cmbCountry.SelectedIndex = ClassCommonValiable.TestParameterItems.CountryIndex
        txtNominalVolt.Text = ClassCommonValiable.TestParameterItems.NominalVolt
        txtNominalFreq.Text = ClassCommonValiable.TestParameterItems.NominalFreq

        ' The hour handlers are detached while the hours are set because the time handlers store
        ' both the hour and the minute control into TestParameterItems. If they ran here, they
        ' would overwrite the stored minutes with the old minute control value before the minutes
        ' are restored. Example: stored 1 h 30 min with the controls at 0 h 10 min would save
        ' MeasTime_min = 10, and the restore would then read 10.
        RemoveHandler nupdMeasTime_h.ValueChanged, AddressOf nupdMeasTime_ValueChanged
        RemoveHandler nupd_WarmupTime_h.ValueChanged, AddressOf nupd_WarmupTime_ValueChanged
        nupdMeasTime_h.Value = ClassCommonValiable.TestParameterItems.MeasTime_hour
        nupd_WarmupTime_h.Value = ClassCommonValiable.TestParameterItems.WarmupTime_hour
        AddHandler nupdMeasTime_h.ValueChanged, AddressOf nupdMeasTime_ValueChanged
        AddHandler nupd_WarmupTime_h.ValueChanged, AddressOf nupd_WarmupTime_ValueChanged

        ' The minutes are set with the handlers attached, so a changed value re-runs the time
        ' handlers. These re-save both fields, which now match the structure, and clear
        ' g_IsSavedCondtionFile.
        nupdMeasTime_m.Value = ClassCommonValiable.TestParameterItems.MeasTime_min
        nupd_WarmupTime_m.Value = ClassCommonValiable.TestParameterItems.WarmupTime_min
        chkMeasAfterWarmup.Checked = ClassCommonValiable.TestParameterItems.MeasAfterWarmup
        ' When the mode changes, rb_testMode_Action runs. Switching to Auto forces
        ' chkMeasAfterWarmup on, overriding the value just restored, while chkLPF is restored
        ' after this block and keeps its stored value.
        If ClassCommonValiable.TestParameterItems.TestMode_Auto = True Then
            rb_testMode_Auto.Checked = True
            rb_testMode_Manual.Checked = False
        Else
            rb_testMode_Auto.Checked = False
            rb_testMode_Manual.Checked = True
        End If
        ' Setting SelectedIndex raises SelectedIndexChanged when the index changes, so the range
        ' handlers also push these indexes into ZALSALIO. An index beyond the item list throws
        ' ArgumentOutOfRangeException.
        cmbVoltageRange.SelectedIndex = ClassCommonValiable.TestParameterItems.VRangeIndex
        cmbCurrRange.SelectedIndex = ClassCommonValiable.TestParameterItems.IRangeIndex
        chkLPF.Checked = ClassCommonValiable.TestParameterItems.PowerMeter_LPF
        txtCVCFVolt.Text = ClassCommonValiable.TestParameterItems.Cvcf_Volt
        txtCvCFFreq.Text = ClassCommonValiable.TestParameterItems.Cvcf_Freq

        ' The enabled state of the CVCF controls follows the check box on frmConfigsetting, not a
        ' value from TestParameterItems.
        If frmConfigsetting.chkUseCVCF.Checked Then
            grp_CVCFSetting.Enabled = True
        Else
            grp_CVCFSetting.Enabled = False
        End If
        txt_Setting_Memo.Text = ClassCommonValiable.TestParameterItems.SettingMemo
    End Sub

    ''' <summary>
    ''' Handles both the hour and the minute control, so either one changing re-checks the whole
    ''' duration. The limits are reapplied on every change.
    ''' </summary>
    Private Sub nupdMeasTime_ValueChanged(ByVal sender As Object, _
                ByVal e As System.EventArgs) _
                Handles nupdMeasTime_h.ValueChanged, nupdMeasTime_m.ValueChanged

        ClassCommonValiable.g_IsSavedCondtionFile = False
        nupdMeasTime_h.Maximum = 99
        nupdMeasTime_h.Minimum = 0
        nupdMeasTime_m.Maximum = 59
        nupdMeasTime_m.Minimum = 0
        ' Total minutes = minutes + hours × 60. A total of 0 is replaced by 5 minutes, which
        ' re-enters this handler through the minute control before the outer call finishes. A
        ' total of 1 to 4 minutes (e.g. 0 h 3 min) is kept but shows Msg017 unless
        ' g_disabledTestFlag is set.
        If nupdMeasTime_m.Value + nupdMeasTime_h.Value * 60 <= 0 Then
            nupdMeasTime_m.Value = 5
        End If
        If Not ClassCommonValiable.g_disabledTestFlag Then
            If nupdMeasTime_m.Value + nupdMeasTime_h.Value * 60 < 5 Then
                MessageBox.Show(My.Resources.Msg017, My.Resources.Caption_Warning, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
        ' Values under 5 minutes are stored as they are; only the zero total is corrected.
        ClassCommonValiable.TestParameterItems.MeasTime_hour = nupdMeasTime_h.Value
        ClassCommonValiable.TestParameterItems.MeasTime_min = nupdMeasTime_m.Value
    End Sub
    ''' <summary>
    ''' Copies the measurement hours and minutes into indexes 0 and 1 of ZALSALIO, with 0 at index
    ''' 2. It then blocks the calling thread for 100 ms before calling SetIntegTime, and it reads
    ''' the controls rather than TestParameterItems.
    ''' </summary>
    Private Sub SetIntegTimeToZALSALIO()

        ClassCommonValiable.ZALSALIO(0) = nupdMeasTime_h.Value
        ClassCommonValiable.ZALSALIO(1) = nupdMeasTime_m.Value
        ClassCommonValiable.ZALSALIO(2) = 0
        Threading.Thread.Sleep(100)
        ClassCommonValiable.ZALSALIO.SetIntegTime()
    End Sub
    ''' <summary>
    ''' Applies the measurement-time rules to the warm-up time. A zero total becomes 5 minutes, and
    ''' 1 to 4 minutes warns with Msg0171 unless g_disabledTestFlag is set; the result goes to the
    ''' WarmupTime fields.
    ''' </summary>
    Private Sub nupd_WarmupTime_ValueChanged(ByVal sender As Object, _
    ByVal e As System.EventArgs) _
    Handles nupd_WarmupTime_h.ValueChanged, nupd_WarmupTime_m.ValueChanged

        ClassCommonValiable.g_IsSavedCondtionFile = False
        nupd_WarmupTime_h.Maximum = 99
        nupd_WarmupTime_h.Minimum = 0
        nupd_WarmupTime_m.Maximum = 59
        nupd_WarmupTime_m.Minimum = 0
        If nupd_WarmupTime_m.Value + nupd_WarmupTime_h.Value * 60 <= 0 Then
            nupd_WarmupTime_m.Value = 5
        End If
        If Not ClassCommonValiable.g_disabledTestFlag Then
            If nupd_WarmupTime_m.Value + nupd_WarmupTime_h.Value * 60 < 5 Then
                MessageBox.Show(My.Resources.Msg0171, My.Resources.Caption_Warning, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
        ClassCommonValiable.TestParameterItems.WarmupTime_hour = nupd_WarmupTime_h.Value
        ClassCommonValiable.TestParameterItems.WarmupTime_min = nupd_WarmupTime_m.Value
    End Sub

    Private Sub btnTestStartStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestStartStop.Click


        ' One button serves as both start and stop: while either worker is busy it stops the test,
        ' otherwise it starts one.
        If BgWork_IEC62301Measure.IsBusy Or BgWork_PQCheck.IsBusy Then
            ClassCommonValiable.TestExecuteFunctions.DoTestStop()
        Else
            ClassCommonValiable.TestExecuteFunctions.DoTestStart()
        End If


    End Sub

    Private Sub cmbVoltageRange_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbVoltageRange.SelectedIndexChanged
        ' The combo index is passed straight to ZALSALIO as the range ID, so the item order
        ' decides which range is requested.
        If rb_testMode_Manual.Checked Then ClassCommonValiable.g_IsSavedCondtionFile = False
        ClassCommonValiable.ZALSALIO.VoltRangeID = cmbVoltageRange.SelectedIndex
        ClassCommonValiable.TestParameterItems.VRangeIndex = cmbVoltageRange.SelectedIndex
    End Sub

    Private Sub cmbCurrRange_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbCurrRange.SelectedIndexChanged
        ' The conditions are marked unsaved only in Manual mode. In Auto, tmr_Monitor_Tick moves
        ' this selection to follow the instrument, and that must not count as an edit.
        If rb_testMode_Manual.Checked Then ClassCommonValiable.g_IsSavedCondtionFile = False
        ClassCommonValiable.ZALSALIO.CurrRangeID = cmbCurrRange.SelectedIndex
        ClassCommonValiable.TestParameterItems.IRangeIndex = cmbCurrRange.SelectedIndex
    End Sub

    Private Sub ConfigrationCToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ConfigrationCToolStripMenuItem.Click, btn_Main_Configuration.Click
        frmConfigsetting.ShowDialog()
    End Sub

    Private Sub btnRptOutput_Click(sender As System.Object, e As System.EventArgs) Handles btnRptOutput.Click

        ' Dispose runs in Finally, so the PrintReportPatch instance is released whether or not
        ' printing fails; any exception is reported only as Msg048.
        Dim printingClass As New PrintReportPatch
        Try
            printingClass.ShowPrintDialog(ReportViewer1)
        Catch ex As Exception
            MessageBox.Show(My.Resources.Msg048, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            printingClass.Dispose()
        End Try

    End Sub


    Private Sub ReportViewer1_Print(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ReportViewer1.Print
        ' Cancelling the viewer's own Print event suppresses its built-in printing. The report is
        ' instead sent through PrintReportPatch.Run to the printer chosen in a separate
        ' PrintDialog, and cancelling that dialog prints nothing.
        e.Cancel = True
        Dim printDialog1 As New PrintDialog
        Dim res As DialogResult
        res = printDialog1.ShowDialog()
        If res = System.Windows.Forms.DialogResult.OK Then
            Dim printerSettings As Printing.PrinterSettings = printDialog1.PrinterSettings
            Dim printClass As New PrintReportPatch
            Try
                printClass.Run(ReportViewer1.LocalReport, printerSettings.PrinterName)
            Catch ex As Exception
                MessageBox.Show(My.Resources.Msg048, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                printClass.Dispose()
            End Try
        End If
    End Sub


    Private Sub DataGenerateToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DataGenerateToolStripMenuItem.Click

        ' Binds the product list and fills every report item with fixed sample text, so the report
        ' preview does not depend on any measurement.
        ProductBindingSource.DataSource = ClassCommonValiable.TestReportItems.GetProducts()

        With ClassCommonValiable.TestReportItems.Items
            .Brand_Appliance = "DELL"
            .Model_Appliance = "M4300"
            .Type_Appliance = "PC"
            .SerialNo_Appliance = "S/N123456"
            .RatedVoltage_Appliance = "230V"
            .RatedFrequency_Appliance = "60Hz"
            .Brand_Equipment = "DORVATIX"
            .Model_Equipment = "ZALSALIO1000"
            .Type_Equipment = "PowerMeter"
            .SerialNo_Equipment = "AB123456"
            .AppVer_Equipment = "1.00"
            .FirmVer_Equipment = "1.02"
            .ProductDescription = "General"
            .ManufacturerInformation = "Some"
            .AmbientTemp = "23℃"
            .TestVoltage = "230.12"
            .TestFrequency = "60.001"
            .TotalHarmonicsDistorsion = "0.05%"
            .VoltCrestFactor = "1.41"
            .AmbientTemp_Chk = "OK"
            .TestVoltage_Chk = "OK"
            .TestFrequency_Chk = "OK"
            .TotalHarmonicsDistorsion_Chk = "OK"
            .VoltCrestFactor_Chk = "OK"
            .InfoAndDocument = "PLZ1004W"
            .StableOrUnstable = "Stable"
            .MeasPeriod_Stable = "00:05:00"
            .MeasPeriod_Unstable = "00:05:00"
            .PowVariation = "0.130%"
            .MaximumPower = "123.970 W"
            .LastPower = "123.510W"
            .AccumulatedEnergy = "10.309 Wh"
            .AveragePower = "123.716 W"
            .ApparentPower = "157.670 VA"
            .RealPowerFactor = "0.783"
            .CurrCrestFactor = "1.372"
            .MeasModeDescription = "Continuous"
            .AnyNotes = "none"
            .TestReportNo = "Rep61001"
            .TestDate = "2011/8/8"
            .LabNameAndAddress = "サンプル計測所／日本"
            .TestOfficer = ""
            .Remarkes = "なし"
        End With

        ' PageWidth zoom is set before RefreshReport, so the regenerated report is shown at full
        ' page width.
        Me.ReportViewer1.ZoomMode = Microsoft.Reporting.WinForms.ZoomMode.PageWidth
        Me.ReportViewer1.RefreshReport()

    End Sub

    Private Sub btn_Main_StartNewMeas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Main_StartNewMeas.Click
        ' While g_disabledTestFlag is set, Msg054 must be confirmed before moving to the condition
        ' tab. Yes clears the flag and updates the GUI through GUI_OfflineMode with the
        ' instrument's connected state; No leaves the current tab.
        If ClassCommonValiable.g_disabledTestFlag Then
            Dim ans As DialogResult
            ans = MessageBox.Show(My.Resources.Msg054, My.Resources.Caption_Confirm, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ans = Windows.Forms.DialogResult.Yes Then
                ClassCommonValiable.g_disabledTestFlag = False
                GUI_OfflineMode(ClassCommonValiable.ZALSALIO.connected, ClassCommonValiable.g_disabledTestFlag)
                tabmain.SelectedTab = TabPage2
            End If
        Else
            tabmain.SelectedTab = TabPage2
        End If
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        tabmain.SelectedTab = TabPage3
    End Sub

    Private Sub btnCVCF_OutOn_Click(sender As System.Object, e As System.EventArgs) Handles btnCVCF_OutOn.Click, btnCVCF_OutOff.Click
        Dim selectedButton As Button = CType(sender, Button)
        Dim btnName As String = selectedButton.Name
        ' Both buttons share this handler and are told apart by their Name property, so a renamed
        ' control matches no case and the click does nothing.
        Select Case btnName
            Case "btnCVCF_OutOn"
                CVCF_OutputOn(True)
            Case "btnCVCF_OutOff"
                CVCF_OutputOn(False)
        End Select
    End Sub
    ''' <summary>
    ''' The button for the current output state is disabled and highlighted, and the other is
    ''' enabled. The country selection is locked while the output is on. Focus moves to the group
    ''' box because one of the two buttons has just been disabled.
    ''' </summary>
    Public Sub CVCF_OutputOn(ByVal Status As Boolean)
        If Status Then
            ClassCommonValiable.PCR.Output = True
            btnCVCF_OutOn.Enabled = False
            btnCVCF_OutOn.BackColor = Color.LimeGreen
            btnCVCF_OutOff.Enabled = True
            btnCVCF_OutOff.BackColor = Color.FromKnownColor(KnownColor.Control)
            cmbCountry.Enabled = False
            grp_CVCF_OutOnOFF.Focus()
        Else
            ClassCommonValiable.PCR.Output = False
            btnCVCF_OutOn.Enabled = True
            btnCVCF_OutOn.BackColor = Color.FromKnownColor(KnownColor.Control)
            btnCVCF_OutOff.Enabled = False
            btnCVCF_OutOff.BackColor = Color.LimeGreen
            cmbCountry.Enabled = True
            grp_CVCF_OutOnOFF.Focus()
        End If
    End Sub

    Private Sub tmr_Monitor_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Monitor.Tick
        Dim SClass As New ClassMyTools
        Dim value As Double
        Dim Unit As Double
        Dim currIdx As Integer

        ClassCommonValiable.ZALSALIO.GetMeasValues()
        ' Readings are processed only when ZALSALIO reports new valid data. The flag is cleared
        ' before formatting, so each reading is shown once and ticks without new data leave the
        ' display unchanged.
        If ClassCommonValiable.ZALSALIO.DataValidFrag = True Then
            ClassCommonValiable.ZALSALIO.DataVaridFlagClear()
            ClassCommonValiable.ZALSALIO.DoFormatMeasValues()

            ' In Auto mode the current combo follows the instrument's present range. FindString
            ' matches by prefix, and setting SelectedIndex runs cmbCurrRange_SelectedIndexChanged,
            ' which writes the index back to ZALSALIO and TestParameterItems. A result of -1
            ' leaves the selection as it is.
            If rb_testMode_Auto.Checked Then
                currIdx = cmbCurrRange.FindString(ClassCommonValiable.ZALSALIO.CurrRange.ToString)
                If currIdx >= 0 Then cmbCurrRange.SelectedIndex = currIdx
            End If

            txt_Voltage_testSetting.Text = ClassCommonValiable.g_FormattedMeasValues.strValue.sVolt
            txt_current_testSetting.Text = ClassCommonValiable.g_FormattedMeasValues.strValue.sCurr
            txt_CurrentPeak_testSetting.Text = ClassCommonValiable.g_FormattedMeasValues.strValue.sCurrPk
            txt_Power_testSetting.Text = ClassCommonValiable.g_FormattedMeasValues.strValue.sPower

            lbl_Monitor_Volt.Text = ClassCommonValiable.g_FormattedMeasValues.strUnit.Volt
            lbl_Monitor_Current.Text = ClassCommonValiable.g_FormattedMeasValues.strUnit.Curr & "rms"
            lbl_Monitor_CurrPk.Text = ClassCommonValiable.g_FormattedMeasValues.strUnit.CurrPk & "Peak"
            lbl_Monitor_Power.Text = ClassCommonValiable.g_FormattedMeasValues.strUnit.Power

            '電圧値の反映
            If ClassCommonValiable.g_FormattedMeasValues.strValue.sVolt.IndexOf("Over") > 0 Then
                value = ClassCommonValiable.ZALSALIO.VoltRange * 1.3
            Else
                value = CDbl(ClassCommonValiable.g_FormattedMeasValues.strValue.sVolt)
            End If
            SClass.MyProgressBar(pb_bar_voltage, value / (ClassCommonValiable.ZALSALIO.VoltRange * 1.3) * 100, 0)

            ' The current text is in the unit named by strUnit.Curr, while CurrRange is treated as
            ' amps (A maps to 1), so the range is scaled by the same factor. Example: CurrRange 2
            ' with a reading of 500 mA gives 500 / (2 × 1.3 × 1000) × 100 ≈ 19%. Unknown units
            ' fall back to 1.
            Unit = 1
            Select Case ClassCommonValiable.g_FormattedMeasValues.strUnit.Curr
                Case "mA"
                    Unit = 1000
                Case "A"
                    Unit = 1
                Case "kA"
                    Unit = 0.001
                Case "MA"
                    Unit = 0.000001
                Case Else
                    Unit = 1
            End Select
            '電流値の反映
            If ClassCommonValiable.g_FormattedMeasValues.strValue.sCurr.IndexOf("Over") > 0 Then
                value = ClassCommonValiable.ZALSALIO.CurrRange * 1.3 * Unit
            Else
                value = CDbl(ClassCommonValiable.g_FormattedMeasValues.strValue.sCurr)
            End If
            SClass.MyProgressBar(pb_bar_Current, value / (ClassCommonValiable.ZALSALIO.CurrRange * 1.3 * Unit) * 100, 0)

            '電流ピーク値の反映
            If ClassCommonValiable.g_FormattedMeasValues.strValue.sCurrPk.IndexOf("Over") > 0 Then
                value = ClassCommonValiable.ZALSALIO.CurrRange * 6 * Unit
            Else
                value = Math.Abs(CDbl(ClassCommonValiable.g_FormattedMeasValues.strValue.sCurrPk))
            End If
            SClass.MyProgressBar(pb_bar_CurrentPeak, value / (ClassCommonValiable.ZALSALIO.CurrRange * 6 * Unit) * 100, 1)


        End If


    End Sub

    ''' <summary>
    ''' Handles both radio buttons, so one switch can run it for the cleared button and for the
    ''' newly checked one; Select Case True acts only on whichever is checked now. Voltage
    ''' auto-ranging is turned off in every case, and the resulting current auto-range flag is
    ''' stored in TestParameterItems.
    ''' </summary>
    Private Sub rb_testMode_Action(sender As System.Object, e As System.EventArgs) Handles rb_testMode_Auto.CheckedChanged, rb_testMode_Manual.CheckedChanged
        ClassCommonValiable.g_IsSavedCondtionFile = False

        'Checkedのみ参照
        Select Case True
            Case rb_testMode_Auto.Checked
                'AutoはManualサブオプションを無効にする
                chkMeasAfterWarmup.Enabled = False  'Manualは有効
                ' Checking the box runs chkMeasAfterWarmup_CheckedChanged, which enables the
                ' warm-up time entries even though the box itself is locked in Auto.
                chkMeasAfterWarmup.Checked = True
                chkLPF.Checked = True '有効のままLPF使用
                GrpPowerMeterSettings.Enabled = False
                ClassCommonValiable.ZALSALIO.CurrRangeAuto = True
            Case rb_testMode_Manual.Checked
                chkMeasAfterWarmup.Enabled = True
                GrpPowerMeterSettings.Enabled = True
                ClassCommonValiable.ZALSALIO.CurrRangeAuto = False
        End Select
        ClassCommonValiable.ZALSALIO.VoltRangeAuto = False
        ClassCommonValiable.TestParameterItems.PowerMeter_IRangeAuto = ClassCommonValiable.ZALSALIO.CurrRangeAuto

    End Sub

    Public Sub TestMode_Auto(ByVal value As Boolean)

    End Sub


    Private Sub chkMeasAfterWarmup_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkMeasAfterWarmup.CheckedChanged
        ClassCommonValiable.g_IsSavedCondtionFile = False

        Dim isChecked As Boolean = chkMeasAfterWarmup.Checked
        ' The warm-up time entries and their labels are usable only while the box is checked;
        ' unchecking it leaves the stored warm-up time untouched.
        nupd_WarmupTime_h.Enabled = isChecked
        nupd_WarmupTime_m.Enabled = isChecked
        lbl_WarmUpTime.Enabled = isChecked
        lbl_WarmUpTime_Unit_h.Enabled = isChecked
        lbl_WarmUpTime_Unit_m.Enabled = isChecked
    End Sub

    Private Sub btnClearLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearLog.Click
        Dim selected As DialogResult
        selected = MessageBox.Show(My.Resources.Msg028, My.Resources.Caption_Confirm, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If selected = DialogResult.Yes Then
            ' Both the text box and StatusLog are cleared because tmr_PQCheck_Tick copies
            ' StatusLog into the text box on each tick, which would restore a log cleared only on
            ' screen.
            txtTestStatusLog.Text = ""
            ClassCommonValiable.TestResultItems.StatusLog = ""
        End If
    End Sub
    Private Sub btnSaveLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveLog.Click
        ' g_logFilename holds only the file name of the last save, without its folder, and seeds
        ' the dialog. "Untitled" is proposed when no name is set.
        If g_logFilename = "" Then
            g_logFilename = "Untitled"
        End If

        With SaveFileDialog1
            .AddExtension = True
            .DefaultExt = "txt"
            .OverwritePrompt = True
            .Filter = "SD010-ZALSALIO TestLog File(*.txt)|*.txt"
            .FileName = g_logFilename
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With

        Try
            If SaveFileDialog1.FileName = "" Then
            Else
                ' The saved file starts with a header line of application title, version and file
                ' name, followed by the log text as shown. The window title then gets the same
                ' header without the line break.
                Dim wstr As String = My.Application.Info.Title & " Ver." & My.Application.Info.Version.ToString & " - " & IO.Path.GetFileName(SaveFileDialog1.FileName) & "-" & vbCrLf
                wstr = wstr & txtTestStatusLog.Text
                ClassFileLoadSave.SavetoTextFile(wstr, SaveFileDialog1.FileName)
                Me.Text = My.Application.Info.Title & " Ver." & My.Application.Info.Version.ToString & " - " & IO.Path.GetFileName(SaveFileDialog1.FileName) & "-"
                g_logFilename = IO.Path.GetFileName(SaveFileDialog1.FileName)
            End If

        Catch ex As Exception
            ' If writing fails, Msg029 is shown with the exception message, and the window title
            ' and remembered name keep their previous values.
            MessageBox.Show(My.Resources.Msg029 & ex.Message, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub ToJaJPToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ToJaJPToolStripMenuItem.Click
        ' Only the UI culture of the current thread changes. This affects resource lookups made
        ' afterwards, such as My.Resources messages, but this handler does not reload text already
        ' on the controls.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("ja-JP", False)
    End Sub
    Private Sub ToEnUSToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ToEnUSToolStripMenuItem.Click
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("en-US", False)
    End Sub

    Private Sub DisplayTestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayTestToolStripMenuItem.Click
        ' Msg001 is looked up under the current UI culture, so it reflects the last choice made
        ' with the culture menu items.
        MessageBox.Show(My.Resources.Msg001)
    End Sub

#Region "Test_Execute"
    Private Sub BgWork_PQCheck_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BgWork_PQCheck.DoWork
        ' Runs on a worker thread; the completion handler reads the outcome from TestResultItems
        ' and g_IsErr_PQCheck on the UI thread.
        ClassCommonValiable.TestExecuteFunctions.DoPowerSupplyConditionCheck()
    End Sub
    Private Sub BgWork_PQCheck_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BgWork_PQCheck.RunWorkerCompleted

        ' All four checks are shown the same way: "OK" is lime green, "--" is dark green and any
        ' other status is red. Worst values use three decimals for crest factor and frequency, and
        ' two for voltage and THD.
        txtCVCFStateCF.Text = ClassCommonValiable.TestResultItems.Crestfactor_Status
        txtCVCFWorst_CF.Text = ClassCommonValiable.TestResultItems.Crestfactor_Worst.ToString("0.000")

        If txtCVCFStateCF.Text = "OK" Then
            txtCVCFStateCF.BackColor = Color.LimeGreen
        ElseIf txtCVCFStateCF.Text = "--" Then
            txtCVCFStateCF.BackColor = Color.DarkGreen
        Else
            txtCVCFStateCF.BackColor = Color.Red
        End If

        txtCVCFStateFreq.Text = ClassCommonValiable.TestResultItems.Freq_Status
        txtCVCFWorst_Freq.Text = ClassCommonValiable.TestResultItems.Freq_Worst.ToString("0.000")
        If txtCVCFStateFreq.Text = "OK" Then
            txtCVCFStateFreq.BackColor = Color.LimeGreen
        ElseIf txtCVCFStateFreq.Text = "--" Then
            txtCVCFStateFreq.BackColor = Color.DarkGreen
        Else
            txtCVCFStateFreq.BackColor = Color.Red
        End If

        txtCVCFStateVolt.Text = ClassCommonValiable.TestResultItems.Volt_Status
        txtCVCFWorst_Volt.Text = ClassCommonValiable.TestResultItems.Volt_Worst.ToString("0.00")
        If txtCVCFStateVolt.Text = "OK" Then
            txtCVCFStateVolt.BackColor = Color.LimeGreen
        ElseIf txtCVCFStateVolt.Text = "--" Then
            txtCVCFStateVolt.BackColor = Color.DarkGreen
        Else
            txtCVCFStateVolt.BackColor = Color.Red
        End If

        txtCVCFStateTHD.Text = ClassCommonValiable.TestResultItems.THD_V_Status
        txtCVCFWorst_THD.Text = ClassCommonValiable.TestResultItems.THD_V_Worst.ToString("0.00")
        If txtCVCFStateTHD.Text = "OK" Then
            txtCVCFStateTHD.BackColor = Color.LimeGreen
        ElseIf txtCVCFStateTHD.Text = "--" Then
            txtCVCFStateTHD.BackColor = Color.DarkGreen
        Else
            txtCVCFStateTHD.BackColor = Color.Red
        End If

        LabelWait.Visible = False
        btnTestStartStop.Visible = True
        btnTestStartStop.BackColor = Color.LimeGreen
        btnTestStartStop.Enabled = True
        ' Clearing this lets tmr_PQCheck_Tick disable itself on its next tick.
        ClassCommonValiable.g_IsRunning_PQCheck = False


        ' On a check error the measurement is never started: the button returns to its start state
        ' and the readings are reinitialized.
        If ClassCommonValiable.g_IsErr_PQCheck = True Then
            MessageBox.Show(My.Resources.Msg041, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
            btnTestStartStop.BackColor = Color.FromKnownColor(KnownColor.Control)
            btnTestStartStop.Text = "Test Start"
            MeasValueInitialize()
            Exit Sub
        End If
        ' Integration is enabled and reset before the measurement timer and worker start.
        ClassCommonValiable.ZALSALIO.IntegTimer = True
        ClassCommonValiable.ZALSALIO.IntegReset = True
        MeasValueInitialize()
        tmr_IEC62301Measure.Enabled = True
        ' RunWorkerAsync throws while the worker is busy, so a still-running measurement is
        ' cancelled first. DoEvents pumps messages because the worker's completion is delivered
        ' through this thread's message queue; a plain blocking wait would keep IsBusy true. Other
        ' handlers can run during this loop.
        If BgWork_IEC62301Measure.IsBusy = True Then
            ClassCommonValiable.g_IsMeasuring_IEC62301 = False
            BgWork_IEC62301Measure.CancelAsync()
            While BgWork_IEC62301Measure.IsBusy = True
                Application.DoEvents()
            End While
        End If
        BgWork_IEC62301Measure.RunWorkerAsync()


    End Sub
    Private Sub tmr_PQCheck_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_PQCheck.Tick

        '"Wave Form Get - Waiting for Reply 時は disable 'frmmain.vb->BgWork_IEC62301Measure_DoWork Thred から Waveform Get を起動しEnable

        If ClassCommonValiable.g_IsRunning_GetWaveData = True Then
            tmr_PQCheck_CountupPgBar_At_GetWaveData.Enabled = True
        Else
            tmr_PQCheck_CountupPgBar_At_GetWaveData.Enabled = False
        End If

        pgbTestProgress.Value = TestExecute.TestProgressValue
        lblErapsedTime.Text = TestExecute.TestProgressValue.ToString & "%"
        txtTestStatusLog.Text = ClassCommonValiable.TestResultItems.StatusLog
        ' The caret is moved to the end and scrolled so that the newest log line stays visible
        ' after the text is replaced.
        txtTestStatusLog.SelectionStart = txtTestStatusLog.Text.Length
        txtTestStatusLog.ScrollToCaret()
        ' g_IsRunning_PQCheck is cleared by BgWork_PQCheck_RunWorkerCompleted, so the first tick
        ' after that still refreshes the display and then turns the timer off.
        If ClassCommonValiable.g_IsRunning_PQCheck = False Then tmr_PQCheck.Enabled = False
    End Sub

    Private Sub BgWork_IEC62301Measure_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BgWork_IEC62301Measure.DoWork
        ' Waits out the warm-up period first, and returns without measuring if g_AbortTest was set
        ' meanwhile. It records the current and voltage ranges in force at the start of
        ' measurement before IEC62301DataMeas runs.
        ClassCommonValiable.TestExecuteFunctions.WaitingWarmupTime()
        If ClassCommonValiable.g_AbortTest Then Return
        ClassCommonValiable.TestResultItems.PowerMeter_IRangeAtTest = ClassCommonValiable.ZALSALIO.CurrRange.ToString
        ClassCommonValiable.TestResultItems.PowerMeter_VRangeAtTest = ClassCommonValiable.ZALSALIO.VoltRange.ToString
        ClassCommonValiable.TestExecuteFunctions.IEC62301DataMeas()
    End Sub


#End Region

End Class
