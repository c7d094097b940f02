Partial Class frm_EYSetRmType
#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_EYSetRmType))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pbUnassign = New System.Windows.Forms.Button
        Me.grdEYRT = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.pbOK = New System.Windows.Forms.PictureBox
        Me.pbCancel = New System.Windows.Forms.PictureBox
        Me.btnFocus = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdEYRT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pbUnassign)
        Me.GroupBox1.Controls.Add(Me.grdEYRT)
        Me.GroupBox1.Controls.Add(Me.pbOK)
        Me.GroupBox1.Controls.Add(Me.pbCancel)
        Me.GroupBox1.Controls.Add(Me.btnFocus)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(32, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(848, 480)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "EZ Yield Room Types"
        '
        'pbUnassign
        '
        Me.pbUnassign.Image = CType(resources.GetObject("pbUnassign.Image"), System.Drawing.Image)
        Me.pbUnassign.Location = New System.Drawing.Point(40, 384)
        Me.pbUnassign.Name = "pbUnassign"
        Me.pbUnassign.Size = New System.Drawing.Size(148, 28)
        Me.pbUnassign.TabIndex = 184
        '
        'grdEYRT
        '
        Me.grdEYRT.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdEYRT.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdEYRT.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdEYRT.Location = New System.Drawing.Point(32, 24)
        Me.grdEYRT.Name = "grdEYRT"
        Me.grdEYRT.Rows.Count = 1
        Me.grdEYRT.Rows.DefaultSize = 21
        Me.grdEYRT.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdEYRT.Size = New System.Drawing.Size(776, 344)
        Me.grdEYRT.StyleInfo = resources.GetString("grdEYRT.StyleInfo")
        Me.grdEYRT.TabIndex = 129
        Me.grdEYRT.TabStop = False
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
        'frm_EYSetRmType
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_EYSetRmType"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdEYRT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents pbOK As System.Windows.Forms.PictureBox
	Friend WithEvents pbUnassign As System.Windows.Forms.Button
    Friend WithEvents btnFocus As System.Windows.Forms.Button
    Friend WithEvents grdEYRT As C1.Win.C1FlexGrid.C1FlexGrid
#End Region 
End Class
