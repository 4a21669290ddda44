' Declares one group of the controls on a Windows Forms window as fields of a partial form class
' that derives from Form and implements IGraph and IProgressBar. The fields include Syncfusion
' gradient panels, ChartFX charts, DataGrids, tab pages and plain WinForms buttons, labels and
' text boxes. Each field is declared WithEvents, so any method in the class can handle that
' control's events with a Handles clause. Option Strict Off allows late binding and implicit
' narrowing conversions anywhere in this file.
Option Strict Off
Option Explicit On
Imports ZooRiskLibrary
Imports SoftwareFX.ChartFX

Partial Friend NotInheritable Class SingleSpeciesForm
    Inherits System.Windows.Forms.Form
    Implements IGraph
    Implements IProgressBar

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Assigning a new control to a WithEvents field detaches the Handles-bound handlers from the
    ''' old control and attaches them to the new one, so these fields should be replaced only by
    ''' assignment and never bypassed.
    ''' </summary>
    Private WithEvents btn_CatastrophesCC As System.Windows.Forms.Button
    ''' <summary>
    ''' GradientPanel is the Syncfusion panel type with a gradient background, and it is used here
    ''' for each group of related controls.
    ''' </summary>
    Private WithEvents pnl_GeneticManagement As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents lbl_GM_PopICE As System.Windows.Forms.Label
    Private WithEvents lbl_GM_PopKI As System.Windows.Forms.Label
    Private WithEvents lbl_GM_PopMK As System.Windows.Forms.Label
    Private WithEvents lbl_GM_PopGD As System.Windows.Forms.Label
    ''' <summary>
    ''' Yes/No button pairs appear under the GM, ICE and TPS prefixes, so each group has its own
    ''' pair to wire.
    ''' </summary>
    Private WithEvents btn_GMYes As System.Windows.Forms.Button
    Private WithEvents btn_GMNo As System.Windows.Forms.Button
    Private WithEvents lbl_GM1 As System.Windows.Forms.Label
    Private WithEvents lbl_GM_MK As System.Windows.Forms.Label
    Private WithEvents lbl_GM_KI As System.Windows.Forms.Label
    Private WithEvents lbl_GM_ICE As System.Windows.Forms.Label
    ''' <summary>
    ''' The ICE and KI text boxes each share a suffix with a button below. MK has a button and a
    ''' label but no text box here.
    ''' </summary>
    Private WithEvents tbx_GM_ICE As System.Windows.Forms.TextBox
    Private WithEvents tbx_GM_KI As System.Windows.Forms.TextBox
    Private WithEvents btn_GM_MK As System.Windows.Forms.Button
    Private WithEvents btn_GM_KI As System.Windows.Forms.Button
    Private WithEvents btn_GM_ICE As System.Windows.Forms.Button
    Private WithEvents btn_GeneticManagementCC As System.Windows.Forms.Button
    ''' <summary>
    ''' The fields for the inbreeding group are declared with the ICE prefix on their buttons and
    ''' label.
    ''' </summary>
    Private WithEvents pnl_Inbreeding As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents lbl_ICE1 As System.Windows.Forms.Label
    Private WithEvents btn_ICEYes As System.Windows.Forms.Button
    Private WithEvents btn_ICENo As System.Windows.Forms.Button
    Private WithEvents btn_ClearICE As System.Windows.Forms.Button
    Private WithEvents btn_RemoveICE As System.Windows.Forms.Button
    Private WithEvents btn_AddICE As System.Windows.Forms.Button
    ''' <summary>
    ''' System.Windows.Forms.DataGrid is the legacy grid control, and it shows whatever is assigned
    ''' to its DataSource.
    ''' </summary>
    Private WithEvents dg_Inbreeding As System.Windows.Forms.DataGrid
    Private WithEvents btn_InitialICE As System.Windows.Forms.Button
    Private WithEvents btn_InbreedingCC As System.Windows.Forms.Button
    ''' <summary>
    ''' The fields for the model-parameter tab follow, and the MO-prefixed buttons and labels are
    ''' declared in numbered pairs.
    ''' </summary>
    Private WithEvents tpg_ModelParameters As System.Windows.Forms.TabPage
    Private WithEvents pnl_MainParameters As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents lbl_SpeciesBiology As System.Windows.Forms.Label
    Private WithEvents dg_SpeciesBiology As System.Windows.Forms.DataGrid
    Private WithEvents lbl_ModelSettings As System.Windows.Forms.Label
    Private WithEvents dg_ModelSettings As System.Windows.Forms.DataGrid
    Private WithEvents btn_MO_AP As System.Windows.Forms.Button
    Private WithEvents lbl_MO2 As System.Windows.Forms.Label
    Private WithEvents lbl_MO1 As System.Windows.Forms.Label
    Private WithEvents btn_MO_Genetics As System.Windows.Forms.Button
    Private WithEvents lbl_MO8 As System.Windows.Forms.Label
    Private WithEvents btn_MO_ICE As System.Windows.Forms.Button
    Private WithEvents lbl_MO5 As System.Windows.Forms.Label
    Private WithEvents btn_MO_GM As System.Windows.Forms.Button
    Private WithEvents lbl_MO6 As System.Windows.Forms.Label
    Private WithEvents btn_MO_Stdev As System.Windows.Forms.Button
    Private WithEvents lbl_MO4 As System.Windows.Forms.Label
    Private WithEvents btn_MO_TPS As System.Windows.Forms.Button
    Private WithEvents lbl_MO3 As System.Windows.Forms.Label
    Private WithEvents btn_MO_IE As System.Windows.Forms.Button
    Private WithEvents lbl_MO7 As System.Windows.Forms.Label
    Private WithEvents btn_MO_Cat As System.Windows.Forms.Button
    Private WithEvents lbl_ModelOptions As System.Windows.Forms.Label
    Private WithEvents btn_MainParametersCC As System.Windows.Forms.Button
    Private WithEvents tpg_Run As System.Windows.Forms.TabPage
    Private WithEvents pnl_Run As Syncfusion.Windows.Forms.Tools.GradientPanel
    ''' <summary>
    ''' The Run tab holds a ChartFX Chart together with separate buttons for the deterministic,
    ''' stochastic, risk, resilience and all runs.
    ''' </summary>
    Private WithEvents ch_Run As SoftwareFX.ChartFX.Chart
    Private WithEvents lbl_Run As System.Windows.Forms.Label
    Private WithEvents btn_RunDeterministic As System.Windows.Forms.Button
    Private WithEvents btn_RunAll As System.Windows.Forms.Button
    Private WithEvents btn_RunResilience As System.Windows.Forms.Button
    Private WithEvents btn_RunRisk As System.Windows.Forms.Button
    Private WithEvents btn_RunStochastic As System.Windows.Forms.Button
    Private WithEvents tpg_Results As System.Windows.Forms.TabPage
    ''' <summary>
    ''' A TabControl and a graphs TabPage are declared for the results area, next to the Results tab
    ''' page.
    ''' </summary>
    Private WithEvents tct_Results As System.Windows.Forms.TabControl
    Private WithEvents tpg_ResultGraphs As System.Windows.Forms.TabPage
    Private WithEvents pnl_TPS As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents btn_TPSNo As System.Windows.Forms.Button
    Private WithEvents btn_TPSYes As System.Windows.Forms.Button
    Private WithEvents lbl_TPS4 As System.Windows.Forms.Label
    Private WithEvents lbl_TPS2 As System.Windows.Forms.Label
    Private WithEvents tbx_TPSBasis As System.Windows.Forms.TextBox
    Private WithEvents tbx_TPS As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A CheckedListBox lets several items be ticked at once, and the ticked items can be read back
    ''' through its CheckedItems collection.
    ''' </summary>
    Private WithEvents clbx_GraphScenSelect As System.Windows.Forms.CheckedListBox
#End Region

End Class
