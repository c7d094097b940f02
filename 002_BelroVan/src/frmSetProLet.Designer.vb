Partial Class frmSetProLet
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBody As System.Windows.Forms.RichTextBox
    Friend WithEvents pbGuaranteed As System.Windows.Forms.PictureBox
    Friend WithEvents pbNonGuaranteed As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancelled As System.Windows.Forms.PictureBox
    Friend WithEvents pbAdvancedDeposit As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpConfLetters As System.Windows.Forms.GroupBox
    Friend WithEvents rdoPromo As System.Windows.Forms.RadioButton
    Friend WithEvents rdoConfLetters As System.Windows.Forms.RadioButton
    Friend WithEvents grpPromo As System.Windows.Forms.GroupBox
    Friend WithEvents cboPromo As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents pbAddNew As System.Windows.Forms.PictureBox
    Friend WithEvents pbDelete As System.Windows.Forms.PictureBox
    Friend WithEvents txtLetterDesc As System.Windows.Forms.TextBox
    Friend WithEvents pbNoShow As System.Windows.Forms.PictureBox
    Friend WithEvents rdoCustom As System.Windows.Forms.RadioButton
    Friend WithEvents cboLang As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GrpHTML As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ChkHTML As System.Windows.Forms.CheckBox
    Friend WithEvents pbBrowse As System.Windows.Forms.PictureBox
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents cmdPreview As System.Windows.Forms.Button
    Friend WithEvents LblHtmlMessage As System.Windows.Forms.Label
    Friend WithEvents cmdShow As System.Windows.Forms.Button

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetProLet))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GrpHTML = New System.Windows.Forms.GroupBox()
        Me.cmdShow = New System.Windows.Forms.Button()
        Me.LblHtmlMessage = New System.Windows.Forms.Label()
        Me.cmdPreview = New System.Windows.Forms.Button()
        Me.pbBrowse = New System.Windows.Forms.PictureBox()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.ChkHTML = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.rdoCustom = New System.Windows.Forms.RadioButton()
        Me.rdoPromo = New System.Windows.Forms.RadioButton()
        Me.rdoConfLetters = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtBody = New System.Windows.Forms.RichTextBox()
        Me.grpPromo = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pbDelete = New System.Windows.Forms.PictureBox()
        Me.cboPromo = New System.Windows.Forms.ComboBox()
        Me.txtLetterDesc = New System.Windows.Forms.TextBox()
        Me.pbAddNew = New System.Windows.Forms.PictureBox()
        Me.grpConfLetters = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboLang = New System.Windows.Forms.ComboBox()
        Me.pbNoShow = New System.Windows.Forms.PictureBox()
        Me.pbGuaranteed = New System.Windows.Forms.PictureBox()
        Me.pbNonGuaranteed = New System.Windows.Forms.PictureBox()
        Me.pbCancelled = New System.Windows.Forms.PictureBox()
        Me.pbAdvancedDeposit = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.GrpHTML.SuspendLayout()
        CType(Me.pbBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.grpPromo.SuspendLayout()
        CType(Me.pbDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAddNew, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpConfLetters.SuspendLayout()
        CType(Me.pbNoShow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbGuaranteed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbNonGuaranteed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancelled, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAdvancedDeposit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GrpHTML)
        Me.GroupBox1.Controls.Add(Me.rdoCustom)
        Me.GroupBox1.Controls.Add(Me.rdoPromo)
        Me.GroupBox1.Controls.Add(Me.rdoConfLetters)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.grpPromo)
        Me.GroupBox1.Controls.Add(Me.grpConfLetters)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(928, 651)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "LETTERS"
        '
        'GrpHTML
        '
        Me.GrpHTML.Controls.Add(Me.cmdShow)
        Me.GrpHTML.Controls.Add(Me.LblHtmlMessage)
        Me.GrpHTML.Controls.Add(Me.cmdPreview)
        Me.GrpHTML.Controls.Add(Me.pbBrowse)
        Me.GrpHTML.Controls.Add(Me.txtFileName)
        Me.GrpHTML.Controls.Add(Me.ChkHTML)
        Me.GrpHTML.Controls.Add(Me.Label4)
        Me.GrpHTML.Location = New System.Drawing.Point(160, 128)
        Me.GrpHTML.Name = "GrpHTML"
        Me.GrpHTML.Size = New System.Drawing.Size(696, 80)
        Me.GrpHTML.TabIndex = 20
        Me.GrpHTML.TabStop = False
        Me.GrpHTML.Text = "HTML"
        '
        'cmdShow
        '
        Me.cmdShow.Enabled = False
        Me.cmdShow.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShow.Location = New System.Drawing.Point(528, 56)
        Me.cmdShow.Name = "cmdShow"
        Me.cmdShow.Size = New System.Drawing.Size(160, 16)
        Me.cmdShow.TabIndex = 145
        Me.cmdShow.Text = "Show Available Fields"
        '
        'LblHtmlMessage
        '
        Me.LblHtmlMessage.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHtmlMessage.Location = New System.Drawing.Point(16, 56)
        Me.LblHtmlMessage.Name = "LblHtmlMessage"
        Me.LblHtmlMessage.Size = New System.Drawing.Size(408, 16)
        Me.LblHtmlMessage.TabIndex = 144
        Me.LblHtmlMessage.Text = "HTML Letters are stored in ..."
        Me.LblHtmlMessage.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cmdPreview
        '
        Me.cmdPreview.Enabled = False
        Me.cmdPreview.Location = New System.Drawing.Point(608, 16)
        Me.cmdPreview.Name = "cmdPreview"
        Me.cmdPreview.Size = New System.Drawing.Size(80, 32)
        Me.cmdPreview.TabIndex = 143
        Me.cmdPreview.Text = "Preview"
        '
        'pbBrowse
        '
        Me.pbBrowse.Enabled = False
        Me.pbBrowse.Image = CType(resources.GetObject("pbBrowse.Image"), System.Drawing.Image)
        Me.pbBrowse.Location = New System.Drawing.Point(484, 25)
        Me.pbBrowse.Name = "pbBrowse"
        Me.pbBrowse.Size = New System.Drawing.Size(72, 24)
        Me.pbBrowse.TabIndex = 142
        Me.pbBrowse.TabStop = False
        '
        'txtFileName
        '
        Me.txtFileName.Enabled = False
        Me.txtFileName.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileName.Location = New System.Drawing.Point(228, 25)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.ReadOnly = True
        Me.txtFileName.Size = New System.Drawing.Size(248, 23)
        Me.txtFileName.TabIndex = 141
        '
        'ChkHTML
        '
        Me.ChkHTML.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkHTML.Location = New System.Drawing.Point(16, 24)
        Me.ChkHTML.Name = "ChkHTML"
        Me.ChkHTML.Size = New System.Drawing.Size(72, 16)
        Me.ChkHTML.TabIndex = 140
        Me.ChkHTML.Text = "HTML"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(88, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(134, 24)
        Me.Label4.TabIndex = 138
        Me.Label4.Text = "File Name"
        '
        'rdoCustom
        '
        Me.rdoCustom.Location = New System.Drawing.Point(12, 70)
        Me.rdoCustom.Name = "rdoCustom"
        Me.rdoCustom.Size = New System.Drawing.Size(142, 48)
        Me.rdoCustom.TabIndex = 19
        Me.rdoCustom.Text = "Custom Letter"
        '
        'rdoPromo
        '
        Me.rdoPromo.Location = New System.Drawing.Point(12, 118)
        Me.rdoPromo.Name = "rdoPromo"
        Me.rdoPromo.Size = New System.Drawing.Size(142, 48)
        Me.rdoPromo.TabIndex = 16
        Me.rdoPromo.Text = "Promotional"
        '
        'rdoConfLetters
        '
        Me.rdoConfLetters.Checked = True
        Me.rdoConfLetters.Location = New System.Drawing.Point(12, 22)
        Me.rdoConfLetters.Name = "rdoConfLetters"
        Me.rdoConfLetters.Size = New System.Drawing.Size(142, 48)
        Me.rdoConfLetters.TabIndex = 15
        Me.rdoConfLetters.TabStop = True
        Me.rdoConfLetters.Text = "Conf Letters"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtBody)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(16, 208)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(839, 440)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "LETTER BODY"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Olive
        Me.Label1.Location = New System.Drawing.Point(56, 395)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(776, 37)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "For proper spacing, please use spaces instead of the Tab key."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtBody
        '
        Me.txtBody.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBody.Location = New System.Drawing.Point(56, 32)
        Me.txtBody.MaxLength = 3864
        Me.txtBody.Name = "txtBody"
        Me.txtBody.Size = New System.Drawing.Size(720, 360)
        Me.txtBody.TabIndex = 10
        Me.txtBody.Text = ""
        '
        'grpPromo
        '
        Me.grpPromo.Controls.Add(Me.Label2)
        Me.grpPromo.Controls.Add(Me.pbDelete)
        Me.grpPromo.Controls.Add(Me.cboPromo)
        Me.grpPromo.Controls.Add(Me.txtLetterDesc)
        Me.grpPromo.Controls.Add(Me.pbAddNew)
        Me.grpPromo.Location = New System.Drawing.Point(160, 16)
        Me.grpPromo.Name = "grpPromo"
        Me.grpPromo.Size = New System.Drawing.Size(696, 104)
        Me.grpPromo.TabIndex = 18
        Me.grpPromo.TabStop = False
        Me.grpPromo.Text = "Promotional Letters"
        Me.grpPromo.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(173, 24)
        Me.Label2.TabIndex = 138
        Me.Label2.Text = "Description/ Title"
        '
        'pbDelete
        '
        Me.pbDelete.BackColor = System.Drawing.Color.Transparent
        Me.pbDelete.Image = CType(resources.GetObject("pbDelete.Image"), System.Drawing.Image)
        Me.pbDelete.Location = New System.Drawing.Point(560, 40)
        Me.pbDelete.Name = "pbDelete"
        Me.pbDelete.Size = New System.Drawing.Size(76, 32)
        Me.pbDelete.TabIndex = 136
        Me.pbDelete.TabStop = False
        '
        'cboPromo
        '
        Me.cboPromo.DropDownWidth = 24
        Me.cboPromo.Location = New System.Drawing.Point(185, 40)
        Me.cboPromo.MaxLength = 24
        Me.cboPromo.Name = "cboPromo"
        Me.cboPromo.Size = New System.Drawing.Size(223, 24)
        Me.cboPromo.TabIndex = 0
        '
        'txtLetterDesc
        '
        Me.txtLetterDesc.Location = New System.Drawing.Point(185, 40)
        Me.txtLetterDesc.MaxLength = 24
        Me.txtLetterDesc.Name = "txtLetterDesc"
        Me.txtLetterDesc.Size = New System.Drawing.Size(223, 23)
        Me.txtLetterDesc.TabIndex = 139
        Me.txtLetterDesc.Visible = False
        '
        'pbAddNew
        '
        Me.pbAddNew.BackColor = System.Drawing.Color.Transparent
        Me.pbAddNew.Image = CType(resources.GetObject("pbAddNew.Image"), System.Drawing.Image)
        Me.pbAddNew.Location = New System.Drawing.Point(464, 40)
        Me.pbAddNew.Name = "pbAddNew"
        Me.pbAddNew.Size = New System.Drawing.Size(76, 32)
        Me.pbAddNew.TabIndex = 137
        Me.pbAddNew.TabStop = False
        '
        'grpConfLetters
        '
        Me.grpConfLetters.Controls.Add(Me.Label3)
        Me.grpConfLetters.Controls.Add(Me.cboLang)
        Me.grpConfLetters.Controls.Add(Me.pbNoShow)
        Me.grpConfLetters.Controls.Add(Me.pbGuaranteed)
        Me.grpConfLetters.Controls.Add(Me.pbNonGuaranteed)
        Me.grpConfLetters.Controls.Add(Me.pbCancelled)
        Me.grpConfLetters.Controls.Add(Me.pbAdvancedDeposit)
        Me.grpConfLetters.Location = New System.Drawing.Point(160, 16)
        Me.grpConfLetters.Name = "grpConfLetters"
        Me.grpConfLetters.Size = New System.Drawing.Size(696, 104)
        Me.grpConfLetters.TabIndex = 17
        Me.grpConfLetters.TabStop = False
        Me.grpConfLetters.Text = "Confirmation Letters"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Language"
        '
        'cboLang
        '
        Me.cboLang.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLang.Location = New System.Drawing.Point(152, 16)
        Me.cboLang.Name = "cboLang"
        Me.cboLang.Size = New System.Drawing.Size(144, 24)
        Me.cboLang.TabIndex = 16
        '
        'pbNoShow
        '
        Me.pbNoShow.Image = CType(resources.GetObject("pbNoShow.Image"), System.Drawing.Image)
        Me.pbNoShow.Location = New System.Drawing.Point(583, 48)
        Me.pbNoShow.Name = "pbNoShow"
        Me.pbNoShow.Size = New System.Drawing.Size(90, 45)
        Me.pbNoShow.TabIndex = 15
        Me.pbNoShow.TabStop = False
        '
        'pbGuaranteed
        '
        Me.pbGuaranteed.Image = CType(resources.GetObject("pbGuaranteed.Image"), System.Drawing.Image)
        Me.pbGuaranteed.Location = New System.Drawing.Point(166, 48)
        Me.pbGuaranteed.Name = "pbGuaranteed"
        Me.pbGuaranteed.Size = New System.Drawing.Size(90, 45)
        Me.pbGuaranteed.TabIndex = 14
        Me.pbGuaranteed.TabStop = False
        '
        'pbNonGuaranteed
        '
        Me.pbNonGuaranteed.Image = CType(resources.GetObject("pbNonGuaranteed.Image"), System.Drawing.Image)
        Me.pbNonGuaranteed.Location = New System.Drawing.Point(27, 48)
        Me.pbNonGuaranteed.Name = "pbNonGuaranteed"
        Me.pbNonGuaranteed.Size = New System.Drawing.Size(90, 45)
        Me.pbNonGuaranteed.TabIndex = 13
        Me.pbNonGuaranteed.TabStop = False
        '
        'pbCancelled
        '
        Me.pbCancelled.Image = CType(resources.GetObject("pbCancelled.Image"), System.Drawing.Image)
        Me.pbCancelled.Location = New System.Drawing.Point(305, 48)
        Me.pbCancelled.Name = "pbCancelled"
        Me.pbCancelled.Size = New System.Drawing.Size(90, 45)
        Me.pbCancelled.TabIndex = 12
        Me.pbCancelled.TabStop = False
        '
        'pbAdvancedDeposit
        '
        Me.pbAdvancedDeposit.Image = CType(resources.GetObject("pbAdvancedDeposit.Image"), System.Drawing.Image)
        Me.pbAdvancedDeposit.Location = New System.Drawing.Point(444, 48)
        Me.pbAdvancedDeposit.Name = "pbAdvancedDeposit"
        Me.pbAdvancedDeposit.Size = New System.Drawing.Size(90, 45)
        Me.pbAdvancedDeposit.TabIndex = 11
        Me.pbAdvancedDeposit.TabStop = False
        '
        'frmSetProLet
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1036, 687)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetProLet"
        Me.Text = "frmSetProLet"
        Me.GroupBox1.ResumeLayout(False)
        Me.GrpHTML.ResumeLayout(False)
        Me.GrpHTML.PerformLayout()
        CType(Me.pbBrowse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.grpPromo.ResumeLayout(False)
        Me.grpPromo.PerformLayout()
        CType(Me.pbDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAddNew, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpConfLetters.ResumeLayout(False)
        CType(Me.pbNoShow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbGuaranteed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbNonGuaranteed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancelled, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAdvancedDeposit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
