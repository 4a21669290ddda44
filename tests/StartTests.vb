''' <summary>The start, the setup screen and the project forms it opens.</summary>
Public Class StartTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    <Fact>
    Public Sub StartShowsSetupScreenWithNoProjectsAndContinueOpensSetupPages()
        ' -1 means the Idle handler has not run yet. Idle fires again and again, and this keeps
        ' the handler's work to one pass.
        Dim i_Listed As Integer = -1
        Dim b_SetupShown As Boolean = False
        ' Main uses folders beside the executable, and the projects folder is deleted so the start
        ' finds no projects.
        Dim str_Exe As String = Path.GetDirectoryName(Application.ExecutablePath)
        Dim str_Projects As String = str_Exe & "/Single Species Projects"
        If Directory.Exists(str_Projects) Then Directory.Delete(str_Projects, True)
        ' This runs inside Main's message loop once the setup screen is up. ExitThread ends that
        ' loop so Main returns to the test.
        Dim onIdle As EventHandler = Sub(s, e)
                                         If i_Listed >= 0 Then Return
                                         Dim shown As SetupForm = OpenForm(Of SetupForm)()
                                         i_Listed = Find(Of ListView)(shown, "lvw_SSPLoad").Items.Count
                                         Find(Of Button)(shown, "btn_Continue").PerformClick()
                                         b_SetupShown = Find(Of TabControl)(shown, "tct_Main").SelectedTab Is Find(Of TabPage)(shown, "tpg_Setup")
                                         Application.ExitThread()
                                     End Sub
        AddHandler Application.Idle, onIdle
        Try
            MainModule.Main()
        Finally
            RemoveHandler Application.Idle, onIdle
        End Try
        ' Main creates both project folders. They are empty here, so the non-recursive deletes
        ' remove them for later runs.
        Assert.True(Directory.Exists(str_Projects))
        Assert.True(Directory.Exists(str_Exe & "/Space and Risk Projects"))
        Directory.Delete(str_Projects)
        Directory.Delete(str_Exe & "/Space and Risk Projects")
        Assert.Equal(0, i_Listed)
        Assert.True(b_SetupShown)
    End Sub

    <Fact>
    Public Sub CreatingProjectWritesFoldersAndOpensProjectForm()
        NewProgramFolders()
        Dim ssp As Form = CreateProject("Tigers")
        Dim str_Project As String = MainModule.SingleSpeciesDirectory & "Tigers"
        ' Creating a project builds the Baseline scenario's folders, including the four results
        ' folders.
        For Each str_Folder As String In {"Notes", "Setup", "Results/Deterministic", "Results/Stochastic", "Results/Risk", "Results/Resilience"}
            Assert.True(Directory.Exists(str_Project & "/Scenarios/Baseline/" & str_Folder), str_Folder)
        Next
        ' The project's PROD holds the description typed in CreateProject, and the Baseline
        ' scenario gets its own PROD.
        Assert.Equal("test project", File.ReadAllText(str_Project & "/PROD").Trim())
        Assert.True(File.Exists(str_Project & "/Scenarios/Baseline/PROD"))
        Assert.Equal("Tigers + Baseline Scenario", ssp.Text)
    End Sub

End Class
