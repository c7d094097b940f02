<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetAccPrintType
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents pbOK As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboFoliosperInv As System.Windows.Forms.ComboBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSetAccPrintType))
    Me.GroupBox1 = New System.Windows.Forms.GroupBox
    Me.cboFoliosperInv = New System.Windows.Forms.ComboBox
    Me.Label6 = New System.Windows.Forms.Label
    Me.pbOK = New System.Windows.Forms.PictureBox
    Me.pbCancel = New System.Windows.Forms.PictureBox
    Me.GroupBox1.SuspendLayout()
    Me.SuspendLayout()
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.cboFoliosperInv)
    Me.GroupBox1.Controls.Add(Me.Label6)
    Me.GroupBox1.Controls.Add(Me.pbOK)
    Me.GroupBox1.Controls.Add(Me.pbCancel)
    Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.GroupBox1.Location = New System.Drawing.Point(2, -1)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(400, 128)
    Me.GroupBox1.TabIndex = 2
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Invoice Print Settings"
    '
    'cboFoliosperInv
    '
    Me.cboFoliosperInv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboFoliosperInv.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cboFoliosperInv.Items.AddRange(New Object() {"Single", "Multiple"})
    Me.cboFoliosperInv.Location = New System.Drawing.Point(160, 32)
    Me.cboFoliosperInv.Name = "cboFoliosperInv"
    Me.cboFoliosperInv.Size = New System.Drawing.Size(112, 21)
    Me.cboFoliosperInv.TabIndex = 130
    '
    'Label6
    '
    Me.Label6.Location = New System.Drawing.Point(8, 32)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(160, 20)
    Me.Label6.TabIndex = 129
    Me.Label6.Text = "No. of Folios/Invoice:"
    Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'pbOK
    '
    Me.pbOK.Image = CType(resources.GetObject("pbOK.Image"), System.Drawing.Image)
    Me.pbOK.Location = New System.Drawing.Point(103, 72)
    Me.pbOK.Name = "pbOK"
    Me.pbOK.Size = New System.Drawing.Size(90, 45)
    Me.pbOK.TabIndex = 128
    Me.pbOK.TabStop = False
    '
    'pbCancel
    '
    Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
    Me.pbCancel.Location = New System.Drawing.Point(207, 72)
    Me.pbCancel.Name = "pbCancel"
    Me.pbCancel.Size = New System.Drawing.Size(90, 45)
    Me.pbCancel.TabIndex = 127
    Me.pbCancel.TabStop = False
    '
    'frmSetAccPrintType
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
    Me.ClientSize = New System.Drawing.Size(402, 128)
    Me.Controls.Add(Me.GroupBox1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmSetAccPrintType"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.GroupBox1.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
