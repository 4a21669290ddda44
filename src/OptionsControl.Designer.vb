<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btn_DFD = New System.Windows.Forms.Button
        Me.btn_DMD = New System.Windows.Forms.Button
        Me.btn_DTD = New System.Windows.Forms.Button
        Me.btn_DTB = New System.Windows.Forms.Button
        Me.btn_DFN = New System.Windows.Forms.Button
        Me.btn_DMN = New System.Windows.Forms.Button
        Me.btn_DTN = New System.Windows.Forms.Button
        Me.btn_TPS = New System.Windows.Forms.Button
        Me.btn_StdICE = New System.Windows.Forms.Button
        Me.btn_ICE = New System.Windows.Forms.Button
        Me.btn_StdKI = New System.Windows.Forms.Button
        Me.btn_KI = New System.Windows.Forms.Button
        Me.btn_StdGD = New System.Windows.Forms.Button
        Me.btn_GD = New System.Windows.Forms.Button
        Me.btn_FD = New System.Windows.Forms.Button
        Me.btn_MD = New System.Windows.Forms.Button
        Me.btn_TD = New System.Windows.Forms.Button
        Me.btn_TB = New System.Windows.Forms.Button
        Me.btn_StdFN = New System.Windows.Forms.Button
        Me.btn_FN = New System.Windows.Forms.Button
        Me.btn_StdMN = New System.Windows.Forms.Button
        Me.btn_MN = New System.Windows.Forms.Button
        Me.btn_StdTN = New System.Windows.Forms.Button
        Me.btn_TN = New System.Windows.Forms.Button
        Dim GradientPanel1 As Syncfusion.Windows.Forms.Tools.GradientPanel = New Syncfusion.Windows.Forms.Tools.GradientPanel
        Dim GradientPanel2 As Syncfusion.Windows.Forms.Tools.GradientPanel
        Dim GradientPanel4 As Syncfusion.Windows.Forms.Tools.GradientPanel = New Syncfusion.Windows.Forms.Tools.GradientPanel
        Dim GradientPanel3 As Syncfusion.Windows.Forms.Tools.GradientPanel
        GradientPanel3 = New Syncfusion.Windows.Forms.Tools.GradientPanel
        GradientPanel2 = New Syncfusion.Windows.Forms.Tools.GradientPanel
        Dim GroupBar1 As Syncfusion.Windows.Forms.Tools.GroupBar = New Syncfusion.Windows.Forms.Tools.GroupBar
        Dim GroupBarItem1 As Syncfusion.Windows.Forms.Tools.GroupBarItem = New Syncfusion.Windows.Forms.Tools.GroupBarItem
        Dim GroupBarItem2 As Syncfusion.Windows.Forms.Tools.GroupBarItem = New Syncfusion.Windows.Forms.Tools.GroupBarItem
        Dim GroupBarItem3 As Syncfusion.Windows.Forms.Tools.GroupBarItem = New Syncfusion.Windows.Forms.Tools.GroupBarItem
        Dim GroupBarItem4 As Syncfusion.Windows.Forms.Tools.GroupBarItem = New Syncfusion.Windows.Forms.Tools.GroupBarItem
        CType(GradientPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        GradientPanel1.SuspendLayout()
        CType(GradientPanel4, System.ComponentModel.ISupportInitialize).BeginInit()
        GradientPanel4.SuspendLayout()
        CType(GradientPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        GradientPanel3.SuspendLayout()
        CType(GradientPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        GradientPanel2.SuspendLayout()
        GroupBar1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GradientPanel1
        '
        GradientPanel1.AutoScroll = True
        GradientPanel1.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        GradientPanel1.BorderColor = System.Drawing.Color.Black
        GradientPanel1.Controls.Add(Me.btn_DFD)
        GradientPanel1.Controls.Add(Me.btn_DMD)
        GradientPanel1.Controls.Add(Me.btn_DTD)
        GradientPanel1.Controls.Add(Me.btn_DTB)
        GradientPanel1.Controls.Add(Me.btn_DFN)
        GradientPanel1.Controls.Add(Me.btn_DMN)
        GradientPanel1.Controls.Add(Me.btn_DTN)
        GradientPanel1.Location = New System.Drawing.Point(2, 28)
        GradientPanel1.Name = "GradientPanel1"
        GradientPanel1.Size = New System.Drawing.Size(196, 344)
        GradientPanel1.TabIndex = 0
        '
        'btn_DFD
        '
        Me.btn_DFD.BackColor = System.Drawing.Color.Transparent
        Me.btn_DFD.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_DFD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_DFD.Location = New System.Drawing.Point(0, 138)
        Me.btn_DFD.Name = "btn_DFD"
        Me.btn_DFD.Size = New System.Drawing.Size(192, 23)
        Me.btn_DFD.TabIndex = 6
        Me.btn_DFD.Text = "Det. Female Deaths"
        Me.btn_DFD.UseVisualStyleBackColor = False
        '
        'btn_DMD
        '
        Me.btn_DMD.BackColor = System.Drawing.Color.Transparent
        Me.btn_DMD.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_DMD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_DMD.Location = New System.Drawing.Point(0, 115)
        Me.btn_DMD.Name = "btn_DMD"
        Me.btn_DMD.Size = New System.Drawing.Size(192, 23)
        Me.btn_DMD.TabIndex = 5
        Me.btn_DMD.Text = "Det. Male Deaths"
        Me.btn_DMD.UseVisualStyleBackColor = False
        '
        'btn_DTD
        '
        Me.btn_DTD.BackColor = System.Drawing.Color.Transparent
        Me.btn_DTD.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_DTD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_DTD.Location = New System.Drawing.Point(0, 92)
        Me.btn_DTD.Name = "btn_DTD"
        Me.btn_DTD.Size = New System.Drawing.Size(192, 23)
        Me.btn_DTD.TabIndex = 4
        Me.btn_DTD.Text = "Det. Total Deaths"
        Me.btn_DTD.UseVisualStyleBackColor = False
        '
        'btn_DTB
        '
        Me.btn_DTB.BackColor = System.Drawing.Color.Transparent
        Me.btn_DTB.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_DTB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_DTB.Location = New System.Drawing.Point(0, 69)
        Me.btn_DTB.Name = "btn_DTB"
        Me.btn_DTB.Size = New System.Drawing.Size(192, 23)
        Me.btn_DTB.TabIndex = 3
        Me.btn_DTB.Text = "Det. Total Births"
        Me.btn_DTB.UseVisualStyleBackColor = False
        '
        'btn_DFN
        '
        Me.btn_DFN.BackColor = System.Drawing.Color.Transparent
        Me.btn_DFN.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_DFN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_DFN.Location = New System.Drawing.Point(0, 46)
        Me.btn_DFN.Name = "btn_DFN"
        Me.btn_DFN.Size = New System.Drawing.Size(192, 23)
        Me.btn_DFN.TabIndex = 2
        Me.btn_DFN.Text = "Det. Female N"
        Me.btn_DFN.UseVisualStyleBackColor = False
        '
        'btn_DMN
        '
        Me.btn_DMN.BackColor = System.Drawing.Color.Transparent
        Me.btn_DMN.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_DMN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_DMN.Location = New System.Drawing.Point(0, 23)
        Me.btn_DMN.Name = "btn_DMN"
        Me.btn_DMN.Size = New System.Drawing.Size(192, 23)
        Me.btn_DMN.TabIndex = 1
        Me.btn_DMN.Text = "Det. Male N"
        Me.btn_DMN.UseVisualStyleBackColor = False
        '
        'btn_DTN
        '
        Me.btn_DTN.BackColor = System.Drawing.Color.Transparent
        Me.btn_DTN.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_DTN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_DTN.Location = New System.Drawing.Point(0, 0)
        Me.btn_DTN.Name = "btn_DTN"
        Me.btn_DTN.Size = New System.Drawing.Size(192, 23)
        Me.btn_DTN.TabIndex = 0
        Me.btn_DTN.Text = "Det. Total N"
        Me.btn_DTN.UseVisualStyleBackColor = False
        '
        'GradientPanel4
        '
        GradientPanel4.AutoScroll = True
        GradientPanel4.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        GradientPanel4.BorderColor = System.Drawing.Color.Black
        GradientPanel4.Controls.Add(Me.btn_TPS)
        GradientPanel4.Location = New System.Drawing.Point(2, 28)
        GradientPanel4.Name = "GradientPanel4"
        GradientPanel4.Size = New System.Drawing.Size(196, 344)
        GradientPanel4.TabIndex = 0
        '
        'btn_TPS
        '
        Me.btn_TPS.BackColor = System.Drawing.Color.Transparent
        Me.btn_TPS.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_TPS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_TPS.Location = New System.Drawing.Point(0, 0)
        Me.btn_TPS.Name = "btn_TPS"
        Me.btn_TPS.Size = New System.Drawing.Size(192, 23)
        Me.btn_TPS.TabIndex = 0
        Me.btn_TPS.Text = "Target Population Size"
        Me.btn_TPS.UseVisualStyleBackColor = False
        '
        'GradientPanel3
        '
        GradientPanel3.AutoScroll = True
        GradientPanel3.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        GradientPanel3.BorderColor = System.Drawing.Color.Black
        GradientPanel3.Controls.Add(Me.btn_StdICE)
        GradientPanel3.Controls.Add(Me.btn_ICE)
        GradientPanel3.Controls.Add(Me.btn_StdKI)
        GradientPanel3.Controls.Add(Me.btn_KI)
        GradientPanel3.Controls.Add(Me.btn_StdGD)
        GradientPanel3.Controls.Add(Me.btn_GD)
        GradientPanel3.Location = New System.Drawing.Point(2, 28)
        GradientPanel3.Name = "GradientPanel3"
        GradientPanel3.Size = New System.Drawing.Size(196, 344)
        GradientPanel3.TabIndex = 0
        '
        'btn_StdICE
        '
        Me.btn_StdICE.BackColor = System.Drawing.Color.Transparent
        Me.btn_StdICE.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_StdICE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_StdICE.Location = New System.Drawing.Point(0, 115)
        Me.btn_StdICE.Name = "btn_StdICE"
        Me.btn_StdICE.Size = New System.Drawing.Size(192, 23)
        Me.btn_StdICE.TabIndex = 5
        Me.btn_StdICE.Text = "SD Inbreeding Coefficient"
        Me.btn_StdICE.UseVisualStyleBackColor = False
        '
        'btn_ICE
        '
        Me.btn_ICE.BackColor = System.Drawing.Color.Transparent
        Me.btn_ICE.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_ICE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_ICE.Location = New System.Drawing.Point(0, 92)
        Me.btn_ICE.Name = "btn_ICE"
        Me.btn_ICE.Size = New System.Drawing.Size(192, 23)
        Me.btn_ICE.TabIndex = 4
        Me.btn_ICE.Text = "Inbreeding Coefficient"
        Me.btn_ICE.UseVisualStyleBackColor = False
        '
        'btn_StdKI
        '
        Me.btn_StdKI.BackColor = System.Drawing.Color.Transparent
        Me.btn_StdKI.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_StdKI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_StdKI.Location = New System.Drawing.Point(0, 69)
        Me.btn_StdKI.Name = "btn_StdKI"
        Me.btn_StdKI.Size = New System.Drawing.Size(192, 23)
        Me.btn_StdKI.TabIndex = 3
        Me.btn_StdKI.Text = "SD % Known"
        Me.btn_StdKI.UseVisualStyleBackColor = False
        '
        'btn_KI
        '
        Me.btn_KI.BackColor = System.Drawing.Color.Transparent
        Me.btn_KI.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_KI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_KI.Location = New System.Drawing.Point(0, 46)
        Me.btn_KI.Name = "btn_KI"
        Me.btn_KI.Size = New System.Drawing.Size(192, 23)
        Me.btn_KI.TabIndex = 2
        Me.btn_KI.Text = "% Known"
        Me.btn_KI.UseVisualStyleBackColor = False
        '
        'btn_StdGD
        '
        Me.btn_StdGD.BackColor = System.Drawing.Color.Transparent
        Me.btn_StdGD.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_StdGD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_StdGD.Location = New System.Drawing.Point(0, 23)
        Me.btn_StdGD.Name = "btn_StdGD"
        Me.btn_StdGD.Size = New System.Drawing.Size(192, 23)
        Me.btn_StdGD.TabIndex = 1
        Me.btn_StdGD.Text = "SD Gene Diversity"
        Me.btn_StdGD.UseVisualStyleBackColor = False
        '
        'btn_GD
        '
        Me.btn_GD.BackColor = System.Drawing.Color.Transparent
        Me.btn_GD.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_GD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_GD.Location = New System.Drawing.Point(0, 0)
        Me.btn_GD.Name = "btn_GD"
        Me.btn_GD.Size = New System.Drawing.Size(192, 23)
        Me.btn_GD.TabIndex = 0
        Me.btn_GD.Text = "Gene Diversity"
        Me.btn_GD.UseVisualStyleBackColor = False
        '
        'GradientPanel2
        '
        GradientPanel2.AutoScroll = True
        GradientPanel2.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.SystemColors.InactiveCaptionText, System.Drawing.SystemColors.InactiveCaption)
        GradientPanel2.BorderColor = System.Drawing.Color.Black
        GradientPanel2.Controls.Add(Me.btn_FD)
        GradientPanel2.Controls.Add(Me.btn_MD)
        GradientPanel2.Controls.Add(Me.btn_TD)
        GradientPanel2.Controls.Add(Me.btn_TB)
        GradientPanel2.Controls.Add(Me.btn_StdFN)
        GradientPanel2.Controls.Add(Me.btn_FN)
        GradientPanel2.Controls.Add(Me.btn_StdMN)
        GradientPanel2.Controls.Add(Me.btn_MN)
        GradientPanel2.Controls.Add(Me.btn_StdTN)
        GradientPanel2.Controls.Add(Me.btn_TN)
        GradientPanel2.Location = New System.Drawing.Point(2, 28)
        GradientPanel2.Name = "GradientPanel2"
        GradientPanel2.Size = New System.Drawing.Size(196, 344)
        GradientPanel2.TabIndex = 0
        '
        'btn_FD
        '
        Me.btn_FD.BackColor = System.Drawing.Color.Transparent
        Me.btn_FD.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_FD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_FD.Location = New System.Drawing.Point(0, 207)
        Me.btn_FD.Name = "btn_FD"
        Me.btn_FD.Size = New System.Drawing.Size(192, 23)
        Me.btn_FD.TabIndex = 9
        Me.btn_FD.Text = "Female Deaths"
        Me.btn_FD.UseVisualStyleBackColor = False
        '
        'btn_MD
        '
        Me.btn_MD.BackColor = System.Drawing.Color.Transparent
        Me.btn_MD.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_MD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_MD.Location = New System.Drawing.Point(0, 184)
        Me.btn_MD.Name = "btn_MD"
        Me.btn_MD.Size = New System.Drawing.Size(192, 23)
        Me.btn_MD.TabIndex = 8
        Me.btn_MD.Text = "Male Deaths"
        Me.btn_MD.UseVisualStyleBackColor = False
        '
        'btn_TD
        '
        Me.btn_TD.BackColor = System.Drawing.Color.Transparent
        Me.btn_TD.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_TD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_TD.Location = New System.Drawing.Point(0, 161)
        Me.btn_TD.Name = "btn_TD"
        Me.btn_TD.Size = New System.Drawing.Size(192, 23)
        Me.btn_TD.TabIndex = 7
        Me.btn_TD.Text = "Total Deaths"
        Me.btn_TD.UseVisualStyleBackColor = False
        '
        'btn_TB
        '
        Me.btn_TB.BackColor = System.Drawing.Color.Transparent
        Me.btn_TB.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_TB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_TB.Location = New System.Drawing.Point(0, 138)
        Me.btn_TB.Name = "btn_TB"
        Me.btn_TB.Size = New System.Drawing.Size(192, 23)
        Me.btn_TB.TabIndex = 6
        Me.btn_TB.Text = "Total Births"
        Me.btn_TB.UseVisualStyleBackColor = False
        '
        'btn_StdFN
        '
        Me.btn_StdFN.BackColor = System.Drawing.Color.Transparent
        Me.btn_StdFN.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_StdFN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_StdFN.Location = New System.Drawing.Point(0, 115)
        Me.btn_StdFN.Name = "btn_StdFN"
        Me.btn_StdFN.Size = New System.Drawing.Size(192, 23)
        Me.btn_StdFN.TabIndex = 5
        Me.btn_StdFN.Text = "SD Female N"
        Me.btn_StdFN.UseVisualStyleBackColor = False
        '
        'btn_FN
        '
        Me.btn_FN.BackColor = System.Drawing.Color.Transparent
        Me.btn_FN.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_FN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_FN.Location = New System.Drawing.Point(0, 92)
        Me.btn_FN.Name = "btn_FN"
        Me.btn_FN.Size = New System.Drawing.Size(192, 23)
        Me.btn_FN.TabIndex = 4
        Me.btn_FN.Text = "Female N"
        Me.btn_FN.UseVisualStyleBackColor = False
        '
        'btn_StdMN
        '
        Me.btn_StdMN.BackColor = System.Drawing.Color.Transparent
        Me.btn_StdMN.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_StdMN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_StdMN.Location = New System.Drawing.Point(0, 69)
        Me.btn_StdMN.Name = "btn_StdMN"
        Me.btn_StdMN.Size = New System.Drawing.Size(192, 23)
        Me.btn_StdMN.TabIndex = 3
        Me.btn_StdMN.Text = "SD Male N"
        Me.btn_StdMN.UseVisualStyleBackColor = False
        '
        'btn_MN
        '
        Me.btn_MN.BackColor = System.Drawing.Color.Transparent
        Me.btn_MN.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_MN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_MN.Location = New System.Drawing.Point(0, 46)
        Me.btn_MN.Name = "btn_MN"
        Me.btn_MN.Size = New System.Drawing.Size(192, 23)
        Me.btn_MN.TabIndex = 2
        Me.btn_MN.Text = "Male N"
        Me.btn_MN.UseVisualStyleBackColor = False
        '
        'btn_StdTN
        '
        Me.btn_StdTN.BackColor = System.Drawing.Color.Transparent
        Me.btn_StdTN.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_StdTN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_StdTN.Location = New System.Drawing.Point(0, 23)
        Me.btn_StdTN.Name = "btn_StdTN"
        Me.btn_StdTN.Size = New System.Drawing.Size(192, 23)
        Me.btn_StdTN.TabIndex = 1
        Me.btn_StdTN.Text = "SD Total N"
        Me.btn_StdTN.UseVisualStyleBackColor = False
        '
        'btn_TN
        '
        Me.btn_TN.BackColor = System.Drawing.Color.Transparent
        Me.btn_TN.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_TN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_TN.Location = New System.Drawing.Point(0, 0)
        Me.btn_TN.Name = "btn_TN"
        Me.btn_TN.Size = New System.Drawing.Size(192, 23)
        Me.btn_TN.TabIndex = 0
        Me.btn_TN.Text = "Total N"
        Me.btn_TN.UseVisualStyleBackColor = False
        '
        'GroupBar1
        '
        GroupBar1.AnimatedSelection = False
        GroupBar1.Controls.Add(GradientPanel2)
        GroupBar1.Controls.Add(GradientPanel4)
        GroupBar1.Controls.Add(GradientPanel3)
        GroupBar1.Controls.Add(GradientPanel1)
        GroupBar1.Dock = System.Windows.Forms.DockStyle.Fill
        GroupBar1.GroupBarItems.AddRange(New Syncfusion.Windows.Forms.Tools.GroupBarItem() {GroupBarItem1, GroupBarItem2, GroupBarItem3, GroupBarItem4})
        GroupBar1.Location = New System.Drawing.Point(0, 0)
        GroupBar1.Name = "GroupBar1"
        GroupBar1.SelectedItem = 1
        GroupBar1.Size = New System.Drawing.Size(200, 500)
        GroupBar1.StackedMode = True
        GroupBar1.TabIndex = 0
        GroupBar1.TabStop = False
        GroupBar1.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Office2003
        '
        'GroupBarItem1
        '
        GroupBarItem1.Client = GradientPanel1
        GroupBarItem1.Text = "Deterministic"
        '
        'GroupBarItem2
        '
        GroupBarItem2.Client = GradientPanel2
        GroupBarItem2.Text = "Stochastic"
        '
        'GroupBarItem3
        '
        GroupBarItem3.Client = GradientPanel3
        GroupBarItem3.Text = "Genetics"
        '
        'GroupBarItem4
        '
        GroupBarItem4.Client = GradientPanel4
        GroupBarItem4.Text = "Various Model Parameters"
        '
        'OptionsControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(GroupBar1)
        ' 9.5 pt: where Tahoma is missing (mono), the substitute at 9.75 pt is too tall for the 23-pixel
        ' option buttons and their labels are not drawn.
        Me.Font = New System.Drawing.Font("Tahoma", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "OptionsControl"
        Me.Size = New System.Drawing.Size(200, 500)
        CType(GradientPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        GradientPanel1.ResumeLayout(False)
        CType(GradientPanel4, System.ComponentModel.ISupportInitialize).EndInit()
        GradientPanel4.ResumeLayout(False)
        CType(GradientPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        GradientPanel3.ResumeLayout(False)
        CType(GradientPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        GradientPanel2.ResumeLayout(False)
        GroupBar1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btn_DTN As System.Windows.Forms.Button
    Private WithEvents btn_DMN As System.Windows.Forms.Button
    Private WithEvents btn_DFN As System.Windows.Forms.Button
    Private WithEvents btn_DTB As System.Windows.Forms.Button
    Private WithEvents btn_DTD As System.Windows.Forms.Button
    Private WithEvents btn_DMD As System.Windows.Forms.Button
    Private WithEvents btn_DFD As System.Windows.Forms.Button
    Private WithEvents btn_FD As System.Windows.Forms.Button
    Private WithEvents btn_MD As System.Windows.Forms.Button
    Private WithEvents btn_TD As System.Windows.Forms.Button
    Private WithEvents btn_FN As System.Windows.Forms.Button
    Private WithEvents btn_MN As System.Windows.Forms.Button
    Private WithEvents btn_TN As System.Windows.Forms.Button
    Private WithEvents btn_TB As System.Windows.Forms.Button
    Private WithEvents btn_ICE As System.Windows.Forms.Button
    Private WithEvents btn_KI As System.Windows.Forms.Button
    Private WithEvents btn_GD As System.Windows.Forms.Button
    Private WithEvents btn_TPS As System.Windows.Forms.Button
    Private WithEvents btn_StdTN As System.Windows.Forms.Button
    Private WithEvents btn_StdFN As System.Windows.Forms.Button
    Private WithEvents btn_StdMN As System.Windows.Forms.Button
    Private WithEvents btn_StdICE As System.Windows.Forms.Button
    Private WithEvents btn_StdKI As System.Windows.Forms.Button
    Private WithEvents btn_StdGD As System.Windows.Forms.Button
End Class
