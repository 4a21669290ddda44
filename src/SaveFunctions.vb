' Saves the application's setup, scenario, notes, model results and report data as files, one file
' per named item. Each public method builds a target path by appending a fixed file name to a
' folder helper's result (project, scenario, setup, notes, deterministic, stochastic, risk or
' resilience). It then hands the data to one of five private text writers, or to the inherited
' Serialize, or writes lines itself. Every text writer here deletes the target before opening it
' with AppendText, so each save replaces the file rather than extending it. The text files are
' positional, with one value per line and no labels, so the line order in each method is the file
' layout. Scenario-aware overloads fall back to CurrentScenario when no scenario name is passed.
Option Strict On
Option Explicit On
Option Infer Off
Imports System.IO

''' <summary>
''' Holds only Shared members and cannot be inherited, so callers use it as a fixed set of save
''' routines; the path helpers, SafeString, Serialize, IsFieldEmpty and CurrentScenario are called
''' unqualified.
''' </summary>
Friend NotInheritable Class SaveFunctions
    Inherits LoadSaveBase

    ''' <summary>
    ''' Writes a grid as a row count followed by one cell per line, row by row, over the inclusive
    ''' column range i_ColStart to i_ColEnd. For example, a table of 3 rows saved with columns 0 to
    ''' 8 gives 1 + 3 × 9 = 28 lines.
    ''' </summary>
    Private Shared Sub SaveCountGrid(ByVal i_ColStart As Integer, ByVal i_ColEnd As Integer, ByVal grid As DataGrid, ByVal str_FullPath As String)
        ' Deleting first and then appending makes the save an overwrite; File.Delete does not
        ' throw when the file is absent, so a first save works.
        File.Delete(str_FullPath)
        Dim writer As StreamWriter = Nothing
        Try
            writer = File.AppendText(str_FullPath)
            Dim i_Row As Integer
            Dim i_Col As Integer
            ' The grid's DataSource must be a DataTable, or CType throws; the row count comes from
            ' the table, not from what the grid currently shows.
            Dim dt As DataTable = CType(grid.DataSource, DataTable)
            ' This leading count line tells a reader how many rows of values follow.
            writer.WriteLine(CStr(dt.Rows.Count))
            For i_Row = 0 To dt.Rows.Count - 1
                ' Both bounds are inclusive, so the range decides how many lines each row
                ' contributes; callers pick a start above 0 to leave out leading columns.
                For i_Col = i_ColStart To i_ColEnd
                    writer.WriteLine(SafeString(grid.Item(i_Row, i_Col)))
                Next
            Next
        Finally
            ' Because this runs in Finally, the buffered lines are flushed and the file closed
            ' even when reading a cell throws partway through.
            If IsObject(writer) Then
                writer.Flush()
                writer.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Writes each list item on its own line in list order; an empty list leaves an empty file,
    ''' since AppendText has already created it.
    ''' </summary>
    Private Shared Sub SaveArrayList(ByVal al_ArrayList As ArrayList, ByVal str_FullPath As String)
        File.Delete(str_FullPath)
        Dim writer As StreamWriter = Nothing
        Try
            writer = File.AppendText(str_FullPath)
            Dim i_Index As Integer
            For i_Index = 0 To al_ArrayList.Count - 1
                ' DateTime items are written with the "d" format, the short date pattern of the
                ' current culture, so the text depends on the machine's regional settings.
                If TypeOf al_ArrayList.Item(i_Index) Is DateTime Then
                    writer.WriteLine(CDate(al_ArrayList.Item(i_Index)).ToString("d"))
                Else
                    ' Other items go through WriteLine(Object), which writes the item's text form;
                    ' a Nothing item becomes an empty line.
                    writer.WriteLine(al_ArrayList.Item(i_Index))
                End If
            Next
        Finally
            If IsObject(writer) Then
                writer.Flush()
                writer.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the file with a single line holding str_Value; the PROD, STUDBOOK, notes, risk,
    ''' resilience and iteration saves use this.
    ''' </summary>
    Private Shared Sub SaveString(ByVal str_Value As String, ByVal str_FullPath As String)
        File.Delete(str_FullPath)
        Dim writer As StreamWriter = Nothing
        Try
            writer = File.AppendText(str_FullPath)
            writer.WriteLine(str_Value)
        Finally
            If IsObject(writer) Then
                writer.Flush()
                writer.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the file with exactly two lines, str_Value1 then str_Value2.
    ''' </summary>
    Private Shared Sub SaveStrings(ByVal str_Value1 As String, ByVal str_Value2 As String, ByVal str_FullPath As String)
        File.Delete(str_FullPath)
        Dim writer As StreamWriter = Nothing
        Try
            writer = File.AppendText(str_FullPath)
            writer.WriteLine(str_Value1)
            writer.WriteLine(str_Value2)
        Finally
            If IsObject(writer) Then
                writer.Flush()
                writer.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Writes a two-dimensional array as comma-separated text, one array row per line, to the given
    ''' path with ".csv" appended.
    ''' </summary>
    Private Shared Sub SaveMatrixAsCsv(ByVal a_Array As Double(,), ByVal str_FullPath As String)
        ' str_FullPath is ByVal, so only the local copy gains the extension; this lets callers
        ' Serialize to the bare path and then write the CSV beside it under the same base name.
        str_FullPath &= ".csv"

        File.Delete(str_FullPath)

        Dim writer As StreamWriter = Nothing
        Try
            writer = File.AppendText(str_FullPath)

            'Write rows of data
            Dim i_Row As Integer
            Dim i_Col As Integer
            ' GetLength(0) is the row count and GetLength(1) the column count; subtracting 1 turns
            ' them into the last valid indexes.
            Dim i_LastRow As Integer = a_Array.GetLength(0) - 1
            Dim i_LastCol As Integer = a_Array.GetLength(1) - 1
            Dim str_Line As String

            ' Rows start at index 1, so row 0 is never written. For example, a 4 × 3 array
            ' produces 3 lines of 3 values each.
            For i_Row = 1 To i_LastRow
                str_Line = ""
                For i_Col = 0 To i_LastCol
                    ' Concatenating a Double with & converts it to text using the current
                    ' culture's number format.
                    str_Line &= a_Array(i_Row, i_Col)
                    ' A comma goes only between values, so a row of 1, 2 and 3 becomes "1,2,3"
                    ' with no trailing comma.
                    If i_Col < i_LastCol Then
                        str_Line &= ","
                    End If
                Next
                writer.WriteLine(str_Line)
            Next
        Finally
            If IsObject(writer) Then
                writer.Flush()
                writer.Close()
            End If
        End Try
    End Sub
#Region "PROD Scenarios"
    ''' <summary>
    ''' Writes the PROD text at project level, unlike SaveScenarios_PROD, which writes it inside a
    ''' scenario's folder.
    ''' </summary>
    Friend Shared Sub Save_PROD(ByVal str_Text As String)
        Dim str_FullPath As String = GetProjectPath() & "PROD"
        SaveString(str_Text, str_FullPath)
    End Sub
#End Region
#Region "SetupForm"
    ''' <summary>
    ''' Uses CurrentScenario when the caller does not name a scenario.
    ''' </summary>
    Friend Shared Sub SaveScenarios_PROD(ByVal str_Text As String)
        SaveScenarios_PROD(str_Text, CurrentScenario)
    End Sub
    ''' <summary>
    ''' Writes PROD under the named scenario's folder, so each scenario keeps its own copy.
    ''' </summary>
    Friend Shared Sub SaveScenarios_PROD(ByVal str_Text As String, ByVal str_Scen As String)
        Dim str_FullPath As String = GetScenariosPath(str_Scen) & "PROD"
        SaveString(str_Text, str_FullPath)
    End Sub
    ''' <summary>
    ''' Writes the literal "TRUE" as the whole file; no method here writes any other value to
    ''' EXTRACT.
    ''' </summary>
    Friend Shared Sub SaveSetup_EXTRACT()
        Dim str_FullPath As String = GetSetupPath() & "EXTRACT"
        SaveString("TRUE", str_FullPath)
    End Sub
    ''' <summary>
    ''' Writes seven lines in this fixed order: start month, day and year, end month, day and year,
    ''' then the institution chosen in the combo box. Values are taken from each control's Text
    ''' exactly as entered, with no checking.
    ''' </summary>
    Friend Shared Sub SaveSetup_FEC(ByVal tbx_FecStartDateMo As TextBox, ByVal tbx_FecStartDateDay As TextBox, ByVal tbx_FecStartDateYear As TextBox, ByVal tbx_FecEndDateMo As TextBox, ByVal tbx_FecEndDateDay As TextBox, ByVal tbx_FecEndDateYear As TextBox, ByVal cmbx_FecInstitution As ComboBox)
        Dim str_FullPath As String = GetSetupPath() & "FEC"
        File.Delete(str_FullPath)
        Dim writer As StreamWriter = File.AppendText(str_FullPath)
        writer.WriteLine(tbx_FecStartDateMo.Text)
        writer.WriteLine(tbx_FecStartDateDay.Text)
        writer.WriteLine(tbx_FecStartDateYear.Text)
        writer.WriteLine(tbx_FecEndDateMo.Text)
        writer.WriteLine(tbx_FecEndDateDay.Text)
        writer.WriteLine(tbx_FecEndDateYear.Text)
        writer.WriteLine(cmbx_FecInstitution.Text)
        writer.Flush()
        writer.Close()
    End Sub
    ''' <summary>
    ''' Same seven-line layout as FEC: start month, day and year, end month, day and year, then
    ''' institution.
    ''' </summary>
    Friend Shared Sub SaveSetup_MORT(ByVal tbx_MortStartDateMo As TextBox, ByVal tbx_MortStartDateDay As TextBox, ByVal tbx_MortStartDateYear As TextBox, ByVal tbx_MortEndDateMonth As TextBox, ByVal tbx_MortEndDateDay As TextBox, ByVal tbx_MortEndDateYear As TextBox, ByVal cmbx_MortInstitution As ComboBox)
        Dim str_FullPath As String = GetSetupPath() & "MORT"
        File.Delete(str_FullPath)
        Dim writer As StreamWriter = File.AppendText(str_FullPath)
        writer.WriteLine(tbx_MortStartDateMo.Text)
        writer.WriteLine(tbx_MortStartDateDay.Text)
        writer.WriteLine(tbx_MortStartDateYear.Text)
        writer.WriteLine(tbx_MortEndDateMonth.Text)
        writer.WriteLine(tbx_MortEndDateDay.Text)
        writer.WriteLine(tbx_MortEndDateYear.Text)
        writer.WriteLine(cmbx_MortInstitution.Text)
        writer.Flush()
        writer.Close()
    End Sub
    ''' <summary>
    ''' Writes four lines: analysis month, day and year, then the institution text.
    ''' </summary>
    Friend Shared Sub SaveSetup_ANALYSIS(ByVal tbx_AnalysisDateMo As TextBox, ByVal tbx_AnalysisDateDay As TextBox, ByVal tbx_AnalysisDateYear As TextBox, ByVal cmbx_AnalysisInstitution As ComboBox)
        Dim str_FullPath As String = GetSetupPath() & "ANALYSIS"
        File.Delete(str_FullPath)
        Dim writer As StreamWriter = File.AppendText(str_FullPath)
        writer.WriteLine(tbx_AnalysisDateMo.Text)
        writer.WriteLine(tbx_AnalysisDateDay.Text)
        writer.WriteLine(tbx_AnalysisDateYear.Text)
        writer.WriteLine(cmbx_AnalysisInstitution.Text)
        writer.Flush()
        writer.Close()
    End Sub
    ''' <summary>
    ''' Stores the studbook name as a single-line file.
    ''' </summary>
    Friend Shared Sub SaveSetup_STUDBOOK(ByVal str_Name As String)
        Dim str_FullPath As String = GetSetupPath() & "STUDBOOK"
        SaveString(str_Name, str_FullPath)
    End Sub

    '******************  PEDIGREE INFORMATION ******************
    Friend Shared Sub SaveSetup_GENID()
        ' Each of these pedigree saves writes one list held in SD to a setup file whose name
        ' matches the method's suffix, one item per line.
        SaveArrayList(SD.g_al_GeneticIDList, GetSetupPath() & "GENID")
    End Sub
    Friend Shared Sub SaveSetup_GENSIRE()
        SaveArrayList(SD.g_al_GeneticSireIdList, GetSetupPath() & "GENSIRE")
    End Sub
    Friend Shared Sub SaveSetup_GENDAM()
        SaveArrayList(SD.g_al_GeneticDamIdList, GetSetupPath() & "GENDAM")
    End Sub
    Friend Shared Sub SaveSetup_IDLIST()
        SaveArrayList(SD.g_al_IdList, GetSetupPath() & "IDLIST")
    End Sub
    Friend Shared Sub SaveSetup_SEXINDEX()
        SaveArrayList(SD.g_al_SexIndex, GetSetupPath() & "SEXINDEX")
    End Sub
    Friend Shared Sub SaveSetup_UIDLIST()
        SaveArrayList(SD.g_al_UIdList, GetSetupPath() & "UIDLIST")
    End Sub
    Friend Shared Sub SaveSetup_USEXINDEX()
        SaveArrayList(SD.g_al_USexIndex, GetSetupPath() & "USEXINDEX")
    End Sub

    ''' <summary>
    ''' The at-risk male and female data are held in separate lists, each saved to its own file:
    ''' ids, ages and institutions.
    ''' </summary>
    Friend Shared Sub SaveSetup_ARMI()
        SaveArrayList(SD.g_al_AtRiskMaleIds, GetSetupPath() & "ARMI")
    End Sub
    Friend Shared Sub SaveSetup_ARMIAGE()
        SaveArrayList(SD.g_al_AtRiskMaleAge, GetSetupPath() & "ARMIAGE")
    End Sub
    Friend Shared Sub SaveSetup_ARMINST()
        SaveArrayList(SD.g_al_AtRiskMaleInst, GetSetupPath() & "ARMINST")
    End Sub
    Friend Shared Sub SaveSetup_ARFI()
        SaveArrayList(SD.g_al_AtRiskFemaleIds, GetSetupPath() & "ARFI")
    End Sub
    Friend Shared Sub SaveSetup_ARFIAGE()
        SaveArrayList(SD.g_al_AtRiskFemaleAge, GetSetupPath() & "ARFIAGE")
    End Sub
    Friend Shared Sub SaveSetup_ARFINST()
        SaveArrayList(SD.g_al_AtRiskFemaleInst, GetSetupPath() & "ARFINST")
    End Sub

    Friend Shared Sub SaveSetup_GENKI()
        SaveArrayList(SD.g_al_GeneticKI, GetSetupPath() & "GENKI")
    End Sub
    ''' <summary>
    ''' The genetic matrix goes through Serialize rather than the line writers, unlike the other
    ''' pedigree items in this group.
    ''' </summary>
    Friend Shared Sub SaveSetup_GENMATRIX()
        Dim str_FullPath As String = GetSetupPath() & "GENMATRIX"
        Serialize(SD.g_a_GeneticM, str_FullPath)
    End Sub
    Friend Shared Sub SaveSetup_GENICE()
        SaveArrayList(SD.g_al_GeneticICE, GetSetupPath() & "GENICE")
    End Sub

    Friend Shared Sub SaveSetup_MKID()
        SaveArrayList(SD.g_al_MeanKinshipIds, GetSetupPath() & "MKID")
    End Sub
    Friend Shared Sub SaveSetup_MKSCORE()
        SaveArrayList(SD.g_al_MeanKinshipScores, GetSetupPath() & "MKSCORE")
    End Sub
    Friend Shared Sub SaveSetup_MKPF()
        SaveArrayList(SD.g_al_MeanKinshipPotentialFounders, GetSetupPath() & "MKPF")
    End Sub
    Friend Shared Sub SaveSetup_MKF()
        SaveArrayList(SD.g_al_MeanKinshipFounders, GetSetupPath() & "MKF")
    End Sub

    ''' <summary>
    ''' Writes five lines: dbl_ANO, the model BSR text box, then the cells in column 1 of grid rows
    ''' 0, 1 and 2.
    ''' </summary>
    Friend Shared Sub SaveSetup_BIOLOGY(ByVal dbl_ANO As Double, ByVal tbx_ModelBSR As TextBox, ByVal dg_SpeciesBiology As DataGrid)
        Dim str_FullPath As String = GetSetupPath() & "BIOLOGY"

        File.Delete(str_FullPath)
        Dim writer As StreamWriter = File.AppendText(str_FullPath)
        writer.WriteLine(dbl_ANO)
        writer.WriteLine(tbx_ModelBSR.Text)
        ' DataGrid.Item takes (row, column), so these three lines read rows 0 to 2 of column 1,
        ' not row 1.
        writer.WriteLine(dg_SpeciesBiology.Item(0, 1))
        writer.WriteLine(dg_SpeciesBiology.Item(1, 1))
        writer.WriteLine(dg_SpeciesBiology.Item(2, 1))

        writer.Flush()
        writer.Close()
    End Sub
    ''' <summary>
    ''' Writes column 1 of the first four grid rows (rows 0 to 3), one per line.
    ''' </summary>
    Friend Shared Sub SaveSetup_SETTINGS(ByVal dg_ModelSettings As DataGrid)
        Dim str_FullPath As String = GetSetupPath() & "SETTINGS"

        File.Delete(str_FullPath)
        Dim writer As StreamWriter = File.AppendText(str_FullPath)
        writer.WriteLine(dg_ModelSettings.Item(0, 1))
        writer.WriteLine(dg_ModelSettings.Item(1, 1))
        writer.WriteLine(dg_ModelSettings.Item(2, 1))
        writer.WriteLine(dg_ModelSettings.Item(3, 1))

        writer.Flush()
        writer.Close()
    End Sub
    ''' <summary>
    ''' Writes the thirteen option strings in parameter order: the eight model option values first,
    ''' then the five yes/no flags.
    ''' </summary>
    Friend Shared Sub SaveSetup_OPTIONS(ByVal str_MO_Genetics As String, ByVal str_MO_AP As String, ByVal str_MO_Stdev As String, ByVal str_MO_TPS As String, ByVal str_MO_GM As String, ByVal str_MO_IE As String, ByVal str_MO_Cat As String, ByVal str_MO_ICE As String, ByVal str_TPS_YesNo As String, ByVal str_GM_YesNo As String, ByVal str_IE_YesNo As String, ByVal str_Cat_YesNo As String, ByVal str_ICE_YesNo As String)
        Dim str_FullPath As String = GetSetupPath() & "OPTIONS"

        File.Delete(str_FullPath)
        Dim writer As StreamWriter = File.AppendText(str_FullPath)
        writer.WriteLine(str_MO_Genetics)
        writer.WriteLine(str_MO_AP)
        writer.WriteLine(str_MO_Stdev)
        writer.WriteLine(str_MO_TPS)
        writer.WriteLine(str_MO_GM)
        writer.WriteLine(str_MO_IE)
        writer.WriteLine(str_MO_Cat)
        writer.WriteLine(str_MO_ICE)
        writer.WriteLine(str_TPS_YesNo)
        writer.WriteLine(str_GM_YesNo)
        writer.WriteLine(str_IE_YesNo)
        writer.WriteLine(str_Cat_YesNo)
        writer.WriteLine(str_ICE_YesNo)

        writer.Flush()
        writer.Close()
    End Sub
    ''' <summary>
    ''' Writes two lines: the distinct pair count, then the generation length, each converted by
    ''' CStr.
    ''' </summary>
    Friend Shared Sub SaveSetup_RISK(ByVal i_DistinctPairs As Integer, ByVal dbl_GenerationLength As Double)
        SaveStrings(CStr(i_DistinctPairs), CStr(dbl_GenerationLength), GetSetupPath() & "RISK")
    End Sub
    ''' <summary>
    ''' Writes six lines, alternating sources: the TPS text box, three option strings, then the
    ''' years and births text boxes.
    ''' </summary>
    Friend Shared Sub SaveSetup_TPSOPTIONS(ByVal tbx_TPS As TextBox, ByVal str_TPSHard As String, ByVal str_TPSYears As String, ByVal str_TPSBirths As String, ByVal tbx_TPSYears As TextBox, ByVal tbx_TPSBirths As TextBox)
        Dim str_FullPath As String = GetSetupPath() & "TPSOPTIONS"

        File.Delete(str_FullPath)
        Dim writer As StreamWriter = File.AppendText(str_FullPath)
        writer.WriteLine(tbx_TPS.Text)
        writer.WriteLine(str_TPSHard)
        writer.WriteLine(str_TPSYears)
        writer.WriteLine(str_TPSBirths)
        writer.WriteLine(tbx_TPSYears.Text)
        writer.WriteLine(tbx_TPSBirths.Text)

        writer.Flush()
        writer.Close()
    End Sub
    ''' <summary>
    ''' Stores the TPS basis as a single line.
    ''' </summary>
    Friend Shared Sub SaveSetup_TPSBASIS(ByVal str_TPSBasis As String)
        Dim str_FullPath As String = GetSetupPath() & "TPSBASIS"
        SaveString(str_TPSBasis, str_FullPath)
    End Sub
    ''' <summary>
    ''' Writes six lines: the four GM option strings, then the KI and ICE text box values.
    ''' </summary>
    Friend Shared Sub SaveSetup_GMOPTIONS(ByVal str_GM_MK As String, ByVal str_GM_KI As String, ByVal str_GM_ICE As String, ByVal str_GM_PopMK As String, ByVal tbx_GM_KI As TextBox, ByVal tbx_GM_ICE As TextBox)
        Dim str_FullPath As String = GetSetupPath() & "GMOPTIONS"

        File.Delete(str_FullPath)
        Dim writer As StreamWriter = File.AppendText(str_FullPath)
        writer.WriteLine(str_GM_MK)
        writer.WriteLine(str_GM_KI)
        writer.WriteLine(str_GM_ICE)
        writer.WriteLine(str_GM_PopMK)
        writer.WriteLine(tbx_GM_KI.Text)
        writer.WriteLine(tbx_GM_ICE.Text)

        writer.Flush()
        writer.Close()
    End Sub

    ''' <summary>
    ''' Saves columns 0 to 8, nine values per row; EXCGRID, UAGEGRID, CATGRID and ICEGRID use the
    ''' same nine-column range.
    ''' </summary>
    Friend Shared Sub SaveSetup_INCGRID(ByVal dg_Included As DataGrid)
        SaveCountGrid(0, 8, dg_Included, GetSetupPath() & "INCGRID")
    End Sub
    Friend Shared Sub SaveSetup_EXCGRID(ByVal dg_Excluded As DataGrid)
        SaveCountGrid(0, 8, dg_Excluded, GetSetupPath() & "EXCGRID")
    End Sub
    Friend Shared Sub SaveSetup_UAGEGRID(ByVal dg_UnknownAge As DataGrid)
        SaveCountGrid(0, 8, dg_UnknownAge, GetSetupPath() & "UAGEGRID")
    End Sub
    ''' <summary>
    ''' Columns 0 to 7, eight values per row; IEGRID uses the same range.
    ''' </summary>
    Friend Shared Sub SaveSetup_USEXGRID(ByVal dg_UnknownSex As DataGrid)
        SaveCountGrid(0, 7, dg_UnknownSex, GetSetupPath() & "USEXGRID")
    End Sub

    ''' <summary>
    ''' Columns 1 to 4, four values per row, leaving out column 0; the male and female data grids
    ''' all use this range.
    ''' </summary>
    Friend Shared Sub SaveSetup_AMDGRID(ByVal dg_ActualMaleData As DataGrid)
        SaveCountGrid(1, 4, dg_ActualMaleData, GetSetupPath() & "AMDGRID")
    End Sub
    ''' <summary>
    ''' Uses CurrentScenario when no scenario is given.
    ''' </summary>
    Friend Shared Sub SaveSetup_MMDGRID(ByVal dg_ModelMaleData As DataGrid)
        SaveSetup_MMDGRID(dg_ModelMaleData, CurrentScenario)
    End Sub
    Friend Shared Sub SaveSetup_MMDGRID(ByVal dg_ModelMaleData As DataGrid, ByVal str_Scen As String)
        ' Passes the scenario name to GetSetupPath, so the model male grid is saved per scenario
        ' while the actual male grid is not.
        SaveCountGrid(1, 4, dg_ModelMaleData, GetSetupPath(str_Scen) & "MMDGRID")
    End Sub
    Friend Shared Sub SaveSetup_AFDGRID(ByVal dg_ActualFemaleData As DataGrid)
        SaveCountGrid(1, 4, dg_ActualFemaleData, GetSetupPath() & "AFDGRID")
    End Sub
    Friend Shared Sub SaveSetup_MFDGRID(ByVal dg_ModelFemaleData As DataGrid)
        SaveSetup_MFDGRID(dg_ModelFemaleData, CurrentScenario)
    End Sub
    Friend Shared Sub SaveSetup_MFDGRID(ByVal dg_ModelFemaleData As DataGrid, ByVal str_Scen As String)
        SaveCountGrid(1, 4, dg_ModelFemaleData, GetSetupPath(str_Scen) & "MFDGRID")
    End Sub
    ''' <summary>
    ''' Columns 0 to 2, three values per row; the model offspring grid below saves only columns 0
    ''' and 1.
    ''' </summary>
    Friend Shared Sub SaveSetup_AODGRID(ByVal dg_ActualOffspring As DataGrid)
        SaveCountGrid(0, 2, dg_ActualOffspring, GetSetupPath() & "AODGRID")
    End Sub
    Friend Shared Sub SaveSetup_MODGRID(ByVal dg_ModelOffspring As DataGrid)
        SaveCountGrid(0, 1, dg_ModelOffspring, GetSetupPath() & "MODGRID")
    End Sub
    ''' <summary>
    ''' Columns 0 to 4, five values per row.
    ''' </summary>
    Friend Shared Sub SaveSetup_BSRGRID(ByVal dg_ActualBSR As DataGrid)
        SaveCountGrid(0, 4, dg_ActualBSR, GetSetupPath() & "BSRGRID")
    End Sub
    Friend Shared Sub SaveSetup_IEGRID(ByVal dg_ImportExport As DataGrid)
        SaveCountGrid(0, 7, dg_ImportExport, GetSetupPath() & "IEGRID")
    End Sub
    Friend Shared Sub SaveSetup_CATGRID(ByVal dg_Catastrophes As DataGrid)
        SaveCountGrid(0, 8, dg_Catastrophes, GetSetupPath() & "CATGRID")
    End Sub
    Friend Shared Sub SaveSetup_ICEGRID(ByVal dg_Inbreeding As DataGrid)
        SaveCountGrid(0, 8, dg_Inbreeding, GetSetupPath() & "ICEGRID")
    End Sub
#End Region
#Region "NotesForm"
    ''' <summary>
    ''' Saves a note under the notes folder. When IsFieldEmpty reports the note empty, the file is
    ''' deleted instead, so an emptied note leaves no file behind rather than a blank one.
    ''' </summary>
    Friend Shared Sub SaveNotes(ByVal str_File As String, ByVal str_Note As String)
        Dim str_FullPath As String = GetNotesPath() & str_File
        If IsFieldEmpty(str_Note) Then
            File.Delete(str_FullPath)
        Else
            SaveString(str_Note, str_FullPath)
        End If
    End Sub
#End Region
#Region "DeterministicModel"
    ''' <summary>
    ''' Stores lambda as one line using CStr, which follows the current culture's number format.
    ''' </summary>
    Friend Shared Sub SaveDeterministic_DET_STATS(ByVal dbl_Lambda As Double)
        Dim str_FullPath As String = GetDeterministicPath() & "DET_STATS"
        SaveString(CStr(dbl_Lambda), str_FullPath)
    End Sub
    ''' <summary>
    ''' Each deterministic series is passed to Serialize under its own file name; no CSV copy is
    ''' written for these.
    ''' </summary>
    Friend Shared Sub SaveDeterministic_DET_MALE_N(ByVal DR As DeterministicResults)
        Dim str_FullPath As String = GetDeterministicPath() & "DET_MALE_N"
        Serialize(DR.g_al_DetMaleN, str_FullPath)
    End Sub
    Friend Shared Sub SaveDeterministic_DET_FEMALE_N(ByVal DR As DeterministicResults)
        Dim str_FullPath As String = GetDeterministicPath() & "DET_FEMALE_N"
        Serialize(DR.g_al_DetFemaleN, str_FullPath)
    End Sub
    Friend Shared Sub SaveDeterministic_DET_BIRTHS(ByVal DR As DeterministicResults)
        Dim str_FullPath As String = GetDeterministicPath() & "DET_BIRTHS"
        Serialize(DR.g_al_DetBirths, str_FullPath)
    End Sub
    Friend Shared Sub SaveDeterministic_DET_MALE_DEATHS(ByVal DR As DeterministicResults)
        Dim str_FullPath As String = GetDeterministicPath() & "DET_MALE_DEATHS"
        Serialize(DR.g_al_DetMaleDeaths, str_FullPath)
    End Sub
    Friend Shared Sub SaveDeterministic_DET_FEMALE_DEATHS(ByVal DR As DeterministicResults)
        Dim str_FullPath As String = GetDeterministicPath() & "DET_FEMALE_DEATHS"
        Serialize(DR.g_al_DetFemaleDeaths, str_FullPath)
    End Sub
#End Region
#Region "StochasticModel"
    ''' <summary>
    ''' Writes eight lines in this order: mean and standard deviation of lambda, extinction
    ''' proportion, median and minimum, then TPS proportion, median and minimum.
    ''' </summary>
    Friend Shared Sub SaveStochastic_DEM_STATS(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "DEM_STATS"
        File.Delete(str_FullPath)
        Dim writer As StreamWriter = File.AppendText(str_FullPath)
        writer.WriteLine(SR.g_dbl_MeanLamba)
        writer.WriteLine(SR.g_dbl_StdLamba)
        writer.WriteLine(SR.g_dbl_ExtinctProportion)
        writer.WriteLine(SR.g_dbl_ExtinctMedian)
        writer.WriteLine(SR.g_i_ExtinctMin)
        writer.WriteLine(SR.g_dbl_TPSProportion)
        writer.WriteLine(SR.g_dbl_TPSMedian)
        writer.WriteLine(SR.g_i_TPSMin)
        writer.Flush()
        writer.Close()
    End Sub
    ''' <summary>
    ''' Writes three lines: GD proportion, GD median and GD minimum.
    ''' </summary>
    Friend Shared Sub SaveStochastic_GEN_STATS(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "GEN_STATS"
        File.Delete(str_FullPath)
        Dim writer As StreamWriter = File.AppendText(str_FullPath)
        writer.WriteLine(SR.g_dbl_GDProportion)
        writer.WriteLine(SR.g_dbl_GDMedian)
        writer.WriteLine(SR.g_i_GDMin)
        writer.Flush()
        writer.Close()
    End Sub
    ''' <summary>
    ''' Saves only a CSV, TOTAL_N.csv, built from ArrayFunctions.Addition of the raw male and female
    ''' matrices; no serialized mean is written for the total.
    ''' </summary>
    Friend Shared Sub SaveStochastic_TOTAL_N(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "TOTAL_N"
        SaveMatrixAsCsv(ArrayFunctions.Addition(SR.g_a_RawMaleN, SR.g_a_RawFemaleN), str_FullPath)
    End Sub
    ''' <summary>
    ''' Two files share the base name: the mean series is serialized to MALE_N, and the raw matrix
    ''' is written to MALE_N.csv. The other per-measure saves below follow the same pattern.
    ''' </summary>
    Friend Shared Sub SaveStochastic_MALE_N(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "MALE_N"
        Serialize(SR.g_al_MeanMaleN, str_FullPath)
        SaveMatrixAsCsv(SR.g_a_RawMaleN, str_FullPath)
    End Sub
    Friend Shared Sub SaveStochastic_FEMALE_N(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "FEMALE_N"
        Serialize(SR.g_al_MeanFemaleN, str_FullPath)
        SaveMatrixAsCsv(SR.g_a_RawFemaleN, str_FullPath)
    End Sub
    Friend Shared Sub SaveStochastic_BIRTHS(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "BIRTHS"
        Serialize(SR.g_al_MeanBirths, str_FullPath)
        SaveMatrixAsCsv(SR.g_a_RawBirths, str_FullPath)
    End Sub
    ''' <summary>
    ''' Like TOTAL_N, only a CSV is produced, from the male and female raw death matrices passed
    ''' through ArrayFunctions.Addition.
    ''' </summary>
    Friend Shared Sub SaveStochastic_TOTAL_DEATHS(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "TOTAL_DEATHS"
        SaveMatrixAsCsv(ArrayFunctions.Addition(SR.g_a_RawMaleDeaths, SR.g_a_RawFemaleDeaths), str_FullPath)
    End Sub
    Friend Shared Sub SaveStochastic_MALE_DEATHS(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "MALE_DEATHS"
        Serialize(SR.g_al_MeanMaleDeaths, str_FullPath)
        SaveMatrixAsCsv(SR.g_a_RawMaleDeaths, str_FullPath)
    End Sub
    Friend Shared Sub SaveStochastic_FEMALE_DEATHS(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "FEMALE_DEATHS"
        Serialize(SR.g_al_MeanFemaleDeaths, str_FullPath)
        SaveMatrixAsCsv(SR.g_a_RawFemaleDeaths, str_FullPath)
    End Sub
    Friend Shared Sub SaveStochastic_GD(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "GD"
        Serialize(SR.g_al_MeanGD, str_FullPath)
        SaveMatrixAsCsv(SR.g_a_RawGD, str_FullPath)
    End Sub
    Friend Shared Sub SaveStochastic_KI(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "KI"
        Serialize(SR.g_al_MeanKI, str_FullPath)
        SaveMatrixAsCsv(SR.g_a_RawKI, str_FullPath)
    End Sub
    Friend Shared Sub SaveStochastic_ICE(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "ICE"
        Serialize(SR.g_al_MeanICE, str_FullPath)
        SaveMatrixAsCsv(SR.g_a_RawICE, str_FullPath)
    End Sub
    Friend Shared Sub SaveStochastic_PAIRS(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "PAIRS"
        Serialize(SR.g_al_MeanPairs, str_FullPath)
        SaveMatrixAsCsv(SR.g_a_RawPairs, str_FullPath)
    End Sub
    Friend Shared Sub SaveStochastic_IMPORTS(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "IMPORTS"
        Serialize(SR.g_al_MeanImports, str_FullPath)
        SaveMatrixAsCsv(SR.g_a_RawImports, str_FullPath)
    End Sub
    Friend Shared Sub SaveStochastic_EXPORTS(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "EXPORTS"
        Serialize(SR.g_al_MeanExports, str_FullPath)
        SaveMatrixAsCsv(SR.g_a_RawExports, str_FullPath)
    End Sub
    Friend Shared Sub SaveStochastic_CATASTROPHES(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "CATASTROPHES"
        Serialize(SR.g_al_MeanCatastrophes, str_FullPath)
        SaveMatrixAsCsv(SR.g_a_RawCatastrophes, str_FullPath)
    End Sub
    ''' <summary>
    ''' The standard deviation series are only serialized; none of them gets a CSV file.
    ''' </summary>
    Friend Shared Sub SaveStochastic_SD_TOTAL_N(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "SD_TOTAL_N"
        Serialize(SR.g_al_SDTotalN, str_FullPath)
    End Sub
    Friend Shared Sub SaveStochastic_SD_MALE_N(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "SD_MALE_N"
        Serialize(SR.g_al_SDMaleN, str_FullPath)
    End Sub
    Friend Shared Sub SaveStochastic_SD_FEMALE_N(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "SD_FEMALE_N"
        Serialize(SR.g_al_SDFemaleN, str_FullPath)
    End Sub
    Friend Shared Sub SaveStochastic_SD_GD(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "SD_GD"
        Serialize(SR.g_al_SDGD, str_FullPath)
    End Sub
    Friend Shared Sub SaveStochastic_SD_KI(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "SD_KI"
        Serialize(SR.g_al_SDKI, str_FullPath)
    End Sub
    Friend Shared Sub SaveStochastic_SD_ICE(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "SD_ICE"
        Serialize(SR.g_al_SDICE, str_FullPath)
    End Sub
    ''' <summary>
    ''' The age pyramid arrays are serialized whole, with no CSV copy.
    ''' </summary>
    Friend Shared Sub SaveStochastic_MALE_AGEP(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "MALE_AGEP"
        Serialize(SR.g_a_MaleAgePyramid, str_FullPath)
    End Sub
    Friend Shared Sub SaveStochastic_FEMALE_AGEP(ByVal SR As StochasticResults)
        Dim str_FullPath As String = GetStochasticPath() & "FEMALE_AGEP"
        Serialize(SR.g_a_FemaleAgePyramid, str_FullPath)
    End Sub

#End Region
#Region "RiskModel"
    ''' <summary>
    ''' The suffix is appended to the name, so suffix 3 writes the file "RISK3" and each suffix gets
    ''' a separate file.
    ''' </summary>
    Friend Shared Sub SaveRisk_RISK(ByVal i_Suffix As Integer, ByVal str_RiskString As String)
        Dim str_FullPath As String = GetRiskPath() & "RISK" & i_Suffix
        SaveString(str_RiskString, str_FullPath)
    End Sub
    ''' <summary>
    ''' Uses the column range 2 to 2, so only column 2 is saved, one value per row after the count
    ''' line.
    ''' </summary>
    Friend Shared Sub SaveRisk_RISKSCORES(ByVal dg_RiskResults As DataGrid)
        SaveCountGrid(2, 2, dg_RiskResults, GetRiskPath() & "RISKSCORES")
    End Sub
#End Region
#Region "Resilience"
    ''' <summary>
    ''' Reads the cell at row 0, column i_Suffix and saves it to a file named with the same suffix;
    ''' for example, suffix 2 saves cell (0, 2) to "RESILIENCE2".
    ''' </summary>
    Friend Shared Sub SaveResilience_RESILIENCE(ByVal i_Suffix As Integer, ByVal dg_ResilienceResults As DataGrid)
        SaveString(SafeString(dg_ResilienceResults.Item(0, i_Suffix)), GetResiliencePath() & "RESILIENCE" & i_Suffix)
    End Sub
#End Region
#Region "SRAP"
    ''' <summary>
    ''' These saves add a subfolder ("Setup" or "Results") inside the file name literal, placed
    ''' directly after GetProjectPath's result.
    ''' </summary>
    Friend Shared Sub SaveSRAP_ITERATIONS(ByVal str_Iterations As String)
        SaveString(str_Iterations, GetProjectPath() & "Setup\ITERATIONS")
    End Sub
    Friend Shared Sub SaveSRAP_PROJECTS(ByVal al_Projects As ArrayList)
        SaveArrayList(al_Projects, GetProjectPath() & "Setup\PROJECTS")
    End Sub
    Friend Shared Sub SaveSRAP_RISKREPORTGRID(ByVal i_Projects As Integer, ByVal dg_RiskReport As DataGrid)
        ' Saves columns 0 to 6, seven values per row, to the project's Results folder.
        SaveCountGrid(0, 6, dg_RiskReport, GetProjectPath() & "Results\RISKREPORTGRID")
    End Sub
#End Region
End Class
