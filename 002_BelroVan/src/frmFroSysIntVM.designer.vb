<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroSysIntVM
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCurFile As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents lblPacket As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents lvFile As System.Windows.Forms.ListView
    Friend WithEvents pbReload As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tmrShowLog As System.Windows.Forms.Timer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFroSysIntVM))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblCurFile = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblPacket = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lvFile = New System.Windows.Forms.ListView()
        Me.pbReload = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tmrShowLog = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(90, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(248, 20)
        Me.Label1.TabIndex = 147
        Me.Label1.Text = "Log File Directory:"
        '
        'lblCurFile
        '
        Me.lblCurFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCurFile.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurFile.Location = New System.Drawing.Point(90, 84)
        Me.lblCurFile.Name = "lblCurFile"
        Me.lblCurFile.Size = New System.Drawing.Size(744, 24)
        Me.lblCurFile.TabIndex = 146
        Me.lblCurFile.Text = "Directory is not setup yet!"
        Me.lblCurFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(86, 548)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(747, 18)
        Me.Label31.TabIndex = 143
        Me.Label31.Text = "         1         2         3         4         5         6         7         8         9        " & _
    "10"
        '
        'lblPacket
        '
        Me.lblPacket.BackColor = System.Drawing.Color.White
        Me.lblPacket.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPacket.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPacket.Location = New System.Drawing.Point(86, 584)
        Me.lblPacket.Name = "lblPacket"
        Me.lblPacket.Size = New System.Drawing.Size(748, 18)
        Me.lblPacket.TabIndex = 144
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(86, 564)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(747, 18)
        Me.Label26.TabIndex = 142
        Me.Label26.Text = "12345678901234567890123456789012345678901234567890123456789012345678901234567890" & _
    "12345678901234567890"
        '
        'lvFile
        '
        Me.lvFile.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvFile.Location = New System.Drawing.Point(90, 112)
        Me.lvFile.Name = "lvFile"
        Me.lvFile.Size = New System.Drawing.Size(744, 424)
        Me.lvFile.Sorting = System.Windows.Forms.SortOrder.Descending
        Me.lvFile.TabIndex = 145
        Me.lvFile.View = System.Windows.Forms.View.Details
        '
        'pbReload
        '
        Me.pbReload.BackColor = System.Drawing.Color.Transparent
        Me.pbReload.Image = CType(resources.GetObject("pbReload.Image"), System.Drawing.Image)
        Me.pbReload.Location = New System.Drawing.Point(758, 52)
        Me.pbReload.Name = "pbReload"
        Me.pbReload.Size = New System.Drawing.Size(76, 32)
        Me.pbReload.TabIndex = 148
        Me.pbReload.TabStop = False
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(6, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(908, 28)
        Me.Label10.TabIndex = 231
        Me.Label10.Text = "Voice Mail"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrShowLog
        '
        Me.tmrShowLog.Interval = 1
        '
        'frmFroSysIntVM
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(920, 616)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.lblPacket)
        Me.Controls.Add(Me.lvFile)
        Me.Controls.Add(Me.lblCurFile)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.pbReload)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmFroSysIntVM"
        Me.Text = "frmFroSysIntVM"
        Me.ResumeLayout(False)

    End Sub
End Class
