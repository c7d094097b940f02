<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetProTax_Tourist
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetProTax_Tourist))
        Me.grpRateRanges = New System.Windows.Forms.GroupBox()
        Me.chkNetRate = New System.Windows.Forms.CheckBox()
        Me.grdRateRanges = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.lblOrderRate = New System.Windows.Forms.Label()
        Me.cboOrderRate = New System.Windows.Forms.ComboBox()
        Me.chkActive_Rate = New System.Windows.Forms.CheckBox()
        Me.grpSeasonalRanges = New System.Windows.Forms.GroupBox()
        Me.grdSeasonalRanges = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.lblOrderSeasonal = New System.Windows.Forms.Label()
        Me.chkActive_Seasonal = New System.Windows.Forms.CheckBox()
        Me.cboOrderSeasonal = New System.Windows.Forms.ComboBox()
        Me.grpAgeRanges = New System.Windows.Forms.GroupBox()
        Me.grdAgeRanges = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.lblOrderAge = New System.Windows.Forms.Label()
        Me.cboOrderAge = New System.Windows.Forms.ComboBox()
        Me.chkActive_Age = New System.Windows.Forms.CheckBox()
        Me.grpLengthOfStay = New System.Windows.Forms.GroupBox()
        Me.grdLOSRanges = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.lblOrderLOS = New System.Windows.Forms.Label()
        Me.cboOrderLOS = New System.Windows.Forms.ComboBox()
        Me.chkActive_Length = New System.Windows.Forms.CheckBox()
        Me.grpConditionsForExemption = New System.Windows.Forms.GroupBox()
        Me.grdExemptionsMaxNights = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.lblExemptionsMaxNights = New System.Windows.Forms.Label()
        Me.grdExemptionsAge = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.lblExemptionsAge = New System.Windows.Forms.Label()
        Me.grdExemptionsPersonal = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.lblExemptionsPersonal = New System.Windows.Forms.Label()
        Me.grpGeneralData = New System.Windows.Forms.GroupBox()
        Me.cboAcctCodes = New System.Windows.Forms.ComboBox()
        Me.txtAddtlDesc2 = New System.Windows.Forms.TextBox()
        Me.txtAddtlDesc1 = New System.Windows.Forms.TextBox()
        Me.txtDefaultTaxAmt = New System.Windows.Forms.TextBox()
        Me.txtAcctCodeDesc = New System.Windows.Forms.TextBox()
        Me.lblAcctCodeDesc = New System.Windows.Forms.Label()
        Me.lblAdditionalDescription2 = New System.Windows.Forms.Label()
        Me.lblAdditionalDescription1 = New System.Windows.Forms.Label()
        Me.lblAcctCode = New System.Windows.Forms.Label()
        Me.lblDefaultTaxAmount = New System.Windows.Forms.Label()
        Me.chkActive_General = New System.Windows.Forms.CheckBox()
        Me.grpRateRanges.SuspendLayout()
        CType(Me.grdRateRanges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSeasonalRanges.SuspendLayout()
        CType(Me.grdSeasonalRanges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAgeRanges.SuspendLayout()
        CType(Me.grdAgeRanges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLengthOfStay.SuspendLayout()
        CType(Me.grdLOSRanges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpConditionsForExemption.SuspendLayout()
        CType(Me.grdExemptionsMaxNights, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdExemptionsAge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdExemptionsPersonal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpGeneralData.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpRateRanges
        '
        Me.grpRateRanges.Controls.Add(Me.chkNetRate)
        Me.grpRateRanges.Controls.Add(Me.grdRateRanges)
        Me.grpRateRanges.Controls.Add(Me.lblOrderRate)
        Me.grpRateRanges.Controls.Add(Me.cboOrderRate)
        Me.grpRateRanges.Controls.Add(Me.chkActive_Rate)
        Me.grpRateRanges.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grpRateRanges.Location = New System.Drawing.Point(10, 8)
        Me.grpRateRanges.Name = "grpRateRanges"
        Me.grpRateRanges.Size = New System.Drawing.Size(450, 150)
        Me.grpRateRanges.TabIndex = 0
        Me.grpRateRanges.TabStop = False
        Me.grpRateRanges.Text = "RATE RANGES"
        '
        'chkNetRate
        '
        Me.chkNetRate.AutoSize = True
        Me.chkNetRate.Location = New System.Drawing.Point(156, 20)
        Me.chkNetRate.Name = "chkNetRate"
        Me.chkNetRate.Size = New System.Drawing.Size(89, 20)
        Me.chkNetRate.TabIndex = 56
        Me.chkNetRate.Text = "Net Rate"
        Me.chkNetRate.UseVisualStyleBackColor = True
        '
        'grdRateRanges
        '
        Me.grdRateRanges.AllowAddNew = True
        Me.grdRateRanges.AllowColMove = False
        Me.grdRateRanges.AllowDelete = True
        Me.grdRateRanges.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdRateRanges.AllowSort = False
        Me.grdRateRanges.BackColor = System.Drawing.Color.White
        Me.grdRateRanges.CaptionHeight = 17
        Me.grdRateRanges.CellTips = C1.Win.C1TrueDBGrid.CellTipEnum.Anchored
        Me.grdRateRanges.EditDropDown = False
        Me.grdRateRanges.ExtendRightColumn = True
        Me.grdRateRanges.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRateRanges.Images.Add(CType(resources.GetObject("grdRateRanges.Images"), System.Drawing.Image))
        Me.grdRateRanges.Location = New System.Drawing.Point(10, 44)
        Me.grdRateRanges.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdRateRanges.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdRateRanges.Name = "grdRateRanges"
        Me.grdRateRanges.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdRateRanges.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdRateRanges.PreviewInfo.ZoomFactor = 75.0R
        Me.grdRateRanges.PrintInfo.PageSettings = CType(resources.GetObject("grdRateRanges.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdRateRanges.PropBag = resources.GetString("grdRateRanges.PropBag")
        Me.grdRateRanges.RowHeight = 15
        Me.grdRateRanges.Size = New System.Drawing.Size(428, 86)
        Me.grdRateRanges.TabAcrossSplits = True
        Me.grdRateRanges.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdRateRanges.TabIndex = 55
        Me.grdRateRanges.TabStop = False
        Me.grdRateRanges.Text = "C1TrueDBGrid1"
        Me.grdRateRanges.WrapCellPointer = True
        '
        'lblOrderRate
        '
        Me.lblOrderRate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrderRate.Location = New System.Drawing.Point(239, 17)
        Me.lblOrderRate.Name = "lblOrderRate"
        Me.lblOrderRate.Size = New System.Drawing.Size(125, 21)
        Me.lblOrderRate.TabIndex = 5
        Me.lblOrderRate.Text = "Order  (1/2/3/4)"
        Me.lblOrderRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboOrderRate
        '
        Me.cboOrderRate.FormattingEnabled = True
        Me.cboOrderRate.Location = New System.Drawing.Point(370, 14)
        Me.cboOrderRate.Name = "cboOrderRate"
        Me.cboOrderRate.Size = New System.Drawing.Size(65, 24)
        Me.cboOrderRate.TabIndex = 1
        '
        'chkActive_Rate
        '
        Me.chkActive_Rate.AutoSize = True
        Me.chkActive_Rate.Location = New System.Drawing.Point(39, 20)
        Me.chkActive_Rate.Name = "chkActive_Rate"
        Me.chkActive_Rate.Size = New System.Drawing.Size(73, 20)
        Me.chkActive_Rate.TabIndex = 0
        Me.chkActive_Rate.Text = "Active"
        Me.chkActive_Rate.UseVisualStyleBackColor = True
        '
        'grpSeasonalRanges
        '
        Me.grpSeasonalRanges.Controls.Add(Me.grdSeasonalRanges)
        Me.grpSeasonalRanges.Controls.Add(Me.lblOrderSeasonal)
        Me.grpSeasonalRanges.Controls.Add(Me.chkActive_Seasonal)
        Me.grpSeasonalRanges.Controls.Add(Me.cboOrderSeasonal)
        Me.grpSeasonalRanges.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grpSeasonalRanges.Location = New System.Drawing.Point(458, 8)
        Me.grpSeasonalRanges.Name = "grpSeasonalRanges"
        Me.grpSeasonalRanges.Size = New System.Drawing.Size(450, 150)
        Me.grpSeasonalRanges.TabIndex = 1
        Me.grpSeasonalRanges.TabStop = False
        Me.grpSeasonalRanges.Text = "SEASONAL RANGES"
        '
        'grdSeasonalRanges
        '
        Me.grdSeasonalRanges.AllowAddNew = True
        Me.grdSeasonalRanges.AllowColMove = False
        Me.grdSeasonalRanges.AllowDelete = True
        Me.grdSeasonalRanges.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdSeasonalRanges.AllowSort = False
        Me.grdSeasonalRanges.BackColor = System.Drawing.Color.White
        Me.grdSeasonalRanges.CaptionHeight = 17
        Me.grdSeasonalRanges.EditDropDown = False
        Me.grdSeasonalRanges.ExtendRightColumn = True
        Me.grdSeasonalRanges.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSeasonalRanges.Images.Add(CType(resources.GetObject("grdSeasonalRanges.Images"), System.Drawing.Image))
        Me.grdSeasonalRanges.Location = New System.Drawing.Point(10, 44)
        Me.grdSeasonalRanges.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdSeasonalRanges.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdSeasonalRanges.Name = "grdSeasonalRanges"
        Me.grdSeasonalRanges.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdSeasonalRanges.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdSeasonalRanges.PreviewInfo.ZoomFactor = 75.0R
        Me.grdSeasonalRanges.PrintInfo.PageSettings = CType(resources.GetObject("grdSeasonalRanges.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdSeasonalRanges.PropBag = resources.GetString("grdSeasonalRanges.PropBag")
        Me.grdSeasonalRanges.RowHeight = 15
        Me.grdSeasonalRanges.Size = New System.Drawing.Size(420, 86)
        Me.grdSeasonalRanges.TabAcrossSplits = True
        Me.grdSeasonalRanges.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdSeasonalRanges.TabIndex = 56
        Me.grdSeasonalRanges.TabStop = False
        Me.grdSeasonalRanges.Text = "C1TrueDBGrid1"
        Me.grdSeasonalRanges.WrapCellPointer = True
        '
        'lblOrderSeasonal
        '
        Me.lblOrderSeasonal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrderSeasonal.Location = New System.Drawing.Point(153, 17)
        Me.lblOrderSeasonal.Name = "lblOrderSeasonal"
        Me.lblOrderSeasonal.Size = New System.Drawing.Size(210, 21)
        Me.lblOrderSeasonal.TabIndex = 5
        Me.lblOrderSeasonal.Text = "Order  (1/2/3/4)"
        Me.lblOrderSeasonal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkActive_Seasonal
        '
        Me.chkActive_Seasonal.AutoSize = True
        Me.chkActive_Seasonal.Location = New System.Drawing.Point(39, 21)
        Me.chkActive_Seasonal.Name = "chkActive_Seasonal"
        Me.chkActive_Seasonal.Size = New System.Drawing.Size(73, 20)
        Me.chkActive_Seasonal.TabIndex = 1
        Me.chkActive_Seasonal.Text = "Active"
        Me.chkActive_Seasonal.UseVisualStyleBackColor = True
        '
        'cboOrderSeasonal
        '
        Me.cboOrderSeasonal.FormattingEnabled = True
        Me.cboOrderSeasonal.Location = New System.Drawing.Point(369, 14)
        Me.cboOrderSeasonal.Name = "cboOrderSeasonal"
        Me.cboOrderSeasonal.Size = New System.Drawing.Size(65, 24)
        Me.cboOrderSeasonal.TabIndex = 1
        '
        'grpAgeRanges
        '
        Me.grpAgeRanges.Controls.Add(Me.grdAgeRanges)
        Me.grpAgeRanges.Controls.Add(Me.lblOrderAge)
        Me.grpAgeRanges.Controls.Add(Me.cboOrderAge)
        Me.grpAgeRanges.Controls.Add(Me.chkActive_Age)
        Me.grpAgeRanges.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grpAgeRanges.Location = New System.Drawing.Point(10, 150)
        Me.grpAgeRanges.Name = "grpAgeRanges"
        Me.grpAgeRanges.Size = New System.Drawing.Size(450, 134)
        Me.grpAgeRanges.TabIndex = 1
        Me.grpAgeRanges.TabStop = False
        Me.grpAgeRanges.Text = "AGE RANGES"
        '
        'grdAgeRanges
        '
        Me.grdAgeRanges.AllowAddNew = True
        Me.grdAgeRanges.AllowColMove = False
        Me.grdAgeRanges.AllowDelete = True
        Me.grdAgeRanges.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdAgeRanges.AllowSort = False
        Me.grdAgeRanges.BackColor = System.Drawing.Color.White
        Me.grdAgeRanges.CaptionHeight = 17
        Me.grdAgeRanges.EditDropDown = False
        Me.grdAgeRanges.ExtendRightColumn = True
        Me.grdAgeRanges.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdAgeRanges.Images.Add(CType(resources.GetObject("grdAgeRanges.Images"), System.Drawing.Image))
        Me.grdAgeRanges.Location = New System.Drawing.Point(10, 45)
        Me.grdAgeRanges.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdAgeRanges.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdAgeRanges.Name = "grdAgeRanges"
        Me.grdAgeRanges.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdAgeRanges.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdAgeRanges.PreviewInfo.ZoomFactor = 75.0R
        Me.grdAgeRanges.PrintInfo.PageSettings = CType(resources.GetObject("grdAgeRanges.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdAgeRanges.PropBag = resources.GetString("grdAgeRanges.PropBag")
        Me.grdAgeRanges.RowHeight = 15
        Me.grdAgeRanges.Size = New System.Drawing.Size(420, 70)
        Me.grdAgeRanges.TabAcrossSplits = True
        Me.grdAgeRanges.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdAgeRanges.TabIndex = 57
        Me.grdAgeRanges.TabStop = False
        Me.grdAgeRanges.Text = "C1TrueDBGrid1"
        Me.grdAgeRanges.WrapCellPointer = True
        '
        'lblOrderAge
        '
        Me.lblOrderAge.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrderAge.Location = New System.Drawing.Point(239, 17)
        Me.lblOrderAge.Name = "lblOrderAge"
        Me.lblOrderAge.Size = New System.Drawing.Size(125, 21)
        Me.lblOrderAge.TabIndex = 7
        Me.lblOrderAge.Text = "Order  (1/2/3/4)"
        Me.lblOrderAge.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboOrderAge
        '
        Me.cboOrderAge.FormattingEnabled = True
        Me.cboOrderAge.Location = New System.Drawing.Point(370, 14)
        Me.cboOrderAge.Name = "cboOrderAge"
        Me.cboOrderAge.Size = New System.Drawing.Size(65, 24)
        Me.cboOrderAge.TabIndex = 6
        '
        'chkActive_Age
        '
        Me.chkActive_Age.AutoSize = True
        Me.chkActive_Age.Location = New System.Drawing.Point(39, 20)
        Me.chkActive_Age.Name = "chkActive_Age"
        Me.chkActive_Age.Size = New System.Drawing.Size(73, 20)
        Me.chkActive_Age.TabIndex = 1
        Me.chkActive_Age.Text = "Active"
        Me.chkActive_Age.UseVisualStyleBackColor = True
        '
        'grpLengthOfStay
        '
        Me.grpLengthOfStay.Controls.Add(Me.grdLOSRanges)
        Me.grpLengthOfStay.Controls.Add(Me.lblOrderLOS)
        Me.grpLengthOfStay.Controls.Add(Me.cboOrderLOS)
        Me.grpLengthOfStay.Controls.Add(Me.chkActive_Length)
        Me.grpLengthOfStay.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grpLengthOfStay.Location = New System.Drawing.Point(457, 150)
        Me.grpLengthOfStay.Name = "grpLengthOfStay"
        Me.grpLengthOfStay.Size = New System.Drawing.Size(450, 134)
        Me.grpLengthOfStay.TabIndex = 2
        Me.grpLengthOfStay.TabStop = False
        Me.grpLengthOfStay.Text = "LENGTH OF STAY"
        '
        'grdLOSRanges
        '
        Me.grdLOSRanges.AllowAddNew = True
        Me.grdLOSRanges.AllowColMove = False
        Me.grdLOSRanges.AllowDelete = True
        Me.grdLOSRanges.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdLOSRanges.AllowSort = False
        Me.grdLOSRanges.BackColor = System.Drawing.Color.White
        Me.grdLOSRanges.CaptionHeight = 17
        Me.grdLOSRanges.EditDropDown = False
        Me.grdLOSRanges.ExtendRightColumn = True
        Me.grdLOSRanges.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdLOSRanges.Images.Add(CType(resources.GetObject("grdLOSRanges.Images"), System.Drawing.Image))
        Me.grdLOSRanges.Location = New System.Drawing.Point(10, 44)
        Me.grdLOSRanges.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdLOSRanges.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdLOSRanges.Name = "grdLOSRanges"
        Me.grdLOSRanges.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdLOSRanges.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdLOSRanges.PreviewInfo.ZoomFactor = 75.0R
        Me.grdLOSRanges.PrintInfo.PageSettings = CType(resources.GetObject("grdLOSRanges.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdLOSRanges.PropBag = resources.GetString("grdLOSRanges.PropBag")
        Me.grdLOSRanges.RowHeight = 15
        Me.grdLOSRanges.Size = New System.Drawing.Size(422, 70)
        Me.grdLOSRanges.TabAcrossSplits = True
        Me.grdLOSRanges.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdLOSRanges.TabIndex = 58
        Me.grdLOSRanges.TabStop = False
        Me.grdLOSRanges.Text = "C1TrueDBGrid1"
        Me.grdLOSRanges.WrapCellPointer = True
        '
        'lblOrderLOS
        '
        Me.lblOrderLOS.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrderLOS.Location = New System.Drawing.Point(180, 17)
        Me.lblOrderLOS.Name = "lblOrderLOS"
        Me.lblOrderLOS.Size = New System.Drawing.Size(184, 21)
        Me.lblOrderLOS.TabIndex = 9
        Me.lblOrderLOS.Text = "Order  (1/2/3/4)"
        Me.lblOrderLOS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboOrderLOS
        '
        Me.cboOrderLOS.FormattingEnabled = True
        Me.cboOrderLOS.Location = New System.Drawing.Point(370, 14)
        Me.cboOrderLOS.Name = "cboOrderLOS"
        Me.cboOrderLOS.Size = New System.Drawing.Size(65, 24)
        Me.cboOrderLOS.TabIndex = 8
        '
        'chkActive_Length
        '
        Me.chkActive_Length.AutoSize = True
        Me.chkActive_Length.Location = New System.Drawing.Point(39, 20)
        Me.chkActive_Length.Name = "chkActive_Length"
        Me.chkActive_Length.Size = New System.Drawing.Size(73, 20)
        Me.chkActive_Length.TabIndex = 2
        Me.chkActive_Length.Text = "Active"
        Me.chkActive_Length.UseVisualStyleBackColor = True
        '
        'grpConditionsForExemption
        '
        Me.grpConditionsForExemption.Controls.Add(Me.grdExemptionsMaxNights)
        Me.grpConditionsForExemption.Controls.Add(Me.lblExemptionsMaxNights)
        Me.grpConditionsForExemption.Controls.Add(Me.grdExemptionsAge)
        Me.grpConditionsForExemption.Controls.Add(Me.lblExemptionsAge)
        Me.grpConditionsForExemption.Controls.Add(Me.grdExemptionsPersonal)
        Me.grpConditionsForExemption.Controls.Add(Me.lblExemptionsPersonal)
        Me.grpConditionsForExemption.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grpConditionsForExemption.Location = New System.Drawing.Point(10, 281)
        Me.grpConditionsForExemption.Name = "grpConditionsForExemption"
        Me.grpConditionsForExemption.Size = New System.Drawing.Size(450, 333)
        Me.grpConditionsForExemption.TabIndex = 2
        Me.grpConditionsForExemption.TabStop = False
        Me.grpConditionsForExemption.Text = "CONDITIONS FOR EXEMPTIONS"
        '
        'grdExemptionsMaxNights
        '
        Me.grdExemptionsMaxNights.AllowAddNew = True
        Me.grdExemptionsMaxNights.AllowColMove = False
        Me.grdExemptionsMaxNights.AllowDelete = True
        Me.grdExemptionsMaxNights.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdExemptionsMaxNights.AllowSort = False
        Me.grdExemptionsMaxNights.BackColor = System.Drawing.Color.White
        Me.grdExemptionsMaxNights.CaptionHeight = 17
        Me.grdExemptionsMaxNights.EditDropDown = False
        Me.grdExemptionsMaxNights.ExtendRightColumn = True
        Me.grdExemptionsMaxNights.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdExemptionsMaxNights.Location = New System.Drawing.Point(10, 244)
        Me.grdExemptionsMaxNights.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdExemptionsMaxNights.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdExemptionsMaxNights.Name = "grdExemptionsMaxNights"
        Me.grdExemptionsMaxNights.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdExemptionsMaxNights.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdExemptionsMaxNights.PreviewInfo.ZoomFactor = 75.0R
        Me.grdExemptionsMaxNights.PrintInfo.PageSettings = CType(resources.GetObject("grdExemptionsMaxNights.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdExemptionsMaxNights.PropBag = resources.GetString("grdExemptionsMaxNights.PropBag")
        Me.grdExemptionsMaxNights.RowHeight = 15
        Me.grdExemptionsMaxNights.Size = New System.Drawing.Size(428, 70)
        Me.grdExemptionsMaxNights.TabAcrossSplits = True
        Me.grdExemptionsMaxNights.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdExemptionsMaxNights.TabIndex = 62
        Me.grdExemptionsMaxNights.TabStop = False
        Me.grdExemptionsMaxNights.Text = "C1TrueDBGrid3"
        Me.grdExemptionsMaxNights.WrapCellPointer = True
        '
        'lblExemptionsMaxNights
        '
        Me.lblExemptionsMaxNights.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExemptionsMaxNights.Location = New System.Drawing.Point(40, 223)
        Me.lblExemptionsMaxNights.Name = "lblExemptionsMaxNights"
        Me.lblExemptionsMaxNights.Size = New System.Drawing.Size(278, 21)
        Me.lblExemptionsMaxNights.TabIndex = 61
        Me.lblExemptionsMaxNights.Text = "Overcoming Maximum Nights"
        Me.lblExemptionsMaxNights.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdExemptionsAge
        '
        Me.grdExemptionsAge.AllowAddNew = True
        Me.grdExemptionsAge.AllowColMove = False
        Me.grdExemptionsAge.AllowDelete = True
        Me.grdExemptionsAge.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdExemptionsAge.AllowSort = False
        Me.grdExemptionsAge.BackColor = System.Drawing.Color.White
        Me.grdExemptionsAge.CaptionHeight = 17
        Me.grdExemptionsAge.EditDropDown = False
        Me.grdExemptionsAge.ExtendRightColumn = True
        Me.grdExemptionsAge.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdExemptionsAge.Images.Add(CType(resources.GetObject("grdExemptionsAge.Images"), System.Drawing.Image))
        Me.grdExemptionsAge.Location = New System.Drawing.Point(10, 144)
        Me.grdExemptionsAge.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdExemptionsAge.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdExemptionsAge.Name = "grdExemptionsAge"
        Me.grdExemptionsAge.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdExemptionsAge.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdExemptionsAge.PreviewInfo.ZoomFactor = 75.0R
        Me.grdExemptionsAge.PrintInfo.PageSettings = CType(resources.GetObject("grdExemptionsAge.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdExemptionsAge.PropBag = resources.GetString("grdExemptionsAge.PropBag")
        Me.grdExemptionsAge.RowHeight = 15
        Me.grdExemptionsAge.Size = New System.Drawing.Size(428, 70)
        Me.grdExemptionsAge.TabAcrossSplits = True
        Me.grdExemptionsAge.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdExemptionsAge.TabIndex = 60
        Me.grdExemptionsAge.TabStop = False
        Me.grdExemptionsAge.Text = "C1TrueDBGrid2"
        Me.grdExemptionsAge.WrapCellPointer = True
        '
        'lblExemptionsAge
        '
        Me.lblExemptionsAge.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExemptionsAge.Location = New System.Drawing.Point(40, 123)
        Me.lblExemptionsAge.Name = "lblExemptionsAge"
        Me.lblExemptionsAge.Size = New System.Drawing.Size(208, 21)
        Me.lblExemptionsAge.TabIndex = 59
        Me.lblExemptionsAge.Text = "Exemption For Age"
        Me.lblExemptionsAge.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdExemptionsPersonal
        '
        Me.grdExemptionsPersonal.AllowAddNew = True
        Me.grdExemptionsPersonal.AllowColMove = False
        Me.grdExemptionsPersonal.AllowDelete = True
        Me.grdExemptionsPersonal.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdExemptionsPersonal.AllowSort = False
        Me.grdExemptionsPersonal.BackColor = System.Drawing.Color.White
        Me.grdExemptionsPersonal.CaptionHeight = 17
        Me.grdExemptionsPersonal.EditDropDown = False
        Me.grdExemptionsPersonal.ExtendRightColumn = True
        Me.grdExemptionsPersonal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdExemptionsPersonal.Images.Add(CType(resources.GetObject("grdExemptionsPersonal.Images"), System.Drawing.Image))
        Me.grdExemptionsPersonal.Location = New System.Drawing.Point(10, 40)
        Me.grdExemptionsPersonal.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdExemptionsPersonal.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdExemptionsPersonal.Name = "grdExemptionsPersonal"
        Me.grdExemptionsPersonal.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdExemptionsPersonal.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdExemptionsPersonal.PreviewInfo.ZoomFactor = 75.0R
        Me.grdExemptionsPersonal.PrintInfo.PageSettings = CType(resources.GetObject("grdExemptionsPersonal.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdExemptionsPersonal.PropBag = resources.GetString("grdExemptionsPersonal.PropBag")
        Me.grdExemptionsPersonal.RowHeight = 15
        Me.grdExemptionsPersonal.Size = New System.Drawing.Size(428, 70)
        Me.grdExemptionsPersonal.TabAcrossSplits = True
        Me.grdExemptionsPersonal.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdExemptionsPersonal.TabIndex = 58
        Me.grdExemptionsPersonal.TabStop = False
        Me.grdExemptionsPersonal.Text = "C1TrueDBGrid1"
        Me.grdExemptionsPersonal.WrapCellPointer = True
        '
        'lblExemptionsPersonal
        '
        Me.lblExemptionsPersonal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExemptionsPersonal.Location = New System.Drawing.Point(40, 20)
        Me.lblExemptionsPersonal.Name = "lblExemptionsPersonal"
        Me.lblExemptionsPersonal.Size = New System.Drawing.Size(208, 21)
        Me.lblExemptionsPersonal.TabIndex = 5
        Me.lblExemptionsPersonal.Text = "Personal Exemptions"
        Me.lblExemptionsPersonal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpGeneralData
        '
        Me.grpGeneralData.Controls.Add(Me.cboAcctCodes)
        Me.grpGeneralData.Controls.Add(Me.txtAddtlDesc2)
        Me.grpGeneralData.Controls.Add(Me.txtAddtlDesc1)
        Me.grpGeneralData.Controls.Add(Me.txtDefaultTaxAmt)
        Me.grpGeneralData.Controls.Add(Me.txtAcctCodeDesc)
        Me.grpGeneralData.Controls.Add(Me.lblAcctCodeDesc)
        Me.grpGeneralData.Controls.Add(Me.lblAdditionalDescription2)
        Me.grpGeneralData.Controls.Add(Me.lblAdditionalDescription1)
        Me.grpGeneralData.Controls.Add(Me.lblAcctCode)
        Me.grpGeneralData.Controls.Add(Me.lblDefaultTaxAmount)
        Me.grpGeneralData.Controls.Add(Me.chkActive_General)
        Me.grpGeneralData.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grpGeneralData.Location = New System.Drawing.Point(458, 281)
        Me.grpGeneralData.Name = "grpGeneralData"
        Me.grpGeneralData.Size = New System.Drawing.Size(450, 333)
        Me.grpGeneralData.TabIndex = 600
        Me.grpGeneralData.TabStop = False
        Me.grpGeneralData.Text = "GENERAL DATA"
        '
        'cboAcctCodes
        '
        Me.cboAcctCodes.FormattingEnabled = True
        Me.cboAcctCodes.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.cboAcctCodes.Location = New System.Drawing.Point(240, 155)
        Me.cboAcctCodes.Name = "cboAcctCodes"
        Me.cboAcctCodes.Size = New System.Drawing.Size(194, 24)
        Me.cboAcctCodes.TabIndex = 605
        '
        'txtAddtlDesc2
        '
        Me.txtAddtlDesc2.Location = New System.Drawing.Point(240, 283)
        Me.txtAddtlDesc2.MaxLength = 30
        Me.txtAddtlDesc2.Name = "txtAddtlDesc2"
        Me.txtAddtlDesc2.Size = New System.Drawing.Size(194, 23)
        Me.txtAddtlDesc2.TabIndex = 610
        '
        'txtAddtlDesc1
        '
        Me.txtAddtlDesc1.Location = New System.Drawing.Point(240, 240)
        Me.txtAddtlDesc1.MaxLength = 30
        Me.txtAddtlDesc1.Name = "txtAddtlDesc1"
        Me.txtAddtlDesc1.Size = New System.Drawing.Size(194, 23)
        Me.txtAddtlDesc1.TabIndex = 13
        '
        'txtDefaultTaxAmt
        '
        Me.txtDefaultTaxAmt.Location = New System.Drawing.Point(240, 84)
        Me.txtDefaultTaxAmt.MaxLength = 7
        Me.txtDefaultTaxAmt.Name = "txtDefaultTaxAmt"
        Me.txtDefaultTaxAmt.Size = New System.Drawing.Size(98, 23)
        Me.txtDefaultTaxAmt.TabIndex = 603
        '
        'txtAcctCodeDesc
        '
        Me.txtAcctCodeDesc.Location = New System.Drawing.Point(240, 196)
        Me.txtAcctCodeDesc.MaxLength = 30
        Me.txtAcctCodeDesc.Name = "txtAcctCodeDesc"
        Me.txtAcctCodeDesc.Size = New System.Drawing.Size(194, 23)
        Me.txtAcctCodeDesc.TabIndex = 607
        '
        'lblAcctCodeDesc
        '
        Me.lblAcctCodeDesc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcctCodeDesc.Location = New System.Drawing.Point(19, 198)
        Me.lblAcctCodeDesc.Name = "lblAcctCodeDesc"
        Me.lblAcctCodeDesc.Size = New System.Drawing.Size(208, 21)
        Me.lblAcctCodeDesc.TabIndex = 606
        Me.lblAcctCodeDesc.Text = "ACCOUNTING CODE DESC"
        Me.lblAcctCodeDesc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAdditionalDescription2
        '
        Me.lblAdditionalDescription2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdditionalDescription2.Location = New System.Drawing.Point(19, 285)
        Me.lblAdditionalDescription2.Name = "lblAdditionalDescription2"
        Me.lblAdditionalDescription2.Size = New System.Drawing.Size(208, 21)
        Me.lblAdditionalDescription2.TabIndex = 609
        Me.lblAdditionalDescription2.Text = "ADDITIONAL DESCRIPTION 2"
        Me.lblAdditionalDescription2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAdditionalDescription1
        '
        Me.lblAdditionalDescription1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdditionalDescription1.Location = New System.Drawing.Point(19, 242)
        Me.lblAdditionalDescription1.Name = "lblAdditionalDescription1"
        Me.lblAdditionalDescription1.Size = New System.Drawing.Size(208, 21)
        Me.lblAdditionalDescription1.TabIndex = 608
        Me.lblAdditionalDescription1.Text = "ADDITIONAL DESCRIPTION 1"
        Me.lblAdditionalDescription1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAcctCode
        '
        Me.lblAcctCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcctCode.Location = New System.Drawing.Point(19, 157)
        Me.lblAcctCode.Name = "lblAcctCode"
        Me.lblAcctCode.Size = New System.Drawing.Size(208, 21)
        Me.lblAcctCode.TabIndex = 604
        Me.lblAcctCode.Text = "ACCOUNTING CODE"
        Me.lblAcctCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDefaultTaxAmount
        '
        Me.lblDefaultTaxAmount.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefaultTaxAmount.Location = New System.Drawing.Point(38, 84)
        Me.lblDefaultTaxAmount.Name = "lblDefaultTaxAmount"
        Me.lblDefaultTaxAmount.Size = New System.Drawing.Size(189, 21)
        Me.lblDefaultTaxAmount.TabIndex = 602
        Me.lblDefaultTaxAmount.Text = "DEFAULT TAX AMOUNT"
        Me.lblDefaultTaxAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkActive_General
        '
        Me.chkActive_General.AutoSize = True
        Me.chkActive_General.Location = New System.Drawing.Point(39, 23)
        Me.chkActive_General.Name = "chkActive_General"
        Me.chkActive_General.Size = New System.Drawing.Size(73, 20)
        Me.chkActive_General.TabIndex = 601
        Me.chkActive_General.Text = "Active"
        Me.chkActive_General.UseVisualStyleBackColor = True
        '
        'frmSetProTax_Tourist
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(919, 624)
        Me.Controls.Add(Me.grpGeneralData)
        Me.Controls.Add(Me.grpConditionsForExemption)
        Me.Controls.Add(Me.grpLengthOfStay)
        Me.Controls.Add(Me.grpAgeRanges)
        Me.Controls.Add(Me.grpSeasonalRanges)
        Me.Controls.Add(Me.grpRateRanges)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetProTax_Tourist"
        Me.Text = "frmSetProTax_Tourist"
        Me.grpRateRanges.ResumeLayout(False)
        Me.grpRateRanges.PerformLayout()
        CType(Me.grdRateRanges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSeasonalRanges.ResumeLayout(False)
        Me.grpSeasonalRanges.PerformLayout()
        CType(Me.grdSeasonalRanges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAgeRanges.ResumeLayout(False)
        Me.grpAgeRanges.PerformLayout()
        CType(Me.grdAgeRanges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLengthOfStay.ResumeLayout(False)
        Me.grpLengthOfStay.PerformLayout()
        CType(Me.grdLOSRanges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpConditionsForExemption.ResumeLayout(False)
        CType(Me.grdExemptionsMaxNights, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdExemptionsAge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdExemptionsPersonal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpGeneralData.ResumeLayout(False)
        Me.grpGeneralData.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpRateRanges As System.Windows.Forms.GroupBox
    Friend WithEvents grpSeasonalRanges As System.Windows.Forms.GroupBox
    Friend WithEvents chkActive_Rate As System.Windows.Forms.CheckBox
    Friend WithEvents chkActive_Seasonal As System.Windows.Forms.CheckBox
    Friend WithEvents grpAgeRanges As System.Windows.Forms.GroupBox
    Friend WithEvents chkActive_Age As System.Windows.Forms.CheckBox
    Friend WithEvents grpLengthOfStay As System.Windows.Forms.GroupBox
    Friend WithEvents chkActive_Length As System.Windows.Forms.CheckBox
    Friend WithEvents grpConditionsForExemption As System.Windows.Forms.GroupBox
    Friend WithEvents grpGeneralData As System.Windows.Forms.GroupBox
    Friend WithEvents chkActive_General As System.Windows.Forms.CheckBox
    Friend WithEvents lblAdditionalDescription2 As System.Windows.Forms.Label
    Friend WithEvents lblAdditionalDescription1 As System.Windows.Forms.Label
    Friend WithEvents lblAcctCode As System.Windows.Forms.Label
    Friend WithEvents lblDefaultTaxAmount As System.Windows.Forms.Label
    Friend WithEvents lblOrderRate As System.Windows.Forms.Label
    Friend WithEvents cboOrderRate As System.Windows.Forms.ComboBox
    Friend WithEvents lblOrderSeasonal As System.Windows.Forms.Label
    Friend WithEvents cboOrderSeasonal As System.Windows.Forms.ComboBox
    Friend WithEvents lblOrderAge As System.Windows.Forms.Label
    Friend WithEvents cboOrderAge As System.Windows.Forms.ComboBox
    Friend WithEvents lblOrderLOS As System.Windows.Forms.Label
    Friend WithEvents cboOrderLOS As System.Windows.Forms.ComboBox
    Friend WithEvents chkNetRate As System.Windows.Forms.CheckBox
    Friend WithEvents lblAcctCodeDesc As System.Windows.Forms.Label
    Friend WithEvents cboAcctCodes As System.Windows.Forms.ComboBox
    Friend WithEvents txtAddtlDesc2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddtlDesc1 As System.Windows.Forms.TextBox
    Friend WithEvents txtDefaultTaxAmt As System.Windows.Forms.TextBox
    Friend WithEvents txtAcctCodeDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblExemptionsMaxNights As System.Windows.Forms.Label
    Friend WithEvents lblExemptionsAge As System.Windows.Forms.Label
    Friend WithEvents lblExemptionsPersonal As System.Windows.Forms.Label
    Private WithEvents grdRateRanges As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Private WithEvents grdSeasonalRanges As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Private WithEvents grdAgeRanges As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Private WithEvents grdLOSRanges As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Private WithEvents grdExemptionsMaxNights As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Private WithEvents grdExemptionsAge As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Private WithEvents grdExemptionsPersonal As C1.Win.C1TrueDBGrid.C1TrueDBGrid
End Class
