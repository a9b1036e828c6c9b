''' <summary>
''' User-entered report text. Serializable lets the runtime formatters store the private fields,
''' which they key by field name, so renaming a field affects reading data stored earlier.
''' </summary>
<Serializable()> Public Class ReportsComment
    ''' <summary>
    ''' Holds the product description as given; no setter in this class trims, validates or converts
    ''' its text, and like the other report fields it is Nothing until assigned.
    ''' </summary>
    Private cProductDescription As String
    Private cDetailsofmanufacturer As String
    Private cBrand As String
    Private cmodel As String
    Private cApplianceType As String
    Private cSerial As String
    ''' <summary>
    ''' Kept as free text rather than a number, so units or a value such as "25 C" are stored
    ''' exactly as typed and nothing here parses them.
    ''' </summary>
    Private cAmbientTemp As String
    Private cInformationInstrument As String
    Private cApplianceMode As String
    Private cOperationOfAppliance As String
    ''' <summary>
    ''' Plain text like the rest; uniqueness or format of the report number is not checked anywhere
    ''' in this class.
    ''' </summary>
    Private cTestReportNumber As String
    Private cLabName As String
    Private cTestOfficer As String
    Private cRemarks As String

    ''' <summary>
    ''' Each property in this class is a direct pass-through to its field: the getter returns the
    ''' field and the setter overwrites it, with no events, so a form must re-read values itself
    ''' after another part changes them.
    ''' </summary>
    Public Property ProductDescription() As String
        Get
            Return cProductDescription
        End Get
        Set(ByVal Value As String)
            cProductDescription = Value
        End Set
    End Property
    Public Property Detailsofmanufacturer() As String
        Get
            Return cDetailsofmanufacturer
        End Get
        Set(ByVal Value As String)
            cDetailsofmanufacturer = Value
        End Set
    End Property
    Public Property Brand() As String
        Get
            Return cBrand
        End Get
        Set(ByVal Value As String)
            cBrand = Value
        End Set
    End Property
    ''' <summary>
    ''' The lower-case property name is used as it stands; callers bind to this exact spelling.
    ''' </summary>
    Public Property model() As String
        Get
            Return cmodel
        End Get
        Set(ByVal Value As String)
            cmodel = Value
        End Set
    End Property
    Public Property ApplianceType() As String
        Get
            Return cApplianceType
        End Get
        Set(ByVal Value As String)
            cApplianceType = Value
        End Set
    End Property
    Public Property Serial() As String
        Get
            Return cSerial
        End Get
        Set(ByVal Value As String)
            cSerial = Value
        End Set
    End Property
    Public Property AmbientTemp() As String
        Get
            Return cAmbientTemp
        End Get
        Set(ByVal Value As String)
            cAmbientTemp = Value
        End Set
    End Property
    Public Property InformationInstrument() As String
        Get
            Return cInformationInstrument
        End Get
        Set(ByVal Value As String)
            cInformationInstrument = Value
        End Set
    End Property
    Public Property ApplianceMode() As String
        Get
            Return cApplianceMode
        End Get
        Set(ByVal Value As String)
            cApplianceMode = Value
        End Set
    End Property
    Public Property OperationOfAppliance() As String
        Get
            Return cOperationOfAppliance
        End Get
        Set(ByVal Value As String)
            cOperationOfAppliance = Value
        End Set
    End Property
    Public Property TestReportNumber() As String
        Get
            Return cTestReportNumber
        End Get
        Set(ByVal Value As String)
            cTestReportNumber = Value
        End Set
    End Property
    Public Property LabName() As String
        Get
            Return cLabName
        End Get
        Set(ByVal Value As String)
            cLabName = Value
        End Set
    End Property
    Public Property TestOfficer() As String
        Get
            Return cTestOfficer
        End Get
        Set(ByVal Value As String)
            cTestOfficer = Value
        End Set
    End Property
    ''' <summary>
    ''' Remarks accepts any length, including an empty string, which is kept distinct from Nothing.
    ''' </summary>
    Public Property Remarks() As String
        Get
            Return cRemarks
        End Get
        Set(ByVal Value As String)
            cRemarks = Value
        End Set
    End Property
End Class

''' <summary>
''' Test settings. After New, numbers are 0, flags are False and strings are Nothing until they are
''' set or loaded.
''' </summary>
<Serializable()> Public Class TestParameter
    Private cPowerMeter_Model As String
    ''' <summary>
    ''' Cached by the PowerMeter_VRange getter; its stored value only matters between a set and the
    ''' next read.
    ''' </summary>
    Private cVRange As Double
    Private cIRange As Double
    Private cVRangeIndex As Integer
    Private cIRangeIndex As Integer
    Private cVRangeAuto As Boolean
    Private cIRangeAuto As Boolean
    ''' <summary>
    ''' Stored flag only; nothing in this class reads it to alter the range values.
    ''' </summary>
    Private cLPF As Boolean

    Private cCvcf_Model As String
    Private cCvcf_Volt As Double
    Private cCvcf_Freq As Double
    Private cCvcf_RangeValue As Double
    Private cCvcfOutput As Boolean

    Private cCountryIndex As Integer
    ''' <summary>
    ''' Starts as an empty list; the members of this class only read or replace existing entries and
    ''' never add any, so indexing fails until entries are present.
    ''' </summary>
    Private cCountryName As New ArrayList
    Private cNominalVolt As Double
    Private cNominalFreq As Double
    Private cMeasTime_hour As Integer
    Private cMeasTime_min As Integer
    Private cMeasTime_sec As Integer

    Private cWarmupTime_hour As Integer
    Private cWarmupTime_min As Integer
    Private cMeasAfterWarmup As Boolean
    Private cSettingMemo As String
    Private cTestMode_Auto As Boolean
    ''' <summary>
    ''' Not changed by any setter here; code that edits settings must set it itself to track unsaved
    ''' changes.
    ''' </summary>
    Private cTestSetting_NotYetSaved As Boolean

    ''' <summary>
    ''' Field initializers, including the empty country list, run before this empty body.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Maps a country index to nominal voltage and frequency. Indices 0 to 5 are fixed pairs, 6
    ''' asks the user, and any other index leaves both values unchanged.
    ''' </summary>
    Public Sub SetNominal(ByVal CountryIndex As Integer)
        ' The index is not copied into cCountryIndex, so callers that need CountryIndex to match
        ' must also set that property; for example SetNominal(1) gives 115 V and 60 Hz, after
        ' which PowerMeter_VRange reads 150.
        Select Case CountryIndex
            Case 0
                cNominalVolt = 230
                cNominalFreq = 50
            Case 1
                cNominalVolt = 115
                cNominalFreq = 60
            Case 2
                cNominalVolt = 100
                cNominalFreq = 50
            Case 3
                cNominalVolt = 100
                cNominalFreq = 60
            Case 4
                cNominalVolt = 220
                cNominalFreq = 50
            Case 5
                ' Same pair as index 0, so two indices give identical nominal values.
                cNominalVolt = 230
                cNominalFreq = 50
                'Misc
            Case 6

                ' The prompts are skipped while a configuration file is loading, so the loaded
                ' values are kept.
                If g_IsloadingConfigFile = False Then
                    ' InputBox returns text, which is converted implicitly to Double on
                    ' assignment; for example "120" becomes 120 while "abc" throws and is
                    ' swallowed by the Catch.
                    Try
                        ' The box shows the current value as its default. Cancel returns an empty
                        ' string and non-numeric text fails conversion; both are caught here and
                        ' the previous value stays.
                        cNominalVolt = InputBox("Please Input Nominal Voltage", "Nominal Voltage", cNominalVolt)
                    Catch ex As Exception

                    End Try
                    ' A separate Try block so a failed voltage entry still leads to the frequency
                    ' prompt instead of skipping it.
                    Try
                        cNominalFreq = InputBox("Please Input Nominal Frequency", "Nominal Frequency", cNominalFreq)

                    Catch ex As Exception

                    End Try
                End If
        End Select
        ' Cleared on every call, including out-of-range indices, so setting the flag suppresses
        ' the prompts for one call only.
        g_IsloadingConfigFile = False

    End Sub

    ''' <summary>
    ''' Stored as given; no check that the model text matches a known instrument.
    ''' </summary>
    Public Property PowerMeter_Model() As String
        Get
            Return cPowerMeter_Model
        End Get
        Set(ByVal Value As String)
            cPowerMeter_Model = Value
        End Set
    End Property

    ''' <summary>
    ''' Values that sit exactly on the boundary fall in the lower band, so 150 V gives a 150 range,
    ''' and any negative voltage also gives 150.
    ''' </summary>
    Public Property PowerMeter_VRange() As Double
        Get
            ' The getter ignores any stored value and recomputes the range from the nominal
            ' voltage. 100 or 115 give 150, 220 or 230 give 300, and 0 (before SetNominal) gives
            ' 150. NaN fails both comparisons and falls to Case Else, giving 300.
            Select Case cNominalVolt
                Case Is <= 150
                    cVRange = 150
                Case Is > 150
                    cVRange = 300
                Case Else
                    cVRange = 300
            End Select
            ' The cached field is updated before being returned, so a read also overwrites any
            ' value assigned through the setter.
            Return cVRange
        End Get
        Set(ByVal Value As Double)
            ' A value set here is replaced on the next read.
            cVRange = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the voltage range, the current range is returned exactly as stored and is never
    ''' derived from other settings.
    ''' </summary>
    Public Property PowerMeter_IRange() As Double
        Get
            Return cIRange
        End Get
        Set(ByVal Value As Double)
            cIRange = Value
        End Set
    End Property

    ''' <summary>
    ''' The auto flags are independent of the range values and index fields; setting one does not
    ''' change the others.
    ''' </summary>
    Public Property PowerMeter_IRangeAuto() As Boolean
        Get
            Return cIRangeAuto
        End Get
        Set(ByVal Value As Boolean)
            cIRangeAuto = Value
        End Set
    End Property
    Public Property PowerMeter_VRangeAuto() As Boolean
        Get
            Return cVRangeAuto
        End Get
        Set(ByVal Value As Boolean)
            cVRangeAuto = Value
        End Set
    End Property
    Public Property PowerMeter_LPF() As Boolean
        Get
            Return cLPF
        End Get
        Set(ByVal Value As Boolean)
            cLPF = Value
        End Set
    End Property

    ''' <summary>
    ''' The three time parts are stored separately without normalising or range checks, so a minute
    ''' value of 90 stays 90 rather than rolling into hours.
    ''' </summary>
    Public Property MeasTime_hour() As Integer
        Get
            Return cMeasTime_hour
        End Get
        Set(ByVal Value As Integer)
            cMeasTime_hour = Value
        End Set
    End Property
    Public Property MeasTime_min() As Integer
        Get
            Return cMeasTime_min
        End Get
        Set(ByVal Value As Integer)
            cMeasTime_min = Value
        End Set
    End Property
    Public Property MeasTime_sec() As Integer
        Get
            Return cMeasTime_sec
        End Get
        Set(ByVal Value As Integer)
            cMeasTime_sec = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this directly bypasses SetNominal and still changes the next PowerMeter_VRange read;
    ''' for example 220 makes the range read 300.
    ''' </summary>
    Public Property NominalVolt() As Double
        Get
            Return cNominalVolt
        End Get
        Set(ByVal Value As Double)
            cNominalVolt = Value
        End Set
    End Property
    Public Property NominalFreq() As Double
        Get
            Return cNominalFreq
        End Get
        Set(ByVal Value As Double)
            cNominalFreq = Value
        End Set
    End Property


    ''' <summary>
    ''' The Cvcf settings are stored independently and are not tied to the nominal voltage or
    ''' frequency in this class.
    ''' </summary>
    Public Property Cvcf_Model() As String
        Get
            Return cCvcf_Model
        End Get
        Set(ByVal Value As String)
            cCvcf_Model = Value
        End Set
    End Property
    Public Property CvcfOutput() As Boolean
        Get
            Return cCvcfOutput
        End Get
        Set(ByVal Value As Boolean)
            cCvcfOutput = Value
        End Set
    End Property
    ''' <summary>
    ''' No link to NominalVolt: changing either leaves the other as it was.
    ''' </summary>
    Public Property Cvcf_Volt() As Double
        Get
            Return cCvcf_Volt
        End Get
        Set(ByVal Value As Double)
            cCvcf_Volt = Value
        End Set
    End Property
    Public Property Cvcf_Freq() As Double
        Get
            Return cCvcf_Freq
        End Get
        Set(ByVal Value As Double)
            cCvcf_Freq = Value
        End Set
    End Property
    Public Property Cvcf_RangeValue() As Double
        Get
            Return cCvcf_RangeValue
        End Get
        Set(ByVal Value As Double)
            cCvcf_RangeValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Storing an index here does not call SetNominal, so the nominal values keep whatever they
    ''' held until SetNominal runs.
    ''' </summary>
    Public Property CountryIndex() As Integer
        Get
            Return cCountryIndex
        End Get
        Set(ByVal Value As Integer)
            cCountryIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' Default property, so an instance can be indexed directly. The ArrayList indexer does not
    ''' grow the list: the index must be from 0 to Count - 1, or ArgumentOutOfRangeException is
    ''' thrown.
    ''' </summary>
    Default Public Property CountryName(ByVal index As Integer) As String
        Get
            ' The list stores Object, so the entry is converted implicitly to String on return; a
            ' Nothing entry comes back as Nothing.
            Return cCountryName(index)
        End Get
        Set(ByVal Value As String)
            ' Replaces the entry at an existing position only; it cannot append, so the list size
            ' never changes through this setter.
            cCountryName(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored separately from PowerMeter_VRange; the getter there never updates this index, so the
    ''' two can disagree.
    ''' </summary>
    Public Property VRangeIndex() As Integer
        Get
            Return cVRangeIndex
        End Get
        Set(ByVal Value As Integer)
            cVRangeIndex = Value
        End Set
    End Property
    Public Property IRangeIndex() As Integer
        Get
            Return cIRangeIndex
        End Get
        Set(ByVal Value As Integer)
            cIRangeIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' Warm-up time has only hour and minute parts, unlike the measurement time, and neither is
    ''' normalised or checked.
    ''' </summary>
    Public Property WarmupTime_hour() As Integer
        Get
            Return cWarmupTime_hour
        End Get
        Set(ByVal Value As Integer)
            cWarmupTime_hour = Value
        End Set
    End Property
    Public Property WarmupTime_min() As Integer
        Get
            Return cWarmupTime_min
        End Get
        Set(ByVal Value As Integer)
            cWarmupTime_min = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored flag only; nothing in this class consults it or the warm-up time.
    ''' </summary>
    Public Property MeasAfterWarmup() As Boolean
        Get
            Return cMeasAfterWarmup
        End Get
        Set(ByVal Value As Boolean)
            cMeasAfterWarmup = Value
        End Set
    End Property
    ''' <summary>
    ''' Free text kept alongside the settings; an empty memo and Nothing are both possible and kept
    ''' distinct.
    ''' </summary>
    Public Property SettingMemo() As String
        Get
            Return cSettingMemo
        End Get
        Set(ByVal Value As String)
            cSettingMemo = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored flag only; nothing in this class changes behaviour based on it.
    ''' </summary>
    Public Property TestMode_Auto() As Boolean
        Get
            Return cTestMode_Auto
        End Get
        Set(ByVal Value As Boolean)
            cTestMode_Auto = Value
        End Set
    End Property
    ''' <summary>
    ''' Reports what was last assigned, which is False after New until a caller sets it.
    ''' </summary>
    Public Property TestSetting_NotYetSaved() As Boolean
        Get
            Return cTestSetting_NotYetSaved
        End Get
        Set(ByVal Value As Boolean)
            cTestSetting_NotYetSaved = Value
        End Set
    End Property
End Class
