' Holds the main form's handlers for the exit button, the debug menu, the settings reset, the
' report export format and the power-algorithm radio buttons. The power, current, peak-current and
' voltage debug items share one pattern: the menu checkmark is flipped, a value is prompted for
' when it turns on, and the matching dbg_g_*Frag global is then copied from the checkmark. Other
' code reads these globals, so the checkmark and the flag must stay in step. The averaging option
' writes a TestResultItems setting and then rebuilds the test report.
Option Strict On
Imports Microsoft.Reporting.WinForms

Partial Public Class frmmain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The choices depend on whether measuring has finished: Yes/No/Cancel if it has, only Yes/No
    ''' otherwise. Yes closes the form, No switches to TabPage2, and Cancel leaves everything as it
    ''' is.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim r As DialogResult
        If g_IsFinishedMeasureing Then
            r = MessageBox.Show(My.Resources.Msg032, My.Resources.Caption_Confirm, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        Else
            r = MessageBox.Show(My.Resources.Msg033, My.Resources.Caption_Confirm, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        End If

        Select Case r
            Case DialogResult.Yes
                Me.Close()
            Case DialogResult.No
                Me.tabmain.SelectedTab = Me.TabPage2
            Case DialogResult.Cancel
                '何もしない
            Case Else
                ' Reached only if the dialog returns a result other than Yes, No or Cancel, which
                ' these button sets should not produce.
                MessageBox.Show(My.Resources.Msg_InternalError002, My.Resources.Caption_InternalError, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select

    End Sub

    Private Sub THDMeasureToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles THDMeasureToolStripMenuItem.Click
        ' The checkmark is the current state, so g_debugTHDMeas is set to the opposite of what the
        ' item shows before the click.
        If THDMeasureToolStripMenuItem.Checked = True Then
            g_debugTHDMeas = False
            THDMeasureToolStripMenuItem.Checked = False
        Else
            g_debugTHDMeas = True
            THDMeasureToolStripMenuItem.Checked = True
        End If
    End Sub

    Private Sub FileFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FileFToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' Sets five settings back to fixed values in memory; unlike the export-format handler, this
    ''' handler does not call My.Settings.Save itself.
    ''' </summary>
    Private Sub ClearMySettingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearMySettingToolStripMenuItem.Click
        My.Settings.chkConfirmSaveConditionFile = True
        My.Settings.chkUseCVCF = False
        My.Settings.ConnectedZalsalioVisaResourceName = String.Empty
        My.Settings.ConnectedPcrVisaResourceName = String.Empty
        My.Settings.CvcfModel = String.Empty
    End Sub

    Private Sub cmbRptExportFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRptExportFormat.SelectedIndexChanged
        ' Stores the combo index, not its text, so the order of the combo items must match how
        ' RptExportFormat is read elsewhere. Saving at once keeps the choice even if the
        ' application does not close normally.
        My.Settings.RptExportFormat = cmbRptExportFormat.SelectedIndex
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Wired to both radio buttons, but the flag is read from rb_Average alone, so an event from
    ''' either button gives the same result.
    ''' </summary>
    Private Sub rb_Average_CheckedChanged(sender As Object, e As EventArgs) Handles rb_Average.CheckedChanged, rb_Accum.CheckedChanged
        If Me.rb_Average.Checked = True Then
            TestResultItems.AveragePower_Algohrhythm = True
        Else
            TestResultItems.AveragePower_Algohrhythm = False
        End If
        ' Any exception from rebuilding the report is caught and dropped, so the algorithm flag
        ' set above stays in place either way.
        Try
            TestReportItems.GenerateReport()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub DebugOccurOverCurrent_Click(sender As Object, e As EventArgs) Handles DebugOccurOverCurrent.Click
        'SetPwr = 800「W」設定のとき過電流が発生する。
        'かつ、PCRは、MODE:RNG、自動RNG。
        'その条件下で、RNG:300[A]、PCR:制限なし、
        'START時、充放電中にSTOP。
        ' SuperDuty終了時PowerOffすると、CIに過電流が発生する。

        If dbg_g_CurrentrangeOccur = True Then
            ' Clicking a checked item clears both the flag and the checkmark; otherwise both are
            ' set.
            dbg_g_CurrentrangeOccur = False
            DebugOccurOverCurrent.Checked = False
        Else
            dbg_g_CurrentrangeOccur = True
            DebugOccurOverCurrent.Checked = True
        End If

    End Sub

    Private Sub SetPowerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetPowerToolStripMenuItem.Click
        ' Unchecking only turns the override off; the last entered dbg_g_Power value stays stored
        ' but is not used while the flag is False.
        If SetPowerToolStripMenuItem.Checked = True Then
            SetPowerToolStripMenuItem.Checked = False
        Else
            SetPowerToolStripMenuItem.Checked = True
            Dim disp As String = "任意の電力を入力してください"
            Try
                ' The prompt starts at the live ZALSALIO.Power reading. If the entry is empty or not a
                ' number, CDbl throws, the error goes only to the console, and the item is unchecked
                ' so that the override stays off.
                dbg_g_Power = CDbl(InputBox(disp, DefaultResponse:=CStr(ZALSALIO.Power)))
            Catch ex As Exception
                System.Console.WriteLine("SetPowerToolStripMenuItem_Click: " + ex.Message + vbCrLf)
                SetPowerToolStripMenuItem.Checked = False
            End Try
        End If
        ' Runs after both branches, so the flag is True only when the item was just checked and
        ' the entry parsed as a number.
        dbg_g_PowerFrag = SetPowerToolStripMenuItem.Checked
    End Sub

    ''' <summary>
    ''' Current override, following the same steps as the power override above.
    ''' </summary>
    Private Sub SetCurrentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetCurrentToolStripMenuItem.Click
        If SetCurrentToolStripMenuItem.Checked = True Then
            SetCurrentToolStripMenuItem.Checked = False
        Else
            SetCurrentToolStripMenuItem.Checked = True
            Dim disp As String = "任意の電流を入力してください"
            Try
                ' Same input handling as the power override, seeded from ZALSALIO.Curr.
                dbg_g_Curr = CDbl(InputBox(disp, DefaultResponse:=CStr(ZALSALIO.Curr)))
            Catch ex As Exception
                System.Console.WriteLine("SetCurrentToolStripMenuItem_Click: " + ex.Message + vbCrLf)
                SetCurrentToolStripMenuItem.Checked = False
            End Try
        End If
        ' As with power, the flag stays off if the entry failed to parse.
        dbg_g_CurrFrag = SetCurrentToolStripMenuItem.Checked
    End Sub

    ''' <summary>
    ''' Peak-current override, following the same steps as the power override.
    ''' </summary>
    Private Sub SetCurrPkToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetCurrPkToolStripMenuItem.Click
        If SetCurrPkToolStripMenuItem.Checked = True Then
            SetCurrPkToolStripMenuItem.Checked = False
        Else
            SetCurrPkToolStripMenuItem.Checked = True
            Dim disp As String = "任意のピーク電流を入力してください"
            Try
                ' Same input handling as the power override, seeded from ZALSALIO.CurrPk.
                dbg_g_CurrPk = CDbl(InputBox(disp, DefaultResponse:=CStr(ZALSALIO.CurrPk)))
            Catch ex As Exception
                System.Console.WriteLine("SetCurrPkToolStripMenuItem_Click: " + ex.Message + vbCrLf)
                SetCurrPkToolStripMenuItem.Checked = False
            End Try
        End If
        dbg_g_CurrPkFrag = SetCurrPkToolStripMenuItem.Checked
    End Sub

    ''' <summary>
    ''' Voltage override, following the same steps as the power override.
    ''' </summary>
    Private Sub SetVoltToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetVoltToolStripMenuItem.Click
        If SetVoltToolStripMenuItem.Checked = True Then
            SetVoltToolStripMenuItem.Checked = False
        Else
            SetVoltToolStripMenuItem.Checked = True
            Dim disp As String = "任意の電圧を入力してください"
            Try
                ' Same input handling as the power override, seeded from ZALSALIO.Volt.
                dbg_g_Volt = CDbl(InputBox(disp, DefaultResponse:=CStr(ZALSALIO.Volt)))
            Catch ex As Exception
                System.Console.WriteLine("SetVoltToolStripMenuItem_Click: " + ex.Message + vbCrLf)
                SetVoltToolStripMenuItem.Checked = False
            End Try
        End If
        ' As with power, the flag stays off if the entry failed to parse.
        dbg_g_VoltFrag = SetVoltToolStripMenuItem.Checked
    End Sub

    Private Sub CmdToolToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CmdToolToolStripMenuItem.Click
        ' Opens the form's default instance without blocking, so the main form stays usable while
        ' it is open.
        frmCmdTool.Show()
    End Sub

    Private Sub SandboxToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SandboxToolStripMenuItem.Click
        frmSandboxforTesting.Show()
    End Sub

End Class
