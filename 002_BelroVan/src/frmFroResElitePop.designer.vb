<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroResElitePop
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroResElitePop))
        Me.grpEliteRecognition = New System.Windows.Forms.GroupBox()
        Me.rbPoints = New System.Windows.Forms.RadioButton()
        Me.rbSnacks = New System.Windows.Forms.RadioButton()
        Me.txtEliteRecognition = New System.Windows.Forms.TextBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.grpEliteRecognition.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpEliteRecognition
        '
        Me.grpEliteRecognition.Controls.Add(Me.rbPoints)
        Me.grpEliteRecognition.Controls.Add(Me.rbSnacks)
        Me.grpEliteRecognition.Controls.Add(Me.txtEliteRecognition)
        Me.grpEliteRecognition.Location = New System.Drawing.Point(21, 24)
        Me.grpEliteRecognition.Name = "grpEliteRecognition"
        Me.grpEliteRecognition.Size = New System.Drawing.Size(357, 295)
        Me.grpEliteRecognition.TabIndex = 0
        Me.grpEliteRecognition.TabStop = False
        Me.grpEliteRecognition.Text = "HLR Elite Recognition"
        '
        'rbPoints
        '
        Me.rbPoints.AutoSize = True
        Me.rbPoints.Location = New System.Drawing.Point(220, 231)
        Me.rbPoints.Name = "rbPoints"
        Me.rbPoints.Size = New System.Drawing.Size(64, 18)
        Me.rbPoints.TabIndex = 3
        Me.rbPoints.TabStop = True
        Me.rbPoints.Text = "Points"
        Me.rbPoints.UseVisualStyleBackColor = True
        '
        'rbSnacks
        '
        Me.rbSnacks.AutoSize = True
        Me.rbSnacks.Location = New System.Drawing.Point(67, 231)
        Me.rbSnacks.Name = "rbSnacks"
        Me.rbSnacks.Size = New System.Drawing.Size(69, 18)
        Me.rbSnacks.TabIndex = 2
        Me.rbSnacks.TabStop = True
        Me.rbSnacks.Text = "Snacks"
        Me.rbSnacks.UseVisualStyleBackColor = True
        '
        'txtEliteRecognition
        '
        Me.txtEliteRecognition.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.txtEliteRecognition.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEliteRecognition.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEliteRecognition.Location = New System.Drawing.Point(17, 33)
        Me.txtEliteRecognition.Multiline = True
        Me.txtEliteRecognition.Name = "txtEliteRecognition"
        Me.txtEliteRecognition.ReadOnly = True
        Me.txtEliteRecognition.Size = New System.Drawing.Size(334, 177)
        Me.txtEliteRecognition.TabIndex = 1
        Me.txtEliteRecognition.TabStop = False
        Me.txtEliteRecognition.Text = resources.GetString("txtEliteRecognition.Text")
        Me.txtEliteRecognition.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdSave.ForeColor = System.Drawing.Color.Transparent
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSave.Location = New System.Drawing.Point(152, 330)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 46)
        Me.cmdSave.TabIndex = 4
        '
        'frmFroResElitePop
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(398, 388)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.grpEliteRecognition)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroResElitePop"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.grpEliteRecognition.ResumeLayout(False)
        Me.grpEliteRecognition.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpEliteRecognition As GroupBox
    Public WithEvents rbPoints As RadioButton
    Public WithEvents rbSnacks As RadioButton
    Friend WithEvents txtEliteRecognition As TextBox
    Friend WithEvents cmdSave As Button
End Class
