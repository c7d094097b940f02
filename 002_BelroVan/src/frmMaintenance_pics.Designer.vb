<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaintenance_pics
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pbWorkOrder_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbWorkOrder_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbPreMaint_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbPreMaint_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbWarranty_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbWarranty_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbReports_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbReports_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbClose_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbClose_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbHelp_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbHelp_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbSetup_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbSetup_C As System.Windows.Forms.PictureBox
    Friend WithEvents Setup As System.Windows.Forms.GroupBox
    Friend WithEvents pbSetupMaintenance_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbSetupWarranty_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbSetupWarranty_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbSetupAssign_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbSetupAssign_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbSetupMaintenance_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbWorkOrderAnal_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbWorkOrderAnal_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbPreventiveAnal_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbPreventiveAnal_G As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMaintenance_pics))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pbClose_B = New System.Windows.Forms.PictureBox()
        Me.pbClose_C = New System.Windows.Forms.PictureBox()
        Me.pbHelp_B = New System.Windows.Forms.PictureBox()
        Me.pbHelp_C = New System.Windows.Forms.PictureBox()
        Me.pbSetup_B = New System.Windows.Forms.PictureBox()
        Me.pbSetup_C = New System.Windows.Forms.PictureBox()
        Me.pbReports_B = New System.Windows.Forms.PictureBox()
        Me.pbReports_C = New System.Windows.Forms.PictureBox()
        Me.pbWarranty_B = New System.Windows.Forms.PictureBox()
        Me.pbWarranty_C = New System.Windows.Forms.PictureBox()
        Me.pbPreMaint_B = New System.Windows.Forms.PictureBox()
        Me.pbPreMaint_C = New System.Windows.Forms.PictureBox()
        Me.pbWorkOrder_B = New System.Windows.Forms.PictureBox()
        Me.pbWorkOrder_C = New System.Windows.Forms.PictureBox()
        Me.Setup = New System.Windows.Forms.GroupBox()
        Me.pbPreventiveAnal_G = New System.Windows.Forms.PictureBox()
        Me.pbPreventiveAnal_B = New System.Windows.Forms.PictureBox()
        Me.pbWorkOrderAnal_G = New System.Windows.Forms.PictureBox()
        Me.pbWorkOrderAnal_B = New System.Windows.Forms.PictureBox()
        Me.pbSetupMaintenance_G = New System.Windows.Forms.PictureBox()
        Me.pbSetupAssign_G = New System.Windows.Forms.PictureBox()
        Me.pbSetupAssign_B = New System.Windows.Forms.PictureBox()
        Me.pbSetupWarranty_B = New System.Windows.Forms.PictureBox()
        Me.pbSetupWarranty_G = New System.Windows.Forms.PictureBox()
        Me.pbSetupMaintenance_B = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.Setup.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pbClose_B)
        Me.GroupBox1.Controls.Add(Me.pbClose_C)
        Me.GroupBox1.Controls.Add(Me.pbHelp_B)
        Me.GroupBox1.Controls.Add(Me.pbHelp_C)
        Me.GroupBox1.Controls.Add(Me.pbSetup_B)
        Me.GroupBox1.Controls.Add(Me.pbSetup_C)
        Me.GroupBox1.Controls.Add(Me.pbReports_B)
        Me.GroupBox1.Controls.Add(Me.pbReports_C)
        Me.GroupBox1.Controls.Add(Me.pbWarranty_B)
        Me.GroupBox1.Controls.Add(Me.pbWarranty_C)
        Me.GroupBox1.Controls.Add(Me.pbPreMaint_B)
        Me.GroupBox1.Controls.Add(Me.pbPreMaint_C)
        Me.GroupBox1.Controls.Add(Me.pbWorkOrder_B)
        Me.GroupBox1.Controls.Add(Me.pbWorkOrder_C)
        Me.GroupBox1.Location = New System.Drawing.Point(48, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(448, 395)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'pbClose_B
        '
        Me.pbClose_B.BackColor = System.Drawing.Color.Transparent
        Me.pbClose_B.Image = CType(resources.GetObject("pbClose_B.Image"), System.Drawing.Image)
        Me.pbClose_B.Location = New System.Drawing.Point(338, 160)
        Me.pbClose_B.Name = "pbClose_B"
        Me.pbClose_B.Size = New System.Drawing.Size(85, 50)
        Me.pbClose_B.TabIndex = 25
        Me.pbClose_B.TabStop = False
        '
        'pbClose_C
        '
        Me.pbClose_C.BackColor = System.Drawing.Color.Transparent
        Me.pbClose_C.Image = CType(resources.GetObject("pbClose_C.Image"), System.Drawing.Image)
        Me.pbClose_C.Location = New System.Drawing.Point(244, 156)
        Me.pbClose_C.Name = "pbClose_C"
        Me.pbClose_C.Size = New System.Drawing.Size(85, 50)
        Me.pbClose_C.TabIndex = 24
        Me.pbClose_C.TabStop = False
        '
        'pbHelp_B
        '
        Me.pbHelp_B.BackColor = System.Drawing.Color.Transparent
        Me.pbHelp_B.Image = CType(resources.GetObject("pbHelp_B.Image"), System.Drawing.Image)
        Me.pbHelp_B.Location = New System.Drawing.Point(339, 90)
        Me.pbHelp_B.Name = "pbHelp_B"
        Me.pbHelp_B.Size = New System.Drawing.Size(85, 50)
        Me.pbHelp_B.TabIndex = 23
        Me.pbHelp_B.TabStop = False
        '
        'pbHelp_C
        '
        Me.pbHelp_C.BackColor = System.Drawing.Color.Transparent
        Me.pbHelp_C.Image = CType(resources.GetObject("pbHelp_C.Image"), System.Drawing.Image)
        Me.pbHelp_C.Location = New System.Drawing.Point(245, 89)
        Me.pbHelp_C.Name = "pbHelp_C"
        Me.pbHelp_C.Size = New System.Drawing.Size(85, 50)
        Me.pbHelp_C.TabIndex = 22
        Me.pbHelp_C.TabStop = False
        '
        'pbSetup_B
        '
        Me.pbSetup_B.BackColor = System.Drawing.Color.Transparent
        Me.pbSetup_B.Image = CType(resources.GetObject("pbSetup_B.Image"), System.Drawing.Image)
        Me.pbSetup_B.Location = New System.Drawing.Point(341, 27)
        Me.pbSetup_B.Name = "pbSetup_B"
        Me.pbSetup_B.Size = New System.Drawing.Size(85, 50)
        Me.pbSetup_B.TabIndex = 21
        Me.pbSetup_B.TabStop = False
        '
        'pbSetup_C
        '
        Me.pbSetup_C.BackColor = System.Drawing.Color.Transparent
        Me.pbSetup_C.Image = CType(resources.GetObject("pbSetup_C.Image"), System.Drawing.Image)
        Me.pbSetup_C.Location = New System.Drawing.Point(245, 27)
        Me.pbSetup_C.Name = "pbSetup_C"
        Me.pbSetup_C.Size = New System.Drawing.Size(85, 50)
        Me.pbSetup_C.TabIndex = 20
        Me.pbSetup_C.TabStop = False
        '
        'pbReports_B
        '
        Me.pbReports_B.BackColor = System.Drawing.Color.Transparent
        Me.pbReports_B.Image = CType(resources.GetObject("pbReports_B.Image"), System.Drawing.Image)
        Me.pbReports_B.Location = New System.Drawing.Point(110, 208)
        Me.pbReports_B.Name = "pbReports_B"
        Me.pbReports_B.Size = New System.Drawing.Size(85, 50)
        Me.pbReports_B.TabIndex = 7
        Me.pbReports_B.TabStop = False
        '
        'pbReports_C
        '
        Me.pbReports_C.BackColor = System.Drawing.Color.Transparent
        Me.pbReports_C.Image = CType(resources.GetObject("pbReports_C.Image"), System.Drawing.Image)
        Me.pbReports_C.Location = New System.Drawing.Point(14, 207)
        Me.pbReports_C.Name = "pbReports_C"
        Me.pbReports_C.Size = New System.Drawing.Size(85, 50)
        Me.pbReports_C.TabIndex = 6
        Me.pbReports_C.TabStop = False
        '
        'pbWarranty_B
        '
        Me.pbWarranty_B.BackColor = System.Drawing.Color.Transparent
        Me.pbWarranty_B.Image = CType(resources.GetObject("pbWarranty_B.Image"), System.Drawing.Image)
        Me.pbWarranty_B.Location = New System.Drawing.Point(110, 150)
        Me.pbWarranty_B.Name = "pbWarranty_B"
        Me.pbWarranty_B.Size = New System.Drawing.Size(85, 50)
        Me.pbWarranty_B.TabIndex = 5
        Me.pbWarranty_B.TabStop = False
        '
        'pbWarranty_C
        '
        Me.pbWarranty_C.BackColor = System.Drawing.Color.Transparent
        Me.pbWarranty_C.Image = CType(resources.GetObject("pbWarranty_C.Image"), System.Drawing.Image)
        Me.pbWarranty_C.Location = New System.Drawing.Point(14, 144)
        Me.pbWarranty_C.Name = "pbWarranty_C"
        Me.pbWarranty_C.Size = New System.Drawing.Size(85, 50)
        Me.pbWarranty_C.TabIndex = 4
        Me.pbWarranty_C.TabStop = False
        '
        'pbPreMaint_B
        '
        Me.pbPreMaint_B.BackColor = System.Drawing.Color.Transparent
        Me.pbPreMaint_B.Image = CType(resources.GetObject("pbPreMaint_B.Image"), System.Drawing.Image)
        Me.pbPreMaint_B.Location = New System.Drawing.Point(110, 90)
        Me.pbPreMaint_B.Name = "pbPreMaint_B"
        Me.pbPreMaint_B.Size = New System.Drawing.Size(85, 50)
        Me.pbPreMaint_B.TabIndex = 3
        Me.pbPreMaint_B.TabStop = False
        '
        'pbPreMaint_C
        '
        Me.pbPreMaint_C.BackColor = System.Drawing.Color.Transparent
        Me.pbPreMaint_C.Image = CType(resources.GetObject("pbPreMaint_C.Image"), System.Drawing.Image)
        Me.pbPreMaint_C.Location = New System.Drawing.Point(14, 86)
        Me.pbPreMaint_C.Name = "pbPreMaint_C"
        Me.pbPreMaint_C.Size = New System.Drawing.Size(85, 50)
        Me.pbPreMaint_C.TabIndex = 2
        Me.pbPreMaint_C.TabStop = False
        '
        'pbWorkOrder_B
        '
        Me.pbWorkOrder_B.BackColor = System.Drawing.Color.Transparent
        Me.pbWorkOrder_B.Image = CType(resources.GetObject("pbWorkOrder_B.Image"), System.Drawing.Image)
        Me.pbWorkOrder_B.Location = New System.Drawing.Point(110, 29)
        Me.pbWorkOrder_B.Name = "pbWorkOrder_B"
        Me.pbWorkOrder_B.Size = New System.Drawing.Size(85, 50)
        Me.pbWorkOrder_B.TabIndex = 1
        Me.pbWorkOrder_B.TabStop = False
        '
        'pbWorkOrder_C
        '
        Me.pbWorkOrder_C.BackColor = System.Drawing.Color.Transparent
        Me.pbWorkOrder_C.Image = CType(resources.GetObject("pbWorkOrder_C.Image"), System.Drawing.Image)
        Me.pbWorkOrder_C.Location = New System.Drawing.Point(14, 30)
        Me.pbWorkOrder_C.Name = "pbWorkOrder_C"
        Me.pbWorkOrder_C.Size = New System.Drawing.Size(85, 50)
        Me.pbWorkOrder_C.TabIndex = 0
        Me.pbWorkOrder_C.TabStop = False
        '
        'Setup
        '
        Me.Setup.Controls.Add(Me.pbPreventiveAnal_G)
        Me.Setup.Controls.Add(Me.pbPreventiveAnal_B)
        Me.Setup.Controls.Add(Me.pbWorkOrderAnal_G)
        Me.Setup.Controls.Add(Me.pbWorkOrderAnal_B)
        Me.Setup.Controls.Add(Me.pbSetupMaintenance_G)
        Me.Setup.Controls.Add(Me.pbSetupAssign_G)
        Me.Setup.Controls.Add(Me.pbSetupAssign_B)
        Me.Setup.Controls.Add(Me.pbSetupWarranty_B)
        Me.Setup.Controls.Add(Me.pbSetupWarranty_G)
        Me.Setup.Controls.Add(Me.pbSetupMaintenance_B)
        Me.Setup.Location = New System.Drawing.Point(526, 34)
        Me.Setup.Name = "Setup"
        Me.Setup.Size = New System.Drawing.Size(300, 401)
        Me.Setup.TabIndex = 1
        Me.Setup.TabStop = False
        Me.Setup.Text = "Setup"
        '
        'pbPreventiveAnal_G
        '
        Me.pbPreventiveAnal_G.Image = CType(resources.GetObject("pbPreventiveAnal_G.Image"), System.Drawing.Image)
        Me.pbPreventiveAnal_G.Location = New System.Drawing.Point(24, 273)
        Me.pbPreventiveAnal_G.Name = "pbPreventiveAnal_G"
        Me.pbPreventiveAnal_G.Size = New System.Drawing.Size(199, 25)
        Me.pbPreventiveAnal_G.TabIndex = 9
        Me.pbPreventiveAnal_G.TabStop = False
        '
        'pbPreventiveAnal_B
        '
        Me.pbPreventiveAnal_B.Image = CType(resources.GetObject("pbPreventiveAnal_B.Image"), System.Drawing.Image)
        Me.pbPreventiveAnal_B.Location = New System.Drawing.Point(23, 239)
        Me.pbPreventiveAnal_B.Name = "pbPreventiveAnal_B"
        Me.pbPreventiveAnal_B.Size = New System.Drawing.Size(199, 25)
        Me.pbPreventiveAnal_B.TabIndex = 8
        Me.pbPreventiveAnal_B.TabStop = False
        '
        'pbWorkOrderAnal_G
        '
        Me.pbWorkOrderAnal_G.Image = CType(resources.GetObject("pbWorkOrderAnal_G.Image"), System.Drawing.Image)
        Me.pbWorkOrderAnal_G.Location = New System.Drawing.Point(56, 347)
        Me.pbWorkOrderAnal_G.Name = "pbWorkOrderAnal_G"
        Me.pbWorkOrderAnal_G.Size = New System.Drawing.Size(140, 25)
        Me.pbWorkOrderAnal_G.TabIndex = 7
        Me.pbWorkOrderAnal_G.TabStop = False
        '
        'pbWorkOrderAnal_B
        '
        Me.pbWorkOrderAnal_B.Image = CType(resources.GetObject("pbWorkOrderAnal_B.Image"), System.Drawing.Image)
        Me.pbWorkOrderAnal_B.Location = New System.Drawing.Point(29, 301)
        Me.pbWorkOrderAnal_B.Name = "pbWorkOrderAnal_B"
        Me.pbWorkOrderAnal_B.Size = New System.Drawing.Size(140, 25)
        Me.pbWorkOrderAnal_B.TabIndex = 6
        Me.pbWorkOrderAnal_B.TabStop = False
        '
        'pbSetupMaintenance_G
        '
        Me.pbSetupMaintenance_G.BackColor = System.Drawing.Color.Transparent
        Me.pbSetupMaintenance_G.Image = CType(resources.GetObject("pbSetupMaintenance_G.Image"), System.Drawing.Image)
        Me.pbSetupMaintenance_G.Location = New System.Drawing.Point(22, 70)
        Me.pbSetupMaintenance_G.Name = "pbSetupMaintenance_G"
        Me.pbSetupMaintenance_G.Size = New System.Drawing.Size(140, 25)
        Me.pbSetupMaintenance_G.TabIndex = 5
        Me.pbSetupMaintenance_G.TabStop = False
        '
        'pbSetupAssign_G
        '
        Me.pbSetupAssign_G.BackColor = System.Drawing.Color.Transparent
        Me.pbSetupAssign_G.Image = CType(resources.GetObject("pbSetupAssign_G.Image"), System.Drawing.Image)
        Me.pbSetupAssign_G.Location = New System.Drawing.Point(22, 140)
        Me.pbSetupAssign_G.Name = "pbSetupAssign_G"
        Me.pbSetupAssign_G.Size = New System.Drawing.Size(140, 25)
        Me.pbSetupAssign_G.TabIndex = 4
        Me.pbSetupAssign_G.TabStop = False
        '
        'pbSetupAssign_B
        '
        Me.pbSetupAssign_B.BackColor = System.Drawing.Color.Transparent
        Me.pbSetupAssign_B.Image = CType(resources.GetObject("pbSetupAssign_B.Image"), System.Drawing.Image)
        Me.pbSetupAssign_B.Location = New System.Drawing.Point(22, 105)
        Me.pbSetupAssign_B.Name = "pbSetupAssign_B"
        Me.pbSetupAssign_B.Size = New System.Drawing.Size(140, 25)
        Me.pbSetupAssign_B.TabIndex = 3
        Me.pbSetupAssign_B.TabStop = False
        '
        'pbSetupWarranty_B
        '
        Me.pbSetupWarranty_B.BackColor = System.Drawing.Color.Transparent
        Me.pbSetupWarranty_B.Image = CType(resources.GetObject("pbSetupWarranty_B.Image"), System.Drawing.Image)
        Me.pbSetupWarranty_B.Location = New System.Drawing.Point(22, 175)
        Me.pbSetupWarranty_B.Name = "pbSetupWarranty_B"
        Me.pbSetupWarranty_B.Size = New System.Drawing.Size(140, 25)
        Me.pbSetupWarranty_B.TabIndex = 2
        Me.pbSetupWarranty_B.TabStop = False
        '
        'pbSetupWarranty_G
        '
        Me.pbSetupWarranty_G.BackColor = System.Drawing.Color.Transparent
        Me.pbSetupWarranty_G.Image = CType(resources.GetObject("pbSetupWarranty_G.Image"), System.Drawing.Image)
        Me.pbSetupWarranty_G.Location = New System.Drawing.Point(22, 210)
        Me.pbSetupWarranty_G.Name = "pbSetupWarranty_G"
        Me.pbSetupWarranty_G.Size = New System.Drawing.Size(140, 25)
        Me.pbSetupWarranty_G.TabIndex = 1
        Me.pbSetupWarranty_G.TabStop = False
        '
        'pbSetupMaintenance_B
        '
        Me.pbSetupMaintenance_B.BackColor = System.Drawing.Color.Transparent
        Me.pbSetupMaintenance_B.Image = CType(resources.GetObject("pbSetupMaintenance_B.Image"), System.Drawing.Image)
        Me.pbSetupMaintenance_B.Location = New System.Drawing.Point(22, 35)
        Me.pbSetupMaintenance_B.Name = "pbSetupMaintenance_B"
        Me.pbSetupMaintenance_B.Size = New System.Drawing.Size(140, 25)
        Me.pbSetupMaintenance_B.TabIndex = 0
        Me.pbSetupMaintenance_B.TabStop = False
        '
        'frmMaintenance_pics
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1074, 671)
        Me.Controls.Add(Me.Setup)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmMaintenance_pics"
        Me.Text = "frmMaintenance_pics"
        Me.GroupBox1.ResumeLayout(False)
        Me.Setup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
