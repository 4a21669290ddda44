' Runs a space and risk analysis over several single-species projects and shows which target
' population sizes put each one into each of four extinction-risk categories. The constructor
' builds parallel lists of project names and Baseline setup paths. The Run button validates input,
' then ModelSpaceRisk calls ModelRun repeatedly for each project and records in m_Scores and m_Ns
' where the risk score drops. UpdateResults turns those breakpoints into four min/max pairs per
' project with CalculateMinMax and writes them into the grid through dg_RiskReport_Update. The
' score arrays exist only during a run; the grid then feeds saving, the rich-text report and
' clipboard copies.
Option Strict On
Option Explicit On

''' <summary>
''' The form also serves as the progress sink passed to the stochastic modeler, which drives
''' pbar_Main through the IProgressBar methods near the end of the class.
''' </summary>
Friend NotInheritable Class SpaceRiskForm
    Implements IProgressBar

#Region " Constructor "

    ''' <summary>
    ''' When True, closing this form ends the whole application; the Open and Create menu path sets
    ''' it False first so it can hand over to the setup form.
    ''' </summary>
    Private m_ExitOnClose As Boolean = True
    ''' <summary>
    ''' Analysis name passed to the constructor, which also shows it as the window title.
    ''' </summary>
    Private m_SRAPName As String
    ''' <summary>
    ''' Project names in the order used as the grid's row index and as the index into every parallel
    ''' list below.
    ''' </summary>
    Private m_Projects As ArrayList
    ''' <summary>
    ''' Baseline setup folder for each project, built in the constructor in the same order as
    ''' m_Projects.
    ''' </summary>
    Private m_ProjectPaths As ArrayList
    ''' <summary>
    ''' Current population size of each project, appended by ModelSpaceRisk in run order; it is only
    ''' set while btn_Run_Click is running.
    ''' </summary>
    Private m_InitialNs As ArrayList = Nothing
    ''' <summary>
    ''' One list per project of the risk scores found during the target-size search, paired by
    ''' position with m_Ns; allocated at the start of a run and cleared in its Finally block.
    ''' </summary>
    Private m_Scores() As ArrayList = Nothing
    ''' <summary>
    ''' One list per project of the target sizes at which each recorded score was found; entry k
    ''' belongs to entry k of the matching m_Scores list.
    ''' </summary>
    Private m_Ns() As ArrayList = Nothing

    Friend Sub New(ByVal str_SRAPName As String)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.Text = str_SRAPName
        ' Clears the shared studbook object so nothing from earlier work remains; NewZI creates a
        ' fresh one for every model run and ModelRun clears it again afterwards.
        SD = Nothing

        Me.m_SRAPName = str_SRAPName

        'load project information
        m_Projects = LoadSRAP_PROJECTS()

        'get project paths
        m_ProjectPaths = New ArrayList
        ' Paths are index-aligned with m_Projects; ProjectInvalid, ModelSpaceRisk and the grid all
        ' rely on that pairing.
        For i As Integer = 0 To m_Projects.Count - 1
            Me.m_ProjectPaths.Add(MainModule.SingleSpeciesDirectory + CStr(Me.m_Projects(i)) + "\Scenarios\Baseline\Setup\")
        Next

    End Sub

#End Region

#Region " Form_Load Method "

    ''' <summary>
    ''' Prepares the run page and restores the last saved iteration count and grid contents.
    ''' </summary>
    Private Sub SpaceRiskForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        tsb_Run.Checked = True
        ' Removes any series left in the chart that the model draws into during runs.
        ch_Run.ClearData(SoftwareFX.ChartFX.ClearDataFlag.Series)

        tbx_Description.Text = "The Space and Risk Analysis table includes results " & _
                               "from each single-species project that was included in the " & _
                               "space and risk analysis.  The current N column displays " & _
                               "the population size as of the analysis date.  The rest " & _
                               "of the table displays results from the space and risk " & _
                               "tests that are run using the Baseline scenario of each " & _
                               "single-species project.  " & vbCrLf & vbCrLf & _
                               "The space columns shows the space and risk analysis " & _
                               "results of the range of population sizes that would " & _
                               "place the population in a given risk category.  If the " & _
                               "target population size (TPS) was set at any number " & _
                               "within each range, the population would be in the " & _
                               "specified risk category in terms of its long-term (100 " & _
                               "year) probability of extinction.  If a cell displays " & _
                               "''cannot be attained'', the population will not achieve " & _
                               "that risk level for its long-term probability of " & _
                               "extinction.  The category that each population falls " & _
                               "into with their current N is highlighted; this " & _
                               "category is also displayed in the P(E) (probability of " & _
                               "extinction) at Current N column.  " & vbCrLf & vbCrLf & _
                               "The Spaces for Critical column displays values of TPS " & _
                               "that would cause the population’s long-term " & _
                               "probability of extinction to be greater than 50% over " & _
                               "100 years (i.e., the population went extinct in at " & _
                               "least 50% of the iterations).  The Spaces for " & _
                               "Endangered column displays values of TPS that would " & _
                               "cause the population’s long-term probability of " & _
                               "extinction to be 20-49% over 100 years.  The Spaces " & _
                               "for Vulnerable column displays values of TPS that would " & _
                               "cause the population’s long-term probability of " & _
                               "extinction to be 10-19% over 100 years.  The Spaces for " & _
                               "Low Risk column displays values of TPS that would cause " & _
                               "the population’s long-term probability of extinction to " & _
                               "be 0-9% over 100 years.  " & vbCrLf & vbCrLf & _
                               "In using this table to make decisions on space " & _
                               "allocation between different populations, you want to " & _
                               "compare the range of population sizes under each risk " & _
                               "level; you should be able to determine which " & _
                               "populations may have ''excess'' space (either in their " & _
                               "current population size or target population size) and " & _
                               "which populations are in need of space.  You should " & _
                               "consider what level of risk is acceptable for a given " & _
                               "population.  You should also consider whether there are " & _
                               "things besides space constraints that are putting the " & _
                               "population at risk; you can determine this by running " & _
                               "single-species risk assessments in the single-species " & _
                               "module.  The five risk tests in that module can help " & _
                               "indicate whether other factors (genetics, demography, " & _
                               "growth rate, distribution, etc.) are increasing risk to " & _
                               "a population."


        'display iterations
        tbx_Iterations.Text = LoadSRAP_ITERATIONS()

        'display project grid results
        dg_RiskReport_Create(LoadSRAP_RISKREPORTGRID() - 1)
        ' The parameterless load's result, minus one, was used above as the last row index for
        ' dg_RiskReport_Create; this second call then fills the rows just built.
        LoadSRAP_RISKREPORTGRID(dg_RiskReport)

    End Sub


#End Region

#Region " SaveAll Method "


    ''' <summary>
    ''' Stores the iteration box and the grid; a run calls it both before modeling and after results
    ''' are written, so the saved grid matches what is shown.
    ''' </summary>
    Private Sub SaveAll()

        ' Last project index, matching the zero-based last row index that dg_RiskReport_Create
        ' uses.
        Dim i_SinglePopulations As Integer = Me.m_Projects.Count - 1
        SaveSRAP_ITERATIONS(tbx_Iterations.Text)
        SaveSRAP_RISKREPORTGRID(i_SinglePopulations, Me.dg_RiskReport)

    End Sub


#End Region

#Region " Data Risk Grid Method "


    ''' <summary>
    ''' Rebuilds the grid from scratch with seven read-only text columns and i_NumbRows + 1 empty
    ''' rows; i_NumbRows is a last index, not a count, so passing -1 gives an empty table.
    ''' </summary>
    Private Sub dg_RiskReport_Create(ByVal i_NumbRows As Integer)

        'DATAGRID columns
        Dim col_POPULATION As New System.Windows.Forms.DataGridTextBoxColumn
        With col_POPULATION
            .HeaderText = "Population (Baseline Scenario)"
            .Width = 150
            .MappingName = "POP"
            .ReadOnly = True
        End With
        Dim col_CN As New HiLiteTextBoxColumn(Me.dg_RiskReport)
        With col_CN
            .HeaderText = "Current N"
            .Width = 70
            .MappingName = "CN"
            .ReadOnly = True
        End With
        Dim col_PE As New HiLiteTextBoxColumn(Me.dg_RiskReport)
        With col_PE
            .HeaderText = "P(E) 100 years at current N"
            .Width = 150
            .MappingName = "PE"
            .ReadOnly = True
        End With
        Dim col_C As New RiskTextBoxColumn(Me.dg_RiskReport)
        With col_C
            .HeaderText = "Spaces for Critical"
            .Width = 150
            .MappingName = "C"
            .ReadOnly = True
        End With
        Dim col_E As New RiskTextBoxColumn(Me.dg_RiskReport)
        With col_E
            .HeaderText = "Spaces for Endangered"
            .Width = 150
            .MappingName = "E"
            .ReadOnly = True
        End With
        Dim col_V As New RiskTextBoxColumn(Me.dg_RiskReport)
        With col_V
            .HeaderText = "Spaces for Vulnerable"
            .Width = 150
            .MappingName = "V"
            .ReadOnly = True
        End With
        Dim col_LR As New RiskTextBoxColumn(Me.dg_RiskReport)
        With col_LR
            .HeaderText = "Spaces for Low Risk"
            .Width = 150
            .MappingName = "LR"
            .ReadOnly = True
        End With


        'DATAGRID tablestyle
        Dim str_MapName As String = "RiskReport"
        ' The style's MappingName must equal the DataTable name below for the grid to apply these
        ' column styles.
        Dim ts_RiskReport As New DataGridTableStyle
        With ts_RiskReport
            .MappingName = str_MapName
            .AllowSorting = False
            .GridColumnStyles.Add(col_POPULATION)
            .GridColumnStyles.Add(col_CN)
            .GridColumnStyles.Add(col_PE)
            .GridColumnStyles.Add(col_C)
            .GridColumnStyles.Add(col_E)
            .GridColumnStyles.Add(col_V)
            .GridColumnStyles.Add(col_LR)
        End With


        'DATATABLE datasources
        Dim dt_RiskReport As New DataTable(str_MapName)
        With dt_RiskReport
            ' New and deleted rows are blocked in the view, so the row count stays at the number
            ' created in the loop below.
            .DefaultView.AllowNew = False
            .DefaultView.AllowDelete = False
            .Columns.Add(New DataColumn("POP"))
            .Columns.Add(New DataColumn("CN"))
            .Columns.Add(New DataColumn("PE"))
            .Columns.Add(New DataColumn("C"))
            .Columns.Add(New DataColumn("E"))
            .Columns.Add(New DataColumn("V"))
            .Columns.Add(New DataColumn("LR"))
        End With

        ' Every cell starts as an empty string rather than DBNull, so later reads and saves see
        ' text in each cell.
        For i As Integer = 0 To i_NumbRows
            Dim dr As DataRow
            dr = dt_RiskReport.NewRow
            dr(0) = ""
            dr(1) = ""
            dr(2) = ""
            dr(3) = ""
            dr(4) = ""
            dr(5) = ""
            dr(6) = ""
            dt_RiskReport.Rows.Add(dr)
        Next

        'DATAGRID entry 
        dg_RiskReport.TableStyles.Clear()
        ' Styles are cleared just before this, so repeated calls on load and after each run never
        ' leave two styles with the same mapping name.
        dg_RiskReport.TableStyles.Add(ts_RiskReport)
        dg_RiskReport.DataSource = dt_RiskReport

    End Sub

    ''' <summary>
    ''' Fills every row from run results: column 0 gets the name, column 1 current N, columns 3 to 6
    ''' the Critical, Endangered, Vulnerable and Low Risk ranges, and column 2 the category that
    ''' contains current N. al_CompareMin and al_CompareMax hold four entries per project in that
    ''' same order, so the single running index idx_risk walks them across all projects. It reads
    ''' m_InitialNs, so it can only run while a run's arrays are still set.
    ''' </summary>
    Private Sub dg_RiskReport_Update(ByVal al_CompareMin As ArrayList, ByVal al_CompareMax As ArrayList)

        Dim idx_risk As Integer = 0
        For idx_pop As Integer = 0 To Me.m_Projects.Count - 1

            'populate population
            dg_RiskReport.Item(idx_pop, 0) = Me.m_Projects(idx_pop)
            dg_RiskReport.Item(idx_pop, 1) = Me.m_InitialNs(idx_pop)
            Dim i_CurrentN As Integer = CInt(Me.m_InitialNs(idx_pop))

            ' Columns 3 to 6 are consumed in the same order CalculateMinMax appended its pairs.
            For i_column As Integer = 3 To 6

                'load numbers
                Dim i_min As Integer = CInt(al_CompareMin(idx_risk))
                Dim i_max As Integer = CInt(al_CompareMax(idx_risk))
                ' Ranges are always shown low to high; for example a Critical pair (0, -1),
                ' produced when Endangered starts at 0, becomes (-1, 0).
                If i_min > i_max Then
                    Dim i_swap As Integer = i_max
                    i_max = i_min : i_min = i_swap
                End If

                'format column content
                Dim str_content As String = ""
                ' (0, 0) is the not-attainable marker and a max of 7777 the open-upper-end marker,
                ' both from CalculateMinMax; a one-value range is shown as open-ended for Low
                ' Risk, or when the next category's pair is the (0, 0) marker.
                If (i_min = 0 And i_max = 0) Then
                    str_content = "Cannot be attained"
                ElseIf i_max = 7777 Then
                    str_content = i_min & " - Infinity"
                ElseIf i_max > 0 And i_min > 0 And i_min = i_max Then
                    ' Checking the column first keeps the lookahead at idx_risk + 1 from reading
                    ' the next project's first pair, or past the end of the lists for the last
                    ' project.
                    If i_column = 6 Then
                        str_content = i_min & " - Infinity"
                    Else
                        If (CInt(al_CompareMin(idx_risk + 1)) + CInt(al_CompareMax(idx_risk + 1))) = 0 Then
                            str_content = i_min & " - Infinity"
                        Else
                            str_content = i_min & " - " & i_max
                        End If
                    End If
                Else
                    str_content = i_min & " - " & i_max
                End If

                'determine risk level, set highlight, load information
                If (i_CurrentN >= i_min And i_CurrentN <= i_max) Or (i_column = 6 And i_min <> 0 And i_max <> 0 And i_CurrentN > i_max) Then
                    Select Case i_column
                        Case 3 : dg_RiskReport.Item(idx_pop, 2) = "CRITICAL"
                        Case 4 : dg_RiskReport.Item(idx_pop, 2) = "ENDANGERED"
                        Case 5 : dg_RiskReport.Item(idx_pop, 2) = "VULNERABLE"
                        Case 6 : dg_RiskReport.Item(idx_pop, 2) = "LOW RISK"
                    End Select
                    ' The parentheses mark the matching range in the cell text.
                    dg_RiskReport.Item(idx_pop, i_column) = "(" & str_content & ")"
                Else
                    ' A Low Risk range with distinct bounds that does not contain current N is
                    ' rewritten as "> max".
                    If i_column = 6 And i_max <> 0 And i_max <> i_min Then
                        str_content = "> " & i_max
                    End If
                    dg_RiskReport.Item(idx_pop, i_column) = str_content
                End If

                ' Advanced once per column, so each project moves it exactly four entries.
                idx_risk = idx_risk + 1 'Increment

            Next

        Next

    End Sub

#End Region

#Region " Tool Strip & Nav Button Events / Methods "


    ''' <summary>
    ''' Create and Open both lead back to the setup form.
    ''' </summary>
    Private Sub tsmi_FileCreate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmi_FileCreate.Click
        tsmi_FileOpen_Click(sender, e) 'SAME EVENT
    End Sub

    ''' <summary>
    ''' m_ExitOnClose is cleared before Close so the Closed handler does not end the application
    ''' while the newly opened setup form is showing.
    ''' </summary>
    Private Sub tsmi_FileOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmi_FileOpen.Click
        Dim sf As New SetupForm
        sf.Show()

        m_ExitOnClose = False
        Me.Close()

    End Sub

    Private Sub tsmi_FileSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmi_FileSave.Click
        ' Saving from the menu asks for confirmation; the toolbar Save button does not.
        If MsgYes(Messages.SaveProject) Then SaveAll()
    End Sub

    Private Sub tsmi_FileExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmi_FileExit.Click
        ' m_ExitOnClose is still True on this path, so the Closed handler ends the application.
        If MsgYes(Messages.ExitZooRisk) Then
            MsgInf(Nothing, Messages.ThankYou)
            Me.Close()
        End If
    End Sub

    Private Sub tsmi_HelpAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmi_HelpAbout.Click
        LaunchAbout()
    End Sub

    Private Sub tsmi_HelpManual_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmi_HelpManual.Click
        LaunchHelp()
    End Sub

    ''' <summary>
    ''' Only toolbar buttons are handled; the Save button saves at once and every other button is
    ''' treated as a page switch.
    ''' </summary>
    Private Sub ts_Main_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts_Main.ItemClicked
        If TypeOf e.ClickedItem Is ToolStripButton Then
            If e.ClickedItem Is tsb_Save Then
                SaveAll()
            Else
                Me.tct_Main_Navigate(e.ClickedItem)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps one of the four page buttons checked in step with the selected tab; an item that
    ''' matches none leaves all four unchecked and the tab unchanged.
    ''' </summary>
    Private Sub tct_Main_Navigate(ByVal item As ToolStripItem)

        tsb_Run.Checked = False
        tsb_Results.Checked = False
        tsb_Report.Checked = False
        tsb_Clipboard.Checked = False

        If item Is tsb_Run Then
            tsb_Run.Checked = True
            tct_Main.SelectedTab = tpg_Run

        ElseIf item Is tsb_Results Then
            tsb_Results.Checked = True
            tct_Main.SelectedTab = tpg_Results

        ElseIf item Is tsb_Report Then
            tsb_Report.Checked = True
            tct_Main.SelectedTab = tpg_Report

        ElseIf item Is tsb_Clipboard Then
            tsb_Clipboard.Checked = True
            tct_Main.SelectedTab = tpg_Clipboard

        End If

    End Sub


#End Region

#Region " Space and Risk Analysis Code "


    ''' <summary>
    ''' Full analysis: confirm, validate, save the current inputs, model every project in order,
    ''' build the table, then save again. The arrays filled here live only until the outer Finally,
    ''' which also restores the cursor if a model run throws.
    ''' </summary>
    Private Sub btn_Run_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Run.Click


        If MsgNo(Messages.BeginProceed("space and risk anaylsis")) Then Exit Sub
        If Me.ProjectInvalid Then Exit Sub

        ' Stores the current inputs before any model runs, so a run that fails partway still
        ' leaves them saved.
        Me.SaveAll()  'save current information


        ' Cursor in use before the run, put back in Finally.
        Dim c As Cursor = Me.Cursor

        Try
            Me.Cursor = Cursors.WaitCursor


            'INITIALIZE ARRAYS STORING ALL RUN INFORMATION
            m_InitialNs = New ArrayList
            ' One score list and one size list per project; ModelSpaceRisk fills each slot using
            ' the project's index.
            ReDim m_Scores(m_Projects.Count - 1)
            ReDim m_Ns(m_Projects.Count - 1)

            For i_index As Integer = 0 To m_Projects.Count - 1

                ' The inner Finally clears the progress label and bar after each project even on
                ' failure; with no Catch, an exception still ends the whole run.
                Try
                    'CONFIG PROGRESSBAR
                    IProgressBar_SetText("Space Risk Run: " & CStr(m_Projects(i_index)))
                    ' The model draws into ch_Run, so its series are cleared before each project's
                    ' runs.
                    Me.ch_Run.ClearData(SoftwareFX.ChartFX.ClearDataFlag.Series)
                    'MODEL SPACE RISK
                    Me.ModelSpaceRisk(i_index)
                Finally
                    IProgressBar_Reset()
                End Try

            Next

            'UPDATE TABLE CELLS FOR RESULTS
            Me.UpdateResults()


            'SAVE RESULTS
            Me.SaveAll()

            MsgInf(Nothing, "Space and risk analysis completed.")


        Finally
            ' After this the grid, not these fields, holds the results, which is why UpdateResults
            ' has to run inside this Try.
            m_InitialNs = Nothing
            m_Scores = Nothing
            m_Ns = Nothing
            Me.Cursor = c
        End Try

    End Sub

    ''' <summary>
    ''' Searches target population sizes for one project and records, for each drop in risk score,
    ''' the smallest size found with the lower score. It starts with a run at TPS 0, then steps
    ''' upward by about a fifth of current N. When a step changes the score it walks back one size
    ''' at a time until the previous score reappears, then records score - 1 at the size just above.
    ''' </summary>
    Private Sub ModelSpaceRisk(ByVal i_Index As Integer)


        Dim str_ProjectPath As String
        Dim i_InitialN As Integer
        Dim i_Score As Integer
        Dim i_N As Integer
        Dim i_InterSpace As Integer
        Dim i_SameScoreSteps As Integer
        Dim i_CurrentScore As Integer

        'DETERMINE INITIAL VARIABLES
        str_ProjectPath = CStr(m_ProjectPaths(i_Index))
        ' Current population size of this project, used both for the step size and as the Current
        ' N shown in the grid.
        i_InitialN = LoadSetup_INCGRID_N2(str_ProjectPath)


        'INITIALIZE ARRAYS STORING SCORE PER POPULATION SIZE
        m_InitialNs.Add(i_InitialN)
        ' These slots are filled by index while m_InitialNs grows by Add; the two stay aligned
        ' because projects are modeled in index order, starting from an empty list.
        m_Scores(i_Index) = New ArrayList
        m_Ns(i_Index) = New ArrayList


        'RUN PVA AT 0
        i_Score = ModelRun(str_ProjectPath, 0)
        ' The TPS 0 result is always the first entry, at size 0, so the starting score's range
        ' begins at 0.
        m_Scores(i_Index).Add(i_Score)
        m_Ns(i_Index).Add(0)


        'INITIALIZE INITIAL CONFIGURATION FOR LARGE STEPS
        i_InterSpace = System.Math.Max(1, CInt(0.2 * i_InitialN))
        i_N = i_InterSpace
        i_CurrentScore = i_Score
        i_SameScoreSteps = 0


        'LOOP TO DETERMINE UPPER BOUNDS (VIA LARGE STEPS)
        Do While i_SameScoreSteps < 25

            ' The loop ends after 25 large steps whose score matched the current score; the
            ' counter is not reset when a breakpoint is recorded, so those 25 are counted across
            ' the whole search.
            i_Score = ModelRun(str_ProjectPath, i_N)

            If i_CurrentScore = i_Score Then
                i_SameScoreSteps = i_SameScoreSteps + 1
            Else

                'LOOP TO DETERMINE LOWER BOUND OF INITIALIZED SCORE
                Do While i_CurrentScore > i_Score
                    ' Walks down one size at a time while the score stays below the current score.
                    ' Example with step 10: after 4 at N 10, a score of 3 at N 20 leads to trying
                    ' 19 (3) and then 18 (4), where the walk stops.
                    i_N = i_N - 1 'decrement by small step
                    i_Score = ModelRun(str_ProjectPath, i_N)
                Loop

                'SAVE RANGE POINT
                If i_CurrentScore = i_Score Then
                    ' The size just above the stopping point is the first one seen with the lower
                    ' score, so the example records score 3 at N 19 and lowers the current score
                    ' to 3. If the walk stops on a higher score instead, nothing is recorded and
                    ' the search continues from the lowered N.
                    m_Scores(i_Index).Add(i_Score - 1)
                    m_Ns(i_Index).Add(i_N + 1)
                    i_CurrentScore = i_CurrentScore - 1
                    ' Reaching score 1 ends the search because no lower score exists; that 1 has
                    ' just been recorded.
                    If i_CurrentScore = 1 Then Exit Sub
                End If

            End If

            ' The next large step starts from wherever the walk-back left i_N, so in the example
            ' the next run is at 28.
            i_N = i_N + i_InterSpace 'increment by large step

        Loop


    End Sub

    ''' <summary>
    ''' Runs one 100-year stochastic model of the project with the given target size and returns its
    ''' risk score from 1 to 4, with Me as the progress sink and ch_Run as the chart. The Finally
    ''' drops the shared studbook object that NewZI created, whether or not the run succeeds.
    ''' </summary>
    Private Function ModelRun(ByVal str_Path As String, ByVal i_TPS As Integer) As Integer

        Try

            'LOAD PVA
            Dim ZI As ZooRiskInput = NewZI(str_Path, i_TPS)
            Dim StochMod As New StochasticModeler( _
                             StochasticModeler.Modes.OneHundredYears, ZI)

            'RUN PVA
            StochMod.UniversalModelRoutines(ch_Run, Me)

            'RESULTS
            Return IUCNScore_PE(StochMod.SR)

        Finally
            SD = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Builds model input from the project's saved setup: a fresh shared studbook object, the
    ''' extracted arrays, then biology and grid settings, with TPS switched on. i_TPS is assigned
    ''' after every loader has run on current, so this value, not any loaded one, reaches the model.
    ''' </summary>
    Private Function NewZI(ByVal str_Path As String, ByVal i_TPS As Integer) As ZooRiskInput

        SD = New StudbookData

        LoadExtractedArrays(str_Path)

        Dim current As New ZooRiskInput
        current.g_bool_TPS = True   'turn TPS on
        ' Iterations come straight from the text box; ProjectInvalid has already checked that the
        ' text converts to a non-negative Integer.
        current.g_i_UserIterations = CInt(tbx_Iterations.Text)

        LoadSetup_BIOLOGY(str_Path, current)
        LoadSetup_INCGRID(str_Path, current)
        LoadSetup_MMDGRID(str_Path, current)
        LoadSetup_MFDGRID(str_Path, current)
        LoadSetup_MODGRID(str_Path, current)

        current.g_i_TPS = i_TPS

        Return current

    End Function

    ''' <summary>
    ''' Maps the extinction proportion to a score: 4 at 0.5 or more, 3 from 0.2, 2 from 0.1,
    ''' otherwise 1. Rounding to four decimals first moves borderline values up, so 0.19996 scores 3
    ''' rather than 2.
    ''' </summary>
    Private Shared Function IUCNScore_PE(ByVal SR As StochasticResults) As Integer

        Dim dbl_Prob As Double = System.Math.Round(SR.g_dbl_ExtinctProportion, 4)
        If dbl_Prob >= 0.5 Then
            Return 4
        ElseIf dbl_Prob >= 0.2 Then
            Return 3
        ElseIf dbl_Prob >= 0.1 Then
            Return 2
        Else
            Return 1
        End If

    End Function

    ''' <summary>
    ''' Loads each extracted data table for one project; NewZI calls it right after creating the
    ''' shared studbook object and before the setup grids are read.
    ''' </summary>
    Private Sub LoadExtractedArrays(ByVal str_Path As String)

        LoadSetup_GENID(str_Path)
        LoadSetup_GENSIRE(str_Path)
        LoadSetup_GENDAM(str_Path)
        LoadSetup_IDLIST(str_Path)
        LoadSetup_SEXINDEX(str_Path)
        LoadSetup_UIDLIST(str_Path)
        LoadSetup_USEXINDEX(str_Path)
        LoadSetup_ARMI(str_Path)
        LoadSetup_ARMIAGE(str_Path)
        LoadSetup_ARMINST(str_Path)
        LoadSetup_ARFI(str_Path)
        LoadSetup_ARFIAGE(str_Path)
        LoadSetup_ARFINST(str_Path)
        LoadSetup_GENKI(str_Path)
        LoadSetup_GENMATRIX(str_Path)
        LoadSetup_GENICE(str_Path)
        LoadSetup_MKID(str_Path)
        LoadSetup_MKSCORE(str_Path)
        LoadSetup_MKPF(str_Path)
        LoadSetup_MKF(str_Path)

    End Sub

    ''' <summary>
    ''' Converts each project's breakpoints into four min/max pairs, appended in project order to
    ''' two shared lists, then rebuilds the grid with one row per project and fills it.
    ''' </summary>
    Private Sub UpdateResults()

        Dim al_CompareMin As New ArrayList
        Dim al_CompareMax As New ArrayList

        For Populations As Integer = 0 To Me.m_Scores.Length - 1
            Me.CalculateMinMax(Me.m_Scores(Populations), _
                               Me.m_Ns(Populations), _
                               al_CompareMin, _
                               al_CompareMax)
        Next

        Me.dg_RiskReport_Create(Me.m_Projects.Count - 1)
        Me.dg_RiskReport_Update(al_CompareMin, al_CompareMax)

    End Sub

    ''' <summary>
    ''' Appends four (min, max) pairs for one project in the order Critical, Endangered, Vulnerable,
    ''' Low Risk. Each category starts where its score was first recorded and ends one below the
    ''' next category's start. 777 marks a score that was never recorded, 7777 an open upper end,
    ''' and (0, 0) a category that cannot be reached.
    ''' </summary>
    Private Sub CalculateMinMax(ByVal al_Score As ArrayList, ByVal al_N As ArrayList, _
                                ByVal al_CompareMin As ArrayList, ByVal al_CompareMax As ArrayList)

        ' ModelSpaceRisk records each score once, so IndexOf gives the smallest TPS found for it.
        ' idx_CriticalMin looks up score 4, and idx_LowRiskMin looks up score 1.
        Dim idx_LowRiskMin As Integer = al_Score.IndexOf(1)
        Dim idx_VulnerableMin As Integer = al_Score.IndexOf(2)
        Dim idx_EndangeredMin As Integer = al_Score.IndexOf(3)
        Dim idx_CriticalMin As Integer = al_Score.IndexOf(4)

        Dim bd_LowRiskMin As Integer
        Dim bd_VulnerableMin As Integer
        Dim bd_EndangeredMin As Integer
        Dim bd_CriticalMin As Integer

        ' Example: scores 4, 3, 2, 1 at sizes 0, 19, 33, 57 give Critical (0, 18), Endangered (19,
        ' 32), Vulnerable (33, 56) and Low Risk (57, 57).
        If idx_LowRiskMin >= 0 Then
            bd_LowRiskMin = CInt(al_N(idx_LowRiskMin))
        Else
            bd_LowRiskMin = 777
        End If

        If idx_VulnerableMin >= 0 Then
            bd_VulnerableMin = CInt(al_N(idx_VulnerableMin))
        Else
            bd_VulnerableMin = 777
        End If

        If idx_EndangeredMin >= 0 Then
            bd_EndangeredMin = CInt(al_N(idx_EndangeredMin))
        Else
            bd_EndangeredMin = 777
        End If

        If idx_CriticalMin >= 0 Then
            bd_CriticalMin = CInt(al_N(idx_CriticalMin))
        Else
            bd_CriticalMin = 777
        End If

        If bd_CriticalMin = 777 Then

            'CRITICAL IS NOT ATTAINABLE
            al_CompareMin.Add(0)
            al_CompareMax.Add(0)

        Else

            'CRITICAL IS ALWAYS ATTAINABLE
            al_CompareMin.Add(0)
            ' Critical's lower bound is fixed at 0 rather than taken from bd_CriticalMin; with no
            ' Endangered breakpoint its upper end is open and the table shows it as min -
            ' Infinity.
            If bd_EndangeredMin = 777 Then
                al_CompareMax.Add(7777)
            Else
                al_CompareMax.Add(bd_EndangeredMin - 1)
            End If

        End If

        If bd_EndangeredMin = 777 Then

            'ENDANGERED IS NOT ATTAINABLE
            al_CompareMin.Add(0)
            al_CompareMax.Add(0)

        Else

            'ENDANGERED IS ALWAYS ATTAINABLE
            al_CompareMin.Add(bd_EndangeredMin)
            If bd_VulnerableMin = 777 Then
                al_CompareMax.Add(7777)
            Else
                al_CompareMax.Add(bd_VulnerableMin - 1)
            End If

        End If


        If bd_VulnerableMin = 777 Then

            'VULNERABLE IS NOT ATTAINABLE
            al_CompareMin.Add(0)
            al_CompareMax.Add(0)

        Else

            'VULNERABLE IS ALWAYS ATTAINABLE
            al_CompareMin.Add(bd_VulnerableMin)
            If bd_LowRiskMin = 777 Then
                al_CompareMax.Add(7777)
            Else
                al_CompareMax.Add(bd_LowRiskMin - 1)
            End If

        End If

        If bd_LowRiskMin = 777 Then

            'LOW RISK IS NOT ATTAINABLE
            al_CompareMin.Add(0)
            al_CompareMax.Add(0)

        Else

            'LOW RISK IS ALWAYS LESS THAN INFINITY
            al_CompareMin.Add(bd_LowRiskMin)
            ' Low Risk is stored as a one-value pair; dg_RiskReport_Update shows a nonzero
            ' one-value Low Risk pair as min - Infinity.
            al_CompareMax.Add(bd_LowRiskMin)

        End If

    End Sub


#End Region

#Region " RTB Report "


    ''' <summary>
    ''' Rebuilds the report text from scratch: title, introduction, project details from the form's
    ''' text boxes, the project list and the risk grid as currently shown, so it reflects the last
    ''' run or the last loaded grid.
    ''' </summary>
    Private Sub btn_GenerateReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GenerateReport.Click

        rtbx_Report.Clear()

        'ADD TITLE:
        rtbx_Report.SelectionFont = Fonts.BoldFont
        ' The font set just before applies to the text appended at the end of the box until it is
        ' changed again.
        rtbx_Report.AppendText( _
                        "ZooRisk Space and Risk Analysis Report" & vbCrLf & vbCrLf)
        rtbx_Report.SelectionFont = Fonts.RegularFont

        'ADD PARAGRAPHS:
        rtbx_Report.AppendText("" & _
            "ZooRisk is a computer program designed to assist managers in making scientifically based decisions for " & vbCrLf & _
            "captive populations.  This report focuses on a space and risk analysis, which can be a comparative assessment of " & vbCrLf & _
            "risk for multiple species that share similar space or a single species space assessment.  This analysis is based on baseline models set up as a single-" & vbCrLf & _
            "species analysis, which assess each population's risk of extinction due to the demographic, genetic, and " & vbCrLf & _
            "management processes that affect captive populations.  The results of the space and risk analysis can be " & vbCrLf & _
            "used to analyze tradeoffs between space allocation and risk for species that share the same types of spaces " & vbCrLf & _
            "within captive institutions.  This type of analysis allows quantitative assessment of how changing the target " & vbCrLf & _
            "population size of one population (and allocating that space to another population) affects the risk of both " & vbCrLf & _
            "populations." & vbCrLf & vbCrLf)

        'PROJECT INFO
        rtbx_Report.SelectionFont = Fonts.UnderlineFont
        rtbx_Report.AppendText("" & _
             "SUMMARY OF SPACE AND RISK ANALYSIS PROJECT" & vbCrLf)
        rtbx_Report.SelectionFont = Fonts.RegularFont

        rtbx_Report.AppendText("Project Title:  " & tbx_ProjectTitle.Text & vbCrLf)
        rtbx_Report.AppendText("Program Leader:  " & tbx_ProgramLeader.Text & vbCrLf)

        rtbx_Report.AppendText("Program Leader Institution:  " & tbx_ProgramLeaderInstitution.Text & vbCrLf)
        rtbx_Report.AppendText("Program Leader Email:  " & tbx_ProgramLeaderEmail.Text & vbCrLf & vbCrLf)

        ' The date shown is the project folder's last write time, read from disk when the report
        ' is built.
        rtbx_Report.AppendText("Date Created or Last Modified:  " & CStr(System.IO.Directory.GetLastWriteTime(CurrentProjectDirectory)) & vbCrLf)
        rtbx_Report.AppendText("Meeting Participants:  " & tbx_MeetingParticipants.Text & vbCrLf)
        rtbx_Report.AppendText("Meeting Date:  " & tbx_MeetingDate.Text & vbCrLf)
        rtbx_Report.AppendText("Meeting Location:  " & tbx_MeetingLocation.Text & vbCrLf)

        rtbx_Report.AppendText("Software Version:  ZooRisk 3.80, Release Date: January 31, 2008" & vbCrLf & vbCrLf)

        rtbx_Report.AppendText("Number of Iterations Baseline Models were run for:  " & tbx_Iterations.Text & vbCrLf & vbCrLf)

        'table with populations in project
        rtbx_Report.AppendText("This space and risk analysis project included the " & _
                               "following populations:" & vbCrLf)

        'LOWER TABLE
        AppendRtf(GetSingleSpeciesTableRtf(m_Projects), rtbx_Report)
        rtbx_Report.AppendText(vbCrLf & vbCrLf & vbCrLf)

        'SPACE AND RISK TABLE
        rtbx_Report.AppendText(
            "In the space and risk analysis, ZooRisk uses the settings in your Baseline scenario (i.e. your living population, the " & vbCrLf & _
            "information in your data tables, any model options you have turned on, and your species biology information) for each " & vbCrLf & _
            "single-species project.  The space and risk analysis focuses on the long-term (100 year) probability of extinction. ZooRisk" & vbCrLf & _
            "uses this test to evaluate what the impact of adding or removing spaces would be on each population’s long-term " & vbCrLf & _
            "viability.  To simulate the space and risk analysis, ZooRisk takes each single-species Baseline model and systematically " & vbCrLf & _
            "varies the target population size (TPS) to determine how space is impacting the viability of your populations.  ZooRisk uses " & vbCrLf & _
            "many different values of TPS to determine the population size breakpoints for each risk level for the single-species " & vbCrLf & _
            "population.  ZooRisk completes these analyses with each single-species population in your space and risk analysis project." & vbCrLf & vbCrLf)

        'space and risk analysis results - space and risk analysis table:
        rtbx_Report.SelectionFont = Fonts.BoldFont
        rtbx_Report.AppendText(
            "Space and Risk Analysis Results – Space and Risk Analysis Table" & vbCrLf)
        ' Tables go in as RTF so their layout holds in the rich text box; this one is the grid
        ' exactly as currently displayed.
        AppendRtf(GridToRtf(Me.dg_RiskReport), rtbx_Report)
        rtbx_Report.AppendText(vbCrLf & vbCrLf & vbCrLf)

        rtbx_Report.SelectionFont = Fonts.RegularFont
        rtbx_Report.AppendText(
            "The Space and Risk Analysis table includes results from each single-species project that was included in the space and risk " & vbCrLf & _
            "analysis.  The current N column displays the population size as of the analysis date.  " & vbCrLf & _
            "The space columns on the right show the space and risk analysis results of the range of population sizes that would place " & vbCrLf & _
            "the population in a given risk category.  If the Target Population Size (TPS) was set at any number within each range, the " & vbCrLf & _
            "population would be in the specified risk category in terms of its long-term (100 year) probability of extinction.  If a cell " & vbCrLf & _
            "displays ''cannot be attained'', the population will not achieve that risk level for its long-term probability of extinction.  The " & vbCrLf & _
            "category that each population falls into with their current N is highlighted in green." & vbCrLf & vbCrLf)

        rtbx_Report.AppendText(
            "The Spaces for Critical column displays values of TPS that would cause the population's long term probability of extinction " & vbCrLf & _
            "to be greater than 50% over 100 years (i.e., the population went extinct in at least 50% of the iterations).  The Spaces for " & vbCrLf & _
            "Endangered column displays values of TPS that would cause the population’s long-term probability of extinction to be 20-" & vbCrLf & _
            "49% over 100 years.  The Spaces for Vulnerable column displays values of TPS that would cause the population’s long-term " & vbCrLf & _
            "probability of extinction to be 10-19% over 100 years.  The Spaces for Low Risk column displays values of TPS that would " & vbCrLf & _
            "cause the population’s long-term probability of extinction to be 0-9% over 100 years." & vbCrLf & vbCrLf)

        rtbx_Report.AppendText(
            "In using this table to make decisions on space allocation between different populations, you want to compare the range " & vbCrLf & _
            "of population sizes under each risk level; you should be able to determine which populations may have ''excess'' space " & vbCrLf & _
            "(either in their current population size or target population size) and which populations are in need of space.  You should " & vbCrLf & _
            "also consider what level of risk is acceptable for a given population.  You should also consider whether there are things " & vbCrLf & _
            "besides space constraints that are putting the population at risk.  You may want to return to the single-species risk analysis and " & vbCrLf & _
            "evaluate how those other risks might impact your prioritization decisions." & vbCrLf)

    End Sub

    ''' <summary>
    ''' Builds a four-column RTF table with one row per project; only the first column is filled,
    ''' and the other three are left as empty strings.
    ''' </summary>
    Private Function GetSingleSpeciesTableRtf(ByVal al_Projects As ArrayList) As String

        ' Four equal widths passed to ToRtf, one per heading.
        Dim i_Columns(3) As Integer
        With i_Columns
            .SetValue(3200, 0)
            .SetValue(3200, 1)
            .SetValue(3200, 2)
            .SetValue(3200, 3)
        End With

        Dim str_ColumnHeadings(3) As String
        With str_ColumnHeadings
            .SetValue("Single-species", 0)
            .SetValue("Species common name:", 1)
            .SetValue("Species scientific name:", 2)
            .SetValue("Studbook", 3)
        End With


        ' Both bounds are last indices, so this is Count rows by 4 columns.
        Dim str_Data(al_Projects.Count - 1, 3) As String
        For i_Projects As Integer = 0 To al_Projects.Count - 1
            str_Data(i_Projects, 0) = CStr(al_Projects(i_Projects))
            str_Data(i_Projects, 1) = ""
            str_Data(i_Projects, 2) = ""
            str_Data(i_Projects, 3) = ""
        Next
        Return ToRtf(i_Columns, False, False, str_ColumnHeadings, str_Data)

    End Function


#End Region

#Region " Copy To Clipboard - Report Components "


    ''' <summary>
    ''' Appends rather than replaces, so each click adds another copy of the table below earlier
    ''' ones on the clipboard page.
    ''' </summary>
    Private Sub btn_RiskReportCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RiskReportCC.Click
        rtbx_Clipboard.AppendText("Space and Risk Analysis Data Table" & vbCrLf)
        AppendRtf(GridToRtf(Me.dg_RiskReport), rtbx_Clipboard)
        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf & vbCrLf)
    End Sub


#End Region

#Region " IProgressBar Interface Step Methods "


    ''' <summary>
    ''' Returns True, after showing a message, when the run must not start: iterations that do not
    ''' convert to an Integer or are negative, or any project whose setup does not report its
    ''' extract as exactly TRUE. Zero iterations passes.
    ''' </summary>
    Private Function ProjectInvalid() As Boolean

        'Check That Number of Iterations is Valid Integer >= 0
        Try
            Dim ci_Iterations As Integer = CInt(tbx_Iterations.Text)
            If ci_Iterations < 0 Then
                MsgExc(Nothing, Messages.NotNegative("number of iterations"))
                Return True
            End If
        Catch
            MsgExc(Nothing, Messages.ValidField("number of iterations"))
            Return True
        End Try

        'Check That Single-Populations Have Been Setup
        For i_Pops As Integer = 0 To Me.m_ProjectPaths.Count - 1
            Dim str_SingleSpeciesName As String = CStr(Me.m_Projects(i_Pops))
            Dim str_PopSetupPath As String = CStr(Me.m_ProjectPaths(i_Pops))
            Dim str_PopExtract As String = LoadSetup_EXTRACT(str_PopSetupPath)
            If str_PopExtract <> "TRUE" Then
                MsgExc(Nothing, "You must setup single speices project " & _
                           str_SingleSpeciesName & " before running space and risk analysis.")
                Return True
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Adds to the bar, wrapping to 0 instead of passing Maximum; with Maximum 100 and value 98, an
    ''' increment of 5 resets it to 0.
    ''' </summary>
    Private Overloads Sub IProgressBar_Increment(ByVal i_Increment As Integer)
        If pbar_Main.Value + (i_Increment) > pbar_Main.Maximum Then
            pbar_Main.Value = 0
        Else
            pbar_Main.Value += i_Increment
        End If
    End Sub

    Private Overloads Sub IProgressBar_Increment() Implements IProgressBar.Increment
        IProgressBar_Increment(1)
    End Sub

    ''' <summary>
    ''' Incrementing before zeroing makes Value change even when it was already 0, so ValueChanged
    ''' runs with Tag cleared and the bar's text is emptied.
    ''' </summary>
    Private Sub IProgressBar_Reset() Implements IProgressBar.Reset
        pbar_Main.Tag = Nothing
        IProgressBar_Increment()
        pbar_Main.Value = 0
    End Sub


    ''' <summary>
    ''' The text is only stored in Tag and appears the next time the value changes.
    ''' </summary>
    Private Sub IProgressBar_SetText(ByVal str_Text As String) Implements IProgressBar.SetText
        pbar_Main.Tag = str_Text
    End Sub

    ''' <summary>
    ''' Supplies the bar's displayed text from Tag on every value change, and marks the event
    ''' handled so this text is the one used.
    ''' </summary>
    Private Sub pbar_Main_ValueChanged(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Tools.ProgressBarValueChangedEventArgs) Handles pbar_Main.ValueChanged
        Dim str_ProgressBarText As String
        If pbar_Main.Tag Is Nothing Then
            str_ProgressBarText = ""
        Else
            str_ProgressBarText = CStr(pbar_Main.Tag)
        End If
        e.Text = str_ProgressBarText
        e.Handled = True
    End Sub


#End Region

#Region " Exit Program if Form Closes "

    ''' <summary>
    ''' Closing ends the application unless the form is being replaced by the setup form.
    ''' </summary>
    Private Sub SpaceRiskForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If m_ExitOnClose Then Application.Exit()
    End Sub

#End Region

End Class
