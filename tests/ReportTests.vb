''' <summary>
''' Checks how the report turns a finished TestResult and the global flags into its status, period,
''' average power and comment texts. Finished fills TestResultItems with values inside their limits
''' and clears the flags, so each test can change one input at a time and see its effect. The report
''' is rebuilt either by calling TestReportItems.GenerateReport or by selecting TabPage4. The
''' comments dialog's OK and Cancel decide what ReportCommentItems keeps.
''' </summary>
Public Class ReportTests

    ''' <summary>
    ''' A finished result as a test leaves it, with the given variation.
    ''' </summary>
    Private Shared Sub Finished(ByVal variation As Double)
        ' A new TestResult keeps values from an earlier test out of the report.
        TestResultItems = New TestResult
        With TestResultItems
            .Volt_LowerLimit = 227.7 : .Volt_UpperLimit = 232.3 : .Volt_Worst = 230
            .Freq_LowerLimit = 49.5 : .Freq_UpperLimit = 50.5 : .Freq_Worst = 50
            .CF_LowerLimit = 1.34 : .CF_UpperLimit = 1.49 : .Crestfactor_Worst = 1.41
            .THD_V_LImit = 2 : .THD_V_Worst = 0.1
            ' Variation decides stability: 5.0 reports Stable and 5.01 Unstable, so the boundary
            ' value still counts as stable.
            .Power_Variation = variation
            .MeasTime = TimeSpan.FromSeconds(65)
            .LastPower = "2.0000" : .Unit_Power = "W" : .Unit_AveragePower = "W"
            ' The two averages differ so the report text shows which approach it used.
            .AveragePower_Direct_Approach = "2.1000" : .AveragePower_Accumulated_Approach = "2.2000"
        End With
        g_IsFinishedMeasureing = True
        g_AbortTest = False
        g_OverRangeHasOccured = False
        g_IsErr_PQCheck = False
    End Sub

    <Fact>
    Public Sub TheStatusLineTellsWhatBecameOfTheTest()
        UiThread.Run(
            Sub()
                MainWindow.Restart(MainWindow.Meter)
                ' Items is taken once and read after every GenerateReport, so the report must
                ' update this same object.
                Dim items = TestReportItems.Items
                Finished(1)
                TestReportItems.GenerateReport()
                Assert.Equal("Stable", items.StableOrUnstable)
                g_OverRangeHasOccured = True
                TestReportItems.GenerateReport()
                Assert.Equal("Stable (But, over-range has occurred. The value is for one's information only.)", items.StableOrUnstable)
                Assert.EndsWith("(Over-range has occurred. The value is for one's information only.)", items.LastPower)
                ' 2.5 is above THD_V_LImit of 2, so the THD check turns NG and the status names
                ' both the quality error and the over-range.
                TestResultItems.THD_V_Worst = 2.5
                TestReportItems.GenerateReport()
                Assert.Equal("Stable (but, Power Quality Check Error And Over-Range has occurred)", items.StableOrUnstable)
                Assert.Equal("NG", items.TotalHarmonicsDistorsion_Chk)
                ' An abort outranks the quality error and the over-range that are still set, and
                ' it also marks the period.
                g_AbortTest = True
                TestReportItems.GenerateReport()
                Assert.Equal("Stable (but, Test was interrupted)", items.StableOrUnstable)
                Assert.Equal("00:01:05 (Test was interrupted)", items.MeasPeriod_Stable)
                g_IsFinishedMeasureing = False
                TestReportItems.GenerateReport()
                Assert.Equal("--- (Measure Has not yet)", items.StableOrUnstable)
            End Sub)
    End Sub

    <Fact>
    Public Sub AnUnstableResultReportsTheAverageOfTheChosenApproach()
        UiThread.Run(
            Sub()
                Dim main = MainWindow.Restart(MainWindow.Meter)
                Dim items = TestReportItems.Items
                Finished(5.0)
                ' Entering TabPage4 rebuilds the report, so no GenerateReport call is needed here.
                main.tabmain.SelectedTab = main.TabPage4
                Assert.Equal("Stable", items.StableOrUnstable)
                Assert.Equal("00:01:05", items.MeasPeriod_Stable)
                Assert.Equal("---", items.MeasPeriod_Unstable)
                Assert.False(main.grp_UnstableMeasApproach.Enabled)

                Finished(5.01)
                ' Selecting the tab that is already selected raises no change, so TabPage3 comes
                ' first to make TabPage4 a fresh selection.
                main.tabmain.SelectedTab = main.TabPage3
                main.tabmain.SelectedTab = main.TabPage4
                Assert.Equal("Unstable", items.StableOrUnstable)
                Assert.Equal("---", items.MeasPeriod_Stable)
                Assert.True(main.grp_UnstableMeasApproach.Enabled)
                ' The accumulated energy approach is reported before any radio button is clicked;
                ' the buttons below switch it and rebuild AveragePower at once.
                Assert.StartsWith("2.2000W (by the 'Accumulated energy approach')", items.AveragePower)
                main.rb_Average.PerformClick()
                Assert.StartsWith("2.1000W (by the 'Average power approach')", items.AveragePower)
                main.rb_Accum.PerformClick()
                Assert.StartsWith("2.2000W (by the 'Accumulated energy approach')", items.AveragePower)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheCommentsDialogChecksTheTemperatureAndOkRebuildsTheReport()
        UiThread.Run(
            Sub()
                Dim main = MainWindow.Restart(MainWindow.Meter)
                Finished(1)
                main.tabmain.SelectedTab = main.TabPage4
                main.btnRptCommentEdit2.PerformClick()
                Dim comments = App.MyProject.Forms.frmReportComments
                ' Moving focus into and out of the temperature box runs its check on leave, and
                ' text that does not parse shows Msg025.
                comments.txtAmbientTemp.Focus()
                comments.txtAmbientTemp.Text = "warm"
                comments.txtBrand.Focus()
                Assert.Equal({App.Resources.Msg025}, UiThread.Shown.ToArray())

                ' 28 passes the temperature check and 29 fails it.
                For Each temperature In {"18", "28", "29"}
                    main.btnRptCommentEdit2.PerformClick()
                    ' The dialog is fetched again after each click, so the test drives the window
                    ' that click opened rather than one OK already closed.
                    comments = App.MyProject.Forms.frmReportComments
                    comments.txtBrand.Text = "ACME"
                    comments.txtAmbientTemp.Text = temperature
                    comments.btnReportCommentOK.PerformClick()
                    Assert.Equal("ACME", TestReportItems.Items.Brand_Appliance)
                    Assert.Equal(temperature, TestReportItems.Items.AmbientTemp)
                    Assert.Equal(If(temperature = "29", "NG", "OK"), TestReportItems.Items.AmbientTemp_Chk)
                Next

                ' OK stores the number as it parsed, and never text that did not parse
                For Each typed In {"25.50", "25 C"}
                    ' "25.50" parses and is stored as 25.5; "25 C" fails, so the second pass keeps
                    ' the 25.5 from the first.
                    main.btnRptCommentEdit2.PerformClick()
                    comments = App.MyProject.Forms.frmReportComments
                    comments.txtAmbientTemp.Focus()
                    comments.txtAmbientTemp.Text = typed
                    comments.txtBrand.Focus()
                    comments.btnReportCommentOK.PerformClick()
                    Assert.Equal("25.5", ReportCommentItems.AmbientTemp)
                Next
                ' such text from elsewhere leaves the check blank
                ReportCommentItems.AmbientTemp = "25 C"
                TestReportItems.GenerateReport()
                Assert.Equal("", TestReportItems.Items.AmbientTemp_Chk)
                ' A parsable value is put back so the Cancel check below compares against 25.5.
                ReportCommentItems.AmbientTemp = "25.5"

                g_IsSavedCondtionFile = True
                main.btnRptCommentEdit2.PerformClick()
                comments = App.MyProject.Forms.frmReportComments
                comments.txtRemarks.Text = "draft"
                comments.txtAmbientTemp.Focus()
                comments.txtAmbientTemp.Text = "20"
                comments.txtBrand.Focus()
                ' Leaving the temperature box with a new value marks the condition file unsaved
                ' before OK or Cancel.
                Assert.False(g_IsSavedCondtionFile)
                comments.btnReportCommentCancel.PerformClick()
                ' Cancel puts the saved flag back and drops the remarks and temperature typed.
                Assert.True(g_IsSavedCondtionFile)
                Assert.NotEqual("draft", ReportCommentItems.Remarks)
                Assert.Equal("25.5", ReportCommentItems.AmbientTemp)
            End Sub)
    End Sub

End Class
