''' <summary>
''' Drives the meter and the CVCF supply through the main window's monitor, the wave reader, the
''' command tool and the FFT sandbox, and checks the values each reports. Every test runs on the UI
''' thread through UiThread.Run, after MainWindow.Restart has closed the previous window,
''' disconnected the instruments and reset the flags. The monitor timer and the supply fill their
''' values only while messages flow, so the tests poll them with UiThread.WaitFor rather than
''' reading them at once.
''' </summary>
Public Class InstrumentTests

    <Fact>
    Public Sub MonitorShowsTheSupplyTheMeterSeesAndOverRange()
        UiThread.Run(
            Sub()
                ' Passing the PCR address turns chkUseCVCF on, so the monitor on TabPage2 has a
                ' supply to read, and selecting that tab must leave the timer running.
                Dim main = MainWindow.Restart(MainWindow.Meter, MainWindow.PcrM)
                main.tabmain.SelectedTab = main.TabPage2
                Assert.True(main.tmr_Monitor.Enabled)
                ' The fields show "---" until the first tick fills them; this wait's result is not
                ' asserted, and the next line fails instead if no tick came.
                UiThread.WaitFor(Function() main.txt_Voltage_testSetting.Text <> "---", 5)
                Assert.Equal("0.00", main.txt_Voltage_testSetting.Text)

                main.btnCVCF_OutOn.PerformClick()
                Assert.True(UiThread.WaitFor(Function() main.txt_Voltage_testSetting.Text = "230.00", 5))
                ' Power is awaited as well, so the asserts below read fields a tick has already
                ' filled.
                UiThread.WaitFor(Function() main.txt_Power_testSetting.Text = "2.0000", 5)
                ' 2 W at 230 V and power factor 0.5 draw 17.391 mA, in the 20 mA range
                Assert.Equal("17.391", main.txt_current_testSetting.Text)
                Assert.Equal("mArms", main.lbl_Monitor_Current.Text)
                Assert.Equal("2.0000", main.txt_Power_testSetting.Text)
                Assert.Equal("W", main.lbl_Monitor_Power.Text)

                main.rb_testMode_Manual.Checked = True
                main.cmbCurrRange.SelectedIndex = 0
                ' In manual mode cmbCurrRange fixes the range, and index 0 is one this current
                ' overflows, so current and power both read the over text with its trailing space.
                Assert.True(UiThread.WaitFor(Function() main.txt_current_testSetting.Text = "--Over-- ", 5))
                Assert.Equal("--Over-- ", main.txt_Power_testSetting.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub GetWaveDataReadsBothWaveformsFromTheChunks()
        UiThread.Run(
            Sub()
                MainWindow.Restart(MainWindow.Meter)
                ' Each array is declared with one element; GetWaveData replaces both, here with
                ' 12803 samples.
                Dim volt(0) As Double, curr(0) As Double
                ZALSALIO.GetWaveData(ZALSALIO.instr1, volt, curr)
                Assert.True(ZALSALIO.DataValidFrag)
                Assert.Equal(12803, volt.Length)
                ' 230 V with 0.5 % in the 3rd harmonic peaks near 230 × √2
                Assert.InRange(volt.Max(), 323.5, 327.5)
                Assert.InRange(volt.Min(), -327.5, -323.5)
                ' 17.391 mA rms × √2 gives a peak of about 0.0246 A, inside 0.0244–0.0248.
                Assert.InRange(curr.Max(), 0.0244, 0.0248)
            End Sub)
    End Sub

    <Fact>
    Public Sub CommandToolSendsReceivesAndQueries()
        UiThread.Run(
            Sub()
                MainWindow.Restart(MainWindow.Meter)
                Dim tool = App.MyProject.Forms.frmCmdTool
                App.MyProject.Forms.frmmain.CmdToolToolStripMenuItem.PerformClick()
                tool.txtSend.Text = "*IDN?"
                tool.btnSend.PerformClick()
                ' Send only writes, and Receive reads the reply on a separate click, while
                ' btnQuery below writes and reads in one click.
                tool.btnRcv.PerformClick()
                Assert.StartsWith("DORVATIX,ZALSALIO1000,91A00123,1.02", tool.txtRcv.Text)
                tool.txtSend.Text = "SENS:VOLT:RANG?"
                tool.btnQuery.PerformClick()
                Assert.Equal("300", tool.txtRcv.Text.Trim())
                tool.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub FftSandboxWritesTheSpectrumWithItsPeakAtTheWaveformsFrequency()
        UiThread.Run(
            Sub()
                Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "fft-sandbox")
                IO.Directory.CreateDirectory(folder)
                ' The sandbox reads sourceWave.csv and writes destiSpectre.csv in the current
                ' directory, so the test works inside its own temp folder.
                IO.Directory.SetCurrentDirectory(folder)
                ' 50 Hz sampled every 10 µs, with some 150 Hz
                IO.File.WriteAllLines("sourceWave.csv", Enumerable.Range(0, 12000).Select(Function(k) (Math.Sin(2 * Math.PI * 50 * k * 0.00001) + 0.1 * Math.Sin(2 * Math.PI * 150 * k * 0.00001)).ToString(Globalization.CultureInfo.InvariantCulture)))
                MainWindow.Restart(MainWindow.Meter)
                App.MyProject.Forms.frmmain.SandboxToolStripMenuItem.PerformClick()
                App.MyProject.Forms.frmSandboxforTesting.Button1.PerformClick()
                Dim rows = IO.File.ReadAllLines("destiSpectre.csv").Select(Function(l) l.Split(","c).Select(Function(f) Double.Parse(f)).ToArray()).ToList()
                Dim spectrum = rows.Select(Function(r) r(1)).ToList()
                ' 10000 samples are 0.1 s, so bin 5 is 50 Hz and bin 15 is 150 Hz
                Assert.Equal(5000, spectrum.Count)
                Assert.Equal(5, spectrum.IndexOf(spectrum.Max()))
                Assert.Equal(50, rows(5)(0), 6)
                ' The 150 Hz component has 0.1 of the 50 Hz amplitude, so bin 15 over bin 5 should
                ' be near 0.1.
                Assert.InRange(spectrum(15) / spectrum(5), 0.09, 0.11)
                App.MyProject.Forms.frmSandboxforTesting.Close()
            End Sub)
    End Sub

End Class
