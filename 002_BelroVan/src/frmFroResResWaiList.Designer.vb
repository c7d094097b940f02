<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroResResWaiList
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

    Friend WithEvents lblLName As System.Windows.Forms.Label
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents lblFName As System.Windows.Forms.Label
    Friend WithEvents txtFName As System.Windows.Forms.TextBox
    Friend WithEvents lblArrival As System.Windows.Forms.Label
    Friend WithEvents txtArrival As System.Windows.Forms.TextBox
    Friend WithEvents lblDeparture As System.Windows.Forms.Label
    Friend WithEvents txtDeparture As System.Windows.Forms.TextBox
    Friend WithEvents lblRoomType As System.Windows.Forms.Label
    Friend WithEvents cboRoomType As System.Windows.Forms.ComboBox
    Friend WithEvents lblRooms As System.Windows.Forms.Label
    Friend WithEvents nudRooms As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAdults As System.Windows.Forms.Label
    Friend WithEvents nudAdults As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblKids As System.Windows.Forms.Label
    Friend WithEvents nudKids As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAreaCode As System.Windows.Forms.Label
    Friend WithEvents txtAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents txtTelephone As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblLName = New System.Windows.Forms.Label()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.lblFName = New System.Windows.Forms.Label()
        Me.txtFName = New System.Windows.Forms.TextBox()
        Me.lblArrival = New System.Windows.Forms.Label()
        Me.txtArrival = New System.Windows.Forms.TextBox()
        Me.lblDeparture = New System.Windows.Forms.Label()
        Me.txtDeparture = New System.Windows.Forms.TextBox()
        Me.lblRoomType = New System.Windows.Forms.Label()
        Me.cboRoomType = New System.Windows.Forms.ComboBox()
        Me.lblRooms = New System.Windows.Forms.Label()
        Me.nudRooms = New System.Windows.Forms.NumericUpDown()
        Me.lblAdults = New System.Windows.Forms.Label()
        Me.nudAdults = New System.Windows.Forms.NumericUpDown()
        Me.lblKids = New System.Windows.Forms.Label()
        Me.nudKids = New System.Windows.Forms.NumericUpDown()
        Me.lblAreaCode = New System.Windows.Forms.Label()
        Me.txtAreaCode = New System.Windows.Forms.TextBox()
        Me.txtTelephone = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblLName
        '
        Me.lblLName.Location = New System.Drawing.Point(10, 13)
        Me.lblLName.Name = "lblLName"
        Me.lblLName.Size = New System.Drawing.Size(140, 20)
        Me.lblLName.Text = "LAST NAME"
        '
        'txtLName
        '
        Me.txtLName.Location = New System.Drawing.Point(155, 10)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(200, 21)
        Me.txtLName.TabIndex = 0
        Me.txtLName.MaxLength = 30
        '
        'lblFName
        '
        Me.lblFName.Location = New System.Drawing.Point(10, 43)
        Me.lblFName.Name = "lblFName"
        Me.lblFName.Size = New System.Drawing.Size(140, 20)
        Me.lblFName.Text = "FIRST NAME"
        '
        'txtFName
        '
        Me.txtFName.Location = New System.Drawing.Point(155, 40)
        Me.txtFName.Name = "txtFName"
        Me.txtFName.Size = New System.Drawing.Size(200, 21)
        Me.txtFName.TabIndex = 1
        Me.txtFName.MaxLength = 30
        '
        'lblArrival
        '
        Me.lblArrival.Location = New System.Drawing.Point(10, 73)
        Me.lblArrival.Name = "lblArrival"
        Me.lblArrival.Size = New System.Drawing.Size(140, 20)
        Me.lblArrival.Text = "ARRIVAL"
        '
        'txtArrival
        '
        Me.txtArrival.Location = New System.Drawing.Point(155, 70)
        Me.txtArrival.Name = "txtArrival"
        Me.txtArrival.Size = New System.Drawing.Size(100, 21)
        Me.txtArrival.TabIndex = 2
        '
        'lblDeparture
        '
        Me.lblDeparture.Location = New System.Drawing.Point(10, 103)
        Me.lblDeparture.Name = "lblDeparture"
        Me.lblDeparture.Size = New System.Drawing.Size(140, 20)
        Me.lblDeparture.Text = "DEPARTURE"
        '
        'txtDeparture
        '
        Me.txtDeparture.Location = New System.Drawing.Point(155, 100)
        Me.txtDeparture.Name = "txtDeparture"
        Me.txtDeparture.Size = New System.Drawing.Size(100, 21)
        Me.txtDeparture.TabIndex = 3
        '
        'lblRoomType
        '
        Me.lblRoomType.Location = New System.Drawing.Point(10, 133)
        Me.lblRoomType.Name = "lblRoomType"
        Me.lblRoomType.Size = New System.Drawing.Size(140, 20)
        Me.lblRoomType.Text = "ROOM TYPE"
        '
        'cboRoomType
        '
        Me.cboRoomType.Location = New System.Drawing.Point(155, 130)
        Me.cboRoomType.Name = "cboRoomType"
        Me.cboRoomType.Size = New System.Drawing.Size(200, 21)
        Me.cboRoomType.TabIndex = 4
        Me.cboRoomType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblRooms
        '
        Me.lblRooms.Location = New System.Drawing.Point(10, 163)
        Me.lblRooms.Name = "lblRooms"
        Me.lblRooms.Size = New System.Drawing.Size(140, 20)
        Me.lblRooms.Text = "ROOMS"
        '
        'nudRooms
        '
        Me.nudRooms.Location = New System.Drawing.Point(155, 160)
        Me.nudRooms.Name = "nudRooms"
        Me.nudRooms.Size = New System.Drawing.Size(60, 21)
        Me.nudRooms.TabIndex = 5
        Me.nudRooms.Minimum = 1
        Me.nudRooms.Maximum = 99
        Me.nudRooms.Value = 1
        '
        'lblAdults
        '
        Me.lblAdults.Location = New System.Drawing.Point(10, 193)
        Me.lblAdults.Name = "lblAdults"
        Me.lblAdults.Size = New System.Drawing.Size(140, 20)
        Me.lblAdults.Text = "ADULTS"
        '
        'nudAdults
        '
        Me.nudAdults.Location = New System.Drawing.Point(155, 190)
        Me.nudAdults.Name = "nudAdults"
        Me.nudAdults.Size = New System.Drawing.Size(60, 21)
        Me.nudAdults.TabIndex = 6
        Me.nudAdults.Minimum = 1
        Me.nudAdults.Maximum = 20
        Me.nudAdults.Value = 1
        '
        'lblKids
        '
        Me.lblKids.Location = New System.Drawing.Point(10, 223)
        Me.lblKids.Name = "lblKids"
        Me.lblKids.Size = New System.Drawing.Size(140, 20)
        Me.lblKids.Text = "CHILDREN"
        '
        'nudKids
        '
        Me.nudKids.Location = New System.Drawing.Point(155, 220)
        Me.nudKids.Name = "nudKids"
        Me.nudKids.Size = New System.Drawing.Size(60, 21)
        Me.nudKids.TabIndex = 7
        Me.nudKids.Maximum = 20
        '
        'lblAreaCode
        '
        Me.lblAreaCode.Location = New System.Drawing.Point(10, 253)
        Me.lblAreaCode.Name = "lblAreaCode"
        Me.lblAreaCode.Size = New System.Drawing.Size(140, 20)
        Me.lblAreaCode.Text = "AREA / PHONE"
        '
        'txtAreaCode
        '
        Me.txtAreaCode.Location = New System.Drawing.Point(155, 250)
        Me.txtAreaCode.Name = "txtAreaCode"
        Me.txtAreaCode.Size = New System.Drawing.Size(50, 21)
        Me.txtAreaCode.TabIndex = 8
        Me.txtAreaCode.MaxLength = 5
        '
        'txtTelephone
        '
        Me.txtTelephone.Location = New System.Drawing.Point(155, 280)
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(140, 21)
        Me.txtTelephone.TabIndex = 9
        Me.txtTelephone.MaxLength = 20
        '
        'lblEmail
        '
        Me.lblEmail.Location = New System.Drawing.Point(10, 313)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(140, 20)
        Me.lblEmail.Text = "E-MAIL"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(155, 310)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(200, 21)
        Me.txtEmail.TabIndex = 10
        Me.txtEmail.MaxLength = 60
        '
        'lblComment
        '
        Me.lblComment.Location = New System.Drawing.Point(10, 343)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(140, 20)
        Me.lblComment.Text = "COMMENT"
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(155, 340)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(200, 21)
        Me.txtComment.TabIndex = 11
        Me.txtComment.MaxLength = 100
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(155, 376)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(90, 26)
        Me.cmdOK.TabIndex = 12
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(251, 376)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 26)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "CANCEL"
        '
        'frmFroResResWaiList
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(380, 414)
        Me.Controls.Add(Me.lblLName)
        Me.Controls.Add(Me.txtLName)
        Me.Controls.Add(Me.lblFName)
        Me.Controls.Add(Me.txtFName)
        Me.Controls.Add(Me.lblArrival)
        Me.Controls.Add(Me.txtArrival)
        Me.Controls.Add(Me.lblDeparture)
        Me.Controls.Add(Me.txtDeparture)
        Me.Controls.Add(Me.lblRoomType)
        Me.Controls.Add(Me.cboRoomType)
        Me.Controls.Add(Me.lblRooms)
        Me.Controls.Add(Me.nudRooms)
        Me.Controls.Add(Me.lblAdults)
        Me.Controls.Add(Me.nudAdults)
        Me.Controls.Add(Me.lblKids)
        Me.Controls.Add(Me.nudKids)
        Me.Controls.Add(Me.lblAreaCode)
        Me.Controls.Add(Me.txtAreaCode)
        Me.Controls.Add(Me.txtTelephone)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.lblComment)
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroResResWaiList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmFroResResWaiList"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
