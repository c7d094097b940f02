<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetRooQua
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
    Friend WithEvents grdQualifiers As C1.Win.C1TrueDBGrid.C1TrueDBGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetRooQua))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdQualifiers = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdQualifiers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdQualifiers)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(913, 586)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ROOM QUALIFIERS"
        '
        'grdQualifiers
        '
        Me.grdQualifiers.AllowAddNew = True
        Me.grdQualifiers.AllowDelete = True
        Me.grdQualifiers.BackColor = System.Drawing.Color.White
        Me.grdQualifiers.CaptionHeight = 17
        Me.grdQualifiers.EditDropDown = False
        Me.grdQualifiers.ExtendRightColumn = True
        Me.grdQualifiers.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdQualifiers.Images.Add(CType(resources.GetObject("grdQualifiers.Images"), System.Drawing.Image))
        Me.grdQualifiers.Location = New System.Drawing.Point(327, 99)
        Me.grdQualifiers.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdQualifiers.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdQualifiers.Name = "grdQualifiers"
        Me.grdQualifiers.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdQualifiers.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdQualifiers.PreviewInfo.ZoomFactor = 75.0R
        Me.grdQualifiers.PrintInfo.PageSettings = CType(resources.GetObject("grdQualifiers.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdQualifiers.PropBag = resources.GetString("grdQualifiers.PropBag")
        Me.grdQualifiers.RowHeight = 15
        Me.grdQualifiers.Size = New System.Drawing.Size(323, 271)
        Me.grdQualifiers.TabAcrossSplits = True
        Me.grdQualifiers.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdQualifiers.TabIndex = 0
        Me.grdQualifiers.Text = "C1TrueDBGrid1"
        Me.grdQualifiers.WrapCellPointer = True
        '
        'frmSetRooQua
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetRooQua"
        Me.Text = "frmSetRooQua"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdQualifiers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
