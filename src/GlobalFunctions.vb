Module GlobalFunctions
    'Return true if a value is valid as an object.
    Friend Function IsObject(ByVal value As Object) As Boolean
        If value Is Nothing Then Return False Else Return True
    End Function

    'One useful check is whether a string is effectively empty;
    '- an empty string, a string with only a carriage return, a line feed, spaces.
    Friend Function IsFieldEmpty(ByVal str_Field As String) As Boolean
        If str_Field Is Nothing Then Return True 'Null string (possibility).
        If str_Field.Length = 0 Then Return True 'Empty (fairly common).
        If str_Field.Trim.Length = 0 Then Return True '1 or more spaces.
        Return False
    End Function

    Friend Sub LaunchAbout()
        Dim frm_Temp As New AboutForm
        frm_Temp.ShowDialog()
        frm_Temp.Dispose()
    End Sub

    Friend Sub LaunchHelp()
        Dim str_Manual As String = System.IO.Path.Combine(ApplicationDirectory, "ZooRisk_Manual_3_80.pdf")
        ' Mono tries to run a document as a program, so on Unix the desktop's opener is given it.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Call System.Diagnostics.Process.Start("xdg-open", """" & str_Manual & """")
        Else
            Call System.Diagnostics.Process.Start(str_Manual)
        End If
    End Sub

    Friend Sub DebugAssert(ByVal bool_Condition As Boolean)
    End Sub
End Module
