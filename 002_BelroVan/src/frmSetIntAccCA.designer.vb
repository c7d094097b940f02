<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetIntAccCA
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetIntAccCA))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboPort = New System.Windows.Forms.ComboBox()
        Me.lblPacket = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pbUpdate = New System.Windows.Forms.PictureBox()
        Me.pbMonitor = New System.Windows.Forms.PictureBox()
        Me.pbSave = New System.Windows.Forms.PictureBox()
        Me.pbDel = New System.Windows.Forms.PictureBox()
        Me.pbAdd = New System.Windows.Forms.PictureBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbNoCharge = New System.Windows.Forms.CheckBox()
        Me.cboLostHouse = New System.Windows.Forms.ComboBox()
        Me.cboAdmHouse = New System.Windows.Forms.ComboBox()
        Me.cboCC = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbo900 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboLosCal = New System.Windows.Forms.ComboBox()
        Me.cboAdmCal = New System.Windows.Forms.ComboBox()
        Me.cboTolFre = New System.Windows.Forms.ComboBox()
        Me.cboLngDis = New System.Windows.Forms.ComboBox()
        Me.cboLoc = New System.Windows.Forms.ComboBox()
        Me.cboInt = New System.Windows.Forms.ComboBox()
        Me.cboDirAss = New System.Windows.Forms.ComboBox()
        Me.lblLosCal = New System.Windows.Forms.Label()
        Me.lblAdmCal = New System.Windows.Forms.Label()
        Me.lblTolFre = New System.Windows.Forms.Label()
        Me.lblLonDis = New System.Windows.Forms.Label()
        Me.lblLoc = New System.Windows.Forms.Label()
        Me.lblInt = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lstAccType = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtResCode = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.g2 = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.g1 = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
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
        Me.cboHandShake = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkDTREnable = New System.Windows.Forms.CheckBox()
        Me.chkRTSEnable = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.pbUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.g2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboHandShake)
        Me.GroupBox1.Controls.Add(Me.Label7)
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
        Me.GroupBox1.Size = New System.Drawing.Size(914, 595)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "CALL ACCOUNTING INTERFACE"
        '
        'cboPort
        '
        Me.cboPort.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPort.Location = New System.Drawing.Point(24, 53)
        Me.cboPort.Name = "cboPort"
        Me.cboPort.Size = New System.Drawing.Size(100, 22)
        Me.cboPort.TabIndex = 0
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
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.GroupBox2.Controls.Add(Me.pbUpdate)
        Me.GroupBox2.Controls.Add(Me.pbMonitor)
        Me.GroupBox2.Controls.Add(Me.pbSave)
        Me.GroupBox2.Controls.Add(Me.pbDel)
        Me.GroupBox2.Controls.Add(Me.pbAdd)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.GroupBox6)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(0, 95)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(914, 428)
        Me.GroupBox2.TabIndex = 60
        Me.GroupBox2.TabStop = False
        '
        'pbUpdate
        '
        Me.pbUpdate.BackColor = System.Drawing.Color.Transparent
        Me.pbUpdate.Image = CType(resources.GetObject("pbUpdate.Image"), System.Drawing.Image)
        Me.pbUpdate.Location = New System.Drawing.Point(796, 368)
        Me.pbUpdate.Name = "pbUpdate"
        Me.pbUpdate.Size = New System.Drawing.Size(92, 44)
        Me.pbUpdate.TabIndex = 150
        Me.pbUpdate.TabStop = False
        '
        'pbMonitor
        '
        Me.pbMonitor.BackColor = System.Drawing.Color.Transparent
        Me.pbMonitor.Image = CType(resources.GetObject("pbMonitor.Image"), System.Drawing.Image)
        Me.pbMonitor.Location = New System.Drawing.Point(796, 320)
        Me.pbMonitor.Name = "pbMonitor"
        Me.pbMonitor.Size = New System.Drawing.Size(92, 44)
        Me.pbMonitor.TabIndex = 149
        Me.pbMonitor.TabStop = False
        '
        'pbSave
        '
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.Location = New System.Drawing.Point(419, 384)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(76, 32)
        Me.pbSave.TabIndex = 127
        Me.pbSave.TabStop = False
        '
        'pbDel
        '
        Me.pbDel.Image = CType(resources.GetObject("pbDel.Image"), System.Drawing.Image)
        Me.pbDel.Location = New System.Drawing.Point(116, 384)
        Me.pbDel.Name = "pbDel"
        Me.pbDel.Size = New System.Drawing.Size(76, 32)
        Me.pbDel.TabIndex = 126
        Me.pbDel.TabStop = False
        '
        'pbAdd
        '
        Me.pbAdd.Image = CType(resources.GetObject("pbAdd.Image"), System.Drawing.Image)
        Me.pbAdd.Location = New System.Drawing.Point(32, 384)
        Me.pbAdd.Name = "pbAdd"
        Me.pbAdd.Size = New System.Drawing.Size(76, 32)
        Me.pbAdd.TabIndex = 125
        Me.pbAdd.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.cbNoCharge)
        Me.GroupBox5.Controls.Add(Me.cboLostHouse)
        Me.GroupBox5.Controls.Add(Me.cboAdmHouse)
        Me.GroupBox5.Controls.Add(Me.cboCC)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.cbo900)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.cboLosCal)
        Me.GroupBox5.Controls.Add(Me.cboAdmCal)
        Me.GroupBox5.Controls.Add(Me.cboTolFre)
        Me.GroupBox5.Controls.Add(Me.cboLngDis)
        Me.GroupBox5.Controls.Add(Me.cboLoc)
        Me.GroupBox5.Controls.Add(Me.cboInt)
        Me.GroupBox5.Controls.Add(Me.cboDirAss)
        Me.GroupBox5.Controls.Add(Me.lblLosCal)
        Me.GroupBox5.Controls.Add(Me.lblAdmCal)
        Me.GroupBox5.Controls.Add(Me.lblTolFre)
        Me.GroupBox5.Controls.Add(Me.lblLonDis)
        Me.GroupBox5.Controls.Add(Me.lblLoc)
        Me.GroupBox5.Controls.Add(Me.lblInt)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(504, 28)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(408, 284)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Posting Codes"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(260, 216)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 17)
        Me.Label4.TabIndex = 141
        Me.Label4.Text = "House Accnt:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(116, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(132, 17)
        Me.Label5.TabIndex = 140
        Me.Label5.Text = "Code:"
        '
        'cbNoCharge
        '
        Me.cbNoCharge.Location = New System.Drawing.Point(96, 28)
        Me.cbNoCharge.Name = "cbNoCharge"
        Me.cbNoCharge.Size = New System.Drawing.Size(200, 20)
        Me.cbNoCharge.TabIndex = 139
        Me.cbNoCharge.Text = "Post ""No Charge"" Calls"
        '
        'cboLostHouse
        '
        Me.cboLostHouse.DropDownWidth = 150
        Me.cboLostHouse.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLostHouse.Location = New System.Drawing.Point(260, 254)
        Me.cboLostHouse.Name = "cboLostHouse"
        Me.cboLostHouse.Size = New System.Drawing.Size(140, 22)
        Me.cboLostHouse.TabIndex = 10
        '
        'cboAdmHouse
        '
        Me.cboAdmHouse.DropDownWidth = 150
        Me.cboAdmHouse.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAdmHouse.Location = New System.Drawing.Point(260, 232)
        Me.cboAdmHouse.Name = "cboAdmHouse"
        Me.cboAdmHouse.Size = New System.Drawing.Size(140, 22)
        Me.cboAdmHouse.TabIndex = 8
        '
        'cboCC
        '
        Me.cboCC.DropDownWidth = 150
        Me.cboCC.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCC.Location = New System.Drawing.Point(116, 100)
        Me.cboCC.Name = "cboCC"
        Me.cboCC.Size = New System.Drawing.Size(140, 22)
        Me.cboCC.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 18)
        Me.Label3.TabIndex = 130
        Me.Label3.Text = "Credit Card"
        '
        'cbo900
        '
        Me.cbo900.DropDownWidth = 150
        Me.cbo900.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbo900.Location = New System.Drawing.Point(116, 210)
        Me.cbo900.Name = "cbo900"
        Me.cbo900.Size = New System.Drawing.Size(140, 22)
        Me.cbo900.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 214)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 18)
        Me.Label1.TabIndex = 128
        Me.Label1.Text = "900/976 Calls"
        '
        'cboLosCal
        '
        Me.cboLosCal.DropDownWidth = 150
        Me.cboLosCal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLosCal.Location = New System.Drawing.Point(116, 254)
        Me.cboLosCal.Name = "cboLosCal"
        Me.cboLosCal.Size = New System.Drawing.Size(140, 22)
        Me.cboLosCal.TabIndex = 9
        '
        'cboAdmCal
        '
        Me.cboAdmCal.DropDownWidth = 150
        Me.cboAdmCal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAdmCal.Location = New System.Drawing.Point(116, 232)
        Me.cboAdmCal.Name = "cboAdmCal"
        Me.cboAdmCal.Size = New System.Drawing.Size(140, 22)
        Me.cboAdmCal.TabIndex = 7
        '
        'cboTolFre
        '
        Me.cboTolFre.DropDownWidth = 150
        Me.cboTolFre.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTolFre.Location = New System.Drawing.Point(116, 166)
        Me.cboTolFre.Name = "cboTolFre"
        Me.cboTolFre.Size = New System.Drawing.Size(140, 22)
        Me.cboTolFre.TabIndex = 4
        '
        'cboLngDis
        '
        Me.cboLngDis.DropDownWidth = 150
        Me.cboLngDis.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLngDis.Location = New System.Drawing.Point(116, 144)
        Me.cboLngDis.Name = "cboLngDis"
        Me.cboLngDis.Size = New System.Drawing.Size(140, 22)
        Me.cboLngDis.TabIndex = 3
        '
        'cboLoc
        '
        Me.cboLoc.DropDownWidth = 150
        Me.cboLoc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLoc.Location = New System.Drawing.Point(116, 122)
        Me.cboLoc.Name = "cboLoc"
        Me.cboLoc.Size = New System.Drawing.Size(140, 22)
        Me.cboLoc.TabIndex = 2
        '
        'cboInt
        '
        Me.cboInt.DropDownWidth = 150
        Me.cboInt.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboInt.Location = New System.Drawing.Point(116, 188)
        Me.cboInt.Name = "cboInt"
        Me.cboInt.Size = New System.Drawing.Size(140, 22)
        Me.cboInt.TabIndex = 5
        '
        'cboDirAss
        '
        Me.cboDirAss.DropDownWidth = 150
        Me.cboDirAss.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDirAss.Location = New System.Drawing.Point(116, 78)
        Me.cboDirAss.Name = "cboDirAss"
        Me.cboDirAss.Size = New System.Drawing.Size(140, 22)
        Me.cboDirAss.TabIndex = 0
        '
        'lblLosCal
        '
        Me.lblLosCal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLosCal.Location = New System.Drawing.Point(8, 258)
        Me.lblLosCal.Name = "lblLosCal"
        Me.lblLosCal.Size = New System.Drawing.Size(104, 18)
        Me.lblLosCal.TabIndex = 126
        Me.lblLosCal.Text = "Lost calls"
        '
        'lblAdmCal
        '
        Me.lblAdmCal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdmCal.Location = New System.Drawing.Point(8, 236)
        Me.lblAdmCal.Name = "lblAdmCal"
        Me.lblAdmCal.Size = New System.Drawing.Size(104, 18)
        Me.lblAdmCal.TabIndex = 125
        Me.lblAdmCal.Text = "Admin calls"
        '
        'lblTolFre
        '
        Me.lblTolFre.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTolFre.Location = New System.Drawing.Point(8, 170)
        Me.lblTolFre.Name = "lblTolFre"
        Me.lblTolFre.Size = New System.Drawing.Size(104, 18)
        Me.lblTolFre.TabIndex = 124
        Me.lblTolFre.Text = "Toll Free"
        '
        'lblLonDis
        '
        Me.lblLonDis.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLonDis.Location = New System.Drawing.Point(8, 148)
        Me.lblLonDis.Name = "lblLonDis"
        Me.lblLonDis.Size = New System.Drawing.Size(104, 18)
        Me.lblLonDis.TabIndex = 123
        Me.lblLonDis.Text = "Long Distance"
        '
        'lblLoc
        '
        Me.lblLoc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoc.Location = New System.Drawing.Point(8, 126)
        Me.lblLoc.Name = "lblLoc"
        Me.lblLoc.Size = New System.Drawing.Size(104, 18)
        Me.lblLoc.TabIndex = 122
        Me.lblLoc.Text = "Local"
        '
        'lblInt
        '
        Me.lblInt.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInt.Location = New System.Drawing.Point(8, 192)
        Me.lblInt.Name = "lblInt"
        Me.lblInt.Size = New System.Drawing.Size(104, 18)
        Me.lblInt.TabIndex = 121
        Me.lblInt.Text = "International"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 82)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 18)
        Me.Label6.TabIndex = 120
        Me.Label6.Text = "Dir. Assistance"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lstAccType)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(4, 172)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(208, 200)
        Me.GroupBox4.TabIndex = 123
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Format"
        '
        'lstAccType
        '
        Me.lstAccType.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.lstAccType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstAccType.Location = New System.Drawing.Point(12, 28)
        Me.lstAccType.Name = "lstAccType"
        Me.lstAccType.Size = New System.Drawing.Size(184, 157)
        Me.lstAccType.TabIndex = 6
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtResCode)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(4, 28)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(208, 136)
        Me.GroupBox3.TabIndex = 122
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Response Code"
        '
        'txtResCode
        '
        Me.txtResCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResCode.Location = New System.Drawing.Point(47, 57)
        Me.txtResCode.Name = "txtResCode"
        Me.txtResCode.Size = New System.Drawing.Size(114, 22)
        Me.txtResCode.TabIndex = 0
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.g2)
        Me.GroupBox6.Controls.Add(Me.g1)
        Me.GroupBox6.Location = New System.Drawing.Point(216, 28)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(284, 344)
        Me.GroupBox6.TabIndex = 151
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Codes"
        '
        'g2
        '
        Me.g2.BackColorAlternate = System.Drawing.Color.WhiteSmoke
        Me.g2.BackColorBkg = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.g2.BackColorSel = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.g2.Cols = 3
        Me.g2.ColumnInfo = "3,1,0,0,0,85,Columns:"
        Me.g2.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.g2.FixedRows = 2
        Me.g2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.g2.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.g2.Location = New System.Drawing.Point(13, 152)
        Me.g2.Name = "g2"
        Me.g2.NodeClosedPicture = Nothing
        Me.g2.NodeOpenPicture = Nothing
        Me.g2.OutlineCol = -1
        Me.g2.Rows = 9
        Me.g2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.g2.SheetBorder = System.Drawing.SystemColors.ControlText
        Me.g2.Size = New System.Drawing.Size(259, 156)
        Me.g2.StyleInfo = resources.GetString("g2.StyleInfo")
        Me.g2.TabIndex = 1
        Me.g2.TreeColor = System.Drawing.Color.DarkGray
        '
        'g1
        '
        Me.g1.BackColorAlternate = System.Drawing.Color.WhiteSmoke
        Me.g1.BackColorBkg = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.g1.BackColorSel = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.g1.Cols = 2
        Me.g1.ColumnInfo = "2,0,0,0,0,85,Columns:"
        Me.g1.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.g1.FixedCols = 0
        Me.g1.FixedRows = 2
        Me.g1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.g1.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.g1.Location = New System.Drawing.Point(55, 32)
        Me.g1.Name = "g1"
        Me.g1.NodeClosedPicture = Nothing
        Me.g1.NodeOpenPicture = Nothing
        Me.g1.OutlineCol = -1
        Me.g1.Rows = 6
        Me.g1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.g1.SheetBorder = System.Drawing.SystemColors.ControlText
        Me.g1.Size = New System.Drawing.Size(174, 104)
        Me.g1.StyleInfo = resources.GetString("g1.StyleInfo")
        Me.g1.TabIndex = 0
        Me.g1.TreeColor = System.Drawing.Color.DarkGray
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(83, 533)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(748, 18)
        Me.Label31.TabIndex = 70
        Me.Label31.Text = "         1         2         3         4         5         6         7         8         9        10"
        '
        'cboParity
        '
        Me.cboParity.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboParity.Items.AddRange(New Object() {"Even", "Mark", "None", "Odd", "Space"})
        Me.cboParity.Location = New System.Drawing.Point(248, 53)
        Me.cboParity.Name = "cboParity"
        Me.cboParity.Size = New System.Drawing.Size(100, 22)
        Me.cboParity.TabIndex = 2
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(247, 35)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(100, 18)
        Me.Label30.TabIndex = 68
        Me.Label30.Text = "Parity"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboStop
        '
        Me.cboStop.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStop.Items.AddRange(New Object() {"1", "1.5", "2"})
        Me.cboStop.Location = New System.Drawing.Point(472, 53)
        Me.cboStop.Name = "cboStop"
        Me.cboStop.Size = New System.Drawing.Size(100, 22)
        Me.cboStop.TabIndex = 4
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(471, 35)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(100, 18)
        Me.Label29.TabIndex = 66
        Me.Label29.Text = "Stop bit"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboData
        '
        Me.cboData.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboData.Items.AddRange(New Object() {"4", "5", "6", "7", "8"})
        Me.cboData.Location = New System.Drawing.Point(360, 53)
        Me.cboData.Name = "cboData"
        Me.cboData.Size = New System.Drawing.Size(100, 22)
        Me.cboData.TabIndex = 3
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(359, 35)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(100, 18)
        Me.Label28.TabIndex = 64
        Me.Label28.Text = "Data bit"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboBaud
        '
        Me.cboBaud.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBaud.Items.AddRange(New Object() {"110", "300", "600", "1200", "2400", "4800", "9600", "14400", "19200", "28800", "38400", "56000", "57600", "115200", "128000", "256000"})
        Me.cboBaud.Location = New System.Drawing.Point(136, 53)
        Me.cboBaud.Name = "cboBaud"
        Me.cboBaud.Size = New System.Drawing.Size(100, 22)
        Me.cboBaud.TabIndex = 1
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(135, 35)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(100, 18)
        Me.Label27.TabIndex = 62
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
        Me.Label26.Text = "1234567890123456789012345678901234567890123456789012345678901234567890123456789012345678901234567890"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(23, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 18)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "COM Port"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboHandShake
        '
        Me.cboHandShake.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboHandShake.FormattingEnabled = True
        Me.cboHandShake.Items.AddRange(New Object() {"None", "XOnXOff", "RTS", "RTS/XOnXOff"})
        Me.cboHandShake.Location = New System.Drawing.Point(720, 61)
        Me.cboHandShake.Name = "cboHandShake"
        Me.cboHandShake.Size = New System.Drawing.Size(120, 24)
        Me.cboHandShake.TabIndex = 79
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(720, 35)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 20)
        Me.Label7.TabIndex = 78
        Me.Label7.Text = "HandShake"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkDTREnable
        '
        Me.chkDTREnable.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDTREnable.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDTREnable.Location = New System.Drawing.Point(584, 37)
        Me.chkDTREnable.Name = "chkDTREnable"
        Me.chkDTREnable.Size = New System.Drawing.Size(120, 20)
        Me.chkDTREnable.TabIndex = 77
        Me.chkDTREnable.Text = "DTR Enable"
        Me.chkDTREnable.UseVisualStyleBackColor = True
        '
        'chkRTSEnable
        '
        Me.chkRTSEnable.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRTSEnable.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRTSEnable.Location = New System.Drawing.Point(584, 61)
        Me.chkRTSEnable.Name = "chkRTSEnable"
        Me.chkRTSEnable.Size = New System.Drawing.Size(120, 20)
        Me.chkRTSEnable.TabIndex = 76
        Me.chkRTSEnable.Text = "RTS Enable"
        Me.chkRTSEnable.UseVisualStyleBackColor = True
        '
        'frmSetIntAccCA
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetIntAccCA"
        Me.Text = "2"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.pbUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAdd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.g2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cboParity As System.Windows.Forms.ComboBox
    Friend WithEvents cboStop As System.Windows.Forms.ComboBox
    Friend WithEvents cboData As System.Windows.Forms.ComboBox
    Friend WithEvents cboBaud As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents g1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents g2 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtResCode As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lstAccType As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cboLosCal As System.Windows.Forms.ComboBox
    Friend WithEvents cboAdmCal As System.Windows.Forms.ComboBox
    Friend WithEvents cboTolFre As System.Windows.Forms.ComboBox
    Friend WithEvents cboLoc As System.Windows.Forms.ComboBox
    Friend WithEvents cboInt As System.Windows.Forms.ComboBox
    Friend WithEvents cboDirAss As System.Windows.Forms.ComboBox
    Friend WithEvents lblLosCal As System.Windows.Forms.Label
    Friend WithEvents lblAdmCal As System.Windows.Forms.Label
    Friend WithEvents lblTolFre As System.Windows.Forms.Label
    Friend WithEvents lblLonDis As System.Windows.Forms.Label
    Friend WithEvents lblLoc As System.Windows.Forms.Label
    Friend WithEvents lblInt As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblPacket As System.Windows.Forms.Label
    Friend WithEvents cboPort As System.Windows.Forms.ComboBox
    Friend WithEvents pbAdd As System.Windows.Forms.PictureBox
    Friend WithEvents pbDel As System.Windows.Forms.PictureBox
    Friend WithEvents pbSave As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboCC As System.Windows.Forms.ComboBox
    Friend WithEvents cbo900 As System.Windows.Forms.ComboBox
    Friend WithEvents pbUpdate As System.Windows.Forms.PictureBox
    Friend WithEvents pbMonitor As System.Windows.Forms.PictureBox
    Friend WithEvents cboLostHouse As System.Windows.Forms.ComboBox
    Friend WithEvents cboAdmHouse As System.Windows.Forms.ComboBox
    Friend WithEvents cbNoCharge As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cboLngDis As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboHandShake As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkDTREnable As System.Windows.Forms.CheckBox
    Friend WithEvents chkRTSEnable As System.Windows.Forms.CheckBox
End Class
