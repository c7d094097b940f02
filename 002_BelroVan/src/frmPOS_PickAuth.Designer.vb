<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPOS_PickAuth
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPOS_PickAuth))
        Me.grpTicketNumber = New System.Windows.Forms.GroupBox()
        Me.cboAuthorizations = New System.Windows.Forms.ComboBox()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.pbOK = New System.Windows.Forms.PictureBox()
        Me.grpTicketNumber.SuspendLayout()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpTicketNumber
        '
        Me.grpTicketNumber.Controls.Add(Me.cboAuthorizations)
        Me.grpTicketNumber.Location = New System.Drawing.Point(19, 22)
        Me.grpTicketNumber.Name = "grpTicketNumber"
        Me.grpTicketNumber.Size = New System.Drawing.Size(379, 92)
        Me.grpTicketNumber.TabIndex = 136
        Me.grpTicketNumber.TabStop = False
        Me.grpTicketNumber.Text = "Select Auth"
        '
        'cboAuthorizations
        '
        Me.cboAuthorizations.FormattingEnabled = True
        Me.cboAuthorizations.Location = New System.Drawing.Point(15, 40)
        Me.cboAuthorizations.Name = "cboAuthorizations"
        Me.cboAuthorizations.Size = New System.Drawing.Size(350, 24)
        Me.cboAuthorizations.TabIndex = 1
        '
        'pbCancel
        '
        Me.pbCancel.BackgroundImage = CType(resources.GetObject("pbCancel.BackgroundImage"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(228, 120)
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
        Me.pbOK.Location = New System.Drawing.Point(100, 120)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(92, 45)
        Me.pbOK.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbOK.TabIndex = 134
        Me.pbOK.TabStop = False
        '
        'frmPOS_PickAuth
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(410, 174)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpTicketNumber)
        Me.Controls.Add(Me.pbCancel)
        Me.Controls.Add(Me.pbOK)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPOS_PickAuth"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grpTicketNumber.ResumeLayout(False)
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpTicketNumber As GroupBox
    Friend WithEvents pbCancel As PictureBox
    Friend WithEvents pbOK As PictureBox
    Friend WithEvents cboAuthorizations As ComboBox
End Class
