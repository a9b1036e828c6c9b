''' <summary>
''' Holds program-wide state in Shared members: VISA message sessions for two instruments, single
''' shared instances of the instrument, test-parameter, test-execution, result and report objects,
''' file paths, and status flags. Because every member is Shared, all parts of the program read and
''' write the same values. Nested structures group instrument settings, numeric measurements, their
''' string forms with unit labels, and the two Serializable containers used for condition and result
''' files.
''' </summary>
Public Class ClassCommonValiable

    ''' <summary>
    ''' Declared without New, so both sessions stay Nothing until code elsewhere assigns them.
    ''' </summary>
    Public Shared instrZALSALIO As Ivi.Visa.Interop.IMessage
    Public Shared instrPCR As Ivi.Visa.Interop.IMessage

    ''' <summary>
    ''' These New instances are created when the class is first used, and every caller then gets the
    ''' same object.
    ''' </summary>
    Public Shared ZALSALIO As New SD010_ZALSALIO.ZALSALIOInstr
    Public Shared PCR As New SD010_ZALSALIO.PCRInstr
    Public Shared TestParameterItems As New SD010_ZALSALIO.TestParameter
    Public Shared TestExecuteFunctions As New SD010_ZALSALIO.TestExecute
    Public Shared TestResultItems As New SD010_ZALSALIO.TestResult
    Public Shared ReportCommentItems As New SD010_ZALSALIO.ReportsComment
    Public Shared TestReportItems As New SD010_ZALSALIO.TestReport

    ' For System values
    Public Shared g_rm As New Ivi.Visa.Interop.ResourceManager ' check VISA driver
    ''' <summary>
    ''' This is a structure value, so its array fields such as sIntegPow begin as Nothing until they
    ''' are assigned.
    ''' </summary>
    Public Shared g_FormattedMeasValues As SD010_ZALSALIO.ClassCommonValiable.FormattedMeasValues
    Public Shared g_strFilepath As String
    Public Shared g_strFileName As String
    Public Shared g_logFilename As String
    ''' <summary>
    ''' Both string arrays are Nothing until assigned, so reading their Length before that throws.
    ''' </summary>
    Public Shared g_sVisaResource As String()
    Public Shared g_NameOfCountry As String()
    ''' <summary>
    ''' Because this is an untyped ArrayList, items come back as Object and must be cast when read.
    ''' </summary>
    Public Shared g_TestResultLogArray As New ArrayList
    Public Shared g_IsMeasuring_Monitor As Boolean
    Public Shared g_IsRunning_WarmUp As Boolean
    Public Shared g_IsMeasuring_IEC62301 As Boolean
    Public Shared g_IsRunning_PQCheck As Boolean
    Public Shared g_IsRunning_Thread As Boolean
    Public Shared g_IsRunning_GetWaveData As Boolean
    '----R1 Over Occur flag----
    Public Shared dbg_g_CurrentrangeOccur As Boolean = False
    '--------------------------
    '----Variables For R1 overRange-----
    Public Shared dbg_g_Power As Double
    ''' <summary>
    ''' Each Double in this group (power, current, current peak, voltage) is declared directly
    ''' before a matching Boolean, giving four value and flag pairs.
    ''' </summary>
    Public Shared dbg_g_PowerFrag As Boolean
    Public Shared dbg_g_Curr As Double
    Public Shared dbg_g_CurrFrag As Boolean
    Public Shared dbg_g_CurrPk As Double
    Public Shared dbg_g_CurrPkFrag As Boolean
    Public Shared dbg_g_Volt As Double
    Public Shared dbg_g_VoltFrag As Boolean
    '-----------------------------------
    Public Shared g_IsErr_PQCheck As Boolean
    Public Shared g_IsFinishedMeasureing As Boolean = False
    ''' <summary>
    ''' Both saved-file flags start True, while the other flags with initializers start False.
    ''' </summary>
    Public Shared g_IsSavedCondtionFile As Boolean = True
    Public Shared g_IsSavedTestResultFile As Boolean = True
    Public Shared g_disabledTestFlag As Boolean
    Public Shared g_AbortTest As Boolean
    Public Shared g_ElapsedTime As TimeSpan
    Public Shared g_debugTHDMeas As Boolean = True
    Public Shared g_IsloadingConfigFile As Boolean = False
    Public Shared g_OverRangeHasOccured As Boolean = False
    Public Shared g_disableEvent As Boolean = False

#Region "Enum"

#End Region

#Region "Structs"

    ''' <summary>
    ''' Ranges, rates and ratios are kept as strings, and switches as Booleans. strIntegTime is an
    ''' array that stays Nothing until it is dimensioned.
    ''' </summary>
    Public Structure instrSettings
        Public strVoltRange As String
        Public strCurrRange As String
        Public strUpdateRate As String
        Public strAveCount As String
        Public strIntegTime() As String
        Public strSync As String
        Public bVoltRangeAuto As Boolean
        Public bCurrRangeAuto As Boolean
        Public bLPF As Boolean
        Public bFreqFilter As Boolean
        Public bIntegStart As Boolean
        Public bIntegTimer As Boolean
        Public bIntegReset As Boolean
        Public bVoltScaling As Boolean
        Public bCurrScaling As Boolean
        Public strPtratio As String
        Public strCtRatio As String
    End Structure

    ''' <summary>
    ''' Numeric counterpart of strMeasValues. The three integration arrays need allocating before
    ''' indexed writes.
    ''' </summary>
    Public Structure MeasValues
        Public dVolt As Double
        Public dCurr As Double
        Public dPower As Double
        Public dVA As Double
        Public dPF As Double
        Public dvar As Double
        Public dFreq As Double
        Public ddeg As Double
        Public dVoltPk As Double
        Public dCurrPk As Double
        Public dVoltCF As Double
        Public dCurrCF As Double
        Public dIntegPow() As Double
        Public dIntegCurr() As Double
        Public dIntegTime() As Double
        Public dMultiplyCurr As Double
        Public dMultiPlyPower As Double
        Public dMultiPlyVolt As Double
        Public dAveragePower As Double
    End Structure

    ''' <summary>
    ''' Pairs each formatted value string with its unit labels, so one variable carries both text
    ''' and units.
    ''' </summary>
    Public Structure FormattedMeasValues
        Public strValue As strMeasValues
        Public strUnit As Unit
    End Structure

    Public Structure strMeasValues
        Public sVolt As String
        Public sCurr As String
        Public sPower As String
        Public sVA As String
        Public sPF As String
        Public svar As String
        Public sFreq As String
        Public sdeg As String
        Public sVoltPk As String
        Public sCurrPk As String
        Public sVoltCF As String
        Public sCurrCF As String
        Public sIntegPow() As String
        Public sIntegCurr() As String
        Public sIntegTime() As String
        Public sMultiplyCurr As String
        Public sMultiPlyPower As String
        Public sMultiPlyVolt As String
        Public sAveragePower As String
        ''' <summary>
        ''' sPowerAtOverRange has no numeric field in MeasValues.
        ''' </summary>
        Public sPowerAtOverRange As String
    End Structure

    ''' <summary>
    ''' DigitofPower is the only numeric field, and it sits next to the string unit labels.
    ''' </summary>
    Public Structure Unit
        Public Volt As String
        Public Curr As String
        Public Power As String
        Public DigitofPower As Integer
        Public VA As String
        Public var As String
        Public VoltPk As String
        Public CurrPk As String
        Public IntegPow() As String
    End Structure

    ''' <summary>
    ''' Groups a prefix string with its Double multiplier and a display-column string.
    ''' </summary>
    Public Structure ValueMultiply
        Public prefix As String
        Public Multiplyer As Double
        Public DisplayColumns As String
    End Structure

    ''' <summary>
    ''' The Serializable attribute lets a runtime formatter write this structure. Its TestParameter
    ''' and ReportsComment members must also be serializable, or serialization fails.
    ''' </summary>
    <Serializable()>
    Public Structure ConditionFile
        Public Testconditions As TestParameter
        Public ReportComments As ReportsComment
        Public fileVersion As Integer
        Public AppVersion As String
    End Structure

    ''' <summary>
    ''' Nesting a full ConditionFile means a saved result file carries the conditions and comments
    ''' alongside the results.
    ''' </summary>
    <Serializable()>
    Public Structure TestResultFile
        Public Settings As ClassCommonValiable.ConditionFile
        Public Results As TestResult
    End Structure


#End Region
End Class
