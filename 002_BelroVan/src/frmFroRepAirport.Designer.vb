<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroRepAirport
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
    Friend WithEvents pbArrivalStart As System.Windows.Forms.PictureBox
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pbArrivalEnd As System.Windows.Forms.PictureBox
    Friend WithEvents txtResArrival2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtResArrival1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents m_CrystalViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents cboFilterOpt As System.Windows.Forms.ComboBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroRepAirport))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pbArrivalStart = New System.Windows.Forms.PictureBox()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.cboFilterOpt = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pbArrivalEnd = New System.Windows.Forms.PictureBox()
        Me.txtResArrival2 = New BelroVan.Controls.DataColumnBox()
        Me.txtResArrival1 = New BelroVan.Controls.DataColumnBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.m_CrystalViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrivalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pbArrivalStart)
        Me.GroupBox1.Controls.Add(Me.lblWarning)
        Me.GroupBox1.Controls.Add(Me.pbRefresh)
        Me.GroupBox1.Controls.Add(Me.cboFilterOpt)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.pbArrivalEnd)
        Me.GroupBox1.Controls.Add(Me.txtResArrival2)
        Me.GroupBox1.Controls.Add(Me.txtResArrival1)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Cal1)
        Me.GroupBox1.Controls.Add(Me.m_CrystalViewer)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(-1, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 572)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Airport Schedules"
        '
        'pbArrivalStart
        '
        Me.pbArrivalStart.Image = Global.BelroVan.My.Resources.Resources.frmFroRes___btnCal1
        Me.pbArrivalStart.Location = New System.Drawing.Point(184, 16)
        Me.pbArrivalStart.Name = "pbArrivalStart"
        Me.pbArrivalStart.Size = New System.Drawing.Size(25, 24)
        Me.pbArrivalStart.TabIndex = 120
        Me.pbArrivalStart.TabStop = False
        '
        'lblWarning
        '
        Me.lblWarning.Location = New System.Drawing.Point(184, 264)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(232, 24)
        Me.lblWarning.TabIndex = 128
        Me.lblWarning.Text = "No records match your criteria."
        Me.lblWarning.Visible = False
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(512, 32)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 48)
        Me.pbRefresh.TabIndex = 127
        Me.pbRefresh.TabStop = False
        '
        'cboFilterOpt
        '
        Me.cboFilterOpt.Items.AddRange(New Object() {"ALL", "DROP OFF ONLY", "PICK UP ONLY"})
        Me.cboFilterOpt.Location = New System.Drawing.Point(312, 48)
        Me.cboFilterOpt.Name = "cboFilterOpt"
        Me.cboFilterOpt.Size = New System.Drawing.Size(168, 22)
        Me.cboFilterOpt.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(320, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(152, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Filter Options"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbArrivalEnd
        '
        Me.pbArrivalEnd.Image = Global.BelroVan.My.Resources.Resources.frmFroRes___btnCal1
        Me.pbArrivalEnd.Location = New System.Drawing.Point(184, 48)
        Me.pbArrivalEnd.Name = "pbArrivalEnd"
        Me.pbArrivalEnd.Size = New System.Drawing.Size(25, 24)
        Me.pbArrivalEnd.TabIndex = 121
        Me.pbArrivalEnd.TabStop = False
        '
        'txtResArrival2
        '
        Me.txtResArrival2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtResArrival2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.System_String
        Me.txtResArrival2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResArrival2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Date_Short
        Me.txtResArrival2.Location = New System.Drawing.Point(88, 48)
        Me.txtResArrival2.Name = "txtResArrival2"
        Me.txtResArrival2.Size = New System.Drawing.Size(96, 22)
        Me.txtResArrival2.TabIndex = 4
        Me.txtResArrival2.Value = ""
        '
        'txtResArrival1
        '
        Me.txtResArrival1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtResArrival1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.System_String
        Me.txtResArrival1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResArrival1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Date_Short
        Me.txtResArrival1.Location = New System.Drawing.Point(88, 16)
        Me.txtResArrival1.Name = "txtResArrival1"
        Me.txtResArrival1.Size = New System.Drawing.Size(96, 22)
        Me.txtResArrival1.TabIndex = 2
        Me.txtResArrival1.Value = ""
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(0, 16)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(80, 16)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "Arrival Date"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbPrint
        '
        Me.pbPrint.Enabled = False
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(784, 584)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(90, 40)
        Me.pbPrint.TabIndex = 0
        Me.pbPrint.TabStop = False
        Me.pbPrint.Visible = False
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Location = New System.Drawing.Point(504, 256)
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
        Me.m_CrystalViewer.Location = New System.Drawing.Point(16, 80)
        Me.m_CrystalViewer.Name = "m_CrystalViewer"
        Me.m_CrystalViewer.ShowCloseButton = False
        Me.m_CrystalViewer.ShowCopyButton = False
        Me.m_CrystalViewer.ShowGroupTreeButton = False
        Me.m_CrystalViewer.ShowLogo = False
        Me.m_CrystalViewer.ShowParameterPanelButton = False
        Me.m_CrystalViewer.ShowRefreshButton = False
        Me.m_CrystalViewer.Size = New System.Drawing.Size(892, 486)
        Me.m_CrystalViewer.TabIndex = 8
        Me.m_CrystalViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'frmFroRepAirport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pbPrint)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroRepAirport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrivalEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
