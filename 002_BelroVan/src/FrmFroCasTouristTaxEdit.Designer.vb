<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFroCasTouristTaxEdit
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFroCasTouristTaxEdit))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblRoomMember = New System.Windows.Forms.Label()
        Me.cboRoomMember = New System.Windows.Forms.ComboBox()
        Me.cboxRefussal = New System.Windows.Forms.CheckBox()
        Me.txtChargeAmount = New System.Windows.Forms.TextBox()
        Me.lblRefussal = New System.Windows.Forms.Label()
        Me.lblChargeAmount = New System.Windows.Forms.Label()
        Me.cboMaxNightsR = New System.Windows.Forms.ComboBox()
        Me.cboAgeExemptR = New System.Windows.Forms.ComboBox()
        Me.cboPersonnalExemptR = New System.Windows.Forms.ComboBox()
        Me.lblPersonnalExempt = New System.Windows.Forms.Label()
        Me.lblAgeExempt = New System.Windows.Forms.Label()
        Me.lblMaxNights = New System.Windows.Forms.Label()
        Me.txtPersonnalExemptL = New System.Windows.Forms.TextBox()
        Me.txtAgeExemptL = New System.Windows.Forms.TextBox()
        Me.txtMaxNightsL = New System.Windows.Forms.TextBox()
        Me.cboLengthOfStayR = New System.Windows.Forms.ComboBox()
        Me.cboAgeRangeR = New System.Windows.Forms.ComboBox()
        Me.cboSeasonnalRangeR = New System.Windows.Forms.ComboBox()
        Me.cboRateRangeR = New System.Windows.Forms.ComboBox()
        Me.lblRateRange = New System.Windows.Forms.Label()
        Me.lblSeasonRange = New System.Windows.Forms.Label()
        Me.lblAgeRange = New System.Windows.Forms.Label()
        Me.lblLengthOfStay = New System.Windows.Forms.Label()
        Me.txtRateRangeL = New System.Windows.Forms.TextBox()
        Me.txtSeasonnalRangeL = New System.Windows.Forms.TextBox()
        Me.txtLengthOfStayL = New System.Windows.Forms.TextBox()
        Me.txtAgeRangeL = New System.Windows.Forms.TextBox()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.lblLastName = New System.Windows.Forms.Label()
        Me.lblFirstName = New System.Windows.Forms.Label()
        Me.txtDateOfStay = New System.Windows.Forms.TextBox()
        Me.lblDateOfStay = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.PictureBox()
        Me.btnOK = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnOK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.lblRoomMember)
        Me.GroupBox1.Controls.Add(Me.cboRoomMember)
        Me.GroupBox1.Controls.Add(Me.cboxRefussal)
        Me.GroupBox1.Controls.Add(Me.txtChargeAmount)
        Me.GroupBox1.Controls.Add(Me.lblRefussal)
        Me.GroupBox1.Controls.Add(Me.lblChargeAmount)
        Me.GroupBox1.Controls.Add(Me.txtFirstName)
        Me.GroupBox1.Controls.Add(Me.txtLastName)
        Me.GroupBox1.Controls.Add(Me.lblLastName)
        Me.GroupBox1.Controls.Add(Me.lblFirstName)
        Me.GroupBox1.Controls.Add(Me.txtDateOfStay)
        Me.GroupBox1.Controls.Add(Me.lblDateOfStay)
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Controls.Add(Me.btnOK)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(774, 374)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "IMPOSTA DI SOGGIORNO EDIT"
        '
        'lblRoomMember
        '
        Me.lblRoomMember.AutoSize = True
        Me.lblRoomMember.Location = New System.Drawing.Point(6, 58)
        Me.lblRoomMember.Name = "lblRoomMember"
        Me.lblRoomMember.Size = New System.Drawing.Size(101, 14)
        Me.lblRoomMember.TabIndex = 73
        Me.lblRoomMember.Text = "ROOM MEMBER"
        '
        'cboRoomMember
        '
        Me.cboRoomMember.FormattingEnabled = True
        Me.cboRoomMember.Location = New System.Drawing.Point(146, 55)
        Me.cboRoomMember.Name = "cboRoomMember"
        Me.cboRoomMember.Size = New System.Drawing.Size(150, 22)
        Me.cboRoomMember.TabIndex = 61
        '
        'cboxRefussal
        '
        Me.cboxRefussal.AutoSize = True
        Me.cboxRefussal.Location = New System.Drawing.Point(512, 269)
        Me.cboxRefussal.Name = "cboxRefussal"
        Me.cboxRefussal.Size = New System.Drawing.Size(15, 14)
        Me.cboxRefussal.TabIndex = 72
        Me.cboxRefussal.UseVisualStyleBackColor = True
        '
        'txtChargeAmount
        '
        Me.txtChargeAmount.Location = New System.Drawing.Point(146, 269)
        Me.txtChargeAmount.Name = "txtChargeAmount"
        Me.txtChargeAmount.Size = New System.Drawing.Size(86, 22)
        Me.txtChargeAmount.TabIndex = 57
        '
        'lblRefussal
        '
        Me.lblRefussal.AutoSize = True
        Me.lblRefussal.Location = New System.Drawing.Point(404, 272)
        Me.lblRefussal.Name = "lblRefussal"
        Me.lblRefussal.Size = New System.Drawing.Size(62, 14)
        Me.lblRefussal.TabIndex = 71
        Me.lblRefussal.Text = "REFUSAL"
        '
        'lblChargeAmount
        '
        Me.lblChargeAmount.AutoSize = True
        Me.lblChargeAmount.Location = New System.Drawing.Point(16, 272)
        Me.lblChargeAmount.Name = "lblChargeAmount"
        Me.lblChargeAmount.Size = New System.Drawing.Size(115, 14)
        Me.lblChargeAmount.TabIndex = 70
        Me.lblChargeAmount.Text = "CHARGE AMOUNT"
        '
        'cboMaxNightsR
        '
        Me.cboMaxNightsR.FormattingEnabled = True
        Me.cboMaxNightsR.Location = New System.Drawing.Point(215, 82)
        Me.cboMaxNightsR.Name = "cboMaxNightsR"
        Me.cboMaxNightsR.Size = New System.Drawing.Size(150, 22)
        Me.cboMaxNightsR.TabIndex = 63
        '
        'cboAgeExemptR
        '
        Me.cboAgeExemptR.FormattingEnabled = True
        Me.cboAgeExemptR.Location = New System.Drawing.Point(215, 48)
        Me.cboAgeExemptR.Name = "cboAgeExemptR"
        Me.cboAgeExemptR.Size = New System.Drawing.Size(150, 22)
        Me.cboAgeExemptR.TabIndex = 62
        '
        'cboPersonnalExemptR
        '
        Me.cboPersonnalExemptR.FormattingEnabled = True
        Me.cboPersonnalExemptR.Location = New System.Drawing.Point(215, 15)
        Me.cboPersonnalExemptR.Name = "cboPersonnalExemptR"
        Me.cboPersonnalExemptR.Size = New System.Drawing.Size(150, 22)
        Me.cboPersonnalExemptR.TabIndex = 61
        '
        'lblPersonnalExempt
        '
        Me.lblPersonnalExempt.AutoSize = True
        Me.lblPersonnalExempt.Location = New System.Drawing.Point(18, 18)
        Me.lblPersonnalExempt.Name = "lblPersonnalExempt"
        Me.lblPersonnalExempt.Size = New System.Drawing.Size(126, 14)
        Me.lblPersonnalExempt.TabIndex = 45
        Me.lblPersonnalExempt.Text = "PERSONAL EXEMPT"
        '
        'lblAgeExempt
        '
        Me.lblAgeExempt.AutoSize = True
        Me.lblAgeExempt.Location = New System.Drawing.Point(18, 51)
        Me.lblAgeExempt.Name = "lblAgeExempt"
        Me.lblAgeExempt.Size = New System.Drawing.Size(85, 14)
        Me.lblAgeExempt.TabIndex = 46
        Me.lblAgeExempt.Text = "AGE EXEMPT"
        '
        'lblMaxNights
        '
        Me.lblMaxNights.AutoSize = True
        Me.lblMaxNights.Location = New System.Drawing.Point(18, 85)
        Me.lblMaxNights.Name = "lblMaxNights"
        Me.lblMaxNights.Size = New System.Drawing.Size(84, 14)
        Me.lblMaxNights.TabIndex = 47
        Me.lblMaxNights.Text = "MAX NIGHTS"
        '
        'txtPersonnalExemptL
        '
        Me.txtPersonnalExemptL.Location = New System.Drawing.Point(159, 15)
        Me.txtPersonnalExemptL.Name = "txtPersonnalExemptL"
        Me.txtPersonnalExemptL.Size = New System.Drawing.Size(50, 22)
        Me.txtPersonnalExemptL.TabIndex = 53
        '
        'txtAgeExemptL
        '
        Me.txtAgeExemptL.Location = New System.Drawing.Point(159, 48)
        Me.txtAgeExemptL.Name = "txtAgeExemptL"
        Me.txtAgeExemptL.Size = New System.Drawing.Size(50, 22)
        Me.txtAgeExemptL.TabIndex = 54
        '
        'txtMaxNightsL
        '
        Me.txtMaxNightsL.Location = New System.Drawing.Point(159, 82)
        Me.txtMaxNightsL.Name = "txtMaxNightsL"
        Me.txtMaxNightsL.Size = New System.Drawing.Size(50, 22)
        Me.txtMaxNightsL.TabIndex = 55
        '
        'cboLengthOfStayR
        '
        Me.cboLengthOfStayR.FormattingEnabled = True
        Me.cboLengthOfStayR.Location = New System.Drawing.Point(201, 125)
        Me.cboLengthOfStayR.Name = "cboLengthOfStayR"
        Me.cboLengthOfStayR.Size = New System.Drawing.Size(150, 22)
        Me.cboLengthOfStayR.TabIndex = 60
        '
        'cboAgeRangeR
        '
        Me.cboAgeRangeR.FormattingEnabled = True
        Me.cboAgeRangeR.Location = New System.Drawing.Point(201, 88)
        Me.cboAgeRangeR.Name = "cboAgeRangeR"
        Me.cboAgeRangeR.Size = New System.Drawing.Size(150, 22)
        Me.cboAgeRangeR.TabIndex = 59
        '
        'cboSeasonnalRangeR
        '
        Me.cboSeasonnalRangeR.FormattingEnabled = True
        Me.cboSeasonnalRangeR.Location = New System.Drawing.Point(201, 54)
        Me.cboSeasonnalRangeR.Name = "cboSeasonnalRangeR"
        Me.cboSeasonnalRangeR.Size = New System.Drawing.Size(150, 22)
        Me.cboSeasonnalRangeR.TabIndex = 58
        '
        'cboRateRangeR
        '
        Me.cboRateRangeR.FormattingEnabled = True
        Me.cboRateRangeR.Location = New System.Drawing.Point(201, 21)
        Me.cboRateRangeR.Name = "cboRateRangeR"
        Me.cboRateRangeR.Size = New System.Drawing.Size(150, 22)
        Me.cboRateRangeR.TabIndex = 57
        '
        'lblRateRange
        '
        Me.lblRateRange.AutoSize = True
        Me.lblRateRange.Location = New System.Drawing.Point(15, 24)
        Me.lblRateRange.Name = "lblRateRange"
        Me.lblRateRange.Size = New System.Drawing.Size(84, 14)
        Me.lblRateRange.TabIndex = 45
        Me.lblRateRange.Text = "RATE RANGE"
        '
        'lblSeasonRange
        '
        Me.lblSeasonRange.AutoSize = True
        Me.lblSeasonRange.Location = New System.Drawing.Point(15, 57)
        Me.lblSeasonRange.Name = "lblSeasonRange"
        Me.lblSeasonRange.Size = New System.Drawing.Size(119, 14)
        Me.lblSeasonRange.TabIndex = 46
        Me.lblSeasonRange.Text = "SEASONAL RANGE"
        '
        'lblAgeRange
        '
        Me.lblAgeRange.AutoSize = True
        Me.lblAgeRange.Location = New System.Drawing.Point(15, 91)
        Me.lblAgeRange.Name = "lblAgeRange"
        Me.lblAgeRange.Size = New System.Drawing.Size(78, 14)
        Me.lblAgeRange.TabIndex = 47
        Me.lblAgeRange.Text = "AGE RANGE"
        '
        'lblLengthOfStay
        '
        Me.lblLengthOfStay.AutoSize = True
        Me.lblLengthOfStay.Location = New System.Drawing.Point(15, 128)
        Me.lblLengthOfStay.Name = "lblLengthOfStay"
        Me.lblLengthOfStay.Size = New System.Drawing.Size(111, 14)
        Me.lblLengthOfStay.TabIndex = 48
        Me.lblLengthOfStay.Text = "LENGTH OF STAY"
        '
        'txtRateRangeL
        '
        Me.txtRateRangeL.Location = New System.Drawing.Point(145, 21)
        Me.txtRateRangeL.Name = "txtRateRangeL"
        Me.txtRateRangeL.Size = New System.Drawing.Size(50, 22)
        Me.txtRateRangeL.TabIndex = 53
        '
        'txtSeasonnalRangeL
        '
        Me.txtSeasonnalRangeL.Location = New System.Drawing.Point(145, 54)
        Me.txtSeasonnalRangeL.Name = "txtSeasonnalRangeL"
        Me.txtSeasonnalRangeL.Size = New System.Drawing.Size(50, 22)
        Me.txtSeasonnalRangeL.TabIndex = 54
        '
        'txtLengthOfStayL
        '
        Me.txtLengthOfStayL.Location = New System.Drawing.Point(145, 125)
        Me.txtLengthOfStayL.Name = "txtLengthOfStayL"
        Me.txtLengthOfStayL.Size = New System.Drawing.Size(50, 22)
        Me.txtLengthOfStayL.TabIndex = 56
        '
        'txtAgeRangeL
        '
        Me.txtAgeRangeL.Location = New System.Drawing.Point(145, 88)
        Me.txtAgeRangeL.Name = "txtAgeRangeL"
        Me.txtAgeRangeL.Size = New System.Drawing.Size(50, 22)
        Me.txtAgeRangeL.TabIndex = 55
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(545, 55)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(150, 22)
        Me.txtFirstName.TabIndex = 44
        '
        'txtLastName
        '
        Me.txtLastName.Location = New System.Drawing.Point(545, 27)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(150, 22)
        Me.txtLastName.TabIndex = 43
        '
        'lblLastName
        '
        Me.lblLastName.AutoSize = True
        Me.lblLastName.Location = New System.Drawing.Point(404, 30)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(76, 14)
        Me.lblLastName.TabIndex = 42
        Me.lblLastName.Text = "LAST NAME"
        '
        'lblFirstName
        '
        Me.lblFirstName.AutoSize = True
        Me.lblFirstName.Location = New System.Drawing.Point(404, 58)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(81, 14)
        Me.lblFirstName.TabIndex = 41
        Me.lblFirstName.Text = "FIRST NAME"
        '
        'txtDateOfStay
        '
        Me.txtDateOfStay.Location = New System.Drawing.Point(146, 27)
        Me.txtDateOfStay.Name = "txtDateOfStay"
        Me.txtDateOfStay.Size = New System.Drawing.Size(150, 22)
        Me.txtDateOfStay.TabIndex = 40
        '
        'lblDateOfStay
        '
        Me.lblDateOfStay.AutoSize = True
        Me.lblDateOfStay.Location = New System.Drawing.Point(6, 30)
        Me.lblDateOfStay.Name = "lblDateOfStay"
        Me.lblDateOfStay.Size = New System.Drawing.Size(94, 14)
        Me.lblDateOfStay.TabIndex = 39
        Me.lblDateOfStay.Text = "DATE OF STAY"
        '
        'btnCancel
        '
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(424, 323)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 45)
        Me.btnCancel.TabIndex = 38
        Me.btnCancel.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.Location = New System.Drawing.Point(286, 323)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 45)
        Me.btnOK.TabIndex = 37
        Me.btnOK.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboMaxNightsR)
        Me.GroupBox2.Controls.Add(Me.lblPersonnalExempt)
        Me.GroupBox2.Controls.Add(Me.cboAgeExemptR)
        Me.GroupBox2.Controls.Add(Me.txtMaxNightsL)
        Me.GroupBox2.Controls.Add(Me.cboPersonnalExemptR)
        Me.GroupBox2.Controls.Add(Me.txtAgeExemptL)
        Me.GroupBox2.Controls.Add(Me.txtPersonnalExemptL)
        Me.GroupBox2.Controls.Add(Me.lblAgeExempt)
        Me.GroupBox2.Controls.Add(Me.lblMaxNights)
        Me.GroupBox2.Location = New System.Drawing.Point(392, 83)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(376, 164)
        Me.GroupBox2.TabIndex = 74
        Me.GroupBox2.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cboLengthOfStayR)
        Me.GroupBox3.Controls.Add(Me.lblRateRange)
        Me.GroupBox3.Controls.Add(Me.cboAgeRangeR)
        Me.GroupBox3.Controls.Add(Me.txtAgeRangeL)
        Me.GroupBox3.Controls.Add(Me.cboSeasonnalRangeR)
        Me.GroupBox3.Controls.Add(Me.txtLengthOfStayL)
        Me.GroupBox3.Controls.Add(Me.cboRateRangeR)
        Me.GroupBox3.Controls.Add(Me.txtSeasonnalRangeL)
        Me.GroupBox3.Controls.Add(Me.txtRateRangeL)
        Me.GroupBox3.Controls.Add(Me.lblSeasonRange)
        Me.GroupBox3.Controls.Add(Me.lblLengthOfStay)
        Me.GroupBox3.Controls.Add(Me.lblAgeRange)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 83)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(377, 164)
        Me.GroupBox3.TabIndex = 75
        Me.GroupBox3.TabStop = False
        '
        'FrmFroCasTouristTaxEdit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(794, 394)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FrmFroCasTouristTaxEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnOK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.PictureBox
    Friend WithEvents txtChargeAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblRefussal As System.Windows.Forms.Label
    Friend WithEvents lblChargeAmount As System.Windows.Forms.Label
    Friend WithEvents lblPersonnalExempt As System.Windows.Forms.Label
    Friend WithEvents lblAgeExempt As System.Windows.Forms.Label
    Friend WithEvents lblMaxNights As System.Windows.Forms.Label
    Friend WithEvents txtPersonnalExemptL As System.Windows.Forms.TextBox
    Friend WithEvents txtAgeExemptL As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxNightsL As System.Windows.Forms.TextBox
    Friend WithEvents lblRateRange As System.Windows.Forms.Label
    Friend WithEvents lblSeasonRange As System.Windows.Forms.Label
    Friend WithEvents lblAgeRange As System.Windows.Forms.Label
    Friend WithEvents lblLengthOfStay As System.Windows.Forms.Label
    Friend WithEvents txtRateRangeL As System.Windows.Forms.TextBox
    Friend WithEvents txtSeasonnalRangeL As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthOfStayL As System.Windows.Forms.TextBox
    Friend WithEvents txtAgeRangeL As System.Windows.Forms.TextBox
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents txtDateOfStay As System.Windows.Forms.TextBox
    Friend WithEvents lblDateOfStay As System.Windows.Forms.Label
    Friend WithEvents cboRateRangeR As System.Windows.Forms.ComboBox
    Friend WithEvents cboMaxNightsR As System.Windows.Forms.ComboBox
    Friend WithEvents cboAgeExemptR As System.Windows.Forms.ComboBox
    Friend WithEvents cboPersonnalExemptR As System.Windows.Forms.ComboBox
    Friend WithEvents cboLengthOfStayR As System.Windows.Forms.ComboBox
    Friend WithEvents cboAgeRangeR As System.Windows.Forms.ComboBox
    Friend WithEvents cboSeasonnalRangeR As System.Windows.Forms.ComboBox
    Friend WithEvents cboxRefussal As System.Windows.Forms.CheckBox
    Friend WithEvents lblRoomMember As System.Windows.Forms.Label
    Friend WithEvents cboRoomMember As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.PictureBox
End Class
