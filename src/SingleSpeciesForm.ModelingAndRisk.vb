' Runs the population models from the form's settings and turns their output into saved results,
' grid text and risk ratings. Each run button goes through RunWrapper, which confirms, validates
' and saves the project, then calls the chosen deterministic, stochastic, risk and resilience runs
' in that fixed order before reloading results. Every run builds a fresh ZooRiskInput from the
' grids and buttons with NewZI, clears the run chart, runs a modeler, and passes its results to
' the save routines. The risk run has five scoring methods write dg_RiskResults before those cells
' are saved. The resilience run compares a ten-year projection with and without the specimens
' picked by GetSpecimensInTop2Insts, and the graphing handlers redraw or retitle the result chart.
Option Strict On

Partial Friend NotInheritable Class SingleSpeciesForm
    Inherits System.Windows.Forms.Form
    Implements IGraph
    Implements IProgressBar

#Region " Form Modeling-Computation "


    ''' <summary>
    ''' Fills the Qx and PB range columns of the inbreeding grid for each row, using that row's sex
    ''' (column 2) and age range (columns 3 and 4); nothing is written if InbreedingInvalid reports
    ''' a problem.
    ''' </summary>
    Private Sub btn_InitialICE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_InitialICE.Click

        If InbreedingInvalid(False) Then Exit Sub

        Dim dt_Inbreeding As DataTable = CType(dg_Inbreeding.DataSource, DataTable)
        Dim i_InbreedingRow As Integer
        For i_InbreedingRow = 0 To dt_Inbreeding.Rows.Count - 1
            Dim s_InbreedingSex As String = CastFunctions.SafeString(dg_Inbreeding.Item(i_InbreedingRow, 2))
            Dim i_InbreedingMinAge As Integer = CastFunctions.SafeInteger(dg_Inbreeding.Item(i_InbreedingRow, 3))
            Dim i_InbreedingMaxAge As Integer = CastFunctions.SafeInteger(dg_Inbreeding.Item(i_InbreedingRow, 4))

            ' The four values start at zero for every row, so one row's ranges never carry into
            ' the next before GetQxPBValues and FormatQxPBValues handle them.
            Dim dbl_MinQx As Double = 0
            Dim dbl_MaxQx As Double = 0
            Dim dbl_MinPB As Double = 0
            Dim dbl_MaxPB As Double = 0
            GetQxPBValues(s_InbreedingSex, i_InbreedingMinAge, i_InbreedingMaxAge, dbl_MinQx, dbl_MaxQx, dbl_MinPB, dbl_MaxPB)

            ' Column 5 receives the Qx range and column 6 the PB range. Columns 7 and 8 are left
            ' for NewZI to read.
            dg_Inbreeding.Item(i_InbreedingRow, 5) = FormatQxPBValues(dbl_MinQx, dbl_MaxQx)
            dg_Inbreeding.Item(i_InbreedingRow, 6) = FormatQxPBValues(dbl_MinPB, dbl_MaxPB)
        Next i_InbreedingRow
        ' Mono's DataGrid does not repaint cells written through its indexer (Windows does).
        dg_Inbreeding.Invalidate()

    End Sub


    ''' <summary>
    ''' The five run buttons differ only in which flags they pass, so all confirmation, validation,
    ''' saving and cleanup stays in RunWrapper.
    ''' </summary>
    Private Sub btn_RunDeterministic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RunDeterministic.Click
        RunWrapper(bool_Deterministic:=True, bool_Stochastic:=False, bool_Risk:=False, bool_Resilience:=False)
    End Sub

    Private Sub btn_RunStochastic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RunStochastic.Click
        RunWrapper(bool_Deterministic:=False, bool_Stochastic:=True, bool_Risk:=False, bool_Resilience:=False)
    End Sub

    Private Sub btn_RunRisk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RunRisk.Click
        RunWrapper(bool_Deterministic:=False, bool_Stochastic:=False, bool_Risk:=True, bool_Resilience:=False)
    End Sub

    Private Sub btn_RunResilience_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RunResilience.Click
        RunWrapper(bool_Deterministic:=False, bool_Stochastic:=False, bool_Risk:=False, bool_Resilience:=True)
    End Sub

    Private Sub btn_RunAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RunAll.Click
        RunWrapper(bool_Deterministic:=True, bool_Stochastic:=True, bool_Risk:=True, bool_Resilience:=True)
    End Sub

    ''' <summary>
    ''' Declining the prompt or failing ProjectInvalid stops before anything is saved or modeled.
    ''' SaveAll runs before any model because the runs read the form's current state.
    ''' </summary>
    Private Sub RunWrapper(ByVal bool_Deterministic As Boolean, ByVal bool_Stochastic As Boolean, ByVal bool_Risk As Boolean, ByVal bool_Resilience As Boolean)

        If MsgNo(Messages.BeginProceed("simulations")) Then Exit Sub

        If ProjectInvalid() Then Exit Sub

        SaveAll()

        Dim Prev_Cursor As Cursor = Me.Cursor
        Try

            Me.Cursor = Cursors.WaitCursor

            ' The runs happen in this order whatever the flags are, so with Run All the risk and
            ' resilience runs start after the deterministic and stochastic results are saved.
            If bool_Deterministic = True Then RunDeterministic()
            If bool_Stochastic = True Then RunStochastic()
            If bool_Risk = True Then RunRisk()
            If bool_Resilience = True Then RunResilience()

            ' Results reload once after all chosen runs. If a run throws, the reload and the
            ' completion message are skipped, but the Finally block still resets the progress bar
            ' and restores the cursor.
            LoadResults()
            MsgInf(Nothing, "Simulations completed.")

        Finally

            IProgressBar_Reset()

            Me.Cursor = Prev_Cursor

        End Try

    End Sub

    ''' <summary>
    ''' Builds a new ZooRiskInput from the current form state on every call, so each run sees the
    ''' latest edits. Option groups whose toggle is off are not read at all, so their grids and text
    ''' boxes may hold anything. bool_Resi also makes it collect the specimen ids used by the
    ''' resilience loss scenario.
    ''' </summary>
    Private Function NewZI(ByVal bool_Resi As Boolean) As ZooRiskInput

        Dim ZI As New ZooRiskInput

        ZI.g_bool_GenCalc = IsON(btn_MO_Genetics)
        ZI.g_bool_AP = IsON(btn_MO_AP)
        ZI.g_bool_Stdev = IsON(btn_MO_Stdev)
        ZI.g_bool_TPS = IsON(btn_MO_TPS)
        ZI.g_bool_GM = IsON(btn_MO_GM)
        ZI.g_bool_IE = IsON(btn_MO_IE)
        ZI.g_bool_Cat = IsON(btn_MO_Cat)
        ZI.g_bool_ICE = IsON(btn_MO_ICE)
        ZI.g_bool_Resi = bool_Resi
        ' The model settings grid is read by row, all in column 1: years, iterations, extinction
        ' threshold and GD threshold. CInt and CDbl throw on text that is not numeric.
        ZI.g_i_UserYears = CInt(dg_ModelSettings.Item(0, 1))
        ZI.g_i_UserIterations = CInt(dg_ModelSettings.Item(1, 1))
        ZI.g_i_ExtinctThreshold = CInt(dg_ModelSettings.Item(2, 1))
        ZI.g_dbl_GDThreshold = CDbl(dg_ModelSettings.Item(3, 1))
        LoadSetup_BIOLOGY(ZI)
        LoadSetup_INCGRID(ZI)
        LoadSetup_MMDGRID(ZI)
        LoadSetup_MFDGRID(ZI)
        LoadSetup_MODGRID(ZI)
        If ZI.g_bool_TPS = True Then
            ZI.g_i_TPS = CInt(tbx_TPS.Text)
            ' Only the checked radio button's box is read, so a TPS run carries either a year
            ' count or a birth count, and the other field keeps the ZooRiskInput default.
            If rbtn_TPSYears.Checked Then ZI.g_i_TPSYears = CInt(tbx_TPSYears.Text)
            If rbtn_TPSBirths.Checked Then ZI.g_i_TPSBirths = CInt(tbx_TPSBirths.Text)
        End If
        If ZI.g_bool_GM = True Then
            ZI.g_bool_GM_MK = IsON(btn_GM_MK)
            ZI.g_bool_GM_KI = IsON(btn_GM_KI)
            ZI.g_bool_GM_ICE = IsON(btn_GM_ICE)
            ZI.g_bool_GM_PopMK = IsON(btn_GM_PopMK)
            ' The KI box takes a percentage that is stored as a fraction (95 becomes 0.95). The
            ' ICE level is stored exactly as typed.
            If ZI.g_bool_GM_KI Then ZI.g_dbl_KILevel = CDbl(tbx_GM_KI.Text) / 100.0#
            If ZI.g_bool_GM_ICE Then ZI.g_dbl_ICELevel = CDbl(tbx_GM_ICE.Text)
        End If
        If ZI.g_bool_IE = True Then
            Dim dt_ImportExport As DataTable = CType(dg_ImportExport.DataSource, DataTable)
            Dim i_ImportExport As Integer
            ' Each row adds one entry to every g_al_IE list, so index i in all seven lists
            ' describes grid row i (columns 1 to 7).
            For i_ImportExport = 0 To dt_ImportExport.Rows.Count - 1
                ZI.g_al_IEType.Add(CastFunctions.SafeString(dg_ImportExport.Item(i_ImportExport, 1)))
                ZI.g_al_IEGenetics.Add(CastFunctions.SafeString(dg_ImportExport.Item(i_ImportExport, 2)))
                ZI.g_al_IENIT.Add(CastFunctions.SafeInteger(dg_ImportExport.Item(i_ImportExport, 3)))
                ZI.g_al_IESex.Add(CastFunctions.SafeString(dg_ImportExport.Item(i_ImportExport, 4)))
                ZI.g_al_IEMinAge.Add(CastFunctions.SafeInteger(dg_ImportExport.Item(i_ImportExport, 5)))
                ZI.g_al_IEMaxAge.Add(CastFunctions.SafeInteger(dg_ImportExport.Item(i_ImportExport, 6)))
                ZI.g_al_IEYear.Add(CastFunctions.SafeInteger(dg_ImportExport.Item(i_ImportExport, 7)))
            Next i_ImportExport
        End If
        If ZI.g_bool_Cat = True Then
            Dim dt_Catastrophes As DataTable = CType(dg_Catastrophes.DataSource, DataTable)
            Dim i_Catastrophe As Integer
            For i_Catastrophe = 0 To dt_Catastrophes.Rows.Count - 1
                ZI.g_al_CatOccuring.Add(CastFunctions.SafeDouble(dg_Catastrophes.Item(i_Catastrophe, 1)))
                ZI.g_al_CatSex.Add(CastFunctions.SafeString(dg_Catastrophes.Item(i_Catastrophe, 2)))
                ZI.g_al_CatMinAge.Add(CastFunctions.SafeInteger(dg_Catastrophes.Item(i_Catastrophe, 3)))
                ZI.g_al_CatMaxAge.Add(CastFunctions.SafeInteger(dg_Catastrophes.Item(i_Catastrophe, 4)))

                ' Column 7 chooses whether the column 8 value is a mortality (Qx) or a fertility
                ' (PB) effect. Only the exact text "Mortality" counts as mortality, and every
                ' other value, empty included, goes to PB. The unused list of the pair receives
                ' 777, so the Qx and PB lists stay the same length as the other catastrophe lists.
                Dim s_MortFert As String = CastFunctions.SafeString(dg_Catastrophes.Item(i_Catastrophe, 7))
                Dim d_MortFert As Double = CastFunctions.SafeDouble(dg_Catastrophes.Item(i_Catastrophe, 8))
                If s_MortFert = "Mortality" Then
                    ZI.g_al_CatQx.Add(d_MortFert)
                    ZI.g_al_CatPB.Add(777)
                Else
                    ZI.g_al_CatQx.Add(777)
                    ZI.g_al_CatPB.Add(d_MortFert)
                End If

            Next i_Catastrophe
        End If
        If ZI.g_bool_ICE = True Then
            Dim dt_Inbreeding As DataTable = CType(dg_Inbreeding.DataSource, DataTable)
            Dim i_Inbreeding As Integer
            For i_Inbreeding = 0 To dt_Inbreeding.Rows.Count - 1
                ZI.g_al_IThreshold.Add(CastFunctions.SafeDouble(dg_Inbreeding.Item(i_Inbreeding, 1)))
                ZI.g_al_ISex.Add(CastFunctions.SafeString(dg_Inbreeding.Item(i_Inbreeding, 2)))
                ZI.g_al_IMinAge.Add(CastFunctions.SafeInteger(dg_Inbreeding.Item(i_Inbreeding, 3)))
                ZI.g_al_IMaxAge.Add(CastFunctions.SafeInteger(dg_Inbreeding.Item(i_Inbreeding, 4)))

                ' Same Mortality/other split as for catastrophes, read from the columns that
                ' btn_InitialICE_Click leaves untouched. The g_al_I lists stay aligned one entry
                ' per inbreeding row.
                Dim s_MortFert As String = CastFunctions.SafeString(dg_Inbreeding.Item(i_Inbreeding, 7))
                Dim d_MortFert As Double = CastFunctions.SafeDouble(dg_Inbreeding.Item(i_Inbreeding, 8))
                If s_MortFert = "Mortality" Then
                    ZI.g_al_IQx.Add(d_MortFert)
                    ZI.g_al_IPB.Add(777)
                Else
                    ZI.g_al_IQx.Add(777)
                    ZI.g_al_IPB.Add(d_MortFert)
                End If

            Next i_Inbreeding
        End If
        If ZI.g_bool_Resi = True Then GetSpecimensInTop2Insts(ZI)

        NewZI = ZI
    End Function

    ''' <summary>
    ''' Merges the at-risk male and female ids with their institutions, counts animals per
    ''' institution, and adds to g_al_ResiIds the ids from the first two institutions after
    ''' ReverseSortByDouble. With no at-risk animals the arrays are empty and nothing is added, and
    ''' with one institution only its ids are added.
    ''' </summary>
    Private Shared Sub GetSpecimensInTop2Insts(ByVal ZI As ZooRiskInput)

        ' The arrays are sized for males plus females. VB array bounds are upper indexes, hence
        ' the -1; with 3 males and 2 females the bound is 4, giving five slots.
        Dim i_total As Integer = SD.g_al_AtRiskMaleIds.Count + SD.g_al_AtRiskFemaleIds.Count - 1
        Dim s_AtRiskIds(i_total) As String
        Dim s_AtRiskIns(i_total) As String
        Dim i_AtRisk As Integer
        Dim i_index As Integer
        For i_AtRisk = 0 To SD.g_al_AtRiskMaleIds.Count - 1
            s_AtRiskIds(i_AtRisk) = CType(SD.g_al_AtRiskMaleIds(i_AtRisk), String)
            s_AtRiskIns(i_AtRisk) = CType(SD.g_al_AtRiskMaleInst(i_AtRisk), String)
        Next i_AtRisk
        ' Females are placed after the males, so female j lands at slot male count + j.
        i_index = SD.g_al_AtRiskMaleIds.Count
        For i_AtRisk = 0 To SD.g_al_AtRiskFemaleIds.Count - 1
            s_AtRiskIds(i_AtRisk + i_index) = CType(SD.g_al_AtRiskFemaleIds(i_AtRisk), String)
            s_AtRiskIns(i_AtRisk + i_index) = CType(SD.g_al_AtRiskFemaleInst(i_AtRisk), String)
        Next i_AtRisk
        ' Sorting the institution array reorders the id array the same way, so each institution's
        ' animals become one contiguous run with their ids beside them.
        Array.Sort(s_AtRiskIns, s_AtRiskIds)

        Dim al_Institutions As New ArrayList
        Dim al_InstitutionSums As New ArrayList
        Dim i_Start As Integer
        Dim i_End As Integer
        ' Walks the sorted runs. IndexOf and LastIndexOf give a run's bounds, and setting the loop
        ' variable to i_End makes Next step to the next run's start. Sorted [A, A, B, C, C, C]
        ' yields (A, 2), (B, 1), (C, 3).
        For i_AtRisk = 0 To s_AtRiskIns.Length - 1
            Dim s_Ins As String = s_AtRiskIns(i_AtRisk)

            i_Start = System.Array.IndexOf(s_AtRiskIns, s_Ins)
            i_End = System.Array.LastIndexOf(s_AtRiskIns, s_Ins)

            al_Institutions.Add(s_Ins)
            al_InstitutionSums.Add(i_End - i_Start + 1)
            i_AtRisk = i_End
        Next i_AtRisk

        ' The sums and names are reordered together, so entry k of al_Institutions still matches
        ' entry k of al_InstitutionSums.
        ReverseSortByDouble(al_InstitutionSums, al_Institutions)

        If al_Institutions.Count > 0 Then
            Dim s_Ins As String = CType(al_Institutions(0), String)
            ' The sorted array is searched again for the chosen institution's run, and every id
            ' between its bounds is added.
            i_Start = System.Array.IndexOf(s_AtRiskIns, s_Ins)
            i_End = System.Array.LastIndexOf(s_AtRiskIns, s_Ins)
            For i_AtRisk = i_Start To i_End
                ZI.g_al_ResiIds.Add(s_AtRiskIds(i_AtRisk))
            Next i_AtRisk
        End If
        If al_Institutions.Count > 1 Then
            Dim s_Ins As String = CType(al_Institutions(1), String)
            i_Start = System.Array.IndexOf(s_AtRiskIns, s_Ins)
            i_End = System.Array.LastIndexOf(s_AtRiskIns, s_Ins)
            For i_AtRisk = i_Start To i_End
                ZI.g_al_ResiIds.Add(s_AtRiskIds(i_AtRisk))
            Next i_AtRisk
        End If

    End Sub

    ''' <summary>
    ''' Shared by the stochastic, risk and resilience runs: the model draws on ch_Run and reports
    ''' through this form, then LoadExtractedArrays runs before the caller reads the results.
    ''' </summary>
    Private Sub ModelStochastic(ByVal SM As StochasticModeler)

        SM.UniversalModelRoutines(ch_Run, Me)
        LoadExtractedArrays()

    End Sub

    Private Sub RunDeterministic()
        IProgressBar_SetText("Deterministic Run")
        ' The run chart is cleared first so series from an earlier run in the same Run All do not
        ' mix with this one.
        ch_Run.ClearData(SoftwareFX.ChartFX.ClearDataFlag.AllData)
        Dim ZI As ZooRiskInput = NewZI(bool_Resi:=False)
        Dim DM As New DeterministicModeler(ZI)
        DM.DeterministicModelRoutines(ch_Run, Me)
        SaveDeterministicResults(DM.DR)
    End Sub

    Private Sub SaveDeterministicResults(ByVal DR As DeterministicResults)

        ' Male and female yearly counts are combined into one total series, and GeometricLambda's
        ' value for it is saved as the deterministic statistic. The per-sex series are saved
        ' separately after it.
        Dim al_TotalN As System.Collections.ArrayList = ArrayListFunctions.Addition(DR.g_al_DetMaleN, DR.g_al_DetFemaleN)
        Dim d_Lambda As Double = ArrayListFunctions.GeometricLambda(al_TotalN)


        SaveDeterministic_DET_STATS(d_Lambda)
        SaveDeterministic_DET_MALE_N(DR)
        SaveDeterministic_DET_FEMALE_N(DR)
        SaveDeterministic_DET_BIRTHS(DR)
        SaveDeterministic_DET_MALE_DEATHS(DR)
        SaveDeterministic_DET_FEMALE_DEATHS(DR)

    End Sub

    Private Sub RunStochastic()
        IProgressBar_SetText("Stochastic Run")
        ch_Run.ClearData(SoftwareFX.ChartFX.ClearDataFlag.AllData)
        Dim ZI As ZooRiskInput = NewZI(bool_Resi:=False)
        Dim SM As New StochasticModeler(StochasticModeler.Modes.UserDefinedYears, ZI)
        ModelStochastic(SM)
        SaveStochasticResults(SM.SR)
    End Sub

    Private Sub SaveStochasticResults(ByVal SR As StochasticResults)
        SaveStochastic_DEM_STATS(SR)
        SaveStochastic_GEN_STATS(SR)
        SaveStochastic_TOTAL_N(SR)
        SaveStochastic_MALE_N(SR)
        SaveStochastic_FEMALE_N(SR)
        SaveStochastic_BIRTHS(SR)
        SaveStochastic_TOTAL_DEATHS(SR)
        SaveStochastic_MALE_DEATHS(SR)
        SaveStochastic_FEMALE_DEATHS(SR)
        SaveStochastic_GD(SR)
        SaveStochastic_KI(SR)
        SaveStochastic_ICE(SR)
        SaveStochastic_PAIRS(SR)
        SaveStochastic_IMPORTS(SR)
        SaveStochastic_EXPORTS(SR)
        SaveStochastic_CATASTROPHES(SR)
        SaveStochastic_SD_TOTAL_N(SR)
        SaveStochastic_SD_MALE_N(SR)
        SaveStochastic_SD_FEMALE_N(SR)
        SaveStochastic_SD_GD(SR)
        SaveStochastic_SD_KI(SR)
        SaveStochastic_SD_ICE(SR)
        SaveStochastic_MALE_AGEP(SR)
        SaveStochastic_FEMALE_AGEP(SR)
    End Sub

    Private Sub RunRisk()
        IProgressBar_SetText("Risk Run")
        ch_Run.ClearData(SoftwareFX.ChartFX.ClearDataFlag.AllData)
        Dim ZI As ZooRiskInput = NewZI(bool_Resi:=False)
        ' The GD score reads SR.g_al_MeanGD, so genetic calculation is switched on whatever the
        ' user chose, and the extinction threshold is forced to 0. The hundred-year mode matches
        ' the "within 100 years" wording and the year-100 GD lookup.
        ZI.g_bool_GenCalc = True
        ZI.g_i_ExtinctThreshold = 0
        Dim SM As New StochasticModeler(StochasticModeler.Modes.OneHundredYears, ZI)
        ModelStochastic(SM)
        SaveRiskResults(ZI, SM.SR)
    End Sub

    ''' <summary>
    ''' The five scoring methods write text into column 1 and ratings into column 2 of
    ''' dg_RiskResults rows 0 to 4. They must run first, because SaveRisk_RISK then saves column 1
    ''' of each row as items 1 to 5.
    ''' </summary>
    Private Sub SaveRiskResults(ByVal ZI As ZooRiskInput, ByVal SR As StochasticResults)

        IUCNScore_PE(SR)
        IUCNScore_MSG(ZI)
        IUCNScore_BAA(ZI)
        IUCNScore_PRLG()
        IUCNScore_GD(SR)

        SaveRisk_RISK(1, CastFunctions.SafeString(dg_RiskResults.Item(0, 1)))
        SaveRisk_RISK(2, CastFunctions.SafeString(dg_RiskResults.Item(1, 1)))
        SaveRisk_RISK(3, CastFunctions.SafeString(dg_RiskResults.Item(2, 1)))
        SaveRisk_RISK(4, CastFunctions.SafeString(dg_RiskResults.Item(3, 1)))
        SaveRisk_RISK(5, CastFunctions.SafeString(dg_RiskResults.Item(4, 1)))
        SaveRisk_RISKSCORES(dg_RiskResults)

    End Sub

    ''' <summary>
    ''' The extinction proportion is rounded to four places before the thresholds, so 0.19996
    ''' becomes 0.2 and rates ENDANGERED. The bands are at least 0.5 CRITICAL, at least 0.2
    ''' ENDANGERED, at least 0.1 VULNERABLE, otherwise LOW RISK.
    ''' </summary>
    Private Sub IUCNScore_PE(ByVal SR As StochasticResults)
        Dim d_PE As Double = System.Math.Round(SR.g_dbl_ExtinctProportion, 4)

        If d_PE >= 0.5 Then
            Me.dg_RiskResults.Item(0, 2) = "CRITICAL"
        ElseIf d_PE >= 0.2 Then
            Me.dg_RiskResults.Item(0, 2) = "ENDANGERED"
        ElseIf d_PE >= 0.1 Then
            Me.dg_RiskResults.Item(0, 2) = "VULNERABLE"
        Else
            Me.dg_RiskResults.Item(0, 2) = "LOW RISK"
        End If
        Me.dg_RiskResults.Item(0, 1) = "P(E) = " & (d_PE * 100.0#) & "% " & vbCrLf & "within 100 years"

    End Sub

    ''' <summary>
    ''' Counts institutions that hold at least one breeding-aged male and one breeding-aged female,
    ''' using each sex's breeding age classes from the ZooRiskInput. Male institutions {A, B} and
    ''' female {B, C} give 1, which rates CRITICAL. Three gives VULNERABLE, and four or more LOW
    ''' RISK.
    ''' </summary>
    Private Sub IUCNScore_MSG(ByVal ZI As ZooRiskInput)

        Dim i_BreedMinMale As Integer = ZI.GetSmallestMaleBreedAgeClass
        Dim i_BreedMaxMale As Integer = ZI.GetLargestMaleBreedAgeClass
        Dim i_BreedMinFemale As Integer = ZI.GetSmallestFemaleBreedAgeClass
        Dim i_BreedMaxFemale As Integer = ZI.GetLargestFemaleBreedAgeClass

        Dim al_Male As New ArrayList
        Dim al_Female As New ArrayList

        Dim dt_Included As DataTable = CType(Me.dg_Included.DataSource, DataTable)
        Dim i_Included As Integer
        For i_Included = 0 To dt_Included.Rows.Count - 1

            Dim s_Sex As String = CastFunctions.SafeString(dg_Included.Item(i_Included, 2))
            Dim i_Age As Integer = CastFunctions.SafeInteger(dg_Included.Item(i_Included, 5))
            Dim s_Institution As String = CastFunctions.SafeString(dg_Included.Item(i_Included, 6))

            ' Sex must match "Male" or "Female" exactly, and other values are ignored. The IndexOf
            ' checks keep each institution once per sex, so several animals at one zoo count as
            ' one zoo.
            If s_Sex = "Male" Then

                If i_Age >= i_BreedMinMale And i_Age <= i_BreedMaxMale Then

                    If al_Male.IndexOf(s_Institution) < 0 Then

                        al_Male.Add(s_Institution)

                    End If

                End If

            ElseIf s_Sex = "Female" Then

                If i_Age >= i_BreedMinFemale And i_Age <= i_BreedMaxFemale Then

                    If al_Female.IndexOf(s_Institution) < 0 Then

                        al_Female.Add(s_Institution)

                    End If

                End If

            End If

        Next i_Included

        Dim i_MSG As Integer = 0

        Dim i_MaleInst As Integer
        For i_MaleInst = 0 To al_Male.Count - 1
            If al_Female.IndexOf(al_Male(i_MaleInst)) >= 0 Then
                i_MSG += 1
            End If
        Next i_MaleInst

        If i_MSG <= 1 Then
            dg_RiskResults.Item(1, 2) = "CRITICAL"
        ElseIf i_MSG = 2 Then
            dg_RiskResults.Item(1, 2) = "ENDANGERED"
        ElseIf i_MSG = 3 Then
            dg_RiskResults.Item(1, 2) = "VULNERABLE"
        Else
            dg_RiskResults.Item(1, 2) = "LOW RISK"
        End If
        dg_RiskResults.Item(1, 1) = i_MSG & " zoos " & vbCrLf & "with breeding-aged, " & vbCrLf & "mixed-sex groups"

    End Sub

    ''' <summary>
    ''' Counts breeding-aged animals of each sex in SD's at-risk age lists and rates on the smaller
    ''' count. With 8 males and 5 females the count is 5, which rates ENDANGERED, and the text reads
    ''' "8.5 breeding-aged animals".
    ''' </summary>
    Private Sub IUCNScore_BAA(ByVal ZI As ZooRiskInput)

        Dim i_BreedMinMale As Integer = ZI.GetSmallestMaleBreedAgeClass
        Dim i_BreedMaxMale As Integer = ZI.GetLargestMaleBreedAgeClass
        Dim i_BreedMinFemale As Integer = ZI.GetSmallestFemaleBreedAgeClass
        Dim i_BreedMaxFemale As Integer = ZI.GetLargestFemaleBreedAgeClass

        Dim i_MaleBABR As Integer = CountBreedingAgeAnimals(i_SmallestBreedAge:=i_BreedMinMale, i_LargestBreedAge:=i_BreedMaxMale, al_AtRiskSexAge:=SD.g_al_AtRiskMaleAge)
        Dim i_FemaleBABR As Integer = CountBreedingAgeAnimals(i_SmallestBreedAge:=i_BreedMinFemale, i_LargestBreedAge:=i_BreedMaxFemale, al_AtRiskSexAge:=SD.g_al_AtRiskFemaleAge)

        Dim i_BABR As Integer = Math.Min(i_MaleBABR, i_FemaleBABR)
        If i_BABR <= 3 Then
            dg_RiskResults.Item(2, 2) = "CRITICAL"
        ElseIf i_BABR <= 6 Then
            dg_RiskResults.Item(2, 2) = "ENDANGERED"
        ElseIf i_BABR <= 10 Then
            dg_RiskResults.Item(2, 2) = "VULNERABLE"
        Else
            dg_RiskResults.Item(2, 2) = "LOW RISK"
        End If
        dg_RiskResults.Item(2, 1) = i_MaleBABR & "." & i_FemaleBABR & " " & vbCrLf & "breeding-aged animals"

    End Sub

    ''' <summary>
    ''' Counts entries whose age lies in the inclusive range; an empty list gives 0.
    ''' </summary>
    Private Shared Function CountBreedingAgeAnimals(ByVal i_SmallestBreedAge As Integer, ByVal i_LargestBreedAge As Integer, ByVal al_AtRiskSexAge As ArrayList) As Integer

        Dim i_BreedAnimals As Integer = 0
        Dim i_Index As Integer
        For i_Index = 0 To al_AtRiskSexAge.Count - 1
            Dim i_Age As Integer = CType(al_AtRiskSexAge(i_Index), Integer)
            If i_Age >= i_SmallestBreedAge And i_Age <= i_LargestBreedAge Then
                i_BreedAnimals += 1
            End If
        Next i_Index
        CountBreedingAgeAnimals = i_BreedAnimals

    End Function

    ''' <summary>
    ''' LoadSetup_RISK supplies the distinct reproducing pair count and the generation length. Fewer
    ''' than 3 pairs is CRITICAL, 3 to 5 ENDANGERED, 6 to 9 VULNERABLE, and 10 or more LOW RISK. A
    ''' negative count matches none of the first three bands and lands in LOW RISK.
    ''' </summary>
    Private Sub IUCNScore_PRLG()
        Dim d_GenerationLength As Double
        Dim i_DistinctPairs As Integer
        LoadSetup_RISK(i_DistinctPairs, d_GenerationLength)
        If i_DistinctPairs >= 0 And i_DistinctPairs < 3 Then
            dg_RiskResults.Item(3, 2) = "CRITICAL"
        ElseIf i_DistinctPairs >= 3 And i_DistinctPairs < 6 Then
            dg_RiskResults.Item(3, 2) = "ENDANGERED"
        ElseIf i_DistinctPairs >= 6 And i_DistinctPairs < 10 Then
            dg_RiskResults.Item(3, 2) = "VULNERABLE"
        Else
            dg_RiskResults.Item(3, 2) = "LOW RISK"
        End If
        dg_RiskResults.Item(3, 1) = i_DistinctPairs & " pairs reproducing " & vbCrLf & "in the last generation " & vbCrLf & "(T = " & AesthicRounder(d_GenerationLength) & " years)"
    End Sub

    ''' <summary>
    ''' Compares mean GD at index 0 (start) with index 100, so the series needs at least 101
    ''' entries. A weak start or a weak end alone is enough for the worse rating: start 0.92 and end
    ''' 0.78 pass the CRITICAL and ENDANGERED tests but fail 0.9, giving VULNERABLE.
    ''' </summary>
    Private Sub IUCNScore_GD(ByVal SR As StochasticResults)
        Dim d_GD_I As Double = System.Math.Round(CDbl(SR.g_al_MeanGD.Item(0)), 4)
        Dim d_GD_F As Double = System.Math.Round(CDbl(SR.g_al_MeanGD.Item(100)), 4)
        If d_GD_I < 0.75 Or d_GD_F < 0.5 Then
            dg_RiskResults.Item(4, 2) = "CRITICAL"
        ElseIf d_GD_I < 0.8 Or d_GD_F < 0.75 Then
            dg_RiskResults.Item(4, 2) = "ENDANGERED"
        ElseIf d_GD_I < 0.9 Or d_GD_F < 0.9 Then
            dg_RiskResults.Item(4, 2) = "VULNERABLE"
        Else
            dg_RiskResults.Item(4, 2) = "LOW RISK"
        End If
        dg_RiskResults.Item(4, 1) = "Starting GD = " & d_GD_I & " " & vbCrLf & "Modeled GD = " & d_GD_F & " " & vbCrLf & "at 100 years"
    End Sub

    ''' <summary>
    ''' Reads the five ratings from column 2 of dg_RiskResults and shows the combined one in
    ''' lbl_OverallRisk.
    ''' </summary>
    Private Sub OveralIUCNScorer()

        Dim al_Scores As New ArrayList
        Dim i As Integer
        For i = 0 To 4
            al_Scores.Add(CastFunctions.SafeString(dg_RiskResults.Item(i, 2)))
        Next i
        Me.lbl_OverallRisk.Text = "OVERALL RISK LEVEL = " & GetOveralIUCNScore(al_Scores)

    End Sub

    ''' <summary>
    ''' Returns the worst rating. CRITICAL returns at once, and the others are ranked ENDANGERED 3,
    ''' VULNERABLE 2, LOW RISK 1. Unrecognized or empty strings rank 0, so an empty list, or one
    ''' with no known rating, returns Nothing.
    ''' </summary>
    Private Function GetOveralIUCNScore(ByVal al_Scores As ArrayList) As String

        Dim i_Riskiest As Integer = 0
        Dim i_Score As Integer
        For i_Score = 0 To al_Scores.Count - 1
            Dim s_Score As String = CType(al_Scores(i_Score), String)
            Dim i_Risk As Integer = 0

            If s_Score = "CRITICAL" Then
                Return s_Score
            ElseIf s_Score = "ENDANGERED" Then
                i_Risk = 3
            ElseIf s_Score = "VULNERABLE" Then
                i_Risk = 2
            ElseIf s_Score = "LOW RISK" Then
                i_Risk = 1
            End If

            If i_Riskiest < i_Risk Then i_Riskiest = i_Risk


        Next i_Score
        If i_Riskiest = 3 Then
            Return "ENDANGERED"
        ElseIf i_Riskiest = 2 Then
            Return "VULNERABLE"
        ElseIf i_Riskiest = 1 Then
            Return "LOW RISK"
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Runs two ten-year stochastic projections from the same settings, the second with the loss
    ''' ids added, and compares the mean total population in year 10. NewZI is called again so the
    ''' second run gets its own ZooRiskInput.
    ''' </summary>
    Private Sub RunResilience()
        IProgressBar_SetText("Resilience Run")
        ch_Run.ClearData(SoftwareFX.ChartFX.ClearDataFlag.AllData)
        Dim i_NFinal_Normal As Integer
        Dim i_NFinal_Loss As Integer

        Dim ZI As ZooRiskInput = NewZI(bool_Resi:=False)
        Dim SM_Normal As New StochasticModeler(StochasticModeler.Modes.TenYears, ZI)
        ModelStochastic(SM_Normal)
        ' Year-10 mean males and females are summed and CInt rounds the total, so 12.4 + 13.3 =
        ' 25.7 gives 26. CInt rounds an exact .5 to the even integer.
        i_NFinal_Normal = CInt(CDbl(SM_Normal.SR.g_al_MeanMaleN.Item(10)) + CDbl(SM_Normal.SR.g_al_MeanFemaleN.Item(10)))

        ZI = NewZI(bool_Resi:=True)

        Dim SM_Loss As New StochasticModeler(StochasticModeler.Modes.TenYears, ZI)
        ModelStochastic(SM_Loss)
        i_NFinal_Loss = CInt(CDbl(SM_Loss.SR.g_al_MeanMaleN.Item(10)) + CDbl(SM_Loss.SR.g_al_MeanFemaleN.Item(10)))

        SaveResilienceResults(i_NFinal_Normal, i_NFinal_Loss)
    End Sub

    ''' <summary>
    ''' Row 0 holds the no-loss result in column 1 and the loss result in column 2, and each column
    ''' is saved under its own index.
    ''' </summary>
    Private Sub SaveResilienceResults(ByVal i_NFinal_Normal As Integer, ByVal i_NFinal_Loss As Integer)
        Me.dg_ResilienceResults.Item(0, 1) = "Without loss of specimens " & vbCrLf & "from the 2 largest institutions: " & vbCrLf & "N = " & i_NFinal_Normal
        Me.dg_ResilienceResults.Item(0, 2) = "With loss of specimens " & vbCrLf & "from the 2 largest institutions: " & vbCrLf & "N = " & i_NFinal_Loss
        Call SaveResilience_RESILIENCE(1, Me.dg_ResilienceResults)
        Call SaveResilience_RESILIENCE(2, Me.dg_ResilienceResults)
    End Sub


#End Region

#Region " Form Graphing "

    ''' <summary>
    ''' Any change in the scenario selection redraws the result graph through the form's IGraph
    ''' implementation.
    ''' </summary>
    Private Sub clbx_GraphScenSelect_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles clbx_GraphScenSelect.SelectedValueChanged
        CType(Me, IGraph).Graph()
    End Sub

    ''' <summary>
    ''' The axis titles take the text box contents as typed, and an empty box clears the title.
    ''' </summary>
    Private Sub btn_XAxisMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_XAxisMod.Click
        Me.ch_ResultGraph.AxisX.Title.Text = tbx_XMOD.Text
    End Sub

    Private Sub btn_YAxisMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_YAxisMod.Click
        Me.ch_ResultGraph.AxisY.Title.Text = tbx_YMOD.Text
    End Sub

    Private Sub btn_ClearGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ClearGraph.Click
        ch_ResultGraph_Clear()
    End Sub


#End Region


End Class
