<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPOS_Reports
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPOS_Reports))
        Me.grpPOSReports = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboRevenueCenter = New System.Windows.Forms.ComboBox()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.pbExit = New System.Windows.Forms.PictureBox()
        Me.lblReportName = New System.Windows.Forms.Label()
        Me.cboReportName = New System.Windows.Forms.ComboBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.pbArrivalEnd = New System.Windows.Forms.PictureBox()
        Me.pbArrivalStart = New System.Windows.Forms.PictureBox()
        Me.txtDateEnd = New System.Windows.Forms.TextBox()
        Me.txtDateBeg = New System.Windows.Forms.TextBox()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.m_CrystalViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.grpPOSReports.SuspendLayout()
        CType(Me.pbExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrivalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpPOSReports
        '
        Me.grpPOSReports.Controls.Add(Me.Label1)
        Me.grpPOSReports.Controls.Add(Me.cboRevenueCenter)
        Me.grpPOSReports.Controls.Add(Me.Cal1)
        Me.grpPOSReports.Controls.Add(Me.lblEndDate)
        Me.grpPOSReports.Controls.Add(Me.pbExit)
        Me.grpPOSReports.Controls.Add(Me.lblReportName)
        Me.grpPOSReports.Controls.Add(Me.cboReportName)
        Me.grpPOSReports.Controls.Add(Me.pbRefresh)
        Me.grpPOSReports.Controls.Add(Me.pbArrivalEnd)
        Me.grpPOSReports.Controls.Add(Me.pbArrivalStart)
        Me.grpPOSReports.Controls.Add(Me.txtDateEnd)
        Me.grpPOSReports.Controls.Add(Me.txtDateBeg)
        Me.grpPOSReports.Controls.Add(Me.lblStartDate)
        Me.grpPOSReports.Controls.Add(Me.m_CrystalViewer)
        Me.grpPOSReports.Controls.Add(Me.lblWarning)
        Me.grpPOSReports.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpPOSReports.Location = New System.Drawing.Point(12, 12)
        Me.grpPOSReports.Name = "grpPOSReports"
        Me.grpPOSReports.Size = New System.Drawing.Size(998, 742)
        Me.grpPOSReports.TabIndex = 1
        Me.grpPOSReports.TabStop = False
        Me.grpPOSReports.Text = "POS Reports"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(194, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 14)
        Me.Label1.TabIndex = 178
        Me.Label1.Text = "Revenue Center:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboRevenueCenter
        '
        Me.cboRevenueCenter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRevenueCenter.ItemHeight = 14
        Me.cboRevenueCenter.Location = New System.Drawing.Point(336, 51)
        Me.cboRevenueCenter.Name = "cboRevenueCenter"
        Me.cboRevenueCenter.Size = New System.Drawing.Size(211, 22)
        Me.cboRevenueCenter.TabIndex = 177
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Location = New System.Drawing.Point(64, 172)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 125
        Me.Cal1.Visible = False
        '
        'lblEndDate
        '
        Me.lblEndDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndDate.Location = New System.Drawing.Point(8, 51)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(48, 16)
        Me.lblEndDate.TabIndex = 176
        Me.lblEndDate.Text = "End"
        Me.lblEndDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbExit
        '
        Me.pbExit.Image = CType(resources.GetObject("pbExit.Image"), System.Drawing.Image)
        Me.pbExit.Location = New System.Drawing.Point(890, 72)
        Me.pbExit.Name = "pbExit"
        Me.pbExit.Size = New System.Drawing.Size(91, 44)
        Me.pbExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbExit.TabIndex = 175
        Me.pbExit.TabStop = False
        '
        'lblReportName
        '
        Me.lblReportName.Location = New System.Drawing.Point(194, 21)
        Me.lblReportName.Name = "lblReportName"
        Me.lblReportName.Size = New System.Drawing.Size(136, 14)
        Me.lblReportName.TabIndex = 174
        Me.lblReportName.Text = "Report:"
        Me.lblReportName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboReportName
        '
        Me.cboReportName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReportName.ItemHeight = 14
        Me.cboReportName.Items.AddRange(New Object() {"Tip Report", "Sales Report", "Item Report"})
        Me.cboReportName.Location = New System.Drawing.Point(336, 18)
        Me.cboReportName.Name = "cboReportName"
        Me.cboReportName.Size = New System.Drawing.Size(211, 22)
        Me.cboReportName.TabIndex = 173
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(890, 17)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(91, 44)
        Me.pbRefresh.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbRefresh.TabIndex = 166
        Me.pbRefresh.TabStop = False
        '
        'lblWarning
        '
        Me.lblWarning.Location = New System.Drawing.Point(197, 391)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(558, 30)
        Me.lblWarning.TabIndex = 140
        Me.lblWarning.Text = "Please select desired report."
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblWarning.Visible = False
        '
        'pbArrivalEnd
        '
        Me.pbArrivalEnd.Image = Global.BelroVan.My.Resources.Resources.frmFroRes___btnCal1
        Me.pbArrivalEnd.Location = New System.Drawing.Point(160, 48)
        Me.pbArrivalEnd.Name = "pbArrivalEnd"
        Me.pbArrivalEnd.Size = New System.Drawing.Size(25, 24)
        Me.pbArrivalEnd.TabIndex = 121
        Me.pbArrivalEnd.TabStop = False
        '
        'pbArrivalStart
        '
        Me.pbArrivalStart.Image = Global.BelroVan.My.Resources.Resources.frmFroRes___btnCal1
        Me.pbArrivalStart.Location = New System.Drawing.Point(160, 16)
        Me.pbArrivalStart.Name = "pbArrivalStart"
        Me.pbArrivalStart.Size = New System.Drawing.Size(25, 24)
        Me.pbArrivalStart.TabIndex = 120
        Me.pbArrivalStart.TabStop = False
        '
        'txtDateEnd
        '
        Me.txtDateEnd.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateEnd.Location = New System.Drawing.Point(64, 49)
        Me.txtDateEnd.Name = "txtDateEnd"
        Me.txtDateEnd.Size = New System.Drawing.Size(96, 22)
        Me.txtDateEnd.TabIndex = 4
        '
        'txtDateBeg
        '
        Me.txtDateBeg.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateBeg.Location = New System.Drawing.Point(64, 17)
        Me.txtDateBeg.Name = "txtDateBeg"
        Me.txtDateBeg.Size = New System.Drawing.Size(96, 22)
        Me.txtDateBeg.TabIndex = 2
        '
        'lblStartDate
        '
        Me.lblStartDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartDate.Location = New System.Drawing.Point(8, 20)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(48, 16)
        Me.lblStartDate.TabIndex = 1
        Me.lblStartDate.Text = "Start"
        Me.lblStartDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'm_CrystalViewer
        '
        Me.m_CrystalViewer.ActiveViewIndex = -1
        Me.m_CrystalViewer.AutoScroll = True
        Me.m_CrystalViewer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_CrystalViewer.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_CrystalViewer.EnableDrillDown = False
        Me.m_CrystalViewer.Location = New System.Drawing.Point(16, 121)
        Me.m_CrystalViewer.Name = "m_CrystalViewer"
        Me.m_CrystalViewer.ShowCloseButton = False
        Me.m_CrystalViewer.ShowCopyButton = False
        Me.m_CrystalViewer.ShowGroupTreeButton = False
        Me.m_CrystalViewer.ShowLogo = False
        Me.m_CrystalViewer.ShowParameterPanelButton = False
        Me.m_CrystalViewer.ShowRefreshButton = False
        Me.m_CrystalViewer.Size = New System.Drawing.Size(966, 604)
        Me.m_CrystalViewer.TabIndex = 8
        Me.m_CrystalViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'frmPOS_Reports
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1022, 766)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpPOSReports)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPOS_Reports"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grpPOSReports.ResumeLayout(False)
        Me.grpPOSReports.PerformLayout()
        CType(Me.pbExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrivalEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpPOSReports As System.Windows.Forms.GroupBox
    Friend WithEvents pbExit As System.Windows.Forms.PictureBox
    Friend WithEvents lblReportName As System.Windows.Forms.Label
    Friend WithEvents cboReportName As System.Windows.Forms.ComboBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents pbArrivalEnd As System.Windows.Forms.PictureBox
    Friend WithEvents pbArrivalStart As System.Windows.Forms.PictureBox
    Friend WithEvents txtDateEnd As System.Windows.Forms.TextBox
    Friend WithEvents txtDateBeg As System.Windows.Forms.TextBox
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents m_CrystalViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboRevenueCenter As System.Windows.Forms.ComboBox
End Class
