Partial Class frmSAMMarSou
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents pbProcess As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents txtZipCodes2 As System.Windows.Forms.TextBox
    Friend WithEvents txtZipCodes1 As System.Windows.Forms.TextBox
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents cboCountry2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboCountry1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboSource2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboDiscount2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboSource1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboDiscount1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboCategory2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboMarketSeg2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboReferral2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboCategory1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboMarketSeg1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboReferral1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboEmail As System.Windows.Forms.ComboBox
    Friend WithEvents cboFax As System.Windows.Forms.ComboBox
    Friend WithEvents txtYTDRev1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtResMade2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtResArrival2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtResMade1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtResArrival1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents pbArrivalStart As System.Windows.Forms.PictureBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbMadeEnd As System.Windows.Forms.PictureBox
    Friend WithEvents pbMadeStart As System.Windows.Forms.PictureBox
    Friend WithEvents txtYTDRev2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtOverRev1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtOverRev2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents pbArrivalEnd As System.Windows.Forms.PictureBox
    Friend WithEvents txtYTDNights1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtYTDNights2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtOverNights1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtOverNights2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtState1 As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSAMMarSou))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtState1 = New System.Windows.Forms.TextBox()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.txtOverNights2 = New BelroVan.Controls.DataColumnBox()
        Me.txtOverNights1 = New BelroVan.Controls.DataColumnBox()
        Me.txtYTDNights2 = New BelroVan.Controls.DataColumnBox()
        Me.txtYTDNights1 = New BelroVan.Controls.DataColumnBox()
        Me.pbArrivalEnd = New System.Windows.Forms.PictureBox()
        Me.txtOverRev2 = New BelroVan.Controls.DataColumnBox()
        Me.txtOverRev1 = New BelroVan.Controls.DataColumnBox()
        Me.txtYTDRev2 = New BelroVan.Controls.DataColumnBox()
        Me.pbMadeStart = New System.Windows.Forms.PictureBox()
        Me.pbMadeEnd = New System.Windows.Forms.PictureBox()
        Me.pbArrivalStart = New System.Windows.Forms.PictureBox()
        Me.txtResMade2 = New BelroVan.Controls.DataColumnBox()
        Me.txtResArrival2 = New BelroVan.Controls.DataColumnBox()
        Me.txtYTDRev1 = New BelroVan.Controls.DataColumnBox()
        Me.txtResMade1 = New BelroVan.Controls.DataColumnBox()
        Me.txtResArrival1 = New BelroVan.Controls.DataColumnBox()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.pbProcess = New System.Windows.Forms.PictureBox()
        Me.cboEmail = New System.Windows.Forms.ComboBox()
        Me.cboFax = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtZipCodes2 = New System.Windows.Forms.TextBox()
        Me.txtZipCodes1 = New System.Windows.Forms.TextBox()
        Me.cboStatus = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboCountry2 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboCountry1 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboSource2 = New System.Windows.Forms.ComboBox()
        Me.cboDiscount2 = New System.Windows.Forms.ComboBox()
        Me.cboSource1 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboDiscount1 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboCategory2 = New System.Windows.Forms.ComboBox()
        Me.cboMarketSeg2 = New System.Windows.Forms.ComboBox()
        Me.cboReferral2 = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cboCategory1 = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cboMarketSeg1 = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cboReferral1 = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbArrivalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMadeStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMadeEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbProcess, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtState1)
        Me.GroupBox1.Controls.Add(Me.txtState)
        Me.GroupBox1.Controls.Add(Me.txtOverNights2)
        Me.GroupBox1.Controls.Add(Me.txtOverNights1)
        Me.GroupBox1.Controls.Add(Me.txtYTDNights2)
        Me.GroupBox1.Controls.Add(Me.txtYTDNights1)
        Me.GroupBox1.Controls.Add(Me.pbArrivalEnd)
        Me.GroupBox1.Controls.Add(Me.txtOverRev2)
        Me.GroupBox1.Controls.Add(Me.txtOverRev1)
        Me.GroupBox1.Controls.Add(Me.txtYTDRev2)
        Me.GroupBox1.Controls.Add(Me.pbMadeStart)
        Me.GroupBox1.Controls.Add(Me.pbMadeEnd)
        Me.GroupBox1.Controls.Add(Me.pbArrivalStart)
        Me.GroupBox1.Controls.Add(Me.txtResMade2)
        Me.GroupBox1.Controls.Add(Me.txtResArrival2)
        Me.GroupBox1.Controls.Add(Me.txtYTDRev1)
        Me.GroupBox1.Controls.Add(Me.txtResMade1)
        Me.GroupBox1.Controls.Add(Me.txtResArrival1)
        Me.GroupBox1.Controls.Add(Me.pbCancel)
        Me.GroupBox1.Controls.Add(Me.pbProcess)
        Me.GroupBox1.Controls.Add(Me.cboEmail)
        Me.GroupBox1.Controls.Add(Me.cboFax)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtZipCodes2)
        Me.GroupBox1.Controls.Add(Me.txtZipCodes1)
        Me.GroupBox1.Controls.Add(Me.cboStatus)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.cboCountry2)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.cboCountry1)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.cboSource2)
        Me.GroupBox1.Controls.Add(Me.cboDiscount2)
        Me.GroupBox1.Controls.Add(Me.cboSource1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cboDiscount1)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cboCategory2)
        Me.GroupBox1.Controls.Add(Me.cboMarketSeg2)
        Me.GroupBox1.Controls.Add(Me.cboReferral2)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.cboCategory1)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.cboMarketSeg1)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.cboReferral1)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Cal1)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 595)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "SEARCH PARAMETER"
        '
        'txtState1
        '
        Me.txtState1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtState1.Location = New System.Drawing.Point(296, 249)
        Me.txtState1.MaxLength = 5
        Me.txtState1.Name = "txtState1"
        Me.txtState1.Size = New System.Drawing.Size(60, 21)
        Me.txtState1.TabIndex = 13
        '
        'txtState
        '
        Me.txtState.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtState.Location = New System.Drawing.Point(172, 249)
        Me.txtState.MaxLength = 5
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(60, 21)
        Me.txtState.TabIndex = 12
        '
        'txtOverNights2
        '
        Me.txtOverNights2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtOverNights2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.NumericString
        Me.txtOverNights2.Enabled = False
        Me.txtOverNights2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverNights2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Undefined
        Me.txtOverNights2.Location = New System.Drawing.Point(731, 221)
        Me.txtOverNights2.Name = "txtOverNights2"
        Me.txtOverNights2.Size = New System.Drawing.Size(124, 22)
        Me.txtOverNights2.TabIndex = 28
        Me.txtOverNights2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOverNights2.Value = ""
        '
        'txtOverNights1
        '
        Me.txtOverNights1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtOverNights1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.NumericString
        Me.txtOverNights1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverNights1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Undefined
        Me.txtOverNights1.Location = New System.Drawing.Point(612, 221)
        Me.txtOverNights1.Name = "txtOverNights1"
        Me.txtOverNights1.Size = New System.Drawing.Size(118, 22)
        Me.txtOverNights1.TabIndex = 27
        Me.txtOverNights1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOverNights1.Value = ""
        '
        'txtYTDNights2
        '
        Me.txtYTDNights2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtYTDNights2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.NumericString
        Me.txtYTDNights2.Enabled = False
        Me.txtYTDNights2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYTDNights2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Undefined
        Me.txtYTDNights2.Location = New System.Drawing.Point(731, 163)
        Me.txtYTDNights2.Name = "txtYTDNights2"
        Me.txtYTDNights2.Size = New System.Drawing.Size(124, 22)
        Me.txtYTDNights2.TabIndex = 24
        Me.txtYTDNights2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtYTDNights2.Value = ""
        '
        'txtYTDNights1
        '
        Me.txtYTDNights1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtYTDNights1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.NumericString
        Me.txtYTDNights1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYTDNights1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Undefined
        Me.txtYTDNights1.Location = New System.Drawing.Point(612, 163)
        Me.txtYTDNights1.Name = "txtYTDNights1"
        Me.txtYTDNights1.Size = New System.Drawing.Size(118, 22)
        Me.txtYTDNights1.TabIndex = 23
        Me.txtYTDNights1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtYTDNights1.Value = ""
        '
        'pbArrivalEnd
        '
        Me.pbArrivalEnd.Enabled = False
        Me.pbArrivalEnd.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbArrivalEnd.Location = New System.Drawing.Point(830, 76)
        Me.pbArrivalEnd.Name = "pbArrivalEnd"
        Me.pbArrivalEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbArrivalEnd.TabIndex = 115
        Me.pbArrivalEnd.TabStop = False
        '
        'txtOverRev2
        '
        Me.txtOverRev2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtOverRev2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.NumericAmount
        Me.txtOverRev2.Enabled = False
        Me.txtOverRev2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverRev2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Amount
        Me.txtOverRev2.Location = New System.Drawing.Point(731, 192)
        Me.txtOverRev2.Name = "txtOverRev2"
        Me.txtOverRev2.Size = New System.Drawing.Size(124, 22)
        Me.txtOverRev2.TabIndex = 26
        Me.txtOverRev2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOverRev2.Value = ""
        '
        'txtOverRev1
        '
        Me.txtOverRev1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtOverRev1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.NumericAmount
        Me.txtOverRev1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverRev1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Amount
        Me.txtOverRev1.Location = New System.Drawing.Point(612, 192)
        Me.txtOverRev1.Name = "txtOverRev1"
        Me.txtOverRev1.Size = New System.Drawing.Size(118, 22)
        Me.txtOverRev1.TabIndex = 25
        Me.txtOverRev1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOverRev1.Value = ""
        '
        'txtYTDRev2
        '
        Me.txtYTDRev2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtYTDRev2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.NumericAmount
        Me.txtYTDRev2.Enabled = False
        Me.txtYTDRev2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYTDRev2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Amount
        Me.txtYTDRev2.Location = New System.Drawing.Point(731, 134)
        Me.txtYTDRev2.Name = "txtYTDRev2"
        Me.txtYTDRev2.Size = New System.Drawing.Size(124, 22)
        Me.txtYTDRev2.TabIndex = 22
        Me.txtYTDRev2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtYTDRev2.Value = ""
        '
        'pbMadeStart
        '
        Me.pbMadeStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbMadeStart.Location = New System.Drawing.Point(704, 105)
        Me.pbMadeStart.Name = "pbMadeStart"
        Me.pbMadeStart.Size = New System.Drawing.Size(25, 22)
        Me.pbMadeStart.TabIndex = 110
        Me.pbMadeStart.TabStop = False
        '
        'pbMadeEnd
        '
        Me.pbMadeEnd.Enabled = False
        Me.pbMadeEnd.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbMadeEnd.Location = New System.Drawing.Point(830, 105)
        Me.pbMadeEnd.Name = "pbMadeEnd"
        Me.pbMadeEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbMadeEnd.TabIndex = 109
        Me.pbMadeEnd.TabStop = False
        '
        'pbArrivalStart
        '
        Me.pbArrivalStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbArrivalStart.Location = New System.Drawing.Point(704, 76)
        Me.pbArrivalStart.Name = "pbArrivalStart"
        Me.pbArrivalStart.Size = New System.Drawing.Size(25, 22)
        Me.pbArrivalStart.TabIndex = 108
        Me.pbArrivalStart.TabStop = False
        '
        'txtResMade2
        '
        Me.txtResMade2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtResMade2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.DateTimeValue
        Me.txtResMade2.Enabled = False
        Me.txtResMade2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResMade2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.SystemShortDateFormat
        Me.txtResMade2.Location = New System.Drawing.Point(731, 105)
        Me.txtResMade2.Name = "txtResMade2"
        Me.txtResMade2.Size = New System.Drawing.Size(97, 22)
        Me.txtResMade2.TabIndex = 20
        Me.txtResMade2.Value = ""
        '
        'txtResArrival2
        '
        Me.txtResArrival2.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtResArrival2.DataType = BelroVan.Controls.DataColumnBox.DataTypes.DateTimeValue
        Me.txtResArrival2.Enabled = False
        Me.txtResArrival2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResArrival2.Format = BelroVan.Controls.DataColumnBox.FormatTypes.SystemShortDateFormat
        Me.txtResArrival2.Location = New System.Drawing.Point(731, 76)
        Me.txtResArrival2.Name = "txtResArrival2"
        Me.txtResArrival2.Size = New System.Drawing.Size(97, 22)
        Me.txtResArrival2.TabIndex = 18
        Me.txtResArrival2.Value = ""
        '
        'txtYTDRev1
        '
        Me.txtYTDRev1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtYTDRev1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.NumericAmount
        Me.txtYTDRev1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYTDRev1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Amount
        Me.txtYTDRev1.Location = New System.Drawing.Point(612, 134)
        Me.txtYTDRev1.Name = "txtYTDRev1"
        Me.txtYTDRev1.Size = New System.Drawing.Size(118, 22)
        Me.txtYTDRev1.TabIndex = 21
        Me.txtYTDRev1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtYTDRev1.Value = ""
        '
        'txtResMade1
        '
        Me.txtResMade1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtResMade1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.DateTimeValue
        Me.txtResMade1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResMade1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.SystemShortDateFormat
        Me.txtResMade1.Location = New System.Drawing.Point(612, 105)
        Me.txtResMade1.Name = "txtResMade1"
        Me.txtResMade1.Size = New System.Drawing.Size(91, 22)
        Me.txtResMade1.TabIndex = 19
        Me.txtResMade1.Value = ""
        '
        'txtResArrival1
        '
        Me.txtResArrival1.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.txtResArrival1.DataType = BelroVan.Controls.DataColumnBox.DataTypes.DateTimeValue
        Me.txtResArrival1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResArrival1.Format = BelroVan.Controls.DataColumnBox.FormatTypes.SystemShortDateFormat
        Me.txtResArrival1.Location = New System.Drawing.Point(612, 76)
        Me.txtResArrival1.Name = "txtResArrival1"
        Me.txtResArrival1.Size = New System.Drawing.Size(91, 22)
        Me.txtResArrival1.TabIndex = 17
        Me.txtResArrival1.Value = ""
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(466, 526)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 106
        Me.pbCancel.TabStop = False
        '
        'pbProcess
        '
        Me.pbProcess.Image = CType(resources.GetObject("pbProcess.Image"), System.Drawing.Image)
        Me.pbProcess.Location = New System.Drawing.Point(348, 526)
        Me.pbProcess.Name = "pbProcess"
        Me.pbProcess.Size = New System.Drawing.Size(90, 45)
        Me.pbProcess.TabIndex = 105
        Me.pbProcess.TabStop = False
        '
        'cboEmail
        '
        Me.cboEmail.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEmail.Location = New System.Drawing.Point(612, 278)
        Me.cboEmail.Name = "cboEmail"
        Me.cboEmail.Size = New System.Drawing.Size(123, 22)
        Me.cboEmail.TabIndex = 30
        '
        'cboFax
        '
        Me.cboFax.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFax.Location = New System.Drawing.Point(612, 249)
        Me.cboFax.Name = "cboFax"
        Me.cboFax.Size = New System.Drawing.Size(123, 22)
        Me.cboFax.TabIndex = 29
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(425, 220)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(181, 23)
        Me.Label29.TabIndex = 100
        Me.Label29.Text = "OVERALL NIGHTS"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label20.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(425, 249)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(181, 23)
        Me.Label20.TabIndex = 88
        Me.Label20.Text = "HAVE FAX #"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label21.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(425, 278)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(181, 23)
        Me.Label21.TabIndex = 87
        Me.Label21.Text = "HAVE EMAIL ADDR"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(425, 133)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(181, 23)
        Me.Label13.TabIndex = 79
        Me.Label13.Text = "YTD REVENUE"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(425, 162)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(181, 23)
        Me.Label14.TabIndex = 78
        Me.Label14.Text = "YTD NIGHTS"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(425, 191)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(181, 23)
        Me.Label15.TabIndex = 77
        Me.Label15.Text = "OVERALL REVENUE"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtZipCodes2
        '
        Me.txtZipCodes2.Enabled = False
        Me.txtZipCodes2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZipCodes2.Location = New System.Drawing.Point(296, 220)
        Me.txtZipCodes2.Name = "txtZipCodes2"
        Me.txtZipCodes2.Size = New System.Drawing.Size(123, 22)
        Me.txtZipCodes2.TabIndex = 11
        '
        'txtZipCodes1
        '
        Me.txtZipCodes1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZipCodes1.Location = New System.Drawing.Point(172, 220)
        Me.txtZipCodes1.Name = "txtZipCodes1"
        Me.txtZipCodes1.Size = New System.Drawing.Size(123, 22)
        Me.txtZipCodes1.TabIndex = 10
        '
        'cboStatus
        '
        Me.cboStatus.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStatus.Location = New System.Drawing.Point(172, 307)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(123, 22)
        Me.cboStatus.TabIndex = 16
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 307)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(154, 23)
        Me.Label8.TabIndex = 73
        Me.Label8.Text = "STATUS"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCountry2
        '
        Me.cboCountry2.Enabled = False
        Me.cboCountry2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCountry2.Location = New System.Drawing.Point(296, 278)
        Me.cboCountry2.Name = "cboCountry2"
        Me.cboCountry2.Size = New System.Drawing.Size(123, 22)
        Me.cboCountry2.TabIndex = 15
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(12, 220)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(154, 23)
        Me.Label10.TabIndex = 66
        Me.Label10.Text = "ZIP CODES"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(12, 249)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(154, 23)
        Me.Label11.TabIndex = 64
        Me.Label11.Text = "STATE/PROV"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCountry1
        '
        Me.cboCountry1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCountry1.Location = New System.Drawing.Point(172, 278)
        Me.cboCountry1.Name = "cboCountry1"
        Me.cboCountry1.Size = New System.Drawing.Size(123, 22)
        Me.cboCountry1.TabIndex = 14
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(12, 278)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(154, 23)
        Me.Label12.TabIndex = 62
        Me.Label12.Text = "COUNTRY"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboSource2
        '
        Me.cboSource2.Enabled = False
        Me.cboSource2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSource2.Location = New System.Drawing.Point(296, 75)
        Me.cboSource2.Name = "cboSource2"
        Me.cboSource2.Size = New System.Drawing.Size(123, 22)
        Me.cboSource2.TabIndex = 1
        '
        'cboDiscount2
        '
        Me.cboDiscount2.Enabled = False
        Me.cboDiscount2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDiscount2.Location = New System.Drawing.Point(296, 191)
        Me.cboDiscount2.Name = "cboDiscount2"
        Me.cboDiscount2.Size = New System.Drawing.Size(123, 22)
        Me.cboDiscount2.TabIndex = 9
        '
        'cboSource1
        '
        Me.cboSource1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSource1.Location = New System.Drawing.Point(172, 75)
        Me.cboSource1.Name = "cboSource1"
        Me.cboSource1.Size = New System.Drawing.Size(123, 22)
        Me.cboSource1.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 75)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(154, 23)
        Me.Label6.TabIndex = 58
        Me.Label6.Text = "COMPANY CODE"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboDiscount1
        '
        Me.cboDiscount1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDiscount1.Location = New System.Drawing.Point(172, 191)
        Me.cboDiscount1.Name = "cboDiscount1"
        Me.cboDiscount1.Size = New System.Drawing.Size(123, 22)
        Me.cboDiscount1.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 191)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(154, 23)
        Me.Label7.TabIndex = 56
        Me.Label7.Text = "DISCOUNT CODE"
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
        Me.Label4.Text = "RANGE"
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
        'cboCategory2
        '
        Me.cboCategory2.Enabled = False
        Me.cboCategory2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCategory2.Location = New System.Drawing.Point(296, 104)
        Me.cboCategory2.Name = "cboCategory2"
        Me.cboCategory2.Size = New System.Drawing.Size(123, 22)
        Me.cboCategory2.TabIndex = 3
        '
        'cboMarketSeg2
        '
        Me.cboMarketSeg2.Enabled = False
        Me.cboMarketSeg2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMarketSeg2.Location = New System.Drawing.Point(296, 133)
        Me.cboMarketSeg2.Name = "cboMarketSeg2"
        Me.cboMarketSeg2.Size = New System.Drawing.Size(123, 22)
        Me.cboMarketSeg2.TabIndex = 5
        '
        'cboReferral2
        '
        Me.cboReferral2.Enabled = False
        Me.cboReferral2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboReferral2.Location = New System.Drawing.Point(296, 162)
        Me.cboReferral2.Name = "cboReferral2"
        Me.cboReferral2.Size = New System.Drawing.Size(123, 22)
        Me.cboReferral2.TabIndex = 7
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(425, 75)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(181, 23)
        Me.Label24.TabIndex = 34
        Me.Label24.Text = "RES ARRIVAL DATE"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(425, 104)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(181, 23)
        Me.Label25.TabIndex = 33
        Me.Label25.Text = "RES DATE MADE"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCategory1
        '
        Me.cboCategory1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCategory1.Location = New System.Drawing.Point(172, 104)
        Me.cboCategory1.Name = "cboCategory1"
        Me.cboCategory1.Size = New System.Drawing.Size(123, 22)
        Me.cboCategory1.TabIndex = 2
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(12, 104)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(154, 23)
        Me.Label18.TabIndex = 24
        Me.Label18.Text = "CATEGORY CODE"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboMarketSeg1
        '
        Me.cboMarketSeg1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMarketSeg1.Location = New System.Drawing.Point(172, 133)
        Me.cboMarketSeg1.Name = "cboMarketSeg1"
        Me.cboMarketSeg1.Size = New System.Drawing.Size(123, 22)
        Me.cboMarketSeg1.TabIndex = 4
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(12, 133)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(154, 23)
        Me.Label17.TabIndex = 22
        Me.Label17.Text = "MARKET SEGMENT"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboReferral1
        '
        Me.cboReferral1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboReferral1.Location = New System.Drawing.Point(172, 162)
        Me.cboReferral1.Name = "cboReferral1"
        Me.cboReferral1.Size = New System.Drawing.Size(123, 22)
        Me.cboReferral1.TabIndex = 6
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(12, 162)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(154, 23)
        Me.Label16.TabIndex = 20
        Me.Label16.Text = "REFERAL CODE"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cal1
        '
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(614, 129)
        Me.Cal1.MaxSelectionCount = 1
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 107
        Me.Cal1.Visible = False
        '
        'frmSAMMarSou
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSAMMarSou"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "frmSAMMarSou"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbArrivalEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMadeStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMadeEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbProcess, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
