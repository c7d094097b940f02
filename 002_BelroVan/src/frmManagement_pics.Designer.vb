<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManagement_pics
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmManagement_pics))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pbAdmin_C = New System.Windows.Forms.PictureBox
        Me.pbAdmin_B = New System.Windows.Forms.PictureBox
        Me.pbSetup_B = New System.Windows.Forms.PictureBox
        Me.pbSetup_C = New System.Windows.Forms.PictureBox
        Me.pbInterfaces_B = New System.Windows.Forms.PictureBox
        Me.pbRooms_B = New System.Windows.Forms.PictureBox
        Me.pbAccounting_B = New System.Windows.Forms.PictureBox
        Me.pbOwners_B = New System.Windows.Forms.PictureBox
        Me.pbRates_B = New System.Windows.Forms.PictureBox
        Me.pbProperty_B = New System.Windows.Forms.PictureBox
        Me.pbHelp_B = New System.Windows.Forms.PictureBox
        Me.pbClose_C = New System.Windows.Forms.PictureBox
        Me.pbHelp_C = New System.Windows.Forms.PictureBox
        Me.pbClose_B = New System.Windows.Forms.PictureBox
        Me.pbInterfaces_C = New System.Windows.Forms.PictureBox
        Me.pbOwners_C = New System.Windows.Forms.PictureBox
        Me.pbRates_C = New System.Windows.Forms.PictureBox
        Me.pbRooms_C = New System.Windows.Forms.PictureBox
        Me.pbAccounting_C = New System.Windows.Forms.PictureBox
        Me.pbProperty_C = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.pbRoomHouseAccounts_G = New System.Windows.Forms.PictureBox
        Me.pbRoomHouseAccounts_B = New System.Windows.Forms.PictureBox
        Me.pbRoomPhoneExt_G = New System.Windows.Forms.PictureBox
        Me.pbRoomPhoneExt_B = New System.Windows.Forms.PictureBox
        Me.pbRoomTypeConfig_G = New System.Windows.Forms.PictureBox
        Me.pbRoomTypeConfig_B = New System.Windows.Forms.PictureBox
        Me.pbRoomQualifiers_G = New System.Windows.Forms.PictureBox
        Me.pbRoomQualifiers_B = New System.Windows.Forms.PictureBox
        Me.pbRoomSetup_B = New System.Windows.Forms.PictureBox
        Me.pbRoomSetup_G = New System.Windows.Forms.PictureBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.pbActivities_G = New System.Windows.Forms.PictureBox
        Me.pbActivities_B = New System.Windows.Forms.PictureBox
        Me.pbPropTaxes_G = New System.Windows.Forms.PictureBox
        Me.pbPropTaxes_B = New System.Windows.Forms.PictureBox
        Me.pbPropCurrency_G = New System.Windows.Forms.PictureBox
        Me.pbPropCurrency_B = New System.Windows.Forms.PictureBox
        Me.pbPropParameters_G = New System.Windows.Forms.PictureBox
        Me.pbPropParameters_B = New System.Windows.Forms.PictureBox
        Me.pbPropForms_G = New System.Windows.Forms.PictureBox
        Me.pbPropForms_B = New System.Windows.Forms.PictureBox
        Me.pbPropLetters_G = New System.Windows.Forms.PictureBox
        Me.pbPropLetters_B = New System.Windows.Forms.PictureBox
        Me.pbPropEmail_G = New System.Windows.Forms.PictureBox
        Me.pbPropEmail_B = New System.Windows.Forms.PictureBox
        Me.pbPropFixedFees_G = New System.Windows.Forms.PictureBox
        Me.pbPropFixedFees_B = New System.Windows.Forms.PictureBox
        Me.pbPropGeneral_G = New System.Windows.Forms.PictureBox
        Me.pbPropGeneral_B = New System.Windows.Forms.PictureBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.pbRateSeasons_B = New System.Windows.Forms.PictureBox
        Me.pbRateMin_G = New System.Windows.Forms.PictureBox
        Me.pbRateMin_B = New System.Windows.Forms.PictureBox
        Me.pbRateYield_G = New System.Windows.Forms.PictureBox
        Me.pbRateYield_B = New System.Windows.Forms.PictureBox
        Me.pbRateDiscount_G = New System.Windows.Forms.PictureBox
        Me.pbRateDiscount_B = New System.Windows.Forms.PictureBox
        Me.pbRateRev_G = New System.Windows.Forms.PictureBox
        Me.pbRateRev_B = New System.Windows.Forms.PictureBox
        Me.pbRatePackage_G = New System.Windows.Forms.PictureBox
        Me.pbRatePackage_B = New System.Windows.Forms.PictureBox
        Me.pbRateRoom_G = New System.Windows.Forms.PictureBox
        Me.pbRateRoom_B = New System.Windows.Forms.PictureBox
        Me.pbRateSeasons_G = New System.Windows.Forms.PictureBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.pbAcctCodeSetup_G = New System.Windows.Forms.PictureBox
        Me.pbAcctCodeSetup_B = New System.Windows.Forms.PictureBox
        Me.pbAccGL_G = New System.Windows.Forms.PictureBox
        Me.pbAccGL_B = New System.Windows.Forms.PictureBox
        Me.pbAccCodes_G = New System.Windows.Forms.PictureBox
        Me.pbAccCodes_B = New System.Windows.Forms.PictureBox
        Me.pbAccReport_G = New System.Windows.Forms.PictureBox
        Me.pbAccReport_B = New System.Windows.Forms.PictureBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.pbRepRep_Audit_Green = New System.Windows.Forms.PictureBox
        Me.pbRepRep_Audit_Gray = New System.Windows.Forms.PictureBox
        Me.pbRepRep_G = New System.Windows.Forms.PictureBox
        Me.pbRepRep_B = New System.Windows.Forms.PictureBox
        Me.pbUtilities_G = New System.Windows.Forms.PictureBox
        Me.pbUtilities_B = New System.Windows.Forms.PictureBox
        Me.pbArchives_G = New System.Windows.Forms.PictureBox
        Me.pbArchives_B = New System.Windows.Forms.PictureBox
        Me.pbSecurity_G = New System.Windows.Forms.PictureBox
        Me.pbSecurity_B = New System.Windows.Forms.PictureBox
        Me.pbForecast_G = New System.Windows.Forms.PictureBox
        Me.pbForecast_B = New System.Windows.Forms.PictureBox
        Me.pbReports_G = New System.Windows.Forms.PictureBox
        Me.pbReports_B = New System.Windows.Forms.PictureBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.pbRegret_G = New System.Windows.Forms.PictureBox
        Me.pbEarlyCO_G = New System.Windows.Forms.PictureBox
        Me.pbRegret_B = New System.Windows.Forms.PictureBox
        Me.pbEarlyCO_B = New System.Windows.Forms.PictureBox
        Me.pbCancel_G = New System.Windows.Forms.PictureBox
        Me.pbCancel_B = New System.Windows.Forms.PictureBox
        Me.pbOk_G = New System.Windows.Forms.PictureBox
        Me.pbOk_B = New System.Windows.Forms.PictureBox
        Me.pbDelete_G = New System.Windows.Forms.PictureBox
        Me.pbDelete_B = New System.Windows.Forms.PictureBox
        Me.pbLookup_G = New System.Windows.Forms.PictureBox
        Me.pbLookup_B = New System.Windows.Forms.PictureBox
        Me.pbModDetail_G = New System.Windows.Forms.PictureBox
        Me.pbModDetail_B = New System.Windows.Forms.PictureBox
        Me.pbCityLedger_G = New System.Windows.Forms.PictureBox
        Me.pbGuestLedger_G = New System.Windows.Forms.PictureBox
        Me.pbCityLedger_B = New System.Windows.Forms.PictureBox
        Me.pbGuestLedger_B = New System.Windows.Forms.PictureBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.pbcapClose_G = New System.Windows.Forms.PictureBox
        Me.pbcapClose_B = New System.Windows.Forms.PictureBox
        Me.pbBigClose_B = New System.Windows.Forms.PictureBox
        Me.pbcapCancel_G = New System.Windows.Forms.PictureBox
        Me.pbcapCancel_B = New System.Windows.Forms.PictureBox
        Me.pbcapSave_G = New System.Windows.Forms.PictureBox
        Me.pbcapAddNew_G = New System.Windows.Forms.PictureBox
        Me.pbcapSave_B = New System.Windows.Forms.PictureBox
        Me.pbcapAddNew_B = New System.Windows.Forms.PictureBox
        Me.pbBigClose_G = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pbAdmin_C)
        Me.GroupBox1.Controls.Add(Me.pbAdmin_B)
        Me.GroupBox1.Controls.Add(Me.pbSetup_B)
        Me.GroupBox1.Controls.Add(Me.pbSetup_C)
        Me.GroupBox1.Controls.Add(Me.pbInterfaces_B)
        Me.GroupBox1.Controls.Add(Me.pbRooms_B)
        Me.GroupBox1.Controls.Add(Me.pbAccounting_B)
        Me.GroupBox1.Controls.Add(Me.pbOwners_B)
        Me.GroupBox1.Controls.Add(Me.pbRates_B)
        Me.GroupBox1.Controls.Add(Me.pbProperty_B)
        Me.GroupBox1.Controls.Add(Me.pbHelp_B)
        Me.GroupBox1.Controls.Add(Me.pbClose_C)
        Me.GroupBox1.Controls.Add(Me.pbHelp_C)
        Me.GroupBox1.Controls.Add(Me.pbClose_B)
        Me.GroupBox1.Controls.Add(Me.pbInterfaces_C)
        Me.GroupBox1.Controls.Add(Me.pbOwners_C)
        Me.GroupBox1.Controls.Add(Me.pbRates_C)
        Me.GroupBox1.Controls.Add(Me.pbRooms_C)
        Me.GroupBox1.Controls.Add(Me.pbAccounting_C)
        Me.GroupBox1.Controls.Add(Me.pbProperty_C)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(425, 331)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "MainMenu"
        '
        'pbAdmin_C
        '
        Me.pbAdmin_C.Image = CType(resources.GetObject("pbAdmin_C.Image"), System.Drawing.Image)
        Me.pbAdmin_C.Location = New System.Drawing.Point(216, 140)
        Me.pbAdmin_C.Name = "pbAdmin_C"
        Me.pbAdmin_C.Size = New System.Drawing.Size(85, 50)
        Me.pbAdmin_C.TabIndex = 19
        Me.pbAdmin_C.TabStop = False
        '
        'pbAdmin_B
        '
        Me.pbAdmin_B.Image = CType(resources.GetObject("pbAdmin_B.Image"), System.Drawing.Image)
        Me.pbAdmin_B.Location = New System.Drawing.Point(320, 147)
        Me.pbAdmin_B.Name = "pbAdmin_B"
        Me.pbAdmin_B.Size = New System.Drawing.Size(85, 50)
        Me.pbAdmin_B.TabIndex = 18
        Me.pbAdmin_B.TabStop = False
        '
        'pbSetup_B
        '
        Me.pbSetup_B.Image = CType(resources.GetObject("pbSetup_B.Image"), System.Drawing.Image)
        Me.pbSetup_B.Location = New System.Drawing.Point(312, 212)
        Me.pbSetup_B.Name = "pbSetup_B"
        Me.pbSetup_B.Size = New System.Drawing.Size(85, 50)
        Me.pbSetup_B.TabIndex = 17
        Me.pbSetup_B.TabStop = False
        '
        'pbSetup_C
        '
        Me.pbSetup_C.Image = CType(resources.GetObject("pbSetup_C.Image"), System.Drawing.Image)
        Me.pbSetup_C.Location = New System.Drawing.Point(216, 213)
        Me.pbSetup_C.Name = "pbSetup_C"
        Me.pbSetup_C.Size = New System.Drawing.Size(85, 50)
        Me.pbSetup_C.TabIndex = 16
        Me.pbSetup_C.TabStop = False
        '
        'pbInterfaces_B
        '
        Me.pbInterfaces_B.BackColor = System.Drawing.Color.Transparent
        Me.pbInterfaces_B.Image = CType(resources.GetObject("pbInterfaces_B.Image"), System.Drawing.Image)
        Me.pbInterfaces_B.Location = New System.Drawing.Point(119, 265)
        Me.pbInterfaces_B.Name = "pbInterfaces_B"
        Me.pbInterfaces_B.Size = New System.Drawing.Size(85, 50)
        Me.pbInterfaces_B.TabIndex = 15
        Me.pbInterfaces_B.TabStop = False
        '
        'pbRooms_B
        '
        Me.pbRooms_B.BackColor = System.Drawing.Color.Transparent
        Me.pbRooms_B.Image = CType(resources.GetObject("pbRooms_B.Image"), System.Drawing.Image)
        Me.pbRooms_B.Location = New System.Drawing.Point(119, 115)
        Me.pbRooms_B.Name = "pbRooms_B"
        Me.pbRooms_B.Size = New System.Drawing.Size(85, 50)
        Me.pbRooms_B.TabIndex = 14
        Me.pbRooms_B.TabStop = False
        '
        'pbAccounting_B
        '
        Me.pbAccounting_B.BackColor = System.Drawing.Color.Transparent
        Me.pbAccounting_B.Image = CType(resources.GetObject("pbAccounting_B.Image"), System.Drawing.Image)
        Me.pbAccounting_B.Location = New System.Drawing.Point(119, 65)
        Me.pbAccounting_B.Name = "pbAccounting_B"
        Me.pbAccounting_B.Size = New System.Drawing.Size(85, 50)
        Me.pbAccounting_B.TabIndex = 13
        Me.pbAccounting_B.TabStop = False
        '
        'pbOwners_B
        '
        Me.pbOwners_B.BackColor = System.Drawing.Color.Transparent
        Me.pbOwners_B.Image = CType(resources.GetObject("pbOwners_B.Image"), System.Drawing.Image)
        Me.pbOwners_B.Location = New System.Drawing.Point(119, 215)
        Me.pbOwners_B.Name = "pbOwners_B"
        Me.pbOwners_B.Size = New System.Drawing.Size(85, 50)
        Me.pbOwners_B.TabIndex = 12
        Me.pbOwners_B.TabStop = False
        '
        'pbRates_B
        '
        Me.pbRates_B.BackColor = System.Drawing.Color.Transparent
        Me.pbRates_B.Image = CType(resources.GetObject("pbRates_B.Image"), System.Drawing.Image)
        Me.pbRates_B.Location = New System.Drawing.Point(119, 165)
        Me.pbRates_B.Name = "pbRates_B"
        Me.pbRates_B.Size = New System.Drawing.Size(85, 50)
        Me.pbRates_B.TabIndex = 11
        Me.pbRates_B.TabStop = False
        '
        'pbProperty_B
        '
        Me.pbProperty_B.BackColor = System.Drawing.Color.Transparent
        Me.pbProperty_B.Image = CType(resources.GetObject("pbProperty_B.Image"), System.Drawing.Image)
        Me.pbProperty_B.Location = New System.Drawing.Point(119, 15)
        Me.pbProperty_B.Name = "pbProperty_B"
        Me.pbProperty_B.Size = New System.Drawing.Size(85, 50)
        Me.pbProperty_B.TabIndex = 10
        Me.pbProperty_B.TabStop = False
        '
        'pbHelp_B
        '
        Me.pbHelp_B.BackColor = System.Drawing.Color.Transparent
        Me.pbHelp_B.Image = CType(resources.GetObject("pbHelp_B.Image"), System.Drawing.Image)
        Me.pbHelp_B.Location = New System.Drawing.Point(325, 25)
        Me.pbHelp_B.Name = "pbHelp_B"
        Me.pbHelp_B.Size = New System.Drawing.Size(85, 50)
        Me.pbHelp_B.TabIndex = 9
        Me.pbHelp_B.TabStop = False
        '
        'pbClose_C
        '
        Me.pbClose_C.BackColor = System.Drawing.Color.Transparent
        Me.pbClose_C.Image = CType(resources.GetObject("pbClose_C.Image"), System.Drawing.Image)
        Me.pbClose_C.Location = New System.Drawing.Point(229, 72)
        Me.pbClose_C.Name = "pbClose_C"
        Me.pbClose_C.Size = New System.Drawing.Size(85, 50)
        Me.pbClose_C.TabIndex = 8
        Me.pbClose_C.TabStop = False
        '
        'pbHelp_C
        '
        Me.pbHelp_C.BackColor = System.Drawing.Color.Transparent
        Me.pbHelp_C.Image = CType(resources.GetObject("pbHelp_C.Image"), System.Drawing.Image)
        Me.pbHelp_C.Location = New System.Drawing.Point(229, 22)
        Me.pbHelp_C.Name = "pbHelp_C"
        Me.pbHelp_C.Size = New System.Drawing.Size(85, 50)
        Me.pbHelp_C.TabIndex = 7
        Me.pbHelp_C.TabStop = False
        '
        'pbClose_B
        '
        Me.pbClose_B.BackColor = System.Drawing.Color.Transparent
        Me.pbClose_B.Image = CType(resources.GetObject("pbClose_B.Image"), System.Drawing.Image)
        Me.pbClose_B.Location = New System.Drawing.Point(325, 75)
        Me.pbClose_B.Name = "pbClose_B"
        Me.pbClose_B.Size = New System.Drawing.Size(85, 50)
        Me.pbClose_B.TabIndex = 6
        Me.pbClose_B.TabStop = False
        '
        'pbInterfaces_C
        '
        Me.pbInterfaces_C.BackColor = System.Drawing.Color.Transparent
        Me.pbInterfaces_C.Image = CType(resources.GetObject("pbInterfaces_C.Image"), System.Drawing.Image)
        Me.pbInterfaces_C.Location = New System.Drawing.Point(10, 267)
        Me.pbInterfaces_C.Name = "pbInterfaces_C"
        Me.pbInterfaces_C.Size = New System.Drawing.Size(85, 50)
        Me.pbInterfaces_C.TabIndex = 5
        Me.pbInterfaces_C.TabStop = False
        '
        'pbOwners_C
        '
        Me.pbOwners_C.BackColor = System.Drawing.Color.Transparent
        Me.pbOwners_C.Image = CType(resources.GetObject("pbOwners_C.Image"), System.Drawing.Image)
        Me.pbOwners_C.Location = New System.Drawing.Point(10, 217)
        Me.pbOwners_C.Name = "pbOwners_C"
        Me.pbOwners_C.Size = New System.Drawing.Size(85, 50)
        Me.pbOwners_C.TabIndex = 4
        Me.pbOwners_C.TabStop = False
        '
        'pbRates_C
        '
        Me.pbRates_C.BackColor = System.Drawing.Color.Transparent
        Me.pbRates_C.Image = CType(resources.GetObject("pbRates_C.Image"), System.Drawing.Image)
        Me.pbRates_C.Location = New System.Drawing.Point(10, 167)
        Me.pbRates_C.Name = "pbRates_C"
        Me.pbRates_C.Size = New System.Drawing.Size(85, 50)
        Me.pbRates_C.TabIndex = 3
        Me.pbRates_C.TabStop = False
        '
        'pbRooms_C
        '
        Me.pbRooms_C.BackColor = System.Drawing.Color.Transparent
        Me.pbRooms_C.Image = CType(resources.GetObject("pbRooms_C.Image"), System.Drawing.Image)
        Me.pbRooms_C.Location = New System.Drawing.Point(10, 117)
        Me.pbRooms_C.Name = "pbRooms_C"
        Me.pbRooms_C.Size = New System.Drawing.Size(85, 50)
        Me.pbRooms_C.TabIndex = 2
        Me.pbRooms_C.TabStop = False
        '
        'pbAccounting_C
        '
        Me.pbAccounting_C.BackColor = System.Drawing.Color.Transparent
        Me.pbAccounting_C.Image = CType(resources.GetObject("pbAccounting_C.Image"), System.Drawing.Image)
        Me.pbAccounting_C.Location = New System.Drawing.Point(10, 67)
        Me.pbAccounting_C.Name = "pbAccounting_C"
        Me.pbAccounting_C.Size = New System.Drawing.Size(85, 50)
        Me.pbAccounting_C.TabIndex = 1
        Me.pbAccounting_C.TabStop = False
        '
        'pbProperty_C
        '
        Me.pbProperty_C.BackColor = System.Drawing.Color.Transparent
        Me.pbProperty_C.Image = CType(resources.GetObject("pbProperty_C.Image"), System.Drawing.Image)
        Me.pbProperty_C.Location = New System.Drawing.Point(10, 17)
        Me.pbProperty_C.Name = "pbProperty_C"
        Me.pbProperty_C.Size = New System.Drawing.Size(85, 50)
        Me.pbProperty_C.TabIndex = 0
        Me.pbProperty_C.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.pbRoomHouseAccounts_G)
        Me.GroupBox2.Controls.Add(Me.pbRoomHouseAccounts_B)
        Me.GroupBox2.Controls.Add(Me.pbRoomPhoneExt_G)
        Me.GroupBox2.Controls.Add(Me.pbRoomPhoneExt_B)
        Me.GroupBox2.Controls.Add(Me.pbRoomTypeConfig_G)
        Me.GroupBox2.Controls.Add(Me.pbRoomTypeConfig_B)
        Me.GroupBox2.Controls.Add(Me.pbRoomQualifiers_G)
        Me.GroupBox2.Controls.Add(Me.pbRoomQualifiers_B)
        Me.GroupBox2.Controls.Add(Me.pbRoomSetup_B)
        Me.GroupBox2.Controls.Add(Me.pbRoomSetup_G)
        Me.GroupBox2.Location = New System.Drawing.Point(442, 19)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(172, 294)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Room Setup"
        '
        'pbRoomHouseAccounts_G
        '
        Me.pbRoomHouseAccounts_G.BackColor = System.Drawing.Color.Transparent
        Me.pbRoomHouseAccounts_G.Image = CType(resources.GetObject("pbRoomHouseAccounts_G.Image"), System.Drawing.Image)
        Me.pbRoomHouseAccounts_G.Location = New System.Drawing.Point(15, 250)
        Me.pbRoomHouseAccounts_G.Name = "pbRoomHouseAccounts_G"
        Me.pbRoomHouseAccounts_G.Size = New System.Drawing.Size(140, 25)
        Me.pbRoomHouseAccounts_G.TabIndex = 9
        Me.pbRoomHouseAccounts_G.TabStop = False
        '
        'pbRoomHouseAccounts_B
        '
        Me.pbRoomHouseAccounts_B.BackColor = System.Drawing.Color.Transparent
        Me.pbRoomHouseAccounts_B.Image = CType(resources.GetObject("pbRoomHouseAccounts_B.Image"), System.Drawing.Image)
        Me.pbRoomHouseAccounts_B.Location = New System.Drawing.Point(15, 224)
        Me.pbRoomHouseAccounts_B.Name = "pbRoomHouseAccounts_B"
        Me.pbRoomHouseAccounts_B.Size = New System.Drawing.Size(140, 25)
        Me.pbRoomHouseAccounts_B.TabIndex = 8
        Me.pbRoomHouseAccounts_B.TabStop = False
        '
        'pbRoomPhoneExt_G
        '
        Me.pbRoomPhoneExt_G.BackColor = System.Drawing.Color.Transparent
        Me.pbRoomPhoneExt_G.Image = CType(resources.GetObject("pbRoomPhoneExt_G.Image"), System.Drawing.Image)
        Me.pbRoomPhoneExt_G.Location = New System.Drawing.Point(15, 198)
        Me.pbRoomPhoneExt_G.Name = "pbRoomPhoneExt_G"
        Me.pbRoomPhoneExt_G.Size = New System.Drawing.Size(140, 25)
        Me.pbRoomPhoneExt_G.TabIndex = 7
        Me.pbRoomPhoneExt_G.TabStop = False
        '
        'pbRoomPhoneExt_B
        '
        Me.pbRoomPhoneExt_B.BackColor = System.Drawing.Color.Transparent
        Me.pbRoomPhoneExt_B.Image = CType(resources.GetObject("pbRoomPhoneExt_B.Image"), System.Drawing.Image)
        Me.pbRoomPhoneExt_B.Location = New System.Drawing.Point(15, 172)
        Me.pbRoomPhoneExt_B.Name = "pbRoomPhoneExt_B"
        Me.pbRoomPhoneExt_B.Size = New System.Drawing.Size(140, 25)
        Me.pbRoomPhoneExt_B.TabIndex = 6
        Me.pbRoomPhoneExt_B.TabStop = False
        '
        'pbRoomTypeConfig_G
        '
        Me.pbRoomTypeConfig_G.BackColor = System.Drawing.Color.Transparent
        Me.pbRoomTypeConfig_G.Image = CType(resources.GetObject("pbRoomTypeConfig_G.Image"), System.Drawing.Image)
        Me.pbRoomTypeConfig_G.Location = New System.Drawing.Point(15, 146)
        Me.pbRoomTypeConfig_G.Name = "pbRoomTypeConfig_G"
        Me.pbRoomTypeConfig_G.Size = New System.Drawing.Size(140, 25)
        Me.pbRoomTypeConfig_G.TabIndex = 5
        Me.pbRoomTypeConfig_G.TabStop = False
        '
        'pbRoomTypeConfig_B
        '
        Me.pbRoomTypeConfig_B.BackColor = System.Drawing.Color.Transparent
        Me.pbRoomTypeConfig_B.Image = CType(resources.GetObject("pbRoomTypeConfig_B.Image"), System.Drawing.Image)
        Me.pbRoomTypeConfig_B.Location = New System.Drawing.Point(15, 120)
        Me.pbRoomTypeConfig_B.Name = "pbRoomTypeConfig_B"
        Me.pbRoomTypeConfig_B.Size = New System.Drawing.Size(140, 25)
        Me.pbRoomTypeConfig_B.TabIndex = 4
        Me.pbRoomTypeConfig_B.TabStop = False
        '
        'pbRoomQualifiers_G
        '
        Me.pbRoomQualifiers_G.BackColor = System.Drawing.Color.Transparent
        Me.pbRoomQualifiers_G.Image = CType(resources.GetObject("pbRoomQualifiers_G.Image"), System.Drawing.Image)
        Me.pbRoomQualifiers_G.Location = New System.Drawing.Point(15, 94)
        Me.pbRoomQualifiers_G.Name = "pbRoomQualifiers_G"
        Me.pbRoomQualifiers_G.Size = New System.Drawing.Size(140, 25)
        Me.pbRoomQualifiers_G.TabIndex = 3
        Me.pbRoomQualifiers_G.TabStop = False
        '
        'pbRoomQualifiers_B
        '
        Me.pbRoomQualifiers_B.BackColor = System.Drawing.Color.Transparent
        Me.pbRoomQualifiers_B.Image = CType(resources.GetObject("pbRoomQualifiers_B.Image"), System.Drawing.Image)
        Me.pbRoomQualifiers_B.Location = New System.Drawing.Point(15, 68)
        Me.pbRoomQualifiers_B.Name = "pbRoomQualifiers_B"
        Me.pbRoomQualifiers_B.Size = New System.Drawing.Size(140, 25)
        Me.pbRoomQualifiers_B.TabIndex = 2
        Me.pbRoomQualifiers_B.TabStop = False
        '
        'pbRoomSetup_B
        '
        Me.pbRoomSetup_B.BackColor = System.Drawing.Color.Transparent
        Me.pbRoomSetup_B.Image = CType(resources.GetObject("pbRoomSetup_B.Image"), System.Drawing.Image)
        Me.pbRoomSetup_B.Location = New System.Drawing.Point(15, 16)
        Me.pbRoomSetup_B.Name = "pbRoomSetup_B"
        Me.pbRoomSetup_B.Size = New System.Drawing.Size(140, 25)
        Me.pbRoomSetup_B.TabIndex = 1
        Me.pbRoomSetup_B.TabStop = False
        '
        'pbRoomSetup_G
        '
        Me.pbRoomSetup_G.BackColor = System.Drawing.Color.Transparent
        Me.pbRoomSetup_G.Image = CType(resources.GetObject("pbRoomSetup_G.Image"), System.Drawing.Image)
        Me.pbRoomSetup_G.Location = New System.Drawing.Point(15, 42)
        Me.pbRoomSetup_G.Name = "pbRoomSetup_G"
        Me.pbRoomSetup_G.Size = New System.Drawing.Size(140, 25)
        Me.pbRoomSetup_G.TabIndex = 0
        Me.pbRoomSetup_G.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.pbActivities_G)
        Me.GroupBox3.Controls.Add(Me.pbActivities_B)
        Me.GroupBox3.Controls.Add(Me.pbPropTaxes_G)
        Me.GroupBox3.Controls.Add(Me.pbPropTaxes_B)
        Me.GroupBox3.Controls.Add(Me.pbPropCurrency_G)
        Me.GroupBox3.Controls.Add(Me.pbPropCurrency_B)
        Me.GroupBox3.Controls.Add(Me.pbPropParameters_G)
        Me.GroupBox3.Controls.Add(Me.pbPropParameters_B)
        Me.GroupBox3.Controls.Add(Me.pbPropForms_G)
        Me.GroupBox3.Controls.Add(Me.pbPropForms_B)
        Me.GroupBox3.Controls.Add(Me.pbPropLetters_G)
        Me.GroupBox3.Controls.Add(Me.pbPropLetters_B)
        Me.GroupBox3.Controls.Add(Me.pbPropEmail_G)
        Me.GroupBox3.Controls.Add(Me.pbPropEmail_B)
        Me.GroupBox3.Controls.Add(Me.pbPropFixedFees_G)
        Me.GroupBox3.Controls.Add(Me.pbPropFixedFees_B)
        Me.GroupBox3.Controls.Add(Me.pbPropGeneral_G)
        Me.GroupBox3.Controls.Add(Me.pbPropGeneral_B)
        Me.GroupBox3.Location = New System.Drawing.Point(630, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(174, 496)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Property Setup"
        '
        'pbActivities_G
        '
        Me.pbActivities_G.Image = CType(resources.GetObject("pbActivities_G.Image"), System.Drawing.Image)
        Me.pbActivities_G.Location = New System.Drawing.Point(16, 464)
        Me.pbActivities_G.Name = "pbActivities_G"
        Me.pbActivities_G.Size = New System.Drawing.Size(136, 25)
        Me.pbActivities_G.TabIndex = 173
        Me.pbActivities_G.TabStop = False
        '
        'pbActivities_B
        '
        Me.pbActivities_B.BackColor = System.Drawing.Color.Transparent
        Me.pbActivities_B.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.pbActivities_B.Image = CType(resources.GetObject("pbActivities_B.Image"), System.Drawing.Image)
        Me.pbActivities_B.Location = New System.Drawing.Point(16, 442)
        Me.pbActivities_B.Name = "pbActivities_B"
        Me.pbActivities_B.Size = New System.Drawing.Size(136, 25)
        Me.pbActivities_B.TabIndex = 91
        Me.pbActivities_B.TabStop = False
        '
        'pbPropTaxes_G
        '
        Me.pbPropTaxes_G.BackColor = System.Drawing.Color.Transparent
        Me.pbPropTaxes_G.Image = CType(resources.GetObject("pbPropTaxes_G.Image"), System.Drawing.Image)
        Me.pbPropTaxes_G.Location = New System.Drawing.Point(16, 416)
        Me.pbPropTaxes_G.Name = "pbPropTaxes_G"
        Me.pbPropTaxes_G.Size = New System.Drawing.Size(120, 25)
        Me.pbPropTaxes_G.TabIndex = 15
        Me.pbPropTaxes_G.TabStop = False
        '
        'pbPropTaxes_B
        '
        Me.pbPropTaxes_B.BackColor = System.Drawing.Color.Transparent
        Me.pbPropTaxes_B.Image = CType(resources.GetObject("pbPropTaxes_B.Image"), System.Drawing.Image)
        Me.pbPropTaxes_B.Location = New System.Drawing.Point(16, 392)
        Me.pbPropTaxes_B.Name = "pbPropTaxes_B"
        Me.pbPropTaxes_B.Size = New System.Drawing.Size(120, 25)
        Me.pbPropTaxes_B.TabIndex = 14
        Me.pbPropTaxes_B.TabStop = False
        '
        'pbPropCurrency_G
        '
        Me.pbPropCurrency_G.BackColor = System.Drawing.Color.Transparent
        Me.pbPropCurrency_G.Image = CType(resources.GetObject("pbPropCurrency_G.Image"), System.Drawing.Image)
        Me.pbPropCurrency_G.Location = New System.Drawing.Point(17, 365)
        Me.pbPropCurrency_G.Name = "pbPropCurrency_G"
        Me.pbPropCurrency_G.Size = New System.Drawing.Size(120, 25)
        Me.pbPropCurrency_G.TabIndex = 13
        Me.pbPropCurrency_G.TabStop = False
        '
        'pbPropCurrency_B
        '
        Me.pbPropCurrency_B.BackColor = System.Drawing.Color.Transparent
        Me.pbPropCurrency_B.Image = CType(resources.GetObject("pbPropCurrency_B.Image"), System.Drawing.Image)
        Me.pbPropCurrency_B.Location = New System.Drawing.Point(17, 338)
        Me.pbPropCurrency_B.Name = "pbPropCurrency_B"
        Me.pbPropCurrency_B.Size = New System.Drawing.Size(120, 25)
        Me.pbPropCurrency_B.TabIndex = 12
        Me.pbPropCurrency_B.TabStop = False
        '
        'pbPropParameters_G
        '
        Me.pbPropParameters_G.BackColor = System.Drawing.Color.Transparent
        Me.pbPropParameters_G.Image = CType(resources.GetObject("pbPropParameters_G.Image"), System.Drawing.Image)
        Me.pbPropParameters_G.Location = New System.Drawing.Point(17, 311)
        Me.pbPropParameters_G.Name = "pbPropParameters_G"
        Me.pbPropParameters_G.Size = New System.Drawing.Size(120, 25)
        Me.pbPropParameters_G.TabIndex = 11
        Me.pbPropParameters_G.TabStop = False
        '
        'pbPropParameters_B
        '
        Me.pbPropParameters_B.BackColor = System.Drawing.Color.Transparent
        Me.pbPropParameters_B.Image = CType(resources.GetObject("pbPropParameters_B.Image"), System.Drawing.Image)
        Me.pbPropParameters_B.Location = New System.Drawing.Point(17, 284)
        Me.pbPropParameters_B.Name = "pbPropParameters_B"
        Me.pbPropParameters_B.Size = New System.Drawing.Size(120, 25)
        Me.pbPropParameters_B.TabIndex = 10
        Me.pbPropParameters_B.TabStop = False
        '
        'pbPropForms_G
        '
        Me.pbPropForms_G.BackColor = System.Drawing.Color.Transparent
        Me.pbPropForms_G.Image = CType(resources.GetObject("pbPropForms_G.Image"), System.Drawing.Image)
        Me.pbPropForms_G.Location = New System.Drawing.Point(17, 257)
        Me.pbPropForms_G.Name = "pbPropForms_G"
        Me.pbPropForms_G.Size = New System.Drawing.Size(120, 25)
        Me.pbPropForms_G.TabIndex = 9
        Me.pbPropForms_G.TabStop = False
        '
        'pbPropForms_B
        '
        Me.pbPropForms_B.BackColor = System.Drawing.Color.Transparent
        Me.pbPropForms_B.Image = CType(resources.GetObject("pbPropForms_B.Image"), System.Drawing.Image)
        Me.pbPropForms_B.Location = New System.Drawing.Point(17, 230)
        Me.pbPropForms_B.Name = "pbPropForms_B"
        Me.pbPropForms_B.Size = New System.Drawing.Size(120, 25)
        Me.pbPropForms_B.TabIndex = 8
        Me.pbPropForms_B.TabStop = False
        '
        'pbPropLetters_G
        '
        Me.pbPropLetters_G.BackColor = System.Drawing.Color.Transparent
        Me.pbPropLetters_G.Image = CType(resources.GetObject("pbPropLetters_G.Image"), System.Drawing.Image)
        Me.pbPropLetters_G.Location = New System.Drawing.Point(17, 203)
        Me.pbPropLetters_G.Name = "pbPropLetters_G"
        Me.pbPropLetters_G.Size = New System.Drawing.Size(120, 25)
        Me.pbPropLetters_G.TabIndex = 7
        Me.pbPropLetters_G.TabStop = False
        '
        'pbPropLetters_B
        '
        Me.pbPropLetters_B.BackColor = System.Drawing.Color.Transparent
        Me.pbPropLetters_B.Image = CType(resources.GetObject("pbPropLetters_B.Image"), System.Drawing.Image)
        Me.pbPropLetters_B.Location = New System.Drawing.Point(17, 176)
        Me.pbPropLetters_B.Name = "pbPropLetters_B"
        Me.pbPropLetters_B.Size = New System.Drawing.Size(120, 25)
        Me.pbPropLetters_B.TabIndex = 6
        Me.pbPropLetters_B.TabStop = False
        '
        'pbPropEmail_G
        '
        Me.pbPropEmail_G.BackColor = System.Drawing.Color.Transparent
        Me.pbPropEmail_G.Image = CType(resources.GetObject("pbPropEmail_G.Image"), System.Drawing.Image)
        Me.pbPropEmail_G.Location = New System.Drawing.Point(17, 149)
        Me.pbPropEmail_G.Name = "pbPropEmail_G"
        Me.pbPropEmail_G.Size = New System.Drawing.Size(120, 25)
        Me.pbPropEmail_G.TabIndex = 5
        Me.pbPropEmail_G.TabStop = False
        '
        'pbPropEmail_B
        '
        Me.pbPropEmail_B.BackColor = System.Drawing.Color.Transparent
        Me.pbPropEmail_B.Image = CType(resources.GetObject("pbPropEmail_B.Image"), System.Drawing.Image)
        Me.pbPropEmail_B.Location = New System.Drawing.Point(17, 122)
        Me.pbPropEmail_B.Name = "pbPropEmail_B"
        Me.pbPropEmail_B.Size = New System.Drawing.Size(120, 25)
        Me.pbPropEmail_B.TabIndex = 4
        Me.pbPropEmail_B.TabStop = False
        '
        'pbPropFixedFees_G
        '
        Me.pbPropFixedFees_G.BackColor = System.Drawing.Color.Transparent
        Me.pbPropFixedFees_G.Image = CType(resources.GetObject("pbPropFixedFees_G.Image"), System.Drawing.Image)
        Me.pbPropFixedFees_G.Location = New System.Drawing.Point(17, 95)
        Me.pbPropFixedFees_G.Name = "pbPropFixedFees_G"
        Me.pbPropFixedFees_G.Size = New System.Drawing.Size(120, 25)
        Me.pbPropFixedFees_G.TabIndex = 3
        Me.pbPropFixedFees_G.TabStop = False
        '
        'pbPropFixedFees_B
        '
        Me.pbPropFixedFees_B.BackColor = System.Drawing.Color.Transparent
        Me.pbPropFixedFees_B.Image = CType(resources.GetObject("pbPropFixedFees_B.Image"), System.Drawing.Image)
        Me.pbPropFixedFees_B.Location = New System.Drawing.Point(17, 68)
        Me.pbPropFixedFees_B.Name = "pbPropFixedFees_B"
        Me.pbPropFixedFees_B.Size = New System.Drawing.Size(120, 25)
        Me.pbPropFixedFees_B.TabIndex = 2
        Me.pbPropFixedFees_B.TabStop = False
        '
        'pbPropGeneral_G
        '
        Me.pbPropGeneral_G.BackColor = System.Drawing.Color.Transparent
        Me.pbPropGeneral_G.Image = CType(resources.GetObject("pbPropGeneral_G.Image"), System.Drawing.Image)
        Me.pbPropGeneral_G.Location = New System.Drawing.Point(17, 41)
        Me.pbPropGeneral_G.Name = "pbPropGeneral_G"
        Me.pbPropGeneral_G.Size = New System.Drawing.Size(120, 25)
        Me.pbPropGeneral_G.TabIndex = 1
        Me.pbPropGeneral_G.TabStop = False
        '
        'pbPropGeneral_B
        '
        Me.pbPropGeneral_B.BackColor = System.Drawing.Color.Transparent
        Me.pbPropGeneral_B.Image = CType(resources.GetObject("pbPropGeneral_B.Image"), System.Drawing.Image)
        Me.pbPropGeneral_B.Location = New System.Drawing.Point(17, 14)
        Me.pbPropGeneral_B.Name = "pbPropGeneral_B"
        Me.pbPropGeneral_B.Size = New System.Drawing.Size(120, 25)
        Me.pbPropGeneral_B.TabIndex = 0
        Me.pbPropGeneral_B.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.pbRateSeasons_B)
        Me.GroupBox4.Controls.Add(Me.pbRateMin_G)
        Me.GroupBox4.Controls.Add(Me.pbRateMin_B)
        Me.GroupBox4.Controls.Add(Me.pbRateYield_G)
        Me.GroupBox4.Controls.Add(Me.pbRateYield_B)
        Me.GroupBox4.Controls.Add(Me.pbRateDiscount_G)
        Me.GroupBox4.Controls.Add(Me.pbRateDiscount_B)
        Me.GroupBox4.Controls.Add(Me.pbRateRev_G)
        Me.GroupBox4.Controls.Add(Me.pbRateRev_B)
        Me.GroupBox4.Controls.Add(Me.pbRatePackage_G)
        Me.GroupBox4.Controls.Add(Me.pbRatePackage_B)
        Me.GroupBox4.Controls.Add(Me.pbRateRoom_G)
        Me.GroupBox4.Controls.Add(Me.pbRateRoom_B)
        Me.GroupBox4.Controls.Add(Me.pbRateSeasons_G)
        Me.GroupBox4.Location = New System.Drawing.Point(816, 24)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(160, 428)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Rate Setup"
        '
        'pbRateSeasons_B
        '
        Me.pbRateSeasons_B.Image = CType(resources.GetObject("pbRateSeasons_B.Image"), System.Drawing.Image)
        Me.pbRateSeasons_B.Location = New System.Drawing.Point(12, 18)
        Me.pbRateSeasons_B.Name = "pbRateSeasons_B"
        Me.pbRateSeasons_B.Size = New System.Drawing.Size(120, 25)
        Me.pbRateSeasons_B.TabIndex = 13
        Me.pbRateSeasons_B.TabStop = False
        '
        'pbRateMin_G
        '
        Me.pbRateMin_G.Image = CType(resources.GetObject("pbRateMin_G.Image"), System.Drawing.Image)
        Me.pbRateMin_G.Location = New System.Drawing.Point(11, 369)
        Me.pbRateMin_G.Name = "pbRateMin_G"
        Me.pbRateMin_G.Size = New System.Drawing.Size(120, 25)
        Me.pbRateMin_G.TabIndex = 12
        Me.pbRateMin_G.TabStop = False
        '
        'pbRateMin_B
        '
        Me.pbRateMin_B.Image = CType(resources.GetObject("pbRateMin_B.Image"), System.Drawing.Image)
        Me.pbRateMin_B.Location = New System.Drawing.Point(12, 342)
        Me.pbRateMin_B.Name = "pbRateMin_B"
        Me.pbRateMin_B.Size = New System.Drawing.Size(120, 25)
        Me.pbRateMin_B.TabIndex = 11
        Me.pbRateMin_B.TabStop = False
        '
        'pbRateYield_G
        '
        Me.pbRateYield_G.Image = CType(resources.GetObject("pbRateYield_G.Image"), System.Drawing.Image)
        Me.pbRateYield_G.Location = New System.Drawing.Point(12, 315)
        Me.pbRateYield_G.Name = "pbRateYield_G"
        Me.pbRateYield_G.Size = New System.Drawing.Size(120, 25)
        Me.pbRateYield_G.TabIndex = 10
        Me.pbRateYield_G.TabStop = False
        '
        'pbRateYield_B
        '
        Me.pbRateYield_B.Image = CType(resources.GetObject("pbRateYield_B.Image"), System.Drawing.Image)
        Me.pbRateYield_B.Location = New System.Drawing.Point(12, 288)
        Me.pbRateYield_B.Name = "pbRateYield_B"
        Me.pbRateYield_B.Size = New System.Drawing.Size(120, 25)
        Me.pbRateYield_B.TabIndex = 9
        Me.pbRateYield_B.TabStop = False
        '
        'pbRateDiscount_G
        '
        Me.pbRateDiscount_G.Image = CType(resources.GetObject("pbRateDiscount_G.Image"), System.Drawing.Image)
        Me.pbRateDiscount_G.Location = New System.Drawing.Point(12, 261)
        Me.pbRateDiscount_G.Name = "pbRateDiscount_G"
        Me.pbRateDiscount_G.Size = New System.Drawing.Size(120, 25)
        Me.pbRateDiscount_G.TabIndex = 8
        Me.pbRateDiscount_G.TabStop = False
        '
        'pbRateDiscount_B
        '
        Me.pbRateDiscount_B.Image = CType(resources.GetObject("pbRateDiscount_B.Image"), System.Drawing.Image)
        Me.pbRateDiscount_B.Location = New System.Drawing.Point(12, 234)
        Me.pbRateDiscount_B.Name = "pbRateDiscount_B"
        Me.pbRateDiscount_B.Size = New System.Drawing.Size(120, 25)
        Me.pbRateDiscount_B.TabIndex = 7
        Me.pbRateDiscount_B.TabStop = False
        '
        'pbRateRev_G
        '
        Me.pbRateRev_G.Image = CType(resources.GetObject("pbRateRev_G.Image"), System.Drawing.Image)
        Me.pbRateRev_G.Location = New System.Drawing.Point(12, 207)
        Me.pbRateRev_G.Name = "pbRateRev_G"
        Me.pbRateRev_G.Size = New System.Drawing.Size(120, 25)
        Me.pbRateRev_G.TabIndex = 6
        Me.pbRateRev_G.TabStop = False
        '
        'pbRateRev_B
        '
        Me.pbRateRev_B.Image = CType(resources.GetObject("pbRateRev_B.Image"), System.Drawing.Image)
        Me.pbRateRev_B.Location = New System.Drawing.Point(12, 180)
        Me.pbRateRev_B.Name = "pbRateRev_B"
        Me.pbRateRev_B.Size = New System.Drawing.Size(120, 25)
        Me.pbRateRev_B.TabIndex = 5
        Me.pbRateRev_B.TabStop = False
        '
        'pbRatePackage_G
        '
        Me.pbRatePackage_G.Image = CType(resources.GetObject("pbRatePackage_G.Image"), System.Drawing.Image)
        Me.pbRatePackage_G.Location = New System.Drawing.Point(12, 153)
        Me.pbRatePackage_G.Name = "pbRatePackage_G"
        Me.pbRatePackage_G.Size = New System.Drawing.Size(120, 25)
        Me.pbRatePackage_G.TabIndex = 4
        Me.pbRatePackage_G.TabStop = False
        '
        'pbRatePackage_B
        '
        Me.pbRatePackage_B.Image = CType(resources.GetObject("pbRatePackage_B.Image"), System.Drawing.Image)
        Me.pbRatePackage_B.Location = New System.Drawing.Point(12, 126)
        Me.pbRatePackage_B.Name = "pbRatePackage_B"
        Me.pbRatePackage_B.Size = New System.Drawing.Size(120, 25)
        Me.pbRatePackage_B.TabIndex = 3
        Me.pbRatePackage_B.TabStop = False
        '
        'pbRateRoom_G
        '
        Me.pbRateRoom_G.Image = CType(resources.GetObject("pbRateRoom_G.Image"), System.Drawing.Image)
        Me.pbRateRoom_G.Location = New System.Drawing.Point(12, 99)
        Me.pbRateRoom_G.Name = "pbRateRoom_G"
        Me.pbRateRoom_G.Size = New System.Drawing.Size(120, 25)
        Me.pbRateRoom_G.TabIndex = 2
        Me.pbRateRoom_G.TabStop = False
        '
        'pbRateRoom_B
        '
        Me.pbRateRoom_B.Image = CType(resources.GetObject("pbRateRoom_B.Image"), System.Drawing.Image)
        Me.pbRateRoom_B.Location = New System.Drawing.Point(12, 72)
        Me.pbRateRoom_B.Name = "pbRateRoom_B"
        Me.pbRateRoom_B.Size = New System.Drawing.Size(120, 25)
        Me.pbRateRoom_B.TabIndex = 1
        Me.pbRateRoom_B.TabStop = False
        '
        'pbRateSeasons_G
        '
        Me.pbRateSeasons_G.Image = CType(resources.GetObject("pbRateSeasons_G.Image"), System.Drawing.Image)
        Me.pbRateSeasons_G.Location = New System.Drawing.Point(12, 45)
        Me.pbRateSeasons_G.Name = "pbRateSeasons_G"
        Me.pbRateSeasons_G.Size = New System.Drawing.Size(120, 25)
        Me.pbRateSeasons_G.TabIndex = 0
        Me.pbRateSeasons_G.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.pbAcctCodeSetup_G)
        Me.GroupBox5.Controls.Add(Me.pbAcctCodeSetup_B)
        Me.GroupBox5.Controls.Add(Me.pbAccGL_G)
        Me.GroupBox5.Controls.Add(Me.pbAccGL_B)
        Me.GroupBox5.Controls.Add(Me.pbAccCodes_G)
        Me.GroupBox5.Controls.Add(Me.pbAccCodes_B)
        Me.GroupBox5.Controls.Add(Me.pbAccReport_G)
        Me.GroupBox5.Controls.Add(Me.pbAccReport_B)
        Me.GroupBox5.Location = New System.Drawing.Point(630, 510)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(203, 274)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Accounting Setup"
        '
        'pbAcctCodeSetup_G
        '
        Me.pbAcctCodeSetup_G.Image = CType(resources.GetObject("pbAcctCodeSetup_G.Image"), System.Drawing.Image)
        Me.pbAcctCodeSetup_G.Location = New System.Drawing.Point(22, 202)
        Me.pbAcctCodeSetup_G.Name = "pbAcctCodeSetup_G"
        Me.pbAcctCodeSetup_G.Size = New System.Drawing.Size(140, 25)
        Me.pbAcctCodeSetup_G.TabIndex = 7
        Me.pbAcctCodeSetup_G.TabStop = False
        '
        'pbAcctCodeSetup_B
        '
        Me.pbAcctCodeSetup_B.Image = CType(resources.GetObject("pbAcctCodeSetup_B.Image"), System.Drawing.Image)
        Me.pbAcctCodeSetup_B.Location = New System.Drawing.Point(22, 177)
        Me.pbAcctCodeSetup_B.Name = "pbAcctCodeSetup_B"
        Me.pbAcctCodeSetup_B.Size = New System.Drawing.Size(140, 25)
        Me.pbAcctCodeSetup_B.TabIndex = 6
        Me.pbAcctCodeSetup_B.TabStop = False
        '
        'pbAccGL_G
        '
        Me.pbAccGL_G.Image = CType(resources.GetObject("pbAccGL_G.Image"), System.Drawing.Image)
        Me.pbAccGL_G.Location = New System.Drawing.Point(21, 145)
        Me.pbAccGL_G.Name = "pbAccGL_G"
        Me.pbAccGL_G.Size = New System.Drawing.Size(140, 25)
        Me.pbAccGL_G.TabIndex = 5
        Me.pbAccGL_G.TabStop = False
        '
        'pbAccGL_B
        '
        Me.pbAccGL_B.Image = CType(resources.GetObject("pbAccGL_B.Image"), System.Drawing.Image)
        Me.pbAccGL_B.Location = New System.Drawing.Point(21, 120)
        Me.pbAccGL_B.Name = "pbAccGL_B"
        Me.pbAccGL_B.Size = New System.Drawing.Size(140, 25)
        Me.pbAccGL_B.TabIndex = 4
        Me.pbAccGL_B.TabStop = False
        '
        'pbAccCodes_G
        '
        Me.pbAccCodes_G.Image = CType(resources.GetObject("pbAccCodes_G.Image"), System.Drawing.Image)
        Me.pbAccCodes_G.Location = New System.Drawing.Point(21, 95)
        Me.pbAccCodes_G.Name = "pbAccCodes_G"
        Me.pbAccCodes_G.Size = New System.Drawing.Size(140, 25)
        Me.pbAccCodes_G.TabIndex = 3
        Me.pbAccCodes_G.TabStop = False
        '
        'pbAccCodes_B
        '
        Me.pbAccCodes_B.Image = CType(resources.GetObject("pbAccCodes_B.Image"), System.Drawing.Image)
        Me.pbAccCodes_B.Location = New System.Drawing.Point(21, 70)
        Me.pbAccCodes_B.Name = "pbAccCodes_B"
        Me.pbAccCodes_B.Size = New System.Drawing.Size(140, 25)
        Me.pbAccCodes_B.TabIndex = 2
        Me.pbAccCodes_B.TabStop = False
        '
        'pbAccReport_G
        '
        Me.pbAccReport_G.Image = CType(resources.GetObject("pbAccReport_G.Image"), System.Drawing.Image)
        Me.pbAccReport_G.Location = New System.Drawing.Point(21, 45)
        Me.pbAccReport_G.Name = "pbAccReport_G"
        Me.pbAccReport_G.Size = New System.Drawing.Size(140, 25)
        Me.pbAccReport_G.TabIndex = 1
        Me.pbAccReport_G.TabStop = False
        '
        'pbAccReport_B
        '
        Me.pbAccReport_B.Image = CType(resources.GetObject("pbAccReport_B.Image"), System.Drawing.Image)
        Me.pbAccReport_B.Location = New System.Drawing.Point(21, 20)
        Me.pbAccReport_B.Name = "pbAccReport_B"
        Me.pbAccReport_B.Size = New System.Drawing.Size(140, 25)
        Me.pbAccReport_B.TabIndex = 0
        Me.pbAccReport_B.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.pbRepRep_Audit_Green)
        Me.GroupBox6.Controls.Add(Me.pbRepRep_Audit_Gray)
        Me.GroupBox6.Controls.Add(Me.pbRepRep_G)
        Me.GroupBox6.Controls.Add(Me.pbRepRep_B)
        Me.GroupBox6.Controls.Add(Me.pbUtilities_G)
        Me.GroupBox6.Controls.Add(Me.pbUtilities_B)
        Me.GroupBox6.Controls.Add(Me.pbArchives_G)
        Me.GroupBox6.Controls.Add(Me.pbArchives_B)
        Me.GroupBox6.Controls.Add(Me.pbSecurity_G)
        Me.GroupBox6.Controls.Add(Me.pbSecurity_B)
        Me.GroupBox6.Controls.Add(Me.pbForecast_G)
        Me.GroupBox6.Controls.Add(Me.pbForecast_B)
        Me.GroupBox6.Controls.Add(Me.pbReports_G)
        Me.GroupBox6.Controls.Add(Me.pbReports_B)
        Me.GroupBox6.Location = New System.Drawing.Point(444, 340)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(173, 444)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "GroupBox6"
        '
        'pbRepRep_Audit_Green
        '
        Me.pbRepRep_Audit_Green.Image = CType(resources.GetObject("pbRepRep_Audit_Green.Image"), System.Drawing.Image)
        Me.pbRepRep_Audit_Green.Location = New System.Drawing.Point(16, 370)
        Me.pbRepRep_Audit_Green.Name = "pbRepRep_Audit_Green"
        Me.pbRepRep_Audit_Green.Size = New System.Drawing.Size(140, 24)
        Me.pbRepRep_Audit_Green.TabIndex = 194
        Me.pbRepRep_Audit_Green.TabStop = False
        '
        'pbRepRep_Audit_Gray
        '
        Me.pbRepRep_Audit_Gray.Image = CType(resources.GetObject("pbRepRep_Audit_Gray.Image"), System.Drawing.Image)
        Me.pbRepRep_Audit_Gray.Location = New System.Drawing.Point(16, 340)
        Me.pbRepRep_Audit_Gray.Name = "pbRepRep_Audit_Gray"
        Me.pbRepRep_Audit_Gray.Size = New System.Drawing.Size(140, 24)
        Me.pbRepRep_Audit_Gray.TabIndex = 193
        Me.pbRepRep_Audit_Gray.TabStop = False
        '
        'pbRepRep_G
        '
        Me.pbRepRep_G.BackColor = System.Drawing.Color.Transparent
        Me.pbRepRep_G.BackgroundImage = CType(resources.GetObject("pbRepRep_G.BackgroundImage"), System.Drawing.Image)
        Me.pbRepRep_G.Image = CType(resources.GetObject("pbRepRep_G.Image"), System.Drawing.Image)
        Me.pbRepRep_G.Location = New System.Drawing.Point(16, 313)
        Me.pbRepRep_G.Name = "pbRepRep_G"
        Me.pbRepRep_G.Size = New System.Drawing.Size(136, 23)
        Me.pbRepRep_G.TabIndex = 192
        Me.pbRepRep_G.TabStop = False
        '
        'pbRepRep_B
        '
        Me.pbRepRep_B.BackColor = System.Drawing.Color.Transparent
        Me.pbRepRep_B.BackgroundImage = CType(resources.GetObject("pbRepRep_B.BackgroundImage"), System.Drawing.Image)
        Me.pbRepRep_B.Image = CType(resources.GetObject("pbRepRep_B.Image"), System.Drawing.Image)
        Me.pbRepRep_B.Location = New System.Drawing.Point(17, 285)
        Me.pbRepRep_B.Name = "pbRepRep_B"
        Me.pbRepRep_B.Size = New System.Drawing.Size(136, 25)
        Me.pbRepRep_B.TabIndex = 191
        Me.pbRepRep_B.TabStop = False
        '
        'pbUtilities_G
        '
        Me.pbUtilities_G.Image = CType(resources.GetObject("pbUtilities_G.Image"), System.Drawing.Image)
        Me.pbUtilities_G.Location = New System.Drawing.Point(15, 260)
        Me.pbUtilities_G.Name = "pbUtilities_G"
        Me.pbUtilities_G.Size = New System.Drawing.Size(140, 25)
        Me.pbUtilities_G.TabIndex = 9
        Me.pbUtilities_G.TabStop = False
        '
        'pbUtilities_B
        '
        Me.pbUtilities_B.Image = CType(resources.GetObject("pbUtilities_B.Image"), System.Drawing.Image)
        Me.pbUtilities_B.Location = New System.Drawing.Point(15, 235)
        Me.pbUtilities_B.Name = "pbUtilities_B"
        Me.pbUtilities_B.Size = New System.Drawing.Size(140, 25)
        Me.pbUtilities_B.TabIndex = 8
        Me.pbUtilities_B.TabStop = False
        '
        'pbArchives_G
        '
        Me.pbArchives_G.Image = CType(resources.GetObject("pbArchives_G.Image"), System.Drawing.Image)
        Me.pbArchives_G.Location = New System.Drawing.Point(15, 210)
        Me.pbArchives_G.Name = "pbArchives_G"
        Me.pbArchives_G.Size = New System.Drawing.Size(140, 25)
        Me.pbArchives_G.TabIndex = 7
        Me.pbArchives_G.TabStop = False
        '
        'pbArchives_B
        '
        Me.pbArchives_B.Image = CType(resources.GetObject("pbArchives_B.Image"), System.Drawing.Image)
        Me.pbArchives_B.Location = New System.Drawing.Point(15, 185)
        Me.pbArchives_B.Name = "pbArchives_B"
        Me.pbArchives_B.Size = New System.Drawing.Size(140, 25)
        Me.pbArchives_B.TabIndex = 6
        Me.pbArchives_B.TabStop = False
        '
        'pbSecurity_G
        '
        Me.pbSecurity_G.Image = CType(resources.GetObject("pbSecurity_G.Image"), System.Drawing.Image)
        Me.pbSecurity_G.Location = New System.Drawing.Point(15, 160)
        Me.pbSecurity_G.Name = "pbSecurity_G"
        Me.pbSecurity_G.Size = New System.Drawing.Size(140, 25)
        Me.pbSecurity_G.TabIndex = 5
        Me.pbSecurity_G.TabStop = False
        '
        'pbSecurity_B
        '
        Me.pbSecurity_B.Image = CType(resources.GetObject("pbSecurity_B.Image"), System.Drawing.Image)
        Me.pbSecurity_B.Location = New System.Drawing.Point(15, 135)
        Me.pbSecurity_B.Name = "pbSecurity_B"
        Me.pbSecurity_B.Size = New System.Drawing.Size(140, 25)
        Me.pbSecurity_B.TabIndex = 4
        Me.pbSecurity_B.TabStop = False
        '
        'pbForecast_G
        '
        Me.pbForecast_G.Image = CType(resources.GetObject("pbForecast_G.Image"), System.Drawing.Image)
        Me.pbForecast_G.Location = New System.Drawing.Point(15, 110)
        Me.pbForecast_G.Name = "pbForecast_G"
        Me.pbForecast_G.Size = New System.Drawing.Size(140, 25)
        Me.pbForecast_G.TabIndex = 3
        Me.pbForecast_G.TabStop = False
        '
        'pbForecast_B
        '
        Me.pbForecast_B.Image = CType(resources.GetObject("pbForecast_B.Image"), System.Drawing.Image)
        Me.pbForecast_B.Location = New System.Drawing.Point(15, 85)
        Me.pbForecast_B.Name = "pbForecast_B"
        Me.pbForecast_B.Size = New System.Drawing.Size(140, 25)
        Me.pbForecast_B.TabIndex = 2
        Me.pbForecast_B.TabStop = False
        '
        'pbReports_G
        '
        Me.pbReports_G.Image = CType(resources.GetObject("pbReports_G.Image"), System.Drawing.Image)
        Me.pbReports_G.Location = New System.Drawing.Point(15, 60)
        Me.pbReports_G.Name = "pbReports_G"
        Me.pbReports_G.Size = New System.Drawing.Size(140, 25)
        Me.pbReports_G.TabIndex = 1
        Me.pbReports_G.TabStop = False
        '
        'pbReports_B
        '
        Me.pbReports_B.Image = CType(resources.GetObject("pbReports_B.Image"), System.Drawing.Image)
        Me.pbReports_B.Location = New System.Drawing.Point(15, 35)
        Me.pbReports_B.Name = "pbReports_B"
        Me.pbReports_B.Size = New System.Drawing.Size(140, 25)
        Me.pbReports_B.TabIndex = 0
        Me.pbReports_B.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.pbRegret_G)
        Me.GroupBox7.Controls.Add(Me.pbEarlyCO_G)
        Me.GroupBox7.Controls.Add(Me.pbRegret_B)
        Me.GroupBox7.Controls.Add(Me.pbEarlyCO_B)
        Me.GroupBox7.Controls.Add(Me.pbCancel_G)
        Me.GroupBox7.Controls.Add(Me.pbCancel_B)
        Me.GroupBox7.Controls.Add(Me.pbOk_G)
        Me.GroupBox7.Controls.Add(Me.pbOk_B)
        Me.GroupBox7.Controls.Add(Me.pbDelete_G)
        Me.GroupBox7.Controls.Add(Me.pbDelete_B)
        Me.GroupBox7.Controls.Add(Me.pbLookup_G)
        Me.GroupBox7.Controls.Add(Me.pbLookup_B)
        Me.GroupBox7.Controls.Add(Me.pbModDetail_G)
        Me.GroupBox7.Controls.Add(Me.pbModDetail_B)
        Me.GroupBox7.Controls.Add(Me.pbCityLedger_G)
        Me.GroupBox7.Controls.Add(Me.pbGuestLedger_G)
        Me.GroupBox7.Controls.Add(Me.pbCityLedger_B)
        Me.GroupBox7.Controls.Add(Me.pbGuestLedger_B)
        Me.GroupBox7.Location = New System.Drawing.Point(13, 353)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(208, 440)
        Me.GroupBox7.TabIndex = 6
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "GroupBox7"
        '
        'pbRegret_G
        '
        Me.pbRegret_G.Image = CType(resources.GetObject("pbRegret_G.Image"), System.Drawing.Image)
        Me.pbRegret_G.Location = New System.Drawing.Point(106, 391)
        Me.pbRegret_G.Name = "pbRegret_G"
        Me.pbRegret_G.Size = New System.Drawing.Size(90, 45)
        Me.pbRegret_G.TabIndex = 17
        Me.pbRegret_G.TabStop = False
        '
        'pbEarlyCO_G
        '
        Me.pbEarlyCO_G.Image = CType(resources.GetObject("pbEarlyCO_G.Image"), System.Drawing.Image)
        Me.pbEarlyCO_G.Location = New System.Drawing.Point(106, 346)
        Me.pbEarlyCO_G.Name = "pbEarlyCO_G"
        Me.pbEarlyCO_G.Size = New System.Drawing.Size(90, 45)
        Me.pbEarlyCO_G.TabIndex = 16
        Me.pbEarlyCO_G.TabStop = False
        '
        'pbRegret_B
        '
        Me.pbRegret_B.Image = CType(resources.GetObject("pbRegret_B.Image"), System.Drawing.Image)
        Me.pbRegret_B.Location = New System.Drawing.Point(16, 391)
        Me.pbRegret_B.Name = "pbRegret_B"
        Me.pbRegret_B.Size = New System.Drawing.Size(90, 45)
        Me.pbRegret_B.TabIndex = 15
        Me.pbRegret_B.TabStop = False
        '
        'pbEarlyCO_B
        '
        Me.pbEarlyCO_B.Image = CType(resources.GetObject("pbEarlyCO_B.Image"), System.Drawing.Image)
        Me.pbEarlyCO_B.Location = New System.Drawing.Point(16, 346)
        Me.pbEarlyCO_B.Name = "pbEarlyCO_B"
        Me.pbEarlyCO_B.Size = New System.Drawing.Size(90, 45)
        Me.pbEarlyCO_B.TabIndex = 14
        Me.pbEarlyCO_B.TabStop = False
        '
        'pbCancel_G
        '
        Me.pbCancel_G.Image = CType(resources.GetObject("pbCancel_G.Image"), System.Drawing.Image)
        Me.pbCancel_G.Location = New System.Drawing.Point(104, 298)
        Me.pbCancel_G.Name = "pbCancel_G"
        Me.pbCancel_G.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel_G.TabIndex = 13
        Me.pbCancel_G.TabStop = False
        '
        'pbCancel_B
        '
        Me.pbCancel_B.Image = CType(resources.GetObject("pbCancel_B.Image"), System.Drawing.Image)
        Me.pbCancel_B.Location = New System.Drawing.Point(14, 298)
        Me.pbCancel_B.Name = "pbCancel_B"
        Me.pbCancel_B.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel_B.TabIndex = 12
        Me.pbCancel_B.TabStop = False
        '
        'pbOk_G
        '
        Me.pbOk_G.Image = CType(resources.GetObject("pbOk_G.Image"), System.Drawing.Image)
        Me.pbOk_G.Location = New System.Drawing.Point(104, 249)
        Me.pbOk_G.Name = "pbOk_G"
        Me.pbOk_G.Size = New System.Drawing.Size(90, 45)
        Me.pbOk_G.TabIndex = 11
        Me.pbOk_G.TabStop = False
        '
        'pbOk_B
        '
        Me.pbOk_B.Image = CType(resources.GetObject("pbOk_B.Image"), System.Drawing.Image)
        Me.pbOk_B.Location = New System.Drawing.Point(14, 249)
        Me.pbOk_B.Name = "pbOk_B"
        Me.pbOk_B.Size = New System.Drawing.Size(90, 45)
        Me.pbOk_B.TabIndex = 10
        Me.pbOk_B.TabStop = False
        '
        'pbDelete_G
        '
        Me.pbDelete_G.Image = CType(resources.GetObject("pbDelete_G.Image"), System.Drawing.Image)
        Me.pbDelete_G.Location = New System.Drawing.Point(104, 159)
        Me.pbDelete_G.Name = "pbDelete_G"
        Me.pbDelete_G.Size = New System.Drawing.Size(90, 45)
        Me.pbDelete_G.TabIndex = 9
        Me.pbDelete_G.TabStop = False
        '
        'pbDelete_B
        '
        Me.pbDelete_B.Image = CType(resources.GetObject("pbDelete_B.Image"), System.Drawing.Image)
        Me.pbDelete_B.Location = New System.Drawing.Point(14, 159)
        Me.pbDelete_B.Name = "pbDelete_B"
        Me.pbDelete_B.Size = New System.Drawing.Size(90, 45)
        Me.pbDelete_B.TabIndex = 8
        Me.pbDelete_B.TabStop = False
        '
        'pbLookup_G
        '
        Me.pbLookup_G.Image = CType(resources.GetObject("pbLookup_G.Image"), System.Drawing.Image)
        Me.pbLookup_G.Location = New System.Drawing.Point(104, 204)
        Me.pbLookup_G.Name = "pbLookup_G"
        Me.pbLookup_G.Size = New System.Drawing.Size(90, 45)
        Me.pbLookup_G.TabIndex = 7
        Me.pbLookup_G.TabStop = False
        '
        'pbLookup_B
        '
        Me.pbLookup_B.Image = CType(resources.GetObject("pbLookup_B.Image"), System.Drawing.Image)
        Me.pbLookup_B.Location = New System.Drawing.Point(14, 204)
        Me.pbLookup_B.Name = "pbLookup_B"
        Me.pbLookup_B.Size = New System.Drawing.Size(90, 45)
        Me.pbLookup_B.TabIndex = 6
        Me.pbLookup_B.TabStop = False
        '
        'pbModDetail_G
        '
        Me.pbModDetail_G.Image = CType(resources.GetObject("pbModDetail_G.Image"), System.Drawing.Image)
        Me.pbModDetail_G.Location = New System.Drawing.Point(104, 114)
        Me.pbModDetail_G.Name = "pbModDetail_G"
        Me.pbModDetail_G.Size = New System.Drawing.Size(90, 45)
        Me.pbModDetail_G.TabIndex = 5
        Me.pbModDetail_G.TabStop = False
        '
        'pbModDetail_B
        '
        Me.pbModDetail_B.Image = CType(resources.GetObject("pbModDetail_B.Image"), System.Drawing.Image)
        Me.pbModDetail_B.Location = New System.Drawing.Point(14, 114)
        Me.pbModDetail_B.Name = "pbModDetail_B"
        Me.pbModDetail_B.Size = New System.Drawing.Size(90, 45)
        Me.pbModDetail_B.TabIndex = 4
        Me.pbModDetail_B.TabStop = False
        '
        'pbCityLedger_G
        '
        Me.pbCityLedger_G.Image = CType(resources.GetObject("pbCityLedger_G.Image"), System.Drawing.Image)
        Me.pbCityLedger_G.Location = New System.Drawing.Point(104, 69)
        Me.pbCityLedger_G.Name = "pbCityLedger_G"
        Me.pbCityLedger_G.Size = New System.Drawing.Size(90, 45)
        Me.pbCityLedger_G.TabIndex = 3
        Me.pbCityLedger_G.TabStop = False
        '
        'pbGuestLedger_G
        '
        Me.pbGuestLedger_G.Image = CType(resources.GetObject("pbGuestLedger_G.Image"), System.Drawing.Image)
        Me.pbGuestLedger_G.Location = New System.Drawing.Point(104, 24)
        Me.pbGuestLedger_G.Name = "pbGuestLedger_G"
        Me.pbGuestLedger_G.Size = New System.Drawing.Size(90, 45)
        Me.pbGuestLedger_G.TabIndex = 2
        Me.pbGuestLedger_G.TabStop = False
        '
        'pbCityLedger_B
        '
        Me.pbCityLedger_B.Image = CType(resources.GetObject("pbCityLedger_B.Image"), System.Drawing.Image)
        Me.pbCityLedger_B.Location = New System.Drawing.Point(14, 69)
        Me.pbCityLedger_B.Name = "pbCityLedger_B"
        Me.pbCityLedger_B.Size = New System.Drawing.Size(90, 45)
        Me.pbCityLedger_B.TabIndex = 1
        Me.pbCityLedger_B.TabStop = False
        '
        'pbGuestLedger_B
        '
        Me.pbGuestLedger_B.Image = CType(resources.GetObject("pbGuestLedger_B.Image"), System.Drawing.Image)
        Me.pbGuestLedger_B.Location = New System.Drawing.Point(14, 24)
        Me.pbGuestLedger_B.Name = "pbGuestLedger_B"
        Me.pbGuestLedger_B.Size = New System.Drawing.Size(90, 45)
        Me.pbGuestLedger_B.TabIndex = 0
        Me.pbGuestLedger_B.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.pbcapClose_G)
        Me.GroupBox8.Controls.Add(Me.pbcapClose_B)
        Me.GroupBox8.Controls.Add(Me.pbBigClose_B)
        Me.GroupBox8.Controls.Add(Me.pbcapCancel_G)
        Me.GroupBox8.Controls.Add(Me.pbcapCancel_B)
        Me.GroupBox8.Controls.Add(Me.pbcapSave_G)
        Me.GroupBox8.Controls.Add(Me.pbcapAddNew_G)
        Me.GroupBox8.Controls.Add(Me.pbcapSave_B)
        Me.GroupBox8.Controls.Add(Me.pbcapAddNew_B)
        Me.GroupBox8.Controls.Add(Me.pbBigClose_G)
        Me.GroupBox8.Location = New System.Drawing.Point(231, 357)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(204, 433)
        Me.GroupBox8.TabIndex = 7
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "GroupBox8"
        '
        'pbcapClose_G
        '
        Me.pbcapClose_G.Image = CType(resources.GetObject("pbcapClose_G.Image"), System.Drawing.Image)
        Me.pbcapClose_G.Location = New System.Drawing.Point(100, 157)
        Me.pbcapClose_G.Name = "pbcapClose_G"
        Me.pbcapClose_G.Size = New System.Drawing.Size(75, 30)
        Me.pbcapClose_G.TabIndex = 14
        Me.pbcapClose_G.TabStop = False
        '
        'pbcapClose_B
        '
        Me.pbcapClose_B.Image = CType(resources.GetObject("pbcapClose_B.Image"), System.Drawing.Image)
        Me.pbcapClose_B.Location = New System.Drawing.Point(12, 157)
        Me.pbcapClose_B.Name = "pbcapClose_B"
        Me.pbcapClose_B.Size = New System.Drawing.Size(75, 30)
        Me.pbcapClose_B.TabIndex = 13
        Me.pbcapClose_B.TabStop = False
        '
        'pbBigClose_B
        '
        Me.pbBigClose_B.Image = CType(resources.GetObject("pbBigClose_B.Image"), System.Drawing.Image)
        Me.pbBigClose_B.Location = New System.Drawing.Point(8, 195)
        Me.pbBigClose_B.Name = "pbBigClose_B"
        Me.pbBigClose_B.Size = New System.Drawing.Size(90, 45)
        Me.pbBigClose_B.TabIndex = 12
        Me.pbBigClose_B.TabStop = False
        '
        'pbcapCancel_G
        '
        Me.pbcapCancel_G.Image = CType(resources.GetObject("pbcapCancel_G.Image"), System.Drawing.Image)
        Me.pbcapCancel_G.Location = New System.Drawing.Point(101, 118)
        Me.pbcapCancel_G.Name = "pbcapCancel_G"
        Me.pbcapCancel_G.Size = New System.Drawing.Size(75, 30)
        Me.pbcapCancel_G.TabIndex = 11
        Me.pbcapCancel_G.TabStop = False
        '
        'pbcapCancel_B
        '
        Me.pbcapCancel_B.Image = CType(resources.GetObject("pbcapCancel_B.Image"), System.Drawing.Image)
        Me.pbcapCancel_B.Location = New System.Drawing.Point(11, 118)
        Me.pbcapCancel_B.Name = "pbcapCancel_B"
        Me.pbcapCancel_B.Size = New System.Drawing.Size(75, 30)
        Me.pbcapCancel_B.TabIndex = 10
        Me.pbcapCancel_B.TabStop = False
        '
        'pbcapSave_G
        '
        Me.pbcapSave_G.Image = CType(resources.GetObject("pbcapSave_G.Image"), System.Drawing.Image)
        Me.pbcapSave_G.Location = New System.Drawing.Point(101, 73)
        Me.pbcapSave_G.Name = "pbcapSave_G"
        Me.pbcapSave_G.Size = New System.Drawing.Size(75, 30)
        Me.pbcapSave_G.TabIndex = 9
        Me.pbcapSave_G.TabStop = False
        '
        'pbcapAddNew_G
        '
        Me.pbcapAddNew_G.Image = CType(resources.GetObject("pbcapAddNew_G.Image"), System.Drawing.Image)
        Me.pbcapAddNew_G.Location = New System.Drawing.Point(101, 28)
        Me.pbcapAddNew_G.Name = "pbcapAddNew_G"
        Me.pbcapAddNew_G.Size = New System.Drawing.Size(75, 30)
        Me.pbcapAddNew_G.TabIndex = 8
        Me.pbcapAddNew_G.TabStop = False
        '
        'pbcapSave_B
        '
        Me.pbcapSave_B.Image = CType(resources.GetObject("pbcapSave_B.Image"), System.Drawing.Image)
        Me.pbcapSave_B.Location = New System.Drawing.Point(11, 73)
        Me.pbcapSave_B.Name = "pbcapSave_B"
        Me.pbcapSave_B.Size = New System.Drawing.Size(75, 30)
        Me.pbcapSave_B.TabIndex = 7
        Me.pbcapSave_B.TabStop = False
        '
        'pbcapAddNew_B
        '
        Me.pbcapAddNew_B.Image = CType(resources.GetObject("pbcapAddNew_B.Image"), System.Drawing.Image)
        Me.pbcapAddNew_B.Location = New System.Drawing.Point(11, 28)
        Me.pbcapAddNew_B.Name = "pbcapAddNew_B"
        Me.pbcapAddNew_B.Size = New System.Drawing.Size(75, 30)
        Me.pbcapAddNew_B.TabIndex = 6
        Me.pbcapAddNew_B.TabStop = False
        '
        'pbBigClose_G
        '
        Me.pbBigClose_G.Image = CType(resources.GetObject("pbBigClose_G.Image"), System.Drawing.Image)
        Me.pbBigClose_G.Location = New System.Drawing.Point(104, 195)
        Me.pbBigClose_G.Name = "pbBigClose_G"
        Me.pbBigClose_G.Size = New System.Drawing.Size(90, 45)
        Me.pbBigClose_G.TabIndex = 11
        Me.pbBigClose_G.TabStop = False
        '
        'frmManagement_pics
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1006, 806)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmManagement_pics"
        Me.Text = "frmManagement_pics"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pbProperty_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbAccounting_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbRooms_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbRates_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbOwners_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbInterfaces_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbClose_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbHelp_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbClose_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbHelp_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbProperty_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbRates_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbOwners_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbAccounting_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbRooms_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbInterfaces_B As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents pbRoomSetup_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbRoomSetup_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbRoomQualifiers_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbRoomQualifiers_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbRoomTypeConfig_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbRoomTypeConfig_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbRoomPhoneExt_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbRoomPhoneExt_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbRoomHouseAccounts_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbRoomHouseAccounts_G As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents pbPropGeneral_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbPropGeneral_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbPropFixedFees_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbPropFixedFees_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbPropEmail_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbPropEmail_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbPropLetters_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbPropLetters_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbPropForms_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbPropForms_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbPropParameters_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbPropParameters_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbPropCurrency_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbPropCurrency_G As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents pbRateSeasons_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbRateRoom_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbRateRoom_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbRatePackage_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbRatePackage_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbRateRev_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbRateRev_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbRateDiscount_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbRateDiscount_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbRateYield_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbRateYield_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbRateMin_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbRateMin_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbRateSeasons_B As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents pbAccReport_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbAccReport_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbAccCodes_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbAccCodes_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbAccGL_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbAccGL_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbAdmin_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbAdmin_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbSetup_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbSetup_C As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents pbReports_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbReports_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbForecast_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbForecast_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbSecurity_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbSecurity_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbArchives_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbArchives_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbUtilities_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbUtilities_G As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents pbGuestLedger_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbCityLedger_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbGuestLedger_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbCityLedger_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbModDetail_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbModDetail_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbLookup_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbLookup_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbDelete_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbDelete_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbOk_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbOk_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancel_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancel_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbRegret_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbEarlyCO_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbRegret_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbEarlyCO_B As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents pbcapCancel_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbcapCancel_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbcapSave_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbcapAddNew_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbcapSave_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbcapAddNew_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbBigClose_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbBigClose_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbAcctCodeSetup_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbAcctCodeSetup_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbcapClose_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbcapClose_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbRepRep_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbRepRep_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbRepRep_Audit_Gray As System.Windows.Forms.PictureBox
    Friend WithEvents pbRepRep_Audit_Green As System.Windows.Forms.PictureBox
    Friend WithEvents pbPropTaxes_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbPropTaxes_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbActivities_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbActivities_B As System.Windows.Forms.PictureBox
End Class
