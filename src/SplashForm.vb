''' <summary>
''' The plain window shown for a second at start (MainModule.Main).
''' </summary>
Friend NotInheritable Class SplashForm
    Inherits System.Windows.Forms.Form

    Friend Sub New()
        Me.Text = ApplicationName
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(360, 120)
        Dim lbl_Splash As New Label
        ' Filling the form and centring both ways puts the text in the middle of the whole 360 by
        ' 120 window.
        lbl_Splash.Dock = DockStyle.Fill
        lbl_Splash.TextAlign = ContentAlignment.MiddleCenter
        ' vbCrLf puts the company on a second line, under the name and version.
        lbl_Splash.Text = ApplicationName + " " + ApplicationVersion + vbCrLf + ApplicationCompany
        Me.Controls.Add(lbl_Splash)
    End Sub
End Class
