<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroCasGro
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents SubFolio1 As Controls.CasSubFolio
    Friend WithEvents SubFolio3 As Controls.CasSubFolio
    Friend WithEvents SubFolio2 As Controls.CasSubFolio
    Friend WithEvents SubFolio4 As Controls.CasSubFolio

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SubFolio1 = New BelroVan.Controls.CasSubFolio()
        Me.SubFolio3 = New BelroVan.Controls.CasSubFolio()
        Me.SubFolio2 = New BelroVan.Controls.CasSubFolio()
        Me.SubFolio4 = New BelroVan.Controls.CasSubFolio()
        Me.SuspendLayout()
        '
        'SubFolio1
        '
        Me.SubFolio1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.SubFolio1.EmpID = 0
        Me.SubFolio1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubFolio1.Location = New System.Drawing.Point(2, 5)
        Me.SubFolio1.Mode = Business.SubFolioMode.View
        Me.SubFolio1.Name = "SubFolio1"
        Me.SubFolio1.Size = New System.Drawing.Size(457, 297)
        Me.SubFolio1.TabIndex = 7
        '
        'SubFolio3
        '
        Me.SubFolio3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.SubFolio3.EmpID = 0
        Me.SubFolio3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubFolio3.Location = New System.Drawing.Point(2, 308)
        Me.SubFolio3.Mode = Business.SubFolioMode.View
        Me.SubFolio3.Name = "SubFolio3"
        Me.SubFolio3.Size = New System.Drawing.Size(457, 297)
        Me.SubFolio3.TabIndex = 8
        '
        'SubFolio2
        '
        Me.SubFolio2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.SubFolio2.EmpID = 0
        Me.SubFolio2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubFolio2.Location = New System.Drawing.Point(462, 5)
        Me.SubFolio2.Mode = Business.SubFolioMode.View
        Me.SubFolio2.Name = "SubFolio2"
        Me.SubFolio2.Size = New System.Drawing.Size(457, 297)
        Me.SubFolio2.TabIndex = 9
        '
        'SubFolio4
        '
        Me.SubFolio4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.SubFolio4.EmpID = 0
        Me.SubFolio4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubFolio4.Location = New System.Drawing.Point(462, 308)
        Me.SubFolio4.Mode = Business.SubFolioMode.View
        Me.SubFolio4.Name = "SubFolio4"
        Me.SubFolio4.Size = New System.Drawing.Size(457, 297)
        Me.SubFolio4.TabIndex = 10
        '
        'frmFroCasGro
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.SubFolio4)
        Me.Controls.Add(Me.SubFolio2)
        Me.Controls.Add(Me.SubFolio3)
        Me.Controls.Add(Me.SubFolio1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroCasGro"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub

End Class
