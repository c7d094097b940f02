Namespace Areas.FrontOffice.Groups.ElectronicLocks
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class GroupEncodingOptionsForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.numberOfKeysComboBox = New System.Windows.Forms.ComboBox()
        Me.encoderComboBox = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.okButton = New BelroVan.Controls.Buttons.LargeFormButton()
        Me.cancelButton = New BelroVan.Controls.Buttons.LargeFormButton()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(17, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Number of Keys"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(17, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Encoder"
        '
        'numberOfKeysComboBox
        '
        Me.numberOfKeysComboBox.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.numberOfKeysComboBox.FormattingEnabled = True
        Me.numberOfKeysComboBox.Location = New System.Drawing.Point(147, 29)
        Me.numberOfKeysComboBox.Name = "numberOfKeysComboBox"
        Me.numberOfKeysComboBox.Size = New System.Drawing.Size(212, 21)
        Me.numberOfKeysComboBox.TabIndex = 3
        '
        'encoderComboBox
        '
        Me.encoderComboBox.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.encoderComboBox.FormattingEnabled = True
        Me.encoderComboBox.Location = New System.Drawing.Point(147, 58)
        Me.encoderComboBox.Name = "encoderComboBox"
        Me.encoderComboBox.Size = New System.Drawing.Size(212, 21)
        Me.encoderComboBox.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.okButton)
        Me.GroupBox1.Controls.Add(Me.cancelButton)
        Me.GroupBox1.Controls.Add(Me.numberOfKeysComboBox)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.encoderComboBox)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(440, 163)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Encoding Options"
        '
        'okButton
        '
        Me.okButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.okButton.FlatAppearance.BorderSize = 0
        Me.okButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.okButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.okButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.okButton.Font = New System.Drawing.Font("Lato Medium", 10.0!, System.Drawing.FontStyle.Bold)
        Me.okButton.ForeColor = System.Drawing.Color.White
        Me.okButton.Location = New System.Drawing.Point(223, 114)
        Me.okButton.Name = "okButton"
        Me.okButton.Size = New System.Drawing.Size(102, 43)
        Me.okButton.TabIndex = 6
        Me.okButton.Text = "OK"
        Me.okButton.UseCompatibleTextRendering = True
        Me.okButton.UseVisualStyleBackColor = False
        '
        'cancelButton
        '
        Me.cancelButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.cancelButton.FlatAppearance.BorderSize = 0
        Me.cancelButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.cancelButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.cancelButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cancelButton.Font = New System.Drawing.Font("Lato Medium", 10.0!, System.Drawing.FontStyle.Bold)
        Me.cancelButton.ForeColor = System.Drawing.Color.White
        Me.cancelButton.Location = New System.Drawing.Point(115, 114)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(102, 43)
        Me.cancelButton.TabIndex = 5
        Me.cancelButton.Text = "CANCEL"
        Me.cancelButton.UseCompatibleTextRendering = True
        Me.cancelButton.UseVisualStyleBackColor = False
        '
        'GroupEncodingOptionsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(463, 185)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "GroupEncodingOptionsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "GroupEncodingOptionsForm"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents numberOfKeysComboBox As ComboBox
    Friend WithEvents encoderComboBox As ComboBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents okButton As BelroVan.Controls.Buttons.LargeFormButton
    Friend WithEvents cancelButton As BelroVan.Controls.Buttons.LargeFormButton
End Class
End Namespace
