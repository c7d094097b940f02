<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportOps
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbOK As System.Windows.Forms.PictureBox
    Friend WithEvents txtExportPath As System.Windows.Forms.TextBox
    Friend WithEvents pbBrowse As System.Windows.Forms.PictureBox
    Friend WithEvents cboFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmExportOps))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboFormat = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtExportPath = New System.Windows.Forms.TextBox
        Me.pbBrowse = New System.Windows.Forms.PictureBox
        Me.pbCancel = New System.Windows.Forms.PictureBox
        Me.pbOK = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cboFormat)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtExportPath)
        Me.GroupBox1.Controls.Add(Me.pbBrowse)
        Me.GroupBox1.Controls.Add(Me.pbCancel)
        Me.GroupBox1.Controls.Add(Me.pbOK)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(520, 224)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Export Options"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(40, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 24)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Format"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboFormat
        '
        Me.cboFormat.Items.AddRange(New Object() {"COMMA DELIMITED (PEACHTREE)", "TAB DELIMITED", "XML", "IIF (QUICKBOOKS)"})
        Me.cboFormat.Location = New System.Drawing.Point(48, 56)
        Me.cboFormat.Name = "cboFormat"
        Me.cboFormat.Size = New System.Drawing.Size(248, 24)
        Me.cboFormat.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(48, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 14)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "File Name"
        '
        'txtExportPath
        '
        Me.txtExportPath.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExportPath.Location = New System.Drawing.Point(48, 112)
        Me.txtExportPath.Name = "txtExportPath"
        Me.txtExportPath.Size = New System.Drawing.Size(384, 22)
        Me.txtExportPath.TabIndex = 7
        Me.txtExportPath.Text = ""
        '
        'pbBrowse
        '
        Me.pbBrowse.Image = CType(resources.GetObject("pbBrowse.Image"), System.Drawing.Image)
        Me.pbBrowse.Location = New System.Drawing.Point(440, 112)
        Me.pbBrowse.Name = "pbBrowse"
        Me.pbBrowse.Size = New System.Drawing.Size(72, 24)
        Me.pbBrowse.TabIndex = 11
        Me.pbBrowse.TabStop = False
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(264, 160)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 8
        Me.pbCancel.TabStop = False
        '
        'pbOK
        '
        Me.pbOK.Image = CType(resources.GetObject("pbOK.Image"), System.Drawing.Image)
        Me.pbOK.Location = New System.Drawing.Point(160, 160)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(90, 45)
        Me.pbOK.TabIndex = 28
        Me.pbOK.TabStop = False
        '
        'frmExportOps
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(530, 230)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmExportOps"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
