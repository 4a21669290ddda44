' Opens dBASE tables through ODBC and converts raw field values to .NET types. Missing values are
' handled differently per type: strings become Nothing, integers become 0 on DBNull, and booleans
' and dates throw.
Imports System.Data.Odbc

Friend NotInheritable Class OdbcFunctions

#Region " Members "

	Friend Shared Function CreateConnection(ByVal str_Directory As String, ByVal str_FileName As String) As OdbcConnection
		' The directory and file name are concatenated into the connection string, and the
		' connection is returned unopened for the caller to open and dispose.
		Return New OdbcConnection("Driver={Microsoft dBASE Driver (*.dbf)};DEFAULTDIR=" & str_Directory & ";FIL=" & str_FileName & ";DriverID=277")
	End Function

	Friend Shared Function ConvertStringField(ByVal value As Object) As String
		If value Is Nothing Then Return Nothing
		If value Is DBNull.Value Then Return Nothing
		' Surrounding spaces are trimmed, so a padded "  ab " comes back as "ab".
		Return CStr(value).Trim()
	End Function

	Friend Shared Function ConvertBooleanField(ByVal value As Object) As Boolean
		If value Is Nothing Then Throw New InvalidCastException()
		If value Is DBNull.Value Then Throw New InvalidCastException()
		Return CBool(value)
	End Function

	Friend Shared Function ConvertIntegerField(ByVal value As Object) As Integer
		If value Is Nothing Then Throw New InvalidCastException
		' A database null reads as 0, but Nothing still throws, so a null field is kept apart from
		' having no value at all.
		If value Is DBNull.Value Then Return 0
		Return CInt(value)
	End Function

	Friend Shared Function ConvertDateField(ByVal value As Object) As Date
		If value Is Nothing Then Throw New InvalidCastException()
		If value Is DBNull.Value Then Throw New InvalidCastException()
		Return CDate(value)
	End Function

#End Region

End Class
