Partial Public Class frmFroCasDet
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroCasDet))
        Me.grpCashDetail = New System.Windows.Forms.GroupBox()
        Me.LblRatePrivate = New System.Windows.Forms.Label()
        Me.btnXfrd = New System.Windows.Forms.Button()
        Me.txtFranchiseMemberID = New System.Windows.Forms.TextBox()
        Me.lblFranchiseMemberID = New System.Windows.Forms.Label()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.btnGotoRes = New System.Windows.Forms.Button()
        Me.txtPayMethod = New System.Windows.Forms.TextBox()
        Me.btnCal2 = New System.Windows.Forms.Button()
        Me.btnCal1 = New System.Windows.Forms.Button()
        Me.txtDepartureDate = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtArrivalDate = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblFolioGuest = New System.Windows.Forms.Label()
        Me.txtDateThru = New System.Windows.Forms.TextBox()
        Me.txtDateFrom = New System.Windows.Forms.TextBox()
        Me.cboPostingTypes = New System.Windows.Forms.ComboBox()
        Me.cboPostingCodes = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFolioNum = New System.Windows.Forms.TextBox()
        Me.lblResStatus = New System.Windows.Forms.Label()
        Me.txtRoomNum = New System.Windows.Forms.TextBox()
        Me.txtFolioName = New System.Windows.Forms.TextBox()
        Me.txtFolioBalance = New System.Windows.Forms.TextBox()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.lblRoomNum = New System.Windows.Forms.Label()
        Me.grdCharges = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.grpPostingBox = New System.Windows.Forms.GroupBox()
        Me.btnTTSetup = New System.Windows.Forms.Button()
        Me.lblReference = New System.Windows.Forms.Label()
        Me.txtReference = New System.Windows.Forms.TextBox()
        Me.cmdCCInfo = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.cmdDetail = New System.Windows.Forms.Button()
        Me.txtOverride = New BelroVan.Controls.DataColumnBox()
        Me.txtAmount = New BelroVan.Controls.DataColumnBox()
        Me.lblOverride = New System.Windows.Forms.Label()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblAcctCode = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.cboAcctCode = New System.Windows.Forms.ComboBox()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.grpCashDetail.SuspendLayout()
        CType(Me.grdCharges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPostingBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpCashDetail
        '
        Me.grpCashDetail.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.grpCashDetail.Controls.Add(Me.LblRatePrivate)
        Me.grpCashDetail.Controls.Add(Me.btnXfrd)
        Me.grpCashDetail.Controls.Add(Me.txtFranchiseMemberID)
        Me.grpCashDetail.Controls.Add(Me.lblFranchiseMemberID)
        Me.grpCashDetail.Controls.Add(Me.txtComments)
        Me.grpCashDetail.Controls.Add(Me.lblComment)
        Me.grpCashDetail.Controls.Add(Me.btnGotoRes)
        Me.grpCashDetail.Controls.Add(Me.txtPayMethod)
        Me.grpCashDetail.Controls.Add(Me.btnCal2)
        Me.grpCashDetail.Controls.Add(Me.btnCal1)
        Me.grpCashDetail.Controls.Add(Me.txtDepartureDate)
        Me.grpCashDetail.Controls.Add(Me.Label6)
        Me.grpCashDetail.Controls.Add(Me.txtArrivalDate)
        Me.grpCashDetail.Controls.Add(Me.Label5)
        Me.grpCashDetail.Controls.Add(Me.lblFolioGuest)
        Me.grpCashDetail.Controls.Add(Me.txtDateThru)
        Me.grpCashDetail.Controls.Add(Me.txtDateFrom)
        Me.grpCashDetail.Controls.Add(Me.cboPostingTypes)
        Me.grpCashDetail.Controls.Add(Me.cboPostingCodes)
        Me.grpCashDetail.Controls.Add(Me.Label4)
        Me.grpCashDetail.Controls.Add(Me.Label3)
        Me.grpCashDetail.Controls.Add(Me.Label2)
        Me.grpCashDetail.Controls.Add(Me.Label1)
        Me.grpCashDetail.Controls.Add(Me.txtFolioNum)
        Me.grpCashDetail.Controls.Add(Me.lblResStatus)
        Me.grpCashDetail.Controls.Add(Me.txtRoomNum)
        Me.grpCashDetail.Controls.Add(Me.txtFolioName)
        Me.grpCashDetail.Controls.Add(Me.txtFolioBalance)
        Me.grpCashDetail.Controls.Add(Me.lblBalance)
        Me.grpCashDetail.Controls.Add(Me.lblRoomNum)
        Me.grpCashDetail.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpCashDetail.Location = New System.Drawing.Point(8, 5)
        Me.grpCashDetail.Name = "grpCashDetail"
        Me.grpCashDetail.Size = New System.Drawing.Size(904, 131)
        Me.grpCashDetail.TabIndex = 0
        Me.grpCashDetail.TabStop = False
        '
        'LblRatePrivate
        '
        Me.LblRatePrivate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblRatePrivate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRatePrivate.ForeColor = System.Drawing.Color.Red
        Me.LblRatePrivate.Location = New System.Drawing.Point(577, 59)
        Me.LblRatePrivate.Name = "LblRatePrivate"
        Me.LblRatePrivate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblRatePrivate.Size = New System.Drawing.Size(146, 22)
        Me.LblRatePrivate.TabIndex = 52
        Me.LblRatePrivate.Text = "Rate Private"
        Me.LblRatePrivate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblRatePrivate.Visible = False
        '
        'btnXfrd
        '
        Me.btnXfrd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXfrd.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnXfrd.ForeColor = System.Drawing.Color.White
        Me.btnXfrd.Image = CType(resources.GetObject("btnXfrd.Image"), System.Drawing.Image)
        Me.btnXfrd.Location = New System.Drawing.Point(4, 85)
        Me.btnXfrd.Name = "btnXfrd"
        Me.btnXfrd.Size = New System.Drawing.Size(48, 42)
        Me.btnXfrd.TabIndex = 51
        Me.btnXfrd.UseVisualStyleBackColor = False
        '
        'txtFranchiseMemberID
        '
        Me.txtFranchiseMemberID.Location = New System.Drawing.Point(577, 109)
        Me.txtFranchiseMemberID.Name = "txtFranchiseMemberID"
        Me.txtFranchiseMemberID.ReadOnly = True
        Me.txtFranchiseMemberID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFranchiseMemberID.Size = New System.Drawing.Size(146, 18)
        Me.txtFranchiseMemberID.TabIndex = 50
        '
        'lblFranchiseMemberID
        '
        Me.lblFranchiseMemberID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFranchiseMemberID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFranchiseMemberID.Location = New System.Drawing.Point(577, 86)
        Me.lblFranchiseMemberID.Name = "lblFranchiseMemberID"
        Me.lblFranchiseMemberID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFranchiseMemberID.Size = New System.Drawing.Size(146, 22)
        Me.lblFranchiseMemberID.TabIndex = 49
        Me.lblFranchiseMemberID.Text = "Loyalty ID"
        Me.lblFranchiseMemberID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(153, 107)
        Me.txtComments.Name = "txtComments"
        Me.txtComments.ReadOnly = True
        Me.txtComments.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtComments.Size = New System.Drawing.Size(394, 18)
        Me.txtComments.TabIndex = 48
        '
        'lblComment
        '
        Me.lblComment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblComment.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComment.Location = New System.Drawing.Point(56, 108)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(97, 18)
        Me.lblComment.TabIndex = 47
        Me.lblComment.Text = "Comments"
        Me.lblComment.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnGotoRes
        '
        Me.btnGotoRes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGotoRes.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGotoRes.ForeColor = System.Drawing.Color.Transparent
        Me.btnGotoRes.Image = CType(resources.GetObject("btnGotoRes.Image"), System.Drawing.Image)
        Me.btnGotoRes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnGotoRes.Location = New System.Drawing.Point(4, 14)
        Me.btnGotoRes.Name = "btnGotoRes"
        Me.btnGotoRes.Size = New System.Drawing.Size(44, 47)
        Me.btnGotoRes.TabIndex = 46
        Me.btnGotoRes.TabStop = False
        Me.btnGotoRes.UseVisualStyleBackColor = False
        '
        'txtPayMethod
        '
        Me.txtPayMethod.Location = New System.Drawing.Point(753, 36)
        Me.txtPayMethod.Name = "txtPayMethod"
        Me.txtPayMethod.ReadOnly = True
        Me.txtPayMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPayMethod.Size = New System.Drawing.Size(144, 18)
        Me.txtPayMethod.TabIndex = 45
        Me.txtPayMethod.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnCal2
        '
        Me.btnCal2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal2.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal2.Image = CType(resources.GetObject("btnCal2.Image"), System.Drawing.Image)
        Me.btnCal2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCal2.Location = New System.Drawing.Point(869, 107)
        Me.btnCal2.Name = "btnCal2"
        Me.btnCal2.Size = New System.Drawing.Size(29, 21)
        Me.btnCal2.TabIndex = 33
        Me.btnCal2.TabStop = False
        Me.btnCal2.Text = "..."
        '
        'btnCal1
        '
        Me.btnCal1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal1.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal1.Image = CType(resources.GetObject("btnCal1.Image"), System.Drawing.Image)
        Me.btnCal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCal1.Location = New System.Drawing.Point(869, 71)
        Me.btnCal1.Name = "btnCal1"
        Me.btnCal1.Size = New System.Drawing.Size(29, 21)
        Me.btnCal1.TabIndex = 32
        Me.btnCal1.TabStop = False
        Me.btnCal1.Text = "..."
        '
        'txtDepartureDate
        '
        Me.txtDepartureDate.Location = New System.Drawing.Point(419, 40)
        Me.txtDepartureDate.Name = "txtDepartureDate"
        Me.txtDepartureDate.ReadOnly = True
        Me.txtDepartureDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDepartureDate.Size = New System.Drawing.Size(128, 18)
        Me.txtDepartureDate.TabIndex = 9
        Me.txtDepartureDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(331, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 22)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Departure"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtArrivalDate
        '
        Me.txtArrivalDate.Location = New System.Drawing.Point(419, 16)
        Me.txtArrivalDate.Name = "txtArrivalDate"
        Me.txtArrivalDate.ReadOnly = True
        Me.txtArrivalDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArrivalDate.Size = New System.Drawing.Size(128, 18)
        Me.txtArrivalDate.TabIndex = 7
        Me.txtArrivalDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(331, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 22)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Arrival"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFolioGuest
        '
        Me.lblFolioGuest.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFolioGuest.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolioGuest.Location = New System.Drawing.Point(224, 16)
        Me.lblFolioGuest.Name = "lblFolioGuest"
        Me.lblFolioGuest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFolioGuest.Size = New System.Drawing.Size(53, 22)
        Me.lblFolioGuest.TabIndex = 3
        Me.lblFolioGuest.Text = "Folio"
        Me.lblFolioGuest.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDateThru
        '
        Me.txtDateThru.Location = New System.Drawing.Point(753, 109)
        Me.txtDateThru.Name = "txtDateThru"
        Me.txtDateThru.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDateThru.Size = New System.Drawing.Size(115, 18)
        Me.txtDateThru.TabIndex = 20
        '
        'txtDateFrom
        '
        Me.txtDateFrom.Location = New System.Drawing.Point(753, 72)
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDateFrom.Size = New System.Drawing.Size(115, 18)
        Me.txtDateFrom.TabIndex = 18
        '
        'cboPostingTypes
        '
        Me.cboPostingTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPostingTypes.Items.AddRange(New Object() {"All", "Charges Only", "Payments Only"})
        Me.cboPostingTypes.Location = New System.Drawing.Point(331, 85)
        Me.cboPostingTypes.Name = "cboPostingTypes"
        Me.cboPostingTypes.Size = New System.Drawing.Size(216, 20)
        Me.cboPostingTypes.TabIndex = 16
        '
        'cboPostingCodes
        '
        Me.cboPostingCodes.DropDownWidth = 280
        Me.cboPostingCodes.Location = New System.Drawing.Point(56, 85)
        Me.cboPostingCodes.Name = "cboPostingCodes"
        Me.cboPostingCodes.Size = New System.Drawing.Size(245, 20)
        Me.cboPostingCodes.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(56, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(245, 18)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Posting Code"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(753, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 16)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "To"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(753, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 16)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "From"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(331, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(216, 18)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Posting Type"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFolioNum
        '
        Me.txtFolioNum.Location = New System.Drawing.Point(277, 17)
        Me.txtFolioNum.Name = "txtFolioNum"
        Me.txtFolioNum.ReadOnly = True
        Me.txtFolioNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFolioNum.Size = New System.Drawing.Size(24, 18)
        Me.txtFolioNum.TabIndex = 4
        Me.txtFolioNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblResStatus
        '
        Me.lblResStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblResStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResStatus.Location = New System.Drawing.Point(753, 12)
        Me.lblResStatus.Name = "lblResStatus"
        Me.lblResStatus.Size = New System.Drawing.Size(144, 24)
        Me.lblResStatus.TabIndex = 12
        Me.lblResStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtRoomNum
        '
        Me.txtRoomNum.Location = New System.Drawing.Point(158, 17)
        Me.txtRoomNum.Name = "txtRoomNum"
        Me.txtRoomNum.ReadOnly = True
        Me.txtRoomNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRoomNum.Size = New System.Drawing.Size(66, 18)
        Me.txtRoomNum.TabIndex = 2
        '
        'txtFolioName
        '
        Me.txtFolioName.Location = New System.Drawing.Point(56, 41)
        Me.txtFolioName.Name = "txtFolioName"
        Me.txtFolioName.ReadOnly = True
        Me.txtFolioName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFolioName.Size = New System.Drawing.Size(245, 18)
        Me.txtFolioName.TabIndex = 5
        '
        'txtFolioBalance
        '
        Me.txtFolioBalance.Location = New System.Drawing.Point(577, 36)
        Me.txtFolioBalance.Name = "txtFolioBalance"
        Me.txtFolioBalance.ReadOnly = True
        Me.txtFolioBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFolioBalance.Size = New System.Drawing.Size(146, 18)
        Me.txtFolioBalance.TabIndex = 11
        Me.txtFolioBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBalance
        '
        Me.lblBalance.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBalance.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalance.Location = New System.Drawing.Point(577, 14)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBalance.Size = New System.Drawing.Size(146, 22)
        Me.lblBalance.TabIndex = 10
        Me.lblBalance.Text = "Balance"
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRoomNum
        '
        Me.lblRoomNum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRoomNum.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoomNum.Location = New System.Drawing.Point(56, 16)
        Me.lblRoomNum.Name = "lblRoomNum"
        Me.lblRoomNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRoomNum.Size = New System.Drawing.Size(102, 22)
        Me.lblRoomNum.TabIndex = 1
        Me.lblRoomNum.Text = "Room #"
        Me.lblRoomNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdCharges
        '
        Me.grdCharges.AllowAddNew = True
        Me.grdCharges.AllowColMove = False
        Me.grdCharges.AllowColSelect = False
        Me.grdCharges.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdCharges.AllowSort = False
        Me.grdCharges.BackColor = System.Drawing.Color.White
        Me.grdCharges.CaptionHeight = 17
        Me.grdCharges.CausesValidation = False
        Me.grdCharges.DirectionAfterEnter = C1.Win.C1TrueDBGrid.DirectionAfterEnterEnum.MoveDown
        Me.grdCharges.Images.Add(CType(resources.GetObject("grdCharges.Images"), System.Drawing.Image))
        Me.grdCharges.Location = New System.Drawing.Point(8, 136)
        Me.grdCharges.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdCharges.Name = "grdCharges"
        Me.grdCharges.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdCharges.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdCharges.PreviewInfo.ZoomFactor = 75.0R
        Me.grdCharges.PrintInfo.PageSettings = CType(resources.GetObject("grdCharges.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdCharges.PropBag = resources.GetString("grdCharges.PropBag")
        Me.grdCharges.RowHeight = 15
        Me.grdCharges.Size = New System.Drawing.Size(904, 392)
        Me.grdCharges.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.grdCharges.TabIndex = 21
        '
        'grpPostingBox
        '
        Me.grpPostingBox.Controls.Add(Me.btnTTSetup)
        Me.grpPostingBox.Controls.Add(Me.lblReference)
        Me.grpPostingBox.Controls.Add(Me.txtReference)
        Me.grpPostingBox.Controls.Add(Me.cmdCCInfo)
        Me.grpPostingBox.Controls.Add(Me.btnCancel)
        Me.grpPostingBox.Controls.Add(Me.btnSave)
        Me.grpPostingBox.Controls.Add(Me.cmdDetail)
        Me.grpPostingBox.Controls.Add(Me.txtOverride)
        Me.grpPostingBox.Controls.Add(Me.txtAmount)
        Me.grpPostingBox.Controls.Add(Me.lblOverride)
        Me.grpPostingBox.Controls.Add(Me.lblAmount)
        Me.grpPostingBox.Controls.Add(Me.lblDescription)
        Me.grpPostingBox.Controls.Add(Me.lblAcctCode)
        Me.grpPostingBox.Controls.Add(Me.txtDescription)
        Me.grpPostingBox.Controls.Add(Me.cboAcctCode)
        Me.grpPostingBox.Location = New System.Drawing.Point(8, 533)
        Me.grpPostingBox.Name = "grpPostingBox"
        Me.grpPostingBox.Size = New System.Drawing.Size(904, 72)
        Me.grpPostingBox.TabIndex = 22
        Me.grpPostingBox.TabStop = False
        Me.grpPostingBox.Text = "Detail Posting"
        '
        'btnTTSetup
        '
        Me.btnTTSetup.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnTTSetup.FlatAppearance.BorderSize = 0
        Me.btnTTSetup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTTSetup.ForeColor = System.Drawing.Color.White
        Me.btnTTSetup.Location = New System.Drawing.Point(641, 16)
        Me.btnTTSetup.Name = "btnTTSetup"
        Me.btnTTSetup.Size = New System.Drawing.Size(59, 22)
        Me.btnTTSetup.TabIndex = 213
        Me.btnTTSetup.Text = "EDIT"
        Me.btnTTSetup.UseVisualStyleBackColor = False
        '
        'lblReference
        '
        Me.lblReference.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReference.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReference.Location = New System.Drawing.Point(299, 19)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Size = New System.Drawing.Size(156, 21)
        Me.lblReference.TabIndex = 27
        Me.lblReference.Text = "Reference"
        Me.lblReference.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtReference
        '
        Me.txtReference.Location = New System.Drawing.Point(299, 40)
        Me.txtReference.MaxLength = 21
        Me.txtReference.Name = "txtReference"
        Me.txtReference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReference.Size = New System.Drawing.Size(156, 21)
        Me.txtReference.TabIndex = 28
        '
        'cmdCCInfo
        '
        Me.cmdCCInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCCInfo.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmdCCInfo.ForeColor = System.Drawing.Color.Transparent
        Me.cmdCCInfo.Image = CType(resources.GetObject("cmdCCInfo.Image"), System.Drawing.Image)
        Me.cmdCCInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCCInfo.Location = New System.Drawing.Point(638, 18)
        Me.cmdCCInfo.Name = "cmdCCInfo"
        Me.cmdCCInfo.Size = New System.Drawing.Size(64, 20)
        Me.cmdCCInfo.TabIndex = 33
        Me.cmdCCInfo.TabStop = False
        Me.cmdCCInfo.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.ForeColor = System.Drawing.Color.Transparent
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(800, 16)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(93, 46)
        Me.btnCancel.TabIndex = 36
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.ForeColor = System.Drawing.Color.Transparent
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(704, 16)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(93, 46)
        Me.btnSave.TabIndex = 35
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'cmdDetail
        '
        Me.cmdDetail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDetail.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmdDetail.ForeColor = System.Drawing.Color.Transparent
        Me.cmdDetail.Image = CType(resources.GetObject("cmdDetail.Image"), System.Drawing.Image)
        Me.cmdDetail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDetail.Location = New System.Drawing.Point(639, 40)
        Me.cmdDetail.Name = "cmdDetail"
        Me.cmdDetail.Size = New System.Drawing.Size(61, 20)
        Me.cmdDetail.TabIndex = 34
        Me.cmdDetail.TabStop = False
        '
        'txtOverride
        '
        Me.txtOverride.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.Yes
        Me.txtOverride.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Currency
        Me.txtOverride.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Currency
        Me.txtOverride.Location = New System.Drawing.Point(547, 40)
        Me.txtOverride.Name = "txtOverride"
        Me.txtOverride.Size = New System.Drawing.Size(90, 21)
        Me.txtOverride.TabIndex = 32
        Me.txtOverride.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOverride.Value = ""
        '
        'txtAmount
        '
        Me.txtAmount.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.Yes
        Me.txtAmount.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Currency
        Me.txtAmount.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Currency
        Me.txtAmount.Location = New System.Drawing.Point(456, 40)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(90, 21)
        Me.txtAmount.TabIndex = 30
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmount.Value = ""
        '
        'lblOverride
        '
        Me.lblOverride.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOverride.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOverride.Location = New System.Drawing.Point(547, 19)
        Me.lblOverride.Name = "lblOverride"
        Me.lblOverride.Size = New System.Drawing.Size(90, 21)
        Me.lblOverride.TabIndex = 31
        Me.lblOverride.Text = "Override"
        Me.lblOverride.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAmount
        '
        Me.lblAmount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.Location = New System.Drawing.Point(456, 19)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(90, 21)
        Me.lblAmount.TabIndex = 29
        Me.lblAmount.Text = "Amount"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDescription
        '
        Me.lblDescription.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(75, 19)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(224, 21)
        Me.lblDescription.TabIndex = 25
        Me.lblDescription.Text = "Description"
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAcctCode
        '
        Me.lblAcctCode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAcctCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcctCode.Location = New System.Drawing.Point(16, 19)
        Me.lblAcctCode.Name = "lblAcctCode"
        Me.lblAcctCode.Size = New System.Drawing.Size(59, 21)
        Me.lblAcctCode.TabIndex = 23
        Me.lblAcctCode.Text = "Code"
        Me.lblAcctCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(75, 40)
        Me.txtDescription.MaxLength = 30
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescription.Size = New System.Drawing.Size(224, 21)
        Me.txtDescription.TabIndex = 26
        '
        'cboAcctCode
        '
        Me.cboAcctCode.DropDownWidth = 280
        Me.cboAcctCode.Location = New System.Drawing.Point(16, 40)
        Me.cboAcctCode.Name = "cboAcctCode"
        Me.cboAcctCode.Size = New System.Drawing.Size(59, 21)
        Me.cboAcctCode.TabIndex = 24
        '
        'Cal1
        '
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(649, 136)
        Me.Cal1.MaxSelectionCount = 31
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 42
        Me.Cal1.Visible = False
        '
        'frmFroCasDet
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cal1)
        Me.Controls.Add(Me.grpPostingBox)
        Me.Controls.Add(Me.grdCharges)
        Me.Controls.Add(Me.grpCashDetail)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroCasDet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpCashDetail.ResumeLayout(False)
        Me.grpCashDetail.PerformLayout()
        CType(Me.grdCharges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPostingBox.ResumeLayout(False)
        Me.grpPostingBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
