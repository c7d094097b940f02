Namespace Areas.FrontOffice.ElectronicLocks
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KeyCreationSessionForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.number1Label = New System.Windows.Forms.Label()
        Me.status1Label = New System.Windows.Forms.Label()
        Me.status2Label = New System.Windows.Forms.Label()
        Me.number2Label = New System.Windows.Forms.Label()
        Me.status3Label = New System.Windows.Forms.Label()
        Me.number3Label = New System.Windows.Forms.Label()
        Me.status4Label = New System.Windows.Forms.Label()
        Me.number4Label = New System.Windows.Forms.Label()
        Me.status5Label = New System.Windows.Forms.Label()
        Me.number5Label = New System.Windows.Forms.Label()
        Me.status6Label = New System.Windows.Forms.Label()
        Me.number6Label = New System.Windows.Forms.Label()
        Me.status7Label = New System.Windows.Forms.Label()
        Me.number7Label = New System.Windows.Forms.Label()
        Me.titleGroupBox = New System.Windows.Forms.GroupBox()
        Me.cancelButton = New BelroVan.Controls.Buttons.LargeFormButton()
        Me.titleGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'number1Label
        '
        Me.number1Label.AutoSize = True
        Me.number1Label.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.number1Label.Location = New System.Drawing.Point(6, 32)
        Me.number1Label.Name = "number1Label"
        Me.number1Label.Size = New System.Drawing.Size(49, 38)
        Me.number1Label.TabIndex = 1
        Me.number1Label.Text = "1."
        '
        'status1Label
        '
        Me.status1Label.AutoSize = True
        Me.status1Label.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.status1Label.Location = New System.Drawing.Point(73, 32)
        Me.status1Label.Name = "status1Label"
        Me.status1Label.Size = New System.Drawing.Size(432, 38)
        Me.status1Label.TabIndex = 2
        Me.status1Label.Text = "Remove and reinsert card"
        '
        'status2Label
        '
        Me.status2Label.AutoSize = True
        Me.status2Label.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.status2Label.Location = New System.Drawing.Point(73, 79)
        Me.status2Label.Name = "status2Label"
        Me.status2Label.Size = New System.Drawing.Size(136, 38)
        Me.status2Label.TabIndex = 4
        Me.status2Label.Text = "status2"
        '
        'number2Label
        '
        Me.number2Label.AutoSize = True
        Me.number2Label.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.number2Label.Location = New System.Drawing.Point(6, 79)
        Me.number2Label.Name = "number2Label"
        Me.number2Label.Size = New System.Drawing.Size(49, 38)
        Me.number2Label.TabIndex = 3
        Me.number2Label.Text = "2."
        '
        'status3Label
        '
        Me.status3Label.AutoSize = True
        Me.status3Label.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.status3Label.Location = New System.Drawing.Point(73, 130)
        Me.status3Label.Name = "status3Label"
        Me.status3Label.Size = New System.Drawing.Size(136, 38)
        Me.status3Label.TabIndex = 6
        Me.status3Label.Text = "status3"
        '
        'number3Label
        '
        Me.number3Label.AutoSize = True
        Me.number3Label.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.number3Label.Location = New System.Drawing.Point(6, 130)
        Me.number3Label.Name = "number3Label"
        Me.number3Label.Size = New System.Drawing.Size(49, 38)
        Me.number3Label.TabIndex = 5
        Me.number3Label.Text = "3."
        '
        'status4Label
        '
        Me.status4Label.AutoSize = True
        Me.status4Label.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.status4Label.Location = New System.Drawing.Point(73, 180)
        Me.status4Label.Name = "status4Label"
        Me.status4Label.Size = New System.Drawing.Size(136, 38)
        Me.status4Label.TabIndex = 8
        Me.status4Label.Text = "status4"
        '
        'number4Label
        '
        Me.number4Label.AutoSize = True
        Me.number4Label.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.number4Label.Location = New System.Drawing.Point(6, 180)
        Me.number4Label.Name = "number4Label"
        Me.number4Label.Size = New System.Drawing.Size(49, 38)
        Me.number4Label.TabIndex = 7
        Me.number4Label.Text = "4."
        '
        'status5Label
        '
        Me.status5Label.AutoSize = True
        Me.status5Label.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.status5Label.Location = New System.Drawing.Point(73, 229)
        Me.status5Label.Name = "status5Label"
        Me.status5Label.Size = New System.Drawing.Size(136, 38)
        Me.status5Label.TabIndex = 10
        Me.status5Label.Text = "status5"
        '
        'number5Label
        '
        Me.number5Label.AutoSize = True
        Me.number5Label.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.number5Label.Location = New System.Drawing.Point(6, 229)
        Me.number5Label.Name = "number5Label"
        Me.number5Label.Size = New System.Drawing.Size(49, 38)
        Me.number5Label.TabIndex = 9
        Me.number5Label.Text = "5."
        '
        'status6Label
        '
        Me.status6Label.AutoSize = True
        Me.status6Label.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.status6Label.Location = New System.Drawing.Point(73, 275)
        Me.status6Label.Name = "status6Label"
        Me.status6Label.Size = New System.Drawing.Size(136, 38)
        Me.status6Label.TabIndex = 12
        Me.status6Label.Text = "status6"
        '
        'number6Label
        '
        Me.number6Label.AutoSize = True
        Me.number6Label.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.number6Label.Location = New System.Drawing.Point(6, 275)
        Me.number6Label.Name = "number6Label"
        Me.number6Label.Size = New System.Drawing.Size(49, 38)
        Me.number6Label.TabIndex = 11
        Me.number6Label.Text = "6."
        '
        'status7Label
        '
        Me.status7Label.AutoSize = True
        Me.status7Label.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.status7Label.Location = New System.Drawing.Point(73, 324)
        Me.status7Label.Name = "status7Label"
        Me.status7Label.Size = New System.Drawing.Size(136, 38)
        Me.status7Label.TabIndex = 14
        Me.status7Label.Text = "status7"
        '
        'number7Label
        '
        Me.number7Label.AutoSize = True
        Me.number7Label.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.number7Label.Location = New System.Drawing.Point(6, 324)
        Me.number7Label.Name = "number7Label"
        Me.number7Label.Size = New System.Drawing.Size(49, 38)
        Me.number7Label.TabIndex = 13
        Me.number7Label.Text = "7."
        '
        'titleGroupBox
        '
        Me.titleGroupBox.Controls.Add(Me.cancelButton)
        Me.titleGroupBox.Controls.Add(Me.number1Label)
        Me.titleGroupBox.Controls.Add(Me.status1Label)
        Me.titleGroupBox.Controls.Add(Me.status7Label)
        Me.titleGroupBox.Controls.Add(Me.number2Label)
        Me.titleGroupBox.Controls.Add(Me.number7Label)
        Me.titleGroupBox.Controls.Add(Me.status2Label)
        Me.titleGroupBox.Controls.Add(Me.status6Label)
        Me.titleGroupBox.Controls.Add(Me.number3Label)
        Me.titleGroupBox.Controls.Add(Me.number6Label)
        Me.titleGroupBox.Controls.Add(Me.status3Label)
        Me.titleGroupBox.Controls.Add(Me.status5Label)
        Me.titleGroupBox.Controls.Add(Me.number4Label)
        Me.titleGroupBox.Controls.Add(Me.number5Label)
        Me.titleGroupBox.Controls.Add(Me.status4Label)
        Me.titleGroupBox.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.titleGroupBox.Location = New System.Drawing.Point(12, 12)
        Me.titleGroupBox.Name = "titleGroupBox"
        Me.titleGroupBox.Size = New System.Drawing.Size(525, 449)
        Me.titleGroupBox.TabIndex = 16
        Me.titleGroupBox.TabStop = False
        Me.titleGroupBox.Text = "Create Key - Room Number X"
        '
        'cancelButton
        '
        Me.cancelButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.cancelButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.cancelButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.cancelButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cancelButton.Font = New System.Drawing.Font("Lato Medium", 10.0!, System.Drawing.FontStyle.Bold)
        Me.cancelButton.ForeColor = System.Drawing.Color.White
        Me.cancelButton.Location = New System.Drawing.Point(209, 383)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(109, 46)
        Me.cancelButton.TabIndex = 16
        Me.cancelButton.Text = "CANCEL"
        Me.cancelButton.UseCompatibleTextRendering = True
        Me.cancelButton.UseVisualStyleBackColor = False
        '
        'KeyCreationSessionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(549, 466)
        Me.Controls.Add(Me.titleGroupBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "KeyCreationSessionForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "KeyCreationSessionForm"
        Me.titleGroupBox.ResumeLayout(False)
        Me.titleGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents number1Label As System.Windows.Forms.Label
    Friend WithEvents status1Label As System.Windows.Forms.Label
    Friend WithEvents status2Label As System.Windows.Forms.Label
    Friend WithEvents number2Label As System.Windows.Forms.Label
    Friend WithEvents status3Label As System.Windows.Forms.Label
    Friend WithEvents number3Label As System.Windows.Forms.Label
    Friend WithEvents status4Label As System.Windows.Forms.Label
    Friend WithEvents number4Label As System.Windows.Forms.Label
    Friend WithEvents status5Label As System.Windows.Forms.Label
    Friend WithEvents number5Label As System.Windows.Forms.Label
    Friend WithEvents status6Label As System.Windows.Forms.Label
    Friend WithEvents number6Label As System.Windows.Forms.Label
    Friend WithEvents status7Label As System.Windows.Forms.Label
    Friend WithEvents number7Label As System.Windows.Forms.Label
    Friend WithEvents titleGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents cancelButton As BelroVan.Controls.Buttons.LargeFormButton
End Class
End Namespace
