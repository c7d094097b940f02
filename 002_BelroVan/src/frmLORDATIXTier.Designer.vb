<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLORDATIXTier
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

    Friend WithEvents ChkEnableOnRes As System.Windows.Forms.CheckBox
    Friend WithEvents grdLORDATIXTier As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pbClose As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLORDATIXTier))
        Me.ChkEnableOnRes = New System.Windows.Forms.CheckBox()
        Me.grdLORDATIXTier = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pbClose = New System.Windows.Forms.PictureBox()
        CType(Me.grdLORDATIXTier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ChkEnableOnRes
        '
        Me.ChkEnableOnRes.Location = New System.Drawing.Point(16, 8)
        Me.ChkEnableOnRes.Name = "ChkEnableOnRes"
        Me.ChkEnableOnRes.Size = New System.Drawing.Size(144, 16)
        Me.ChkEnableOnRes.TabIndex = 303
        Me.ChkEnableOnRes.Text = "Enable On Reservation"
        Me.ChkEnableOnRes.Visible = False
        '
        'grdLORDATIXTier
        '
        Me.grdLORDATIXTier.ColumnInfo = "9,0,0,0,0,85,Columns:1{Width:100;Style:""DataType:System.String;TextAlign:LeftCen" & _
    "ter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdLORDATIXTier.Location = New System.Drawing.Point(16, 32)
        Me.grdLORDATIXTier.Name = "grdLORDATIXTier"
        Me.grdLORDATIXTier.Rows.Count = 1
        Me.grdLORDATIXTier.Rows.DefaultSize = 19
        Me.grdLORDATIXTier.Size = New System.Drawing.Size(744, 120)
        Me.grdLORDATIXTier.StyleInfo = resources.GetString("grdLORDATIXTier.StyleInfo")
        Me.grdLORDATIXTier.TabIndex = 304
        '
        'pbClose
        '
        Me.pbClose.Image = CType(resources.GetObject("pbClose.Image"), System.Drawing.Image)
        Me.pbClose.Location = New System.Drawing.Point(352, 160)
        Me.pbClose.Name = "pbClose"
        Me.pbClose.Size = New System.Drawing.Size(72, 32)
        Me.pbClose.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbClose.TabIndex = 305
        Me.pbClose.TabStop = False
        '
        'frmLORDATIXTier
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(774, 204)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbClose)
        Me.Controls.Add(Me.grdLORDATIXTier)
        Me.Controls.Add(Me.ChkEnableOnRes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1200, 1024)
        Me.MinimizeBox = False
        Me.Name = "frmLORDATIXTier"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LORDATIX Tier Setup"
        CType(Me.grdLORDATIXTier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
