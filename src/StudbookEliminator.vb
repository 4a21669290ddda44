' Holds containers for deterministic and stochastic run results and for studbook pedigree data,
' and computes a weighted kinship matrix plus the kinship summaries built on it. StudbookData
' keeps parallel lists indexed by position in the genetic ID list. GeneticMatrixCreator must size
' the square matrix before GeneticNavigatorProjector fills it row by row.
' CalculateMeanKinshipLists then sorts individuals into mean-kinship ids, founders and potential
' founders. After that, MeanKinshipCalculator appends scores aligned with the mean-kinship id
' list, and CalculatePopMK, CalculatePopGD, CalculatePopICE and GetEffectiveMK read the lists and
' matrix without changing them.
Option Strict On

''' <summary>
''' The constructor only creates empty lists, so a new instance holds no entries until values are
''' appended.
''' </summary>
Friend NotInheritable Class DeterministicResults

    Friend g_al_DetMaleN, g_al_DetFemaleN, g_al_DetBirths, g_al_DetMaleDeaths, g_al_DetFemaleDeaths As ArrayList


    Public Sub New()
        g_al_DetMaleN = New ArrayList
        g_al_DetFemaleN = New ArrayList
        g_al_DetBirths = New ArrayList
        g_al_DetMaleDeaths = New ArrayList
        g_al_DetFemaleDeaths = New ArrayList
    End Sub
End Class

''' <summary>
''' Only the mean and SD lists are created here; the raw 2-D arrays and the age pyramids stay
''' Nothing until assigned.
''' </summary>
Friend NotInheritable Class StochasticResults

    Friend g_a_RawMaleN(,), g_a_RawFemaleN(,), g_a_RawBirths(,), g_a_RawMaleDeaths(,), g_a_RawFemaleDeaths(,), g_a_RawGD(,), g_a_RawKI(,), g_a_RawICE(,) As Double
    Friend g_a_RawPairs(,), g_a_RawImports(,), g_a_RawExports(,), g_a_RawCatastrophes(,) As Double

    Friend g_al_MeanMaleN, g_al_MeanFemaleN, g_al_MeanBirths, g_al_MeanMaleDeaths, g_al_MeanFemaleDeaths, g_al_MeanGD As ArrayList
    Friend g_al_MeanKI, g_al_MeanICE, g_al_MeanPairs, g_al_MeanImports, g_al_MeanExports, g_al_MeanCatastrophes As ArrayList
    Friend g_al_SDTotalN, g_al_SDMaleN, g_al_SDFemaleN, g_al_SDGD, g_al_SDKI, g_al_SDICE As ArrayList

    Friend g_a_MaleAgePyramid, g_a_FemaleAgePyramid As Double(,)
    Friend g_dbl_MeanLamba, g_dbl_StdLamba As Double
    Friend g_dbl_ExtinctProportion, g_dbl_ExtinctMedian As Double
    Friend g_i_ExtinctMin As Integer
    Friend g_dbl_TPSProportion, g_dbl_TPSMedian As Double
    Friend g_i_TPSMin As Integer
    Friend g_dbl_GDProportion, g_dbl_GDMedian As Double
    Friend g_i_GDMin As Integer


    Public Sub New()
        g_al_MeanMaleN = New ArrayList
        g_al_MeanFemaleN = New ArrayList
        g_al_MeanBirths = New ArrayList
        g_al_MeanMaleDeaths = New ArrayList
        g_al_MeanFemaleDeaths = New ArrayList
        g_al_MeanGD = New ArrayList
        g_al_MeanKI = New ArrayList
        g_al_MeanICE = New ArrayList
        g_al_MeanPairs = New ArrayList
        g_al_MeanImports = New ArrayList
        g_al_MeanExports = New ArrayList
        g_al_MeanCatastrophes = New ArrayList
        g_al_SDTotalN = New ArrayList
        g_al_SDMaleN = New ArrayList
        g_al_SDFemaleN = New ArrayList
        g_al_SDGD = New ArrayList
        g_al_SDKI = New ArrayList
        g_al_SDICE = New ArrayList

        ' Numeric fields already default to zero, so these assignments only make the reset
        ' explicit.
        g_dbl_MeanLamba = 0.0#
        g_dbl_StdLamba = 0.0#
        g_dbl_ExtinctProportion = 0.0#
        g_dbl_ExtinctMedian = 0.0#
        g_i_ExtinctMin = 0
        g_dbl_TPSProportion = 0.0#
        g_dbl_TPSMedian = 0.0#
        g_i_TPSMin = 0
        g_dbl_GDProportion = 0.0#
        g_dbl_GDMedian = 0.0#
        g_i_GDMin = 0

    End Sub
End Class

Friend NotInheritable Class StudbookData
    ''' <summary>
    ''' Genetic ID, sire and dam lists are parallel: position k in each describes the same
    ''' individual, and k is also row and column k of g_a_GeneticM and entry k of g_al_GeneticKI.
    ''' </summary>
    Friend g_al_GeneticIDList, g_al_GeneticSireIdList, g_al_GeneticDamIdList As ArrayList
    Friend g_al_IdList, g_al_SexIndex As ArrayList
    Friend g_al_UIdList, g_al_USexIndex As ArrayList
    Friend g_al_AtRiskMaleIds, g_al_AtRiskMaleAge, g_al_AtRiskMaleInst As ArrayList
    Friend g_al_AtRiskFemaleIds, g_al_AtRiskFemaleAge, g_al_AtRiskFemaleInst As ArrayList
    ''' <summary>
    ''' Per-individual weight read by position in every kinship formula; an unlisted parent gets
    ''' weight 1 if it is WILD and 0 otherwise.
    ''' </summary>
    Friend g_al_GeneticKI As ArrayList
    ''' <summary>
    ''' GeneticNavigatorProjector writes only cells from i_ColMover rightward, and
    ''' KinshipCalculatorIJ reads with the smaller index first, so the upper triangle is the part
    ''' the projection relies on.
    ''' </summary>
    Friend g_a_GeneticM(,) As Double
    ''' <summary>
    ''' Gets one entry each time the projector visits a diagonal cell, so entry k matches individual
    ''' k only if rows are projected in order, each starting at its own diagonal. A value of 7 marks
    ''' both parents UNK.
    ''' </summary>
    Friend g_al_GeneticICE As ArrayList
    Friend g_al_MeanKinshipIds, g_al_MeanKinshipScores, g_al_MeanKinshipPotentialFounders, g_al_MeanKinshipFounders As ArrayList

    Public Sub New()
        g_al_GeneticIDList = New ArrayList
        g_al_GeneticSireIdList = New ArrayList
        g_al_GeneticDamIdList = New ArrayList
        g_al_IdList = New ArrayList
        g_al_SexIndex = New ArrayList
        g_al_UIdList = New ArrayList
        g_al_USexIndex = New ArrayList
        g_al_AtRiskMaleIds = New ArrayList
        g_al_AtRiskMaleAge = New ArrayList
        g_al_AtRiskMaleInst = New ArrayList
        g_al_AtRiskFemaleIds = New ArrayList
        g_al_AtRiskFemaleAge = New ArrayList
        g_al_AtRiskFemaleInst = New ArrayList
        g_al_GeneticKI = New ArrayList
        g_al_GeneticICE = New ArrayList
        g_al_MeanKinshipIds = New ArrayList
        g_al_MeanKinshipScores = New ArrayList
        g_al_MeanKinshipPotentialFounders = New ArrayList
        g_al_MeanKinshipFounders = New ArrayList
    End Sub

    ''' <summary>
    ''' Fills row i_RowCounter from column i_ColMover to the end, computing each column's value from
    ''' that column individual's parents and from matrix cells written earlier.
    ''' </summary>
    Friend Sub GeneticNavigatorProjector(ByVal i_RowCounter As Integer, ByVal i_ColMover As Integer)
        Dim i_CordCounter As Integer
        Dim str_iSire, str_iDam, str_jSire, str_jDam As String
        Dim dbl_fmp As Double
        str_iSire = CStr(g_al_GeneticSireIdList.Item(i_RowCounter))
        str_iDam = CStr(g_al_GeneticDamIdList.Item(i_RowCounter))
        For i_CordCounter = i_ColMover To g_al_GeneticIDList.Count - 1
            str_jSire = CStr(g_al_GeneticSireIdList.Item(i_CordCounter))
            str_jDam = CStr(g_al_GeneticDamIdList.Item(i_CordCounter))
            If i_RowCounter = i_CordCounter Then
                ' Wild-born individuals and those with two unknown parents both get self-kinship
                ' 0.5; only the ICE entry tells them apart (0 versus the sentinel 7 that
                ' CalculatePopICE skips).
                If str_jSire = "WILD" And str_jDam = "WILD" Then
                    g_a_GeneticM(i_RowCounter, i_CordCounter) = 0.5
                    g_al_GeneticICE.Add(0)
                ElseIf str_jSire = "UNK" And str_jDam = "UNK" Then
                    g_a_GeneticM(i_RowCounter, i_CordCounter) = 0.5
                    g_al_GeneticICE.Add(7)
                Else
                    dbl_fmp = 0.0#
                    ' dbl_fmp comes back holding the parents' kinship, which becomes this
                    ' individual's ICE entry.
                    g_a_GeneticM(i_RowCounter, i_CordCounter) = KinshipCalculatorII(i_CordCounter, str_jSire, str_jDam, dbl_fmp)
                    g_al_GeneticICE.Add(dbl_fmp)
                End If
            Else
                ' Two wild-born individuals, or a row individual with both parents unknown, are
                ' taken as unrelated.
                If str_jSire = "WILD" And str_jDam = "WILD" And str_iSire = "WILD" And str_iDam = "WILD" Then
                    g_a_GeneticM(i_RowCounter, i_CordCounter) = 0.0#
                ElseIf str_iSire = "UNK" And str_iDam = "UNK" Then
                    g_a_GeneticM(i_RowCounter, i_CordCounter) = 0.0#
                Else
                    ' The column individual is passed as i and the row as j. The result therefore
                    ' averages the kinship of the column individual's parents with the row
                    ' individual.
                    g_a_GeneticM(i_RowCounter, i_CordCounter) = KinshipCalculatorIJ(i_CordCounter, i_RowCounter, str_jSire, str_jDam)
                End If
            End If
        Next i_CordCounter
    End Sub

    ''' <summary>
    ''' Self-kinship from parental weights: (Kd² + Ks² + 2·Kd·Ks·fmp) / (4·Ki²). With all weights 1
    ''' and unrelated parents (fmp 0) this gives 2/4 = 0.5; with fmp 0.25 it gives 2.5/4 = 0.625.
    ''' </summary>
    Private Function KinshipCalculatorII(ByVal i_iCord As Integer, ByVal str_iSire As String, ByVal str_iDam As String, ByRef dbl_fmp As Double) As Double
        Dim dbl_Denom, dbl_Numer, dbl_Ki, dbl_Kd, dbl_Ks As Double
        dbl_Ks = 0.0#
        Dim i_SireIdIndex As Integer = g_al_GeneticIDList.IndexOf(str_iSire)
        If i_SireIdIndex >= 0 Then
            dbl_Ks = CDbl(g_al_GeneticKI.Item(i_SireIdIndex))
        Else
            If str_iSire = "WILD" Then
                dbl_Ks = 1.0#
            Else
                dbl_Ks = 0.0#
            End If
        End If
        dbl_Kd = 0.0#
        Dim i_DamIdIndex As Integer = g_al_GeneticIDList.IndexOf(str_iDam)
        If i_DamIdIndex >= 0 Then
            dbl_Kd = CDbl(g_al_GeneticKI.Item(i_DamIdIndex))
        Else
            If str_iDam = "WILD" Then
                dbl_Kd = 1.0#
            Else
                dbl_Kd = 0.0#
            End If
        End If
        dbl_Ki = CDbl(g_al_GeneticKI.Item(i_iCord))
        ' Parental kinship is only available when both parents are in the ID list; otherwise it is
        ' taken as 0.
        If i_SireIdIndex >= 0 And i_DamIdIndex >= 0 Then
            dbl_fmp = g_a_GeneticM(i_DamIdIndex, i_SireIdIndex)
        Else
            dbl_fmp = 0.0#
        End If
        dbl_Denom = 4.0# * dbl_Ki ^ 2.0#
        ' A zero weight for the individual would divide by zero, so the result is forced to 0.
        If dbl_Denom = 0.0# Then
            Return 0.0#
        Else
            dbl_Numer = (dbl_Kd ^ 2.0#) + (dbl_Ks ^ 2.0#) + 2.0# * dbl_Kd * dbl_Ks * (dbl_fmp)
            Return dbl_Numer / dbl_Denom
        End If
    End Function

    ''' <summary>
    ''' Kinship of i with j as the weight-averaged kinship of i's parents with j: (Gd·Kd + Gs·Ks) /
    ''' (Kd + Ks). With both weights 1, Gd 0.5 and Gs 0, this gives 0.5/2 = 0.25.
    ''' </summary>
    Private Function KinshipCalculatorIJ(ByVal i_iCord As Integer, ByVal i_jCord As Integer, ByVal str_iSire As String, ByVal str_iDam As String) As Double
        Dim dbl_Denom, dbl_Numer, dbl_Gs, dbl_Kd, dbl_Gd, dbl_Ks As Double
        'Get sires ki
        dbl_Ks = 0.0#
        dbl_Gs = 0.0#
        Dim i_SireIdIndex As Integer = g_al_GeneticIDList.IndexOf(str_iSire)
        If i_SireIdIndex >= 0 Then
            dbl_Ks = CDbl(g_al_GeneticKI.Item(i_SireIdIndex))
            ' The matrix cell is read with the smaller index as the row, so only upper-triangle
            ' entries are consulted.
            If i_SireIdIndex > i_jCord Then
                dbl_Gs = g_a_GeneticM(i_jCord, i_SireIdIndex)
            Else
                dbl_Gs = g_a_GeneticM(i_SireIdIndex, i_jCord)
            End If
        Else
            ' An unlisted parent contributes no kinship (G = 0) but still counts in the
            ' denominator with weight 1 when it is WILD.
            If str_iSire = "WILD" Then
                dbl_Ks = 1.0#
            Else
                dbl_Ks = 0.0#
            End If
            dbl_Gs = 0.0#
        End If
        dbl_Kd = 0.0#
        dbl_Gd = 0.0#
        Dim i_DamIdIndex As Integer = g_al_GeneticIDList.IndexOf(str_iDam)
        If i_DamIdIndex >= 0 Then
            dbl_Kd = CDbl(g_al_GeneticKI.Item(i_DamIdIndex))
            If i_DamIdIndex > i_jCord Then
                dbl_Gd = g_a_GeneticM(i_jCord, i_DamIdIndex)
            Else
                dbl_Gd = g_a_GeneticM(i_DamIdIndex, i_jCord)
            End If
        Else
            If str_iDam = "WILD" Then
                dbl_Kd = 1.0#
            Else
                dbl_Kd = 0.0#
            End If
            dbl_Gd = 0.0#
        End If
        dbl_Denom = dbl_Kd + dbl_Ks
        ' If neither parent carries weight, the kinship is 0 instead of a division by zero.
        If dbl_Denom = 0.0# Then
            Return 0.0#
        Else
            dbl_Numer = (dbl_Gd * dbl_Kd) + (dbl_Gs * dbl_Ks)
            Return dbl_Numer / dbl_Denom
        End If
    End Function

#Region "Mean Kingship Calculation etc."
    ''' <summary>
    ''' A wild-born individual with a nonzero matrix entry toward any listed living male or female
    ''' becomes a founder and stays in the mean-kinship ids. One with no such relative becomes a
    ''' potential founder and is kept out of the mean-kinship ids. Every other individual goes
    ''' straight into the mean-kinship ids.
    ''' </summary>
    Friend Sub CalculateMeanKinshipLists(ByVal str_ID As String, ByVal str_Sire As String, ByVal str_Dam As String, ByVal al_MaleIds As ArrayList, ByVal al_FemaleIds As ArrayList)
        Dim b_PotentialFounder As Boolean = False
        If str_Sire = "WILD" And str_Dam = "WILD" Then
            If HasLivingRelatives(str_ID, al_MaleIds, al_FemaleIds) Then
                g_al_MeanKinshipFounders.Add(str_ID)
            Else
                b_PotentialFounder = True
                g_al_MeanKinshipPotentialFounders.Add(str_ID)
            End If
        End If
        If b_PotentialFounder = False Then
            g_al_MeanKinshipIds.Add(str_ID)
        End If
    End Sub

    ''' <summary>
    ''' str_ID must be in the genetic ID list, since its index is used as a matrix row. Listed ids
    ''' that are missing from the genetic list, or equal to str_ID itself, are skipped.
    ''' </summary>
    Private Function HasLivingRelatives(ByVal str_ID As String, ByVal al_MaleIds As ArrayList, ByVal al_FemaleIds As ArrayList) As Boolean
        Dim i As Integer
        Dim str_MaleID, str_FemaleID As String
        Dim i_IDIndex As Integer = g_al_GeneticIDList.IndexOf(str_ID)
        Dim j_MaleIDIndex, j_FemaleIDIndex As Integer
        For i = 0 To al_MaleIds.Count - 1
            str_MaleID = CStr(al_MaleIds(i))
            j_MaleIDIndex = g_al_GeneticIDList.IndexOf(str_MaleID)
            If j_MaleIDIndex <> i_IDIndex And j_MaleIDIndex >= 0 Then
                If g_a_GeneticM(i_IDIndex, j_MaleIDIndex) <> 0.0# Then    'therefore has relative
                    Return True
                End If
            End If
        Next i
        For i = 0 To al_FemaleIds.Count - 1
            str_FemaleID = CStr(al_FemaleIds(i))
            j_FemaleIDIndex = g_al_GeneticIDList.IndexOf(str_FemaleID)
            If j_FemaleIDIndex <> i_IDIndex And j_FemaleIDIndex >= 0 Then
                If g_a_GeneticM(i_IDIndex, j_FemaleIDIndex) <> 0.0# Then    'therefore has relative
                    Return True
                End If
            End If
        Next i
        Return False    'otherwise no relatives or no living relatives
    End Function

    ''' <summary>
    ''' Appends one score per mean-kinship id, in the same order, which GetEffectiveMK depends on; a
    ''' second call would append duplicates. Each score is the weighted sum of kinship with every
    ''' non-founder, divided by the total non-founder weight. For example, two non-founders with
    ''' weight 1, M(a,a) = 0.5 and M(a,b) = 0.25 give (0.5 + 0.25) / 2 = 0.375.
    ''' </summary>
    Friend Sub MeanKinshipCalculator()
        Dim al_Indices As ArrayList = GetIndicesWithMK()
        Dim al_FilteredIndicesWithMK As ArrayList = GetIndicesWithMKMinusFounders() 'i.e. calc mean kinship only considering living individuals
        Dim dbl_PopKi As Double = 0.0#
        Dim i_CordCounter As Integer
        For i_CordCounter = 0 To al_FilteredIndicesWithMK.Count - 1
            Dim i_TempIndex As Integer = CInt(al_FilteredIndicesWithMK(i_CordCounter))
            Dim dbl_TempKi As Double = CDbl(g_al_GeneticKI.Item(i_TempIndex))
            dbl_PopKi += dbl_TempKi
        Next i_CordCounter
        For i_CordCounter = 0 To al_Indices.Count - 1
            Dim dbl_MeanKinship As Double = 0.0#
            ' When the non-founders' total weight is zero, every score is recorded as 0.
            If dbl_PopKi <> 0.0# Then
                Dim i_CordA As Integer = CInt(al_Indices(i_CordCounter))
                Dim dbl_Pop_iKinship As Double = 0.0#
                For i_IndexCounter As Integer = 0 To al_FilteredIndicesWithMK.Count - 1
                    Dim i_IndexB As Integer = CInt(al_FilteredIndicesWithMK(i_IndexCounter))
                    Dim dbl_TempKi As Double = CDbl(g_al_GeneticKI.Item(i_IndexB))
                    dbl_Pop_iKinship += dbl_TempKi * g_a_GeneticM(i_CordA, i_IndexB)
                Next i_IndexCounter
                dbl_MeanKinship = dbl_Pop_iKinship / dbl_PopKi
            End If
            g_al_MeanKinshipScores.Add(dbl_MeanKinship)
        Next i_CordCounter
    End Sub

    ''' <summary>
    ''' Ids absent from the genetic ID list map to -1.
    ''' </summary>
    Private Function GetIndicesWithMK() As ArrayList
        Dim al_Indices As New ArrayList
        Dim i_Index As Integer
        Dim str_ID As String
        For i_Index = 0 To g_al_MeanKinshipIds.Count - 1
            str_ID = CStr(g_al_MeanKinshipIds.Item(i_Index))
            al_Indices.Add(g_al_GeneticIDList.IndexOf(str_ID))
        Next i_Index
        Return al_Indices
    End Function

    Private Function GetIndicesWithMKMinusFounders() As ArrayList
        Dim al_Indices As New ArrayList
        Dim i_Index As Integer
        Dim str_ID As String
        For i_Index = 0 To g_al_MeanKinshipIds.Count - 1
            str_ID = CStr(g_al_MeanKinshipIds.Item(i_Index))
            If Not g_al_MeanKinshipFounders.Contains(str_ID) Then
                al_Indices.Add(g_al_GeneticIDList.IndexOf(str_ID))
            End If
        Next i_Index
        Return al_Indices
    End Function

    ''' <summary>
    ''' ReDim makes an n-by-n zero-filled matrix for the current ID list, so it must run after the
    ''' list is complete and before any projection.
    ''' </summary>
    Friend Sub GeneticMatrixCreator()
        Dim i_CordMatrix As Integer = g_al_GeneticIDList.Count - 1
        ReDim g_a_GeneticM(i_CordMatrix, i_CordMatrix)
    End Sub

    ''' <summary>
    ''' Weighted mean of kinship over all ordered pairs of non-founder mean-kinship ids, including
    ''' self-pairs, with pair weight KIi·KIj. Two individuals of weight 1 with self-kinship 0.5 and
    ''' mutual kinship 0.25 give (0.5 + 0.25 + 0.25 + 0.5) / 4 = 0.375.
    ''' </summary>
    Friend Function CalculatePopMK() As Double
        Dim al_Indices As ArrayList = GetIndicesWithMKMinusFounders()
        Dim dbl_Numerator As Double = 0.0#
        Dim dbl_Denominator As Double = 0.0#
        For i_CordCounter As Integer = 0 To al_Indices.Count - 1
            Dim i_IndexI As Integer = CInt(al_Indices.Item(i_CordCounter))
            Dim dbl_TempKiI As Double = CDbl(g_al_GeneticKI.Item(i_IndexI))
            For i_CordCounter2 As Integer = 0 To al_Indices.Count - 1
                Dim i_IndexJ As Integer = CInt(al_Indices.Item(i_CordCounter2))
                Dim dbl_TempKiJ As Double = CDbl(g_al_GeneticKI.Item(i_IndexJ))
                Dim dbl_Temp As Double = dbl_TempKiI * dbl_TempKiJ
                dbl_Numerator += (dbl_Temp * g_a_GeneticM(i_IndexI, i_IndexJ))
                dbl_Denominator += dbl_Temp
            Next i_CordCounter2
        Next i_CordCounter
        If dbl_Denominator = 0.0# Then
            Return 0.0#
        Else
            Return (dbl_Numerator / dbl_Denominator)
        End If
    End Function

    ''' <summary>
    ''' For example, a population mean kinship of 0.375 yields 0.625.
    ''' </summary>
    Friend Function CalculatePopGD() As Double
        Return 1.0# - CalculatePopMK()
    End Function

    Friend Function CalculatePopICE() As Double
        Dim dbl_TotICE As Double = 0.0#   'will be initially total ICE values and subseq. divided by count
        Dim i_Index As Integer
        Dim str_ID As String
        Dim i_ArrayIndex As Integer
        Dim dbl_Count As Double = 0.0#
        For i_Index = 0 To g_al_MeanKinshipIds.Count - 1
            str_ID = CStr(g_al_MeanKinshipIds.Item(i_Index))
            i_ArrayIndex = g_al_GeneticIDList.IndexOf(str_ID)
            ' Entries of 7 mark individuals with both parents unknown and are left out of both the
            ' total and the count.
            If CDbl(g_al_GeneticICE.Item(i_ArrayIndex)) <> 7.0# Then
                dbl_TotICE += CDbl(g_al_GeneticICE.Item(i_ArrayIndex))
                dbl_Count += 1.0#
            End If
        Next i_Index
        If dbl_Count = 0.0# Then
            Return 0.0#
        Else
            Return dbl_TotICE / dbl_Count
        End If
    End Function

    ''' <summary>
    ''' Potential founders score 0. Other ids take their score from the position they hold in the
    ''' mean-kinship id list. Any id in neither list returns the sentinel 7.
    ''' </summary>
    Friend Function GetEffectiveMK(ByVal str_ID As String) As Double
        If g_al_MeanKinshipPotentialFounders.Contains(str_ID) Then
            Return 0.0#
        Else
            Dim i_Index As Integer = g_al_MeanKinshipIds.IndexOf(str_ID)
            If i_Index >= 0 Then
                Return CDbl(g_al_MeanKinshipScores.Item(i_Index))
            Else
                Return 7.0#
            End If
        End If
    End Function
#End Region

End Class
