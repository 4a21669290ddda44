Friend NotInheritable Class DeterministicModeler
    Inherits ZooRiskModeler


    'Results
    Friend DR As New DeterministicResults()

    'Living population per age and sex.
    Private g_al_TPS As New ArrayList
    Private g_a_MaleAllowBreed() As Double
    Private g_a_FemaleAllowBreed() As Double
    Private g_a_MaleNoBreed() As Double
    Private g_a_FemaleNoBreed() As Double

    Friend Sub New(ByVal input As ZooRiskInput)
        MyBase.New(input)

        'Setup the population cohort.
        ReDim g_a_MaleAllowBreed(ZI.g_al_MalePB.Count - 1)
        ReDim g_a_FemaleAllowBreed(ZI.g_al_FemalePB.Count - 1)
        ReDim g_a_MaleNoBreed(ZI.g_al_MalePB.Count - 1)
        ReDim g_a_FemaleNoBreed(ZI.g_al_FemalePB.Count - 1)
        Dim i As Integer
        Dim i_Age As Integer
        Dim str_ID As String
        For i = SD.g_al_AtRiskMaleIds.Count - 1 To 0 Step -1
            str_ID = SD.g_al_AtRiskMaleIds(i)
            i_Age = SD.g_al_AtRiskMaleAge(i)
            If ZI.g_al_NoBreed.Contains(str_ID) Then
                g_a_MaleNoBreed(i_Age) += 1
            Else
                g_a_MaleAllowBreed(i_Age) += 1
            End If
        Next
        For i = SD.g_al_AtRiskFemaleIds.Count - 1 To 0 Step -1
            str_ID = SD.g_al_AtRiskFemaleIds(i)
            i_Age = SD.g_al_AtRiskFemaleAge(i)
            If ZI.g_al_NoBreed.Contains(str_ID) Then
                g_a_FemaleNoBreed(i_Age) += 1
            Else
                g_a_FemaleAllowBreed(i_Age) += 1
            End If
        Next
    End Sub

    'Deterministic model.
    Friend Sub DeterministicModelRoutines(ByVal ch_Run As SoftwareFX.ChartFX.Chart, ByVal bar As IProgressBar)

        Dim i_MaleInfantN As Integer = 0
        If g_a_MaleAllowBreed.Length > 0 Then i_MaleInfantN = g_a_MaleAllowBreed(0)
        Dim i_FemaleInfantN As Integer = 0
        If g_a_FemaleAllowBreed.Length > 0 Then i_FemaleInfantN = g_a_FemaleAllowBreed(0)

        'Graph initial population data.
        Dim i_TotalLiving As Integer = DetEndOfTheYearCollector(0)
        GraphDeterministic(0, i_TotalLiving, ch_Run)
        bar.Increment()

        'Get starting TPS levels.
        If ZI.g_bool_TPS Then g_al_TPS = CalculateTPS(ZI.g_i_UserYears, i_TotalLiving)

        'Run the deterministic model for the user years.
        Dim i As Integer
        For i = 1 To ZI.g_i_UserYears
            'Run a single year.
            DetBirth(i)
            DetDeath(i, i_MaleInfantN, i_FemaleInfantN)
            DetGrowth()
            GraphDeterministic(i, DetEndOfTheYearCollector(i), ch_Run)
            bar.Increment()
        Next i
    End Sub

    Private Sub DetBirth(ByVal i_Year As Integer)
        'Get the number of allowed pairs.
        Dim dbl_NoP As Double = NumberOfAllowedPairs(i_Year)

        'Add the births.
        Dim dbl_TotalOffspring As Double = dbl_NoP * ZI.g_dbl_ANO
        g_a_MaleAllowBreed(0) += dbl_TotalOffspring * ZI.g_dbl_BSR
        g_a_FemaleAllowBreed(0) += dbl_TotalOffspring * (1 - ZI.g_dbl_BSR)

        'TEST
        DR.g_al_DetBirths.Add(dbl_TotalOffspring)
    End Sub

#Region "Deterministic modeler number of breeding pairs helper functions."
    Private Function NumberOfAllowedPairs(ByVal i_Year As Integer) As Double

        'If we modeling a situation with TPS we need to compare - the necessary pairs to get to TPS. The possible pairs that can produce offspring.
        Dim dbl_PP As Double = NumberOfPossiblePairs()
        If Not ZI.g_bool_TPS Then Return dbl_PP

        'We need to determine - if the population size is smaller than the TPS to increase the number of allowed breeding pairs.
        Dim dbl_NP As Double = NumberOfNeededPairs(i_Year)
        Return Math.Min(dbl_PP, dbl_NP)
    End Function

    Private Function NumberOfPossiblePairs() As Double

        'Get the smallest and highest age class allowed to breed for males and females (which we may need to edit).
        Dim i_SmallestMale As Integer = ZI.GetSmallestMaleBreedAgeClass()
        Dim i_LargestMale As Integer = ZI.GetLargestMaleBreedAgeClass()
        Dim dbl_MalesTotal As Double = 0.0

        'Count the number of "allowed to breed" males.
        Dim i As Integer
        Dim dbl_MaleHere As Double
        For i = 0 To g_a_MaleAllowBreed.Length - 1
            dbl_MaleHere = g_a_MaleAllowBreed(i)
            If (i >= i_SmallestMale) And (i <= i_LargestMale) Then
                dbl_MalesTotal += dbl_MaleHere
            End If
        Next i

        'Get the smallest and highest age class allowed to breed for males and females (which we may need to edit).
        Dim i_SmallestFemale As Integer = ZI.GetSmallestFemaleBreedAgeClass()
        Dim i_LargestFemale As Integer = ZI.GetLargestFemaleBreedAgeClass()
        Dim dbl_FemaleTotal As Double = 0
        Dim dbl_FemaleTotalPB As Double = 0
        Dim dbl_FemaleHere As Double, dbl_PBreed As Double
        For i = 0 To g_a_FemaleAllowBreed.Length - 1
            dbl_FemaleHere = g_a_FemaleAllowBreed(i)
            dbl_PBreed = ZI.g_al_FemalePB(i)
            If (i >= i_SmallestFemale) And (i <= i_LargestFemale) Then
                dbl_FemaleTotal += dbl_FemaleHere
                dbl_FemaleTotalPB += dbl_FemaleHere * dbl_PBreed '- This considers that there are empty cells for ages of less than 1.
            End If
        Next i

        'Now once we have the totals we can go through and change the breeding females down.
        'We want to be able to preserve the age distribution hence we we reduce proportionally (or use average # of pairs).
        Dim dbl_FemaleResult As Double
        If dbl_MalesTotal * ZI.g_i_FemaleRatio >= dbl_FemaleTotal Then
            dbl_FemaleResult = dbl_FemaleTotalPB
        Else
            '              (Percent Ratio)         / 
            Dim dbl_RatioMF As Double = (dbl_MalesTotal / dbl_FemaleTotal) / (1 / ZI.g_i_FemaleRatio)
            dbl_FemaleResult = dbl_FemaleTotalPB * dbl_RatioMF
        End If
        Return dbl_FemaleResult
    End Function

    Private Function NumberOfNeededPairs(ByVal i_Year As Integer) As Double

        'Get the current and TPS levels (as probabilistic exponential).
        Dim dbl_TPS As Double = g_al_TPS(i_Year)
        Dim dbl_Current As Double = ArrayFunctions.Total(g_a_MaleAllowBreed) + ArrayFunctions.Total(g_a_FemaleAllowBreed) + ArrayFunctions.Total(g_a_MaleNoBreed) + ArrayFunctions.Total(g_a_FemaleNoBreed)
        Dim dbl_Deaths As Double = NumberOfExpectedDeaths(i_Year)
        Dim dbl_HalfNP As Double = dbl_TPS - dbl_Current + dbl_Deaths
        If dbl_HalfNP <= 0 Then Return 0

        'Get the first age class Qx.
        Dim dbl_Qx_M As Double = ZI.g_al_MaleQx(0)
        Dim dbl_Qx_F As Double = ZI.g_al_FemaleQx(0)

        'Given our half need and # of infants that die get the total number of infants that we need for that year.
        Dim dbl_NIM As Double = dbl_HalfNP * ZI.g_dbl_BSR / (1 - dbl_Qx_M)
        Dim dbl_NIF As Double = dbl_HalfNP * (1 - ZI.g_dbl_BSR) / (1 - dbl_Qx_F)
        Dim dbl_NI As Double = dbl_NIM + dbl_NIF

        'Cap this number by the deterministic TPS.
        If ZI.g_i_TPSBirths >= 0 Then dbl_NI = Math.Min(dbl_NI, ZI.g_i_TPSBirths)

        'Given the total number need to know how many pairs we would need to have that number of offpring and return it.
        Dim dbl_NP As Double = dbl_NI / ZI.g_dbl_ANO
        Return dbl_NP
    End Function

    Private Function NumberOfExpectedDeaths(ByVal i_Year As Integer) As Double

        'We are determining the # of expected deaths.
        Dim dbl_Total As Double = 0

        'Iterate the age vector for the number of deaths.
        Dim i As Integer
        Dim dbl_Allow As Double, dbl_QxM As Double
        For i = 0 To g_a_MaleAllowBreed.Length - 1
            dbl_Allow = g_a_MaleAllowBreed(i) + g_a_MaleNoBreed(i)
            dbl_QxM = ZI.g_al_MaleQx(i)
            If (i = 0) And (i_Year = 1) Then Continue For
            dbl_Total += dbl_Allow * dbl_QxM
        Next i

        Dim dbl_QxF As Double
        For i = 0 To g_a_FemaleAllowBreed.Length - 1
            dbl_Allow = g_a_FemaleAllowBreed(i) + g_a_FemaleNoBreed(i)
            dbl_QxF = ZI.g_al_FemaleQx(i)
            If (i = 0) And (i_Year = 1) Then Continue For
            dbl_Total += dbl_Allow * dbl_QxF
        Next i

        Return dbl_Total
    End Function
#End Region

    Private Sub DetDeath(ByVal i_Year As Integer, ByVal i_MaleInfantN As Integer, ByVal i_FemaleInfantN As Integer)
        'Handle male deaths and female deaths individually.
        DetDeathBySex(i_Year, i_MaleInfantN, g_a_MaleAllowBreed, g_a_MaleNoBreed, ZI.g_al_MaleQx, DR.g_al_DetMaleDeaths)
        DetDeathBySex(i_Year, i_FemaleInfantN, g_a_FemaleAllowBreed, g_a_FemaleNoBreed, ZI.g_al_FemaleQx, DR.g_al_DetFemaleDeaths)
    End Sub

    Private Shared Sub DetDeathBySex( _
        ByVal i_Year As Integer, _
        ByVal i_InfantN As Integer, _
        ByVal a_AllowBreed() As Double, _
        ByVal a_NoBreed() As Double, _
        ByVal al_Qx As ArrayList, _
        ByVal al_DetDeaths As ArrayList)

        Dim dbl_TotalDeaths As Double = 0
        Dim i As Integer
        For i = 0 To al_Qx.Count - 1

            'Get the total population size and the Qx.
            Dim dbl_DeathAllow As Double, dbl_DeathNoAllow As Double
            Dim dbl_Qx As Double = al_Qx(i)

            'Number of deaths is equal to population size * Qx.
            If (i = 0) And (i_Year = 1) Then
                dbl_DeathAllow = dbl_Qx * (a_AllowBreed(0) - i_InfantN)
                dbl_DeathNoAllow = 0
            Else
                dbl_DeathAllow = dbl_Qx * a_AllowBreed(i)
                dbl_DeathNoAllow = dbl_Qx * a_NoBreed(i)
            End If

            'The deaths are totaled as general population deaths.
            dbl_TotalDeaths += dbl_DeathAllow + dbl_DeathNoAllow

            'Formally remove deaths from current population.
            a_AllowBreed(i) -= dbl_DeathAllow
            a_NoBreed(i) -= dbl_DeathNoAllow
        Next i

        'TEST
        al_DetDeaths.Add(dbl_TotalDeaths)
    End Sub

    Private Sub DetGrowth()
        DetGrowthHelper(g_a_MaleAllowBreed)
        DetGrowthHelper(g_a_FemaleAllowBreed)
        DetGrowthHelper(g_a_MaleNoBreed)
        DetGrowthHelper(g_a_FemaleNoBreed)
    End Sub

    Private Shared Sub DetGrowthHelper(ByVal a_Breed() As Double)
        ' want to take the current age vector, and roll it into next years carrying the top back to be the bottom
        Dim dbl_MoveUp As Double = 0
        Dim i As Integer
        For i = 0 To a_Breed.Length - 1
            Dim dbl_Val As Double = a_Breed(i)
            If i = 0 Then
                a_Breed(i) = 0
                dbl_MoveUp = dbl_Val
            ElseIf i = a_Breed.Length - 1 Then
                a_Breed(i) = dbl_Val + dbl_MoveUp
            Else
                a_Breed(i) = dbl_MoveUp
                dbl_MoveUp = dbl_Val
            End If
        Next
    End Sub

    Private Function DetEndOfTheYearCollector(ByVal i_Year As Integer) As Double
        Dim dbl_MTotalLiving As Double = ArrayFunctions.Total(g_a_MaleAllowBreed) + ArrayFunctions.Total(g_a_MaleNoBreed)
        Dim dbl_FTotalLiving As Double = ArrayFunctions.Total(g_a_FemaleAllowBreed) + ArrayFunctions.Total(g_a_FemaleNoBreed)

        'Store results for graphing.
        DR.g_al_DetMaleN.Add(dbl_MTotalLiving)
        DR.g_al_DetFemaleN.Add(dbl_FTotalLiving)

        'TEST
        If i_Year = 0 Then
            DR.g_al_DetBirths.Add(0)
            DR.g_al_DetMaleDeaths.Add(0)
            DR.g_al_DetFemaleDeaths.Add(0)
        End If

        Return dbl_MTotalLiving + dbl_FTotalLiving
    End Function
End Class
