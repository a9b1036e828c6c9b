' Stand-in for the VISA COM library (Ivi.Visa.Interop), which can't be had here: the resource
' manager, the session interfaces the program calls and the enums it names. Each session talks
' to one of the simulated instruments in SimulatedInstruments.vb.
Imports System.Threading

Namespace Ivi.Visa.Interop

    ''' <summary>
    ''' Imitates the VISA COM resource manager and session. ResourceManager finds and opens the
    ''' names SimulatedBus has read, and each Session sends the lines written to it to one simulated
    ''' device, queues that device's replies for ReadString, and counts as open on the device until
    ''' Close.
    ''' </summary>
    Public Enum AccessMode
        NO_LOCK = 0
        EXCLUSIVE_LOCK = 1
    End Enum

    Public Enum HardwareInterfaceType As Short
        INTF_GPIB = 1
        INTF_ASRL = 4
        INTF_TCPIP = 6
        INTF_USB = 7
    End Enum

    Public Enum SerialStopBits As Short
        ASRL_STOP_ONE = 10
    End Enum

    Public Enum SerialParity As Short
        ASRL_PAR_NONE = 0
    End Enum

    Public Enum SerialFlowControl As Short
        ASRL_FLOW_XON_XOFF = 1
    End Enum

    Public Enum SerialEndConst As Short
        ASRL_END_TERMCHAR = 2
    End Enum

    Public Interface IMessage
        Property Timeout As Integer
        Property TerminationCharacter As Byte
        Property TerminationCharacterEnabled As Boolean
        Property SendEndEnabled As Boolean
        ReadOnly Property HardwareInterfaceType As Short
        Sub WriteString(ByVal data As String)
        Function ReadString(ByVal count As Integer) As String
        Function LockRsrc(ByVal type As AccessMode, ByVal lockTimeout As Integer, ByVal requestedKey As String) As String
        Sub UnlockRsrc()
        Sub Close()
    End Interface

    Public Interface ISerial
        Property BaudRate As Integer
        Property DataBits As Short
        Property StopBits As SerialStopBits
        Property Parity As SerialParity
        Property FlowControl As SerialFlowControl
        Property EndOut As SerialEndConst
        Property EndIn As SerialEndConst
    End Interface

    Public Interface IGpib
        Property RepeatAddressingEnabled As Boolean
        Property UnaddressingEnabled As Boolean
    End Interface

    Public Interface ITcpipInstr
    End Interface

    Public Interface IUsb
    End Interface

    Public Class ResourceManager

        ''' <summary>
        ''' VISA's search expression: '?' is any one character, '*' repeats the one before it.
        ''' </summary>
        Public Function FindRsrc(ByVal expr As String) As String()
            ' Only '?' and '*' are special here. Brackets, '+', '|' and parentheses are escaped,
            ' so they match literally, whereas VISA search expressions give them meaning.
            Dim pattern As String = "^"
            For Each c As Char In expr
                Select Case c
                    Case "?"c : pattern &= "."
                    Case "*"c : pattern &= "*"
                    Case Else : pattern &= Text.RegularExpressions.Regex.Escape(c)
                End Select
            Next
            Dim found = SimulatedBus.Resources.Keys.Where(Function(r) Text.RegularExpressions.Regex.IsMatch(r, pattern & "$", Text.RegularExpressions.RegexOptions.IgnoreCase)).ToArray()
            If found.Length = 0 Then Throw New Runtime.InteropServices.COMException("VI_ERROR_RSRC_NFOUND: Insufficient location information or resource not present in the system.", &H80040011)
            Return found
        End Function

        Public Function Open(ByVal resourceName As String, ByVal mode As AccessMode, ByVal openTimeout As Integer, ByVal optionString As String) As IMessage
            Dim device As SimulatedDevice = Nothing
            ' The access mode, open timeout and option string are ignored, so opening with
            ' EXCLUSIVE_LOCK takes no lock here, unlike VISA.
            If resourceName Is Nothing OrElse Not SimulatedBus.Resources.TryGetValue(resourceName.Trim(), device) Then
                Throw New Runtime.InteropServices.COMException("VI_ERROR_RSRC_NFOUND: Insufficient location information or resource not present in the system.", &H80040011)
            End If
            Return New Session(device)
        End Function
    End Class

    ''' <summary>
    ''' One open session: what is written goes to the device, its replies wait here to be read.
    ''' </summary>
    Friend Class Session
        Implements IMessage, ISerial, IGpib, ITcpipInstr, IUsb

        Private ReadOnly cDevice As SimulatedDevice
        Private ReadOnly cReplies As New Text.StringBuilder
        Private ReadOnly cLock As New SemaphoreSlim(1, 1)
        Private cLockOwner As Thread
        Private cClosed As Boolean

        Public Sub New(ByVal device As SimulatedDevice)
            cDevice = device
            cDevice.SessionOpened()
        End Sub

        Public Property Timeout As Integer = 2000 Implements IMessage.Timeout
        Public Property TerminationCharacter As Byte = 10 Implements IMessage.TerminationCharacter
        Public Property TerminationCharacterEnabled As Boolean Implements IMessage.TerminationCharacterEnabled
        Public Property SendEndEnabled As Boolean Implements IMessage.SendEndEnabled
        Public Property BaudRate As Integer = 9600 Implements ISerial.BaudRate
        Public Property DataBits As Short = 8 Implements ISerial.DataBits
        Public Property StopBits As SerialStopBits Implements ISerial.StopBits
        Public Property Parity As SerialParity Implements ISerial.Parity
        Public Property FlowControl As SerialFlowControl Implements ISerial.FlowControl
        Public Property EndOut As SerialEndConst Implements ISerial.EndOut
        Public Property EndIn As SerialEndConst Implements ISerial.EndIn
        Public Property RepeatAddressingEnabled As Boolean Implements IGpib.RepeatAddressingEnabled
        Public Property UnaddressingEnabled As Boolean Implements IGpib.UnaddressingEnabled

        Public ReadOnly Property HardwareInterfaceType As Short Implements IMessage.HardwareInterfaceType
            Get
                Return cDevice.InterfaceType
            End Get
        End Property

        Public Sub WriteString(ByVal data As String) Implements IMessage.WriteString
            CheckOpen()
            For Each command As String In data.Split(ControlChars.Lf)
                If command.Trim() = "" Then Continue For
                Dim reply As String = cDevice.Handle(command.Trim())
                If reply IsNot Nothing Then
                    SyncLock cReplies
                        cReplies.Append(reply).Append(ControlChars.Lf)
                    End SyncLock
                End If
            Next
        End Sub

        ''' <summary>
        ''' Reads up to the termination character or count characters; with nothing to read it
        ''' fails after the timeout, as VISA does.
        ''' </summary>
        Public Function ReadString(ByVal count As Integer) As String Implements IMessage.ReadString
            CheckOpen()
            Dim deadline As Date = Date.Now.AddMilliseconds(Timeout)
            Do
                SyncLock cReplies
                    If cReplies.Length > 0 Then
                        Dim text As String = cReplies.ToString()
                        Dim length As Integer = Math.Min(count, text.Length)
                        If TerminationCharacterEnabled Then
                            Dim term As Integer = text.IndexOf(ChrW(TerminationCharacter))
                            If term >= 0 Then length = Math.Min(length, term + 1)
                        End If
                        cReplies.Remove(0, length)
                        Return text.Substring(0, length)
                    End If
                End SyncLock
                If Date.Now > deadline Then
                    Throw New Runtime.InteropServices.COMException("VI_ERROR_TMO: Timeout expired before operation completed.", &H80040015)
                End If
                Thread.Sleep(5)
            Loop
        End Function

        Public Function LockRsrc(ByVal type As AccessMode, ByVal lockTimeout As Integer, ByVal requestedKey As String) As String Implements IMessage.LockRsrc
            ' This lock is held per thread within this one session, and it ignores the type and
            ' key. Other sessions to the same device are not blocked, and a repeat call on the
            ' owning thread is not counted. In VISA, a lock belongs to the session, nests, and
            ' shuts out other sessions.
            If cLockOwner Is Thread.CurrentThread Then Return ""
            If Not cLock.Wait(lockTimeout) Then
                Throw New Runtime.InteropServices.COMException("VI_ERROR_TMO: Timeout expired before the lock was acquired.", &H80040015)
            End If
            cLockOwner = Thread.CurrentThread
            Return ""
        End Function

        Public Sub UnlockRsrc() Implements IMessage.UnlockRsrc
            If cLockOwner Is Thread.CurrentThread Then
                cLockOwner = Nothing
                cLock.Release()
            End If
        End Sub

        Public Sub Close() Implements IMessage.Close
            If cClosed Then Return
            cClosed = True
            cDevice.SessionClosed()
        End Sub

        Private Sub CheckOpen()
            If cClosed Then Throw New Runtime.InteropServices.COMException("VI_ERROR_INV_OBJECT: The given session reference is invalid.", &H8004000E)
        End Sub
    End Class

End Namespace
