<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_confirmSaveConfigFile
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Yes_Button = New System.Windows.Forms.Button
        Me.No_Button = New System.Windows.Forms.Button
        Me.lbl_confirmSaveconfig = New System.Windows.Forms.Label
        Me.chk_DontConfirmNextTime = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Yes_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.No_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(167, 142)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(203, 45)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Yes_Button
        '
        Me.Yes_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Yes_Button.Location = New System.Drawing.Point(5, 6)
        Me.Yes_Button.Name = "Yes_Button"
        Me.Yes_Button.Size = New System.Drawing.Size(90, 32)
        Me.Yes_Button.TabIndex = 0
        Me.Yes_Button.Text = "&Yes"
        '
        'No_Button
        '
        Me.No_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.No_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.No_Button.Location = New System.Drawing.Point(107, 6)
        Me.No_Button.Name = "No_Button"
        Me.No_Button.Size = New System.Drawing.Size(90, 32)
        Me.No_Button.TabIndex = 1
        Me.No_Button.Text = "&No"
        '
        'lbl_confirmSaveconfig
        '
        Me.lbl_confirmSaveconfig.Location = New System.Drawing.Point(18, 15)
        Me.lbl_confirmSaveconfig.Name = "lbl_confirmSaveconfig"
        Me.lbl_confirmSaveconfig.Size = New System.Drawing.Size(318, 73)
        Me.lbl_confirmSaveconfig.TabIndex = 1
        Me.lbl_confirmSaveconfig.Text = "Test results file has not been saved." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Do you wish to save befo" & _
            "re start to test?" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*If you wanna check" & _
            " , you can re-set by the Configuration-Miscellaneous tab."
        '
        'chk_DontConfirmNextTime
        '
        Me.chk_DontConfirmNextTime.AutoSize = True
        Me.chk_DontConfirmNextTime.Location = New System.Drawing.Point(20, 110)
        Me.chk_DontConfirmNextTime.Name = "chk_DontConfirmNextTime"
        Me.chk_DontConfirmNextTime.Size = New System.Drawing.Size(235, 18)
        Me.chk_DontConfirmNextTime.TabIndex = 2
        Me.chk_DontConfirmNextTime.Text = "Don't Confirm from the next time."
        Me.chk_DontConfirmNextTime.UseVisualStyleBackColor = True
        '
        'Dialog_confirmSaveConfigFile
        '
        Me.AcceptButton = Me.Yes_Button
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.No_Button
        Me.ClientSize = New System.Drawing.Size(382, 198)
        Me.Controls.Add(Me.chk_DontConfirmNextTime)
        Me.Controls.Add(Me.lbl_confirmSaveconfig)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_confirmSaveConfigFile"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Confirm"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Yes_Button As System.Windows.Forms.Button
    Friend WithEvents No_Button As System.Windows.Forms.Button
    Friend WithEvents lbl_confirmSaveconfig As System.Windows.Forms.Label
    Friend WithEvents chk_DontConfirmNextTime As System.Windows.Forms.CheckBox

End Class
