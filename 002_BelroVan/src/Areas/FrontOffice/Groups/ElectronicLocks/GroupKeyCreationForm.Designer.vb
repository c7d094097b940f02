Namespace Areas.FrontOffice.Groups.ElectronicLocks
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GroupKeyCreationForm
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
        Me.keyItemsGrid = New System.Windows.Forms.DataGridView()
        Me.titleGroupBox = New System.Windows.Forms.GroupBox()
        Me.selectAllButton = New BelroVan.Controls.Buttons.SmallFormButton()
        Me.closeButton = New BelroVan.Controls.Buttons.LargeFormButton()
        Me.createKeysButton = New BelroVan.Controls.Buttons.SmallFormButton()
        Me.selectRemainingButton = New BelroVan.Controls.Buttons.SmallFormButton()
        CType(Me.keyItemsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.titleGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'keyItemsGrid
        '
        Me.keyItemsGrid.AllowUserToAddRows = False
        Me.keyItemsGrid.AllowUserToDeleteRows = False
        Me.keyItemsGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.keyItemsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.keyItemsGrid.Location = New System.Drawing.Point(19, 55)
        Me.keyItemsGrid.Name = "keyItemsGrid"
        Me.keyItemsGrid.ReadOnly = True
        Me.keyItemsGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.keyItemsGrid.Size = New System.Drawing.Size(761, 222)
        Me.keyItemsGrid.TabIndex = 0
        '
        'titleGroupBox
        '
        Me.titleGroupBox.Controls.Add(Me.selectAllButton)
        Me.titleGroupBox.Controls.Add(Me.closeButton)
        Me.titleGroupBox.Controls.Add(Me.createKeysButton)
        Me.titleGroupBox.Controls.Add(Me.selectRemainingButton)
        Me.titleGroupBox.Controls.Add(Me.keyItemsGrid)
        Me.titleGroupBox.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.titleGroupBox.Location = New System.Drawing.Point(12, 12)
        Me.titleGroupBox.Name = "titleGroupBox"
        Me.titleGroupBox.Size = New System.Drawing.Size(811, 336)
        Me.titleGroupBox.TabIndex = 6
        Me.titleGroupBox.TabStop = False
        Me.titleGroupBox.Text = "Key Creation"
        '
        'selectAllButton
        '
        Me.selectAllButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.selectAllButton.FlatAppearance.BorderSize = 0
        Me.selectAllButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.selectAllButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.selectAllButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.selectAllButton.Font = New System.Drawing.Font("Lato Medium", 7.5!, System.Drawing.FontStyle.Bold)
        Me.selectAllButton.ForeColor = System.Drawing.Color.White
        Me.selectAllButton.Location = New System.Drawing.Point(270, 26)
        Me.selectAllButton.Name = "selectAllButton"
        Me.selectAllButton.Size = New System.Drawing.Size(166, 23)
        Me.selectAllButton.TabIndex = 7
        Me.selectAllButton.Text = "SELECT ALL"
        Me.selectAllButton.UseCompatibleTextRendering = True
        Me.selectAllButton.UseVisualStyleBackColor = False
        '
        'closeButton
        '
        Me.closeButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.closeButton.FlatAppearance.BorderSize = 0
        Me.closeButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.closeButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.closeButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.closeButton.Font = New System.Drawing.Font("Lato Medium", 7.5!, System.Drawing.FontStyle.Bold)
        Me.closeButton.ForeColor = System.Drawing.Color.White
        Me.closeButton.Location = New System.Drawing.Point(350, 287)
        Me.closeButton.Name = "closeButton"
        Me.closeButton.Size = New System.Drawing.Size(108, 43)
        Me.closeButton.TabIndex = 6
        Me.closeButton.Text = "CLOSE"
        Me.closeButton.UseCompatibleTextRendering = True
        Me.closeButton.UseVisualStyleBackColor = False
        '
        'createKeysButton
        '
        Me.createKeysButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.createKeysButton.FlatAppearance.BorderSize = 0
        Me.createKeysButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.createKeysButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.createKeysButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.createKeysButton.Font = New System.Drawing.Font("Lato Medium", 7.5!, System.Drawing.FontStyle.Bold)
        Me.createKeysButton.ForeColor = System.Drawing.Color.White
        Me.createKeysButton.Location = New System.Drawing.Point(614, 26)
        Me.createKeysButton.Name = "createKeysButton"
        Me.createKeysButton.Size = New System.Drawing.Size(166, 23)
        Me.createKeysButton.TabIndex = 3
        Me.createKeysButton.Text = "CREATE KEYS"
        Me.createKeysButton.UseCompatibleTextRendering = True
        Me.createKeysButton.UseVisualStyleBackColor = False
        '
        'selectRemainingButton
        '
        Me.selectRemainingButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.selectRemainingButton.FlatAppearance.BorderSize = 0
        Me.selectRemainingButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.selectRemainingButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.selectRemainingButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.selectRemainingButton.Font = New System.Drawing.Font("Lato Medium", 7.5!, System.Drawing.FontStyle.Bold)
        Me.selectRemainingButton.ForeColor = System.Drawing.Color.White
        Me.selectRemainingButton.Location = New System.Drawing.Point(442, 26)
        Me.selectRemainingButton.Name = "selectRemainingButton"
        Me.selectRemainingButton.Size = New System.Drawing.Size(166, 23)
        Me.selectRemainingButton.TabIndex = 2
        Me.selectRemainingButton.Text = "SELECT REMAINING"
        Me.selectRemainingButton.UseCompatibleTextRendering = True
        Me.selectRemainingButton.UseVisualStyleBackColor = False
        '
        'GroupKeyCreationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(835, 357)
        Me.Controls.Add(Me.titleGroupBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "GroupKeyCreationForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "GroupKeyCreationForm"
        CType(Me.keyItemsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.titleGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents keyItemsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents titleGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents createKeysButton As Controls.Buttons.SmallFormButton
    Friend WithEvents selectRemainingButton As Controls.Buttons.SmallFormButton
    Friend WithEvents closeButton As Controls.Buttons.LargeFormButton
    Friend WithEvents selectAllButton As Controls.Buttons.SmallFormButton
End Class
End Namespace
