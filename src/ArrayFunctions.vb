''' <summary>
''' Sums a one-dimensional Double array and adds two two-dimensional Double arrays cell by cell, as
''' stateless Shared helpers; an empty array totals 0.
''' </summary>
Friend NotInheritable Class ArrayFunctions
    Friend Shared Function Total(ByVal a_Data As Double()) As Double
        Dim dbl_Total As Double = 0
        Dim i As Integer
        For i = 0 To a_Data.Length - 1
            dbl_Total = dbl_Total + a_Data(i)
        Next
        Return (dbl_Total)
    End Function

    ''' <summary>
    ''' Throws InvalidOperationException unless both dimensions match, so a 2x3 plus a 3x2 fails;
    ''' the sum goes into a new array and neither input changes.
    ''' </summary>
    Friend Shared Function Addition(ByVal a_Data1 As Double(,), ByVal a_Data2 As Double(,)) As Double(,)
        If a_Data1.GetLength(0) <> a_Data2.GetLength(0) Or _
            a_Data1.GetLength(1) <> a_Data2.GetLength(1) Then Throw New InvalidOperationException()

        Dim a_Result(a_Data1.GetLength(0) - 1, a_Data1.GetLength(1) - 1) As Double
        Dim i As Integer, j As Integer
        For i = 0 To a_Data1.GetLength(0) - 1
            For j = 0 To a_Data1.GetLength(1) - 1
                a_Result(i, j) = a_Data1(i, j) + a_Data2(i, j)
            Next
        Next
        Return (a_Result)
    End Function
End Class
