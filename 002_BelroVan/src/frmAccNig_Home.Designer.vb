<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccNig_Home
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccNig_Home))
        Me.groAccNigMenus = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblCR2ErrorLog = New System.Windows.Forms.Label()
        Me.lblCR2ErrorLogStatus = New System.Windows.Forms.Label()
        Me.btnCR2ErrorLog = New System.Windows.Forms.PictureBox()
        Me.lblOperatorTrans = New System.Windows.Forms.Label()
        Me.lblOperatorTransStatus = New System.Windows.Forms.Label()
        Me.btnOpeTra = New System.Windows.Forms.PictureBox()
        Me.btnGueDue = New System.Windows.Forms.PictureBox()
        Me.lblGuestsDueCount = New System.Windows.Forms.Label()
        Me.lblNoShowsCount = New System.Windows.Forms.Label()
        Me.lblPreAudit = New System.Windows.Forms.Label()
        Me.lblOperatorCashOut = New System.Windows.Forms.Label()
        Me.lblNoShowsStatus = New System.Windows.Forms.Label()
        Me.lblGuestDueStatus = New System.Windows.Forms.Label()
        Me.lblPreAuditStatus = New System.Windows.Forms.Label()
        Me.lblOperatorCashOutStatus = New System.Windows.Forms.Label()
        Me.btnNoShow = New System.Windows.Forms.PictureBox()
        Me.btnPreAud = New System.Windows.Forms.PictureBox()
        Me.btnOpeCsh = New System.Windows.Forms.PictureBox()
        Me.btnOneBut = New System.Windows.Forms.PictureBox()
        Me.btnExit = New System.Windows.Forms.PictureBox()
        Me.groAccNigMenus.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.btnCR2ErrorLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnOpeTra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnGueDue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnNoShow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnPreAud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnOpeCsh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnOneBut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnExit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'groAccNigMenus
        '
        Me.groAccNigMenus.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.groAccNigMenus.Controls.Add(Me.GroupBox1)
        Me.groAccNigMenus.Controls.Add(Me.btnOneBut)
        Me.groAccNigMenus.Controls.Add(Me.btnExit)
        Me.groAccNigMenus.Location = New System.Drawing.Point(7, 7)
        Me.groAccNigMenus.Name = "groAccNigMenus"
        Me.groAccNigMenus.Size = New System.Drawing.Size(909, 617)
        Me.groAccNigMenus.TabIndex = 186
        Me.groAccNigMenus.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblCR2ErrorLog)
        Me.GroupBox1.Controls.Add(Me.lblCR2ErrorLogStatus)
        Me.GroupBox1.Controls.Add(Me.btnCR2ErrorLog)
        Me.GroupBox1.Controls.Add(Me.lblOperatorTrans)
        Me.GroupBox1.Controls.Add(Me.lblOperatorTransStatus)
        Me.GroupBox1.Controls.Add(Me.btnOpeTra)
        Me.GroupBox1.Controls.Add(Me.btnGueDue)
        Me.GroupBox1.Controls.Add(Me.lblGuestsDueCount)
        Me.GroupBox1.Controls.Add(Me.lblNoShowsCount)
        Me.GroupBox1.Controls.Add(Me.lblPreAudit)
        Me.GroupBox1.Controls.Add(Me.lblOperatorCashOut)
        Me.GroupBox1.Controls.Add(Me.lblNoShowsStatus)
        Me.GroupBox1.Controls.Add(Me.lblGuestDueStatus)
        Me.GroupBox1.Controls.Add(Me.lblPreAuditStatus)
        Me.GroupBox1.Controls.Add(Me.lblOperatorCashOutStatus)
        Me.GroupBox1.Controls.Add(Me.btnNoShow)
        Me.GroupBox1.Controls.Add(Me.btnPreAud)
        Me.GroupBox1.Controls.Add(Me.btnOpeCsh)
        Me.GroupBox1.Location = New System.Drawing.Point(65, 56)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(784, 480)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "PRE AUDIT CHECKLIST"
        '
        'lblCR2ErrorLog
        '
        Me.lblCR2ErrorLog.BackColor = System.Drawing.Color.AliceBlue
        Me.lblCR2ErrorLog.Location = New System.Drawing.Point(72, 408)
        Me.lblCR2ErrorLog.Name = "lblCR2ErrorLog"
        Me.lblCR2ErrorLog.Size = New System.Drawing.Size(176, 32)
        Me.lblCR2ErrorLog.TabIndex = 11
        Me.lblCR2ErrorLog.Text = "TWO WAY ERROR LOG"
        Me.lblCR2ErrorLog.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCR2ErrorLog.Visible = False
        '
        'lblCR2ErrorLogStatus
        '
        Me.lblCR2ErrorLogStatus.BackColor = System.Drawing.Color.AliceBlue
        Me.lblCR2ErrorLogStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCR2ErrorLogStatus.Location = New System.Drawing.Point(536, 408)
        Me.lblCR2ErrorLogStatus.Name = "lblCR2ErrorLogStatus"
        Me.lblCR2ErrorLogStatus.Size = New System.Drawing.Size(176, 32)
        Me.lblCR2ErrorLogStatus.TabIndex = 10
        Me.lblCR2ErrorLogStatus.Text = "STATUS COMPLETE"
        Me.lblCR2ErrorLogStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCR2ErrorLogStatus.Visible = False
        '
        'btnCR2ErrorLog
        '
        Me.btnCR2ErrorLog.BackColor = System.Drawing.Color.Transparent
        Me.btnCR2ErrorLog.Image = CType(resources.GetObject("btnCR2ErrorLog.Image"), System.Drawing.Image)
        Me.btnCR2ErrorLog.Location = New System.Drawing.Point(344, 400)
        Me.btnCR2ErrorLog.Name = "btnCR2ErrorLog"
        Me.btnCR2ErrorLog.Size = New System.Drawing.Size(93, 46)
        Me.btnCR2ErrorLog.TabIndex = 12
        Me.btnCR2ErrorLog.TabStop = False
        Me.btnCR2ErrorLog.Visible = False
        '
        'lblOperatorTrans
        '
        Me.lblOperatorTrans.BackColor = System.Drawing.Color.AliceBlue
        Me.lblOperatorTrans.Location = New System.Drawing.Point(72, 336)
        Me.lblOperatorTrans.Name = "lblOperatorTrans"
        Me.lblOperatorTrans.Size = New System.Drawing.Size(176, 32)
        Me.lblOperatorTrans.TabIndex = 8
        Me.lblOperatorTrans.Text = "OPERATOR TRANSACTIONS"
        Me.lblOperatorTrans.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOperatorTransStatus
        '
        Me.lblOperatorTransStatus.BackColor = System.Drawing.Color.AliceBlue
        Me.lblOperatorTransStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOperatorTransStatus.Location = New System.Drawing.Point(536, 336)
        Me.lblOperatorTransStatus.Name = "lblOperatorTransStatus"
        Me.lblOperatorTransStatus.Size = New System.Drawing.Size(176, 32)
        Me.lblOperatorTransStatus.TabIndex = 7
        Me.lblOperatorTransStatus.Text = "PENDING"
        Me.lblOperatorTransStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOpeTra
        '
        Me.btnOpeTra.BackColor = System.Drawing.Color.Transparent
        Me.btnOpeTra.Image = CType(resources.GetObject("btnOpeTra.Image"), System.Drawing.Image)
        Me.btnOpeTra.Location = New System.Drawing.Point(344, 328)
        Me.btnOpeTra.Name = "btnOpeTra"
        Me.btnOpeTra.Size = New System.Drawing.Size(93, 46)
        Me.btnOpeTra.TabIndex = 9
        Me.btnOpeTra.TabStop = False
        '
        'btnGueDue
        '
        Me.btnGueDue.BackColor = System.Drawing.Color.Transparent
        Me.btnGueDue.Image = CType(resources.GetObject("btnGueDue.Image"), System.Drawing.Image)
        Me.btnGueDue.Location = New System.Drawing.Point(345, 40)
        Me.btnGueDue.Name = "btnGueDue"
        Me.btnGueDue.Size = New System.Drawing.Size(93, 46)
        Me.btnGueDue.TabIndex = 6
        Me.btnGueDue.TabStop = False
        '
        'lblGuestsDueCount
        '
        Me.lblGuestsDueCount.BackColor = System.Drawing.Color.AliceBlue
        Me.lblGuestsDueCount.Location = New System.Drawing.Point(72, 48)
        Me.lblGuestsDueCount.Name = "lblGuestsDueCount"
        Me.lblGuestsDueCount.Size = New System.Drawing.Size(176, 32)
        Me.lblGuestsDueCount.TabIndex = 1
        Me.lblGuestsDueCount.Text = "XX GUESTS DUE OUT"
        Me.lblGuestsDueCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNoShowsCount
        '
        Me.lblNoShowsCount.BackColor = System.Drawing.Color.AliceBlue
        Me.lblNoShowsCount.Location = New System.Drawing.Point(72, 120)
        Me.lblNoShowsCount.Name = "lblNoShowsCount"
        Me.lblNoShowsCount.Size = New System.Drawing.Size(176, 32)
        Me.lblNoShowsCount.TabIndex = 1
        Me.lblNoShowsCount.Text = "XX NO SHOWS"
        Me.lblNoShowsCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPreAudit
        '
        Me.lblPreAudit.BackColor = System.Drawing.Color.AliceBlue
        Me.lblPreAudit.Location = New System.Drawing.Point(72, 192)
        Me.lblPreAudit.Name = "lblPreAudit"
        Me.lblPreAudit.Size = New System.Drawing.Size(176, 32)
        Me.lblPreAudit.TabIndex = 1
        Me.lblPreAudit.Text = "PRE ROOM && TAX REPORT"
        Me.lblPreAudit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOperatorCashOut
        '
        Me.lblOperatorCashOut.BackColor = System.Drawing.Color.AliceBlue
        Me.lblOperatorCashOut.Location = New System.Drawing.Point(72, 264)
        Me.lblOperatorCashOut.Name = "lblOperatorCashOut"
        Me.lblOperatorCashOut.Size = New System.Drawing.Size(176, 32)
        Me.lblOperatorCashOut.TabIndex = 1
        Me.lblOperatorCashOut.Text = "OPERATOR CASH OUT"
        Me.lblOperatorCashOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNoShowsStatus
        '
        Me.lblNoShowsStatus.BackColor = System.Drawing.Color.AliceBlue
        Me.lblNoShowsStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNoShowsStatus.Location = New System.Drawing.Point(536, 120)
        Me.lblNoShowsStatus.Name = "lblNoShowsStatus"
        Me.lblNoShowsStatus.Size = New System.Drawing.Size(176, 32)
        Me.lblNoShowsStatus.TabIndex = 1
        Me.lblNoShowsStatus.Text = "PENDING"
        Me.lblNoShowsStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGuestDueStatus
        '
        Me.lblGuestDueStatus.BackColor = System.Drawing.Color.AliceBlue
        Me.lblGuestDueStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGuestDueStatus.Location = New System.Drawing.Point(535, 48)
        Me.lblGuestDueStatus.Name = "lblGuestDueStatus"
        Me.lblGuestDueStatus.Size = New System.Drawing.Size(176, 32)
        Me.lblGuestDueStatus.TabIndex = 1
        Me.lblGuestDueStatus.Text = "PENDING"
        Me.lblGuestDueStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPreAuditStatus
        '
        Me.lblPreAuditStatus.BackColor = System.Drawing.Color.AliceBlue
        Me.lblPreAuditStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPreAuditStatus.Location = New System.Drawing.Point(536, 192)
        Me.lblPreAuditStatus.Name = "lblPreAuditStatus"
        Me.lblPreAuditStatus.Size = New System.Drawing.Size(176, 32)
        Me.lblPreAuditStatus.TabIndex = 1
        Me.lblPreAuditStatus.Text = "PENDING"
        Me.lblPreAuditStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOperatorCashOutStatus
        '
        Me.lblOperatorCashOutStatus.BackColor = System.Drawing.Color.AliceBlue
        Me.lblOperatorCashOutStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOperatorCashOutStatus.Location = New System.Drawing.Point(536, 264)
        Me.lblOperatorCashOutStatus.Name = "lblOperatorCashOutStatus"
        Me.lblOperatorCashOutStatus.Size = New System.Drawing.Size(176, 32)
        Me.lblOperatorCashOutStatus.TabIndex = 1
        Me.lblOperatorCashOutStatus.Text = "PENDING"
        Me.lblOperatorCashOutStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnNoShow
        '
        Me.btnNoShow.BackColor = System.Drawing.Color.Transparent
        Me.btnNoShow.Image = CType(resources.GetObject("btnNoShow.Image"), System.Drawing.Image)
        Me.btnNoShow.Location = New System.Drawing.Point(345, 112)
        Me.btnNoShow.Name = "btnNoShow"
        Me.btnNoShow.Size = New System.Drawing.Size(93, 46)
        Me.btnNoShow.TabIndex = 6
        Me.btnNoShow.TabStop = False
        '
        'btnPreAud
        '
        Me.btnPreAud.BackColor = System.Drawing.Color.Transparent
        Me.btnPreAud.Image = CType(resources.GetObject("btnPreAud.Image"), System.Drawing.Image)
        Me.btnPreAud.Location = New System.Drawing.Point(345, 184)
        Me.btnPreAud.Name = "btnPreAud"
        Me.btnPreAud.Size = New System.Drawing.Size(93, 46)
        Me.btnPreAud.TabIndex = 6
        Me.btnPreAud.TabStop = False
        '
        'btnOpeCsh
        '
        Me.btnOpeCsh.BackColor = System.Drawing.Color.Transparent
        Me.btnOpeCsh.Image = CType(resources.GetObject("btnOpeCsh.Image"), System.Drawing.Image)
        Me.btnOpeCsh.Location = New System.Drawing.Point(345, 256)
        Me.btnOpeCsh.Name = "btnOpeCsh"
        Me.btnOpeCsh.Size = New System.Drawing.Size(93, 46)
        Me.btnOpeCsh.TabIndex = 6
        Me.btnOpeCsh.TabStop = False
        '
        'btnOneBut
        '
        Me.btnOneBut.BackColor = System.Drawing.Color.Transparent
        Me.btnOneBut.Image = CType(resources.GetObject("btnOneBut.Image"), System.Drawing.Image)
        Me.btnOneBut.Location = New System.Drawing.Point(408, 552)
        Me.btnOneBut.Name = "btnOneBut"
        Me.btnOneBut.Size = New System.Drawing.Size(93, 46)
        Me.btnOneBut.TabIndex = 6
        Me.btnOneBut.TabStop = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.Transparent
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(648, 552)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(93, 46)
        Me.btnExit.TabIndex = 6
        Me.btnExit.TabStop = False
        Me.btnExit.Visible = False
        '
        'frmAccNig_Home
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.groAccNigMenus)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccNig_Home"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.groAccNigMenus.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.btnCR2ErrorLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnOpeTra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnGueDue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnNoShow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnPreAud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnOpeCsh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnOneBut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnExit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents groAccNigMenus As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnGueDue As System.Windows.Forms.PictureBox
    Friend WithEvents btnNoShow As System.Windows.Forms.PictureBox
    Friend WithEvents btnPreAud As System.Windows.Forms.PictureBox
    Friend WithEvents btnOneBut As System.Windows.Forms.PictureBox
    Friend WithEvents btnExit As System.Windows.Forms.PictureBox
    Friend WithEvents lblGuestsDueCount As System.Windows.Forms.Label
    Friend WithEvents lblNoShowsCount As System.Windows.Forms.Label
    Friend WithEvents lblPreAudit As System.Windows.Forms.Label
    Friend WithEvents lblNoShowsStatus As System.Windows.Forms.Label
    Friend WithEvents lblGuestDueStatus As System.Windows.Forms.Label
    Friend WithEvents lblPreAuditStatus As System.Windows.Forms.Label
    Friend WithEvents lblOperatorCashOut As System.Windows.Forms.Label
    Friend WithEvents lblOperatorCashOutStatus As System.Windows.Forms.Label
    Friend WithEvents lblOperatorTrans As System.Windows.Forms.Label
    Friend WithEvents btnOpeCsh As System.Windows.Forms.PictureBox
    Friend WithEvents lblOperatorTransStatus As System.Windows.Forms.Label
    Friend WithEvents btnOpeTra As System.Windows.Forms.PictureBox
    Friend WithEvents lblCR2ErrorLog As System.Windows.Forms.Label
    Friend WithEvents lblCR2ErrorLogStatus As System.Windows.Forms.Label
    Friend WithEvents btnCR2ErrorLog As System.Windows.Forms.PictureBox
End Class
