Partial Class frmFroSupStfSch
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If

        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'This call is required by the Windows Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroSupStfSch))
        Me.grpEmpSchedule = New System.Windows.Forms.GroupBox
        Me.btnCopyWeek = New System.Windows.Forms.Button
        Me.lblDayStat7 = New System.Windows.Forms.Label
        Me.lblDayStat6 = New System.Windows.Forms.Label
        Me.lblDayStat5 = New System.Windows.Forms.Label
        Me.lblDayStat4 = New System.Windows.Forms.Label
        Me.lblDayStat3 = New System.Windows.Forms.Label
        Me.lblDayStat2 = New System.Windows.Forms.Label
        Me.lblDayStat1 = New System.Windows.Forms.Label
        Me.lblSched12 = New System.Windows.Forms.Label
        Me.lblSched11 = New System.Windows.Forms.Label
        Me.lblSched10 = New System.Windows.Forms.Label
        Me.lblSched9 = New System.Windows.Forms.Label
        Me.lblSched8 = New System.Windows.Forms.Label
        Me.lblSched7 = New System.Windows.Forms.Label
        Me.btnPrev = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.lblSched6 = New System.Windows.Forms.Label
        Me.lblSched5 = New System.Windows.Forms.Label
        Me.lblSched4 = New System.Windows.Forms.Label
        Me.lblSched3 = New System.Windows.Forms.Label
        Me.lblSched2 = New System.Windows.Forms.Label
        Me.lblSched1 = New System.Windows.Forms.Label
        Me.cboDepartment = New System.Windows.Forms.ComboBox
        Me.cboScheduleDates = New System.Windows.Forms.ComboBox
        Me.grdEmpSchedule = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.pbPrint = New System.Windows.Forms.PictureBox
        Me.grpEmpSchedule.SuspendLayout()
        CType(Me.grdEmpSchedule, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpEmpSchedule
        '
        Me.grpEmpSchedule.Controls.Add(Me.btnCopyWeek)
        Me.grpEmpSchedule.Controls.Add(Me.lblDayStat7)
        Me.grpEmpSchedule.Controls.Add(Me.lblDayStat6)
        Me.grpEmpSchedule.Controls.Add(Me.lblDayStat5)
        Me.grpEmpSchedule.Controls.Add(Me.lblDayStat4)
        Me.grpEmpSchedule.Controls.Add(Me.lblDayStat3)
        Me.grpEmpSchedule.Controls.Add(Me.lblDayStat2)
        Me.grpEmpSchedule.Controls.Add(Me.lblDayStat1)
        Me.grpEmpSchedule.Controls.Add(Me.lblSched12)
        Me.grpEmpSchedule.Controls.Add(Me.lblSched11)
        Me.grpEmpSchedule.Controls.Add(Me.lblSched10)
        Me.grpEmpSchedule.Controls.Add(Me.lblSched9)
        Me.grpEmpSchedule.Controls.Add(Me.lblSched8)
        Me.grpEmpSchedule.Controls.Add(Me.lblSched7)
        Me.grpEmpSchedule.Controls.Add(Me.btnPrev)
        Me.grpEmpSchedule.Controls.Add(Me.btnNext)
        Me.grpEmpSchedule.Controls.Add(Me.lblSched6)
        Me.grpEmpSchedule.Controls.Add(Me.lblSched5)
        Me.grpEmpSchedule.Controls.Add(Me.lblSched4)
        Me.grpEmpSchedule.Controls.Add(Me.lblSched3)
        Me.grpEmpSchedule.Controls.Add(Me.lblSched2)
        Me.grpEmpSchedule.Controls.Add(Me.lblSched1)
        Me.grpEmpSchedule.Controls.Add(Me.cboDepartment)
        Me.grpEmpSchedule.Controls.Add(Me.cboScheduleDates)
        Me.grpEmpSchedule.Controls.Add(Me.grdEmpSchedule)
        Me.grpEmpSchedule.Controls.Add(Me.Label2)
        Me.grpEmpSchedule.Controls.Add(Me.Label1)
        Me.grpEmpSchedule.Location = New System.Drawing.Point(8, 8)
        Me.grpEmpSchedule.Name = "grpEmpSchedule"
        Me.grpEmpSchedule.Size = New System.Drawing.Size(904, 552)
        Me.grpEmpSchedule.TabIndex = 0
        Me.grpEmpSchedule.TabStop = False
        Me.grpEmpSchedule.Text = "EMPLOYEE SCHEDULE"
        '
        'btnCopyWeek
        '
        Me.btnCopyWeek.BackColor = System.Drawing.Color.Transparent
        Me.btnCopyWeek.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCopyWeek.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCopyWeek.ForeColor = System.Drawing.Color.Transparent
        Me.btnCopyWeek.Image = CType(resources.GetObject("btnCopyWeek.Image"), System.Drawing.Image)
        Me.btnCopyWeek.Location = New System.Drawing.Point(416, 24)
        Me.btnCopyWeek.Name = "btnCopyWeek"
        Me.btnCopyWeek.Size = New System.Drawing.Size(75, 30)
        Me.btnCopyWeek.TabIndex = 26
        Me.btnCopyWeek.UseVisualStyleBackColor = False
        '
        'lblDayStat7
        '
        Me.lblDayStat7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDayStat7.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDayStat7.Location = New System.Drawing.Point(770, 128)
        Me.lblDayStat7.Name = "lblDayStat7"
        Me.lblDayStat7.Size = New System.Drawing.Size(107, 32)
        Me.lblDayStat7.TabIndex = 25
        Me.lblDayStat7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDayStat6
        '
        Me.lblDayStat6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDayStat6.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDayStat6.Location = New System.Drawing.Point(663, 128)
        Me.lblDayStat6.Name = "lblDayStat6"
        Me.lblDayStat6.Size = New System.Drawing.Size(107, 32)
        Me.lblDayStat6.TabIndex = 24
        Me.lblDayStat6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDayStat5
        '
        Me.lblDayStat5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDayStat5.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDayStat5.Location = New System.Drawing.Point(556, 128)
        Me.lblDayStat5.Name = "lblDayStat5"
        Me.lblDayStat5.Size = New System.Drawing.Size(107, 32)
        Me.lblDayStat5.TabIndex = 23
        Me.lblDayStat5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDayStat4
        '
        Me.lblDayStat4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDayStat4.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDayStat4.Location = New System.Drawing.Point(449, 128)
        Me.lblDayStat4.Name = "lblDayStat4"
        Me.lblDayStat4.Size = New System.Drawing.Size(107, 32)
        Me.lblDayStat4.TabIndex = 22
        Me.lblDayStat4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDayStat3
        '
        Me.lblDayStat3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDayStat3.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDayStat3.Location = New System.Drawing.Point(342, 128)
        Me.lblDayStat3.Name = "lblDayStat3"
        Me.lblDayStat3.Size = New System.Drawing.Size(107, 32)
        Me.lblDayStat3.TabIndex = 21
        Me.lblDayStat3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDayStat2
        '
        Me.lblDayStat2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDayStat2.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDayStat2.Location = New System.Drawing.Point(235, 128)
        Me.lblDayStat2.Name = "lblDayStat2"
        Me.lblDayStat2.Size = New System.Drawing.Size(107, 32)
        Me.lblDayStat2.TabIndex = 20
        Me.lblDayStat2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDayStat1
        '
        Me.lblDayStat1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDayStat1.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDayStat1.Location = New System.Drawing.Point(128, 128)
        Me.lblDayStat1.Name = "lblDayStat1"
        Me.lblDayStat1.Size = New System.Drawing.Size(107, 32)
        Me.lblDayStat1.TabIndex = 19
        Me.lblDayStat1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSched12
        '
        Me.lblSched12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSched12.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched12.Location = New System.Drawing.Point(750, 93)
        Me.lblSched12.Name = "lblSched12"
        Me.lblSched12.Size = New System.Drawing.Size(128, 22)
        Me.lblSched12.TabIndex = 18
        Me.lblSched12.Text = "07:00AM-03:00PM"
        Me.lblSched12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSched11
        '
        Me.lblSched11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSched11.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched11.Location = New System.Drawing.Point(604, 93)
        Me.lblSched11.Name = "lblSched11"
        Me.lblSched11.Size = New System.Drawing.Size(128, 22)
        Me.lblSched11.TabIndex = 17
        Me.lblSched11.Text = "07:00AM-03:00PM"
        Me.lblSched11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSched10
        '
        Me.lblSched10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSched10.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched10.Location = New System.Drawing.Point(458, 93)
        Me.lblSched10.Name = "lblSched10"
        Me.lblSched10.Size = New System.Drawing.Size(128, 22)
        Me.lblSched10.TabIndex = 16
        Me.lblSched10.Text = "07:00AM-03:00PM"
        Me.lblSched10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSched9
        '
        Me.lblSched9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSched9.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched9.Location = New System.Drawing.Point(312, 93)
        Me.lblSched9.Name = "lblSched9"
        Me.lblSched9.Size = New System.Drawing.Size(128, 22)
        Me.lblSched9.TabIndex = 15
        Me.lblSched9.Text = "07:00AM-03:00PM"
        Me.lblSched9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSched8
        '
        Me.lblSched8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSched8.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched8.Location = New System.Drawing.Point(166, 93)
        Me.lblSched8.Name = "lblSched8"
        Me.lblSched8.Size = New System.Drawing.Size(128, 22)
        Me.lblSched8.TabIndex = 14
        Me.lblSched8.Text = "07:00AM-03:00PM"
        Me.lblSched8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSched7
        '
        Me.lblSched7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSched7.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched7.Location = New System.Drawing.Point(20, 93)
        Me.lblSched7.Name = "lblSched7"
        Me.lblSched7.Size = New System.Drawing.Size(128, 22)
        Me.lblSched7.TabIndex = 13
        Me.lblSched7.Text = "07:00AM-03:00PM"
        Me.lblSched7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPrev
        '
        Me.btnPrev.BackColor = System.Drawing.Color.Transparent
        Me.btnPrev.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrev.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrev.ForeColor = System.Drawing.Color.Transparent
        Me.btnPrev.Image = CType(resources.GetObject("btnPrev.Image"), System.Drawing.Image)
        Me.btnPrev.Location = New System.Drawing.Point(329, 27)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(31, 26)
        Me.btnPrev.TabIndex = 12
        Me.btnPrev.UseVisualStyleBackColor = False
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNext.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.ForeColor = System.Drawing.Color.Transparent
        Me.btnNext.Image = CType(resources.GetObject("btnNext.Image"), System.Drawing.Image)
        Me.btnNext.Location = New System.Drawing.Point(369, 27)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(31, 26)
        Me.btnNext.TabIndex = 11
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'lblSched6
        '
        Me.lblSched6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSched6.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched6.Location = New System.Drawing.Point(750, 68)
        Me.lblSched6.Name = "lblSched6"
        Me.lblSched6.Size = New System.Drawing.Size(128, 22)
        Me.lblSched6.TabIndex = 10
        Me.lblSched6.Text = "07:00AM-03:00PM"
        Me.lblSched6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSched5
        '
        Me.lblSched5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSched5.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched5.Location = New System.Drawing.Point(604, 68)
        Me.lblSched5.Name = "lblSched5"
        Me.lblSched5.Size = New System.Drawing.Size(128, 22)
        Me.lblSched5.TabIndex = 9
        Me.lblSched5.Text = "07:00AM-03:00PM"
        Me.lblSched5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSched4
        '
        Me.lblSched4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSched4.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched4.Location = New System.Drawing.Point(458, 68)
        Me.lblSched4.Name = "lblSched4"
        Me.lblSched4.Size = New System.Drawing.Size(128, 22)
        Me.lblSched4.TabIndex = 8
        Me.lblSched4.Text = "07:00AM-03:00PM"
        Me.lblSched4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSched3
        '
        Me.lblSched3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSched3.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched3.Location = New System.Drawing.Point(312, 68)
        Me.lblSched3.Name = "lblSched3"
        Me.lblSched3.Size = New System.Drawing.Size(128, 22)
        Me.lblSched3.TabIndex = 7
        Me.lblSched3.Text = "07:00AM-03:00PM"
        Me.lblSched3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSched2
        '
        Me.lblSched2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSched2.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched2.Location = New System.Drawing.Point(166, 68)
        Me.lblSched2.Name = "lblSched2"
        Me.lblSched2.Size = New System.Drawing.Size(128, 22)
        Me.lblSched2.TabIndex = 6
        Me.lblSched2.Text = "07:00AM-03:00PM"
        Me.lblSched2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSched1
        '
        Me.lblSched1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSched1.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched1.Location = New System.Drawing.Point(20, 68)
        Me.lblSched1.Name = "lblSched1"
        Me.lblSched1.Size = New System.Drawing.Size(128, 22)
        Me.lblSched1.TabIndex = 5
        Me.lblSched1.Text = "07:00AM-03:00PM"
        Me.lblSched1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboDepartment
        '
        Me.cboDepartment.Location = New System.Drawing.Point(656, 32)
        Me.cboDepartment.Name = "cboDepartment"
        Me.cboDepartment.Size = New System.Drawing.Size(224, 22)
        Me.cboDepartment.TabIndex = 4
        '
        'cboScheduleDates
        '
        Me.cboScheduleDates.Location = New System.Drawing.Point(165, 32)
        Me.cboScheduleDates.Name = "cboScheduleDates"
        Me.cboScheduleDates.Size = New System.Drawing.Size(160, 22)
        Me.cboScheduleDates.TabIndex = 3
        '
        'grdEmpSchedule
        '
        Me.grdEmpSchedule.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdEmpSchedule.AllowEditing = False
        Me.grdEmpSchedule.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdEmpSchedule.ColumnInfo = "8,0,0,0,0,100,Columns:0{Width:119;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:107;}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:1" & _
        "07;}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Width:107;}" & Global.Microsoft.VisualBasic.ChrW(9) & "4{Width:107;}" & Global.Microsoft.VisualBasic.ChrW(9) & "5{Width:107;}" & _
        Global.Microsoft.VisualBasic.ChrW(9) & "6{Width:107;}" & Global.Microsoft.VisualBasic.ChrW(9) & "7{Width:107;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdEmpSchedule.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        Me.grdEmpSchedule.ExtendLastCol = True
        Me.grdEmpSchedule.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdEmpSchedule.Location = New System.Drawing.Point(8, 160)
        Me.grdEmpSchedule.Name = "grdEmpSchedule"
        Me.grdEmpSchedule.Rows.DefaultSize = 20
        Me.grdEmpSchedule.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grdEmpSchedule.Size = New System.Drawing.Size(888, 384)
        Me.grdEmpSchedule.StyleInfo = resources.GetString("grdEmpSchedule.StyleInfo")
        Me.grdEmpSchedule.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(512, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 22)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "DEPARTMENT"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(21, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 22)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "WEEK OF"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbPrint
        '
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(414, 560)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(90, 45)
        Me.pbPrint.TabIndex = 95
        Me.pbPrint.TabStop = False
        '
        'frmFroSupStfSch
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbPrint)
        Me.Controls.Add(Me.grpEmpSchedule)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroSupStfSch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpEmpSchedule.ResumeLayout(False)
        CType(Me.grdEmpSchedule, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grdEmpSchedule As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboScheduleDates As System.Windows.Forms.ComboBox
    Friend WithEvents cboDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents grpEmpSchedule As System.Windows.Forms.GroupBox
    Friend WithEvents lblSched1 As System.Windows.Forms.Label
    Friend WithEvents lblSched2 As System.Windows.Forms.Label
    Friend WithEvents lblSched3 As System.Windows.Forms.Label
    Friend WithEvents lblSched4 As System.Windows.Forms.Label
    Friend WithEvents lblSched5 As System.Windows.Forms.Label
    Friend WithEvents lblSched6 As System.Windows.Forms.Label
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents lblSched12 As System.Windows.Forms.Label
    Friend WithEvents lblSched11 As System.Windows.Forms.Label
    Friend WithEvents lblSched10 As System.Windows.Forms.Label
    Friend WithEvents lblSched9 As System.Windows.Forms.Label
    Friend WithEvents lblSched8 As System.Windows.Forms.Label
    Friend WithEvents lblSched7 As System.Windows.Forms.Label
    Friend WithEvents lblDayStat1 As System.Windows.Forms.Label
    Friend WithEvents lblDayStat2 As System.Windows.Forms.Label
    Friend WithEvents lblDayStat3 As System.Windows.Forms.Label
    Friend WithEvents lblDayStat4 As System.Windows.Forms.Label
    Friend WithEvents lblDayStat5 As System.Windows.Forms.Label
    Friend WithEvents lblDayStat6 As System.Windows.Forms.Label
    Friend WithEvents lblDayStat7 As System.Windows.Forms.Label
    Friend WithEvents btnCopyWeek As System.Windows.Forms.Button
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox

#End Region

End Class
