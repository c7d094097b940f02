<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSAMSetup
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub
	Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents grdSourceCategoryCodes As C1.Win.C1TrueDBGrid.C1TrueDBGrid
	Friend WithEvents grdMarketSegments As C1.Win.C1TrueDBGrid.C1TrueDBGrid
	Friend WithEvents grdReasons As C1.Win.C1TrueDBGrid.C1TrueDBGrid
	Friend WithEvents grdReferralCodes As C1.Win.C1TrueDBGrid.C1TrueDBGrid
	Friend WithEvents cboMarket As System.Windows.Forms.ComboBox
	Friend WithEvents chkReqMarquet As System.Windows.Forms.CheckBox
	Friend WithEvents lbldefault As System.Windows.Forms.Label
	Friend WithEvents cboReferral As System.Windows.Forms.ComboBox
	Friend WithEvents chkRequiredReferral As System.Windows.Forms.CheckBox
	Friend WithEvents lblDefaultReferral As System.Windows.Forms.Label
	Friend WithEvents lblDefaultReason As System.Windows.Forms.Label
	Friend WithEvents chkRequiredReason As System.Windows.Forms.CheckBox
	Friend WithEvents cboReason As System.Windows.Forms.ComboBox

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSAMSetup))
		Me.GroupBox4 = New System.Windows.Forms.GroupBox
		Me.lblDefaultReferral = New System.Windows.Forms.Label
		Me.chkRequiredReferral = New System.Windows.Forms.CheckBox
		Me.cboReferral = New System.Windows.Forms.ComboBox
		Me.grdReferralCodes = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
		Me.GroupBox3 = New System.Windows.Forms.GroupBox
		Me.lblDefaultReason = New System.Windows.Forms.Label
		Me.chkRequiredReason = New System.Windows.Forms.CheckBox
		Me.cboReason = New System.Windows.Forms.ComboBox
		Me.grdReasons = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.chkReqMarquet = New System.Windows.Forms.CheckBox
		Me.lbldefault = New System.Windows.Forms.Label
		Me.cboMarket = New System.Windows.Forms.ComboBox
		Me.grdMarketSegments = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.grdSourceCategoryCodes = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
		Me.GroupBox4.SuspendLayout()
		CType(Me.grdReferralCodes, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox3.SuspendLayout()
		CType(Me.grdReasons, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox2.SuspendLayout()
		CType(Me.grdMarketSegments, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox1.SuspendLayout()
		CType(Me.grdSourceCategoryCodes, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'GroupBox4
		'
		Me.GroupBox4.Controls.Add(Me.lblDefaultReferral)
		Me.GroupBox4.Controls.Add(Me.chkRequiredReferral)
		Me.GroupBox4.Controls.Add(Me.cboReferral)
		Me.GroupBox4.Controls.Add(Me.grdReferralCodes)
		Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox4.Location = New System.Drawing.Point(402, 300)
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.Size = New System.Drawing.Size(512, 295)
		Me.GroupBox4.TabIndex = 7
		Me.GroupBox4.TabStop = False
		Me.GroupBox4.Text = "REFERRAL CODES"
		'
		'lblDefaultReferral
		'
		Me.lblDefaultReferral.Location = New System.Drawing.Point(167, 27)
		Me.lblDefaultReferral.Name = "lblDefaultReferral"
		Me.lblDefaultReferral.Size = New System.Drawing.Size(116, 20)
		Me.lblDefaultReferral.TabIndex = 3
		Me.lblDefaultReferral.Text = "Default"
		Me.lblDefaultReferral.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblDefaultReferral.Visible = False
		'
		'chkRequiredReferral
		'
		Me.chkRequiredReferral.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkRequiredReferral.Location = New System.Drawing.Point(16, 24)
		Me.chkRequiredReferral.Name = "chkRequiredReferral"
		Me.chkRequiredReferral.Size = New System.Drawing.Size(107, 24)
		Me.chkRequiredReferral.TabIndex = 2
		Me.chkRequiredReferral.Text = "Required"
		Me.chkRequiredReferral.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'cboReferral
		'
		Me.cboReferral.Location = New System.Drawing.Point(289, 26)
		Me.cboReferral.Name = "cboReferral"
		Me.cboReferral.Size = New System.Drawing.Size(208, 24)
		Me.cboReferral.TabIndex = 1
		Me.cboReferral.Visible = False
		'
		'grdReferralCodes
		'
		Me.grdReferralCodes.AllowAddNew = True
		Me.grdReferralCodes.AllowDelete = True
		Me.grdReferralCodes.BackColor = System.Drawing.Color.White
		Me.grdReferralCodes.CaptionHeight = 17
		Me.grdReferralCodes.EditDropDown = False
		Me.grdReferralCodes.ExtendRightColumn = True
		Me.grdReferralCodes.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grdReferralCodes.Images.Add(CType(resources.GetObject("grdReferralCodes.Images"), System.Drawing.Image))
		Me.grdReferralCodes.Location = New System.Drawing.Point(19, 56)
		Me.grdReferralCodes.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
		Me.grdReferralCodes.Name = "grdReferralCodes"
		Me.grdReferralCodes.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.grdReferralCodes.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.grdReferralCodes.PreviewInfo.ZoomFactor = 75
		Me.grdReferralCodes.PrintInfo.PageSettings = CType(resources.GetObject("grdReferralCodes.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.grdReferralCodes.PropBag = resources.GetString("grdReferralCodes.PropBag")
		Me.grdReferralCodes.RowHeight = 15
		Me.grdReferralCodes.Size = New System.Drawing.Size(478, 224)
		Me.grdReferralCodes.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
		Me.grdReferralCodes.TabIndex = 0
		Me.grdReferralCodes.TabStop = False
		Me.grdReferralCodes.Text = "C1TrueDBGrid2"
		Me.grdReferralCodes.WrapCellPointer = True
		'
		'GroupBox3
		'
		Me.GroupBox3.Controls.Add(Me.lblDefaultReason)
		Me.GroupBox3.Controls.Add(Me.chkRequiredReason)
		Me.GroupBox3.Controls.Add(Me.cboReason)
		Me.GroupBox3.Controls.Add(Me.grdReasons)
		Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox3.Location = New System.Drawing.Point(0, 300)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(404, 295)
		Me.GroupBox3.TabIndex = 6
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "REASON FOR STAY"
		'
		'lblDefaultReason
		'
		Me.lblDefaultReason.Location = New System.Drawing.Point(136, 26)
		Me.lblDefaultReason.Name = "lblDefaultReason"
		Me.lblDefaultReason.Size = New System.Drawing.Size(116, 20)
		Me.lblDefaultReason.TabIndex = 3
		Me.lblDefaultReason.Text = "Default"
		Me.lblDefaultReason.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblDefaultReason.Visible = False
		'
		'chkRequiredReason
		'
		Me.chkRequiredReason.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkRequiredReason.Location = New System.Drawing.Point(16, 24)
		Me.chkRequiredReason.Name = "chkRequiredReason"
		Me.chkRequiredReason.Size = New System.Drawing.Size(107, 24)
		Me.chkRequiredReason.TabIndex = 2
		Me.chkRequiredReason.Text = "Required"
		Me.chkRequiredReason.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'cboReason
		'
		Me.cboReason.Location = New System.Drawing.Point(258, 24)
		Me.cboReason.Name = "cboReason"
		Me.cboReason.Size = New System.Drawing.Size(126, 24)
		Me.cboReason.TabIndex = 1
		Me.cboReason.Visible = False
		'
		'grdReasons
		'
		Me.grdReasons.AllowAddNew = True
		Me.grdReasons.AllowDelete = True
		Me.grdReasons.BackColor = System.Drawing.Color.White
		Me.grdReasons.CaptionHeight = 17
		Me.grdReasons.EditDropDown = False
		Me.grdReasons.ExtendRightColumn = True
		Me.grdReasons.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grdReasons.Images.Add(CType(resources.GetObject("grdReasons.Images"), System.Drawing.Image))
		Me.grdReasons.Location = New System.Drawing.Point(19, 56)
		Me.grdReasons.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
		Me.grdReasons.Name = "grdReasons"
		Me.grdReasons.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.grdReasons.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.grdReasons.PreviewInfo.ZoomFactor = 75
		Me.grdReasons.PrintInfo.PageSettings = CType(resources.GetObject("grdReasons.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.grdReasons.PropBag = resources.GetString("grdReasons.PropBag")
		Me.grdReasons.RowHeight = 15
		Me.grdReasons.Size = New System.Drawing.Size(367, 224)
		Me.grdReasons.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
		Me.grdReasons.TabIndex = 0
		Me.grdReasons.TabStop = False
		Me.grdReasons.Text = "C1TrueDBGrid3"
		Me.grdReasons.WrapCellPointer = True
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.chkReqMarquet)
		Me.GroupBox2.Controls.Add(Me.lbldefault)
		Me.GroupBox2.Controls.Add(Me.cboMarket)
		Me.GroupBox2.Controls.Add(Me.grdMarketSegments)
		Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox2.Location = New System.Drawing.Point(402, 0)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(512, 312)
		Me.GroupBox2.TabIndex = 5
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "MARKET SEGMENTS"
		'
		'chkReqMarquet
		'
		Me.chkReqMarquet.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkReqMarquet.Location = New System.Drawing.Point(16, 24)
		Me.chkReqMarquet.Name = "chkReqMarquet"
		Me.chkReqMarquet.Size = New System.Drawing.Size(107, 24)
		Me.chkReqMarquet.TabIndex = 5
		Me.chkReqMarquet.Text = "Required"
		Me.chkReqMarquet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lbldefault
		'
		Me.lbldefault.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbldefault.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lbldefault.Location = New System.Drawing.Point(167, 25)
		Me.lbldefault.Name = "lbldefault"
		Me.lbldefault.Size = New System.Drawing.Size(116, 20)
		Me.lbldefault.TabIndex = 4
		Me.lbldefault.Text = "Default"
		Me.lbldefault.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lbldefault.Visible = False
		'
		'cboMarket
		'
		Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboMarket.Location = New System.Drawing.Point(289, 24)
		Me.cboMarket.Name = "cboMarket"
		Me.cboMarket.Size = New System.Drawing.Size(208, 24)
		Me.cboMarket.TabIndex = 2
		Me.cboMarket.Visible = False
		'
		'grdMarketSegments
		'
		Me.grdMarketSegments.AllowAddNew = True
		Me.grdMarketSegments.AllowDelete = True
		Me.grdMarketSegments.BackColor = System.Drawing.Color.White
		Me.grdMarketSegments.CaptionHeight = 17
		Me.grdMarketSegments.EditDropDown = False
		Me.grdMarketSegments.ExtendRightColumn = True
		Me.grdMarketSegments.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grdMarketSegments.Images.Add(CType(resources.GetObject("grdMarketSegments.Images"), System.Drawing.Image))
		Me.grdMarketSegments.Location = New System.Drawing.Point(19, 56)
		Me.grdMarketSegments.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
		Me.grdMarketSegments.Name = "grdMarketSegments"
		Me.grdMarketSegments.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.grdMarketSegments.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.grdMarketSegments.PreviewInfo.ZoomFactor = 75
		Me.grdMarketSegments.PrintInfo.PageSettings = CType(resources.GetObject("grdMarketSegments.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.grdMarketSegments.PropBag = resources.GetString("grdMarketSegments.PropBag")
		Me.grdMarketSegments.RowHeight = 15
		Me.grdMarketSegments.Size = New System.Drawing.Size(478, 224)
		Me.grdMarketSegments.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
		Me.grdMarketSegments.TabIndex = 0
		Me.grdMarketSegments.TabStop = False
		Me.grdMarketSegments.Text = "C1TrueDBGrid1"
		Me.grdMarketSegments.WrapCellPointer = True
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.grdSourceCategoryCodes)
		Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(404, 308)
		Me.GroupBox1.TabIndex = 4
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "COMPANY CATEGORY CODES"
		'
		'grdSourceCategoryCodes
		'
		Me.grdSourceCategoryCodes.AllowAddNew = True
		Me.grdSourceCategoryCodes.AllowDelete = True
		Me.grdSourceCategoryCodes.BackColor = System.Drawing.Color.White
		Me.grdSourceCategoryCodes.CaptionHeight = 17
		Me.grdSourceCategoryCodes.EditDropDown = False
		Me.grdSourceCategoryCodes.ExtendRightColumn = True
		Me.grdSourceCategoryCodes.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grdSourceCategoryCodes.Images.Add(CType(resources.GetObject("grdSourceCategoryCodes.Images"), System.Drawing.Image))
		Me.grdSourceCategoryCodes.Location = New System.Drawing.Point(19, 30)
		Me.grdSourceCategoryCodes.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
		Me.grdSourceCategoryCodes.Name = "grdSourceCategoryCodes"
		Me.grdSourceCategoryCodes.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.grdSourceCategoryCodes.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.grdSourceCategoryCodes.PreviewInfo.ZoomFactor = 75
		Me.grdSourceCategoryCodes.PrintInfo.PageSettings = CType(resources.GetObject("grdSourceCategoryCodes.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.grdSourceCategoryCodes.PropBag = resources.GetString("grdSourceCategoryCodes.PropBag")
		Me.grdSourceCategoryCodes.RowHeight = 15
		Me.grdSourceCategoryCodes.Size = New System.Drawing.Size(367, 250)
		Me.grdSourceCategoryCodes.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
		Me.grdSourceCategoryCodes.TabIndex = 0
		Me.grdSourceCategoryCodes.TabStop = False
		Me.grdSourceCategoryCodes.Text = "C1TrueDBGrid1"
		Me.grdSourceCategoryCodes.WrapCellPointer = True
		'
		'frmSAMSetup
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(1008, 714)
		Me.Controls.Add(Me.GroupBox4)
		Me.Controls.Add(Me.GroupBox3)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox1)
		Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.Name = "frmSAMSetup"
		Me.Text = "frmSAMSetup"
		Me.GroupBox4.ResumeLayout(False)
		CType(Me.grdReferralCodes, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox3.ResumeLayout(False)
		CType(Me.grdReasons, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox2.ResumeLayout(False)
		CType(Me.grdMarketSegments, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox1.ResumeLayout(False)
		CType(Me.grdSourceCategoryCodes, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
