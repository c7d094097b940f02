<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScanSelectRegion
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

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScanSelectRegion))
		Me.cmdOK = New System.Windows.Forms.Button()
		Me.lblFormCaption = New System.Windows.Forms.Label()
		Me.cboScanRegion = New System.Windows.Forms.ComboBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.Color.Transparent
		Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdOK.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.Color.Transparent
		Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
		Me.cmdOK.Location = New System.Drawing.Point(80, 136)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(75, 30)
		Me.cmdOK.TabIndex = 12
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'lblFormCaption
		'
		Me.lblFormCaption.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFormCaption.Location = New System.Drawing.Point(16, 8)
		Me.lblFormCaption.Name = "lblFormCaption"
		Me.lblFormCaption.Size = New System.Drawing.Size(304, 64)
		Me.lblFormCaption.TabIndex = 7
		Me.lblFormCaption.Text = "Scan Failed!"
		Me.lblFormCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'cboScanRegion
		'
		Me.cboScanRegion.Items.AddRange(New Object() {"USA", "CANADA", "SOUTH AMERICA", "EUROPE", "AUSTRALIA", "ASIA", "AFRICA"})
		Me.cboScanRegion.Location = New System.Drawing.Point(64, 104)
		Me.cboScanRegion.Name = "cboScanRegion"
		Me.cboScanRegion.Size = New System.Drawing.Size(208, 21)
		Me.cboScanRegion.TabIndex = 10
		'
		'Label1
		'
		Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(8, 80)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(312, 16)
		Me.Label1.TabIndex = 11
		Me.Label1.Text = "Which region (country) issued the ID?"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'cmdCancel
		'
		Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
		Me.cmdCancel.BackgroundImage = CType(resources.GetObject("cmdCancel.BackgroundImage"), System.Drawing.Image)
		Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.Color.Transparent
		Me.cmdCancel.Location = New System.Drawing.Point(168, 136)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(75, 30)
		Me.cmdCancel.TabIndex = 14
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'frmScanSelectRegion
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(330, 176)
		Me.ControlBox = False
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.cboScanRegion)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.lblFormCaption)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmScanSelectRegion"
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Select Region"
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents lblFormCaption As System.Windows.Forms.Label
	Friend WithEvents cboScanRegion As System.Windows.Forms.ComboBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
