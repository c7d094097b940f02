Partial Class frmSetAccRep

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetAccRep))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdOperatorCashDrop = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pbCityLedger = New System.Windows.Forms.PictureBox()
        Me.pbGuestLedger = New System.Windows.Forms.PictureBox()
        Me.grdDailyDetail = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.pbReload = New System.Windows.Forms.PictureBox()
        Me.cboGLAccountNo = New System.Windows.Forms.ComboBox()
        Me.grdGLAccount = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.grdAccountingPeriod = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdOperatorCashDrop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.pbCityLedger, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbGuestLedger, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDailyDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.pbReload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdGLAccount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.grdAccountingPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdOperatorCashDrop)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(520, 192)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "OPERATOR CASH DROP REPORT CATEGORIES"
        '
        'grdOperatorCashDrop
        '
        Me.grdOperatorCashDrop.AllowAddNew = True
        Me.grdOperatorCashDrop.AllowDelete = True
        Me.grdOperatorCashDrop.BackColor = System.Drawing.Color.White
        Me.grdOperatorCashDrop.CaptionHeight = 17
        Me.grdOperatorCashDrop.EditDropDown = False
        Me.grdOperatorCashDrop.ExtendRightColumn = True
        Me.grdOperatorCashDrop.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdOperatorCashDrop.Images.Add(CType(resources.GetObject("grdOperatorCashDrop.Images"), System.Drawing.Image))
        Me.grdOperatorCashDrop.Location = New System.Drawing.Point(167, 24)
        Me.grdOperatorCashDrop.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
        Me.grdOperatorCashDrop.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.Simple
        Me.grdOperatorCashDrop.Name = "grdOperatorCashDrop"
        Me.grdOperatorCashDrop.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdOperatorCashDrop.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdOperatorCashDrop.PreviewInfo.ZoomFactor = 75.0R
        Me.grdOperatorCashDrop.PrintInfo.PageSettings = CType(resources.GetObject("grdOperatorCashDrop.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdOperatorCashDrop.PropBag = resources.GetString("grdOperatorCashDrop.PropBag")
        Me.grdOperatorCashDrop.RowHeight = 15
        Me.grdOperatorCashDrop.Size = New System.Drawing.Size(278, 150)
        Me.grdOperatorCashDrop.TabAcrossSplits = True
        Me.grdOperatorCashDrop.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdOperatorCashDrop.TabIndex = 0
        Me.grdOperatorCashDrop.TabStop = False
        Me.grdOperatorCashDrop.Text = "C1TrueDBGrid4"
        Me.grdOperatorCashDrop.WrapCellPointer = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.pbCityLedger)
        Me.GroupBox2.Controls.Add(Me.pbGuestLedger)
        Me.GroupBox2.Controls.Add(Me.grdDailyDetail)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(0, 185)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(520, 213)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "DAILY DETAIL REPORT CATEGORIES"
        '
        'pbCityLedger
        '
        Me.pbCityLedger.Image = CType(resources.GetObject("pbCityLedger.Image"), System.Drawing.Image)
        Me.pbCityLedger.Location = New System.Drawing.Point(41, 120)
        Me.pbCityLedger.Name = "pbCityLedger"
        Me.pbCityLedger.Size = New System.Drawing.Size(90, 45)
        Me.pbCityLedger.TabIndex = 4
        Me.pbCityLedger.TabStop = False
        '
        'pbGuestLedger
        '
        Me.pbGuestLedger.Image = CType(resources.GetObject("pbGuestLedger.Image"), System.Drawing.Image)
        Me.pbGuestLedger.Location = New System.Drawing.Point(41, 56)
        Me.pbGuestLedger.Name = "pbGuestLedger"
        Me.pbGuestLedger.Size = New System.Drawing.Size(90, 45)
        Me.pbGuestLedger.TabIndex = 3
        Me.pbGuestLedger.TabStop = False
        '
        'grdDailyDetail
        '
        Me.grdDailyDetail.AllowAddNew = True
        Me.grdDailyDetail.AllowDelete = True
        Me.grdDailyDetail.BackColor = System.Drawing.Color.White
        Me.grdDailyDetail.CaptionHeight = 17
        Me.grdDailyDetail.EditDropDown = False
        Me.grdDailyDetail.ExtendRightColumn = True
        Me.grdDailyDetail.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdDailyDetail.Images.Add(CType(resources.GetObject("grdDailyDetail.Images"), System.Drawing.Image))
        Me.grdDailyDetail.Location = New System.Drawing.Point(167, 24)
        Me.grdDailyDetail.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
        Me.grdDailyDetail.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.Simple
        Me.grdDailyDetail.Name = "grdDailyDetail"
        Me.grdDailyDetail.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdDailyDetail.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdDailyDetail.PreviewInfo.ZoomFactor = 75.0R
        Me.grdDailyDetail.PrintInfo.PageSettings = CType(resources.GetObject("grdDailyDetail.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdDailyDetail.PropBag = resources.GetString("grdDailyDetail.PropBag")
        Me.grdDailyDetail.RowHeight = 15
        Me.grdDailyDetail.Size = New System.Drawing.Size(278, 166)
        Me.grdDailyDetail.TabAcrossSplits = True
        Me.grdDailyDetail.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdDailyDetail.TabIndex = 0
        Me.grdDailyDetail.TabStop = False
        Me.grdDailyDetail.Text = "C1TrueDBGrid3"
        Me.grdDailyDetail.WrapCellPointer = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.pbReload)
        Me.GroupBox4.Controls.Add(Me.cboGLAccountNo)
        Me.GroupBox4.Controls.Add(Me.grdGLAccount)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(518, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(392, 648)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "GENERAL LEDGER ACCOUNTS"
        '
        'pbReload
        '
        Me.pbReload.BackColor = System.Drawing.Color.Transparent
        Me.pbReload.Enabled = False
        Me.pbReload.Image = CType(resources.GetObject("pbReload.Image"), System.Drawing.Image)
        Me.pbReload.Location = New System.Drawing.Point(264, 32)
        Me.pbReload.Name = "pbReload"
        Me.pbReload.Size = New System.Drawing.Size(90, 45)
        Me.pbReload.TabIndex = 142
        Me.pbReload.TabStop = False
        Me.pbReload.Visible = False
        '
        'cboGLAccountNo
        '
        Me.cboGLAccountNo.Location = New System.Drawing.Point(24, 96)
        Me.cboGLAccountNo.Name = "cboGLAccountNo"
        Me.cboGLAccountNo.Size = New System.Drawing.Size(328, 22)
        Me.cboGLAccountNo.TabIndex = 4
        '
        'grdGLAccount
        '
        Me.grdGLAccount.AllowAddNew = True
        Me.grdGLAccount.AllowDelete = True
        Me.grdGLAccount.BackColor = System.Drawing.Color.White
        Me.grdGLAccount.CaptionHeight = 17
        Me.grdGLAccount.EditDropDown = False
        Me.grdGLAccount.ExtendRightColumn = True
        Me.grdGLAccount.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdGLAccount.Images.Add(CType(resources.GetObject("grdGLAccount.Images"), System.Drawing.Image))
        Me.grdGLAccount.Location = New System.Drawing.Point(24, 144)
        Me.grdGLAccount.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
        Me.grdGLAccount.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.Simple
        Me.grdGLAccount.Name = "grdGLAccount"
        Me.grdGLAccount.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdGLAccount.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdGLAccount.PreviewInfo.ZoomFactor = 75.0R
        Me.grdGLAccount.PrintInfo.PageSettings = CType(resources.GetObject("grdGLAccount.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdGLAccount.PropBag = resources.GetString("grdGLAccount.PropBag")
        Me.grdGLAccount.RowHeight = 15
        Me.grdGLAccount.Size = New System.Drawing.Size(328, 472)
        Me.grdGLAccount.TabAcrossSplits = True
        Me.grdGLAccount.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdGLAccount.TabIndex = 3
        Me.grdGLAccount.TabStop = False
        Me.grdGLAccount.Text = "C1TrueDBGrid1"
        Me.grdGLAccount.WrapCellPointer = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(224, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "GUEST LEDGER G/L ACCT#"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.grdAccountingPeriod)
        Me.GroupBox5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(0, 390)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(520, 258)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "ACCOUNTING PERIODS"
        '
        'grdAccountingPeriod
        '
        Me.grdAccountingPeriod.AllowAddNew = True
        Me.grdAccountingPeriod.AllowColMove = False
        Me.grdAccountingPeriod.AllowSort = False
        Me.grdAccountingPeriod.BackColor = System.Drawing.Color.White
        Me.grdAccountingPeriod.CaptionHeight = 17
        Me.grdAccountingPeriod.EditDropDown = False
        Me.grdAccountingPeriod.ExtendRightColumn = True
        Me.grdAccountingPeriod.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdAccountingPeriod.Images.Add(CType(resources.GetObject("grdAccountingPeriod.Images"), System.Drawing.Image))
        Me.grdAccountingPeriod.Location = New System.Drawing.Point(53, 24)
        Me.grdAccountingPeriod.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
        Me.grdAccountingPeriod.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.Simple
        Me.grdAccountingPeriod.Name = "grdAccountingPeriod"
        Me.grdAccountingPeriod.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdAccountingPeriod.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdAccountingPeriod.PreviewInfo.ZoomFactor = 75.0R
        Me.grdAccountingPeriod.PrintInfo.PageSettings = CType(resources.GetObject("grdAccountingPeriod.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdAccountingPeriod.PropBag = resources.GetString("grdAccountingPeriod.PropBag")
        Me.grdAccountingPeriod.RowHeight = 15
        Me.grdAccountingPeriod.Size = New System.Drawing.Size(392, 200)
        Me.grdAccountingPeriod.TabAcrossSplits = True
        Me.grdAccountingPeriod.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdAccountingPeriod.TabIndex = 0
        Me.grdAccountingPeriod.TabStop = False
        Me.grdAccountingPeriod.Text = "C1TrueDBGrid2"
        Me.grdAccountingPeriod.WrapCellPointer = True
        '
        'frmSetAccRep
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetAccRep"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmSetAccRep"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdOperatorCashDrop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.pbCityLedger, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbGuestLedger, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDailyDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.pbReload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdGLAccount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.grdAccountingPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents grdAccountingPeriod As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents grdGLAccount As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents grdDailyDetail As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents grdOperatorCashDrop As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents pbGuestLedger As System.Windows.Forms.PictureBox
    Friend WithEvents pbCityLedger As System.Windows.Forms.PictureBox
    Friend WithEvents cboGLAccountNo As System.Windows.Forms.ComboBox
    Friend WithEvents pbReload As System.Windows.Forms.PictureBox
End Class
