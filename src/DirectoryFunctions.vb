' Checks candidate file names, copies a directory tree recursively and deletes every file under a
' directory while keeping its folders.
Imports System.IO

Friend NotInheritable Class DirectoryFunctions
    ''' <summary>
    ''' True if the name holds any character from the platform's invalid list or from the extra set
    ''' below.
    ''' </summary>
    Friend Shared Function NameInvalid(ByVal str_Name As String) As Boolean
        Dim i As Integer

        For i = 0 To Path.GetInvalidFileNameChars.Length - 1
            If (str_Name.Contains(Path.GetInvalidFileNameChars(i))) Then Return True
        Next
        ' Mono's list holds only "/" and the null character; a backslash would make nested folders.
        If str_Name.IndexOfAny(("\:*?""<>|" & vbTab).ToCharArray()) >= 0 Then Return True

        Return False
    End Function

    ''' <summary>
    ''' Paths are joined by plain concatenation, so both arguments must end with a separator; each
    ''' subfolder is recursed into with a trailing backslash.
    ''' </summary>
    Friend Shared Sub Copy(ByVal str_SrcDirectory As String, ByVal str_DestDirectory As String)
        Directory.CreateDirectory(str_DestDirectory)
        CopyFiles(str_SrcDirectory, str_DestDirectory)

        Dim i As Integer, str_sub As String
        Dim a_SrcSubDirectories() As String = Directory.GetDirectories(str_SrcDirectory)

        For i = 0 To a_SrcSubDirectories.Length - 1
            str_sub = Path.GetFileName(a_SrcSubDirectories(i)) & "\"
            Copy(str_SrcDirectory & str_sub, str_DestDirectory & str_sub)
        Next

        Return
    End Sub

    Private Shared Sub CopyFiles(ByVal str_SrcDirectory As String, ByVal str_DestDirectory As String)

        Dim i As Integer
        Dim a_SrcFilePaths() As String = Directory.GetFiles(str_SrcDirectory)

        For i = 0 To a_SrcFilePaths.Length - 1
            ' File.Copy without overwrite throws if the destination file already exists, which
            ' stops the copy partway.
            File.Copy(a_SrcFilePaths(i), str_DestDirectory & Path.GetFileName(a_SrcFilePaths(i)))
        Next

        Return
    End Sub

    ''' <summary>
    ''' Deletes only files, going depth-first through subfolders; the directory tree itself remains.
    ''' </summary>
    Friend Shared Sub DeleteFiles(ByVal str_Directory As String)

        Dim i As Integer
        Dim a_Files() As String = Directory.GetFiles(str_Directory)
        For i = 0 To a_Files.Length - 1
            File.Delete(a_Files(i))
        Next

        Dim a_SubDirectories() As String = Directory.GetDirectories(str_Directory)
        For i = 0 To a_SubDirectories.Length - 1
            DeleteFiles(a_SubDirectories(i))
        Next
        Return

    End Sub
End Class
