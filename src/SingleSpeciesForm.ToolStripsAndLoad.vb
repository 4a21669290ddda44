' Builds the single-species window: declares the form's toolstrips, their buttons and separators,
' and a few buttons and labels, then fills everything in when the form loads. The Load handler
' shows a wait cursor and progress text, creates a new StudbookData, forces handles on every
' DataGrid, initialises the UI and refreshes the scenario lists. If LoadSetup_EXTRACT reports
' "TRUE", it runs every data-entry loader and then LoadResults, and opens on Living Population.
' Otherwise it opens on Studbook Extraction with Save, the main toolstrip and the data-entry
' toolstrip disabled. Either way the Finally block resets the progress bar and restores the
' cursor.
Option Explicit On


Partial Friend NotInheritable Class SingleSpeciesForm
    Inherits System.Windows.Forms.Form
    Implements ZooRisk.IGraph
    Implements ZooRisk.IProgressBar

#Region " Controls "

    ''' <summary>
    ''' These are WithEvents, so any method with a Handles clause naming one of them is wired to its
    ''' events automatically. Each toolstrip is followed by its buttons, and the separators between
    ''' buttons carry no behaviour.
    ''' </summary>
    Private WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_IdsWithUnknownSex As System.Windows.Forms.ToolStripButton
    Private WithEvents ts_DataTables As System.Windows.Forms.ToolStrip
    Private WithEvents tsb_MaleDataTables As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_FemaleDataTables As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_Offspring As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_AgePyramid As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_BirthSexRatio As System.Windows.Forms.ToolStripButton
    Private WithEvents ts_ModelParameters As System.Windows.Forms.ToolStrip
    Private WithEvents tsb_MainParameters As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_TPS As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_GeneticManagement As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_ImportExport As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_Catastrophes As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_Inbreeding As System.Windows.Forms.ToolStripButton
    Private WithEvents ts_Results As System.Windows.Forms.ToolStrip
    Private WithEvents tsb_ResultGraphs As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_ResultTables As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_RiskResults As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_ComparativeRiskResults As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_ResilienceResults As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_AgePyramidGraphs As System.Windows.Forms.ToolStripButton
    Private WithEvents ts_ResultTables As System.Windows.Forms.ToolStrip
    Private WithEvents tsb_DemSummary As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_GenSummary As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator26 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_DemDetails As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator27 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_GenDetails As System.Windows.Forms.ToolStripButton
    Private WithEvents ts_ScenarioManager As System.Windows.Forms.ToolStrip
    Private WithEvents tsb_SM_Manager As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator28 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_SM_Sensitivity As System.Windows.Forms.ToolStripButton
    Private WithEvents btn_CopyCat As System.Windows.Forms.Button
    Private WithEvents btn_CopyICE As System.Windows.Forms.Button
    Private WithEvents sc_ResultGraphs As System.Windows.Forms.SplitContainer
    Private WithEvents lbl_GM_PopMK2 As System.Windows.Forms.Label
    Private WithEvents btn_GM_PopMK As System.Windows.Forms.Button
    Private WithEvents tsmi_FileExit As System.Windows.Forms.ToolStripMenuItem
#End Region ' Controls

    ''' <summary>
    ''' The progress bar moves in steps of 10 between stages, so the user sees movement while the
    ''' loaders run.
    ''' </summary>
    Private Sub SingleSpeciesForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The caller's cursor is saved before the wait cursor is set, so the Finally block can
        ' restore it even when a loader throws.
        Dim Cur As Cursor = Me.Cursor
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.IProgressBar_SetText("Loading")

            ' SD is replaced with a new StudbookData before the grids, the UI and any loader are
            ' set up.
            SD = New StudbookData
            ' This runs before every later call in this handler, so any of them that touches a
            ' grid's row index finds the grid's handle already created, even on pages not yet
            ' shown.
            CreateGridHandles(Me)
            LoadUIInit()
            Me.IProgressBar_Increment(10)

            RefreshScenarioLists()
            Me.IProgressBar_Increment(10)

            Dim Extracted As Boolean = False
            ' Only an exact "TRUE" from LoadSetup_EXTRACT counts as extracted. Any other return
            ' value takes the not-extracted path.
            If LoadSetup_EXTRACT() = "TRUE" Then
                Extracted = True
                '-----------------------------------------------------------------------------------------------------
                ' IP - DATA ENTRY TABS
                '-----------------------------------------------------------------------------------------------------
                LoadExtractedArrays()
                ' LoadExtractedArrays runs ahead of all the per-tab loaders below, and LoadResults
                ' runs after all of them.
                Me.IProgressBar_Increment(10)
                LoadStudbookExtraction()
                LoadLivingPopulation()
                Me.IProgressBar_Increment(10)
                LoadMaleFemaleData()
                LoadOffspring()
                LoadAgePyramid()
                LoadBirthSexRatio()
                Me.IProgressBar_Increment(10)
                LoadMainParameters()
                LoadTPS()
                LoadGeneticManagement()
                LoadImportExport()
                LoadCatastrophe()
                LoadInbreeding()
                Me.IProgressBar_Increment(10)
                LoadResults()
            End If
            ' On the extracted path the progress bar receives seven increments of 10, which is 70
            ' in total. On the not-extracted path it receives only three, which is 30.
            Me.IProgressBar_Increment(10)

            ' The saved flag picks the start page, so LoadSetup_EXTRACT is called only once.
            If Extracted Then
                ' Show that you are in Living Population
                tct_DataEntry_Navigate(Me.tsb_LivingPopulation)
            Else
                ' Show that you are in Studbook Extraction
                tct_DataEntry_Navigate(Me.tsb_StudbookExtraction)

                ' Display that you are SaveAs to save the Entity with a chosen name
                Me.tsmi_FileSave.Enabled = False
                ' Disable the Main ToolStrip
                Me.ts_Main.Enabled = False
                ' Disable the Data Entry toolstrip 
                Me.ts_DataEntry.Enabled = False
            End If

        Finally
            ' Clear the progress bar and return the cursor to Default
            Me.IProgressBar_Reset()
            ' This restores the saved cursor rather than Cursors.Default, so a cursor set before
            ' Load is kept.
            Me.Cursor = Cur
        End Try

    End Sub

    ''' <summary>
    ''' Mono's DataGrid refuses CurrentRowIndex until it has a handle, and grids on pages not yet
    ''' shown have none; the _Create routines set it, so every grid gets its handle first.
    ''' </summary>
    Private Shared Sub CreateGridHandles(ByVal ctl As Control)
        ' The walk is depth-first over the whole control tree. It descends into every container,
        ' such as panels and tab pages, because grids can sit at any depth.
        For Each c As Control In ctl.Controls
            ' Reading Handle forces the control's window handle to be created. The value in h is
            ' never used, because only that side effect matters. Non-grid controls are skipped but
            ' still searched for grids.
            If TypeOf c Is DataGrid Then Dim h As IntPtr = c.Handle
            CreateGridHandles(c)
        Next
    End Sub
End Class
