''' <summary>Notes, living population, data tables, model parameters, File and Help.</summary>
Public Class DataEntryTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit disposes the test class instance after each test, so CloseAll runs after every test
    ''' here, including failed ones.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    ''' <summary>
    ''' The path is built from MainModule.CurrentProjectDirectory and CurrentScenario with "/"
    ''' separators, so it only points at the right folder after a project has been loaded. str_Page
    ''' is the bare file name, e.g. "MALE_NOTES".
    ''' </summary>
    Private Shared Function NotesFile(ByVal str_Page As String) As String
        Return MainModule.CurrentProjectDirectory & "/Scenarios/" & MainModule.CurrentScenario & "/Notes/" & str_Page
    End Function

    ''' <summary>A saved grid row found by its first value (grid files: a row count, then each row's values one a line).</summary>
    Private Shared Function GridRow(ByVal str_Setup As String, ByVal i_Columns As Integer, ByVal str_ID As String) As String()
        ' Index 0 of the returned lines is the row count, so row values start at index 1.
        Dim str_Lines As String() = Lines(str_Setup)
        For i As Integer = 1 To str_Lines.Length - 1 Step i_Columns
            ' Only the first value of a row is compared, and the first matching row wins if an ID
            ' repeats. Take returns fewer than i_Columns values if the file ends mid-row.
            If str_Lines(i) = str_ID Then Return str_Lines.Skip(i).Take(i_Columns).ToArray()
        Next
        ' Nothing means no row starts with the ID. The tests use this with Assert.Null to check
        ' that an animal left a grid.
        Return Nothing
    End Function

    ''' <summary>
    ''' Types into a grid cell as a user does: the cell is made current, which puts the column's edit
    ''' box over it, its text is selected, and the box gets one character message a key.
    ''' </summary>
    Private Shared Sub TypeCell(ByVal dg As DataGrid, ByVal i_Row As Integer, ByVal i_Col As Integer, ByVal str_Text As String)
        ' The cell is made current first so the column's edit box is bound to this cell before any
        ' keys reach it.
        dg.CurrentCell = New DataGridCell(i_Row, i_Col)
        ' Assumes the grid's first table style holds its column styles and that the column is a
        ' text column. A list column makes DirectCast throw; use PickCell for those.
        Dim tbx As TextBox = DirectCast(dg.TableStyles(0).GridColumnStyles(i_Col), DataGridTextBoxColumn).TextBox
        ' Selecting all lets the first typed character replace the old value: typing "1" over
        ' "1.5" gives "1", not "1.51".
        tbx.SelectAll()
        ' WndProc is protected on Control, so it is reached by reflection with NonPublic and
        ' Instance. This hands messages straight to the box without the message queue or keyboard
        ' focus.
        Dim wndProc As Reflection.MethodInfo = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each ch As Char In str_Text
            ' One message is sent per character, with the character code as wParam. Reading
            ' tbx.Handle creates the box's window if it has none yet.
            wndProc.Invoke(tbx, {Message.Create(tbx.Handle, &H102, New IntPtr(AscW(ch)), IntPtr.Zero)})  ' WM_CHAR
        Next
    End Sub

    ''' <summary>Picks an item in the pick list the form shows over a grid cell.</summary>
    Private Shared Sub PickCell(ByVal dg As DataGrid, ByVal i_Row As Integer, ByVal i_Col As Integer, ByVal str_List As String, ByVal str_Item As String)
        ' Making the cell current is what makes the form show its list over the cell; the next
        ' lines check that it did.
        dg.CurrentCell = New DataGridCell(i_Row, i_Col)
        Dim cmbx As ComboBox = Find(Of ComboBox)(dg, str_List)
        Assert.True(cmbx.Visible, str_List & " not shown")
        ' Setting SelectedItem goes through the combo box's own selection handling, as a pick by
        ' the user would.
        cmbx.SelectedItem = str_Item
    End Sub

    ''' <summary>File > Open, then the project chosen in the setup screen's load list and Load.</summary>
    Private Shared Function Reopen(ByVal ssp As Form, ByVal str_Name As String) As Form
        ' Menu items are looked up by their Name through the item collections' string indexers.
        Dim tsmi_File As ToolStripMenuItem = DirectCast(Find(Of MenuStrip)(ssp, "ms_Main").Items("tsmi_File"), ToolStripMenuItem)
        tsmi_File.DropDownItems("tsmi_FileOpen").PerformClick()
        ' DoEvents lets work queued by the click run, so the setup form is open before OpenForm
        ' looks for it.
        Application.DoEvents()
        Dim sf As SetupForm = OpenForm(Of SetupForm)()
        Find(Of Button)(sf, "btn_Continue").PerformClick()
        ClickTool(sf, "ts_Setup", "tsb_SSPLoad")
        ' First throws if no listed project has the name, so a missing project fails the test here
        ' rather than at Load.
        Find(Of ListView)(sf, "lvw_SSPLoad").Items.Cast(Of ListViewItem)().First(Function(i) i.Text = str_Name).Selected = True
        Find(Of Button)(sf, "btn_SSPLoad").PerformClick()
        ' Callers replace their form variable with the returned form, and any later lookups go to
        ' the reloaded window.
        Application.DoEvents()
        Return OpenForm(Of SingleSpeciesForm)()
    End Function

    <Fact>
    Public Sub PageNotesAreSavedClearedOnLeavingAndReadBackOnReturning()
        NewProgramFolders()
        Dim ssp As Form = ExtractedProject("Tigers")
        ClickTool(ssp, "ts_DataEntry", "tsb_DataTables")
        ClickTool(ssp, "ts_DataTables", "tsb_MaleDataTables")
        Dim tbx_Notes As TextBox = Find(Of TextBox)(ssp, "tbx_Notes")
        ' The notes are tied to the male data tables page opened just above.
        tbx_Notes.Text = "Qx of old males checked"
        Find(Of Button)(ssp, "btn_SaveNotes").PerformClick()
        ' Trim allows for a trailing line break in the saved file.
        Assert.Equal("Qx of old males checked", File.ReadAllText(NotesFile("MALE_NOTES")).Trim())
        ClickTool(ssp, "ts_DataTables", "tsb_Offspring")
        ' Switching pages clears the box, and fresh program folders hold no offspring notes to
        ' show.
        Assert.Equal("", tbx_Notes.Text)
        ClickTool(ssp, "ts_DataTables", "tsb_MaleDataTables")
        ' Returning to the male tables page reads MALE_NOTES back into the same box.
        Assert.Equal("Qx of old males checked", tbx_Notes.Text)
        tbx_Notes.Text = ""
        Find(Of Button)(ssp, "btn_SaveNotes").PerformClick()
        ' Saving empty notes removes the file instead of writing an empty one.
        Assert.False(File.Exists(NotesFile("MALE_NOTES")))
    End Sub

    <Fact>
    Public Sub LivingPopulationMovesAgesAndSexesReachAtRiskListsAndSavedGrids()
        NewProgramFolders()
        Dim ssp As Form = ExtractedProject("Tigers")
        ClickTool(ssp, "ts_LivingPopulation", "tsb_IdsWithKnownAges")
        ' 1015, second of the males, out to Excluded and back
        Find(Of DataGrid)(ssp, "dg_Included").Select(1)
        Find(Of Button)(ssp, "btn_CopyToExcluded").PerformClick()
        ' ARMI holds the IDs of the included males, so 1015 has left it.
        Assert.Equal({"1013", "1023"}, Lines("ARMI"))
        Assert.Null(GridRow("INCGRID", 9, "1015"))
        ' The moved row's column 1 holds the placeholder until a reason is picked.
        Assert.Equal("Select Exclusion Reason...", GridRow("EXCGRID", 9, "1015")(1))
        ' In the excluded grid's order, 1015 is the third row.
        Find(Of DataGrid)(ssp, "dg_Excluded").Select(2)
        Find(Of Button)(ssp, "btn_CopyToIncluded").PerformClick()
        Assert.Equal({"1013", "1015", "1023"}, Lines("ARMI"))
        ' Skip(1) drops the first male's age. 6 and 4 are the ages of the second and third males,
        ' matching the male pyramid ages 11, 6 and 4 below.
        Assert.Equal({"6", "4"}, Lines("ARMIAGE").Skip(1))
        Assert.Null(GridRow("EXCGRID", 9, "1015"))
        Assert.Equal("YES", GridRow("INCGRID", 9, "1015")(1))
        ' 1018, in zoos for 8 years, given 3 more; 1022 given a sex at random
        ClickTool(ssp, "ts_LivingPopulation", "tsb_IdsWithUnknownAges")
        ' 1018 had been in zoos for 8 years, so applying 3 gives the 11 checked in column 5 of two
        ' grids.
        Find(Of TextBox)(ssp, "tbx_Years").Text = "3"
        Find(Of Button)(ssp, "btn_ApplyYears").PerformClick()
        ClickTool(ssp, "ts_LivingPopulation", "tsb_IdsWithUnknownSex")
        Find(Of Button)(ssp, "btn_RandomSex").PerformClick()
        ' Saving first, because the asserts read the grid files, not the screen.
        ClickTool(ssp, "ts_Main", "tsb_Save")
        Assert.Equal("11", GridRow("UAGEGRID", 9, "1018")(5))
        Assert.Equal("11", GridRow("EXCGRID", 9, "1018")(5))
        ' The sex is random, so it is only checked to be one of the two and to match the excluded
        ' grid's sex column.
        Dim str_Sex As String = GridRow("USEXGRID", 8, "1022")(1)
        Assert.Contains(str_Sex, {"Male", "Female"})
        Assert.Equal(str_Sex, GridRow("EXCGRID", 9, "1022")(2))
        ' Both can now join the living population.
        ClickTool(ssp, "ts_LivingPopulation", "tsb_IdsWithKnownAges")
        Dim dg_Excluded As DataGrid = Find(Of DataGrid)(ssp, "dg_Excluded")
        ' Selecting rows 0 and 1 moves both excluded animals, 1018 and 1022, in one click.
        dg_Excluded.Select(0)
        dg_Excluded.Select(1)
        Find(Of Button)(ssp, "btn_CopyToIncluded").PerformClick()
        ' A row count of "0" shows the excluded grid is empty.
        Assert.Equal("0", Lines("EXCGRID")(0))
        Assert.Equal({"1005", "1009", "1018", "1012", "1017", "1020", "1021"}, Lines("ARFI").Where(Function(s) s <> "1022"))
        Assert.Contains("1022", Lines(If(str_Sex = "Male", "ARMI", "ARFI")))
        ' Excluded is empty now: two animals out again, the same reason picked from the list for both
        Find(Of DataGrid)(ssp, "dg_Included").Select(0)
        Find(Of DataGrid)(ssp, "dg_Included").Select(1)
        Find(Of Button)(ssp, "btn_CopyToExcluded").PerformClick()
        ' Each row's column 1 reason comes from the same list, which the form shows again for each
        ' cell made current.
        PickCell(Find(Of DataGrid)(ssp, "dg_Excluded"), 0, 1, "cmbx_Excluded", "Released")
        PickCell(Find(Of DataGrid)(ssp, "dg_Excluded"), 1, 1, "cmbx_Excluded", "Released")
        ClickTool(ssp, "ts_Main", "tsb_Save")
        Dim str_Excluded As String() = Lines("EXCGRID")
        ' With 9 values a row, row 0's reason is at index 1+0*9+1 = 2 and row 1's is at 1+1*9+1 =
        ' 11. Index 0 holds the count of 2.
        Assert.Equal({"2", "Released", "Released"}, {str_Excluded(0), str_Excluded(2), str_Excluded(11)})
    End Sub

    <Fact>
    Public Sub DataTablesCopyAddCreateAndShowStudbookPyramidAndSexRatio()
        NewProgramFolders()
        Dim ssp As Form = ExtractedProject("Tigers")
        ClickTool(ssp, "ts_DataEntry", "tsb_DataTables")
        ' Males: four age classes added (17 to 20, the last with Qx 1), then the actual table copied back.
        ClickTool(ssp, "ts_DataTables", "tsb_MaleDataTables")
        Find(Of TextBox)(ssp, "tbx_MaleAC").Text = "20"
        Find(Of Button)(ssp, "btn_AdjustMaleAC").PerformClick()
        Dim mmd As String() = Lines("MMDGRID")
        Assert.Equal("21", mmd(0))
        ' Each saved row has 4 values, so age 19's row starts at 1+19*4 = 77. Its first value, Qx,
        ' is 0.
        Assert.Equal({"0", "0", "NO", "0"}, mmd.Skip(1 + 19 * 4).Take(4))
        ' The last class, age 20, gets Qx 1 as its first value.
        Assert.Equal({"1", "0", "NO", "0"}, mmd.Skip(1 + 20 * 4).Take(4))
        Find(Of Button)(ssp, "btn_CopyActualMaleData").PerformClick()
        ' Copying makes the model table file identical to the actual one, including the row count.
        Assert.Equal(Lines("AMDGRID"), Lines("MMDGRID"))
        ' Offspring: a model table for up to 3 offspring, then 2 more entries.
        ClickTool(ssp, "ts_DataTables", "tsb_Offspring")
        Find(Of TextBox)(ssp, "tbx_OffspringEntries").Text = "3"
        Find(Of Button)(ssp, "btn_OffspringTableCreate").PerformClick()
        ' Three rows of two values each: offspring counts 1, 2 and 3, each with 0 as its second
        ' value.
        Assert.Equal({"3", "1", "0", "2", "0", "3", "0"}, Lines("MODGRID"))
        Find(Of TextBox)(ssp, "tbx_OffspringEntries").Text = "2"
        Find(Of Button)(ssp, "btn_OffspringEntriesAdd").PerformClick()
        ' Rows added later continue the numbering: after 3 old rows (indexes 1 to 6), rows 4 and 5
        ' start at index 7, and the count becomes 5.
        Assert.Equal({"5", "4", "0", "5", "0"}, Lines("MODGRID").Take(1).Concat(Lines("MODGRID").Skip(7)))
        ' Age pyramid of the nine living animals: males 11, 6, 4; females 16, 14, 11, 9, 3, 2.
        ClickTool(ssp, "ts_DataTables", "tsb_AgePyramid")
        Dim dg_AgePyramid As DataGrid = Find(Of DataGrid)(ssp, "dg_AgePyramid")
        ' Rows 0 to 18 are ages. Column 1 holds males and column 2 females.
        Dim str_Males As String = String.Join(" ", Enumerable.Range(0, 19).Select(Function(i) dg_AgePyramid(i, 1).ToString()))
        Dim str_Females As String = String.Join(" ", Enumerable.Range(0, 19).Select(Function(i) dg_AgePyramid(i, 2).ToString()))
        Assert.Equal("0 0 0 0 1 0 1 0 0 0 0 1 0 0 0 0 0  ", str_Males)   ' 17 and 18: past the oldest male class
        ' A 1 at indexes 2, 3, 9, 11, 14 and 16 matches the six female ages listed above.
        Assert.Equal("0 0 1 1 0 0 0 0 0 1 0 1 0 0 1 0 1 0 0", str_Females)
        Assert.Equal("Total Population Size (N): 9" & vbCrLf & "Male N: 3" & vbCrLf & "Female N: 6", Find(Of TextBox)(ssp, "tbx_AgePyramid").Text)
        ' Birth sex ratio 1990-2007: 8 males, 8 females, 2 of unknown sex.
        ClickTool(ssp, "ts_DataTables", "tsb_BirthSexRatio")
        Dim dg_BSR As DataGrid = Find(Of DataGrid)(ssp, "dg_ActualBSR")
        ' Row 18 is the totals row: label, males, females, unknown sex, and 18 = 8 + 8 + 2.
        Assert.Equal({"Total", "8", "8", "2", "18"}, Enumerable.Range(0, 5).Select(Function(c) dg_BSR(18, c).ToString()))
        Assert.Contains("Total Male Births: 8", Find(Of TextBox)(ssp, "tbx_ActualBSR").Text)
        Assert.Contains("Year 1990 to Year 2007", Find(Of TextBox)(ssp, "tbx_ActualBSR").Text)
        ' 0.5 matches 8 males out of the 16 births of known sex.
        Assert.Contains("Birth Sex Ratio: 0.5", Find(Of TextBox)(ssp, "tbx_ActualBSR").Text)
        Assert.StartsWith("Chi-Square Test is not valid", Find(Of TextBox)(ssp, "tbx_ChiSquare").Text)
    End Sub

    <Fact>
    Public Sub ModelParametersAreSavedAndReadBackOnReopening()
        NewProgramFolders()
        Dim ssp As Form = ExtractedProject("Tigers")
        ClickTool(ssp, "ts_DataEntry", "tsb_ModelParameters")
        ClickTool(ssp, "ts_ModelParameters", "tsb_MainParameters")
        ' The button's state is checked after reopening, where its text must read "ON".
        Find(Of Button)(ssp, "btn_MO_Stdev").PerformClick()
        Dim dg_Settings As DataGrid = Find(Of DataGrid)(ssp, "dg_ModelSettings")
        TypeCell(dg_Settings, 0, 1, "50")
        TypeCell(dg_Settings, 1, 1, "5")
        ' An import of 2 females aged 2 to 4 in year 5
        ClickTool(ssp, "ts_ModelParameters", "tsb_ImportExport")
        Dim dg_IE As DataGrid = Find(Of DataGrid)(ssp, "dg_ImportExport")
        ' Yes enables imports and exports, and Add then creates row 0 to fill in.
        Find(Of Button)(ssp, "btn_IEYes").PerformClick()
        Find(Of Button)(ssp, "btn_AddIE").PerformClick()
        ' Columns used: 1 kind, 3 number, 4 sex, 5 and 6 age range, 7 year. Column 2 is left blank
        ' and saves as an empty string.
        PickCell(dg_IE, 0, 1, "cmbx_ImportExport1", "Import")
        TypeCell(dg_IE, 0, 3, "2")
        PickCell(dg_IE, 0, 4, "cmbx_ImportExport3", "Female")
        TypeCell(dg_IE, 0, 5, "2")
        TypeCell(dg_IE, 0, 6, "4")
        TypeCell(dg_IE, 0, 7, "5")
        ' A catastrophe: 10% a year, both sexes aged 0 to 5, mortality 0.5
        ClickTool(ssp, "ts_ModelParameters", "tsb_Catastrophes")
        Find(Of Button)(ssp, "btn_CatYes").PerformClick()
        Find(Of Button)(ssp, "btn_AddCat").PerformClick()
        Dim dg_Cat As DataGrid = Find(Of DataGrid)(ssp, "dg_Catastrophes")
        TypeCell(dg_Cat, 0, 1, "0.1")
        PickCell(dg_Cat, 0, 2, "cmbx_Catastrophes1", "Both")
        ' Column 3, the lowest age, stays at 0, so the range is ages 0 to 5.
        TypeCell(dg_Cat, 0, 4, "5")
        ' This fills columns 5 and 6 from the life tables for the sexes and ages already entered,
        ' so it comes after those cells are set.
        Find(Of Button)(ssp, "btn_InitialCat").PerformClick()
        PickCell(dg_Cat, 0, 7, "cmbx_Catastrophes2", "Mortality")
        TypeCell(dg_Cat, 0, 8, "0.5")
        ' Inbreeding: females aged 1 to 10 past an inbreeding of 0.1 breed at 0.2
        ClickTool(ssp, "ts_ModelParameters", "tsb_Inbreeding")
        Find(Of Button)(ssp, "btn_ICEYes").PerformClick()
        Find(Of Button)(ssp, "btn_AddICE").PerformClick()
        Dim dg_ICE As DataGrid = Find(Of DataGrid)(ssp, "dg_Inbreeding")
        TypeCell(dg_ICE, 0, 1, "0.1")
        PickCell(dg_ICE, 0, 2, "cmbx_Inbreeding1", "Female")
        TypeCell(dg_ICE, 0, 3, "1")
        TypeCell(dg_ICE, 0, 4, "10")
        Find(Of Button)(ssp, "btn_InitialICE").PerformClick()
        PickCell(dg_ICE, 0, 7, "cmbx_Inbreeding2", "Prob. of Breeding")
        TypeCell(dg_ICE, 0, 8, "0.2")
        ClickTool(ssp, "ts_Main", "tsb_Save")
        ' The file holds a row count of 1, then the row's eight values, starting with its row
        ' number.
        Assert.Equal({"1", "1", "Import", "", "2", "Female", "2", "4", "5"}, Lines("IEGRID"))

        ssp = Reopen(ssp, "Tigers")
        ' The title joins the project name and the scenario name.
        Assert.Equal("Tigers + Baseline Scenario", ssp.Text)
        Assert.Equal("ON", Find(Of Button)(ssp, "btn_MO_Stdev").Text)
        Assert.Equal("ON", Find(Of Button)(ssp, "btn_MO_IE").Text)
        ' Row joins row 0's first i_Columns cells with spaces, so a blank cell shows as a double
        ' space, as in "Import  2".
        Dim Row = Function(str_Grid As String, i_Columns As Integer) String.Join(" ", Enumerable.Range(0, i_Columns).Select(Function(c) Find(Of DataGrid)(ssp, str_Grid)(0, c).ToString()))
        Assert.Equal("Number of Years 50", Row("dg_ModelSettings", 2))
        Assert.Equal("1 Import  2 Female 2 4 5", Row("dg_ImportExport", 8))
        ' the initial Qx and breeding ranges of both sexes aged 0 to 5 were filled in from the life tables
        Assert.Equal("1 0.1 Both 0 5 0-0.1667 0-1 Mortality 0.5", Row("dg_Catastrophes", 9))
        Assert.Equal("1 0.1 Female 1 10 0-0.125 0-0.6667 Prob. of Breeding 0.2", Row("dg_Inbreeding", 9))
    End Sub

    <Fact>
    Public Sub QxTypedIntoModelMaleTableIsSavedAndReadBackOnReopening()
        NewProgramFolders()
        Dim ssp As Form = ExtractedProject("Tigers")
        ClickTool(ssp, "ts_DataEntry", "tsb_DataTables")
        ClickTool(ssp, "ts_DataTables", "tsb_MaleDataTables")
        TypeCell(Find(Of DataGrid)(ssp, "dg_ModelMaleData"), 5, 1, "0.05")
        ClickTool(ssp, "ts_Main", "tsb_Save")
        ' Rows are 4 values long and grid column 1 is the first saved value, so row 5's Qx is at
        ' 1+5*4 = 21.
        Assert.Equal("0.05", Lines("MMDGRID")(1 + 5 * 4))
        ssp = Reopen(ssp, "Tigers")
        ' The value survives both the save and a full reload of the project.
        Assert.Equal("0.05", Find(Of DataGrid)(ssp, "dg_ModelMaleData")(5, 1).ToString())
    End Sub

    <Fact>
    Public Sub FileSaveWritesSetupFilesAndHelpOpensAboutAndManual()
        NewProgramFolders()
        Dim ssp As Form = ExtractedProject("Tigers")
        Dim ms_Main As MenuStrip = Find(Of MenuStrip)(ssp, "ms_Main")
        Dim MenuItem = Function(str_Menu As String, str_Item As String) DirectCast(ms_Main.Items(str_Menu), ToolStripMenuItem).DropDownItems(str_Item)
        ' The nine setup files are deleted so that File > Save must write each of them again.
        Dim str_Files As String() = {"OPTIONS", "TPSOPTIONS", "MODGRID", "INCGRID", "EXCGRID", "IEGRID", "CATGRID", "ARMI", "MKSCORE"}
        For Each str_File As String In str_Files
            File.Delete(SetupFile(str_File))
        Next
        ' the silent message mode answers Yes to "save the project?"
        MenuItem("tsmi_File", "tsmi_FileSave").PerformClick()
        ' Assert.All checks every file, and the file name given as the message shows which one is
        ' missing.
        Assert.All(str_Files, Sub(str_File) Assert.True(File.Exists(SetupFile(str_File)), str_File))
        ' Help > About: the modal About window is read and closed from a timer once it shows.
        Dim str_About As String = Nothing
        ' The About window is modal, so PerformClick does not return until it closes. The timer's
        ' ticks run inside that modal loop and do the closing.
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub(sender, e)
                                   Dim about As Form = Application.OpenForms.OfType(Of AboutForm)().FirstOrDefault()
                                   ' Ticks that come before the window opens do nothing.
                                   If about Is Nothing Then Return
                                   str_About = Find(Of RichTextBox)(about, "rtbx_Main").Text
                                   about.Close()
                               End Sub
            t.Start()
            MenuItem("tsmi_Help", "tsmi_HelpAbout").PerformClick()
        End Using
        ' str_About is still Nothing if the window never appeared, which fails this assert.
        Assert.StartsWith("ZooRisk 3.80, Release Date: January 31, 2008", str_About)
        ' Help > Manual: the manual the build puts beside the program, where the program looks for it
        MainModule.ApplicationDirectory = Path.GetDirectoryName(New Uri(GetType(MainModule).Assembly.CodeBase).LocalPath)
        Dim str_Manual As String = File.ReadAllText(Path.Combine(MainModule.ApplicationDirectory, "ZooRisk_Manual_3_80.pdf"))
        ' The check is on the file's header and on a string from its contents.
        Assert.StartsWith("%PDF-1.4", str_Manual)
        Assert.Contains("(Imports and Exports)", str_Manual)
        ' It goes to the desktop's opener: here an xdg-open of the test's own, first on PATH, that
        ' writes down what it was given.
        Dim str_Bin As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "zoorisk-test-" & Guid.NewGuid().ToString("N"))).FullName
        Dim str_Opened As String = Path.Combine(str_Bin, "opened")
        ' The script writes its arguments, joined by spaces and without a newline, to the "opened"
        ' file.
        File.WriteAllText(Path.Combine(str_Bin, "xdg-open"), "#!/bin/sh" & vbLf & "printf '%s' ""$*"" > """ & str_Opened & """" & vbLf)
        ' chmod makes the script executable. WaitForExit makes sure this is done before the opener
        ' is looked up.
        Diagnostics.Process.Start("chmod", "+x " & Path.Combine(str_Bin, "xdg-open")).WaitForExit()
        Dim str_Path As String = Environment.GetEnvironmentVariable("PATH")
        ' The folder goes first in PATH, with a colon separator, so this script is found before
        ' any other xdg-open.
        Environment.SetEnvironmentVariable("PATH", str_Bin & ":" & str_Path)
        Try
            MenuItem("tsmi_Help", "tsmi_HelpManual").PerformClick()
            ' The opener runs in its own process, so the file is polled up to 100 times 100 ms,
            ' about 10 seconds.
            For i As Integer = 1 To 100
                If File.Exists(str_Opened) AndAlso File.ReadAllText(str_Opened) <> "" Then Exit For
                Threading.Thread.Sleep(100)
            Next
        Finally
            ' PATH is restored even if the click throws.
            Environment.SetEnvironmentVariable("PATH", str_Path)
        End Try
        ' The opener must have been given exactly the manual's full path.
        Assert.Equal(Path.Combine(MainModule.ApplicationDirectory, "ZooRisk_Manual_3_80.pdf"), File.ReadAllText(str_Opened))
    End Sub

    ''' <summary>Clicks a button that must be refused with the given message.</summary>
    Private Shared Sub Refused(ByVal ssp As Form, ByVal str_Button As String, ByVal str_Message As String)
        ' Assert.Throws requires exactly InvalidOperationException, not a derived type.
        Dim ex As InvalidOperationException = Assert.Throws(Of InvalidOperationException)(Sub() Find(Of Button)(ssp, str_Button).PerformClick())
        ' EndsWith allows text before the expected message.
        Assert.EndsWith(str_Message, ex.Message)
    End Sub

    ''' <summary>Goes to the Run page, has the deterministic run refused, and comes back to data entry.</summary>
    Private Shared Sub RunRefused(ByVal ssp As Form, ByVal str_Message As String)
        ' Runs are checked from the Run page. The caller is returned to data entry so later edits
        ' go on from there.
        ClickTool(ssp, "ts_Main", "tsb_Run")
        Refused(ssp, "btn_RunDeterministic", str_Message)
        ClickTool(ssp, "ts_Main", "tsb_DataEntry")
    End Sub

    <Fact>
    Public Sub RunRefusesLifeTablesAndParametersThatBreakTheRules()
        NewProgramFolders()
        Dim ssp As Form = ExtractedProject("Tigers")
        ClickTool(ssp, "ts_DataEntry", "tsb_DataTables")
        ClickTool(ssp, "ts_DataTables", "tsb_MaleDataTables")
        Dim dg_Male As DataGrid = Find(Of DataGrid)(ssp, "dg_ModelMaleData")
        ' the male table: a Qx above 1, a second Qx of 1 before the last, no Qx of 1 at all
        TypeCell(dg_Male, 5, 1, "1.5")
        RunRefused(ssp, Messages.BetweenZeroAndOne("Qx"))
        ' The last class (row 16 of 17) already has Qx 1, so a Qx of 1 in row 5 is a second one.
        TypeCell(dg_Male, 5, 1, "1")
        RunRefused(ssp, Messages.QxAlready1)
        TypeCell(dg_Male, 5, 1, "0")
        ' With row 5 back at 0, a last Qx of 0.5 leaves the table with no Qx of 1.
        TypeCell(dg_Male, 16, 1, "0.5")
        RunRefused(ssp, Messages.Qx1Missing)
        ' The table is restored so the later refusals concern only the parameters.
        TypeCell(dg_Male, 16, 1, "1")
        ' the extraction leaves the breeding group and model settings to the user
        RunRefused(ssp, Messages.ValidField("number of females per breeding group"))
        ClickTool(ssp, "ts_DataEntry", "tsb_ModelParameters")
        ' Rows 1 and 2 of the species biology grid are given 1. The next refusal then moves on to
        ' the model years.
        TypeCell(Find(Of DataGrid)(ssp, "dg_SpeciesBiology"), 1, 1, "1")
        TypeCell(Find(Of DataGrid)(ssp, "dg_SpeciesBiology"), 2, 1, "1")
        RunRefused(ssp, Messages.ValidField("number of model years"))
        ' None of the refused runs wrote a deterministic result.
        Assert.Empty(Directory.GetFiles(MainModule.CurrentProjectDirectory & "/Scenarios/Baseline/Results/Deterministic"))
    End Sub

    <Fact>
    Public Sub AgeClassAndOffspringCountsThatAreNotNumbersOrShrinkTheTableAreRefused()
        NewProgramFolders()
        Dim ssp As Form = ExtractedProject("Tigers")
        ClickTool(ssp, "ts_DataEntry", "tsb_DataTables")
        ClickTool(ssp, "ts_DataTables", "tsb_MaleDataTables")
        Find(Of TextBox)(ssp, "tbx_MaleAC").Text = "12"
        ' 12 is fewer than the table's current 17 classes.
        Refused(ssp, "btn_AdjustMaleAC", Messages.AgeClassDecrease)
        Find(Of TextBox)(ssp, "tbx_MaleAC").Text = "twenty"
        Refused(ssp, "btn_AdjustMaleAC", Messages.ValidField("total number of age classes"))
        ClickTool(ssp, "ts_DataTables", "tsb_Offspring")
        Find(Of TextBox)(ssp, "tbx_OffspringEntries").Text = ""
        ' An empty count is refused like a non-numeric one.
        Refused(ssp, "btn_OffspringTableCreate", Messages.ValidField("max number of offspring"))
        Find(Of TextBox)(ssp, "tbx_OffspringEntries").Text = "two"
        ' The Add button reports its own field name.
        Refused(ssp, "btn_OffspringEntriesAdd", Messages.ValidField("number of offspring rows"))
        ' The refused attempts left the saved tables unchanged: 17 male classes and 2 offspring
        ' rows.
        Assert.Equal("17", Lines("MMDGRID")(0))
        Assert.Equal("2", Lines("MODGRID")(0))
    End Sub

End Class
