Partial Class frmShowGrid
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents grdGeneric As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents m_CrystalViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents pbClose As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents pbRegister As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShowGrid))
        Me.grdGeneric = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.m_CrystalViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.pbClose = New System.Windows.Forms.PictureBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.pbRegister = New System.Windows.Forms.PictureBox()
        CType(Me.grdGeneric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRegister, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdGeneric
        '
        Me.grdGeneric.AllowEditing = False
        Me.grdGeneric.ColumnInfo = "9,0,0,0,0,85,Columns:1{Width:100;Style:""DataType:System.String;TextAlign:LeftCen" &
    "ter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdGeneric.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdGeneric.Location = New System.Drawing.Point(8, 8)
        Me.grdGeneric.Name = "grdGeneric"
        Me.grdGeneric.Rows.Count = 1
        Me.grdGeneric.Rows.DefaultSize = 19
        Me.grdGeneric.Size = New System.Drawing.Size(896, 130)
        Me.grdGeneric.StyleInfo = resources.GetString("grdGeneric.StyleInfo")
        Me.grdGeneric.TabIndex = 305
        '
        'm_CrystalViewer
        '
        Me.m_CrystalViewer.ActiveViewIndex = -1
        Me.m_CrystalViewer.AutoScroll = True
        Me.m_CrystalViewer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_CrystalViewer.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_CrystalViewer.EnableDrillDown = False
        Me.m_CrystalViewer.Location = New System.Drawing.Point(8, 144)
        Me.m_CrystalViewer.Name = "m_CrystalViewer"
        Me.m_CrystalViewer.ShowCloseButton = False
        Me.m_CrystalViewer.ShowCopyButton = False
        Me.m_CrystalViewer.ShowGroupTreeButton = False
        Me.m_CrystalViewer.ShowLogo = False
        Me.m_CrystalViewer.ShowParameterPanelButton = False
        Me.m_CrystalViewer.ShowRefreshButton = False
        Me.m_CrystalViewer.Size = New System.Drawing.Size(896, 536)
        Me.m_CrystalViewer.TabIndex = 309
        Me.m_CrystalViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'lblWarning
        '
        Me.lblWarning.Location = New System.Drawing.Point(328, 376)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(232, 24)
        Me.lblWarning.TabIndex = 310
        Me.lblWarning.Text = "No records match your criteria."
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblWarning.Visible = False
        '
        'pbClose
        '
        Me.pbClose.Image = CType(resources.GetObject("pbClose.Image"), System.Drawing.Image)
        Me.pbClose.Location = New System.Drawing.Point(816, 688)
        Me.pbClose.Name = "pbClose"
        Me.pbClose.Size = New System.Drawing.Size(76, 32)
        Me.pbClose.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbClose.TabIndex = 311
        Me.pbClose.TabStop = False
        '
        'pbPrint
        '
        Me.pbPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbPrint.BackColor = System.Drawing.Color.Transparent
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(728, 688)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(76, 32)
        Me.pbPrint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbPrint.TabIndex = 312
        Me.pbPrint.TabStop = False
        '
        'pbRegister
        '
        Me.pbRegister.Image = CType(resources.GetObject("pbRegister.Image"), System.Drawing.Image)
        Me.pbRegister.Location = New System.Drawing.Point(640, 688)
        Me.pbRegister.Name = "pbRegister"
        Me.pbRegister.Size = New System.Drawing.Size(80, 32)
        Me.pbRegister.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbRegister.TabIndex = 313
        Me.pbRegister.TabStop = False
        '
        'frmShowGrid
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(912, 728)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbRegister)
        Me.Controls.Add(Me.pbPrint)
        Me.Controls.Add(Me.pbClose)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.m_CrystalViewer)
        Me.Controls.Add(Me.grdGeneric)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmShowGrid"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "LORDATIX Promotions"
        CType(Me.grdGeneric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRegister, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
