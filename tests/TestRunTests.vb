''' <summary>
''' Runs whole tests from the execution tab's start/stop button with the supply output on, then
''' checks TestResultItems, the state fields' colours and the boxes UiThread recorded. RunTest
''' applies short manual settings through MainWindow.ShortTest, clears g_IsFinishedMeasureing and
''' polls it for up to 60 s. On a timeout it reports the status log, the shown texts and the busy
''' flags. Answers and debug globals are set before the click that reads them.
''' </summary>
Public Class TestRunTests

    ''' <summary>
    ''' Starts a test from the execution tab's button, as a user does, and waits for its end.
    ''' </summary>
    Private Shared Sub RunTest(ByVal main As frmmain, ByVal seconds As Integer)
        main.tabmain.SelectedTab = main.TabPage3
        MainWindow.ShortTest(main, seconds)
        ' The flag is cleared first so the wait cannot pass on the value an earlier test left.
        g_IsFinishedMeasureing = False
        main.btnTestStartStop.PerformClick()
        Assert.True(UiThread.WaitFor(Function() g_IsFinishedMeasureing, 60), TestResultItems.StatusLog & String.Join("|", UiThread.Shown) & g_IsRunning_PQCheck & main.BgWork_PQCheck.IsBusy & main.BgWork_IEC62301Measure.IsBusy)
    End Sub

    Private Shared Function CvcfOn() As frmmain
        Dim main = MainWindow.Restart(MainWindow.Meter, MainWindow.PcrM)
        main.tabmain.SelectedTab = main.TabPage2
        ' The output is switched on from TabPage2 before any run; the results below read 230 V and
        ' 50 Hz from it.
        main.btnCVCF_OutOn.PerformClick()
        Return main
    End Function

    <Fact>
    Public Sub ASteadyLoadIsCheckedMeasuredAndStable()
        UiThread.Run(
            Sub()
                Dim main = CvcfOn()
                ' Asking to save is on and the condition file is unsaved, so starting shows a
                ' message box, which takes OK, and a dialog titled Caption_Confirm, which takes
                ' No; Msg018 comes when the run ends.
                App.MyProject.Forms.frmConfigsetting.chkConfirmSaveConditionFile.Checked = True
                g_IsSavedCondtionFile = False
                UiThread.Answers.Enqueue(DialogResult.OK)
                UiThread.Answers.Enqueue(DialogResult.No)
                RunTest(main, 3)
                With TestResultItems
                    Assert.Equal("OK", .Volt_Status)
                    Assert.Equal(230.0, .Volt_Worst)
                    Assert.Equal(50.0, .Freq_Worst)
                    ' A sine has a crest factor of √2, about 1.414.
                    Assert.InRange(.Crestfactor_Worst, 1.41, 1.42)
                    Assert.InRange(.THD_V_Worst, 0.08, 0.12)
                    Assert.Equal("OK", main.txtCVCFStateTHD.Text)
                    Assert.Equal(Color.LimeGreen, main.txtCVCFStateTHD.BackColor)
                    Assert.Equal("Stable", .StableStatus)
                    Assert.Equal("2.0000", .LastPower)
                    Assert.Equal("2.0000", .MaxPower)
                    Assert.Equal("2.0000", .MinPower)
                    Assert.Equal("W", .Unit_Power)
                    Assert.Equal("2.0000", .AveragePower_Direct_Approach)
                    Assert.Equal("2.0000", .AveragePower_Accumulated_Approach)
                    Assert.Equal("0.5000", .PowerFactor)
                    ' 4 VA is 2 W divided by the power factor 0.5.
                    Assert.Equal("4.0000", .ApperentPower)
                    ' 2 W for 3 s is 6 J, or 1.667 mWh, so the unit is mWh.
                    Assert.Equal("mWh", .Unit_AccumulatedPower)
                    ' about 3 s of 2 W
                    Assert.InRange(CDbl(.AccumulatedPower), 1.5, 1.75)
                    Assert.InRange(.MeasTime.TotalSeconds, 3, 4)
                    Assert.Contains("Measurement is done.", .StatusLog)
                End With
                Assert.Equal({App.Resources.Msg044 & vbCrLf & vbCrLf & App.Resources.Msg0442, App.Resources.Caption_Confirm, App.Resources.Msg018}, UiThread.Shown.ToArray())
                ' The No leaves the condition file unsaved.
                Assert.False(g_IsSavedCondtionFile)
                Assert.Equal("Test Start", main.btnTestStartStop.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ASupplyOutsideItsLimitIsNgAndTheReportSaysSo()
        UiThread.Run(
            Sub()
                Dim main = CvcfOn()
                ' 240 V puts the supply voltage outside its limit while the frequency stays OK,
                ' and the run still completes.
                PCR.OutputVoltage = 240
                RunTest(main, 2)
                Assert.Equal("NG", TestResultItems.Volt_Status)
                Assert.Equal(Color.Red, main.txtCVCFStateVolt.BackColor)
                Assert.Equal("OK", TestResultItems.Freq_Status)
                Assert.Contains("Measurement is done.", TestResultItems.StatusLog)
                main.tabmain.SelectedTab = main.TabPage4
                ' The quality error carries into the report's status once TabPage4 rebuilds it.
                Assert.Equal("Stable (but, Power Quality Check Error has occurred)", TestReportItems.Items.StableOrUnstable)
            End Sub)
    End Sub

    <Fact>
    Public Sub OverRangeAndTheDebugOverridesShowInTheResults()
        UiThread.Run(
            Sub()
                Dim main = CvcfOn()
                ' These are set before the run so the measurement sees a current over-range and
                ' takes 1.5 W as its power.
                dbg_g_CurrentrangeOccur = True
                dbg_g_PowerFrag = True
                dbg_g_Power = 1.5
                RunTest(main, 2)
                Assert.True(g_OverRangeHasOccured)
                Assert.True(main.lblDetectedOverRange.Visible)
                Assert.Equal("1.5000", TestResultItems.LastPower)
                Assert.Contains("Current over-range has occurred.", TestResultItems.StatusLog)
                ' An over-range appends Msg050 to the end box Msg018.
                Assert.Equal(App.Resources.Msg018 & vbCrLf & vbCrLf & App.Resources.Msg050, UiThread.Shown.Last())
            End Sub)
    End Sub

    <Fact>
    Public Sub TestStopAbortsTheWarmUpAndTheMeasurement()
        UiThread.Run(
            Sub()
                Dim main = CvcfOn()
                main.tabmain.SelectedTab = main.TabPage3
                MainWindow.ShortTest(main, 60)
                TestParameterItems.MeasAfterWarmup = True
                ' Five minutes of warm-up keep it running when Stop is clicked.
                TestParameterItems.WarmupTime_min = 5
                g_IsFinishedMeasureing = False
                main.btnTestStartStop.PerformClick()
                Assert.True(UiThread.WaitFor(Function() g_IsRunning_WarmUp, 30))
                ' Yes confirms the stop; the run still ends with g_IsFinishedMeasureing set and
                ' shows Msg018A.
                UiThread.Answers.Enqueue(DialogResult.Yes)
                main.btnTestStartStop.PerformClick()
                Assert.True(UiThread.WaitFor(Function() g_IsFinishedMeasureing, 30))
                Assert.Contains("Wariming up is aborted.", TestResultItems.StatusLog)
                ' Measuring never began after the aborted warm-up.
                Assert.DoesNotContain("Start measuring", TestResultItems.StatusLog)
                Assert.Equal(App.Resources.Msg018A, UiThread.Shown.Last())

                ' The second run skips warm-up so the stop lands during the IEC62301 measurement.
                TestParameterItems.MeasAfterWarmup = False
                g_IsFinishedMeasureing = False
                main.btnTestStartStop.PerformClick()
                Assert.True(UiThread.WaitFor(Function() g_IsMeasuring_IEC62301, 30))
                UiThread.Answers.Enqueue(DialogResult.Yes)
                main.btnTestStartStop.PerformClick()
                Assert.True(UiThread.WaitFor(Function() g_IsFinishedMeasureing, 30))
                Assert.Contains("Measurement is aborted.", TestResultItems.StatusLog)
                ' Aborting clears the measuring flag as well.
                Assert.False(g_IsMeasuring_IEC62301)
                Assert.Equal(App.Resources.Msg018A, UiThread.Shown.Last())
            End Sub)
    End Sub

End Class
