Friend NotInheritable Class CastFunctions
    'cast an Object to an Integer and Do NOT crash (give 0 if 'o' is is not an Integer)
    Friend Shared Function SafeInteger(ByVal o As Object) As Integer
        Try
            Return CInt(o)
        Catch
            Return 0
        End Try
    End Function
    'cast an Object to an Double and Do NOT crash (give 0 if 'o' is is not an Double)
    Friend Shared Function SafeDouble(ByVal o As Object) As Double
        Try
            Return CDbl(o)
        Catch
            Return 0
        End Try
    End Function
    'cast an Object to an String (give Nothing if 'o' is DBNull)
    Friend Shared Function SafeString(ByVal o As Object) As String
        ' Values that CStr cannot convert still throw; only DBNull is caught.
        If o Is DBNull.Value Then Return Nothing
        Return CStr(o)
    End Function
    'change a Boolean to a String
    Friend Shared Function BooleanToString(ByVal bool As Boolean) As String
        If bool Then Return "1" Else Return "0"
    End Function
End Class
