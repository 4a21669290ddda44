' Declares, as private WithEvents fields of the form, the charts, grids, text boxes, buttons,
' check boxes, radio buttons, panels and tab controls used for the result graph, age pyramid,
' scenario manager, sensitivity and birth sex ratio areas, so that handlers in any part of this
' partial class can bind to them with Handles clauses.
Imports System
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Data.SqlClient
Imports System.Math
Imports System.Convert
Imports Microsoft.VisualBasic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports SoftwareFX.ChartFX
Imports System.IO.Path
Imports System.reflection
Partial Friend NotInheritable Class SingleSpeciesForm
    Inherits System.Windows.Forms.Form
    Implements IGraph
    Implements IProgressBar

#Region " Windows Form Designer Controls "


    ''' <summary>
    ''' Because each field is WithEvents, assigning a new control to it detaches every Handles-bound
    ''' handler from the old instance and attaches them to the new one; until assigned the field is
    ''' Nothing, so reading it earlier raises a null reference error.
    ''' </summary>
    Private WithEvents ch_ResultGraph As SoftwareFX.ChartFX.Chart
    Private WithEvents tbx_YMOD As System.Windows.Forms.TextBox
    Private WithEvents tbx_XMOD As System.Windows.Forms.TextBox
    Private WithEvents btn_XAxisMod As System.Windows.Forms.Button
    Private WithEvents btn_ResultGraphCC As System.Windows.Forms.Button
    Private WithEvents btn_YAxisMod As System.Windows.Forms.Button
    Private WithEvents btn_ClearGraph As System.Windows.Forms.Button
    ''' <summary>
    ''' Controls with APG or AgePyramid in their names form one group: a scenario combo box, a year
    ''' text box with its button, a chart and a DataGrid, plus separate CC buttons for the grid and
    ''' the chart.
    ''' </summary>
    Private WithEvents tpg_AgePyramidGraphs As TabPage
    Private WithEvents lbl_APGChart As Label
    Private WithEvents cmbx_APGScenSelect As System.Windows.Forms.ComboBox
    Private WithEvents lbl_APG1 As System.Windows.Forms.Label
    Private WithEvents ch_AgePyramidGraph As SoftwareFX.ChartFX.Chart
    Private WithEvents btn_AgePyramidGraphGridCC As System.Windows.Forms.Button
    Private WithEvents dg_AgePyramidGraph As System.Windows.Forms.DataGrid
    Private WithEvents tbx_AgePyramidGraph As System.Windows.Forms.TextBox
    Private WithEvents tbx_InputYearAPG As System.Windows.Forms.TextBox
    Private WithEvents lbl_APG2 As System.Windows.Forms.Label
    Private WithEvents btn_InputYearAPG As System.Windows.Forms.Button
    Private WithEvents btn_AgePyramidGraphChartCC As System.Windows.Forms.Button
    Private WithEvents btn_SaveNotes As System.Windows.Forms.Button
    ''' <summary>
    ''' The scenario manager group pairs dg_ScenarioManager with buttons to create, load, rename,
    ''' delete and run scenarios, choose a baseline, and save descriptions.
    ''' </summary>
    Private WithEvents tpg_ScenarioManager As TabPage
    ''' <summary>
    ''' GradientPanel comes from the Syncfusion tools library rather than Windows Forms, so this
    ''' panel's properties and events follow that library.
    ''' </summary>
    Private WithEvents pnl_SM_Manager As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents lbl_SM1 As Label
    Private WithEvents btn_CreateScenario As Button
    Private WithEvents btn_DeleteScenarios As System.Windows.Forms.Button
    Private WithEvents btn_ChooseBaseline As System.Windows.Forms.Button
    Private WithEvents lbl_SM2 As Label
    Private WithEvents dg_ScenarioManager As DataGrid
    Private WithEvents tbx_FecEndDateYear As System.Windows.Forms.TextBox
    ''' <summary>
    ''' ShowDialog on this dialog returns OK only when the user confirms a file, and the chosen path
    ''' is then read from FileName.
    ''' </summary>
    Private WithEvents ofd_Extraction As OpenFileDialog
    Private WithEvents btn_TPSCC As System.Windows.Forms.Button
    Private WithEvents btn_CopyActualOffspring As System.Windows.Forms.Button
    Private WithEvents lbl_TPS1 As System.Windows.Forms.Label
    ''' <summary>
    ''' The birth sex ratio group shows the actual value, the model value and a chi-square figure in
    ''' separate text boxes, next to dg_ActualBSR and an institution combo box.
    ''' </summary>
    Private WithEvents tpg_BirthSexRatio As TabPage
    Private WithEvents dg_ActualBSR As System.Windows.Forms.DataGrid
    Private WithEvents cmbx_AnalysisInstitution As System.Windows.Forms.ComboBox
    Private WithEvents btn_RunScenarios As System.Windows.Forms.Button
    Private WithEvents tbx_ActualBSR As System.Windows.Forms.TextBox
    Private WithEvents lbl_BSR1 As System.Windows.Forms.Label
    Private WithEvents lbl_BSR2 As System.Windows.Forms.Label
    Private WithEvents tbx_ChiSquare As System.Windows.Forms.TextBox
    Private WithEvents lbl_BSR3 As System.Windows.Forms.Label
    Private WithEvents tbx_ModelBSR As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The SA controls hold an options grid, a preview grid, and buttons to preview and to generate
    ''' results.
    ''' </summary>
    Private WithEvents pnl_SM_Sensitivity As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents dg_SA_Options As System.Windows.Forms.DataGrid
    Private WithEvents btn_CreateSA As System.Windows.Forms.Button
    Private WithEvents lbl_SA3 As Label
    Private WithEvents lbl_SA1 As Label
    Private WithEvents btn_SA_Preview As Button
    Private WithEvents btn_SA_Generate As Button
    Private WithEvents lbl_SA2 As Label
    Private WithEvents dg_SA_Preview As DataGrid
    Private WithEvents cmbx_CreateSA As System.Windows.Forms.ComboBox
    Private WithEvents lbl_SA4 As System.Windows.Forms.Label
    Private WithEvents tbx_CreateSA As System.Windows.Forms.TextBox
    Private WithEvents btn_SaveDescriptions As System.Windows.Forms.Button
    Private WithEvents btn_RenameScenario As System.Windows.Forms.Button
    ''' <summary>
    ''' These four check boxes are independent of each other, so any combination of them, including
    ''' none, can be checked at the same time.
    ''' </summary>
    Private WithEvents cbx_Deterministic As System.Windows.Forms.CheckBox
    Private WithEvents cbx_Stochastic As System.Windows.Forms.CheckBox
    Private WithEvents cbx_Risk As System.Windows.Forms.CheckBox
    Private WithEvents cbx_Resilience As System.Windows.Forms.CheckBox
    Private WithEvents btn_ScenarioManagerCC As System.Windows.Forms.Button
    ''' <summary>
    ''' Windows Forms unchecks the other radio buttons in the same parent container when one is
    ''' checked, so if these three share a container, only one of the Hard, Years and Births choices
    ''' can be on at a time.
    ''' </summary>
    Private WithEvents rbtn_TPSHard As System.Windows.Forms.RadioButton
    Private WithEvents rbtn_TPSYears As System.Windows.Forms.RadioButton
    Private WithEvents tbx_TPSYears As System.Windows.Forms.TextBox
    Private WithEvents tbx_TPSBirths As System.Windows.Forms.TextBox
    Private WithEvents rbtn_TPSBirths As System.Windows.Forms.RadioButton
    Private WithEvents lbl_TPS3 As System.Windows.Forms.Label
    Private WithEvents lbl_TPSYears As System.Windows.Forms.Label
    Private WithEvents lbl_TPSBirths As System.Windows.Forms.Label
    ''' <summary>
    ''' tct_ScenarioManager and tct_ModelParameters are separate TabControls, so a page is selected
    ''' in each one independently of the other.
    ''' </summary>
    Private WithEvents tct_ScenarioManager As System.Windows.Forms.TabControl
    Private WithEvents tpg_SM_Manager As System.Windows.Forms.TabPage
    Private WithEvents tpg_SM_Sensitivity As System.Windows.Forms.TabPage
    Private WithEvents btn_LoadScenario As Button
    Private WithEvents tpg_Clipboard As TabPage
    Private WithEvents tct_ModelParameters As TabControl
    Private WithEvents tpg_MainParameters As TabPage
#End Region

End Class
