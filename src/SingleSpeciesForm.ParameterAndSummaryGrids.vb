' Builds the DataGrid contents for four tables on the form: two editable parameter grids for
' catastrophes and inbreeding effects, and two read-only summary grids that compare demographic
' and genetic results across scenarios. Each builder pairs a DataGridTableStyle with a DataTable.
' The table's name matches the style's MappingName, and each column name matches a column style's
' MappingName. The builder then binds the table as the grid's DataSource. The parameter grids get
' a caller-chosen number of blank rows. The summary grids get fourteen labelled rows and one
' column per entry in cmbx_APGScenSelect, filled from per-scenario loader calls, so that list must
' be populated before either summary builder runs.
Imports System.Drawing
Imports System.Drawing.Graphics
Imports System.Windows.Forms
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports ChartFX.WinForms
Imports Syncfusion.Windows.Forms.Tools

Partial Friend NotInheritable Class SingleSpeciesForm
    Inherits System.Windows.Forms.Form
    Implements IGraph
    Implements IProgressBar

#Region "Controls"


    ''' <summary>
    ''' Rebuilds dg_Catastrophes from scratch, replacing any earlier style and data. The row loop
    ''' runs 0 To i_NumbRows inclusive, so i_NumbRows = 2 yields three rows numbered 1, 2 and 3 in
    ''' EVENT, and i_NumbRows = -1 yields an empty table.
    ''' </summary>
    Private Sub dg_Catastrophes_Create(ByVal i_NumbRows As Integer)

        ' The event number is read-only so the row numbering set in the loop below stays as
        ' generated.
        Dim dgCol0 As New System.Windows.Forms.DataGridTextBoxColumn
        dgCol0.HeaderText = "Event"
        dgCol0.Width = 50
        dgCol0.MappingName = "EVENT"
        dgCol0.ReadOnly = True

        ' Editable cells use EditTextBoxColumn tied to this grid; the fixed columns (EVENT, QX,
        ' PB) use the plain DataGridTextBoxColumn.
        Dim dgCol1 As New EditTextBoxColumn(dg_Catastrophes)
        dgCol1.HeaderText = "Prob. of Occuring"
        dgCol1.Width = 120
        dgCol1.MappingName = "PC"
        dgCol1.ReadOnly = False

        Dim dgCol2 As New EditTextBoxColumn(dg_Catastrophes)
        dgCol2.HeaderText = "Sex Affected"
        dgCol2.Width = 100
        dgCol2.MappingName = "SEX"
        dgCol2.ReadOnly = False

        Dim dgCol3 As New EditTextBoxColumn(dg_Catastrophes)
        dgCol3.HeaderText = "Min Age"
        dgCol3.Width = 80
        dgCol3.MappingName = "MIN"
        dgCol3.ReadOnly = False

        Dim dgCol4 As New EditTextBoxColumn(dg_Catastrophes)
        dgCol4.HeaderText = "Max Age"
        dgCol4.Width = 80
        dgCol4.MappingName = "MAX"
        dgCol4.ReadOnly = False

        ' Initial Qx and Initial Prob. of Breeding are display-only here and start as empty
        ' strings in every row.
        Dim dgCol6 As New System.Windows.Forms.DataGridTextBoxColumn
        dgCol6.HeaderText = "Initial Qx"
        dgCol6.Width = 100
        dgCol6.MappingName = "QX"
        dgCol6.ReadOnly = True

        Dim dgCol7 As New System.Windows.Forms.DataGridTextBoxColumn
        dgCol7.HeaderText = "Initial Prob. of Breeding"
        dgCol7.Width = 150
        dgCol7.MappingName = "PB"
        dgCol7.ReadOnly = True

        Dim dgCol8 As New EditTextBoxColumn(dg_Catastrophes)
        dgCol8.HeaderText = "Impact Type"
        dgCol8.Width = 110
        dgCol8.MappingName = "IT"
        dgCol8.ReadOnly = False

        Dim dgCol9 As New EditTextBoxColumn(dg_Catastrophes)
        dgCol9.HeaderText = "New Vital Rate"
        dgCol9.Width = 100
        dgCol9.MappingName = "NVR"
        dgCol9.ReadOnly = False

        'Set up the GridTableStyle
        Dim CatastrophesStyle As New DataGridTableStyle()
        ' The DataGrid applies a table style only when its MappingName equals the bound
        ' DataTable's name, so this must stay equal to the "CATGRID" table created below.
        CatastrophesStyle.MappingName = "CATGRID"
        CatastrophesStyle.AllowSorting = False
        CatastrophesStyle.PreferredRowHeight = GridRowHeight
        ' Columns appear in the order added here; each MappingName must name one of the
        ' DataColumns added to the table below.
        CatastrophesStyle.GridColumnStyles.Add(dgCol0)
        CatastrophesStyle.GridColumnStyles.Add(dgCol1)
        CatastrophesStyle.GridColumnStyles.Add(dgCol2)
        CatastrophesStyle.GridColumnStyles.Add(dgCol3)
        CatastrophesStyle.GridColumnStyles.Add(dgCol4)
        CatastrophesStyle.GridColumnStyles.Add(dgCol6)
        CatastrophesStyle.GridColumnStyles.Add(dgCol7)
        CatastrophesStyle.GridColumnStyles.Add(dgCol8)
        CatastrophesStyle.GridColumnStyles.Add(dgCol9)

        Dim dt As New System.Data.DataTable("CATGRID")
        ' Turning off AllowNew and AllowDelete on the default view, which the grid binds through,
        ' fixes the row count: cells can be edited but events cannot be added or removed from the
        ' grid.
        dt.DefaultView.AllowNew = False
        dt.DefaultView.AllowDelete = False

        ' Columns given a type reject cell values that cannot convert to it; the rest default to
        ' String and accept any text.
        dt.Columns.Add(New System.Data.DataColumn("EVENT", GetType(Integer)))
        dt.Columns.Add(New System.Data.DataColumn("PC", GetType(Double)))
        dt.Columns.Add(New System.Data.DataColumn("SEX"))
        dt.Columns.Add(New System.Data.DataColumn("MIN", GetType(Integer)))
        dt.Columns.Add(New System.Data.DataColumn("MAX", GetType(Integer)))
        dt.Columns.Add(New System.Data.DataColumn("QX"))
        dt.Columns.Add(New System.Data.DataColumn("PB"))
        dt.Columns.Add(New System.Data.DataColumn("IT"))
        dt.Columns.Add(New System.Data.DataColumn("NVR", GetType(Double)))
        Dim i As Integer
        Dim dr1 As System.Data.DataRow
        For i = 0 To i_NumbRows
            dr1 = dt.NewRow()
            ' Values are set by position, so this order must follow the Columns.Add order above:
            ' EVENT, PC, SEX, MIN, MAX, QX, PB, IT, NVR.
            dr1(0) = i + 1
            dr1(1) = 0
            dr1(2) = ""
            dr1(3) = 0
            dr1(4) = 0
            dr1(5) = ""
            dr1(6) = ""
            dr1(7) = ""
            dr1(8) = 0
            dt.Rows.Add(dr1)
        Next

        ' Clearing first matters on repeat calls, because the styles collection refuses a second
        ' style with the same MappingName.
        dg_Catastrophes.TableStyles.Clear()
        dg_Catastrophes.TableStyles.Add(CatastrophesStyle)

        dg_Catastrophes.DataSource = dt
        ' Selects the last row; the guard skips this when the table is empty (i_NumbRows below
        ' zero).
        If dt.Rows.Count > 0 Then
            dg_Catastrophes.CurrentRowIndex = dt.Rows.Count - 1
        End If
    End Sub


    ''' <summary>
    ''' Same construction as dg_Catastrophes_Create, applied to dg_Inbreeding, with EFFECT and
    ''' THRESH in place of EVENT and PC; the inclusive loop again yields i_NumbRows + 1 rows.
    ''' </summary>
    Private Sub dg_Inbreeding_Create(ByVal i_NumbRows As Integer)

        Dim dgCol0 As New System.Windows.Forms.DataGridTextBoxColumn
        dgCol0.HeaderText = "Effect"
        dgCol0.Width = 50
        dgCol0.MappingName = "EFFECT"
        dgCol0.ReadOnly = True

        Dim dgCol1 As New EditTextBoxColumn(dg_Inbreeding)
        dgCol1.HeaderText = "Inbreeding Threshold"
        dgCol1.Width = 120
        dgCol1.MappingName = "THRESH"
        dgCol1.ReadOnly = False

        Dim dgCol2 As New EditTextBoxColumn(dg_Inbreeding)
        dgCol2.HeaderText = "Sex Affected"
        dgCol2.Width = 100
        dgCol2.MappingName = "SEX"
        dgCol2.ReadOnly = False

        Dim dgCol3 As New EditTextBoxColumn(dg_Inbreeding)
        dgCol3.HeaderText = "Min Age"
        dgCol3.Width = 80
        dgCol3.MappingName = "MIN"
        dgCol3.ReadOnly = False

        Dim dgCol4 As New EditTextBoxColumn(dg_Inbreeding)
        dgCol4.HeaderText = "Max Age"
        dgCol4.Width = 80
        dgCol4.MappingName = "MAX"
        dgCol4.ReadOnly = False

        Dim dgCol6 As New System.Windows.Forms.DataGridTextBoxColumn
        dgCol6.HeaderText = "Initial Qx"
        dgCol6.Width = 100
        dgCol6.MappingName = "QX"
        dgCol6.ReadOnly = True

        Dim dgCol7 As New System.Windows.Forms.DataGridTextBoxColumn
        dgCol7.HeaderText = "Initial Prob. of Breeding"
        dgCol7.Width = 150
        dgCol7.MappingName = "PB"
        dgCol7.ReadOnly = True

        Dim dgCol8 As New EditTextBoxColumn(dg_Inbreeding)
        dgCol8.HeaderText = "Impact Type"
        dgCol8.Width = 110
        dgCol8.MappingName = "IT"
        dgCol8.ReadOnly = False

        Dim dgCol9 As New EditTextBoxColumn(dg_Inbreeding)
        dgCol9.HeaderText = "New Vital Rate"
        dgCol9.Width = 100
        dgCol9.MappingName = "NVR"
        dgCol9.ReadOnly = False

        'Set up the GridTableStyle
        Dim InbreedingStyle As New DataGridTableStyle()
        ' Must equal the "ICEGRID" DataTable name below for the style to take effect.
        InbreedingStyle.MappingName = "ICEGRID"
        InbreedingStyle.AllowSorting = False
        InbreedingStyle.PreferredRowHeight = GridRowHeight
        InbreedingStyle.GridColumnStyles.Add(dgCol0)
        InbreedingStyle.GridColumnStyles.Add(dgCol1)
        InbreedingStyle.GridColumnStyles.Add(dgCol2)
        InbreedingStyle.GridColumnStyles.Add(dgCol3)
        InbreedingStyle.GridColumnStyles.Add(dgCol4)
        InbreedingStyle.GridColumnStyles.Add(dgCol6)
        InbreedingStyle.GridColumnStyles.Add(dgCol7)
        InbreedingStyle.GridColumnStyles.Add(dgCol8)
        InbreedingStyle.GridColumnStyles.Add(dgCol9)

        Dim dt As New System.Data.DataTable("ICEGRID")
        ' As in the catastrophes grid, the row count is fixed once built.
        dt.DefaultView.AllowNew = False
        dt.DefaultView.AllowDelete = False

        dt.Columns.Add(New System.Data.DataColumn("EFFECT", GetType(Integer)))
        dt.Columns.Add(New System.Data.DataColumn("THRESH", GetType(Double)))
        dt.Columns.Add(New System.Data.DataColumn("SEX"))
        dt.Columns.Add(New System.Data.DataColumn("MIN", GetType(Integer)))
        dt.Columns.Add(New System.Data.DataColumn("MAX", GetType(Integer)))
        dt.Columns.Add(New System.Data.DataColumn("QX"))
        dt.Columns.Add(New System.Data.DataColumn("PB"))
        dt.Columns.Add(New System.Data.DataColumn("IT"))
        dt.Columns.Add(New System.Data.DataColumn("NVR", GetType(Double)))
        Dim i As Integer
        Dim dr1 As System.Data.DataRow
        For i = 0 To i_NumbRows
            dr1 = dt.NewRow()
            ' Positional values follow the Columns.Add order: EFFECT, THRESH, SEX, MIN, MAX, QX,
            ' PB, IT, NVR.
            dr1(0) = i + 1
            dr1(1) = 0
            dr1(2) = ""
            dr1(3) = 0
            dr1(4) = 0
            dr1(5) = ""
            dr1(6) = ""
            dr1(7) = ""
            dr1(8) = 0
            dt.Rows.Add(dr1)
        Next

        ' Cleared first so a repeat call can add a style with the same MappingName again.
        dg_Inbreeding.TableStyles.Clear()
        dg_Inbreeding.TableStyles.Add(InbreedingStyle)

        dg_Inbreeding.DataSource = dt
        If dt.Rows.Count > 0 Then
            dg_Inbreeding.CurrentRowIndex = dt.Rows.Count - 1
        End If
    End Sub


    ''' <summary>
    ''' Builds a read-only comparison table in which column 0 holds row labels and column k + 1
    ''' holds scenario k from cmbx_APGScenSelect. For example, three scenarios give four columns:
    ''' DESC, SCEN0, SCEN1, SCEN2. Rows are fixed at fourteen and filled cell by cell after binding.
    ''' </summary>
    Private Sub dg_DemSummary_Create()

        Dim dgCol0 As System.Windows.Forms.DataGridTextBoxColumn

        Dim dt As System.Data.DataTable
        'Set up the GridTableStyle
        Dim myGridStyle As New DataGridTableStyle
        myGridStyle.MappingName = "DS"
        myGridStyle.AllowSorting = False

        ' Create a new DataTable.
        dt = New System.Data.DataTable("DS")
        dt.DefaultView.AllowNew = False
        dt.DefaultView.AllowDelete = False

        dgCol0 = New System.Windows.Forms.DataGridTextBoxColumn
        dgCol0.HeaderText = ""
        dgCol0.Width = 200
        dgCol0.MappingName = "DESC"
        dgCol0.ReadOnly = True
        myGridStyle.GridColumnStyles.Add(dgCol0)
        ' All columns are untyped, so integers, rounded values and the "---" placeholder can share
        ' a column.
        dt.Columns.Add(New System.Data.DataColumn("DESC"))

        Dim i As Integer
        For i = 0 To Me.cmbx_APGScenSelect.Items.Count - 1
            Dim dgColx As New System.Windows.Forms.DataGridTextBoxColumn
            dgColx.HeaderText = CType(cmbx_APGScenSelect.Items(i), String)
            dgColx.Width = 100
            ' Mapping names use the scenario's position, not its text, so columns stay distinct
            ' whatever the scenario names are; the name appears only as the header.
            dgColx.MappingName = "SCEN" & i
            dgColx.ReadOnly = True
            myGridStyle.GridColumnStyles.Add(dgColx)
            dt.Columns.Add(New System.Data.DataColumn("SCEN" & i))
        Next

        Dim dr1 As System.Data.DataRow
        ' Fourteen blank rows, one per label assigned below; adding a statistic needs both a
        ' larger bound here and a new label.
        For i = 0 To 13
            dr1 = dt.NewRow()
            dt.Rows.Add(dr1)
        Next

        dg_DemSummary.TableStyles.Clear()
        dg_DemSummary.TableStyles.Add(myGridStyle)
        dg_DemSummary.DataSource = dt

        ' Item takes row then column, so these calls fill the label column down the rows.
        dg_DemSummary.Item(0, 0) = "Years"
        dg_DemSummary.Item(1, 0) = "# Runs"
        dg_DemSummary.Item(2, 0) = "Lambda Det"
        dg_DemSummary.Item(3, 0) = "Lambda Stoch"
        dg_DemSummary.Item(4, 0) = "SD (Lambda Stoch)"
        dg_DemSummary.Item(5, 0) = "N initial"
        dg_DemSummary.Item(6, 0) = "Mean N final"
        dg_DemSummary.Item(7, 0) = "SD (N final)"
        dg_DemSummary.Item(8, 0) = "Extinction: probability of reaching"
        dg_DemSummary.Item(9, 0) = "Extinction: median years"
        dg_DemSummary.Item(10, 0) = "Extinction: minimum years"
        dg_DemSummary.Item(11, 0) = "TPS: probability of reaching"
        dg_DemSummary.Item(12, 0) = "TPS: median years"
        dg_DemSummary.Item(13, 0) = "TPS: minimum years"


        ' Each scenario's figures go in grid column i + 1, one past its loop index, because column
        ' 0 holds the labels.
        For i = 0 To cmbx_APGScenSelect.Items.Count - 1
            Dim str_Scen As String = CType(cmbx_APGScenSelect.Items(i), String)

            Dim NumbYears As Integer = 0
            Dim NumbRuns As Integer = 0
            ' The values written below are whatever these variables hold after the loader calls
            ' for str_Scen.
            LoadSetup_SETTINGS(str_Scen, NumbYears, NumbRuns)

            Dim str_MO_Genetics As String = Nothing
            Dim str_MO_Stdev As String = Nothing
            LoadSetup_OPTIONS(str_Scen, str_MO_Genetics, str_MO_Stdev)

            Dim Lambda_det As Double = 0.0
            LoadDeterministic_DET_STATS(Lambda_det, str_Scen)

            ' Indexed 0 to 7 below, so the loader must leave at least eight values. In order they
            ' fill stochastic lambda, its SD, then probability, median years and minimum years for
            ' extinction, followed by the same three for TPS.
            Dim DEM_STATS() As Double = Nothing
            LoadStochastic_DEM_STATS(DEM_STATS, str_Scen)

            Dim i_NInitial As Integer = 0
            Dim N_final As Double = 0.0
            NFinder(str_Scen, i_NInitial, N_final)

            Dim SD_N_final As Double = 0.0
            SDNFinalFinder(str_Scen, SD_N_final)

            dg_DemSummary.Item(0, i + 1) = NumbYears
            dg_DemSummary.Item(1, i + 1) = NumbRuns
            dg_DemSummary.Item(2, i + 1) = StringFunctions.AesthicRounder(Lambda_det)
            dg_DemSummary.Item(3, i + 1) = StringFunctions.AesthicRounder(DEM_STATS(0))
            dg_DemSummary.Item(4, i + 1) = StringFunctions.AesthicRounder(DEM_STATS(1))
            dg_DemSummary.Item(5, i + 1) = i_NInitial
            dg_DemSummary.Item(6, i + 1) = StringFunctions.AesthicRounder(N_final)
            ' SD of final N is loaded every time but shown only when the scenario's stdev option
            ' is exactly "ON"; any other value, including Nothing, leaves "---".
            dg_DemSummary.Item(7, i + 1) = "---"

            If str_MO_Stdev = "ON" Then
                dg_DemSummary.Item(7, i + 1) = StringFunctions.AesthicRounder(SD_N_final)
            End If
            dg_DemSummary.Item(8, i + 1) = StringFunctions.AesthicRounder(DEM_STATS(2))
            dg_DemSummary.Item(9, i + 1) = StringFunctions.AesthicRounder(DEM_STATS(3))
            ' The minimum-years rows, here and in row 13, are written without AesthicRounder.
            dg_DemSummary.Item(10, i + 1) = DEM_STATS(4)
            dg_DemSummary.Item(11, i + 1) = StringFunctions.AesthicRounder(DEM_STATS(5))
            dg_DemSummary.Item(12, i + 1) = StringFunctions.AesthicRounder(DEM_STATS(6))
            dg_DemSummary.Item(13, i + 1) = DEM_STATS(7)

        Next
    End Sub

    ''' <summary>
    ''' Builds the genetic comparison table with the same layout as dg_DemSummary_Create: a label
    ''' column, one column per scenario and fourteen fixed rows, with scenario i in column i + 1.
    ''' </summary>
    Private Sub dg_GenSummary_Create()

        Dim dgCol0 As System.Windows.Forms.DataGridTextBoxColumn

        Dim dt As System.Data.DataTable
        'Set up the GridTableStyle
        Dim myGridStyle As New DataGridTableStyle
        myGridStyle.MappingName = "GS"
        myGridStyle.AllowSorting = False

        ' Create a new DataTable.
        dt = New System.Data.DataTable("GS")
        dt.DefaultView.AllowNew = False
        dt.DefaultView.AllowDelete = False

        dgCol0 = New System.Windows.Forms.DataGridTextBoxColumn
        dgCol0.HeaderText = ""
        dgCol0.Width = 200
        dgCol0.MappingName = "DESC"
        dgCol0.ReadOnly = True
        myGridStyle.GridColumnStyles.Add(dgCol0)
        ' Untyped, so the same column can hold labels, numbers and "---".
        dt.Columns.Add(New System.Data.DataColumn("DESC"))

        Dim i As Integer
        For i = 0 To Me.cmbx_APGScenSelect.Items.Count - 1
            Dim dgColx As New System.Windows.Forms.DataGridTextBoxColumn
            dgColx.HeaderText = CType(cmbx_APGScenSelect.Items(i), String)
            dgColx.Width = 100
            dgColx.MappingName = "SCEN" & i
            dgColx.ReadOnly = True
            myGridStyle.GridColumnStyles.Add(dgColx)
            dt.Columns.Add(New System.Data.DataColumn("SCEN" & i))
        Next

        Dim dr1 As System.Data.DataRow
        For i = 0 To 13
            dr1 = dt.NewRow()
            ' One row per genetic label assigned below.
            dt.Rows.Add(dr1)
        Next

        dg_GenSummary.TableStyles.Clear()
        dg_GenSummary.TableStyles.Add(myGridStyle)
        dg_GenSummary.DataSource = dt

        ' Rows group into years and runs, then GD, % Known and F, each with initial, mean final
        ' and SD values; GD also has three threshold rows.
        dg_GenSummary.Item(0, 0) = "Years"
        dg_GenSummary.Item(1, 0) = "# Runs"
        dg_GenSummary.Item(2, 0) = "GD initial"
        dg_GenSummary.Item(3, 0) = "Mean GD final"
        dg_GenSummary.Item(4, 0) = "SD (GD final)"
        dg_GenSummary.Item(5, 0) = "GD threshold: probability of reaching"
        dg_GenSummary.Item(6, 0) = "GD threshold: median years"
        dg_GenSummary.Item(7, 0) = "GD threshold: minimum years"
        dg_GenSummary.Item(8, 0) = "% Known initial"
        dg_GenSummary.Item(9, 0) = "Mean % Known final"
        dg_GenSummary.Item(10, 0) = "SD (% Known final)"
        dg_GenSummary.Item(11, 0) = "F initial"
        dg_GenSummary.Item(12, 0) = "Mean F final"
        dg_GenSummary.Item(13, 0) = "SD (F final)"


        ' All values are loaded for every scenario, even when the genetics option turns out to
        ' be off.
        For i = 0 To cmbx_APGScenSelect.Items.Count - 1
            Dim str_Scen As String = CType(cmbx_APGScenSelect.Items(i), String)

            Dim NumbYears As Integer = 0
            Dim NumbRuns As Integer = 0
            LoadSetup_SETTINGS(str_Scen, NumbYears, NumbRuns)

            Dim str_MO_Genetics As String = Nothing
            Dim str_MO_Stdev As String = Nothing
            LoadSetup_OPTIONS(str_Scen, str_MO_Genetics, str_MO_Stdev)

            Dim GEN_STATS As Double() = Nothing
            ' Read at indices 0 to 2 (probability, median years and minimum years for the GD
            ' threshold), so it must hold at least three values whenever genetics output is on.
            LoadStochastic_GEN_STATS(GEN_STATS, str_Scen)

            Dim Initial_GD As Double = 0.0
            Dim FinalGD As Double = 0.0
            GDFinder(str_Scen, Initial_GD, FinalGD)

            Dim SD_GD_final As Double = 0.0
            SDGDFinalFinder(str_Scen, SD_GD_final)

            Dim Initial_KI As Double = 0.0
            Dim FinalKI As Double = 0.0
            KIFinder(str_Scen, Initial_KI, FinalKI)

            Dim SD_KI_final As Double = 0.0
            SDKIFinalFinder(str_Scen, SD_KI_final)

            Dim InitialIce As Double = 0.0
            Dim FinalIce As Double = 0.0
            ICEFinder(str_Scen, InitialIce, FinalIce)

            Dim SD_Ice_final As Double = 0.0
            SDICEFinalFinder(str_Scen, SD_Ice_final)

            dg_GenSummary.Item(0, i + 1) = NumbYears
            dg_GenSummary.Item(1, i + 1) = NumbRuns

            ' Every value cell starts as "---". Only the option checks below replace it, so with
            ' genetics output off only years and runs are shown.
            dg_GenSummary.Item(2, i + 1) = "---"
            dg_GenSummary.Item(3, i + 1) = "---"
            dg_GenSummary.Item(4, i + 1) = "---"
            dg_GenSummary.Item(5, i + 1) = "---"
            dg_GenSummary.Item(6, i + 1) = "---"
            dg_GenSummary.Item(7, i + 1) = "---"
            dg_GenSummary.Item(8, i + 1) = "---"
            dg_GenSummary.Item(9, i + 1) = "---"
            dg_GenSummary.Item(10, i + 1) = "---"
            dg_GenSummary.Item(11, i + 1) = "---"
            dg_GenSummary.Item(12, i + 1) = "---"
            dg_GenSummary.Item(13, i + 1) = "---"

            ' The comparison is exact and case-sensitive, so "on" or Nothing leaves every genetic
            ' value as "---".
            If str_MO_Genetics = "ON" Then
                dg_GenSummary.Item(2, i + 1) = StringFunctions.AesthicRounder(Initial_GD)
                dg_GenSummary.Item(3, i + 1) = StringFunctions.AesthicRounder(FinalGD)
                ' Each SD row needs both the genetics and the SD options to be "ON".
                If str_MO_Stdev = "ON" Then
                    dg_GenSummary.Item(4, i + 1) = StringFunctions.AesthicRounder(SD_GD_final)
                End If
                dg_GenSummary.Item(5, i + 1) = StringFunctions.AesthicRounder(GEN_STATS(0))
                dg_GenSummary.Item(6, i + 1) = StringFunctions.AesthicRounder(GEN_STATS(1))
                ' Minimum years is written unrounded, matching the minimum-years rows of the
                ' demographic summary.
                dg_GenSummary.Item(7, i + 1) = GEN_STATS(2)

                dg_GenSummary.Item(8, i + 1) = StringFunctions.AesthicRounder(Initial_KI)
                dg_GenSummary.Item(9, i + 1) = StringFunctions.AesthicRounder(FinalKI)
                If str_MO_Stdev = "ON" Then
                    dg_GenSummary.Item(10, i + 1) = StringFunctions.AesthicRounder(SD_KI_final)
                End If
                ' F rows use the values from ICEFinder and SDICEFinalFinder.
                dg_GenSummary.Item(11, i + 1) = StringFunctions.AesthicRounder(InitialIce)
                dg_GenSummary.Item(12, i + 1) = StringFunctions.AesthicRounder(FinalIce)
                If str_MO_Stdev = "ON" Then
                    dg_GenSummary.Item(13, i + 1) = StringFunctions.AesthicRounder(SD_Ice_final)
                End If
            End If

        Next

    End Sub

#End Region

#Region "Variables"

#End Region

End Class
