' Main-form logic for startup, shutdown and tab switching, keeping the Test Setting tab's
' controls, the shared TestParameterItems record and the PCR and ZALSALIO objects in step. Load
' wires both instrument objects to the shared resource manager, fills the combos from ZALSALIO's
' range lists, connects, and finally resets the global saved/disabled flags. Every tab change
' first copies the Test Setting controls into TestParameterItems (Backup_frmmain_Tab2) and then,
' per tab, pushes those values to the instruments through TestParamsSetToInstr. The g_Is* flags,
' also set by the measurement workers, decide whether tabs may change, whether the form may close
' and when the monitor timer runs.
Partial Public Class frmmain
    Inherits System.Windows.Forms.Form

#Region "Form-level Event Handler"
    ''' <summary>
    ''' Checks run in a fixed order: a running standby, warm-up or PQ check measurement refuses the
    ''' close outright; then unsaved data is confirmed; and only after that is the PCR output
    ''' handled and the workers stopped. Each No answer sets e.Cancel and exits before any shutdown
    ''' step, so the instruments and workers are left untouched.
    ''' </summary>
    Private Sub frmmain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Res As DialogResult

        'Standby measurement / warm-up running check
        If g_IsMeasuring_IEC62301 Or g_IsRunning_WarmUp Then
            Res = MessageBox.Show(My.Resources.Msg006, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True  '中止
            Exit Sub
        End If

        'PQ Check Running check
        If g_IsRunning_PQCheck Then
            Res = MessageBox.Show(My.Resources.Msg007, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True  '中止
            Exit Sub
        End If

        '◆◆◆データの破棄◆◆◆
        If Not g_disabledTestFlag Then

            ' Select Case True runs only the first case that is True, so the "both unsaved" case
            ' must come first. Example: condition saved, results unsaved gives case one False,
            ' case two False, case three True, so only Msg010 is shown.
            Select Case True
                Case Not g_IsSavedTestResultFile And Not g_IsSavedCondtionFile
                    'neither the test condition nor the measuring results have been saved
                    'so show dialog to confirm if exit software
                    Res = MessageBox.Show(My.Resources.Msg008, My.Resources.Caption_Confirm, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If Res = Windows.Forms.DialogResult.No Then
                        e.Cancel = True
                        Exit Sub
                    End If
                Case Not g_IsSavedCondtionFile
                    'only the test condition has not been saved as file yet
                    Res = MessageBox.Show(My.Resources.Msg009, My.Resources.Caption_Confirm, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If Res = Windows.Forms.DialogResult.No Then
                        e.Cancel = True
                        Exit Sub
                    End If
                Case Not g_IsSavedTestResultFile
                    'only the measuring results have not been saved as file yet
                    Res = MessageBox.Show(My.Resources.Msg010, My.Resources.Caption_Confirm, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If Res = Windows.Forms.DialogResult.No Then
                        e.Cancel = True
                        Exit Sub
                    End If
            End Select

        End If

        ' Answering No does not cancel the close; it only skips switching the output off, and
        ' shutdown continues below.
        If PCR.Output Then
            Res = MessageBox.Show(My.Resources.Msg011, My.Resources.Caption_Confirm, MessageBoxButtons.YesNo, MessageBoxIcon.Error)
            If Res = Windows.Forms.DialogResult.No Then
            Else
                PCR.Output = False
                ' DoEvents pumps pending messages, then the UI thread blocks for one second before
                ' the polling thread and workers are stopped.
                Application.DoEvents()
                System.Threading.Thread.Sleep(1000)
            End If
        End If

        'Polling monitoring loop 
        If g_IsRunning_Thread Then
            ' Clearing the monitor flag and the timer stops new polling rounds; the loop then
            ' waits for g_IsRunning_Thread to drop, pumping messages every 10 ms so the UI thread
            ' keeps processing.
            g_IsMeasuring_Monitor = False
            tmr_Monitor.Enabled = False
            While g_IsRunning_Thread
                System.Threading.Thread.Sleep(10)
                Application.DoEvents()
            End While
        End If


        ' CancelAsync only requests cancellation, which the worker must observe. A
        ' BackgroundWorker's completion is posted back to the UI thread, so IsBusy can only turn
        ' False while DoEvents lets that message run.
        If BgWork_IEC62301Measure.IsBusy Then
            'BackgroundWorkerをキャンセル
            BgWork_IEC62301Measure.CancelAsync()
            'BackgroundWorkerが終了するまで待機する
            While (BgWork_IEC62301Measure.IsBusy)
                Threading.Thread.Sleep(10)
                Application.DoEvents()
            End While
            'BackgroundWorkerを解放する
            BgWork_IEC62301Measure.Dispose()
        End If
        ' Unlike the other two workers, this one is disposed without checking IsBusy or requesting
        ' cancellation.
        BgWork_NormalMeasure.Dispose()

        If BgWork_PQCheck.IsBusy Then
            'BackgroundWorkerをキャンセル
            BgWork_PQCheck.CancelAsync()
            'BackgroundWorkerが終了するまで待機する
            While (BgWork_PQCheck.IsBusy)
                Threading.Thread.Sleep(10)
                Application.DoEvents()
            End While
            'BackgroundWorkerを解放する
            BgWork_PQCheck.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Setting cmbCountry.SelectedIndex below raises cmbCountry_SelectedIndexChanged, which marks
    ''' the condition file unsaved and writes nominal values to the instruments. The saved flags are
    ''' therefore reset to True near the end, after AllClearForm and ConnectingInstr.
    ''' </summary>
    Private Sub frmmain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim i As Integer

        ' ReDim with upper bound 6 gives seven slots, 0 to 6. Their order is the index passed to
        ' TestParameterItems.SetNominal when a country is picked.
        ReDim g_NameOfCountry(6)
        ' The shared resource manager and instrument handles are assigned before any call to PCR
        ' or ZALSALIO below, including ScanInstr and the range lists.
        PCR.rm = g_rm
        PCR.instr = instrPCR
        ZALSALIO.rm = g_rm
        ZALSALIO.instr1 = instrZALSALIO

        LabelWait.Location = New Point(10, 90)
        LabelWait.Visible = False

        'test parameter
        With TestParameterItems
            .MeasTime_hour = 0
            .MeasTime_min = 5
            .MeasTime_sec = 0
        End With

        'Set country data beforehand
        g_NameOfCountry(0) = "Europe" '"Outside North America"
        g_NameOfCountry(1) = "North America" '"Inside North America"
        g_NameOfCountry(2) = "East Japan"
        g_NameOfCountry(3) = "West Japan"
        g_NameOfCountry(4) = "China"
        g_NameOfCountry(5) = "Australia_and_New_Zealand"
        g_NameOfCountry(6) = "Other"

        enableCVCFParams(True)
        frmConfigsetting.ScanInstr(False)

        'Countryを設定
        cmbCountry.Items.Clear()
        cmbCountry.Items.AddRange(g_NameOfCountry)

        'Voltage rangeを設定
        cmbVoltageRange.Items.Clear()
        cmbVoltageRange.Items.AddRange(ZALSALIO.ListOfVranges())

        'Current rangeを設定
        cmbCurrRange.Items.Clear()
        cmbCurrRange.Items.AddRange(ZALSALIO.ListOfIranges())

        'Fill Default Value of Option Setting on Main Page 
        cmbCountry.SelectedIndex = 0

        ' Index 11 requires ListOfIranges to return at least twelve entries; otherwise the
        ' assignment throws ArgumentOutOfRangeException.
        cmbCurrRange.SelectedIndex = 11

        lblErapsedTime.Text = "0%"
        lblTestTime.Text = "100%"
        ReportViewer1.Clear()

        ''chkConfirmSaveConditionFile
        frmConfigsetting.chkConfirmSaveConditionFile.Checked = My.Settings.chkConfirmSaveConditionFile

        tst_PCROnlineIndicator.Text = "Not Use"
        tst_PCROnlineIndicator.BackColor = Color.Gray
        tst_ZALSALIOOnlineIndicator.Text = "Offline"
        tst_ZALSALIOOnlineIndicator.BackColor = Color.Gray

        ' Items are added in rendering-extension order, so the combo index matches the extension
        ' list. The stored My.Settings.RptExportFormat index is applied to this combo later, so it
        ' relies on the same order.
        For i = 0 To ReportViewer1.LocalReport.ListRenderingExtensions().Length - 1
            cmbRptExportFormat.Items.Add(ReportViewer1.LocalReport.ListRenderingExtensions()(i).LocalizedName)
        Next

        'スレッドを中断できるようにする
        BgWork_NormalMeasure.WorkerSupportsCancellation = True  ' 通常計測
        BgWork_PQCheck.WorkerSupportsCancellation = True  ' PQ Check
        BgWork_IEC62301Measure.WorkerSupportsCancellation = True  'IEC62301

        If frmConfigsetting.chkUseCVCF.Checked = False Then
            tst_PCROnlineIndicator.Text = "Not Use"
            tst_PCROnlineIndicator.BackColor = Color.Gray
        End If

        g_strFileName = "Untitled"  'default file name

        'test result showing method
        TestResultItems.AveragePower_Algohrhythm = False ''Accumulated Average  

        ' The caption is the application title, " Ver.", the assembly version, " - ", the current
        ' file name ("Untitled" here) and a trailing "-".
        Me.Text = My.Application.Info.Title + " Ver." + My.Application.Info.Version.ToString() + " - " + g_strFileName + "-"

        '初期化処理
        AllClearForm()

        ''Try to find available instruments
        ConnectingInstr()

        ''Output ON flag
        g_IsFinishedMeasureing = False
        ' Resets the saved flags after the initial country selection cleared
        ' g_IsSavedCondtionFile, so closing right after startup does not ask about unsaved data.
        g_IsSavedCondtionFile = True
        g_IsSavedTestResultFile = True
        g_disabledTestFlag = False
        ' chkUseCVCF was loaded from My.Settings inside ConnectingInstr, so this check sees the
        ' saved preference rather than the designer default at 172.
        If frmConfigsetting.chkUseCVCF.Checked = False Then
            grp_CVCF_OutOnOFF.Visible = False
            grp_CVCFSetting.Visible = False
        Else
            grp_CVCF_OutOnOFF.Visible = True
            grp_CVCFSetting.Visible = True
        End If

        ToolTip1.SetToolTip(btn_Main_StartNewMeas, My.Resources.Tooltip_StartNewMeasurement)
        ToolTip1.SetToolTip(btn_Main_LoadConditionFile, My.Resources.Tooltip_LoadConditionFile)
        ToolTip1.SetToolTip(btn_Main_LoadTestResultFile, My.Resources.Tooltip_LoadTestResultFile)
        ToolTip1.SetToolTip(btn_Main_Configuration, My.Resources.Tooltip_Configuration)

        ''Keep previous Export Report format
        cmbRptExportFormat.SelectedIndex = My.Settings.RptExportFormat

        lblDetectedOverRange.Visible = False

        ''Get Integration Time from ZALSALIO
        If ZALSALIO.connected Then
            ' Runs only when ConnectingInstr left ZALSALIO connected; offline, its settings are
            ' not read.
            ZALSALIO.GetInstrSetteing()
        End If


    End Sub

    ''' <summary>
    ''' Restores the saved addresses and model into the configuration form's combos, connects when
    ''' the saved power-meter address is listed, then reports offline state and refreshes the UI.
    ''' Exceptions from the lookup and the connection attempt are swallowed.
    ''' </summary>
    Sub ConnectingInstr()

        'Load connected instrument address
        frmConfigsetting.chkUseCVCF.Checked = My.Settings.chkUseCVCF
        Dim findPMItem As Integer
        Dim findCVCFModelItem As Integer
        'Check Previously connected power meter visa address 
        If My.Settings.ConnectedZalsalioVisaResourceName <> "" Then
            Try
                ' FindString returns the index of the first item that starts with the text
                ' (case-insensitive), or -1 when none does. This is why each result is tested with
                ' >= 0.
                findPMItem = frmConfigsetting.cmbPoweMeterVisaAddress.FindString(My.Settings.ConnectedZalsalioVisaResourceName)
                Dim findCVCFItem As Integer = frmConfigsetting.cmbCvcfVisaAddress.FindString(My.Settings.ConnectedPcrVisaResourceName)
                findCVCFModelItem = frmConfigsetting.cmbCvcfSeries.FindString(My.Settings.CvcfModel)

                If findPMItem >= 0 Then
                    frmConfigsetting.cmbPoweMeterVisaAddress.SelectedIndex = findPMItem
                End If

                If findCVCFItem >= 0 Then
                    frmConfigsetting.cmbCvcfVisaAddress.SelectedIndex = findCVCFItem
                End If

                If findCVCFModelItem >= 0 Then
                    frmConfigsetting.cmbCvcfSeries.SelectedIndex = findCVCFModelItem
                End If

            Catch ex As Exception

            End Try
            'Try to connect to power meter if not already connected
            If ZALSALIO.connected = False Then
                Try
                    ' A connection is attempted only when the saved address was found in the list.
                    ' Failures are ignored, and ZALSALIOOfflineCheck below reports the offline state.
                    If findPMItem >= 0 Then frmConfigsetting.ConnentDisconnect(True, frmConfigsetting.chkUseCVCF.Checked)
                Catch ex As Exception
                End Try
            End If
        End If

        ''Indicator Online / offline
        ZALSALIOOfflineCheck(True)

        ' An instrument found with its output already on at startup triggers a warning, and
        ' CVCF_OutputOn is then called with False.
        If PCR.connected And PCR.Output Then
            MessageBox.Show(My.Resources.Msg046, My.Resources.Caption_Warning, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CVCF_OutputOn(False)
        End If

        ' Uses the connection state after the attempt above, so the controls match the actual
        ' ZALSALIO state.
        GUI_OfflineMode(ZALSALIO.connected, g_disabledTestFlag)

    End Sub

    ''' <summary>
    ''' Does nothing while ZALSALIO is connected. Otherwise the prompt depends on whether an address
    ''' was ever saved. Yes continues offline with the test controls disabled. No opens the
    ''' configuration dialog modally, but only when showfrmConfigSetting is True. Any other answer
    ''' closes the main form, which goes through frmmain_FormClosing and its checks.
    ''' </summary>
    Sub ZALSALIOOfflineCheck(ByVal showfrmConfigSetting As Boolean)

        'Indicator Online / offline
        If ZALSALIO.connected = False Then
            Dim Res As DialogResult
            If My.Settings.ConnectedZalsalioVisaResourceName = "" Then
                Res = MessageBox.Show(My.Resources.Msg012, My.Resources.Caption_Information, MessageBoxButtons.YesNoCancel)
            Else
                Res = MessageBox.Show(My.Resources.Msg013, My.Resources.Caption_Confirm, MessageBoxButtons.YesNoCancel)
            End If
            Select Case Res
                Case Windows.Forms.DialogResult.Yes
                    MessageBox.Show(My.Resources.Msg014, My.Resources.Caption_Information, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    GUI_OfflineMode(False, g_disabledTestFlag)
                    frmConfigsetting.Close()
                Case Windows.Forms.DialogResult.No
                    If showfrmConfigSetting Then
                        frmConfigsetting.ShowDialog()
                    End If
                ' Case Else covers Cancel; with YesNoCancel buttons, closing the box with its X
                ' button also returns Cancel.
                Case Else
                    MessageBox.Show(My.Resources.Msg015, My.Resources.Caption_Information)
                    Me.Close()
            End Select
        End If

    End Sub

    Private Sub btnmenu_TestSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnmenu_TestSetting.Click
        ''Click open "Test Setting" tab 
        tabmain.SelectedTab = TabPage2

    End Sub

    ''Click Open Execute tab 
    Private Sub btnmenu_TestExecute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnmenu_TestExecute.Click
        tabmain.SelectedTab = TabPage3
    End Sub
    ''Click Open Report tab 
    Private Sub btnmenu_Report_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnmenu_Report.Click
        tabmain.SelectedTab = TabPage4
    End Sub

    'UI erroneous prevention
    Public Sub GUI_OfflineMode(ByVal bStatus As Boolean, ByVal bDisableNewTest As Boolean)

        ' The Start button follows bStatus alone, while the other groups use bCondition, which is
        ' False whenever bDisableNewTest is True. Example: connected (True) with a disabled test
        ' (True) leaves Start enabled and every other group disabled.
        Dim bCondition As Boolean
        ''If bDisableTestFlag is true (on test condition fail.. the SD load is empty)
        ''button Start Measure ans Tab Measurementwill disable 
        If bDisableNewTest = True Then
            bCondition = False
        Else
            bCondition = bStatus
        End If

        btn_Main_StartNewMeas.Enabled = bStatus

        '' test condition
        Grp_TestCondition.Enabled = bCondition
        Grp_TestMode.Enabled = bCondition
        ''If auto mode selected power meter setting will fixed to disable
        If rb_testMode_Auto.Checked Then
            ' In auto test mode the power-meter group stays disabled, even when bCondition is
            ' True.
            GrpPowerMeterSettings.Enabled = False
        Else
            GrpPowerMeterSettings.Enabled = bCondition
        End If

        '' test execution
        Grp_Monitor.Enabled = bCondition
        Grp_Execution.Enabled = bCondition

        '' Result
        Grp_TestOverView.Enabled = bCondition
        Grp_PowerSupplyConditions.Enabled = bCondition
        Grp_MeasureStatus.Enabled = bCondition
        Grp_MeasureData.Enabled = bCondition

    End Sub
#End Region

#Region "Set Default parameter Contries change method"

    'user click contries
    Private Sub cmbCountry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCountry.SelectedIndexChanged

        '' when testing not set the test condition 
        If PCR.Output = True Then Exit Sub

        'contry change set every thing default
        g_IsSavedCondtionFile = False
        ' Reached only while the PCR output is off, since the handler returns earlier when it is
        ' on. A country change always marks the condition as unsaved and reloads nominal values by
        ' combo index.
        TestParameterItems.SetNominal(cmbCountry.SelectedIndex)

        TestParamsSetToInstr()

    End Sub

    ''' <summary>
    ''' forcedSetValue is True on both instrument objects only for the writes between here and the
    ''' end of the method. PCR's voltage and frequency are written only while its output is off, so
    ''' a running output keeps its values.
    ''' </summary>
    Private Sub TestParamsSetToInstr()
        ZALSALIO.forcedSetValue = True
        PCR.forcedSetValue = True


        txtNominalVolt.Text = TestParameterItems.NominalVolt
        txtNominalFreq.Text = TestParameterItems.NominalFreq

        If PCR.Output = False Then
            txtCVCFVolt.Text = TestParameterItems.NominalVolt
            txtCvCFFreq.Text = TestParameterItems.NominalFreq
            PCR.VoltRange = TestParameterItems.NominalVolt
            PCR.OutputVoltage = TestParameterItems.NominalVolt
            PCR.Freq = TestParameterItems.NominalFreq
        End If

        '' default ZALSALIO setting
        If TestParameterItems.NominalVolt > 150 Then
            ' Range choice is by nominal voltage: 230 V (>150) selects index 1, while 120 V or
            ' exactly 150 V selects index 0.
            cmbVoltageRange.SelectedIndex = 1
        Else
            cmbVoltageRange.SelectedIndex = 0
        End If
        SetIntegTimeToZALSALIO()

        ' In auto mode no current range ID is sent. CurrRangeAuto below carries
        ' PowerMeter_IRangeAuto instead.
        If Not TestParameterItems.TestMode_Auto Then
            ZALSALIO.CurrRangeID = TestParameterItems.IRangeIndex
        End If
        ' VoltRangeID comes from the stored TestParameterItems.VRangeIndex, not from the combo
        ' index just set above.
        ZALSALIO.VoltRangeID = TestParameterItems.VRangeIndex
        ZALSALIO.CurrRangeAuto = TestParameterItems.PowerMeter_IRangeAuto
        ZALSALIO.LPF = TestParameterItems.PowerMeter_LPF


        ZALSALIO.forcedSetValue = False
        PCR.forcedSetValue = False
    End Sub

#End Region

#Region "Method"
    ''' <summary>
    ''' Enables or disables the configuration form's CVCF-related controls as one group.
    ''' </summary>
    Sub enableCVCFParams(ByVal bEnabled As Boolean)
        frmConfigsetting.lbl_CVCF.Enabled = bEnabled
        frmConfigsetting.chkUseCVCF.Enabled = bEnabled
        frmConfigsetting.cmbCvcfVisaAddress.Enabled = bEnabled
        frmConfigsetting.Label53.Enabled = bEnabled
        frmConfigsetting.txtConnecState_CVCF.Enabled = bEnabled
        frmConfigsetting.txtModel_CVCF.Enabled = bEnabled
        frmConfigsetting.txtFWVer_CVCF.Enabled = bEnabled
    End Sub
#End Region

    Private Sub btnRptCommentEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRptCommentEdit.Click, btnRptCommentEdit2.Click
        ' Both comment-edit buttons open the same form modelessly.
        frmReportComments.Show()
    End Sub


    ''' <summary>
    ''' Runs after the tab has changed. Polling is stopped and the tab control disabled while the
    ''' Test Setting controls are copied into TestParameterItems and restored, so the timer cannot
    ''' act on half-updated values. Each case then sets the menu item and the monitor timer for the
    ''' newly selected tab.
    ''' </summary>
    Private Sub tabmain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabmain.SelectedIndexChanged

        If frmConfigsetting.chkUseCVCF.Checked = False Then
            grp_CVCF_OutOnOFF.Visible = False
            grp_CVCFSetting.Visible = False
        Else
            grp_CVCF_OutOnOFF.Visible = True
            grp_CVCFSetting.Visible = True
        End If

        'タブが選択された時に行う処理

        'for safety
        g_IsMeasuring_Monitor = False
        tabmain.Enabled = False
        Backup_frmmain_Tab2()
        Restore_frmmain_Tab2()
        tabmain.Enabled = True

        Select Case tabmain.SelectedIndex

            Case 0 ''main tab
                ConfigrationCToolStripMenuItem.Enabled = True
                tmr_Monitor.Enabled = False
            Case 1 ''Test condition
                ConfigrationCToolStripMenuItem.Enabled = False
                ''go to Test Page
                If ZALSALIO.connected Then

                    'set setting of powermeter to our Setting
                    TestParameterItems.PowerMeter_IRangeAuto = rb_testMode_Auto.Checked 'update irange auto in prev mode so it wont change

                    ' PowerMeter_IRangeAuto was just copied from the auto-mode radio, so
                    ' TestParamsSetToInstr below sends CurrRangeAuto True exactly in auto mode.
                    ' Before that, the meter is put in command mode with integration stopped and
                    ' reset, and voltage auto-ranging is turned off.
                    ZALSALIO.GetInstrSetteing()
                    ZALSALIO.ContinuousMode = False 'set to command mode
                    ZALSALIO.IntegStart = False
                    ZALSALIO.IntegReset = True
                    ZALSALIO.VoltRangeAuto = False

                    TestParamsSetToInstr()

                    ' The monitor flag was cleared at the top of this handler, so polling resumes
                    ' only when new tests are allowed.
                    If Not g_disabledTestFlag Then
                        g_IsMeasuring_Monitor = True
                        tmr_Monitor.Enabled = True
                    End If
                Else
                    GUI_OfflineMode(False, g_disabledTestFlag)
                End If

                ' The On/Off buttons are coloured from PCR's current output state; when PCR is not
                ' connected the whole group is disabled.
                If PCR.connected Then
                    grp_CVCF_OutOnOFF.Enabled = True
                    If PCR.Output = True Then
                        btnCVCF_OutOn.BackColor = Color.LimeGreen
                        btnCVCF_OutOff.BackColor = Color.FromKnownColor(KnownColor.Control)
                    Else
                        btnCVCF_OutOn.BackColor = Color.FromKnownColor(KnownColor.Control)
                        btnCVCF_OutOff.BackColor = Color.LimeGreen
                    End If
                Else
                    grp_CVCF_OutOnOFF.Enabled = False
                End If

            Case 2 ''Execution
                tmr_Monitor.Enabled = False
                ConfigrationCToolStripMenuItem.Enabled = False
                ' Parameters are pushed again before the overview is filled, so the texts below
                ' show the values just sent to the instruments.
                TestParamsSetToInstr()
                '--------------------------------------------------------------------------------------------------------
                '' Test Overview
                With txt_TestOverview_NominalVoltage
                    .Text = TestParameterItems.NominalVolt.ToString() + "V"
                End With
                With txt_TestOverview_NominalFrequency
                    .Text = TestParameterItems.NominalFreq.ToString + "Hz"
                End With

                With txt_TestOverview_MeasurementTime
                    ' Seconds are omitted: 1 hour 30 minutes shows as "1h 30min", and the stored
                    ' seconds are always 0 anyway.
                    .Text = TestParameterItems.MeasTime_hour.ToString() + "h " + TestParameterItems.MeasTime_min.ToString + "min"
                End With

                With txt_TestOverview_WarmupTime
                    If chkMeasAfterWarmup.Checked Then
                        .Text = TestParameterItems.WarmupTime_hour.ToString() + "h " + TestParameterItems.WarmupTime_min.ToString + "min"
                    Else
                        .Text = "--None--"
                    End If
                End With

                With txt_TestOverview_CurrentRange
                    ' These ranges are the values read from ZALSALIO during the backup, not the
                    ' combo texts.
                    .Text = TestParameterItems.PowerMeter_IRange.ToString + "A"
                End With

                With txt_TestOverview_VoltageRange
                    .Text = TestParameterItems.PowerMeter_VRange.ToString + "V"
                End With

                With txt_TestOverview_LPF
                    If TestParameterItems.PowerMeter_LPF Then
                        .Text = "ON"
                    Else
                        .Text = "OFF"
                    End If
                End With

                With lblMeas_Unit_AppPower
                    ' The unit labels take their text from g_FormattedMeasValues.strUnit, so they
                    ' show whatever units that shared value currently holds.
                    .Text = g_FormattedMeasValues.strUnit.VA
                End With

                With lblMeas_Unit_AveragePower
                    .Text = g_FormattedMeasValues.strUnit.Power
                End With

                With lblMeas_Unit_LastPower
                    .Text = g_FormattedMeasValues.strUnit.Power
                End With

                With lblMeas_Unit_Maxpower
                    .Text = g_FormattedMeasValues.strUnit.Power
                End With

                With lblMeas_Unit_MinPower
                    .Text = g_FormattedMeasValues.strUnit.Power
                End With


            Case 3 ''Report

                tmr_Monitor.Enabled = False
                ConfigrationCToolStripMenuItem.Enabled = True

                'set algorhism
                If TestResultItems.AveragePower_Algohrhythm Then
                    ' AveragePower_Algohrhythm False, as set in Load, checks the
                    ' accumulated-average option.
                    rb_Average.Checked = True
                    rb_Accum.Checked = False
                Else
                    rb_Average.Checked = False
                    rb_Accum.Checked = True
                End If

                'under test
                If TestResultItems.StableStatus.Contains("Unstable") Then
                    ' String.Contains is an ordinal, case-sensitive match, so only the exact text
                    ' "Unstable" enables the group.
                    grp_UnstableMeasApproach.Enabled = True
                Else
                    grp_UnstableMeasApproach.Enabled = False
                End If

                ' The report is regenerated every time the Report tab is opened.
                TestReportItems.GenerateReport()

            Case Else

                tmr_Monitor.Enabled = False
        End Select

    End Sub

    ''' <summary>
    ''' Selecting fires before the change and can cancel it. The condition blocks the change while
    ''' the IEC62301 flag is set, while its worker is still busy after the flag has dropped, or
    ''' while a PQ check runs. VB's Or evaluates every operand.
    ''' </summary>
    Private Sub tabmain_Selecting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabmain.Selecting

        If g_IsMeasuring_IEC62301 Or (Not g_IsMeasuring_IEC62301 And BgWork_IEC62301Measure.IsBusy) Or g_IsRunning_PQCheck Then
            '' Activity checker if start measure
            e.Cancel = True
            MessageBox.Show(My.Resources.Msg016, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

#Region "Backup and restore tab"
    ''' <summary>
    ''' Copies the Test Setting controls into TestParameterItems. Each Try resets both values of its
    ''' pair to 0 when either conversion fails. Example: txtCVCFVolt "230" with an empty txtCvCFFreq
    ''' gives Cvcf_Volt 230, then CDbl("") throws, and both end up 0.
    ''' </summary>
    Private Sub Backup_frmmain_Tab2()

        ''-----------------------------------------------------------------
        ''Backup region

        'Country
        With TestParameterItems
            .CountryIndex = cmbCountry.SelectedIndex

            'measure time
            Try
                ' Convert.ToInt32 on the Decimal value rounds to the nearest integer, with halves
                ' going to the even one.
                .MeasTime_hour = Convert.ToInt32(nupdMeasTime_h.Value)
                .MeasTime_min = Convert.ToInt32(nupdMeasTime_m.Value)
            Catch ex As Exception
                .MeasTime_hour = 0
                .MeasTime_min = 0
            End Try

            ' Seconds are always stored as 0, so measurement time has minute resolution.
            .MeasTime_sec = 0

            'Measure after Warmup
            .MeasAfterWarmup = chkMeasAfterWarmup.Checked

            'WarmupTime
            Try
                .WarmupTime_hour = Convert.ToInt32(nupd_WarmupTime_h.Value)
                .WarmupTime_min = Convert.ToInt32(nupd_WarmupTime_m.Value)
            Catch ex As Exception
                .WarmupTime_hour = 0
                .WarmupTime_min = 0
            End Try


            'Setting Memo
            .SettingMemo = txt_Setting_Memo.Text

            'Test Mode
            .TestMode_Auto = rb_testMode_Auto.Checked

            'powermeter Voltage Range
            .VRangeIndex = cmbVoltageRange.SelectedIndex
            ' The range value is read from ZALSALIO, not from the combo text.
            .PowerMeter_VRange = ZALSALIO.VoltRange

            'powermeter Current Range
            .IRangeIndex = cmbCurrRange.SelectedIndex
            ' The current range is read back from ZALSALIO, not from the combo text, just like the
            ' voltage range above.
            .PowerMeter_IRange = ZALSALIO.CurrRange

            'powermeter LPF
            .PowerMeter_LPF = chkLPF.Checked

            'CVCF
            Try
                ' CDbl parses using the current culture, so the decimal separator depends on the
                ' system locale.
                .Cvcf_Volt = CDbl(txtCVCFVolt.Text)
                .Cvcf_Freq = CDbl(txtCvCFFreq.Text)
            Catch ex As Exception
                .Cvcf_Volt = 0
                .Cvcf_Freq = 0
            End Try

        End With
    End Sub
#End Region

End Class
