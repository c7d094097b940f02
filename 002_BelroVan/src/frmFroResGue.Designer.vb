Imports BelroVan.Business
Partial Class frmFroResGue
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

    Friend WithEvents ResSubFolio1 As BelroVan.Controls.ResSubFolio
    Friend WithEvents ResSubFolio3 As BelroVan.Controls.ResSubFolio
    Friend WithEvents ResSubFolio2 As BelroVan.Controls.ResSubFolio
    Friend WithEvents ResSubFolio4 As BelroVan.Controls.ResSubFolio

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ResSubFolio1 = New BelroVan.Controls.ResSubFolio()
        Me.ResSubFolio3 = New BelroVan.Controls.ResSubFolio()
        Me.ResSubFolio2 = New BelroVan.Controls.ResSubFolio()
        Me.ResSubFolio4 = New BelroVan.Controls.ResSubFolio()
        Me.SuspendLayout()
        '
        'ResSubFolio1
        '
        Me.ResSubFolio1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ResSubFolio1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResSubFolio1.Location = New System.Drawing.Point(2, 5)
        Me.ResSubFolio1.Mode = BelroVan.Controls.ResSubFolio.SubFolioMode.XoutDisplay
        Me.ResSubFolio1.Name = "ResSubFolio1"
        Me.ResSubFolio1.Size = New System.Drawing.Size(457, 297)
        Me.ResSubFolio1.TabIndex = 0
        '
        'ResSubFolio3
        '
        Me.ResSubFolio3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ResSubFolio3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResSubFolio3.Location = New System.Drawing.Point(2, 308)
        Me.ResSubFolio3.Mode = BelroVan.Controls.ResSubFolio.SubFolioMode.XoutDisplay
        Me.ResSubFolio3.Name = "ResSubFolio3"
        Me.ResSubFolio3.Size = New System.Drawing.Size(457, 297)
        Me.ResSubFolio3.TabIndex = 1
        '
        'ResSubFolio2
        '
        Me.ResSubFolio2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ResSubFolio2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResSubFolio2.Location = New System.Drawing.Point(462, 5)
        Me.ResSubFolio2.Mode = BelroVan.Controls.ResSubFolio.SubFolioMode.XoutDisplay
        Me.ResSubFolio2.Name = "ResSubFolio2"
        Me.ResSubFolio2.Size = New System.Drawing.Size(457, 297)
        Me.ResSubFolio2.TabIndex = 2
        '
        'ResSubFolio4
        '
        Me.ResSubFolio4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ResSubFolio4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResSubFolio4.Location = New System.Drawing.Point(462, 308)
        Me.ResSubFolio4.Mode = BelroVan.Controls.ResSubFolio.SubFolioMode.XoutDisplay
        Me.ResSubFolio4.Name = "ResSubFolio4"
        Me.ResSubFolio4.Size = New System.Drawing.Size(457, 297)
        Me.ResSubFolio4.TabIndex = 3
        '
        'frmFroResGue
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.ResSubFolio4)
        Me.Controls.Add(Me.ResSubFolio2)
        Me.Controls.Add(Me.ResSubFolio3)
        Me.Controls.Add(Me.ResSubFolio1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroResGue"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub
End Class
