''' <summary>
''' Checks the closing of the main window, the language menu and the navigation buttons. Closing
''' looks at g_IsMeasuring_IEC62301, the two saved flags and the supply output, and each may show a
''' box whose queued answer decides whether the window goes.
''' </summary>
Public Class WindowTests

    <Fact>
    Public Sub ClosingIsRefusedWhileMeasuringAndAsksAboutUnsavedFilesAndTheCvcf()
        UiThread.Run(
            Sub()
                Dim main = MainWindow.Restart(MainWindow.Meter, MainWindow.PcrM)
                ' The flag is set only around this Close, so the close is refused with Msg006 and
                ' the next Close gets past this check.
                g_IsMeasuring_IEC62301 = True
                main.Close()
                g_IsMeasuring_IEC62301 = False
                Assert.Equal(App.Resources.Msg006, UiThread.Shown.Last())
                Assert.False(main.IsDisposed)

                g_IsSavedCondtionFile = False
                g_IsSavedTestResultFile = False
                ' No to Msg008 keeps the window open.
                UiThread.Answers.Enqueue(DialogResult.No)
                main.Close()
                Assert.Equal(App.Resources.Msg008, UiThread.Shown.Last())
                Assert.False(main.IsDisposed)

                g_IsSavedTestResultFile = True
                ' The condition file is still unsaved and the output is now on, so this Close
                ' shows Msg009 and Msg011, both take Yes, and the output is off once the window is
                ' disposed.
                main.CVCF_OutputOn(True)
                UiThread.Answers.Enqueue(DialogResult.Yes)
                UiThread.Answers.Enqueue(DialogResult.Yes)
                main.Close()
                ' Skip(2) passes over Msg006 and Msg008 from the earlier closes.
                Assert.Equal({App.Resources.Msg009, App.Resources.Msg011}, UiThread.Shown.Skip(2).ToArray())
                Assert.False(PCR.Output)
                Assert.True(main.IsDisposed)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheLanguageSwitchChangesTheMessages()
        UiThread.Run(
            Sub()
                Dim main = MainWindow.Restart(MainWindow.Meter)
                main.ToEnUSToolStripMenuItem.PerformClick()
                main.DisplayTestToolStripMenuItem.PerformClick()
                main.ToJaJPToolStripMenuItem.PerformClick()
                main.DisplayTestToolStripMenuItem.PerformClick()
                ' The same message box shows in English and then in Japanese after each switch.
                Assert.Equal({"M002: The measurement conditions have been loaded.", "M002: 測定条件を読み込みました。"}, UiThread.Shown.ToArray())
            End Sub)
    End Sub

    <Fact>
    Public Sub TheNavigationButtonsOpenTheirTabs()
        UiThread.Run(
            Sub()
                Dim main = MainWindow.Restart(MainWindow.Meter)
                main.btn_Main_StartNewMeas.PerformClick()
                Assert.Same(main.TabPage2, main.tabmain.SelectedTab)
                main.btnmenu_TestExecute.PerformClick()
                Assert.Same(main.TabPage3, main.tabmain.SelectedTab)
                main.btnmenu_Report.PerformClick()
                Assert.Same(main.TabPage4, main.tabmain.SelectedTab)
                main.Button7.PerformClick()
                Assert.Same(main.TabPage3, main.tabmain.SelectedTab)
                main.btnmenu_TestSetting.PerformClick()
                Assert.Same(main.TabPage2, main.tabmain.SelectedTab)
                main.tabmain.SelectedTab = main.TabPage4
                UiThread.Answers.Enqueue(DialogResult.No)
                ' Button3 shows a box first, and with No it still opens TabPage2.
                main.Button3.PerformClick()
                Assert.Same(main.TabPage2, main.tabmain.SelectedTab)
            End Sub)
    End Sub

End Class
