#Region "Imports"

Imports System.Threading
Imports System.ComponentModel

#End Region 'Imports

Partial Public Class frmmain
    Inherits System.Windows.Forms.Form

#Region "Function"

    ''' <summary>
    ''' Returns Nothing instead of throwing when the search fails, after the error has already been
    ''' shown to the user, so callers must check for Nothing before using the array.
    ''' </summary>
    Public Function FindResource() As String()
        Try
            ' In VISA resource syntax, "?*::INSTR" matches every resource whose name ends in
            ' INSTR, whatever the interface or address.
            Return ClassCommonValiable.g_rm.FindRsrc("?*::INSTR")
        Catch ex As Exception
            MessageBox.Show(My.Resources.Msg005 & ex.Message, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Connects to whatever address text the configuration form's combo box currently holds, typed
    ''' or selected. Nothing is checked here, and an exception from Connect reaches the caller.
    ''' </summary>
    Public Sub OpenZALSALIO()
        ClassCommonValiable.ZALSALIO.Connect(frmConfigsetting.cmbPoweMeterVisaAddress.Text)
    End Sub

    ''' <summary>
    ''' Works on the same shared ZALSALIO object that OpenZALSALIO connects, so the two calls must stay
    ''' paired. An exception from Disconnect reaches the caller.
    ''' </summary>
    Public Sub CloseZALSALIO()
        ClassCommonValiable.ZALSALIO.Disconnect()

    End Sub
#End Region 'Function

End Class
