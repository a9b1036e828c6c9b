''' <summary>
''' UI tests of the connection settings dialog: each restarts the main window with instrument
''' resources taken from MainWindow, drives the connect button of frmConfigsetting, and checks the
''' status-bar indicators, the button caption and the instruments' connected flags. Both run inside
''' UiThread.Run, and the second reads the messages recorded in UiThread.Shown by their order of
''' showing.
''' </summary>
Public Class ConfigTests

    <Fact>
    Public Sub ConnectShowsBothInstrumentsAndDisconnectGoesOffline()
        UiThread.Run(
            Sub()
                ' With both the meter and the PCR-M resources passed to Restart, the test expects
                ' both instruments online and their models read before anything in the dialog is
                ' clicked.
                Dim main = MainWindow.Restart(MainWindow.Meter, MainWindow.PcrM)
                Dim config = App.MyProject.Forms.frmConfigsetting
                config.Show()
                Assert.Equal("Online", main.tst_ZALSALIOOnlineIndicator.Text)
                Assert.Equal("Online", main.tst_PCROnlineIndicator.Text)
                Assert.Equal("ZALSALIO1000", config.txtModel_PowerMeter.Text)
                Assert.Equal("PCR500M", config.txtModel_CVCF.Text)
                Assert.StartsWith("2.10", config.txtFWVer_CVCF.Text)
                Assert.Equal("Disconnect", config.btnConnetDisConnect.Text)

                ' The one button toggles: while connected, a click disconnects, so the indicator
                ' reads Offline and the caption goes back to Connect.
                config.btnConnetDisConnect.PerformClick()
                Assert.Equal("Offline", main.tst_ZALSALIOOnlineIndicator.Text)
                Assert.Equal("Connect", config.btnConnetDisConnect.Text)
                Assert.False(ZALSALIO.connected)
                config.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub TheSameAddressForBothAndAWrongModelAreRefused()
        UiThread.Run(
            Sub()
                MainWindow.Restart(MainWindow.Meter)
                Dim config = App.MyProject.Forms.frmConfigsetting
                config.Show()
                ' Restart left the meter connected, so this first click disconnects; clearing
                ' Shown afterwards makes the next three messages land at indexes 0, 1 and 2.
                config.btnConnetDisConnect.PerformClick()
                UiThread.Shown.Clear()

                ' the same resource for the meter and the AC source
                config.chkUseCVCF.Checked = True
                config.cmbCvcfVisaAddress.SelectedIndex = config.cmbPoweMeterVisaAddress.SelectedIndex
                config.btnConnetDisConnect.PerformClick()
                Assert.Contains("同じVISAリソース名", UiThread.Shown(0))
                Assert.False(ZALSALIO.connected)

                ' an instrument of another model as the meter
                config.chkUseCVCF.Checked = False
                ' By the expected message, this resource answers as model XM2000, which the meter
                ' check refuses and shows as Msg001 plus Msg034 with the model.
                config.cmbPoweMeterVisaAddress.Text = "USB0::0x0B3E::0x1012::XM00001::INSTR"
                config.btnConnetDisConnect.PerformClick()
                Assert.Equal(App.Resources.Msg001 & vbCrLf & App.Resources.Msg034 & "XM2000", UiThread.Shown(1))
                Assert.Equal("Error", App.MyProject.Forms.frmmain.tst_ZALSALIOOnlineIndicator.Text)

                ' a PCR-M instrument taken for a PCR-LA
                config.cmbPoweMeterVisaAddress.Text = MainWindow.Meter
                config.chkUseCVCF.Checked = True
                config.cmbCvcfVisaAddress.Text = MainWindow.PcrM
                ' The series is chosen by the enum's value, so the combo's items must follow the
                ' enum's order.
                config.cmbCvcfSeries.SelectedIndex = PCRInstr.PcrSeriesEnum.PCR_LA
                config.btnConnetDisConnect.PerformClick()
                Assert.Equal(App.Resources.Msg002 & vbNewLine & App.Resources.Msg038 & "PCR500M", UiThread.Shown(2))
                ' A refused AC source leaves the meter unconnected as well, even though its
                ' resource is valid.
                Assert.False(PCR.connected)
                Assert.False(ZALSALIO.connected)
                config.Close()
            End Sub)
    End Sub

End Class
