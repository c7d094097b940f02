Partial Class frmFrontOffice_pics
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pb_ClearRoomNumber_Color As System.Windows.Forms.PictureBox
    Friend WithEvents pb_ClearRoomNumber_Gray As System.Windows.Forms.PictureBox
    Friend WithEvents pbExportRoomList_Color As System.Windows.Forms.PictureBox
    Friend WithEvents pbExportRoomList_Gray As System.Windows.Forms.PictureBox
    Friend WithEvents pbViewPickUps_Color As System.Windows.Forms.PictureBox
    Friend WithEvents pbViewPickUps_Gray As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrintRoomList_Color As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrintRoomList_Gray As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrintRoomListLabel_Color As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrintRoomListLabel_Gray As System.Windows.Forms.PictureBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFrontOffice_pics))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pbPrintRoomList_Gray = New System.Windows.Forms.PictureBox()
        Me.pbPrintRoomList_Color = New System.Windows.Forms.PictureBox()
        Me.pbViewPickUps_Gray = New System.Windows.Forms.PictureBox()
        Me.pbViewPickUps_Color = New System.Windows.Forms.PictureBox()
        Me.pbExportRoomList_Gray = New System.Windows.Forms.PictureBox()
        Me.pbExportRoomList_Color = New System.Windows.Forms.PictureBox()
        Me.pb_ClearRoomNumber_Gray = New System.Windows.Forms.PictureBox()
        Me.pb_ClearRoomNumber_Color = New System.Windows.Forms.PictureBox()
        Me.pbPrintRoomListLabel_Color = New System.Windows.Forms.PictureBox()
        Me.pbPrintRoomListLabel_Gray = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pbPrintRoomListLabel_Gray)
        Me.GroupBox1.Controls.Add(Me.pbPrintRoomListLabel_Color)
        Me.GroupBox1.Controls.Add(Me.pbPrintRoomList_Gray)
        Me.GroupBox1.Controls.Add(Me.pbPrintRoomList_Color)
        Me.GroupBox1.Controls.Add(Me.pbViewPickUps_Gray)
        Me.GroupBox1.Controls.Add(Me.pbViewPickUps_Color)
        Me.GroupBox1.Controls.Add(Me.pbExportRoomList_Gray)
        Me.GroupBox1.Controls.Add(Me.pbExportRoomList_Color)
        Me.GroupBox1.Controls.Add(Me.pb_ClearRoomNumber_Gray)
        Me.GroupBox1.Controls.Add(Me.pb_ClearRoomNumber_Color)
        Me.GroupBox1.Location = New System.Drawing.Point(24, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(256, 520)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'pbPrintRoomList_Gray
        '
        Me.pbPrintRoomList_Gray.Image = CType(resources.GetObject("pbPrintRoomList_Gray.Image"), System.Drawing.Image)
        Me.pbPrintRoomList_Gray.Location = New System.Drawing.Point(112, 184)
        Me.pbPrintRoomList_Gray.Name = "pbPrintRoomList_Gray"
        Me.pbPrintRoomList_Gray.Size = New System.Drawing.Size(91, 44)
        Me.pbPrintRoomList_Gray.TabIndex = 7
        Me.pbPrintRoomList_Gray.TabStop = False
        '
        'pbPrintRoomList_Color
        '
        Me.pbPrintRoomList_Color.Image = CType(resources.GetObject("pbPrintRoomList_Color.Image"), System.Drawing.Image)
        Me.pbPrintRoomList_Color.Location = New System.Drawing.Point(8, 184)
        Me.pbPrintRoomList_Color.Name = "pbPrintRoomList_Color"
        Me.pbPrintRoomList_Color.Size = New System.Drawing.Size(91, 44)
        Me.pbPrintRoomList_Color.TabIndex = 6
        Me.pbPrintRoomList_Color.TabStop = False
        '
        'pbViewPickUps_Gray
        '
        Me.pbViewPickUps_Gray.Image = CType(resources.GetObject("pbViewPickUps_Gray.Image"), System.Drawing.Image)
        Me.pbViewPickUps_Gray.Location = New System.Drawing.Point(112, 128)
        Me.pbViewPickUps_Gray.Name = "pbViewPickUps_Gray"
        Me.pbViewPickUps_Gray.Size = New System.Drawing.Size(91, 44)
        Me.pbViewPickUps_Gray.TabIndex = 5
        Me.pbViewPickUps_Gray.TabStop = False
        '
        'pbViewPickUps_Color
        '
        Me.pbViewPickUps_Color.Image = CType(resources.GetObject("pbViewPickUps_Color.Image"), System.Drawing.Image)
        Me.pbViewPickUps_Color.Location = New System.Drawing.Point(8, 128)
        Me.pbViewPickUps_Color.Name = "pbViewPickUps_Color"
        Me.pbViewPickUps_Color.Size = New System.Drawing.Size(91, 44)
        Me.pbViewPickUps_Color.TabIndex = 4
        Me.pbViewPickUps_Color.TabStop = False
        '
        'pbExportRoomList_Gray
        '
        Me.pbExportRoomList_Gray.Image = CType(resources.GetObject("pbExportRoomList_Gray.Image"), System.Drawing.Image)
        Me.pbExportRoomList_Gray.Location = New System.Drawing.Point(112, 80)
        Me.pbExportRoomList_Gray.Name = "pbExportRoomList_Gray"
        Me.pbExportRoomList_Gray.Size = New System.Drawing.Size(91, 44)
        Me.pbExportRoomList_Gray.TabIndex = 3
        Me.pbExportRoomList_Gray.TabStop = False
        '
        'pbExportRoomList_Color
        '
        Me.pbExportRoomList_Color.Image = CType(resources.GetObject("pbExportRoomList_Color.Image"), System.Drawing.Image)
        Me.pbExportRoomList_Color.Location = New System.Drawing.Point(8, 80)
        Me.pbExportRoomList_Color.Name = "pbExportRoomList_Color"
        Me.pbExportRoomList_Color.Size = New System.Drawing.Size(91, 44)
        Me.pbExportRoomList_Color.TabIndex = 2
        Me.pbExportRoomList_Color.TabStop = False
        '
        'pb_ClearRoomNumber_Gray
        '
        Me.pb_ClearRoomNumber_Gray.Image = CType(resources.GetObject("pb_ClearRoomNumber_Gray.Image"), System.Drawing.Image)
        Me.pb_ClearRoomNumber_Gray.Location = New System.Drawing.Point(112, 32)
        Me.pb_ClearRoomNumber_Gray.Name = "pb_ClearRoomNumber_Gray"
        Me.pb_ClearRoomNumber_Gray.TabIndex = 1
        Me.pb_ClearRoomNumber_Gray.TabStop = False
        '
        'pb_ClearRoomNumber_Color
        '
        Me.pb_ClearRoomNumber_Color.Image = CType(resources.GetObject("pb_ClearRoomNumber_Color.Image"), System.Drawing.Image)
        Me.pb_ClearRoomNumber_Color.Location = New System.Drawing.Point(8, 32)
        Me.pb_ClearRoomNumber_Color.Name = "pb_ClearRoomNumber_Color"
        Me.pb_ClearRoomNumber_Color.Size = New System.Drawing.Size(91, 44)
        Me.pb_ClearRoomNumber_Color.TabIndex = 0
        Me.pb_ClearRoomNumber_Color.TabStop = False
        '
        'pbPrintRoomListLabel_Color
        '
        Me.pbPrintRoomListLabel_Color.Image = CType(resources.GetObject("pbPrintRoomListLabel_Color.Image"), System.Drawing.Image)
        Me.pbPrintRoomListLabel_Color.Location = New System.Drawing.Point(8, 240)
        Me.pbPrintRoomListLabel_Color.Name = "pbPrintRoomListLabel_Color"
        Me.pbPrintRoomListLabel_Color.Size = New System.Drawing.Size(91, 44)
        Me.pbPrintRoomListLabel_Color.TabIndex = 8
        Me.pbPrintRoomListLabel_Color.TabStop = False
        '
        'pbPrintRoomListLabel_Gray
        '
        Me.pbPrintRoomListLabel_Gray.Image = CType(resources.GetObject("pbPrintRoomListLabel_Gray.Image"), System.Drawing.Image)
        Me.pbPrintRoomListLabel_Gray.Location = New System.Drawing.Point(112, 238)
        Me.pbPrintRoomListLabel_Gray.Name = "pbPrintRoomListLabel_Gray"
        Me.pbPrintRoomListLabel_Gray.Size = New System.Drawing.Size(91, 44)
        Me.pbPrintRoomListLabel_Gray.TabIndex = 9
        Me.pbPrintRoomListLabel_Gray.TabStop = False
        '
        'frmFrontOffice_pics
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(872, 606)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmFrontOffice_pics"
        Me.Text = "frmFrontOffice_pics"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
