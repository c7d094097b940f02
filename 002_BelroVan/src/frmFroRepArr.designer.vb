<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroRepArr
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
    Friend WithEvents txtResArrival2 As System.Windows.Forms.TextBox
    Friend WithEvents txtResArrival1 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboIncGroups As System.Windows.Forms.ComboBox
    Friend WithEvents cboGroups As System.Windows.Forms.ComboBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents cbIncludeCI As System.Windows.Forms.CheckBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents cbConfOnly As System.Windows.Forms.CheckBox
    Friend WithEvents chkExcludeRates As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbExcludeCrsComments As System.Windows.Forms.CheckBox
    Friend WithEvents cbPreRegOnly As System.Windows.Forms.CheckBox
    Friend WithEvents cbExcludePreRegNotes As System.Windows.Forms.CheckBox

    'This call is required by the Windows Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroRepArr))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cbExcludePreRegNotes = New System.Windows.Forms.CheckBox()
        Me.cbPreRegOnly = New System.Windows.Forms.CheckBox()
        Me.cbExcludeCrsComments = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtResArrival2 = New System.Windows.Forms.TextBox()
        Me.txtResArrival1 = New System.Windows.Forms.TextBox()
        Me.chkExcludeRates = New System.Windows.Forms.CheckBox()
        Me.pbArrivalStart = New System.Windows.Forms.PictureBox()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.cbIncludeCI = New System.Windows.Forms.CheckBox()
        Me.cboGroups = New System.Windows.Forms.ComboBox()
        Me.cboIncGroups = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pbArrivalEnd = New System.Windows.Forms.PictureBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.m_CrystalViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.cbConfOnly = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrivalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbExcludePreRegNotes)
        Me.GroupBox1.Controls.Add(Me.cbPreRegOnly)
        Me.GroupBox1.Controls.Add(Me.cbExcludeCrsComments)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtResArrival2)
        Me.GroupBox1.Controls.Add(Me.txtResArrival1)
        Me.GroupBox1.Controls.Add(Me.chkExcludeRates)
        Me.GroupBox1.Controls.Add(Me.pbArrivalStart)
        Me.GroupBox1.Controls.Add(Me.lblWarning)
        Me.GroupBox1.Controls.Add(Me.pbRefresh)
        Me.GroupBox1.Controls.Add(Me.cbIncludeCI)
        Me.GroupBox1.Controls.Add(Me.cboGroups)
        Me.GroupBox1.Controls.Add(Me.cboIncGroups)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.pbArrivalEnd)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.pbPrint)
        Me.GroupBox1.Controls.Add(Me.Cal1)
        Me.GroupBox1.Controls.Add(Me.m_CrystalViewer)
        Me.GroupBox1.Controls.Add(Me.cbConfOnly)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(4, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(908, 608)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Arrivals"
        '
        'cbExcludePreRegNotes
        '
        Me.cbExcludePreRegNotes.Checked = True
        Me.cbExcludePreRegNotes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbExcludePreRegNotes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbExcludePreRegNotes.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cbExcludePreRegNotes.Location = New System.Drawing.Point(707, 56)
        Me.cbExcludePreRegNotes.Name = "cbExcludePreRegNotes"
        Me.cbExcludePreRegNotes.Size = New System.Drawing.Size(195, 16)
        Me.cbExcludePreRegNotes.TabIndex = 12
        Me.cbExcludePreRegNotes.Text = "Exclude PREREG Notes"
        Me.cbExcludePreRegNotes.Visible = False
        '
        'cbPreRegOnly
        '
        Me.cbPreRegOnly.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPreRegOnly.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cbPreRegOnly.Location = New System.Drawing.Point(707, 77)
        Me.cbPreRegOnly.Name = "cbPreRegOnly"
        Me.cbPreRegOnly.Size = New System.Drawing.Size(195, 17)
        Me.cbPreRegOnly.TabIndex = 13
        Me.cbPreRegOnly.Text = "PRE-REG Only"
        Me.cbPreRegOnly.Visible = False
        '
        'cbExcludeCrsComments
        '
        Me.cbExcludeCrsComments.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbExcludeCrsComments.Location = New System.Drawing.Point(470, 56)
        Me.cbExcludeCrsComments.Name = "cbExcludeCrsComments"
        Me.cbExcludeCrsComments.Size = New System.Drawing.Size(231, 16)
        Me.cbExcludeCrsComments.TabIndex = 10
        Me.cbExcludeCrsComments.Text = "Exclude CRS Comments"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Through:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtResArrival2
        '
        Me.txtResArrival2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResArrival2.Location = New System.Drawing.Point(102, 48)
        Me.txtResArrival2.Name = "txtResArrival2"
        Me.txtResArrival2.Size = New System.Drawing.Size(112, 22)
        Me.txtResArrival2.TabIndex = 4
        '
        'txtResArrival1
        '
        Me.txtResArrival1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResArrival1.Location = New System.Drawing.Point(102, 16)
        Me.txtResArrival1.Name = "txtResArrival1"
        Me.txtResArrival1.Size = New System.Drawing.Size(112, 22)
        Me.txtResArrival1.TabIndex = 2
        '
        'chkExcludeRates
        '
        Me.chkExcludeRates.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkExcludeRates.Location = New System.Drawing.Point(470, 32)
        Me.chkExcludeRates.Name = "chkExcludeRates"
        Me.chkExcludeRates.Size = New System.Drawing.Size(148, 16)
        Me.chkExcludeRates.TabIndex = 9
        Me.chkExcludeRates.Text = "Exclude Rates"
        '
        'pbArrivalStart
        '
        Me.pbArrivalStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbArrivalStart.Location = New System.Drawing.Point(222, 16)
        Me.pbArrivalStart.Name = "pbArrivalStart"
        Me.pbArrivalStart.Size = New System.Drawing.Size(25, 24)
        Me.pbArrivalStart.TabIndex = 120
        Me.pbArrivalStart.TabStop = False
        '
        'lblWarning
        '
        Me.lblWarning.Location = New System.Drawing.Point(352, 288)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(232, 24)
        Me.lblWarning.TabIndex = 128
        Me.lblWarning.Text = "No records match your criteria."
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblWarning.Visible = False
        '
        'pbRefresh
        '
        Me.pbRefresh.ImageLocation = ""
        Me.pbRefresh.Location = New System.Drawing.Point(750, 12)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 40)
        Me.pbRefresh.TabIndex = 127
        Me.pbRefresh.TabStop = False
        '
        'cbIncludeCI
        '
        Me.cbIncludeCI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbIncludeCI.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cbIncludeCI.Location = New System.Drawing.Point(470, 10)
        Me.cbIncludeCI.Name = "cbIncludeCI"
        Me.cbIncludeCI.Size = New System.Drawing.Size(148, 16)
        Me.cbIncludeCI.TabIndex = 8
        Me.cbIncludeCI.Text = "Include Check-Ins"
        '
        'cboGroups
        '
        Me.cboGroups.Enabled = False
        Me.cboGroups.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGroups.Location = New System.Drawing.Point(320, 48)
        Me.cboGroups.Name = "cboGroups"
        Me.cboGroups.Size = New System.Drawing.Size(144, 22)
        Me.cboGroups.TabIndex = 7
        Me.cboGroups.Visible = False
        '
        'cboIncGroups
        '
        Me.cboIncGroups.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIncGroups.Items.AddRange(New Object() {"Include", "Exclude", "Groups Only"})
        Me.cboIncGroups.Location = New System.Drawing.Point(320, 16)
        Me.cboIncGroups.Name = "cboIncGroups"
        Me.cboIncGroups.Size = New System.Drawing.Size(144, 22)
        Me.cboIncGroups.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(250, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Groups"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbArrivalEnd
        '
        Me.pbArrivalEnd.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbArrivalEnd.Location = New System.Drawing.Point(222, 48)
        Me.pbArrivalEnd.Name = "pbArrivalEnd"
        Me.pbArrivalEnd.Size = New System.Drawing.Size(25, 24)
        Me.pbArrivalEnd.TabIndex = 121
        Me.pbArrivalEnd.TabStop = False
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(6, 18)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(96, 16)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "Arrival From:"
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
        Me.m_CrystalViewer.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_CrystalViewer.EnableDrillDown = False
        Me.m_CrystalViewer.Location = New System.Drawing.Point(6, 95)
        Me.m_CrystalViewer.Name = "m_CrystalViewer"
        Me.m_CrystalViewer.ShowCloseButton = False
        Me.m_CrystalViewer.ShowCopyButton = False
        Me.m_CrystalViewer.ShowGroupTreeButton = False
        Me.m_CrystalViewer.ShowLogo = False
        Me.m_CrystalViewer.ShowParameterPanelButton = False
        Me.m_CrystalViewer.ShowRefreshButton = False
        Me.m_CrystalViewer.Size = New System.Drawing.Size(896, 504)
        Me.m_CrystalViewer.TabIndex = 8
        Me.m_CrystalViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'cbConfOnly
        '
        Me.cbConfOnly.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbConfOnly.Location = New System.Drawing.Point(470, 77)
        Me.cbConfOnly.Name = "cbConfOnly"
        Me.cbConfOnly.Size = New System.Drawing.Size(231, 17)
        Me.cbConfOnly.TabIndex = 12
        Me.cbConfOnly.Text = "Central Reservations Only"
        '
        'frmFroRepArr
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroRepArr"
        Me.ShowInTaskbar = False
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
