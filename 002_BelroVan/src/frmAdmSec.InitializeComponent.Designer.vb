Partial Class frmAdmSec
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdmSec))
        Me.grpSec = New System.Windows.Forms.GroupBox()
        Me.grdEmployee = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.grpAccess = New System.Windows.Forms.GroupBox()
        Me.cbPOS = New System.Windows.Forms.CheckBox()
        Me.UserLanguageLabel = New System.Windows.Forms.Label()
        Me.cboLanguagePreference = New System.Windows.Forms.ComboBox()
        Me.cbRevMGT = New System.Windows.Forms.CheckBox()
        Me.cbMGT_KeyRotation = New System.Windows.Forms.CheckBox()
        Me.cbFO_Interfaces = New System.Windows.Forms.CheckBox()
        Me.cbHK_MaidAssign = New System.Windows.Forms.CheckBox()
        Me.cbMGT_Setup = New System.Windows.Forms.CheckBox()
        Me.cbMGT_Admin = New System.Windows.Forms.CheckBox()
        Me.cbSAM_Setup = New System.Windows.Forms.CheckBox()
        Me.cbSAM_Reports = New System.Windows.Forms.CheckBox()
        Me.cbSAM_Import = New System.Windows.Forms.CheckBox()
        Me.cbSAM_Marketing = New System.Windows.Forms.CheckBox()
        Me.cbSAM_GP = New System.Windows.Forms.CheckBox()
        Me.cbSAM_CityLedger = New System.Windows.Forms.CheckBox()
        Me.cbSAM_TA = New System.Windows.Forms.CheckBox()
        Me.cbSAM_Source = New System.Windows.Forms.CheckBox()
        Me.cbAcct_NA = New System.Windows.Forms.CheckBox()
        Me.cbAcct_OwnerSt = New System.Windows.Forms.CheckBox()
        Me.cbAcct_TA = New System.Windows.Forms.CheckBox()
        Me.cbAcct_CityLedger = New System.Windows.Forms.CheckBox()
        Me.cbMaint_Setup = New System.Windows.Forms.CheckBox()
        Me.cbMaint_Reports = New System.Windows.Forms.CheckBox()
        Me.cbMaint_Warranty = New System.Windows.Forms.CheckBox()
        Me.cbMaint_Preventative = New System.Windows.Forms.CheckBox()
        Me.cbMaint_WorkOrders = New System.Windows.Forms.CheckBox()
        Me.cbHK_Setup = New System.Windows.Forms.CheckBox()
        Me.cbHK_Reports = New System.Windows.Forms.CheckBox()
        Me.cbHK_LostFound = New System.Windows.Forms.CheckBox()
        Me.cbHK_RoomStatus = New System.Windows.Forms.CheckBox()
        Me.cbFO_Reports = New System.Windows.Forms.CheckBox()
        Me.cbFO_Supervisor = New System.Windows.Forms.CheckBox()
        Me.cbFO_RoomRack = New System.Windows.Forms.CheckBox()
        Me.cbFO_PBX = New System.Windows.Forms.CheckBox()
        Me.cbFO_Cashiering = New System.Windows.Forms.CheckBox()
        Me.cbFO_Group = New System.Windows.Forms.CheckBox()
        Me.cbFO_Res = New System.Windows.Forms.CheckBox()
        Me.cbSAM = New System.Windows.Forms.CheckBox()
        Me.cbAccounting = New System.Windows.Forms.CheckBox()
        Me.cbHouseKeeping = New System.Windows.Forms.CheckBox()
        Me.cbMaint = New System.Windows.Forms.CheckBox()
        Me.cbFrontOffice = New System.Windows.Forms.CheckBox()
        Me.cbMGT = New System.Windows.Forms.CheckBox()
        Me.grpAlerts = New System.Windows.Forms.GroupBox()
        Me.cmdSecLogRep = New System.Windows.Forms.Button()
        Me.cmdResetLockOutDate = New System.Windows.Forms.Button()
        Me.cbAlert_CreditC = New System.Windows.Forms.CheckBox()
        Me.cbAlert_Secondary = New System.Windows.Forms.CheckBox()
        Me.grpTextAlerts = New System.Windows.Forms.GroupBox()
        Me.chkTurnOn = New System.Windows.Forms.CheckBox()
        Me.cboCarrier = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkMGMT = New System.Windows.Forms.CheckBox()
        Me.chkMAINT = New System.Windows.Forms.CheckBox()
        Me.chkHSKP = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grpSec.SuspendLayout()
        CType(Me.grdEmployee, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAccess.SuspendLayout()
        Me.grpAlerts.SuspendLayout()
        Me.grpTextAlerts.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSec
        '
        Me.grpSec.Controls.Add(Me.grdEmployee)
        Me.grpSec.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSec.Location = New System.Drawing.Point(8, 8)
        Me.grpSec.Name = "grpSec"
        Me.grpSec.Size = New System.Drawing.Size(904, 312)
        Me.grpSec.TabIndex = 0
        Me.grpSec.TabStop = False
        Me.grpSec.Text = "Employees"
        '
        'grdEmployee
        '
        Me.grdEmployee.AllowColMove = False
        Me.grdEmployee.BackColor = System.Drawing.Color.White
        Me.grdEmployee.CaptionHeight = 17
        Me.grdEmployee.DirectionAfterEnter = C1.Win.C1TrueDBGrid.DirectionAfterEnterEnum.MoveDown
        Me.grdEmployee.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdEmployee.Images.Add(CType(resources.GetObject("grdEmployee.Images"), System.Drawing.Image))
        Me.grdEmployee.Location = New System.Drawing.Point(24, 19)
        Me.grdEmployee.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdEmployee.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdEmployee.Name = "grdEmployee"
        Me.grdEmployee.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdEmployee.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdEmployee.PreviewInfo.ZoomFactor = 75.0R
        Me.grdEmployee.PrintInfo.PageSettings = CType(resources.GetObject("grdEmployee.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdEmployee.PropBag = resources.GetString("grdEmployee.PropBag")
        Me.grdEmployee.RowHeight = 15
        Me.grdEmployee.Size = New System.Drawing.Size(856, 280)
        Me.grdEmployee.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdEmployee.TabIndex = 0
        Me.grdEmployee.WrapCellPointer = True
        '
        'grpAccess
        '
        Me.grpAccess.Controls.Add(Me.cbPOS)
        Me.grpAccess.Controls.Add(Me.UserLanguageLabel)
        Me.grpAccess.Controls.Add(Me.cboLanguagePreference)
        Me.grpAccess.Controls.Add(Me.cbRevMGT)
        Me.grpAccess.Controls.Add(Me.cbMGT_KeyRotation)
        Me.grpAccess.Controls.Add(Me.cbFO_Interfaces)
        Me.grpAccess.Controls.Add(Me.cbHK_MaidAssign)
        Me.grpAccess.Controls.Add(Me.cbMGT_Setup)
        Me.grpAccess.Controls.Add(Me.cbMGT_Admin)
        Me.grpAccess.Controls.Add(Me.cbSAM_Setup)
        Me.grpAccess.Controls.Add(Me.cbSAM_Reports)
        Me.grpAccess.Controls.Add(Me.cbSAM_Import)
        Me.grpAccess.Controls.Add(Me.cbSAM_Marketing)
        Me.grpAccess.Controls.Add(Me.cbSAM_GP)
        Me.grpAccess.Controls.Add(Me.cbSAM_CityLedger)
        Me.grpAccess.Controls.Add(Me.cbSAM_TA)
        Me.grpAccess.Controls.Add(Me.cbSAM_Source)
        Me.grpAccess.Controls.Add(Me.cbAcct_NA)
        Me.grpAccess.Controls.Add(Me.cbAcct_OwnerSt)
        Me.grpAccess.Controls.Add(Me.cbAcct_TA)
        Me.grpAccess.Controls.Add(Me.cbAcct_CityLedger)
        Me.grpAccess.Controls.Add(Me.cbMaint_Setup)
        Me.grpAccess.Controls.Add(Me.cbMaint_Reports)
        Me.grpAccess.Controls.Add(Me.cbMaint_Warranty)
        Me.grpAccess.Controls.Add(Me.cbMaint_Preventative)
        Me.grpAccess.Controls.Add(Me.cbMaint_WorkOrders)
        Me.grpAccess.Controls.Add(Me.cbHK_Setup)
        Me.grpAccess.Controls.Add(Me.cbHK_Reports)
        Me.grpAccess.Controls.Add(Me.cbHK_LostFound)
        Me.grpAccess.Controls.Add(Me.cbHK_RoomStatus)
        Me.grpAccess.Controls.Add(Me.cbFO_Reports)
        Me.grpAccess.Controls.Add(Me.cbFO_Supervisor)
        Me.grpAccess.Controls.Add(Me.cbFO_RoomRack)
        Me.grpAccess.Controls.Add(Me.cbFO_PBX)
        Me.grpAccess.Controls.Add(Me.cbFO_Cashiering)
        Me.grpAccess.Controls.Add(Me.cbFO_Group)
        Me.grpAccess.Controls.Add(Me.cbFO_Res)
        Me.grpAccess.Controls.Add(Me.cbSAM)
        Me.grpAccess.Controls.Add(Me.cbAccounting)
        Me.grpAccess.Controls.Add(Me.cbHouseKeeping)
        Me.grpAccess.Controls.Add(Me.cbMaint)
        Me.grpAccess.Controls.Add(Me.cbFrontOffice)
        Me.grpAccess.Controls.Add(Me.cbMGT)
        Me.grpAccess.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAccess.Location = New System.Drawing.Point(8, 309)
        Me.grpAccess.Name = "grpAccess"
        Me.grpAccess.Size = New System.Drawing.Size(904, 200)
        Me.grpAccess.TabIndex = 1
        Me.grpAccess.TabStop = False
        Me.grpAccess.Text = "Access Privileges"
        '
        'cbPOS
        '
        Me.cbPOS.Location = New System.Drawing.Point(776, 124)
        Me.cbPOS.Name = "cbPOS"
        Me.cbPOS.Size = New System.Drawing.Size(120, 24)
        Me.cbPOS.TabIndex = 41
        Me.cbPOS.Text = "POS"
        '
        'UserLanguageLabel
        '
        Me.UserLanguageLabel.Location = New System.Drawing.Point(775, 152)
        Me.UserLanguageLabel.Name = "UserLanguageLabel"
        Me.UserLanguageLabel.Size = New System.Drawing.Size(121, 20)
        Me.UserLanguageLabel.TabIndex = 42
        Me.UserLanguageLabel.Text = "Language"
        '
        'cboLanguagePreference
        '
        Me.cboLanguagePreference.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLanguagePreference.ItemHeight = 14
        Me.cboLanguagePreference.Items.AddRange(New Object() {"English", "Spanish", "French"})
        Me.cboLanguagePreference.Location = New System.Drawing.Point(776, 172)
        Me.cboLanguagePreference.Name = "cboLanguagePreference"
        Me.cboLanguagePreference.Size = New System.Drawing.Size(123, 22)
        Me.cboLanguagePreference.TabIndex = 43
        Me.cboLanguagePreference.Tag = ""
        '
        'cbRevMGT
        '
        Me.cbRevMGT.Location = New System.Drawing.Point(776, 98)
        Me.cbRevMGT.Name = "cbRevMGT"
        Me.cbRevMGT.Size = New System.Drawing.Size(120, 24)
        Me.cbRevMGT.TabIndex = 40
        Me.cbRevMGT.Text = "Rev Mgmt"
        '
        'cbMGT_KeyRotation
        '
        Me.cbMGT_KeyRotation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbMGT_KeyRotation.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMGT_KeyRotation.Location = New System.Drawing.Point(776, 72)
        Me.cbMGT_KeyRotation.Name = "cbMGT_KeyRotation"
        Me.cbMGT_KeyRotation.Size = New System.Drawing.Size(120, 24)
        Me.cbMGT_KeyRotation.TabIndex = 39
        Me.cbMGT_KeyRotation.Text = "Key Rotation"
        '
        'cbFO_Interfaces
        '
        Me.cbFO_Interfaces.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbFO_Interfaces.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFO_Interfaces.Location = New System.Drawing.Point(8, 172)
        Me.cbFO_Interfaces.Name = "cbFO_Interfaces"
        Me.cbFO_Interfaces.Size = New System.Drawing.Size(134, 24)
        Me.cbFO_Interfaces.TabIndex = 13
        Me.cbFO_Interfaces.Text = "Interfaces"
        '
        'cbHK_MaidAssign
        '
        Me.cbHK_MaidAssign.Enabled = False
        Me.cbHK_MaidAssign.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbHK_MaidAssign.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbHK_MaidAssign.Location = New System.Drawing.Point(148, 33)
        Me.cbHK_MaidAssign.Name = "cbHK_MaidAssign"
        Me.cbHK_MaidAssign.Size = New System.Drawing.Size(142, 24)
        Me.cbHK_MaidAssign.TabIndex = 14
        Me.cbHK_MaidAssign.Text = "Maid Assignment"
        '
        'cbMGT_Setup
        '
        Me.cbMGT_Setup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbMGT_Setup.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMGT_Setup.Location = New System.Drawing.Point(776, 52)
        Me.cbMGT_Setup.Name = "cbMGT_Setup"
        Me.cbMGT_Setup.Size = New System.Drawing.Size(120, 24)
        Me.cbMGT_Setup.TabIndex = 38
        Me.cbMGT_Setup.Text = "Setup"
        '
        'cbMGT_Admin
        '
        Me.cbMGT_Admin.Enabled = False
        Me.cbMGT_Admin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbMGT_Admin.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMGT_Admin.Location = New System.Drawing.Point(776, 33)
        Me.cbMGT_Admin.Name = "cbMGT_Admin"
        Me.cbMGT_Admin.Size = New System.Drawing.Size(120, 24)
        Me.cbMGT_Admin.TabIndex = 37
        Me.cbMGT_Admin.Text = "Admin"
        '
        'cbSAM_Setup
        '
        Me.cbSAM_Setup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbSAM_Setup.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSAM_Setup.Location = New System.Drawing.Point(600, 172)
        Me.cbSAM_Setup.Name = "cbSAM_Setup"
        Me.cbSAM_Setup.Size = New System.Drawing.Size(170, 24)
        Me.cbSAM_Setup.TabIndex = 36
        Me.cbSAM_Setup.Text = "Setup"
        '
        'cbSAM_Reports
        '
        Me.cbSAM_Reports.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbSAM_Reports.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSAM_Reports.Location = New System.Drawing.Point(600, 152)
        Me.cbSAM_Reports.Name = "cbSAM_Reports"
        Me.cbSAM_Reports.Size = New System.Drawing.Size(170, 24)
        Me.cbSAM_Reports.TabIndex = 35
        Me.cbSAM_Reports.Text = "Reports"
        '
        'cbSAM_Import
        '
        Me.cbSAM_Import.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbSAM_Import.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSAM_Import.Location = New System.Drawing.Point(600, 132)
        Me.cbSAM_Import.Name = "cbSAM_Import"
        Me.cbSAM_Import.Size = New System.Drawing.Size(170, 24)
        Me.cbSAM_Import.TabIndex = 34
        Me.cbSAM_Import.Text = "Import/Export"
        '
        'cbSAM_Marketing
        '
        Me.cbSAM_Marketing.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbSAM_Marketing.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSAM_Marketing.Location = New System.Drawing.Point(600, 112)
        Me.cbSAM_Marketing.Name = "cbSAM_Marketing"
        Me.cbSAM_Marketing.Size = New System.Drawing.Size(170, 24)
        Me.cbSAM_Marketing.TabIndex = 33
        Me.cbSAM_Marketing.Text = "Marketing"
        '
        'cbSAM_GP
        '
        Me.cbSAM_GP.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbSAM_GP.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSAM_GP.Location = New System.Drawing.Point(600, 92)
        Me.cbSAM_GP.Name = "cbSAM_GP"
        Me.cbSAM_GP.Size = New System.Drawing.Size(170, 24)
        Me.cbSAM_GP.TabIndex = 32
        Me.cbSAM_GP.Text = "Guest Profiler"
        '
        'cbSAM_CityLedger
        '
        Me.cbSAM_CityLedger.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbSAM_CityLedger.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSAM_CityLedger.Location = New System.Drawing.Point(600, 72)
        Me.cbSAM_CityLedger.Name = "cbSAM_CityLedger"
        Me.cbSAM_CityLedger.Size = New System.Drawing.Size(170, 24)
        Me.cbSAM_CityLedger.TabIndex = 31
        Me.cbSAM_CityLedger.Text = "City Ledger"
        '
        'cbSAM_TA
        '
        Me.cbSAM_TA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbSAM_TA.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSAM_TA.Location = New System.Drawing.Point(600, 52)
        Me.cbSAM_TA.Name = "cbSAM_TA"
        Me.cbSAM_TA.Size = New System.Drawing.Size(170, 24)
        Me.cbSAM_TA.TabIndex = 30
        Me.cbSAM_TA.Text = "Travel Agents"
        '
        'cbSAM_Source
        '
        Me.cbSAM_Source.Enabled = False
        Me.cbSAM_Source.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbSAM_Source.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSAM_Source.Location = New System.Drawing.Point(600, 33)
        Me.cbSAM_Source.Name = "cbSAM_Source"
        Me.cbSAM_Source.Size = New System.Drawing.Size(170, 24)
        Me.cbSAM_Source.TabIndex = 29
        Me.cbSAM_Source.Text = "Source"
        '
        'cbAcct_NA
        '
        Me.cbAcct_NA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbAcct_NA.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAcct_NA.Location = New System.Drawing.Point(432, 92)
        Me.cbAcct_NA.Name = "cbAcct_NA"
        Me.cbAcct_NA.Size = New System.Drawing.Size(162, 24)
        Me.cbAcct_NA.TabIndex = 28
        Me.cbAcct_NA.Text = "Night Audit"
        '
        'cbAcct_OwnerSt
        '
        Me.cbAcct_OwnerSt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbAcct_OwnerSt.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAcct_OwnerSt.Location = New System.Drawing.Point(432, 72)
        Me.cbAcct_OwnerSt.Name = "cbAcct_OwnerSt"
        Me.cbAcct_OwnerSt.Size = New System.Drawing.Size(162, 24)
        Me.cbAcct_OwnerSt.TabIndex = 27
        Me.cbAcct_OwnerSt.Text = "Owner Statements"
        '
        'cbAcct_TA
        '
        Me.cbAcct_TA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbAcct_TA.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAcct_TA.Location = New System.Drawing.Point(432, 52)
        Me.cbAcct_TA.Name = "cbAcct_TA"
        Me.cbAcct_TA.Size = New System.Drawing.Size(162, 24)
        Me.cbAcct_TA.TabIndex = 26
        Me.cbAcct_TA.Text = "Travel Agents"
        '
        'cbAcct_CityLedger
        '
        Me.cbAcct_CityLedger.Enabled = False
        Me.cbAcct_CityLedger.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbAcct_CityLedger.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAcct_CityLedger.Location = New System.Drawing.Point(432, 33)
        Me.cbAcct_CityLedger.Name = "cbAcct_CityLedger"
        Me.cbAcct_CityLedger.Size = New System.Drawing.Size(162, 24)
        Me.cbAcct_CityLedger.TabIndex = 25
        Me.cbAcct_CityLedger.Text = "City Ledger"
        '
        'cbMaint_Setup
        '
        Me.cbMaint_Setup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbMaint_Setup.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMaint_Setup.Location = New System.Drawing.Point(296, 112)
        Me.cbMaint_Setup.Name = "cbMaint_Setup"
        Me.cbMaint_Setup.Size = New System.Drawing.Size(130, 24)
        Me.cbMaint_Setup.TabIndex = 24
        Me.cbMaint_Setup.Text = "Setup"
        '
        'cbMaint_Reports
        '
        Me.cbMaint_Reports.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbMaint_Reports.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMaint_Reports.Location = New System.Drawing.Point(296, 92)
        Me.cbMaint_Reports.Name = "cbMaint_Reports"
        Me.cbMaint_Reports.Size = New System.Drawing.Size(130, 24)
        Me.cbMaint_Reports.TabIndex = 23
        Me.cbMaint_Reports.Text = "Reports"
        '
        'cbMaint_Warranty
        '
        Me.cbMaint_Warranty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbMaint_Warranty.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMaint_Warranty.Location = New System.Drawing.Point(296, 72)
        Me.cbMaint_Warranty.Name = "cbMaint_Warranty"
        Me.cbMaint_Warranty.Size = New System.Drawing.Size(130, 24)
        Me.cbMaint_Warranty.TabIndex = 22
        Me.cbMaint_Warranty.Text = "Warranty"
        '
        'cbMaint_Preventative
        '
        Me.cbMaint_Preventative.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbMaint_Preventative.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMaint_Preventative.Location = New System.Drawing.Point(296, 52)
        Me.cbMaint_Preventative.Name = "cbMaint_Preventative"
        Me.cbMaint_Preventative.Size = New System.Drawing.Size(130, 24)
        Me.cbMaint_Preventative.TabIndex = 20
        Me.cbMaint_Preventative.Text = "Preventative"
        '
        'cbMaint_WorkOrders
        '
        Me.cbMaint_WorkOrders.Enabled = False
        Me.cbMaint_WorkOrders.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbMaint_WorkOrders.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMaint_WorkOrders.Location = New System.Drawing.Point(296, 33)
        Me.cbMaint_WorkOrders.Name = "cbMaint_WorkOrders"
        Me.cbMaint_WorkOrders.Size = New System.Drawing.Size(130, 24)
        Me.cbMaint_WorkOrders.TabIndex = 19
        Me.cbMaint_WorkOrders.Text = "Work Orders"
        '
        'cbHK_Setup
        '
        Me.cbHK_Setup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbHK_Setup.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbHK_Setup.Location = New System.Drawing.Point(148, 112)
        Me.cbHK_Setup.Name = "cbHK_Setup"
        Me.cbHK_Setup.Size = New System.Drawing.Size(142, 24)
        Me.cbHK_Setup.TabIndex = 18
        Me.cbHK_Setup.Text = "Setup"
        '
        'cbHK_Reports
        '
        Me.cbHK_Reports.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbHK_Reports.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbHK_Reports.Location = New System.Drawing.Point(148, 92)
        Me.cbHK_Reports.Name = "cbHK_Reports"
        Me.cbHK_Reports.Size = New System.Drawing.Size(142, 24)
        Me.cbHK_Reports.TabIndex = 17
        Me.cbHK_Reports.Text = "Reports"
        '
        'cbHK_LostFound
        '
        Me.cbHK_LostFound.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbHK_LostFound.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbHK_LostFound.Location = New System.Drawing.Point(148, 72)
        Me.cbHK_LostFound.Name = "cbHK_LostFound"
        Me.cbHK_LostFound.Size = New System.Drawing.Size(142, 24)
        Me.cbHK_LostFound.TabIndex = 16
        Me.cbHK_LostFound.Text = "Lost && Found"
        '
        'cbHK_RoomStatus
        '
        Me.cbHK_RoomStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbHK_RoomStatus.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbHK_RoomStatus.Location = New System.Drawing.Point(148, 52)
        Me.cbHK_RoomStatus.Name = "cbHK_RoomStatus"
        Me.cbHK_RoomStatus.Size = New System.Drawing.Size(142, 24)
        Me.cbHK_RoomStatus.TabIndex = 15
        Me.cbHK_RoomStatus.Text = "Room Status"
        '
        'cbFO_Reports
        '
        Me.cbFO_Reports.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbFO_Reports.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFO_Reports.Location = New System.Drawing.Point(8, 152)
        Me.cbFO_Reports.Name = "cbFO_Reports"
        Me.cbFO_Reports.Size = New System.Drawing.Size(134, 24)
        Me.cbFO_Reports.TabIndex = 12
        Me.cbFO_Reports.Text = "Reports"
        '
        'cbFO_Supervisor
        '
        Me.cbFO_Supervisor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbFO_Supervisor.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFO_Supervisor.Location = New System.Drawing.Point(8, 132)
        Me.cbFO_Supervisor.Name = "cbFO_Supervisor"
        Me.cbFO_Supervisor.Size = New System.Drawing.Size(134, 24)
        Me.cbFO_Supervisor.TabIndex = 11
        Me.cbFO_Supervisor.Text = "Supervisor"
        '
        'cbFO_RoomRack
        '
        Me.cbFO_RoomRack.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbFO_RoomRack.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFO_RoomRack.Location = New System.Drawing.Point(8, 112)
        Me.cbFO_RoomRack.Name = "cbFO_RoomRack"
        Me.cbFO_RoomRack.Size = New System.Drawing.Size(134, 24)
        Me.cbFO_RoomRack.TabIndex = 10
        Me.cbFO_RoomRack.Text = "Room Rack"
        '
        'cbFO_PBX
        '
        Me.cbFO_PBX.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbFO_PBX.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFO_PBX.Location = New System.Drawing.Point(8, 92)
        Me.cbFO_PBX.Name = "cbFO_PBX"
        Me.cbFO_PBX.Size = New System.Drawing.Size(134, 24)
        Me.cbFO_PBX.TabIndex = 9
        Me.cbFO_PBX.Text = "PBX"
        '
        'cbFO_Cashiering
        '
        Me.cbFO_Cashiering.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbFO_Cashiering.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFO_Cashiering.Location = New System.Drawing.Point(8, 72)
        Me.cbFO_Cashiering.Name = "cbFO_Cashiering"
        Me.cbFO_Cashiering.Size = New System.Drawing.Size(134, 24)
        Me.cbFO_Cashiering.TabIndex = 8
        Me.cbFO_Cashiering.Text = "Cashiering"
        '
        'cbFO_Group
        '
        Me.cbFO_Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbFO_Group.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFO_Group.Location = New System.Drawing.Point(8, 52)
        Me.cbFO_Group.Name = "cbFO_Group"
        Me.cbFO_Group.Size = New System.Drawing.Size(134, 24)
        Me.cbFO_Group.TabIndex = 7
        Me.cbFO_Group.Text = "Group"
        '
        'cbFO_Res
        '
        Me.cbFO_Res.Enabled = False
        Me.cbFO_Res.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbFO_Res.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFO_Res.Location = New System.Drawing.Point(8, 33)
        Me.cbFO_Res.Name = "cbFO_Res"
        Me.cbFO_Res.Size = New System.Drawing.Size(134, 24)
        Me.cbFO_Res.TabIndex = 6
        Me.cbFO_Res.Text = "Reservation"
        '
        'cbSAM
        '
        Me.cbSAM.Location = New System.Drawing.Point(600, 14)
        Me.cbSAM.Name = "cbSAM"
        Me.cbSAM.Size = New System.Drawing.Size(170, 24)
        Me.cbSAM.TabIndex = 4
        Me.cbSAM.Text = "Sales && Marketing"
        '
        'cbAccounting
        '
        Me.cbAccounting.Location = New System.Drawing.Point(432, 14)
        Me.cbAccounting.Name = "cbAccounting"
        Me.cbAccounting.Size = New System.Drawing.Size(162, 24)
        Me.cbAccounting.TabIndex = 3
        Me.cbAccounting.Text = "Accounting"
        '
        'cbHouseKeeping
        '
        Me.cbHouseKeeping.Location = New System.Drawing.Point(148, 14)
        Me.cbHouseKeeping.Name = "cbHouseKeeping"
        Me.cbHouseKeeping.Size = New System.Drawing.Size(142, 24)
        Me.cbHouseKeeping.TabIndex = 1
        Me.cbHouseKeeping.Text = "HouseKeeping"
        '
        'cbMaint
        '
        Me.cbMaint.Location = New System.Drawing.Point(296, 14)
        Me.cbMaint.Name = "cbMaint"
        Me.cbMaint.Size = New System.Drawing.Size(130, 24)
        Me.cbMaint.TabIndex = 2
        Me.cbMaint.Text = "Maintenance"
        '
        'cbFrontOffice
        '
        Me.cbFrontOffice.Location = New System.Drawing.Point(8, 14)
        Me.cbFrontOffice.Name = "cbFrontOffice"
        Me.cbFrontOffice.Size = New System.Drawing.Size(134, 24)
        Me.cbFrontOffice.TabIndex = 0
        Me.cbFrontOffice.Text = "Front Office"
        '
        'cbMGT
        '
        Me.cbMGT.Location = New System.Drawing.Point(776, 14)
        Me.cbMGT.Name = "cbMGT"
        Me.cbMGT.Size = New System.Drawing.Size(120, 24)
        Me.cbMGT.TabIndex = 5
        Me.cbMGT.Text = "Management"
        '
        'grpAlerts
        '
        Me.grpAlerts.Controls.Add(Me.cmdSecLogRep)
        Me.grpAlerts.Controls.Add(Me.cmdResetLockOutDate)
        Me.grpAlerts.Controls.Add(Me.cbAlert_CreditC)
        Me.grpAlerts.Controls.Add(Me.cbAlert_Secondary)
        Me.grpAlerts.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAlerts.Location = New System.Drawing.Point(8, 504)
        Me.grpAlerts.Name = "grpAlerts"
        Me.grpAlerts.Size = New System.Drawing.Size(904, 62)
        Me.grpAlerts.TabIndex = 8
        Me.grpAlerts.TabStop = False
        Me.grpAlerts.Text = "System Alerts "
        '
        'cmdSecLogRep
        '
        Me.cmdSecLogRep.Location = New System.Drawing.Point(560, 16)
        Me.cmdSecLogRep.Name = "cmdSecLogRep"
        Me.cmdSecLogRep.Size = New System.Drawing.Size(152, 40)
        Me.cmdSecLogRep.TabIndex = 3
        Me.cmdSecLogRep.Text = "Security Log Report"
        '
        'cmdResetLockOutDate
        '
        Me.cmdResetLockOutDate.Location = New System.Drawing.Point(720, 16)
        Me.cmdResetLockOutDate.Name = "cmdResetLockOutDate"
        Me.cmdResetLockOutDate.Size = New System.Drawing.Size(176, 40)
        Me.cmdResetLockOutDate.TabIndex = 2
        Me.cmdResetLockOutDate.Text = "Reset Locked Out Date"
        '
        'cbAlert_CreditC
        '
        Me.cbAlert_CreditC.Location = New System.Drawing.Point(248, 16)
        Me.cbAlert_CreditC.Name = "cbAlert_CreditC"
        Me.cbAlert_CreditC.Size = New System.Drawing.Size(256, 40)
        Me.cbAlert_CreditC.TabIndex = 1
        Me.cbAlert_CreditC.Text = "Credit Card Batch does not settle"
        '
        'cbAlert_Secondary
        '
        Me.cbAlert_Secondary.Location = New System.Drawing.Point(24, 16)
        Me.cbAlert_Secondary.Name = "cbAlert_Secondary"
        Me.cbAlert_Secondary.Size = New System.Drawing.Size(192, 40)
        Me.cbAlert_Secondary.TabIndex = 0
        Me.cbAlert_Secondary.Text = "Night Audit Backup fails"
        '
        'grpTextAlerts
        '
        Me.grpTextAlerts.Controls.Add(Me.Label3)
        Me.grpTextAlerts.Controls.Add(Me.chkTurnOn)
        Me.grpTextAlerts.Controls.Add(Me.cboCarrier)
        Me.grpTextAlerts.Controls.Add(Me.Label2)
        Me.grpTextAlerts.Controls.Add(Me.txtPhone)
        Me.grpTextAlerts.Controls.Add(Me.Label1)
        Me.grpTextAlerts.Controls.Add(Me.chkMGMT)
        Me.grpTextAlerts.Controls.Add(Me.chkMAINT)
        Me.grpTextAlerts.Controls.Add(Me.chkHSKP)
        Me.grpTextAlerts.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpTextAlerts.Location = New System.Drawing.Point(8, 559)
        Me.grpTextAlerts.Name = "grpTextAlerts"
        Me.grpTextAlerts.Size = New System.Drawing.Size(904, 76)
        Me.grpTextAlerts.TabIndex = 9
        Me.grpTextAlerts.TabStop = False
        Me.grpTextAlerts.Text = "Text Alerts"
        '
        'chkTurnOn
        '
        Me.chkTurnOn.Location = New System.Drawing.Point(6, 32)
        Me.chkTurnOn.Name = "chkTurnOn"
        Me.chkTurnOn.Size = New System.Drawing.Size(100, 24)
        Me.chkTurnOn.TabIndex = 1
        Me.chkTurnOn.Text = "Turn On"
        '
        'cboCarrier
        '
        Me.cboCarrier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCarrier.ItemHeight = 14
        Me.cboCarrier.Location = New System.Drawing.Point(720, 45)
        Me.cboCarrier.Name = "cboCarrier"
        Me.cboCarrier.Size = New System.Drawing.Size(176, 22)
        Me.cboCarrier.TabIndex = 8
        Me.cboCarrier.Tag = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(717, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(139, 23)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Carrier"
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(560, 45)
        Me.txtPhone.MaxLength = 10
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(152, 22)
        Me.txtPhone.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(557, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 23)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Phone"
        '
        'chkMGMT
        '
        Me.chkMGMT.Location = New System.Drawing.Point(432, 32)
        Me.chkMGMT.Name = "chkMGMT"
        Me.chkMGMT.Size = New System.Drawing.Size(100, 24)
        Me.chkMGMT.TabIndex = 4
        Me.chkMGMT.Text = "Mgmt"
        '
        'chkMAINT
        '
        Me.chkMAINT.Location = New System.Drawing.Point(326, 32)
        Me.chkMAINT.Name = "chkMAINT"
        Me.chkMAINT.Size = New System.Drawing.Size(100, 24)
        Me.chkMAINT.TabIndex = 3
        Me.chkMAINT.Text = "Maint"
        '
        'chkHSKP
        '
        Me.chkHSKP.Location = New System.Drawing.Point(220, 32)
        Me.chkHSKP.Name = "chkHSKP"
        Me.chkHSKP.Size = New System.Drawing.Size(100, 24)
        Me.chkHSKP.TabIndex = 2
        Me.chkHSKP.Text = "Hskp"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(103, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(113, 23)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Allow On-Call:"
        '
        'frmAdmSec
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 640)
        Me.Controls.Add(Me.grpTextAlerts)
        Me.Controls.Add(Me.grpAlerts)
        Me.Controls.Add(Me.grpAccess)
        Me.Controls.Add(Me.grpSec)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdmSec"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpSec.ResumeLayout(False)
        CType(Me.grdEmployee, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAccess.ResumeLayout(False)
        Me.grpAlerts.ResumeLayout(False)
        Me.grpTextAlerts.ResumeLayout(False)
        Me.grpTextAlerts.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
