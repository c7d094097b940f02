<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccPrintChecks
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
	Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
	Friend WithEvents lblGroup As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents cboSelect As System.Windows.Forms.ComboBox
	Friend WithEvents txtStartChkNum As System.Windows.Forms.TextBox

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAccPrintChecks))
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.txtStartChkNum = New System.Windows.Forms.TextBox
		Me.lblGroup = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.cboSelect = New System.Windows.Forms.ComboBox
		Me.pbCancel = New System.Windows.Forms.PictureBox
		Me.pbPrint = New System.Windows.Forms.PictureBox
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.txtStartChkNum)
		Me.GroupBox1.Controls.Add(Me.lblGroup)
		Me.GroupBox1.Controls.Add(Me.Label1)
		Me.GroupBox1.Controls.Add(Me.cboSelect)
		Me.GroupBox1.Controls.Add(Me.pbCancel)
		Me.GroupBox1.Controls.Add(Me.pbPrint)
		Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox1.Location = New System.Drawing.Point(8, 0)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(376, 232)
		Me.GroupBox1.TabIndex = 2
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Print Checks/Statements"
		'
		'txtStartChkNum
		'
		Me.txtStartChkNum.Location = New System.Drawing.Point(192, 104)
		Me.txtStartChkNum.Name = "txtStartChkNum"
		Me.txtStartChkNum.TabIndex = 136
		Me.txtStartChkNum.Text = ""
		'
		'lblGroup
		'
		Me.lblGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.lblGroup.Enabled = False
		Me.lblGroup.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblGroup.Location = New System.Drawing.Point(24, 104)
		Me.lblGroup.Name = "lblGroup"
		Me.lblGroup.Size = New System.Drawing.Size(160, 16)
		Me.lblGroup.TabIndex = 135
		Me.lblGroup.Text = "Starting Check Number"
		Me.lblGroup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblGroup.Visible = False
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(112, 56)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(72, 16)
		Me.Label1.TabIndex = 133
		Me.Label1.Text = "Selection"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'cboSelect
		'
		Me.cboSelect.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboSelect.ItemHeight = 14
		Me.cboSelect.Items.AddRange(New Object() {"Checks", "Statements"})
		Me.cboSelect.Location = New System.Drawing.Point(192, 56)
		Me.cboSelect.Name = "cboSelect"
		Me.cboSelect.Size = New System.Drawing.Size(128, 22)
		Me.cboSelect.TabIndex = 132
		'
		'pbCancel
		'
		Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
		Me.pbCancel.Location = New System.Drawing.Point(216, 152)
		Me.pbCancel.Name = "pbCancel"
		Me.pbCancel.Size = New System.Drawing.Size(90, 45)
		Me.pbCancel.TabIndex = 127
		Me.pbCancel.TabStop = False
		'
		'pbPrint
		'
		Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
		Me.pbPrint.Location = New System.Drawing.Point(96, 152)
		Me.pbPrint.Name = "pbPrint"
		Me.pbPrint.Size = New System.Drawing.Size(90, 48)
		Me.pbPrint.TabIndex = 122
		Me.pbPrint.TabStop = False
		'
		'frmAccPrintChecks
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(392, 240)
		Me.Controls.Add(Me.GroupBox1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAccPrintChecks"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.GroupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
