' Builds the single-species window, titles it with the name passed in plus the current scenario,
' and declares the controls it owns. The constructor runs InitializeComponent before anything
' else, then sets the caption, clears SD and keeps the name in m_SSPName. Dispose releases the
' designer's component container before handing off to the base form. The designer control fields
' declared WithEvents lay out nested tab controls, date-entry text boxes, data grids and buttons.
' A second group of combo boxes is created by field initializers rather than by the designer.
#Region "Option Statements"

Option Strict On
Option Explicit On

#End Region

#Region "Imports statements"

Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal
Imports System.Windows.Forms

#End Region

' ********************************************************************************************************
' *** The main form for the ZooRisk. This tab control contains one page for each management region     ***
' *** or species case study which has been loaded into ZooRisk.                                         ***
' ********************************************************************************************************

Partial Friend NotInheritable Class SingleSpeciesForm
    Inherits System.Windows.Forms.Form
    Implements IGraph
    Implements IProgressBar

#Region "Windows Form Designer generated code"

    ''' <summary>
    ''' The caption is built by plain concatenation, so a name of "Tiger" with CurrentScenario
    ''' "Base" gives "Tiger + Base Scenario". InitializeComponent must come first because it sets
    ''' the designer's own Text and creates the controls; setting Text earlier would be overwritten.
    ''' </summary>
    Friend Sub New(ByVal str_SSPName As String)

        MyBase.New()
        '
        'This call is required by the Windows Form Designer.
        '
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        '-----------------------------------------------------------
        Me.Text = str_SSPName + " + " + CurrentScenario + " Scenario"

        ' CurrentScenario is read once, at construction, so the caption keeps the scenario that
        ' was current when the form was made; nothing in this constructor recomputes it later.
        SD = Nothing
        m_SSPName = str_SSPName

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call. Only then is it proper to touch
        ' other managed objects such as the component container. On the finalizer path those
        ' objects may already be gone.
        If disposing Then
            ' components stays Nothing when the designer added no container-owned components, so
            ' the check avoids a NullReferenceException in that case.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If

        ' The base call runs whether disposing is True or False, so the form's own window
        ' resources are released on both paths.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private WithEvents tct_Main As System.Windows.Forms.TabControl
    ''' <summary>
    ''' WithEvents lets methods declared with Handles attach to these controls. If one of these
    ''' fields is assigned a new control, those handlers move to the new instance and detach from
    ''' the old one.
    ''' </summary>
    Private WithEvents tpg_DataEntry As System.Windows.Forms.TabPage
    ''' <summary>
    ''' This progress bar comes from the Syncfusion tools library rather than WinForms, as do the
    ''' GradientPanel fields below.
    ''' </summary>
    Private WithEvents pbar_Main As Syncfusion.Windows.Forms.Tools.ProgressBarAdv
    Private WithEvents tbx_Help As System.Windows.Forms.TextBox
    Private WithEvents tbx_Notes As System.Windows.Forms.TextBox
    Private WithEvents tct_DataEntry As System.Windows.Forms.TabControl
    Private WithEvents tpg_Load As System.Windows.Forms.TabPage
    Private WithEvents pnl_Load As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents lbl_Load As System.Windows.Forms.Label
    Private WithEvents tpg_StudbookExtraction As System.Windows.Forms.TabPage
    Private WithEvents pnl_FW As Syncfusion.Windows.Forms.Tools.GradientPanel
    ''' <summary>
    ''' Each date here is entered as three separate text boxes for month, day and year rather than
    ''' as a single date control. Any code that reads them has to combine and validate the three
    ''' parts itself.
    ''' </summary>
    Private WithEvents tbx_FecStartDateMo As System.Windows.Forms.TextBox
    Private WithEvents lbl_FW5 As System.Windows.Forms.Label
    Private WithEvents lbl_FW3 As System.Windows.Forms.Label
    Private WithEvents lbl_FW4 As System.Windows.Forms.Label
    Private WithEvents lbl_FW6 As System.Windows.Forms.Label
    Private WithEvents lbl_FW9 As System.Windows.Forms.Label
    Private WithEvents lbl_FW7 As System.Windows.Forms.Label
    Private WithEvents lbl_FW8 As System.Windows.Forms.Label
    Private WithEvents lbl_FW1 As System.Windows.Forms.Label
    Private WithEvents tbx_FecStartDateDay As System.Windows.Forms.TextBox
    Private WithEvents tbx_FecStartDateYear As System.Windows.Forms.TextBox
    Private WithEvents tbx_FecEndDateMo As System.Windows.Forms.TextBox
    Private WithEvents tbx_FecEndDateDay As System.Windows.Forms.TextBox
    Private WithEvents tbx_MortEndDateDay As System.Windows.Forms.TextBox
    Private WithEvents tbx_MortEndDateMonth As System.Windows.Forms.TextBox
    Private WithEvents tbx_MortStartDateYear As System.Windows.Forms.TextBox
    Private WithEvents tbx_MortStartDateDay As System.Windows.Forms.TextBox
    Private WithEvents tbx_MortStartDateMo As System.Windows.Forms.TextBox
    Private WithEvents lbl_MW5 As System.Windows.Forms.Label
    Private WithEvents lbl_MW3 As System.Windows.Forms.Label
    Private WithEvents lbl_MW4 As System.Windows.Forms.Label
    Private WithEvents lbl_MW6 As System.Windows.Forms.Label
    Private WithEvents lbl_MW9 As System.Windows.Forms.Label
    Private WithEvents lbl_MW7 As System.Windows.Forms.Label
    Private WithEvents lbl_MW8 As System.Windows.Forms.Label
    Private WithEvents lbl_MW2 As System.Windows.Forms.Label
    Private WithEvents lbl_MW1 As System.Windows.Forms.Label
    Private WithEvents tbx_MortEndDateYear As System.Windows.Forms.TextBox
    Private WithEvents tbx_AnalysisDateYear As System.Windows.Forms.TextBox
    Private WithEvents tbx_AnalysisDateDay As System.Windows.Forms.TextBox
    Private WithEvents tbx_AnalysisDateMo As System.Windows.Forms.TextBox
    Private WithEvents lbl_AW5 As System.Windows.Forms.Label
    Private WithEvents lbl_AW3 As System.Windows.Forms.Label
    Private WithEvents lbl_AW4 As System.Windows.Forms.Label
    Private WithEvents lbl_AW6 As System.Windows.Forms.Label
    Private WithEvents btn_ExtractCC As System.Windows.Forms.Button
    Private WithEvents tpg_LivingPopulation As System.Windows.Forms.TabPage
    Private WithEvents tct_LivingPopulation As System.Windows.Forms.TabControl
    Private WithEvents tpg_IdsWithKnownAges As System.Windows.Forms.TabPage
    Private WithEvents tpg_IdsWithUnknownAges As System.Windows.Forms.TabPage
    Private WithEvents tpg_IdsWithUnknownSex As System.Windows.Forms.TabPage
    Private WithEvents lbl_Included As System.Windows.Forms.Label
    ''' <summary>
    ''' These are the older WinForms DataGrid control, not DataGridView, so binding and column
    ''' styling follow the DataGrid API.
    ''' </summary>
    Private WithEvents dg_Included As System.Windows.Forms.DataGrid
    Private WithEvents lbl_Excluded As System.Windows.Forms.Label
    Private WithEvents dg_Excluded As System.Windows.Forms.DataGrid
    Private WithEvents btn_ExcludedCC As System.Windows.Forms.Button
    Private WithEvents btn_IncludedCC As System.Windows.Forms.Button
    Private WithEvents btn_CopyToExcluded As System.Windows.Forms.Button
    Private WithEvents btn_CopyToIncluded As System.Windows.Forms.Button
    Private WithEvents dg_UnknownAge As System.Windows.Forms.DataGrid
    Private WithEvents tbx_Years As System.Windows.Forms.TextBox
    Private WithEvents lbl_IWUA2 As System.Windows.Forms.Label
    Private WithEvents lbl_IWUA1 As System.Windows.Forms.Label
    Private WithEvents btn_UnknownAgeCC As System.Windows.Forms.Button
    Private WithEvents btn_Extract As System.Windows.Forms.Button
    Private WithEvents dg_UnknownSex As System.Windows.Forms.DataGrid
    Private WithEvents btn_ApplyYears As System.Windows.Forms.Button
    Private WithEvents btn_RandomSex As System.Windows.Forms.Button
    Private WithEvents btn_UnknownSexCC As System.Windows.Forms.Button
    Private WithEvents tpg_DataTables As System.Windows.Forms.TabPage
    Private WithEvents tct_DataTables As System.Windows.Forms.TabControl
    Private WithEvents tpg_MaleDataTables As System.Windows.Forms.TabPage
    Private WithEvents pnl_MaleDataTables As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents lbl_MaleAC As System.Windows.Forms.Label
    Private WithEvents lbl_MDT1 As System.Windows.Forms.Label
    Private WithEvents tbx_MaleAC As System.Windows.Forms.TextBox

#End Region

    ''' <summary>
    ''' Declared Friend so other code in the assembly can change it while the form is open. Every
    ''' instance starts with the True default, because the constructor above does not touch it.
    ''' </summary>
    Friend m_ExitOnClose As Boolean = True  'normally application exits if SSP form is closed, unless this variable is set false, eg when opening species case study twice

    ''' <summary>
    ''' Unlike the designer fields, these combo boxes are created by their initializers. VB runs
    ''' those right after MyBase.New and before InitializeComponent, so they are never Nothing once
    ''' the constructor body starts. Nothing in this file sizes them, positions them or adds them to
    ''' a container. The short ComboBox and the fully qualified name refer to the same type through
    ''' the System.Windows.Forms import.
    ''' </summary>
    Private WithEvents cmbx_Included As New ComboBox
    Private WithEvents cmbx_Excluded As New System.Windows.Forms.ComboBox
    Private WithEvents cmbx_UnknownSex As New System.Windows.Forms.ComboBox
    Private WithEvents cmbx_ModelMaleData As New ComboBox
    Private WithEvents cmbx_ImportExport1 As New System.Windows.Forms.ComboBox
    Private WithEvents cmbx_ImportExport2 As New System.Windows.Forms.ComboBox
    Private WithEvents cmbx_ImportExport3 As New System.Windows.Forms.ComboBox
    Private WithEvents cmbx_Catastrophes1 As New System.Windows.Forms.ComboBox
    Private WithEvents cmbx_Catastrophes2 As New System.Windows.Forms.ComboBox
    Private WithEvents cmbx_Inbreeding1 As New System.Windows.Forms.ComboBox
    Private WithEvents cmbx_Inbreeding2 As New System.Windows.Forms.ComboBox
    Private WithEvents cmbx_SA_Options1 As New System.Windows.Forms.ComboBox
    Private WithEvents cmbx_SA_Options2 As New System.Windows.Forms.ComboBox

End Class
