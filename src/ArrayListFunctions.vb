' Helpers for untyped ArrayLists of numbers, dates or strings: padding, trimming, totals,
' element-wise addition, median, a geometric mean of growth ratios, shuffling and joining. The
' sorts are stable insertion sorts that order one key list and make the same moves in any number
' of parallel lists, so item k of every list stays together. SortGet captures such a row as the
' key followed by each parallel list's item, and the two SortSet overloads write a row back or
' copy one index to another.
Imports System.Collections

Friend NotInheritable Class ArrayListFunctions
    ''' <summary>
    ''' Pads with boxed Integer zeros until Count reaches i_Count; a list already that long is left
    ''' unchanged.
    ''' </summary>
    Friend Shared Sub Initialize(ByVal i_Count As Integer, ByVal al_Data As ArrayList)
        While (al_Data.Count < i_Count)
            al_Data.Add(0)
        End While
        Return
    End Sub

    ''' <summary>
    ''' TrimToSize after Clear also releases the list's spare capacity.
    ''' </summary>
    Friend Shared Sub Reset(ByVal al_Data As ArrayList)
        al_Data.Clear()
        al_Data.TrimToSize()
        Return
    End Sub

    Friend Shared Function Total(ByVal al_Data As ArrayList) As Double
        Dim dbl_Total As Double = 0
        Dim i As Integer
        For i = 0 To al_Data.Count - 1
            dbl_Total = dbl_Total + CDbl(al_Data(i))
        Next
        Return (dbl_Total)
    End Function

    ''' <summary>
    ''' Throws InvalidOperationException on differing counts; each sum is stored as a Double in a
    ''' new list.
    ''' </summary>
    Friend Shared Function Addition(ByVal al_Data1 As ArrayList, ByVal al_Data2 As ArrayList) As ArrayList
        If al_Data1.Count <> al_Data2.Count Then Throw New InvalidOperationException()

        Dim al_Result As New ArrayList()
        Dim i As Integer
        For i = 0 To al_Data1.Count - 1
            al_Result.Add(CDbl(al_Data1(i)) + CDbl(al_Data2(i)))
        Next
        Return (al_Result)
    End Function

    ''' <summary>
    ''' Takes the middle item, or the mean of the two middle items, without sorting, so the list
    ''' must already be in order; 4 items gives DivRem 2 remainder 0 and averages items 1 and 2, 5
    ''' items returns item 2, and an empty list gives 0.
    ''' </summary>
    Friend Shared Function Median(ByVal al_Data As ArrayList) As Double
        If al_Data.Count = 0 Then Return (0)
        Dim i_MiddleIndex As Integer
        Dim i_Leftover As Integer = 0
        i_MiddleIndex = System.Math.DivRem(al_Data.Count, 2, i_Leftover)
        If (i_Leftover = 0) Then
            Return ((CDbl(al_Data(i_MiddleIndex - 1)) + CDbl(al_Data(i_MiddleIndex))) / 2)
        Else
            Return (CDbl(al_Data(i_MiddleIndex)))
        End If
    End Function

    ''' <summary>
    ''' Geometric mean of each item's ratio to the one before it, skipping any pair where either
    ''' count, after CInt rounding, is zero; 10, 20, 40 gives ratios 2 and 2, product 4, and 4^(1/2)
    ''' = 2. Fewer than two items, or no usable pair, returns 0.
    ''' </summary>
    Friend Shared Function GeometricLambda(ByVal al_TotoalN As ArrayList) As Double
        Dim i As Integer
        Dim dbl_ProductLambda As Double = 1
        Dim dbl_Lambda As Double
        Dim i_NoOfLambdas As Integer = 0

        For i = 0 To al_TotoalN.Count - 2
            Dim i_CurrentN As Integer = CInt(al_TotoalN(i))
            Dim i_NextN As Integer = CInt(al_TotoalN(i + 1))
            dbl_Lambda = 0
            If i_NextN <> 0 And i_CurrentN <> 0 Then
                dbl_Lambda = i_NextN / i_CurrentN
                i_NoOfLambdas += 1
            End If
            If dbl_Lambda <> 0 Then
                dbl_ProductLambda = dbl_ProductLambda * dbl_Lambda
            End If
        Next

        If i_NoOfLambdas = 0 Then Return 0

        Return dbl_ProductLambda ^ (1 / i_NoOfLambdas)
    End Function

    ''' <summary>
    ''' Ascending on CDbl of the keys; exiting on &lt;= keeps equal keys in their original order.
    ''' Every parallel list needs at least as many items as al_SortBy.
    ''' </summary>
    Friend Shared Sub SortByDouble(ByVal al_SortBy As ArrayList, _
            ByVal ParamArray al_ArrayLists As ArrayList())
        Dim i As Integer
        Dim j As Integer
        Dim al_Values As ArrayList
        For i = 1 To al_SortBy.Count - 1
            al_Values = SortGet(i, al_SortBy, al_ArrayLists)
            For j = i - 1 To 0 Step -1
                If CDbl(al_SortBy(j)) <= CDbl(al_Values(0)) Then Exit For
                SortSet(j, j + 1, al_SortBy, al_ArrayLists)
            Next
            ' If the inner loop ran to completion j is -1 here, so the saved row lands at index 0.
            SortSet(al_Values, j + 1, al_SortBy, al_ArrayLists)

        Next
        Return

    End Sub

    ''' <summary>
    ''' Same insertion sort, descending; exiting on &gt;= keeps ties in original order.
    ''' </summary>
    Friend Shared Sub ReverseSortByDouble(ByVal al_SortBy As ArrayList, _
            ByVal ParamArray al_ArrayLists As ArrayList())
        Dim i As Integer
        Dim j As Integer
        Dim al_Values As ArrayList
        For i = 1 To al_SortBy.Count - 1
            al_Values = SortGet(i, al_SortBy, al_ArrayLists)
            For j = i - 1 To 0 Step -1
                If CDbl(al_SortBy(j)) >= CDbl(al_Values(0)) Then Exit For
                SortSet(j, j + 1, al_SortBy, al_ArrayLists)
            Next
            SortSet(al_Values, j + 1, al_SortBy, al_ArrayLists)
        Next
        Return

    End Sub

    Friend Shared Sub SortByDate(ByVal al_SortBy As ArrayList, _
        ByVal ParamArray al_ArrayLists As ArrayList())

        SortByDate(0, al_SortBy.Count - 1, al_SortBy, al_ArrayLists)
    End Sub

    ''' <summary>
    ''' Sorts only indexes i_Index through i_LastIndex inclusive; after a full inner loop j is
    ''' i_Index - 1, so the row goes to i_Index.
    ''' </summary>
    Friend Shared Sub SortByDate(ByVal i_Index As Integer, ByVal i_LastIndex As Integer, _
            ByVal al_SortBy As ArrayList, ByVal ParamArray al_ArrayLists As ArrayList())
        Dim i As Integer
        Dim j As Integer
        Dim al_Values As ArrayList
        For i = i_Index + 1 To i_LastIndex
            al_Values = SortGet(i, al_SortBy, al_ArrayLists)
            For j = i - 1 To i_Index Step -1
                If (CDate(al_SortBy(j)) <= CDate(al_Values(0))) Then Exit For
                SortSet(j, j + 1, al_SortBy, al_ArrayLists)
            Next
            SortSet(al_Values, j + 1, al_SortBy, al_ArrayLists)
        Next
        Return

    End Sub

    ''' <summary>
    ''' Compares with the VB string operators, so the order follows the Option Compare setting in
    ''' effect.
    ''' </summary>
    Friend Shared Sub SortByString(ByVal al_SortBy As ArrayList, _
            ByVal ParamArray al_ArrayLists As ArrayList())
        Dim i As Integer
        Dim j As Integer
        Dim al_Values As ArrayList
        For i = 1 To al_SortBy.Count - 1
            al_Values = SortGet(i, al_SortBy, al_ArrayLists)
            For j = i - 1 To 0 Step -1
                If (CStr(al_SortBy(j)) <= CStr(al_Values(0))) Then Exit For
                SortSet(j, j + 1, al_SortBy, al_ArrayLists)
            Next
            SortSet(al_Values, j + 1, al_SortBy, al_ArrayLists)
        Next
        Return

    End Sub

    ''' <summary>
    ''' Row layout: index 0 is the key and index k+1 the item from al_ArrayLists(k); SortSet relies
    ''' on this order.
    ''' </summary>
    Private Shared Function SortGet(ByVal i_Index As Integer, _
            ByVal al_SortBy As ArrayList, ByVal ParamArray al_ArrayLists As ArrayList()) As ArrayList
        Dim al_Values As New ArrayList
        al_Values.Add(al_SortBy(i_Index))
        If GlobalFunctions.IsObject(al_ArrayLists) Then
            Dim i As Integer
            For i = 0 To al_ArrayLists.Length - 1
                al_Values.Add(al_ArrayLists(i)(i_Index))
            Next
        End If
        Return (al_Values)
    End Function

    Private Shared Sub SortSet(ByVal al_Values As ArrayList, ByVal i_Index As Integer, _
            ByVal al_SortBy As ArrayList, ByVal ParamArray al_ArrayLists As ArrayList())
        Dim i As Integer
        al_SortBy(i_Index) = al_Values(0)
        For i = 1 To al_Values.Count - 1
            al_ArrayLists(i - 1)(i_Index) = al_Values(i)
        Next
        Return

    End Sub

    ''' <summary>
    ''' Copies a whole row from one index to another and leaves the source as it was; the sorts use
    ''' it to shift rows one place right.
    ''' </summary>
    Private Shared Sub SortSet(ByVal i_SrcIndex As Integer, ByVal i_DestIndex As Integer, _
            ByVal al_SortBy As ArrayList, ByVal ParamArray al_ArrayLists As ArrayList())
        Dim al_Values As ArrayList = SortGet(i_SrcIndex, al_SortBy, al_ArrayLists)
        SortSet(al_Values, i_DestIndex, al_SortBy, al_ArrayLists)
        Return
    End Sub

    ''' <summary>
    ''' Every list passed is swapped at the same two indexes; no list is treated as a key.
    ''' </summary>
    Friend Shared Sub Swap(ByVal i_Index1 As Integer, ByVal i_Index2 As Integer, _
            ByVal ParamArray al_ArrayLists As ArrayList())
        Dim i As Integer
        Dim obj_Swap As Object
        If GlobalFunctions.IsObject(al_ArrayLists) Then
            For i = 0 To al_ArrayLists.Length - 1
                obj_Swap = al_ArrayLists(i)(i_Index1)
                al_ArrayLists(i)(i_Index1) = al_ArrayLists(i)(i_Index2)
                al_ArrayLists(i)(i_Index2) = obj_Swap
            Next
            Return
        End If
    End Sub

    Friend Shared Sub Scramble(ByVal al_Data As ArrayList)
        Scramble(0, al_Data.Count - 1, al_Data)
    End Sub

    ''' <summary>
    ''' Each position from i_First to i_Last is swapped with an index drawn from i upward, so
    ''' positions already passed are not touched again; an empty list, with i_Last = -1, does
    ''' nothing.
    ''' </summary>
    Private Shared Sub Scramble(ByVal i_First As Integer, ByVal i_Last As Integer, _
            ByVal al_Data As ArrayList)
        Dim i_Swap As Integer
        Dim obj_Swap As Object
        Dim i As Integer
        For i = i_First To i_Last
            i_Swap = MainModule.RandomGenerator.Next(i, i_Last + 1)
            obj_Swap = al_Data(i)
            al_Data(i) = al_Data(i_Swap)
            al_Data(i_Swap) = obj_Swap
        Next
        Return

    End Sub

    ''' <summary>
    ''' Removes items from the end until Count is at most i_Size; it never grows the list.
    ''' </summary>
    Friend Shared Sub TrimToSize(ByVal i_Size As Integer, ByVal al_Data As ArrayList)
        While al_Data.Count > i_Size
            al_Data.RemoveAt(al_Data.Count - 1)
        End While
        Return
    End Sub

    ''' <summary>
    ''' Joins the items with ", ", so 1, 2, 3 becomes "1, 2, 3", and Nothing stays Nothing.
    ''' </summary>
    Friend Shared Function ToCommaSeparatedString(ByVal al_Data As ArrayList) As String
        If al_Data Is Nothing Then Return Nothing
        If al_Data.Count = 0 Then Return "" 'yes, this is important
        Dim i As Integer
        Dim str_Result As String = CStr(al_Data(0))
        For i = 1 To al_Data.Count - 1
            str_Result = str_Result & ", " & CStr(al_Data(i))
        Next
        Return str_Result
    End Function
End Class
