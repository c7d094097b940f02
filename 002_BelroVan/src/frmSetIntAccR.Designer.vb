<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetIntAccR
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboPort As System.Windows.Forms.ComboBox
    Friend WithEvents pbUpdate As System.Windows.Forms.PictureBox
    Friend WithEvents pbMonitor As System.Windows.Forms.PictureBox
    Friend WithEvents pbSave As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lstAccType As System.Windows.Forms.CheckedListBox
    Friend WithEvents cboParity As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cboStop As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cboData As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cboBaud As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboAcctID As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents g5 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents g4 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents g3 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents g2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents g1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cbProRate As System.Windows.Forms.CheckBox
    Friend WithEvents cboDefC As System.Windows.Forms.ComboBox
    Friend WithEvents cboDefG As System.Windows.Forms.ComboBox
    Friend WithEvents cboTermID As System.Windows.Forms.ComboBox
    Friend WithEvents cbCash As System.Windows.Forms.CheckBox
    Friend WithEvents cboCovers As System.Windows.Forms.ComboBox
    Friend WithEvents cbValue As System.Windows.Forms.CheckBox
    Friend WithEvents cboDefL As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboCL As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cbCSUM As System.Windows.Forms.CheckBox
    Friend WithEvents txtCreditLimit As System.Windows.Forms.TextBox
    Friend WithEvents lblCreditLimit As System.Windows.Forms.Label
    Friend WithEvents cboHandShake As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkDTREnable As System.Windows.Forms.CheckBox
    Friend WithEvents chkRTSEnable As System.Windows.Forms.CheckBox
    Friend WithEvents cboProtocol As System.Windows.Forms.ComboBox
    Friend WithEvents rbSerial As System.Windows.Forms.RadioButton
    Friend WithEvents rbIP As System.Windows.Forms.RadioButton
    Friend WithEvents lblIPPort As System.Windows.Forms.Label
    Friend WithEvents lblIPAddress As System.Windows.Forms.Label
    Friend WithEvents txtIPPort As System.Windows.Forms.TextBox
    Friend WithEvents txtIPAddress As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetIntAccR))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.cboHandShake = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboCL = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboDefL = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboCovers = New System.Windows.Forms.ComboBox()
        Me.cbProRate = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboDefC = New System.Windows.Forms.ComboBox()
        Me.cboDefG = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboTermID = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboAcctID = New System.Windows.Forms.ComboBox()
        Me.cbCash = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbValue = New System.Windows.Forms.CheckBox()
        Me.cbCSUM = New System.Windows.Forms.CheckBox()
        Me.lblCreditLimit = New System.Windows.Forms.Label()
        Me.txtCreditLimit = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lstAccType = New System.Windows.Forms.CheckedListBox()
        Me.chkDTREnable = New System.Windows.Forms.CheckBox()
        Me.cboParity = New System.Windows.Forms.ComboBox()
        Me.cboPort = New System.Windows.Forms.ComboBox()
        Me.chkRTSEnable = New System.Windows.Forms.CheckBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.cboData = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboStop = New System.Windows.Forms.ComboBox()
        Me.cboBaud = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.g1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.g5 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.g4 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.g3 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.g2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pbUpdate = New System.Windows.Forms.PictureBox()
        Me.pbSave = New System.Windows.Forms.PictureBox()
        Me.pbMonitor = New System.Windows.Forms.PictureBox()
        Me.cboProtocol = New System.Windows.Forms.ComboBox()
        Me.rbSerial = New System.Windows.Forms.RadioButton()
        Me.rbIP = New System.Windows.Forms.RadioButton()
        Me.lblIPPort = New System.Windows.Forms.Label()
        Me.lblIPAddress = New System.Windows.Forms.Label()
        Me.txtIPPort = New System.Windows.Forms.TextBox()
        Me.txtIPAddress = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.g1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        CType(Me.g5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.g4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.g3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.g2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TabControl1)
        Me.GroupBox1.Controls.Add(Me.pbUpdate)
        Me.GroupBox1.Controls.Add(Me.pbSave)
        Me.GroupBox1.Controls.Add(Me.pbMonitor)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(907, 595)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Restaurant"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(16, 24)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(784, 560)
        Me.TabControl1.TabIndex = 6
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.cboProtocol)
        Me.TabPage1.Controls.Add(Me.rbSerial)
        Me.TabPage1.Controls.Add(Me.rbIP)
        Me.TabPage1.Controls.Add(Me.lblIPPort)
        Me.TabPage1.Controls.Add(Me.lblIPAddress)
        Me.TabPage1.Controls.Add(Me.txtIPPort)
        Me.TabPage1.Controls.Add(Me.txtIPAddress)
        Me.TabPage1.Controls.Add(Me.cboHandShake)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.chkDTREnable)
        Me.TabPage1.Controls.Add(Me.cboParity)
        Me.TabPage1.Controls.Add(Me.cboPort)
        Me.TabPage1.Controls.Add(Me.chkRTSEnable)
        Me.TabPage1.Controls.Add(Me.Label30)
        Me.TabPage1.Controls.Add(Me.cboData)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.cboStop)
        Me.TabPage1.Controls.Add(Me.cboBaud)
        Me.TabPage1.Controls.Add(Me.Label27)
        Me.TabPage1.Controls.Add(Me.Label28)
        Me.TabPage1.Controls.Add(Me.Label29)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(776, 531)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Setup"
        '
        'cboHandShake
        '
        Me.cboHandShake.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboHandShake.FormattingEnabled = True
        Me.cboHandShake.Items.AddRange(New Object() {"None", "XOnXOff", "RTS", "RTS/XOnXOff"})
        Me.cboHandShake.Location = New System.Drawing.Point(625, 78)
        Me.cboHandShake.Name = "cboHandShake"
        Me.cboHandShake.Size = New System.Drawing.Size(99, 24)
        Me.cboHandShake.TabIndex = 128
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.cboCL)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.cboDefL)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.cboCovers)
        Me.GroupBox2.Controls.Add(Me.cbProRate)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.cboDefC)
        Me.GroupBox2.Controls.Add(Me.cboDefG)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cboTermID)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cboAcctID)
        Me.GroupBox2.Controls.Add(Me.cbCash)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.cbValue)
        Me.GroupBox2.Controls.Add(Me.cbCSUM)
        Me.GroupBox2.Controls.Add(Me.lblCreditLimit)
        Me.GroupBox2.Controls.Add(Me.txtCreditLimit)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Location = New System.Drawing.Point(203, 120)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(554, 394)
        Me.GroupBox2.TabIndex = 124
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Misc"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(342, 232)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(180, 44)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "(if checked, previous payments will NOT be deducted from totals)"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboCL
        '
        Me.cboCL.Location = New System.Drawing.Point(318, 52)
        Me.cboCL.Name = "cboCL"
        Me.cboCL.Size = New System.Drawing.Size(186, 24)
        Me.cboCL.TabIndex = 12
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(22, 52)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(288, 24)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "City Ledger Acct Code"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboDefL
        '
        Me.cboDefL.Location = New System.Drawing.Point(318, 100)
        Me.cboDefL.Name = "cboDefL"
        Me.cboDefL.Size = New System.Drawing.Size(186, 24)
        Me.cboDefL.TabIndex = 14
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(22, 100)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(288, 24)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Lost Charge House Account"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCovers
        '
        Me.cboCovers.Items.AddRange(New Object() {"4", "5"})
        Me.cboCovers.Location = New System.Drawing.Point(318, 164)
        Me.cboCovers.Name = "cboCovers"
        Me.cboCovers.Size = New System.Drawing.Size(104, 24)
        Me.cboCovers.Sorted = True
        Me.cboCovers.TabIndex = 6
        Me.cboCovers.Text = "4"
        '
        'cbProRate
        '
        Me.cbProRate.Checked = True
        Me.cbProRate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbProRate.Location = New System.Drawing.Point(22, 226)
        Me.cbProRate.Name = "cbProRate"
        Me.cbProRate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cbProRate.Size = New System.Drawing.Size(312, 40)
        Me.cbProRate.TabIndex = 8
        Me.cbProRate.Text = "Prorated Charge Mode"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(22, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(288, 24)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Default Guest Ledger Acct Code"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboDefC
        '
        Me.cboDefC.Location = New System.Drawing.Point(318, 76)
        Me.cboDefC.Name = "cboDefC"
        Me.cboDefC.Size = New System.Drawing.Size(186, 24)
        Me.cboDefC.TabIndex = 13
        '
        'cboDefG
        '
        Me.cboDefG.Location = New System.Drawing.Point(318, 28)
        Me.cboDefG.Name = "cboDefG"
        Me.cboDefG.Size = New System.Drawing.Size(186, 24)
        Me.cboDefG.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(22, 164)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(288, 24)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Size of Covers field"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(22, 140)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(288, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Size of Account ID field"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboTermID
        '
        Me.cboTermID.Items.AddRange(New Object() {"2", "9"})
        Me.cboTermID.Location = New System.Drawing.Point(318, 188)
        Me.cboTermID.Name = "cboTermID"
        Me.cboTermID.Size = New System.Drawing.Size(104, 24)
        Me.cboTermID.Sorted = True
        Me.cboTermID.TabIndex = 7
        Me.cboTermID.Text = "2"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(22, 188)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(288, 24)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = " Size of Terminal ID field"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboAcctID
        '
        Me.cboAcctID.Items.AddRange(New Object() {"16", "19"})
        Me.cboAcctID.Location = New System.Drawing.Point(318, 140)
        Me.cboAcctID.Name = "cboAcctID"
        Me.cboAcctID.Size = New System.Drawing.Size(104, 24)
        Me.cboAcctID.Sorted = True
        Me.cboAcctID.TabIndex = 5
        Me.cboAcctID.Text = "16"
        '
        'cbCash
        '
        Me.cbCash.Location = New System.Drawing.Point(22, 304)
        Me.cbCash.Name = "cbCash"
        Me.cbCash.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cbCash.Size = New System.Drawing.Size(312, 40)
        Me.cbCash.TabIndex = 10
        Me.cbCash.Text = "Allow cash customers to charge"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(22, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(288, 24)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Default City Ledger House Acct"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbValue
        '
        Me.cbValue.Location = New System.Drawing.Point(22, 268)
        Me.cbValue.Name = "cbValue"
        Me.cbValue.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cbValue.Size = New System.Drawing.Size(312, 40)
        Me.cbValue.TabIndex = 9
        Me.cbValue.Text = "European Value Added Tax"
        '
        'cbCSUM
        '
        Me.cbCSUM.Location = New System.Drawing.Point(22, 337)
        Me.cbCSUM.Name = "cbCSUM"
        Me.cbCSUM.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cbCSUM.Size = New System.Drawing.Size(312, 40)
        Me.cbCSUM.TabIndex = 125
        Me.cbCSUM.Text = "Ignore Checksum"
        '
        'lblCreditLimit
        '
        Me.lblCreditLimit.Location = New System.Drawing.Point(8, 233)
        Me.lblCreditLimit.Name = "lblCreditLimit"
        Me.lblCreditLimit.Size = New System.Drawing.Size(304, 24)
        Me.lblCreditLimit.TabIndex = 127
        Me.lblCreditLimit.Text = "Credit Card and CityLedger Credit Limit"
        Me.lblCreditLimit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCreditLimit.Visible = False
        '
        'txtCreditLimit
        '
        Me.txtCreditLimit.Location = New System.Drawing.Point(320, 233)
        Me.txtCreditLimit.Name = "txtCreditLimit"
        Me.txtCreditLimit.Size = New System.Drawing.Size(100, 23)
        Me.txtCreditLimit.TabIndex = 126
        Me.txtCreditLimit.Text = "0"
        Me.txtCreditLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCreditLimit.Visible = False
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(342, 276)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(180, 44)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "(if checked, Sales tax is already in totals, don't add tax to totals)"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(622, 55)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(102, 20)
        Me.Label11.TabIndex = 127
        Me.Label11.Text = "HandShake"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lstAccType)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(16, 120)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(176, 196)
        Me.GroupBox4.TabIndex = 123
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Format"
        '
        'lstAccType
        '
        Me.lstAccType.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstAccType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstAccType.Location = New System.Drawing.Point(12, 28)
        Me.lstAccType.Name = "lstAccType"
        Me.lstAccType.Size = New System.Drawing.Size(148, 157)
        Me.lstAccType.TabIndex = 12
        '
        'chkDTREnable
        '
        Me.chkDTREnable.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDTREnable.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDTREnable.Location = New System.Drawing.Point(505, 57)
        Me.chkDTREnable.Name = "chkDTREnable"
        Me.chkDTREnable.Size = New System.Drawing.Size(111, 20)
        Me.chkDTREnable.TabIndex = 126
        Me.chkDTREnable.Text = "DTR Enable"
        Me.chkDTREnable.UseVisualStyleBackColor = True
        '
        'cboParity
        '
        Me.cboParity.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboParity.Items.AddRange(New Object() {"Even", "Mark", "None", "Odd", "Space"})
        Me.cboParity.Location = New System.Drawing.Point(249, 72)
        Me.cboParity.Name = "cboParity"
        Me.cboParity.Size = New System.Drawing.Size(96, 22)
        Me.cboParity.TabIndex = 2
        '
        'cboPort
        '
        Me.cboPort.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPort.Items.AddRange(New Object() {"110", "300", "600", "1200", "2400", "4800", "9600", "14400", "19200", "28800", "38400", "56000", "57600", "115200", "128000", "256000"})
        Me.cboPort.Location = New System.Drawing.Point(61, 73)
        Me.cboPort.Name = "cboPort"
        Me.cboPort.Size = New System.Drawing.Size(88, 22)
        Me.cboPort.TabIndex = 0
        '
        'chkRTSEnable
        '
        Me.chkRTSEnable.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRTSEnable.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRTSEnable.Location = New System.Drawing.Point(505, 80)
        Me.chkRTSEnable.Name = "chkRTSEnable"
        Me.chkRTSEnable.Size = New System.Drawing.Size(111, 20)
        Me.chkRTSEnable.TabIndex = 125
        Me.chkRTSEnable.Text = "RTS Enable"
        Me.chkRTSEnable.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(249, 56)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(96, 18)
        Me.Label30.TabIndex = 68
        Me.Label30.Text = "Parity"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboData
        '
        Me.cboData.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboData.Items.AddRange(New Object() {"4", "5", "6", "7", "8"})
        Me.cboData.Location = New System.Drawing.Point(351, 73)
        Me.cboData.Name = "cboData"
        Me.cboData.Size = New System.Drawing.Size(73, 22)
        Me.cboData.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(61, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 18)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "COM Port"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboStop
        '
        Me.cboStop.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStop.Items.AddRange(New Object() {"1", "1.5", "2"})
        Me.cboStop.Location = New System.Drawing.Point(430, 72)
        Me.cboStop.Name = "cboStop"
        Me.cboStop.Size = New System.Drawing.Size(69, 22)
        Me.cboStop.TabIndex = 4
        '
        'cboBaud
        '
        Me.cboBaud.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBaud.Items.AddRange(New Object() {"110", "300", "600", "1200", "2400", "4800", "9600", "14400", "19200", "28800", "38400", "56000", "57600", "115200", "128000", "256000"})
        Me.cboBaud.Location = New System.Drawing.Point(155, 73)
        Me.cboBaud.Name = "cboBaud"
        Me.cboBaud.Size = New System.Drawing.Size(88, 22)
        Me.cboBaud.TabIndex = 1
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(155, 57)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 18)
        Me.Label27.TabIndex = 62
        Me.Label27.Text = "Baud rate"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(351, 57)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(73, 18)
        Me.Label28.TabIndex = 64
        Me.Label28.Text = "Data bit"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(430, 56)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(69, 18)
        Me.Label29.TabIndex = 66
        Me.Label29.Text = "Stop bit"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.TabPage2.Controls.Add(Me.GroupBox8)
        Me.TabPage2.Controls.Add(Me.GroupBox7)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(776, 531)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Revenue Center"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.g1)
        Me.GroupBox8.Location = New System.Drawing.Point(14, 16)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(354, 178)
        Me.GroupBox8.TabIndex = 140
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Revenue Center Setup"
        '
        'g1
        '
        Me.g1.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.g1.ColumnInfo = "2,0,0,0,0,110,Columns:"
        Me.g1.Location = New System.Drawing.Point(16, 22)
        Me.g1.Name = "g1"
        Me.g1.Rows.Count = 2
        Me.g1.Rows.DefaultSize = 22
        Me.g1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.g1.Size = New System.Drawing.Size(324, 136)
        Me.g1.StyleInfo = resources.GetString("g1.StyleInfo")
        Me.g1.TabIndex = 136
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.GroupBox7.Controls.Add(Me.g5)
        Me.GroupBox7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(376, 371)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(385, 149)
        Me.GroupBox7.TabIndex = 139
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Other"
        '
        'g5
        '
        Me.g5.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.g5.ColumnInfo = "3,1,0,0,0,110,Columns:"
        Me.g5.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.g5.Location = New System.Drawing.Point(11, 24)
        Me.g5.Name = "g5"
        Me.g5.Rows.Count = 5
        Me.g5.Rows.DefaultSize = 22
        Me.g5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.g5.Size = New System.Drawing.Size(355, 115)
        Me.g5.StyleInfo = resources.GetString("g5.StyleInfo")
        Me.g5.TabIndex = 135
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.GroupBox6.Controls.Add(Me.g4)
        Me.GroupBox6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(374, 200)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(385, 171)
        Me.GroupBox6.TabIndex = 138
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Tax Itemizers"
        '
        'g4
        '
        Me.g4.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.g4.ColumnInfo = "3,1,0,0,0,110,Columns:"
        Me.g4.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.g4.Location = New System.Drawing.Point(11, 24)
        Me.g4.Name = "g4"
        Me.g4.Rows.Count = 9
        Me.g4.Rows.DefaultSize = 22
        Me.g4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.g4.Size = New System.Drawing.Size(355, 134)
        Me.g4.StyleInfo = resources.GetString("g4.StyleInfo")
        Me.g4.TabIndex = 135
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.GroupBox5.Controls.Add(Me.g3)
        Me.GroupBox5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(14, 200)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(354, 320)
        Me.GroupBox5.TabIndex = 137
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Sales Itemizers"
        '
        'g3
        '
        Me.g3.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.g3.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.g3.ColumnInfo = "3,1,0,0,0,110,Columns:"
        Me.g3.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.g3.Location = New System.Drawing.Point(16, 24)
        Me.g3.Name = "g3"
        Me.g3.Rows.Count = 17
        Me.g3.Rows.DefaultSize = 22
        Me.g3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.g3.Size = New System.Drawing.Size(324, 290)
        Me.g3.StyleInfo = resources.GetString("g3.StyleInfo")
        Me.g3.TabIndex = 135
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.g2)
        Me.GroupBox3.Location = New System.Drawing.Point(376, 16)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(385, 178)
        Me.GroupBox3.TabIndex = 136
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Folio Line Items"
        '
        'g2
        '
        Me.g2.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.g2.ColumnInfo = "3,1,0,0,0,110,Columns:"
        Me.g2.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.g2.Location = New System.Drawing.Point(11, 24)
        Me.g2.Name = "g2"
        Me.g2.Rows.Count = 6
        Me.g2.Rows.DefaultSize = 22
        Me.g2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.g2.Size = New System.Drawing.Size(355, 134)
        Me.g2.StyleInfo = resources.GetString("g2.StyleInfo")
        Me.g2.TabIndex = 135
        '
        'pbUpdate
        '
        Me.pbUpdate.BackColor = System.Drawing.Color.Transparent
        Me.pbUpdate.Image = CType(resources.GetObject("pbUpdate.Image"), System.Drawing.Image)
        Me.pbUpdate.Location = New System.Drawing.Point(808, 480)
        Me.pbUpdate.Name = "pbUpdate"
        Me.pbUpdate.Size = New System.Drawing.Size(92, 44)
        Me.pbUpdate.TabIndex = 150
        Me.pbUpdate.TabStop = False
        '
        'pbSave
        '
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.Location = New System.Drawing.Point(815, 344)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(76, 32)
        Me.pbSave.TabIndex = 136
        Me.pbSave.TabStop = False
        '
        'pbMonitor
        '
        Me.pbMonitor.BackColor = System.Drawing.Color.Transparent
        Me.pbMonitor.Image = CType(resources.GetObject("pbMonitor.Image"), System.Drawing.Image)
        Me.pbMonitor.Location = New System.Drawing.Point(808, 432)
        Me.pbMonitor.Name = "pbMonitor"
        Me.pbMonitor.Size = New System.Drawing.Size(92, 44)
        Me.pbMonitor.TabIndex = 149
        Me.pbMonitor.TabStop = False
        '
        'cboProtocol
        '
        Me.cboProtocol.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboProtocol.Items.AddRange(New Object() {"NONE", "SSL 3.0", "TLS 1.0", "TLS 1.1", "TLS 1.2"})
        Me.cboProtocol.Location = New System.Drawing.Point(354, 33)
        Me.cboProtocol.Name = "cboProtocol"
        Me.cboProtocol.Size = New System.Drawing.Size(70, 22)
        Me.cboProtocol.TabIndex = 134
        '
        'rbSerial
        '
        Me.rbSerial.AutoSize = True
        Me.rbSerial.Location = New System.Drawing.Point(29, 76)
        Me.rbSerial.Name = "rbSerial"
        Me.rbSerial.Size = New System.Drawing.Size(14, 13)
        Me.rbSerial.TabIndex = 135
        Me.rbSerial.TabStop = True
        Me.rbSerial.UseVisualStyleBackColor = True
        '
        'rbIP
        '
        Me.rbIP.AutoSize = True
        Me.rbIP.Location = New System.Drawing.Point(29, 37)
        Me.rbIP.Name = "rbIP"
        Me.rbIP.Size = New System.Drawing.Size(14, 13)
        Me.rbIP.TabIndex = 129
        Me.rbIP.TabStop = True
        Me.rbIP.UseVisualStyleBackColor = True
        '
        'lblIPPort
        '
        Me.lblIPPort.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIPPort.Location = New System.Drawing.Point(249, 11)
        Me.lblIPPort.Name = "lblIPPort"
        Me.lblIPPort.Size = New System.Drawing.Size(100, 18)
        Me.lblIPPort.TabIndex = 132
        Me.lblIPPort.Text = "Port"
        Me.lblIPPort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIPAddress
        '
        Me.lblIPAddress.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIPAddress.Location = New System.Drawing.Point(58, 11)
        Me.lblIPAddress.Name = "lblIPAddress"
        Me.lblIPAddress.Size = New System.Drawing.Size(100, 18)
        Me.lblIPAddress.TabIndex = 130
        Me.lblIPAddress.Text = "IP Address"
        Me.lblIPAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIPPort
        '
        Me.txtIPPort.Location = New System.Drawing.Point(252, 32)
        Me.txtIPPort.Name = "txtIPPort"
        Me.txtIPPort.Size = New System.Drawing.Size(93, 23)
        Me.txtIPPort.TabIndex = 133
        '
        'txtIPAddress
        '
        Me.txtIPAddress.Location = New System.Drawing.Point(58, 32)
        Me.txtIPAddress.Name = "txtIPAddress"
        Me.txtIPAddress.Size = New System.Drawing.Size(185, 23)
        Me.txtIPAddress.TabIndex = 131
        '
        'frmSetIntAccR
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetIntAccR"
        Me.Text = "frmSetIntAccR"
        Me.GroupBox1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        CType(Me.g1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.g5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.g4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.g3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.g2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
