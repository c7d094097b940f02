<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetIntAccPBX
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetIntAccPBX))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbSerial = New System.Windows.Forms.RadioButton()
        Me.rbIP = New System.Windows.Forms.RadioButton()
        Me.lblIPPort = New System.Windows.Forms.Label()
        Me.lblIPAddress = New System.Windows.Forms.Label()
        Me.txtIPPort = New System.Windows.Forms.TextBox()
        Me.txtIPAddress = New System.Windows.Forms.TextBox()
        Me.cboHandShake = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.chkDTREnable = New System.Windows.Forms.CheckBox()
        Me.chkRTSEnable = New System.Windows.Forms.CheckBox()
        Me.cboPort = New System.Windows.Forms.ComboBox()
        Me.lblPacket = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cb2 = New System.Windows.Forms.CheckBox()
        Me.cb1 = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtRestrict = New System.Windows.Forms.TextBox()
        Me.txtDND = New System.Windows.Forms.TextBox()
        Me.cmdMove = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtRestrictExt = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDNDExt = New System.Windows.Forms.TextBox()
        Me.cmdRestrict = New System.Windows.Forms.Button()
        Me.cmdDND = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtMaidExt = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtMessageExt = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNameAddExt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtWakupExt = New System.Windows.Forms.TextBox()
        Me.txtMaidStatus = New System.Windows.Forms.TextBox()
        Me.cmdMaid = New System.Windows.Forms.Button()
        Me.txtMessageStatus = New System.Windows.Forms.TextBox()
        Me.cmdMessage = New System.Windows.Forms.Button()
        Me.txtWakupTime = New System.Windows.Forms.TextBox()
        Me.cmdWake = New System.Windows.Forms.Button()
        Me.pbUpdate = New System.Windows.Forms.PictureBox()
        Me.pbMonitor = New System.Windows.Forms.PictureBox()
        Me.txtNameAdd = New System.Windows.Forms.TextBox()
        Me.txtOUT = New System.Windows.Forms.TextBox()
        Me.txtIN = New System.Windows.Forms.TextBox()
        Me.cmdNameAdd = New System.Windows.Forms.Button()
        Me.cmdCheckOut = New System.Windows.Forms.Button()
        Me.pbSave = New System.Windows.Forms.PictureBox()
        Me.pbDel = New System.Windows.Forms.PictureBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lstAccType = New System.Windows.Forms.CheckedListBox()
        Me.cmdCheckIn = New System.Windows.Forms.Button()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cboParity = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.cboStop = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cboData = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cboBaud = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboProtocol = New System.Windows.Forms.ComboBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.pbUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboProtocol)
        Me.GroupBox1.Controls.Add(Me.rbSerial)
        Me.GroupBox1.Controls.Add(Me.rbIP)
        Me.GroupBox1.Controls.Add(Me.lblIPPort)
        Me.GroupBox1.Controls.Add(Me.lblIPAddress)
        Me.GroupBox1.Controls.Add(Me.txtIPPort)
        Me.GroupBox1.Controls.Add(Me.txtIPAddress)
        Me.GroupBox1.Controls.Add(Me.cboHandShake)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.chkDTREnable)
        Me.GroupBox1.Controls.Add(Me.chkRTSEnable)
        Me.GroupBox1.Controls.Add(Me.cboPort)
        Me.GroupBox1.Controls.Add(Me.lblPacket)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.cboParity)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.cboStop)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.cboData)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.cboBaud)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(919, 595)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "PBX"
        '
        'rbSerial
        '
        Me.rbSerial.AutoSize = True
        Me.rbSerial.Location = New System.Drawing.Point(16, 93)
        Me.rbSerial.Name = "rbSerial"
        Me.rbSerial.Size = New System.Drawing.Size(14, 13)
        Me.rbSerial.TabIndex = 10
        Me.rbSerial.TabStop = True
        Me.rbSerial.UseVisualStyleBackColor = True
        '
        'rbIP
        '
        Me.rbIP.AutoSize = True
        Me.rbIP.Location = New System.Drawing.Point(16, 50)
        Me.rbIP.Name = "rbIP"
        Me.rbIP.Size = New System.Drawing.Size(14, 13)
        Me.rbIP.TabIndex = 1
        Me.rbIP.TabStop = True
        Me.rbIP.UseVisualStyleBackColor = True
        '
        'lblIPPort
        '
        Me.lblIPPort.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIPPort.Location = New System.Drawing.Point(283, 24)
        Me.lblIPPort.Name = "lblIPPort"
        Me.lblIPPort.Size = New System.Drawing.Size(100, 18)
        Me.lblIPPort.TabIndex = 4
        Me.lblIPPort.Text = "Port"
        Me.lblIPPort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIPAddress
        '
        Me.lblIPAddress.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIPAddress.Location = New System.Drawing.Point(45, 24)
        Me.lblIPAddress.Name = "lblIPAddress"
        Me.lblIPAddress.Size = New System.Drawing.Size(100, 18)
        Me.lblIPAddress.TabIndex = 2
        Me.lblIPAddress.Text = "IP Address"
        Me.lblIPAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIPPort
        '
        Me.txtIPPort.Location = New System.Drawing.Point(286, 45)
        Me.txtIPPort.Name = "txtIPPort"
        Me.txtIPPort.Size = New System.Drawing.Size(98, 23)
        Me.txtIPPort.TabIndex = 5
        '
        'txtIPAddress
        '
        Me.txtIPAddress.Location = New System.Drawing.Point(45, 45)
        Me.txtIPAddress.Name = "txtIPAddress"
        Me.txtIPAddress.Size = New System.Drawing.Size(223, 23)
        Me.txtIPAddress.TabIndex = 3
        '
        'cboHandShake
        '
        Me.cboHandShake.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboHandShake.FormattingEnabled = True
        Me.cboHandShake.Items.AddRange(New Object() {"None", "XOnXOff", "RTS", "RTS/XOnXOff"})
        Me.cboHandShake.Location = New System.Drawing.Point(782, 94)
        Me.cboHandShake.Name = "cboHandShake"
        Me.cboHandShake.Size = New System.Drawing.Size(120, 24)
        Me.cboHandShake.TabIndex = 24
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(782, 70)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(120, 20)
        Me.Label14.TabIndex = 23
        Me.Label14.Text = "HandShake"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDTREnable
        '
        Me.chkDTREnable.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDTREnable.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDTREnable.Location = New System.Drawing.Point(646, 71)
        Me.chkDTREnable.Name = "chkDTREnable"
        Me.chkDTREnable.Size = New System.Drawing.Size(120, 20)
        Me.chkDTREnable.TabIndex = 21
        Me.chkDTREnable.Text = "DTR Enable"
        Me.chkDTREnable.UseVisualStyleBackColor = True
        '
        'chkRTSEnable
        '
        Me.chkRTSEnable.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRTSEnable.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRTSEnable.Location = New System.Drawing.Point(646, 94)
        Me.chkRTSEnable.Name = "chkRTSEnable"
        Me.chkRTSEnable.Size = New System.Drawing.Size(120, 20)
        Me.chkRTSEnable.TabIndex = 22
        Me.chkRTSEnable.Text = "RTS Enable"
        Me.chkRTSEnable.UseVisualStyleBackColor = True
        '
        'cboPort
        '
        Me.cboPort.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPort.Items.AddRange(New Object() {"110", "300", "600", "1200", "2400", "4800", "9600", "14400", "19200", "28800", "38400", "56000", "57600", "115200", "128000", "256000"})
        Me.cboPort.Location = New System.Drawing.Point(45, 89)
        Me.cboPort.Name = "cboPort"
        Me.cboPort.Size = New System.Drawing.Size(100, 22)
        Me.cboPort.TabIndex = 12
        '
        'lblPacket
        '
        Me.lblPacket.BackColor = System.Drawing.Color.White
        Me.lblPacket.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPacket.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPacket.Location = New System.Drawing.Point(83, 565)
        Me.lblPacket.Name = "lblPacket"
        Me.lblPacket.Size = New System.Drawing.Size(748, 18)
        Me.lblPacket.TabIndex = 75
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtRestrict)
        Me.GroupBox2.Controls.Add(Me.txtDND)
        Me.GroupBox2.Controls.Add(Me.cmdMove)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtRestrictExt)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtDNDExt)
        Me.GroupBox2.Controls.Add(Me.cmdRestrict)
        Me.GroupBox2.Controls.Add(Me.cmdDND)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtMaidExt)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtMessageExt)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtNameAddExt)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtWakupExt)
        Me.GroupBox2.Controls.Add(Me.txtMaidStatus)
        Me.GroupBox2.Controls.Add(Me.cmdMaid)
        Me.GroupBox2.Controls.Add(Me.txtMessageStatus)
        Me.GroupBox2.Controls.Add(Me.cmdMessage)
        Me.GroupBox2.Controls.Add(Me.txtWakupTime)
        Me.GroupBox2.Controls.Add(Me.cmdWake)
        Me.GroupBox2.Controls.Add(Me.pbUpdate)
        Me.GroupBox2.Controls.Add(Me.pbMonitor)
        Me.GroupBox2.Controls.Add(Me.txtNameAdd)
        Me.GroupBox2.Controls.Add(Me.txtOUT)
        Me.GroupBox2.Controls.Add(Me.txtIN)
        Me.GroupBox2.Controls.Add(Me.cmdNameAdd)
        Me.GroupBox2.Controls.Add(Me.cmdCheckOut)
        Me.GroupBox2.Controls.Add(Me.pbSave)
        Me.GroupBox2.Controls.Add(Me.pbDel)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.cmdCheckIn)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 124)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(901, 406)
        Me.GroupBox2.TabIndex = 100
        Me.GroupBox2.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cb2)
        Me.GroupBox3.Controls.Add(Me.cb1)
        Me.GroupBox3.Location = New System.Drawing.Point(304, 22)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(364, 100)
        Me.GroupBox3.TabIndex = 300
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Front Desk Setup"
        '
        'cb2
        '
        Me.cb2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb2.Location = New System.Drawing.Point(16, 55)
        Me.cb2.Name = "cb2"
        Me.cb2.Size = New System.Drawing.Size(342, 24)
        Me.cb2.TabIndex = 1
        Me.cb2.Text = "Restrict Cash Paying Customers"
        '
        'cb1
        '
        Me.cb1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb1.Location = New System.Drawing.Point(16, 30)
        Me.cb1.Name = "cb1"
        Me.cb1.Size = New System.Drawing.Size(342, 26)
        Me.cb1.TabIndex = 0
        Me.cb1.Text = "Allow Wakeup Call on Checkin"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(356, 363)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(112, 24)
        Me.Label11.TabIndex = 184
        Me.Label11.Text = "(status)"
        Me.Label11.Visible = False
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(356, 339)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 24)
        Me.Label13.TabIndex = 183
        Me.Label13.Text = "(status)"
        Me.Label13.Visible = False
        '
        'txtRestrict
        '
        Me.txtRestrict.Location = New System.Drawing.Point(140, 363)
        Me.txtRestrict.Name = "txtRestrict"
        Me.txtRestrict.Size = New System.Drawing.Size(216, 23)
        Me.txtRestrict.TabIndex = 26
        Me.txtRestrict.Visible = False
        '
        'txtDND
        '
        Me.txtDND.Location = New System.Drawing.Point(140, 339)
        Me.txtDND.Name = "txtDND"
        Me.txtDND.Size = New System.Drawing.Size(216, 23)
        Me.txtDND.TabIndex = 24
        Me.txtDND.Visible = False
        '
        'cmdMove
        '
        Me.cmdMove.Location = New System.Drawing.Point(236, 207)
        Me.cmdMove.Name = "cmdMove"
        Me.cmdMove.Size = New System.Drawing.Size(112, 23)
        Me.cmdMove.TabIndex = 105
        Me.cmdMove.Text = "Move"
        Me.cmdMove.Visible = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(564, 363)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(104, 24)
        Me.Label10.TabIndex = 179
        Me.Label10.Text = "(extension)"
        Me.Label10.Visible = False
        '
        'txtRestrictExt
        '
        Me.txtRestrictExt.Location = New System.Drawing.Point(468, 363)
        Me.txtRestrictExt.Name = "txtRestrictExt"
        Me.txtRestrictExt.Size = New System.Drawing.Size(88, 23)
        Me.txtRestrictExt.TabIndex = 27
        Me.txtRestrictExt.Visible = False
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(564, 339)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(104, 24)
        Me.Label12.TabIndex = 177
        Me.Label12.Text = "(extension)"
        Me.Label12.Visible = False
        '
        'txtDNDExt
        '
        Me.txtDNDExt.Location = New System.Drawing.Point(468, 339)
        Me.txtDNDExt.Name = "txtDNDExt"
        Me.txtDNDExt.Size = New System.Drawing.Size(88, 23)
        Me.txtDNDExt.TabIndex = 25
        Me.txtDNDExt.Visible = False
        '
        'cmdRestrict
        '
        Me.cmdRestrict.Location = New System.Drawing.Point(20, 363)
        Me.cmdRestrict.Name = "cmdRestrict"
        Me.cmdRestrict.Size = New System.Drawing.Size(112, 23)
        Me.cmdRestrict.TabIndex = 13
        Me.cmdRestrict.Text = "Restriction"
        Me.cmdRestrict.Visible = False
        '
        'cmdDND
        '
        Me.cmdDND.Location = New System.Drawing.Point(20, 339)
        Me.cmdDND.Name = "cmdDND"
        Me.cmdDND.Size = New System.Drawing.Size(112, 23)
        Me.cmdDND.TabIndex = 12
        Me.cmdDND.Text = "DND"
        Me.cmdDND.Visible = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(564, 315)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 24)
        Me.Label8.TabIndex = 168
        Me.Label8.Text = "(extension)"
        Me.Label8.Visible = False
        '
        'txtMaidExt
        '
        Me.txtMaidExt.Location = New System.Drawing.Point(468, 315)
        Me.txtMaidExt.Name = "txtMaidExt"
        Me.txtMaidExt.Size = New System.Drawing.Size(88, 23)
        Me.txtMaidExt.TabIndex = 23
        Me.txtMaidExt.Visible = False
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(356, 315)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(112, 24)
        Me.Label9.TabIndex = 166
        Me.Label9.Text = "(maid status)"
        Me.Label9.Visible = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(564, 291)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 24)
        Me.Label7.TabIndex = 165
        Me.Label7.Text = "(extension)"
        Me.Label7.Visible = False
        '
        'txtMessageExt
        '
        Me.txtMessageExt.Location = New System.Drawing.Point(468, 291)
        Me.txtMessageExt.Name = "txtMessageExt"
        Me.txtMessageExt.Size = New System.Drawing.Size(88, 23)
        Me.txtMessageExt.TabIndex = 21
        Me.txtMessageExt.Visible = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(356, 291)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(112, 24)
        Me.Label6.TabIndex = 163
        Me.Label6.Text = "(lamp status)"
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(564, 243)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 24)
        Me.Label5.TabIndex = 110
        Me.Label5.Text = "(extension)"
        Me.Label5.Visible = False
        '
        'txtNameAddExt
        '
        Me.txtNameAddExt.Location = New System.Drawing.Point(468, 243)
        Me.txtNameAddExt.Name = "txtNameAddExt"
        Me.txtNameAddExt.Size = New System.Drawing.Size(88, 23)
        Me.txtNameAddExt.TabIndex = 109
        Me.txtNameAddExt.Visible = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(356, 243)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 24)
        Me.Label4.TabIndex = 108
        Me.Label4.Text = "(name)"
        Me.Label4.Visible = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(564, 267)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 24)
        Me.Label3.TabIndex = 115
        Me.Label3.Text = "(extension)"
        Me.Label3.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(356, 267)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 24)
        Me.Label1.TabIndex = 113
        Me.Label1.Text = "(time)"
        Me.Label1.Visible = False
        '
        'txtWakupExt
        '
        Me.txtWakupExt.Location = New System.Drawing.Point(468, 267)
        Me.txtWakupExt.Name = "txtWakupExt"
        Me.txtWakupExt.Size = New System.Drawing.Size(88, 23)
        Me.txtWakupExt.TabIndex = 114
        Me.txtWakupExt.Visible = False
        '
        'txtMaidStatus
        '
        Me.txtMaidStatus.Location = New System.Drawing.Point(140, 315)
        Me.txtMaidStatus.Name = "txtMaidStatus"
        Me.txtMaidStatus.Size = New System.Drawing.Size(216, 23)
        Me.txtMaidStatus.TabIndex = 22
        Me.txtMaidStatus.Visible = False
        '
        'cmdMaid
        '
        Me.cmdMaid.Location = New System.Drawing.Point(20, 315)
        Me.cmdMaid.Name = "cmdMaid"
        Me.cmdMaid.Size = New System.Drawing.Size(112, 23)
        Me.cmdMaid.TabIndex = 11
        Me.cmdMaid.Text = "Maid Status"
        Me.cmdMaid.Visible = False
        '
        'txtMessageStatus
        '
        Me.txtMessageStatus.Location = New System.Drawing.Point(140, 291)
        Me.txtMessageStatus.Name = "txtMessageStatus"
        Me.txtMessageStatus.Size = New System.Drawing.Size(216, 23)
        Me.txtMessageStatus.TabIndex = 20
        Me.txtMessageStatus.Visible = False
        '
        'cmdMessage
        '
        Me.cmdMessage.Location = New System.Drawing.Point(20, 291)
        Me.cmdMessage.Name = "cmdMessage"
        Me.cmdMessage.Size = New System.Drawing.Size(112, 23)
        Me.cmdMessage.TabIndex = 10
        Me.cmdMessage.Text = "Message"
        Me.cmdMessage.Visible = False
        '
        'txtWakupTime
        '
        Me.txtWakupTime.Location = New System.Drawing.Point(140, 267)
        Me.txtWakupTime.Name = "txtWakupTime"
        Me.txtWakupTime.Size = New System.Drawing.Size(216, 23)
        Me.txtWakupTime.TabIndex = 112
        Me.txtWakupTime.Visible = False
        '
        'cmdWake
        '
        Me.cmdWake.Location = New System.Drawing.Point(20, 267)
        Me.cmdWake.Name = "cmdWake"
        Me.cmdWake.Size = New System.Drawing.Size(112, 23)
        Me.cmdWake.TabIndex = 111
        Me.cmdWake.Text = "Wakeup Call"
        Me.cmdWake.Visible = False
        '
        'pbUpdate
        '
        Me.pbUpdate.BackColor = System.Drawing.Color.Transparent
        Me.pbUpdate.Image = CType(resources.GetObject("pbUpdate.Image"), System.Drawing.Image)
        Me.pbUpdate.Location = New System.Drawing.Point(731, 302)
        Me.pbUpdate.Name = "pbUpdate"
        Me.pbUpdate.Size = New System.Drawing.Size(92, 44)
        Me.pbUpdate.TabIndex = 150
        Me.pbUpdate.TabStop = False
        '
        'pbMonitor
        '
        Me.pbMonitor.BackColor = System.Drawing.Color.Transparent
        Me.pbMonitor.Image = CType(resources.GetObject("pbMonitor.Image"), System.Drawing.Image)
        Me.pbMonitor.Location = New System.Drawing.Point(731, 254)
        Me.pbMonitor.Name = "pbMonitor"
        Me.pbMonitor.Size = New System.Drawing.Size(92, 44)
        Me.pbMonitor.TabIndex = 149
        Me.pbMonitor.TabStop = False
        '
        'txtNameAdd
        '
        Me.txtNameAdd.Location = New System.Drawing.Point(140, 243)
        Me.txtNameAdd.Name = "txtNameAdd"
        Me.txtNameAdd.Size = New System.Drawing.Size(216, 23)
        Me.txtNameAdd.TabIndex = 107
        Me.txtNameAdd.Visible = False
        '
        'txtOUT
        '
        Me.txtOUT.Location = New System.Drawing.Point(140, 219)
        Me.txtOUT.Name = "txtOUT"
        Me.txtOUT.Size = New System.Drawing.Size(88, 23)
        Me.txtOUT.TabIndex = 104
        Me.txtOUT.Visible = False
        '
        'txtIN
        '
        Me.txtIN.Location = New System.Drawing.Point(140, 195)
        Me.txtIN.Name = "txtIN"
        Me.txtIN.Size = New System.Drawing.Size(88, 23)
        Me.txtIN.TabIndex = 102
        Me.txtIN.Visible = False
        '
        'cmdNameAdd
        '
        Me.cmdNameAdd.Location = New System.Drawing.Point(20, 243)
        Me.cmdNameAdd.Name = "cmdNameAdd"
        Me.cmdNameAdd.Size = New System.Drawing.Size(112, 23)
        Me.cmdNameAdd.TabIndex = 106
        Me.cmdNameAdd.Text = "Name Add"
        Me.cmdNameAdd.Visible = False
        '
        'cmdCheckOut
        '
        Me.cmdCheckOut.Location = New System.Drawing.Point(20, 219)
        Me.cmdCheckOut.Name = "cmdCheckOut"
        Me.cmdCheckOut.Size = New System.Drawing.Size(112, 23)
        Me.cmdCheckOut.TabIndex = 103
        Me.cmdCheckOut.Text = "Check Out"
        Me.cmdCheckOut.Visible = False
        '
        'pbSave
        '
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.Location = New System.Drawing.Point(735, 166)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(76, 32)
        Me.pbSave.TabIndex = 136
        Me.pbSave.TabStop = False
        '
        'pbDel
        '
        Me.pbDel.Image = CType(resources.GetObject("pbDel.Image"), System.Drawing.Image)
        Me.pbDel.Location = New System.Drawing.Point(735, 130)
        Me.pbDel.Name = "pbDel"
        Me.pbDel.Size = New System.Drawing.Size(76, 32)
        Me.pbDel.TabIndex = 135
        Me.pbDel.TabStop = False
        Me.pbDel.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lstAccType)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(8, 22)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(288, 167)
        Me.GroupBox4.TabIndex = 200
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Format"
        '
        'lstAccType
        '
        Me.lstAccType.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstAccType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstAccType.Location = New System.Drawing.Point(12, 28)
        Me.lstAccType.Name = "lstAccType"
        Me.lstAccType.Size = New System.Drawing.Size(260, 123)
        Me.lstAccType.TabIndex = 12
        '
        'cmdCheckIn
        '
        Me.cmdCheckIn.Location = New System.Drawing.Point(20, 195)
        Me.cmdCheckIn.Name = "cmdCheckIn"
        Me.cmdCheckIn.Size = New System.Drawing.Size(112, 23)
        Me.cmdCheckIn.TabIndex = 101
        Me.cmdCheckIn.Text = "Check In"
        Me.cmdCheckIn.Visible = False
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(83, 533)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(748, 18)
        Me.Label31.TabIndex = 70
        Me.Label31.Text = "         1         2         3         4         5         6         7         8         9        " & _
            " 10"
        '
        'cboParity
        '
        Me.cboParity.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboParity.Items.AddRange(New Object() {"Even", "Mark", "None", "Odd", "Space"})
        Me.cboParity.Location = New System.Drawing.Point(284, 89)
        Me.cboParity.Name = "cboParity"
        Me.cboParity.Size = New System.Drawing.Size(100, 22)
        Me.cboParity.TabIndex = 16
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(283, 71)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(100, 18)
        Me.Label30.TabIndex = 15
        Me.Label30.Text = "Parity"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboStop
        '
        Me.cboStop.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStop.Items.AddRange(New Object() {"1", "1.5", "2"})
        Me.cboStop.Location = New System.Drawing.Point(530, 89)
        Me.cboStop.Name = "cboStop"
        Me.cboStop.Size = New System.Drawing.Size(100, 22)
        Me.cboStop.TabIndex = 20
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(529, 71)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(100, 18)
        Me.Label29.TabIndex = 29
        Me.Label29.Text = "Stop bit"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboData
        '
        Me.cboData.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboData.Items.AddRange(New Object() {"4", "5", "6", "7", "8"})
        Me.cboData.Location = New System.Drawing.Point(407, 89)
        Me.cboData.Name = "cboData"
        Me.cboData.Size = New System.Drawing.Size(100, 22)
        Me.cboData.TabIndex = 28
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(406, 71)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(100, 18)
        Me.Label28.TabIndex = 27
        Me.Label28.Text = "Data bit"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboBaud
        '
        Me.cboBaud.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBaud.Items.AddRange(New Object() {"110", "300", "600", "1200", "2400", "4800", "9600", "14400", "19200", "28800", "38400", "56000", "57600", "115200", "128000", "256000"})
        Me.cboBaud.Location = New System.Drawing.Point(168, 89)
        Me.cboBaud.Name = "cboBaud"
        Me.cboBaud.Size = New System.Drawing.Size(100, 22)
        Me.cboBaud.TabIndex = 14
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(167, 71)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(100, 18)
        Me.Label27.TabIndex = 13
        Me.Label27.Text = "Baud rate"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(83, 549)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(748, 18)
        Me.Label26.TabIndex = 58
        Me.Label26.Text = "1234567890123456789012345678901234567890123456789012345678901234567890123456789012" & _
            "345678901234567890"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(44, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 18)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "COM Port"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboProtocol
        '
        Me.cboProtocol.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboProtocol.Items.AddRange(New Object() {"NONE", "SSL 3.0", "TLS 1.0", "TLS 1.1", "TLS 1.2"})
        Me.cboProtocol.Location = New System.Drawing.Point(406, 46)
        Me.cboProtocol.Name = "cboProtocol"
        Me.cboProtocol.Size = New System.Drawing.Size(100, 22)
        Me.cboProtocol.TabIndex = 7
        '
        'frmSetIntAccPBX
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(928, 610)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetIntAccPBX"
        Me.Text = "frmSetIntAccPBX"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.pbUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboPort As System.Windows.Forms.ComboBox
    Friend WithEvents lblPacket As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents pbUpdate As System.Windows.Forms.PictureBox
    Friend WithEvents pbMonitor As System.Windows.Forms.PictureBox
    Friend WithEvents txtOUT As System.Windows.Forms.TextBox
    Friend WithEvents txtIN As System.Windows.Forms.TextBox
    Friend WithEvents cmdCheckOut As System.Windows.Forms.Button
    Friend WithEvents pbSave As System.Windows.Forms.PictureBox
    Friend WithEvents pbDel As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lstAccType As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdCheckIn As System.Windows.Forms.Button
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents cboParity As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cboStop As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cboData As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cboBaud As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNameAdd As System.Windows.Forms.TextBox
    Friend WithEvents cmdNameAdd As System.Windows.Forms.Button
    Friend WithEvents cmdWake As System.Windows.Forms.Button
    Friend WithEvents cmdMessage As System.Windows.Forms.Button
    Friend WithEvents cmdMaid As System.Windows.Forms.Button
    Friend WithEvents txtMaidStatus As System.Windows.Forms.TextBox
    Friend WithEvents txtMessageStatus As System.Windows.Forms.TextBox
    Friend WithEvents txtWakupTime As System.Windows.Forms.TextBox
    Friend WithEvents txtWakupExt As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNameAddExt As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtMessageExt As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtMaidExt As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmdRestrict As System.Windows.Forms.Button
    Friend WithEvents cmdDND As System.Windows.Forms.Button
    Friend WithEvents cmdMove As System.Windows.Forms.Button
    Friend WithEvents txtRestrictExt As System.Windows.Forms.TextBox
    Friend WithEvents txtDNDExt As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtRestrict As System.Windows.Forms.TextBox
    Friend WithEvents txtDND As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cb1 As System.Windows.Forms.CheckBox
    Friend WithEvents cb2 As System.Windows.Forms.CheckBox
    Friend WithEvents cboHandShake As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents chkDTREnable As System.Windows.Forms.CheckBox
    Friend WithEvents chkRTSEnable As System.Windows.Forms.CheckBox
    Friend WithEvents cboProtocol As System.Windows.Forms.ComboBox
    Friend WithEvents lblIPPort As System.Windows.Forms.Label
    Friend WithEvents lblIPAddress As System.Windows.Forms.Label
    Friend WithEvents txtIPPort As System.Windows.Forms.TextBox
    Friend WithEvents txtIPAddress As System.Windows.Forms.TextBox
    Friend WithEvents rbIP As System.Windows.Forms.RadioButton
    Friend WithEvents rbSerial As System.Windows.Forms.RadioButton
End Class
