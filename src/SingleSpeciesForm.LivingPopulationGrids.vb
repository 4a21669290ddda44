#Region "Imports..."
Imports System.Math
Imports Microsoft.VisualBasic
Imports System.Drawing.Color
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports Syncfusion.Windows.Forms.Grid
#End Region

Partial Friend NotInheritable Class SingleSpeciesForm
  Inherits System.Windows.Forms.Form
  Implements IGraph
  Implements IProgressBar

#Region "Global parameters"


  Private Sub CalculateMeanKinshipLists()
    'These need for the lists do hold the first year data as we run up to year 2
    'The 'get largestBreedAge' is because the Mean Kinship list should not contain animals with age > largestMaleAge
    Dim i_LargestMaleAnimalAge As Integer = GetLargestMaleBreedAgeClass()
    Dim i_LargestFemaleAnimalAge As Integer = GetLargestFemaleBreedAgeClass()
    Dim i_AnimalAge As Integer
    Dim animalID, animalBreed As String
    Dim animalKI As Double
    Dim animalSire, animalDam As String
    Dim i As Integer, j As Integer, k As Integer
    Dim b_TooOldToBreed, b_BelowKIThreshold As Boolean
    Dim d_MinKI As Double

    'Use the Minimum Known Inbreeding from the MO/GM section of the Zoorisk Options form
    d_MinKI = -1   'all animals will have a KI >= -1
    ' The text box holds a percentage, while KI is compared as a fraction, so "25" becomes 0.25.
    ' Both buttons must be on. Otherwise the threshold stays at -1 and the KI test below flags no
    ' animal.
    If ButtonFunctions.IsON(btn_MO_GM) And ButtonFunctions.IsON(btn_GM_KI) Then d_MinKI = (CastFunctions.SafeDouble(tbx_GM_KI.Text) / 100)

    'Loop through mating intervals and ID animals that Breed anytime from year 2 - 10
    With CType(dg_Included.DataSource, DataTable)
      ' The count comes from the DataTable, but values are read through the grid, which returns
      ' rows in displayed and possibly sorted order. Each row is handled on its own by ID, so the
      ' order does not change the result.
      For i = 0 To .Rows.Count - 1
        ' Columns 0 and 1 are ID and BREED only because of the column style order set in
        ' dg_Included_Create. Reordering those styles changes what is read here.
        animalID = CastFunctions.SafeString(dg_Included.Item(i, 0))
        animalBreed = CastFunctions.SafeString(dg_Included.Item(i, 1))

        ' Every ID in the grid must also be in the genetic ID list. A miss returns -1, and the
        ' sire, dam and KI lookups below all index with it.
        j = MainModule.SD.g_al_GeneticIDList.IndexOf(animalID) 'Find the location of this ID in the animal info list
        animalSire = CStr(MainModule.SD.g_al_GeneticSireIdList(j))
        animalDam = CStr(MainModule.SD.g_al_GeneticDamIdList(j))
        animalKI = CDbl(MainModule.SD.g_al_GeneticKI(j))

        b_TooOldToBreed = False
        ' Sex is decided only by membership. Any ID not in the at-risk male list is treated as
        ' female, so it must then be in the female list, or k is -1 when her age is read.
        k = MainModule.SD.g_al_AtRiskMaleIds.IndexOf(animalID) 'Find the location of this ID in the male at risk info list
        If k >= 0 Then 'We have a Male
          i_AnimalAge = CInt(MainModule.SD.g_al_AtRiskMaleAge(k))
          ' The test is strictly greater than. With a largest breed age class of 12, an animal
          ' aged 12 still counts as able to breed and one aged 13 does not.
          If i_AnimalAge > i_LargestMaleAnimalAge Then 'He cannot breed
            b_TooOldToBreed = True
          End If
        Else 'We have a Female
          k = MainModule.SD.g_al_AtRiskFemaleIds.IndexOf(animalID)
          i_AnimalAge = CInt(MainModule.SD.g_al_AtRiskFemaleAge(k))
          If i_AnimalAge > i_LargestFemaleAnimalAge Then 'She cannot breed
            b_TooOldToBreed = True
          End If
        End If

        b_BelowKIThreshold = False
        ' This is a strict less-than, so an animal whose KI equals the threshold is kept.
        If animalKI < d_MinKI Then b_BelowKIThreshold = True 'He/She cannot breed

        ' BREED must be exactly the string "YES". Each animal that passes gets its own call, and
        ' every call receives the full male and female at-risk lists.
        If animalBreed = "YES" And animalKI <> 0 And Not b_TooOldToBreed And Not b_BelowKIThreshold Then
          'If KI = 0 then the animal is Unknown sex and we don't calculate a list
          MainModule.SD.CalculateMeanKinshipLists(animalID, animalSire, animalDam, MainModule.SD.g_al_AtRiskMaleIds, MainModule.SD.g_al_AtRiskFemaleIds)
        End If
      Next i
    End With

  End Sub
  ''' <summary>
  ''' Classifies every included row with the same age and KI tests as CalculateMeanKinshipLists, but
  ''' records IDs instead of calculating lists. Unlike that method it ignores BREED and KI = 0, so
  ''' animals not allowed to breed are still reported. IDs are appended to the caller's lists, which
  ''' are not cleared here, and one animal can land in both lists.
  ''' </summary>
  Private Sub GetMKListsForCC(ByVal al_TooOldToBreed As ArrayList, ByVal al_TooMuchUnknownness As ArrayList)

    'These need for the lists do hold the first year data as we run up to year 2
    'The 'get largestBreedAge' is because the Mean Kinship list should not contain animals with age > largestMaleAge
    Dim i_LargestMaleAnimalAge As Integer = GetLargestMaleBreedAgeClass()
    Dim i_LargestFemaleAnimalAge As Integer = GetLargestFemaleBreedAgeClass()
    Dim i_AnimalAge As Integer
    Dim animalID, animalBreed As String
    Dim animalKI As Double
    Dim animalSire, animalDam As String
    Dim i As Integer, j As Integer, k As Integer
    Dim b_TooOldToBreed, b_BelowKIThreshold As Boolean
    Dim d_MinKI As Double

    'Use the Minimum Known Inbreeding from the MO/GM section of the Zoorisk Options form
    d_MinKI = -1   'all animals will have a KI >= -1
    ' Same scale as the mean kinship calculation: percentage text divided by 100, with -1 kept
    ' unless both buttons are on.
    If ButtonFunctions.IsON(btn_MO_GM) And ButtonFunctions.IsON(btn_GM_KI) Then d_MinKI = (CastFunctions.SafeDouble(tbx_GM_KI.Text) / 100)

    'Loop through mating intervals and ID animals that Breed anytime from year 2 - 10
    With CType(dg_Included.DataSource, DataTable)
      For i = 0 To .Rows.Count - 1
        animalID = CastFunctions.SafeString(dg_Included.Item(i, 0))
        animalBreed = CastFunctions.SafeString(dg_Included.Item(i, 1))

        j = MainModule.SD.g_al_GeneticIDList.IndexOf(animalID) 'Find the location of this ID in the animal info list
        animalSire = CStr(MainModule.SD.g_al_GeneticSireIdList(j))
        animalDam = CStr(MainModule.SD.g_al_GeneticDamIdList(j))
        animalKI = CDbl(MainModule.SD.g_al_GeneticKI(j))

        b_TooOldToBreed = False
        k = MainModule.SD.g_al_AtRiskMaleIds.IndexOf(animalID) 'Find the location of this ID in the male at risk info list
        If k >= 0 Then 'We have a Male
          i_AnimalAge = CInt(MainModule.SD.g_al_AtRiskMaleAge(k))
          If i_AnimalAge > i_LargestMaleAnimalAge Then 'He cannot breed
            b_TooOldToBreed = True
          End If
        Else 'We have a Female
          k = MainModule.SD.g_al_AtRiskFemaleIds.IndexOf(animalID)
          i_AnimalAge = CInt(MainModule.SD.g_al_AtRiskFemaleAge(k))
          If i_AnimalAge > i_LargestFemaleAnimalAge Then 'She cannot breed
            b_TooOldToBreed = True
          End If
        End If

        b_BelowKIThreshold = False
        If animalKI < d_MinKI Then b_BelowKIThreshold = True

        ' These tests are copied from CalculateMeanKinshipLists. If the two drift apart, these
        ' lists stop naming the animals that method skips.
        If b_TooOldToBreed Then al_TooOldToBreed.Add(animalID)
        If b_BelowKIThreshold Then al_TooMuchUnknownness.Add(animalID)

      Next i
    End With

  End Sub
  ''' <summary>
  ''' Builds the Included grid with i_NumbRows + 1 blank rows and binds it, replacing any earlier
  ''' table style and data source.
  ''' </summary>
  Private Sub dg_Included_Create(ByVal i_NumbRows As Integer)
    'This grid read out MANAGEMENT STRATEGY - Included Animals
    Dim c0, c2, c3, c4, c5, c6 As DataGridTextBoxColumn
    Dim c1 As EditTextBoxColumn
    c0 = New DataGridTextBoxColumn
    c1 = New EditTextBoxColumn(dg_Included)
    c2 = New DataGridTextBoxColumn
    c3 = New DataGridTextBoxColumn
    c4 = New DataGridTextBoxColumn
    c5 = New DataGridTextBoxColumn
    c6 = New DataGridTextBoxColumn

    c0.HeaderText = "ID"
    c0.Width = 50
    c0.MappingName = "ID"
    c0.ReadOnly = True

    c1.HeaderText = "Allow Breed"
    c1.Width = 80
    c1.MappingName = "BREED"
    c1.ReadOnly = False

    c2.HeaderText = "Sex"
    c2.Width = 70
    c2.MappingName = "SEX"
    c2.ReadOnly = True

    c3.HeaderText = "% Known"
    c3.Width = 50
    c3.MappingName = "KI"
    c3.ReadOnly = True

    c4.HeaderText = "Mean Kinship"
    c4.Width = 70
    c4.MappingName = "MK"
    c4.ReadOnly = True

    c5.HeaderText = "Age"
    c5.Width = 40
    c5.MappingName = "AGE"
    c5.ReadOnly = True

    c6.HeaderText = "Institution"
    c6.Width = 80
    c6.MappingName = "INST"
    c6.ReadOnly = True

    Dim c7 As New DataGridTextBoxColumn
    c7.HeaderText = "Sire"
    c7.Width = 50
    c7.MappingName = "SIRE"
    c7.ReadOnly = True

    Dim c8 As New DataGridTextBoxColumn
    c8.HeaderText = "Dam"
    c8.Width = 50
    c8.MappingName = "DAM"
    c8.ReadOnly = True

    'Create table
    Dim str_TableName As String = "INCGRID"
    Dim ts_Included As New DataGridTableStyle
    ' A table style is applied only when its MappingName equals the bound DataTable's name, so
    ' both take str_TableName.
    ts_Included.MappingName = str_TableName
    ts_Included.AllowSorting = True
    ts_Included.PreferredRowHeight = GridRowHeight

    'Update table with columns
    ts_Included.GridColumnStyles.Add(c0)
    ts_Included.GridColumnStyles.Add(c1)
    ts_Included.GridColumnStyles.Add(c2)
    ts_Included.GridColumnStyles.Add(c3)
    ts_Included.GridColumnStyles.Add(c4)
    ts_Included.GridColumnStyles.Add(c5)
    ts_Included.GridColumnStyles.Add(c6)
    ts_Included.GridColumnStyles.Add(c7)
    ts_Included.GridColumnStyles.Add(c8)

    'Create Basis for Data Structure
    Dim dt_TableData As New DataTable(str_TableName)
    ' With AllowNew and AllowDelete off, the user cannot add or remove rows, so the row count
    ' stays as created.
    dt_TableData.DefaultView.AllowNew = False
    dt_TableData.DefaultView.AllowDelete = False
    dt_TableData.Columns.Add(New DataColumn("ID"))
    dt_TableData.Columns.Add(New DataColumn("BREED"))
    dt_TableData.Columns.Add(New DataColumn("SEX"))
    ' KI and AGE are typed so the sortable grid orders them numerically. For the same reason their
    ' blank rows start at 0 rather than "".
    dt_TableData.Columns.Add(New DataColumn("KI", GetType(System.Double)))
    dt_TableData.Columns.Add(New DataColumn("MK"))
    dt_TableData.Columns.Add(New DataColumn("AGE", GetType(System.Int32)))
    dt_TableData.Columns.Add(New DataColumn("INST"))
    dt_TableData.Columns.Add(New DataColumn("SIRE"))
    dt_TableData.Columns.Add(New DataColumn("DAM"))

    'Fill Grid with empty data
    Dim dr_WorkRow As DataRow
    Dim i As Integer
    ' The loop is inclusive: i_NumbRows = 5 gives 6 rows, and -1 gives none. The Count check at
    ' the end allows for an empty table.
    For i = 0 To i_NumbRows
      dr_WorkRow = dt_TableData.NewRow
      dr_WorkRow(0) = ""
      dr_WorkRow(1) = ""
      dr_WorkRow(2) = ""
      dr_WorkRow(3) = 0
      dr_WorkRow(4) = ""
      dr_WorkRow(5) = 0
      dr_WorkRow(6) = ""
      dr_WorkRow(7) = ""
      dr_WorkRow(8) = ""
      dt_TableData.Rows.Add(dr_WorkRow)
    Next i

    'Update Datagrid with datasource & table with Data
    dg_Included.TableStyles.Clear()
    dg_Included.TableStyles.Add(ts_Included)
    dg_Included.DataSource = dt_TableData

    'Set current rows of DataGridView where data is available
    If dt_TableData.Rows.Count > 0 Then dg_Included.CurrentRowIndex = dt_TableData.Rows.Count - 1
  End Sub
  Private Sub dg_Excluded_Create(ByVal i_NumbRows As Integer)
    'Second Grid Excluded Animals on form Management Strategy

    Dim c0, c2, c3, c4, c5, c6 As DataGridTextBoxColumn
    Dim c1 As EditTextBoxColumn
    c0 = New DataGridTextBoxColumn
    c1 = New EditTextBoxColumn(dg_Excluded)
    c2 = New DataGridTextBoxColumn
    c3 = New DataGridTextBoxColumn
    c4 = New DataGridTextBoxColumn
    c5 = New DataGridTextBoxColumn
    c6 = New DataGridTextBoxColumn

    c0.HeaderText = "ID"
    c0.Width = 50
    c0.MappingName = "ID"
    c0.ReadOnly = True

    c1.HeaderText = "Exclusion Reason"
    c1.Width = 140
    c1.MappingName = "ER"
    c1.ReadOnly = False

    c2.HeaderText = "Sex"
    c2.Width = 70
    c2.MappingName = "SEX"
    c2.ReadOnly = True

    c3.HeaderText = "% Known"
    c3.Width = 50
    c3.MappingName = "KI"
    c3.ReadOnly = True

    c4.HeaderText = "Mean Kinship"
    c4.Width = 70
    c4.MappingName = "MK"
    c4.ReadOnly = True

    c5.HeaderText = "Age"
    c5.Width = 40
    c5.MappingName = "AGE"
    c5.ReadOnly = True

    c6.HeaderText = "Institution"
    c6.Width = 80
    c6.MappingName = "INST"
    c6.ReadOnly = True

    Dim c7 As New DataGridTextBoxColumn
    c7.HeaderText = "Sire"
    c7.Width = 50
    c7.MappingName = "SIRE"
    c7.ReadOnly = True

    Dim c8 As New DataGridTextBoxColumn
    c8.HeaderText = "Dam"
    c8.Width = 50
    c8.MappingName = "DAM"
    c8.ReadOnly = True

    'Create table
    Dim str_TableName As String = "EXCGRID"
    Dim ts_Excluded As New DataGridTableStyle
    ts_Excluded.MappingName = str_TableName
    ts_Excluded.AllowSorting = True
    ts_Excluded.PreferredRowHeight = GridRowHeight

    'Update table with columns
    ts_Excluded.GridColumnStyles.Add(c0)
    ts_Excluded.GridColumnStyles.Add(c1)
    ts_Excluded.GridColumnStyles.Add(c2)
    ts_Excluded.GridColumnStyles.Add(c3)
    ts_Excluded.GridColumnStyles.Add(c4)
    ts_Excluded.GridColumnStyles.Add(c5)
    ts_Excluded.GridColumnStyles.Add(c6)
    ts_Excluded.GridColumnStyles.Add(c7)
    ts_Excluded.GridColumnStyles.Add(c8)

    'Create Basis for Data Structure
    Dim dt_TableData As New DataTable(str_TableName)
    dt_TableData.DefaultView.AllowNew = False
    dt_TableData.DefaultView.AllowDelete = False
    dt_TableData.Columns.Add(New DataColumn("ID"))
    dt_TableData.Columns.Add(New DataColumn("ER"))
    dt_TableData.Columns.Add(New DataColumn("SEX"))
    dt_TableData.Columns.Add(New DataColumn("KI", GetType(System.Double)))
    dt_TableData.Columns.Add(New DataColumn("MK"))
    ' Unlike the Included grid, AGE here is an untyped string column, so sorting is textual: "10"
    ' sorts before "9". Its blank rows start with "" instead of 0.
    dt_TableData.Columns.Add(New DataColumn("AGE"))
    dt_TableData.Columns.Add(New DataColumn("INST"))
    dt_TableData.Columns.Add(New DataColumn("SIRE"))
    dt_TableData.Columns.Add(New DataColumn("DAM"))

    'Fill Grid with empty data
    Dim dr_WorkRow As DataRow
    Dim i As Integer
    For i = 0 To i_NumbRows
      dr_WorkRow = dt_TableData.NewRow
      dr_WorkRow(0) = ""
      dr_WorkRow(1) = ""
      dr_WorkRow(2) = ""
      dr_WorkRow(3) = 0
      dr_WorkRow(4) = ""
      dr_WorkRow(5) = ""
      dr_WorkRow(6) = ""
      dr_WorkRow(7) = ""
      dr_WorkRow(8) = ""
      dt_TableData.Rows.Add(dr_WorkRow)
    Next i

    'Update Datagrid with datasource & table with Data
    dg_Excluded.TableStyles.Clear()
    dg_Excluded.TableStyles.Add(ts_Excluded)
    dg_Excluded.DataSource = dt_TableData

    'Set current rows of DataGridView where data is available
    If dt_TableData.Rows.Count > 0 Then dg_Excluded.CurrentRowIndex = dt_TableData.Rows.Count - 1
  End Sub
  ''' <summary>
  ''' The editable c1 maps to AGE and is added sixth, after YEARS, so the variable names do not
  ''' follow display order. AGE is left untyped, so the user's entry is stored as text, while YEARS
  ''' is Int32.
  ''' </summary>
  Private Sub dg_UnknownAge_Create(ByVal i_NumbRows As Integer)
    'Third Grid Unknown Animals on form Management Strategy

    Dim c0, c2 As DataGridTextBoxColumn
    Dim c1 As EditTextBoxColumn
    c0 = New DataGridTextBoxColumn
    c1 = New EditTextBoxColumn(dg_UnknownAge)
    c2 = New DataGridTextBoxColumn

    c0.HeaderText = "ID"
    c0.Width = 50
    c0.MappingName = "ID"
    c0.ReadOnly = True

    Dim c3, c4, c5, c6, c7, c8 As DataGridTextBoxColumn
    c3 = New DataGridTextBoxColumn
    c4 = New DataGridTextBoxColumn
    c5 = New DataGridTextBoxColumn
    c6 = New DataGridTextBoxColumn
    c7 = New DataGridTextBoxColumn
    c8 = New DataGridTextBoxColumn

    c3.HeaderText = "Sex"
    c3.Width = 70
    c3.MappingName = "SEX"
    c3.ReadOnly = True

    c4.HeaderText = "% Known"
    c4.Width = 50
    c4.MappingName = "KI"
    c4.ReadOnly = True

    c5.HeaderText = "Mean Kinship"
    c5.Width = 70
    c5.MappingName = "MK"
    c5.ReadOnly = True

    c6.HeaderText = "Years Since First Known Event Date"
    c6.Width = 220
    c6.MappingName = "YEARS"
    c6.ReadOnly = True

    c1.HeaderText = "User-Defined Age"
    c1.Width = 120
    c1.MappingName = "AGE"
    c1.ReadOnly = False

    c7.HeaderText = "Institution"
    c7.Width = 80
    c7.MappingName = "INST"
    c7.ReadOnly = True

    c8.HeaderText = "Sire"
    c8.Width = 50
    c8.MappingName = "SIRE"
    c8.ReadOnly = True

    c2.HeaderText = "Dam"
    c2.Width = 50
    c2.MappingName = "DAM"
    c2.ReadOnly = True

    'Create table
    Dim str_TableName As String = "UAGEGRID"
    Dim ts_UnknownAge As New DataGridTableStyle
    ts_UnknownAge.MappingName = str_TableName
    ' Sorting is off here, so displayed rows stay in the order they were added.
    ts_UnknownAge.AllowSorting = False
    ts_UnknownAge.PreferredRowHeight = GridRowHeight

    'Update table with columns
    ts_UnknownAge.GridColumnStyles.Add(c0)
    ts_UnknownAge.GridColumnStyles.Add(c3)
    ts_UnknownAge.GridColumnStyles.Add(c4)
    ts_UnknownAge.GridColumnStyles.Add(c5)
    ts_UnknownAge.GridColumnStyles.Add(c6)
    ts_UnknownAge.GridColumnStyles.Add(c1)
    ts_UnknownAge.GridColumnStyles.Add(c7)
    ts_UnknownAge.GridColumnStyles.Add(c8)
    ts_UnknownAge.GridColumnStyles.Add(c2)

    'Create Basis for Data Structure
    Dim dt_TableData As New DataTable(str_TableName)
    dt_TableData.DefaultView.AllowNew = False
    dt_TableData.DefaultView.AllowDelete = False
    dt_TableData.Columns.Add(New DataColumn("ID"))
    dt_TableData.Columns.Add(New DataColumn("SEX"))
    dt_TableData.Columns.Add(New DataColumn("KI", GetType(System.Double)))
    dt_TableData.Columns.Add(New DataColumn("MK"))
    dt_TableData.Columns.Add(New DataColumn("YEARS", GetType(System.Int32)))
    dt_TableData.Columns.Add(New DataColumn("AGE"))
    dt_TableData.Columns.Add(New DataColumn("INST"))
    dt_TableData.Columns.Add(New DataColumn("SIRE"))
    dt_TableData.Columns.Add(New DataColumn("DAM"))

    Dim dr_WorkRow As DataRow
    Dim i As Integer
    For i = 0 To i_NumbRows
      dr_WorkRow = dt_TableData.NewRow
      dr_WorkRow(0) = ""
      dr_WorkRow(1) = ""
      dr_WorkRow(2) = 0
      dr_WorkRow(3) = ""
      dr_WorkRow(4) = 0
      dr_WorkRow(5) = ""
      dr_WorkRow(6) = ""
      dr_WorkRow(7) = ""
      dr_WorkRow(8) = ""
      dt_TableData.Rows.Add(dr_WorkRow)
    Next i

    'Update Datagrid with datasource & table with Data
    dg_UnknownAge.TableStyles.Clear()
    dg_UnknownAge.TableStyles.Add(ts_UnknownAge)
    dg_UnknownAge.DataSource = dt_TableData

    'Set current rows of DataGridView where data is available
    If dt_TableData.Rows.Count > 0 Then dg_UnknownAge.CurrentRowIndex = dt_TableData.Rows.Count - 1
  End Sub
  ''' <summary>
  ''' Eight columns, with no YEARS. The editable SEX column sits at display index 1, which is the
  ''' column cmbx_UnknownSex checks.
  ''' </summary>
  Private Sub dg_UnknownSex_Create(ByVal i_NumbRows As Integer)
    'Fourth Grid Unknown Animals on form Management Strategy

    Dim c0, c2, c3, c4, c5, c6 As DataGridTextBoxColumn
    Dim c1 As EditTextBoxColumn
    c0 = New DataGridTextBoxColumn
    c1 = New EditTextBoxColumn(dg_UnknownSex)
    c2 = New DataGridTextBoxColumn
    c3 = New DataGridTextBoxColumn
    c4 = New DataGridTextBoxColumn
    c5 = New DataGridTextBoxColumn
    c6 = New DataGridTextBoxColumn

    c0.HeaderText = "ID"
    c0.Width = 50
    c0.MappingName = "ID"
    c0.ReadOnly = True

    c1.HeaderText = "Sex"
    c1.Width = 70
    c1.MappingName = "SEX"
    c1.ReadOnly = False

    c2.HeaderText = "% Known"
    c2.Width = 50
    c2.MappingName = "KI"
    c2.ReadOnly = True

    c3.HeaderText = "Mean Kinship"
    c3.Width = 70
    c3.MappingName = "MK"
    c3.ReadOnly = True

    c4.HeaderText = "Age"
    c4.Width = 40
    c4.MappingName = "AGE"
    c4.ReadOnly = True

    c5.HeaderText = "Institution"
    c5.Width = 80
    c5.MappingName = "INST"
    c5.ReadOnly = True

    Dim c7 As New DataGridTextBoxColumn
    c7.HeaderText = "Sire"
    c7.Width = 50
    c7.MappingName = "SIRE"
    c7.ReadOnly = True

    c6.HeaderText = "Dam"
    c6.Width = 50
    c6.MappingName = "DAM"
    c6.ReadOnly = True

    'Create table
    Dim str_TableName As String = "USEXGRID"
    Dim ts_UnknownSex As New DataGridTableStyle
    ts_UnknownSex.MappingName = str_TableName
    ts_UnknownSex.AllowSorting = False
    ts_UnknownSex.PreferredRowHeight = GridRowHeight

    'Update table with columns
    ts_UnknownSex.GridColumnStyles.Add(c0)
    ts_UnknownSex.GridColumnStyles.Add(c1)
    ts_UnknownSex.GridColumnStyles.Add(c2)
    ts_UnknownSex.GridColumnStyles.Add(c3)
    ts_UnknownSex.GridColumnStyles.Add(c4)
    ts_UnknownSex.GridColumnStyles.Add(c5)
    ' c7 (SIRE) is added before c6 (DAM), so Dam remains the last column as in the other grids.
    ts_UnknownSex.GridColumnStyles.Add(c7)
    ts_UnknownSex.GridColumnStyles.Add(c6)

    'Create Basis for Data Structure
    Dim dt_TableData As New DataTable(str_TableName)
    dt_TableData.DefaultView.AllowNew = False
    dt_TableData.DefaultView.AllowDelete = False
    dt_TableData.Columns.Add(New DataColumn("ID"))
    dt_TableData.Columns.Add(New DataColumn("SEX"))
    dt_TableData.Columns.Add(New DataColumn("KI", GetType(System.Double)))
    dt_TableData.Columns.Add(New DataColumn("MK"))
    dt_TableData.Columns.Add(New DataColumn("AGE", GetType(System.Int32)))
    dt_TableData.Columns.Add(New DataColumn("INST"))
    dt_TableData.Columns.Add(New DataColumn("SIRE"))
    dt_TableData.Columns.Add(New DataColumn("DAM"))

    Dim dr_WorkRow As DataRow
    Dim i As Integer
    For i = 0 To i_NumbRows
      dr_WorkRow = dt_TableData.NewRow
      dr_WorkRow(0) = ""
      dr_WorkRow(1) = ""
      dr_WorkRow(2) = 0
      dr_WorkRow(3) = ""
      dr_WorkRow(4) = 0
      dr_WorkRow(5) = ""
      dr_WorkRow(6) = ""
      dr_WorkRow(7) = ""
      dt_TableData.Rows.Add(dr_WorkRow)
    Next i

    'Update Datagrid with datasource & table with Data
    dg_UnknownSex.TableStyles.Clear()
    dg_UnknownSex.TableStyles.Add(ts_UnknownSex)
    dg_UnknownSex.DataSource = dt_TableData

    'Set current rows of DataGridView where data is available
    If dt_TableData.Rows.Count > 0 Then dg_UnknownSex.CurrentRowIndex = dt_TableData.Rows.Count - 1

  End Sub
  

#End Region

#Region "ComboBoxes with Management Strategy grid tables"

  ''' <summary>
  ''' This fires on every selection change, including ones made in code. The text is copied only
  ''' when the grid's current cell is in column 1 (BREED). In any other column the selection is
  ''' ignored. Visible is only ever set to True here, never back.
  ''' </summary>
  Private Sub cmbx_Included_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbx_Included.SelectedIndexChanged
    'Show only cmbx_Included when we are in the second column of the dg_Included
    If dg_Included.CurrentCell.ColumnNumber = 1 Then
      cmbx_Included.Visible = True
      ' Writes Text, the string shown in the combo, into the cell under the grid's current cell.
      ' With sorting on, that is the row as displayed.
      Me.dg_Included.Item(dg_Included.CurrentCell) = cmbx_Included.Text
    End If
  End Sub
  ''' <summary>
  ''' Column 1 of EXCGRID is ER, the Exclusion Reason column.
  ''' </summary>
  Private Sub cmbx_Excluded_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbx_Excluded.SelectedIndexChanged
    'Show only cmbx_Excluded when we are in the second column of the dg_Excluded
    If dg_Excluded.CurrentCell.ColumnNumber = 1 Then
      cmbx_Excluded.Visible = True
      Me.dg_Excluded.Item(dg_Excluded.CurrentCell) = cmbx_Excluded.Text
    End If
  End Sub
  ''' <summary>
  ''' Column 1 of USEXGRID is SEX, the only editable column in that grid.
  ''' </summary>
  Private Sub cmbx_UnknownSex_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbx_UnknownSex.SelectedIndexChanged
    'Show only cmbx_UnknownSex when we are in the second column of the dg_UnknownSex
    If dg_UnknownSex.CurrentCell.ColumnNumber = 1 Then
      cmbx_UnknownSex.Visible = True
      Me.dg_UnknownSex.Item(dg_UnknownSex.CurrentCell) = cmbx_UnknownSex.Text
    End If
  End Sub
  ''' <summary>
  ''' The column numbers in this handler and the ones below are display positions. They must follow
  ''' the column style order of their grid, or the combo text goes into the wrong column.
  ''' </summary>
  Private Sub cmbx_ModelMaleData_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbx_ModelMaleData.SelectedIndexChanged
    'Show only cmbx_ModelMaleData when we are in the fourth column of tbl_ModelMaleData
    If dg_ModelMaleData.CurrentCell.ColumnNumber = 3 Then
      cmbx_ModelMaleData.Visible = True
      Me.dg_ModelMaleData.Item(dg_ModelMaleData.CurrentCell) = cmbx_ModelMaleData.Text
    End If
  End Sub
  Private Sub cmbx_ImportExport1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbx_ImportExport1.SelectedIndexChanged
    'Show only cmbx_ImportExport1 when we are in the second column of the tbl_ImportExport
    If dg_ImportExport.CurrentCell.ColumnNumber = 1 Then
      cmbx_ImportExport1.Visible = True
      Me.dg_ImportExport.Item(dg_ImportExport.CurrentCell) = cmbx_ImportExport1.Text
    End If
  End Sub
  Private Sub cmbx_ImportExport2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbx_ImportExport2.SelectedIndexChanged
    'Show only cmbx_ImportExport2 when we are in the third column of the tbl_ImportExport
    If dg_ImportExport.CurrentCell.ColumnNumber = 2 Then
      cmbx_ImportExport2.Visible = True
      Me.dg_ImportExport.Item(dg_ImportExport.CurrentCell) = cmbx_ImportExport2.Text
    End If
  End Sub
  Private Sub cmbx_ImportExport3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbx_ImportExport3.SelectedIndexChanged
    'Show only cmbx_ImportExport3 when we are in the fifth column of the tbl_ImportExport
    If dg_ImportExport.CurrentCell.ColumnNumber = 4 Then
      cmbx_ImportExport3.Visible = True
      Me.dg_ImportExport.Item(dg_ImportExport.CurrentCell) = cmbx_ImportExport3.Text
    End If
  End Sub
  Private Sub cmbx_Catastrophes1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbx_Catastrophes1.SelectedIndexChanged
    'Show only cmbx_Catastrophes1 when we are in the third column of the dg_Catastrophes
    If dg_Catastrophes.CurrentCell.ColumnNumber = 2 Then
      cmbx_Catastrophes1.Visible = True
      Me.dg_Catastrophes.Item(dg_Catastrophes.CurrentCell) = cmbx_Catastrophes1.Text
    End If
  End Sub
  Private Sub cmbx_Catastrophes2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbx_Catastrophes2.SelectedIndexChanged
    'Show only cmbx_Catastrophes2 when we are in the eighth column of the dg_Catastrophes
    If dg_Catastrophes.CurrentCell.ColumnNumber = 7 Then
      cmbx_Catastrophes2.Visible = True
      Me.dg_Catastrophes.Item(dg_Catastrophes.CurrentCell) = cmbx_Catastrophes2.Text
    End If
  End Sub
  Private Sub cmbx_Inbreeding1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbx_Inbreeding1.SelectedIndexChanged
    'Show only cmbx_Inbreeding1 when we are in the third column of the dg_Inbreeding
    If dg_Inbreeding.CurrentCell.ColumnNumber = 2 Then
      cmbx_Inbreeding1.Visible = True
      Me.dg_Inbreeding.Item(dg_Inbreeding.CurrentCell) = cmbx_Inbreeding1.Text
    End If
  End Sub
  Private Sub cmbx_Inbreeding2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbx_Inbreeding2.SelectedIndexChanged
    'Show only cmbx_Inbreeding2 when we are in the eighth column of the dg_Inbreeding
    If dg_Inbreeding.CurrentCell.ColumnNumber = 7 Then
      cmbx_Inbreeding2.Visible = True
      Me.dg_Inbreeding.Item(dg_Inbreeding.CurrentCell) = cmbx_Inbreeding2.Text
    End If
  End Sub
  Private Sub cmbx_SA_Options1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbx_SA_Options1.SelectedIndexChanged
    'Show only cmbx_SA_Options1 when we are in the first column of the dg_SA_Options
    If dg_SA_Options.CurrentCell.ColumnNumber = 0 Then
      cmbx_SA_Options1.Visible = True
      Me.dg_SA_Options.Item(dg_SA_Options.CurrentCell) = cmbx_SA_Options1.Text
    End If
  End Sub
  Private Sub cmbx_SA_Options2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbx_SA_Options2.SelectedIndexChanged
    'Show only cmbx_SA_Options2 when we are in the fourth column of the dg_SA_Options
    If dg_SA_Options.CurrentCell.ColumnNumber = 3 Then
      cmbx_SA_Options2.Visible = True
      Me.dg_SA_Options.Item(dg_SA_Options.CurrentCell) = cmbx_SA_Options2.Text
    End If
  End Sub

#End Region
End Class
