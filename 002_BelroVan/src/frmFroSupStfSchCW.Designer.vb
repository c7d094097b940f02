Partial Class frmFroSupStfSchCW
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFroSupStfSchCW))
		Me.lblDept = New System.Windows.Forms.Label
		Me.cboDept = New System.Windows.Forms.ComboBox
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cboTo = New System.Windows.Forms.ComboBox
		Me.lblTo = New System.Windows.Forms.Label
		Me.cboFrom = New System.Windows.Forms.ComboBox
		Me.lblFrom = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'lblDept
		'
		Me.lblDept.Location = New System.Drawing.Point(24, 48)
		Me.lblDept.Name = "lblDept"
		Me.lblDept.Size = New System.Drawing.Size(71, 16)
		Me.lblDept.TabIndex = 1
		Me.lblDept.Text = "Department:"
		'
		'cboDept
		'
		Me.cboDept.Location = New System.Drawing.Point(104, 48)
		Me.cboDept.Name = "cboDept"
		Me.cboDept.Size = New System.Drawing.Size(136, 21)
		Me.cboDept.TabIndex = 3
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.Color.Transparent
		Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdOK.ForeColor = System.Drawing.Color.Transparent
		Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Bitmap)
		Me.cmdOK.Location = New System.Drawing.Point(48, 144)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(75, 30)
		Me.cmdOK.TabIndex = 4
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
		Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdCancel.ForeColor = System.Drawing.Color.Transparent
		Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Bitmap)
		Me.cmdCancel.Location = New System.Drawing.Point(144, 144)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(75, 30)
		Me.cmdCancel.TabIndex = 5
		'
		'cboTo
		'
		Me.cboTo.Location = New System.Drawing.Point(104, 104)
		Me.cboTo.Name = "cboTo"
		Me.cboTo.Size = New System.Drawing.Size(136, 21)
		Me.cboTo.TabIndex = 7
		'
		'lblTo
		'
		Me.lblTo.Location = New System.Drawing.Point(24, 112)
		Me.lblTo.Name = "lblTo"
		Me.lblTo.Size = New System.Drawing.Size(71, 16)
		Me.lblTo.TabIndex = 6
		Me.lblTo.Text = "To Week:"
		'
		'cboFrom
		'
		Me.cboFrom.Location = New System.Drawing.Point(104, 76)
		Me.cboFrom.Name = "cboFrom"
		Me.cboFrom.Size = New System.Drawing.Size(136, 21)
		Me.cboFrom.TabIndex = 9
		'
		'lblFrom
		'
		Me.lblFrom.Location = New System.Drawing.Point(24, 80)
		Me.lblFrom.Name = "lblFrom"
		Me.lblFrom.Size = New System.Drawing.Size(71, 16)
		Me.lblFrom.TabIndex = 8
		Me.lblFrom.Text = "From Week:"
		'
		'Label1
		'
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(16, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(232, 32)
		Me.Label1.TabIndex = 10
		Me.Label1.Text = "Copy Weekly Schedule"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'frmFroSupStfSchCW
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(258, 194)
		Me.ControlBox = False
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.cboFrom, Me.lblFrom, Me.cboTo, Me.lblTo, Me.cmdCancel, Me.cmdOK, Me.cboDept, Me.lblDept})
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmFroSupStfSchCW"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents lblDept As System.Windows.Forms.Label
	Friend WithEvents cboDept As System.Windows.Forms.ComboBox
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents lblTo As System.Windows.Forms.Label
	Friend WithEvents lblFrom As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents cboTo As System.Windows.Forms.ComboBox
	Friend WithEvents cboFrom As System.Windows.Forms.ComboBox

End Class
