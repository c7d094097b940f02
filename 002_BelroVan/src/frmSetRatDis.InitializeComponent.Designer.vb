Partial Class frmSetRatDis
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetRatDis))
        Dim Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style2 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style3 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style4 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style5 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style6 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style7 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style8 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style9 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style10 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style11 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style12 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style13 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style14 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style15 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style16 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style17 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style18 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style19 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style20 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style21 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style22 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style23 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style24 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style25 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style26 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style27 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style28 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style29 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style30 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style31 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style32 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style33 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style34 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style35 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style36 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style37 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style38 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style39 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style40 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grpFixedDiscountValidation = New System.Windows.Forms.GroupBox()
        Me.lblFixedDiscountDelta = New System.Windows.Forms.Label()
        Me.lblFixedDiscountMin = New System.Windows.Forms.Label()
        Me.txtFixedDiscountDelta = New System.Windows.Forms.TextBox()
        Me.txtFixedDiscountMin = New System.Windows.Forms.TextBox()
        Me.txtFixedDiscountMax = New System.Windows.Forms.TextBox()
        Me.lblFixedDiscountMax = New System.Windows.Forms.Label()
        Me.pbRateLevel = New System.Windows.Forms.PictureBox()
        Me.grpRateLevel = New System.Windows.Forms.GroupBox()
        Me.grdGeneric = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pbGeneral = New System.Windows.Forms.PictureBox()
        Me.pbGuarantee = New System.Windows.Forms.PictureBox()
        Me.cboWE_CXLCodeID = New System.Windows.Forms.ComboBox()
        Me.cboWD_CXLCodeID = New System.Windows.Forms.ComboBox()
        Me.cboWE_ConfirmCodeID = New System.Windows.Forms.ComboBox()
        Me.cboWD_ConfirmCodeID = New System.Windows.Forms.ComboBox()
        Me.LblRACK = New System.Windows.Forms.Label()
        Me.pbSave = New System.Windows.Forms.PictureBox()
        Me.pbCal1 = New System.Windows.Forms.PictureBox()
        Me.grdBlackout = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtGlobalDate = New System.Windows.Forms.TextBox()
        Me.grdDiscountCode = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.chkRateLevelEnabled = New System.Windows.Forms.CheckBox()
        Me.cboAcctCode = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown()
        Me.cboDiscountType = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown()
        Me.MyComboConfirm = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown()
        Me.MyComboCXL = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown()
        Me.MyComboRateLevel = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown()
        Me.GroupBox1.SuspendLayout()
        Me.grpFixedDiscountValidation.SuspendLayout()
        CType(Me.pbRateLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRateLevel.SuspendLayout()
        CType(Me.grdGeneric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbGuarantee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdBlackout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDiscountCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboAcctCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboDiscountType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MyComboConfirm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MyComboCXL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MyComboRateLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grpFixedDiscountValidation)
        Me.GroupBox1.Controls.Add(Me.pbRateLevel)
        Me.GroupBox1.Controls.Add(Me.grpRateLevel)
        Me.GroupBox1.Controls.Add(Me.pbGeneral)
        Me.GroupBox1.Controls.Add(Me.pbGuarantee)
        Me.GroupBox1.Controls.Add(Me.cboWE_CXLCodeID)
        Me.GroupBox1.Controls.Add(Me.cboWD_CXLCodeID)
        Me.GroupBox1.Controls.Add(Me.cboWE_ConfirmCodeID)
        Me.GroupBox1.Controls.Add(Me.cboWD_ConfirmCodeID)
        Me.GroupBox1.Controls.Add(Me.LblRACK)
        Me.GroupBox1.Controls.Add(Me.pbSave)
        Me.GroupBox1.Controls.Add(Me.pbCal1)
        Me.GroupBox1.Controls.Add(Me.grdBlackout)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtGlobalDate)
        Me.GroupBox1.Controls.Add(Me.grdDiscountCode)
        Me.GroupBox1.Controls.Add(Me.Cal1)
        Me.GroupBox1.Controls.Add(Me.chkRateLevelEnabled)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(912, 568)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "DISCOUNT CODES"
        '
        'grpFixedDiscountValidation
        '
        Me.grpFixedDiscountValidation.Controls.Add(Me.lblFixedDiscountDelta)
        Me.grpFixedDiscountValidation.Controls.Add(Me.lblFixedDiscountMin)
        Me.grpFixedDiscountValidation.Controls.Add(Me.txtFixedDiscountDelta)
        Me.grpFixedDiscountValidation.Controls.Add(Me.txtFixedDiscountMin)
        Me.grpFixedDiscountValidation.Controls.Add(Me.txtFixedDiscountMax)
        Me.grpFixedDiscountValidation.Controls.Add(Me.lblFixedDiscountMax)
        Me.grpFixedDiscountValidation.Location = New System.Drawing.Point(8, 506)
        Me.grpFixedDiscountValidation.Name = "grpFixedDiscountValidation"
        Me.grpFixedDiscountValidation.Size = New System.Drawing.Size(733, 56)
        Me.grpFixedDiscountValidation.TabIndex = 520
        Me.grpFixedDiscountValidation.TabStop = False
        Me.grpFixedDiscountValidation.Text = "Fixed/Exception Rates Validation"
        '
        'lblFixedDiscountDelta
        '
        Me.lblFixedDiscountDelta.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFixedDiscountDelta.Location = New System.Drawing.Point(372, 20)
        Me.lblFixedDiscountDelta.Name = "lblFixedDiscountDelta"
        Me.lblFixedDiscountDelta.Size = New System.Drawing.Size(70, 24)
        Me.lblFixedDiscountDelta.TabIndex = 4
        Me.lblFixedDiscountDelta.Text = "Delta"
        Me.lblFixedDiscountDelta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFixedDiscountMin
        '
        Me.lblFixedDiscountMin.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFixedDiscountMin.Location = New System.Drawing.Point(207, 20)
        Me.lblFixedDiscountMin.Name = "lblFixedDiscountMin"
        Me.lblFixedDiscountMin.Size = New System.Drawing.Size(67, 24)
        Me.lblFixedDiscountMin.TabIndex = 2
        Me.lblFixedDiscountMin.Text = "Min"
        Me.lblFixedDiscountMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFixedDiscountDelta
        '
        Me.txtFixedDiscountDelta.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFixedDiscountDelta.Location = New System.Drawing.Point(444, 22)
        Me.txtFixedDiscountDelta.Name = "txtFixedDiscountDelta"
        Me.txtFixedDiscountDelta.Size = New System.Drawing.Size(86, 22)
        Me.txtFixedDiscountDelta.TabIndex = 5
        '
        'txtFixedDiscountMin
        '
        Me.txtFixedDiscountMin.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFixedDiscountMin.Location = New System.Drawing.Point(280, 22)
        Me.txtFixedDiscountMin.Name = "txtFixedDiscountMin"
        Me.txtFixedDiscountMin.Size = New System.Drawing.Size(86, 22)
        Me.txtFixedDiscountMin.TabIndex = 3
        '
        'txtFixedDiscountMax
        '
        Me.txtFixedDiscountMax.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFixedDiscountMax.Location = New System.Drawing.Point(115, 22)
        Me.txtFixedDiscountMax.Name = "txtFixedDiscountMax"
        Me.txtFixedDiscountMax.Size = New System.Drawing.Size(86, 22)
        Me.txtFixedDiscountMax.TabIndex = 1
        '
        'lblFixedDiscountMax
        '
        Me.lblFixedDiscountMax.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFixedDiscountMax.Location = New System.Drawing.Point(50, 20)
        Me.lblFixedDiscountMax.Name = "lblFixedDiscountMax"
        Me.lblFixedDiscountMax.Size = New System.Drawing.Size(65, 24)
        Me.lblFixedDiscountMax.TabIndex = 0
        Me.lblFixedDiscountMax.Text = "Max"
        Me.lblFixedDiscountMax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbRateLevel
        '
        Me.pbRateLevel.Image = CType(resources.GetObject("pbRateLevel.Image"), System.Drawing.Image)
        Me.pbRateLevel.Location = New System.Drawing.Point(632, 18)
        Me.pbRateLevel.Name = "pbRateLevel"
        Me.pbRateLevel.Size = New System.Drawing.Size(96, 32)
        Me.pbRateLevel.TabIndex = 309
        Me.pbRateLevel.TabStop = False
        '
        'grpRateLevel
        '
        Me.grpRateLevel.Controls.Add(Me.grdGeneric)
        Me.grpRateLevel.Location = New System.Drawing.Point(8, 50)
        Me.grpRateLevel.Name = "grpRateLevel"
        Me.grpRateLevel.Size = New System.Drawing.Size(384, 250)
        Me.grpRateLevel.TabIndex = 308
        Me.grpRateLevel.TabStop = False
        Me.grpRateLevel.Text = "Rate Level"
        Me.grpRateLevel.Visible = False
        '
        'grdGeneric
        '
        Me.grdGeneric.BackColor = System.Drawing.Color.White
        Me.grdGeneric.ColumnInfo = "9,0,0,0,0,100,Columns:1{Width:100;Style:""DataType:System.String;TextAlign:LeftC" &
    "enter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdGeneric.ExtendLastCol = True
        Me.grdGeneric.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdGeneric.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdGeneric.Location = New System.Drawing.Point(10, 20)
        Me.grdGeneric.Name = "grdGeneric"
        Me.grdGeneric.Rows.Count = 1
        Me.grdGeneric.Rows.DefaultSize = 20
        Me.grdGeneric.Size = New System.Drawing.Size(370, 220)
        Me.grdGeneric.StyleInfo = resources.GetString("grdGeneric.StyleInfo")
        Me.grdGeneric.TabIndex = 306
        '
        'pbGeneral
        '
        Me.pbGeneral.Image = CType(resources.GetObject("pbGeneral.Image"), System.Drawing.Image)
        Me.pbGeneral.Location = New System.Drawing.Point(440, 16)
        Me.pbGeneral.Name = "pbGeneral"
        Me.pbGeneral.Size = New System.Drawing.Size(88, 32)
        Me.pbGeneral.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbGeneral.TabIndex = 53
        Me.pbGeneral.TabStop = False
        '
        'pbGuarantee
        '
        Me.pbGuarantee.Image = CType(resources.GetObject("pbGuarantee.Image"), System.Drawing.Image)
        Me.pbGuarantee.Location = New System.Drawing.Point(536, 16)
        Me.pbGuarantee.Name = "pbGuarantee"
        Me.pbGuarantee.Size = New System.Drawing.Size(88, 32)
        Me.pbGuarantee.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbGuarantee.TabIndex = 52
        Me.pbGuarantee.TabStop = False
        '
        'cboWE_CXLCodeID
        '
        Me.cboWE_CXLCodeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWE_CXLCodeID.DropDownWidth = 236
        Me.cboWE_CXLCodeID.Location = New System.Drawing.Point(349, 24)
        Me.cboWE_CXLCodeID.Name = "cboWE_CXLCodeID"
        Me.cboWE_CXLCodeID.Size = New System.Drawing.Size(81, 24)
        Me.cboWE_CXLCodeID.TabIndex = 5
        Me.cboWE_CXLCodeID.Visible = False
        '
        'cboWD_CXLCodeID
        '
        Me.cboWD_CXLCodeID.BackColor = System.Drawing.Color.White
        Me.cboWD_CXLCodeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWD_CXLCodeID.DropDownWidth = 236
        Me.cboWD_CXLCodeID.Location = New System.Drawing.Point(258, 24)
        Me.cboWD_CXLCodeID.Name = "cboWD_CXLCodeID"
        Me.cboWD_CXLCodeID.Size = New System.Drawing.Size(81, 24)
        Me.cboWD_CXLCodeID.TabIndex = 50
        Me.cboWD_CXLCodeID.Visible = False
        '
        'cboWE_ConfirmCodeID
        '
        Me.cboWE_ConfirmCodeID.BackColor = System.Drawing.Color.White
        Me.cboWE_ConfirmCodeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWE_ConfirmCodeID.DropDownWidth = 236
        Me.cboWE_ConfirmCodeID.Location = New System.Drawing.Point(167, 24)
        Me.cboWE_ConfirmCodeID.Name = "cboWE_ConfirmCodeID"
        Me.cboWE_ConfirmCodeID.Size = New System.Drawing.Size(81, 24)
        Me.cboWE_ConfirmCodeID.TabIndex = 4
        Me.cboWE_ConfirmCodeID.Visible = False
        '
        'cboWD_ConfirmCodeID
        '
        Me.cboWD_ConfirmCodeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWD_ConfirmCodeID.DropDownWidth = 236
        Me.cboWD_ConfirmCodeID.Location = New System.Drawing.Point(76, 24)
        Me.cboWD_ConfirmCodeID.Name = "cboWD_ConfirmCodeID"
        Me.cboWD_ConfirmCodeID.Size = New System.Drawing.Size(81, 24)
        Me.cboWD_ConfirmCodeID.TabIndex = 2
        Me.cboWD_ConfirmCodeID.Visible = False
        '
        'LblRACK
        '
        Me.LblRACK.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRACK.Location = New System.Drawing.Point(6, 24)
        Me.LblRACK.Name = "LblRACK"
        Me.LblRACK.Size = New System.Drawing.Size(71, 24)
        Me.LblRACK.TabIndex = 1
        Me.LblRACK.Text = "RACK"
        Me.LblRACK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblRACK.Visible = False
        '
        'pbSave
        '
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.Location = New System.Drawing.Point(776, 472)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(90, 45)
        Me.pbSave.TabIndex = 46
        Me.pbSave.TabStop = False
        '
        'pbCal1
        '
        Me.pbCal1.BackgroundImage = CType(resources.GetObject("pbCal1.BackgroundImage"), System.Drawing.Image)
        Me.pbCal1.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbCal1.Location = New System.Drawing.Point(880, 440)
        Me.pbCal1.Name = "pbCal1"
        Me.pbCal1.Size = New System.Drawing.Size(25, 22)
        Me.pbCal1.TabIndex = 44
        Me.pbCal1.TabStop = False
        '
        'grdBlackout
        '
        Me.grdBlackout.AllowAddNew = True
        Me.grdBlackout.AllowDelete = True
        Me.grdBlackout.CaptionHeight = 17
        Me.grdBlackout.DirectionAfterEnter = C1.Win.C1TrueDBGrid.DirectionAfterEnterEnum.MoveDown
        Me.grdBlackout.EditDropDown = False
        Me.grdBlackout.ExtendRightColumn = True
        Me.grdBlackout.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdBlackout.Images.Add(CType(resources.GetObject("grdBlackout.Images"), System.Drawing.Image))
        Me.grdBlackout.Location = New System.Drawing.Point(744, 29)
        Me.grdBlackout.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdBlackout.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdBlackout.Name = "grdBlackout"
        Me.grdBlackout.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdBlackout.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdBlackout.PreviewInfo.ZoomFactor = 75.0R
        Me.grdBlackout.PrintInfo.PageSettings = CType(resources.GetObject("grdBlackout.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdBlackout.PropBag = resources.GetString("grdBlackout.PropBag")
        Me.grdBlackout.RowHeight = 15
        Me.grdBlackout.Size = New System.Drawing.Size(160, 358)
        Me.grdBlackout.TabAcrossSplits = True
        Me.grdBlackout.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdBlackout.TabIndex = 9
        Me.grdBlackout.TabStop = False
        Me.grdBlackout.Text = "C1TrueDBGrid1"
        Me.grdBlackout.WrapCellPointer = True
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(752, 398)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 39)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "GLOBAL BLACKOUT DATE"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtGlobalDate
        '
        Me.txtGlobalDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGlobalDate.Location = New System.Drawing.Point(752, 442)
        Me.txtGlobalDate.Name = "txtGlobalDate"
        Me.txtGlobalDate.Size = New System.Drawing.Size(124, 22)
        Me.txtGlobalDate.TabIndex = 11
        '
        'grdDiscountCode
        '
        Me.grdDiscountCode.AllowAddNew = True
        Me.grdDiscountCode.AllowDelete = True
        Me.grdDiscountCode.EditDropDown = False
        Me.grdDiscountCode.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdDiscountCode.Images.Add(CType(resources.GetObject("grdDiscountCode.Images"), System.Drawing.Image))
        Me.grdDiscountCode.Location = New System.Drawing.Point(7, 56)
        Me.grdDiscountCode.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdDiscountCode.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdDiscountCode.Name = "grdDiscountCode"
        Me.grdDiscountCode.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdDiscountCode.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdDiscountCode.PreviewInfo.ZoomFactor = 75.0R
        Me.grdDiscountCode.PrintInfo.PageSettings = CType(resources.GetObject("grdDiscountCode.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdDiscountCode.PropBag = resources.GetString("grdDiscountCode.PropBag")
        Me.grdDiscountCode.Size = New System.Drawing.Size(733, 446)
        Me.grdDiscountCode.TabAcrossSplits = True
        Me.grdDiscountCode.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdDiscountCode.TabIndex = 8
        Me.grdDiscountCode.TabStop = False
        Me.grdDiscountCode.Text = "C1TrueDBGrid1"
        Me.grdDiscountCode.WrapCellPointer = True
        '
        'Cal1
        '
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(654, 254)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 45
        Me.Cal1.Visible = False
        '
        'chkRateLevelEnabled
        '
        Me.chkRateLevelEnabled.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkRateLevelEnabled.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRateLevelEnabled.Location = New System.Drawing.Point(8, 25)
        Me.chkRateLevelEnabled.Name = "chkRateLevelEnabled"
        Me.chkRateLevelEnabled.Size = New System.Drawing.Size(182, 20)
        Me.chkRateLevelEnabled.TabIndex = 513
        Me.chkRateLevelEnabled.Text = "Rate Level Enabled"
        Me.chkRateLevelEnabled.UseVisualStyleBackColor = False
        Me.chkRateLevelEnabled.Visible = False
        '
        'cboAcctCode
        '
        Me.cboAcctCode.AllowColMove = True
        Me.cboAcctCode.AllowColSelect = True
        Me.cboAcctCode.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.cboAcctCode.AlternatingRows = False
        Me.cboAcctCode.CaptionHeight = 17
        Me.cboAcctCode.CaptionStyle = Style1
        Me.cboAcctCode.ColumnCaptionHeight = 17
        Me.cboAcctCode.ColumnFooterHeight = 17
        Me.cboAcctCode.EvenRowStyle = Style2
        Me.cboAcctCode.FetchRowStyles = False
        Me.cboAcctCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAcctCode.FooterStyle = Style3
        Me.cboAcctCode.HeadingStyle = Style4
        Me.cboAcctCode.HighLightRowStyle = Style5
        Me.cboAcctCode.Images.Add(CType(resources.GetObject("cboAcctCode.Images"), System.Drawing.Image))
        Me.cboAcctCode.Location = New System.Drawing.Point(928, 16)
        Me.cboAcctCode.Name = "cboAcctCode"
        Me.cboAcctCode.OddRowStyle = Style6
        Me.cboAcctCode.PropBag = resources.GetString("cboAcctCode.PropBag")
        Me.cboAcctCode.RecordSelectorStyle = Style7
        Me.cboAcctCode.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.cboAcctCode.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.[Single]
        Me.cboAcctCode.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboAcctCode.ScrollTips = False
        Me.cboAcctCode.Size = New System.Drawing.Size(145, 129)
        Me.cboAcctCode.Style = Style8
        Me.cboAcctCode.TabIndex = 8
        Me.cboAcctCode.Text = "C1TrueDBDropdown2"
        Me.cboAcctCode.Visible = False
        '
        'cboDiscountType
        '
        Me.cboDiscountType.AllowColMove = True
        Me.cboDiscountType.AllowColSelect = True
        Me.cboDiscountType.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.cboDiscountType.AlternatingRows = False
        Me.cboDiscountType.CaptionHeight = 17
        Me.cboDiscountType.CaptionStyle = Style9
        Me.cboDiscountType.ColumnCaptionHeight = 17
        Me.cboDiscountType.ColumnFooterHeight = 17
        Me.cboDiscountType.EvenRowStyle = Style10
        Me.cboDiscountType.FetchRowStyles = False
        Me.cboDiscountType.FooterStyle = Style11
        Me.cboDiscountType.HeadingStyle = Style12
        Me.cboDiscountType.HighLightRowStyle = Style13
        Me.cboDiscountType.Images.Add(CType(resources.GetObject("cboDiscountType.Images"), System.Drawing.Image))
        Me.cboDiscountType.Location = New System.Drawing.Point(928, 152)
        Me.cboDiscountType.Name = "cboDiscountType"
        Me.cboDiscountType.OddRowStyle = Style14
        Me.cboDiscountType.PropBag = resources.GetString("cboDiscountType.PropBag")
        Me.cboDiscountType.RecordSelectorStyle = Style15
        Me.cboDiscountType.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.cboDiscountType.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.[Single]
        Me.cboDiscountType.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboDiscountType.ScrollTips = False
        Me.cboDiscountType.Size = New System.Drawing.Size(145, 129)
        Me.cboDiscountType.Style = Style16
        Me.cboDiscountType.TabIndex = 9
        Me.cboDiscountType.Visible = False
        '
        'MyComboConfirm
        '
        Me.MyComboConfirm.AllowColMove = True
        Me.MyComboConfirm.AllowColSelect = True
        Me.MyComboConfirm.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.MyComboConfirm.AlternatingRows = False
        Me.MyComboConfirm.CaptionHeight = 17
        Me.MyComboConfirm.CaptionStyle = Style17
        Me.MyComboConfirm.ColumnCaptionHeight = 17
        Me.MyComboConfirm.ColumnFooterHeight = 17
        Me.MyComboConfirm.EvenRowStyle = Style18
        Me.MyComboConfirm.FetchRowStyles = False
        Me.MyComboConfirm.FooterStyle = Style19
        Me.MyComboConfirm.HeadingStyle = Style20
        Me.MyComboConfirm.HighLightRowStyle = Style21
        Me.MyComboConfirm.Images.Add(CType(resources.GetObject("MyComboConfirm.Images"), System.Drawing.Image))
        Me.MyComboConfirm.Location = New System.Drawing.Point(928, 288)
        Me.MyComboConfirm.Name = "MyComboConfirm"
        Me.MyComboConfirm.OddRowStyle = Style22
        Me.MyComboConfirm.PropBag = resources.GetString("MyComboConfirm.PropBag")
        Me.MyComboConfirm.RecordSelectorStyle = Style23
        Me.MyComboConfirm.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.MyComboConfirm.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.[Single]
        Me.MyComboConfirm.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.MyComboConfirm.ScrollTips = False
        Me.MyComboConfirm.Size = New System.Drawing.Size(145, 129)
        Me.MyComboConfirm.Style = Style24
        Me.MyComboConfirm.TabIndex = 10
        Me.MyComboConfirm.Visible = False
        '
        'MyComboCXL
        '
        Me.MyComboCXL.AllowColMove = True
        Me.MyComboCXL.AllowColSelect = True
        Me.MyComboCXL.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.MyComboCXL.AlternatingRows = False
        Me.MyComboCXL.CaptionHeight = 17
        Me.MyComboCXL.CaptionStyle = Style25
        Me.MyComboCXL.ColumnCaptionHeight = 17
        Me.MyComboCXL.ColumnFooterHeight = 17
        Me.MyComboCXL.EvenRowStyle = Style26
        Me.MyComboCXL.FetchRowStyles = False
        Me.MyComboCXL.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MyComboCXL.FooterStyle = Style27
        Me.MyComboCXL.HeadingStyle = Style28
        Me.MyComboCXL.HighLightRowStyle = Style29
        Me.MyComboCXL.Images.Add(CType(resources.GetObject("MyComboCXL.Images"), System.Drawing.Image))
        Me.MyComboCXL.Location = New System.Drawing.Point(928, 424)
        Me.MyComboCXL.Name = "MyComboCXL"
        Me.MyComboCXL.OddRowStyle = Style30
        Me.MyComboCXL.PropBag = resources.GetString("MyComboCXL.PropBag")
        Me.MyComboCXL.RecordSelectorStyle = Style31
        Me.MyComboCXL.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.MyComboCXL.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.[Single]
        Me.MyComboCXL.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.MyComboCXL.ScrollTips = False
        Me.MyComboCXL.Size = New System.Drawing.Size(145, 129)
        Me.MyComboCXL.Style = Style32
        Me.MyComboCXL.TabIndex = 11
        Me.MyComboCXL.Visible = False
        '
        'MyComboRateLevel
        '
        Me.MyComboRateLevel.AllowColMove = True
        Me.MyComboRateLevel.AllowColSelect = True
        Me.MyComboRateLevel.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.MyComboRateLevel.AlternatingRows = False
        Me.MyComboRateLevel.CaptionHeight = 17
        Me.MyComboRateLevel.CaptionStyle = Style33
        Me.MyComboRateLevel.ColumnCaptionHeight = 17
        Me.MyComboRateLevel.ColumnFooterHeight = 17
        Me.MyComboRateLevel.EvenRowStyle = Style34
        Me.MyComboRateLevel.FetchRowStyles = False
        Me.MyComboRateLevel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MyComboRateLevel.FooterStyle = Style35
        Me.MyComboRateLevel.HeadingStyle = Style36
        Me.MyComboRateLevel.HighLightRowStyle = Style37
        Me.MyComboRateLevel.Images.Add(CType(resources.GetObject("MyComboRateLevel.Images"), System.Drawing.Image))
        Me.MyComboRateLevel.Location = New System.Drawing.Point(1080, 424)
        Me.MyComboRateLevel.Name = "MyComboRateLevel"
        Me.MyComboRateLevel.OddRowStyle = Style38
        Me.MyComboRateLevel.PropBag = resources.GetString("MyComboRateLevel.PropBag")
        Me.MyComboRateLevel.RecordSelectorStyle = Style39
        Me.MyComboRateLevel.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.MyComboRateLevel.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.[Single]
        Me.MyComboRateLevel.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.MyComboRateLevel.ScrollTips = False
        Me.MyComboRateLevel.Size = New System.Drawing.Size(145, 129)
        Me.MyComboRateLevel.Style = Style40
        Me.MyComboRateLevel.TabIndex = 12
        Me.MyComboRateLevel.Visible = False
        '
        'frmSetRatDis
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(920, 576)
        Me.Controls.Add(Me.cboDiscountType)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.MyComboConfirm)
        Me.Controls.Add(Me.MyComboCXL)
        Me.Controls.Add(Me.MyComboRateLevel)
        Me.Controls.Add(Me.cboAcctCode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetRatDis"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmSetRatDis"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpFixedDiscountValidation.ResumeLayout(False)
        Me.grpFixedDiscountValidation.PerformLayout()
        CType(Me.pbRateLevel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRateLevel.ResumeLayout(False)
        CType(Me.grdGeneric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbGuarantee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdBlackout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDiscountCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboAcctCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboDiscountType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MyComboConfirm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MyComboCXL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MyComboRateLevel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
