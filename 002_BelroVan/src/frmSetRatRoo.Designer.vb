<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetRatRoo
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

    Friend WithEvents lblSeason As System.Windows.Forms.Label
    Friend WithEvents cboSeason As System.Windows.Forms.ComboBox
    Friend WithEvents lblRoomType As System.Windows.Forms.Label
    Friend WithEvents cboRoomType As System.Windows.Forms.ComboBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnOffset As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblSeason = New System.Windows.Forms.Label()
        Me.cboSeason = New System.Windows.Forms.ComboBox()
        Me.lblRoomType = New System.Windows.Forms.Label()
        Me.cboRoomType = New System.Windows.Forms.ComboBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnOffset = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.SuspendLayout()
        '
        'lblSeason
        '
        Me.lblSeason.Location = New System.Drawing.Point(8, 12)
        Me.lblSeason.Name = "lblSeason"
        Me.lblSeason.Size = New System.Drawing.Size(70, 20)
        Me.lblSeason.Text = "Season"
        '
        'cboSeason
        '
        Me.cboSeason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeason.Location = New System.Drawing.Point(80, 10)
        Me.cboSeason.Name = "cboSeason"
        Me.cboSeason.Size = New System.Drawing.Size(220, 22)
        Me.cboSeason.TabIndex = 1
        '
        'lblRoomType
        '
        Me.lblRoomType.Location = New System.Drawing.Point(310, 12)
        Me.lblRoomType.Name = "lblRoomType"
        Me.lblRoomType.Size = New System.Drawing.Size(90, 20)
        Me.lblRoomType.Text = "Room Type"
        '
        'cboRoomType
        '
        Me.cboRoomType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRoomType.Location = New System.Drawing.Point(400, 10)
        Me.cboRoomType.Name = "cboRoomType"
        Me.cboRoomType.Size = New System.Drawing.Size(150, 22)
        Me.cboRoomType.TabIndex = 3
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnSave.FlatAppearance.BorderSize = 0
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(560, 10)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 22)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnOffset
        '
        Me.btnOffset.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnOffset.FlatAppearance.BorderSize = 0
        Me.btnOffset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOffset.ForeColor = System.Drawing.Color.White
        Me.btnOffset.Location = New System.Drawing.Point(668, 10)
        Me.btnOffset.Name = "btnOffset"
        Me.btnOffset.Size = New System.Drawing.Size(120, 22)
        Me.btnOffset.TabIndex = 5
        Me.btnOffset.Text = "Tier Offset"
        Me.btnOffset.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(8, 44)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(700, 330)
        Me.GroupBox3.Text = "Rates by number of persons"
        '
        'frmSetRatRoo
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnOffset)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.cboRoomType)
        Me.Controls.Add(Me.lblRoomType)
        Me.Controls.Add(Me.cboSeason)
        Me.Controls.Add(Me.lblSeason)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmSetRatRoo"
        Me.Text = "Room Rates"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
