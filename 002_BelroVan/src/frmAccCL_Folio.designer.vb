<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAccCL_Folio
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Friend WithEvents cboAccNum As System.Windows.Forms.ComboBox
 
  Friend WithEvents cmdCancel As System.Windows.Forms.Button
 Friend WithEvents cmdSave As System.Windows.Forms.Button

	Friend WithEvents lblTitle As System.Windows.Forms.Label
 
  'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAccCL_Folio))
    Me.cboAccNum = New System.Windows.Forms.ComboBox()
    Me.lblTitle = New System.Windows.Forms.Label()
    Me.cmdCancel = New System.Windows.Forms.Button()
    Me.cmdSave = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    '
    'cboAccNum
    '
    Me.cboAccNum.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cboAccNum.Location = New System.Drawing.Point(48, 72)
    Me.cboAccNum.Name = "cboAccNum"
    Me.cboAccNum.Size = New System.Drawing.Size(200, 21)
    Me.cboAccNum.TabIndex = 8
    '
    'lblTitle
    '
    Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblTitle.Location = New System.Drawing.Point(16, 32)
    Me.lblTitle.Name = "lblTitle"
    Me.lblTitle.Size = New System.Drawing.Size(272, 21)
    Me.lblTitle.TabIndex = 7
    Me.lblTitle.Text = "TRANSFER SELECTED ENTRIES TO"
    Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'cmdCancel
    '
    Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdCancel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
    Me.cmdCancel.ForeColor = System.Drawing.Color.Transparent
    Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
    Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.cmdCancel.Location = New System.Drawing.Point(160, 112)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.Size = New System.Drawing.Size(93, 46)
    Me.cmdCancel.TabIndex = 85
    '
    'cmdSave
    '
    Me.cmdSave.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdSave.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
    Me.cmdSave.ForeColor = System.Drawing.Color.Transparent
    Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
    Me.cmdSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.cmdSave.Location = New System.Drawing.Point(40, 112)
    Me.cmdSave.Name = "cmdSave"
    Me.cmdSave.Size = New System.Drawing.Size(93, 46)
    Me.cmdSave.TabIndex = 84
    '
    'frmAccCL_Folio
    '
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
    Me.ClientSize = New System.Drawing.Size(298, 176)
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me.cmdSave)
    Me.Controls.Add(Me.cboAccNum)
    Me.Controls.Add(Me.lblTitle)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.Name = "frmAccCL_Folio"
    Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Transfer Folio"
    Me.ResumeLayout(False)

  End Sub

End Class
