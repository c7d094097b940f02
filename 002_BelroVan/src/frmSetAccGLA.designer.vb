<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetAccGLA
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdAccountingCodes As C1.Win.C1TrueDBGrid.C1TrueDBGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetAccGLA))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdAccountingCodes = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdAccountingCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdAccountingCodes)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 595)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "G/L AND REPORT DEFINITIONS"
        '
        'grdAccountingCodes
        '
        Me.grdAccountingCodes.BackColor = System.Drawing.Color.White
        Me.grdAccountingCodes.CaptionHeight = 17
        Me.grdAccountingCodes.ExtendRightColumn = True
        Me.grdAccountingCodes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdAccountingCodes.Images.Add(CType(resources.GetObject("grdAccountingCodes.Images"), System.Drawing.Image))
        Me.grdAccountingCodes.Location = New System.Drawing.Point(10, 26)
        Me.grdAccountingCodes.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.grdAccountingCodes.Name = "grdAccountingCodes"
        Me.grdAccountingCodes.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdAccountingCodes.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdAccountingCodes.PreviewInfo.ZoomFactor = 75
        Me.grdAccountingCodes.PrintInfo.PageSettings = CType(resources.GetObject("grdAccountingCodes.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdAccountingCodes.PropBag = resources.GetString("grdAccountingCodes.PropBag")
        Me.grdAccountingCodes.RowHeight = 15
        Me.grdAccountingCodes.Size = New System.Drawing.Size(887, 549)
        Me.grdAccountingCodes.TabIndex = 0
        Me.grdAccountingCodes.Text = "C1TrueDBGrid1"
        '
        'frmSetAccGLA
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetAccGLA"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmSetAccGLA"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdAccountingCodes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
