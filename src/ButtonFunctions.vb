' Keeps a button's on/off state in its BackColor: IsON reads LightGreen or LightSkyBlue as on, and
' both toggles decide which way to switch through it.
Imports System.Windows.Forms
Imports System.Drawing

Friend NotInheritable Class ButtonFunctions

    Friend Shared Sub Button_ON(ByVal btn As Button)
        btn.Text = "ON"
        btn.BackColor = Color.LightGreen
    End Sub

    Friend Shared Sub Button_OFF(ByVal btn As Button)
        btn.Text = "OFF"
        btn.BackColor = Color.WhiteSmoke
    End Sub

    ''' <summary>
    ''' Switches text and colour together between ON with LightGreen and OFF with WhiteSmoke.
    ''' </summary>
    Friend Shared Sub Toggle_ONOFF(ByVal btn As Button)
        If IsON(btn) Then
            Button_OFF(btn)
        Else
            Button_ON(btn)
        End If
    End Sub

    Friend Shared Sub Button_Green(ByVal btn As Button)
        btn.BackColor = Color.LightGreen
    End Sub

    Friend Shared Sub Button_Smoke(ByVal btn As Button)
        btn.BackColor = Color.WhiteSmoke
    End Sub

    Private Shared Sub Button_Blue(ByVal btn As Button)
        btn.BackColor = Color.LightSkyBlue
    End Sub

    Private Shared Sub Button_Clear(ByVal btn As Button)
        btn.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' Flips the colour only, between LightSkyBlue and Transparent, and leaves the text alone.
    ''' </summary>
    Friend Shared Sub Toggle(ByVal btn As Button)
        If IsON(btn) Then
            Button_Clear(btn)
        Else
            Button_Blue(btn)
        End If
    End Sub

    ''' <summary>
    ''' A button made green by Button_Green also counts as on, and any other colour, including
    ''' WhiteSmoke and Transparent, counts as off.
    ''' </summary>
    Friend Shared Function IsON(ByVal btn As Button) As Boolean
        If btn.BackColor = Color.LightGreen Or btn.BackColor = Color.LightSkyBlue Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

End Class
