<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroChange
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents grpCCAuth As System.Windows.Forms.GroupBox
    Friend WithEvents txtPaidAmount As System.Windows.Forms.TextBox
    Friend WithEvents txtChangeAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblPaidAmount As System.Windows.Forms.Label
    Friend WithEvents lblChangeAmount As System.Windows.Forms.Label
    Friend WithEvents lblReceivedAmount As System.Windows.Forms.Label
    Friend WithEvents txtReceivedAmount As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroChange))
        Me.grpCCAuth = New System.Windows.Forms.GroupBox()
        Me.lblPaidAmount = New System.Windows.Forms.Label()
        Me.txtPaidAmount = New System.Windows.Forms.TextBox()
        Me.lblChangeAmount = New System.Windows.Forms.Label()
        Me.txtChangeAmount = New System.Windows.Forms.TextBox()
        Me.lblReceivedAmount = New System.Windows.Forms.Label()
        Me.txtReceivedAmount = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.grpCCAuth.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpCCAuth
        '
        Me.grpCCAuth.Controls.Add(Me.lblPaidAmount)
        Me.grpCCAuth.Controls.Add(Me.txtPaidAmount)
        Me.grpCCAuth.Controls.Add(Me.lblChangeAmount)
        Me.grpCCAuth.Controls.Add(Me.txtChangeAmount)
        Me.grpCCAuth.Controls.Add(Me.lblReceivedAmount)
        Me.grpCCAuth.Controls.Add(Me.txtReceivedAmount)
        Me.grpCCAuth.Location = New System.Drawing.Point(3, 0)
        Me.grpCCAuth.Name = "grpCCAuth"
        Me.grpCCAuth.Size = New System.Drawing.Size(229, 99)
        Me.grpCCAuth.TabIndex = 0
        Me.grpCCAuth.TabStop = False
        '
        'lblPaidAmount
        '
        Me.lblPaidAmount.Location = New System.Drawing.Point(8, 16)
        Me.lblPaidAmount.Name = "lblPaidAmount"
        Me.lblPaidAmount.Size = New System.Drawing.Size(88, 23)
        Me.lblPaidAmount.TabIndex = 1
        Me.lblPaidAmount.Text = "Amount Paid:"
        Me.lblPaidAmount.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtPaidAmount
        '
        Me.txtPaidAmount.Location = New System.Drawing.Point(120, 24)
        Me.txtPaidAmount.Name = "txtPaidAmount"
        Me.txtPaidAmount.ReadOnly = True
        Me.txtPaidAmount.Size = New System.Drawing.Size(100, 20)
        Me.txtPaidAmount.TabIndex = 2
        Me.txtPaidAmount.TabStop = False
        Me.txtPaidAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblChangeAmount
        '
        Me.lblChangeAmount.Location = New System.Drawing.Point(8, 64)
        Me.lblChangeAmount.Name = "lblChangeAmount"
        Me.lblChangeAmount.Size = New System.Drawing.Size(96, 23)
        Me.lblChangeAmount.TabIndex = 5
        Me.lblChangeAmount.Text = "Amount Change:"
        Me.lblChangeAmount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtChangeAmount
        '
        Me.txtChangeAmount.Location = New System.Drawing.Point(120, 72)
        Me.txtChangeAmount.Name = "txtChangeAmount"
        Me.txtChangeAmount.ReadOnly = True
        Me.txtChangeAmount.Size = New System.Drawing.Size(100, 20)
        Me.txtChangeAmount.TabIndex = 6
        Me.txtChangeAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblReceivedAmount
        '
        Me.lblReceivedAmount.Location = New System.Drawing.Point(8, 40)
        Me.lblReceivedAmount.Name = "lblReceivedAmount"
        Me.lblReceivedAmount.Size = New System.Drawing.Size(104, 23)
        Me.lblReceivedAmount.TabIndex = 3
        Me.lblReceivedAmount.Text = "Amount Received:"
        Me.lblReceivedAmount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtReceivedAmount
        '
        Me.txtReceivedAmount.Location = New System.Drawing.Point(120, 48)
        Me.txtReceivedAmount.Name = "txtReceivedAmount"
        Me.txtReceivedAmount.Size = New System.Drawing.Size(100, 20)
        Me.txtReceivedAmount.TabIndex = 4
        Me.txtReceivedAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.Transparent
        Me.btnOK.Location = New System.Drawing.Point(136, 104)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 32)
        Me.btnOK.TabIndex = 9
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'frmFroChange
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(234, 136)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpCCAuth)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroChange"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Change"
        Me.grpCCAuth.ResumeLayout(False)
        Me.grpCCAuth.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
