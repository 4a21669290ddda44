' Runs tab navigation for the model-parameter, results, result-table and scenario-manager panels,
' and edits the imported population tables. Each Navigate method unchecks every button on its
' toolstrip, clears notes and help, then checks the chosen button, selects its tab page, stores
' the button in the tab control's Tag, and loads that page's notes and help text.
' tct_Results_Navigate reads tct_ResultTables.Tag back so the last viewed result table reopens.
' The remaining handlers fill in years and random sexes for unknown-age and unknown-sex rows, and
' move selected rows between the included and excluded tables. While moving rows they keep the
' shared at-risk male and female id, age and institution lists parallel and in step. They also
' append age classes to the male and female data tables, calling SaveAll after the change.
Option Strict On



Imports Syncfusion.Windows.Forms.Tools

Partial Friend NotInheritable Class SingleSpeciesForm
    Inherits System.Windows.Forms.Form
    Implements IGraph, IProgressBar

#Region " Toolstrip Management "
    '==================================================================================================
    'TOOLSTRIP MANAGEMENT
    '==================================================================================================

    Private Sub tct_ModelParameters_Navigate(ByVal item As ToolStripItem)
        ' Every button is unchecked first so that at most one is checked after the branch below;
        ' an item that matches none of the six leaves all of them unchecked and the notes and help
        ' empty.
        tsb_MainParameters.Checked = False
        tsb_TPS.Checked = False
        tsb_GeneticManagement.Checked = False
        tsb_ImportExport.Checked = False
        tsb_Catastrophes.Checked = False
        tsb_Inbreeding.Checked = False

        ' Notes and help are cleared before the new page loads its own, so text from the previous
        ' page never remains when a branch sets nothing.
        NotesClear()
        tbx_Help.Clear()

        If item Is tsb_MainParameters Then
            tsb_MainParameters.Checked = True
            tct_ModelParameters.SelectedTab = Me.tpg_MainParameters
            ' The Tag holds the active button, in the same way tct_ResultTables.Tag is read back
            ' below to reopen the last sub-page.
            tct_ModelParameters.Tag = tsb_MainParameters
            NotesManage("PARAMETERS_NOTES")
            tbx_Help.Text = "Use this screen to enter essential model parameters.  For Gene Diversity (GD) Threshold, enter a value that ranges from 0.0 and 1.0.  If you select to calculate genetics, ZooRisk will use this value as a benchmark for calculating various genetic metrics.  A conventional value is 0.9 (90% GD retained).  Use the Number of Years Between Pairing to indicate the number a years a breeding pair will stay together before re-pairing.  Enter a value greater than 1 for long term pairing.  See the manual for detailed instructions."

        ElseIf item Is tsb_TPS Then
            tsb_TPS.Checked = True
            tct_ModelParameters.SelectedTab = Me.tpg_TPS
            tct_ModelParameters.Tag = tsb_TPS
            NotesManage("TPS_NOTES")
            tbx_Help.Text = "Setting the target population size can be tricky as it can be defined in many ways.  ZooRisk can simulate reaching TPS via 3 different strategies.  In trying to reach TPS as soon as possible, if your TPS is greater than your initial population size ZooRisk allows your population to have as many births as possible given biological and genetic management constraints.  If your TPS is less than your initial population size, ZooRisk will not allow any births.  Note that this strategy may lead to some undesired age structures.  The other two options allow you to reach TPS within a given timeframe or by controlling the number of births.  See the manual for detailed instructions."

        ElseIf item Is tsb_GeneticManagement Then
            tsb_GeneticManagement.Checked = True
            tct_ModelParameters.SelectedTab = Me.tpg_GeneticManagement
            tct_ModelParameters.Tag = tsb_GeneticManagement
            NotesManage("GM_NOTES")
            tbx_Help.Text = "You can select one or multiple genetic management options.  See the manual for detailed instructions."
            ' This text is rebuilt each time the page opens, so it reflects the largest breeding
            ' age classes of the male and female tables at that moment.
            tbx_GMInfo.Text = "Males older than " & CStr(GetLargestMaleBreedAgeClass()) & " and females older than " & CStr(GetLargestFemaleBreedAgeClass()) & " are excluded from the calculation of MK for your population because they are too old to breed.  If these older individuals should be included in the calculation of MK and allowed to breed, please edit the male and female data tables."

        ElseIf item Is tsb_ImportExport Then
            tsb_ImportExport.Checked = True
            tct_ModelParameters.SelectedTab = Me.tpg_ImportExport
            tct_ModelParameters.Tag = tsb_ImportExport
            NotesManage("IMPORTEXPORT_NOTES")
            tbx_Help.Text = "An Importation event will bring a specific number of unrelated individuals of the designated sex and age into the population in the specified year.  An Export simple event will select the specific number of individuals of the designated sex and age classes to export in the specified year.  An Export threshold will select the 'extra' individuals (i.e., individuals that exceed the # that you specified in the # of individuals/threshold column) of the designated sex and age to export in the specified year.  You can only set a Genetic Strategy for Exports.  See the manual for detailed instructions."

        ElseIf item Is tsb_Catastrophes Then
            tsb_Catastrophes.Checked = True
            tct_ModelParameters.SelectedTab = Me.tpg_Catastrophes
            tct_ModelParameters.Tag = tsb_Catastrophes
            NotesManage("CATASTROPHES_NOTES")
            tbx_Help.Text = "See the manual for detailed instructions."

        ElseIf item Is tsb_Inbreeding Then
            tsb_Inbreeding.Checked = True
            tct_ModelParameters.SelectedTab = Me.tpg_Inbreeding
            tct_ModelParameters.Tag = tsb_Inbreeding
            NotesManage("INBREEDING_NOTES")
            tbx_Help.Text = "See the manual for detailed instructions."

        End If
    End Sub

    ''' <summary>
    ''' Only ToolStripButton clicks navigate; clicks on any other kind of item on the strip are
    ''' ignored.
    ''' </summary>
    Private Sub ts_Results_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts_Results.ItemClicked
        If TypeOf e.ClickedItem Is ToolStripButton Then tct_Results_Navigate(e.ClickedItem)
    End Sub

    ''' <summary>
    ''' Same pattern as the parameter navigation, except that the Result Tables branch leaves notes
    ''' and help to the nested table navigation.
    ''' </summary>
    Private Sub tct_Results_Navigate(ByVal item As ToolStripItem)
        tsb_ResultGraphs.Checked = False
        tsb_ResultTables.Checked = False
        tsb_RiskResults.Checked = False
        tsb_ComparativeRiskResults.Checked = False
        tsb_ResilienceResults.Checked = False
        tsb_AgePyramidGraphs.Checked = False

        NotesClear()
        tbx_Help.Clear()

        If item Is tsb_ResultGraphs Then
            tsb_ResultGraphs.Checked = True
            tct_Results.SelectedTab = Me.tpg_ResultGraphs
            tct_Results.Tag = tsb_ResultGraphs
            NotesManage("GRAPHS_NOTES")
            tbx_Help.Text = "Select scenarios to graph by using the menu in the upper left.  Select variables to graph by using the menus on the lower left and clicking on the variable to graph.  You can graph multiple scenarios and multiple variables on a single graph.  You can edit the presentation of your graph with the axes label tools below the graph, the tools at the top of the graph window, and by right clicking on the axes, graph values, or graph area."

        ElseIf item Is tsb_ResultTables Then
            tsb_ResultTables.Checked = True
            tct_Results.SelectedTab = Me.tpg_ResultTables
            tct_Results.Tag = tsb_ResultTables
            ' Passes the sub-button last stored in tct_ResultTables.Tag, so the previously viewed
            ' result table reopens; when that Tag is Nothing, the nested call matches no branch
            ' and leaves every table button unchecked with empty help.
            tct_ResultTables_Navigate(CType(tct_ResultTables.Tag, ToolStripItem))

        ElseIf item Is tsb_RiskResults Then
            tsb_RiskResults.Checked = True
            tct_Results.SelectedTab = Me.tpg_RiskResults
            tct_Results.Tag = tsb_RiskResults
            NotesManage("RISK_NOTES")
            tbx_Help.Text = "The overall risk level for your population, which is equal to the most severe score in the five risk tests, is displayed across the top of the table.  In the table, the left column displays a description of each of the five Risk Tests.  The light blue columns display the risk results and risk categories obtained from the model risk simulations for your population.  The remaining four columns display the cutoffs for each risk category for all five tests.  The cell is highlighted (red for critical, orange for endangered, yellow for vulnerable, and green for low risk), if the results for your population are within the range for that risk category."

        ElseIf item Is tsb_ComparativeRiskResults Then
            tsb_ComparativeRiskResults.Checked = True
            tct_Results.SelectedTab = Me.tpg_ComparativeRiskResults
            tct_Results.Tag = tsb_ComparativeRiskResults
            NotesManage("COMPRISK_NOTES")
            tbx_Help.Text = "The Comparative Results table gives a summary of the risk results for each scenario for quick comparison; for more details on each scenario’s results, look at the Risk Results tab."

        ElseIf item Is tsb_ResilienceResults Then
            tsb_ResilienceResults.Checked = True
            tct_Results.SelectedTab = Me.tpg_ResilienceResults
            tct_Results.Tag = tsb_ResilienceResults
            NotesManage("RESILIENCE_NOTES")
            tbx_Help.Text = "See the manual for detailed instructions."

        ElseIf item Is tsb_AgePyramidGraphs Then
            tsb_AgePyramidGraphs.Checked = True
            tct_Results.SelectedTab = Me.tpg_AgePyramidGraphs
            tct_Results.Tag = tsb_AgePyramidGraphs
            NotesManage("AGEPYRAMIDGRAPHS_NOTES")
            tbx_Help.Text = "These graphs allow you to view the structure of the projected future population.  The graph and table display a future year’s mean structure.(i.e., the mean number of individuals in an age/sex class across all extant iterations)  The age pyramid displays the mean number of males (blue) and females (red) of each age in your projected population."

        End If
    End Sub

    Private Sub ts_ResultTables_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts_ResultTables.ItemClicked
        If TypeOf e.ClickedItem Is ToolStripButton Then tct_ResultTables_Navigate(e.ClickedItem)
    End Sub

    ''' <summary>
    ''' Called both from table toolstrip clicks and from tct_Results_Navigate whenever the Result
    ''' Tables page is reopened.
    ''' </summary>
    Private Sub tct_ResultTables_Navigate(ByVal item As ToolStripItem)
        tsb_DemSummary.Checked = False
        tsb_GenSummary.Checked = False
        tsb_DemDetails.Checked = False
        tsb_GenDetails.Checked = False

        NotesClear()
        tbx_Help.Clear()

        If item Is tsb_DemSummary Then
            tsb_DemSummary.Checked = True
            tct_ResultTables.SelectedTab = Me.tpg_DemSummary
            tct_ResultTables.Tag = tsb_DemSummary
            NotesManage("DEMSUMMARY_NOTES")
            ' The definitions are joined with vbCrLf so that each term appears on its own line in
            ' the help box.
            tbx_Help.Text = "DEMOGRAPHIC SUMMARY TABLE DEFINITIONS" & vbCrLf &
                "Lambda Det: The mean population growth rate over the projected number of years, calculated from the deterministic model run." & vbCrLf &
                "Lambda Stoch, SD (Lambda Stoch): The mean and SD of each iteration's population growth rate from all stochastic model runs.  Each iteration's growth rate is calculated as the geometric mean of each years' annual lambda (Nt+1/Nt), which is only calculated when N>0." & vbCrLf &
                "N initial: The starting population size." & vbCrLf &
                "N final, SD (N final): The mean and standard deviation of final population sizes across all model iterations." & vbCrLf &
                "Extinction: probability of reaching: The probability a population will reach the extinction threshold during a set of runs, calculated as the number of populations that reach the extinction threshold divided by the total number of simulated runs." & vbCrLf &
                "Extinction: median years: For individual iterations that reach the extinction threshold, the median number of years to the extinction threshold." & vbCrLf &
                "Extinction: minimum years: The shortest period of time for an individual iteration to reach the extinction threshold." & vbCrLf &
                "TPS: probability of reaching: The probability a population will reach the target population size during a set of runs, calculated as the number of populations that reach the target population size divided by the total number of simulated runs." & vbCrLf &
                "TPS: median years: For individual iterations that reach the target population size, the median number of years to the target population size." & vbCrLf &
                "TPS: minimum years: The shortest period of time for an individual iteration to reach the target population size."

        ElseIf item Is tsb_GenSummary Then
            tsb_GenSummary.Checked = True
            tct_ResultTables.SelectedTab = Me.tpg_GenSummary
            tct_ResultTables.Tag = tsb_GenSummary
            NotesManage("GENSUMMARY_NOTES")
            tbx_Help.Text = "GENETIC SUMMARY TABLE DEFINITIONS" & vbCrLf &
                "GD initial: The population's starting gene diversity, a measure of the genetic variation retained in your population relative to the founding or baseline population that started your studbook.  The calculated GD is based on the Included Individuals table." & vbCrLf &
                "GD final, SD (GD final): The mean and standard deviation of the final gene diversity across all iterations, which is only calculated when N>0." & vbCrLf &
                "GD threshold: probability of reaching: The probability a population will reach the gene diversity threshold during a set of runs, calculated as the number of populations that reach the gene diversity threshold divided by the total number of simulated runs." & vbCrLf &
                "GD threshold: median years: For individual iterations that reach the gene diversity threshold, the median number of years to the gene diversity threshold." & vbCrLf &
                "GD threshold: minimum years: The shortest period of time for an individual iteration to reach the gene diversity threshold." & vbCrLf &
                "% Known initial: The mean % known of all individuals in your starting population based on the individuals in the Included Individuals table." & vbCrLf &
                "% Known final, SD (% Known final): The mean and standard deviation of all extant iterations' final % Known (which is the mean % known across all individuals at the end of the model run)." & vbCrLf &
                "F initial: The population’s mean inbreeding coefficient of all individuals in your starting population based on the individuals in the Included Individuals table." & vbCrLf &
                "Mean F final, SD (F final): The mean and standard deviation of the final inbreeding coefficient across all extant iterations."

        ElseIf item Is tsb_DemDetails Then
            tsb_DemDetails.Checked = True
            tct_ResultTables.SelectedTab = Me.tpg_DemDetails
            tct_ResultTables.Tag = tsb_DemDetails
            NotesManage("DEMDETAILS_NOTES")
            tbx_Help.Text = "The Detailed Results table gives the annual mean values for various model parameters; these values are averaged across all extant model iterations for a given year."

        ElseIf item Is tsb_GenDetails Then
            tsb_GenDetails.Checked = True
            tct_ResultTables.SelectedTab = Me.tpg_GenDetails
            tct_ResultTables.Tag = tsb_GenDetails
            NotesManage("GENDETAILS_NOTES")
            tbx_Help.Text = "The Detailed Results table gives the annual mean values for various model parameters; these values are averaged across all extant model iterations for a given year."

        End If
    End Sub

    Private Sub ts_ScenarioManager_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts_ScenarioManager.ItemClicked
        If TypeOf e.ClickedItem Is ToolStripButton Then tct_ScenarioManager_Navigate(e.ClickedItem)
    End Sub

    Private Sub tct_ScenarioManager_Navigate(ByVal item As ToolStripItem)
        ' The guard runs before any button state or notes change, so refusing the sensitivity page
        ' leaves the current page exactly as it was.
        If item Is tsb_SM_Sensitivity AndAlso CurrentScenario <> "Baseline" Then
            MsgExc("Sensitivity Analysis", "You must load the baseline scenario before using the sensitivity analysis tool.")
            Exit Sub
        End If

        tsb_SM_Manager.Checked = False
        tsb_SM_Sensitivity.Checked = False

        NotesClear()
        tbx_Help.Clear()

        If item Is tsb_SM_Manager Then
            tsb_SM_Manager.Checked = True
            tct_ScenarioManager.SelectedTab = Me.tpg_SM_Manager
            tct_ScenarioManager.Tag = tsb_SM_Manager
            NotesManage("SMANAGER_NOTES")
            tbx_Help.Text = "The current scenario is displayed on the title bar at the top after the project name.  Click on the gray cell to the left of the scenario name to highlight a scenario.  You may run checked simulations for multiple scenarios from this screen.  Highlight multiple scenarios using the control or shift keys."

        ElseIf item Is tsb_SM_Sensitivity Then
            tsb_SM_Sensitivity.Checked = True
            tct_ScenarioManager.SelectedTab = Me.tpg_SM_Sensitivity
            tct_ScenarioManager.Tag = tsb_SM_Sensitivity
            NotesManage("SANALYSIS_NOTES")
            tbx_Help.Text = "Sensitivity analysis is an advanced modeling option.  See the manual for detailed instructions."

        End If
    End Sub


#End Region


#Region "IMPORT CONTROLS"
    ''' <summary>
    ''' Fills column 5 of every unknown-age row with column 4 plus the year offset typed in
    ''' tbx_Years.
    ''' </summary>
    Private Sub btn_ApplyYears_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ApplyYears.Click

        Dim numRows, i, j As Integer
        Dim dt As DataTable = CType(dg_UnknownAge.DataSource, DataTable)

        j = CastFunctions.SafeInteger(tbx_Years.Text)
        'enter in new column values for year -- used for export specification
        numRows = dt.Rows.Count - 1
        For i = 0 To numRows
            ' Column 5 is always recomputed from column 4, so pressing the button twice does not
            ' add the offset twice. Example: with 5 in tbx_Years, a row holding 3 in column 4 gets
            ' 8 in column 5.
            dg_UnknownAge.Item(i, 5) = CastFunctions.SafeInteger(dg_UnknownAge.Item(i, 4)) + j
        Next
        ' Mono's DataGrid does not repaint cells written through its indexer (Windows does).
        dg_UnknownAge.Invalidate()

    End Sub

    ''' <summary>
    ''' Gives every unknown-sex row a random sex in column 1, overwriting any value already there;
    ''' each row is drawn independently.
    ''' </summary>
    Private Sub btn_RandomSex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RandomSex.Click

        Dim i As Integer
        Dim sexNumRows As Integer
        Dim dt As DataTable = CType(dg_UnknownSex.DataSource, DataTable)

        sexNumRows = dt.Rows.Count - 1
        For i = 0 To sexNumRows

            ' NextDouble returns a value in [0, 1), so values below 0.5 give Male and the rest
            ' give Female, which is even odds for each row.
            If RandomGenerator.NextDouble < 0.5 Then
                dg_UnknownSex.Item(i, 1) = "Male"
            Else
                dg_UnknownSex.Item(i, 1) = "Female"
            End If
        Next
        ' Mono's DataGrid does not repaint cells written through its indexer (Windows does).
        dg_UnknownSex.Invalidate()
    End Sub

#End Region

#Region "INCLUDED/EXCLUDED POPULATION"
    Private Sub btn_CopyToExcluded_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CopyToExcluded.Click
        ' The selected IDs are captured before anything changes; from here on, rows are matched by
        ' ID rather than by selection.
        Dim al_SelectedIDs As ArrayList = GetSelectedIDs(dg_Included)
        SaveAll()
        Dim dt_Included As DataTable = CType(dg_Included.DataSource, DataTable)
        Dim dt_Excluded As DataTable = CType(dg_Excluded.DataSource, DataTable)
        '*** copy selected rows in included table to bottom of excluded table ***
        ' Mono's DataGrid fails on a first row added to the empty table it shows, so rows are
        ' added with the grid unbound.
        dg_Excluded.DataSource = Nothing
        Dim numRows As Integer = dt_Included.Rows.Count - 1
        Dim i As Integer
        Dim str_ID As String
        For i = 0 To numRows
            ' Rows are matched by the ID in column 0, so every row that shares a selected ID is
            ' copied.
            str_ID = CastFunctions.SafeString(dg_Included.Item(i, 0))
            If al_SelectedIDs.Contains(str_ID) Then
                Dim newRow As DataRow = dt_Excluded.NewRow
                newRow(0) = dg_Included.Item(i, 0)
                ' Column 1 gets a placeholder exclusion reason, replacing whatever the included
                ' table held there; columns 2 to 8 are copied unchanged.
                newRow(1) = "Select Exclusion Reason..."
                newRow(2) = dg_Included.Item(i, 2)
                newRow(3) = dg_Included.Item(i, 3)
                newRow(4) = dg_Included.Item(i, 4)
                newRow(5) = dg_Included.Item(i, 5)
                newRow(6) = dg_Included.Item(i, 6)
                newRow(7) = dg_Included.Item(i, 7)
                newRow(8) = dg_Included.Item(i, 8)
                dt_Excluded.Rows.Add(newRow)

                ' The sex code decides which at-risk lists lose the ID: codes 1, 2 and 6 use the
                ' male lists, and 0, 3 and 7 use the female lists. Any other code removes nothing.
                Dim i_Sex As Integer = StudbookImporter.ReverseSexIndexer(CastFunctions.SafeString(dg_Included.Item(i, 2)))
                Select Case i_Sex
                    Case 1, 2, 6
                        ' Removing the same index from the id, age and institution lists keeps the
                        ' three lists parallel; an ID not found there (-1) is skipped.
                        Dim i_Position As Integer = MainModule.SD.g_al_AtRiskMaleIds.IndexOf(str_ID)
                        If i_Position >= 0 Then
                            MainModule.SD.g_al_AtRiskMaleIds.RemoveAt(i_Position)
                            MainModule.SD.g_al_AtRiskMaleAge.RemoveAt(i_Position)
                            MainModule.SD.g_al_AtRiskMaleInst.RemoveAt(i_Position)
                        End If
                    Case 0, 3, 7
                        Dim i_Position As Integer = MainModule.SD.g_al_AtRiskFemaleIds.IndexOf(str_ID)
                        If i_Position >= 0 Then
                            MainModule.SD.g_al_AtRiskFemaleIds.RemoveAt(i_Position)
                            MainModule.SD.g_al_AtRiskFemaleAge.RemoveAt(i_Position)
                            MainModule.SD.g_al_AtRiskFemaleInst.RemoveAt(i_Position)
                        End If

                End Select
            End If
        Next

        ' The grid is rebound only after every selected row has been added.
        dg_Excluded.DataSource = dt_Excluded

        '*** to preserve indicies in the loop, delete from bottom up ***
        For i = dt_Included.Rows.Count - 1 To 0 Step -1
            ' The ID is read through the grid at each index while rows are removed from the table
            ' below it.
            Dim str_ID2 As String = CastFunctions.SafeString(dg_Included.Item(i, 0))
            If al_SelectedIDs.Contains(str_ID2) Then dt_Included.Rows.RemoveAt(i)
        Next

        ' SaveAll runs again once the move and the at-risk updates are complete.
        SaveAll()
    End Sub

    '-----------------------------
    Private Sub btn_CopyToIncluded_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CopyToIncluded.Click
        '*** code to populate included table with selected rows of excluded table ***
        Dim al_SelectedIDs As ArrayList = GetSelectedIDs(dg_Excluded)
        SaveAll()
        Dim dt_Excluded As DataTable = CType(dg_Excluded.DataSource, DataTable)
        Dim dt_Included As DataTable = CType(dg_Included.DataSource, DataTable)

        '*** do a quick check to make sure unknown sex don't enter the at risk table ***
        Dim numRows As Integer = dt_Excluded.Rows.Count - 1
        Dim str_Sex As String
        Dim i_Age As Integer
        Dim i As Integer
        Dim str_SelectedID As String
        ' This validation pass finishes before any row moves, so a single selected row with a bad
        ' sex or age aborts the whole operation and no rows are transferred.
        For i = 0 To numRows
            str_SelectedID = CastFunctions.SafeString(dg_Excluded.Item(i, 0))
            If al_SelectedIDs.Contains(str_SelectedID) Then
                str_Sex = CStr(dg_Excluded.Item(i, 2))
                ' Only the sex codes that IsSexValidForInclude accepts can enter the included
                ' table and the at-risk lists.
                If Not IsSexValidForInclude(StudbookImporter.ReverseSexIndexer(str_Sex)) Then
                    MsgExc("Included Individuals Table", "Please assign sex before including an unknown sex specimen.")
                    Exit Sub
                End If

                Try
                    ' The conversion serves only as a check: a column 5 value that CType cannot
                    ' turn into an Integer raises the message and exits. The age is read again
                    ' later with SafeInteger.
                    i_Age = CType(dg_Excluded.Item(i, 5), Integer)
                Catch
                    MsgExc("Included Individuals Table", "Please assign age before including an unknown age specimen.")
                    Exit Sub
                End Try
            End If
        Next

        '*** copy selected rows in excluded table to bottom of included table ***
        dg_Included.DataSource = Nothing
        numRows = dt_Excluded.Rows.Count - 1
        Dim str_ID As String
        Dim str_Inst As String
        For i = 0 To numRows
            str_ID = CastFunctions.SafeString(dg_Excluded.Item(i, 0))
            If al_SelectedIDs.Contains(str_ID) Then
                Dim newRow As DataRow = dt_Included.NewRow
                newRow(0) = dg_Excluded.Item(i, 0)
                ' Column 1 of the included table holds the breeding flag worked out from sex and
                ' column 3. Example: sex code 1 with 0 in column 3 gives "NO" and 0.25 gives
                ' "YES", while code 2 always gives "NO".
                newRow(1) = GetAllowBreed(StudbookImporter.ReverseSexIndexer(CastFunctions.SafeString(dg_Excluded.Item(i, 2))), CastFunctions.SafeDouble(dg_Excluded.Item(i, 3)))
                newRow(2) = dg_Excluded.Item(i, 2)
                newRow(3) = dg_Excluded.Item(i, 3)
                newRow(4) = dg_Excluded.Item(i, 4)
                newRow(5) = dg_Excluded.Item(i, 5)
                newRow(6) = dg_Excluded.Item(i, 6)
                newRow(7) = dg_Excluded.Item(i, 7)
                newRow(8) = dg_Excluded.Item(i, 8)
                dt_Included.Rows.Add(newRow)

                Dim i_Sex As Integer = StudbookImporter.ReverseSexIndexer(CastFunctions.SafeString(dg_Excluded.Item(i, 2)))
                i_Age = CastFunctions.SafeInteger(dg_Excluded.Item(i, 5))
                str_Inst = CastFunctions.SafeString(dg_Excluded.Item(i, 6))
                Select Case i_Sex
                    Case 1, 2, 6
                        ' An age beyond the largest age class only raises an information message;
                        ' the individual is still added to the at-risk lists.
                        If i_Age > GetLargestMaleAgeClass() Then MsgInf("Included Individuals Table", Messages.AgeClassExceedIndividual(True, str_ID))
                        ' The helper skips IDs already present and places the new entry by age,
                        ' keeping the three lists aligned.
                        AddToAtRiskArrayLists(str_ID, i_Age, str_Inst, MainModule.SD.g_al_AtRiskMaleIds, MainModule.SD.g_al_AtRiskMaleAge, MainModule.SD.g_al_AtRiskMaleInst)
                    Case 0, 3, 7
                        ' The female branch titles its message "Unknown Age Table", while the male
                        ' branch uses "Included Individuals Table".
                        If i_Age > GetLargestFemaleAgeClass() Then MsgInf("Unknown Age Table", Messages.AgeClassExceedIndividual(False, str_ID))
                        AddToAtRiskArrayLists(str_ID, i_Age, str_Inst, MainModule.SD.g_al_AtRiskFemaleIds, MainModule.SD.g_al_AtRiskFemaleAge, MainModule.SD.g_al_AtRiskFemaleInst)
                End Select
            End If
        Next

        dg_Included.DataSource = dt_Included

        '*** to preserve indicies in the loop, delete from bottom up ***
        For i = dt_Excluded.Rows.Count - 1 To 0 Step -1
            ' Here the ID is read from the DataTable row itself, unlike the copy to the excluded
            ' table, which reads it through the grid.
            Dim str_ID2 As String = CastFunctions.SafeString(dt_Excluded.Rows(i).Item(0))
            If al_SelectedIDs.Contains(str_ID2) Then dt_Excluded.Rows.RemoveAt(i)
        Next

        SaveAll()
    End Sub

    ''' <summary>
    ''' Collects the column 0 value of each selected grid row, scanning indexes 0 to Count - 1 of
    ''' the bound table. Callers test membership with strings, and ArrayList.Contains compares with
    ''' Equals, so a match needs column 0 to hold strings.
    ''' </summary>
    Private Shared Function GetSelectedIDs(ByVal dg_Grid As DataGrid) As ArrayList
        Dim al_OutArrayList As New ArrayList
        Dim dt_Table As DataTable = CType(dg_Grid.DataSource, DataTable)
        Dim i As Integer
        For i = 0 To dt_Table.Rows.Count - 1
            If dg_Grid.IsSelected(i) Then al_OutArrayList.Add(dg_Grid.Item(i, 0))
        Next
        Return al_OutArrayList
    End Function

    ''' <summary>
    ''' Inserts an entry into three parallel lists that are kept in non-increasing age order.
    ''' Example: with ages [10, 7, 3], age 5 is not in the list and not above 10, so the loop finds
    ''' 7 &gt; 5 &gt; 3 at i = 1 and inserts at index 2, giving [10, 7, 5, 3]. Age 12 goes to the
    ''' front, and age 1 is appended at the end.
    ''' </summary>
    Private Shared Sub AddToAtRiskArrayLists(ByVal str_ID As String, ByVal i_AgeClass As Integer, ByVal str_Inst As String, ByVal al_AtRiskSexIds As ArrayList, ByVal al_AtRiskSexAge As ArrayList, ByVal al_AtRiskSexInst As ArrayList)

        Dim i_Position As Integer = al_AtRiskSexIds.IndexOf(str_ID)
        ' Only the ID list is searched, so a duplicate ID is ignored even if its age or
        ' institution differs.
        If i_Position >= 0 Then Exit Sub    'if id already exists, don't put it back in the array list

        ' An empty age list means there is nothing to order against, so the entry is appended; the
        ' three lists are taken to be the same length.
        If al_AtRiskSexAge.Count = 0 Then
            al_AtRiskSexIds.Add(str_ID)
            al_AtRiskSexAge.Add(i_AgeClass)
            al_AtRiskSexInst.Add(str_Inst)
            Exit Sub
        End If

        ' An age that already exists is inserted just before its first occurrence, which keeps
        ' equal ages together. Example: adding 7 to [10, 7, 3] inserts at index 1.
        i_Position = al_AtRiskSexAge.IndexOf(i_AgeClass)
        If i_Position >= 0 Then
            al_AtRiskSexIds.Insert(i_Position, str_ID)
            al_AtRiskSexAge.Insert(i_Position, i_AgeClass)
            al_AtRiskSexInst.Insert(i_Position, str_Inst)
            Exit Sub
        End If

        ' Index 0 holds the largest age, so an age above it becomes the new first entry.
        If i_AgeClass > CType(al_AtRiskSexAge.Item(0), Integer) Then
            al_AtRiskSexIds.Insert(0, str_ID)
            al_AtRiskSexAge.Insert(0, i_AgeClass)
            al_AtRiskSexInst.Insert(0, str_Inst)
            Exit Sub
        End If

        Dim i As Integer
        Dim i_TopAge, i_BottomAge As Integer
        For i = 0 To (al_AtRiskSexAge.Count - 2)
            i_TopAge = CType(al_AtRiskSexAge(i), Integer)
            i_BottomAge = CType(al_AtRiskSexAge(i + 1), Integer)
            ' Strict comparisons are enough because equal ages were handled above; an age that
            ' fits no gap is smaller than every entry and falls through to the append.
            If i_AgeClass < i_TopAge And i_AgeClass > i_BottomAge Then
                al_AtRiskSexIds.Insert(i + 1, str_ID)
                al_AtRiskSexAge.Insert(i + 1, i_AgeClass)
                al_AtRiskSexInst.Insert(i + 1, str_Inst)
                Exit Sub
            End If
        Next

        '*** must be inserted at the very bottom ***
        al_AtRiskSexIds.Add(str_ID)
        al_AtRiskSexAge.Add(i_AgeClass)
        al_AtRiskSexInst.Add(str_Inst)
        Exit Sub

    End Sub

    ''' <summary>
    ''' Accepts sex codes 0, 1, 2, 3, 6 and 7, using the same male and female groupings as the
    ''' at-risk list updates. Every other code returns False and blocks the include.
    ''' </summary>
    Private Shared Function IsSexValidForInclude(ByVal i_Sex As Integer) As Boolean
        Select Case i_Sex
            Case 1, 2, 6
                Return True
            Case 0, 3, 7
                Return True

        End Select
        Return False
    End Function

    ''' <summary>
    ''' Codes 2 and 3 always give "NO", while codes 0, 1, 6 and 7 give "NO" only when the value is
    ''' exactly 0. Copy-to-included checks the sex first, so the throw is reached only for codes
    ''' outside those six.
    ''' </summary>
    Private Shared Function GetAllowBreed(ByVal i_Sex As Integer, ByVal dbl_KI As Double) As String
        Select Case i_Sex
            Case 0, 1, 6, 7
                If dbl_KI = 0 Then Return "NO" Else Return "YES"
            Case 2, 3
                Return "NO"
            Case Else 'unknown sex
                Throw New InvalidOperationException
        End Select
    End Function
#End Region

    ''' <summary>
    ''' Parses the new total of male age classes and rejects values below GetLargestMaleAgeClass. It
    ''' then appends rows from one past the current last class up to the new total, and saves.
    ''' </summary>
    Private Sub btn_AdjustMaleAC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AdjustMaleAC.Click
        If IsFieldEmpty(tbx_MaleAC.Text) Then
            MsgExc("Male Data Table", Messages.ValidField("total number of age classes"))
            Exit Sub
        End If
        Dim i_NewAC As Integer = 0
        Try
            ' CType throws on text that is not a whole number, for example "3.5" or "abc"; the
            ' Catch turns that into the same message shown for an empty field.
            i_NewAC = CType(tbx_MaleAC.Text, Integer)
        Catch
            MsgExc("Male Data Table", Messages.ValidField("total number of age classes"))
            Exit Sub
        End Try
        If i_NewAC < GetLargestMaleAgeClass() Then
            MsgExc("Male Data Table", Messages.AgeClassDecrease)
            Exit Sub
        End If

        Dim dt_MaleData As DataTable = CType(dg_ModelMaleData.DataSource, DataTable)

        ' The last age class is taken as the row count minus 1, so row 0 is age class 0. Example:
        ' 11 rows give 10, and entering 13 appends classes 11, 12 and 13.
        Dim i_LastAgeClass As Integer = dt_MaleData.Rows.Count - 1
        Dim i_AC As Integer
        ' When the new total equals the last class, the loop runs zero times, yet SaveAll and the
        ' message below still run.
        For i_AC = i_LastAgeClass + 1 To i_NewAC
            Dim newRow As DataRow = dt_MaleData.NewRow
            newRow(0) = i_AC
            ' Column 1 is 1 only on the final appended row; the rows in between get 0.
            If i_AC = i_NewAC Then newRow(1) = 1 Else newRow(1) = 0

            newRow(2) = 0
            ' Column 3 of the male table is filled with the string "NO", whereas the female
            ' handler puts 0 in the same column.
            newRow(3) = "NO"
            newRow(4) = 0
            dt_MaleData.Rows.Add(newRow)
        Next

        SaveAll()
        ' The message receives the old last class, not the new total.
        MsgInf("Male Data Table", Messages.AgeClassAdded(i_LastAgeClass))
    End Sub

    ''' <summary>
    ''' Mirrors the male handler for the female table, with the same checks, numbering and final-row
    ''' marker in column 1.
    ''' </summary>
    Private Sub btn_AdjustFemaleAC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AdjustFemaleAC.Click
        If IsFieldEmpty(tbx_FemaleAC.Text) Then
            MsgExc("Female Data Table", Messages.ValidField("total number of age classes"))
            Exit Sub
        End If
        Dim i_NewAC As Integer = 0
        Try
            i_NewAC = CType(tbx_FemaleAC.Text, Integer)
        Catch
            MsgExc("Female Data Table", Messages.ValidField("total number of age classes"))
            Exit Sub
        End Try
        If i_NewAC < GetLargestFemaleAgeClass() Then
            MsgExc("Female Data Table", Messages.AgeClassDecrease)
            Exit Sub
        End If

        Dim dt_FemaleData As DataTable = CType(dg_ModelFemaleData.DataSource, DataTable)

        Dim i_LastAgeClass As Integer = dt_FemaleData.Rows.Count - 1
        Dim i_AC As Integer
        ' Example: a 9-row table (last class 8) with 10 entered appends classes 9 and 10, and only
        ' class 10 gets 1 in column 1.
        For i_AC = i_LastAgeClass + 1 To i_NewAC
            Dim newRow As DataRow = dt_FemaleData.NewRow
            newRow(0) = i_AC
            If i_AC = i_NewAC Then newRow(1) = 1 Else newRow(1) = 0
            newRow(2) = 0
            newRow(3) = 0
            newRow(4) = 0
            dt_FemaleData.Rows.Add(newRow)
        Next
        SaveAll()

        ' As with males, the message is shown even when no rows were appended.
        MsgInf("Female Data Table", Messages.AgeClassAdded(i_LastAgeClass))
    End Sub

End Class
