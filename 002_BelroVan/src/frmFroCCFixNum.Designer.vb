Imports BelroVan.Business
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroCCFixNum
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblFormCaption As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblExpSample As System.Windows.Forms.Label
    Friend WithEvents lblCCNum As System.Windows.Forms.Label
    Friend WithEvents txtExpDate As System.Windows.Forms.TextBox
    Friend WithEvents lblExp As System.Windows.Forms.Label
    Friend WithEvents txtCCNum As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroCCFixNum))
        Me.lblFormCaption = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblExpSample = New System.Windows.Forms.Label
        Me.lblExp = New System.Windows.Forms.Label
        Me.lblCCNum = New System.Windows.Forms.Label
        Me.txtExpDate = New System.Windows.Forms.TextBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.txtCCNum = New System.Windows.Forms.MaskedTextBox
        Me.SuspendLayout()
        '
        'lblFormCaption
        '
        Me.lblFormCaption.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormCaption.Location = New System.Drawing.Point(8, 16)
        Me.lblFormCaption.Name = "lblFormCaption"
        Me.lblFormCaption.Size = New System.Drawing.Size(376, 32)
        Me.lblFormCaption.TabIndex = 0
        Me.lblFormCaption.Text = "Fix Credit Card Number"
        Me.lblFormCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.BackgroundImage = CType(resources.GetObject("cmdOK.BackgroundImage"), System.Drawing.Image)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOK.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.Color.Transparent
        Me.cmdOK.Location = New System.Drawing.Point(104, 112)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 30)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'lblExpSample
        '
        Me.lblExpSample.Location = New System.Drawing.Point(232, 80)
        Me.lblExpSample.Name = "lblExpSample"
        Me.lblExpSample.Size = New System.Drawing.Size(47, 23)
        Me.lblExpSample.TabIndex = 25
        Me.lblExpSample.Text = "(MMYY)"
        Me.lblExpSample.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblExp
        '
        Me.lblExp.Location = New System.Drawing.Point(120, 80)
        Me.lblExp.Name = "lblExp"
        Me.lblExp.Size = New System.Drawing.Size(56, 23)
        Me.lblExp.TabIndex = 23
        Me.lblExp.Text = "Expires:"
        Me.lblExp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCCNum
        '
        Me.lblCCNum.Location = New System.Drawing.Point(48, 56)
        Me.lblCCNum.Name = "lblCCNum"
        Me.lblCCNum.Size = New System.Drawing.Size(132, 23)
        Me.lblCCNum.TabIndex = 21
        Me.lblCCNum.Text = "Credit Card Number:"
        Me.lblCCNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtExpDate
        '
        Me.txtExpDate.Location = New System.Drawing.Point(184, 80)
        Me.txtExpDate.MaxLength = 4
        Me.txtExpDate.Name = "txtExpDate"
        Me.txtExpDate.Size = New System.Drawing.Size(40, 21)
        Me.txtExpDate.TabIndex = 24
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.BackgroundImage = CType(resources.GetObject("cmdCancel.BackgroundImage"), System.Drawing.Image)
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Location = New System.Drawing.Point(216, 112)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 30)
        Me.cmdCancel.TabIndex = 26
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'txtCCNum
        '
        Me.txtCCNum.AllowPromptAsInput = False
        Me.txtCCNum.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCCNum.HidePromptOnLeave = True
        Me.txtCCNum.Location = New System.Drawing.Point(184, 57)
        Me.txtCCNum.Mask = "####-####-####-####"
        Me.txtCCNum.Name = "txtCCNum"
        Me.txtCCNum.Size = New System.Drawing.Size(163, 21)
        Me.txtCCNum.TabIndex = 27
        Me.txtCCNum.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'frmFroCCFixNum
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(394, 162)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtCCNum)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblExpSample)
        Me.Controls.Add(Me.lblExp)
        Me.Controls.Add(Me.lblCCNum)
        Me.Controls.Add(Me.txtExpDate)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblFormCaption)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroCCFixNum"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
