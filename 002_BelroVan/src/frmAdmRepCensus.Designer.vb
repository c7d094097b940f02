Partial Class frmAdmRepCensus
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents m_CrystalViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents ChkIncludeTax As System.Windows.Forms.CheckBox
    Friend WithEvents cboTier As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdmRepCensus))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.m_CrystalViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboTier = New System.Windows.Forms.ComboBox()
        Me.ChkIncludeTax = New System.Windows.Forms.CheckBox()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.m_CrystalViewer)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboTier)
        Me.GroupBox1.Controls.Add(Me.ChkIncludeTax)
        Me.GroupBox1.Controls.Add(Me.lblWarning)
        Me.GroupBox1.Controls.Add(Me.pbRefresh)
        Me.GroupBox1.Controls.Add(Me.Cal1)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 595)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Census"
        '
        'm_CrystalViewer
        '
        Me.m_CrystalViewer.ActiveViewIndex = -1
        Me.m_CrystalViewer.AutoScroll = True
        Me.m_CrystalViewer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_CrystalViewer.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_CrystalViewer.EnableDrillDown = False
        Me.m_CrystalViewer.Location = New System.Drawing.Point(16, 56)
        Me.m_CrystalViewer.Name = "m_CrystalViewer"
        Me.m_CrystalViewer.ShowCloseButton = False
        Me.m_CrystalViewer.ShowCopyButton = False
        Me.m_CrystalViewer.ShowGroupTreeButton = False
        Me.m_CrystalViewer.ShowLogo = False
        Me.m_CrystalViewer.ShowParameterPanelButton = False
        Me.m_CrystalViewer.ShowRefreshButton = False
        Me.m_CrystalViewer.Size = New System.Drawing.Size(872, 520)
        Me.m_CrystalViewer.TabIndex = 8
        Me.m_CrystalViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(264, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 16)
        Me.Label1.TabIndex = 164
        Me.Label1.Text = "Quarter"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboTier
        '
        Me.cboTier.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTier.Location = New System.Drawing.Point(400, 24)
        Me.cboTier.Name = "cboTier"
        Me.cboTier.Size = New System.Drawing.Size(144, 21)
        Me.cboTier.TabIndex = 163
        '
        'ChkIncludeTax
        '
        Me.ChkIncludeTax.Location = New System.Drawing.Point(560, 24)
        Me.ChkIncludeTax.Name = "ChkIncludeTax"
        Me.ChkIncludeTax.Size = New System.Drawing.Size(216, 24)
        Me.ChkIncludeTax.TabIndex = 162
        Me.ChkIncludeTax.Text = "Tax Inclusive"
        '
        'lblWarning
        '
        Me.lblWarning.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.Location = New System.Drawing.Point(336, 328)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(232, 24)
        Me.lblWarning.TabIndex = 144
        Me.lblWarning.Text = "No records match your criteria."
        Me.lblWarning.Visible = False
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(798, 10)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 48)
        Me.pbRefresh.TabIndex = 127
        Me.pbRefresh.TabStop = False
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Location = New System.Drawing.Point(368, 80)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 125
        Me.Cal1.Visible = False
        '
        'frmAdmRepCensus
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmAdmRepCensus"
        Me.Text = "frmAdmRepCensus"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
