<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetIntAccIC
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetIntAccIC))
        Me.groupInternetCharges = New System.Windows.Forms.GroupBox()
        Me.pbSave = New System.Windows.Forms.PictureBox()
        Me.groupPostingCodesConfiguration = New System.Windows.Forms.GroupBox()
        Me.chkAllowCash = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboGstChrgs = New System.Windows.Forms.ComboBox()
        Me.groupCommunicationSettings = New System.Windows.Forms.GroupBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.groupFormat = New System.Windows.Forms.GroupBox()
        Me.providerCheckedListBox = New System.Windows.Forms.CheckedListBox()
        Me.groupInternetCharges.SuspendLayout()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupPostingCodesConfiguration.SuspendLayout()
        Me.groupCommunicationSettings.SuspendLayout()
        Me.groupFormat.SuspendLayout()
        Me.SuspendLayout()
        '
        'groupInternetCharges
        '
        Me.groupInternetCharges.Controls.Add(Me.pbSave)
        Me.groupInternetCharges.Controls.Add(Me.groupPostingCodesConfiguration)
        Me.groupInternetCharges.Controls.Add(Me.groupCommunicationSettings)
        Me.groupInternetCharges.Controls.Add(Me.groupFormat)
        Me.groupInternetCharges.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.groupInternetCharges.Location = New System.Drawing.Point(0, 0)
        Me.groupInternetCharges.Name = "groupInternetCharges"
        Me.groupInternetCharges.Size = New System.Drawing.Size(915, 620)
        Me.groupInternetCharges.TabIndex = 0
        Me.groupInternetCharges.TabStop = False
        Me.groupInternetCharges.Text = "Internet  Charges"
        '
        'pbSave
        '
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.Location = New System.Drawing.Point(735, 427)
        Me.pbSave.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(75, 30)
        Me.pbSave.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbSave.TabIndex = 130
        Me.pbSave.TabStop = False
        '
        'groupPostingCodesConfiguration
        '
        Me.groupPostingCodesConfiguration.Controls.Add(Me.chkAllowCash)
        Me.groupPostingCodesConfiguration.Controls.Add(Me.Label5)
        Me.groupPostingCodesConfiguration.Controls.Add(Me.cboGstChrgs)
        Me.groupPostingCodesConfiguration.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupPostingCodesConfiguration.Location = New System.Drawing.Point(302, 239)
        Me.groupPostingCodesConfiguration.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.groupPostingCodesConfiguration.Name = "groupPostingCodesConfiguration"
        Me.groupPostingCodesConfiguration.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.groupPostingCodesConfiguration.Size = New System.Drawing.Size(511, 169)
        Me.groupPostingCodesConfiguration.TabIndex = 129
        Me.groupPostingCodesConfiguration.TabStop = False
        Me.groupPostingCodesConfiguration.Text = "Posting Type"
        '
        'chkAllowCash
        '
        Me.chkAllowCash.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAllowCash.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllowCash.Location = New System.Drawing.Point(35, 38)
        Me.chkAllowCash.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkAllowCash.Name = "chkAllowCash"
        Me.chkAllowCash.Size = New System.Drawing.Size(441, 26)
        Me.chkAllowCash.TabIndex = 8
        Me.chkAllowCash.Text = "Allow cash customers to charge"
        Me.chkAllowCash.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAllowCash.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label5.Location = New System.Drawing.Point(35, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(189, 22)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Guest Charges:"
        '
        'cboGstChrgs
        '
        Me.cboGstChrgs.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGstChrgs.Location = New System.Drawing.Point(272, 81)
        Me.cboGstChrgs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cboGstChrgs.Name = "cboGstChrgs"
        Me.cboGstChrgs.Size = New System.Drawing.Size(205, 30)
        Me.cboGstChrgs.TabIndex = 10
        '
        'groupCommunicationSettings
        '
        Me.groupCommunicationSettings.Controls.Add(Me.txtPassword)
        Me.groupCommunicationSettings.Controls.Add(Me.Label4)
        Me.groupCommunicationSettings.Controls.Add(Me.txtUsername)
        Me.groupCommunicationSettings.Controls.Add(Me.Label7)
        Me.groupCommunicationSettings.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.groupCommunicationSettings.Location = New System.Drawing.Point(302, 50)
        Me.groupCommunicationSettings.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.groupCommunicationSettings.Name = "groupCommunicationSettings"
        Me.groupCommunicationSettings.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.groupCommunicationSettings.Size = New System.Drawing.Size(511, 118)
        Me.groupCommunicationSettings.TabIndex = 128
        Me.groupCommunicationSettings.TabStop = False
        Me.groupCommunicationSettings.Text = "Communication Settings"
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(260, 64)
        Me.txtPassword.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(205, 29)
        Me.txtPassword.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(22, 70)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(189, 22)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Password:"
        '
        'txtUsername
        '
        Me.txtUsername.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUsername.Location = New System.Drawing.Point(260, 29)
        Me.txtUsername.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(205, 29)
        Me.txtUsername.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(22, 35)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(189, 22)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Username:"
        '
        'groupFormat
        '
        Me.groupFormat.Controls.Add(Me.providerCheckedListBox)
        Me.groupFormat.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.groupFormat.Location = New System.Drawing.Point(6, 50)
        Me.groupFormat.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.groupFormat.Name = "groupFormat"
        Me.groupFormat.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.groupFormat.Size = New System.Drawing.Size(282, 169)
        Me.groupFormat.TabIndex = 127
        Me.groupFormat.TabStop = False
        Me.groupFormat.Text = "Format"
        '
        'providerCheckedListBox
        '
        Me.providerCheckedListBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.providerCheckedListBox.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.providerCheckedListBox.Location = New System.Drawing.Point(13, 41)
        Me.providerCheckedListBox.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.providerCheckedListBox.Name = "providerCheckedListBox"
        Me.providerCheckedListBox.Size = New System.Drawing.Size(248, 76)
        Me.providerCheckedListBox.TabIndex = 12
        '
        'frmSetIntAccIC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(13.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.Controls.Add(Me.groupInternetCharges)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmSetIntAccIC"
        Me.Text = "frmSetIntAccIC"
        Me.groupInternetCharges.ResumeLayout(False)
        Me.groupInternetCharges.PerformLayout()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupPostingCodesConfiguration.ResumeLayout(False)
        Me.groupCommunicationSettings.ResumeLayout(False)
        Me.groupCommunicationSettings.PerformLayout()
        Me.groupFormat.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents groupInternetCharges As GroupBox
    Friend WithEvents groupCommunicationSettings As GroupBox
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtUsername As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents groupFormat As GroupBox
    Friend WithEvents providerCheckedListBox As CheckedListBox
    Friend WithEvents groupPostingCodesConfiguration As GroupBox
    Friend WithEvents chkAllowCash As CheckBox
    Friend WithEvents Label5 As Label
    Friend WithEvents cboGstChrgs As ComboBox
    Friend WithEvents pbSave As PictureBox
End Class
