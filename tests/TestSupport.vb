<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a fresh program folder for each test, the silent message mode, and
''' finding the forms' controls by name as a user finds them on the screen.
''' </summary>
Friend Module TestSupport

    Friend ReadOnly DataDirectory As String = Path.Combine(Path.GetDirectoryName(GetType(TestSupport).Assembly.Location), "data")

    ''' <summary>Points the program's folders at a new empty folder, as a first start has them.</summary>
    Friend Sub NewProgramFolders()
        Dim str_Root As String = Path.Combine(Path.GetTempPath(), "zoorisk-test-" & Guid.NewGuid().ToString("N"))
        MainModule.ApplicationDirectory = str_Root
        MainModule.SingleSpeciesDirectory = str_Root & "\Single Species Projects\"
        MainModule.SpaceAndRiskDirectory = str_Root & "\Space and Risk Projects\"
        MainModule.ApplicationFilesDirectory = str_Root & "\Application Files\"
        Directory.CreateDirectory(MainModule.SingleSpeciesDirectory)
        Directory.CreateDirectory(MainModule.SpaceAndRiskDirectory)
        MessageFunctions.Mode = MessageModes.SilentThrowOnExc
    End Sub

    Friend Function Find(Of T As Control)(ByVal root As Control, ByVal str_Name As String) As T
        Dim found As Control() = root.Controls.Find(str_Name, True)
        Assert.True(found.Length = 1, "no control " & str_Name)
        Return DirectCast(found(0), T)
    End Function

    ''' <summary>Clicks a toolstrip button the way a user does, so the strip's ItemClicked runs.</summary>
    Friend Sub ClickTool(ByVal root As Control, ByVal str_Strip As String, ByVal str_Button As String)
        Find(Of ToolStrip)(root, str_Strip).Items(str_Button).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Creates a single-species project through the setup screen and returns its open form.</summary>
    Friend Function CreateProject(ByVal str_Name As String) As Form
        Dim sf As New SetupForm
        sf.Show()
        Find(Of Button)(sf, "btn_Continue").PerformClick()
        ClickTool(sf, "ts_Setup", "tsb_SSPCreate")
        Find(Of TextBox)(sf, "tbx_SSPName").Text = str_Name
        Find(Of TextBox)(sf, "tbx_SSPDescription").Text = "test project"
        Find(Of Button)(sf, "btn_SSPCreate").PerformClick()
        Application.DoEvents()
        Return OpenForm(Of SingleSpeciesForm)()
    End Function

    Friend Function OpenForm(Of T As Form)() As T
        For Each f As Form In Application.OpenForms
            If TypeOf f Is T Then Return DirectCast(f, T)
        Next
        Assert.True(False, "no open " & GetType(T).Name)
        Return Nothing
    End Function

    ''' <summary>Closes every open form without ending the test run.</summary>
    Friend Sub CloseAll()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.GetType().GetField("m_ExitOnClose", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.SetValue(f, False)
            f.Dispose()
        Next
    End Sub

End Module

Friend Module DialogAnswers

    ''' <summary>
    ''' Answers the next open file dialogs, one path each, as a user types a file name and presses Open.
    ''' </summary>
    Friend Function AnswerFileDialogs(ByVal ParamArray str_Paths As String()) As Timer
        Dim queue As New Queue(Of String)(str_Paths)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub(s, e)
                               For Each f As Form In Application.OpenForms
                                   If f.Modal AndAlso queue.Count > 0 AndAlso f.GetType().Name = "DialogForm" Then
                                       f.Controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = queue.Dequeue()
                                       f.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                                       Return
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

End Module
