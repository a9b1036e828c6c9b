''' <summary>
''' Drives a PCR-series instrument through a VISA message session, caching each setting and sending
''' series-specific commands only when a value changes. Callers set rm, PCRSeries and, for serial
''' links, baudrate before Connect. Connect opens the session, configures the interface, identifies
''' the instrument and rejects a model that does not match the chosen series. Commands go through
''' WritePCR, which discards errors, and queries go through GetQueryInstr, which returns an empty
''' string on failure. Connection state is mirrored on the main form's status indicator.
''' </summary>
Public Class PCRInstr

    Public Enum PcrSeriesEnum
        PCR_L
        PCR_W
        PCR_LA
        PCR_M
        PCR_LE
    End Enum

    '_____________________________________________________________________________________________

    Private cVoltRange As Double
    ''' <summary>
    ''' cVoltRange, cVolt, cFreq and cOutput hold the last value sent, and the setters compare
    ''' against them to skip repeated writes. They start at zero or False, so a first setting of 0
    ''' sends nothing unless forcedSetValue is True.
    ''' </summary>
    Private cVolt As Double
    Private cFreq As Double
    Private cOutput As Boolean

    Private cbaudrate As Integer
    Private cconnected As Boolean = False
    ''' <summary>
    ''' Chooses both the command dialect and how Connect parses the identification reply. It
    ''' defaults to PCR_L, the first enum member.
    ''' </summary>
    Private cPcrSeries As PcrSeriesEnum

    Private cManufacture As String
    Private cModel As String
    Private cSerial As String
    Private cVersion As String

    ''' <summary>
    ''' Connect also stores this session in ClassCommonValiable.instrPCR, so other code writes to
    ''' the same session.
    ''' </summary>
    Public instr As Ivi.Visa.Interop.IMessage
    ''' <summary>
    ''' Nothing here creates rm, so it must be assigned before Connect, or rm.Open throws and
    ''' Connect reports an error.
    ''' </summary>
    Public rm As Ivi.Visa.Interop.ResourceManager

    ''' <summary>
    ''' When True, every setter writes its command even if the value equals the cached one, which
    ''' lets all settings be sent to the instrument again.
    ''' </summary>
    Public forcedSetValue As Boolean

    '____________________________________________________________________________________

    Public Sub Connect(ByVal sVisaResource As String)
        Try

            instr = rm.Open(sVisaResource, Ivi.Visa.Interop.AccessMode.NO_LOCK, 3000, "")
            ClassCommonValiable.instrPCR = instr
            ' Line feed (&HA) ends each read, which matches the Lf that WritePCR and GetQueryInstr
            ' append to every command.
            instr.TerminationCharacter = &HA
            instr.TerminationCharacterEnabled = True
            instr.SendEndEnabled = True

            Select Case instr.HardwareInterfaceType
                Case Ivi.Visa.Interop.HardwareInterfaceType.INTF_GPIB
                    Dim iGPIB As Ivi.Visa.Interop.IGpib = instr
                    iGPIB.RepeatAddressingEnabled = True
                    iGPIB.UnaddressingEnabled = False
                ' Uses cbaudrate, so baudrate must be set before Connect. The link runs 8 data
                ' bits, one stop bit, no parity and XON/XOFF, with the termination character
                ' ending transfers both ways.
                Case Ivi.Visa.Interop.HardwareInterfaceType.INTF_ASRL
                    Dim sSerial As Ivi.Visa.Interop.ISerial = instr
                    sSerial.BaudRate = cbaudrate
                    sSerial.DataBits = 8
                    sSerial.StopBits = Ivi.Visa.Interop.SerialStopBits.ASRL_STOP_ONE
                    sSerial.Parity = Ivi.Visa.Interop.SerialParity.ASRL_PAR_NONE
                    sSerial.FlowControl = Ivi.Visa.Interop.SerialFlowControl.ASRL_FLOW_XON_XOFF
                    sSerial.EndOut = Ivi.Visa.Interop.SerialEndConst.ASRL_END_TERMCHAR
                    sSerial.EndIn = Ivi.Visa.Interop.SerialEndConst.ASRL_END_TERMCHAR
                Case Ivi.Visa.Interop.HardwareInterfaceType.INTF_TCPIP
                    Dim sTcpip As Ivi.Visa.Interop.ITcpipInstr = instr
                Case Ivi.Visa.Interop.HardwareInterfaceType.INTF_USB
                    Dim iUsb As Ivi.Visa.Interop.IUsb = instr
            End Select

            ' L and W use CLS and IDN? without asterisks and answer "model version manufacturer"
            ' separated by spaces. LA, M and LE use *CLS and *IDN? and answer with comma-separated
            ' fields: manufacturer, model, an unused field, then version.
            Select Case Me.cPcrSeries
                Case PcrSeriesEnum.PCR_L
                    WritePCR("CLS")
                    Dim TmpString As String = GetQueryInstr("IDN?")
                    ' GetQueryInstr returns "" on any error, so a timeout surfaces as Msg040. A
                    ' reply with too few fields throws an index exception, which the same Catch
                    ' handles.
                    If TmpString = "" Then Throw New Exception(My.Resources.Resources.Msg040)
                    Dim TmpArr() As String = Split(TmpString, " ")
                    cModel = TmpArr(0)
                    cVersion = TmpArr(1)
                    cManufacture = TmpArr(2)
                    ' "LA" and "LE" both contain "L", so each check tests every series substring.
                    ' For example, model "500LE" contains L and LE, fails this check and passes
                    ' only the PCR_LE one.
                    If Not (cModel.Contains("L") And Not cModel.Contains("LA") And Not cModel.Contains("W") And Not cModel.Contains("M") And Not cModel.Contains("LE")) Then
                        Throw New Exception(My.Resources.Resources.Msg037 & cModel)
                    End If
                Case PcrSeriesEnum.PCR_W
                    WritePCR("CLS")
                    Dim TmpString As String = GetQueryInstr("IDN?")
                    If TmpString = "" Then Throw New Exception(My.Resources.Resources.Msg040)
                    Dim TmpArr() As String = Split(TmpString, " ")
                    cModel = TmpArr(0)
                    cVersion = TmpArr(1)
                    cManufacture = TmpArr(2)
                    If Not (Not cModel.Contains("L") And Not cModel.Contains("LA") And cModel.Contains("W") And Not cModel.Contains("M") And Not cModel.Contains("LE")) Then
                        Throw New Exception(My.Resources.Resources.Msg035 & cModel)
                    End If
                Case PcrSeriesEnum.PCR_LA
                    WritePCR("*CLS")
                    Dim TmpString As String = GetQueryInstr("*IDN?")
                    If TmpString = "" Then Throw New Exception(My.Resources.Resources.Msg040)
                    Dim TmpArr() As String = Split(TmpString, ",")
                    cManufacture = TmpArr(0)
                    cModel = TmpArr(1)
                    cVersion = TmpArr(3)
                    If Not (cModel.Contains("L") And cModel.Contains("LA") And Not cModel.Contains("W") And Not cModel.Contains("M") And Not cModel.Contains("LE")) Then
                        Throw New Exception(My.Resources.Resources.Msg038 & cModel)
                    End If
                Case PcrSeriesEnum.PCR_M
                    WritePCR("*CLS")
                    Dim TmpString As String = GetQueryInstr("*IDN?")
                    If TmpString = "" Then Throw New Exception(My.Resources.Resources.Msg040)
                    Dim TmpArr() As String = Split(TmpString, ",")
                    cManufacture = TmpArr(0)
                    cModel = TmpArr(1)
                    cVersion = TmpArr(3)
                    If Not (Not cModel.Contains("L") And Not cModel.Contains("LA") And Not cModel.Contains("W") And cModel.Contains("M") And Not cModel.Contains("LE")) Then
                        Throw New Exception(My.Resources.Resources.Msg039 & cModel)
                    End If
                Case PcrSeriesEnum.PCR_LE
                    WritePCR("*CLS")
                    Dim TmpString As String = GetQueryInstr("*IDN?")
                    If TmpString = "" Then Throw New Exception(My.Resources.Resources.Msg040)
                    Dim TmpArr() As String = Split(TmpString, ",")
                    cManufacture = TmpArr(0)
                    cModel = TmpArr(1)
                    cVersion = TmpArr(3)
                    If Not (cModel.Contains("L") And Not cModel.Contains("LA") And Not cModel.Contains("W") And Not cModel.Contains("M") And cModel.Contains("LE")) Then
                        Throw New Exception(My.Resources.Resources.Msg036 & cModel)
                    End If
            End Select

            ' Reached only after identification succeeds. The resource name is then saved to user
            ' settings at once.
            cconnected = True
            frmmain.tst_PCROnlineIndicator.Text = "Online"
            frmmain.tst_PCROnlineIndicator.BackColor = Color.LimeGreen
            My.Settings.ConnectedPcrVisaResourceName = sVisaResource
            My.Settings.Save()

        Catch ex As Exception
            ' Disconnect sets the indicator to Offline, so the Error text is written after it to
            ' remain visible.
            cconnected = False
            ' Close the session this attempt opened, so that a retry does not leave it open.
            Disconnect()
            frmmain.tst_PCROnlineIndicator.Text = "Error"
            frmmain.tst_PCROnlineIndicator.BackColor = Color.OrangeRed
            MessageBox.Show(My.Resources.Resources.Msg002 & vbNewLine & ex.Message, My.Resources.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing before the first Connect. Close errors are ignored and instr is kept, so once a
    ''' session object exists the indicator ends Offline.
    ''' </summary>
    Public Sub Disconnect()
        If instr Is Nothing Then Exit Sub
        Try
            instr.Close()
        Catch ex As Exception
        End Try
        cconnected = False
        frmmain.tst_PCROnlineIndicator.Text = "Offline"
        frmmain.tst_PCROnlineIndicator.BackColor = Color.Gray
    End Sub

    ''' <summary>
    ''' Appends a line feed and discards any exception, so a failed write is silent and the caller's
    ''' cached value has still changed.
    ''' </summary>
    Public Sub WritePCR(ByVal sCommand As String)
        Try
            instr.WriteString(sCommand & ControlChars.Lf)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads at most 1024 bytes, ending at the termination character. Any write or read failure,
    ''' such as a timeout, gives "".
    ''' </summary>
    Public Function GetQueryInstr(ByVal sQuery As String) As String
        Try
            instr.WriteString(sQuery & ControlChars.Lf)
            Return instr.ReadString(1024)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    '_____________________________________________________________________________________________

    Public Property VoltRange As Integer
        Get
            Return Me.cVoltRange
        End Get
        Set(ByVal Value As Integer)
            ' The cache is updated before writing, and WritePCR never reports failure, so after a
            ' failed write the cache can differ from the instrument.
            If (Value <> Me.cVoltRange) Or (Me.forcedSetValue) Then
                Me.cVoltRange = Value
                Select Case Me.cPcrSeries
                    Case PCRInstr.PcrSeriesEnum.PCR_L, PCRInstr.PcrSeriesEnum.PCR_W, PCRInstr.PcrSeriesEnum.PCR_LA
                        ' L, W and LA have two ranges: above 152.5 selects range 1, so 300 gives
                        ' "range 1" and 100 gives "range 0". M and LE receive the number itself,
                        ' for example "VOLTage:RANGe 300".
                        If Me.cVoltRange > 152.5 Then
                            WritePCR("range 1")
                        Else
                            WritePCR("range 0")
                        End If
                    Case PCRInstr.PcrSeriesEnum.PCR_M, PCRInstr.PcrSeriesEnum.PCR_LE
                        WritePCR("VOLTage:RANGe " & Me.cVoltRange)
                End Select
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter converts the stored Double to Integer. The setter sends "fset 60" for L, W or LA
    ''' and "freq 60" for M or LE.
    ''' </summary>
    Public Property Freq As Integer
        Get
            Return cFreq
        End Get
        Set(ByVal Value As Integer)
            If (Value <> Me.cFreq) Or (Me.forcedSetValue) Then
                Me.cFreq = Value
                Select Case Me.cPcrSeries
                    Case PCRInstr.PcrSeriesEnum.PCR_L, PCRInstr.PcrSeriesEnum.PCR_W, PCRInstr.PcrSeriesEnum.PCR_LA
                        WritePCR("fset " & Me.cFreq)
                    Case PCRInstr.PcrSeriesEnum.PCR_M, PCRInstr.PcrSeriesEnum.PCR_LE
                        WritePCR("freq " & Me.cFreq)
                End Select
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the Freq pattern: 100 becomes "vset 100" or "volt 100".
    ''' </summary>
    Public Property OutputVoltage As Integer
        Get
            Return cVolt
        End Get
        Set(ByVal Value As Integer)
            If (Value <> Me.cVolt) Or (Me.forcedSetValue) Then
                Me.cVolt = Value
                Select Case Me.cPcrSeries
                    Case PCRInstr.PcrSeriesEnum.PCR_L, PCRInstr.PcrSeriesEnum.PCR_W, PCRInstr.PcrSeriesEnum.PCR_LA
                        WritePCR("vset " & Me.cVolt)
                    Case PCRInstr.PcrSeriesEnum.PCR_M, PCRInstr.PcrSeriesEnum.PCR_LE
                        WritePCR("volt " & Me.cVolt)
                End Select
            End If
        End Set
    End Property

    Public Property Output As Boolean
        Get
            ' Each read queries the instrument instead of returning only the cache.
            Dim sReply As String
            Select Case Me.cPcrSeries
                Case PCRInstr.PcrSeriesEnum.PCR_L, PCRInstr.PcrSeriesEnum.PCR_W, PCRInstr.PcrSeriesEnum.PCR_LA
                    sReply = GetQueryInstr("OUT?")
                Case PCRInstr.PcrSeriesEnum.PCR_M, PCRInstr.PcrSeriesEnum.PCR_LE
                    sReply = GetQueryInstr("OUTP?")
                Case Else
                    ' The number 0 converts to the string "0", so an out-of-range series reads as
                    ' False.
                    sReply = 0
            End Select
            ' "0" is tested after "1", so a reply containing both reads False, and a reply
            ' containing neither, such as "" after a failed query, returns the cached state.
            If sReply.Contains("1") Then Me.cOutput = True
            If sReply.Contains("0") Then Me.cOutput = False
            Return cOutput
        End Get
        Set(ByVal Value As Boolean)
            If (Value <> Me.cOutput) Or Me.forcedSetValue Then
                Me.cOutput = Value
                Dim sState As String
                If Value = True Then
                    sState = "ON"
                Else
                    sState = "OFF"
                End If
                Select Case Me.cPcrSeries
                    Case PCRInstr.PcrSeriesEnum.PCR_L, PCRInstr.PcrSeriesEnum.PCR_W, PCRInstr.PcrSeriesEnum.PCR_LA
                        WritePCR("OUT " & sState)
                    Case PCRInstr.PcrSeriesEnum.PCR_M, PCRInstr.PcrSeriesEnum.PCR_LE
                        WritePCR("OUTP " & sState)
                End Select
            End If
        End Set
    End Property

    Public Property PCRSeries As PcrSeriesEnum
        Get
            Return Me.cPcrSeries
        End Get
        Set(ByVal Value As PcrSeriesEnum)
            ' Sends nothing to the instrument. It changes the dialect of later commands and the
            ' parsing used by the next Connect.
            If Value <> Me.cPcrSeries Then
                Me.cPcrSeries = Value
            End If
        End Set
    End Property

    Public Property baudrate() As Integer
        Get
            Return Me.cbaudrate
        End Get
        Set(ByVal Value As Integer)
            ' Only Connect applies this, and only on serial interfaces, so a change while
            ' connected takes effect at the next Connect.
            If (Value <> Me.cbaudrate) Then
                Me.cbaudrate = Value
            End If
        End Set
    End Property

    Public ReadOnly Property connected() As Boolean
        Get
            Return Me.cconnected
        End Get
    End Property

    Public ReadOnly Property Manufacture() As String
        Get
            Return Me.cManufacture
        End Get
    End Property

    Public ReadOnly Property Model() As String
        Get
            Return Me.cModel
        End Get
    End Property

    Public ReadOnly Property Serial_Number() As String
        Get
            Return Me.cSerial
        End Get
    End Property

    Public ReadOnly Property Version() As String
        Get
            Return Me.cVersion
        End Get
    End Property

End Class
