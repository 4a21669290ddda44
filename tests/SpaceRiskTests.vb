''' <summary>A space and risk project run, reopened, reported and saved through its form.</summary>
Public Class SpaceRiskTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    ''' <summary>
    ''' Reads the data table behind the risk report grid and joins each row's cells with " | ". A
    ''' whole row then compares as one string: project, current N, category, then the critical,
    ''' endangered, vulnerable and low-risk ranges.
    ''' </summary>
    Private Shared Function Rows(ByVal srf As Form) As String()
        Dim dt As DataTable = DirectCast(Find(Of DataGrid)(srf, "dg_RiskReport").DataSource, DataTable)
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" | ", r.ItemArray)).ToArray()
    End Function

    ''' <summary>Two plain (not extracted) projects and a space and risk project of both.</summary>
    Private Shared Function PlainSpaceRiskProject() As SpaceRiskForm
        ' Fresh folders for each call, so the space and risk project lists only these two
        ' projects.
        NewProgramFolders()
        For Each str_Name As String In {"Tigers", "Lions"}
            CreateProject(str_Name)
            CloseAll()
        Next
        Return CreateSpaceRiskProject("Cats", "Tigers", "Lions")
    End Function

    <Fact>
    Public Sub RunFillsAndSavesRiskReportThatReopensWithTheProject()
        NewProgramFolders()
        ' The species biology left blank by extraction is filled in and saved, as a user does first.
        For Each str_Project As String() In {New String() {"Tigers", "All Institutions"}, New String() {"Lions", "Institutions Within a FED File"}}
            ' Tigers is extracted with all institutions and Lions with the FED-file choice. For
            ' the FED-file choice, ExtractedProject also answers three file dialogs with the FED
            ' file.
            Dim ssp As Form = ExtractedProject(str_Project(0), str_Project(1))
            Dim dg As DataGrid = Find(Of DataGrid)(ssp, "dg_SpeciesBiology")
            dg.Item(1, 1) = "2"
            dg.Item(2, 1) = "1"
            ClickTool(ssp, "ts_Main", "tsb_Save")
            CloseAll()
        Next
        ' Iterations must be filled before a run, and the run is started with 5 iterations.
        Dim srf As SpaceRiskForm = CreateSpaceRiskProject("Cats", "Tigers", "Lions")
        Find(Of TextBox)(srf, "tbx_Iterations").Text = "5"
        Find(Of Button)(srf, "btn_Run").PerformClick()

        ' Both studbook populations die out within 100 years at every target size tried, so each is
        ' critical from 0 up, and its current N (the living animals of known sex) sits in that range.
        Dim str_Expected As String() = {
            "Tigers | 9 | CRITICAL | (0 - Infinity) | Cannot be attained | Cannot be attained | Cannot be attained",
            "Lions | 6 | CRITICAL | (0 - Infinity) | Cannot be attained | Cannot be attained | Cannot be attained"}
        ' Rows come in the order the projects were loaded into the space and risk project.
        Assert.Equal(str_Expected, Rows(srf))
        ' The grid's column styles are chosen by column name: the two hi-lite columns map CN and
        ' PE, and the four risk columns map C, E, V and LR.
        Dim styles As GridColumnStylesCollection = Find(Of DataGrid)(srf, "dg_RiskReport").TableStyles("RiskReport").GridColumnStyles
        Assert.Equal({"CN", "PE"}, styles.OfType(Of HiLiteTextBoxColumn).Select(Function(c) c.MappingName))
        Assert.Equal({"C", "E", "V", "LR"}, styles.OfType(Of RiskTextBoxColumn).Select(Function(c) c.MappingName))
        ' The saved grid starts with the row count, 2, followed by each cell on its own line. That
        ' is 1 line for the count plus 2 rows of 7 cells, giving 15 lines.
        Dim str_Saved As String() = File.ReadAllLines(MainModule.CurrentProjectDirectory & "/Results/RISKREPORTGRID")
        Assert.Equal(15, str_Saved.Length)
        Assert.Equal({"2", "Tigers", "9", "CRITICAL", "(0 - Infinity)"}, str_Saved.Take(5))
        ' A run also saves the iteration count typed on the form.
        Assert.Equal("5", File.ReadAllText(MainModule.CurrentProjectDirectory & "/Setup/ITERATIONS").Trim())

        ' File > Open returns to the setup screen, where the project is opened again.
        Find(Of MenuStrip)(srf, "ms_Main").Items.OfType(Of ToolStripMenuItem).First(Function(m) m.Name = "tsmi_File").DropDownItems("tsmi_FileOpen").PerformClick()
        ' File > Open disposes the space and risk form and leaves a setup screen open, which
        ' starts on its About page.
        Assert.True(srf.IsDisposed)
        Dim sf As SetupForm = OpenForm(Of SetupForm)()
        Find(Of Button)(sf, "btn_Continue").PerformClick()
        ClickTool(sf, "ts_Setup", "tsb_SRAPLoad")
        ' Only one space and risk project exists, so item 0 is Cats.
        Find(Of ListView)(sf, "lvw_SRAPLoad").Items(0).Selected = True
        Find(Of Button)(sf, "btn_SRAPLoad").PerformClick()
        srf = OpenForm(Of SpaceRiskForm)()
        ' The reopened form shows the same rows and count without another run.
        Assert.Equal(str_Expected, Rows(srf))
        Assert.Equal("5", Find(Of TextBox)(srf, "tbx_Iterations").Text)
    End Sub

    <Fact>
    Public Sub RunRefusesBadIterationsAndProjectsNotExtracted()
        ' These projects are created but never extracted, so a run must stop at the project check.
        Dim srf As SpaceRiskForm = PlainSpaceRiskProject()
        ' In the silent mode the negative count's own message is thrown inside the check's Try, whose
        ' Catch reports it as not valid; either way the run is refused.
        For Each str_Case As String() In {
                New String() {"", Messages.ValidField("number of iterations")},
                New String() {"-1", "number of iterations"},
                New String() {"5", "You must setup single speices project Tigers before running"}}
            ' The third case is a valid count of 5, so it passes the iteration check and reaches
            ' the project check. The first listed project, Tigers, is refused there.
            Find(Of TextBox)(srf, "tbx_Iterations").Text = str_Case(0)
            Dim ex As InvalidOperationException = Assert.Throws(Of InvalidOperationException)(Sub() Find(Of Button)(srf, "btn_Run").PerformClick())
            Assert.Contains(str_Case(1), ex.Message)
        Next
        ' Every case is refused before anything is written: there is no report file and the grid
        ' has no rows.
        Assert.False(File.Exists(MainModule.CurrentProjectDirectory & "/Results/RISKREPORTGRID"))
        Assert.Empty(Rows(srf))
    End Sub

    <Fact>
    Public Sub ReportClipboardSaveAndMenus()
        Dim srf As SpaceRiskForm = PlainSpaceRiskProject()
        ' The count is typed but not saved, and the report shows 7 while ITERATIONS is still
        ' empty.
        Find(Of TextBox)(srf, "tbx_Iterations").Text = "7"
        ' ClickTool is used so the strip's ItemClicked runs, and that is what switches the tab
        ' asserted next.
        ClickTool(srf, "ts_Main", "tsb_Report")
        Assert.Same(Find(Of TabPage)(srf, "tpg_Report"), Find(Of TabControl)(srf, "tct_Main").SelectedTab)
        Find(Of TextBox)(srf, "tbx_ProjectTitle").Text = "Big cat spaces"
        Find(Of Button)(srf, "btn_GenerateReport").PerformClick()
        Dim str_Report As String = Find(Of RichTextBox)(srf, "rtbx_Report").Text
        Assert.StartsWith("ZooRisk Space and Risk Analysis Report", str_Report)
        Assert.Contains("Project Title:  Big cat spaces", str_Report)
        Assert.Contains("Number of Iterations Baseline Models were run for:  7", str_Report)
        Assert.Contains("Tigers", str_Report)
        Assert.Contains("Spaces for Low Risk", str_Report)

        ClickTool(srf, "ts_Main", "tsb_Results")
        ' The copy button on the Results page adds the data table to the Clipboard page. The
        ' Clipboard button is then shown checked as the current page.
        Find(Of Button)(srf, "btn_RiskReportCC").PerformClick()
        ClickTool(srf, "ts_Main", "tsb_Clipboard")
        Assert.Same(Find(Of TabPage)(srf, "tpg_Clipboard"), Find(Of TabControl)(srf, "tct_Main").SelectedTab)
        Assert.Contains("Space and Risk Analysis Data Table", Find(Of RichTextBox)(srf, "rtbx_Clipboard").Text)
        Assert.True(DirectCast(Find(Of ToolStrip)(srf, "ts_Main").Items("tsb_Clipboard"), ToolStripButton).Checked)

        Dim str_Iterations As String = MainModule.CurrentProjectDirectory & "/Setup/ITERATIONS"
        ' Saving from the toolbar writes 7. Changing the box to 8 and saving from the File menu
        ' then writes 8, so the menu saves the current value.
        ClickTool(srf, "ts_Main", "tsb_Save")
        Assert.Equal("7", File.ReadAllText(str_Iterations).Trim())
        Dim menus As ToolStripItemCollection = Find(Of MenuStrip)(srf, "ms_Main").Items
        Dim fileMenu As ToolStripMenuItem = DirectCast(menus("tsmi_File"), ToolStripMenuItem)
        Find(Of TextBox)(srf, "tbx_Iterations").Text = "8"
        fileMenu.DropDownItems("tsmi_FileSave").PerformClick()
        Assert.Equal("8", File.ReadAllText(str_Iterations).Trim())

        ' Help > About shows the about box modally; it is closed once seen.
        Dim b_AboutShown As Boolean = False
        ' PerformClick below does not return until the modal about box closes. This form timer's
        ' ticks still run inside the dialog's message loop, so its handler can close the box.
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub(s, e)
                                   For Each f As Form In Application.OpenForms
                                       ' Returning after the first about box is closed stops the
                                       ' scan of open forms.
                                       If TypeOf f Is AboutForm Then b_AboutShown = True : f.Close() : Return
                                   Next
                               End Sub
            t.Start()
            DirectCast(menus("tsmi_Help"), ToolStripMenuItem).DropDownItems("tsmi_HelpAbout").PerformClick()
        End Using
        Assert.True(b_AboutShown)

        ' File > Exit closes the form and ends the program's message loop.
        Dim onIdle As EventHandler = Sub(s, e) fileMenu.DropDownItems("tsmi_FileExit").PerformClick()
        ' Application.Run returns only when the form closes, so an Idle handler presses Exit once
        ' the loop is running. The Finally removes the handler from the shared Idle event so it
        ' cannot fire in later tests.
        AddHandler Application.Idle, onIdle
        Try
            Application.Run(srf)
        Finally
            RemoveHandler Application.Idle, onIdle
        End Try
        Assert.True(srf.IsDisposed)
    End Sub

    <Fact>
    Public Sub RiskReportGivesEachCategoryFromTheSmallestTargetSizeOfItsScoreAndMarksCurrentN()
        NewProgramFolders()
        For Each str_Name As String In {"A", "B", "C"}
            CreateProject(str_Name)
            CloseAll()
        Next
        Dim srf As SpaceRiskForm = CreateSpaceRiskProject("Cats", "A", "B", "C")
        ' Scores by the search: 4 critical .. 1 low risk, each with the smallest target size it
        ' first came at. B never gets below endangered.
        Dim scores As ArrayList() = {New ArrayList From {4, 3, 2, 1}, New ArrayList From {4, 3}, New ArrayList From {4, 3, 2, 1}}
        ' Each project's target sizes pair with its scores item by item. For A, score 4 comes at
        ' 0, 3 at 12, 2 at 25 and 1 at 40.
        Dim ns As ArrayList() = {New ArrayList From {0, 12, 25, 40}, New ArrayList From {0, 12}, New ArrayList From {0, 12, 25, 40}}
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' Reflection fills the private fields a run would fill, so UpdateResults builds the rows
        ' with no run. The current N values for A, B and C are 30, 20 and 50.
        GetType(SpaceRiskForm).GetField("m_InitialNs", flags).SetValue(srf, New ArrayList From {30, 20, 50})
        GetType(SpaceRiskForm).GetField("m_Scores", flags).SetValue(srf, scores)
        GetType(SpaceRiskForm).GetField("m_Ns", flags).SetValue(srf, ns)
        ' Each range runs from its size to one below the next size, and the last range is open to
        ' Infinity. For A that gives 0-11, 12-24, 25-39 and 40-Infinity; 30 falls in 25-39, so A
        ' is VULNERABLE with that range in brackets. B reaches only scores 4 and 3, so its
        ' endangered range is open-ended and the rest cannot be attained. C's 50 is at least 40,
        ' so C is LOW RISK.
        GetType(SpaceRiskForm).GetMethod("UpdateResults", flags).Invoke(srf, Nothing)
        Assert.Equal({
            "A | 30 | VULNERABLE | 0 - 11 | 12 - 24 | (25 - 39) | 40 - Infinity",
            "B | 20 | ENDANGERED | 0 - 11 | (12 - Infinity) | Cannot be attained | Cannot be attained",
            "C | 50 | LOW RISK | 0 - 11 | 12 - 24 | 25 - 39 | (40 - Infinity)"}, Rows(srf))
    End Sub

End Class
