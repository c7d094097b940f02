<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetProEma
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
    Friend WithEvents grdEmail As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdEmailSetup As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetProEma))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.grdEmail = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdEmailSetup = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.grdEmail)
        Me.GroupBox1.Controls.Add(Me.cmdEmailSetup)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(912, 520)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "EMAIL DIRECTORY"
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(424, 24)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Button1"
        Me.Button1.Visible = False
        '
        'grdEmail
        '
        Me.grdEmail.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdEmail.ExtendLastCol = True
        Me.grdEmail.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdEmail.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdEmail.Location = New System.Drawing.Point(8, 72)
        Me.grdEmail.Name = "grdEmail"
        Me.grdEmail.Rows.DefaultSize = 21
        Me.grdEmail.Rows.Fixed = 2
        Me.grdEmail.Size = New System.Drawing.Size(896, 440)
        Me.grdEmail.StyleInfo = resources.GetString("grdEmail.StyleInfo")
        Me.grdEmail.TabIndex = 0
        '
        'cmdEmailSetup
        '
        Me.cmdEmailSetup.Location = New System.Drawing.Point(808, 24)
        Me.cmdEmailSetup.Name = "cmdEmailSetup"
        Me.cmdEmailSetup.Size = New System.Drawing.Size(88, 40)
        Me.cmdEmailSetup.TabIndex = 4
        Me.cmdEmailSetup.Text = "Email Setup"
        '
        'frmSetProEma
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(928, 536)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetProEma"
        Me.Text = "frmSetProEma"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdEmail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
