<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccNig_DefRep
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccNig_DefRep))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.cboCustom_BirthDayLetters = New System.Windows.Forms.ComboBox()
        Me.txtDays_BirthDayLetters = New System.Windows.Forms.TextBox()
        Me.txtEmail_BirthDayLetters = New System.Windows.Forms.TextBox()
        Me.cbAutoSend_BirthDayLetters = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cboCustom_ThankULetters = New System.Windows.Forms.ComboBox()
        Me.cboCustom_CancelRegretsLetters = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cboCustom_GuestArrivalRem = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtDays_ThankULetters = New System.Windows.Forms.TextBox()
        Me.txtDays_CancelRegretsLetters = New System.Windows.Forms.TextBox()
        Me.txtDays_GuestArrivalRem = New System.Windows.Forms.TextBox()
        Me.txtEmail_ThankULetters = New System.Windows.Forms.TextBox()
        Me.txtEmail_CancelRegretsLetters = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtEmail_GuestArrivalRem = New System.Windows.Forms.TextBox()
        Me.cbAutoSend_ThankULetters = New System.Windows.Forms.CheckBox()
        Me.cbAutoSend_CancelRegretsLetters = New System.Windows.Forms.CheckBox()
        Me.cbAutoSend_GuestArrivalRem = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.pbBackupDir = New System.Windows.Forms.PictureBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtBackupCopyPath = New System.Windows.Forms.TextBox()
        Me.pbBackupCopyDir = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtBackupPath = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboMktRM_Format = New System.Windows.Forms.ComboBox()
        Me.cboMktRFS_Format = New System.Windows.Forms.ComboBox()
        Me.cboMktSeg_Format = New System.Windows.Forms.ComboBox()
        Me.cboGLJ_Format = New System.Windows.Forms.ComboBox()
        Me.cboDR_Format = New System.Windows.Forms.ComboBox()
        Me.cboCCB_Format = New System.Windows.Forms.ComboBox()
        Me.cboRT_Format = New System.Windows.Forms.ComboBox()
        Me.cboTL_Format = New System.Windows.Forms.ComboBox()
        Me.cboOT_Format = New System.Windows.Forms.ComboBox()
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
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblFormat = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.pbBackupDir, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbBackupCopyDir, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(906, 612)
        Me.GroupBox1.TabIndex = 182
        Me.GroupBox1.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cboCustom_BirthDayLetters)
        Me.GroupBox4.Controls.Add(Me.txtDays_BirthDayLetters)
        Me.GroupBox4.Controls.Add(Me.txtEmail_BirthDayLetters)
        Me.GroupBox4.Controls.Add(Me.cbAutoSend_BirthDayLetters)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.cboCustom_ThankULetters)
        Me.GroupBox4.Controls.Add(Me.cboCustom_CancelRegretsLetters)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.cboCustom_GuestArrivalRem)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.txtDays_ThankULetters)
        Me.GroupBox4.Controls.Add(Me.txtDays_CancelRegretsLetters)
        Me.GroupBox4.Controls.Add(Me.txtDays_GuestArrivalRem)
        Me.GroupBox4.Controls.Add(Me.txtEmail_ThankULetters)
        Me.GroupBox4.Controls.Add(Me.txtEmail_CancelRegretsLetters)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.txtEmail_GuestArrivalRem)
        Me.GroupBox4.Controls.Add(Me.cbAutoSend_ThankULetters)
        Me.GroupBox4.Controls.Add(Me.cbAutoSend_CancelRegretsLetters)
        Me.GroupBox4.Controls.Add(Me.cbAutoSend_GuestArrivalRem)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(24, 344)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(864, 144)
        Me.GroupBox4.TabIndex = 55
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "AUTOMATIC GUEST CORRESPONDENCE"
        '
        'cboCustom_BirthDayLetters
        '
        Me.cboCustom_BirthDayLetters.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboCustom_BirthDayLetters.Location = New System.Drawing.Point(696, 114)
        Me.cboCustom_BirthDayLetters.Name = "cboCustom_BirthDayLetters"
        Me.cboCustom_BirthDayLetters.Size = New System.Drawing.Size(120, 22)
        Me.cboCustom_BirthDayLetters.TabIndex = 64
        '
        'txtDays_BirthDayLetters
        '
        Me.txtDays_BirthDayLetters.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDays_BirthDayLetters.Location = New System.Drawing.Point(632, 114)
        Me.txtDays_BirthDayLetters.Name = "txtDays_BirthDayLetters"
        Me.txtDays_BirthDayLetters.Size = New System.Drawing.Size(32, 22)
        Me.txtDays_BirthDayLetters.TabIndex = 63
        '
        'txtEmail_BirthDayLetters
        '
        Me.txtEmail_BirthDayLetters.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail_BirthDayLetters.Location = New System.Drawing.Point(456, 114)
        Me.txtEmail_BirthDayLetters.Name = "txtEmail_BirthDayLetters"
        Me.txtEmail_BirthDayLetters.Size = New System.Drawing.Size(152, 22)
        Me.txtEmail_BirthDayLetters.TabIndex = 62
        '
        'cbAutoSend_BirthDayLetters
        '
        Me.cbAutoSend_BirthDayLetters.Location = New System.Drawing.Point(384, 114)
        Me.cbAutoSend_BirthDayLetters.Name = "cbAutoSend_BirthDayLetters"
        Me.cbAutoSend_BirthDayLetters.Size = New System.Drawing.Size(16, 24)
        Me.cbAutoSend_BirthDayLetters.TabIndex = 61
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(16, 114)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(272, 23)
        Me.Label23.TabIndex = 60
        Me.Label23.Text = "BIRTH DAY LETTERS"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboCustom_ThankULetters
        '
        Me.cboCustom_ThankULetters.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboCustom_ThankULetters.Location = New System.Drawing.Point(696, 87)
        Me.cboCustom_ThankULetters.Name = "cboCustom_ThankULetters"
        Me.cboCustom_ThankULetters.Size = New System.Drawing.Size(120, 22)
        Me.cboCustom_ThankULetters.TabIndex = 59
        '
        'cboCustom_CancelRegretsLetters
        '
        Me.cboCustom_CancelRegretsLetters.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboCustom_CancelRegretsLetters.Location = New System.Drawing.Point(696, 60)
        Me.cboCustom_CancelRegretsLetters.Name = "cboCustom_CancelRegretsLetters"
        Me.cboCustom_CancelRegretsLetters.Size = New System.Drawing.Size(120, 22)
        Me.cboCustom_CancelRegretsLetters.TabIndex = 58
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(688, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(152, 15)
        Me.Label22.TabIndex = 57
        Me.Label22.Text = "CUSTOM LETTER"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboCustom_GuestArrivalRem
        '
        Me.cboCustom_GuestArrivalRem.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboCustom_GuestArrivalRem.Location = New System.Drawing.Point(696, 33)
        Me.cboCustom_GuestArrivalRem.Name = "cboCustom_GuestArrivalRem"
        Me.cboCustom_GuestArrivalRem.Size = New System.Drawing.Size(120, 22)
        Me.cboCustom_GuestArrivalRem.TabIndex = 56
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(608, 16)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(82, 15)
        Me.Label21.TabIndex = 55
        Me.Label21.Text = "# OF DAYS"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDays_ThankULetters
        '
        Me.txtDays_ThankULetters.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDays_ThankULetters.Location = New System.Drawing.Point(632, 87)
        Me.txtDays_ThankULetters.Name = "txtDays_ThankULetters"
        Me.txtDays_ThankULetters.Size = New System.Drawing.Size(32, 22)
        Me.txtDays_ThankULetters.TabIndex = 54
        '
        'txtDays_CancelRegretsLetters
        '
        Me.txtDays_CancelRegretsLetters.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDays_CancelRegretsLetters.Location = New System.Drawing.Point(632, 60)
        Me.txtDays_CancelRegretsLetters.Name = "txtDays_CancelRegretsLetters"
        Me.txtDays_CancelRegretsLetters.Size = New System.Drawing.Size(32, 22)
        Me.txtDays_CancelRegretsLetters.TabIndex = 53
        '
        'txtDays_GuestArrivalRem
        '
        Me.txtDays_GuestArrivalRem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDays_GuestArrivalRem.Location = New System.Drawing.Point(632, 33)
        Me.txtDays_GuestArrivalRem.Name = "txtDays_GuestArrivalRem"
        Me.txtDays_GuestArrivalRem.Size = New System.Drawing.Size(32, 22)
        Me.txtDays_GuestArrivalRem.TabIndex = 52
        '
        'txtEmail_ThankULetters
        '
        Me.txtEmail_ThankULetters.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail_ThankULetters.Location = New System.Drawing.Point(456, 87)
        Me.txtEmail_ThankULetters.Name = "txtEmail_ThankULetters"
        Me.txtEmail_ThankULetters.Size = New System.Drawing.Size(152, 22)
        Me.txtEmail_ThankULetters.TabIndex = 51
        '
        'txtEmail_CancelRegretsLetters
        '
        Me.txtEmail_CancelRegretsLetters.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail_CancelRegretsLetters.Location = New System.Drawing.Point(456, 60)
        Me.txtEmail_CancelRegretsLetters.Name = "txtEmail_CancelRegretsLetters"
        Me.txtEmail_CancelRegretsLetters.Size = New System.Drawing.Size(152, 22)
        Me.txtEmail_CancelRegretsLetters.TabIndex = 50
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(336, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(112, 15)
        Me.Label20.TabIndex = 49
        Me.Label20.Text = "AUTO SEND"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(456, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(152, 15)
        Me.Label19.TabIndex = 48
        Me.Label19.Text = "EMAIL SUBJECT"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtEmail_GuestArrivalRem
        '
        Me.txtEmail_GuestArrivalRem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail_GuestArrivalRem.Location = New System.Drawing.Point(456, 33)
        Me.txtEmail_GuestArrivalRem.Name = "txtEmail_GuestArrivalRem"
        Me.txtEmail_GuestArrivalRem.Size = New System.Drawing.Size(152, 22)
        Me.txtEmail_GuestArrivalRem.TabIndex = 47
        '
        'cbAutoSend_ThankULetters
        '
        Me.cbAutoSend_ThankULetters.Location = New System.Drawing.Point(384, 87)
        Me.cbAutoSend_ThankULetters.Name = "cbAutoSend_ThankULetters"
        Me.cbAutoSend_ThankULetters.Size = New System.Drawing.Size(16, 24)
        Me.cbAutoSend_ThankULetters.TabIndex = 46
        '
        'cbAutoSend_CancelRegretsLetters
        '
        Me.cbAutoSend_CancelRegretsLetters.Location = New System.Drawing.Point(384, 60)
        Me.cbAutoSend_CancelRegretsLetters.Name = "cbAutoSend_CancelRegretsLetters"
        Me.cbAutoSend_CancelRegretsLetters.Size = New System.Drawing.Size(16, 24)
        Me.cbAutoSend_CancelRegretsLetters.TabIndex = 45
        '
        'cbAutoSend_GuestArrivalRem
        '
        Me.cbAutoSend_GuestArrivalRem.Location = New System.Drawing.Point(384, 33)
        Me.cbAutoSend_GuestArrivalRem.Name = "cbAutoSend_GuestArrivalRem"
        Me.cbAutoSend_GuestArrivalRem.Size = New System.Drawing.Size(16, 24)
        Me.cbAutoSend_GuestArrivalRem.TabIndex = 44
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(16, 87)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(272, 23)
        Me.Label18.TabIndex = 43
        Me.Label18.Text = "THANK YOU LETTERS"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(16, 60)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(272, 23)
        Me.Label17.TabIndex = 42
        Me.Label17.Text = "CANCELLATION REGRETS LETTERS"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(16, 33)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(272, 23)
        Me.Label16.TabIndex = 41
        Me.Label16.Text = "GUEST ARRIVAL REMINDER"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.pbBackupDir)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.txtBackupCopyPath)
        Me.GroupBox3.Controls.Add(Me.pbBackupCopyDir)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.txtBackupPath)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(24, 488)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(864, 112)
        Me.GroupBox3.TabIndex = 54
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Database Backup Locations"
        '
        'pbBackupDir
        '
        Me.pbBackupDir.Image = CType(resources.GetObject("pbBackupDir.Image"), System.Drawing.Image)
        Me.pbBackupDir.Location = New System.Drawing.Point(736, 41)
        Me.pbBackupDir.Name = "pbBackupDir"
        Me.pbBackupDir.Size = New System.Drawing.Size(64, 24)
        Me.pbBackupDir.TabIndex = 14
        Me.pbBackupDir.TabStop = False
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(24, 64)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(572, 14)
        Me.Label12.TabIndex = 57
        Me.Label12.Text = "Secondary Backup File Copy Location"
        '
        'txtBackupCopyPath
        '
        Me.txtBackupCopyPath.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBackupCopyPath.Location = New System.Drawing.Point(24, 80)
        Me.txtBackupCopyPath.MaxLength = 255
        Me.txtBackupCopyPath.Name = "txtBackupCopyPath"
        Me.txtBackupCopyPath.Size = New System.Drawing.Size(704, 22)
        Me.txtBackupCopyPath.TabIndex = 75
        '
        'pbBackupCopyDir
        '
        Me.pbBackupCopyDir.Image = CType(resources.GetObject("pbBackupCopyDir.Image"), System.Drawing.Image)
        Me.pbBackupCopyDir.Location = New System.Drawing.Point(736, 82)
        Me.pbBackupCopyDir.Name = "pbBackupCopyDir"
        Me.pbBackupCopyDir.Size = New System.Drawing.Size(64, 24)
        Me.pbBackupCopyDir.TabIndex = 11
        Me.pbBackupCopyDir.TabStop = False
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(24, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(572, 14)
        Me.Label10.TabIndex = 55
        Me.Label10.Text = "Primary Backup File Location"
        '
        'txtBackupPath
        '
        Me.txtBackupPath.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBackupPath.Location = New System.Drawing.Point(24, 40)
        Me.txtBackupPath.MaxLength = 255
        Me.txtBackupPath.Name = "txtBackupPath"
        Me.txtBackupPath.Size = New System.Drawing.Size(704, 22)
        Me.txtBackupPath.TabIndex = 70
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cboMktRM_Format)
        Me.GroupBox2.Controls.Add(Me.cboMktRFS_Format)
        Me.GroupBox2.Controls.Add(Me.cboMktSeg_Format)
        Me.GroupBox2.Controls.Add(Me.cboGLJ_Format)
        Me.GroupBox2.Controls.Add(Me.cboDR_Format)
        Me.GroupBox2.Controls.Add(Me.cboCCB_Format)
        Me.GroupBox2.Controls.Add(Me.cboRT_Format)
        Me.GroupBox2.Controls.Add(Me.cboTL_Format)
        Me.GroupBox2.Controls.Add(Me.cboOT_Format)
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
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.lblFormat)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(24, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(864, 328)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "DEFAULT REPORT SETTINGS"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 118)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(272, 23)
        Me.Label7.TabIndex = 140
        Me.Label7.Text = "ROOM AND TAX"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 95)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(272, 23)
        Me.Label6.TabIndex = 139
        Me.Label6.Text = "TRANSACTION LOG"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(272, 23)
        Me.Label4.TabIndex = 138
        Me.Label4.Text = "OPERATOR TRANSACTIONS"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 224)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(272, 23)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "MARKETING"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboMktRM_Format
        '
        Me.cboMktRM_Format.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboMktRM_Format.Location = New System.Drawing.Point(696, 296)
        Me.cboMktRM_Format.Name = "cboMktRM_Format"
        Me.cboMktRM_Format.Size = New System.Drawing.Size(120, 22)
        Me.cboMktRM_Format.TabIndex = 53
        '
        'cboMktRFS_Format
        '
        Me.cboMktRFS_Format.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboMktRFS_Format.Location = New System.Drawing.Point(696, 272)
        Me.cboMktRFS_Format.Name = "cboMktRFS_Format"
        Me.cboMktRFS_Format.Size = New System.Drawing.Size(120, 22)
        Me.cboMktRFS_Format.TabIndex = 52
        '
        'cboMktSeg_Format
        '
        Me.cboMktSeg_Format.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboMktSeg_Format.Location = New System.Drawing.Point(696, 248)
        Me.cboMktSeg_Format.Name = "cboMktSeg_Format"
        Me.cboMktSeg_Format.Size = New System.Drawing.Size(120, 22)
        Me.cboMktSeg_Format.TabIndex = 51
        '
        'cboGLJ_Format
        '
        Me.cboGLJ_Format.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboGLJ_Format.Location = New System.Drawing.Point(696, 192)
        Me.cboGLJ_Format.Name = "cboGLJ_Format"
        Me.cboGLJ_Format.Size = New System.Drawing.Size(120, 22)
        Me.cboGLJ_Format.TabIndex = 49
        '
        'cboDR_Format
        '
        Me.cboDR_Format.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboDR_Format.Location = New System.Drawing.Point(696, 168)
        Me.cboDR_Format.Name = "cboDR_Format"
        Me.cboDR_Format.Size = New System.Drawing.Size(120, 22)
        Me.cboDR_Format.TabIndex = 48
        '
        'cboCCB_Format
        '
        Me.cboCCB_Format.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboCCB_Format.Location = New System.Drawing.Point(696, 144)
        Me.cboCCB_Format.Name = "cboCCB_Format"
        Me.cboCCB_Format.Size = New System.Drawing.Size(120, 22)
        Me.cboCCB_Format.TabIndex = 47
        '
        'cboRT_Format
        '
        Me.cboRT_Format.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboRT_Format.Location = New System.Drawing.Point(696, 120)
        Me.cboRT_Format.Name = "cboRT_Format"
        Me.cboRT_Format.Size = New System.Drawing.Size(120, 22)
        Me.cboRT_Format.TabIndex = 46
        '
        'cboTL_Format
        '
        Me.cboTL_Format.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboTL_Format.Location = New System.Drawing.Point(696, 96)
        Me.cboTL_Format.Name = "cboTL_Format"
        Me.cboTL_Format.Size = New System.Drawing.Size(120, 22)
        Me.cboTL_Format.TabIndex = 45
        '
        'cboOT_Format
        '
        Me.cboOT_Format.Items.AddRange(New Object() {"PDF", "MS Word", "MS Excel"})
        Me.cboOT_Format.Location = New System.Drawing.Point(696, 72)
        Me.cboOT_Format.Name = "cboOT_Format"
        Me.cboOT_Format.Size = New System.Drawing.Size(120, 22)
        Me.cboOT_Format.TabIndex = 44
        '
        'cbEmail_MktRM
        '
        Me.cbEmail_MktRM.Location = New System.Drawing.Point(580, 296)
        Me.cbEmail_MktRM.Name = "cbEmail_MktRM"
        Me.cbEmail_MktRM.Size = New System.Drawing.Size(16, 24)
        Me.cbEmail_MktRM.TabIndex = 43
        '
        'txtCopiesMktRM
        '
        Me.txtCopiesMktRM.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCopiesMktRM.Location = New System.Drawing.Point(396, 296)
        Me.txtCopiesMktRM.Name = "txtCopiesMktRM"
        Me.txtCopiesMktRM.Size = New System.Drawing.Size(32, 22)
        Me.txtCopiesMktRM.TabIndex = 41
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
        Me.cbEmail_MktRFS.TabIndex = 39
        '
        'cbEmail_MktSeg
        '
        Me.cbEmail_MktSeg.Location = New System.Drawing.Point(580, 248)
        Me.cbEmail_MktSeg.Name = "cbEmail_MktSeg"
        Me.cbEmail_MktSeg.Size = New System.Drawing.Size(16, 24)
        Me.cbEmail_MktSeg.TabIndex = 38
        '
        'cbEmail_GLJ
        '
        Me.cbEmail_GLJ.Location = New System.Drawing.Point(580, 192)
        Me.cbEmail_GLJ.Name = "cbEmail_GLJ"
        Me.cbEmail_GLJ.Size = New System.Drawing.Size(16, 24)
        Me.cbEmail_GLJ.TabIndex = 36
        '
        'cbEmail_DR
        '
        Me.cbEmail_DR.Location = New System.Drawing.Point(580, 168)
        Me.cbEmail_DR.Name = "cbEmail_DR"
        Me.cbEmail_DR.Size = New System.Drawing.Size(16, 24)
        Me.cbEmail_DR.TabIndex = 35
        '
        'cbEmail_CCB
        '
        Me.cbEmail_CCB.Location = New System.Drawing.Point(580, 144)
        Me.cbEmail_CCB.Name = "cbEmail_CCB"
        Me.cbEmail_CCB.Size = New System.Drawing.Size(16, 24)
        Me.cbEmail_CCB.TabIndex = 34
        '
        'cbEmail_RT
        '
        Me.cbEmail_RT.Location = New System.Drawing.Point(580, 120)
        Me.cbEmail_RT.Name = "cbEmail_RT"
        Me.cbEmail_RT.Size = New System.Drawing.Size(16, 24)
        Me.cbEmail_RT.TabIndex = 33
        '
        'cbEmail_TL
        '
        Me.cbEmail_TL.Location = New System.Drawing.Point(580, 96)
        Me.cbEmail_TL.Name = "cbEmail_TL"
        Me.cbEmail_TL.Size = New System.Drawing.Size(16, 24)
        Me.cbEmail_TL.TabIndex = 32
        '
        'cbEmail_OT
        '
        Me.cbEmail_OT.Location = New System.Drawing.Point(580, 72)
        Me.cbEmail_OT.Name = "cbEmail_OT"
        Me.cbEmail_OT.Size = New System.Drawing.Size(16, 24)
        Me.cbEmail_OT.TabIndex = 31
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
        Me.Label11.Location = New System.Drawing.Point(16, 187)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(272, 23)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "GENERAL LEDGER JOURNAL"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 164)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(272, 23)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "DAILY REPORT"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 141)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(272, 23)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "CREDIT CARD BATCH"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'lblFormat
        '
        Me.lblFormat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFormat.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormat.Location = New System.Drawing.Point(680, 24)
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.Size = New System.Drawing.Size(152, 23)
        Me.lblFormat.TabIndex = 2
        Me.lblFormat.Text = "EMAIL FORMAT"
        Me.lblFormat.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'frmAccNig_DefRep
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccNig_DefRep"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.pbBackupDir, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbBackupCopyDir, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboGLJ_Format As System.Windows.Forms.ComboBox
    Friend WithEvents cboMktSeg_Format As System.Windows.Forms.ComboBox
    Friend WithEvents cboMktRFS_Format As System.Windows.Forms.ComboBox
    Friend WithEvents cboMktRM_Format As System.Windows.Forms.ComboBox
    Friend WithEvents txtCopiesMktRM As System.Windows.Forms.TextBox
    Friend WithEvents txtCopiesMktRFS As System.Windows.Forms.TextBox
    Friend WithEvents txtCopiesMktSeg As System.Windows.Forms.TextBox
    Friend WithEvents txtCopiesGLJ As System.Windows.Forms.TextBox
    Friend WithEvents cbEmail_MktRFS As System.Windows.Forms.CheckBox
    Friend WithEvents cbEmail_MktSeg As System.Windows.Forms.CheckBox
    Friend WithEvents cbEmail_GLJ As System.Windows.Forms.CheckBox
    Friend WithEvents cbEmail_MktRM As System.Windows.Forms.CheckBox
    Friend WithEvents lblFormat As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cbEmail_OT As System.Windows.Forms.CheckBox
    Friend WithEvents txtCopiesDR As System.Windows.Forms.TextBox
    Friend WithEvents txtCopiesCCB As System.Windows.Forms.TextBox
    Friend WithEvents txtCopiesRT As System.Windows.Forms.TextBox
    Friend WithEvents txtCopiesTL As System.Windows.Forms.TextBox
    Friend WithEvents txtCopiesOT As System.Windows.Forms.TextBox
    Friend WithEvents cbEmail_DR As System.Windows.Forms.CheckBox
    Friend WithEvents cbEmail_CCB As System.Windows.Forms.CheckBox
    Friend WithEvents cbEmail_RT As System.Windows.Forms.CheckBox
    Friend WithEvents cbEmail_TL As System.Windows.Forms.CheckBox
    Friend WithEvents cboDR_Format As System.Windows.Forms.ComboBox
    Friend WithEvents cboCCB_Format As System.Windows.Forms.ComboBox
    Friend WithEvents cboRT_Format As System.Windows.Forms.ComboBox
    Friend WithEvents cboTL_Format As System.Windows.Forms.ComboBox
    Friend WithEvents cboOT_Format As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtBackupPath As System.Windows.Forms.TextBox
    Friend WithEvents txtBackupCopyPath As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents pbBackupDir As System.Windows.Forms.PictureBox
    Friend WithEvents pbBackupCopyDir As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cbAutoSend_GuestArrivalRem As System.Windows.Forms.CheckBox
    Friend WithEvents cbAutoSend_CancelRegretsLetters As System.Windows.Forms.CheckBox
    Friend WithEvents cbAutoSend_ThankULetters As System.Windows.Forms.CheckBox
    Friend WithEvents txtEmail_GuestArrivalRem As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtEmail_CancelRegretsLetters As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail_ThankULetters As System.Windows.Forms.TextBox
    Friend WithEvents txtDays_GuestArrivalRem As System.Windows.Forms.TextBox
    Friend WithEvents txtDays_CancelRegretsLetters As System.Windows.Forms.TextBox
    Friend WithEvents txtDays_ThankULetters As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cboCustom_GuestArrivalRem As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cboCustom_CancelRegretsLetters As System.Windows.Forms.ComboBox
    Friend WithEvents cboCustom_ThankULetters As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cbAutoSend_BirthDayLetters As System.Windows.Forms.CheckBox
    Friend WithEvents txtEmail_BirthDayLetters As System.Windows.Forms.TextBox
    Friend WithEvents txtDays_BirthDayLetters As System.Windows.Forms.TextBox
    Friend WithEvents cboCustom_BirthDayLetters As System.Windows.Forms.ComboBox
End Class
