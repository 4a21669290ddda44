''' <summary>
''' Computes standard deviations, either for each simulated year across runs or for a plain list.
''' ModelStDev puts 0 at index 0, then for each later year takes that year's column of a_Raw,
''' skipping row 0 and zero cells, pads with zeros up to that year's a_SurvivingPops count, and
''' throws InvalidOperationException if the nonzero cells outnumber it. SharedStDev then divides by
''' the count around the caller's mean: values 2 and 4 with 3 survivors and mean 2 give (0+4+4)/3,
''' about 1.633. GenericStDev computes the mean itself, returns it through dbl_Mean, and divides by
''' count minus one; a zero divisor yields 0.
''' </summary>
Friend NotInheritable Class StDevFunctions
    Private Shared Function StDevGetValues(ByVal i_Year As Integer, ByVal a_Raw(,) As Double, ByVal a_SurvivingPops() As Integer) As ArrayList

        'SO GIVEN a year, collect the non-zero items in a collection
        Dim al_Values As New ArrayList
        Dim i As Integer
        For i = 1 To a_Raw.GetLength(0) - 1
            If a_Raw(i, i_Year) <> 0 Then al_Values.Add(a_Raw(i, i_Year))
        Next

        Dim i_SurvivingPops As Integer = a_SurvivingPops(i_Year)
        If i_SurvivingPops = al_Values.Count Then
            Return al_Values
        ElseIf i_SurvivingPops > al_Values.Count Then
            Do While i_SurvivingPops > al_Values.Count
                al_Values.Add(0)
            Loop
            Return al_Values
        Else
            Throw New InvalidOperationException
        End If
    End Function

    Friend Shared Function ModelStDev( _
        ByVal al_Mean As ArrayList, _
        ByVal a_Raw(,) As Double, _
        ByVal a_SurvivingPops() As Integer) _
        As ArrayList
        Dim al_Result As New ArrayList
        al_Result.Add(0)
        Dim i_Year As Integer
        For i_Year = 1 To al_Mean.Count - 1

            'being a year get the mean for that year, 
            'collect the non-zero items in a collection
            'return the St. Dev for that collection of items
            Dim dbl_Mean As Double = al_Mean(i_Year)
            Dim al_Values As ArrayList = StDevGetValues(i_Year, a_Raw, a_SurvivingPops)
            al_Result.Add(SharedStDev(0, dbl_Mean, al_Values))
        Next
        Return al_Result
    End Function

    Private Shared Function SharedStDev(ByVal i_Subtract As Integer, ByVal dbl_Mean As Double, ByVal al_Values As ArrayList) As Double
        Dim dbl_Num As Double = 0
        Dim i As Integer
        For i = 0 To al_Values.Count - 1
            dbl_Num += Math.Pow(CType(al_Values(i), Double) - dbl_Mean, 2)
        Next
        If al_Values.Count - i_Subtract = 0 Then Return 0
        Return Math.Sqrt(dbl_Num / (al_Values.Count - i_Subtract))
    End Function

    Private Shared Function SharedMean(ByVal al_Values As ArrayList) As Double
        Dim dbl_Num As Double = ArrayListFunctions.Total(al_Values)
        If al_Values.Count = 0 Then Return 0
        Return dbl_Num / al_Values.Count
    End Function

    Friend Shared Function GenericStDev(ByVal al_Values As ArrayList, ByRef dbl_Mean As Double) As Double
        dbl_Mean = SharedMean(al_Values)
        Return SharedStDev(1, dbl_Mean, al_Values)
    End Function
End Class
