Partial Class frmSetActv
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetActv))
        Me.grpActivitySetup = New System.Windows.Forms.GroupBox()
        Me.grpActivity = New System.Windows.Forms.GroupBox()
        Me.chkAllowCashCust = New System.Windows.Forms.CheckBox()
        Me.btnAddNew = New System.Windows.Forms.Button()
        Me.grpWeekDays = New System.Windows.Forms.GroupBox()
        Me.chkSaturday = New System.Windows.Forms.CheckBox()
        Me.chkFriday = New System.Windows.Forms.CheckBox()
        Me.chkThrusday = New System.Windows.Forms.CheckBox()
        Me.chkWednesday = New System.Windows.Forms.CheckBox()
        Me.chkTuesday = New System.Windows.Forms.CheckBox()
        Me.chkMonday = New System.Windows.Forms.CheckBox()
        Me.chkSunday = New System.Windows.Forms.CheckBox()
        Me.cboRevDuration = New System.Windows.Forms.ComboBox()
        Me.lblRevolvingDuration = New System.Windows.Forms.Label()
        Me.grpItemCharge = New System.Windows.Forms.GroupBox()
        Me.txtCostPerAdult = New System.Windows.Forms.TextBox()
        Me.txtCostPerChild = New System.Windows.Forms.TextBox()
        Me.txtItemCharge = New System.Windows.Forms.TextBox()
        Me.cboChargeType = New System.Windows.Forms.ComboBox()
        Me.lblChildCharge = New System.Windows.Forms.Label()
        Me.lblAdultCharge = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.pbSave = New System.Windows.Forms.PictureBox()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.txtTotalItems = New System.Windows.Forms.TextBox()
        Me.lblTotalItems = New System.Windows.Forms.Label()
        Me.lblAccountingCode = New System.Windows.Forms.Label()
        Me.lblFrequency = New System.Windows.Forms.Label()
        Me.lblInternalComments = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.cboFrequency = New System.Windows.Forms.ComboBox()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.cboAccountingCode = New System.Windows.Forms.ComboBox()
        Me.txtActvCode = New System.Windows.Forms.TextBox()
        Me.txtInternalComments = New System.Windows.Forms.TextBox()
        Me.grpDates = New System.Windows.Forms.GroupBox()
        Me.cboEndTime = New System.Windows.Forms.ComboBox()
        Me.cboStartTime = New System.Windows.Forms.ComboBox()
        Me.lblEndTime = New System.Windows.Forms.Label()
        Me.lblStartTime = New System.Windows.Forms.Label()
        Me.btnCal2 = New System.Windows.Forms.Button()
        Me.btnCal1 = New System.Windows.Forms.Button()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.grpOpenTimes = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAddlIncrement = New System.Windows.Forms.TextBox()
        Me.txtMinRentalPeriod = New System.Windows.Forms.TextBox()
        Me.txtAddlIncrementCharge = New System.Windows.Forms.TextBox()
        Me.cboAddlIncrement = New System.Windows.Forms.ComboBox()
        Me.txtMinRentalCharge = New System.Windows.Forms.TextBox()
        Me.cboMinRentalPeriod = New System.Windows.Forms.ComboBox()
        Me.lblAddlIncrementsCharge = New System.Windows.Forms.Label()
        Me.lblAddlIncrements = New System.Windows.Forms.Label()
        Me.lblMinRentalCharge = New System.Windows.Forms.Label()
        Me.lblMinRentalPeriod = New System.Windows.Forms.Label()
        Me.grpSetTimes = New System.Windows.Forms.GroupBox()
        Me.cboStartTime2 = New System.Windows.Forms.ComboBox()
        Me.cboEndTime3 = New System.Windows.Forms.ComboBox()
        Me.cboStartTime3 = New System.Windows.Forms.ComboBox()
        Me.cboEndTime2 = New System.Windows.Forms.ComboBox()
        Me.cboEndTime5 = New System.Windows.Forms.ComboBox()
        Me.cboStartTime5 = New System.Windows.Forms.ComboBox()
        Me.cboEndTime4 = New System.Windows.Forms.ComboBox()
        Me.cboStartTime4 = New System.Windows.Forms.ComboBox()
        Me.lblEndTime5 = New System.Windows.Forms.Label()
        Me.lblStartTime5 = New System.Windows.Forms.Label()
        Me.lblEndTime4 = New System.Windows.Forms.Label()
        Me.lblStartTime4 = New System.Windows.Forms.Label()
        Me.lblEndTime3 = New System.Windows.Forms.Label()
        Me.lblStartTime3 = New System.Windows.Forms.Label()
        Me.lblEndTime2 = New System.Windows.Forms.Label()
        Me.lblStartTime2 = New System.Windows.Forms.Label()
        Me.grpActivities = New System.Windows.Forms.GroupBox()
        Me.grdActivities = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.cboSales = New System.Windows.Forms.ComboBox()
        Me.txtBudget = New System.Windows.Forms.TextBox()
        Me.lbl = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.grpActivitySetup.SuspendLayout()
        Me.grpActivity.SuspendLayout()
        Me.grpWeekDays.SuspendLayout()
        Me.grpItemCharge.SuspendLayout()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDates.SuspendLayout()
        Me.grpOpenTimes.SuspendLayout()
        Me.grpSetTimes.SuspendLayout()
        Me.grpActivities.SuspendLayout()
        CType(Me.grdActivities, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpActivitySetup
        '
        Me.grpActivitySetup.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.grpActivitySetup.Controls.Add(Me.grpActivity)
        Me.grpActivitySetup.Controls.Add(Me.grpActivities)
        Me.grpActivitySetup.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpActivitySetup.Location = New System.Drawing.Point(4, 4)
        Me.grpActivitySetup.Name = "grpActivitySetup"
        Me.grpActivitySetup.Size = New System.Drawing.Size(916, 616)
        Me.grpActivitySetup.TabIndex = 1
        Me.grpActivitySetup.TabStop = False
        Me.grpActivitySetup.Text = "ACTIVITY SETUP"
        '
        'grpActivity
        '
        Me.grpActivity.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.grpActivity.Controls.Add(Me.chkAllowCashCust)
        Me.grpActivity.Controls.Add(Me.btnAddNew)
        Me.grpActivity.Controls.Add(Me.grpWeekDays)
        Me.grpActivity.Controls.Add(Me.cboRevDuration)
        Me.grpActivity.Controls.Add(Me.lblRevolvingDuration)
        Me.grpActivity.Controls.Add(Me.grpItemCharge)
        Me.grpActivity.Controls.Add(Me.pbSave)
        Me.grpActivity.Controls.Add(Me.pbCancel)
        Me.grpActivity.Controls.Add(Me.txtTotalItems)
        Me.grpActivity.Controls.Add(Me.lblTotalItems)
        Me.grpActivity.Controls.Add(Me.lblAccountingCode)
        Me.grpActivity.Controls.Add(Me.lblFrequency)
        Me.grpActivity.Controls.Add(Me.lblInternalComments)
        Me.grpActivity.Controls.Add(Me.lblDescription)
        Me.grpActivity.Controls.Add(Me.lblCode)
        Me.grpActivity.Controls.Add(Me.cboFrequency)
        Me.grpActivity.Controls.Add(Me.txtDescription)
        Me.grpActivity.Controls.Add(Me.cboAccountingCode)
        Me.grpActivity.Controls.Add(Me.txtActvCode)
        Me.grpActivity.Controls.Add(Me.txtInternalComments)
        Me.grpActivity.Controls.Add(Me.grpDates)
        Me.grpActivity.Controls.Add(Me.grpOpenTimes)
        Me.grpActivity.Controls.Add(Me.grpSetTimes)
        Me.grpActivity.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpActivity.Location = New System.Drawing.Point(0, 236)
        Me.grpActivity.Name = "grpActivity"
        Me.grpActivity.Size = New System.Drawing.Size(912, 380)
        Me.grpActivity.TabIndex = 275
        Me.grpActivity.TabStop = False
        Me.grpActivity.Text = "Activity:"
        '
        'chkAllowCashCust
        '
        Me.chkAllowCashCust.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkAllowCashCust.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAllowCashCust.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllowCashCust.Location = New System.Drawing.Point(326, 131)
        Me.chkAllowCashCust.Name = "chkAllowCashCust"
        Me.chkAllowCashCust.Size = New System.Drawing.Size(219, 16)
        Me.chkAllowCashCust.TabIndex = 303
        Me.chkAllowCashCust.Text = "Allow Cash Customer"
        Me.chkAllowCashCust.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAllowCashCust.UseVisualStyleBackColor = False
        '
        'btnAddNew
        '
        Me.btnAddNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnAddNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddNew.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddNew.ForeColor = System.Drawing.Color.White
        Me.btnAddNew.Location = New System.Drawing.Point(471, 16)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(80, 48)
        Me.btnAddNew.TabIndex = 302
        Me.btnAddNew.Text = "Add New"
        Me.btnAddNew.UseVisualStyleBackColor = False
        '
        'grpWeekDays
        '
        Me.grpWeekDays.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.grpWeekDays.Controls.Add(Me.chkSaturday)
        Me.grpWeekDays.Controls.Add(Me.chkFriday)
        Me.grpWeekDays.Controls.Add(Me.chkThrusday)
        Me.grpWeekDays.Controls.Add(Me.chkWednesday)
        Me.grpWeekDays.Controls.Add(Me.chkTuesday)
        Me.grpWeekDays.Controls.Add(Me.chkMonday)
        Me.grpWeekDays.Controls.Add(Me.chkSunday)
        Me.grpWeekDays.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpWeekDays.Location = New System.Drawing.Point(1, 224)
        Me.grpWeekDays.Name = "grpWeekDays"
        Me.grpWeekDays.Size = New System.Drawing.Size(551, 48)
        Me.grpWeekDays.TabIndex = 12
        Me.grpWeekDays.TabStop = False
        Me.grpWeekDays.Text = "Days of week"
        '
        'chkSaturday
        '
        Me.chkSaturday.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkSaturday.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaturday.Location = New System.Drawing.Point(466, 24)
        Me.chkSaturday.Name = "chkSaturday"
        Me.chkSaturday.Size = New System.Drawing.Size(75, 16)
        Me.chkSaturday.TabIndex = 6
        Me.chkSaturday.Text = "Saturday"
        Me.chkSaturday.UseVisualStyleBackColor = False
        '
        'chkFriday
        '
        Me.chkFriday.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkFriday.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFriday.Location = New System.Drawing.Point(389, 24)
        Me.chkFriday.Name = "chkFriday"
        Me.chkFriday.Size = New System.Drawing.Size(75, 16)
        Me.chkFriday.TabIndex = 5
        Me.chkFriday.Text = "Friday"
        Me.chkFriday.UseVisualStyleBackColor = False
        '
        'chkThrusday
        '
        Me.chkThrusday.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkThrusday.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkThrusday.Location = New System.Drawing.Point(312, 24)
        Me.chkThrusday.Name = "chkThrusday"
        Me.chkThrusday.Size = New System.Drawing.Size(75, 16)
        Me.chkThrusday.TabIndex = 4
        Me.chkThrusday.Text = "Thursday"
        Me.chkThrusday.UseVisualStyleBackColor = False
        '
        'chkWednesday
        '
        Me.chkWednesday.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkWednesday.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWednesday.Location = New System.Drawing.Point(235, 24)
        Me.chkWednesday.Name = "chkWednesday"
        Me.chkWednesday.Size = New System.Drawing.Size(75, 16)
        Me.chkWednesday.TabIndex = 3
        Me.chkWednesday.Text = "Wednesday"
        Me.chkWednesday.UseVisualStyleBackColor = False
        '
        'chkTuesday
        '
        Me.chkTuesday.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkTuesday.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTuesday.Location = New System.Drawing.Point(158, 24)
        Me.chkTuesday.Name = "chkTuesday"
        Me.chkTuesday.Size = New System.Drawing.Size(75, 16)
        Me.chkTuesday.TabIndex = 2
        Me.chkTuesday.Text = "Tuesday"
        Me.chkTuesday.UseVisualStyleBackColor = False
        '
        'chkMonday
        '
        Me.chkMonday.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkMonday.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMonday.Location = New System.Drawing.Point(81, 24)
        Me.chkMonday.Name = "chkMonday"
        Me.chkMonday.Size = New System.Drawing.Size(75, 16)
        Me.chkMonday.TabIndex = 1
        Me.chkMonday.Text = "Monday"
        Me.chkMonday.UseVisualStyleBackColor = False
        '
        'chkSunday
        '
        Me.chkSunday.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkSunday.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSunday.Location = New System.Drawing.Point(4, 24)
        Me.chkSunday.Name = "chkSunday"
        Me.chkSunday.Size = New System.Drawing.Size(75, 16)
        Me.chkSunday.TabIndex = 0
        Me.chkSunday.Text = "Sunday"
        Me.chkSunday.UseVisualStyleBackColor = False
        '
        'cboRevDuration
        '
        Me.cboRevDuration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRevDuration.Enabled = False
        Me.cboRevDuration.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRevDuration.ItemHeight = 14
        Me.cboRevDuration.Location = New System.Drawing.Point(471, 97)
        Me.cboRevDuration.Name = "cboRevDuration"
        Me.cboRevDuration.Size = New System.Drawing.Size(80, 22)
        Me.cboRevDuration.TabIndex = 5
        '
        'lblRevolvingDuration
        '
        Me.lblRevolvingDuration.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblRevolvingDuration.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRevolvingDuration.Location = New System.Drawing.Point(337, 91)
        Me.lblRevolvingDuration.Name = "lblRevolvingDuration"
        Me.lblRevolvingDuration.Size = New System.Drawing.Size(136, 32)
        Me.lblRevolvingDuration.TabIndex = 292
        Me.lblRevolvingDuration.Text = "Revolving Duration (in mins):"
        '
        'grpItemCharge
        '
        Me.grpItemCharge.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.grpItemCharge.Controls.Add(Me.txtCostPerAdult)
        Me.grpItemCharge.Controls.Add(Me.txtCostPerChild)
        Me.grpItemCharge.Controls.Add(Me.txtItemCharge)
        Me.grpItemCharge.Controls.Add(Me.cboChargeType)
        Me.grpItemCharge.Controls.Add(Me.lblChildCharge)
        Me.grpItemCharge.Controls.Add(Me.lblAdultCharge)
        Me.grpItemCharge.Controls.Add(Me.Label21)
        Me.grpItemCharge.Controls.Add(Me.Label22)
        Me.grpItemCharge.Enabled = False
        Me.grpItemCharge.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpItemCharge.Location = New System.Drawing.Point(1, 152)
        Me.grpItemCharge.Name = "grpItemCharge"
        Me.grpItemCharge.Size = New System.Drawing.Size(551, 66)
        Me.grpItemCharge.TabIndex = 7
        Me.grpItemCharge.TabStop = False
        Me.grpItemCharge.Text = "Charges"
        '
        'txtCostPerAdult
        '
        Me.txtCostPerAdult.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCostPerAdult.Location = New System.Drawing.Point(446, 14)
        Me.txtCostPerAdult.MaxLength = 7
        Me.txtCostPerAdult.Name = "txtCostPerAdult"
        Me.txtCostPerAdult.Size = New System.Drawing.Size(100, 22)
        Me.txtCostPerAdult.TabIndex = 10
        '
        'txtCostPerChild
        '
        Me.txtCostPerChild.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCostPerChild.Location = New System.Drawing.Point(446, 40)
        Me.txtCostPerChild.MaxLength = 7
        Me.txtCostPerChild.Name = "txtCostPerChild"
        Me.txtCostPerChild.Size = New System.Drawing.Size(100, 22)
        Me.txtCostPerChild.TabIndex = 11
        '
        'txtItemCharge
        '
        Me.txtItemCharge.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemCharge.Location = New System.Drawing.Point(143, 40)
        Me.txtItemCharge.MaxLength = 7
        Me.txtItemCharge.Name = "txtItemCharge"
        Me.txtItemCharge.Size = New System.Drawing.Size(100, 22)
        Me.txtItemCharge.TabIndex = 9
        '
        'cboChargeType
        '
        Me.cboChargeType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChargeType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboChargeType.ItemHeight = 14
        Me.cboChargeType.Location = New System.Drawing.Point(143, 14)
        Me.cboChargeType.Name = "cboChargeType"
        Me.cboChargeType.Size = New System.Drawing.Size(121, 22)
        Me.cboChargeType.TabIndex = 8
        '
        'lblChildCharge
        '
        Me.lblChildCharge.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblChildCharge.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChildCharge.Location = New System.Drawing.Point(336, 43)
        Me.lblChildCharge.Name = "lblChildCharge"
        Me.lblChildCharge.Size = New System.Drawing.Size(104, 17)
        Me.lblChildCharge.TabIndex = 240
        Me.lblChildCharge.Text = "Cost Per Child:"
        '
        'lblAdultCharge
        '
        Me.lblAdultCharge.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblAdultCharge.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdultCharge.Location = New System.Drawing.Point(326, 17)
        Me.lblAdultCharge.Name = "lblAdultCharge"
        Me.lblAdultCharge.Size = New System.Drawing.Size(114, 17)
        Me.lblAdultCharge.TabIndex = 239
        Me.lblAdultCharge.Text = "Cost Per Adult:"
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label21.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(8, 43)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(129, 17)
        Me.Label21.TabIndex = 238
        Me.Label21.Text = "Item Charge:"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label22.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(8, 17)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(129, 17)
        Me.Label22.TabIndex = 237
        Me.Label22.Text = "Charge Type:"
        '
        'pbSave
        '
        Me.pbSave.BackColor = System.Drawing.SystemColors.Control
        Me.pbSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.Location = New System.Drawing.Point(384, 331)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(90, 45)
        Me.pbSave.TabIndex = 281
        Me.pbSave.TabStop = False
        '
        'pbCancel
        '
        Me.pbCancel.BackColor = System.Drawing.SystemColors.Control
        Me.pbCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(480, 331)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 280
        Me.pbCancel.TabStop = False
        '
        'txtTotalItems
        '
        Me.txtTotalItems.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalItems.Location = New System.Drawing.Point(138, 122)
        Me.txtTotalItems.MaxLength = 5
        Me.txtTotalItems.Name = "txtTotalItems"
        Me.txtTotalItems.Size = New System.Drawing.Size(80, 22)
        Me.txtTotalItems.TabIndex = 6
        '
        'lblTotalItems
        '
        Me.lblTotalItems.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblTotalItems.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalItems.Location = New System.Drawing.Point(8, 125)
        Me.lblTotalItems.Name = "lblTotalItems"
        Me.lblTotalItems.Size = New System.Drawing.Size(124, 17)
        Me.lblTotalItems.TabIndex = 287
        Me.lblTotalItems.Text = "Total Items:"
        '
        'lblAccountingCode
        '
        Me.lblAccountingCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblAccountingCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccountingCode.Location = New System.Drawing.Point(8, 97)
        Me.lblAccountingCode.Name = "lblAccountingCode"
        Me.lblAccountingCode.Size = New System.Drawing.Size(124, 17)
        Me.lblAccountingCode.TabIndex = 286
        Me.lblAccountingCode.Text = "Accounting Code:"
        '
        'lblFrequency
        '
        Me.lblFrequency.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblFrequency.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrequency.Location = New System.Drawing.Point(8, 70)
        Me.lblFrequency.Name = "lblFrequency"
        Me.lblFrequency.Size = New System.Drawing.Size(124, 17)
        Me.lblFrequency.TabIndex = 285
        Me.lblFrequency.Text = "Frequency:"
        '
        'lblInternalComments
        '
        Me.lblInternalComments.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblInternalComments.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInternalComments.Location = New System.Drawing.Point(8, 272)
        Me.lblInternalComments.Name = "lblInternalComments"
        Me.lblInternalComments.Size = New System.Drawing.Size(190, 16)
        Me.lblInternalComments.TabIndex = 279
        Me.lblInternalComments.Text = "Internal Comments:"
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblDescription.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(8, 44)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(124, 17)
        Me.lblDescription.TabIndex = 278
        Me.lblDescription.Text = "Description:"
        '
        'lblCode
        '
        Me.lblCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCode.Location = New System.Drawing.Point(8, 21)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(124, 17)
        Me.lblCode.TabIndex = 277
        Me.lblCode.Text = "Code:"
        '
        'cboFrequency
        '
        Me.cboFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFrequency.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFrequency.ItemHeight = 14
        Me.cboFrequency.Location = New System.Drawing.Point(138, 67)
        Me.cboFrequency.Name = "cboFrequency"
        Me.cboFrequency.Size = New System.Drawing.Size(121, 22)
        Me.cboFrequency.TabIndex = 3
        '
        'txtDescription
        '
        Me.txtDescription.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescription.Location = New System.Drawing.Point(138, 41)
        Me.txtDescription.MaxLength = 30
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(327, 22)
        Me.txtDescription.TabIndex = 2
        '
        'cboAccountingCode
        '
        Me.cboAccountingCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccountingCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAccountingCode.ItemHeight = 14
        Me.cboAccountingCode.Location = New System.Drawing.Point(138, 93)
        Me.cboAccountingCode.Name = "cboAccountingCode"
        Me.cboAccountingCode.Size = New System.Drawing.Size(184, 22)
        Me.cboAccountingCode.TabIndex = 4
        '
        'txtActvCode
        '
        Me.txtActvCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActvCode.Location = New System.Drawing.Point(138, 16)
        Me.txtActvCode.MaxLength = 6
        Me.txtActvCode.Name = "txtActvCode"
        Me.txtActvCode.Size = New System.Drawing.Size(72, 22)
        Me.txtActvCode.TabIndex = 1
        '
        'txtInternalComments
        '
        Me.txtInternalComments.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInternalComments.Location = New System.Drawing.Point(8, 288)
        Me.txtInternalComments.MaxLength = 100
        Me.txtInternalComments.Multiline = True
        Me.txtInternalComments.Name = "txtInternalComments"
        Me.txtInternalComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInternalComments.Size = New System.Drawing.Size(544, 40)
        Me.txtInternalComments.TabIndex = 13
        '
        'grpDates
        '
        Me.grpDates.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.grpDates.Controls.Add(Me.cboEndTime)
        Me.grpDates.Controls.Add(Me.cboStartTime)
        Me.grpDates.Controls.Add(Me.lblEndTime)
        Me.grpDates.Controls.Add(Me.lblStartTime)
        Me.grpDates.Controls.Add(Me.btnCal2)
        Me.grpDates.Controls.Add(Me.btnCal1)
        Me.grpDates.Controls.Add(Me.txtEndDate)
        Me.grpDates.Controls.Add(Me.txtStartDate)
        Me.grpDates.Controls.Add(Me.lblEndDate)
        Me.grpDates.Controls.Add(Me.lblStartDate)
        Me.grpDates.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDates.Location = New System.Drawing.Point(557, 0)
        Me.grpDates.Name = "grpDates"
        Me.grpDates.Size = New System.Drawing.Size(353, 72)
        Me.grpDates.TabIndex = 14
        Me.grpDates.TabStop = False
        '
        'cboEndTime
        '
        Me.cboEndTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEndTime.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEndTime.ItemHeight = 14
        Me.cboEndTime.Location = New System.Drawing.Point(261, 42)
        Me.cboEndTime.Name = "cboEndTime"
        Me.cboEndTime.Size = New System.Drawing.Size(88, 22)
        Me.cboEndTime.TabIndex = 20
        '
        'cboStartTime
        '
        Me.cboStartTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStartTime.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStartTime.ItemHeight = 14
        Me.cboStartTime.Location = New System.Drawing.Point(261, 16)
        Me.cboStartTime.Name = "cboStartTime"
        Me.cboStartTime.Size = New System.Drawing.Size(88, 22)
        Me.cboStartTime.TabIndex = 19
        '
        'lblEndTime
        '
        Me.lblEndTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblEndTime.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndTime.Location = New System.Drawing.Point(190, 45)
        Me.lblEndTime.Name = "lblEndTime"
        Me.lblEndTime.Size = New System.Drawing.Size(72, 17)
        Me.lblEndTime.TabIndex = 277
        Me.lblEndTime.Text = "End Time:"
        '
        'lblStartTime
        '
        Me.lblStartTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblStartTime.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartTime.Location = New System.Drawing.Point(190, 19)
        Me.lblStartTime.Name = "lblStartTime"
        Me.lblStartTime.Size = New System.Drawing.Size(79, 17)
        Me.lblStartTime.TabIndex = 276
        Me.lblStartTime.Text = "Start Time:"
        '
        'btnCal2
        '
        Me.btnCal2.BackColor = System.Drawing.SystemColors.Control
        Me.btnCal2.CausesValidation = False
        Me.btnCal2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCal2.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal2.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.btnCal2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCal2.Location = New System.Drawing.Point(160, 43)
        Me.btnCal2.Name = "btnCal2"
        Me.btnCal2.Size = New System.Drawing.Size(29, 21)
        Me.btnCal2.TabIndex = 18
        Me.btnCal2.TabStop = False
        Me.btnCal2.Text = "..."
        Me.btnCal2.UseVisualStyleBackColor = False
        '
        'btnCal1
        '
        Me.btnCal1.BackColor = System.Drawing.SystemColors.Control
        Me.btnCal1.CausesValidation = False
        Me.btnCal1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCal1.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal1.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.btnCal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCal1.Location = New System.Drawing.Point(160, 17)
        Me.btnCal1.Name = "btnCal1"
        Me.btnCal1.Size = New System.Drawing.Size(29, 21)
        Me.btnCal1.TabIndex = 16
        Me.btnCal1.TabStop = False
        Me.btnCal1.Text = "..."
        Me.btnCal1.UseVisualStyleBackColor = False
        '
        'txtEndDate
        '
        Me.txtEndDate.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.txtEndDate.Location = New System.Drawing.Point(80, 42)
        Me.txtEndDate.MaxLength = 10
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(80, 22)
        Me.txtEndDate.TabIndex = 17
        '
        'txtStartDate
        '
        Me.txtStartDate.BackColor = System.Drawing.SystemColors.Window
        Me.txtStartDate.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.txtStartDate.Location = New System.Drawing.Point(80, 16)
        Me.txtStartDate.MaxLength = 10
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(80, 22)
        Me.txtStartDate.TabIndex = 15
        '
        'lblEndDate
        '
        Me.lblEndDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblEndDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndDate.Location = New System.Drawing.Point(2, 45)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(72, 17)
        Me.lblEndDate.TabIndex = 268
        Me.lblEndDate.Text = "End Date:"
        '
        'lblStartDate
        '
        Me.lblStartDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblStartDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartDate.Location = New System.Drawing.Point(2, 19)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(80, 17)
        Me.lblStartDate.TabIndex = 267
        Me.lblStartDate.Text = "Start Date:"
        '
        'grpOpenTimes
        '
        Me.grpOpenTimes.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.grpOpenTimes.Controls.Add(Me.Label2)
        Me.grpOpenTimes.Controls.Add(Me.Label1)
        Me.grpOpenTimes.Controls.Add(Me.txtAddlIncrement)
        Me.grpOpenTimes.Controls.Add(Me.txtMinRentalPeriod)
        Me.grpOpenTimes.Controls.Add(Me.txtAddlIncrementCharge)
        Me.grpOpenTimes.Controls.Add(Me.cboAddlIncrement)
        Me.grpOpenTimes.Controls.Add(Me.txtMinRentalCharge)
        Me.grpOpenTimes.Controls.Add(Me.cboMinRentalPeriod)
        Me.grpOpenTimes.Controls.Add(Me.lblAddlIncrementsCharge)
        Me.grpOpenTimes.Controls.Add(Me.lblAddlIncrements)
        Me.grpOpenTimes.Controls.Add(Me.lblMinRentalCharge)
        Me.grpOpenTimes.Controls.Add(Me.lblMinRentalPeriod)
        Me.grpOpenTimes.Enabled = False
        Me.grpOpenTimes.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpOpenTimes.Location = New System.Drawing.Point(557, 72)
        Me.grpOpenTimes.Name = "grpOpenTimes"
        Me.grpOpenTimes.Size = New System.Drawing.Size(171, 208)
        Me.grpOpenTimes.TabIndex = 30
        Me.grpOpenTimes.TabStop = False
        Me.grpOpenTimes.Text = "Open Times"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 137)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 17)
        Me.Label2.TabIndex = 242
        Me.Label2.Text = "Period:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 17)
        Me.Label1.TabIndex = 241
        Me.Label1.Text = "Period:"
        '
        'txtAddlIncrement
        '
        Me.txtAddlIncrement.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddlIncrement.Location = New System.Drawing.Point(64, 134)
        Me.txtAddlIncrement.MaxLength = 3
        Me.txtAddlIncrement.Name = "txtAddlIncrement"
        Me.txtAddlIncrement.Size = New System.Drawing.Size(42, 22)
        Me.txtAddlIncrement.TabIndex = 34
        '
        'txtMinRentalPeriod
        '
        Me.txtMinRentalPeriod.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinRentalPeriod.Location = New System.Drawing.Point(64, 47)
        Me.txtMinRentalPeriod.MaxLength = 3
        Me.txtMinRentalPeriod.Name = "txtMinRentalPeriod"
        Me.txtMinRentalPeriod.Size = New System.Drawing.Size(40, 22)
        Me.txtMinRentalPeriod.TabIndex = 31
        '
        'txtAddlIncrementCharge
        '
        Me.txtAddlIncrementCharge.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddlIncrementCharge.Location = New System.Drawing.Point(64, 163)
        Me.txtAddlIncrementCharge.MaxLength = 7
        Me.txtAddlIncrementCharge.Name = "txtAddlIncrementCharge"
        Me.txtAddlIncrementCharge.Size = New System.Drawing.Size(96, 22)
        Me.txtAddlIncrementCharge.TabIndex = 36
        '
        'cboAddlIncrement
        '
        Me.cboAddlIncrement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAddlIncrement.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAddlIncrement.ItemHeight = 14
        Me.cboAddlIncrement.Location = New System.Drawing.Point(106, 134)
        Me.cboAddlIncrement.Name = "cboAddlIncrement"
        Me.cboAddlIncrement.Size = New System.Drawing.Size(56, 22)
        Me.cboAddlIncrement.TabIndex = 35
        '
        'txtMinRentalCharge
        '
        Me.txtMinRentalCharge.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinRentalCharge.Location = New System.Drawing.Point(64, 77)
        Me.txtMinRentalCharge.MaxLength = 7
        Me.txtMinRentalCharge.Name = "txtMinRentalCharge"
        Me.txtMinRentalCharge.Size = New System.Drawing.Size(96, 22)
        Me.txtMinRentalCharge.TabIndex = 33
        '
        'cboMinRentalPeriod
        '
        Me.cboMinRentalPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMinRentalPeriod.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMinRentalPeriod.ItemHeight = 14
        Me.cboMinRentalPeriod.Location = New System.Drawing.Point(104, 47)
        Me.cboMinRentalPeriod.Name = "cboMinRentalPeriod"
        Me.cboMinRentalPeriod.Size = New System.Drawing.Size(56, 22)
        Me.cboMinRentalPeriod.TabIndex = 32
        '
        'lblAddlIncrementsCharge
        '
        Me.lblAddlIncrementsCharge.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblAddlIncrementsCharge.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddlIncrementsCharge.Location = New System.Drawing.Point(8, 166)
        Me.lblAddlIncrementsCharge.Margin = New System.Windows.Forms.Padding(0)
        Me.lblAddlIncrementsCharge.Name = "lblAddlIncrementsCharge"
        Me.lblAddlIncrementsCharge.Size = New System.Drawing.Size(56, 17)
        Me.lblAddlIncrementsCharge.TabIndex = 240
        Me.lblAddlIncrementsCharge.Text = "Charge:"
        '
        'lblAddlIncrements
        '
        Me.lblAddlIncrements.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblAddlIncrements.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddlIncrements.Location = New System.Drawing.Point(8, 110)
        Me.lblAddlIncrements.Name = "lblAddlIncrements"
        Me.lblAddlIncrements.Size = New System.Drawing.Size(128, 16)
        Me.lblAddlIncrements.TabIndex = 239
        Me.lblAddlIncrements.Text = "Addl Increments:"
        '
        'lblMinRentalCharge
        '
        Me.lblMinRentalCharge.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblMinRentalCharge.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinRentalCharge.Location = New System.Drawing.Point(8, 80)
        Me.lblMinRentalCharge.Name = "lblMinRentalCharge"
        Me.lblMinRentalCharge.Size = New System.Drawing.Size(56, 17)
        Me.lblMinRentalCharge.TabIndex = 238
        Me.lblMinRentalCharge.Text = "Charge:"
        '
        'lblMinRentalPeriod
        '
        Me.lblMinRentalPeriod.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblMinRentalPeriod.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinRentalPeriod.Location = New System.Drawing.Point(6, 26)
        Me.lblMinRentalPeriod.Name = "lblMinRentalPeriod"
        Me.lblMinRentalPeriod.Size = New System.Drawing.Size(105, 17)
        Me.lblMinRentalPeriod.TabIndex = 237
        Me.lblMinRentalPeriod.Text = "Min Rental:"
        '
        'grpSetTimes
        '
        Me.grpSetTimes.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.grpSetTimes.Controls.Add(Me.cboStartTime2)
        Me.grpSetTimes.Controls.Add(Me.cboEndTime3)
        Me.grpSetTimes.Controls.Add(Me.cboStartTime3)
        Me.grpSetTimes.Controls.Add(Me.cboEndTime2)
        Me.grpSetTimes.Controls.Add(Me.cboEndTime5)
        Me.grpSetTimes.Controls.Add(Me.cboStartTime5)
        Me.grpSetTimes.Controls.Add(Me.cboEndTime4)
        Me.grpSetTimes.Controls.Add(Me.cboStartTime4)
        Me.grpSetTimes.Controls.Add(Me.lblEndTime5)
        Me.grpSetTimes.Controls.Add(Me.lblStartTime5)
        Me.grpSetTimes.Controls.Add(Me.lblEndTime4)
        Me.grpSetTimes.Controls.Add(Me.lblStartTime4)
        Me.grpSetTimes.Controls.Add(Me.lblEndTime3)
        Me.grpSetTimes.Controls.Add(Me.lblStartTime3)
        Me.grpSetTimes.Controls.Add(Me.lblEndTime2)
        Me.grpSetTimes.Controls.Add(Me.lblStartTime2)
        Me.grpSetTimes.Enabled = False
        Me.grpSetTimes.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSetTimes.Location = New System.Drawing.Point(725, 72)
        Me.grpSetTimes.Name = "grpSetTimes"
        Me.grpSetTimes.Size = New System.Drawing.Size(184, 208)
        Me.grpSetTimes.TabIndex = 21
        Me.grpSetTimes.TabStop = False
        Me.grpSetTimes.Text = "Additional Times"
        '
        'cboStartTime2
        '
        Me.cboStartTime2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStartTime2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStartTime2.ItemHeight = 14
        Me.cboStartTime2.Location = New System.Drawing.Point(92, 16)
        Me.cboStartTime2.Name = "cboStartTime2"
        Me.cboStartTime2.Size = New System.Drawing.Size(88, 22)
        Me.cboStartTime2.TabIndex = 22
        '
        'cboEndTime3
        '
        Me.cboEndTime3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEndTime3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEndTime3.ItemHeight = 14
        Me.cboEndTime3.Location = New System.Drawing.Point(92, 88)
        Me.cboEndTime3.Name = "cboEndTime3"
        Me.cboEndTime3.Size = New System.Drawing.Size(88, 22)
        Me.cboEndTime3.TabIndex = 25
        '
        'cboStartTime3
        '
        Me.cboStartTime3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStartTime3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStartTime3.ItemHeight = 14
        Me.cboStartTime3.Location = New System.Drawing.Point(92, 64)
        Me.cboStartTime3.Name = "cboStartTime3"
        Me.cboStartTime3.Size = New System.Drawing.Size(88, 22)
        Me.cboStartTime3.TabIndex = 24
        '
        'cboEndTime2
        '
        Me.cboEndTime2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEndTime2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEndTime2.ItemHeight = 14
        Me.cboEndTime2.Location = New System.Drawing.Point(92, 40)
        Me.cboEndTime2.Name = "cboEndTime2"
        Me.cboEndTime2.Size = New System.Drawing.Size(88, 22)
        Me.cboEndTime2.TabIndex = 23
        '
        'cboEndTime5
        '
        Me.cboEndTime5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEndTime5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEndTime5.ItemHeight = 14
        Me.cboEndTime5.Location = New System.Drawing.Point(92, 184)
        Me.cboEndTime5.Name = "cboEndTime5"
        Me.cboEndTime5.Size = New System.Drawing.Size(88, 22)
        Me.cboEndTime5.TabIndex = 29
        '
        'cboStartTime5
        '
        Me.cboStartTime5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStartTime5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStartTime5.ItemHeight = 14
        Me.cboStartTime5.Location = New System.Drawing.Point(92, 160)
        Me.cboStartTime5.Name = "cboStartTime5"
        Me.cboStartTime5.Size = New System.Drawing.Size(88, 22)
        Me.cboStartTime5.TabIndex = 28
        '
        'cboEndTime4
        '
        Me.cboEndTime4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEndTime4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEndTime4.ItemHeight = 14
        Me.cboEndTime4.Location = New System.Drawing.Point(92, 136)
        Me.cboEndTime4.Name = "cboEndTime4"
        Me.cboEndTime4.Size = New System.Drawing.Size(88, 22)
        Me.cboEndTime4.TabIndex = 27
        '
        'cboStartTime4
        '
        Me.cboStartTime4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStartTime4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStartTime4.ItemHeight = 14
        Me.cboStartTime4.Location = New System.Drawing.Point(92, 112)
        Me.cboStartTime4.Name = "cboStartTime4"
        Me.cboStartTime4.Size = New System.Drawing.Size(88, 22)
        Me.cboStartTime4.TabIndex = 26
        '
        'lblEndTime5
        '
        Me.lblEndTime5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblEndTime5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndTime5.Location = New System.Drawing.Point(28, 187)
        Me.lblEndTime5.Name = "lblEndTime5"
        Me.lblEndTime5.Size = New System.Drawing.Size(70, 17)
        Me.lblEndTime5.TabIndex = 256
        Me.lblEndTime5.Text = "End Time:"
        '
        'lblStartTime5
        '
        Me.lblStartTime5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblStartTime5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartTime5.Location = New System.Drawing.Point(4, 163)
        Me.lblStartTime5.Name = "lblStartTime5"
        Me.lblStartTime5.Size = New System.Drawing.Size(92, 17)
        Me.lblStartTime5.TabIndex = 255
        Me.lblStartTime5.Text = "5. Start Time:"
        '
        'lblEndTime4
        '
        Me.lblEndTime4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblEndTime4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndTime4.Location = New System.Drawing.Point(28, 139)
        Me.lblEndTime4.Name = "lblEndTime4"
        Me.lblEndTime4.Size = New System.Drawing.Size(70, 17)
        Me.lblEndTime4.TabIndex = 252
        Me.lblEndTime4.Text = "End Time:"
        '
        'lblStartTime4
        '
        Me.lblStartTime4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblStartTime4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartTime4.Location = New System.Drawing.Point(4, 115)
        Me.lblStartTime4.Name = "lblStartTime4"
        Me.lblStartTime4.Size = New System.Drawing.Size(92, 17)
        Me.lblStartTime4.TabIndex = 251
        Me.lblStartTime4.Text = "4. Start Time:"
        '
        'lblEndTime3
        '
        Me.lblEndTime3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblEndTime3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndTime3.Location = New System.Drawing.Point(28, 91)
        Me.lblEndTime3.Name = "lblEndTime3"
        Me.lblEndTime3.Size = New System.Drawing.Size(70, 17)
        Me.lblEndTime3.TabIndex = 248
        Me.lblEndTime3.Text = "End Time:"
        '
        'lblStartTime3
        '
        Me.lblStartTime3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblStartTime3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartTime3.Location = New System.Drawing.Point(4, 67)
        Me.lblStartTime3.Name = "lblStartTime3"
        Me.lblStartTime3.Size = New System.Drawing.Size(92, 17)
        Me.lblStartTime3.TabIndex = 247
        Me.lblStartTime3.Text = "3. Start Time:"
        '
        'lblEndTime2
        '
        Me.lblEndTime2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblEndTime2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndTime2.Location = New System.Drawing.Point(28, 43)
        Me.lblEndTime2.Name = "lblEndTime2"
        Me.lblEndTime2.Size = New System.Drawing.Size(70, 17)
        Me.lblEndTime2.TabIndex = 244
        Me.lblEndTime2.Text = "End Time:"
        '
        'lblStartTime2
        '
        Me.lblStartTime2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblStartTime2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartTime2.Location = New System.Drawing.Point(4, 19)
        Me.lblStartTime2.Name = "lblStartTime2"
        Me.lblStartTime2.Size = New System.Drawing.Size(92, 17)
        Me.lblStartTime2.TabIndex = 243
        Me.lblStartTime2.Text = "2. Start Time:"
        '
        'grpActivities
        '
        Me.grpActivities.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.grpActivities.Controls.Add(Me.grdActivities)
        Me.grpActivities.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpActivities.Location = New System.Drawing.Point(8, 16)
        Me.grpActivities.Name = "grpActivities"
        Me.grpActivities.Size = New System.Drawing.Size(904, 216)
        Me.grpActivities.TabIndex = 273
        Me.grpActivities.TabStop = False
        Me.grpActivities.Text = "Activities"
        '
        'grdActivities
        '
        Me.grdActivities.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdActivities.BackColor = System.Drawing.Color.White
        Me.grdActivities.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.grdActivities.ExtendLastCol = True
        Me.grdActivities.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdActivities.Location = New System.Drawing.Point(8, 16)
        Me.grdActivities.Name = "grdActivities"
        Me.grdActivities.Rows.Count = 1
        Me.grdActivities.Rows.DefaultSize = 21
        Me.grdActivities.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdActivities.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.grdActivities.Size = New System.Drawing.Size(888, 192)
        Me.grdActivities.StyleInfo = resources.GetString("grdActivities.StyleInfo")
        Me.grdActivities.TabIndex = 2
        Me.grdActivities.TabStop = False
        Me.grdActivities.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdActivities.Tree.NodeImageCollapsed = CType(resources.GetObject("grdActivities.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdActivities.Tree.NodeImageExpanded = CType(resources.GetObject("grdActivities.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'Cal1
        '
        Me.Cal1.CausesValidation = False
        Me.Cal1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(877, 593)
        Me.Cal1.MaxSelectionCount = 1
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 301
        Me.Cal1.Visible = False
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.GroupBox7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(-16, 80)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(912, 256)
        Me.GroupBox7.TabIndex = 274
        Me.GroupBox7.TabStop = False
        '
        'TextBox11
        '
        Me.TextBox11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11.Location = New System.Drawing.Point(144, 96)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(100, 22)
        Me.TextBox11.TabIndex = 280
        '
        'cboSales
        '
        Me.cboSales.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSales.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSales.ItemHeight = 14
        Me.cboSales.Location = New System.Drawing.Point(160, 72)
        Me.cboSales.Name = "cboSales"
        Me.cboSales.Size = New System.Drawing.Size(64, 22)
        Me.cboSales.TabIndex = 279
        '
        'txtBudget
        '
        Me.txtBudget.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBudget.Location = New System.Drawing.Point(144, 40)
        Me.txtBudget.Name = "txtBudget"
        Me.txtBudget.Size = New System.Drawing.Size(100, 22)
        Me.txtBudget.TabIndex = 278
        '
        'lbl
        '
        Me.lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lbl.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl.Location = New System.Drawing.Point(8, 96)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(120, 17)
        Me.lbl.TabIndex = 276
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label16.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(8, 72)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(152, 17)
        Me.Label16.TabIndex = 275
        Me.Label16.Text = "Min Rental Period:"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label17.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(8, 48)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(128, 17)
        Me.Label17.TabIndex = 274
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label18.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(8, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(120, 17)
        Me.Label18.TabIndex = 273
        '
        'frmSetActv
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(924, 624)
        Me.Controls.Add(Me.grpActivitySetup)
        Me.Controls.Add(Me.Cal1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetActv"
        Me.Text = "frmSetActv"
        Me.grpActivitySetup.ResumeLayout(False)
        Me.grpActivity.ResumeLayout(False)
        Me.grpActivity.PerformLayout()
        Me.grpWeekDays.ResumeLayout(False)
        Me.grpItemCharge.ResumeLayout(False)
        Me.grpItemCharge.PerformLayout()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDates.ResumeLayout(False)
        Me.grpDates.PerformLayout()
        Me.grpOpenTimes.ResumeLayout(False)
        Me.grpOpenTimes.PerformLayout()
        Me.grpSetTimes.ResumeLayout(False)
        Me.grpActivities.ResumeLayout(False)
        CType(Me.grdActivities, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
