<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SySetRmType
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
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents pbOK As System.Windows.Forms.PictureBox
    Friend WithEvents pbUnassign As System.Windows.Forms.Button
    Friend WithEvents btnFocus As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Note: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_SySetRmType))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdSyRT = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pbUnassign = New System.Windows.Forms.Button()
        Me.pbOK = New System.Windows.Forms.PictureBox()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.btnFocus = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdSyRT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdSyRT)
        Me.GroupBox1.Controls.Add(Me.pbUnassign)
        Me.GroupBox1.Controls.Add(Me.pbOK)
        Me.GroupBox1.Controls.Add(Me.pbCancel)
        Me.GroupBox1.Controls.Add(Me.btnFocus)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(32, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(848, 480)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Synxis Room Types"
        '
        'grdSyRT
        '
        Me.grdSyRT.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdSyRT.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdSyRT.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdSyRT.Location = New System.Drawing.Point(40, 24)
        Me.grdSyRT.Name = "grdSyRT"
        Me.grdSyRT.Rows.Count = 1
        Me.grdSyRT.Rows.DefaultSize = 21
        Me.grdSyRT.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdSyRT.Size = New System.Drawing.Size(776, 344)
        Me.grdSyRT.StyleInfo = resources.GetString("grdSyRT.StyleInfo")
        Me.grdSyRT.TabIndex = 186
        Me.grdSyRT.TabStop = False
        '
        'pbUnassign
        '
        Me.pbUnassign.Image = CType(resources.GetObject("pbUnassign.Image"), System.Drawing.Image)
        Me.pbUnassign.Location = New System.Drawing.Point(40, 384)
        Me.pbUnassign.Name = "pbUnassign"
        Me.pbUnassign.Size = New System.Drawing.Size(148, 28)
        Me.pbUnassign.TabIndex = 184
        '
        'pbOK
        '
        Me.pbOK.Image = CType(resources.GetObject("pbOK.Image"), System.Drawing.Image)
        Me.pbOK.Location = New System.Drawing.Point(327, 400)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(90, 45)
        Me.pbOK.TabIndex = 128
        Me.pbOK.TabStop = False
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(431, 400)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 127
        Me.pbCancel.TabStop = False
        '
        'btnFocus
        '
        Me.btnFocus.Location = New System.Drawing.Point(312, 200)
        Me.btnFocus.Name = "btnFocus"
        Me.btnFocus.Size = New System.Drawing.Size(75, 23)
        Me.btnFocus.TabIndex = 185
        Me.btnFocus.Text = "Button1"
        '
        'frm_SySetRmType
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_SySetRmType"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdSyRT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdSyRT As C1.Win.C1FlexGrid.C1FlexGrid
End Class
