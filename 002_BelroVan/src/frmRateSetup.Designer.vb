<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRateSetup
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents grpCorpCodeBox As GroupBox
    Friend WithEvents grdCorpCodes As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grpPromoCodes As GroupBox
    Friend WithEvents grdPromoCodes As C1.Win.C1FlexGrid.C1FlexGrid
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRateSetup))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grpCorpCodeBox = New System.Windows.Forms.GroupBox()
        Me.grdCorpCodes = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpPromoCodes = New System.Windows.Forms.GroupBox()
        Me.grdPromoCodes = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.grpCorpCodeBox.SuspendLayout()
        CType(Me.grdCorpCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPromoCodes.SuspendLayout()
        CType(Me.grdPromoCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.grpCorpCodeBox)
        Me.GroupBox1.Controls.Add(Me.grpPromoCodes)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(5, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(887, 468)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "RATE SETUP"
        '
        'grpCorpCodeBox
        '
        Me.grpCorpCodeBox.Controls.Add(Me.grdCorpCodes)
        Me.grpCorpCodeBox.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpCorpCodeBox.Location = New System.Drawing.Point(8, 272)
        Me.grpCorpCodeBox.Name = "grpCorpCodeBox"
        Me.grpCorpCodeBox.Size = New System.Drawing.Size(360, 188)
        Me.grpCorpCodeBox.TabIndex = 175
        Me.grpCorpCodeBox.TabStop = False
        Me.grpCorpCodeBox.Text = "Corp Codes"
        '
        'grdCorpCodes
        '
        Me.grdCorpCodes.ColumnInfo = "6,0,0,0,0,100,Columns:"
        Me.grdCorpCodes.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdCorpCodes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCorpCodes.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdCorpCodes.Location = New System.Drawing.Point(4, 20)
        Me.grdCorpCodes.Name = "grdCorpCodes"
        Me.grdCorpCodes.Rows.Count = 1
        Me.grdCorpCodes.Rows.DefaultSize = 20
        Me.grdCorpCodes.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdCorpCodes.Size = New System.Drawing.Size(348, 164)
        Me.grdCorpCodes.StyleInfo = resources.GetString("grdCorpCodes.StyleInfo")
        Me.grdCorpCodes.TabIndex = 136
        '
        'grpPromoCodes
        '
        Me.grpPromoCodes.Controls.Add(Me.grdPromoCodes)
        Me.grpPromoCodes.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpPromoCodes.Location = New System.Drawing.Point(8, 24)
        Me.grpPromoCodes.Name = "grpPromoCodes"
        Me.grpPromoCodes.Size = New System.Drawing.Size(872, 232)
        Me.grpPromoCodes.TabIndex = 174
        Me.grpPromoCodes.TabStop = False
        Me.grpPromoCodes.Text = "Source / Promo Codes"
        '
        'grdPromoCodes
        '
        Me.grdPromoCodes.ColumnInfo = "9,0,0,0,0,100,Columns:"
        Me.grdPromoCodes.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdPromoCodes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdPromoCodes.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdPromoCodes.Location = New System.Drawing.Point(8, 20)
        Me.grdPromoCodes.Name = "grdPromoCodes"
        Me.grdPromoCodes.Rows.Count = 1
        Me.grdPromoCodes.Rows.DefaultSize = 20
        Me.grdPromoCodes.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdPromoCodes.Size = New System.Drawing.Size(856, 204)
        Me.grdPromoCodes.StyleInfo = resources.GetString("grdPromoCodes.StyleInfo")
        Me.grdPromoCodes.TabIndex = 136
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.BackgroundImage = CType(resources.GetObject("cmdCancel.BackgroundImage"), System.Drawing.Image)
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Location = New System.Drawing.Point(439, 478)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 30)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOK.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.Color.Transparent
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.Location = New System.Drawing.Point(351, 478)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 30)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'frmRateSetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(894, 514)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRateSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox1.ResumeLayout(False)
        Me.grpCorpCodeBox.ResumeLayout(False)
        CType(Me.grdCorpCodes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPromoCodes.ResumeLayout(False)
        CType(Me.grdPromoCodes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
