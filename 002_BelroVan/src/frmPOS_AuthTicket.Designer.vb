<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPOS_AuthTicket
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPOS_AuthTicket))
        Me.grpAuthTicket = New System.Windows.Forms.GroupBox()
        Me.txtAuthAmount = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAddlTip = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblTicketTotal = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.lblTip = New System.Windows.Forms.Label()
        Me.txtTip = New System.Windows.Forms.TextBox()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.pbOK = New System.Windows.Forms.PictureBox()
        Me.grpAuthTicket.SuspendLayout()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpAuthTicket
        '
        Me.grpAuthTicket.Controls.Add(Me.txtAuthAmount)
        Me.grpAuthTicket.Controls.Add(Me.Label1)
        Me.grpAuthTicket.Controls.Add(Me.txtAddlTip)
        Me.grpAuthTicket.Controls.Add(Me.Label2)
        Me.grpAuthTicket.Controls.Add(Me.lblTicketTotal)
        Me.grpAuthTicket.Controls.Add(Me.txtTotal)
        Me.grpAuthTicket.Controls.Add(Me.lblTip)
        Me.grpAuthTicket.Controls.Add(Me.txtTip)
        Me.grpAuthTicket.Location = New System.Drawing.Point(12, 12)
        Me.grpAuthTicket.Name = "grpAuthTicket"
        Me.grpAuthTicket.Size = New System.Drawing.Size(385, 174)
        Me.grpAuthTicket.TabIndex = 100
        Me.grpAuthTicket.TabStop = False
        Me.grpAuthTicket.Text = "Auth Ticket"
        '
        'txtAuthAmount
        '
        Me.txtAuthAmount.Location = New System.Drawing.Point(199, 124)
        Me.txtAuthAmount.Name = "txtAuthAmount"
        Me.txtAuthAmount.ReadOnly = True
        Me.txtAuthAmount.Size = New System.Drawing.Size(100, 23)
        Me.txtAuthAmount.TabIndex = 108
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(129, 98)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 105
        Me.Label1.Text = "Add'l Tip"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAddlTip
        '
        Me.txtAddlTip.Location = New System.Drawing.Point(199, 95)
        Me.txtAddlTip.Name = "txtAddlTip"
        Me.txtAddlTip.Size = New System.Drawing.Size(100, 23)
        Me.txtAddlTip.TabIndex = 106
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(49, 127)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 16)
        Me.Label2.TabIndex = 107
        Me.Label2.Text = "Amount to Authorize"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTicketTotal
        '
        Me.lblTicketTotal.AutoSize = True
        Me.lblTicketTotal.Location = New System.Drawing.Point(88, 36)
        Me.lblTicketTotal.Name = "lblTicketTotal"
        Me.lblTicketTotal.Size = New System.Drawing.Size(105, 16)
        Me.lblTicketTotal.TabIndex = 101
        Me.lblTicketTotal.Text = "Ticket Balance"
        Me.lblTicketTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(199, 33)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(100, 23)
        Me.txtTotal.TabIndex = 102
        '
        'lblTip
        '
        Me.lblTip.AutoSize = True
        Me.lblTip.Location = New System.Drawing.Point(113, 66)
        Me.lblTip.Name = "lblTip"
        Me.lblTip.Size = New System.Drawing.Size(80, 16)
        Me.lblTip.TabIndex = 103
        Me.lblTip.Text = "Default Tip"
        Me.lblTip.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTip
        '
        Me.txtTip.Enabled = False
        Me.txtTip.Location = New System.Drawing.Point(199, 63)
        Me.txtTip.Name = "txtTip"
        Me.txtTip.ReadOnly = True
        Me.txtTip.Size = New System.Drawing.Size(100, 23)
        Me.txtTip.TabIndex = 104
        '
        'pbCancel
        '
        Me.pbCancel.BackgroundImage = CType(resources.GetObject("pbCancel.BackgroundImage"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(230, 192)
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
        Me.pbOK.Location = New System.Drawing.Point(93, 192)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(92, 45)
        Me.pbOK.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbOK.TabIndex = 134
        Me.pbOK.TabStop = False
        '
        'frmPOS_AuthTicket
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(409, 251)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpAuthTicket)
        Me.Controls.Add(Me.pbCancel)
        Me.Controls.Add(Me.pbOK)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPOS_AuthTicket"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grpAuthTicket.ResumeLayout(False)
        Me.grpAuthTicket.PerformLayout()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpAuthTicket As Windows.Forms.GroupBox
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents txtAddlTip As Windows.Forms.TextBox
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents lblTicketTotal As Windows.Forms.Label
    Friend WithEvents txtTotal As Windows.Forms.TextBox
    Friend WithEvents lblTip As Windows.Forms.Label
    Friend WithEvents txtTip As Windows.Forms.TextBox
    Friend WithEvents pbCancel As Windows.Forms.PictureBox
    Friend WithEvents pbOK As Windows.Forms.PictureBox
    Friend WithEvents txtAuthAmount As Windows.Forms.TextBox
End Class
