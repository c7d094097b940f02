<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccCLAcc_PayLisHis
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

    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents grdPay As C1.Win.C1FlexGrid.C1FlexGrid
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.grdPay = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.grdPay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAccount
        '
        Me.lblAccount.Location = New System.Drawing.Point(8, 8)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(600, 24)
        '
        'grdPay
        '
        Me.grdPay.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdPay.ColumnInfo = "10,0,0,0,0,100,Columns:"
        Me.grdPay.AllowEditing = False
        Me.grdPay.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdPay.Rows.DefaultSize = 20
        Me.grdPay.Location = New System.Drawing.Point(8, 40)
        Me.grdPay.Name = "grdPay"
        Me.grdPay.Size = New System.Drawing.Size(900, 585)
        Me.grdPay.TabIndex = 1
        '
        'frmAccCLAcc_PayLisHis
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.Controls.Add(Me.grdPay)
        Me.Controls.Add(Me.lblAccount)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmAccCLAcc_PayLisHis"
        Me.Text = "Payment History"
        CType(Me.grdPay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
