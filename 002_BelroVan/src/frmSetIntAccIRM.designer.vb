<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetIntAccIRM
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetIntAccIRM))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboPort = New System.Windows.Forms.ComboBox()
        Me.lblPacket = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.cboLstHouseLN = New System.Windows.Forms.ComboBox()
        Me.cboLstChrgsLN = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.gbRev = New System.Windows.Forms.GroupBox()
        Me.txtRev5 = New System.Windows.Forms.TextBox()
        Me.cboRev5 = New System.Windows.Forms.ComboBox()
        Me.txtRev4 = New System.Windows.Forms.TextBox()
        Me.cboRev4 = New System.Windows.Forms.ComboBox()
        Me.txtRev3 = New System.Windows.Forms.TextBox()
        Me.cboRev3 = New System.Windows.Forms.ComboBox()
        Me.txtRev2 = New System.Windows.Forms.TextBox()
        Me.cboRev2 = New System.Windows.Forms.ComboBox()
        Me.txtRev1 = New System.Windows.Forms.TextBox()
        Me.cboRev1 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.g2 = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.g1 = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.pbUpdate = New System.Windows.Forms.PictureBox()
        Me.pbMonitor = New System.Windows.Forms.PictureBox()
        Me.pbSave = New System.Windows.Forms.PictureBox()
        Me.pbDel = New System.Windows.Forms.PictureBox()
        Me.pbAdd = New System.Windows.Forms.PictureBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboLstHouse = New System.Windows.Forms.ComboBox()
        Me.cboLstChrgs = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboMovChrgs = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lstAccType = New System.Windows.Forms.CheckedListBox()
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
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkDTREnable = New System.Windows.Forms.CheckBox()
        Me.chkRTSEnable = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.gbRev.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.g2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboHandShake)
        Me.GroupBox1.Controls.Add(Me.Label11)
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
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "IN-ROOM MOVIES"
        '
        'cboPort
        '
        Me.cboPort.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPort.Items.AddRange(New Object() {"110", "300", "600", "1200", "2400", "4800", "9600", "14400", "19200", "28800", "38400", "56000", "57600", "115200", "128000", "256000"})
        Me.cboPort.Location = New System.Drawing.Point(12, 56)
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
        Me.GroupBox2.Controls.Add(Me.GroupBox7)
        Me.GroupBox2.Controls.Add(Me.GroupBox6)
        Me.GroupBox2.Controls.Add(Me.pbUpdate)
        Me.GroupBox2.Controls.Add(Me.pbMonitor)
        Me.GroupBox2.Controls.Add(Me.pbSave)
        Me.GroupBox2.Controls.Add(Me.pbDel)
        Me.GroupBox2.Controls.Add(Me.pbAdd)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Location = New System.Drawing.Point(0, 95)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(914, 428)
        Me.GroupBox2.TabIndex = 60
        Me.GroupBox2.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.cboLstHouseLN)
        Me.GroupBox7.Controls.Add(Me.cboLstChrgsLN)
        Me.GroupBox7.Controls.Add(Me.Label8)
        Me.GroupBox7.Controls.Add(Me.gbRev)
        Me.GroupBox7.Controls.Add(Me.Label7)
        Me.GroupBox7.Controls.Add(Me.Label5)
        Me.GroupBox7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(92, 68)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(556, 344)
        Me.GroupBox7.TabIndex = 153
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Posting Types"
        '
        'cboLstHouseLN
        '
        Me.cboLstHouseLN.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLstHouseLN.Location = New System.Drawing.Point(352, 280)
        Me.cboLstHouseLN.Name = "cboLstHouseLN"
        Me.cboLstHouseLN.Size = New System.Drawing.Size(162, 22)
        Me.cboLstHouseLN.TabIndex = 1
        '
        'cboLstChrgsLN
        '
        Me.cboLstChrgsLN.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLstChrgsLN.Location = New System.Drawing.Point(184, 280)
        Me.cboLstChrgsLN.Name = "cboLstChrgsLN"
        Me.cboLstChrgsLN.Size = New System.Drawing.Size(162, 22)
        Me.cboLstChrgsLN.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(44, 284)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(133, 18)
        Me.Label8.TabIndex = 123
        Me.Label8.Text = "Lost Charges"
        '
        'gbRev
        '
        Me.gbRev.Controls.Add(Me.txtRev5)
        Me.gbRev.Controls.Add(Me.cboRev5)
        Me.gbRev.Controls.Add(Me.txtRev4)
        Me.gbRev.Controls.Add(Me.cboRev4)
        Me.gbRev.Controls.Add(Me.txtRev3)
        Me.gbRev.Controls.Add(Me.cboRev3)
        Me.gbRev.Controls.Add(Me.txtRev2)
        Me.gbRev.Controls.Add(Me.cboRev2)
        Me.gbRev.Controls.Add(Me.txtRev1)
        Me.gbRev.Controls.Add(Me.cboRev1)
        Me.gbRev.Controls.Add(Me.Label9)
        Me.gbRev.Controls.Add(Me.Label10)
        Me.gbRev.Location = New System.Drawing.Point(168, 36)
        Me.gbRev.Name = "gbRev"
        Me.gbRev.Size = New System.Drawing.Size(360, 180)
        Me.gbRev.TabIndex = 145
        Me.gbRev.TabStop = False
        Me.gbRev.Text = "Revenue Codes"
        '
        'txtRev5
        '
        Me.txtRev5.Location = New System.Drawing.Point(15, 140)
        Me.txtRev5.MaxLength = 2
        Me.txtRev5.Name = "txtRev5"
        Me.txtRev5.Size = New System.Drawing.Size(162, 23)
        Me.txtRev5.TabIndex = 8
        Me.txtRev5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboRev5
        '
        Me.cboRev5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRev5.Location = New System.Drawing.Point(183, 140)
        Me.cboRev5.Name = "cboRev5"
        Me.cboRev5.Size = New System.Drawing.Size(162, 22)
        Me.cboRev5.TabIndex = 9
        '
        'txtRev4
        '
        Me.txtRev4.Location = New System.Drawing.Point(15, 116)
        Me.txtRev4.MaxLength = 2
        Me.txtRev4.Name = "txtRev4"
        Me.txtRev4.Size = New System.Drawing.Size(162, 23)
        Me.txtRev4.TabIndex = 6
        Me.txtRev4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboRev4
        '
        Me.cboRev4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRev4.Location = New System.Drawing.Point(183, 116)
        Me.cboRev4.Name = "cboRev4"
        Me.cboRev4.Size = New System.Drawing.Size(162, 22)
        Me.cboRev4.TabIndex = 7
        '
        'txtRev3
        '
        Me.txtRev3.Location = New System.Drawing.Point(15, 92)
        Me.txtRev3.MaxLength = 2
        Me.txtRev3.Name = "txtRev3"
        Me.txtRev3.Size = New System.Drawing.Size(162, 23)
        Me.txtRev3.TabIndex = 4
        Me.txtRev3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboRev3
        '
        Me.cboRev3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRev3.Location = New System.Drawing.Point(183, 92)
        Me.cboRev3.Name = "cboRev3"
        Me.cboRev3.Size = New System.Drawing.Size(162, 22)
        Me.cboRev3.TabIndex = 5
        '
        'txtRev2
        '
        Me.txtRev2.Location = New System.Drawing.Point(15, 68)
        Me.txtRev2.MaxLength = 2
        Me.txtRev2.Name = "txtRev2"
        Me.txtRev2.Size = New System.Drawing.Size(162, 23)
        Me.txtRev2.TabIndex = 2
        Me.txtRev2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboRev2
        '
        Me.cboRev2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRev2.Location = New System.Drawing.Point(183, 68)
        Me.cboRev2.Name = "cboRev2"
        Me.cboRev2.Size = New System.Drawing.Size(162, 22)
        Me.cboRev2.TabIndex = 3
        '
        'txtRev1
        '
        Me.txtRev1.Location = New System.Drawing.Point(15, 44)
        Me.txtRev1.MaxLength = 2
        Me.txtRev1.Name = "txtRev1"
        Me.txtRev1.Size = New System.Drawing.Size(162, 23)
        Me.txtRev1.TabIndex = 0
        Me.txtRev1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboRev1
        '
        Me.cboRev1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRev1.Location = New System.Drawing.Point(183, 44)
        Me.cboRev1.Name = "cboRev1"
        Me.cboRev1.Size = New System.Drawing.Size(162, 22)
        Me.cboRev1.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(16, 28)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(164, 17)
        Me.Label9.TabIndex = 155
        Me.Label9.Text = "Revenue Number:"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(184, 28)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 17)
        Me.Label10.TabIndex = 156
        Me.Label10.Text = "Code:"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(184, 264)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 17)
        Me.Label7.TabIndex = 134
        Me.Label7.Text = "Code:"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(356, 264)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 17)
        Me.Label5.TabIndex = 135
        Me.Label5.Text = "House Accnt:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.g2)
        Me.GroupBox6.Controls.Add(Me.g1)
        Me.GroupBox6.Location = New System.Drawing.Point(232, 180)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(556, 200)
        Me.GroupBox6.TabIndex = 152
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Codes"
        '
        'g2
        '
        Me.g2.BackColorAlternate = System.Drawing.Color.WhiteSmoke
        Me.g2.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.g2.BackColorSel = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.g2.Cols = 3
        Me.g2.ColumnInfo = "3,1,0,0,0,85,Columns:"
        Me.g2.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.g2.FixedRows = 2
        Me.g2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.g2.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.g2.Location = New System.Drawing.Point(248, 38)
        Me.g2.Name = "g2"
        Me.g2.NodeClosedPicture = Nothing
        Me.g2.NodeOpenPicture = Nothing
        Me.g2.OutlineCol = -1
        Me.g2.Rows = 7
        CType(Me.g2, C1.Win.C1FlexGrid.Util.BaseControls.ScrollableControl).ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.g2.SheetBorder = System.Drawing.SystemColors.WindowText
        Me.g2.Size = New System.Drawing.Size(260, 125)
        Me.g2.StyleInfo = resources.GetString("g2.StyleInfo")
        Me.g2.TabIndex = 10
        Me.g2.TreeColor = System.Drawing.Color.DarkGray
        '
        'g1
        '
        Me.g1.BackColorAlternate = System.Drawing.Color.WhiteSmoke
        Me.g1.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.g1.BackColorSel = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.g1.Cols = 2
        Me.g1.ColumnInfo = "2,0,0,0,0,85,Columns:"
        Me.g1.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.g1.FixedCols = 0
        Me.g1.FixedRows = 2
        Me.g1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.g1.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.g1.Location = New System.Drawing.Point(48, 38)
        Me.g1.Name = "g1"
        Me.g1.NodeClosedPicture = Nothing
        Me.g1.NodeOpenPicture = Nothing
        Me.g1.OutlineCol = -1
        Me.g1.Rows = 6
        CType(Me.g1, C1.Win.C1FlexGrid.Util.BaseControls.ScrollableControl).ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.g1.SheetBorder = System.Drawing.SystemColors.WindowText
        Me.g1.Size = New System.Drawing.Size(176, 109)
        Me.g1.StyleInfo = resources.GetString("g1.StyleInfo")
        Me.g1.TabIndex = 9
        Me.g1.TreeColor = System.Drawing.Color.DarkGray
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
        Me.pbSave.Location = New System.Drawing.Point(499, 388)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(76, 32)
        Me.pbSave.TabIndex = 133
        Me.pbSave.TabStop = False
        '
        'pbDel
        '
        Me.pbDel.Image = CType(resources.GetObject("pbDel.Image"), System.Drawing.Image)
        Me.pbDel.Location = New System.Drawing.Point(419, 388)
        Me.pbDel.Name = "pbDel"
        Me.pbDel.Size = New System.Drawing.Size(76, 32)
        Me.pbDel.TabIndex = 132
        Me.pbDel.TabStop = False
        '
        'pbAdd
        '
        Me.pbAdd.Image = CType(resources.GetObject("pbAdd.Image"), System.Drawing.Image)
        Me.pbAdd.Location = New System.Drawing.Point(339, 388)
        Me.pbAdd.Name = "pbAdd"
        Me.pbAdd.Size = New System.Drawing.Size(76, 32)
        Me.pbAdd.TabIndex = 131
        Me.pbAdd.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.cboLstHouse)
        Me.GroupBox5.Controls.Add(Me.cboLstChrgs)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.cboMovChrgs)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(232, 36)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(556, 124)
        Me.GroupBox5.TabIndex = 124
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Posting Types"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(352, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 17)
        Me.Label4.TabIndex = 135
        Me.Label4.Text = "House Accnt:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(182, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 17)
        Me.Label3.TabIndex = 134
        Me.Label3.Text = "Code:"
        '
        'cboLstHouse
        '
        Me.cboLstHouse.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLstHouse.Location = New System.Drawing.Point(352, 72)
        Me.cboLstHouse.Name = "cboLstHouse"
        Me.cboLstHouse.Size = New System.Drawing.Size(162, 22)
        Me.cboLstHouse.TabIndex = 2
        '
        'cboLstChrgs
        '
        Me.cboLstChrgs.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLstChrgs.Location = New System.Drawing.Point(182, 73)
        Me.cboLstChrgs.Name = "cboLstChrgs"
        Me.cboLstChrgs.Size = New System.Drawing.Size(162, 22)
        Me.cboLstChrgs.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(42, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 18)
        Me.Label1.TabIndex = 123
        Me.Label1.Text = "Lost Charges"
        '
        'cboMovChrgs
        '
        Me.cboMovChrgs.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMovChrgs.Location = New System.Drawing.Point(182, 49)
        Me.cboMovChrgs.Name = "cboMovChrgs"
        Me.cboMovChrgs.Size = New System.Drawing.Size(162, 22)
        Me.cboMovChrgs.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(42, 53)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(133, 18)
        Me.Label6.TabIndex = 120
        Me.Label6.Text = "Movie Charges"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lstAccType)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(12, 36)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(208, 200)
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
        Me.lstAccType.Size = New System.Drawing.Size(184, 157)
        Me.lstAccType.TabIndex = 6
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
        Me.cboParity.Location = New System.Drawing.Point(258, 56)
        Me.cboParity.Name = "cboParity"
        Me.cboParity.Size = New System.Drawing.Size(100, 22)
        Me.cboParity.TabIndex = 2
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(257, 38)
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
        Me.cboStop.Location = New System.Drawing.Point(504, 56)
        Me.cboStop.Name = "cboStop"
        Me.cboStop.Size = New System.Drawing.Size(100, 22)
        Me.cboStop.TabIndex = 4
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(503, 38)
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
        Me.cboData.Location = New System.Drawing.Point(381, 56)
        Me.cboData.Name = "cboData"
        Me.cboData.Size = New System.Drawing.Size(100, 22)
        Me.cboData.TabIndex = 3
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(380, 38)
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
        Me.cboBaud.Location = New System.Drawing.Point(135, 56)
        Me.cboBaud.Name = "cboBaud"
        Me.cboBaud.Size = New System.Drawing.Size(100, 22)
        Me.cboBaud.TabIndex = 1
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(134, 38)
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
        Me.Label2.Location = New System.Drawing.Point(11, 38)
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
        Me.cboHandShake.Location = New System.Drawing.Point(752, 61)
        Me.cboHandShake.Name = "cboHandShake"
        Me.cboHandShake.Size = New System.Drawing.Size(120, 24)
        Me.cboHandShake.TabIndex = 83
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(752, 35)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(120, 20)
        Me.Label11.TabIndex = 82
        Me.Label11.Text = "HandShake"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkDTREnable
        '
        Me.chkDTREnable.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDTREnable.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDTREnable.Location = New System.Drawing.Point(616, 37)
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
        Me.chkRTSEnable.Location = New System.Drawing.Point(616, 61)
        Me.chkRTSEnable.Name = "chkRTSEnable"
        Me.chkRTSEnable.Size = New System.Drawing.Size(120, 20)
        Me.chkRTSEnable.TabIndex = 80
        Me.chkRTSEnable.Text = "RTS Enable"
        Me.chkRTSEnable.UseVisualStyleBackColor = True
        '
        'frmSetIntAccIRM
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1000, 673)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetIntAccIRM"
        Me.Text = "frmSetIntAccIRM"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.gbRev.ResumeLayout(False)
        Me.gbRev.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.g2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAdd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboPort As System.Windows.Forms.ComboBox
    Friend WithEvents lblPacket As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lstAccType As System.Windows.Forms.CheckedListBox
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
    Friend WithEvents pbSave As System.Windows.Forms.PictureBox
    Friend WithEvents pbDel As System.Windows.Forms.PictureBox
    Friend WithEvents pbAdd As System.Windows.Forms.PictureBox
    Friend WithEvents cboMovChrgs As System.Windows.Forms.ComboBox
    Friend WithEvents cboLstChrgs As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbUpdate As System.Windows.Forms.PictureBox
    Friend WithEvents pbMonitor As System.Windows.Forms.PictureBox
    Friend WithEvents cboLstHouse As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents g2 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents g1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboLstHouseLN As System.Windows.Forms.ComboBox
    Friend WithEvents cboLstChrgsLN As System.Windows.Forms.ComboBox
    Friend WithEvents gbRev As System.Windows.Forms.GroupBox
    Friend WithEvents txtRev5 As System.Windows.Forms.TextBox
    Friend WithEvents cboRev5 As System.Windows.Forms.ComboBox
    Friend WithEvents txtRev4 As System.Windows.Forms.TextBox
    Friend WithEvents cboRev4 As System.Windows.Forms.ComboBox
    Friend WithEvents txtRev3 As System.Windows.Forms.TextBox
    Friend WithEvents cboRev3 As System.Windows.Forms.ComboBox
    Friend WithEvents txtRev2 As System.Windows.Forms.TextBox
    Friend WithEvents cboRev2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtRev1 As System.Windows.Forms.TextBox
    Friend WithEvents cboRev1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboHandShake As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkDTREnable As System.Windows.Forms.CheckBox
    Friend WithEvents chkRTSEnable As System.Windows.Forms.CheckBox
End Class
