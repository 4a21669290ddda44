' Declares the form's control fields for the result-table tabs, the main menu and the tool strips,
' all as Private WithEvents. Because of WithEvents, any method of the class with a Handles clause
' naming one of these fields receives that control's events. If a field is assigned a new control,
' Visual Basic moves those handlers to the new instance. The fields only hold references, so they
' stay Nothing until something in the class creates and assigns the controls.
Imports System.Drawing.Printing
Partial Friend NotInheritable Class SingleSpeciesForm
    Inherits System.Windows.Forms.Form
    Implements IGraph, IProgressBar

#Region " Controls "

    ''' <summary>
    ''' Tab pages for the form's main sections, declared as fields so their events can be handled by
    ''' name.
    ''' </summary>
    Private WithEvents tpg_TPS As System.Windows.Forms.TabPage
    Private WithEvents tpg_GeneticManagement As System.Windows.Forms.TabPage
    Private WithEvents tpg_ImportExport As System.Windows.Forms.TabPage
    Private WithEvents tpg_Catastrophes As System.Windows.Forms.TabPage
    Private WithEvents tpg_Inbreeding As System.Windows.Forms.TabPage
    ''' <summary>
    ''' A rich text box and a button to clear it, declared next to each other, with a bottom panel.
    ''' </summary>
    Private WithEvents rtbx_Clipboard As System.Windows.Forms.RichTextBox
    Private WithEvents btn_ClearClipboard As System.Windows.Forms.Button
    Private WithEvents pnl_Bottom As System.Windows.Forms.Panel
    Private WithEvents tpg_ResultTables As System.Windows.Forms.TabPage
    Private WithEvents lbl_RG1 As System.Windows.Forms.Label
    ''' <summary>
    ''' A tab control and the four tab pages for the demographic and genetic summary and details
    ''' tables.
    ''' </summary>
    Private WithEvents tct_ResultTables As System.Windows.Forms.TabControl
    Private WithEvents tpg_DemSummary As System.Windows.Forms.TabPage
    Private WithEvents tpg_GenSummary As System.Windows.Forms.TabPage
    Private WithEvents tpg_DemDetails As System.Windows.Forms.TabPage
    Private WithEvents tpg_GenDetails As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Each DataGrid here is declared with a button whose name ends in CC and shares the grid's
    ''' stem, such as btn_DemSummaryCC with dg_DemSummary.
    ''' </summary>
    Private WithEvents btn_DemSummaryCC As System.Windows.Forms.Button
    Private WithEvents dg_DemSummary As System.Windows.Forms.DataGrid
    Private WithEvents btn_GenSummaryCC As System.Windows.Forms.Button
    Private WithEvents dg_GenSummary As System.Windows.Forms.DataGrid
    Private WithEvents btn_DemDetailsCC As System.Windows.Forms.Button
    Private WithEvents dg_DemDetails As System.Windows.Forms.DataGrid
    Private WithEvents btn_GenDetailsCC As System.Windows.Forms.Button
    Private WithEvents dg_GenDetails As System.Windows.Forms.DataGrid
    ''' <summary>
    ''' Risk and resilience results follow the same grid-and-CC-button pairing. Their label fields
    ''' have no matching grid.
    ''' </summary>
    Private WithEvents tpg_ComparativeRiskResults As System.Windows.Forms.TabPage
    Private WithEvents tpg_RiskResults As System.Windows.Forms.TabPage
    Private WithEvents dg_RiskResults As System.Windows.Forms.DataGrid
    Private WithEvents btn_RiskResultsCC As System.Windows.Forms.Button
    Private WithEvents lbl_OverallRisk As System.Windows.Forms.Label
    Private WithEvents tpg_ResilienceResults As System.Windows.Forms.TabPage
    Private WithEvents btn_CRRCC As System.Windows.Forms.Button
    Private WithEvents dg_CRR As System.Windows.Forms.DataGrid
    Private WithEvents btn_ResilienceResultsCC As System.Windows.Forms.Button
    Private WithEvents dg_ResilienceResults As System.Windows.Forms.DataGrid
    ''' <summary>
    ''' Forward and back buttons, declared as a pair with the same APG suffix.
    ''' </summary>
    Private WithEvents btn_ForwardAPG As System.Windows.Forms.Button
    Private WithEvents btn_BackAPG As System.Windows.Forms.Button
    Private WithEvents lbl_ICE_ICE As System.Windows.Forms.Label
    ''' <summary>
    ''' GradientPanel comes from the Syncfusion Windows Forms tools library, so these two fields
    ''' depend on that assembly, unlike the standard Windows Forms fields around them.
    ''' </summary>
    Private WithEvents pnl_AW As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents pnl_MW As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents lbl_AW1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Two combo boxes, for mortality and fecundity institutions, each declared among numbered
    ''' labels.
    ''' </summary>
    Private WithEvents cmbx_MortInstitution As System.Windows.Forms.ComboBox
    Private WithEvents lbl_MW10 As System.Windows.Forms.Label
    Private WithEvents cmbx_FecInstitution As System.Windows.Forms.ComboBox
    Private WithEvents lbl_FW2 As System.Windows.Forms.Label
    Private WithEvents lbl_FW10 As System.Windows.Forms.Label
    Private WithEvents lbl_AW2 As System.Windows.Forms.Label
    Private WithEvents lbl_StudbookName As System.Windows.Forms.Label
    Private WithEvents lbl_GM0 As System.Windows.Forms.Label
    ''' <summary>
    ''' Two text boxes and a button sharing the BSR prefix of the first text box.
    ''' </summary>
    Private WithEvents tbx_BSRHelp As System.Windows.Forms.TextBox
    Private WithEvents tbx_GMInfo As System.Windows.Forms.TextBox
    Private WithEvents btn_BSRCC As System.Windows.Forms.Button
    ''' <summary>
    ''' The main menu strip and its items, declared as flat fields: File and Help, Create, Open and
    ''' Save, and About and Manual.
    ''' </summary>
    Private WithEvents ms_Main As System.Windows.Forms.MenuStrip
    Private WithEvents tsmi_File As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsmi_Help As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsmi_FileCreate As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsmi_FileOpen As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsmi_FileSave As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsmi_HelpAbout As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsmi_HelpManual As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The main tool strip's buttons alternate with numbered separators, whose numbering runs on
    ''' through the later tool strips.
    ''' </summary>
    Private WithEvents ts_Main As System.Windows.Forms.ToolStrip
    Private WithEvents tsb_Save As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_DataEntry As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_Run As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_Results As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_Clipboard As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_ScenarioManager As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A second tool strip, with buttons alternating with separators six to eight.
    ''' </summary>
    Private WithEvents ts_DataEntry As System.Windows.Forms.ToolStrip
    Private WithEvents tsb_StudbookExtraction As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_LivingPopulation As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_DataTables As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_ModelParameters As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A third tool strip with two buttons, for IDs with known ages and IDs with unknown ages,
    ''' split by separator nine.
    ''' </summary>
    Private WithEvents ts_LivingPopulation As System.Windows.Forms.ToolStrip
    Private WithEvents tsb_IdsWithKnownAges As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_IdsWithUnknownAges As System.Windows.Forms.ToolStripButton

#End Region

End Class
