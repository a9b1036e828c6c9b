''' <summary>
''' A configuration dialog that connects and disconnects the power meter
''' (ClassCommonValiable.ZALSALIO) and, optionally, the AC source (ClassCommonValiable.PCR) using
''' VISA resource names picked from combo boxes. ScanInstr fills those combo boxes from
''' frmmain.FindResource, and Load restores the last saved names. ConnentDisconnect then opens or
''' closes the devices, shows model and version, copies them into the test results and stores the
''' resource names in My.Settings. The connect button's LimeGreen colour is the shared marker of a
''' live connection, and ParameterDisableEnable reads it to lock or unlock the inputs.
''' </summary>
Public Class frmConfigsetting

    'コンフィグ設定画面閉じる
    Private Sub btnClose_Configsetteing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose_Configsetteing.Click
        If ClassCommonValiable.ZALSALIO.connected Then
            ClassCommonValiable.ZALSALIO.GetInstrSetteing() '接続ステータスがあればKPM設定をデフォルトに戻す
        End If
        ' The dialog closes itself only while the power meter is connected. Otherwise control
        ' passes to frmmain.ZALSALIOOfflineCheck instead.
        If Not (ClassCommonValiable.ZALSALIO.connected) Then
            frmmain.ZALSALIOOfflineCheck(False)

        Else
            Me.Close()
        End If
    End Sub

    'コンフィグ設定（パワーメータと交流電源の接続・切断）
    Public Sub btnConnetDisConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnetDisConnect.Click
        ' One button both connects and disconnects, and only the power meter's state decides
        ' which. ParameterDisableEnable must run after ConnentDisconnect, because it reads the
        ' button colour that ConnentDisconnect sets.
        If ClassCommonValiable.ZALSALIO.connected Then
            ConnentDisconnect(False, chkUseCVCF.Checked)
        Else
            ConnentDisconnect(True, chkUseCVCF.Checked)
        End If
        ParameterDisableEnable()
    End Sub

    ''' <summary>
    ''' When connect is True, the power meter is tried first, then the AC source if UseCvcf is set.
    ''' When connect is False, the power meter is closed. The block at the end reads
    ''' chkUseCVCF.Checked rather than UseCvcf, and it keeps the two devices connected together or
    ''' not at all.
    ''' </summary>
    Public Sub ConnentDisconnect(ByVal connect As Boolean, ByVal UseCvcf As Boolean)
        '---------------------------------------------------------------------------
        'パワーメータデバイスの接続処理
        '---------------------------------------------------------------------------
        If connect = True Then
            '接続処理
            ClassCommonValiable.ZALSALIO.Connect(cmbPoweMeterVisaAddress.Text)
            ' If the power meter fails to connect, the form keeps its old text. The AC source is
            ' still tried below, but the closing block disconnects it again.
            If ClassCommonValiable.ZALSALIO.connected Then
                '電力計の情報出力を取得1（モデル名）
                txtModel_PowerMeter.Text = ClassCommonValiable.ZALSALIO.Model

                '電力計の情報出力を取得2（バージョン）
                txtFWVer_PoweMeter.Text = ClassCommonValiable.ZALSALIO.Version

                txtConnecState_PoweMeter.Text = "Connected"

                '接続されたらVISAアドレスの入ったコンボボックスを無効にする
                btnConnetDisConnect.BackColor = Color.LimeGreen
                ' This colour is the connected marker that ParameterDisableEnable checks.
                btnConnetDisConnect.Text = "Disconnect"

                '測定結果に接続された製品の情報を書き込む
                ClassCommonValiable.TestResultItems.ZALSALIO_ModelName = ClassCommonValiable.ZALSALIO.Model
                ClassCommonValiable.TestResultItems.ZALSALIO_SerialNo = ClassCommonValiable.ZALSALIO.Serial
                ClassCommonValiable.TestResultItems.Application_Version = My.Application.Info.Version.ToString
                ClassCommonValiable.TestResultItems.ZALSALIO_FirmVersion = ClassCommonValiable.ZALSALIO.Version

                'すべての処理が終わって問題なければパワーメータのVisaアドレスを保存する。
                My.Settings.ConnectedZalsalioVisaResourceName = cmbPoweMeterVisaAddress.Text
            End If

            ' The AC source attempt does not depend on whether the power meter connected.
            If UseCvcf Then
                '---------------------------------------------------------------------------
                'CVCF電源デバイスの接続処理
                '---------------------------------------------------------------------------
                ClassCommonValiable.PCR.PCRSeries = cmbCvcfSeries.SelectedIndex

                ' Baud rate follows the series: PCR_L and PCR_W use 9600, and PCR_LA, PCR_M and
                ' PCR_LE use 19200. Any other value leaves the previous baudrate in place.
                Select Case ClassCommonValiable.PCR.PCRSeries
                    Case PCRInstr.PcrSeriesEnum.PCR_L       '12000Ｌ
                        ClassCommonValiable.PCR.baudrate = 9600
                    Case PCRInstr.PcrSeriesEnum.PCR_W       '12000W
                        ClassCommonValiable.PCR.baudrate = 9600
                    Case PCRInstr.PcrSeriesEnum.PCR_LA      'PCR-LA
                        ClassCommonValiable.PCR.baudrate = 19200
                    Case PCRInstr.PcrSeriesEnum.PCR_M       'PCR-MA
                        ClassCommonValiable.PCR.baudrate = 19200
                    Case PCRInstr.PcrSeriesEnum.PCR_LE      'PCR-LE
                        ClassCommonValiable.PCR.baudrate = 19200
                End Select

                ' Both combos get the same list from ScanInstr, so an equal index means the same
                ' resource. With nothing selected, both indexes are -1, which also counts as equal
                ' and is refused.
                If cmbCvcfVisaAddress.SelectedIndex = cmbPoweMeterVisaAddress.SelectedIndex Then
                    MessageBox.Show("パワーメータと交流電源で同じVISAリソース名が選択されているため接続できません。" & ControlChars.CrLf & _
                                    "異なるリソース名を選んで再度接続操作を行なってください。", My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ClassCommonValiable.PCR.Connect(cmbCvcfVisaAddress.Text)
                    ' The AC source settings are stored only after a successful connect.
                    If ClassCommonValiable.PCR.connected Then
                        '交流電源の情報出力を取得1（モデル名）
                        txtModel_CVCF.Text = ClassCommonValiable.PCR.Model

                        '交流電源の情報出力を取得2（バージョン）
                        txtFWVer_CVCF.Text = ClassCommonValiable.PCR.Version

                        txtConnecState_CVCF.Text = "Connected"

                        'すべての処理が終わって問題なければ交流電源のVisaアドレスと機種名を保存する。
                        My.Settings.ConnectedPcrVisaResourceName = cmbCvcfVisaAddress.Text
                        My.Settings.CvcfModel = cmbCvcfSeries.Text
                        My.Settings.chkUseCVCF = chkUseCVCF.Checked
                    End If
                End If

            End If

            ' Save runs after every connect attempt, even a failed one. Only values assigned above
            ' on success are changed.
            My.Settings.Save()
        Else
            '---------------------------------------------------------------------------
            'パワーメータデバイスの切断処理
            '---------------------------------------------------------------------------
            ClassCommonValiable.ZALSALIO.Disconnect()

            ' "---" marks that no instrument information is available.
            txtModel_PowerMeter.Text = "---"
            txtFWVer_PoweMeter.Text = "---"

            txtConnecState_PoweMeter.Text = "Disconnected"

            '切断されたらVISAアドレスの入ったコンボボックスを有効にする
            btnConnetDisConnect.BackColor = Color.FromKnownColor(KnownColor.Control)
            btnConnetDisConnect.Text = "Connect"

            '---------------------------------------------------------------------------
            'CVCF電源デバイスの切断処理
            '---------------------------------------------------------------------------
            If UseCvcf Then
                If Not (ClassCommonValiable.PCR.connected) Then
                    ClassCommonValiable.PCR.Disconnect()

                    txtModel_CVCF.Text = "---"
                    txtFWVer_CVCF.Text = "---"

                    txtConnecState_CVCF.Text = "Disconnected"
                End If
            End If
        End If
        ' Worked case: the power meter connects but the AC source is refused because both combos
        ' are at index 0. The power meter is then disconnected and the button goes back to
        ' "Connect", though its resource name was already saved. On the disconnect path, this
        ' block is where a still-connected AC source gets closed.
        If chkUseCVCF.Checked Then
            If (Not ClassCommonValiable.ZALSALIO.connected) Or (Not ClassCommonValiable.PCR.connected) Then '片方が接続されていなかったら
                If ClassCommonValiable.ZALSALIO.connected Then
                    ClassCommonValiable.ZALSALIO.Disconnect()

                    txtModel_PowerMeter.Text = "---"
                    txtFWVer_PoweMeter.Text = "---"

                    txtConnecState_PoweMeter.Text = "Disconnected"
                End If
                If ClassCommonValiable.PCR.connected Then
                    ClassCommonValiable.PCR.Disconnect()

                    txtModel_CVCF.Text = "---"
                    txtFWVer_CVCF.Text = "---"

                    txtConnecState_CVCF.Text = "Disconnected"
                End If

                ' Restoring the default colour lets ParameterDisableEnable unlock the inputs.
                btnConnetDisConnect.BackColor = Color.FromKnownColor(KnownColor.Control)
                btnConnetDisConnect.Text = "Connect"
            End If
        End If
        ' The main form gets only the power meter state and g_disabledTestFlag. The AC source
        ' state is not passed.
        frmmain.GUI_OfflineMode(ClassCommonValiable.ZALSALIO.connected, ClassCommonValiable.g_disabledTestFlag)
    End Sub

    Private Sub cmbCvcfSeries_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCvcfSeries.SelectedIndexChanged
        ' Keeps PCRSeries in step with the combo. ConnentDisconnect assigns it again before
        ' connecting.
        ClassCommonValiable.PCR.PCRSeries = cmbCvcfSeries.SelectedIndex
    End Sub

    Private Sub frmConfigsetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CVCF_Params_Enable(chkUseCVCF.Checked)

        ' The AC source name is restored only when a power meter name was saved. IndexOf returns
        ' -1 for a name missing from the current items, and the selection then stays as it is.
        If Not (My.Settings.ConnectedZalsalioVisaResourceName = "") Then
            Dim Index As Integer
            Index = cmbPoweMeterVisaAddress.Items.IndexOf(My.Settings.ConnectedZalsalioVisaResourceName)
            If 0 <= Index Then
                cmbPoweMeterVisaAddress.SelectedIndex = Index
            End If
            Index = cmbCvcfVisaAddress.Items.IndexOf(My.Settings.ConnectedPcrVisaResourceName)
            If 0 <= Index Then
                cmbCvcfVisaAddress.SelectedIndex = Index
            End If
        End If
        ParameterDisableEnable()
    End Sub
    ''' <summary>
    ''' Besides enabling the AC source combos, this records the checkbox in My.Settings without
    ''' saving to disk. It updates the main status bar only when the AC source is unused.
    ''' </summary>
    Private Sub CVCF_Params_Enable(ByVal State As Boolean)
        If State Then
            cmbCvcfVisaAddress.Enabled = True
            cmbCvcfSeries.Enabled = True
        Else
            cmbCvcfVisaAddress.Enabled = False
            cmbCvcfSeries.Enabled = False
        End If
        ' This is written to disk by a later My.Settings.Save, such as the one in
        ' ConnentDisconnect.
        My.Settings.chkUseCVCF = chkUseCVCF.Checked

        If Not chkUseCVCF.Checked Then
            'ステータスバーを表示
            frmmain.tst_PCROnlineIndicator.Text = "Not Use"
            frmmain.tst_PCROnlineIndicator.BackColor = System.Drawing.Color.Gray

        End If
    End Sub


    Private Sub chkUseCVCF_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseCVCF.CheckedChanged
        CVCF_Params_Enable(chkUseCVCF.Checked)
    End Sub

    Private Sub btn_ScanInstr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ScanInstr.Click
        ScanInstr(True)
    End Sub

    ''' <summary>
    ''' enableDialog = False scans silently. Clearing the combos first discards any earlier
    ''' selections.
    ''' </summary>
    Public Sub ScanInstr(ByVal enableDialog As Boolean)
        Dim Index As Integer
        ClassCommonValiable.g_sVisaResource = frmmain.FindResource()
        cmbCvcfSeries.Items.Clear()
        cmbPoweMeterVisaAddress.Items.Clear()
        cmbCvcfVisaAddress.Items.Clear()

        ' When no resources are found, all three combos stay empty, so ConnentDisconnect later
        ' sees index -1.
        If (ClassCommonValiable.g_sVisaResource Is Nothing) Then
            MessageBox.Show(My.Resources.Msg051, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            cmbPoweMeterVisaAddress.Items.AddRange(ClassCommonValiable.g_sVisaResource)
            cmbCvcfVisaAddress.Items.AddRange(ClassCommonValiable.g_sVisaResource)

            cmbCvcfSeries.Items.Add("PCR-L")
            cmbCvcfSeries.Items.Add("PCR-W")
            cmbCvcfSeries.Items.Add("PCR-LA")
            cmbCvcfSeries.Items.Add("PCR-M")
            cmbCvcfSeries.Items.Add("PCR-LE")

            ' PCR_M's index is "PCR-M". Setting it raises SelectedIndexChanged, which also updates
            ' PCR.PCRSeries.
            cmbCvcfSeries.SelectedIndex = PCRInstr.PcrSeriesEnum.PCR_M

            ' With zero resources, nothing is selected. With one resource, both combos select it,
            ' which the connect check then refuses, and the dialog explains this only when the AC
            ' source is in use. With two or more, for example three, the power meter gets index 0
            ' and the AC source gets index 1.
            Index = cmbPoweMeterVisaAddress.Items.Count
            'ステータスバーのコンボットボックスにVISAアドレスを表示する処理１　パワーメータ用
            If Index = 0 Then
            ElseIf Index = 1 Then
                If enableDialog And chkUseCVCF.Checked Then
                    MessageBox.Show(My.Resources.Msg052, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                cmbPoweMeterVisaAddress.SelectedIndex = 0
                cmbCvcfVisaAddress.SelectedIndex = 0
            Else
                If enableDialog Then
                    MessageBox.Show(My.Resources.Msg053, My.Resources.Caption_Information, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                cmbPoweMeterVisaAddress.SelectedIndex = 0
                cmbCvcfVisaAddress.SelectedIndex = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' The connection state is judged by the button colour, not by the instrument objects.
    ''' </summary>
    Private Sub ParameterDisableEnable()
        If btnConnetDisConnect.BackColor = Color.LimeGreen Then
            cmbPoweMeterVisaAddress.Enabled = False
            chkUseCVCF.Enabled = False
            cmbCvcfVisaAddress.Enabled = False
            cmbCvcfSeries.Enabled = False
        Else
            cmbPoweMeterVisaAddress.Enabled = True
            chkUseCVCF.Enabled = True
            ' While disconnected, the AC source combos are enabled only when the checkbox is
            ' ticked.
            cmbCvcfVisaAddress.Enabled = chkUseCVCF.Checked
            cmbCvcfSeries.Enabled = chkUseCVCF.Checked
        End If
    End Sub

    Private Sub chkConfirmSaveConditionFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConfirmSaveConditionFile.CheckedChanged
        ' Unlike chkUseCVCF, this option is saved to disk immediately.
        My.Settings.chkConfirmSaveConditionFile = chkConfirmSaveConditionFile.Checked
        My.Settings.Save()
    End Sub
End Class
