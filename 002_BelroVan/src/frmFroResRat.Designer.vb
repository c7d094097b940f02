Partial Class frmFroResRat
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtEDDate As System.Windows.Forms.TextBox
    Friend WithEvents txtSDDate As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboRoomType As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grdRate As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboPerson As System.Windows.Forms.ComboBox
    Friend WithEvents grdDiscount As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pbArrowLL As System.Windows.Forms.PictureBox
    Friend WithEvents pbArrowRR As System.Windows.Forms.PictureBox
    Friend WithEvents pbArrowL As System.Windows.Forms.PictureBox
    Friend WithEvents pbArrowR As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents gbLV As System.Windows.Forms.GroupBox
    Friend WithEvents LV As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pbClose As System.Windows.Forms.PictureBox
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroResRat))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdRate = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdDiscount = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.pbArrowLL = New System.Windows.Forms.PictureBox()
        Me.pbArrowRR = New System.Windows.Forms.PictureBox()
        Me.pbArrowL = New System.Windows.Forms.PictureBox()
        Me.pbArrowR = New System.Windows.Forms.PictureBox()
        Me.cboPerson = New System.Windows.Forms.ComboBox()
        Me.txtEDDate = New System.Windows.Forms.TextBox()
        Me.txtSDDate = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboRoomType = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.gbLV = New System.Windows.Forms.GroupBox()
        Me.pbClose = New System.Windows.Forms.PictureBox()
        Me.LV = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdRate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrowLL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrowRR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrowL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrowR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbLV.SuspendLayout()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdRate)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 72)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(904, 152)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Rates Available"
        '
        'grdRate
        '
        Me.grdRate.AllowEditing = False
        Me.grdRate.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdRate.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdRate.BackColor = System.Drawing.Color.White
        Me.grdRate.ColumnInfo = "11,1,0,0,0,110,Columns:"
        Me.grdRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.grdRate.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdRate.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdRate.Location = New System.Drawing.Point(16, 24)
        Me.grdRate.Name = "grdRate"
        Me.grdRate.Rows.Count = 4
        Me.grdRate.Rows.DefaultSize = 22
        Me.grdRate.Rows.Fixed = 2
        Me.grdRate.Rows.MinSize = 25
        Me.grdRate.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdRate.Size = New System.Drawing.Size(872, 104)
        Me.grdRate.StyleInfo = resources.GetString("grdRate.StyleInfo")
        Me.grdRate.TabIndex = 12
        Me.grdRate.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdRate.Tree.NodeImageCollapsed = CType(resources.GetObject("grdRate.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdRate.Tree.NodeImageExpanded = CType(resources.GetObject("grdRate.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdDiscount)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.GroupBox2.Location = New System.Drawing.Point(8, 232)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(904, 256)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Available Discounts"
        '
        'grdDiscount
        '
        Me.grdDiscount.BackColor = System.Drawing.Color.White
        Me.grdDiscount.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdDiscount.ForeColor = System.Drawing.Color.MidnightBlue
        Me.grdDiscount.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdDiscount.Location = New System.Drawing.Point(16, 24)
        Me.grdDiscount.Name = "grdDiscount"
        Me.grdDiscount.Rows.DefaultSize = 21
        Me.grdDiscount.Rows.Fixed = 0
        Me.grdDiscount.Rows.MinSize = 22
        Me.grdDiscount.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdDiscount.Size = New System.Drawing.Size(872, 224)
        Me.grdDiscount.StyleInfo = resources.GetString("grdDiscount.StyleInfo")
        Me.grdDiscount.TabIndex = 1
        Me.grdDiscount.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdDiscount.Tree.NodeImageCollapsed = CType(resources.GetObject("grdDiscount.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdDiscount.Tree.NodeImageExpanded = CType(resources.GetObject("grdDiscount.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.pbPrint)
        Me.GroupBox3.Controls.Add(Me.pbArrowLL)
        Me.GroupBox3.Controls.Add(Me.pbArrowRR)
        Me.GroupBox3.Controls.Add(Me.pbArrowL)
        Me.GroupBox3.Controls.Add(Me.pbArrowR)
        Me.GroupBox3.Controls.Add(Me.cboPerson)
        Me.GroupBox3.Controls.Add(Me.txtEDDate)
        Me.GroupBox3.Controls.Add(Me.txtSDDate)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.cboRoomType)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.GroupBox3.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(904, 64)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'pbPrint
        '
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(576, 16)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(90, 45)
        Me.pbPrint.TabIndex = 95
        Me.pbPrint.TabStop = False
        '
        'pbArrowLL
        '
        Me.pbArrowLL.Image = CType(resources.GetObject("pbArrowLL.Image"), System.Drawing.Image)
        Me.pbArrowLL.Location = New System.Drawing.Point(677, 24)
        Me.pbArrowLL.Name = "pbArrowLL"
        Me.pbArrowLL.Size = New System.Drawing.Size(67, 32)
        Me.pbArrowLL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbArrowLL.TabIndex = 86
        Me.pbArrowLL.TabStop = False
        '
        'pbArrowRR
        '
        Me.pbArrowRR.Image = CType(resources.GetObject("pbArrowRR.Image"), System.Drawing.Image)
        Me.pbArrowRR.Location = New System.Drawing.Point(824, 24)
        Me.pbArrowRR.Name = "pbArrowRR"
        Me.pbArrowRR.Size = New System.Drawing.Size(67, 32)
        Me.pbArrowRR.TabIndex = 85
        Me.pbArrowRR.TabStop = False
        '
        'pbArrowL
        '
        Me.pbArrowL.Image = CType(resources.GetObject("pbArrowL.Image"), System.Drawing.Image)
        Me.pbArrowL.Location = New System.Drawing.Point(745, 24)
        Me.pbArrowL.Name = "pbArrowL"
        Me.pbArrowL.Size = New System.Drawing.Size(37, 30)
        Me.pbArrowL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbArrowL.TabIndex = 84
        Me.pbArrowL.TabStop = False
        '
        'pbArrowR
        '
        Me.pbArrowR.Image = CType(resources.GetObject("pbArrowR.Image"), System.Drawing.Image)
        Me.pbArrowR.Location = New System.Drawing.Point(787, 24)
        Me.pbArrowR.Name = "pbArrowR"
        Me.pbArrowR.Size = New System.Drawing.Size(37, 30)
        Me.pbArrowR.TabIndex = 83
        Me.pbArrowR.TabStop = False
        '
        'cboPerson
        '
        Me.cboPerson.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPerson.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06"})
        Me.cboPerson.Location = New System.Drawing.Point(320, 32)
        Me.cboPerson.Name = "cboPerson"
        Me.cboPerson.Size = New System.Drawing.Size(48, 22)
        Me.cboPerson.TabIndex = 8
        '
        'txtEDDate
        '
        Me.txtEDDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtEDDate.Location = New System.Drawing.Point(136, 32)
        Me.txtEDDate.Name = "txtEDDate"
        Me.txtEDDate.Size = New System.Drawing.Size(112, 22)
        Me.txtEDDate.TabIndex = 6
        '
        'txtSDDate
        '
        Me.txtSDDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSDDate.Location = New System.Drawing.Point(16, 32)
        Me.txtSDDate.Name = "txtSDDate"
        Me.txtSDDate.Size = New System.Drawing.Size(112, 22)
        Me.txtSDDate.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(136, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "OUT"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "IN"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboRoomType
        '
        Me.cboRoomType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRoomType.ItemHeight = 14
        Me.cboRoomType.Location = New System.Drawing.Point(464, 32)
        Me.cboRoomType.Name = "cboRoomType"
        Me.cboRoomType.Size = New System.Drawing.Size(96, 22)
        Me.cboRoomType.TabIndex = 10
        Me.cboRoomType.Tag = "RoomTypeConfig"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(376, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 20)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Room Type"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(256, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 20)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Adults"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.LightGreen
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Location = New System.Drawing.Point(200, 512)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 24)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "SOFT CLOSE"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.Location = New System.Drawing.Point(376, 512)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(160, 24)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "NO CHECK-IN"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.LightBlue
        Me.Label6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label6.Location = New System.Drawing.Point(24, 512)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(160, 24)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "MIN NIGHT STAY"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Green
        Me.Label7.ForeColor = System.Drawing.SystemColors.Window
        Me.Label7.Location = New System.Drawing.Point(552, 512)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(160, 24)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "DAY WITH EVENTS"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Magenta
        Me.Label9.ForeColor = System.Drawing.SystemColors.Window
        Me.Label9.Location = New System.Drawing.Point(728, 512)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(160, 24)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "PEAK DATE"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbLV
        '
        Me.gbLV.Controls.Add(Me.pbClose)
        Me.gbLV.Controls.Add(Me.LV)
        Me.gbLV.ForeColor = System.Drawing.Color.Red
        Me.gbLV.Location = New System.Drawing.Point(8, 232)
        Me.gbLV.Name = "gbLV"
        Me.gbLV.Size = New System.Drawing.Size(904, 256)
        Me.gbLV.TabIndex = 19
        Me.gbLV.TabStop = False
        Me.gbLV.Text = "gbLV"
        Me.gbLV.Visible = False
        '
        'pbClose
        '
        Me.pbClose.Image = CType(resources.GetObject("pbClose.Image"), System.Drawing.Image)
        Me.pbClose.Location = New System.Drawing.Point(408, 224)
        Me.pbClose.Name = "pbClose"
        Me.pbClose.Size = New System.Drawing.Size(75, 30)
        Me.pbClose.TabIndex = 45
        Me.pbClose.TabStop = False
        '
        'LV
        '
        Me.LV.BackColor = System.Drawing.Color.Yellow
        Me.LV.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.LV.FullRowSelect = True
        Me.LV.GridLines = True
        Me.LV.Location = New System.Drawing.Point(8, 24)
        Me.LV.Name = "LV"
        Me.LV.Size = New System.Drawing.Size(880, 200)
        Me.LV.TabIndex = 14
        Me.LV.UseCompatibleStateImageBehavior = False
        Me.LV.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Id"
        Me.ColumnHeader1.Width = 0
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Hour"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 100
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Group"
        Me.ColumnHeader3.Width = 100
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Event"
        Me.ColumnHeader4.Width = 1000
        '
        'frmFroResRat
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.gbLV)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroResRat"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdRate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdDiscount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrowLL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrowRR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrowL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrowR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbLV.ResumeLayout(False)
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
