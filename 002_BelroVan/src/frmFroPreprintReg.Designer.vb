Partial Class frmFroPreprintReg
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtResArrival1 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents pbArrivalStart As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents cboSelect As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents cboGroup As System.Windows.Forms.ComboBox
    Friend WithEvents lblGroup As System.Windows.Forms.Label
    Friend WithEvents cboRoom As System.Windows.Forms.ComboBox
    Friend WithEvents lblRoom As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroPreprintReg))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblRoom = New System.Windows.Forms.Label()
        Me.cboRoom = New System.Windows.Forms.ComboBox()
        Me.lblGroup = New System.Windows.Forms.Label()
        Me.cboGroup = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboSelect = New System.Windows.Forms.ComboBox()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.pbArrivalStart = New System.Windows.Forms.PictureBox()
        Me.txtResArrival1 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblRoom)
        Me.GroupBox1.Controls.Add(Me.cboRoom)
        Me.GroupBox1.Controls.Add(Me.lblGroup)
        Me.GroupBox1.Controls.Add(Me.cboGroup)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboSelect)
        Me.GroupBox1.Controls.Add(Me.pbCancel)
        Me.GroupBox1.Controls.Add(Me.pbPrint)
        Me.GroupBox1.Controls.Add(Me.pbArrivalStart)
        Me.GroupBox1.Controls.Add(Me.txtResArrival1)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Cal1)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(424, 304)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Registration Cards"
        '
        'lblRoom
        '
        Me.lblRoom.Enabled = False
        Me.lblRoom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoom.Location = New System.Drawing.Point(16, 192)
        Me.lblRoom.Name = "lblRoom"
        Me.lblRoom.Size = New System.Drawing.Size(128, 16)
        Me.lblRoom.TabIndex = 133
        Me.lblRoom.Text = "Room#"
        Me.lblRoom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblRoom.Visible = False
        '
        'cboRoom
        '
        Me.cboRoom.Enabled = False
        Me.cboRoom.Location = New System.Drawing.Point(152, 192)
        Me.cboRoom.Name = "cboRoom"
        Me.cboRoom.Size = New System.Drawing.Size(160, 22)
        Me.cboRoom.TabIndex = 132
        Me.cboRoom.Visible = False
        '
        'lblGroup
        '
        Me.lblGroup.Enabled = False
        Me.lblGroup.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroup.Location = New System.Drawing.Point(16, 152)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(128, 16)
        Me.lblGroup.TabIndex = 131
        Me.lblGroup.Text = "Group"
        Me.lblGroup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblGroup.Visible = False
        '
        'cboGroup
        '
        Me.cboGroup.Enabled = False
        Me.cboGroup.Items.AddRange(New Object() {"ALL", "Individuals", "Groups Only"})
        Me.cboGroup.Location = New System.Drawing.Point(152, 152)
        Me.cboGroup.Name = "cboGroup"
        Me.cboGroup.Size = New System.Drawing.Size(160, 22)
        Me.cboGroup.TabIndex = 130
        Me.cboGroup.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 112)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 16)
        Me.Label1.TabIndex = 129
        Me.Label1.Text = "Selection"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboSelect
        '
        Me.cboSelect.Items.AddRange(New Object() {"ALL", "Individuals", "Groups Only", "Guest Room#"})
        Me.cboSelect.Location = New System.Drawing.Point(152, 112)
        Me.cboSelect.Name = "cboSelect"
        Me.cboSelect.Size = New System.Drawing.Size(160, 22)
        Me.cboSelect.TabIndex = 128
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(240, 240)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 127
        Me.pbCancel.TabStop = False
        '
        'pbPrint
        '
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(112, 240)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(90, 48)
        Me.pbPrint.TabIndex = 122
        Me.pbPrint.TabStop = False
        '
        'pbArrivalStart
        '
        Me.pbArrivalStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbArrivalStart.Location = New System.Drawing.Point(248, 64)
        Me.pbArrivalStart.Name = "pbArrivalStart"
        Me.pbArrivalStart.Size = New System.Drawing.Size(25, 24)
        Me.pbArrivalStart.TabIndex = 121
        Me.pbArrivalStart.TabStop = False
        '
        'txtResArrival1
        '
        Me.txtResArrival1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResArrival1.Location = New System.Drawing.Point(152, 64)
        Me.txtResArrival1.Name = "txtResArrival1"
        Me.txtResArrival1.Size = New System.Drawing.Size(96, 22)
        Me.txtResArrival1.TabIndex = 4
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(16, 64)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(128, 16)
        Me.Label24.TabIndex = 3
        Me.Label24.Text = "Arrival Date"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Location = New System.Drawing.Point(328, 80)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 126
        Me.Cal1.Visible = False
        '
        'frmFroPreprintReg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(440, 312)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroPreprintReg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
