''' <summary>
''' Holds one run's inputs as mutable Friend fields: Boolean switches, scalar settings and many
''' ArrayLists. The four methods scan the male or female PB list for the first or last nonzero entry
''' and return its index as a breeding age class.
''' </summary>
Friend NotInheritable Class ZooRiskInput
    'toggle buttons which show whether calculations are to be run
    Friend g_bool_GenCalc As Boolean = False, g_bool_AP As Boolean = False, g_bool_Stdev As Boolean = False
    'Genetics
    Friend g_bool_TPS As Boolean = False, g_bool_GM As Boolean = False, g_bool_IE As Boolean = False
    Friend g_bool_Cat As Boolean = False, g_bool_ICE As Boolean = False
    Friend g_bool_GM_MK As Boolean = False
    Friend g_bool_GM_KI As Boolean = False
    Friend g_bool_GM_ICE As Boolean = False, g_bool_GM_PopMK As Boolean = False
    'Resi Analysis
    Friend g_bool_Resi As Boolean = False

    'Population Inputs
    Friend g_i_UserYears As Integer = 0, g_i_UserIterations As Integer = 0, g_i_ExtinctThreshold As Integer = 0
    Friend g_dbl_GDThreshold As Double = 0
    'ANO Inputs
    Friend g_dbl_ANO As Double = 0, g_dbl_BSR As Double = 0, g_i_FemaleRatio As Integer = 0, g_i_YearsBetweenPairing As Integer = 0
    Friend g_al_NoBreed As New ArrayList()
    'ANO Matrix
    Friend g_al_MaleQx As New ArrayList(), g_al_MalePB As New ArrayList(), g_al_FemaleQx As New ArrayList(), g_al_FemalePB As New ArrayList()
    Friend g_al_ANO_LowBound As New ArrayList(), g_al_ANO_UpBound As New ArrayList()
    'Translocation (TPS Inputs)
    Friend g_i_TPS As Integer = -1, g_i_TPSYears As Integer = -1, g_i_TPSBirths As Integer = -1
    'KI inputs + ICE inputs
    Friend g_dbl_KILevel As Double = 0, g_dbl_ICELevel As Double = 0
    'Gentics Inputs
    Friend g_al_IEType As New ArrayList(), g_al_IEGenetics As New ArrayList(), g_al_IENIT As New ArrayList()
    Friend g_al_IESex As New ArrayList(), g_al_IEMinAge As New ArrayList(), g_al_IEMaxAge As New ArrayList(), g_al_IEYear As New ArrayList()
    'Cat
    Friend g_al_CatOccuring As New ArrayList(), g_al_CatSex As New ArrayList(), g_al_CatMinAge As New ArrayList()
    Friend g_al_CatMaxAge As New ArrayList(), g_al_CatQx As New ArrayList(), g_al_CatPB As New ArrayList()
    'ICE
    Friend g_al_IThreshold As New ArrayList(), g_al_ISex As New ArrayList(), g_al_IMinAge As New ArrayList(), g_al_IMaxAge As New ArrayList()
    Friend g_al_IQx As New ArrayList(), g_al_IPB As New ArrayList()
    'resi analasys
    Friend g_al_ResiIds As New ArrayList

    ''' <summary>
    ''' Returns the first index whose value is nonzero, or -1 if there is none or the list is empty;
    ''' 0, 0, 0.3, 0.5, 0 gives 2. An item CDbl cannot convert throws.
    ''' </summary>
    Friend Function GetSmallestMaleBreedAgeClass() As Integer
        Dim i As Integer
        For i = 0 To g_al_MalePB.Count - 1
            If CDbl(g_al_MalePB(i)) <> 0 Then Return (i)
        Next
        Return (-1)
    End Function

    ''' <summary>
    ''' Scans from the end, so the same list gives 3; returns -1 when every value is 0.
    ''' </summary>
    Friend Function GetLargestMaleBreedAgeClass() As Integer
        Dim i As Integer
        For i = g_al_MalePB.Count - 1 To 0 Step -1
            If CDbl(g_al_MalePB(i)) <> 0 Then Return (i)
        Next
        Return (-1)
    End Function

    ''' <summary>
    ''' Same scan as the male version, over g_al_FemalePB.
    ''' </summary>
    Friend Function GetSmallestFemaleBreedAgeClass() As Integer
        Dim i As Integer
        For i = 0 To g_al_FemalePB.Count - 1
            If CDbl(g_al_FemalePB(i)) <> 0 Then Return (i)
        Next
        Return (-1)
    End Function

    ''' <summary>
    ''' Last nonzero index of g_al_FemalePB, or -1.
    ''' </summary>
    Friend Function GetLargestFemaleBreedAgeClass() As Integer
        Dim i As Integer
        For i = g_al_FemalePB.Count - 1 To 0 Step -1
            If CDbl(g_al_FemalePB(i)) <> 0 Then Return (i)
        Next
        Return (-1)
    End Function

End Class
