<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroSupResPre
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroSupResPre))
        Me.grpArrivals = New System.Windows.Forms.GroupBox()
        Me.grdArrivals = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pbCalStart = New System.Windows.Forms.PictureBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.cboListOption = New System.Windows.Forms.ComboBox()
        Me.cboRoomType = New System.Windows.Forms.ComboBox()
        Me.txtSearchBy = New System.Windows.Forms.TextBox()
        Me.txtArrivalDate = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.grpResDetail = New System.Windows.Forms.GroupBox()
        Me.roomKeyButton = New BelroVan.Controls.Buttons.SmallFormButton()
        Me.lblPreRegistered = New System.Windows.Forms.Label()
        Me.txtDateMade = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtRmRate = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cboRoom = New System.Windows.Forms.ComboBox()
        Me.txtCentralResNum = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.grdSpecialRequests = New System.Windows.Forms.DataGrid()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDeparture = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtGroupName = New System.Windows.Forms.TextBox()
        Me.txtResNum = New System.Windows.Forms.TextBox()
        Me.txtGuestName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.grpRoomChart = New System.Windows.Forms.GroupBox()
        Me.lblConnectRoom = New System.Windows.Forms.Label()
        Me.cboChartRoomType = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.RoomChart1 = New BelroVan.Controls.RoomChart()
        Me.grpArrivals.SuspendLayout()
        CType(Me.grdArrivals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpResDetail.SuspendLayout()
        CType(Me.grdSpecialRequests, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRoomChart.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpArrivals
        '
        Me.grpArrivals.Controls.Add(Me.grdArrivals)
        Me.grpArrivals.Controls.Add(Me.pbCalStart)
        Me.grpArrivals.Controls.Add(Me.pbRefresh)
        Me.grpArrivals.Controls.Add(Me.cboListOption)
        Me.grpArrivals.Controls.Add(Me.cboRoomType)
        Me.grpArrivals.Controls.Add(Me.txtSearchBy)
        Me.grpArrivals.Controls.Add(Me.txtArrivalDate)
        Me.grpArrivals.Controls.Add(Me.Label4)
        Me.grpArrivals.Controls.Add(Me.Label3)
        Me.grpArrivals.Controls.Add(Me.Label2)
        Me.grpArrivals.Controls.Add(Me.Label1)
        Me.grpArrivals.Controls.Add(Me.Cal1)
        Me.grpArrivals.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpArrivals.Location = New System.Drawing.Point(0, 0)
        Me.grpArrivals.Name = "grpArrivals"
        Me.grpArrivals.Size = New System.Drawing.Size(480, 375)
        Me.grpArrivals.TabIndex = 0
        Me.grpArrivals.TabStop = False
        Me.grpArrivals.Text = "ARRIVALS BY DAY"
        '
        'grdArrivals
        '
        Me.grdArrivals.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdArrivals.BackColor = System.Drawing.Color.White
        Me.grdArrivals.ColumnInfo = "14,0,0,0,0,100,Columns:"
        Me.grdArrivals.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grdArrivals.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdArrivals.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdArrivals.Location = New System.Drawing.Point(8, 96)
        Me.grdArrivals.Name = "grdArrivals"
        Me.grdArrivals.Rows.DefaultSize = 20
        Me.grdArrivals.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdArrivals.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.grdArrivals.Size = New System.Drawing.Size(462, 256)
        Me.grdArrivals.StyleInfo = resources.GetString("grdArrivals.StyleInfo")
        Me.grdArrivals.TabIndex = 9
        Me.grdArrivals.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        '
        'pbCalStart
        '
        Me.pbCalStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbCalStart.Location = New System.Drawing.Point(195, 16)
        Me.pbCalStart.Name = "pbCalStart"
        Me.pbCalStart.Size = New System.Drawing.Size(25, 22)
        Me.pbCalStart.TabIndex = 43
        Me.pbCalStart.TabStop = False
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(359, 14)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 45)
        Me.pbRefresh.TabIndex = 9
        Me.pbRefresh.TabStop = False
        '
        'cboListOption
        '
        Me.cboListOption.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboListOption.Location = New System.Drawing.Point(103, 65)
        Me.cboListOption.Name = "cboListOption"
        Me.cboListOption.Size = New System.Drawing.Size(117, 22)
        Me.cboListOption.TabIndex = 6
        Me.cboListOption.Text = "ALL"
        '
        'cboRoomType
        '
        Me.cboRoomType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRoomType.Location = New System.Drawing.Point(103, 40)
        Me.cboRoomType.Name = "cboRoomType"
        Me.cboRoomType.Size = New System.Drawing.Size(117, 22)
        Me.cboRoomType.TabIndex = 4
        Me.cboRoomType.Text = "ALL"
        '
        'txtSearchBy
        '
        Me.txtSearchBy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchBy.Location = New System.Drawing.Point(319, 63)
        Me.txtSearchBy.Name = "txtSearchBy"
        Me.txtSearchBy.Size = New System.Drawing.Size(151, 22)
        Me.txtSearchBy.TabIndex = 8
        '
        'txtArrivalDate
        '
        Me.txtArrivalDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArrivalDate.Location = New System.Drawing.Point(103, 16)
        Me.txtArrivalDate.Name = "txtArrivalDate"
        Me.txtArrivalDate.Size = New System.Drawing.Size(86, 22)
        Me.txtArrivalDate.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(225, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "SEARCH FOR"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "ROOM TYPE"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "SEARCH BY"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "ARRIVAL DATE"
        '
        'Cal1
        '
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(224, 16)
        Me.Cal1.MaxSelectionCount = 1
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 44
        Me.Cal1.Visible = False
        '
        'grpResDetail
        '
        Me.grpResDetail.Controls.Add(Me.roomKeyButton)
        Me.grpResDetail.Controls.Add(Me.lblPreRegistered)
        Me.grpResDetail.Controls.Add(Me.txtDateMade)
        Me.grpResDetail.Controls.Add(Me.Label15)
        Me.grpResDetail.Controls.Add(Me.txtRmRate)
        Me.grpResDetail.Controls.Add(Me.Label14)
        Me.grpResDetail.Controls.Add(Me.cboRoom)
        Me.grpResDetail.Controls.Add(Me.txtCentralResNum)
        Me.grpResDetail.Controls.Add(Me.Label13)
        Me.grpResDetail.Controls.Add(Me.grdSpecialRequests)
        Me.grpResDetail.Controls.Add(Me.Label12)
        Me.grpResDetail.Controls.Add(Me.txtComments)
        Me.grpResDetail.Controls.Add(Me.Label10)
        Me.grpResDetail.Controls.Add(Me.Label9)
        Me.grpResDetail.Controls.Add(Me.txtDeparture)
        Me.grpResDetail.Controls.Add(Me.Label8)
        Me.grpResDetail.Controls.Add(Me.txtGroupName)
        Me.grpResDetail.Controls.Add(Me.txtResNum)
        Me.grpResDetail.Controls.Add(Me.txtGuestName)
        Me.grpResDetail.Controls.Add(Me.Label7)
        Me.grpResDetail.Controls.Add(Me.Label6)
        Me.grpResDetail.Controls.Add(Me.Label5)
        Me.grpResDetail.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpResDetail.Location = New System.Drawing.Point(0, 360)
        Me.grpResDetail.Name = "grpResDetail"
        Me.grpResDetail.Size = New System.Drawing.Size(480, 252)
        Me.grpResDetail.TabIndex = 11
        Me.grpResDetail.TabStop = False
        Me.grpResDetail.Text = "RESERVATION DETAIL"
        '
        'roomKeyButton
        '
        Me.roomKeyButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.roomKeyButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.roomKeyButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.roomKeyButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.roomKeyButton.Font = New System.Drawing.Font("Lato Medium", 7.5!, System.Drawing.FontStyle.Bold)
        Me.roomKeyButton.ForeColor = System.Drawing.Color.White
        Me.roomKeyButton.Location = New System.Drawing.Point(278, 21)
        Me.roomKeyButton.Name = "roomKeyButton"
        Me.roomKeyButton.Size = New System.Drawing.Size(59, 20)
        Me.roomKeyButton.TabIndex = 164
        Me.roomKeyButton.Text = "KEY"
        Me.roomKeyButton.UseCompatibleTextRendering = True
        Me.roomKeyButton.UseVisualStyleBackColor = False
        '
        'lblPreRegistered
        '
        Me.lblPreRegistered.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblPreRegistered.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.lblPreRegistered.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPreRegistered.Location = New System.Drawing.Point(7, 187)
        Me.lblPreRegistered.Name = "lblPreRegistered"
        Me.lblPreRegistered.Size = New System.Drawing.Size(96, 20)
        Me.lblPreRegistered.TabIndex = 37
        Me.lblPreRegistered.Text = "PRE REG"
        Me.lblPreRegistered.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPreRegistered.Visible = False
        '
        'txtDateMade
        '
        Me.txtDateMade.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateMade.Location = New System.Drawing.Point(115, 121)
        Me.txtDateMade.Name = "txtDateMade"
        Me.txtDateMade.ReadOnly = True
        Me.txtDateMade.Size = New System.Drawing.Size(158, 22)
        Me.txtDateMade.TabIndex = 36
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(5, 121)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(101, 16)
        Me.Label15.TabIndex = 35
        Me.Label15.Text = "DATE MADE"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRmRate
        '
        Me.txtRmRate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRmRate.Location = New System.Drawing.Point(361, 121)
        Me.txtRmRate.Name = "txtRmRate"
        Me.txtRmRate.ReadOnly = True
        Me.txtRmRate.Size = New System.Drawing.Size(112, 22)
        Me.txtRmRate.TabIndex = 34
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(277, 121)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(86, 17)
        Me.Label14.TabIndex = 33
        Me.Label14.Text = "ROOM RATE"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cboRoom
        '
        Me.cboRoom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRoom.Location = New System.Drawing.Point(361, 46)
        Me.cboRoom.Name = "cboRoom"
        Me.cboRoom.Size = New System.Drawing.Size(112, 22)
        Me.cboRoom.TabIndex = 26
        '
        'txtCentralResNum
        '
        Me.txtCentralResNum.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCentralResNum.Location = New System.Drawing.Point(361, 71)
        Me.txtCentralResNum.Name = "txtCentralResNum"
        Me.txtCentralResNum.ReadOnly = True
        Me.txtCentralResNum.Size = New System.Drawing.Size(112, 22)
        Me.txtCentralResNum.TabIndex = 19
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(275, 73)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(86, 26)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "CTRL RES #"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdSpecialRequests
        '
        Me.grdSpecialRequests.BackgroundColor = System.Drawing.SystemColors.InactiveBorder
        Me.grdSpecialRequests.CaptionVisible = False
        Me.grdSpecialRequests.DataMember = ""
        Me.grdSpecialRequests.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSpecialRequests.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdSpecialRequests.Location = New System.Drawing.Point(116, 146)
        Me.grdSpecialRequests.Name = "grdSpecialRequests"
        Me.grdSpecialRequests.ReadOnly = True
        Me.grdSpecialRequests.Size = New System.Drawing.Size(359, 65)
        Me.grdSpecialRequests.TabIndex = 23
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(275, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(99, 20)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "ROOM BLOCK"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtComments
        '
        Me.txtComments.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComments.Location = New System.Drawing.Point(115, 217)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.ReadOnly = True
        Me.txtComments.Size = New System.Drawing.Size(359, 26)
        Me.txtComments.TabIndex = 25
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(5, 219)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(101, 23)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "COMMENTS"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(7, 146)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(98, 41)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "SPECIAL REQUESTS"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDeparture
        '
        Me.txtDeparture.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeparture.Location = New System.Drawing.Point(361, 96)
        Me.txtDeparture.Name = "txtDeparture"
        Me.txtDeparture.ReadOnly = True
        Me.txtDeparture.Size = New System.Drawing.Size(112, 22)
        Me.txtDeparture.TabIndex = 21
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(277, 95)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 26)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "DEPARTURE"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGroupName
        '
        Me.txtGroupName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGroupName.Location = New System.Drawing.Point(115, 96)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.ReadOnly = True
        Me.txtGroupName.Size = New System.Drawing.Size(158, 22)
        Me.txtGroupName.TabIndex = 17
        '
        'txtResNum
        '
        Me.txtResNum.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResNum.Location = New System.Drawing.Point(115, 46)
        Me.txtResNum.Name = "txtResNum"
        Me.txtResNum.ReadOnly = True
        Me.txtResNum.Size = New System.Drawing.Size(107, 22)
        Me.txtResNum.TabIndex = 13
        '
        'txtGuestName
        '
        Me.txtGuestName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGuestName.Location = New System.Drawing.Point(115, 71)
        Me.txtGuestName.Name = "txtGuestName"
        Me.txtGuestName.ReadOnly = True
        Me.txtGuestName.Size = New System.Drawing.Size(158, 22)
        Me.txtGuestName.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 98)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 16)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "GROUP NAME"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(4, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(109, 16)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "RESERVATION #"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(101, 16)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "GUEST NAME"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpRoomChart
        '
        Me.grpRoomChart.Controls.Add(Me.lblConnectRoom)
        Me.grpRoomChart.Controls.Add(Me.cboChartRoomType)
        Me.grpRoomChart.Controls.Add(Me.Label11)
        Me.grpRoomChart.Controls.Add(Me.RoomChart1)
        Me.grpRoomChart.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRoomChart.Location = New System.Drawing.Point(477, 0)
        Me.grpRoomChart.Name = "grpRoomChart"
        Me.grpRoomChart.Size = New System.Drawing.Size(435, 612)
        Me.grpRoomChart.TabIndex = 26
        Me.grpRoomChart.TabStop = False
        Me.grpRoomChart.Text = "ROOM CHART"
        '
        'lblConnectRoom
        '
        Me.lblConnectRoom.BackColor = System.Drawing.Color.Transparent
        Me.lblConnectRoom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnectRoom.Location = New System.Drawing.Point(248, 24)
        Me.lblConnectRoom.Name = "lblConnectRoom"
        Me.lblConnectRoom.Size = New System.Drawing.Size(176, 16)
        Me.lblConnectRoom.TabIndex = 203
        Me.lblConnectRoom.Text = "* CONNECTING ROOM"
        Me.lblConnectRoom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboChartRoomType
        '
        Me.cboChartRoomType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboChartRoomType.Location = New System.Drawing.Point(135, 19)
        Me.cboChartRoomType.Name = "cboChartRoomType"
        Me.cboChartRoomType.Size = New System.Drawing.Size(96, 22)
        Me.cboChartRoomType.TabIndex = 28
        Me.cboChartRoomType.Text = "ALL"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(121, 16)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "ROOM TYPE"
        '
        'RoomChart1
        '
        Me.RoomChart1.AutoScroll = True
        Me.RoomChart1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.RoomChart1.EmpID = 0
        Me.RoomChart1.Location = New System.Drawing.Point(8, 48)
        Me.RoomChart1.Mode = BelroVan.Controls.RoomChart.RoomChartMode.Normal
        Me.RoomChart1.Name = "RoomChart1"
        Me.RoomChart1.ReadOnlyMode = False
        Me.RoomChart1.Size = New System.Drawing.Size(416, 551)
        Me.RoomChart1.TabIndex = 29
        '
        'frmFroSupResPre
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpRoomChart)
        Me.Controls.Add(Me.grpResDetail)
        Me.Controls.Add(Me.grpArrivals)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroSupResPre"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpArrivals.ResumeLayout(False)
        Me.grpArrivals.PerformLayout()
        CType(Me.grdArrivals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpResDetail.ResumeLayout(False)
        Me.grpResDetail.PerformLayout()
        CType(Me.grdSpecialRequests, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRoomChart.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents roomKeyButton As BelroVan.Controls.Buttons.SmallFormButton
    Friend WithEvents grpArrivals As System.Windows.Forms.GroupBox
    Friend WithEvents grpResDetail As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtArrivalDate As System.Windows.Forms.TextBox
    Friend WithEvents cboRoomType As System.Windows.Forms.ComboBox
    Friend WithEvents cboListOption As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtGuestName As System.Windows.Forms.TextBox
    Friend WithEvents txtResNum As System.Windows.Forms.TextBox
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents txtDeparture As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtSearchBy As System.Windows.Forms.TextBox
    Friend WithEvents grpRoomChart As System.Windows.Forms.GroupBox
    Friend WithEvents RoomChart1 As BelroVan.Controls.RoomChart
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboChartRoomType As System.Windows.Forms.ComboBox
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbCalStart As System.Windows.Forms.PictureBox
    Friend WithEvents grdArrivals As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents grdSpecialRequests As System.Windows.Forms.DataGrid
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtCentralResNum As System.Windows.Forms.TextBox
    Friend WithEvents cboRoom As System.Windows.Forms.ComboBox
    Friend WithEvents lblConnectRoom As System.Windows.Forms.Label
    Friend WithEvents txtRmRate As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtDateMade As System.Windows.Forms.TextBox
    Friend WithEvents lblPreRegistered As System.Windows.Forms.Label
End Class
