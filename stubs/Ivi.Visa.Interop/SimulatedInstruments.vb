' Stand-in for the instruments behind VISA: a simulated ZALSALIO1000 power meter, a PCR AC source
' of any series and an instrument of another model. What they answer is computed from the inputs
' in the settings file (visa-stub.ini, or the file VISA_STUB_SETTINGS names) and from the commands
' received before.
Imports System.Globalization
Imports System.IO

Namespace Ivi.Visa.Interop

    ''' <summary>
    ''' SimulatedBus's shared constructor reads key = value lines, ignoring anything after '#'. Each
    ''' resource line adds a device, chosen by the prefix of its model, to Resources; every other
    ''' line adds a number to Inputs. If the settings file is absent, both stay empty, and an input
    ''' that is missing reads as 0. A session passes each trimmed command to Handle; a device stores
    ''' the settings it is sent and returns a reply only for the queries it knows. The meter reads
    ''' its supply from the first PCR that has an open session, or else from the mains inputs, and
    ''' advances its energy integrator to the present in steps of at most 0.1 s. It derives current
    ''' from the load power, the squared voltage ratio and the power factor. A reading whose voltage
    ''' or current exceeds 1.3 times its range comes back as 9.9E+37, and WAVE? builds the whole
    ''' waveform once, then hands it out 1000 points per call.
    ''' </summary>
    Friend Module SimulatedBus
        Public ReadOnly Inputs As New Dictionary(Of String, Double)(StringComparer.OrdinalIgnoreCase)
        Public ReadOnly Resources As New Dictionary(Of String, SimulatedDevice)(StringComparer.OrdinalIgnoreCase)

        Sub New()
            Dim path As String = Environment.GetEnvironmentVariable("VISA_STUB_SETTINGS")
            If String.IsNullOrEmpty(path) Then path = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(SimulatedBus).Assembly.Location), "visa-stub.ini")
            If Not File.Exists(path) Then Return
            For Each line As String In File.ReadAllLines(path)
                Dim text As String = line.Split("#"c)(0).Trim()
                Dim eq As Integer = text.IndexOf("="c)
                If eq <= 0 Then Continue For
                Dim key As String = text.Substring(0, eq).Trim()
                Dim value As String = text.Substring(eq + 1).Trim()
                If key.Equals("resource", StringComparison.OrdinalIgnoreCase) Then
                    ' resource = address, model, interface (GPIB, ASRL, TCPIP, USB), serial, version
                    Dim f() As String = value.Split(","c).Select(Function(s) s.Trim()).ToArray()
                    Dim intf As Short = CShort([Enum].Parse(GetType(HardwareInterfaceType), "INTF_" & f(2), True))
                    Dim device As SimulatedDevice
                    If f(1).StartsWith("ZALSALIO", StringComparison.OrdinalIgnoreCase) Then
                        device = New SimulatedMeter
                    ElseIf f(1).StartsWith("PCR", StringComparison.OrdinalIgnoreCase) Then
                        device = New SimulatedPcr
                    Else
                        device = New SimulatedDevice
                    End If
                    device.Model = f(1)
                    device.InterfaceType = intf
                    device.Serial = If(f.Length > 3, f(3), "0")
                    device.Version = If(f.Length > 4, f(4), "1.00")
                    Resources(f(0)) = device
                Else
                    Inputs(key) = Double.Parse(value, CultureInfo.InvariantCulture)
                End If
            Next
        End Sub

        Public Function Input(ByVal name As String) As Double
            Dim value As Double
            Inputs.TryGetValue(name, value)
            Return value
        End Function

        Public Function Num(ByVal value As Double) As String
            Return value.ToString("G7", CultureInfo.InvariantCulture)
        End Function

        Public Function OnOff(ByVal word As String) As Boolean
            Return word.Equals("ON", StringComparison.OrdinalIgnoreCase) OrElse word = "1"
        End Function
    End Module

    ''' <summary>
    ''' An instrument of another model: it tells its identity and ignores the rest.
    ''' </summary>
    Friend Class SimulatedDevice
        Public Model As String
        Public Serial As String
        Public Version As String
        Public InterfaceType As Short
        Protected OpenSessions As Integer

        Public Sub SessionOpened()
            Threading.Interlocked.Increment(OpenSessions)
        End Sub

        Public Sub SessionClosed()
            Threading.Interlocked.Decrement(OpenSessions)
        End Sub

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return OpenSessions > 0
            End Get
        End Property

        ''' <summary>
        ''' Takes one command; returns the reply of a query, or Nothing.
        ''' </summary>
        Public Overridable Function Handle(ByVal command As String) As String
            If command.Equals("*IDN?", StringComparison.OrdinalIgnoreCase) Then Return "OTHER," & Model & "," & Serial & "," & Version
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' The AC source. L and W answer "IDN?" with "model version maker"; LA, M and LE answer
    ''' "*IDN?" with "maker,model,serial,version".
    ''' </summary>
    Friend Class SimulatedPcr
        Inherits SimulatedDevice

        Public Output As Boolean
        Public Volt As Double
        Public Freq As Double = SimulatedBus.Input("mains_frequency")
        Public Range As Double = 300

        Private ReadOnly Property Scpi As Boolean
            Get
                Return Model.EndsWith("LA", StringComparison.OrdinalIgnoreCase) OrElse Model.EndsWith("M", StringComparison.OrdinalIgnoreCase) OrElse Model.EndsWith("LE", StringComparison.OrdinalIgnoreCase)
            End Get
        End Property

        Public Overrides Function Handle(ByVal command As String) As String
            Dim words() As String = command.Split(New Char() {" "c}, 2)
            Dim arg As String = If(words.Length > 1, words(1).Trim(), "")
            Select Case words(0).ToUpperInvariant()
                Case "IDN?" : If Not Scpi Then Return Model & " " & Version & " SIM"
                Case "*IDN?" : If Scpi Then Return "SIM," & Model & "," & Serial & "," & Version
                Case "RANGE" : Range = If(arg = "1", 300, 150)
                Case "VOLTAGE:RANGE" : Range = Double.Parse(arg, CultureInfo.InvariantCulture)
                Case "VSET", "VOLT" : Volt = Double.Parse(arg, CultureInfo.InvariantCulture)
                Case "FSET", "FREQ" : Freq = Double.Parse(arg, CultureInfo.InvariantCulture)
                Case "OUT", "OUTP" : Output = OnOff(arg)
                Case "OUT?", "OUTP?" : Return If(Output, "1", "0")
            End Select
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' The power meter. It sees the open PCR's output (0 V while that is off), else the mains;
    ''' the load draws the power given at the mains voltage, swinging by load_swing percent.
    ''' </summary>
    Friend Class SimulatedMeter
        Inherits SimulatedDevice

        Private Const OverRange As Double = 9.9E+37
        Private Shared ReadOnly CurrRanges() As Double = {0.005, 0.01, 0.02, 0.05, 0.1, 0.2, 0.5, 1, 2, 5, 10, 20}
        Private ReadOnly Started As Date = Date.Now

        Private VoltRange As Double = 300
        Private CurrRange As Double = 20
        Private VoltAuto, CurrAuto, LineFilter, FreqFilter, VoltScaling, CurrScaling, Continuous As Boolean
        Private PtRatio As Double = 1, CtRatio As Double = 1, UpdateCycle As Double = 0.5
        Private AveCount As Integer = 1, Sync As String = "OFF"
        Private IntegRunning, IntegTimer As Boolean
        Private IntegCount() As Integer = {0, 0, 0}
        Private IntegSeconds, IntegEnergy As Double
        Private IntegLast As Date
        Private WavePoints As New Queue(Of String)

        ''' <summary>
        ''' Voltage (rms), frequency and harmonic distortion (percent, in the 3rd harmonic) of the supply.
        ''' </summary>
        Private Sub Supply(ByRef volt As Double, ByRef freq As Double, ByRef thd As Double)
            For Each device In SimulatedBus.Resources.Values.OfType(Of SimulatedPcr)()
                If device.IsOpen Then
                    volt = If(device.Output, device.Volt, 0)
                    freq = device.Freq
                    thd = SimulatedBus.Input("cvcf_thd")
                    Return
                End If
            Next
            volt = SimulatedBus.Input("mains_voltage")
            freq = SimulatedBus.Input("mains_frequency")
            thd = SimulatedBus.Input("mains_thd")
        End Sub

        Private Function PowerAt(ByVal time As Date, ByVal volt As Double) As Double
            Dim mains As Double = SimulatedBus.Input("mains_voltage")
            If mains <= 0 Then Return 0
            Dim swing As Double = SimulatedBus.Input("load_swing") / 100 * Math.Sin(2 * Math.PI * (time - Started).TotalSeconds / 20)
            Return SimulatedBus.Input("load_power") * (volt / mains) ^ 2 * (1 + swing)
        End Function

        Private ReadOnly Property PowerFactor As Double
            Get
                Dim pf As Double = SimulatedBus.Input("load_pf")
                Return If(pf > 0 AndAlso pf <= 1, pf, 1)
            End Get
        End Property

        ''' <summary>
        ''' The voltage's crest factor: peak over rms of sin + h·sin(3ωt).
        ''' </summary>
        Private Shared Function CrestFactor(ByVal thd As Double) As Double
            Dim h As Double = thd / 100, peak As Double = 0
            For k As Integer = 0 To 3999
                Dim x As Double = 2 * Math.PI * k / 4000
                peak = Math.Max(peak, Math.Abs(Math.Sin(x) + h * Math.Sin(3 * x)))
            Next
            Return peak / Math.Sqrt((1 + h * h) / 2)
        End Function

        ''' <summary>
        ''' Brings the integrator up to now: energy grows while it runs, and the timer stops it at its count.
        ''' </summary>
        Private Sub Integrate()
            Dim now As Date = Date.Now
            If IntegRunning Then
                Dim volt, freq, thd As Double
                Supply(volt, freq, thd)
                Dim limit As Double = IntegCount(0) * 3600 + IntegCount(1) * 60 + IntegCount(2)
                Dim t As Date = IntegLast
                While t < now
                    Dim stepSeconds As Double = Math.Min(0.1, (now - t).Ticks / TimeSpan.TicksPerSecond)
                    If IntegTimer AndAlso limit > 0 Then stepSeconds = Math.Min(stepSeconds, limit - IntegSeconds)
                    If stepSeconds <= 0 Then
                        IntegRunning = False
                        Exit While
                    End If
                    IntegEnergy += PowerAt(t, volt) * stepSeconds / 3600
                    IntegSeconds += stepSeconds
                    t = t.AddTicks(Math.Max(1, CLng(stepSeconds * TimeSpan.TicksPerSecond)))
                End While
            End If
            IntegLast = now
        End Sub

        ''' <summary>
        ''' The rms current, following the range (auto range picks the smallest that holds it).
        ''' </summary>
        Private Function Current(ByVal volt As Double, ByVal power As Double) As Double
            Dim amps As Double = If(volt > 0, power / (volt * PowerFactor), 0)
            If CurrAuto Then CurrRange = CurrRanges.Where(Function(r) r >= amps).DefaultIfEmpty(CurrRanges.Last).First()
            Return amps
        End Function

        Public Overrides Function Handle(ByVal command As String) As String
            Dim words() As String = command.Split(New Char() {" "c}, 2)
            Dim header As String = words(0).ToUpperInvariant()
            Dim arg As String = If(words.Length > 1, words(1).Trim(), "")
            Dim volt, freq, thd As Double
            Supply(volt, freq, thd)
            Integrate()
            Dim power As Double = PowerAt(Date.Now, volt)
            Dim amps As Double = Current(volt, power)
            Dim voltOver As Boolean = volt > VoltRange * 1.3
            Dim currOver As Boolean = amps > CurrRange * 1.3

            Select Case header
                Case "*IDN?" : Return "DORVATIX," & Model & "," & Serial & "," & Version
                Case "*CLS", "INIT" : Return Nothing
                Case "STAT:OPER:COND?" : Return "0"
                Case "FETC?"
                    Return String.Join(",", Num(If(voltOver, OverRange, volt)), Num(If(currOver, OverRange, amps)),
                                       Num(If(voltOver Or currOver, OverRange, power)), Num(IntegSeconds), Num(IntegEnergy))
                Case "FETC:CURR:AMPL:MAX?" : Return Num(If(currOver, OverRange, amps * Math.Sqrt(2)))
                Case "FETC:FREQ?" : Return Num(If(volt > 0, freq, OverRange))
                Case "FETC:VOLT:CRES?" : Return Num(If(volt > 0 And Not voltOver, CrestFactor(thd), OverRange))
                Case "SENS:VOLT:RANG" : VoltRange = Double.Parse(arg, CultureInfo.InvariantCulture)
                Case "SENS:VOLT:RANG?" : Return Num(VoltRange)
                Case "SENS:VOLT:RANG:AUTO" : VoltAuto = OnOff(arg)
                Case "SENS:VOLT:RANG:AUTO?" : Return If(VoltAuto, "1", "0")
                Case "SENS:CURR:RANG"
                    CurrRange = Double.Parse(arg, CultureInfo.InvariantCulture)
                    CurrAuto = False
                Case "SENS:CURR:RANG?" : Return Num(CurrRange)
                Case "SENS:CURR:RANG:AUTO" : CurrAuto = OnOff(arg)
                Case "SENS:CURR:RANG:AUTO?" : Return If(CurrAuto, "1", "0")
                Case "SENS:FILT:LINE" : LineFilter = OnOff(arg)
                Case "SENS:FILT?" : Return If(LineFilter, "1", "0")
                Case "SENS:FILT:FREQ" : FreqFilter = OnOff(arg)
                Case "SENS:FILT:FREQ?" : Return If(FreqFilter, "1", "0")
                Case "SENS:VOLT:SCAL" : VoltScaling = OnOff(arg)
                Case "SENS:VOLT:SCAL?" : Return If(VoltScaling, "1", "0")
                Case "SENS:CURR:SCAL" : CurrScaling = OnOff(arg)
                Case "SENS:CURR:SCAL?" : Return If(CurrScaling, "1", "0")
                Case "SENS:VOLT:SCAL:PTR" : PtRatio = Double.Parse(arg, CultureInfo.InvariantCulture)
                Case "SENS:VOLT:SCAL:PTR?" : Return Num(PtRatio)
                Case "SENS:CURR:SCAL:CTR" : CtRatio = Double.Parse(arg, CultureInfo.InvariantCulture)
                Case "SENS:CURR:SCAL:CTR?" : Return Num(CtRatio)
                Case "SENS:UPD:CYCL" : UpdateCycle = Double.Parse(arg.Replace(","c, "."c), CultureInfo.InvariantCulture)
                Case "SENS:UPD:CYCL?" : Return Num(UpdateCycle)
                Case "SENS:AVER:COUN" : AveCount = CInt(arg)
                Case "SENS:AVER:COUN?" : Return AveCount.ToString()
                Case "SENS:SYNC" : Sync = arg
                Case "INIT:CONT:SEQ" : Continuous = OnOff(arg)
                Case "INTEG:STAR"
                    If OnOff(arg) And Not IntegRunning Then IntegLast = Date.Now
                    IntegRunning = OnOff(arg)
                Case "INTEG:STAR?" : Return If(IntegRunning, "1", "0")
                Case "INTEG:TIM" : IntegTimer = OnOff(arg)
                Case "INTEG:TIM?" : Return If(IntegTimer, "1", "0")
                Case "INTEG:RES"
                    IntegRunning = False
                    IntegSeconds = 0
                    IntegEnergy = 0
                Case "INTEG:RES?" : Return If(IntegSeconds = 0 And Not IntegRunning, "1", "0")
                Case "INTEG:TIM:COUN" : IntegCount = arg.Split(","c).Select(Function(s) CInt(s.Trim())).ToArray()
                Case "INTEG:TIM:COUN?" : Return String.Join(",", IntegCount)
                Case "WAVE?" : Return Wave(CInt(arg), volt, freq, thd, If(currOver, CurrRange * 1.3, amps))
            End Select
            Return Nothing
        End Function

        ''' <summary>
        ''' "WAVE? n" takes n points of both waveforms at 10 µs a point and sends the first chunk,
        ''' headed by the two coefficients; "WAVE? -1" sends the next. Each chunk ends in CONT, the
        ''' last in END; a point is the volt and current samples as signed 16-bit hex.
        ''' </summary>
        Private Function Wave(ByVal points As Integer, ByVal volt As Double, ByVal freq As Double, ByVal thd As Double, ByVal amps As Double) As String
            Const ChunkPoints As Integer = 1000
            Dim text As New Text.StringBuilder
            If points > 0 Then
                WavePoints.Clear()
                Dim h As Double = thd / 100
                Dim voltPeak As Double = volt * Math.Sqrt(2) / Math.Sqrt(1 + h * h)
                Dim currPeak As Double = amps * Math.Sqrt(2)
                ' each coefficient is a 16-bit word over 65536, sent as four hex digits
                Dim vWord As Integer = Math.Min(65535, Math.Max(1, CInt(Math.Round(voltPeak * (1 + h) / 30000 * 65536))))
                Dim iWord As Integer = Math.Min(65535, Math.Max(1, CInt(Math.Round(currPeak / 30000 * 65536))))
                Dim vCoef As Double = vWord / 65536, iCoef As Double = iWord / 65536
                Dim phase As Double = Math.Acos(PowerFactor)
                For k As Integer = 0 To points - 1
                    Dim x As Double = 2 * Math.PI * freq * k * 0.00001
                    Dim v As Short = CShort(Math.Round(voltPeak * (Math.Sin(x) + h * Math.Sin(3 * x)) / vCoef))
                    Dim i As Short = CShort(Math.Round(currPeak * Math.Sin(x - phase) / iCoef))
                    WavePoints.Enqueue(v.ToString("X4") & "_" & i.ToString("X4"))
                Next
                text.Append(vWord.ToString("X4")).Append("_").Append(iWord.ToString("X4")).Append(",")
            End If
            Dim count As Integer = Math.Min(ChunkPoints, WavePoints.Count)
            For k As Integer = 1 To count
                text.Append(WavePoints.Dequeue()).Append(",")
            Next
            Return text.Append(If(WavePoints.Count > 0, "CONT", "END")).ToString()
        End Function
    End Class

End Namespace
