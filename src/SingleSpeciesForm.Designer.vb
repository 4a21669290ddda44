Partial Friend NotInheritable Class SingleSpeciesForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tct_Main = New System.Windows.Forms.TabControl()
        Me.pnl_Bottom = New System.Windows.Forms.Panel()
        Me.pbar_Main = New Syncfusion.Windows.Forms.Tools.ProgressBarAdv()
        Me.ts_Main = New System.Windows.Forms.ToolStrip()
        Me.tsb_Save = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_DataEntry = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_Run = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_Results = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_Clipboard = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_ScenarioManager = New System.Windows.Forms.ToolStripButton()
        Me.ms_Main = New System.Windows.Forms.MenuStrip()
        Me.tsmi_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi_FileCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi_FileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi_FileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi_FileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi_HelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi_HelpManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbx_Help = New System.Windows.Forms.TextBox()
        Me.tbx_Notes = New System.Windows.Forms.TextBox()
        Me.btn_SaveNotes = New System.Windows.Forms.Button()
        Me.tpg_DataEntry = New System.Windows.Forms.TabPage()
        Me.tpg_Run = New System.Windows.Forms.TabPage()
        Me.tpg_Results = New System.Windows.Forms.TabPage()
        Me.tpg_Clipboard = New System.Windows.Forms.TabPage()
        Me.tpg_ScenarioManager = New System.Windows.Forms.TabPage()
        Me.tct_DataEntry = New System.Windows.Forms.TabControl()
        Me.ts_DataEntry = New System.Windows.Forms.ToolStrip()
        Me.tsb_StudbookExtraction = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_LivingPopulation = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_DataTables = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_ModelParameters = New System.Windows.Forms.ToolStripButton()
        Me.tpg_Load = New System.Windows.Forms.TabPage()
        Me.tpg_StudbookExtraction = New System.Windows.Forms.TabPage()
        Me.tpg_LivingPopulation = New System.Windows.Forms.TabPage()
        Me.tpg_DataTables = New System.Windows.Forms.TabPage()
        Me.tpg_ModelParameters = New System.Windows.Forms.TabPage()
        Me.pnl_Load = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lbl_Load = New System.Windows.Forms.Label()
        Me.pnl_FW = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lbl_FW1 = New System.Windows.Forms.Label()
        Me.lbl_FW2 = New System.Windows.Forms.Label()
        Me.lbl_FW3 = New System.Windows.Forms.Label()
        Me.tbx_FecStartDateMo = New System.Windows.Forms.TextBox()
        Me.lbl_FW4 = New System.Windows.Forms.Label()
        Me.tbx_FecStartDateDay = New System.Windows.Forms.TextBox()
        Me.lbl_FW5 = New System.Windows.Forms.Label()
        Me.tbx_FecStartDateYear = New System.Windows.Forms.TextBox()
        Me.lbl_FW6 = New System.Windows.Forms.Label()
        Me.lbl_FW7 = New System.Windows.Forms.Label()
        Me.tbx_FecEndDateMo = New System.Windows.Forms.TextBox()
        Me.lbl_FW8 = New System.Windows.Forms.Label()
        Me.tbx_FecEndDateDay = New System.Windows.Forms.TextBox()
        Me.lbl_FW9 = New System.Windows.Forms.Label()
        Me.tbx_FecEndDateYear = New System.Windows.Forms.TextBox()
        Me.lbl_FW10 = New System.Windows.Forms.Label()
        Me.cmbx_FecInstitution = New System.Windows.Forms.ComboBox()
        Me.pnl_MW = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lbl_MW1 = New System.Windows.Forms.Label()
        Me.lbl_MW2 = New System.Windows.Forms.Label()
        Me.lbl_MW3 = New System.Windows.Forms.Label()
        Me.tbx_MortStartDateMo = New System.Windows.Forms.TextBox()
        Me.lbl_MW4 = New System.Windows.Forms.Label()
        Me.tbx_MortStartDateDay = New System.Windows.Forms.TextBox()
        Me.lbl_MW5 = New System.Windows.Forms.Label()
        Me.tbx_MortStartDateYear = New System.Windows.Forms.TextBox()
        Me.lbl_MW6 = New System.Windows.Forms.Label()
        Me.lbl_MW7 = New System.Windows.Forms.Label()
        Me.tbx_MortEndDateMonth = New System.Windows.Forms.TextBox()
        Me.lbl_MW8 = New System.Windows.Forms.Label()
        Me.tbx_MortEndDateDay = New System.Windows.Forms.TextBox()
        Me.lbl_MW9 = New System.Windows.Forms.Label()
        Me.tbx_MortEndDateYear = New System.Windows.Forms.TextBox()
        Me.lbl_MW10 = New System.Windows.Forms.Label()
        Me.cmbx_MortInstitution = New System.Windows.Forms.ComboBox()
        Me.pnl_AW = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lbl_AW1 = New System.Windows.Forms.Label()
        Me.lbl_AW2 = New System.Windows.Forms.Label()
        Me.lbl_AW3 = New System.Windows.Forms.Label()
        Me.tbx_AnalysisDateMo = New System.Windows.Forms.TextBox()
        Me.lbl_AW4 = New System.Windows.Forms.Label()
        Me.tbx_AnalysisDateDay = New System.Windows.Forms.TextBox()
        Me.lbl_AW5 = New System.Windows.Forms.Label()
        Me.tbx_AnalysisDateYear = New System.Windows.Forms.TextBox()
        Me.lbl_AW6 = New System.Windows.Forms.Label()
        Me.cmbx_AnalysisInstitution = New System.Windows.Forms.ComboBox()
        Me.lbl_StudbookName = New System.Windows.Forms.Label()
        Me.btn_Extract = New System.Windows.Forms.Button()
        Me.btn_ExtractCC = New System.Windows.Forms.Button()
        Me.tct_LivingPopulation = New System.Windows.Forms.TabControl()
        Me.ts_LivingPopulation = New System.Windows.Forms.ToolStrip()
        Me.tsb_IdsWithKnownAges = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_IdsWithUnknownAges = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_IdsWithUnknownSex = New System.Windows.Forms.ToolStripButton()
        Me.tpg_IdsWithKnownAges = New System.Windows.Forms.TabPage()
        Me.tpg_IdsWithUnknownAges = New System.Windows.Forms.TabPage()
        Me.tpg_IdsWithUnknownSex = New System.Windows.Forms.TabPage()
        Me.lbl_Included = New System.Windows.Forms.Label()
        Me.dg_Included = New System.Windows.Forms.DataGrid()
        Me.btn_CopyToExcluded = New System.Windows.Forms.Button()
        Me.btn_CopyToIncluded = New System.Windows.Forms.Button()
        Me.lbl_Excluded = New System.Windows.Forms.Label()
        Me.dg_Excluded = New System.Windows.Forms.DataGrid()
        Me.btn_IncludedCC = New System.Windows.Forms.Button()
        Me.btn_ExcludedCC = New System.Windows.Forms.Button()
        Me.lbl_IWUA1 = New System.Windows.Forms.Label()
        Me.dg_UnknownAge = New System.Windows.Forms.DataGrid()
        Me.lbl_IWUA2 = New System.Windows.Forms.Label()
        Me.tbx_Years = New System.Windows.Forms.TextBox()
        Me.btn_ApplyYears = New System.Windows.Forms.Button()
        Me.btn_UnknownAgeCC = New System.Windows.Forms.Button()
        Me.dg_UnknownSex = New System.Windows.Forms.DataGrid()
        Me.btn_RandomSex = New System.Windows.Forms.Button()
        Me.btn_UnknownSexCC = New System.Windows.Forms.Button()
        Me.tct_DataTables = New System.Windows.Forms.TabControl()
        Me.ts_DataTables = New System.Windows.Forms.ToolStrip()
        Me.tsb_MaleDataTables = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_FemaleDataTables = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_Offspring = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_AgePyramid = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_BirthSexRatio = New System.Windows.Forms.ToolStripButton()
        Me.tpg_MaleDataTables = New System.Windows.Forms.TabPage()
        Me.tpg_FemaleDataTables = New System.Windows.Forms.TabPage()
        Me.tpg_Offspring = New System.Windows.Forms.TabPage()
        Me.tpg_AgePyramid = New System.Windows.Forms.TabPage()
        Me.tpg_BirthSexRatio = New System.Windows.Forms.TabPage()
        Me.pnl_MaleDataTables = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lbl_MaleAC = New System.Windows.Forms.Label()
        Me.lbl_MDT1 = New System.Windows.Forms.Label()
        Me.tbx_MaleAC = New System.Windows.Forms.TextBox()
        Me.btn_AdjustMaleAC = New System.Windows.Forms.Button()
        Me.lbl_ActualMaleData = New System.Windows.Forms.Label()
        Me.dg_ActualMaleData = New System.Windows.Forms.DataGrid()
        Me.lbl_ModelMaleData = New System.Windows.Forms.Label()
        Me.dg_ModelMaleData = New System.Windows.Forms.DataGrid()
        Me.btn_ActualMaleDataCC = New System.Windows.Forms.Button()
        Me.btn_CopyActualMaleData = New System.Windows.Forms.Button()
        Me.btn_ModelMaleDataCC = New System.Windows.Forms.Button()
        Me.pnl_FemaleDataTables = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lbl_FemaleAC = New System.Windows.Forms.Label()
        Me.lbl_FDT1 = New System.Windows.Forms.Label()
        Me.tbx_FemaleAC = New System.Windows.Forms.TextBox()
        Me.btn_AdjustFemaleAC = New System.Windows.Forms.Button()
        Me.lbl_ActualFemaleData = New System.Windows.Forms.Label()
        Me.dg_ActualFemaleData = New System.Windows.Forms.DataGrid()
        Me.lbl_ModelFemaleData = New System.Windows.Forms.Label()
        Me.dg_ModelFemaleData = New System.Windows.Forms.DataGrid()
        Me.btn_ActualFemaleDataCC = New System.Windows.Forms.Button()
        Me.btn_CopyActualFemaleData = New System.Windows.Forms.Button()
        Me.btn_ModelFemaleDataCC = New System.Windows.Forms.Button()
        Me.pnl_Offspring = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lbl_ActualOffspring = New System.Windows.Forms.Label()
        Me.dg_ActualOffspring = New System.Windows.Forms.DataGrid()
        Me.btn_ActualOffspringCC = New System.Windows.Forms.Button()
        Me.btn_CopyActualOffspring = New System.Windows.Forms.Button()
        Me.btn_GraphActualOffspring = New System.Windows.Forms.Button()
        Me.lbl_ModelOffspring = New System.Windows.Forms.Label()
        Me.dg_ModelOffspring = New System.Windows.Forms.DataGrid()
        Me.btn_ModelOffspringCC = New System.Windows.Forms.Button()
        Me.btn_GraphModelOffspring = New System.Windows.Forms.Button()
        Me.lbl_ANO1 = New System.Windows.Forms.Label()
        Me.tbx_OffspringEntries = New System.Windows.Forms.TextBox()
        Me.btn_OffspringTableCreate = New System.Windows.Forms.Button()
        Me.btn_OffspringEntriesAdd = New System.Windows.Forms.Button()
        Me.ch_Offspring = New SoftwareFX.ChartFX.Chart()
        Me.btn_OffspringCC = New System.Windows.Forms.Button()
        Me.dg_AgePyramid = New System.Windows.Forms.DataGrid()
        Me.tbx_AgePyramid = New System.Windows.Forms.TextBox()
        Me.btn_AgePyramidGridCC = New System.Windows.Forms.Button()
        Me.ch_AgePyramid = New SoftwareFX.ChartFX.Chart()
        Me.btn_AgePyramidChartCC = New System.Windows.Forms.Button()
        Me.lbl_BSR1 = New System.Windows.Forms.Label()
        Me.tbx_ActualBSR = New System.Windows.Forms.TextBox()
        Me.dg_ActualBSR = New System.Windows.Forms.DataGrid()
        Me.btn_BSRCC = New System.Windows.Forms.Button()
        Me.lbl_BSR2 = New System.Windows.Forms.Label()
        Me.tbx_ChiSquare = New System.Windows.Forms.TextBox()
        Me.lbl_BSR3 = New System.Windows.Forms.Label()
        Me.tbx_ModelBSR = New System.Windows.Forms.TextBox()
        Me.tbx_BSRHelp = New System.Windows.Forms.TextBox()
        Me.tct_ModelParameters = New System.Windows.Forms.TabControl()
        Me.ts_ModelParameters = New System.Windows.Forms.ToolStrip()
        Me.tsb_MainParameters = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_TPS = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_GeneticManagement = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_ImportExport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_Catastrophes = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_Inbreeding = New System.Windows.Forms.ToolStripButton()
        Me.tpg_MainParameters = New System.Windows.Forms.TabPage()
        Me.tpg_TPS = New System.Windows.Forms.TabPage()
        Me.tpg_GeneticManagement = New System.Windows.Forms.TabPage()
        Me.tpg_ImportExport = New System.Windows.Forms.TabPage()
        Me.tpg_Catastrophes = New System.Windows.Forms.TabPage()
        Me.tpg_Inbreeding = New System.Windows.Forms.TabPage()
        Me.pnl_MainParameters = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lbl_SpeciesBiology = New System.Windows.Forms.Label()
        Me.dg_SpeciesBiology = New System.Windows.Forms.DataGrid()
        Me.lbl_ModelSettings = New System.Windows.Forms.Label()
        Me.dg_ModelSettings = New System.Windows.Forms.DataGrid()
        Me.lbl_ModelOptions = New System.Windows.Forms.Label()
        Me.lbl_MO1 = New System.Windows.Forms.Label()
        Me.btn_MO_Genetics = New System.Windows.Forms.Button()
        Me.lbl_MO2 = New System.Windows.Forms.Label()
        Me.btn_MO_AP = New System.Windows.Forms.Button()
        Me.lbl_MO3 = New System.Windows.Forms.Label()
        Me.btn_MO_Stdev = New System.Windows.Forms.Button()
        Me.lbl_MO4 = New System.Windows.Forms.Label()
        Me.btn_MO_TPS = New System.Windows.Forms.Button()
        Me.lbl_MO5 = New System.Windows.Forms.Label()
        Me.btn_MO_GM = New System.Windows.Forms.Button()
        Me.lbl_MO6 = New System.Windows.Forms.Label()
        Me.btn_MO_IE = New System.Windows.Forms.Button()
        Me.lbl_MO7 = New System.Windows.Forms.Label()
        Me.btn_MO_Cat = New System.Windows.Forms.Button()
        Me.lbl_MO8 = New System.Windows.Forms.Label()
        Me.btn_MO_ICE = New System.Windows.Forms.Button()
        Me.btn_MainParametersCC = New System.Windows.Forms.Button()
        Me.pnl_TPS = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lbl_TPS1 = New System.Windows.Forms.Label()
        Me.btn_TPSYes = New System.Windows.Forms.Button()
        Me.btn_TPSNo = New System.Windows.Forms.Button()
        Me.lbl_TPS2 = New System.Windows.Forms.Label()
        Me.tbx_TPS = New System.Windows.Forms.TextBox()
        Me.lbl_TPS3 = New System.Windows.Forms.Label()
        Me.rbtn_TPSHard = New System.Windows.Forms.RadioButton()
        Me.rbtn_TPSYears = New System.Windows.Forms.RadioButton()
        Me.tbx_TPSYears = New System.Windows.Forms.TextBox()
        Me.lbl_TPSYears = New System.Windows.Forms.Label()
        Me.rbtn_TPSBirths = New System.Windows.Forms.RadioButton()
        Me.tbx_TPSBirths = New System.Windows.Forms.TextBox()
        Me.lbl_TPSBirths = New System.Windows.Forms.Label()
        Me.lbl_TPS4 = New System.Windows.Forms.Label()
        Me.tbx_TPSBasis = New System.Windows.Forms.TextBox()
        Me.btn_TPSCC = New System.Windows.Forms.Button()
        Me.pnl_GeneticManagement = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lbl_GM1 = New System.Windows.Forms.Label()
        Me.btn_GMYes = New System.Windows.Forms.Button()
        Me.btn_GMNo = New System.Windows.Forms.Button()
        Me.lbl_GM0 = New System.Windows.Forms.Label()
        Me.lbl_GM_PopMK = New System.Windows.Forms.Label()
        Me.lbl_GM_PopGD = New System.Windows.Forms.Label()
        Me.lbl_GM_PopKI = New System.Windows.Forms.Label()
        Me.lbl_GM_PopICE = New System.Windows.Forms.Label()
        Me.tbx_GMInfo = New System.Windows.Forms.TextBox()
        Me.lbl_GM_MK = New System.Windows.Forms.Label()
        Me.btn_GM_MK = New System.Windows.Forms.Button()
        Me.lbl_GM_KI = New System.Windows.Forms.Label()
        Me.tbx_GM_KI = New System.Windows.Forms.TextBox()
        Me.btn_GM_KI = New System.Windows.Forms.Button()
        Me.lbl_GM_ICE = New System.Windows.Forms.Label()
        Me.tbx_GM_ICE = New System.Windows.Forms.TextBox()
        Me.btn_GM_ICE = New System.Windows.Forms.Button()
        Me.lbl_GM_PopMK2 = New System.Windows.Forms.Label()
        Me.btn_GM_PopMK = New System.Windows.Forms.Button()
        Me.btn_GeneticManagementCC = New System.Windows.Forms.Button()
        Me.pnl_ImportExport = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lbl_IE1 = New System.Windows.Forms.Label()
        Me.btn_IEYes = New System.Windows.Forms.Button()
        Me.btn_IENo = New System.Windows.Forms.Button()
        Me.btn_AddIE = New System.Windows.Forms.Button()
        Me.btn_CopyIE = New System.Windows.Forms.Button()
        Me.btn_RemoveIE = New System.Windows.Forms.Button()
        Me.btn_ClearIE = New System.Windows.Forms.Button()
        Me.dg_ImportExport = New System.Windows.Forms.DataGrid()
        Me.btn_ImportExportCC = New System.Windows.Forms.Button()
        Me.pnl_Catastrophes = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lbl_Cat1 = New System.Windows.Forms.Label()
        Me.btn_CatYes = New System.Windows.Forms.Button()
        Me.btn_CatNo = New System.Windows.Forms.Button()
        Me.btn_AddCat = New System.Windows.Forms.Button()
        Me.btn_CopyCat = New System.Windows.Forms.Button()
        Me.btn_RemoveCat = New System.Windows.Forms.Button()
        Me.btn_ClearCat = New System.Windows.Forms.Button()
        Me.btn_InitialCat = New System.Windows.Forms.Button()
        Me.dg_Catastrophes = New System.Windows.Forms.DataGrid()
        Me.btn_CatastrophesCC = New System.Windows.Forms.Button()
        Me.pnl_Inbreeding = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lbl_ICE1 = New System.Windows.Forms.Label()
        Me.btn_ICEYes = New System.Windows.Forms.Button()
        Me.btn_ICENo = New System.Windows.Forms.Button()
        Me.lbl_ICE_ICE = New System.Windows.Forms.Label()
        Me.btn_AddICE = New System.Windows.Forms.Button()
        Me.btn_CopyICE = New System.Windows.Forms.Button()
        Me.btn_RemoveICE = New System.Windows.Forms.Button()
        Me.btn_ClearICE = New System.Windows.Forms.Button()
        Me.btn_InitialICE = New System.Windows.Forms.Button()
        Me.dg_Inbreeding = New System.Windows.Forms.DataGrid()
        Me.btn_InbreedingCC = New System.Windows.Forms.Button()
        Me.pnl_Run = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lbl_Run = New System.Windows.Forms.Label()
        Me.btn_RunDeterministic = New System.Windows.Forms.Button()
        Me.btn_RunStochastic = New System.Windows.Forms.Button()
        Me.btn_RunRisk = New System.Windows.Forms.Button()
        Me.btn_RunResilience = New System.Windows.Forms.Button()
        Me.btn_RunAll = New System.Windows.Forms.Button()
        Me.ch_Run = New SoftwareFX.ChartFX.Chart()
        Me.tct_Results = New System.Windows.Forms.TabControl()
        Me.ts_Results = New System.Windows.Forms.ToolStrip()
        Me.tsb_ResultGraphs = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_ResultTables = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_RiskResults = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_ComparativeRiskResults = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_ResilienceResults = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_AgePyramidGraphs = New System.Windows.Forms.ToolStripButton()
        Me.tpg_ResultGraphs = New System.Windows.Forms.TabPage()
        Me.tpg_ResultTables = New System.Windows.Forms.TabPage()
        Me.tpg_RiskResults = New System.Windows.Forms.TabPage()
        Me.tpg_ComparativeRiskResults = New System.Windows.Forms.TabPage()
        Me.tpg_ResilienceResults = New System.Windows.Forms.TabPage()
        Me.tpg_AgePyramidGraphs = New System.Windows.Forms.TabPage()
        Me.ch_ResultGraph = New SoftwareFX.ChartFX.Chart()
        Me.tbx_XMOD = New System.Windows.Forms.TextBox()
        Me.btn_XAxisMod = New System.Windows.Forms.Button()
        Me.tbx_YMOD = New System.Windows.Forms.TextBox()
        Me.btn_YAxisMod = New System.Windows.Forms.Button()
        Me.btn_ClearGraph = New System.Windows.Forms.Button()
        Me.btn_ResultGraphCC = New System.Windows.Forms.Button()
        Me.sc_ResultGraphs = New System.Windows.Forms.SplitContainer()
        Me.clbx_GraphScenSelect = New System.Windows.Forms.CheckedListBox()
        Me.lbl_RG1 = New System.Windows.Forms.Label()
        Me.tct_ResultTables = New System.Windows.Forms.TabControl()
        Me.ts_ResultTables = New System.Windows.Forms.ToolStrip()
        Me.tsb_DemSummary = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_GenSummary = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_DemDetails = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_GenDetails = New System.Windows.Forms.ToolStripButton()
        Me.tpg_DemSummary = New System.Windows.Forms.TabPage()
        Me.dg_DemSummary = New System.Windows.Forms.DataGrid()
        Me.btn_DemSummaryCC = New System.Windows.Forms.Button()
        Me.tpg_GenSummary = New System.Windows.Forms.TabPage()
        Me.dg_GenSummary = New System.Windows.Forms.DataGrid()
        Me.btn_GenSummaryCC = New System.Windows.Forms.Button()
        Me.tpg_DemDetails = New System.Windows.Forms.TabPage()
        Me.dg_DemDetails = New System.Windows.Forms.DataGrid()
        Me.btn_DemDetailsCC = New System.Windows.Forms.Button()
        Me.tpg_GenDetails = New System.Windows.Forms.TabPage()
        Me.dg_GenDetails = New System.Windows.Forms.DataGrid()
        Me.btn_GenDetailsCC = New System.Windows.Forms.Button()
        Me.lbl_OverallRisk = New System.Windows.Forms.Label()
        Me.dg_RiskResults = New System.Windows.Forms.DataGrid()
        Me.btn_RiskResultsCC = New System.Windows.Forms.Button()
        Me.dg_CRR = New System.Windows.Forms.DataGrid()
        Me.btn_CRRCC = New System.Windows.Forms.Button()
        Me.dg_ResilienceResults = New System.Windows.Forms.DataGrid()
        Me.btn_ResilienceResultsCC = New System.Windows.Forms.Button()
        Me.lbl_APG1 = New System.Windows.Forms.Label()
        Me.cmbx_APGScenSelect = New System.Windows.Forms.ComboBox()
        Me.lbl_APG2 = New System.Windows.Forms.Label()
        Me.tbx_InputYearAPG = New System.Windows.Forms.TextBox()
        Me.btn_InputYearAPG = New System.Windows.Forms.Button()
        Me.btn_BackAPG = New System.Windows.Forms.Button()
        Me.btn_ForwardAPG = New System.Windows.Forms.Button()
        Me.dg_AgePyramidGraph = New System.Windows.Forms.DataGrid()
        Me.tbx_AgePyramidGraph = New System.Windows.Forms.TextBox()
        Me.btn_AgePyramidGraphGridCC = New System.Windows.Forms.Button()
        Me.lbl_APGChart = New System.Windows.Forms.Label()
        Me.ch_AgePyramidGraph = New SoftwareFX.ChartFX.Chart()
        Me.btn_AgePyramidGraphChartCC = New System.Windows.Forms.Button()
        Me.rtbx_Clipboard = New System.Windows.Forms.RichTextBox()
        Me.btn_ClearClipboard = New System.Windows.Forms.Button()
        Me.tct_ScenarioManager = New System.Windows.Forms.TabControl()
        Me.ts_ScenarioManager = New System.Windows.Forms.ToolStrip()
        Me.tsb_SM_Manager = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_SM_Sensitivity = New System.Windows.Forms.ToolStripButton()
        Me.tpg_SM_Manager = New System.Windows.Forms.TabPage()
        Me.tpg_SM_Sensitivity = New System.Windows.Forms.TabPage()
        Me.pnl_SM_Manager = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lbl_SM1 = New System.Windows.Forms.Label()
        Me.dg_ScenarioManager = New System.Windows.Forms.DataGrid()
        Me.btn_LoadScenario = New System.Windows.Forms.Button()
        Me.btn_CreateScenario = New System.Windows.Forms.Button()
        Me.btn_RenameScenario = New System.Windows.Forms.Button()
        Me.btn_DeleteScenarios = New System.Windows.Forms.Button()
        Me.btn_ChooseBaseline = New System.Windows.Forms.Button()
        Me.btn_SaveDescriptions = New System.Windows.Forms.Button()
        Me.lbl_SM2 = New System.Windows.Forms.Label()
        Me.cbx_Deterministic = New System.Windows.Forms.CheckBox()
        Me.cbx_Stochastic = New System.Windows.Forms.CheckBox()
        Me.cbx_Risk = New System.Windows.Forms.CheckBox()
        Me.cbx_Resilience = New System.Windows.Forms.CheckBox()
        Me.btn_RunScenarios = New System.Windows.Forms.Button()
        Me.btn_ScenarioManagerCC = New System.Windows.Forms.Button()
        Me.pnl_SM_Sensitivity = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lbl_SA1 = New System.Windows.Forms.Label()
        Me.cmbx_CreateSA = New System.Windows.Forms.ComboBox()
        Me.btn_CreateSA = New System.Windows.Forms.Button()
        Me.lbl_SA4 = New System.Windows.Forms.Label()
        Me.tbx_CreateSA = New System.Windows.Forms.TextBox()
        Me.dg_SA_Options = New System.Windows.Forms.DataGrid()
        Me.lbl_SA2 = New System.Windows.Forms.Label()
        Me.btn_SA_Preview = New System.Windows.Forms.Button()
        Me.dg_SA_Preview = New System.Windows.Forms.DataGrid()
        Me.lbl_SA3 = New System.Windows.Forms.Label()
        Me.btn_SA_Generate = New System.Windows.Forms.Button()
        Me.ofd_Extraction = New System.Windows.Forms.OpenFileDialog()
        Me.tct_Main.SuspendLayout()
        Me.pnl_Bottom.SuspendLayout()
        Me.ts_Main.SuspendLayout()
        Me.ms_Main.SuspendLayout()
        Me.tpg_DataEntry.SuspendLayout()
        Me.tpg_Run.SuspendLayout()
        Me.tpg_Results.SuspendLayout()
        Me.tpg_Clipboard.SuspendLayout()
        Me.tpg_ScenarioManager.SuspendLayout()
        Me.tct_DataEntry.SuspendLayout()
        Me.ts_DataEntry.SuspendLayout()
        Me.tpg_Load.SuspendLayout()
        Me.tpg_StudbookExtraction.SuspendLayout()
        Me.tpg_LivingPopulation.SuspendLayout()
        Me.tpg_DataTables.SuspendLayout()
        Me.tpg_ModelParameters.SuspendLayout()
        Me.pnl_Load.SuspendLayout()
        Me.pnl_FW.SuspendLayout()
        Me.pnl_MW.SuspendLayout()
        Me.pnl_AW.SuspendLayout()
        Me.tct_LivingPopulation.SuspendLayout()
        Me.ts_LivingPopulation.SuspendLayout()
        Me.tpg_IdsWithKnownAges.SuspendLayout()
        Me.tpg_IdsWithUnknownAges.SuspendLayout()
        Me.tpg_IdsWithUnknownSex.SuspendLayout()
        Me.tct_DataTables.SuspendLayout()
        Me.ts_DataTables.SuspendLayout()
        Me.tpg_MaleDataTables.SuspendLayout()
        Me.tpg_FemaleDataTables.SuspendLayout()
        Me.tpg_Offspring.SuspendLayout()
        Me.tpg_AgePyramid.SuspendLayout()
        Me.tpg_BirthSexRatio.SuspendLayout()
        Me.pnl_MaleDataTables.SuspendLayout()
        Me.pnl_FemaleDataTables.SuspendLayout()
        Me.pnl_Offspring.SuspendLayout()
        Me.tct_ModelParameters.SuspendLayout()
        Me.ts_ModelParameters.SuspendLayout()
        Me.tpg_MainParameters.SuspendLayout()
        Me.tpg_TPS.SuspendLayout()
        Me.tpg_GeneticManagement.SuspendLayout()
        Me.tpg_ImportExport.SuspendLayout()
        Me.tpg_Catastrophes.SuspendLayout()
        Me.tpg_Inbreeding.SuspendLayout()
        Me.pnl_MainParameters.SuspendLayout()
        Me.pnl_TPS.SuspendLayout()
        Me.pnl_GeneticManagement.SuspendLayout()
        Me.pnl_ImportExport.SuspendLayout()
        Me.pnl_Catastrophes.SuspendLayout()
        Me.pnl_Inbreeding.SuspendLayout()
        Me.pnl_Run.SuspendLayout()
        Me.tct_Results.SuspendLayout()
        Me.ts_Results.SuspendLayout()
        Me.tpg_ResultGraphs.SuspendLayout()
        Me.tpg_ResultTables.SuspendLayout()
        Me.tpg_RiskResults.SuspendLayout()
        Me.tpg_ComparativeRiskResults.SuspendLayout()
        Me.tpg_ResilienceResults.SuspendLayout()
        Me.tpg_AgePyramidGraphs.SuspendLayout()
        Me.sc_ResultGraphs.SuspendLayout()
        Me.tct_ResultTables.SuspendLayout()
        Me.ts_ResultTables.SuspendLayout()
        Me.tpg_DemSummary.SuspendLayout()
        Me.tpg_GenSummary.SuspendLayout()
        Me.tpg_DemDetails.SuspendLayout()
        Me.tpg_GenDetails.SuspendLayout()
        Me.tct_ScenarioManager.SuspendLayout()
        Me.ts_ScenarioManager.SuspendLayout()
        Me.tpg_SM_Manager.SuspendLayout()
        Me.tpg_SM_Sensitivity.SuspendLayout()
        Me.pnl_SM_Manager.SuspendLayout()
        Me.pnl_SM_Sensitivity.SuspendLayout()
        Me.SuspendLayout()
        '
        'tct_Main
        '
        Me.tct_Main.Controls.Add(Me.tpg_DataEntry)
        Me.tct_Main.Controls.Add(Me.tpg_Run)
        Me.tct_Main.Controls.Add(Me.tpg_Results)
        Me.tct_Main.Controls.Add(Me.tpg_Clipboard)
        Me.tct_Main.Controls.Add(Me.tpg_ScenarioManager)
        Me.tct_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tct_Main.ItemSize = New System.Drawing.Size(1, 1)
        Me.tct_Main.Location = New System.Drawing.Point(0, 49)
        Me.tct_Main.Name = "tct_Main"
        Me.tct_Main.Size = New System.Drawing.Size(992, 541)
        Me.tct_Main.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tct_Main.TabIndex = 0
        Me.tct_Main.TabStop = False
        '
        'pnl_Bottom
        '
        Me.pnl_Bottom.Controls.Add(Me.tbx_Help)
        Me.pnl_Bottom.Controls.Add(Me.tbx_Notes)
        Me.pnl_Bottom.Controls.Add(Me.btn_SaveNotes)
        Me.pnl_Bottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl_Bottom.Location = New System.Drawing.Point(0, 590)
        Me.pnl_Bottom.Name = "pnl_Bottom"
        Me.pnl_Bottom.Size = New System.Drawing.Size(992, 110)
        Me.pnl_Bottom.TabIndex = 1
        '
        'pbar_Main
        '
        Me.pbar_Main.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbar_Main.Location = New System.Drawing.Point(0, 700)
        Me.pbar_Main.Name = "pbar_Main"
        Me.pbar_Main.Size = New System.Drawing.Size(992, 20)
        Me.pbar_Main.Step = 1
        Me.pbar_Main.TabIndex = 2
        Me.pbar_Main.TabStop = False
        Me.pbar_Main.TextStyle = Syncfusion.Windows.Forms.Tools.ProgressBarTextStyles.Custom
        Me.pbar_Main.Value = 0
        '
        'ts_Main
        '
        Me.ts_Main.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsb_Save, Me.ToolStripSeparator1, Me.tsb_DataEntry, Me.ToolStripSeparator2, Me.tsb_Run, Me.ToolStripSeparator3, Me.tsb_Results, Me.ToolStripSeparator4, Me.tsb_Clipboard, Me.ToolStripSeparator5, Me.tsb_ScenarioManager})
        Me.ts_Main.Location = New System.Drawing.Point(0, 24)
        Me.ts_Main.Name = "ts_Main"
        Me.ts_Main.Size = New System.Drawing.Size(992, 25)
        Me.ts_Main.TabIndex = 3
        '
        'tsb_Save
        '
        Me.tsb_Save.Name = "tsb_Save"
        Me.tsb_Save.Text = "Save"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'tsb_DataEntry
        '
        Me.tsb_DataEntry.Name = "tsb_DataEntry"
        Me.tsb_DataEntry.Text = "Data Entry"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'tsb_Run
        '
        Me.tsb_Run.Name = "tsb_Run"
        Me.tsb_Run.Text = "Run"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'tsb_Results
        '
        Me.tsb_Results.Name = "tsb_Results"
        Me.tsb_Results.Text = "Results"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'tsb_Clipboard
        '
        Me.tsb_Clipboard.Name = "tsb_Clipboard"
        Me.tsb_Clipboard.Text = "Clipboard"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'tsb_ScenarioManager
        '
        Me.tsb_ScenarioManager.Name = "tsb_ScenarioManager"
        Me.tsb_ScenarioManager.Text = "Scenario Manager"
        '
        'ms_Main
        '
        Me.ms_Main.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmi_File, Me.tsmi_Help})
        Me.ms_Main.Location = New System.Drawing.Point(0, 0)
        Me.ms_Main.Name = "ms_Main"
        Me.ms_Main.Size = New System.Drawing.Size(992, 24)
        Me.ms_Main.TabIndex = 4
        '
        'tsmi_File
        '
        Me.tsmi_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmi_FileCreate, Me.tsmi_FileOpen, Me.tsmi_FileSave, Me.tsmi_FileExit})
        Me.tsmi_File.Name = "tsmi_File"
        Me.tsmi_File.Text = "File"
        '
        'tsmi_Help
        '
        Me.tsmi_Help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmi_HelpAbout, Me.tsmi_HelpManual})
        Me.tsmi_Help.Name = "tsmi_Help"
        Me.tsmi_Help.Text = "Help"
        '
        'tsmi_FileCreate
        '
        Me.tsmi_FileCreate.Name = "tsmi_FileCreate"
        Me.tsmi_FileCreate.Text = "Create A New Project"
        '
        'tsmi_FileOpen
        '
        Me.tsmi_FileOpen.Name = "tsmi_FileOpen"
        Me.tsmi_FileOpen.Text = "Open A Project"
        '
        'tsmi_FileSave
        '
        Me.tsmi_FileSave.Name = "tsmi_FileSave"
        Me.tsmi_FileSave.Text = "Save Current Project"
        '
        'tsmi_FileExit
        '
        Me.tsmi_FileExit.Name = "tsmi_FileExit"
        Me.tsmi_FileExit.Text = "Exit"
        '
        'tsmi_HelpAbout
        '
        Me.tsmi_HelpAbout.Name = "tsmi_HelpAbout"
        Me.tsmi_HelpAbout.Text = "About ZooRisk"
        '
        'tsmi_HelpManual
        '
        Me.tsmi_HelpManual.Name = "tsmi_HelpManual"
        Me.tsmi_HelpManual.Text = "Open ZooRisk Manual"
        '
        'tbx_Help
        '
        Me.tbx_Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbx_Help.Location = New System.Drawing.Point(5, 5)
        Me.tbx_Help.Multiline = True
        Me.tbx_Help.Name = "tbx_Help"
        Me.tbx_Help.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbx_Help.Size = New System.Drawing.Size(480, 100)
        Me.tbx_Help.TabIndex = 0
        Me.tbx_Help.TabStop = False
        '
        'tbx_Notes
        '
        Me.tbx_Notes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbx_Notes.Location = New System.Drawing.Point(490, 5)
        Me.tbx_Notes.Multiline = True
        Me.tbx_Notes.Name = "tbx_Notes"
        Me.tbx_Notes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbx_Notes.Size = New System.Drawing.Size(400, 100)
        Me.tbx_Notes.TabIndex = 1
        '
        'btn_SaveNotes
        '
        Me.btn_SaveNotes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_SaveNotes.Location = New System.Drawing.Point(895, 5)
        Me.btn_SaveNotes.Name = "btn_SaveNotes"
        Me.btn_SaveNotes.Size = New System.Drawing.Size(92, 30)
        Me.btn_SaveNotes.TabIndex = 2
        Me.btn_SaveNotes.Text = "Save Notes"
        '
        'tpg_DataEntry
        '
        Me.tpg_DataEntry.Controls.Add(Me.tct_DataEntry)
        Me.tpg_DataEntry.Controls.Add(Me.ts_DataEntry)
        Me.tpg_DataEntry.Location = New System.Drawing.Point(4, 5)
        Me.tpg_DataEntry.Name = "tpg_DataEntry"
        Me.tpg_DataEntry.Size = New System.Drawing.Size(984, 532)
        Me.tpg_DataEntry.TabIndex = 0
        '
        'tpg_Run
        '
        Me.tpg_Run.Controls.Add(Me.pnl_Run)
        Me.tpg_Run.Location = New System.Drawing.Point(4, 5)
        Me.tpg_Run.Name = "tpg_Run"
        Me.tpg_Run.Size = New System.Drawing.Size(984, 532)
        Me.tpg_Run.TabIndex = 1
        '
        'tpg_Results
        '
        Me.tpg_Results.Controls.Add(Me.tct_Results)
        Me.tpg_Results.Controls.Add(Me.ts_Results)
        Me.tpg_Results.Location = New System.Drawing.Point(4, 5)
        Me.tpg_Results.Name = "tpg_Results"
        Me.tpg_Results.Size = New System.Drawing.Size(984, 532)
        Me.tpg_Results.TabIndex = 2
        '
        'tpg_Clipboard
        '
        Me.tpg_Clipboard.Controls.Add(Me.rtbx_Clipboard)
        Me.tpg_Clipboard.Controls.Add(Me.btn_ClearClipboard)
        Me.tpg_Clipboard.Location = New System.Drawing.Point(4, 5)
        Me.tpg_Clipboard.Name = "tpg_Clipboard"
        Me.tpg_Clipboard.Size = New System.Drawing.Size(984, 532)
        Me.tpg_Clipboard.TabIndex = 3
        '
        'tpg_ScenarioManager
        '
        Me.tpg_ScenarioManager.Controls.Add(Me.tct_ScenarioManager)
        Me.tpg_ScenarioManager.Controls.Add(Me.ts_ScenarioManager)
        Me.tpg_ScenarioManager.Location = New System.Drawing.Point(4, 5)
        Me.tpg_ScenarioManager.Name = "tpg_ScenarioManager"
        Me.tpg_ScenarioManager.Size = New System.Drawing.Size(984, 532)
        Me.tpg_ScenarioManager.TabIndex = 4
        '
        'tct_DataEntry
        '
        Me.tct_DataEntry.Controls.Add(Me.tpg_Load)
        Me.tct_DataEntry.Controls.Add(Me.tpg_StudbookExtraction)
        Me.tct_DataEntry.Controls.Add(Me.tpg_LivingPopulation)
        Me.tct_DataEntry.Controls.Add(Me.tpg_DataTables)
        Me.tct_DataEntry.Controls.Add(Me.tpg_ModelParameters)
        Me.tct_DataEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tct_DataEntry.ItemSize = New System.Drawing.Size(1, 1)
        Me.tct_DataEntry.Location = New System.Drawing.Point(0, 25)
        Me.tct_DataEntry.Name = "tct_DataEntry"
        Me.tct_DataEntry.Size = New System.Drawing.Size(984, 507)
        Me.tct_DataEntry.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tct_DataEntry.TabIndex = 0
        Me.tct_DataEntry.TabStop = False
        '
        'ts_DataEntry
        '
        Me.ts_DataEntry.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsb_StudbookExtraction, Me.ToolStripSeparator6, Me.tsb_LivingPopulation, Me.ToolStripSeparator7, Me.tsb_DataTables, Me.ToolStripSeparator8, Me.tsb_ModelParameters})
        Me.ts_DataEntry.Location = New System.Drawing.Point(0, 0)
        Me.ts_DataEntry.Name = "ts_DataEntry"
        Me.ts_DataEntry.Size = New System.Drawing.Size(984, 25)
        Me.ts_DataEntry.TabIndex = 1
        '
        'tsb_StudbookExtraction
        '
        Me.tsb_StudbookExtraction.Name = "tsb_StudbookExtraction"
        Me.tsb_StudbookExtraction.Text = "Studbook Extraction"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'tsb_LivingPopulation
        '
        Me.tsb_LivingPopulation.Name = "tsb_LivingPopulation"
        Me.tsb_LivingPopulation.Text = "Living Population"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'tsb_DataTables
        '
        Me.tsb_DataTables.Name = "tsb_DataTables"
        Me.tsb_DataTables.Text = "Data Tables"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'tsb_ModelParameters
        '
        Me.tsb_ModelParameters.Name = "tsb_ModelParameters"
        Me.tsb_ModelParameters.Text = "Model Parameters"
        '
        'tpg_Load
        '
        Me.tpg_Load.Controls.Add(Me.pnl_Load)
        Me.tpg_Load.Location = New System.Drawing.Point(4, 5)
        Me.tpg_Load.Name = "tpg_Load"
        Me.tpg_Load.Size = New System.Drawing.Size(976, 498)
        Me.tpg_Load.TabIndex = 0
        '
        'tpg_StudbookExtraction
        '
        Me.tpg_StudbookExtraction.Controls.Add(Me.pnl_FW)
        Me.tpg_StudbookExtraction.Controls.Add(Me.pnl_MW)
        Me.tpg_StudbookExtraction.Controls.Add(Me.pnl_AW)
        Me.tpg_StudbookExtraction.Controls.Add(Me.lbl_StudbookName)
        Me.tpg_StudbookExtraction.Controls.Add(Me.btn_Extract)
        Me.tpg_StudbookExtraction.Controls.Add(Me.btn_ExtractCC)
        Me.tpg_StudbookExtraction.Location = New System.Drawing.Point(4, 5)
        Me.tpg_StudbookExtraction.Name = "tpg_StudbookExtraction"
        Me.tpg_StudbookExtraction.Size = New System.Drawing.Size(976, 498)
        Me.tpg_StudbookExtraction.TabIndex = 1
        '
        'tpg_LivingPopulation
        '
        Me.tpg_LivingPopulation.Controls.Add(Me.tct_LivingPopulation)
        Me.tpg_LivingPopulation.Controls.Add(Me.ts_LivingPopulation)
        Me.tpg_LivingPopulation.Location = New System.Drawing.Point(4, 5)
        Me.tpg_LivingPopulation.Name = "tpg_LivingPopulation"
        Me.tpg_LivingPopulation.Size = New System.Drawing.Size(976, 498)
        Me.tpg_LivingPopulation.TabIndex = 2
        '
        'tpg_DataTables
        '
        Me.tpg_DataTables.Controls.Add(Me.tct_DataTables)
        Me.tpg_DataTables.Controls.Add(Me.ts_DataTables)
        Me.tpg_DataTables.Location = New System.Drawing.Point(4, 5)
        Me.tpg_DataTables.Name = "tpg_DataTables"
        Me.tpg_DataTables.Size = New System.Drawing.Size(976, 498)
        Me.tpg_DataTables.TabIndex = 3
        '
        'tpg_ModelParameters
        '
        Me.tpg_ModelParameters.Controls.Add(Me.tct_ModelParameters)
        Me.tpg_ModelParameters.Controls.Add(Me.ts_ModelParameters)
        Me.tpg_ModelParameters.Location = New System.Drawing.Point(4, 5)
        Me.tpg_ModelParameters.Name = "tpg_ModelParameters"
        Me.tpg_ModelParameters.Size = New System.Drawing.Size(976, 498)
        Me.tpg_ModelParameters.TabIndex = 4
        '
        'pnl_Load
        '
        Me.pnl_Load.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_Load.BorderColor = System.Drawing.Color.Black
        Me.pnl_Load.Controls.Add(Me.lbl_Load)
        Me.pnl_Load.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_Load.Location = New System.Drawing.Point(0, 0)
        Me.pnl_Load.Name = "pnl_Load"
        Me.pnl_Load.Size = New System.Drawing.Size(976, 498)
        Me.pnl_Load.TabIndex = 0
        '
        'lbl_Load
        '
        Me.lbl_Load.Location = New System.Drawing.Point(20, 20)
        Me.lbl_Load.Name = "lbl_Load"
        Me.lbl_Load.Size = New System.Drawing.Size(400, 20)
        Me.lbl_Load.TabIndex = 0
        Me.lbl_Load.Text = "Loading..."
        '
        'pnl_FW
        '
        Me.pnl_FW.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_FW.BorderColor = System.Drawing.Color.Black
        Me.pnl_FW.Controls.Add(Me.lbl_FW1)
        Me.pnl_FW.Controls.Add(Me.lbl_FW2)
        Me.pnl_FW.Controls.Add(Me.lbl_FW3)
        Me.pnl_FW.Controls.Add(Me.tbx_FecStartDateMo)
        Me.pnl_FW.Controls.Add(Me.lbl_FW4)
        Me.pnl_FW.Controls.Add(Me.tbx_FecStartDateDay)
        Me.pnl_FW.Controls.Add(Me.lbl_FW5)
        Me.pnl_FW.Controls.Add(Me.tbx_FecStartDateYear)
        Me.pnl_FW.Controls.Add(Me.lbl_FW6)
        Me.pnl_FW.Controls.Add(Me.lbl_FW7)
        Me.pnl_FW.Controls.Add(Me.tbx_FecEndDateMo)
        Me.pnl_FW.Controls.Add(Me.lbl_FW8)
        Me.pnl_FW.Controls.Add(Me.tbx_FecEndDateDay)
        Me.pnl_FW.Controls.Add(Me.lbl_FW9)
        Me.pnl_FW.Controls.Add(Me.tbx_FecEndDateYear)
        Me.pnl_FW.Controls.Add(Me.lbl_FW10)
        Me.pnl_FW.Controls.Add(Me.cmbx_FecInstitution)
        Me.pnl_FW.Location = New System.Drawing.Point(20, 20)
        Me.pnl_FW.Name = "pnl_FW"
        Me.pnl_FW.Size = New System.Drawing.Size(300, 250)
        Me.pnl_FW.TabIndex = 0
        '
        'lbl_FW1
        '
        Me.lbl_FW1.Location = New System.Drawing.Point(10, 10)
        Me.lbl_FW1.Name = "lbl_FW1"
        Me.lbl_FW1.Size = New System.Drawing.Size(280, 20)
        Me.lbl_FW1.TabIndex = 0
        Me.lbl_FW1.Text = "Fecundity Window"
        '
        'lbl_FW2
        '
        Me.lbl_FW2.Location = New System.Drawing.Point(10, 40)
        Me.lbl_FW2.Name = "lbl_FW2"
        Me.lbl_FW2.Size = New System.Drawing.Size(280, 20)
        Me.lbl_FW2.TabIndex = 1
        Me.lbl_FW2.Text = "Start Date"
        '
        'lbl_FW3
        '
        Me.lbl_FW3.Location = New System.Drawing.Point(10, 65)
        Me.lbl_FW3.Name = "lbl_FW3"
        Me.lbl_FW3.Size = New System.Drawing.Size(80, 20)
        Me.lbl_FW3.TabIndex = 2
        Me.lbl_FW3.Text = "Month"
        '
        'tbx_FecStartDateMo
        '
        Me.tbx_FecStartDateMo.Location = New System.Drawing.Point(10, 85)
        Me.tbx_FecStartDateMo.Name = "tbx_FecStartDateMo"
        Me.tbx_FecStartDateMo.Size = New System.Drawing.Size(80, 20)
        Me.tbx_FecStartDateMo.TabIndex = 3
        '
        'lbl_FW4
        '
        Me.lbl_FW4.Location = New System.Drawing.Point(100, 65)
        Me.lbl_FW4.Name = "lbl_FW4"
        Me.lbl_FW4.Size = New System.Drawing.Size(80, 20)
        Me.lbl_FW4.TabIndex = 4
        Me.lbl_FW4.Text = "Day"
        '
        'tbx_FecStartDateDay
        '
        Me.tbx_FecStartDateDay.Location = New System.Drawing.Point(100, 85)
        Me.tbx_FecStartDateDay.Name = "tbx_FecStartDateDay"
        Me.tbx_FecStartDateDay.Size = New System.Drawing.Size(80, 20)
        Me.tbx_FecStartDateDay.TabIndex = 5
        '
        'lbl_FW5
        '
        Me.lbl_FW5.Location = New System.Drawing.Point(190, 65)
        Me.lbl_FW5.Name = "lbl_FW5"
        Me.lbl_FW5.Size = New System.Drawing.Size(80, 20)
        Me.lbl_FW5.TabIndex = 6
        Me.lbl_FW5.Text = "Year"
        '
        'tbx_FecStartDateYear
        '
        Me.tbx_FecStartDateYear.Location = New System.Drawing.Point(190, 85)
        Me.tbx_FecStartDateYear.Name = "tbx_FecStartDateYear"
        Me.tbx_FecStartDateYear.Size = New System.Drawing.Size(80, 20)
        Me.tbx_FecStartDateYear.TabIndex = 7
        '
        'lbl_FW6
        '
        Me.lbl_FW6.Location = New System.Drawing.Point(10, 120)
        Me.lbl_FW6.Name = "lbl_FW6"
        Me.lbl_FW6.Size = New System.Drawing.Size(280, 20)
        Me.lbl_FW6.TabIndex = 8
        Me.lbl_FW6.Text = "End Date"
        '
        'lbl_FW7
        '
        Me.lbl_FW7.Location = New System.Drawing.Point(10, 145)
        Me.lbl_FW7.Name = "lbl_FW7"
        Me.lbl_FW7.Size = New System.Drawing.Size(80, 20)
        Me.lbl_FW7.TabIndex = 9
        Me.lbl_FW7.Text = "Month"
        '
        'tbx_FecEndDateMo
        '
        Me.tbx_FecEndDateMo.Location = New System.Drawing.Point(10, 165)
        Me.tbx_FecEndDateMo.Name = "tbx_FecEndDateMo"
        Me.tbx_FecEndDateMo.Size = New System.Drawing.Size(80, 20)
        Me.tbx_FecEndDateMo.TabIndex = 10
        '
        'lbl_FW8
        '
        Me.lbl_FW8.Location = New System.Drawing.Point(100, 145)
        Me.lbl_FW8.Name = "lbl_FW8"
        Me.lbl_FW8.Size = New System.Drawing.Size(80, 20)
        Me.lbl_FW8.TabIndex = 11
        Me.lbl_FW8.Text = "Day"
        '
        'tbx_FecEndDateDay
        '
        Me.tbx_FecEndDateDay.Location = New System.Drawing.Point(100, 165)
        Me.tbx_FecEndDateDay.Name = "tbx_FecEndDateDay"
        Me.tbx_FecEndDateDay.Size = New System.Drawing.Size(80, 20)
        Me.tbx_FecEndDateDay.TabIndex = 12
        '
        'lbl_FW9
        '
        Me.lbl_FW9.Location = New System.Drawing.Point(190, 145)
        Me.lbl_FW9.Name = "lbl_FW9"
        Me.lbl_FW9.Size = New System.Drawing.Size(80, 20)
        Me.lbl_FW9.TabIndex = 13
        Me.lbl_FW9.Text = "Year"
        '
        'tbx_FecEndDateYear
        '
        Me.tbx_FecEndDateYear.Location = New System.Drawing.Point(190, 165)
        Me.tbx_FecEndDateYear.Name = "tbx_FecEndDateYear"
        Me.tbx_FecEndDateYear.Size = New System.Drawing.Size(80, 20)
        Me.tbx_FecEndDateYear.TabIndex = 14
        '
        'lbl_FW10
        '
        Me.lbl_FW10.Location = New System.Drawing.Point(10, 200)
        Me.lbl_FW10.Name = "lbl_FW10"
        Me.lbl_FW10.Size = New System.Drawing.Size(280, 20)
        Me.lbl_FW10.TabIndex = 15
        Me.lbl_FW10.Text = "Institutions:"
        '
        'cmbx_FecInstitution
        '
        Me.cmbx_FecInstitution.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbx_FecInstitution.Items.AddRange(New Object() {"N. American Institutions", "All Institutions", "Institutions Within a FED File"})
        Me.cmbx_FecInstitution.Location = New System.Drawing.Point(10, 220)
        Me.cmbx_FecInstitution.Name = "cmbx_FecInstitution"
        Me.cmbx_FecInstitution.Size = New System.Drawing.Size(280, 21)
        Me.cmbx_FecInstitution.TabIndex = 16
        '
        'pnl_MW
        '
        Me.pnl_MW.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_MW.BorderColor = System.Drawing.Color.Black
        Me.pnl_MW.Controls.Add(Me.lbl_MW1)
        Me.pnl_MW.Controls.Add(Me.lbl_MW2)
        Me.pnl_MW.Controls.Add(Me.lbl_MW3)
        Me.pnl_MW.Controls.Add(Me.tbx_MortStartDateMo)
        Me.pnl_MW.Controls.Add(Me.lbl_MW4)
        Me.pnl_MW.Controls.Add(Me.tbx_MortStartDateDay)
        Me.pnl_MW.Controls.Add(Me.lbl_MW5)
        Me.pnl_MW.Controls.Add(Me.tbx_MortStartDateYear)
        Me.pnl_MW.Controls.Add(Me.lbl_MW6)
        Me.pnl_MW.Controls.Add(Me.lbl_MW7)
        Me.pnl_MW.Controls.Add(Me.tbx_MortEndDateMonth)
        Me.pnl_MW.Controls.Add(Me.lbl_MW8)
        Me.pnl_MW.Controls.Add(Me.tbx_MortEndDateDay)
        Me.pnl_MW.Controls.Add(Me.lbl_MW9)
        Me.pnl_MW.Controls.Add(Me.tbx_MortEndDateYear)
        Me.pnl_MW.Controls.Add(Me.lbl_MW10)
        Me.pnl_MW.Controls.Add(Me.cmbx_MortInstitution)
        Me.pnl_MW.Location = New System.Drawing.Point(340, 20)
        Me.pnl_MW.Name = "pnl_MW"
        Me.pnl_MW.Size = New System.Drawing.Size(300, 250)
        Me.pnl_MW.TabIndex = 1
        '
        'lbl_MW1
        '
        Me.lbl_MW1.Location = New System.Drawing.Point(10, 10)
        Me.lbl_MW1.Name = "lbl_MW1"
        Me.lbl_MW1.Size = New System.Drawing.Size(280, 20)
        Me.lbl_MW1.TabIndex = 0
        Me.lbl_MW1.Text = "Mortality Window"
        '
        'lbl_MW2
        '
        Me.lbl_MW2.Location = New System.Drawing.Point(10, 40)
        Me.lbl_MW2.Name = "lbl_MW2"
        Me.lbl_MW2.Size = New System.Drawing.Size(280, 20)
        Me.lbl_MW2.TabIndex = 1
        Me.lbl_MW2.Text = "Start Date"
        '
        'lbl_MW3
        '
        Me.lbl_MW3.Location = New System.Drawing.Point(10, 65)
        Me.lbl_MW3.Name = "lbl_MW3"
        Me.lbl_MW3.Size = New System.Drawing.Size(80, 20)
        Me.lbl_MW3.TabIndex = 2
        Me.lbl_MW3.Text = "Month"
        '
        'tbx_MortStartDateMo
        '
        Me.tbx_MortStartDateMo.Location = New System.Drawing.Point(10, 85)
        Me.tbx_MortStartDateMo.Name = "tbx_MortStartDateMo"
        Me.tbx_MortStartDateMo.Size = New System.Drawing.Size(80, 20)
        Me.tbx_MortStartDateMo.TabIndex = 3
        '
        'lbl_MW4
        '
        Me.lbl_MW4.Location = New System.Drawing.Point(100, 65)
        Me.lbl_MW4.Name = "lbl_MW4"
        Me.lbl_MW4.Size = New System.Drawing.Size(80, 20)
        Me.lbl_MW4.TabIndex = 4
        Me.lbl_MW4.Text = "Day"
        '
        'tbx_MortStartDateDay
        '
        Me.tbx_MortStartDateDay.Location = New System.Drawing.Point(100, 85)
        Me.tbx_MortStartDateDay.Name = "tbx_MortStartDateDay"
        Me.tbx_MortStartDateDay.Size = New System.Drawing.Size(80, 20)
        Me.tbx_MortStartDateDay.TabIndex = 5
        '
        'lbl_MW5
        '
        Me.lbl_MW5.Location = New System.Drawing.Point(190, 65)
        Me.lbl_MW5.Name = "lbl_MW5"
        Me.lbl_MW5.Size = New System.Drawing.Size(80, 20)
        Me.lbl_MW5.TabIndex = 6
        Me.lbl_MW5.Text = "Year"
        '
        'tbx_MortStartDateYear
        '
        Me.tbx_MortStartDateYear.Location = New System.Drawing.Point(190, 85)
        Me.tbx_MortStartDateYear.Name = "tbx_MortStartDateYear"
        Me.tbx_MortStartDateYear.Size = New System.Drawing.Size(80, 20)
        Me.tbx_MortStartDateYear.TabIndex = 7
        '
        'lbl_MW6
        '
        Me.lbl_MW6.Location = New System.Drawing.Point(10, 120)
        Me.lbl_MW6.Name = "lbl_MW6"
        Me.lbl_MW6.Size = New System.Drawing.Size(280, 20)
        Me.lbl_MW6.TabIndex = 8
        Me.lbl_MW6.Text = "End Date"
        '
        'lbl_MW7
        '
        Me.lbl_MW7.Location = New System.Drawing.Point(10, 145)
        Me.lbl_MW7.Name = "lbl_MW7"
        Me.lbl_MW7.Size = New System.Drawing.Size(80, 20)
        Me.lbl_MW7.TabIndex = 9
        Me.lbl_MW7.Text = "Month"
        '
        'tbx_MortEndDateMonth
        '
        Me.tbx_MortEndDateMonth.Location = New System.Drawing.Point(10, 165)
        Me.tbx_MortEndDateMonth.Name = "tbx_MortEndDateMonth"
        Me.tbx_MortEndDateMonth.Size = New System.Drawing.Size(80, 20)
        Me.tbx_MortEndDateMonth.TabIndex = 10
        '
        'lbl_MW8
        '
        Me.lbl_MW8.Location = New System.Drawing.Point(100, 145)
        Me.lbl_MW8.Name = "lbl_MW8"
        Me.lbl_MW8.Size = New System.Drawing.Size(80, 20)
        Me.lbl_MW8.TabIndex = 11
        Me.lbl_MW8.Text = "Day"
        '
        'tbx_MortEndDateDay
        '
        Me.tbx_MortEndDateDay.Location = New System.Drawing.Point(100, 165)
        Me.tbx_MortEndDateDay.Name = "tbx_MortEndDateDay"
        Me.tbx_MortEndDateDay.Size = New System.Drawing.Size(80, 20)
        Me.tbx_MortEndDateDay.TabIndex = 12
        '
        'lbl_MW9
        '
        Me.lbl_MW9.Location = New System.Drawing.Point(190, 145)
        Me.lbl_MW9.Name = "lbl_MW9"
        Me.lbl_MW9.Size = New System.Drawing.Size(80, 20)
        Me.lbl_MW9.TabIndex = 13
        Me.lbl_MW9.Text = "Year"
        '
        'tbx_MortEndDateYear
        '
        Me.tbx_MortEndDateYear.Location = New System.Drawing.Point(190, 165)
        Me.tbx_MortEndDateYear.Name = "tbx_MortEndDateYear"
        Me.tbx_MortEndDateYear.Size = New System.Drawing.Size(80, 20)
        Me.tbx_MortEndDateYear.TabIndex = 14
        '
        'lbl_MW10
        '
        Me.lbl_MW10.Location = New System.Drawing.Point(10, 200)
        Me.lbl_MW10.Name = "lbl_MW10"
        Me.lbl_MW10.Size = New System.Drawing.Size(280, 20)
        Me.lbl_MW10.TabIndex = 15
        Me.lbl_MW10.Text = "Institutions:"
        '
        'cmbx_MortInstitution
        '
        Me.cmbx_MortInstitution.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbx_MortInstitution.Items.AddRange(New Object() {"N. American Institutions", "All Institutions", "Institutions Within a FED File"})
        Me.cmbx_MortInstitution.Location = New System.Drawing.Point(10, 220)
        Me.cmbx_MortInstitution.Name = "cmbx_MortInstitution"
        Me.cmbx_MortInstitution.Size = New System.Drawing.Size(280, 21)
        Me.cmbx_MortInstitution.TabIndex = 16
        '
        'pnl_AW
        '
        Me.pnl_AW.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_AW.BorderColor = System.Drawing.Color.Black
        Me.pnl_AW.Controls.Add(Me.lbl_AW1)
        Me.pnl_AW.Controls.Add(Me.lbl_AW2)
        Me.pnl_AW.Controls.Add(Me.lbl_AW3)
        Me.pnl_AW.Controls.Add(Me.tbx_AnalysisDateMo)
        Me.pnl_AW.Controls.Add(Me.lbl_AW4)
        Me.pnl_AW.Controls.Add(Me.tbx_AnalysisDateDay)
        Me.pnl_AW.Controls.Add(Me.lbl_AW5)
        Me.pnl_AW.Controls.Add(Me.tbx_AnalysisDateYear)
        Me.pnl_AW.Controls.Add(Me.lbl_AW6)
        Me.pnl_AW.Controls.Add(Me.cmbx_AnalysisInstitution)
        Me.pnl_AW.Location = New System.Drawing.Point(660, 20)
        Me.pnl_AW.Name = "pnl_AW"
        Me.pnl_AW.Size = New System.Drawing.Size(300, 250)
        Me.pnl_AW.TabIndex = 2
        '
        'lbl_AW1
        '
        Me.lbl_AW1.Location = New System.Drawing.Point(10, 10)
        Me.lbl_AW1.Name = "lbl_AW1"
        Me.lbl_AW1.Size = New System.Drawing.Size(280, 20)
        Me.lbl_AW1.TabIndex = 0
        Me.lbl_AW1.Text = "Living Population Extraction and Analysis"
        '
        'lbl_AW2
        '
        Me.lbl_AW2.Location = New System.Drawing.Point(10, 40)
        Me.lbl_AW2.Name = "lbl_AW2"
        Me.lbl_AW2.Size = New System.Drawing.Size(280, 20)
        Me.lbl_AW2.TabIndex = 1
        Me.lbl_AW2.Text = "Analysis Date"
        '
        'lbl_AW3
        '
        Me.lbl_AW3.Location = New System.Drawing.Point(10, 65)
        Me.lbl_AW3.Name = "lbl_AW3"
        Me.lbl_AW3.Size = New System.Drawing.Size(80, 20)
        Me.lbl_AW3.TabIndex = 2
        Me.lbl_AW3.Text = "Month"
        '
        'tbx_AnalysisDateMo
        '
        Me.tbx_AnalysisDateMo.Location = New System.Drawing.Point(10, 85)
        Me.tbx_AnalysisDateMo.Name = "tbx_AnalysisDateMo"
        Me.tbx_AnalysisDateMo.Size = New System.Drawing.Size(80, 20)
        Me.tbx_AnalysisDateMo.TabIndex = 3
        '
        'lbl_AW4
        '
        Me.lbl_AW4.Location = New System.Drawing.Point(100, 65)
        Me.lbl_AW4.Name = "lbl_AW4"
        Me.lbl_AW4.Size = New System.Drawing.Size(80, 20)
        Me.lbl_AW4.TabIndex = 4
        Me.lbl_AW4.Text = "Day"
        '
        'tbx_AnalysisDateDay
        '
        Me.tbx_AnalysisDateDay.Location = New System.Drawing.Point(100, 85)
        Me.tbx_AnalysisDateDay.Name = "tbx_AnalysisDateDay"
        Me.tbx_AnalysisDateDay.Size = New System.Drawing.Size(80, 20)
        Me.tbx_AnalysisDateDay.TabIndex = 5
        '
        'lbl_AW5
        '
        Me.lbl_AW5.Location = New System.Drawing.Point(190, 65)
        Me.lbl_AW5.Name = "lbl_AW5"
        Me.lbl_AW5.Size = New System.Drawing.Size(80, 20)
        Me.lbl_AW5.TabIndex = 6
        Me.lbl_AW5.Text = "Year"
        '
        'tbx_AnalysisDateYear
        '
        Me.tbx_AnalysisDateYear.Location = New System.Drawing.Point(190, 85)
        Me.tbx_AnalysisDateYear.Name = "tbx_AnalysisDateYear"
        Me.tbx_AnalysisDateYear.Size = New System.Drawing.Size(80, 20)
        Me.tbx_AnalysisDateYear.TabIndex = 7
        '
        'lbl_AW6
        '
        Me.lbl_AW6.Location = New System.Drawing.Point(10, 120)
        Me.lbl_AW6.Name = "lbl_AW6"
        Me.lbl_AW6.Size = New System.Drawing.Size(280, 20)
        Me.lbl_AW6.TabIndex = 8
        Me.lbl_AW6.Text = "Institutions:"
        '
        'cmbx_AnalysisInstitution
        '
        Me.cmbx_AnalysisInstitution.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbx_AnalysisInstitution.Items.AddRange(New Object() {"N. American Institutions", "All Institutions", "Institutions Within a FED File"})
        Me.cmbx_AnalysisInstitution.Location = New System.Drawing.Point(10, 140)
        Me.cmbx_AnalysisInstitution.Name = "cmbx_AnalysisInstitution"
        Me.cmbx_AnalysisInstitution.Size = New System.Drawing.Size(280, 21)
        Me.cmbx_AnalysisInstitution.TabIndex = 9
        '
        'lbl_StudbookName
        '
        Me.lbl_StudbookName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_StudbookName.Location = New System.Drawing.Point(20, 285)
        Me.lbl_StudbookName.Name = "lbl_StudbookName"
        Me.lbl_StudbookName.Size = New System.Drawing.Size(940, 20)
        Me.lbl_StudbookName.TabIndex = 3
        Me.lbl_StudbookName.Text = ""
        '
        'btn_Extract
        '
        Me.btn_Extract.Location = New System.Drawing.Point(20, 315)
        Me.btn_Extract.Name = "btn_Extract"
        Me.btn_Extract.Size = New System.Drawing.Size(200, 30)
        Me.btn_Extract.TabIndex = 4
        Me.btn_Extract.Text = "Extract Studbook"
        '
        'btn_ExtractCC
        '
        Me.btn_ExtractCC.Location = New System.Drawing.Point(230, 315)
        Me.btn_ExtractCC.Name = "btn_ExtractCC"
        Me.btn_ExtractCC.Size = New System.Drawing.Size(120, 30)
        Me.btn_ExtractCC.TabIndex = 5
        Me.btn_ExtractCC.Text = "To Clipboard"
        '
        'tct_LivingPopulation
        '
        Me.tct_LivingPopulation.Controls.Add(Me.tpg_IdsWithKnownAges)
        Me.tct_LivingPopulation.Controls.Add(Me.tpg_IdsWithUnknownAges)
        Me.tct_LivingPopulation.Controls.Add(Me.tpg_IdsWithUnknownSex)
        Me.tct_LivingPopulation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tct_LivingPopulation.ItemSize = New System.Drawing.Size(1, 1)
        Me.tct_LivingPopulation.Location = New System.Drawing.Point(0, 25)
        Me.tct_LivingPopulation.Name = "tct_LivingPopulation"
        Me.tct_LivingPopulation.Size = New System.Drawing.Size(976, 473)
        Me.tct_LivingPopulation.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tct_LivingPopulation.TabIndex = 0
        Me.tct_LivingPopulation.TabStop = False
        '
        'ts_LivingPopulation
        '
        Me.ts_LivingPopulation.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsb_IdsWithKnownAges, Me.ToolStripSeparator9, Me.tsb_IdsWithUnknownAges, Me.ToolStripSeparator10, Me.tsb_IdsWithUnknownSex})
        Me.ts_LivingPopulation.Location = New System.Drawing.Point(0, 0)
        Me.ts_LivingPopulation.Name = "ts_LivingPopulation"
        Me.ts_LivingPopulation.Size = New System.Drawing.Size(976, 25)
        Me.ts_LivingPopulation.TabIndex = 1
        '
        'tsb_IdsWithKnownAges
        '
        Me.tsb_IdsWithKnownAges.Name = "tsb_IdsWithKnownAges"
        Me.tsb_IdsWithKnownAges.Text = "Individuals With Known Ages"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'tsb_IdsWithUnknownAges
        '
        Me.tsb_IdsWithUnknownAges.Name = "tsb_IdsWithUnknownAges"
        Me.tsb_IdsWithUnknownAges.Text = "Individuals With Unknown Ages"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        '
        'tsb_IdsWithUnknownSex
        '
        Me.tsb_IdsWithUnknownSex.Name = "tsb_IdsWithUnknownSex"
        Me.tsb_IdsWithUnknownSex.Text = "Individuals With Unknown Sex"
        '
        'tpg_IdsWithKnownAges
        '
        Me.tpg_IdsWithKnownAges.Controls.Add(Me.lbl_Included)
        Me.tpg_IdsWithKnownAges.Controls.Add(Me.dg_Included)
        Me.tpg_IdsWithKnownAges.Controls.Add(Me.btn_CopyToExcluded)
        Me.tpg_IdsWithKnownAges.Controls.Add(Me.btn_CopyToIncluded)
        Me.tpg_IdsWithKnownAges.Controls.Add(Me.lbl_Excluded)
        Me.tpg_IdsWithKnownAges.Controls.Add(Me.dg_Excluded)
        Me.tpg_IdsWithKnownAges.Controls.Add(Me.btn_IncludedCC)
        Me.tpg_IdsWithKnownAges.Controls.Add(Me.btn_ExcludedCC)
        Me.tpg_IdsWithKnownAges.Location = New System.Drawing.Point(4, 5)
        Me.tpg_IdsWithKnownAges.Name = "tpg_IdsWithKnownAges"
        Me.tpg_IdsWithKnownAges.Size = New System.Drawing.Size(968, 464)
        Me.tpg_IdsWithKnownAges.TabIndex = 0
        '
        'tpg_IdsWithUnknownAges
        '
        Me.tpg_IdsWithUnknownAges.Controls.Add(Me.lbl_IWUA1)
        Me.tpg_IdsWithUnknownAges.Controls.Add(Me.dg_UnknownAge)
        Me.tpg_IdsWithUnknownAges.Controls.Add(Me.lbl_IWUA2)
        Me.tpg_IdsWithUnknownAges.Controls.Add(Me.tbx_Years)
        Me.tpg_IdsWithUnknownAges.Controls.Add(Me.btn_ApplyYears)
        Me.tpg_IdsWithUnknownAges.Controls.Add(Me.btn_UnknownAgeCC)
        Me.tpg_IdsWithUnknownAges.Location = New System.Drawing.Point(4, 5)
        Me.tpg_IdsWithUnknownAges.Name = "tpg_IdsWithUnknownAges"
        Me.tpg_IdsWithUnknownAges.Size = New System.Drawing.Size(968, 464)
        Me.tpg_IdsWithUnknownAges.TabIndex = 1
        '
        'tpg_IdsWithUnknownSex
        '
        Me.tpg_IdsWithUnknownSex.Controls.Add(Me.dg_UnknownSex)
        Me.tpg_IdsWithUnknownSex.Controls.Add(Me.btn_RandomSex)
        Me.tpg_IdsWithUnknownSex.Controls.Add(Me.btn_UnknownSexCC)
        Me.tpg_IdsWithUnknownSex.Location = New System.Drawing.Point(4, 5)
        Me.tpg_IdsWithUnknownSex.Name = "tpg_IdsWithUnknownSex"
        Me.tpg_IdsWithUnknownSex.Size = New System.Drawing.Size(968, 464)
        Me.tpg_IdsWithUnknownSex.TabIndex = 2
        '
        'lbl_Included
        '
        Me.lbl_Included.Location = New System.Drawing.Point(10, 10)
        Me.lbl_Included.Name = "lbl_Included"
        Me.lbl_Included.Size = New System.Drawing.Size(420, 20)
        Me.lbl_Included.TabIndex = 0
        Me.lbl_Included.Text = "Included Individuals"
        '
        'dg_Included
        '
        Me.dg_Included.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dg_Included.CaptionVisible = False
        Me.dg_Included.Location = New System.Drawing.Point(10, 35)
        Me.dg_Included.Name = "dg_Included"
        Me.dg_Included.Size = New System.Drawing.Size(420, 390)
        Me.dg_Included.TabIndex = 1
        '
        'btn_CopyToExcluded
        '
        Me.btn_CopyToExcluded.Location = New System.Drawing.Point(440, 150)
        Me.btn_CopyToExcluded.Name = "btn_CopyToExcluded"
        Me.btn_CopyToExcluded.Size = New System.Drawing.Size(90, 30)
        Me.btn_CopyToExcluded.TabIndex = 2
        Me.btn_CopyToExcluded.Text = "Exclude >>"
        '
        'btn_CopyToIncluded
        '
        Me.btn_CopyToIncluded.Location = New System.Drawing.Point(440, 190)
        Me.btn_CopyToIncluded.Name = "btn_CopyToIncluded"
        Me.btn_CopyToIncluded.Size = New System.Drawing.Size(90, 30)
        Me.btn_CopyToIncluded.TabIndex = 3
        Me.btn_CopyToIncluded.Text = "<< Include"
        '
        'lbl_Excluded
        '
        Me.lbl_Excluded.Location = New System.Drawing.Point(540, 10)
        Me.lbl_Excluded.Name = "lbl_Excluded"
        Me.lbl_Excluded.Size = New System.Drawing.Size(418, 20)
        Me.lbl_Excluded.TabIndex = 4
        Me.lbl_Excluded.Text = "Excluded Individuals"
        '
        'dg_Excluded
        '
        Me.dg_Excluded.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg_Excluded.CaptionVisible = False
        Me.dg_Excluded.Location = New System.Drawing.Point(540, 35)
        Me.dg_Excluded.Name = "dg_Excluded"
        Me.dg_Excluded.Size = New System.Drawing.Size(418, 390)
        Me.dg_Excluded.TabIndex = 5
        '
        'btn_IncludedCC
        '
        Me.btn_IncludedCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_IncludedCC.Location = New System.Drawing.Point(10, 432)
        Me.btn_IncludedCC.Name = "btn_IncludedCC"
        Me.btn_IncludedCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_IncludedCC.TabIndex = 6
        Me.btn_IncludedCC.Text = "To Clipboard"
        '
        'btn_ExcludedCC
        '
        Me.btn_ExcludedCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_ExcludedCC.Location = New System.Drawing.Point(540, 432)
        Me.btn_ExcludedCC.Name = "btn_ExcludedCC"
        Me.btn_ExcludedCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_ExcludedCC.TabIndex = 7
        Me.btn_ExcludedCC.Text = "To Clipboard"
        '
        'lbl_IWUA1
        '
        Me.lbl_IWUA1.Location = New System.Drawing.Point(10, 10)
        Me.lbl_IWUA1.Name = "lbl_IWUA1"
        Me.lbl_IWUA1.Size = New System.Drawing.Size(500, 20)
        Me.lbl_IWUA1.TabIndex = 0
        Me.lbl_IWUA1.Text = "Individuals With Unknown Ages"
        '
        'dg_UnknownAge
        '
        Me.dg_UnknownAge.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg_UnknownAge.CaptionVisible = False
        Me.dg_UnknownAge.Location = New System.Drawing.Point(10, 35)
        Me.dg_UnknownAge.Name = "dg_UnknownAge"
        Me.dg_UnknownAge.Size = New System.Drawing.Size(948, 355)
        Me.dg_UnknownAge.TabIndex = 1
        '
        'lbl_IWUA2
        '
        Me.lbl_IWUA2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_IWUA2.Location = New System.Drawing.Point(10, 400)
        Me.lbl_IWUA2.Name = "lbl_IWUA2"
        Me.lbl_IWUA2.Size = New System.Drawing.Size(380, 20)
        Me.lbl_IWUA2.TabIndex = 2
        Me.lbl_IWUA2.Text = "Years to add to the Years Since First Known Event Date:"
        '
        'tbx_Years
        '
        Me.tbx_Years.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbx_Years.Location = New System.Drawing.Point(395, 400)
        Me.tbx_Years.Name = "tbx_Years"
        Me.tbx_Years.Size = New System.Drawing.Size(60, 20)
        Me.tbx_Years.TabIndex = 3
        Me.tbx_Years.Text = "0"
        '
        'btn_ApplyYears
        '
        Me.btn_ApplyYears.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_ApplyYears.Location = New System.Drawing.Point(465, 398)
        Me.btn_ApplyYears.Name = "btn_ApplyYears"
        Me.btn_ApplyYears.Size = New System.Drawing.Size(100, 25)
        Me.btn_ApplyYears.TabIndex = 4
        Me.btn_ApplyYears.Text = "Apply"
        '
        'btn_UnknownAgeCC
        '
        Me.btn_UnknownAgeCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_UnknownAgeCC.Location = New System.Drawing.Point(10, 432)
        Me.btn_UnknownAgeCC.Name = "btn_UnknownAgeCC"
        Me.btn_UnknownAgeCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_UnknownAgeCC.TabIndex = 5
        Me.btn_UnknownAgeCC.Text = "To Clipboard"
        '
        'dg_UnknownSex
        '
        Me.dg_UnknownSex.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg_UnknownSex.CaptionVisible = False
        Me.dg_UnknownSex.Location = New System.Drawing.Point(10, 10)
        Me.dg_UnknownSex.Name = "dg_UnknownSex"
        Me.dg_UnknownSex.Size = New System.Drawing.Size(948, 380)
        Me.dg_UnknownSex.TabIndex = 0
        '
        'btn_RandomSex
        '
        Me.btn_RandomSex.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_RandomSex.Location = New System.Drawing.Point(10, 398)
        Me.btn_RandomSex.Name = "btn_RandomSex"
        Me.btn_RandomSex.Size = New System.Drawing.Size(200, 25)
        Me.btn_RandomSex.TabIndex = 1
        Me.btn_RandomSex.Text = "Assign Sexes Randomly"
        '
        'btn_UnknownSexCC
        '
        Me.btn_UnknownSexCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_UnknownSexCC.Location = New System.Drawing.Point(10, 432)
        Me.btn_UnknownSexCC.Name = "btn_UnknownSexCC"
        Me.btn_UnknownSexCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_UnknownSexCC.TabIndex = 2
        Me.btn_UnknownSexCC.Text = "To Clipboard"
        '
        'tct_DataTables
        '
        Me.tct_DataTables.Controls.Add(Me.tpg_MaleDataTables)
        Me.tct_DataTables.Controls.Add(Me.tpg_FemaleDataTables)
        Me.tct_DataTables.Controls.Add(Me.tpg_Offspring)
        Me.tct_DataTables.Controls.Add(Me.tpg_AgePyramid)
        Me.tct_DataTables.Controls.Add(Me.tpg_BirthSexRatio)
        Me.tct_DataTables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tct_DataTables.ItemSize = New System.Drawing.Size(1, 1)
        Me.tct_DataTables.Location = New System.Drawing.Point(0, 25)
        Me.tct_DataTables.Name = "tct_DataTables"
        Me.tct_DataTables.Size = New System.Drawing.Size(976, 473)
        Me.tct_DataTables.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tct_DataTables.TabIndex = 0
        Me.tct_DataTables.TabStop = False
        '
        'ts_DataTables
        '
        Me.ts_DataTables.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsb_MaleDataTables, Me.ToolStripSeparator11, Me.tsb_FemaleDataTables, Me.ToolStripSeparator12, Me.tsb_Offspring, Me.ToolStripSeparator13, Me.tsb_AgePyramid, Me.ToolStripSeparator14, Me.tsb_BirthSexRatio})
        Me.ts_DataTables.Location = New System.Drawing.Point(0, 0)
        Me.ts_DataTables.Name = "ts_DataTables"
        Me.ts_DataTables.Size = New System.Drawing.Size(976, 25)
        Me.ts_DataTables.TabIndex = 1
        '
        'tsb_MaleDataTables
        '
        Me.tsb_MaleDataTables.Name = "tsb_MaleDataTables"
        Me.tsb_MaleDataTables.Text = "Male Data Tables"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        '
        'tsb_FemaleDataTables
        '
        Me.tsb_FemaleDataTables.Name = "tsb_FemaleDataTables"
        Me.tsb_FemaleDataTables.Text = "Female Data Tables"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        '
        'tsb_Offspring
        '
        Me.tsb_Offspring.Name = "tsb_Offspring"
        Me.tsb_Offspring.Text = "Annual Number of Offspring"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        '
        'tsb_AgePyramid
        '
        Me.tsb_AgePyramid.Name = "tsb_AgePyramid"
        Me.tsb_AgePyramid.Text = "Age Pyramid"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        '
        'tsb_BirthSexRatio
        '
        Me.tsb_BirthSexRatio.Name = "tsb_BirthSexRatio"
        Me.tsb_BirthSexRatio.Text = "Birth Sex Ratio"
        '
        'tpg_MaleDataTables
        '
        Me.tpg_MaleDataTables.Controls.Add(Me.pnl_MaleDataTables)
        Me.tpg_MaleDataTables.Location = New System.Drawing.Point(4, 5)
        Me.tpg_MaleDataTables.Name = "tpg_MaleDataTables"
        Me.tpg_MaleDataTables.Size = New System.Drawing.Size(968, 464)
        Me.tpg_MaleDataTables.TabIndex = 0
        '
        'tpg_FemaleDataTables
        '
        Me.tpg_FemaleDataTables.Controls.Add(Me.pnl_FemaleDataTables)
        Me.tpg_FemaleDataTables.Location = New System.Drawing.Point(4, 5)
        Me.tpg_FemaleDataTables.Name = "tpg_FemaleDataTables"
        Me.tpg_FemaleDataTables.Size = New System.Drawing.Size(968, 464)
        Me.tpg_FemaleDataTables.TabIndex = 1
        '
        'tpg_Offspring
        '
        Me.tpg_Offspring.Controls.Add(Me.pnl_Offspring)
        Me.tpg_Offspring.Location = New System.Drawing.Point(4, 5)
        Me.tpg_Offspring.Name = "tpg_Offspring"
        Me.tpg_Offspring.Size = New System.Drawing.Size(968, 464)
        Me.tpg_Offspring.TabIndex = 2
        '
        'tpg_AgePyramid
        '
        Me.tpg_AgePyramid.Controls.Add(Me.dg_AgePyramid)
        Me.tpg_AgePyramid.Controls.Add(Me.tbx_AgePyramid)
        Me.tpg_AgePyramid.Controls.Add(Me.btn_AgePyramidGridCC)
        Me.tpg_AgePyramid.Controls.Add(Me.ch_AgePyramid)
        Me.tpg_AgePyramid.Controls.Add(Me.btn_AgePyramidChartCC)
        Me.tpg_AgePyramid.Location = New System.Drawing.Point(4, 5)
        Me.tpg_AgePyramid.Name = "tpg_AgePyramid"
        Me.tpg_AgePyramid.Size = New System.Drawing.Size(968, 464)
        Me.tpg_AgePyramid.TabIndex = 3
        '
        'tpg_BirthSexRatio
        '
        Me.tpg_BirthSexRatio.Controls.Add(Me.lbl_BSR1)
        Me.tpg_BirthSexRatio.Controls.Add(Me.tbx_ActualBSR)
        Me.tpg_BirthSexRatio.Controls.Add(Me.dg_ActualBSR)
        Me.tpg_BirthSexRatio.Controls.Add(Me.btn_BSRCC)
        Me.tpg_BirthSexRatio.Controls.Add(Me.lbl_BSR2)
        Me.tpg_BirthSexRatio.Controls.Add(Me.tbx_ChiSquare)
        Me.tpg_BirthSexRatio.Controls.Add(Me.lbl_BSR3)
        Me.tpg_BirthSexRatio.Controls.Add(Me.tbx_ModelBSR)
        Me.tpg_BirthSexRatio.Controls.Add(Me.tbx_BSRHelp)
        Me.tpg_BirthSexRatio.Location = New System.Drawing.Point(4, 5)
        Me.tpg_BirthSexRatio.Name = "tpg_BirthSexRatio"
        Me.tpg_BirthSexRatio.Size = New System.Drawing.Size(968, 464)
        Me.tpg_BirthSexRatio.TabIndex = 4
        '
        'pnl_MaleDataTables
        '
        Me.pnl_MaleDataTables.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_MaleDataTables.BorderColor = System.Drawing.Color.Black
        Me.pnl_MaleDataTables.Controls.Add(Me.lbl_MaleAC)
        Me.pnl_MaleDataTables.Controls.Add(Me.lbl_MDT1)
        Me.pnl_MaleDataTables.Controls.Add(Me.tbx_MaleAC)
        Me.pnl_MaleDataTables.Controls.Add(Me.btn_AdjustMaleAC)
        Me.pnl_MaleDataTables.Controls.Add(Me.lbl_ActualMaleData)
        Me.pnl_MaleDataTables.Controls.Add(Me.dg_ActualMaleData)
        Me.pnl_MaleDataTables.Controls.Add(Me.lbl_ModelMaleData)
        Me.pnl_MaleDataTables.Controls.Add(Me.dg_ModelMaleData)
        Me.pnl_MaleDataTables.Controls.Add(Me.btn_ActualMaleDataCC)
        Me.pnl_MaleDataTables.Controls.Add(Me.btn_CopyActualMaleData)
        Me.pnl_MaleDataTables.Controls.Add(Me.btn_ModelMaleDataCC)
        Me.pnl_MaleDataTables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_MaleDataTables.Location = New System.Drawing.Point(0, 0)
        Me.pnl_MaleDataTables.Name = "pnl_MaleDataTables"
        Me.pnl_MaleDataTables.Size = New System.Drawing.Size(968, 464)
        Me.pnl_MaleDataTables.TabIndex = 0
        '
        'lbl_MaleAC
        '
        Me.lbl_MaleAC.Location = New System.Drawing.Point(10, 10)
        Me.lbl_MaleAC.Name = "lbl_MaleAC"
        Me.lbl_MaleAC.Size = New System.Drawing.Size(600, 20)
        Me.lbl_MaleAC.TabIndex = 0
        Me.lbl_MaleAC.Text = "Number of Age Classes Retrieved From The Studbook:"
        '
        'lbl_MDT1
        '
        Me.lbl_MDT1.Location = New System.Drawing.Point(10, 37)
        Me.lbl_MDT1.Name = "lbl_MDT1"
        Me.lbl_MDT1.Size = New System.Drawing.Size(180, 20)
        Me.lbl_MDT1.TabIndex = 1
        Me.lbl_MDT1.Text = "Total Number of Age Classes:"
        '
        'tbx_MaleAC
        '
        Me.tbx_MaleAC.Location = New System.Drawing.Point(195, 37)
        Me.tbx_MaleAC.Name = "tbx_MaleAC"
        Me.tbx_MaleAC.Size = New System.Drawing.Size(50, 20)
        Me.tbx_MaleAC.TabIndex = 2
        '
        'btn_AdjustMaleAC
        '
        Me.btn_AdjustMaleAC.Location = New System.Drawing.Point(255, 35)
        Me.btn_AdjustMaleAC.Name = "btn_AdjustMaleAC"
        Me.btn_AdjustMaleAC.Size = New System.Drawing.Size(140, 25)
        Me.btn_AdjustMaleAC.TabIndex = 3
        Me.btn_AdjustMaleAC.Text = "Adjust Age Classes"
        '
        'lbl_ActualMaleData
        '
        Me.lbl_ActualMaleData.Location = New System.Drawing.Point(10, 70)
        Me.lbl_ActualMaleData.Name = "lbl_ActualMaleData"
        Me.lbl_ActualMaleData.Size = New System.Drawing.Size(465, 20)
        Me.lbl_ActualMaleData.TabIndex = 4
        Me.lbl_ActualMaleData.Text = "Actual Male Data"
        '
        'dg_ActualMaleData
        '
        Me.dg_ActualMaleData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dg_ActualMaleData.CaptionVisible = False
        Me.dg_ActualMaleData.Location = New System.Drawing.Point(10, 95)
        Me.dg_ActualMaleData.Name = "dg_ActualMaleData"
        Me.dg_ActualMaleData.Size = New System.Drawing.Size(465, 330)
        Me.dg_ActualMaleData.TabIndex = 5
        '
        'lbl_ModelMaleData
        '
        Me.lbl_ModelMaleData.Location = New System.Drawing.Point(485, 70)
        Me.lbl_ModelMaleData.Name = "lbl_ModelMaleData"
        Me.lbl_ModelMaleData.Size = New System.Drawing.Size(473, 20)
        Me.lbl_ModelMaleData.TabIndex = 6
        Me.lbl_ModelMaleData.Text = "Model Male Data"
        '
        'dg_ModelMaleData
        '
        Me.dg_ModelMaleData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg_ModelMaleData.CaptionVisible = False
        Me.dg_ModelMaleData.Location = New System.Drawing.Point(485, 95)
        Me.dg_ModelMaleData.Name = "dg_ModelMaleData"
        Me.dg_ModelMaleData.Size = New System.Drawing.Size(473, 330)
        Me.dg_ModelMaleData.TabIndex = 7
        '
        'btn_ActualMaleDataCC
        '
        Me.btn_ActualMaleDataCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_ActualMaleDataCC.Location = New System.Drawing.Point(10, 432)
        Me.btn_ActualMaleDataCC.Name = "btn_ActualMaleDataCC"
        Me.btn_ActualMaleDataCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_ActualMaleDataCC.TabIndex = 8
        Me.btn_ActualMaleDataCC.Text = "To Clipboard"
        '
        'btn_CopyActualMaleData
        '
        Me.btn_CopyActualMaleData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_CopyActualMaleData.Location = New System.Drawing.Point(140, 432)
        Me.btn_CopyActualMaleData.Name = "btn_CopyActualMaleData"
        Me.btn_CopyActualMaleData.Size = New System.Drawing.Size(200, 25)
        Me.btn_CopyActualMaleData.TabIndex = 9
        Me.btn_CopyActualMaleData.Text = "Copy Actual Data To Model"
        '
        'btn_ModelMaleDataCC
        '
        Me.btn_ModelMaleDataCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_ModelMaleDataCC.Location = New System.Drawing.Point(485, 432)
        Me.btn_ModelMaleDataCC.Name = "btn_ModelMaleDataCC"
        Me.btn_ModelMaleDataCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_ModelMaleDataCC.TabIndex = 10
        Me.btn_ModelMaleDataCC.Text = "To Clipboard"
        '
        'pnl_FemaleDataTables
        '
        Me.pnl_FemaleDataTables.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_FemaleDataTables.BorderColor = System.Drawing.Color.Black
        Me.pnl_FemaleDataTables.Controls.Add(Me.lbl_FemaleAC)
        Me.pnl_FemaleDataTables.Controls.Add(Me.lbl_FDT1)
        Me.pnl_FemaleDataTables.Controls.Add(Me.tbx_FemaleAC)
        Me.pnl_FemaleDataTables.Controls.Add(Me.btn_AdjustFemaleAC)
        Me.pnl_FemaleDataTables.Controls.Add(Me.lbl_ActualFemaleData)
        Me.pnl_FemaleDataTables.Controls.Add(Me.dg_ActualFemaleData)
        Me.pnl_FemaleDataTables.Controls.Add(Me.lbl_ModelFemaleData)
        Me.pnl_FemaleDataTables.Controls.Add(Me.dg_ModelFemaleData)
        Me.pnl_FemaleDataTables.Controls.Add(Me.btn_ActualFemaleDataCC)
        Me.pnl_FemaleDataTables.Controls.Add(Me.btn_CopyActualFemaleData)
        Me.pnl_FemaleDataTables.Controls.Add(Me.btn_ModelFemaleDataCC)
        Me.pnl_FemaleDataTables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_FemaleDataTables.Location = New System.Drawing.Point(0, 0)
        Me.pnl_FemaleDataTables.Name = "pnl_FemaleDataTables"
        Me.pnl_FemaleDataTables.Size = New System.Drawing.Size(968, 464)
        Me.pnl_FemaleDataTables.TabIndex = 0
        '
        'lbl_FemaleAC
        '
        Me.lbl_FemaleAC.Location = New System.Drawing.Point(10, 10)
        Me.lbl_FemaleAC.Name = "lbl_FemaleAC"
        Me.lbl_FemaleAC.Size = New System.Drawing.Size(600, 20)
        Me.lbl_FemaleAC.TabIndex = 0
        Me.lbl_FemaleAC.Text = "Number of Age Classes Retrieved From The Studbook:"
        '
        'lbl_FDT1
        '
        Me.lbl_FDT1.Location = New System.Drawing.Point(10, 37)
        Me.lbl_FDT1.Name = "lbl_FDT1"
        Me.lbl_FDT1.Size = New System.Drawing.Size(180, 20)
        Me.lbl_FDT1.TabIndex = 1
        Me.lbl_FDT1.Text = "Total Number of Age Classes:"
        '
        'tbx_FemaleAC
        '
        Me.tbx_FemaleAC.Location = New System.Drawing.Point(195, 37)
        Me.tbx_FemaleAC.Name = "tbx_FemaleAC"
        Me.tbx_FemaleAC.Size = New System.Drawing.Size(50, 20)
        Me.tbx_FemaleAC.TabIndex = 2
        '
        'btn_AdjustFemaleAC
        '
        Me.btn_AdjustFemaleAC.Location = New System.Drawing.Point(255, 35)
        Me.btn_AdjustFemaleAC.Name = "btn_AdjustFemaleAC"
        Me.btn_AdjustFemaleAC.Size = New System.Drawing.Size(140, 25)
        Me.btn_AdjustFemaleAC.TabIndex = 3
        Me.btn_AdjustFemaleAC.Text = "Adjust Age Classes"
        '
        'lbl_ActualFemaleData
        '
        Me.lbl_ActualFemaleData.Location = New System.Drawing.Point(10, 70)
        Me.lbl_ActualFemaleData.Name = "lbl_ActualFemaleData"
        Me.lbl_ActualFemaleData.Size = New System.Drawing.Size(465, 20)
        Me.lbl_ActualFemaleData.TabIndex = 4
        Me.lbl_ActualFemaleData.Text = "Actual Female Data"
        '
        'dg_ActualFemaleData
        '
        Me.dg_ActualFemaleData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dg_ActualFemaleData.CaptionVisible = False
        Me.dg_ActualFemaleData.Location = New System.Drawing.Point(10, 95)
        Me.dg_ActualFemaleData.Name = "dg_ActualFemaleData"
        Me.dg_ActualFemaleData.Size = New System.Drawing.Size(465, 330)
        Me.dg_ActualFemaleData.TabIndex = 5
        '
        'lbl_ModelFemaleData
        '
        Me.lbl_ModelFemaleData.Location = New System.Drawing.Point(485, 70)
        Me.lbl_ModelFemaleData.Name = "lbl_ModelFemaleData"
        Me.lbl_ModelFemaleData.Size = New System.Drawing.Size(473, 20)
        Me.lbl_ModelFemaleData.TabIndex = 6
        Me.lbl_ModelFemaleData.Text = "Model Female Data"
        '
        'dg_ModelFemaleData
        '
        Me.dg_ModelFemaleData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg_ModelFemaleData.CaptionVisible = False
        Me.dg_ModelFemaleData.Location = New System.Drawing.Point(485, 95)
        Me.dg_ModelFemaleData.Name = "dg_ModelFemaleData"
        Me.dg_ModelFemaleData.Size = New System.Drawing.Size(473, 330)
        Me.dg_ModelFemaleData.TabIndex = 7
        '
        'btn_ActualFemaleDataCC
        '
        Me.btn_ActualFemaleDataCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_ActualFemaleDataCC.Location = New System.Drawing.Point(10, 432)
        Me.btn_ActualFemaleDataCC.Name = "btn_ActualFemaleDataCC"
        Me.btn_ActualFemaleDataCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_ActualFemaleDataCC.TabIndex = 8
        Me.btn_ActualFemaleDataCC.Text = "To Clipboard"
        '
        'btn_CopyActualFemaleData
        '
        Me.btn_CopyActualFemaleData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_CopyActualFemaleData.Location = New System.Drawing.Point(140, 432)
        Me.btn_CopyActualFemaleData.Name = "btn_CopyActualFemaleData"
        Me.btn_CopyActualFemaleData.Size = New System.Drawing.Size(200, 25)
        Me.btn_CopyActualFemaleData.TabIndex = 9
        Me.btn_CopyActualFemaleData.Text = "Copy Actual Data To Model"
        '
        'btn_ModelFemaleDataCC
        '
        Me.btn_ModelFemaleDataCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_ModelFemaleDataCC.Location = New System.Drawing.Point(485, 432)
        Me.btn_ModelFemaleDataCC.Name = "btn_ModelFemaleDataCC"
        Me.btn_ModelFemaleDataCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_ModelFemaleDataCC.TabIndex = 10
        Me.btn_ModelFemaleDataCC.Text = "To Clipboard"
        '
        'pnl_Offspring
        '
        Me.pnl_Offspring.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_Offspring.BorderColor = System.Drawing.Color.Black
        Me.pnl_Offspring.Controls.Add(Me.lbl_ActualOffspring)
        Me.pnl_Offspring.Controls.Add(Me.dg_ActualOffspring)
        Me.pnl_Offspring.Controls.Add(Me.btn_ActualOffspringCC)
        Me.pnl_Offspring.Controls.Add(Me.btn_CopyActualOffspring)
        Me.pnl_Offspring.Controls.Add(Me.btn_GraphActualOffspring)
        Me.pnl_Offspring.Controls.Add(Me.lbl_ModelOffspring)
        Me.pnl_Offspring.Controls.Add(Me.dg_ModelOffspring)
        Me.pnl_Offspring.Controls.Add(Me.btn_ModelOffspringCC)
        Me.pnl_Offspring.Controls.Add(Me.btn_GraphModelOffspring)
        Me.pnl_Offspring.Controls.Add(Me.lbl_ANO1)
        Me.pnl_Offspring.Controls.Add(Me.tbx_OffspringEntries)
        Me.pnl_Offspring.Controls.Add(Me.btn_OffspringTableCreate)
        Me.pnl_Offspring.Controls.Add(Me.btn_OffspringEntriesAdd)
        Me.pnl_Offspring.Controls.Add(Me.ch_Offspring)
        Me.pnl_Offspring.Controls.Add(Me.btn_OffspringCC)
        Me.pnl_Offspring.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_Offspring.Location = New System.Drawing.Point(0, 0)
        Me.pnl_Offspring.Name = "pnl_Offspring"
        Me.pnl_Offspring.Size = New System.Drawing.Size(968, 464)
        Me.pnl_Offspring.TabIndex = 0
        '
        'lbl_ActualOffspring
        '
        Me.lbl_ActualOffspring.Location = New System.Drawing.Point(10, 10)
        Me.lbl_ActualOffspring.Name = "lbl_ActualOffspring"
        Me.lbl_ActualOffspring.Size = New System.Drawing.Size(260, 20)
        Me.lbl_ActualOffspring.TabIndex = 0
        Me.lbl_ActualOffspring.Text = "Actual Annual Number of Offspring"
        '
        'dg_ActualOffspring
        '
        Me.dg_ActualOffspring.CaptionVisible = False
        Me.dg_ActualOffspring.Location = New System.Drawing.Point(10, 35)
        Me.dg_ActualOffspring.Name = "dg_ActualOffspring"
        Me.dg_ActualOffspring.Size = New System.Drawing.Size(260, 200)
        Me.dg_ActualOffspring.TabIndex = 1
        '
        'btn_ActualOffspringCC
        '
        Me.btn_ActualOffspringCC.Location = New System.Drawing.Point(10, 240)
        Me.btn_ActualOffspringCC.Name = "btn_ActualOffspringCC"
        Me.btn_ActualOffspringCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_ActualOffspringCC.TabIndex = 2
        Me.btn_ActualOffspringCC.Text = "To Clipboard"
        '
        'btn_CopyActualOffspring
        '
        Me.btn_CopyActualOffspring.Location = New System.Drawing.Point(10, 270)
        Me.btn_CopyActualOffspring.Name = "btn_CopyActualOffspring"
        Me.btn_CopyActualOffspring.Size = New System.Drawing.Size(260, 25)
        Me.btn_CopyActualOffspring.TabIndex = 3
        Me.btn_CopyActualOffspring.Text = "Copy Actual Table To Model"
        '
        'btn_GraphActualOffspring
        '
        Me.btn_GraphActualOffspring.Location = New System.Drawing.Point(10, 300)
        Me.btn_GraphActualOffspring.Name = "btn_GraphActualOffspring"
        Me.btn_GraphActualOffspring.Size = New System.Drawing.Size(260, 25)
        Me.btn_GraphActualOffspring.TabIndex = 4
        Me.btn_GraphActualOffspring.Text = "Graph Actual Offspring"
        '
        'lbl_ModelOffspring
        '
        Me.lbl_ModelOffspring.Location = New System.Drawing.Point(280, 10)
        Me.lbl_ModelOffspring.Name = "lbl_ModelOffspring"
        Me.lbl_ModelOffspring.Size = New System.Drawing.Size(260, 20)
        Me.lbl_ModelOffspring.TabIndex = 5
        Me.lbl_ModelOffspring.Text = "Model Annual Number of Offspring"
        '
        'dg_ModelOffspring
        '
        Me.dg_ModelOffspring.CaptionVisible = False
        Me.dg_ModelOffspring.Location = New System.Drawing.Point(280, 35)
        Me.dg_ModelOffspring.Name = "dg_ModelOffspring"
        Me.dg_ModelOffspring.Size = New System.Drawing.Size(260, 200)
        Me.dg_ModelOffspring.TabIndex = 6
        '
        'btn_ModelOffspringCC
        '
        Me.btn_ModelOffspringCC.Location = New System.Drawing.Point(280, 240)
        Me.btn_ModelOffspringCC.Name = "btn_ModelOffspringCC"
        Me.btn_ModelOffspringCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_ModelOffspringCC.TabIndex = 7
        Me.btn_ModelOffspringCC.Text = "To Clipboard"
        '
        'btn_GraphModelOffspring
        '
        Me.btn_GraphModelOffspring.Location = New System.Drawing.Point(280, 300)
        Me.btn_GraphModelOffspring.Name = "btn_GraphModelOffspring"
        Me.btn_GraphModelOffspring.Size = New System.Drawing.Size(260, 25)
        Me.btn_GraphModelOffspring.TabIndex = 8
        Me.btn_GraphModelOffspring.Text = "Graph Model Offspring"
        '
        'lbl_ANO1
        '
        Me.lbl_ANO1.Location = New System.Drawing.Point(280, 337)
        Me.lbl_ANO1.Name = "lbl_ANO1"
        Me.lbl_ANO1.Size = New System.Drawing.Size(150, 20)
        Me.lbl_ANO1.TabIndex = 9
        Me.lbl_ANO1.Text = "Number of Entries:"
        '
        'tbx_OffspringEntries
        '
        Me.tbx_OffspringEntries.Location = New System.Drawing.Point(435, 335)
        Me.tbx_OffspringEntries.Name = "tbx_OffspringEntries"
        Me.tbx_OffspringEntries.Size = New System.Drawing.Size(60, 20)
        Me.tbx_OffspringEntries.TabIndex = 10
        '
        'btn_OffspringTableCreate
        '
        Me.btn_OffspringTableCreate.Location = New System.Drawing.Point(280, 362)
        Me.btn_OffspringTableCreate.Name = "btn_OffspringTableCreate"
        Me.btn_OffspringTableCreate.Size = New System.Drawing.Size(125, 25)
        Me.btn_OffspringTableCreate.TabIndex = 11
        Me.btn_OffspringTableCreate.Text = "Create New Table"
        '
        'btn_OffspringEntriesAdd
        '
        Me.btn_OffspringEntriesAdd.Location = New System.Drawing.Point(415, 362)
        Me.btn_OffspringEntriesAdd.Name = "btn_OffspringEntriesAdd"
        Me.btn_OffspringEntriesAdd.Size = New System.Drawing.Size(125, 25)
        Me.btn_OffspringEntriesAdd.TabIndex = 12
        Me.btn_OffspringEntriesAdd.Text = "Add Entries"
        '
        'ch_Offspring
        '
        Me.ch_Offspring.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ch_Offspring.Location = New System.Drawing.Point(550, 10)
        Me.ch_Offspring.Name = "ch_Offspring"
        Me.ch_Offspring.Size = New System.Drawing.Size(408, 415)
        Me.ch_Offspring.TabIndex = 13
        '
        'btn_OffspringCC
        '
        Me.btn_OffspringCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_OffspringCC.Location = New System.Drawing.Point(550, 432)
        Me.btn_OffspringCC.Name = "btn_OffspringCC"
        Me.btn_OffspringCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_OffspringCC.TabIndex = 14
        Me.btn_OffspringCC.Text = "To Clipboard"
        '
        'dg_AgePyramid
        '
        Me.dg_AgePyramid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dg_AgePyramid.CaptionVisible = False
        Me.dg_AgePyramid.Location = New System.Drawing.Point(10, 10)
        Me.dg_AgePyramid.Name = "dg_AgePyramid"
        Me.dg_AgePyramid.Size = New System.Drawing.Size(300, 330)
        Me.dg_AgePyramid.TabIndex = 0
        '
        'tbx_AgePyramid
        '
        Me.tbx_AgePyramid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbx_AgePyramid.Location = New System.Drawing.Point(10, 350)
        Me.tbx_AgePyramid.Multiline = True
        Me.tbx_AgePyramid.Name = "tbx_AgePyramid"
        Me.tbx_AgePyramid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbx_AgePyramid.Size = New System.Drawing.Size(300, 75)
        Me.tbx_AgePyramid.TabIndex = 1
        '
        'btn_AgePyramidGridCC
        '
        Me.btn_AgePyramidGridCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_AgePyramidGridCC.Location = New System.Drawing.Point(10, 432)
        Me.btn_AgePyramidGridCC.Name = "btn_AgePyramidGridCC"
        Me.btn_AgePyramidGridCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_AgePyramidGridCC.TabIndex = 2
        Me.btn_AgePyramidGridCC.Text = "To Clipboard"
        '
        'ch_AgePyramid
        '
        Me.ch_AgePyramid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ch_AgePyramid.Location = New System.Drawing.Point(320, 10)
        Me.ch_AgePyramid.Name = "ch_AgePyramid"
        Me.ch_AgePyramid.Size = New System.Drawing.Size(638, 415)
        Me.ch_AgePyramid.TabIndex = 3
        '
        'btn_AgePyramidChartCC
        '
        Me.btn_AgePyramidChartCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_AgePyramidChartCC.Location = New System.Drawing.Point(320, 432)
        Me.btn_AgePyramidChartCC.Name = "btn_AgePyramidChartCC"
        Me.btn_AgePyramidChartCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_AgePyramidChartCC.TabIndex = 4
        Me.btn_AgePyramidChartCC.Text = "To Clipboard"
        '
        'lbl_BSR1
        '
        Me.lbl_BSR1.Location = New System.Drawing.Point(10, 10)
        Me.lbl_BSR1.Name = "lbl_BSR1"
        Me.lbl_BSR1.Size = New System.Drawing.Size(400, 20)
        Me.lbl_BSR1.TabIndex = 0
        Me.lbl_BSR1.Text = "Actual Birth Sex Ratio"
        '
        'tbx_ActualBSR
        '
        Me.tbx_ActualBSR.Location = New System.Drawing.Point(10, 35)
        Me.tbx_ActualBSR.Multiline = True
        Me.tbx_ActualBSR.Name = "tbx_ActualBSR"
        Me.tbx_ActualBSR.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbx_ActualBSR.Size = New System.Drawing.Size(400, 70)
        Me.tbx_ActualBSR.TabIndex = 1
        '
        'dg_ActualBSR
        '
        Me.dg_ActualBSR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dg_ActualBSR.CaptionVisible = False
        Me.dg_ActualBSR.Location = New System.Drawing.Point(10, 115)
        Me.dg_ActualBSR.Name = "dg_ActualBSR"
        Me.dg_ActualBSR.Size = New System.Drawing.Size(400, 310)
        Me.dg_ActualBSR.TabIndex = 2
        '
        'btn_BSRCC
        '
        Me.btn_BSRCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_BSRCC.Location = New System.Drawing.Point(10, 432)
        Me.btn_BSRCC.Name = "btn_BSRCC"
        Me.btn_BSRCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_BSRCC.TabIndex = 3
        Me.btn_BSRCC.Text = "To Clipboard"
        '
        'lbl_BSR2
        '
        Me.lbl_BSR2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_BSR2.Location = New System.Drawing.Point(430, 10)
        Me.lbl_BSR2.Name = "lbl_BSR2"
        Me.lbl_BSR2.Size = New System.Drawing.Size(528, 20)
        Me.lbl_BSR2.TabIndex = 4
        Me.lbl_BSR2.Text = "Chi-Square Test"
        '
        'tbx_ChiSquare
        '
        Me.tbx_ChiSquare.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbx_ChiSquare.Location = New System.Drawing.Point(430, 35)
        Me.tbx_ChiSquare.Multiline = True
        Me.tbx_ChiSquare.Name = "tbx_ChiSquare"
        Me.tbx_ChiSquare.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbx_ChiSquare.Size = New System.Drawing.Size(528, 70)
        Me.tbx_ChiSquare.TabIndex = 5
        '
        'lbl_BSR3
        '
        Me.lbl_BSR3.Location = New System.Drawing.Point(430, 117)
        Me.lbl_BSR3.Name = "lbl_BSR3"
        Me.lbl_BSR3.Size = New System.Drawing.Size(150, 20)
        Me.lbl_BSR3.TabIndex = 6
        Me.lbl_BSR3.Text = "Model Birth Sex Ratio:"
        '
        'tbx_ModelBSR
        '
        Me.tbx_ModelBSR.Location = New System.Drawing.Point(585, 115)
        Me.tbx_ModelBSR.Name = "tbx_ModelBSR"
        Me.tbx_ModelBSR.Size = New System.Drawing.Size(60, 20)
        Me.tbx_ModelBSR.TabIndex = 7
        Me.tbx_ModelBSR.Text = "0.5"
        '
        'tbx_BSRHelp
        '
        Me.tbx_BSRHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbx_BSRHelp.Location = New System.Drawing.Point(430, 145)
        Me.tbx_BSRHelp.Multiline = True
        Me.tbx_BSRHelp.Name = "tbx_BSRHelp"
        Me.tbx_BSRHelp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbx_BSRHelp.Size = New System.Drawing.Size(528, 280)
        Me.tbx_BSRHelp.TabIndex = 8
        '
        'tct_ModelParameters
        '
        Me.tct_ModelParameters.Controls.Add(Me.tpg_MainParameters)
        Me.tct_ModelParameters.Controls.Add(Me.tpg_TPS)
        Me.tct_ModelParameters.Controls.Add(Me.tpg_GeneticManagement)
        Me.tct_ModelParameters.Controls.Add(Me.tpg_ImportExport)
        Me.tct_ModelParameters.Controls.Add(Me.tpg_Catastrophes)
        Me.tct_ModelParameters.Controls.Add(Me.tpg_Inbreeding)
        Me.tct_ModelParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tct_ModelParameters.ItemSize = New System.Drawing.Size(1, 1)
        Me.tct_ModelParameters.Location = New System.Drawing.Point(0, 25)
        Me.tct_ModelParameters.Name = "tct_ModelParameters"
        Me.tct_ModelParameters.Size = New System.Drawing.Size(976, 473)
        Me.tct_ModelParameters.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tct_ModelParameters.TabIndex = 0
        Me.tct_ModelParameters.TabStop = False
        '
        'ts_ModelParameters
        '
        Me.ts_ModelParameters.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsb_MainParameters, Me.ToolStripSeparator15, Me.tsb_TPS, Me.ToolStripSeparator16, Me.tsb_GeneticManagement, Me.ToolStripSeparator17, Me.tsb_ImportExport, Me.ToolStripSeparator18, Me.tsb_Catastrophes, Me.ToolStripSeparator19, Me.tsb_Inbreeding})
        Me.ts_ModelParameters.Location = New System.Drawing.Point(0, 0)
        Me.ts_ModelParameters.Name = "ts_ModelParameters"
        Me.ts_ModelParameters.Size = New System.Drawing.Size(976, 25)
        Me.ts_ModelParameters.TabIndex = 1
        '
        'tsb_MainParameters
        '
        Me.tsb_MainParameters.Name = "tsb_MainParameters"
        Me.tsb_MainParameters.Text = "Main Parameters"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        '
        'tsb_TPS
        '
        Me.tsb_TPS.Name = "tsb_TPS"
        Me.tsb_TPS.Text = "Target Population Size"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        '
        'tsb_GeneticManagement
        '
        Me.tsb_GeneticManagement.Name = "tsb_GeneticManagement"
        Me.tsb_GeneticManagement.Text = "Genetic Management"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        '
        'tsb_ImportExport
        '
        Me.tsb_ImportExport.Name = "tsb_ImportExport"
        Me.tsb_ImportExport.Text = "Imports and Exports"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        '
        'tsb_Catastrophes
        '
        Me.tsb_Catastrophes.Name = "tsb_Catastrophes"
        Me.tsb_Catastrophes.Text = "Catastrophes"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        '
        'tsb_Inbreeding
        '
        Me.tsb_Inbreeding.Name = "tsb_Inbreeding"
        Me.tsb_Inbreeding.Text = "Inbreeding Depression"
        '
        'tpg_MainParameters
        '
        Me.tpg_MainParameters.Controls.Add(Me.pnl_MainParameters)
        Me.tpg_MainParameters.Location = New System.Drawing.Point(4, 5)
        Me.tpg_MainParameters.Name = "tpg_MainParameters"
        Me.tpg_MainParameters.Size = New System.Drawing.Size(968, 464)
        Me.tpg_MainParameters.TabIndex = 0
        '
        'tpg_TPS
        '
        Me.tpg_TPS.Controls.Add(Me.pnl_TPS)
        Me.tpg_TPS.Location = New System.Drawing.Point(4, 5)
        Me.tpg_TPS.Name = "tpg_TPS"
        Me.tpg_TPS.Size = New System.Drawing.Size(968, 464)
        Me.tpg_TPS.TabIndex = 1
        '
        'tpg_GeneticManagement
        '
        Me.tpg_GeneticManagement.Controls.Add(Me.pnl_GeneticManagement)
        Me.tpg_GeneticManagement.Location = New System.Drawing.Point(4, 5)
        Me.tpg_GeneticManagement.Name = "tpg_GeneticManagement"
        Me.tpg_GeneticManagement.Size = New System.Drawing.Size(968, 464)
        Me.tpg_GeneticManagement.TabIndex = 2
        '
        'tpg_ImportExport
        '
        Me.tpg_ImportExport.Controls.Add(Me.pnl_ImportExport)
        Me.tpg_ImportExport.Location = New System.Drawing.Point(4, 5)
        Me.tpg_ImportExport.Name = "tpg_ImportExport"
        Me.tpg_ImportExport.Size = New System.Drawing.Size(968, 464)
        Me.tpg_ImportExport.TabIndex = 3
        '
        'tpg_Catastrophes
        '
        Me.tpg_Catastrophes.Controls.Add(Me.pnl_Catastrophes)
        Me.tpg_Catastrophes.Location = New System.Drawing.Point(4, 5)
        Me.tpg_Catastrophes.Name = "tpg_Catastrophes"
        Me.tpg_Catastrophes.Size = New System.Drawing.Size(968, 464)
        Me.tpg_Catastrophes.TabIndex = 4
        '
        'tpg_Inbreeding
        '
        Me.tpg_Inbreeding.Controls.Add(Me.pnl_Inbreeding)
        Me.tpg_Inbreeding.Location = New System.Drawing.Point(4, 5)
        Me.tpg_Inbreeding.Name = "tpg_Inbreeding"
        Me.tpg_Inbreeding.Size = New System.Drawing.Size(968, 464)
        Me.tpg_Inbreeding.TabIndex = 5
        '
        'pnl_MainParameters
        '
        Me.pnl_MainParameters.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_MainParameters.BorderColor = System.Drawing.Color.Black
        Me.pnl_MainParameters.Controls.Add(Me.lbl_SpeciesBiology)
        Me.pnl_MainParameters.Controls.Add(Me.dg_SpeciesBiology)
        Me.pnl_MainParameters.Controls.Add(Me.lbl_ModelSettings)
        Me.pnl_MainParameters.Controls.Add(Me.dg_ModelSettings)
        Me.pnl_MainParameters.Controls.Add(Me.lbl_ModelOptions)
        Me.pnl_MainParameters.Controls.Add(Me.lbl_MO1)
        Me.pnl_MainParameters.Controls.Add(Me.btn_MO_Genetics)
        Me.pnl_MainParameters.Controls.Add(Me.lbl_MO2)
        Me.pnl_MainParameters.Controls.Add(Me.btn_MO_AP)
        Me.pnl_MainParameters.Controls.Add(Me.lbl_MO3)
        Me.pnl_MainParameters.Controls.Add(Me.btn_MO_Stdev)
        Me.pnl_MainParameters.Controls.Add(Me.lbl_MO4)
        Me.pnl_MainParameters.Controls.Add(Me.btn_MO_TPS)
        Me.pnl_MainParameters.Controls.Add(Me.lbl_MO5)
        Me.pnl_MainParameters.Controls.Add(Me.btn_MO_GM)
        Me.pnl_MainParameters.Controls.Add(Me.lbl_MO6)
        Me.pnl_MainParameters.Controls.Add(Me.btn_MO_IE)
        Me.pnl_MainParameters.Controls.Add(Me.lbl_MO7)
        Me.pnl_MainParameters.Controls.Add(Me.btn_MO_Cat)
        Me.pnl_MainParameters.Controls.Add(Me.lbl_MO8)
        Me.pnl_MainParameters.Controls.Add(Me.btn_MO_ICE)
        Me.pnl_MainParameters.Controls.Add(Me.btn_MainParametersCC)
        Me.pnl_MainParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_MainParameters.Location = New System.Drawing.Point(0, 0)
        Me.pnl_MainParameters.Name = "pnl_MainParameters"
        Me.pnl_MainParameters.Size = New System.Drawing.Size(968, 464)
        Me.pnl_MainParameters.TabIndex = 0
        '
        'lbl_SpeciesBiology
        '
        Me.lbl_SpeciesBiology.Location = New System.Drawing.Point(10, 10)
        Me.lbl_SpeciesBiology.Name = "lbl_SpeciesBiology"
        Me.lbl_SpeciesBiology.Size = New System.Drawing.Size(380, 20)
        Me.lbl_SpeciesBiology.TabIndex = 0
        Me.lbl_SpeciesBiology.Text = "Species Biology"
        '
        'dg_SpeciesBiology
        '
        Me.dg_SpeciesBiology.CaptionVisible = False
        Me.dg_SpeciesBiology.Location = New System.Drawing.Point(10, 35)
        Me.dg_SpeciesBiology.Name = "dg_SpeciesBiology"
        Me.dg_SpeciesBiology.Size = New System.Drawing.Size(380, 105)
        Me.dg_SpeciesBiology.TabIndex = 1
        '
        'lbl_ModelSettings
        '
        Me.lbl_ModelSettings.Location = New System.Drawing.Point(10, 155)
        Me.lbl_ModelSettings.Name = "lbl_ModelSettings"
        Me.lbl_ModelSettings.Size = New System.Drawing.Size(380, 20)
        Me.lbl_ModelSettings.TabIndex = 2
        Me.lbl_ModelSettings.Text = "Model Settings"
        '
        'dg_ModelSettings
        '
        Me.dg_ModelSettings.CaptionVisible = False
        Me.dg_ModelSettings.Location = New System.Drawing.Point(10, 180)
        Me.dg_ModelSettings.Name = "dg_ModelSettings"
        Me.dg_ModelSettings.Size = New System.Drawing.Size(380, 130)
        Me.dg_ModelSettings.TabIndex = 3
        '
        'lbl_ModelOptions
        '
        Me.lbl_ModelOptions.Location = New System.Drawing.Point(420, 10)
        Me.lbl_ModelOptions.Name = "lbl_ModelOptions"
        Me.lbl_ModelOptions.Size = New System.Drawing.Size(300, 20)
        Me.lbl_ModelOptions.TabIndex = 4
        Me.lbl_ModelOptions.Text = "Model Options"
        '
        'lbl_MO1
        '
        Me.lbl_MO1.Location = New System.Drawing.Point(420, 37)
        Me.lbl_MO1.Name = "lbl_MO1"
        Me.lbl_MO1.Size = New System.Drawing.Size(230, 20)
        Me.lbl_MO1.TabIndex = 5
        Me.lbl_MO1.Text = "Calculate Genetics"
        '
        'btn_MO_Genetics
        '
        Me.btn_MO_Genetics.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_MO_Genetics.Location = New System.Drawing.Point(655, 35)
        Me.btn_MO_Genetics.Name = "btn_MO_Genetics"
        Me.btn_MO_Genetics.Size = New System.Drawing.Size(60, 25)
        Me.btn_MO_Genetics.TabIndex = 6
        Me.btn_MO_Genetics.Text = "OFF"
        Me.btn_MO_Genetics.UseVisualStyleBackColor = False
        '
        'lbl_MO2
        '
        Me.lbl_MO2.Location = New System.Drawing.Point(420, 67)
        Me.lbl_MO2.Name = "lbl_MO2"
        Me.lbl_MO2.Size = New System.Drawing.Size(230, 20)
        Me.lbl_MO2.TabIndex = 7
        Me.lbl_MO2.Text = "Calculate Age Pyramids"
        '
        'btn_MO_AP
        '
        Me.btn_MO_AP.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_MO_AP.Location = New System.Drawing.Point(655, 65)
        Me.btn_MO_AP.Name = "btn_MO_AP"
        Me.btn_MO_AP.Size = New System.Drawing.Size(60, 25)
        Me.btn_MO_AP.TabIndex = 8
        Me.btn_MO_AP.Text = "OFF"
        Me.btn_MO_AP.UseVisualStyleBackColor = False
        '
        'lbl_MO3
        '
        Me.lbl_MO3.Location = New System.Drawing.Point(420, 97)
        Me.lbl_MO3.Name = "lbl_MO3"
        Me.lbl_MO3.Size = New System.Drawing.Size(230, 20)
        Me.lbl_MO3.TabIndex = 9
        Me.lbl_MO3.Text = "Calculate Standard Deviations"
        '
        'btn_MO_Stdev
        '
        Me.btn_MO_Stdev.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_MO_Stdev.Location = New System.Drawing.Point(655, 95)
        Me.btn_MO_Stdev.Name = "btn_MO_Stdev"
        Me.btn_MO_Stdev.Size = New System.Drawing.Size(60, 25)
        Me.btn_MO_Stdev.TabIndex = 10
        Me.btn_MO_Stdev.Text = "OFF"
        Me.btn_MO_Stdev.UseVisualStyleBackColor = False
        '
        'lbl_MO4
        '
        Me.lbl_MO4.Location = New System.Drawing.Point(420, 127)
        Me.lbl_MO4.Name = "lbl_MO4"
        Me.lbl_MO4.Size = New System.Drawing.Size(230, 20)
        Me.lbl_MO4.TabIndex = 11
        Me.lbl_MO4.Text = "Impose Target Population Size"
        '
        'btn_MO_TPS
        '
        Me.btn_MO_TPS.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_MO_TPS.Location = New System.Drawing.Point(655, 125)
        Me.btn_MO_TPS.Name = "btn_MO_TPS"
        Me.btn_MO_TPS.Size = New System.Drawing.Size(60, 25)
        Me.btn_MO_TPS.TabIndex = 12
        Me.btn_MO_TPS.Text = "OFF"
        Me.btn_MO_TPS.UseVisualStyleBackColor = False
        '
        'lbl_MO5
        '
        Me.lbl_MO5.Location = New System.Drawing.Point(420, 157)
        Me.lbl_MO5.Name = "lbl_MO5"
        Me.lbl_MO5.Size = New System.Drawing.Size(230, 20)
        Me.lbl_MO5.TabIndex = 13
        Me.lbl_MO5.Text = "Simulate Genetic Management"
        '
        'btn_MO_GM
        '
        Me.btn_MO_GM.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_MO_GM.Location = New System.Drawing.Point(655, 155)
        Me.btn_MO_GM.Name = "btn_MO_GM"
        Me.btn_MO_GM.Size = New System.Drawing.Size(60, 25)
        Me.btn_MO_GM.TabIndex = 14
        Me.btn_MO_GM.Text = "OFF"
        Me.btn_MO_GM.UseVisualStyleBackColor = False
        '
        'lbl_MO6
        '
        Me.lbl_MO6.Location = New System.Drawing.Point(420, 187)
        Me.lbl_MO6.Name = "lbl_MO6"
        Me.lbl_MO6.Size = New System.Drawing.Size(230, 20)
        Me.lbl_MO6.TabIndex = 15
        Me.lbl_MO6.Text = "Simulate Import/Export Events"
        '
        'btn_MO_IE
        '
        Me.btn_MO_IE.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_MO_IE.Location = New System.Drawing.Point(655, 185)
        Me.btn_MO_IE.Name = "btn_MO_IE"
        Me.btn_MO_IE.Size = New System.Drawing.Size(60, 25)
        Me.btn_MO_IE.TabIndex = 16
        Me.btn_MO_IE.Text = "OFF"
        Me.btn_MO_IE.UseVisualStyleBackColor = False
        '
        'lbl_MO7
        '
        Me.lbl_MO7.Location = New System.Drawing.Point(420, 217)
        Me.lbl_MO7.Name = "lbl_MO7"
        Me.lbl_MO7.Size = New System.Drawing.Size(230, 20)
        Me.lbl_MO7.TabIndex = 17
        Me.lbl_MO7.Text = "Simulate Catastrophe Events"
        '
        'btn_MO_Cat
        '
        Me.btn_MO_Cat.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_MO_Cat.Location = New System.Drawing.Point(655, 215)
        Me.btn_MO_Cat.Name = "btn_MO_Cat"
        Me.btn_MO_Cat.Size = New System.Drawing.Size(60, 25)
        Me.btn_MO_Cat.TabIndex = 18
        Me.btn_MO_Cat.Text = "OFF"
        Me.btn_MO_Cat.UseVisualStyleBackColor = False
        '
        'lbl_MO8
        '
        Me.lbl_MO8.Location = New System.Drawing.Point(420, 247)
        Me.lbl_MO8.Name = "lbl_MO8"
        Me.lbl_MO8.Size = New System.Drawing.Size(230, 20)
        Me.lbl_MO8.TabIndex = 19
        Me.lbl_MO8.Text = "Impose Inbreeding Depression"
        '
        'btn_MO_ICE
        '
        Me.btn_MO_ICE.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_MO_ICE.Location = New System.Drawing.Point(655, 245)
        Me.btn_MO_ICE.Name = "btn_MO_ICE"
        Me.btn_MO_ICE.Size = New System.Drawing.Size(60, 25)
        Me.btn_MO_ICE.TabIndex = 20
        Me.btn_MO_ICE.Text = "OFF"
        Me.btn_MO_ICE.UseVisualStyleBackColor = False
        '
        'btn_MainParametersCC
        '
        Me.btn_MainParametersCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_MainParametersCC.Location = New System.Drawing.Point(10, 432)
        Me.btn_MainParametersCC.Name = "btn_MainParametersCC"
        Me.btn_MainParametersCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_MainParametersCC.TabIndex = 21
        Me.btn_MainParametersCC.Text = "To Clipboard"
        '
        'pnl_TPS
        '
        Me.pnl_TPS.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_TPS.BorderColor = System.Drawing.Color.Black
        Me.pnl_TPS.Controls.Add(Me.lbl_TPS1)
        Me.pnl_TPS.Controls.Add(Me.btn_TPSYes)
        Me.pnl_TPS.Controls.Add(Me.btn_TPSNo)
        Me.pnl_TPS.Controls.Add(Me.lbl_TPS2)
        Me.pnl_TPS.Controls.Add(Me.tbx_TPS)
        Me.pnl_TPS.Controls.Add(Me.lbl_TPS3)
        Me.pnl_TPS.Controls.Add(Me.rbtn_TPSHard)
        Me.pnl_TPS.Controls.Add(Me.rbtn_TPSYears)
        Me.pnl_TPS.Controls.Add(Me.tbx_TPSYears)
        Me.pnl_TPS.Controls.Add(Me.lbl_TPSYears)
        Me.pnl_TPS.Controls.Add(Me.rbtn_TPSBirths)
        Me.pnl_TPS.Controls.Add(Me.tbx_TPSBirths)
        Me.pnl_TPS.Controls.Add(Me.lbl_TPSBirths)
        Me.pnl_TPS.Controls.Add(Me.lbl_TPS4)
        Me.pnl_TPS.Controls.Add(Me.tbx_TPSBasis)
        Me.pnl_TPS.Controls.Add(Me.btn_TPSCC)
        Me.pnl_TPS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_TPS.Location = New System.Drawing.Point(0, 0)
        Me.pnl_TPS.Name = "pnl_TPS"
        Me.pnl_TPS.Size = New System.Drawing.Size(968, 464)
        Me.pnl_TPS.TabIndex = 0
        '
        'lbl_TPS1
        '
        Me.lbl_TPS1.Location = New System.Drawing.Point(10, 12)
        Me.lbl_TPS1.Name = "lbl_TPS1"
        Me.lbl_TPS1.Size = New System.Drawing.Size(300, 20)
        Me.lbl_TPS1.TabIndex = 0
        Me.lbl_TPS1.Text = "Impose a target population size (TPS)?"
        '
        'btn_TPSYes
        '
        Me.btn_TPSYes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_TPSYes.Location = New System.Drawing.Point(320, 10)
        Me.btn_TPSYes.Name = "btn_TPSYes"
        Me.btn_TPSYes.Size = New System.Drawing.Size(60, 25)
        Me.btn_TPSYes.TabIndex = 1
        Me.btn_TPSYes.Text = "Yes"
        Me.btn_TPSYes.UseVisualStyleBackColor = False
        '
        'btn_TPSNo
        '
        Me.btn_TPSNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_TPSNo.Location = New System.Drawing.Point(390, 10)
        Me.btn_TPSNo.Name = "btn_TPSNo"
        Me.btn_TPSNo.Size = New System.Drawing.Size(60, 25)
        Me.btn_TPSNo.TabIndex = 2
        Me.btn_TPSNo.Text = "No"
        Me.btn_TPSNo.UseVisualStyleBackColor = False
        '
        'lbl_TPS2
        '
        Me.lbl_TPS2.Location = New System.Drawing.Point(10, 47)
        Me.lbl_TPS2.Name = "lbl_TPS2"
        Me.lbl_TPS2.Size = New System.Drawing.Size(150, 20)
        Me.lbl_TPS2.TabIndex = 3
        Me.lbl_TPS2.Text = "Target Population Size:"
        '
        'tbx_TPS
        '
        Me.tbx_TPS.Location = New System.Drawing.Point(165, 45)
        Me.tbx_TPS.Name = "tbx_TPS"
        Me.tbx_TPS.Size = New System.Drawing.Size(60, 20)
        Me.tbx_TPS.TabIndex = 4
        Me.tbx_TPS.Text = "0"
        '
        'lbl_TPS3
        '
        Me.lbl_TPS3.Location = New System.Drawing.Point(10, 80)
        Me.lbl_TPS3.Name = "lbl_TPS3"
        Me.lbl_TPS3.Size = New System.Drawing.Size(300, 20)
        Me.lbl_TPS3.TabIndex = 5
        Me.lbl_TPS3.Text = "Strategy for reaching the TPS:"
        '
        'rbtn_TPSHard
        '
        Me.rbtn_TPSHard.Checked = True
        Me.rbtn_TPSHard.Location = New System.Drawing.Point(20, 105)
        Me.rbtn_TPSHard.Name = "rbtn_TPSHard"
        Me.rbtn_TPSHard.Size = New System.Drawing.Size(300, 20)
        Me.rbtn_TPSHard.TabIndex = 6
        Me.rbtn_TPSHard.Text = "Reach TPS as soon as possible"
        '
        'rbtn_TPSYears
        '
        Me.rbtn_TPSYears.Location = New System.Drawing.Point(20, 135)
        Me.rbtn_TPSYears.Name = "rbtn_TPSYears"
        Me.rbtn_TPSYears.Size = New System.Drawing.Size(130, 20)
        Me.rbtn_TPSYears.TabIndex = 7
        Me.rbtn_TPSYears.Text = "Reach TPS within"
        '
        'tbx_TPSYears
        '
        Me.tbx_TPSYears.Location = New System.Drawing.Point(155, 135)
        Me.tbx_TPSYears.Name = "tbx_TPSYears"
        Me.tbx_TPSYears.Size = New System.Drawing.Size(50, 20)
        Me.tbx_TPSYears.TabIndex = 8
        Me.tbx_TPSYears.Text = "1"
        '
        'lbl_TPSYears
        '
        Me.lbl_TPSYears.Location = New System.Drawing.Point(210, 137)
        Me.lbl_TPSYears.Name = "lbl_TPSYears"
        Me.lbl_TPSYears.Size = New System.Drawing.Size(60, 20)
        Me.lbl_TPSYears.TabIndex = 9
        Me.lbl_TPSYears.Text = "years"
        '
        'rbtn_TPSBirths
        '
        Me.rbtn_TPSBirths.Location = New System.Drawing.Point(20, 165)
        Me.rbtn_TPSBirths.Name = "rbtn_TPSBirths"
        Me.rbtn_TPSBirths.Size = New System.Drawing.Size(130, 20)
        Me.rbtn_TPSBirths.TabIndex = 10
        Me.rbtn_TPSBirths.Text = "Limit births to"
        '
        'tbx_TPSBirths
        '
        Me.tbx_TPSBirths.Location = New System.Drawing.Point(155, 165)
        Me.tbx_TPSBirths.Name = "tbx_TPSBirths"
        Me.tbx_TPSBirths.Size = New System.Drawing.Size(50, 20)
        Me.tbx_TPSBirths.TabIndex = 11
        Me.tbx_TPSBirths.Text = "0"
        '
        'lbl_TPSBirths
        '
        Me.lbl_TPSBirths.Location = New System.Drawing.Point(210, 167)
        Me.lbl_TPSBirths.Name = "lbl_TPSBirths"
        Me.lbl_TPSBirths.Size = New System.Drawing.Size(120, 20)
        Me.lbl_TPSBirths.TabIndex = 12
        Me.lbl_TPSBirths.Text = "births per year"
        '
        'lbl_TPS4
        '
        Me.lbl_TPS4.Location = New System.Drawing.Point(10, 200)
        Me.lbl_TPS4.Name = "lbl_TPS4"
        Me.lbl_TPS4.Size = New System.Drawing.Size(300, 20)
        Me.lbl_TPS4.TabIndex = 13
        Me.lbl_TPS4.Text = "Basis for the TPS:"
        '
        'tbx_TPSBasis
        '
        Me.tbx_TPSBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbx_TPSBasis.Location = New System.Drawing.Point(10, 225)
        Me.tbx_TPSBasis.Multiline = True
        Me.tbx_TPSBasis.Name = "tbx_TPSBasis"
        Me.tbx_TPSBasis.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbx_TPSBasis.Size = New System.Drawing.Size(600, 150)
        Me.tbx_TPSBasis.TabIndex = 14
        '
        'btn_TPSCC
        '
        Me.btn_TPSCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_TPSCC.Location = New System.Drawing.Point(10, 432)
        Me.btn_TPSCC.Name = "btn_TPSCC"
        Me.btn_TPSCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_TPSCC.TabIndex = 15
        Me.btn_TPSCC.Text = "To Clipboard"
        '
        'pnl_GeneticManagement
        '
        Me.pnl_GeneticManagement.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_GeneticManagement.BorderColor = System.Drawing.Color.Black
        Me.pnl_GeneticManagement.Controls.Add(Me.lbl_GM1)
        Me.pnl_GeneticManagement.Controls.Add(Me.btn_GMYes)
        Me.pnl_GeneticManagement.Controls.Add(Me.btn_GMNo)
        Me.pnl_GeneticManagement.Controls.Add(Me.lbl_GM0)
        Me.pnl_GeneticManagement.Controls.Add(Me.lbl_GM_PopMK)
        Me.pnl_GeneticManagement.Controls.Add(Me.lbl_GM_PopGD)
        Me.pnl_GeneticManagement.Controls.Add(Me.lbl_GM_PopKI)
        Me.pnl_GeneticManagement.Controls.Add(Me.lbl_GM_PopICE)
        Me.pnl_GeneticManagement.Controls.Add(Me.tbx_GMInfo)
        Me.pnl_GeneticManagement.Controls.Add(Me.lbl_GM_MK)
        Me.pnl_GeneticManagement.Controls.Add(Me.btn_GM_MK)
        Me.pnl_GeneticManagement.Controls.Add(Me.lbl_GM_KI)
        Me.pnl_GeneticManagement.Controls.Add(Me.tbx_GM_KI)
        Me.pnl_GeneticManagement.Controls.Add(Me.btn_GM_KI)
        Me.pnl_GeneticManagement.Controls.Add(Me.lbl_GM_ICE)
        Me.pnl_GeneticManagement.Controls.Add(Me.tbx_GM_ICE)
        Me.pnl_GeneticManagement.Controls.Add(Me.btn_GM_ICE)
        Me.pnl_GeneticManagement.Controls.Add(Me.lbl_GM_PopMK2)
        Me.pnl_GeneticManagement.Controls.Add(Me.btn_GM_PopMK)
        Me.pnl_GeneticManagement.Controls.Add(Me.btn_GeneticManagementCC)
        Me.pnl_GeneticManagement.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_GeneticManagement.Location = New System.Drawing.Point(0, 0)
        Me.pnl_GeneticManagement.Name = "pnl_GeneticManagement"
        Me.pnl_GeneticManagement.Size = New System.Drawing.Size(968, 464)
        Me.pnl_GeneticManagement.TabIndex = 0
        '
        'lbl_GM1
        '
        Me.lbl_GM1.Location = New System.Drawing.Point(10, 12)
        Me.lbl_GM1.Name = "lbl_GM1"
        Me.lbl_GM1.Size = New System.Drawing.Size(300, 20)
        Me.lbl_GM1.TabIndex = 0
        Me.lbl_GM1.Text = "Simulate genetic management?"
        '
        'btn_GMYes
        '
        Me.btn_GMYes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_GMYes.Location = New System.Drawing.Point(320, 10)
        Me.btn_GMYes.Name = "btn_GMYes"
        Me.btn_GMYes.Size = New System.Drawing.Size(60, 25)
        Me.btn_GMYes.TabIndex = 1
        Me.btn_GMYes.Text = "Yes"
        Me.btn_GMYes.UseVisualStyleBackColor = False
        '
        'btn_GMNo
        '
        Me.btn_GMNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_GMNo.Location = New System.Drawing.Point(390, 10)
        Me.btn_GMNo.Name = "btn_GMNo"
        Me.btn_GMNo.Size = New System.Drawing.Size(60, 25)
        Me.btn_GMNo.TabIndex = 2
        Me.btn_GMNo.Text = "No"
        Me.btn_GMNo.UseVisualStyleBackColor = False
        '
        'lbl_GM0
        '
        Me.lbl_GM0.Location = New System.Drawing.Point(10, 45)
        Me.lbl_GM0.Name = "lbl_GM0"
        Me.lbl_GM0.Size = New System.Drawing.Size(400, 20)
        Me.lbl_GM0.TabIndex = 3
        Me.lbl_GM0.Text = "Population Statistics"
        '
        'lbl_GM_PopMK
        '
        Me.lbl_GM_PopMK.Location = New System.Drawing.Point(10, 70)
        Me.lbl_GM_PopMK.Name = "lbl_GM_PopMK"
        Me.lbl_GM_PopMK.Size = New System.Drawing.Size(400, 20)
        Me.lbl_GM_PopMK.TabIndex = 4
        Me.lbl_GM_PopMK.Text = "Population Mean Kinship:"
        '
        'lbl_GM_PopGD
        '
        Me.lbl_GM_PopGD.Location = New System.Drawing.Point(10, 95)
        Me.lbl_GM_PopGD.Name = "lbl_GM_PopGD"
        Me.lbl_GM_PopGD.Size = New System.Drawing.Size(400, 20)
        Me.lbl_GM_PopGD.TabIndex = 5
        Me.lbl_GM_PopGD.Text = "Population Gene Diversity:"
        '
        'lbl_GM_PopKI
        '
        Me.lbl_GM_PopKI.Location = New System.Drawing.Point(10, 120)
        Me.lbl_GM_PopKI.Name = "lbl_GM_PopKI"
        Me.lbl_GM_PopKI.Size = New System.Drawing.Size(400, 20)
        Me.lbl_GM_PopKI.TabIndex = 6
        Me.lbl_GM_PopKI.Text = "Population % Known:"
        '
        'lbl_GM_PopICE
        '
        Me.lbl_GM_PopICE.Location = New System.Drawing.Point(10, 145)
        Me.lbl_GM_PopICE.Name = "lbl_GM_PopICE"
        Me.lbl_GM_PopICE.Size = New System.Drawing.Size(400, 20)
        Me.lbl_GM_PopICE.TabIndex = 7
        Me.lbl_GM_PopICE.Text = "Population Inbreeding Coefficient:"
        '
        'tbx_GMInfo
        '
        Me.tbx_GMInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbx_GMInfo.Location = New System.Drawing.Point(430, 45)
        Me.tbx_GMInfo.Multiline = True
        Me.tbx_GMInfo.Name = "tbx_GMInfo"
        Me.tbx_GMInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbx_GMInfo.Size = New System.Drawing.Size(528, 120)
        Me.tbx_GMInfo.TabIndex = 8
        '
        'lbl_GM_MK
        '
        Me.lbl_GM_MK.Location = New System.Drawing.Point(10, 187)
        Me.lbl_GM_MK.Name = "lbl_GM_MK"
        Me.lbl_GM_MK.Size = New System.Drawing.Size(500, 20)
        Me.lbl_GM_MK.TabIndex = 9
        Me.lbl_GM_MK.Text = "Pair individuals in order of mean kinship (lowest first)"
        '
        'btn_GM_MK
        '
        Me.btn_GM_MK.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_GM_MK.Location = New System.Drawing.Point(520, 185)
        Me.btn_GM_MK.Name = "btn_GM_MK"
        Me.btn_GM_MK.Size = New System.Drawing.Size(60, 25)
        Me.btn_GM_MK.TabIndex = 10
        Me.btn_GM_MK.Text = "OFF"
        Me.btn_GM_MK.UseVisualStyleBackColor = False
        '
        'lbl_GM_KI
        '
        Me.lbl_GM_KI.Location = New System.Drawing.Point(10, 222)
        Me.lbl_GM_KI.Name = "lbl_GM_KI"
        Me.lbl_GM_KI.Size = New System.Drawing.Size(400, 20)
        Me.lbl_GM_KI.TabIndex = 11
        Me.lbl_GM_KI.Text = "Only allow individuals to breed whose % Known is at least: "
        '
        'tbx_GM_KI
        '
        Me.tbx_GM_KI.Location = New System.Drawing.Point(415, 220)
        Me.tbx_GM_KI.Name = "tbx_GM_KI"
        Me.tbx_GM_KI.Size = New System.Drawing.Size(60, 20)
        Me.tbx_GM_KI.TabIndex = 12
        Me.tbx_GM_KI.Text = "0"
        '
        'btn_GM_KI
        '
        Me.btn_GM_KI.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_GM_KI.Location = New System.Drawing.Point(520, 220)
        Me.btn_GM_KI.Name = "btn_GM_KI"
        Me.btn_GM_KI.Size = New System.Drawing.Size(60, 25)
        Me.btn_GM_KI.TabIndex = 13
        Me.btn_GM_KI.Text = "OFF"
        Me.btn_GM_KI.UseVisualStyleBackColor = False
        '
        'lbl_GM_ICE
        '
        Me.lbl_GM_ICE.Location = New System.Drawing.Point(10, 257)
        Me.lbl_GM_ICE.Name = "lbl_GM_ICE"
        Me.lbl_GM_ICE.Size = New System.Drawing.Size(400, 20)
        Me.lbl_GM_ICE.TabIndex = 14
        Me.lbl_GM_ICE.Text = "Only pair individuals whose offspring inbreeding is below: "
        '
        'tbx_GM_ICE
        '
        Me.tbx_GM_ICE.Location = New System.Drawing.Point(415, 255)
        Me.tbx_GM_ICE.Name = "tbx_GM_ICE"
        Me.tbx_GM_ICE.Size = New System.Drawing.Size(60, 20)
        Me.tbx_GM_ICE.TabIndex = 15
        Me.tbx_GM_ICE.Text = "1"
        '
        'btn_GM_ICE
        '
        Me.btn_GM_ICE.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_GM_ICE.Location = New System.Drawing.Point(520, 255)
        Me.btn_GM_ICE.Name = "btn_GM_ICE"
        Me.btn_GM_ICE.Size = New System.Drawing.Size(60, 25)
        Me.btn_GM_ICE.TabIndex = 16
        Me.btn_GM_ICE.Text = "OFF"
        Me.btn_GM_ICE.UseVisualStyleBackColor = False
        '
        'lbl_GM_PopMK2
        '
        Me.lbl_GM_PopMK2.Location = New System.Drawing.Point(10, 292)
        Me.lbl_GM_PopMK2.Name = "lbl_GM_PopMK2"
        Me.lbl_GM_PopMK2.Size = New System.Drawing.Size(500, 20)
        Me.lbl_GM_PopMK2.TabIndex = 17
        Me.lbl_GM_PopMK2.Text = "Only pair individuals whose average MK is at or below the population MK"
        '
        'btn_GM_PopMK
        '
        Me.btn_GM_PopMK.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_GM_PopMK.Location = New System.Drawing.Point(520, 290)
        Me.btn_GM_PopMK.Name = "btn_GM_PopMK"
        Me.btn_GM_PopMK.Size = New System.Drawing.Size(60, 25)
        Me.btn_GM_PopMK.TabIndex = 18
        Me.btn_GM_PopMK.Text = "OFF"
        Me.btn_GM_PopMK.UseVisualStyleBackColor = False
        '
        'btn_GeneticManagementCC
        '
        Me.btn_GeneticManagementCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_GeneticManagementCC.Location = New System.Drawing.Point(10, 432)
        Me.btn_GeneticManagementCC.Name = "btn_GeneticManagementCC"
        Me.btn_GeneticManagementCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_GeneticManagementCC.TabIndex = 19
        Me.btn_GeneticManagementCC.Text = "To Clipboard"
        '
        'pnl_ImportExport
        '
        Me.pnl_ImportExport.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_ImportExport.BorderColor = System.Drawing.Color.Black
        Me.pnl_ImportExport.Controls.Add(Me.lbl_IE1)
        Me.pnl_ImportExport.Controls.Add(Me.btn_IEYes)
        Me.pnl_ImportExport.Controls.Add(Me.btn_IENo)
        Me.pnl_ImportExport.Controls.Add(Me.btn_AddIE)
        Me.pnl_ImportExport.Controls.Add(Me.btn_CopyIE)
        Me.pnl_ImportExport.Controls.Add(Me.btn_RemoveIE)
        Me.pnl_ImportExport.Controls.Add(Me.btn_ClearIE)
        Me.pnl_ImportExport.Controls.Add(Me.dg_ImportExport)
        Me.pnl_ImportExport.Controls.Add(Me.btn_ImportExportCC)
        Me.pnl_ImportExport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ImportExport.Location = New System.Drawing.Point(0, 0)
        Me.pnl_ImportExport.Name = "pnl_ImportExport"
        Me.pnl_ImportExport.Size = New System.Drawing.Size(968, 464)
        Me.pnl_ImportExport.TabIndex = 0
        '
        'lbl_IE1
        '
        Me.lbl_IE1.Location = New System.Drawing.Point(10, 12)
        Me.lbl_IE1.Name = "lbl_IE1"
        Me.lbl_IE1.Size = New System.Drawing.Size(300, 20)
        Me.lbl_IE1.TabIndex = 0
        Me.lbl_IE1.Text = "Simulate imports and exports?"
        '
        'btn_IEYes
        '
        Me.btn_IEYes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_IEYes.Location = New System.Drawing.Point(320, 10)
        Me.btn_IEYes.Name = "btn_IEYes"
        Me.btn_IEYes.Size = New System.Drawing.Size(60, 25)
        Me.btn_IEYes.TabIndex = 1
        Me.btn_IEYes.Text = "Yes"
        Me.btn_IEYes.UseVisualStyleBackColor = False
        '
        'btn_IENo
        '
        Me.btn_IENo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_IENo.Location = New System.Drawing.Point(390, 10)
        Me.btn_IENo.Name = "btn_IENo"
        Me.btn_IENo.Size = New System.Drawing.Size(60, 25)
        Me.btn_IENo.TabIndex = 2
        Me.btn_IENo.Text = "No"
        Me.btn_IENo.UseVisualStyleBackColor = False
        '
        'btn_AddIE
        '
        Me.btn_AddIE.Location = New System.Drawing.Point(10, 45)
        Me.btn_AddIE.Name = "btn_AddIE"
        Me.btn_AddIE.Size = New System.Drawing.Size(120, 25)
        Me.btn_AddIE.TabIndex = 3
        Me.btn_AddIE.Text = "Add Entry"
        '
        'btn_CopyIE
        '
        Me.btn_CopyIE.Location = New System.Drawing.Point(140, 45)
        Me.btn_CopyIE.Name = "btn_CopyIE"
        Me.btn_CopyIE.Size = New System.Drawing.Size(120, 25)
        Me.btn_CopyIE.TabIndex = 4
        Me.btn_CopyIE.Text = "Copy Selected"
        '
        'btn_RemoveIE
        '
        Me.btn_RemoveIE.Location = New System.Drawing.Point(270, 45)
        Me.btn_RemoveIE.Name = "btn_RemoveIE"
        Me.btn_RemoveIE.Size = New System.Drawing.Size(120, 25)
        Me.btn_RemoveIE.TabIndex = 5
        Me.btn_RemoveIE.Text = "Remove Selected"
        '
        'btn_ClearIE
        '
        Me.btn_ClearIE.Location = New System.Drawing.Point(400, 45)
        Me.btn_ClearIE.Name = "btn_ClearIE"
        Me.btn_ClearIE.Size = New System.Drawing.Size(120, 25)
        Me.btn_ClearIE.TabIndex = 6
        Me.btn_ClearIE.Text = "Clear All"
        '
        'dg_ImportExport
        '
        Me.dg_ImportExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg_ImportExport.CaptionVisible = False
        Me.dg_ImportExport.Location = New System.Drawing.Point(10, 80)
        Me.dg_ImportExport.Name = "dg_ImportExport"
        Me.dg_ImportExport.Size = New System.Drawing.Size(948, 345)
        Me.dg_ImportExport.TabIndex = 7
        '
        'btn_ImportExportCC
        '
        Me.btn_ImportExportCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_ImportExportCC.Location = New System.Drawing.Point(10, 432)
        Me.btn_ImportExportCC.Name = "btn_ImportExportCC"
        Me.btn_ImportExportCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_ImportExportCC.TabIndex = 8
        Me.btn_ImportExportCC.Text = "To Clipboard"
        '
        'pnl_Catastrophes
        '
        Me.pnl_Catastrophes.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_Catastrophes.BorderColor = System.Drawing.Color.Black
        Me.pnl_Catastrophes.Controls.Add(Me.lbl_Cat1)
        Me.pnl_Catastrophes.Controls.Add(Me.btn_CatYes)
        Me.pnl_Catastrophes.Controls.Add(Me.btn_CatNo)
        Me.pnl_Catastrophes.Controls.Add(Me.btn_AddCat)
        Me.pnl_Catastrophes.Controls.Add(Me.btn_CopyCat)
        Me.pnl_Catastrophes.Controls.Add(Me.btn_RemoveCat)
        Me.pnl_Catastrophes.Controls.Add(Me.btn_ClearCat)
        Me.pnl_Catastrophes.Controls.Add(Me.btn_InitialCat)
        Me.pnl_Catastrophes.Controls.Add(Me.dg_Catastrophes)
        Me.pnl_Catastrophes.Controls.Add(Me.btn_CatastrophesCC)
        Me.pnl_Catastrophes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_Catastrophes.Location = New System.Drawing.Point(0, 0)
        Me.pnl_Catastrophes.Name = "pnl_Catastrophes"
        Me.pnl_Catastrophes.Size = New System.Drawing.Size(968, 464)
        Me.pnl_Catastrophes.TabIndex = 0
        '
        'lbl_Cat1
        '
        Me.lbl_Cat1.Location = New System.Drawing.Point(10, 12)
        Me.lbl_Cat1.Name = "lbl_Cat1"
        Me.lbl_Cat1.Size = New System.Drawing.Size(300, 20)
        Me.lbl_Cat1.TabIndex = 0
        Me.lbl_Cat1.Text = "Simulate catastrophes?"
        '
        'btn_CatYes
        '
        Me.btn_CatYes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_CatYes.Location = New System.Drawing.Point(320, 10)
        Me.btn_CatYes.Name = "btn_CatYes"
        Me.btn_CatYes.Size = New System.Drawing.Size(60, 25)
        Me.btn_CatYes.TabIndex = 1
        Me.btn_CatYes.Text = "Yes"
        Me.btn_CatYes.UseVisualStyleBackColor = False
        '
        'btn_CatNo
        '
        Me.btn_CatNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_CatNo.Location = New System.Drawing.Point(390, 10)
        Me.btn_CatNo.Name = "btn_CatNo"
        Me.btn_CatNo.Size = New System.Drawing.Size(60, 25)
        Me.btn_CatNo.TabIndex = 2
        Me.btn_CatNo.Text = "No"
        Me.btn_CatNo.UseVisualStyleBackColor = False
        '
        'btn_AddCat
        '
        Me.btn_AddCat.Location = New System.Drawing.Point(10, 45)
        Me.btn_AddCat.Name = "btn_AddCat"
        Me.btn_AddCat.Size = New System.Drawing.Size(120, 25)
        Me.btn_AddCat.TabIndex = 3
        Me.btn_AddCat.Text = "Add Entry"
        '
        'btn_CopyCat
        '
        Me.btn_CopyCat.Location = New System.Drawing.Point(140, 45)
        Me.btn_CopyCat.Name = "btn_CopyCat"
        Me.btn_CopyCat.Size = New System.Drawing.Size(120, 25)
        Me.btn_CopyCat.TabIndex = 4
        Me.btn_CopyCat.Text = "Copy Selected"
        '
        'btn_RemoveCat
        '
        Me.btn_RemoveCat.Location = New System.Drawing.Point(270, 45)
        Me.btn_RemoveCat.Name = "btn_RemoveCat"
        Me.btn_RemoveCat.Size = New System.Drawing.Size(120, 25)
        Me.btn_RemoveCat.TabIndex = 5
        Me.btn_RemoveCat.Text = "Remove Selected"
        '
        'btn_ClearCat
        '
        Me.btn_ClearCat.Location = New System.Drawing.Point(400, 45)
        Me.btn_ClearCat.Name = "btn_ClearCat"
        Me.btn_ClearCat.Size = New System.Drawing.Size(120, 25)
        Me.btn_ClearCat.TabIndex = 6
        Me.btn_ClearCat.Text = "Clear All"
        '
        'btn_InitialCat
        '
        Me.btn_InitialCat.Location = New System.Drawing.Point(530, 45)
        Me.btn_InitialCat.Name = "btn_InitialCat"
        Me.btn_InitialCat.Size = New System.Drawing.Size(160, 25)
        Me.btn_InitialCat.TabIndex = 7
        Me.btn_InitialCat.Text = "Show Initial Vital Rates"
        '
        'dg_Catastrophes
        '
        Me.dg_Catastrophes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg_Catastrophes.CaptionVisible = False
        Me.dg_Catastrophes.Location = New System.Drawing.Point(10, 80)
        Me.dg_Catastrophes.Name = "dg_Catastrophes"
        Me.dg_Catastrophes.Size = New System.Drawing.Size(948, 345)
        Me.dg_Catastrophes.TabIndex = 8
        '
        'btn_CatastrophesCC
        '
        Me.btn_CatastrophesCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_CatastrophesCC.Location = New System.Drawing.Point(10, 432)
        Me.btn_CatastrophesCC.Name = "btn_CatastrophesCC"
        Me.btn_CatastrophesCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_CatastrophesCC.TabIndex = 9
        Me.btn_CatastrophesCC.Text = "To Clipboard"
        '
        'pnl_Inbreeding
        '
        Me.pnl_Inbreeding.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_Inbreeding.BorderColor = System.Drawing.Color.Black
        Me.pnl_Inbreeding.Controls.Add(Me.lbl_ICE1)
        Me.pnl_Inbreeding.Controls.Add(Me.btn_ICEYes)
        Me.pnl_Inbreeding.Controls.Add(Me.btn_ICENo)
        Me.pnl_Inbreeding.Controls.Add(Me.lbl_ICE_ICE)
        Me.pnl_Inbreeding.Controls.Add(Me.btn_AddICE)
        Me.pnl_Inbreeding.Controls.Add(Me.btn_CopyICE)
        Me.pnl_Inbreeding.Controls.Add(Me.btn_RemoveICE)
        Me.pnl_Inbreeding.Controls.Add(Me.btn_ClearICE)
        Me.pnl_Inbreeding.Controls.Add(Me.btn_InitialICE)
        Me.pnl_Inbreeding.Controls.Add(Me.dg_Inbreeding)
        Me.pnl_Inbreeding.Controls.Add(Me.btn_InbreedingCC)
        Me.pnl_Inbreeding.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_Inbreeding.Location = New System.Drawing.Point(0, 0)
        Me.pnl_Inbreeding.Name = "pnl_Inbreeding"
        Me.pnl_Inbreeding.Size = New System.Drawing.Size(968, 464)
        Me.pnl_Inbreeding.TabIndex = 0
        '
        'lbl_ICE1
        '
        Me.lbl_ICE1.Location = New System.Drawing.Point(10, 12)
        Me.lbl_ICE1.Name = "lbl_ICE1"
        Me.lbl_ICE1.Size = New System.Drawing.Size(300, 20)
        Me.lbl_ICE1.TabIndex = 0
        Me.lbl_ICE1.Text = "Impose inbreeding depression?"
        '
        'btn_ICEYes
        '
        Me.btn_ICEYes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_ICEYes.Location = New System.Drawing.Point(320, 10)
        Me.btn_ICEYes.Name = "btn_ICEYes"
        Me.btn_ICEYes.Size = New System.Drawing.Size(60, 25)
        Me.btn_ICEYes.TabIndex = 1
        Me.btn_ICEYes.Text = "Yes"
        Me.btn_ICEYes.UseVisualStyleBackColor = False
        '
        'btn_ICENo
        '
        Me.btn_ICENo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_ICENo.Location = New System.Drawing.Point(390, 10)
        Me.btn_ICENo.Name = "btn_ICENo"
        Me.btn_ICENo.Size = New System.Drawing.Size(60, 25)
        Me.btn_ICENo.TabIndex = 2
        Me.btn_ICENo.Text = "No"
        Me.btn_ICENo.UseVisualStyleBackColor = False
        '
        'lbl_ICE_ICE
        '
        Me.lbl_ICE_ICE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_ICE_ICE.Location = New System.Drawing.Point(470, 12)
        Me.lbl_ICE_ICE.Name = "lbl_ICE_ICE"
        Me.lbl_ICE_ICE.Size = New System.Drawing.Size(488, 20)
        Me.lbl_ICE_ICE.TabIndex = 3
        Me.lbl_ICE_ICE.Text = "Included Individuals Population Inbreeding Coefficient:"
        '
        'btn_AddICE
        '
        Me.btn_AddICE.Location = New System.Drawing.Point(10, 45)
        Me.btn_AddICE.Name = "btn_AddICE"
        Me.btn_AddICE.Size = New System.Drawing.Size(120, 25)
        Me.btn_AddICE.TabIndex = 4
        Me.btn_AddICE.Text = "Add Entry"
        '
        'btn_CopyICE
        '
        Me.btn_CopyICE.Location = New System.Drawing.Point(140, 45)
        Me.btn_CopyICE.Name = "btn_CopyICE"
        Me.btn_CopyICE.Size = New System.Drawing.Size(120, 25)
        Me.btn_CopyICE.TabIndex = 5
        Me.btn_CopyICE.Text = "Copy Selected"
        '
        'btn_RemoveICE
        '
        Me.btn_RemoveICE.Location = New System.Drawing.Point(270, 45)
        Me.btn_RemoveICE.Name = "btn_RemoveICE"
        Me.btn_RemoveICE.Size = New System.Drawing.Size(120, 25)
        Me.btn_RemoveICE.TabIndex = 6
        Me.btn_RemoveICE.Text = "Remove Selected"
        '
        'btn_ClearICE
        '
        Me.btn_ClearICE.Location = New System.Drawing.Point(400, 45)
        Me.btn_ClearICE.Name = "btn_ClearICE"
        Me.btn_ClearICE.Size = New System.Drawing.Size(120, 25)
        Me.btn_ClearICE.TabIndex = 7
        Me.btn_ClearICE.Text = "Clear All"
        '
        'btn_InitialICE
        '
        Me.btn_InitialICE.Location = New System.Drawing.Point(530, 45)
        Me.btn_InitialICE.Name = "btn_InitialICE"
        Me.btn_InitialICE.Size = New System.Drawing.Size(160, 25)
        Me.btn_InitialICE.TabIndex = 8
        Me.btn_InitialICE.Text = "Show Initial Vital Rates"
        '
        'dg_Inbreeding
        '
        Me.dg_Inbreeding.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg_Inbreeding.CaptionVisible = False
        Me.dg_Inbreeding.Location = New System.Drawing.Point(10, 80)
        Me.dg_Inbreeding.Name = "dg_Inbreeding"
        Me.dg_Inbreeding.Size = New System.Drawing.Size(948, 345)
        Me.dg_Inbreeding.TabIndex = 9
        '
        'btn_InbreedingCC
        '
        Me.btn_InbreedingCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_InbreedingCC.Location = New System.Drawing.Point(10, 432)
        Me.btn_InbreedingCC.Name = "btn_InbreedingCC"
        Me.btn_InbreedingCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_InbreedingCC.TabIndex = 10
        Me.btn_InbreedingCC.Text = "To Clipboard"
        '
        'pnl_Run
        '
        Me.pnl_Run.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_Run.BorderColor = System.Drawing.Color.Black
        Me.pnl_Run.Controls.Add(Me.lbl_Run)
        Me.pnl_Run.Controls.Add(Me.btn_RunDeterministic)
        Me.pnl_Run.Controls.Add(Me.btn_RunStochastic)
        Me.pnl_Run.Controls.Add(Me.btn_RunRisk)
        Me.pnl_Run.Controls.Add(Me.btn_RunResilience)
        Me.pnl_Run.Controls.Add(Me.btn_RunAll)
        Me.pnl_Run.Controls.Add(Me.ch_Run)
        Me.pnl_Run.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_Run.Location = New System.Drawing.Point(0, 0)
        Me.pnl_Run.Name = "pnl_Run"
        Me.pnl_Run.Size = New System.Drawing.Size(984, 532)
        Me.pnl_Run.TabIndex = 0
        '
        'lbl_Run
        '
        Me.lbl_Run.Location = New System.Drawing.Point(20, 20)
        Me.lbl_Run.Name = "lbl_Run"
        Me.lbl_Run.Size = New System.Drawing.Size(250, 25)
        Me.lbl_Run.TabIndex = 0
        Me.lbl_Run.Text = "Run Procedures"
        '
        'btn_RunDeterministic
        '
        Me.btn_RunDeterministic.Location = New System.Drawing.Point(20, 55)
        Me.btn_RunDeterministic.Name = "btn_RunDeterministic"
        Me.btn_RunDeterministic.Size = New System.Drawing.Size(250, 30)
        Me.btn_RunDeterministic.TabIndex = 1
        Me.btn_RunDeterministic.Text = "Run Deterministic Simulations"
        '
        'btn_RunStochastic
        '
        Me.btn_RunStochastic.Location = New System.Drawing.Point(20, 95)
        Me.btn_RunStochastic.Name = "btn_RunStochastic"
        Me.btn_RunStochastic.Size = New System.Drawing.Size(250, 30)
        Me.btn_RunStochastic.TabIndex = 2
        Me.btn_RunStochastic.Text = "Run Stochastic Simulations"
        '
        'btn_RunRisk
        '
        Me.btn_RunRisk.Location = New System.Drawing.Point(20, 135)
        Me.btn_RunRisk.Name = "btn_RunRisk"
        Me.btn_RunRisk.Size = New System.Drawing.Size(250, 30)
        Me.btn_RunRisk.TabIndex = 3
        Me.btn_RunRisk.Text = "Run Risk Simulations"
        '
        'btn_RunResilience
        '
        Me.btn_RunResilience.Location = New System.Drawing.Point(20, 175)
        Me.btn_RunResilience.Name = "btn_RunResilience"
        Me.btn_RunResilience.Size = New System.Drawing.Size(250, 30)
        Me.btn_RunResilience.TabIndex = 4
        Me.btn_RunResilience.Text = "Run Resilience Simulations"
        '
        'btn_RunAll
        '
        Me.btn_RunAll.Location = New System.Drawing.Point(20, 215)
        Me.btn_RunAll.Name = "btn_RunAll"
        Me.btn_RunAll.Size = New System.Drawing.Size(250, 30)
        Me.btn_RunAll.TabIndex = 5
        Me.btn_RunAll.Text = "Run All Simulations"
        '
        'ch_Run
        '
        Me.ch_Run.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ch_Run.Location = New System.Drawing.Point(290, 20)
        Me.ch_Run.Name = "ch_Run"
        Me.ch_Run.Size = New System.Drawing.Size(674, 492)
        Me.ch_Run.TabIndex = 6
        '
        'tct_Results
        '
        Me.tct_Results.Controls.Add(Me.tpg_ResultGraphs)
        Me.tct_Results.Controls.Add(Me.tpg_ResultTables)
        Me.tct_Results.Controls.Add(Me.tpg_RiskResults)
        Me.tct_Results.Controls.Add(Me.tpg_ComparativeRiskResults)
        Me.tct_Results.Controls.Add(Me.tpg_ResilienceResults)
        Me.tct_Results.Controls.Add(Me.tpg_AgePyramidGraphs)
        Me.tct_Results.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tct_Results.ItemSize = New System.Drawing.Size(1, 1)
        Me.tct_Results.Location = New System.Drawing.Point(0, 25)
        Me.tct_Results.Name = "tct_Results"
        Me.tct_Results.Size = New System.Drawing.Size(984, 507)
        Me.tct_Results.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tct_Results.TabIndex = 0
        Me.tct_Results.TabStop = False
        '
        'ts_Results
        '
        Me.ts_Results.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsb_ResultGraphs, Me.ToolStripSeparator20, Me.tsb_ResultTables, Me.ToolStripSeparator21, Me.tsb_RiskResults, Me.ToolStripSeparator22, Me.tsb_ComparativeRiskResults, Me.ToolStripSeparator23, Me.tsb_ResilienceResults, Me.ToolStripSeparator24, Me.tsb_AgePyramidGraphs})
        Me.ts_Results.Location = New System.Drawing.Point(0, 0)
        Me.ts_Results.Name = "ts_Results"
        Me.ts_Results.Size = New System.Drawing.Size(984, 25)
        Me.ts_Results.TabIndex = 1
        '
        'tsb_ResultGraphs
        '
        Me.tsb_ResultGraphs.Name = "tsb_ResultGraphs"
        Me.tsb_ResultGraphs.Text = "Result Graphs"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        '
        'tsb_ResultTables
        '
        Me.tsb_ResultTables.Name = "tsb_ResultTables"
        Me.tsb_ResultTables.Text = "Result Tables"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        '
        'tsb_RiskResults
        '
        Me.tsb_RiskResults.Name = "tsb_RiskResults"
        Me.tsb_RiskResults.Text = "Risk Results"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        '
        'tsb_ComparativeRiskResults
        '
        Me.tsb_ComparativeRiskResults.Name = "tsb_ComparativeRiskResults"
        Me.tsb_ComparativeRiskResults.Text = "Comparative Risk Results"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        '
        'tsb_ResilienceResults
        '
        Me.tsb_ResilienceResults.Name = "tsb_ResilienceResults"
        Me.tsb_ResilienceResults.Text = "Resilience Results"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        '
        'tsb_AgePyramidGraphs
        '
        Me.tsb_AgePyramidGraphs.Name = "tsb_AgePyramidGraphs"
        Me.tsb_AgePyramidGraphs.Text = "Age Pyramid Graphs"
        '
        'tpg_ResultGraphs
        '
        Me.tpg_ResultGraphs.Controls.Add(Me.ch_ResultGraph)
        Me.tpg_ResultGraphs.Controls.Add(Me.tbx_XMOD)
        Me.tpg_ResultGraphs.Controls.Add(Me.btn_XAxisMod)
        Me.tpg_ResultGraphs.Controls.Add(Me.tbx_YMOD)
        Me.tpg_ResultGraphs.Controls.Add(Me.btn_YAxisMod)
        Me.tpg_ResultGraphs.Controls.Add(Me.btn_ClearGraph)
        Me.tpg_ResultGraphs.Controls.Add(Me.btn_ResultGraphCC)
        Me.tpg_ResultGraphs.Controls.Add(Me.sc_ResultGraphs)
        Me.tpg_ResultGraphs.Location = New System.Drawing.Point(4, 5)
        Me.tpg_ResultGraphs.Name = "tpg_ResultGraphs"
        Me.tpg_ResultGraphs.Size = New System.Drawing.Size(976, 498)
        Me.tpg_ResultGraphs.TabIndex = 0
        '
        'tpg_ResultTables
        '
        Me.tpg_ResultTables.Controls.Add(Me.tct_ResultTables)
        Me.tpg_ResultTables.Controls.Add(Me.ts_ResultTables)
        Me.tpg_ResultTables.Location = New System.Drawing.Point(4, 5)
        Me.tpg_ResultTables.Name = "tpg_ResultTables"
        Me.tpg_ResultTables.Size = New System.Drawing.Size(976, 498)
        Me.tpg_ResultTables.TabIndex = 1
        '
        'tpg_RiskResults
        '
        Me.tpg_RiskResults.Controls.Add(Me.lbl_OverallRisk)
        Me.tpg_RiskResults.Controls.Add(Me.dg_RiskResults)
        Me.tpg_RiskResults.Controls.Add(Me.btn_RiskResultsCC)
        Me.tpg_RiskResults.Location = New System.Drawing.Point(4, 5)
        Me.tpg_RiskResults.Name = "tpg_RiskResults"
        Me.tpg_RiskResults.Size = New System.Drawing.Size(976, 498)
        Me.tpg_RiskResults.TabIndex = 2
        '
        'tpg_ComparativeRiskResults
        '
        Me.tpg_ComparativeRiskResults.Controls.Add(Me.dg_CRR)
        Me.tpg_ComparativeRiskResults.Controls.Add(Me.btn_CRRCC)
        Me.tpg_ComparativeRiskResults.Location = New System.Drawing.Point(4, 5)
        Me.tpg_ComparativeRiskResults.Name = "tpg_ComparativeRiskResults"
        Me.tpg_ComparativeRiskResults.Size = New System.Drawing.Size(976, 498)
        Me.tpg_ComparativeRiskResults.TabIndex = 3
        '
        'tpg_ResilienceResults
        '
        Me.tpg_ResilienceResults.Controls.Add(Me.dg_ResilienceResults)
        Me.tpg_ResilienceResults.Controls.Add(Me.btn_ResilienceResultsCC)
        Me.tpg_ResilienceResults.Location = New System.Drawing.Point(4, 5)
        Me.tpg_ResilienceResults.Name = "tpg_ResilienceResults"
        Me.tpg_ResilienceResults.Size = New System.Drawing.Size(976, 498)
        Me.tpg_ResilienceResults.TabIndex = 4
        '
        'tpg_AgePyramidGraphs
        '
        Me.tpg_AgePyramidGraphs.Controls.Add(Me.lbl_APG1)
        Me.tpg_AgePyramidGraphs.Controls.Add(Me.cmbx_APGScenSelect)
        Me.tpg_AgePyramidGraphs.Controls.Add(Me.lbl_APG2)
        Me.tpg_AgePyramidGraphs.Controls.Add(Me.tbx_InputYearAPG)
        Me.tpg_AgePyramidGraphs.Controls.Add(Me.btn_InputYearAPG)
        Me.tpg_AgePyramidGraphs.Controls.Add(Me.btn_BackAPG)
        Me.tpg_AgePyramidGraphs.Controls.Add(Me.btn_ForwardAPG)
        Me.tpg_AgePyramidGraphs.Controls.Add(Me.dg_AgePyramidGraph)
        Me.tpg_AgePyramidGraphs.Controls.Add(Me.tbx_AgePyramidGraph)
        Me.tpg_AgePyramidGraphs.Controls.Add(Me.btn_AgePyramidGraphGridCC)
        Me.tpg_AgePyramidGraphs.Controls.Add(Me.lbl_APGChart)
        Me.tpg_AgePyramidGraphs.Controls.Add(Me.ch_AgePyramidGraph)
        Me.tpg_AgePyramidGraphs.Controls.Add(Me.btn_AgePyramidGraphChartCC)
        Me.tpg_AgePyramidGraphs.Location = New System.Drawing.Point(4, 5)
        Me.tpg_AgePyramidGraphs.Name = "tpg_AgePyramidGraphs"
        Me.tpg_AgePyramidGraphs.Size = New System.Drawing.Size(976, 498)
        Me.tpg_AgePyramidGraphs.TabIndex = 5
        '
        'ch_ResultGraph
        '
        Me.ch_ResultGraph.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ch_ResultGraph.Location = New System.Drawing.Point(230, 10)
        Me.ch_ResultGraph.Name = "ch_ResultGraph"
        Me.ch_ResultGraph.Size = New System.Drawing.Size(736, 410)
        Me.ch_ResultGraph.TabIndex = 0
        '
        'tbx_XMOD
        '
        Me.tbx_XMOD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbx_XMOD.Location = New System.Drawing.Point(230, 430)
        Me.tbx_XMOD.Name = "tbx_XMOD"
        Me.tbx_XMOD.Size = New System.Drawing.Size(180, 20)
        Me.tbx_XMOD.TabIndex = 1
        '
        'btn_XAxisMod
        '
        Me.btn_XAxisMod.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_XAxisMod.Location = New System.Drawing.Point(415, 428)
        Me.btn_XAxisMod.Name = "btn_XAxisMod"
        Me.btn_XAxisMod.Size = New System.Drawing.Size(110, 25)
        Me.btn_XAxisMod.TabIndex = 2
        Me.btn_XAxisMod.Text = "Set X Axis Title"
        '
        'tbx_YMOD
        '
        Me.tbx_YMOD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbx_YMOD.Location = New System.Drawing.Point(535, 430)
        Me.tbx_YMOD.Name = "tbx_YMOD"
        Me.tbx_YMOD.Size = New System.Drawing.Size(180, 20)
        Me.tbx_YMOD.TabIndex = 3
        '
        'btn_YAxisMod
        '
        Me.btn_YAxisMod.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_YAxisMod.Location = New System.Drawing.Point(720, 428)
        Me.btn_YAxisMod.Name = "btn_YAxisMod"
        Me.btn_YAxisMod.Size = New System.Drawing.Size(110, 25)
        Me.btn_YAxisMod.TabIndex = 4
        Me.btn_YAxisMod.Text = "Set Y Axis Title"
        '
        'btn_ClearGraph
        '
        Me.btn_ClearGraph.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_ClearGraph.Location = New System.Drawing.Point(230, 462)
        Me.btn_ClearGraph.Name = "btn_ClearGraph"
        Me.btn_ClearGraph.Size = New System.Drawing.Size(110, 25)
        Me.btn_ClearGraph.TabIndex = 5
        Me.btn_ClearGraph.Text = "Clear Graph"
        '
        'btn_ResultGraphCC
        '
        Me.btn_ResultGraphCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_ResultGraphCC.Location = New System.Drawing.Point(350, 462)
        Me.btn_ResultGraphCC.Name = "btn_ResultGraphCC"
        Me.btn_ResultGraphCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_ResultGraphCC.TabIndex = 6
        Me.btn_ResultGraphCC.Text = "To Clipboard"
        '
        'sc_ResultGraphs
        '
        Me.sc_ResultGraphs.Dock = System.Windows.Forms.DockStyle.Left
        Me.sc_ResultGraphs.Location = New System.Drawing.Point(0, 0)
        Me.sc_ResultGraphs.Name = "sc_ResultGraphs"
        Me.sc_ResultGraphs.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.sc_ResultGraphs.Panel1.Controls.Add(Me.clbx_GraphScenSelect)
        Me.sc_ResultGraphs.Panel1.Controls.Add(Me.lbl_RG1)
        Me.sc_ResultGraphs.Size = New System.Drawing.Size(220, 498)
        Me.sc_ResultGraphs.SplitterDistance = 150
        Me.sc_ResultGraphs.TabIndex = 7
        '
        'clbx_GraphScenSelect
        '
        Me.clbx_GraphScenSelect.CheckOnClick = True
        Me.clbx_GraphScenSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbx_GraphScenSelect.Location = New System.Drawing.Point(0, 20)
        Me.clbx_GraphScenSelect.Name = "clbx_GraphScenSelect"
        Me.clbx_GraphScenSelect.Size = New System.Drawing.Size(220, 130)
        Me.clbx_GraphScenSelect.TabIndex = 0
        '
        'lbl_RG1
        '
        Me.lbl_RG1.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_RG1.Location = New System.Drawing.Point(0, 0)
        Me.lbl_RG1.Name = "lbl_RG1"
        Me.lbl_RG1.Size = New System.Drawing.Size(220, 20)
        Me.lbl_RG1.TabIndex = 1
        Me.lbl_RG1.Text = "Scenarios To Graph"
        '
        'tct_ResultTables
        '
        Me.tct_ResultTables.Controls.Add(Me.tpg_DemSummary)
        Me.tct_ResultTables.Controls.Add(Me.tpg_GenSummary)
        Me.tct_ResultTables.Controls.Add(Me.tpg_DemDetails)
        Me.tct_ResultTables.Controls.Add(Me.tpg_GenDetails)
        Me.tct_ResultTables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tct_ResultTables.ItemSize = New System.Drawing.Size(1, 1)
        Me.tct_ResultTables.Location = New System.Drawing.Point(0, 25)
        Me.tct_ResultTables.Name = "tct_ResultTables"
        Me.tct_ResultTables.Size = New System.Drawing.Size(976, 473)
        Me.tct_ResultTables.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tct_ResultTables.TabIndex = 0
        Me.tct_ResultTables.TabStop = False
        '
        'ts_ResultTables
        '
        Me.ts_ResultTables.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsb_DemSummary, Me.ToolStripSeparator25, Me.tsb_GenSummary, Me.ToolStripSeparator26, Me.tsb_DemDetails, Me.ToolStripSeparator27, Me.tsb_GenDetails})
        Me.ts_ResultTables.Location = New System.Drawing.Point(0, 0)
        Me.ts_ResultTables.Name = "ts_ResultTables"
        Me.ts_ResultTables.Size = New System.Drawing.Size(976, 25)
        Me.ts_ResultTables.TabIndex = 1
        '
        'tsb_DemSummary
        '
        Me.tsb_DemSummary.Name = "tsb_DemSummary"
        Me.tsb_DemSummary.Text = "Demographic Summary"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        '
        'tsb_GenSummary
        '
        Me.tsb_GenSummary.Name = "tsb_GenSummary"
        Me.tsb_GenSummary.Text = "Genetic Summary"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        '
        'tsb_DemDetails
        '
        Me.tsb_DemDetails.Name = "tsb_DemDetails"
        Me.tsb_DemDetails.Text = "Demographic Details"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        '
        'tsb_GenDetails
        '
        Me.tsb_GenDetails.Name = "tsb_GenDetails"
        Me.tsb_GenDetails.Text = "Genetic Details"
        '
        'tpg_DemSummary
        '
        Me.tpg_DemSummary.Controls.Add(Me.dg_DemSummary)
        Me.tpg_DemSummary.Controls.Add(Me.btn_DemSummaryCC)
        Me.tpg_DemSummary.Location = New System.Drawing.Point(4, 5)
        Me.tpg_DemSummary.Name = "tpg_DemSummary"
        Me.tpg_DemSummary.Size = New System.Drawing.Size(968, 464)
        Me.tpg_DemSummary.TabIndex = 0
        '
        'dg_DemSummary
        '
        Me.dg_DemSummary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg_DemSummary.CaptionVisible = False
        Me.dg_DemSummary.Location = New System.Drawing.Point(10, 10)
        Me.dg_DemSummary.Name = "dg_DemSummary"
        Me.dg_DemSummary.Size = New System.Drawing.Size(948, 415)
        Me.dg_DemSummary.TabIndex = 0
        '
        'btn_DemSummaryCC
        '
        Me.btn_DemSummaryCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_DemSummaryCC.Location = New System.Drawing.Point(10, 432)
        Me.btn_DemSummaryCC.Name = "btn_DemSummaryCC"
        Me.btn_DemSummaryCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_DemSummaryCC.TabIndex = 1
        Me.btn_DemSummaryCC.Text = "To Clipboard"
        '
        'tpg_GenSummary
        '
        Me.tpg_GenSummary.Controls.Add(Me.dg_GenSummary)
        Me.tpg_GenSummary.Controls.Add(Me.btn_GenSummaryCC)
        Me.tpg_GenSummary.Location = New System.Drawing.Point(4, 5)
        Me.tpg_GenSummary.Name = "tpg_GenSummary"
        Me.tpg_GenSummary.Size = New System.Drawing.Size(968, 464)
        Me.tpg_GenSummary.TabIndex = 1
        '
        'dg_GenSummary
        '
        Me.dg_GenSummary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg_GenSummary.CaptionVisible = False
        Me.dg_GenSummary.Location = New System.Drawing.Point(10, 10)
        Me.dg_GenSummary.Name = "dg_GenSummary"
        Me.dg_GenSummary.Size = New System.Drawing.Size(948, 415)
        Me.dg_GenSummary.TabIndex = 0
        '
        'btn_GenSummaryCC
        '
        Me.btn_GenSummaryCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_GenSummaryCC.Location = New System.Drawing.Point(10, 432)
        Me.btn_GenSummaryCC.Name = "btn_GenSummaryCC"
        Me.btn_GenSummaryCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_GenSummaryCC.TabIndex = 1
        Me.btn_GenSummaryCC.Text = "To Clipboard"
        '
        'tpg_DemDetails
        '
        Me.tpg_DemDetails.Controls.Add(Me.dg_DemDetails)
        Me.tpg_DemDetails.Controls.Add(Me.btn_DemDetailsCC)
        Me.tpg_DemDetails.Location = New System.Drawing.Point(4, 5)
        Me.tpg_DemDetails.Name = "tpg_DemDetails"
        Me.tpg_DemDetails.Size = New System.Drawing.Size(968, 464)
        Me.tpg_DemDetails.TabIndex = 2
        '
        'dg_DemDetails
        '
        Me.dg_DemDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg_DemDetails.CaptionVisible = False
        Me.dg_DemDetails.Location = New System.Drawing.Point(10, 10)
        Me.dg_DemDetails.Name = "dg_DemDetails"
        Me.dg_DemDetails.Size = New System.Drawing.Size(948, 415)
        Me.dg_DemDetails.TabIndex = 0
        '
        'btn_DemDetailsCC
        '
        Me.btn_DemDetailsCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_DemDetailsCC.Location = New System.Drawing.Point(10, 432)
        Me.btn_DemDetailsCC.Name = "btn_DemDetailsCC"
        Me.btn_DemDetailsCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_DemDetailsCC.TabIndex = 1
        Me.btn_DemDetailsCC.Text = "To Clipboard"
        '
        'tpg_GenDetails
        '
        Me.tpg_GenDetails.Controls.Add(Me.dg_GenDetails)
        Me.tpg_GenDetails.Controls.Add(Me.btn_GenDetailsCC)
        Me.tpg_GenDetails.Location = New System.Drawing.Point(4, 5)
        Me.tpg_GenDetails.Name = "tpg_GenDetails"
        Me.tpg_GenDetails.Size = New System.Drawing.Size(968, 464)
        Me.tpg_GenDetails.TabIndex = 3
        '
        'dg_GenDetails
        '
        Me.dg_GenDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg_GenDetails.CaptionVisible = False
        Me.dg_GenDetails.Location = New System.Drawing.Point(10, 10)
        Me.dg_GenDetails.Name = "dg_GenDetails"
        Me.dg_GenDetails.Size = New System.Drawing.Size(948, 415)
        Me.dg_GenDetails.TabIndex = 0
        '
        'btn_GenDetailsCC
        '
        Me.btn_GenDetailsCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_GenDetailsCC.Location = New System.Drawing.Point(10, 432)
        Me.btn_GenDetailsCC.Name = "btn_GenDetailsCC"
        Me.btn_GenDetailsCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_GenDetailsCC.TabIndex = 1
        Me.btn_GenDetailsCC.Text = "To Clipboard"
        '
        'lbl_OverallRisk
        '
        Me.lbl_OverallRisk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_OverallRisk.Location = New System.Drawing.Point(10, 10)
        Me.lbl_OverallRisk.Name = "lbl_OverallRisk"
        Me.lbl_OverallRisk.Size = New System.Drawing.Size(956, 23)
        Me.lbl_OverallRisk.TabIndex = 0
        Me.lbl_OverallRisk.Text = "OVERALL RISK LEVEL ="
        '
        'dg_RiskResults
        '
        Me.dg_RiskResults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg_RiskResults.CaptionVisible = False
        Me.dg_RiskResults.Location = New System.Drawing.Point(10, 40)
        Me.dg_RiskResults.Name = "dg_RiskResults"
        Me.dg_RiskResults.Size = New System.Drawing.Size(956, 415)
        Me.dg_RiskResults.TabIndex = 1
        '
        'btn_RiskResultsCC
        '
        Me.btn_RiskResultsCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_RiskResultsCC.Location = New System.Drawing.Point(10, 463)
        Me.btn_RiskResultsCC.Name = "btn_RiskResultsCC"
        Me.btn_RiskResultsCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_RiskResultsCC.TabIndex = 2
        Me.btn_RiskResultsCC.Text = "To Clipboard"
        '
        'dg_CRR
        '
        Me.dg_CRR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg_CRR.CaptionVisible = False
        Me.dg_CRR.Location = New System.Drawing.Point(10, 10)
        Me.dg_CRR.Name = "dg_CRR"
        Me.dg_CRR.Size = New System.Drawing.Size(956, 445)
        Me.dg_CRR.TabIndex = 0
        '
        'btn_CRRCC
        '
        Me.btn_CRRCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_CRRCC.Location = New System.Drawing.Point(10, 463)
        Me.btn_CRRCC.Name = "btn_CRRCC"
        Me.btn_CRRCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_CRRCC.TabIndex = 1
        Me.btn_CRRCC.Text = "To Clipboard"
        '
        'dg_ResilienceResults
        '
        Me.dg_ResilienceResults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg_ResilienceResults.CaptionVisible = False
        Me.dg_ResilienceResults.Location = New System.Drawing.Point(10, 10)
        Me.dg_ResilienceResults.Name = "dg_ResilienceResults"
        Me.dg_ResilienceResults.Size = New System.Drawing.Size(956, 445)
        Me.dg_ResilienceResults.TabIndex = 0
        '
        'btn_ResilienceResultsCC
        '
        Me.btn_ResilienceResultsCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_ResilienceResultsCC.Location = New System.Drawing.Point(10, 463)
        Me.btn_ResilienceResultsCC.Name = "btn_ResilienceResultsCC"
        Me.btn_ResilienceResultsCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_ResilienceResultsCC.TabIndex = 1
        Me.btn_ResilienceResultsCC.Text = "To Clipboard"
        '
        'lbl_APG1
        '
        Me.lbl_APG1.Location = New System.Drawing.Point(10, 12)
        Me.lbl_APG1.Name = "lbl_APG1"
        Me.lbl_APG1.Size = New System.Drawing.Size(60, 20)
        Me.lbl_APG1.TabIndex = 0
        Me.lbl_APG1.Text = "Scenario:"
        '
        'cmbx_APGScenSelect
        '
        Me.cmbx_APGScenSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbx_APGScenSelect.Location = New System.Drawing.Point(75, 10)
        Me.cmbx_APGScenSelect.Name = "cmbx_APGScenSelect"
        Me.cmbx_APGScenSelect.Size = New System.Drawing.Size(200, 21)
        Me.cmbx_APGScenSelect.TabIndex = 1
        '
        'lbl_APG2
        '
        Me.lbl_APG2.Location = New System.Drawing.Point(290, 12)
        Me.lbl_APG2.Name = "lbl_APG2"
        Me.lbl_APG2.Size = New System.Drawing.Size(40, 20)
        Me.lbl_APG2.TabIndex = 2
        Me.lbl_APG2.Text = "Year:"
        '
        'tbx_InputYearAPG
        '
        Me.tbx_InputYearAPG.Location = New System.Drawing.Point(335, 10)
        Me.tbx_InputYearAPG.Name = "tbx_InputYearAPG"
        Me.tbx_InputYearAPG.Size = New System.Drawing.Size(50, 20)
        Me.tbx_InputYearAPG.TabIndex = 3
        Me.tbx_InputYearAPG.Text = "0"
        '
        'btn_InputYearAPG
        '
        Me.btn_InputYearAPG.Location = New System.Drawing.Point(395, 8)
        Me.btn_InputYearAPG.Name = "btn_InputYearAPG"
        Me.btn_InputYearAPG.Size = New System.Drawing.Size(90, 25)
        Me.btn_InputYearAPG.TabIndex = 4
        Me.btn_InputYearAPG.Text = "Show Year"
        '
        'btn_BackAPG
        '
        Me.btn_BackAPG.Location = New System.Drawing.Point(495, 8)
        Me.btn_BackAPG.Name = "btn_BackAPG"
        Me.btn_BackAPG.Size = New System.Drawing.Size(40, 25)
        Me.btn_BackAPG.TabIndex = 5
        Me.btn_BackAPG.Text = "<"
        '
        'btn_ForwardAPG
        '
        Me.btn_ForwardAPG.Location = New System.Drawing.Point(540, 8)
        Me.btn_ForwardAPG.Name = "btn_ForwardAPG"
        Me.btn_ForwardAPG.Size = New System.Drawing.Size(40, 25)
        Me.btn_ForwardAPG.TabIndex = 6
        Me.btn_ForwardAPG.Text = ">"
        '
        'dg_AgePyramidGraph
        '
        Me.dg_AgePyramidGraph.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dg_AgePyramidGraph.CaptionVisible = False
        Me.dg_AgePyramidGraph.Location = New System.Drawing.Point(10, 45)
        Me.dg_AgePyramidGraph.Name = "dg_AgePyramidGraph"
        Me.dg_AgePyramidGraph.Size = New System.Drawing.Size(300, 320)
        Me.dg_AgePyramidGraph.TabIndex = 7
        '
        'tbx_AgePyramidGraph
        '
        Me.tbx_AgePyramidGraph.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbx_AgePyramidGraph.Location = New System.Drawing.Point(10, 375)
        Me.tbx_AgePyramidGraph.Multiline = True
        Me.tbx_AgePyramidGraph.Name = "tbx_AgePyramidGraph"
        Me.tbx_AgePyramidGraph.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbx_AgePyramidGraph.Size = New System.Drawing.Size(300, 75)
        Me.tbx_AgePyramidGraph.TabIndex = 8
        '
        'btn_AgePyramidGraphGridCC
        '
        Me.btn_AgePyramidGraphGridCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_AgePyramidGraphGridCC.Location = New System.Drawing.Point(10, 463)
        Me.btn_AgePyramidGraphGridCC.Name = "btn_AgePyramidGraphGridCC"
        Me.btn_AgePyramidGraphGridCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_AgePyramidGraphGridCC.TabIndex = 9
        Me.btn_AgePyramidGraphGridCC.Text = "To Clipboard"
        '
        'lbl_APGChart
        '
        Me.lbl_APGChart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_APGChart.Location = New System.Drawing.Point(320, 45)
        Me.lbl_APGChart.Name = "lbl_APGChart"
        Me.lbl_APGChart.Size = New System.Drawing.Size(646, 20)
        Me.lbl_APGChart.TabIndex = 10
        Me.lbl_APGChart.Text = ""
        '
        'ch_AgePyramidGraph
        '
        Me.ch_AgePyramidGraph.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ch_AgePyramidGraph.Location = New System.Drawing.Point(320, 70)
        Me.ch_AgePyramidGraph.Name = "ch_AgePyramidGraph"
        Me.ch_AgePyramidGraph.Size = New System.Drawing.Size(646, 385)
        Me.ch_AgePyramidGraph.TabIndex = 11
        '
        'btn_AgePyramidGraphChartCC
        '
        Me.btn_AgePyramidGraphChartCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_AgePyramidGraphChartCC.Location = New System.Drawing.Point(320, 463)
        Me.btn_AgePyramidGraphChartCC.Name = "btn_AgePyramidGraphChartCC"
        Me.btn_AgePyramidGraphChartCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_AgePyramidGraphChartCC.TabIndex = 12
        Me.btn_AgePyramidGraphChartCC.Text = "To Clipboard"
        '
        'rtbx_Clipboard
        '
        Me.rtbx_Clipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbx_Clipboard.Location = New System.Drawing.Point(10, 10)
        Me.rtbx_Clipboard.Name = "rtbx_Clipboard"
        Me.rtbx_Clipboard.Size = New System.Drawing.Size(964, 477)
        Me.rtbx_Clipboard.TabIndex = 0
        Me.rtbx_Clipboard.Text = ""
        '
        'btn_ClearClipboard
        '
        Me.btn_ClearClipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_ClearClipboard.Location = New System.Drawing.Point(10, 497)
        Me.btn_ClearClipboard.Name = "btn_ClearClipboard"
        Me.btn_ClearClipboard.Size = New System.Drawing.Size(150, 25)
        Me.btn_ClearClipboard.TabIndex = 1
        Me.btn_ClearClipboard.Text = "Clear Clipboard"
        '
        'tct_ScenarioManager
        '
        Me.tct_ScenarioManager.Controls.Add(Me.tpg_SM_Manager)
        Me.tct_ScenarioManager.Controls.Add(Me.tpg_SM_Sensitivity)
        Me.tct_ScenarioManager.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tct_ScenarioManager.ItemSize = New System.Drawing.Size(1, 1)
        Me.tct_ScenarioManager.Location = New System.Drawing.Point(0, 25)
        Me.tct_ScenarioManager.Name = "tct_ScenarioManager"
        Me.tct_ScenarioManager.Size = New System.Drawing.Size(984, 507)
        Me.tct_ScenarioManager.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tct_ScenarioManager.TabIndex = 0
        Me.tct_ScenarioManager.TabStop = False
        '
        'ts_ScenarioManager
        '
        Me.ts_ScenarioManager.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsb_SM_Manager, Me.ToolStripSeparator28, Me.tsb_SM_Sensitivity})
        Me.ts_ScenarioManager.Location = New System.Drawing.Point(0, 0)
        Me.ts_ScenarioManager.Name = "ts_ScenarioManager"
        Me.ts_ScenarioManager.Size = New System.Drawing.Size(984, 25)
        Me.ts_ScenarioManager.TabIndex = 1
        '
        'tsb_SM_Manager
        '
        Me.tsb_SM_Manager.Name = "tsb_SM_Manager"
        Me.tsb_SM_Manager.Text = "Scenario Manager"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        '
        'tsb_SM_Sensitivity
        '
        Me.tsb_SM_Sensitivity.Name = "tsb_SM_Sensitivity"
        Me.tsb_SM_Sensitivity.Text = "Sensitivity Analysis"
        '
        'tpg_SM_Manager
        '
        Me.tpg_SM_Manager.Controls.Add(Me.pnl_SM_Manager)
        Me.tpg_SM_Manager.Location = New System.Drawing.Point(4, 5)
        Me.tpg_SM_Manager.Name = "tpg_SM_Manager"
        Me.tpg_SM_Manager.Size = New System.Drawing.Size(976, 498)
        Me.tpg_SM_Manager.TabIndex = 0
        '
        'tpg_SM_Sensitivity
        '
        Me.tpg_SM_Sensitivity.Controls.Add(Me.pnl_SM_Sensitivity)
        Me.tpg_SM_Sensitivity.Location = New System.Drawing.Point(4, 5)
        Me.tpg_SM_Sensitivity.Name = "tpg_SM_Sensitivity"
        Me.tpg_SM_Sensitivity.Size = New System.Drawing.Size(976, 498)
        Me.tpg_SM_Sensitivity.TabIndex = 1
        '
        'pnl_SM_Manager
        '
        Me.pnl_SM_Manager.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_SM_Manager.BorderColor = System.Drawing.Color.Black
        Me.pnl_SM_Manager.Controls.Add(Me.lbl_SM1)
        Me.pnl_SM_Manager.Controls.Add(Me.dg_ScenarioManager)
        Me.pnl_SM_Manager.Controls.Add(Me.btn_LoadScenario)
        Me.pnl_SM_Manager.Controls.Add(Me.btn_CreateScenario)
        Me.pnl_SM_Manager.Controls.Add(Me.btn_RenameScenario)
        Me.pnl_SM_Manager.Controls.Add(Me.btn_DeleteScenarios)
        Me.pnl_SM_Manager.Controls.Add(Me.btn_ChooseBaseline)
        Me.pnl_SM_Manager.Controls.Add(Me.btn_SaveDescriptions)
        Me.pnl_SM_Manager.Controls.Add(Me.lbl_SM2)
        Me.pnl_SM_Manager.Controls.Add(Me.cbx_Deterministic)
        Me.pnl_SM_Manager.Controls.Add(Me.cbx_Stochastic)
        Me.pnl_SM_Manager.Controls.Add(Me.cbx_Risk)
        Me.pnl_SM_Manager.Controls.Add(Me.cbx_Resilience)
        Me.pnl_SM_Manager.Controls.Add(Me.btn_RunScenarios)
        Me.pnl_SM_Manager.Controls.Add(Me.btn_ScenarioManagerCC)
        Me.pnl_SM_Manager.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_SM_Manager.Location = New System.Drawing.Point(0, 0)
        Me.pnl_SM_Manager.Name = "pnl_SM_Manager"
        Me.pnl_SM_Manager.Size = New System.Drawing.Size(976, 498)
        Me.pnl_SM_Manager.TabIndex = 0
        '
        'lbl_SM1
        '
        Me.lbl_SM1.Location = New System.Drawing.Point(10, 10)
        Me.lbl_SM1.Name = "lbl_SM1"
        Me.lbl_SM1.Size = New System.Drawing.Size(500, 20)
        Me.lbl_SM1.TabIndex = 0
        Me.lbl_SM1.Text = "Scenarios"
        '
        'dg_ScenarioManager
        '
        Me.dg_ScenarioManager.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg_ScenarioManager.CaptionVisible = False
        Me.dg_ScenarioManager.Location = New System.Drawing.Point(10, 35)
        Me.dg_ScenarioManager.Name = "dg_ScenarioManager"
        Me.dg_ScenarioManager.Size = New System.Drawing.Size(956, 300)
        Me.dg_ScenarioManager.TabIndex = 1
        '
        'btn_LoadScenario
        '
        Me.btn_LoadScenario.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_LoadScenario.Location = New System.Drawing.Point(10, 345)
        Me.btn_LoadScenario.Name = "btn_LoadScenario"
        Me.btn_LoadScenario.Size = New System.Drawing.Size(140, 25)
        Me.btn_LoadScenario.TabIndex = 2
        Me.btn_LoadScenario.Text = "Load Scenario"
        '
        'btn_CreateScenario
        '
        Me.btn_CreateScenario.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_CreateScenario.Location = New System.Drawing.Point(160, 345)
        Me.btn_CreateScenario.Name = "btn_CreateScenario"
        Me.btn_CreateScenario.Size = New System.Drawing.Size(140, 25)
        Me.btn_CreateScenario.TabIndex = 3
        Me.btn_CreateScenario.Text = "Create Scenario"
        '
        'btn_RenameScenario
        '
        Me.btn_RenameScenario.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_RenameScenario.Location = New System.Drawing.Point(310, 345)
        Me.btn_RenameScenario.Name = "btn_RenameScenario"
        Me.btn_RenameScenario.Size = New System.Drawing.Size(140, 25)
        Me.btn_RenameScenario.TabIndex = 4
        Me.btn_RenameScenario.Text = "Rename Scenario"
        '
        'btn_DeleteScenarios
        '
        Me.btn_DeleteScenarios.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_DeleteScenarios.Location = New System.Drawing.Point(460, 345)
        Me.btn_DeleteScenarios.Name = "btn_DeleteScenarios"
        Me.btn_DeleteScenarios.Size = New System.Drawing.Size(140, 25)
        Me.btn_DeleteScenarios.TabIndex = 5
        Me.btn_DeleteScenarios.Text = "Delete Scenarios"
        '
        'btn_ChooseBaseline
        '
        Me.btn_ChooseBaseline.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_ChooseBaseline.Location = New System.Drawing.Point(610, 345)
        Me.btn_ChooseBaseline.Name = "btn_ChooseBaseline"
        Me.btn_ChooseBaseline.Size = New System.Drawing.Size(140, 25)
        Me.btn_ChooseBaseline.TabIndex = 6
        Me.btn_ChooseBaseline.Text = "Choose Baseline"
        '
        'btn_SaveDescriptions
        '
        Me.btn_SaveDescriptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_SaveDescriptions.Location = New System.Drawing.Point(760, 345)
        Me.btn_SaveDescriptions.Name = "btn_SaveDescriptions"
        Me.btn_SaveDescriptions.Size = New System.Drawing.Size(140, 25)
        Me.btn_SaveDescriptions.TabIndex = 7
        Me.btn_SaveDescriptions.Text = "Save Descriptions"
        '
        'lbl_SM2
        '
        Me.lbl_SM2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_SM2.Location = New System.Drawing.Point(10, 385)
        Me.lbl_SM2.Name = "lbl_SM2"
        Me.lbl_SM2.Size = New System.Drawing.Size(500, 20)
        Me.lbl_SM2.TabIndex = 8
        Me.lbl_SM2.Text = "Run simulations for the selected scenarios:"
        '
        'cbx_Deterministic
        '
        Me.cbx_Deterministic.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbx_Deterministic.Location = New System.Drawing.Point(10, 410)
        Me.cbx_Deterministic.Name = "cbx_Deterministic"
        Me.cbx_Deterministic.Size = New System.Drawing.Size(110, 20)
        Me.cbx_Deterministic.TabIndex = 9
        Me.cbx_Deterministic.Text = "Deterministic"
        '
        'cbx_Stochastic
        '
        Me.cbx_Stochastic.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbx_Stochastic.Location = New System.Drawing.Point(125, 410)
        Me.cbx_Stochastic.Name = "cbx_Stochastic"
        Me.cbx_Stochastic.Size = New System.Drawing.Size(110, 20)
        Me.cbx_Stochastic.TabIndex = 10
        Me.cbx_Stochastic.Text = "Stochastic"
        '
        'cbx_Risk
        '
        Me.cbx_Risk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbx_Risk.Location = New System.Drawing.Point(240, 410)
        Me.cbx_Risk.Name = "cbx_Risk"
        Me.cbx_Risk.Size = New System.Drawing.Size(110, 20)
        Me.cbx_Risk.TabIndex = 11
        Me.cbx_Risk.Text = "Risk"
        '
        'cbx_Resilience
        '
        Me.cbx_Resilience.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbx_Resilience.Location = New System.Drawing.Point(355, 410)
        Me.cbx_Resilience.Name = "cbx_Resilience"
        Me.cbx_Resilience.Size = New System.Drawing.Size(110, 20)
        Me.cbx_Resilience.TabIndex = 12
        Me.cbx_Resilience.Text = "Resilience"
        '
        'btn_RunScenarios
        '
        Me.btn_RunScenarios.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_RunScenarios.Location = New System.Drawing.Point(480, 407)
        Me.btn_RunScenarios.Name = "btn_RunScenarios"
        Me.btn_RunScenarios.Size = New System.Drawing.Size(150, 25)
        Me.btn_RunScenarios.TabIndex = 13
        Me.btn_RunScenarios.Text = "Run Scenarios"
        '
        'btn_ScenarioManagerCC
        '
        Me.btn_ScenarioManagerCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_ScenarioManagerCC.Location = New System.Drawing.Point(10, 463)
        Me.btn_ScenarioManagerCC.Name = "btn_ScenarioManagerCC"
        Me.btn_ScenarioManagerCC.Size = New System.Drawing.Size(120, 25)
        Me.btn_ScenarioManagerCC.TabIndex = 14
        Me.btn_ScenarioManagerCC.Text = "To Clipboard"
        '
        'pnl_SM_Sensitivity
        '
        Me.pnl_SM_Sensitivity.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_SM_Sensitivity.BorderColor = System.Drawing.Color.Black
        Me.pnl_SM_Sensitivity.Controls.Add(Me.lbl_SA1)
        Me.pnl_SM_Sensitivity.Controls.Add(Me.cmbx_CreateSA)
        Me.pnl_SM_Sensitivity.Controls.Add(Me.btn_CreateSA)
        Me.pnl_SM_Sensitivity.Controls.Add(Me.lbl_SA4)
        Me.pnl_SM_Sensitivity.Controls.Add(Me.tbx_CreateSA)
        Me.pnl_SM_Sensitivity.Controls.Add(Me.dg_SA_Options)
        Me.pnl_SM_Sensitivity.Controls.Add(Me.lbl_SA2)
        Me.pnl_SM_Sensitivity.Controls.Add(Me.btn_SA_Preview)
        Me.pnl_SM_Sensitivity.Controls.Add(Me.dg_SA_Preview)
        Me.pnl_SM_Sensitivity.Controls.Add(Me.lbl_SA3)
        Me.pnl_SM_Sensitivity.Controls.Add(Me.btn_SA_Generate)
        Me.pnl_SM_Sensitivity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_SM_Sensitivity.Location = New System.Drawing.Point(0, 0)
        Me.pnl_SM_Sensitivity.Name = "pnl_SM_Sensitivity"
        Me.pnl_SM_Sensitivity.Size = New System.Drawing.Size(976, 498)
        Me.pnl_SM_Sensitivity.TabIndex = 0
        '
        'lbl_SA1
        '
        Me.lbl_SA1.Location = New System.Drawing.Point(10, 10)
        Me.lbl_SA1.Name = "lbl_SA1"
        Me.lbl_SA1.Size = New System.Drawing.Size(600, 20)
        Me.lbl_SA1.TabIndex = 0
        Me.lbl_SA1.Text = "Step 1: choose how the values change and create the options table"
        '
        'cmbx_CreateSA
        '
        Me.cmbx_CreateSA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbx_CreateSA.Items.AddRange(New Object() {"Percent Change", "Range of Values"})
        Me.cmbx_CreateSA.Location = New System.Drawing.Point(10, 35)
        Me.cmbx_CreateSA.Name = "cmbx_CreateSA"
        Me.cmbx_CreateSA.Size = New System.Drawing.Size(220, 21)
        Me.cmbx_CreateSA.TabIndex = 1
        '
        'btn_CreateSA
        '
        Me.btn_CreateSA.Location = New System.Drawing.Point(240, 33)
        Me.btn_CreateSA.Name = "btn_CreateSA"
        Me.btn_CreateSA.Size = New System.Drawing.Size(150, 25)
        Me.btn_CreateSA.TabIndex = 2
        Me.btn_CreateSA.Text = "Create Options Table"
        '
        'lbl_SA4
        '
        Me.lbl_SA4.Location = New System.Drawing.Point(410, 37)
        Me.lbl_SA4.Name = "lbl_SA4"
        Me.lbl_SA4.Size = New System.Drawing.Size(170, 20)
        Me.lbl_SA4.TabIndex = 3
        Me.lbl_SA4.Text = "Scenario Name Prefix:"
        '
        'tbx_CreateSA
        '
        Me.tbx_CreateSA.Location = New System.Drawing.Point(585, 35)
        Me.tbx_CreateSA.Name = "tbx_CreateSA"
        Me.tbx_CreateSA.Size = New System.Drawing.Size(150, 20)
        Me.tbx_CreateSA.TabIndex = 4
        '
        'dg_SA_Options
        '
        Me.dg_SA_Options.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg_SA_Options.CaptionVisible = False
        Me.dg_SA_Options.Location = New System.Drawing.Point(10, 65)
        Me.dg_SA_Options.Name = "dg_SA_Options"
        Me.dg_SA_Options.Size = New System.Drawing.Size(956, 90)
        Me.dg_SA_Options.TabIndex = 5
        '
        'lbl_SA2
        '
        Me.lbl_SA2.Location = New System.Drawing.Point(10, 167)
        Me.lbl_SA2.Name = "lbl_SA2"
        Me.lbl_SA2.Size = New System.Drawing.Size(300, 20)
        Me.lbl_SA2.TabIndex = 6
        Me.lbl_SA2.Text = "Step 2: preview the scenarios"
        '
        'btn_SA_Preview
        '
        Me.btn_SA_Preview.Location = New System.Drawing.Point(320, 163)
        Me.btn_SA_Preview.Name = "btn_SA_Preview"
        Me.btn_SA_Preview.Size = New System.Drawing.Size(150, 25)
        Me.btn_SA_Preview.TabIndex = 7
        Me.btn_SA_Preview.Text = "Preview Scenarios"
        '
        'dg_SA_Preview
        '
        Me.dg_SA_Preview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg_SA_Preview.CaptionVisible = False
        Me.dg_SA_Preview.Location = New System.Drawing.Point(10, 195)
        Me.dg_SA_Preview.Name = "dg_SA_Preview"
        Me.dg_SA_Preview.Size = New System.Drawing.Size(956, 225)
        Me.dg_SA_Preview.TabIndex = 8
        '
        'lbl_SA3
        '
        Me.lbl_SA3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_SA3.Location = New System.Drawing.Point(10, 434)
        Me.lbl_SA3.Name = "lbl_SA3"
        Me.lbl_SA3.Size = New System.Drawing.Size(300, 20)
        Me.lbl_SA3.TabIndex = 9
        Me.lbl_SA3.Text = "Step 3: generate the scenarios"
        '
        'btn_SA_Generate
        '
        Me.btn_SA_Generate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_SA_Generate.Location = New System.Drawing.Point(320, 430)
        Me.btn_SA_Generate.Name = "btn_SA_Generate"
        Me.btn_SA_Generate.Size = New System.Drawing.Size(150, 25)
        Me.btn_SA_Generate.TabIndex = 10
        Me.btn_SA_Generate.Text = "Generate Scenarios"
        '
        'SingleSpeciesForm
        '
        Me.ClientSize = New System.Drawing.Size(992, 720)
        Me.Controls.Add(Me.tct_Main)
        Me.Controls.Add(Me.pnl_Bottom)
        Me.Controls.Add(Me.pbar_Main)
        Me.Controls.Add(Me.ts_Main)
        Me.Controls.Add(Me.ms_Main)
        Me.MainMenuStrip = Me.ms_Main
        Me.Name = "SingleSpeciesForm"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.tct_Main.ResumeLayout(False)
        Me.pnl_Bottom.ResumeLayout(False)
        Me.ts_Main.ResumeLayout(False)
        Me.ts_Main.PerformLayout()
        Me.ms_Main.ResumeLayout(False)
        Me.ms_Main.PerformLayout()
        Me.tpg_DataEntry.ResumeLayout(False)
        Me.tpg_Run.ResumeLayout(False)
        Me.tpg_Results.ResumeLayout(False)
        Me.tpg_Clipboard.ResumeLayout(False)
        Me.tpg_ScenarioManager.ResumeLayout(False)
        Me.tct_DataEntry.ResumeLayout(False)
        Me.ts_DataEntry.ResumeLayout(False)
        Me.ts_DataEntry.PerformLayout()
        Me.tpg_Load.ResumeLayout(False)
        Me.tpg_StudbookExtraction.ResumeLayout(False)
        Me.tpg_LivingPopulation.ResumeLayout(False)
        Me.tpg_DataTables.ResumeLayout(False)
        Me.tpg_ModelParameters.ResumeLayout(False)
        Me.pnl_Load.ResumeLayout(False)
        Me.pnl_FW.ResumeLayout(False)
        Me.pnl_MW.ResumeLayout(False)
        Me.pnl_AW.ResumeLayout(False)
        Me.tct_LivingPopulation.ResumeLayout(False)
        Me.ts_LivingPopulation.ResumeLayout(False)
        Me.ts_LivingPopulation.PerformLayout()
        Me.tpg_IdsWithKnownAges.ResumeLayout(False)
        Me.tpg_IdsWithUnknownAges.ResumeLayout(False)
        Me.tpg_IdsWithUnknownSex.ResumeLayout(False)
        Me.tct_DataTables.ResumeLayout(False)
        Me.ts_DataTables.ResumeLayout(False)
        Me.ts_DataTables.PerformLayout()
        Me.tpg_MaleDataTables.ResumeLayout(False)
        Me.tpg_FemaleDataTables.ResumeLayout(False)
        Me.tpg_Offspring.ResumeLayout(False)
        Me.tpg_AgePyramid.ResumeLayout(False)
        Me.tpg_BirthSexRatio.ResumeLayout(False)
        Me.pnl_MaleDataTables.ResumeLayout(False)
        Me.pnl_FemaleDataTables.ResumeLayout(False)
        Me.pnl_Offspring.ResumeLayout(False)
        Me.tct_ModelParameters.ResumeLayout(False)
        Me.ts_ModelParameters.ResumeLayout(False)
        Me.ts_ModelParameters.PerformLayout()
        Me.tpg_MainParameters.ResumeLayout(False)
        Me.tpg_TPS.ResumeLayout(False)
        Me.tpg_GeneticManagement.ResumeLayout(False)
        Me.tpg_ImportExport.ResumeLayout(False)
        Me.tpg_Catastrophes.ResumeLayout(False)
        Me.tpg_Inbreeding.ResumeLayout(False)
        Me.pnl_MainParameters.ResumeLayout(False)
        Me.pnl_TPS.ResumeLayout(False)
        Me.pnl_GeneticManagement.ResumeLayout(False)
        Me.pnl_ImportExport.ResumeLayout(False)
        Me.pnl_Catastrophes.ResumeLayout(False)
        Me.pnl_Inbreeding.ResumeLayout(False)
        Me.pnl_Run.ResumeLayout(False)
        Me.tct_Results.ResumeLayout(False)
        Me.ts_Results.ResumeLayout(False)
        Me.ts_Results.PerformLayout()
        Me.tpg_ResultGraphs.ResumeLayout(False)
        Me.tpg_ResultTables.ResumeLayout(False)
        Me.tpg_RiskResults.ResumeLayout(False)
        Me.tpg_ComparativeRiskResults.ResumeLayout(False)
        Me.tpg_ResilienceResults.ResumeLayout(False)
        Me.tpg_AgePyramidGraphs.ResumeLayout(False)
        Me.sc_ResultGraphs.ResumeLayout(False)
        Me.tct_ResultTables.ResumeLayout(False)
        Me.ts_ResultTables.ResumeLayout(False)
        Me.ts_ResultTables.PerformLayout()
        Me.tpg_DemSummary.ResumeLayout(False)
        Me.tpg_GenSummary.ResumeLayout(False)
        Me.tpg_DemDetails.ResumeLayout(False)
        Me.tpg_GenDetails.ResumeLayout(False)
        Me.tct_ScenarioManager.ResumeLayout(False)
        Me.ts_ScenarioManager.ResumeLayout(False)
        Me.ts_ScenarioManager.PerformLayout()
        Me.tpg_SM_Manager.ResumeLayout(False)
        Me.tpg_SM_Sensitivity.ResumeLayout(False)
        Me.pnl_SM_Manager.ResumeLayout(False)
        Me.pnl_SM_Sensitivity.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents btn_AdjustMaleAC As System.Windows.Forms.Button
    Private WithEvents lbl_ActualMaleData As System.Windows.Forms.Label
    Private WithEvents lbl_ModelMaleData As System.Windows.Forms.Label
    Private WithEvents dg_ActualMaleData As System.Windows.Forms.DataGrid
    Private WithEvents dg_ModelMaleData As System.Windows.Forms.DataGrid
    Private WithEvents btn_ModelMaleDataCC As System.Windows.Forms.Button
    Private WithEvents btn_ActualMaleDataCC As System.Windows.Forms.Button
    Private WithEvents btn_CopyActualMaleData As System.Windows.Forms.Button
    Private WithEvents tpg_FemaleDataTables As System.Windows.Forms.TabPage
    Private WithEvents pnl_FemaleDataTables As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents btn_AdjustFemaleAC As System.Windows.Forms.Button
    Private WithEvents tbx_FemaleAC As System.Windows.Forms.TextBox
    Private WithEvents lbl_FDT1 As System.Windows.Forms.Label
    Private WithEvents lbl_FemaleAC As System.Windows.Forms.Label
    Private WithEvents btn_CopyActualFemaleData As System.Windows.Forms.Button
    Private WithEvents btn_ModelFemaleDataCC As System.Windows.Forms.Button
    Private WithEvents btn_ActualFemaleDataCC As System.Windows.Forms.Button
    Private WithEvents dg_ModelFemaleData As System.Windows.Forms.DataGrid
    Private WithEvents dg_ActualFemaleData As System.Windows.Forms.DataGrid
    Private WithEvents lbl_ModelFemaleData As System.Windows.Forms.Label
    Private WithEvents lbl_ActualFemaleData As System.Windows.Forms.Label
    Private WithEvents tpg_Offspring As System.Windows.Forms.TabPage
    Private WithEvents pnl_Offspring As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents btn_OffspringTableCreate As System.Windows.Forms.Button
    Private WithEvents tbx_OffspringEntries As System.Windows.Forms.TextBox
    Private WithEvents lbl_ANO1 As System.Windows.Forms.Label
    Private WithEvents btn_GraphActualOffspring As System.Windows.Forms.Button
    Private WithEvents btn_GraphModelOffspring As System.Windows.Forms.Button
    Private WithEvents btn_OffspringEntriesAdd As System.Windows.Forms.Button
    Private WithEvents ch_Offspring As SoftwareFX.ChartFX.Chart
    Private WithEvents btn_ActualOffspringCC As System.Windows.Forms.Button
    Private WithEvents btn_OffspringCC As System.Windows.Forms.Button
    Private WithEvents dg_ModelOffspring As System.Windows.Forms.DataGrid
    Private WithEvents dg_ActualOffspring As System.Windows.Forms.DataGrid
    Private WithEvents lbl_ModelOffspring As System.Windows.Forms.Label
    Private WithEvents lbl_ActualOffspring As System.Windows.Forms.Label
    Private WithEvents btn_ModelOffspringCC As System.Windows.Forms.Button
    Private WithEvents tpg_AgePyramid As System.Windows.Forms.TabPage
    Private WithEvents ch_AgePyramid As SoftwareFX.ChartFX.Chart
    Private WithEvents dg_AgePyramid As System.Windows.Forms.DataGrid
    Private WithEvents tbx_AgePyramid As System.Windows.Forms.TextBox
    Private WithEvents btn_AgePyramidChartCC As System.Windows.Forms.Button
    Private WithEvents btn_AgePyramidGridCC As System.Windows.Forms.Button
    Private WithEvents pnl_ImportExport As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents lbl_IE1 As System.Windows.Forms.Label
    Private WithEvents btn_IENo As System.Windows.Forms.Button
    Private WithEvents btn_IEYes As System.Windows.Forms.Button
    Private WithEvents btn_ClearIE As System.Windows.Forms.Button
    Private WithEvents btn_RemoveIE As System.Windows.Forms.Button
    Private WithEvents btn_AddIE As System.Windows.Forms.Button
    Private WithEvents btn_CopyIE As System.Windows.Forms.Button
    Private WithEvents dg_ImportExport As System.Windows.Forms.DataGrid
    Private WithEvents btn_ImportExportCC As System.Windows.Forms.Button
    Private WithEvents pnl_Catastrophes As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents btn_CatYes As System.Windows.Forms.Button
    Private WithEvents btn_CatNo As System.Windows.Forms.Button
    Private WithEvents lbl_Cat1 As System.Windows.Forms.Label
    Private WithEvents btn_AddCat As System.Windows.Forms.Button
    Private WithEvents btn_RemoveCat As System.Windows.Forms.Button
    Private WithEvents btn_ClearCat As System.Windows.Forms.Button
    Private WithEvents dg_Catastrophes As System.Windows.Forms.DataGrid
    Private WithEvents btn_InitialCat As System.Windows.Forms.Button
End Class
