''' <summary>
''' Checks what the main window does as it starts through MainWindow.Restart: reconnecting the meter
''' saved in the settings, the title, tabs and indicators, and the About box. Boxes shown during
''' start land in UiThread.Shown and take the answers queued in UiThread.Answers beforehand.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartReconnectsTheSavedMeterAndShowsTheTitle()
        UiThread.Run(
            Sub()
                Dim main = MainWindow.Restart(MainWindow.Meter)
                Assert.Equal("SD010-ZALSALIO Ver." & GetType(frmmain).Assembly.GetName().Version.ToString() & " - Untitled-", main.Text)
                Assert.Equal(4, main.tabmain.TabPages.Count)
                Assert.Equal("Online", main.tst_ZALSALIOOnlineIndicator.Text)
                ' Restart without a PCR address turns chkUseCVCF off.
                Assert.Equal("Not Use", main.tst_PCROnlineIndicator.Text)
                Assert.Equal("ZALSALIO1000", ZALSALIO.Model)
                Assert.Empty(UiThread.Shown)
            End Sub)
    End Sub

    <Fact>
    Public Sub StartWithoutTheSavedMeterAsksAndYesGoesOffline()
        UiThread.Run(
            Sub()
                ' The answer is queued before Restart because the boxes open while it runs: the
                ' first box takes Yes and the second gets OK.
                UiThread.Answers.Enqueue(DialogResult.Yes)
                Dim main = MainWindow.Restart("GPIB0::9::INSTR")
                Assert.Equal({App.Resources.Msg013, App.Resources.Msg014}, UiThread.Shown.ToArray())
                Assert.False(ZALSALIO.connected)
                ' Going offline leaves starting a measurement and the test conditions disabled.
                Assert.False(main.btn_Main_StartNewMeas.Enabled)
                Assert.False(main.Grp_TestCondition.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub AboutBoxShowsTheProgramAndItsVersion()
        UiThread.Run(
            Sub()
                Dim main = MainWindow.Restart(MainWindow.Meter)
                main.AboutAToolStripMenuItem.PerformClick()
                Dim about = App.MyProject.Forms.AboutBox1
                Assert.Equal(App.Resources.AboutboxTitle, about.Text)
                Assert.Equal("SD010-ZALSALIO", about.LabelProductName.Text)
                Assert.Contains(GetType(frmmain).Assembly.GetName().Version.ToString(), about.LabelVersion.Text)
                about.OKButton.PerformClick()
                ' OK closes the About box and disposes it.
                Assert.True(about.IsDisposed)
            End Sub)
    End Sub

End Class
