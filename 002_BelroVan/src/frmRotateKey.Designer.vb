<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRotateKey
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
        Me.grpChangeKeys = New System.Windows.Forms.GroupBox()
        Me.cboRemDrives = New System.Windows.Forms.ComboBox()
        Me.btnContinue = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnChangeKeys = New System.Windows.Forms.Button()
        Me.prgEncrypt = New System.Windows.Forms.ProgressBar()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.btnContinue3 = New System.Windows.Forms.Button()
        Me.btnContinue2 = New System.Windows.Forms.Button()
        Me.grpMenu = New System.Windows.Forms.GroupBox()
        Me.btnRestoreKEK = New System.Windows.Forms.Button()
        Me.btnBackupBU = New System.Windows.Forms.Button()
        Me.btnBackup1 = New System.Windows.Forms.Button()
        Me.btnBackup2 = New System.Windows.Forms.Button()
        Me.cboBUDrives = New System.Windows.Forms.ComboBox()
        Me.btnRotateKeys = New System.Windows.Forms.Button()
        Me.lblBUStatus = New System.Windows.Forms.Label()
        Me.btnActiveBU = New System.Windows.Forms.Button()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.grpChangeKeys.SuspendLayout()
        Me.grpMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpChangeKeys
        '
        Me.grpChangeKeys.BackColor = System.Drawing.Color.Transparent
        Me.grpChangeKeys.Controls.Add(Me.cboRemDrives)
        Me.grpChangeKeys.Controls.Add(Me.btnContinue)
        Me.grpChangeKeys.Controls.Add(Me.lblStatus)
        Me.grpChangeKeys.Controls.Add(Me.btnExit)
        Me.grpChangeKeys.Controls.Add(Me.btnChangeKeys)
        Me.grpChangeKeys.Controls.Add(Me.prgEncrypt)
        Me.grpChangeKeys.Controls.Add(Me.lblWarning)
        Me.grpChangeKeys.Controls.Add(Me.btnContinue3)
        Me.grpChangeKeys.Controls.Add(Me.btnContinue2)
        Me.grpChangeKeys.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpChangeKeys.Location = New System.Drawing.Point(16, 16)
        Me.grpChangeKeys.Name = "grpChangeKeys"
        Me.grpChangeKeys.Size = New System.Drawing.Size(384, 344)
        Me.grpChangeKeys.TabIndex = 10
        Me.grpChangeKeys.TabStop = False
        Me.grpChangeKeys.Visible = False
        '
        'cboRemDrives
        '
        Me.cboRemDrives.Location = New System.Drawing.Point(136, 272)
        Me.cboRemDrives.Name = "cboRemDrives"
        Me.cboRemDrives.Size = New System.Drawing.Size(96, 21)
        Me.cboRemDrives.TabIndex = 13
        Me.cboRemDrives.Visible = False
        '
        'btnContinue
        '
        Me.btnContinue.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnContinue.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.btnContinue.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnContinue.Location = New System.Drawing.Point(136, 304)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnContinue.Size = New System.Drawing.Size(96, 32)
        Me.btnContinue.TabIndex = 12
        Me.btnContinue.Text = "Continue"
        Me.btnContinue.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblStatus.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Green
        Me.lblStatus.Location = New System.Drawing.Point(16, 256)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus.Size = New System.Drawing.Size(332, 16)
        Me.lblStatus.TabIndex = 11
        Me.lblStatus.Text = "Status text ..."
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnExit.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.btnExit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExit.Location = New System.Drawing.Point(232, 304)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExit.Size = New System.Drawing.Size(96, 32)
        Me.btnExit.TabIndex = 10
        Me.btnExit.Text = "Exit"
        '
        'btnChangeKeys
        '
        Me.btnChangeKeys.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnChangeKeys.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.btnChangeKeys.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChangeKeys.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnChangeKeys.Location = New System.Drawing.Point(40, 304)
        Me.btnChangeKeys.Name = "btnChangeKeys"
        Me.btnChangeKeys.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnChangeKeys.Size = New System.Drawing.Size(96, 32)
        Me.btnChangeKeys.TabIndex = 9
        Me.btnChangeKeys.Text = "Change Keys"
        '
        'prgEncrypt
        '
        Me.prgEncrypt.Location = New System.Drawing.Point(8, 272)
        Me.prgEncrypt.Name = "prgEncrypt"
        Me.prgEncrypt.Size = New System.Drawing.Size(368, 23)
        Me.prgEncrypt.TabIndex = 14
        Me.prgEncrypt.Visible = False
        '
        'lblWarning
        '
        Me.lblWarning.BackColor = System.Drawing.Color.Transparent
        Me.lblWarning.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblWarning.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(16, 16)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWarning.Size = New System.Drawing.Size(360, 232)
        Me.lblWarning.TabIndex = 8
        Me.lblWarning.Text = "Warning Info!"
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnContinue3
        '
        Me.btnContinue3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnContinue3.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.btnContinue3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinue3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnContinue3.Location = New System.Drawing.Point(136, 304)
        Me.btnContinue3.Name = "btnContinue3"
        Me.btnContinue3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnContinue3.Size = New System.Drawing.Size(96, 32)
        Me.btnContinue3.TabIndex = 16
        Me.btnContinue3.Text = "Continue"
        Me.btnContinue3.Visible = False
        '
        'btnContinue2
        '
        Me.btnContinue2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnContinue2.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.btnContinue2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinue2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnContinue2.Location = New System.Drawing.Point(136, 304)
        Me.btnContinue2.Name = "btnContinue2"
        Me.btnContinue2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnContinue2.Size = New System.Drawing.Size(96, 32)
        Me.btnContinue2.TabIndex = 15
        Me.btnContinue2.Text = "Continue"
        Me.btnContinue2.Visible = False
        '
        'grpMenu
        '
        Me.grpMenu.BackColor = System.Drawing.Color.Transparent
        Me.grpMenu.Controls.Add(Me.btnRestoreKEK)
        Me.grpMenu.Controls.Add(Me.btnBackupBU)
        Me.grpMenu.Controls.Add(Me.btnBackup1)
        Me.grpMenu.Controls.Add(Me.btnBackup2)
        Me.grpMenu.Controls.Add(Me.cboBUDrives)
        Me.grpMenu.Controls.Add(Me.btnRotateKeys)
        Me.grpMenu.Controls.Add(Me.lblBUStatus)
        Me.grpMenu.Controls.Add(Me.btnActiveBU)
        Me.grpMenu.Controls.Add(Me.btnQuit)
        Me.grpMenu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpMenu.Location = New System.Drawing.Point(68, 40)
        Me.grpMenu.Name = "grpMenu"
        Me.grpMenu.Size = New System.Drawing.Size(280, 216)
        Me.grpMenu.TabIndex = 11
        Me.grpMenu.TabStop = False
        Me.grpMenu.Visible = False
        '
        'btnRestoreKEK
        '
        Me.btnRestoreKEK.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnRestoreKEK.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.btnRestoreKEK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRestoreKEK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRestoreKEK.Location = New System.Drawing.Point(56, 136)
        Me.btnRestoreKEK.Name = "btnRestoreKEK"
        Me.btnRestoreKEK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRestoreKEK.Size = New System.Drawing.Size(176, 32)
        Me.btnRestoreKEK.TabIndex = 17
        Me.btnRestoreKEK.Text = "Restore Key to Key Store"
        '
        'btnBackupBU
        '
        Me.btnBackupBU.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnBackupBU.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.btnBackupBU.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackupBU.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBackupBU.Location = New System.Drawing.Point(96, 176)
        Me.btnBackupBU.Name = "btnBackupBU"
        Me.btnBackupBU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBackupBU.Size = New System.Drawing.Size(96, 32)
        Me.btnBackupBU.TabIndex = 16
        Me.btnBackupBU.Text = "Continue"
        Me.btnBackupBU.Visible = False
        '
        'btnBackup1
        '
        Me.btnBackup1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnBackup1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.btnBackup1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackup1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBackup1.Location = New System.Drawing.Point(56, 56)
        Me.btnBackup1.Name = "btnBackup1"
        Me.btnBackup1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBackup1.Size = New System.Drawing.Size(176, 32)
        Me.btnBackup1.TabIndex = 10
        Me.btnBackup1.Text = "Make Active Key"
        '
        'btnBackup2
        '
        Me.btnBackup2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnBackup2.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.btnBackup2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackup2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBackup2.Location = New System.Drawing.Point(56, 96)
        Me.btnBackup2.Name = "btnBackup2"
        Me.btnBackup2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBackup2.Size = New System.Drawing.Size(176, 32)
        Me.btnBackup2.TabIndex = 11
        Me.btnBackup2.Text = "Make Backup Key"
        '
        'cboBUDrives
        '
        Me.cboBUDrives.Location = New System.Drawing.Point(96, 128)
        Me.cboBUDrives.Name = "cboBUDrives"
        Me.cboBUDrives.Size = New System.Drawing.Size(96, 21)
        Me.cboBUDrives.TabIndex = 14
        Me.cboBUDrives.Visible = False
        '
        'btnRotateKeys
        '
        Me.btnRotateKeys.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnRotateKeys.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.btnRotateKeys.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRotateKeys.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRotateKeys.Location = New System.Drawing.Point(56, 16)
        Me.btnRotateKeys.Name = "btnRotateKeys"
        Me.btnRotateKeys.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRotateKeys.Size = New System.Drawing.Size(176, 32)
        Me.btnRotateKeys.TabIndex = 5
        Me.btnRotateKeys.Text = "Rotate Encryption Keys"
        '
        'lblBUStatus
        '
        Me.lblBUStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblBUStatus.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBUStatus.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBUStatus.ForeColor = System.Drawing.Color.Green
        Me.lblBUStatus.Location = New System.Drawing.Point(8, 64)
        Me.lblBUStatus.Name = "lblBUStatus"
        Me.lblBUStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBUStatus.Size = New System.Drawing.Size(264, 64)
        Me.lblBUStatus.TabIndex = 15
        Me.lblBUStatus.Text = "Status text ..."
        Me.lblBUStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblBUStatus.Visible = False
        '
        'btnActiveBU
        '
        Me.btnActiveBU.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnActiveBU.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.btnActiveBU.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActiveBU.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnActiveBU.Location = New System.Drawing.Point(96, 176)
        Me.btnActiveBU.Name = "btnActiveBU"
        Me.btnActiveBU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnActiveBU.Size = New System.Drawing.Size(96, 32)
        Me.btnActiveBU.TabIndex = 12
        Me.btnActiveBU.Text = "Continue"
        Me.btnActiveBU.Visible = False
        '
        'btnQuit
        '
        Me.btnQuit.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnQuit.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.btnQuit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnQuit.Location = New System.Drawing.Point(96, 176)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnQuit.Size = New System.Drawing.Size(96, 32)
        Me.btnQuit.TabIndex = 9
        Me.btnQuit.Text = "Exit"
        '
        'frmRotateKey
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(410, 368)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpMenu)
        Me.Controls.Add(Me.grpChangeKeys)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRotateKey"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BelroVan Encryption Key Utility"
        Me.grpChangeKeys.ResumeLayout(False)
        Me.grpMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpChangeKeys As System.Windows.Forms.GroupBox
    Public WithEvents lblWarning As System.Windows.Forms.Label
    Public WithEvents btnChangeKeys As System.Windows.Forms.Button
    Public WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents cboRemDrives As System.Windows.Forms.ComboBox
    Public WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents grpMenu As System.Windows.Forms.GroupBox
    Public WithEvents btnQuit As System.Windows.Forms.Button
    Public WithEvents btnBackup1 As System.Windows.Forms.Button
    Public WithEvents btnRotateKeys As System.Windows.Forms.Button
    Friend WithEvents prgEncrypt As System.Windows.Forms.ProgressBar
    Public WithEvents btnContinue2 As System.Windows.Forms.Button
    Public WithEvents btnContinue3 As System.Windows.Forms.Button
    Public WithEvents btnBackup2 As System.Windows.Forms.Button
    Public WithEvents btnActiveBU As System.Windows.Forms.Button
    Friend WithEvents cboBUDrives As System.Windows.Forms.ComboBox
    Public WithEvents lblBUStatus As System.Windows.Forms.Label
    Public WithEvents btnBackupBU As System.Windows.Forms.Button
    Public WithEvents btnRestoreKEK As System.Windows.Forms.Button
End Class
