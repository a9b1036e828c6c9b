''' <summary>
''' Runs a power-meter test sequence that works through frmmain's controls, global flags and
''' TestResultItems. DoTestStart prepares the form, gets the operator's confirmations and starts
''' BgWork_PQCheck. The other public methods are blocking measurement phases that report through
''' TestResultItems.StatusLog and the shared TestProgressValue percentage.
''' DoPowerSupplyConditionCheck samples voltage, frequency, crest factor and optionally THD-V;
''' WaitingWarmupTime waits out a warm-up while tracking the highest current range; IEC62301DataMeas
''' accumulates power readings. DoTestStop sets g_AbortTest, which the warm-up and IEC 62301 loops
''' poll, and cancels both background workers.
''' </summary>
Public Class TestExecute

    ''' <summary>
    ''' Shared percentage for progress display; a phase that runs resets it to 0 at its start and
    ''' sets 100 when it finishes or aborts.
    ''' </summary>
    Public Shared TestProgressValue As Integer


    ''' <summary>
    ''' Touches form controls and shows dialogs, so it must run on the UI thread. Each early Exit
    ''' Sub restores the Start button, stops tmr_PQCheck and clears g_IsRunning_PQCheck, so any new
    ''' setup step added above needs a matching undo in those branches.
    ''' </summary>
    Public Sub DoTestStart()

        frmmain.btnTestStartStop.BackColor = Color.LimeGreen
        frmmain.btnTestStartStop.Enabled = False
        frmmain.btnTestStartStop.Text = "Test Stop"
        frmmain.btnTestStartStop.Visible = False
        frmmain.LabelWait.Visible = True
        ' The log is cleared once here and only appended to afterwards, so it covers a single run.
        TestResultItems.StatusLog = ""

        frmmain.AllClearForm()

        'Progress bar
        frmmain.pgbTestProgress.Value = 0
        TestProgressValue = 0

        'opration flag
        g_IsRunning_PQCheck = True
        ' A run starts with these flags cleared; a leftover g_AbortTest = True would make the
        ' warm-up and IEC 62301 loops stop at once.
        g_IsFinishedMeasureing = False
        g_AbortTest = False
        g_IsErr_PQCheck = False

        'Timer enable
        frmmain.tmr_PQCheck.Interval = 250
        frmmain.tmr_PQCheck.Enabled = True

        Dim dlgResult As DialogResult
        Dim cnt As Integer

        Dim MsgString As String
        MsgString = My.Resources.Msg044 + vbCrLf

        If ZALSALIO.CurrRangeAuto Then
            MsgString &= vbCrLf + My.Resources.Msg0441 + vbCrLf
        End If

        If ZALSALIO.instr1.HardwareInterfaceType() = Ivi.Visa.Interop.HardwareInterfaceType.INTF_ASRL Then  'Zマークモデル時
        Else
            MsgString &= vbCrLf + My.Resources.Msg0442
        End If

        MessageBox.Show(MsgString, _
                My.Resources.Caption_Information, MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' The save prompt appears only when the option is ticked and the current settings have not
        ' been saved yet.
        If frmConfigsetting.chkConfirmSaveConditionFile.Checked And g_IsSavedCondtionFile = False Then
            dlgResult = Dialog_confirmSaveConfigFile.ShowDialog()
            If dlgResult = DialogResult.Yes Then
                frmmain.SaveConditionFile()
            End If
        End If


        'connect check 
        If PCR.Output = False And PCR.connected = True Then
            ' The supply is connected but its output is off. With consent, the output is switched
            ' on and the code waits 200 x 100 ms = 20 s. DoEvents on each step keeps the form
            ' repainting, and TestProgressValue rises 0.5 % per step, e.g. cnt 50 gives 25.
            dlgResult = MessageBox.Show(My.Resources.Msg042, _
                My.Resources.Caption_Confirm, MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If dlgResult = DialogResult.Yes Then
                TestResultItems.StatusLog += "CVCF is turned on." + ControlChars.CrLf
                TestResultItems.StatusLog += "Waiting for stabilize of CVCF voltage...."
                frmmain.CVCF_OutputOn(True)

                While cnt < 200
                    Threading.Thread.Sleep(100)
                    cnt += 1
                    TestProgressValue = CInt(cnt / 200 * 100)
                    Application.DoEvents()
                End While

                TestResultItems.StatusLog += "Done!" + ControlChars.CrLf

            Else
                ' Declined: the form returns to its idle state before the method exits, so the
                ' test can be started again.
                frmmain.tmr_PQCheck.Enabled = False
                frmmain.LabelWait.Visible = False
                frmmain.btnTestStartStop.Visible = True
                frmmain.btnTestStartStop.BackColor = Color.FromKnownColor(KnownColor.Control)
                frmmain.btnTestStartStop.Enabled = True
                frmmain.btnTestStartStop.Text = "Test Start"

                g_IsRunning_PQCheck = False

                Exit Sub
            End If

        End If

        ' No supply connection: after confirmation the same 20 s wait runs, without switching any
        ' output.
        If PCR.connected = False Then
            dlgResult = MessageBox.Show(My.Resources.Msg0421, _
                My.Resources.Caption_Confirm, MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If dlgResult = DialogResult.Yes Then
                TestResultItems.StatusLog += "Waiting for stabilize of CVCF voltage...."
                While cnt < 200
                    Threading.Thread.Sleep(100)
                    cnt += 1
                    TestProgressValue = CInt(cnt / 200 * 100)
                    Application.DoEvents()
                End While

                TestResultItems.StatusLog += "Done!" + ControlChars.CrLf

            Else
                frmmain.tmr_PQCheck.Enabled = False
                frmmain.LabelWait.Visible = False
                frmmain.btnTestStartStop.Visible = True
                frmmain.btnTestStartStop.BackColor = Color.FromKnownColor(KnownColor.Control)
                frmmain.btnTestStartStop.Enabled = True
                frmmain.btnTestStartStop.Text = "Test Start"
                g_IsRunning_PQCheck = False
                Exit Sub
            End If
        End If

        'Result Item set
        TestResultItems.ZALSALIO_ModelName = ZALSALIO.Model
        TestResultItems.ZALSALIO_SerialNo = ZALSALIO.Serial
        TestResultItems.Application_Version = My.Application.Info.Version.ToString
        TestResultItems.ZALSALIO_FirmVersion = ZALSALIO.Version

        'test time
        frmmain.lblErapsedTime.Text = "0%"
        frmmain.lblTestTime.Text = "100%"

        'background start
        frmmain.BgWork_PQCheck.RunWorkerAsync()


    End Sub

    ''' <summary>
    ''' After a Yes, sets g_AbortTest and requests cancellation from whichever worker is busy; each
    ''' 100 ms sleep gives that worker a moment to see the request. Clearing the button text is the
    ''' only UI change made here.
    ''' </summary>
    Public Sub DoTestStop()

        Dim LMsgRslt As DialogResult

        LMsgRslt = MessageBox.Show(My.Resources.Msg003, _
                        My.Resources.Caption_SD010, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If LMsgRslt = DialogResult.Yes Then

            g_AbortTest = True
            If frmmain.BgWork_PQCheck.IsBusy Then
                frmmain.BgWork_PQCheck.CancelAsync()
                Threading.Thread.Sleep(100)
            End If

            If frmmain.BgWork_IEC62301Measure.IsBusy Then
                frmmain.BgWork_IEC62301Measure.CancelAsync()
                Threading.Thread.Sleep(100)
            End If
            frmmain.btnTestStartStop.Text = ""

        End If
    End Sub

    ''' <summary>
    ''' Takes ten readings with a fixed meter setup and keeps, for each quantity, the reading
    ''' farthest from its reference. THD-V is computed by FFT only in debug mode. Afterwards
    ''' auto-ranging is restored and LPF is set from the test parameters.
    ''' </summary>
    Public Sub DoPowerSupplyConditionCheck()

        'test parameter
        ZALSALIO.Refreshrate = 0.5
        ZALSALIO.ContinuousMode = False

        ' LPF is off for the check, and the 3 s pause follows the switch before readings start.
        If ZALSALIO.LPF Then
            ZALSALIO.LPF = False
            TestResultItems.StatusLog += "LPF is temporarily disabling." + ControlChars.CrLf
            Threading.Thread.Sleep(3000)
        End If

        Dim TmpCurrAutoSetting As Boolean
        ' TmpCurrAutoSetting remembers that auto-ranging was on, so the end of the method can turn
        ' it back on.
        If ZALSALIO.CurrRangeAuto Then
            TmpCurrAutoSetting = True
            ZALSALIO.CurrRangeAuto = False
            TestResultItems.StatusLog += "Auto-ranging is temporarily disabling." + ControlChars.CrLf
        End If

        'voltage
        'Frequency
        'Crestfactor

        'THD_V
        Dim MeasFreq(9) As Double
        Dim MeasVcoup(9) As Double
        Dim MeasCF(9) As Double

        ' Each wave buffer holds 12801 points (indices 0 to 12800), which bounds the FFT length
        ' chosen below.
        Dim WaveV(12800) As Double
        Dim WaveI(12800) As Double

        'Progressbar
        TestProgressValue = 0


        'PQ Check
        TestResultItems.StatusLog += "Starting Power Quality Check ..." + ControlChars.CrLf
        Dim cnt2 As Integer

        ' One GetMeasValues call per pass. Progress goes 0, 5, ..., 45 and jumps to 100 only at
        ' the end.
        For cnt2 = 0 To 9

            ZALSALIO.GetMeasValues()

            MeasFreq(cnt2) = ZALSALIO.Freq
            MeasCF(cnt2) = ZALSALIO.VoltCF
            MeasVcoup(cnt2) = ZALSALIO.Volt

            '***************************************
            'Measure Voltage,Frequency,Crestfactor/Cycle
            '***************************************
            TestProgressValue = 5 * cnt2
            TestResultItems.StatusLog += "Measuring Power Quality ..." + (cnt2 + 1).ToString + " cycle done." + ControlChars.CrLf

        Next
        '***************************************
        'Setting for Voltage limits.
        '***************************************
        TestResultItems.Volt_LowerLimit = TestParameterItems.NominalVolt - (TestParameterItems.NominalVolt * 0.01)
        TestResultItems.Volt_UpperLimit = TestParameterItems.NominalVolt + (TestParameterItems.NominalVolt * 0.01)

        ' Worst is whichever extreme lies farther from nominal, with ties going to Max. With
        ' nominal 230, Max 231.0 and Min 228.5, the deviations are 1.0 and 1.5, so 228.5 is kept.
        If Math.Abs(MeasVcoup.Max - TestParameterItems.NominalVolt) >= Math.Abs(TestParameterItems.NominalVolt - MeasVcoup.Min) Then
            TestResultItems.Volt_Worst = Math.Round(MeasVcoup.Max, 2, MidpointRounding.AwayFromZero)
        Else
            TestResultItems.Volt_Worst = Math.Round(MeasVcoup.Min, 2, MidpointRounding.AwayFromZero)
        End If

        '***************************************
        'Setting for Crestfactor limits.
        '***************************************
        TestResultItems.CF_LowerLimit = 1.34
        TestResultItems.CF_UpperLimit = 1.49

        ' The reference is √2 ≈ 1.414, the crest factor of a pure sine; the fixed limits 1.34 to
        ' 1.49 sit around it.
        If Math.Abs(MeasCF.Max - Math.Sqrt(2)) >= Math.Abs(Math.Sqrt(2) - MeasCF.Min) Then
            TestResultItems.Crestfactor_Worst = Math.Round(MeasCF.Max, 2, MidpointRounding.AwayFromZero)
        Else
            TestResultItems.Crestfactor_Worst = Math.Round(MeasCF.Min, 2, MidpointRounding.AwayFromZero)
        End If

        '***************************************
        'Setting for Frequency limits.
        '***************************************

        TestResultItems.Freq_LowerLimit = TestParameterItems.NominalFreq - (TestParameterItems.NominalFreq * 0.01)
        TestResultItems.Freq_UpperLimit = TestParameterItems.NominalFreq + (TestParameterItems.NominalFreq * 0.01)

        ' Same farthest-extreme rule, rounded to 3 decimals; at nominal 50 Hz the limits are 49.5
        ' to 50.5 Hz.
        If Math.Abs(MeasFreq.Max - TestParameterItems.NominalFreq) >= Math.Abs(TestParameterItems.NominalFreq - MeasFreq.Min) Then
            TestResultItems.Freq_Worst = Math.Round(MeasFreq.Max, 3, MidpointRounding.AwayFromZero)
        Else
            TestResultItems.Freq_Worst = Math.Round(MeasFreq.Min, 3, MidpointRounding.AwayFromZero)
        End If


        '***************************************
        'Setting for THD-V Limit
        '***************************************
        TestResultItems.THD_V_LImit = 2.0

        '***************************************
        'Measure THD-V
        '***************************************
        Dim MeasSpectrum As Double()
        Dim TmpThdV As Double

        ' Outside debug mode THD-V is not measured and 999.99 is written instead.
        If g_debugTHDMeas = True Then
            Dim slen As Integer
            TestResultItems.StatusLog += "Getting Waveforms... "
            Threading.Thread.Sleep(500)
            Application.DoEvents()
            ZALSALIO.GetWaveData(ZALSALIO.instr1, WaveV, WaveI)
            TestResultItems.StatusLog += "Done. " + ControlChars.CrLf
            TestResultItems.StatusLog += "Average Freq = " + MeasFreq.Average.ToString + ControlChars.CrLf
            TestResultItems.StatusLog += "1cycle = " + (1 / MeasFreq.Average).ToString + ControlChars.CrLf
            TestResultItems.StatusLog += "Point = " + (CInt(1 / MeasFreq.Average / 0.00001) * 5).ToString + ControlChars.CrLf

            ' slen is five periods counted in 0.00001 s steps. At 50 Hz, 1/50/0.00001 = 2000, so
            ' slen = 10000, which fits within WaveV, and MeasSpectrum gets 5000 bins.
            slen = CInt(1 / MeasFreq.Average / 0.00001) * 5
            ReDim MeasSpectrum((CInt(slen / 2) - 1))

            Dim myFFT As New FftForAnyLength

            TestResultItems.StatusLog += "Starting FFT ... "

            Try
                myFFT.destiSpectreLengthLimit = slen / 2
                myFFT.calcurate(WaveV, slen, MeasSpectrum, MeasSpectrum.Length)
            Catch ex As Exception
                ' On FFT failure the check ends here: THD-V becomes 999.99 and g_IsErr_PQCheck is
                ' raised. Auto-ranging is turned on only when TestMode_Auto is set, and the LPF
                ' and auto-range steps at the end of the method are not reached.
                MessageBox.Show(My.Resources.Msg004, My.Resources.Caption_Error, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)

                TestResultItems.StatusLog += "FFT Calcurate Error. Power-Quality Chech was aborted." + ControlChars.CrLf
                If TestParameterItems.TestMode_Auto Then
                    ZALSALIO.CurrRangeAuto = True
                    TestResultItems.StatusLog += "Auto-ranging is turn on." + ControlChars.CrLf
                End If
                g_IsErr_PQCheck = True
                g_IsRunning_GetWaveData = False

                TestResultItems.testdate = Now()
                'Progressbar
                TestProgressValue = 100
                TestResultItems.THD_V_Worst = 999.99
                myFFT = Nothing

                Exit Sub
            End Try
            myFFT = Nothing

            TestResultItems.StatusLog += "FFT is Done." + ControlChars.CrLf

            Dim tmpsum As Double = 0.0

            ' With five periods in the window, each bin is a fifth of the fundamental. Bin 5 is
            ' therefore the fundamental, and bins 10, 15, ..., 65 are harmonics 2 to 13. THD is
            ' their root-sum-square over bin 5, in percent; e.g. squares summing to 0.0001 over a
            ' fundamental of 1 give 1.00.
            For cnt2 = 10 To 65 Step 5
                tmpsum = tmpsum + (MeasSpectrum(cnt2) ^ 2) ' THD-V
            Next

            TmpThdV = Math.Sqrt(tmpsum) / MeasSpectrum(5)
            TestResultItems.THD_V_Worst = (Math.Round(TmpThdV * 100, 2, MidpointRounding.AwayFromZero))

        Else
            TestResultItems.THD_V_Worst = 999.99
        End If

        ' The status properties are read only after the worst values and limits above are set.
        TestResultItems.StatusLog += "Voltage Check " + TestResultItems.Volt_Status.ToString + " Value = " + _
                                                TestResultItems.Volt_Worst.ToString("0.00") + ControlChars.CrLf

        TestResultItems.StatusLog += "Crestfactor Check " + TestResultItems.Crestfactor_Status.ToString + " Value = " + _
                                        TestResultItems.Crestfactor_Worst.ToString("0.000") + ControlChars.CrLf

        TestResultItems.StatusLog += "Frequency Check " + TestResultItems.Freq_Status.ToString + " Value = " + _
                                        TestResultItems.Freq_Worst.ToString("0.000") + ControlChars.CrLf

        TestResultItems.StatusLog += "THD-V Check " + TestResultItems.THD_V_Status.ToString + " Value = " + _
                                        TestResultItems.THD_V_Worst.ToString("0.00") + ControlChars.CrLf


        If TmpCurrAutoSetting Then
            ZALSALIO.CurrRangeAuto = True
            TestResultItems.StatusLog += "Auto-ranging is turn on." + ControlChars.CrLf
        End If

        ' LPF is switched on whenever the test parameters ask for it, whatever its state was when
        ' the check began.
        If TestParameterItems.PowerMeter_LPF Then
            ZALSALIO.LPF = True
            TestResultItems.StatusLog += "LPF is turn on." + ControlChars.CrLf
            Threading.Thread.Sleep(3000)
        End If

        '***************************************
        'measured date
        '***************************************
        TestResultItems.testdate = Now()

        'Progressbar
        TestProgressValue = 100

    End Sub


    Public Sub WaitingWarmupTime()

        ' Without warm-up enabled, the method returns without touching progress, flags or the
        ' meter.
        If TestParameterItems.MeasAfterWarmup = False Then
            Exit Sub
        End If

        g_IsRunning_WarmUp = True

        TestResultItems.StatusLog += "Start Warming up of test equipment... " + ControlChars.CrLf

        Dim StartTime As Date = Date.Now
        g_ElapsedTime = Date.Now - StartTime

        Dim TestExecSec As Integer
        Dim ProgressStep As Double

        ' Only whole hours and minutes count, e.g. 1 h 30 min = 5400 s, which gives 100/5400 % per
        ' second.
        TestExecSec = ((TestParameterItems.WarmupTime_hour * 60) + TestParameterItems.WarmupTime_min) * 60

        TestProgressValue = 0

        ' A zero time leaves ProgressStep at 0, and the loop below never runs.
        If TestExecSec > 0 Then
            ProgressStep = 100 / TestExecSec
        End If

        While TestExecSec > CInt((Date.Now - StartTime).TotalSeconds)
            g_ElapsedTime = Date.Now - StartTime

            Application.DoEvents()
            Threading.Thread.Sleep(10)
            ' Progress follows elapsed seconds, but it is updated only while one more step still
            ' fits under 100.
            If ProgressStep + TestProgressValue <= 100 Then
                TestProgressValue = ProgressStep * (Date.Now - StartTime).TotalSeconds
            End If

            ' Records the highest current range the meter reaches during warm-up.
            If ZALSALIO.MaximumCurrentRangeID < ZALSALIO.CurrRangeID Then
                ZALSALIO.MaximumCurrentRangeID = ZALSALIO.CurrRangeID
            End If

            ' An abort takes the same closing steps as a normal finish, including pinning the
            ' range.
            If g_AbortTest Then
                TestResultItems.StatusLog += "Wariming up is aborted. " + ControlChars.CrLf

                TestResultItems.testdate = Now()
                TestProgressValue = 100

                ZALSALIO.CurrRangeAuto = False

                g_IsRunning_WarmUp = False

                Threading.Thread.Sleep(600)
                ZALSALIO.CurrRangeID = ZALSALIO.MaximumCurrentRangeID
                Threading.Thread.Sleep(3000)
                Exit Sub
            End If
        End While

        TestResultItems.StatusLog += "Warming up is done... " + ControlChars.CrLf

        TestResultItems.testdate = Now()
        TestProgressValue = 100

        ' Auto-ranging goes off before the range is set, so the meter stays on
        ' MaximumCurrentRangeID; the two sleeps come before and after that change.
        ZALSALIO.CurrRangeAuto = False

        g_IsRunning_WarmUp = False

        Threading.Thread.Sleep(600)
        ZALSALIO.CurrRangeID = ZALSALIO.MaximumCurrentRangeID
        Threading.Thread.Sleep(3000)


    End Sub

    ''' <summary>
    ''' The IEC 62301 measurement, on the worker thread: the meter integrates for the measurement
    ''' time while the readings fill TestResultItems. It ends at that time, on g_AbortTest, or when
    ''' g_IsMeasuring_IEC62301 is cleared from outside.
    ''' </summary>
    Public Sub IEC62301DataMeas()

        g_IsMeasuring_IEC62301 = True

        TestResultItems.StatusLog += "Start measuring (IEC62301)... " + ControlChars.CrLf

        Dim StartTime As Date = Date.Now
        g_ElapsedTime = Date.Now - StartTime

        Dim TestExecSec As Integer
        ' Unlike the warm-up, seconds count here, e.g. 0 h 5 min 30 s gives 330 s. With a total of
        ' 0 the loop never runs, and only the closing log and status are written.
        TestExecSec = ((TestParameterItems.MeasTime_hour * 60) + TestParameterItems.MeasTime_min) * 60 + TestParameterItems.MeasTime_sec

        ' The meter integrates over the same time as the measurement.
        ZALSALIO(0) = TestParameterItems.MeasTime_hour
        ZALSALIO(1) = TestParameterItems.MeasTime_min
        ZALSALIO(2) = TestParameterItems.MeasTime_sec
        ' The three parts of the time are stored first, then SetIntegTime applies them before
        ' integration starts.
        ZALSALIO.SetIntegTime()
        ZALSALIO.IntegStart = True

        TestProgressValue = 0

        Dim PowerSum As Double
        Dim PowerCount As Integer
        ' Max and min start at the opposite extremes, so the first valid reading replaces both.
        Dim MaxPow As Double = Double.MinValue
        Dim MinPow As Double = Double.MaxValue

        ' The stop conditions are checked before each 500 ms sleep, so an abort can still take one
        ' more pass with a reading.
        While TestExecSec > (Date.Now - StartTime).TotalSeconds And Not g_AbortTest And g_IsMeasuring_IEC62301
            Threading.Thread.Sleep(500)

            ZALSALIO.GetMeasValues_IEC()
            ZALSALIO.DoFormatMeasValues()

            ' The Debug menu's overrides replace the reading they name.
            Dim Pow As Double = If(dbg_g_PowerFrag, dbg_g_Power, ZALSALIO.Power)
            Dim Curr As Double = If(dbg_g_CurrFrag, dbg_g_Curr, ZALSALIO.Curr)
            Dim CurrPk As Double = If(dbg_g_CurrPkFrag, dbg_g_CurrPk, ZALSALIO.CurrPk)
            Dim Volt As Double = If(dbg_g_VoltFrag, dbg_g_Volt, ZALSALIO.Volt)

            ' Values at or above 9.0E+37 count as over-range. The global flag limits the log line
            ' to one entry while it stays set.
            If (Curr >= 9.0E+37 Or CurrPk >= 9.0E+37 Or dbg_g_CurrentrangeOccur) And Not g_OverRangeHasOccured Then
                g_OverRangeHasOccured = True
                TestResultItems.StatusLog += "Current over-range has occurred. " + Now.ToString("HH:mm:ss") + ControlChars.CrLf
            End If

            ' Power is shown in the unit the meter's ranges give, e.g. mW with two decimals.
            Dim Unit As String = g_FormattedMeasValues.strUnit.Power
            Dim Scaling As Double = 1
            ' For example, a reading of 0.0123 with unit mW and DigitofPower 2 gives Scaling 1000
            ' and DecPlace "0.00", shown as 12.30.
            Select Case Left(Unit, 1)
                Case "m" : Scaling = 1000
                Case "k" : Scaling = 1 / 1000
                Case "M" : Scaling = 1 / 1000000
            End Select
            Dim DecPlace As String = "0." & New String("0"c, g_FormattedMeasValues.strUnit.DigitofPower)

            g_ElapsedTime = Date.Now - StartTime

            With TestResultItems
                .Unit_Power = Unit
                .Unit_AveragePower = Unit
                .Unit_ApperentPower = g_FormattedMeasValues.strUnit.VA
                .MeasTime = g_ElapsedTime

                ' An over-range reading shows the meter's own formatted text and is left out of
                ' the sum, count, max and min.
                If Pow >= 9.0E+37 Or Curr >= 9.0E+37 Or Volt >= 9.0E+37 Then
                    .LastPower = g_FormattedMeasValues.strValue.sPower
                Else
                    PowerSum += Pow
                    PowerCount += 1
                    MaxPow = Math.Max(MaxPow, Pow)
                    MinPow = Math.Min(MinPow, Pow)

                    .LastPower = Format(Pow * Scaling, DecPlace)
                    .MaxPower = Format(MaxPow * Scaling, DecPlace)
                    .MinPower = Format(MinPow * Scaling, DecPlace)
                    .AveragePower_Direct_Approach = Format(PowerSum / PowerCount * Scaling, DecPlace)

                    ' Variation is the spread of the readings over their mean, in percent.
                    If PowerSum <> 0 Then
                        ' For example, max 1.02, min 0.98 and mean 1.00 give 4 %. When the sum is
                        ' zero, the previous value is kept.
                        .Power_Variation = (MaxPow - MinPow) / Math.Abs(PowerSum / PowerCount) * 100
                    End If
                    .PowerVariation = .Power_Variation.ToString("0.000")
                    ' StableStatus is read after Power_Variation has been updated in this pass.
                    .PowerVariationStatus = .StableStatus

                    ' FETC? gives no power factor: it is the power over volts times amps.
                    .ApperentPower = Format(Volt * Curr * Scaling, DecPlace)
                    ' For example, 100 W at 230 V and 0.5 A gives 115 VA and PF 0.8696. When volts
                    ' times amps is not positive, the previous PowerFactor stays.
                    If Volt * Curr > 0 Then
                        .PowerFactor = Format(Pow / (Volt * Curr), "0.0000")
                    End If
                End If

                ' The accumulated average is shown only once the meter reports some elapsed
                ' integration time.
                If ZALSALIO.ElapsedIntegTime > 0 Then
                    .AveragePower_Accumulated_Approach = Format(ZALSALIO.AveragePower * Scaling, DecPlace)
                End If
                .AccumulatedPower = g_FormattedMeasValues.strValue.sIntegPow(0)
                .Unit_AccumulatedPower = g_FormattedMeasValues.strUnit.IntegPow(0)
            End With

            If TestExecSec > 0 Then
                TestProgressValue = Math.Min(100, CInt(g_ElapsedTime.TotalSeconds / TestExecSec * 100))
            End If
        End While

        ' Integration stops after the loop on every way out: timeout, abort, or the flag being
        ' cleared.
        ZALSALIO.IntegStart = False

        If g_AbortTest Then
            TestResultItems.StatusLog += "Measurement is aborted. " + ControlChars.CrLf
        Else
            TestResultItems.StatusLog += "Measurement is done. " + ControlChars.CrLf
        End If

        TestResultItems.testdate = Now()
        TestProgressValue = 100

        g_IsMeasuring_IEC62301 = False

    End Sub

End Class
