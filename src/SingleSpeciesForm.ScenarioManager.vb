' Manages the scenarios of a project and builds sensitivity-analysis scenarios from the male and
' female model data grids. Each scenario is a folder under the project's Scenarios directory, and
' the handlers here copy, rename, swap, delete and run those folders. After any change that moves
' or reloads the current scenario, the handler opens a new instance of this form and closes this
' one with m_ExitOnClose cleared. Sensitivity analysis runs in a fixed order: the options grid is
' built, the preview fills the preview grid and the m_SA_Types/m_SA_Ages arrays, and generate then
' reads those arrays column by column. The two export methods reshape a wide details grid into a
' table ten or seven columns wide and append it as RTF.
Partial Friend NotInheritable Class SingleSpeciesForm
    Inherits System.Windows.Forms.Form
    Implements IGraph
    Implements IProgressBar

#Region "Variables"

#End Region

#Region "Export to Rich Text Format"
    ''' <summary>
    ''' Reshapes the demographic details grid, a few rows with many columns, into blocks of 10
    ''' columns stacked vertically. Each group of 10 source columns becomes a block holding one
    ''' output row per source row. Example: 2 source rows by 30 columns give 3 blocks, so 6 output
    ''' rows. Output row = block * sourceRows + sourceRow, and source column = block * 10 + column.
    ''' The source column count should be a multiple of 10, because the block count is that count
    ''' divided by 10 and converted to Integer.
    ''' </summary>
    Private Sub DemDetailsExport(ByVal rtbx As RichTextBox)
        ' One width per output column; the length must match int_NewColumnsCount.
        Dim int_Widths() As Integer = {1200, 1200, 1200, 1200, 1200, 1200, 1200, 1200, 1200, 1200}
        Dim int_NewColumns, int_NewRows, int_NewColumnsCount, int_NewRowsCount, int_OldColumnsCount, int_OldRowsCount As Integer
        Dim dtab_Details As DataTable
        Dim str_Details(,) As String

        dtab_Details = dg_DemDetails.DataSource
        int_OldRowsCount = dtab_Details.Rows.Count
        int_OldColumnsCount = dtab_Details.Columns.Count()
        int_NewColumnsCount = 10
        ' Number of 10-column blocks. VB's "/" gives a Double here, and the assignment rounds it
        ' to an Integer.
        int_NewRowsCount = int_OldColumnsCount / int_NewColumnsCount
        int_NewRows = int_NewRowsCount * int_OldRowsCount
        ' Sized once for every block times every source row, so each cell set in the loop below
        ' has a slot.
        ReDim str_Details(int_NewRows - 1, int_NewColumnsCount - 1)
        For int_OldRowCounter = 0 To int_NewRowsCount - 1
            For int_OldRowsCounter = 0 To int_OldRowsCount - 1
                For int_NewColumnCounter = 0 To int_NewColumnsCount - 1
                    ' int_NewRows is reused as the output row index. Its earlier use as the total
                    ' row count is no longer needed after the ReDim.
                    int_NewRows = int_OldRowCounter * int_OldRowsCount + int_OldRowsCounter
                    int_NewColumns = int_OldRowCounter * int_NewColumnsCount + int_NewColumnCounter
                    str_Details(int_NewRows, int_NewColumnCounter) = CastFunctions.SafeString(dg_DemDetails(int_OldRowsCounter, int_NewColumns))
                Next
            Next
        Next
        RtfFunctions.AppendRtf(RtfFunctions.ToRtf(int_Widths, False, False, Nothing, str_Details), rtbx)
    End Sub

    ''' <summary>
    ''' Does the same reshaping as DemDetailsExport for the genetic details grid, but in blocks of 7
    ''' columns. Example: 3 source rows by 14 columns give 2 blocks, so 6 output rows of 7 cells.
    ''' </summary>
    Private Sub GenDetailsExport(ByVal rtbx As RichTextBox)
        Dim int_Widths() As Integer = {1200, 1200, 1200, 1200, 1200, 1200, 1200}
        Dim int_NewColumns, int_NewRows, int_NewColumnsCount, int_NewRowsCount, int_OldColumnsCount, int_OldRowsCount As Integer
        Dim dtab_Details As DataTable
        Dim str_Details(,) As String

        dtab_Details = dg_GenDetails.DataSource
        int_OldRowsCount = dtab_Details.Rows.Count
        int_OldColumnsCount = dtab_Details.Columns.Count()
        int_NewColumnsCount = 7
        ' Number of 7-column blocks, rounded to an Integer as in DemDetailsExport.
        int_NewRowsCount = int_OldColumnsCount / int_NewColumnsCount
        int_NewRows = int_NewRowsCount * int_OldRowsCount
        ReDim str_Details(int_NewRows - 1, int_NewColumnsCount - 1)
        For int_OldRowCounter = 0 To int_NewRowsCount - 1
            For int_OldRowsCounter = 0 To int_OldRowsCount - 1
                For int_NewColumnCounter = 0 To int_NewColumnsCount - 1
                    int_NewRows = int_OldRowCounter * int_OldRowsCount + int_OldRowsCounter
                    int_NewColumns = int_OldRowCounter * int_NewColumnsCount + int_NewColumnCounter
                    str_Details(int_NewRows, int_NewColumnCounter) = CastFunctions.SafeString(dg_GenDetails(int_OldRowsCounter, int_NewColumns))
                Next
            Next
        Next
        RtfFunctions.AppendRtf(RtfFunctions.ToRtf(int_Widths, False, False, Nothing, str_Details), rtbx)
    End Sub
#End Region

#Region "Scenario Manager"
    ''' <summary>
    ''' Rebuilds the scenario manager grid and refills both scenario pickers from the folder names
    ''' on disk, in the order GetDirectories returns them. Only the currently loaded scenario starts
    ''' checked in the graph list.
    ''' </summary>
    Private Sub RefreshScenarioLists()
        dg_ScenarioManager_Create()
        clbx_GraphScenSelect.Items.Clear()
        cmbx_APGScenSelect.Items.Clear()

        Dim str_CurrentScenario, str_FolderName As String
        Dim int_CurrentScenarioCounter As Integer

        ' Counts added items so the index passed to SetItemChecked matches the item just added.
        ' This holds because items are only appended, one per folder.
        int_CurrentScenarioCounter = 0
        For Each str_CurrentScenario In System.IO.Directory.GetDirectories(CurrentProjectDirectory & "\Scenarios\")
            str_FolderName = System.IO.Path.GetFileName(str_CurrentScenario)
            clbx_GraphScenSelect.Items.Add(str_FolderName, False)
            cmbx_APGScenSelect.Items.Add(str_FolderName)
            If str_FolderName = CurrentScenario Then
                clbx_GraphScenSelect.SetItemChecked(int_CurrentScenarioCounter, True)
            End If
            int_CurrentScenarioCounter = int_CurrentScenarioCounter + 1
        Next
    End Sub

    ''' <summary>
    ''' Returns True, after showing a message under the caption str_Location, as soon as one check
    ''' fails. The checks run in order: empty name, name rejected by DirectoryFunctions.NameInvalid,
    ''' then a scenario folder of that name already exists. Callers abort on True.
    ''' </summary>
    Private Function NewScenarioNameInvalid(ByVal str_NewScenario As String, ByVal str_Location As String) As Boolean
        If IsFieldEmpty(str_NewScenario) Then
            MsgExc(str_Location, Messages.ScenarioNameEmpty)
            Return True
        End If
        If DirectoryFunctions.NameInvalid(str_NewScenario) Then
            MsgExc(str_Location, Messages.ScenarioNameInvalid)
            Return True
        End If
        If IO.Directory.Exists(LoadSaveBase.GetScenariosPath(str_NewScenario)) Then
            MsgExc(str_Location, Messages.ScenarioAlreadyExist)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Counts the selected grid rows and returns the first column of the last selected row through
    ''' str_SelectedScenario. Zero or several selections show a message and return True. When
    ''' several rows are selected the ByRef value is still overwritten, so callers must not use it
    ''' after a True result.
    ''' </summary>
    Private Function NotOneScenarioSelected(ByRef str_SelectedScenario As String) As Boolean
        Dim dtab_ScenarioManager As DataTable
        Dim int_CurrentRow, int_SelectedRowsCount As Integer

        dtab_ScenarioManager = dg_ScenarioManager.DataSource
        int_SelectedRowsCount = 0
        For int_CurrentRow = 0 To dtab_ScenarioManager.Rows.Count - 1
            If dg_ScenarioManager.IsSelected(int_CurrentRow) Then
                int_SelectedRowsCount += 1
                str_SelectedScenario = CastFunctions.SafeString(dg_ScenarioManager(int_CurrentRow, 0))
            End If
        Next
        If int_SelectedRowsCount <> 1 Then
            MsgExc("Scenario Manager", "You must select one scenario.")
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Copies the folder of the currently loaded scenario to the new scenario's path, writes
    ''' str_NewPROD as the new scenario's description, then empties its results folder. The copy
    ''' therefore starts with inputs but no results.
    ''' </summary>
    Private Sub CreateScenarioFromScenario(ByVal str_SourceScenario As String, ByVal str_NewScenario As String, ByVal str_NewPROD As String)
        Dim str_SourceScenarioPath, str_NewScenarioPath As String

        str_SourceScenarioPath = LoadSaveBase.GetScenariosPath(CurrentScenario)
        str_NewScenarioPath = LoadSaveBase.GetScenariosPath(str_NewScenario)
        DirectoryFunctions.Copy(str_SourceScenarioPath, str_NewScenarioPath)
        SaveFunctions.SaveScenarios_PROD(str_NewPROD, str_NewScenario)
        EraseScenarioResults(str_NewScenario)
    End Sub

    ''' <summary>
    ''' Deletes the files in the scenario's results folder.
    ''' </summary>
    Private Sub EraseScenarioResults(ByVal str_Scenario As String)
        DirectoryFunctions.DeleteFiles(LoadSaveBase.GetResultsPath(str_Scenario))
    End Sub

    ''' <summary>
    ''' Switches the shared CurrentScenario before constructing the new form, so the new form loads
    ''' the selected scenario. Nothing is saved here; the prompt asks the user to save first.
    ''' </summary>
    Private Sub btn_LoadScenario_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_LoadScenario.Click
        Dim str_SelectedScenario As String
        Dim frmx_SingleSpecies As SingleSpeciesForm

        str_SelectedScenario = Nothing
        If NotOneScenarioSelected(str_SelectedScenario) Then
            Exit Sub
        End If
        If MsgYes("You are about to load scenario: " & str_SelectedScenario & "." & vbCrLf & "Please make sure you have saved your current scenario before loading." & vbCrLf & "Do you wish to proceed?") Then
            CurrentScenario = str_SelectedScenario
            frmx_SingleSpecies = New SingleSpeciesForm(m_SSPName)
            frmx_SingleSpecies.Show()
            ' Cleared before closing, as every handler in this file does when a replacement form
            ' has just been opened.
            m_ExitOnClose = False
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs the chosen tests on each selected scenario in turn. Each run uses a fresh form created
    ''' while CurrentScenario points at that scenario. Failures are collected rather than stopping
    ''' the loop. Afterwards the original scenario is restored, results are reported, and this form
    ''' is replaced by a new one.
    ''' </summary>
    Private Sub btn_RunScenarios_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_RunScenarios.Click
        Dim dtab_ScenarioManager As DataTable
        Dim int_CurrentRow As Integer
        Dim frmx_SingleSpecies As SingleSpeciesForm
        Dim arrl_FailedScenarios As ArrayList
        Dim str_OriginalScenario, str_Scenario As String

        If Not cbx_Deterministic.Checked And Not cbx_Stochastic.Checked And Not cbx_Risk.Checked And Not cbx_Resilience.Checked Then
            MsgExc("Scenario Manager", "Please select at least one test to run.")
            Exit Sub
        End If

        ' Held in SilentThrowOnExc for the whole loop and set back to Normal only after it. The
        ' later summary messages therefore show in Normal mode.
        Mode = MessageModes.SilentThrowOnExc
        str_OriginalScenario = CurrentScenario
        frmx_SingleSpecies = Nothing
        arrl_FailedScenarios = New ArrayList
        dtab_ScenarioManager = dg_ScenarioManager.DataSource
        For int_CurrentRow = 0 To dtab_ScenarioManager.Rows.Count - 1
            If dg_ScenarioManager.IsSelected(int_CurrentRow) Then
                str_Scenario = CastFunctions.SafeString(dg_ScenarioManager(int_CurrentRow, 0))
                'End of method will set scenario to original & refresh forms.
                Try
                    CurrentScenario = str_Scenario
                    frmx_SingleSpecies = New SingleSpeciesForm(m_SSPName)
                    frmx_SingleSpecies.Show()
                    ' Lets the new form process pending window messages before the run starts.
                    Application.DoEvents()
                    frmx_SingleSpecies.RunWrapper(cbx_Deterministic.Checked, cbx_Stochastic.Checked, cbx_Risk.Checked, cbx_Resilience.Checked)
                Catch
                    arrl_FailedScenarios.Add(str_Scenario)
                Finally
                    ' Closes each scenario's form whether or not it failed, and resets the
                    ' variable so the next row starts without a form.
                    If IsObject(frmx_SingleSpecies) Then
                        frmx_SingleSpecies.m_ExitOnClose = False
                        frmx_SingleSpecies.Close()
                        frmx_SingleSpecies = Nothing
                    End If
                End Try
            End If
        Next
        ' Restored before the summary and the replacement form, so the replacement loads the
        ' scenario that was open before the batch.
        CurrentScenario = str_OriginalScenario
        Mode = MessageModes.Normal
        If arrl_FailedScenarios.Count = 0 Then
            MsgInf("Scenario Manager", "All selected scenarios ran successfully.")
        Else
            For int_CurrentRow = 0 To arrl_FailedScenarios.Count - 1
                MsgExc("Scenario Manager", "An error occurred while running scenario: " & CStr(arrl_FailedScenarios(int_CurrentRow)))
            Next
        End If
        frmx_SingleSpecies = New SingleSpeciesForm(m_SSPName)
        frmx_SingleSpecies.Show()
        m_ExitOnClose = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Creates the new scenario as a copy of the current one, with "." as its description. It then
    ''' refreshes the scenario lists and results while this form stays open.
    ''' </summary>
    Private Sub btn_CreateScenario_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_CreateScenario.Click
        Dim str_NewScenario As String

        str_NewScenario = InputBox("Please enter a name for your new scenario.")
        If NewScenarioNameInvalid(str_NewScenario, "Scenario Manager") Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        CreateScenarioFromScenario(CurrentScenario, str_NewScenario, ".")
        RefreshScenarioLists()
        LoadResults()
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Makes the selected scenario the Baseline by renaming folders. The old Baseline is moved to a
    ''' user-chosen name first, so the Baseline path is free before the selected folder moves into
    ''' it. Selecting Baseline itself does nothing.
    ''' </summary>
    Private Sub btn_ChooseBaseline_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_ChooseBaseline.Click
        Dim frmx_SingleSpecies As SingleSpeciesForm
        Dim str_SelectedScenario, str_NewScenario As String

        str_SelectedScenario = Nothing
        If NotOneScenarioSelected(str_SelectedScenario) Then
            Exit Sub
        End If
        If str_SelectedScenario = "Baseline" Then
            Exit Sub
        End If

        str_NewScenario = InputBox("Please enter a new name for your former Baseline.")
        If NewScenarioNameInvalid(str_NewScenario, "Scenario Manager") Then
            Exit Sub
        End If

        IO.Directory.Move(LoadSaveBase.GetScenariosPath("Baseline"), LoadSaveBase.GetScenariosPath(str_NewScenario))
        IO.Directory.Move(LoadSaveBase.GetScenariosPath(str_SelectedScenario), LoadSaveBase.GetScenariosPath("Baseline"))
        ' Remaps CurrentScenario to the name it now lives under. Example: if the user had Baseline
        ' loaded and renamed it "Old", CurrentScenario becomes "Old".
        If CurrentScenario = str_SelectedScenario Then
            CurrentScenario = "Baseline"
        ElseIf CurrentScenario = "Baseline" Then
            CurrentScenario = str_NewScenario
        End If
        frmx_SingleSpecies = New SingleSpeciesForm(m_SSPName)
        frmx_SingleSpecies.Show()
        m_ExitOnClose = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Renames one scenario folder, except Baseline, and follows the rename in CurrentScenario if
    ''' it was the loaded one. It then reopens the form.
    ''' </summary>
    Private Sub btn_RenameScenario_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_RenameScenario.Click
        Dim frmx_SingleSpecies As SingleSpeciesForm
        Dim str_SelectedScenario, str_NewScenario As String

        str_SelectedScenario = Nothing
        If NotOneScenarioSelected(str_SelectedScenario) Then
            Exit Sub
        End If
        If str_SelectedScenario = "Baseline" Then
            MsgExc("Scenario Manager", "You cannot rename the Baseline scenario.")
            Exit Sub
        End If

        str_NewScenario = InputBox("Please enter a new name for your selected scenario.")
        If NewScenarioNameInvalid(str_NewScenario, "Scenario Manager") Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        IO.Directory.Move(LoadSaveBase.GetScenariosPath(str_SelectedScenario), LoadSaveBase.GetScenariosPath(str_NewScenario))
        If CurrentScenario = str_SelectedScenario Then
            CurrentScenario = str_NewScenario
        End If
        frmx_SingleSpecies = New SingleSpeciesForm(m_SSPName)
        frmx_SingleSpecies.Show()
        m_ExitOnClose = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Deletes the selected scenario folders in grid order after a confirmation. The first selected
    ''' row that is Baseline or the loaded scenario shows a message and stops the loop. Folders
    ''' already deleted before that row stay deleted, and later selections are skipped. The lists
    ''' are refreshed in every case.
    ''' </summary>
    Private Sub btn_DeleteScenarios_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_DeleteScenarios.Click
        Dim int_CurrentRow As Integer
        Dim dtab_ScenarioManager As DataTable
        Dim str_Scenario As String

        If MsgNo(Messages.DeleteConfirm("all selected scenarios")) Then
            Exit Sub
        End If

        dtab_ScenarioManager = dg_ScenarioManager.DataSource
        For int_CurrentRow = 0 To dtab_ScenarioManager.Rows.Count - 1
            If dg_ScenarioManager.IsSelected(int_CurrentRow) Then
                str_Scenario = CastFunctions.SafeString(dg_ScenarioManager(int_CurrentRow, 0))
                If str_Scenario = "Baseline" Then
                    MsgExc("Scenario Manager", "You cannot delete the Baseline scenario.")
                    Exit For
                ElseIf str_Scenario = CurrentScenario Then
                    MsgExc("Scenario Manager", "You cannot delete the currently loaded scenario." & vbCrLf & "Please load another scenario before deleting this scenario.")
                    Exit For
                Else
                    IO.Directory.Delete(LoadSaveBase.GetScenariosPath(str_Scenario), True)
                End If
            End If
        Next
        Me.Cursor = Cursors.WaitCursor
        RefreshScenarioLists()
        LoadResults()
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Writes the description in column 2 of every grid row, selected or not, to the scenario named
    ''' in column 0.
    ''' </summary>
    Private Sub btn_SaveDescriptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_SaveDescriptions.Click
        Dim int_CurrentRow As Integer
        Dim dtab_ScenarioManager As DataTable
        Dim str_Scenario, str_PROD As String

        dtab_ScenarioManager = dg_ScenarioManager.DataSource
        For int_CurrentRow = 0 To dtab_ScenarioManager.Rows.Count - 1
            str_PROD = CastFunctions.SafeString(dg_ScenarioManager(int_CurrentRow, 2))
            str_Scenario = CastFunctions.SafeString(dg_ScenarioManager(int_CurrentRow, 0))
            SaveFunctions.SaveScenarios_PROD(str_PROD, str_Scenario)
        Next
    End Sub
#End Region

#Region "Sensitivity Analysis"

    ''' <summary>
    ''' Builds the options grid, passing True only when the first entry of cmbx_CreateSA is chosen.
    ''' </summary>
    Private Sub btn_CreateSA_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_CreateSA.Click
        Dim bool_GridForQx As Boolean

        bool_GridForQx = False
        If cmbx_CreateSA.SelectedIndex = 0 Then
            bool_GridForQx = True
        End If
        dg_SA_Options_Create(bool_GridForQx)
    End Sub

    ''' <summary>
    ''' Validates the project and the options, saves everything, then fills four parallel lists
    ''' through SA_Options_Preview and shows them in the preview grid. This also sets m_SA_Types and
    ''' m_SA_Ages, which generate depends on.
    ''' </summary>
    Private Sub btn_SA_Preview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_SA_Preview.Click
        Dim arrl_Scenarios As ArrayList
        Dim arrl_PRODs As ArrayList
        Dim arrl_Columns As ArrayList
        Dim arrl_Values As ArrayList

        If ProjectInvalid() Then
            Exit Sub
        End If
        If SA_Options_Invalid() Then
            Exit Sub
        End If

        SaveAll()
        arrl_Scenarios = New ArrayList
        arrl_PRODs = New ArrayList
        arrl_Columns = New ArrayList
        arrl_Values = New ArrayList
        SA_Options_Preview(arrl_Scenarios, arrl_PRODs, arrl_Columns, arrl_Values)
        dg_SA_Preview_Create(arrl_Scenarios, arrl_PRODs, arrl_Columns, arrl_Values)
    End Sub

    ''' <summary>
    ''' Creates one scenario per preview row. Preview columns 0 and 1 hold the scenario name and
    ''' description, and each column from index 2 on holds one age/type value. Each value is written
    ''' into the in-memory model grids and then saved into the new scenario. Finally the grids are
    ''' reloaded, which discards the edits made here.
    ''' </summary>
    Private Sub btn_SA_Generate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_SA_Generate.Click
        Dim datb_Preview As DataTable
        Dim int_SAPreviewRowsCounter, int_SATypesColumnsCounter As Integer
        Dim str_Scenario, str_PROD As String
        Dim dgrd_Current As DataGrid
        Dim int_MatrixAge, int_MatrixColumn As Integer
        Dim enmn_SA_Type As SA_Types

        If SA_Preview_Invalid() Then
            Exit Sub
        End If
        ' Saves first so that the copy made by CreateScenarioFromScenario and the reload at the
        ' end both use the current grid contents.
        SaveAll()
        Me.Cursor = Cursors.WaitCursor
        datb_Preview = dg_SA_Preview.DataSource
        For int_SAPreviewRowsCounter = 0 To datb_Preview.Rows.Count - 1
            str_Scenario = CastFunctions.SafeString(dg_SA_Preview(int_SAPreviewRowsCounter, 0))
            str_PROD = CastFunctions.SafeString(dg_SA_Preview(int_SAPreviewRowsCounter, 1))
            CreateScenarioFromScenario(CurrentScenario, str_Scenario, str_PROD)
            ' m_SA_Types and m_SA_Ages are indexed like preview columns 2 and up, so they must
            ' come from the same preview that built the grid.
            For int_SATypesColumnsCounter = 0 To m_SA_Types.Length - 1
                enmn_SA_Type = m_SA_Types(int_SATypesColumnsCounter)
                int_MatrixAge = m_SA_Ages(int_SATypesColumnsCounter)
                dgrd_Current = Nothing
                int_MatrixColumn = 0
                Select Case enmn_SA_Type
                    ' Column 1 of both model grids holds Qx and column 3 of the female grid holds
                    ' the breeding probability, matching the columns read in SA_Options_Preview.
                    Case SA_Types.MaleQx
                        dgrd_Current = dg_ModelMaleData
                        int_MatrixColumn = 1
                    Case SA_Types.FemaleQx
                        dgrd_Current = dg_ModelFemaleData
                        int_MatrixColumn = 1
                    Case SA_Types.FemaleBreed
                        dgrd_Current = dg_ModelFemaleData
                        int_MatrixColumn = 3
                End Select
                ' Edits carry over from one preview row to the next. Each row sets the same cells
                ' again, so every saved scenario gets its own row's values.
                dgrd_Current(int_MatrixAge, int_MatrixColumn) = dg_SA_Preview(int_SAPreviewRowsCounter, int_SATypesColumnsCounter + 2)
            Next
            SaveFunctions.SaveSetup_MMDGRID(dg_ModelMaleData, str_Scenario)
            SaveFunctions.SaveSetup_MFDGRID(dg_ModelFemaleData, str_Scenario)
        Next
        ' Restores the grids from disk after the loop, undoing the per-scenario edits.
        LoadFunctions.LoadSetup_MMDGRID(dg_ModelMaleData)
        LoadFunctions.LoadSetup_MFDGRID(dg_ModelFemaleData)
        RefreshScenarioLists()
        LoadResults()
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Reads the options grid and computes, for each age in the range and each affected table, the
    ''' list of values to test. It then turns every non-empty list into a preview column and fills
    ''' the scenario names and descriptions. Last, it records in m_SA_Types and m_SA_Ages which
    ''' table and age each column belongs to. The Tag of dg_SA_Options selects percent mode;
    ''' otherwise columns 4 to 6 of the options grid are the initial, final and increment values.
    ''' </summary>
    Private Sub SA_Options_Preview(ByVal al_Scenarios As ArrayList, ByVal al_PRODs As ArrayList, ByVal al_Columns As ArrayList, ByVal al_Values As ArrayList)
        Dim int_MinAge, int_MaxAge As Integer
        Dim int_Age, int_AgeCounter As Integer
        Dim arrl_MaleQx(), arrl_FemaleQx(), arrl_FemaleProbBreed() As ArrayList
        Dim dbl_MaleValue, dbl_FemaleValue, dbl_BreedValue, dbl_PercentChange As Double
        Dim dbl_SA_Initial, dbl_SA_Final, dbl_SA_Increment As Double
        Dim str_SA_Scenario_Prefix, str_SA_Sex, str_SA_Change_Type As String
        Dim bool_SA_Percent As Boolean

        bool_SA_Percent = CBool(dg_SA_Options.Tag)
        str_SA_Sex = CastFunctions.SafeString(dg_SA_Options(0, 0))
        int_MinAge = CastFunctions.SafeInteger(dg_SA_Options(0, 1))
        int_MaxAge = CastFunctions.SafeInteger(dg_SA_Options(0, 2))
        str_SA_Change_Type = CastFunctions.SafeString(dg_SA_Options(0, 3))
        str_SA_Scenario_Prefix = tbx_CreateSA.Text

        ' Builds the default prefix when none is typed. Example: Male, Mortality, ages 1 to 3
        ' gives "SA_MaleQx_1-3_". Both sexes give "SA_Qx_1-3_", and breeding gives "SA_PB_1-3_".
        If IsFieldEmpty(str_SA_Scenario_Prefix) Then
            str_SA_Scenario_Prefix = "SA_"
            If str_SA_Change_Type = "Mortality" Then
                If str_SA_Sex <> "Both" Then
                    str_SA_Scenario_Prefix = str_SA_Scenario_Prefix & str_SA_Sex
                End If
                str_SA_Scenario_Prefix = str_SA_Scenario_Prefix & "Qx_"
            Else
                str_SA_Scenario_Prefix = str_SA_Scenario_Prefix & "PB_"
            End If
            str_SA_Scenario_Prefix = str_SA_Scenario_Prefix & int_MinAge & "-" & int_MaxAge & "_"
        End If

        Dim int_CurrentColumnCounter As Integer

        ' Each array has one slot per age class, from 0 to the largest class. A slot stays Nothing
        ' unless a helper assigns it a list.
        ReDim arrl_MaleQx(GetLargestMaleAgeClass()), arrl_FemaleQx(GetLargestFemaleAgeClass()), arrl_FemaleProbBreed(GetLargestFemaleAgeClass())

        If bool_SA_Percent Then
            ' The option is entered in percent. Example: 10 becomes 0.1, so a Qx of 0.2 is tested
            ' at 0.22.
            dbl_PercentChange = CastFunctions.SafeDouble(dg_SA_Options(0, 4)) / 100
            For int_Age = int_MinAge To int_MaxAge
                If str_SA_Change_Type = "Mortality" Then
                    If str_SA_Sex = "Male" Or str_SA_Sex = "Both" Then
                        dbl_MaleValue = CastFunctions.SafeDouble(dg_ModelMaleData(int_Age, 1))
                        SA_UpdatePercent(True, int_Age, dbl_PercentChange, dbl_MaleValue, arrl_MaleQx)
                    End If
                    If str_SA_Sex = "Female" Or str_SA_Sex = "Both" Then
                        dbl_FemaleValue = CastFunctions.SafeDouble(dg_ModelFemaleData(int_Age, 1))
                        SA_UpdatePercent(True, int_Age, dbl_PercentChange, dbl_FemaleValue, arrl_FemaleQx)
                    End If
                Else
                    'sex isn't required since changing breeding probabilities
                    dbl_BreedValue = CastFunctions.SafeDouble(dg_ModelFemaleData(int_Age, 3))
                    SA_UpdatePercent(False, int_Age, dbl_PercentChange, dbl_BreedValue, arrl_FemaleProbBreed)
                End If
            Next
        Else
            dbl_SA_Initial = CastFunctions.SafeDouble(dg_SA_Options(0, 4))
            dbl_SA_Final = CastFunctions.SafeDouble(dg_SA_Options(0, 5))
            dbl_SA_Increment = CastFunctions.SafeDouble(dg_SA_Options(0, 6))
            For int_Age = int_MinAge To int_MaxAge
                If str_SA_Change_Type = "Mortality" Then
                    If str_SA_Sex = "Male" Or str_SA_Sex = "Both" Then
                        SA_UpdateRange(True, int_Age, dbl_SA_Initial, dbl_SA_Final, dbl_SA_Increment, arrl_MaleQx)
                    End If
                    If str_SA_Sex = "Female" Or str_SA_Sex = "Both" Then
                        SA_UpdateRange(True, int_Age, dbl_SA_Initial, dbl_SA_Final, dbl_SA_Increment, arrl_FemaleQx)
                    End If
                Else
                    SA_UpdateRange(False, int_Age, dbl_SA_Initial, dbl_SA_Final, dbl_SA_Increment, arrl_FemaleProbBreed)
                End If
            Next
        End If

        ' A list that exists but is empty is reset to Nothing. The second pass below then skips
        ' it, keeping m_SA_Types and m_SA_Ages aligned with al_Columns.
        For int_AgeCounter = 0 To arrl_MaleQx.Length - 1
            If IsObject(arrl_MaleQx(int_AgeCounter)) Then
                If arrl_MaleQx(int_AgeCounter).Count > 0 Then
                    al_Columns.Add("Male Age " & int_AgeCounter & " Qx")
                    al_Values.Add(arrl_MaleQx(int_AgeCounter))
                    SA_UpdateScenarios(str_SA_Scenario_Prefix, str_SA_Sex, str_SA_Change_Type, int_MinAge, int_MaxAge, bool_SA_Percent, arrl_MaleQx(int_AgeCounter), al_Scenarios, al_PRODs)
                Else
                    arrl_MaleQx(int_AgeCounter) = Nothing
                End If
            End If
        Next

        For int_AgeCounter = 0 To arrl_FemaleQx.Length - 1
            If IsObject(arrl_FemaleQx(int_AgeCounter)) Then
                If arrl_FemaleQx(int_AgeCounter).Count > 0 Then
                    al_Columns.Add("Female Age " & int_AgeCounter & " Qx")
                    al_Values.Add(arrl_FemaleQx(int_AgeCounter))
                    SA_UpdateScenarios(str_SA_Scenario_Prefix, str_SA_Sex, str_SA_Change_Type, int_MinAge, int_MaxAge, bool_SA_Percent, arrl_FemaleQx(int_AgeCounter), al_Scenarios, al_PRODs)
                Else
                    arrl_FemaleQx(int_AgeCounter) = Nothing
                End If
            End If
        Next

        For int_AgeCounter = 0 To arrl_FemaleProbBreed.Length - 1
            If IsObject(arrl_FemaleProbBreed(int_AgeCounter)) Then
                If arrl_FemaleProbBreed(int_AgeCounter).Count > 0 Then
                    al_Columns.Add("Female Age " & int_AgeCounter & " Prob. of Breeding")
                    al_Values.Add(arrl_FemaleProbBreed(int_AgeCounter))
                    SA_UpdateScenarios(str_SA_Scenario_Prefix, str_SA_Sex, str_SA_Change_Type, int_MinAge, int_MaxAge, bool_SA_Percent, arrl_FemaleProbBreed(int_AgeCounter), al_Scenarios, al_PRODs)
                Else
                    arrl_FemaleProbBreed(int_AgeCounter) = Nothing
                End If
            End If
        Next

        ' One type and one age per preview column, filled in the same male, female, breeding order
        ' used to add the columns.
        ReDim m_SA_Types(al_Columns.Count - 1)
        ReDim m_SA_Ages(al_Columns.Count - 1)
        int_CurrentColumnCounter = 0

        For int_AgeCounter = 0 To arrl_MaleQx.Length - 1
            If IsObject(arrl_MaleQx(int_AgeCounter)) Then
                m_SA_Types(int_CurrentColumnCounter) = SA_Types.MaleQx
                m_SA_Ages(int_CurrentColumnCounter) = int_AgeCounter
                int_CurrentColumnCounter += 1
            End If
        Next
        For int_AgeCounter = 0 To arrl_FemaleQx.Length - 1
            If IsObject(arrl_FemaleQx(int_AgeCounter)) Then
                m_SA_Types(int_CurrentColumnCounter) = SA_Types.FemaleQx
                m_SA_Ages(int_CurrentColumnCounter) = int_AgeCounter
                int_CurrentColumnCounter += 1
            End If
        Next
        For int_AgeCounter = 0 To arrl_FemaleProbBreed.Length - 1
            If IsObject(arrl_FemaleProbBreed(int_AgeCounter)) Then
                m_SA_Types(int_CurrentColumnCounter) = SA_Types.FemaleBreed
                m_SA_Ages(int_CurrentColumnCounter) = int_AgeCounter
                int_CurrentColumnCounter += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Applies the percent change to one value, rounds it to 4 decimals, and stores it as a
    ''' one-item list only if it is in range. Qx must lie in [0, 1) and breeding in [0, 1], except
    ''' at the largest female breeding age class, where it must lie in (0, 1]. An out-of-range
    ''' result leaves the slot as it was. Example: 0.95 with +10% gives 1.045 and is dropped.
    ''' </summary>
    Private Sub SA_UpdatePercent(ByVal bool_Qx As Boolean, ByVal i_AgeCounter As Integer, ByVal dbl_PercentChange As Double, ByVal dbl_OriginalValue As Double, ByVal a_Values() As ArrayList)
        Dim dbl_NewValue, dbl_Rounded As Double
        Dim bool_ValidValue As Boolean

        dbl_NewValue = dbl_OriginalValue + dbl_OriginalValue * dbl_PercentChange
        dbl_Rounded = Math.Round(dbl_NewValue, 4)
        bool_ValidValue = False
        If bool_Qx Then
            If dbl_Rounded >= 0 And dbl_Rounded < 1 Then
                bool_ValidValue = True
            End If
        Else
            If i_AgeCounter = GetLargestFemaleBreedAgeClass() Then
                If dbl_Rounded > 0 And dbl_Rounded <= 1 Then
                    bool_ValidValue = True
                End If
            Else
                If dbl_Rounded >= 0 And dbl_Rounded <= 1 Then
                    bool_ValidValue = True
                End If
            End If
        End If
        If bool_ValidValue Then
            Dim arrl_Values As New ArrayList
            arrl_Values.Add(dbl_Rounded)
            a_Values(i_AgeCounter) = arrl_Values
        End If
    End Sub

    ''' <summary>
    ''' Steps from the initial value to the final one by the increment, rounding each step to 4
    ''' decimals before testing it. Example: 0.1 stepped by 0.1 accumulates to 0.30000000000000004,
    ''' which rounds to 0.3, so a final of 0.3 is still included. Qx keeps only values below 1. At
    ''' the largest female breeding age class a 0 is replaced by 0.0001, and other non-positive
    ''' values are dropped. The slot always receives a list, which may be empty.
    ''' </summary>
    Private Sub SA_UpdateRange(ByVal bool_Qx As Boolean, ByVal i_AgeCounter As Integer, ByVal dbl_Initial As Double, ByVal dbl_Final As Double, ByVal dbl_Increment As Double, ByVal a_Values() As ArrayList)
        Dim arrl_Values As New ArrayList
        Dim dbl_Current, dbl_Rounded As Double
        Dim bool_ValidValue As Boolean

        dbl_Current = dbl_Initial
        dbl_Rounded = Math.Round(dbl_Current, 4)
        While dbl_Rounded <= dbl_Final
            bool_ValidValue = False
            If bool_Qx Then
                If dbl_Rounded < 1 Then
                    bool_ValidValue = True
                End If
            Else
                If i_AgeCounter = GetLargestFemaleBreedAgeClass() Then
                    If dbl_Rounded > 0 Then
                        bool_ValidValue = True
                    ElseIf dbl_Rounded = 0 Then
                        arrl_Values.Add(0.0001)
                    End If
                Else
                    bool_ValidValue = True
                End If
            End If
            If bool_ValidValue Then
                arrl_Values.Add(dbl_Rounded)
            End If
            dbl_Current = dbl_Current + dbl_Increment
            dbl_Rounded = Math.Round(dbl_Current, 4)
        End While
        a_Values(i_AgeCounter) = arrl_Values
    End Sub

    ''' <summary>
    ''' Adds scenario names and descriptions for one value list. The description reads like "Male
    ''' Mortality for age class 1 to 3 was changed to 0.2". Both sexes read "Both Male and Female
    ''' Mortality ...", and percent mode uses "by" instead of "to".
    ''' </summary>
    Private Sub SA_UpdateScenarios(ByVal str_ScenarioPrefix As String, ByVal str_Sex As String, ByVal str_ChangeType As String, ByVal i_MinAge As Integer, ByVal i_MaxAge As Integer, ByVal bool_Percent As Boolean, ByVal al_Values As ArrayList, ByVal al_Scenarios As ArrayList, ByVal al_PRODs As ArrayList)
        Dim str_PROD_Prefix, str_Value, str_Scenario_Change As String
        Dim dbl_PercentChange As Double

        str_PROD_Prefix = str_Sex & " "
        If str_Sex = "Both" Then
            str_PROD_Prefix = str_PROD_Prefix & "Male and Female "
        End If
        str_PROD_Prefix = str_PROD_Prefix & str_ChangeType & " "
        str_PROD_Prefix = str_PROD_Prefix & "for age class "
        If i_MinAge = i_MaxAge Then
            str_PROD_Prefix = str_PROD_Prefix & i_MinAge & " "
        Else
            str_PROD_Prefix = str_PROD_Prefix & i_MinAge & " to " & i_MaxAge & " "
        End If
        str_PROD_Prefix = str_PROD_Prefix & "was changed "
        If bool_Percent Then
            str_PROD_Prefix = str_PROD_Prefix & "by "
        Else
            str_PROD_Prefix = str_PROD_Prefix & "to "
        End If

        If bool_Percent Then
            ' Percent mode produces a single scenario for the whole analysis, added only on the
            ' first call. Example: 10 gives the suffix "+10%" and -5 gives "-5%".
            If al_Scenarios.Count = 0 Then
                dbl_PercentChange = CastFunctions.SafeDouble(dg_SA_Options(0, 4))
                If dbl_PercentChange > 0 Then
                    str_Scenario_Change = "+" & dbl_PercentChange & "%"
                Else
                    str_Scenario_Change = dbl_PercentChange & "%"
                End If
                al_Scenarios.Add(str_ScenarioPrefix & str_Scenario_Change)
                al_PRODs.Add(str_PROD_Prefix & str_Scenario_Change)
            End If
        Else
            ' Adds scenarios only for list positions beyond those already added, so the total
            ' equals the longest value list. Example: male {0.1, 0.2, 0.3} and then female {0.1,
            ' 0.2} give three scenarios, named after the male values.
            While (al_Values.Count > al_Scenarios.Count)
                str_Value = CStr(al_Values(al_Scenarios.Count))
                al_Scenarios.Add(str_ScenarioPrefix & str_Value)
                al_PRODs.Add(str_PROD_Prefix & str_Value)
            End While
        End If
    End Sub

    ''' <summary>
    ''' Runs the project checks in a fixed order and returns True at the first one that fails. Later
    ''' checks are not run after a failure.
    ''' </summary>
    Private Function ProjectInvalid() As Boolean
        If ModelMaleDataInvalid() Then Return True
        If ModelFemaleDataInvalid() Then Return True
        If ModelOffspringInvalid() Then Return True
        If AgeClassInvalid() Then Return True
        If BIOLOGYInvalid() Then Return True
        If SETTINGSInvalid() Then Return True
        If OPTIONSInvalid() Then Return True
        If TPSInvalid() Then Return True
        If GeneticManagementInvalid() Then Return True
        If ImportExportInvalid() Then Return True
        If CatastrophesInvalid(True) Then Return True
        If InbreedingInvalid(True) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Walks the male rows in age order. Before the first Qx of 1, every value must lie in [0, 1].
    ''' After it, every value must be exactly 0, and at least one 1 must exist. Example: 0.2, 0.5,
    ''' 1, 0 passes; 0.2, 1, 0.3 fails; 0.2, 0.5 fails.
    ''' </summary>
    Private Function ModelMaleDataInvalid() As Boolean
        Dim dtab_ModelMale As DataTable
        Dim int_CurrentAge As Integer
        Dim dbl_MaleQx As Double
        Dim bool_MaleQxOneFound As Boolean

        dtab_ModelMale = dg_ModelMaleData.DataSource
        bool_MaleQxOneFound = False
        For int_CurrentAge = 0 To dtab_ModelMale.Rows.Count - 1
            dbl_MaleQx = CastFunctions.SafeDouble(dg_ModelMaleData(int_CurrentAge, 1))
            If bool_MaleQxOneFound Then
                If dbl_MaleQx <> 0 Then
                    MsgExc("Male Data Table", Messages.QxAlready1)
                    Return True
                End If
            ElseIf dbl_MaleQx = 1 Then
                bool_MaleQxOneFound = True
            ElseIf dbl_MaleQx < 0 Or dbl_MaleQx > 1 Then
                MsgExc("Male Data Table", Messages.BetweenZeroAndOne("Qx"))
                Return True
            End If
        Next
        If Not bool_MaleQxOneFound Then
            MsgExc("Male Data Table", Messages.Qx1Missing)
            Return True
        End If
        Return False
    End Function

#End Region

End Class
