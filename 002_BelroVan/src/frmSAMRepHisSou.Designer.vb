Partial Class frmSAMRepHisSou
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents gbMain As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Private WithEvents grdForecastTotals As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Private WithEvents grdForecast As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents pbCalEnd As System.Windows.Forms.PictureBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbCalStart As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents txtEndDate As System.Windows.Forms.TextBox
    Friend WithEvents txtStartDate As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSAMRepHisSou))
        Me.gbMain = New System.Windows.Forms.GroupBox()
        Me.pbCalEnd = New System.Windows.Forms.PictureBox()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.pbCalStart = New System.Windows.Forms.PictureBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.grdForecastTotals = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.grdForecast = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.cbo1 = New System.Windows.Forms.ComboBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.gbMain.SuspendLayout()
        CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdForecastTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdForecast, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbMain
        '
        Me.gbMain.Controls.Add(Me.pbCalEnd)
        Me.gbMain.Controls.Add(Me.Cal1)
        Me.gbMain.Controls.Add(Me.pbCalStart)
        Me.gbMain.Controls.Add(Me.pbPrint)
        Me.gbMain.Controls.Add(Me.pbRefresh)
        Me.gbMain.Controls.Add(Me.lbl3)
        Me.gbMain.Controls.Add(Me.lbl4)
        Me.gbMain.Controls.Add(Me.txtEndDate)
        Me.gbMain.Controls.Add(Me.txtStartDate)
        Me.gbMain.Controls.Add(Me.GroupBox2)
        Me.gbMain.Controls.Add(Me.txt1)
        Me.gbMain.Controls.Add(Me.cbo1)
        Me.gbMain.Controls.Add(Me.lbl1)
        Me.gbMain.Controls.Add(Me.lbl2)
        Me.gbMain.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbMain.Location = New System.Drawing.Point(0, 0)
        Me.gbMain.Name = "gbMain"
        Me.gbMain.Size = New System.Drawing.Size(914, 595)
        Me.gbMain.TabIndex = 3
        Me.gbMain.TabStop = False
        Me.gbMain.Text = "GROUP FORECAST"
        '
        'pbCalEnd
        '
        Me.pbCalEnd.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbCalEnd.Location = New System.Drawing.Point(638, 66)
        Me.pbCalEnd.Name = "pbCalEnd"
        Me.pbCalEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbCalEnd.TabIndex = 91
        Me.pbCalEnd.TabStop = False
        '
        'Cal1
        '
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(418, 90)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 93
        Me.Cal1.Visible = False
        '
        'pbCalStart
        '
        Me.pbCalStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbCalStart.Location = New System.Drawing.Point(497, 66)
        Me.pbCalStart.Name = "pbCalStart"
        Me.pbCalStart.Size = New System.Drawing.Size(24, 22)
        Me.pbCalStart.TabIndex = 92
        Me.pbCalStart.TabStop = False
        '
        'pbPrint
        '
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(792, 46)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(90, 45)
        Me.pbPrint.TabIndex = 90
        Me.pbPrint.TabStop = False
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(699, 46)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 45)
        Me.pbRefresh.TabIndex = 89
        Me.pbRefresh.TabStop = False
        '
        'lbl3
        '
        Me.lbl3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl3.Location = New System.Drawing.Point(412, 39)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(84, 23)
        Me.lbl3.TabIndex = 88
        Me.lbl3.Text = "START DATE"
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbl4
        '
        Me.lbl4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl4.Location = New System.Drawing.Point(555, 39)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(77, 23)
        Me.lbl4.TabIndex = 87
        Me.lbl4.Text = "END DATE"
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtEndDate
        '
        Me.txtEndDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndDate.Location = New System.Drawing.Point(548, 66)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(85, 22)
        Me.txtEndDate.TabIndex = 86
        '
        'txtStartDate
        '
        Me.txtStartDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartDate.Location = New System.Drawing.Point(405, 66)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(85, 22)
        Me.txtStartDate.TabIndex = 85
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextBox15)
        Me.GroupBox2.Controls.Add(Me.TextBox22)
        Me.GroupBox2.Controls.Add(Me.TextBox11)
        Me.GroupBox2.Controls.Add(Me.TextBox12)
        Me.GroupBox2.Controls.Add(Me.TextBox13)
        Me.GroupBox2.Controls.Add(Me.TextBox8)
        Me.GroupBox2.Controls.Add(Me.TextBox9)
        Me.GroupBox2.Controls.Add(Me.TextBox10)
        Me.GroupBox2.Controls.Add(Me.TextBox4)
        Me.GroupBox2.Controls.Add(Me.TextBox5)
        Me.GroupBox2.Controls.Add(Me.TextBox7)
        Me.GroupBox2.Controls.Add(Me.TextBox1)
        Me.GroupBox2.Controls.Add(Me.TextBox2)
        Me.GroupBox2.Controls.Add(Me.TextBox3)
        Me.GroupBox2.Controls.Add(Me.grdForecastTotals)
        Me.GroupBox2.Controls.Add(Me.grdForecast)
        Me.GroupBox2.Location = New System.Drawing.Point(0, 121)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(914, 474)
        Me.GroupBox2.TabIndex = 77
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ROOM AVAILABILITY"
        '
        'TextBox15
        '
        Me.TextBox15.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox15.Location = New System.Drawing.Point(633, 15)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(39, 22)
        Me.TextBox15.TabIndex = 52
        Me.TextBox15.Text = "14"
        Me.TextBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox22
        '
        Me.TextBox22.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox22.Location = New System.Drawing.Point(595, 15)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(39, 22)
        Me.TextBox22.TabIndex = 51
        Me.TextBox22.Text = "13"
        Me.TextBox22.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox11
        '
        Me.TextBox11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11.Location = New System.Drawing.Point(557, 15)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(39, 22)
        Me.TextBox11.TabIndex = 50
        Me.TextBox11.Text = "12"
        Me.TextBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox12
        '
        Me.TextBox12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox12.Location = New System.Drawing.Point(519, 15)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(39, 22)
        Me.TextBox12.TabIndex = 49
        Me.TextBox12.Text = "11"
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox13
        '
        Me.TextBox13.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox13.Location = New System.Drawing.Point(481, 15)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(39, 22)
        Me.TextBox13.TabIndex = 48
        Me.TextBox13.Text = "10"
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox8
        '
        Me.TextBox8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8.Location = New System.Drawing.Point(443, 15)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(39, 22)
        Me.TextBox8.TabIndex = 47
        Me.TextBox8.Text = "9"
        Me.TextBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox9
        '
        Me.TextBox9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox9.Location = New System.Drawing.Point(405, 15)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(39, 22)
        Me.TextBox9.TabIndex = 46
        Me.TextBox9.Text = "8"
        Me.TextBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox10
        '
        Me.TextBox10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox10.Location = New System.Drawing.Point(367, 15)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(39, 22)
        Me.TextBox10.TabIndex = 45
        Me.TextBox10.Text = "7"
        Me.TextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox4
        '
        Me.TextBox4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(329, 15)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(39, 22)
        Me.TextBox4.TabIndex = 44
        Me.TextBox4.Text = "6"
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox5
        '
        Me.TextBox5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(291, 15)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(39, 22)
        Me.TextBox5.TabIndex = 43
        Me.TextBox5.Text = "5"
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox7
        '
        Me.TextBox7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7.Location = New System.Drawing.Point(253, 15)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(39, 22)
        Me.TextBox7.TabIndex = 42
        Me.TextBox7.Text = "4"
        Me.TextBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(215, 15)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(39, 22)
        Me.TextBox1.TabIndex = 41
        Me.TextBox1.Text = "3"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(177, 15)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(39, 22)
        Me.TextBox2.TabIndex = 40
        Me.TextBox2.Text = "2"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(139, 15)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(39, 22)
        Me.TextBox3.TabIndex = 39
        Me.TextBox3.Text = "1"
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'grdForecastTotals
        '
        Me.grdForecastTotals.CaptionHeight = 17
        Me.grdForecastTotals.EditDropDown = False
        Me.grdForecastTotals.Images.Add(CType(resources.GetObject("grdForecastTotals.Images"), System.Drawing.Image))
        Me.grdForecastTotals.Location = New System.Drawing.Point(10, 377)
        Me.grdForecastTotals.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdForecastTotals.Name = "grdForecastTotals"
        Me.grdForecastTotals.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdForecastTotals.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdForecastTotals.PreviewInfo.ZoomFactor = 75.0R
        Me.grdForecastTotals.PrintInfo.PageSettings = CType(resources.GetObject("grdForecastTotals.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdForecastTotals.PropBag = resources.GetString("grdForecastTotals.PropBag")
        Me.grdForecastTotals.RowHeight = 15
        Me.grdForecastTotals.Size = New System.Drawing.Size(892, 84)
        Me.grdForecastTotals.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdForecastTotals.TabIndex = 1
        Me.grdForecastTotals.TabStop = False
        Me.grdForecastTotals.Text = "C1TrueDBGrid2"
        '
        'grdForecast
        '
        Me.grdForecast.AllowAddNew = True
        Me.grdForecast.BackColor = System.Drawing.Color.White
        Me.grdForecast.CaptionHeight = 17
        Me.grdForecast.EditDropDown = False
        Me.grdForecast.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdForecast.Images.Add(CType(resources.GetObject("grdForecast.Images"), System.Drawing.Image))
        Me.grdForecast.Location = New System.Drawing.Point(10, 38)
        Me.grdForecast.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdForecast.Name = "grdForecast"
        Me.grdForecast.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdForecast.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdForecast.PreviewInfo.ZoomFactor = 75.0R
        Me.grdForecast.PrintInfo.PageSettings = CType(resources.GetObject("grdForecast.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdForecast.PropBag = resources.GetString("grdForecast.PropBag")
        Me.grdForecast.RowHeight = 15
        Me.grdForecast.Size = New System.Drawing.Size(892, 327)
        Me.grdForecast.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdForecast.TabIndex = 0
        Me.grdForecast.TabStop = False
        Me.grdForecast.Text = "C1TrueDBGrid1"
        '
        'txt1
        '
        Me.txt1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt1.Location = New System.Drawing.Point(203, 66)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(190, 22)
        Me.txt1.TabIndex = 76
        '
        'cbo1
        '
        Me.cbo1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbo1.Location = New System.Drawing.Point(40, 66)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(123, 22)
        Me.cbo1.TabIndex = 59
        '
        'lbl1
        '
        Me.lbl1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Location = New System.Drawing.Point(47, 39)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(108, 23)
        Me.lbl1.TabIndex = 53
        Me.lbl1.Text = "GROUP ID"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbl2
        '
        Me.lbl2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.Location = New System.Drawing.Point(209, 39)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(179, 23)
        Me.lbl2.TabIndex = 52
        Me.lbl2.Text = "GROUP NAME"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmSAMRepHisSou
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.Controls.Add(Me.gbMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSAMRepHisSou"
        Me.Text = "frmSAMRepHisSou"
        Me.gbMain.ResumeLayout(False)
        Me.gbMain.PerformLayout()
        CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdForecastTotals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdForecast, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
