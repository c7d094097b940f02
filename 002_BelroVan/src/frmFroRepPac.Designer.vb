<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroRepPac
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
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents m_CrystalViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents pbArrivalEnd As System.Windows.Forms.PictureBox
    Friend WithEvents pbArrivalStart As System.Windows.Forms.PictureBox
    Friend WithEvents txtResArrival2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtResArrival1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboIncGroups As System.Windows.Forms.ComboBox
    Friend WithEvents cboGroups As System.Windows.Forms.ComboBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents cbIncludeCI As System.Windows.Forms.CheckBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents cboPackage As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblWarning As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroRepPac))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtResArrival1 = New BelroVan.Controls.DataColumnBox()
        Me.txtResArrival2 = New BelroVan.Controls.DataColumnBox()
        Me.pbArrivalEnd = New System.Windows.Forms.PictureBox()
        Me.pbArrivalStart = New System.Windows.Forms.PictureBox()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboPackage = New System.Windows.Forms.ComboBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.cbIncludeCI = New System.Windows.Forms.CheckBox()
        Me.cboGroups = New System.Windows.Forms.ComboBox()
        Me.cboIncGroups = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.m_CrystalViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbArrivalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtResArrival1)
        Me.GroupBox1.Controls.Add(Me.txtResArrival2)
        Me.GroupBox1.Controls.Add(Me.pbArrivalEnd)
        Me.GroupBox1.Controls.Add(Me.pbArrivalStart)
        Me.GroupBox1.Controls.Add(Me.lblWarning)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cboPackage)
        Me.GroupBox1.Controls.Add(Me.pbRefresh)
        Me.GroupBox1.Controls.Add(Me.cbIncludeCI)
        Me.GroupBox1.Controls.Add(Me.cboGroups)
        Me.GroupBox1.Controls.Add(Me.cboIncGroups)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.pbPrint)
        Me.GroupBox1.Controls.Add(Me.Cal1)
        Me.GroupBox1.Controls.Add(Me.m_CrystalViewer)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 595)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Packages"
        '
        'txtResArrival1
        '
        Me.txtResArrival1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtResArrival1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Text
        Me.txtResArrival1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResArrival1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.ShortDate
        Me.txtResArrival1.Location = New System.Drawing.Point(56, 16)
        Me.txtResArrival1.Name = "txtResArrival1"
        Me.txtResArrival1.Size = New System.Drawing.Size(96, 22)
        Me.txtResArrival1.TabIndex = 117
        Me.txtResArrival1.Value = ""
        '
        'txtResArrival2
        '
        Me.txtResArrival2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtResArrival2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Text
        Me.txtResArrival2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResArrival2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.ShortDate
        Me.txtResArrival2.Location = New System.Drawing.Point(56, 48)
        Me.txtResArrival2.Name = "txtResArrival2"
        Me.txtResArrival2.Size = New System.Drawing.Size(96, 22)
        Me.txtResArrival2.TabIndex = 118
        Me.txtResArrival2.Value = ""
        '
        'pbArrivalEnd
        '
        Me.pbArrivalEnd.Image = My.Resources.frmFroRes___btnCal1
        Me.pbArrivalEnd.Location = New System.Drawing.Point(152, 48)
        Me.pbArrivalEnd.Name = "pbArrivalEnd"
        Me.pbArrivalEnd.Size = New System.Drawing.Size(25, 24)
        Me.pbArrivalEnd.TabIndex = 121
        Me.pbArrivalEnd.TabStop = False
        '
        'pbArrivalStart
        '
        Me.pbArrivalStart.Image = My.Resources.frmFroRes___btnCal1
        Me.pbArrivalStart.Location = New System.Drawing.Point(152, 16)
        Me.pbArrivalStart.Name = "pbArrivalStart"
        Me.pbArrivalStart.Size = New System.Drawing.Size(25, 24)
        Me.pbArrivalStart.TabIndex = 120
        Me.pbArrivalStart.TabStop = False
        '
        'lblWarning
        '
        Me.lblWarning.Location = New System.Drawing.Point(192, 248)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(232, 24)
        Me.lblWarning.TabIndex = 133
        Me.lblWarning.Text = "No records match your criteria."
        Me.lblWarning.Visible = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(345, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 32)
        Me.Label5.TabIndex = 132
        Me.Label5.Text = "Package"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboPackage
        '
        Me.cboPackage.Location = New System.Drawing.Point(408, 16)
        Me.cboPackage.Name = "cboPackage"
        Me.cboPackage.Size = New System.Drawing.Size(104, 22)
        Me.cboPackage.TabIndex = 131
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(520, 16)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 40)
        Me.pbRefresh.TabIndex = 127
        Me.pbRefresh.TabStop = False
        '
        'cbIncludeCI
        '
        Me.cbIncludeCI.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbIncludeCI.Location = New System.Drawing.Point(345, 48)
        Me.cbIncludeCI.Name = "cbIncludeCI"
        Me.cbIncludeCI.Size = New System.Drawing.Size(144, 16)
        Me.cbIncludeCI.TabIndex = 126
        Me.cbIncludeCI.Text = "Include Check-Ins"
        '
        'cboGroups
        '
        Me.cboGroups.Enabled = False
        Me.cboGroups.Location = New System.Drawing.Point(216, 48)
        Me.cboGroups.Name = "cboGroups"
        Me.cboGroups.Size = New System.Drawing.Size(121, 22)
        Me.cboGroups.TabIndex = 124
        Me.cboGroups.Visible = False
        '
        'cboIncGroups
        '
        Me.cboIncGroups.Items.AddRange(New Object() {"Include", "Exclude", "Groups Only"})
        Me.cboIncGroups.Location = New System.Drawing.Point(216, 16)
        Me.cboIncGroups.Name = "cboIncGroups"
        Me.cboIncGroups.Size = New System.Drawing.Size(121, 22)
        Me.cboIncGroups.TabIndex = 123
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(176, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 16)
        Me.Label3.TabIndex = 122
        Me.Label3.Text = "Groups"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(0, 16)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(56, 32)
        Me.Label24.TabIndex = 119
        Me.Label24.Text = "Arrival Date"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbPrint
        '
        Me.pbPrint.Enabled = False
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(616, 520)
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
        Me.m_CrystalViewer.Location = New System.Drawing.Point(16, 88)
        Me.m_CrystalViewer.Name = "m_CrystalViewer"
        Me.m_CrystalViewer.ShowCloseButton = False
        Me.m_CrystalViewer.ShowCopyButton = False
        Me.m_CrystalViewer.ShowGroupTreeButton = False
        Me.m_CrystalViewer.ShowLogo = False
        Me.m_CrystalViewer.ShowParameterPanelButton = False
        Me.m_CrystalViewer.ShowRefreshButton = False
        Me.m_CrystalViewer.Size = New System.Drawing.Size(592, 403)
        Me.m_CrystalViewer.TabIndex = 11
        Me.m_CrystalViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'frmFroRepPac
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroRepPac"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbArrivalEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
