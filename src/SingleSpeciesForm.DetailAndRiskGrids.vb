Imports System.IO
Imports DataTable_Functions

Partial Friend NotInheritable Class SingleSpeciesForm
    Inherits System.Windows.Forms.Form

    'Summary pages look-alikes
    'called ONCE ONLY when results file is first opened (when files are read in from a results folder, the form is emptied prior to loading new results)
    Private Sub dg_DemDetails_Create()
        Dim MappingName As String = "DD"
        'Create a new DataGridTableStyle
        Dim dataGridTableStyle As New DataGridTableStyle
        ' The style only applies when its MappingName equals the bound table's name, which is why
        ' both take MappingName.
        dataGridTableStyle.MappingName = MappingName
        ' Cells are later addressed by fixed row and column index, so sorting would move rows away
        ' from the positions the code writes to.
        dataGridTableStyle.AllowSorting = False

        'Create a Table
        Dim DT As New DataTable(MappingName)
        ' The grid edits through DefaultView, so this stops users adding or deleting rows.
        DT.DefaultView.AllowNew = False
        DT.DefaultView.AllowDelete = False

        Dim textColumn As DataGridTextBoxColumn

        'Determine the number of APG scenarios that have been loaded AND also the maximum number of years
        Dim scenarioLoc As Integer

        ' This is the last item index, not a count. With no scenarios it is -1, the loops do
        ' nothing, and the table gets three rows but no columns.
        Dim numberOfScenarios As Integer = cmbx_APGScenSelect.Items.Count - 1
        Dim maxNumYears As Integer = 0
        Dim numYears As Integer

        For scenarioLoc = 0 To numberOfScenarios

            'Note the name of the APG scenario for this option and return the number of years for this APG
            Dim ScenarioName As String = cmbx_APGScenSelect.Items.Item(scenarioLoc)
            ' Scenarios may run for different numbers of years, and the longest one sets the
            ' shared row count.
            numYears = LoadFunctions.LoadSetup_SETTINGS_Years(ScenarioName)
            maxNumYears = Math.Max(maxNumYears, numYears)

            'For each scenario create specific DataColumns
            For dataColumnLoc As Integer = 0 To 9
                'Create new grid column/table bits
                textColumn = New DataGridTextBoxColumn

                ' The order of these cases fixes the offsets 0 to 9 used later with scenarioLoc *
                ' 10, so change both together. The scenario suffix keeps column names unique;
                ' DataTable.Columns.Add throws DuplicateNameException on a repeated name.
                Select Case dataColumnLoc
                    Case 0
                        textColumn.HeaderText = "Years"
                        textColumn.Width = 60
                        textColumn.MappingName = "Y" & scenarioLoc
                        textColumn.ReadOnly = True
                        'Add to GridView/Table
                        dataGridTableStyle.GridColumnStyles.Add(textColumn)
                        DT.Columns.Add(New DataColumn("Y" & scenarioLoc))
                    Case 1
                        textColumn.HeaderText = "Mean (N)"
                        textColumn.Width = 80
                        textColumn.MappingName = "N" & scenarioLoc
                        textColumn.ReadOnly = True
                        'Add to GridView/Table
                        dataGridTableStyle.GridColumnStyles.Add(textColumn)
                        DT.Columns.Add(New DataColumn("N" & scenarioLoc))
                    Case 2
                        textColumn.HeaderText = "Mean (M)"
                        textColumn.Width = 80
                        textColumn.MappingName = "M" & scenarioLoc
                        textColumn.ReadOnly = True
                        'Add to GridView/Table
                        dataGridTableStyle.GridColumnStyles.Add(textColumn)
                        DT.Columns.Add(New DataColumn("M" & scenarioLoc))
                    Case 3
                        textColumn.HeaderText = "Mean (F)"
                        textColumn.Width = 80
                        textColumn.MappingName = "F" & scenarioLoc
                        textColumn.ReadOnly = True
                        'Add to GridView/Table
                        dataGridTableStyle.GridColumnStyles.Add(textColumn)
                        DT.Columns.Add(New DataColumn("F" & scenarioLoc))
                    Case 4
                        textColumn.HeaderText = "Mean (Births)"
                        textColumn.Width = 90
                        textColumn.MappingName = "B" & scenarioLoc
                        textColumn.ReadOnly = True
                        'Add to GridView/Table
                        dataGridTableStyle.GridColumnStyles.Add(textColumn)
                        DT.Columns.Add(New DataColumn("B" & scenarioLoc))
                    Case 5
                        textColumn.HeaderText = "Mean (Deaths)"
                        textColumn.Width = 100
                        textColumn.MappingName = "D" & scenarioLoc
                        textColumn.ReadOnly = True
                        'Add to GridView/Table
                        dataGridTableStyle.GridColumnStyles.Add(textColumn)
                        DT.Columns.Add(New DataColumn("D" & scenarioLoc))
                    Case 6
                        textColumn.HeaderText = "Mean (Pairs)"
                        textColumn.Width = 90
                        textColumn.MappingName = "P" & scenarioLoc
                        textColumn.ReadOnly = True
                        'Add to GridView/Table
                        dataGridTableStyle.GridColumnStyles.Add(textColumn)
                        DT.Columns.Add(New DataColumn("P" & scenarioLoc))
                    Case 7
                        textColumn.HeaderText = "Imports"
                        textColumn.Width = 60
                        textColumn.MappingName = "IMP" & scenarioLoc
                        textColumn.ReadOnly = True
                        'Add to GridView/Table
                        dataGridTableStyle.GridColumnStyles.Add(textColumn)
                        DT.Columns.Add(New DataColumn("IMP" & scenarioLoc))
                    Case 8
                        textColumn.HeaderText = "Exports"
                        textColumn.Width = 60
                        textColumn.MappingName = "EXP" & scenarioLoc
                        textColumn.ReadOnly = True
                        'Add to GridView/Table
                        dataGridTableStyle.GridColumnStyles.Add(textColumn)
                        DT.Columns.Add(New DataColumn("EXP" & scenarioLoc))
                    Case 9
                        textColumn.HeaderText = "Catastrophes"
                        textColumn.Width = 90
                        textColumn.MappingName = "CAT" & scenarioLoc
                        textColumn.ReadOnly = True
                        'Add to GridView/Table
                        dataGridTableStyle.GridColumnStyles.Add(textColumn)
                        DT.Columns.Add(New DataColumn("CAT" & scenarioLoc))
                End Select
            Next dataColumnLoc
        Next scenarioLoc

        'Build required number of Rows
        Dim row As DataRow
        ' One row for each of the two label rows plus one per year from 0 to maxNumYears.
        ' Scenarios of 50 and 100 years give 103 rows. A scenario shorter than the longest leaves
        ' its lower rows blank.
        For j As Integer = 0 To maxNumYears + 2
            row = DT.NewRow
            ' Populate each column in the Row with the current Row value
            For i As Integer = 0 To DT.Columns.Count - 1
                ' Empty strings rather than DBNull, so unfilled cells show blank instead of the
                ' grid's null text.
                row(i) = ""
            Next
            ' Add Row to the rows collection for the table
            DT.Rows.Add(row)
        Next

        ' Define the current TableStyles (empty the collection)
        Me.dg_DemDetails.TableStyles.Clear()
        ' Add custom TableStyle to the TableStyles collection
        Me.dg_DemDetails.TableStyles.Add(dataGridTableStyle)
        ' Set the DataGrid datasource to the custom table
        Me.dg_DemDetails.DataSource = DT

        'populate the columns with the required information - a column per scenario
        For scenarioLoc = 0 To numberOfScenarios
            'Note the name of the APG scenario for this option and return the number of years for this APG
            Dim ScenarioName As String = cmbx_APGScenSelect.Items.Item(scenarioLoc)
            numYears = LoadFunctions.LoadSetup_SETTINGS_Years(ScenarioName)

            ' Columns scenarioLoc * 10 to scenarioLoc * 10 + 9 belong to one scenario, so scenario
            ' 2 uses columns 20 to 29. Row 0 holds the scenario name, row 1 repeats the headers,
            ' and year 0 starts in row 2.
            dg_DemDetails.Item(0, scenarioLoc * 10) = "Scenario"
            dg_DemDetails.Item(0, scenarioLoc * 10 + 1) = ScenarioName

            dg_DemDetails.Item(1, scenarioLoc * 10) = "Year"
            dg_DemDetails.Item(1, scenarioLoc * 10 + 1) = "Mean (N)"
            dg_DemDetails.Item(1, scenarioLoc * 10 + 2) = "Mean (M)"
            dg_DemDetails.Item(1, scenarioLoc * 10 + 3) = "Mean (F)"
            dg_DemDetails.Item(1, scenarioLoc * 10 + 4) = "Mean (Births)"
            dg_DemDetails.Item(1, scenarioLoc * 10 + 5) = "Mean (Deaths)"
            dg_DemDetails.Item(1, scenarioLoc * 10 + 6) = "Mean (Pairs)"
            dg_DemDetails.Item(1, scenarioLoc * 10 + 7) = "Imports"
            dg_DemDetails.Item(1, scenarioLoc * 10 + 8) = "Exports"
            dg_DemDetails.Item(1, scenarioLoc * 10 + 9) = "Catastrophes"

            ' Years run from 0 to numYears inclusive, which is numYears + 1 rows.
            For yrLoc = 0 To numYears
                dg_DemDetails.Item(yrLoc + 2, scenarioLoc * 10) = yrLoc
            Next
        Next

        '*************************************************************************
        'Import relevant files and populate the DataGrid - this is in the expectation that these files may be overwritten/changed in the lifetime of this form.
        Dim iScenarioName As String
        Dim inumYears As Integer
        Dim alMaleN, alFemaleN, alTotalN As ArrayList
        Dim alBirths As ArrayList
        Dim alMaleDeaths, alFemaleDeaths, alTotalDeaths As ArrayList
        Dim alPairs As ArrayList
        Dim alImports As ArrayList
        Dim alExports As ArrayList
        Dim alCatastrophes As ArrayList

        For scenarioLoc = 0 To numberOfScenarios
            'Note the name of the APG scenario for this option and return the number of years for this APG
            iScenarioName = cmbx_APGScenSelect.Items.Item(scenarioLoc)
            ' Each scenario fills only its own years. Rows beyond that, up to the longest
            ' scenario, stay blank rather than showing "---".
            inumYears = LoadFunctions.LoadSetup_SETTINGS_Years(iScenarioName)

            alMaleN = LoadFunctions.LoadStochastic_MALE_N(iScenarioName)
            alFemaleN = LoadFunctions.LoadStochastic_FEMALE_N(iScenarioName)
            ' Total N and total deaths are built from the male and female lists rather than
            ' loaded.
            alTotalN = ArrayListFunctions.Addition(alMaleN, alFemaleN)
            alBirths = LoadFunctions.LoadStochastic_BIRTHS(iScenarioName)
            alMaleDeaths = LoadFunctions.LoadStochastic_MALE_DEATHS(iScenarioName)
            alFemaleDeaths = LoadFunctions.LoadStochastic_FEMALE_DEATHS(iScenarioName)
            alTotalDeaths = ArrayListFunctions.Addition(alMaleDeaths, alFemaleDeaths)
            alPairs = LoadFunctions.LoadStochastic_PAIRS(iScenarioName)
            alImports = LoadFunctions.LoadStochastic_IMPORTS(iScenarioName)
            alExports = LoadFunctions.LoadStochastic_EXPORTS(iScenarioName)
            alCatastrophes = LoadFunctions.LoadStochastic_CATASTROPHES(iScenarioName)

            'Population Totals - add up the N, Births and Deaths and create an array of totals.
            UpdateDetails(inumYears, alTotalN, scenarioLoc * 10 + 1, dg_DemDetails)
            UpdateDetails(inumYears, alMaleN, scenarioLoc * 10 + 2, dg_DemDetails)
            UpdateDetails(inumYears, alFemaleN, scenarioLoc * 10 + 3, dg_DemDetails)
            UpdateDetails(inumYears, alBirths, scenarioLoc * 10 + 4, dg_DemDetails)
            UpdateDetails(inumYears, alTotalDeaths, scenarioLoc * 10 + 5, dg_DemDetails)
            UpdateDetails(inumYears, alPairs, scenarioLoc * 10 + 6, dg_DemDetails)

            UpdateDetails(inumYears, alImports, scenarioLoc * 10 + 7, dg_DemDetails)
            UpdateDetails(inumYears, alExports, scenarioLoc * 10 + 8, dg_DemDetails)
            UpdateDetails(inumYears, alCatastrophes, scenarioLoc * 10 + 9, dg_DemDetails)

        Next

    End Sub

    'called ONCE ONLY when results file is first opened (when files are read in from a results folder, the form is emptied prior to loading new results)
    Private Sub dg_GenDetails_Create()
        Dim MappingName As String = "GD"
        'Create a new DataGridTableStyle
        Dim dataGridTableStyle As New DataGridTableStyle
        dataGridTableStyle.MappingName = MappingName
        dataGridTableStyle.AllowSorting = False

        'Create a Table
        Dim DT As New DataTable(MappingName)
        DT.DefaultView.AllowNew = False
        DT.DefaultView.AllowDelete = False

        Dim textColumn As DataGridTextBoxColumn

        'Determine the number of APG scenarios that have been loaded AND also the maximum number of years
        Dim scenarioLoc As Integer

        Dim numberOfScenarios As Integer = cmbx_APGScenSelect.Items.Count - 1
        Dim maxNumYears As Integer = 0
        Dim numYears As Integer

        For scenarioLoc = 0 To numberOfScenarios

            'Note the name of the APG scenario for this option and return the number of years for this APG
            Dim ScenarioName As String = cmbx_APGScenSelect.Items.Item(scenarioLoc)
            numYears = LoadFunctions.LoadSetup_SETTINGS_Years(ScenarioName)
            maxNumYears = Math.Max(maxNumYears, numYears)

            'For each scenario create specific DataColumns
            For dataColumnLoc As Integer = 0 To 6
                'Create new grid column/table bits
                textColumn = New DataGridTextBoxColumn

                ' The order of these cases fixes the offsets 0 to 6 used later with scenarioLoc *
                ' 7, so change both together.
                Select Case dataColumnLoc
                    Case 0
                        textColumn.HeaderText = "Years"
                        textColumn.Width = 60
                        textColumn.MappingName = "Y" & scenarioLoc
                        textColumn.ReadOnly = True
                        'Add to GridView/Table
                        dataGridTableStyle.GridColumnStyles.Add(textColumn)
                        DT.Columns.Add(New DataColumn("Y" & scenarioLoc))
                    Case 1
                        textColumn.HeaderText = "Mean GD"
                        textColumn.Width = 70
                        textColumn.MappingName = "GD" & scenarioLoc
                        textColumn.ReadOnly = True
                        'Add to GridView/Table
                        dataGridTableStyle.GridColumnStyles.Add(textColumn)
                        DT.Columns.Add(New DataColumn("GD" & scenarioLoc))
                    Case 2
                        textColumn.HeaderText = "SD (GD)"
                        textColumn.Width = 70
                        textColumn.MappingName = "SDGD" & scenarioLoc
                        textColumn.ReadOnly = True
                        'Add to GridView/Table
                        dataGridTableStyle.GridColumnStyles.Add(textColumn)
                        DT.Columns.Add(New DataColumn("SDGD" & scenarioLoc))
                    Case 3
                        textColumn.HeaderText = "% Known"
                        textColumn.Width = 70
                        textColumn.MappingName = "KI" & scenarioLoc
                        textColumn.ReadOnly = True
                        'Add to GridView/Table
                        dataGridTableStyle.GridColumnStyles.Add(textColumn)
                        DT.Columns.Add(New DataColumn("KI" & scenarioLoc))
                    Case 4
                        textColumn.HeaderText = "SD (% Known)"
                        textColumn.Width = 100
                        textColumn.MappingName = "SDKI" & scenarioLoc
                        textColumn.ReadOnly = True
                        'Add to GridView/Table
                        dataGridTableStyle.GridColumnStyles.Add(textColumn)
                        DT.Columns.Add(New DataColumn("SDKI" & scenarioLoc))
                    Case 5
                        textColumn.HeaderText = "Mean F"
                        textColumn.Width = 70
                        textColumn.MappingName = "F" & scenarioLoc
                        textColumn.ReadOnly = True
                        'Add to GridView/Table
                        dataGridTableStyle.GridColumnStyles.Add(textColumn)
                        DT.Columns.Add(New DataColumn("F" & scenarioLoc))
                    Case 6
                        textColumn.HeaderText = "SD (F)"
                        textColumn.Width = 70
                        textColumn.MappingName = "SDF" & scenarioLoc
                        textColumn.ReadOnly = True
                        'Add to GridView/Table
                        dataGridTableStyle.GridColumnStyles.Add(textColumn)
                        DT.Columns.Add(New DataColumn("SDF" & scenarioLoc))
                End Select
            Next dataColumnLoc
        Next scenarioLoc

        'Build required number of Rows
        Dim row As DataRow
        ' Same sizing as the demographic grid: two label rows plus years 0 to maxNumYears.
        For j As Integer = 0 To maxNumYears + 2
            row = DT.NewRow
            ' Populate each column in the Row with the current Row value
            For i As Integer = 0 To DT.Columns.Count - 1
                row(i) = ""
            Next
            ' Add Row to the rows collection for the table
            DT.Rows.Add(row)
        Next

        ' Define the current TableStyles (empty the collection)
        Me.dg_GenDetails.TableStyles.Clear()
        ' Add custom TableStyle to the TableStyles collection
        Me.dg_GenDetails.TableStyles.Add(dataGridTableStyle)
        ' Set the DataGrid datasource to the custom table
        Me.dg_GenDetails.DataSource = DT

        'populate the columns with the required information - a column per scenario
        For scenarioLoc = 0 To numberOfScenarios
            'Note the name of the APG scenario for this option and return the number of years for this APG
            Dim ScenarioName As String = cmbx_APGScenSelect.Items.Item(scenarioLoc)
            numYears = LoadFunctions.LoadSetup_SETTINGS_Years(ScenarioName)

            ' Each scenario owns seven columns, so scenario 1 uses columns 7 to 13.
            dg_GenDetails.Item(0, scenarioLoc * 7) = "Scenario"
            dg_GenDetails.Item(0, scenarioLoc * 7 + 1) = ScenarioName

            dg_GenDetails.Item(1, scenarioLoc * 7) = "Year"
            dg_GenDetails.Item(1, scenarioLoc * 7 + 1) = "Mean GD"
            dg_GenDetails.Item(1, scenarioLoc * 7 + 2) = "SD (GD)"
            dg_GenDetails.Item(1, scenarioLoc * 7 + 3) = "% Known"
            dg_GenDetails.Item(1, scenarioLoc * 7 + 4) = "SD (% Known)"
            dg_GenDetails.Item(1, scenarioLoc * 7 + 5) = "Mean F"
            dg_GenDetails.Item(1, scenarioLoc * 7 + 6) = "SD (F)"

            For yrLoc = 0 To numYears
                dg_GenDetails.Item(yrLoc + 2, scenarioLoc * 7) = yrLoc
            Next
        Next

        '*************************************************************************
        'Import relevant files and populate the DataGrid - this is in the expectation that these files may be overwritten/changed in the lifetime of this form.
        Dim iScenarioName As String
        Dim inumYears As Integer
        Dim alGD As ArrayList
        Dim alSD_GD As ArrayList
        Dim alKI As ArrayList
        Dim alSD_KI As ArrayList
        Dim alICE As ArrayList
        Dim alSD_ICE As ArrayList

        For scenarioLoc = 0 To numberOfScenarios
            'Note the name of the APG scenario for this option and return the number of years for this APG
            iScenarioName = cmbx_APGScenSelect.Items.Item(scenarioLoc)
            inumYears = LoadFunctions.LoadSetup_SETTINGS_Years(iScenarioName)

            alGD = LoadFunctions.LoadStochastic_GD(iScenarioName)
            alSD_GD = LoadFunctions.LoadStochastic_SD_GD(iScenarioName)
            alKI = LoadFunctions.LoadStochastic_KI(iScenarioName)
            alSD_KI = LoadFunctions.LoadStochastic_SD_KI(iScenarioName)
            alICE = LoadFunctions.LoadStochastic_ICE(iScenarioName)
            alSD_ICE = LoadFunctions.LoadStochastic_SD_ICE(iScenarioName)

            UpdateDetails(inumYears, alGD, scenarioLoc * 7 + 1, dg_GenDetails)
            UpdateDetails(inumYears, alSD_GD, scenarioLoc * 7 + 2, dg_GenDetails)
            UpdateDetails(inumYears, alKI, scenarioLoc * 7 + 3, dg_GenDetails)
            UpdateDetails(inumYears, alSD_KI, scenarioLoc * 7 + 4, dg_GenDetails)
            ' The ICE lists fill the "Mean F" and "SD (F)" columns.
            UpdateDetails(inumYears, alICE, scenarioLoc * 7 + 5, dg_GenDetails)
            UpdateDetails(inumYears, alSD_ICE, scenarioLoc * 7 + 6, dg_GenDetails)

        Next
    End Sub
    ''' <summary>
    ''' Writes years 0 to i_NumbYears into rows 2 onward of column i_Col, so the grid must already
    ''' have at least i_NumbYears + 3 rows. Years past the end of al_Info show "---", and entries
    ''' past i_NumbYears are ignored. With 50 years and 48 entries, rows 2 to 49 get values and rows
    ''' 50 to 52 get "---".
    ''' </summary>
    Private Shared Sub UpdateDetails(ByVal i_NumbYears As Integer, ByVal al_Info As ArrayList, ByVal i_Col As Integer, ByVal dg_Grid As DataGrid)
        For iYear As Integer = 0 To i_NumbYears
            If iYear < al_Info.Count() Then
                ' CDbl throws InvalidCastException if an entry cannot be read as a number.
                dg_Grid.Item(2 + iYear, i_Col) = StringFunctions.AesthicRounder(CDbl(al_Info.Item(iYear)))
            Else
                dg_Grid.Item(2 + iYear, i_Col) = "---"
            End If
        Next
    End Sub

    'called ONCE ONLY when results file is first opened (when files are read in from a results folder, the form is emptied prior to loading new results)
    Private Sub dg_RiskResults_Create()
        'Define the columns of the table
        Dim textColumn As New DataGridTextBoxColumn
        textColumn.HeaderText = "Risk Tests"
        textColumn.Width = 150
        ' Each MappingName must match a DataColumn name added to dataX below for the column to
        ' bind.
        textColumn.MappingName = "RT"
        textColumn.Alignment = HorizontalAlignment.Center
        textColumn.ReadOnly = True

        Dim textColumnRR As New HiLiteTextBoxColumn(dg_RiskResults)
        textColumnRR.HeaderText = "Risk Results"
        textColumnRR.Width = 150
        textColumnRR.MappingName = "RR"
        textColumnRR.Alignment = HorizontalAlignment.Center
        textColumnRR.ReadOnly = True

        Dim textColumnRC As New HiLiteTextBoxColumn(dg_RiskResults)
        textColumnRC.HeaderText = "Risk Category"
        textColumnRC.Width = 100
        textColumnRC.MappingName = "RC"
        textColumnRC.Alignment = HorizontalAlignment.Center
        textColumnRC.ReadOnly = True

        Dim textColumnC As New RiskTextBoxColumn(dg_RiskResults)
        textColumnC.HeaderText = "Critical"
        textColumnC.Width = 140
        textColumnC.MappingName = "C"
        textColumnC.Alignment = HorizontalAlignment.Center
        textColumnC.ReadOnly = True

        Dim textColumnE As New RiskTextBoxColumn(dg_RiskResults)
        textColumnE.HeaderText = "Endangered"
        textColumnE.Width = 140
        textColumnE.MappingName = "E"
        textColumnE.Alignment = HorizontalAlignment.Center
        textColumnE.ReadOnly = True

        Dim textColumnV As New RiskTextBoxColumn(dg_RiskResults)
        textColumnV.HeaderText = "Vulnerable"
        textColumnV.Width = 140
        textColumnV.MappingName = "V"
        textColumnV.Alignment = HorizontalAlignment.Center
        textColumnV.ReadOnly = True

        Dim textColumnLR As New RiskTextBoxColumn(dg_RiskResults)
        textColumnLR.HeaderText = "Low Risk"
        textColumnLR.Width = 140
        textColumnLR.MappingName = "LR"
        textColumnLR.Alignment = HorizontalAlignment.Center
        textColumnLR.ReadOnly = True

        'Create a new DataGridTableStyle
        Dim MappingName As String = "RISKGRID"
        Dim tableStyle As New DataGridTableStyle
        tableStyle.MappingName = MappingName
        tableStyle.AllowSorting = False
        ' Taller rows hold the labels below, which are split with vbCrLf over up to four lines.
        tableStyle.PreferredRowHeight = 70

        'Add DataGridTextBoxColumn bits to the GridView/Table
        tableStyle.GridColumnStyles.Add(textColumn)
        tableStyle.GridColumnStyles.Add(textColumnRR)
        tableStyle.GridColumnStyles.Add(textColumnRC)
        tableStyle.GridColumnStyles.Add(textColumnC)
        tableStyle.GridColumnStyles.Add(textColumnE)
        tableStyle.GridColumnStyles.Add(textColumnV)
        tableStyle.GridColumnStyles.Add(textColumnLR)

        'Populate set risk labels associated with each scenario
        Dim dataX As New DataTable(MappingName)
        dataX.DefaultView.AllowNew = False
        dataX.DefaultView.AllowDelete = False

        'Create the columns
        dataX.Columns.Add(New DataColumn("RT"))
        dataX.Columns.Add(New DataColumn("RR"))
        dataX.Columns.Add(New DataColumn("RC"))
        dataX.Columns.Add(New DataColumn("C"))
        dataX.Columns.Add(New DataColumn("E"))
        dataX.Columns.Add(New DataColumn("V"))
        dataX.Columns.Add(New DataColumn("LR"))

        ' Five fixed rows, one per risk test, in the order their results are loaded below and
        ' their labels are copied into dg_CRR.
        For i_Test As Integer = 0 To 4
            Dim DR As DataRow = dataX.NewRow
            Select Case i_Test
                Case 0
                    ' Indexes 0 and 3 to 6 follow the column order RT, RR, RC, C, E, V, LR, so C
                    ' to LR hold the thresholds for each category.
                    DR(0) = "Probability of extinction " & vbCrLf & "(P(E)) in 100 years"
                    DR(3) = "50-100% P(E) " & vbCrLf & "within 100 years"
                    DR(4) = "20-49% P(E) " & vbCrLf & "within 100 years"
                    DR(5) = "10-19% P(E) " & vbCrLf & "within 100 years"
                    DR(6) = "0-9% P(E) " & vbCrLf & "within 100 years"
                Case 1
                    DR(0) = "Distribution of " & vbCrLf & "breeding-aged, " & vbCrLf & "mixed-sex groups"
                    DR(3) = "1 Zoo"
                    DR(4) = "2 Zoos"
                    DR(5) = "3 Zoos"
                    DR(6) = ">3 Zoos"
                Case 2
                    DR(0) = "Current number of " & vbCrLf & "breeding-aged animals " & vbCrLf & "(m.f)"
                    DR(3) = "0.0 to 3.3"
                    DR(4) = "4.4 to 6.6"
                    DR(5) = "7.7 to 10.10"
                    DR(6) = "More than 10.10"
                Case 3
                    DR(0) = "Reproduction in the " & vbCrLf & "last generation"
                    DR(3) = "Little success: " & vbCrLf & "0-2 pairs " & vbCrLf & "reproducing"
                    DR(4) = "Sporadic success: " & vbCrLf & "3-5 pairs " & vbCrLf & "reproducing"
                    DR(5) = "Inconsistent success: " & vbCrLf & "6-9 pairs " & vbCrLf & "reproducing"
                    DR(6) = "Consistent success: " & vbCrLf & ">9 pairs " & vbCrLf & "reproducing"
                Case 4
                    DR(0) = "Gene diversity of " & vbCrLf & "starting population or " & vbCrLf & "modeled population " & vbCrLf & "in 100 years"
                    DR(3) = "Starting GD <0.75 " & vbCrLf & "or modeled GD <0.5" & vbCrLf & "at 100 years"
                    DR(4) = "Starting GD <0.8 " & vbCrLf & "or modeled GD <0.75" & vbCrLf & "at 100 years"
                    DR(5) = "Starting GD <0.9 " & vbCrLf & "or modeled GD <0.9" & vbCrLf & "at 100 years"
                    DR(6) = "Starting GD >0.9 " & vbCrLf & "and modeled GD >0.9" & vbCrLf & "at 100 years"
            End Select
            ' Results and categories start empty and are filled after the table is bound.
            DR(1) = ""
            DR(2) = ""
            dataX.Rows.Add(DR)
        Next

        ' Define the current TableStyles (empty the collection)
        Me.dg_RiskResults.TableStyles.Clear()
        ' Add custom TableStyle to the TableStyles collection
        Me.dg_RiskResults.TableStyles.Add(tableStyle)
        ' Set the DataGrid datasource to the custom table
        Me.dg_RiskResults.DataSource = dataX

        'populate the columns with the required information - a column per scenario
        dg_RiskResults(0, 1) = LoadFunctions.LoadRisk_RISK(1)
        ' Row r takes LoadRisk_RISK(r + 1), because tests are numbered from one and rows from
        ' zero.
        dg_RiskResults(1, 1) = LoadFunctions.LoadRisk_RISK(2)
        dg_RiskResults(2, 1) = LoadFunctions.LoadRisk_RISK(3)
        dg_RiskResults(3, 1) = LoadFunctions.LoadRisk_RISK(4)
        dg_RiskResults(4, 1) = LoadFunctions.LoadRisk_RISK(5)

        ' This runs after the DataSource assignment, so the grid it receives already holds the
        ' five rows.
        LoadFunctions.LoadRisk_RISKSCORES(dg_RiskResults)
    End Sub

    'called ONCE ONLY when results file is first opened (when files are read in from a results folder, the form is emptied prior to loading new results)
    'called every time the data within a results file is updated in an APG (generally, 2x risk test information)
    Private Sub dg_CRR_Create()
        'Create a new DataGridTableStyle
        Dim MappingName As String = "CRR"
        ' The whole table and style are rebuilt on every call, replacing what the grid showed
        ' before.
        Dim tableStyle As New DataGridTableStyle
        tableStyle.MappingName = MappingName
        tableStyle.AllowSorting = False
        tableStyle.PreferredRowHeight = 70

        'Define the columns of the table
        Dim textColumn As New DataGridTextBoxColumn
        textColumn.HeaderText = "Risk Tests"
        textColumn.Width = 150
        textColumn.MappingName = "RT"
        textColumn.Alignment = HorizontalAlignment.Center
        textColumn.ReadOnly = True

        'Add to GridView/Table
        tableStyle.GridColumnStyles.Add(textColumn)

        'Create the DataTable
        Dim DT As New DataTable(MappingName)
        DT.DefaultView.AllowNew = False
        DT.DefaultView.AllowDelete = False

        'Create the DataTable comlumns
        DT.Columns.Add(New DataColumn("RT"))

        Dim scenario As Integer
        Dim textColumnRR As DataGridTextBoxColumn
        Dim textColumnRC As DataGridTextBoxColumn

        'In the event that there is info in the FGS Finder and FGS forms a difference in colours is introduced between fields.
        Dim numberCols As Integer
        For scenario = 0 To cmbx_APGScenSelect.Items.Count - 1
            Dim remainder As Integer
            ' Even scenario indexes (0, 2, 4) get HiLiteTextBoxColumn and odd ones get plain
            ' columns, so neighbouring scenarios are drawn differently.
            Math.DivRem(scenario, 2, remainder)
            If remainder = 0 Then 'differentiates between scenarios so colouring from HiLiteTextColumn changes between columns
                'align colours of RR and RC for each two columns from HiLiteTextColumn
                textColumnRR = New HiLiteTextBoxColumn(dg_CRR)
                textColumnRC = New HiLiteTextBoxColumn(dg_CRR)
            Else
                textColumnRR = New DataGridTextBoxColumn
                textColumnRC = New DataGridTextBoxColumn
            End If

            'Define the columns of the table
            textColumnRR.HeaderText = "Risk Results"
            textColumnRR.Width = 150
            ' Column names RR0, RC0, RR1, RC1 and so on give each scenario its pair after the RT
            ' column.
            textColumnRR.MappingName = "RR" & scenario
            textColumnRR.Alignment = HorizontalAlignment.Center
            textColumnRR.ReadOnly = True
            'Add to GridView/Table
            tableStyle.GridColumnStyles.Add(textColumnRR)
            'Create the column
            DT.Columns.Add(New DataColumn("RR" & scenario))

            'Define the columns of the table
            textColumnRC.HeaderText = "Risk Category"
            textColumnRC.Width = 100
            textColumnRC.MappingName = "RC" & scenario
            textColumnRC.Alignment = HorizontalAlignment.Center
            textColumnRC.ReadOnly = True
            'Add to GridView/Table
            tableStyle.GridColumnStyles.Add(textColumnRC)
            'Create the column
            DT.Columns.Add(New DataColumn("RC" & scenario))
        Next

        ' numberCols is the last column index, not the count. The table holds RT plus one RR/RC
        ' pair per scenario, so 3 scenarios give 7 columns, indexes 0 to 6, and the loop below
        ' covers each of them.
        numberCols = cmbx_APGScenSelect.Items.Count * 2

        'Add 6 rows to populate into
        For i = 0 To 5
            ' Row 0 carries the overall heading and scenario names, and rows 1 to 5 hold one risk
            ' test each.
            Dim DR As DataRow = DT.NewRow
            For j = 0 To numberCols
                DR(j) = ""
            Next
            DT.Rows.Add(DR)
        Next

        ' Define the current TableStyles (empty the collection)
        Me.dg_CRR.TableStyles.Clear()
        ' Add custom TableStyle to the TableStyles collection
        Me.dg_CRR.TableStyles.Add(tableStyle)
        ' Set the DataGrid datasource to the custom table
        Me.dg_CRR.DataSource = DT

        'Add in labels of test/overall

        dg_CRR.Item(0, 0) = "Overall Risk Level"

        ' Test labels are read from column 0 of dg_RiskResults, so that grid must already be bound
        ' and filled by dg_RiskResults_Create. Its rows 0 to 4 land in rows 1 to 5 here.
        dg_CRR.Item(1, 0) = dg_RiskResults.Item(0, 0)
        dg_CRR.Item(2, 0) = dg_RiskResults.Item(1, 0)
        dg_CRR.Item(3, 0) = dg_RiskResults.Item(2, 0)
        dg_CRR.Item(4, 0) = dg_RiskResults.Item(3, 0)
        dg_CRR.Item(5, 0) = dg_RiskResults.Item(4, 0)

        'populate the columns with the required information - a column per scenario
        For scenarioLoc As Integer = 0 To cmbx_APGScenSelect.Items.Count - 1
            Dim ScenarioName As String = cmbx_APGScenSelect.Items.Item(scenarioLoc)

            'Load the respective FGS and Risk results
            Dim riskResults As ArrayList = LoadFunctions.LoadRisk_RISK(ScenarioName)
            Dim riskScores As ArrayList = LoadFunctions.LoadRisk_RISKSCORES(ScenarioName)
            ' Row 0 of the Risk Results column names the scenario, whether or not its results
            ' load.
            dg_CRR.Item(0, scenarioLoc * 2 + 1) = "Scenario" & vbCrLf & ScenarioName

            ' Both lists must hold exactly five entries, one per risk test. On any other count,
            ' including empty, this scenario's pair of columns keeps only its heading and the
            ' blanks set above.
            If riskResults.Count = 5 And riskScores.Count = 5 Then
                ' DataGrid.Item takes the row first and the column second, so colLoc selects this
                ' scenario's Risk Results column, 2 * scenarioLoc + 1. Scenario 2 writes rows 1 to
                ' 5 of column 5.
                Dim colLoc As Integer = scenarioLoc * 2 + 1
                For z As Integer = 1 To 5
                    dg_CRR.Item(z, colLoc) = CStr(riskResults.Item(z - 1))
                Next

                'Calculate and Display Overall/Summary Threat Categorization
                colLoc = scenarioLoc * 2 + 2

                ' Row 0 of the Risk Category column holds the overall result, next to the scenario
                ' heading in the column to its left. Rows 1 to 5 below it take the five scores.
                dg_CRR.Item(0, colLoc) = GetOveralIUCNScore(riskScores)


                ' Scores go down the Risk Category column, beside the matching results in rows 1
                ' to 5.
                For Z = 1 To 5
                    dg_CRR.Item(Z, colLoc) = CStr(riskScores.Item(Z - 1))
                Next
            End If

        Next scenarioLoc

    End Sub

End Class
