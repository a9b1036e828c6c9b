''' <summary>
''' Starts the program's main window as the program does, after the settings a test gives: the
''' window before is closed without its questions, the instruments disconnected, the flags reset.
''' </summary>
Public Module MainWindow
    Public Const Meter As String = "GPIB0::1::INSTR"
    Public Const PcrM As String = "ASRL3::INSTR"

    Public Function Restart(ByVal meterAddress As String, Optional ByVal pcrAddress As String = "", Optional ByVal series As String = "PCR-M") As frmmain
        ' The designer's form does not dispose its timers: they are stopped here.
        For Each old In Application.OpenForms.OfType(Of frmmain)()
            For Each timer In {old.tmr_Monitor, old.tmr_IEC62301Measure, old.tmr_PQCheck, old.tmr_PQCheck_CountupPgBar_At_GetWaveData}
                timer.Enabled = False
            Next
        Next
        If ZALSALIO.connected Then ZALSALIO.Disconnect()
        If PCR.connected Then PCR.Output = False
        PCR.Disconnect()
        g_IsSavedCondtionFile = True
        g_IsSavedTestResultFile = True
        App.MyProject.Forms.frmmain = Nothing
        App.MyProject.Forms.frmConfigsetting = Nothing
        With App.MySettings.Default
            .ConnectedZalsalioVisaResourceName = meterAddress
            .ConnectedPcrVisaResourceName = pcrAddress
            .chkUseCVCF = pcrAddress <> ""
            .CvcfModel = series
            .chkConfirmSaveConditionFile = False
        End With
        g_disabledTestFlag = False
        g_AbortTest = False
        g_OverRangeHasOccured = False
        g_IsErr_PQCheck = False
        dbg_g_CurrentrangeOccur = False
        dbg_g_PowerFrag = False
        UiThread.Shown.Clear()
        Dim main As frmmain = App.MyProject.Forms.frmmain
        main.Show()
        Return main
    End Function

    ''' <summary>
    ''' The settings of a short test: manual mode, no warm-up, no LPF, the given seconds.
    ''' </summary>
    Public Sub ShortTest(ByVal main As frmmain, ByVal seconds As Integer)
        main.rb_testMode_Manual.Checked = True
        main.chkLPF.Checked = False
        main.chkMeasAfterWarmup.Checked = False
        With TestParameterItems
            .MeasAfterWarmup = False
            .PowerMeter_LPF = False
            .MeasTime_hour = 0
            .MeasTime_min = 0
            .MeasTime_sec = seconds
        End With
    End Sub
End Module
