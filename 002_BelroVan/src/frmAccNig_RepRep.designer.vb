<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccNig_RepRep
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccNig_RepRep))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnSwedishAccomodation = New System.Windows.Forms.Button()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.pbDayOf = New System.Windows.Forms.PictureBox()
        Me.txtDayOf = New System.Windows.Forms.TextBox()
        Me.pbGenReports = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pbLORDATIXElite = New System.Windows.Forms.PictureBox()
        Me.lblLORDATIXElite = New System.Windows.Forms.Label()
        Me.pbItalyStatisticReport = New System.Windows.Forms.PictureBox()
        Me.lblItalyStatisticReport = New System.Windows.Forms.Label()
        Me.pbDocumentiFiscali = New System.Windows.Forms.PictureBox()
        Me.lblDocumentiFiscali = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboMktRM_Format = New System.Windows.Forms.ComboBox()
        Me.cboMktRFS_Format = New System.Windows.Forms.ComboBox()
        Me.cboMktSeg_Format = New System.Windows.Forms.ComboBox()
        Me.cboGLJ_Format = New System.Windows.Forms.ComboBox()
        Me.cboDR_Format = New System.Windows.Forms.ComboBox()
        Me.cboCCB_Format = New System.Windows.Forms.ComboBox()
        Me.cboRT_Format = New System.Windows.Forms.ComboBox()
        Me.cboTL_Format = New System.Windows.Forms.ComboBox()
        Me.cboOT_Format = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pbViewReferral = New System.Windows.Forms.PictureBox()
        Me.pbviewRsForStay = New System.Windows.Forms.PictureBox()
        Me.pbViewMktSeg = New System.Windows.Forms.PictureBox()
        Me.pbViewGL = New System.Windows.Forms.PictureBox()
        Me.pbViewDailyRpt = New System.Windows.Forms.PictureBox()
        Me.pbViewCC = New System.Windows.Forms.PictureBox()
        Me.pbViewRmTax = New System.Windows.Forms.PictureBox()
        Me.pbViewTransLog = New System.Windows.Forms.PictureBox()
        Me.pbViewOpTrans = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbEmail_MktRM = New System.Windows.Forms.CheckBox()
        Me.txtCopiesMktRM = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cbEmail_MktRFS = New System.Windows.Forms.CheckBox()
        Me.cbEmail_MktSeg = New System.Windows.Forms.CheckBox()
        Me.cbEmail_GLJ = New System.Windows.Forms.CheckBox()
        Me.cbEmail_DR = New System.Windows.Forms.CheckBox()
        Me.cbEmail_CCB = New System.Windows.Forms.CheckBox()
        Me.cbEmail_RT = New System.Windows.Forms.CheckBox()
        Me.cbEmail_TL = New System.Windows.Forms.CheckBox()
        Me.cbEmail_OT = New System.Windows.Forms.CheckBox()
        Me.txtCopiesMktRFS = New System.Windows.Forms.TextBox()
        Me.txtCopiesMktSeg = New System.Windows.Forms.TextBox()
        Me.txtCopiesGLJ = New System.Windows.Forms.TextBox()
        Me.txtCopiesDR = New System.Windows.Forms.TextBox()
        Me.txtCopiesCCB = New System.Windows.Forms.TextBox()
        Me.txtCopiesRT = New System.Windows.Forms.TextBox()
        Me.txtCopiesTL = New System.Windows.Forms.TextBox()
        Me.txtCopiesOT = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnPoliceReport = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbDayOf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbGenReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.pbLORDATIXElite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbItalyStatisticReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDocumentiFiscali, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbViewReferral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbviewRsForStay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbViewMktSeg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbViewGL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbViewDailyRpt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbViewCC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbViewRmTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbViewTransLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbViewOpTrans, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnSwedishAccomodation)
        Me.GroupBox1.Controls.Add(Me.Cal1)
        Me.GroupBox1.Controls.Add(Me.pbDayOf)
        Me.GroupBox1.Controls.Add(Me.txtDayOf)
        Me.GroupBox1.Controls.Add(Me.pbGenReports)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(906, 595)
        Me.GroupBox1.TabIndex = 181
        Me.GroupBox1.TabStop = False
        '
        'btnSwedishAccomodation
        '
        Me.btnSwedishAccomodation.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnSwedishAccomodation.FlatAppearance.BorderSize = 0
        Me.btnSwedishAccomodation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSwedishAccomodation.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSwedishAccomodation.ForeColor = System.Drawing.Color.White
        Me.btnSwedishAccomodation.Location = New System.Drawing.Point(40, 504)
        Me.btnSwedishAccomodation.Name = "btnSwedishAccomodation"
        Me.btnSwedishAccomodation.Size = New System.Drawing.Size(160, 33)
        Me.btnSwedishAccomodation.TabIndex = 129
        Me.btnSwedishAccomodation.Text = "Accomodation Report"
        Me.btnSwedishAccomodation.UseVisualStyleBackColor = False
        Me.btnSwedishAccomodation.Visible = False
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cal1.Location = New System.Drawing.Point(664, 488)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 127
        Me.Cal1.Visible = False
        '
        'pbDayOf
        '
        Me.pbDayOf.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbDayOf.Location = New System.Drawing.Point(235, 27)
        Me.pbDayOf.Name = "pbDayOf"
        Me.pbDayOf.Size = New System.Drawing.Size(24, 24)
        Me.pbDayOf.TabIndex = 121
        Me.pbDayOf.TabStop = False
        '
        'txtDayOf
        '
        Me.txtDayOf.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDayOf.Location = New System.Drawing.Point(139, 27)
        Me.txtDayOf.Name = "txtDayOf"
        Me.txtDayOf.Size = New System.Drawing.Size(96, 22)
        Me.txtDayOf.TabIndex = 8
        '
        'pbGenReports
        '
        Me.pbGenReports.BackColor = System.Drawing.Color.Transparent
        Me.pbGenReports.Image = CType(resources.GetObject("pbGenReports.Image"), System.Drawing.Image)
        Me.pbGenReports.Location = New System.Drawing.Point(411, 504)
        Me.pbGenReports.Name = "pbGenReports"
        Me.pbGenReports.Size = New System.Drawing.Size(93, 46)
        Me.pbGenReports.TabIndex = 7
        Me.pbGenReports.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 45)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "REPORT DATE"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.pbLORDATIXElite)
        Me.GroupBox2.Controls.Add(Me.lblLORDATIXElite)
        Me.GroupBox2.Controls.Add(Me.pbItalyStatisticReport)
        Me.GroupBox2.Controls.Add(Me.lblItalyStatisticReport)
        Me.GroupBox2.Controls.Add(Me.pbDocumentiFiscali)
        Me.GroupBox2.Controls.Add(Me.lblDocumentiFiscali)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.cboMktRM_Format)
        Me.GroupBox2.Controls.Add(Me.cboMktRFS_Format)
        Me.GroupBox2.Controls.Add(Me.cboMktSeg_Format)
        Me.GroupBox2.Controls.Add(Me.cboGLJ_Format)
        Me.GroupBox2.Controls.Add(Me.cboDR_Format)
        Me.GroupBox2.Controls.Add(Me.cboCCB_Format)
        Me.GroupBox2.Controls.Add(Me.cboRT_Format)
        Me.GroupBox2.Controls.Add(Me.cboTL_Format)
        Me.GroupBox2.Controls.Add(Me.cboOT_Format)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.pbViewReferral)
        Me.GroupBox2.Controls.Add(Me.pbviewRsForStay)
        Me.GroupBox2.Controls.Add(Me.pbViewMktSeg)
        Me.GroupBox2.Controls.Add(Me.pbViewGL)
        Me.GroupBox2.Controls.Add(Me.pbViewDailyRpt)
        Me.GroupBox2.Controls.Add(Me.pbViewCC)
        Me.GroupBox2.Controls.Add(Me.pbViewRmTax)
        Me.GroupBox2.Controls.Add(Me.pbViewTransLog)
        Me.GroupBox2.Controls.Add(Me.pbViewOpTrans)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cbEmail_MktRM)
        Me.GroupBox2.Controls.Add(Me.txtCopiesMktRM)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.cbEmail_MktRFS)
        Me.GroupBox2.Controls.Add(Me.cbEmail_MktSeg)
        Me.GroupBox2.Controls.Add(Me.cbEmail_GLJ)
        Me.GroupBox2.Controls.Add(Me.cbEmail_DR)
        Me.GroupBox2.Controls.Add(Me.cbEmail_CCB)
        Me.GroupBox2.Controls.Add(Me.cbEmail_RT)
        Me.GroupBox2.Controls.Add(Me.cbEmail_TL)
        Me.GroupBox2.Controls.Add(Me.cbEmail_OT)
        Me.GroupBox2.Controls.Add(Me.txtCopiesMktRFS)
        Me.GroupBox2.Controls.Add(Me.txtCopiesMktSeg)
        Me.GroupBox2.Controls.Add(Me.txtCopiesGLJ)
        Me.GroupBox2.Controls.Add(Me.txtCopiesDR)
        Me.GroupBox2.Controls.Add(Me.txtCopiesCCB)
        Me.GroupBox2.Controls.Add(Me.txtCopiesRT)
        Me.GroupBox2.Controls.Add(Me.txtCopiesTL)
        Me.GroupBox2.Controls.Add(Me.txtCopiesOT)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(24, 64)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(864, 416)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "REPRINT REPORT"
        '
        'pbLORDATIXElite
        '
        Me.pbLORDATIXElite.Image = CType(resources.GetObject("pbLORDATIXElite.Image"), System.Drawing.Image)
        Me.pbLORDATIXElite.Location = New System.Drawing.Point(312, 320)
        Me.pbLORDATIXElite.Name = "pbLORDATIXElite"
        Me.pbLORDATIXElite.Size = New System.Drawing.Size(56, 16)
        Me.pbLORDATIXElite.TabIndex = 155
        Me.pbLORDATIXElite.TabStop = False
        Me.pbLORDATIXElite.Visible = False
        '
        'lblLORDATIXElite
        '
        Me.lblLORDATIXElite.Location = New System.Drawing.Point(16, 318)
        Me.lblLORDATIXElite.Name = "lblLORDATIXElite"
        Me.lblLORDATIXElite.Size = New System.Drawing.Size(272, 23)
        Me.lblLORDATIXElite.TabIndex = 154
        Me.lblLORDATIXElite.Text = "LORDATIX ELITE RECOGNITION"
        Me.lblLORDATIXElite.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLORDATIXElite.Visible = False
        '
        'pbItalyStatisticReport
        '
        Me.pbItalyStatisticReport.Image = CType(resources.GetObject("pbItalyStatisticReport.Image"), System.Drawing.Image)
        Me.pbItalyStatisticReport.Location = New System.Drawing.Point(312, 372)
        Me.pbItalyStatisticReport.Name = "pbItalyStatisticReport"
        Me.pbItalyStatisticReport.Size = New System.Drawing.Size(56, 16)
        Me.pbItalyStatisticReport.TabIndex = 153
        Me.pbItalyStatisticReport.TabStop = False
        Me.pbItalyStatisticReport.Visible = False
        '
        'lblItalyStatisticReport
        '
        Me.lblItalyStatisticReport.Location = New System.Drawing.Point(16, 371)
        Me.lblItalyStatisticReport.Name = "lblItalyStatisticReport"
        Me.lblItalyStatisticReport.Size = New System.Drawing.Size(272, 23)
        Me.lblItalyStatisticReport.TabIndex = 152
        Me.lblItalyStatisticReport.Text = "ITALY STATISTIC REPORT"
        Me.lblItalyStatisticReport.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblItalyStatisticReport.Visible = False
        '
        'pbDocumentiFiscali
        '
        Me.pbDocumentiFiscali.Image = CType(resources.GetObject("pbDocumentiFiscali.Image"), System.Drawing.Image)
        Me.pbDocumentiFiscali.Location = New System.Drawing.Point(312, 350)
        Me.pbDocumentiFiscali.Name = "pbDocumentiFiscali"
        Me.pbDocumentiFiscali.Size = New System.Drawing.Size(56, 16)
        Me.pbDocumentiFiscali.TabIndex = 151
        Me.pbDocumentiFiscali.TabStop = False
        Me.pbDocumentiFiscali.Visible = False
        '
        'lblDocumentiFiscali
        '
        Me.lblDocumentiFiscali.Location = New System.Drawing.Point(16, 349)
        Me.lblDocumentiFiscali.Name = "lblDocumentiFiscali"
        Me.lblDocumentiFiscali.Size = New System.Drawing.Size(272, 23)
        Me.lblDocumentiFiscali.TabIndex = 150
        Me.lblDocumentiFiscali.Text = "DOCUMENTI FISCALI"
        Me.lblDocumentiFiscali.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDocumentiFiscali.Visible = False
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(16, 224)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(272, 23)
        Me.Label12.TabIndex = 149
        Me.Label12.Text = "MARKETING"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboMktRM_Format
        '
        Me.cboMktRM_Format.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboMktRM_Format.Location = New System.Drawing.Point(704, 296)
        Me.cboMktRM_Format.Name = "cboMktRM_Format"
        Me.cboMktRM_Format.Size = New System.Drawing.Size(112, 22)
        Me.cboMktRM_Format.TabIndex = 40
        '
        'cboMktRFS_Format
        '
        Me.cboMktRFS_Format.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboMktRFS_Format.Location = New System.Drawing.Point(704, 272)
        Me.cboMktRFS_Format.Name = "cboMktRFS_Format"
        Me.cboMktRFS_Format.Size = New System.Drawing.Size(112, 22)
        Me.cboMktRFS_Format.TabIndex = 39
        '
        'cboMktSeg_Format
        '
        Me.cboMktSeg_Format.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboMktSeg_Format.Location = New System.Drawing.Point(704, 248)
        Me.cboMktSeg_Format.Name = "cboMktSeg_Format"
        Me.cboMktSeg_Format.Size = New System.Drawing.Size(112, 22)
        Me.cboMktSeg_Format.TabIndex = 38
        '
        'cboGLJ_Format
        '
        Me.cboGLJ_Format.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboGLJ_Format.Location = New System.Drawing.Point(704, 192)
        Me.cboGLJ_Format.Name = "cboGLJ_Format"
        Me.cboGLJ_Format.Size = New System.Drawing.Size(112, 22)
        Me.cboGLJ_Format.TabIndex = 37
        '
        'cboDR_Format
        '
        Me.cboDR_Format.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboDR_Format.Location = New System.Drawing.Point(704, 168)
        Me.cboDR_Format.Name = "cboDR_Format"
        Me.cboDR_Format.Size = New System.Drawing.Size(112, 22)
        Me.cboDR_Format.TabIndex = 36
        '
        'cboCCB_Format
        '
        Me.cboCCB_Format.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboCCB_Format.Location = New System.Drawing.Point(704, 144)
        Me.cboCCB_Format.Name = "cboCCB_Format"
        Me.cboCCB_Format.Size = New System.Drawing.Size(112, 22)
        Me.cboCCB_Format.TabIndex = 35
        '
        'cboRT_Format
        '
        Me.cboRT_Format.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboRT_Format.Location = New System.Drawing.Point(704, 120)
        Me.cboRT_Format.Name = "cboRT_Format"
        Me.cboRT_Format.Size = New System.Drawing.Size(112, 22)
        Me.cboRT_Format.TabIndex = 34
        '
        'cboTL_Format
        '
        Me.cboTL_Format.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboTL_Format.Location = New System.Drawing.Point(704, 96)
        Me.cboTL_Format.Name = "cboTL_Format"
        Me.cboTL_Format.Size = New System.Drawing.Size(112, 22)
        Me.cboTL_Format.TabIndex = 33
        '
        'cboOT_Format
        '
        Me.cboOT_Format.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboOT_Format.Location = New System.Drawing.Point(704, 72)
        Me.cboOT_Format.Name = "cboOT_Format"
        Me.cboOT_Format.Size = New System.Drawing.Size(112, 22)
        Me.cboOT_Format.TabIndex = 32
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(16, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(272, 23)
        Me.Label10.TabIndex = 137
        Me.Label10.Text = "OPERATOR TRANSACTIONS"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbViewReferral
        '
        Me.pbViewReferral.Image = CType(resources.GetObject("pbViewReferral.Image"), System.Drawing.Image)
        Me.pbViewReferral.Location = New System.Drawing.Point(312, 296)
        Me.pbViewReferral.Name = "pbViewReferral"
        Me.pbViewReferral.Size = New System.Drawing.Size(56, 16)
        Me.pbViewReferral.TabIndex = 136
        Me.pbViewReferral.TabStop = False
        '
        'pbviewRsForStay
        '
        Me.pbviewRsForStay.Image = CType(resources.GetObject("pbviewRsForStay.Image"), System.Drawing.Image)
        Me.pbviewRsForStay.Location = New System.Drawing.Point(312, 272)
        Me.pbviewRsForStay.Name = "pbviewRsForStay"
        Me.pbviewRsForStay.Size = New System.Drawing.Size(56, 16)
        Me.pbviewRsForStay.TabIndex = 135
        Me.pbviewRsForStay.TabStop = False
        '
        'pbViewMktSeg
        '
        Me.pbViewMktSeg.Image = CType(resources.GetObject("pbViewMktSeg.Image"), System.Drawing.Image)
        Me.pbViewMktSeg.Location = New System.Drawing.Point(312, 248)
        Me.pbViewMktSeg.Name = "pbViewMktSeg"
        Me.pbViewMktSeg.Size = New System.Drawing.Size(56, 16)
        Me.pbViewMktSeg.TabIndex = 134
        Me.pbViewMktSeg.TabStop = False
        '
        'pbViewGL
        '
        Me.pbViewGL.Image = CType(resources.GetObject("pbViewGL.Image"), System.Drawing.Image)
        Me.pbViewGL.Location = New System.Drawing.Point(312, 192)
        Me.pbViewGL.Name = "pbViewGL"
        Me.pbViewGL.Size = New System.Drawing.Size(56, 16)
        Me.pbViewGL.TabIndex = 132
        Me.pbViewGL.TabStop = False
        '
        'pbViewDailyRpt
        '
        Me.pbViewDailyRpt.Image = CType(resources.GetObject("pbViewDailyRpt.Image"), System.Drawing.Image)
        Me.pbViewDailyRpt.Location = New System.Drawing.Point(312, 168)
        Me.pbViewDailyRpt.Name = "pbViewDailyRpt"
        Me.pbViewDailyRpt.Size = New System.Drawing.Size(56, 16)
        Me.pbViewDailyRpt.TabIndex = 131
        Me.pbViewDailyRpt.TabStop = False
        '
        'pbViewCC
        '
        Me.pbViewCC.Image = CType(resources.GetObject("pbViewCC.Image"), System.Drawing.Image)
        Me.pbViewCC.Location = New System.Drawing.Point(312, 144)
        Me.pbViewCC.Name = "pbViewCC"
        Me.pbViewCC.Size = New System.Drawing.Size(56, 16)
        Me.pbViewCC.TabIndex = 130
        Me.pbViewCC.TabStop = False
        '
        'pbViewRmTax
        '
        Me.pbViewRmTax.Image = CType(resources.GetObject("pbViewRmTax.Image"), System.Drawing.Image)
        Me.pbViewRmTax.Location = New System.Drawing.Point(312, 120)
        Me.pbViewRmTax.Name = "pbViewRmTax"
        Me.pbViewRmTax.Size = New System.Drawing.Size(56, 16)
        Me.pbViewRmTax.TabIndex = 129
        Me.pbViewRmTax.TabStop = False
        '
        'pbViewTransLog
        '
        Me.pbViewTransLog.Image = CType(resources.GetObject("pbViewTransLog.Image"), System.Drawing.Image)
        Me.pbViewTransLog.Location = New System.Drawing.Point(312, 96)
        Me.pbViewTransLog.Name = "pbViewTransLog"
        Me.pbViewTransLog.Size = New System.Drawing.Size(56, 16)
        Me.pbViewTransLog.TabIndex = 128
        Me.pbViewTransLog.TabStop = False
        '
        'pbViewOpTrans
        '
        Me.pbViewOpTrans.Image = CType(resources.GetObject("pbViewOpTrans.Image"), System.Drawing.Image)
        Me.pbViewOpTrans.Location = New System.Drawing.Point(312, 72)
        Me.pbViewOpTrans.Name = "pbViewOpTrans"
        Me.pbViewOpTrans.Size = New System.Drawing.Size(56, 16)
        Me.pbViewOpTrans.TabIndex = 127
        Me.pbViewOpTrans.TabStop = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(680, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(152, 23)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "FORMAT"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbEmail_MktRM
        '
        Me.cbEmail_MktRM.Location = New System.Drawing.Point(580, 296)
        Me.cbEmail_MktRM.Name = "cbEmail_MktRM"
        Me.cbEmail_MktRM.Size = New System.Drawing.Size(16, 24)
        Me.cbEmail_MktRM.TabIndex = 31
        '
        'txtCopiesMktRM
        '
        Me.txtCopiesMktRM.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCopiesMktRM.Location = New System.Drawing.Point(396, 296)
        Me.txtCopiesMktRM.Name = "txtCopiesMktRM"
        Me.txtCopiesMktRM.Size = New System.Drawing.Size(32, 22)
        Me.txtCopiesMktRM.TabIndex = 22
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(16, 295)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(272, 23)
        Me.Label15.TabIndex = 40
        Me.Label15.Text = "REFERRAL METHOD"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbEmail_MktRFS
        '
        Me.cbEmail_MktRFS.Location = New System.Drawing.Point(580, 272)
        Me.cbEmail_MktRFS.Name = "cbEmail_MktRFS"
        Me.cbEmail_MktRFS.Size = New System.Drawing.Size(16, 24)
        Me.cbEmail_MktRFS.TabIndex = 30
        '
        'cbEmail_MktSeg
        '
        Me.cbEmail_MktSeg.Location = New System.Drawing.Point(580, 248)
        Me.cbEmail_MktSeg.Name = "cbEmail_MktSeg"
        Me.cbEmail_MktSeg.Size = New System.Drawing.Size(16, 24)
        Me.cbEmail_MktSeg.TabIndex = 29
        '
        'cbEmail_GLJ
        '
        Me.cbEmail_GLJ.Location = New System.Drawing.Point(580, 192)
        Me.cbEmail_GLJ.Name = "cbEmail_GLJ"
        Me.cbEmail_GLJ.Size = New System.Drawing.Size(16, 24)
        Me.cbEmail_GLJ.TabIndex = 28
        '
        'cbEmail_DR
        '
        Me.cbEmail_DR.Location = New System.Drawing.Point(580, 168)
        Me.cbEmail_DR.Name = "cbEmail_DR"
        Me.cbEmail_DR.Size = New System.Drawing.Size(16, 24)
        Me.cbEmail_DR.TabIndex = 27
        '
        'cbEmail_CCB
        '
        Me.cbEmail_CCB.Location = New System.Drawing.Point(580, 144)
        Me.cbEmail_CCB.Name = "cbEmail_CCB"
        Me.cbEmail_CCB.Size = New System.Drawing.Size(16, 24)
        Me.cbEmail_CCB.TabIndex = 26
        '
        'cbEmail_RT
        '
        Me.cbEmail_RT.Location = New System.Drawing.Point(580, 120)
        Me.cbEmail_RT.Name = "cbEmail_RT"
        Me.cbEmail_RT.Size = New System.Drawing.Size(16, 24)
        Me.cbEmail_RT.TabIndex = 25
        '
        'cbEmail_TL
        '
        Me.cbEmail_TL.Location = New System.Drawing.Point(580, 96)
        Me.cbEmail_TL.Name = "cbEmail_TL"
        Me.cbEmail_TL.Size = New System.Drawing.Size(16, 24)
        Me.cbEmail_TL.TabIndex = 24
        '
        'cbEmail_OT
        '
        Me.cbEmail_OT.Location = New System.Drawing.Point(580, 72)
        Me.cbEmail_OT.Name = "cbEmail_OT"
        Me.cbEmail_OT.Size = New System.Drawing.Size(16, 24)
        Me.cbEmail_OT.TabIndex = 23
        '
        'txtCopiesMktRFS
        '
        Me.txtCopiesMktRFS.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCopiesMktRFS.Location = New System.Drawing.Point(396, 272)
        Me.txtCopiesMktRFS.Name = "txtCopiesMktRFS"
        Me.txtCopiesMktRFS.Size = New System.Drawing.Size(32, 22)
        Me.txtCopiesMktRFS.TabIndex = 21
        '
        'txtCopiesMktSeg
        '
        Me.txtCopiesMktSeg.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCopiesMktSeg.Location = New System.Drawing.Point(396, 248)
        Me.txtCopiesMktSeg.Name = "txtCopiesMktSeg"
        Me.txtCopiesMktSeg.Size = New System.Drawing.Size(32, 22)
        Me.txtCopiesMktSeg.TabIndex = 20
        '
        'txtCopiesGLJ
        '
        Me.txtCopiesGLJ.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCopiesGLJ.Location = New System.Drawing.Point(396, 187)
        Me.txtCopiesGLJ.Name = "txtCopiesGLJ"
        Me.txtCopiesGLJ.Size = New System.Drawing.Size(32, 22)
        Me.txtCopiesGLJ.TabIndex = 18
        '
        'txtCopiesDR
        '
        Me.txtCopiesDR.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCopiesDR.Location = New System.Drawing.Point(396, 164)
        Me.txtCopiesDR.Name = "txtCopiesDR"
        Me.txtCopiesDR.Size = New System.Drawing.Size(32, 22)
        Me.txtCopiesDR.TabIndex = 17
        '
        'txtCopiesCCB
        '
        Me.txtCopiesCCB.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCopiesCCB.Location = New System.Drawing.Point(396, 141)
        Me.txtCopiesCCB.Name = "txtCopiesCCB"
        Me.txtCopiesCCB.Size = New System.Drawing.Size(32, 22)
        Me.txtCopiesCCB.TabIndex = 16
        '
        'txtCopiesRT
        '
        Me.txtCopiesRT.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCopiesRT.Location = New System.Drawing.Point(396, 118)
        Me.txtCopiesRT.Name = "txtCopiesRT"
        Me.txtCopiesRT.Size = New System.Drawing.Size(32, 22)
        Me.txtCopiesRT.TabIndex = 15
        '
        'txtCopiesTL
        '
        Me.txtCopiesTL.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCopiesTL.Location = New System.Drawing.Point(396, 95)
        Me.txtCopiesTL.Name = "txtCopiesTL"
        Me.txtCopiesTL.Size = New System.Drawing.Size(32, 22)
        Me.txtCopiesTL.TabIndex = 14
        '
        'txtCopiesOT
        '
        Me.txtCopiesOT.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCopiesOT.Location = New System.Drawing.Point(396, 72)
        Me.txtCopiesOT.Name = "txtCopiesOT"
        Me.txtCopiesOT.Size = New System.Drawing.Size(32, 22)
        Me.txtCopiesOT.TabIndex = 13
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(16, 272)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(272, 23)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "REASON FOR STAY"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(16, 248)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(272, 23)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "MARKET SEGMENTATION"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(16, 192)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(272, 23)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "GENERAL LEDGER JOURNAL"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 168)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(272, 23)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "DAILY REPORT"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 144)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(272, 23)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "CREDIT CARD BATCH"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 120)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(272, 23)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "ROOM AND TAX"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 96)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(272, 23)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "TRANSACTION LOG"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(512, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(152, 23)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "EMAIL"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(328, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(168, 23)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "# OF COPIES TO PRINT"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(272, 23)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "MANAGEMENT"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPoliceReport
        '
        Me.btnPoliceReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnPoliceReport.FlatAppearance.BorderSize = 0
        Me.btnPoliceReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPoliceReport.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPoliceReport.ForeColor = System.Drawing.Color.White
        Me.btnPoliceReport.Location = New System.Drawing.Point(113, 517)
        Me.btnPoliceReport.Name = "btnPoliceReport"
        Me.btnPoliceReport.Size = New System.Drawing.Size(146, 33)
        Me.btnPoliceReport.TabIndex = 128
        Me.btnPoliceReport.Text = "Police Report"
        Me.btnPoliceReport.UseVisualStyleBackColor = False
        Me.btnPoliceReport.Visible = False
        '
        'frmAccNig_RepRep
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccNig_RepRep"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbDayOf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbGenReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.pbLORDATIXElite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbItalyStatisticReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDocumentiFiscali, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbViewReferral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbviewRsForStay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbViewMktSeg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbViewGL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbViewDailyRpt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbViewCC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbViewRmTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbViewTransLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbViewOpTrans, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtDayOf As System.Windows.Forms.TextBox
    Friend WithEvents pbDayOf As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pbViewReferral As System.Windows.Forms.PictureBox
    Friend WithEvents pbviewRsForStay As System.Windows.Forms.PictureBox
    Friend WithEvents pbViewMktSeg As System.Windows.Forms.PictureBox
    Friend WithEvents pbViewGL As System.Windows.Forms.PictureBox
    Friend WithEvents pbViewDailyRpt As System.Windows.Forms.PictureBox
    Friend WithEvents pbViewCC As System.Windows.Forms.PictureBox
    Friend WithEvents pbViewRmTax As System.Windows.Forms.PictureBox
    Friend WithEvents pbViewTransLog As System.Windows.Forms.PictureBox
    Friend WithEvents pbViewOpTrans As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtCopiesCCB As System.Windows.Forms.TextBox
    Friend WithEvents txtCopiesRT As System.Windows.Forms.TextBox
    Friend WithEvents txtCopiesTL As System.Windows.Forms.TextBox
    Friend WithEvents txtCopiesOT As System.Windows.Forms.TextBox
    Friend WithEvents txtCopiesMktRM As System.Windows.Forms.TextBox
    Friend WithEvents txtCopiesMktRFS As System.Windows.Forms.TextBox
    Friend WithEvents txtCopiesMktSeg As System.Windows.Forms.TextBox
    Friend WithEvents txtCopiesGLJ As System.Windows.Forms.TextBox
    Friend WithEvents txtCopiesDR As System.Windows.Forms.TextBox
    Friend WithEvents cbEmail_MktRM As System.Windows.Forms.CheckBox
    Friend WithEvents cbEmail_MktRFS As System.Windows.Forms.CheckBox
    Friend WithEvents cbEmail_MktSeg As System.Windows.Forms.CheckBox
    Friend WithEvents cbEmail_GLJ As System.Windows.Forms.CheckBox
    Friend WithEvents cbEmail_DR As System.Windows.Forms.CheckBox
    Friend WithEvents cbEmail_CCB As System.Windows.Forms.CheckBox
    Friend WithEvents cbEmail_RT As System.Windows.Forms.CheckBox
    Friend WithEvents cbEmail_TL As System.Windows.Forms.CheckBox
    Friend WithEvents cbEmail_OT As System.Windows.Forms.CheckBox
    Friend WithEvents cboCCB_Format As System.Windows.Forms.ComboBox
    Friend WithEvents cboRT_Format As System.Windows.Forms.ComboBox
    Friend WithEvents cboTL_Format As System.Windows.Forms.ComboBox
    Friend WithEvents cboOT_Format As System.Windows.Forms.ComboBox
    Friend WithEvents cboMktRM_Format As System.Windows.Forms.ComboBox
    Friend WithEvents cboMktRFS_Format As System.Windows.Forms.ComboBox
    Friend WithEvents cboMktSeg_Format As System.Windows.Forms.ComboBox
    Friend WithEvents cboGLJ_Format As System.Windows.Forms.ComboBox
    Friend WithEvents cboDR_Format As System.Windows.Forms.ComboBox
    Friend WithEvents pbGenReports As System.Windows.Forms.PictureBox
    Friend WithEvents btnPoliceReport As System.Windows.Forms.Button
    Friend WithEvents btnSwedishAccomodation As System.Windows.Forms.Button
    Friend WithEvents pbDocumentiFiscali As Windows.Forms.PictureBox
    Friend WithEvents lblDocumentiFiscali As Windows.Forms.Label
    Friend WithEvents pbItalyStatisticReport As PictureBox
    Friend WithEvents lblItalyStatisticReport As Label
    Friend WithEvents pbLORDATIXElite As PictureBox
    Friend WithEvents lblLORDATIXElite As Label
End Class
