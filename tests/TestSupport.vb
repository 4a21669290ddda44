<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a fresh program folder for each test, the silent message mode, and
''' finding the forms' controls by name as a user finds them on the screen.
''' </summary>
Friend Module TestSupport

    Friend ReadOnly DataDirectory As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")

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
        ' Under mono PerformClick raises only the item's Click; a mouse click also raises ItemClicked.
        Dim ts As ToolStrip = Find(Of ToolStrip)(root, str_Strip)
        Try
            GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ts, {New ToolStripItemClickedEventArgs(ts.Items(str_Button))})
        Catch ex As Reflection.TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
        ts.Items(str_Button).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>A new setup screen past its About page, on the page of the given ts_Setup button.</summary>
    Friend Function ShowSetupPage(ByVal str_Button As String) As SetupForm
        Dim sf As New SetupForm
        sf.Show()
        Find(Of Button)(sf, "btn_Continue").PerformClick()
        ClickTool(sf, "ts_Setup", str_Button)
        Return sf
    End Function

    ''' <summary>Creates a single-species project through the setup screen and returns its open form.</summary>
    Friend Function CreateProject(ByVal str_Name As String) As Form
        Dim sf As SetupForm = ShowSetupPage("tsb_SSPCreate")
        Find(Of TextBox)(sf, "tbx_SSPName").Text = str_Name
        Find(Of TextBox)(sf, "tbx_SSPDescription").Text = "test project"
        Find(Of Button)(sf, "btn_SSPCreate").PerformClick()
        Application.DoEvents()
        Return OpenForm(Of SingleSpeciesForm)()
    End Function

    ''' <summary>
    ''' Fills the studbook extraction page of a new project's form: windows 1990-01-01 to 2007-12-31,
    ''' analysis on 2007-12-31, the given institution choice for all three.
    ''' </summary>
    Friend Sub FillExtraction(ByVal ssp As Form, Optional ByVal str_Inst As String = "All Institutions")
        For Each str_Window As String In {"Fec", "Mort"}
            Find(Of TextBox)(ssp, "tbx_" & str_Window & "StartDateMo").Text = "1"
            Find(Of TextBox)(ssp, "tbx_" & str_Window & "StartDateDay").Text = "1"
            Find(Of TextBox)(ssp, "tbx_" & str_Window & "StartDateYear").Text = "1990"
            Find(Of TextBox)(ssp, "tbx_" & str_Window & "EndDateDay").Text = "31"
            Find(Of TextBox)(ssp, "tbx_" & str_Window & "EndDateYear").Text = "2007"
            Find(Of ComboBox)(ssp, "cmbx_" & str_Window & "Institution").Text = str_Inst
        Next
        Find(Of TextBox)(ssp, "tbx_FecEndDateMo").Text = "12"
        Find(Of TextBox)(ssp, "tbx_MortEndDateMonth").Text = "12"
        Find(Of TextBox)(ssp, "tbx_AnalysisDateMo").Text = "12"
        Find(Of TextBox)(ssp, "tbx_AnalysisDateDay").Text = "31"
        Find(Of TextBox)(ssp, "tbx_AnalysisDateYear").Text = "2007"
        Find(Of ComboBox)(ssp, "cmbx_AnalysisInstitution").Text = str_Inst
    End Sub

    ''' <summary>Creates a project and extracts the test studbook into it; returns the reopened form.</summary>
    Friend Function ExtractedProject(ByVal str_Name As String, Optional ByVal str_Inst As String = "All Institutions") As Form
        Dim ssp As Form = CreateProject(str_Name)
        FillExtraction(ssp, str_Inst)
        Dim str_Files As New List(Of String) From {Path.Combine(DataDirectory, "MASTER.dbf"), Path.Combine(DataDirectory, "MOVES.dbf")}
        If str_Inst = "Institutions Within a FED File" Then
            For i As Integer = 1 To 3
                str_Files.Add(Path.Combine(DataDirectory, "HILLTOP.fed"))
            Next
        End If
        Using t As Timer = AnswerFileDialogs(str_Files.ToArray())
            Find(Of Button)(ssp, "btn_Extract").PerformClick()
        End Using
        Application.DoEvents()
        Return OpenForm(Of SingleSpeciesForm)()
    End Function

    ''' <summary>A setup file of the current project's current scenario.</summary>
    Friend Function SetupFile(ByVal str_Name As String) As String
        Return MainModule.CurrentProjectDirectory & "/Scenarios/" & MainModule.CurrentScenario & "/Setup/" & str_Name
    End Function

    ''' <summary>The lines of a setup file of the current scenario.</summary>
    Friend Function Lines(ByVal str_Setup As String) As String()
        Return File.ReadAllLines(SetupFile(str_Setup))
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
                                       f.Controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso Not c.Text.Contains("(*.")).Text = queue.Dequeue()
                                       f.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                                       Return
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

End Module
