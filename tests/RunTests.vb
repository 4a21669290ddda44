''' <summary>
''' The model runs on the Run page and their results pages, on the extracted test
''' studbook with a short model (10 years, 5 iterations).
''' </summary>
Public Class RunTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    Private Shared Sub Click(ByVal root As Control, ByVal str_Button As String)
        Find(Of Button)(root, str_Button).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Calls a private step of the form, where the code asks through an InputBox first.</summary>
    Private Shared Sub CallStep(ByVal ssp As Form, ByVal str_Method As String, ByVal ParamArray args() As Object)
        ssp.GetType().GetMethod(str_Method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ssp, args)
    End Sub

    Private Shared Function ResultFile(ByVal str_Folder As String, ByVal str_Name As String, Optional ByVal str_Scenario As String = "Baseline") As String
        Return MainModule.CurrentProjectDirectory & "/Scenarios/" & str_Scenario & "/Results/" & str_Folder & "/" & str_Name
    End Function

    Private Shared Function Table(ByVal ssp As Form, ByVal str_Grid As String) As DataTable
        Return DirectCast(Find(Of DataGrid)(ssp, str_Grid).DataSource, DataTable)
    End Function

    ''' <summary>
    ''' Fills the main parameters a user must give before a run (10 years, 5 iterations, extinction
    ''' threshold 0, GD threshold 0.9, one female per group, pairing every year), turns on the
    ''' named model options and opens the Run page.
    ''' </summary>
    Private Shared Sub FillMainParameters(ByVal ssp As Form, ByVal ParamArray str_Options() As String)
        ClickTool(ssp, "ts_Main", "tsb_DataEntry")
        ClickTool(ssp, "ts_DataEntry", "tsb_ModelParameters")
        ClickTool(ssp, "ts_ModelParameters", "tsb_MainParameters")
        Dim dg_Settings As DataGrid = Find(Of DataGrid)(ssp, "dg_ModelSettings")
        dg_Settings(0, 1) = "10"
        dg_Settings(1, 1) = "5"
        dg_Settings(2, 1) = "0"
        dg_Settings(3, 1) = "0.9"
        Dim dg_Biology As DataGrid = Find(Of DataGrid)(ssp, "dg_SpeciesBiology")
        dg_Biology(1, 1) = "1"
        dg_Biology(2, 1) = "1"
        For Each str_Option As String In str_Options
            Click(ssp, str_Option)
        Next
        ClickTool(ssp, "ts_Main", "tsb_Run")
    End Sub

    Private Shared Function ReadyProject(ByVal ParamArray str_Options() As String) As Form
        NewProgramFolders()
        Dim ssp As Form = ExtractedProject("Tigers")
        FillMainParameters(ssp, str_Options)
        Return ssp
    End Function

    <Fact>
    Public Sub DeterministicRunWritesProjectionAndLambdaInSummary()
        Dim ssp As Form = ReadyProject()
        Click(ssp, "btn_RunDeterministic")
        For Each str_File As String In {"DET_STATS", "DET_MALE_N", "DET_FEMALE_N", "DET_BIRTHS", "DET_MALE_DEATHS", "DET_FEMALE_DEATHS"}
            Assert.True(File.Exists(ResultFile("Deterministic", str_File)), str_File)
        Next
        ' Years 0..10; the 9 living animals of known sex start the projection.
        Dim al_N As ArrayList = ArrayListFunctions.Addition(LoadFunctions.LoadDeterministic_DET_MALE_N("Baseline"), LoadFunctions.LoadDeterministic_DET_FEMALE_N("Baseline"))
        Assert.Equal(11, al_N.Count)
        Assert.Equal(9.0, CDbl(al_N(0)))
        ' Lambda is the geometric mean of the yearly growth of the whole population, so
        ' it telescopes to (N10 / N0) ^ (1/10).
        Dim dbl_Lambda As Double = CDbl(File.ReadAllLines(ResultFile("Deterministic", "DET_STATS"))(0))
        Assert.Equal((CInt(al_N(10)) / 9) ^ 0.1, dbl_Lambda, 10)
        ClickTool(ssp, "ts_Main", "tsb_Results")
        ClickTool(ssp, "ts_Results", "tsb_ResultTables")
        ClickTool(ssp, "ts_ResultTables", "tsb_DemSummary")
        Dim dt_Summary As DataTable = Table(ssp, "dg_DemSummary")
        Assert.Equal("Lambda Det", dt_Summary.Rows(2)(0))
        Assert.Equal(StringFunctions.AesthicRounder(dbl_Lambda), dt_Summary.Rows(2)(1))
    End Sub

    <Fact>
    Public Sub StochasticRunWritesMeansAndFillsSummaryAndDetails()
        Dim ssp As Form = ReadyProject("btn_MO_Genetics")
        Click(ssp, "btn_RunStochastic")
        For Each str_File As String In {"DEM_STATS", "GEN_STATS", "MALE_N", "FEMALE_N", "BIRTHS", "MALE_DEATHS", "FEMALE_DEATHS", "GD", "KI", "ICE", "PAIRS", "SD_TOTAL_N", "SD_GD", "TOTAL_N.csv", "GD.csv"}
            Assert.True(File.Exists(ResultFile("Stochastic", str_File)), str_File)
        Next
        ' One CSV row per iteration, one column per year 0..10.
        Dim str_Rows As String() = File.ReadAllLines(ResultFile("Stochastic", "TOTAL_N.csv"))
        Assert.Equal(5, str_Rows.Length)
        Assert.All(str_Rows, Sub(r) Assert.Equal("9", r.Split(","c)(0)))
        Assert.All(str_Rows, Sub(r) Assert.Equal(11, r.Split(","c).Length))
        ClickTool(ssp, "ts_Main", "tsb_Results")
        ClickTool(ssp, "ts_Results", "tsb_ResultTables")
        ClickTool(ssp, "ts_ResultTables", "tsb_DemSummary")
        ' Summary: the settings, the initial size and the saved mean final size.
        Dim dt_Dem As DataTable = Table(ssp, "dg_DemSummary")
        Assert.Equal("10", dt_Dem.Rows(0)(1))
        Assert.Equal("5", dt_Dem.Rows(1)(1))
        Assert.Equal("9", dt_Dem.Rows(5)(1))
        Dim al_Male As ArrayList = LoadFunctions.LoadStochastic_MALE_N("Baseline")
        Dim al_Female As ArrayList = LoadFunctions.LoadStochastic_FEMALE_N("Baseline")
        Assert.Equal(11, al_Male.Count)
        Assert.Equal(StringFunctions.AesthicRounder(CDbl(al_Male(10)) + CDbl(al_Female(10))), dt_Dem.Rows(6)(1))
        ' Details: year rows after the scenario and header rows; year 10 holds the same mean.
        ClickTool(ssp, "ts_ResultTables", "tsb_DemDetails")
        Dim dt_Details As DataTable = Table(ssp, "dg_DemDetails")
        Assert.Equal("10", dt_Details.Rows(12)(0))
        Assert.Equal(dt_Dem.Rows(6)(1), dt_Details.Rows(12)(1))
        ' Genetics: gene diversity starts from the studbook's kinship, its year 10 mean is saved.
        ClickTool(ssp, "ts_ResultTables", "tsb_GenSummary")
        Dim al_GD As ArrayList = LoadFunctions.LoadStochastic_GD("Baseline")
        Assert.Equal(StringFunctions.AesthicRounder(CDbl(al_GD(0))), Table(ssp, "dg_GenSummary").Rows(2)(1))
        ClickTool(ssp, "ts_ResultTables", "tsb_GenDetails")
        Assert.Equal(StringFunctions.AesthicRounder(CDbl(al_GD(10))), Table(ssp, "dg_GenDetails").Rows(12)(1))
    End Sub

    <Fact>
    Public Sub RiskRunWritesFiveTestsAndOverallLevel()
        Dim ssp As Form = ReadyProject()
        Click(ssp, "btn_RunRisk")
        For i As Integer = 1 To 5
            Assert.True(File.Exists(ResultFile("Risk", "RISK" & i)), "RISK" & i)
        Next
        ' Two zoos hold a breeding-aged pair; 3 males and 4 females are of breeding age; 3 pairs
        ' bred in the last generation (T from the extraction).
        Assert.StartsWith("2 zoos", File.ReadAllText(ResultFile("Risk", "RISK2")))
        Assert.StartsWith("3.4 ", File.ReadAllText(ResultFile("Risk", "RISK3")))
        Assert.Contains("(T = 6.7024 years)", File.ReadAllText(ResultFile("Risk", "RISK4")))
        Dim str_Scores As String() = File.ReadAllLines(ResultFile("Risk", "RISKSCORES"))
        Assert.Equal({"5", "ENDANGERED", "CRITICAL", "ENDANGERED"}, {str_Scores(0), str_Scores(2), str_Scores(3), str_Scores(4)})
        ' Three or fewer of the scarcer sex is critical, so the overall level is critical.
        Assert.Equal("OVERALL RISK LEVEL = CRITICAL", Find(Of Label)(ssp, "lbl_OverallRisk").Text)
    End Sub

    <Fact>
    Public Sub ResilienceRunComparesLossOfTheTwoLargestInstitutions()
        Dim ssp As Form = ReadyProject()
        Click(ssp, "btn_RunResilience")
        ' Every living animal is at RIVERSIDE or HILLTOP, so without them none is left.
        Dim str_Normal As String = File.ReadAllText(ResultFile("Resilience", "RESILIENCE1"))
        Dim str_Loss As String = File.ReadAllText(ResultFile("Resilience", "RESILIENCE2"))
        Assert.StartsWith("Without loss", str_Normal)
        Assert.True(CInt(str_Normal.Substring(str_Normal.LastIndexOf("N = ") + 4)) > 0)
        Assert.EndsWith("N = 0", str_Loss.TrimEnd())
        ClickTool(ssp, "ts_Main", "tsb_Results")
        ClickTool(ssp, "ts_Results", "tsb_ResilienceResults")
        Dim row As DataRow = Table(ssp, "dg_ResilienceResults").Rows(0)
        Assert.Equal(str_Normal.Replace(vbCr, "").TrimEnd(), row(1).ToString().Replace(vbCr, ""))
        Assert.EndsWith("N = 0", row(2).ToString())
    End Sub

    <Fact>
    Public Sub RunAllFillsEveryResultFolder()
        Dim ssp As Form = ReadyProject()
        Click(ssp, "btn_RunAll")
        Assert.True(File.Exists(ResultFile("Deterministic", "DET_STATS")))
        Assert.True(File.Exists(ResultFile("Stochastic", "DEM_STATS")))
        Assert.True(File.Exists(ResultFile("Risk", "RISKSCORES")))
        Assert.True(File.Exists(ResultFile("Resilience", "RESILIENCE2")))
        Assert.StartsWith("OVERALL RISK LEVEL = ", Find(Of Label)(ssp, "lbl_OverallRisk").Text)
        Dim dt_Dem As DataTable = Table(ssp, "dg_DemSummary")
        Assert.NotEqual("0", dt_Dem.Rows(2)(1))
        Assert.NotEqual("0", dt_Dem.Rows(3)(1))
    End Sub

    ''' <summary>
    ''' Creates a scenario as the scenario manager's Create does after its name prompt, then loads
    ''' it as the manager's Load does; returns the reopened form.
    ''' </summary>
    Private Shared Function NewScenario(ByVal ssp As Form, ByVal str_Name As String) As Form
        ClickTool(ssp, "ts_Main", "tsb_ScenarioManager")
        ClickTool(ssp, "ts_ScenarioManager", "tsb_SM_Manager")
        CallStep(ssp, "CreateScenarioFromScenario", MainModule.CurrentScenario, str_Name, ".")
        CallStep(ssp, "RefreshScenarioLists")
        CallStep(ssp, "LoadResults")
        Dim dg_Manager As DataGrid = Find(Of DataGrid)(ssp, "dg_ScenarioManager")
        Dim dt_Manager As DataTable = DirectCast(dg_Manager.DataSource, DataTable)
        For i As Integer = 0 To dt_Manager.Rows.Count - 1
            If dg_Manager(i, 0).ToString() = str_Name Then dg_Manager.Select(i)
        Next
        Click(ssp, "btn_LoadScenario")
        Return OpenForm(Of SingleSpeciesForm)()
    End Function

    <Fact>
    Public Sub ResultGraphShowsSavedSeriesOfTwoScenarios()
        Dim ssp As Form = ReadyProject()
        Click(ssp, "btn_RunDeterministic")
        Click(ssp, "btn_RunStochastic")
        ' The second scenario pairs each male with two females.
        ssp = NewScenario(ssp, "TwoFemales")
        Assert.Equal("Tigers + TwoFemales Scenario", ssp.Text)
        FillMainParameters(ssp)
        Find(Of DataGrid)(ssp, "dg_SpeciesBiology")(1, 1) = "2"
        Click(ssp, "btn_RunDeterministic")
        Click(ssp, "btn_RunStochastic")
        ClickTool(ssp, "ts_Main", "tsb_Results")
        ClickTool(ssp, "ts_Results", "tsb_ResultGraphs")
        ' Both scenarios checked; stochastic total N, then deterministic total N picked.
        Dim clbx As CheckedListBox = Find(Of CheckedListBox)(ssp, "clbx_GraphScenSelect")
        For i As Integer = 0 To clbx.Items.Count - 1
            clbx.SetItemChecked(i, True)
        Next
        Dim options As Control = Find(Of SplitContainer)(ssp, "sc_ResultGraphs").Panel2.Controls(0)
        Find(Of Button)(options, "btn_TN").PerformClick()
        options.Controls.Find("btn_DTN", True)(0).Parent.Parent.Controls.OfType(Of Button).First(Function(b) b.Text = "Deterministic").PerformClick()
        Find(Of Button)(options, "btn_DTN").PerformClick()
        Dim chart As SoftwareFX.ChartFX.Chart = Find(Of SoftwareFX.ChartFX.Chart)(ssp, "ch_ResultGraph")
        Dim i_Series As Integer = 0
        For Each str_Scenario As String In clbx.CheckedItems
            Dim al_Stoch As ArrayList = ArrayListFunctions.Addition(LoadFunctions.LoadStochastic_MALE_N(str_Scenario), LoadFunctions.LoadStochastic_FEMALE_N(str_Scenario))
            Dim al_Det As ArrayList = ArrayListFunctions.Addition(LoadFunctions.LoadDeterministic_DET_MALE_N(str_Scenario), LoadFunctions.LoadDeterministic_DET_FEMALE_N(str_Scenario))
            Assert.Equal("Total N (" & str_Scenario & ")", chart.SerLeg(i_Series))
            Assert.Equal("Total N (Deterministic) (" & str_Scenario & ")", chart.SerLeg(i_Series + 1))
            For i_Year As Integer = 0 To 10
                Assert.Equal(CDbl(al_Stoch(i_Year)), chart.Value(i_Series, i_Year))
                Assert.Equal(CDbl(al_Det(i_Year)), chart.Value(i_Series + 1, i_Year))
            Next
            i_Series += 2
        Next
        Assert.Equal(2, clbx.CheckedItems.Count)
        Assert.NotEqual(chart.Value(1, 10), chart.Value(3, 10))
        Find(Of TextBox)(ssp, "tbx_XMOD").Text = "Years"
        Click(ssp, "btn_XAxisMod")
        Assert.Equal("Years", chart.AxisX.Title.Text)
        ' Clear empties the chart and gives a fresh options panel with nothing picked.
        Click(ssp, "btn_ClearGraph")
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() chart.Value(0, 0))
        Assert.Equal("", chart.AxisX.Title.Text)
        Assert.NotSame(options, Find(Of SplitContainer)(ssp, "sc_ResultGraphs").Panel2.Controls(0))
    End Sub

    Private Shared Sub WriteRisk(ByVal str_Scenario As String, ByVal str_Scores As String())
        For i As Integer = 1 To 5
            File.WriteAllText(ResultFile("Risk", "RISK" & i, str_Scenario), "result " & i & vbCrLf & "of " & str_Scenario & vbCrLf)
        Next
        File.WriteAllLines(ResultFile("Risk", "RISKSCORES", str_Scenario), {"5"}.Concat(str_Scores).ToArray())
    End Sub

    ''' <summary>The colour a column style paints a cell's background in, on a white grid.</summary>
    Private Shared Function PaintedColour(ByVal dg As DataGrid, ByVal i_Row As Integer, ByVal i_Col As Integer) As Integer
        Dim style As DataGridColumnStyle = dg.TableStyles(0).GridColumnStyles(i_Col)
        Dim paint As Reflection.MethodInfo = GetType(DataGridColumnStyle).GetMethod("Paint", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing,
            {GetType(Graphics), GetType(Rectangle), GetType(CurrencyManager), GetType(Integer), GetType(Brush), GetType(Brush), GetType(Boolean)}, Nothing)
        Using bmp As New Bitmap(200, 100), g As Graphics = Graphics.FromImage(bmp)
            paint.Invoke(style, {g, New Rectangle(0, 0, 200, 100), dg.BindingContext(dg.DataSource), i_Row, Brushes.White, Brushes.Black, False})
            Return bmp.GetPixel(198, 98).ToArgb()
        End Using
    End Function

    <Fact>
    Public Sub RiskTablesShowSavedCategoriesOfEachScenario()
        NewProgramFolders()
        Dim ssp As Form = ExtractedProject("Tigers")
        CallStep(ssp, "CreateScenarioFromScenario", "Baseline", "Managed", ".")
        ' Saved risk results in the format the risk run writes: one per test, then the scores.
        WriteRisk("Baseline", {"CRITICAL", "ENDANGERED", "VULNERABLE", "LOW RISK", "LOW RISK"})
        WriteRisk("Managed", {"LOW RISK", "LOW RISK", "VULNERABLE", "LOW RISK", "LOW RISK"})
        CloseAll()
        ssp = New SingleSpeciesForm("Tigers")
        ssp.Show()
        ClickTool(ssp, "ts_Main", "tsb_Results")
        ClickTool(ssp, "ts_Results", "tsb_RiskResults")
        Assert.Equal("OVERALL RISK LEVEL = CRITICAL", Find(Of Label)(ssp, "lbl_OverallRisk").Text)
        Dim dg As DataGrid = Find(Of DataGrid)(ssp, "dg_RiskResults")
        Dim str_Categories As String() = {"CRITICAL", "ENDANGERED", "VULNERABLE", "LOW RISK"}
        Dim str_Columns As String() = {"C", "E", "V", "LR"}
        Dim colours As Color() = {Color.Red, Color.Orange, Color.Yellow, Color.LimeGreen}
        ' Each test's row marks the cutoff cell of its category with "*", painted in the
        ' category's colour; the other cutoff cells keep the grid's background.
        For i_Row As Integer = 0 To 4
            Assert.Equal("result " & (i_Row + 1) & vbCrLf & "of Baseline", dg(i_Row, 1))
            Dim k As Integer = Array.IndexOf(str_Categories, dg(i_Row, 2).ToString())
            Assert.Equal({0, 1, 2, 3, 3}(i_Row), k)
            For i_Col As Integer = 3 To 6
                Assert.Equal(i_Col = 3 + k, dg(i_Row, i_Col).ToString().StartsWith("*"))
                Assert.Equal(If(i_Col = 3 + k, colours(k), Color.White).ToArgb(), PaintedColour(dg, i_Row, i_Col))
            Next
            Assert.Equal(str_Columns(k), dg.TableStyles(0).GridColumnStyles(3 + k).MappingName)
        Next
        Assert.Equal(Color.LightBlue.ToArgb(), PaintedColour(dg, 0, 1))
        ' Comparative risk: a result/category column pair per scenario, the overall level on top.
        ClickTool(ssp, "ts_Results", "tsb_ComparativeRiskResults")
        Dim dt As DataTable = Table(ssp, "dg_CRR")
        For Each pair As String() In {New String() {"Baseline", "CRITICAL", "ENDANGERED"}, New String() {"Managed", "VULNERABLE", "LOW RISK"}}
            Dim i_Col As Integer = Array.IndexOf(dt.Rows(0).ItemArray, "Scenario" & vbCrLf & pair(0))
            Assert.True(i_Col > 0, pair(0))
            Assert.Equal(pair(1), dt.Rows(0)(i_Col + 1))
            Assert.Equal(pair(2), dt.Rows(2)(i_Col + 1))
            Assert.Equal("result 5" & vbCrLf & "of " & pair(0), dt.Rows(5)(i_Col))
        Next
    End Sub

    <Fact>
    Public Sub AgePyramidGraphShowsModeledYears()
        Dim ssp As Form = ReadyProject("btn_MO_AP")
        Click(ssp, "btn_RunStochastic")
        ClickTool(ssp, "ts_Main", "tsb_Results")
        ClickTool(ssp, "ts_Results", "tsb_AgePyramidGraphs")
        Find(Of TextBox)(ssp, "tbx_InputYearAPG").Text = "5"
        Click(ssp, "btn_InputYearAPG")
        ' Year 5 shows the saved mean number of each age and sex; males plotted to the left.
        Dim a_Male As Double(,) = LoadFunctions.LoadStochastic_MALE_AGEP("Baseline")
        Dim a_Female As Double(,) = LoadFunctions.LoadStochastic_FEMALE_AGEP("Baseline")
        Dim dg As DataGrid = Find(Of DataGrid)(ssp, "dg_AgePyramidGraph")
        Dim chart As SoftwareFX.ChartFX.Chart = Find(Of SoftwareFX.ChartFX.Chart)(ssp, "ch_AgePyramidGraph")
        For i_Age As Integer = 0 To 16
            Assert.Equal(StringFunctions.AesthicRounder(a_Male(5, i_Age)), dg(i_Age, 1))
            Assert.Equal(-a_Male(5, i_Age), chart.Value(0, i_Age), 4)
        Next
        For i_Age As Integer = 0 To 18
            Assert.Equal(StringFunctions.AesthicRounder(a_Female(5, i_Age)), dg(i_Age, 2))
            Assert.Equal(a_Female(5, i_Age), chart.Value(1, i_Age), 4)
        Next
        Dim str_Legend As String = Find(Of TextBox)(ssp, "tbx_AgePyramidGraph").Lines(0)
        Assert.Equal(CDbl(LoadFunctions.LoadStochastic_MALE_N("Baseline")(5)), CDbl(str_Legend.Substring("Mean Male N: ".Length)), 3)
        ' Forward and back step one year; a year past the model is refused.
        Click(ssp, "btn_ForwardAPG")
        Click(ssp, "btn_ForwardAPG")
        Click(ssp, "btn_BackAPG")
        Assert.Equal("6", Find(Of TextBox)(ssp, "tbx_InputYearAPG").Text)
        Assert.Equal("Displayed Scenario: Baseline Displayed Year: 6", Find(Of Label)(ssp, "lbl_APGChart").Text)
        Assert.Equal(StringFunctions.AesthicRounder(a_Female(6, 0)), dg(0, 2))
        Find(Of TextBox)(ssp, "tbx_InputYearAPG").Text = "11"
        Dim ex As InvalidOperationException = Assert.Throws(Of InvalidOperationException)(Sub() Click(ssp, "btn_InputYearAPG"))
        Assert.Contains("larger than the number of modeled years", ex.Message)
    End Sub

    <Fact>
    Public Sub DeterministicFirstYearFollowsTheLifeTable()
        Dim ssp As Form = ReadyProject()
        Click(ssp, "btn_RunDeterministic")
        ' Breeding ages: males 3-12 (1013, 1015, 1023), females 2-12 with P(breed) 0.2 (1012,
        ' age 11), 0 (1017, 9), 0.2857 (1020, 3), 0.1429 (1021, 2). Three males for four females
        ' with one female per group: pairs = 0.6286 * 3/4; births = pairs * 1.0588 offspring.
        Dim dbl_Births As Double = 0.6286 * 0.75 * 1.0588
        Assert.Equal(dbl_Births, CDbl(LoadFunctions.LoadDeterministic_DET_BIRTHS("Baseline")(1)), 6)
        ' Half of them male; Qx 0.1667 of age 0; no adult male of ages 4, 6, 11 dies (Qx 0).
        Assert.Equal(0.1667 * dbl_Births / 2, CDbl(LoadFunctions.LoadDeterministic_DET_MALE_DEATHS("Baseline")(1)), 6)
        Assert.Equal(3 + 0.8333 * dbl_Births / 2, CDbl(LoadFunctions.LoadDeterministic_DET_MALE_N("Baseline")(1)), 6)
        Assert.Equal(6 + 0.8333 * dbl_Births / 2, CDbl(LoadFunctions.LoadDeterministic_DET_FEMALE_N("Baseline")(1)), 6)
    End Sub

    <Fact>
    Public Sub RunIsRefusedWhileTheModelIsInvalid()
        Dim ssp As Form = ReadyProject()
        ' A model male life table with no Qx of 1, then one with a Qx after the 1.
        ClickTool(ssp, "ts_Main", "tsb_DataEntry")
        ClickTool(ssp, "ts_DataEntry", "tsb_DataTables")
        ClickTool(ssp, "ts_DataTables", "tsb_MaleDataTables")
        Dim dg_Male As DataGrid = Find(Of DataGrid)(ssp, "dg_ModelMaleData")
        Dim refused = Sub(str_Message As String)
                          ClickTool(ssp, "ts_Main", "tsb_Run")
                          Dim ex As InvalidOperationException = Assert.Throws(Of InvalidOperationException)(Sub() Click(ssp, "btn_RunAll"))
                          Assert.Contains(str_Message, ex.Message)
                      End Sub
        dg_Male(16, 1) = "0.5"
        refused(Messages.Qx1Missing)
        dg_Male(15, 1) = "1"
        refused(Messages.QxAlready1)
        ' A valid table, but no iterations.
        dg_Male(15, 1) = "0.5"
        dg_Male(16, 1) = "1"
        Find(Of DataGrid)(ssp, "dg_ModelSettings")(1, 1) = "0"
        refused("number of model iterations")
        ' Nothing was saved or run.
        Assert.Equal("1", Lines("MMDGRID")(1 + 16 * 4))
        Assert.Empty(Directory.GetFiles(MainModule.CurrentProjectDirectory & "/Scenarios/Baseline/Results", "*", SearchOption.AllDirectories))
    End Sub

End Class
