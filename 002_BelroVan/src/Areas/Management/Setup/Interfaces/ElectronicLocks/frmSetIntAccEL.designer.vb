Namespace Areas.Management.Setup.Interfaces.ElectronicLocks
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetIntAccEL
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents vendorSelectionCheckedListBox As CheckedListBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.vendorSettingsGroupBox = New System.Windows.Forms.GroupBox()
        Me.generalSettingsGroupBox = New System.Windows.Forms.GroupBox()
        Me.autoPromptKeysAtCheckInCheckBox = New System.Windows.Forms.CheckBox()
        Me.defaultNumberOfKeysComboBox = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.vendorSelectionCheckedListBox = New System.Windows.Forms.CheckedListBox()
        Me.saveButton = New BelroVan.Controls.Buttons.LargeFormButton()
        Me.GroupBox1.SuspendLayout()
        Me.generalSettingsGroupBox.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(saveButton)
        Me.GroupBox1.Controls.Add(Me.vendorSettingsGroupBox)
        Me.GroupBox1.Controls.Add(Me.generalSettingsGroupBox)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(1, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(972, 595)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Electronic Locks"
        '
        'vendorSettingsGroupBox
        '
        Me.vendorSettingsGroupBox.Location = New System.Drawing.Point(16, 180)
        Me.vendorSettingsGroupBox.Margin = New System.Windows.Forms.Padding(0)
        Me.vendorSettingsGroupBox.Name = "vendorSettingsGroupBox"
        Me.vendorSettingsGroupBox.Size = New System.Drawing.Size(899, 371)
        Me.vendorSettingsGroupBox.TabIndex = 138
        Me.vendorSettingsGroupBox.TabStop = False
        Me.vendorSettingsGroupBox.Text = "Vendor Settings"
        '
        'generalSettingsGroupBox
        '
        Me.generalSettingsGroupBox.Controls.Add(Me.autoPromptKeysAtCheckInCheckBox)
        Me.generalSettingsGroupBox.Controls.Add(Me.defaultNumberOfKeysComboBox)
        Me.generalSettingsGroupBox.Controls.Add(Me.Label2)
        Me.generalSettingsGroupBox.Controls.Add(Me.Label1)
        Me.generalSettingsGroupBox.Location = New System.Drawing.Point(310, 36)
        Me.generalSettingsGroupBox.Name = "generalSettingsGroupBox"
        Me.generalSettingsGroupBox.Size = New System.Drawing.Size(605, 138)
        Me.generalSettingsGroupBox.TabIndex = 137
        Me.generalSettingsGroupBox.TabStop = False
        Me.generalSettingsGroupBox.Text = "General Settings"
        '
        'autoPromptKeysAtCheckInCheckBox
        '
        Me.autoPromptKeysAtCheckInCheckBox.AutoSize = True
        Me.autoPromptKeysAtCheckInCheckBox.Location = New System.Drawing.Point(273, 30)
        Me.autoPromptKeysAtCheckInCheckBox.Name = "autoPromptKeysAtCheckInCheckBox"
        Me.autoPromptKeysAtCheckInCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.autoPromptKeysAtCheckInCheckBox.TabIndex = 3
        Me.autoPromptKeysAtCheckInCheckBox.UseVisualStyleBackColor = True
        '
        'defaultNumberOfKeysComboBox
        '
        Me.defaultNumberOfKeysComboBox.FormattingEnabled = True
        Me.defaultNumberOfKeysComboBox.Location = New System.Drawing.Point(273, 54)
        Me.defaultNumberOfKeysComboBox.Name = "defaultNumberOfKeysComboBox"
        Me.defaultNumberOfKeysComboBox.Size = New System.Drawing.Size(54, 24)
        Me.defaultNumberOfKeysComboBox.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(178, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Default Number of Keys"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(248, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Auto Prompt for Keys at Check In"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.vendorSelectionCheckedListBox)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(16, 36)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(288, 138)
        Me.GroupBox4.TabIndex = 123
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Format"
        '
        'vendorSelectionCheckedListBox
        '
        Me.vendorSelectionCheckedListBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.vendorSelectionCheckedListBox.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vendorSelectionCheckedListBox.Location = New System.Drawing.Point(12, 28)
        Me.vendorSelectionCheckedListBox.Name = "vendorSelectionCheckedListBox"
        Me.vendorSelectionCheckedListBox.Size = New System.Drawing.Size(260, 106)
        Me.vendorSelectionCheckedListBox.TabIndex = 12
        '
        'saveButton
        '
        Me.saveButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.saveButton.FlatAppearance.BorderSize = 0
        Me.saveButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.saveButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.saveButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.saveButton.Font = New System.Drawing.Font("Lato Medium", 10.0!, System.Drawing.FontStyle.Bold)
        Me.saveButton.ForeColor = System.Drawing.Color.White
        Me.saveButton.Location = New System.Drawing.Point(426, 557)
        Me.saveButton.Name = "saveButton"
        Me.saveButton.Size = New System.Drawing.Size(76, 32)
        Me.saveButton.TabIndex = 139
        Me.saveButton.Text = "SAVE"
        Me.saveButton.UseCompatibleTextRendering = True
        Me.saveButton.UseVisualStyleBackColor = False
        '
        'frmSetIntAccEL
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(984, 605)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetIntAccEL"
        Me.Text = "frmSetIntAccEL"
        Me.GroupBox1.ResumeLayout(False)
        Me.generalSettingsGroupBox.ResumeLayout(False)
        Me.generalSettingsGroupBox.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents vendorSettingsGroupBox As GroupBox
    Friend WithEvents generalSettingsGroupBox As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents defaultNumberOfKeysComboBox As ComboBox
    Friend WithEvents autoPromptKeysAtCheckInCheckBox As CheckBox
    Friend WithEvents saveButton As BelroVan.Controls.Buttons.LargeFormButton
End Class
End Namespace
