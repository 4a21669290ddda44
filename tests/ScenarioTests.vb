''' <summary>The clipboard page, the scenario manager and the sensitivity analysis.</summary>
Public Class ScenarioTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test and disposes it afterwards, so CloseAll runs once
    ''' at the end of every test in this class.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    ''' <summary>
    ''' Clicks a button while answering the boxes it shows: each input box gets the next text typed
    ''' and OK, each message box OK.
    ''' </summary>
    Private Shared Sub Click(ByVal ssp As Form, ByVal str_Button As String, ByVal ParamArray str_Answers As String())
        ' Answers are consumed in the order the boxes appear; a box with a text box that appears
        ' after the queue is empty makes Dequeue throw InvalidOperationException.
        Dim queue As New Queue(Of String)(str_Answers)
        ' A Windows Forms timer ticks on the UI thread, and a modal box keeps pumping messages, so
        ' this handler can fill in and close the box while PerformClick is still waiting for it.
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub(s, e)
                                   ' Each tick answers at most one modal form and then returns, so
                                   ' a second box is handled on a later tick, about 100 ms after.
                                   For Each f As Form In Application.OpenForms
                                       If f.Modal Then
                                           If f.Controls.OfType(Of TextBox).Any() Then f.Controls.OfType(Of TextBox).First().Text = queue.Dequeue()
                                           f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                                           Return
                                       End If
                                   Next
                               End Sub
            ' The timer must start before the click, because the click does not return until every
            ' box it opens has been closed.
            t.Start()
            Find(Of Button)(ssp, str_Button).PerformClick()
            ' DoEvents lets work queued by the click finish before the test checks files or grids;
            ' disposing the timer then stops further ticks.
            Application.DoEvents()
        End Using
    End Sub

    ''' <summary>Opens the scenario manager page of the project form shown now.</summary>
    Private Shared Function Manager() As Form
        ' Tests call this again after Rename, Choose Baseline, Load and the batch run, taking the
        ' form from OpenForm each time instead of reusing a reference held from before.
        Dim ssp As Form = OpenForm(Of SingleSpeciesForm)()
        ClickTool(ssp, "ts_Main", "tsb_ScenarioManager")
        ClickTool(ssp, "ts_ScenarioManager", "tsb_SM_Manager")
        Return ssp
    End Function

    ''' <summary>Selects the rows of the given scenarios, as a user clicks their row headers.</summary>
    Private Shared Sub SelectScenarios(ByVal ssp As Form, ByVal ParamArray str_Names As String())
        ' Row i of the bound table is taken to be grid row i, and column 0 holds the scenario
        ' name.
        Dim dg As DataGrid = Find(Of DataGrid)(ssp, "dg_ScenarioManager")
        Dim dt As DataTable = DirectCast(dg.DataSource, DataTable)
        For i As Integer = 0 To dt.Rows.Count - 1
            ' Rows not named are unselected, so a selection left from an earlier step never
            ' carries into the next action.
            If str_Names.Contains(CStr(dt.Rows(i)(0))) Then dg.Select(i) Else dg.UnSelect(i)
        Next
    End Sub

    Private Shared Function ScenarioFile(ByVal str_Scenario As String, ByVal str_File As String) As String
        Return MainModule.CurrentProjectDirectory & "/Scenarios/" & str_Scenario & "/" & str_File
    End Function

    ''' <summary>Types the species biology and model settings a run needs and saves them.</summary>
    Private Shared Sub FillParameters(ByVal ssp As Form)
        ' Values are written to the bound tables rather than to the grid cells; biology rows 1 and
        ' 2 get two females per group and pairing every year.
        Dim biology As DataTable = DirectCast(Find(Of DataGrid)(ssp, "dg_SpeciesBiology").DataSource, DataTable)
        biology.Rows(1)(1) = 2
        biology.Rows(2)(1) = 1
        Dim settings As DataTable = DirectCast(Find(Of DataGrid)(ssp, "dg_ModelSettings").DataSource, DataTable)
        For i As Integer = 0 To 3
            ' Settings rows 0 to 3 are years, iterations, extinction threshold and GD threshold:
            ' 20, 5, 1 and 0.9.
            settings.Rows(i)(1) = {"20", "5", "1", "0.9"}(i)
        Next
        ' Saving writes these values into the Baseline setup, so scenarios created later start
        ' from them.
        ClickTool(ssp, "ts_Main", "tsb_Save")
    End Sub

    <Fact>
    Public Sub ClipboardCollectsTablesChartsAndExtractionWithNotesAndClears()
        NewProgramFolders()
        Dim ssp As Form = ExtractedProject("Tigers")
        ' The extracted project reopens on a data-entry page, so the data-entry toolstrip is
        ' already showing and ts_Main is not clicked.
        ClickTool(ssp, "ts_DataEntry", "tsb_DataTables")
        ClickTool(ssp, "ts_DataTables", "tsb_MaleDataTables")
        Find(Of TextBox)(ssp, "tbx_Notes").Text = "males from both zoos"
        Find(Of Button)(ssp, "btn_ActualMaleDataCC").PerformClick()
        ClickTool(ssp, "ts_DataTables", "tsb_Offspring")
        Find(Of Button)(ssp, "btn_OffspringCC").PerformClick()
        ClickTool(ssp, "ts_DataEntry", "tsb_StudbookExtraction")
        ' a month of 13 is refused before anything is appended
        Dim tbx_Month As TextBox = Find(Of TextBox)(ssp, "tbx_FecStartDateMo")
        ' The original month is kept so that, after the refused month 13, the copy below uses the
        ' extraction's own window, 1990-01-01 to 2007-12-31.
        Dim str_Month As String = tbx_Month.Text
        tbx_Month.Text = "13"
        Assert.Throws(Of InvalidOperationException)(Sub() Find(Of Button)(ssp, "btn_ExtractCC").PerformClick())
        tbx_Month.Text = str_Month
        Find(Of Button)(ssp, "btn_ExtractCC").PerformClick()
        ClickTool(ssp, "ts_Main", "tsb_Clipboard")
        Dim str_Text As String = Find(Of RichTextBox)(ssp, "rtbx_Clipboard").Text
        ' The male table's cells apart, a row a line (class 2: Qx 0.125 of 8 at risk), before the page's notes.
        Assert.Matches("Actual Male Data Table\s+Age\(x\)\tQx\t[\s\S]*\n2\t0\.125\t8\tNO\t0\t?\n[\s\S]*Male Data Notes: males from both zoos", str_Text)
        Assert.Contains("Annual Number of Offspring Chart", str_Text)
        ' CStr on a Date uses the current culture, so the expected text follows the machine's date
        ' format.
        Assert.Contains("Fecundity Window: " & CStr(New Date(1990, 1, 1)) & " to " & CStr(New Date(2007, 12, 31)) & " in All Institutions", str_Text)
        Find(Of Button)(ssp, "btn_ClearClipboard").PerformClick()
        Assert.Equal("", Find(Of RichTextBox)(ssp, "rtbx_Clipboard").Text)
    End Sub

    <Fact>
    Public Sub ScenarioManagerCreatesRenamesChoosesBaselineLoadsDeletesAndRunsSelected()
        NewProgramFolders()
        FillParameters(ExtractedProject("Tigers"))
        Dim ssp As Form = Manager()
        ' "Second" is typed into the name prompt; the new scenario copies Baseline's setup files,
        ' so the male life tables match.
        Click(ssp, "btn_CreateScenario", "Second")
        Assert.Equal(File.ReadAllText(ScenarioFile("Baseline", "Setup/MMDGRID")), File.ReadAllText(ScenarioFile("Second", "Setup/MMDGRID")))
        Dim dt As DataTable = DirectCast(Find(Of DataGrid)(ssp, "dg_ScenarioManager").DataSource, DataTable)
        dt.Select("NAME = 'Second'")(0)("DESC") = "lower mortality"
        Click(ssp, "btn_SaveDescriptions")
        Assert.Equal("lower mortality", File.ReadAllText(ScenarioFile("Second", "PROD")).Trim())

        SelectScenarios(ssp, "Second")
        ' The rename prompt gets "Third", and the folder named Second disappears.
        Click(ssp, "btn_RenameScenario", "Third")
        Assert.False(Directory.Exists(ScenarioFile("Second", "")))
        ssp = Manager()
        SelectScenarios(ssp, "Third")
        ' Choosing Third as baseline renames it to Baseline and moves the old Baseline to the name
        ' typed, "Original"; the PROD files show where each description went.
        Click(ssp, "btn_ChooseBaseline", "Original")
        ' The loaded Baseline moved to its new name and stays loaded.
        Assert.Equal("lower mortality", File.ReadAllText(ScenarioFile("Baseline", "PROD")).Trim())
        Assert.Equal("Baseline", File.ReadAllText(ScenarioFile("Original", "PROD")).Trim())
        ssp = Manager()
        Assert.Equal("Tigers + Original Scenario", ssp.Text)
        SelectScenarios(ssp, "Baseline")
        Click(ssp, "btn_LoadScenario")
        ssp = Manager()
        Assert.Equal("Tigers + Baseline Scenario", ssp.Text)

        ' Spare is created but left unselected, so the batch run gives it no results.
        Click(ssp, "btn_CreateScenario", "Spare")
        SelectScenarios(ssp, "Baseline", "Original")
        Find(Of CheckBox)(ssp, "cbx_Deterministic").Checked = True
        Click(ssp, "btn_RunScenarios")
        ' The batch run puts the message mode back to Normal when it ends.
        MessageFunctions.Mode = MessageModes.SilentThrowOnExc
        Assert.True(File.Exists(ScenarioFile("Baseline", "Results/Deterministic/DET_STATS")))
        Assert.True(File.Exists(ScenarioFile("Original", "Results/Deterministic/DET_STATS")))
        Assert.False(File.Exists(ScenarioFile("Spare", "Results/Deterministic/DET_STATS")))
        ssp = Manager()
        SelectScenarios(ssp, "Original", "Spare")
        ' Deleting two scenarios at once is allowed because neither is the loaded one, which is
        ' Baseline.
        Click(ssp, "btn_DeleteScenarios")
        Assert.False(Directory.Exists(ScenarioFile("Original", "")))
        Assert.False(Directory.Exists(ScenarioFile("Spare", "")))
        ' The rebuilt list (Baseline alone) has no row selected, so Load asks for one.
        Assert.Contains("You must select one scenario.", Assert.Throws(Of InvalidOperationException)(Sub() Click(ssp, "btn_LoadScenario")).Message)
    End Sub

    <Fact>
    Public Sub SensitivityAnalysisGeneratesScenariosWithChangedMaleQx()
        NewProgramFolders()
        Dim ssp As Form = ExtractedProject("Tigers")
        FillParameters(ssp)
        ClickTool(ssp, "ts_Main", "tsb_ScenarioManager")
        ClickTool(ssp, "ts_ScenarioManager", "tsb_SM_Sensitivity")
        Find(Of ComboBox)(ssp, "cmbx_CreateSA").SelectedItem = "Range of Values"
        Find(Of Button)(ssp, "btn_CreateSA").PerformClick()
        Dim options As DataTable = DirectCast(Find(Of DataGrid)(ssp, "dg_SA_Options").DataSource, DataTable)
        ' One option row gives male mortality, age classes 0 to 2, values 0.1 to 0.2 in steps of
        ' 0.1, which yields two scenarios, one for 0.1 and one for 0.2.
        options.Rows(0).ItemArray = {"Male", 0, 2, "Mortality", 0.1, 0.2, 0.1}
        Find(Of Button)(ssp, "btn_SA_Preview").PerformClick()
        Dim preview As DataTable = DirectCast(Find(Of DataGrid)(ssp, "dg_SA_Preview").DataSource, DataTable)
        Assert.Equal({"SA_MaleQx_0-2_0.1", "SA_MaleQx_0-2_0.2"}, preview.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
        Find(Of Button)(ssp, "btn_SA_Generate").PerformClick()
        ' Male Qx of classes 0-2 (0.1667, 0, 0.125 in Baseline) all set to the scenario's value.
        For Each str_Value As String In {"0.1", "0.2"}
            Dim mmd As String() = File.ReadAllLines(ScenarioFile("SA_MaleQx_0-2_" & str_Value, "Setup/MMDGRID"))
            ' MMDGRID holds the class count, then four values per class with Qx first, so the Qx
            ' of classes 0, 1, 2 and 3 sit at 1, 5, 9 and 13; class 3 is outside the range and
            ' keeps 0.
            Assert.Equal({str_Value, str_Value, str_Value, "0"}, {mmd(1), mmd(5), mmd(9), mmd(13)})
            Assert.Equal("Male Mortality for age class 0 to 2 was changed to " & str_Value, File.ReadAllText(ScenarioFile("SA_MaleQx_0-2_" & str_Value, "PROD")).Trim())
        Next
        ' Generating scenarios leaves the Baseline table unchanged.
        Assert.Equal("0.1667", File.ReadAllLines(ScenarioFile("Baseline", "Setup/MMDGRID"))(1))
    End Sub

    <Fact>
    Public Sub NewScenarioNameIsRefusedWhenEmptyInvalidOrTaken()
        NewProgramFolders()
        ExtractedProject("Tigers")
        Dim ssp As Form = Manager()
        ' Each case is an empty name, a name with a slash, or the existing Baseline, each paired
        ' with its refusal message.
        For Each str_Case As String() In {({"", Messages.ScenarioNameEmpty}), ({"a/b", Messages.ScenarioNameInvalid}), ({"Baseline", Messages.ScenarioAlreadyExist})}
            Dim ex As InvalidOperationException = Assert.Throws(Of InvalidOperationException)(Sub() Click(ssp, "btn_CreateScenario", str_Case(0)))
            Assert.Contains(str_Case(1), ex.Message)
        Next
        ' Refused names leave no folder behind; only Baseline exists.
        Assert.Equal({"Baseline"}, Directory.GetDirectories(ScenarioFile("", "")).Select(Function(d) Path.GetFileName(d)))
    End Sub

    <Fact>
    Public Sub BaselineCannotBeRenamedOrDeletedAndSensitivityNeedsItLoaded()
        NewProgramFolders()
        ExtractedProject("Tigers")
        Dim ssp As Form = Manager()
        Click(ssp, "btn_CreateScenario", "Second")
        SelectScenarios(ssp, "Baseline")
        ' Both refusals are checked while Baseline is selected and loaded, before Second is
        ' loaded.
        Assert.Contains("You cannot rename the Baseline scenario.", Assert.Throws(Of InvalidOperationException)(Sub() Click(ssp, "btn_RenameScenario")).Message)
        Assert.Contains("You cannot delete the Baseline scenario.", Assert.Throws(Of InvalidOperationException)(Sub() Click(ssp, "btn_DeleteScenarios")).Message)
        SelectScenarios(ssp, "Second")
        Click(ssp, "btn_LoadScenario")
        ssp = Manager()
        SelectScenarios(ssp, "Second")
        Assert.Contains("You cannot delete the currently loaded scenario.", Assert.Throws(Of InvalidOperationException)(Sub() Click(ssp, "btn_DeleteScenarios")).Message)
        ' The sensitivity page is refused while Second is loaded, and the manager page stays
        ' selected.
        Assert.Contains("You must load the baseline scenario", Assert.Throws(Of InvalidOperationException)(Sub() ClickTool(ssp, "ts_ScenarioManager", "tsb_SM_Sensitivity")).Message)
        Assert.Same(Find(Of TabPage)(ssp, "tpg_SM_Manager"), Find(Of TabControl)(ssp, "tct_ScenarioManager").SelectedTab)
        Assert.True(Directory.Exists(ScenarioFile("Baseline", "Setup")))
        Assert.True(Directory.Exists(ScenarioFile("Second", "Setup")))
    End Sub

End Class
