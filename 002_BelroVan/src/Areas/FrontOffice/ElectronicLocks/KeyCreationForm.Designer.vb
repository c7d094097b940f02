Namespace Areas.FrontOffice.ElectronicLocks
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KeyCreationForm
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
        Me.keyTypeLabel = New System.Windows.Forms.Label()
        Me.keyTypeNewRadioButton = New System.Windows.Forms.RadioButton()
        Me.keyTypeDuplicateRadioButton = New System.Windows.Forms.RadioButton()
        Me.numberOfKeysLabel = New System.Windows.Forms.Label()
        Me.encoderLabel = New System.Windows.Forms.Label()
        Me.encoderComboBox = New System.Windows.Forms.ComboBox()
        Me.roomNumberLabel = New System.Windows.Forms.Label()
        Me.departureDateLabel = New System.Windows.Forms.Label()
        Me.roomNumberTextBox = New System.Windows.Forms.TextBox()
        Me.departureDateTextBox = New System.Windows.Forms.TextBox()
        Me.numberOfKeysComboBox = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.createKeysButton = New BelroVan.Controls.Buttons.LargeFormButton()
        Me.cancelButton = New BelroVan.Controls.Buttons.LargeFormButton()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'keyTypeLabel
        '
        Me.keyTypeLabel.AutoSize = True
        Me.keyTypeLabel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.keyTypeLabel.Location = New System.Drawing.Point(18, 34)
        Me.keyTypeLabel.Name = "keyTypeLabel"
        Me.keyTypeLabel.Size = New System.Drawing.Size(60, 13)
        Me.keyTypeLabel.TabIndex = 1
        Me.keyTypeLabel.Text = "Key Type"
        '
        'keyTypeNewRadioButton
        '
        Me.keyTypeNewRadioButton.AutoSize = True
        Me.keyTypeNewRadioButton.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.keyTypeNewRadioButton.Location = New System.Drawing.Point(140, 34)
        Me.keyTypeNewRadioButton.Name = "keyTypeNewRadioButton"
        Me.keyTypeNewRadioButton.Size = New System.Drawing.Size(49, 17)
        Me.keyTypeNewRadioButton.TabIndex = 2
        Me.keyTypeNewRadioButton.TabStop = True
        Me.keyTypeNewRadioButton.Text = "New"
        Me.keyTypeNewRadioButton.UseVisualStyleBackColor = True
        '
        'keyTypeDuplicateRadioButton
        '
        Me.keyTypeDuplicateRadioButton.AutoSize = True
        Me.keyTypeDuplicateRadioButton.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.keyTypeDuplicateRadioButton.Location = New System.Drawing.Point(140, 57)
        Me.keyTypeDuplicateRadioButton.Name = "keyTypeDuplicateRadioButton"
        Me.keyTypeDuplicateRadioButton.Size = New System.Drawing.Size(78, 17)
        Me.keyTypeDuplicateRadioButton.TabIndex = 3
        Me.keyTypeDuplicateRadioButton.TabStop = True
        Me.keyTypeDuplicateRadioButton.Text = "Duplicate"
        Me.keyTypeDuplicateRadioButton.UseVisualStyleBackColor = True
        '
        'numberOfKeysLabel
        '
        Me.numberOfKeysLabel.AutoSize = True
        Me.numberOfKeysLabel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numberOfKeysLabel.Location = New System.Drawing.Point(18, 92)
        Me.numberOfKeysLabel.Name = "numberOfKeysLabel"
        Me.numberOfKeysLabel.Size = New System.Drawing.Size(99, 13)
        Me.numberOfKeysLabel.TabIndex = 4
        Me.numberOfKeysLabel.Text = "Number of Keys"
        '
        'encoderLabel
        '
        Me.encoderLabel.AutoSize = True
        Me.encoderLabel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.encoderLabel.Location = New System.Drawing.Point(18, 132)
        Me.encoderLabel.Name = "encoderLabel"
        Me.encoderLabel.Size = New System.Drawing.Size(53, 13)
        Me.encoderLabel.TabIndex = 6
        Me.encoderLabel.Text = "Encoder"
        '
        'encoderComboBox
        '
        Me.encoderComboBox.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.encoderComboBox.FormattingEnabled = True
        Me.encoderComboBox.Location = New System.Drawing.Point(140, 129)
        Me.encoderComboBox.Name = "encoderComboBox"
        Me.encoderComboBox.Size = New System.Drawing.Size(183, 21)
        Me.encoderComboBox.TabIndex = 7
        '
        'roomNumberLabel
        '
        Me.roomNumberLabel.AutoSize = True
        Me.roomNumberLabel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.roomNumberLabel.Location = New System.Drawing.Point(18, 167)
        Me.roomNumberLabel.Name = "roomNumberLabel"
        Me.roomNumberLabel.Size = New System.Drawing.Size(89, 13)
        Me.roomNumberLabel.TabIndex = 8
        Me.roomNumberLabel.Text = "Room Number"
        '
        'departureDateLabel
        '
        Me.departureDateLabel.AutoSize = True
        Me.departureDateLabel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.departureDateLabel.Location = New System.Drawing.Point(18, 205)
        Me.departureDateLabel.Name = "departureDateLabel"
        Me.departureDateLabel.Size = New System.Drawing.Size(96, 13)
        Me.departureDateLabel.TabIndex = 9
        Me.departureDateLabel.Text = "Departure Date"
        '
        'roomNumberTextBox
        '
        Me.roomNumberTextBox.Enabled = False
        Me.roomNumberTextBox.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.roomNumberTextBox.Location = New System.Drawing.Point(140, 164)
        Me.roomNumberTextBox.Name = "roomNumberTextBox"
        Me.roomNumberTextBox.Size = New System.Drawing.Size(183, 21)
        Me.roomNumberTextBox.TabIndex = 10
        '
        'departureDateTextBox
        '
        Me.departureDateTextBox.Enabled = False
        Me.departureDateTextBox.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.departureDateTextBox.Location = New System.Drawing.Point(140, 202)
        Me.departureDateTextBox.Name = "departureDateTextBox"
        Me.departureDateTextBox.Size = New System.Drawing.Size(183, 21)
        Me.departureDateTextBox.TabIndex = 11
        '
        'numberOfKeysComboBox
        '
        Me.numberOfKeysComboBox.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numberOfKeysComboBox.FormattingEnabled = True
        Me.numberOfKeysComboBox.Location = New System.Drawing.Point(140, 89)
        Me.numberOfKeysComboBox.Name = "numberOfKeysComboBox"
        Me.numberOfKeysComboBox.Size = New System.Drawing.Size(183, 21)
        Me.numberOfKeysComboBox.TabIndex = 14
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cancelButton)
        Me.GroupBox1.Controls.Add(Me.createKeysButton)
        Me.GroupBox1.Controls.Add(Me.keyTypeLabel)
        Me.GroupBox1.Controls.Add(Me.numberOfKeysComboBox)
        Me.GroupBox1.Controls.Add(Me.keyTypeNewRadioButton)
        Me.GroupBox1.Controls.Add(Me.keyTypeDuplicateRadioButton)
        Me.GroupBox1.Controls.Add(Me.numberOfKeysLabel)
        Me.GroupBox1.Controls.Add(Me.departureDateTextBox)
        Me.GroupBox1.Controls.Add(Me.encoderLabel)
        Me.GroupBox1.Controls.Add(Me.roomNumberTextBox)
        Me.GroupBox1.Controls.Add(Me.encoderComboBox)
        Me.GroupBox1.Controls.Add(Me.departureDateLabel)
        Me.GroupBox1.Controls.Add(Me.roomNumberLabel)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(353, 301)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Key Creation"
        '
        'createKeysButton
        '
        Me.createKeysButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.createKeysButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.createKeysButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.createKeysButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.createKeysButton.Font = New System.Drawing.Font("Verdana", 11.25!)
        Me.createKeysButton.ForeColor = System.Drawing.Color.White
        Me.createKeysButton.Location = New System.Drawing.Point(73, 241)
        Me.createKeysButton.Name = "createKeysButton"
        Me.createKeysButton.Size = New System.Drawing.Size(100, 45)
        Me.createKeysButton.TabIndex = 17
        Me.createKeysButton.Text = "CREATE"
        Me.createKeysButton.UseCompatibleTextRendering = True
        Me.createKeysButton.UseVisualStyleBackColor = False
        '
        'cancelButton
        '
        Me.cancelButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.cancelButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.cancelButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.cancelButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cancelButton.Font = New System.Drawing.Font("Verdana", 11.25!)
        Me.cancelButton.ForeColor = System.Drawing.Color.White
        Me.cancelButton.Location = New System.Drawing.Point(179, 241)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(100, 45)
        Me.cancelButton.TabIndex = 18
        Me.cancelButton.Text = "CANCEL"
        Me.cancelButton.UseCompatibleTextRendering = True
        Me.cancelButton.UseVisualStyleBackColor = False
        '
        'KeyCreationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(380, 322)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "KeyCreationForm"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "KeyCreationForm"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents keyTypeLabel As Label
    Friend WithEvents keyTypeNewRadioButton As RadioButton
    Friend WithEvents keyTypeDuplicateRadioButton As RadioButton
    Friend WithEvents numberOfKeysLabel As Label
    Friend WithEvents encoderLabel As Label
    Friend WithEvents encoderComboBox As ComboBox
    Friend WithEvents roomNumberLabel As Label
    Friend WithEvents departureDateLabel As Label
    Friend WithEvents roomNumberTextBox As TextBox
    Friend WithEvents departureDateTextBox As TextBox
    Friend WithEvents numberOfKeysComboBox As ComboBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents createKeysButton As Controls.Buttons.LargeFormButton
    Friend WithEvents cancelButton As Controls.Buttons.LargeFormButton
End Class
End Namespace
