''' <summary>
''' Tests of saving and loading files from the main window: condition files, result files, the
''' status log and report exports. Each test restarts the main window and queues a path from
''' TempFile in UiThread.FileAnswers before clicking a button that opens a file dialog, then checks
''' the file and the globals it touches (g_IsSavedCondtionFile, g_disabledTestFlag, TestResultItems,
''' ReportCommentItems). Answers queued in UiThread.Answers reply to confirmation boxes, and
''' UiThread.Shown keeps the messages shown, so the tests check the last one.
''' </summary>
Public Class FileTests

    ''' <summary>
    ''' Gives a path in a shared folder under the temp directory, creating the folder and deleting
    ''' any file left by an earlier run, so the later Exists checks only pass on a file this run
    ''' wrote.
    ''' </summary>
    Private Shared Function TempFile(ByVal name As String) As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "sd010-tests", name)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        If IO.File.Exists(path) Then IO.File.Delete(path)
        Return path
    End Function

    <Fact>
    Public Sub AConditionFileSavesAndLoadsTheSettings()
        UiThread.Run(
            Sub()
                Dim main = MainWindow.Restart(MainWindow.Meter)
                Dim path = TempFile("condition.cnd")
                main.tabmain.SelectedTab = main.TabPage2
                main.txt_Setting_Memo.Text = "standby, lid closed"
                ReportCommentItems.Brand = "ACME"
                ' The queued path answers the save dialog that the click opens.
                UiThread.FileAnswers.Enqueue(path)
                main.btnSaveCondition.PerformClick()
                Assert.True(IO.File.Exists(path))
                Assert.True(g_IsSavedCondtionFile)
                ' A saved condition file puts its name into the title as " - name-".
                Assert.EndsWith(" - condition.cnd-", main.Text)

                main.txt_Setting_Memo.Text = "changed"
                ' Resetting the memo and ReportCommentItems shows that the load itself restores
                ' them, along with the tab that was selected at saving.
                ReportCommentItems = New ReportsComment
                UiThread.FileAnswers.Enqueue(path)
                main.mnu_LoadConditionFile.PerformClick()
                Assert.Equal("standby, lid closed", main.txt_Setting_Memo.Text)
                Assert.Equal("ACME", ReportCommentItems.Brand)
                Assert.Same(main.TabPage2, main.tabmain.SelectedTab)
            End Sub)
    End Sub

    <Fact>
    Public Sub AResultFileLoadsItsReportAndBlocksANewTestUntilConfirmed()
        UiThread.Run(
            Sub()
                Dim main = MainWindow.Restart(MainWindow.Meter)
                Dim path = TempFile("result.trf")
                ' Power and unit are kept apart in the result; the loaded report joins them,
                ' giving "1.2345W".
                TestResultItems = New TestResult With {.LastPower = "1.2345", .Unit_Power = "W", .isFinishedMeasureing = True}
                ReportCommentItems.TestOfficer = "Sato"
                UiThread.FileAnswers.Enqueue(path)
                main.mnu_SaveResultFile.PerformClick()
                Assert.True(IO.File.Exists(path))

                TestResultItems = New TestResult
                UiThread.FileAnswers.Enqueue(path)
                main.btn_Main_LoadTestResultFile.PerformClick()
                ' Loading a result locks out a new test: the flag is set, the report tab is shown
                ' and the execution group is disabled.
                Assert.True(g_disabledTestFlag)
                Assert.Same(main.TabPage4, main.tabmain.SelectedTab)
                Assert.Equal("1.2345W", TestReportItems.Items.LastPower)
                Assert.Equal("Sato", TestReportItems.Items.TestOfficer)
                Assert.False(main.Grp_Execution.Enabled)

                main.tabmain.SelectedTab = main.TabPage1
                ' Yes answers the confirmation box; after it Msg054 is shown, the lock clears and
                ' the settings tab comes back.
                UiThread.Answers.Enqueue(DialogResult.Yes)
                main.btn_Main_StartNewMeas.PerformClick()
                Assert.Equal(App.Resources.Msg054, UiThread.Shown.Last())
                Assert.False(g_disabledTestFlag)
                Assert.True(main.Grp_Execution.Enabled)
                Assert.Same(main.TabPage2, main.tabmain.SelectedTab)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheStatusLogIsSavedWithItsHeaderAndCleared()
        UiThread.Run(
            Sub()
                Dim main = MainWindow.Restart(MainWindow.Meter)
                Dim path = TempFile("log.txt")
                main.tabmain.SelectedTab = main.TabPage3
                TestResultItems.StatusLog = "Measurement is done." & vbCrLf
                main.txtTestStatusLog.Text = TestResultItems.StatusLog
                ' cancelled, the dialog writes nothing, not even under the name it offered
                Dim folder = IO.Path.Combine(IO.Path.GetDirectoryName(path), "cancelled")
                If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
                ' With the empty folder made current, a file written under the dialog's offered
                ' relative name would land in it and fail the Empty check.
                IO.Directory.SetCurrentDirectory(IO.Directory.CreateDirectory(folder).FullName)
                Dim title = main.Text
                UiThread.FileAnswers.Enqueue(Nothing)
                main.btnSaveLog.PerformClick()
                Assert.Empty(IO.Directory.GetFiles(folder))
                Assert.Equal(title, main.Text)

                ' the conditions are not saved with the log
                g_IsSavedCondtionFile = False
                UiThread.FileAnswers.Enqueue(path)
                main.btnSaveLog.PerformClick()
                Assert.False(g_IsSavedCondtionFile)
                ' The log file is in Shift_JIS, its first line naming the program, the assembly
                ' version and the file name, with the log text after it.
                Dim lines = IO.File.ReadAllLines(path, Text.Encoding.GetEncoding("shift_jis"))
                Assert.Equal("SD010-ZALSALIO Ver." & GetType(frmmain).Assembly.GetName().Version.ToString() & " - log.txt-", lines(0))
                Assert.Equal("Measurement is done.", lines(1))

                UiThread.Answers.Enqueue(DialogResult.Yes)
                ' Clearing asks first; with Yes, both the text box and TestResultItems.StatusLog
                ' are emptied and Msg028 is shown.
                main.btnClearLog.PerformClick()
                Assert.Equal(App.Resources.Msg028, UiThread.Shown.Last())
                Assert.Equal("", main.txtTestStatusLog.Text)
                Assert.Equal("", TestResultItems.StatusLog)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheReportIsExportedInTheChosenFormatWhichIsRemembered()
        UiThread.Run(
            Sub()
                Dim main = MainWindow.Restart(MainWindow.Meter)
                main.tabmain.SelectedTab = main.TabPage4
                main.DataGenerateToolStripMenuItem.PerformClick()
                ' Selecting an index stores it in the settings at once; index 0 is PDF and 1 is
                ' PNG, matching the two file names and the two expected headers.
                For index As Integer = 0 To main.cmbRptExportFormat.Items.Count - 1
                    main.cmbRptExportFormat.SelectedIndex = index
                    Assert.Equal(index, App.MySettings.Default.RptExportFormat)
                    Dim path = TempFile({"report.pdf", "report.png"}(index))
                    UiThread.FileAnswers.Enqueue(path)
                    main.btnReportExport.PerformClick()
                    Dim bytes = IO.File.ReadAllBytes(path)
                    Dim head = Text.Encoding.GetEncoding("ISO-8859-1").GetString(bytes, 0, 4)
                    ' Read as Latin-1, the first four bytes are "%PDF" for a PDF, or byte 137
                    ' followed by "PNG" for a PNG.
                    Assert.Contains(head, {"%PDF", ChrW(137) & "PNG"})
                Next
                Assert.Equal(2, main.cmbRptExportFormat.Items.Count)
            End Sub)
    End Sub

End Class
