''' <summary>
''' Returns whole values without decimals and all others with four fixed decimals, so 2.5 becomes
''' 2.5000.
''' </summary>
Friend NotInheritable Class StringFunctions
    Friend Shared Function AesthicRounder(ByVal dbl_Value As Double) As String
        If dbl_Value = Math.Floor(dbl_Value) Then
            Return dbl_Value
        Else
            Return dbl_Value.ToString("F4")
        End If
    End Function
End Class
