' Builds the empty, bound tables behind the form's Windows Forms DataGrid controls: observed and
' model life tables for males and females, observed and model offspring-count tables, an age
' pyramid, a yearly Male/Female/Other/Total table, species biology and model settings lists, and
' an import/export event list. Every method follows one pattern: it makes column styles, puts them
' in a DataGridTableStyle whose MappingName equals the name of a new DataTable, fills that table
' with placeholder rows, then clears the grid's styles, adds the new style and binds the table.
' The model variants use EditTextBoxColumn for the cells meant to be typed into and move the
' current row to the last row. Each method replaces the table and style its grid already had, so
' calling one again resets that grid.
Option Strict Off
Option Explicit On

Imports ChartFX.WinForms
Imports System.Drawing.Printing
#Const DoLogging = True

Partial Friend NotInheritable Class SingleSpeciesForm
    Inherits System.Windows.Forms.Form
    Implements IGraph, IProgressBar

#Region " Windows data grids "

    ''' <summary>
    ''' Read-only grid of observed male values, with one row per age from 0 through i_NumbRows
    ''' inclusive. For example, i_NumbRows = 10 gives 11 rows, ages 0 to 10, and a negative value
    ''' gives an empty table. Every cell starts at zero except Reproductive?, which starts as an
    ''' empty string.
    ''' </summary>
    Private Sub dg_ActualMaleData_Create(ByVal i_NumbRows As Integer)

        ' Each column style finds its data through MappingName, which must equal a column name
        ' added to the DataTable below. A style whose MappingName names no column of the bound
        ' table is not displayed.
        Dim Male_Yr As New System.Windows.Forms.DataGridTextBoxColumn
        With Male_Yr
            .HeaderText = "Age(x)"
            .Width = 50
            .MappingName = "AGE"
            .ReadOnly = True

        End With

        Dim Qx_Yr As New System.Windows.Forms.DataGridTextBoxColumn
        With Qx_Yr
            .HeaderText = "Qx"
            .Width = 60
            .MappingName = "QX"
            .ReadOnly = True
        End With

        Dim Cum_Qx_Yr As New System.Windows.Forms.DataGridTextBoxColumn
        With Cum_Qx_Yr
            .HeaderText = "@ Risk"
            .Width = 60
            .MappingName = "RISKQX"
            .ReadOnly = True

        End With

        Dim Repro_Yr As New System.Windows.Forms.DataGridTextBoxColumn
        With Repro_Yr
            .HeaderText = "Reproductive?"
            .Width = 90
            .MappingName = "REPRO"
            .ReadOnly = True
        End With

        Dim Nbreedmales As New System.Windows.Forms.DataGridTextBoxColumn
        With Nbreedmales
            .HeaderText = "# of Males That Have Bred"
            .Width = 170
            .MappingName = "NMTHB"
            .ReadOnly = True

        End With


        ' creating the DataGridTableStyle
        Dim PREF_ACTUALM As String = "AMDGRID"
        ' The style only applies because its MappingName equals the DataTable name used below,
        ' both taken from PREF_ACTUALM. If the two strings differed, the grid would fall back to
        ' its default style, with raw column names as headers and every cell editable.
        Dim ts_ActualM As New DataGridTableStyle
        With ts_ActualM

            .MappingName = PREF_ACTUALM
            .AllowSorting = False
            ' GridRowHeight is the one form-level row height used by every grid built in this
            ' file, so all of them keep the same row spacing.
            .PreferredRowHeight = GridRowHeight


            ' The order of these Add calls sets the left-to-right column order on screen; it is
            ' independent of the order of the DataTable columns.
            .GridColumnStyles.Add(Male_Yr)
            .GridColumnStyles.Add(Qx_Yr)
            .GridColumnStyles.Add(Cum_Qx_Yr)
            .GridColumnStyles.Add(Repro_Yr)
            .GridColumnStyles.Add(Nbreedmales)


        End With

        ' creating the DataTable
        Dim table_ActualM As New DataTable(PREF_ACTUALM)
        ' With AllowNew off, the grid shows no blank append row. With AllowDelete off, the user
        ' cannot remove rows. Together they keep the row count exactly as built here.
        table_ActualM.DefaultView.AllowNew = False
        table_ActualM.DefaultView.AllowDelete = False
        table_ActualM.Columns.Add(New DataColumn("AGE", GetType(Integer)))
        table_ActualM.Columns.Add(New DataColumn("QX", GetType(Double)))
        table_ActualM.Columns.Add(New DataColumn("RISKQX", GetType(Double)))
        ' No type is given for REPRO, so it is a String column, which is why its placeholder is an
        ' empty string while the other columns get 0.
        table_ActualM.Columns.Add(New DataColumn("REPRO"))
        table_ActualM.Columns.Add(New DataColumn("NMTHB", GetType(Integer)))


        Dim age As Integer
        ' Inclusive bounds: the loop runs i_NumbRows + 1 times, and the row index equals the age
        ' stored in column 0.
        For age = 0 To i_NumbRows
            Dim dr As DataRow = table_ActualM.NewRow()
            dr(0) = age
            ' The Integer 0 is converted to the Double type of the QX and RISKQX columns when it
            ' is assigned to the row.
            dr(1) = 0
            dr(2) = 0
            dr(3) = ""
            dr(4) = 0
            table_ActualM.Rows.Add(dr)
        Next
        With Me.dg_ActualMaleData
            ' Clearing first matters because the grid's TableStyles collection rejects a second
            ' style with the same MappingName. Rebuilding this grid without the clear would fail
            ' on the Add.
            .TableStyles.Clear()
            .TableStyles.Add(ts_ActualM)
            ' The style is added before DataSource is set, so it is already in the collection when
            ' the grid binds to the table and picks its style.
            .DataSource = table_ActualM
        End With

    End Sub

    ''' <summary>
    ''' Same columns and placeholder rows as the observed male grid, but Qx and Reproductive? are
    ''' editable EditTextBoxColumn cells. Age, @ Risk and the bred-males count stay read-only, so
    ''' only the two inputs can be typed into.
    ''' </summary>
    Private Sub dg_ModelMaleData_Create(ByVal i_NumbRows As Integer)
        Dim Male_Yr As New System.Windows.Forms.DataGridTextBoxColumn
        With Male_Yr
            .HeaderText = "Age(x)"
            .Width = 50
            .MappingName = "AGE"
            .ReadOnly = True

        End With

        ' EditTextBoxColumn is given dg_ModelMaleData, the same grid that this table style is
        ' added to further down.
        Dim Qx_Yr As New EditTextBoxColumn(dg_ModelMaleData)
        With Qx_Yr
            .HeaderText = "Qx"
            .Width = 60
            .MappingName = "QX"
            .ReadOnly = False
        End With

        Dim Cum_Qx_Yr As New System.Windows.Forms.DataGridTextBoxColumn
        With Cum_Qx_Yr
            .HeaderText = "@ Risk"
            .Width = 60
            .MappingName = "RISKQX"
            .ReadOnly = True

        End With

        Dim Repro_Yr As New EditTextBoxColumn(dg_ModelMaleData)
        With Repro_Yr
            .HeaderText = "Reproductive?"
            .Width = 90
            .MappingName = "REPRO"
            .ReadOnly = False
        End With


        Dim Nbreedmales As New System.Windows.Forms.DataGridTextBoxColumn
        With Nbreedmales
            .HeaderText = "# of Males That Have Bred"
            .Width = 170
            .MappingName = "NMTHB"
            .ReadOnly = True

        End With


        ' creating the DataGridTableStyle
        Dim PREF_ModelM As String = "MMDGRID"
        Dim ts_ModelM As New DataGridTableStyle
        With ts_ModelM

            .MappingName = PREF_ModelM
            .AllowSorting = False
            .PreferredRowHeight = GridRowHeight


            .GridColumnStyles.Add(Male_Yr)
            .GridColumnStyles.Add(Qx_Yr)
            .GridColumnStyles.Add(Cum_Qx_Yr)
            .GridColumnStyles.Add(Repro_Yr)
            .GridColumnStyles.Add(Nbreedmales)


        End With

        ' creating the DataTable
        Dim table_ModelM As New DataTable(PREF_ModelM)
        table_ModelM.DefaultView.AllowNew = False
        table_ModelM.DefaultView.AllowDelete = False
        table_ModelM.Columns.Add(New DataColumn("AGE", GetType(Integer)))
        table_ModelM.Columns.Add(New DataColumn("QX", GetType(Double)))
        table_ModelM.Columns.Add(New DataColumn("RISKQX", GetType(Double)))
        table_ModelM.Columns.Add(New DataColumn("REPRO"))
        table_ModelM.Columns.Add(New DataColumn("NMTHB", GetType(Integer)))


        Dim age As Integer
        For age = 0 To i_NumbRows
            Dim dr As DataRow = table_ModelM.NewRow()
            dr(0) = age
            dr(1) = 0
            dr(2) = 0
            dr(3) = ""
            dr(4) = 0
            table_ModelM.Rows.Add(dr)
        Next
        With Me.dg_ModelMaleData
            .TableStyles.Clear()
            .TableStyles.Add(ts_ModelM)
            .DataSource = table_ModelM
            ' The guard covers the empty table that a negative i_NumbRows produces, where Count -
            ' 1 would be -1. Otherwise the cursor lands on the oldest age; for example, i_NumbRows
            ' = 10 selects row 10.
            If table_ModelM.Rows.Count > 0 Then
                .CurrentRowIndex = table_ModelM.Rows.Count - 1
            End If
        End With
    End Sub

    ''' <summary>
    ''' Female counterpart of the observed male grid. It holds Qx and its @ Risk column, plus the
    ''' probability of breeding and its own @ Risk column. All five columns are numeric, so every
    ''' placeholder is 0 and there is no string column.
    ''' </summary>
    Private Sub dg_ActualFemaleData_Create(ByVal i_NumbRows As Integer)
        Dim Fem_Yr As New System.Windows.Forms.DataGridTextBoxColumn
        With Fem_Yr
            .HeaderText = "Age(x)"
            .Width = 50
            .MappingName = "AGE"
            .ReadOnly = True

        End With

        Dim Qx_Yr As New System.Windows.Forms.DataGridTextBoxColumn
        With Qx_Yr
            .HeaderText = "Qx"
            .Width = 60
            .MappingName = "QX"
            .ReadOnly = True
        End With

        Dim Cum_Qx_Yr As New System.Windows.Forms.DataGridTextBoxColumn
        With Cum_Qx_Yr
            ' The header names which quantity this @ Risk column belongs to, because the female
            ' grid has two such columns.
            .HeaderText = "@ Risk (Qx)"
            .Width = 60
            .MappingName = "RISKQX"
            .ReadOnly = True
        End With

        Dim Prob_Breed As New System.Windows.Forms.DataGridTextBoxColumn
        With Prob_Breed
            .HeaderText = "Prob. of Breeding"
            .Width = 90
            .MappingName = "PB"
            .ReadOnly = True

        End With

        Dim Cum_PBreed As New System.Windows.Forms.DataGridTextBoxColumn
        With Cum_PBreed
            .HeaderText = "@ Risk (Prob. of Breeding)"
            .Width = 170
            .MappingName = "RISKPB"
            .ReadOnly = True
        End With


        ' creating the DataGridTableStyle
        Dim PREF_ACTUALF As String = "AFDGRID"
        Dim ts_ActualF As New DataGridTableStyle
        With ts_ActualF

            .MappingName = PREF_ACTUALF
            .AllowSorting = False
            .PreferredRowHeight = GridRowHeight

            .GridColumnStyles.Add(Fem_Yr)
            .GridColumnStyles.Add(Qx_Yr)
            .GridColumnStyles.Add(Cum_Qx_Yr)
            .GridColumnStyles.Add(Prob_Breed)
            .GridColumnStyles.Add(Cum_PBreed)

        End With


        ' creating the DataTable
        Dim table_ActualF As New DataTable(PREF_ACTUALF)
        table_ActualF.DefaultView.AllowNew = False
        table_ActualF.DefaultView.AllowDelete = False
        table_ActualF.Columns.Add(New DataColumn("AGE", GetType(Integer)))
        table_ActualF.Columns.Add(New DataColumn("QX", GetType(Double)))
        table_ActualF.Columns.Add(New DataColumn("RISKQX", GetType(Double)))
        table_ActualF.Columns.Add(New DataColumn("PB", GetType(Double)))
        table_ActualF.Columns.Add(New DataColumn("RISKPB", GetType(Double)))

        Dim age As Integer
        For age = 0 To i_NumbRows
            Dim dr As DataRow = table_ActualF.NewRow()
            dr(0) = age
            dr(1) = 0
            dr(2) = 0
            dr(3) = 0
            dr(4) = 0
            table_ActualF.Rows.Add(dr)
        Next
        ' Same clear, add style, then bind sequence as the male grids, so rebuilding this grid
        ' does not trip over the existing AFDGRID style.
        Me.dg_ActualFemaleData.TableStyles.Clear()
        Me.dg_ActualFemaleData.TableStyles.Add(ts_ActualF)
        Me.dg_ActualFemaleData.DataSource = table_ActualF
    End Sub

    ''' <summary>
    ''' Model female grid. Qx and Prob. of Breeding are editable EditTextBoxColumn cells tied to
    ''' dg_ModelFemaleData, while Age and the two @ Risk columns stay read-only.
    ''' </summary>
    Private Sub dg_ModelFemaleData_Create(ByVal i_NumbRows As Integer)
        Dim Fem_Yr As New System.Windows.Forms.DataGridTextBoxColumn
        With Fem_Yr
            .HeaderText = "Age(x)"
            .Width = 50
            .MappingName = "AGE"
            .ReadOnly = True

        End With

        Dim Qx_Yr As New EditTextBoxColumn(dg_ModelFemaleData)
        With Qx_Yr
            .HeaderText = "Qx"
            .Width = 60
            .MappingName = "QX"
            .ReadOnly = False
        End With

        Dim Cum_Qx_Yr As New System.Windows.Forms.DataGridTextBoxColumn
        With Cum_Qx_Yr
            .HeaderText = "@ Risk (Qx)"
            .Width = 60
            .MappingName = "RISKQX"
            .ReadOnly = True
        End With


        Dim Prob_Breed As New EditTextBoxColumn(dg_ModelFemaleData)
        With Prob_Breed
            .HeaderText = "Prob. of Breeding"
            .Width = 90
            .MappingName = "PB"
            .ReadOnly = False

        End With

        Dim Cum_PBreed As New System.Windows.Forms.DataGridTextBoxColumn
        With Cum_PBreed
            .HeaderText = "@ Risk (Prob. of Breeding)"
            .Width = 170
            .MappingName = "RISKPB"
            .ReadOnly = True
        End With


        ' creating the DataGridTableStyle
        Dim PREF_MODELF As String = "MFDGRID"
        Dim ts_ModelF As New DataGridTableStyle
        With ts_ModelF

            .MappingName = PREF_MODELF
            .AllowSorting = False
            .PreferredRowHeight = GridRowHeight

            .GridColumnStyles.Add(Fem_Yr)
            .GridColumnStyles.Add(Qx_Yr)
            .GridColumnStyles.Add(Cum_Qx_Yr)
            .GridColumnStyles.Add(Prob_Breed)
            .GridColumnStyles.Add(Cum_PBreed)

        End With


        ' creating the DataTable
        Dim table_ModelF As New DataTable(PREF_MODELF)
        table_ModelF.DefaultView.AllowNew = False
        table_ModelF.DefaultView.AllowDelete = False
        table_ModelF.Columns.Add(New DataColumn("AGE", GetType(Integer)))
        table_ModelF.Columns.Add(New DataColumn("QX", GetType(Double)))
        table_ModelF.Columns.Add(New DataColumn("RISKQX", GetType(Double)))
        table_ModelF.Columns.Add(New DataColumn("PB", GetType(Double)))
        table_ModelF.Columns.Add(New DataColumn("RISKPB", GetType(Double)))

        Dim age As Integer
        For age = 0 To i_NumbRows
            Dim dr As DataRow = table_ModelF.NewRow()
            dr(0) = age
            dr(1) = 0
            dr(2) = 0
            dr(3) = 0
            dr(4) = 0
            table_ModelF.Rows.Add(dr)
        Next
        Me.dg_ModelFemaleData.TableStyles.Clear()
        Me.dg_ModelFemaleData.TableStyles.Add(ts_ModelF)
        Me.dg_ModelFemaleData.DataSource = table_ModelF
        ' The guard is needed because a negative i_NumbRows leaves the table empty. In every other
        ' case the last age row becomes current.
        If table_ModelF.Rows.Count > 0 Then
            Me.dg_ModelFemaleData.CurrentRowIndex = table_ModelF.Rows.Count - 1
        End If
    End Sub

    ''' <summary>
    ''' Observed offspring-count distribution with # of Offspring, Frequency and N, all read-only.
    ''' The loop makes i_NumbRows + 1 rows. Unlike the model table, every cell, including # of
    ''' Offspring, starts at 0, so this method does not number the rows.
    ''' </summary>
    Private Sub dg_ActualOffspring_Create(ByVal i_NumbRows As Integer)
        Dim Noffspring_Yr As New System.Windows.Forms.DataGridTextBoxColumn
        With Noffspring_Yr
            .HeaderText = "# of Offspring"
            .Width = 100
            .MappingName = "OFFSPRING"
            .ReadOnly = True

        End With

        Dim Prob_Nos_Yr As New System.Windows.Forms.DataGridTextBoxColumn
        With Prob_Nos_Yr
            .HeaderText = "Frequency"
            .Width = 70
            .MappingName = "FREQ"
            .ReadOnly = True

        End With

        Dim N_Yr As New System.Windows.Forms.DataGridTextBoxColumn
        With N_Yr
            .HeaderText = "N"
            .Width = 50
            .MappingName = "N"
            .ReadOnly = True

        End With

        ' creating the DataGridTableStyle
        Dim PREF_ACTUALOS As String = "AODGRID"
        Dim ts_ActualOS As New DataGridTableStyle
        With ts_ActualOS

            .MappingName = PREF_ACTUALOS
            .AllowSorting = False
            .PreferredRowHeight = GridRowHeight

            .GridColumnStyles.Add(Noffspring_Yr)
            .GridColumnStyles.Add(Prob_Nos_Yr)
            .GridColumnStyles.Add(N_Yr)

        End With

        'the data grid uses a table to build itself
        Dim table_ActualOS As New DataTable(PREF_ACTUALOS)
        table_ActualOS.DefaultView.AllowNew = False
        table_ActualOS.DefaultView.AllowDelete = False
        ' OFFSPRING and N are Integer columns and FREQ is Double, so only numeric values can be
        ' stored in them.
        table_ActualOS.Columns.Add(New DataColumn("OFFSPRING", GetType(Integer)))
        table_ActualOS.Columns.Add(New DataColumn("FREQ", GetType(Double)))
        table_ActualOS.Columns.Add(New DataColumn("N", GetType(Integer)))

        Dim os As Integer
        For os = 0 To i_NumbRows

            Dim dr As DataRow = table_ActualOS.NewRow()
            dr(0) = 0
            dr(1) = 0
            dr(2) = 0
            table_ActualOS.Rows.Add(dr)
        Next

        Me.dg_ActualOffspring.TableStyles.Clear()
        Me.dg_ActualOffspring.TableStyles.Add(ts_ActualOS)
        ' The parentheses around the table only group the expression; the grid is bound to
        ' table_ActualOS itself.
        Me.dg_ActualOffspring.DataSource = (table_ActualOS)

    End Sub

    ''' <summary>
    ''' Model offspring distribution with two columns: a read-only offspring count and an editable
    ''' Frequency. It has no N column, so its layout differs from the observed table above.
    ''' </summary>
    Private Sub dg_ModelOffspring_Create(ByVal i_NumbRows As Integer)
        Dim Noffspring_Yr As New System.Windows.Forms.DataGridTextBoxColumn
        With Noffspring_Yr
            .HeaderText = "# of Offspring"
            .Width = 100
            .MappingName = "OFFSPRING"
            .ReadOnly = True

        End With

        Dim Prob_Nos_Yr As New EditTextBoxColumn(dg_ModelOffspring)
        With Prob_Nos_Yr
            .HeaderText = "Frequency"
            .Width = 70
            .MappingName = "FREQ"
            .ReadOnly = False

        End With


        ' creating the DataGridTableStyle
        Dim PREF_MODELOS As String = "MODGRID"
        Dim ts_ModelOS As New DataGridTableStyle
        With ts_ModelOS

            .MappingName = PREF_MODELOS
            .AllowSorting = False
            .PreferredRowHeight = GridRowHeight

            .GridColumnStyles.Add(Noffspring_Yr)
            .GridColumnStyles.Add(Prob_Nos_Yr)

        End With

        ' creating the DataTable
        Dim table_ModelOS As New DataTable(PREF_MODELOS)
        table_ModelOS.DefaultView.AllowNew = False
        table_ModelOS.DefaultView.AllowDelete = False
        table_ModelOS.Columns.Add(New DataColumn("OFFSPRING", GetType(Integer)))
        table_ModelOS.Columns.Add(New DataColumn("FREQ", GetType(Double)))

        Dim os As Integer
        For os = 0 To i_NumbRows
            Dim dr As DataRow = table_ModelOS.NewRow()
            ' Counts start at 1, not 0. For example, i_NumbRows = 4 gives rows for 1, 2, 3, 4 and
            ' 5 offspring, each with frequency 0.
            dr(0) = os + 1
            dr(1) = 0
            table_ModelOS.Rows.Add(dr)
        Next
        Me.dg_ModelOffspring.TableStyles.Clear()
        Me.dg_ModelOffspring.TableStyles.Add(ts_ModelOS)
        Me.dg_ModelOffspring.DataSource = table_ModelOS
        ' The guard covers a negative i_NumbRows, which leaves no rows. Otherwise the row for the
        ' largest offspring count becomes current.
        If table_ModelOS.Rows.Count > 0 Then
            Me.dg_ModelOffspring.CurrentRowIndex = table_ModelOS.Rows.Count - 1
        End If
    End Sub

    ''' <summary>
    ''' Shared, so it uses no instance state and binds the dg_Grid argument instead of a fixed form
    ''' control. It makes rows for age classes 0 through i_MaxAgeClass inclusive. i_Year picks the
    ''' column headers: 0 gives plain counts and any other value gives means.
    ''' </summary>
    Private Shared Sub dg_AgePyramid_Create(ByVal i_MaxAgeClass As Integer, ByVal i_Year As Integer, ByVal dg_Grid As DataGrid)
        Dim _AgeColumn As New System.Windows.Forms.DataGridTextBoxColumn
        With _AgeColumn
            .HeaderText = "Age Class"
            .Width = 70
            .MappingName = "AGE"
            .ReadOnly = True
        End With

        Dim _MaleColumn As New System.Windows.Forms.DataGridTextBoxColumn
        With _MaleColumn
            ' Only exactly 0 gives "Male N"; every other value, including a negative one, switches
            ' the header to "Mean Male N".
            If (i_Year = 0) Then
                .HeaderText = "Male N"
            Else
                .HeaderText = "Mean Male N"
            End If
            .Width = 60
            .MappingName = "MALE"
            .ReadOnly = True
        End With

        Dim _FemaleColumn As New System.Windows.Forms.DataGridTextBoxColumn
        With _FemaleColumn
            ' Uses the same i_Year test as the male column, so both headers always switch
            ' together.
            If (i_Year = 0) Then
                .HeaderText = "Female N"
            Else
                .HeaderText = "Mean Female N"
            End If
            .Width = 60
            .MappingName = "FEMALE"
            .ReadOnly = True
        End With

        'the data grid uses a table style to build itself
        Dim PREF_AGEPYR As String = "AGEPGRID"
        Dim style_AGEPYR As New DataGridTableStyle
        With style_AGEPYR
            .MappingName = PREF_AGEPYR
            .AllowSorting = False
            .PreferredRowHeight = GridRowHeight

            .GridColumnStyles.Add(_AgeColumn)
            .GridColumnStyles.Add(_MaleColumn)
            .GridColumnStyles.Add(_FemaleColumn)
        End With


        'the data grid uses a table to build itself
        Dim table_AGEPYR As New DataTable(PREF_AGEPYR)
        table_AGEPYR.DefaultView.AllowNew = False
        table_AGEPYR.DefaultView.AllowDelete = False
        ' These columns are untyped, so they are String columns. The age is stored as text through
        ' CStr and the male and female cells start as empty strings, so any later value is held as
        ' text.
        table_AGEPYR.Columns.Add(New DataColumn("AGE"))
        table_AGEPYR.Columns.Add(New DataColumn("MALE"))
        table_AGEPYR.Columns.Add(New DataColumn("FEMALE"))

        Dim age As Integer
        For age = 0 To i_MaxAgeClass
            Dim dr As DataRow = table_AGEPYR.NewRow()
            dr(0) = CStr(age)
            dr(1) = ""
            dr(2) = ""
            table_AGEPYR.Rows.Add(dr)
        Next
        ' dg_Grid is used with no Nothing check, so the caller must pass a live grid. Its existing
        ' style is cleared first, because a second AGEPGRID style cannot be added.
        dg_Grid.TableStyles.Clear()
        dg_Grid.TableStyles.Add(style_AGEPYR)
        dg_Grid.DataSource = table_AGEPYR

    End Sub

    ''' <summary>
    ''' Year-by-year table of Male, Female, Other and Total, with i_NumbYears + 1 rows. All five
    ''' columns are untyped, so the placeholder 0 in every cell, YEAR included, is stored as text.
    ''' </summary>
    Private Sub dg_ActualBSR_Create(ByVal i_NumbYears As Integer)
        Dim Year_YR As New System.Windows.Forms.DataGridTextBoxColumn
        With Year_YR
            .HeaderText = "Year"
            .Width = 50
            .MappingName = "YEAR"
            .ReadOnly = True

        End With

        Dim Male_Yr As New System.Windows.Forms.DataGridTextBoxColumn
        With Male_Yr
            .HeaderText = "Male"
            .Width = 50
            .MappingName = "MALE"
            .ReadOnly = True

        End With


        Dim Fem_Yr As New System.Windows.Forms.DataGridTextBoxColumn
        With Fem_Yr
            .HeaderText = "Female"
            .Width = 50
            .MappingName = "FEMALE"
            .ReadOnly = True

        End With


        Dim Other_Yr As New System.Windows.Forms.DataGridTextBoxColumn
        With Other_Yr
            .HeaderText = "Other"
            .Width = 50
            .MappingName = "OTHER"
            .ReadOnly = True

        End With


        Dim Total_Yr As New System.Windows.Forms.DataGridTextBoxColumn
        With Total_Yr
            .HeaderText = "Total"
            .Width = 50
            .MappingName = "TOTAL"
            .ReadOnly = True

        End With


        ' creating the DataGridTableStyle
        Dim PREF_BSR As String = "BSRGRID"
        Dim ts_BSRReport As New DataGridTableStyle
        With ts_BSRReport

            .MappingName = PREF_BSR
            .AllowSorting = False
            .PreferredRowHeight = GridRowHeight

            .GridColumnStyles.Add(Year_YR)
            .GridColumnStyles.Add(Male_Yr)
            .GridColumnStyles.Add(Fem_Yr)
            .GridColumnStyles.Add(Other_Yr)
            .GridColumnStyles.Add(Total_Yr)

        End With

        ' creating the DataTable
        Dim table_BSRReport As New DataTable(PREF_BSR)
        table_BSRReport.DefaultView.AllowNew = False
        table_BSRReport.DefaultView.AllowDelete = False
        ' No GetType is given for any column here, so YEAR and the counts are String columns,
        ' unlike the numeric columns of the life-table grids.
        table_BSRReport.Columns.Add(New DataColumn("YEAR"))
        table_BSRReport.Columns.Add(New DataColumn("MALE"))
        table_BSRReport.Columns.Add(New DataColumn("FEMALE"))
        table_BSRReport.Columns.Add(New DataColumn("OTHER"))
        table_BSRReport.Columns.Add(New DataColumn("TOTAL"))

        Dim yr As Integer
        For yr = 0 To i_NumbYears

            Dim dr As DataRow = table_BSRReport.NewRow()
            ' Every row, including its YEAR cell, starts as 0, so this method leaves the rows
            ' unnumbered.
            dr(0) = 0
            dr(1) = 0
            dr(2) = 0
            dr(3) = 0
            dr(4) = 0

            table_BSRReport.Rows.Add(dr)
        Next
        Me.dg_ActualBSR.TableStyles.Clear()
        Me.dg_ActualBSR.TableStyles.Add(ts_BSRReport)
        Me.dg_ActualBSR.DataSource = (table_BSRReport)

    End Sub

    ''' <summary>
    ''' Three fixed parameter rows: the label column is read-only and Value is editable. Males per
    ''' breeding group starts at 1, and the other two start blank.
    ''' </summary>
    Private Sub dg_SpeciesBiology_Create()

        Dim Var_Column As New System.Windows.Forms.DataGridTextBoxColumn
        With Var_Column
            .HeaderText = "Variable"
            .Width = 250
            .MappingName = "VAR"
            .ReadOnly = True
        End With

        Dim Val_Column As New EditTextBoxColumn(dg_SpeciesBiology)
        With Val_Column
            .HeaderText = "Value"
            .Width = 70
            .MappingName = "VAL"
            .ReadOnly = False
        End With

        'the data grid uses a table style to build itself
        Dim PREF_BIOL As String = "BIOLOGY"
        Dim style As New DataGridTableStyle
        With style
            .MappingName = PREF_BIOL
            .AllowSorting = False
            .PreferredRowHeight = GridRowHeight

            .GridColumnStyles.Add(Var_Column)
            .GridColumnStyles.Add(Val_Column)
        End With


        'the data grid uses a table to build itself
        Dim table As New DataTable(PREF_BIOL)
        table.DefaultView.AllowNew = False
        table.DefaultView.AllowDelete = False
        table.Columns.Add(New DataColumn("VAR"))
        ' Both columns are untyped Strings, so the 1 stored below for males per group is held as
        ' text, like anything typed into Value.
        table.Columns.Add(New DataColumn("VAL"))

        Dim nrows As Integer
        For nrows = 0 To 2
            Dim dr As DataRow = table.NewRow()
            ' Each loop index maps to one fixed label. Adding a parameter needs both a higher loop
            ' bound and a new Case, otherwise the extra row has no label.
            Select Case nrows
                Case 0
                    dr(0) = "Number of Males per Breeding Group"
                    dr(1) = 1
                Case 1
                    dr(0) = "Number of Females per Breeding Group"
                    dr(1) = ""
                Case 2
                    dr(0) = "Number of Years between Pairing"
                    dr(1) = ""
            End Select
            table.Rows.Add(dr)
        Next

        Me.dg_SpeciesBiology.TableStyles.Clear()
        Me.dg_SpeciesBiology.TableStyles.Add(style)
        Me.dg_SpeciesBiology.DataSource = table
        ' No guard is needed because the loop always adds three rows. Row 2, the
        ' years-between-pairing row, becomes current.
        Me.dg_SpeciesBiology.CurrentRowIndex = table.Rows.Count - 1

    End Sub

    ''' <summary>
    ''' Four labelled settings rows with every value starting blank. Value is an editable
    ''' EditTextBoxColumn over a String column, so entries are kept as text in the table.
    ''' </summary>
    Private Sub dg_ModelSettings_Create()

        Dim Var_Column As New System.Windows.Forms.DataGridTextBoxColumn
        With Var_Column
            .HeaderText = "Variable"
            .Width = 250
            .MappingName = "VAR"
            .ReadOnly = True
        End With

        Dim Val_Column As New EditTextBoxColumn(dg_ModelSettings)
        With Val_Column
            .HeaderText = "Value"
            .Width = 70
            .MappingName = "VAL"
            .ReadOnly = False
        End With

        'the data grid uses a table style to build itself
        Dim PREF_SETT As String = "SETTINGS"
        Dim style As New DataGridTableStyle
        With style
            .MappingName = PREF_SETT
            .AllowSorting = False
            .PreferredRowHeight = GridRowHeight

            .GridColumnStyles.Add(Var_Column)
            .GridColumnStyles.Add(Val_Column)
        End With


        'the data grid uses a table to build itself
        Dim table As New DataTable(PREF_SETT)
        table.DefaultView.AllowNew = False
        table.DefaultView.AllowDelete = False
        table.Columns.Add(New DataColumn("VAR"))
        table.Columns.Add(New DataColumn("VAL"))

        Dim nrows As Integer
        For nrows = 0 To 3
            Dim dr As DataRow = table.NewRow()
            ' The loop index picks the label. There is no Case Else, so a higher loop bound would
            ' add rows with no label.
            Select Case nrows
                Case 0
                    dr(0) = "Number of Years"
                Case 1
                    dr(0) = "Number of Iterations"
                Case 2
                    dr(0) = "Extinction Threshold"
                Case 3
                    dr(0) = "GD Threshold"
            End Select
            ' This is set after the Select, so each of the four rows gets a blank value whichever
            ' case it hit.
            dr(1) = ""
            table.Rows.Add(dr)
        Next

        Me.dg_ModelSettings.TableStyles.Clear()
        Me.dg_ModelSettings.TableStyles.Add(style)
        Me.dg_ModelSettings.DataSource = table
        ' The table always has 4 rows, so index 3, GD Threshold, becomes current without a bounds
        ' check.
        Me.dg_ModelSettings.CurrentRowIndex = table.Rows.Count - 1

    End Sub


    ''' <summary>
    ''' One row per event, numbered from 1: i_NumbRows = 2 gives events 1, 2 and 3. Every column
    ''' except Event is an editable EditTextBoxColumn. Type, Genetic Strategy and Sex are strings
    ''' that start blank, and the remaining columns start at 0.
    ''' </summary>
    Private Sub dg_ImportExport_Create(ByVal i_NumbRows As Integer)
        Dim Event_Yr As New System.Windows.Forms.DataGridTextBoxColumn
        With Event_Yr
            .HeaderText = "Event"
            .Width = 50
            .MappingName = "EVENT"
            .ReadOnly = True

        End With

        Dim set_Type As New EditTextBoxColumn(dg_ImportExport)
        With set_Type
            .HeaderText = "Type"
            .Width = 120
            .MappingName = "TYPE"
            .ReadOnly = False

        End With


        Dim set_Gen As New EditTextBoxColumn(dg_ImportExport)
        With set_Gen
            .HeaderText = "Genetic Strategy"
            .Width = 120
            .MappingName = "GEN"
            .ReadOnly = False

        End With

        Dim set_NIT As New EditTextBoxColumn(dg_ImportExport)
        With set_NIT
            .HeaderText = "# of Individuals/Threshold"
            .Width = 170
            .MappingName = "NIT"
            .ReadOnly = False

        End With


        Dim set_Sex As New EditTextBoxColumn(dg_ImportExport)
        With set_Sex
            .HeaderText = "Sex"
            .Width = 70
            .MappingName = "SEX"
            .ReadOnly = False

        End With


        Dim set_MinAge As New EditTextBoxColumn(dg_ImportExport)
        With set_MinAge
            .HeaderText = "Min Age"
            .Width = 80
            .MappingName = "MIN"
            .ReadOnly = False

        End With


        Dim set_MaxAge As New EditTextBoxColumn(dg_ImportExport)
        With set_MaxAge
            .HeaderText = "Max Age"
            .Width = 80
            .MappingName = "MAX"
            .ReadOnly = False

        End With


        Dim set_YEAR As New EditTextBoxColumn(dg_ImportExport)
        With set_YEAR
            .HeaderText = "Year of Event"
            .Width = 100
            .MappingName = "YEAR"
            .ReadOnly = False

        End With


        ' creating the DataGridTableStyle
        Dim PREF_IMPEXP As String = "IEGRID"
        Dim ts_IEReport As New DataGridTableStyle
        With ts_IEReport

            .MappingName = PREF_IMPEXP
            .AllowSorting = False
            .PreferredRowHeight = GridRowHeight


            ' This order fixes the on-screen columns: Event, Type, Genetic Strategy,
            ' count/threshold, Sex, Min Age, Max Age, Year of Event.
            .GridColumnStyles.Add(Event_Yr)
            .GridColumnStyles.Add(set_Type)
            .GridColumnStyles.Add(set_Gen)
            .GridColumnStyles.Add(set_NIT)
            .GridColumnStyles.Add(set_Sex)
            .GridColumnStyles.Add(set_MinAge)
            .GridColumnStyles.Add(set_MaxAge)
            .GridColumnStyles.Add(set_YEAR)

        End With

        ' creating the DataTable
        Dim table_IEReport As New DataTable(PREF_IMPEXP)
        table_IEReport.DefaultView.AllowNew = False
        table_IEReport.DefaultView.AllowDelete = False
        ' Integer columns: the DataTable accepts only values convertible to Integer for # of
        ' Individuals/Threshold, Min Age, Max Age and Year of Event, so text there cannot be
        ' stored as entered.
        table_IEReport.Columns.Add(New DataColumn("EVENT", GetType(Integer)))
        table_IEReport.Columns.Add(New DataColumn("TYPE"))
        table_IEReport.Columns.Add(New DataColumn("GEN"))
        table_IEReport.Columns.Add(New DataColumn("NIT", GetType(Integer)))
        table_IEReport.Columns.Add(New DataColumn("SEX"))
        table_IEReport.Columns.Add(New DataColumn("MIN", GetType(Integer)))
        table_IEReport.Columns.Add(New DataColumn("MAX", GetType(Integer)))
        table_IEReport.Columns.Add(New DataColumn("YEAR", GetType(Integer)))

        Dim events As Integer
        For events = 0 To i_NumbRows
            Dim dr As DataRow = table_IEReport.NewRow()

            ' The event number is the loop index plus 1, so numbering stays 1-based while the loop
            ' runs from 0.
            dr(0) = events + 1
            dr(1) = ""
            dr(2) = ""
            dr(3) = 0
            dr(4) = ""
            dr(5) = 0
            dr(6) = 0
            dr(7) = 0
            table_IEReport.Rows.Add(dr)
        Next
        With Me.dg_ImportExport
            .TableStyles.Clear()
            .TableStyles.Add(ts_IEReport)
            .DataSource = table_IEReport
            ' The guard covers a negative i_NumbRows, which leaves no events. Otherwise the last
            ' event row becomes current.
            If table_IEReport.Rows.Count > 0 Then
                .CurrentRowIndex = table_IEReport.Rows.Count - 1
            End If
        End With
    End Sub

#End Region ' Windows data grids

End Class
