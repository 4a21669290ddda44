''' <summary>The setup screen's project lists, refusals, and the space and risk projects it makes.</summary>
Public Class SetupTests
    Implements IDisposable

    ''' <summary>
    ''' OpenForm returns the first open form of a type, so disposing every form after each test
    ''' keeps one test's windows from being found by the next.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    ''' <summary>
    ''' The item texts in the order the list shows them, top to bottom, so an assertion checks the
    ''' sort the user sees rather than the folder order.
    ''' </summary>
    Private Shared Function Names(ByVal lvw As ListView) As String()
        Return lvw.Items.Cast(Of ListViewItem).Select(Function(lvi) lvi.Text).ToArray()
    End Function

    ''' <summary>
    ''' ListView has no public way to click a header, so this invokes its protected OnColumnClick
    ''' through reflection. That raises ColumnClick as a header click would, with the given column
    ''' index.
    ''' </summary>
    Private Shared Sub ClickColumn(ByVal lvw As ListView, ByVal i_Column As Integer)
        GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lvw, {New ColumnClickEventArgs(i_Column)})
    End Sub

    <Fact>
    Public Sub ProjectListSortsByColumnOpensAndDeletes()
        ' A fresh folder for each test, so the lists below hold only the projects this test makes.
        NewProgramFolders()
        ' CreateProject leaves the new project's form open, so each is closed before the next is
        ' made and before the setup screen is shown.
        For Each str_Name As String In {"Tigers", "Apes"}
            CreateProject(str_Name)
            CloseAll()
        Next
        ' The write times are set so that date order and name order disagree: Tigers is older
        ' (2020) but sorts last by name.
        Directory.SetLastWriteTime(MainModule.SingleSpeciesDirectory & "Tigers", New Date(2020, 1, 1))
        Directory.SetLastWriteTime(MainModule.SingleSpeciesDirectory & "Apes", New Date(2021, 1, 1))
        Dim sf As SetupForm = ShowSetupPage("tsb_SSPLoad")
        Dim lvw As ListView = Find(Of ListView)(sf, "lvw_SSPLoad")
        ' Column 2 puts Tigers (2020) before Apes (2021). Column 0 then sorts by name with Apes
        ' first. Because the two orders differ, each assertion shows that its click re-sorted the
        ' list.
        ClickColumn(lvw, 2)
        Assert.Equal({"Tigers", "Apes"}, Names(lvw))
        ClickColumn(lvw, 0)
        Assert.Equal({"Apes", "Tigers"}, Names(lvw))

        ' After the name sort, item 0 is Apes, so the delete targets Apes.
        lvw.Items(0).Selected = True
        Find(Of Button)(sf, "btn_SSPDelete").PerformClick()
        ' Deleting removes the folder and refreshes both the load list and the space and risk
        ' create page's available list.
        Assert.False(Directory.Exists(MainModule.SingleSpeciesDirectory & "Apes"))
        Assert.Equal({"Tigers"}, Names(lvw))
        Assert.Equal({"Tigers"}, Names(Find(Of ListView)(sf, "lvw_SRAPCreateAvailable")))

        ' Only Tigers is left, so item 0 is Tigers. Loading closes the setup screen and opens the
        ' project form, titled with the project and its Baseline scenario.
        lvw.Items(0).Selected = True
        Find(Of Button)(sf, "btn_SSPLoad").PerformClick()
        Assert.True(sf.IsDisposed)
        Assert.Equal("Tigers + Baseline Scenario", OpenForm(Of SingleSpeciesForm)().Text)
    End Sub

    <Fact>
    Public Sub CreatePagesRefuseBadNamesAndFewerThanTwoProjectsAndOverwriteOnConfirm()
        NewProgramFolders()
        Dim sf As SetupForm = ShowSetupPage("tsb_SSPCreate")
        ' Each case pairs a name with text that the refusal must contain. The cases are an empty
        ' name and names containing a forward or a back slash. In the silent mode the refusal is
        ' raised as an InvalidOperationException.
        For Each str_Case As String() In {New String() {"", Messages.ProjectNameEmpty}, New String() {"Big/Cats", Messages.ProjectNameInvalid}, New String() {"Big\Cats", Messages.ProjectNameInvalid}}
            Find(Of TextBox)(sf, "tbx_SSPName").Text = str_Case(0)
            Dim ex As InvalidOperationException = Assert.Throws(Of InvalidOperationException)(Sub() Find(Of Button)(sf, "btn_SSPCreate").PerformClick())
            Assert.Contains(str_Case(1), ex.Message)
        Next
        ' None of the refused names may leave a project folder behind.
        Assert.Empty(Directory.GetDirectories(MainModule.SingleSpeciesDirectory))
        sf.Dispose()

        ' An existing name asks to overwrite; the silent mode confirms, so the old folder goes.
        CreateProject("Tigers")
        CloseAll()
        ' A marker file in the old folder: it is gone after the second create, so the folder was
        ' replaced rather than added to.
        File.WriteAllText(MainModule.SingleSpeciesDirectory & "Tigers/old", "")
        CreateProject("Tigers")
        Assert.False(File.Exists(MainModule.SingleSpeciesDirectory & "Tigers/old"))
        CloseAll()

        sf = ShowSetupPage("tsb_SRAPCreate")
        ' Nothing is selected in the available list, so add is refused.
        Dim ex2 As InvalidOperationException = Assert.Throws(Of InvalidOperationException)(Sub() Find(Of Button)(sf, "btn_SRAPCreateAdd").PerformClick())
        Assert.Contains(Messages.SelectProject, ex2.Message)
        ' Only one project is loaded, so the empty name is still refused first, and a valid name
        ' is then refused because at least two projects are needed.
        MoveProject(sf, "Tigers", True)
        For Each str_Case As String() In {New String() {"", Messages.ProjectNameEmpty}, New String() {"Cats", "Please load at least two single species projects"}}
            Find(Of TextBox)(sf, "tbx_SRAPName").Text = str_Case(0)
            Dim ex As InvalidOperationException = Assert.Throws(Of InvalidOperationException)(Sub() Find(Of Button)(sf, "btn_SRAPCreate").PerformClick())
            Assert.Contains(str_Case(1), ex.Message)
        Next
        ' No space and risk folder may be left by any of the refusals.
        Assert.Empty(Directory.GetDirectories(MainModule.SpaceAndRiskDirectory))
    End Sub

    <Fact>
    Public Sub SpaceRiskProjectOfTwoChosenProjectsWritesItsFilesAndOpens()
        NewProgramFolders()
        For Each str_Name As String In {"Tigers", "Lions", "Apes"}
            CreateProject(str_Name)
            CloseAll()
        Next
        Dim sf As SetupForm = ShowSetupPage("tsb_SRAPCreate")
        ' All three are added and Apes is removed again, so the loaded list keeps Tigers and Lions
        ' in the order they were added.
        For Each str_Name As String In {"Tigers", "Apes", "Lions"}
            MoveProject(sf, str_Name, True)
        Next
        MoveProject(sf, "Apes", False)
        Assert.Equal({"Apes"}, Names(Find(Of ListView)(sf, "lvw_SRAPCreateAvailable")))
        Find(Of TextBox)(sf, "tbx_SRAPName").Text = "Cats"
        Find(Of TextBox)(sf, "tbx_SRAPDescription").Text = "big cats"
        Find(Of Button)(sf, "btn_SRAPCreate").PerformClick()

        ' Creating writes the description to PROD and an empty ITERATIONS file before any run. It
        ' lists the loaded projects one per line in the order added, without the removed Apes, and
        ' makes the Results folder.
        Dim str_Project As String = MainModule.SpaceAndRiskDirectory & "Cats/"
        Assert.Equal("big cats", File.ReadAllText(str_Project & "PROD").Trim())
        Assert.Equal("", File.ReadAllText(str_Project & "Setup/ITERATIONS").Trim())
        Assert.Equal({"Tigers", "Lions"}, File.ReadAllLines(str_Project & "Setup/PROJECTS"))
        Assert.True(Directory.Exists(str_Project & "Results"))
        ' The space and risk form is titled with the project name alone.
        Assert.Equal("Cats", OpenForm(Of SpaceRiskForm)().Text)
    End Sub

    <Fact>
    Public Sub SpaceRiskProjectOpensAndDeletesFromTheLoadPage()
        NewProgramFolders()
        For Each str_Name As String In {"Tigers", "Lions"}
            CreateProject(str_Name)
            CloseAll()
        Next
        CreateSpaceRiskProject("Cats", "Tigers", "Lions")
        ' Iterations are set and saved so the reload below can show the saved value coming back.
        Find(Of TextBox)(OpenForm(Of SpaceRiskForm)(), "tbx_Iterations").Text = "3"
        ClickTool(OpenForm(Of SpaceRiskForm)(), "ts_Main", "tsb_Save")
        CloseAll()

        Dim sf As SetupForm = ShowSetupPage("tsb_SRAPLoad")
        Dim lvw As ListView = Find(Of ListView)(sf, "lvw_SRAPLoad")
        Assert.Equal({"Cats"}, Names(lvw))
        ' The fourth column of the load list shows the description written by
        ' CreateSpaceRiskProject.
        Assert.Equal("big cats", lvw.Items(0).SubItems(3).Text)
        lvw.Items(0).Selected = True
        Find(Of Button)(sf, "btn_SRAPLoad").PerformClick()
        Dim srf As SpaceRiskForm = OpenForm(Of SpaceRiskForm)()
        Assert.Equal("Cats", srf.Text)
        Assert.Equal("3", Find(Of TextBox)(srf, "tbx_Iterations").Text)
        CloseAll()

        sf = ShowSetupPage("tsb_SRAPLoad")
        lvw = Find(Of ListView)(sf, "lvw_SRAPLoad")
        lvw.Items(0).Selected = True
        ' Deleting a space and risk project empties its row and removes its folder.
        Find(Of Button)(sf, "btn_SRAPDelete").PerformClick()
        Assert.Empty(lvw.Items)
        Assert.False(Directory.Exists(MainModule.SpaceAndRiskDirectory & "Cats"))
        ' The single-species projects it listed are kept.
        Assert.True(Directory.Exists(MainModule.SingleSpeciesDirectory & "Tigers"))
    End Sub

End Class

''' <summary>Steps on the setup screen shared by SetupTests and SpaceRiskTests.</summary>
Friend Module SetupScreen

    ''' <summary>Selects a project in one SRAP list and presses add (or remove) to move it to the other.</summary>
    Friend Sub MoveProject(ByVal sf As SetupForm, ByVal str_Name As String, ByVal b_Add As Boolean)
        ' Every item's Selected is set, true only for the matching name, so an earlier selection
        ' is cleared and only that project moves. A name not in the list leaves nothing selected,
        ' and add is refused.
        Dim lvw As ListView = Find(Of ListView)(sf, If(b_Add, "lvw_SRAPCreateAvailable", "lvw_SRAPCreateLoaded"))
        For Each lvi As ListViewItem In lvw.Items
            lvi.Selected = (lvi.Text = str_Name)
        Next
        Find(Of Button)(sf, If(b_Add, "btn_SRAPCreateAdd", "btn_SRAPCreateRemove")).PerformClick()
    End Sub

    ''' <summary>Creates a space and risk project of the given projects through the setup screen; returns its form.</summary>
    Friend Function CreateSpaceRiskProject(ByVal str_Name As String, ByVal ParamArray str_Projects As String()) As SpaceRiskForm
        Dim sf As SetupForm = ShowSetupPage("tsb_SRAPCreate")
        For Each str_Project As String In str_Projects
            MoveProject(sf, str_Project, True)
        Next
        Find(Of TextBox)(sf, "tbx_SRAPName").Text = str_Name
        Find(Of TextBox)(sf, "tbx_SRAPDescription").Text = "big cats"
        Find(Of Button)(sf, "btn_SRAPCreate").PerformClick()
        ' Pending window messages are processed so the form opened by the create is listed before
        ' OpenForm looks for it.
        Application.DoEvents()
        Return OpenForm(Of SpaceRiskForm)()
    End Function

End Module
