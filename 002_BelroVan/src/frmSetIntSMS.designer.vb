<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetIntSMS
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
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtResubscribeText = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnShowFields = New System.Windows.Forms.Button
        Me.chkSendWelcomeText = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtWelcomeText = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtUnsubscribeText = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtGuestRequestText = New System.Windows.Forms.TextBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.chkSendRoomReadyText = New System.Windows.Forms.CheckBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtRoomReadyText = New System.Windows.Forms.TextBox
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtDefaultReplyText = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lstAccType = New System.Windows.Forms.CheckedListBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkGuestText = New System.Windows.Forms.CheckBox
        Me.txtToken = New System.Windows.Forms.TextBox
        Me.txtSID = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPhoneNumber = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtGuestRequestFilledText = New System.Windows.Forms.TextBox
        Me.chkSendCheckOutText = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtCheckOutText = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.GroupBox4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.GroupBox4.Controls.Add(Me.TabControl1)
        Me.GroupBox4.Controls.Add(Me.GroupBox1)
        Me.GroupBox4.Controls.Add(Me.GroupBox2)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GroupBox4.Location = New System.Drawing.Point(9, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(900, 632)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "SMS Communication"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(8, 169)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(886, 455)
        Me.TabControl1.TabIndex = 200
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.txtResubscribeText)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.btnShowFields)
        Me.TabPage1.Controls.Add(Me.chkSendWelcomeText)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtWelcomeText)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtUnsubscribeText)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(878, 426)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Welcome"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(752, 295)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(106, 23)
        Me.Label10.TabIndex = 136
        Me.Label10.Text = "0 / 0"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtResubscribeText
        '
        Me.txtResubscribeText.Location = New System.Drawing.Point(29, 321)
        Me.txtResubscribeText.Multiline = True
        Me.txtResubscribeText.Name = "txtResubscribeText"
        Me.txtResubscribeText.Size = New System.Drawing.Size(829, 88)
        Me.txtResubscribeText.TabIndex = 207
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(29, 295)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 23)
        Me.Label4.TabIndex = 206
        Me.Label4.Text = "Re-Subscribe Text"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnShowFields
        '
        Me.btnShowFields.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnShowFields.FlatAppearance.BorderSize = 0
        Me.btnShowFields.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShowFields.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShowFields.Location = New System.Drawing.Point(702, 6)
        Me.btnShowFields.Name = "btnShowFields"
        Me.btnShowFields.Size = New System.Drawing.Size(156, 27)
        Me.btnShowFields.TabIndex = 16
        Me.btnShowFields.Text = "Show Available Fields"
        '
        'chkSendWelcomeText
        '
        Me.chkSendWelcomeText.AutoSize = True
        Me.chkSendWelcomeText.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSendWelcomeText.Location = New System.Drawing.Point(12, 20)
        Me.chkSendWelcomeText.Name = "chkSendWelcomeText"
        Me.chkSendWelcomeText.Size = New System.Drawing.Size(148, 18)
        Me.chkSendWelcomeText.TabIndex = 201
        Me.chkSendWelcomeText.Text = "Send Welcome Text"
        Me.chkSendWelcomeText.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(752, 169)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(106, 23)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "0 / 0"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(29, 43)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(138, 23)
        Me.Label8.TabIndex = 202
        Me.Label8.Text = "Welcome Text"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(752, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 23)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "0 / 0"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtWelcomeText
        '
        Me.txtWelcomeText.Location = New System.Drawing.Point(29, 69)
        Me.txtWelcomeText.Multiline = True
        Me.txtWelcomeText.Name = "txtWelcomeText"
        Me.txtWelcomeText.Size = New System.Drawing.Size(829, 88)
        Me.txtWelcomeText.TabIndex = 203
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(29, 169)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 23)
        Me.Label7.TabIndex = 204
        Me.Label7.Text = "Unsubscribe Text"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUnsubscribeText
        '
        Me.txtUnsubscribeText.Location = New System.Drawing.Point(29, 195)
        Me.txtUnsubscribeText.Multiline = True
        Me.txtUnsubscribeText.Name = "txtUnsubscribeText"
        Me.txtUnsubscribeText.Size = New System.Drawing.Size(829, 88)
        Me.txtUnsubscribeText.TabIndex = 205
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.txtGuestRequestFilledText)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.txtGuestRequestText)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(878, 426)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Guest Text Request / Filled"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(26, 43)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(191, 23)
        Me.Label11.TabIndex = 210
        Me.Label11.Text = "Guest Text Request Text"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(752, 43)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(106, 23)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "0 / 0"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGuestRequestText
        '
        Me.txtGuestRequestText.Location = New System.Drawing.Point(29, 69)
        Me.txtGuestRequestText.Multiline = True
        Me.txtGuestRequestText.Name = "txtGuestRequestText"
        Me.txtGuestRequestText.Size = New System.Drawing.Size(829, 138)
        Me.txtGuestRequestText.TabIndex = 211
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.TabPage4.Controls.Add(Me.Label18)
        Me.TabPage4.Controls.Add(Me.chkSendCheckOutText)
        Me.TabPage4.Controls.Add(Me.Label17)
        Me.TabPage4.Controls.Add(Me.txtCheckOutText)
        Me.TabPage4.Controls.Add(Me.chkSendRoomReadyText)
        Me.TabPage4.Controls.Add(Me.Label15)
        Me.TabPage4.Controls.Add(Me.Label16)
        Me.TabPage4.Controls.Add(Me.txtRoomReadyText)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(878, 426)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Room Ready / Check Out"
        '
        'chkSendRoomReadyText
        '
        Me.chkSendRoomReadyText.AutoSize = True
        Me.chkSendRoomReadyText.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSendRoomReadyText.Location = New System.Drawing.Point(12, 20)
        Me.chkSendRoomReadyText.Name = "chkSendRoomReadyText"
        Me.chkSendRoomReadyText.Size = New System.Drawing.Size(170, 18)
        Me.chkSendRoomReadyText.TabIndex = 230
        Me.chkSendRoomReadyText.Text = "Send Room Ready Text"
        Me.chkSendRoomReadyText.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(26, 43)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(139, 23)
        Me.Label15.TabIndex = 230
        Me.Label15.Text = "Room Ready Text"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(752, 43)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(106, 23)
        Me.Label16.TabIndex = 17
        Me.Label16.Text = "0 / 0"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRoomReadyText
        '
        Me.txtRoomReadyText.Location = New System.Drawing.Point(29, 69)
        Me.txtRoomReadyText.Multiline = True
        Me.txtRoomReadyText.Name = "txtRoomReadyText"
        Me.txtRoomReadyText.Size = New System.Drawing.Size(829, 138)
        Me.txtRoomReadyText.TabIndex = 232
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.TabPage6.Controls.Add(Me.Label19)
        Me.TabPage6.Controls.Add(Me.Label20)
        Me.TabPage6.Controls.Add(Me.txtDefaultReplyText)
        Me.TabPage6.Location = New System.Drawing.Point(4, 25)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(878, 426)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Default Reply"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(26, 43)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(139, 23)
        Me.Label19.TabIndex = 250
        Me.Label19.Text = "Default Reply Text"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(752, 43)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(106, 23)
        Me.Label20.TabIndex = 20
        Me.Label20.Text = "0 / 0"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDefaultReplyText
        '
        Me.txtDefaultReplyText.Location = New System.Drawing.Point(29, 69)
        Me.txtDefaultReplyText.Multiline = True
        Me.txtDefaultReplyText.Name = "txtDefaultReplyText"
        Me.txtDefaultReplyText.Size = New System.Drawing.Size(829, 337)
        Me.txtDefaultReplyText.TabIndex = 251
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lstAccType)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(171, 139)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Format"
        '
        'lstAccType
        '
        Me.lstAccType.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstAccType.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.lstAccType.Location = New System.Drawing.Point(16, 24)
        Me.lstAccType.Name = "lstAccType"
        Me.lstAccType.Size = New System.Drawing.Size(134, 89)
        Me.lstAccType.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkGuestText)
        Me.GroupBox2.Controls.Add(Me.txtToken)
        Me.GroupBox2.Controls.Add(Me.txtSID)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtPhoneNumber)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GroupBox2.Location = New System.Drawing.Point(185, 24)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(705, 139)
        Me.GroupBox2.TabIndex = 100
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Communications"
        '
        'chkGuestText
        '
        Me.chkGuestText.AutoSize = True
        Me.chkGuestText.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGuestText.Location = New System.Drawing.Point(315, 100)
        Me.chkGuestText.Name = "chkGuestText"
        Me.chkGuestText.Size = New System.Drawing.Size(193, 18)
        Me.chkGuestText.TabIndex = 107
        Me.chkGuestText.Text = "Allow Guest Text Requests"
        Me.chkGuestText.UseVisualStyleBackColor = True
        '
        'txtToken
        '
        Me.txtToken.Location = New System.Drawing.Point(19, 45)
        Me.txtToken.Name = "txtToken"
        Me.txtToken.Size = New System.Drawing.Size(280, 23)
        Me.txtToken.TabIndex = 104
        '
        'txtSID
        '
        Me.txtSID.Location = New System.Drawing.Point(315, 45)
        Me.txtSID.Name = "txtSID"
        Me.txtSID.Size = New System.Drawing.Size(370, 23)
        Me.txtSID.TabIndex = 102
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(16, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(211, 23)
        Me.Label6.TabIndex = 103
        Me.Label6.Text = "Authorization Token"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(312, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(211, 23)
        Me.Label5.TabIndex = 101
        Me.Label5.Text = "Account SID"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPhoneNumber
        '
        Me.txtPhoneNumber.Location = New System.Drawing.Point(19, 97)
        Me.txtPhoneNumber.Name = "txtPhoneNumber"
        Me.txtPhoneNumber.Size = New System.Drawing.Size(280, 23)
        Me.txtPhoneNumber.TabIndex = 106
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(19, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(211, 23)
        Me.Label2.TabIndex = 105
        Me.Label2.Text = "From Phone Number"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(26, 245)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(364, 23)
        Me.Label13.TabIndex = 222
        Me.Label13.Text = "Guest Text Request Filled Text"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGuestRequestFilledText
        '
        Me.txtGuestRequestFilledText.Location = New System.Drawing.Point(29, 271)
        Me.txtGuestRequestFilledText.Multiline = True
        Me.txtGuestRequestFilledText.Name = "txtGuestRequestFilledText"
        Me.txtGuestRequestFilledText.Size = New System.Drawing.Size(829, 138)
        Me.txtGuestRequestFilledText.TabIndex = 223
        '
        'chkSendCheckOutText
        '
        Me.chkSendCheckOutText.AutoSize = True
        Me.chkSendCheckOutText.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSendCheckOutText.Location = New System.Drawing.Point(12, 222)
        Me.chkSendCheckOutText.Name = "chkSendCheckOutText"
        Me.chkSendCheckOutText.Size = New System.Drawing.Size(157, 18)
        Me.chkSendCheckOutText.TabIndex = 243
        Me.chkSendCheckOutText.Text = "Send Check Out Text"
        Me.chkSendCheckOutText.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(26, 245)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(139, 23)
        Me.Label17.TabIndex = 244
        Me.Label17.Text = "Check Out Text"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCheckOutText
        '
        Me.txtCheckOutText.Location = New System.Drawing.Point(29, 271)
        Me.txtCheckOutText.Multiline = True
        Me.txtCheckOutText.Name = "txtCheckOutText"
        Me.txtCheckOutText.Size = New System.Drawing.Size(829, 138)
        Me.txtCheckOutText.TabIndex = 245
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(752, 245)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(106, 23)
        Me.Label18.TabIndex = 246
        Me.Label18.Text = "0 / 0"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(752, 245)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(106, 23)
        Me.Label14.TabIndex = 224
        Me.Label14.Text = "0 / 0"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmSetIntSMS
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.Controls.Add(Me.GroupBox4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmSetIntSMS"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmSetIntSMS"
        Me.GroupBox4.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtToken As System.Windows.Forms.TextBox
    Friend WithEvents txtSID As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPhoneNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnShowFields As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkSendWelcomeText As System.Windows.Forms.CheckBox
    Friend WithEvents txtUnsubscribeText As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtWelcomeText As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lstAccType As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkGuestText As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtResubscribeText As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtGuestRequestText As System.Windows.Forms.TextBox
    Friend WithEvents chkSendRoomReadyText As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtRoomReadyText As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtDefaultReplyText As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtGuestRequestFilledText As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents chkSendCheckOutText As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtCheckOutText As System.Windows.Forms.TextBox
End Class
