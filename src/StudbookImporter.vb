Option Strict Off
Option Explicit On 

''' <summary>
''' Holds the transfer, parentage and tally lists for one studbook analysis and computes at-risk
''' counts, deaths, death rates, breeding probabilities and kinship from them. Every routine here
''' reads an animal's records as the indexes from its first to its last occurrence, so each animal's
''' transfer records must sit next to each other in date order.
''' </summary>
Friend NotInheritable Class StudbookImporter
    'Studbook global variables
    Friend g_dte_FecStartDate As Date
    Friend g_dte_FecEndDate As Date

    Friend g_dte_MortStartDate As Date
    Friend g_dte_MortEndDate As Date
    Friend g_dte_AnalysisDate As Date 'Leave at zero if you want to default to current date
    Friend g_al_FecInst As New ArrayList
    Friend g_al_MortInst As New ArrayList
    Friend g_al_AnalysisInst As New ArrayList
    ''' <summary>
    ''' The transfer lists that follow are parallel: index i of each describes the same transfer
    ''' record.
    ''' </summary>
    Friend g_al_TransferIdList As New ArrayList
    Friend g_al_TransCodeList As New ArrayList
    Friend g_al_TransLocationList As New ArrayList
    Friend g_al_TransDateList As New ArrayList
    Friend g_al_TDateEstList As New ArrayList
    Friend g_al_LostToFollowUpList As New ArrayList
    Friend g_al_TransInstCodeList As New ArrayList
    ''' <summary>
    ''' Parallel with SD.g_al_IdList: entry i is the birth date of the animal at SD.g_al_IdList(i).
    ''' </summary>
    Friend g_al_BDateList As New ArrayList
    ''' <summary>
    ''' Paired with g_al_FecSireList by index: entry i is the offspring of sire i.
    ''' </summary>
    Friend g_al_FecSireChildList As New ArrayList
    Friend g_al_FecSireList As New ArrayList
    ''' <summary>
    ''' Paired with g_al_FecDamList by index: entry i is the offspring of dam i.
    ''' </summary>
    Friend g_al_FecDamChildList As New ArrayList
    Friend g_al_FecDamList As New ArrayList
    ''' <summary>
    ''' These three lists are filled together by URiskAssesment and stay parallel, one entry per
    ''' unknown-sex animal found at risk.
    ''' </summary>
    Friend g_al_UAtRisk As New ArrayList
    Friend g_al_UDuration As New ArrayList
    Friend g_al_UInst As New ArrayList
    ''' <summary>
    ''' When True, the at-risk tally routines also record each counted ID, age class and location;
    ''' the age-class counts are kept either way.
    ''' </summary>
    Friend g_bool_IDTally As Boolean
    'End global variables


    'Mortality Count Global Variables
    Friend g_al_DeadMales_Age As New ArrayList
    Friend g_al_DeadFemales_Age As New ArrayList
    Friend g_al_DeadUnknownSex_Age As New ArrayList

    'At Risk Count Global Variables
    Friend g_al_AtRiskMaleTally As New ArrayList
    ''' <summary>
    ''' Indexed by age class; AtRiskIntializer sizes each tally to 101 entries, ages 0 to 100.
    ''' </summary>
    Friend g_al_AtRiskFemaleTally As New ArrayList
    Friend g_al_AtRiskUnknownTally As New ArrayList
    ''' <summary>
    ''' Parallel lists of each unknown-sex animal and age class counted, filled only when
    ''' g_bool_IDTally is True.
    ''' </summary>
    Friend g_al_AtRiskUnknownSexIds As New ArrayList
    Friend g_al_AtRiskUnknownSexAge As New ArrayList
    Friend g_al_AtRiskUnknownSexInst As New ArrayList

    'Genetic Data
    Friend g_al_ErrorSire As New ArrayList
    ''' <summary>
    ''' Each error list is paired with its Offspring list by index; KICalculator adds one pair for
    ''' each parent listed after its offspring.
    ''' </summary>
    Friend g_al_ErrorDam As New ArrayList
    Friend g_al_ErrorSireOffspring As New ArrayList
    Friend g_al_ErrorDamOffspring As New ArrayList

    'QX Calculation Variables
    Friend g_al_MaleQx As New ArrayList
    ''' <summary>
    ''' QxAssmilator appends to these, so they must be empty before a new run for entries to line up
    ''' with age classes.
    ''' </summary>
    Friend g_al_FemaleQx As New ArrayList

    'Female Age No Offspring Calculation Global Variables
    Friend g_al_ANO_Percentage As New ArrayList
    ''' <summary>
    ''' g_al_ANO_Totals is replaced on each FemaleOffspringTally call, while g_al_ANO_Percentage is
    ''' appended to.
    ''' </summary>
    Friend g_al_ANO_Totals As New ArrayList

    'At Risk Assessment Global Variables
    Private g_str_IDAdded As String = "XXX"
    Private g_i_AgeAdded As Integer = -1

    'Maximum Array Life Global Variables
    Friend g_i_CurrentMaleAgeClasses As Integer = 0
    Friend g_i_CurrentFemaleAgeClasses As Integer = 0
    ''' <summary>
    ''' Highest age class with a recorded death for each sex, only ever raised by DeathTally.
    ''' </summary>
    Friend g_i_HistoricMaleAgeClass As Integer = 0
    Friend g_i_HistoricFemaleAgeClass As Integer = 0
    ''' <summary>
    ''' Upper bound for the breeding tallies; MaleProbBreedingTally and FemaleProbBreedingTally
    ''' return this many plus one entries.
    ''' </summary>
    Friend g_i_LargestMaleAgeClass As Integer = 0
    Friend g_i_LargestFemaleAgeClass As Integer = 0

    '**********************************************************************
    'Procedure:      Function InstPicker(ByVal i_Index As Integer, _
    '                                    ByVal al_Inst As ArrayList) As Boolean
    'Parameters:     Integer index, ArrayList al_Inst
    'Returns:        Boolean (true or false)
    'Description:    Checks to see if the user wants to input this record or not.
    '***********************************************************************
    Friend Function InstPicker(ByVal i_Index As Integer, _
                             ByVal al_Inst As ArrayList) As Boolean

        Dim str_Loc As String

        ' al_Inst must hold at least one entry. A first entry of "7777777" lets every record
        ' through, whatever the rest of the list holds.
        If CStr((al_Inst(0))) = "7777777" Then
            Return True
        ElseIf CStr(al_Inst(0)) = "31" Then

            ' With "31" first, the rest of al_Inst is ignored, and the record's institution code,
            ' not its location, is tested by prefix.
            If CStr(g_al_TransInstCodeList(i_Index)).StartsWith("31") Then
                Return True
            End If

        Else

            ' Otherwise the record's location must equal one of the listed entries exactly.
            str_Loc = CStr(g_al_TransLocationList(i_Index))
            If al_Inst.IndexOf(str_Loc) >= 0 Then
                Return True
            End If

        End If
        Return False


    End Function

    '*************************************************************
    'Procedure:     Shared Function SexIndexer(ByVal i_Sex As Integer) As String
    'Parameters:    Integer
    'Returns:       String
    'Description:   This function returns the sex of the animal
    '*************************************************************
    Friend Shared Function SexIndexer(ByVal i_Sex As Integer) As String

        ' The tally routines treat codes 1, 2 and 6 as male and 0, 3 and 7 as female; any code
        ' outside 0 to 7 reads as "Unknown Sex".
        Select Case i_Sex

            Case 0
                Return "Female"
            Case 1
                Return "Male"
            Case 2
                Return "Neutered Male"
            Case 3
                Return "Neutered Female"
            Case 4
                Return "Abnormal"
            Case 5
                Return "Unknown Sex"
            Case 6
                Return "Contracepted Male"
            Case 7
                Return "Contracepted Female"
            Case Else
                Return "Unknown Sex"


        End Select

    End Function

    '**********************************************************************
    'Procedure:     Shared Function ReverseSexIndexer(ByVal i_Sex As String) As Integer
    'Parameters:    String
    'Returns:       Integer
    'Description:   This function returns the sex of the animal
    '**********************************************************************
    Friend Shared Function ReverseSexIndexer(ByVal str_Sex As String) As Integer

        ' Inverse of SexIndexer for its eight names. Unrecognised text maps to 5, so a code
        ' outside 0 to 7 comes back as 5 after a round trip.
        Select Case str_Sex

            Case "Female"
                Return 0
            Case "Male"
                Return 1
            Case "Neutered Male"
                Return 2
            Case "Neutered Female"
                Return 3
            Case "Abnormal"
                Return 4
            Case "Unknown Sex"
                Return 5
            Case "Contracepted Male"
                Return 6
            Case "Contracepted Female"
                Return 7
            Case Else
                Return 5


        End Select

    End Function

    '***********************************************************************
    'Procedure:      Sub UniversialUnknownAssmilator(ByVal al_UnknownArrayList As ArrayList, _
    '                                                ByVal al_KnownArrayList As ArrayList)
    'Parameters:     ArrayList al_UnknownArrayList, ArrayList al_KnownArrayList
    'Returns:        Nothing
    'Description:    This sub adds unknown data to known data based on a 50% split
    '***********************************************************************
    Friend Sub UniversialUnknownAssmilator(ByVal al_UnknownArrayList As ArrayList, _
                                         ByVal al_KnownArrayList As ArrayList)

        Dim d_UDuration As Double
        Dim i_AgeClass As Integer

        ' al_KnownArrayList must have at least as many entries as al_UnknownArrayList. Each known
        ' slot gains half the unknown value, so calling this once per sex shares the unknown
        ' animals equally. Example: 3 unknown at age class 2 adds 1.5.
        For i_AgeClass = 0 To al_UnknownArrayList.Count - 1

            d_UDuration = CDbl(al_UnknownArrayList(i_AgeClass))


            If Not (d_UDuration = 0) Then
                d_UDuration = d_UDuration / 2
                al_KnownArrayList(i_AgeClass) = CDbl(al_KnownArrayList(i_AgeClass)) + d_UDuration

            End If

        Next i_AgeClass

    End Sub

    '***********************************************************************
    'Procedure:      Sub QxAssmilator(ByVal al_DeadSex_Age As ArrayList, _
    '                                 ByVal al_AtRiskSexTally As ArrayList, _
    '                                 ByVal al_SexQx As ArrayList)
    'Parameters:     ArrayList al_DeadSex_Age, ArrayList al_AtRiskSexTally, ArrayList al_SexQx
    'Returns:        Nothing 
    'Description:    Calcuates the probability of death for each age class according to each sex
    '***********************************************************************
    Friend Sub QxAssmilator(ByVal al_DeadSex_Age As ArrayList, _
                          ByVal al_AtRiskSexTally As ArrayList, _
                          ByVal al_SexQx As ArrayList)

        'Declarations
        Dim i_AgeClass As Integer
        Dim d_AtRiskTally As Double
        Dim d_DeadSexTally As Double
        Dim d_SexQx As Double

        ' The result is appended, so al_SexQx should start empty. al_AtRiskSexTally needs at least
        ' as many entries as al_DeadSex_Age.
        For i_AgeClass = 0 To al_DeadSex_Age.Count - 1

            d_DeadSexTally = CDbl(al_DeadSex_Age(i_AgeClass))
            d_AtRiskTally = CDbl(al_AtRiskSexTally(i_AgeClass))
            d_SexQx = 0
            ' qx is deaths over animals at risk, left at 0 when either is zero. Example: 2 deaths
            ' among 8 at risk gives 0.25.
            If Not (d_DeadSexTally = 0) And Not (d_AtRiskTally = 0) Then
                d_SexQx = (d_DeadSexTally / d_AtRiskTally)
            End If

            al_SexQx.Add(d_SexQx)

        Next i_AgeClass


    End Sub

    '***********************************************************************
    'Procedure:      Function KICalculator() As Boolean
    'Parameters:     none
    'Returns:        Boolean
    'Description:    Calculates the kinship coefficient for each animal returning true if a parent 
    '                is missing
    '***********************************************************************
    Friend Function KICalculator() As Boolean

        Dim b_MissingParents As Boolean = False

        Dim i_Count As Integer
        Dim d_Mom As Double
        Dim d_Dad As Double
        Dim d_KI As Double
        Dim str_MomId As String
        Dim str_DadId As String
        Dim str_Id As String
        Dim i_IndexSire As Integer
        Dim i_IndexDam As Integer


        ' One KI value is appended per ID in list order, so g_al_GeneticKI(i) belongs to
        ' g_al_GeneticIDList(i) only if g_al_GeneticKI is empty on entry. A parent's value exists
        ' only once the parent has been processed, which is why an index at or past the current
        ' count is reported.
        For i_Count = 0 To SD.g_al_GeneticIDList.Count - 1

            str_Id = CStr(SD.g_al_GeneticIDList(i_Count))
            str_DadId = CStr(SD.g_al_GeneticSireIdList(i_Count))
            d_Dad = 0
            ' A wild parent contributes 1; an unknown parent, or one absent from the ID list,
            ' contributes 0.
            If str_DadId = "WILD" Then
                d_Dad = 1
            ElseIf str_DadId = "UNK" Then
                d_Dad = 0
            Else
                i_IndexSire = SD.g_al_GeneticIDList.IndexOf(str_DadId)
                If i_IndexSire < 0 Then
                    d_Dad = 0
                ElseIf i_IndexSire < SD.g_al_GeneticKI.Count Then
                    d_Dad = CDbl(SD.g_al_GeneticKI(i_IndexSire))
                Else
                    g_al_ErrorSire.Add(str_DadId)
                    g_al_ErrorSireOffspring.Add(str_Id)
                    MessageFunctions.MsgExc("Studbook Extraction", "There is a Sire that was born after its offspring." & ControlChars.NewLine & "Sire:" & str_DadId & " Offspring:" & str_Id)

                    ' The sire still contributes 0, and the offspring still gets a value, so the
                    ' lists stay aligned.
                    b_MissingParents = True
                End If
            End If

            str_MomId = CStr(SD.g_al_GeneticDamIdList(i_Count))
            d_Mom = 0
            If str_MomId = "WILD" Then
                d_Mom = 1
            ElseIf str_MomId = "UNK" Then
                d_Mom = 0
            Else
                i_IndexDam = SD.g_al_GeneticIDList.IndexOf(str_MomId)
                If i_IndexDam < 0 Then
                    d_Mom = 0
                ElseIf i_IndexDam < SD.g_al_GeneticKI.Count Then
                    d_Mom = CDbl(SD.g_al_GeneticKI(i_IndexDam))
                Else
                    g_al_ErrorDam.Add(str_MomId)
                    g_al_ErrorDamOffspring.Add(str_Id)
                    MessageFunctions.MsgExc("Studbook Extraction", "There is a Dam that was born after its offspring." & ControlChars.NewLine & "Dam:" & str_MomId & " Offspring:" & str_Id)

                    b_MissingParents = True


                End If

            End If

            ' Example: a wild sire and an unknown dam give (1 + 0) / 2 = 0.5.
            d_KI = (d_Dad + d_Mom) / 2
            SD.g_al_GeneticKI.Add(d_KI)
        Next i_Count

        Return b_MissingParents

    End Function

    '***********************************************************************
    'Procedure:      Sub GeneticNavigatorProjector()
    'Parameters:     none
    'Returns:        Nothing
    'Description:    To produce the genetic array of the offspring, sire, dam and grandparents
    '***********************************************************************
    Friend Sub GeneticNavigatorProjector()

        'row index for g_a_GeneticM
        Dim i_CurrentRow As Integer = 0
        Dim i_CurrentId As Integer

        ' i_CurrentRow always equals i_CurrentId. The matrix must be at least Count by Count.
        For i_CurrentId = 0 To SD.g_al_GeneticIDList.Count - 1

            Call SD.GeneticNavigatorProjector(i_CurrentId, i_CurrentRow)

            'symmetical conjugate of the same array
            For i_CurrentCol As Integer = i_CurrentRow + 1 To SD.g_al_GeneticIDList.Count - 1

                ' Copies the row's entries to the right of the diagonal into the matching column,
                ' so each row must be filled before it is mirrored.
                SD.g_a_GeneticM(i_CurrentCol, i_CurrentRow) = SD.g_a_GeneticM(i_CurrentRow, i_CurrentCol)

            Next i_CurrentCol

            i_CurrentRow = i_CurrentRow + 1


        Next i_CurrentId

    End Sub

    '***********************************************************************
    'Procedure:      Sub UAtRiskAssesor()
    'Parameters:     none
    'Returns:        Nothing
    'Description:    This sub looks at the students in the unknown student list and checks to see
    '                when they were taken in and how
    '***********************************************************************
    Friend Sub UAtRiskAssesor()

        'Declarations
        Dim str_ID As String
        Dim i_FirstOccur As Integer
        Dim i_LastOccur As Integer

        ' Only unknown-sex IDs that have at least one transfer record are assessed.
        For i_Unknown As Integer = 0 To SD.g_al_UIdList.Count - 1

            str_ID = CStr(SD.g_al_UIdList(i_Unknown))
            i_FirstOccur = g_al_TransferIdList.IndexOf(str_ID)

            If i_FirstOccur >= 0 Then

                i_LastOccur = g_al_TransferIdList.LastIndexOf(str_ID)
                URiskAssesment(i_FirstOccur, i_LastOccur, str_ID)

            End If

        Next i_Unknown

    End Sub

    '***********************************************************************
    'Procedure:      Sub URiskAssesment(ByVal i_FirstOcc As Integer, _
    '                                  ByVal i_LastOcc As Integer, _
    '                                  ByVal str_ID As String)
    'Parameters:     Integer i_FirstOcc, Integer i_LastOcc, String str_ID
    'Returns:        Nothing
    'Description:    This sub looks through the observation history of an animal with unknown sex
    '                to define its duration at risk and rejects located in studbook analysis institutions
    '***********************************************************************
    Private Sub URiskAssesment(ByVal i_FirstOcc As Integer, _
                              ByVal i_LastOcc As Integer, _
                              ByVal str_ID As String)

        Dim bool_UnknownStartDate As Boolean = False
        Dim i_IndexMaybeUnknownStartDate As Integer = 0

        For i_Record As Integer = i_FirstOcc To i_LastOcc

            Dim str_Lost As String = CStr(g_al_LostToFollowUpList(i_Record)) 'lost to followup
            Dim str_TDateEst As String = CStr(g_al_TDateEstList(i_Record)) 'Transfer Date Est
            Dim str_Action As String = CStr(g_al_TransCodeList(i_Record)) 'Transfer Action Code

            ' Records marked "U" for lost to follow-up or for date estimate are skipped entirely.
            If Not (str_Lost = "U") And Not (str_TDateEst = "U") Then

                ' The duration starts at the first record with known follow-up and a known date,
                ' which is not always the animal's first record.
                If Not bool_UnknownStartDate Then
                    i_IndexMaybeUnknownStartDate = i_Record
                    bool_UnknownStartDate = True
                End If

                If InstPicker(i_Record, g_al_AnalysisInst) Then

                    ' Only the codes "AA", "AB" and "AS" can place the animal at risk; other codes
                    ' add nothing.
                    If (str_Action = "AA") Or (str_Action = "AB") Or (str_Action = "AS") Then

                        'Last observation
                        If i_Record = i_LastOcc Then

                            Dim dte_TransDateEnd As Date = CDate(g_al_TransDateList(i_Record))

                            ' On the last record, Continue For ends the loop, so a last transfer
                            ' dated after the analysis date leaves the animal out.
                            If dte_TransDateEnd > g_dte_AnalysisDate Then Continue For

                            g_al_UAtRisk.Add(str_ID)

                            Dim d_Duration As Double = DateFunctions.CalculateAgeInYears(CDate(g_al_TransDateList(i_IndexMaybeUnknownStartDate)), g_dte_AnalysisDate)
                            ' CInt rounds to the nearest whole year, with halves going to the even
                            ' number. Example: 2.7 years is stored as 3 and 2.5 as 2.
                            g_al_UDuration.Add(CInt(d_Duration))

                            g_al_UInst.Add(g_al_TransLocationList(i_Record))
                            ' Exit For keeps each animal to at most one entry in the three
                            ' parallel lists.
                            Exit For

                        End If

                        Dim dte_TransDateEndMaybe As Date = CDate(g_al_TransDateList(i_Record))
                        ' i_Record + 1 stays in range because the last record either exited or
                        ' continued above; the next record is read as this animal's next transfer.
                        Dim dte_TransDateNext As Date = CDate(g_al_TransDateList(i_Record + 1))

                        ' The animal is at risk when the analysis date falls between this record's
                        ' date and the next one's, both ends inclusive.
                        If (dte_TransDateEndMaybe <= g_dte_AnalysisDate) And (dte_TransDateNext >= g_dte_AnalysisDate) Then

                            g_al_UAtRisk.Add(str_ID)
                            Dim d_Duration1 As Double = DateFunctions.CalculateAgeInYears(CDate(g_al_TransDateList(i_IndexMaybeUnknownStartDate)), g_dte_AnalysisDate)
                            g_al_UDuration.Add(CInt(d_Duration1))

                            g_al_UInst.Add(g_al_TransLocationList(i_Record))
                            Exit For

                        End If

                    End If

                End If

            End If


        Next i_Record

    End Sub

    '***********************************************************************
    'Procedure:      Sub RiskAssesor(ByVal dte_DateRB As Date, _
    '                                ByVal dte_DateRE As Date, _
    '                                ByVal al_Inst As ArrayList)
    'Parameters:     Date dte_DateRB, Date dte_DateRE, ArrayList al_Inst
    'Returns:        Nothing
    'Description:    This sub conducts the tally of at risk individuals for each year for each sex
    '***********************************************************************
    Friend Sub RiskAssesor(ByVal dte_DateRB As Date, _
                           ByVal dte_DateRE As Date, _
                           ByVal al_Inst As ArrayList)

        ' The tallies are reset on every call, but the SD ID, age and institution lists appended
        ' when g_bool_IDTally is True are not.
        AtRiskIntializer()

        'Declarations
        Dim str_ID As String
        Dim i_FirstOcc As Integer
        Dim i_LastOcc As Integer
        Dim i_Sex As Integer
        Dim dte_Birth As Date

        ' g_al_BDateList and SD.g_al_SexIndex must be parallel to SD.g_al_IdList.
        For i_Id As Integer = 0 To SD.g_al_IdList.Count - 1

            str_ID = CStr(SD.g_al_IdList(i_Id))
            i_Sex = CInt(SD.g_al_SexIndex(i_Id))
            dte_Birth = CDate(g_al_BDateList(i_Id))
            i_FirstOcc = g_al_TransferIdList.IndexOf(str_ID)
            i_LastOcc = g_al_TransferIdList.LastIndexOf(str_ID)

            If i_FirstOcc >= 0 Then

                ' A single record runs from birth or from its transfer date to the analysis date.
                ' Several records are split into one interval per record.
                If i_FirstOcc = i_LastOcc Then

                    RiskAssesmentType1(dte_DateRB, dte_DateRE, al_Inst, str_ID, i_Sex, dte_Birth, i_FirstOcc)

                Else

                    RiskAssesmentType2(dte_DateRB, dte_DateRE, al_Inst, str_ID, i_Sex, dte_Birth, i_FirstOcc, i_LastOcc)

                End If

            End If

        Next i_Id

    End Sub

    '***********************************************************************
    'Procedure:      Private Sub AtRiskIntializer() 
    'Parameters:     none
    'Returns:        Nothing
    'Description:    Initializes the at risk data
    '***********************************************************************
    Private Sub AtRiskIntializer()

        ArrayListFunctions.Reset(g_al_AtRiskMaleTally)
        ArrayListFunctions.Reset(g_al_AtRiskFemaleTally)
        ArrayListFunctions.Reset(g_al_AtRiskUnknownTally)

        ' 101 slots cover age classes 0 to 100; an age above 100 would index past the end.
        For i_Age As Integer = 0 To 100
            g_al_AtRiskMaleTally.Add(0)
            g_al_AtRiskFemaleTally.Add(0)
            g_al_AtRiskUnknownTally.Add(0)
        Next i_Age


    End Sub

    '***********************************************************************
    'Procedure:      Private Sub RiskAssesmentType1(ByVal dte_DateRb As Date, _
    '                                               ByVal dte_DateRe As Date, _
    '                                               ByVal al_Inst As ArrayList, _
    '                                               ByVal str_ID As String, _
    '                                               ByVal i_Sex As Integer, _
    '                                               ByVal dte_Birth As Date, _
    '                                               ByVal i_FirstOcc As Integer)
    'Parameters:     Date(2), ArrayList, String, Integer, Date, Integer
    'Returns:        Nothing
    'Description:    This sub checks whether an animal is at risk based on various parameters
    '                when there is only one transfer record
    '***********************************************************************
    Private Sub RiskAssesmentType1(ByVal dte_DateRb As Date, _
                               ByVal dte_DateRe As Date, _
                               ByVal al_Inst As ArrayList, _
                               ByVal str_ID As String, _
                               ByVal i_Sex As Integer, _
                               ByVal dte_Birth As Date, _
                               ByVal i_FirstOcc As Integer)


        Dim d_BeginUserAge As Double = DateFunctions.CalculateAgeInYears(dte_Birth, dte_DateRb)
        Dim d_EndUserAge As Double = DateFunctions.CalculateAgeInYears(dte_Birth, dte_DateRe)


        ' An animal born after the window ends is left out. One born inside the window starts at
        ' age 0.
        If d_EndUserAge >= 0 Then

            If d_BeginUserAge < 0 Then d_BeginUserAge = 0

            Dim str_Lost As String = CStr(g_al_LostToFollowUpList(i_FirstOcc))
            Dim str_TDateEst As String = CStr(g_al_TDateEstList(i_FirstOcc))
            Dim str_Action As String = CStr(g_al_TransCodeList(i_FirstOcc))

            If Not (str_Lost = "U") And Not (str_TDateEst = "U") Then

                If InstPicker(i_FirstOcc, al_Inst) Then

                    'Establishing the beginning and end transfer ages
                    'record data for update
                    Dim d_BeginTransferAge As Double = 0
                    Dim d_EndTransferAge As Double = 0

                    ' "AA" counts from age 0, so the animal is at risk from birth; "AB" and "AS"
                    ' count from the age at transfer. Either way the interval runs to the analysis
                    ' date.
                    If str_Action = "AA" Then

                        d_BeginTransferAge = 0
                        d_EndTransferAge = DateFunctions.CalculateAgeInYears(dte_Birth, g_dte_AnalysisDate)

                    ElseIf (str_Action = "AB") Or (str_Action = "AS") Then

                        Dim dte_BeginTransfer As Date = CDate(g_al_TransDateList(i_FirstOcc))

                        d_BeginTransferAge = DateFunctions.CalculateAgeInYears(dte_Birth, dte_BeginTransfer)
                        d_EndTransferAge = DateFunctions.CalculateAgeInYears(dte_Birth, g_dte_AnalysisDate)

                    End If


                    ' Any other code leaves both ages at 0, which still tallies age class 0 when
                    ' the window starts at or before birth.
                    AtRiskTally(i_Sex, d_BeginUserAge, d_EndUserAge, d_BeginTransferAge, d_EndTransferAge, str_ID, CStr(g_al_TransLocationList(i_FirstOcc)))


                End If

            End If

        End If

    End Sub

    '***********************************************************************
    'Procure:        Private Sub RiskAssesmentType2(ByVal dte_DateRb As Date, _
    '                                               ByVal dte_DateRe As Date, _
    '                                               ByVal al_Inst As ArrayList, _
    '                                               ByVal str_ID As String, _
    '                                               ByVal i_Sex As Integer, _
    '                                               ByVal dte_Birth As Date, _
    '                                               ByVal i_FirstOcc As Integer, _
    '                                               ByVal i_LastOcc As Integer)
    'Parameters:     Date(2), ArrayList, String, Integer, Date, Integer(2)
    'Returns:        Nothing
    'Description:    This sub checks whether an animal is at risk based on various parameters
    '                when there is more than one transfer record
    '***********************************************************************
    Private Sub RiskAssesmentType2(ByVal dte_DateRb As Date, _
                                   ByVal dte_DateRe As Date, _
                                   ByVal al_Inst As ArrayList, _
                                   ByVal str_ID As String, _
                                   ByVal i_Sex As Integer, _
                                   ByVal dte_Birth As Date, _
                                   ByVal i_FirstOcc As Integer, _
                                   ByVal i_LastOcc As Integer)

        Dim dte_BeginTransfer As Date
        Dim dte_EndTransfer As Date

        Dim d_BeginUserAge As Double = DateFunctions.CalculateAgeInYears(dte_Birth, dte_DateRb)
        Dim d_EndUserAge As Double = DateFunctions.CalculateAgeInYears(dte_Birth, dte_DateRe)


        If d_EndUserAge >= 0 Then

            If d_BeginUserAge < 0 Then d_BeginUserAge = 0

            ' Relies on this animal's records occupying every index from i_FirstOcc to i_LastOcc.
            For i_Value As Integer = i_FirstOcc To i_LastOcc

                Dim str_Lost As String = CStr(g_al_LostToFollowUpList(i_Value))
                Dim str_TDateEst As String = CStr(g_al_TDateEstList(i_Value))
                Dim str_Action As String = CStr(g_al_TransCodeList(i_Value))

                If Not (str_Lost = "U") And Not (str_TDateEst = "U") Then

                    If InstPicker(i_Value, al_Inst) Then

                        If i_Value = i_LastOcc Then

                            ' On the last record only "AA", "AB" and "AS" extend to the analysis
                            ' date. Any other code, such as the "BA" that DeathTally tallies as a
                            ' death, adds nothing.
                            If (str_Action = "AA") Or (str_Action = "AB") Or (str_Action = "AS") Then

                                dte_BeginTransfer = CDate(g_al_TransDateList(i_Value))

                                ' Here "AA" also starts at the transfer date rather than at age 0.
                                Dim d_BeginTransferAge As Double = DateFunctions.CalculateAgeInYears(dte_Birth, dte_BeginTransfer)
                                Dim d_EndTransferAge As Double = DateFunctions.CalculateAgeInYears(dte_Birth, g_dte_AnalysisDate)

                                AtRiskTally(i_Sex, d_BeginUserAge, d_EndUserAge, d_BeginTransferAge, d_EndTransferAge, str_ID, CStr(g_al_TransLocationList(i_Value)))

                            End If

                        Else

                            dte_BeginTransfer = CDate(g_al_TransDateList(i_Value))
                            ' Each earlier record ends where the next one begins; i_Value + 1 is
                            ' within range because i_Value is below i_LastOcc.
                            dte_EndTransfer = CDate(g_al_TransDateList(i_Value + 1))

                            ' Other codes keep 0 to 0, as in RiskAssesmentType1.
                            Dim d_BeginTransferAge As Double = 0
                            Dim d_EndTransferAge As Double = 0

                            If str_Action = "AA" Then

                                d_BeginTransferAge = 0
                                d_EndTransferAge = DateFunctions.CalculateAgeInYears(dte_Birth, dte_EndTransfer)


                            ElseIf (str_Action = "AB") Or (str_Action = "AS") Then

                                d_BeginTransferAge = DateFunctions.CalculateAgeInYears(dte_Birth, dte_BeginTransfer)
                                d_EndTransferAge = DateFunctions.CalculateAgeInYears(dte_Birth, dte_EndTransfer)


                            End If

                            AtRiskTally(i_Sex, d_BeginUserAge, d_EndUserAge, d_BeginTransferAge, d_EndTransferAge, str_ID, CStr(g_al_TransLocationList(i_Value)))


                        End If

                    End If

                End If

            Next i_Value

        End If

    End Sub

    '***********************************************************************
    'Procedure:     Private Sub AtRiskTally(ByVal i_Sex As Integer, _
    '                                        ByVal dbl_BeginUsrAge As Double, _
    '                                        ByVal dbl_EndUsrAge As Double, _
    '                                        ByVal dbl_BeginTrAge As Double, _
    '                                        ByVal dbl_EndTrAge As Double, _
    '                                        ByVal str_ID As String, _
    '                                        ByVal str_Location As String)
    'Parameters:    Integer for sex, (4) Double for the ages, string for ID, location
    'Returns:       Nothing
    'Description:   This sub checks the overlapping ages for at risk time
    '***********************************************************************
    Private Sub AtRiskTally(ByVal i_Sex As Integer, _
                            ByVal dbl_BeginUsrAge As Double, _
                            ByVal dbl_EndUsrAge As Double, _
                            ByVal dbl_BeginTrAge As Double, _
                            ByVal dbl_EndTrAge As Double, _
                            ByVal str_ID As String, _
                            ByVal str_Location As String)


        'Declarations
        Dim dbl_EndRiskAge As Double
        Dim dbl_BeginRiskAge As Double = 0

        'Overlapping ages of the at risk time
        If (dbl_BeginTrAge >= dbl_BeginUsrAge) And (dbl_BeginTrAge <= dbl_EndUsrAge) Then

            dbl_BeginRiskAge = dbl_BeginTrAge

        ElseIf (dbl_BeginUsrAge >= dbl_BeginTrAge) And (dbl_BeginUsrAge <= dbl_EndTrAge) Then

            dbl_BeginRiskAge = dbl_BeginUsrAge

        Else

            Exit Sub

        End If


        dbl_EndRiskAge = Math.Min(dbl_EndTrAge, dbl_EndUsrAge)


        ' Every age class from the whole part of the start age up to the end age is counted, end
        ' included. Example: 2.6 to 5.1 counts classes 2, 3, 4 and 5, and 2.6 to 5.0 also counts
        ' 5.
        Dim i_Age As Integer = CInt(Fix(dbl_BeginRiskAge))
        Do While i_Age <= dbl_EndRiskAge
            'add extra layer of checkign to make sure at risk time is not added more than once
            Dim b_IDChecked As Boolean = False


            ' Only the last (ID, age) pair is remembered, so an age class is skipped only when the
            ' same animal repeats it straight away. This happens when one record ends and the next
            ' begins in the same year of age. Repeats that are not consecutive are counted again.
            If Not (g_str_IDAdded = str_ID) Then
                b_IDChecked = True
                g_str_IDAdded = str_ID
                g_i_AgeAdded = i_Age
            Else

                If Not (g_i_AgeAdded = i_Age) Then
                    b_IDChecked = True
                    g_str_IDAdded = str_ID
                    g_i_AgeAdded = i_Age
                End If

            End If

            If b_IDChecked Then

                ' Sex codes map as in SexIndexer: 1, 2 and 6 are male, 0, 3 and 7 are female, and
                ' everything else is unknown.
                Select Case i_Sex

                    Case 1, 2, 6
                        AtRiskMaleTallyMini(i_Age, str_Location, str_ID)


                    Case 0, 3, 7
                        AtRiskFemaleTallyMini(i_Age, str_Location, str_ID)


                    Case Else
                        AtRiskUnknownTallyMini(i_Age, str_Location, str_ID)

                End Select

            End If

            i_Age += 1
        Loop

    End Sub


    '***********************************************************************
    'Procedure:     Private Sub AtRiskMaleTallyMini(ByVal i_AgeTally As Integer, _
    '                                                ByVal str_Location As String, _
    '                                                ByVal str_ID As String)
    'Parameters:    Integer for age class, string for location
    'Returns:       Nothing
    'Description:   Increases the sex specific counters for at risk tally
    '               This sub stores the males at risk data for the chart/data and future use
    '***********************************************************************
    Private Sub AtRiskMaleTallyMini(ByVal i_AgeTally As Integer, _
                                    ByVal str_Location As String, _
                                    ByVal str_ID As String)

        ' The count is kept on every call. The ID, age and location lists are parallel and are
        ' filled only when g_bool_IDTally is True.
        g_al_AtRiskMaleTally(i_AgeTally) = CDbl(g_al_AtRiskMaleTally(i_AgeTally)) + 1

        If g_bool_IDTally Then

            SD.g_al_AtRiskMaleIds.Add(str_ID)
            SD.g_al_AtRiskMaleAge.Add(i_AgeTally)
            SD.g_al_AtRiskMaleInst.Add(str_Location)
            g_i_CurrentMaleAgeClasses = Math.Max(g_i_CurrentMaleAgeClasses, i_AgeTally)

        End If

    End Sub

    '***********************************************************************
    'Procedure:     Private Sub AtRiskFemaleTallyMini(ByVal i_AgeTally As Integer, _
    '                                                 ByVal str_Location As String, _
    '                                                 ByVal str_ID As String)
    'Parameters:    Integer, string, string
    'Returns:       Nothing
    'Description:   Increases the sex specific counters for at risk tally
    '               This sub stores the females at risk data for the chart/data and future use
    '***********************************************************************
    Private Sub AtRiskFemaleTallyMini(ByVal i_AgeTally As Integer, _
                                      ByVal str_Location As String, _
                                      ByVal str_ID As String)

        g_al_AtRiskFemaleTally(i_AgeTally) = CDbl(g_al_AtRiskFemaleTally(i_AgeTally)) + 1

        If g_bool_IDTally Then

            SD.g_al_AtRiskFemaleIds.Add(str_ID)
            SD.g_al_AtRiskFemaleAge.Add(i_AgeTally)
            SD.g_al_AtRiskFemaleInst.Add(str_Location)
            g_i_CurrentFemaleAgeClasses = Math.Max(g_i_CurrentFemaleAgeClasses, i_AgeTally)

        End If

    End Sub


    '***********************************************************************
    'Procedure:     Private Sub AtRiskUnknownTallyMini(ByVal i_AgeTally As Integer, _
    '                                                  ByVal str_Location As String, _
    '                                                  ByVal str_ID As String)
    'Parameters:    Integer,string, string
    'Returns:       Nothing
    'Description:   Increases the sex specific counters for at risk tally
    '               This sub stores the unknown sex at risk data for the chart/data and future use
    '***********************************************************************
    Private Sub AtRiskUnknownTallyMini(ByVal i_AgeTally As Integer, _
                                       ByVal str_Location As String, _
                                       ByVal str_ID As String)

        g_al_AtRiskUnknownTally(i_AgeTally) = CDbl(g_al_AtRiskUnknownTally(i_AgeTally)) + 1

        'storing the Unknown Sex at risk data
        If g_bool_IDTally Then

            g_al_AtRiskUnknownSexIds.Add(str_ID)
            g_al_AtRiskUnknownSexAge.Add(i_AgeTally)
            g_al_AtRiskUnknownSexInst.Add(str_Location)

        End If

    End Sub

    '***********************************************************************
    'Procedure:     Sub DeathTally()
    'Parameters:    none
    'Returns:       Nothing
    'Description:   Calculates and stores the deaths according to age and sex
    '***********************************************************************
    Friend Sub DeathTally()

        'necessary variable sets
        DeathIntializer()

        'Declarations
        Dim dte_DateDeath As Date
        Dim str_ID As String
        Dim i_IndexOfID As Integer
        Dim i_AgeClass As Integer
        Dim dte_BirthDate As Date
        Dim i_sex As Integer

        ' Scans every transfer record, so each death record inside the mortality window and
        ' institutions counts once.
        For i_Count As Integer = 0 To g_al_TransCodeList.Count - 1

            str_ID = CStr(g_al_TransferIdList(i_Count))
            dte_DateDeath = CDate(g_al_TransDateList(i_Count))


            ' The window bounds are inclusive at both ends.
            If (CStr(g_al_TransCodeList(i_Count)) = "BA") And (dte_DateDeath >= g_dte_MortStartDate) _
            And (dte_DateDeath <= g_dte_MortEndDate) And InstPicker(i_Count, g_al_MortInst) Then

                ' Deaths of animals without a known birth date, that is animals not in
                ' SD.g_al_IdList, are not counted.
                i_IndexOfID = SD.g_al_IdList.IndexOf(str_ID)

                If i_IndexOfID >= 0 Then

                    i_sex = CInt(SD.g_al_SexIndex(i_IndexOfID))
                    dte_BirthDate = CDate(g_al_BDateList(i_IndexOfID))

                    ' The age class must fall within 0 to 100, the size set by DeathIntializer.
                    i_AgeClass = DateFunctions.CalculateAgeClass(dte_BirthDate, dte_DateDeath)

                    Select Case i_sex

                        Case 1, 2, 6

                            g_al_DeadMales_Age(i_AgeClass) = CDbl(g_al_DeadMales_Age(i_AgeClass)) + 1
                            g_i_HistoricMaleAgeClass = Math.Max(g_i_HistoricMaleAgeClass, i_AgeClass)


                        Case 0, 3, 7

                            g_al_DeadFemales_Age(i_AgeClass) = CDbl(g_al_DeadFemales_Age(i_AgeClass)) + 1
                            g_i_HistoricFemaleAgeClass = Math.Max(g_i_HistoricFemaleAgeClass, i_AgeClass)

                        Case Else

                            g_al_DeadUnknownSex_Age(i_AgeClass) = CDbl(g_al_DeadUnknownSex_Age(i_AgeClass)) + 1

                    End Select

                End If

            End If

        Next i_Count

    End Sub

    '***********************************************************************
    'Procedure:      Private Sub DeathIntializer()
    'Parameters:     none
    'Returns:        Nothing
    'Description:    initializes the death data
    '***********************************************************************
    Private Sub DeathIntializer()

        ArrayListFunctions.Reset(g_al_DeadMales_Age)
        ArrayListFunctions.Reset(g_al_DeadFemales_Age)
        ArrayListFunctions.Reset(g_al_DeadUnknownSex_Age)

        For i_Age As Integer = 0 To 100
            g_al_DeadMales_Age.Add(0)
            g_al_DeadFemales_Age.Add(0)
            g_al_DeadUnknownSex_Age.Add(0)
        Next i_Age

    End Sub

    '***********************************************************************
    'Procedure:     Private Shared Function ParentAuthenticator(ByVal str_ParentID As String, _
    '                                                           ByVal i_Age As Integer, _
    '                                                           ByVal al_ParentIDList As ArrayList, _
    '                                                           ByVal al_ParentIDAgeList As ArrayList) As Boolean
    'Parameters:    String, Integer  for parent and age, ArrayList for parent ID, ArrayList for the age
    'Returns:       Boolean
    'Description:   Checks to prevent double counting for parents
    '***********************************************************************
    Private Shared Function ParentAuthenticator(ByVal str_ParentID As String, _
                                                ByVal i_Age As Integer, _
                                                ByVal al_ParentIDList As ArrayList, _
                                                ByVal al_ParentIDAgeList As ArrayList) As Boolean


        ' Relies on each parent's entries being contiguous, which ParentRecord keeps by inserting
        ' after the last one. Returns False when this parent already has an entry at this age.
        Dim i_FirstOcc As Integer = al_ParentIDList.IndexOf(str_ParentID)
        Dim i_LastOcc As Integer = al_ParentIDList.LastIndexOf(str_ParentID)

        If i_FirstOcc >= 0 Then

            For i_Count As Integer = i_FirstOcc To i_LastOcc
                If i_Age = CInt(al_ParentIDAgeList(i_Count)) Then
                    Return False
                End If

            Next i_Count

        End If

        Return True

    End Function

    '***********************************************************************
    'Procedure:     Private Shared Sub ParentRecord(ByVal str_ParentID As String, _
    '                                               ByVal i_Age As Integer, _
    '                                               ByVal al_ParentIDList As ArrayList, _
    '                                               ByVal al_ParentIDAgeList As ArrayList)
    'Parameters:    String, Integer  for parent and age, ArrayList for parent ID, ArrayList for the age
    'Returns:       Nothing
    'Description:   Puts the reproductive animal data into arraylists
    '***********************************************************************
    Private Shared Sub ParentRecord(ByVal str_ParentID As String, _
                                    ByVal i_Age As Integer, _
                                    ByVal al_ParentIDList As ArrayList, _
                                    ByVal al_ParentIDAgeList As ArrayList)

        ' Inserting just after the parent's last entry keeps its entries together and both lists
        ' parallel.
        Dim i_LastOcc As Integer = al_ParentIDList.LastIndexOf(str_ParentID)

        If i_LastOcc < 0 Then

            al_ParentIDList.Add(str_ParentID)
            al_ParentIDAgeList.Add(i_Age)

        Else

            al_ParentIDList.Insert(i_LastOcc + 1, str_ParentID)
            al_ParentIDAgeList.Insert(i_LastOcc + 1, i_Age)

        End If

    End Sub


    '***********************************************************************
    'Procedure:     Private Function MaleProbBreedingTally(ByVal al_SireIDAgeList As ArrayList) As ArrayList
    'Parameters:    ArrayList
    'Returns:       ArrayList
    'Description:   Tallies the male reproductive data for each age class
    '***********************************************************************
    Private Function MaleProbBreedingTally(ByVal al_SireIDAgeList As ArrayList) As ArrayList

        ' Sorting puts equal ages next to each other, so a run's length is its count. It also
        ' reorders the caller's list and breaks its pairing with the ID list. Entries must be
        ' boxed Integers for IndexOf to match i_Count.
        al_SireIDAgeList.Sort()

        Dim al_TotalAge As New ArrayList

        ' The result has g_i_LargestMaleAgeClass + 1 entries; sires at older ages are dropped.
        ' Example: ages 3, 5, 3 and 4 give 2 at age 3 and 1 each at ages 4 and 5.
        For i_Count As Integer = 0 To g_i_LargestMaleAgeClass

            Dim i_FirstOcc As Integer = al_SireIDAgeList.IndexOf(i_Count)
            Dim i_LastOcc As Integer = al_SireIDAgeList.LastIndexOf(i_Count)

            If i_FirstOcc >= 0 Then
                al_TotalAge.Add(i_LastOcc - i_FirstOcc + 1)
            Else
                al_TotalAge.Add(0)

            End If

        Next i_Count

        Return al_TotalAge

    End Function
    '***********************************************************************
    'Procedure:      Friend Function MaleProbBreeding() As ArrayList
    'Parameters:     None
    'Returns:        ArrayList
    'Description:    This function calls on the MaleProbBreedingTally
    '***********************************************************************
    Friend Function MaleProbBreeding() As ArrayList

        Dim al_SireIDList As New ArrayList
        Dim al_SireIDAgeList As New ArrayList

        For i_Count As Integer = 0 To g_al_FecSireList.Count - 1

            Dim str_SireId As String = CStr(g_al_FecSireList(i_Count))
            Dim str_ChildId As String = CStr(g_al_FecSireChildList(i_Count))

            ' IndexOf finds the offspring's first transfer record, which must be its birth ("AA")
            ' inside the fecundity window and institutions.
            Dim i_ChildIndex As Integer = g_al_TransferIdList.IndexOf(str_ChildId)

            If i_ChildIndex >= 0 Then

                Dim dte_TransDate As Date = CDate(g_al_TransDateList(i_ChildIndex))

                If (CStr(g_al_TransCodeList(i_ChildIndex)) = "AA") And (dte_TransDate >= g_dte_FecStartDate) _
                    And (dte_TransDate <= g_dte_FecEndDate) And InstPicker(i_ChildIndex, g_al_FecInst) Then

                    ' i_ChildIndex is reused here for the sire's index. Sires without a known
                    ' birth date are skipped.
                    i_ChildIndex = SD.g_al_IdList.IndexOf(str_SireId)

                    If i_ChildIndex >= 0 Then

                        Dim dte_BirthDate As Date = CDate(g_al_BDateList(i_ChildIndex))
                        Dim i_Age As Integer = DateFunctions.CalculateAgeClass(dte_BirthDate, dte_TransDate)

                        ' Each sire counts once per age class however many offspring it had at
                        ' that age, so the result is breeding sires per age, not offspring.
                        If ParentAuthenticator(str_SireId, i_Age, al_SireIDList, al_SireIDAgeList) Then
                            ParentRecord(str_SireId, i_Age, al_SireIDList, al_SireIDAgeList)
                        End If

                    End If
                End If

            End If

        Next i_Count

        Return MaleProbBreedingTally(al_SireIDAgeList)

    End Function

    '***********************************************************************
    'Procedure:      Private Function FemaleProbBreedingTally(ByVal al_DamIDAgeList As ArrayList,
    '                                                         ByVal al_AtRiskFemaleBreed As ArrayList) As ArrayList
    'Parameters:     ArrayList al_DamIDAgeList, ArrayList al_AtRiskFemaleBreed                               
    'Returns:        ArrayList
    'Description:    Tallies the female reproductive data for each age class
    '***********************************************************************
    Private Function FemaleProbBreedingTally(ByVal al_DamIDAgeList As ArrayList, _
                                             ByVal al_AtRiskFemaleBreed As ArrayList) As ArrayList

        'sort al_DamIdAge
        al_DamIDAgeList.Sort()

        Dim al_DamProbBreeding As New ArrayList

        ' al_AtRiskFemaleBreed is read up to g_i_LargestFemaleAgeClass wherever dams of that age
        ' exist. The probability is distinct breeding dams over females at risk, left at 0 where
        ' none are at risk. Example: 3 dams among 12 at risk gives 0.25.
        For i_Count As Integer = 0 To g_i_LargestFemaleAgeClass

            Dim i_FirstOcc As Integer = al_DamIDAgeList.IndexOf(i_Count)
            Dim i_LastOcc As Integer = al_DamIDAgeList.LastIndexOf(i_Count)

            al_DamProbBreeding.Add(0)

            If i_FirstOcc >= 0 Then
                Dim i_BreedingFemales As Integer = i_LastOcc - i_FirstOcc + 1
                Dim d_TotalFemales As Double = CDbl(al_AtRiskFemaleBreed(i_Count))

                If Not d_TotalFemales = 0 Then
                    al_DamProbBreeding(i_Count) = i_BreedingFemales / d_TotalFemales
                End If

            End If

        Next i_Count

        Return al_DamProbBreeding

    End Function


    '***********************************************************************
    'Procedure:      Friend Function FemaleProbBreeding(ByVal al_AtRiskFemaleBreed As ArrayList) As ArrayList
    'Parameters:     ArrayList al_AtRiskFemaleBreed
    'Returns:        ArrayList
    'Description:    This function calls on the FemaleProbBreedingTally
    '***********************************************************************
    Friend Function FemaleProbBreeding(ByVal al_AtRiskFemaleBreed As ArrayList) As ArrayList

        ' al_DamIDList keeps one entry per offspring for the litter counts; oal_DamIDList keeps
        ' one entry per dam and age for the probability.
        Dim al_DamIDList As New ArrayList
        Dim al_DamIDAgeList As New ArrayList
        Dim oal_DamIDList As New ArrayList
        Dim oal_DamIDAgeList As New ArrayList


        For i_Count As Integer = 0 To g_al_FecDamList.Count - 1


            Dim str_DamId As String = CStr(g_al_FecDamList(i_Count))
            Dim str_Offspring As String = CStr(g_al_FecDamChildList(i_Count))
            Dim i_OffspringIndex As Integer = g_al_TransferIdList.IndexOf(str_Offspring)


            If i_OffspringIndex >= 0 Then

                Dim dte_Transfer As Date = CDate(g_al_TransDateList(i_OffspringIndex))


                If (CStr(g_al_TransCodeList(i_OffspringIndex)) = "AA") And _
                    (dte_Transfer >= g_dte_FecStartDate) And _
                    (dte_Transfer <= g_dte_FecEndDate) And _
                    InstPicker(i_OffspringIndex, g_al_FecInst) Then

                    i_OffspringIndex = SD.g_al_IdList.IndexOf(str_DamId)

                    If i_OffspringIndex >= 0 Then

                        Dim dte_BirthDate As Date = CDate(g_al_BDateList(i_OffspringIndex))
                        Dim i_Age As Integer = DateFunctions.CalculateAgeClass(dte_BirthDate, dte_Transfer)


                        ' Recorded every time, so repeated births at the same age stay in the list
                        ' for FemaleOffspringTally.
                        ParentRecord(str_DamId, i_Age, al_DamIDList, al_DamIDAgeList)
                        If ParentAuthenticator(str_DamId, i_Age, oal_DamIDList, oal_DamIDAgeList) Then
                            ParentRecord(str_DamId, i_Age, oal_DamIDList, oal_DamIDAgeList)
                        End If


                    End If

                End If

            End If

        Next i_Count

        'Determining the females of age with no offspring of at least two years of age
        FemaleOffspringTally(al_DamIDList, al_DamIDAgeList)

        Return FemaleProbBreedingTally(oal_DamIDAgeList, _
        al_AtRiskFemaleBreed)


    End Function

    ''' <summary>
    ''' Grows the list with zeros until i_Index exists, then adds one there.
    ''' </summary>
    Private Shared Sub FemaleOffspringTallyHelper(ByVal i_Index As Integer, _
                                                  ByVal al_ANO_Totals As ArrayList)


        While al_ANO_Totals.Count - 1 < i_Index
            al_ANO_Totals.Add(0)
        End While

        al_ANO_Totals(i_Index) = CInt(al_ANO_Totals(i_Index)) + 1

    End Sub
    ''' <summary>
    ''' Counts runs of adjacent entries with the same dam and age; a run of n entries adds one at
    ''' index n - 1. Only adjacent entries are grouped. Example: dam entries at ages 3, 3 and 5 add
    ''' one at index 1 and one at index 0.
    ''' </summary>
    Private Sub FemaleOffspringTally(ByVal al_ANO_DamIDList As ArrayList, _
                                      ByVal al_ANO_DamIDAgeList As ArrayList)


        Dim al_ANO_Temp As New ArrayList
        Dim i_ANO_Total As Integer

        Dim i_RunLength As Integer = 0
        For i_Index As Integer = 0 To al_ANO_DamIDList.Count - 1

            i_RunLength += 1

            ' The final entry always closes its run. If it differs from the entry before, that
            ' earlier run was already closed, so this run has length 1.
            If i_Index = al_ANO_DamIDList.Count - 1 Then


                FemaleOffspringTallyHelper(i_RunLength - 1, al_ANO_Temp)

            ElseIf (Not CStr((al_ANO_DamIDList(i_Index))) = CStr(al_ANO_DamIDList(i_Index + 1))) Or _
                    Not (CInt(al_ANO_DamIDAgeList(i_Index)) = CInt(al_ANO_DamIDAgeList(i_Index + 1))) Then

                FemaleOffspringTallyHelper(i_RunLength - 1, al_ANO_Temp)
                i_RunLength = 0

            End If

        Next i_Index

        ' Each percentage is one bucket over the sum of all buckets. Example: totals 6 and 2 give
        ' 0.75 and 0.25. With no dams, both loops do nothing.
        g_al_ANO_Totals = al_ANO_Temp
        i_ANO_Total = 0

        For j As Integer = 0 To g_al_ANO_Totals.Count - 1
            i_ANO_Total += CInt(g_al_ANO_Totals(j))

        Next j

        For j As Integer = 0 To g_al_ANO_Totals.Count - 1
            g_al_ANO_Percentage.Add(CInt(g_al_ANO_Totals(j)) / i_ANO_Total)
        Next j


    End Sub
    '***********************************************************************
    'Procedure:      Sub FemaleOffspringCounts()
    'Parameters:     Integer for (4)
    'Returns:        Nothing
    'Description:    Counts the offspring for each ID type (independent unknown and wild id)
    '***********************************************************************
    Friend Sub FemaleOffspringCounts(ByRef i_KnownAll As Integer, _
                                     ByRef i_UnknownAgeDam As Integer, _
                                     ByRef i_UnknownDam As Integer, _
                                     ByRef i_UnknownAgeOffspring As Integer)

        ' The counters are added to, not reset, so callers must start them at 0. Dams that are in
        ' neither ID list and are not "UNK" are counted nowhere.
        For i_Count As Integer = 0 To g_al_FecDamList.Count - 1

            Dim str_DamId As String = CStr(g_al_FecDamList(i_Count))
            Dim str_ChildID As String = CStr(g_al_FecDamChildList(i_Count))
            Dim i_OffspringIndex As Integer = g_al_TransferIdList.IndexOf(str_ChildID)

            If i_OffspringIndex >= 0 Then

                Dim dte_Transfer As Date = CDate(g_al_TransDateList(i_OffspringIndex))

                If (CStr(g_al_TransCodeList(i_OffspringIndex)) = "AA") And (dte_Transfer >= g_dte_FecStartDate) _
                And (dte_Transfer <= g_dte_FecEndDate) And InstPicker(i_OffspringIndex, g_al_FecInst) Then

                    'counting the offspring where all data is available for the overlapping ages

                    If SD.g_al_IdList.IndexOf(str_DamId) >= 0 Then
                        i_KnownAll += 1

                    ElseIf SD.g_al_UIdList.IndexOf(str_DamId) >= 0 Then
                        i_UnknownAgeDam += 1

                    ElseIf str_DamId = "UNK" Then
                        i_UnknownDam += 1
                    End If

                End If

            End If

        Next i_Count

        'Offspring of unknown age for breeding status
        For i_Count As Integer = 0 To SD.g_al_UIdList.Count - 1

            ' Each unknown-ID animal must be in SD.g_al_GeneticIDList. It counts once when its dam
            ' is in either ID list.
            Dim i_Index As Integer = SD.g_al_GeneticIDList.IndexOf(SD.g_al_UIdList(i_Count))
            Dim str_DamId As String = CStr(SD.g_al_GeneticDamIdList(i_Index))

            If SD.g_al_IdList.IndexOf(str_DamId) >= 0 Then
                i_UnknownAgeOffspring += 1
            ElseIf SD.g_al_UIdList.IndexOf(str_DamId) >= 0 Then
                i_UnknownAgeOffspring += 1
            End If
        Next i_Count

    End Sub

    '***********************************************************************
    'Procedure:      Friend Function MeanGenerationLength() As Double
    'Parameters:     none
    'Returns:        Double
    'Description:    Returns the mean generation length
    '***********************************************************************
    Friend Function MeanGenerationLength() As Double

        Dim d_TotalDistanceGenerations As Double
        Dim i_GenerationCount As Integer

        d_TotalDistanceGenerations = 0
        i_GenerationCount = 0

        ' Averages the dam's age in years at each qualifying birth, so a dam with several
        ' offspring weighs more. Example: births at ages 4.0 and 6.5 give 5.25. Dams without a
        ' known birth date are skipped.
        For i_Count As Integer = 0 To g_al_FecDamList.Count - 1

            Dim str_DamId As String = CStr(g_al_FecDamList(i_Count))
            Dim str_Offspring As String = CStr(g_al_FecDamChildList(i_Count))
            Dim i_OffspringIndex As Integer = g_al_TransferIdList.IndexOf(str_Offspring)

            If i_OffspringIndex >= 0 Then

                Dim dte_Transfer As Date = CDate(g_al_TransDateList(i_OffspringIndex))

                If (CStr(g_al_TransCodeList(i_OffspringIndex)) = "AA") And _
                (dte_Transfer >= g_dte_FecStartDate) And (dte_Transfer <= g_dte_FecEndDate) And _
                InstPicker(i_OffspringIndex, g_al_FecInst) Then

                    i_OffspringIndex = SD.g_al_IdList.IndexOf(str_DamId)

                    If i_OffspringIndex >= 0 Then

                        Dim dte_BirthDate As Date = CDate(g_al_BDateList(i_OffspringIndex))
                        Dim d_AgeDam As Double = DateFunctions.CalculateAgeInYears(dte_BirthDate, dte_Transfer)
                        d_TotalDistanceGenerations += d_AgeDam
                        i_GenerationCount += 1

                    End If

                End If

            End If

        Next i_Count

        ' No qualifying births returns 0 rather than dividing by zero.
        If i_GenerationCount = 0 Then
            Return 0

        End If

        Return d_TotalDistanceGenerations / i_GenerationCount

    End Function

    '***********************************************************************
    'Procedure:      Friend Function DistinctPairs(ByVal dte_GenerationStartDate As Date, _
    '                                           ByVal dte_GenerationEndDate As Date) As Integer
    'Parameters:     Date StartDate, EndDate
    'Returns:        Integer
    'Description:    This sub detects which pairs of discreet pairs and avoid double counting   
    '***********************************************************************
    Friend Function DistinctPairs(ByVal dte_GenerationStartDate As Date, _
                                  ByVal dte_GenerationEndDate As Date) As Integer

        Dim al_PairIDList As New ArrayList

        ' Uses its own date range but the fecundity institutions.
        For i_Count As Integer = 0 To g_al_FecDamList.Count - 1

            Dim str_DamId As String = CStr(g_al_FecDamList(i_Count))
            Dim str_Child As String = CStr(g_al_FecDamChildList(i_Count))

            Dim i_ChildIndex As Integer = g_al_TransferIdList.IndexOf(str_Child)

            If i_ChildIndex >= 0 Then

                Dim dte_TransDate As Date = CDate(g_al_TransDateList(i_ChildIndex))

                If (CStr(g_al_TransCodeList(i_ChildIndex)) = "AA") And _
                (dte_TransDate >= dte_GenerationStartDate) And (dte_TransDate <= dte_GenerationEndDate) And _
                InstPicker(i_ChildIndex, g_al_FecInst) Then

                    ' The offspring must be in SD.g_al_GeneticIDList; its sire is taken from
                    ' there.
                    Dim i_ChildGeneticIndex As Integer = SD.g_al_GeneticIDList.IndexOf(str_Child)

                    'Retrieving the sire ID of the female's child 
                    Dim str_SireId As String = CStr(SD.g_al_GeneticSireIdList(i_ChildGeneticIndex))

                    ' Both parents must be in one of the ID lists, so "WILD" and "UNK" parents
                    ' never form a pair.
                    If ((SD.g_al_IdList.IndexOf(str_DamId) >= 0) Or (SD.g_al_UIdList.IndexOf(str_DamId) >= 0)) _
                        And ((SD.g_al_IdList.IndexOf(str_SireId) >= 0) Or (SD.g_al_UIdList.IndexOf(str_SireId) >= 0)) Then
                        'Combination each female ID with each child sire's ID
                        Dim str_Combo As String = str_DamId & "," & str_SireId

                        ' The key is always dam then sire, so each pair is counted once however
                        ' many offspring it had.
                        If Not (al_PairIDList.IndexOf(str_Combo) >= 0) Then
                            al_PairIDList.Add(str_Combo)
                        End If

                    End If

                End If

            End If

        Next i_Count

        Return al_PairIDList.Count

    End Function


End Class
