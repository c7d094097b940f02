<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccCLAcc_AgiRep
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents grdAcc_AgiRep As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents cboMemCode As System.Windows.Forms.ComboBox
    Friend WithEvents cboStaAcc As System.Windows.Forms.ComboBox
    Friend WithEvents cboEndAcc As System.Windows.Forms.ComboBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents bntPrint As System.Windows.Forms.PictureBox
    Friend WithEvents btnCal2 As System.Windows.Forms.Button
    Friend WithEvents txtEndDate As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Cal As System.Windows.Forms.MonthCalendar
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grdTotals As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboAgingBase As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccCLAcc_AgiRep))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboAgingBase = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnCal2 = New System.Windows.Forms.Button()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.bntPrint = New System.Windows.Forms.PictureBox()
        Me.cboEndAcc = New System.Windows.Forms.ComboBox()
        Me.cboStaAcc = New System.Windows.Forms.ComboBox()
        Me.cboMemCode = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdAcc_AgiRep = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.Cal = New System.Windows.Forms.MonthCalendar()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.grdTotals = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox1.SuspendLayout()
        CType(Me.bntPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdAcc_AgiRep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboAgingBase)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.btnCal2)
        Me.GroupBox1.Controls.Add(Me.txtEndDate)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.btnRefresh)
        Me.GroupBox1.Controls.Add(Me.bntPrint)
        Me.GroupBox1.Controls.Add(Me.cboEndAcc)
        Me.GroupBox1.Controls.Add(Me.cboStaAcc)
        Me.GroupBox1.Controls.Add(Me.cboMemCode)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(906, 104)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "AGING REPORT"
        '
        'cboAgingBase
        '
        Me.cboAgingBase.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAgingBase.Items.AddRange(New Object() {"INVOICE DATE", "FOLIO POSTING DATE"})
        Me.cboAgingBase.Location = New System.Drawing.Point(503, 74)
        Me.cboAgingBase.Name = "cboAgingBase"
        Me.cboAgingBase.Size = New System.Drawing.Size(171, 21)
        Me.cboAgingBase.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(503, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(171, 16)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "AGING BASED ON:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCal2
        '
        Me.btnCal2.BackColor = System.Drawing.Color.Transparent
        Me.btnCal2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal2.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal2.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.btnCal2.Location = New System.Drawing.Point(458, 53)
        Me.btnCal2.Name = "btnCal2"
        Me.btnCal2.Size = New System.Drawing.Size(24, 24)
        Me.btnCal2.TabIndex = 6
        Me.btnCal2.Text = "CAL"
        Me.btnCal2.UseVisualStyleBackColor = False
        '
        'txtEndDate
        '
        Me.txtEndDate.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndDate.Location = New System.Drawing.Point(346, 56)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(112, 21)
        Me.txtEndDate.TabIndex = 5
        Me.txtEndDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(346, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 24)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "AS OF DATE"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(695, 29)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(93, 50)
        Me.btnRefresh.TabIndex = 11
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'bntPrint
        '
        Me.bntPrint.BackColor = System.Drawing.Color.Transparent
        Me.bntPrint.Image = CType(resources.GetObject("bntPrint.Image"), System.Drawing.Image)
        Me.bntPrint.Location = New System.Drawing.Point(800, 32)
        Me.bntPrint.Name = "bntPrint"
        Me.bntPrint.Size = New System.Drawing.Size(93, 48)
        Me.bntPrint.TabIndex = 16
        Me.bntPrint.TabStop = False
        '
        'cboEndAcc
        '
        Me.cboEndAcc.Location = New System.Drawing.Point(189, 55)
        Me.cboEndAcc.Name = "cboEndAcc"
        Me.cboEndAcc.Size = New System.Drawing.Size(136, 22)
        Me.cboEndAcc.TabIndex = 3
        '
        'cboStaAcc
        '
        Me.cboStaAcc.Location = New System.Drawing.Point(189, 32)
        Me.cboStaAcc.Name = "cboStaAcc"
        Me.cboStaAcc.Size = New System.Drawing.Size(136, 22)
        Me.cboStaAcc.TabIndex = 1
        '
        'cboMemCode
        '
        Me.cboMemCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMemCode.Location = New System.Drawing.Point(503, 34)
        Me.cboMemCode.Name = "cboMemCode"
        Me.cboMemCode.Size = New System.Drawing.Size(171, 21)
        Me.cboMemCode.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(503, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(171, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "MEMBER CODE"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(175, 24)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "ENDING ACCT #"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(175, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "STARTING ACCT #"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdAcc_AgiRep)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 120)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(906, 408)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ACCOUNT AGING"
        '
        'grdAcc_AgiRep
        '
        Me.grdAcc_AgiRep.BackColor = System.Drawing.Color.White
        Me.grdAcc_AgiRep.CaptionHeight = 17
        Me.grdAcc_AgiRep.Images.Add(CType(resources.GetObject("grdAcc_AgiRep.Images"), System.Drawing.Image))
        Me.grdAcc_AgiRep.Location = New System.Drawing.Point(16, 24)
        Me.grdAcc_AgiRep.Name = "grdAcc_AgiRep"
        Me.grdAcc_AgiRep.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdAcc_AgiRep.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdAcc_AgiRep.PreviewInfo.ZoomFactor = 75.0R
        Me.grdAcc_AgiRep.PrintInfo.PageSettings = CType(resources.GetObject("grdAcc_AgiRep.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdAcc_AgiRep.PropBag = resources.GetString("grdAcc_AgiRep.PropBag")
        Me.grdAcc_AgiRep.RowHeight = 15
        Me.grdAcc_AgiRep.Size = New System.Drawing.Size(880, 376)
        Me.grdAcc_AgiRep.TabIndex = 1
        Me.grdAcc_AgiRep.Text = "C1TrueDBGrid1"
        '
        'Cal
        '
        Me.Cal.Location = New System.Drawing.Point(111, 97)
        Me.Cal.Name = "Cal"
        Me.Cal.TabIndex = 179
        Me.Cal.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdTotals)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 520)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(906, 72)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        '
        'grdTotals
        '
        Me.grdTotals.AllowEditing = False
        Me.grdTotals.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdTotals.ColumnInfo = "6,0,0,0,0,85,Columns:"
        Me.grdTotals.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grdTotals.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdTotals.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.grdTotals.Location = New System.Drawing.Point(16, 16)
        Me.grdTotals.Name = "grdTotals"
        Me.grdTotals.Rows.Count = 2
        Me.grdTotals.Rows.DefaultSize = 19
        Me.grdTotals.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdTotals.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.grdTotals.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.grdTotals.Size = New System.Drawing.Size(880, 48)
        Me.grdTotals.StyleInfo = resources.GetString("grdTotals.StyleInfo")
        Me.grdTotals.TabIndex = 1
        '
        'frmAccCLAcc_AgiRep
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Cal)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccCLAcc_AgiRep"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "7"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.bntPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdAcc_AgiRep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdTotals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
