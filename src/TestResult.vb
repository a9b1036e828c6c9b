' Holds the results of one test run: measured worst values with their limits, plus readings kept
' as strings, flags and times. Each status property is worked out at read time from the worst
' value and its limits, so it follows the latest setter calls and needs no update step. Range
' checks include both ends. Any comparison with NaN is false, so a NaN worst value reads "NG", or
' "Unstable" for power variation.
Imports System.ComponentModel

<Serializable()>
Public Class TestResult
#Region "Crestfactor"
    Private cCF_Worst As Double
    Private cCF_Max As Double
    Private cCF_Min As Double
    Private cCF_UpperLimit As Double
    Private cCF_LowerLimit As Double
    Private cCF_Status As String

    Public Property Crestfactor_Worst() As Double
        Get
            Return cCF_Worst
        End Get
        Set(value As Double)
            cCF_Worst = value
        End Set
    End Property
    ''' <summary>
    ''' Inclusive band: worst 1.41 with limits 1.2 and 1.6 gives "OK", and 1.6 itself is still "OK".
    ''' Both limits start at 0, so before they are set only a worst of exactly 0 passes.
    ''' </summary>
    Public ReadOnly Property Crestfactor_Status() As String
        Get
            If cCF_Worst <= cCF_UpperLimit And cCF_Worst >= cCF_LowerLimit Then
                Return "OK"
            Else
                Return "NG"
            End If
        End Get
    End Property

    Public Property CF_UpperLimit() As Double
        Get
            Return cCF_UpperLimit
        End Get
        Set(value As Double)
            cCF_UpperLimit = value
        End Set
    End Property
    Public Property CF_LowerLimit() As Double
        Get
            Return cCF_LowerLimit
        End Get
        Set(value As Double)
            cCF_LowerLimit = value
        End Set
    End Property
#End Region

#Region "THD_V"
    Private cTHD_V_Worst As Double
    ''' <summary>
    ''' Starts at 0 like the other limits, so until it is set only a THD worst of 0 or below reads
    ''' "OK".
    ''' </summary>
    Private cTHD_V_LImit As Double
    Private cTHD_V_Status As String

    Public Property THD_V_Worst() As Double
        Get
            Return cTHD_V_Worst
        End Get
        Set(value As Double)
            cTHD_V_Worst = value
        End Set
    End Property

    ''' <summary>
    ''' There is only an upper bound, so any worst value at or below the limit, however low, gives
    ''' "OK".
    ''' </summary>
    Public ReadOnly Property THD_V_Status() As String
        Get
            If cTHD_V_Worst <= cTHD_V_LImit Then
                Return "OK"
            Else
                Return "NG"
            End If
        End Get
    End Property

    Public Property THD_V_LImit() As Double
        Get
            Return cTHD_V_LImit
        End Get
        Set(value As Double)
            cTHD_V_LImit = value
        End Set
    End Property
#End Region


    ''' <summary>
    ''' Voltage block with the same layout and the same inclusive check as the crest factor region.
    ''' </summary>
    Private cVolt_Worst As Double
    Private cVolt_Max As Double
    Private cVolt_Min As Double
    Private cVolt_UpperLimit As Double
    Private cVolt_LowerLimit As Double
    Private cVolt_Status As String


    Public Property Volt_Worst() As Double
        Get
            Return cVolt_Worst
        End Get
        Set(value As Double)
            cVolt_Worst = value
        End Set
    End Property

    Public ReadOnly Property Volt_Status() As String
        Get
            ' Worst 101.0 with limits 99 and 101 gives "OK"; 101.01 gives "NG".
            If cVolt_Worst <= cVolt_UpperLimit And cVolt_Worst >= cVolt_LowerLimit Then
                Return "OK"
            Else
                Return "NG"
            End If
        End Get
    End Property

    Public Property Volt_UpperLimit() As Double
        Get
            Return cVolt_UpperLimit
        End Get
        Set(value As Double)
            cVolt_UpperLimit = value
        End Set
    End Property

    Public Property Volt_LowerLimit() As Double
        Get
            Return cVolt_LowerLimit
        End Get
        Set(value As Double)
            cVolt_LowerLimit = value
        End Set
    End Property

#Region "Frequency"
    Private cFreq_Worst As Double
    Private cFreq_Max As Double
    Private cFreq_Min As Double
    Private cFreq_UpperLimit As Double
    Private cFreq_LowerLimit As Double
    Private cFreq_Status As String
    Public Property Freq_Worst() As Double
        Get
            Return cFreq_Worst
        End Get
        Set(value As Double)
            cFreq_Worst = value
        End Set
    End Property

    Public ReadOnly Property Freq_Status() As String
        Get
            ' Same inclusive band as voltage: a worst value equal to either limit passes.
            If cFreq_Worst <= cFreq_UpperLimit And cFreq_Worst >= cFreq_LowerLimit Then
                Return "OK"
            Else
                Return "NG"
            End If
        End Get
    End Property

    Public Property Freq_UpperLimit() As Double
        Get
            Return cFreq_UpperLimit
        End Get
        Set(value As Double)
            cFreq_UpperLimit = value
        End Set
    End Property

    Public Property Freq_LowerLimit() As Double
        Get
            Return cFreq_LowerLimit
        End Get
        Set(value As Double)
            cFreq_LowerLimit = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Power readings are kept as strings, so no status is worked out from them here; their units
    ''' are held in the separate Unit_ strings.
    ''' </summary>
    Public MaxPower As String
    Public MinPower As String
    Public LastPower As String
    Public Unit_Power As String

    Public AveragePower_Accumulated_Approach As String
    Public AveragePower_Direct_Approach As String
    Public Unit_AveragePower As String
    Public MeasTime As TimeSpan
    Public PowerFactor As String
    Public ApperentPower As String
    Public Unit_ApperentPower As String

    Public PowerVariation As String
    Public PowerVariationStatus As String
    Public AccumulatedPower As String
    Public Unit_AccumulatedPower As String

    Public testdate As DateTime

    Public PowerMeter_VRangeAtTest As String
    Public PowerMeter_IRangeAtTest As String

    Public Application_Version As String
    Public ZALSALIO_SerialNo As String
    Public ZALSALIO_FirmVersion As String
    Public ZALSALIO_ModelName As String

    ''' <summary>
    ''' Plain flags set from outside; no member of this class reads them.
    ''' </summary>
    Public AveragePower_Algohrhythm As Boolean
    Public isFinishedMeasureing As Boolean
    Public isAbortTest As Boolean
    Public OverRangeHasOccured As Boolean

    Private cPower_StableStatus As String
    Private cPower_Variation As Double
    ''' <summary>
    ''' This default limit of 5.0 holds until PowerVariationLimit is set.
    ''' </summary>
    Private cPower_VariationLimit As Double = 5.0
    Public ReadOnly Property StableStatus() As String
        Get
            ' A variation equal to the limit counts as stable: 5.0 against the default 5.0 gives
            ' "Stable", and 5.01 gives "Unstable". The getter also writes the result into
            ' cPower_StableStatus, so that field holds a value only after a read.
            If cPower_VariationLimit >= cPower_Variation Then
                cPower_StableStatus = "Stable"
            Else
                cPower_StableStatus = "Unstable"

            End If

            Return cPower_StableStatus
        End Get

    End Property

    Public Property Power_Variation() As Double
        Get
            Return cPower_Variation
        End Get
        Set(value As Double)
            cPower_Variation = value
        End Set
    End Property

    Public Property PowerVariationLimit() As Double
        Get
            Return cPower_VariationLimit
        End Get
        Set(value As Double)
            cPower_VariationLimit = value
        End Set
    End Property

    Private cStatusLog As String
    ''' <summary>
    ''' Each set replaces the whole log text; nothing here appends to it.
    ''' </summary>
    Public Property StatusLog() As String
        Get
            Return cStatusLog
        End Get
        Set(value As String)

            cStatusLog = value
        End Set
    End Property
End Class
