<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSAMImport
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
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents pbImport As System.Windows.Forms.PictureBox
    Friend WithEvents lstImportFields As System.Windows.Forms.ListBox
    Friend WithEvents lstChosenFields As System.Windows.Forms.ListBox
    Friend WithEvents lstTableFields As System.Windows.Forms.ListBox
    Friend WithEvents rdoCL As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTA As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSource As System.Windows.Forms.RadioButton
    Friend WithEvents rdoGuest As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNo As System.Windows.Forms.RadioButton
    Friend WithEvents rdoYes As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTab As System.Windows.Forms.RadioButton
    Friend WithEvents rdoComma As System.Windows.Forms.RadioButton
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents cboMember As System.Windows.Forms.ComboBox
    Friend WithEvents cboCatCode As System.Windows.Forms.ComboBox
    Friend WithEvents cboSource As System.Windows.Forms.ComboBox
    Friend WithEvents pbBrowse As System.Windows.Forms.PictureBox
    Friend WithEvents pbCatalog As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents cboMailingList As System.Windows.Forms.ComboBox
    Friend WithEvents cmdAddAll As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveAll As System.Windows.Forms.Button
    Friend WithEvents cmdUp As System.Windows.Forms.Button
    Friend WithEvents cmdDown As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSAMImport))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdDown = New System.Windows.Forms.Button
        Me.cmdUp = New System.Windows.Forms.Button
        Me.cmdRemoveAll = New System.Windows.Forms.Button
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdAddAll = New System.Windows.Forms.Button
        Me.pbCatalog = New System.Windows.Forms.PictureBox
        Me.pbCancel = New System.Windows.Forms.PictureBox
        Me.pbImport = New System.Windows.Forms.PictureBox
        Me.lstImportFields = New System.Windows.Forms.ListBox
        Me.lstChosenFields = New System.Windows.Forms.ListBox
        Me.lstTableFields = New System.Windows.Forms.ListBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.cboMailingList = New System.Windows.Forms.ComboBox
        Me.pbBrowse = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.rdoCL = New System.Windows.Forms.RadioButton
        Me.rdoTA = New System.Windows.Forms.RadioButton
        Me.rdoSource = New System.Windows.Forms.RadioButton
        Me.rdoGuest = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rdoNo = New System.Windows.Forms.RadioButton
        Me.rdoYes = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rdoTab = New System.Windows.Forms.RadioButton
        Me.rdoComma = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtFileName = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.cboMember = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.cboCatCode = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cboSource = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdDown)
        Me.GroupBox1.Controls.Add(Me.cmdUp)
        Me.GroupBox1.Controls.Add(Me.cmdRemoveAll)
        Me.GroupBox1.Controls.Add(Me.cmdRemove)
        Me.GroupBox1.Controls.Add(Me.cmdAdd)
        Me.GroupBox1.Controls.Add(Me.cmdAddAll)
        Me.GroupBox1.Controls.Add(Me.pbCatalog)
        Me.GroupBox1.Controls.Add(Me.pbCancel)
        Me.GroupBox1.Controls.Add(Me.pbImport)
        Me.GroupBox1.Controls.Add(Me.lstImportFields)
        Me.GroupBox1.Controls.Add(Me.lstChosenFields)
        Me.GroupBox1.Controls.Add(Me.lstTableFields)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 595)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'cmdDown
        '
        Me.cmdDown.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDown.Location = New System.Drawing.Point(343, 241)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(27, 23)
        Me.cmdDown.TabIndex = 122
        Me.cmdDown.Text = "V"
        '
        'cmdUp
        '
        Me.cmdUp.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUp.Location = New System.Drawing.Point(343, 208)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(27, 23)
        Me.cmdUp.TabIndex = 121
        Me.cmdUp.Text = "^"
        '
        'cmdRemoveAll
        '
        Me.cmdRemoveAll.Location = New System.Drawing.Point(285, 437)
        Me.cmdRemoveAll.Name = "cmdRemoveAll"
        Me.cmdRemoveAll.TabIndex = 120
        Me.cmdRemoveAll.Text = "<<"
        '
        'cmdRemove
        '
        Me.cmdRemove.Location = New System.Drawing.Point(285, 397)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.TabIndex = 119
        Me.cmdRemove.Text = "<"
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(285, 357)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.TabIndex = 118
        Me.cmdAdd.Text = ">"
        '
        'cmdAddAll
        '
        Me.cmdAddAll.Location = New System.Drawing.Point(285, 317)
        Me.cmdAddAll.Name = "cmdAddAll"
        Me.cmdAddAll.TabIndex = 117
        Me.cmdAddAll.Text = ">>"
        '
        'pbCatalog
        '
        Me.pbCatalog.BackgroundImage = CType(resources.GetObject("pbCatalog.BackgroundImage"), System.Drawing.Image)
        Me.pbCatalog.Location = New System.Drawing.Point(519, 562)
        Me.pbCatalog.Name = "pbCatalog"
        Me.pbCatalog.Size = New System.Drawing.Size(58, 18)
        Me.pbCatalog.TabIndex = 116
        Me.pbCatalog.TabStop = False
        '
        'pbCancel
        '
        Me.pbCancel.BackgroundImage = CType(resources.GetObject("pbCancel.BackgroundImage"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(427, 562)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(58, 18)
        Me.pbCancel.TabIndex = 115
        Me.pbCancel.TabStop = False
        '
        'pbImport
        '
        Me.pbImport.BackgroundImage = CType(resources.GetObject("pbImport.BackgroundImage"), System.Drawing.Image)
        Me.pbImport.Location = New System.Drawing.Point(335, 562)
        Me.pbImport.Name = "pbImport"
        Me.pbImport.Size = New System.Drawing.Size(58, 18)
        Me.pbImport.TabIndex = 114
        Me.pbImport.TabStop = False
        '
        'lstImportFields
        '
        Me.lstImportFields.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstImportFields.ItemHeight = 14
        Me.lstImportFields.Location = New System.Drawing.Point(641, 194)
        Me.lstImportFields.Name = "lstImportFields"
        Me.lstImportFields.Size = New System.Drawing.Size(263, 354)
        Me.lstImportFields.TabIndex = 113
        '
        'lstChosenFields
        '
        Me.lstChosenFields.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstChosenFields.ItemHeight = 14
        Me.lstChosenFields.Location = New System.Drawing.Point(373, 194)
        Me.lstChosenFields.Name = "lstChosenFields"
        Me.lstChosenFields.Size = New System.Drawing.Size(263, 354)
        Me.lstChosenFields.TabIndex = 112
        '
        'lstTableFields
        '
        Me.lstTableFields.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstTableFields.ItemHeight = 14
        Me.lstTableFields.Location = New System.Drawing.Point(11, 194)
        Me.lstTableFields.Name = "lstTableFields"
        Me.lstTableFields.Size = New System.Drawing.Size(263, 354)
        Me.lstTableFields.TabIndex = 111
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cboMailingList)
        Me.GroupBox5.Controls.Add(Me.pbBrowse)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.GroupBox4)
        Me.GroupBox5.Controls.Add(Me.GroupBox3)
        Me.GroupBox5.Controls.Add(Me.GroupBox2)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.txtFileName)
        Me.GroupBox5.Controls.Add(Me.Label29)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.cboMember)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.cboCatCode)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.cboSource)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Location = New System.Drawing.Point(11, 15)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(893, 168)
        Me.GroupBox5.TabIndex = 110
        Me.GroupBox5.TabStop = False
        '
        'cboMailingList
        '
        Me.cboMailingList.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMailingList.Location = New System.Drawing.Point(758, 37)
        Me.cboMailingList.Name = "cboMailingList"
        Me.cboMailingList.Size = New System.Drawing.Size(111, 22)
        Me.cboMailingList.TabIndex = 127
        '
        'pbBrowse
        '
        Me.pbBrowse.Image = CType(resources.GetObject("pbBrowse.Image"), System.Drawing.Image)
        Me.pbBrowse.Location = New System.Drawing.Point(380, 37)
        Me.pbBrowse.Name = "pbBrowse"
        Me.pbBrowse.Size = New System.Drawing.Size(58, 18)
        Me.pbBrowse.TabIndex = 126
        Me.pbBrowse.TabStop = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(452, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 23)
        Me.Label2.TabIndex = 125
        Me.Label2.Text = "DATABASE"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rdoCL)
        Me.GroupBox4.Controls.Add(Me.rdoTA)
        Me.GroupBox4.Controls.Add(Me.rdoSource)
        Me.GroupBox4.Controls.Add(Me.rdoGuest)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(531, 20)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(97, 134)
        Me.GroupBox4.TabIndex = 124
        Me.GroupBox4.TabStop = False
        '
        'rdoCL
        '
        Me.rdoCL.Location = New System.Drawing.Point(15, 99)
        Me.rdoCL.Name = "rdoCL"
        Me.rdoCL.Size = New System.Drawing.Size(63, 24)
        Me.rdoCL.TabIndex = 3
        Me.rdoCL.Text = "C/L"
        '
        'rdoTA
        '
        Me.rdoTA.Location = New System.Drawing.Point(15, 71)
        Me.rdoTA.Name = "rdoTA"
        Me.rdoTA.Size = New System.Drawing.Size(71, 24)
        Me.rdoTA.TabIndex = 2
        Me.rdoTA.Text = "T/A"
        '
        'rdoSource
        '
        Me.rdoSource.Location = New System.Drawing.Point(15, 43)
        Me.rdoSource.Name = "rdoSource"
        Me.rdoSource.Size = New System.Drawing.Size(77, 24)
        Me.rdoSource.TabIndex = 1
        Me.rdoSource.Text = "SOURCE"
        '
        'rdoGuest
        '
        Me.rdoGuest.Location = New System.Drawing.Point(15, 12)
        Me.rdoGuest.Name = "rdoGuest"
        Me.rdoGuest.Size = New System.Drawing.Size(76, 27)
        Me.rdoGuest.TabIndex = 0
        Me.rdoGuest.Text = "GUEST"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rdoNo)
        Me.GroupBox3.Controls.Add(Me.rdoYes)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(157, 118)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(214, 35)
        Me.GroupBox3.TabIndex = 123
        Me.GroupBox3.TabStop = False
        '
        'rdoNo
        '
        Me.rdoNo.Location = New System.Drawing.Point(88, 11)
        Me.rdoNo.Name = "rdoNo"
        Me.rdoNo.Size = New System.Drawing.Size(50, 18)
        Me.rdoNo.TabIndex = 1
        Me.rdoNo.Text = "NO"
        '
        'rdoYes
        '
        Me.rdoYes.Location = New System.Drawing.Point(18, 11)
        Me.rdoYes.Name = "rdoYes"
        Me.rdoYes.Size = New System.Drawing.Size(49, 16)
        Me.rdoYes.TabIndex = 0
        Me.rdoYes.Text = "YES"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdoTab)
        Me.GroupBox2.Controls.Add(Me.rdoComma)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(157, 84)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(214, 34)
        Me.GroupBox2.TabIndex = 122
        Me.GroupBox2.TabStop = False
        '
        'rdoTab
        '
        Me.rdoTab.Location = New System.Drawing.Point(89, 10)
        Me.rdoTab.Name = "rdoTab"
        Me.rdoTab.Size = New System.Drawing.Size(121, 17)
        Me.rdoTab.TabIndex = 1
        Me.rdoTab.Text = "TAB DELIMITED"
        '
        'rdoComma
        '
        Me.rdoComma.Location = New System.Drawing.Point(18, 10)
        Me.rdoComma.Name = "rdoComma"
        Me.rdoComma.Size = New System.Drawing.Size(88, 18)
        Me.rdoComma.TabIndex = 0
        Me.rdoComma.Text = "COMMA"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 23)
        Me.Label1.TabIndex = 121
        Me.Label1.Text = "IMPORT FILENAME"
        '
        'txtFileName
        '
        Me.txtFileName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileName.Location = New System.Drawing.Point(156, 35)
        Me.txtFileName.Multiline = True
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(213, 48)
        Me.txtFileName.TabIndex = 120
        Me.txtFileName.Text = ""
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(15, 95)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(148, 16)
        Me.Label29.TabIndex = 119
        Me.Label29.Text = "FILE TYPE"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.Label20.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(15, 128)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(145, 16)
        Me.Label20.TabIndex = 118
        Me.Label20.Text = "IMPORT 1ST RECORD"
        '
        'cboMember
        '
        Me.cboMember.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMember.Location = New System.Drawing.Point(758, 123)
        Me.cboMember.Name = "cboMember"
        Me.cboMember.Size = New System.Drawing.Size(111, 22)
        Me.cboMember.TabIndex = 116
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(637, 123)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 115
        Me.Label8.Text = "MEMBER CODE"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(637, 36)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 114
        Me.Label10.Text = "MAILING LIST"
        '
        'cboCatCode
        '
        Me.cboCatCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCatCode.Location = New System.Drawing.Point(758, 65)
        Me.cboCatCode.Name = "cboCatCode"
        Me.cboCatCode.Size = New System.Drawing.Size(111, 22)
        Me.cboCatCode.TabIndex = 113
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(637, 65)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(121, 23)
        Me.Label11.TabIndex = 112
        Me.Label11.Text = "CATEGORY CODE"
        '
        'cboSource
        '
        Me.cboSource.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSource.Location = New System.Drawing.Point(758, 94)
        Me.cboSource.Name = "cboSource"
        Me.cboSource.Size = New System.Drawing.Size(111, 22)
        Me.cboSource.TabIndex = 111
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(637, 94)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(115, 23)
        Me.Label12.TabIndex = 110
        Me.Label12.Text = "COMPANY CODE"
        '
        'frmSAMImport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(1008, 714)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSAMImport"
        Me.Text = "frmSAMImport"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
