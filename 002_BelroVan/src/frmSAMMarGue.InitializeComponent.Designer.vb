Partial Class frmSAMMarGue
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSAMMarGue))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboClubMember = New System.Windows.Forms.ComboBox()
        Me.LblClubMember = New System.Windows.Forms.Label()
        Me.cboResStatus = New System.Windows.Forms.ComboBox()
        Me.LblResStatus = New System.Windows.Forms.Label()
        Me.txtState1 = New System.Windows.Forms.TextBox()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.pbEffectiveStart = New System.Windows.Forms.PictureBox()
        Me.pbEffectiveEnd = New System.Windows.Forms.PictureBox()
        Me.pbBirthdayEnd = New System.Windows.Forms.PictureBox()
        Me.pbBirthdayStart = New System.Windows.Forms.PictureBox()
        Me.pbMadeStart = New System.Windows.Forms.PictureBox()
        Me.pbMadeEnd = New System.Windows.Forms.PictureBox()
        Me.pbArrivalEnd = New System.Windows.Forms.PictureBox()
        Me.pbArrivalStart = New System.Windows.Forms.PictureBox()
        Me.txtOverNights2 = New BelroVan.Controls.DataColumnBox()
        Me.txtOverRev2 = New BelroVan.Controls.DataColumnBox()
        Me.txtYTDNights2 = New BelroVan.Controls.DataColumnBox()
        Me.txtOverNights1 = New BelroVan.Controls.DataColumnBox()
        Me.txtOverRev1 = New BelroVan.Controls.DataColumnBox()
        Me.txtYTDNights1 = New BelroVan.Controls.DataColumnBox()
        Me.txtYTDRev2 = New BelroVan.Controls.DataColumnBox()
        Me.txtYTDRev1 = New BelroVan.Controls.DataColumnBox()
        Me.cboMailing = New System.Windows.Forms.ComboBox()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.pbProcess = New System.Windows.Forms.PictureBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtIncentiveNights2 = New BelroVan.Controls.DataColumnBox()
        Me.txtIncentiveNights1 = New BelroVan.Controls.DataColumnBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtIncentiveRev2 = New BelroVan.Controls.DataColumnBox()
        Me.txtEffDate2 = New BelroVan.Controls.DataColumnBox()
        Me.txtIncentiveNumber2 = New BelroVan.Controls.DataColumnBox()
        Me.txtIncentiveRev1 = New BelroVan.Controls.DataColumnBox()
        Me.txtEffDate1 = New BelroVan.Controls.DataColumnBox()
        Me.txtIncentiveNumber1 = New BelroVan.Controls.DataColumnBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtZip2 = New System.Windows.Forms.TextBox()
        Me.txtZip1 = New System.Windows.Forms.TextBox()
        Me.cboFax = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboEmail = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboCountry2 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboCountry1 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboReason2 = New System.Windows.Forms.ComboBox()
        Me.cboDiscount2 = New System.Windows.Forms.ComboBox()
        Me.cboReason1 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboDiscount1 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboSource2 = New System.Windows.Forms.ComboBox()
        Me.cboMarket2 = New System.Windows.Forms.ComboBox()
        Me.cboReferral2 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtResMade2 = New BelroVan.Controls.DataColumnBox()
        Me.txtResArrival2 = New BelroVan.Controls.DataColumnBox()
        Me.txtBirthday2 = New BelroVan.Controls.DataColumnBox()
        Me.txtResMade1 = New BelroVan.Controls.DataColumnBox()
        Me.txtResArrival1 = New BelroVan.Controls.DataColumnBox()
        Me.txtBirthday1 = New BelroVan.Controls.DataColumnBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cboGuestType = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cboSource1 = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cboMarket1 = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cboReferral1 = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbEffectiveStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEffectiveEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbBirthdayEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbBirthdayStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMadeStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMadeEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrivalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbProcess, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboClubMember)
        Me.GroupBox1.Controls.Add(Me.LblClubMember)
        Me.GroupBox1.Controls.Add(Me.cboResStatus)
        Me.GroupBox1.Controls.Add(Me.LblResStatus)
        Me.GroupBox1.Controls.Add(Me.txtState1)
        Me.GroupBox1.Controls.Add(Me.txtState)
        Me.GroupBox1.Controls.Add(Me.pbEffectiveStart)
        Me.GroupBox1.Controls.Add(Me.pbEffectiveEnd)
        Me.GroupBox1.Controls.Add(Me.pbBirthdayEnd)
        Me.GroupBox1.Controls.Add(Me.pbBirthdayStart)
        Me.GroupBox1.Controls.Add(Me.pbMadeStart)
        Me.GroupBox1.Controls.Add(Me.pbMadeEnd)
        Me.GroupBox1.Controls.Add(Me.pbArrivalEnd)
        Me.GroupBox1.Controls.Add(Me.pbArrivalStart)
        Me.GroupBox1.Controls.Add(Me.txtOverNights2)
        Me.GroupBox1.Controls.Add(Me.txtOverRev2)
        Me.GroupBox1.Controls.Add(Me.txtYTDNights2)
        Me.GroupBox1.Controls.Add(Me.txtOverNights1)
        Me.GroupBox1.Controls.Add(Me.txtOverRev1)
        Me.GroupBox1.Controls.Add(Me.txtYTDNights1)
        Me.GroupBox1.Controls.Add(Me.txtYTDRev2)
        Me.GroupBox1.Controls.Add(Me.txtYTDRev1)
        Me.GroupBox1.Controls.Add(Me.cboMailing)
        Me.GroupBox1.Controls.Add(Me.pbCancel)
        Me.GroupBox1.Controls.Add(Me.pbProcess)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.txtIncentiveNights2)
        Me.GroupBox1.Controls.Add(Me.txtIncentiveNights1)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.txtIncentiveRev2)
        Me.GroupBox1.Controls.Add(Me.txtEffDate2)
        Me.GroupBox1.Controls.Add(Me.txtIncentiveNumber2)
        Me.GroupBox1.Controls.Add(Me.txtIncentiveRev1)
        Me.GroupBox1.Controls.Add(Me.txtEffDate1)
        Me.GroupBox1.Controls.Add(Me.txtIncentiveNumber1)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtZip2)
        Me.GroupBox1.Controls.Add(Me.txtZip1)
        Me.GroupBox1.Controls.Add(Me.cboFax)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.cboEmail)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.cboCountry2)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.cboCountry1)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.cboReason2)
        Me.GroupBox1.Controls.Add(Me.cboDiscount2)
        Me.GroupBox1.Controls.Add(Me.cboReason1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cboDiscount1)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cboSource2)
        Me.GroupBox1.Controls.Add(Me.cboMarket2)
        Me.GroupBox1.Controls.Add(Me.cboReferral2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtResMade2)
        Me.GroupBox1.Controls.Add(Me.txtResArrival2)
        Me.GroupBox1.Controls.Add(Me.txtBirthday2)
        Me.GroupBox1.Controls.Add(Me.txtResMade1)
        Me.GroupBox1.Controls.Add(Me.txtResArrival1)
        Me.GroupBox1.Controls.Add(Me.txtBirthday1)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.cboGuestType)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.cboSource1)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.cboMarket1)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.cboReferral1)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Cal1)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 595)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "SEARCH PARAMETER"
        '
        'cboClubMember
        '
        Me.cboClubMember.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboClubMember.Location = New System.Drawing.Point(172, 452)
        Me.cboClubMember.Name = "cboClubMember"
        Me.cboClubMember.Size = New System.Drawing.Size(123, 22)
        Me.cboClubMember.TabIndex = 21
        '
        'LblClubMember
        '
        Me.LblClubMember.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblClubMember.Location = New System.Drawing.Point(12, 456)
        Me.LblClubMember.Name = "LblClubMember"
        Me.LblClubMember.Size = New System.Drawing.Size(154, 19)
        Me.LblClubMember.TabIndex = 209
        Me.LblClubMember.Text = "CLUB MEMBER"
        Me.LblClubMember.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboResStatus
        '
        Me.cboResStatus.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboResStatus.Location = New System.Drawing.Point(172, 423)
        Me.cboResStatus.Name = "cboResStatus"
        Me.cboResStatus.Size = New System.Drawing.Size(123, 22)
        Me.cboResStatus.TabIndex = 20
        '
        'LblResStatus
        '
        Me.LblResStatus.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblResStatus.Location = New System.Drawing.Point(12, 427)
        Me.LblResStatus.Name = "LblResStatus"
        Me.LblResStatus.Size = New System.Drawing.Size(154, 19)
        Me.LblResStatus.TabIndex = 207
        Me.LblResStatus.Text = "RES. STATUS"
        Me.LblResStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtState1
        '
        Me.txtState1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtState1.Location = New System.Drawing.Point(296, 307)
        Me.txtState1.MaxLength = 5
        Me.txtState1.Name = "txtState1"
        Me.txtState1.Size = New System.Drawing.Size(60, 21)
        Me.txtState1.TabIndex = 15
        '
        'txtState
        '
        Me.txtState.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtState.Location = New System.Drawing.Point(172, 307)
        Me.txtState.MaxLength = 5
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(60, 21)
        Me.txtState.TabIndex = 14
        '
        'pbEffectiveStart
        '
        Me.pbEffectiveStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbEffectiveStart.Location = New System.Drawing.Point(703, 365)
        Me.pbEffectiveStart.Name = "pbEffectiveStart"
        Me.pbEffectiveStart.Size = New System.Drawing.Size(25, 22)
        Me.pbEffectiveStart.TabIndex = 122
        Me.pbEffectiveStart.TabStop = False
        '
        'pbEffectiveEnd
        '
        Me.pbEffectiveEnd.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbEffectiveEnd.Location = New System.Drawing.Point(829, 365)
        Me.pbEffectiveEnd.Name = "pbEffectiveEnd"
        Me.pbEffectiveEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbEffectiveEnd.TabIndex = 121
        Me.pbEffectiveEnd.TabStop = False
        '
        'pbBirthdayEnd
        '
        Me.pbBirthdayEnd.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbBirthdayEnd.Location = New System.Drawing.Point(829, 76)
        Me.pbBirthdayEnd.Name = "pbBirthdayEnd"
        Me.pbBirthdayEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbBirthdayEnd.TabIndex = 120
        Me.pbBirthdayEnd.TabStop = False
        '
        'pbBirthdayStart
        '
        Me.pbBirthdayStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbBirthdayStart.Location = New System.Drawing.Point(703, 76)
        Me.pbBirthdayStart.Name = "pbBirthdayStart"
        Me.pbBirthdayStart.Size = New System.Drawing.Size(25, 22)
        Me.pbBirthdayStart.TabIndex = 119
        Me.pbBirthdayStart.TabStop = False
        '
        'pbMadeStart
        '
        Me.pbMadeStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbMadeStart.Location = New System.Drawing.Point(703, 133)
        Me.pbMadeStart.Name = "pbMadeStart"
        Me.pbMadeStart.Size = New System.Drawing.Size(25, 22)
        Me.pbMadeStart.TabIndex = 118
        Me.pbMadeStart.TabStop = False
        '
        'pbMadeEnd
        '
        Me.pbMadeEnd.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbMadeEnd.Location = New System.Drawing.Point(829, 133)
        Me.pbMadeEnd.Name = "pbMadeEnd"
        Me.pbMadeEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbMadeEnd.TabIndex = 117
        Me.pbMadeEnd.TabStop = False
        '
        'pbArrivalEnd
        '
        Me.pbArrivalEnd.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbArrivalEnd.Location = New System.Drawing.Point(829, 104)
        Me.pbArrivalEnd.Name = "pbArrivalEnd"
        Me.pbArrivalEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbArrivalEnd.TabIndex = 116
        Me.pbArrivalEnd.TabStop = False
        '
        'pbArrivalStart
        '
        Me.pbArrivalStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbArrivalStart.Location = New System.Drawing.Point(703, 104)
        Me.pbArrivalStart.Name = "pbArrivalStart"
        Me.pbArrivalStart.Size = New System.Drawing.Size(25, 22)
        Me.pbArrivalStart.TabIndex = 115
        Me.pbArrivalStart.TabStop = False
        '
        'txtOverNights2
        '
        Me.txtOverNights2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtOverNights2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtOverNights2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverNights2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtOverNights2.Location = New System.Drawing.Point(730, 250)
        Me.txtOverNights2.Name = "txtOverNights2"
        Me.txtOverNights2.Size = New System.Drawing.Size(124, 22)
        Me.txtOverNights2.TabIndex = 35
        Me.txtOverNights2.Text = "0"
        Me.txtOverNights2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOverNights2.Value = ""
        '
        'txtOverRev2
        '
        Me.txtOverRev2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtOverRev2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtOverRev2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverRev2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtOverRev2.Location = New System.Drawing.Point(730, 221)
        Me.txtOverRev2.Name = "txtOverRev2"
        Me.txtOverRev2.Size = New System.Drawing.Size(124, 22)
        Me.txtOverRev2.TabIndex = 33
        Me.txtOverRev2.Text = "$0.00"
        Me.txtOverRev2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOverRev2.Value = ""
        '
        'txtYTDNights2
        '
        Me.txtYTDNights2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtYTDNights2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtYTDNights2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYTDNights2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtYTDNights2.Location = New System.Drawing.Point(730, 192)
        Me.txtYTDNights2.Name = "txtYTDNights2"
        Me.txtYTDNights2.Size = New System.Drawing.Size(124, 22)
        Me.txtYTDNights2.TabIndex = 31
        Me.txtYTDNights2.Text = "0"
        Me.txtYTDNights2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtYTDNights2.Value = ""
        '
        'txtOverNights1
        '
        Me.txtOverNights1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtOverNights1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtOverNights1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverNights1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtOverNights1.Location = New System.Drawing.Point(611, 250)
        Me.txtOverNights1.Name = "txtOverNights1"
        Me.txtOverNights1.Size = New System.Drawing.Size(118, 22)
        Me.txtOverNights1.TabIndex = 34
        Me.txtOverNights1.Text = "0"
        Me.txtOverNights1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOverNights1.Value = ""
        '
        'txtOverRev1
        '
        Me.txtOverRev1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtOverRev1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtOverRev1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverRev1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtOverRev1.Location = New System.Drawing.Point(611, 221)
        Me.txtOverRev1.Name = "txtOverRev1"
        Me.txtOverRev1.Size = New System.Drawing.Size(118, 22)
        Me.txtOverRev1.TabIndex = 32
        Me.txtOverRev1.Text = "$0.00"
        Me.txtOverRev1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOverRev1.Value = ""
        '
        'txtYTDNights1
        '
        Me.txtYTDNights1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtYTDNights1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtYTDNights1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYTDNights1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtYTDNights1.Location = New System.Drawing.Point(611, 192)
        Me.txtYTDNights1.Name = "txtYTDNights1"
        Me.txtYTDNights1.Size = New System.Drawing.Size(118, 22)
        Me.txtYTDNights1.TabIndex = 30
        Me.txtYTDNights1.Text = "0"
        Me.txtYTDNights1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtYTDNights1.Value = ""
        '
        'txtYTDRev2
        '
        Me.txtYTDRev2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtYTDRev2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtYTDRev2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYTDRev2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtYTDRev2.Location = New System.Drawing.Point(730, 163)
        Me.txtYTDRev2.Name = "txtYTDRev2"
        Me.txtYTDRev2.Size = New System.Drawing.Size(124, 22)
        Me.txtYTDRev2.TabIndex = 29
        Me.txtYTDRev2.Text = "$0.00"
        Me.txtYTDRev2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtYTDRev2.Value = ""
        '
        'txtYTDRev1
        '
        Me.txtYTDRev1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtYTDRev1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtYTDRev1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYTDRev1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtYTDRev1.Location = New System.Drawing.Point(611, 163)
        Me.txtYTDRev1.Name = "txtYTDRev1"
        Me.txtYTDRev1.Size = New System.Drawing.Size(118, 22)
        Me.txtYTDRev1.TabIndex = 28
        Me.txtYTDRev1.Text = "$0.00"
        Me.txtYTDRev1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtYTDRev1.Value = ""
        '
        'cboMailing
        '
        Me.cboMailing.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMailing.Location = New System.Drawing.Point(172, 76)
        Me.cboMailing.Name = "cboMailing"
        Me.cboMailing.Size = New System.Drawing.Size(122, 22)
        Me.cboMailing.TabIndex = 0
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(466, 526)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 104
        Me.pbCancel.TabStop = False
        '
        'pbProcess
        '
        Me.pbProcess.Image = CType(resources.GetObject("pbProcess.Image"), System.Drawing.Image)
        Me.pbProcess.Location = New System.Drawing.Point(348, 526)
        Me.pbProcess.Name = "pbProcess"
        Me.pbProcess.Size = New System.Drawing.Size(90, 45)
        Me.pbProcess.TabIndex = 103
        Me.pbProcess.TabStop = False
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(425, 252)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(180, 20)
        Me.Label29.TabIndex = 100
        Me.Label29.Text = "OVERALL NIGHTS"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtIncentiveNights2
        '
        Me.txtIncentiveNights2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtIncentiveNights2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtIncentiveNights2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIncentiveNights2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtIncentiveNights2.Location = New System.Drawing.Point(730, 423)
        Me.txtIncentiveNights2.Name = "txtIncentiveNights2"
        Me.txtIncentiveNights2.Size = New System.Drawing.Size(124, 22)
        Me.txtIncentiveNights2.TabIndex = 43
        Me.txtIncentiveNights2.Text = "0"
        Me.txtIncentiveNights2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtIncentiveNights2.Value = ""
        '
        'txtIncentiveNights1
        '
        Me.txtIncentiveNights1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtIncentiveNights1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtIncentiveNights1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIncentiveNights1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtIncentiveNights1.Location = New System.Drawing.Point(611, 423)
        Me.txtIncentiveNights1.Name = "txtIncentiveNights1"
        Me.txtIncentiveNights1.Size = New System.Drawing.Size(118, 22)
        Me.txtIncentiveNights1.TabIndex = 42
        Me.txtIncentiveNights1.Text = "0"
        Me.txtIncentiveNights1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtIncentiveNights1.Value = ""
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(425, 426)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(180, 20)
        Me.Label28.TabIndex = 97
        Me.Label28.Text = "INCENTIVE NIGHTS"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(613, 307)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(240, 23)
        Me.Label27.TabIndex = 95
        Me.Label27.Text = "RANGE"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtIncentiveRev2
        '
        Me.txtIncentiveRev2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtIncentiveRev2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtIncentiveRev2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIncentiveRev2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtIncentiveRev2.Location = New System.Drawing.Point(730, 394)
        Me.txtIncentiveRev2.Name = "txtIncentiveRev2"
        Me.txtIncentiveRev2.Size = New System.Drawing.Size(124, 22)
        Me.txtIncentiveRev2.TabIndex = 41
        Me.txtIncentiveRev2.Text = "$0.00"
        Me.txtIncentiveRev2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtIncentiveRev2.Value = ""
        '
        'txtEffDate2
        '
        Me.txtEffDate2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtEffDate2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtEffDate2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEffDate2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtEffDate2.Location = New System.Drawing.Point(730, 365)
        Me.txtEffDate2.Name = "txtEffDate2"
        Me.txtEffDate2.Size = New System.Drawing.Size(96, 22)
        Me.txtEffDate2.TabIndex = 39
        Me.txtEffDate2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEffDate2.Value = ""
        '
        'txtIncentiveNumber2
        '
        Me.txtIncentiveNumber2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtIncentiveNumber2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtIncentiveNumber2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIncentiveNumber2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtIncentiveNumber2.Location = New System.Drawing.Point(730, 336)
        Me.txtIncentiveNumber2.Name = "txtIncentiveNumber2"
        Me.txtIncentiveNumber2.Size = New System.Drawing.Size(124, 22)
        Me.txtIncentiveNumber2.TabIndex = 37
        Me.txtIncentiveNumber2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtIncentiveNumber2.Value = ""
        '
        'txtIncentiveRev1
        '
        Me.txtIncentiveRev1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtIncentiveRev1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtIncentiveRev1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIncentiveRev1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtIncentiveRev1.Location = New System.Drawing.Point(611, 394)
        Me.txtIncentiveRev1.Name = "txtIncentiveRev1"
        Me.txtIncentiveRev1.Size = New System.Drawing.Size(118, 22)
        Me.txtIncentiveRev1.TabIndex = 40
        Me.txtIncentiveRev1.Text = "$0.00"
        Me.txtIncentiveRev1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtIncentiveRev1.Value = ""
        '
        'txtEffDate1
        '
        Me.txtEffDate1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtEffDate1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtEffDate1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEffDate1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtEffDate1.Location = New System.Drawing.Point(611, 365)
        Me.txtEffDate1.Name = "txtEffDate1"
        Me.txtEffDate1.Size = New System.Drawing.Size(90, 22)
        Me.txtEffDate1.TabIndex = 38
        Me.txtEffDate1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEffDate1.Value = ""
        '
        'txtIncentiveNumber1
        '
        Me.txtIncentiveNumber1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtIncentiveNumber1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtIncentiveNumber1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIncentiveNumber1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtIncentiveNumber1.Location = New System.Drawing.Point(611, 336)
        Me.txtIncentiveNumber1.Name = "txtIncentiveNumber1"
        Me.txtIncentiveNumber1.Size = New System.Drawing.Size(118, 22)
        Me.txtIncentiveNumber1.TabIndex = 36
        Me.txtIncentiveNumber1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtIncentiveNumber1.Value = ""
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(425, 339)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(180, 20)
        Me.Label20.TabIndex = 88
        Me.Label20.Text = "GUEST INCENTIVE #"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(425, 368)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(180, 20)
        Me.Label21.TabIndex = 87
        Me.Label21.Text = "EFFECTIVE DATE"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(425, 397)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(180, 20)
        Me.Label22.TabIndex = 86
        Me.Label22.Text = "INCENTIVE REVENUE"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(425, 165)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(180, 20)
        Me.Label13.TabIndex = 79
        Me.Label13.Text = "YTD REVENUE"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(425, 194)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(180, 20)
        Me.Label14.TabIndex = 78
        Me.Label14.Text = "YTD NIGHTS"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(425, 223)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(180, 20)
        Me.Label15.TabIndex = 77
        Me.Label15.Text = "OVERALL REVENUE"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtZip2
        '
        Me.txtZip2.Enabled = False
        Me.txtZip2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZip2.Location = New System.Drawing.Point(296, 278)
        Me.txtZip2.Name = "txtZip2"
        Me.txtZip2.Size = New System.Drawing.Size(123, 22)
        Me.txtZip2.TabIndex = 13
        '
        'txtZip1
        '
        Me.txtZip1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZip1.Location = New System.Drawing.Point(172, 278)
        Me.txtZip1.Name = "txtZip1"
        Me.txtZip1.Size = New System.Drawing.Size(123, 22)
        Me.txtZip1.TabIndex = 12
        '
        'cboFax
        '
        Me.cboFax.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFax.Location = New System.Drawing.Point(172, 365)
        Me.cboFax.Name = "cboFax"
        Me.cboFax.Size = New System.Drawing.Size(123, 22)
        Me.cboFax.TabIndex = 18
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 369)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(154, 19)
        Me.Label8.TabIndex = 73
        Me.Label8.Text = "HAVE FAX #"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboEmail
        '
        Me.cboEmail.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEmail.Location = New System.Drawing.Point(172, 394)
        Me.cboEmail.Name = "cboEmail"
        Me.cboEmail.Size = New System.Drawing.Size(123, 22)
        Me.cboEmail.TabIndex = 19
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(12, 398)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(154, 19)
        Me.Label9.TabIndex = 71
        Me.Label9.Text = "HAVE EMAIL ADDR"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCountry2
        '
        Me.cboCountry2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCountry2.Location = New System.Drawing.Point(296, 336)
        Me.cboCountry2.Name = "cboCountry2"
        Me.cboCountry2.Size = New System.Drawing.Size(123, 22)
        Me.cboCountry2.TabIndex = 17
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(12, 282)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(154, 19)
        Me.Label10.TabIndex = 66
        Me.Label10.Text = "ZIP CODES"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(12, 311)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(154, 19)
        Me.Label11.TabIndex = 64
        Me.Label11.Text = "STATE/PROV"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCountry1
        '
        Me.cboCountry1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCountry1.Location = New System.Drawing.Point(172, 336)
        Me.cboCountry1.Name = "cboCountry1"
        Me.cboCountry1.Size = New System.Drawing.Size(123, 22)
        Me.cboCountry1.TabIndex = 16
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(12, 340)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(154, 19)
        Me.Label12.TabIndex = 62
        Me.Label12.Text = "COUNTRY"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboReason2
        '
        Me.cboReason2.Enabled = False
        Me.cboReason2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboReason2.Location = New System.Drawing.Point(296, 220)
        Me.cboReason2.Name = "cboReason2"
        Me.cboReason2.Size = New System.Drawing.Size(123, 22)
        Me.cboReason2.TabIndex = 9
        '
        'cboDiscount2
        '
        Me.cboDiscount2.Enabled = False
        Me.cboDiscount2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDiscount2.Location = New System.Drawing.Point(296, 249)
        Me.cboDiscount2.Name = "cboDiscount2"
        Me.cboDiscount2.Size = New System.Drawing.Size(123, 22)
        Me.cboDiscount2.TabIndex = 11
        '
        'cboReason1
        '
        Me.cboReason1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboReason1.Location = New System.Drawing.Point(172, 220)
        Me.cboReason1.Name = "cboReason1"
        Me.cboReason1.Size = New System.Drawing.Size(123, 22)
        Me.cboReason1.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 224)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(154, 19)
        Me.Label6.TabIndex = 58
        Me.Label6.Text = "REASON FOR STAY"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboDiscount1
        '
        Me.cboDiscount1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDiscount1.Location = New System.Drawing.Point(172, 249)
        Me.cboDiscount1.Name = "cboDiscount1"
        Me.cboDiscount1.Size = New System.Drawing.Size(123, 22)
        Me.cboDiscount1.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 253)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(154, 19)
        Me.Label7.TabIndex = 56
        Me.Label7.Text = "DISCOUNT CODE"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(613, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(240, 23)
        Me.Label4.TabIndex = 54
        Me.Label4.Text = "RANGE"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(170, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(244, 23)
        Me.Label2.TabIndex = 52
        Me.Label2.Text = "RANGE"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cboSource2
        '
        Me.cboSource2.Enabled = False
        Me.cboSource2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSource2.Location = New System.Drawing.Point(296, 133)
        Me.cboSource2.Name = "cboSource2"
        Me.cboSource2.Size = New System.Drawing.Size(123, 22)
        Me.cboSource2.TabIndex = 3
        '
        'cboMarket2
        '
        Me.cboMarket2.Enabled = False
        Me.cboMarket2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMarket2.Location = New System.Drawing.Point(296, 162)
        Me.cboMarket2.Name = "cboMarket2"
        Me.cboMarket2.Size = New System.Drawing.Size(123, 22)
        Me.cboMarket2.TabIndex = 5
        '
        'cboReferral2
        '
        Me.cboReferral2.Enabled = False
        Me.cboReferral2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboReferral2.Location = New System.Drawing.Point(296, 191)
        Me.cboReferral2.Name = "cboReferral2"
        Me.cboReferral2.Size = New System.Drawing.Size(123, 22)
        Me.cboReferral2.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 79)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(154, 19)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "MAILING CATEGORY"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtResMade2
        '
        Me.txtResMade2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtResMade2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtResMade2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResMade2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtResMade2.Location = New System.Drawing.Point(730, 133)
        Me.txtResMade2.Name = "txtResMade2"
        Me.txtResMade2.Size = New System.Drawing.Size(96, 22)
        Me.txtResMade2.TabIndex = 27
        Me.txtResMade2.Value = ""
        '
        'txtResArrival2
        '
        Me.txtResArrival2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtResArrival2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtResArrival2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResArrival2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtResArrival2.Location = New System.Drawing.Point(730, 104)
        Me.txtResArrival2.Name = "txtResArrival2"
        Me.txtResArrival2.Size = New System.Drawing.Size(96, 22)
        Me.txtResArrival2.TabIndex = 25
        Me.txtResArrival2.Value = ""
        '
        'txtBirthday2
        '
        Me.txtBirthday2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtBirthday2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtBirthday2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthday2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtBirthday2.Location = New System.Drawing.Point(730, 75)
        Me.txtBirthday2.Name = "txtBirthday2"
        Me.txtBirthday2.Size = New System.Drawing.Size(96, 22)
        Me.txtBirthday2.TabIndex = 23
        Me.txtBirthday2.Value = ""
        '
        'txtResMade1
        '
        Me.txtResMade1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtResMade1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtResMade1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResMade1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtResMade1.Location = New System.Drawing.Point(611, 133)
        Me.txtResMade1.Name = "txtResMade1"
        Me.txtResMade1.Size = New System.Drawing.Size(90, 22)
        Me.txtResMade1.TabIndex = 26
        Me.txtResMade1.Value = ""
        '
        'txtResArrival1
        '
        Me.txtResArrival1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtResArrival1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtResArrival1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResArrival1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtResArrival1.Location = New System.Drawing.Point(611, 104)
        Me.txtResArrival1.Name = "txtResArrival1"
        Me.txtResArrival1.Size = New System.Drawing.Size(90, 22)
        Me.txtResArrival1.TabIndex = 24
        Me.txtResArrival1.Value = ""
        '
        'txtBirthday1
        '
        Me.txtBirthday1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtBirthday1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Integer
        Me.txtBirthday1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthday1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtBirthday1.Location = New System.Drawing.Point(611, 75)
        Me.txtBirthday1.Name = "txtBirthday1"
        Me.txtBirthday1.Size = New System.Drawing.Size(90, 22)
        Me.txtBirthday1.TabIndex = 22
        Me.txtBirthday1.Value = ""
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(425, 78)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(180, 20)
        Me.Label23.TabIndex = 35
        Me.Label23.Text = "BIRTHDAY"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(425, 107)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(180, 20)
        Me.Label24.TabIndex = 34
        Me.Label24.Text = "RES ARRIVAL DATE"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(425, 136)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(180, 20)
        Me.Label25.TabIndex = 33
        Me.Label25.Text = "RES DATE MADE"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboGuestType
        '
        Me.cboGuestType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGuestType.Location = New System.Drawing.Point(172, 104)
        Me.cboGuestType.Name = "cboGuestType"
        Me.cboGuestType.Size = New System.Drawing.Size(123, 22)
        Me.cboGuestType.TabIndex = 1
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(12, 108)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(154, 19)
        Me.Label19.TabIndex = 26
        Me.Label19.Text = "GUEST TYPE"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboSource1
        '
        Me.cboSource1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSource1.Location = New System.Drawing.Point(172, 133)
        Me.cboSource1.Name = "cboSource1"
        Me.cboSource1.Size = New System.Drawing.Size(123, 22)
        Me.cboSource1.TabIndex = 2
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(12, 137)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(154, 19)
        Me.Label18.TabIndex = 24
        Me.Label18.Text = "COMPANY CODE"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboMarket1
        '
        Me.cboMarket1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMarket1.Location = New System.Drawing.Point(172, 162)
        Me.cboMarket1.Name = "cboMarket1"
        Me.cboMarket1.Size = New System.Drawing.Size(123, 22)
        Me.cboMarket1.TabIndex = 4
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(12, 166)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(154, 19)
        Me.Label17.TabIndex = 22
        Me.Label17.Text = "MARKET SEGMENT"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboReferral1
        '
        Me.cboReferral1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboReferral1.Location = New System.Drawing.Point(172, 191)
        Me.cboReferral1.Name = "cboReferral1"
        Me.cboReferral1.Size = New System.Drawing.Size(123, 22)
        Me.cboReferral1.TabIndex = 6
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(12, 195)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(154, 19)
        Me.Label16.TabIndex = 20
        Me.Label16.Text = "REFERRAL CODE"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cal1
        '
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(613, 158)
        Me.Cal1.MaxSelectionCount = 1
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 114
        Me.Cal1.Visible = False
        '
        'frmSAMMarGue
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSAMMarGue"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmSAMMarGue"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbEffectiveStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEffectiveEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbBirthdayEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbBirthdayStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMadeStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMadeEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrivalEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbProcess, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
