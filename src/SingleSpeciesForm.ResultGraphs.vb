' Builds the results line chart, marks risk categories in the risk grid, draws age pyramids, and
' writes a studbook extraction summary into a rich text box. Graph collects the checked scenario
' names and the option codes held by the options control, then ch_ResultGraph_Update opens one
' chart series per scenario and option pair and fills each one with InputSingle or InputSingleSD.
' SetColorStyle keeps a per-scenario table of the first series of each stochastic type, so later
' series of that type share its colour. SetDecimalStyle runs before and after the data load and
' fixes the y axis to 0 through 1 when only genetic options are chosen. All age pyramid handlers
' go through AgePyramidGraphCreate, which checks the scenario and year, fills dg_AgePyramidGraph,
' and then calls AgePyramidGraphUpdate to total and redraw.
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports SoftwareFX.ChartFX
Partial Friend NotInheritable Class SingleSpeciesForm
    Inherits System.Windows.Forms.Form
    Implements IGraph, IProgressBar

#Region "Result Graph Code"

    'Clear and reset the graph
    Private Sub ch_ResultGraph_Clear()
        ' ClearData with the Data flag removes only the values, so chart settings stay as they
        ' were; the axis titles are emptied separately.
        ch_ResultGraph.ClearData(ClearDataFlag.Data)
        ch_ResultGraph.AxisY.Title.Text = ""
        ch_ResultGraph.AxisX.Title.Text = ""
        ' The old options control is disposed and a new one bound to this form takes its place, so
        ' Panel2 holds exactly one options control, and Graph later reads the option list from it.
        If m_GraphOptions IsNot Nothing Then m_GraphOptions.Dispose()
        m_GraphOptions = New OptionsControl(Me)
        sc_ResultGraphs.Panel2.Controls.Clear()
        sc_ResultGraphs.Panel2.Controls.Add(m_GraphOptions)
    End Sub
    'Graph the data
    Private Sub Graph() Implements IGraph.Graph
        'Declare Variables
        Dim al_Scenarios As New ArrayList
        ' Holds integer option codes that ch_ResultGraph_Update dispatches on; the codes 1 to 7
        ' are deterministic series, 11 to 39 stochastic series, and 41 the target size.
        Dim al_Options As ArrayList

        'Establish selected variables
        For i_Scen As Integer = 0 To clbx_GraphScenSelect.CheckedItems.Count - 1
            ' The checked item text is the scenario name that every loader in
            ' ch_ResultGraph_Update receives.
            al_Scenarios.Add(CStr(clbx_GraphScenSelect.CheckedItems.Item(i_Scen)))
        Next

        'Set the type of graph options to use
        If IsObject(m_GraphOptions) Then
            al_Options = m_GraphOptions.Options
        Else
            al_Options = New ArrayList
        End If

        'Reset Graph
        ch_ResultGraph.ClearData(ClearDataFlag.Data)
        'Update Graph if a scenario and graph options are selected
        If al_Scenarios.Count > 0 And al_Options.Count > 0 Then
            ' The update runs only when at least one scenario and one option are chosen; otherwise
            ' the chart stays empty after the ClearData above.
            ch_ResultGraph_Update(al_Scenarios, al_Options)
        End If
    End Sub
    'Update Graph
    Private Sub ch_ResultGraph_Update(ByVal al_Scenarios As ArrayList, ByVal al_Options As ArrayList)
        'Declare Variables
        Dim str_Scenario As String
        Dim int_NumYears As Integer
        ' Each case loads its own lists from the current scenario, so no value carries over from
        ' one option or scenario to the next.
        Dim al_SD_TOTAL_N, al_SD_MALE_N, al_SD_FEMALE_N, al_GD, al_SD_GD, al_KI, al_SD_KI, al_ICE, _
            al_SD_ICE, al_TOTAL_N, al_MALE_N, al_FEMALE_N, al_TOTAL_BIRTHS, al_TOTAL_DEATHS, al_MALE_BIRTHS, al_MALE_DEATHS, al_FEMALE_BIRTHS, _
            al_FEMALE_DEATHS, al_TOTAL_PROB_EXT, al_MALE_PROB_EXT, al_FEMALE_PROB_EXT, al_DET_TOTAL_N, al_DET_MALE_N, al_DET_FEMALE_N, al_DET_TOTAL_BIRTHS, _
            al_DET_TOTAL_DEATHS, al_DET_MALE_BIRTHS, al_DET_MALE_DEATHS, al_DET_FEMALE_BIRTHS, al_DET_FEMALE_DEATHS As ArrayList
        Dim al_TPS As ArrayList
        Dim i_INCGRID_N, i_Option As Integer
        Dim i_Scenario, i_Index, i_Counter As Integer
        ' One row per scenario and six columns, one per stochastic type: 0 total N, 1 male N, 2
        ' female N, 3 gene diversity, 4 percent known, 5 inbreeding. A cell stores the first
        ' series index of that type plus one, and 0 means no series yet.
        Dim arint_GraphScenario(,) As Integer
        'Set Scenario and Number of Years
        str_Scenario = al_Scenarios(0)
        ' The first scenario's year count is only the starting value for the maximum taken below.
        int_NumYears = LoadSetup_SETTINGS_Years(str_Scenario)

        'Set axis data
        ch_ResultGraph.AxisX.Min = 0.0#
        ' Replaces the 0.05 step that SetDecimalStyle may have set for an earlier genetic-only
        ' graph.
        ch_ResultGraph.AxisY.Step = 0.0#

        'Set formatting of axis labels
        SetDecimalStyle(ch_ResultGraph, al_Options)

        'Open Data FOR Results
        ch_ResultGraph.SerLegBox = True
        ' The legend box shows the SerLeg text set for each series, which names both the measure
        ' and its scenario.
        ch_ResultGraph.SerLegBoxObj.Width = 200
        ch_ResultGraph.ToolBar = True
        ' Every recognized option adds exactly one series per scenario, so scenarios times options
        ' series are opened. For example, 2 scenarios and 3 options give 6 series. The point
        ' count, years 0 through N, comes from the scenario with the most years.
        For i_Scenario = 1 To (al_Scenarios.Count - 1)
            ' For example, scenarios of 50 and 100 years give 101 points; the 50-year scenario
            ' fills only points 0 through 50.
            int_NumYears = Max(int_NumYears, LoadSetup_SETTINGS_Years(CStr(al_Scenarios(i_Scenario))))
        Next
        ch_ResultGraph.OpenData(COD.Values, (al_Scenarios.Count * al_Options.Count), int_NumYears + 1)

        'Establish i_Index as counting variable for series, arint_GraphScenario to store scenario information
        i_Index = 0
        ' A fresh array starts with all cells at 0, so colour grouping never reaches back to a
        ' previous call.
        ReDim arint_GraphScenario(al_Scenarios.Count - 1, 5)

        'Establish all results for all selected scenarios
        For i_Scenario = 0 To (al_Scenarios.Count - 1)
            'Set scenario and graph for slected options of that scenario
            str_Scenario = al_Scenarios(i_Scenario)
            ' Resets to this scenario's own year count, which the target population case passes to
            ' its loader.
            int_NumYears = LoadSetup_SETTINGS_Years(str_Scenario)
            For i_Counter = 0 To (al_Options.Count - 1)
                ' The order of codes in the list sets the series order and therefore which series
                ' of a type sets that type's colour.
                i_Option = al_Options(i_Counter)
                ' A code not listed below adds no series and does not advance i_Index.
                Select Case i_Option
                    Case 1 'Total N (Deterministic)
                        al_DET_MALE_N = LoadDeterministic_DET_MALE_N(str_Scenario)
                        al_DET_FEMALE_N = LoadDeterministic_DET_FEMALE_N(str_Scenario)
                        ' The total is built from the male and female lists with
                        ' ArrayListFunctions.Addition rather than loaded directly.
                        al_DET_TOTAL_N = ArrayListFunctions.Addition(al_DET_MALE_N, al_DET_FEMALE_N)
                        ' Deterministic series get no SetColorStyle call, so they keep the chart's
                        ' own colours.
                        InputSingle(al_DET_TOTAL_N, ch_ResultGraph, i_Index)
                        ch_ResultGraph.SerLeg(i_Index) = "Total N (Deterministic) (" & str_Scenario & ")"
                        i_Index += 1
                    Case 2 'Male N (Deterministic)
                        al_DET_MALE_N = LoadDeterministic_DET_MALE_N(str_Scenario)
                        InputSingle(al_DET_MALE_N, ch_ResultGraph, i_Index)
                        ch_ResultGraph.SerLeg(i_Index) = "Male N (Deterministic) (" & str_Scenario & ")"
                        i_Index += 1
                    Case 3 'Female N (Deterministic)
                        al_DET_FEMALE_N = LoadDeterministic_DET_FEMALE_N(str_Scenario)
                        InputSingle(al_DET_FEMALE_N, ch_ResultGraph, i_Index)
                        ch_ResultGraph.SerLeg(i_Index) = "Female N (Deterministic) (" & str_Scenario & ")"
                        i_Index += 1
                    Case 4 'Total Births (Deterministic)
                        al_DET_TOTAL_BIRTHS = LoadDeterministic_DET_BIRTHS(str_Scenario)
                        InputSingle(al_DET_TOTAL_BIRTHS, ch_ResultGraph, i_Index)
                        ch_ResultGraph.SerLeg(i_Index) = "Total Births (Deterministic) (" & str_Scenario & ")"
                        i_Index += 1
                    Case 5 'Total Deaths (Deterministic)
                        al_DET_MALE_DEATHS = LoadDeterministic_DET_MALE_DEATHS(str_Scenario)
                        al_DET_FEMALE_DEATHS = LoadDeterministic_DET_FEMALE_DEATHS(str_Scenario)
                        al_DET_TOTAL_DEATHS = ArrayListFunctions.Addition(al_DET_MALE_DEATHS, al_DET_FEMALE_DEATHS)
                        InputSingle(al_DET_TOTAL_DEATHS, ch_ResultGraph, i_Index)
                        ch_ResultGraph.SerLeg(i_Index) = "Total Deaths (Deterministic) (" & str_Scenario & ")"
                        i_Index += 1
                    Case 6 'Male Deaths (Deterministic)
                        al_DET_MALE_DEATHS = LoadDeterministic_DET_MALE_DEATHS(str_Scenario)
                        InputSingle(al_DET_MALE_DEATHS, ch_ResultGraph, i_Index)
                        ch_ResultGraph.SerLeg(i_Index) = "Male Deaths (Deterministic) (" & str_Scenario & ")"
                        i_Index += 1
                    Case 7 'Female Deaths (Determinstic)
                        al_DET_FEMALE_DEATHS = LoadDeterministic_DET_FEMALE_DEATHS(str_Scenario)
                        InputSingle(al_DET_FEMALE_DEATHS, ch_ResultGraph, i_Index)
                        ch_ResultGraph.SerLeg(i_Index) = "Female Deaths (Deterministic) (" & str_Scenario & ")"
                        i_Index += 1
                    Case 11 'Total N
                        ' al_TOTAL_N holds the male counts only until the next line but one
                        ' replaces it with the combined total.
                        al_TOTAL_N = LoadStochastic_MALE_N(str_Scenario)
                        al_FEMALE_N = LoadStochastic_FEMALE_N(str_Scenario)
                        al_TOTAL_N = ArrayListFunctions.Addition(al_TOTAL_N, al_FEMALE_N)
                        InputSingle(al_TOTAL_N, ch_ResultGraph, i_Index)
                        ' Type column 0; for options 11, 12 and 13 in one scenario, series 0
                        ' records cell value 1 and series 1 and 2 copy its colour.
                        SetColorStyle(ch_ResultGraph, arint_GraphScenario, i_Scenario, 0, i_Index)
                        ch_ResultGraph.SerLeg(i_Index) = "Total N" & " (" & str_Scenario & ")"
                        i_Index += 1
                    Case 12, 13 'TOTAL_N Deviation
                        al_SD_TOTAL_N = LoadStochastic_SD_TOTAL_N(str_Scenario)
                        ' The deviation lines are drawn around the combined male and female mean,
                        ' matching the Total N series.
                        al_TOTAL_N = ArrayListFunctions.Addition(LoadStochastic_MALE_N(str_Scenario), LoadStochastic_FEMALE_N(str_Scenario))
                        If i_Option = 12 Then
                            ' Upper bound without clamping, since counts are not limited to the
                            ' range 0 to 1.
                            InputSingleSD(al_SD_TOTAL_N, al_TOTAL_N, ch_ResultGraph, i_Index, True, False)
                            ch_ResultGraph.SerLeg(i_Index) = "Total SD Upper (" & str_Scenario & ")"
                        Else
                            InputSingleSD(al_SD_TOTAL_N, al_TOTAL_N, ch_ResultGraph, i_Index, False, False)
                            ch_ResultGraph.SerLeg(i_Index) = "Total SD Lower (" & str_Scenario & ")"
                        End If
                        ' If an SD code comes before its mean code in the option list, this dashed
                        ' series becomes the colour reference for the solid one.
                        SetDeviationStyle(ch_ResultGraph, arint_GraphScenario, i_Scenario, 0, i_Index)
                        i_Index += 1
                    Case 14 'Male N
                        al_MALE_N = LoadStochastic_MALE_N(str_Scenario)
                        InputSingle(al_MALE_N, ch_ResultGraph, i_Index)
                        SetColorStyle(ch_ResultGraph, arint_GraphScenario, i_Scenario, 1, i_Index)
                        ch_ResultGraph.SerLeg(i_Index) = "Male N (" & str_Scenario & ")"
                        i_Index += 1
                    Case 15, 16 'MALE_N Deviation
                        al_SD_MALE_N = LoadStochastic_SD_MALE_N(str_Scenario)
                        al_MALE_N = LoadStochastic_MALE_N(str_Scenario)
                        If i_Option = 15 Then
                            InputSingleSD(al_SD_MALE_N, al_MALE_N, ch_ResultGraph, i_Index, True, False)
                            ch_ResultGraph.SerLeg(i_Index) = "Male SD Upper (" & str_Scenario & ")"
                        Else
                            InputSingleSD(al_SD_MALE_N, al_MALE_N, ch_ResultGraph, i_Index, False, False)
                            ch_ResultGraph.SerLeg(i_Index) = "Male SD Lower (" & str_Scenario & ")"
                        End If
                        SetDeviationStyle(ch_ResultGraph, arint_GraphScenario, i_Scenario, 1, i_Index)
                        i_Index += 1
                    Case 17 'Female N
                        al_FEMALE_N = LoadStochastic_FEMALE_N(str_Scenario)
                        InputSingle(al_FEMALE_N, ch_ResultGraph, i_Index)
                        SetColorStyle(ch_ResultGraph, arint_GraphScenario, i_Scenario, 2, i_Index)
                        ch_ResultGraph.SerLeg(i_Index) = "Female N (" & str_Scenario & ")"
                        i_Index += 1
                    Case 18, 19 'FEMALE_N Deviation
                        al_SD_FEMALE_N = LoadStochastic_SD_FEMALE_N(str_Scenario)
                        al_FEMALE_N = LoadStochastic_FEMALE_N(str_Scenario)
                        If i_Option = 18 Then
                            InputSingleSD(al_SD_FEMALE_N, al_FEMALE_N, ch_ResultGraph, i_Index, True, False)
                            ch_ResultGraph.SerLeg(i_Index) = "Female SD Upper (" & str_Scenario & ")"
                        Else
                            InputSingleSD(al_SD_FEMALE_N, al_FEMALE_N, ch_ResultGraph, i_Index, False, False)
                            ch_ResultGraph.SerLeg(i_Index) = "Female SD Lower (" & str_Scenario & ")"
                        End If
                        SetDeviationStyle(ch_ResultGraph, arint_GraphScenario, i_Scenario, 2, i_Index)
                        i_Index += 1
                    Case 21 'Total Births
                        al_TOTAL_BIRTHS = LoadStochastic_BIRTHS(str_Scenario)
                        InputSingle(al_TOTAL_BIRTHS, ch_ResultGraph, i_Index)
                        ch_ResultGraph.SerLeg(i_Index) = "Total Births (" & str_Scenario & ")"
                        i_Index += 1
                    Case 22 'Total Deaths
                        al_MALE_DEATHS = LoadStochastic_MALE_DEATHS(str_Scenario)
                        al_FEMALE_DEATHS = LoadStochastic_FEMALE_DEATHS(str_Scenario)
                        al_TOTAL_DEATHS = ArrayListFunctions.Addition(al_MALE_DEATHS, al_FEMALE_DEATHS)
                        InputSingle(al_TOTAL_DEATHS, ch_ResultGraph, i_Index)
                        ch_ResultGraph.SerLeg(i_Index) = "Total Deaths (" & str_Scenario & ")"
                        i_Index += 1
                    Case 23 'Male Deaths
                        al_MALE_DEATHS = LoadStochastic_MALE_DEATHS(str_Scenario)
                        InputSingle(al_MALE_DEATHS, ch_ResultGraph, i_Index)
                        ch_ResultGraph.SerLeg(i_Index) = "Male Deaths (" & str_Scenario & ")"
                        i_Index += 1
                    Case 24 'Female Deaths
                        al_FEMALE_DEATHS = LoadStochastic_FEMALE_DEATHS(str_Scenario)
                        InputSingle(al_FEMALE_DEATHS, ch_ResultGraph, i_Index)
                        ch_ResultGraph.SerLeg(i_Index) = "Female Deaths (" & str_Scenario & ")"
                        i_Index += 1
                    Case 31 'Gene Diversity
                        al_GD = LoadStochastic_GD(str_Scenario)
                        InputSingle(al_GD, ch_ResultGraph, i_Index)
                        SetColorStyle(ch_ResultGraph, arint_GraphScenario, i_Scenario, 3, i_Index)
                        ch_ResultGraph.SerLeg(i_Index) = "Gene Diversity" & " (" & str_Scenario & ")"
                        i_Index += 1
                    Case 32, 33 'GD Deviation
                        al_SD_GD = LoadStochastic_SD_GD(str_Scenario)
                        al_GD = LoadStochastic_GD(str_Scenario)
                        If i_Option = 32 Then
                            ' The last argument clamps the result to 0 through 1, so a mean of
                            ' 0.95 with SD 0.1 plots 1 instead of 1.05.
                            InputSingleSD(al_SD_GD, al_GD, ch_ResultGraph, i_Index, True, True)
                            ch_ResultGraph.SerLeg(i_Index) = "Gene Diversity SD Upper (" & str_Scenario & ")"
                        Else
                            InputSingleSD(al_SD_GD, al_GD, ch_ResultGraph, i_Index, False, True)
                            ch_ResultGraph.SerLeg(i_Index) = "Gene Diversity SD Lower (" & str_Scenario & ")"
                        End If
                        SetDeviationStyle(ch_ResultGraph, arint_GraphScenario, i_Scenario, 3, i_Index)
                        i_Index += 1
                    Case 34 'Pecent of alleles known
                        al_KI = LoadStochastic_KI(str_Scenario)
                        InputSingle(al_KI, ch_ResultGraph, i_Index)
                        SetColorStyle(ch_ResultGraph, arint_GraphScenario, i_Scenario, 4, i_Index)
                        ch_ResultGraph.SerLeg(i_Index) = "% Known" & " (" & str_Scenario & ")"
                        i_Index += 1
                    Case 35, 36 'KI Deviation
                        al_SD_KI = LoadStochastic_SD_KI(str_Scenario)
                        al_KI = LoadStochastic_KI(str_Scenario)
                        If i_Option = 35 Then
                            InputSingleSD(al_SD_KI, al_KI, ch_ResultGraph, i_Index, True, True)
                            ch_ResultGraph.SerLeg(i_Index) = "% Known SD Upper (" & str_Scenario & ")"
                        Else
                            InputSingleSD(al_SD_KI, al_KI, ch_ResultGraph, i_Index, False, True)
                            ch_ResultGraph.SerLeg(i_Index) = "% Known SD Lower (" & str_Scenario & ")"
                        End If
                        SetDeviationStyle(ch_ResultGraph, arint_GraphScenario, i_Scenario, 4, i_Index)
                        i_Index += 1
                    Case 37 'Coeffecient of Inbreeding
                        al_ICE = LoadStochastic_ICE(str_Scenario)
                        InputSingle(al_ICE, ch_ResultGraph, i_Index)
                        SetColorStyle(ch_ResultGraph, arint_GraphScenario, i_Scenario, 5, i_Index)
                        ch_ResultGraph.SerLeg(i_Index) = "Inbreeding Coeffecient (" & str_Scenario & ")"
                        i_Index += 1
                    Case 38, 39 'Inbreeding Deviation
                        al_SD_ICE = LoadStochastic_SD_ICE(str_Scenario)
                        al_ICE = LoadStochastic_ICE(str_Scenario)
                        If i_Option = 38 Then
                            InputSingleSD(al_SD_ICE, al_ICE, ch_ResultGraph, i_Index, True, True)
                            ch_ResultGraph.SerLeg(i_Index) = "Inbreeding Coeffecient SD Upper (" & str_Scenario & ")"
                        Else
                            InputSingleSD(al_SD_ICE, al_ICE, ch_ResultGraph, i_Index, False, True)
                            ch_ResultGraph.SerLeg(i_Index) = "Inbreeding Coeffecient SD Lower (" & str_Scenario & ")"
                        End If
                        SetDeviationStyle(ch_ResultGraph, arint_GraphScenario, i_Scenario, 5, i_Index)
                        i_Index += 1
                    Case 41  'Target Population Size
                        i_INCGRID_N = LoadSetup_INCGRID_N(str_Scenario)
                        ' Uses this scenario's own year count and grid value, set at the top of
                        ' the scenario loop.
                        al_TPS = LoadSetup_TPSOPTIONS(str_Scenario, int_NumYears, i_INCGRID_N)

                        InputSingle(al_TPS, ch_ResultGraph, i_Index)
                        ch_ResultGraph.SerLeg(i_Index) = "Target Population Size (" & str_Scenario & ")"

                        'Increment to next Index
                        i_Index += 1
                End Select

            Next
        Next i_Scenario
        'Close Data
        ch_ResultGraph.CloseData(COD.Values)
        ' The y scale is recalculated from the new data, then fixed again for genetic-only graphs.
        ch_ResultGraph.RecalcScale()
        SetDecimalStyle(ch_ResultGraph, al_Options)
    End Sub
    'Fill one line series with the given data
    Private Shared Sub InputSingle(ByVal al_Data As ArrayList, ByVal ch_Chart As SoftwareFX.ChartFX.Chart, ByVal i_LineSeries As Integer)
        Dim i_Count As Integer

        For i_Count = 0 To al_Data.Count - 1
            ' Point i_Count is year i_Count; a list shorter than the series point count leaves the
            ' remaining points unset.
            ch_Chart.Value(i_LineSeries, i_Count) = al_Data(i_Count)
            ' The x-axis label of each point is its index, so the labels run from 0 to the list
            ' length minus one.
            ch_Chart.Legend(i_Count) = i_Count
        Next
    End Sub
    'Fill one line series with the data plus or minus its standard deviation
    Private Shared Sub InputSingleSD(ByVal al_SD As ArrayList, ByVal al_Data As ArrayList, ByVal ch_Chart As SoftwareFX.ChartFX.Chart, ByVal i_LineSeries As Integer, ByVal bool_Upper As Boolean, ByVal bool_Bounded As Boolean)
        Dim i_Count As Integer
        Dim dbl_Value As Double

        ' The loop follows the length of the SD list, so al_Data must have at least that many
        ' entries.
        For i_Count = 0 To al_SD.Count - 1
            dbl_Value = al_Data(i_Count)
            If bool_Upper Then
                ' Worked case: mean 0.9 and SD 0.15 give 1.05 upper and 0.75 lower; when bounded,
                ' the upper becomes 1.
                dbl_Value = dbl_Value + al_SD(i_Count)
            Else
                ' Without bounding a negative result is kept, for example a mean of 5 with SD 8
                ' plots -3.
                dbl_Value = dbl_Value - al_SD(i_Count)
            End If
            ' Only the genetic measures pass True, because their values lie between 0 and 1.
            If bool_Bounded Then
                If dbl_Value < 0 Then
                    dbl_Value = 0
                ElseIf dbl_Value > 1 Then
                    dbl_Value = 1
                End If

            End If
            ch_Chart.Value(i_LineSeries, i_Count) = dbl_Value
            ch_Chart.Legend(i_Count) = i_Count
        Next
    End Sub
    'Set the Decimal Style of Y Axis (used when only genetic values are graphed)
    Private Shared Sub SetDecimalStyle(ByVal ch_ResultGraph As SoftwareFX.ChartFX.Chart, ByVal al_Options As ArrayList)
        Dim i_Count, i_Data As Integer
        For i_Count = 0 To al_Options.Count - 1
            i_Data = al_Options(i_Count)
            ' A single code outside 31 to 39 ends the method and leaves the y axis as it is; for
            ' example, options 31 and 11 together give no fixed scale.
            If Not (i_Data >= 31 And i_Data <= 39) Then
                Exit Sub
            End If
        Next i_Count

        'Set values for y-axis
        ch_ResultGraph.AxisY.Min = 0.0#
        ch_ResultGraph.AxisY.Max = 1.0#
        ch_ResultGraph.AxisY.Step = 0.05
    End Sub
    'Set Style of Deviation Lines
    Private Shared Sub SetDeviationStyle(ByVal ch_ResultGraph As SoftwareFX.ChartFX.Chart, ByVal a_Series(,) As Integer, ByVal i_Scenario As Integer, ByVal i_Type As Integer, ByVal i_Series As Integer)
        'Determine Color
        SetColorStyle(ch_ResultGraph, a_Series, i_Scenario, i_Type, i_Series)

        'Set style as broken line with no marker
        ch_ResultGraph.Series(i_Series).LineStyle = Drawing2D.DashStyle.Dash
        ch_ResultGraph.Series(i_Series).MarkerShape = 0
    End Sub
    'Set Style of Color of Graph making sure similar data has similar color
    Private Shared Sub SetColorStyle(ByVal ch_ResultGraph As SoftwareFX.ChartFX.Chart, ByVal a_Series(,) As Integer, ByVal i_Scenario As Integer, ByVal i_Type As Integer, ByVal i_Series As Integer)
        Dim i_LastSeries As Integer
        'Determine last series of requested type (if exists)
        i_LastSeries = a_Series(i_Scenario, i_Type) - 1

        'If Request is not first of type set to last series of type's color
        If i_LastSeries >= 0 Then
            ' Every later series of the type copies the first one's colour, keeping mean and SD
            ' lines of a scenario visually paired.
            ch_ResultGraph.Series(i_Series).Color = ch_ResultGraph.Series(i_LastSeries).Color
        Else
            ' The first series of a type keeps its default colour and is recorded as the reference
            ' for its scenario and type.
            a_Series(i_Scenario, i_Type) = i_Series + 1
        End If
    End Sub

#End Region

    'Mark the risk category of each row with an asterisk
    Private Sub dg_RiskResults_Highlight()
        ' Exactly rows 0 to 4 are scanned; column 2 names the category and columns 3 to 6 belong
        ' to CRITICAL, ENDANGERED, VULNERABLE and LOW RISK in that order.
        Dim int_Row As Integer
        Dim str_Category, str_NewCategory As String
        'Search through each row
        For int_Row = 0 To 4
            'Get the name of the current risk category and mark the matching column
            str_Category = CastFunctions.SafeString(dg_RiskResults.Item(int_Row, 2))
            ' The match is exact and case-sensitive, and any other text leaves the row unchanged.
            Select Case str_Category
                Case "CRITICAL"
                    str_NewCategory = CastFunctions.SafeString(dg_RiskResults.Item(int_Row, 3))
                    ' The asterisk is prepended to what is already there, so each further call
                    ' adds another asterisk.
                    dg_RiskResults.Item(int_Row, 3) = "*" & str_NewCategory
                Case "ENDANGERED"
                    str_NewCategory = CastFunctions.SafeString(dg_RiskResults.Item(int_Row, 4))
                    dg_RiskResults.Item(int_Row, 4) = "*" & str_NewCategory
                Case "VULNERABLE"
                    str_NewCategory = CastFunctions.SafeString(dg_RiskResults.Item(int_Row, 5))
                    dg_RiskResults.Item(int_Row, 5) = "*" & str_NewCategory
                Case "LOW RISK"
                    str_NewCategory = CastFunctions.SafeString(dg_RiskResults.Item(int_Row, 6))
                    dg_RiskResults.Item(int_Row, 6) = "*" & str_NewCategory
            End Select
        Next
    End Sub

#Region "Age Pyramid"

    Private Sub cmbx_APGScenSelect_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbx_APGScenSelect.SelectedIndexChanged
        ' Changing the scenario redraws at the year already in the year box.
        AgePyramidGraphCreate()
    End Sub
    'Go back one year, check the graph
    Private Sub btn_BackAPG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_BackAPG.Click
        ' No range check happens here; AgePyramidGraphCreate rejects a year below 0 or above the
        ' modelled years, while the box keeps the new value.
        tbx_InputYearAPG.Text = CastFunctions.SafeInteger(tbx_InputYearAPG.Text) - 1
        AgePyramidGraphCreate()
    End Sub
    'Go forward one year, check the graph
    Private Sub btn_ForwardAPG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ForwardAPG.Click
        tbx_InputYearAPG.Text = CastFunctions.SafeInteger(tbx_InputYearAPG.Text) + 1
        AgePyramidGraphCreate()
    End Sub
    'When year is inputted, update the graph
    Private Sub btn_InputYearAPG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_InputYearAPG.Click
        ' Uses whatever year the user typed; SafeInteger in AgePyramidGraphCreate converts the
        ' text.
        AgePyramidGraphCreate()
    End Sub
    'Graph the age pyramid
    Private Sub AgePyramidGraphCreate()
        Dim str_APGScen As String
        Dim a_MaleAgeProp, a_FemaleAgeProp As Double(,)
        Dim dbl_MaleMaxValue, dbl_FemaleMaxValue As Double
        Dim i_APGYear, i_LargestFemaleAgeClass, i_LargestMaleAgeClass, i_FAge, i_MAge, _
        i_LargestAgeClass, i_NumYears As Integer

        'Get information based on the selected model scenario
        str_APGScen = cmbx_APGScenSelect.Text
        i_APGYear = CastFunctions.SafeInteger(tbx_InputYearAPG.Text)
        ' The largest male and female age classes set how many grid rows each column fills below.
        i_LargestMaleAgeClass = LoadSetup_MMDGRID_MaxAgeClass(str_APGScen)
        i_LargestFemaleAgeClass = LoadSetup_MFDGRID_MaxAgeClass(str_APGScen)

        'Load stochastic to check for the largets values
        dbl_MaleMaxValue = 0.0#
        dbl_FemaleMaxValue = 0.0#
        ' Both arrays are indexed by year first and age class second, as the grid fill below reads
        ' them.
        a_MaleAgeProp = LoadStochastic_MALE_AGEP(str_APGScen)
        a_FemaleAgeProp = LoadStochastic_FEMALE_AGEP(str_APGScen)
        If IsObject(a_MaleAgeProp) Then
            ' Despite their names, the loop variables walk years and age classes, and the maximum
            ' covers every year, so the chart scale stays the same as the user steps through
            ' years.
            For i_MAge = 0 To a_MaleAgeProp.GetLength(0) - 1
                For i_FAge = 0 To a_MaleAgeProp.GetLength(1) - 1
                    dbl_MaleMaxValue = Max(dbl_MaleMaxValue, a_MaleAgeProp(i_MAge, i_FAge))
                Next
            Next
        End If
        If IsObject(a_FemaleAgeProp) Then
            For i_MAge = 0 To a_FemaleAgeProp.GetLength(0) - 1
                For i_FAge = 0 To a_FemaleAgeProp.GetLength(1) - 1
                    dbl_FemaleMaxValue = Max(dbl_FemaleMaxValue, a_FemaleAgeProp(i_MAge, i_FAge))
                Next
            Next
        End If
        'Test for age pyramid
        If str_APGScen = CurrentScenario And i_APGYear = 0 Then
            dg_AgePyramid_Copy()
        Else
            'If model does not exist, stop function
            If a_MaleAgeProp Is Nothing Or a_FemaleAgeProp Is Nothing Then
                MsgExc("Age Pyramid Graph", "You can not graph a model Age Pyramid for the selected scenario.")
                Exit Sub
            ElseIf i_APGYear < 0 Then
                MsgExc("Age Pyramid Graph", "You have chosen a year that is smaller than zero.")
                Exit Sub
            Else
                i_NumYears = LoadSetup_SETTINGS_Years(str_APGScen)
                ' A year equal to the number of modelled years is accepted, so the arrays need
                ' that many rows plus one.
                If i_APGYear > i_NumYears Then
                    MsgExc("Age Pyramid Graph", "You have chosen a year that is larger than the number of modeled years for the selected scenario.")
                    Exit Sub
                Else
                    'Create data display
                    i_LargestAgeClass = Max(i_LargestMaleAgeClass, i_LargestFemaleAgeClass)

                    dg_AgePyramid_Create(i_LargestAgeClass, i_APGYear, dg_AgePyramidGraph)

                    'Establish number of male and female for the given year
                    For i_MAge = 0 To i_LargestMaleAgeClass
                        ' Column 1 receives male values and column 2 female values, one row per
                        ' age class from 0 up to and including the largest class.
                        dg_AgePyramidGraph.Item(i_MAge, 1) = StringFunctions.AesthicRounder(a_MaleAgeProp(i_APGYear, i_MAge))
                    Next
                    For i_FAge = 0 To i_LargestFemaleAgeClass
                        dg_AgePyramidGraph.Item(i_FAge, 2) = StringFunctions.AesthicRounder(a_FemaleAgeProp(i_APGYear, i_FAge))
                    Next
                End If
            End If
        End If
        'Update Graph
        AgePyramidGraphUpdate(str_APGScen, i_APGYear, i_LargestMaleAgeClass, i_LargestFemaleAgeClass, dbl_MaleMaxValue, dbl_FemaleMaxValue)
    End Sub

    Private Sub AgePyramidGraphUpdate(ByVal str_APGScen As String, ByVal i_APGYear As Integer, ByVal i_LargestMaleAgeClass As Integer, ByVal i_LargestFemaleAgeClass As Integer, ByVal dbl_MaleMaxValue As Double, ByVal dbl_FemaleMaxValue As Double)
        Dim dbl_MaleN, dbl_FemaleN, dbl_TotalN As Double

        dbl_MaleN = 0.0#
        dbl_FemaleN = 0.0#
        dbl_TotalN = 0.0#

        ' The three totals start at zero and are displayed after dg_AP_CalculateCommon has been
        ' called with them.
        dg_AP_CalculateCommon(dg_AgePyramidGraph, i_LargestMaleAgeClass, i_LargestFemaleAgeClass, dbl_MaleN, dbl_FemaleN, dbl_TotalN)

        'Input Legend Description
        If i_APGYear = 0 Then
            tbx_AgePyramidGraph.Text = "Male N: " & dbl_MaleN & _
                ControlChars.NewLine & "Female N: " & dbl_FemaleN & _
                ControlChars.NewLine & "Total N: " & dbl_TotalN
        Else
            tbx_AgePyramidGraph.Text = "Mean Male N: " & StringFunctions.AesthicRounder(dbl_MaleN) & _
                ControlChars.NewLine & "Mean Female N: " & StringFunctions.AesthicRounder(dbl_FemaleN) & _
                ControlChars.NewLine & "Mean Total N: " & StringFunctions.AesthicRounder(dbl_TotalN)
        End If
        ' The label records the scenario and year actually drawn, which can differ from the year
        ' box after an error exit.
        lbl_APGChart.Text = "Displayed Scenario: " & str_APGScen & " Displayed Year: " & CStr(i_APGYear)

        ' The maximum values from AgePyramidGraphCreate are passed on so the chart scale is shared
        ' across years.
        ch_AP_UpdateCommon(i_LargestMaleAgeClass, i_LargestFemaleAgeClass, dbl_MaleMaxValue, dbl_FemaleMaxValue, dg_AgePyramidGraph, ch_AgePyramidGraph)
    End Sub

#End Region

#Region "Clipboard and Studbook Extraction"

    'Clear the Clipboard Text Box
    Private Sub btn_ClearClipboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ClearClipboard.Click
        ' Clears only the text box; the extraction button appends to whatever text is already
        ' there.
        rtbx_Clipboard.Clear()
    End Sub
    'Write the studbook extraction description to the clipboard text box
    Private Sub btn_ExtractCC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ExtractCC.Click
        Dim dt_FecStart, dt_FecEnd, dt_MortStart, dt_MortEnd, dt_Analysis As Date

        ' New Date throws when a part is out of range, such as month 13 or day 31 in a 30-day
        ' month. All five dates are built before anything is appended, so invalid input is
        ' reported and adds no partial text.
        Try
            ' SafeInteger converts each text box, and the three parts are combined as year, month,
            ' day.
            dt_FecStart = New Date(CastFunctions.SafeInteger(tbx_FecStartDateYear.Text), CastFunctions.SafeInteger(tbx_FecStartDateMo.Text), CastFunctions.SafeInteger(tbx_FecStartDateDay.Text))
            dt_FecEnd = New Date(CastFunctions.SafeInteger(tbx_FecEndDateYear.Text), CastFunctions.SafeInteger(tbx_FecEndDateMo.Text), CastFunctions.SafeInteger(tbx_FecEndDateDay.Text))
            dt_MortStart = New Date(CastFunctions.SafeInteger(tbx_MortStartDateYear.Text), CastFunctions.SafeInteger(tbx_MortStartDateMo.Text), CastFunctions.SafeInteger(tbx_MortStartDateDay.Text))
            dt_MortEnd = New Date(CastFunctions.SafeInteger(tbx_MortEndDateYear.Text), CastFunctions.SafeInteger(tbx_MortEndDateMonth.Text), CastFunctions.SafeInteger(tbx_MortEndDateDay.Text))
            dt_Analysis = New Date(CastFunctions.SafeInteger(tbx_AnalysisDateYear.Text), CastFunctions.SafeInteger(tbx_AnalysisDateMo.Text), CastFunctions.SafeInteger(tbx_AnalysisDateDay.Text))
        Catch ex As ArgumentOutOfRangeException
            MsgExc("Studbook Extraction", "One or more of the entered dates is not valid.")
            Exit Sub
        End Try

        ' The selection font is set before appending so the heading text is added in bold.
        rtbx_Clipboard.SelectionFont = Fonts.BoldFont
        rtbx_Clipboard.AppendText("Studbook Extraction" & ControlChars.NewLine & ControlChars.NewLine)

        rtbx_Clipboard.SelectionFont = Fonts.RegularFont
        ' CStr of a date uses the current culture's short date form, and a midnight time part is
        ' left out.
        rtbx_Clipboard.AppendText("Fecundity Window: " & CStr(dt_FecStart) & " to " & CStr(dt_FecEnd) & " in " & cmbx_FecInstitution.Text & _
            ControlChars.NewLine & "Mortality Window: " & CStr(dt_MortStart) & " to " & CStr(dt_MortEnd) & " in " & cmbx_MortInstitution.Text & _
            ControlChars.NewLine & "Living Population Extraction and Analysis: on " & CStr(dt_Analysis) & " in " & cmbx_AnalysisInstitution.Text & _
            ControlChars.NewLine & lbl_StudbookName.Text & ControlChars.NewLine & ControlChars.NewLine)

        rtbx_Clipboard.SelectionFont = Fonts.RegularFont
        rtbx_Clipboard.AppendText("Studbook Extraction Notes: " & tbx_Notes.Text & ControlChars.NewLine)

        ' Two blank lines separate this block from the next extraction, since each click appends
        ' rather than replaces.
        rtbx_Clipboard.AppendText(ControlChars.NewLine & ControlChars.NewLine)
    End Sub

#End Region


End Class
