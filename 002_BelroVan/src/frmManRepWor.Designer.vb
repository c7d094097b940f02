<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManRepWor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManRepWor))
        Me.gbMain = New System.Windows.Forms.GroupBox()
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
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.cboCommonArea = New System.Windows.Forms.ComboBox()
        Me.cboRoom = New System.Windows.Forms.ComboBox()
        Me.lblEnd = New System.Windows.Forms.Label()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.lblAssignedTo = New System.Windows.Forms.Label()
        Me.lblCommonArea = New System.Windows.Forms.Label()
        Me.lblRoom = New System.Windows.Forms.Label()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.gbMain.SuspendLayout()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbMain
        '
        Me.gbMain.Controls.Add(Me.cboStatus)
        Me.gbMain.Controls.Add(Me.Label1)
        Me.gbMain.Controls.Add(Me.m_CrystalViewer)
        Me.gbMain.Controls.Add(Me.pbCalStart)
        Me.gbMain.Controls.Add(Me.pbCalEnd)
        Me.gbMain.Controls.Add(Me.pbRefresh)
        Me.gbMain.Controls.Add(Me.cboAssignedTo)
        Me.gbMain.Controls.Add(Me.cboMaintenanceItem)
        Me.gbMain.Controls.Add(Me.lblMaintItem)
        Me.gbMain.Controls.Add(Me.txtEndDate)
        Me.gbMain.Controls.Add(Me.txtStartDate)
        Me.gbMain.Controls.Add(Me.cboCommonArea)
        Me.gbMain.Controls.Add(Me.cboRoom)
        Me.gbMain.Controls.Add(Me.lblEnd)
        Me.gbMain.Controls.Add(Me.lblStart)
        Me.gbMain.Controls.Add(Me.lblAssignedTo)
        Me.gbMain.Controls.Add(Me.lblCommonArea)
        Me.gbMain.Controls.Add(Me.lblRoom)
        Me.gbMain.Controls.Add(Me.Cal1)
        Me.gbMain.Controls.Add(Me.pbPrint)
        Me.gbMain.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbMain.Location = New System.Drawing.Point(0, 0)
        Me.gbMain.Name = "gbMain"
        Me.gbMain.Size = New System.Drawing.Size(914, 595)
        Me.gbMain.TabIndex = 1
        Me.gbMain.TabStop = False
        Me.gbMain.Text = "WORK ORDER ANALYSIS"
        '
        'cboStatus
        '
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStatus.Items.AddRange(New Object() {"ALL", "COMPLETED", "PENDING"})
        Me.cboStatus.Location = New System.Drawing.Point(431, 53)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(120, 22)
        Me.cboStatus.TabIndex = 49
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(431, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 23)
        Me.Label1.TabIndex = 48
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
        Me.m_CrystalViewer.Location = New System.Drawing.Point(21, 88)
        Me.m_CrystalViewer.Name = "m_CrystalViewer"
        Me.m_CrystalViewer.ShowCloseButton = False
        Me.m_CrystalViewer.ShowCopyButton = False
        Me.m_CrystalViewer.ShowGroupTreeButton = False
        Me.m_CrystalViewer.ShowLogo = False
        Me.m_CrystalViewer.ShowParameterPanelButton = False
        Me.m_CrystalViewer.ShowRefreshButton = False
        Me.m_CrystalViewer.Size = New System.Drawing.Size(872, 464)
        Me.m_CrystalViewer.TabIndex = 47
        Me.m_CrystalViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'pbCalStart
        '
        Me.pbCalStart.Image = CType(resources.GetObject("pbCalStart.Image"), System.Drawing.Image)
        Me.pbCalStart.Location = New System.Drawing.Point(648, 48)
        Me.pbCalStart.Name = "pbCalStart"
        Me.pbCalStart.Size = New System.Drawing.Size(24, 22)
        Me.pbCalStart.TabIndex = 39
        Me.pbCalStart.TabStop = False
        '
        'pbCalEnd
        '
        Me.pbCalEnd.Image = CType(resources.GetObject("pbCalEnd.Image"), System.Drawing.Image)
        Me.pbCalEnd.Location = New System.Drawing.Point(760, 48)
        Me.pbCalEnd.Name = "pbCalEnd"
        Me.pbCalEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbCalEnd.TabIndex = 38
        Me.pbCalEnd.TabStop = False
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(808, 32)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 45)
        Me.pbRefresh.TabIndex = 22
        Me.pbRefresh.TabStop = False
        '
        'cboAssignedTo
        '
        Me.cboAssignedTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAssignedTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAssignedTo.Location = New System.Drawing.Point(327, 53)
        Me.cboAssignedTo.Name = "cboAssignedTo"
        Me.cboAssignedTo.Size = New System.Drawing.Size(96, 22)
        Me.cboAssignedTo.TabIndex = 3
        '
        'cboMaintenanceItem
        '
        Me.cboMaintenanceItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMaintenanceItem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMaintenanceItem.Location = New System.Drawing.Point(207, 53)
        Me.cboMaintenanceItem.Name = "cboMaintenanceItem"
        Me.cboMaintenanceItem.Size = New System.Drawing.Size(112, 22)
        Me.cboMaintenanceItem.TabIndex = 2
        '
        'lblMaintItem
        '
        Me.lblMaintItem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMaintItem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaintItem.Location = New System.Drawing.Point(207, 25)
        Me.lblMaintItem.Name = "lblMaintItem"
        Me.lblMaintItem.Size = New System.Drawing.Size(112, 23)
        Me.lblMaintItem.TabIndex = 17
        Me.lblMaintItem.Text = "MAINT ITEM"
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
        'txtStartDate
        '
        Me.txtStartDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartDate.Location = New System.Drawing.Point(560, 48)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(88, 22)
        Me.txtStartDate.TabIndex = 4
        '
        'cboCommonArea
        '
        Me.cboCommonArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCommonArea.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCommonArea.Location = New System.Drawing.Point(89, 53)
        Me.cboCommonArea.Name = "cboCommonArea"
        Me.cboCommonArea.Size = New System.Drawing.Size(110, 22)
        Me.cboCommonArea.TabIndex = 1
        '
        'cboRoom
        '
        Me.cboRoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRoom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRoom.Location = New System.Drawing.Point(10, 53)
        Me.cboRoom.Name = "cboRoom"
        Me.cboRoom.Size = New System.Drawing.Size(71, 22)
        Me.cboRoom.TabIndex = 0
        '
        'lblEnd
        '
        Me.lblEnd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEnd.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnd.Location = New System.Drawing.Point(672, 25)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(113, 23)
        Me.lblEnd.TabIndex = 8
        Me.lblEnd.Text = "END DATE"
        Me.lblEnd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStart
        '
        Me.lblStart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStart.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStart.Location = New System.Drawing.Point(559, 25)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(112, 23)
        Me.lblStart.TabIndex = 7
        Me.lblStart.Text = "START DATE"
        Me.lblStart.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAssignedTo
        '
        Me.lblAssignedTo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAssignedTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAssignedTo.Location = New System.Drawing.Point(327, 25)
        Me.lblAssignedTo.Name = "lblAssignedTo"
        Me.lblAssignedTo.Size = New System.Drawing.Size(96, 23)
        Me.lblAssignedTo.TabIndex = 6
        Me.lblAssignedTo.Text = "ASSIGNED TO"
        Me.lblAssignedTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCommonArea
        '
        Me.lblCommonArea.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommonArea.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommonArea.Location = New System.Drawing.Point(89, 25)
        Me.lblCommonArea.Name = "lblCommonArea"
        Me.lblCommonArea.Size = New System.Drawing.Size(110, 23)
        Me.lblCommonArea.TabIndex = 5
        Me.lblCommonArea.Text = "COMMON AREA"
        Me.lblCommonArea.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRoom
        '
        Me.lblRoom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRoom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoom.Location = New System.Drawing.Point(10, 25)
        Me.lblRoom.Name = "lblRoom"
        Me.lblRoom.Size = New System.Drawing.Size(71, 22)
        Me.lblRoom.TabIndex = 4
        Me.lblRoom.Text = "ROOM #"
        Me.lblRoom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(552, 80)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 46
        Me.Cal1.Visible = False
        '
        'pbPrint
        '
        Me.pbPrint.Enabled = False
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(672, 280)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(90, 45)
        Me.pbPrint.TabIndex = 23
        Me.pbPrint.TabStop = False
        Me.pbPrint.Visible = False
        '
        'frmManRepWor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1016, 583)
        Me.Controls.Add(Me.gbMain)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmManRepWor"
        Me.Text = "frmManReport"
        Me.gbMain.ResumeLayout(False)
        Me.gbMain.PerformLayout()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbMain As System.Windows.Forms.GroupBox
    Friend WithEvents cboMaintenanceItem As System.Windows.Forms.ComboBox
    Friend WithEvents lblMaintItem As System.Windows.Forms.Label
    Friend WithEvents txtEndDate As System.Windows.Forms.TextBox
    Friend WithEvents txtStartDate As System.Windows.Forms.TextBox
    Friend WithEvents cboCommonArea As System.Windows.Forms.ComboBox
    Friend WithEvents cboRoom As System.Windows.Forms.ComboBox
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblAssignedTo As System.Windows.Forms.Label
    Friend WithEvents lblCommonArea As System.Windows.Forms.Label
    Friend WithEvents lblRoom As System.Windows.Forms.Label
    Friend WithEvents cboAssignedTo As System.Windows.Forms.ComboBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents pbCalStart As System.Windows.Forms.PictureBox
    Friend WithEvents pbCalEnd As System.Windows.Forms.PictureBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents m_CrystalViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
