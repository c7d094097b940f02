<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSAMMarCit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSAMMarCit))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtState1 = New System.Windows.Forms.TextBox()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.pbMadeStart = New System.Windows.Forms.PictureBox()
        Me.pbMadeEnd = New System.Windows.Forms.PictureBox()
        Me.pbArrivalEnd = New System.Windows.Forms.PictureBox()
        Me.pbArrivalStart = New System.Windows.Forms.PictureBox()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.txtOverNights2 = New BelroVan.Controls.DataColumnBox()
        Me.txtOverRev2 = New BelroVan.Controls.DataColumnBox()
        Me.txtYTDNights2 = New BelroVan.Controls.DataColumnBox()
        Me.txtOverNights1 = New BelroVan.Controls.DataColumnBox()
        Me.txtOverRev1 = New BelroVan.Controls.DataColumnBox()
        Me.txtYTDNights1 = New BelroVan.Controls.DataColumnBox()
        Me.txtYTDRev2 = New BelroVan.Controls.DataColumnBox()
        Me.txtResMade2 = New BelroVan.Controls.DataColumnBox()
        Me.txtResArrival2 = New BelroVan.Controls.DataColumnBox()
        Me.txtYTDRev1 = New BelroVan.Controls.DataColumnBox()
        Me.txtResMade1 = New BelroVan.Controls.DataColumnBox()
        Me.txtResArrival1 = New BelroVan.Controls.DataColumnBox()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.pbProcess = New System.Windows.Forms.PictureBox()
        Me.cboStatus = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtZipCode2 = New System.Windows.Forms.TextBox()
        Me.txtZipCode1 = New System.Windows.Forms.TextBox()
        Me.cboFax = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboEmail = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboCountry2 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboCountry1 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboAccount2 = New System.Windows.Forms.ComboBox()
        Me.cboMember2 = New System.Windows.Forms.ComboBox()
        Me.cboAccount1 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboMember1 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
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
        Me.GroupBox1.Controls.Add(Me.txtOverNights2)
        Me.GroupBox1.Controls.Add(Me.txtOverRev2)
        Me.GroupBox1.Controls.Add(Me.txtYTDNights2)
        Me.GroupBox1.Controls.Add(Me.txtOverNights1)
        Me.GroupBox1.Controls.Add(Me.txtOverRev1)
        Me.GroupBox1.Controls.Add(Me.txtYTDNights1)
        Me.GroupBox1.Controls.Add(Me.txtYTDRev2)
        Me.GroupBox1.Controls.Add(Me.txtResMade2)
        Me.GroupBox1.Controls.Add(Me.txtResArrival2)
        Me.GroupBox1.Controls.Add(Me.txtYTDRev1)
        Me.GroupBox1.Controls.Add(Me.txtResMade1)
        Me.GroupBox1.Controls.Add(Me.txtResArrival1)
        Me.GroupBox1.Controls.Add(Me.pbCancel)
        Me.GroupBox1.Controls.Add(Me.pbProcess)
        Me.GroupBox1.Controls.Add(Me.cboStatus)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtZipCode2)
        Me.GroupBox1.Controls.Add(Me.txtZipCode1)
        Me.GroupBox1.Controls.Add(Me.cboFax)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.cboEmail)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.cboCountry2)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.cboCountry1)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.cboAccount2)
        Me.GroupBox1.Controls.Add(Me.cboMember2)
        Me.GroupBox1.Controls.Add(Me.cboAccount1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cboMember1)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 595)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "SEARCH PARAMETER"
        '
        'txtState1
        '
        Me.txtState1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtState1.Location = New System.Drawing.Point(296, 160)
        Me.txtState1.MaxLength = 5
        Me.txtState1.Name = "txtState1"
        Me.txtState1.Size = New System.Drawing.Size(50, 21)
        Me.txtState1.TabIndex = 7
        '
        'txtState
        '
        Me.txtState.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtState.Location = New System.Drawing.Point(172, 162)
        Me.txtState.MaxLength = 5
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(50, 21)
        Me.txtState.TabIndex = 6
        '
        'pbMadeStart
        '
        Me.pbMadeStart.Image = CType(My.Resources.frmFroRes___btnCal1, System.Drawing.Image)
        Me.pbMadeStart.Location = New System.Drawing.Point(704, 105)
        Me.pbMadeStart.Name = "pbMadeStart"
        Me.pbMadeStart.Size = New System.Drawing.Size(25, 22)
        Me.pbMadeStart.TabIndex = 118
        Me.pbMadeStart.TabStop = False
        '
        'pbMadeEnd
        '
        Me.pbMadeEnd.Enabled = False
        Me.pbMadeEnd.Image = CType(My.Resources.frmFroRes___btnCal1, System.Drawing.Image)
        Me.pbMadeEnd.Location = New System.Drawing.Point(830, 105)
        Me.pbMadeEnd.Name = "pbMadeEnd"
        Me.pbMadeEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbMadeEnd.TabIndex = 117
        Me.pbMadeEnd.TabStop = False
        '
        'pbArrivalEnd
        '
        Me.pbArrivalEnd.Enabled = False
        Me.pbArrivalEnd.Image = CType(My.Resources.frmFroRes___btnCal1, System.Drawing.Image)
        Me.pbArrivalEnd.Location = New System.Drawing.Point(830, 76)
        Me.pbArrivalEnd.Name = "pbArrivalEnd"
        Me.pbArrivalEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbArrivalEnd.TabIndex = 116
        Me.pbArrivalEnd.TabStop = False
        '
        'pbArrivalStart
        '
        Me.pbArrivalStart.Image = CType(My.Resources.frmFroRes___btnCal1, System.Drawing.Image)
        Me.pbArrivalStart.Location = New System.Drawing.Point(704, 76)
        Me.pbArrivalStart.Name = "pbArrivalStart"
        Me.pbArrivalStart.Size = New System.Drawing.Size(25, 22)
        Me.pbArrivalStart.TabIndex = 115
        Me.pbArrivalStart.TabStop = False
        '
        'Cal1
        '
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(613, 331)
        Me.Cal1.MaxSelectionCount = 1
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 114
        Me.Cal1.Visible = False
        '
        'txtOverNights2
        '
        Me.txtOverNights2.AllowNull = CType(0, BelroVan.Controls.DataColumnBox.YesNo)
        Me.txtOverNights2.DataType = CType(2, BelroVan.Controls.DataColumnBox.DataTypes)
        Me.txtOverNights2.Enabled = False
        Me.txtOverNights2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverNights2.Format = CType(0, BelroVan.Controls.DataColumnBox.FormatTypes)
        Me.txtOverNights2.Location = New System.Drawing.Point(733, 221)
        Me.txtOverNights2.Name = "txtOverNights2"
        Me.txtOverNights2.Size = New System.Drawing.Size(124, 22)
        Me.txtOverNights2.TabIndex = 23
        Me.txtOverNights2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOverNights2.Value = ""
        '
        'txtOverRev2
        '
        Me.txtOverRev2.AllowNull = CType(0, BelroVan.Controls.DataColumnBox.YesNo)
        Me.txtOverRev2.DataType = CType(1, BelroVan.Controls.DataColumnBox.DataTypes)
        Me.txtOverRev2.Enabled = False
        Me.txtOverRev2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverRev2.Format = CType(4, BelroVan.Controls.DataColumnBox.FormatTypes)
        Me.txtOverRev2.Location = New System.Drawing.Point(733, 192)
        Me.txtOverRev2.Name = "txtOverRev2"
        Me.txtOverRev2.Size = New System.Drawing.Size(124, 22)
        Me.txtOverRev2.TabIndex = 21
        Me.txtOverRev2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOverRev2.Value = ""
        '
        'txtYTDNights2
        '
        Me.txtYTDNights2.AllowNull = CType(0, BelroVan.Controls.DataColumnBox.YesNo)
        Me.txtYTDNights2.DataType = CType(2, BelroVan.Controls.DataColumnBox.DataTypes)
        Me.txtYTDNights2.Enabled = False
        Me.txtYTDNights2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYTDNights2.Format = CType(0, BelroVan.Controls.DataColumnBox.FormatTypes)
        Me.txtYTDNights2.Location = New System.Drawing.Point(733, 163)
        Me.txtYTDNights2.Name = "txtYTDNights2"
        Me.txtYTDNights2.Size = New System.Drawing.Size(124, 22)
        Me.txtYTDNights2.TabIndex = 19
        Me.txtYTDNights2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtYTDNights2.Value = ""
        '
        'txtOverNights1
        '
        Me.txtOverNights1.AllowNull = CType(0, BelroVan.Controls.DataColumnBox.YesNo)
        Me.txtOverNights1.DataType = CType(2, BelroVan.Controls.DataColumnBox.DataTypes)
        Me.txtOverNights1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverNights1.Format = CType(0, BelroVan.Controls.DataColumnBox.FormatTypes)
        Me.txtOverNights1.Location = New System.Drawing.Point(614, 221)
        Me.txtOverNights1.Name = "txtOverNights1"
        Me.txtOverNights1.Size = New System.Drawing.Size(118, 22)
        Me.txtOverNights1.TabIndex = 22
        Me.txtOverNights1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOverNights1.Value = ""
        '
        'txtOverRev1
        '
        Me.txtOverRev1.AllowNull = CType(0, BelroVan.Controls.DataColumnBox.YesNo)
        Me.txtOverRev1.DataType = CType(1, BelroVan.Controls.DataColumnBox.DataTypes)
        Me.txtOverRev1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverRev1.Format = CType(4, BelroVan.Controls.DataColumnBox.FormatTypes)
        Me.txtOverRev1.Location = New System.Drawing.Point(614, 192)
        Me.txtOverRev1.Name = "txtOverRev1"
        Me.txtOverRev1.Size = New System.Drawing.Size(118, 22)
        Me.txtOverRev1.TabIndex = 20
        Me.txtOverRev1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOverRev1.Value = ""
        '
        'txtYTDNights1
        '
        Me.txtYTDNights1.AllowNull = CType(0, BelroVan.Controls.DataColumnBox.YesNo)
        Me.txtYTDNights1.DataType = CType(2, BelroVan.Controls.DataColumnBox.DataTypes)
        Me.txtYTDNights1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYTDNights1.Format = CType(0, BelroVan.Controls.DataColumnBox.FormatTypes)
        Me.txtYTDNights1.Location = New System.Drawing.Point(614, 163)
        Me.txtYTDNights1.Name = "txtYTDNights1"
        Me.txtYTDNights1.Size = New System.Drawing.Size(118, 22)
        Me.txtYTDNights1.TabIndex = 18
        Me.txtYTDNights1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtYTDNights1.Value = ""
        '
        'txtYTDRev2
        '
        Me.txtYTDRev2.AllowNull = CType(0, BelroVan.Controls.DataColumnBox.YesNo)
        Me.txtYTDRev2.DataType = CType(1, BelroVan.Controls.DataColumnBox.DataTypes)
        Me.txtYTDRev2.Enabled = False
        Me.txtYTDRev2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYTDRev2.Format = CType(4, BelroVan.Controls.DataColumnBox.FormatTypes)
        Me.txtYTDRev2.Location = New System.Drawing.Point(733, 134)
        Me.txtYTDRev2.Name = "txtYTDRev2"
        Me.txtYTDRev2.Size = New System.Drawing.Size(124, 22)
        Me.txtYTDRev2.TabIndex = 17
        Me.txtYTDRev2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtYTDRev2.Value = ""
        '
        'txtResMade2
        '
        Me.txtResMade2.AllowNull = CType(0, BelroVan.Controls.DataColumnBox.YesNo)
        Me.txtResMade2.DataType = CType(0, BelroVan.Controls.DataColumnBox.DataTypes)
        Me.txtResMade2.Enabled = False
        Me.txtResMade2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResMade2.Format = CType(6, BelroVan.Controls.DataColumnBox.FormatTypes)
        Me.txtResMade2.Location = New System.Drawing.Point(733, 105)
        Me.txtResMade2.Name = "txtResMade2"
        Me.txtResMade2.Size = New System.Drawing.Size(95, 22)
        Me.txtResMade2.TabIndex = 15
        Me.txtResMade2.Value = ""
        '
        'txtResArrival2
        '
        Me.txtResArrival2.AllowNull = CType(0, BelroVan.Controls.DataColumnBox.YesNo)
        Me.txtResArrival2.DataType = CType(0, BelroVan.Controls.DataColumnBox.DataTypes)
        Me.txtResArrival2.Enabled = False
        Me.txtResArrival2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResArrival2.Format = CType(6, BelroVan.Controls.DataColumnBox.FormatTypes)
        Me.txtResArrival2.Location = New System.Drawing.Point(733, 76)
        Me.txtResArrival2.Name = "txtResArrival2"
        Me.txtResArrival2.Size = New System.Drawing.Size(95, 22)
        Me.txtResArrival2.TabIndex = 13
        Me.txtResArrival2.Value = ""
        '
        'txtYTDRev1
        '
        Me.txtYTDRev1.AllowNull = CType(0, BelroVan.Controls.DataColumnBox.YesNo)
        Me.txtYTDRev1.DataType = CType(1, BelroVan.Controls.DataColumnBox.DataTypes)
        Me.txtYTDRev1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYTDRev1.Format = CType(4, BelroVan.Controls.DataColumnBox.FormatTypes)
        Me.txtYTDRev1.Location = New System.Drawing.Point(614, 134)
        Me.txtYTDRev1.Name = "txtYTDRev1"
        Me.txtYTDRev1.Size = New System.Drawing.Size(118, 22)
        Me.txtYTDRev1.TabIndex = 16
        Me.txtYTDRev1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtYTDRev1.Value = ""
        '
        'txtResMade1
        '
        Me.txtResMade1.AllowNull = CType(0, BelroVan.Controls.DataColumnBox.YesNo)
        Me.txtResMade1.DataType = CType(0, BelroVan.Controls.DataColumnBox.DataTypes)
        Me.txtResMade1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResMade1.Format = CType(6, BelroVan.Controls.DataColumnBox.FormatTypes)
        Me.txtResMade1.Location = New System.Drawing.Point(614, 105)
        Me.txtResMade1.Name = "txtResMade1"
        Me.txtResMade1.Size = New System.Drawing.Size(89, 22)
        Me.txtResMade1.TabIndex = 14
        Me.txtResMade1.Value = ""
        '
        'txtResArrival1
        '
        Me.txtResArrival1.AllowNull = CType(0, BelroVan.Controls.DataColumnBox.YesNo)
        Me.txtResArrival1.DataType = CType(0, BelroVan.Controls.DataColumnBox.DataTypes)
        Me.txtResArrival1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResArrival1.Format = CType(6, BelroVan.Controls.DataColumnBox.FormatTypes)
        Me.txtResArrival1.Location = New System.Drawing.Point(614, 76)
        Me.txtResArrival1.Name = "txtResArrival1"
        Me.txtResArrival1.Size = New System.Drawing.Size(89, 22)
        Me.txtResArrival1.TabIndex = 12
        Me.txtResArrival1.Value = ""
        '
        'pbCancel
        '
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
        'cboStatus
        '
        Me.cboStatus.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStatus.Location = New System.Drawing.Point(614, 249)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(121, 22)
        Me.cboStatus.TabIndex = 24
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(425, 220)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(183, 23)
        Me.Label29.TabIndex = 100
        Me.Label29.Text = "OVERALL NIGHTS"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(425, 133)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(183, 23)
        Me.Label13.TabIndex = 79
        Me.Label13.Text = "YTD REVENUE"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(425, 162)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(183, 23)
        Me.Label14.TabIndex = 78
        Me.Label14.Text = "YTD NIGHTS"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(425, 191)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(183, 23)
        Me.Label15.TabIndex = 77
        Me.Label15.Text = "OVERALL REVENUE"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtZipCode2
        '
        Me.txtZipCode2.Enabled = False
        Me.txtZipCode2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZipCode2.Location = New System.Drawing.Point(296, 133)
        Me.txtZipCode2.Name = "txtZipCode2"
        Me.txtZipCode2.Size = New System.Drawing.Size(123, 22)
        Me.txtZipCode2.TabIndex = 5
        '
        'txtZipCode1
        '
        Me.txtZipCode1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZipCode1.Location = New System.Drawing.Point(172, 133)
        Me.txtZipCode1.Name = "txtZipCode1"
        Me.txtZipCode1.Size = New System.Drawing.Size(123, 22)
        Me.txtZipCode1.TabIndex = 4
        '
        'cboFax
        '
        Me.cboFax.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFax.Location = New System.Drawing.Point(172, 220)
        Me.cboFax.Name = "cboFax"
        Me.cboFax.Size = New System.Drawing.Size(123, 22)
        Me.cboFax.TabIndex = 10
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 220)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(153, 23)
        Me.Label8.TabIndex = 73
        Me.Label8.Text = "HAVE FAX #"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboEmail
        '
        Me.cboEmail.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEmail.Location = New System.Drawing.Point(172, 249)
        Me.cboEmail.Name = "cboEmail"
        Me.cboEmail.Size = New System.Drawing.Size(123, 22)
        Me.cboEmail.TabIndex = 11
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(12, 249)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(153, 23)
        Me.Label9.TabIndex = 71
        Me.Label9.Text = "HAVE EMAIL ADDR"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCountry2
        '
        Me.cboCountry2.Enabled = False
        Me.cboCountry2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCountry2.Location = New System.Drawing.Point(296, 191)
        Me.cboCountry2.Name = "cboCountry2"
        Me.cboCountry2.Size = New System.Drawing.Size(123, 22)
        Me.cboCountry2.TabIndex = 9
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(12, 133)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(153, 23)
        Me.Label10.TabIndex = 66
        Me.Label10.Text = "ZIP CODES"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(12, 162)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(153, 23)
        Me.Label11.TabIndex = 64
        Me.Label11.Text = "STATE/PROV"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCountry1
        '
        Me.cboCountry1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCountry1.Location = New System.Drawing.Point(172, 191)
        Me.cboCountry1.Name = "cboCountry1"
        Me.cboCountry1.Size = New System.Drawing.Size(123, 22)
        Me.cboCountry1.TabIndex = 8
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(12, 191)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(153, 23)
        Me.Label12.TabIndex = 62
        Me.Label12.Text = "COUNTRY"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboAccount2
        '
        Me.cboAccount2.Enabled = False
        Me.cboAccount2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAccount2.Location = New System.Drawing.Point(296, 75)
        Me.cboAccount2.Name = "cboAccount2"
        Me.cboAccount2.Size = New System.Drawing.Size(123, 22)
        Me.cboAccount2.TabIndex = 1
        '
        'cboMember2
        '
        Me.cboMember2.Enabled = False
        Me.cboMember2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMember2.Location = New System.Drawing.Point(296, 104)
        Me.cboMember2.Name = "cboMember2"
        Me.cboMember2.Size = New System.Drawing.Size(123, 22)
        Me.cboMember2.TabIndex = 3
        '
        'cboAccount1
        '
        Me.cboAccount1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAccount1.Location = New System.Drawing.Point(172, 75)
        Me.cboAccount1.Name = "cboAccount1"
        Me.cboAccount1.Size = New System.Drawing.Size(123, 22)
        Me.cboAccount1.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 75)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(153, 23)
        Me.Label6.TabIndex = 58
        Me.Label6.Text = "C/L ACCOUNT #"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboMember1
        '
        Me.cboMember1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMember1.Location = New System.Drawing.Point(172, 104)
        Me.cboMember1.Name = "cboMember1"
        Me.cboMember1.Size = New System.Drawing.Size(123, 22)
        Me.cboMember1.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 104)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(153, 23)
        Me.Label7.TabIndex = 56
        Me.Label7.Text = "MEMBER CODES"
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
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(425, 75)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(183, 23)
        Me.Label23.TabIndex = 35
        Me.Label23.Text = "RES ARRIVAL DATE"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(425, 249)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(183, 23)
        Me.Label24.TabIndex = 34
        Me.Label24.Text = "STATUS"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(425, 104)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(183, 23)
        Me.Label25.TabIndex = 33
        Me.Label25.Text = "RES DATE MADE"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmSAMMarCit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSAMMarCit"
        Me.Text = "frmSAMMarCit"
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
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents pbProcess As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents txtZipCode2 As System.Windows.Forms.TextBox
    Friend WithEvents txtZipCode1 As System.Windows.Forms.TextBox
    Friend WithEvents cboFax As System.Windows.Forms.ComboBox
    Friend WithEvents cboEmail As System.Windows.Forms.ComboBox
    Friend WithEvents cboCountry2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboCountry1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboAccount2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboAccount1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtOverNights2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtOverRev2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtYTDNights2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtOverNights1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtOverRev1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtYTDNights1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtYTDRev2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtYTDRev1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtResMade2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtResArrival2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtResMade1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtResArrival1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents cboMember2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboMember1 As System.Windows.Forms.ComboBox
    Friend WithEvents pbMadeStart As System.Windows.Forms.PictureBox
    Friend WithEvents pbMadeEnd As System.Windows.Forms.PictureBox
    Friend WithEvents pbArrivalEnd As System.Windows.Forms.PictureBox
    Friend WithEvents pbArrivalStart As System.Windows.Forms.PictureBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtState1 As System.Windows.Forms.TextBox
End Class
