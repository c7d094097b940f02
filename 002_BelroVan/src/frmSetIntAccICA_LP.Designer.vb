<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetIntAccICA_LP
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

    Friend WithEvents pbOK As System.Windows.Forms.PictureBox
    Friend WithEvents g1 As C1.Win.C1FlexGrid.C1FlexGrid
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetIntAccICA_LP))
        Me.pbOK = New System.Windows.Forms.PictureBox()
        Me.g1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbOK
        '
        Me.pbOK.BackColor = System.Drawing.Color.Transparent
        Me.pbOK.Image = CType(resources.GetObject("pbOK.Image"), System.Drawing.Image)
        Me.pbOK.Location = New System.Drawing.Point(292, 244)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(92, 44)
        Me.pbOK.TabIndex = 159
        Me.pbOK.TabStop = False
        '
        'g1
        '
        Me.g1.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.RestrictAll
        Me.g1.ColumnInfo = "3,0,0,0,0,75,Columns:"
        Me.g1.Location = New System.Drawing.Point(12, 19)
        Me.g1.Name = "g1"
        Me.g1.Rows.Count = 2
        Me.g1.Rows.DefaultSize = 19
        Me.g1.Size = New System.Drawing.Size(366, 213)
        Me.g1.StyleInfo = resources.GetString("g1.StyleInfo")
        Me.g1.TabIndex = 165
        '
        'frmSetIntAccICA_LP
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(390, 294)
        Me.ControlBox = False
        Me.Controls.Add(Me.g1)
        Me.Controls.Add(Me.pbOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmSetIntAccICA_LP"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Local Prefixes"
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
