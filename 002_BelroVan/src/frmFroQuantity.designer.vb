<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroQuantity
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroQuantity))
        Me.grpCCAuth = New System.Windows.Forms.GroupBox()
        Me.lblQuantity = New System.Windows.Forms.Label()
        Me.txtQuantity = New System.Windows.Forms.TextBox()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.lblAmountPer = New System.Windows.Forms.Label()
        Me.txtAmountPer = New System.Windows.Forms.TextBox()
        Me.pbOK = New System.Windows.Forms.PictureBox()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.grpCCAuth.SuspendLayout()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpCCAuth
        '
        Me.grpCCAuth.Controls.Add(Me.lblQuantity)
        Me.grpCCAuth.Controls.Add(Me.txtQuantity)
        Me.grpCCAuth.Controls.Add(Me.lblTotal)
        Me.grpCCAuth.Controls.Add(Me.txtTotal)
        Me.grpCCAuth.Controls.Add(Me.lblAmountPer)
        Me.grpCCAuth.Controls.Add(Me.txtAmountPer)
        Me.grpCCAuth.Location = New System.Drawing.Point(3, 0)
        Me.grpCCAuth.Name = "grpCCAuth"
        Me.grpCCAuth.Size = New System.Drawing.Size(229, 99)
        Me.grpCCAuth.TabIndex = 0
        Me.grpCCAuth.TabStop = False
        '
        'lblQuantity
        '
        Me.lblQuantity.Location = New System.Drawing.Point(6, 18)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(88, 23)
        Me.lblQuantity.TabIndex = 102
        Me.lblQuantity.Text = "Quantity:"
        Me.lblQuantity.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtQuantity
        '
        Me.txtQuantity.Location = New System.Drawing.Point(120, 24)
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(100, 20)
        Me.txtQuantity.TabIndex = 1
        Me.txtQuantity.TabStop = False
        Me.txtQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(6, 70)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(96, 23)
        Me.lblTotal.TabIndex = 100
        Me.lblTotal.Text = "Total:"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTotal
        '
        Me.txtTotal.Enabled = False
        Me.txtTotal.Location = New System.Drawing.Point(120, 72)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(100, 20)
        Me.txtTotal.TabIndex = 3
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAmountPer
        '
        Me.lblAmountPer.Location = New System.Drawing.Point(6, 46)
        Me.lblAmountPer.Name = "lblAmountPer"
        Me.lblAmountPer.Size = New System.Drawing.Size(104, 23)
        Me.lblAmountPer.TabIndex = 101
        Me.lblAmountPer.Text = "Amount:"
        Me.lblAmountPer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAmountPer
        '
        Me.txtAmountPer.Location = New System.Drawing.Point(120, 48)
        Me.txtAmountPer.Name = "txtAmountPer"
        Me.txtAmountPer.Size = New System.Drawing.Size(100, 20)
        Me.txtAmountPer.TabIndex = 2
        Me.txtAmountPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pbOK
        '
        Me.pbOK.Image = CType(resources.GetObject("pbOK.Image"), System.Drawing.Image)
        Me.pbOK.Location = New System.Drawing.Point(143, 105)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(80, 32)
        Me.pbOK.TabIndex = 8
        Me.pbOK.TabStop = False
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(12, 105)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(76, 32)
        Me.pbCancel.TabIndex = 171
        Me.pbCancel.TabStop = False
        '
        'frmFroQuantity
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(234, 136)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbCancel)
        Me.Controls.Add(Me.pbOK)
        Me.Controls.Add(Me.grpCCAuth)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroQuantity"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Enter Quantity"
        Me.grpCCAuth.ResumeLayout(False)
        Me.grpCCAuth.PerformLayout()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents grpCCAuth As System.Windows.Forms.GroupBox
    Friend WithEvents txtQuantity As System.Windows.Forms.TextBox
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents lblQuantity As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblAmountPer As System.Windows.Forms.Label
    Friend WithEvents txtAmountPer As System.Windows.Forms.TextBox
    Friend WithEvents pbOK As System.Windows.Forms.PictureBox
End Class
