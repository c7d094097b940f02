<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetIntCGE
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
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lstAccType As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents cboRecmType As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboRmType As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboDiscount As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbEffThru As System.Windows.Forms.PictureBox
    Friend WithEvents pbEffFrom As System.Windows.Forms.PictureBox
    Friend WithEvents pbPostTo As System.Windows.Forms.PictureBox
    Friend WithEvents pbPostFrom As System.Windows.Forms.PictureBox
    Friend WithEvents txtEffThru As System.Windows.Forms.TextBox
    Friend WithEvents txtEffFrom As System.Windows.Forms.TextBox
    Friend WithEvents txtPostTo As System.Windows.Forms.TextBox
    Friend WithEvents txtPostFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cboApplied As System.Windows.Forms.ComboBox
    Friend WithEvents grdRecommends As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pbSave As System.Windows.Forms.PictureBox
    Friend WithEvents pbClose As System.Windows.Forms.PictureBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtPwd As System.Windows.Forms.TextBox
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents cboRMSOverr As System.Windows.Forms.ComboBox
    Friend WithEvents cboMNSRT As System.Windows.Forms.ComboBox
    Friend WithEvents chbxMNSRT As System.Windows.Forms.CheckBox
    Friend WithEvents chbxRMSOverr As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetIntCGE))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lstAccType = New System.Windows.Forms.CheckedListBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chbxRMSOverr = New System.Windows.Forms.CheckBox
        Me.chbxMNSRT = New System.Windows.Forms.CheckBox
        Me.cboMNSRT = New System.Windows.Forms.ComboBox
        Me.cboRMSOverr = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.pbClose = New System.Windows.Forms.PictureBox
        Me.pbSave = New System.Windows.Forms.PictureBox
        Me.txtPwd = New System.Windows.Forms.TextBox
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtURL = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.grdRecommends = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.cboApplied = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.pbEffThru = New System.Windows.Forms.PictureBox
        Me.pbEffFrom = New System.Windows.Forms.PictureBox
        Me.txtEffThru = New System.Windows.Forms.TextBox
        Me.txtEffFrom = New System.Windows.Forms.TextBox
        Me.pbRefresh = New System.Windows.Forms.PictureBox
        Me.pbPostTo = New System.Windows.Forms.PictureBox
        Me.pbPostFrom = New System.Windows.Forms.PictureBox
        Me.cboRecmType = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cboRmType = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cboDiscount = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboStatus = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtPostTo = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPostFrom = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Cal1 = New System.Windows.Forms.MonthCalendar
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdRecommends, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.pbEffThru, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEffFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPostTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPostFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lstAccType)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(201, 144)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Provider"
        '
        'lstAccType
        '
        Me.lstAccType.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.lstAccType.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.lstAccType.Location = New System.Drawing.Point(8, 24)
        Me.lstAccType.Name = "lstAccType"
        Me.lstAccType.Size = New System.Drawing.Size(184, 106)
        Me.lstAccType.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chbxRMSOverr)
        Me.GroupBox2.Controls.Add(Me.chbxMNSRT)
        Me.GroupBox2.Controls.Add(Me.cboMNSRT)
        Me.GroupBox2.Controls.Add(Me.cboRMSOverr)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.pbClose)
        Me.GroupBox2.Controls.Add(Me.pbSave)
        Me.GroupBox2.Controls.Add(Me.txtPwd)
        Me.GroupBox2.Controls.Add(Me.txtUser)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtURL)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GroupBox2.Location = New System.Drawing.Point(208, 24)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(684, 144)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Configuration"
        '
        'chbxRMSOverr
        '
        Me.chbxRMSOverr.Location = New System.Drawing.Point(368, 104)
        Me.chbxRMSOverr.Name = "chbxRMSOverr"
        Me.chbxRMSOverr.Size = New System.Drawing.Size(16, 24)
        Me.chbxRMSOverr.TabIndex = 148
        '
        'chbxMNSRT
        '
        Me.chbxMNSRT.Location = New System.Drawing.Point(176, 104)
        Me.chbxMNSRT.Name = "chbxMNSRT"
        Me.chbxMNSRT.Size = New System.Drawing.Size(16, 24)
        Me.chbxMNSRT.TabIndex = 147
        '
        'cboMNSRT
        '
        Me.cboMNSRT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMNSRT.Location = New System.Drawing.Point(576, 104)
        Me.cboMNSRT.Name = "cboMNSRT"
        Me.cboMNSRT.Size = New System.Drawing.Size(56, 24)
        Me.cboMNSRT.TabIndex = 146
        '
        'cboRMSOverr
        '
        Me.cboRMSOverr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRMSOverr.Location = New System.Drawing.Point(488, 104)
        Me.cboRMSOverr.Name = "cboRMSOverr"
        Me.cboRMSOverr.Size = New System.Drawing.Size(56, 24)
        Me.cboRMSOverr.TabIndex = 145
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(256, 104)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(105, 16)
        Me.Label16.TabIndex = 143
        Me.Label16.Text = "RMS Override"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 104)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(155, 16)
        Me.Label15.TabIndex = 142
        Me.Label15.Text = "Min Night Stay by RT"
        '
        'pbClose
        '
        Me.pbClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbClose.BackColor = System.Drawing.Color.Transparent
        Me.pbClose.Image = CType(resources.GetObject("pbClose.Image"), System.Drawing.Image)
        Me.pbClose.Location = New System.Drawing.Point(600, 58)
        Me.pbClose.Name = "pbClose"
        Me.pbClose.Size = New System.Drawing.Size(76, 32)
        Me.pbClose.TabIndex = 141
        Me.pbClose.TabStop = False
        '
        'pbSave
        '
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.Location = New System.Drawing.Point(504, 58)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(75, 30)
        Me.pbSave.TabIndex = 44
        Me.pbSave.TabStop = False
        '
        'txtPwd
        '
        Me.txtPwd.Location = New System.Drawing.Point(176, 72)
        Me.txtPwd.MaxLength = 12
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.Size = New System.Drawing.Size(276, 23)
        Me.txtPwd.TabIndex = 11
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(176, 48)
        Me.txtUser.MaxLength = 10
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(276, 23)
        Me.txtUser.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 16)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Password"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "User"
        '
        'txtURL
        '
        Me.txtURL.Location = New System.Drawing.Point(176, 24)
        Me.txtURL.MaxLength = 255
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(496, 23)
        Me.txtURL.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "URL"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdRecommends)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 292)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(884, 320)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Recommendations"
        '
        'grdRecommends
        '
        Me.grdRecommends.AllowEditing = False
        Me.grdRecommends.ColumnInfo = "4,0,0,0,0,110,Columns:"
        Me.grdRecommends.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdRecommends.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdRecommends.Location = New System.Drawing.Point(8, 16)
        Me.grdRecommends.Name = "grdRecommends"
        Me.grdRecommends.Rows.Count = 1
        Me.grdRecommends.Rows.DefaultSize = 22
        Me.grdRecommends.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdRecommends.Size = New System.Drawing.Size(864, 296)
        Me.grdRecommends.StyleInfo = resources.GetString("grdRecommends.StyleInfo")
        Me.grdRecommends.TabIndex = 187
        Me.grdRecommends.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.GroupBox4.Controls.Add(Me.GroupBox3)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Controls.Add(Me.GroupBox1)
        Me.GroupBox4.Controls.Add(Me.GroupBox2)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GroupBox4.Location = New System.Drawing.Point(9, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(899, 620)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Revenue Management"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cboApplied)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.pbEffThru)
        Me.GroupBox5.Controls.Add(Me.pbEffFrom)
        Me.GroupBox5.Controls.Add(Me.txtEffThru)
        Me.GroupBox5.Controls.Add(Me.txtEffFrom)
        Me.GroupBox5.Controls.Add(Me.pbRefresh)
        Me.GroupBox5.Controls.Add(Me.pbPostTo)
        Me.GroupBox5.Controls.Add(Me.pbPostFrom)
        Me.GroupBox5.Controls.Add(Me.cboRecmType)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.cboRmType)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.cboDiscount)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.cboStatus)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.txtPostTo)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.txtPostFrom)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 160)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(884, 140)
        Me.GroupBox5.TabIndex = 132
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Filter"
        '
        'cboApplied
        '
        Me.cboApplied.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboApplied.Location = New System.Drawing.Point(416, 88)
        Me.cboApplied.Name = "cboApplied"
        Me.cboApplied.Size = New System.Drawing.Size(121, 24)
        Me.cboApplied.TabIndex = 140
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(280, 88)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(62, 16)
        Me.Label14.TabIndex = 139
        Me.Label14.Text = "Applied"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(88, 104)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(40, 16)
        Me.Label13.TabIndex = 138
        Me.Label13.Text = "Thru"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(88, 80)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(46, 16)
        Me.Label12.TabIndex = 137
        Me.Label12.Text = "From"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 16)
        Me.Label11.TabIndex = 136
        Me.Label11.Text = "Effective"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(88, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 16)
        Me.Label10.TabIndex = 135
        Me.Label10.Text = "From"
        '
        'pbEffThru
        '
        Me.pbEffThru.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.pbEffThru.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.pbEffThru.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbEffThru.Location = New System.Drawing.Point(232, 104)
        Me.pbEffThru.Name = "pbEffThru"
        Me.pbEffThru.Size = New System.Drawing.Size(25, 24)
        Me.pbEffThru.TabIndex = 134
        Me.pbEffThru.TabStop = False
        '
        'pbEffFrom
        '
        Me.pbEffFrom.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.pbEffFrom.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.pbEffFrom.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbEffFrom.Location = New System.Drawing.Point(232, 80)
        Me.pbEffFrom.Name = "pbEffFrom"
        Me.pbEffFrom.Size = New System.Drawing.Size(25, 24)
        Me.pbEffFrom.TabIndex = 133
        Me.pbEffFrom.TabStop = False
        '
        'txtEffThru
        '
        Me.txtEffThru.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.txtEffThru.Location = New System.Drawing.Point(136, 104)
        Me.txtEffThru.Name = "txtEffThru"
        Me.txtEffThru.Size = New System.Drawing.Size(96, 23)
        Me.txtEffThru.TabIndex = 132
        '
        'txtEffFrom
        '
        Me.txtEffFrom.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.txtEffFrom.Location = New System.Drawing.Point(136, 80)
        Me.txtEffFrom.Name = "txtEffFrom"
        Me.txtEffFrom.Size = New System.Drawing.Size(96, 23)
        Me.txtEffFrom.TabIndex = 131
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(784, 48)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 48)
        Me.pbRefresh.TabIndex = 130
        Me.pbRefresh.TabStop = False
        '
        'pbPostTo
        '
        Me.pbPostTo.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbPostTo.Location = New System.Drawing.Point(232, 48)
        Me.pbPostTo.Name = "pbPostTo"
        Me.pbPostTo.Size = New System.Drawing.Size(25, 24)
        Me.pbPostTo.TabIndex = 129
        Me.pbPostTo.TabStop = False
        '
        'pbPostFrom
        '
        Me.pbPostFrom.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbPostFrom.Location = New System.Drawing.Point(232, 24)
        Me.pbPostFrom.Name = "pbPostFrom"
        Me.pbPostFrom.Size = New System.Drawing.Size(25, 24)
        Me.pbPostFrom.TabIndex = 128
        Me.pbPostFrom.TabStop = False
        '
        'cboRecmType
        '
        Me.cboRecmType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecmType.Location = New System.Drawing.Point(416, 24)
        Me.cboRecmType.Name = "cboRecmType"
        Me.cboRecmType.Size = New System.Drawing.Size(121, 24)
        Me.cboRecmType.TabIndex = 11
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(280, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(137, 16)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Recommend Type"
        '
        'cboRmType
        '
        Me.cboRmType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRmType.Location = New System.Drawing.Point(632, 24)
        Me.cboRmType.Name = "cboRmType"
        Me.cboRmType.Size = New System.Drawing.Size(121, 24)
        Me.cboRmType.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(544, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 16)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Room Type"
        '
        'cboDiscount
        '
        Me.cboDiscount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDiscount.Location = New System.Drawing.Point(416, 56)
        Me.cboDiscount.Name = "cboDiscount"
        Me.cboDiscount.Size = New System.Drawing.Size(121, 24)
        Me.cboDiscount.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(280, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Discount"
        '
        'cboStatus
        '
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.Location = New System.Drawing.Point(632, 56)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(121, 24)
        Me.cboStatus.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(544, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Status"
        '
        'txtPostTo
        '
        Me.txtPostTo.Location = New System.Drawing.Point(136, 48)
        Me.txtPostTo.Name = "txtPostTo"
        Me.txtPostTo.Size = New System.Drawing.Size(96, 23)
        Me.txtPostTo.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(88, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "To"
        '
        'txtPostFrom
        '
        Me.txtPostFrom.Location = New System.Drawing.Point(136, 24)
        Me.txtPostFrom.Name = "txtPostFrom"
        Me.txtPostFrom.Size = New System.Drawing.Size(96, 23)
        Me.txtPostFrom.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Posted"
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Location = New System.Drawing.Point(900, 25)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 126
        Me.Cal1.Visible = False
        '
        'frmSetIntCGE
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.Controls.Add(Me.Cal1)
        Me.Controls.Add(Me.GroupBox4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmSetIntCGE"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSetIntCGE"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdRecommends, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.pbEffThru, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEffFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPostTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPostFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
