<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroResAirport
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroResAirport))
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.pbSave = New System.Windows.Forms.PictureBox()
        Me.txtGuestName = New System.Windows.Forms.TextBox()
        Me.txtConfID = New System.Windows.Forms.TextBox()
        Me.txtAirport_pu = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAirline_pu = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFlight_pu = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtFlight_do = New System.Windows.Forms.TextBox()
        Me.txtAirline_do = New System.Windows.Forms.TextBox()
        Me.txtAirport_do = New System.Windows.Forms.TextBox()
        Me.txtDate_do = New System.Windows.Forms.TextBox()
        Me.txtDate_pu = New System.Windows.Forms.TextBox()
        Me.txtTime_pu = New System.Windows.Forms.MaskedTextBox()
        Me.txtTime_do = New System.Windows.Forms.MaskedTextBox()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbCancel
        '
        Me.pbCancel.BackColor = System.Drawing.Color.Transparent
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbCancel.Location = New System.Drawing.Point(472, 160)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(93, 46)
        Me.pbCancel.TabIndex = 142
        Me.pbCancel.TabStop = False
        '
        'pbSave
        '
        Me.pbSave.BackColor = System.Drawing.Color.Transparent
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbSave.Location = New System.Drawing.Point(352, 160)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(93, 46)
        Me.pbSave.TabIndex = 141
        Me.pbSave.TabStop = False
        '
        'txtGuestName
        '
        Me.txtGuestName.Enabled = False
        Me.txtGuestName.Location = New System.Drawing.Point(88, 11)
        Me.txtGuestName.Name = "txtGuestName"
        Me.txtGuestName.Size = New System.Drawing.Size(216, 22)
        Me.txtGuestName.TabIndex = 143
        '
        'txtConfID
        '
        Me.txtConfID.Enabled = False
        Me.txtConfID.Location = New System.Drawing.Point(312, 11)
        Me.txtConfID.Name = "txtConfID"
        Me.txtConfID.Size = New System.Drawing.Size(160, 22)
        Me.txtConfID.TabIndex = 144
        '
        'txtAirport_pu
        '
        Me.txtAirport_pu.AcceptsReturn = True
        Me.txtAirport_pu.AcceptsTab = True
        Me.txtAirport_pu.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAirport_pu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAirport_pu.Location = New System.Drawing.Point(88, 70)
        Me.txtAirport_pu.MaxLength = 10
        Me.txtAirport_pu.Name = "txtAirport_pu"
        Me.txtAirport_pu.Size = New System.Drawing.Size(88, 22)
        Me.txtAirport_pu.TabIndex = 145
        Me.txtAirport_pu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(88, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 146
        Me.Label1.Text = "Airport"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(176, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 16)
        Me.Label2.TabIndex = 148
        Me.Label2.Text = "AirLine"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAirline_pu
        '
        Me.txtAirline_pu.AcceptsReturn = True
        Me.txtAirline_pu.AcceptsTab = True
        Me.txtAirline_pu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAirline_pu.Location = New System.Drawing.Point(176, 70)
        Me.txtAirline_pu.MaxLength = 15
        Me.txtAirline_pu.Name = "txtAirline_pu"
        Me.txtAirline_pu.Size = New System.Drawing.Size(136, 22)
        Me.txtAirline_pu.TabIndex = 147
        Me.txtAirline_pu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(312, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 150
        Me.Label3.Text = "Flight #"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFlight_pu
        '
        Me.txtFlight_pu.AcceptsReturn = True
        Me.txtFlight_pu.AcceptsTab = True
        Me.txtFlight_pu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFlight_pu.Location = New System.Drawing.Point(312, 70)
        Me.txtFlight_pu.MaxLength = 6
        Me.txtFlight_pu.Name = "txtFlight_pu"
        Me.txtFlight_pu.Size = New System.Drawing.Size(72, 22)
        Me.txtFlight_pu.TabIndex = 149
        Me.txtFlight_pu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(384, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 152
        Me.Label4.Text = "Date"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(464, 54)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 16)
        Me.Label5.TabIndex = 154
        Me.Label5.Text = "Time"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(9, 71)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 24)
        Me.Label6.TabIndex = 173
        Me.Label6.Text = "Pick Up"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 110)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 24)
        Me.Label7.TabIndex = 166
        Me.Label7.Text = "Drop Off"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFlight_do
        '
        Me.txtFlight_do.AcceptsReturn = True
        Me.txtFlight_do.AcceptsTab = True
        Me.txtFlight_do.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFlight_do.Location = New System.Drawing.Point(312, 110)
        Me.txtFlight_do.MaxLength = 6
        Me.txtFlight_do.Name = "txtFlight_do"
        Me.txtFlight_do.Size = New System.Drawing.Size(72, 22)
        Me.txtFlight_do.TabIndex = 160
        Me.txtFlight_do.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAirline_do
        '
        Me.txtAirline_do.AcceptsReturn = True
        Me.txtAirline_do.AcceptsTab = True
        Me.txtAirline_do.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAirline_do.Location = New System.Drawing.Point(176, 110)
        Me.txtAirline_do.MaxLength = 15
        Me.txtAirline_do.Name = "txtAirline_do"
        Me.txtAirline_do.Size = New System.Drawing.Size(136, 22)
        Me.txtAirline_do.TabIndex = 158
        Me.txtAirline_do.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAirport_do
        '
        Me.txtAirport_do.AcceptsReturn = True
        Me.txtAirport_do.AcceptsTab = True
        Me.txtAirport_do.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAirport_do.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAirport_do.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAirport_do.Location = New System.Drawing.Point(88, 110)
        Me.txtAirport_do.MaxLength = 10
        Me.txtAirport_do.Name = "txtAirport_do"
        Me.txtAirport_do.Size = New System.Drawing.Size(88, 22)
        Me.txtAirport_do.TabIndex = 156
        Me.txtAirport_do.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDate_do
        '
        Me.txtDate_do.AcceptsReturn = True
        Me.txtDate_do.AcceptsTab = True
        Me.txtDate_do.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDate_do.Location = New System.Drawing.Point(384, 110)
        Me.txtDate_do.MaxLength = 10
        Me.txtDate_do.Name = "txtDate_do"
        Me.txtDate_do.Size = New System.Drawing.Size(80, 22)
        Me.txtDate_do.TabIndex = 170
        Me.txtDate_do.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDate_pu
        '
        Me.txtDate_pu.AcceptsReturn = True
        Me.txtDate_pu.AcceptsTab = True
        Me.txtDate_pu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDate_pu.Location = New System.Drawing.Point(384, 70)
        Me.txtDate_pu.MaxLength = 10
        Me.txtDate_pu.Name = "txtDate_pu"
        Me.txtDate_pu.Size = New System.Drawing.Size(80, 22)
        Me.txtDate_pu.TabIndex = 150
        Me.txtDate_pu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTime_pu
        '
        Me.txtTime_pu.AllowPromptAsInput = False
        Me.txtTime_pu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTime_pu.Location = New System.Drawing.Point(465, 70)
        Me.txtTime_pu.Name = "txtTime_pu"
        Me.txtTime_pu.Size = New System.Drawing.Size(100, 22)
        Me.txtTime_pu.TabIndex = 151
        '
        'txtTime_do
        '
        Me.txtTime_do.AllowPromptAsInput = False
        Me.txtTime_do.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTime_do.Location = New System.Drawing.Point(465, 110)
        Me.txtTime_do.Name = "txtTime_do"
        Me.txtTime_do.Size = New System.Drawing.Size(100, 22)
        Me.txtTime_do.TabIndex = 175
        '
        'frmFroResAirport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(578, 230)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtTime_do)
        Me.Controls.Add(Me.txtTime_pu)
        Me.Controls.Add(Me.txtDate_do)
        Me.Controls.Add(Me.txtDate_pu)
        Me.Controls.Add(Me.txtFlight_do)
        Me.Controls.Add(Me.txtAirline_do)
        Me.Controls.Add(Me.txtAirport_do)
        Me.Controls.Add(Me.txtFlight_pu)
        Me.Controls.Add(Me.txtAirline_pu)
        Me.Controls.Add(Me.txtAirport_pu)
        Me.Controls.Add(Me.txtConfID)
        Me.Controls.Add(Me.txtGuestName)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pbCancel)
        Me.Controls.Add(Me.pbSave)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MinimizeBox = False
        Me.Name = "frmFroResAirport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Airport Schedule"
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents pbSave As System.Windows.Forms.PictureBox
    Friend WithEvents txtGuestName As System.Windows.Forms.TextBox
    Friend WithEvents txtConfID As System.Windows.Forms.TextBox
    Friend WithEvents txtAirport_pu As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAirline_pu As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFlight_pu As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtFlight_do As System.Windows.Forms.TextBox
    Friend WithEvents txtAirline_do As System.Windows.Forms.TextBox
    Friend WithEvents txtAirport_do As System.Windows.Forms.TextBox
    Friend WithEvents txtDate_do As System.Windows.Forms.TextBox
    Friend WithEvents txtDate_pu As System.Windows.Forms.TextBox
    Friend WithEvents txtTime_pu As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtTime_do As System.Windows.Forms.MaskedTextBox
End Class
