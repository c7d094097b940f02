<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroResCheckIn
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

    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents pnlPay As System.Windows.Forms.Panel
    Friend WithEvents lblPayType As System.Windows.Forms.Label
    Friend WithEvents cboPayType As System.Windows.Forms.ComboBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents pnlReason As System.Windows.Forms.Panel
    Friend WithEvents lblReason As System.Windows.Forms.Label
    Friend WithEvents txtReason As System.Windows.Forms.TextBox
    Friend WithEvents pnlCar As System.Windows.Forms.Panel
    Friend WithEvents lblCarModel As System.Windows.Forms.Label
    Friend WithEvents txtCarModel As System.Windows.Forms.TextBox
    Friend WithEvents lblCarYear As System.Windows.Forms.Label
    Friend WithEvents txtCarYear As System.Windows.Forms.TextBox
    Friend WithEvents lblCarLicense As System.Windows.Forms.Label
    Friend WithEvents txtCarLicense As System.Windows.Forms.TextBox
    Friend WithEvents txtCarLicState As System.Windows.Forms.TextBox
    Friend WithEvents lblDriverLicense As System.Windows.Forms.Label
    Friend WithEvents txtDriverLicense As System.Windows.Forms.TextBox
    Friend WithEvents txtDriverLicState As System.Windows.Forms.TextBox
    Friend WithEvents pnlPkg As System.Windows.Forms.Panel
    Friend WithEvents cboPackage As System.Windows.Forms.ComboBox
    Friend WithEvents lblPkgDates As System.Windows.Forms.Label
    Friend WithEvents txtPkgFrom As System.Windows.Forms.TextBox
    Friend WithEvents txtPkgTo As System.Windows.Forms.TextBox
    Friend WithEvents btnPkgAdd As System.Windows.Forms.Button
    Friend WithEvents btnPkgRemove As System.Windows.Forms.Button
    Friend WithEvents lstPkgs As System.Windows.Forms.ListBox
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.pnlPay = New System.Windows.Forms.Panel()
        Me.lblPayType = New System.Windows.Forms.Label()
        Me.cboPayType = New System.Windows.Forms.ComboBox()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.pnlReason = New System.Windows.Forms.Panel()
        Me.lblReason = New System.Windows.Forms.Label()
        Me.txtReason = New System.Windows.Forms.TextBox()
        Me.pnlCar = New System.Windows.Forms.Panel()
        Me.lblCarModel = New System.Windows.Forms.Label()
        Me.txtCarModel = New System.Windows.Forms.TextBox()
        Me.lblCarYear = New System.Windows.Forms.Label()
        Me.txtCarYear = New System.Windows.Forms.TextBox()
        Me.lblCarLicense = New System.Windows.Forms.Label()
        Me.txtCarLicense = New System.Windows.Forms.TextBox()
        Me.txtCarLicState = New System.Windows.Forms.TextBox()
        Me.lblDriverLicense = New System.Windows.Forms.Label()
        Me.txtDriverLicense = New System.Windows.Forms.TextBox()
        Me.txtDriverLicState = New System.Windows.Forms.TextBox()
        Me.pnlPkg = New System.Windows.Forms.Panel()
        Me.cboPackage = New System.Windows.Forms.ComboBox()
        Me.lblPkgDates = New System.Windows.Forms.Label()
        Me.txtPkgFrom = New System.Windows.Forms.TextBox()
        Me.txtPkgTo = New System.Windows.Forms.TextBox()
        Me.btnPkgAdd = New System.Windows.Forms.Button()
        Me.btnPkgRemove = New System.Windows.Forms.Button()
        Me.lstPkgs = New System.Windows.Forms.ListBox()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.pnlPay.SuspendLayout()
        Me.pnlReason.SuspendLayout()
        Me.pnlCar.SuspendLayout()
        Me.pnlPkg.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Padding = New System.Windows.Forms.Padding(8, 6, 8, 0)
        Me.lblInfo.Size = New System.Drawing.Size(380, 84)
        '
        'pnlPay
        '
        Me.pnlPay.Controls.Add(Me.lblPayType)
        Me.pnlPay.Controls.Add(Me.cboPayType)
        Me.pnlPay.Controls.Add(Me.lblAmount)
        Me.pnlPay.Controls.Add(Me.txtAmount)
        Me.pnlPay.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPay.Name = "pnlPay"
        Me.pnlPay.Size = New System.Drawing.Size(380, 64)
        Me.lblPayType.Location = New System.Drawing.Point(8, 8)
        Me.lblPayType.Size = New System.Drawing.Size(110, 20)
        Me.lblPayType.Text = "PAYMENT"
        Me.cboPayType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayType.Location = New System.Drawing.Point(120, 5)
        Me.cboPayType.Size = New System.Drawing.Size(250, 21)
        Me.cboPayType.TabIndex = 1
        Me.lblAmount.Location = New System.Drawing.Point(8, 36)
        Me.lblAmount.Size = New System.Drawing.Size(110, 20)
        Me.lblAmount.Text = "AMOUNT"
        Me.txtAmount.Location = New System.Drawing.Point(120, 33)
        Me.txtAmount.Size = New System.Drawing.Size(120, 21)
        Me.txtAmount.TabIndex = 2
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlReason
        '
        Me.pnlReason.Controls.Add(Me.lblReason)
        Me.pnlReason.Controls.Add(Me.txtReason)
        Me.pnlReason.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlReason.Name = "pnlReason"
        Me.pnlReason.Size = New System.Drawing.Size(380, 70)
        Me.lblReason.Location = New System.Drawing.Point(8, 6)
        Me.lblReason.Size = New System.Drawing.Size(110, 20)
        Me.lblReason.Text = "REASON"
        Me.txtReason.Location = New System.Drawing.Point(120, 4)
        Me.txtReason.MaxLength = 100
        Me.txtReason.Multiline = True
        Me.txtReason.Size = New System.Drawing.Size(250, 58)
        Me.txtReason.TabIndex = 3
        '
        'pnlCar
        '
        Me.pnlCar.Controls.Add(Me.lblCarModel)
        Me.pnlCar.Controls.Add(Me.txtCarModel)
        Me.pnlCar.Controls.Add(Me.lblCarYear)
        Me.pnlCar.Controls.Add(Me.txtCarYear)
        Me.pnlCar.Controls.Add(Me.lblCarLicense)
        Me.pnlCar.Controls.Add(Me.txtCarLicense)
        Me.pnlCar.Controls.Add(Me.txtCarLicState)
        Me.pnlCar.Controls.Add(Me.lblDriverLicense)
        Me.pnlCar.Controls.Add(Me.txtDriverLicense)
        Me.pnlCar.Controls.Add(Me.txtDriverLicState)
        Me.pnlCar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCar.Name = "pnlCar"
        Me.pnlCar.Size = New System.Drawing.Size(380, 120)
        Me.lblCarModel.Location = New System.Drawing.Point(8, 8)
        Me.lblCarModel.Size = New System.Drawing.Size(110, 20)
        Me.lblCarModel.Text = "CAR MAKE"
        Me.txtCarModel.Location = New System.Drawing.Point(120, 5)
        Me.txtCarModel.MaxLength = 30
        Me.txtCarModel.Size = New System.Drawing.Size(250, 21)
        Me.txtCarModel.TabIndex = 4
        Me.lblCarYear.Location = New System.Drawing.Point(8, 36)
        Me.lblCarYear.Size = New System.Drawing.Size(110, 20)
        Me.lblCarYear.Text = "YEAR"
        Me.txtCarYear.Location = New System.Drawing.Point(120, 33)
        Me.txtCarYear.MaxLength = 4
        Me.txtCarYear.Size = New System.Drawing.Size(60, 21)
        Me.txtCarYear.TabIndex = 5
        Me.lblCarLicense.Location = New System.Drawing.Point(8, 64)
        Me.lblCarLicense.Size = New System.Drawing.Size(110, 20)
        Me.lblCarLicense.Text = "LICENSE / STATE"
        Me.txtCarLicense.Location = New System.Drawing.Point(120, 61)
        Me.txtCarLicense.MaxLength = 20
        Me.txtCarLicense.Size = New System.Drawing.Size(180, 21)
        Me.txtCarLicense.TabIndex = 6
        Me.txtCarLicState.Location = New System.Drawing.Point(306, 61)
        Me.txtCarLicState.MaxLength = 10
        Me.txtCarLicState.Size = New System.Drawing.Size(64, 21)
        Me.txtCarLicState.TabIndex = 7
        Me.lblDriverLicense.Location = New System.Drawing.Point(8, 92)
        Me.lblDriverLicense.Size = New System.Drawing.Size(110, 20)
        Me.lblDriverLicense.Text = "DRIVER LIC."
        Me.txtDriverLicense.Location = New System.Drawing.Point(120, 89)
        Me.txtDriverLicense.MaxLength = 30
        Me.txtDriverLicense.Size = New System.Drawing.Size(180, 21)
        Me.txtDriverLicense.TabIndex = 8
        Me.txtDriverLicState.Location = New System.Drawing.Point(306, 89)
        Me.txtDriverLicState.MaxLength = 10
        Me.txtDriverLicState.Size = New System.Drawing.Size(64, 21)
        Me.txtDriverLicState.TabIndex = 9
        '
        'pnlPkg
        '
        Me.pnlPkg.Controls.Add(Me.cboPackage)
        Me.pnlPkg.Controls.Add(Me.lblPkgDates)
        Me.pnlPkg.Controls.Add(Me.txtPkgFrom)
        Me.pnlPkg.Controls.Add(Me.txtPkgTo)
        Me.pnlPkg.Controls.Add(Me.btnPkgAdd)
        Me.pnlPkg.Controls.Add(Me.btnPkgRemove)
        Me.pnlPkg.Controls.Add(Me.lstPkgs)
        Me.pnlPkg.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPkg.Name = "pnlPkg"
        Me.pnlPkg.Size = New System.Drawing.Size(380, 190)
        Me.cboPackage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPackage.Location = New System.Drawing.Point(8, 5)
        Me.cboPackage.Size = New System.Drawing.Size(362, 21)
        Me.cboPackage.TabIndex = 10
        Me.lblPkgDates.Location = New System.Drawing.Point(8, 36)
        Me.lblPkgDates.Size = New System.Drawing.Size(80, 20)
        Me.lblPkgDates.Text = "FROM / TO"
        Me.txtPkgFrom.Location = New System.Drawing.Point(90, 33)
        Me.txtPkgFrom.Size = New System.Drawing.Size(86, 21)
        Me.txtPkgFrom.TabIndex = 11
        Me.txtPkgTo.Location = New System.Drawing.Point(180, 33)
        Me.txtPkgTo.Size = New System.Drawing.Size(86, 21)
        Me.txtPkgTo.TabIndex = 12
        Me.btnPkgAdd.Location = New System.Drawing.Point(272, 31)
        Me.btnPkgAdd.Size = New System.Drawing.Size(98, 24)
        Me.btnPkgAdd.TabIndex = 13
        Me.btnPkgAdd.Text = "ADD"
        Me.lstPkgs.Location = New System.Drawing.Point(8, 62)
        Me.lstPkgs.Size = New System.Drawing.Size(362, 95)
        Me.lstPkgs.TabIndex = 14
        Me.btnPkgRemove.Location = New System.Drawing.Point(272, 160)
        Me.btnPkgRemove.Size = New System.Drawing.Size(98, 24)
        Me.btnPkgRemove.TabIndex = 15
        Me.btnPkgRemove.Text = "REMOVE"
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.cmdOK)
        Me.pnlButtons.Controls.Add(Me.cmdCancel)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(380, 40)
        Me.cmdOK.Location = New System.Drawing.Point(8, 8)
        Me.cmdOK.Size = New System.Drawing.Size(90, 26)
        Me.cmdOK.TabIndex = 20
        Me.cmdOK.Text = "OK"
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(104, 8)
        Me.cmdCancel.Size = New System.Drawing.Size(90, 26)
        Me.cmdCancel.TabIndex = 21
        Me.cmdCancel.Text = "CANCEL"
        '
        'frmFroResCheckIn
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(380, 300)
        Me.Controls.Add(Me.pnlPkg)
        Me.Controls.Add(Me.pnlCar)
        Me.Controls.Add(Me.pnlReason)
        Me.Controls.Add(Me.pnlPay)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.pnlButtons)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroResCheckIn"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmFroResCheckIn"
        Me.pnlPay.ResumeLayout(False)
        Me.pnlPay.PerformLayout()
        Me.pnlReason.ResumeLayout(False)
        Me.pnlReason.PerformLayout()
        Me.pnlCar.ResumeLayout(False)
        Me.pnlCar.PerformLayout()
        Me.pnlPkg.ResumeLayout(False)
        Me.pnlPkg.PerformLayout()
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
