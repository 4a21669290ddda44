Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Friend NotInheritable Class SerializationFunctions
    ''' <summary>
    ''' Reads back one object graph written with BinaryFormatter, as Serialize does; a missing file
    ''' returns Nothing instead of raising an error, so callers must allow for Nothing.
    ''' </summary>
    Friend Shared Function Deserialize(ByVal str_FullPath As String) As Object
        Dim bf As New BinaryFormatter
        Dim fs As FileStream = Nothing
        Try
            If File.Exists(str_FullPath) Then
                fs = New FileStream(str_FullPath, FileMode.Open, FileAccess.Read)
                Return bf.Deserialize(fs)
            Else
                Return Nothing
            End If
        Finally
            ' The Finally block closes the stream even when deserialization throws.
            If IsObject(fs) Then fs.Close()
        End Try
    End Function

    Friend Shared Sub Serialize(ByVal o As Object, ByVal str_FullPath As String)

        'Deleting file prevents overwrite problems.
        Call File.Delete(str_FullPath)

        ' Because the old file is already gone, saving Nothing leaves no file at all, which
        ' Deserialize later reads back as Nothing.
        If o Is Nothing Then Exit Sub

        Dim bf As New BinaryFormatter
        Dim fs As FileStream = Nothing
        Try
            ' OpenOrCreate does not truncate an existing file, which is why the delete above must
            ' come first.
            fs = New FileStream(str_FullPath, FileMode.OpenOrCreate, FileAccess.Write)
            bf.Serialize(fs, o)
        Finally
            If IsObject(fs) Then
                fs.Flush()
                fs.Close()
            End If
        End Try
    End Sub
End Class
