Public Class StartTests

    <Fact>
    Public Sub StartReconnectsTheSavedMeterAndShowsTheTitle()
        UiThread.Run(
            Sub()
                App.MySettings.Default.ConnectedZalsalioVisaResourceName = "GPIB0::1::INSTR"
                App.MySettings.Default.chkUseCVCF = False
                Dim main = App.MyProject.Forms.frmmain
                main.Show()
                Assert.Equal("SD010-ZALSALIO Ver." & GetType(frmmain).Assembly.GetName().Version.ToString() & " - Untitled-", main.Text)
                Assert.Equal(4, main.tabmain.TabPages.Count)
                Assert.Equal("Online", main.tst_ZALSALIOOnlineIndicator.Text)
                Assert.True(ZALSALIO.connected)
                Assert.Equal("ZALSALIO1000", ZALSALIO.Model)
            End Sub)
    End Sub

End Class
