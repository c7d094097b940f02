Partial Class frmFroPBXGue
    Inherits System.Windows.Forms.Form

    ' Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtInternal As System.Windows.Forms.TextBox
    Friend WithEvents grdRmAllocation As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grpGuestInfo As System.Windows.Forms.GroupBox
    Friend WithEvents grpMessages As System.Windows.Forms.GroupBox
    Friend WithEvents txtDeparture As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grdGuestInfo As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdWakupCall As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnPending As System.Windows.Forms.Button
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents cboRoom As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtArrival As System.Windows.Forms.TextBox
    Friend WithEvents txtConfNum As System.Windows.Forms.TextBox
    Friend WithEvents cboWakeUpDay As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dtWakeUpTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents pbDND As System.Windows.Forms.Button
    Friend WithEvents pbAddNew As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroPBXGue))
        Me.grpGuestInfo = New System.Windows.Forms.GroupBox()
        Me.pbDND = New System.Windows.Forms.Button()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.txtConfNum = New System.Windows.Forms.TextBox()
        Me.txtArrival = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboRoom = New System.Windows.Forms.ComboBox()
        Me.grdGuestInfo = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDeparture = New System.Windows.Forms.TextBox()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtInternal = New System.Windows.Forms.TextBox()
        Me.grpMessages = New System.Windows.Forms.GroupBox()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.grdRmAllocation = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnPending = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pbAddNew = New System.Windows.Forms.Button()
        Me.dtWakeUpTime = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboWakeUpDay = New System.Windows.Forms.ComboBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.grdWakupCall = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpGuestInfo.SuspendLayout()
        CType(Me.grdGuestInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.grpMessages.SuspendLayout()
        CType(Me.grdRmAllocation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdWakupCall, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpGuestInfo
        '
        Me.grpGuestInfo.Controls.Add(Me.pbDND)
        Me.grpGuestInfo.Controls.Add(Me.txtStatus)
        Me.grpGuestInfo.Controls.Add(Me.txtConfNum)
        Me.grpGuestInfo.Controls.Add(Me.txtArrival)
        Me.grpGuestInfo.Controls.Add(Me.Label2)
        Me.grpGuestInfo.Controls.Add(Me.cboRoom)
        Me.grpGuestInfo.Controls.Add(Me.grdGuestInfo)
        Me.grpGuestInfo.Controls.Add(Me.Label1)
        Me.grpGuestInfo.Controls.Add(Me.txtDeparture)
        Me.grpGuestInfo.Controls.Add(Me.txtLName)
        Me.grpGuestInfo.Controls.Add(Me.Label5)
        Me.grpGuestInfo.Controls.Add(Me.Label7)
        Me.grpGuestInfo.Controls.Add(Me.Label3)
        Me.grpGuestInfo.Controls.Add(Me.Label4)
        Me.grpGuestInfo.Location = New System.Drawing.Point(8, 13)
        Me.grpGuestInfo.Name = "grpGuestInfo"
        Me.grpGuestInfo.Size = New System.Drawing.Size(540, 271)
        Me.grpGuestInfo.TabIndex = 1
        Me.grpGuestInfo.TabStop = False
        Me.grpGuestInfo.Text = "Guest Info"
        '
        'pbDND
        '
        Me.pbDND.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbDND.Location = New System.Drawing.Point(352, 24)
        Me.pbDND.Name = "pbDND"
        Me.pbDND.Size = New System.Drawing.Size(88, 23)
        Me.pbDND.TabIndex = 14
        Me.pbDND.Text = "DND"
        '
        'txtStatus
        '
        Me.txtStatus.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtStatus.Location = New System.Drawing.Point(352, 104)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(88, 21)
        Me.txtStatus.TabIndex = 13
        '
        'txtConfNum
        '
        Me.txtConfNum.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtConfNum.Location = New System.Drawing.Point(120, 104)
        Me.txtConfNum.Name = "txtConfNum"
        Me.txtConfNum.ReadOnly = True
        Me.txtConfNum.Size = New System.Drawing.Size(88, 21)
        Me.txtConfNum.TabIndex = 9
        '
        'txtArrival
        '
        Me.txtArrival.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtArrival.Location = New System.Drawing.Point(120, 80)
        Me.txtArrival.Name = "txtArrival"
        Me.txtArrival.ReadOnly = True
        Me.txtArrival.Size = New System.Drawing.Size(88, 21)
        Me.txtArrival.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(296, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 20)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Status"
        '
        'cboRoom
        '
        Me.cboRoom.ItemHeight = 14
        Me.cboRoom.Location = New System.Drawing.Point(120, 48)
        Me.cboRoom.Name = "cboRoom"
        Me.cboRoom.Size = New System.Drawing.Size(96, 22)
        Me.cboRoom.TabIndex = 5
        '
        'grdGuestInfo
        '
        Me.grdGuestInfo.AllowEditing = False
        Me.grdGuestInfo.ColumnInfo = resources.GetString("grdGuestInfo.ColumnInfo")
        Me.grdGuestInfo.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grdGuestInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdGuestInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdGuestInfo.Location = New System.Drawing.Point(8, 136)
        Me.grdGuestInfo.Name = "grdGuestInfo"
        Me.grdGuestInfo.Rows.DefaultSize = 21
        Me.grdGuestInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdGuestInfo.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.grdGuestInfo.Size = New System.Drawing.Size(528, 128)
        Me.grdGuestInfo.StyleInfo = resources.GetString("grdGuestInfo.StyleInfo")
        Me.grdGuestInfo.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(8, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 20)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Conf #"
        '
        'txtDeparture
        '
        Me.txtDeparture.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtDeparture.Location = New System.Drawing.Point(352, 80)
        Me.txtDeparture.Name = "txtDeparture"
        Me.txtDeparture.ReadOnly = True
        Me.txtDeparture.Size = New System.Drawing.Size(88, 21)
        Me.txtDeparture.TabIndex = 11
        '
        'txtLName
        '
        Me.txtLName.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtLName.Location = New System.Drawing.Point(120, 24)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(137, 21)
        Me.txtLName.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(240, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 20)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Departure Date"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(8, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 20)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Room #"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(8, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 20)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Last Name"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(8, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 20)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Arrival Date"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label39)
        Me.GroupBox4.Controls.Add(Me.txtComments)
        Me.GroupBox4.Controls.Add(Me.Label40)
        Me.GroupBox4.Controls.Add(Me.txtInternal)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 288)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(904, 72)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label39.Location = New System.Drawing.Point(11, 16)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(104, 20)
        Me.Label39.TabIndex = 0
        Me.Label39.Text = "Comments"
        '
        'txtComments
        '
        Me.txtComments.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtComments.Location = New System.Drawing.Point(133, 16)
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(731, 21)
        Me.txtComments.TabIndex = 1
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label40.Location = New System.Drawing.Point(11, 40)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(117, 20)
        Me.Label40.TabIndex = 2
        Me.Label40.Text = "Internal Use Only"
        '
        'txtInternal
        '
        Me.txtInternal.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtInternal.Location = New System.Drawing.Point(133, 40)
        Me.txtInternal.Name = "txtInternal"
        Me.txtInternal.Size = New System.Drawing.Size(731, 21)
        Me.txtInternal.TabIndex = 3
        '
        'grpMessages
        '
        Me.grpMessages.Controls.Add(Me.btnRead)
        Me.grpMessages.Controls.Add(Me.grdRmAllocation)
        Me.grpMessages.Controls.Add(Me.btnPending)
        Me.grpMessages.Controls.Add(Me.btnNew)
        Me.grpMessages.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpMessages.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grpMessages.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpMessages.Location = New System.Drawing.Point(8, 371)
        Me.grpMessages.Name = "grpMessages"
        Me.grpMessages.Size = New System.Drawing.Size(904, 225)
        Me.grpMessages.TabIndex = 3
        Me.grpMessages.TabStop = False
        Me.grpMessages.Text = "Messages"
        '
        'btnRead
        '
        Me.btnRead.BackColor = System.Drawing.Color.Transparent
        Me.btnRead.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRead.ForeColor = System.Drawing.Color.Transparent
        Me.btnRead.Image = CType(resources.GetObject("btnRead.Image"), System.Drawing.Image)
        Me.btnRead.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRead.Location = New System.Drawing.Point(600, 24)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(93, 46)
        Me.btnRead.TabIndex = 2
        Me.btnRead.UseVisualStyleBackColor = False
        '
        'grdRmAllocation
        '
        Me.grdRmAllocation.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdRmAllocation.AllowEditing = False
        Me.grdRmAllocation.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Spill
        Me.grdRmAllocation.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        Me.grdRmAllocation.BackColor = System.Drawing.Color.White
        Me.grdRmAllocation.ColumnInfo = resources.GetString("grdRmAllocation.ColumnInfo")
        Me.grdRmAllocation.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grdRmAllocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRmAllocation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdRmAllocation.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdRmAllocation.Location = New System.Drawing.Point(13, 80)
        Me.grdRmAllocation.Name = "grdRmAllocation"
        Me.grdRmAllocation.Rows.DefaultSize = 20
        Me.grdRmAllocation.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdRmAllocation.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.grdRmAllocation.Size = New System.Drawing.Size(859, 136)
        Me.grdRmAllocation.StyleInfo = resources.GetString("grdRmAllocation.StyleInfo")
        Me.grdRmAllocation.TabIndex = 3
        Me.grdRmAllocation.Tree.LineColor = System.Drawing.Color.FromArgb(128, 128, 128)
        Me.grdRmAllocation.Tree.NodeImageCollapsed = CType(resources.GetObject("grdRmAllocation.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdRmAllocation.Tree.NodeImageExpanded = CType(resources.GetObject("grdRmAllocation.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'btnPending
        '
        Me.btnPending.BackColor = System.Drawing.Color.Transparent
        Me.btnPending.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPending.ForeColor = System.Drawing.Color.Transparent
        Me.btnPending.Image = CType(resources.GetObject("btnPending.Image"), System.Drawing.Image)
        Me.btnPending.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnPending.Location = New System.Drawing.Point(408, 24)
        Me.btnPending.Name = "btnPending"
        Me.btnPending.Size = New System.Drawing.Size(93, 46)
        Me.btnPending.TabIndex = 1
        Me.btnPending.UseVisualStyleBackColor = False
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.Transparent
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.ForeColor = System.Drawing.Color.Transparent
        Me.btnNew.Image = CType(resources.GetObject("btnNew.Image"), System.Drawing.Image)
        Me.btnNew.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnNew.Location = New System.Drawing.Point(224, 24)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(93, 46)
        Me.btnNew.TabIndex = 0
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pbAddNew)
        Me.GroupBox1.Controls.Add(Me.dtWakeUpTime)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cboWakeUpDay)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.grdWakupCall)
        Me.GroupBox1.Location = New System.Drawing.Point(552, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(360, 271)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Wake Up Calls"
        '
        'pbAddNew
        '
        Me.pbAddNew.BackColor = System.Drawing.Color.Transparent
        Me.pbAddNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pbAddNew.ForeColor = System.Drawing.Color.Transparent
        Me.pbAddNew.Image = CType(resources.GetObject("pbAddNew.Image"), System.Drawing.Image)
        Me.pbAddNew.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbAddNew.Location = New System.Drawing.Point(280, 56)
        Me.pbAddNew.Name = "pbAddNew"
        Me.pbAddNew.Size = New System.Drawing.Size(59, 20)
        Me.pbAddNew.TabIndex = 6
        Me.pbAddNew.UseVisualStyleBackColor = False
        '
        'dtWakeUpTime
        '
        Me.dtWakeUpTime.Checked = False
        Me.dtWakeUpTime.CustomFormat = "h:mmtt"
        Me.dtWakeUpTime.Enabled = False
        Me.dtWakeUpTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtWakeUpTime.Location = New System.Drawing.Point(96, 56)
        Me.dtWakeUpTime.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.dtWakeUpTime.Name = "dtWakeUpTime"
        Me.dtWakeUpTime.Size = New System.Drawing.Size(120, 22)
        Me.dtWakeUpTime.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(16, 56)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 20)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Time"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(19, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 20)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Day"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboWakeUpDay
        '
        Me.cboWakeUpDay.BackColor = System.Drawing.SystemColors.Window
        Me.cboWakeUpDay.Enabled = False
        Me.cboWakeUpDay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboWakeUpDay.ItemHeight = 14
        Me.cboWakeUpDay.Location = New System.Drawing.Point(96, 24)
        Me.cboWakeUpDay.Name = "cboWakeUpDay"
        Me.cboWakeUpDay.Size = New System.Drawing.Size(121, 22)
        Me.cboWakeUpDay.TabIndex = 1
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.ForeColor = System.Drawing.Color.Transparent
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(280, 24)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(59, 20)
        Me.Button2.TabIndex = 4
        Me.Button2.UseVisualStyleBackColor = False
        '
        'grdWakupCall
        '
        Me.grdWakupCall.AllowEditing = False
        Me.grdWakupCall.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        Me.grdWakupCall.ColumnInfo = resources.GetString("grdWakupCall.ColumnInfo")
        Me.grdWakupCall.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grdWakupCall.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdWakupCall.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdWakupCall.Location = New System.Drawing.Point(16, 96)
        Me.grdWakupCall.Name = "grdWakupCall"
        Me.grdWakupCall.Rows.DefaultSize = 21
        Me.grdWakupCall.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdWakupCall.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.grdWakupCall.Size = New System.Drawing.Size(328, 168)
        Me.grdWakupCall.StyleInfo = resources.GetString("grdWakupCall.StyleInfo")
        Me.grdWakupCall.TabIndex = 5
        '
        'frmFroPBXGue
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpGuestInfo)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.grpMessages)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroPBXGue"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpGuestInfo.ResumeLayout(False)
        Me.grpGuestInfo.PerformLayout()
        CType(Me.grdGuestInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.grpMessages.ResumeLayout(False)
        CType(Me.grdRmAllocation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdWakupCall, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
