<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroSysIntMonCR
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

    Friend WithEvents pbReload As System.Windows.Forms.PictureBox
    Friend WithEvents pbClose As System.Windows.Forms.PictureBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents lvFile As System.Windows.Forms.ListView
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents lblCurFile As System.Windows.Forms.Label
    Friend WithEvents lblPacket As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lvRec As System.Windows.Forms.ListView
    Friend WithEvents g1 As C1.Win.C1FlexGrid.C1FlexGrid

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroSysIntMonCR))
        Me.pbReload = New System.Windows.Forms.PictureBox()
        Me.pbClose = New System.Windows.Forms.PictureBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lvFile = New System.Windows.Forms.ListView()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblCurFile = New System.Windows.Forms.Label()
        Me.lblPacket = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.g1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lvRec = New System.Windows.Forms.ListView()
        CType(Me.pbReload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.g1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbReload
        '
        Me.pbReload.BackColor = System.Drawing.Color.Transparent
        Me.pbReload.Image = CType(resources.GetObject("pbReload.Image"), System.Drawing.Image)
        Me.pbReload.Location = New System.Drawing.Point(624, 584)
        Me.pbReload.Name = "pbReload"
        Me.pbReload.Size = New System.Drawing.Size(76, 32)
        Me.pbReload.TabIndex = 153
        Me.pbReload.TabStop = False
        '
        'pbClose
        '
        Me.pbClose.BackColor = System.Drawing.Color.Transparent
        Me.pbClose.Image = CType(resources.GetObject("pbClose.Image"), System.Drawing.Image)
        Me.pbClose.Location = New System.Drawing.Point(712, 584)
        Me.pbClose.Name = "pbClose"
        Me.pbClose.Size = New System.Drawing.Size(76, 32)
        Me.pbClose.TabIndex = 152
        Me.pbClose.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(18, 16)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(793, 560)
        Me.TabControl1.TabIndex = 154
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.lvFile)
        Me.TabPage1.Controls.Add(Me.Label31)
        Me.TabPage1.Controls.Add(Me.lblCurFile)
        Me.TabPage1.Controls.Add(Me.lblPacket)
        Me.TabPage1.Controls.Add(Me.Label26)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(785, 533)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Log File"
        '
        'lvFile
        '
        Me.lvFile.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvFile.FullRowSelect = True
        Me.lvFile.Location = New System.Drawing.Point(21, 44)
        Me.lvFile.Name = "lvFile"
        Me.lvFile.Size = New System.Drawing.Size(744, 412)
        Me.lvFile.TabIndex = 145
        Me.lvFile.UseCompatibleStateImageBehavior = False
        Me.lvFile.View = System.Windows.Forms.View.Details
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label31.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(19, 468)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(747, 18)
        Me.Label31.TabIndex = 143
        Me.Label31.Text = "         1         2         3         4         5         6         7         8         9    " & _
    "    10"
        '
        'lblCurFile
        '
        Me.lblCurFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblCurFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCurFile.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.lblCurFile.Location = New System.Drawing.Point(21, 20)
        Me.lblCurFile.Name = "lblCurFile"
        Me.lblCurFile.Size = New System.Drawing.Size(744, 24)
        Me.lblCurFile.TabIndex = 146
        Me.lblCurFile.Text = "Directory is not setup yet!"
        Me.lblCurFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPacket
        '
        Me.lblPacket.BackColor = System.Drawing.Color.White
        Me.lblPacket.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPacket.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPacket.Location = New System.Drawing.Point(18, 500)
        Me.lblPacket.Name = "lblPacket"
        Me.lblPacket.Size = New System.Drawing.Size(748, 18)
        Me.lblPacket.TabIndex = 144
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label26.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(19, 484)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(747, 18)
        Me.Label26.TabIndex = 142
        Me.Label26.Text = "1234567890123456789012345678901234567890123456789012345678901234567890123456789012" & _
    "345678901234567890"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.TabPage2.Controls.Add(Me.g1)
        Me.TabPage2.Controls.Add(Me.lvRec)
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(785, 533)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Details"
        Me.TabPage2.Visible = False
        '
        'g1
        '
        Me.g1.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.g1.ColumnInfo = "3,2,0,0,0,105,Columns:"
        Me.g1.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.g1.Location = New System.Drawing.Point(74, 156)
        Me.g1.Name = "g1"
        Me.g1.Rows.Count = 46
        Me.g1.Rows.DefaultSize = 21
        Me.g1.Size = New System.Drawing.Size(637, 364)
        Me.g1.StyleInfo = resources.GetString("g1.StyleInfo")
        Me.g1.TabIndex = 152
        '
        'lvRec
        '
        Me.lvRec.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvRec.FullRowSelect = True
        Me.lvRec.Location = New System.Drawing.Point(8, 4)
        Me.lvRec.Name = "lvRec"
        Me.lvRec.Size = New System.Drawing.Size(768, 136)
        Me.lvRec.TabIndex = 150
        Me.lvRec.UseCompatibleStateImageBehavior = False
        Me.lvRec.View = System.Windows.Forms.View.Details
        '
        'frmFroSysIntMonCR
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(828, 620)
        Me.Controls.Add(Me.pbReload)
        Me.Controls.Add(Me.pbClose)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmFroSysIntMonCR"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Display Log File"
        CType(Me.pbReload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.g1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
