Imports System.ComponentModel
Imports System.IO

Partial Public Class frmmain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' BackgroundWorker raises this on the UI thread when the IEC 62301 worker ends. It restores
    ''' the start button, shows the status log, then picks one of four messages: aborted or
    ''' completed, each with Msg050 appended when an over-range occurred. Only a completed run
    ''' without over-range gets the Information caption and icon.
    ''' </summary>
    Private Sub BgWork_IEC62301Measure_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BgWork_IEC62301Measure.RunWorkerCompleted
        btnTestStartStop.Text = "Test Start"
        LabelWait.Visible = False
        btnTestStartStop.Visible = True
        btnTestStartStop.BackColor = Color.FromKnownColor(Drawing.KnownColor.Control)
        btnTestStartStop.Enabled = True

        txtTestStatusLog.Text = TestResultItems.StatusLog
        If g_AbortTest Then
            If g_OverRangeHasOccured Then
                MessageBox.Show(My.Resources.Msg018A & vbCrLf & vbCrLf & My.Resources.Msg050, _
                                My.Resources.Caption_Warning, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show(My.Resources.Msg018A, My.Resources.Caption_Warning, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Else
            If g_OverRangeHasOccured Then
                MessageBox.Show(My.Resources.Msg018 & vbCrLf & vbCrLf & My.Resources.Msg050, _
                                My.Resources.Caption_Warning, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show(My.Resources.Msg018, My.Resources.Caption_Information, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If


        ' A result that has just finished has not been saved yet, so the flag is cleared here;
        ' only a successful SaveResultFile sets it again.
        g_IsSavedTestResultFile = False

        g_IsFinishedMeasureing = True
        ' The abort, finished and over-range flags are copied into TestResultItems so they are
        ' serialized with the result by SaveResultFile. LoadResultFile copies them back into the
        ' globals.
        TestResultItems.isAbortTest = g_AbortTest
        TestResultItems.isFinishedMeasureing = g_IsFinishedMeasureing
        TestResultItems.OverRangeHasOccured = g_OverRangeHasOccured


        ' The pause blocks the UI thread for 250 ms before the refresh timer is disabled, so the
        ' form keeps whatever values the last tick wrote.
        Threading.Thread.Sleep(250)
        tmr_IEC62301Measure.Enabled = False


    End Sub


    ''' <summary>
    ''' This is the periodic screen refresh during a test. It copies shared state written by the
    ''' measurement side (TestResultItems, TestProgressValue, g_ElapsedTime and the over-range flag)
    ''' into controls. The only instrument access here is the current-range query during an
    ''' automatic-mode warm-up.
    ''' </summary>
    Private Sub tmr_IEC62301Measure_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_IEC62301Measure.Tick


        If g_IsMeasuring_IEC62301 = True Then
            txtStableStatus.Text = TestResultItems.StableStatus
        Else
            txtStableStatus.Text = "---"
        End If

        ' The colour is taken from TestResultItems.StableStatus even when the box shows "---". Any
        ' value other than exactly "Unstable" gives green.
        If TestResultItems.StableStatus = "Unstable" Then
            txtStableStatus.BackColor = Color.Gold
        Else
            txtStableStatus.BackColor = Color.PaleGreen
        End If


        '-------Warm-up時のみ　レンジ自動選択されている場合、レンジを変更するため追加。-------
        Dim tmpBuffer As String
        ' -1 means no matching combo entry. It also stays -1 when the range query returns an empty
        ' string, in which case the combo box and overview are left untouched.
        Dim tmpIndex As Integer = -1
        If rb_testMode_Auto.Checked And g_IsRunning_WarmUp Then
            ' The current range is queried only while an automatic-mode warm-up runs, so the combo
            ' box follows the range the instrument picked by itself.
            tmpBuffer = ZALSALIO.GetQueryZALSALIO("SENS:CURR:RANG?")
            If tmpBuffer <> "" Then
                ' The reply goes through CDbl and ToString so it can be matched by prefix against
                ' the combo items. For example, a reply of "5.00000E+00" becomes 5 and then "5",
                ' and FindString returns the first item whose text starts with "5".
                tmpIndex = cmbCurrRange.FindString(CDbl(tmpBuffer).ToString())
            End If
            If tmpIndex >= 0 Then
                cmbCurrRange.SelectedIndex = tmpIndex
                ' MaximumCurrentRangeID only grows here. The overview range text changes only when
                ' the selected index reaches or passes the highest index seen so far, so a move
                ' from index 3 down to 2 leaves both unchanged.
                If ZALSALIO.MaximumCurrentRangeID <= cmbCurrRange.SelectedIndex Then
                    ZALSALIO.MaximumCurrentRangeID = cmbCurrRange.SelectedIndex
                    txt_TestOverview_CurrentRange.Text = cmbCurrRange.SelectedItem + "A"
                End If
            End If

        End If


        '--------オーバーレンジチェック---------
        If g_OverRangeHasOccured Then
            ' This is the latched notice: once g_OverRangeHasOccured is set, a gold label stays up
            ' on every tick. In this file the flag is cleared by MeasValueInitialize and
            ' overwritten by LoadResultFile.
            lblDetectedOverRange.Text = "Current" & vbCrLf & "Over-Range" & vbCrLf & "has occurred!"
            lblDetectedOverRange.Font = New Font(lblDetectedOverRange.Font.FontFamily.Name, 14, FontStyle.Bold)

            lblDetectedOverRange.BackColor = Color.Gold
            lblDetectedOverRange.Visible = True
        Else
            lblDetectedOverRange.Visible = False
        End If


        ' A live current reading above 9.0E+37 replaces the latched notice with a coral
        ' "detected!" label for this tick. It also appends a timestamped line to the status log,
        ' one line per tick for as long as the reading stays above that value.
        If ZALSALIO.Curr > 9.0E+37 Then
            lblDetectedOverRange.Text = "Current" & vbCrLf & "Over-Range" & vbCrLf & "detected!"
            lblDetectedOverRange.Font = New Font(lblDetectedOverRange.Font.FontFamily.Name, 14, FontStyle.Bold)

            lblDetectedOverRange.BackColor = Color.Coral
            lblDetectedOverRange.Visible = True

            With TestResultItems
                .StatusLog &= "Current over-range has detected! " + Now.Hour.ToString("00") + _
                    ":" + Now.Minute.ToString("00") + _
                    ":" + Now.Second.ToString("00") + _
                    vbCrLf
            End With


        End If

        ' TestProgressValue must stay within the progress bar's range. The PQ-check timer below
        ' stops incrementing once the value reaches 100.
        pgbTestProgress.Value = TestProgressValue



        ' The values are strings formatted elsewhere; the "---" placeholders written by
        ' MeasValueInitialize pass straight through to the boxes.
        txtMeasPower.Text = TestResultItems.LastPower
        txtMeasMaxPower.Text = TestResultItems.MaxPower
        txtMeasPowerVariation.Text = TestResultItems.PowerVariation
        txtMeasPF.Text = TestResultItems.PowerFactor
        txtMeasAveragePower.Text = TestResultItems.AveragePower_Direct_Approach
        txtMeasMinPower.Text = TestResultItems.MinPower
        txtMeasAccumulatedPower.Text = TestResultItems.AccumulatedPower
        txtMeasAppPower.Text = TestResultItems.ApperentPower

        lblMeas_Unit_AppPower.Text = TestResultItems.Unit_ApperentPower
        lblMeas_Unit_AveragePower.Text = TestResultItems.Unit_AveragePower
        lblMeas_Unit_LastPower.Text = TestResultItems.Unit_Power
        lblMeas_Unit_Maxpower.Text = TestResultItems.Unit_Power
        lblMeas_Unit_MinPower.Text = TestResultItems.Unit_Power
        lblMeas_Unit_AccumulatedPower.Text = TestResultItems.Unit_AccumulatedPower


        ' The whole log text is replaced on each tick; moving the caret to the end and scrolling
        ' to it keeps the newest line in view.
        txtTestStatusLog.Text = TestResultItems.StatusLog
        txtTestStatusLog.SelectionStart = txtTestStatusLog.Text.Length
        txtTestStatusLog.ScrollToCaret()


        ' This shows the configured length of the current phase, not the time remaining: warm-up
        ' time, then measurement time, and "100%" once neither flag is set. For example,
        ' WarmupTime_hour 0 and WarmupTime_min 15 display "00:15:00".
        If g_IsRunning_WarmUp Then
            lblTestTime.Text = TestParameterItems.WarmupTime_hour.ToString("00") & ":" & TestParameterItems.WarmupTime_min.ToString("00") & ":00"
        ElseIf Not g_IsRunning_WarmUp And g_IsMeasuring_IEC62301 Then
            lblTestTime.Text = TestParameterItems.MeasTime_hour.ToString("00") & ":" & TestParameterItems.MeasTime_min.ToString("00") & ":00"
        Else
            lblTestTime.Text = "100%"
        End If


        ' TimeSpan.Hours is only the hours component (0 to 23), so 25 h 3 min 4 s of elapsed time
        ' displays as "01:03:04".
        lblErapsedTime.Text = g_ElapsedTime.Hours.ToString("00") + ":" + _
                                        g_ElapsedTime.Minutes.ToString("00") + ":" + _
                                        g_ElapsedTime.Seconds.ToString("00")

    End Sub

    Private Sub BgWork_NormalMeasure_Dowork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BgWork_NormalMeasure.DoWork

    End Sub

    ''' <summary>
    ''' Clears g_IsRunning_Thread when the normal-measure worker finishes.
    ''' btn_Main_LoadTestResultFile_Click waits for this flag to become False before it opens a
    ''' result file.
    ''' </summary>
    Private Sub BgWork_NormalMeasure_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BgWork_NormalMeasure.RunWorkerCompleted
        g_IsRunning_Thread = False
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Puts every display control back to its placeholder and gives the CVCF status boxes a
    ''' dark-green background. The stored result values are not touched; MeasValueInitialize resets
    ''' those, otherwise the next refresh tick would write the old values back.
    ''' </summary>
    Public Sub AllClearForm()
        txtCVCFStateCF.Text = "--"
        txtCVCFWorst_CF.Text = "---"
        txtCVCFStateCF.BackColor = Color.DarkGreen

        txtCVCFStateFreq.Text = "--"
        txtCVCFWorst_Freq.Text = "---"
        txtCVCFStateFreq.BackColor = Color.DarkGreen

        txtCVCFStateVolt.Text = "--"
        txtCVCFWorst_Volt.Text = "---"
        txtCVCFStateVolt.BackColor = Color.DarkGreen

        txtCVCFStateTHD.Text = "--"
        txtCVCFWorst_THD.Text = "---"
        txtCVCFStateTHD.BackColor = Color.DarkGreen

        lblDetectedOverRange.Visible = False

        txtTestStatusLog.Text = ""

        txtStableStatus.Text = "---"

        txtMeasPower.Text = "---"
        txtMeasMaxPower.Text = "---"
        txtMeasPowerVariation.Text = "---"
        txtMeasPF.Text = "---"
        txtMeasAveragePower.Text = "---"
        txtMeasMinPower.Text = "---"
        txtMeasAccumulatedPower.Text = "---"
        txtMeasAppPower.Text = "---"


        txt_Voltage_testSetting.Text = "---"
        txt_current_testSetting.Text = "---"
        txt_CurrentPeak_testSetting.Text = "---"
        txt_Power_testSetting.Text = "---"

    End Sub


    ''' <summary>
    ''' Resets the stored results to the "---" placeholders that the refresh timer shows, clears the
    ''' latched over-range flag and the formatted power string, then has ZALSALIO reset its own
    ''' measured values. StableStatus, StatusLog and the unit strings are left as they are.
    ''' </summary>
    Public Sub MeasValueInitialize()
        TestResultItems.LastPower = "---"
        TestResultItems.MaxPower = "---"
        TestResultItems.PowerVariation = "---"
        TestResultItems.PowerFactor = "---"
        TestResultItems.AveragePower_Accumulated_Approach = "---"
        TestResultItems.AveragePower_Direct_Approach = "---"
        TestResultItems.MinPower = "---"
        TestResultItems.ApperentPower = "---"
        TestResultItems.PowerVariationStatus = "---"
        TestResultItems.AccumulatedPower = "---"
        g_OverRangeHasOccured = False
        g_FormattedMeasValues.strValue.sPower = ""
        ZALSALIO.initMeasValue()
    End Sub


    ''' <summary>
    ''' Snapshots the test conditions into a ConditionFile with format number 100, the application
    ''' version, TestParameterItems and ReportCommentItems, then serializes it to a .cnd file the
    ''' user picks. Backup_frmmain_Tab2 runs before TestParameterItems is read, so the snapshot
    ''' holds whatever that call leaves in it.
    ''' </summary>
    Public Sub SaveConditionFile()

        ' A Static local keeps the last saved name between calls so the dialog offers it again. It
        ' starts empty and becomes "Untitled" on first use, and it is separate from the static in
        ' LoadConditionFile.
        Static ConditionFileName As String
        Dim dlgResult As DialogResult
        Dim conditionToSave As ConditionFile

        Backup_frmmain_Tab2()

        If ConditionFileName = "" Then
            ConditionFileName = "Untitled"
        End If


        With conditionToSave
            .fileVersion = 100
            .AppVersion = My.Application.Info.Version.ToString
            .Testconditions = TestParameterItems
            .ReportComments = ReportCommentItems

        End With

        With SaveFileDialog1
            .AddExtension = True
            .DefaultExt = "cnd"
            .OverwritePrompt = True
            .Filter = "SD010-ZALSALIO TestCondition File(*.cnd)|*.cnd"
            .FileName = ConditionFileName

            dlgResult = .ShowDialog()
        End With

        ' Nothing is written when the dialog is cancelled or the name is empty. If
        ' SaveToBinaryFile throws, the title, saved flag and remembered name stay unchanged and
        ' Msg019 shows the exception text.
        Try
            If SaveFileDialog1.FileName = "" OrElse dlgResult <> DialogResult.OK Then
            Else
                SaveToBinaryFile(conditionToSave, SaveFileDialog1.FileName)
                Me.Text = My.Application.Info.Title & " Ver." & My.Application.Info.Version.ToString & " - " & System.IO.Path.GetFileName(SaveFileDialog1.FileName) & "-"
                g_IsSavedCondtionFile = True

                ConditionFileName = System.IO.Path.GetFileName(SaveFileDialog1.FileName)

            End If
        Catch ex As Exception
            dlgResult = MessageBox.Show(My.Resources.Msg019 & ex.Message, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' While PCR.Output is True the user must confirm first. "Yes" calls CVCF_OutputOn(False) and
    ''' waits 2 s; any other answer returns before the file dialog opens. A successful load replaces
    ''' TestParameterItems and ReportCommentItems, runs Restore_frmmain_Tab2, re-enables testing and
    ''' switches to TabPage2.
    ''' </summary>
    Public Sub LoadConditionFile()

        Static ConditionFileName As String
        Dim tmpConditionFile As ConditionFile
        Dim dlgResult As DialogResult

        tmpConditionFile = New ConditionFile


        If PCR.Output = True Then
            dlgResult = MessageBox.Show(My.Resources.Msg030, My.Resources.Caption_Confirm, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If dlgResult <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            Else
                CVCF_OutputOn(False)
                System.Threading.Thread.Sleep(2000)

            End If
        End If

        With OpenFileDialog1
            .AddExtension = True
            .DefaultExt = "cnd"
            .Filter = "SD010-ZALSALIO TestCondition File(*.cnd)|*.cnd"
            .FileName = ConditionFileName

        End With

        dlgResult = OpenFileDialog1.ShowDialog


        Try
            ' An empty name or Cancel leaves all state unchanged.
            If OpenFileDialog1.FileName = "" Then
            ElseIf dlgResult = DialogResult.Cancel Then
            Else
                ' If reading fails, control jumps to the Catch before any global is replaced, so
                ' the previous conditions stay in effect and Msg020 is shown.
                tmpConditionFile = LoadFromBinaryFile(OpenFileDialog1.FileName)

                Me.Text = My.Application.Info.Title & " Ver." & My.Application.Info.Version.ToString & " - " & System.IO.Path.GetFileName(OpenFileDialog1.FileName) & "-"
                TestParameterItems = tmpConditionFile.Testconditions
                ReportCommentItems = tmpConditionFile.ReportComments

                ConditionFileName = System.IO.Path.GetFileName(OpenFileDialog1.FileName)
                ' g_IsloadingConfigFile is raised before Restore_frmmain_Tab2 runs, so the restore
                ' runs with the flag already set.
                g_IsloadingConfigFile = True

                Restore_frmmain_Tab2()
                g_disabledTestFlag = False
                g_IsSavedCondtionFile = True
                tabmain.SelectedTab = TabPage2
            End If
        Catch ex As Exception
            dlgResult = MessageBox.Show(My.Resources.Msg020 & ex.Message, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try



    End Sub

    Private Sub btnSaveCondition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveCondition.Click, mnu_SaveConditionFile.Click
        Call SaveConditionFile()
    End Sub


    Private Sub btnLoadCondition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadCondition.Click, mnu_LoadConditionFile.Click, btn_Main_LoadConditionFile.Click
        ' After the load attempt, even a cancelled one, the GUI state is recomputed from the
        ' connection state and g_disabledTestFlag. The tab-change handler is then rerun so the
        ' current tab reflects the loaded data.
        Call LoadConditionFile()
        GUI_OfflineMode(ZALSALIO.connected, g_disabledTestFlag)
        tabmain_SelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Marks the conditions unsaved, sends the checkbox state to ZALSALIO.LPF, then stores the
    ''' value read back from ZALSALIO.LPF in the test parameters.
    ''' </summary>
    Private Sub chkLPF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLPF.CheckedChanged
        g_IsSavedCondtionFile = False
        ZALSALIO.LPF = chkLPF.Checked
        TestParameterItems.PowerMeter_LPF = ZALSALIO.LPF
    End Sub

    Private Sub btnSaveResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveResult.Click, mnu_SaveResultFile.Click
        Call SaveResultFile()
    End Sub

    ''' <summary>
    ''' Stops monitoring, disables the tab control and pumps messages with DoEvents until
    ''' g_IsRunning_Thread becomes False. This way a result file is opened only after the
    ''' normal-measure worker's completion handler has run.
    ''' </summary>
    Private Sub btn_Main_LoadTestResultFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_LoadResultFile.Click, btn_Main_LoadTestResultFile.Click

        g_IsMeasuring_Monitor = False

        tabmain.Enabled = False

        Do While g_IsRunning_Thread
            Application.DoEvents()
        Loop

        tabmain.Enabled = True

        Application.DoEvents()
        ' When index 3 is already selected, the tab-change handler is called explicitly after
        ' loading. Otherwise only the tab selection made inside LoadResultFile can raise it.
        If tabmain.SelectedIndex = 3 Then
            LoadResultFile()
            tabmain_SelectedIndexChanged(sender, e)
        Else
            LoadResultFile()
        End If

    End Sub

    ''' <summary>
    ''' Bundles TestResultItems with a ConditionFile built the same way as in SaveConditionFile into
    ''' one TestResultFile. Unlike the condition save, the proposed name is always "Untitled.trf"
    ''' and the chosen name is not remembered.
    ''' </summary>
    Public Sub SaveResultFile()

        Dim dlgResult As DialogResult
        Dim resultToSave As TestResultFile
        Dim conditionToSave As ConditionFile

        resultToSave = New TestResultFile
        conditionToSave = New ConditionFile

        Backup_frmmain_Tab2()

        With conditionToSave
            .fileVersion = 100
            .AppVersion = My.Application.Info.Version.ToString
            .Testconditions = TestParameterItems
            .ReportComments = ReportCommentItems
        End With

        resultToSave.Results = TestResultItems
        resultToSave.Settings = conditionToSave


        With SaveFileDialog1
            .AddExtension = True
            .DefaultExt = "trf"
            .OverwritePrompt = True
            .Filter = "SD010-ZALSALIO TestResult File(*.trf)|*.trf"
            .FileName = "Untitled.trf"

            dlgResult = .ShowDialog()
        End With

        Try
            If SaveFileDialog1.FileName = "" OrElse dlgResult <> DialogResult.OK Then
            Else
                ' Only a successful write sets g_IsSavedTestResultFile; a failure shows Msg031 and
                ' leaves the flag and title as they were.
                SaveToBinaryFile(resultToSave, SaveFileDialog1.FileName)
                Me.Text = My.Application.Info.Title & " Ver." & My.Application.Info.Version.ToString & " - " & System.IO.Path.GetFileName(SaveFileDialog1.FileName) & "-"
                g_IsSavedTestResultFile = True
            End If
        Catch ex As Exception
            dlgResult = MessageBox.Show(My.Resources.Msg031 & ex.Message, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Shares the output-off confirmation and 2 s wait with LoadConditionFile, though here the
    ''' dialog is configured before the confirmation. On OK it replaces the parameters, comments and
    ''' results, restores the settings tab, recomputes the GUI state, copies the saved flags back
    ''' into the globals and shows TabPage4.
    ''' </summary>
    Public Sub LoadResultFile()

        Static ResultFileName As String
        Dim newResultFile As TestResultFile
        Dim tmpConditionFile As ConditionFile
        Dim dlgResult As DialogResult

        tmpConditionFile = New ConditionFile
        newResultFile = New TestResultFile

        With OpenFileDialog1
            .AddExtension = True
            .DefaultExt = "trf"
            .Filter = "SD010-ZALSALIO TestResult File(*.trf)|*.trf"
            .FileName = ResultFileName
        End With

        If PCR.Output = True Then
            dlgResult = MessageBox.Show(My.Resources.Msg0301, My.Resources.Caption_Confirm, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If dlgResult <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            Else
                CVCF_OutputOn(False)
                System.Threading.Thread.Sleep(2000)
            End If
        End If

        dlgResult = OpenFileDialog1.ShowDialog

        Try

            If dlgResult = DialogResult.OK Then

                ' Testing is disabled and the monitor timer stopped before the file is read, so a
                ' failed read still leaves both that way, with Msg020 shown.
                g_disabledTestFlag = True

                tmr_Monitor.Enabled = False

                newResultFile = LoadFromBinaryFile(OpenFileDialog1.FileName)

                Me.Text = My.Application.Info.Title & " Ver." & My.Application.Info.Version.ToString & " - " & System.IO.Path.GetFileName(OpenFileDialog1.FileName) & "-"
                TestParameterItems = newResultFile.Settings.Testconditions
                ReportCommentItems = newResultFile.Settings.ReportComments
                TestResultItems = newResultFile.Results
                ResultFileName = System.IO.Path.GetFileName(OpenFileDialog1.FileName)
                Restore_frmmain_Tab2()

                GUI_OfflineMode(ZALSALIO.connected, g_disabledTestFlag)

                ' Restoring these globals lets the refresh timer and over-range label behave as
                ' they did at the end of the loaded run.
                g_AbortTest = TestResultItems.isAbortTest
                g_IsFinishedMeasureing = TestResultItems.isFinishedMeasureing
                g_OverRangeHasOccured = TestResultItems.OverRangeHasOccured

                tabmain.SelectedTab = TabPage4

            End If
        Catch ex As Exception
            dlgResult = MessageBox.Show(My.Resources.Msg020 & ex.Message, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub chkTHDMeasure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    ''' <summary>
    ''' The export format is chosen by position: the combo index selects the same index in
    ''' ListRenderingExtensions, so the two lists must be in the same order. An invalid index or a
    ''' failed export shows Msg047.
    ''' </summary>
    Private Sub btnReportExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReportExport.Click
        Try
            ReportViewer1.ExportDialog(ReportViewer1.LocalReport.ListRenderingExtensions(cmbRptExportFormat.SelectedIndex))
        Catch ex As Exception
            MessageBox.Show(My.Resources.Msg047, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub tmr_PQCheck_CountupPgBar_At_GetWaveData_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_PQCheck_CountupPgBar_At_GetWaveData.Tick
        ' Adds one per tick only while the value is 99 or less: 99 becomes 100, and after that the
        ' value no longer changes.
        If TestProgressValue <= 99 Then
            TestProgressValue += 1
        End If

    End Sub

    Private Sub OpenOnlineManual_J_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenOnlineManual_J.Click
        ' Help.ShowHelp opens the named help file; any exception shows Msg021. The English handler
        ' below differs only in the file name and Msg022.
        Try
            System.Windows.Forms.Help.ShowHelp(Me, "SD010-ZALSALIO_Operation_J.chm")
        Catch ex As Exception
            MessageBox.Show(My.Resources.Msg021, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub OpenOnlineManual_E_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenOnlineManual_E.Click
        Try
            System.Windows.Forms.Help.ShowHelp(Me, "SD010-ZALSALIO_Operation_E.chm")
        Catch ex As Exception
            MessageBox.Show(My.Resources.Msg022, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub OpenPDFOperationGuide_J_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenPDFOperationGuide_J.Click
        ' On Unix the path is joined with Path.Combine and quoted as one argument for xdg-open.
        ' Elsewhere Process.Start is given the PDF path directly. Any failure shows Msg023; the
        ' English handler below uses Msg024.
        Dim appPath As String

        appPath = Application.StartupPath
        Try
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                ' Mono cannot shell-execute a document: hand the guide to xdg-open
                System.Diagnostics.Process.Start("xdg-open", """" + IO.Path.Combine(appPath, "SD010-ZALSALIO_Operation_J.pdf") + """")
            Else
                System.Diagnostics.Process.Start(appPath + "\" + "SD010-ZALSALIO_Operation_J.pdf")
            End If
        Catch ex As Exception
            MessageBox.Show(My.Resources.Msg023, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub OpenPDFOperationGuide_E_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenPDFOperationGuide_E.Click
        Dim appPath As String
        appPath = Application.StartupPath
        Try
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                ' Mono cannot shell-execute a document: hand the guide to xdg-open
                System.Diagnostics.Process.Start("xdg-open", """" + IO.Path.Combine(appPath, "SD010-ZALSALIO_Operation_E.pdf") + """")
            Else
                System.Diagnostics.Process.Start(appPath + "\" + "SD010-ZALSALIO_Operation_E.pdf")
            End If
        Catch ex As Exception
            MessageBox.Show(My.Resources.Msg024, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txt_Setting_Memo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Setting_Memo.TextChanged
        ' Any memo edit marks the conditions unsaved, so the saved flag stays True only until the
        ' next change after a save or load.
        g_IsSavedCondtionFile = False
    End Sub

    Private Sub AboutAToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutAToolStripMenuItem.Click
        ' Show opens the About box without blocking the main form.
        AboutBox1.Show()
    End Sub


End Class
