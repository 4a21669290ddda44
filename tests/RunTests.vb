''' <summary>
''' Jobs 14-21: the model runs on the Run page and their results pages, on the extracted test
''' studbook with a short model (10 years, 5 iterations).
''' </summary>
Public Class RunTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    ''' <summary>
    ''' Clicks a toolstrip button as the mouse does: under mono only a mouse click on the strip
    ''' raises ItemClicked, ToolStripItem.PerformClick raises the item's Click alone.
    ''' </summary>
    Private Shared Sub Tool(ByVal root As Control, ByVal str_Strip As String, ByVal str_Button As String)
        Dim ts As ToolStrip = Find(Of ToolStrip)(root, str_Strip)
        GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ts, {New ToolStripItemClickedEventArgs(ts.Items(str_Button))})
        Application.DoEvents()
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
        Tool(ssp, "ts_Main", "tsb_DataEntry")
        Tool(ssp, "ts_DataEntry", "tsb_ModelParameters")
        Tool(ssp, "ts_ModelParameters", "tsb_MainParameters")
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
        Tool(ssp, "ts_Main", "tsb_Run")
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
        ' Lambda is the geometric mean of the yearly growth of the (whole) population size, so
        ' it telescopes to (N10 / N0) ^ (1/10).
        Dim dbl_Lambda As Double = CDbl(File.ReadAllLines(ResultFile("Deterministic", "DET_STATS"))(0))
        Assert.Equal((CInt(al_N(10)) / 9) ^ 0.1, dbl_Lambda, 10)
        Tool(ssp, "ts_Main", "tsb_Results")
        Tool(ssp, "ts_Results", "tsb_ResultTables")
        Tool(ssp, "ts_ResultTables", "tsb_DemSummary")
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
        Tool(ssp, "ts_Main", "tsb_Results")
        Tool(ssp, "ts_Results", "tsb_ResultTables")
        Tool(ssp, "ts_ResultTables", "tsb_DemSummary")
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
        Tool(ssp, "ts_ResultTables", "tsb_DemDetails")
        Dim dt_Details As DataTable = Table(ssp, "dg_DemDetails")
        Assert.Equal("10", dt_Details.Rows(12)(0))
        Assert.Equal(dt_Dem.Rows(6)(1), dt_Details.Rows(12)(1))
        ' Genetics: gene diversity starts from the studbook's kinship, its year 10 mean is saved.
        Tool(ssp, "ts_ResultTables", "tsb_GenSummary")
        Dim al_GD As ArrayList = LoadFunctions.LoadStochastic_GD("Baseline")
        Assert.Equal(StringFunctions.AesthicRounder(CDbl(al_GD(0))), Table(ssp, "dg_GenSummary").Rows(2)(1))
        Tool(ssp, "ts_ResultTables", "tsb_GenDetails")
        Assert.Equal(StringFunctions.AesthicRounder(CDbl(al_GD(10))), Table(ssp, "dg_GenDetails").Rows(12)(1))
        Assert.True(CDbl(al_GD(0)) > 0 And CDbl(al_GD(0)) < 1)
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
        Tool(ssp, "ts_Main", "tsb_Results")
        Tool(ssp, "ts_Results", "tsb_ResilienceResults")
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

End Class
