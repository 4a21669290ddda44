' Builds and fills the DataGrid views of the single-species form. The Create methods build the
' resilience, scenario manager, SA options and SA preview grids, and each follows the same
' sequence: column styles, a table style, a DataTable, its rows, then binding. The Update, Refresh
' and Filler methods copy data from the shared SD lists or a StudbookImporter into grids that are
' already bound. They find each animal by ID with IndexOf and write cells by row and column index,
' so every grid must already have enough rows. Two functions compute a mean KI and a
' frequency-weighted mean offspring count from grid contents.
Imports System.IO

Partial Friend NotInheritable Class SingleSpeciesForm

    Inherits System.Windows.Forms.Form
    Implements IGraph
    Implements IProgressBar

    ''' <summary>
    ''' Builds a one-row comparison table whose WOUT and WITH cells start empty. The two
    ''' LoadResilience_RESILIENCE calls at the end run only after the table is bound, so they
    ''' receive a grid that already holds that row.
    ''' </summary>
    Private Sub dg_ResilienceResults_Create()
        '-------------------------------------------------------------------
        ' Field columns
        '-------------------------------------------------------------------
        Dim textcolumn_Desc As New DataGridTextBoxColumn
        textcolumn_Desc.HeaderText = "Description"
        textcolumn_Desc.Width = 300
        textcolumn_Desc.MappingName = "DESC"
        textcolumn_Desc.ReadOnly = True

        Dim textcolumn_WOUT As New DataGridTextBoxColumn
        textcolumn_WOUT.HeaderText = "Without"
        textcolumn_WOUT.Width = 300
        textcolumn_WOUT.MappingName = "WOUT"
        textcolumn_WOUT.ReadOnly = True

        Dim textcolumn_WITH As New DataGridTextBoxColumn
        textcolumn_WITH.HeaderText = "With"
        textcolumn_WITH.Width = 300
        textcolumn_WITH.MappingName = "WITH"
        textcolumn_WITH.ReadOnly = True

        '-------------------------------------------------------------------
        ' Field style 
        '-------------------------------------------------------------------
        Dim str_tableName As String = "RESILIENCE"
        ' A DataGrid applies a table style only when the style's MappingName equals the bound
        ' DataTable's TableName, so both are set from str_tableName; if they differed, the grid
        ' would fall back to its default columns.
        Dim tablestyle As New DataGridTableStyle
        tablestyle.MappingName = str_tableName
        tablestyle.AllowSorting = False
        ' Row height 70 leaves room for the three-line description built below from two vbNewLine
        ' breaks.
        tablestyle.PreferredRowHeight = 70
        tablestyle.GridColumnStyles.Add(textcolumn_Desc)
        tablestyle.GridColumnStyles.Add(textcolumn_WOUT)
        tablestyle.GridColumnStyles.Add(textcolumn_WITH)

        '-------------------------------------------------------------------
        ' Field table
        '-------------------------------------------------------------------
        Dim dt_Table As New DataTable(str_tableName)
        ' Turning off AllowNew and AllowDelete on the default view stops the grid from offering an
        ' append row or deleting the fixed row.
        dt_Table.DefaultView.AllowNew = False
        dt_Table.DefaultView.AllowDelete = False
        dt_Table.Columns.Add(New DataColumn("DESC"))
        dt_Table.Columns.Add(New DataColumn("WOUT"))
        dt_Table.Columns.Add(New DataColumn("WITH"))

        '-------------------------------------------------------------------
        ' Create new row, add to table
        '-------------------------------------------------------------------
        Dim dr As DataRow = dt_Table.NewRow

        dr(0) = "Comparison of mean population size after 10 years " & vbNewLine & _
                    "with and without loss of specimens " & vbNewLine & _
                    "from the 2 largest institutions."
        dr(1) = ""
        dr(2) = ""
        dt_Table.Rows.Add(dr)

        '-------------------------------------------------------------------
        ' Set dg, remove old table styles, add new
        '-------------------------------------------------------------------

        dg_ResilienceResults.TableStyles.Clear()
        dg_ResilienceResults.TableStyles.Add(tablestyle)
        dg_ResilienceResults.DataSource = dt_Table

        LoadResilience_RESILIENCE(1, dg_ResilienceResults)
        LoadResilience_RESILIENCE(2, dg_ResilienceResults)
    End Sub

    ''' <summary>
    ''' Lists one row per subdirectory of the project's Scenarios folder: the folder name, its last
    ''' write time, and the description that LoadScenarios_PROD returns for that folder. Only the
    ''' description column uses the editable EditTextBoxColumn.
    ''' </summary>
    Private Sub dg_ScenarioManager_Create()
        '-------------------------------------------------------------------
        ' Field columns
        '-------------------------------------------------------------------
        Dim textcolumn_SC As New DataGridTextBoxColumn
        textcolumn_SC.HeaderText = "Scenario Name"
        textcolumn_SC.Width = 200
        textcolumn_SC.MappingName = "NAME"
        textcolumn_SC.ReadOnly = True

        Dim textcolumn_DT As New DataGridTextBoxColumn
        textcolumn_DT.HeaderText = "Date Modified"
        textcolumn_DT.Width = 150
        textcolumn_DT.MappingName = "DMOD"
        textcolumn_DT.ReadOnly = True

        Dim textcolumn_PROD As New EditTextBoxColumn(dg_ScenarioManager)
        textcolumn_PROD.HeaderText = "Description"
        textcolumn_PROD.Width = 600
        textcolumn_PROD.MappingName = "DESC"
        textcolumn_PROD.ReadOnly = False

        '-------------------------------------------------------------------
        ' Field style 
        '-------------------------------------------------------------------
        Dim str_tableName As String = "SM"
        Dim tablestyle As New DataGridTableStyle
        tablestyle.MappingName = str_tableName
        tablestyle.AllowSorting = False
        tablestyle.PreferredRowHeight = GridRowHeight
        tablestyle.GridColumnStyles.Add(textcolumn_SC)
        tablestyle.GridColumnStyles.Add(textcolumn_DT)
        tablestyle.GridColumnStyles.Add(textcolumn_PROD)

        '-------------------------------------------------------------------
        ' Field table
        '-------------------------------------------------------------------
        Dim dt_Table As New DataTable(str_tableName)
        dt_Table.DefaultView.AllowNew = False
        dt_Table.DefaultView.AllowDelete = False
        dt_Table.Columns.Add(New DataColumn("NAME"))
        dt_Table.Columns.Add(New DataColumn("DMOD"))
        dt_Table.Columns.Add(New DataColumn("DESC"))

        '-------------------------------------------------------------------
        ' Create new row, add to table
        '-------------------------------------------------------------------
        For Each str_Scenario As String In Directory.GetDirectories(CurrentProjectDirectory & "\Scenarios\")
            Dim dr As DataRow = dt_Table.NewRow()

            dr(0) = Path.GetFileName(str_Scenario)
            ' Converting the date with CType formats it by the current culture, so the shown text
            ' depends on machine settings.
            dr(1) = CType(Directory.GetLastWriteTime(str_Scenario), String)
            dr(2) = LoadScenarios_PROD(str_Scenario & "\")

            dt_Table.Rows.Add(dr)
        Next

        '-------------------------------------------------------------------
        ' Set dg, remove old table styles, add new
        '-------------------------------------------------------------------
        ' Mono leaves the old current cell's edit box on screen (showing its old name) when the
        ' styles are cleared while the grid is bound; unbinding first ends that edit. Mono also
        ' keeps the rows' selection across a rebind (Windows starts with none): unselected first.
        If GlobalFunctions.IsObject(Me.dg_ScenarioManager.DataSource) Then
            For i As Integer = 0 To CType(Me.dg_ScenarioManager.DataSource, DataTable).Rows.Count - 1
                Me.dg_ScenarioManager.UnSelect(i)
            Next
        End If
        Me.dg_ScenarioManager.DataSource = Nothing
        Me.dg_ScenarioManager.TableStyles.Clear()
        Me.dg_ScenarioManager.TableStyles.Add(tablestyle)
        Me.dg_ScenarioManager.DataSource = dt_Table

        ' Makes the last scenario the current row; the guard stops this on an empty folder, where
        ' no row exists.
        If dt_Table.Rows.Count > 0 Then dg_ScenarioManager.CurrentRowIndex = dt_Table.Rows.Count - 1

    End Sub

    ''' <summary>
    ''' bool_Percent picks one of two layouts: a single PC column, or the INITIAL, FINAL and INC
    ''' columns. The four shared columns come first in both layouts, so the first change column is
    ''' always at index 4.
    ''' </summary>
    Private Sub dg_SA_Options_Create(ByVal bool_Percent As Boolean)
        '-------------------------------------------------------------------
        ' Global output columns
        '-------------------------------------------------------------------
        Dim textcolumn_SEX As New EditTextBoxColumn(dg_SA_Options)
        textcolumn_SEX.HeaderText = "Sex Affected"
        textcolumn_SEX.Width = 100
        textcolumn_SEX.MappingName = "SEX"
        textcolumn_SEX.ReadOnly = False

        Dim textcolumn_MIN As New EditTextBoxColumn(dg_SA_Options)
        textcolumn_MIN.HeaderText = "Min Age"
        textcolumn_MIN.Width = 80
        textcolumn_MIN.MappingName = "MIN"
        textcolumn_MIN.ReadOnly = False

        Dim textcolumn_MAX As New EditTextBoxColumn(dg_SA_Options)
        textcolumn_MAX.HeaderText = "Max Age"
        textcolumn_MAX.Width = 80
        textcolumn_MAX.MappingName = "MAX"
        textcolumn_MAX.ReadOnly = False

        Dim textcolumn_CT As New EditTextBoxColumn(dg_SA_Options)
        textcolumn_CT.HeaderText = "Change Type"
        textcolumn_CT.Width = 110
        textcolumn_CT.MappingName = "CT"
        textcolumn_CT.ReadOnly = False

        '-------------------------------------------------------------------
        ' Change-specific columns
        '-------------------------------------------------------------------
        Dim textcolumn_PC As New EditTextBoxColumn(dg_SA_Options)
        ' All four change-specific column objects are created on every call, but only those of the
        ' chosen layout are configured and added to the style.
        Dim textcolumn_Initial As New EditTextBoxColumn(dg_SA_Options)
        Dim textcolumn_Final As New EditTextBoxColumn(dg_SA_Options)
        Dim textcolumn_INC As New EditTextBoxColumn(dg_SA_Options)
        If bool_Percent Then
            textcolumn_PC.HeaderText = "Percent Change"
            textcolumn_PC.Width = 100
            textcolumn_PC.MappingName = "PC"
            textcolumn_PC.ReadOnly = False
        Else
            textcolumn_Initial.HeaderText = "Initial"
            textcolumn_Initial.Width = 100
            textcolumn_Initial.MappingName = "INITIAL"
            textcolumn_Initial.ReadOnly = False

            textcolumn_Final.HeaderText = "Final"
            textcolumn_Final.Width = 100
            textcolumn_Final.MappingName = "FINAL"
            textcolumn_Final.ReadOnly = False

            textcolumn_INC.HeaderText = "Increment By"
            textcolumn_INC.Width = 100
            textcolumn_INC.MappingName = "INC"
            textcolumn_INC.ReadOnly = False
        End If

        '-------------------------------------------------------------------
        ' Field style 
        '-------------------------------------------------------------------
        Dim str_tableName As String = "SAOGRID"
        Dim tablestyle As New DataGridTableStyle
        tablestyle.MappingName = str_tableName
        tablestyle.AllowSorting = False
        tablestyle.PreferredRowHeight = GridRowHeight
        tablestyle.GridColumnStyles.Add(textcolumn_SEX)
        tablestyle.GridColumnStyles.Add(textcolumn_MIN)
        tablestyle.GridColumnStyles.Add(textcolumn_MAX)
        tablestyle.GridColumnStyles.Add(textcolumn_CT)
        If bool_Percent Then
            tablestyle.GridColumnStyles.Add(textcolumn_PC)
        Else
            tablestyle.GridColumnStyles.Add(textcolumn_Initial)
            tablestyle.GridColumnStyles.Add(textcolumn_Final)
            tablestyle.GridColumnStyles.Add(textcolumn_INC)
        End If

        '-------------------------------------------------------------------
        ' Field table
        '-------------------------------------------------------------------
        Dim dt_Table As New DataTable(str_tableName)
        dt_Table.DefaultView.AllowNew = False
        dt_Table.DefaultView.AllowDelete = False
        dt_Table.Columns.Add(New DataColumn("SEX"))
        ' MIN and MAX are typed Integer and the change columns Double, so the bound table rejects
        ' non-numeric text entered in those cells.
        dt_Table.Columns.Add(New DataColumn("MIN", GetType(Integer)))
        dt_Table.Columns.Add(New DataColumn("MAX", GetType(Integer)))
        dt_Table.Columns.Add(New DataColumn("CT"))
        If bool_Percent Then
            dt_Table.Columns.Add(New DataColumn("PC", GetType(Double)))
        Else
            dt_Table.Columns.Add(New DataColumn("INITIAL", GetType(Double)))
            dt_Table.Columns.Add(New DataColumn("FINAL", GetType(Double)))
            dt_Table.Columns.Add(New DataColumn("INC", GetType(Double)))
        End If

        '-------------------------------------------------------------------
        ' Create new row, add to table
        '-------------------------------------------------------------------
        Dim dr As DataRow = dt_Table.NewRow

        ' The single default row starts with empty sex and change type and zero ages and amounts.
        ' Index 4 is PC in the percent layout and INITIAL otherwise.
        dr(0) = ""
        dr(1) = 0
        dr(2) = 0
        dr(3) = ""
        If bool_Percent Then
            dr(4) = 0
        Else
            dr(4) = 0
            dr(5) = 0
            dr(6) = 0
        End If

        dt_Table.Rows.Add(dr)

        '-------------------------------------------------------------------
        ' Set dg, remove old table styles, add new
        '-------------------------------------------------------------------
        dg_SA_Options.TableStyles.Clear()
        Me.dg_SA_Options.TableStyles.Add(tablestyle)
        dg_SA_Options.DataSource = dt_Table
        ' Keeping the layout flag in Tag means the grid itself records which column set it
        ' currently holds.
        dg_SA_Options.Tag = bool_Percent

        If dt_Table.Rows.Count > 0 Then dg_SA_Options.CurrentRowIndex = dt_Table.Rows.Count - 1
    End Sub

    ''' <summary>
    ''' al_Scenarios and al_PRODs are parallel lists with one entry per row. al_Columns gives one
    ''' header per extra column, and al_Values holds one ArrayList per extra column, with that
    ''' column's value for each scenario.
    ''' </summary>
    Private Sub dg_SA_Preview_Create(ByVal al_Scenarios As ArrayList, ByVal al_PRODs As ArrayList, ByVal al_Columns As ArrayList, ByVal al_Values As ArrayList)
        '-------------------------------------------------------------------
        ' Field columns
        '-------------------------------------------------------------------
        Dim textcolumn_NAME As New EditTextBoxColumn(dg_SA_Preview)
        textcolumn_NAME.HeaderText = "Scenario Name"
        textcolumn_NAME.Width = 200
        textcolumn_NAME.MappingName = "NAME"
        textcolumn_NAME.ReadOnly = False

        Dim textcolumn_PROD As New DataGridTextBoxColumn
        textcolumn_PROD.HeaderText = ""
        ' Width 0 hides the PROD column while each row still carries its value.
        textcolumn_PROD.Width = 0
        textcolumn_PROD.MappingName = "PROD"
        textcolumn_PROD.ReadOnly = True

        '-------------------------------------------------------------------
        ' Field style 
        '-------------------------------------------------------------------
        Dim str_tableName As String = "SAPGRID"
        Dim tablestyle As New DataGridTableStyle
        tablestyle.MappingName = str_tableName
        tablestyle.AllowSorting = False
        tablestyle.PreferredRowHeight = GridRowHeight
        tablestyle.GridColumnStyles.Add(textcolumn_NAME)
        tablestyle.GridColumnStyles.Add(textcolumn_PROD)

        '-------------------------------------------------------------------
        ' Field table
        '-------------------------------------------------------------------
        Dim dt_Table As New DataTable(str_tableName)
        dt_Table.DefaultView.AllowNew = False
        dt_Table.DefaultView.AllowDelete = False
        dt_Table.Columns.Add(New DataColumn("NAME"))
        dt_Table.Columns.Add(New DataColumn("PROD"))

        '-------------------------------------------------------------------
        ' Set columns for inputs
        '-------------------------------------------------------------------
        Dim textcolumn_Custom As DataGridTextBoxColumn
        Dim dr As DataRow
        Dim al_tmp As ArrayList
        For i As Integer = 0 To al_Columns.Count - 1
            textcolumn_Custom = New DataGridTextBoxColumn
            textcolumn_Custom.HeaderText = CStr(al_Columns(i))
            textcolumn_Custom.Width = 100
            ' Extra columns get generated names COL0, COL1 and so on, so the style and the table
            ' column match by name, while the visible header comes from al_Columns.
            textcolumn_Custom.MappingName = "COL" & CType(i, String)
            textcolumn_Custom.ReadOnly = True
            tablestyle.GridColumnStyles.Add(textcolumn_Custom)

            dt_Table.Columns.Add(New DataColumn("COL" & CType(i, String), GetType(Double)))
        Next

        '-------------------------------------------------------------------
        ' Create new rows, add to table
        '-------------------------------------------------------------------
        For i As Integer = 0 To al_Scenarios.Count - 1
            dr = dt_Table.NewRow

            ' Cell indexes assume NAME at 0 and PROD at 1, with extra column v at v + 2. al_Values
            ' must not hold more lists than al_Columns has entries, and any extra column beyond
            ' its count stays empty.
            dr(0) = al_Scenarios(i)
            dr(1) = al_PRODs(i)
            For v As Integer = 0 To al_Values.Count - 1
                al_tmp = CType(al_Values(v), ArrayList)
                ' Math.Min reuses a list's last entry when that list is shorter than the scenario
                ' list. For example, with a one-entry list and three scenarios, all three rows get
                ' entry 0.
                dr(v + 2) = al_tmp(Math.Min(al_tmp.Count - 1, i))
            Next

            dt_Table.Rows.Add(dr)
        Next

        '-------------------------------------------------------------------
        ' Set dg, remove old table styles, add new
        '-------------------------------------------------------------------
        ' Unbound first for the same mono edit box as in dg_ScenarioManager_Create, and bound again
        ' before the styles are swapped: an unbound mono grid keeps its old style (and headers)
        ' when the new one has the same mapping name.
        dg_SA_Preview.DataSource = Nothing
        dg_SA_Preview.DataSource = dt_Table
        dg_SA_Preview.TableStyles.Clear()
        Me.dg_SA_Preview.TableStyles.Add(tablestyle)


        If dt_Table.Rows.Count > 0 Then dg_SA_Preview.CurrentRowIndex = dt_Table.Rows.Count - 1
    End Sub

    ''' <summary>
    ''' Males fill rows 0 to the male count minus one, and females continue from the next row. The
    ''' grid therefore needs at least as many rows as both lists together.
    ''' </summary>
    Private Sub dg_Included_Update()
        dg_Included_Update_Helper(0, SD.g_al_AtRiskMaleIds, SD.g_al_AtRiskMaleAge, SD.g_al_AtRiskMaleInst)
        dg_Included_Update_Helper(SD.g_al_AtRiskMaleIds.Count, SD.g_al_AtRiskFemaleIds, SD.g_al_AtRiskFemaleAge, SD.g_al_AtRiskFemaleInst)

    End Sub

    ''' <summary>
    ''' i_Index is the first grid row to write and advances once per animal. al_AtRiskSexAge and
    ''' al_AtRiskSexInst must line up by position with al_AtRiskSexIds.
    ''' </summary>
    Private Sub dg_Included_Update_Helper(ByVal i_Index As Integer, ByVal al_AtRiskSexIds As ArrayList, ByVal al_AtRiskSexAge As ArrayList, ByVal al_AtRiskSexInst As ArrayList)

        Dim str_ID As String
        Dim str_Sire As String
        Dim str_Dam As String
        Dim i_Position As Integer
        Dim i_Sex As Integer
        Dim db_KI As Double

        For i As Integer = 0 To al_AtRiskSexIds.Count - 1
            str_ID = CType(al_AtRiskSexIds(i), String)


            ' Each ID must appear in both g_al_IdList and g_al_GeneticIDList. The sex index is
            ' read at the ID's position in the first list; sire, dam and KI are read at its
            ' position in the second.
            i_Sex = CInt(SD.g_al_SexIndex(SD.g_al_IdList.IndexOf(str_ID)))
            i_Position = SD.g_al_GeneticIDList.IndexOf(str_ID)
            str_Sire = CStr(SD.g_al_GeneticSireIdList(i_Position))
            str_Dam = CStr(SD.g_al_GeneticDamIdList(i_Position))
            ' KI is scaled by 100 both for display and for GetAllowBreed, so a stored 0.25 becomes
            ' 25; CalculatePopKI uses the unscaled value.
            db_KI = CDbl(SD.g_al_GeneticKI(i_Position)) * 100

            dg_Included(i_Index, 0) = str_ID
            dg_Included(i_Index, 1) = GetAllowBreed(i_Sex, db_KI)
            dg_Included(i_Index, 2) = StudbookImporter.SexIndexer(i_Sex)
            dg_Included(i_Index, 3) = AesthicRounder(db_KI)

            ' Column 4 is left untouched by this method.
            dg_Included(i_Index, 5) = al_AtRiskSexAge(i)
            dg_Included(i_Index, 6) = al_AtRiskSexInst(i)
            dg_Included(i_Index, 7) = str_Sire
            dg_Included(i_Index, 8) = str_Dam

            i_Index += 1
        Next
    End Sub

    ''' <summary>
    ''' Rewrites the sex and age cells of every row whose column-0 ID matches, so all duplicates of
    ''' an ID are updated. If no row matches, nothing changes.
    ''' </summary>
    Private Sub dg_Included_Refresh(ByVal str_ID As String, ByVal str_Sex As String, ByVal str_Age As String)
        Dim dt_Table As DataTable = CType(dg_Included.DataSource, DataTable)

        For i As Integer = 0 To dt_Table.Rows.Count - 1
            If CastFunctions.SafeString(dg_Included(i, 0)) = str_ID Then
                dg_Included(i, 2) = str_Sex
                dg_Included(i, 5) = str_Age
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes row i from entry i of each parallel list, so every list needs at least as many
    ''' entries as al_RemovedID. Column 1 always starts as the prompt text for choosing an exclusion
    ''' reason.
    ''' </summary>
    Private Sub dg_Excluded_Update(ByVal al_RemovedID As ArrayList, ByVal al_RemovedSex As ArrayList, _
                                   ByVal al_RemovedKI As ArrayList, ByVal al_RemovedMK As ArrayList, _
                                   ByVal al_RemovedAge As ArrayList, ByVal al_RemovedInst As ArrayList, _
                                   ByVal al_RemovedSire As ArrayList, ByVal al_RemovedDam As ArrayList)
        For i As Integer = 0 To al_RemovedID.Count - 1
            dg_Excluded(i, 0) = al_RemovedID(i)
            dg_Excluded(i, 1) = "Select Exclusion Reason..."
            dg_Excluded(i, 2) = al_RemovedSex(i)
            dg_Excluded(i, 3) = al_RemovedKI(i)
            dg_Excluded(i, 4) = al_RemovedMK(i)
            dg_Excluded(i, 5) = al_RemovedAge(i)
            dg_Excluded(i, 6) = al_RemovedInst(i)
            dg_Excluded(i, 7) = al_RemovedSire(i)
            dg_Excluded(i, 8) = al_RemovedDam(i)
        Next
    End Sub

    ''' <summary>
    ''' Uses the same matching as dg_Included_Refresh, applied to columns 2 and 5 of the excluded
    ''' grid.
    ''' </summary>
    Private Sub dg_Excluded_Refresh(ByVal str_ID As String, ByVal str_Sex As String, ByVal str_Age As String)
        Dim dt_Table As DataTable = CType(dg_Excluded.DataSource, DataTable)

        For i As Integer = 0 To dt_Table.Rows.Count - 1
            If CastFunctions.SafeString(dg_Excluded(i, 0)) = str_ID Then
                dg_Excluded(i, 2) = str_Sex
                dg_Excluded(i, 5) = str_Age
            End If
        Next
    End Sub

    ''' <summary>
    ''' Unlike the included grid, the sex index comes from the separate SD.g_al_UIdList and
    ''' g_al_USexIndex lists. The duration comes from SI.g_al_UDuration at the same position as the
    ''' ID, and columns 3, 5 and 6 are not written.
    ''' </summary>
    Private Sub dg_UnknownAge_Update(ByVal SI As StudbookImporter)
        Dim str_ID As String
        Dim str_Sire As String
        Dim str_Dam As String
        Dim i_Position As Integer
        Dim i_Sex As Integer
        Dim db_KI As Double

        For i As Integer = 0 To SI.g_al_UAtRisk.Count - 1
            str_ID = CType(SI.g_al_UAtRisk(i), String)
            i_Sex = CInt(SD.g_al_USexIndex(SD.g_al_UIdList.IndexOf(str_ID)))
            i_Position = SD.g_al_GeneticIDList.IndexOf(str_ID)
            str_Sire = CStr(SD.g_al_GeneticSireIdList(i_Position))
            str_Dam = CStr(SD.g_al_GeneticDamIdList(i_Position))
            db_KI = CDbl(SD.g_al_GeneticKI(i_Position)) * 100

            dg_UnknownAge(i, 0) = str_ID
            dg_UnknownAge(i, 1) = StudbookImporter.SexIndexer(i_Sex)
            dg_UnknownAge(i, 2) = AesthicRounder(db_KI)
            dg_UnknownAge(i, 4) = SI.g_al_UDuration(i)
            dg_UnknownAge(i, 7) = str_Sire
            dg_UnknownAge(i, 8) = str_Dam
        Next
    End Sub

    ''' <summary>
    ''' Only column 1, the sex cell, is rewritten for matching rows.
    ''' </summary>
    Private Sub dg_UnknownAge_Refresh(ByVal str_ID As String, ByVal str_Sex As String)
        Dim dt_Table As DataTable = CType(dg_UnknownAge.DataSource, DataTable)

        For i As Integer = 0 To dt_Table.Rows.Count - 1
            If CastFunctions.SafeString(dg_UnknownAge(i, 0)) = str_ID Then
                dg_UnknownAge(i, 1) = str_Sex
            End If
        Next
    End Sub


    ''' <summary>
    ''' No sex lookup is done here, so column 1 is always UNK. Age comes from
    ''' SI.g_al_AtRiskUnknownSexAge at the ID's position, and sire and dam go to columns 6 and 7
    ''' rather than 7 and 8 as in the other grids.
    ''' </summary>
    Private Sub dg_UnknownSex_Update(ByVal SI As StudbookImporter)
        Dim str_ID As String
        Dim str_Sire As String
        Dim str_Dam As String
        Dim i_Position As Integer
        Dim db_KI As Double

        For i As Integer = 0 To SI.g_al_AtRiskUnknownSexIds.Count - 1
            str_ID = CType(SI.g_al_AtRiskUnknownSexIds(i), String)
            i_Position = SD.g_al_GeneticIDList.IndexOf(str_ID)
            str_Sire = CStr(SD.g_al_GeneticSireIdList(i_Position))
            str_Dam = CStr(SD.g_al_GeneticDamIdList(i_Position))
            db_KI = CDbl(SD.g_al_GeneticKI(i_Position)) * 100

            dg_UnknownSex(i, 0) = str_ID
            dg_UnknownSex(i, 1) = "UNK"
            dg_UnknownSex(i, 2) = AesthicRounder(db_KI)
            dg_UnknownSex(i, 4) = SI.g_al_AtRiskUnknownSexAge(i)
            dg_UnknownSex(i, 6) = str_Sire
            dg_UnknownSex(i, 7) = str_Dam
        Next
    End Sub

    ''' <summary>
    ''' Updates column 4, the cell that dg_UnknownSex_Update fills with the at-risk age.
    ''' </summary>
    Private Sub dg_UnknownSex_Refresh(ByVal str_ID As String, ByVal str_Age As String)
        Dim dt_Table As DataTable = CType(dg_UnknownSex.DataSource, DataTable)

        For i As Integer = 0 To dt_Table.Rows.Count - 1
            If CastFunctions.SafeString(dg_UnknownSex(i, 0)) = str_ID Then
                dg_UnknownSex(i, 4) = str_Age
            End If
        Next
    End Sub

    ''' <summary>
    ''' Row i is labelled i + 1, so the first row shows 1. The percentage list must have at least as
    ''' many entries as the totals list, which sets the row count.
    ''' </summary>
    Private Sub dg_ActualOffspring_Update(ByVal SI As StudbookImporter)
        For i As Integer = 0 To SI.g_al_ANO_Totals.Count - 1
            dg_ActualOffspring(i, 0) = i + 1
            dg_ActualOffspring(i, 1) = AesthicRounder(CDbl(SI.g_al_ANO_Percentage(i)))
            dg_ActualOffspring(i, 2) = CInt(SI.g_al_ANO_Totals(i))
        Next
    End Sub

    ''' <summary>
    ''' Counts how many entries of al_List equal each age from 0 to i_MaxAgeClasses inclusive, as
    ''' last position minus first position plus one. This holds only when al_List is sorted so that
    ''' equal ages sit together. For {0, 0, 1, 3, 3, 3}, age 3 is found at positions 3 and 5, giving
    ''' 3, and age 2 gives 0.
    ''' </summary>
    Private Sub dg_AgePyramid_Update(ByVal al_List As ArrayList, ByVal i_MaxAgeClasses As Integer, ByVal i_Col As Integer)
        Dim i_Position As Integer
        Dim i_Last As Integer
        For i As Integer = 0 To i_MaxAgeClasses
            ' IndexOf compares boxed values with Equals, so entries must be Integers; a Short or
            ' Double of the same value would not match.
            i_Position = al_List.IndexOf(i)
            If i_Position >= 0 Then
                i_Last = al_List.LastIndexOf(i)
                dg_AgePyramid(i, i_Col) = i_Last - i_Position + 1
            Else
                dg_AgePyramid(i, i_Col) = 0
            End If
        Next
    End Sub


    ''' <summary>
    ''' The last row of the bound table is reserved for totals, and the rows above it take the years
    ''' in order. The arrays therefore need at least as many entries as the row count minus one.
    ''' With 4 rows, rows 0 to 2 hold years and row 3 holds the sums.
    ''' </summary>
    Private Sub dg_ActualBSR_Update(ByVal al_Years As ArrayList, ByVal a_Males() As Integer, ByVal a_Females() As Integer, ByVal a_Others() As Integer)
        Dim dt_Table As DataTable = CType(dg_ActualBSR.DataSource, DataTable)
        Dim i_Limit As Integer = dt_Table.Rows.Count - 1
        Dim i_totMales As Integer = 0
        Dim i_totFemales As Integer = 0
        Dim i_totOthers As Integer = 0

        For i As Integer = 0 To i_Limit - 1
            dg_ActualBSR(i, 0) = al_Years(i)
            dg_ActualBSR(i, 1) = a_Males(i)
            dg_ActualBSR(i, 2) = a_Females(i)
            dg_ActualBSR(i, 3) = a_Others(i)
            dg_ActualBSR(i, 4) = a_Males(i) + a_Females(i) + a_Others(i)

            ' These running sums fill the Total row, whose column 4 adds the three sums together.
            i_totMales += a_Males(i)
            i_totFemales += a_Females(i)
            i_totOthers += a_Others(i)
        Next

        dg_ActualBSR(i_Limit, 0) = "Total"
        dg_ActualBSR(i_Limit, 1) = i_totMales
        dg_ActualBSR(i_Limit, 2) = i_totFemales
        dg_ActualBSR(i_Limit, 3) = i_totOthers
        dg_ActualBSR(i_Limit, 4) = i_totMales + i_totFemales + i_totOthers

    End Sub

    ''' <summary>
    ''' Fills rows 0 to i_SexAgeClasses inclusive, so al_SexQx needs i_SexAgeClasses + 1 entries and
    ''' the grid needs that many rows. Each value passes through AesthicRounder.
    ''' </summary>
    Private Shared Sub QxFiller(ByVal i_SexAgeClasses As Integer, _
                                ByVal al_SexQx As ArrayList, _
                                ByVal i_ColIndex As Integer, _
                                ByVal dg_Grid As System.Windows.Forms.DataGrid)
        For i As Integer = 0 To i_SexAgeClasses
            dg_Grid(i, i_ColIndex) = AesthicRounder(CDbl(al_SexQx(i)))
        Next
    End Sub


    ''' <summary>
    ''' Copies entries unchanged over the same inclusive range as QxFiller.
    ''' </summary>
    Private Shared Sub AtRiskFiller(ByVal i_SexAgeClasses As Integer, _
                                    ByVal al_SexAtRisk As ArrayList, _
                                    ByVal i_ColIndex As Integer, _
                                    ByVal dg_Grid As System.Windows.Forms.DataGrid)
        For i As Integer = 0 To i_SexAgeClasses
            dg_Grid(i, i_ColIndex) = al_SexAtRisk(i)
        Next
    End Sub

    ''' <summary>
    ''' A count above zero shows YES, and zero or a negative count shows NO. CInt throws if an entry
    ''' cannot be converted to a number.
    ''' </summary>
    Private Shared Sub ReproductiveFiller(ByVal i_SexAgeClasses As Integer, _
                                    ByVal al_MaleBred As ArrayList, _
                                    ByVal i_ColIndex As Integer, _
                                    ByVal dg_Grid As System.Windows.Forms.DataGrid)
        Dim i_Bred As Integer
        For i As Integer = 0 To i_SexAgeClasses
            i_Bred = CInt(al_MaleBred(i))
            If i_Bred > 0 Then
                dg_Grid(i, i_ColIndex) = "YES"
            Else
                dg_Grid(i, i_ColIndex) = "NO"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Uses the same inclusive range and rounding as QxFiller.
    ''' </summary>
    Private Shared Sub PBreedFiller(ByVal i_SexAgeClasses As Integer, _
                                    ByVal al_FemalePBreed As ArrayList, _
                                    ByVal i_ColIndex As Integer, _
                                    ByVal dg_Grid As System.Windows.Forms.DataGrid)

        For i As Integer = 0 To i_SexAgeClasses
            dg_Grid(i, i_ColIndex) = AesthicRounder(CDbl(al_FemalePBreed(i)))
        Next
    End Sub

    ''' <summary>
    ''' Reads each row's ID from column 0 of the bound table. When GetEffectiveMK returns exactly 7,
    ''' the cell shows --- instead of a rounded number.
    ''' </summary>
    Private Shared Sub MKFiller(ByVal i_ColIndex As Integer, _
                                ByVal dg_Grid As System.Windows.Forms.DataGrid)

        Dim dt_Table As DataTable = CType(dg_Grid.DataSource, DataTable)
        Dim db_eff_mk As Double
        Dim str_ID As String
        For i As Integer = 0 To dt_Table.Rows.Count - 1
            str_ID = CastFunctions.SafeString(dg_Grid(i, 0))
            db_eff_mk = SD.GetEffectiveMK(str_ID)
            If db_eff_mk = 7 Then
                dg_Grid(i, i_ColIndex) = "---"
            Else
                dg_Grid(i, i_ColIndex) = AesthicRounder(db_eff_mk)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Finds each row's ID in al_ID and copies the entry at that position in al_Inst. Every ID in
    ''' the grid must therefore be present in al_ID, and the two lists must line up by position.
    ''' </summary>
    Private Shared Sub InstFiller(ByVal al_ID As ArrayList, ByVal al_Inst As ArrayList, _
                                  ByVal i_ColIndex As Integer, ByVal dg_Grid As System.Windows.Forms.DataGrid)

        Dim dt_Table As DataTable = CType(dg_Grid.DataSource, DataTable)
        Dim i_Pos As Integer
        Dim str_ID As String
        For i As Integer = 0 To dt_Table.Rows.Count - 1
            str_ID = CastFunctions.SafeString(dg_Grid(i, 0))
            i_Pos = al_ID.IndexOf(str_ID)
            dg_Grid(i, i_ColIndex) = al_Inst(i_Pos)
        Next
    End Sub

#Region "Actual Additional populations Analysis"

    ''' <summary>
    ''' Averages the unscaled KI of every animal listed in dg_Included, unlike column 3, which shows
    ''' KI times 100. For two rows with KI 0.2 and 0.4, the result is 0.3.
    ''' </summary>
    Private Function CalculatePopKI() As Double
        Dim dt_Table As DataTable = CType(dg_Included.DataSource, DataTable)
        Dim str_ID As String
        Dim i_Pos As Integer
        Dim db_Total As Double = 0.0

        For i As Integer = 0 To dt_Table.Rows.Count - 1
            str_ID = CastFunctions.SafeString(dg_Included(i, 0))
            i_Pos = SD.g_al_GeneticIDList.IndexOf(str_ID)
            db_Total += CDbl(SD.g_al_GeneticKI(i_Pos))
        Next

        ' Validation code.
        If (dt_Table.Rows.Count = 0) Then
            Return 0
        End If

        Return db_Total / dt_Table.Rows.Count
    End Function


    ''' <summary>
    ''' Reads the offspring count from column 0 and the frequency from column 1 of each model row.
    ''' </summary>
    Private Function CalculateANO() As Double
        Dim dt_Table As DataTable = CType(dg_ModelOffspring.DataSource, DataTable)
        Dim i_ScaledFreq As Integer
        Dim i_NumOffspring As Integer
        Dim i_FreqTotal As Integer = 0
        Dim i_WeightedOffspringTotal As Integer = 0

        For i As Integer = 0 To dt_Table.Rows.Count - 1
            ' The frequency is scaled by 10000 and rounded with CInt, so only four decimal
            ' places count. For example, 0.12345 becomes 1234 (CInt rounds halves to even). The
            ' integer sums are checked, so very large counts or totals raise an OverflowException.
            i_ScaledFreq = CInt(CastFunctions.SafeDouble(dg_ModelOffspring(i, 1)) * 10000)
            i_NumOffspring = CastFunctions.SafeInteger(dg_ModelOffspring(i, 0))

            i_FreqTotal += i_ScaledFreq
            i_WeightedOffspringTotal += i_ScaledFreq * i_NumOffspring
        Next

        ' Weighted mean offspring count, with each row weighted by its scaled frequency. For
        ' example, 1 offspring at 0.5 and 2 offspring at 0.25 give 5000 and 2500, so (5000*1 +
        ' 2500*2) / 7500 = 1.333. If every row has zero frequency this is 0.0 / 0.0, which returns
        ' NaN rather than throwing.
        Return CDbl(i_WeightedOffspringTotal) / CDbl(i_FreqTotal)
    End Function

#End Region

End Class
