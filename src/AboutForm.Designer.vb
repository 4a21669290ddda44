Option Strict On
Option Explicit On 

Partial Class AboutForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list. 
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private WithEvents rtbx_Main As System.Windows.Forms.RichTextBox
    Private WithEvents pnl_Main As Syncfusion.Windows.Forms.Tools.GradientPanel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutForm))
        Me.rtbx_Main = New System.Windows.Forms.RichTextBox
        Me.pnl_Main = New Syncfusion.Windows.Forms.Tools.GradientPanel
        CType(Me.pnl_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_Main.SuspendLayout()
        Me.SuspendLayout()
        '
        'rtbx_Main
        '
        Me.rtbx_Main.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbx_Main.Location = New System.Drawing.Point(10, 10)
        Me.rtbx_Main.Name = "rtbx_Main"
        Me.rtbx_Main.Size = New System.Drawing.Size(670, 640)
        Me.rtbx_Main.TabIndex = 0
        Me.rtbx_Main.TabStop = False
        Me.rtbx_Main.Text = ""
        '
        'pnl_Main
        '
        Me.pnl_Main.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.WhiteSmoke, System.Drawing.Color.CornflowerBlue)
        Me.pnl_Main.BorderColor = System.Drawing.Color.Black
        Me.pnl_Main.Controls.Add(Me.rtbx_Main)
        Me.pnl_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_Main.Location = New System.Drawing.Point(0, 0)
        Me.pnl_Main.Name = "pnl_Main"
        Me.pnl_Main.Size = New System.Drawing.Size(692, 670)
        Me.pnl_Main.TabIndex = 0
        '
        'AboutForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(692, 670)
        Me.Controls.Add(Me.pnl_Main)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AboutForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About ZooRisk"
        CType(Me.pnl_Main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_Main.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
