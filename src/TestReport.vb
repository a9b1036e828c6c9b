''' <summary>
''' Builds the data for a test report and shows it in frmmain's report viewer. TestReport owns one
''' Items object, a flat set of text properties, and exposes it through both GetProducts and the
''' Items property, which return the same reference. GenerateReport binds
''' frmmain.ProductBindingSource to the Items reached through TestReportItems, fills that same
''' object from ReportCommentItems, TestParameterItems, TestResultItems and several global flags,
''' and then refreshes the viewer. Numbers are turned into text with units, OK/NG checks and notes
''' along the way.
''' </summary>
Public Class TestReport

    ''' <summary>
    ''' Created in the constructor, so it is only Nothing if the Items setter is given Nothing.
    ''' </summary>
    Private m_Items As Items
    Public Sub New()
        m_Items = New Items
    End Sub

    ''' <summary>
    ''' No return type is declared, so the Items object comes back as Object, which is enough for a
    ''' binding source's DataSource.
    ''' </summary>
    Public Function GetProducts()
        Return m_Items
    End Function

    ''' <summary>
    ''' The setter swaps the whole object. A binding source already pointed at the old object keeps
    ''' showing it until GenerateReport binds again.
    ''' </summary>
    Public Property Items() As Items
        Get
            Return m_Items
        End Get
        Set(ByVal value As Items)
            m_Items = value
        End Set
    End Property

    ''' <summary>
    ''' Binding happens before the fields are filled. This still works because both steps use the
    ''' same object, and the viewer reads it only at RefreshReport at the end.
    ''' </summary>
    Public Sub GenerateReport()
        ' The data source is the Items reached through TestReportItems, which is the same object
        ' the With block below writes to.
        frmmain.ProductBindingSource.DataSource = TestReportItems.GetProducts

        ' Every assignment in this block lands on the object that was just bound. Later
        ' assignments to the same property replace earlier ones, so the order below decides the
        ' final text.
        With TestReportItems.Items
            ' Holds the over-range note that is appended to each measured power value further
            ' down. It is either empty or starts with a space.
            Dim Temp As String
            ' Data passed to the report is defined here
            .Brand_Appliance = ReportCommentItems.Brand
            .Model_Appliance = ReportCommentItems.model
            .Type_Appliance = ReportCommentItems.ApplianceType
            .SerialNo_Appliance = ReportCommentItems.Serial
            ' Example: a NominalVolt of 230 gives "230V". No number format is applied, so decimals
            ' appear as ToString gives them.
            .RatedVoltage_Appliance = TestParameterItems.NominalVolt.ToString & "V"
            .RatedFrequency_Appliance = TestParameterItems.NominalFreq.ToString & "Hz"
            .Brand_Equipment = "DORVATIX"
            .Model_Equipment = TestResultItems.ZALSALIO_ModelName
            .Type_Equipment = "Digital Power Meter"
            .SerialNo_Equipment = TestResultItems.ZALSALIO_SerialNo
            ' No space is inserted, so a version text of "1.2" gives "Ver1.2". The same holds for
            ' the firmware line below.
            .AppVer_Equipment = "Ver" & TestResultItems.Application_Version
            .FirmVer_Equipment = "Ver" & TestResultItems.ZALSALIO_FirmVersion
            ' Example: ranges of 300 and 5 give "Range = 300V,5A".
            .PowerMeterSettingInformation = "Range = " & TestResultItems.PowerMeter_VRangeAtTest & "V," & TestResultItems.PowerMeter_IRangeAtTest & "A"
            .ProductDescription = ReportCommentItems.ProductDescription
            .ManufacturerInformation = ReportCommentItems.Detailsofmanufacturer

            ' The value is text. Nothing compares equal to "" in VB, so a missing entry, like one
            ' that is not a number, leaves the check blank rather than judged.
            .AmbientTemp = ReportCommentItems.AmbientTemp
            If .AmbientTemp = "" OrElse Not IsNumeric(.AmbientTemp) Then
                .AmbientTemp_Chk = ""
            Else
                ' The text is converted to a number for these comparisons. 18 to 28 inclusive
                ' passes: "18" and "28" give OK, "29" gives NG.
                If .AmbientTemp <= 28 And .AmbientTemp >= 18 Then
                    .AmbientTemp_Chk = "OK"
                Else
                    .AmbientTemp_Chk = "NG"
                End If
            End If

            ' Two decimals and a unit. Example: 230.456 gives "230.46V". The frequency below uses
            ' three decimals, so 50 gives "50.000Hz".
            .TestVoltage = TestResultItems.Volt_Worst.ToString("0.00") & "V"
            ' Each _Chk value is copied unchanged from its status text. The combined check further
            ' down looks for "NG" inside these same four texts.
            .TestVoltage_Chk = TestResultItems.Volt_Status
            .TestFrequency = TestResultItems.Freq_Worst.ToString("0.000") & "Hz"
            .TestFrequency_Chk = TestResultItems.Freq_Status
            .TotalHarmonicsDistorsion = TestResultItems.THD_V_Worst.ToString("0.00") & "%"
            .TotalHarmonicsDistorsion_Chk = TestResultItems.THD_V_Status
            ' The crest factor has three decimals and no unit, so 1.41421 gives "1.414".
            .VoltCrestFactor = TestResultItems.Crestfactor_Worst.ToString("0.000")
            .VoltCrestFactor_Chk = TestResultItems.Crestfactor_Status
            .InfoAndDocument = ReportCommentItems.InformationInstrument
            ' Starting value only. The checks below may add a note to it or replace it outright.
            .StableOrUnstable = TestResultItems.StableStatus

            ' Or evaluates every operand. A power-quality error counts when the global flag is set
            ' or when any of the four status texts contains "NG" in capitals, since Contains is
            ' case-sensitive.
            If g_IsErr_PQCheck Or _
                TestResultItems.Volt_Status.Contains("NG") Or _
                TestResultItems.Crestfactor_Status.Contains("NG") Or _
                TestResultItems.Freq_Status.Contains("NG") Or _
                TestResultItems.THD_V_Status.Contains("NG") Then
                ' With a power-quality error, the note names over-range as well when that flag is
                ' also set.
                If g_OverRangeHasOccured Then
                    .StableOrUnstable = TestResultItems.StableStatus & " (but, Power Quality Check Error And Over-Range has occurred)"
                Else
                    .StableOrUnstable = TestResultItems.StableStatus & " (but, Power Quality Check Error has occurred)"
                End If
            Else
                ' Without a power-quality error, an over-range alone still adds its note. With
                ' neither, the plain StableStatus from above stays.
                If g_OverRangeHasOccured Then
                    .StableOrUnstable = TestResultItems.StableStatus & " (But, over-range has occurred. The value is for one's information only.)"
                End If
            End If

            ' Runs after the notes above, so an unfinished measurement replaces any note with this
            ' fixed text.
            If g_IsFinishedMeasureing = False Then
                .StableOrUnstable = "--- (Measure Has not yet)"
            End If

            ' Needs the measurement to be finished, so it never undoes the unfinished text. When
            ' it applies, it drops any power-quality or over-range note and keeps only the
            ' interruption note.
            If g_AbortTest = True And g_IsFinishedMeasureing = True Then
                .StableOrUnstable = TestResultItems.StableStatus & " (but, Test was interrupted)"
            End If


            ' Computed once and reused for each power-related value in both branches below, and
            ' for apparent power and power factor after them.
            If g_OverRangeHasOccured Then
                Temp = " (Over-range has occurred. The value is for one's information only.)"
            Else
                Temp = ""
            End If

            ' Contains is case-sensitive, so a text such as "Unstable" does not match "Stable" and
            ' takes the Else branch.
            If TestResultItems.StableStatus.Contains("Stable") Then
                ' Example: 1 h 5 min 9 s gives "01:05:09", and 25 h gives "25:00:00".
                .MeasPeriod_Stable = Format(Int(TestResultItems.MeasTime.TotalHours), "00") & ":" & Format(TestResultItems.MeasTime.Minutes, "00") & ":" & Format(TestResultItems.MeasTime.Seconds, "00")
                ' Only one of the two period fields gets a time. The other shows "---", so the
                ' report shows which case applied.
                .MeasPeriod_Unstable = "---"
                ' Same condition as the interruption check on StableOrUnstable above. The note
                ' goes on the period that holds the time.
                If g_AbortTest = True And g_IsFinishedMeasureing = True Then
                    .MeasPeriod_Stable = .MeasPeriod_Stable & " (Test was interrupted)"
                End If
                ' Variation, maximum and last power are built the same way in both branches.
                ' Example: 1.5 with an over-range gives "1.5% (Over-range has occurred. The value
                ' is for one's information only.)".
                .PowVariation = TestResultItems.PowerVariation & "%" & Temp
                .MaximumPower = TestResultItems.MaxPower & TestResultItems.Unit_Power & Temp
                .LastPower = TestResultItems.LastPower & TestResultItems.Unit_Power & Temp
                ' In the stable case, accumulated energy and average power are not reported and
                ' show "---".
                .AccumulatedEnergy = "---"
                .AveragePower = "---"
            Else
                .MeasPeriod_Stable = "---"
                ' Same hh:mm:ss layout as the stable branch. Minutes and Seconds are whole
                ' components, so 59.9 s shows as "59".
                .MeasPeriod_Unstable = Format(Int(TestResultItems.MeasTime.TotalHours), "00") & ":" & Format(TestResultItems.MeasTime.Minutes, "00") & ":" & Format(TestResultItems.MeasTime.Seconds, "00")
                If g_AbortTest = True And g_IsFinishedMeasureing = True Then
                    .MeasPeriod_Unstable = .MeasPeriod_Unstable & " (Test was interrupted)"
                End If
                .PowVariation = TestResultItems.PowerVariation & "%" & Temp
                .MaximumPower = TestResultItems.MaxPower & TestResultItems.Unit_Power & Temp
                .LastPower = TestResultItems.LastPower & TestResultItems.Unit_Power & Temp
                ' Only the unstable case reports energy, using its own unit property rather than
                ' the power unit.
                .AccumulatedEnergy = TestResultItems.AccumulatedPower & TestResultItems.Unit_AccumulatedPower & Temp

                ' The flag picks which of two average values is shown, and the text names the
                ' chosen approach. vbCrLf puts the over-range note on a new line. When Temp is
                ' empty, the text ends in a line break.
                If TestResultItems.AveragePower_Algohrhythm Then
                    .AveragePower = TestResultItems.AveragePower_Direct_Approach & TestResultItems.Unit_AveragePower & " (by the 'Average power approach')" & vbCrLf & Temp

                Else
                    .AveragePower = TestResultItems.AveragePower_Accumulated_Approach & TestResultItems.Unit_AveragePower & " (by the 'Accumulated energy approach')" & vbCrLf & Temp

                End If
            End If


            ' Set outside the branch, so apparent power and power factor get the over-range note
            ' whether stable or not.
            .ApparentPower = TestResultItems.ApperentPower & TestResultItems.Unit_ApperentPower & Temp
            .RealPowerFactor = TestResultItems.PowerFactor & Temp
            ' Blank rather than the constructor's "N/A", so these two fields show empty on the
            ' report. The same goes for AnyNotes below.
            .CurrCrestFactor = ""
            .MeasModeDescription = ReportCommentItems.ApplianceMode
            .AnyNotes = ""
            .TestReportNo = ReportCommentItems.TestReportNumber
            .TestDate = TestResultItems.testdate.ToString
            .LabNameAndAddress = ReportCommentItems.LabName
            .TestOfficer = ReportCommentItems.TestOfficer
            .Remarkes = ReportCommentItems.Remarks
        End With

        ' Sets the zoom before the refresh, so the re-rendered report is scaled to the viewer's
        ' width.
        frmmain.ReportViewer1.ZoomMode = Microsoft.Reporting.WinForms.ZoomMode.PageWidth
        ' Re-renders the report from the bound Items, which by now holds all the values set above.
        frmmain.ReportViewer1.RefreshReport()
    End Sub

End Class

''' <summary>
''' Holds every value of one report as text, so numbers are formatted before they are stored. The
''' binding source exposes these public properties, so renaming one changes the name under which its
''' value is exposed.
''' </summary>
Public Class Items
    Private m_Brand_Appliance, m_Model_Appliance, m_Type_Appliance, m_Serial_Appliance As String
    Private m_RatedVoltage_Appliance, m_RatedFrequency_Appliance As String
    Private m_Brand_Equipment, m_Model_Equipment, m_Type_Equipment, m_Serial_Equipment As String
    Private m_AppVer_Equipment, m_FirmVer_Equipment As String
    Private m_ProductDescription, m_ManufacturerInformation, m_PowerMeterSettingInformation, m_AmbientTemp As String
    Private m_TestVoltage, m_TestFrequency, m_TotalHarmonicsDistorsion, m_VoltCrestFactor As String
    Private m_AmbientTemp_Chk, m_TestVoltage_Chk, m_TestFrequency_Chk, m_TotalHarmonicsDistorsion_Chk, m_VoltCrestFactor_Chk As String
    Private m_InfoAndDocument, m_StableUnstable, m_MeasPeriod_Stable, m_MeasPeriod_Unstable, m_PowVariation, m_MaximumPower, m_LastPower As String
    Private m_AccumulatedEnergy, m_AveragePower, m_ApparentPower, m_RealPowerFactor, m_CurrCrestFactor As String
    Private m_MeasModeDescription, m_AnyNotes, m_TestReportNo, m_TestDate, m_LabNameAndAddress, m_TestOfficer, m_Remarkes As String

    ''' <summary>
    ''' Every field starts as "N/A", which is what an Items shows before GenerateReport has filled
    ''' it. GenerateReport assigns all of them, so none keeps "N/A" after it runs unless a source
    ''' value is itself that text.
    ''' </summary>
    Public Sub New()
        m_Brand_Appliance = "N/A"
        m_Model_Appliance = "N/A"
        m_Type_Appliance = "N/A"
        m_Serial_Appliance = "N/A"

        m_RatedVoltage_Appliance = "N/A"
        m_RatedFrequency_Appliance = "N/A"

        m_Brand_Equipment = "N/A"
        m_Model_Equipment = "N/A"
        m_Type_Equipment = "N/A"
        m_Serial_Equipment = "N/A"
        m_AppVer_Equipment = "N/A"
        m_FirmVer_Equipment = "N/A"

        m_ProductDescription = "N/A"
        m_ManufacturerInformation = "N/A"
        m_PowerMeterSettingInformation = "N/A"
        m_AmbientTemp = "N/A"

        m_TestVoltage = "N/A"
        m_TestFrequency = "N/A"
        m_TotalHarmonicsDistorsion = "N/A"
        m_VoltCrestFactor = "N/A"

        m_AmbientTemp_Chk = "N/A"
        m_TestVoltage_Chk = "N/A"
        m_TestFrequency_Chk = "N/A"
        m_TotalHarmonicsDistorsion_Chk = "N/A"
        m_VoltCrestFactor_Chk = "N/A"

        m_InfoAndDocument = "N/A"

        m_StableUnstable = "N/A"
        m_MeasPeriod_Stable = "N/A"
        m_MeasPeriod_Unstable = "N/A"
        m_PowVariation = "N/A"
        m_MaximumPower = "N/A"
        m_LastPower = "N/A"

        m_AccumulatedEnergy = "N/A"
        m_AveragePower = "N/A"
        m_ApparentPower = "N/A"
        m_RealPowerFactor = "N/A"
        m_CurrCrestFactor = "N/A"

        m_MeasModeDescription = "N/A"
        m_AnyNotes = "N/A"

        m_TestReportNo = "N/A"
        m_TestDate = "N/A"
        m_LabNameAndAddress = "N/A"
        m_TestOfficer = "N/A"
        m_Remarkes = "N/A"
    End Sub

    Public Property Brand_Appliance() As String
        Get
            Return m_Brand_Appliance
        End Get
        Set(ByVal value As String)
            m_Brand_Appliance = value
        End Set
    End Property

    Public Property Model_Appliance() As String
        Get
            Return m_Model_Appliance
        End Get
        Set(ByVal value As String)
            m_Model_Appliance = value
        End Set
    End Property

    Public Property Type_Appliance() As String
        Get
            Return m_Type_Appliance
        End Get
        Set(ByVal value As String)
            m_Type_Appliance = value
        End Set
    End Property

    ''' <summary>
    ''' The property name differs from its field name, m_Serial_Appliance. The same holds for
    ''' SerialNo_Equipment and StableOrUnstable.
    ''' </summary>
    Public Property SerialNo_Appliance() As String
        Get
            Return m_Serial_Appliance
        End Get
        Set(ByVal value As String)
            m_Serial_Appliance = value
        End Set
    End Property

    Public Property RatedVoltage_Appliance() As String
        Get
            Return m_RatedVoltage_Appliance
        End Get
        Set(ByVal value As String)
            m_RatedVoltage_Appliance = value
        End Set
    End Property

    Public Property RatedFrequency_Appliance() As String
        Get
            Return m_RatedFrequency_Appliance
        End Get
        Set(ByVal value As String)
            m_RatedFrequency_Appliance = value
        End Set
    End Property

    Public Property Brand_Equipment() As String
        Get
            Return m_Brand_Equipment
        End Get
        Set(ByVal value As String)
            m_Brand_Equipment = value
        End Set
    End Property

    Public Property Model_Equipment() As String
        Get
            Return m_Model_Equipment
        End Get
        Set(ByVal value As String)
            m_Model_Equipment = value
        End Set
    End Property

    Public Property Type_Equipment() As String
        Get
            Return m_Type_Equipment
        End Get
        Set(ByVal value As String)
            m_Type_Equipment = value
        End Set
    End Property

    Public Property SerialNo_Equipment() As String
        Get
            Return m_Serial_Equipment
        End Get
        Set(ByVal value As String)
            m_Serial_Equipment = value
        End Set
    End Property

    Public Property AppVer_Equipment() As String
        Get
            Return m_AppVer_Equipment
        End Get
        Set(ByVal value As String)
            m_AppVer_Equipment = value
        End Set
    End Property

    Public Property FirmVer_Equipment() As String
        Get
            Return m_FirmVer_Equipment
        End Get
        Set(ByVal value As String)
            m_FirmVer_Equipment = value
        End Set
    End Property

    Public Property ProductDescription() As String
        Get
            Return m_ProductDescription
        End Get
        Set(ByVal value As String)
            m_ProductDescription = value
        End Set
    End Property

    Public Property ManufacturerInformation() As String
        Get
            Return m_ManufacturerInformation
        End Get
        Set(ByVal value As String)
            m_ManufacturerInformation = value
        End Set
    End Property

    Public Property PowerMeterSettingInformation() As String
        Get
            Return m_PowerMeterSettingInformation
        End Get
        Set(ByVal value As String)
            m_PowerMeterSettingInformation = value
        End Set
    End Property

    ''' <summary>
    ''' Raw text as entered. GenerateReport reads it back through this property to test whether it
    ''' is numeric and in range before setting AmbientTemp_Chk.
    ''' </summary>
    Public Property AmbientTemp() As String
        Get
            Return m_AmbientTemp
        End Get
        Set(ByVal value As String)
            m_AmbientTemp = value
        End Set
    End Property

    Public Property TestVoltage() As String
        Get
            Return m_TestVoltage
        End Get
        Set(ByVal value As String)
            m_TestVoltage = value
        End Set
    End Property

    Public Property TestFrequency() As String
        Get
            Return m_TestFrequency
        End Get
        Set(ByVal value As String)
            m_TestFrequency = value
        End Set
    End Property

    Public Property TotalHarmonicsDistorsion() As String
        Get
            Return m_TotalHarmonicsDistorsion
        End Get
        Set(ByVal value As String)
            m_TotalHarmonicsDistorsion = value
        End Set
    End Property

    Public Property VoltCrestFactor() As String
        Get
            Return m_VoltCrestFactor
        End Get
        Set(ByVal value As String)
            m_VoltCrestFactor = value
        End Set
    End Property

    ''' <summary>
    ''' GenerateReport leaves this "" when the temperature is blank or not a number. Otherwise it is
    ''' "OK" or "NG". The other _Chk properties carry the status texts unchanged.
    ''' </summary>
    Public Property AmbientTemp_Chk() As String
        Get
            Return m_AmbientTemp_Chk
        End Get
        Set(ByVal value As String)
            m_AmbientTemp_Chk = value
        End Set
    End Property

    Public Property TestVoltage_Chk() As String
        Get
            Return m_TestVoltage_Chk
        End Get
        Set(ByVal value As String)
            m_TestVoltage_Chk = value
        End Set
    End Property

    Public Property TestFrequency_Chk() As String
        Get
            Return m_TestFrequency_Chk
        End Get
        Set(ByVal value As String)
            m_TestFrequency_Chk = value
        End Set
    End Property

    Public Property TotalHarmonicsDistorsion_Chk() As String
        Get
            Return m_TotalHarmonicsDistorsion_Chk
        End Get
        Set(ByVal value As String)
            m_TotalHarmonicsDistorsion_Chk = value
        End Set
    End Property

    Public Property VoltCrestFactor_Chk() As String
        Get
            Return m_VoltCrestFactor_Chk
        End Get
        Set(ByVal value As String)
            m_VoltCrestFactor_Chk = value
        End Set
    End Property

    Public Property InfoAndDocument() As String
        Get
            Return m_InfoAndDocument
        End Get
        Set(ByVal value As String)
            m_InfoAndDocument = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by m_StableUnstable. Its final text depends on the order of the overrides in
    ''' GenerateReport: an unfinished measurement or an interruption replaces the power-quality and
    ''' over-range notes.
    ''' </summary>
    Public Property StableOrUnstable() As String
        Get
            Return m_StableUnstable
        End Get
        Set(ByVal value As String)
            m_StableUnstable = value
        End Set
    End Property

    ''' <summary>
    ''' Holds an hh:mm:ss time, possibly followed by " (Test was interrupted)", or "---" when the
    ''' measurement was not stable. MeasPeriod_Unstable below is the mirror case.
    ''' </summary>
    Public Property MeasPeriod_Stable() As String
        Get
            Return m_MeasPeriod_Stable
        End Get
        Set(ByVal value As String)
            m_MeasPeriod_Stable = value
        End Set
    End Property

    Public Property MeasPeriod_Unstable() As String
        Get
            Return m_MeasPeriod_Unstable
        End Get
        Set(ByVal value As String)
            m_MeasPeriod_Unstable = value
        End Set
    End Property

    Public Property PowVariation() As String
        Get
            Return m_PowVariation
        End Get
        Set(ByVal value As String)
            m_PowVariation = value
        End Set
    End Property

    Public Property MaximumPower() As String
        Get
            Return m_MaximumPower
        End Get
        Set(ByVal value As String)
            m_MaximumPower = value
        End Set
    End Property

    Public Property LastPower() As String
        Get
            Return m_LastPower
        End Get
        Set(ByVal value As String)
            m_LastPower = value
        End Set
    End Property

    Public Property AccumulatedEnergy() As String
        Get
            Return m_AccumulatedEnergy
        End Get
        Set(ByVal value As String)
            m_AccumulatedEnergy = value
        End Set
    End Property

    ''' <summary>
    ''' In the unstable case the text may hold a line break before the over-range note. It is "---"
    ''' in the stable case.
    ''' </summary>
    Public Property AveragePower() As String
        Get
            Return m_AveragePower
        End Get
        Set(ByVal value As String)
            m_AveragePower = value
        End Set
    End Property

    Public Property ApparentPower() As String
        Get
            Return m_ApparentPower
        End Get
        Set(ByVal value As String)
            m_ApparentPower = value
        End Set
    End Property

    Public Property RealPowerFactor() As String
        Get
            Return m_RealPowerFactor
        End Get
        Set(ByVal value As String)
            m_RealPowerFactor = value
        End Set
    End Property

    ''' <summary>
    ''' GenerateReport always sets this to "", so the report shows it blank.
    ''' </summary>
    Public Property CurrCrestFactor() As String
        Get
            Return m_CurrCrestFactor
        End Get
        Set(ByVal value As String)
            m_CurrCrestFactor = value
        End Set
    End Property

    Public Property MeasModeDescription() As String
        Get
            Return m_MeasModeDescription
        End Get
        Set(ByVal value As String)
            m_MeasModeDescription = value
        End Set
    End Property

    Public Property AnyNotes() As String
        Get
            Return m_AnyNotes
        End Get
        Set(ByVal value As String)
            m_AnyNotes = value
        End Set
    End Property

    Public Property TestReportNo() As String
        Get
            Return m_TestReportNo
        End Get
        Set(ByVal value As String)
            m_TestReportNo = value
        End Set
    End Property

    ''' <summary>
    ''' Filled from testdate.ToString without a format, so its layout is whatever that type's
    ''' default text is.
    ''' </summary>
    Public Property TestDate() As String
        Get
            Return m_TestDate
        End Get
        Set(ByVal value As String)
            m_TestDate = value
        End Set
    End Property

    Public Property LabNameAndAddress() As String
        Get
            Return m_LabNameAndAddress
        End Get
        Set(ByVal value As String)
            m_LabNameAndAddress = value
        End Set
    End Property

    Public Property TestOfficer() As String
        Get
            Return m_TestOfficer
        End Get
        Set(ByVal value As String)
            m_TestOfficer = value
        End Set
    End Property

    Public Property Remarkes() As String
        Get
            Return m_Remarkes
        End Get
        Set(ByVal value As String)
            m_Remarkes = value
        End Set
    End Property


End Class
