<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManRepPre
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManRepPre))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboStatus = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.m_CrystalViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.pbCalStart = New System.Windows.Forms.PictureBox()
        Me.pbCalEnd = New System.Windows.Forms.PictureBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.cboAssignedTo = New System.Windows.Forms.ComboBox()
        Me.cboMaintenanceItem = New System.Windows.Forms.ComboBox()
        Me.lblMaintItem = New System.Windows.Forms.Label()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.txtstartDate = New System.Windows.Forms.TextBox()
        Me.cboCommonArea = New System.Windows.Forms.ComboBox()
        Me.cboRoom = New System.Windows.Forms.ComboBox()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.lblAssignedTo = New System.Windows.Forms.Label()
        Me.lblCommonArea = New System.Windows.Forms.Label()
        Me.lblRoom = New System.Windows.Forms.Label()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboStatus)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.m_CrystalViewer)
        Me.GroupBox1.Controls.Add(Me.pbCalStart)
        Me.GroupBox1.Controls.Add(Me.pbCalEnd)
        Me.GroupBox1.Controls.Add(Me.pbRefresh)
        Me.GroupBox1.Controls.Add(Me.cboAssignedTo)
        Me.GroupBox1.Controls.Add(Me.cboMaintenanceItem)
        Me.GroupBox1.Controls.Add(Me.lblMaintItem)
        Me.GroupBox1.Controls.Add(Me.txtEndDate)
        Me.GroupBox1.Controls.Add(Me.txtstartDate)
        Me.GroupBox1.Controls.Add(Me.cboCommonArea)
        Me.GroupBox1.Controls.Add(Me.cboRoom)
        Me.GroupBox1.Controls.Add(Me.lblEndDate)
        Me.GroupBox1.Controls.Add(Me.lblStartDate)
        Me.GroupBox1.Controls.Add(Me.lblAssignedTo)
        Me.GroupBox1.Controls.Add(Me.lblCommonArea)
        Me.GroupBox1.Controls.Add(Me.lblRoom)
        Me.GroupBox1.Controls.Add(Me.Cal1)
        Me.GroupBox1.Controls.Add(Me.pbPrint)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 595)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "PREVENTIVE MAINTENANCE ANALYSIS"
        '
        'cboStatus
        '
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStatus.Items.AddRange(New Object() {"ALL", "COMPLETED", "PENDING"})
        Me.cboStatus.Location = New System.Drawing.Point(433, 63)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(120, 22)
        Me.cboStatus.TabIndex = 47
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(433, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 39)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "STATUS"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'm_CrystalViewer
        '
        Me.m_CrystalViewer.ActiveViewIndex = -1
        Me.m_CrystalViewer.AutoScroll = True
        Me.m_CrystalViewer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_CrystalViewer.CachedPageNumberPerDoc = 10
        Me.m_CrystalViewer.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_CrystalViewer.EnableDrillDown = False
        Me.m_CrystalViewer.Location = New System.Drawing.Point(21, 100)
        Me.m_CrystalViewer.Name = "m_CrystalViewer"
        Me.m_CrystalViewer.ShowCloseButton = False
        Me.m_CrystalViewer.ShowCopyButton = False
        Me.m_CrystalViewer.ShowGroupTreeButton = False
        Me.m_CrystalViewer.ShowLogo = False
        Me.m_CrystalViewer.ShowParameterPanelButton = False
        Me.m_CrystalViewer.ShowRefreshButton = False
        Me.m_CrystalViewer.Size = New System.Drawing.Size(872, 457)
        Me.m_CrystalViewer.TabIndex = 45
        Me.m_CrystalViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'pbCalStart
        '
        Me.pbCalStart.Image = CType(resources.GetObject("pbCalStart.Image"), System.Drawing.Image)
        Me.pbCalStart.Location = New System.Drawing.Point(649, 48)
        Me.pbCalStart.Name = "pbCalStart"
        Me.pbCalStart.Size = New System.Drawing.Size(25, 22)
        Me.pbCalStart.TabIndex = 41
        Me.pbCalStart.TabStop = False
        '
        'pbCalEnd
        '
        Me.pbCalEnd.BackgroundImage = CType(resources.GetObject("pbCalEnd.BackgroundImage"), System.Drawing.Image)
        Me.pbCalEnd.Image = CType(resources.GetObject("pbCalEnd.Image"), System.Drawing.Image)
        Me.pbCalEnd.Location = New System.Drawing.Point(762, 48)
        Me.pbCalEnd.Name = "pbCalEnd"
        Me.pbCalEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbCalEnd.TabIndex = 40
        Me.pbCalEnd.TabStop = False
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(808, 30)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 45)
        Me.pbRefresh.TabIndex = 24
        Me.pbRefresh.TabStop = False
        '
        'cboAssignedTo
        '
        Me.cboAssignedTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAssignedTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAssignedTo.Location = New System.Drawing.Point(328, 63)
        Me.cboAssignedTo.Name = "cboAssignedTo"
        Me.cboAssignedTo.Size = New System.Drawing.Size(99, 22)
        Me.cboAssignedTo.TabIndex = 3
        '
        'cboMaintenanceItem
        '
        Me.cboMaintenanceItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMaintenanceItem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMaintenanceItem.Location = New System.Drawing.Point(207, 63)
        Me.cboMaintenanceItem.Name = "cboMaintenanceItem"
        Me.cboMaintenanceItem.Size = New System.Drawing.Size(115, 22)
        Me.cboMaintenanceItem.TabIndex = 2
        '
        'lblMaintItem
        '
        Me.lblMaintItem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMaintItem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaintItem.Location = New System.Drawing.Point(207, 19)
        Me.lblMaintItem.Name = "lblMaintItem"
        Me.lblMaintItem.Size = New System.Drawing.Size(115, 39)
        Me.lblMaintItem.TabIndex = 17
        Me.lblMaintItem.Text = "PREVENT ITEM"
        Me.lblMaintItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtEndDate
        '
        Me.txtEndDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndDate.Location = New System.Drawing.Point(672, 48)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(90, 22)
        Me.txtEndDate.TabIndex = 5
        '
        'txtstartDate
        '
        Me.txtstartDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtstartDate.Location = New System.Drawing.Point(559, 48)
        Me.txtstartDate.Name = "txtstartDate"
        Me.txtstartDate.Size = New System.Drawing.Size(90, 22)
        Me.txtstartDate.TabIndex = 4
        '
        'cboCommonArea
        '
        Me.cboCommonArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCommonArea.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCommonArea.Location = New System.Drawing.Point(87, 63)
        Me.cboCommonArea.Name = "cboCommonArea"
        Me.cboCommonArea.Size = New System.Drawing.Size(114, 22)
        Me.cboCommonArea.TabIndex = 1
        '
        'cboRoom
        '
        Me.cboRoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRoom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRoom.Location = New System.Drawing.Point(10, 63)
        Me.cboRoom.Name = "cboRoom"
        Me.cboRoom.Size = New System.Drawing.Size(71, 22)
        Me.cboRoom.TabIndex = 0
        '
        'lblEndDate
        '
        Me.lblEndDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEndDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndDate.Location = New System.Drawing.Point(672, 25)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(113, 23)
        Me.lblEndDate.TabIndex = 8
        Me.lblEndDate.Text = "END DATE"
        Me.lblEndDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStartDate
        '
        Me.lblStartDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStartDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartDate.Location = New System.Drawing.Point(559, 25)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(113, 23)
        Me.lblStartDate.TabIndex = 7
        Me.lblStartDate.Text = "START DATE"
        Me.lblStartDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAssignedTo
        '
        Me.lblAssignedTo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAssignedTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAssignedTo.Location = New System.Drawing.Point(328, 19)
        Me.lblAssignedTo.Name = "lblAssignedTo"
        Me.lblAssignedTo.Size = New System.Drawing.Size(99, 39)
        Me.lblAssignedTo.TabIndex = 6
        Me.lblAssignedTo.Text = "ASSIGNED TO"
        Me.lblAssignedTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCommonArea
        '
        Me.lblCommonArea.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommonArea.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommonArea.Location = New System.Drawing.Point(87, 19)
        Me.lblCommonArea.Name = "lblCommonArea"
        Me.lblCommonArea.Size = New System.Drawing.Size(114, 39)
        Me.lblCommonArea.TabIndex = 5
        Me.lblCommonArea.Text = "COMMON AREA"
        Me.lblCommonArea.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRoom
        '
        Me.lblRoom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRoom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoom.Location = New System.Drawing.Point(10, 19)
        Me.lblRoom.Name = "lblRoom"
        Me.lblRoom.Size = New System.Drawing.Size(71, 38)
        Me.lblRoom.TabIndex = 4
        Me.lblRoom.Text = "ROOM #"
        Me.lblRoom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(560, 80)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 44
        Me.Cal1.Visible = False
        '
        'pbPrint
        '
        Me.pbPrint.Enabled = False
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(672, 200)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(90, 45)
        Me.pbPrint.TabIndex = 25
        Me.pbPrint.TabStop = False
        Me.pbPrint.Visible = False
        '
        'frmManRepPre
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1024, 610)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmManRepPre"
        Me.Text = "frmManRepPre"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents lblMaintItem As Label
    Friend WithEvents txtEndDate As TextBox
    Friend WithEvents txtstartDate As TextBox
    Friend WithEvents cboCommonArea As ComboBox
    Friend WithEvents cboRoom As ComboBox
    Friend WithEvents lblEndDate As Label
    Friend WithEvents lblStartDate As Label
    Friend WithEvents lblAssignedTo As Label
    Friend WithEvents lblCommonArea As Label
    Friend WithEvents lblRoom As Label
    Friend WithEvents cboAssignedTo As ComboBox
    Friend WithEvents cboMaintenanceItem As ComboBox
    Friend WithEvents pbPrint As PictureBox
    Friend WithEvents pbRefresh As PictureBox
    Friend WithEvents pbCalStart As PictureBox
    Friend WithEvents pbCalEnd As PictureBox
    Friend WithEvents Cal1 As MonthCalendar
    Friend WithEvents m_CrystalViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents Label1 As Label
    Friend WithEvents cboStatus As ComboBox
End Class
