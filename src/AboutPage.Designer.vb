Partial Class AboutPage
    Inherits System.Windows.Forms.UserControl

#Region "   Interface   "

    Private WithEvents btn_Continue As System.Windows.Forms.Button
    Private WithEvents lbl_About As System.Windows.Forms.Label
    Private WithEvents lbl_Title As System.Windows.Forms.Label
    Private WithEvents pnl_Top As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents pnl_Bottom As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents lbl_Description As System.Windows.Forms.Label
    Private WithEvents lbl_ReleaseDate As System.Windows.Forms.Label
    Private WithEvents pbox_4 As System.Windows.Forms.PictureBox
    Private WithEvents pbox_2 As System.Windows.Forms.PictureBox
    Private WithEvents pbox_3 As System.Windows.Forms.PictureBox
    Private WithEvents pbox_1 As System.Windows.Forms.PictureBox
    Private WithEvents line_1 As System.Windows.Forms.Panel
    Private WithEvents lbl_Support As System.Windows.Forms.Label
    Private WithEvents pbox_6 As System.Windows.Forms.PictureBox
    Private WithEvents lbl_Dalmevan As System.Windows.Forms.Label
    Private WithEvents pbox_5 As System.Windows.Forms.PictureBox

#End Region

#Region "  Destructors   "
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub


#End Region

#Region "  Component Designer generated code  "
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutPage))
        Me.lbl_Title = New System.Windows.Forms.Label()
        Me.pbox_4 = New System.Windows.Forms.PictureBox()
        Me.pbox_2 = New System.Windows.Forms.PictureBox()
        Me.pbox_3 = New System.Windows.Forms.PictureBox()
        Me.pbox_1 = New System.Windows.Forms.PictureBox()
        Me.pnl_Top = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lbl_ReleaseDate = New System.Windows.Forms.Label()
        Me.lbl_Description = New System.Windows.Forms.Label()
        Me.line_1 = New System.Windows.Forms.Panel()
        Me.pnl_Bottom = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lbl_Support = New System.Windows.Forms.Label()
        Me.btn_Continue = New System.Windows.Forms.Button()
        Me.lbl_About = New System.Windows.Forms.Label()
        Me.lbl_Dalmevan = New System.Windows.Forms.Label()
        Me.pbox_5 = New System.Windows.Forms.PictureBox()
        Me.pbox_6 = New System.Windows.Forms.PictureBox()
        CType(Me.pbox_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbox_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbox_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbox_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnl_Top, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_Top.SuspendLayout()
        CType(Me.pnl_Bottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_Bottom.SuspendLayout()
        CType(Me.pbox_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbox_6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_Title
        '
        Me.lbl_Title.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbl_Title.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Title.Font = New System.Drawing.Font("Tahoma", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Title.Location = New System.Drawing.Point(270, 40)
        Me.lbl_Title.Name = "lbl_Title"
        Me.lbl_Title.Size = New System.Drawing.Size(420, 50)
        Me.lbl_Title.TabIndex = 0
        Me.lbl_Title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbox_4
        '
        Me.pbox_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbox_4.BackColor = System.Drawing.Color.Transparent
        Me.pbox_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbox_4.Image = CType(resources.GetObject("pbox_4.Image"), System.Drawing.Image)
        Me.pbox_4.Location = New System.Drawing.Point(810, 10)
        Me.pbox_4.Name = "pbox_4"
        Me.pbox_4.Size = New System.Drawing.Size(120, 112)
        Me.pbox_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbox_4.TabIndex = 0
        Me.pbox_4.TabStop = False
        '
        'pbox_2
        '
        Me.pbox_2.BackColor = System.Drawing.Color.Transparent
        Me.pbox_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbox_2.Image = CType(resources.GetObject("pbox_2.Image"), System.Drawing.Image)
        Me.pbox_2.Location = New System.Drawing.Point(150, 20)
        Me.pbox_2.Name = "pbox_2"
        Me.pbox_2.Size = New System.Drawing.Size(120, 88)
        Me.pbox_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbox_2.TabIndex = 0
        Me.pbox_2.TabStop = False
        '
        'pbox_3
        '
        Me.pbox_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbox_3.BackColor = System.Drawing.Color.Transparent
        Me.pbox_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbox_3.Image = CType(resources.GetObject("pbox_3.Image"), System.Drawing.Image)
        Me.pbox_3.Location = New System.Drawing.Point(690, 20)
        Me.pbox_3.Name = "pbox_3"
        Me.pbox_3.Size = New System.Drawing.Size(120, 88)
        Me.pbox_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbox_3.TabIndex = 0
        Me.pbox_3.TabStop = False
        '
        'pbox_1
        '
        Me.pbox_1.BackColor = System.Drawing.Color.Transparent
        Me.pbox_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbox_1.Image = CType(resources.GetObject("pbox_1.Image"), System.Drawing.Image)
        Me.pbox_1.Location = New System.Drawing.Point(30, 10)
        Me.pbox_1.Name = "pbox_1"
        Me.pbox_1.Size = New System.Drawing.Size(120, 112)
        Me.pbox_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbox_1.TabIndex = 0
        Me.pbox_1.TabStop = False
        '
        'pnl_Top
        '
        Me.pnl_Top.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.WhiteSmoke, System.Drawing.Color.CornflowerBlue)
        Me.pnl_Top.BorderColor = System.Drawing.Color.Transparent
        Me.pnl_Top.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.pnl_Top.Controls.Add(Me.pbox_4)
        Me.pnl_Top.Controls.Add(Me.pbox_3)
        Me.pnl_Top.Controls.Add(Me.pbox_2)
        Me.pnl_Top.Controls.Add(Me.pbox_1)
        Me.pnl_Top.Controls.Add(Me.lbl_ReleaseDate)
        Me.pnl_Top.Controls.Add(Me.lbl_Description)
        Me.pnl_Top.Controls.Add(Me.lbl_Title)
        Me.pnl_Top.Controls.Add(Me.line_1)
        Me.pnl_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_Top.Location = New System.Drawing.Point(0, 0)
        Me.pnl_Top.Name = "pnl_Top"
        Me.pnl_Top.Size = New System.Drawing.Size(960, 140)
        Me.pnl_Top.TabIndex = 0
        '
        'lbl_ReleaseDate
        '
        Me.lbl_ReleaseDate.BackColor = System.Drawing.Color.Transparent
        Me.lbl_ReleaseDate.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lbl_ReleaseDate.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_ReleaseDate.Location = New System.Drawing.Point(0, 97)
        Me.lbl_ReleaseDate.Name = "lbl_ReleaseDate"
        Me.lbl_ReleaseDate.Size = New System.Drawing.Size(960, 20)
        Me.lbl_ReleaseDate.TabIndex = 0
        Me.lbl_ReleaseDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Description
        '
        Me.lbl_Description.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Description.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lbl_Description.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Description.Location = New System.Drawing.Point(0, 117)
        Me.lbl_Description.Name = "lbl_Description"
        Me.lbl_Description.Size = New System.Drawing.Size(960, 20)
        Me.lbl_Description.TabIndex = 0
        Me.lbl_Description.Text = "A risk assessment tool for management of captive populations"
        Me.lbl_Description.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'line_1
        '
        Me.line_1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.line_1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.line_1.Location = New System.Drawing.Point(0, 137)
        Me.line_1.Name = "line_1"
        Me.line_1.Size = New System.Drawing.Size(960, 3)
        Me.line_1.TabIndex = 0
        '
        'pnl_Bottom
        '
        Me.pnl_Bottom.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl_Bottom.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.WhiteSmoke, System.Drawing.Color.CornflowerBlue)
        Me.pnl_Bottom.BorderColor = System.Drawing.Color.Transparent
        Me.pnl_Bottom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.pnl_Bottom.Controls.Add(Me.lbl_Support)
        Me.pnl_Bottom.Controls.Add(Me.btn_Continue)
        Me.pnl_Bottom.Controls.Add(Me.lbl_About)
        Me.pnl_Bottom.Controls.Add(Me.lbl_Dalmevan)
        Me.pnl_Bottom.Controls.Add(Me.pbox_5)
        Me.pnl_Bottom.Controls.Add(Me.pbox_6)
        Me.pnl_Bottom.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnl_Bottom.Location = New System.Drawing.Point(0, 140)
        Me.pnl_Bottom.Name = "pnl_Bottom"
        Me.pnl_Bottom.Size = New System.Drawing.Size(960, 550)
        Me.pnl_Bottom.TabIndex = 0
        '
        'lbl_Support
        '
        Me.lbl_Support.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Support.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_Support.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Support.Location = New System.Drawing.Point(0, 210)
        Me.lbl_Support.Name = "lbl_Support"
        Me.lbl_Support.Size = New System.Drawing.Size(960, 180)
        Me.lbl_Support.TabIndex = 0
        Me.lbl_Support.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_Continue
        '
        Me.btn_Continue.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_Continue.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_Continue.Location = New System.Drawing.Point(0, 180)
        Me.btn_Continue.Name = "btn_Continue"
        Me.btn_Continue.Size = New System.Drawing.Size(960, 30)
        Me.btn_Continue.TabIndex = 0
        Me.btn_Continue.Text = "Continue..."
        Me.btn_Continue.UseVisualStyleBackColor = False
        '
        'lbl_About
        '
        Me.lbl_About.BackColor = System.Drawing.Color.Transparent
        Me.lbl_About.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_About.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_About.Location = New System.Drawing.Point(0, 0)
        Me.lbl_About.Name = "lbl_About"
        Me.lbl_About.Size = New System.Drawing.Size(960, 180)
        Me.lbl_About.TabIndex = 0
        Me.lbl_About.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Dalmevan
        '
        Me.lbl_Dalmevan.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Dalmevan.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Dalmevan.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Dalmevan.Location = New System.Drawing.Point(230, 440)
        Me.lbl_Dalmevan.Name = "lbl_Dalmevan"
        Me.lbl_Dalmevan.Size = New System.Drawing.Size(500, 110)
        Me.lbl_Dalmevan.TabIndex = 0
        Me.lbl_Dalmevan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbox_5
        '
        Me.pbox_5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbox_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbox_5.Image = CType(resources.GetObject("pbox_5.Image"), System.Drawing.Image)
        Me.pbox_5.Location = New System.Drawing.Point(10, 460)
        Me.pbox_5.Name = "pbox_5"
        Me.pbox_5.Size = New System.Drawing.Size(220, 80)
        Me.pbox_5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbox_5.TabIndex = 0
        Me.pbox_5.TabStop = False
        '
        'pbox_6
        '
        Me.pbox_6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbox_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbox_6.Image = CType(resources.GetObject("pbox_6.Image"), System.Drawing.Image)
        Me.pbox_6.Location = New System.Drawing.Point(730, 440)
        Me.pbox_6.Name = "pbox_6"
        Me.pbox_6.Size = New System.Drawing.Size(220, 100)
        Me.pbox_6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbox_6.TabIndex = 1
        Me.pbox_6.TabStop = False
        '
        'AboutPage
        '
        Me.Controls.Add(Me.pnl_Bottom)
        Me.Controls.Add(Me.pnl_Top)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "AboutPage"
        Me.Size = New System.Drawing.Size(960, 690)
        CType(Me.pbox_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbox_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbox_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbox_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnl_Top, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_Top.ResumeLayout(False)
        CType(Me.pnl_Bottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_Bottom.ResumeLayout(False)
        CType(Me.pbox_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbox_6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
