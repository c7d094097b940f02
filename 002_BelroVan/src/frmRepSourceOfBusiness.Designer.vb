<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRepSourceOfBusiness
    Inherits System.Windows.Forms.Form

    Friend WithEvents PrimaryLabel As System.Windows.Forms.Label
    Friend WithEvents cboPrimary As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DepthComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents RefreshButton As System.Windows.Forms.PictureBox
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
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboChannel As System.Windows.Forms.ComboBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRepSourceOfBusiness))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PrimaryLabel = New System.Windows.Forms.Label()
        Me.DepthComboBox = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboPrimary = New System.Windows.Forms.ComboBox()
        Me.RefreshButton = New System.Windows.Forms.PictureBox()
        Me.cboChannel = New System.Windows.Forms.ComboBox()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.pbArrivalEnd = New System.Windows.Forms.PictureBox()
        Me.pbArrivalStart = New System.Windows.Forms.PictureBox()
        Me.txtResArrival2 = New System.Windows.Forms.TextBox()
        Me.txtResArrival1 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.m_CrystalViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.GroupBox1.SuspendLayout()
        CType(Me.RefreshButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrivalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.PrimaryLabel)
        Me.GroupBox1.Controls.Add(Me.DepthComboBox)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboPrimary)
        Me.GroupBox1.Controls.Add(Me.RefreshButton)
        Me.GroupBox1.Controls.Add(Me.cboChannel)
        Me.GroupBox1.Controls.Add(Me.lblWarning)
        Me.GroupBox1.Controls.Add(Me.pbArrivalEnd)
        Me.GroupBox1.Controls.Add(Me.pbArrivalStart)
        Me.GroupBox1.Controls.Add(Me.txtResArrival2)
        Me.GroupBox1.Controls.Add(Me.txtResArrival1)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Cal1)
        Me.GroupBox1.Controls.Add(Me.m_CrystalViewer)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 609)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Source Of Business"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(194, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 14)
        Me.Label2.TabIndex = 174
        Me.Label2.Text = "Breakdown To:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrimaryLabel
        '
        Me.PrimaryLabel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.PrimaryLabel.Location = New System.Drawing.Point(187, 80)
        Me.PrimaryLabel.Name = "PrimaryLabel"
        Me.PrimaryLabel.Size = New System.Drawing.Size(143, 16)
        Me.PrimaryLabel.TabIndex = 169
        Me.PrimaryLabel.Text = "By Primary Source:"
        Me.PrimaryLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DepthComboBox
        '
        Me.DepthComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DepthComboBox.ItemHeight = 14
        Me.DepthComboBox.Items.AddRange(New Object() {"Channel", "Primary Source", "Secondary Source"})
        Me.DepthComboBox.Location = New System.Drawing.Point(336, 18)
        Me.DepthComboBox.Name = "DepthComboBox"
        Me.DepthComboBox.Size = New System.Drawing.Size(178, 22)
        Me.DepthComboBox.TabIndex = 173
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(191, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 16)
        Me.Label1.TabIndex = 154
        Me.Label1.Text = "By Channel:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboPrimary
        '
        Me.cboPrimary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrimary.ItemHeight = 14
        Me.cboPrimary.Location = New System.Drawing.Point(336, 78)
        Me.cboPrimary.Name = "cboPrimary"
        Me.cboPrimary.Size = New System.Drawing.Size(178, 22)
        Me.cboPrimary.TabIndex = 168
        '
        'RefreshButton
        '
        Me.RefreshButton.Image = CType(resources.GetObject("RefreshButton.Image"), System.Drawing.Image)
        Me.RefreshButton.Location = New System.Drawing.Point(796, 16)
        Me.RefreshButton.Name = "RefreshButton"
        Me.RefreshButton.Size = New System.Drawing.Size(92, 49)
        Me.RefreshButton.TabIndex = 166
        Me.RefreshButton.TabStop = False
        '
        'cboChannel
        '
        Me.cboChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChannel.ItemHeight = 14
        Me.cboChannel.Location = New System.Drawing.Point(336, 50)
        Me.cboChannel.Name = "cboChannel"
        Me.cboChannel.Size = New System.Drawing.Size(178, 22)
        Me.cboChannel.TabIndex = 153
        '
        'lblWarning
        '
        Me.lblWarning.Location = New System.Drawing.Point(224, 240)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(232, 24)
        Me.lblWarning.TabIndex = 140
        Me.lblWarning.Text = "No records match your criteria."
        Me.lblWarning.Visible = False
        '
        'pbArrivalEnd
        '
        Me.pbArrivalEnd.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbArrivalEnd.Location = New System.Drawing.Point(160, 48)
        Me.pbArrivalEnd.Name = "pbArrivalEnd"
        Me.pbArrivalEnd.Size = New System.Drawing.Size(25, 24)
        Me.pbArrivalEnd.TabIndex = 121
        Me.pbArrivalEnd.TabStop = False
        '
        'pbArrivalStart
        '
        Me.pbArrivalStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbArrivalStart.Location = New System.Drawing.Point(160, 16)
        Me.pbArrivalStart.Name = "pbArrivalStart"
        Me.pbArrivalStart.Size = New System.Drawing.Size(25, 24)
        Me.pbArrivalStart.TabIndex = 120
        Me.pbArrivalStart.TabStop = False
        '
        'txtResArrival2
        '
        Me.txtResArrival2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResArrival2.Location = New System.Drawing.Point(64, 49)
        Me.txtResArrival2.Name = "txtResArrival2"
        Me.txtResArrival2.Size = New System.Drawing.Size(96, 22)
        Me.txtResArrival2.TabIndex = 4
        '
        'txtResArrival1
        '
        Me.txtResArrival1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResArrival1.Location = New System.Drawing.Point(64, 17)
        Me.txtResArrival1.Name = "txtResArrival1"
        Me.txtResArrival1.Size = New System.Drawing.Size(96, 22)
        Me.txtResArrival1.TabIndex = 2
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(8, 20)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(48, 16)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "Start"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.m_CrystalViewer.Location = New System.Drawing.Point(16, 121)
        Me.m_CrystalViewer.Name = "m_CrystalViewer"
        Me.m_CrystalViewer.ShowCloseButton = False
        Me.m_CrystalViewer.ShowCopyButton = False
        Me.m_CrystalViewer.ShowGroupTreeButton = False
        Me.m_CrystalViewer.ShowLogo = False
        Me.m_CrystalViewer.ShowParameterPanelButton = False
        Me.m_CrystalViewer.ShowRefreshButton = False
        Me.m_CrystalViewer.Size = New System.Drawing.Size(872, 455)
        Me.m_CrystalViewer.TabIndex = 8
        Me.m_CrystalViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'frmRepSourceOfBusiness
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmRepSourceOfBusiness"
        Me.Text = "frmRepSourceOfBusiness"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.RefreshButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrivalEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
