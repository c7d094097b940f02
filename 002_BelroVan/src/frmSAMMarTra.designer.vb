<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSAMMarTra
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSAMMarTra))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtState1 = New System.Windows.Forms.TextBox()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.cboTravelAgent = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtOverNights2 = New BelroVan.Controls.DataColumnBox()
        Me.txtOverRev2 = New BelroVan.Controls.DataColumnBox()
        Me.txtYTDNights2 = New BelroVan.Controls.DataColumnBox()
        Me.txtOverNights1 = New BelroVan.Controls.DataColumnBox()
        Me.txtOverRev1 = New BelroVan.Controls.DataColumnBox()
        Me.txtYTDNights1 = New BelroVan.Controls.DataColumnBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtZipcode2 = New System.Windows.Forms.TextBox()
        Me.txtZipcode1 = New System.Windows.Forms.TextBox()
        Me.cboFax = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboEmail = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboCountry2 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboCountry1 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboIATA2 = New System.Windows.Forms.ComboBox()
        Me.cboSource2 = New System.Windows.Forms.ComboBox()
        Me.cboIATA1 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboSource1 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtYTDRev2 = New BelroVan.Controls.DataColumnBox()
        Me.txtResMade2 = New BelroVan.Controls.DataColumnBox()
        Me.txtResArrival2 = New BelroVan.Controls.DataColumnBox()
        Me.txtYTDRev1 = New BelroVan.Controls.DataColumnBox()
        Me.txtResMade1 = New BelroVan.Controls.DataColumnBox()
        Me.txtResArrival1 = New BelroVan.Controls.DataColumnBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.pbMadeStart = New System.Windows.Forms.PictureBox()
        Me.pbMadeEnd = New System.Windows.Forms.PictureBox()
        Me.pbArrivalEnd = New System.Windows.Forms.PictureBox()
        Me.pbArrivalStart = New System.Windows.Forms.PictureBox()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.pbProcess = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbMadeStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMadeEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrivalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbProcess, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtState1)
        Me.GroupBox1.Controls.Add(Me.txtState)
        Me.GroupBox1.Controls.Add(Me.pbMadeStart)
        Me.GroupBox1.Controls.Add(Me.pbMadeEnd)
        Me.GroupBox1.Controls.Add(Me.pbArrivalEnd)
        Me.GroupBox1.Controls.Add(Me.pbArrivalStart)
        Me.GroupBox1.Controls.Add(Me.Cal1)
        Me.GroupBox1.Controls.Add(Me.pbCancel)
        Me.GroupBox1.Controls.Add(Me.pbProcess)
        Me.GroupBox1.Controls.Add(Me.cboTravelAgent)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.txtOverNights2)
        Me.GroupBox1.Controls.Add(Me.txtOverRev2)
        Me.GroupBox1.Controls.Add(Me.txtYTDNights2)
        Me.GroupBox1.Controls.Add(Me.txtOverNights1)
        Me.GroupBox1.Controls.Add(Me.txtOverRev1)
        Me.GroupBox1.Controls.Add(Me.txtYTDNights1)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtZipcode2)
        Me.GroupBox1.Controls.Add(Me.txtZipcode1)
        Me.GroupBox1.Controls.Add(Me.cboFax)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.cboEmail)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.cboCountry2)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.cboCountry1)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.cboIATA2)
        Me.GroupBox1.Controls.Add(Me.cboSource2)
        Me.GroupBox1.Controls.Add(Me.cboIATA1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cboSource1)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtYTDRev2)
        Me.GroupBox1.Controls.Add(Me.txtResMade2)
        Me.GroupBox1.Controls.Add(Me.txtResArrival2)
        Me.GroupBox1.Controls.Add(Me.txtYTDRev1)
        Me.GroupBox1.Controls.Add(Me.txtResMade1)
        Me.GroupBox1.Controls.Add(Me.txtResArrival1)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 595)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "SEARCH PARAMETER"
        '
        'txtState1
        '
        Me.txtState1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtState1.Location = New System.Drawing.Point(294, 192)
        Me.txtState1.MaxLength = 5
        Me.txtState1.Name = "txtState1"
        Me.txtState1.Size = New System.Drawing.Size(60, 21)
        Me.txtState1.TabIndex = 8
        '
        'txtState
        '
        Me.txtState.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtState.Location = New System.Drawing.Point(170, 191)
        Me.txtState.MaxLength = 5
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(60, 21)
        Me.txtState.TabIndex = 7
        '
        'Cal1
        '
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(606, 332)
        Me.Cal1.MaxSelectionCount = 1
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 109
        Me.Cal1.Visible = False
        '
        'cboTravelAgent
        '
        Me.cboTravelAgent.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTravelAgent.Location = New System.Drawing.Point(170, 75)
        Me.cboTravelAgent.Name = "cboTravelAgent"
        Me.cboTravelAgent.Size = New System.Drawing.Size(123, 22)
        Me.cboTravelAgent.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 23)
        Me.Label1.TabIndex = 102
        Me.Label1.Text = "T/A TYPE"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(426, 220)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(181, 23)
        Me.Label29.TabIndex = 100
        Me.Label29.Text = "OVERALL NIGHTS"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOverNights2
        '
        Me.txtOverNights2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.Yes
        Me.txtOverNights2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.[Integer]
        Me.txtOverNights2.Enabled = False
        Me.txtOverNights2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverNights2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtOverNights2.Location = New System.Drawing.Point(730, 220)
        Me.txtOverNights2.Name = "txtOverNights2"
        Me.txtOverNights2.Size = New System.Drawing.Size(124, 22)
        Me.txtOverNights2.TabIndex = 24
        Me.txtOverNights2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOverNights2.Value = ""
        '
        'txtOverRev2
        '
        Me.txtOverRev2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.Yes
        Me.txtOverRev2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.[Decimal]
        Me.txtOverRev2.Enabled = False
        Me.txtOverRev2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverRev2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Currency
        Me.txtOverRev2.Location = New System.Drawing.Point(730, 191)
        Me.txtOverRev2.Name = "txtOverRev2"
        Me.txtOverRev2.Size = New System.Drawing.Size(124, 22)
        Me.txtOverRev2.TabIndex = 22
        Me.txtOverRev2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOverRev2.Value = ""
        '
        'txtYTDNights2
        '
        Me.txtYTDNights2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.Yes
        Me.txtYTDNights2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.[Integer]
        Me.txtYTDNights2.Enabled = False
        Me.txtYTDNights2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYTDNights2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtYTDNights2.Location = New System.Drawing.Point(730, 162)
        Me.txtYTDNights2.Name = "txtYTDNights2"
        Me.txtYTDNights2.Size = New System.Drawing.Size(124, 22)
        Me.txtYTDNights2.TabIndex = 20
        Me.txtYTDNights2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtYTDNights2.Value = ""
        '
        'txtOverNights1
        '
        Me.txtOverNights1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.Yes
        Me.txtOverNights1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.[Integer]
        Me.txtOverNights1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverNights1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtOverNights1.Location = New System.Drawing.Point(611, 220)
        Me.txtOverNights1.Name = "txtOverNights1"
        Me.txtOverNights1.Size = New System.Drawing.Size(118, 22)
        Me.txtOverNights1.TabIndex = 23
        Me.txtOverNights1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOverNights1.Value = ""
        '
        'txtOverRev1
        '
        Me.txtOverRev1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.Yes
        Me.txtOverRev1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.[Decimal]
        Me.txtOverRev1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverRev1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Currency
        Me.txtOverRev1.Location = New System.Drawing.Point(611, 191)
        Me.txtOverRev1.Name = "txtOverRev1"
        Me.txtOverRev1.Size = New System.Drawing.Size(118, 22)
        Me.txtOverRev1.TabIndex = 21
        Me.txtOverRev1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOverRev1.Value = ""
        '
        'txtYTDNights1
        '
        Me.txtYTDNights1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.Yes
        Me.txtYTDNights1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.[Integer]
        Me.txtYTDNights1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYTDNights1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtYTDNights1.Location = New System.Drawing.Point(611, 162)
        Me.txtYTDNights1.Name = "txtYTDNights1"
        Me.txtYTDNights1.Size = New System.Drawing.Size(118, 22)
        Me.txtYTDNights1.TabIndex = 19
        Me.txtYTDNights1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtYTDNights1.Value = ""
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(426, 133)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(181, 23)
        Me.Label13.TabIndex = 79
        Me.Label13.Text = "YTD REVENUE"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(426, 162)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(181, 23)
        Me.Label14.TabIndex = 78
        Me.Label14.Text = "YTD NIGHTS"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(426, 191)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(181, 23)
        Me.Label15.TabIndex = 77
        Me.Label15.Text = "OVERALL REVENUE"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtZipcode2
        '
        Me.txtZipcode2.Enabled = False
        Me.txtZipcode2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZipcode2.Location = New System.Drawing.Point(294, 162)
        Me.txtZipcode2.Name = "txtZipcode2"
        Me.txtZipcode2.Size = New System.Drawing.Size(123, 22)
        Me.txtZipcode2.TabIndex = 6
        '
        'txtZipcode1
        '
        Me.txtZipcode1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZipcode1.Location = New System.Drawing.Point(170, 162)
        Me.txtZipcode1.Name = "txtZipcode1"
        Me.txtZipcode1.Size = New System.Drawing.Size(123, 22)
        Me.txtZipcode1.TabIndex = 5
        '
        'cboFax
        '
        Me.cboFax.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFax.Location = New System.Drawing.Point(170, 249)
        Me.cboFax.Name = "cboFax"
        Me.cboFax.Size = New System.Drawing.Size(123, 22)
        Me.cboFax.TabIndex = 11
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 249)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(152, 23)
        Me.Label8.TabIndex = 73
        Me.Label8.Text = "HAVE FAX #"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboEmail
        '
        Me.cboEmail.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEmail.Location = New System.Drawing.Point(170, 278)
        Me.cboEmail.Name = "cboEmail"
        Me.cboEmail.Size = New System.Drawing.Size(123, 22)
        Me.cboEmail.TabIndex = 12
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(12, 278)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(152, 23)
        Me.Label9.TabIndex = 71
        Me.Label9.Text = "HAVE EMAIL ADDR"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCountry2
        '
        Me.cboCountry2.Enabled = False
        Me.cboCountry2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCountry2.Location = New System.Drawing.Point(294, 220)
        Me.cboCountry2.Name = "cboCountry2"
        Me.cboCountry2.Size = New System.Drawing.Size(123, 22)
        Me.cboCountry2.TabIndex = 10
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(12, 162)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(152, 23)
        Me.Label10.TabIndex = 66
        Me.Label10.Text = "ZIP CODES"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(12, 191)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(152, 23)
        Me.Label11.TabIndex = 64
        Me.Label11.Text = "STATE/PROV"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCountry1
        '
        Me.cboCountry1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCountry1.Location = New System.Drawing.Point(170, 220)
        Me.cboCountry1.Name = "cboCountry1"
        Me.cboCountry1.Size = New System.Drawing.Size(123, 22)
        Me.cboCountry1.TabIndex = 9
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(12, 220)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(152, 23)
        Me.Label12.TabIndex = 62
        Me.Label12.Text = "COUNTRY"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboIATA2
        '
        Me.cboIATA2.Enabled = False
        Me.cboIATA2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIATA2.Location = New System.Drawing.Point(294, 104)
        Me.cboIATA2.Name = "cboIATA2"
        Me.cboIATA2.Size = New System.Drawing.Size(123, 22)
        Me.cboIATA2.TabIndex = 2
        '
        'cboSource2
        '
        Me.cboSource2.Enabled = False
        Me.cboSource2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSource2.Location = New System.Drawing.Point(294, 133)
        Me.cboSource2.Name = "cboSource2"
        Me.cboSource2.Size = New System.Drawing.Size(123, 22)
        Me.cboSource2.TabIndex = 4
        '
        'cboIATA1
        '
        Me.cboIATA1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIATA1.Location = New System.Drawing.Point(170, 104)
        Me.cboIATA1.Name = "cboIATA1"
        Me.cboIATA1.Size = New System.Drawing.Size(123, 22)
        Me.cboIATA1.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(152, 23)
        Me.Label6.TabIndex = 58
        Me.Label6.Text = "I.A.T.A. #"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboSource1
        '
        Me.cboSource1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSource1.Location = New System.Drawing.Point(170, 133)
        Me.cboSource1.Name = "cboSource1"
        Me.cboSource1.Size = New System.Drawing.Size(123, 22)
        Me.cboSource1.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 133)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(152, 23)
        Me.Label7.TabIndex = 56
        Me.Label7.Text = "COMPANY CODES"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(475, 39)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(131, 23)
        Me.Label5.TabIndex = 55
        Me.Label5.Text = "SELECTION"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(613, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(240, 23)
        Me.Label4.TabIndex = 54
        Me.Label4.Text = "RANGES"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(39, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 23)
        Me.Label3.TabIndex = 53
        Me.Label3.Text = "SELECTION"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(170, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(244, 23)
        Me.Label2.TabIndex = 52
        Me.Label2.Text = "RANGE"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtYTDRev2
        '
        Me.txtYTDRev2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.Yes
        Me.txtYTDRev2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.[Decimal]
        Me.txtYTDRev2.Enabled = False
        Me.txtYTDRev2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYTDRev2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Currency
        Me.txtYTDRev2.Location = New System.Drawing.Point(730, 133)
        Me.txtYTDRev2.Name = "txtYTDRev2"
        Me.txtYTDRev2.Size = New System.Drawing.Size(124, 22)
        Me.txtYTDRev2.TabIndex = 18
        Me.txtYTDRev2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtYTDRev2.Value = ""
        '
        'txtResMade2
        '
        Me.txtResMade2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.Yes
        Me.txtResMade2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.[Date]
        Me.txtResMade2.Enabled = False
        Me.txtResMade2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResMade2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.ShortDate
        Me.txtResMade2.Location = New System.Drawing.Point(730, 104)
        Me.txtResMade2.Name = "txtResMade2"
        Me.txtResMade2.Size = New System.Drawing.Size(96, 22)
        Me.txtResMade2.TabIndex = 16
        Me.txtResMade2.Value = ""
        '
        'txtResArrival2
        '
        Me.txtResArrival2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.Yes
        Me.txtResArrival2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.[Date]
        Me.txtResArrival2.Enabled = False
        Me.txtResArrival2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResArrival2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.ShortDate
        Me.txtResArrival2.Location = New System.Drawing.Point(730, 75)
        Me.txtResArrival2.Name = "txtResArrival2"
        Me.txtResArrival2.Size = New System.Drawing.Size(96, 22)
        Me.txtResArrival2.TabIndex = 14
        Me.txtResArrival2.Value = ""
        '
        'txtYTDRev1
        '
        Me.txtYTDRev1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.Yes
        Me.txtYTDRev1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.[Decimal]
        Me.txtYTDRev1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYTDRev1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Currency
        Me.txtYTDRev1.Location = New System.Drawing.Point(611, 133)
        Me.txtYTDRev1.Name = "txtYTDRev1"
        Me.txtYTDRev1.Size = New System.Drawing.Size(118, 22)
        Me.txtYTDRev1.TabIndex = 17
        Me.txtYTDRev1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtYTDRev1.Value = ""
        '
        'txtResMade1
        '
        Me.txtResMade1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.Yes
        Me.txtResMade1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.[Date]
        Me.txtResMade1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResMade1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.ShortDate
        Me.txtResMade1.Location = New System.Drawing.Point(611, 104)
        Me.txtResMade1.Name = "txtResMade1"
        Me.txtResMade1.Size = New System.Drawing.Size(90, 22)
        Me.txtResMade1.TabIndex = 15
        Me.txtResMade1.Value = ""
        '
        'txtResArrival1
        '
        Me.txtResArrival1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.Yes
        Me.txtResArrival1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.[Date]
        Me.txtResArrival1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResArrival1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.ShortDate
        Me.txtResArrival1.Location = New System.Drawing.Point(611, 75)
        Me.txtResArrival1.Name = "txtResArrival1"
        Me.txtResArrival1.Size = New System.Drawing.Size(90, 22)
        Me.txtResArrival1.TabIndex = 13
        Me.txtResArrival1.Value = ""
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(426, 75)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(181, 23)
        Me.Label23.TabIndex = 35
        Me.Label23.Text = "RES ARRIVAL DATE"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(426, 104)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(181, 23)
        Me.Label25.TabIndex = 33
        Me.Label25.Text = "RES  DATE MADE"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbMadeStart
        '
        Me.pbMadeStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbMadeStart.Location = New System.Drawing.Point(704, 105)
        Me.pbMadeStart.Name = "pbMadeStart"
        Me.pbMadeStart.Size = New System.Drawing.Size(25, 22)
        Me.pbMadeStart.TabIndex = 113
        Me.pbMadeStart.TabStop = False
        '
        'pbMadeEnd
        '
        Me.pbMadeEnd.Enabled = False
        Me.pbMadeEnd.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbMadeEnd.Location = New System.Drawing.Point(830, 105)
        Me.pbMadeEnd.Name = "pbMadeEnd"
        Me.pbMadeEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbMadeEnd.TabIndex = 112
        Me.pbMadeEnd.TabStop = False
        '
        'pbArrivalEnd
        '
        Me.pbArrivalEnd.Enabled = False
        Me.pbArrivalEnd.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbArrivalEnd.Location = New System.Drawing.Point(830, 76)
        Me.pbArrivalEnd.Name = "pbArrivalEnd"
        Me.pbArrivalEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbArrivalEnd.TabIndex = 111
        Me.pbArrivalEnd.TabStop = False
        '
        'pbArrivalStart
        '
        Me.pbArrivalStart.BackColor = System.Drawing.Color.Transparent
        Me.pbArrivalStart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbArrivalStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbArrivalStart.InitialImage = Nothing
        Me.pbArrivalStart.Location = New System.Drawing.Point(704, 76)
        Me.pbArrivalStart.Name = "pbArrivalStart"
        Me.pbArrivalStart.Size = New System.Drawing.Size(25, 22)
        Me.pbArrivalStart.TabIndex = 110
        Me.pbArrivalStart.TabStop = False
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(466, 526)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 105
        Me.pbCancel.TabStop = False
        '
        'pbProcess
        '
        Me.pbProcess.Image = CType(resources.GetObject("pbProcess.Image"), System.Drawing.Image)
        Me.pbProcess.Location = New System.Drawing.Point(348, 526)
        Me.pbProcess.Name = "pbProcess"
        Me.pbProcess.Size = New System.Drawing.Size(90, 45)
        Me.pbProcess.TabIndex = 104
        Me.pbProcess.TabStop = False
        '
        'frmSAMMarTra
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSAMMarTra"
        Me.Text = "frmSAMMarTra"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbMadeStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMadeEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrivalEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbProcess, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbProcess As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents cboTravelAgent As System.Windows.Forms.ComboBox
    Friend WithEvents txtOverNights2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtOverRev2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtYTDNights2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtOverNights1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtOverRev1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtYTDNights1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtZipcode2 As System.Windows.Forms.TextBox
    Friend WithEvents txtZipcode1 As System.Windows.Forms.TextBox
    Friend WithEvents cboFax As System.Windows.Forms.ComboBox
    Friend WithEvents cboEmail As System.Windows.Forms.ComboBox
    Friend WithEvents cboCountry2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboCountry1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboIATA2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboSource2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboIATA1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboSource1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtYTDRev2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtYTDRev1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtResArrival2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtResArrival1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtResMade2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtResMade1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents pbArrivalStart As System.Windows.Forms.PictureBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbMadeStart As System.Windows.Forms.PictureBox
    Friend WithEvents pbMadeEnd As System.Windows.Forms.PictureBox
    Friend WithEvents pbArrivalEnd As System.Windows.Forms.PictureBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtState1 As System.Windows.Forms.TextBox

End Class
