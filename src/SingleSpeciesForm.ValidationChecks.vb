' Validates the single-species form's input grids, text boxes and toggle buttons before the model
' runs. Each function walks its inputs in a fixed order and stops at the first problem: it reports
' that problem through MsgExc and returns True. It returns False only when every check passes. Age
' ranges are checked against limits from the GetLargest...AgeClass helpers, and import/export
' years are checked against the model-years cell of dg_ModelSettings. CatastrophesInvalid and
' InbreedingInvalid take a flag that turns on their impact-type and vital-rate checks.
Imports System.Windows

Partial Friend NotInheritable Class SingleSpeciesForm
    Inherits System.Windows.Forms.Form
    Implements IGraph, IProgressBar

#Region " VALIDATION CHECKS "

#Region " General Checks "

    ''' <summary>
    ''' Reads the female table row by row, with Qx at column index 1 and probability of breeding at
    ''' index 3. Until a row with Qx exactly 1 appears, each Qx must lie in [0,1]. After that row,
    ''' every later Qx must be 0. For example, 0.2, 0.5, 1, 0 passes, while 0.2, 1, 0.3 fails on the
    ''' third row.
    ''' </summary>
    Private Function ModelFemaleDataInvalid() As Boolean
        Dim boolQxExists As Boolean
        Dim dt As DataTable
        Dim dbl As Double
        Dim i As Integer

        ' The loop bound comes from the bound DataTable's row count, but the cell values are read
        ' through the grid itself.
        dt = CType(dg_ModelFemaleData.DataSource, DataTable)
        boolQxExists = False

        For i = 0 To dt.Rows.Count - 1
            dbl = SafeDouble(dg_ModelFemaleData.Item(i, 1))
            ' Once the Qx = 1 row has been seen, any nonzero value is an error. No range check is
            ' needed, because only 0 is accepted.
            If boolQxExists Then
                If dbl <> 0 Then
                    MsgExc("Female Data Table", Messages.QxAlready1)
                    Return True
                End If
            Else
                ' A Qx of exactly 1 marks the last age class; only this exact value sets the flag.
                If dbl = 1 Then
                    boolQxExists = True
                ElseIf dbl < 0 Or dbl > 1 Then
                    MsgExc("Female Data Table", Messages.BetweenZeroAndOne("Qx"))
                    Return True
                End If
            End If

            ' The breeding probability is range-checked on every row, including rows after the Qx
            ' = 1 row.
            dbl = SafeDouble(dg_ModelFemaleData.Item(i, 3))
            If dbl < 0 Or dbl > 1 Then
                MsgExc("Female Data Table", Messages.BetweenZeroAndOne("probability of breeding"))
                Return True
            End If
        Next i

        ' This also rejects an empty table, since the flag can only be set inside the loop.
        If Not boolQxExists Then
            MsgExc("Female Data Table", Messages.Qx1Missing)
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Sums the offspring probabilities and allows ±0.01 for rounding. Three rows of 0.333 (sum
    ''' 0.999) or 0.33 (sum 0.99) pass, while three rows of 0.3 (sum 0.9) fail. An empty table sums
    ''' to 0 and is rejected.
    ''' </summary>
    Private Function ModelOffspringInvalid() As Boolean
        Dim dt As DataTable
        Dim dblSum As Double
        Dim i As Integer

        dt = CType(dg_ModelOffspring.DataSource, DataTable)
        dblSum = 0

        For i = 0 To dt.Rows.Count - 1
            dblSum += SafeDouble(dg_ModelOffspring.Item(i, 1))
        Next i

        If dblSum < 0.99 Or dblSum > 1.01 Then
            MsgExc("Annual Number of Offspring Table", "Your model offspring distribution must add up to 1.")
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Looks only at the first entry of each at-risk age list in MainModule.SD, and takes the ID at
    ''' the same index of the matching ID list, so that list must be at least as long. An age above
    ''' the largest age class is an error. An age above only the largest Qx age class gets an
    ''' information message and validation continues.
    ''' </summary>
    Private Function AgeClassInvalid() As Boolean

        If MainModule.SD.g_al_AtRiskMaleAge.Count > 0 Then
            Dim AgeClass As Integer = CInt(MainModule.SD.g_al_AtRiskMaleAge.Item(0))
            Dim Id As String = CStr(MainModule.SD.g_al_AtRiskMaleIds.Item(0))

            ' For example, with largest male age class 10 and largest male Qx age class 8, an age
            ' of 11 fails, while an age of 9 only shows the information message.
            If AgeClass > GetLargestMaleAgeClass() Then
                MsgExc("Male Data Table", Messages.AgeClassExceedIndividual(True, Id))
                Return True
            ElseIf AgeClass > GetLargestMaleQxAgeClass() Then
                MsgInf("Male Data Table", Messages.AgeClassExceedQxIndividual(True, Id))
            End If
        End If

        If MainModule.SD.g_al_AtRiskFemaleAge.Count > 0 Then
            Dim AgeClass As Integer = CInt(MainModule.SD.g_al_AtRiskFemaleAge.Item(0))
            Dim Id As String = CStr(MainModule.SD.g_al_AtRiskFemaleIds.Item(0))

            If AgeClass > GetLargestFemaleAgeClass() Then
                MsgExc("Female Data Table", Messages.AgeClassExceedIndividual(False, Id))
                Return True
            ElseIf AgeClass > GetLargestFemaleQxAgeClass() Then
                MsgInf("Female Data Table", Messages.AgeClassExceedQxIndividual(False, Id))
            End If
        End If

        Return False

    End Function

    ''' <summary>
    ''' Converts each value with CDbl/CInt inside its own Try. Non-numeric text throws and is
    ''' reported as an invalid field. A failed range check returns True from inside the Try before
    ''' the Catch is reached.
    ''' </summary>
    Private Function BIOLOGYInvalid() As Boolean
        Dim dbl As Double
        Dim int As Integer

        Try
            dbl = CDbl(tbx_ModelBSR.Text)
            If dbl < 0 Or dbl > 1 Then
                MsgExc("Birth Sex Ratio", Messages.BetweenZeroAndOne("birth sex ratio"))
                Return True
            End If
        Catch
            MsgExc("Birth Sex Ratio", Messages.ValidField("birth sex ratio"))
            Return True
        End Try

        Try
            ' CInt rounds instead of rejecting fractions: "1.4" becomes 1 and passes, and "1.5"
            ' rounds to 2 and fails.
            int = CInt(dg_SpeciesBiology.Item(0, 1))
            If int <> 1 Then
                MsgExc("Main Parameters", "Currently, only 1 male per breeding group is supported.")
                Return True
            End If
        Catch
            MsgExc("Main Parameters", Messages.ValidField("number of males per breeding group"))
            Return True
        End Try

        Try
            ' CInt rounds half to even, so "0.5" becomes 0 and is rejected as non-positive, while
            ' "2.5" becomes 2 and passes.
            int = CInt(dg_SpeciesBiology.Item(1, 1))
            If int <= 0 Then
                MsgExc("Main Parameters", Messages.OnlyPositive("number of females per breeding group"))
                Return True
            End If
        Catch
            MsgExc("Main Parameters", Messages.ValidField("number of females per breeding group"))
            Return True
        End Try

        Try
            ' The same conversion and positivity rule applies to the pairing interval.
            int = CInt(dg_SpeciesBiology.Item(2, 1))
            If int <= 0 Then
                MsgExc("Main Parameters", Messages.OnlyPositive("number of years between pairing"))
                Return True
            End If
        Catch
            MsgExc("Main Parameters", Messages.ValidField("number of years between pairing"))
            Return True
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Checks the settings grid cells in order: model years at index 0, iterations at 1, extinction
    ''' threshold at 2 and GD threshold at 3. ImportExportInvalid also reads the model-years cell,
    ''' so these positions must stay in step with it.
    ''' </summary>
    Private Function SETTINGSInvalid() As Boolean
        Dim int As Integer

        Try
            int = CInt(dg_ModelSettings.Item(0, 1))
            If int <= 0 Then
                MsgExc("Main Parameters", Messages.OnlyPositive("number of model years"))
                Return True
            End If
        Catch
            MsgExc("Main Parameters", Messages.ValidField("number of model years"))
            Return True
        End Try

        Try
            int = CInt(dg_ModelSettings.Item(1, 1))
            If int <= 0 Then
                MsgExc("Main Parameters", Messages.OnlyPositive("number of model iterations"))
                Return True
            End If
        Catch
            MsgExc("Main Parameters", Messages.ValidField("number of model iterations"))
            Return True
        End Try

        Try
            Dim dt As DataTable
            ' The extinction threshold may be zero, and it may not exceed the number of rows in
            ' dg_Included. With 25 rows, a threshold of 25 passes and 26 fails.
            int = CInt(dg_ModelSettings.Item(2, 1))

            If int < 0 Then
                MsgExc("Main Parameters", Messages.NotNegative("extinction threshold"))
                Return True
            Else
                dt = CType(dg_Included.DataSource, DataTable)
                If int > dt.Rows.Count Then
                    MsgExc("Main Parameters", Messages.NumberLargerNumber("an extinction threshold", "current population size"))
                    Return True
                End If
            End If
        Catch
            MsgExc("Main Parameters", Messages.ValidField("extinction threshold"))
            Return True
        End Try


        Try
            Dim dbl As Double
            ' The GD threshold is the only setting read as a Double; it must be a fraction in
            ' [0,1].
            dbl = CDbl(dg_ModelSettings.Item(3, 1))
            If dbl < 0 Or dbl > 1 Then
                MsgExc("Main Parameters", Messages.BetweenZeroAndOne("GD threshold"))
                Return True
            End If
        Catch
            MsgExc("Main Parameters", Messages.ValidField("GD threshold"))
            Return True
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Genetic management and imposed inbreeding depression both need the 'Calculate Genetics'
    ''' toggle on. Genetic management is checked first, so it is the message shown when both are on
    ''' without genetics.
    ''' </summary>
    Private Function OPTIONSInvalid() As Boolean
        If IsON(btn_MO_GM) AndAlso Not IsON(btn_MO_Genetics) Then
            MsgExc("Main Parameters", "You must turn on 'Calculate Genetics' to simulate genetic management.")
            Return True
        End If

        If IsON(btn_MO_ICE) AndAlso Not IsON(btn_MO_Genetics) Then
            MsgExc("Main Parameters", "You must turn on 'Calculate Genetics' to impose inbreeding depression.")
            Return True
        End If

        Return False
    End Function

#End Region

#Region " TARGET POPULATION SIZE "

    Private Function TPSInvalid() As Boolean
        ' The size and strategy checks run only when the target population size is switched on.
        If IsON(btn_TPSYes) Then

            'Must be a non-negative target population size
            Try
                Dim int As Integer = CInt(tbx_TPS.Text)
                If int < 0 Then
                    MsgExc("Target Population Size", Messages.NotNegative("target population size"))
                    Return True
                End If
            Catch
                MsgExc("Target Population Size", Messages.ValidField("target population size"))
                Return True
            End Try

            'Must select a target population size strategy
            If Not rbtn_TPSHard.Checked And Not rbtn_TPSYears.Checked And Not rbtn_TPSBirths.Checked Then
                MsgExc("Target Population Size", Messages.SelectField("a target population size strategy"))
                Return True
            End If
        End If

        'Valid number of years
        If rbtn_TPSYears.Checked Then
            Try
                Dim int As Integer = CInt(tbx_TPSYears.Text)
                ' The number of years must be at least 1.
                If int <= 0 Then
                    MsgExc("Target Population Size", Messages.OnlyPositive("number of years"))
                    Return True
                End If
            Catch
                MsgExc("Target Population Size", Messages.ValidField("number of years"))
                Return True
            End Try
        End If

        'Valid number of births
        If rbtn_TPSBirths.Checked Then
            Try
                Dim int As Integer = CInt(tbx_TPSBirths.Text)
                ' Zero births is accepted here, unlike the zero years rejected above.
                If int < 0 Then
                    MsgExc("Target Population Size", Messages.NotNegative("number of births"))
                    Return True
                End If
            Catch
                MsgExc("Target Population Size", Messages.ValidField("number of births"))
                Return True
            End Try
        End If

        Return False
    End Function

#End Region

#Region " GM "

    ''' <summary>
    ''' Each value is checked only when its toggle is on. % Known is a percentage in [0,100], while
    ''' the inbreeding level is a fraction in [0,1].
    ''' </summary>
    Private Function GeneticManagementInvalid() As Boolean
        If IsON(btn_GM_KI) Then
            Try
                Dim dbl As Double = CDbl(tbx_GM_KI.Text)
                If dbl < 0 Or dbl > 100 Then
                    MsgExc("Genetic Management", "You must enter a % Known between 0 and 100.")
                    Return True
                End If
            Catch
                MsgExc("Genetic Management", Messages.ValidField("% Known"))
                Return True
            End Try
        End If

        If IsON(btn_GM_ICE) Then
            Try
                Dim dbl As Double = CDbl(tbx_GM_ICE.Text)
                If dbl < 0 Or dbl > 1 Then
                    MsgExc("Genetic Management", Messages.BetweenZeroAndOne("inbreeding level"))
                    Return True
                End If
            Catch
                MsgExc("Genetic Management", Messages.ValidField("inbreeding level"))
                Return True
            End Try
        End If

        Return False
    End Function

#End Region

    ''' <summary>
    ''' Checks each import/export row in column order: type, genetic strategy, count, sex, age
    ''' range, then year. The first failing field is reported.
    ''' </summary>
    Private Function ImportExportInvalid() As Boolean
        Dim dt As DataTable = CType(dg_ImportExport.DataSource, DataTable)
        Dim intMinAge, intMaxAge, intNumber, intYear As Integer
        Dim strType, strStrategy, strSex As String

        For i As Integer = 0 To dt.Rows.Count - 1
            strType = SafeString(dg_ImportExport.Item(i, 1))
            If IsFieldEmpty(strType) Then
                MsgExc("Imports and Exports", Messages.SelectField("a type"))
                Return True
            End If

            strStrategy = SafeString(dg_ImportExport.Item(i, 2))
            ' Any type other than the exact string "Import" is treated as an export.
            If strType = "Import" Then
                ' Imports do not have strategies
                If Not IsFieldEmpty(strStrategy) Then
                    MsgExc("Imports and Exports", "Please do not select genetic strategy for imports.")
                    Return True
                End If
            Else
                ' Exports must have strategies
                If IsFieldEmpty(strStrategy) Then
                    MsgExc("Imports and Exports", Messages.SelectField("a genetic strategy"))
                    Return True
                End If

                ' Exports using genetic value require calculated genetics
                If strStrategy.Contains("Valuable") AndAlso Not IsON(btn_MO_Genetics) Then
                    MsgExc("Imports and Exports", "You must turn on 'Calculate Genetics' to export by genetic value.")
                    Return True
                End If
            End If

            intNumber = SafeInteger(dg_ImportExport.Item(i, 3))
            If intNumber <= 0 Then
                MsgExc("Imports and Exports", Messages.OnlyPositive("# of individuals/threshold"))
                Return True
            End If

            strSex = SafeString(dg_ImportExport.Item(i, 4))
            If IsFieldEmpty(strSex) Then
                MsgExc("Imports and Exports", Messages.SelectField("a sex"))
                Return True
            End If

            intMinAge = SafeInteger(dg_ImportExport.Item(i, 5))
            intMaxAge = SafeInteger(dg_ImportExport.Item(i, 6))
            ' Ages are read through SafeInteger, so the checks compare whatever integers it
            ' returns. Only "Male" and "Female" rows are compared with the largest age classes
            ' here.
            If intMinAge < 0 Or intMaxAge < 0 Then
                MsgExc("Imports and Exports", Messages.NotNegative("age"))
                Return True
            ElseIf intMinAge > intMaxAge Then
                MsgExc("Imports and Exports", Messages.NumberLargerNumber("a min age", "max age"))
                Return True
            ElseIf strSex = "Male" AndAlso intMaxAge > GetLargestMaleAgeClass() Then
                MsgExc("Imports and Exports", Messages.AgeClassExceed(True))
                Return True
            ElseIf strSex = "Female" AndAlso intMaxAge > GetLargestFemaleAgeClass() Then
                MsgExc("Imports and Exports", Messages.AgeClassExceed(False))
                Return True
            End If

            intYear = SafeInteger(dg_ImportExport.Item(i, 7))
            ' The year must fall between 1 and the model-years setting. With 20 model years, 0 and
            ' 21 are rejected.
            If intYear < 1 Or intYear > SafeInteger(dg_ModelSettings.Item(0, 1)) Then
                MsgExc("Imports and Exports", "The year must be between 1 and the number of model years.")
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Validates each catastrophe row. The occurrence probability must be in (0,1], so zero is
    ''' rejected, unlike the other probabilities. A "Both" row is checked against the male and the
    ''' female age limits. When bool_CheckAll is True, the impact type (index 7) and vital rate
    ''' (index 8) are also checked, along with rules that stop a mortality impact from touching the
    ''' final Qx age class and a breeding impact from touching non-females.
    ''' </summary>
    Private Function CatastrophesInvalid(ByVal bool_CheckAll As Boolean) As Boolean
        Dim dt As DataTable = CType(dg_Catastrophes.DataSource, DataTable)
        Dim dbl_Tmp As Double
        Dim int_Min_Age, int_Max_Age As Integer
        Dim str_Type, str_Sex As String

        For int_row As Integer = 0 To dt.Rows.Count - 1

            dbl_Tmp = CastFunctions.SafeDouble(dg_Catastrophes.Item(int_row, 1))
            ' Uses <= 0, so a probability of exactly 0 is rejected, even though the message states
            ' a zero-to-one range.
            If dbl_Tmp <= 0 Or dbl_Tmp > 1 Then
                MsgExc("Catastrophes", Messages.BetweenZeroAndOne("probability of occuring"))
                Return True
            End If

            str_Sex = CastFunctions.SafeString(dg_Catastrophes.Item(int_row, 2))
            If IsFieldEmpty(str_Sex) Then
                MsgExc("Catastrophes", Messages.SelectField("a sex"))
                Return True
            End If

            int_Min_Age = CastFunctions.SafeInteger(dg_Catastrophes.Item(int_row, 3))
            int_Max_Age = CastFunctions.SafeInteger(dg_Catastrophes.Item(int_row, 4))
            If int_Min_Age < 0 Or int_Max_Age < 0 Then
                MsgExc("Catastrophes", Messages.NotNegative("age"))
                Return True
            ElseIf int_Min_Age > int_Max_Age Then
                MsgExc("Catastrophes", Messages.NumberLargerNumber("a min age", "max age"))
                Return True
            ElseIf (str_Sex = "Male" Or str_Sex = "Both") AndAlso int_Max_Age > GetLargestMaleAgeClass() Then
                MsgExc("Catastrophes", Messages.AgeClassExceed(True))
                Return True
            ElseIf (str_Sex = "Female" Or str_Sex = "Both") AndAlso int_Max_Age > GetLargestFemaleAgeClass() Then
                MsgExc("Catastrophes", Messages.AgeClassExceed(False))
                Return True
            End If

            If bool_CheckAll Then

                str_Type = CastFunctions.SafeString(dg_Catastrophes.Item(int_row, 7))
                If IsFieldEmpty(str_Type) Then
                    MsgExc("Catastrophes", Messages.SelectField("an impact type"))
                    Return True
                End If

                dbl_Tmp = CastFunctions.SafeDouble(dg_Catastrophes.Item(int_row, 8))
                If dbl_Tmp < 0 Or dbl_Tmp > 1 Then
                    MsgExc("Catastrophes", Messages.BetweenZeroAndOne("vital rate"))
                    Return True
                End If

                ' Any impact type other than the exact string "Mortality" is treated as a breeding
                ' impact below.
                If str_Type = "Mortality" Then
                    If str_Sex = "Male" Or str_Sex = "Both" Then
                        ' Uses >= rather than >, so the Qx age class itself cannot be modified.
                        ' With a largest male Qx age class of 15, a max age of 14 passes and 15
                        ' fails.
                        If int_Max_Age >= GetLargestMaleQxAgeClass() Then
                            MsgExc("Catastrophes", Messages.Qx1Modify)
                            Return True
                        End If
                    End If
                    If str_Sex = "Female" Or str_Sex = "Both" Then
                        If int_Max_Age >= GetLargestFemaleQxAgeClass() Then
                            MsgExc("Catastrophes", Messages.Qx1Modify)
                            Return True
                        End If
                    End If
                Else
                    ' Breeding impacts apply only to females, so "Male" and "Both" are rejected.
                    If str_Sex <> "Female" Then
                        MsgExc("Catastrophes", Messages.PBreedFemales)
                        Return True
                    End If
                    ' The max age may not exceed the largest female breeding age class, and a row
                    ' ending exactly on it must not set the rate to 0. With a limit of 12: 13
                    ' fails, 12 with rate 0 fails, and 12 with rate 0.5 passes.
                    If int_Max_Age > GetLargestFemaleBreedAgeClass() Or (int_Max_Age = GetLargestFemaleBreedAgeClass() And dbl_Tmp = 0) Then
                        MsgExc("Catastrophes", Messages.PBreedModify)
                        Return True
                    End If
                End If
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Follows the same structure as CatastrophesInvalid with the column indexes unchanged. The
    ''' threshold at index 1 may be 0. In the age-range and mortality checks, only "Male" and
    ''' "Female" are compared with the age limits, so a "Both" row passes those comparisons.
    ''' </summary>
    Private Function InbreedingInvalid(ByVal bool_CheckAll As Boolean) As Boolean
        Dim dt As DataTable = CType(dg_Inbreeding.DataSource, DataTable)
        Dim dbl_Tmp As Double
        Dim int_Min_Age, int_Max_Age As Integer
        Dim str_Type, str_Sex As String

        For int_row As Integer = 0 To dt.Rows.Count - 1

            dbl_Tmp = CastFunctions.SafeDouble(dg_Inbreeding.Item(int_row, 1))
            ' The inbreeding threshold is a coefficient in [0,1]. Unlike the catastrophe
            ' probability, zero is accepted.
            If dbl_Tmp < 0 Or dbl_Tmp > 1 Then
                MsgExc("Inbreeding Depression", Messages.BetweenZeroAndOne("inbreeding threshold"))
                Return True
            End If

            str_Sex = CastFunctions.SafeString(dg_Inbreeding.Item(int_row, 2))
            If IsFieldEmpty(str_Sex) Then
                MsgExc("Inbreeding Depression", Messages.SelectField("a sex"))
                Return True
            End If

            int_Min_Age = CastFunctions.SafeInteger(dg_Inbreeding.Item(int_row, 3))
            int_Max_Age = CastFunctions.SafeInteger(dg_Inbreeding.Item(int_row, 4))
            If int_Min_Age < 0 Or int_Max_Age < 0 Then
                MsgExc("Inbreeding Depression", Messages.NotNegative("age"))
                Return True
            ElseIf int_Min_Age > int_Max_Age Then
                MsgExc("Inbreeding Depression", Messages.NumberLargerNumber("a min age", "max age"))
                Return True
            ElseIf str_Sex = "Male" AndAlso int_Max_Age > GetLargestMaleAgeClass() Then
                MsgExc("Inbreeding Depression", Messages.AgeClassExceed(True))
                Return True
            ElseIf str_Sex = "Female" AndAlso int_Max_Age > GetLargestFemaleAgeClass() Then
                MsgExc("Inbreeding Depression", Messages.AgeClassExceed(False))
                Return True
            End If

            If bool_CheckAll Then

                str_Type = CastFunctions.SafeString(dg_Inbreeding.Item(int_row, 7))
                If IsFieldEmpty(str_Type) Then
                    MsgExc("Inbreeding Depression", Messages.SelectField("an impact type"))
                    Return True
                End If

                dbl_Tmp = CastFunctions.SafeDouble(dg_Inbreeding.Item(int_row, 8))
                If dbl_Tmp < 0 Or dbl_Tmp > 1 Then
                    MsgExc("Inbreeding Depression", Messages.BetweenZeroAndOne("vital rate"))
                    Return True
                End If

                If str_Type = "Mortality" Then
                    ' A male row whose max age is below the largest male Qx age class skips both
                    ' branches and passes.
                    If str_Sex = "Male" AndAlso int_Max_Age >= GetLargestMaleQxAgeClass() Then
                        MsgExc("Inbreeding Depression", Messages.Qx1Modify)
                        Return True
                    ElseIf str_Sex = "Female" Then
                        If int_Max_Age >= GetLargestFemaleQxAgeClass() Then
                            MsgExc("Inbreeding Depression", Messages.Qx1Modify)
                            Return True
                        End If
                    End If
                Else
                    ' As with catastrophes, any non-mortality impact must be limited to females.
                    If str_Sex <> "Female" Then
                        MsgExc("Inbreeding Depression", Messages.PBreedFemales)
                        Return True
                    End If

                    ' This is the same breeding-age rule as catastrophes: a max age past the
                    ' largest female breeding age class fails, and so does a max age equal to it
                    ' with a zero vital rate.
                    If int_Max_Age > GetLargestFemaleBreedAgeClass() Or (int_Max_Age = GetLargestFemaleBreedAgeClass() And dbl_Tmp = 0) Then
                        MsgExc("Inbreeding Depression", Messages.PBreedModify)
                        Return True
                    End If
                End If
            End If
        Next

        ' Reached only when every row passes, including an empty table.
        Return False
    End Function

#End Region

End Class
