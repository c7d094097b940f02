<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFroRepDep
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroRepDep))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pbDepartStart = New System.Windows.Forms.PictureBox
        Me.lblWarning = New System.Windows.Forms.Label
        Me.pbRefresh = New System.Windows.Forms.PictureBox
        Me.cbIncludeCO = New System.Windows.Forms.CheckBox
        Me.cboGroups = New System.Windows.Forms.ComboBox
        Me.cboIncGroups = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.pbDepartEnd = New System.Windows.Forms.PictureBox
        Me.txtResDepart2 = New BelroVan.Controls.DataColumnBox
        Me.txtResDepart1 = New BelroVan.Controls.DataColumnBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.pbPrint = New System.Windows.Forms.PictureBox
        Me.Cal1 = New System.Windows.Forms.MonthCalendar
        Me.m_CrystalViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbDepartStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDepartEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pbDepartStart)
        Me.GroupBox1.Controls.Add(Me.lblWarning)
        Me.GroupBox1.Controls.Add(Me.pbRefresh)
        Me.GroupBox1.Controls.Add(Me.cbIncludeCO)
        Me.GroupBox1.Controls.Add(Me.cboGroups)
        Me.GroupBox1.Controls.Add(Me.cboIncGroups)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.pbDepartEnd)
        Me.GroupBox1.Controls.Add(Me.txtResDepart2)
        Me.GroupBox1.Controls.Add(Me.txtResDepart1)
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
        Me.GroupBox1.Text = "Departures"
        '
        'pbDepartStart
        '
        Me.pbDepartStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbDepartStart.Location = New System.Drawing.Point(152, 16)
        Me.pbDepartStart.Name = "pbDepartStart"
        Me.pbDepartStart.Size = New System.Drawing.Size(25, 24)
        Me.pbDepartStart.TabIndex = 120
        Me.pbDepartStart.TabStop = False
        '
        'lblWarning
        '
        Me.lblWarning.Location = New System.Drawing.Point(200, 248)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(232, 24)
        Me.lblWarning.TabIndex = 129
        Me.lblWarning.Text = "No records match your criteria."
        Me.lblWarning.Visible = False
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(528, 16)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 40)
        Me.pbRefresh.TabIndex = 127
        Me.pbRefresh.TabStop = False
        '
        'cbIncludeCO
        '
        Me.cbIncludeCO.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbIncludeCO.Location = New System.Drawing.Point(360, 16)
        Me.cbIncludeCO.Name = "cbIncludeCO"
        Me.cbIncludeCO.Size = New System.Drawing.Size(160, 16)
        Me.cbIncludeCO.TabIndex = 126
        Me.cbIncludeCO.Text = "Include Check-Outs"
        '
        'cboGroups
        '
        Me.cboGroups.Enabled = False
        Me.cboGroups.Location = New System.Drawing.Point(232, 48)
        Me.cboGroups.Name = "cboGroups"
        Me.cboGroups.Size = New System.Drawing.Size(121, 22)
        Me.cboGroups.TabIndex = 124
        Me.cboGroups.Visible = False
        '
        'cboIncGroups
        '
        Me.cboIncGroups.Items.AddRange(New Object() {"Include", "Exclude", "Groups Only"})
        Me.cboIncGroups.Location = New System.Drawing.Point(232, 16)
        Me.cboIncGroups.Name = "cboIncGroups"
        Me.cboIncGroups.Size = New System.Drawing.Size(121, 22)
        Me.cboIncGroups.TabIndex = 123
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(176, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 122
        Me.Label3.Text = "Groups"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbDepartEnd
        '
        Me.pbDepartEnd.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbDepartEnd.Location = New System.Drawing.Point(152, 48)
        Me.pbDepartEnd.Name = "pbDepartEnd"
        Me.pbDepartEnd.Size = New System.Drawing.Size(25, 24)
        Me.pbDepartEnd.TabIndex = 121
        Me.pbDepartEnd.TabStop = False
        '
        'txtResDepart2
        '
        Me.txtResDepart2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtResDepart2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Datetime
        Me.txtResDepart2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResDepart2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.dd_MMM_yy
        Me.txtResDepart2.Location = New System.Drawing.Point(56, 48)
        Me.txtResDepart2.Name = "txtResDepart2"
        Me.txtResDepart2.Size = New System.Drawing.Size(96, 22)
        Me.txtResDepart2.TabIndex = 118
        Me.txtResDepart2.Value = ""
        '
        'txtResDepart1
        '
        Me.txtResDepart1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtResDepart1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Datetime
        Me.txtResDepart1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResDepart1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.dd_MMM_yy
        Me.txtResDepart1.Location = New System.Drawing.Point(56, 16)
        Me.txtResDepart1.Name = "txtResDepart1"
        Me.txtResDepart1.Size = New System.Drawing.Size(96, 22)
        Me.txtResDepart1.TabIndex = 117
        Me.txtResDepart1.Value = ""
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(8, 16)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(40, 16)
        Me.Label24.TabIndex = 119
        Me.Label24.Text = "Dates"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbPrint
        '
        Me.pbPrint.Enabled = False
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(520, 520)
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
        Me.m_CrystalViewer.Size = New System.Drawing.Size(592, 416)
        Me.m_CrystalViewer.TabIndex = 11
        Me.m_CrystalViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'frmFroRepDep
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1008, 714)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroRepDep"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbDepartStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDepartEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents m_CrystalViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboIncGroups As System.Windows.Forms.ComboBox
    Friend WithEvents cboGroups As System.Windows.Forms.ComboBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents cbIncludeCO As System.Windows.Forms.CheckBox
    Friend WithEvents pbDepartEnd As System.Windows.Forms.PictureBox
    Friend WithEvents pbDepartStart As System.Windows.Forms.PictureBox
    Friend WithEvents txtResDepart2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtResDepart1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents lblWarning As System.Windows.Forms.Label
End Class
