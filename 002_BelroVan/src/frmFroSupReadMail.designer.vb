Partial Class frmFroSupReadMail
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pbOk As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboFrom As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboTo As System.Windows.Forms.ComboBox
    Friend WithEvents txtDateSent As System.Windows.Forms.TextBox
    Friend WithEvents txtDateRead As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents pbDelete As System.Windows.Forms.PictureBox
    Friend WithEvents pbReply As System.Windows.Forms.PictureBox
    Friend WithEvents txtMessage As System.Windows.Forms.RichTextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroSupReadMail))
        Me.pbOk = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboFrom = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDateSent = New System.Windows.Forms.TextBox()
        Me.cboTo = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDateRead = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.pbDelete = New System.Windows.Forms.PictureBox()
        Me.pbReply = New System.Windows.Forms.PictureBox()
        Me.txtMessage = New System.Windows.Forms.RichTextBox()
        CType(Me.pbOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbReply, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbOk
        '
        Me.pbOk.Image = CType(resources.GetObject("pbOk.Image"), System.Drawing.Image)
        Me.pbOk.Location = New System.Drawing.Point(77, 376)
        Me.pbOk.Name = "pbOk"
        Me.pbOk.Size = New System.Drawing.Size(76, 32)
        Me.pbOk.TabIndex = 10
        Me.pbOk.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 19)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "FROM"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboFrom
        '
        Me.cboFrom.Enabled = False
        Me.cboFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFrom.Location = New System.Drawing.Point(77, 16)
        Me.cboFrom.Name = "cboFrom"
        Me.cboFrom.Size = New System.Drawing.Size(159, 23)
        Me.cboFrom.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(256, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 19)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "DATE SENT"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDateSent
        '
        Me.txtDateSent.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateSent.ForeColor = System.Drawing.Color.Black
        Me.txtDateSent.Location = New System.Drawing.Point(356, 16)
        Me.txtDateSent.Name = "txtDateSent"
        Me.txtDateSent.Size = New System.Drawing.Size(124, 21)
        Me.txtDateSent.TabIndex = 14
        '
        'cboTo
        '
        Me.cboTo.Enabled = False
        Me.cboTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTo.Location = New System.Drawing.Point(77, 56)
        Me.cboTo.Name = "cboTo"
        Me.cboTo.Size = New System.Drawing.Size(159, 23)
        Me.cboTo.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 19)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "TO"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDateRead
        '
        Me.txtDateRead.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateRead.ForeColor = System.Drawing.Color.Black
        Me.txtDateRead.Location = New System.Drawing.Point(356, 56)
        Me.txtDateRead.Name = "txtDateRead"
        Me.txtDateRead.Size = New System.Drawing.Size(124, 21)
        Me.txtDateRead.TabIndex = 18
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(256, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 19)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "DATE READ"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbPrint
        '
        Me.pbPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbPrint.BackColor = System.Drawing.Color.Transparent
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(269, 376)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(76, 32)
        Me.pbPrint.TabIndex = 161
        Me.pbPrint.TabStop = False
        '
        'pbDelete
        '
        Me.pbDelete.Image = CType(resources.GetObject("pbDelete.Image"), System.Drawing.Image)
        Me.pbDelete.Location = New System.Drawing.Point(173, 376)
        Me.pbDelete.Name = "pbDelete"
        Me.pbDelete.Size = New System.Drawing.Size(76, 32)
        Me.pbDelete.TabIndex = 162
        Me.pbDelete.TabStop = False
        '
        'pbReply
        '
        Me.pbReply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbReply.BackColor = System.Drawing.Color.Transparent
        Me.pbReply.Image = CType(resources.GetObject("pbReply.Image"), System.Drawing.Image)
        Me.pbReply.Location = New System.Drawing.Point(365, 376)
        Me.pbReply.Name = "pbReply"
        Me.pbReply.Size = New System.Drawing.Size(76, 32)
        Me.pbReply.TabIndex = 163
        Me.pbReply.TabStop = False
        '
        'txtMessage
        '
        Me.txtMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMessage.Location = New System.Drawing.Point(12, 104)
        Me.txtMessage.MaxLength = 5000
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ReadOnly = True
        Me.txtMessage.Size = New System.Drawing.Size(488, 256)
        Me.txtMessage.TabIndex = 7
        Me.txtMessage.Text = ""
        '
        'frmFroSupReadMail
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(512, 416)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(Me.pbPrint)
        Me.Controls.Add(Me.pbReply)
        Me.Controls.Add(Me.pbDelete)
        Me.Controls.Add(Me.txtDateRead)
        Me.Controls.Add(Me.txtDateSent)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboTo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.pbOk)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboFrom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroSupReadMail"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Mail - Read"
        CType(Me.pbOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbReply, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
