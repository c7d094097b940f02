<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetIntAccICA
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetIntAccICA))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboPort = New System.Windows.Forms.ComboBox()
        Me.lblPacket = New System.Windows.Forms.Label()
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.g4 = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.g3 = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.pbView = New System.Windows.Forms.PictureBox()
        Me.txtDurFmt = New System.Windows.Forms.TextBox()
        Me.lblDurFmt = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.g2 = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.g1 = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.pbSetup = New System.Windows.Forms.PictureBox()
        Me.pbUpdate = New System.Windows.Forms.PictureBox()
        Me.pbMonitor = New System.Windows.Forms.PictureBox()
        Me.pbSave = New System.Windows.Forms.PictureBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cbNoCharge = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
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
        Me.pbAdd = New System.Windows.Forms.PictureBox()
        Me.pbDel = New System.Windows.Forms.PictureBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtResCode = New System.Windows.Forms.TextBox()
        Me.cboHandShake = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkDTREnable = New System.Windows.Forms.CheckBox()
        Me.chkRTSEnable = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.g4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.g2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSetup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.pbAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboHandShake)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.chkDTREnable)
        Me.GroupBox1.Controls.Add(Me.chkRTSEnable)
        Me.GroupBox1.Controls.Add(Me.cboPort)
        Me.GroupBox1.Controls.Add(Me.lblPacket)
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
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 624)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "IMAGE CALL ACCOUNTING INTERFACE"
        '
        'cboPort
        '
        Me.cboPort.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPort.Items.AddRange(New Object() {"110", "300", "600", "1200", "2400", "4800", "9600", "14400", "19200", "28800", "38400", "56000", "57600", "115200", "128000", "256000"})
        Me.cboPort.Location = New System.Drawing.Point(16, 44)
        Me.cboPort.Name = "cboPort"
        Me.cboPort.Size = New System.Drawing.Size(100, 22)
        Me.cboPort.TabIndex = 0
        '
        'lblPacket
        '
        Me.lblPacket.BackColor = System.Drawing.Color.White
        Me.lblPacket.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPacket.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPacket.Location = New System.Drawing.Point(83, 596)
        Me.lblPacket.Name = "lblPacket"
        Me.lblPacket.Size = New System.Drawing.Size(748, 18)
        Me.lblPacket.TabIndex = 75
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(83, 564)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(748, 18)
        Me.Label31.TabIndex = 70
        Me.Label31.Text = "         1         2         3         4         5         6         7         8         9        10"
        '
        'cboParity
        '
        Me.cboParity.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboParity.Items.AddRange(New Object() {"Even", "Mark", "None", "Odd", "Space"})
        Me.cboParity.Location = New System.Drawing.Point(262, 44)
        Me.cboParity.Name = "cboParity"
        Me.cboParity.Size = New System.Drawing.Size(100, 22)
        Me.cboParity.TabIndex = 2
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(261, 24)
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
        Me.cboStop.Location = New System.Drawing.Point(508, 44)
        Me.cboStop.Name = "cboStop"
        Me.cboStop.Size = New System.Drawing.Size(100, 22)
        Me.cboStop.TabIndex = 4
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(507, 24)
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
        Me.cboData.Location = New System.Drawing.Point(385, 44)
        Me.cboData.Name = "cboData"
        Me.cboData.Size = New System.Drawing.Size(100, 22)
        Me.cboData.TabIndex = 3
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(384, 24)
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
        Me.cboBaud.Location = New System.Drawing.Point(139, 44)
        Me.cboBaud.Name = "cboBaud"
        Me.cboBaud.Size = New System.Drawing.Size(100, 22)
        Me.cboBaud.TabIndex = 1
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(138, 24)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(100, 18)
        Me.Label27.TabIndex = 62
        Me.Label27.Text = "Baud rate"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(83, 580)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(748, 18)
        Me.Label26.TabIndex = 58
        Me.Label26.Text = "1234567890123456789012345678901234567890123456789012345678901234567890123456789012345678901234567890"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 18)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "COM Port"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.GroupBox7)
        Me.GroupBox2.Controls.Add(Me.pbView)
        Me.GroupBox2.Controls.Add(Me.txtDurFmt)
        Me.GroupBox2.Controls.Add(Me.lblDurFmt)
        Me.GroupBox2.Controls.Add(Me.GroupBox6)
        Me.GroupBox2.Controls.Add(Me.pbSetup)
        Me.GroupBox2.Controls.Add(Me.pbUpdate)
        Me.GroupBox2.Controls.Add(Me.pbMonitor)
        Me.GroupBox2.Controls.Add(Me.pbSave)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(0, 76)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(914, 488)
        Me.GroupBox2.TabIndex = 60
        Me.GroupBox2.TabStop = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(500, 348)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(232, 36)
        Me.Label7.TabIndex = 157
        Me.Label7.Text = "<- Map Date and Time to anything, <- not validated"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.g4)
        Me.GroupBox7.Controls.Add(Me.g3)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 152)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(276, 336)
        Me.GroupBox7.TabIndex = 153
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Wakeup Call Code"
        '
        'g4
        '
        Me.g4.BackColorAlternate = System.Drawing.Color.WhiteSmoke
        Me.g4.BackColorBkg = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.g4.BackColorSel = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.g4.Cols = 3
        Me.g4.ColumnInfo = "3,1,0,0,0,85,Columns:"
        Me.g4.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.g4.FixedRows = 2
        Me.g4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.g4.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.g4.Location = New System.Drawing.Point(48, 144)
        Me.g4.Name = "g4"
        Me.g4.NodeClosedPicture = Nothing
        Me.g4.NodeOpenPicture = Nothing
        Me.g4.OutlineCol = -1
        Me.g4.Rows = 10
        Me.g4.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.g4.SheetBorder = System.Drawing.SystemColors.ControlText
        Me.g4.Size = New System.Drawing.Size(183, 173)
        Me.g4.StyleInfo = resources.GetString("g4.StyleInfo")
        Me.g4.TabIndex = 10
        Me.g4.TreeColor = System.Drawing.Color.DarkGray
        '
        'g3
        '
        Me.g3.BackColorAlternate = System.Drawing.Color.WhiteSmoke
        Me.g3.BackColorBkg = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.g3.BackColorSel = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.g3.Cols = 2
        Me.g3.ColumnInfo = "2,0,0,0,0,85,Columns:"
        Me.g3.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.g3.FixedCols = 0
        Me.g3.FixedRows = 2
        Me.g3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.g3.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.g3.Location = New System.Drawing.Point(12, 24)
        Me.g3.Name = "g3"
        Me.g3.NodeClosedPicture = Nothing
        Me.g3.NodeOpenPicture = Nothing
        Me.g3.OutlineCol = -1
        Me.g3.Rows = 6
        Me.g3.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.g3.SheetBorder = System.Drawing.SystemColors.ControlText
        Me.g3.Size = New System.Drawing.Size(255, 106)
        Me.g3.StyleInfo = resources.GetString("g3.StyleInfo")
        Me.g3.TabIndex = 9
        Me.g3.TreeColor = System.Drawing.Color.DarkGray
        '
        'pbView
        '
        Me.pbView.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbView.Image = CType(resources.GetObject("pbView.Image"), System.Drawing.Image)
        Me.pbView.Location = New System.Drawing.Point(624, 396)
        Me.pbView.Name = "pbView"
        Me.pbView.Size = New System.Drawing.Size(56, 20)
        Me.pbView.TabIndex = 155
        Me.pbView.TabStop = False
        '
        'txtDurFmt
        '
        Me.txtDurFmt.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDurFmt.Location = New System.Drawing.Point(504, 416)
        Me.txtDurFmt.Name = "txtDurFmt"
        Me.txtDurFmt.Size = New System.Drawing.Size(114, 22)
        Me.txtDurFmt.TabIndex = 154
        '
        'lblDurFmt
        '
        Me.lblDurFmt.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDurFmt.Location = New System.Drawing.Point(504, 396)
        Me.lblDurFmt.Name = "lblDurFmt"
        Me.lblDurFmt.Size = New System.Drawing.Size(116, 18)
        Me.lblDurFmt.TabIndex = 153
        Me.lblDurFmt.Text = "Duration Format:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.g2)
        Me.GroupBox6.Controls.Add(Me.g1)
        Me.GroupBox6.Location = New System.Drawing.Point(280, 152)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(216, 336)
        Me.GroupBox6.TabIndex = 152
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Call Code"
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
        Me.g2.Location = New System.Drawing.Point(16, 144)
        Me.g2.Name = "g2"
        Me.g2.NodeClosedPicture = Nothing
        Me.g2.NodeOpenPicture = Nothing
        Me.g2.OutlineCol = -1
        Me.g2.Rows = 10
        Me.g2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.g2.SheetBorder = System.Drawing.SystemColors.ControlText
        Me.g2.Size = New System.Drawing.Size(183, 173)
        Me.g2.StyleInfo = resources.GetString("g2.StyleInfo")
        Me.g2.TabIndex = 10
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
        Me.g1.Location = New System.Drawing.Point(32, 24)
        Me.g1.Name = "g1"
        Me.g1.NodeClosedPicture = Nothing
        Me.g1.NodeOpenPicture = Nothing
        Me.g1.OutlineCol = -1
        Me.g1.Rows = 6
        Me.g1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.g1.SheetBorder = System.Drawing.SystemColors.ControlText
        Me.g1.Size = New System.Drawing.Size(148, 108)
        Me.g1.StyleInfo = resources.GetString("g1.StyleInfo")
        Me.g1.TabIndex = 9
        Me.g1.TreeColor = System.Drawing.Color.DarkGray
        '
        'pbSetup
        '
        Me.pbSetup.BackColor = System.Drawing.Color.Transparent
        Me.pbSetup.Image = CType(resources.GetObject("pbSetup.Image"), System.Drawing.Image)
        Me.pbSetup.Location = New System.Drawing.Point(696, 428)
        Me.pbSetup.Name = "pbSetup"
        Me.pbSetup.Size = New System.Drawing.Size(92, 44)
        Me.pbSetup.TabIndex = 151
        Me.pbSetup.TabStop = False
        '
        'pbUpdate
        '
        Me.pbUpdate.BackColor = System.Drawing.Color.Transparent
        Me.pbUpdate.Image = CType(resources.GetObject("pbUpdate.Image"), System.Drawing.Image)
        Me.pbUpdate.Location = New System.Drawing.Point(796, 428)
        Me.pbUpdate.Name = "pbUpdate"
        Me.pbUpdate.Size = New System.Drawing.Size(92, 44)
        Me.pbUpdate.TabIndex = 150
        Me.pbUpdate.TabStop = False
        '
        'pbMonitor
        '
        Me.pbMonitor.BackColor = System.Drawing.Color.Transparent
        Me.pbMonitor.Image = CType(resources.GetObject("pbMonitor.Image"), System.Drawing.Image)
        Me.pbMonitor.Location = New System.Drawing.Point(796, 380)
        Me.pbMonitor.Name = "pbMonitor"
        Me.pbMonitor.Size = New System.Drawing.Size(92, 44)
        Me.pbMonitor.TabIndex = 149
        Me.pbMonitor.TabStop = False
        '
        'pbSave
        '
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.Location = New System.Drawing.Point(508, 444)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(76, 32)
        Me.pbSave.TabIndex = 127
        Me.pbSave.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cbNoCharge)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.Label5)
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
        Me.GroupBox5.Location = New System.Drawing.Point(492, 16)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(422, 284)
        Me.GroupBox5.TabIndex = 124
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Posting Codes"
        '
        'cbNoCharge
        '
        Me.cbNoCharge.Location = New System.Drawing.Point(96, 28)
        Me.cbNoCharge.Name = "cbNoCharge"
        Me.cbNoCharge.Size = New System.Drawing.Size(200, 20)
        Me.cbNoCharge.TabIndex = 138
        Me.cbNoCharge.Text = "Post ""No Charge"" Calls"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(260, 216)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 17)
        Me.Label4.TabIndex = 137
        Me.Label4.Text = "House Accnt:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(116, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(132, 17)
        Me.Label5.TabIndex = 136
        Me.Label5.Text = "Code:"
        '
        'cboLostHouse
        '
        Me.cboLostHouse.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLostHouse.Location = New System.Drawing.Point(260, 254)
        Me.cboLostHouse.Name = "cboLostHouse"
        Me.cboLostHouse.Size = New System.Drawing.Size(140, 22)
        Me.cboLostHouse.TabIndex = 132
        '
        'cboAdmHouse
        '
        Me.cboAdmHouse.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAdmHouse.Location = New System.Drawing.Point(260, 232)
        Me.cboAdmHouse.Name = "cboAdmHouse"
        Me.cboAdmHouse.Size = New System.Drawing.Size(140, 22)
        Me.cboAdmHouse.TabIndex = 131
        '
        'cboCC
        '
        Me.cboCC.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCC.Location = New System.Drawing.Point(116, 100)
        Me.cboCC.Name = "cboCC"
        Me.cboCC.Size = New System.Drawing.Size(140, 22)
        Me.cboCC.TabIndex = 129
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
        Me.cbo900.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbo900.Location = New System.Drawing.Point(116, 210)
        Me.cbo900.Name = "cbo900"
        Me.cbo900.Size = New System.Drawing.Size(140, 22)
        Me.cbo900.TabIndex = 127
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
        Me.cboLosCal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLosCal.Location = New System.Drawing.Point(116, 254)
        Me.cboLosCal.Name = "cboLosCal"
        Me.cboLosCal.Size = New System.Drawing.Size(140, 22)
        Me.cboLosCal.TabIndex = 15
        '
        'cboAdmCal
        '
        Me.cboAdmCal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAdmCal.Location = New System.Drawing.Point(116, 232)
        Me.cboAdmCal.Name = "cboAdmCal"
        Me.cboAdmCal.Size = New System.Drawing.Size(140, 22)
        Me.cboAdmCal.TabIndex = 14
        '
        'cboTolFre
        '
        Me.cboTolFre.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTolFre.Location = New System.Drawing.Point(116, 166)
        Me.cboTolFre.Name = "cboTolFre"
        Me.cboTolFre.Size = New System.Drawing.Size(140, 22)
        Me.cboTolFre.TabIndex = 13
        '
        'cboLngDis
        '
        Me.cboLngDis.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLngDis.Location = New System.Drawing.Point(116, 144)
        Me.cboLngDis.Name = "cboLngDis"
        Me.cboLngDis.Size = New System.Drawing.Size(140, 22)
        Me.cboLngDis.TabIndex = 12
        '
        'cboLoc
        '
        Me.cboLoc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLoc.Location = New System.Drawing.Point(116, 122)
        Me.cboLoc.Name = "cboLoc"
        Me.cboLoc.Size = New System.Drawing.Size(140, 22)
        Me.cboLoc.TabIndex = 11
        '
        'cboInt
        '
        Me.cboInt.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboInt.Location = New System.Drawing.Point(116, 188)
        Me.cboInt.Name = "cboInt"
        Me.cboInt.Size = New System.Drawing.Size(140, 22)
        Me.cboInt.TabIndex = 10
        '
        'cboDirAss
        '
        Me.cboDirAss.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDirAss.Location = New System.Drawing.Point(116, 78)
        Me.cboDirAss.Name = "cboDirAss"
        Me.cboDirAss.Size = New System.Drawing.Size(140, 22)
        Me.cboDirAss.TabIndex = 9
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
        Me.GroupBox4.Controls.Add(Me.pbAdd)
        Me.GroupBox4.Controls.Add(Me.pbDel)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(276, 148)
        Me.GroupBox4.TabIndex = 123
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Format"
        '
        'lstAccType
        '
        Me.lstAccType.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.lstAccType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstAccType.Location = New System.Drawing.Point(12, 20)
        Me.lstAccType.Name = "lstAccType"
        Me.lstAccType.Size = New System.Drawing.Size(184, 72)
        Me.lstAccType.TabIndex = 6
        '
        'pbAdd
        '
        Me.pbAdd.Image = CType(resources.GetObject("pbAdd.Image"), System.Drawing.Image)
        Me.pbAdd.Location = New System.Drawing.Point(16, 96)
        Me.pbAdd.Name = "pbAdd"
        Me.pbAdd.Size = New System.Drawing.Size(76, 32)
        Me.pbAdd.TabIndex = 125
        Me.pbAdd.TabStop = False
        '
        'pbDel
        '
        Me.pbDel.Image = CType(resources.GetObject("pbDel.Image"), System.Drawing.Image)
        Me.pbDel.Location = New System.Drawing.Point(116, 96)
        Me.pbDel.Name = "pbDel"
        Me.pbDel.Size = New System.Drawing.Size(76, 32)
        Me.pbDel.TabIndex = 126
        Me.pbDel.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtResCode)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(280, 16)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(216, 140)
        Me.GroupBox3.TabIndex = 122
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Response Code"
        '
        'txtResCode
        '
        Me.txtResCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResCode.Location = New System.Drawing.Point(47, 24)
        Me.txtResCode.Name = "txtResCode"
        Me.txtResCode.Size = New System.Drawing.Size(114, 22)
        Me.txtResCode.TabIndex = 5
        '
        'cboHandShake
        '
        Me.cboHandShake.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboHandShake.FormattingEnabled = True
        Me.cboHandShake.Items.AddRange(New Object() {"None", "XOnXOff", "RTS", "RTS/XOnXOff"})
        Me.cboHandShake.Location = New System.Drawing.Point(756, 48)
        Me.cboHandShake.Name = "cboHandShake"
        Me.cboHandShake.Size = New System.Drawing.Size(120, 24)
        Me.cboHandShake.TabIndex = 83
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(756, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 20)
        Me.Label8.TabIndex = 82
        Me.Label8.Text = "HandShake"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkDTREnable
        '
        Me.chkDTREnable.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDTREnable.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDTREnable.Location = New System.Drawing.Point(620, 24)
        Me.chkDTREnable.Name = "chkDTREnable"
        Me.chkDTREnable.Size = New System.Drawing.Size(120, 20)
        Me.chkDTREnable.TabIndex = 81
        Me.chkDTREnable.Text = "DTR Enable"
        Me.chkDTREnable.UseVisualStyleBackColor = True
        '
        'chkRTSEnable
        '
        Me.chkRTSEnable.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRTSEnable.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRTSEnable.Location = New System.Drawing.Point(620, 48)
        Me.chkRTSEnable.Name = "chkRTSEnable"
        Me.chkRTSEnable.Size = New System.Drawing.Size(120, 20)
        Me.chkRTSEnable.TabIndex = 80
        Me.chkRTSEnable.Text = "RTS Enable"
        Me.chkRTSEnable.UseVisualStyleBackColor = True
        '
        'frmSetIntAccICA
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetIntAccICA"
        Me.ShowInTaskbar = False
        Me.Text = "frmSetIntAccICA"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.g4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.g2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSetup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.pbAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboPort As System.Windows.Forms.ComboBox
    Friend WithEvents lblPacket As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents pbSetup As System.Windows.Forms.PictureBox
    Friend WithEvents pbUpdate As System.Windows.Forms.PictureBox
    Friend WithEvents pbMonitor As System.Windows.Forms.PictureBox
    Friend WithEvents pbSave As System.Windows.Forms.PictureBox
    Friend WithEvents pbDel As System.Windows.Forms.PictureBox
    Friend WithEvents pbAdd As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cboCC As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbo900 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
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
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lstAccType As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtResCode As System.Windows.Forms.TextBox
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
    Friend WithEvents cboLostHouse As System.Windows.Forms.ComboBox
    Friend WithEvents cboAdmHouse As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents g2 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents g1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents cbNoCharge As System.Windows.Forms.CheckBox
    Friend WithEvents cboLngDis As System.Windows.Forms.ComboBox
    Friend WithEvents lblDurFmt As System.Windows.Forms.Label
    Friend WithEvents txtDurFmt As System.Windows.Forms.TextBox
    Friend WithEvents pbView As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents g4 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents g3 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboHandShake As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkDTREnable As System.Windows.Forms.CheckBox
    Friend WithEvents chkRTSEnable As System.Windows.Forms.CheckBox
End Class
