<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRepInHouse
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRepInHouse))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkOnlyCheckedIn = New System.Windows.Forms.CheckBox()
        Me.chkIncludeCheckOut = New System.Windows.Forms.CheckBox()
        Me.chkComments = New System.Windows.Forms.CheckBox()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.cboSortBy = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboGroups = New System.Windows.Forms.ComboBox()
        Me.cboIncGroups = New System.Windows.Forms.ComboBox()
        Me.lblGroups = New System.Windows.Forms.Label()
        Me.cboReports = New System.Windows.Forms.ComboBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pbAsOf = New System.Windows.Forms.PictureBox()
        Me.txtAsOf = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.m_CrystalViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.cboExtras = New System.Windows.Forms.ComboBox()
        Me.chkIncludeAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAsOf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkOnlyCheckedIn)
        Me.GroupBox1.Controls.Add(Me.chkIncludeCheckOut)
        Me.GroupBox1.Controls.Add(Me.chkComments)
        Me.GroupBox1.Controls.Add(Me.lblWarning)
        Me.GroupBox1.Controls.Add(Me.cboSortBy)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cboGroups)
        Me.GroupBox1.Controls.Add(Me.cboIncGroups)
        Me.GroupBox1.Controls.Add(Me.lblGroups)
        Me.GroupBox1.Controls.Add(Me.cboReports)
        Me.GroupBox1.Controls.Add(Me.pbRefresh)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.pbAsOf)
        Me.GroupBox1.Controls.Add(Me.txtAsOf)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.pbPrint)
        Me.GroupBox1.Controls.Add(Me.Cal1)
        Me.GroupBox1.Controls.Add(Me.m_CrystalViewer)
        Me.GroupBox1.Controls.Add(Me.cboExtras)
        Me.GroupBox1.Controls.Add(Me.chkIncludeAll)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(904, 592)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "In-House"
        '
        'chkOnlyCheckedIn
        '
        Me.chkOnlyCheckedIn.Checked = True
        Me.chkOnlyCheckedIn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOnlyCheckedIn.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOnlyCheckedIn.Location = New System.Drawing.Point(580, 85)
        Me.chkOnlyCheckedIn.Name = "chkOnlyCheckedIn"
        Me.chkOnlyCheckedIn.Size = New System.Drawing.Size(302, 19)
        Me.chkOnlyCheckedIn.TabIndex = 139
        Me.chkOnlyCheckedIn.Text = "Only Checked In (Ignore Date)"
        Me.chkOnlyCheckedIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkOnlyCheckedIn.Visible = False
        '
        'chkIncludeCheckOut
        '
        Me.chkIncludeCheckOut.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncludeCheckOut.Location = New System.Drawing.Point(24, 78)
        Me.chkIncludeCheckOut.Name = "chkIncludeCheckOut"
        Me.chkIncludeCheckOut.Size = New System.Drawing.Size(265, 16)
        Me.chkIncludeCheckOut.TabIndex = 138
        Me.chkIncludeCheckOut.Text = "Include C/O w/Bal"
        '
        'chkComments
        '
        Me.chkComments.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkComments.Location = New System.Drawing.Point(24, 54)
        Me.chkComments.Name = "chkComments"
        Me.chkComments.Size = New System.Drawing.Size(265, 16)
        Me.chkComments.TabIndex = 137
        Me.chkComments.Text = "Include Guest Comments"
        '
        'lblWarning
        '
        Me.lblWarning.Location = New System.Drawing.Point(336, 312)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(232, 24)
        Me.lblWarning.TabIndex = 135
        Me.lblWarning.Text = "No records match your criteria."
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblWarning.Visible = False
        '
        'cboSortBy
        '
        Me.cboSortBy.ItemHeight = 14
        Me.cboSortBy.Items.AddRange(New Object() {"Guest Name", "Room #"})
        Me.cboSortBy.Location = New System.Drawing.Point(382, 36)
        Me.cboSortBy.Name = "cboSortBy"
        Me.cboSortBy.Size = New System.Drawing.Size(128, 22)
        Me.cboSortBy.TabIndex = 132
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(274, 39)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(102, 16)
        Me.Label5.TabIndex = 131
        Me.Label5.Text = "Sort by"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboGroups
        '
        Me.cboGroups.ItemHeight = 14
        Me.cboGroups.Location = New System.Drawing.Point(614, 60)
        Me.cboGroups.Name = "cboGroups"
        Me.cboGroups.Size = New System.Drawing.Size(144, 22)
        Me.cboGroups.TabIndex = 7
        '
        'cboIncGroups
        '
        Me.cboIncGroups.ItemHeight = 14
        Me.cboIncGroups.Items.AddRange(New Object() {"Include", "Exclude", "Groups Only"})
        Me.cboIncGroups.Location = New System.Drawing.Point(382, 60)
        Me.cboIncGroups.Name = "cboIncGroups"
        Me.cboIncGroups.Size = New System.Drawing.Size(128, 22)
        Me.cboIncGroups.TabIndex = 129
        '
        'lblGroups
        '
        Me.lblGroups.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.lblGroups.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroups.Location = New System.Drawing.Point(295, 63)
        Me.lblGroups.Name = "lblGroups"
        Me.lblGroups.Size = New System.Drawing.Size(81, 16)
        Me.lblGroups.TabIndex = 128
        Me.lblGroups.Text = "Groups"
        Me.lblGroups.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboReports
        '
        Me.cboReports.DropDownWidth = 200
        Me.cboReports.ItemHeight = 14
        Me.cboReports.Items.AddRange(New Object() {"In House", "In House History Frequency", "Company Listing", "Parking Lot", "Charge Verification", "Extra Locator", "Market Segmentation", "Driver's License"})
        Me.cboReports.Location = New System.Drawing.Point(614, 36)
        Me.cboReports.Name = "cboReports"
        Me.cboReports.Size = New System.Drawing.Size(144, 22)
        Me.cboReports.TabIndex = 6
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(808, 13)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 48)
        Me.pbRefresh.TabIndex = 127
        Me.pbRefresh.TabStop = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(527, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Report"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbAsOf
        '
        Me.pbAsOf.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbAsOf.Location = New System.Drawing.Point(198, 25)
        Me.pbAsOf.Name = "pbAsOf"
        Me.pbAsOf.Size = New System.Drawing.Size(25, 24)
        Me.pbAsOf.TabIndex = 120
        Me.pbAsOf.TabStop = False
        '
        'txtAsOf
        '
        Me.txtAsOf.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAsOf.Location = New System.Drawing.Point(99, 25)
        Me.txtAsOf.Name = "txtAsOf"
        Me.txtAsOf.Size = New System.Drawing.Size(100, 22)
        Me.txtAsOf.TabIndex = 2
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(21, 27)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(72, 16)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "As Of"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbPrint
        '
        Me.pbPrint.Enabled = False
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(792, 152)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(90, 48)
        Me.pbPrint.TabIndex = 0
        Me.pbPrint.TabStop = False
        Me.pbPrint.Visible = False
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Location = New System.Drawing.Point(8, 492)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 125
        Me.Cal1.Visible = False
        '
        'm_CrystalViewer
        '
        Me.m_CrystalViewer.ActiveViewIndex = -1
        Me.m_CrystalViewer.AutoScroll = True
        Me.m_CrystalViewer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_CrystalViewer.CachedPageNumberPerDoc = 10
        Me.m_CrystalViewer.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_CrystalViewer.EnableDrillDown = False
        Me.m_CrystalViewer.Location = New System.Drawing.Point(8, 109)
        Me.m_CrystalViewer.Name = "m_CrystalViewer"
        Me.m_CrystalViewer.ShowCloseButton = False
        Me.m_CrystalViewer.ShowCopyButton = False
        Me.m_CrystalViewer.ShowGroupTreeButton = False
        Me.m_CrystalViewer.ShowLogo = False
        Me.m_CrystalViewer.ShowParameterPanelButton = False
        Me.m_CrystalViewer.ShowRefreshButton = False
        Me.m_CrystalViewer.Size = New System.Drawing.Size(888, 475)
        Me.m_CrystalViewer.TabIndex = 8
        Me.m_CrystalViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'cboExtras
        '
        Me.cboExtras.Enabled = False
        Me.cboExtras.ItemHeight = 14
        Me.cboExtras.Location = New System.Drawing.Point(614, 60)
        Me.cboExtras.Name = "cboExtras"
        Me.cboExtras.Size = New System.Drawing.Size(136, 22)
        Me.cboExtras.TabIndex = 136
        Me.cboExtras.Visible = False
        '
        'chkIncludeAll
        '
        Me.chkIncludeAll.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncludeAll.Location = New System.Drawing.Point(580, 63)
        Me.chkIncludeAll.Name = "chkIncludeAll"
        Me.chkIncludeAll.Size = New System.Drawing.Size(178, 16)
        Me.chkIncludeAll.TabIndex = 8
        Me.chkIncludeAll.Text = "Include All"
        Me.chkIncludeAll.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkIncludeAll.Visible = False
        '
        'frmRepInHouse
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRepInHouse"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAsOf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents m_CrystalViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboReports As System.Windows.Forms.ComboBox
    Friend WithEvents cboIncGroups As System.Windows.Forms.ComboBox
    Friend WithEvents cboGroups As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboSortBy As System.Windows.Forms.ComboBox
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents pbAsOf As System.Windows.Forms.PictureBox
    Friend WithEvents txtAsOf As System.Windows.Forms.TextBox
    Friend WithEvents lblGroups As System.Windows.Forms.Label
    Friend WithEvents cboExtras As System.Windows.Forms.ComboBox
    Friend WithEvents chkComments As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeCheckOut As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkOnlyCheckedIn As System.Windows.Forms.CheckBox
End Class
