<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRateTierOffset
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cancelButton = New BelroVan.Controls.Buttons.LargeFormButton()
        Me.applyButton = New BelroVan.Controls.Buttons.LargeFormButton()
        Me.txtOffset = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboTargetTier = New System.Windows.Forms.ComboBox()
        Me.cboStartingTier = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cancelButton)
        Me.GroupBox1.Controls.Add(Me.applyButton)
        Me.GroupBox1.Controls.Add(Me.txtOffset)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cboTargetTier)
        Me.GroupBox1.Controls.Add(Me.cboStartingTier)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(376, 208)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Rate Tier Offset"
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
        Me.cancelButton.Location = New System.Drawing.Point(110, 148)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(90, 45)
        Me.cancelButton.TabIndex = 131
        Me.cancelButton.Text = "CANCEL"
        Me.cancelButton.UseCompatibleTextRendering = True
        Me.cancelButton.UseVisualStyleBackColor = False
        '
        'applyButton
        '
        Me.applyButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.applyButton.FlatAppearance.BorderSize = 0
        Me.applyButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.applyButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.applyButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.applyButton.Font = New System.Drawing.Font("Lato Medium", 10.0!, System.Drawing.FontStyle.Bold)
        Me.applyButton.ForeColor = System.Drawing.Color.White
        Me.applyButton.Location = New System.Drawing.Point(245, 147)
        Me.applyButton.Name = "applyButton"
        Me.applyButton.Size = New System.Drawing.Size(90, 48)
        Me.applyButton.TabIndex = 130
        Me.applyButton.Text = "APPLY"
        Me.applyButton.UseCompatibleTextRendering = True
        Me.applyButton.UseVisualStyleBackColor = False
        '
        'txtOffset
        '
        Me.txtOffset.Location = New System.Drawing.Point(180, 109)
        Me.txtOffset.Name = "txtOffset"
        Me.txtOffset.Size = New System.Drawing.Size(121, 22)
        Me.txtOffset.TabIndex = 5
        Me.txtOffset.Text = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label3.Location = New System.Drawing.Point(120, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 14)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Offset"
        '
        'cboTargetTier
        '
        Me.cboTargetTier.FormattingEnabled = True
        Me.cboTargetTier.Location = New System.Drawing.Point(180, 76)
        Me.cboTargetTier.Name = "cboTargetTier"
        Me.cboTargetTier.Size = New System.Drawing.Size(121, 22)
        Me.cboTargetTier.TabIndex = 3
        '
        'cboStartingTier
        '
        Me.cboStartingTier.FormattingEnabled = True
        Me.cboStartingTier.Location = New System.Drawing.Point(180, 43)
        Me.cboStartingTier.Name = "cboStartingTier"
        Me.cboStartingTier.Size = New System.Drawing.Size(121, 22)
        Me.cboStartingTier.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label2.Location = New System.Drawing.Point(91, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 14)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Target Tier"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label1.Location = New System.Drawing.Point(81, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Starting Tier"
        '
        'frmRateTierOffset
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(392, 224)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRateTierOffset"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboTargetTier As System.Windows.Forms.ComboBox
    Friend WithEvents cboStartingTier As System.Windows.Forms.ComboBox
    Friend WithEvents txtOffset As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents applyButton As Controls.Buttons.LargeFormButton
    Friend WithEvents cancelButton As Controls.Buttons.LargeFormButton
End Class
