<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccNig_TACom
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

    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents grdTACom As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.grdTACom = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblTotal = New System.Windows.Forms.Label()
        CType(Me.grdTACom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDate
        '
        Me.lblDate.Location = New System.Drawing.Point(8, 10)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(300, 22)
        '
        'grdTACom
        '
        Me.grdTACom.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdTACom.ColumnInfo = "10,0,0,0,0,100,Columns:"
        Me.grdTACom.AllowEditing = False
        Me.grdTACom.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdTACom.Rows.DefaultSize = 20
        Me.grdTACom.Location = New System.Drawing.Point(8, 40)
        Me.grdTACom.Name = "grdTACom"
        Me.grdTACom.Size = New System.Drawing.Size(900, 555)
        Me.grdTACom.TabIndex = 1
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblTotal.Location = New System.Drawing.Point(8, 603)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(900, 24)
        '
        'frmAccNig_TACom
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.grdTACom)
        Me.Controls.Add(Me.lblDate)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmAccNig_TACom"
        Me.Text = "Travel Agent Commissions"
        CType(Me.grdTACom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
