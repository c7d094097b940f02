<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPOS_TransferItem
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPOS_TransferItem))
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.pbOK = New System.Windows.Forms.PictureBox()
        Me.grpTransferItem = New System.Windows.Forms.GroupBox()
        Me.cboTickets = New System.Windows.Forms.ComboBox()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTransferItem.SuspendLayout()
        Me.SuspendLayout()
        '
        'pbCancel
        '
        Me.pbCancel.BackgroundImage = CType(resources.GetObject("pbCancel.BackgroundImage"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(176, 132)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(92, 45)
        Me.pbCancel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbCancel.TabIndex = 129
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
        Me.pbOK.TabIndex = 128
        Me.pbOK.TabStop = False
        '
        'grpTransferItem
        '
        Me.grpTransferItem.Controls.Add(Me.cboTickets)
        Me.grpTransferItem.Location = New System.Drawing.Point(21, 22)
        Me.grpTransferItem.Name = "grpTransferItem"
        Me.grpTransferItem.Size = New System.Drawing.Size(272, 92)
        Me.grpTransferItem.TabIndex = 130
        Me.grpTransferItem.TabStop = False
        Me.grpTransferItem.Text = "Select Ticket to Transfer To: "
        '
        'cboTickets
        '
        Me.cboTickets.FormattingEnabled = True
        Me.cboTickets.Location = New System.Drawing.Point(15, 42)
        Me.cboTickets.Name = "cboTickets"
        Me.cboTickets.Size = New System.Drawing.Size(242, 24)
        Me.cboTickets.TabIndex = 0
        '
        'frmPOS_TransferItem
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(311, 199)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpTransferItem)
        Me.Controls.Add(Me.pbCancel)
        Me.Controls.Add(Me.pbOK)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPOS_TransferItem"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTransferItem.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents pbOK As System.Windows.Forms.PictureBox
    Friend WithEvents grpTransferItem As System.Windows.Forms.GroupBox
    Friend WithEvents cboTickets As System.Windows.Forms.ComboBox
End Class
