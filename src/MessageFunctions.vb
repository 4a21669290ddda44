''' <summary>
''' Shows or suppresses user messages depending on the shared Mode, which every call reads, so
''' changing it affects all later messages. In Normal mode each public method opens a message box,
''' and MsgExc and MsgInf put the location, when not Nothing, on its own line above the text. In
''' SilentThrowOnExc mode MsgExc throws an InvalidOperationException carrying that same text, and in
''' any mode other than Normal MsgInf shows nothing. Outside Normal mode the yes/no prompts never
''' ask: MsgNo returns False and MsgYes returns True, so both act as if the user chose yes.
''' </summary>
Friend NotInheritable Class MessageFunctions
    Friend Shared Mode As MessageModes = MessageModes.Normal

    Friend Shared Sub MsgExc(ByVal str_Location As String, ByVal str_Message As String)
        Select Case Mode
            Case MessageModes.Normal
                Call MsgBox(FormatMessage(str_Location, str_Message), MsgBoxStyle.Exclamation)
            Case MessageModes.SilentThrowOnExc
                Throw New InvalidOperationException(FormatMessage(str_Location, str_Message))
        End Select
    End Sub

    Friend Shared Sub MsgInf(ByVal str_Location As String, ByVal str_Message As String)
        Select Case Mode
            Case MessageModes.Normal
                Call MsgBox(FormatMessage(str_Location, str_Message), MsgBoxStyle.Information)
        End Select
    End Sub

    Friend Shared Function MsgNo(ByVal str_Message As String) As Boolean
        Select Case Mode
            Case MessageModes.Normal
                If MsgBox(str_Message, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Return True
                Else
                    Return False
                End If
            Case Else
                Return False
        End Select
    End Function

    Friend Shared Function MsgYes(ByVal str_Message As String) As Boolean
        Select Case Mode
            Case MessageModes.Normal
                If MsgBox(str_Message, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Return True
                Else
                    Return False
                End If
            Case Else
                'If not in normal mode - default to yes.
                Return True
        End Select
    End Function

    Private Shared Function FormatMessage(ByVal str_Location As String, ByVal str_Message As String) As String
        If str_Location Is Nothing Then Return str_Message
        Return str_Location & vbNewLine & str_Message
    End Function
End Class
