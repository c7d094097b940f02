<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccNARep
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents m_CrystalViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbOK As System.Windows.Forms.PictureBox
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents grpRoomTax As System.Windows.Forms.GroupBox
    Friend WithEvents pbTo As System.Windows.Forms.PictureBox
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pbFrom As System.Windows.Forms.PictureBox
    Friend WithEvents txtFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblReport As System.Windows.Forms.Label
    Friend WithEvents cboReport As System.Windows.Forms.ComboBox
    Friend WithEvents grpGL As System.Windows.Forms.GroupBox
    Friend WithEvents pbGLTo As System.Windows.Forms.PictureBox
    Friend WithEvents txtGLTo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pbGLFrom As System.Windows.Forms.PictureBox
    Friend WithEvents txtGLFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboGLReport As System.Windows.Forms.ComboBox
    Friend WithEvents pbExport As System.Windows.Forms.PictureBox
    Friend WithEvents Cal2 As System.Windows.Forms.MonthCalendar
    Friend WithEvents cbAdjust As System.Windows.Forms.CheckBox
    Friend WithEvents cboAcctCode As System.Windows.Forms.ComboBox
    Friend WithEvents cbSummary As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIncludeTax As System.Windows.Forms.CheckBox
    Friend WithEvents cbExcludeDtl As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccNARep))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grpRoomTax = New System.Windows.Forms.GroupBox()
        Me.pbTo = New System.Windows.Forms.PictureBox()
        Me.txtTo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pbFrom = New System.Windows.Forms.PictureBox()
        Me.txtFrom = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblReport = New System.Windows.Forms.Label()
        Me.cboReport = New System.Windows.Forms.ComboBox()
        Me.cboAcctCode = New System.Windows.Forms.ComboBox()
        Me.cbExcludeDtl = New System.Windows.Forms.CheckBox()
        Me.cbSummary = New System.Windows.Forms.CheckBox()
        Me.ChkIncludeTax = New System.Windows.Forms.CheckBox()
        Me.Cal2 = New System.Windows.Forms.MonthCalendar()
        Me.pbOK = New System.Windows.Forms.PictureBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.m_CrystalViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.cbAdjust = New System.Windows.Forms.CheckBox()
        Me.grpGL = New System.Windows.Forms.GroupBox()
        Me.pbExport = New System.Windows.Forms.PictureBox()
        Me.pbGLTo = New System.Windows.Forms.PictureBox()
        Me.txtGLTo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pbGLFrom = New System.Windows.Forms.PictureBox()
        Me.txtGLFrom = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboGLReport = New System.Windows.Forms.ComboBox()
        Me.GroupBox1.SuspendLayout()
        Me.grpRoomTax.SuspendLayout()
        CType(Me.pbTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpGL.SuspendLayout()
        CType(Me.pbExport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbGLTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbGLFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grpRoomTax)
        Me.GroupBox1.Controls.Add(Me.cbExcludeDtl)
        Me.GroupBox1.Controls.Add(Me.cbSummary)
        Me.GroupBox1.Controls.Add(Me.ChkIncludeTax)
        Me.GroupBox1.Controls.Add(Me.Cal2)
        Me.GroupBox1.Controls.Add(Me.pbOK)
        Me.GroupBox1.Controls.Add(Me.pbRefresh)
        Me.GroupBox1.Controls.Add(Me.lblWarning)
        Me.GroupBox1.Controls.Add(Me.Cal1)
        Me.GroupBox1.Controls.Add(Me.m_CrystalViewer)
        Me.GroupBox1.Controls.Add(Me.cbAdjust)
        Me.GroupBox1.Controls.Add(Me.grpGL)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(904, 624)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Daily Report"
        '
        'grpRoomTax
        '
        Me.grpRoomTax.Controls.Add(Me.pbTo)
        Me.grpRoomTax.Controls.Add(Me.txtTo)
        Me.grpRoomTax.Controls.Add(Me.Label2)
        Me.grpRoomTax.Controls.Add(Me.pbFrom)
        Me.grpRoomTax.Controls.Add(Me.txtFrom)
        Me.grpRoomTax.Controls.Add(Me.Label1)
        Me.grpRoomTax.Controls.Add(Me.lblReport)
        Me.grpRoomTax.Controls.Add(Me.cboReport)
        Me.grpRoomTax.Controls.Add(Me.cboAcctCode)
        Me.grpRoomTax.Enabled = False
        Me.grpRoomTax.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRoomTax.Location = New System.Drawing.Point(16, 16)
        Me.grpRoomTax.Name = "grpRoomTax"
        Me.grpRoomTax.Size = New System.Drawing.Size(656, 64)
        Me.grpRoomTax.TabIndex = 151
        Me.grpRoomTax.TabStop = False
        Me.grpRoomTax.Text = "Room && Tax Reports"
        Me.grpRoomTax.Visible = False
        '
        'pbTo
        '
        Me.pbTo.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbTo.Location = New System.Drawing.Point(621, 24)
        Me.pbTo.Name = "pbTo"
        Me.pbTo.Size = New System.Drawing.Size(24, 24)
        Me.pbTo.TabIndex = 158
        Me.pbTo.TabStop = False
        '
        'txtTo
        '
        Me.txtTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTo.Location = New System.Drawing.Point(525, 24)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(96, 22)
        Me.txtTo.TabIndex = 157
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(472, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 24)
        Me.Label2.TabIndex = 156
        Me.Label2.Text = "TO"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbFrom
        '
        Me.pbFrom.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbFrom.Location = New System.Drawing.Point(444, 24)
        Me.pbFrom.Name = "pbFrom"
        Me.pbFrom.Size = New System.Drawing.Size(24, 24)
        Me.pbFrom.TabIndex = 155
        Me.pbFrom.TabStop = False
        '
        'txtFrom
        '
        Me.txtFrom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFrom.Location = New System.Drawing.Point(348, 24)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(96, 22)
        Me.txtFrom.TabIndex = 154
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(256, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 24)
        Me.Label1.TabIndex = 153
        Me.Label1.Text = "FROM"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblReport
        '
        Me.lblReport.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReport.Location = New System.Drawing.Point(6, 24)
        Me.lblReport.Name = "lblReport"
        Me.lblReport.Size = New System.Drawing.Size(80, 24)
        Me.lblReport.TabIndex = 152
        Me.lblReport.Text = "Report"
        Me.lblReport.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboReport
        '
        Me.cboReport.Items.AddRange(New Object() {"Room & Tax", "Revenue Tax Summary", "Tax Exempt"})
        Me.cboReport.Location = New System.Drawing.Point(88, 24)
        Me.cboReport.Name = "cboReport"
        Me.cboReport.Size = New System.Drawing.Size(192, 22)
        Me.cboReport.TabIndex = 151
        '
        'cboAcctCode
        '
        Me.cboAcctCode.Location = New System.Drawing.Point(88, 24)
        Me.cboAcctCode.Name = "cboAcctCode"
        Me.cboAcctCode.Size = New System.Drawing.Size(168, 22)
        Me.cboAcctCode.TabIndex = 161
        Me.cboAcctCode.Visible = False
        '
        'cbExcludeDtl
        '
        Me.cbExcludeDtl.Enabled = False
        Me.cbExcludeDtl.Location = New System.Drawing.Point(248, 90)
        Me.cbExcludeDtl.Name = "cbExcludeDtl"
        Me.cbExcludeDtl.Size = New System.Drawing.Size(184, 26)
        Me.cbExcludeDtl.TabIndex = 153
        Me.cbExcludeDtl.Text = "Exclude Detail"
        Me.cbExcludeDtl.Visible = False
        '
        'cbSummary
        '
        Me.cbSummary.Location = New System.Drawing.Point(704, 90)
        Me.cbSummary.Name = "cbSummary"
        Me.cbSummary.Size = New System.Drawing.Size(192, 26)
        Me.cbSummary.TabIndex = 155
        Me.cbSummary.Text = "Summary Only"
        Me.cbSummary.Visible = False
        '
        'ChkIncludeTax
        '
        Me.ChkIncludeTax.Location = New System.Drawing.Point(16, 32)
        Me.ChkIncludeTax.Name = "ChkIncludeTax"
        Me.ChkIncludeTax.Size = New System.Drawing.Size(240, 16)
        Me.ChkIncludeTax.TabIndex = 160
        Me.ChkIncludeTax.Text = "Tax Inclusive"
        Me.ChkIncludeTax.Visible = False
        '
        'Cal2
        '
        Me.Cal2.Enabled = False
        Me.Cal2.Location = New System.Drawing.Point(312, 304)
        Me.Cal2.Name = "Cal2"
        Me.Cal2.TabIndex = 153
        Me.Cal2.Visible = False
        '
        'pbOK
        '
        Me.pbOK.Location = New System.Drawing.Point(792, 30)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(90, 45)
        Me.pbOK.TabIndex = 128
        Me.pbOK.TabStop = False
        '
        'pbRefresh
        '
        Me.pbRefresh.Location = New System.Drawing.Point(688, 30)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 45)
        Me.pbRefresh.TabIndex = 138
        Me.pbRefresh.TabStop = False
        '
        'lblWarning
        '
        Me.lblWarning.Location = New System.Drawing.Point(176, 224)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(232, 24)
        Me.lblWarning.TabIndex = 137
        Me.lblWarning.Text = "No records match your criteria."
        Me.lblWarning.Visible = False
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Location = New System.Drawing.Point(592, 272)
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
        Me.m_CrystalViewer.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.m_CrystalViewer.Location = New System.Drawing.Point(16, 120)
        Me.m_CrystalViewer.Name = "m_CrystalViewer"
        Me.m_CrystalViewer.ShowCloseButton = False
        Me.m_CrystalViewer.ShowCopyButton = False
        Me.m_CrystalViewer.ShowGroupTreeButton = False
        Me.m_CrystalViewer.ShowLogo = False
        Me.m_CrystalViewer.ShowParameterPanelButton = False
        Me.m_CrystalViewer.ShowRefreshButton = False
        Me.m_CrystalViewer.Size = New System.Drawing.Size(880, 500)
        Me.m_CrystalViewer.TabIndex = 8
        Me.m_CrystalViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'cbAdjust
        '
        Me.cbAdjust.Enabled = False
        Me.cbAdjust.Location = New System.Drawing.Point(440, 90)
        Me.cbAdjust.Name = "cbAdjust"
        Me.cbAdjust.Size = New System.Drawing.Size(256, 26)
        Me.cbAdjust.TabIndex = 154
        Me.cbAdjust.Text = "Adjustments/Voids Only"
        Me.cbAdjust.Visible = False
        '
        'grpGL
        '
        Me.grpGL.Controls.Add(Me.pbExport)
        Me.grpGL.Controls.Add(Me.pbGLTo)
        Me.grpGL.Controls.Add(Me.txtGLTo)
        Me.grpGL.Controls.Add(Me.Label3)
        Me.grpGL.Controls.Add(Me.pbGLFrom)
        Me.grpGL.Controls.Add(Me.txtGLFrom)
        Me.grpGL.Controls.Add(Me.Label4)
        Me.grpGL.Controls.Add(Me.Label5)
        Me.grpGL.Controls.Add(Me.cboGLReport)
        Me.grpGL.Enabled = False
        Me.grpGL.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpGL.Location = New System.Drawing.Point(16, 14)
        Me.grpGL.Name = "grpGL"
        Me.grpGL.Size = New System.Drawing.Size(656, 72)
        Me.grpGL.TabIndex = 152
        Me.grpGL.TabStop = False
        Me.grpGL.Text = "General Ledger Reports"
        Me.grpGL.Visible = False
        '
        'pbExport
        '
        Me.pbExport.Image = CType(resources.GetObject("pbExport.Image"), System.Drawing.Image)
        Me.pbExport.Location = New System.Drawing.Point(552, 16)
        Me.pbExport.Name = "pbExport"
        Me.pbExport.Size = New System.Drawing.Size(90, 45)
        Me.pbExport.TabIndex = 159
        Me.pbExport.TabStop = False
        '
        'pbGLTo
        '
        Me.pbGLTo.BackgroundImage = CType(resources.GetObject("pbGLTo.BackgroundImage"), System.Drawing.Image)
        Me.pbGLTo.Location = New System.Drawing.Point(512, 24)
        Me.pbGLTo.Name = "pbGLTo"
        Me.pbGLTo.Size = New System.Drawing.Size(24, 24)
        Me.pbGLTo.TabIndex = 158
        Me.pbGLTo.TabStop = False
        '
        'txtGLTo
        '
        Me.txtGLTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGLTo.Location = New System.Drawing.Point(416, 24)
        Me.txtGLTo.Name = "txtGLTo"
        Me.txtGLTo.Size = New System.Drawing.Size(96, 22)
        Me.txtGLTo.TabIndex = 157
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(384, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 24)
        Me.Label3.TabIndex = 156
        Me.Label3.Text = "TO"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbGLFrom
        '
        Me.pbGLFrom.BackgroundImage = CType(resources.GetObject("pbGLFrom.BackgroundImage"), System.Drawing.Image)
        Me.pbGLFrom.Location = New System.Drawing.Point(352, 24)
        Me.pbGLFrom.Name = "pbGLFrom"
        Me.pbGLFrom.Size = New System.Drawing.Size(24, 24)
        Me.pbGLFrom.TabIndex = 155
        Me.pbGLFrom.TabStop = False
        '
        'txtGLFrom
        '
        Me.txtGLFrom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGLFrom.Location = New System.Drawing.Point(256, 24)
        Me.txtGLFrom.Name = "txtGLFrom"
        Me.txtGLFrom.Size = New System.Drawing.Size(96, 22)
        Me.txtGLFrom.TabIndex = 154
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(208, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 24)
        Me.Label4.TabIndex = 153
        Me.Label4.Text = "FROM"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 24)
        Me.Label5.TabIndex = 152
        Me.Label5.Text = "Report"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboGLReport
        '
        Me.cboGLReport.Items.AddRange(New Object() {"Detail", "Summary"})
        Me.cboGLReport.Location = New System.Drawing.Point(80, 24)
        Me.cboGLReport.Name = "cboGLReport"
        Me.cboGLReport.Size = New System.Drawing.Size(120, 22)
        Me.cboGLReport.TabIndex = 151
        '
        'frmAccNARep
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccNARep"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.grpRoomTax.ResumeLayout(False)
        Me.grpRoomTax.PerformLayout()
        CType(Me.pbTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpGL.ResumeLayout(False)
        Me.grpGL.PerformLayout()
        CType(Me.pbExport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbGLTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbGLFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
