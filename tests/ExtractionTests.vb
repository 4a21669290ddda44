''' <summary>Studbook extraction from the test studbook (tests/data) through the project form.</summary>
Public Class ExtractionTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    <Fact>
    Public Sub ExtractionSavesStudbookTablesAndReopensOnLivingPopulation()
        NewProgramFolders()
        Dim ssp As Form = ExtractedProject("Tigers")
        Assert.Equal("TRUE", Lines("EXTRACT")(0))
        ' 24 records less the dropped one, less the wild sire and the unknown-fate animal
        Assert.Equal(22, Lines("IDLIST").Length)
        Assert.DoesNotContain("1024", Lines("GENID"))
        Assert.Equal({"1018"}, Lines("UIDLIST"))
        Assert.Equal({"1013", "1015", "1023"}, Lines("ARMI"))
        Assert.Equal({"1005", "1009", "1012", "1017", "1020", "1021"}, Lines("ARFI"))
        ' Male life table: 1.5 of 9 die in class 0, 1 of 8 in class 2, the last male dies at 16.
        Dim mmd As String() = Lines("MMDGRID")
        Assert.Equal("17", mmd(0))
        Assert.Equal("0.1667", mmd(1))
        Assert.Equal("0.125", mmd(1 + 2 * 4))
        Assert.Equal("1", mmd(1 + 16 * 4))
        ' Female life table: the oldest female died at 18; 2 of 7 at risk bred at age 3.
        Dim mfd As String() = Lines("MFDGRID")
        Assert.Equal("19", mfd(0))
        Assert.Equal("1", mfd(1 + 18 * 4))
        Assert.Equal("0.2857", mfd(1 + 3 * 4 + 2))
        ' The reopened form shows the nine living animals of known age and sex.
        Assert.Same(Find(Of TabPage)(ssp, "tpg_LivingPopulation"), Find(Of TabControl)(ssp, "tct_DataEntry").SelectedTab)
        Dim included As DataTable = DirectCast(Find(Of DataGrid)(ssp, "dg_Included").DataSource, DataTable)
        Assert.Equal(9, included.Rows.Count)
        Assert.Equal("1013", included.Rows(0)(0).ToString())
    End Sub

    <Fact>
    Public Sub EndDateBeforeStartIsRefusedAndNothingExtracted()
        NewProgramFolders()
        Dim ssp As Form = CreateProject("Lions")
        FillExtraction(ssp)
        Find(Of TextBox)(ssp, "tbx_MortEndDateYear").Text = "1989"
        Dim ex As InvalidOperationException = Assert.Throws(Of InvalidOperationException)(Sub() Find(Of Button)(ssp, "btn_Extract").PerformClick())
        Assert.Contains(Messages.DateAfterDate("mortality end", "mortality start"), ex.Message)
        Assert.False(File.Exists(SetupFile("EXTRACT")))
    End Sub

End Class
