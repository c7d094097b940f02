<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSetIntAccCR
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetIntAccCR))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.gbCom1 = New System.Windows.Forms.GroupBox()
        Me.cboBaud = New System.Windows.Forms.ComboBox()
        Me.cboData = New System.Windows.Forms.ComboBox()
        Me.cboStop = New System.Windows.Forms.ComboBox()
        Me.cboPort = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboParity = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.gbCom2 = New System.Windows.Forms.GroupBox()
        Me.txtIPport = New System.Windows.Forms.TextBox()
        Me.txtIPaddress = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnPSpecific = New System.Windows.Forms.Button()
        Me.btnPOverall = New System.Windows.Forms.Button()
        Me.btnPChange = New System.Windows.Forms.Button()
        Me.btnSell = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gbCom3 = New System.Windows.Forms.GroupBox()
        Me.txtIPport2 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pbUpdate = New System.Windows.Forms.PictureBox()
        Me.pbSave = New System.Windows.Forms.PictureBox()
        Me.pbMonitor = New System.Windows.Forms.PictureBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.g2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lstAccType = New System.Windows.Forms.ListBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cboDefReason = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkTA = New System.Windows.Forms.CheckBox()
        Me.cboDefCityLgr = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboRoomType = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboRefMet = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboMktSeg = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.g3 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox1.SuspendLayout()
        Me.gbCom1.SuspendLayout()
        Me.gbCom2.SuspendLayout()
        Me.gbCom3.SuspendLayout()
        CType(Me.pbUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.g2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.g3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.gbCom1)
        Me.GroupBox1.Controls.Add(Me.gbCom2)
        Me.GroupBox1.Controls.Add(Me.btnPSpecific)
        Me.GroupBox1.Controls.Add(Me.btnPOverall)
        Me.GroupBox1.Controls.Add(Me.btnPChange)
        Me.GroupBox1.Controls.Add(Me.btnSell)
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Controls.Add(Me.gbCom3)
        Me.GroupBox1.Controls.Add(Me.pbUpdate)
        Me.GroupBox1.Controls.Add(Me.pbSave)
        Me.GroupBox1.Controls.Add(Me.pbMonitor)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 632)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "CENTRAL RESERVATIONS"
        '
        'gbCom1
        '
        Me.gbCom1.Controls.Add(Me.cboBaud)
        Me.gbCom1.Controls.Add(Me.cboData)
        Me.gbCom1.Controls.Add(Me.cboStop)
        Me.gbCom1.Controls.Add(Me.cboPort)
        Me.gbCom1.Controls.Add(Me.Label2)
        Me.gbCom1.Controls.Add(Me.cboParity)
        Me.gbCom1.Controls.Add(Me.Label27)
        Me.gbCom1.Controls.Add(Me.Label30)
        Me.gbCom1.Controls.Add(Me.Label28)
        Me.gbCom1.Controls.Add(Me.Label29)
        Me.gbCom1.Location = New System.Drawing.Point(97, 32)
        Me.gbCom1.Name = "gbCom1"
        Me.gbCom1.Size = New System.Drawing.Size(720, 92)
        Me.gbCom1.TabIndex = 69
        Me.gbCom1.TabStop = False
        Me.gbCom1.Text = "Communications Settings"
        '
        'cboBaud
        '
        Me.cboBaud.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBaud.Items.AddRange(New Object() {"110", "300", "600", "1200", "2400", "4800", "9600", "14400", "19200", "28800", "38400", "56000", "57600", "115200", "128000", "256000"})
        Me.cboBaud.Location = New System.Drawing.Point(188, 43)
        Me.cboBaud.Name = "cboBaud"
        Me.cboBaud.Size = New System.Drawing.Size(100, 22)
        Me.cboBaud.TabIndex = 1
        '
        'cboData
        '
        Me.cboData.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboData.Items.AddRange(New Object() {"4", "5", "6", "7", "8"})
        Me.cboData.Location = New System.Drawing.Point(404, 43)
        Me.cboData.Name = "cboData"
        Me.cboData.Size = New System.Drawing.Size(100, 22)
        Me.cboData.TabIndex = 3
        '
        'cboStop
        '
        Me.cboStop.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStop.Items.AddRange(New Object() {"1", "1.5", "2"})
        Me.cboStop.Location = New System.Drawing.Point(512, 43)
        Me.cboStop.Name = "cboStop"
        Me.cboStop.Size = New System.Drawing.Size(100, 22)
        Me.cboStop.TabIndex = 4
        '
        'cboPort
        '
        Me.cboPort.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPort.Items.AddRange(New Object() {"110", "300", "600", "1200", "2400", "4800", "9600", "14400", "19200", "28800", "38400", "56000", "57600", "115200", "128000", "256000"})
        Me.cboPort.Location = New System.Drawing.Point(80, 43)
        Me.cboPort.Name = "cboPort"
        Me.cboPort.Size = New System.Drawing.Size(100, 22)
        Me.cboPort.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(80, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 18)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "COM Port"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboParity
        '
        Me.cboParity.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboParity.Items.AddRange(New Object() {"Even", "Mark", "None", "Odd", "Space"})
        Me.cboParity.Location = New System.Drawing.Point(296, 43)
        Me.cboParity.Name = "cboParity"
        Me.cboParity.Size = New System.Drawing.Size(100, 22)
        Me.cboParity.TabIndex = 2
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(188, 27)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(100, 18)
        Me.Label27.TabIndex = 62
        Me.Label27.Text = "Baud rate"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(296, 27)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(100, 18)
        Me.Label30.TabIndex = 68
        Me.Label30.Text = "Parity"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(402, 27)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(100, 18)
        Me.Label28.TabIndex = 64
        Me.Label28.Text = "Data bit"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(512, 27)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(100, 18)
        Me.Label29.TabIndex = 66
        Me.Label29.Text = "Stop bit"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbCom2
        '
        Me.gbCom2.Controls.Add(Me.txtIPport)
        Me.gbCom2.Controls.Add(Me.txtIPaddress)
        Me.gbCom2.Controls.Add(Me.Label7)
        Me.gbCom2.Controls.Add(Me.Label8)
        Me.gbCom2.Location = New System.Drawing.Point(64, 40)
        Me.gbCom2.Name = "gbCom2"
        Me.gbCom2.Size = New System.Drawing.Size(720, 92)
        Me.gbCom2.TabIndex = 164
        Me.gbCom2.TabStop = False
        Me.gbCom2.Text = "Communications Settings"
        Me.gbCom2.Visible = False
        '
        'txtIPport
        '
        Me.txtIPport.Location = New System.Drawing.Point(364, 43)
        Me.txtIPport.Name = "txtIPport"
        Me.txtIPport.Size = New System.Drawing.Size(128, 23)
        Me.txtIPport.TabIndex = 2
        '
        'txtIPaddress
        '
        Me.txtIPaddress.Location = New System.Drawing.Point(228, 43)
        Me.txtIPaddress.Name = "txtIPaddress"
        Me.txtIPaddress.Size = New System.Drawing.Size(128, 23)
        Me.txtIPaddress.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(364, 27)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(124, 18)
        Me.Label7.TabIndex = 77
        Me.Label7.Text = "IP Port"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(228, 27)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 18)
        Me.Label8.TabIndex = 75
        Me.Label8.Text = "IP Address"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnPSpecific
        '
        Me.btnPSpecific.Enabled = False
        Me.btnPSpecific.Location = New System.Drawing.Point(96, 584)
        Me.btnPSpecific.Name = "btnPSpecific"
        Me.btnPSpecific.Size = New System.Drawing.Size(84, 32)
        Me.btnPSpecific.TabIndex = 170
        Me.btnPSpecific.Text = "PSpecific"
        Me.btnPSpecific.Visible = False
        '
        'btnPOverall
        '
        Me.btnPOverall.Enabled = False
        Me.btnPOverall.Location = New System.Drawing.Point(12, 584)
        Me.btnPOverall.Name = "btnPOverall"
        Me.btnPOverall.Size = New System.Drawing.Size(84, 32)
        Me.btnPOverall.TabIndex = 169
        Me.btnPOverall.Text = "POverall"
        Me.btnPOverall.Visible = False
        '
        'btnPChange
        '
        Me.btnPChange.Enabled = False
        Me.btnPChange.Location = New System.Drawing.Point(180, 552)
        Me.btnPChange.Name = "btnPChange"
        Me.btnPChange.Size = New System.Drawing.Size(84, 32)
        Me.btnPChange.TabIndex = 168
        Me.btnPChange.Text = "PChange"
        Me.btnPChange.Visible = False
        '
        'btnSell
        '
        Me.btnSell.Enabled = False
        Me.btnSell.Location = New System.Drawing.Point(12, 552)
        Me.btnSell.Name = "btnSell"
        Me.btnSell.Size = New System.Drawing.Size(84, 32)
        Me.btnSell.TabIndex = 167
        Me.btnSell.Text = "PSell"
        Me.btnSell.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Enabled = False
        Me.btnCancel.Location = New System.Drawing.Point(96, 552)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(84, 32)
        Me.btnCancel.TabIndex = 166
        Me.btnCancel.Text = "PCancel"
        Me.btnCancel.Visible = False
        '
        'gbCom3
        '
        Me.gbCom3.Controls.Add(Me.txtIPport2)
        Me.gbCom3.Controls.Add(Me.Label9)
        Me.gbCom3.Location = New System.Drawing.Point(24, 56)
        Me.gbCom3.Name = "gbCom3"
        Me.gbCom3.Size = New System.Drawing.Size(720, 92)
        Me.gbCom3.TabIndex = 165
        Me.gbCom3.TabStop = False
        Me.gbCom3.Text = "Communications Settings"
        Me.gbCom3.Visible = False
        '
        'txtIPport2
        '
        Me.txtIPport2.Location = New System.Drawing.Point(272, 43)
        Me.txtIPport2.Name = "txtIPport2"
        Me.txtIPport2.Size = New System.Drawing.Size(128, 23)
        Me.txtIPport2.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(272, 27)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 18)
        Me.Label9.TabIndex = 77
        Me.Label9.Text = "Incomming IP Port"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbUpdate
        '
        Me.pbUpdate.BackColor = System.Drawing.Color.Transparent
        Me.pbUpdate.Image = CType(resources.GetObject("pbUpdate.Image"), System.Drawing.Image)
        Me.pbUpdate.Location = New System.Drawing.Point(461, 564)
        Me.pbUpdate.Name = "pbUpdate"
        Me.pbUpdate.Size = New System.Drawing.Size(92, 44)
        Me.pbUpdate.TabIndex = 148
        Me.pbUpdate.TabStop = False
        '
        'pbSave
        '
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.Location = New System.Drawing.Point(816, 572)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(76, 32)
        Me.pbSave.TabIndex = 150
        Me.pbSave.TabStop = False
        '
        'pbMonitor
        '
        Me.pbMonitor.BackColor = System.Drawing.Color.Transparent
        Me.pbMonitor.Image = CType(resources.GetObject("pbMonitor.Image"), System.Drawing.Image)
        Me.pbMonitor.Location = New System.Drawing.Point(361, 564)
        Me.pbMonitor.Name = "pbMonitor"
        Me.pbMonitor.Size = New System.Drawing.Size(92, 44)
        Me.pbMonitor.TabIndex = 147
        Me.pbMonitor.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.g2)
        Me.GroupBox5.Location = New System.Drawing.Point(295, 156)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(376, 388)
        Me.GroupBox5.TabIndex = 132
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Room Type Lookup"
        '
        'g2
        '
        Me.g2.ColumnInfo = "3,0,0,0,0,110,Columns:"
        Me.g2.Location = New System.Drawing.Point(12, 28)
        Me.g2.Name = "g2"
        Me.g2.Rows.Count = 3
        Me.g2.Rows.DefaultSize = 22
        Me.g2.Rows.Fixed = 2
        Me.g2.Size = New System.Drawing.Size(352, 344)
        Me.g2.StyleInfo = resources.GetString("g2.StyleInfo")
        Me.g2.TabIndex = 134
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lstAccType)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(11, 156)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(276, 116)
        Me.GroupBox4.TabIndex = 123
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Format"
        '
        'lstAccType
        '
        Me.lstAccType.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstAccType.ItemHeight = 16
        Me.lstAccType.Location = New System.Drawing.Point(48, 32)
        Me.lstAccType.Name = "lstAccType"
        Me.lstAccType.Size = New System.Drawing.Size(184, 68)
        Me.lstAccType.TabIndex = 13
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cboDefReason)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.txtID)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.chkTA)
        Me.GroupBox3.Controls.Add(Me.cboDefCityLgr)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.cboRoomType)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.cboRefMet)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.cboMktSeg)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 284)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(276, 260)
        Me.GroupBox3.TabIndex = 124
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Defaults"
        '
        'cboDefReason
        '
        Me.cboDefReason.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefReason.Location = New System.Drawing.Point(158, 160)
        Me.cboDefReason.Name = "cboDefReason"
        Me.cboDefReason.Size = New System.Drawing.Size(100, 22)
        Me.cboDefReason.TabIndex = 126
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(18, 166)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(133, 18)
        Me.Label10.TabIndex = 132
        Me.Label10.Text = "Reason For Stay:"
        '
        'txtID
        '
        Me.txtID.Location = New System.Drawing.Point(158, 48)
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(100, 23)
        Me.txtID.TabIndex = 121
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(18, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(133, 18)
        Me.Label5.TabIndex = 130
        Me.Label5.Text = "Hotel ID:"
        '
        'chkTA
        '
        Me.chkTA.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTA.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTA.Location = New System.Drawing.Point(18, 192)
        Me.chkTA.Name = "chkTA"
        Me.chkTA.Size = New System.Drawing.Size(236, 20)
        Me.chkTA.TabIndex = 127
        Me.chkTA.Text = "Pay Travel Agent Commission"
        '
        'cboDefCityLgr
        '
        Me.cboDefCityLgr.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefCityLgr.Location = New System.Drawing.Point(158, 139)
        Me.cboDefCityLgr.Name = "cboDefCityLgr"
        Me.cboDefCityLgr.Size = New System.Drawing.Size(100, 22)
        Me.cboDefCityLgr.TabIndex = 125
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(18, 143)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(133, 18)
        Me.Label3.TabIndex = 128
        Me.Label3.Text = "City Ledger:"
        '
        'cboRoomType
        '
        Me.cboRoomType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRoomType.Location = New System.Drawing.Point(158, 116)
        Me.cboRoomType.Name = "cboRoomType"
        Me.cboRoomType.Size = New System.Drawing.Size(100, 22)
        Me.cboRoomType.TabIndex = 124
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(18, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(133, 18)
        Me.Label4.TabIndex = 126
        Me.Label4.Text = "Room Type:"
        '
        'cboRefMet
        '
        Me.cboRefMet.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRefMet.Location = New System.Drawing.Point(158, 93)
        Me.cboRefMet.Name = "cboRefMet"
        Me.cboRefMet.Size = New System.Drawing.Size(100, 22)
        Me.cboRefMet.TabIndex = 123
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 97)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 18)
        Me.Label1.TabIndex = 124
        Me.Label1.Text = "Referral Methods:"
        '
        'cboMktSeg
        '
        Me.cboMktSeg.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMktSeg.Location = New System.Drawing.Point(158, 71)
        Me.cboMktSeg.Name = "cboMktSeg"
        Me.cboMktSeg.Size = New System.Drawing.Size(100, 22)
        Me.cboMktSeg.TabIndex = 122
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(18, 73)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(133, 18)
        Me.Label6.TabIndex = 122
        Me.Label6.Text = "Market Segment:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.g3)
        Me.GroupBox6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(679, 156)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(224, 388)
        Me.GroupBox6.TabIndex = 149
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Room Allocations"
        '
        'g3
        '
        Me.g3.ColumnInfo = "2,0,0,0,0,110,Columns:"
        Me.g3.Location = New System.Drawing.Point(8, 28)
        Me.g3.Name = "g3"
        Me.g3.Rows.Count = 2
        Me.g3.Rows.DefaultSize = 22
        Me.g3.Size = New System.Drawing.Size(208, 344)
        Me.g3.StyleInfo = resources.GetString("g3.StyleInfo")
        Me.g3.TabIndex = 135
        '
        'frmSetIntAccCR
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(992, 639)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetIntAccCR"
        Me.Text = "frmSetIntAccCR"
        Me.GroupBox1.ResumeLayout(False)
        Me.gbCom1.ResumeLayout(False)
        Me.gbCom2.ResumeLayout(False)
        Me.gbCom2.PerformLayout()
        Me.gbCom3.ResumeLayout(False)
        Me.gbCom3.PerformLayout()
        CType(Me.pbUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.g2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.g3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboPort As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cboParity As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cboStop As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cboData As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cboBaud As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cboMktSeg As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboRefMet As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboDefCityLgr As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboRoomType As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents g2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents chkTA As System.Windows.Forms.CheckBox
    Friend WithEvents pbUpdate As System.Windows.Forms.PictureBox
    Friend WithEvents pbMonitor As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents g3 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pbSave As System.Windows.Forms.PictureBox
    Friend WithEvents gbCom1 As System.Windows.Forms.GroupBox
    Friend WithEvents gbCom2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtIPport As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtIPaddress As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents gbCom3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtIPport2 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboDefReason As System.Windows.Forms.ComboBox
    Friend WithEvents lstAccType As System.Windows.Forms.ListBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSell As System.Windows.Forms.Button
    Friend WithEvents btnPOverall As System.Windows.Forms.Button
    Friend WithEvents btnPChange As System.Windows.Forms.Button
    Friend WithEvents btnPSpecific As System.Windows.Forms.Button
End Class
