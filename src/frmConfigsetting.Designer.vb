<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigsetting
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigsetting))
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.txtFWVer_CVCF = New System.Windows.Forms.TextBox
        Me.txtModel_CVCF = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.txtConnecState_CVCF = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.txtConnecState_PoweMeter = New System.Windows.Forms.TextBox
        Me.txtModel_PowerMeter = New System.Windows.Forms.TextBox
        Me.txtFWVer_PoweMeter = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbCvcfSeries = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btn_ScanInstr = New System.Windows.Forms.Button
        Me.chkUseCVCF = New System.Windows.Forms.CheckBox
        Me.lbl_CVCF = New System.Windows.Forms.Label
        Me.cmbCvcfVisaAddress = New System.Windows.Forms.ComboBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.btnConnetDisConnect = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbPoweMeterVisaAddress = New System.Windows.Forms.ComboBox
        Me.btnClose_Configsetteing = New System.Windows.Forms.Button
        Me.tabConfig = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.chkConfirmSaveConditionFile = New System.Windows.Forms.CheckBox
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabConfig.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.txtFWVer_CVCF)
        Me.GroupBox14.Controls.Add(Me.txtModel_CVCF)
        Me.GroupBox14.Controls.Add(Me.Label43)
        Me.GroupBox14.Controls.Add(Me.txtConnecState_CVCF)
        Me.GroupBox14.Controls.Add(Me.Label44)
        Me.GroupBox14.Controls.Add(Me.Label53)
        Me.GroupBox14.Controls.Add(Me.Label45)
        Me.GroupBox14.Controls.Add(Me.Label52)
        Me.GroupBox14.Controls.Add(Me.txtConnecState_PoweMeter)
        Me.GroupBox14.Controls.Add(Me.txtModel_PowerMeter)
        Me.GroupBox14.Controls.Add(Me.txtFWVer_PoweMeter)
        resources.ApplyResources(Me.GroupBox14, "GroupBox14")
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.TabStop = False
        '
        'txtFWVer_CVCF
        '
        resources.ApplyResources(Me.txtFWVer_CVCF, "txtFWVer_CVCF")
        Me.txtFWVer_CVCF.Name = "txtFWVer_CVCF"
        '
        'txtModel_CVCF
        '
        resources.ApplyResources(Me.txtModel_CVCF, "txtModel_CVCF")
        Me.txtModel_CVCF.Name = "txtModel_CVCF"
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Name = "Label43"
        '
        'txtConnecState_CVCF
        '
        resources.ApplyResources(Me.txtConnecState_CVCF, "txtConnecState_CVCF")
        Me.txtConnecState_CVCF.Name = "txtConnecState_CVCF"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        '
        'txtConnecState_PoweMeter
        '
        resources.ApplyResources(Me.txtConnecState_PoweMeter, "txtConnecState_PoweMeter")
        Me.txtConnecState_PoweMeter.Name = "txtConnecState_PoweMeter"
        '
        'txtModel_PowerMeter
        '
        resources.ApplyResources(Me.txtModel_PowerMeter, "txtModel_PowerMeter")
        Me.txtModel_PowerMeter.Name = "txtModel_PowerMeter"
        '
        'txtFWVer_PoweMeter
        '
        resources.ApplyResources(Me.txtFWVer_PoweMeter, "txtFWVer_PoweMeter")
        Me.txtFWVer_PoweMeter.Name = "txtFWVer_PoweMeter"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbCvcfSeries)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.btn_ScanInstr)
        Me.GroupBox1.Controls.Add(Me.chkUseCVCF)
        Me.GroupBox1.Controls.Add(Me.lbl_CVCF)
        Me.GroupBox1.Controls.Add(Me.cmbCvcfVisaAddress)
        Me.GroupBox1.Controls.Add(Me.Label50)
        Me.GroupBox1.Controls.Add(Me.btnConnetDisConnect)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmbPoweMeterVisaAddress)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'cmbCvcfSeries
        '
        Me.cmbCvcfSeries.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCvcfSeries, "cmbCvcfSeries")
        Me.cmbCvcfSeries.Name = "cmbCvcfSeries"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'btn_ScanInstr
        '
        resources.ApplyResources(Me.btn_ScanInstr, "btn_ScanInstr")
        Me.btn_ScanInstr.Name = "btn_ScanInstr"
        Me.btn_ScanInstr.UseVisualStyleBackColor = True
        '
        'chkUseCVCF
        '
        resources.ApplyResources(Me.chkUseCVCF, "chkUseCVCF")
        Me.chkUseCVCF.Name = "chkUseCVCF"
        Me.chkUseCVCF.UseVisualStyleBackColor = True
        '
        'lbl_CVCF
        '
        resources.ApplyResources(Me.lbl_CVCF, "lbl_CVCF")
        Me.lbl_CVCF.Name = "lbl_CVCF"
        '
        'cmbCvcfVisaAddress
        '
        Me.cmbCvcfVisaAddress.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCvcfVisaAddress, "cmbCvcfVisaAddress")
        Me.cmbCvcfVisaAddress.Name = "cmbCvcfVisaAddress"
        '
        'Label50
        '
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.Name = "Label50"
        '
        'btnConnetDisConnect
        '
        resources.ApplyResources(Me.btnConnetDisConnect, "btnConnetDisConnect")
        Me.btnConnetDisConnect.Name = "btnConnetDisConnect"
        Me.btnConnetDisConnect.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'cmbPoweMeterVisaAddress
        '
        Me.cmbPoweMeterVisaAddress.FormattingEnabled = True
        resources.ApplyResources(Me.cmbPoweMeterVisaAddress, "cmbPoweMeterVisaAddress")
        Me.cmbPoweMeterVisaAddress.Name = "cmbPoweMeterVisaAddress"
        '
        'btnClose_Configsetteing
        '
        resources.ApplyResources(Me.btnClose_Configsetteing, "btnClose_Configsetteing")
        Me.btnClose_Configsetteing.Name = "btnClose_Configsetteing"
        Me.btnClose_Configsetteing.UseVisualStyleBackColor = True
        '
        'tabConfig
        '
        Me.tabConfig.Controls.Add(Me.TabPage1)
        Me.tabConfig.Controls.Add(Me.TabPage2)
        resources.ApplyResources(Me.tabConfig, "tabConfig")
        Me.tabConfig.Name = "tabConfig"
        Me.tabConfig.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox14)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.chkConfirmSaveConditionFile)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'chkConfirmSaveConditionFile
        '
        resources.ApplyResources(Me.chkConfirmSaveConditionFile, "chkConfirmSaveConditionFile")
        Me.chkConfirmSaveConditionFile.Name = "chkConfirmSaveConditionFile"
        Me.chkConfirmSaveConditionFile.UseVisualStyleBackColor = True
        '
        'frmConfigsetting
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tabConfig)
        Me.Controls.Add(Me.btnClose_Configsetteing)
        Me.Name = "frmConfigsetting"
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabConfig.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFWVer_CVCF As System.Windows.Forms.TextBox
    Friend WithEvents txtModel_CVCF As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txtConnecState_CVCF As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents txtConnecState_PoweMeter As System.Windows.Forms.TextBox
    Friend WithEvents txtModel_PowerMeter As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_ScanInstr As System.Windows.Forms.Button
    Friend WithEvents chkUseCVCF As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_CVCF As System.Windows.Forms.Label
    Friend WithEvents cmbCvcfVisaAddress As System.Windows.Forms.ComboBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents btnConnetDisConnect As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbPoweMeterVisaAddress As System.Windows.Forms.ComboBox
    Friend WithEvents btnClose_Configsetteing As System.Windows.Forms.Button
    Friend WithEvents txtFWVer_PoweMeter As System.Windows.Forms.TextBox
    Friend WithEvents cmbCvcfSeries As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tabConfig As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents chkConfirmSaveConditionFile As System.Windows.Forms.CheckBox
End Class
