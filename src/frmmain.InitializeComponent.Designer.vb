Partial Class frmmain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmmain))
        Dim ReportDataSource1 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource2 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Me.ProductBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGenerateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_LoadConditionFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_LoadResultFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_SaveConditionFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_SaveResultFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigrationCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenOnlineManual_J = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenOnlineManual_E = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenPDFOperationGuide_J = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenPDFOperationGuide_E = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebugToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToJaJPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToEnUSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayTestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.THDMeasureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearMySettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebugOccurOverCurrent = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetPowerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetCurrentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetCurrPkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetVoltToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SandboxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnmenu_Report = New System.Windows.Forms.Button()
        Me.btnmenu_TestExecute = New System.Windows.Forms.Button()
        Me.btnmenu_TestSetting = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Grp_TestCondition = New System.Windows.Forms.GroupBox()
        Me.txt_Setting_Memo = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.chkMeasAfterWarmup = New System.Windows.Forms.CheckBox()
        Me.lbl_WarmUpTime_Unit_m = New System.Windows.Forms.Label()
        Me.lbl_WarmUpTime_Unit_h = New System.Windows.Forms.Label()
        Me.nupd_WarmupTime_m = New System.Windows.Forms.NumericUpDown()
        Me.nupd_WarmupTime_h = New System.Windows.Forms.NumericUpDown()
        Me.lbl_WarmUpTime = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.btnRptCommentEdit = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.nupdMeasTime_m = New System.Windows.Forms.NumericUpDown()
        Me.nupdMeasTime_h = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNominalFreq = New System.Windows.Forms.TextBox()
        Me.txtNominalVolt = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbCountry = New System.Windows.Forms.ComboBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.btnLoadCondition = New System.Windows.Forms.Button()
        Me.btnSaveCondition = New System.Windows.Forms.Button()
        Me.btnSaveResult = New System.Windows.Forms.Button()
        Me.GrpPowerMeterSettings = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkLPF = New System.Windows.Forms.CheckBox()
        Me.cmbCurrRange = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmbVoltageRange = New System.Windows.Forms.ComboBox()
        Me.btnTestStartStop = New System.Windows.Forms.Button()
        Me.tabmain = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btn_Main_Configuration = New System.Windows.Forms.Button()
        Me.btn_Main_LoadConditionFile = New System.Windows.Forms.Button()
        Me.btn_Main_LoadTestResultFile = New System.Windows.Forms.Button()
        Me.btn_Main_StartNewMeas = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Grp_TestMode = New System.Windows.Forms.GroupBox()
        Me.rb_testMode_Manual = New System.Windows.Forms.RadioButton()
        Me.rb_testMode_Auto = New System.Windows.Forms.RadioButton()
        Me.Grp_Monitor = New System.Windows.Forms.GroupBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lbl_Monitor_Power = New System.Windows.Forms.Label()
        Me.grp_CVCFSetting = New System.Windows.Forms.GroupBox()
        Me.txtCvCFFreq = New System.Windows.Forms.TextBox()
        Me.txtCVCFVolt = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.grp_CVCF_OutOnOFF = New System.Windows.Forms.GroupBox()
        Me.btnCVCF_OutOff = New System.Windows.Forms.Button()
        Me.btnCVCF_OutOn = New System.Windows.Forms.Button()
        Me.txt_Power_testSetting = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.pb_bar_CurrentPeak = New System.Windows.Forms.PictureBox()
        Me.pb_bar_Current = New System.Windows.Forms.PictureBox()
        Me.pb_bar_voltage = New System.Windows.Forms.PictureBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.lbl_Monitor_CurrPk = New System.Windows.Forms.Label()
        Me.lbl_Monitor_Current = New System.Windows.Forms.Label()
        Me.lbl_Monitor_Volt = New System.Windows.Forms.Label()
        Me.txt_CurrentPeak_testSetting = New System.Windows.Forms.TextBox()
        Me.txt_current_testSetting = New System.Windows.Forms.TextBox()
        Me.txt_Voltage_testSetting = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Grp_Execution = New System.Windows.Forms.GroupBox()
        Me.Grp_MeasureStatus = New System.Windows.Forms.GroupBox()
        Me.btnSaveLog = New System.Windows.Forms.Button()
        Me.btnClearLog = New System.Windows.Forms.Button()
        Me.txtTestStatusLog = New System.Windows.Forms.TextBox()
        Me.Grp_TestOverView = New System.Windows.Forms.GroupBox()
        Me.lblDetectedOverRange = New System.Windows.Forms.Label()
        Me.txt_TestOverview_LPF = New System.Windows.Forms.TextBox()
        Me.txt_TestOverview_VoltageRange = New System.Windows.Forms.TextBox()
        Me.txt_TestOverview_CurrentRange = New System.Windows.Forms.TextBox()
        Me.txt_TestOverview_WarmupTime = New System.Windows.Forms.TextBox()
        Me.txt_TestOverview_MeasurementTime = New System.Windows.Forms.TextBox()
        Me.txt_TestOverview_NominalFrequency = New System.Windows.Forms.TextBox()
        Me.txt_TestOverview_NominalVoltage = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.lbl_testoverview_NomVolt = New System.Windows.Forms.Label()
        Me.lblTestTime = New System.Windows.Forms.Label()
        Me.lblErapsedTime = New System.Windows.Forms.Label()
        Me.pgbTestProgress = New System.Windows.Forms.ProgressBar()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Grp_MeasureData = New System.Windows.Forms.GroupBox()
        Me.lblMeas_Unit_Variation = New System.Windows.Forms.Label()
        Me.lblMeas_Unit_Maxpower = New System.Windows.Forms.Label()
        Me.lblMeas_Unit_LastPower = New System.Windows.Forms.Label()
        Me.txtMeasMinPower = New System.Windows.Forms.TextBox()
        Me.lblMeas_Unit_AppPower = New System.Windows.Forms.Label()
        Me.lblMeas_Unit_MinPower = New System.Windows.Forms.Label()
        Me.lblMeas_MinPower = New System.Windows.Forms.Label()
        Me.lblMeas_Unit_AccumulatedPower = New System.Windows.Forms.Label()
        Me.lblMeas_Unit_AveragePower = New System.Windows.Forms.Label()
        Me.lblMeas_StableUnstable = New System.Windows.Forms.Label()
        Me.txtMeasAppPower = New System.Windows.Forms.TextBox()
        Me.txtMeasPF = New System.Windows.Forms.TextBox()
        Me.txtMeasAveragePower = New System.Windows.Forms.TextBox()
        Me.txtMeasPowerVariation = New System.Windows.Forms.TextBox()
        Me.txtMeasAccumulatedPower = New System.Windows.Forms.TextBox()
        Me.txtMeasMaxPower = New System.Windows.Forms.TextBox()
        Me.txtMeasPower = New System.Windows.Forms.TextBox()
        Me.txtStableStatus = New System.Windows.Forms.TextBox()
        Me.lblMeas_PF = New System.Windows.Forms.Label()
        Me.lblMeas_AppPower = New System.Windows.Forms.Label()
        Me.lblMeas_AveragePower = New System.Windows.Forms.Label()
        Me.lblMeas_AccumulatedPower = New System.Windows.Forms.Label()
        Me.lblMeas_Variation = New System.Windows.Forms.Label()
        Me.lblMeas_Maxpower = New System.Windows.Forms.Label()
        Me.lblMeas_LastPower = New System.Windows.Forms.Label()
        Me.Grp_PowerSupplyConditions = New System.Windows.Forms.GroupBox()
        Me.txtCVCFLmtMax_Freq = New System.Windows.Forms.TextBox()
        Me.txtCVCFLmtMax_Volt = New System.Windows.Forms.TextBox()
        Me.txtCVCFLmtMax_THD = New System.Windows.Forms.TextBox()
        Me.txtCVCFStateFreq = New System.Windows.Forms.TextBox()
        Me.txtCVCFWorst_Freq = New System.Windows.Forms.TextBox()
        Me.txtCVCFStateVolt = New System.Windows.Forms.TextBox()
        Me.txtCVCFWorst_Volt = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtCVCFStateTHD = New System.Windows.Forms.TextBox()
        Me.txtCVCFLmtMax_ = New System.Windows.Forms.TextBox()
        Me.txtCVCFWorst_THD = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtCVCFStateCF = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtCVCFWorst_CF = New System.Windows.Forms.TextBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.grp_UnstableMeasApproach = New System.Windows.Forms.GroupBox()
        Me.rb_Accum = New System.Windows.Forms.RadioButton()
        Me.rb_Average = New System.Windows.Forms.RadioButton()
        Me.cmbRptExportFormat = New System.Windows.Forms.ComboBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.btnReportExport = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.ReportViewer1 = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.btnRptOutput = New System.Windows.Forms.Button()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.btnRptCommentEdit2 = New System.Windows.Forms.Button()
        Me.BgWork_IEC62301Measure = New System.ComponentModel.BackgroundWorker()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.tmr_Monitor = New System.Windows.Forms.Timer(Me.components)
        Me.BgWork_NormalMeasure = New System.ComponentModel.BackgroundWorker()
        Me.tmr_IEC62301Measure = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.tst_ZALSALIOOnlineIndicator = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.tst_PCROnlineIndicator = New System.Windows.Forms.ToolStripTextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.tmr_PQCheck = New System.Windows.Forms.Timer(Me.components)
        Me.BgWork_PQCheck = New System.ComponentModel.BackgroundWorker()
        Me.tmr_PQCheck_CountupPgBar_At_GetWaveData = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LabelWait = New System.Windows.Forms.Label()
        CType(Me.ProductBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.Grp_TestCondition.SuspendLayout()
        CType(Me.nupd_WarmupTime_m, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupd_WarmupTime_h, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupdMeasTime_m, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupdMeasTime_h, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        Me.GrpPowerMeterSettings.SuspendLayout()
        Me.tabmain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Grp_TestMode.SuspendLayout()
        Me.Grp_Monitor.SuspendLayout()
        Me.grp_CVCFSetting.SuspendLayout()
        Me.grp_CVCF_OutOnOFF.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.pb_bar_CurrentPeak, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_bar_Current, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_bar_voltage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.Grp_Execution.SuspendLayout()
        Me.Grp_MeasureStatus.SuspendLayout()
        Me.Grp_TestOverView.SuspendLayout()
        Me.Grp_MeasureData.SuspendLayout()
        Me.Grp_PowerSupplyConditions.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.grp_UnstableMeasApproach.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileFToolStripMenuItem, Me.ConfigrationCToolStripMenuItem, Me.HelpHToolStripMenuItem, Me.DebugToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'FileFToolStripMenuItem
        '
        Me.FileFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Panel1ToolStripMenuItem, Me.LoadToolStripMenuItem, Me.SaveToolStripMenuItem, Me.ExitToolStripMenuItem})
        resources.ApplyResources(Me.FileFToolStripMenuItem, "FileFToolStripMenuItem")
        Me.FileFToolStripMenuItem.Name = "FileFToolStripMenuItem"
        '
        'Panel1ToolStripMenuItem
        '
        Me.Panel1ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DataGenerateToolStripMenuItem, Me.ClearToolStripMenuItem})
        Me.Panel1ToolStripMenuItem.Name = "Panel1ToolStripMenuItem"
        resources.ApplyResources(Me.Panel1ToolStripMenuItem, "Panel1ToolStripMenuItem")
        '
        'DataGenerateToolStripMenuItem
        '
        Me.DataGenerateToolStripMenuItem.Name = "DataGenerateToolStripMenuItem"
        resources.ApplyResources(Me.DataGenerateToolStripMenuItem, "DataGenerateToolStripMenuItem")
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        resources.ApplyResources(Me.ClearToolStripMenuItem, "ClearToolStripMenuItem")
        '
        'LoadToolStripMenuItem
        '
        Me.LoadToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_LoadConditionFile, Me.mnu_LoadResultFile})
        Me.LoadToolStripMenuItem.Name = "LoadToolStripMenuItem"
        resources.ApplyResources(Me.LoadToolStripMenuItem, "LoadToolStripMenuItem")
        '
        'mnu_LoadConditionFile
        '
        Me.mnu_LoadConditionFile.Name = "mnu_LoadConditionFile"
        resources.ApplyResources(Me.mnu_LoadConditionFile, "mnu_LoadConditionFile")
        '
        'mnu_LoadResultFile
        '
        Me.mnu_LoadResultFile.Name = "mnu_LoadResultFile"
        resources.ApplyResources(Me.mnu_LoadResultFile, "mnu_LoadResultFile")
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_SaveConditionFile, Me.mnu_SaveResultFile})
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        resources.ApplyResources(Me.SaveToolStripMenuItem, "SaveToolStripMenuItem")
        '
        'mnu_SaveConditionFile
        '
        Me.mnu_SaveConditionFile.Name = "mnu_SaveConditionFile"
        resources.ApplyResources(Me.mnu_SaveConditionFile, "mnu_SaveConditionFile")
        '
        'mnu_SaveResultFile
        '
        Me.mnu_SaveResultFile.Name = "mnu_SaveResultFile"
        resources.ApplyResources(Me.mnu_SaveResultFile, "mnu_SaveResultFile")
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        resources.ApplyResources(Me.ExitToolStripMenuItem, "ExitToolStripMenuItem")
        '
        'ConfigrationCToolStripMenuItem
        '
        resources.ApplyResources(Me.ConfigrationCToolStripMenuItem, "ConfigrationCToolStripMenuItem")
        Me.ConfigrationCToolStripMenuItem.Name = "ConfigrationCToolStripMenuItem"
        '
        'HelpHToolStripMenuItem
        '
        Me.HelpHToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenOnlineManual_J, Me.OpenOnlineManual_E, Me.ToolStripSeparator3, Me.OpenPDFOperationGuide_J, Me.OpenPDFOperationGuide_E, Me.ToolStripSeparator2, Me.AboutAToolStripMenuItem})
        resources.ApplyResources(Me.HelpHToolStripMenuItem, "HelpHToolStripMenuItem")
        Me.HelpHToolStripMenuItem.Name = "HelpHToolStripMenuItem"
        '
        'OpenOnlineManual_J
        '
        Me.OpenOnlineManual_J.Name = "OpenOnlineManual_J"
        resources.ApplyResources(Me.OpenOnlineManual_J, "OpenOnlineManual_J")
        '
        'OpenOnlineManual_E
        '
        Me.OpenOnlineManual_E.Name = "OpenOnlineManual_E"
        resources.ApplyResources(Me.OpenOnlineManual_E, "OpenOnlineManual_E")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'OpenPDFOperationGuide_J
        '
        Me.OpenPDFOperationGuide_J.Name = "OpenPDFOperationGuide_J"
        resources.ApplyResources(Me.OpenPDFOperationGuide_J, "OpenPDFOperationGuide_J")
        '
        'OpenPDFOperationGuide_E
        '
        Me.OpenPDFOperationGuide_E.Name = "OpenPDFOperationGuide_E"
        resources.ApplyResources(Me.OpenPDFOperationGuide_E, "OpenPDFOperationGuide_E")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'AboutAToolStripMenuItem
        '
        Me.AboutAToolStripMenuItem.Name = "AboutAToolStripMenuItem"
        resources.ApplyResources(Me.AboutAToolStripMenuItem, "AboutAToolStripMenuItem")
        '
        'DebugToolStripMenuItem
        '
        Me.DebugToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToJaJPToolStripMenuItem, Me.ToEnUSToolStripMenuItem, Me.DisplayTestToolStripMenuItem, Me.THDMeasureToolStripMenuItem, Me.ClearMySettingToolStripMenuItem, Me.DebugOccurOverCurrent, Me.SetPowerToolStripMenuItem, Me.SetCurrentToolStripMenuItem, Me.SetCurrPkToolStripMenuItem, Me.SetVoltToolStripMenuItem, Me.CmdToolToolStripMenuItem, Me.SandboxToolStripMenuItem})
        resources.ApplyResources(Me.DebugToolStripMenuItem, "DebugToolStripMenuItem")
        Me.DebugToolStripMenuItem.Name = "DebugToolStripMenuItem"
        '
        'ToJaJPToolStripMenuItem
        '
        Me.ToJaJPToolStripMenuItem.Name = "ToJaJPToolStripMenuItem"
        resources.ApplyResources(Me.ToJaJPToolStripMenuItem, "ToJaJPToolStripMenuItem")
        '
        'ToEnUSToolStripMenuItem
        '
        Me.ToEnUSToolStripMenuItem.Name = "ToEnUSToolStripMenuItem"
        resources.ApplyResources(Me.ToEnUSToolStripMenuItem, "ToEnUSToolStripMenuItem")
        '
        'DisplayTestToolStripMenuItem
        '
        Me.DisplayTestToolStripMenuItem.Name = "DisplayTestToolStripMenuItem"
        resources.ApplyResources(Me.DisplayTestToolStripMenuItem, "DisplayTestToolStripMenuItem")
        '
        'THDMeasureToolStripMenuItem
        '
        Me.THDMeasureToolStripMenuItem.Checked = True
        Me.THDMeasureToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.THDMeasureToolStripMenuItem.Name = "THDMeasureToolStripMenuItem"
        resources.ApplyResources(Me.THDMeasureToolStripMenuItem, "THDMeasureToolStripMenuItem")
        '
        'ClearMySettingToolStripMenuItem
        '
        Me.ClearMySettingToolStripMenuItem.Name = "ClearMySettingToolStripMenuItem"
        resources.ApplyResources(Me.ClearMySettingToolStripMenuItem, "ClearMySettingToolStripMenuItem")
        '
        'DebugOccurOverCurrent
        '
        Me.DebugOccurOverCurrent.Name = "DebugOccurOverCurrent"
        resources.ApplyResources(Me.DebugOccurOverCurrent, "DebugOccurOverCurrent")
        '
        'SetPowerToolStripMenuItem
        '
        Me.SetPowerToolStripMenuItem.Name = "SetPowerToolStripMenuItem"
        resources.ApplyResources(Me.SetPowerToolStripMenuItem, "SetPowerToolStripMenuItem")
        '
        'SetCurrentToolStripMenuItem
        '
        Me.SetCurrentToolStripMenuItem.Name = "SetCurrentToolStripMenuItem"
        resources.ApplyResources(Me.SetCurrentToolStripMenuItem, "SetCurrentToolStripMenuItem")
        '
        'SetCurrPkToolStripMenuItem
        '
        Me.SetCurrPkToolStripMenuItem.Name = "SetCurrPkToolStripMenuItem"
        resources.ApplyResources(Me.SetCurrPkToolStripMenuItem, "SetCurrPkToolStripMenuItem")
        '
        'SetVoltToolStripMenuItem
        '
        Me.SetVoltToolStripMenuItem.Name = "SetVoltToolStripMenuItem"
        resources.ApplyResources(Me.SetVoltToolStripMenuItem, "SetVoltToolStripMenuItem")
        '
        'CmdToolToolStripMenuItem
        '
        Me.CmdToolToolStripMenuItem.Name = "CmdToolToolStripMenuItem"
        resources.ApplyResources(Me.CmdToolToolStripMenuItem, "CmdToolToolStripMenuItem")
        '
        'SandboxToolStripMenuItem
        '
        Me.SandboxToolStripMenuItem.Name = "SandboxToolStripMenuItem"
        resources.ApplyResources(Me.SandboxToolStripMenuItem, "SandboxToolStripMenuItem")
        '
        'btnmenu_Report
        '
        resources.ApplyResources(Me.btnmenu_Report, "btnmenu_Report")
        Me.btnmenu_Report.Name = "btnmenu_Report"
        Me.btnmenu_Report.UseVisualStyleBackColor = True
        '
        'btnmenu_TestExecute
        '
        resources.ApplyResources(Me.btnmenu_TestExecute, "btnmenu_TestExecute")
        Me.btnmenu_TestExecute.Name = "btnmenu_TestExecute"
        Me.btnmenu_TestExecute.UseVisualStyleBackColor = True
        '
        'btnmenu_TestSetting
        '
        resources.ApplyResources(Me.btnmenu_TestSetting, "btnmenu_TestSetting")
        Me.btnmenu_TestSetting.Name = "btnmenu_TestSetting"
        Me.btnmenu_TestSetting.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Grp_TestCondition
        '
        Me.Grp_TestCondition.Controls.Add(Me.txt_Setting_Memo)
        Me.Grp_TestCondition.Controls.Add(Me.Label69)
        Me.Grp_TestCondition.Controls.Add(Me.chkMeasAfterWarmup)
        Me.Grp_TestCondition.Controls.Add(Me.lbl_WarmUpTime_Unit_m)
        Me.Grp_TestCondition.Controls.Add(Me.lbl_WarmUpTime_Unit_h)
        Me.Grp_TestCondition.Controls.Add(Me.nupd_WarmupTime_m)
        Me.Grp_TestCondition.Controls.Add(Me.nupd_WarmupTime_h)
        Me.Grp_TestCondition.Controls.Add(Me.lbl_WarmUpTime)
        Me.Grp_TestCondition.Controls.Add(Me.Label20)
        Me.Grp_TestCondition.Controls.Add(Me.btnRptCommentEdit)
        Me.Grp_TestCondition.Controls.Add(Me.Label15)
        Me.Grp_TestCondition.Controls.Add(Me.Label13)
        Me.Grp_TestCondition.Controls.Add(Me.nupdMeasTime_m)
        Me.Grp_TestCondition.Controls.Add(Me.nupdMeasTime_h)
        Me.Grp_TestCondition.Controls.Add(Me.Label17)
        Me.Grp_TestCondition.Controls.Add(Me.Label7)
        Me.Grp_TestCondition.Controls.Add(Me.Label6)
        Me.Grp_TestCondition.Controls.Add(Me.txtNominalFreq)
        Me.Grp_TestCondition.Controls.Add(Me.txtNominalVolt)
        Me.Grp_TestCondition.Controls.Add(Me.Label5)
        Me.Grp_TestCondition.Controls.Add(Me.Label4)
        Me.Grp_TestCondition.Controls.Add(Me.Label3)
        Me.Grp_TestCondition.Controls.Add(Me.cmbCountry)
        resources.ApplyResources(Me.Grp_TestCondition, "Grp_TestCondition")
        Me.Grp_TestCondition.Name = "Grp_TestCondition"
        Me.Grp_TestCondition.TabStop = False
        '
        'txt_Setting_Memo
        '
        resources.ApplyResources(Me.txt_Setting_Memo, "txt_Setting_Memo")
        Me.txt_Setting_Memo.Name = "txt_Setting_Memo"
        '
        'Label69
        '
        resources.ApplyResources(Me.Label69, "Label69")
        Me.Label69.Name = "Label69"
        '
        'chkMeasAfterWarmup
        '
        resources.ApplyResources(Me.chkMeasAfterWarmup, "chkMeasAfterWarmup")
        Me.chkMeasAfterWarmup.Checked = True
        Me.chkMeasAfterWarmup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMeasAfterWarmup.Name = "chkMeasAfterWarmup"
        Me.chkMeasAfterWarmup.UseVisualStyleBackColor = True
        '
        'lbl_WarmUpTime_Unit_m
        '
        resources.ApplyResources(Me.lbl_WarmUpTime_Unit_m, "lbl_WarmUpTime_Unit_m")
        Me.lbl_WarmUpTime_Unit_m.Name = "lbl_WarmUpTime_Unit_m"
        '
        'lbl_WarmUpTime_Unit_h
        '
        resources.ApplyResources(Me.lbl_WarmUpTime_Unit_h, "lbl_WarmUpTime_Unit_h")
        Me.lbl_WarmUpTime_Unit_h.Name = "lbl_WarmUpTime_Unit_h"
        '
        'nupd_WarmupTime_m
        '
        resources.ApplyResources(Me.nupd_WarmupTime_m, "nupd_WarmupTime_m")
        Me.nupd_WarmupTime_m.Name = "nupd_WarmupTime_m"
        Me.nupd_WarmupTime_m.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'nupd_WarmupTime_h
        '
        resources.ApplyResources(Me.nupd_WarmupTime_h, "nupd_WarmupTime_h")
        Me.nupd_WarmupTime_h.Name = "nupd_WarmupTime_h"
        '
        'lbl_WarmUpTime
        '
        resources.ApplyResources(Me.lbl_WarmUpTime, "lbl_WarmUpTime")
        Me.lbl_WarmUpTime.Name = "lbl_WarmUpTime"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'btnRptCommentEdit
        '
        resources.ApplyResources(Me.btnRptCommentEdit, "btnRptCommentEdit")
        Me.btnRptCommentEdit.Name = "btnRptCommentEdit"
        Me.btnRptCommentEdit.UseVisualStyleBackColor = True
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'nupdMeasTime_m
        '
        resources.ApplyResources(Me.nupdMeasTime_m, "nupdMeasTime_m")
        Me.nupdMeasTime_m.Name = "nupdMeasTime_m"
        Me.nupdMeasTime_m.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'nupdMeasTime_h
        '
        resources.ApplyResources(Me.nupdMeasTime_h, "nupdMeasTime_h")
        Me.nupdMeasTime_h.Name = "nupdMeasTime_h"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtNominalFreq
        '
        resources.ApplyResources(Me.txtNominalFreq, "txtNominalFreq")
        Me.txtNominalFreq.Name = "txtNominalFreq"
        Me.txtNominalFreq.ReadOnly = True
        '
        'txtNominalVolt
        '
        resources.ApplyResources(Me.txtNominalVolt, "txtNominalVolt")
        Me.txtNominalVolt.Name = "txtNominalVolt"
        Me.txtNominalVolt.ReadOnly = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'cmbCountry
        '
        Me.cmbCountry.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCountry, "cmbCountry")
        Me.cmbCountry.Name = "cmbCountry"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.btnLoadCondition)
        Me.GroupBox10.Controls.Add(Me.btnSaveCondition)
        resources.ApplyResources(Me.GroupBox10, "GroupBox10")
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.TabStop = False
        '
        'btnLoadCondition
        '
        resources.ApplyResources(Me.btnLoadCondition, "btnLoadCondition")
        Me.btnLoadCondition.Name = "btnLoadCondition"
        Me.btnLoadCondition.UseVisualStyleBackColor = True
        '
        'btnSaveCondition
        '
        resources.ApplyResources(Me.btnSaveCondition, "btnSaveCondition")
        Me.btnSaveCondition.Name = "btnSaveCondition"
        Me.btnSaveCondition.UseVisualStyleBackColor = True
        '
        'btnSaveResult
        '
        resources.ApplyResources(Me.btnSaveResult, "btnSaveResult")
        Me.btnSaveResult.Name = "btnSaveResult"
        Me.btnSaveResult.UseVisualStyleBackColor = True
        '
        'GrpPowerMeterSettings
        '
        Me.GrpPowerMeterSettings.Controls.Add(Me.Label14)
        Me.GrpPowerMeterSettings.Controls.Add(Me.Label11)
        Me.GrpPowerMeterSettings.Controls.Add(Me.chkLPF)
        Me.GrpPowerMeterSettings.Controls.Add(Me.cmbCurrRange)
        Me.GrpPowerMeterSettings.Controls.Add(Me.Label10)
        Me.GrpPowerMeterSettings.Controls.Add(Me.Label8)
        Me.GrpPowerMeterSettings.Controls.Add(Me.Label9)
        Me.GrpPowerMeterSettings.Controls.Add(Me.Label12)
        Me.GrpPowerMeterSettings.Controls.Add(Me.cmbVoltageRange)
        resources.ApplyResources(Me.GrpPowerMeterSettings, "GrpPowerMeterSettings")
        Me.GrpPowerMeterSettings.Name = "GrpPowerMeterSettings"
        Me.GrpPowerMeterSettings.TabStop = False
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'chkLPF
        '
        resources.ApplyResources(Me.chkLPF, "chkLPF")
        Me.chkLPF.Checked = True
        Me.chkLPF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLPF.Name = "chkLPF"
        Me.chkLPF.UseVisualStyleBackColor = True
        '
        'cmbCurrRange
        '
        Me.cmbCurrRange.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCurrRange, "cmbCurrRange")
        Me.cmbCurrRange.Name = "cmbCurrRange"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'cmbVoltageRange
        '
        resources.ApplyResources(Me.cmbVoltageRange, "cmbVoltageRange")
        Me.cmbVoltageRange.FormattingEnabled = True
        Me.cmbVoltageRange.Items.AddRange(New Object() {resources.GetString("cmbVoltageRange.Items"), resources.GetString("cmbVoltageRange.Items1")})
        Me.cmbVoltageRange.Name = "cmbVoltageRange"
        '
        'btnTestStartStop
        '
        resources.ApplyResources(Me.btnTestStartStop, "btnTestStartStop")
        Me.btnTestStartStop.Name = "btnTestStartStop"
        Me.btnTestStartStop.UseVisualStyleBackColor = True
        '
        'tabmain
        '
        resources.ApplyResources(Me.tabmain, "tabmain")
        Me.tabmain.Controls.Add(Me.TabPage1)
        Me.tabmain.Controls.Add(Me.TabPage2)
        Me.tabmain.Controls.Add(Me.TabPage3)
        Me.tabmain.Controls.Add(Me.TabPage4)
        Me.tabmain.Name = "tabmain"
        Me.tabmain.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btn_Main_Configuration)
        Me.TabPage1.Controls.Add(Me.btn_Main_LoadConditionFile)
        Me.TabPage1.Controls.Add(Me.btn_Main_LoadTestResultFile)
        Me.TabPage1.Controls.Add(Me.btn_Main_StartNewMeas)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btn_Main_Configuration
        '
        resources.ApplyResources(Me.btn_Main_Configuration, "btn_Main_Configuration")
        Me.btn_Main_Configuration.Name = "btn_Main_Configuration"
        Me.btn_Main_Configuration.UseVisualStyleBackColor = True
        '
        'btn_Main_LoadConditionFile
        '
        resources.ApplyResources(Me.btn_Main_LoadConditionFile, "btn_Main_LoadConditionFile")
        Me.btn_Main_LoadConditionFile.Name = "btn_Main_LoadConditionFile"
        Me.btn_Main_LoadConditionFile.UseVisualStyleBackColor = True
        '
        'btn_Main_LoadTestResultFile
        '
        resources.ApplyResources(Me.btn_Main_LoadTestResultFile, "btn_Main_LoadTestResultFile")
        Me.btn_Main_LoadTestResultFile.Name = "btn_Main_LoadTestResultFile"
        Me.btn_Main_LoadTestResultFile.UseVisualStyleBackColor = True
        '
        'btn_Main_StartNewMeas
        '
        resources.ApplyResources(Me.btn_Main_StartNewMeas, "btn_Main_StartNewMeas")
        Me.btn_Main_StartNewMeas.Name = "btn_Main_StartNewMeas"
        Me.btn_Main_StartNewMeas.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Grp_TestMode)
        Me.TabPage2.Controls.Add(Me.Grp_Monitor)
        Me.TabPage2.Controls.Add(Me.GroupBox10)
        Me.TabPage2.Controls.Add(Me.btnmenu_TestExecute)
        Me.TabPage2.Controls.Add(Me.Grp_TestCondition)
        Me.TabPage2.Controls.Add(Me.GrpPowerMeterSettings)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Grp_TestMode
        '
        Me.Grp_TestMode.Controls.Add(Me.rb_testMode_Manual)
        Me.Grp_TestMode.Controls.Add(Me.rb_testMode_Auto)
        resources.ApplyResources(Me.Grp_TestMode, "Grp_TestMode")
        Me.Grp_TestMode.Name = "Grp_TestMode"
        Me.Grp_TestMode.TabStop = False
        '
        'rb_testMode_Manual
        '
        resources.ApplyResources(Me.rb_testMode_Manual, "rb_testMode_Manual")
        Me.rb_testMode_Manual.Name = "rb_testMode_Manual"
        Me.rb_testMode_Manual.UseVisualStyleBackColor = True
        '
        'rb_testMode_Auto
        '
        resources.ApplyResources(Me.rb_testMode_Auto, "rb_testMode_Auto")
        Me.rb_testMode_Auto.Checked = True
        Me.rb_testMode_Auto.Name = "rb_testMode_Auto"
        Me.rb_testMode_Auto.TabStop = True
        Me.rb_testMode_Auto.UseVisualStyleBackColor = True
        '
        'Grp_Monitor
        '
        Me.Grp_Monitor.Controls.Add(Me.Label44)
        Me.Grp_Monitor.Controls.Add(Me.lbl_Monitor_Power)
        Me.Grp_Monitor.Controls.Add(Me.grp_CVCFSetting)
        Me.Grp_Monitor.Controls.Add(Me.grp_CVCF_OutOnOFF)
        Me.Grp_Monitor.Controls.Add(Me.txt_Power_testSetting)
        Me.Grp_Monitor.Controls.Add(Me.GroupBox5)
        Me.Grp_Monitor.Controls.Add(Me.lbl_Monitor_CurrPk)
        Me.Grp_Monitor.Controls.Add(Me.lbl_Monitor_Current)
        Me.Grp_Monitor.Controls.Add(Me.lbl_Monitor_Volt)
        Me.Grp_Monitor.Controls.Add(Me.txt_CurrentPeak_testSetting)
        Me.Grp_Monitor.Controls.Add(Me.txt_current_testSetting)
        Me.Grp_Monitor.Controls.Add(Me.txt_Voltage_testSetting)
        Me.Grp_Monitor.Controls.Add(Me.Label18)
        Me.Grp_Monitor.Controls.Add(Me.Label16)
        Me.Grp_Monitor.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.Grp_Monitor, "Grp_Monitor")
        Me.Grp_Monitor.Name = "Grp_Monitor"
        Me.Grp_Monitor.TabStop = False
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'lbl_Monitor_Power
        '
        resources.ApplyResources(Me.lbl_Monitor_Power, "lbl_Monitor_Power")
        Me.lbl_Monitor_Power.Name = "lbl_Monitor_Power"
        '
        'grp_CVCFSetting
        '
        Me.grp_CVCFSetting.Controls.Add(Me.txtCvCFFreq)
        Me.grp_CVCFSetting.Controls.Add(Me.txtCVCFVolt)
        Me.grp_CVCFSetting.Controls.Add(Me.Label59)
        Me.grp_CVCFSetting.Controls.Add(Me.Label60)
        Me.grp_CVCFSetting.Controls.Add(Me.Label61)
        Me.grp_CVCFSetting.Controls.Add(Me.Label62)
        resources.ApplyResources(Me.grp_CVCFSetting, "grp_CVCFSetting")
        Me.grp_CVCFSetting.Name = "grp_CVCFSetting"
        Me.grp_CVCFSetting.TabStop = False
        '
        'txtCvCFFreq
        '
        Me.txtCvCFFreq.BackColor = System.Drawing.SystemColors.Menu
        resources.ApplyResources(Me.txtCvCFFreq, "txtCvCFFreq")
        Me.txtCvCFFreq.Name = "txtCvCFFreq"
        '
        'txtCVCFVolt
        '
        Me.txtCVCFVolt.BackColor = System.Drawing.SystemColors.Menu
        resources.ApplyResources(Me.txtCVCFVolt, "txtCVCFVolt")
        Me.txtCVCFVolt.Name = "txtCVCFVolt"
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.Name = "Label59"
        '
        'Label60
        '
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.Name = "Label60"
        '
        'Label61
        '
        resources.ApplyResources(Me.Label61, "Label61")
        Me.Label61.Name = "Label61"
        '
        'Label62
        '
        resources.ApplyResources(Me.Label62, "Label62")
        Me.Label62.Name = "Label62"
        '
        'grp_CVCF_OutOnOFF
        '
        Me.grp_CVCF_OutOnOFF.Controls.Add(Me.btnCVCF_OutOff)
        Me.grp_CVCF_OutOnOFF.Controls.Add(Me.btnCVCF_OutOn)
        resources.ApplyResources(Me.grp_CVCF_OutOnOFF, "grp_CVCF_OutOnOFF")
        Me.grp_CVCF_OutOnOFF.Name = "grp_CVCF_OutOnOFF"
        Me.grp_CVCF_OutOnOFF.TabStop = False
        '
        'btnCVCF_OutOff
        '
        Me.btnCVCF_OutOff.BackColor = System.Drawing.Color.LimeGreen
        resources.ApplyResources(Me.btnCVCF_OutOff, "btnCVCF_OutOff")
        Me.btnCVCF_OutOff.Name = "btnCVCF_OutOff"
        Me.btnCVCF_OutOff.UseVisualStyleBackColor = False
        '
        'btnCVCF_OutOn
        '
        resources.ApplyResources(Me.btnCVCF_OutOn, "btnCVCF_OutOn")
        Me.btnCVCF_OutOn.Name = "btnCVCF_OutOn"
        Me.btnCVCF_OutOn.UseVisualStyleBackColor = True
        '
        'txt_Power_testSetting
        '
        Me.txt_Power_testSetting.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txt_Power_testSetting, "txt_Power_testSetting")
        Me.txt_Power_testSetting.ForeColor = System.Drawing.Color.Yellow
        Me.txt_Power_testSetting.Name = "txt_Power_testSetting"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.pb_bar_CurrentPeak)
        Me.GroupBox5.Controls.Add(Me.pb_bar_Current)
        Me.GroupBox5.Controls.Add(Me.pb_bar_voltage)
        Me.GroupBox5.Controls.Add(Me.Label38)
        Me.GroupBox5.Controls.Add(Me.Label39)
        Me.GroupBox5.Controls.Add(Me.Label41)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'pb_bar_CurrentPeak
        '
        Me.pb_bar_CurrentPeak.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.pb_bar_CurrentPeak, "pb_bar_CurrentPeak")
        Me.pb_bar_CurrentPeak.Name = "pb_bar_CurrentPeak"
        Me.pb_bar_CurrentPeak.TabStop = False
        '
        'pb_bar_Current
        '
        Me.pb_bar_Current.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.pb_bar_Current, "pb_bar_Current")
        Me.pb_bar_Current.Name = "pb_bar_Current"
        Me.pb_bar_Current.TabStop = False
        '
        'pb_bar_voltage
        '
        Me.pb_bar_voltage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.pb_bar_voltage, "pb_bar_voltage")
        Me.pb_bar_voltage.Name = "pb_bar_voltage"
        Me.pb_bar_voltage.TabStop = False
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'lbl_Monitor_CurrPk
        '
        resources.ApplyResources(Me.lbl_Monitor_CurrPk, "lbl_Monitor_CurrPk")
        Me.lbl_Monitor_CurrPk.Name = "lbl_Monitor_CurrPk"
        '
        'lbl_Monitor_Current
        '
        resources.ApplyResources(Me.lbl_Monitor_Current, "lbl_Monitor_Current")
        Me.lbl_Monitor_Current.Name = "lbl_Monitor_Current"
        '
        'lbl_Monitor_Volt
        '
        resources.ApplyResources(Me.lbl_Monitor_Volt, "lbl_Monitor_Volt")
        Me.lbl_Monitor_Volt.Name = "lbl_Monitor_Volt"
        '
        'txt_CurrentPeak_testSetting
        '
        Me.txt_CurrentPeak_testSetting.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txt_CurrentPeak_testSetting, "txt_CurrentPeak_testSetting")
        Me.txt_CurrentPeak_testSetting.ForeColor = System.Drawing.Color.Yellow
        Me.txt_CurrentPeak_testSetting.Name = "txt_CurrentPeak_testSetting"
        '
        'txt_current_testSetting
        '
        Me.txt_current_testSetting.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txt_current_testSetting, "txt_current_testSetting")
        Me.txt_current_testSetting.ForeColor = System.Drawing.Color.Yellow
        Me.txt_current_testSetting.Name = "txt_current_testSetting"
        '
        'txt_Voltage_testSetting
        '
        Me.txt_Voltage_testSetting.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txt_Voltage_testSetting, "txt_Voltage_testSetting")
        Me.txt_Voltage_testSetting.ForeColor = System.Drawing.Color.Yellow
        Me.txt_Voltage_testSetting.Name = "txt_Voltage_testSetting"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Grp_Execution)
        Me.TabPage3.Controls.Add(Me.btnmenu_Report)
        Me.TabPage3.Controls.Add(Me.Grp_MeasureStatus)
        Me.TabPage3.Controls.Add(Me.Grp_TestOverView)
        Me.TabPage3.Controls.Add(Me.btnmenu_TestSetting)
        Me.TabPage3.Controls.Add(Me.Grp_MeasureData)
        Me.TabPage3.Controls.Add(Me.Grp_PowerSupplyConditions)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Grp_Execution
        '
        Me.Grp_Execution.Controls.Add(Me.LabelWait)
        Me.Grp_Execution.Controls.Add(Me.btnTestStartStop)
        resources.ApplyResources(Me.Grp_Execution, "Grp_Execution")
        Me.Grp_Execution.Name = "Grp_Execution"
        Me.Grp_Execution.TabStop = False
        '
        'Grp_MeasureStatus
        '
        Me.Grp_MeasureStatus.Controls.Add(Me.btnSaveLog)
        Me.Grp_MeasureStatus.Controls.Add(Me.btnClearLog)
        Me.Grp_MeasureStatus.Controls.Add(Me.txtTestStatusLog)
        resources.ApplyResources(Me.Grp_MeasureStatus, "Grp_MeasureStatus")
        Me.Grp_MeasureStatus.Name = "Grp_MeasureStatus"
        Me.Grp_MeasureStatus.TabStop = False
        '
        'btnSaveLog
        '
        resources.ApplyResources(Me.btnSaveLog, "btnSaveLog")
        Me.btnSaveLog.Name = "btnSaveLog"
        Me.btnSaveLog.UseVisualStyleBackColor = True
        '
        'btnClearLog
        '
        resources.ApplyResources(Me.btnClearLog, "btnClearLog")
        Me.btnClearLog.Name = "btnClearLog"
        Me.btnClearLog.UseVisualStyleBackColor = True
        '
        'txtTestStatusLog
        '
        resources.ApplyResources(Me.txtTestStatusLog, "txtTestStatusLog")
        Me.txtTestStatusLog.Name = "txtTestStatusLog"
        '
        'Grp_TestOverView
        '
        Me.Grp_TestOverView.Controls.Add(Me.lblDetectedOverRange)
        Me.Grp_TestOverView.Controls.Add(Me.txt_TestOverview_LPF)
        Me.Grp_TestOverView.Controls.Add(Me.txt_TestOverview_VoltageRange)
        Me.Grp_TestOverView.Controls.Add(Me.txt_TestOverview_CurrentRange)
        Me.Grp_TestOverView.Controls.Add(Me.txt_TestOverview_WarmupTime)
        Me.Grp_TestOverView.Controls.Add(Me.txt_TestOverview_MeasurementTime)
        Me.Grp_TestOverView.Controls.Add(Me.txt_TestOverview_NominalFrequency)
        Me.Grp_TestOverView.Controls.Add(Me.txt_TestOverview_NominalVoltage)
        Me.Grp_TestOverView.Controls.Add(Me.Label42)
        Me.Grp_TestOverView.Controls.Add(Me.Label63)
        Me.Grp_TestOverView.Controls.Add(Me.Label64)
        Me.Grp_TestOverView.Controls.Add(Me.Label65)
        Me.Grp_TestOverView.Controls.Add(Me.Label66)
        Me.Grp_TestOverView.Controls.Add(Me.Label67)
        Me.Grp_TestOverView.Controls.Add(Me.lbl_testoverview_NomVolt)
        Me.Grp_TestOverView.Controls.Add(Me.lblTestTime)
        Me.Grp_TestOverView.Controls.Add(Me.lblErapsedTime)
        Me.Grp_TestOverView.Controls.Add(Me.pgbTestProgress)
        Me.Grp_TestOverView.Controls.Add(Me.Label40)
        resources.ApplyResources(Me.Grp_TestOverView, "Grp_TestOverView")
        Me.Grp_TestOverView.Name = "Grp_TestOverView"
        Me.Grp_TestOverView.TabStop = False
        '
        'lblDetectedOverRange
        '
        Me.lblDetectedOverRange.BackColor = System.Drawing.Color.Gold
        Me.lblDetectedOverRange.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblDetectedOverRange, "lblDetectedOverRange")
        Me.lblDetectedOverRange.Name = "lblDetectedOverRange"
        '
        'txt_TestOverview_LPF
        '
        resources.ApplyResources(Me.txt_TestOverview_LPF, "txt_TestOverview_LPF")
        Me.txt_TestOverview_LPF.Name = "txt_TestOverview_LPF"
        Me.txt_TestOverview_LPF.ReadOnly = True
        '
        'txt_TestOverview_VoltageRange
        '
        resources.ApplyResources(Me.txt_TestOverview_VoltageRange, "txt_TestOverview_VoltageRange")
        Me.txt_TestOverview_VoltageRange.Name = "txt_TestOverview_VoltageRange"
        Me.txt_TestOverview_VoltageRange.ReadOnly = True
        '
        'txt_TestOverview_CurrentRange
        '
        resources.ApplyResources(Me.txt_TestOverview_CurrentRange, "txt_TestOverview_CurrentRange")
        Me.txt_TestOverview_CurrentRange.Name = "txt_TestOverview_CurrentRange"
        Me.txt_TestOverview_CurrentRange.ReadOnly = True
        '
        'txt_TestOverview_WarmupTime
        '
        resources.ApplyResources(Me.txt_TestOverview_WarmupTime, "txt_TestOverview_WarmupTime")
        Me.txt_TestOverview_WarmupTime.Name = "txt_TestOverview_WarmupTime"
        Me.txt_TestOverview_WarmupTime.ReadOnly = True
        '
        'txt_TestOverview_MeasurementTime
        '
        resources.ApplyResources(Me.txt_TestOverview_MeasurementTime, "txt_TestOverview_MeasurementTime")
        Me.txt_TestOverview_MeasurementTime.Name = "txt_TestOverview_MeasurementTime"
        Me.txt_TestOverview_MeasurementTime.ReadOnly = True
        '
        'txt_TestOverview_NominalFrequency
        '
        resources.ApplyResources(Me.txt_TestOverview_NominalFrequency, "txt_TestOverview_NominalFrequency")
        Me.txt_TestOverview_NominalFrequency.Name = "txt_TestOverview_NominalFrequency"
        Me.txt_TestOverview_NominalFrequency.ReadOnly = True
        '
        'txt_TestOverview_NominalVoltage
        '
        resources.ApplyResources(Me.txt_TestOverview_NominalVoltage, "txt_TestOverview_NominalVoltage")
        Me.txt_TestOverview_NominalVoltage.Name = "txt_TestOverview_NominalVoltage"
        Me.txt_TestOverview_NominalVoltage.ReadOnly = True
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        '
        'Label63
        '
        resources.ApplyResources(Me.Label63, "Label63")
        Me.Label63.Name = "Label63"
        '
        'Label64
        '
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.Name = "Label64"
        '
        'Label65
        '
        resources.ApplyResources(Me.Label65, "Label65")
        Me.Label65.Name = "Label65"
        '
        'Label66
        '
        resources.ApplyResources(Me.Label66, "Label66")
        Me.Label66.Name = "Label66"
        '
        'Label67
        '
        resources.ApplyResources(Me.Label67, "Label67")
        Me.Label67.Name = "Label67"
        '
        'lbl_testoverview_NomVolt
        '
        resources.ApplyResources(Me.lbl_testoverview_NomVolt, "lbl_testoverview_NomVolt")
        Me.lbl_testoverview_NomVolt.Name = "lbl_testoverview_NomVolt"
        '
        'lblTestTime
        '
        resources.ApplyResources(Me.lblTestTime, "lblTestTime")
        Me.lblTestTime.Name = "lblTestTime"
        '
        'lblErapsedTime
        '
        resources.ApplyResources(Me.lblErapsedTime, "lblErapsedTime")
        Me.lblErapsedTime.Name = "lblErapsedTime"
        '
        'pgbTestProgress
        '
        resources.ApplyResources(Me.pgbTestProgress, "pgbTestProgress")
        Me.pgbTestProgress.Name = "pgbTestProgress"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'Grp_MeasureData
        '
        Me.Grp_MeasureData.Controls.Add(Me.lblMeas_Unit_Variation)
        Me.Grp_MeasureData.Controls.Add(Me.lblMeas_Unit_Maxpower)
        Me.Grp_MeasureData.Controls.Add(Me.lblMeas_Unit_LastPower)
        Me.Grp_MeasureData.Controls.Add(Me.txtMeasMinPower)
        Me.Grp_MeasureData.Controls.Add(Me.lblMeas_Unit_AppPower)
        Me.Grp_MeasureData.Controls.Add(Me.lblMeas_Unit_MinPower)
        Me.Grp_MeasureData.Controls.Add(Me.lblMeas_MinPower)
        Me.Grp_MeasureData.Controls.Add(Me.lblMeas_Unit_AccumulatedPower)
        Me.Grp_MeasureData.Controls.Add(Me.lblMeas_Unit_AveragePower)
        Me.Grp_MeasureData.Controls.Add(Me.lblMeas_StableUnstable)
        Me.Grp_MeasureData.Controls.Add(Me.txtMeasAppPower)
        Me.Grp_MeasureData.Controls.Add(Me.txtMeasPF)
        Me.Grp_MeasureData.Controls.Add(Me.txtMeasAveragePower)
        Me.Grp_MeasureData.Controls.Add(Me.txtMeasPowerVariation)
        Me.Grp_MeasureData.Controls.Add(Me.txtMeasAccumulatedPower)
        Me.Grp_MeasureData.Controls.Add(Me.txtMeasMaxPower)
        Me.Grp_MeasureData.Controls.Add(Me.txtMeasPower)
        Me.Grp_MeasureData.Controls.Add(Me.txtStableStatus)
        Me.Grp_MeasureData.Controls.Add(Me.lblMeas_PF)
        Me.Grp_MeasureData.Controls.Add(Me.lblMeas_AppPower)
        Me.Grp_MeasureData.Controls.Add(Me.lblMeas_AveragePower)
        Me.Grp_MeasureData.Controls.Add(Me.lblMeas_AccumulatedPower)
        Me.Grp_MeasureData.Controls.Add(Me.lblMeas_Variation)
        Me.Grp_MeasureData.Controls.Add(Me.lblMeas_Maxpower)
        Me.Grp_MeasureData.Controls.Add(Me.lblMeas_LastPower)
        resources.ApplyResources(Me.Grp_MeasureData, "Grp_MeasureData")
        Me.Grp_MeasureData.Name = "Grp_MeasureData"
        Me.Grp_MeasureData.TabStop = False
        '
        'lblMeas_Unit_Variation
        '
        resources.ApplyResources(Me.lblMeas_Unit_Variation, "lblMeas_Unit_Variation")
        Me.lblMeas_Unit_Variation.Name = "lblMeas_Unit_Variation"
        '
        'lblMeas_Unit_Maxpower
        '
        resources.ApplyResources(Me.lblMeas_Unit_Maxpower, "lblMeas_Unit_Maxpower")
        Me.lblMeas_Unit_Maxpower.Name = "lblMeas_Unit_Maxpower"
        '
        'lblMeas_Unit_LastPower
        '
        resources.ApplyResources(Me.lblMeas_Unit_LastPower, "lblMeas_Unit_LastPower")
        Me.lblMeas_Unit_LastPower.Name = "lblMeas_Unit_LastPower"
        '
        'txtMeasMinPower
        '
        Me.txtMeasMinPower.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtMeasMinPower, "txtMeasMinPower")
        Me.txtMeasMinPower.ForeColor = System.Drawing.Color.Yellow
        Me.txtMeasMinPower.Name = "txtMeasMinPower"
        '
        'lblMeas_Unit_AppPower
        '
        resources.ApplyResources(Me.lblMeas_Unit_AppPower, "lblMeas_Unit_AppPower")
        Me.lblMeas_Unit_AppPower.Name = "lblMeas_Unit_AppPower"
        '
        'lblMeas_Unit_MinPower
        '
        resources.ApplyResources(Me.lblMeas_Unit_MinPower, "lblMeas_Unit_MinPower")
        Me.lblMeas_Unit_MinPower.Name = "lblMeas_Unit_MinPower"
        '
        'lblMeas_MinPower
        '
        resources.ApplyResources(Me.lblMeas_MinPower, "lblMeas_MinPower")
        Me.lblMeas_MinPower.Name = "lblMeas_MinPower"
        '
        'lblMeas_Unit_AccumulatedPower
        '
        resources.ApplyResources(Me.lblMeas_Unit_AccumulatedPower, "lblMeas_Unit_AccumulatedPower")
        Me.lblMeas_Unit_AccumulatedPower.Name = "lblMeas_Unit_AccumulatedPower"
        '
        'lblMeas_Unit_AveragePower
        '
        resources.ApplyResources(Me.lblMeas_Unit_AveragePower, "lblMeas_Unit_AveragePower")
        Me.lblMeas_Unit_AveragePower.Name = "lblMeas_Unit_AveragePower"
        '
        'lblMeas_StableUnstable
        '
        resources.ApplyResources(Me.lblMeas_StableUnstable, "lblMeas_StableUnstable")
        Me.lblMeas_StableUnstable.Name = "lblMeas_StableUnstable"
        '
        'txtMeasAppPower
        '
        Me.txtMeasAppPower.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtMeasAppPower, "txtMeasAppPower")
        Me.txtMeasAppPower.ForeColor = System.Drawing.Color.Yellow
        Me.txtMeasAppPower.Name = "txtMeasAppPower"
        '
        'txtMeasPF
        '
        Me.txtMeasPF.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtMeasPF, "txtMeasPF")
        Me.txtMeasPF.ForeColor = System.Drawing.Color.Yellow
        Me.txtMeasPF.Name = "txtMeasPF"
        '
        'txtMeasAveragePower
        '
        Me.txtMeasAveragePower.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtMeasAveragePower, "txtMeasAveragePower")
        Me.txtMeasAveragePower.ForeColor = System.Drawing.Color.Yellow
        Me.txtMeasAveragePower.Name = "txtMeasAveragePower"
        '
        'txtMeasPowerVariation
        '
        Me.txtMeasPowerVariation.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtMeasPowerVariation, "txtMeasPowerVariation")
        Me.txtMeasPowerVariation.ForeColor = System.Drawing.Color.Yellow
        Me.txtMeasPowerVariation.Name = "txtMeasPowerVariation"
        '
        'txtMeasAccumulatedPower
        '
        Me.txtMeasAccumulatedPower.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtMeasAccumulatedPower, "txtMeasAccumulatedPower")
        Me.txtMeasAccumulatedPower.ForeColor = System.Drawing.Color.Yellow
        Me.txtMeasAccumulatedPower.Name = "txtMeasAccumulatedPower"
        '
        'txtMeasMaxPower
        '
        Me.txtMeasMaxPower.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtMeasMaxPower, "txtMeasMaxPower")
        Me.txtMeasMaxPower.ForeColor = System.Drawing.Color.Yellow
        Me.txtMeasMaxPower.Name = "txtMeasMaxPower"
        '
        'txtMeasPower
        '
        Me.txtMeasPower.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtMeasPower, "txtMeasPower")
        Me.txtMeasPower.ForeColor = System.Drawing.Color.Yellow
        Me.txtMeasPower.Name = "txtMeasPower"
        '
        'txtStableStatus
        '
        Me.txtStableStatus.BackColor = System.Drawing.Color.PaleGreen
        resources.ApplyResources(Me.txtStableStatus, "txtStableStatus")
        Me.txtStableStatus.Name = "txtStableStatus"
        '
        'lblMeas_PF
        '
        resources.ApplyResources(Me.lblMeas_PF, "lblMeas_PF")
        Me.lblMeas_PF.Name = "lblMeas_PF"
        '
        'lblMeas_AppPower
        '
        resources.ApplyResources(Me.lblMeas_AppPower, "lblMeas_AppPower")
        Me.lblMeas_AppPower.Name = "lblMeas_AppPower"
        '
        'lblMeas_AveragePower
        '
        resources.ApplyResources(Me.lblMeas_AveragePower, "lblMeas_AveragePower")
        Me.lblMeas_AveragePower.Name = "lblMeas_AveragePower"
        '
        'lblMeas_AccumulatedPower
        '
        resources.ApplyResources(Me.lblMeas_AccumulatedPower, "lblMeas_AccumulatedPower")
        Me.lblMeas_AccumulatedPower.Name = "lblMeas_AccumulatedPower"
        '
        'lblMeas_Variation
        '
        resources.ApplyResources(Me.lblMeas_Variation, "lblMeas_Variation")
        Me.lblMeas_Variation.Name = "lblMeas_Variation"
        '
        'lblMeas_Maxpower
        '
        resources.ApplyResources(Me.lblMeas_Maxpower, "lblMeas_Maxpower")
        Me.lblMeas_Maxpower.Name = "lblMeas_Maxpower"
        '
        'lblMeas_LastPower
        '
        resources.ApplyResources(Me.lblMeas_LastPower, "lblMeas_LastPower")
        Me.lblMeas_LastPower.Name = "lblMeas_LastPower"
        '
        'Grp_PowerSupplyConditions
        '
        Me.Grp_PowerSupplyConditions.Controls.Add(Me.txtCVCFLmtMax_Freq)
        Me.Grp_PowerSupplyConditions.Controls.Add(Me.txtCVCFLmtMax_Volt)
        Me.Grp_PowerSupplyConditions.Controls.Add(Me.txtCVCFLmtMax_THD)
        Me.Grp_PowerSupplyConditions.Controls.Add(Me.txtCVCFStateFreq)
        Me.Grp_PowerSupplyConditions.Controls.Add(Me.txtCVCFWorst_Freq)
        Me.Grp_PowerSupplyConditions.Controls.Add(Me.txtCVCFStateVolt)
        Me.Grp_PowerSupplyConditions.Controls.Add(Me.txtCVCFWorst_Volt)
        Me.Grp_PowerSupplyConditions.Controls.Add(Me.Label28)
        Me.Grp_PowerSupplyConditions.Controls.Add(Me.Label27)
        Me.Grp_PowerSupplyConditions.Controls.Add(Me.txtCVCFStateTHD)
        Me.Grp_PowerSupplyConditions.Controls.Add(Me.txtCVCFLmtMax_)
        Me.Grp_PowerSupplyConditions.Controls.Add(Me.txtCVCFWorst_THD)
        Me.Grp_PowerSupplyConditions.Controls.Add(Me.Label26)
        Me.Grp_PowerSupplyConditions.Controls.Add(Me.Label25)
        Me.Grp_PowerSupplyConditions.Controls.Add(Me.txtCVCFStateCF)
        Me.Grp_PowerSupplyConditions.Controls.Add(Me.Label24)
        Me.Grp_PowerSupplyConditions.Controls.Add(Me.Label23)
        Me.Grp_PowerSupplyConditions.Controls.Add(Me.Label22)
        Me.Grp_PowerSupplyConditions.Controls.Add(Me.txtCVCFWorst_CF)
        resources.ApplyResources(Me.Grp_PowerSupplyConditions, "Grp_PowerSupplyConditions")
        Me.Grp_PowerSupplyConditions.Name = "Grp_PowerSupplyConditions"
        Me.Grp_PowerSupplyConditions.TabStop = False
        '
        'txtCVCFLmtMax_Freq
        '
        Me.txtCVCFLmtMax_Freq.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCVCFLmtMax_Freq, "txtCVCFLmtMax_Freq")
        Me.txtCVCFLmtMax_Freq.ForeColor = System.Drawing.Color.Yellow
        Me.txtCVCFLmtMax_Freq.Name = "txtCVCFLmtMax_Freq"
        '
        'txtCVCFLmtMax_Volt
        '
        Me.txtCVCFLmtMax_Volt.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCVCFLmtMax_Volt, "txtCVCFLmtMax_Volt")
        Me.txtCVCFLmtMax_Volt.ForeColor = System.Drawing.Color.Yellow
        Me.txtCVCFLmtMax_Volt.Name = "txtCVCFLmtMax_Volt"
        '
        'txtCVCFLmtMax_THD
        '
        Me.txtCVCFLmtMax_THD.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCVCFLmtMax_THD, "txtCVCFLmtMax_THD")
        Me.txtCVCFLmtMax_THD.ForeColor = System.Drawing.Color.Yellow
        Me.txtCVCFLmtMax_THD.Name = "txtCVCFLmtMax_THD"
        '
        'txtCVCFStateFreq
        '
        Me.txtCVCFStateFreq.BackColor = System.Drawing.Color.LimeGreen
        resources.ApplyResources(Me.txtCVCFStateFreq, "txtCVCFStateFreq")
        Me.txtCVCFStateFreq.Name = "txtCVCFStateFreq"
        '
        'txtCVCFWorst_Freq
        '
        Me.txtCVCFWorst_Freq.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCVCFWorst_Freq, "txtCVCFWorst_Freq")
        Me.txtCVCFWorst_Freq.ForeColor = System.Drawing.Color.Yellow
        Me.txtCVCFWorst_Freq.Name = "txtCVCFWorst_Freq"
        '
        'txtCVCFStateVolt
        '
        Me.txtCVCFStateVolt.BackColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.txtCVCFStateVolt, "txtCVCFStateVolt")
        Me.txtCVCFStateVolt.Name = "txtCVCFStateVolt"
        '
        'txtCVCFWorst_Volt
        '
        Me.txtCVCFWorst_Volt.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCVCFWorst_Volt, "txtCVCFWorst_Volt")
        Me.txtCVCFWorst_Volt.ForeColor = System.Drawing.Color.Yellow
        Me.txtCVCFWorst_Volt.Name = "txtCVCFWorst_Volt"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'txtCVCFStateTHD
        '
        Me.txtCVCFStateTHD.BackColor = System.Drawing.Color.LimeGreen
        resources.ApplyResources(Me.txtCVCFStateTHD, "txtCVCFStateTHD")
        Me.txtCVCFStateTHD.Name = "txtCVCFStateTHD"
        '
        'txtCVCFLmtMax_
        '
        Me.txtCVCFLmtMax_.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCVCFLmtMax_, "txtCVCFLmtMax_")
        Me.txtCVCFLmtMax_.ForeColor = System.Drawing.Color.Yellow
        Me.txtCVCFLmtMax_.Name = "txtCVCFLmtMax_"
        '
        'txtCVCFWorst_THD
        '
        Me.txtCVCFWorst_THD.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCVCFWorst_THD, "txtCVCFWorst_THD")
        Me.txtCVCFWorst_THD.ForeColor = System.Drawing.Color.Yellow
        Me.txtCVCFWorst_THD.Name = "txtCVCFWorst_THD"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'txtCVCFStateCF
        '
        Me.txtCVCFStateCF.BackColor = System.Drawing.Color.LimeGreen
        resources.ApplyResources(Me.txtCVCFStateCF, "txtCVCFStateCF")
        Me.txtCVCFStateCF.Name = "txtCVCFStateCF"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'txtCVCFWorst_CF
        '
        Me.txtCVCFWorst_CF.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCVCFWorst_CF, "txtCVCFWorst_CF")
        Me.txtCVCFWorst_CF.ForeColor = System.Drawing.Color.Yellow
        Me.txtCVCFWorst_CF.Name = "txtCVCFWorst_CF"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.grp_UnstableMeasApproach)
        Me.TabPage4.Controls.Add(Me.cmbRptExportFormat)
        Me.TabPage4.Controls.Add(Me.Label55)
        Me.TabPage4.Controls.Add(Me.btnReportExport)
        Me.TabPage4.Controls.Add(Me.btnSaveResult)
        Me.TabPage4.Controls.Add(Me.Button3)
        Me.TabPage4.Controls.Add(Me.Button7)
        Me.TabPage4.Controls.Add(Me.ReportViewer1)
        Me.TabPage4.Controls.Add(Me.Label48)
        Me.TabPage4.Controls.Add(Me.btnRptOutput)
        Me.TabPage4.Controls.Add(Me.Label47)
        Me.TabPage4.Controls.Add(Me.btnRptCommentEdit2)
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'grp_UnstableMeasApproach
        '
        Me.grp_UnstableMeasApproach.Controls.Add(Me.rb_Accum)
        Me.grp_UnstableMeasApproach.Controls.Add(Me.rb_Average)
        resources.ApplyResources(Me.grp_UnstableMeasApproach, "grp_UnstableMeasApproach")
        Me.grp_UnstableMeasApproach.Name = "grp_UnstableMeasApproach"
        Me.grp_UnstableMeasApproach.TabStop = False
        '
        'rb_Accum
        '
        resources.ApplyResources(Me.rb_Accum, "rb_Accum")
        Me.rb_Accum.Checked = True
        Me.rb_Accum.Name = "rb_Accum"
        Me.rb_Accum.TabStop = True
        Me.rb_Accum.UseVisualStyleBackColor = True
        '
        'rb_Average
        '
        resources.ApplyResources(Me.rb_Average, "rb_Average")
        Me.rb_Average.Name = "rb_Average"
        Me.rb_Average.UseVisualStyleBackColor = True
        '
        'cmbRptExportFormat
        '
        resources.ApplyResources(Me.cmbRptExportFormat, "cmbRptExportFormat")
        Me.cmbRptExportFormat.FormattingEnabled = True
        Me.cmbRptExportFormat.Name = "cmbRptExportFormat"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.Name = "Label55"
        '
        'btnReportExport
        '
        resources.ApplyResources(Me.btnReportExport, "btnReportExport")
        Me.btnReportExport.Name = "btnReportExport"
        Me.btnReportExport.UseVisualStyleBackColor = True
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button7
        '
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.Name = "Button7"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'ReportViewer1
        '
        resources.ApplyResources(Me.ReportViewer1, "ReportViewer1")
        ReportDataSource1.Name = "DataSet1"
        ReportDataSource1.Value = Me.ProductBindingSource
        ReportDataSource2.Name = "TestReport"
        ReportDataSource2.Value = Me.ProductBindingSource
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource1)
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource2)
        Me.ReportViewer1.LocalReport.ReportEmbeddedResource = "SD010_ZALSALIO.TestReport.rdlc"
        Me.ReportViewer1.Name = "ReportViewer1"
        Me.ReportViewer1.PageCountMode = Microsoft.Reporting.WinForms.PageCountMode.Estimate
        Me.ReportViewer1.ShowBackButton = False
        Me.ReportViewer1.ShowFindControls = False
        Me.ReportViewer1.ShowPageNavigationControls = False
        Me.ReportViewer1.ShowRefreshButton = False
        Me.ReportViewer1.ShowStopButton = False
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
        '
        'btnRptOutput
        '
        resources.ApplyResources(Me.btnRptOutput, "btnRptOutput")
        Me.btnRptOutput.Name = "btnRptOutput"
        Me.btnRptOutput.UseVisualStyleBackColor = True
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'btnRptCommentEdit2
        '
        resources.ApplyResources(Me.btnRptCommentEdit2, "btnRptCommentEdit2")
        Me.btnRptCommentEdit2.Name = "btnRptCommentEdit2"
        Me.btnRptCommentEdit2.UseVisualStyleBackColor = True
        '
        'tmr_Monitor
        '
        Me.tmr_Monitor.Interval = 1500
        '
        'tmr_IEC62301Measure
        '
        Me.tmr_IEC62301Measure.Interval = 200
        '
        'ToolStrip1
        '
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.tst_ZALSALIOOnlineIndicator, Me.ToolStripSeparator1, Me.ToolStripLabel2, Me.tst_PCROnlineIndicator})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        resources.ApplyResources(Me.ToolStripLabel1, "ToolStripLabel1")
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        '
        'tst_ZALSALIOOnlineIndicator
        '
        Me.tst_ZALSALIOOnlineIndicator.BackColor = System.Drawing.Color.LimeGreen
        Me.tst_ZALSALIOOnlineIndicator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.tst_ZALSALIOOnlineIndicator, "tst_ZALSALIOOnlineIndicator")
        Me.tst_ZALSALIOOnlineIndicator.Name = "tst_ZALSALIOOnlineIndicator"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripLabel2
        '
        resources.ApplyResources(Me.ToolStripLabel2, "ToolStripLabel2")
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        '
        'tst_PCROnlineIndicator
        '
        Me.tst_PCROnlineIndicator.BackColor = System.Drawing.Color.Gray
        Me.tst_PCROnlineIndicator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.tst_PCROnlineIndicator, "tst_PCROnlineIndicator")
        Me.tst_PCROnlineIndicator.Name = "tst_PCROnlineIndicator"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'tmr_PQCheck
        '
        Me.tmr_PQCheck.Interval = 200
        '
        'tmr_PQCheck_CountupPgBar_At_GetWaveData
        '
        Me.tmr_PQCheck_CountupPgBar_At_GetWaveData.Interval = 1000
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 1000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        Me.ToolTip1.ShowAlways = True
        '
        'LabelWait
        '
        resources.ApplyResources(Me.LabelWait, "LabelWait")
        Me.LabelWait.ForeColor = System.Drawing.Color.DarkGreen
        Me.LabelWait.Name = "LabelWait"
        '
        'frmmain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.tabmain)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmmain"
        CType(Me.ProductBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Grp_TestCondition.ResumeLayout(False)
        Me.Grp_TestCondition.PerformLayout()
        CType(Me.nupd_WarmupTime_m, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupd_WarmupTime_h, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupdMeasTime_m, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupdMeasTime_h, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.GrpPowerMeterSettings.ResumeLayout(False)
        Me.GrpPowerMeterSettings.PerformLayout()
        Me.tabmain.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.Grp_TestMode.ResumeLayout(False)
        Me.Grp_TestMode.PerformLayout()
        Me.Grp_Monitor.ResumeLayout(False)
        Me.Grp_Monitor.PerformLayout()
        Me.grp_CVCFSetting.ResumeLayout(False)
        Me.grp_CVCFSetting.PerformLayout()
        Me.grp_CVCF_OutOnOFF.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.pb_bar_CurrentPeak, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_bar_Current, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_bar_voltage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.Grp_Execution.ResumeLayout(False)
        Me.Grp_Execution.PerformLayout()
        Me.Grp_MeasureStatus.ResumeLayout(False)
        Me.Grp_MeasureStatus.PerformLayout()
        Me.Grp_TestOverView.ResumeLayout(False)
        Me.Grp_TestOverView.PerformLayout()
        Me.Grp_MeasureData.ResumeLayout(False)
        Me.Grp_MeasureData.PerformLayout()
        Me.Grp_PowerSupplyConditions.ResumeLayout(False)
        Me.Grp_PowerSupplyConditions.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.grp_UnstableMeasApproach.ResumeLayout(False)
        Me.grp_UnstableMeasApproach.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
