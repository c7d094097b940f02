<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetAccSet
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label20 As Label
    Friend WithEvents lblExemptCode As Label
    Friend WithEvents cboExemptCodes As System.Windows.Forms.ComboBox
    Friend WithEvents btnElectronicInvoice As System.Windows.Forms.Button
    Friend WithEvents btnAddNew As System.Windows.Forms.Button
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetAccSet))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnModify = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cboGLAccount2 = New System.Windows.Forms.ComboBox
        Me.cboGLAccount1 = New System.Windows.Forms.ComboBox
        Me.cboDetailReport = New System.Windows.Forms.ComboBox
        Me.cboOperatorReport = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.btnElectronicInvoice = New System.Windows.Forms.Button
        Me.lblExemptCode = New System.Windows.Forms.Label
        Me.cboExemptCodes = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.cboPromptQty = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.cboAllowVoidSup = New System.Windows.Forms.ComboBox
        Me.pbSave = New System.Windows.Forms.PictureBox
        Me.pbCancel = New System.Windows.Forms.PictureBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbocodeActive = New System.Windows.Forms.ComboBox
        Me.cboSupervisorCodeOnly = New System.Windows.Forms.ComboBox
        Me.cboAllowVoid = New System.Windows.Forms.ComboBox
        Me.txtBudget = New System.Windows.Forms.TextBox
        Me.cboSales = New System.Windows.Forms.ComboBox
        Me.cboCodeTaxable = New System.Windows.Forms.ComboBox
        Me.txtFixedAmount = New System.Windows.Forms.TextBox
        Me.cboPostingSubCat = New System.Windows.Forms.ComboBox
        Me.cboPostingCat = New System.Windows.Forms.ComboBox
        Me.cboOverrideDesc = New System.Windows.Forms.ComboBox
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.cboDebit = New System.Windows.Forms.ComboBox
        Me.cboLedgerType = New System.Windows.Forms.ComboBox
        Me.cboAccountingCode = New System.Windows.Forms.ComboBox
        Me.txtAccountingCode = New System.Windows.Forms.TextBox
        Me.btnAddNew = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnModify)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.btnElectronicInvoice)
        Me.GroupBox1.Controls.Add(Me.lblExemptCode)
        Me.GroupBox1.Controls.Add(Me.cboExemptCodes)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.cboPromptQty)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.cboAllowVoidSup)
        Me.GroupBox1.Controls.Add(Me.pbSave)
        Me.GroupBox1.Controls.Add(Me.pbCancel)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cbocodeActive)
        Me.GroupBox1.Controls.Add(Me.cboSupervisorCodeOnly)
        Me.GroupBox1.Controls.Add(Me.cboAllowVoid)
        Me.GroupBox1.Controls.Add(Me.txtBudget)
        Me.GroupBox1.Controls.Add(Me.cboSales)
        Me.GroupBox1.Controls.Add(Me.cboCodeTaxable)
        Me.GroupBox1.Controls.Add(Me.txtFixedAmount)
        Me.GroupBox1.Controls.Add(Me.cboPostingSubCat)
        Me.GroupBox1.Controls.Add(Me.cboPostingCat)
        Me.GroupBox1.Controls.Add(Me.cboOverrideDesc)
        Me.GroupBox1.Controls.Add(Me.txtDescription)
        Me.GroupBox1.Controls.Add(Me.cboDebit)
        Me.GroupBox1.Controls.Add(Me.cboLedgerType)
        Me.GroupBox1.Controls.Add(Me.cboAccountingCode)
        Me.GroupBox1.Controls.Add(Me.txtAccountingCode)
        Me.GroupBox1.Controls.Add(Me.btnDelete)
        Me.GroupBox1.Controls.Add(Me.btnAddNew)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(903, 595)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ACCOUNTING CODE SETUP"
        '
        'btnModify
        '
        Me.btnModify.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnModify.FlatAppearance.BorderSize = 0
        Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModify.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModify.ForeColor = System.Drawing.Color.White
        Me.btnModify.Location = New System.Drawing.Point(420, 20)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.Size = New System.Drawing.Size(78, 24)
        Me.btnModify.TabIndex = 235
        Me.btnModify.Text = "Modify"
        Me.btnModify.UseVisualStyleBackColor = False
        Me.btnModify.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboGLAccount2)
        Me.GroupBox2.Controls.Add(Me.cboGLAccount1)
        Me.GroupBox2.Controls.Add(Me.cboDetailReport)
        Me.GroupBox2.Controls.Add(Me.cboOperatorReport)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(504, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(399, 240)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "G/L AND REPORT DEFINITIONS"
        '
        'cboGLAccount2
        '
        Me.cboGLAccount2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGLAccount2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGLAccount2.Location = New System.Drawing.Point(125, 116)
        Me.cboGLAccount2.Name = "cboGLAccount2"
        Me.cboGLAccount2.Size = New System.Drawing.Size(264, 22)
        Me.cboGLAccount2.TabIndex = 1
        '
        'cboGLAccount1
        '
        Me.cboGLAccount1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGLAccount1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGLAccount1.Location = New System.Drawing.Point(125, 81)
        Me.cboGLAccount1.Name = "cboGLAccount1"
        Me.cboGLAccount1.Size = New System.Drawing.Size(264, 22)
        Me.cboGLAccount1.TabIndex = 0
        '
        'cboDetailReport
        '
        Me.cboDetailReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDetailReport.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDetailReport.Location = New System.Drawing.Point(221, 185)
        Me.cboDetailReport.Name = "cboDetailReport"
        Me.cboDetailReport.Size = New System.Drawing.Size(168, 22)
        Me.cboDetailReport.TabIndex = 3
        '
        'cboOperatorReport
        '
        Me.cboOperatorReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOperatorReport.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboOperatorReport.Location = New System.Drawing.Point(221, 152)
        Me.cboOperatorReport.Name = "cboOperatorReport"
        Me.cboOperatorReport.Size = New System.Drawing.Size(168, 22)
        Me.cboOperatorReport.TabIndex = 2
        '
        'Label18
        '
        Me.Label18.AutoEllipsis = True
        Me.Label18.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(15, 190)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(200, 17)
        Me.Label18.TabIndex = 38
        Me.Label18.Text = "DAILY DETAIL REPORT"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.AutoEllipsis = True
        Me.Label17.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(15, 144)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(200, 46)
        Me.Label17.TabIndex = 37
        Me.Label17.Text = "OPERATOR CASH OUT REPORT"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.AutoEllipsis = True
        Me.Label16.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(2, 118)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(117, 17)
        Me.Label16.TabIndex = 36
        Me.Label16.Text = "G/L ACCOUNT 2"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoEllipsis = True
        Me.Label15.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(5, 83)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(114, 17)
        Me.Label15.TabIndex = 35
        Me.Label15.Text = "G/L ACCOUNT 1"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnElectronicInvoice
        '
        Me.btnElectronicInvoice.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnElectronicInvoice.FlatAppearance.BorderSize = 0
        Me.btnElectronicInvoice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnElectronicInvoice.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnElectronicInvoice.ForeColor = System.Drawing.Color.White
        Me.btnElectronicInvoice.Location = New System.Drawing.Point(803, 532)
        Me.btnElectronicInvoice.Name = "btnElectronicInvoice"
        Me.btnElectronicInvoice.Size = New System.Drawing.Size(90, 45)
        Me.btnElectronicInvoice.TabIndex = 232
        Me.btnElectronicInvoice.Text = "DIGITAL INVOICE"
        Me.btnElectronicInvoice.UseVisualStyleBackColor = False
        Me.btnElectronicInvoice.Visible = False
        '
        'lblExemptCode
        '
        Me.lblExemptCode.AutoEllipsis = True
        Me.lblExemptCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExemptCode.Location = New System.Drawing.Point(463, 358)
        Me.lblExemptCode.Name = "lblExemptCode"
        Me.lblExemptCode.Size = New System.Drawing.Size(245, 17)
        Me.lblExemptCode.TabIndex = 231
        Me.lblExemptCode.Text = "EXEMPT CODE"
        Me.lblExemptCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboExemptCodes
        '
        Me.cboExemptCodes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExemptCodes.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboExemptCodes.Location = New System.Drawing.Point(714, 356)
        Me.cboExemptCodes.Name = "cboExemptCodes"
        Me.cboExemptCodes.Size = New System.Drawing.Size(179, 22)
        Me.cboExemptCodes.TabIndex = 230
        '
        'Label20
        '
        Me.Label20.AutoEllipsis = True
        Me.Label20.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(518, 293)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(248, 17)
        Me.Label20.TabIndex = 229
        Me.Label20.Text = "PROMPT FOR QUANTITY"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboPromptQty
        '
        Me.cboPromptQty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPromptQty.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPromptQty.Location = New System.Drawing.Point(772, 291)
        Me.cboPromptQty.Name = "cboPromptQty"
        Me.cboPromptQty.Size = New System.Drawing.Size(121, 22)
        Me.cboPromptQty.TabIndex = 228
        '
        'Label19
        '
        Me.Label19.AutoEllipsis = True
        Me.Label19.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(518, 426)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(248, 17)
        Me.Label19.TabIndex = 227
        Me.Label19.Text = "SUPERVISOR ALLOW VOID"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboAllowVoidSup
        '
        Me.cboAllowVoidSup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAllowVoidSup.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAllowVoidSup.Location = New System.Drawing.Point(772, 424)
        Me.cboAllowVoidSup.Name = "cboAllowVoidSup"
        Me.cboAllowVoidSup.Size = New System.Drawing.Size(121, 22)
        Me.cboAllowVoidSup.TabIndex = 226
        '
        'pbSave
        '
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.Location = New System.Drawing.Point(321, 532)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(90, 45)
        Me.pbSave.TabIndex = 36
        Me.pbSave.TabStop = False
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(466, 532)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 35
        Me.pbCancel.TabStop = False
        '
        'Label14
        '
        Me.Label14.AutoEllipsis = True
        Me.Label14.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(32, 497)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(295, 17)
        Me.Label14.TabIndex = 34
        Me.Label14.Text = "CODE ACTIVE"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.AutoEllipsis = True
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(32, 463)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(295, 17)
        Me.Label13.TabIndex = 33
        Me.Label13.Text = "SUPERVISOR CODE ONLY"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoEllipsis = True
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(32, 426)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(295, 17)
        Me.Label12.TabIndex = 32
        Me.Label12.Text = "ALLOW VOID"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoEllipsis = True
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(32, 395)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(295, 17)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "BUDGET %"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoEllipsis = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(32, 361)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(295, 17)
        Me.Label10.TabIndex = 30
        Me.Label10.Text = "SALES CODE"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoEllipsis = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(32, 327)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(295, 17)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "CODE TAXABLE"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoEllipsis = True
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(32, 293)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(295, 17)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "FIXED AMOUNT"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoEllipsis = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(32, 259)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(295, 17)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "POSTING SUB CATEGORY"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoEllipsis = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(32, 225)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(295, 17)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "POSTING CATEGORY"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoEllipsis = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(32, 190)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(295, 17)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "OVERRIDE DESCRIPTION"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoEllipsis = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(32, 157)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(164, 17)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "DESCRIPTION"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoEllipsis = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(32, 123)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(295, 17)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "DB/ CR"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoEllipsis = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(32, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(295, 17)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "LEDGER TYPE"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoEllipsis = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(164, 17)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "ACCOUNTING CODE"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbocodeActive
        '
        Me.cbocodeActive.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbocodeActive.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbocodeActive.Location = New System.Drawing.Point(335, 494)
        Me.cbocodeActive.Name = "cbocodeActive"
        Me.cbocodeActive.Size = New System.Drawing.Size(121, 22)
        Me.cbocodeActive.TabIndex = 14
        '
        'cboSupervisorCodeOnly
        '
        Me.cboSupervisorCodeOnly.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSupervisorCodeOnly.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSupervisorCodeOnly.Location = New System.Drawing.Point(335, 460)
        Me.cboSupervisorCodeOnly.Name = "cboSupervisorCodeOnly"
        Me.cboSupervisorCodeOnly.Size = New System.Drawing.Size(121, 22)
        Me.cboSupervisorCodeOnly.TabIndex = 13
        '
        'cboAllowVoid
        '
        Me.cboAllowVoid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAllowVoid.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAllowVoid.Location = New System.Drawing.Point(335, 424)
        Me.cboAllowVoid.Name = "cboAllowVoid"
        Me.cboAllowVoid.Size = New System.Drawing.Size(121, 22)
        Me.cboAllowVoid.TabIndex = 12
        '
        'txtBudget
        '
        Me.txtBudget.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBudget.Location = New System.Drawing.Point(335, 392)
        Me.txtBudget.Name = "txtBudget"
        Me.txtBudget.Size = New System.Drawing.Size(121, 22)
        Me.txtBudget.TabIndex = 11
        '
        'cboSales
        '
        Me.cboSales.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSales.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSales.Location = New System.Drawing.Point(335, 358)
        Me.cboSales.Name = "cboSales"
        Me.cboSales.Size = New System.Drawing.Size(121, 22)
        Me.cboSales.TabIndex = 10
        '
        'cboCodeTaxable
        '
        Me.cboCodeTaxable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCodeTaxable.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCodeTaxable.Location = New System.Drawing.Point(335, 324)
        Me.cboCodeTaxable.Name = "cboCodeTaxable"
        Me.cboCodeTaxable.Size = New System.Drawing.Size(121, 22)
        Me.cboCodeTaxable.TabIndex = 9
        '
        'txtFixedAmount
        '
        Me.txtFixedAmount.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFixedAmount.Location = New System.Drawing.Point(335, 290)
        Me.txtFixedAmount.Name = "txtFixedAmount"
        Me.txtFixedAmount.Size = New System.Drawing.Size(121, 22)
        Me.txtFixedAmount.TabIndex = 8
        '
        'cboPostingSubCat
        '
        Me.cboPostingSubCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPostingSubCat.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPostingSubCat.Location = New System.Drawing.Point(335, 256)
        Me.cboPostingSubCat.Name = "cboPostingSubCat"
        Me.cboPostingSubCat.Size = New System.Drawing.Size(121, 22)
        Me.cboPostingSubCat.TabIndex = 7
        '
        'cboPostingCat
        '
        Me.cboPostingCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPostingCat.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPostingCat.Location = New System.Drawing.Point(335, 222)
        Me.cboPostingCat.Name = "cboPostingCat"
        Me.cboPostingCat.Size = New System.Drawing.Size(121, 22)
        Me.cboPostingCat.TabIndex = 6
        '
        'cboOverrideDesc
        '
        Me.cboOverrideDesc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOverrideDesc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboOverrideDesc.Location = New System.Drawing.Point(335, 188)
        Me.cboOverrideDesc.Name = "cboOverrideDesc"
        Me.cboOverrideDesc.Size = New System.Drawing.Size(121, 22)
        Me.cboOverrideDesc.TabIndex = 5
        '
        'txtDescription
        '
        Me.txtDescription.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescription.Location = New System.Drawing.Point(206, 152)
        Me.txtDescription.MaxLength = 30
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(250, 22)
        Me.txtDescription.TabIndex = 4
        '
        'cboDebit
        '
        Me.cboDebit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDebit.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDebit.Location = New System.Drawing.Point(335, 120)
        Me.cboDebit.Name = "cboDebit"
        Me.cboDebit.Size = New System.Drawing.Size(121, 22)
        Me.cboDebit.TabIndex = 3
        '
        'cboLedgerType
        '
        Me.cboLedgerType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLedgerType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLedgerType.Location = New System.Drawing.Point(335, 88)
        Me.cboLedgerType.Name = "cboLedgerType"
        Me.cboLedgerType.Size = New System.Drawing.Size(121, 22)
        Me.cboLedgerType.TabIndex = 2
        '
        'cboAccountingCode
        '
        Me.cboAccountingCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccountingCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAccountingCode.Location = New System.Drawing.Point(206, 50)
        Me.cboAccountingCode.Name = "cboAccountingCode"
        Me.cboAccountingCode.Size = New System.Drawing.Size(210, 22)
        Me.cboAccountingCode.TabIndex = 0
        '
        'txtAccountingCode
        '
        Me.txtAccountingCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccountingCode.Location = New System.Drawing.Point(206, 50)
        Me.txtAccountingCode.MaxLength = 4
        Me.txtAccountingCode.Name = "txtAccountingCode"
        Me.txtAccountingCode.Size = New System.Drawing.Size(121, 22)
        Me.txtAccountingCode.TabIndex = 1
        '
        'btnAddNew
        '
        Me.btnAddNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnAddNew.FlatAppearance.BorderSize = 0
        Me.btnAddNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddNew.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddNew.ForeColor = System.Drawing.Color.White
        Me.btnAddNew.Location = New System.Drawing.Point(420, 48)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(78, 24)
        Me.btnAddNew.TabIndex = 233
        Me.btnAddNew.Text = "Add New"
        Me.btnAddNew.UseVisualStyleBackColor = False
        Me.btnAddNew.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnDelete.FlatAppearance.BorderSize = 0
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.ForeColor = System.Drawing.Color.White
        Me.btnDelete.Location = New System.Drawing.Point(420, 48)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(78, 24)
        Me.btnDelete.TabIndex = 236
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = False
        Me.btnDelete.Visible = False
        '
        'frmSetAccSet
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetAccSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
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
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbocodeActive As System.Windows.Forms.ComboBox
    Friend WithEvents cboSupervisorCodeOnly As System.Windows.Forms.ComboBox
    Friend WithEvents cboAllowVoid As System.Windows.Forms.ComboBox
    Friend WithEvents txtBudget As System.Windows.Forms.TextBox
    Friend WithEvents cboSales As System.Windows.Forms.ComboBox
    Friend WithEvents cboCodeTaxable As System.Windows.Forms.ComboBox
    Friend WithEvents txtFixedAmount As System.Windows.Forms.TextBox
    Friend WithEvents cboPostingSubCat As System.Windows.Forms.ComboBox
    Friend WithEvents cboPostingCat As System.Windows.Forms.ComboBox
    Friend WithEvents cboOverrideDesc As System.Windows.Forms.ComboBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents cboDebit As System.Windows.Forms.ComboBox
    Friend WithEvents cboLedgerType As System.Windows.Forms.ComboBox
    Friend WithEvents cboAccountingCode As System.Windows.Forms.ComboBox
    Friend WithEvents cboDetailReport As System.Windows.Forms.ComboBox
    Friend WithEvents cboOperatorReport As System.Windows.Forms.ComboBox
    Friend WithEvents pbSave As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents cboGLAccount1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboGLAccount2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtAccountingCode As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cboAllowVoidSup As System.Windows.Forms.ComboBox
    Friend WithEvents cboPromptQty As ComboBox
End Class
