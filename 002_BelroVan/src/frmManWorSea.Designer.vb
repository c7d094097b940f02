<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManWorSea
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

    Friend WithEvents txtEndDate As System.Windows.Forms.TextBox
    Friend WithEvents txtStartDate As System.Windows.Forms.TextBox
    Friend WithEvents cboRooms As System.Windows.Forms.ComboBox
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents grdWorkSearchOrders As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboAssignedTo As System.Windows.Forms.ComboBox
    Friend WithEvents lblRoom As System.Windows.Forms.Label
    Friend WithEvents rdoComplete As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPending As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAll As System.Windows.Forms.RadioButton
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblAssign As System.Windows.Forms.Label
    Friend WithEvents lblCommon As System.Windows.Forms.Label
    Friend WithEvents gbWorkOrderSearch As System.Windows.Forms.GroupBox
    Friend WithEvents cboCommonArea As System.Windows.Forms.ComboBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents pbCalStart As System.Windows.Forms.PictureBox
    Friend WithEvents pbCalEnd As System.Windows.Forms.PictureBox
<System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManWorSea))
        Me.gbWorkOrderSearch = New System.Windows.Forms.GroupBox()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.pbCalEnd = New System.Windows.Forms.PictureBox()
        Me.pbCalStart = New System.Windows.Forms.PictureBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.cboAssignedTo = New System.Windows.Forms.ComboBox()
        Me.grdWorkSearchOrders = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.cboCommonArea = New System.Windows.Forms.ComboBox()
        Me.cboRooms = New System.Windows.Forms.ComboBox()
        Me.lblEnd = New System.Windows.Forms.Label()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.lblAssign = New System.Windows.Forms.Label()
        Me.lblCommon = New System.Windows.Forms.Label()
        Me.lblRoom = New System.Windows.Forms.Label()
        Me.rdoComplete = New System.Windows.Forms.RadioButton()
        Me.rdoPending = New System.Windows.Forms.RadioButton()
        Me.rdoAll = New System.Windows.Forms.RadioButton()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.gbWorkOrderSearch.SuspendLayout()
        CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdWorkSearchOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbWorkOrderSearch
        '
        Me.gbWorkOrderSearch.Controls.Add(Me.Cal1)
        Me.gbWorkOrderSearch.Controls.Add(Me.pbCalEnd)
        Me.gbWorkOrderSearch.Controls.Add(Me.pbCalStart)
        Me.gbWorkOrderSearch.Controls.Add(Me.pbRefresh)
        Me.gbWorkOrderSearch.Controls.Add(Me.cboAssignedTo)
        Me.gbWorkOrderSearch.Controls.Add(Me.grdWorkSearchOrders)
        Me.gbWorkOrderSearch.Controls.Add(Me.txtEndDate)
        Me.gbWorkOrderSearch.Controls.Add(Me.txtStartDate)
        Me.gbWorkOrderSearch.Controls.Add(Me.cboCommonArea)
        Me.gbWorkOrderSearch.Controls.Add(Me.cboRooms)
        Me.gbWorkOrderSearch.Controls.Add(Me.lblEnd)
        Me.gbWorkOrderSearch.Controls.Add(Me.lblStart)
        Me.gbWorkOrderSearch.Controls.Add(Me.lblAssign)
        Me.gbWorkOrderSearch.Controls.Add(Me.lblCommon)
        Me.gbWorkOrderSearch.Controls.Add(Me.lblRoom)
        Me.gbWorkOrderSearch.Controls.Add(Me.rdoComplete)
        Me.gbWorkOrderSearch.Controls.Add(Me.rdoPending)
        Me.gbWorkOrderSearch.Controls.Add(Me.rdoAll)
        Me.gbWorkOrderSearch.Controls.Add(Me.lblSearch)
        Me.gbWorkOrderSearch.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbWorkOrderSearch.Location = New System.Drawing.Point(0, 0)
        Me.gbWorkOrderSearch.Name = "gbWorkOrderSearch"
        Me.gbWorkOrderSearch.Size = New System.Drawing.Size(914, 595)
        Me.gbWorkOrderSearch.TabIndex = 0
        Me.gbWorkOrderSearch.TabStop = False
        Me.gbWorkOrderSearch.Text = "WORK ORDER SEARCH"
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(520, 497)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 42
        Me.Cal1.Visible = False
        '
        'pbCalEnd
        '
        Me.pbCalEnd.Image = CType(resources.GetObject("pbCalEnd.Image"), System.Drawing.Image)
        Me.pbCalEnd.Location = New System.Drawing.Point(779, 60)
        Me.pbCalEnd.Name = "pbCalEnd"
        Me.pbCalEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbCalEnd.TabIndex = 20
        Me.pbCalEnd.TabStop = False
        '
        'pbCalStart
        '
        Me.pbCalStart.Image = CType(resources.GetObject("pbCalStart.Image"), System.Drawing.Image)
        Me.pbCalStart.Location = New System.Drawing.Point(658, 60)
        Me.pbCalStart.Name = "pbCalStart"
        Me.pbCalStart.Size = New System.Drawing.Size(25, 22)
        Me.pbCalStart.TabIndex = 19
        Me.pbCalStart.TabStop = False
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(814, 29)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 45)
        Me.pbRefresh.TabIndex = 17
        Me.pbRefresh.TabStop = False
        '
        'cboAssignedTo
        '
        Me.cboAssignedTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAssignedTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAssignedTo.Location = New System.Drawing.Point(449, 61)
        Me.cboAssignedTo.Name = "cboAssignedTo"
        Me.cboAssignedTo.Size = New System.Drawing.Size(115, 22)
        Me.cboAssignedTo.TabIndex = 5
        '
        'grdWorkSearchOrders
        '
        Me.grdWorkSearchOrders.BackColor = System.Drawing.Color.White
        Me.grdWorkSearchOrders.ColumnInfo = "10,1,0,0,0,105,Columns:"
        Me.grdWorkSearchOrders.ExtendLastCol = True
        Me.grdWorkSearchOrders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdWorkSearchOrders.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdWorkSearchOrders.Location = New System.Drawing.Point(10, 112)
        Me.grdWorkSearchOrders.Name = "grdWorkSearchOrders"
        Me.grdWorkSearchOrders.Rows.DefaultSize = 21
        Me.grdWorkSearchOrders.Size = New System.Drawing.Size(894, 472)
        Me.grdWorkSearchOrders.StyleInfo = resources.GetString("grdWorkSearchOrders.StyleInfo")
        Me.grdWorkSearchOrders.TabIndex = 16
        Me.grdWorkSearchOrders.TabStop = False
        Me.grdWorkSearchOrders.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdWorkSearchOrders.Tree.NodeImageCollapsed = CType(resources.GetObject("grdWorkSearchOrders.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdWorkSearchOrders.Tree.NodeImageExpanded = CType(resources.GetObject("grdWorkSearchOrders.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'txtEndDate
        '
        Me.txtEndDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndDate.Location = New System.Drawing.Point(691, 60)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(87, 22)
        Me.txtEndDate.TabIndex = 7
        '
        'txtStartDate
        '
        Me.txtStartDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartDate.Location = New System.Drawing.Point(570, 60)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(87, 22)
        Me.txtStartDate.TabIndex = 6
        '
        'cboCommonArea
        '
        Me.cboCommonArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCommonArea.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCommonArea.Location = New System.Drawing.Point(328, 61)
        Me.cboCommonArea.Name = "cboCommonArea"
        Me.cboCommonArea.Size = New System.Drawing.Size(115, 22)
        Me.cboCommonArea.TabIndex = 4
        '
        'cboRooms
        '
        Me.cboRooms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRooms.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRooms.Location = New System.Drawing.Point(207, 60)
        Me.cboRooms.Name = "cboRooms"
        Me.cboRooms.Size = New System.Drawing.Size(115, 22)
        Me.cboRooms.TabIndex = 3
        '
        'lblEnd
        '
        Me.lblEnd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEnd.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnd.Location = New System.Drawing.Point(691, 29)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(115, 23)
        Me.lblEnd.TabIndex = 8
        Me.lblEnd.Text = "END DATE"
        Me.lblEnd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStart
        '
        Me.lblStart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStart.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStart.Location = New System.Drawing.Point(570, 29)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(115, 23)
        Me.lblStart.TabIndex = 7
        Me.lblStart.Text = "START DATE"
        Me.lblStart.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAssign
        '
        Me.lblAssign.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAssign.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAssign.Location = New System.Drawing.Point(449, 29)
        Me.lblAssign.Name = "lblAssign"
        Me.lblAssign.Size = New System.Drawing.Size(115, 23)
        Me.lblAssign.TabIndex = 6
        Me.lblAssign.Text = "ASSIGNED TO"
        Me.lblAssign.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCommon
        '
        Me.lblCommon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommon.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommon.Location = New System.Drawing.Point(328, 29)
        Me.lblCommon.Name = "lblCommon"
        Me.lblCommon.Size = New System.Drawing.Size(115, 23)
        Me.lblCommon.TabIndex = 5
        Me.lblCommon.Text = "COMMON AREA"
        Me.lblCommon.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRoom
        '
        Me.lblRoom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRoom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoom.Location = New System.Drawing.Point(207, 29)
        Me.lblRoom.Name = "lblRoom"
        Me.lblRoom.Size = New System.Drawing.Size(115, 23)
        Me.lblRoom.TabIndex = 4
        Me.lblRoom.Text = "ROOM #"
        Me.lblRoom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rdoComplete
        '
        Me.rdoComplete.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoComplete.Location = New System.Drawing.Point(87, 80)
        Me.rdoComplete.Name = "rdoComplete"
        Me.rdoComplete.Size = New System.Drawing.Size(109, 24)
        Me.rdoComplete.TabIndex = 2
        Me.rdoComplete.Text = "COMPLETED"
        '
        'rdoPending
        '
        Me.rdoPending.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoPending.Location = New System.Drawing.Point(87, 48)
        Me.rdoPending.Name = "rdoPending"
        Me.rdoPending.Size = New System.Drawing.Size(109, 24)
        Me.rdoPending.TabIndex = 1
        Me.rdoPending.Text = "PENDING"
        '
        'rdoAll
        '
        Me.rdoAll.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoAll.Location = New System.Drawing.Point(87, 16)
        Me.rdoAll.Name = "rdoAll"
        Me.rdoAll.Size = New System.Drawing.Size(109, 24)
        Me.rdoAll.TabIndex = 0
        Me.rdoAll.Text = "ALL"
        '
        'lblSearch
        '
        Me.lblSearch.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSearch.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.Location = New System.Drawing.Point(6, 16)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(75, 20)
        Me.lblSearch.TabIndex = 0
        Me.lblSearch.Text = "SEARCH"
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbPrint
        '
        Me.pbPrint.Enabled = False
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(920, 120)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(90, 45)
        Me.pbPrint.TabIndex = 18
        Me.pbPrint.TabStop = False
        Me.pbPrint.Visible = False
        '
        'frmManWorSea
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1024, 610)
        Me.Controls.Add(Me.gbWorkOrderSearch)
        Me.Controls.Add(Me.pbPrint)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmManWorSea"
        Me.Text = "frmManWorSea"
        Me.gbWorkOrderSearch.ResumeLayout(False)
        Me.gbWorkOrderSearch.PerformLayout()
        CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdWorkSearchOrders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
