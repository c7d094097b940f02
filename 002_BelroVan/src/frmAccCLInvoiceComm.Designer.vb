<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAccCLInvoiceComm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccCLInvoiceComm))
        Me.grpRappresentante = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtRepLastName = New System.Windows.Forms.TextBox()
        Me.txtRepFirstName = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtRepCompanyName = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtRepTaxId = New System.Windows.Forms.TextBox()
        Me.txtRepTaxCountryCode = New System.Windows.Forms.TextBox()
        Me.grpStabile = New System.Windows.Forms.GroupBox()
        Me.cboStabileState = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtStabileCountryCode = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtStabileCity = New System.Windows.Forms.TextBox()
        Me.txtStabileBuildingNumber = New System.Windows.Forms.TextBox()
        Me.txtStabileZipcode = New System.Windows.Forms.TextBox()
        Me.txtStabileAddress = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.PictureBox()
        Me.pbSaveBox_G = New System.Windows.Forms.PictureBox()
        Me.grpRappresentante.SuspendLayout()
        Me.grpStabile.SuspendLayout()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSaveBox_G, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpRappresentante
        '
        Me.grpRappresentante.Controls.Add(Me.Label12)
        Me.grpRappresentante.Controls.Add(Me.Label7)
        Me.grpRappresentante.Controls.Add(Me.Label8)
        Me.grpRappresentante.Controls.Add(Me.txtRepLastName)
        Me.grpRappresentante.Controls.Add(Me.txtRepFirstName)
        Me.grpRappresentante.Controls.Add(Me.Label10)
        Me.grpRappresentante.Controls.Add(Me.txtRepCompanyName)
        Me.grpRappresentante.Controls.Add(Me.Label11)
        Me.grpRappresentante.Controls.Add(Me.txtRepTaxId)
        Me.grpRappresentante.Controls.Add(Me.txtRepTaxCountryCode)
        Me.grpRappresentante.Location = New System.Drawing.Point(17, 20)
        Me.grpRappresentante.Name = "grpRappresentante"
        Me.grpRappresentante.Size = New System.Drawing.Size(462, 228)
        Me.grpRappresentante.TabIndex = 601
        Me.grpRappresentante.TabStop = False
        Me.grpRappresentante.Text = "Rappresentante Fiscale"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(20, 123)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(43, 14)
        Me.Label12.TabIndex = 611
        Me.Label12.Text = "Nome"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(20, 152)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 14)
        Me.Label7.TabIndex = 613
        Me.Label7.Text = "Cognome"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(20, 94)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 14)
        Me.Label8.TabIndex = 609
        Me.Label8.Text = "Denominazione"
        '
        'txtRepLastName
        '
        Me.txtRepLastName.Location = New System.Drawing.Point(197, 149)
        Me.txtRepLastName.MaxLength = 60
        Me.txtRepLastName.Name = "txtRepLastName"
        Me.txtRepLastName.Size = New System.Drawing.Size(239, 22)
        Me.txtRepLastName.TabIndex = 614
        '
        'txtRepFirstName
        '
        Me.txtRepFirstName.Location = New System.Drawing.Point(197, 120)
        Me.txtRepFirstName.MaxLength = 60
        Me.txtRepFirstName.Name = "txtRepFirstName"
        Me.txtRepFirstName.Size = New System.Drawing.Size(239, 22)
        Me.txtRepFirstName.TabIndex = 612
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(20, 65)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 14)
        Me.Label10.TabIndex = 605
        Me.Label10.Text = "Id Codice"
        '
        'txtRepCompanyName
        '
        Me.txtRepCompanyName.Location = New System.Drawing.Point(197, 91)
        Me.txtRepCompanyName.MaxLength = 80
        Me.txtRepCompanyName.Name = "txtRepCompanyName"
        Me.txtRepCompanyName.Size = New System.Drawing.Size(239, 22)
        Me.txtRepCompanyName.TabIndex = 610
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(20, 36)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(63, 14)
        Me.Label11.TabIndex = 603
        Me.Label11.Text = "Id Paese"
        '
        'txtRepTaxId
        '
        Me.txtRepTaxId.Location = New System.Drawing.Point(197, 62)
        Me.txtRepTaxId.MaxLength = 28
        Me.txtRepTaxId.Name = "txtRepTaxId"
        Me.txtRepTaxId.Size = New System.Drawing.Size(239, 22)
        Me.txtRepTaxId.TabIndex = 606
        '
        'txtRepTaxCountryCode
        '
        Me.txtRepTaxCountryCode.Location = New System.Drawing.Point(197, 33)
        Me.txtRepTaxCountryCode.MaxLength = 2
        Me.txtRepTaxCountryCode.Name = "txtRepTaxCountryCode"
        Me.txtRepTaxCountryCode.Size = New System.Drawing.Size(239, 22)
        Me.txtRepTaxCountryCode.TabIndex = 604
        '
        'grpStabile
        '
        Me.grpStabile.Controls.Add(Me.cboStabileState)
        Me.grpStabile.Controls.Add(Me.Label3)
        Me.grpStabile.Controls.Add(Me.Label4)
        Me.grpStabile.Controls.Add(Me.Label5)
        Me.grpStabile.Controls.Add(Me.txtStabileCountryCode)
        Me.grpStabile.Controls.Add(Me.Label6)
        Me.grpStabile.Controls.Add(Me.txtStabileCity)
        Me.grpStabile.Controls.Add(Me.txtStabileBuildingNumber)
        Me.grpStabile.Controls.Add(Me.txtStabileZipcode)
        Me.grpStabile.Controls.Add(Me.txtStabileAddress)
        Me.grpStabile.Location = New System.Drawing.Point(17, 240)
        Me.grpStabile.Name = "grpStabile"
        Me.grpStabile.Size = New System.Drawing.Size(462, 151)
        Me.grpStabile.TabIndex = 701
        Me.grpStabile.TabStop = False
        Me.grpStabile.Text = "Stabile Organizzazione"
        '
        'cboStabileState
        '
        Me.cboStabileState.FormattingEnabled = True
        Me.cboStabileState.Items.AddRange(New Object() {"FPA12", "FPR12"})
        Me.cboStabileState.Location = New System.Drawing.Point(375, 78)
        Me.cboStabileState.Name = "cboStabileState"
        Me.cboStabileState.Size = New System.Drawing.Size(61, 22)
        Me.cboStabileState.TabIndex = 708
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 109)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 14)
        Me.Label3.TabIndex = 709
        Me.Label3.Text = "Nazione"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 14)
        Me.Label4.TabIndex = 701
        Me.Label4.Text = "Indirizzo / Nr."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 81)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 14)
        Me.Label5.TabIndex = 706
        Me.Label5.Text = "Comune / Pr."
        '
        'txtStabileCountryCode
        '
        Me.txtStabileCountryCode.Location = New System.Drawing.Point(197, 106)
        Me.txtStabileCountryCode.MaxLength = 2
        Me.txtStabileCountryCode.Name = "txtStabileCountryCode"
        Me.txtStabileCountryCode.Size = New System.Drawing.Size(239, 22)
        Me.txtStabileCountryCode.TabIndex = 710
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 53)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 14)
        Me.Label6.TabIndex = 704
        Me.Label6.Text = "CAP"
        '
        'txtStabileCity
        '
        Me.txtStabileCity.Location = New System.Drawing.Point(197, 78)
        Me.txtStabileCity.MaxLength = 60
        Me.txtStabileCity.Name = "txtStabileCity"
        Me.txtStabileCity.Size = New System.Drawing.Size(169, 22)
        Me.txtStabileCity.TabIndex = 707
        '
        'txtStabileBuildingNumber
        '
        Me.txtStabileBuildingNumber.Location = New System.Drawing.Point(375, 22)
        Me.txtStabileBuildingNumber.MaxLength = 8
        Me.txtStabileBuildingNumber.Name = "txtStabileBuildingNumber"
        Me.txtStabileBuildingNumber.Size = New System.Drawing.Size(61, 22)
        Me.txtStabileBuildingNumber.TabIndex = 703
        '
        'txtStabileZipcode
        '
        Me.txtStabileZipcode.Location = New System.Drawing.Point(197, 50)
        Me.txtStabileZipcode.MaxLength = 5
        Me.txtStabileZipcode.Name = "txtStabileZipcode"
        Me.txtStabileZipcode.Size = New System.Drawing.Size(169, 22)
        Me.txtStabileZipcode.TabIndex = 705
        '
        'txtStabileAddress
        '
        Me.txtStabileAddress.Location = New System.Drawing.Point(197, 22)
        Me.txtStabileAddress.MaxLength = 60
        Me.txtStabileAddress.Name = "txtStabileAddress"
        Me.txtStabileAddress.Size = New System.Drawing.Size(169, 22)
        Me.txtStabileAddress.TabIndex = 702
        '
        'btnCancel
        '
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(254, 425)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(91, 44)
        Me.btnCancel.TabIndex = 703
        Me.btnCancel.TabStop = False
        '
        'pbSaveBox_G
        '
        Me.pbSaveBox_G.BackColor = System.Drawing.Color.Transparent
        Me.pbSaveBox_G.Image = CType(resources.GetObject("pbSaveBox_G.Image"), System.Drawing.Image)
        Me.pbSaveBox_G.Location = New System.Drawing.Point(145, 425)
        Me.pbSaveBox_G.Name = "pbSaveBox_G"
        Me.pbSaveBox_G.Size = New System.Drawing.Size(91, 44)
        Me.pbSaveBox_G.TabIndex = 702
        Me.pbSaveBox_G.TabStop = False
        '
        'frmAccCLInvoiceFlow
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(494, 494)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.pbSaveBox_G)
        Me.Controls.Add(Me.grpStabile)
        Me.Controls.Add(Me.grpRappresentante)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccCLInvoiceFlow"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grpRappresentante.ResumeLayout(False)
        Me.grpRappresentante.PerformLayout()
        Me.grpStabile.ResumeLayout(False)
        Me.grpStabile.PerformLayout()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSaveBox_G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpRappresentante As GroupBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents txtRepLastName As TextBox
    Friend WithEvents txtRepFirstName As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtRepCompanyName As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents txtRepTaxId As TextBox
    Friend WithEvents txtRepTaxCountryCode As TextBox
    Friend WithEvents grpStabile As GroupBox
    Friend WithEvents cboStabileState As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtStabileCountryCode As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtStabileCity As TextBox
    Friend WithEvents txtStabileBuildingNumber As TextBox
    Friend WithEvents txtStabileZipcode As TextBox
    Friend WithEvents txtStabileAddress As TextBox
    Friend WithEvents btnCancel As PictureBox
    Friend WithEvents pbSaveBox_G As PictureBox
End Class
