Partial Friend NotInheritable Class SpaceRiskForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private WithEvents tct_Main As System.Windows.Forms.TabControl
    Private WithEvents tpg_Run As System.Windows.Forms.TabPage
    Private WithEvents lbl_R1 As System.Windows.Forms.Label
    Private WithEvents lbl_R2 As System.Windows.Forms.Label
    Private WithEvents lbl_R3 As System.Windows.Forms.Label
    Private WithEvents tbx_Help As System.Windows.Forms.TextBox
    Private WithEvents ch_Run As SoftwareFX.ChartFX.Chart
    Private WithEvents pbar_Main As Syncfusion.Windows.Forms.Tools.ProgressBarAdv
    Private WithEvents tpg_Results As System.Windows.Forms.TabPage
    Private WithEvents tpg_Report As System.Windows.Forms.TabPage
    Private WithEvents lbl_M2 As System.Windows.Forms.Label
    Private WithEvents pnl_Report As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents tbx_ProjectTitle As System.Windows.Forms.TextBox
    Private WithEvents tbx_ProgramLeader As System.Windows.Forms.TextBox
    Private WithEvents lbl_P2 As System.Windows.Forms.Label
    Private WithEvents lbl_P1 As System.Windows.Forms.Label
    Private WithEvents tbx_ProgramLeaderInstitution As System.Windows.Forms.TextBox
    Private WithEvents lbl_P3 As System.Windows.Forms.Label
    Private WithEvents lbl_P4 As System.Windows.Forms.Label
    Private WithEvents tbx_ProgramLeaderEmail As System.Windows.Forms.TextBox
    Private WithEvents lbl_P5 As System.Windows.Forms.Label
    Private WithEvents tbx_ProjectCreatorInstitution As System.Windows.Forms.TextBox
    Private WithEvents tbx_ProjectCreator As System.Windows.Forms.TextBox
    Private WithEvents lbl_P6 As System.Windows.Forms.Label
    Private WithEvents rtbx_Report As System.Windows.Forms.RichTextBox
    Private WithEvents tbx_MeetingLocation As System.Windows.Forms.TextBox
    Private WithEvents tbx_MeetingDate As System.Windows.Forms.TextBox
    Private WithEvents tbx_MeetingParticipants As System.Windows.Forms.TextBox
    Private WithEvents lbl_P9 As System.Windows.Forms.Label
    Private WithEvents lbl_P8 As System.Windows.Forms.Label
    Private WithEvents lbl_P7 As System.Windows.Forms.Label
    Private WithEvents tbx_Description As System.Windows.Forms.TextBox
    Private WithEvents tbx_Iterations As System.Windows.Forms.TextBox
    Private WithEvents btn_Run As System.Windows.Forms.Button
    Private WithEvents btn_GenerateReport As System.Windows.Forms.Button
    Private WithEvents lbl_M1 As System.Windows.Forms.Label
    Private WithEvents dg_RiskReport As System.Windows.Forms.DataGrid
    Private WithEvents tpg_Clipboard As System.Windows.Forms.TabPage
    Private WithEvents rtbx_Clipboard As System.Windows.Forms.RichTextBox
    Private WithEvents ms_Main As System.Windows.Forms.MenuStrip
    Private WithEvents tsmi_File As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsmi_Help As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsmi_FileCreate As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsmi_FileOpen As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsmi_FileSave As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsmi_FileExit As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsmi_HelpAbout As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsmi_HelpManual As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ts_Main As System.Windows.Forms.ToolStrip
    Private WithEvents tsb_Save As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_Run As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_Results As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_Report As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_Clipboard As System.Windows.Forms.ToolStripButton
    Private WithEvents btn_RiskReportCC As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SpaceRiskForm))
        Me.tct_Main = New System.Windows.Forms.TabControl
        Me.tpg_Run = New System.Windows.Forms.TabPage
        Me.btn_Run = New System.Windows.Forms.Button
        Me.tbx_Iterations = New System.Windows.Forms.TextBox
        Me.tbx_Help = New System.Windows.Forms.TextBox
        Me.lbl_R1 = New System.Windows.Forms.Label
        Me.lbl_R2 = New System.Windows.Forms.Label
        Me.lbl_R3 = New System.Windows.Forms.Label
        Me.ch_Run = New SoftwareFX.ChartFX.Chart
        Me.tpg_Results = New System.Windows.Forms.TabPage
        Me.dg_RiskReport = New System.Windows.Forms.DataGrid
        Me.lbl_M1 = New System.Windows.Forms.Label
        Me.lbl_M2 = New System.Windows.Forms.Label
        Me.tbx_Description = New System.Windows.Forms.TextBox
        Me.btn_RiskReportCC = New System.Windows.Forms.Button
        Me.tpg_Report = New System.Windows.Forms.TabPage
        Me.rtbx_Report = New System.Windows.Forms.RichTextBox
        Me.pnl_Report = New Syncfusion.Windows.Forms.Tools.GradientPanel
        Me.btn_GenerateReport = New System.Windows.Forms.Button
        Me.lbl_P1 = New System.Windows.Forms.Label
        Me.tbx_ProjectTitle = New System.Windows.Forms.TextBox
        Me.lbl_P2 = New System.Windows.Forms.Label
        Me.tbx_ProgramLeader = New System.Windows.Forms.TextBox
        Me.lbl_P3 = New System.Windows.Forms.Label
        Me.tbx_ProgramLeaderInstitution = New System.Windows.Forms.TextBox
        Me.lbl_P4 = New System.Windows.Forms.Label
        Me.tbx_ProgramLeaderEmail = New System.Windows.Forms.TextBox
        Me.lbl_P5 = New System.Windows.Forms.Label
        Me.tbx_ProjectCreator = New System.Windows.Forms.TextBox
        Me.lbl_P6 = New System.Windows.Forms.Label
        Me.tbx_ProjectCreatorInstitution = New System.Windows.Forms.TextBox
        Me.lbl_P7 = New System.Windows.Forms.Label
        Me.lbl_P8 = New System.Windows.Forms.Label
        Me.lbl_P9 = New System.Windows.Forms.Label
        Me.tbx_MeetingParticipants = New System.Windows.Forms.TextBox
        Me.tbx_MeetingDate = New System.Windows.Forms.TextBox
        Me.tbx_MeetingLocation = New System.Windows.Forms.TextBox
        Me.tpg_Clipboard = New System.Windows.Forms.TabPage
        Me.rtbx_Clipboard = New System.Windows.Forms.RichTextBox
        Me.pbar_Main = New Syncfusion.Windows.Forms.Tools.ProgressBarAdv
        Me.ms_Main = New System.Windows.Forms.MenuStrip
        Me.tsmi_File = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmi_FileCreate = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmi_FileOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmi_FileSave = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmi_FileExit = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmi_Help = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmi_HelpAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmi_HelpManual = New System.Windows.Forms.ToolStripMenuItem
        Me.ts_Main = New System.Windows.Forms.ToolStrip
        Me.tsb_Save = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsb_Run = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsb_Results = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsb_Report = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsb_Clipboard = New System.Windows.Forms.ToolStripButton
        Me.tct_Main.SuspendLayout()
        Me.tpg_Run.SuspendLayout()
        Me.tpg_Results.SuspendLayout()
        CType(Me.dg_RiskReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpg_Report.SuspendLayout()
        CType(Me.pnl_Report, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_Report.SuspendLayout()
        Me.tpg_Clipboard.SuspendLayout()
        CType(Me.pbar_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ms_Main.SuspendLayout()
        Me.ts_Main.SuspendLayout()
        Me.SuspendLayout()
        '
        'tct_Main
        '
        Me.tct_Main.Controls.Add(Me.tpg_Run)
        Me.tct_Main.Controls.Add(Me.tpg_Results)
        Me.tct_Main.Controls.Add(Me.tpg_Report)
        Me.tct_Main.Controls.Add(Me.tpg_Clipboard)
        Me.tct_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tct_Main.ItemSize = New System.Drawing.Size(1, 1)
        Me.tct_Main.Location = New System.Drawing.Point(0, 63)
        Me.tct_Main.Name = "tct_Main"
        Me.tct_Main.SelectedIndex = 0
        Me.tct_Main.Size = New System.Drawing.Size(992, 657)
        Me.tct_Main.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tct_Main.TabIndex = 0
        Me.tct_Main.TabStop = False
        '
        'tpg_Run
        '
        Me.tpg_Run.BackColor = System.Drawing.Color.CornflowerBlue
        Me.tpg_Run.Controls.Add(Me.btn_Run)
        Me.tpg_Run.Controls.Add(Me.tbx_Iterations)
        Me.tpg_Run.Controls.Add(Me.tbx_Help)
        Me.tpg_Run.Controls.Add(Me.lbl_R1)
        Me.tpg_Run.Controls.Add(Me.lbl_R2)
        Me.tpg_Run.Controls.Add(Me.lbl_R3)
        Me.tpg_Run.Controls.Add(Me.ch_Run)
        Me.tpg_Run.Location = New System.Drawing.Point(4, 5)
        Me.tpg_Run.Name = "tpg_Run"
        Me.tpg_Run.Size = New System.Drawing.Size(984, 648)
        Me.tpg_Run.TabIndex = 1
        Me.tpg_Run.UseVisualStyleBackColor = True
        '
        'btn_Run
        '
        Me.btn_Run.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_Run.Location = New System.Drawing.Point(20, 150)
        Me.btn_Run.Name = "btn_Run"
        Me.btn_Run.Size = New System.Drawing.Size(250, 30)
        Me.btn_Run.TabIndex = 1
        Me.btn_Run.Text = "Run Space And Risk Simulations"
        Me.btn_Run.UseVisualStyleBackColor = False
        '
        'tbx_Iterations
        '
        Me.tbx_Iterations.Location = New System.Drawing.Point(170, 60)
        Me.tbx_Iterations.Name = "tbx_Iterations"
        Me.tbx_Iterations.Size = New System.Drawing.Size(100, 23)
        Me.tbx_Iterations.TabIndex = 0
        '
        'tbx_Help
        '
        Me.tbx_Help.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbx_Help.Location = New System.Drawing.Point(20, 220)
        Me.tbx_Help.Multiline = True
        Me.tbx_Help.Name = "tbx_Help"
        Me.tbx_Help.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tbx_Help.Size = New System.Drawing.Size(250, 400)
        Me.tbx_Help.TabIndex = 0
        Me.tbx_Help.TabStop = False
        Me.tbx_Help.Text = resources.GetString("tbx_Help.Text")
        '
        'lbl_R1
        '
        Me.lbl_R1.BackColor = System.Drawing.Color.RoyalBlue
        Me.lbl_R1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_R1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_R1.Location = New System.Drawing.Point(20, 20)
        Me.lbl_R1.Name = "lbl_R1"
        Me.lbl_R1.Size = New System.Drawing.Size(250, 30)
        Me.lbl_R1.TabIndex = 0
        Me.lbl_R1.Text = "Model Options"
        Me.lbl_R1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_R2
        '
        Me.lbl_R2.BackColor = System.Drawing.Color.RoyalBlue
        Me.lbl_R2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_R2.Location = New System.Drawing.Point(20, 60)
        Me.lbl_R2.Name = "lbl_R2"
        Me.lbl_R2.Size = New System.Drawing.Size(150, 23)
        Me.lbl_R2.TabIndex = 0
        Me.lbl_R2.Text = "Number of Iterations"
        Me.lbl_R2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_R3
        '
        Me.lbl_R3.BackColor = System.Drawing.Color.RoyalBlue
        Me.lbl_R3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_R3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_R3.Location = New System.Drawing.Point(20, 110)
        Me.lbl_R3.Name = "lbl_R3"
        Me.lbl_R3.Size = New System.Drawing.Size(250, 30)
        Me.lbl_R3.TabIndex = 0
        Me.lbl_R3.Text = "Run Procedures"
        Me.lbl_R3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ch_Run
        '
        Me.ch_Run.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ch_Run.AxisX.Title.Text = "Time (Years)"
        Me.ch_Run.AxisY.LabelsFormat.Decimals = 0
        Me.ch_Run.AxisY.Title.Text = "Total N"
        Me.ch_Run.BackColor = System.Drawing.Color.White
        Me.ch_Run.Gallery = SoftwareFX.ChartFX.Gallery.Lines
        Me.ch_Run.Location = New System.Drawing.Point(280, 20)
        Me.ch_Run.Name = "ch_Run"
        Me.ch_Run.Size = New System.Drawing.Size(690, 600)
        Me.ch_Run.TabIndex = 0
        Me.ch_Run.TabStop = False
        '
        'tpg_Results
        '
        Me.tpg_Results.BackColor = System.Drawing.Color.CornflowerBlue
        Me.tpg_Results.Controls.Add(Me.dg_RiskReport)
        Me.tpg_Results.Controls.Add(Me.lbl_M1)
        Me.tpg_Results.Controls.Add(Me.lbl_M2)
        Me.tpg_Results.Controls.Add(Me.tbx_Description)
        Me.tpg_Results.Controls.Add(Me.btn_RiskReportCC)
        Me.tpg_Results.Location = New System.Drawing.Point(4, 5)
        Me.tpg_Results.Name = "tpg_Results"
        Me.tpg_Results.Size = New System.Drawing.Size(984, 648)
        Me.tpg_Results.TabIndex = 2
        Me.tpg_Results.UseVisualStyleBackColor = True
        Me.tpg_Results.Visible = False
        '
        'dg_RiskReport
        '
        Me.dg_RiskReport.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg_RiskReport.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dg_RiskReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dg_RiskReport.CaptionVisible = False
        Me.dg_RiskReport.DataMember = ""
        Me.dg_RiskReport.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_RiskReport.Location = New System.Drawing.Point(20, 40)
        Me.dg_RiskReport.Name = "dg_RiskReport"
        Me.dg_RiskReport.Size = New System.Drawing.Size(940, 330)
        Me.dg_RiskReport.TabIndex = 0
        Me.dg_RiskReport.TabStop = False
        '
        'lbl_M1
        '
        Me.lbl_M1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_M1.BackColor = System.Drawing.Color.RoyalBlue
        Me.lbl_M1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_M1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_M1.Location = New System.Drawing.Point(20, 20)
        Me.lbl_M1.Name = "lbl_M1"
        Me.lbl_M1.Size = New System.Drawing.Size(940, 20)
        Me.lbl_M1.TabIndex = 0
        Me.lbl_M1.Text = "Space and Risk Analysis"
        Me.lbl_M1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_M2
        '
        Me.lbl_M2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_M2.BackColor = System.Drawing.Color.RoyalBlue
        Me.lbl_M2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_M2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_M2.Location = New System.Drawing.Point(20, 440)
        Me.lbl_M2.Name = "lbl_M2"
        Me.lbl_M2.Size = New System.Drawing.Size(940, 20)
        Me.lbl_M2.TabIndex = 0
        Me.lbl_M2.Text = "Description"
        Me.lbl_M2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbx_Description
        '
        Me.tbx_Description.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbx_Description.Location = New System.Drawing.Point(20, 460)
        Me.tbx_Description.Multiline = True
        Me.tbx_Description.Name = "tbx_Description"
        Me.tbx_Description.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbx_Description.Size = New System.Drawing.Size(940, 150)
        Me.tbx_Description.TabIndex = 0
        Me.tbx_Description.TabStop = False
        '
        'btn_RiskReportCC
        '
        Me.btn_RiskReportCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_RiskReportCC.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_RiskReportCC.Image = My.Resources.Resources.Clipboard
        Me.btn_RiskReportCC.Location = New System.Drawing.Point(920, 380)
        Me.btn_RiskReportCC.Name = "btn_RiskReportCC"
        Me.btn_RiskReportCC.Size = New System.Drawing.Size(40, 40)
        Me.btn_RiskReportCC.TabIndex = 0
        Me.btn_RiskReportCC.UseVisualStyleBackColor = False
        '
        'tpg_Report
        '
        Me.tpg_Report.Controls.Add(Me.rtbx_Report)
        Me.tpg_Report.Controls.Add(Me.pnl_Report)
        Me.tpg_Report.Location = New System.Drawing.Point(4, 5)
        Me.tpg_Report.Name = "tpg_Report"
        Me.tpg_Report.Size = New System.Drawing.Size(984, 648)
        Me.tpg_Report.TabIndex = 3
        Me.tpg_Report.UseVisualStyleBackColor = True
        Me.tpg_Report.Visible = False
        '
        'rtbx_Report
        '
        Me.rtbx_Report.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbx_Report.Location = New System.Drawing.Point(0, 110)
        Me.rtbx_Report.Name = "rtbx_Report"
        Me.rtbx_Report.Size = New System.Drawing.Size(984, 538)
        Me.rtbx_Report.TabIndex = 0
        Me.rtbx_Report.TabStop = False
        Me.rtbx_Report.Text = ""
        '
        'pnl_Report
        '
        Me.pnl_Report.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_Report.BorderColor = System.Drawing.Color.Black
        Me.pnl_Report.Controls.Add(Me.btn_GenerateReport)
        Me.pnl_Report.Controls.Add(Me.lbl_P1)
        Me.pnl_Report.Controls.Add(Me.tbx_ProjectTitle)
        Me.pnl_Report.Controls.Add(Me.lbl_P2)
        Me.pnl_Report.Controls.Add(Me.tbx_ProgramLeader)
        Me.pnl_Report.Controls.Add(Me.lbl_P3)
        Me.pnl_Report.Controls.Add(Me.tbx_ProgramLeaderInstitution)
        Me.pnl_Report.Controls.Add(Me.lbl_P4)
        Me.pnl_Report.Controls.Add(Me.tbx_ProgramLeaderEmail)
        Me.pnl_Report.Controls.Add(Me.lbl_P5)
        Me.pnl_Report.Controls.Add(Me.tbx_ProjectCreator)
        Me.pnl_Report.Controls.Add(Me.lbl_P6)
        Me.pnl_Report.Controls.Add(Me.tbx_ProjectCreatorInstitution)
        Me.pnl_Report.Controls.Add(Me.lbl_P7)
        Me.pnl_Report.Controls.Add(Me.lbl_P8)
        Me.pnl_Report.Controls.Add(Me.lbl_P9)
        Me.pnl_Report.Controls.Add(Me.tbx_MeetingParticipants)
        Me.pnl_Report.Controls.Add(Me.tbx_MeetingDate)
        Me.pnl_Report.Controls.Add(Me.tbx_MeetingLocation)
        Me.pnl_Report.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_Report.Location = New System.Drawing.Point(0, 0)
        Me.pnl_Report.Name = "pnl_Report"
        Me.pnl_Report.Size = New System.Drawing.Size(984, 110)
        Me.pnl_Report.TabIndex = 0
        '
        'btn_GenerateReport
        '
        Me.btn_GenerateReport.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_GenerateReport.Location = New System.Drawing.Point(840, 10)
        Me.btn_GenerateReport.Name = "btn_GenerateReport"
        Me.btn_GenerateReport.Size = New System.Drawing.Size(120, 80)
        Me.btn_GenerateReport.TabIndex = 9
        Me.btn_GenerateReport.Text = "Generate Report"
        Me.btn_GenerateReport.UseVisualStyleBackColor = False
        '
        'lbl_P1
        '
        Me.lbl_P1.BackColor = System.Drawing.Color.Transparent
        Me.lbl_P1.Location = New System.Drawing.Point(50, 10)
        Me.lbl_P1.Name = "lbl_P1"
        Me.lbl_P1.Size = New System.Drawing.Size(120, 23)
        Me.lbl_P1.TabIndex = 0
        Me.lbl_P1.Text = "Project Title"
        Me.lbl_P1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbx_ProjectTitle
        '
        Me.tbx_ProjectTitle.Location = New System.Drawing.Point(170, 10)
        Me.tbx_ProjectTitle.Name = "tbx_ProjectTitle"
        Me.tbx_ProjectTitle.Size = New System.Drawing.Size(120, 23)
        Me.tbx_ProjectTitle.TabIndex = 0
        '
        'lbl_P2
        '
        Me.lbl_P2.BackColor = System.Drawing.Color.Transparent
        Me.lbl_P2.Location = New System.Drawing.Point(50, 40)
        Me.lbl_P2.Name = "lbl_P2"
        Me.lbl_P2.Size = New System.Drawing.Size(120, 23)
        Me.lbl_P2.TabIndex = 0
        Me.lbl_P2.Text = "Program Leader"
        Me.lbl_P2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbx_ProgramLeader
        '
        Me.tbx_ProgramLeader.Location = New System.Drawing.Point(170, 40)
        Me.tbx_ProgramLeader.Name = "tbx_ProgramLeader"
        Me.tbx_ProgramLeader.Size = New System.Drawing.Size(120, 23)
        Me.tbx_ProgramLeader.TabIndex = 1
        '
        'lbl_P3
        '
        Me.lbl_P3.BackColor = System.Drawing.Color.Transparent
        Me.lbl_P3.Location = New System.Drawing.Point(0, 70)
        Me.lbl_P3.Name = "lbl_P3"
        Me.lbl_P3.Size = New System.Drawing.Size(170, 23)
        Me.lbl_P3.TabIndex = 0
        Me.lbl_P3.Text = "Program Leader Institution"
        Me.lbl_P3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbx_ProgramLeaderInstitution
        '
        Me.tbx_ProgramLeaderInstitution.Location = New System.Drawing.Point(170, 70)
        Me.tbx_ProgramLeaderInstitution.Name = "tbx_ProgramLeaderInstitution"
        Me.tbx_ProgramLeaderInstitution.Size = New System.Drawing.Size(120, 23)
        Me.tbx_ProgramLeaderInstitution.TabIndex = 2
        '
        'lbl_P4
        '
        Me.lbl_P4.BackColor = System.Drawing.Color.Transparent
        Me.lbl_P4.Location = New System.Drawing.Point(310, 10)
        Me.lbl_P4.Name = "lbl_P4"
        Me.lbl_P4.Size = New System.Drawing.Size(140, 23)
        Me.lbl_P4.TabIndex = 0
        Me.lbl_P4.Text = "Program Leader Email"
        Me.lbl_P4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbx_ProgramLeaderEmail
        '
        Me.tbx_ProgramLeaderEmail.Location = New System.Drawing.Point(450, 10)
        Me.tbx_ProgramLeaderEmail.Name = "tbx_ProgramLeaderEmail"
        Me.tbx_ProgramLeaderEmail.Size = New System.Drawing.Size(120, 23)
        Me.tbx_ProgramLeaderEmail.TabIndex = 3
        '
        'lbl_P5
        '
        Me.lbl_P5.BackColor = System.Drawing.Color.Transparent
        Me.lbl_P5.Location = New System.Drawing.Point(330, 40)
        Me.lbl_P5.Name = "lbl_P5"
        Me.lbl_P5.Size = New System.Drawing.Size(120, 23)
        Me.lbl_P5.TabIndex = 0
        Me.lbl_P5.Text = "Project Creator"
        Me.lbl_P5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbx_ProjectCreator
        '
        Me.tbx_ProjectCreator.Location = New System.Drawing.Point(450, 40)
        Me.tbx_ProjectCreator.Name = "tbx_ProjectCreator"
        Me.tbx_ProjectCreator.Size = New System.Drawing.Size(120, 23)
        Me.tbx_ProjectCreator.TabIndex = 4
        '
        'lbl_P6
        '
        Me.lbl_P6.BackColor = System.Drawing.Color.Transparent
        Me.lbl_P6.Location = New System.Drawing.Point(290, 70)
        Me.lbl_P6.Name = "lbl_P6"
        Me.lbl_P6.Size = New System.Drawing.Size(160, 23)
        Me.lbl_P6.TabIndex = 0
        Me.lbl_P6.Text = "Project Creator Institution"
        Me.lbl_P6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbx_ProjectCreatorInstitution
        '
        Me.tbx_ProjectCreatorInstitution.Location = New System.Drawing.Point(450, 70)
        Me.tbx_ProjectCreatorInstitution.Name = "tbx_ProjectCreatorInstitution"
        Me.tbx_ProjectCreatorInstitution.Size = New System.Drawing.Size(120, 23)
        Me.tbx_ProjectCreatorInstitution.TabIndex = 5
        '
        'lbl_P7
        '
        Me.lbl_P7.BackColor = System.Drawing.Color.Transparent
        Me.lbl_P7.Location = New System.Drawing.Point(560, 10)
        Me.lbl_P7.Name = "lbl_P7"
        Me.lbl_P7.Size = New System.Drawing.Size(140, 23)
        Me.lbl_P7.TabIndex = 0
        Me.lbl_P7.Text = "Meeting Participants"
        Me.lbl_P7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_P8
        '
        Me.lbl_P8.BackColor = System.Drawing.Color.Transparent
        Me.lbl_P8.Location = New System.Drawing.Point(580, 40)
        Me.lbl_P8.Name = "lbl_P8"
        Me.lbl_P8.Size = New System.Drawing.Size(120, 23)
        Me.lbl_P8.TabIndex = 0
        Me.lbl_P8.Text = "Meeting Date"
        Me.lbl_P8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_P9
        '
        Me.lbl_P9.BackColor = System.Drawing.Color.Transparent
        Me.lbl_P9.Location = New System.Drawing.Point(580, 70)
        Me.lbl_P9.Name = "lbl_P9"
        Me.lbl_P9.Size = New System.Drawing.Size(120, 23)
        Me.lbl_P9.TabIndex = 0
        Me.lbl_P9.Text = "Meeting Location"
        Me.lbl_P9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbx_MeetingParticipants
        '
        Me.tbx_MeetingParticipants.Location = New System.Drawing.Point(700, 10)
        Me.tbx_MeetingParticipants.Name = "tbx_MeetingParticipants"
        Me.tbx_MeetingParticipants.Size = New System.Drawing.Size(120, 23)
        Me.tbx_MeetingParticipants.TabIndex = 6
        '
        'tbx_MeetingDate
        '
        Me.tbx_MeetingDate.Location = New System.Drawing.Point(700, 40)
        Me.tbx_MeetingDate.Name = "tbx_MeetingDate"
        Me.tbx_MeetingDate.Size = New System.Drawing.Size(120, 23)
        Me.tbx_MeetingDate.TabIndex = 7
        '
        'tbx_MeetingLocation
        '
        Me.tbx_MeetingLocation.Location = New System.Drawing.Point(700, 70)
        Me.tbx_MeetingLocation.Name = "tbx_MeetingLocation"
        Me.tbx_MeetingLocation.Size = New System.Drawing.Size(120, 23)
        Me.tbx_MeetingLocation.TabIndex = 8
        '
        'tpg_Clipboard
        '
        Me.tpg_Clipboard.Controls.Add(Me.rtbx_Clipboard)
        Me.tpg_Clipboard.Location = New System.Drawing.Point(4, 5)
        Me.tpg_Clipboard.Name = "tpg_Clipboard"
        Me.tpg_Clipboard.Size = New System.Drawing.Size(984, 648)
        Me.tpg_Clipboard.TabIndex = 4
        Me.tpg_Clipboard.UseVisualStyleBackColor = True
        '
        'rtbx_Clipboard
        '
        Me.rtbx_Clipboard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbx_Clipboard.Location = New System.Drawing.Point(0, 0)
        Me.rtbx_Clipboard.Name = "rtbx_Clipboard"
        Me.rtbx_Clipboard.Size = New System.Drawing.Size(984, 648)
        Me.rtbx_Clipboard.TabIndex = 0
        Me.rtbx_Clipboard.TabStop = False
        Me.rtbx_Clipboard.Text = ""
        '
        'pbar_Main
        '
        Me.pbar_Main.BackColor = System.Drawing.SystemColors.Window
        Me.pbar_Main.BackGradientEndColor = System.Drawing.Color.White
        Me.pbar_Main.BackGradientStartColor = System.Drawing.Color.LightGray
        Me.pbar_Main.BackMultipleColors = New System.Drawing.Color() {System.Drawing.Color.Empty}
        Me.pbar_Main.BackSegments = False
        Me.pbar_Main.BackTubeEndColor = System.Drawing.Color.White
        Me.pbar_Main.BackTubeStartColor = System.Drawing.Color.LightGray
        Me.pbar_Main.BorderColor = System.Drawing.Color.Black
        Me.pbar_Main.CustomWaitingRender = False
        Me.pbar_Main.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbar_Main.FontColor = System.Drawing.SystemColors.ControlText
        Me.pbar_Main.ForegroundImage = Nothing
        Me.pbar_Main.GradientEndColor = System.Drawing.Color.CornflowerBlue
        Me.pbar_Main.GradientStartColor = System.Drawing.Color.WhiteSmoke
        Me.pbar_Main.Location = New System.Drawing.Point(0, 700)
        Me.pbar_Main.MultipleColors = New System.Drawing.Color() {System.Drawing.Color.Empty}
        Me.pbar_Main.Name = "pbar_Main"
        Me.pbar_Main.ProgressStyle = Syncfusion.Windows.Forms.Tools.ProgressBarStyles.Gradient
        Me.pbar_Main.SegmentWidth = 10
        Me.pbar_Main.Size = New System.Drawing.Size(992, 20)
        Me.pbar_Main.Step = 1
        Me.pbar_Main.TabIndex = 0
        Me.pbar_Main.TabStop = False
        Me.pbar_Main.TextStyle = Syncfusion.Windows.Forms.Tools.ProgressBarTextStyles.Custom
        Me.pbar_Main.ThemesEnabled = False
        Me.pbar_Main.TubeEndColor = System.Drawing.Color.CornflowerBlue
        Me.pbar_Main.TubeStartColor = System.Drawing.Color.WhiteSmoke
        Me.pbar_Main.Value = 0
        Me.pbar_Main.WaitingGradientWidth = 400
        '
        'ms_Main
        '
        Me.ms_Main.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmi_File, Me.tsmi_Help})
        Me.ms_Main.Location = New System.Drawing.Point(0, 0)
        Me.ms_Main.Name = "ms_Main"
        Me.ms_Main.Size = New System.Drawing.Size(992, 24)
        Me.ms_Main.TabIndex = 0
        '
        'tsmi_File
        '
        Me.tsmi_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmi_FileCreate, Me.tsmi_FileOpen, Me.tsmi_FileSave, Me.tsmi_FileExit})
        Me.tsmi_File.Name = "tsmi_File"
        Me.tsmi_File.Size = New System.Drawing.Size(40, 20)
        Me.tsmi_File.Text = "File"
        '
        'tsmi_FileCreate
        '
        Me.tsmi_FileCreate.Name = "tsmi_FileCreate"
        Me.tsmi_FileCreate.Size = New System.Drawing.Size(212, 22)
        Me.tsmi_FileCreate.Text = "Create A New Project"
        '
        'tsmi_FileOpen
        '
        Me.tsmi_FileOpen.Name = "tsmi_FileOpen"
        Me.tsmi_FileOpen.Size = New System.Drawing.Size(212, 22)
        Me.tsmi_FileOpen.Text = "Open A Project"
        '
        'tsmi_FileSave
        '
        Me.tsmi_FileSave.Name = "tsmi_FileSave"
        Me.tsmi_FileSave.Size = New System.Drawing.Size(212, 22)
        Me.tsmi_FileSave.Text = "Save Current Project"
        '
        'tsmi_FileExit
        '
        Me.tsmi_FileExit.Name = "tsmi_FileExit"
        Me.tsmi_FileExit.Size = New System.Drawing.Size(212, 22)
        Me.tsmi_FileExit.Text = "Exit"
        '
        'tsmi_Help
        '
        Me.tsmi_Help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmi_HelpAbout, Me.tsmi_HelpManual})
        Me.tsmi_Help.Name = "tsmi_Help"
        Me.tsmi_Help.Size = New System.Drawing.Size(45, 20)
        Me.tsmi_Help.Text = "Help"
        '
        'tsmi_HelpAbout
        '
        Me.tsmi_HelpAbout.Name = "tsmi_HelpAbout"
        Me.tsmi_HelpAbout.Size = New System.Drawing.Size(212, 22)
        Me.tsmi_HelpAbout.Text = "About ZooRisk"
        '
        'tsmi_HelpManual
        '
        Me.tsmi_HelpManual.Name = "tsmi_HelpManual"
        Me.tsmi_HelpManual.Size = New System.Drawing.Size(212, 22)
        Me.tsmi_HelpManual.Text = "Open ZooRisk Manual"
        '
        'ts_Main
        '
        Me.ts_Main.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ts_Main.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsb_Save, Me.ToolStripSeparator1, Me.tsb_Run, Me.ToolStripSeparator2, Me.tsb_Results, Me.ToolStripSeparator3, Me.tsb_Report, Me.ToolStripSeparator4, Me.tsb_Clipboard})
        Me.ts_Main.Location = New System.Drawing.Point(0, 24)
        Me.ts_Main.Name = "ts_Main"
        Me.ts_Main.Size = New System.Drawing.Size(992, 39)
        Me.ts_Main.TabIndex = 0
        '
        'tsb_Save
        '
        Me.tsb_Save.Image = CType(resources.GetObject("tsb_Save.Image"), System.Drawing.Image)
        Me.tsb_Save.Name = "tsb_Save"
        Me.tsb_Save.Size = New System.Drawing.Size(36, 36)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'tsb_Run
        '
        Me.tsb_Run.Image = CType(resources.GetObject("tsb_Run.Image"), System.Drawing.Image)
        Me.tsb_Run.Name = "tsb_Run"
        Me.tsb_Run.Size = New System.Drawing.Size(66, 36)
        Me.tsb_Run.Text = "Run"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'tsb_Results
        '
        Me.tsb_Results.Image = CType(resources.GetObject("tsb_Results.Image"), System.Drawing.Image)
        Me.tsb_Results.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsb_Results.Name = "tsb_Results"
        Me.tsb_Results.Size = New System.Drawing.Size(85, 36)
        Me.tsb_Results.Text = "Results"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'tsb_Report
        '
        Me.tsb_Report.Image = CType(resources.GetObject("tsb_Report.Image"), System.Drawing.Image)
        Me.tsb_Report.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsb_Report.Name = "tsb_Report"
        Me.tsb_Report.Size = New System.Drawing.Size(82, 36)
        Me.tsb_Report.Text = "Report"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 39)
        '
        'tsb_Clipboard
        '
        Me.tsb_Clipboard.Image = My.Resources.Resources.Clipboard
        Me.tsb_Clipboard.Name = "tsb_Clipboard"
        Me.tsb_Clipboard.Size = New System.Drawing.Size(98, 36)
        Me.tsb_Clipboard.Text = "Clipboard"
        '
        'SpaceRiskForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(992, 720)
        Me.Controls.Add(Me.pbar_Main)
        Me.Controls.Add(Me.tct_Main)
        Me.Controls.Add(Me.ts_Main)
        Me.Controls.Add(Me.ms_Main)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.ms_Main
        Me.Name = "SpaceRiskForm"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.tct_Main.ResumeLayout(False)
        Me.tpg_Run.ResumeLayout(False)
        Me.tpg_Run.PerformLayout()
        Me.tpg_Results.ResumeLayout(False)
        Me.tpg_Results.PerformLayout()
        CType(Me.dg_RiskReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpg_Report.ResumeLayout(False)
        CType(Me.pnl_Report, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_Report.ResumeLayout(False)
        Me.pnl_Report.PerformLayout()
        Me.tpg_Clipboard.ResumeLayout(False)
        CType(Me.pbar_Main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ms_Main.ResumeLayout(False)
        Me.ms_Main.PerformLayout()
        Me.ts_Main.ResumeLayout(False)
        Me.ts_Main.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
