Partial Class frmFroSysIntRM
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroSysIntRM))
        Me.pbProcess = New System.Windows.Forms.PictureBox()
        Me.cboApplied = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pbEffThru = New System.Windows.Forms.PictureBox()
        Me.pbEffFrom = New System.Windows.Forms.PictureBox()
        Me.txtEffThru = New System.Windows.Forms.TextBox()
        Me.txtEffFrom = New System.Windows.Forms.TextBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.pbPostTo = New System.Windows.Forms.PictureBox()
        Me.pbPostFrom = New System.Windows.Forms.PictureBox()
        Me.cboRecmType = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboRmType = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboDiscount = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboStatus = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPostTo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPostFrom = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.grdRecommends = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        CType(Me.pbProcess, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEffThru, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEffFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPostTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPostFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdRecommends, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbProcess
        '
        Me.pbProcess.Image = CType(resources.GetObject("pbProcess.Image"), System.Drawing.Image)
        Me.pbProcess.Location = New System.Drawing.Point(806, 80)
        Me.pbProcess.Name = "pbProcess"
        Me.pbProcess.Size = New System.Drawing.Size(90, 48)
        Me.pbProcess.TabIndex = 141
        Me.pbProcess.TabStop = False
        '
        'cboApplied
        '
        Me.cboApplied.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboApplied.Location = New System.Drawing.Point(416, 88)
        Me.cboApplied.Name = "cboApplied"
        Me.cboApplied.Size = New System.Drawing.Size(121, 24)
        Me.cboApplied.TabIndex = 140
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(280, 88)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(62, 16)
        Me.Label14.TabIndex = 139
        Me.Label14.Text = "Applied"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(88, 104)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(40, 16)
        Me.Label13.TabIndex = 138
        Me.Label13.Text = "Thru"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(88, 80)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(46, 16)
        Me.Label12.TabIndex = 137
        Me.Label12.Text = "From"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 16)
        Me.Label11.TabIndex = 136
        Me.Label11.Text = "Effective"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(88, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 16)
        Me.Label10.TabIndex = 135
        Me.Label10.Text = "From"
        '
        'pbEffThru
        '
        Me.pbEffThru.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pbEffThru.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.pbEffThru.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbEffThru.Location = New System.Drawing.Point(232, 104)
        Me.pbEffThru.Name = "pbEffThru"
        Me.pbEffThru.Size = New System.Drawing.Size(25, 24)
        Me.pbEffThru.TabIndex = 134
        Me.pbEffThru.TabStop = False
        '
        'pbEffFrom
        '
        Me.pbEffFrom.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pbEffFrom.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.pbEffFrom.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbEffFrom.Location = New System.Drawing.Point(232, 80)
        Me.pbEffFrom.Name = "pbEffFrom"
        Me.pbEffFrom.Size = New System.Drawing.Size(25, 24)
        Me.pbEffFrom.TabIndex = 133
        Me.pbEffFrom.TabStop = False
        '
        'txtEffThru
        '
        Me.txtEffThru.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.txtEffThru.Location = New System.Drawing.Point(136, 104)
        Me.txtEffThru.Name = "txtEffThru"
        Me.txtEffThru.Size = New System.Drawing.Size(96, 23)
        Me.txtEffThru.TabIndex = 132
        '
        'txtEffFrom
        '
        Me.txtEffFrom.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.txtEffFrom.Location = New System.Drawing.Point(136, 80)
        Me.txtEffFrom.Name = "txtEffFrom"
        Me.txtEffFrom.Size = New System.Drawing.Size(96, 23)
        Me.txtEffFrom.TabIndex = 131
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(806, 24)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 48)
        Me.pbRefresh.TabIndex = 130
        Me.pbRefresh.TabStop = False
        '
        'pbPostTo
        '
        Me.pbPostTo.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbPostTo.Location = New System.Drawing.Point(232, 48)
        Me.pbPostTo.Name = "pbPostTo"
        Me.pbPostTo.Size = New System.Drawing.Size(25, 24)
        Me.pbPostTo.TabIndex = 129
        Me.pbPostTo.TabStop = False
        '
        'pbPostFrom
        '
        Me.pbPostFrom.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbPostFrom.Location = New System.Drawing.Point(232, 24)
        Me.pbPostFrom.Name = "pbPostFrom"
        Me.pbPostFrom.Size = New System.Drawing.Size(25, 24)
        Me.pbPostFrom.TabIndex = 128
        Me.pbPostFrom.TabStop = False
        '
        'cboRecmType
        '
        Me.cboRecmType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecmType.Location = New System.Drawing.Point(416, 24)
        Me.cboRecmType.Name = "cboRecmType"
        Me.cboRecmType.Size = New System.Drawing.Size(121, 24)
        Me.cboRecmType.TabIndex = 11
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(280, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(137, 16)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Recommend Type"
        '
        'cboRmType
        '
        Me.cboRmType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRmType.Location = New System.Drawing.Point(632, 24)
        Me.cboRmType.Name = "cboRmType"
        Me.cboRmType.Size = New System.Drawing.Size(121, 24)
        Me.cboRmType.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(544, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 16)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Room Type"
        '
        'cboDiscount
        '
        Me.cboDiscount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDiscount.Location = New System.Drawing.Point(416, 56)
        Me.cboDiscount.Name = "cboDiscount"
        Me.cboDiscount.Size = New System.Drawing.Size(121, 24)
        Me.cboDiscount.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(280, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Discount"
        '
        'cboStatus
        '
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.Location = New System.Drawing.Point(632, 56)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(121, 24)
        Me.cboStatus.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(544, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Status"
        '
        'txtPostTo
        '
        Me.txtPostTo.Location = New System.Drawing.Point(136, 48)
        Me.txtPostTo.Name = "txtPostTo"
        Me.txtPostTo.Size = New System.Drawing.Size(96, 23)
        Me.txtPostTo.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(88, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "To"
        '
        'txtPostFrom
        '
        Me.txtPostFrom.Location = New System.Drawing.Point(136, 24)
        Me.txtPostFrom.Name = "txtPostFrom"
        Me.txtPostFrom.Size = New System.Drawing.Size(96, 23)
        Me.txtPostFrom.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Posted"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblProgress)
        Me.GroupBox3.Controls.Add(Me.grdRecommends)
        Me.GroupBox3.Controls.Add(Me.pbEffThru)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.cboApplied)
        Me.GroupBox3.Controls.Add(Me.pbEffFrom)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.pbRefresh)
        Me.GroupBox3.Controls.Add(Me.pbPostTo)
        Me.GroupBox3.Controls.Add(Me.txtEffFrom)
        Me.GroupBox3.Controls.Add(Me.pbPostFrom)
        Me.GroupBox3.Controls.Add(Me.cboRecmType)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.txtEffThru)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.cboRmType)
        Me.GroupBox3.Controls.Add(Me.pbProcess)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.cboDiscount)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.cboStatus)
        Me.GroupBox3.Controls.Add(Me.txtPostFrom)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.txtPostTo)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GroupBox3.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(908, 600)
        Me.GroupBox3.TabIndex = 134
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Recommendations"
        '
        'lblProgress
        '
        Me.lblProgress.Location = New System.Drawing.Point(552, 96)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(232, 24)
        Me.lblProgress.TabIndex = 192
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdRecommends
        '
        Me.grdRecommends.AllowEditing = False
        Me.grdRecommends.ColumnInfo = "4,0,0,0,0,110,Columns:"
        Me.grdRecommends.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdRecommends.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdRecommends.Location = New System.Drawing.Point(8, 136)
        Me.grdRecommends.Name = "grdRecommends"
        Me.grdRecommends.Rows.Count = 1
        Me.grdRecommends.Rows.DefaultSize = 22
        Me.grdRecommends.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdRecommends.Size = New System.Drawing.Size(888, 456)
        Me.grdRecommends.StyleInfo = resources.GetString("grdRecommends.StyleInfo")
        Me.grdRecommends.TabIndex = 187
        Me.grdRecommends.TabStop = False
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Location = New System.Drawing.Point(349, 226)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 135
        Me.Cal1.Visible = False
        '
        'frmFroSysIntRM
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.Controls.Add(Me.Cal1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmFroSysIntRM"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmFroSysIntRM"
        CType(Me.pbProcess, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEffThru, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEffFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPostTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPostFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.grdRecommends, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbProcess As System.Windows.Forms.PictureBox
    Friend WithEvents cboApplied As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pbEffThru As System.Windows.Forms.PictureBox
    Friend WithEvents pbEffFrom As System.Windows.Forms.PictureBox
    Friend WithEvents txtEffThru As System.Windows.Forms.TextBox
    Friend WithEvents txtEffFrom As System.Windows.Forms.TextBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents pbPostTo As System.Windows.Forms.PictureBox
    Friend WithEvents pbPostFrom As System.Windows.Forms.PictureBox
    Friend WithEvents cboRecmType As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboRmType As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboDiscount As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPostTo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPostFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grdRecommends As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents lblProgress As System.Windows.Forms.Label
End Class
