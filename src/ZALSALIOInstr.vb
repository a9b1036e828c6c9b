Imports System.Runtime.InteropServices
Imports System.Threading.Thread
Imports SD010_ZALSALIO.ClassCommonValiable


Public Class ZALSALIOInstr

    Public cconnected As Boolean = False
    Public instr1 As Ivi.Visa.Interop.IMessage
    Public rm As Ivi.Visa.Interop.ResourceManager
    Public forcedSetValue As Boolean

    '-----------------------------------------------------------------
    '   Enum definition
    '-----------------------------------------------------------------
    Enum syncmodeEnum
        Off
        Volt
        Current
    End Enum

    'add 12.11
    Enum ScalingEnum
        '0: x_OFF, 1: CT, 2: PT, 3:BOTH
        off = 0
        ct = 1
        pt = 2
        both = 3

    End Enum


    '-----------------------------------------------------------------
    '    ZALSALIO Internal Properties definition
    '-----------------------------------------------------------------
    Private cArrayVRange(1) As String
    Private cArrayIRange(11) As String

    Private cVoltRange As Double
    Private cVoltRangeID As Integer
    Private cCurrRange As Double
    Private cCurrRangeID As Integer
    Private cVoltRangeAuto As Boolean
    Private cCurrRangeAuto As Boolean
    Private cLPF As Boolean = False
    Private cFreqFilter As Boolean = True
    Private cAveCount As Integer
    Private cScaling As ScalingEnum
    Private cVoltScaling As Boolean
    Private cCurrScaling As Boolean    'add 12.11
    Private cCtRatio As Integer
    Private cPtratio As Integer
    Private cSync As syncmodeEnum
    Private cContinuousMode As Boolean
    Private cRefreshrate As Double
    ''' <summary>
    ''' The defaults are 0 h, 1 min, 0 s. Index 3 is never sent.
    ''' </summary>
    Private cIntegTime() As Integer = {0, 1, 0, 0} 'add 1 element due to avoid a crushed problem.
    Private cIntegStart As Boolean
    Private cIntegTimer As Boolean
    Private cIntegReset As Boolean

    '-----------------------------------------------------------------
    '    ZALSALIO Measuremnt Values Properties definition
    '-----------------------------------------------------------------
    Private cVolt As Double
    Private cCurr As Double
    Private cPower As Double
    Private cVA As Double
    Private cPF As Double
    Private cvar As Double
    Private cFreq As Double
    Private cdeg As Double
    Private cVoltPk As Double
    Private cCurrPk As Double
    Private cVoltCF As Double
    Private cCurrCF As Double
    Private cIntegPow As Double
    Private cIntegCurr As Double
    Private cIntegCurr_N As Double
    Private cElapsedIntegTime As Double
    Private cAveragePower As Double
    Private cManufacture As String
    Private cModel As String
    Private cSerial As String
    Private cVersion As String

    Public MaximumCurrentRangeID As Integer


    ''' <summary>
    ''' This is set to True after a successful fetch or waveform read, and cleared by
    ''' DataVaridFlagClear or a failed waveform read.
    ''' </summary>
    Public cDataValidFrag As Boolean
    Public VoltWaves() As Double
    Public CurrWaves() As Double


    '-----------------------------------------------------------------
    '    ZALSALIO Basic Control Methods definition
    '-----------------------------------------------------------------

    Sub ZALSALIOInitialze()
        ' These setters send commands only when connected. Before Connect they just set the cached
        ' values.
        Me.AveCount = 1
        Me.IntegStart = False
        Me.IntegReset = True
        Me.Refreshrate = 0.5    'for initially setting
        Me.ContinuousMode = False

        ' Scaling already defaults to off, so without forcedSetValue this assignment sends
        ' nothing.
        Scaling = ScalingEnum.off
    End Sub

    ''' <summary>
    ''' rm must be set before this is called; it is not created here. All errors, including an
    ''' unexpected instrument, end in the catch below. They are reported to the user there, not
    ''' thrown to the caller.
    ''' </summary>
    Public Sub Connect(ByVal sVisaResource As String)
        '-------------------------------------------------------------
        '   Connect method
        '
        '   sVisaResource: Visa Resource Name
        '
        '-------------------------------------------------------------

        Dim sStr() As String
        Dim str As String
        Dim sSerial As Ivi.Visa.Interop.ISerial
        Dim iGPIB As Ivi.Visa.Interop.IGpib

        ' The session is opened with NO_LOCK and an open timeout of 3000 ms. Exclusive locking is
        ' done per query in GetQueryZALSALIO.
        Try
            'needs to chage to a normal lock mode For the initial opening operaton.
            instr1 = rm.Open(sVisaResource, Ivi.Visa.Interop.AccessMode.NO_LOCK, 3000, "")
            ClassCommonValiable.instrZALSALIO = instr1

            '  set Resource timeout period
            instr1.Timeout = 3000

            '  set Resource Terminal Character
            instr1.TerminationCharacter = &HA
            instr1.TerminationCharacterEnabled = True
            instr1.SendEndEnabled = True

            '  set for different type
            Select Case instr1.HardwareInterfaceType

                Case Ivi.Visa.Interop.HardwareInterfaceType.INTF_GPIB
                    iGPIB = instr1
                    ' Repeat addressing on and unaddressing off apply only to GPIB sessions.
                    iGPIB.RepeatAddressingEnabled = True
                    iGPIB.UnaddressingEnabled = False

                Case Ivi.Visa.Interop.HardwareInterfaceType.INTF_ASRL
                    sSerial = instr1
                    ' The serial line is 38400 baud, 8 data bits, no parity, 1 stop bit, with
                    ' XON/XOFF flow control. Frames end on the termination character in both
                    ' directions.
                    sSerial.BaudRate = 38400
                    sSerial.DataBits = 8
                    sSerial.StopBits = Ivi.Visa.Interop.SerialStopBits.ASRL_STOP_ONE
                    sSerial.Parity = Ivi.Visa.Interop.SerialParity.ASRL_PAR_NONE
                    sSerial.FlowControl = Ivi.Visa.Interop.SerialFlowControl.ASRL_FLOW_XON_XOFF
                    sSerial.EndOut = Ivi.Visa.Interop.SerialEndConst.ASRL_END_TERMCHAR
                    sSerial.EndIn = Ivi.Visa.Interop.SerialEndConst.ASRL_END_TERMCHAR

                Case Ivi.Visa.Interop.HardwareInterfaceType.INTF_TCPIP
                    Dim tcpip As Ivi.Visa.Interop.ITcpipInstr = instr1

                Case Ivi.Visa.Interop.HardwareInterfaceType.INTF_USB
                    Dim usb As Ivi.Visa.Interop.IUsb = instr1

            End Select

            instr1.WriteString("*CLS" & vbLf)     'Clear all Error's (WriteZALSALIO sends nothing until connected)

            '  identifying the instrument
            str = Me.GetQueryZALSALIO("*IDN?")

            ' An empty *IDN? reply means the query failed or timed out in GetQueryZALSALIO.
            If str = "" Then

                Throw New System.Exception(My.Resources.Msg040 & vbCrLf & My.Resources.Msg0011)

            Else
                'string have been returned from the instrument.
                sStr = Split(str, ",")

                ' The reply must have at least four comma-separated fields. A shorter reply throws
                ' here and is handled by the catch.
                cManufacture = sStr(0)
                cModel = sStr(1)
                cSerial = sStr(2)
                cVersion = sStr(3)

                'if the instrument is not ZALSALIO1000, get error.
                If cModel.Contains("ZALSALIO1000") = False Then

                    Throw New System.Exception(My.Resources.Msg034 & cModel)

                End If

            End If

            '  update operational flags
            cconnected = True

            'Confirm ZALSALIO is connect, change text and the BACKCOLOR on the statusbar
            frmmain.tst_ZALSALIOOnlineIndicator.Text = "Online"
            frmmain.tst_ZALSALIOOnlineIndicator.BackColor = Color.LimeGreen

            'store the resource name into the setting.
            My.Settings.ConnectedZalsalioVisaResourceName = sVisaResource
            My.Settings.Save()
        Catch Ex As Exception

            cconnected = False
            ' Close the session this attempt opened, so that a retry does not leave it open.
            Try
                instr1.Close()
            Catch
            End Try

            'change text and the BACKCOLOR on the statusbar
            frmmain.tst_ZALSALIOOnlineIndicator.Text = "Error"
            frmmain.tst_ZALSALIOOnlineIndicator.BackColor = Color.OrangeRed

            ' The VISA error text is matched on the code "80040011", which gets its own message
            ' instead of the raw exception text.
            If Ex.Message.ToString.Contains("80040011") = True Then
                MessageBox.Show(My.Resources.Msg001 & vbCrLf & My.Resources.Msg0012, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Else
                MessageBox.Show(My.Resources.Msg001 & vbCrLf & Ex.Message, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

        End Try

    End Sub

    ''' <summary>
    ''' This requires a session opened by Connect, because instr1 is Nothing until then.
    ''' </summary>
    Public Sub Disconnect()
        '-------------------------------------------------------------
        '   Disconnect method
        '-------------------------------------------------------------

        instr1.Close()
        cconnected = False

        'change text and the BACKCOLOR on the statusbar
        frmmain.tst_ZALSALIOOnlineIndicator.Text = "Offline"
        frmmain.tst_ZALSALIOOnlineIndicator.BackColor = Color.Gray

    End Sub

    Public Sub WriteZALSALIO(ByVal sCommand As String)
        '-------------------------------------------------------------
        '   WriteZALSALIO method
        '-------------------------------------------------------------

        '   do nothing if not connected
        If cconnected = False Then Exit Sub

        Try
            ' The LF appended here matches the termination character set in Connect.
            instr1.WriteString(sCommand & vbLf)
        Catch Ex As Exception
            ' Write errors are only logged to the console and never reach the caller.
            Console.WriteLine("WriteZALSALIO Error Command=" & sCommand)
        End Try

    End Sub

    Public Function GetQueryZALSALIO(ByVal sQuery As String) As String
        '-------------------------------------------------------------
        '   GetQueryZALSALIO method
        '
        '   returns string   query response
        '-------------------------------------------------------------
        Try
            ' Each query holds an exclusive lock for the whole write and read. This stops another
            ' caller from taking this reply. The lock is waited for up to 1000 ms.
            instr1.LockRsrc(Ivi.Visa.Interop.AccessMode.EXCLUSIVE_LOCK, 1000, "")
            instr1.WriteString(sQuery & vbLf)
            Return instr1.ReadString(1024)
        Catch Ex As Exception
            ' Every failure, including a timeout or a failed lock, is returned as an empty string.
            ' Callers test for "" or let the following conversion throw.
            Return ("")
        Finally
            Try
                instr1.UnlockRsrc()
            Catch
            End Try
        End Try

    End Function

    Public Function ListOfVranges() As String()
        '-------------------------------------------------------------
        '   ListOfVranges method
        '
        '   returns string array of all allowed voltage ranges
        '-------------------------------------------------------------

        cArrayVRange(0) = 150
        cArrayVRange(1) = 300

        Return (cArrayVRange)

    End Function

    Public Function ListOfIranges() As String()
        '-------------------------------------------------------------
        '   ListOfIranges method
        '
        '   returns string array of all allowed current ranges
        '
        '-------------------------------------------------------------
        Dim i As Integer

        '---ZALSALIO1000----
        '       'Added 12.18 according to ZALSALIO specificatiion.
        i = 0
        ' The Double constants are stored as strings in the current culture, as the range combo
        ' shows them; CurrRangeID sends the range with a point as decimal separator.
        cArrayIRange(i) = 0.005
        i += 1
        cArrayIRange(i) = 0.01
        i += 1
        cArrayIRange(i) = 0.02
        i += 1
        cArrayIRange(i) = 0.05
        i += 1
        cArrayIRange(i) = 0.1
        i += 1
        cArrayIRange(i) = 0.2
        i += 1
        cArrayIRange(i) = 0.5
        i += 1
        cArrayIRange(i) = 1
        i += 1
        cArrayIRange(i) = 2
        i += 1
        cArrayIRange(i) = 5
        i += 1
        cArrayIRange(i) = 10
        i += 1
        cArrayIRange(i) = 20

        Return (cArrayIRange)

    End Function

    ''' <summary>
    ''' The instr1 parameter hides the field of the same name. The timeout and ReadString use the
    ''' parameter, while WriteZALSALIO always writes through the field. Callers must therefore pass the
    ''' session opened by Connect.
    ''' </summary>
    Public Sub GetWaveData(ByVal instr1 As Ivi.Visa.Interop.IMessage, ByRef dWaveData_Volt() As Double, ByRef dWaveData_Curr() As Double)

        Dim szSwap As String
        Dim ss() As String
        Dim str() As String
        Dim i As Integer
        Dim cltSb As New System.Text.StringBuilder
        Dim Vs_lsb As Double    'ZALSALIO Ext value
        Dim Is_lsb As Double    'ZALSALIO Ext value

        ss = New String(0) {}
        str = New String(0) {}


        ' The full waveform transfer can take more than 10 seconds. The normal 3000 ms timeout is
        ' restored on both the success and the error paths.
        instr1.Timeout = 50000

        'Need to 10+ sec according to ZALSALIO Specification.
        Try
            ' Other code can read this flag to see that a waveform transfer is running. It is
            ' cleared on both the success and the error paths.
            ClassCommonValiable.g_IsRunning_GetWaveData = True

            ' The first request asks for 12800 points. Each later "WAVE? -1" requests the next
            ' chunk. Chunks are appended until one contains "END".
            Me.WriteZALSALIO("WAVE? 12800")
            szSwap = instr1.ReadString(200000)

            '-----------------------------------------------------------------------
            Do
                cltSb.Append(szSwap)

                If InStr(szSwap, "END") <> 0 Then
                    cltSb.Replace("END", "")    'Remove END mark
                    Exit Do
                Else
                    Me.WriteZALSALIO("WAVE? -1")
                    szSwap = instr1.ReadString(200000)
                End If

            Loop

            '"CONT", "13426_03C7,157F_FBC7", "0AE5_031C,02BE_05C1"  ...........

            cltSb.Replace("CONT", "")
            cltSb.Replace(vbCrLf, "")
            cltSb.Replace(vbLf, "")
            ss = Split(cltSb.ToString, ",")

            cltSb.Clear()
            '---------------------------------------------------------------
            '   obtain coefficients for voltage and current to engineering units
            '   examination of ZALSALIO response string shows these are the values that
            '   must be divided by 65536 to get to the coefficient applied to respective data
            '
            '　strSwap　= "00E8_49F3,000F_7078" 
            '    →divide by upper=65536 & lower=65536

            str = Split(ss(0), "_")
            ' The first comma field holds the volt and current coefficients, not a sample. That is
            ' why the loop below starts at index 1.
            Vs_lsb = Convert.ToInt32(str(0), 16) / 65536
            Is_lsb = Convert.ToInt32(str(1), 16) / 65536

            ' The arrays get ss.Length + 1 elements. Index 0 and the last two indexes are never
            ' written and stay 0.
            ReDim dWaveData_Volt((ss.Length))
            ReDim dWaveData_Curr((ss.Length))

            '   peel out voltage and current WAVE? data
            '   note first and last data points are from the previous and
            '   next cycles respectfully so dont use them

            For i = 1 To ss.Length - 2
                ' Each field must contain a "_" separator. A field without one makes str(1) throw;
                ' the catch then clears cDataValidFrag.
                str = Split(ss(i), "_")

                ' Each sample is four hex digits read as a signed 16-bit value. For example,
                ' "FBC7" gives 64455 − 65536 = −1081, which is then multiplied by the coefficient
                ' from the first field.
                dWaveData_Volt(i) = Convert.ToInt16(str(0), 16) * Vs_lsb
                dWaveData_Curr(i) = Convert.ToInt16(str(1), 16) * Is_lsb

            Next i

            ClassCommonValiable.g_IsRunning_GetWaveData = False
        Catch ex As Exception

            ClassCommonValiable.g_IsRunning_GetWaveData = False
            cDataValidFrag = False
            instr1.Timeout = 3000
            MsgBox(ex.Message)
            Exit Sub

        End Try

        instr1.Timeout = 3000
        cDataValidFrag = True
       
    End Sub

    Public Sub GetMeasValues()
        '-------------------------------------------------------------
        '   GetMeasValues method
        '
        '-------------------------------------------------------------
        Dim qMask, qStatus As Short
        Dim ss() As String
        Dim MeasStopwatch As New Stopwatch
        Dim TimeOut As Integer

        Try
            '   make sure the continuous mode  is off
            If ContinuousMode = True Then ContinuousMode = False

            '   set the timeout period for the instrument
            TimeOut = 2000
            instr1.Timeout = 30000 '30 Sec

            '   set up the instrument to do a sweep
            Me.WriteZALSALIO("INIT")

            MeasStopwatch.Start()
            '   wait at least TimeOut for the Sweep operation to complete

            Do

                ' An empty reply makes CShort throw. The catch below logs it, and execution falls
                ' through to the fetch without waiting for the sweep to finish.
                qStatus = CShort(Me.GetQueryZALSALIO("STAT:OPER:COND?"))

                Sleep(50)
                ' The sweep wait is limited to 2000 ms. On timeout the sub returns before the
                ' fetch, so the previous values are kept.
                If MeasStopwatch.Elapsed.TotalMilliseconds > TimeOut Then
                    '   waiting for over TimeOut msec
                    '   allow at least TimeOut + TimeOut_margin msec
                    MeasStopwatch.Stop()
                    instr1.Timeout = 3000
                    Exit Sub
                End If
            Loop While (qStatus And 16) = &H10
            MeasStopwatch.Stop()
            instr1.Timeout = 3000

        Catch Ex As Exception
            Console.WriteLine("Public Sub GetMeasValues()で " & Err.ToString & " が発生しました")
            If instr1 IsNot Nothing Then instr1.Timeout = 3000
        End Try

        Try
            'Get the measument values
            ss = Split(Me.GetQueryZALSALIO("FETC?"), ",")

            ' The FETC? fields are, in order: voltage, current, power, elapsed integration time
            ' and integrated power. The strings are converted to Double on assignment. A missing
            ' or empty field throws, and then cDataValidFrag is not set.
            cVolt = ss(0)
            cCurr = ss(1)

            cPower = ss(2)
            cElapsedIntegTime = ss(3)
            cIntegPow = ss(4)

            cCurrPk = Me.GetQueryZALSALIO("FETC:CURR:AMPL:MAX?")
            cFreq = Me.GetQueryZALSALIO("FETC:FREQ?")

            'VolttageCrestFactor automatically changed by voltage range change on SCPI.
            cVoltCF = Me.GetQueryZALSALIO("FETC:VOLT:CRES?")

            cVoltRange = Me.GetQueryZALSALIO("SENS:VOLT:RANG?")
            cCurrRange = Me.GetQueryZALSALIO("SENS:CURR:RANG?")

            cDataValidFrag = True
        Catch Ex As Exception
            Console.WriteLine("Error:GetMeasValues: " & Ex.Message)
        End Try


        '   assume at this point that the instrument has completed
        '   it's Sweep and the data can be fetched

        '   note: GetMeasValues method can be slow to retrieve the array of
        '   sweep data from the instrument depending on what VisaResourceName
        '   was used in the Connect method so the TimeOut in the Connect method
        '   should allow for 20 seconds for these tranfers


    End Sub

    Public Sub GetMeasValues_IEC()
        '-------------------------------------------------------------
        '   GetMeasValues method
        '-------------------------------------------------------------
        Dim ss() As String
        Dim str As String

        'Make sure the continuous mode is on
        If ContinuousMode = False Then ContinuousMode = True

        Try
            'Get the measument values
            str = Me.GetQueryZALSALIO("FETC?")

            'Do nothing, until STR is not Nothing
            If str <> "" Then
                ss = Split(str, ",")

                cVolt = ss(0)
                cCurr = ss(1)
                cPower = ss(2)

                '   these get reset to only returniing the new data.
                '   aaccumulatethtvalues in the caller to get whole
                '   sweep results
                cElapsedIntegTime = ss(3)
                ' The average power is calculated below as IntegPow × 3600 / elapsed seconds. For
                ' example, 0.5 Wh over 1800 s gives 1 W. An elapsed time of 0 gives Infinity or
                ' NaN in Double arithmetic, not an exception.
                cIntegPow = ss(4)

                '２分子のインテグ値から平均電力を計算するロジック
                cAveragePower = cIntegPow * (3600 / cElapsedIntegTime)

                cDataValidFrag = True
            End If
        Catch ex As Exception
            MessageBox.Show("Error:GetMeasValues_IEC62301Test: " & ex.Message)
        End Try

    End Sub

    Public Sub DataVaridFlagClear()
        '---------------------------------------------------------
        '   Sub Routine to clear the Data Vailded flag
        '---------------------------------------------------------
        cDataValidFrag = False

    End Sub

    '-----------------------------------------------------------------
    '    ZALSALIO Properties definition
    '-----------------------------------------------------------------
    Public Property VoltRangeID() As Integer

        Get
            Return cVoltRangeID
        End Get
        Set(ByVal Value As Integer)
            cVoltRangeID = Value
            ' cArrayVRange is filled only by ListOfVranges, which must have run first. The valid
            ' index range is 0 to 1. The index is stored even in auto range, but the instrument is
            ' told only in manual range.
            cVoltRange = cArrayVRange(cVoltRangeID)

            'need?
            If cVoltRangeAuto = True Then Exit Property

            'set the instrument to the manual ranging value
            Me.WriteZALSALIO("SENS:VOLT:RANG " & cArrayVRange(cVoltRangeID))

        End Set

    End Property

    Public Property CurrRangeID() As Integer
        Get
            Return cCurrRangeID
        End Get
        Set(ByVal Value As Integer)
            cCurrRangeID = Value
            ' cArrayIRange is filled only by ListOfIranges, which must have run first. The valid
            ' index range is 0 to 11; other values throw IndexOutOfRangeException.
            cCurrRange = cArrayIRange(cCurrRangeID)

            'Do Autoranging?
            If cCurrRangeAuto = True Then Exit Property

            'set the instrument for manual ranging 
            Me.WriteZALSALIO("SENS:CURR:RANG " & cCurrRange.ToString(Globalization.CultureInfo.InvariantCulture))

        End Set

    End Property

    '------------------------------------------------------------------
    '   Voltage Ragen Auto Properties
    '

    Public Property VoltRangeAuto() As Boolean
        Get
            Return cVoltRangeAuto
        End Get
        Set(ByVal Value As Boolean)
            ' Unlike CurrRangeAuto, this setter always sends, even when the value is unchanged.
            cVoltRangeAuto = Value
            'Value Check

            Select Case cVoltRangeAuto
                Case True   'Auto
                    Me.WriteZALSALIO("SENS:VOLT:RANG:AUTO ON")

                Case False  'manual

                    Me.WriteZALSALIO("SENS:VOLT:RANG:AUTO OFF")  'Change Mode?

            End Select
        End Set

    End Property

    Public Property CurrRangeAuto() As Boolean
        '------------------------------------------------------------------
        '   Current Range Auto Properties
        '

        Get
            Return cCurrRangeAuto
        End Get
        Set(ByVal Value As Boolean)

            'If the value is the same or the forcedSetvalue is false and the value is the same 
            'we do not execute the following program.
            If value = cCurrRangeAuto And forcedSetValue = False Then Exit Property

            ' If the value is unchanged, the setter returns without sending unless forcedSetValue
            ' is True. Setting forcedSetValue resends the cached settings to the instrument.
            cCurrRangeAuto = Value
            'Value Check

            Select Case cCurrRangeAuto
                Case True   'Auto manual we do not do anything.

                    Me.WriteZALSALIO("SENS:CURR:RANG:AUTO ON")

                Case False  'manual change mode on SCPI

                    Me.WriteZALSALIO("SENS:CURR:RANG:AUTO OFF")  'Change Mode?

            End Select
        End Set

    End Property

    '------------------------------------------------------------------
    '   LPF
    '
    Public Property LPF() As Boolean
        Get
            Return cLPF
        End Get
        Set(ByVal Value As Boolean)
            cLPF = Value
            'Value Check

            Select Case cLPF
                Case True

                    Me.WriteZALSALIO("SENS:FILT:LINE ON")

                Case False

                    Me.WriteZALSALIO("SENS:FILT:LINE OFF")  'Change Mode?

            End Select
        End Set

    End Property

    Public Property FreqFilter() As Boolean
        Get
            Return cFreqFilter
        End Get
        Set(ByVal Value As Boolean)

            'If the value is the same or the forcedSetvalue is false and the value is the same 
            'we do not execute the following program.
            If value = cFreqFilter And forcedSetValue = False Then Exit Property

            cFreqFilter = Value
            'Value Check

            Select Case cFreqFilter
                Case True

                    Me.WriteZALSALIO("SENS:FILT:FREQ ON")

                Case False

                    Me.WriteZALSALIO("SENS:FILT:FREQ OFF")  'Change Mode?

            End Select
        End Set

    End Property

    Public Property Scaling() As ScalingEnum
        '------------------------------------------------------------------
        '   Scaling
        '
        '    we need to implement the optimization between Scaling and comoun coutn settings
        '-----------------------------------------------------------------
        Get
            Return cScaling
        End Get
        Set(ByVal Value As ScalingEnum)

            ' Only the instrument's scaling flags are sent here. cVoltScaling and cCurrScaling,
            ' which the formatting uses, are not updated.
            If value = cscaling And forcedSetValue = False Then Exit Property

            cScaling = Value
            'Value Check
            Select Case cScaling
                '0: x_OFF, 1: CT, 2: PT, 3:BOTH
                Case ScalingEnum.off
                    Me.WriteZALSALIO("SENS:CURR:SCAL OFF")
                    Me.WriteZALSALIO("SENS:VOLT:SCAL OFF")
                Case ScalingEnum.pt
                    Me.WriteZALSALIO("SENS:CURR:SCAL OFF")
                    Me.WriteZALSALIO("SENS:VOLT:SCAL ON")
                Case ScalingEnum.ct
                    Me.WriteZALSALIO("SENS:CURR:SCAL ON")
                    Me.WriteZALSALIO("SENS:VOLT:SCAL OFF")
                Case ScalingEnum.both
                    Me.WriteZALSALIO("SENS:CURR:SCAL ON")
                    Me.WriteZALSALIO("SENS:VOLT:SCAL ON")

            End Select
        End Set
    End Property

    Public Property CtRatio() As Integer
        '------------------------------------------------------------------
        '   Scaling CT Ratio
        '-----------------------------------------------------------------
        Get
            Return cCtRatio
        End Get
        Set(ByVal Value As Integer)

            If value = cCtRatio And forcedSetValue = False Then Exit Property

            cCtRatio = Value
            'Value Check

            'Change CTRatio
            Me.WriteZALSALIO("SENS:CURR:SCAL:CTR " & cCtRatio)

        End Set
    End Property

    Public Property Ptratio() As Integer
        '------------------------------------------------------------------
        '   Scaling PT Ratio
        '-----------------------------------------------------------------
        Get
            Return cPtratio
        End Get
        Set(ByVal Value As Integer)

            If value = cPtratio And forcedSetValue = False Then Exit Property

            cPtratio = Value
            'Value Check

            'Change PTRatio
            Me.WriteZALSALIO("SENS:VOLT:SCAL:PTR " & cPtratio)
        End Set


    End Property

    Public Property Refreshrate() As Double
        '------------------------------------------------------------------
        '   Refresh Rate
        '-----------------------------------------------------------------
        Get
            Return cRefreshrate
        End Get
        Set(ByVal Value As Double)

            If value = cRefreshrate And forcedSetValue = False Then Exit Property

            cRefreshrate = Value

            ' Sent with a point as decimal separator whatever the locale, e.g. "0.5".
            Me.WriteZALSALIO("SENS:UPD:CYCL " & cRefreshrate.ToString(Globalization.CultureInfo.InvariantCulture))

        End Set


    End Property

    Public Property Sync() As Double
        '------------------------------------------------------------------
        '   Sync
        '
        '    'Please define the synchronous mode
        'OFF: Freerun
        'Volt: Synchronize to Voltage
        'Current: Synchronize to Current
        '-----------------------------------------------------------------
        Get
            Return cSync
        End Get
        Set(ByVal Value As Double)
            ' The value is compared with the enum as a number. Values other than 0, 1 and 2 are
            ' stored, but no command is sent for them.
            If value = cSync And forcedSetValue = False Then Exit Property

            cSync = Value
            'Value Check
            Select Case cSync
                Case syncmodeEnum.Off

                    Me.WriteZALSALIO("SENS:SYNC OFF")

                Case syncmodeEnum.Volt

                    Me.WriteZALSALIO("SENS:SYNC VOLT")

                Case syncmodeEnum.Current

                    Me.WriteZALSALIO("SENS:SYNC CURR")

            End Select
        End Set
    End Property

    Public Property AveCount() As Integer
        '------------------------------------------------------------------
        '   AveCount()
        '
        '   each cycle prior to displaying measurement values, the ZALSALIO Ave value
        '   data times are averaged over the number of times prior to
        '   displaying values.
        '
        '-----------------------------------------------------------------
        Get
            Return cAveCount
        End Get
        Set(ByVal Value As Integer)

            If value = cAveCount And forcedSetValue = False Then Exit Property


            cAveCount = Value
            Me.WriteZALSALIO("SENS:AVER:COUN " & cAveCount)


        End Set
    End Property

    '------------------------------------------------------------------
    '   Integ 
    '
    '   Description:    following properties find and set the ZALSALIO 
    '                   integration values.
    '
    '   IntegTime(0)    Hour
    '   IntegTime(1)    min
    '   IntegTime(2)    sec
    '------------------------------------------------------------------
    Default Public Property IntegTime(ByVal index As Integer) As Double

        Get

            Return cIntegTime(index)
        End Get

        Set(ByVal Value As Double)

            ' The value is only cached here. SetIntegTime sends hours, minutes and seconds
            ' together. Assigning to the Integer array rounds to the nearest even value, so 2.5
            ' becomes 2.
            If cIntegTime(index) = value And forcedSetValue = False Then Exit Property

            cIntegTime(index) = Value

        End Set

    End Property

    Public Sub SetIntegTime()

        ' All three fields must be set before this call, because they are sent as one command.
        Me.WriteZALSALIO("INTEG:TIM:COUN " & cIntegTime(0) & "," & cIntegTime(1) & "," & cIntegTime(2))

        Console.WriteLine("INTEG:TIM:COUN " & cIntegTime(0) & "," & cIntegTime(1) & "," & cIntegTime(2))

    End Sub

    '-------------------------------------------------------------------------
    '   ContinuousMode
    '-------------------------------------------------------------------------
    Public Property ContinuousMode() As Boolean
        '------------------------------------------------------------------
        '   ContinuousMode ()
        '
        '   ============   Warning ============ 
        '   Don't Set the value from here.
        '   Only the property  will be changed. You have to control the sequence 
        '   manually.
        'So row command will be sent to the ZALSALIO. Be careful with this property.
        '
        '-----------------------------------------------------------------
        Get
            Return cContinuousMode
        End Get
        Set(ByVal Value As Boolean)
            ' The command is always sent and then followed by a 500 ms sleep on the calling
            ' thread, even when the value is unchanged. GetMeasValues and GetMeasValues_IEC check
            ' the current value first for this reason.
            cContinuousMode = Value
            'Stop Continous Mode
            If cContinuousMode = True Then
                Me.WriteZALSALIO("INIT:CONT:SEQ 1") 'On'

            ElseIf cContinuousMode = False Then
                Me.WriteZALSALIO("INIT:CONT:SEQ 0") 'Off

            End If
            Sleep(500)

        End Set

    End Property

    Public Property IntegStart() As Boolean
        '------------------------------------------------------------------
        '   IntegStart
        '
        '   Start Integratin. if IntegTime is set, then integlation will start
        '   automatically.in other way start manually.
        '-----------------------------------------------------------------
        Get

            ' Each read sends a query. An empty reply makes CBool throw, so reading this property
            ' while offline raises an exception.
            cIntegStart = CBool(Me.GetQueryZALSALIO("INTEG:STAR?"))
            Return cIntegStart

        End Get
        Set(ByVal Value As Boolean)

            cIntegStart = Value

            'Value Check
            If cIntegStart = True Then

                Me.WriteZALSALIO("INTEG:STAR 1")  'Start

            Else

                Me.WriteZALSALIO("INTEG:STAR 0")  'Stop

            End If
        End Set
    End Property

    Public Property IntegTimer() As Boolean
        '------------------------------------------------------------------
        '   IntegTimer
        '
        '   Switch the integration timer on or off.
        '-----------------------------------------------------------------
        Get

            cIntegTimer = CBool(Me.GetQueryZALSALIO("INTEG:TIM?"))
            Return cIntegTimer

        End Get
        Set(ByVal Value As Boolean)

            cIntegTimer = Value

            'Value Check
            If cIntegTimer = True Then

                Me.WriteZALSALIO("INTEG:TIM 1")  'TIMER ON

            Else

                Me.WriteZALSALIO("INTEG:TIM 0")  'TIMER OFF

            End If
        End Set
    End Property

    Public Property IntegReset() As Boolean
        '------------------------------------------------------------------
        '   IntegReset
        '
        '   Reset the integration.
        '-----------------------------------------------------------------
        Get

            cIntegReset = CBool(Me.GetQueryZALSALIO("INTEG:RES?"))
            Return cIntegReset

        End Get
        Set(ByVal Value As Boolean)

            'Even if forced Set value is false,we set it because we affect other values while set by calling the other command on ZALSALIO.

            cIntegReset = Value

            'Value Check
            If cIntegReset = True Then

                ' Setting False only changes the cached value; no command is sent.
                Me.WriteZALSALIO("INTEG:RES")  'Reset&Start

            End If
        End Set
    End Property

    '-----------------------------------------------------------------
    '   ZALSALIO Read Only Properties definition
    '-----------------------------------------------------------------
    Public ReadOnly Property VoltRange() As Double

        Get
            Return cVoltRange
        End Get

    End Property

    Public ReadOnly Property CurrRange() As Double

        Get
            Return cCurrRange
        End Get

    End Property

    Public ReadOnly Property DataValidFrag() As Boolean

        Get
            Return cDataValidFrag
        End Get

    End Property

    Public ReadOnly Property connected() As Boolean

        Get
            Return cconnected
        End Get

    End Property

    Public ReadOnly Property Manufacture() As String

        Get
            Return cManufacture
        End Get

    End Property

    Public ReadOnly Property Model() As String

        Get
            Return cModel
        End Get

    End Property

    Public ReadOnly Property Serial() As String

        Get
            Return cSerial
        End Get

    End Property

    Public ReadOnly Property Version() As String

        Get
            Return cVersion
        End Get

    End Property

    '-----------------------------------------------------------------
    '    ZALSALIO Measured Values Properties definition
    '-----------------------------------------------------------------
    Public ReadOnly Property Volt() As Double

        Get
            Return cVolt
        End Get

    End Property

    Public ReadOnly Property Curr() As Double

        Get
            Return cCurr
        End Get

    End Property

    Public ReadOnly Property Power() As Double

        Get
            Return cPower
        End Get

    End Property
    Public ReadOnly Property VA() As Double

        Get
            Return cVA
        End Get

    End Property

    Public ReadOnly Property PF() As Double

        Get
            Return cPF
        End Get

    End Property
    Public ReadOnly Property var() As Double

        Get
            Return cvar
        End Get

    End Property
    Public ReadOnly Property Freq() As Double

        Get
            Return cFreq
        End Get

    End Property
    Public ReadOnly Property deg() As Double

        Get
            Return cdeg
        End Get

    End Property

    Public ReadOnly Property VoltPk() As Double

        Get
            Return cVoltPk
        End Get

    End Property
    Public ReadOnly Property CurrPk() As Double

        Get
            Return cCurrPk
        End Get

    End Property


    Public ReadOnly Property VoltCF() As Double

        Get
            Return cVoltCF
        End Get

    End Property
    Public ReadOnly Property CurrCF() As Double

        Get
            Return cCurrCF
        End Get

    End Property

    Public ReadOnly Property IntegPow() As Double

        Get
            Return cIntegPow
        End Get

    End Property

    Public ReadOnly Property IntegCurr() As Double

        Get
            Return cIntegCurr
        End Get

    End Property

    Public ReadOnly Property ElapsedIntegTime() As Double

        Get
            Return cElapsedIntegTime
        End Get

    End Property

    Public ReadOnly Property AveragePower() As Double

        Get
            Return cAveragePower
        End Get

    End Property


#Region "----------- Formatting routine ------------"

    Public Sub DoFormatMeasValues()

        Dim VoltScaling, CurrScaling, PowerScaling As Double    'This value is a "multipier" will be set according to the measured value.
        Dim DecPlace_Volt As String = "0"
        Dim DecPlace_Curr As String = "0"
        Dim DecPlace_Power As String = "0"
        Dim DecPlace_PF As String = "0.0000" 'Power factor decimal place is always set to 0.0000
        Dim DecPlace_VA As String = "0"
        Dim CurrentRange As Double
        Dim absValue As Double 'Absolute Value

        ' Both arrays are recreated on every call with four elements. Only index 0 is filled
        ' below. On overrange the unit entry stays Nothing.
        ClassCommonValiable.g_FormattedMeasValues.strValue.sIntegPow = New String(3) {}
        ClassCommonValiable.g_FormattedMeasValues.strUnit.IntegPow = New String(3) {}

        ' cVoltScaling and cCurrScaling are set only by GetInstrSetteing. The Scaling property
        ' does not change them, so the unit choice follows the last settings read from the
        ' instrument.
        If cVoltScaling = True Then
            ' The unit is picked from the range, not from the reading, with 30% headroom. For
            ' example, a 300 V range gives 390, so volts are shown with "0.00". The same range
            ' with a PT ratio of 10 gives 3900, which is shown in kV with "0.0000".
            absValue = cVoltRange * cPtratio * 1.3

        Else
            absValue = cVoltRange * 1.3

        End If

        ' add 14 extra digit. 
        Select Case absValue

            ' Select Case takes the first matching case. A boundary value such as exactly 10000
            ' therefore falls into the lower case ("1000 To 10000").
            Case Is < 1000
                DecPlace_Volt = "0.00"

                g_FormattedMeasValues.strUnit.Volt = "V"
                VoltScaling = 1.0


            Case 1000 To 10000
                DecPlace_Volt = "0.0000"
                g_FormattedMeasValues.strUnit.Volt = "kV"
                VoltScaling = 1 / 1000

            Case 10000 To 100000
                DecPlace_Volt = "0.000"

                g_FormattedMeasValues.strUnit.Volt = "kV"
                VoltScaling = 1 / 1000

            Case 100000 To 1000000
                DecPlace_Volt = "0.00"

                g_FormattedMeasValues.strUnit.Volt = "kV"
                VoltScaling = 1 / 1000

            Case 1000000 To 10000000
                DecPlace_Volt = "0.0"

                g_FormattedMeasValues.strUnit.Volt = "kV"
                VoltScaling = 1 / 1000

            Case Else
                'Error Handling
                DecPlace_Volt = "Error"
                g_FormattedMeasValues.strUnit.Volt = "V"
                VoltScaling = 1.0

        End Select


        'Decimal Determination for DecPlace_Volt() for measured value
        g_FormattedMeasValues.strUnit.VoltPk = g_FormattedMeasValues.strUnit.Volt

        If cCurrScaling = True Then
            ' For example, the 5 A range gives 6.5, shown in A with "0.0000". The 0.005 A range
            ' gives 0.0065, shown in mA with "0.0000".
            absValue = cCurrRange * cCtRatio * 1.3
        Else
            absValue = cCurrRange * 1.3

        End If

        'Decimal Determination for DecPlace_Curr() for 5 times of RangeID ;

        Select Case absValue

            Case Is < 0.01
                DecPlace_Curr = "0.0000"
                g_FormattedMeasValues.strUnit.Curr = "mA"
                CurrScaling = 1000

            Case 0.01 To 0.1
                DecPlace_Curr = "0.000"
                g_FormattedMeasValues.strUnit.Curr = "mA"
                CurrScaling = 1000

            Case 0.1 To 1
                DecPlace_Curr = "0.00"
                g_FormattedMeasValues.strUnit.Curr = "mA"
                CurrScaling = 1000

            Case 1 To 10
                DecPlace_Curr = "0.0000"
                g_FormattedMeasValues.strUnit.Curr = "A"
                CurrScaling = 1

            Case 10 To 100
                DecPlace_Curr = "0.000"
                g_FormattedMeasValues.strUnit.Curr = "A"
                CurrScaling = 1

            Case 100 To 1000
                DecPlace_Curr = "0.00"
                g_FormattedMeasValues.strUnit.Curr = "A"
                CurrScaling = 1

            Case 1000 To 10000
                DecPlace_Curr = "0.0000"
                g_FormattedMeasValues.strUnit.Curr = "kA"
                CurrScaling = 1 / 1000

            Case 10000 To 100000
                DecPlace_Curr = "0.000"
                g_FormattedMeasValues.strUnit.Curr = "kA"
                CurrScaling = 1 / 1000


            Case 100000 To 1000000
                DecPlace_Curr = "0.00"
                g_FormattedMeasValues.strUnit.Curr = "kA"
                CurrScaling = 1 / 1000


            Case Else
                'Error Handling
                DecPlace_Curr = "Error"
                g_FormattedMeasValues.strUnit.Curr = "A"
                CurrScaling = 1

        End Select

        'Decimal Determination for DecPlace_Curr() for measured value
        g_FormattedMeasValues.strUnit.CurrPk = g_FormattedMeasValues.strUnit.Curr

        'Decimal Determination for DecPlace_Power() for measured value

        If cVoltScaling = True And cCurrScaling = True Then
            ' Power headroom is the product of both ranges times 1.3. For example, 300 V × 20 A ×
            ' 1.3 = 7800, which is shown in kW with "0.0000". 150 V × 0.005 A × 1.3 = 0.975, which
            ' is shown in mW.
            absValue = (cVoltRange * cPtratio * (cCurrRange * cCtRatio)) * 1.3
        ElseIf cVoltScaling = True And cCurrScaling = False Then
            absValue = (cVoltRange * cPtratio * cCurrRange) * 1.3
        ElseIf cVoltScaling = False And cCurrScaling = True Then
            absValue = (cVoltRange * cCurrRange * cCtRatio) * 1.3

        Else
            absValue = (cVoltRange * cCurrRange) * 1.3
            'SCALING=OFFの場合
            'Last 2 value is a correctoin factor.
            'The value in the paper is only one time. but the ZALSALIO indicate 1.3 time.

        End If

        'ZALSALIO   40VAA 3.2A
        'FETCH Volt=15.257 V
        '              Curr = 2.17661 A
        '              Watt = 33.0297 W (15.257（Ｖ）　* 2.17（Ａ）* pf）
        '   VA=33.1214 VA (=15.257 * 2.17)
        'kvar=11.3489 var
        '
        '    2.42%の誤差がある。
        '     ((31.9689　-　33.0297)/33.0297)*100　=　-3.2(%)
        '

        Select Case absValue

            Case Is < 1
                DecPlace_Power = "0.00"

                g_FormattedMeasValues.strUnit.Power = "mW"
                g_FormattedMeasValues.strUnit.VA = "mVA"
                g_FormattedMeasValues.strUnit.var = "mvar"

                'Add 12/18
                g_FormattedMeasValues.strUnit.DigitofPower = 2

                PowerScaling = 1000

            Case 1 To 10
                DecPlace_Power = "0.0000"

                g_FormattedMeasValues.strUnit.Power = "W"
                g_FormattedMeasValues.strUnit.VA = "VA"
                g_FormattedMeasValues.strUnit.var = "var"

                ' DigitofPower must match the number of decimals in DecPlace_Power, because the VA
                ' rounding below uses it.
                g_FormattedMeasValues.strUnit.DigitofPower = 4

                PowerScaling = 1

            Case 10 To 100
                DecPlace_Power = "0.000"

                g_FormattedMeasValues.strUnit.Power = "W"
                g_FormattedMeasValues.strUnit.VA = "VA"
                g_FormattedMeasValues.strUnit.var = "var"

                g_FormattedMeasValues.strUnit.DigitofPower = 3

                PowerScaling = 1

            Case 100 To 1000
                DecPlace_Power = "0.00"

                g_FormattedMeasValues.strUnit.Power = "W"
                g_FormattedMeasValues.strUnit.VA = "VA"
                g_FormattedMeasValues.strUnit.var = "var"

                g_FormattedMeasValues.strUnit.DigitofPower = 2

                PowerScaling = 1

            Case 1000 To 10000
                DecPlace_Power = "0.0000"


                g_FormattedMeasValues.strUnit.Power = "kW"
                g_FormattedMeasValues.strUnit.VA = "kVA"
                g_FormattedMeasValues.strUnit.var = "kvar"

                g_FormattedMeasValues.strUnit.DigitofPower = 4

                PowerScaling = 1 / 1000

            Case 10000 To 100000
                DecPlace_Power = "0.000"

                g_FormattedMeasValues.strUnit.Power = "kW"
                g_FormattedMeasValues.strUnit.VA = "kVA"
                g_FormattedMeasValues.strUnit.var = "kvar"

                g_FormattedMeasValues.strUnit.DigitofPower = 3

                PowerScaling = 1 / 1000

            Case 100000 To 1000000
                DecPlace_Power = "0.00"

                g_FormattedMeasValues.strUnit.Power = "kW"
                g_FormattedMeasValues.strUnit.VA = "kVA"
                g_FormattedMeasValues.strUnit.var = "kvar"

                g_FormattedMeasValues.strUnit.DigitofPower = 2
                PowerScaling = 1 / 1000

            Case 1000000 To 10000000
                DecPlace_Power = "0.0000"

                g_FormattedMeasValues.strUnit.Power = "MW"
                g_FormattedMeasValues.strUnit.VA = "MVA"
                g_FormattedMeasValues.strUnit.var = "Mvar"

                g_FormattedMeasValues.strUnit.DigitofPower = 4

                PowerScaling = 1 / 1000000

            Case 10000000 To 100000000
                DecPlace_Power = "0.000"

                g_FormattedMeasValues.strUnit.Power = "MW"
                g_FormattedMeasValues.strUnit.VA = "MVA"
                g_FormattedMeasValues.strUnit.var = "Mvar"

                g_FormattedMeasValues.strUnit.DigitofPower = 3

                PowerScaling = 1 / 1000000

            Case 100000000 To 1000000000
                DecPlace_Power = "0.00"

                g_FormattedMeasValues.strUnit.Power = "MW"
                g_FormattedMeasValues.strUnit.VA = "MVA"
                g_FormattedMeasValues.strUnit.var = "Mvar"

                g_FormattedMeasValues.strUnit.DigitofPower = 2

                PowerScaling = 1 / 1000000

            Case 1000000000 To 10000000000
                DecPlace_Power = "0.0"

                g_FormattedMeasValues.strUnit.Power = "MW"
                g_FormattedMeasValues.strUnit.VA = "MVA"
                g_FormattedMeasValues.strUnit.var = "Mvar"

                g_FormattedMeasValues.strUnit.DigitofPower = 1

                PowerScaling = 1 / 1000000

            Case 10000000000 To 100000000000
                DecPlace_Power = "0"

                g_FormattedMeasValues.strUnit.Power = "MW"
                g_FormattedMeasValues.strUnit.VA = "MVA"
                g_FormattedMeasValues.strUnit.var = "Mvar"

                g_FormattedMeasValues.strUnit.DigitofPower = 0
                PowerScaling = 1 / 1000000

            Case Else
                'Error Handling
                DecPlace_Power = "0"

                g_FormattedMeasValues.strUnit.Power = "Werr"
                g_FormattedMeasValues.strUnit.VA = "VAerr"
                g_FormattedMeasValues.strUnit.var = "varerr"

                g_FormattedMeasValues.strUnit.DigitofPower = 0
                PowerScaling = 1

        End Select

        'Decimal Determination for DecPlace_Power() for 5 times of RangeID ;

        DecPlace_VA = DecPlace_Power

        DecPlace_PF = "0.0000"

        ' Readings of 9.0E+37 or more are taken as the instrument's overrange value. SCPI reports
        ' such readings near 9.9E+37. The same test is repeated for every reading below.
        If cVolt >= 9.0E+37 Then

            g_FormattedMeasValues.strValue.sVolt = "--Over-- "

        Else

            g_FormattedMeasValues.strValue.sVolt = Format(cVolt * VoltScaling, DecPlace_Volt)

        End If

        If cCurr >= 9.0E+37 Then

            g_FormattedMeasValues.strValue.sCurr = "--Over-- "

        Else

            g_FormattedMeasValues.strValue.sCurr = Format(cCurr * CurrScaling, DecPlace_Curr)   ''12月6日修正

        End If

        Dim dVolt As Double
        If cPower >= 9.0E+37 Then

            g_FormattedMeasValues.strValue.sPower = "--Over-- "
            If g_FormattedMeasValues.strValue.sVolt = "--Over-- " Then

                ' When power is over range, an estimate is still produced for sPowerAtOverRange.
                ' It uses the displayed voltage in volts, or 1.3 × the voltage range (times the PT
                ' ratio with scaling) if voltage is also over range. That figure is multiplied by
                ' 1.3 × the current range (times the CT ratio) and shown in the power unit.
                dVolt = ClassCommonValiable.ZALSALIO.VoltRange * 1.3 * If(cVoltScaling, cPtratio, 1)

            Else

                Try
                    ' sVolt is the formatted text, already multiplied by VoltScaling, which is
                    ' divided out again. If it cannot be parsed back, the sentinel value is used
                    ' and the estimate itself becomes an overrange figure.
                    dVolt = CDbl(g_FormattedMeasValues.strValue.sVolt) / VoltScaling

                Catch ex As Exception

                    dVolt = 9.9E+37

                End Try


            End If

            g_FormattedMeasValues.strValue.sPowerAtOverRange = Format((dVolt * ClassCommonValiable.ZALSALIO.CurrRange * If(cCurrScaling, cCtRatio, 1) * 1.3 * PowerScaling), DecPlace_Power)

        Else

            g_FormattedMeasValues.strValue.sPower = Format(cPower * PowerScaling, DecPlace_Power)
            g_FormattedMeasValues.strValue.sPowerAtOverRange = g_FormattedMeasValues.strValue.sPower


        End If

        Try
            ' VA is not fetched from the instrument. It is worked out here as Volt × Curr, rounded
            ' to the decimal count picked for the power column in the displayed unit. For example,
            ' 15.257 V × 2.17661 A = 33.20854; with DigitofPower = 3 in VA this becomes 33.209. An
            ' overrange sentinel in either factor gives a product of at least 9.0E+37, which then
            ' shows as "--Over--".
            cVA = Math.Round(cVolt * cCurr * PowerScaling, g_FormattedMeasValues.strUnit.DigitofPower, MidpointRounding.AwayFromZero) / PowerScaling    'change from display value to math value.

        Catch ex As Exception
            cVA = 9.0E+37
        End Try

        If cVA >= 9.0E+37 Then

            g_FormattedMeasValues.strValue.sVA = "--Over-- "


        Else
            g_FormattedMeasValues.strValue.sVA = Format(cVA * PowerScaling, DecPlace_VA)

        End If


        If cPF >= 9.0E+37 Then

            g_FormattedMeasValues.strValue.sPF = "----- "

        Else
            g_FormattedMeasValues.strValue.sPF = Format(cPF, DecPlace_PF)

        End If

        If cvar >= 9.0E+37 Then

            g_FormattedMeasValues.strValue.svar = "--Over-- "
        Else

            g_FormattedMeasValues.strValue.svar = Format(Me.cvar * PowerScaling, DecPlace_Power)


        End If

        If cFreq >= 9.0E+37 Then

            g_FormattedMeasValues.strValue.sFreq = "----- "
        Else
            g_FormattedMeasValues.strValue.sFreq = Format(cFreq, "0.000")

        End If

        If cdeg >= 9.0E+37 Then

            g_FormattedMeasValues.strValue.sdeg = "----- "
        Else

            g_FormattedMeasValues.strValue.sdeg = Format(cdeg, "0.000")


        End If

        If cVoltPk >= 9.0E+37 Then

            g_FormattedMeasValues.strValue.sVoltPk = "--Over-- "
        Else
            g_FormattedMeasValues.strValue.sVoltPk = Format(cVoltPk * VoltScaling, DecPlace_Volt)


        End If

        If cCurrPk >= 9.0E+37 Then

            g_FormattedMeasValues.strValue.sCurrPk = "--Over-- "
        Else

            g_FormattedMeasValues.strValue.sCurrPk = Format(cCurrPk * CurrScaling, DecPlace_Curr)   ''12月6日修正


        End If

        If cVoltCF >= 9.0E+37 Then

            g_FormattedMeasValues.strValue.sVoltCF = "----- "
        Else
            g_FormattedMeasValues.strValue.sVoltCF = Format(cVoltCF, DecPlace_PF)


        End If

        If cCurrCF >= 9.0E+37 Then

            g_FormattedMeasValues.strValue.sCurrCF = "----- "
        Else

            g_FormattedMeasValues.strValue.sCurrCF = Format(cCurrCF, DecPlace_PF)

        End If

        'Integral Power
        'Added December 7
        'Unit multipliter from pico to T based on the value. Automaticall.

        Dim IntegrMilti As ValueMultiply = GetValue2Multi(cIntegPow)

        If cIntegPow >= 9.0E+37 Then
            g_FormattedMeasValues.strValue.sIntegPow(0) = "--Over-- "
        Else

            g_FormattedMeasValues.strValue.sIntegPow(0) = Format(cIntegPow * IntegrMilti.Multiplyer, IntegrMilti.DisplayColumns)

            g_FormattedMeasValues.strUnit.IntegPow(0) = IntegrMilti.prefix & "Wh"

        End If

        End Sub

    ''' <summary>
    ''' Value To Multipler. 
    ''' Will get the correct Multipler whre system is automatically select the unit from pico to Tera
    ''' </summary>
    ''' <param name="dMeasValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetValue2Multi(ByVal dMeasValue As Double) As ValueMultiply

        Dim param As ValueMultiply
        Dim sDisplayColumns As String
        Dim dMultiplyer As Double
        Dim sPrefix As String

        ' The prefix is chosen from the magnitude, so negative integrated power gets the same
        ' prefix as a positive value. Select Case takes the first matching case, so exactly 1000
        ' stays unprefixed. NaN matches no case and falls to Case Else.
        Dim absvalue As Double = Math.Abs(dMeasValue)

        Select Case absvalue
            ' A zero value lands here, giving the "m" prefix and a displayed 0.00000.
            Case Is < 1
                dMultiplyer = 1000
                sPrefix = "m"


            Case 1 To 1000
                dMultiplyer = 1
                sPrefix = ""


            Case 1000 To 1000000
                dMultiplyer = 0.001
                sPrefix = "k"


            Case Is > 1000000
                dMultiplyer = 0.000001   '1000 * 1000
                sPrefix = "M"

            Case Else
                dMultiplyer = 1
                sPrefix = ""


        End Select

        Dim absMultiValue As Double = Math.Abs(dMultiplyer * dMeasValue)

        Select Case absMultiValue
            ' The decimal count is chosen from the value after the prefix is applied. For example,
            ' 2500 Wh becomes 2.5 with "k", which is shown as "2.50000" kWh. 12.5 is shown with
            ' "0.0000".
            Case 0 To 10   '1 Degit Number 12.12.13
                sDisplayColumns = "0.00000"

            Case 10 To 100  '2Degit Number   xx.xxxx   12.12.15
                sDisplayColumns = "0.0000"


            Case 100 To 1000  '3Degit Number   xxx.xxx  12.12.15
                sDisplayColumns = "0.000"


            Case 1000 To 10000  '4Degit Number   xxxx.xx  12.12.15
                sDisplayColumns = "0.00"

            Case 10000 To 100000  '5Degit Number   xxxxx.x  12.12.15
                sDisplayColumns = "0.0"


            Case Is > 100000  '6Degit Number   xxxxxx   12.12.15
                sDisplayColumns = "0"
            Case Else
                sDisplayColumns = "0"
        End Select

        param.DisplayColumns = sDisplayColumns
        param.prefix = sPrefix
        param.Multiplyer = dMultiplyer

        Return param

    End Function
#End Region


    Public Sub GetInstrSetteing()

        ' ReDim clears all stored integration times before the query. If the query fails, they
        ' stay 0.
        ReDim Me.cIntegTime(4)
        Dim i As Integer
        Dim Szstr() As String

        ReDim Szstr(4)

        Try


            'Value Check

            Me.cVoltRange = Me.GetQueryZALSALIO("SENS:VOLT:RANG?")
            ' Replies are converted to Double on assignment, and the Boolean reads below use
            ' CBool. An empty reply from a failed query throws, so the rest of the settings are
            ' not read.
            Me.cCurrRange = Me.GetQueryZALSALIO("SENS:CURR:RANG?")
            Me.cRefreshrate = Me.GetQueryZALSALIO("SENS:UPD:CYCL?")
            Me.cAveCount = Me.GetQueryZALSALIO("SENS:AVER:COUN?")

            Me.cPtratio = Me.GetQueryZALSALIO("SENS:VOLT:SCAL:PTR?")
            Me.cCtRatio = Me.GetQueryZALSALIO("SENS:CURR:SCAL:CTR?")

            Me.cVoltRangeAuto = CBool(Me.GetQueryZALSALIO("SENS:VOLT:RANG:AUTO?"))

            Me.cCurrRangeAuto = CBool(Me.GetQueryZALSALIO("SENS:CURR:RANG:AUTO?"))

            Me.cFreqFilter = CBool(Me.GetQueryZALSALIO("SENS:FILT:FREQ?"))

            Me.cLPF = CBool(Me.GetQueryZALSALIO("SENS:FILT?"))

            Me.cIntegReset = CBool(Me.GetQueryZALSALIO("INTEG:RES?"))

            Me.cIntegStart = CBool(Me.GetQueryZALSALIO("INTEG:STAR?"))

            Me.cIntegTimer = CBool(Me.GetQueryZALSALIO("INTEG:TIM?"))


            Me.cVoltScaling = CBool(Me.GetQueryZALSALIO("SENS:VOLT:SCAL?"))
            Me.cCurrScaling = CBool(Me.GetQueryZALSALIO("SENS:CURR:SCAL?"))

            ' The reply must contain at least three comma-separated fields (hours, minutes,
            ' seconds). A shorter reply throws and shows Msg049.
            Szstr = Me.GetQueryZALSALIO("INTEG:TIM:COUN?").Split(",")

            For i = 0 To 2

                'Added becacese a crushed problem. Needs to set the zero at the first value in the array.
                Me.cIntegTime(i) = Szstr(i)

            Next

        Catch ex As Exception
            MessageBox.Show(My.Resources.Msg049, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub


        End Try

    End Sub

    ''' <summary>
    ''' Get instrument Current Range And Volt Range On  SCPI
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetVIRangeFromZALSALIO()

        Try

            ' Assigning an empty reply from a failed query throws, which shows Msg049.
            cVoltRange = Me.GetQueryZALSALIO("SENS:VOLT:RANG?")
            cCurrRange = Me.GetQueryZALSALIO("SENS:CURR:RANG?")

        Catch ex As Exception
            MessageBox.Show(My.Resources.Msg049, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub

        End Try

    End Sub

    Public Sub initMeasValue()
        'Initialized the Measelment values
        cVolt = 0.0
        cCurr = 0.0
        cPower = 0.0
        cIntegPow = 0.0

    End Sub

End Class
