Namespace Areas.Management.Setup.Interfaces.ElectronicLocks
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MiwaVendorSettingsForm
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
        Me.socketAddressTextBox = New System.Windows.Forms.TextBox()
        Me.availableEncodersGridView = New System.Windows.Forms.DataGridView()
        Me.encoderMappingGridView = New System.Windows.Forms.DataGridView()
        Me.roomMappingGridView = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.showEncodersButton = New BelroVan.Controls.Buttons.SmallFormButton()
        Me.testCommunicationButton = New BelroVan.Controls.Buttons.SmallFormButton()
        CType(Me.availableEncodersGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.encoderMappingGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.roomMappingGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Socket Address"
        '
        'socketAddressTextBox
        '
        Me.socketAddressTextBox.Location = New System.Drawing.Point(15, 28)
        Me.socketAddressTextBox.Name = "socketAddressTextBox"
        Me.socketAddressTextBox.Size = New System.Drawing.Size(279, 23)
        Me.socketAddressTextBox.TabIndex = 2
        '
        'availableEncodersGridView
        '
        Me.availableEncodersGridView.AllowUserToAddRows = False
        Me.availableEncodersGridView.AllowUserToDeleteRows = False
        Me.availableEncodersGridView.AllowUserToResizeRows = False
        Me.availableEncodersGridView.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.availableEncodersGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.availableEncodersGridView.Location = New System.Drawing.Point(6, 52)
        Me.availableEncodersGridView.MultiSelect = False
        Me.availableEncodersGridView.Name = "availableEncodersGridView"
        Me.availableEncodersGridView.ReadOnly = True
        Me.availableEncodersGridView.Size = New System.Drawing.Size(217, 223)
        Me.availableEncodersGridView.TabIndex = 7
        '
        'encoderMappingGridView
        '
        Me.encoderMappingGridView.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.encoderMappingGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.encoderMappingGridView.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.encoderMappingGridView.Location = New System.Drawing.Point(6, 52)
        Me.encoderMappingGridView.Name = "encoderMappingGridView"
        Me.encoderMappingGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.encoderMappingGridView.Size = New System.Drawing.Size(308, 224)
        Me.encoderMappingGridView.TabIndex = 8
        '
        'roomMappingGridView
        '
        Me.roomMappingGridView.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.roomMappingGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.roomMappingGridView.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.roomMappingGridView.Location = New System.Drawing.Point(6, 52)
        Me.roomMappingGridView.Name = "roomMappingGridView"
        Me.roomMappingGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.roomMappingGridView.ShowEditingIcon = False
        Me.roomMappingGridView.Size = New System.Drawing.Size(288, 224)
        Me.roomMappingGridView.TabIndex = 9
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.availableEncodersGridView)
        Me.GroupBox1.Controls.Add(Me.showEncodersButton)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 66)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(230, 282)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Available Encoders"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.encoderMappingGridView)
        Me.GroupBox2.Location = New System.Drawing.Point(251, 66)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(320, 282)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Encoder Mapping"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.roomMappingGridView)
        Me.GroupBox3.Location = New System.Drawing.Point(577, 66)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(300, 282)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Room Mapping"
        '
        'showEncodersButton
        '
        Me.showEncodersButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.showEncodersButton.FlatAppearance.BorderSize = 0
        Me.showEncodersButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.showEncodersButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.showEncodersButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.showEncodersButton.Font = New System.Drawing.Font("Lato Medium", 7.5!, System.Drawing.FontStyle.Bold)
        Me.showEncodersButton.ForeColor = System.Drawing.Color.White
        Me.showEncodersButton.Location = New System.Drawing.Point(76, 23)
        Me.showEncodersButton.Name = "showEncodersButton"
        Me.showEncodersButton.Size = New System.Drawing.Size(147, 23)
        Me.showEncodersButton.TabIndex = 12
        Me.showEncodersButton.Text = "SHOW ENCODERS"
        Me.showEncodersButton.UseCompatibleTextRendering = True
        Me.showEncodersButton.UseVisualStyleBackColor = False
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
        Me.testCommunicationButton.Location = New System.Drawing.Point(300, 28)
        Me.testCommunicationButton.Name = "testCommunicationButton"
        Me.testCommunicationButton.Size = New System.Drawing.Size(223, 23)
        Me.testCommunicationButton.TabIndex = 11
        Me.testCommunicationButton.Text = "TEST COMMUNICATION"
        Me.testCommunicationButton.UseCompatibleTextRendering = True
        Me.testCommunicationButton.UseVisualStyleBackColor = False
        '
        'MiwaVendorSettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(889, 358)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.testCommunicationButton)
        Me.Controls.Add(Me.socketAddressTextBox)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "MiwaVendorSettingsForm"
        Me.Text = "MiwaVendorSettingsForm"
        CType(Me.availableEncodersGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.encoderMappingGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.roomMappingGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents socketAddressTextBox As TextBox
    Friend WithEvents availableEncodersGridView As DataGridView
    Friend WithEvents encoderMappingGridView As DataGridView
    Friend WithEvents roomMappingGridView As DataGridView
    Friend WithEvents testCommunicationButton As Controls.Buttons.SmallFormButton
    Friend WithEvents showEncodersButton As Controls.Buttons.SmallFormButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
End Class
End Namespace
