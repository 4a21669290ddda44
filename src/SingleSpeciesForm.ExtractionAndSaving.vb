' Gathers a studbook extraction's settings from the form, runs a StudbookImporter through its
' reading and analysis steps, and fills and saves the result grids; SaveAll later writes the
' edited model and living-population data back. The Extract methods return True to abort and False
' to go on, so a caller can stop at the first refused input or cancelled file dialog. The
' StudbookImporter parameter carries the dates, institution lists and tallies from one step to the
' next, while the at-risk, id, sex and mean kinship lists live on SD and are shared by the
' extraction and save paths. The save path applies unknown-age and unknown-sex edits to those
' shared lists before mean kinship is recalculated and anything is stored.
Imports System.Math

Partial Friend NotInheritable Class SingleSpeciesForm
    Inherits System.Windows.Forms.Form
    Implements IGraph, IProgressBar

#Region "Extract Studbook"

    ''' <summary>
    ''' Reads the fecundity, mortality and analysis windows into SI and hands back the three
    ''' institution choices. Returns True, after a message, when a date or a choice is refused.
    ''' </summary>
    Private Function ExtractGetInput(ByVal SI As StudbookImporter, ByRef str_FecInst As String, ByRef str_MortInst As String, ByRef str_AnalysisInst As String) As Boolean
        ' The five dates are parsed in this order and the first refused one ends the check, so
        ' later fields are not looked at; ExtractGetDate has already shown the message.
        If ExtractGetDate("fecundity start", tbx_FecStartDateMo, tbx_FecStartDateDay, tbx_FecStartDateYear, SI.g_dte_FecStartDate) Then Return True
        If ExtractGetDate("fecundity end", tbx_FecEndDateMo, tbx_FecEndDateDay, tbx_FecEndDateYear, SI.g_dte_FecEndDate) Then Return True
        If ExtractGetDate("mortality start", tbx_MortStartDateMo, tbx_MortStartDateDay, tbx_MortStartDateYear, SI.g_dte_MortStartDate) Then Return True
        If ExtractGetDate("mortality end", tbx_MortEndDateMonth, tbx_MortEndDateDay, tbx_MortEndDateYear, SI.g_dte_MortEndDate) Then Return True
        If ExtractGetDate("analysis", tbx_AnalysisDateMo, tbx_AnalysisDateDay, tbx_AnalysisDateYear, SI.g_dte_AnalysisDate) Then Return True
        ' Only an end before its start is refused; equal dates pass and give a one-day window. The
        ' analysis date has no range check against either window.
        If SI.g_dte_FecEndDate < SI.g_dte_FecStartDate Then
            MsgExc("Studbook Extraction", Messages.DateAfterDate("fecundity end", "fecundity start"))
            Return True
        End If
        If SI.g_dte_MortEndDate < SI.g_dte_MortStartDate Then
            MsgExc("Studbook Extraction", Messages.DateAfterDate("mortality end", "mortality start"))
            Return True
        End If
        ' These ByRef outputs are written before the blank check below, so the caller's variables
        ' hold the combo texts even when True is returned.
        str_FecInst = cmbx_FecInstitution.Text
        str_MortInst = cmbx_MortInstitution.Text
        str_AnalysisInst = cmbx_AnalysisInstitution.Text
        ' Or evaluates all three tests; one blank combo is enough to refuse.
        If str_FecInst = "" Or str_MortInst = "" Or str_AnalysisInst = "" Then
            MsgExc("Studbook Extraction", Messages.SelectField("the institutions for each window"))
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Builds a Date from three text boxes and returns True after a message when CInt fails on
    ''' non-numeric text or the Date constructor rejects the parts, e.g. month 13 or day 30 in
    ''' February.
    ''' </summary>
    Private Function ExtractGetDate(ByVal str_Description As String, ByVal tbx_Mo As TextBox, ByVal tbx_Day As TextBox, ByVal tbx_Year As TextBox, ByRef dte_Date As Date) As Boolean
        Try
            ' Year, month and day order matches the Date constructor, not the order of the
            ' parameters.
            dte_Date = New Date(CInt(tbx_Year.Text), CInt(tbx_Mo.Text), CInt(tbx_Day.Text))
        Catch ex As Exception
            MsgExc("Studbook Extraction", Messages.ValidField(str_Description & " date"))
            Return True
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Asks for the master file and then the moves file with the same dialog, changing filter and
    ''' title between them; cancelling either returns True and leaves the later outputs untouched.
    ''' </summary>
    Private Function ExtractGetMasterMoves(ByRef str_MasterFullPath As String, ByRef str_MovesFullPath As String, ByRef str_StudbookName As String) As Boolean
        MsgInf("Studbook Extraction", "Please prepare to open the Master file.")
        ofd_Extraction.Filter = "Master File (*.dbf)|*.dbf"
        ofd_Extraction.Title = "Please choose your species' master file from within its studbook folder."
        If ofd_Extraction.ShowDialog <> DialogResult.OK Then Return True
        str_MasterFullPath = ofd_Extraction.FileName

        MsgInf("Studbook Extraction", "Please prepare to open the Moves file.")
        ofd_Extraction.Filter = "Moves File (*.dbf)|*.dbf"
        ofd_Extraction.Title = "Please choose your species' moves file from within its studbook folder."
        If ofd_Extraction.ShowDialog <> DialogResult.OK Then Return True
        str_MovesFullPath = ofd_Extraction.FileName

        ' The studbook name is the name of the folder holding the master file: a path ending in
        ' Okapi\master.dbf gives "Okapi".
        str_StudbookName = System.IO.Path.GetFileName(System.IO.Path.GetDirectoryName(str_MasterFullPath))

        Return False
    End Function

    ''' <summary>
    ''' Prompts for a FED file only when the institution choice is the FED option; for any other
    ''' choice the path stays as passed in and False is returned.
    ''' </summary>
    Private Function ExtractGetFedFullPath(ByVal str_Description As String, ByVal str_Inst As String, ByRef str_FedFullPath As String) As Boolean
        If str_Inst = "Institutions Within a FED File" Then
            MsgInf("Studbook Extraction", "Please prepare to open the FED file for the " & str_Description & ".")
            ofd_Extraction.Filter = "FED File (*.fed)|*.fed"
            ofd_Extraction.Title = "Please choose your FED file."
            If ofd_Extraction.ShowDialog <> DialogResult.OK Then Return True
            str_FedFullPath = ofd_Extraction.FileName
        End If

        Return False
    End Function

    ''' <summary>
    ''' Stores the three windows' date boxes and institution combos as entered, plus the studbook
    ''' name taken from the master file's folder.
    ''' </summary>
    Private Sub ExtractSaveWindow(ByVal str_StudbookName As String)
        SaveSetup_FEC(tbx_FecStartDateMo, tbx_FecStartDateDay, tbx_FecStartDateYear, tbx_FecEndDateMo, tbx_FecEndDateDay, tbx_FecEndDateYear, cmbx_FecInstitution)
        SaveSetup_MORT(tbx_MortStartDateMo, tbx_MortStartDateDay, tbx_MortStartDateYear, tbx_MortEndDateMonth, tbx_MortEndDateDay, tbx_MortEndDateYear, cmbx_MortInstitution)
        SaveSetup_ANALYSIS(tbx_AnalysisDateMo, tbx_AnalysisDateDay, tbx_AnalysisDateYear, cmbx_AnalysisInstitution)
        SaveSetup_STUDBOOK(str_StudbookName)
    End Sub

    ''' <summary>
    ''' Reads the studbook files into the importer, saves the id, pedigree and sex lists, then fills
    ''' each window's institution list.
    ''' </summary>
    Private Sub ExtractExtract(ByVal str_MasterFullPath As String, ByVal str_MovesFullPath As String, _
                               ByVal str_FecInst As String, ByVal str_FecFedFullPath As String, _
                               ByVal str_MortInst As String, ByVal str_MortFedFullPath As String, _
                               ByVal str_AnalysisInst As String, ByVal str_AnalysisFedFullPath As String, _
                               ByVal SI As StudbookImporter)

        ' The master file is read three times, first for the main records and then for sires and
        ' dams, before the moves file; the Save calls that follow store what these reads produced.
        MasterReader.Read(str_MasterFullPath, Me, SI)
        MasterReader.ReadSire(str_MasterFullPath, Me, SI)
        MasterReader.ReadDam(str_MasterFullPath, Me, SI)
        MovesReader.Read(str_MovesFullPath, Me, SI)
        SaveSetup_GENID()
        SaveSetup_GENSIRE()
        SaveSetup_GENDAM()
        SaveSetup_IDLIST()
        SaveSetup_SEXINDEX()
        SaveSetup_UIDLIST()
        SaveSetup_USEXINDEX()

        ' Each window's list gets either one fixed code appended or the institutions read from its
        ' FED file; Add appends, so anything already in the list stays.
        If str_FecInst = "N. American Institutions" Then
            SI.g_al_FecInst.Add(31)
        ElseIf str_FecInst = "All Institutions" Then
            SI.g_al_FecInst.Add(7777777)
        Else
            FedReader.Read(str_FecFedFullPath, Me, SI.g_al_FecInst)
        End If

        If str_MortInst = "N. American Institutions" Then
            SI.g_al_MortInst.Add(31)
        ElseIf str_MortInst = "All Institutions" Then
            SI.g_al_MortInst.Add(7777777)
        Else
            FedReader.Read(str_MortFedFullPath, Me, SI.g_al_MortInst)
        End If

        If str_AnalysisInst = "N. American Institutions" Then
            SI.g_al_AnalysisInst.Add(31)
        ElseIf str_AnalysisInst = "All Institutions" Then
            SI.g_al_AnalysisInst.Add(7777777)
        Else
            FedReader.Read(str_AnalysisFedFullPath, Me, SI.g_al_AnalysisInst)
        End If

    End Sub

    ''' <summary>
    ''' The unknown-age at-risk step runs first, then at-risk individuals are assessed on the single
    ''' day of the analysis date, passed as both start and end.
    ''' </summary>
    Private Sub ExtractAnalysisWindow(ByVal SI As StudbookImporter)
        SI.UAtRiskAssesor()
        ' The tally flag is on only around this one RiskAssesor call and is cleared right after,
        ' so the mortality and fecundity calls run with it off.
        SI.g_bool_IDTally = True
        SI.RiskAssesor(SI.g_dte_AnalysisDate, SI.g_dte_AnalysisDate, SI.g_al_AnalysisInst)
        SI.g_bool_IDTally = False
        SaveSetup_ARMI()
        SaveSetup_ARMIAGE()
        SaveSetup_ARMINST()
        SaveSetup_ARFI()
        SaveSetup_ARFIAGE()
        SaveSetup_ARFINST()
    End Sub

    ''' <summary>
    ''' Returns True, stopping the genetics steps, when KICalculator returns True; otherwise the
    ''' genetic matrix and projection run and their results are saved.
    ''' </summary>
    Private Function ExtractGenetics(ByVal SI As StudbookImporter) As Boolean
        If SI.KICalculator Then Return True
        SD.GeneticMatrixCreator()
        SI.GeneticNavigatorProjector()
        SaveSetup_GENKI()
        SaveSetup_GENMATRIX()
        SaveSetup_GENICE()
        Return False
    End Function

    ''' <summary>
    ''' Builds age-specific mortality (qx) per sex: deaths are tallied, at-risk counts are taken
    ''' over the mortality window and its institutions, and QxAssmilator combines each sex's deaths
    ''' with its at-risk tally.
    ''' </summary>
    Private Sub ExtractMortalityWindow(ByVal SI As StudbookImporter, ByRef al_AtRiskMaleQx As ArrayList, ByRef al_AtRiskFemaleQx As ArrayList)
        SI.DeathTally()
        ' The unknown-sex death and at-risk lists are passed with the male list and again with the
        ' female list, so both sexes take in the unknown-sex entries before qx is formed.
        SI.UniversialUnknownAssmilator(SI.g_al_DeadUnknownSex_Age, SI.g_al_DeadMales_Age)
        SI.UniversialUnknownAssmilator(SI.g_al_DeadUnknownSex_Age, SI.g_al_DeadFemales_Age)
        SI.RiskAssesor(SI.g_dte_MortStartDate, SI.g_dte_MortEndDate, SI.g_al_MortInst)
        SI.UniversialUnknownAssmilator(SI.g_al_AtRiskUnknownTally, SI.g_al_AtRiskMaleTally)
        SI.UniversialUnknownAssmilator(SI.g_al_AtRiskUnknownTally, SI.g_al_AtRiskFemaleTally)
        SI.QxAssmilator(SI.g_al_DeadMales_Age, SI.g_al_AtRiskMaleTally, SI.g_al_MaleQx)
        SI.QxAssmilator(SI.g_al_DeadFemales_Age, SI.g_al_AtRiskFemaleTally, SI.g_al_FemaleQx)
        ' ArrayList.Clone makes a shallow copy, so the fecundity window's RiskAssesor run, which
        ' reuses these tally fields, cannot change the copy's element list.
        al_AtRiskMaleQx = SI.g_al_AtRiskMaleTally.Clone
        al_AtRiskFemaleQx = SI.g_al_AtRiskFemaleTally.Clone
        ' The largest age class per sex is the larger of the current and historic counts, and
        ' later sizes the male and female data grids.
        SI.g_i_LargestMaleAgeClass = Math.Max(SI.g_i_CurrentMaleAgeClasses, SI.g_i_HistoricMaleAgeClass)
        SI.g_i_LargestFemaleAgeClass = Math.Max(SI.g_i_CurrentFemaleAgeClasses, SI.g_i_HistoricFemaleAgeClass)
    End Sub

    ''' <summary>
    ''' Re-runs the at-risk assessment over the fecundity window, derives breeding probabilities per
    ''' sex, saves a note on which offspring were counted, and saves the number of distinct pairs
    ''' within one mean generation before the analysis date.
    ''' </summary>
    Private Sub ExtractFecundityWindow(ByVal SI As StudbookImporter, ByRef al_MaleBred As ArrayList, ByRef al_FemalePBreed As ArrayList, ByRef al_AtRiskFemaleBreed As ArrayList)

        SI.RiskAssesor(SI.g_dte_FecStartDate, SI.g_dte_FecEndDate, SI.g_al_FecInst)
        SI.UniversialUnknownAssmilator(SI.g_al_AtRiskUnknownTally, SI.g_al_AtRiskMaleTally)
        SI.UniversialUnknownAssmilator(SI.g_al_AtRiskUnknownTally, SI.g_al_AtRiskFemaleTally)
        ' The female at-risk tally is copied before FemaleProbBreeding uses it; the copy is handed
        ' back to fill the female grid's fourth column.
        al_AtRiskFemaleBreed = SI.g_al_AtRiskFemaleTally.Clone
        al_MaleBred = SI.MaleProbBreeding
        al_FemalePBreed = SI.FemaleProbBreeding(al_AtRiskFemaleBreed)

        Dim span As TimeSpan
        Dim days As Double
        Dim years As Double
        Dim dte_GenerationStart As DateTime
        Dim i_DistinctPairs As Integer
        Dim int_KnownDamFemaleOffspring As Integer = 0
        Dim int_UnknownAgeDam As Integer = 0
        Dim int_UnknownAgeOffspring As Integer = 0
        Dim int_UnknownDamFemaleOffspring As Integer = 0

        ' The four counts arrive through ByRef arguments and are written into the note saved under
        ' FEMALE_NOTES.
        SI.FemaleOffspringCounts(int_KnownDamFemaleOffspring, int_UnknownAgeDam, int_UnknownDamFemaleOffspring, int_UnknownAgeOffspring)
        Dim str_Notes As String = "The probability of breeding rates are based on " & int_KnownDamFemaleOffspring & " offspring with known births and known age dams." _
        & vbCrLf & "Excluded from analysis were:" _
        & vbCrLf & "Number of offspring with known births in fecundity window and unknown age dam = " & int_UnknownAgeDam _
        & vbCrLf & "Number of offspring with known births in fecundity window and unknown dam = " & int_UnknownDamFemaleOffspring _
        & vbCrLf & "Number of offspring with unknown births and known dam = " & int_UnknownAgeOffspring
        SaveNotes("FEMALE_NOTES", str_Notes)

        ' Generation length in years becomes whole days: at a DaysInYear of 365.25, 10 years gives
        ' 3652.5 days, and Math.Round's default round-to-even makes that 3652.
        years = SI.MeanGenerationLength
        days = years * DateFunctions.DaysInYear
        span = New TimeSpan(CInt(Math.Round(days)), 0, 0, 0)
        dte_GenerationStart = SI.g_dte_AnalysisDate.Subtract(span)
        ' Pairs are counted from one generation length before the analysis date up to the analysis
        ' date.
        i_DistinctPairs = SI.DistinctPairs(dte_GenerationStart, SI.g_dte_AnalysisDate)
        SaveSetup_RISK(i_DistinctPairs, years)
    End Sub

    ''' <summary>
    ''' Pairs each error sire with the offspring at the same index, then does the same for dams; the
    ''' offspring lists must have at least as many entries as the matching parent lists.
    ''' </summary>
    Private Sub ExtractReportErrors(ByVal SI As StudbookImporter)
        Dim errmsg As String = ""
        Dim f As Integer
        For f = 0 To SI.g_al_ErrorSire.Count - 1
            errmsg = errmsg & "Sire:" & SI.g_al_ErrorSire.Item(f) & " Offspring:" & SI.g_al_ErrorSireOffspring.Item(f) & vbCrLf
        Next
        For f = 0 To SI.g_al_ErrorDam.Count - 1
            errmsg = errmsg & "Dam:" & SI.g_al_ErrorDam.Item(f) & " Offspring:" & SI.g_al_ErrorDamOffspring.Item(f) & vbCrLf
        Next
        MsgExc("Studbook Extraction", "Please correct the errors that occured in the studbook in which a Sire or Dam was born after its offspring." & vbCrLf & errmsg)
    End Sub

    ''' <summary>
    ''' Builds the included, unknown-age, unknown-sex and excluded grids from the at-risk lists.
    ''' </summary>
    Private Sub ExtractLivingPopulation(ByVal SI As StudbookImporter)
        ' The N=0 notice is informational only; the grids are still built, with a count of zero.
        If (SD.g_al_AtRiskMaleIds.Count + SD.g_al_AtRiskFemaleIds.Count) = 0 Then MsgInf("Studbook Extraction", "The analysis date occurred during a period of N=0." & vbCrLf & "Please re-extract or include excluded specimens.")

        ' Each _Create call gets the row count minus one, so an empty list passes -1.
        dg_Included_Create(SD.g_al_AtRiskMaleIds.Count + SD.g_al_AtRiskFemaleIds.Count - 1)
        dg_Included_Update()
        dg_UnknownAge_Create(SI.g_al_UAtRisk.Count - 1)
        dg_UnknownAge_Update(SI)
        InstFiller(SI.g_al_UAtRisk, SI.g_al_UInst, 6, dg_UnknownAge)
        dg_UnknownSex_Create(SI.g_al_AtRiskUnknownSexIds.Count - 1)
        dg_UnknownSex_Update(SI)
        InstFiller(SI.g_al_AtRiskUnknownSexIds, SI.g_al_AtRiskUnknownSexInst, 5, dg_UnknownSex)

        ' The excluded grid is the unknown-age rows followed by the unknown-sex rows, both copied
        ' into these eight parallel lists.
        Dim al_ID As New ArrayList
        Dim al_Sex As New ArrayList, al_Age As New ArrayList, al_Birth As New ArrayList, al_Death As New ArrayList, al_Assessment As New ArrayList, al_Dam As New ArrayList, al_Notes As New ArrayList
        dg_UnknownAge_Copy(al_ID, al_Sex, al_Age, al_Birth, al_Death, al_Assessment, al_Dam, al_Notes)
        dg_UnknownSex_Copy(al_ID, al_Sex, al_Age, al_Birth, al_Death, al_Assessment, al_Dam, al_Notes)

        dg_Excluded_Create(al_ID.Count - 1)
        dg_Excluded_Update(al_ID, al_Sex, al_Age, al_Birth, al_Death, al_Assessment, al_Dam, al_Notes)
    End Sub

    ''' <summary>
    ''' Fills four columns per sex up to the largest age class: qx, mortality at-risk counts,
    ''' breeding values, and the breeding at-risk counts.
    ''' </summary>
    Private Sub ExtractMaleFemaleData(ByVal al_AtRiskMaleQx As ArrayList, ByVal al_AtRiskFemaleQx As ArrayList, ByVal al_MaleBred As ArrayList, ByVal al_FemalePBreed As ArrayList, ByVal al_AtRiskFemaleBreed As ArrayList, ByVal SI As StudbookImporter)
        dg_ActualMaleData_Create(SI.g_i_LargestMaleAgeClass)
        QxFiller(SI.g_i_LargestMaleAgeClass, SI.g_al_MaleQx, 1, dg_ActualMaleData)
        AtRiskFiller(SI.g_i_LargestMaleAgeClass, al_AtRiskMaleQx, 2, dg_ActualMaleData)
        ReproductiveFiller(SI.g_i_LargestMaleAgeClass, al_MaleBred, 3, dg_ActualMaleData)
        ' The male fourth column is filled from al_MaleBred, while the female one uses the
        ' separate fecundity at-risk copy.
        AtRiskFiller(SI.g_i_LargestMaleAgeClass, al_MaleBred, 4, dg_ActualMaleData)
        dg_ActualFemaleData_Create(SI.g_i_LargestFemaleAgeClass)
        QxFiller(SI.g_i_LargestFemaleAgeClass, SI.g_al_FemaleQx, 1, dg_ActualFemaleData)
        AtRiskFiller(SI.g_i_LargestFemaleAgeClass, al_AtRiskFemaleQx, 2, dg_ActualFemaleData)
        PBreedFiller(SI.g_i_LargestFemaleAgeClass, al_FemalePBreed, 3, dg_ActualFemaleData)
        AtRiskFiller(SI.g_i_LargestFemaleAgeClass, al_AtRiskFemaleBreed, 4, dg_ActualFemaleData)
        dg_ActualMaleData_Copy()
        dg_ActualFemaleData_Copy()
        SaveSetup_AMDGRID(dg_ActualMaleData)
        SaveSetup_AFDGRID(dg_ActualFemaleData)
    End Sub

    Private Sub ExtractOffspring(ByVal SI As StudbookImporter)
        dg_ActualOffspring_Create(SI.g_al_ANO_Totals.Count - 1)
        dg_ActualOffspring_Update(SI)
        dg_ActualOffspring_Copy()
        SaveSetup_AODGRID(dg_ActualOffspring)
    End Sub

    ''' <summary>
    ''' Counts births per calendar year of the fecundity window, split into male, female and unknown
    ''' sex, for the birth sex ratio grid.
    ''' </summary>
    Private Sub ExtractBirthSexRatio(ByVal SI As StudbookImporter)
        Dim female_Total(), male_Total(), unknown_Total() As Integer
        Dim year As Integer
        Dim al_Years As New ArrayList
        Dim i, d As Integer
        Dim str_MasterId As String
        Dim arrayid As Integer
        Dim loopdate As DateTime
        Dim sex As Integer

        ' One slot per calendar year the window touches, inclusive: a window from mid-year Y to
        ' early Y+2 gives three slots.
        For year = SI.g_dte_FecStartDate.Year To SI.g_dte_FecEndDate.Year
            al_Years.Add(year)
        Next

        ReDim male_Total(al_Years.Count - 1)
        ReDim female_Total(al_Years.Count - 1)
        ReDim unknown_Total(al_Years.Count - 1)
        For i = 0 To SD.g_al_IdList.Count - 1
            str_MasterId = SD.g_al_IdList(i)
            ' IndexOf returns the first match, so only the first transfer record for each id is
            ' checked; ids with none are skipped.
            arrayid = SI.g_al_TransferIdList.IndexOf(str_MasterId)
            If Not arrayid < 0 Then
                ' Records whose lost-to-follow-up or date-estimate entry is "U" are left out.
                If Not CStr(SI.g_al_LostToFollowUpList.Item(arrayid)) = "U" And Not CStr(SI.g_al_TDateEstList.Item(arrayid)) = "U" Then
                    loopdate = SI.g_al_TransDateList.Item(arrayid)
                    ' A birth counts only when the code is "AA", the date lies inside the window
                    ' inclusive, and InstPicker accepts the record for the fecundity institutions;
                    ' And evaluates all parts, so InstPicker runs even when an earlier test fails.
                    If CStr(SI.g_al_TransCodeList.Item(arrayid)) = "AA" And loopdate >= SI.g_dte_FecStartDate And loopdate <= SI.g_dte_FecEndDate And SI.InstPicker(arrayid, SI.g_al_FecInst) Then
                        ' The date is inside the window, so its year is always in al_Years and d
                        ' is never -1.
                        d = al_Years.IndexOf(loopdate.Year)
                        sex = SD.g_al_SexIndex(i)
                        ' Sex codes 1, 2 and 6 count as male and 0, 3 and 7 as female, the same
                        ' grouping used in the save methods; any other code counts as unknown.
                        Select Case sex
                            Case 1, 2, 6 : male_Total(d) += 1
                            Case 0, 3, 7 : female_Total(d) += 1
                            Case Else : unknown_Total(d) += 1
                        End Select
                    End If
                End If
            End If
        Next

        dg_ActualBSR_Create(al_Years.Count)
        dg_ActualBSR_Update(al_Years, male_Total, female_Total, unknown_Total)
        SaveSetup_BSRGRID(dg_ActualBSR)
    End Sub

    ''' <summary>
    ''' The stored age class counts and the years and iterations settings are read before anything
    ''' is saved, then compared with the new values. If any of them changed, the current
    ''' scenario's results are erased and reloaded.
    ''' </summary>
    Private Sub SaveAll()
        Dim cur_Previous As Cursor = Cursor
        Cursor = Cursors.WaitCursor

        ' These four values are read before the Save calls below overwrite them, so the check
        ' afterwards compares old against new.
        Dim int_MaleAgeClasses As Integer = LoadSetup_MMDGRID_MaxAgeClass()
        Dim int_FemaleAgeClasses As Integer = LoadSetup_MFDGRID_MaxAgeClass()
        Dim int_Years As Integer = 0, int_Iterations As Integer = 0
        LoadSetup_SETTINGS(int_Years, int_Iterations)

        ' The model parameters, data tables and living population are saved first; the included
        ' and excluded data are then loaded again and the pyramids and statistics are refreshed
        ' from them.
        SaveModelParameters()
        SaveDataTables()
        SaveLivingPopulation()

        LoadIncludedExcluded()
        UpdateAgePyramids()
        UpdatePopulationStatistics()

        ' Any change in either sex's largest age class, the years setting or the iterations
        ' setting erases and reloads the current scenario's results; Or evaluates all four tests.
        If Not int_MaleAgeClasses = GetLargestMaleAgeClass() _
            Or Not int_FemaleAgeClasses = GetLargestFemaleAgeClass() _
            Or Not int_Years = SafeInteger(dg_ModelSettings.Item(0, 1)) _
            Or Not int_Iterations = SafeInteger(dg_ModelSettings.Item(1, 1)) _
        Then
            EraseScenarioResults(CurrentScenario)
            LoadResults()
        End If

        Cursor = cur_Previous
    End Sub

    ''' <summary>
    ''' Option buttons are stored by their text, and the on/off choices are converted to strings by
    ''' BooleanToString.
    ''' </summary>
    Private Sub SaveModelParameters()
        SaveSetup_BIOLOGY(CalculateANO, tbx_ModelBSR, dg_SpeciesBiology)
        SaveSetup_SETTINGS(dg_ModelSettings)
        SaveSetup_OPTIONS(btn_MO_Genetics.Text, btn_MO_AP.Text, btn_MO_Stdev.Text, btn_MO_TPS.Text, btn_MO_GM.Text, btn_MO_IE.Text, btn_MO_Cat.Text, btn_MO_ICE.Text, _
            BooleanToString(IsON(btn_TPSYes)), BooleanToString(IsON(btn_GMYes)), BooleanToString(IsON(btn_IEYes)), BooleanToString(IsON(btn_CatYes)), BooleanToString(IsON(btn_ICEYes)))
        SaveSetup_TPSOPTIONS(tbx_TPS, BooleanToString(rbtn_TPSHard.Checked), BooleanToString(rbtn_TPSYears.Checked), BooleanToString(rbtn_TPSBirths.Checked), tbx_TPSYears, tbx_TPSBirths)
        SaveSetup_TPSBASIS(tbx_TPSBasis.Text)
        SaveSetup_GMOPTIONS(btn_GM_MK.Text, btn_GM_KI.Text, btn_GM_ICE.Text, btn_GM_PopMK.Text, tbx_GM_KI, tbx_GM_ICE)
        SaveSetup_IEGRID(dg_ImportExport)
        SaveSetup_CATGRID(dg_Catastrophes)
        SaveSetup_ICEGRID(dg_Inbreeding)
    End Sub

    Private Sub SaveDataTables()
        SaveSetup_MMDGRID(dg_ModelMaleData)
        SaveSetup_MFDGRID(dg_ModelFemaleData)
        SaveSetup_MODGRID(dg_ModelOffspring)
    End Sub

    ''' <summary>
    ''' The unknown-age and unknown-sex edits run first, so any list the mean kinship recalculation
    ''' reads already holds the changed ages and sexes; the mean kinship columns are then filled
    ''' (column 4 on included and excluded, 3 on the unknown grids) before the lists and grids are
    ''' saved.
    ''' </summary>
    Private Sub SaveLivingPopulation()
        SaveUnknownAge()
        SaveUnknownSex()
        MeanKinshipCalculator()
        MKFiller(4, dg_Included)
        MKFiller(4, dg_Excluded)
        MKFiller(3, dg_UnknownAge)
        MKFiller(3, dg_UnknownSex)
        SaveSetup_SEXINDEX()
        SaveSetup_USEXINDEX()
        SaveSetup_ARMI()
        SaveSetup_ARMIAGE()
        SaveSetup_ARMINST()
        SaveSetup_ARFI()
        SaveSetup_ARFIAGE()
        SaveSetup_ARFINST()
        SaveSetup_MKID()
        SaveSetup_MKSCORE()
        SaveSetup_MKPF()
        SaveSetup_MKF()
        SaveSetup_INCGRID(dg_Included)
        SaveSetup_EXCGRID(dg_Excluded)
        SaveSetup_UAGEGRID(dg_UnknownAge)
        SaveSetup_USEXGRID(dg_UnknownSex)
    End Sub

    ''' <summary>
    ''' Applies ages typed into column 5 of the unknown-age grid to the at-risk lists and pushes the
    ''' new age to the other grids.
    ''' </summary>
    Private Sub SaveUnknownAge()
        Dim dt_UnknownAge As DataTable = dg_UnknownAge.DataSource

        Dim i As Integer
        Dim str_Age As String
        Dim int_Age As Integer
        Dim str_MasterId As String, sex As String
        Dim int_Sex As Integer
        Dim RiskArrayPosition As Integer

        For i = 0 To dt_UnknownAge.Rows.Count - 1
            str_Age = SafeString(dg_UnknownAge.Item(i, 5))
            ' Rows with no age entered are skipped entirely, with no list or grid change.
            If IsFieldEmpty(str_Age) Then Continue For
            str_MasterId = SafeString(dg_UnknownAge.Item(i, 0))
            sex = SafeString(dg_UnknownAge.Item(i, 1))
            int_Sex = StudbookImporter.ReverseSexIndexer(sex)
            int_Age = SafeInteger(str_Age)
            ' The parsed integer is written back into the cell, replacing the typed text.
            dg_UnknownAge.Item(i, 5) = int_Age
            ' Individuals are looked up in the at-risk list of their own sex; those not found, or
            ' with any other sex code, change no list but still have the other grids refreshed
            ' below.
            Select Case int_Sex
                Case 1, 2, 6
                    RiskArrayPosition = SD.g_al_AtRiskMaleIds.IndexOf(str_MasterId)
                    If Not RiskArrayPosition < 0 Then
                        If Not CInt(SD.g_al_AtRiskMaleAge.Item(RiskArrayPosition)) = int_Age Then
                            ' An age above the largest age class only brings a notice; the age is
                            ' stored anyway.
                            If int_Age > GetLargestMaleAgeClass() Then MsgInf("Unknown Age Table", AgeClassExceedIndividual(True, str_MasterId))
                            SD.g_al_AtRiskMaleAge.Item(RiskArrayPosition) = int_Age
                            ' After the age changes, the age list is re-sorted with ids and
                            ' institutions carried along, keeping the three lists aligned by
                            ' index.
                            ReverseSortByDouble(SD.g_al_AtRiskMaleAge, New ArrayList() {SD.g_al_AtRiskMaleIds, SD.g_al_AtRiskMaleInst})
                        End If
                    End If
                Case 0, 3, 7
                    RiskArrayPosition = SD.g_al_AtRiskFemaleIds.IndexOf(str_MasterId)
                    If Not RiskArrayPosition < 0 Then
                        If Not CInt(SD.g_al_AtRiskFemaleAge.Item(RiskArrayPosition)) = int_Age Then
                            If int_Age > GetLargestFemaleAgeClass() Then MsgInf("Unknown Age Table", AgeClassExceedIndividual(False, str_MasterId))
                            SD.g_al_AtRiskFemaleAge.Item(RiskArrayPosition) = int_Age
                            ReverseSortByDouble(SD.g_al_AtRiskFemaleAge, New ArrayList() {SD.g_al_AtRiskFemaleIds, SD.g_al_AtRiskFemaleInst})
                        End If
                    End If
            End Select
            dg_Included_Refresh(str_MasterId, sex, CStr(int_Age))
            dg_Excluded_Refresh(str_MasterId, sex, CStr(int_Age))
            dg_UnknownSex_Refresh(str_MasterId, CStr(int_Age))
        Next
    End Sub

    ''' <summary>
    ''' For each unknown-sex row given a sex, moves the individual from the other sex's at-risk
    ''' lists into its new sex's lists, then records the new sex in the id sex index.
    ''' </summary>
    Private Sub SaveUnknownSex()
        Dim dt_UnknownSex As DataTable = dg_UnknownSex.DataSource

        Dim i As Integer
        Dim str_Sex As String, str_Age As String, str_MasterId As String, str_BreedingSeason As String
        Dim int_Sex, int_Age As Integer, i_IdIndex As Integer, i_UIdIndex As Integer
        Dim RiskArrayPosition As Integer

        For i = 0 To dt_UnknownSex.Rows.Count - 1
            str_Sex = SafeString(dg_UnknownSex.Item(i, 1))
            ' Rows still marked "UNK" are left as they are.
            If Not str_Sex = "UNK" Then
                str_MasterId = SafeString(dg_UnknownSex.Item(i, 0))
                int_Sex = StudbookImporter.ReverseSexIndexer(str_Sex)
                str_Age = SafeString(dg_UnknownSex.Item(i, 4))
                int_Age = SafeInteger(str_Age)
                str_BreedingSeason = SafeString(dg_UnknownSex.Item(i, 5))
                Select Case int_Sex
                    Case 1, 2, 6
                        ' A new male is searched for in the female lists: removing the same index
                        ' from all three female lists keeps them aligned before adding to the male
                        ' lists with the age and breeding season from columns 4 and 5. If the id
                        ' is not there, nothing moves.
                        RiskArrayPosition = SD.g_al_AtRiskFemaleIds.IndexOf(str_MasterId)
                        If Not RiskArrayPosition < 0 Then
                            SD.g_al_AtRiskFemaleIds.RemoveAt(RiskArrayPosition)
                            SD.g_al_AtRiskFemaleAge.RemoveAt(RiskArrayPosition)
                            SD.g_al_AtRiskFemaleInst.RemoveAt(RiskArrayPosition)
                            If int_Age > GetLargestMaleAgeClass() Then MsgInf("Unknown Sex Table", AgeClassExceedIndividual(True, str_MasterId))
                            AddToAtRiskArrayLists(str_MasterId, int_Age, str_BreedingSeason, SD.g_al_AtRiskMaleIds, SD.g_al_AtRiskMaleAge, SD.g_al_AtRiskMaleInst)
                        End If
                    Case 0, 3, 7
                        RiskArrayPosition = SD.g_al_AtRiskMaleIds.IndexOf(str_MasterId)
                        If Not RiskArrayPosition < 0 Then
                            SD.g_al_AtRiskMaleIds.RemoveAt(RiskArrayPosition)
                            SD.g_al_AtRiskMaleAge.RemoveAt(RiskArrayPosition)
                            SD.g_al_AtRiskMaleInst.RemoveAt(RiskArrayPosition)
                            If int_Age > GetLargestFemaleAgeClass() Then MsgInf("Unknown Sex Table", AgeClassExceedIndividual(False, str_MasterId))
                            AddToAtRiskArrayLists(str_MasterId, int_Age, str_BreedingSeason, SD.g_al_AtRiskFemaleIds, SD.g_al_AtRiskFemaleAge, SD.g_al_AtRiskFemaleInst)
                        End If
                End Select
                ' The sex is stored in the main sex index when the id is in the main id list,
                ' otherwise in the unknown-sex index; an id in neither is left unrecorded.
                i_IdIndex = SD.g_al_IdList.IndexOf(str_MasterId)
                If Not i_IdIndex < 0 Then
                    SD.g_al_SexIndex.Item(i_IdIndex) = int_Sex
                Else
                    i_UIdIndex = SD.g_al_UIdList.IndexOf(str_MasterId)
                    If Not i_UIdIndex < 0 Then SD.g_al_USexIndex.Item(i_UIdIndex) = int_Sex
                End If
                ' The other grids are refreshed with the new sex and the age text as typed in
                ' column 4.
                dg_Included_Refresh(str_MasterId, str_Sex, str_Age)
                dg_Excluded_Refresh(str_MasterId, str_Sex, str_Age)
                dg_UnknownAge_Refresh(str_MasterId, str_Sex)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The four mean kinship lists are passed to Reset before CalculateMeanKinshipLists builds the
    ''' inputs, and only then does the SD calculation run.
    ''' </summary>
    Private Sub MeanKinshipCalculator()
        Reset(SD.g_al_MeanKinshipIds)
        Reset(SD.g_al_MeanKinshipScores)
        Reset(SD.g_al_MeanKinshipPotentialFounders)
        Reset(SD.g_al_MeanKinshipFounders)

        CalculateMeanKinshipLists()
        SD.MeanKinshipCalculator()
    End Sub
#End Region

End Class
