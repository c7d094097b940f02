Namespace Areas.Management.Setup.Interfaces.ElectronicLocks
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AssaAbloyVendorSettingsForm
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.httpAddressTextBox = New System.Windows.Forms.TextBox()
        Me.userNameTextBox = New System.Windows.Forms.TextBox()
        Me.passwordTextBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.encodingFormatComboBox = New System.Windows.Forms.ComboBox()
        Me.testCommunicationButton = New BelroVan.Controls.Buttons.SmallFormButton()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "HTTP Address"
        '
        'httpAddressTextBox
        '
        Me.httpAddressTextBox.Location = New System.Drawing.Point(15, 31)
        Me.httpAddressTextBox.Name = "httpAddressTextBox"
        Me.httpAddressTextBox.Size = New System.Drawing.Size(279, 23)
        Me.httpAddressTextBox.TabIndex = 1
        '
        'userNameTextBox
        '
        Me.userNameTextBox.Location = New System.Drawing.Point(341, 31)
        Me.userNameTextBox.Name = "userNameTextBox"
        Me.userNameTextBox.Size = New System.Drawing.Size(228, 23)
        Me.userNameTextBox.TabIndex = 2
        '
        'passwordTextBox
        '
        Me.passwordTextBox.Location = New System.Drawing.Point(608, 31)
        Me.passwordTextBox.Name = "passwordTextBox"
        Me.passwordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.passwordTextBox.Size = New System.Drawing.Size(238, 23)
        Me.passwordTextBox.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(338, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "User Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(605, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Password"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(131, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Encoding Format"
        '
        'encodingFormatComboBox
        '
        Me.encodingFormatComboBox.FormattingEnabled = True
        Me.encodingFormatComboBox.Location = New System.Drawing.Point(15, 104)
        Me.encodingFormatComboBox.Name = "encodingFormatComboBox"
        Me.encodingFormatComboBox.Size = New System.Drawing.Size(128, 24)
        Me.encodingFormatComboBox.TabIndex = 7
        '
        'testCommunicationButton
        '
        Me.testCommunicationButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.testCommunicationButton.FlatAppearance.BorderSize = 0
        Me.testCommunicationButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.testCommunicationButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.testCommunicationButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.testCommunicationButton.Font = New System.Drawing.Font("Lato Medium", 7.5!, System.Drawing.FontStyle.Bold)
        Me.testCommunicationButton.ForeColor = System.Drawing.Color.White
        Me.testCommunicationButton.Location = New System.Drawing.Point(15, 199)
        Me.testCommunicationButton.Name = "testCommunicationButton"
        Me.testCommunicationButton.Size = New System.Drawing.Size(204, 23)
        Me.testCommunicationButton.TabIndex = 9
        Me.testCommunicationButton.Text = "TEST COMMUNICATION"
        Me.testCommunicationButton.UseCompatibleTextRendering = True
        Me.testCommunicationButton.UseVisualStyleBackColor = False
        '
        'AssaAbloyVendorSettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(889, 358)
        Me.Controls.Add(Me.testCommunicationButton)
        Me.Controls.Add(Me.encodingFormatComboBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.passwordTextBox)
        Me.Controls.Add(Me.userNameTextBox)
        Me.Controls.Add(Me.httpAddressTextBox)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "AssaAbloyVendorSettingsForm"
        Me.Text = "AssaAbloyVendorSettingsForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents httpAddressTextBox As TextBox
    Friend WithEvents userNameTextBox As TextBox
    Friend WithEvents passwordTextBox As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents encodingFormatComboBox As ComboBox
    Friend WithEvents testCommunicationButton As BelroVan.Controls.Buttons.SmallFormButton
End Class
End Namespace
