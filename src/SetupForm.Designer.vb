Partial Friend NotInheritable Class SetupForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetupForm))
        Me.lbl_1 = New System.Windows.Forms.Label()
        Me.tct_Setup = New System.Windows.Forms.TabControl()
        Me.tpg_SSPCreate = New System.Windows.Forms.TabPage()
        Me.pnl_SSPCreate = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.btn_SSPCreate = New System.Windows.Forms.Button()
        Me.lbl_3 = New System.Windows.Forms.Label()
        Me.lbl_2 = New System.Windows.Forms.Label()
        Me.tbx_SSPName = New System.Windows.Forms.TextBox()
        Me.tbx_SSPDescription = New System.Windows.Forms.TextBox()
        Me.tpg_SSPLoad = New System.Windows.Forms.TabPage()
        Me.pnl_SSPLoad = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.btn_SSPDelete = New System.Windows.Forms.Button()
        Me.btn_SSPLoad = New System.Windows.Forms.Button()
        Me.lvw_SSPLoad = New System.Windows.Forms.ListView()
        Me.ch_SSPLoad1 = New System.Windows.Forms.ColumnHeader()
        Me.ch_SSPLoad2 = New System.Windows.Forms.ColumnHeader()
        Me.ch_SSPLoad3 = New System.Windows.Forms.ColumnHeader()
        Me.ch_SSPLoad4 = New System.Windows.Forms.ColumnHeader()
        Me.tpg_SRAPCreate = New System.Windows.Forms.TabPage()
        Me.pnl_SRAPCreate = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lvw_SRAPCreateLoaded = New System.Windows.Forms.ListView()
        Me.ch_SRAPCreateLoaded1 = New System.Windows.Forms.ColumnHeader()
        Me.ch_SRAPCreateLoaded2 = New System.Windows.Forms.ColumnHeader()
        Me.ch_SRAPCreateLoaded3 = New System.Windows.Forms.ColumnHeader()
        Me.ch_SRAPCreateLoaded4 = New System.Windows.Forms.ColumnHeader()
        Me.btn_SRAPCreate = New System.Windows.Forms.Button()
        Me.lvw_SRAPCreateAvailable = New System.Windows.Forms.ListView()
        Me.ch_SRAPCreateAvailable1 = New System.Windows.Forms.ColumnHeader()
        Me.ch_SRAPCreateAvailable2 = New System.Windows.Forms.ColumnHeader()
        Me.ch_SRAPCreateAvailable3 = New System.Windows.Forms.ColumnHeader()
        Me.ch_SRAPCreateAvailable4 = New System.Windows.Forms.ColumnHeader()
        Me.btn_SRAPCreateAdd = New System.Windows.Forms.Button()
        Me.btn_SRAPCreateRemove = New System.Windows.Forms.Button()
        Me.tbx_SRAPCreateHelp = New System.Windows.Forms.TextBox()
        Me.lbl_4 = New System.Windows.Forms.Label()
        Me.lbl_6 = New System.Windows.Forms.Label()
        Me.lbl_5 = New System.Windows.Forms.Label()
        Me.tbx_SRAPDescription = New System.Windows.Forms.TextBox()
        Me.lbl_8 = New System.Windows.Forms.Label()
        Me.tbx_SRAPName = New System.Windows.Forms.TextBox()
        Me.lbl_7 = New System.Windows.Forms.Label()
        Me.tpg_SRAPLoad = New System.Windows.Forms.TabPage()
        Me.pnl_SRAPLoad = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.btn_SRAPDelete = New System.Windows.Forms.Button()
        Me.btn_SRAPLoad = New System.Windows.Forms.Button()
        Me.lvw_SRAPLoad = New System.Windows.Forms.ListView()
        Me.ch_SRAPLoad1 = New System.Windows.Forms.ColumnHeader()
        Me.ch_SRAPLoad2 = New System.Windows.Forms.ColumnHeader()
        Me.ch_SRAPLoad3 = New System.Windows.Forms.ColumnHeader()
        Me.ch_SRAPLoad4 = New System.Windows.Forms.ColumnHeader()
        Me.tpg_SunBears = New System.Windows.Forms.TabPage()
        Me.pnl_SunBears = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.pbox_SunBears = New System.Windows.Forms.PictureBox()
        Me.tct_Main = New System.Windows.Forms.TabControl()
        Me.tpg_About = New System.Windows.Forms.TabPage()
        Me.tpg_Setup = New System.Windows.Forms.TabPage()
        Me.pnl_Bottom = New System.Windows.Forms.Panel()
        Me.ts_Setup = New System.Windows.Forms.ToolStrip()
        Me.tsb_SSPCreate = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_SSPLoad = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_SRAPCreate = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_SRAPLoad = New System.Windows.Forms.ToolStripButton()
        Me.tsb_SunBears = New System.Windows.Forms.ToolStripButton()
        Me.pnl_Top = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.line_1 = New System.Windows.Forms.Panel()
        Me.tct_Setup.SuspendLayout()
        Me.tpg_SSPCreate.SuspendLayout()
        CType(Me.pnl_SSPCreate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_SSPCreate.SuspendLayout()
        Me.tpg_SSPLoad.SuspendLayout()
        CType(Me.pnl_SSPLoad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_SSPLoad.SuspendLayout()
        Me.tpg_SRAPCreate.SuspendLayout()
        CType(Me.pnl_SRAPCreate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_SRAPCreate.SuspendLayout()
        Me.tpg_SRAPLoad.SuspendLayout()
        CType(Me.pnl_SRAPLoad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_SRAPLoad.SuspendLayout()
        Me.tpg_SunBears.SuspendLayout()
        CType(Me.pnl_SunBears, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_SunBears.SuspendLayout()
        CType(Me.pbox_SunBears, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tct_Main.SuspendLayout()
        Me.tpg_Setup.SuspendLayout()
        Me.pnl_Bottom.SuspendLayout()
        Me.ts_Setup.SuspendLayout()
        CType(Me.pnl_Top, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_Top.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl_1
        '
        Me.lbl_1.BackColor = System.Drawing.Color.Transparent
        Me.lbl_1.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_1.Location = New System.Drawing.Point(10, 10)
        Me.lbl_1.Name = "lbl_1"
        Me.lbl_1.Size = New System.Drawing.Size(200, 30)
        Me.lbl_1.TabIndex = 0
        Me.lbl_1.Text = "Project Start"
        '
        'tct_Setup
        '
        Me.tct_Setup.Controls.Add(Me.tpg_SSPCreate)
        Me.tct_Setup.Controls.Add(Me.tpg_SSPLoad)
        Me.tct_Setup.Controls.Add(Me.tpg_SRAPCreate)
        Me.tct_Setup.Controls.Add(Me.tpg_SRAPLoad)
        Me.tct_Setup.Controls.Add(Me.tpg_SunBears)
        Me.tct_Setup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tct_Setup.ItemSize = New System.Drawing.Size(1, 1)
        Me.tct_Setup.Location = New System.Drawing.Point(0, 25)
        Me.tct_Setup.Name = "tct_Setup"
        Me.tct_Setup.SelectedIndex = 0
        Me.tct_Setup.Size = New System.Drawing.Size(962, 596)
        Me.tct_Setup.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tct_Setup.TabIndex = 0
        Me.tct_Setup.TabStop = False
        '
        'tpg_SSPCreate
        '
        Me.tpg_SSPCreate.Controls.Add(Me.pnl_SSPCreate)
        Me.tpg_SSPCreate.Location = New System.Drawing.Point(4, 5)
        Me.tpg_SSPCreate.Name = "tpg_SSPCreate"
        Me.tpg_SSPCreate.Size = New System.Drawing.Size(954, 587)
        Me.tpg_SSPCreate.TabIndex = 0
        Me.tpg_SSPCreate.UseVisualStyleBackColor = True
        '
        'pnl_SSPCreate
        '
        Me.pnl_SSPCreate.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_SSPCreate.BorderColor = System.Drawing.Color.Black
        Me.pnl_SSPCreate.Controls.Add(Me.btn_SSPCreate)
        Me.pnl_SSPCreate.Controls.Add(Me.lbl_3)
        Me.pnl_SSPCreate.Controls.Add(Me.lbl_2)
        Me.pnl_SSPCreate.Controls.Add(Me.tbx_SSPName)
        Me.pnl_SSPCreate.Controls.Add(Me.tbx_SSPDescription)
        Me.pnl_SSPCreate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_SSPCreate.Location = New System.Drawing.Point(0, 0)
        Me.pnl_SSPCreate.Name = "pnl_SSPCreate"
        Me.pnl_SSPCreate.Size = New System.Drawing.Size(954, 587)
        Me.pnl_SSPCreate.TabIndex = 0
        '
        'btn_SSPCreate
        '
        Me.btn_SSPCreate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_SSPCreate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_SSPCreate.Location = New System.Drawing.Point(370, 290)
        Me.btn_SSPCreate.Name = "btn_SSPCreate"
        Me.btn_SSPCreate.Size = New System.Drawing.Size(300, 30)
        Me.btn_SSPCreate.TabIndex = 2
        Me.btn_SSPCreate.Text = "Create New Single-Species Project"
        Me.btn_SSPCreate.UseVisualStyleBackColor = False
        '
        'lbl_3
        '
        Me.lbl_3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lbl_3.BackColor = System.Drawing.Color.Transparent
        Me.lbl_3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_3.Location = New System.Drawing.Point(150, 180)
        Me.lbl_3.Name = "lbl_3"
        Me.lbl_3.Size = New System.Drawing.Size(210, 23)
        Me.lbl_3.TabIndex = 0
        Me.lbl_3.Text = "Project Description:"
        Me.lbl_3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_2
        '
        Me.lbl_2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lbl_2.BackColor = System.Drawing.Color.Transparent
        Me.lbl_2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_2.Location = New System.Drawing.Point(150, 150)
        Me.lbl_2.Name = "lbl_2"
        Me.lbl_2.Size = New System.Drawing.Size(210, 23)
        Me.lbl_2.TabIndex = 0
        Me.lbl_2.Text = "Single Species Project Name:"
        Me.lbl_2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbx_SSPName
        '
        Me.tbx_SSPName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.tbx_SSPName.Location = New System.Drawing.Point(370, 150)
        Me.tbx_SSPName.Name = "tbx_SSPName"
        Me.tbx_SSPName.Size = New System.Drawing.Size(300, 23)
        Me.tbx_SSPName.TabIndex = 0
        '
        'tbx_SSPDescription
        '
        Me.tbx_SSPDescription.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.tbx_SSPDescription.Location = New System.Drawing.Point(370, 180)
        Me.tbx_SSPDescription.Multiline = True
        Me.tbx_SSPDescription.Name = "tbx_SSPDescription"
        Me.tbx_SSPDescription.Size = New System.Drawing.Size(300, 100)
        Me.tbx_SSPDescription.TabIndex = 1
        '
        'tpg_SSPLoad
        '
        Me.tpg_SSPLoad.Controls.Add(Me.pnl_SSPLoad)
        Me.tpg_SSPLoad.Location = New System.Drawing.Point(4, 5)
        Me.tpg_SSPLoad.Name = "tpg_SSPLoad"
        Me.tpg_SSPLoad.Size = New System.Drawing.Size(954, 587)
        Me.tpg_SSPLoad.TabIndex = 2
        Me.tpg_SSPLoad.UseVisualStyleBackColor = True
        '
        'pnl_SSPLoad
        '
        Me.pnl_SSPLoad.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_SSPLoad.BorderColor = System.Drawing.Color.Black
        Me.pnl_SSPLoad.Controls.Add(Me.btn_SSPDelete)
        Me.pnl_SSPLoad.Controls.Add(Me.btn_SSPLoad)
        Me.pnl_SSPLoad.Controls.Add(Me.lvw_SSPLoad)
        Me.pnl_SSPLoad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_SSPLoad.Location = New System.Drawing.Point(0, 0)
        Me.pnl_SSPLoad.Name = "pnl_SSPLoad"
        Me.pnl_SSPLoad.Size = New System.Drawing.Size(954, 587)
        Me.pnl_SSPLoad.TabIndex = 0
        '
        'btn_SSPDelete
        '
        Me.btn_SSPDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_SSPDelete.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_SSPDelete.Location = New System.Drawing.Point(630, 540)
        Me.btn_SSPDelete.Name = "btn_SSPDelete"
        Me.btn_SSPDelete.Size = New System.Drawing.Size(300, 30)
        Me.btn_SSPDelete.TabIndex = 2
        Me.btn_SSPDelete.Text = "Delete Single-Species Project"
        Me.btn_SSPDelete.UseVisualStyleBackColor = False
        '
        'btn_SSPLoad
        '
        Me.btn_SSPLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_SSPLoad.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_SSPLoad.Location = New System.Drawing.Point(20, 540)
        Me.btn_SSPLoad.Name = "btn_SSPLoad"
        Me.btn_SSPLoad.Size = New System.Drawing.Size(300, 30)
        Me.btn_SSPLoad.TabIndex = 1
        Me.btn_SSPLoad.Text = "Load Single-Species Project"
        Me.btn_SSPLoad.UseVisualStyleBackColor = False
        '
        'lvw_SSPLoad
        '
        Me.lvw_SSPLoad.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvw_SSPLoad.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ch_SSPLoad1, Me.ch_SSPLoad2, Me.ch_SSPLoad3, Me.ch_SSPLoad4})
        Me.lvw_SSPLoad.FullRowSelect = True
        Me.lvw_SSPLoad.GridLines = True
        Me.lvw_SSPLoad.Location = New System.Drawing.Point(20, 20)
        Me.lvw_SSPLoad.MultiSelect = False
        Me.lvw_SSPLoad.Name = "lvw_SSPLoad"
        Me.lvw_SSPLoad.Size = New System.Drawing.Size(910, 510)
        Me.lvw_SSPLoad.TabIndex = 0
        Me.lvw_SSPLoad.UseCompatibleStateImageBehavior = False
        Me.lvw_SSPLoad.View = System.Windows.Forms.View.Details
        '
        'ch_SSPLoad1
        '
        Me.ch_SSPLoad1.Text = "Single Species Project"
        Me.ch_SSPLoad1.Width = 150
        '
        'ch_SSPLoad2
        '
        Me.ch_SSPLoad2.Text = "Date Created"
        Me.ch_SSPLoad2.Width = 150
        '
        'ch_SSPLoad3
        '
        Me.ch_SSPLoad3.Text = "Date Modified"
        Me.ch_SSPLoad3.Width = 150
        '
        'ch_SSPLoad4
        '
        Me.ch_SSPLoad4.Text = "Project Description"
        Me.ch_SSPLoad4.Width = 450
        '
        'tpg_SRAPCreate
        '
        Me.tpg_SRAPCreate.Controls.Add(Me.pnl_SRAPCreate)
        Me.tpg_SRAPCreate.Location = New System.Drawing.Point(4, 5)
        Me.tpg_SRAPCreate.Name = "tpg_SRAPCreate"
        Me.tpg_SRAPCreate.Size = New System.Drawing.Size(954, 587)
        Me.tpg_SRAPCreate.TabIndex = 1
        Me.tpg_SRAPCreate.UseVisualStyleBackColor = True
        '
        'pnl_SRAPCreate
        '
        Me.pnl_SRAPCreate.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_SRAPCreate.BorderColor = System.Drawing.Color.Black
        Me.pnl_SRAPCreate.Controls.Add(Me.lvw_SRAPCreateLoaded)
        Me.pnl_SRAPCreate.Controls.Add(Me.btn_SRAPCreate)
        Me.pnl_SRAPCreate.Controls.Add(Me.lvw_SRAPCreateAvailable)
        Me.pnl_SRAPCreate.Controls.Add(Me.btn_SRAPCreateAdd)
        Me.pnl_SRAPCreate.Controls.Add(Me.btn_SRAPCreateRemove)
        Me.pnl_SRAPCreate.Controls.Add(Me.tbx_SRAPCreateHelp)
        Me.pnl_SRAPCreate.Controls.Add(Me.lbl_4)
        Me.pnl_SRAPCreate.Controls.Add(Me.lbl_6)
        Me.pnl_SRAPCreate.Controls.Add(Me.lbl_5)
        Me.pnl_SRAPCreate.Controls.Add(Me.tbx_SRAPDescription)
        Me.pnl_SRAPCreate.Controls.Add(Me.lbl_8)
        Me.pnl_SRAPCreate.Controls.Add(Me.tbx_SRAPName)
        Me.pnl_SRAPCreate.Controls.Add(Me.lbl_7)
        Me.pnl_SRAPCreate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_SRAPCreate.Location = New System.Drawing.Point(0, 0)
        Me.pnl_SRAPCreate.Name = "pnl_SRAPCreate"
        Me.pnl_SRAPCreate.Size = New System.Drawing.Size(954, 587)
        Me.pnl_SRAPCreate.TabIndex = 0
        '
        'lvw_SRAPCreateLoaded
        '
        Me.lvw_SRAPCreateLoaded.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lvw_SRAPCreateLoaded.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ch_SRAPCreateLoaded1, Me.ch_SRAPCreateLoaded2, Me.ch_SRAPCreateLoaded3, Me.ch_SRAPCreateLoaded4})
        Me.lvw_SRAPCreateLoaded.FullRowSelect = True
        Me.lvw_SRAPCreateLoaded.GridLines = True
        Me.lvw_SRAPCreateLoaded.Location = New System.Drawing.Point(540, 150)
        Me.lvw_SRAPCreateLoaded.MultiSelect = False
        Me.lvw_SRAPCreateLoaded.Name = "lvw_SRAPCreateLoaded"
        Me.lvw_SRAPCreateLoaded.Size = New System.Drawing.Size(390, 200)
        Me.lvw_SRAPCreateLoaded.TabIndex = 3
        Me.lvw_SRAPCreateLoaded.UseCompatibleStateImageBehavior = False
        Me.lvw_SRAPCreateLoaded.View = System.Windows.Forms.View.Details
        '
        'ch_SRAPCreateLoaded1
        '
        Me.ch_SRAPCreateLoaded1.Text = "Single Species Project"
        Me.ch_SRAPCreateLoaded1.Width = 150
        '
        'ch_SRAPCreateLoaded2
        '
        Me.ch_SRAPCreateLoaded2.Text = "Date Created"
        Me.ch_SRAPCreateLoaded2.Width = 150
        '
        'ch_SRAPCreateLoaded3
        '
        Me.ch_SRAPCreateLoaded3.Text = "Date Modified"
        Me.ch_SRAPCreateLoaded3.Width = 150
        '
        'ch_SRAPCreateLoaded4
        '
        Me.ch_SRAPCreateLoaded4.Text = "Project Description"
        Me.ch_SRAPCreateLoaded4.Width = 450
        '
        'btn_SRAPCreate
        '
        Me.btn_SRAPCreate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_SRAPCreate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_SRAPCreate.Location = New System.Drawing.Point(370, 520)
        Me.btn_SRAPCreate.Name = "btn_SRAPCreate"
        Me.btn_SRAPCreate.Size = New System.Drawing.Size(300, 30)
        Me.btn_SRAPCreate.TabIndex = 6
        Me.btn_SRAPCreate.Text = "Create New Space And Risk Project"
        Me.btn_SRAPCreate.UseVisualStyleBackColor = False
        '
        'lvw_SRAPCreateAvailable
        '
        Me.lvw_SRAPCreateAvailable.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lvw_SRAPCreateAvailable.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ch_SRAPCreateAvailable1, Me.ch_SRAPCreateAvailable2, Me.ch_SRAPCreateAvailable3, Me.ch_SRAPCreateAvailable4})
        Me.lvw_SRAPCreateAvailable.FullRowSelect = True
        Me.lvw_SRAPCreateAvailable.GridLines = True
        Me.lvw_SRAPCreateAvailable.Location = New System.Drawing.Point(20, 150)
        Me.lvw_SRAPCreateAvailable.MultiSelect = False
        Me.lvw_SRAPCreateAvailable.Name = "lvw_SRAPCreateAvailable"
        Me.lvw_SRAPCreateAvailable.Size = New System.Drawing.Size(390, 200)
        Me.lvw_SRAPCreateAvailable.TabIndex = 0
        Me.lvw_SRAPCreateAvailable.UseCompatibleStateImageBehavior = False
        Me.lvw_SRAPCreateAvailable.View = System.Windows.Forms.View.Details
        '
        'ch_SRAPCreateAvailable1
        '
        Me.ch_SRAPCreateAvailable1.Text = "Single Species Project"
        Me.ch_SRAPCreateAvailable1.Width = 150
        '
        'ch_SRAPCreateAvailable2
        '
        Me.ch_SRAPCreateAvailable2.Text = "Date Created"
        Me.ch_SRAPCreateAvailable2.Width = 150
        '
        'ch_SRAPCreateAvailable3
        '
        Me.ch_SRAPCreateAvailable3.Text = "Date Modified"
        Me.ch_SRAPCreateAvailable3.Width = 150
        '
        'ch_SRAPCreateAvailable4
        '
        Me.ch_SRAPCreateAvailable4.Text = "Project Description"
        Me.ch_SRAPCreateAvailable4.Width = 450
        '
        'btn_SRAPCreateAdd
        '
        Me.btn_SRAPCreateAdd.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_SRAPCreateAdd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_SRAPCreateAdd.Image = CType(resources.GetObject("btn_SRAPCreateAdd.Image"), System.Drawing.Image)
        Me.btn_SRAPCreateAdd.Location = New System.Drawing.Point(420, 190)
        Me.btn_SRAPCreateAdd.Name = "btn_SRAPCreateAdd"
        Me.btn_SRAPCreateAdd.Size = New System.Drawing.Size(110, 50)
        Me.btn_SRAPCreateAdd.TabIndex = 1
        Me.btn_SRAPCreateAdd.UseVisualStyleBackColor = False
        '
        'btn_SRAPCreateRemove
        '
        Me.btn_SRAPCreateRemove.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_SRAPCreateRemove.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_SRAPCreateRemove.Image = CType(resources.GetObject("btn_SRAPCreateRemove.Image"), System.Drawing.Image)
        Me.btn_SRAPCreateRemove.Location = New System.Drawing.Point(420, 250)
        Me.btn_SRAPCreateRemove.Name = "btn_SRAPCreateRemove"
        Me.btn_SRAPCreateRemove.Size = New System.Drawing.Size(110, 50)
        Me.btn_SRAPCreateRemove.TabIndex = 2
        Me.btn_SRAPCreateRemove.UseVisualStyleBackColor = False
        '
        'tbx_SRAPCreateHelp
        '
        Me.tbx_SRAPCreateHelp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.tbx_SRAPCreateHelp.Location = New System.Drawing.Point(20, 40)
        Me.tbx_SRAPCreateHelp.Multiline = True
        Me.tbx_SRAPCreateHelp.Name = "tbx_SRAPCreateHelp"
        Me.tbx_SRAPCreateHelp.Size = New System.Drawing.Size(910, 70)
        Me.tbx_SRAPCreateHelp.TabIndex = 0
        Me.tbx_SRAPCreateHelp.TabStop = False
        Me.tbx_SRAPCreateHelp.Text = resources.GetString("tbx_SRAPCreateHelp.Text")
        '
        'lbl_4
        '
        Me.lbl_4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lbl_4.BackColor = System.Drawing.Color.RoyalBlue
        Me.lbl_4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_4.Location = New System.Drawing.Point(20, 20)
        Me.lbl_4.Name = "lbl_4"
        Me.lbl_4.Size = New System.Drawing.Size(910, 20)
        Me.lbl_4.TabIndex = 0
        Me.lbl_4.Text = "Instructions"
        Me.lbl_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_6
        '
        Me.lbl_6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lbl_6.BackColor = System.Drawing.Color.RoyalBlue
        Me.lbl_6.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_6.Location = New System.Drawing.Point(540, 130)
        Me.lbl_6.Name = "lbl_6"
        Me.lbl_6.Size = New System.Drawing.Size(390, 20)
        Me.lbl_6.TabIndex = 0
        Me.lbl_6.Text = "Loaded Single-Species Projects"
        Me.lbl_6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_5
        '
        Me.lbl_5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lbl_5.BackColor = System.Drawing.Color.RoyalBlue
        Me.lbl_5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_5.Location = New System.Drawing.Point(20, 130)
        Me.lbl_5.Name = "lbl_5"
        Me.lbl_5.Size = New System.Drawing.Size(390, 20)
        Me.lbl_5.TabIndex = 0
        Me.lbl_5.Text = "Available Single-Species Projects"
        Me.lbl_5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbx_SRAPDescription
        '
        Me.tbx_SRAPDescription.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.tbx_SRAPDescription.Location = New System.Drawing.Point(370, 410)
        Me.tbx_SRAPDescription.Multiline = True
        Me.tbx_SRAPDescription.Name = "tbx_SRAPDescription"
        Me.tbx_SRAPDescription.Size = New System.Drawing.Size(300, 100)
        Me.tbx_SRAPDescription.TabIndex = 5
        '
        'lbl_8
        '
        Me.lbl_8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lbl_8.BackColor = System.Drawing.Color.Transparent
        Me.lbl_8.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_8.Location = New System.Drawing.Point(150, 410)
        Me.lbl_8.Name = "lbl_8"
        Me.lbl_8.Size = New System.Drawing.Size(210, 20)
        Me.lbl_8.TabIndex = 0
        Me.lbl_8.Text = "Project Description:"
        Me.lbl_8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbx_SRAPName
        '
        Me.tbx_SRAPName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.tbx_SRAPName.Location = New System.Drawing.Point(370, 380)
        Me.tbx_SRAPName.Name = "tbx_SRAPName"
        Me.tbx_SRAPName.Size = New System.Drawing.Size(300, 23)
        Me.tbx_SRAPName.TabIndex = 4
        '
        'lbl_7
        '
        Me.lbl_7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lbl_7.BackColor = System.Drawing.Color.Transparent
        Me.lbl_7.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_7.Location = New System.Drawing.Point(150, 380)
        Me.lbl_7.Name = "lbl_7"
        Me.lbl_7.Size = New System.Drawing.Size(210, 20)
        Me.lbl_7.TabIndex = 0
        Me.lbl_7.Text = "Space And Risk Project Name:"
        Me.lbl_7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tpg_SRAPLoad
        '
        Me.tpg_SRAPLoad.Controls.Add(Me.pnl_SRAPLoad)
        Me.tpg_SRAPLoad.Location = New System.Drawing.Point(4, 5)
        Me.tpg_SRAPLoad.Name = "tpg_SRAPLoad"
        Me.tpg_SRAPLoad.Size = New System.Drawing.Size(954, 587)
        Me.tpg_SRAPLoad.TabIndex = 3
        Me.tpg_SRAPLoad.UseVisualStyleBackColor = True
        '
        'pnl_SRAPLoad
        '
        Me.pnl_SRAPLoad.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_SRAPLoad.BorderColor = System.Drawing.Color.Black
        Me.pnl_SRAPLoad.Controls.Add(Me.btn_SRAPDelete)
        Me.pnl_SRAPLoad.Controls.Add(Me.btn_SRAPLoad)
        Me.pnl_SRAPLoad.Controls.Add(Me.lvw_SRAPLoad)
        Me.pnl_SRAPLoad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_SRAPLoad.Location = New System.Drawing.Point(0, 0)
        Me.pnl_SRAPLoad.Name = "pnl_SRAPLoad"
        Me.pnl_SRAPLoad.Size = New System.Drawing.Size(954, 587)
        Me.pnl_SRAPLoad.TabIndex = 0
        '
        'btn_SRAPDelete
        '
        Me.btn_SRAPDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_SRAPDelete.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_SRAPDelete.Location = New System.Drawing.Point(630, 540)
        Me.btn_SRAPDelete.Name = "btn_SRAPDelete"
        Me.btn_SRAPDelete.Size = New System.Drawing.Size(300, 30)
        Me.btn_SRAPDelete.TabIndex = 2
        Me.btn_SRAPDelete.Text = "Delete Space And Risk Project"
        Me.btn_SRAPDelete.UseVisualStyleBackColor = False
        '
        'btn_SRAPLoad
        '
        Me.btn_SRAPLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_SRAPLoad.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_SRAPLoad.Location = New System.Drawing.Point(20, 540)
        Me.btn_SRAPLoad.Name = "btn_SRAPLoad"
        Me.btn_SRAPLoad.Size = New System.Drawing.Size(300, 30)
        Me.btn_SRAPLoad.TabIndex = 1
        Me.btn_SRAPLoad.Text = "Load Space And Risk Project"
        Me.btn_SRAPLoad.UseVisualStyleBackColor = False
        '
        'lvw_SRAPLoad
        '
        Me.lvw_SRAPLoad.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvw_SRAPLoad.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ch_SRAPLoad1, Me.ch_SRAPLoad2, Me.ch_SRAPLoad3, Me.ch_SRAPLoad4})
        Me.lvw_SRAPLoad.FullRowSelect = True
        Me.lvw_SRAPLoad.GridLines = True
        Me.lvw_SRAPLoad.Location = New System.Drawing.Point(20, 20)
        Me.lvw_SRAPLoad.MultiSelect = False
        Me.lvw_SRAPLoad.Name = "lvw_SRAPLoad"
        Me.lvw_SRAPLoad.Size = New System.Drawing.Size(910, 510)
        Me.lvw_SRAPLoad.TabIndex = 0
        Me.lvw_SRAPLoad.UseCompatibleStateImageBehavior = False
        Me.lvw_SRAPLoad.View = System.Windows.Forms.View.Details
        '
        'ch_SRAPLoad1
        '
        Me.ch_SRAPLoad1.Text = "Space And Risk Project"
        Me.ch_SRAPLoad1.Width = 150
        '
        'ch_SRAPLoad2
        '
        Me.ch_SRAPLoad2.Text = "Date Created"
        Me.ch_SRAPLoad2.Width = 150
        '
        'ch_SRAPLoad3
        '
        Me.ch_SRAPLoad3.Text = "Date Modified"
        Me.ch_SRAPLoad3.Width = 150
        '
        'ch_SRAPLoad4
        '
        Me.ch_SRAPLoad4.Text = "Project Description"
        Me.ch_SRAPLoad4.Width = 450
        '
        'tpg_SunBears
        '
        Me.tpg_SunBears.Controls.Add(Me.pnl_SunBears)
        Me.tpg_SunBears.Location = New System.Drawing.Point(4, 5)
        Me.tpg_SunBears.Name = "tpg_SunBears"
        Me.tpg_SunBears.Size = New System.Drawing.Size(954, 587)
        Me.tpg_SunBears.TabIndex = 4
        Me.tpg_SunBears.UseVisualStyleBackColor = True
        '
        'pnl_SunBears
        '
        Me.pnl_SunBears.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        Me.pnl_SunBears.BorderColor = System.Drawing.Color.Black
        Me.pnl_SunBears.Controls.Add(Me.pbox_SunBears)
        Me.pnl_SunBears.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_SunBears.Location = New System.Drawing.Point(0, 0)
        Me.pnl_SunBears.Name = "pnl_SunBears"
        Me.pnl_SunBears.Size = New System.Drawing.Size(954, 587)
        Me.pnl_SunBears.TabIndex = 0
        '
        'pbox_SunBears
        '
        Me.pbox_SunBears.BackColor = System.Drawing.Color.Transparent
        Me.pbox_SunBears.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbox_SunBears.Image = CType(resources.GetObject("pbox_SunBears.Image"), System.Drawing.Image)
        Me.pbox_SunBears.Location = New System.Drawing.Point(0, 0)
        Me.pbox_SunBears.Name = "pbox_SunBears"
        Me.pbox_SunBears.Size = New System.Drawing.Size(950, 583)
        Me.pbox_SunBears.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbox_SunBears.TabIndex = 0
        Me.pbox_SunBears.TabStop = False
        '
        'tct_Main
        '
        Me.tct_Main.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tct_Main.Controls.Add(Me.tpg_About)
        Me.tct_Main.Controls.Add(Me.tpg_Setup)
        Me.tct_Main.ItemSize = New System.Drawing.Size(1, 1)
        Me.tct_Main.Location = New System.Drawing.Point(10, 10)
        Me.tct_Main.Name = "tct_Main"
        Me.tct_Main.SelectedIndex = 0
        Me.tct_Main.Size = New System.Drawing.Size(970, 700)
        Me.tct_Main.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tct_Main.TabIndex = 0
        Me.tct_Main.TabStop = False
        '
        'tpg_About
        '
        Me.tpg_About.Location = New System.Drawing.Point(4, 5)
        Me.tpg_About.Name = "tpg_About"
        Me.tpg_About.Size = New System.Drawing.Size(962, 691)
        Me.tpg_About.TabIndex = 0
        '
        'tpg_Setup
        '
        Me.tpg_Setup.Controls.Add(Me.pnl_Bottom)
        Me.tpg_Setup.Controls.Add(Me.pnl_Top)
        Me.tpg_Setup.Location = New System.Drawing.Point(4, 5)
        Me.tpg_Setup.Name = "tpg_Setup"
        Me.tpg_Setup.Size = New System.Drawing.Size(962, 691)
        Me.tpg_Setup.TabIndex = 1
        '
        'pnl_Bottom
        '
        Me.pnl_Bottom.Controls.Add(Me.tct_Setup)
        Me.pnl_Bottom.Controls.Add(Me.ts_Setup)
        Me.pnl_Bottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_Bottom.Location = New System.Drawing.Point(0, 70)
        Me.pnl_Bottom.Name = "pnl_Bottom"
        Me.pnl_Bottom.Size = New System.Drawing.Size(962, 621)
        Me.pnl_Bottom.TabIndex = 0
        '
        'ts_Setup
        '
        Me.ts_Setup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsb_SSPCreate, Me.ToolStripSeparator1, Me.tsb_SSPLoad, Me.ToolStripSeparator2, Me.tsb_SRAPCreate, Me.ToolStripSeparator3, Me.tsb_SRAPLoad, Me.tsb_SunBears})
        Me.ts_Setup.Location = New System.Drawing.Point(0, 0)
        Me.ts_Setup.Name = "ts_Setup"
        Me.ts_Setup.Size = New System.Drawing.Size(962, 25)
        Me.ts_Setup.TabIndex = 0
        '
        'tsb_SSPCreate
        '
        Me.tsb_SSPCreate.Name = "tsb_SSPCreate"
        Me.tsb_SSPCreate.Size = New System.Drawing.Size(193, 22)
        Me.tsb_SSPCreate.Text = "Create A Single Species Project"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsb_SSPLoad
        '
        Me.tsb_SSPLoad.Name = "tsb_SSPLoad"
        Me.tsb_SSPLoad.Size = New System.Drawing.Size(182, 22)
        Me.tsb_SSPLoad.Text = "Load A Single Species Project"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsb_SRAPCreate
        '
        Me.tsb_SRAPCreate.Name = "tsb_SRAPCreate"
        Me.tsb_SRAPCreate.Size = New System.Drawing.Size(198, 22)
        Me.tsb_SRAPCreate.Text = "Create A Space And Risk Project"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tsb_SRAPLoad
        '
        Me.tsb_SRAPLoad.Name = "tsb_SRAPLoad"
        Me.tsb_SRAPLoad.Size = New System.Drawing.Size(187, 22)
        Me.tsb_SRAPLoad.Text = "Load A Space And Risk Project"
        '
        'tsb_SunBears
        '
        Me.tsb_SunBears.Name = "tsb_SunBears"
        Me.tsb_SunBears.Size = New System.Drawing.Size(23, 22)
        '
        'pnl_Top
        '
        Me.pnl_Top.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.DarkBlue, System.Drawing.Color.CornflowerBlue)
        Me.pnl_Top.BorderColor = System.Drawing.Color.Black
        Me.pnl_Top.Controls.Add(Me.line_1)
        Me.pnl_Top.Controls.Add(Me.lbl_1)
        Me.pnl_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_Top.Location = New System.Drawing.Point(0, 0)
        Me.pnl_Top.Name = "pnl_Top"
        Me.pnl_Top.Size = New System.Drawing.Size(962, 70)
        Me.pnl_Top.TabIndex = 0
        '
        'line_1
        '
        Me.line_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.line_1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.line_1.Location = New System.Drawing.Point(0, 50)
        Me.line_1.Name = "line_1"
        Me.line_1.Size = New System.Drawing.Size(962, 3)
        Me.line_1.TabIndex = 0
        '
        'SetupForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ClientSize = New System.Drawing.Size(992, 720)
        Me.Controls.Add(Me.tct_Main)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SetupForm"
        Me.Text = "Project Setup"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.tct_Setup.ResumeLayout(False)
        Me.tpg_SSPCreate.ResumeLayout(False)
        CType(Me.pnl_SSPCreate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_SSPCreate.ResumeLayout(False)
        Me.pnl_SSPCreate.PerformLayout()
        Me.tpg_SSPLoad.ResumeLayout(False)
        CType(Me.pnl_SSPLoad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_SSPLoad.ResumeLayout(False)
        Me.tpg_SRAPCreate.ResumeLayout(False)
        CType(Me.pnl_SRAPCreate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_SRAPCreate.ResumeLayout(False)
        Me.pnl_SRAPCreate.PerformLayout()
        Me.tpg_SRAPLoad.ResumeLayout(False)
        CType(Me.pnl_SRAPLoad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_SRAPLoad.ResumeLayout(False)
        Me.tpg_SunBears.ResumeLayout(False)
        CType(Me.pnl_SunBears, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_SunBears.ResumeLayout(False)
        CType(Me.pbox_SunBears, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tct_Main.ResumeLayout(False)
        Me.tpg_Setup.ResumeLayout(False)
        Me.pnl_Bottom.ResumeLayout(False)
        Me.pnl_Bottom.PerformLayout()
        Me.ts_Setup.ResumeLayout(False)
        Me.ts_Setup.PerformLayout()
        CType(Me.pnl_Top, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_Top.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents tct_Main As System.Windows.Forms.TabControl
    Private WithEvents tpg_About As System.Windows.Forms.TabPage
    Private WithEvents tpg_Setup As System.Windows.Forms.TabPage
    Private WithEvents tct_Setup As System.Windows.Forms.TabControl
    Private WithEvents lbl_1 As System.Windows.Forms.Label
    Private WithEvents pnl_Top As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents lbl_3 As System.Windows.Forms.Label
    Private WithEvents lbl_2 As System.Windows.Forms.Label
    Private WithEvents tpg_SSPCreate As System.Windows.Forms.TabPage
    Private WithEvents tpg_SRAPCreate As System.Windows.Forms.TabPage
    Private WithEvents tpg_SSPLoad As System.Windows.Forms.TabPage
    Private WithEvents tpg_SRAPLoad As System.Windows.Forms.TabPage
    Private WithEvents tbx_SRAPCreateHelp As System.Windows.Forms.TextBox
    Private WithEvents lbl_4 As System.Windows.Forms.Label
    Private WithEvents lbl_5 As System.Windows.Forms.Label
    Private WithEvents lbl_6 As System.Windows.Forms.Label
    Private WithEvents tbx_SRAPName As System.Windows.Forms.TextBox
    Private WithEvents tbx_SRAPDescription As System.Windows.Forms.TextBox
    Private WithEvents lbl_8 As System.Windows.Forms.Label
    Private WithEvents lbl_7 As System.Windows.Forms.Label
    Private WithEvents tbx_SSPName As System.Windows.Forms.TextBox
    Private WithEvents tbx_SSPDescription As System.Windows.Forms.TextBox
    Private WithEvents line_1 As System.Windows.Forms.Panel
    Private WithEvents pnl_SSPCreate As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents pnl_SSPLoad As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents pnl_SRAPLoad As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents pnl_SRAPCreate As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents btn_SRAPCreateAdd As System.Windows.Forms.Button
    Private WithEvents btn_SRAPCreateRemove As System.Windows.Forms.Button
    Private WithEvents lvw_SSPLoad As System.Windows.Forms.ListView
    Private WithEvents ch_SSPLoad1 As System.Windows.Forms.ColumnHeader
    Private WithEvents ch_SSPLoad3 As System.Windows.Forms.ColumnHeader
    Private WithEvents lvw_SRAPCreateAvailable As System.Windows.Forms.ListView
    Private WithEvents ch_SRAPCreateAvailable1 As System.Windows.Forms.ColumnHeader
    Private WithEvents ch_SRAPCreateAvailable3 As System.Windows.Forms.ColumnHeader
    Private WithEvents ch_SRAPCreateAvailable4 As System.Windows.Forms.ColumnHeader
    Private WithEvents lvw_SRAPLoad As System.Windows.Forms.ListView
    Private WithEvents ch_SRAPLoad1 As System.Windows.Forms.ColumnHeader
    Private WithEvents ch_SRAPLoad3 As System.Windows.Forms.ColumnHeader
    Private WithEvents ch_SSPLoad2 As System.Windows.Forms.ColumnHeader
    Private WithEvents ch_SRAPLoad2 As System.Windows.Forms.ColumnHeader
    Private WithEvents ch_SRAPCreateAvailable2 As System.Windows.Forms.ColumnHeader
    Private WithEvents ch_SSPLoad4 As System.Windows.Forms.ColumnHeader
    Private WithEvents tpg_SunBears As System.Windows.Forms.TabPage
    Private WithEvents pnl_SunBears As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents pbox_SunBears As System.Windows.Forms.PictureBox
    Private WithEvents btn_SSPCreate As System.Windows.Forms.Button
    Private WithEvents btn_SSPLoad As System.Windows.Forms.Button
    Private WithEvents btn_SSPDelete As System.Windows.Forms.Button
    Private WithEvents btn_SRAPCreate As System.Windows.Forms.Button
    Private WithEvents btn_SRAPDelete As System.Windows.Forms.Button
    Private WithEvents btn_SRAPLoad As System.Windows.Forms.Button
    Private WithEvents lvw_SRAPCreateLoaded As System.Windows.Forms.ListView
    Private WithEvents ch_SRAPCreateLoaded1 As System.Windows.Forms.ColumnHeader
    Private WithEvents ch_SRAPCreateLoaded2 As System.Windows.Forms.ColumnHeader
    Private WithEvents ch_SRAPCreateLoaded3 As System.Windows.Forms.ColumnHeader
    Private WithEvents ch_SRAPCreateLoaded4 As System.Windows.Forms.ColumnHeader
    Private WithEvents pnl_Bottom As System.Windows.Forms.Panel
    Private WithEvents ts_Setup As System.Windows.Forms.ToolStrip
    Private WithEvents tsb_SSPCreate As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_SSPLoad As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_SRAPCreate As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tsb_SRAPLoad As System.Windows.Forms.ToolStripButton
    Private WithEvents tsb_SunBears As System.Windows.Forms.ToolStripButton
    Private WithEvents ch_SRAPLoad4 As System.Windows.Forms.ColumnHeader

End Class
