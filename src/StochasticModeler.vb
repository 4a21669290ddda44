''' <summary>
''' Runs a stochastic, individual-based projection of a population held as parallel male and female
''' ArrayLists (ID, sire, dam, age class, alive/dead flag), repeated for a set number of iterations
''' and years. The constructor builds the starting lists from SD and keeps Global clones of them.
''' UniversalModelRoutines then runs each year in a fixed order: imports and exports, catastrophes,
''' pairing, births, deaths, recording and aging. EndOfTheIterationCleanup restores the clones
''' between iterations. When genetic calculation is on, SD's genetic lists and matrix follow every
''' demographic change through flattened matrix snapshots. Raw per-year counts go into SR and are
''' reduced to means, deviations and threshold statistics at the end.
''' </summary>
Friend NotInheritable Class StochasticModeler
    Inherits ZooRiskModeler

#Region "Global Variables"

    ''' <summary>
    ''' Holds the StochasticResults created with the modeler. Its raw arrays are indexed (iteration,
    ''' year), with year 0 holding the state before the first simulated year. Its summary lists and
    ''' values are filled only by EndOfTheModelCollectors.
    ''' </summary>
    Friend SR As New StochasticResults

    ''' <summary>
    ''' Snapshot of g_i_Row taken at the end of IntializeGenetics. It is restored together with the
    ''' initial matrix at the end of every iteration, so GeneticNavigatorProjector starts each
    ''' iteration from the same boundary.
    ''' </summary>
    Private g_i_GlobalRow As Integer = 0

    ''' <summary>
    ''' Global lists are clones of the starting population taken in the constructor.
    ''' EndOfTheIterationCleanup clones them again, so every iteration starts from an identical
    ''' population.
    ''' </summary>
    Private g_al_GlobalMaleIdList As ArrayList = Nothing
    Private g_al_GlobalMaleSire As ArrayList = Nothing
    Private g_al_GlobalMaleDam As ArrayList = Nothing
    Private g_al_GlobalMaleAgeClass As ArrayList = Nothing
    Private g_al_GlobalMaleDead As ArrayList = Nothing

    Private g_al_GlobalFemaleIdList As ArrayList = Nothing
    Private g_al_GlobalFemaleSire As ArrayList = Nothing
    Private g_al_GlobalFemaleDam As ArrayList = Nothing
    Private g_al_GlobalFemaleAgeClass As ArrayList = Nothing
    Private g_al_GlobalFemaleDead As ArrayList = Nothing

    ''' <summary>
    ''' Snapshots of SD's genetic and mean kinship lists, taken by IntializeGenetics. They are read
    ''' back only inside the genetics branch of EndOfTheIterationCleanup.
    ''' </summary>
    Private g_al_GlobalGeneticIdList As ArrayList = Nothing
    Private g_al_GlobalGeneticSireIdList As ArrayList = Nothing
    Private g_al_GlobalGeneticDamIdList As ArrayList = Nothing
    Private g_al_GlobalGeneticKI As ArrayList = Nothing
    Private g_al_GlobalGeneticICE As ArrayList = Nothing

    Private g_al_GlobalMeanKinshipIds As ArrayList = Nothing
    Private g_al_GlobalMeanKinshipScores As ArrayList = Nothing
    Private g_al_GlobalMeanKinshipPotentialFounders As ArrayList = Nothing
    Private g_al_GlobalMeanKinshipFounders As ArrayList = Nothing

    Private g_i_ModelYears As Integer = 0
    Private g_i_ModelIterations As Integer = 0
    ''' <summary>
    ''' Total population counted in the constructor, before any resilience removal. It is the
    ''' recovery target for the resilience flag and the starting size passed to CalculateTPS.
    ''' </summary>
    Private g_i_InitialN_B4_Resi As Integer = 0
    ''' <summary>
    ''' Target population size for each year, read as g_al_TPS(i_Year) in NumberOfNeededPairs. It is
    ''' filled only when ZI.g_bool_TPS is set.
    ''' </summary>
    Private g_al_TPS As New ArrayList()
    ''' <summary>
    ''' For each year, the number of iterations whose total (All), male or female population was
    ''' non-zero when recorded. These counts are the divisors that turn summed raw values into
    ''' means.
    ''' </summary>
    Private g_a_SurvivingPopsAll() As Integer
    Private g_a_SurvivingPopsMale() As Integer
    Private g_a_SurvivingPopsFemale() As Integer
    ''' <summary>
    ''' Each list gets at most one entry per iteration: the lambda, and the first year each
    ''' threshold was met. The ByRef flags in EndOfTheYearCollectors stop repeat entries.
    ''' </summary>
    Private g_al_Lambda As New ArrayList
    Private g_al_YearsToExtinct As New ArrayList
    Private g_al_YearsToTPS As New ArrayList
    Private g_al_YearsToGD As New ArrayList

    ''' <summary>
    ''' Shared by import IDs ("Z_" prefix) and newborn IDs ("X_" prefix). It is reset to 1 every
    ''' iteration, so IDs repeat across iterations but never within one; CreateGenetics and
    ''' ImportGenetics assert that.
    ''' </summary>
    Private g_i_IdCounter As Integer = 1
    ''' <summary>
    ''' Number of genetic rows captured by the last BinaryGeneticArrayListStorage call. Rows at and
    ''' after this index are the ones GeneticNavigatorProjector treats as newly added.
    ''' </summary>
    Private g_i_Row As Integer = 0

    ''' <summary>
    ''' Working population for the current iteration. The five lists of each sex are parallel: every
    ''' add, insert and remove touches all five at the same index, and the age pyramid and lookups
    ''' depend on that alignment.
    ''' </summary>
    Private g_al_MaleIdList As New ArrayList
    Private g_al_MaleSire As New ArrayList
    Private g_al_MaleDam As New ArrayList
    Private g_al_MaleAgeClass As New ArrayList
    Private g_al_MaleDead As New ArrayList

    Private g_al_FemaleIdList As New ArrayList
    Private g_al_FemaleSire As New ArrayList
    Private g_al_FemaleDam As New ArrayList
    Private g_al_FemaleAgeClass As New ArrayList
    Private g_al_FemaleDead As New ArrayList

    ''' <summary>
    ''' Set by CatastrophesMain for the current year and cleared by EndOfTheYearCleanup. While it is
    ''' set, every rate lookup goes through CatastrophesLookUp.
    ''' </summary>
    Private g_bool_CatOccured As Boolean = False
    Private g_al_CatIndices As New ArrayList

    ''' <summary>
    ''' Parallel pair lists: the male at index i is paired with the female at index i. A male can
    ''' appear in several entries, because PairPools may give him more than one female.
    ''' </summary>
    Private g_al_MaleGenePool As New ArrayList
    Private g_al_FemaleGenePool As New ArrayList

#End Region

#Region "Universal Variables"
    ''' <summary>
    ''' Row-major flattened copies of the genetic matrix. IG is captured once during initialization;
    ''' RT is captured after each genetics cleanup. BinaryGeneticArrayListExtraction writes either
    ''' one back into SD.g_a_GeneticM.
    ''' </summary>
    Private g_al_IGMATRIXLINEAR As ArrayList = Nothing
    Private g_al_RTGMATRIXLINEAR As ArrayList = Nothing
#End Region

    ''' <summary>
    ''' Selects the number of modeled years; UniversalModelYearSelector maps each value to a count.
    ''' </summary>
    Friend Enum Modes
        UserDefinedYears
        TenYears
        OneHundredYears
    End Enum

#Region "Universal Model Run Controller"

    ''' <summary>
    ''' Builds the working lists by walking SD's at-risk lists from the last index to the first, so
    ''' the working lists hold the reverse order. Sire and dam are fetched by matching the ID in
    ''' SD's genetic ID list, so every at-risk ID must appear there. Everyone starts "alive".
    ''' </summary>
    Friend Sub New(ByVal mode As Modes, ByVal input As ZooRiskInput)

        MyBase.new(input)

        'CREATE THE INITIAL ARRAYLISTS
        Dim i_GeneticIndex As Integer
        Dim i_SD_PopCounter As Integer
        Dim i_AgeClass As Integer
        For i_SD_PopCounter = SD.g_al_AtRiskMaleIds.Count - 1 To 0 Step -1
            Dim str_ID As String = SD.g_al_AtRiskMaleIds(i_SD_PopCounter)
            i_AgeClass = SD.g_al_AtRiskMaleAge(i_SD_PopCounter)
            i_GeneticIndex = SD.g_al_GeneticIDList.IndexOf(str_ID)
            Dim str_Sire As String = SD.g_al_GeneticSireIdList(i_GeneticIndex)
            Dim str_Dam As String = SD.g_al_GeneticDamIdList(i_GeneticIndex)

            Me.g_al_MaleIdList.Add(str_ID)
            Me.g_al_MaleSire.Add(str_Sire)
            Me.g_al_MaleDam.Add(str_Dam)
            Me.g_al_MaleAgeClass.Add(i_AgeClass)
            Me.g_al_MaleDead.Add("alive")
        Next
        ' ArrayList.Clone is a shallow copy. The items are strings and boxed integers that later
        ' code replaces rather than mutates, so edits to the working lists do not reach these
        ' snapshots.
        Me.g_al_GlobalMaleIdList = CType(Me.g_al_MaleIdList.Clone(), ArrayList)
        Me.g_al_GlobalMaleSire = CType(Me.g_al_MaleSire.Clone(), ArrayList)
        Me.g_al_GlobalMaleDam = CType(Me.g_al_MaleDam.Clone(), ArrayList)
        Me.g_al_GlobalMaleAgeClass = CType(Me.g_al_MaleAgeClass.Clone(), ArrayList)
        Me.g_al_GlobalMaleDead = CType(Me.g_al_MaleDead.Clone(), ArrayList)

        For i_SD_PopCounter = SD.g_al_AtRiskFemaleIds.Count - 1 To 0 Step -1
            Dim str_ID As String = SD.g_al_AtRiskFemaleIds(i_SD_PopCounter)
            i_AgeClass = SD.g_al_AtRiskFemaleAge(i_SD_PopCounter)
            i_GeneticIndex = SD.g_al_GeneticIDList.IndexOf(str_ID)
            Dim str_Sire As String = SD.g_al_GeneticSireIdList(i_GeneticIndex)
            Dim str_Dam As String = SD.g_al_GeneticDamIdList(i_GeneticIndex)

            Me.g_al_FemaleIdList.Add(str_ID)
            Me.g_al_FemaleSire.Add(str_Sire)
            Me.g_al_FemaleDam.Add(str_Dam)
            Me.g_al_FemaleAgeClass.Add(i_AgeClass)
            Me.g_al_FemaleDead.Add("alive")
        Next
        Me.g_al_GlobalFemaleIdList = CType(Me.g_al_FemaleIdList.Clone(), ArrayList)
        Me.g_al_GlobalFemaleSire = CType(Me.g_al_FemaleSire.Clone(), ArrayList)
        Me.g_al_GlobalFemaleDam = CType(Me.g_al_FemaleDam.Clone(), ArrayList)
        Me.g_al_GlobalFemaleAgeClass = CType(Me.g_al_FemaleAgeClass.Clone(), ArrayList)
        Me.g_al_GlobalFemaleDead = CType(Me.g_al_FemaleDead.Clone(), ArrayList)

        'VARIABLES THAT ARE SET AND THEN UNIVERSAL
        Me.g_i_ModelYears = Me.UniversalModelYearSelector(mode)
        Me.g_i_ModelIterations = Me.ZI.g_i_UserIterations
        ' Counted before KillSpecimensInTop2Insts ever runs, so this total includes the
        ' individuals removed for resilience.
        Me.g_i_InitialN_B4_Resi = Me.g_al_MaleIdList.Count + Me.g_al_FemaleIdList.Count
        ' The TPS schedule is computed once here and reused unchanged by every iteration.
        If Me.ZI.g_bool_TPS Then Me.g_al_TPS = Me.CalculateTPS(Me.g_i_ModelYears, Me.g_i_InitialN_B4_Resi)

        'INTIALIZE GENETICS
        If Me.ZI.g_bool_GenCalc Then Me.IntializeGenetics()
    End Sub

    ''' <summary>
    ''' For each iteration, the resilience removal and dead cleanup run first and year 0 is
    ''' recorded. Each year then runs its steps in a fixed order: catastrophes come before pairing
    ''' and births so that changed breeding probabilities apply; recording follows deaths and
    ''' precedes aging. The progress bar advances once per year, including years skipped after
    ''' extinction.
    ''' </summary>
    Friend Sub UniversalModelRoutines(ByVal ch_Run As SoftwareFX.ChartFX.Chart, ByVal bar As IProgressBar)

        'INITALIZE STORAGE ARRAYS
        Me.UniversalModelIntialization()
        GraphStochasticInit(Me.g_i_ModelYears, Me.g_i_ModelIterations, Me.g_al_MaleIdList.Count + Me.g_al_FemaleIdList.Count, ch_Run)

        For i_Iteration As Integer = 1 To Me.g_i_ModelIterations

            'KILL 'EM OFF
            If Me.ZI.g_bool_Resi Then Me.KillSpecimensInTop2Insts()
            ' Besides removing the resilience kills, when genetics is on this first cleanup stores
            ' g_al_RTGMATRIXLINEAR. NewGeneticsCleanup extracts that snapshot later in the same
            ' iteration.
            Me.DeadCleanup()

            'Collect Initial Values
            Dim bool_ResilientThisIteration, bool_ReachedExtinction, bool_ReachedTPS, bool_ReachGD As Boolean
            bool_ResilientThisIteration = False
            bool_ReachedExtinction = False
            bool_ReachedTPS = False
            bool_ReachGD = False
            ' Holds the total for year 0 and for each year that actually ran. Years skipped after
            ' the population reaches zero add nothing, so for an extinct run the list is shorter
            ' than ModelYears + 1.
            Dim al_TotalN As New ArrayList
            Me.EndOfTheYearCollectors(i_Iteration, 0, bool_ResilientThisIteration, bool_ReachedExtinction, bool_ReachedTPS, bool_ReachGD)
            al_TotalN.Add(Me.g_al_MaleIdList.Count + Me.g_al_FemaleIdList.Count)

            For i_Year As Integer = 1 To Me.g_i_ModelYears
                ' Once both sexes are empty, the year body is skipped. SR's raw cells for later
                ' years stay zero and g_a_SurvivingPops is not incremented for them, so those
                ' years drop out of the means' divisors.
                If Me.g_al_MaleIdList.Count + Me.g_al_FemaleIdList.Count <> 0 Then

                    'IMPORT/EXPORT WHEN NECESSARY
                    If Me.ZI.g_bool_IE Then Me.ImportExportMain(i_Iteration, i_Year)

                    'CATASTROPHES
                    If Me.ZI.g_bool_Cat Then Me.CatastrophesMain(i_Iteration, i_Year)

                    'PAIRING
                    Dim i_AllowedPairs As Integer = Me.UniversalPairSelection(i_Year)

                    'BIRTHS
                    Me.UniversalBirthSelection(i_Iteration, i_Year, i_AllowedPairs)

                    'CLEAN UP NEW BORNS
                    If Me.ZI.g_bool_GenCalc Then Me.NewGeneticsCleanup()

                    'DEATHS
                    Me.UniversalDeathSelection(i_Iteration, i_Year, True, Me.g_al_MaleIdList, Me.g_al_MaleAgeClass, Me.g_al_MaleDead)
                    Me.UniversalDeathSelection(i_Iteration, i_Year, False, Me.g_al_FemaleIdList, Me.g_al_FemaleAgeClass, Me.g_al_FemaleDead)
                    Me.DeadCleanup()

                    ' Recording runs after DeadCleanup, so counts exclude this year's deaths. It
                    ' runs before growth, so the age pyramid sees each survivor in its pre-aging
                    ' class.
                    Me.EndOfTheYearCollectors(i_Iteration, i_Year, bool_ResilientThisIteration, bool_ReachedExtinction, bool_ReachedTPS, bool_ReachGD)
                    al_TotalN.Add(Me.g_al_MaleIdList.Count + Me.g_al_FemaleIdList.Count)

                    'GROWTH
                    Me.UniversalGrowth(Me.ZI.g_al_MaleQx.Count - 1, Me.g_al_MaleAgeClass)
                    Me.UniversalGrowth(Me.ZI.g_al_FemaleQx.Count - 1, Me.g_al_FemaleAgeClass)

                    'END WITH CLEAN UP
                    Me.EndOfTheYearCleanup()
                End If

                bar.Increment()
            Next

            ' The lambda is computed from the year totals gathered above, including the shorter
            ' list of a run that went extinct.
            Me.g_al_Lambda.Add(ArrayListFunctions.GeometricLambda(al_TotalN))

            'WRITE ITERATION RESULTS TO DISPLAY
            GraphStochasticUpdate(i_Iteration, al_TotalN, ch_Run)

            'END WITH ITERATION CLEAN UP
            Me.EndOfTheIterationCleanup()
        Next

        ' Runs only after every iteration has filled SR's raw arrays and the survivor counts.
        Me.EndOfTheModelCollectors()

    End Sub

    ''' <summary>
    ''' Returns the year count for the mode; any mode not listed throws InvalidOperationException.
    ''' </summary>
    Private Function UniversalModelYearSelector(ByVal mode As Modes) As Integer
        Select Case mode
            Case Modes.UserDefinedYears
                Return Me.ZI.g_i_UserYears

            Case Modes.TenYears
                Return 10

            Case Modes.OneHundredYears
                Return 100

            Case Else
                Throw New InvalidOperationException
        End Select
    End Function

    ''' <summary>
    ''' Arrays are ReDimmed with upper bounds (iterations, years). Iteration row 0 is never written,
    ''' since iterations run from 1; year 0 holds the starting values. Age pyramids are summed
    ''' across iterations, so they are indexed only by year and age class.
    ''' </summary>
    Private Sub UniversalModelIntialization()
        ReDim Me.SR.g_a_RawMaleN(Me.g_i_ModelIterations, Me.g_i_ModelYears)
        ReDim Me.SR.g_a_RawFemaleN(Me.g_i_ModelIterations, Me.g_i_ModelYears)
        ReDim Me.SR.g_a_RawBirths(Me.g_i_ModelIterations, Me.g_i_ModelYears)
        ReDim Me.SR.g_a_RawMaleDeaths(Me.g_i_ModelIterations, Me.g_i_ModelYears)
        ReDim Me.SR.g_a_RawFemaleDeaths(Me.g_i_ModelIterations, Me.g_i_ModelYears)
        ReDim Me.SR.g_a_RawGD(Me.g_i_ModelIterations, Me.g_i_ModelYears)
        ReDim Me.SR.g_a_RawKI(Me.g_i_ModelIterations, Me.g_i_ModelYears)
        ReDim Me.SR.g_a_RawICE(Me.g_i_ModelIterations, Me.g_i_ModelYears)
        ReDim Me.SR.g_a_RawPairs(Me.g_i_ModelIterations, Me.g_i_ModelYears)
        ReDim Me.SR.g_a_RawImports(Me.g_i_ModelIterations, Me.g_i_ModelYears)
        ReDim Me.SR.g_a_RawExports(Me.g_i_ModelIterations, Me.g_i_ModelYears)
        ReDim Me.SR.g_a_RawCatastrophes(Me.g_i_ModelIterations, Me.g_i_ModelYears)
        If Me.ZI.g_bool_AP Then
            ReDim Me.SR.g_a_MaleAgePyramid(Me.g_i_ModelYears, Me.ZI.g_al_MaleQx.Count - 1)
            ReDim Me.SR.g_a_FemaleAgePyramid(Me.g_i_ModelYears, Me.ZI.g_al_FemaleQx.Count - 1)
        End If
        ReDim Me.g_a_SurvivingPopsAll(Me.g_i_ModelYears)
        ReDim Me.g_a_SurvivingPopsMale(Me.g_i_ModelYears)
        ReDim Me.g_a_SurvivingPopsFemale(Me.g_i_ModelYears)
    End Sub

#End Region

#Region "End Year Collectors"

    ''' <summary>
    ''' The ByRef flags persist across the years of one iteration. Once a threshold is met, its flag
    ''' blocks any further entries, so each threshold list gains at most one year per iteration. The
    ''' N collector runs first because the TPS check reads year 0 from the raw N arrays.
    ''' </summary>
    Private Sub EndOfTheYearCollectors(ByVal i_Iteration As Integer, ByVal i_Year As Integer, ByRef bool_Resiliant As Boolean, _
        ByRef bool_ReachExtinct As Boolean, ByRef bool_ReachTPS As Boolean, ByRef bool_ReachGD As Boolean)

        Me.EndOfTheYearCollectorN(i_Iteration, i_Year)

        If Me.ZI.g_bool_GenCalc Then
            Me.EndOfTheYearCollectorGD(i_Iteration, i_Year)
            Me.EndOfTheYearCollectorKI(i_Iteration, i_Year)
            Me.EndOfTheYearCollectorICE(i_Iteration, i_Year)
        End If

        If Me.ZI.g_bool_AP Then Me.EndOfTheYearCollectorAP(i_Year)

        'Calculate the new bool_Resiliant
        If Me.ZI.g_bool_Resi Then
            ' The resilience flag turns on the first time the total is back at or above the
            ' population counted before the resilience removal, and it stays on for the rest of
            ' the iteration.
            Dim i_PopN As Integer = Me.g_al_MaleIdList.Count + Me.g_al_FemaleIdList.Count
            If Not bool_Resiliant Then
                If i_PopN >= Me.g_i_InitialN_B4_Resi Then
                    bool_Resiliant = True
                End If
            End If
        End If

        'Calculate the new g_bool_ReachExtinct
        Dim i_Pop As Integer = Me.g_al_MaleIdList.Count + Me.g_al_FemaleIdList.Count
        ' Extinction is the first year the total is at or below ZI.g_i_ExtinctThreshold. With a
        ' large threshold this can already be year 0.
        If Not bool_ReachExtinct Then
            If i_Pop <= Me.ZI.g_i_ExtinctThreshold Then
                bool_ReachExtinct = True
                Me.g_al_YearsToExtinct.Add(i_Year)
            End If
        End If

        'GenerateValues for Ne
        If Me.ZI.g_bool_TPS Then
            If Not bool_ReachTPS Then
                ' The direction of the TPS test depends on where the run started. With TPS 50 and
                ' a starting total of 40, it is met when the total reaches 50 or more. With a
                ' starting total of 60, it is met when the total falls to 50 or less.
                Dim i_InitialPop As Integer = CType(Me.SR.g_a_RawMaleN(i_Iteration, 0) + Me.SR.g_a_RawFemaleN(i_Iteration, 0), Integer)
                If i_InitialPop <= Me.ZI.g_i_TPS Then
                    If i_Pop >= Me.ZI.g_i_TPS Then
                        bool_ReachTPS = True
                        Me.g_al_YearsToTPS.Add(i_Year)
                    End If
                ElseIf i_Pop <= Me.ZI.g_i_TPS Then
                    bool_ReachTPS = True
                    Me.g_al_YearsToTPS.Add(i_Year)
                End If
            End If
        End If


        If Me.ZI.g_bool_GenCalc Then
            'GenerateValues for GD
            If Not bool_ReachGD Then
                ' Same direction rule as TPS, applied to gene diversity. With a threshold of 0.9
                ' and an initial GD of 0.95, the first year with GD at or below 0.9 is recorded.
                ' GD is 0 for an empty population, so an emptying population meets a positive
                ' threshold from above.
                Dim dbl_InitialGD As Double = Me.SR.g_a_RawGD(i_Iteration, 0)
                Dim dbl_GD As Double = Me.SR.g_a_RawGD(i_Iteration, i_Year)
                If dbl_InitialGD <= Me.ZI.g_dbl_GDThreshold Then
                    If dbl_GD >= Me.ZI.g_dbl_GDThreshold Then
                        bool_ReachGD = True
                        Me.g_al_YearsToGD.Add(i_Year)
                    End If
                ElseIf dbl_GD <= Me.ZI.g_dbl_GDThreshold Then
                    bool_ReachGD = True
                    Me.g_al_YearsToGD.Add(i_Year)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Raw N is written every recorded year, even when it is zero. Survivor counters rise only for
    ''' non-empty populations, and the male and female counters move independently.
    ''' </summary>
    Private Sub EndOfTheYearCollectorN(ByVal i_Iteration As Integer, ByVal i_Year As Integer)
        Me.SR.g_a_RawMaleN(i_Iteration, i_Year) = Me.g_al_MaleIdList.Count
        Me.SR.g_a_RawFemaleN(i_Iteration, i_Year) = Me.g_al_FemaleIdList.Count

        If Me.g_al_MaleIdList.Count + Me.g_al_FemaleIdList.Count = 0 Then Exit Sub

        g_a_SurvivingPopsAll(i_Year) += 1
        If Me.g_al_MaleIdList.Count <> 0 Then g_a_SurvivingPopsMale(i_Year) += 1
        If Me.g_al_FemaleIdList.Count <> 0 Then g_a_SurvivingPopsFemale(i_Year) += 1
    End Sub

    ''' <summary>
    ''' An empty population records a GD of 0 without calling SD.CalculatePopGD.
    ''' </summary>
    Private Sub EndOfTheYearCollectorGD(ByVal i_Iteration As Integer, ByVal i_Year As Integer)
        Dim dbl_GD As Double = 0
        If Me.g_al_MaleIdList.Count + Me.g_al_FemaleIdList.Count = 0 Then
        Else
            dbl_GD = SD.CalculatePopGD()
        End If

        Me.SR.g_a_RawGD(i_Iteration, i_Year) = dbl_GD
    End Sub

    Private Sub EndOfTheYearCollectorKI(ByVal i_Iteration As Integer, ByVal i_Year As Integer)

        Dim dbl_KI As Double = 0
        If Me.g_al_MaleIdList.Count + Me.g_al_FemaleIdList.Count = 0 Then
        Else
            ' Mean of every KI value in SD's genetic list. With KIs 1, 0.5 and 0.75 it records
            ' 0.75. An empty genetic list records 0 rather than dividing by zero.
            For i_KI_Index As Integer = 0 To SD.g_al_GeneticKI.Count - 1
                dbl_KI += CType(SD.g_al_GeneticKI(i_KI_Index), Double)
            Next
            If SD.g_al_GeneticKI.Count = 0 Then
                dbl_KI = 0
            Else
                dbl_KI = dbl_KI / SD.g_al_GeneticKI.Count
            End If
        End If

        Me.SR.g_a_RawKI(i_Iteration, i_Year) = dbl_KI
    End Sub

    Private Sub EndOfTheYearCollectorICE(ByVal i_Iteration As Integer, ByVal i_Year As Integer)
        Dim dbl_ICE As Double = 0
        If Me.g_al_MaleIdList.Count + Me.g_al_FemaleIdList.Count = 0 Then
        Else
            dbl_ICE = SD.CalculatePopICE()
        End If
        Me.SR.g_a_RawICE(i_Iteration, i_Year) = dbl_ICE
    End Sub

    ''' <summary>
    ''' Counts each age class as a run of equal values in the age-class list, using LastIndexOf to
    ''' find where the run ends. This is correct only when equal classes sit together. Births
    ''' inserted at the front with class 0, imports placed by GetAgeClassInsertionPoint and uniform
    ''' aging keep an ascending order.
    ''' </summary>
    Private Sub EndOfTheYearCollectorAP(ByVal i_Year As Integer)
        Dim i_Index As Integer

        'Deal With the Males
        i_Index = 0
        ' Example: the classes [0,0,1,3,3,3] add 2 to class 0, 1 to class 1 and 3 to class 3. The
        ' index then jumps past each run.
        Do While i_Index < Me.g_al_MaleAgeClass.Count
            Dim i_AgeClass As Integer = CType(Me.g_al_MaleAgeClass(i_Index), Integer)
            Dim i_LastIndex As Integer = Me.g_al_MaleAgeClass.LastIndexOf(i_AgeClass)
            Dim i_AgeClassN As Integer = i_LastIndex - i_Index + 1
            With Me.SR
                .g_a_MaleAgePyramid(i_Year, i_AgeClass) += i_AgeClassN
            End With
            i_Index = i_LastIndex + 1
        Loop

        'Deal with the Females
        i_Index = 0
        Do While i_Index < Me.g_al_FemaleAgeClass.Count
            Dim i_AgeClass As Integer = CType(Me.g_al_FemaleAgeClass(i_Index), Integer)
            Dim i_LastIndex As Integer = Me.g_al_FemaleAgeClass.LastIndexOf(i_AgeClass)
            Dim i_AgeClassN As Integer = i_LastIndex - i_Index + 1
            With Me.SR
                .g_a_FemaleAgePyramid(i_Year, i_AgeClass) += i_AgeClassN
            End With
            i_Index = i_LastIndex + 1
        Loop

    End Sub


#End Region

#Region "End Model Collectors"

    Private Sub EndOfTheModelCollectors()

        ' Sex-specific series divide by that sex's survivor counts. Births and the other combined
        ' series divide by g_a_SurvivingPopsAll.
        Me.SR.g_al_MeanMaleN = Me.EndOfTheModelCollector(Me.SR.g_a_RawMaleN, Me.g_a_SurvivingPopsMale)
        Me.SR.g_al_MeanFemaleN = Me.EndOfTheModelCollector(Me.SR.g_a_RawFemaleN, Me.g_a_SurvivingPopsFemale)
        Me.SR.g_al_MeanBirths = Me.EndOfTheModelCollector(Me.SR.g_a_RawBirths, Me.g_a_SurvivingPopsAll)
        Me.SR.g_al_MeanMaleDeaths = Me.EndOfTheModelCollectorDeath(Me.SR.g_a_RawMaleDeaths, Me.g_a_SurvivingPopsMale)
        Me.SR.g_al_MeanFemaleDeaths = Me.EndOfTheModelCollectorDeath(Me.SR.g_a_RawFemaleDeaths, Me.g_a_SurvivingPopsFemale)
        Me.SR.g_al_MeanGD = Me.EndOfTheModelCollector(Me.SR.g_a_RawGD, Me.g_a_SurvivingPopsAll)
        Me.SR.g_al_MeanKI = Me.EndOfTheModelCollector(Me.SR.g_a_RawKI, Me.g_a_SurvivingPopsAll)
        Me.SR.g_al_MeanICE = Me.EndOfTheModelCollector(Me.SR.g_a_RawICE, Me.g_a_SurvivingPopsAll)
        Me.SR.g_al_MeanPairs = Me.EndOfTheModelCollector(Me.SR.g_a_RawPairs, Me.g_a_SurvivingPopsAll)
        Me.SR.g_al_MeanImports = Me.EndOfTheModelCollector(Me.SR.g_a_RawImports, Me.g_a_SurvivingPopsAll)
        Me.SR.g_al_MeanExports = Me.EndOfTheModelCollector(Me.SR.g_a_RawExports, Me.g_a_SurvivingPopsAll)
        Me.SR.g_al_MeanCatastrophes = Me.EndOfTheModelCollector(Me.SR.g_a_RawCatastrophes, Me.g_a_SurvivingPopsAll)

        If Me.ZI.g_bool_Stdev Then
            Me.SR.g_al_SDMaleN = StDevFunctions.ModelStDev(Me.SR.g_al_MeanMaleN, Me.SR.g_a_RawMaleN, Me.g_a_SurvivingPopsMale)
            Me.SR.g_al_SDFemaleN = StDevFunctions.ModelStDev(Me.SR.g_al_MeanFemaleN, Me.SR.g_a_RawFemaleN, Me.g_a_SurvivingPopsFemale)

            ' Total-population deviation uses element-wise sums of the male and female means and
            ' raw arrays, measured against the all-population survivor counts.
            Dim al_MeanTotalPop As ArrayList = ArrayListFunctions.Addition(Me.SR.g_al_MeanMaleN, Me.SR.g_al_MeanFemaleN)
            Dim a_RawTotalPop(,) As Double = ArrayFunctions.Addition(Me.SR.g_a_RawMaleN, Me.SR.g_a_RawFemaleN)
            Me.SR.g_al_SDTotalN = StDevFunctions.ModelStDev(al_MeanTotalPop, a_RawTotalPop, Me.g_a_SurvivingPopsAll)

            If Me.ZI.g_bool_GenCalc Then
                Me.SR.g_al_SDGD = StDevFunctions.ModelStDev(Me.SR.g_al_MeanGD, Me.SR.g_a_RawGD, Me.g_a_SurvivingPopsAll)
                Me.SR.g_al_SDKI = StDevFunctions.ModelStDev(Me.SR.g_al_MeanKI, Me.SR.g_a_RawKI, Me.g_a_SurvivingPopsAll)
                Me.SR.g_al_SDICE = StDevFunctions.ModelStDev(Me.SR.g_al_MeanICE, Me.SR.g_a_RawICE, Me.g_a_SurvivingPopsAll)
            End If

        End If

        If Me.ZI.g_bool_AP Then
            Me.EndOfTheModelCollectorAP(Me.SR.g_a_MaleAgePyramid, Me.g_a_SurvivingPopsMale)
            Me.EndOfTheModelCollectorAP(Me.SR.g_a_FemaleAgePyramid, Me.g_a_SurvivingPopsFemale)
        End If

        ' The lambda deviation is computed from the per-iteration lambdas; SR.g_dbl_MeanLamba is
        ' passed in alongside them.
        Me.SR.g_dbl_StdLamba = StDevFunctions.GenericStDev(Me.g_al_Lambda, Me.SR.g_dbl_MeanLamba)

        ' Proportions divide by all iterations, not by survivors: 30 extinctions in 100 iterations
        ' gives 0.3. The list is sorted first so item 0 is the earliest year and the median is
        ' taken over sorted values.
        If Me.g_al_YearsToExtinct.Count > 0 Then
            Me.g_al_YearsToExtinct.Sort()
            Me.SR.g_dbl_ExtinctProportion = Me.g_al_YearsToExtinct.Count / Me.g_i_ModelIterations
            Me.SR.g_dbl_ExtinctMedian = ArrayListFunctions.Median(Me.g_al_YearsToExtinct)
            Me.SR.g_i_ExtinctMin = CType(Me.g_al_YearsToExtinct.Item(0), Integer)
        End If

        If Me.g_al_YearsToTPS.Count > 0 Then
            Me.g_al_YearsToTPS.Sort()
            Me.SR.g_dbl_TPSProportion = Me.g_al_YearsToTPS.Count / Me.g_i_ModelIterations
            Me.SR.g_dbl_TPSMedian = ArrayListFunctions.Median(Me.g_al_YearsToTPS)
            Me.SR.g_i_TPSMin = CType(Me.g_al_YearsToTPS.Item(0), Integer)
        End If

        If Me.g_al_YearsToGD.Count > 0 Then
            Me.g_al_YearsToGD.Sort()
            Me.SR.g_dbl_GDProportion = Me.g_al_YearsToGD.Count / Me.g_i_ModelIterations
            Me.SR.g_dbl_GDMedian = ArrayListFunctions.Median(Me.g_al_YearsToGD)
            Me.SR.g_i_GDMin = CType(Me.g_al_YearsToGD.Item(0), Integer)
        End If

    End Sub

    ''' <summary>
    ''' For each year, sums the raw values over every iteration and divides by the number of
    ''' iterations still alive that year. Extinct runs contribute zeros to the sum but are not
    ''' counted in the divisor. Example: year 5 values 10, 0, 6, 8 with 3 survivors give 24 / 3 = 8.
    ''' </summary>
    Private Function EndOfTheModelCollector(ByVal a_Raw(,) As Double, ByVal a_SurvivingPops() As Integer) As ArrayList
        Dim al_MeanArray As New ArrayList
        ArrayListFunctions.Initialize(Me.g_i_ModelYears + 1, al_MeanArray)

        For i_Year As Integer = 0 To Me.g_i_ModelYears
            Dim dbl_Value As Double = 0
            For i_Iteration As Integer = 1 To Me.g_i_ModelIterations
                dbl_Value += a_Raw(i_Iteration, i_Year)
            Next

            ' A year with no surviving iterations keeps the value ArrayListFunctions.Initialize
            ' put there.
            If a_SurvivingPops(i_Year) = 0 Then
            Else
                al_MeanArray(i_Year) = dbl_Value / a_SurvivingPops(i_Year)
            End If
        Next

        Return al_MeanArray
    End Function

    ''' <summary>
    ''' Deaths in a year are averaged over the runs alive at the start of that year, meaning the
    ''' survivors recorded for the previous year. Year 0 uses the iteration count. Example: 10
    ''' iterations, 8 survivors at year 2, and 12 deaths summed in year 3 give 12 / 8 = 1.5.
    ''' </summary>
    Private Function EndOfTheModelCollectorDeath(ByVal a_Raw(,) As Double, ByVal a_SurvivingPops() As Integer) As ArrayList
        Dim al_MeanArray As New ArrayList
        ArrayListFunctions.Initialize(Me.g_i_ModelYears + 1, al_MeanArray)

        Dim i_RunsAliveAtYearStart As Integer = Me.g_i_ModelIterations
        For i_Year As Integer = 0 To Me.g_i_ModelYears
            Dim dbl_MortalityIncidents As Double = 0
            For i_Iteration As Integer = 1 To Me.g_i_ModelIterations
                dbl_MortalityIncidents += a_Raw(i_Iteration, i_Year)
            Next

            If i_RunsAliveAtYearStart = 0 Then
                DebugAssert(dbl_MortalityIncidents = 0)
            Else
                al_MeanArray(i_Year) = dbl_MortalityIncidents / i_RunsAliveAtYearStart
            End If
            ' Shifts the divisor, so the next year is averaged over the runs that survived this
            ' one.
            i_RunsAliveAtYearStart = a_SurvivingPops(i_Year)
        Next

        Return al_MeanArray
    End Function

    ''' <summary>
    ''' Replaces each summed age-class count with its mean over the runs in which that sex survived
    ''' the year. Years with no survivors must hold only zeros, as the assertion checks.
    ''' </summary>
    Private Sub EndOfTheModelCollectorAP(ByVal a_AgePyramid(,) As Double, ByVal a_SurvivingPops() As Integer)
        'Convert these values in mean ages into proportions

        For i_Year As Integer = 0 To Me.g_i_ModelYears
            Dim i_N As Integer = a_SurvivingPops(i_Year)
            For i_AgeClass As Integer = 0 To a_AgePyramid.GetLength(1) - 1
                If i_N = 0 Then
                    DebugAssert(a_AgePyramid(i_Year, i_AgeClass) = 0)
                Else
                    a_AgePyramid(i_Year, i_AgeClass) = a_AgePyramid(i_Year, i_AgeClass) / i_N
                End If
            Next
        Next
    End Sub

#End Region

#Region "End of Year Cleanup"

    ''' <summary>
    ''' Genetics cleanup needs the IDs returned by the demographic pass, so the two passes run in
    ''' this order.
    ''' </summary>
    Private Sub DeadCleanup()
        Dim al_DeadIds As ArrayList = Me.DeadDemographicsCleanup()
        If Me.ZI.g_bool_GenCalc Then Me.DeadGeneticsCleanup(al_DeadIds)
    End Sub

    ''' <summary>
    ''' Walks each list from the end so that RemoveAt does not shift entries still to be checked.
    ''' All five parallel lists drop the same index.
    ''' </summary>
    Private Function DeadDemographicsCleanup() As ArrayList
        Dim al_DeadIds As New ArrayList

        For i_PopCounter As Integer = Me.g_al_MaleIdList.Count - 1 To 0 Step -1
            If CType(Me.g_al_MaleDead(i_PopCounter), String) = "dead" Then
                al_DeadIds.Add(Me.g_al_MaleIdList(i_PopCounter))
                Me.g_al_MaleIdList.RemoveAt(i_PopCounter)
                Me.g_al_MaleSire.RemoveAt(i_PopCounter)
                Me.g_al_MaleDam.RemoveAt(i_PopCounter)
                Me.g_al_MaleAgeClass.RemoveAt(i_PopCounter)
                Me.g_al_MaleDead.RemoveAt(i_PopCounter)
            End If
        Next

        For i_PopCounter As Integer = Me.g_al_FemaleIdList.Count - 1 To 0 Step -1
            If CType(Me.g_al_FemaleDead(i_PopCounter), String) = "dead" Then
                al_DeadIds.Add(Me.g_al_FemaleIdList(i_PopCounter))
                Me.g_al_FemaleIdList.RemoveAt(i_PopCounter)
                Me.g_al_FemaleSire.RemoveAt(i_PopCounter)
                Me.g_al_FemaleDam.RemoveAt(i_PopCounter)
                Me.g_al_FemaleAgeClass.RemoveAt(i_PopCounter)
                Me.g_al_FemaleDead.RemoveAt(i_PopCounter)
            End If
        Next

        Return al_DeadIds
    End Function

    ''' <summary>
    ''' al_RowCols starts as 0..n-1, recording each surviving row's position in the matrix before
    ''' removals. Removing at the same index as the genetic lists keeps it aligned. Example: with 5
    ''' rows and IDs at rows 1 and 3 dead, it ends as [0,2,4], and storage copies the 3x3 block of
    ''' those positions.
    ''' </summary>
    Private Sub DeadGeneticsCleanup(ByVal al_DeadIds As ArrayList)
        Dim al_RowCols As New ArrayList

        For i_Index As Integer = 0 To SD.g_al_GeneticIDList.Count - 1
            al_RowCols.Add(i_Index)
        Next

        For i_DeadIndex As Integer = 0 To al_DeadIds.Count - 1
            Dim str_DeadId As String = CType(al_DeadIds(i_DeadIndex), String)
            Dim i_CurrentIndex As Integer = SD.g_al_GeneticIDList.IndexOf(str_DeadId)

            SD.g_al_GeneticIDList.RemoveAt(i_CurrentIndex)
            SD.g_al_GeneticSireIdList.RemoveAt(i_CurrentIndex)
            SD.g_al_GeneticDamIdList.RemoveAt(i_CurrentIndex)
            SD.g_al_GeneticKI.RemoveAt(i_CurrentIndex)
            SD.g_al_GeneticICE.RemoveAt(i_CurrentIndex)

            al_RowCols.RemoveAt(i_CurrentIndex)
        Next

        ' Storage must read SD.g_a_GeneticM at the old positions before GeneticMatrixCreator is
        ' called. Extraction then writes the compacted block into the top-left of the matrix, and
        ' g_i_Row becomes the new row count.
        BinaryGeneticArrayListStorage(False, al_RowCols)

        SD.GeneticMatrixCreator()
        BinaryGeneticArrayListExtraction(False)

        MeanKinshipCalculator()
    End Sub

    ''' <summary>
    ''' First extracts the last running snapshot into the top-left block. The projector then fills
    ''' rows for entries added since that snapshot. DeadGeneticsCleanup with an empty list keeps
    ''' every row, so it re-snapshots the whole matrix, newcomers included, and recalculates mean
    ''' kinship.
    ''' </summary>
    Private Sub NewGeneticsCleanup()
        SD.GeneticMatrixCreator()
        BinaryGeneticArrayListExtraction(False)
        GeneticNavigatorProjector()
        DeadGeneticsCleanup(New ArrayList)
    End Sub

    ''' <summary>
    ''' Catastrophe state lasts exactly one modeled year.
    ''' </summary>
    Private Sub EndOfTheYearCleanup()
        g_bool_CatOccured = False
        ArrayListFunctions.Reset(g_al_CatIndices)
    End Sub

    ''' <summary>
    ''' The gene pools are not reset here, because year 1 always passes the pairing-year test in
    ''' UniversalPairSelection, which clears them. In the genetics branch, the matrix is rebuilt and
    ''' the initial snapshot extracted before g_i_Row is restored, matching the state
    ''' IntializeGenetics left.
    ''' </summary>
    Private Sub EndOfTheIterationCleanup()
        'Reset important Variables
        Me.g_i_IdCounter = 1

        'Restart Demographics
        Me.g_al_MaleIdList = CType(Me.g_al_GlobalMaleIdList.Clone, ArrayList)
        Me.g_al_MaleSire = CType(Me.g_al_GlobalMaleSire.Clone, ArrayList)
        Me.g_al_MaleDam = CType(Me.g_al_GlobalMaleDam.Clone, ArrayList)
        Me.g_al_MaleAgeClass = CType(Me.g_al_GlobalMaleAgeClass.Clone, ArrayList)
        Me.g_al_MaleDead = CType(Me.g_al_GlobalMaleDead.Clone, ArrayList)

        Me.g_al_FemaleIdList = CType(Me.g_al_GlobalFemaleIdList.Clone, ArrayList)
        Me.g_al_FemaleSire = CType(Me.g_al_GlobalFemaleSire.Clone, ArrayList)
        Me.g_al_FemaleDam = CType(Me.g_al_GlobalFemaleDam.Clone, ArrayList)
        Me.g_al_FemaleAgeClass = CType(Me.g_al_GlobalFemaleAgeClass.Clone, ArrayList)
        Me.g_al_FemaleDead = CType(Me.g_al_GlobalFemaleDead.Clone, ArrayList)

        If Me.ZI.g_bool_GenCalc Then
            'Restart Genetics
            SD.g_al_GeneticIDList = CType(Me.g_al_GlobalGeneticIdList.Clone, ArrayList)
            SD.g_al_GeneticSireIdList = CType(Me.g_al_GlobalGeneticSireIdList.Clone, ArrayList)
            SD.g_al_GeneticDamIdList = CType(Me.g_al_GlobalGeneticDamIdList.Clone, ArrayList)
            SD.g_al_GeneticKI = CType(Me.g_al_GlobalGeneticKI.Clone, ArrayList)
            SD.g_al_GeneticICE = CType(Me.g_al_GlobalGeneticICE.Clone, ArrayList)

            SD.GeneticMatrixCreator()
            Me.BinaryGeneticArrayListExtraction(True)
            Me.g_i_Row = Me.g_i_GlobalRow

            SD.g_al_MeanKinshipIds = CType(Me.g_al_GlobalMeanKinshipIds.Clone, ArrayList)
            SD.g_al_MeanKinshipScores = CType(Me.g_al_GlobalMeanKinshipScores.Clone, ArrayList)
            SD.g_al_MeanKinshipPotentialFounders = CType(Me.g_al_GlobalMeanKinshipPotentialFounders.Clone, ArrayList)
            SD.g_al_MeanKinshipFounders = CType(Me.g_al_GlobalMeanKinshipFounders.Clone, ArrayList)
        End If

    End Sub

#End Region

#Region "Create Matrices"

    ''' <summary>
    ''' Keeps only genetic rows whose IDs are in the working male or female lists. al_Rows records
    ''' those rows' original positions. After the removal, the initial matrix is stored from those
    ''' positions, rebuilt and extracted, and mean kinship is computed. This resulting state is what
    ''' every iteration restarts from.
    ''' </summary>
    Private Sub IntializeGenetics()
        'REMOVE DEAD FROM GENETICS
        Dim al_Rows As New ArrayList
        Dim str_ID As String
        Dim i_Index As Integer
        For i_Index = 0 To SD.g_al_GeneticIDList.Count - 1
            str_ID = CType(SD.g_al_GeneticIDList(i_Index), String)
            If Me.g_al_MaleIdList.IndexOf(str_ID) >= 0 Or Me.g_al_FemaleIdList.IndexOf(str_ID) >= 0 Then
                al_Rows.Add(i_Index)
            End If
        Next
        ' Each living individual must match exactly one genetic row; a missing or duplicated ID
        ' would make the counts differ.
        DebugAssert(al_Rows.Count = Me.g_al_MaleIdList.Count + Me.g_al_FemaleIdList.Count)
        ' Removes from the end so that the indices in al_Rows, which refer to the original order,
        ' stay valid during removal.
        For i_Index = SD.g_al_GeneticIDList.Count - 1 To 0 Step -1
            If al_Rows.IndexOf(i_Index) < 0 Then
                SD.g_al_GeneticIDList.RemoveAt(i_Index)
                SD.g_al_GeneticSireIdList.RemoveAt(i_Index)
                SD.g_al_GeneticDamIdList.RemoveAt(i_Index)
                SD.g_al_GeneticKI.RemoveAt(i_Index)
                SD.g_al_GeneticICE.RemoveAt(i_Index)
            End If
        Next

        Me.g_al_GlobalGeneticIdList = CType(SD.g_al_GeneticIDList.Clone, ArrayList)
        Me.g_al_GlobalGeneticSireIdList = CType(SD.g_al_GeneticSireIdList.Clone, ArrayList)
        Me.g_al_GlobalGeneticDamIdList = CType(SD.g_al_GeneticDamIdList.Clone, ArrayList)
        Me.g_al_GlobalGeneticKI = CType(SD.g_al_GeneticKI.Clone, ArrayList)
        Me.g_al_GlobalGeneticICE = CType(SD.g_al_GeneticICE.Clone, ArrayList)

        ' Storage runs after the genetic lists are trimmed but reads matrix positions from before
        ' the trim, so it must come before GeneticMatrixCreator.
        Me.BinaryGeneticArrayListStorage(True, al_Rows)
        SD.GeneticMatrixCreator()
        Me.BinaryGeneticArrayListExtraction(True)
        Me.MeanKinshipCalculator()

        Me.g_i_GlobalRow = Me.g_i_Row
        Me.g_al_GlobalMeanKinshipIds = CType(SD.g_al_MeanKinshipIds.Clone, ArrayList)
        Me.g_al_GlobalMeanKinshipScores = CType(SD.g_al_MeanKinshipScores.Clone, ArrayList)
        Me.g_al_GlobalMeanKinshipPotentialFounders = CType(SD.g_al_MeanKinshipPotentialFounders.Clone, ArrayList)
        Me.g_al_GlobalMeanKinshipFounders = CType(SD.g_al_MeanKinshipFounders.Clone, ArrayList)
    End Sub


    ''' <summary>
    ''' Rows before g_i_Row already exist; rows from g_i_Row on are new. After SD's projector runs
    ''' for an index, its upper-triangle entries are mirrored so the matrix stays symmetric.
    ''' Example: g_i_Row 3 and 5 IDs. Indices 0 to 2 copy columns 3 and 4 down into rows 3 and 4.
    ''' Index 3 copies (3,4) to (4,3). Index 4 copies nothing.
    ''' </summary>
    Private Sub GeneticNavigatorProjector()
        Dim i_Row As Integer = Me.g_i_Row
        For i_Index As Integer = 0 To SD.g_al_GeneticIDList.Count - 1
            SD.GeneticNavigatorProjector(i_Index, i_Row)
            If i_Index < Me.g_i_Row Then
                For i_Col As Integer = i_Row To SD.g_al_GeneticIDList.Count - 1
                    SD.g_a_GeneticM(i_Col, i_Index) = SD.g_a_GeneticM(i_Index, i_Col)
                Next
            Else
                For i_Col As Integer = i_Row + 1 To SD.g_al_GeneticIDList.Count - 1
                    SD.g_a_GeneticM(i_Col, i_Row) = SD.g_a_GeneticM(i_Row, i_Col)
                Next
                i_Row += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' The four mean kinship lists are cleared first, so they hold only this call's entries before
    ''' SD.MeanKinshipCalculator runs.
    ''' </summary>
    Private Sub MeanKinshipCalculator()
        ArrayListFunctions.Reset(SD.g_al_MeanKinshipIds)
        ArrayListFunctions.Reset(SD.g_al_MeanKinshipScores)
        ArrayListFunctions.Reset(SD.g_al_MeanKinshipPotentialFounders)
        ArrayListFunctions.Reset(SD.g_al_MeanKinshipFounders)

        Me.CalculateMeanKinshipLists()

        SD.MeanKinshipCalculator()
    End Sub

    ''' <summary>
    ''' Adds an individual's mean kinship entries only when it is not in ZI.g_al_NoBreed, its KI is
    ''' non-zero, it is not above the largest breeding age class for its sex, and, under KI
    ''' management, its KI is not below ZI.g_dbl_KILevel.
    ''' </summary>
    Private Sub CalculateMeanKinshipLists()
        Dim i_MaxMaleBreedAC As Integer = ZI.GetLargestMaleBreedAgeClass
        Dim i_MaxFemaleBreedAC As Integer = ZI.GetLargestFemaleBreedAgeClass

        ' Without KI management the limit is -1, so any KI of -1 or more passes the low-KI test.
        Dim dbl_KI As Double = -1
        If ZI.g_bool_GM_KI Then dbl_KI = ZI.g_dbl_KILevel

        Dim i_Index As Integer
        For i_Index = 0 To SD.g_al_GeneticIDList.Count - 1
            Dim str_ID As String = CType(SD.g_al_GeneticIDList(i_Index), String)
            Dim str_Sire As String = CType(SD.g_al_GeneticSireIdList(i_Index), String)
            Dim str_Dam As String = CType(SD.g_al_GeneticDamIdList(i_Index), String)
            Dim dbl_GeneticKI As Double = CType(SD.g_al_GeneticKI(i_Index), Double)

            'DIST
            Dim bool_HighAge As Boolean = False
            ' An ID not found among the males is looked up among the females, so every genetic ID
            ' is expected to belong to one of the two working lists.
            Dim i_MaleIndex As Integer = Me.g_al_MaleIdList.IndexOf(str_ID)
            If i_MaleIndex >= 0 Then
                Dim i_AgeClass As Integer = CType(Me.g_al_MaleAgeClass(i_MaleIndex), Integer)
                If i_AgeClass > i_MaxMaleBreedAC Then bool_HighAge = True
            Else
                Dim i_FemaleIndex As Integer = Me.g_al_FemaleIdList.IndexOf(str_ID)
                Dim i_AgeClass As Integer = CType(Me.g_al_FemaleAgeClass(i_FemaleIndex), Integer)
                If i_AgeClass > i_MaxFemaleBreedAC Then bool_HighAge = True
            End If

            'DIST
            Dim bool_LowKI As Boolean = False
            If dbl_GeneticKI < dbl_KI Then bool_LowKI = True

            'DIST
            If Me.ZI.g_al_NoBreed.IndexOf(str_ID) < 0 And dbl_GeneticKI <> 0 And Not bool_HighAge And Not bool_LowKI Then
                ' Each sex's working list is passed to SD along with the individual's own ID, sire
                ' and dam.
                SD.CalculateMeanKinshipLists(str_ID, str_Sire, str_Dam, Me.g_al_MaleIdList, Me.g_al_FemaleIdList)
            End If
        Next
    End Sub

#End Region

#Region "Matrix Math"

    ''' <summary>
    ''' Writes a flattened snapshot back into SD.g_a_GeneticM row by row. It fills only the top-left
    ''' square of the snapshot's size and leaves any larger part of the matrix as it was.
    ''' </summary>
    Private Sub BinaryGeneticArrayListExtraction(ByVal bool_Initial As Boolean)
        Dim al_Matrix As ArrayList = Nothing
        If bool_Initial Then
            al_Matrix = Me.g_al_IGMATRIXLINEAR
        Else
            al_Matrix = Me.g_al_RTGMATRIXLINEAR
        End If

        ' The snapshot holds a square matrix, so its side is the square root of the count: 9
        ' entries give indices 0 to 2.
        Dim i_MaxIndex As Integer = CType(Math.Sqrt(al_Matrix.Count), Integer) - 1
        Dim i_BinaryCounter As Integer = 0
        For i_IndexX As Integer = 0 To i_MaxIndex
            For i_IndexY As Integer = 0 To i_MaxIndex
                SD.g_a_GeneticM(i_IndexX, i_IndexY) = CType(al_Matrix(i_BinaryCounter), Double)
                i_BinaryCounter += 1
            Next
        Next
    End Sub

    ''' <summary>
    ''' Copies the submatrix at the positions in al_RowCols into a row-major list, in al_RowCols
    ''' order. Positions refer to the matrix before the genetic lists were trimmed, which is why the
    ''' row count must already equal the trimmed ID count.
    ''' </summary>
    Private Sub BinaryGeneticArrayListStorage(ByVal bool_Initial As Boolean, ByVal al_RowCols As ArrayList)

        DebugAssert(al_RowCols.Count = SD.g_al_GeneticIDList.Count)

        ' Records how many rows the snapshot holds; later additions are appended after this index.
        Me.g_i_Row = SD.g_al_GeneticIDList.Count
        Dim al_Matrix As New ArrayList

        For i_Index1 As Integer = 0 To al_RowCols.Count - 1
            Dim i_Index1_RealIndex As Integer = CType(al_RowCols(i_Index1), Integer)
            For i_Index2 As Integer = 0 To al_RowCols.Count - 1
                Dim i_Index2_RealIndex As Integer = CType(al_RowCols(i_Index2), Integer)
                al_Matrix.Add(SD.g_a_GeneticM(i_Index1_RealIndex, i_Index2_RealIndex))
            Next
        Next

        If bool_Initial Then
            Me.g_al_IGMATRIXLINEAR = al_Matrix
        Else
            Me.g_al_RTGMATRIXLINEAR = al_Matrix
        End If

    End Sub

#End Region

#Region "Catastrophes"

    ''' <summary>
    ''' Marks each ID in ZI.g_al_ResiIds as dead in whichever sex list holds it; the caller's
    ''' DeadCleanup removes them. Because the lists are restored each iteration, the removal repeats
    ''' at the start of every iteration.
    ''' </summary>
    Private Sub KillSpecimensInTop2Insts()
        For i_ResiPopCounter As Integer = 0 To Me.ZI.g_al_ResiIds.Count - 1
            Dim str_ResiId As String = CType(Me.ZI.g_al_ResiIds(i_ResiPopCounter), String)
            Dim i_PopCounter As Integer = Me.g_al_MaleIdList.IndexOf(str_ResiId)
            If i_PopCounter >= 0 Then
                Me.g_al_MaleDead(i_PopCounter) = "dead"
            Else
                i_PopCounter = Me.g_al_FemaleIdList.IndexOf(str_ResiId)
                Me.g_al_FemaleDead(i_PopCounter) = "dead"
            End If
        Next
    End Sub

#End Region

#Region "Pair Selection"


    ''' <summary>
    ''' Caps the allowed pairs at the smaller of the possible pairs and the pairs needed to reach
    ''' the TPS target. It then walks the gene pool in order, adding each female's breeding
    ''' probability. Example: with an allowed value of 1.2 and female probabilities 0.5, 0.5 and
    ''' 0.5, the running sums are 0.5, 1.0 and 1.5, so two pairs are counted.
    ''' </summary>
    Private Function NumberOfAllowedPairs(ByVal i_Year As Integer) As Integer
        DebugAssert(Me.g_al_MaleGenePool.Count = Me.g_al_FemaleGenePool.Count)

        'Calculate Needed Births
        Dim dbl_NeededPairs As Double
        Dim dbl_MaxPairs As Double = Me.NumberOfPossiblePairs()

        dbl_NeededPairs = Me.NumberOfNeededPairs(i_Year)

        Dim dbl_AllowedPairs As Double = Math.Min(dbl_MaxPairs, dbl_NeededPairs)

        'Determine the number of Pairings
        Dim dbl_FertileFemales As Double = 0
        Dim i_NAllowedPairs As Integer = 0

        For i_Index As Integer = 0 To Me.g_al_MaleGenePool.Count - 1
            Dim str_MaleID As String = CType(Me.g_al_MaleGenePool(i_Index), String)
            Dim i_MaleArrayListIndex As Integer = Me.g_al_MaleIdList.IndexOf(str_MaleID)
            Dim i_MaleAgeClass As Integer = CType(Me.g_al_MaleAgeClass(i_MaleArrayListIndex), Integer)
            Dim dbl_MalePB As Double = Me.PBLookUp(str_MaleID, i_MaleAgeClass, True)

            If dbl_MalePB > 0 Then
                Dim str_FemaleID As String = CType(Me.g_al_FemaleGenePool(i_Index), String)
                Dim i_FemaleArrayListIndex As Integer = Me.g_al_FemaleIdList.IndexOf(str_FemaleID)
                Dim i_FemaleAgeClass As Integer = CType(Me.g_al_FemaleAgeClass(i_FemaleArrayListIndex), Integer)
                Dim dbl_FemalePB As Double = Me.PBLookUp(str_FemaleID, i_FemaleAgeClass, False)

                If dbl_FemalePB > 0 Then
                    dbl_FertileFemales += dbl_FemalePB
                    ' Stops before counting the pair that pushes the summed female probability
                    ' past the allowed value.
                    If dbl_FertileFemales > dbl_AllowedPairs Then Exit For
                    i_NAllowedPairs += 1
                End If
            End If

        Next

        Return i_NAllowedPairs
    End Function

    ''' <summary>
    ''' Expected breeding capacity: the summed female breeding probability over pairs where both
    ''' partners have a probability above zero under current catastrophe and inbreeding adjustments.
    ''' </summary>
    Private Function NumberOfPossiblePairs() As Double
        Dim dbl_FertileFemalesMax As Double = 0

        For i_Index As Integer = 0 To Me.g_al_MaleGenePool.Count - 1
            Dim str_MaleID As String = CType(Me.g_al_MaleGenePool(i_Index), String)
            Dim i_MaleArrayListIndex As Integer = Me.g_al_MaleIdList.IndexOf(str_MaleID)
            Dim i_MaleAgeClass As Integer = CType(Me.g_al_MaleAgeClass(i_MaleArrayListIndex), Integer)
            Dim dbl_MalePB As Double = Me.PBLookUp(str_MaleID, i_MaleAgeClass, True)

            If dbl_MalePB > 0 Then
                Dim str_FemaleID As String = CType(Me.g_al_FemaleGenePool(i_Index), String)
                Dim i_FemaleArrayListIndex As Integer = Me.g_al_FemaleIdList.IndexOf(str_FemaleID)
                Dim i_FemaleAgeClass As Integer = CType(Me.g_al_FemaleAgeClass(i_FemaleArrayListIndex), Integer)
                Dim dbl_FemalePB As Double = Me.PBLookUp(str_FemaleID, i_FemaleAgeClass, False)

                If dbl_FemalePB > 0 Then dbl_FertileFemalesMax += dbl_FemalePB
            End If
        Next

        Return dbl_FertileFemalesMax
    End Function

    ''' <summary>
    ''' Example: TPS 50, 40 alive and 5 expected deaths leave 15 to add. With BSR 0.5 and first-year
    ''' mortality 0.2 for males and 0.25 for females, the births needed are 7.5/0.8 + 7.5/0.75 =
    ''' 19.375. Dividing by ANO 1.5 gives about 12.9 pairs. A target already met returns 0.
    ''' </summary>
    Private Function NumberOfNeededPairs(ByVal i_Year As Integer) As Double
        Dim dbl_TPS As Double = CType(Me.g_al_TPS(i_Year), Double)
        Dim dbl_ExistingN As Double = Me.g_al_MaleIdList.Count + Me.g_al_FemaleIdList.Count
        Dim dbl_OffspringFromDying As Double = Me.NumberOfExpectedDeaths(i_Year)

        Dim dbl_NIdealPop As Double = dbl_TPS - dbl_ExistingN + dbl_OffspringFromDying
        If dbl_NIdealPop <= 0 Then Return 0

        ' No individual ID is passed, so the lookups start from the age class 0 rates for the new
        ' births.
        Dim dbl_MortalityM As Double = Me.QxLookUp(Nothing, 0, True)
        Dim dbl_MortalityF As Double = Me.QxLookUp(Nothing, 0, False)

        Dim dbl_NeededBirthsM As Double = (dbl_NIdealPop * Me.ZI.g_dbl_BSR) / (1 - dbl_MortalityM)
        Dim dbl_NeededBirthsF As Double = (dbl_NIdealPop * (1 - Me.ZI.g_dbl_BSR)) / (1 - dbl_MortalityF)
        Dim dbl_NeededBirths As Double = dbl_NeededBirthsM + dbl_NeededBirthsF
        ' A non-negative ZI.g_i_TPSBirths caps the births needed; a negative value leaves them
        ' uncapped.
        If Me.ZI.g_i_TPSBirths >= 0 Then dbl_NeededBirths = Math.Min(dbl_NeededBirths, Me.ZI.g_i_TPSBirths)


        Return dbl_NeededBirths / Me.ZI.g_dbl_ANO
    End Function

    ''' <summary>
    ''' Sums each living individual's mortality rate for its age class as the expected number of
    ''' deaths. In year 1, age class 0 individuals are left out, matching UniversalDeathSelection,
    ''' which does not kill age class 0 individuals in year 1 unless their ID starts with "X"; no
    ''' newborns exist yet when this runs.
    ''' </summary>
    Private Function NumberOfExpectedDeaths(ByVal i_Year As Integer) As Double
        Dim dbl_ExpectedDeaths As Double = 0

        For i_Index As Integer = 0 To Me.g_al_MaleIdList.Count - 1
            Dim str_ID As String = CType(Me.g_al_MaleIdList(i_Index), String)
            Dim i_AgeClass As Integer = CType(Me.g_al_MaleAgeClass(i_Index), Integer)
            Dim dbl_MortalityM As Double = Me.QxLookUp(str_ID, i_AgeClass, True)

            If i_AgeClass = 0 And i_Year = 1 Then Continue For

            dbl_ExpectedDeaths += dbl_MortalityM
        Next

        For i_Index As Integer = 0 To Me.g_al_FemaleIdList.Count - 1
            Dim str_ID As String = CType(Me.g_al_FemaleIdList(i_Index), String)
            Dim i_AgeClass As Integer = CType(Me.g_al_FemaleAgeClass(i_Index), Integer)
            Dim dbl_MortalityF As Double = Me.QxLookUp(str_ID, i_AgeClass, False)

            If i_AgeClass = 0 And i_Year = 1 Then Continue For

            dbl_ExpectedDeaths += dbl_MortalityF
        Next

        Return dbl_ExpectedDeaths
    End Function

#End Region

#Region "Imports/Exports"

    ''' <summary>
    ''' Applies every import/export row scheduled for this year, in list order, so later rows see
    ''' the population changed by earlier ones. Type strings not matched here are ignored.
    ''' </summary>
    Private Sub ImportExportMain(ByVal i_Iteration As Integer, ByVal i_Year As Integer)
        For i_IE_Index As Integer = 0 To Me.ZI.g_al_IEYear.Count - 1
            If CType(Me.ZI.g_al_IEYear(i_IE_Index), Integer) = i_Year Then
                Dim str_IE_Type As String = CType(Me.ZI.g_al_IEType(i_IE_Index), String)
                Dim str_IE_Genetics As String = CType(Me.ZI.g_al_IEGenetics(i_IE_Index), String)
                Dim i_IE_N As Integer = CType(Me.ZI.g_al_IENIT(i_IE_Index), Integer)
                Dim str_IE_Sex As String = CType(Me.ZI.g_al_IESex(i_IE_Index), String)
                Dim i_IE_MinAge As Integer = CType(Me.ZI.g_al_IEMinAge(i_IE_Index), Integer)
                Dim i_IE_MaxAge As Integer = CType(Me.ZI.g_al_IEMaxAge(i_IE_Index), Integer)

                If str_IE_Type = "Import" Then
                    Me.Import(i_Iteration, i_Year, i_IE_N, str_IE_Sex, i_IE_MinAge, i_IE_MaxAge)
                ElseIf str_IE_Type = "Export Simple" Then
                    Me.Export(i_Iteration, i_Year, str_IE_Genetics, i_IE_N, str_IE_Sex, i_IE_MinAge, i_IE_MaxAge)
                ElseIf str_IE_Type = "Export Threshold" Then
                    If str_IE_Sex = "Male" Then
                        ' A threshold export removes the excess over the given count. Example: 12
                        ' males with a threshold of 8 export 4. At or below the threshold the
                        ' count is 0 or negative, and Export returns at once.
                        i_IE_N = Me.g_al_MaleIdList.Count - i_IE_N
                    Else
                        i_IE_N = Me.g_al_FemaleIdList.Count - i_IE_N
                    End If
                    Me.Export(i_Iteration, i_Year, str_IE_Genetics, i_IE_N, str_IE_Sex, i_IE_MinAge, i_IE_MaxAge)
                End If
            End If
        Next
    End Sub

#Region "Imports"

    ''' <summary>
    ''' Genetics is rebuilt after the whole batch, not once per imported individual.
    ''' </summary>
    Private Sub Import(ByVal i_Iteration As Integer, ByVal i_Year As Integer, ByVal i_N As Integer, ByVal str_Sex As String, ByVal i_MinAge As Integer, ByVal i_MaxAge As Integer)
        If str_Sex = "Male" Then
            Me.Importer(i_Iteration, i_Year, i_N, i_MinAge, i_MaxAge, Me.g_al_MaleIdList, Me.g_al_MaleSire, Me.g_al_MaleDam, Me.g_al_MaleAgeClass, Me.g_al_MaleDead)
        Else
            Me.Importer(i_Iteration, i_Year, i_N, i_MinAge, i_MaxAge, Me.g_al_FemaleIdList, Me.g_al_FemaleSire, Me.g_al_FemaleDam, Me.g_al_FemaleAgeClass, Me.g_al_FemaleDead)
        End If
        If Me.ZI.g_bool_GenCalc Then Me.NewGeneticsCleanup()
    End Sub

    ''' <summary>
    ''' Each import gets a new ID, an age between the bounds, and "WILD" for both parents. It is
    ''' inserted at the position of its age so the age-class lists keep their grouping. All i_N
    ''' requested individuals are always added and counted.
    ''' </summary>
    Private Sub Importer(ByVal i_Iteration As Integer, ByVal i_Year As Integer, ByVal i_N As Integer, ByVal i_MinAge As Integer, ByVal i_MaxAge As Integer, ByVal al_SexIdList As ArrayList, ByVal al_SexSire As ArrayList, ByVal al_SexDam As ArrayList, _
        ByVal al_SexAgeClass As ArrayList, ByVal al_SexDead As ArrayList)

        For i_Index As Integer = 0 To i_N - 1
            Dim str_Id As String = ImportGenetics()
            Dim i_ImportAge As Integer = RandomGenerator.Next(i_MinAge, i_MaxAge + 1)
            Dim i_InsertIndex As Integer = StochasticModeler.GetAgeClassInsertionPoint(i_ImportAge, al_SexAgeClass)

            al_SexIdList.Insert(i_InsertIndex, str_Id)
            al_SexSire.Insert(i_InsertIndex, "WILD")
            al_SexDam.Insert(i_InsertIndex, "WILD")
            al_SexAgeClass.Insert(i_InsertIndex, i_ImportAge)
            al_SexDead.Insert(i_InsertIndex, "alive")
        Next

        Me.SR.g_a_RawImports(i_Iteration, i_Year) += i_N
    End Sub

    ''' <summary>
    ''' Returns where an age class belongs in an ascending list. An existing class returns its first
    ''' index, placing the import before its peers. Otherwise it returns the gap between neighbors.
    ''' Examples on [1,2,5]: 2 gives 1, 3 gives 2, 7 gives 3 and 0 gives 0.
    ''' </summary>
    Private Shared Function GetAgeClassInsertionPoint(ByVal i_AgeClass As Integer, ByVal al_SexAgeClass As ArrayList) As Integer

        If al_SexAgeClass.Count = 0 Then Return 0

        Dim i_Index As Integer = al_SexAgeClass.IndexOf(i_AgeClass)
        If i_Index >= 0 Then Return i_Index

        If al_SexAgeClass.Count = 1 Then
            If i_AgeClass > CType(al_SexAgeClass(0), Integer) Then
                Return 1
            Else
                Return 0
            End If
        End If

        For i_Counter As Integer = 0 To al_SexAgeClass.Count - 2
            Dim i_CurrentAgeClass As Integer = CType(al_SexAgeClass(i_Counter), Integer)
            Dim i_NextAgeClass As Integer = CType(al_SexAgeClass(i_Counter + 1), Integer)
            If i_AgeClass > i_CurrentAgeClass And i_AgeClass < i_NextAgeClass Then Return i_Counter + 1
        Next

        If i_AgeClass > CType(al_SexAgeClass(al_SexAgeClass.Count - 1), Integer) Then Return al_SexAgeClass.Count
        Return 0
    End Function

    ''' <summary>
    ''' Import IDs use the "Z_" prefix, so UniversalDeathSelection does not treat them as newborns.
    ''' In genetics they get "WILD" parents and a KI of 1.
    ''' </summary>
    Private Function ImportGenetics() As String
        Dim str_Id As String = "Z_" & Me.g_i_IdCounter

        If Me.ZI.g_bool_GenCalc Then
            DebugAssert(SD.g_al_GeneticIDList.IndexOf(str_Id) < 0)
            SD.g_al_GeneticIDList.Add(str_Id)
            SD.g_al_GeneticSireIdList.Add("WILD")
            SD.g_al_GeneticDamIdList.Add("WILD")
            SD.g_al_GeneticKI.Add(1)
        End If

        Me.g_i_IdCounter += 1

        Return str_Id
    End Function

#End Region

#Region "Exports"

    ''' <summary>
    ''' Candidates are the individuals of the sex within the age range, in scrambled order.
    ''' "Valuable" settings reorder them by effective mean kinship: "Most" sorts with SortByDouble,
    ''' otherwise ReverseSortByDouble is used. The list is trimmed to i_N, marked dead and removed
    ''' at once.
    ''' </summary>
    Private Sub Export(ByVal i_Iteration As Integer, ByVal i_Year As Integer, ByVal str_Genetics As String, ByVal i_N As Integer, ByVal str_Sex As String, ByVal i_MinAge As Integer, ByVal i_MaxAge As Integer)

        If i_N <= 0 Then Exit Sub
        Dim al_IDs As ArrayList

        If str_Sex = "Male" Then
            al_IDs = Me.GetIDsRandom(i_MinAge, i_MaxAge, Me.g_al_MaleIdList, Me.g_al_MaleAgeClass)
        Else
            al_IDs = Me.GetIDsRandom(i_MinAge, i_MaxAge, Me.g_al_FemaleIdList, Me.g_al_FemaleAgeClass)
        End If

        ' "Valuable" settings need genetic calculation; GetGeneticValues throws when it is off.
        If str_Genetics.Contains("Valuable") Then
            Dim al_MK As ArrayList = Me.GetGeneticValues(al_IDs)

            If str_Genetics.Contains("Most") Then
                ArrayListFunctions.SortByDouble(al_MK, al_IDs)
            Else
                ArrayListFunctions.ReverseSortByDouble(al_MK, al_IDs)
            End If
        End If

        ArrayListFunctions.TrimToSize(i_N, al_IDs)

        If str_Sex = "Male" Then
            Me.Exporter(i_Iteration, i_Year, al_IDs, Me.g_al_MaleIdList, Me.g_al_MaleDead)
        Else
            Me.Exporter(i_Iteration, i_Year, al_IDs, Me.g_al_FemaleIdList, Me.g_al_FemaleDead)
        End If

        ' Removing exports at once keeps them out of later import/export rows, catastrophe draws,
        ' pairing and the year's other steps.
        Me.DeadCleanup()
    End Sub

    ''' <summary>
    ''' Shared and stateless: it filters by the inclusive age range and then scrambles, so exports
    ''' without genetic ordering are a random sample.
    ''' </summary>
    Private Shared Function GetIDsRandom(ByVal i_MinAge As Integer, ByVal i_MaxAge As Integer, ByVal al_SexIdList As ArrayList, ByVal al_SexAgeClass As ArrayList) As ArrayList
        Dim al_RandomIDList As New ArrayList

        For i_Index As Integer = 0 To al_SexIdList.Count - 1
            Dim i_AgeClass As Integer = CType(al_SexAgeClass(i_Index), Integer)

            If i_AgeClass >= i_MinAge And i_AgeClass <= i_MaxAge Then
                Dim str_Id As String = CType(al_SexIdList(i_Index), String)
                al_RandomIDList.Add(str_Id)
            End If
        Next

        ArrayListFunctions.Scramble(al_RandomIDList)

        Return al_RandomIDList
    End Function

    ''' <summary>
    ''' Returns effective mean kinship values in the same order as al_IDs, so the two lists can be
    ''' sorted together.
    ''' </summary>
    Private Function GetGeneticValues(ByVal al_IDs As ArrayList) As ArrayList
        If Not Me.ZI.g_bool_GenCalc Then Throw New InvalidOperationException()

        Dim al_MK As New ArrayList

        For i_Index As Integer = 0 To al_IDs.Count - 1
            Dim str_Id As String = CType(al_IDs(i_Index), String)
            Dim dbl_MK As Double = SD.GetEffectiveMK(str_Id)
            al_MK.Add(dbl_MK)
        Next

        Return al_MK
    End Function

    ''' <summary>
    ''' The export count is the number of IDs actually marked, which can be below the request when
    ''' too few individuals are eligible.
    ''' </summary>
    Private Sub Exporter(ByVal i_Iteration As Integer, ByVal i_Year As Integer, ByVal al_IDs As ArrayList, ByVal al_SexIdList As ArrayList, ByVal al_SexDead As ArrayList)

        For i_IDIndex As Integer = 0 To al_IDs.Count - 1
            Dim str_Id As String = CType(al_IDs(i_IDIndex), String)
            Dim i_Index As Integer = al_SexIdList.IndexOf(str_Id)
            al_SexDead(i_Index) = "dead"
        Next

        Me.SR.g_a_RawExports(i_Iteration, i_Year) += al_IDs.Count
    End Sub

#End Region

#End Region

#Region "Catastrophes"

    ''' <summary>
    ''' Each configured catastrophe is drawn independently with its own probability, so several can
    ''' strike in one year. Their indices are kept for CatastrophesLookUp, which applies the first
    ''' match.
    ''' </summary>
    Private Sub CatastrophesMain(ByVal i_Iteration As Integer, ByVal i_Year As Integer)

        For i_CatIndex As Integer = 0 To Me.ZI.g_al_CatOccuring.Count - 1
            Dim dbl_Proportion As Double = CType(Me.ZI.g_al_CatOccuring(i_CatIndex), Double)

            If RandomGenerator.NextDouble <= dbl_Proportion Then
                Me.g_bool_CatOccured = True
                Me.g_al_CatIndices.Add(i_CatIndex)
            End If
        Next

        ' Records only whether any catastrophe happened this year (1), not how many.
        If Me.g_bool_CatOccured Then Me.SR.g_a_RawCatastrophes(i_Iteration, i_Year) = 1
    End Sub

#End Region

#Region "Look Ups"

    Private Function QxLookUp(ByVal str_ID As String, ByVal i_AgeClass As Integer, ByVal bool_IsMale As Boolean) As Double
        Return Me.SharedLookUp(str_ID, i_AgeClass, bool_IsMale, True)
    End Function

    Private Function PBLookUp(ByVal str_ID As String, ByVal i_AgeClass As Integer, ByVal bool_IsMale As Boolean) As Double
        Return Me.SharedLookUp(str_ID, i_AgeClass, bool_IsMale, False)
    End Function

    ''' <summary>
    ''' Starts from the sex's Qx or PB table entry for the age class. A catastrophe override is
    ''' applied next. The inbreeding override comes last, so it replaces a catastrophe value when
    ''' both apply. The inbreeding step looks the ID up in SD's genetic list, so it needs an ID held
    ''' there.
    ''' </summary>
    Private Function SharedLookUp(ByVal str_ID As String, ByVal i_AgeClass As Integer, ByVal bool_IsMale As Boolean, ByVal bool_IsMort As Boolean) As Double

        'Standard Look Up
        Dim dbl_Value As Double
        If bool_IsMale Then
            If bool_IsMort Then
                dbl_Value = CType(Me.ZI.g_al_MaleQx(i_AgeClass), Double)
            Else
                dbl_Value = CType(Me.ZI.g_al_MalePB(i_AgeClass), Double)
            End If
        Else
            If bool_IsMort Then
                dbl_Value = CType(Me.ZI.g_al_FemaleQx(i_AgeClass), Double)
            Else
                dbl_Value = CType(Me.ZI.g_al_FemalePB(i_AgeClass), Double)
            End If
        End If

        'Catastrophe Look Up
        If Me.g_bool_CatOccured Then dbl_Value = Me.CatastrophesLookUp(dbl_Value, i_AgeClass, bool_IsMale, bool_IsMort)

        'INBREEDING Look Up IF NESSESSARY
        If Me.ZI.g_bool_ICE And GlobalFunctions.IsObject(str_ID) Then
            Dim i_PopIndex As Integer = SD.g_al_GeneticIDList.IndexOf(str_ID)
            Dim dbl_ICE As Double = CType(SD.g_al_GeneticICE(i_PopIndex), Double)
            ' ICE values of 0 or 7 skip the inbreeding rules and keep the rate from the earlier
            ' steps.
            If dbl_ICE <> 0 And dbl_ICE <> 7 Then dbl_Value = Me.InbreedingLookUp(dbl_ICE, dbl_Value, i_AgeClass, bool_IsMale, bool_IsMort)
        End If

        'Return Value
        Return dbl_Value
    End Function

    ''' <summary>
    ''' Scans the catastrophes that occurred in the order they were drawn and returns the first
    ''' override whose sex ("Male", "Female" or "Both") and inclusive age range match. A table value
    ''' of 777 is passed over for that rate and the scan continues.
    ''' </summary>
    Private Function CatastrophesLookUp(ByVal dbl_Value As Double, ByVal i_AgeClass As Integer, ByVal bool_IsMale As Boolean, ByVal bool_IsMort As Boolean) As Double

        For i_CatIndex As Integer = 0 To Me.g_al_CatIndices.Count - 1
            Dim i_CatArrayIndex As Integer = CType(Me.g_al_CatIndices(i_CatIndex), Integer)
            Dim str_Sex As String = CType(Me.ZI.g_al_CatSex(i_CatArrayIndex), String)
            Dim i_MinAge As Integer = CType(Me.ZI.g_al_CatMinAge(i_CatArrayIndex), Integer)
            Dim i_MaxAge As Integer = CType(Me.ZI.g_al_CatMaxAge(i_CatArrayIndex), Integer)
            Dim dbl_Cat_PB As Double = CType(Me.ZI.g_al_CatPB(i_CatArrayIndex), Double)
            Dim dbl_Cat_Qx As Double = CType(Me.ZI.g_al_CatQx(i_CatArrayIndex), Double)

            'DefinesSex
            Dim bool_CatSexMatches As Boolean = False
            If str_Sex = "Male" And bool_IsMale Then
                bool_CatSexMatches = True
            ElseIf str_Sex = "Female" And Not bool_IsMale Then
                bool_CatSexMatches = True
            ElseIf str_Sex = "Both" Then
                bool_CatSexMatches = True
            End If

            'Look For Change In Value
            If bool_CatSexMatches = True And i_AgeClass >= i_MinAge And i_AgeClass <= i_MaxAge Then
                ' A matching catastrophe can override only the rate being looked up; the other
                ' rate falls through to later catastrophes or to the unchanged value.
                If bool_IsMort = True And dbl_Cat_Qx <> 777 Then
                    Return dbl_Cat_Qx
                ElseIf bool_IsMort = False And dbl_Cat_PB <> 777 Then
                    Return dbl_Cat_PB
                End If
            End If
        Next

        'IF no chnages then no change
        Return dbl_Value
    End Function

    ''' <summary>
    ''' Works like CatastrophesLookUp, but a rule also needs the individual's ICE to be at or above
    ''' its threshold. Rules are scanned in table order and the first applicable one wins, with 777
    ''' again meaning no override.
    ''' </summary>
    Private Function InbreedingLookUp(ByVal dbl_ICE As Double, ByVal dbl_Value As Double, ByVal i_AgeClass As Integer, ByVal bool_IsMale As Boolean, ByVal bool_IsMort As Boolean) As Double

        For i_Icounter As Integer = 0 To Me.ZI.g_al_ISex.Count - 1
            Dim dbl_IThreshold As Double = CType(Me.ZI.g_al_IThreshold(i_Icounter), Double)
            Dim str_Sex As String = CType(Me.ZI.g_al_ISex(i_Icounter), String)
            Dim i_MinAge As Integer = CType(Me.ZI.g_al_IMinAge(i_Icounter), Integer)
            Dim i_MaxAge As Integer = CType(Me.ZI.g_al_IMaxAge(i_Icounter), Integer)
            Dim dbl_I_Qx As Double = CType(Me.ZI.g_al_IQx(i_Icounter), Double)
            Dim dbl_I_PB As Double = CType(Me.ZI.g_al_IPB(i_Icounter), Double)

            'Defines Sex
            Dim bool_ISexMatches As Boolean = False
            If str_Sex = "Male" And bool_IsMale Then
                bool_ISexMatches = True
            ElseIf str_Sex = "Female" And Not bool_IsMale Then
                bool_ISexMatches = True
            ElseIf str_Sex = "Both" Then
                bool_ISexMatches = True
            End If

            'Look For Change In Value
            If bool_ISexMatches = True And i_AgeClass >= i_MinAge And i_AgeClass <= i_MaxAge And dbl_ICE >= dbl_IThreshold Then
                If bool_IsMort = True And dbl_I_Qx <> 777 Then
                    Return dbl_I_Qx
                ElseIf bool_IsMort = False And dbl_I_PB <> 777 Then
                    Return dbl_I_PB
                End If
            End If
        Next

        'IF no chnages then no change
        Return dbl_Value
    End Function

#End Region

#Region "Management"

    ''' <summary>
    ''' Applies up to two filters before pairing. Mean kinship management reorders each pool by
    ''' effective mean kinship, replacing the scrambled order. KI management then keeps only
    ''' individuals at or above ZI.g_dbl_KILevel. Disabled steps pass shallow clones through
    ''' unchanged.
    ''' </summary>
    Private Sub GeneticManagement(ByVal al_NewEligibleMales As ArrayList, ByVal al_NewEligibleFemales As ArrayList, ByRef al_NewPairedMales As ArrayList, ByRef al_NewPairedFemales As ArrayList)
        Dim al_MK_Male, al_MK_Female As ArrayList
        If Me.ZI.g_bool_GM_MK Then
            al_MK_Male = StochasticModeler.MK_GeneticManagement(al_NewEligibleMales)
            al_MK_Female = StochasticModeler.MK_GeneticManagement(al_NewEligibleFemales)
        Else
            al_MK_Male = CType(al_NewEligibleMales.Clone, ArrayList)
            al_MK_Female = CType(al_NewEligibleFemales.Clone, ArrayList)
        End If

        Dim al_KI_Male, al_KI_Female As ArrayList
        If Me.ZI.g_bool_GM_KI Then
            al_KI_Male = Me.KI_GeneticManagement(al_MK_Male)
            al_KI_Female = Me.KI_GeneticManagement(al_MK_Female)
        Else
            al_KI_Male = CType(al_MK_Male.Clone, ArrayList)
            al_KI_Female = CType(al_MK_Female.Clone, ArrayList)
        End If

        Me.PairPools(al_KI_Male, al_KI_Female, al_NewPairedMales, al_NewPairedFemales)
    End Sub

    ''' <summary>
    ''' Returns the IDs reordered by SortByDouble on their effective mean kinship; no ID is dropped.
    ''' </summary>
    Private Shared Function MK_GeneticManagement(ByVal al_SexGenePool As ArrayList) As ArrayList
        Dim al_SexGenePoolOutput As New ArrayList
        Dim al_MKs As New ArrayList

        For i_Index As Integer = 0 To al_SexGenePool.Count - 1
            Dim str_ID As String = CType(al_SexGenePool(i_Index), String)
            Dim dbl_MK As Double = SD.GetEffectiveMK(str_ID)

            al_SexGenePoolOutput.Add(str_ID)
            al_MKs.Add(dbl_MK)
        Next

        ArrayListFunctions.SortByDouble(al_MKs, al_SexGenePoolOutput)
        Return al_SexGenePoolOutput
    End Function

    ''' <summary>
    ''' Drops IDs whose KI is below ZI.g_dbl_KILevel and keeps the incoming order for the rest.
    ''' </summary>
    Private Function KI_GeneticManagement(ByVal al_SexGenePool As ArrayList) As ArrayList
        Dim al_SexGenePoolOutput As New ArrayList

        For i_Index As Integer = 0 To al_SexGenePool.Count - 1
            Dim str_ID As String = CType(al_SexGenePool(i_Index), String)
            Dim i_PopIndex As Integer = SD.g_al_GeneticIDList.IndexOf(str_ID)
            Dim dbl_KI As Double = CType(SD.g_al_GeneticKI(i_PopIndex), Double)

            If dbl_KI >= Me.ZI.g_dbl_KILevel Then al_SexGenePoolOutput.Add(str_ID)
        Next

        Return al_SexGenePoolOutput
    End Function

    ''' <summary>
    ''' Each male in turn takes qualifying females from the remaining pool, up to
    ''' ZI.g_i_FemaleRatio. The females he takes are removed, so each female is paired at most once
    ''' per call. Example: with a ratio of 2 and females A, B and C all qualifying, the first male
    ''' gets A and B and the second gets C.
    ''' </summary>
    Private Sub PairPools(ByVal al_MaleGenePool As ArrayList, ByVal al_FemaleGenePool As ArrayList, ByRef al_MaleID As ArrayList, ByRef al_FemaleID As ArrayList)

        Dim dbl_PopMK As Double = 0
        If Me.ZI.g_bool_GM_PopMK Then dbl_PopMK = SD.CalculatePopMK

        ' Works on clones so that removing used females does not alter the caller's lists.
        al_MaleGenePool = CType(al_MaleGenePool.Clone, ArrayList)
        al_FemaleGenePool = CType(al_FemaleGenePool.Clone, ArrayList)

        ' The ByRef outputs are replaced with new lists, so the caller's arguments are never
        ' appended to.
        al_MaleID = New ArrayList
        al_FemaleID = New ArrayList

        For i_Inst As Integer = 0 To al_MaleGenePool.Count - 1
            If al_FemaleGenePool.Count = 0 Then Exit For

            Dim str_Male As String = CType(al_MaleGenePool(i_Inst), String)
            Dim al_Instance As New ArrayList

            For i_Inst2 As Integer = 0 To al_FemaleGenePool.Count - 1
                Dim str_Female As String = CType(al_FemaleGenePool(i_Inst2), String)

                Dim bool_ICEOk As Boolean = False
                Dim bool_MKOk As Boolean = False

                'DetermineICELevel     
                If Me.ZI.g_bool_GM_ICE Then
                    Dim i_MIndex As Integer = SD.g_al_GeneticIDList.IndexOf(str_Male)
                    Dim i_FIndex As Integer = SD.g_al_GeneticIDList.IndexOf(str_Female)
                    Dim dbl_ICE As Double = SD.g_a_GeneticM(i_MIndex, i_FIndex)
                    ' The pair passes the ICE test when the matrix entry between the two partners
                    ' is below ZI.g_dbl_ICELevel; either ID missing from SD's list would fail the
                    ' matrix read.
                    If dbl_ICE < Me.ZI.g_dbl_ICELevel Then bool_ICEOk = True
                End If

                'DetermineMKLevel
                If Me.ZI.g_bool_GM_PopMK Then
                    Dim dbl_MaleScore As Double = SD.GetEffectiveMK(str_Male)
                    Dim dbl_FemaleScore As Double = SD.GetEffectiveMK(str_Female)
                    Dim dbl_AverageScore As Double = ((dbl_MaleScore + dbl_FemaleScore) / 2)
                    ' The pair passes the population test when the average of the two effective
                    ' mean kinships is at or below the population's mean kinship, which is
                    ' computed once per call.
                    If dbl_AverageScore <= dbl_PopMK Then bool_MKOk = True
                End If

                'IbySelectionType
                Dim bool_PairQualifies As Boolean = False
                If Me.ZI.g_bool_GM_ICE = True And Me.ZI.g_bool_GM_PopMK = True Then
                    bool_PairQualifies = bool_ICEOk And bool_MKOk
                ElseIf Me.ZI.g_bool_GM_ICE = True And Me.ZI.g_bool_GM_PopMK = False Then
                    bool_PairQualifies = bool_ICEOk
                ElseIf Me.ZI.g_bool_GM_ICE = False And Me.ZI.g_bool_GM_PopMK = True Then
                    bool_PairQualifies = bool_MKOk
                Else
                    bool_PairQualifies = True
                End If

                'N
                If bool_PairQualifies = True Then

                    al_MaleID.Add(str_Male)
                    al_FemaleID.Add(str_Female)
                    al_Instance.Add(str_Female)

                    ' The equality check ends the female search at the ratio. A ratio below 1 is
                    ' never equalled, so a male would take every qualifying female left.
                    If al_Instance.Count = Me.ZI.g_i_FemaleRatio Then Exit For
                End If
            Next

            ' Used females are removed only after the male's search ends, so the inner loop's
            ' indices stay valid.
            For i_FInst_Index As Integer = 0 To al_Instance.Count - 1
                al_FemaleGenePool.Remove(al_Instance(i_FInst_Index))
            Next
        Next
    End Sub

#End Region

#Region "Mate Selection"

    ''' <summary>
    ''' In pairing years the gene pools are cleared and rebuilt. In other years only pairs with a
    ''' missing or too-old member are dropped, and new eligible individuals are paired alongside the
    ''' pairs that remain. Without TPS every pair in the pool may breed.
    ''' </summary>
    Private Function UniversalPairSelection(ByVal i_Year As Integer) As Integer
        Dim al_NewEligibleMales, al_NewEligibleFemales, al_NewPairedMales, al_NewPairedFemales As ArrayList

        'START NEW PAIRS
        Dim bool_OkToPair As Boolean = False
        ' Pairing years are 1, 1+k, 1+2k and so on. With ZI.g_i_YearsBetweenPairing = 3 the pools
        ' are rebuilt in years 1, 4, 7 and so on.
        If ((i_Year - 1) Mod Me.ZI.g_i_YearsBetweenPairing) = 0 Then bool_OkToPair = True

        If bool_OkToPair Then
            ArrayListFunctions.Reset(Me.g_al_MaleGenePool)
            ArrayListFunctions.Reset(Me.g_al_FemaleGenePool)
        Else
            Me.RemoveIneligiblePairs()
        End If

        'MATE SELECTION
        al_NewEligibleMales = Me.GetNewEligibleMales()
        al_NewEligibleFemales = Me.GetNewEligibleFemales()
        ' Scrambling randomizes which individuals PairPools matches first; genetic management may
        ' reorder the pools afterwards.
        ArrayListFunctions.Scramble(al_NewEligibleMales)
        ArrayListFunctions.Scramble(al_NewEligibleFemales)

        If Me.ZI.g_bool_GM Then
            Me.GeneticManagement(al_NewEligibleMales, al_NewEligibleFemales, al_NewPairedMales, al_NewPairedFemales)
        Else
            Me.PairPools(al_NewEligibleMales, al_NewEligibleFemales, al_NewPairedMales, al_NewPairedFemales)
        End If

        DebugAssert(Me.g_al_MaleGenePool.Count = Me.g_al_FemaleGenePool.Count)
        DebugAssert(al_NewPairedMales.Count = al_NewPairedFemales.Count)
        For i_Index As Integer = 0 To al_NewPairedMales.Count - 1
            Me.g_al_MaleGenePool.Add(al_NewPairedMales(i_Index))
            Me.g_al_FemaleGenePool.Add(al_NewPairedFemales(i_Index))
        Next
        ' The return value is the number of leading gene-pool pairs that UniversalBirthSelection
        ' will try.
        If Me.ZI.g_bool_TPS Then
            Return Me.NumberOfAllowedPairs(i_Year)
        Else
            Return Me.g_al_MaleGenePool.Count
        End If
    End Function

    ''' <summary>
    ''' Walks the pair lists from the end so removals keep the indices aligned. A pair is dropped
    ''' when either partner is no longer in the working lists or is above its sex's largest breeding
    ''' age class.
    ''' </summary>
    Private Sub RemoveIneligiblePairs()
        'REMOVES PAIRS THAT DONT NEED PAIRED.
        Dim i_MaxMaleBreedAC As Integer = ZI.GetLargestMaleBreedAgeClass
        Dim i_MaxFemaleBreedAC As Integer = ZI.GetLargestFemaleBreedAgeClass

        Dim i_Index As Integer
        DebugAssert(Me.g_al_MaleGenePool.Count = Me.g_al_FemaleGenePool.Count)
        For i_Index = Me.g_al_MaleGenePool.Count - 1 To 0 Step -1
            Dim str_MaleID As String = CType(Me.g_al_MaleGenePool(i_Index), String)
            Dim i_MaleArrayListIndex As Integer = Me.g_al_MaleIdList.IndexOf(str_MaleID)
            Dim str_FemaleID As String = CType(Me.g_al_FemaleGenePool(i_Index), String)
            Dim i_FemaleArrayListIndex As Integer = Me.g_al_FemaleIdList.IndexOf(str_FemaleID)

            If i_MaleArrayListIndex < 0 Then

                Me.g_al_MaleGenePool.RemoveAt(i_Index)
                Me.g_al_FemaleGenePool.RemoveAt(i_Index)

            ElseIf i_FemaleArrayListIndex < 0 Then

                Me.g_al_MaleGenePool.RemoveAt(i_Index)
                Me.g_al_FemaleGenePool.RemoveAt(i_Index)

            Else

                Dim i_MaleAgeClass As Integer = CType(Me.g_al_MaleAgeClass(i_MaleArrayListIndex), Integer)
                Dim i_FemaleAgeClass As Integer = CType(Me.g_al_FemaleAgeClass(i_FemaleArrayListIndex), Integer)

                If i_MaleAgeClass > i_MaxMaleBreedAC Then

                    Me.g_al_MaleGenePool.RemoveAt(i_Index)
                    Me.g_al_FemaleGenePool.RemoveAt(i_Index)

                ElseIf i_FemaleAgeClass > i_MaxFemaleBreedAC Then

                    Me.g_al_MaleGenePool.RemoveAt(i_Index)
                    Me.g_al_FemaleGenePool.RemoveAt(i_Index)

                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Eligible males are those not already paired, not in ZI.g_al_NoBreed, and within the
    ''' inclusive breeding age range. The female version below applies the same rules.
    ''' </summary>
    Private Function GetNewEligibleMales() As ArrayList
        Dim i_SmallestMaleAgeClass As Integer = ZI.GetSmallestMaleBreedAgeClass
        Dim i_LargestMaleAgeClass As Integer = ZI.GetLargestMaleBreedAgeClass
        Dim al_NewEligiblePool As New ArrayList
        Dim i_Index As Integer

        For i_Index = 0 To Me.g_al_MaleIdList.Count - 1
            Dim str_ID As String = CType(Me.g_al_MaleIdList(i_Index), String)
            Dim i_AgeClass As Integer = CType(Me.g_al_MaleAgeClass(i_Index), Integer)
            ' Males already in the gene pool are skipped, so existing pairs are never duplicated
            ' in non-pairing years.
            If Not Me.g_al_MaleGenePool.Contains(str_ID) And Not Me.ZI.g_al_NoBreed.Contains(str_ID) Then
                If i_AgeClass >= i_SmallestMaleAgeClass And i_AgeClass <= i_LargestMaleAgeClass Then
                    al_NewEligiblePool.Add(str_ID)
                End If
            End If
        Next
        Return al_NewEligiblePool
    End Function

    Private Function GetNewEligibleFemales() As ArrayList
        Dim i_SmallestFemaleAgeClass As Integer = ZI.GetSmallestFemaleBreedAgeClass
        Dim i_LargestFemaleAgeClass As Integer = ZI.GetLargestFemaleBreedAgeClass
        Dim al_NewEligiblePool As New ArrayList
        Dim i_Index As Integer

        For i_Index = 0 To Me.g_al_FemaleIdList.Count - 1
            Dim str_ID As String = CType(Me.g_al_FemaleIdList(i_Index), String)
            Dim i_AgeClass As Integer = CType(Me.g_al_FemaleAgeClass(i_Index), Integer)
            If Not Me.g_al_FemaleGenePool.Contains(str_ID) And Not Me.ZI.g_al_NoBreed.Contains(str_ID) Then
                If i_AgeClass >= i_SmallestFemaleAgeClass And i_AgeClass <= i_LargestFemaleAgeClass Then
                    al_NewEligiblePool.Add(str_ID)
                End If
            End If
        Next
        Return al_NewEligiblePool
    End Function

#End Region

#Region "Births"

    ''' <summary>
    ''' Tries the first i_AllowedPairs pairs in gene-pool order. A pair breeds only if both breeding
    ''' probabilities are positive, and then with probability equal to the female's. Newborns are
    ''' inserted at index 0 with age class 0, which keeps the age lists ascending. The IndexOf
    ''' lookups stay correct after those inserts shift positions.
    ''' </summary>
    Private Sub UniversalBirthSelection(ByVal i_Iteration As Integer, ByVal i_Year As Integer, ByVal i_AllowedPairs As Integer)
        DebugAssert(Me.g_al_MaleGenePool.Count = Me.g_al_FemaleGenePool.Count)
        Dim i_newborn_count As Integer = 0
        For i_Index As Integer = 0 To i_AllowedPairs - 1
            Dim str_MaleID As String = CType(Me.g_al_MaleGenePool(i_Index), String)
            Dim i_MaleArrayListIndex As Integer = Me.g_al_MaleIdList.IndexOf(str_MaleID)
            Dim i_MaleAgeClass As Integer = CType(Me.g_al_MaleAgeClass(i_MaleArrayListIndex), Integer)
            Dim dbl_MalePB As Double = Me.PBLookUp(str_MaleID, i_MaleAgeClass, True)

            Dim str_FemaleID As String = CType(Me.g_al_FemaleGenePool(i_Index), String)
            Dim i_FemaleArrayListIndex As Integer = Me.g_al_FemaleIdList.IndexOf(str_FemaleID)
            Dim i_FemaleAgeClass As Integer = CType(Me.g_al_FemaleAgeClass(i_FemaleArrayListIndex), Integer)
            Dim dbl_FemalePB As Double = Me.PBLookUp(str_FemaleID, i_FemaleAgeClass, False)

            If dbl_MalePB > 0 And dbl_FemalePB > 0 Then
                ' One draw per pair per year. A successful pair is counted once in g_a_RawPairs
                ' regardless of litter size.
                If RandomGenerator.NextDouble <= dbl_FemalePB Then
                    With Me.SR
                        .g_a_RawPairs(i_Iteration, i_Year) += 1
                    End With

                    Dim i_ANO As Integer = Me.GenerateNumberOfOffspring()
                    i_newborn_count += i_ANO
                    Dim i_IANO As Integer = 0

                    While i_IANO < i_ANO
                        Dim str_NewID As String = Me.CreateGenetics(str_MaleID, str_FemaleID)
                        Dim dbl_RandomValue As Double = RandomGenerator.NextDouble

                        ' Each offspring's sex is drawn separately: a draw below ZI.g_dbl_BSR
                        ' makes a male.
                        If dbl_RandomValue < Me.ZI.g_dbl_BSR Then
                            Me.g_al_MaleIdList.Insert(0, str_NewID)
                            Me.g_al_MaleSire.Insert(0, str_MaleID)
                            Me.g_al_MaleDam.Insert(0, str_FemaleID)
                            Me.g_al_MaleAgeClass.Insert(0, 0)
                            Me.g_al_MaleDead.Insert(0, "alive")
                        Else
                            Me.g_al_FemaleIdList.Insert(0, str_NewID)
                            Me.g_al_FemaleSire.Insert(0, str_MaleID)
                            Me.g_al_FemaleDam.Insert(0, str_FemaleID)
                            Me.g_al_FemaleAgeClass.Insert(0, 0)
                            Me.g_al_FemaleDead.Insert(0, "alive")
                        End If

                        i_IANO += 1
                    End While

                End If
            End If
        Next

        ' Records offspring, not pairs: two successful pairs with litters of 2 and 1 record 3
        ' births.
        Me.SR.g_a_RawBirths(i_Iteration, i_Year) = i_newborn_count
    End Sub

    'SUBROUTINES USED BY Births
    Private Function GenerateNumberOfOffspring() As Integer
        ' Returns one more than the index of the first band [low, up] containing a single random
        ' draw. Example: with bands [0,0.6], [0.6,0.9] and [0.9,1], a draw of 0.75 gives 2
        ' offspring and a draw of exactly 0.6 gives 1. A draw outside every band throws.
        Dim dbl_RandomNumber As Double = RandomGenerator.NextDouble
        Dim i_Index As Integer

        For i_Index = 0 To Me.ZI.g_al_ANO_LowBound.Count - 1
            Dim dbl_Low As Double = CType(Me.ZI.g_al_ANO_LowBound(i_Index), Double)
            Dim dbl_Up As Double = CType(Me.ZI.g_al_ANO_UpBound(i_Index), Double)

            If dbl_RandomNumber >= dbl_Low And dbl_RandomNumber <= dbl_Up Then
                Return i_Index + 1
            End If
        Next

        Throw New InvalidOperationException
    End Function

    ''' <summary>
    ''' Newborn IDs use the "X_" prefix, which UniversalDeathSelection checks. With genetics on,
    ''' both parents must already be in SD's genetic list.
    ''' </summary>
    Private Function CreateGenetics(ByVal str_Sire As String, ByVal str_Dam As String) As String
        Dim str_Id As String = "X_" & Me.g_i_IdCounter

        If Me.ZI.g_bool_GenCalc Then

            DebugAssert(SD.g_al_GeneticIDList.IndexOf(str_Id) < 0)

            Dim i_SireIndex As Integer = SD.g_al_GeneticIDList.IndexOf(str_Sire)
            Dim dbl_KISire As Double = CType(SD.g_al_GeneticKI(i_SireIndex), Double)
            Dim i_DamIndex As Integer = SD.g_al_GeneticIDList.IndexOf(str_Dam)
            Dim dbl_KIDam As Double = CType(SD.g_al_GeneticKI(i_DamIndex), Double)

            ' The newborn's KI is the mean of its parents' KI values: 1 and 0.5 give 0.75.
            Dim dbl_KI As Double = (dbl_KISire + dbl_KIDam) / 2

            SD.g_al_GeneticIDList.Add(str_Id)
            SD.g_al_GeneticSireIdList.Add(str_Sire)
            SD.g_al_GeneticDamIdList.Add(str_Dam)
            SD.g_al_GeneticKI.Add(dbl_KI)
        End If

        Me.g_i_IdCounter += 1

        Return str_Id
    End Function

#End Region

#Region "Deaths"

    ''' <summary>
    ''' Each individual dies with probability equal to its looked-up Qx. The death is only marked
    ''' here; DeadCleanup removes it afterwards, so list indices stay stable during the loop. The
    ''' count for the sex replaces the year's cell rather than adding to it.
    ''' </summary>
    Private Sub UniversalDeathSelection(ByVal i_Iteration As Integer, ByVal i_Year As Integer, ByVal bool_IsMale As Boolean, _
            ByVal al_SexIdList As ArrayList, ByVal al_SexAgeClass As ArrayList, ByVal al_SexDead As ArrayList)

        Dim i_TotalNumberOfDeaths As Integer = 0
        For i_Index As Integer = 0 To al_SexIdList.Count - 1
            Dim str_Id As String = CType(al_SexIdList(i_Index), String)
            Dim i_AgeClass As Integer = CType(al_SexAgeClass(i_Index), Integer)
            Dim bool_runable As Boolean = True

            ' In year 1, age class 0 individuals are spared unless their ID starts with "X";
            ' newborns created by CreateGenetics this year remain at risk.
            If i_AgeClass = 0 And i_Year = 1 Then If Not str_Id.StartsWith("X") Then bool_runable = False

            If bool_runable Then
                Dim dbl_Qx As Double = Me.QxLookUp(str_Id, i_AgeClass, bool_IsMale)
                If RandomGenerator.NextDouble <= dbl_Qx Then
                    al_SexDead(i_Index) = "dead"
                    i_TotalNumberOfDeaths += 1
                End If
            End If

        Next

        If bool_IsMale Then
            Me.SR.g_a_RawMaleDeaths(i_Iteration, i_Year) = i_TotalNumberOfDeaths
        Else
            Me.SR.g_a_RawFemaleDeaths(i_Iteration, i_Year) = i_TotalNumberOfDeaths
        End If
    End Sub

#End Region

#Region "Aging"

    ''' <summary>
    ''' Moves every individual up one age class, except those already at i_MaxAgeClass. Example:
    ''' with a Qx table of 20 entries, class 18 becomes 19 and class 19 stays 19.
    ''' </summary>
    Private Shared Sub UniversalGrowth(ByVal i_MaxAgeClass As Integer, ByVal al_SexAgeClass As ArrayList)
        For i_Sex_Index As Integer = 0 To al_SexAgeClass.Count - 1
            If CType(al_SexAgeClass(i_Sex_Index), Integer) < i_MaxAgeClass Then al_SexAgeClass(i_Sex_Index) = CType(al_SexAgeClass(i_Sex_Index), Integer) + 1
        Next
    End Sub

#End Region

End Class
