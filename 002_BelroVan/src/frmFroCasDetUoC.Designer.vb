<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroCasDetUoC
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Friend WithEvents lblFormCaption As System.Windows.Forms.Label
    Friend WithEvents cboCFDI_Use As System.Windows.Forms.ComboBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblFormCaption = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cboCFDI_Use = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'lblFormCaption
        '
        Me.lblFormCaption.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormCaption.Location = New System.Drawing.Point(8, 16)
        Me.lblFormCaption.Name = "lblFormCaption"
        Me.lblFormCaption.Size = New System.Drawing.Size(192, 32)
        Me.lblFormCaption.TabIndex = 0
        Me.lblFormCaption.Text = "Uso del CFDI"
        Me.lblFormCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOK.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.Color.Transparent
        Me.cmdOK.Location = New System.Drawing.Point(64, 104)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 30)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cboCFDI_Use
        '
        Me.cboCFDI_Use.FormattingEnabled = True
        Me.cboCFDI_Use.Items.AddRange(New Object() {"G01 - Adquisición de Mercancías", "G03 - Gastos en General", "I03 - Equipo de Transporte", "I04 - Equipo de cómputo y accesorios", "P01 - Por Definir"})
        Me.cboCFDI_Use.Location = New System.Drawing.Point(13, 65)
        Me.cboCFDI_Use.Name = "cboCFDI_Use"
        Me.cboCFDI_Use.Size = New System.Drawing.Size(187, 21)
        Me.cboCFDI_Use.TabIndex = 3
        '
        'frmFroCasDetUoC
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(210, 154)
        Me.ControlBox = False
        Me.Controls.Add(Me.cboCFDI_Use)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblFormCaption)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroCasDetUoC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

    End Sub

End Class
