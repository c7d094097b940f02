<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRevMngProjOcc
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents m_CrystalViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents pbArrivalEnd As System.Windows.Forms.PictureBox
    Friend WithEvents pbArrivalStart As System.Windows.Forms.PictureBox
    Friend WithEvents txtResArrival2 As System.Windows.Forms.TextBox
    Friend WithEvents txtResArrival1 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboComparisson As System.Windows.Forms.ComboBox
    Friend WithEvents Sa As System.Windows.Forms.CheckBox
    Friend WithEvents F As System.Windows.Forms.CheckBox
    Friend WithEvents Th As System.Windows.Forms.CheckBox
    Friend WithEvents W As System.Windows.Forms.CheckBox
    Friend WithEvents T As System.Windows.Forms.CheckBox
    Friend WithEvents M As System.Windows.Forms.CheckBox
    Friend WithEvents S As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRevMngProjOcc))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Sa = New System.Windows.Forms.CheckBox()
        Me.F = New System.Windows.Forms.CheckBox()
        Me.Th = New System.Windows.Forms.CheckBox()
        Me.W = New System.Windows.Forms.CheckBox()
        Me.T = New System.Windows.Forms.CheckBox()
        Me.M = New System.Windows.Forms.CheckBox()
        Me.S = New System.Windows.Forms.CheckBox()
        Me.cboComparisson = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.m_CrystalViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.pbArrivalEnd = New System.Windows.Forms.PictureBox()
        Me.pbArrivalStart = New System.Windows.Forms.PictureBox()
        Me.txtResArrival2 = New System.Windows.Forms.TextBox()
        Me.txtResArrival1 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrivalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Sa)
        Me.GroupBox1.Controls.Add(Me.F)
        Me.GroupBox1.Controls.Add(Me.Th)
        Me.GroupBox1.Controls.Add(Me.W)
        Me.GroupBox1.Controls.Add(Me.T)
        Me.GroupBox1.Controls.Add(Me.M)
        Me.GroupBox1.Controls.Add(Me.S)
        Me.GroupBox1.Controls.Add(Me.cboComparisson)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblWarning)
        Me.GroupBox1.Controls.Add(Me.m_CrystalViewer)
        Me.GroupBox1.Controls.Add(Me.pbRefresh)
        Me.GroupBox1.Controls.Add(Me.pbArrivalEnd)
        Me.GroupBox1.Controls.Add(Me.pbArrivalStart)
        Me.GroupBox1.Controls.Add(Me.txtResArrival2)
        Me.GroupBox1.Controls.Add(Me.txtResArrival1)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Cal1)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(4, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(903, 632)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Estimated Occupancy Forecast"
        '
        'Sa
        '
        Me.Sa.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Sa.Checked = True
        Me.Sa.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Sa.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sa.Location = New System.Drawing.Point(376, 12)
        Me.Sa.Name = "Sa"
        Me.Sa.Size = New System.Drawing.Size(16, 32)
        Me.Sa.TabIndex = 206
        Me.Sa.Text = "S"
        '
        'F
        '
        Me.F.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.F.Checked = True
        Me.F.CheckState = System.Windows.Forms.CheckState.Checked
        Me.F.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.F.Location = New System.Drawing.Point(356, 12)
        Me.F.Name = "F"
        Me.F.Size = New System.Drawing.Size(16, 32)
        Me.F.TabIndex = 205
        Me.F.Text = "F"
        '
        'Th
        '
        Me.Th.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Th.Checked = True
        Me.Th.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Th.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Th.Location = New System.Drawing.Point(336, 12)
        Me.Th.Name = "Th"
        Me.Th.Size = New System.Drawing.Size(16, 32)
        Me.Th.TabIndex = 204
        Me.Th.Text = "T"
        '
        'W
        '
        Me.W.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.W.Checked = True
        Me.W.CheckState = System.Windows.Forms.CheckState.Checked
        Me.W.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.W.Location = New System.Drawing.Point(316, 12)
        Me.W.Name = "W"
        Me.W.Size = New System.Drawing.Size(16, 32)
        Me.W.TabIndex = 203
        Me.W.Text = "W"
        '
        'T
        '
        Me.T.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.T.Checked = True
        Me.T.CheckState = System.Windows.Forms.CheckState.Checked
        Me.T.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T.Location = New System.Drawing.Point(296, 12)
        Me.T.Name = "T"
        Me.T.Size = New System.Drawing.Size(16, 32)
        Me.T.TabIndex = 202
        Me.T.Text = "T"
        '
        'M
        '
        Me.M.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.M.Checked = True
        Me.M.CheckState = System.Windows.Forms.CheckState.Checked
        Me.M.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.M.Location = New System.Drawing.Point(276, 12)
        Me.M.Name = "M"
        Me.M.Size = New System.Drawing.Size(16, 32)
        Me.M.TabIndex = 201
        Me.M.Text = "M"
        '
        'S
        '
        Me.S.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.S.Checked = True
        Me.S.CheckState = System.Windows.Forms.CheckState.Checked
        Me.S.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.S.Location = New System.Drawing.Point(256, 12)
        Me.S.Name = "S"
        Me.S.Size = New System.Drawing.Size(16, 32)
        Me.S.TabIndex = 200
        Me.S.Text = "S"
        Me.S.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboComparisson
        '
        Me.cboComparisson.Items.AddRange(New Object() {"Historicals", "Budgets"})
        Me.cboComparisson.Location = New System.Drawing.Point(544, 16)
        Me.cboComparisson.Name = "cboComparisson"
        Me.cboComparisson.Size = New System.Drawing.Size(184, 22)
        Me.cboComparisson.TabIndex = 160
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(451, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 159
        Me.Label1.Text = "Comparison"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblWarning
        '
        Me.lblWarning.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.Location = New System.Drawing.Point(336, 312)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(232, 24)
        Me.lblWarning.TabIndex = 142
        Me.lblWarning.Text = "No records match your criteria."
        Me.lblWarning.Visible = False
        '
        'm_CrystalViewer
        '
        Me.m_CrystalViewer.ActiveViewIndex = -1
        Me.m_CrystalViewer.AutoScroll = True
        Me.m_CrystalViewer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_CrystalViewer.CachedPageNumberPerDoc = 10
        Me.m_CrystalViewer.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_CrystalViewer.EnableDrillDown = False
        Me.m_CrystalViewer.Location = New System.Drawing.Point(8, 80)
        Me.m_CrystalViewer.Name = "m_CrystalViewer"
        Me.m_CrystalViewer.ShowCloseButton = False
        Me.m_CrystalViewer.ShowCopyButton = False
        Me.m_CrystalViewer.ShowGroupTreeButton = False
        Me.m_CrystalViewer.ShowLogo = False
        Me.m_CrystalViewer.ShowParameterPanelButton = False
        Me.m_CrystalViewer.ShowRefreshButton = False
        Me.m_CrystalViewer.Size = New System.Drawing.Size(888, 544)
        Me.m_CrystalViewer.TabIndex = 8
        Me.m_CrystalViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(768, 14)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 48)
        Me.pbRefresh.TabIndex = 127
        Me.pbRefresh.TabStop = False
        '
        'pbArrivalEnd
        '
        Me.pbArrivalEnd.Image = My.Resources.frmFroRes___btnCal1
        Me.pbArrivalEnd.Location = New System.Drawing.Point(160, 48)
        Me.pbArrivalEnd.Name = "pbArrivalEnd"
        Me.pbArrivalEnd.Size = New System.Drawing.Size(25, 24)
        Me.pbArrivalEnd.TabIndex = 121
        Me.pbArrivalEnd.TabStop = False
        '
        'pbArrivalStart
        '
        Me.pbArrivalStart.Image = My.Resources.frmFroRes___btnCal1
        Me.pbArrivalStart.Location = New System.Drawing.Point(160, 16)
        Me.pbArrivalStart.Name = "pbArrivalStart"
        Me.pbArrivalStart.Size = New System.Drawing.Size(25, 24)
        Me.pbArrivalStart.TabIndex = 120
        Me.pbArrivalStart.TabStop = False
        '
        'txtResArrival2
        '
        Me.txtResArrival2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResArrival2.Location = New System.Drawing.Point(64, 48)
        Me.txtResArrival2.Name = "txtResArrival2"
        Me.txtResArrival2.Size = New System.Drawing.Size(96, 22)
        Me.txtResArrival2.TabIndex = 4
        '
        'txtResArrival1
        '
        Me.txtResArrival1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResArrival1.Location = New System.Drawing.Point(64, 16)
        Me.txtResArrival1.Name = "txtResArrival1"
        Me.txtResArrival1.Size = New System.Drawing.Size(96, 22)
        Me.txtResArrival1.TabIndex = 2
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(11, 18)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(48, 16)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "Start"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Location = New System.Drawing.Point(448, 48)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 125
        Me.Cal1.Visible = False
        '
        'frmRevMngProjOcc
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(911, 636)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmRevMngProjOcc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmRevMngProjOcc"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrivalEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
