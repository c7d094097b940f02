<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetIntCD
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetIntCD))
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblUtilStatus = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.btnCal2 = New System.Windows.Forms.Button()
        Me.btnCal1 = New System.Windows.Forms.Button()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pbProcess = New System.Windows.Forms.PictureBox()
        Me.lblProcessStatus = New System.Windows.Forms.Label()
        Me.prgSyncProcess = New System.Windows.Forms.ProgressBar()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkLoyaltySignup = New System.Windows.Forms.CheckBox()
        Me.btnVerifyApplication = New System.Windows.Forms.Button()
        Me.btnCreateAppID = New System.Windows.Forms.Button()
        Me.txtSSOURL = New System.Windows.Forms.TextBox()
        Me.pbUpdate = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pbSave = New System.Windows.Forms.PictureBox()
        Me.txtPropertyID = New System.Windows.Forms.TextBox()
        Me.txtSubscriptionID = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtURL = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbProcess, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.pbUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.GroupBox4.Controls.Add(Me.lblUtilStatus)
        Me.GroupBox4.Controls.Add(Me.GroupBox1)
        Me.GroupBox4.Controls.Add(Me.GroupBox2)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(899, 620)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Cendyn"
        '
        'lblUtilStatus
        '
        Me.lblUtilStatus.Location = New System.Drawing.Point(22, 574)
        Me.lblUtilStatus.Name = "lblUtilStatus"
        Me.lblUtilStatus.Size = New System.Drawing.Size(849, 22)
        Me.lblUtilStatus.TabIndex = 210
        Me.lblUtilStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtEndDate)
        Me.GroupBox1.Controls.Add(Me.txtStartDate)
        Me.GroupBox1.Controls.Add(Me.btnCal2)
        Me.GroupBox1.Controls.Add(Me.btnCal1)
        Me.GroupBox1.Controls.Add(Me.Cal1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.pbProcess)
        Me.GroupBox1.Controls.Add(Me.lblProcessStatus)
        Me.GroupBox1.Controls.Add(Me.prgSyncProcess)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 288)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(886, 264)
        Me.GroupBox1.TabIndex = 200
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Syncronization Process"
        '
        'txtEndDate
        '
        Me.txtEndDate.Location = New System.Drawing.Point(155, 62)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(96, 23)
        Me.txtEndDate.TabIndex = 205
        '
        'txtStartDate
        '
        Me.txtStartDate.Location = New System.Drawing.Point(155, 37)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(96, 23)
        Me.txtStartDate.TabIndex = 202
        '
        'btnCal2
        '
        Me.btnCal2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal2.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal2.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.btnCal2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCal2.Location = New System.Drawing.Point(248, 62)
        Me.btnCal2.Name = "btnCal2"
        Me.btnCal2.Size = New System.Drawing.Size(29, 22)
        Me.btnCal2.TabIndex = 206
        Me.btnCal2.TabStop = False
        Me.btnCal2.Text = "..."
        '
        'btnCal1
        '
        Me.btnCal1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal1.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal1.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.btnCal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCal1.Location = New System.Drawing.Point(248, 38)
        Me.btnCal1.Name = "btnCal1"
        Me.btnCal1.Size = New System.Drawing.Size(29, 22)
        Me.btnCal1.TabIndex = 203
        Me.btnCal1.TabStop = False
        Me.btnCal1.Text = "..."
        '
        'Cal1
        '
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(518, 16)
        Me.Cal1.MaxSelectionCount = 1
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 207
        Me.Cal1.Visible = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(19, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 20)
        Me.Label3.TabIndex = 204
        Me.Label3.Text = "TO"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(19, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 20)
        Me.Label4.TabIndex = 201
        Me.Label4.Text = "FROM"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbProcess
        '
        Me.pbProcess.BackColor = System.Drawing.Color.Transparent
        Me.pbProcess.Image = CType(resources.GetObject("pbProcess.Image"), System.Drawing.Image)
        Me.pbProcess.Location = New System.Drawing.Point(155, 108)
        Me.pbProcess.Name = "pbProcess"
        Me.pbProcess.Size = New System.Drawing.Size(92, 44)
        Me.pbProcess.TabIndex = 163
        Me.pbProcess.TabStop = False
        '
        'lblProcessStatus
        '
        Me.lblProcessStatus.Location = New System.Drawing.Point(16, 171)
        Me.lblProcessStatus.Name = "lblProcessStatus"
        Me.lblProcessStatus.Size = New System.Drawing.Size(849, 16)
        Me.lblProcessStatus.TabIndex = 208
        Me.lblProcessStatus.Text = "Processing ..."
        Me.lblProcessStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'prgSyncProcess
        '
        Me.prgSyncProcess.Location = New System.Drawing.Point(19, 190)
        Me.prgSyncProcess.Name = "prgSyncProcess"
        Me.prgSyncProcess.Size = New System.Drawing.Size(849, 30)
        Me.prgSyncProcess.TabIndex = 209
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkLoyaltySignup)
        Me.GroupBox2.Controls.Add(Me.btnVerifyApplication)
        Me.GroupBox2.Controls.Add(Me.btnCreateAppID)
        Me.GroupBox2.Controls.Add(Me.txtSSOURL)
        Me.GroupBox2.Controls.Add(Me.pbUpdate)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.pbSave)
        Me.GroupBox2.Controls.Add(Me.txtPropertyID)
        Me.GroupBox2.Controls.Add(Me.txtSubscriptionID)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtURL)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 31)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(886, 268)
        Me.GroupBox2.TabIndex = 100
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Configuration"
        '
        'chkLoyaltySignup
        '
        Me.chkLoyaltySignup.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLoyaltySignup.Location = New System.Drawing.Point(16, 165)
        Me.chkLoyaltySignup.Name = "chkLoyaltySignup"
        Me.chkLoyaltySignup.Size = New System.Drawing.Size(175, 23)
        Me.chkLoyaltySignup.TabIndex = 165
        Me.chkLoyaltySignup.Text = "Loyalty Signup"
        Me.chkLoyaltySignup.UseVisualStyleBackColor = True
        '
        'btnVerifyApplication
        '
        Me.btnVerifyApplication.Location = New System.Drawing.Point(503, 207)
        Me.btnVerifyApplication.Name = "btnVerifyApplication"
        Me.btnVerifyApplication.Size = New System.Drawing.Size(179, 37)
        Me.btnVerifyApplication.TabIndex = 164
        Me.btnVerifyApplication.Text = "Verify Application"
        Me.btnVerifyApplication.UseVisualStyleBackColor = True
        Me.btnVerifyApplication.Visible = False
        '
        'btnCreateAppID
        '
        Me.btnCreateAppID.Location = New System.Drawing.Point(286, 207)
        Me.btnCreateAppID.Name = "btnCreateAppID"
        Me.btnCreateAppID.Size = New System.Drawing.Size(179, 37)
        Me.btnCreateAppID.TabIndex = 163
        Me.btnCreateAppID.Text = "Register Application"
        Me.btnCreateAppID.UseVisualStyleBackColor = True
        Me.btnCreateAppID.Visible = False
        '
        'txtSSOURL
        '
        Me.txtSSOURL.Location = New System.Drawing.Point(176, 136)
        Me.txtSSOURL.MaxLength = 255
        Me.txtSSOURL.Name = "txtSSOURL"
        Me.txtSSOURL.Size = New System.Drawing.Size(692, 23)
        Me.txtSSOURL.TabIndex = 108
        '
        'pbUpdate
        '
        Me.pbUpdate.BackColor = System.Drawing.Color.Transparent
        Me.pbUpdate.Image = CType(resources.GetObject("pbUpdate.Image"), System.Drawing.Image)
        Me.pbUpdate.Location = New System.Drawing.Point(776, 207)
        Me.pbUpdate.Name = "pbUpdate"
        Me.pbUpdate.Size = New System.Drawing.Size(92, 44)
        Me.pbUpdate.TabIndex = 162
        Me.pbUpdate.TabStop = False
        Me.pbUpdate.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 136)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 16)
        Me.Label1.TabIndex = 107
        Me.Label1.Text = "SSO URL"
        '
        'pbSave
        '
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.Location = New System.Drawing.Point(176, 207)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(75, 30)
        Me.pbSave.TabIndex = 44
        Me.pbSave.TabStop = False
        '
        'txtPropertyID
        '
        Me.txtPropertyID.Location = New System.Drawing.Point(176, 103)
        Me.txtPropertyID.MaxLength = 255
        Me.txtPropertyID.Name = "txtPropertyID"
        Me.txtPropertyID.Size = New System.Drawing.Size(692, 23)
        Me.txtPropertyID.TabIndex = 106
        '
        'txtSubscriptionID
        '
        Me.txtSubscriptionID.Location = New System.Drawing.Point(176, 71)
        Me.txtSubscriptionID.MaxLength = 255
        Me.txtSubscriptionID.Name = "txtSubscriptionID"
        Me.txtSubscriptionID.Size = New System.Drawing.Size(692, 23)
        Me.txtSubscriptionID.TabIndex = 104
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 103)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(91, 16)
        Me.Label6.TabIndex = 105
        Me.Label6.Text = "Property ID"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 71)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(118, 16)
        Me.Label5.TabIndex = 103
        Me.Label5.Text = "Subscription ID"
        '
        'txtURL
        '
        Me.txtURL.Location = New System.Drawing.Point(176, 39)
        Me.txtURL.MaxLength = 255
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(692, 23)
        Me.txtURL.TabIndex = 102
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 16)
        Me.Label2.TabIndex = 101
        Me.Label2.Text = "URL"
        '
        'frmSetIntCD
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.Controls.Add(Me.GroupBox4)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetIntCD"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSetIntCD"
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbProcess, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.pbUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtEndDate As System.Windows.Forms.TextBox
    Friend WithEvents txtStartDate As System.Windows.Forms.TextBox
    Friend WithEvents btnCal2 As System.Windows.Forms.Button
    Friend WithEvents btnCal1 As System.Windows.Forms.Button
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pbProcess As System.Windows.Forms.PictureBox
    Friend WithEvents lblProcessStatus As System.Windows.Forms.Label
    Friend WithEvents prgSyncProcess As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSSOURL As System.Windows.Forms.TextBox
    Friend WithEvents pbUpdate As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents pbSave As PictureBox
    Friend WithEvents txtPropertyID As TextBox
    Friend WithEvents txtSubscriptionID As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtURL As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents btnCreateAppID As Button
    Friend WithEvents lblUtilStatus As Label
    Friend WithEvents btnVerifyApplication As Button
    Friend WithEvents chkLoyaltySignup As CheckBox
End Class
