<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetAccAcc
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
    Private WithEvents grdAccountingCode As C1.Win.C1TrueDBGrid.C1TrueDBGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetAccAcc))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdAccountingCode = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdAccountingCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdAccountingCode)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 595)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ACCOUNTING CODE"
        '
        'grdAccountingCode
        '
        Me.grdAccountingCode.BackColor = System.Drawing.Color.White
        Me.grdAccountingCode.CaptionHeight = 17
        Me.grdAccountingCode.EditDropDown = False
        Me.grdAccountingCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdAccountingCode.Images.Add(CType(resources.GetObject("grdAccountingCode.Images"), System.Drawing.Image))
        Me.grdAccountingCode.Location = New System.Drawing.Point(11, 26)
        Me.grdAccountingCode.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.grdAccountingCode.Name = "grdAccountingCode"
        Me.grdAccountingCode.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdAccountingCode.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdAccountingCode.PreviewInfo.ZoomFactor = 75
        Me.grdAccountingCode.PrintInfo.PageSettings = CType(resources.GetObject("grdAccountingCode.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdAccountingCode.PropBag = resources.GetString("grdAccountingCode.PropBag")
        Me.grdAccountingCode.RowHeight = 15
        Me.grdAccountingCode.Size = New System.Drawing.Size(891, 549)
        Me.grdAccountingCode.TabAcrossSplits = True
        Me.grdAccountingCode.TabIndex = 0
        Me.grdAccountingCode.Text = "C1TrueDBGrid1"
        Me.grdAccountingCode.WrapCellPointer = True
        '
        'frmSetAccAcc
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetAccAcc"
        Me.Text = "frmSetAccAcc"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdAccountingCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
