<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRevMngAnalysis
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents m_CrystalViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents pbArrivalEnd As System.Windows.Forms.PictureBox
    Friend WithEvents pbArrivalStart As System.Windows.Forms.PictureBox
    Friend WithEvents txtResArrival2 As System.Windows.Forms.TextBox
    Friend WithEvents txtResArrival1 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents grpAnalysisReport As System.Windows.Forms.GroupBox
    Friend WithEvents lblWarnPriorDays As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRevMngAnalysis))
        Me.grpAnalysisReport = New System.Windows.Forms.GroupBox()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.m_CrystalViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.pbArrivalEnd = New System.Windows.Forms.PictureBox()
        Me.pbArrivalStart = New System.Windows.Forms.PictureBox()
        Me.txtResArrival2 = New System.Windows.Forms.TextBox()
        Me.txtResArrival1 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.lblWarnPriorDays = New System.Windows.Forms.Label()
        Me.grpAnalysisReport.SuspendLayout()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrivalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpAnalysisReport
        '
        Me.grpAnalysisReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.grpAnalysisReport.Controls.Add(Me.lblWarning)
        Me.grpAnalysisReport.Controls.Add(Me.pbRefresh)
        Me.grpAnalysisReport.Controls.Add(Me.m_CrystalViewer)
        Me.grpAnalysisReport.Controls.Add(Me.pbArrivalEnd)
        Me.grpAnalysisReport.Controls.Add(Me.pbArrivalStart)
        Me.grpAnalysisReport.Controls.Add(Me.txtResArrival2)
        Me.grpAnalysisReport.Controls.Add(Me.txtResArrival1)
        Me.grpAnalysisReport.Controls.Add(Me.Label24)
        Me.grpAnalysisReport.Controls.Add(Me.Cal1)
        Me.grpAnalysisReport.Controls.Add(Me.lblWarnPriorDays)
        Me.grpAnalysisReport.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAnalysisReport.Location = New System.Drawing.Point(4, 0)
        Me.grpAnalysisReport.Name = "grpAnalysisReport"
        Me.grpAnalysisReport.Size = New System.Drawing.Size(903, 632)
        Me.grpAnalysisReport.TabIndex = 1
        Me.grpAnalysisReport.TabStop = False
        Me.grpAnalysisReport.Text = "Forecast Trend Adjustment Analysis"
        '
        'lblWarning
        '
        Me.lblWarning.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.Location = New System.Drawing.Point(296, 344)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(325, 28)
        Me.lblWarning.TabIndex = 142
        Me.lblWarning.Text = "No records match your criteria."
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblWarning.Visible = False
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(768, 14)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(104, 46)
        Me.pbRefresh.TabIndex = 127
        Me.pbRefresh.TabStop = False
        '
        'm_CrystalViewer
        '
        Me.m_CrystalViewer.ActiveViewIndex = -1
        Me.m_CrystalViewer.AutoScroll = True
        Me.m_CrystalViewer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_CrystalViewer.CachedPageNumberPerDoc = 10
        Me.m_CrystalViewer.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_CrystalViewer.EnableDrillDown = False
        Me.m_CrystalViewer.Location = New System.Drawing.Point(8, 64)
        Me.m_CrystalViewer.Name = "m_CrystalViewer"
        Me.m_CrystalViewer.ShowCloseButton = False
        Me.m_CrystalViewer.ShowCopyButton = False
        Me.m_CrystalViewer.ShowGroupTreeButton = False
        Me.m_CrystalViewer.ShowLogo = False
        Me.m_CrystalViewer.ShowParameterPanelButton = False
        Me.m_CrystalViewer.ShowRefreshButton = False
        Me.m_CrystalViewer.Size = New System.Drawing.Size(888, 560)
        Me.m_CrystalViewer.TabIndex = 8
        Me.m_CrystalViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'pbArrivalEnd
        '
        Me.pbArrivalEnd.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbArrivalEnd.Location = New System.Drawing.Point(312, 24)
        Me.pbArrivalEnd.Name = "pbArrivalEnd"
        Me.pbArrivalEnd.Size = New System.Drawing.Size(24, 24)
        Me.pbArrivalEnd.TabIndex = 121
        Me.pbArrivalEnd.TabStop = False
        '
        'pbArrivalStart
        '
        Me.pbArrivalStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbArrivalStart.Location = New System.Drawing.Point(184, 25)
        Me.pbArrivalStart.Name = "pbArrivalStart"
        Me.pbArrivalStart.Size = New System.Drawing.Size(24, 22)
        Me.pbArrivalStart.TabIndex = 120
        Me.pbArrivalStart.TabStop = False
        '
        'txtResArrival2
        '
        Me.txtResArrival2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResArrival2.Location = New System.Drawing.Point(216, 24)
        Me.txtResArrival2.Name = "txtResArrival2"
        Me.txtResArrival2.Size = New System.Drawing.Size(96, 22)
        Me.txtResArrival2.TabIndex = 4
        '
        'txtResArrival1
        '
        Me.txtResArrival1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResArrival1.Location = New System.Drawing.Point(90, 25)
        Me.txtResArrival1.Name = "txtResArrival1"
        Me.txtResArrival1.Size = New System.Drawing.Size(96, 22)
        Me.txtResArrival1.TabIndex = 2
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(15, 28)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(68, 18)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "Start"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Location = New System.Drawing.Point(520, 24)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 125
        Me.Cal1.Visible = False
        '
        'lblWarnPriorDays
        '
        Me.lblWarnPriorDays.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarnPriorDays.Location = New System.Drawing.Point(296, 16)
        Me.lblWarnPriorDays.Name = "lblWarnPriorDays"
        Me.lblWarnPriorDays.Size = New System.Drawing.Size(464, 48)
        Me.lblWarnPriorDays.TabIndex = 144
        Me.lblWarnPriorDays.Text = "* Past days may also reflect Cancellations and Arrival and Departure Date changes" &
    " that may have ocurred since Start Date"
        Me.lblWarnPriorDays.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblWarnPriorDays.Visible = False
        '
        'frmRevMngAnalysis
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(911, 636)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpAnalysisReport)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRevMngAnalysis"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpAnalysisReport.ResumeLayout(False)
        Me.grpAnalysisReport.PerformLayout()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrivalEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
