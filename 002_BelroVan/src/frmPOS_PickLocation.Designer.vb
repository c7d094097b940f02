<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPOS_PickLocation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPOS_PickLocation))
        Me.grpLocation = New System.Windows.Forms.GroupBox()
        Me.cboLocations = New System.Windows.Forms.ComboBox()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.pbOK = New System.Windows.Forms.PictureBox()
        Me.grpLocation.SuspendLayout()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpLocation
        '
        Me.grpLocation.Controls.Add(Me.cboLocations)
        Me.grpLocation.Location = New System.Drawing.Point(21, 22)
        Me.grpLocation.Name = "grpLocation"
        Me.grpLocation.Size = New System.Drawing.Size(272, 92)
        Me.grpLocation.TabIndex = 133
        Me.grpLocation.TabStop = False
        Me.grpLocation.Text = "Select Location"
        '
        'cboLocations
        '
        Me.cboLocations.FormattingEnabled = True
        Me.cboLocations.Location = New System.Drawing.Point(15, 42)
        Me.cboLocations.Name = "cboLocations"
        Me.cboLocations.Size = New System.Drawing.Size(242, 24)
        Me.cboLocations.TabIndex = 0
        '
        'pbCancel
        '
        Me.pbCancel.BackgroundImage = CType(resources.GetObject("pbCancel.BackgroundImage"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(176, 132)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(92, 45)
        Me.pbCancel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbCancel.TabIndex = 132
        Me.pbCancel.TabStop = False
        '
        'pbOK
        '
        Me.pbOK.BackgroundImage = CType(resources.GetObject("pbOK.BackgroundImage"), System.Drawing.Image)
        Me.pbOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbOK.Location = New System.Drawing.Point(48, 132)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(92, 45)
        Me.pbOK.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbOK.TabIndex = 131
        Me.pbOK.TabStop = False
        '
        'frmPOS_PickLocation
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(311, 199)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpLocation)
        Me.Controls.Add(Me.pbCancel)
        Me.Controls.Add(Me.pbOK)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPOS_PickLocation"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grpLocation.ResumeLayout(False)
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpLocation As System.Windows.Forms.GroupBox
    Friend WithEvents cboLocations As System.Windows.Forms.ComboBox
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents pbOK As System.Windows.Forms.PictureBox
End Class
