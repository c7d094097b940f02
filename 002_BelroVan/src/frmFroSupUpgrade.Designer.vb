<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroSupUpgrade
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

    Friend WithEvents grpSpecialRequest As GroupBox
    Friend WithEvents Label4 As Label
    Friend WithEvents cboVersion As System.Windows.Forms.ComboBox
    Friend WithEvents pbCancel As PictureBox
    Friend WithEvents pbProcess As PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFroSupUpgrade))
        Me.grpSpecialRequest = New System.Windows.Forms.GroupBox()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.pbProcess = New System.Windows.Forms.PictureBox()
        Me.cboVersion = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.grpSpecialRequest.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSpecialRequest
        '
        Me.grpSpecialRequest.Controls.Add(Me.pbCancel)
        Me.grpSpecialRequest.Controls.Add(Me.pbProcess)
        Me.grpSpecialRequest.Controls.Add(Me.cboVersion)
        Me.grpSpecialRequest.Controls.Add(Me.Label4)
        Me.grpSpecialRequest.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSpecialRequest.Location = New System.Drawing.Point(16, 16)
        Me.grpSpecialRequest.Name = "grpSpecialRequest"
        Me.grpSpecialRequest.Size = New System.Drawing.Size(443, 295)
        Me.grpSpecialRequest.TabIndex = 1
        Me.grpSpecialRequest.TabStop = False
        Me.grpSpecialRequest.Text = "UPGRADE"
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(280, 192)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 128
        Me.pbCancel.TabStop = False
        '
        'pbProcess
        '
        Me.pbProcess.Image = CType(resources.GetObject("pbProcess.Image"), System.Drawing.Image)
        Me.pbProcess.Location = New System.Drawing.Point(56, 192)
        Me.pbProcess.Name = "pbProcess"
        Me.pbProcess.Size = New System.Drawing.Size(90, 45)
        Me.pbProcess.TabIndex = 48
        Me.pbProcess.TabStop = False
        '
        'cboVersion
        '
        Me.cboVersion.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboVersion.Location = New System.Drawing.Point(128, 112)
        Me.cboVersion.Name = "cboVersion"
        Me.cboVersion.Size = New System.Drawing.Size(176, 22)
        Me.cboVersion.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(128, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(176, 24)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "TO VERSION"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmFroSupUpgrade
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(472, 328)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpSpecialRequest)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroSupUpgrade"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmFroSupUpgrade"
        Me.grpSpecialRequest.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
