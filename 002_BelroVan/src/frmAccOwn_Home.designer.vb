<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccOwn_Home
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccOwn_Home))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtContactEmail = New System.Windows.Forms.TextBox()
        Me.txtContactFaxExt = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtContactFax = New System.Windows.Forms.TextBox()
        Me.txtContactAreaCodeFax = New System.Windows.Forms.TextBox()
        Me.txtContactCountryCodeFax = New System.Windows.Forms.TextBox()
        Me.txtContactTelExt = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtContactTel = New System.Windows.Forms.TextBox()
        Me.txtContactAreaCode = New System.Windows.Forms.TextBox()
        Me.txtContactCountryCode = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cboPhoneType1 = New System.Windows.Forms.ComboBox()
        Me.cboPhoneType2 = New System.Windows.Forms.ComboBox()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtLastYTD_ADR = New System.Windows.Forms.TextBox()
        Me.txtLastMTD_ADR = New System.Windows.Forms.TextBox()
        Me.txtCurYTD_ADR = New System.Windows.Forms.TextBox()
        Me.txtCurMTD_ADR = New System.Windows.Forms.TextBox()
        Me.txtLastYTDNights = New System.Windows.Forms.TextBox()
        Me.txtLastMTDNights = New System.Windows.Forms.TextBox()
        Me.txtCurYTDNights = New System.Windows.Forms.TextBox()
        Me.txtCurMTDNights = New System.Windows.Forms.TextBox()
        Me.txtLastYTDRev = New System.Windows.Forms.TextBox()
        Me.txtLastMTDRev = New System.Windows.Forms.TextBox()
        Me.txtCurYTDRev = New System.Windows.Forms.TextBox()
        Me.txtCurMTDRev = New System.Windows.Forms.TextBox()
        Me.txtPdTo = New System.Windows.Forms.TextBox()
        Me.txtPdFrom = New System.Windows.Forms.TextBox()
        Me.btnRArrow = New System.Windows.Forms.Button()
        Me.btnLArow = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnModify = New System.Windows.Forms.PictureBox()
        Me.lblFName = New System.Windows.Forms.Label()
        Me.lblLName = New System.Windows.Forms.Label()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.btnAddNew = New System.Windows.Forms.PictureBox()
        Me.btn1099No = New System.Windows.Forms.RadioButton()
        Me.btn1099Yes = New System.Windows.Forms.RadioButton()
        Me.txtFedID = New System.Windows.Forms.TextBox()
        Me.txtZip = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtAdd2 = New System.Windows.Forms.TextBox()
        Me.txtAdd1 = New System.Windows.Forms.TextBox()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.cboRoom = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.txtFName = New System.Windows.Forms.TextBox()
        Me.cboOwnerName = New System.Windows.Forms.ComboBox()
        Me.btnRemove = New System.Windows.Forms.PictureBox()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.pbSave = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.btnModify, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnAddNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnRemove, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.txtComments)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(904, 536)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "OWNER INFORMATION"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtContactEmail)
        Me.GroupBox3.Controls.Add(Me.txtContactFaxExt)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.txtContactFax)
        Me.GroupBox3.Controls.Add(Me.txtContactAreaCodeFax)
        Me.GroupBox3.Controls.Add(Me.txtContactCountryCodeFax)
        Me.GroupBox3.Controls.Add(Me.txtContactTelExt)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.txtContactTel)
        Me.GroupBox3.Controls.Add(Me.txtContactAreaCode)
        Me.GroupBox3.Controls.Add(Me.txtContactCountryCode)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.cboPhoneType1)
        Me.GroupBox3.Controls.Add(Me.cboPhoneType2)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 344)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(432, 168)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "CONTACT INFORMATION"
        '
        'txtContactEmail
        '
        Me.txtContactEmail.Location = New System.Drawing.Point(144, 86)
        Me.txtContactEmail.MaxLength = 50
        Me.txtContactEmail.Name = "txtContactEmail"
        Me.txtContactEmail.Size = New System.Drawing.Size(280, 22)
        Me.txtContactEmail.TabIndex = 16
        '
        'txtContactFaxExt
        '
        Me.txtContactFaxExt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactFaxExt.Location = New System.Drawing.Point(352, 62)
        Me.txtContactFaxExt.Name = "txtContactFaxExt"
        Me.txtContactFaxExt.Size = New System.Drawing.Size(72, 21)
        Me.txtContactFaxExt.TabIndex = 15
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(296, 62)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 20)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "EXT"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtContactFax
        '
        Me.txtContactFax.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactFax.Location = New System.Drawing.Point(208, 62)
        Me.txtContactFax.MaxLength = 9
        Me.txtContactFax.Name = "txtContactFax"
        Me.txtContactFax.Size = New System.Drawing.Size(80, 21)
        Me.txtContactFax.TabIndex = 13
        '
        'txtContactAreaCodeFax
        '
        Me.txtContactAreaCodeFax.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactAreaCodeFax.Location = New System.Drawing.Point(176, 62)
        Me.txtContactAreaCodeFax.MaxLength = 4
        Me.txtContactAreaCodeFax.Name = "txtContactAreaCodeFax"
        Me.txtContactAreaCodeFax.Size = New System.Drawing.Size(32, 21)
        Me.txtContactAreaCodeFax.TabIndex = 12
        '
        'txtContactCountryCodeFax
        '
        Me.txtContactCountryCodeFax.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactCountryCodeFax.Location = New System.Drawing.Point(144, 62)
        Me.txtContactCountryCodeFax.Name = "txtContactCountryCodeFax"
        Me.txtContactCountryCodeFax.Size = New System.Drawing.Size(32, 21)
        Me.txtContactCountryCodeFax.TabIndex = 11
        '
        'txtContactTelExt
        '
        Me.txtContactTelExt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactTelExt.Location = New System.Drawing.Point(352, 38)
        Me.txtContactTelExt.Name = "txtContactTelExt"
        Me.txtContactTelExt.Size = New System.Drawing.Size(72, 21)
        Me.txtContactTelExt.TabIndex = 10
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(296, 38)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 20)
        Me.Label16.TabIndex = 9
        Me.Label16.Text = "EXT"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtContactTel
        '
        Me.txtContactTel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactTel.Location = New System.Drawing.Point(208, 38)
        Me.txtContactTel.MaxLength = 9
        Me.txtContactTel.Name = "txtContactTel"
        Me.txtContactTel.Size = New System.Drawing.Size(80, 21)
        Me.txtContactTel.TabIndex = 8
        '
        'txtContactAreaCode
        '
        Me.txtContactAreaCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactAreaCode.Location = New System.Drawing.Point(176, 38)
        Me.txtContactAreaCode.MaxLength = 4
        Me.txtContactAreaCode.Name = "txtContactAreaCode"
        Me.txtContactAreaCode.Size = New System.Drawing.Size(32, 21)
        Me.txtContactAreaCode.TabIndex = 7
        '
        'txtContactCountryCode
        '
        Me.txtContactCountryCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactCountryCode.Location = New System.Drawing.Point(144, 38)
        Me.txtContactCountryCode.Name = "txtContactCountryCode"
        Me.txtContactCountryCode.Size = New System.Drawing.Size(32, 21)
        Me.txtContactCountryCode.TabIndex = 6
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 86)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(136, 20)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "EMAIL"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboPhoneType1
        '
        Me.cboPhoneType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneType1.Location = New System.Drawing.Point(80, 38)
        Me.cboPhoneType1.Name = "cboPhoneType1"
        Me.cboPhoneType1.Size = New System.Drawing.Size(64, 22)
        Me.cboPhoneType1.TabIndex = 45
        Me.cboPhoneType1.Tag = "PhoneType1"
        '
        'cboPhoneType2
        '
        Me.cboPhoneType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneType2.Location = New System.Drawing.Point(80, 62)
        Me.cboPhoneType2.Name = "cboPhoneType2"
        Me.cboPhoneType2.Size = New System.Drawing.Size(64, 22)
        Me.cboPhoneType2.TabIndex = 46
        Me.cboPhoneType2.Tag = "PhoneType2"
        '
        'txtComments
        '
        Me.txtComments.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComments.Location = New System.Drawing.Point(449, 382)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(447, 118)
        Me.txtComments.TabIndex = 4
        Me.txtComments.Visible = False
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(446, 355)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 24)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "Comments"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label17.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtLastYTD_ADR)
        Me.GroupBox4.Controls.Add(Me.txtLastMTD_ADR)
        Me.GroupBox4.Controls.Add(Me.txtCurYTD_ADR)
        Me.GroupBox4.Controls.Add(Me.txtCurMTD_ADR)
        Me.GroupBox4.Controls.Add(Me.txtLastYTDNights)
        Me.GroupBox4.Controls.Add(Me.txtLastMTDNights)
        Me.GroupBox4.Controls.Add(Me.txtCurYTDNights)
        Me.GroupBox4.Controls.Add(Me.txtCurMTDNights)
        Me.GroupBox4.Controls.Add(Me.txtLastYTDRev)
        Me.GroupBox4.Controls.Add(Me.txtLastMTDRev)
        Me.GroupBox4.Controls.Add(Me.txtCurYTDRev)
        Me.GroupBox4.Controls.Add(Me.txtCurMTDRev)
        Me.GroupBox4.Controls.Add(Me.txtPdTo)
        Me.GroupBox4.Controls.Add(Me.txtPdFrom)
        Me.GroupBox4.Controls.Add(Me.btnRArrow)
        Me.GroupBox4.Controls.Add(Me.btnLArow)
        Me.GroupBox4.Controls.Add(Me.Label28)
        Me.GroupBox4.Controls.Add(Me.Label27)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Location = New System.Drawing.Point(448, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(448, 312)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "REVENUE"
        '
        'txtLastYTD_ADR
        '
        Me.txtLastYTD_ADR.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastYTD_ADR.Location = New System.Drawing.Point(344, 242)
        Me.txtLastYTD_ADR.Name = "txtLastYTD_ADR"
        Me.txtLastYTD_ADR.ReadOnly = True
        Me.txtLastYTD_ADR.Size = New System.Drawing.Size(88, 21)
        Me.txtLastYTD_ADR.TabIndex = 41
        Me.txtLastYTD_ADR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLastMTD_ADR
        '
        Me.txtLastMTD_ADR.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastMTD_ADR.Location = New System.Drawing.Point(256, 242)
        Me.txtLastMTD_ADR.Name = "txtLastMTD_ADR"
        Me.txtLastMTD_ADR.ReadOnly = True
        Me.txtLastMTD_ADR.Size = New System.Drawing.Size(88, 21)
        Me.txtLastMTD_ADR.TabIndex = 40
        Me.txtLastMTD_ADR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCurYTD_ADR
        '
        Me.txtCurYTD_ADR.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurYTD_ADR.Location = New System.Drawing.Point(168, 242)
        Me.txtCurYTD_ADR.Name = "txtCurYTD_ADR"
        Me.txtCurYTD_ADR.ReadOnly = True
        Me.txtCurYTD_ADR.Size = New System.Drawing.Size(88, 21)
        Me.txtCurYTD_ADR.TabIndex = 39
        Me.txtCurYTD_ADR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCurMTD_ADR
        '
        Me.txtCurMTD_ADR.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurMTD_ADR.Location = New System.Drawing.Point(80, 242)
        Me.txtCurMTD_ADR.Name = "txtCurMTD_ADR"
        Me.txtCurMTD_ADR.ReadOnly = True
        Me.txtCurMTD_ADR.Size = New System.Drawing.Size(88, 21)
        Me.txtCurMTD_ADR.TabIndex = 38
        Me.txtCurMTD_ADR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLastYTDNights
        '
        Me.txtLastYTDNights.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastYTDNights.Location = New System.Drawing.Point(344, 212)
        Me.txtLastYTDNights.Name = "txtLastYTDNights"
        Me.txtLastYTDNights.ReadOnly = True
        Me.txtLastYTDNights.Size = New System.Drawing.Size(88, 21)
        Me.txtLastYTDNights.TabIndex = 37
        Me.txtLastYTDNights.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLastMTDNights
        '
        Me.txtLastMTDNights.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastMTDNights.Location = New System.Drawing.Point(256, 212)
        Me.txtLastMTDNights.Name = "txtLastMTDNights"
        Me.txtLastMTDNights.ReadOnly = True
        Me.txtLastMTDNights.Size = New System.Drawing.Size(88, 21)
        Me.txtLastMTDNights.TabIndex = 36
        Me.txtLastMTDNights.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCurYTDNights
        '
        Me.txtCurYTDNights.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurYTDNights.Location = New System.Drawing.Point(168, 212)
        Me.txtCurYTDNights.Name = "txtCurYTDNights"
        Me.txtCurYTDNights.ReadOnly = True
        Me.txtCurYTDNights.Size = New System.Drawing.Size(88, 21)
        Me.txtCurYTDNights.TabIndex = 35
        Me.txtCurYTDNights.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCurMTDNights
        '
        Me.txtCurMTDNights.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurMTDNights.Location = New System.Drawing.Point(80, 212)
        Me.txtCurMTDNights.Name = "txtCurMTDNights"
        Me.txtCurMTDNights.ReadOnly = True
        Me.txtCurMTDNights.Size = New System.Drawing.Size(88, 21)
        Me.txtCurMTDNights.TabIndex = 34
        Me.txtCurMTDNights.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLastYTDRev
        '
        Me.txtLastYTDRev.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastYTDRev.Location = New System.Drawing.Point(344, 184)
        Me.txtLastYTDRev.Name = "txtLastYTDRev"
        Me.txtLastYTDRev.ReadOnly = True
        Me.txtLastYTDRev.Size = New System.Drawing.Size(88, 21)
        Me.txtLastYTDRev.TabIndex = 33
        Me.txtLastYTDRev.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLastMTDRev
        '
        Me.txtLastMTDRev.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastMTDRev.Location = New System.Drawing.Point(256, 184)
        Me.txtLastMTDRev.Name = "txtLastMTDRev"
        Me.txtLastMTDRev.ReadOnly = True
        Me.txtLastMTDRev.Size = New System.Drawing.Size(88, 21)
        Me.txtLastMTDRev.TabIndex = 32
        Me.txtLastMTDRev.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCurYTDRev
        '
        Me.txtCurYTDRev.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurYTDRev.Location = New System.Drawing.Point(168, 184)
        Me.txtCurYTDRev.Name = "txtCurYTDRev"
        Me.txtCurYTDRev.ReadOnly = True
        Me.txtCurYTDRev.Size = New System.Drawing.Size(88, 21)
        Me.txtCurYTDRev.TabIndex = 31
        Me.txtCurYTDRev.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCurMTDRev
        '
        Me.txtCurMTDRev.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurMTDRev.Location = New System.Drawing.Point(80, 184)
        Me.txtCurMTDRev.Name = "txtCurMTDRev"
        Me.txtCurMTDRev.ReadOnly = True
        Me.txtCurMTDRev.Size = New System.Drawing.Size(88, 21)
        Me.txtCurMTDRev.TabIndex = 30
        Me.txtCurMTDRev.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPdTo
        '
        Me.txtPdTo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPdTo.Location = New System.Drawing.Point(216, 40)
        Me.txtPdTo.Name = "txtPdTo"
        Me.txtPdTo.ReadOnly = True
        Me.txtPdTo.Size = New System.Drawing.Size(72, 21)
        Me.txtPdTo.TabIndex = 29
        '
        'txtPdFrom
        '
        Me.txtPdFrom.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPdFrom.Location = New System.Drawing.Point(88, 40)
        Me.txtPdFrom.Name = "txtPdFrom"
        Me.txtPdFrom.ReadOnly = True
        Me.txtPdFrom.Size = New System.Drawing.Size(80, 21)
        Me.txtPdFrom.TabIndex = 28
        '
        'btnRArrow
        '
        Me.btnRArrow.BackColor = System.Drawing.Color.Transparent
        Me.btnRArrow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRArrow.ForeColor = System.Drawing.Color.Transparent
        Me.btnRArrow.Image = CType(resources.GetObject("btnRArrow.Image"), System.Drawing.Image)
        Me.btnRArrow.Location = New System.Drawing.Point(376, 32)
        Me.btnRArrow.Name = "btnRArrow"
        Me.btnRArrow.Size = New System.Drawing.Size(32, 32)
        Me.btnRArrow.TabIndex = 27
        Me.btnRArrow.UseVisualStyleBackColor = False
        '
        'btnLArow
        '
        Me.btnLArow.BackColor = System.Drawing.Color.Transparent
        Me.btnLArow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLArow.ForeColor = System.Drawing.Color.Transparent
        Me.btnLArow.Image = CType(resources.GetObject("btnLArow.Image"), System.Drawing.Image)
        Me.btnLArow.Location = New System.Drawing.Point(336, 32)
        Me.btnLArow.Name = "btnLArow"
        Me.btnLArow.Size = New System.Drawing.Size(40, 32)
        Me.btnLArow.TabIndex = 26
        Me.btnLArow.UseVisualStyleBackColor = False
        '
        'Label28
        '
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label28.Location = New System.Drawing.Point(344, 152)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(88, 24)
        Me.Label28.TabIndex = 13
        Me.Label28.Text = "YTD"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Location = New System.Drawing.Point(256, 152)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 24)
        Me.Label27.TabIndex = 12
        Me.Label27.Text = "MTD"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.Location = New System.Drawing.Point(168, 152)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(88, 24)
        Me.Label26.TabIndex = 11
        Me.Label26.Text = "YTD"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Location = New System.Drawing.Point(80, 152)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(88, 24)
        Me.Label25.TabIndex = 10
        Me.Label25.Text = "MTD"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(256, 128)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(176, 23)
        Me.Label24.TabIndex = 9
        Me.Label24.Text = "LAST YEAR"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(80, 128)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(176, 23)
        Me.Label23.TabIndex = 8
        Me.Label23.Text = "THIS YEAR"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 242)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(80, 20)
        Me.Label22.TabIndex = 7
        Me.Label22.Text = "ADR"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(8, 215)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(80, 20)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "# NIGHTS"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 184)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(80, 20)
        Me.Label20.TabIndex = 5
        Me.Label20.Text = "REVENUE"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(176, 40)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(32, 24)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "TO"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(8, 40)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(64, 20)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "PERIOD"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnModify)
        Me.GroupBox2.Controls.Add(Me.lblFName)
        Me.GroupBox2.Controls.Add(Me.lblLName)
        Me.GroupBox2.Controls.Add(Me.cboCountry)
        Me.GroupBox2.Controls.Add(Me.btnAddNew)
        Me.GroupBox2.Controls.Add(Me.btn1099No)
        Me.GroupBox2.Controls.Add(Me.btn1099Yes)
        Me.GroupBox2.Controls.Add(Me.txtFedID)
        Me.GroupBox2.Controls.Add(Me.txtZip)
        Me.GroupBox2.Controls.Add(Me.txtCity)
        Me.GroupBox2.Controls.Add(Me.txtAdd2)
        Me.GroupBox2.Controls.Add(Me.txtAdd1)
        Me.GroupBox2.Controls.Add(Me.cboCategory)
        Me.GroupBox2.Controls.Add(Me.cboRoom)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtLName)
        Me.GroupBox2.Controls.Add(Me.txtFName)
        Me.GroupBox2.Controls.Add(Me.cboOwnerName)
        Me.GroupBox2.Controls.Add(Me.btnRemove)
        Me.GroupBox2.Controls.Add(Me.txtState)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(432, 312)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'btnModify
        '
        Me.btnModify.Image = CType(resources.GetObject("btnModify.Image"), System.Drawing.Image)
        Me.btnModify.Location = New System.Drawing.Point(360, 37)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.Size = New System.Drawing.Size(59, 20)
        Me.btnModify.TabIndex = 220
        Me.btnModify.TabStop = False
        Me.btnModify.Visible = False
        '
        'lblFName
        '
        Me.lblFName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFName.Location = New System.Drawing.Point(285, 45)
        Me.lblFName.Name = "lblFName"
        Me.lblFName.Size = New System.Drawing.Size(72, 15)
        Me.lblFName.TabIndex = 29
        Me.lblFName.Text = "First Name"
        Me.lblFName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFName.Visible = False
        '
        'lblLName
        '
        Me.lblLName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLName.Location = New System.Drawing.Point(140, 46)
        Me.lblLName.Name = "lblLName"
        Me.lblLName.Size = New System.Drawing.Size(72, 15)
        Me.lblLName.TabIndex = 28
        Me.lblLName.Text = "Last Name"
        Me.lblLName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLName.Visible = False
        '
        'cboCountry
        '
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.Location = New System.Drawing.Point(144, 193)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(176, 22)
        Me.cboCountry.TabIndex = 18
        '
        'btnAddNew
        '
        Me.btnAddNew.Image = CType(resources.GetObject("btnAddNew.Image"), System.Drawing.Image)
        Me.btnAddNew.Location = New System.Drawing.Point(360, 15)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(59, 20)
        Me.btnAddNew.TabIndex = 26
        Me.btnAddNew.TabStop = False
        '
        'btn1099No
        '
        Me.btn1099No.Location = New System.Drawing.Point(286, 242)
        Me.btn1099No.Name = "btn1099No"
        Me.btn1099No.Size = New System.Drawing.Size(126, 24)
        Me.btn1099No.TabIndex = 25
        Me.btn1099No.Text = "NO"
        '
        'btn1099Yes
        '
        Me.btn1099Yes.Location = New System.Drawing.Point(160, 242)
        Me.btn1099Yes.Name = "btn1099Yes"
        Me.btn1099Yes.Size = New System.Drawing.Size(126, 24)
        Me.btn1099Yes.TabIndex = 24
        Me.btn1099Yes.Text = "YES"
        '
        'txtFedID
        '
        Me.txtFedID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFedID.Location = New System.Drawing.Point(144, 218)
        Me.txtFedID.Name = "txtFedID"
        Me.txtFedID.Size = New System.Drawing.Size(176, 21)
        Me.txtFedID.TabIndex = 22
        '
        'txtZip
        '
        Me.txtZip.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZip.Location = New System.Drawing.Point(328, 167)
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(96, 21)
        Me.txtZip.TabIndex = 12
        '
        'txtCity
        '
        Me.txtCity.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.Location = New System.Drawing.Point(144, 141)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(280, 21)
        Me.txtCity.TabIndex = 14
        '
        'txtAdd2
        '
        Me.txtAdd2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdd2.Location = New System.Drawing.Point(144, 113)
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(280, 21)
        Me.txtAdd2.TabIndex = 10
        '
        'txtAdd1
        '
        Me.txtAdd1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdd1.Location = New System.Drawing.Point(144, 88)
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(280, 21)
        Me.txtAdd1.TabIndex = 8
        '
        'cboCategory
        '
        Me.cboCategory.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCategory.Location = New System.Drawing.Point(144, 267)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(96, 21)
        Me.cboCategory.TabIndex = 27
        '
        'cboRoom
        '
        Me.cboRoom.DropDownWidth = 280
        Me.cboRoom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRoom.Location = New System.Drawing.Point(144, 16)
        Me.cboRoom.Name = "cboRoom"
        Me.cboRoom.Size = New System.Drawing.Size(208, 22)
        Me.cboRoom.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 267)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(136, 21)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "CATEGORY CODE"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 244)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(136, 21)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "FORM 1099 ?"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 218)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(136, 21)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "FEDERAL TAX ID"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 192)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(136, 21)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "COUNTRY"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(224, 167)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 21)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "ZIP CODE"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 166)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(136, 21)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "STATE/PROV"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 140)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(136, 21)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "CITY"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 111)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 21)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "ADDRESS #2"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 21)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "ADDRESS #1"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 21)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "OWNERS NAME"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ROOM #"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLName
        '
        Me.txtLName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLName.Location = New System.Drawing.Point(144, 62)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(144, 21)
        Me.txtLName.TabIndex = 5
        '
        'txtFName
        '
        Me.txtFName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFName.Location = New System.Drawing.Point(288, 62)
        Me.txtFName.Name = "txtFName"
        Me.txtFName.Size = New System.Drawing.Size(136, 21)
        Me.txtFName.TabIndex = 6
        '
        'cboOwnerName
        '
        Me.cboOwnerName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboOwnerName.Location = New System.Drawing.Point(144, 60)
        Me.cboOwnerName.Name = "cboOwnerName"
        Me.cboOwnerName.Size = New System.Drawing.Size(208, 22)
        Me.cboOwnerName.TabIndex = 4
        '
        'btnRemove
        '
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.Location = New System.Drawing.Point(360, 62)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(59, 20)
        Me.btnRemove.TabIndex = 221
        Me.btnRemove.TabStop = False
        Me.btnRemove.Visible = False
        '
        'txtState
        '
        Me.txtState.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtState.Location = New System.Drawing.Point(143, 167)
        Me.txtState.MaxLength = 5
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(72, 21)
        Me.txtState.TabIndex = 16
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(179, 584)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(157, 20)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "FAX NUMBER"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label14.Visible = False
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(176, 560)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(167, 20)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "PHONE NUMBER"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label13.Visible = False
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(496, 560)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 44
        Me.pbCancel.TabStop = False
        Me.pbCancel.Visible = False
        '
        'pbSave
        '
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.Location = New System.Drawing.Point(376, 560)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(90, 45)
        Me.pbSave.TabIndex = 43
        Me.pbSave.TabStop = False
        Me.pbSave.Visible = False
        '
        'frmAccOwn_Home
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbCancel)
        Me.Controls.Add(Me.pbSave)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccOwn_Home"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.btnModify, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnAddNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnRemove, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtFedID As System.Windows.Forms.TextBox
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFName As System.Windows.Forms.TextBox
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents cboRoom As System.Windows.Forms.ComboBox
    Friend WithEvents cboOwnerName As System.Windows.Forms.ComboBox
    Friend WithEvents btn1099No As System.Windows.Forms.RadioButton
    Friend WithEvents btn1099Yes As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtContactEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtContactFaxExt As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtContactFax As System.Windows.Forms.TextBox
    Friend WithEvents txtContactAreaCodeFax As System.Windows.Forms.TextBox
    Friend WithEvents txtContactCountryCodeFax As System.Windows.Forms.TextBox
    Friend WithEvents txtContactTelExt As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtContactTel As System.Windows.Forms.TextBox
    Friend WithEvents txtContactAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents txtContactCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnRArrow As System.Windows.Forms.Button
    Friend WithEvents btnLArow As System.Windows.Forms.Button
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents btnAddNew As System.Windows.Forms.PictureBox
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd1 As System.Windows.Forms.TextBox
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents pbSave As System.Windows.Forms.PictureBox
    Friend WithEvents lblLName As System.Windows.Forms.Label
    Friend WithEvents btnModify As System.Windows.Forms.PictureBox
    Friend WithEvents lblFName As System.Windows.Forms.Label
    Friend WithEvents btnRemove As System.Windows.Forms.PictureBox
    Friend WithEvents txtPdFrom As System.Windows.Forms.TextBox
    Friend WithEvents txtPdTo As System.Windows.Forms.TextBox
    Friend WithEvents txtLastYTDRev As System.Windows.Forms.TextBox
    Friend WithEvents txtLastMTDRev As System.Windows.Forms.TextBox
    Friend WithEvents txtCurYTDRev As System.Windows.Forms.TextBox
    Friend WithEvents txtCurMTDRev As System.Windows.Forms.TextBox
    Friend WithEvents txtLastYTDNights As System.Windows.Forms.TextBox
    Friend WithEvents txtLastMTDNights As System.Windows.Forms.TextBox
    Friend WithEvents txtCurYTDNights As System.Windows.Forms.TextBox
    Friend WithEvents txtCurMTDNights As System.Windows.Forms.TextBox
    Friend WithEvents txtLastYTD_ADR As System.Windows.Forms.TextBox
    Friend WithEvents txtLastMTD_ADR As System.Windows.Forms.TextBox
    Friend WithEvents txtCurYTD_ADR As System.Windows.Forms.TextBox
    Friend WithEvents txtCurMTD_ADR As System.Windows.Forms.TextBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents cboPhoneType1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboPhoneType2 As System.Windows.Forms.ComboBox
End Class
