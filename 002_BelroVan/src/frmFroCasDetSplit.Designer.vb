<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroCasDetSplit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboSplit As System.Windows.Forms.ComboBox
    Friend WithEvents txtFiPor As System.Windows.Forms.TextBox
    Friend WithEvents txtFoPor As System.Windows.Forms.TextBox
    Friend WithEvents txtThPor As System.Windows.Forms.TextBox
    Friend WithEvents txtSePor As System.Windows.Forms.TextBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtFoPor = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtThPor = New System.Windows.Forms.TextBox()
        Me.txtSePor = New System.Windows.Forms.TextBox()
        Me.txtFiPor = New System.Windows.Forms.TextBox()
        Me.cboSplit = New System.Windows.Forms.ComboBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.btnOk.ForeColor = System.Drawing.Color.Transparent
        Me.btnOk.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOk.Location = New System.Drawing.Point(8, 176)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(72, 32)
        Me.btnOk.TabIndex = 34
        Me.btnOk.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.btnCancel.ForeColor = System.Drawing.Color.Transparent
        Me.btnCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCancel.Location = New System.Drawing.Point(136, 176)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 32)
        Me.btnCancel.TabIndex = 35
        Me.btnCancel.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtFoPor)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtThPor)
        Me.GroupBox1.Controls.Add(Me.txtSePor)
        Me.GroupBox1.Controls.Add(Me.txtFiPor)
        Me.GroupBox1.Controls.Add(Me.cboSplit)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(208, 160)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        '
        'txtFoPor
        '
        Me.txtFoPor.Font = New System.Drawing.Font("Verdana", 6.75!)
        Me.txtFoPor.Location = New System.Drawing.Point(136, 128)
        Me.txtFoPor.MaxLength = 3
        Me.txtFoPor.Name = "txtFoPor"
        Me.txtFoPor.Size = New System.Drawing.Size(40, 18)
        Me.txtFoPor.TabIndex = 14
        Me.txtFoPor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label9.Location = New System.Drawing.Point(112, 128)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(16, 16)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "%"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label8.Location = New System.Drawing.Point(112, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(16, 16)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "%"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label7.Location = New System.Drawing.Point(112, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 16)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "%"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label6.Location = New System.Drawing.Point(112, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 16)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "%"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label5.Location = New System.Drawing.Point(16, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 16)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Fourth"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label4.Location = New System.Drawing.Point(16, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Third"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label3.Location = New System.Drawing.Point(16, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Second"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label2.Location = New System.Drawing.Point(16, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "First"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label1.Location = New System.Drawing.Point(32, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Split in"
        '
        'txtThPor
        '
        Me.txtThPor.Font = New System.Drawing.Font("Verdana", 6.75!)
        Me.txtThPor.Location = New System.Drawing.Point(136, 100)
        Me.txtThPor.MaxLength = 3
        Me.txtThPor.Name = "txtThPor"
        Me.txtThPor.Size = New System.Drawing.Size(40, 18)
        Me.txtThPor.TabIndex = 3
        Me.txtThPor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSePor
        '
        Me.txtSePor.Font = New System.Drawing.Font("Verdana", 6.75!)
        Me.txtSePor.Location = New System.Drawing.Point(136, 76)
        Me.txtSePor.MaxLength = 3
        Me.txtSePor.Name = "txtSePor"
        Me.txtSePor.Size = New System.Drawing.Size(40, 18)
        Me.txtSePor.TabIndex = 2
        Me.txtSePor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFiPor
        '
        Me.txtFiPor.Font = New System.Drawing.Font("Verdana", 6.75!)
        Me.txtFiPor.Location = New System.Drawing.Point(136, 51)
        Me.txtFiPor.MaxLength = 3
        Me.txtFiPor.Name = "txtFiPor"
        Me.txtFiPor.Size = New System.Drawing.Size(40, 18)
        Me.txtFiPor.TabIndex = 1
        Me.txtFiPor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboSplit
        '
        Me.cboSplit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSplit.Font = New System.Drawing.Font("Verdana", 6.75!)
        Me.cboSplit.Items.AddRange(New Object() {"", "2", "3", "4"})
        Me.cboSplit.Location = New System.Drawing.Point(96, 16)
        Me.cboSplit.Name = "cboSplit"
        Me.cboSplit.Size = New System.Drawing.Size(40, 20)
        Me.cboSplit.TabIndex = 0
        '
        'frmFroCasDetSplit
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(224, 216)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroCasDetSplit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
