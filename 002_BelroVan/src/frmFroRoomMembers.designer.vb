Partial Class frmFroRoomMembers
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ResRoomMember2 As BelroVan.Controls.ResRoomMember
    Friend WithEvents ResRoomMember1 As BelroVan.Controls.ResRoomMember
    Friend WithEvents txtArrival As System.Windows.Forms.TextBox


    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents pbArrowL As System.Windows.Forms.PictureBox
    Friend WithEvents pbArrowR As System.Windows.Forms.PictureBox
    Friend WithEvents txtDeparture As System.Windows.Forms.TextBox
    Friend WithEvents lblDeparture As System.Windows.Forms.Label
    Friend WithEvents lblArrival As System.Windows.Forms.Label
    Friend WithEvents txtKids As System.Windows.Forms.TextBox
    Friend WithEvents lblKids As System.Windows.Forms.Label
    Friend WithEvents txtAdults As System.Windows.Forms.TextBox
    Friend WithEvents lblAdults As System.Windows.Forms.Label
    Friend WithEvents txtRoomNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblRoomNumber As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroRoomMembers))
        Me.txtArrival = New System.Windows.Forms.TextBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pbArrowL = New System.Windows.Forms.PictureBox()
        Me.pbArrowR = New System.Windows.Forms.PictureBox()
        Me.txtDeparture = New System.Windows.Forms.TextBox()
        Me.lblDeparture = New System.Windows.Forms.Label()
        Me.lblArrival = New System.Windows.Forms.Label()
        Me.txtKids = New System.Windows.Forms.TextBox()
        Me.lblKids = New System.Windows.Forms.Label()
        Me.txtAdults = New System.Windows.Forms.TextBox()
        Me.lblAdults = New System.Windows.Forms.Label()
        Me.txtRoomNumber = New System.Windows.Forms.TextBox()
        Me.lblRoomNumber = New System.Windows.Forms.Label()
        Me.ResRoomMember2 = New BelroVan.Controls.ResRoomMember()
        Me.ResRoomMember1 = New BelroVan.Controls.ResRoomMember()
        CType(Me.pbArrowL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrowR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtArrival
        '
        Me.txtArrival.Enabled = False
        Me.txtArrival.Location = New System.Drawing.Point(362, 12)
        Me.txtArrival.Name = "txtArrival"
        Me.txtArrival.Size = New System.Drawing.Size(75, 22)
        Me.txtArrival.TabIndex = 94
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        '
        'pbArrowL
        '
        Me.pbArrowL.Image = CType(resources.GetObject("pbArrowL.Image"), System.Drawing.Image)
        Me.pbArrowL.Location = New System.Drawing.Point(831, 4)
        Me.pbArrowL.Name = "pbArrowL"
        Me.pbArrowL.Size = New System.Drawing.Size(37, 30)
        Me.pbArrowL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbArrowL.TabIndex = 98
        Me.pbArrowL.TabStop = False
        '
        'pbArrowR
        '
        Me.pbArrowR.Image = CType(resources.GetObject("pbArrowR.Image"), System.Drawing.Image)
        Me.pbArrowR.Location = New System.Drawing.Point(870, 4)
        Me.pbArrowR.Name = "pbArrowR"
        Me.pbArrowR.Size = New System.Drawing.Size(37, 30)
        Me.pbArrowR.TabIndex = 97
        Me.pbArrowR.TabStop = False
        '
        'txtDeparture
        '
        Me.txtDeparture.Enabled = False
        Me.txtDeparture.Location = New System.Drawing.Point(525, 12)
        Me.txtDeparture.Name = "txtDeparture"
        Me.txtDeparture.Size = New System.Drawing.Size(75, 22)
        Me.txtDeparture.TabIndex = 96
        '
        'lblDeparture
        '
        Me.lblDeparture.AutoSize = True
        Me.lblDeparture.Location = New System.Drawing.Point(443, 15)
        Me.lblDeparture.Name = "lblDeparture"
        Me.lblDeparture.Size = New System.Drawing.Size(80, 14)
        Me.lblDeparture.TabIndex = 95
        Me.lblDeparture.Text = "DEPARTURE"
        '
        'lblArrival
        '
        Me.lblArrival.AutoSize = True
        Me.lblArrival.Location = New System.Drawing.Point(298, 15)
        Me.lblArrival.Name = "lblArrival"
        Me.lblArrival.Size = New System.Drawing.Size(59, 14)
        Me.lblArrival.TabIndex = 93
        Me.lblArrival.Text = "ARRIVAL"
        '
        'txtKids
        '
        Me.txtKids.Enabled = False
        Me.txtKids.Location = New System.Drawing.Point(257, 12)
        Me.txtKids.Name = "txtKids"
        Me.txtKids.Size = New System.Drawing.Size(35, 22)
        Me.txtKids.TabIndex = 92
        '
        'lblKids
        '
        Me.lblKids.AutoSize = True
        Me.lblKids.Location = New System.Drawing.Point(214, 15)
        Me.lblKids.Name = "lblKids"
        Me.lblKids.Size = New System.Drawing.Size(37, 14)
        Me.lblKids.TabIndex = 91
        Me.lblKids.Text = "KIDS"
        '
        'txtAdults
        '
        Me.txtAdults.Enabled = False
        Me.txtAdults.Location = New System.Drawing.Point(173, 12)
        Me.txtAdults.Name = "txtAdults"
        Me.txtAdults.Size = New System.Drawing.Size(35, 22)
        Me.txtAdults.TabIndex = 90
        '
        'lblAdults
        '
        Me.lblAdults.AutoSize = True
        Me.lblAdults.Location = New System.Drawing.Point(114, 15)
        Me.lblAdults.Name = "lblAdults"
        Me.lblAdults.Size = New System.Drawing.Size(54, 14)
        Me.lblAdults.TabIndex = 89
        Me.lblAdults.Text = "ADULTS"
        '
        'txtRoomNumber
        '
        Me.txtRoomNumber.Enabled = False
        Me.txtRoomNumber.Location = New System.Drawing.Point(54, 12)
        Me.txtRoomNumber.Name = "txtRoomNumber"
        Me.txtRoomNumber.Size = New System.Drawing.Size(54, 22)
        Me.txtRoomNumber.TabIndex = 88
        '
        'lblRoomNumber
        '
        Me.lblRoomNumber.AutoSize = True
        Me.lblRoomNumber.Location = New System.Drawing.Point(6, 15)
        Me.lblRoomNumber.Name = "lblRoomNumber"
        Me.lblRoomNumber.Size = New System.Drawing.Size(45, 14)
        Me.lblRoomNumber.TabIndex = 87
        Me.lblRoomNumber.Text = "ROOM"
        '
        'ResRoomMember2
        '
        Me.ResRoomMember2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ResRoomMember2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResRoomMember2.Location = New System.Drawing.Point(460, 45)
        Me.ResRoomMember2.Name = "ResRoomMember2"
        Me.ResRoomMember2.ResID = 0
        Me.ResRoomMember2.Size = New System.Drawing.Size(454, 564)
        Me.ResRoomMember2.TabIndex = 1
        Me.ResRoomMember2.TotalGuests = 0
        '
        'ResRoomMember1
        '
        Me.ResRoomMember1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ResRoomMember1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResRoomMember1.Location = New System.Drawing.Point(4, 45)
        Me.ResRoomMember1.Name = "ResRoomMember1"
        Me.ResRoomMember1.ResID = 0
        Me.ResRoomMember1.Size = New System.Drawing.Size(454, 564)
        Me.ResRoomMember1.TabIndex = 0
        Me.ResRoomMember1.TotalGuests = 0
        '
        'frmFroRoomMembers
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtArrival)
        Me.Controls.Add(Me.pbArrowL)
        Me.Controls.Add(Me.pbArrowR)
        Me.Controls.Add(Me.txtDeparture)
        Me.Controls.Add(Me.lblDeparture)
        Me.Controls.Add(Me.lblArrival)
        Me.Controls.Add(Me.txtKids)
        Me.Controls.Add(Me.lblKids)
        Me.Controls.Add(Me.txtAdults)
        Me.Controls.Add(Me.lblAdults)
        Me.Controls.Add(Me.txtRoomNumber)
        Me.Controls.Add(Me.lblRoomNumber)
        Me.Controls.Add(Me.ResRoomMember2)
        Me.Controls.Add(Me.ResRoomMember1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroRoomMembers"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.pbArrowL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrowR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
