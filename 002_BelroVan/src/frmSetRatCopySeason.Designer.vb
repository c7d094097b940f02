<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetRatCopySeason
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents pbStartDate As System.Windows.Forms.PictureBox
    Friend WithEvents txtStartDate As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtEndDate As System.Windows.Forms.TextBox
    Friend WithEvents pbEndDate As System.Windows.Forms.PictureBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents pbOK As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboWECXL As System.Windows.Forms.ComboBox
    Friend WithEvents cboWDCXL As System.Windows.Forms.ComboBox
    Friend WithEvents cboWEConfirm As System.Windows.Forms.ComboBox
    Friend WithEvents cboWDConfirm As System.Windows.Forms.ComboBox
    Friend WithEvents grpTwoWay As System.Windows.Forms.GroupBox
    Friend WithEvents grdCopy_RoomType As C1.Win.C1FlexGrid.C1FlexGrid

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetRatCopySeason))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdCopy_RoomType = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpTwoWay = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboWDConfirm = New System.Windows.Forms.ComboBox()
        Me.cboWEConfirm = New System.Windows.Forms.ComboBox()
        Me.cboWDCXL = New System.Windows.Forms.ComboBox()
        Me.cboWECXL = New System.Windows.Forms.ComboBox()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.pbEndDate = New System.Windows.Forms.PictureBox()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.pbOK = New System.Windows.Forms.PictureBox()
        Me.pbStartDate = New System.Windows.Forms.PictureBox()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCopy_RoomType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTwoWay.SuspendLayout()
        CType(Me.pbEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdCopy_RoomType)
        Me.GroupBox1.Controls.Add(Me.grpTwoWay)
        Me.GroupBox1.Controls.Add(Me.txtDesc)
        Me.GroupBox1.Controls.Add(Me.pbEndDate)
        Me.GroupBox1.Controls.Add(Me.txtEndDate)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.pbCancel)
        Me.GroupBox1.Controls.Add(Me.pbOK)
        Me.GroupBox1.Controls.Add(Me.pbStartDate)
        Me.GroupBox1.Controls.Add(Me.txtStartDate)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Cal1)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(664, 568)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Copy to New Season"
        '
        'grdCopy_RoomType
        '
        Me.grdCopy_RoomType.BackColor = System.Drawing.Color.White
        Me.grdCopy_RoomType.ColumnInfo = "5,0,0,0,0,105,Columns:"
        Me.grdCopy_RoomType.ExtendLastCol = True
        Me.grdCopy_RoomType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCopy_RoomType.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveDown
        Me.grdCopy_RoomType.Location = New System.Drawing.Point(8, 120)
        Me.grdCopy_RoomType.Name = "grdCopy_RoomType"
        Me.grdCopy_RoomType.Rows.Count = 1
        Me.grdCopy_RoomType.Rows.DefaultSize = 21
        Me.grdCopy_RoomType.Size = New System.Drawing.Size(648, 208)
        Me.grdCopy_RoomType.StyleInfo = resources.GetString("grdCopy_RoomType.StyleInfo")
        Me.grdCopy_RoomType.TabIndex = 137
        '
        'grpTwoWay
        '
        Me.grpTwoWay.Controls.Add(Me.Label3)
        Me.grpTwoWay.Controls.Add(Me.Label4)
        Me.grpTwoWay.Controls.Add(Me.Label5)
        Me.grpTwoWay.Controls.Add(Me.Label6)
        Me.grpTwoWay.Controls.Add(Me.cboWDConfirm)
        Me.grpTwoWay.Controls.Add(Me.cboWEConfirm)
        Me.grpTwoWay.Controls.Add(Me.cboWDCXL)
        Me.grpTwoWay.Controls.Add(Me.cboWECXL)
        Me.grpTwoWay.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpTwoWay.Location = New System.Drawing.Point(8, 336)
        Me.grpTwoWay.Name = "grpTwoWay"
        Me.grpTwoWay.Size = New System.Drawing.Size(648, 160)
        Me.grpTwoWay.TabIndex = 6
        Me.grpTwoWay.TabStop = False
        Me.grpTwoWay.Text = "Best Western Confirmation / CXL Req"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(201, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "WeekDay Conf Req"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(201, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "WeekEnd Conf Req"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(201, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "WeekDay CXL Req"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 128)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(201, 16)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "WeekEnd CXL Req"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboWDConfirm
        '
        Me.cboWDConfirm.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboWDConfirm.Location = New System.Drawing.Point(213, 26)
        Me.cboWDConfirm.Name = "cboWDConfirm"
        Me.cboWDConfirm.Size = New System.Drawing.Size(232, 22)
        Me.cboWDConfirm.TabIndex = 8
        '
        'cboWEConfirm
        '
        Me.cboWEConfirm.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboWEConfirm.Location = New System.Drawing.Point(213, 58)
        Me.cboWEConfirm.Name = "cboWEConfirm"
        Me.cboWEConfirm.Size = New System.Drawing.Size(232, 22)
        Me.cboWEConfirm.TabIndex = 10
        '
        'cboWDCXL
        '
        Me.cboWDCXL.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboWDCXL.Location = New System.Drawing.Point(213, 90)
        Me.cboWDCXL.Name = "cboWDCXL"
        Me.cboWDCXL.Size = New System.Drawing.Size(232, 22)
        Me.cboWDCXL.TabIndex = 12
        '
        'cboWECXL
        '
        Me.cboWECXL.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboWECXL.Location = New System.Drawing.Point(213, 122)
        Me.cboWECXL.Name = "cboWECXL"
        Me.cboWECXL.Size = New System.Drawing.Size(232, 22)
        Me.cboWECXL.TabIndex = 14
        '
        'txtDesc
        '
        Me.txtDesc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesc.Location = New System.Drawing.Point(272, 88)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(248, 22)
        Me.txtDesc.TabIndex = 5
        '
        'pbEndDate
        '
        Me.pbEndDate.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbEndDate.Location = New System.Drawing.Point(384, 64)
        Me.pbEndDate.Name = "pbEndDate"
        Me.pbEndDate.Size = New System.Drawing.Size(25, 24)
        Me.pbEndDate.TabIndex = 136
        Me.pbEndDate.TabStop = False
        '
        'txtEndDate
        '
        Me.txtEndDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndDate.Location = New System.Drawing.Point(272, 64)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(96, 22)
        Me.txtEndDate.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(88, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(176, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "End Date"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(88, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Description"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbCancel
        '
        Me.pbCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(392, 504)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 127
        Me.pbCancel.TabStop = False
        '
        'pbOK
        '
        Me.pbOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.pbOK.Image = CType(resources.GetObject("pbOK.Image"), System.Drawing.Image)
        Me.pbOK.Location = New System.Drawing.Point(208, 504)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(90, 48)
        Me.pbOK.TabIndex = 122
        Me.pbOK.TabStop = False
        '
        'pbStartDate
        '
        Me.pbStartDate.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbStartDate.Location = New System.Drawing.Point(384, 40)
        Me.pbStartDate.Name = "pbStartDate"
        Me.pbStartDate.Size = New System.Drawing.Size(25, 24)
        Me.pbStartDate.TabIndex = 121
        Me.pbStartDate.TabStop = False
        '
        'txtStartDate
        '
        Me.txtStartDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartDate.Location = New System.Drawing.Point(272, 40)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(96, 22)
        Me.txtStartDate.TabIndex = 1
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(88, 40)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(176, 16)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Start Date"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cal1.Location = New System.Drawing.Point(144, 64)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 126
        Me.Cal1.Visible = False
        '
        'frmSetRatCopySeason
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(682, 586)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetRatCopySeason"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdCopy_RoomType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTwoWay.ResumeLayout(False)
        CType(Me.pbEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
