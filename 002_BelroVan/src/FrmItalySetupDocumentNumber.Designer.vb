<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmItalySetupDocumentNumber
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
        Me.components = New System.ComponentModel.Container()
        Me.txtCurrentInvoiceNumber = New System.Windows.Forms.TextBox()
        Me.lblCurrentInvoiceNumber = New System.Windows.Forms.Label()
        Me.txtCurrentReceiptNumber = New System.Windows.Forms.TextBox()
        Me.lblCurrentReceiptNumber = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblOverrideReceiptNumber = New System.Windows.Forms.Label()
        Me.txtOverrideInvoiceNumber = New System.Windows.Forms.TextBox()
        Me.txtOverrideReceiptNumber = New System.Windows.Forms.TextBox()
        Me.btnUpdateInvoiceNumber = New System.Windows.Forms.Button()
        Me.btnUpdateReceiptNumber = New System.Windows.Forms.Button()
        Me.errorProviderInvoice = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.errorProviderReceipt = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.errorProviderElectronic = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.btnUpdateElectronicNumber = New System.Windows.Forms.Button()
        Me.txtOverrideElectronicNumber = New System.Windows.Forms.TextBox()
        Me.lblOverrideElectronicNumber = New System.Windows.Forms.Label()
        Me.lblCurrentElectronicNumber = New System.Windows.Forms.Label()
        Me.txtCurrentElectronicNumber = New System.Windows.Forms.TextBox()
        CType(Me.errorProviderInvoice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errorProviderReceipt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errorProviderElectronic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCurrentInvoiceNumber
        '
        Me.txtCurrentInvoiceNumber.Enabled = False
        Me.txtCurrentInvoiceNumber.Location = New System.Drawing.Point(12, 29)
        Me.txtCurrentInvoiceNumber.Name = "txtCurrentInvoiceNumber"
        Me.txtCurrentInvoiceNumber.ReadOnly = True
        Me.txtCurrentInvoiceNumber.Size = New System.Drawing.Size(157, 22)
        Me.txtCurrentInvoiceNumber.TabIndex = 1
        Me.txtCurrentInvoiceNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCurrentInvoiceNumber
        '
        Me.lblCurrentInvoiceNumber.AutoSize = True
        Me.lblCurrentInvoiceNumber.Location = New System.Drawing.Point(9, 9)
        Me.lblCurrentInvoiceNumber.Name = "lblCurrentInvoiceNumber"
        Me.lblCurrentInvoiceNumber.Size = New System.Drawing.Size(157, 14)
        Me.lblCurrentInvoiceNumber.TabIndex = 0
        Me.lblCurrentInvoiceNumber.Text = "Current Invoice Number"
        '
        'txtCurrentReceiptNumber
        '
        Me.txtCurrentReceiptNumber.Enabled = False
        Me.txtCurrentReceiptNumber.Location = New System.Drawing.Point(175, 29)
        Me.txtCurrentReceiptNumber.Name = "txtCurrentReceiptNumber"
        Me.txtCurrentReceiptNumber.ReadOnly = True
        Me.txtCurrentReceiptNumber.Size = New System.Drawing.Size(157, 22)
        Me.txtCurrentReceiptNumber.TabIndex = 6
        Me.txtCurrentReceiptNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCurrentReceiptNumber
        '
        Me.lblCurrentReceiptNumber.AutoSize = True
        Me.lblCurrentReceiptNumber.Location = New System.Drawing.Point(172, 9)
        Me.lblCurrentReceiptNumber.Name = "lblCurrentReceiptNumber"
        Me.lblCurrentReceiptNumber.Size = New System.Drawing.Size(158, 14)
        Me.lblCurrentReceiptNumber.TabIndex = 5
        Me.lblCurrentReceiptNumber.Text = "Current Receipt Number"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(163, 14)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Override Invoice Number"
        '
        'lblOverrideReceiptNumber
        '
        Me.lblOverrideReceiptNumber.AutoSize = True
        Me.lblOverrideReceiptNumber.Location = New System.Drawing.Point(172, 69)
        Me.lblOverrideReceiptNumber.Name = "lblOverrideReceiptNumber"
        Me.lblOverrideReceiptNumber.Size = New System.Drawing.Size(164, 14)
        Me.lblOverrideReceiptNumber.TabIndex = 7
        Me.lblOverrideReceiptNumber.Text = "Override Receipt Number"
        '
        'txtOverrideInvoiceNumber
        '
        Me.txtOverrideInvoiceNumber.Location = New System.Drawing.Point(12, 86)
        Me.txtOverrideInvoiceNumber.Name = "txtOverrideInvoiceNumber"
        Me.txtOverrideInvoiceNumber.Size = New System.Drawing.Size(157, 22)
        Me.txtOverrideInvoiceNumber.TabIndex = 3
        Me.txtOverrideInvoiceNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOverrideReceiptNumber
        '
        Me.txtOverrideReceiptNumber.Location = New System.Drawing.Point(175, 86)
        Me.txtOverrideReceiptNumber.Name = "txtOverrideReceiptNumber"
        Me.txtOverrideReceiptNumber.Size = New System.Drawing.Size(157, 22)
        Me.txtOverrideReceiptNumber.TabIndex = 8
        Me.txtOverrideReceiptNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnUpdateInvoiceNumber
        '
        Me.btnUpdateInvoiceNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.btnUpdateInvoiceNumber.FlatAppearance.BorderSize = 0
        Me.btnUpdateInvoiceNumber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdateInvoiceNumber.ForeColor = System.Drawing.Color.White
        Me.btnUpdateInvoiceNumber.Location = New System.Drawing.Point(12, 114)
        Me.btnUpdateInvoiceNumber.Name = "btnUpdateInvoiceNumber"
        Me.btnUpdateInvoiceNumber.Size = New System.Drawing.Size(157, 26)
        Me.btnUpdateInvoiceNumber.TabIndex = 4
        Me.btnUpdateInvoiceNumber.Text = "Update Invoice #"
        Me.btnUpdateInvoiceNumber.UseVisualStyleBackColor = False
        '
        'btnUpdateReceiptNumber
        '
        Me.btnUpdateReceiptNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.btnUpdateReceiptNumber.FlatAppearance.BorderSize = 0
        Me.btnUpdateReceiptNumber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdateReceiptNumber.ForeColor = System.Drawing.Color.White
        Me.btnUpdateReceiptNumber.Location = New System.Drawing.Point(175, 114)
        Me.btnUpdateReceiptNumber.Name = "btnUpdateReceiptNumber"
        Me.btnUpdateReceiptNumber.Size = New System.Drawing.Size(157, 26)
        Me.btnUpdateReceiptNumber.TabIndex = 9
        Me.btnUpdateReceiptNumber.Text = "Update Receipt #"
        Me.btnUpdateReceiptNumber.UseVisualStyleBackColor = False
        '
        'errorProviderInvoice
        '
        Me.errorProviderInvoice.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errorProviderInvoice.ContainerControl = Me
        '
        'errorProviderReceipt
        '
        Me.errorProviderReceipt.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errorProviderReceipt.ContainerControl = Me
        '
        'errorProviderElectronic
        '
        Me.errorProviderElectronic.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errorProviderElectronic.ContainerControl = Me
        '
        'btnUpdateElectronicNumber
        '
        Me.btnUpdateElectronicNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.btnUpdateElectronicNumber.FlatAppearance.BorderSize = 0
        Me.btnUpdateElectronicNumber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdateElectronicNumber.ForeColor = System.Drawing.Color.White
        Me.btnUpdateElectronicNumber.Location = New System.Drawing.Point(338, 114)
        Me.btnUpdateElectronicNumber.Name = "btnUpdateElectronicNumber"
        Me.btnUpdateElectronicNumber.Size = New System.Drawing.Size(172, 26)
        Me.btnUpdateElectronicNumber.TabIndex = 14
        Me.btnUpdateElectronicNumber.Text = "Update Electronic #"
        Me.btnUpdateElectronicNumber.UseVisualStyleBackColor = False
        '
        'txtOverrideElectronicNumber
        '
        Me.txtOverrideElectronicNumber.Location = New System.Drawing.Point(338, 86)
        Me.txtOverrideElectronicNumber.Name = "txtOverrideElectronicNumber"
        Me.txtOverrideElectronicNumber.Size = New System.Drawing.Size(172, 22)
        Me.txtOverrideElectronicNumber.TabIndex = 13
        Me.txtOverrideElectronicNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblOverrideElectronicNumber
        '
        Me.lblOverrideElectronicNumber.AutoSize = True
        Me.lblOverrideElectronicNumber.Location = New System.Drawing.Point(335, 69)
        Me.lblOverrideElectronicNumber.Name = "lblOverrideElectronicNumber"
        Me.lblOverrideElectronicNumber.Size = New System.Drawing.Size(178, 14)
        Me.lblOverrideElectronicNumber.TabIndex = 12
        Me.lblOverrideElectronicNumber.Text = "Override Electronic Number"
        '
        'lblCurrentElectronicNumber
        '
        Me.lblCurrentElectronicNumber.AutoSize = True
        Me.lblCurrentElectronicNumber.Location = New System.Drawing.Point(335, 9)
        Me.lblCurrentElectronicNumber.Name = "lblCurrentElectronicNumber"
        Me.lblCurrentElectronicNumber.Size = New System.Drawing.Size(172, 14)
        Me.lblCurrentElectronicNumber.TabIndex = 10
        Me.lblCurrentElectronicNumber.Text = "Current Electronic Number"
        '
        'txtCurrentElectronicNumber
        '
        Me.txtCurrentElectronicNumber.Enabled = False
        Me.txtCurrentElectronicNumber.Location = New System.Drawing.Point(338, 29)
        Me.txtCurrentElectronicNumber.Name = "txtCurrentElectronicNumber"
        Me.txtCurrentElectronicNumber.ReadOnly = True
        Me.txtCurrentElectronicNumber.Size = New System.Drawing.Size(169, 22)
        Me.txtCurrentElectronicNumber.TabIndex = 11
        Me.txtCurrentElectronicNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FrmItalySetupDocumentNumber
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(527, 160)
        Me.Controls.Add(Me.btnUpdateElectronicNumber)
        Me.Controls.Add(Me.txtOverrideElectronicNumber)
        Me.Controls.Add(Me.lblOverrideElectronicNumber)
        Me.Controls.Add(Me.lblCurrentElectronicNumber)
        Me.Controls.Add(Me.txtCurrentElectronicNumber)
        Me.Controls.Add(Me.btnUpdateReceiptNumber)
        Me.Controls.Add(Me.btnUpdateInvoiceNumber)
        Me.Controls.Add(Me.txtOverrideReceiptNumber)
        Me.Controls.Add(Me.txtOverrideInvoiceNumber)
        Me.Controls.Add(Me.lblOverrideReceiptNumber)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblCurrentReceiptNumber)
        Me.Controls.Add(Me.txtCurrentReceiptNumber)
        Me.Controls.Add(Me.lblCurrentInvoiceNumber)
        Me.Controls.Add(Me.txtCurrentInvoiceNumber)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmItalySetupDocumentNumber"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Document Number Setup"
        CType(Me.errorProviderInvoice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errorProviderReceipt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errorProviderElectronic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtCurrentInvoiceNumber As TextBox
    Friend WithEvents lblCurrentInvoiceNumber As Label
    Friend WithEvents txtCurrentReceiptNumber As TextBox
    Friend WithEvents lblCurrentReceiptNumber As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lblOverrideReceiptNumber As Label
    Friend WithEvents txtOverrideInvoiceNumber As TextBox
    Friend WithEvents txtOverrideReceiptNumber As TextBox
    Friend WithEvents btnUpdateInvoiceNumber As Button
    Friend WithEvents btnUpdateReceiptNumber As Button
    Friend WithEvents errorProviderInvoice As ErrorProvider
    Friend WithEvents errorProviderReceipt As ErrorProvider
    Friend WithEvents errorProviderElectronic As ErrorProvider
    Friend WithEvents btnUpdateElectronicNumber As Button
    Friend WithEvents txtOverrideElectronicNumber As TextBox
    Friend WithEvents lblOverrideElectronicNumber As Label
    Friend WithEvents lblCurrentElectronicNumber As Label
    Friend WithEvents txtCurrentElectronicNumber As TextBox
End Class
