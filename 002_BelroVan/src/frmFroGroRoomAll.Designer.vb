<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroGroRoomAll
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

    Friend WithEvents lblArrival As System.Windows.Forms.Label
    Friend WithEvents txtArrival As System.Windows.Forms.TextBox
    Friend WithEvents lblDeparture As System.Windows.Forms.Label
    Friend WithEvents txtDeparture As System.Windows.Forms.TextBox
    Friend WithEvents lblDateMax As System.Windows.Forms.Label
    Friend WithEvents txtDateMax As System.Windows.Forms.TextBox
    Friend WithEvents lblRoomType As System.Windows.Forms.Label
    Friend WithEvents cmbRoomType As System.Windows.Forms.ComboBox
    Friend WithEvents lblNumRooms As System.Windows.Forms.Label
    Friend WithEvents txtNumRooms As System.Windows.Forms.TextBox
    Friend WithEvents lblRateWkDay As System.Windows.Forms.Label
    Friend WithEvents txtRateWkDay As System.Windows.Forms.TextBox
    Friend WithEvents lblRateWkEnd As System.Windows.Forms.Label
    Friend WithEvents txtRateWkEnd As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblArrival = New System.Windows.Forms.Label()
        Me.txtArrival = New System.Windows.Forms.TextBox()
        Me.lblDeparture = New System.Windows.Forms.Label()
        Me.txtDeparture = New System.Windows.Forms.TextBox()
        Me.lblDateMax = New System.Windows.Forms.Label()
        Me.txtDateMax = New System.Windows.Forms.TextBox()
        Me.lblRoomType = New System.Windows.Forms.Label()
        Me.cmbRoomType = New System.Windows.Forms.ComboBox()
        Me.lblNumRooms = New System.Windows.Forms.Label()
        Me.txtNumRooms = New System.Windows.Forms.TextBox()
        Me.lblRateWkDay = New System.Windows.Forms.Label()
        Me.txtRateWkDay = New System.Windows.Forms.TextBox()
        Me.lblRateWkEnd = New System.Windows.Forms.Label()
        Me.txtRateWkEnd = New System.Windows.Forms.TextBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblArrival
        '
        Me.lblArrival.Location = New System.Drawing.Point(10, 13)
        Me.lblArrival.Name = "lblArrival"
        Me.lblArrival.Size = New System.Drawing.Size(140, 20)
        Me.lblArrival.Text = "ARRIVAL"
        '
        'txtArrival
        '
        Me.txtArrival.Location = New System.Drawing.Point(155, 10)
        Me.txtArrival.Name = "txtArrival"
        Me.txtArrival.Size = New System.Drawing.Size(100, 21)
        Me.txtArrival.TabIndex = 0
        '
        'lblDeparture
        '
        Me.lblDeparture.Location = New System.Drawing.Point(10, 43)
        Me.lblDeparture.Name = "lblDeparture"
        Me.lblDeparture.Size = New System.Drawing.Size(140, 20)
        Me.lblDeparture.Text = "DEPARTURE"
        '
        'txtDeparture
        '
        Me.txtDeparture.Location = New System.Drawing.Point(155, 40)
        Me.txtDeparture.Name = "txtDeparture"
        Me.txtDeparture.Size = New System.Drawing.Size(100, 21)
        Me.txtDeparture.TabIndex = 1
        '
        'lblDateMax
        '
        Me.lblDateMax.Location = New System.Drawing.Point(10, 73)
        Me.lblDateMax.Name = "lblDateMax"
        Me.lblDateMax.Size = New System.Drawing.Size(140, 20)
        Me.lblDateMax.Text = "MAX. DATE"
        '
        'txtDateMax
        '
        Me.txtDateMax.Location = New System.Drawing.Point(155, 70)
        Me.txtDateMax.Name = "txtDateMax"
        Me.txtDateMax.Size = New System.Drawing.Size(100, 21)
        Me.txtDateMax.TabIndex = 2
        '
        'lblRoomType
        '
        Me.lblRoomType.Location = New System.Drawing.Point(10, 103)
        Me.lblRoomType.Name = "lblRoomType"
        Me.lblRoomType.Size = New System.Drawing.Size(140, 20)
        Me.lblRoomType.Text = "ROOM TYPE"
        '
        'cmbRoomType
        '
        Me.cmbRoomType.Location = New System.Drawing.Point(155, 100)
        Me.cmbRoomType.Name = "cmbRoomType"
        Me.cmbRoomType.Size = New System.Drawing.Size(200, 21)
        Me.cmbRoomType.TabIndex = 3
        Me.cmbRoomType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblNumRooms
        '
        Me.lblNumRooms.Location = New System.Drawing.Point(10, 133)
        Me.lblNumRooms.Name = "lblNumRooms"
        Me.lblNumRooms.Size = New System.Drawing.Size(140, 20)
        Me.lblNumRooms.Text = "ROOMS"
        '
        'txtNumRooms
        '
        Me.txtNumRooms.Location = New System.Drawing.Point(155, 130)
        Me.txtNumRooms.Name = "txtNumRooms"
        Me.txtNumRooms.Size = New System.Drawing.Size(60, 21)
        Me.txtNumRooms.TabIndex = 4
        '
        'lblRateWkDay
        '
        Me.lblRateWkDay.Location = New System.Drawing.Point(10, 163)
        Me.lblRateWkDay.Name = "lblRateWkDay"
        Me.lblRateWkDay.Size = New System.Drawing.Size(140, 20)
        Me.lblRateWkDay.Text = "RATE WEEKDAY"
        '
        'txtRateWkDay
        '
        Me.txtRateWkDay.Location = New System.Drawing.Point(155, 160)
        Me.txtRateWkDay.Name = "txtRateWkDay"
        Me.txtRateWkDay.Size = New System.Drawing.Size(100, 21)
        Me.txtRateWkDay.TabIndex = 5
        '
        'lblRateWkEnd
        '
        Me.lblRateWkEnd.Location = New System.Drawing.Point(10, 193)
        Me.lblRateWkEnd.Name = "lblRateWkEnd"
        Me.lblRateWkEnd.Size = New System.Drawing.Size(140, 20)
        Me.lblRateWkEnd.Text = "RATE WEEKEND"
        '
        'txtRateWkEnd
        '
        Me.txtRateWkEnd.Location = New System.Drawing.Point(155, 190)
        Me.txtRateWkEnd.Name = "txtRateWkEnd"
        Me.txtRateWkEnd.Size = New System.Drawing.Size(100, 21)
        Me.txtRateWkEnd.TabIndex = 6
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(155, 226)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(90, 26)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(251, 226)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 26)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "CANCEL"
        '
        'frmFroGroRoomAll
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(380, 264)
        Me.Controls.Add(Me.lblArrival)
        Me.Controls.Add(Me.txtArrival)
        Me.Controls.Add(Me.lblDeparture)
        Me.Controls.Add(Me.txtDeparture)
        Me.Controls.Add(Me.lblDateMax)
        Me.Controls.Add(Me.txtDateMax)
        Me.Controls.Add(Me.lblRoomType)
        Me.Controls.Add(Me.cmbRoomType)
        Me.Controls.Add(Me.lblNumRooms)
        Me.Controls.Add(Me.txtNumRooms)
        Me.Controls.Add(Me.lblRateWkDay)
        Me.Controls.Add(Me.txtRateWkDay)
        Me.Controls.Add(Me.lblRateWkEnd)
        Me.Controls.Add(Me.txtRateWkEnd)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroGroRoomAll"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmFroGroRoomAll"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
