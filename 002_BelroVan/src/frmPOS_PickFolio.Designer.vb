<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPOS_PickFolio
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPOS_PickFolio))
        Me.grpFolio = New System.Windows.Forms.GroupBox()
        Me.cboFolios = New System.Windows.Forms.ComboBox()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.pbOK = New System.Windows.Forms.PictureBox()
        Me.grpFolio.SuspendLayout()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpFolio
        '
        Me.grpFolio.Controls.Add(Me.cboFolios)
        Me.grpFolio.Location = New System.Drawing.Point(19, 22)
        Me.grpFolio.Name = "grpFolio"
        Me.grpFolio.Size = New System.Drawing.Size(272, 92)
        Me.grpFolio.TabIndex = 136
        Me.grpFolio.TabStop = False
        Me.grpFolio.Text = "Select Folio"
        '
        'cboFolios
        '
        Me.cboFolios.FormattingEnabled = True
        Me.cboFolios.Location = New System.Drawing.Point(15, 42)
        Me.cboFolios.Name = "cboFolios"
        Me.cboFolios.Size = New System.Drawing.Size(242, 24)
        Me.cboFolios.TabIndex = 0
        '
        'pbCancel
        '
        Me.pbCancel.BackgroundImage = CType(resources.GetObject("pbCancel.BackgroundImage"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(174, 132)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(92, 45)
        Me.pbCancel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbCancel.TabIndex = 135
        Me.pbCancel.TabStop = False
        '
        'pbOK
        '
        Me.pbOK.BackgroundImage = CType(resources.GetObject("pbOK.BackgroundImage"), System.Drawing.Image)
        Me.pbOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbOK.Location = New System.Drawing.Point(46, 132)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(92, 45)
        Me.pbOK.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbOK.TabIndex = 134
        Me.pbOK.TabStop = False
        '
        'frmPOS_PickFolio
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(311, 199)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpFolio)
        Me.Controls.Add(Me.pbCancel)
        Me.Controls.Add(Me.pbOK)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPOS_PickFolio"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grpFolio.ResumeLayout(False)
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpFolio As System.Windows.Forms.GroupBox
    Friend WithEvents cboFolios As System.Windows.Forms.ComboBox
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents pbOK As System.Windows.Forms.PictureBox
End Class
