Partial Class frmTWGrpUpload
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents pbArrivalStart As System.Windows.Forms.PictureBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents pbOK As System.Windows.Forms.PictureBox
    Friend WithEvents txtEndDate As System.Windows.Forms.TextBox
    Friend WithEvents btnReSync As System.Windows.Forms.Button
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents btnStep1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnStep2 As System.Windows.Forms.Button
    Friend WithEvents btnStep3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDateTo As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDateFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Cal2 As System.Windows.Forms.MonthCalendar
    Friend WithEvents cboGroups As System.Windows.Forms.ComboBox
    Friend WithEvents pbArrivalEndDate As System.Windows.Forms.PictureBox
    Friend WithEvents pbArrivalStartDate As System.Windows.Forms.PictureBox
    Friend WithEvents cboSearch As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTWGrpUpload))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cboGroups = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pbArrivalStartDate = New System.Windows.Forms.PictureBox()
        Me.txtDateFrom = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDateTo = New System.Windows.Forms.TextBox()
        Me.pbArrivalEndDate = New System.Windows.Forms.PictureBox()
        Me.cboSearch = New System.Windows.Forms.ComboBox()
        Me.btnStep2 = New System.Windows.Forms.Button()
        Me.btnReSync = New System.Windows.Forms.Button()
        Me.btnStep3 = New System.Windows.Forms.Button()
        Me.btnStep1 = New System.Windows.Forms.Button()
        Me.Cal2 = New System.Windows.Forms.MonthCalendar()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pbOK = New System.Windows.Forms.PictureBox()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.pbArrivalStart = New System.Windows.Forms.PictureBox()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.pbArrivalStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrivalEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(540, 548)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Best Western Two Way - Send Group Allocations"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cboGroups)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.pbArrivalStartDate)
        Me.GroupBox3.Controls.Add(Me.txtDateFrom)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.txtDateTo)
        Me.GroupBox3.Controls.Add(Me.pbArrivalEndDate)
        Me.GroupBox3.Controls.Add(Me.cboSearch)
        Me.GroupBox3.Controls.Add(Me.btnStep2)
        Me.GroupBox3.Controls.Add(Me.btnReSync)
        Me.GroupBox3.Controls.Add(Me.btnStep3)
        Me.GroupBox3.Controls.Add(Me.btnStep1)
        Me.GroupBox3.Controls.Add(Me.Cal2)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 304)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(512, 240)
        Me.GroupBox3.TabIndex = 141
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Group Resync"
        '
        'cboGroups
        '
        Me.cboGroups.DropDownWidth = 450
        Me.cboGroups.Location = New System.Drawing.Point(112, 120)
        Me.cboGroups.Name = "cboGroups"
        Me.cboGroups.Size = New System.Drawing.Size(232, 24)
        Me.cboGroups.TabIndex = 5
        Me.cboGroups.Text = "ComboBox2"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(24, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 147
        Me.Label5.Text = "Search"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbArrivalStartDate
        '
        Me.pbArrivalStartDate.BackgroundImage = CType(resources.GetObject("pbArrivalStartDate.BackgroundImage"), System.Drawing.Image)
        Me.pbArrivalStartDate.Location = New System.Drawing.Point(208, 24)
        Me.pbArrivalStartDate.Name = "pbArrivalStartDate"
        Me.pbArrivalStartDate.Size = New System.Drawing.Size(25, 24)
        Me.pbArrivalStartDate.TabIndex = 146
        Me.pbArrivalStartDate.TabStop = False
        '
        'txtDateFrom
        '
        Me.txtDateFrom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.Location = New System.Drawing.Point(112, 24)
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(96, 22)
        Me.txtDateFrom.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 144
        Me.Label4.Text = "Start Date"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 141
        Me.Label3.Text = "End Date"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDateTo
        '
        Me.txtDateTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.Location = New System.Drawing.Point(112, 56)
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(96, 22)
        Me.txtDateTo.TabIndex = 3
        '
        'pbArrivalEndDate
        '
        Me.pbArrivalEndDate.BackgroundImage = CType(resources.GetObject("pbArrivalEndDate.BackgroundImage"), System.Drawing.Image)
        Me.pbArrivalEndDate.Location = New System.Drawing.Point(208, 56)
        Me.pbArrivalEndDate.Name = "pbArrivalEndDate"
        Me.pbArrivalEndDate.Size = New System.Drawing.Size(25, 24)
        Me.pbArrivalEndDate.TabIndex = 143
        Me.pbArrivalEndDate.TabStop = False
        '
        'cboSearch
        '
        Me.cboSearch.Location = New System.Drawing.Point(112, 88)
        Me.cboSearch.Name = "cboSearch"
        Me.cboSearch.Size = New System.Drawing.Size(232, 24)
        Me.cboSearch.TabIndex = 4
        Me.cboSearch.Text = "ComboBox1"
        '
        'btnStep2
        '
        Me.btnStep2.Location = New System.Drawing.Point(144, 184)
        Me.btnStep2.Name = "btnStep2"
        Me.btnStep2.Size = New System.Drawing.Size(104, 48)
        Me.btnStep2.TabIndex = 7
        Me.btnStep2.Text = "Step 2: SCRAPER"
        '
        'btnReSync
        '
        Me.btnReSync.Location = New System.Drawing.Point(376, 184)
        Me.btnReSync.Name = "btnReSync"
        Me.btnReSync.Size = New System.Drawing.Size(104, 48)
        Me.btnReSync.TabIndex = 9
        Me.btnReSync.Text = "All Steps"
        '
        'btnStep3
        '
        Me.btnStep3.Location = New System.Drawing.Point(256, 184)
        Me.btnStep3.Name = "btnStep3"
        Me.btnStep3.Size = New System.Drawing.Size(104, 48)
        Me.btnStep3.TabIndex = 8
        Me.btnStep3.Text = "Step 3: PRSADJS"
        '
        'btnStep1
        '
        Me.btnStep1.Location = New System.Drawing.Point(24, 184)
        Me.btnStep1.Name = "btnStep1"
        Me.btnStep1.Size = New System.Drawing.Size(104, 48)
        Me.btnStep1.TabIndex = 6
        Me.btnStep1.Text = "Step 1: PSPECIFICS"
        '
        'Cal2
        '
        Me.Cal2.Enabled = False
        Me.Cal2.Location = New System.Drawing.Point(256, 24)
        Me.Cal2.Name = "Cal2"
        Me.Cal2.TabIndex = 148
        Me.Cal2.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.pbOK)
        Me.GroupBox2.Controls.Add(Me.Cal1)
        Me.GroupBox2.Controls.Add(Me.lblProgress)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtEndDate)
        Me.GroupBox2.Controls.Add(Me.pbArrivalStart)
        Me.GroupBox2.Controls.Add(Me.pbCancel)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 24)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(512, 272)
        Me.GroupBox2.TabIndex = 140
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Initial Group Upload Sync"
        '
        'pbOK
        '
        Me.pbOK.Image = CType(resources.GetObject("pbOK.Image"), System.Drawing.Image)
        Me.pbOK.Location = New System.Drawing.Point(32, 216)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(90, 45)
        Me.pbOK.TabIndex = 134
        Me.pbOK.TabStop = False
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Location = New System.Drawing.Point(248, 64)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 126
        Me.Cal1.Visible = False
        '
        'lblProgress
        '
        Me.lblProgress.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgress.ForeColor = System.Drawing.Color.Red
        Me.lblProgress.Location = New System.Drawing.Point(72, 24)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(376, 24)
        Me.lblProgress.TabIndex = 138
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "End Date"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEndDate
        '
        Me.txtEndDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndDate.Location = New System.Drawing.Point(112, 56)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(96, 22)
        Me.txtEndDate.TabIndex = 0
        '
        'pbArrivalStart
        '
        Me.pbArrivalStart.BackgroundImage = CType(resources.GetObject("pbArrivalStart.BackgroundImage"), System.Drawing.Image)
        Me.pbArrivalStart.Location = New System.Drawing.Point(208, 56)
        Me.pbArrivalStart.Name = "pbArrivalStart"
        Me.pbArrivalStart.Size = New System.Drawing.Size(25, 24)
        Me.pbArrivalStart.TabIndex = 121
        Me.pbArrivalStart.TabStop = False
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(144, 216)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 127
        Me.pbCancel.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(264, 120)
        Me.Label1.TabIndex = 129
        '
        'frmTWGrpUpload
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(552, 560)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTWGrpUpload"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.pbArrivalStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrivalEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
