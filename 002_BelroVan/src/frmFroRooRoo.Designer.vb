Partial Class frmFroRooRoo
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroRooRoo))
        Me.grpDBGrid = New System.Windows.Forms.GroupBox()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.cboTimer = New System.Windows.Forms.ComboBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.optExpanded = New System.Windows.Forms.RadioButton()
        Me.optSummary = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.optFilterRoomType = New System.Windows.Forms.RadioButton()
        Me.optFilterRoom = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.optFilterOne = New System.Windows.Forms.RadioButton()
        Me.optFilterAll = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboQua4 = New System.Windows.Forms.ComboBox()
        Me.cboQua2 = New System.Windows.Forms.ComboBox()
        Me.cboQua3 = New System.Windows.Forms.ComboBox()
        Me.cboQua1 = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblForecastOcc = New System.Windows.Forms.Label()
        Me.lblDepartures = New System.Windows.Forms.Label()
        Me.lblArrivals = New System.Windows.Forms.Label()
        Me.lblOccPercent = New System.Windows.Forms.Label()
        Me.lblOccupied = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.pbChkClean = New System.Windows.Forms.PictureBox()
        Me.pbChkDirty = New System.Windows.Forms.PictureBox()
        Me.pbChkCleanBlock = New System.Windows.Forms.PictureBox()
        Me.pbChkDirtyBlock = New System.Windows.Forms.PictureBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.grdSummary = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grdContextMenu = New System.Windows.Forms.ContextMenu()
        Me.grdExpanded = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpDBGrid.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.pbChkClean, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbChkDirty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbChkCleanBlock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbChkDirtyBlock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdExpanded, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpDBGrid
        '
        Me.grpDBGrid.Controls.Add(Me.btnRefresh)
        Me.grpDBGrid.Controls.Add(Me.cboTimer)
        Me.grpDBGrid.Controls.Add(Me.GroupBox5)
        Me.grpDBGrid.Controls.Add(Me.GroupBox4)
        Me.grpDBGrid.Controls.Add(Me.Label4)
        Me.grpDBGrid.Controls.Add(Me.Label2)
        Me.grpDBGrid.Controls.Add(Me.Label1)
        Me.grpDBGrid.Controls.Add(Me.Label3)
        Me.grpDBGrid.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDBGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpDBGrid.Location = New System.Drawing.Point(6, 6)
        Me.grpDBGrid.Name = "grpDBGrid"
        Me.grpDBGrid.Size = New System.Drawing.Size(360, 112)
        Me.grpDBGrid.TabIndex = 86
        Me.grpDBGrid.TabStop = False
        Me.grpDBGrid.Text = "Display Options"
        '
        'btnRefresh
        '
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.ForeColor = System.Drawing.Color.Transparent
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(260, 83)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(59, 20)
        Me.btnRefresh.TabIndex = 94
        '
        'cboTimer
        '
        Me.cboTimer.Items.AddRange(New Object() {"OFF", "1", "2", "5", "10", "15", "30", "60"})
        Me.cboTimer.Location = New System.Drawing.Point(149, 80)
        Me.cboTimer.Name = "cboTimer"
        Me.cboTimer.Size = New System.Drawing.Size(56, 22)
        Me.cboTimer.TabIndex = 93
        Me.cboTimer.Text = "10"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.optExpanded)
        Me.GroupBox5.Controls.Add(Me.optSummary)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.GroupBox5.Location = New System.Drawing.Point(72, 48)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(282, 29)
        Me.GroupBox5.TabIndex = 92
        Me.GroupBox5.TabStop = False
        '
        'optExpanded
        '
        Me.optExpanded.ForeColor = System.Drawing.Color.Black
        Me.optExpanded.Location = New System.Drawing.Point(140, 11)
        Me.optExpanded.Name = "optExpanded"
        Me.optExpanded.Size = New System.Drawing.Size(136, 16)
        Me.optExpanded.TabIndex = 1
        Me.optExpanded.Text = "Expanded"
        '
        'optSummary
        '
        Me.optSummary.Checked = True
        Me.optSummary.ForeColor = System.Drawing.Color.Crimson
        Me.optSummary.Location = New System.Drawing.Point(8, 11)
        Me.optSummary.Name = "optSummary"
        Me.optSummary.Size = New System.Drawing.Size(126, 16)
        Me.optSummary.TabIndex = 0
        Me.optSummary.TabStop = True
        Me.optSummary.Text = "Summary"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.optFilterRoomType)
        Me.GroupBox4.Controls.Add(Me.optFilterRoom)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.GroupBox4.Location = New System.Drawing.Point(72, 18)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(282, 29)
        Me.GroupBox4.TabIndex = 91
        Me.GroupBox4.TabStop = False
        '
        'optFilterRoomType
        '
        Me.optFilterRoomType.ForeColor = System.Drawing.Color.Black
        Me.optFilterRoomType.Location = New System.Drawing.Point(140, 11)
        Me.optFilterRoomType.Name = "optFilterRoomType"
        Me.optFilterRoomType.Size = New System.Drawing.Size(136, 16)
        Me.optFilterRoomType.TabIndex = 1
        Me.optFilterRoomType.Text = "Room Type"
        '
        'optFilterRoom
        '
        Me.optFilterRoom.Checked = True
        Me.optFilterRoom.ForeColor = System.Drawing.Color.Crimson
        Me.optFilterRoom.Location = New System.Drawing.Point(8, 11)
        Me.optFilterRoom.Name = "optFilterRoom"
        Me.optFilterRoom.Size = New System.Drawing.Size(126, 16)
        Me.optFilterRoom.TabIndex = 0
        Me.optFilterRoom.TabStop = True
        Me.optFilterRoom.Text = "Room #"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(202, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 16)
        Me.Label4.TabIndex = 36
        Me.Label4.Text = "Min"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(4, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(137, 16)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "Auto Refresh"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(4, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Display"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(4, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Sort"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cboQua4)
        Me.GroupBox1.Controls.Add(Me.cboQua2)
        Me.GroupBox1.Controls.Add(Me.cboQua3)
        Me.GroupBox1.Controls.Add(Me.cboQua1)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(366, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(304, 112)
        Me.GroupBox1.TabIndex = 87
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Qualifiers"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.optFilterOne)
        Me.GroupBox6.Controls.Add(Me.optFilterAll)
        Me.GroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.GroupBox6.Location = New System.Drawing.Point(134, 72)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(162, 29)
        Me.GroupBox6.TabIndex = 99
        Me.GroupBox6.TabStop = False
        '
        'optFilterOne
        '
        Me.optFilterOne.ForeColor = System.Drawing.Color.Black
        Me.optFilterOne.Location = New System.Drawing.Point(80, 11)
        Me.optFilterOne.Name = "optFilterOne"
        Me.optFilterOne.Size = New System.Drawing.Size(76, 16)
        Me.optFilterOne.TabIndex = 1
        Me.optFilterOne.Text = "One"
        '
        'optFilterAll
        '
        Me.optFilterAll.Checked = True
        Me.optFilterAll.ForeColor = System.Drawing.Color.Crimson
        Me.optFilterAll.Location = New System.Drawing.Point(5, 11)
        Me.optFilterAll.Name = "optFilterAll"
        Me.optFilterAll.Size = New System.Drawing.Size(69, 16)
        Me.optFilterAll.TabIndex = 0
        Me.optFilterAll.TabStop = True
        Me.optFilterAll.Text = "All"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(16, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 22)
        Me.Label5.TabIndex = 98
        Me.Label5.Text = "Match"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboQua4
        '
        Me.cboQua4.Location = New System.Drawing.Point(160, 48)
        Me.cboQua4.Name = "cboQua4"
        Me.cboQua4.Size = New System.Drawing.Size(136, 22)
        Me.cboQua4.TabIndex = 97
        '
        'cboQua2
        '
        Me.cboQua2.Items.AddRange(New Object() {""})
        Me.cboQua2.Location = New System.Drawing.Point(160, 24)
        Me.cboQua2.Name = "cboQua2"
        Me.cboQua2.Size = New System.Drawing.Size(136, 22)
        Me.cboQua2.TabIndex = 96
        '
        'cboQua3
        '
        Me.cboQua3.Location = New System.Drawing.Point(16, 48)
        Me.cboQua3.Name = "cboQua3"
        Me.cboQua3.Size = New System.Drawing.Size(136, 22)
        Me.cboQua3.TabIndex = 95
        '
        'cboQua1
        '
        Me.cboQua1.Location = New System.Drawing.Point(16, 24)
        Me.cboQua1.Name = "cboQua1"
        Me.cboQua1.Size = New System.Drawing.Size(136, 22)
        Me.cboQua1.TabIndex = 94
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblForecastOcc)
        Me.GroupBox2.Controls.Add(Me.lblDepartures)
        Me.GroupBox2.Controls.Add(Me.lblArrivals)
        Me.GroupBox2.Controls.Add(Me.lblOccPercent)
        Me.GroupBox2.Controls.Add(Me.lblOccupied)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(668, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(244, 112)
        Me.GroupBox2.TabIndex = 88
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Statistics"
        '
        'lblForecastOcc
        '
        Me.lblForecastOcc.BackColor = System.Drawing.Color.Transparent
        Me.lblForecastOcc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblForecastOcc.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForecastOcc.ForeColor = System.Drawing.Color.Black
        Me.lblForecastOcc.Location = New System.Drawing.Point(188, 89)
        Me.lblForecastOcc.Name = "lblForecastOcc"
        Me.lblForecastOcc.Size = New System.Drawing.Size(50, 15)
        Me.lblForecastOcc.TabIndex = 113
        Me.lblForecastOcc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDepartures
        '
        Me.lblDepartures.BackColor = System.Drawing.Color.Transparent
        Me.lblDepartures.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDepartures.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepartures.ForeColor = System.Drawing.Color.Black
        Me.lblDepartures.Location = New System.Drawing.Point(188, 73)
        Me.lblDepartures.Name = "lblDepartures"
        Me.lblDepartures.Size = New System.Drawing.Size(50, 15)
        Me.lblDepartures.TabIndex = 112
        Me.lblDepartures.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblArrivals
        '
        Me.lblArrivals.BackColor = System.Drawing.Color.Transparent
        Me.lblArrivals.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblArrivals.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArrivals.ForeColor = System.Drawing.Color.Black
        Me.lblArrivals.Location = New System.Drawing.Point(188, 57)
        Me.lblArrivals.Name = "lblArrivals"
        Me.lblArrivals.Size = New System.Drawing.Size(50, 16)
        Me.lblArrivals.TabIndex = 111
        Me.lblArrivals.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOccPercent
        '
        Me.lblOccPercent.BackColor = System.Drawing.Color.Transparent
        Me.lblOccPercent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOccPercent.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOccPercent.ForeColor = System.Drawing.Color.Black
        Me.lblOccPercent.Location = New System.Drawing.Point(188, 41)
        Me.lblOccPercent.Name = "lblOccPercent"
        Me.lblOccPercent.Size = New System.Drawing.Size(50, 15)
        Me.lblOccPercent.TabIndex = 110
        Me.lblOccPercent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOccupied
        '
        Me.lblOccupied.BackColor = System.Drawing.Color.Transparent
        Me.lblOccupied.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOccupied.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOccupied.ForeColor = System.Drawing.Color.Black
        Me.lblOccupied.Location = New System.Drawing.Point(188, 24)
        Me.lblOccupied.Name = "lblOccupied"
        Me.lblOccupied.Size = New System.Drawing.Size(50, 16)
        Me.lblOccupied.TabIndex = 109
        Me.lblOccupied.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(6, 89)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(176, 15)
        Me.Label10.TabIndex = 103
        Me.Label10.Text = "Forecasted Occupancy %"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(6, 73)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(176, 15)
        Me.Label8.TabIndex = 102
        Me.Label8.Text = "Remaining Departures"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(6, 57)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(176, 16)
        Me.Label9.TabIndex = 101
        Me.Label9.Text = "Remaining Arrivals"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(6, 41)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(176, 15)
        Me.Label7.TabIndex = 100
        Me.Label7.Text = "Occupancy %"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(6, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(176, 16)
        Me.Label6.TabIndex = 99
        Me.Label6.Text = "Rooms Occupied"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.pbChkClean)
        Me.GroupBox3.Controls.Add(Me.pbChkDirty)
        Me.GroupBox3.Controls.Add(Me.pbChkCleanBlock)
        Me.GroupBox3.Controls.Add(Me.pbChkDirtyBlock)
        Me.GroupBox3.Controls.Add(Me.pbPrint)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(6, 536)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(906, 64)
        Me.GroupBox3.TabIndex = 89
        Me.GroupBox3.TabStop = False
        '
        'pbChkClean
        '
        Me.pbChkClean.BackColor = System.Drawing.Color.Transparent
        Me.pbChkClean.Image = CType(resources.GetObject("pbChkClean.Image"), System.Drawing.Image)
        Me.pbChkClean.Location = New System.Drawing.Point(106, 34)
        Me.pbChkClean.Name = "pbChkClean"
        Me.pbChkClean.Size = New System.Drawing.Size(17, 18)
        Me.pbChkClean.TabIndex = 200
        Me.pbChkClean.TabStop = False
        '
        'pbChkDirty
        '
        Me.pbChkDirty.BackColor = System.Drawing.Color.Transparent
        Me.pbChkDirty.Image = CType(resources.GetObject("pbChkDirty.Image"), System.Drawing.Image)
        Me.pbChkDirty.Location = New System.Drawing.Point(267, 34)
        Me.pbChkDirty.Name = "pbChkDirty"
        Me.pbChkDirty.Size = New System.Drawing.Size(17, 18)
        Me.pbChkDirty.TabIndex = 199
        Me.pbChkDirty.TabStop = False
        '
        'pbChkCleanBlock
        '
        Me.pbChkCleanBlock.BackColor = System.Drawing.Color.Transparent
        Me.pbChkCleanBlock.Image = CType(resources.GetObject("pbChkCleanBlock.Image"), System.Drawing.Image)
        Me.pbChkCleanBlock.Location = New System.Drawing.Point(428, 34)
        Me.pbChkCleanBlock.Name = "pbChkCleanBlock"
        Me.pbChkCleanBlock.Size = New System.Drawing.Size(17, 18)
        Me.pbChkCleanBlock.TabIndex = 198
        Me.pbChkCleanBlock.TabStop = False
        '
        'pbChkDirtyBlock
        '
        Me.pbChkDirtyBlock.BackColor = System.Drawing.Color.Transparent
        Me.pbChkDirtyBlock.Image = CType(resources.GetObject("pbChkDirtyBlock.Image"), System.Drawing.Image)
        Me.pbChkDirtyBlock.Location = New System.Drawing.Point(589, 34)
        Me.pbChkDirtyBlock.Name = "pbChkDirtyBlock"
        Me.pbChkDirtyBlock.Size = New System.Drawing.Size(17, 18)
        Me.pbChkDirtyBlock.TabIndex = 197
        Me.pbChkDirtyBlock.TabStop = False
        '
        'pbPrint
        '
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(808, 10)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(90, 45)
        Me.pbPrint.TabIndex = 49
        Me.pbPrint.TabStop = False
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label25.Location = New System.Drawing.Point(451, 31)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(132, 27)
        Me.Label25.TabIndex = 48
        Me.Label25.Text = "Pre-Blocked/ Clean"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label24.Location = New System.Drawing.Point(290, 31)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(123, 27)
        Me.Label24.TabIndex = 47
        Me.Label24.Text = "On Change"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label23.Location = New System.Drawing.Point(612, 31)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(168, 27)
        Me.Label23.TabIndex = 46
        Me.Label23.Text = "Pre-Blocked/ On Change"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label18.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(587, 12)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(128, 16)
        Me.Label18.TabIndex = 40
        Me.Label18.Text = "Out Of Order"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label19.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(426, 12)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(128, 16)
        Me.Label19.TabIndex = 39
        Me.Label19.Text = "In-House"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.SpringGreen
        Me.Label20.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(265, 12)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(128, 16)
        Me.Label20.TabIndex = 38
        Me.Label20.Text = "Due-Out"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.SpringGreen
        Me.Label21.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(104, 12)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(128, 16)
        Me.Label21.TabIndex = 37
        Me.Label21.Text = "Vacant"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(8, 40)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 16)
        Me.Label16.TabIndex = 36
        Me.Label16.Text = "Condition"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(8, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 16)
        Me.Label17.TabIndex = 35
        Me.Label17.Text = "Status"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label22.Location = New System.Drawing.Point(129, 31)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(103, 27)
        Me.Label22.TabIndex = 45
        Me.Label22.Text = "Clean"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdSummary
        '
        Me.grdSummary.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdSummary.AllowEditing = False
        Me.grdSummary.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Rows
        Me.grdSummary.BackColor = System.Drawing.Color.White
        Me.grdSummary.ColumnInfo = resources.GetString("grdSummary.ColumnInfo")
        Me.grdSummary.ContextMenu = Me.grdContextMenu
        Me.grdSummary.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSummary.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.grdSummary.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdSummary.Location = New System.Drawing.Point(6, 120)
        Me.grdSummary.Name = "grdSummary"
        Me.grdSummary.Rows.DefaultSize = 21
        Me.grdSummary.Rows.MinSize = 25
        Me.grdSummary.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdSummary.Size = New System.Drawing.Size(898, 416)
        Me.grdSummary.StyleInfo = resources.GetString("grdSummary.StyleInfo")
        Me.grdSummary.TabIndex = 90
        '
        'grdContextMenu
        '
        '
        'grdExpanded
        '
        Me.grdExpanded.BackColor = System.Drawing.Color.White
        Me.grdExpanded.ColumnInfo = resources.GetString("grdExpanded.ColumnInfo")
        Me.grdExpanded.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdExpanded.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.grdExpanded.Location = New System.Drawing.Point(6, 120)
        Me.grdExpanded.Name = "grdExpanded"
        Me.grdExpanded.Rows.DefaultSize = 21
        Me.grdExpanded.Rows.MinSize = 25
        Me.grdExpanded.Size = New System.Drawing.Size(898, 416)
        Me.grdExpanded.StyleInfo = resources.GetString("grdExpanded.StyleInfo")
        Me.grdExpanded.TabIndex = 91
        '
        'frmFroRooRoo
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpDBGrid)
        Me.Controls.Add(Me.grdSummary)
        Me.Controls.Add(Me.grdExpanded)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroRooRoo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpDBGrid.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.pbChkClean, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbChkDirty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbChkCleanBlock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbChkDirtyBlock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSummary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdExpanded, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region
    Friend WithEvents pbChkDirtyBlock As System.Windows.Forms.PictureBox
    Friend WithEvents pbChkCleanBlock As System.Windows.Forms.PictureBox
    Friend WithEvents pbChkDirty As System.Windows.Forms.PictureBox
    Friend WithEvents pbChkClean As System.Windows.Forms.PictureBox
    Friend WithEvents grpDBGrid As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cboTimer As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents grdSummary As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdExpanded As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents optExpanded As System.Windows.Forms.RadioButton
    Friend WithEvents optSummary As System.Windows.Forms.RadioButton
    Friend WithEvents cboQua4 As System.Windows.Forms.ComboBox
    Friend WithEvents cboQua2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboQua3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboQua1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents optFilterRoomType As System.Windows.Forms.RadioButton
    Friend WithEvents optFilterRoom As System.Windows.Forms.RadioButton
    Friend WithEvents optFilterOne As System.Windows.Forms.RadioButton
    Friend WithEvents optFilterAll As System.Windows.Forms.RadioButton
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblDepartures As System.Windows.Forms.Label
    Friend WithEvents lblArrivals As System.Windows.Forms.Label
    Friend WithEvents lblOccPercent As System.Windows.Forms.Label
    Friend WithEvents lblOccupied As System.Windows.Forms.Label
    Friend WithEvents lblForecastOcc As System.Windows.Forms.Label
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents grdContextMenu As System.Windows.Forms.ContextMenu

End Class
