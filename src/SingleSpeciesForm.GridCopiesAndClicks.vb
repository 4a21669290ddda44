' Copies rows from the form's data grids into caller-supplied parallel lists or into model grids,
' positions drop-down editors over grid cells, and handles the menu and toolbar clicks that move
' between tab pages. Each grid's Scroll, Resize, CurrentCellChanged and Paint events call one
' Position method, which either lays that grid's combo box over the current cell through
' ComboBoxDisplay or hides it. Navigation runs top-down: each tab control's Tag stores the toolbar
' button last chosen on it, and a parent's Navigate method passes that stored button to the
' child's Navigate method, so returning to a tab reopens the same sub-page. Every Navigate method
' unchecks all of its buttons and clears the notes and help text before it checks the chosen
' button and fills in that page's notes and help.
Partial Friend NotInheritable Class SingleSpeciesForm
    Inherits System.Windows.Forms.Form
    Implements IGraph
    Implements IProgressBar

    '*****************************************************************************************************
    ' This screen allows the user to manage the single-species data for a species. 
    ' All data entry/processing is done through this form.
    '
    ' Form ONLY calls methods within a SingleSpeciesData-derived object (there should be no data access)
    '*****************************************************************************************************

#Region " Copy Grid Contents "

    ''' <summary>
    ''' Appends one entry per row of the unknown-age grid to each of the eight lists, so index i in
    ''' every list describes the same individual. Age is written as the literal "UNK", and grid
    ''' columns 4 and 5 are not read; the Inst, Sire and Dam entries come from columns 6, 7 and 8.
    ''' The lists belong to the caller and are only grown, never cleared, so any entries already in
    ''' them stay ahead of these. With an empty table the loop runs zero times and the lists are
    ''' unchanged.
    ''' </summary>
    Private Sub dg_UnknownAge_Copy(ByVal al_RemovedID As ArrayList, _
                                             ByVal al_RemovedSex As ArrayList, _
                                             ByVal al_RemovedKI As ArrayList, _
                                             ByVal al_RemovedMK As ArrayList, _
                                             ByVal al_RemovedAge As ArrayList, _
                                             ByVal al_RemovedInst As ArrayList, _
                                             ByVal al_RemovedSire As ArrayList, _
                                             ByVal al_RemovedDam As ArrayList)

        Dim dt_Current As DataTable = dg_UnknownAge.DataSource

        ' The row count comes from the bound DataTable, while the values themselves are read
        ' through the grid's Item indexer by row and column number.
        For r_src As Integer = 0 To dt_Current.Rows.Count - 1

            ' Debug-only check that this row's ID, taken as a string, is not already in the ID
            ' list, for example from an earlier copy into the same lists.
            GlobalFunctions.DebugAssert(al_RemovedID.IndexOf(CastFunctions.SafeString(dg_UnknownAge.Item(r_src, 0))) < 0)

            al_RemovedID.Add(dg_UnknownAge.Item(r_src, 0))
            al_RemovedSex.Add(dg_UnknownAge.Item(r_src, 1))
            al_RemovedKI.Add(dg_UnknownAge.Item(r_src, 2))
            al_RemovedMK.Add(dg_UnknownAge.Item(r_src, 3))
            al_RemovedAge.Add("UNK")
            al_RemovedInst.Add(dg_UnknownAge.Item(r_src, 6))
            al_RemovedSire.Add(dg_UnknownAge.Item(r_src, 7))
            al_RemovedDam.Add(dg_UnknownAge.Item(r_src, 8))
        Next

    End Sub

    ''' <summary>
    ''' Follows the same pattern as the unknown-age copy, but for the unknown-sex grid. Sex is
    ''' written as "UNK" and grid column 1 is not read. The KI, MK, Age, Inst, Sire and Dam entries
    ''' come from columns 2 through 7 in that order, one column lower than their unknown-age
    ''' counterparts from Inst onward. Entries stay index-aligned across all eight lists.
    ''' </summary>
    Private Sub dg_UnknownSex_Copy(ByVal al_RemovedID As ArrayList, _
                                             ByVal al_RemovedSex As ArrayList, _
                                             ByVal al_RemovedKI As ArrayList, _
                                             ByVal al_RemovedMK As ArrayList, _
                                             ByVal al_RemovedAge As ArrayList, _
                                             ByVal al_RemovedInst As ArrayList, _
                                             ByVal al_RemovedSire As ArrayList, _
                                             ByVal al_RemovedDam As ArrayList)

        Dim dt_Current As DataTable = dg_UnknownSex.DataSource

        For r_src As Integer = 0 To dt_Current.Rows.Count - 1

            GlobalFunctions.DebugAssert(al_RemovedID.IndexOf(CastFunctions.SafeString(dg_UnknownSex.Item(r_src, 0))) < 0)

            al_RemovedID.Add(dg_UnknownSex.Item(r_src, 0))
            al_RemovedSex.Add("UNK")
            al_RemovedKI.Add(dg_UnknownSex.Item(r_src, 2))
            al_RemovedMK.Add(dg_UnknownSex.Item(r_src, 3))
            al_RemovedAge.Add(dg_UnknownSex.Item(r_src, 4))
            al_RemovedInst.Add(dg_UnknownSex.Item(r_src, 5))
            al_RemovedSire.Add(dg_UnknownSex.Item(r_src, 6))
            al_RemovedDam.Add(dg_UnknownSex.Item(r_src, 7))
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds the model male grid and then fills it from the actual male grid. The create call is
    ''' given one less than the source row count, so a 10-row source passes 9. Create runs before
    ''' Copy, so Copy writes into the freshly built model grid rather than the previous one. The
    ''' copy is made with arguments 1 and 4, matching the female copy.
    ''' </summary>
    Private Sub dg_ActualMaleData_Copy()

        Dim dt_Src As DataTable = dg_ActualMaleData.DataSource

        dg_ModelMaleData_Create(dt_Src.Rows.Count - 1)

        GridFunctions.Copy(1, _
            4, _
            dg_ActualMaleData, _
            dg_ModelMaleData)

    End Sub

    ''' <summary>
    ''' Performs the same create-then-copy sequence as the male copy, from the actual female grid
    ''' into the model female grid. It also passes one less than the row count and uses copy
    ''' arguments 1 and 4.
    ''' </summary>
    Private Sub dg_ActualFemaleData_Copy()

        Dim dt_Src As DataTable = dg_ActualFemaleData.DataSource

        dg_ModelFemaleData_Create(dt_Src.Rows.Count - 1)

        GridFunctions.Copy(1, _
            4, _
            dg_ActualFemaleData, _
            dg_ModelFemaleData)

    End Sub

    ''' <summary>
    ''' Applies the create-then-copy sequence to the offspring tables, but with copy arguments 0 and
    ''' 1 instead of the 1 and 4 used for the sex tables.
    ''' </summary>
    Private Sub dg_ActualOffspring_Copy()

        Dim dt_Src As DataTable = dg_ActualOffspring.DataSource

        dg_ModelOffspring_Create(dt_Src.Rows.Count - 1)

        GridFunctions.Copy(0, 1, dg_ActualOffspring, dg_ModelOffspring)

    End Sub

    ''' <summary>
    ''' The pyramid create call takes an extra 0 and names dg_AgePyramidGraph as the grid to build.
    ''' The actual pyramid grid is then copied into it with arguments 1 and 2.
    ''' </summary>
    Private Sub dg_AgePyramid_Copy()

        Dim dt_Src As DataTable = dg_AgePyramid.DataSource

        dg_AgePyramid_Create(dt_Src.Rows.Count - 1, 0, dg_AgePyramidGraph)

        GridFunctions.Copy(1, 2, dg_AgePyramid, dg_AgePyramidGraph)

    End Sub

#End Region
    
#Region "Combobox Display"

    'gets the coordinates of a selected cell and populates and positions the appropriate cmbx in the dg
    Private Shared Sub ComboBoxDisplay(ByVal cmbx As ComboBox, ByVal dg As DataGrid)
        'display in the currently selected cell
        cmbx.Visible = True
        ' The bounds are read afresh on every call, so after a scroll or resize the box follows
        ' the cell. Only the width and position are matched; the box keeps its own height.
        cmbx.Width = dg.GetCurrentCellBounds.Width
        cmbx.Left = dg.GetCurrentCellBounds.Left
        cmbx.Top = dg.GetCurrentCellBounds.Top
        ' The box shows the cell's current value. SafeString is used so an empty or DBNull cell
        ' gives text rather than an error. Mono keeps the last pick selected when Text is not in
        ' the list, so picking it again raised no SelectedIndexChanged; with Text set while the
        ' list is empty, nothing is selected (as on Windows) and no event writes into the cell.
        Dim obj_Items(cmbx.Items.Count - 1) As Object
        ' When the list is empty, the array is declared with an upper bound of -1, which gives it
        ' zero length. The copy, clear and AddRange then change nothing beyond setting Text.
        cmbx.Items.CopyTo(obj_Items, 0)
        cmbx.Items.Clear()
        cmbx.Text = CastFunctions.SafeString(dg(dg.CurrentCell))
        ' Restoring the saved items after Text is set keeps the list contents and their order
        ' unchanged for the user's next pick.
        cmbx.Items.AddRange(obj_Items)
    End Sub

    ''' <summary>
    ''' Shows cmbx_Included over the current cell only when the grid has a bound table with at least
    ''' one row and the current cell is in column 1 of an existing row; every other case falls
    ''' through to the hide at the end. A current row number at or past Rows.Count fails the row
    ''' test. For example, with 3 rows, row 3 hides the box.
    ''' </summary>
    Private Sub dg_Included_Position()
        ' The DataSource is only cast to a DataTable and inspected when IsObject accepts it, so an
        ' unbound grid goes straight to the hide.
        If GlobalFunctions.IsObject(dg_Included.DataSource) Then
            Dim dt_Src As DataTable = dg_Included.DataSource
            If dt_Src.Rows.Count > 0 Then
                Dim dgc_Current As DataGridCell = dg_Included.CurrentCell
                If dgc_Current.RowNumber < dt_Src.Rows.Count And dg_Included.CurrentCell.ColumnNumber = 1 Then
                    ComboBoxDisplay(cmbx_Included, dg_Included)
                    ' Leaving here skips the final line, which would otherwise hide the box that
                    ' was just shown.
                    Exit Sub
                End If
            End If
        End If
        cmbx_Included.Visible = False
    End Sub
    ''' <summary>
    ''' Scrolling, resizing and changing cells all move or replace the current cell's bounds, so
    ''' each of them re-runs the positioning.
    ''' </summary>
    Private Sub dg_Included_Position(ByVal sender As Object, ByVal e As EventArgs) Handles dg_Included.Scroll, dg_Included.Resize, dg_Included.CurrentCellChanged
        dg_Included_Position()
    End Sub
    
    ''' <summary>
    ''' Repositioning on every paint keeps the box aligned after any redraw the other three events
    ''' do not cover. The check therefore runs on each repaint of the grid.
    ''' </summary>
    Private Sub dg_Included_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles dg_Included.Paint
        dg_Included_Position()
    End Sub

    ''' <summary>
    ''' Uses the same rules as dg_Included_Position, for column 1 of the excluded grid and its own
    ''' combo box.
    ''' </summary>
    Private Sub dg_Excluded_Position()
        If GlobalFunctions.IsObject(dg_Excluded.DataSource) Then
            Dim dt_Src As DataTable = dg_Excluded.DataSource
            If dt_Src.Rows.Count > 0 Then
                Dim dgc_Current As DataGridCell = dg_Excluded.CurrentCell
                If dgc_Current.RowNumber < dt_Src.Rows.Count And dg_Excluded.CurrentCell.ColumnNumber = 1 Then
                    ComboBoxDisplay(cmbx_Excluded, dg_Excluded)
                    Exit Sub
                End If
            End If
        End If
        cmbx_Excluded.Visible = False
    End Sub
    ''' <summary>
    ''' Wires the excluded grid's scroll, resize and cell-change events to the same positioning.
    ''' </summary>
    Private Sub dg_Excluded_Position(ByVal sender As Object, ByVal e As EventArgs) Handles dg_Excluded.Scroll, dg_Excluded.Resize, dg_Excluded.CurrentCellChanged
        dg_Excluded_Position()
    End Sub
    
    Private Sub dg_Excluded_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles dg_Excluded.Paint
        dg_Excluded_Position()
    End Sub

    ''' <summary>
    ''' Uses the same rules as dg_Included_Position, for column 1 of the unknown-sex grid.
    ''' </summary>
    Private Sub dg_UnknownSex_Position()
        If GlobalFunctions.IsObject(dg_UnknownSex.DataSource) Then
            Dim dt_Src As DataTable = dg_UnknownSex.DataSource
            If dt_Src.Rows.Count > 0 Then
                Dim dgc_Current As DataGridCell = dg_UnknownSex.CurrentCell
                If dgc_Current.RowNumber < dt_Src.Rows.Count And dg_UnknownSex.CurrentCell.ColumnNumber = 1 Then
                    ComboBoxDisplay(cmbx_UnknownSex, dg_UnknownSex)
                    Exit Sub
                End If
            End If
        End If
        cmbx_UnknownSex.Visible = False
    End Sub
    Private Sub dg_UnknownSex_Position(ByVal sender As Object, ByVal e As EventArgs) Handles dg_UnknownSex.Scroll, dg_UnknownSex.Resize, dg_UnknownSex.CurrentCellChanged
        dg_UnknownSex_Position()
    End Sub
    
    Private Sub dg_UnknownSex_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles dg_UnknownSex.Paint
        dg_UnknownSex_Position()
    End Sub

    ''' <summary>
    ''' Uses the same rules as the other single-box grids, but the box appears only over column 3 of
    ''' the model male grid.
    ''' </summary>
    Private Sub dg_ModelMaleData_Position()
        If GlobalFunctions.IsObject(dg_ModelMaleData.DataSource) Then
            Dim dt_Src As DataTable = dg_ModelMaleData.DataSource
            If dt_Src.Rows.Count > 0 Then
                Dim dgc_Current As DataGridCell = dg_ModelMaleData.CurrentCell
                If dgc_Current.RowNumber < dt_Src.Rows.Count And dg_ModelMaleData.CurrentCell.ColumnNumber = 3 Then
                    ComboBoxDisplay(cmbx_ModelMaleData, dg_ModelMaleData)
                    Exit Sub
                End If
            End If
        End If
        cmbx_ModelMaleData.Visible = False
    End Sub
    Private Sub dg_ModelMaleData_Position(ByVal sender As Object, ByVal e As EventArgs) Handles dg_ModelMaleData.Scroll, dg_ModelMaleData.Resize, dg_ModelMaleData.CurrentCellChanged
        dg_ModelMaleData_Position()
    End Sub
    
    Private Sub dg_ModelMaleData_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles dg_ModelMaleData.Paint
        dg_ModelMaleData_Position()
    End Sub

    ''' <summary>
    ''' Three combo boxes share this grid, one each for columns 1, 2 and 4. Before one is shown, the
    ''' other two are hidden, so at most one is visible at a time. Columns 0 and 3, any column past
    ''' 4, a row at or past Rows.Count, and an empty or unbound grid all hide all three.
    ''' </summary>
    Private Sub dg_ImportExport_Position()
        If GlobalFunctions.IsObject(dg_ImportExport.DataSource) Then
            Dim dt_Src As DataTable = dg_ImportExport.DataSource
            If dt_Src.Rows.Count > 0 Then
                If dg_ImportExport.CurrentCell.RowNumber < dt_Src.Rows.Count And dg_ImportExport.CurrentCell.ColumnNumber = 1 Then
                    cmbx_ImportExport2.Visible = False
                    cmbx_ImportExport3.Visible = False
                    ComboBoxDisplay(cmbx_ImportExport1, dg_ImportExport)
                    Exit Sub
                ElseIf dg_ImportExport.CurrentCell.RowNumber < dt_Src.Rows.Count And dg_ImportExport.CurrentCell.ColumnNumber = 2 Then
                    cmbx_ImportExport1.Visible = False
                    cmbx_ImportExport3.Visible = False
                    ComboBoxDisplay(cmbx_ImportExport2, dg_ImportExport)
                    Exit Sub
                ElseIf dg_ImportExport.CurrentCell.RowNumber < dt_Src.Rows.Count And dg_ImportExport.CurrentCell.ColumnNumber = 4 Then
                    cmbx_ImportExport1.Visible = False
                    cmbx_ImportExport2.Visible = False
                    ComboBoxDisplay(cmbx_ImportExport3, dg_ImportExport)
                    Exit Sub
                End If
            End If
        End If
        cmbx_ImportExport1.Visible = False
        cmbx_ImportExport2.Visible = False
        cmbx_ImportExport3.Visible = False
    End Sub
    Private Sub dg_ImportExport_Position(ByVal sender As Object, ByVal e As EventArgs) Handles dg_ImportExport.Scroll, dg_ImportExport.Resize, dg_ImportExport.CurrentCellChanged
        dg_ImportExport_Position()
    End Sub
    Private Sub dg_ImportExport_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles dg_ImportExport.Paint
        dg_ImportExport_Position()
    End Sub

    ''' <summary>
    ''' Two boxes share this grid: cmbx_Catastrophes1 for column 2 and cmbx_Catastrophes2 for column
    ''' 7. Showing one hides the other, and any other cell hides both.
    ''' </summary>
    Private Sub dg_Catastrophes_Position()
        If GlobalFunctions.IsObject(dg_Catastrophes.DataSource) Then
            Dim dt_Src As DataTable = dg_Catastrophes.DataSource
            If dt_Src.Rows.Count > 0 Then
                If dg_Catastrophes.CurrentCell.RowNumber < dt_Src.Rows.Count And dg_Catastrophes.CurrentCell.ColumnNumber = 2 Then
                    cmbx_Catastrophes2.Visible = False
                    ComboBoxDisplay(cmbx_Catastrophes1, dg_Catastrophes)
                    Exit Sub
                ElseIf dg_Catastrophes.CurrentCell.RowNumber < dt_Src.Rows.Count And dg_Catastrophes.CurrentCell.ColumnNumber = 7 Then
                    cmbx_Catastrophes1.Visible = False
                    ComboBoxDisplay(cmbx_Catastrophes2, dg_Catastrophes)
                    Exit Sub
                End If
            End If
        End If
        cmbx_Catastrophes1.Visible = False
        cmbx_Catastrophes2.Visible = False
    End Sub
    Private Sub dg_Catastrophes_Position(ByVal sender As Object, ByVal e As EventArgs) Handles dg_Catastrophes.Scroll, dg_Catastrophes.Resize, dg_Catastrophes.CurrentCellChanged
        dg_Catastrophes_Position()
    End Sub
    Private Sub dg_Catastrophes_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles dg_Catastrophes.Paint
        dg_Catastrophes_Position()
    End Sub

    ''' <summary>
    ''' Uses the same two-box layout as the catastrophes grid, on columns 2 and 7 of the inbreeding
    ''' grid.
    ''' </summary>
    Private Sub dg_Inbreeding_Position()
        If GlobalFunctions.IsObject(dg_Inbreeding.DataSource) Then
            Dim dt_Src As DataTable = dg_Inbreeding.DataSource
            If dt_Src.Rows.Count > 0 Then
                If dg_Inbreeding.CurrentCell.RowNumber < dt_Src.Rows.Count And dg_Inbreeding.CurrentCell.ColumnNumber = 2 Then
                    cmbx_Inbreeding2.Visible = False
                    ComboBoxDisplay(cmbx_Inbreeding1, dg_Inbreeding)
                    Exit Sub
                ElseIf dg_Inbreeding.CurrentCell.RowNumber < dt_Src.Rows.Count And dg_Inbreeding.CurrentCell.ColumnNumber = 7 Then
                    cmbx_Inbreeding1.Visible = False
                    ComboBoxDisplay(cmbx_Inbreeding2, dg_Inbreeding)
                    Exit Sub
                End If
            End If
        End If
        cmbx_Inbreeding1.Visible = False
        cmbx_Inbreeding2.Visible = False
    End Sub
    Private Sub dg_Inbreeding_Position(ByVal sender As Object, ByVal e As EventArgs) Handles dg_Inbreeding.Scroll, dg_Inbreeding.Resize, dg_Inbreeding.CurrentCellChanged
        dg_Inbreeding_Position()
    End Sub
    Private Sub dg_Inbreeding_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles dg_Inbreeding.Paint
        dg_Inbreeding_Position()
    End Sub

    ''' <summary>
    ''' Uses the same two-box layout, here on columns 0 and 3 of the options grid.
    ''' </summary>
    Private Sub dg_SA_Options_Position()
        If GlobalFunctions.IsObject(dg_SA_Options.DataSource) Then
            Dim dt_Src As DataTable = dg_SA_Options.DataSource
            If dt_Src.Rows.Count > 0 Then
                If dg_SA_Options.CurrentCell.RowNumber < dt_Src.Rows.Count And dg_SA_Options.CurrentCell.ColumnNumber = 0 Then
                    cmbx_SA_Options2.Visible = False
                    ComboBoxDisplay(cmbx_SA_Options1, dg_SA_Options)
                    Exit Sub
                ElseIf dg_SA_Options.CurrentCell.RowNumber < dt_Src.Rows.Count And dg_SA_Options.CurrentCell.ColumnNumber = 3 Then
                    cmbx_SA_Options1.Visible = False
                    ComboBoxDisplay(cmbx_SA_Options2, dg_SA_Options)
                    Exit Sub
                End If
            End If
        End If
        cmbx_SA_Options1.Visible = False
        cmbx_SA_Options2.Visible = False
    End Sub
    Private Sub dg_SA_Options_Position(ByVal sender As Object, ByVal e As EventArgs) Handles dg_SA_Options.Scroll, dg_SA_Options.Resize, dg_SA_Options.CurrentCellChanged
        dg_SA_Options_Position()
    End Sub
    Private Sub dg_SA_Options_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles dg_SA_Options.Paint
        dg_SA_Options_Position()
    End Sub

#End Region

#Region " Standard Panel - Clicked events "

    ''' <summary>
    ''' Creating a project takes the same path as opening one: both show SetupForm and close this
    ''' form.
    ''' </summary>
    Private Sub tsmi_FileCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmi_FileCreate.Click
        'calls tsmi_FileOpen_Click
        tsmi_FileOpen_Click(sender, e)

    End Sub

    Private Sub tsmi_FileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmi_FileOpen.Click

        'OK, so what we do here is create the setupForm.
        Dim sf As New SetupForm()
        ' Show returns at once, so the lines below run as soon as the setup form appears.
        sf.Show()

        ' The flag is cleared before Close, so it already holds False while this form's closing
        ' runs. The Exit menu item closes without changing it.
        m_ExitOnClose = False
        Me.Close()

    End Sub

    Private Sub tsmi_FileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmi_FileSave.Click

        ' The menu save asks for confirmation first, whereas the toolbar Save button in
        ' ts_Main_ItemClicked calls SaveAll directly.
        If MessageFunctions.MsgYes(Messages.SaveProject) Then
            SaveAll()
        End If

    End Sub

    Private Sub tsmi_FileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmi_FileExit.Click

        ' Only a Yes answer shows the thank-you message and closes the form; any other answer
        ' leaves everything as it was.
        If MessageFunctions.MsgYes(Messages.ExitZooRisk) Then

            MessageFunctions.MsgInf(Nothing, Messages.ThankYou)

            Me.Close()

        End If

    End Sub

    Private Sub tsmi_HelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmi_HelpAbout.Click

        ' Both Help items hand off to GlobalFunctions and do not change this form's state.
        GlobalFunctions.LaunchAbout()

    End Sub

    Private Sub tsmi_HelpManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmi_HelpManual.Click

        GlobalFunctions.LaunchHelp()

    End Sub

#End Region

#Region " Main Tab - Clicked events "

    ''' <summary>
    ''' Only ToolStripButton clicks are acted on; other kinds of item on the strip are ignored. The
    ''' Save button saves in place without changing the page, and every other button is passed on as
    ''' a navigation target.
    ''' </summary>
    Private Sub ts_Main_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts_Main.ItemClicked

        If TypeOf e.ClickedItem Is ToolStripButton Then

            If e.ClickedItem Is tsb_Save Then

                SaveAll()

            Else

                tct_Main_Navigate(e.ClickedItem)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Selects the main tab that matches the clicked button and records that button in
    ''' tct_Main.Tag. Run and Clipboard have no sub-pages, so their notes and help are set here.
    ''' Data Entry, Results and Scenario Manager instead hand their own Tag to the child Navigate
    ''' method, which restores the sub-page last shown there and sets the notes and help itself. An
    ''' item that matches no branch leaves every button unchecked, the notes and help empty, and the
    ''' selected tab as it was.
    ''' </summary>
    Private Sub tct_Main_Navigate(ByVal item As ToolStripItem)

        tsb_DataEntry.Checked = False
        tsb_Run.Checked = False
        tsb_Results.Checked = False
        tsb_Clipboard.Checked = False
        tsb_ScenarioManager.Checked = False

        ' Notes and help are cleared before any branch, so text from the previous page never
        ' carries over, even when no branch matches.
        NotesClear()
        tbx_Help.Clear()

        If item Is tsb_DataEntry Then

            tsb_DataEntry.Checked = True
            tct_Main.SelectedTab = tpg_DataEntry
            tct_Main.Tag = tsb_DataEntry

            ' tct_DataEntry.Tag holds the data-entry button chosen last; when it is Nothing, the
            ' child method shows the load page.
            tct_DataEntry_Navigate(tct_DataEntry.Tag)

        ElseIf item Is tsb_Run Then

            tsb_Run.Checked = True
            tct_Main.SelectedTab = tpg_Run
            tct_Main.Tag = tsb_Run

            ' NotesManage is called with a key string, and each page passes its own key, so notes
            ' are kept apart per page.
            NotesManage("RUN_NOTES")


            tbx_Help.Text = "On this screen you can run different types of simulations.  " & _
                            "Deterministic Simulations will not simulate any randomness (stochasticity) in population dynamics or make any genetic calculations.  " & _
                            "Stochastic Simulations will use the settings and studbook data from your current scenario to project future population dynamics.  " & _
                            "Risk Simulations will evaluate the risk level of your current scenario based on the five risk tests.  " & _
                            "Resilience simulations will evaluate how resilient your population is."

        ElseIf item Is tsb_Results Then

            tsb_Results.Checked = True
            tct_Main.SelectedTab = tpg_Results
            tct_Main.Tag = tsb_Results

            ' The stored Results button reopens the results sub-page last viewed.
            tct_Results_Navigate(tct_Results.Tag)

        ElseIf item Is tsb_Clipboard Then

            tsb_Clipboard.Checked = True
            tct_Main.SelectedTab = tpg_Clipboard
            tct_Main.Tag = tsb_Clipboard

            NotesManage("CLIPBOARD_NOTES")

        ElseIf item Is tsb_ScenarioManager Then

            tsb_ScenarioManager.Checked = True
            tct_Main.SelectedTab = tpg_ScenarioManager
            tct_Main.Tag = tsb_ScenarioManager

            ' The stored Scenario Manager button is passed on in the same way.
            tct_ScenarioManager_Navigate(tct_ScenarioManager.Tag)

        End If

    End Sub

#End Region

#Region " Data Entry Tab - Clicked events "

    ''' <summary>
    ''' Items that are not buttons are ignored, as on the main strip.
    ''' </summary>
    Private Sub ts_DataEntry_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts_DataEntry.ItemClicked

        If TypeOf e.ClickedItem Is ToolStripButton Then

            tct_DataEntry_Navigate(e.ClickedItem)

        End If

    End Sub

    ''' <summary>
    ''' Nothing is a valid input here: it selects the load page and resets the Tag to Nothing, so a
    ''' later return to Data Entry shows the load page again. For Living Population, Data Tables and
    ''' Model Parameters, the stored Tag of that child tab control is passed on, so its last
    ''' sub-page reopens. The extraction page has no child and sets its notes and help directly.
    ''' </summary>
    Private Sub tct_DataEntry_Navigate(ByVal item As ToolStripItem)

        tsb_StudbookExtraction.Checked = False
        tsb_LivingPopulation.Checked = False
        tsb_DataTables.Checked = False
        tsb_ModelParameters.Checked = False

        NotesClear()
        tbx_Help.Clear()

        If item Is Nothing Then

            tct_DataEntry.SelectedTab = tpg_Load
            tct_DataEntry.Tag = Nothing

        ElseIf item Is tsb_StudbookExtraction Then

            tsb_StudbookExtraction.Checked = True
            tct_DataEntry.SelectedTab = tpg_StudbookExtraction
            tct_DataEntry.Tag = tsb_StudbookExtraction

            NotesManage("EXTRACT_NOTES")

            tbx_Help.Text = "See the manual for detailed instructions."

        ElseIf item Is tsb_LivingPopulation Then

            tsb_LivingPopulation.Checked = True
            tct_DataEntry.SelectedTab = tpg_LivingPopulation
            tct_DataEntry.Tag = tsb_LivingPopulation

            tct_LivingPopulation_Navigate(tct_LivingPopulation.Tag)

        ElseIf item Is tsb_DataTables Then

            tsb_DataTables.Checked = True
            tct_DataEntry.SelectedTab = tpg_DataTables
            tct_DataEntry.Tag = tsb_DataTables

            tct_DataTables_Navigate(tct_DataTables.Tag)

        ElseIf item Is tsb_ModelParameters Then

            tsb_ModelParameters.Checked = True
            tct_DataEntry.SelectedTab = tpg_ModelParameters
            tct_DataEntry.Tag = tsb_ModelParameters

            tct_ModelParameters_Navigate(tct_ModelParameters.Tag)

        End If

    End Sub

#End Region

#Region " Living Population Tab - Clicked events "

    ''' <summary>
    ''' Only button clicks navigate, as on the parent strips.
    ''' </summary>
    Private Sub ts_LivingPopulation_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts_LivingPopulation.ItemClicked

        If TypeOf e.ClickedItem Is ToolStripButton Then

            tct_LivingPopulation_Navigate(e.ClickedItem)

        End If

    End Sub

    ''' <summary>
    ''' Each branch checks its button, selects its page, stores the button in the Tag so it can be
    ''' restored later, and loads that page's notes key and help text. When called with Nothing or
    ''' an unlisted item, no branch matches, so nothing is checked, the notes and help stay empty,
    ''' and the selected page does not change.
    ''' </summary>
    Private Sub tct_LivingPopulation_Navigate(ByVal item As ToolStripItem)

        tsb_IdsWithKnownAges.Checked = False
        tsb_IdsWithUnknownAges.Checked = False
        tsb_IdsWithUnknownSex.Checked = False

        NotesClear()
        tbx_Help.Clear()

        If item Is tsb_IdsWithKnownAges Then

            tsb_IdsWithKnownAges.Checked = True
            tct_LivingPopulation.SelectedTab = tpg_IdsWithKnownAges
            tct_LivingPopulation.Tag = tsb_IdsWithKnownAges

            NotesManage("INCLUDED_NOTES")

            tbx_Help.Text = "These tables include all individuals in your living population " & _
                            "based on your studbook extraction.  " & _
                            "In the 'Allow Breed' column you can designate which individuals " & _
                            "are non-breeders in your population; if an individual isn't allowed " & _
                            "to breed it will still hold space in your population unless you choose " & _
                            "to exclude it from the analysis.  Individuals in the 'Included Individuals' " & _
                            "table on the left will be used as your starting population; by removing " & _
                            "individuals to the table on the right, you are eliminating individuals from " & _
                            "your starting population."

        ElseIf item Is tsb_IdsWithUnknownAges Then

            tsb_IdsWithUnknownAges.Checked = True
            tct_LivingPopulation.SelectedTab = tpg_IdsWithUnknownAges
            tct_LivingPopulation.Tag = tsb_IdsWithUnknownAges

            NotesManage("UNKAGE_NOTES")

            tbx_Help.Text = "Use this table to assign ages to individuals with unknown birthdates " & _
                            "that are in your living population.  " & _
                            "The minimum age would be the known duration of time in zoos."

        ElseIf item Is tsb_IdsWithUnknownSex Then

            tsb_IdsWithUnknownSex.Checked = True
            tct_LivingPopulation.SelectedTab = tpg_IdsWithUnknownSex
            tct_LivingPopulation.Tag = tsb_IdsWithUnknownSex

            NotesManage("UNKSEX_NOTES")

            tbx_Help.Text = "Use this table to assign sexes to individuals with unknown sex " & _
                            "that are in your living population."

        End If

    End Sub

#End Region

#Region " Data Tables Tab - Clicked events "

    ''' <summary>
    ''' Passes button clicks on the data-tables strip to tct_DataTables_Navigate.
    ''' </summary>
    Private Sub ts_DataTables_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts_DataTables.ItemClicked

        If TypeOf e.ClickedItem Is ToolStripButton Then

            tct_DataTables_Navigate(e.ClickedItem)

        End If

    End Sub

    ''' <summary>
    ''' Each of the five sub-pages has its own notes key and help text, and the chosen button is
    ''' stored in tct_DataTables.Tag for restore. Nothing or an unlisted item behaves as in
    ''' tct_LivingPopulation_Navigate.
    ''' </summary>
    Private Sub tct_DataTables_Navigate(ByVal item As ToolStripItem)

        tsb_MaleDataTables.Checked = False
        tsb_FemaleDataTables.Checked = False
        tsb_Offspring.Checked = False
        tsb_AgePyramid.Checked = False
        tsb_BirthSexRatio.Checked = False

        NotesClear()
        tbx_Help.Clear()

        If item Is tsb_MaleDataTables Then

            tsb_MaleDataTables.Checked = True
            tct_DataTables.SelectedTab = tpg_MaleDataTables
            tct_DataTables.Tag = tsb_MaleDataTables

            NotesManage("MALE_NOTES")

            tbx_Help.Text = "Use the Model Data Table on the right to alter the age-specific " & _
                            "mortality rates for each age class, if desired.  " & _
                            "Remember to put a Qx=1.0 in the age class for your maximum lifespan.  " & _
                            "In the ''Reproductive?'' column, select whether males in a " & _
                            "specific age class can reproduce or not.  If you want to increase " & _
                            "the number of age classes in the table, enter the total number " & _
                            "of age classes (i.e. the total lifespan of this species) " & _
                            "in the box on the left and click on ''Adjust Age Classes''."

        ElseIf item Is tsb_FemaleDataTables Then

            tsb_FemaleDataTables.Checked = True
            tct_DataTables.SelectedTab = tpg_FemaleDataTables
            tct_DataTables.Tag = tsb_FemaleDataTables

            NotesManage("FEMALE_NOTES")

            tbx_Help.Text = "Use the Model Data Table on the right to alter the age-specific " & _
                            "mortality rates for each age class, if desired.  " & _
                            "Remember to put a Qx=1.0 in the age class for your maximum " & _
                            "lifespan.  In the ''Probability of Breeding'' column, you can adjust " & _
                            "the probability that a female of a specific age class will " & _
                            "breed at least once (i.e., produce at least one offspring) " & _
                            "within a year.  If you want to increase the number of age classes " & _
                            "in the table, enter the total number of age classes " & _
                            "(i.e. the total lifespan of this species) " & _
                            "in the box on the left and click on ''Adjust Age Classes''."

        ElseIf item Is tsb_Offspring Then

            tsb_Offspring.Checked = True
            tct_DataTables.SelectedTab = tpg_Offspring
            tct_DataTables.Tag = tsb_Offspring

            NotesManage("OFFSPRING_NOTES")

            tbx_Help.Text = "The Annual Number of Offspring (ANO) is the distribution of the " & _
                            "total number of offspring an individual female could produce " & _
                            "during the span of one year.  " & _
                            "For each number of annual offspring, the tables display " & _
                            "the Frequency of occurrence.  " & _
                            "You may edit the model ANO table by: altering the " & _
                            "frequencies (frequency values must be between 0.0 and 1.0), adding " & _
                            "additional entries to the table and altering the frequencies, " & _
                            "or creating your own model ANO table by choosing both the number " & _
                            "of offspring possible and the frequencies for each ANO.  " & _
                            "When editing the model ANO be sure that the frequencies you " & _
                            "choose add up to 1.0."

        ElseIf item Is tsb_AgePyramid Then

            tsb_AgePyramid.Checked = True
            tct_DataTables.SelectedTab = tpg_AgePyramid
            tct_DataTables.Tag = tsb_AgePyramid

            NotesManage("AGEPYRAMID_NOTES")

            tbx_Help.Text = "The age pyramid displays the number of males (blue) and females (red) " & _
                            "of each age in your living population.  These data are based on " & _
                            "the specimens in your Included Individuals table."

        ElseIf item Is tsb_BirthSexRatio Then

            tsb_BirthSexRatio.Checked = True
            tct_DataTables.SelectedTab = tpg_BirthSexRatio
            tct_DataTables.Tag = tsb_BirthSexRatio

            NotesManage("BSR_NOTES")

            tbx_Help.Text = "The model birth sex ratio (BSR) is the proportion of births " & _
                            "which will be male in the future projections and can range from " & _
                            "0.0 - 1.0.  A BSR of 0.5 indicates an equal birth sex ratio " & _
                            "(50% males, 50% females), a BSR > 0.5 is male-biased, and a BSR " & _
                            "< 0.5 is female biased.  Many species do not experience " & _
                            "birth sex ratio biases, and a safe null assumption for model BSR is 0.5."

        End If

    End Sub

#End Region

#Region " Model Parameters Tab - Clicked events "

    ''' <summary>
    ''' Passes button clicks to tct_ModelParameters_Navigate, which tct_DataEntry_Navigate also
    ''' calls with the stored Tag.
    ''' </summary>
    Private Sub ts_ModelParameters_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts_ModelParameters.ItemClicked

        If TypeOf e.ClickedItem Is ToolStripButton Then

            tct_ModelParameters_Navigate(e.ClickedItem)

        End If

    End Sub

#End Region

End Class
