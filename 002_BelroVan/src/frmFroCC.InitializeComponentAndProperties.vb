' Builds the card authorization dialog's controls and holds the properties that callers set to
' configure it. Each id setter (ResSubFolioID, GroupSubFolioID, CashTransLogID, HouseAcctID)
' passes its id and a kind number to GetCCAuth, stores the result in mdtCCAuth, and calls
' LoadPrevAuth. LoadPrevAuth decrypts the card numbers and fills the card fields from the first
' row. The setters read fields that were assigned earlier, so the order in which callers set
' properties matters. MyOnNew translates the form, reads the processor parameters and online
' state, and may swap the card-number masks.
Option Strict Off
Option Explicit On
Imports BelroVan.Business
Imports BelroVan.Data
Imports BelroVan.Business.ResultSummary

Partial Public Class frmFroCC
    Inherits System.Windows.Forms.Form

#Region "    **** Form Code (frmCC_Auth)"

    ''' <summary>
    ''' The mask "####-####-####-####" with ExcludePromptAndLiterals makes Text return digits only.
    ''' LoadPrevAuth writes the decrypted number here and then hides this box behind txtBCCNum,
    ''' which sits at the same location.
    ''' </summary>
    Public WithEvents txtCCNum As System.Windows.Forms.MaskedTextBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroCC))
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.grpCCAuth = New System.Windows.Forms.GroupBox()
        Me.txtCCNum = New System.Windows.Forms.MaskedTextBox()
        Me.txtBCCNum = New System.Windows.Forms.TextBox()
        Me.btnAuthMode = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNameOnCard = New System.Windows.Forms.TextBox()
        Me.btnModify = New System.Windows.Forms.Button()
        Me.cmdCCInfo = New System.Windows.Forms.Button()
        Me.txtSwiped = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblExpSample = New System.Windows.Forms.Label()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAuthAmount = New System.Windows.Forms.TextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblAuthCode = New System.Windows.Forms.Label()
        Me.txtAuthCode = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.btnAuthorize = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblCCNum = New System.Windows.Forms.Label()
        Me.txtExpDate = New System.Windows.Forms.TextBox()
        Me.txtAuxData = New System.Windows.Forms.TextBox()
        Me.txtTrackOne = New System.Windows.Forms.TextBox()
        Me.txtTrackTwo = New System.Windows.Forms.TextBox()
        Me.grpCCAuth.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOK.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.Color.Transparent
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.Location = New System.Drawing.Point(109, 286)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 30)
        Me.cmdOK.TabIndex = 19
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.BackgroundImage = CType(resources.GetObject("cmdCancel.BackgroundImage"), System.Drawing.Image)
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Location = New System.Drawing.Point(213, 286)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 30)
        Me.cmdCancel.TabIndex = 20
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'grpCCAuth
        '
        Me.grpCCAuth.Controls.Add(Me.txtCCNum)
        Me.grpCCAuth.Controls.Add(Me.txtBCCNum)
        Me.grpCCAuth.Controls.Add(Me.btnAuthMode)
        Me.grpCCAuth.Controls.Add(Me.Label5)
        Me.grpCCAuth.Controls.Add(Me.txtNameOnCard)
        Me.grpCCAuth.Controls.Add(Me.btnModify)
        Me.grpCCAuth.Controls.Add(Me.cmdCCInfo)
        Me.grpCCAuth.Controls.Add(Me.txtSwiped)
        Me.grpCCAuth.Controls.Add(Me.Label4)
        Me.grpCCAuth.Controls.Add(Me.lblExpSample)
        Me.grpCCAuth.Controls.Add(Me.btnClear)
        Me.grpCCAuth.Controls.Add(Me.Label3)
        Me.grpCCAuth.Controls.Add(Me.txtAuthAmount)
        Me.grpCCAuth.Controls.Add(Me.lblStatus)
        Me.grpCCAuth.Controls.Add(Me.lblAuthCode)
        Me.grpCCAuth.Controls.Add(Me.txtAuthCode)
        Me.grpCCAuth.Controls.Add(Me.Label2)
        Me.grpCCAuth.Controls.Add(Me.txtAmount)
        Me.grpCCAuth.Controls.Add(Me.btnAuthorize)
        Me.grpCCAuth.Controls.Add(Me.Label1)
        Me.grpCCAuth.Controls.Add(Me.lblCCNum)
        Me.grpCCAuth.Controls.Add(Me.txtExpDate)
        Me.grpCCAuth.Controls.Add(Me.txtAuxData)
        Me.grpCCAuth.Controls.Add(Me.txtTrackOne)
        Me.grpCCAuth.Controls.Add(Me.txtTrackTwo)
        Me.grpCCAuth.Location = New System.Drawing.Point(16, 8)
        Me.grpCCAuth.Name = "grpCCAuth"
        Me.grpCCAuth.Size = New System.Drawing.Size(363, 272)
        Me.grpCCAuth.TabIndex = 0
        Me.grpCCAuth.TabStop = False
        '
        'txtCCNum
        '
        Me.txtCCNum.AllowPromptAsInput = False
        Me.txtCCNum.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCCNum.HidePromptOnLeave = True
        Me.txtCCNum.Location = New System.Drawing.Point(192, 66)
        Me.txtCCNum.Mask = "####-####-####-####"
        Me.txtCCNum.Name = "txtCCNum"
        Me.txtCCNum.Size = New System.Drawing.Size(163, 21)
        Me.txtCCNum.TabIndex = 3
        Me.txtCCNum.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'txtBCCNum
        '
        Me.txtBCCNum.Location = New System.Drawing.Point(192, 66)
        Me.txtBCCNum.Name = "txtBCCNum"
        Me.txtBCCNum.Size = New System.Drawing.Size(160, 21)
        Me.txtBCCNum.TabIndex = 20
        Me.txtBCCNum.Visible = False
        '
        'btnAuthMode
        '
        Me.btnAuthMode.Location = New System.Drawing.Point(56, 244)
        Me.btnAuthMode.Name = "btnAuthMode"
        Me.btnAuthMode.Size = New System.Drawing.Size(64, 23)
        Me.btnAuthMode.TabIndex = 19
        Me.btnAuthMode.Text = "A&uth"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(180, 23)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Name On Card:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNameOnCard
        '
        Me.txtNameOnCard.Location = New System.Drawing.Point(192, 92)
        Me.txtNameOnCard.Name = "txtNameOnCard"
        Me.txtNameOnCard.ReadOnly = True
        Me.txtNameOnCard.Size = New System.Drawing.Size(163, 21)
        Me.txtNameOnCard.TabIndex = 5
        Me.txtNameOnCard.TabStop = False
        '
        'btnModify
        '
        Me.btnModify.Enabled = False
        Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModify.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.btnModify.ForeColor = System.Drawing.Color.Transparent
        Me.btnModify.Image = CType(resources.GetObject("btnModify.Image"), System.Drawing.Image)
        Me.btnModify.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnModify.Location = New System.Drawing.Point(296, 173)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.Size = New System.Drawing.Size(59, 20)
        Me.btnModify.TabIndex = 12
        Me.btnModify.TabStop = False
        '
        'cmdCCInfo
        '
        Me.cmdCCInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCCInfo.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmdCCInfo.ForeColor = System.Drawing.Color.Transparent
        Me.cmdCCInfo.Image = CType(resources.GetObject("cmdCCInfo.Image"), System.Drawing.Image)
        Me.cmdCCInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCCInfo.Location = New System.Drawing.Point(56, 116)
        Me.cmdCCInfo.Name = "cmdCCInfo"
        Me.cmdCCInfo.Size = New System.Drawing.Size(59, 20)
        Me.cmdCCInfo.TabIndex = 6
        Me.cmdCCInfo.TabStop = False
        Me.cmdCCInfo.Visible = False
        '
        'txtSwiped
        '
        Me.txtSwiped.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.txtSwiped.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSwiped.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSwiped.ForeColor = System.Drawing.Color.Red
        Me.txtSwiped.Location = New System.Drawing.Point(192, 224)
        Me.txtSwiped.MaxLength = 50
        Me.txtSwiped.Name = "txtSwiped"
        Me.txtSwiped.ReadOnly = True
        Me.txtSwiped.Size = New System.Drawing.Size(158, 14)
        Me.txtSwiped.TabIndex = 16
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(11, 219)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(177, 23)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Swiped?:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblExpSample
        '
        Me.lblExpSample.Location = New System.Drawing.Point(246, 118)
        Me.lblExpSample.Name = "lblExpSample"
        Me.lblExpSample.Size = New System.Drawing.Size(74, 23)
        Me.lblExpSample.TabIndex = 9
        Me.lblExpSample.Text = "(MMYY)"
        Me.lblExpSample.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(213, 244)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(80, 23)
        Me.btnClear.TabIndex = 18
        Me.btnClear.Text = "C&lear"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(11, 144)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(177, 23)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Prev Auth Amount:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAuthAmount
        '
        Me.txtAuthAmount.Location = New System.Drawing.Point(192, 146)
        Me.txtAuthAmount.Name = "txtAuthAmount"
        Me.txtAuthAmount.ReadOnly = True
        Me.txtAuthAmount.Size = New System.Drawing.Size(100, 21)
        Me.txtAuthAmount.TabIndex = 11
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Blue
        Me.lblStatus.Location = New System.Drawing.Point(6, 17)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(350, 48)
        Me.lblStatus.TabIndex = 1
        Me.lblStatus.Tag = ""
        Me.lblStatus.Text = "Please Swipe or Enter Card ..."
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAuthCode
        '
        Me.lblAuthCode.Location = New System.Drawing.Point(11, 193)
        Me.lblAuthCode.Name = "lblAuthCode"
        Me.lblAuthCode.Size = New System.Drawing.Size(177, 23)
        Me.lblAuthCode.TabIndex = 13
        Me.lblAuthCode.Text = "Auth Code:"
        Me.lblAuthCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAuthCode
        '
        Me.txtAuthCode.Location = New System.Drawing.Point(192, 197)
        Me.txtAuthCode.MaxLength = 6
        Me.txtAuthCode.Name = "txtAuthCode"
        Me.txtAuthCode.ReadOnly = True
        Me.txtAuthCode.Size = New System.Drawing.Size(100, 21)
        Me.txtAuthCode.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(11, 169)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(177, 23)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Current Auth Amount:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(192, 172)
        Me.txtAmount.MaxLength = 8
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.ReadOnly = True
        Me.txtAmount.Size = New System.Drawing.Size(100, 21)
        Me.txtAmount.TabIndex = 11
        '
        'btnAuthorize
        '
        Me.btnAuthorize.Location = New System.Drawing.Point(125, 244)
        Me.btnAuthorize.Name = "btnAuthorize"
        Me.btnAuthorize.Size = New System.Drawing.Size(80, 23)
        Me.btnAuthorize.TabIndex = 17
        Me.btnAuthorize.Text = "&Authorize"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(116, 117)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 23)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Expires:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCCNum
        '
        Me.lblCCNum.Location = New System.Drawing.Point(8, 66)
        Me.lblCCNum.Name = "lblCCNum"
        Me.lblCCNum.Size = New System.Drawing.Size(180, 23)
        Me.lblCCNum.TabIndex = 2
        Me.lblCCNum.Text = "Credit Card Number:"
        Me.lblCCNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtExpDate
        '
        Me.txtExpDate.Location = New System.Drawing.Point(192, 119)
        Me.txtExpDate.MaxLength = 4
        Me.txtExpDate.Name = "txtExpDate"
        Me.txtExpDate.Size = New System.Drawing.Size(48, 21)
        Me.txtExpDate.TabIndex = 8
        '
        'txtAuxData
        '
        Me.txtAuxData.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAuxData.Location = New System.Drawing.Point(248, 197)
        Me.txtAuxData.Name = "txtAuxData"
        Me.txtAuxData.ReadOnly = True
        Me.txtAuxData.Size = New System.Drawing.Size(32, 18)
        Me.txtAuxData.TabIndex = 14
        '
        'txtTrackOne
        '
        Me.txtTrackOne.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.txtTrackOne.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTrackOne.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTrackOne.Location = New System.Drawing.Point(240, 154)
        Me.txtTrackOne.Name = "txtTrackOne"
        Me.txtTrackOne.Size = New System.Drawing.Size(8, 11)
        Me.txtTrackOne.TabIndex = 8
        '
        'txtTrackTwo
        '
        Me.txtTrackTwo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.txtTrackTwo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTrackTwo.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTrackTwo.Location = New System.Drawing.Point(272, 154)
        Me.txtTrackTwo.Name = "txtTrackTwo"
        Me.txtTrackTwo.Size = New System.Drawing.Size(8, 11)
        Me.txtTrackTwo.TabIndex = 9
        '
        'frmFroCC
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(396, 320)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpCCAuth)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroCC"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grpCCAuth.ResumeLayout(False)
        Me.grpCCAuth.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Reads the processor settings once per form. Only the first row is used, and with no rows the
    ''' pre-auth method, days and per-day add-on keep whatever values they already had.
    ''' </summary>
    Private Sub MyOnNew()
        ' Only the first parameter row is read. CInt and CDec throw on DBNull, so a null authtype,
        ' fa_days or per_day in that row stops MyOnNew before mblnOnLine and the masks are set.
        Dim dtParms As DataTable = CreditCard.GetCCParms
        Dim drParms As DataRow
        Dim tr As Business.Translate = New Globals.Translate

        ' The form text is translated first. The Mode, AuthMode and LoadPrevAuth calls that follow
        ' can then replace individual captions and status text.
        tr.TranslateForm(Me)

        If dtParms.Rows.Count > 0 Then
            drParms = dtParms.Rows(0)
            mintPreAuthMethod = CInt(drParms("authtype"))
            mintPreAuthDays = CInt(drParms("fa_days"))
            mdecPerDayAddOn = CDec(drParms("per_day"))
            drParms = Nothing
        End If

        ' The table is disposed once the three values are copied out, so nothing below may read
        ' dtParms.
        dtParms.Dispose()
        ' txtExpDate_Validated reads this flag. When it is true, the original auth code is filled
        ' in and focus goes to Authorize instead of the auth code box.
        mblnOnLine = CreditCard.IsCCActive

        ' With this processor the masks take a leading letter, which '>' upper-cases, plus digits
        ' grouped 4-6-5 for one card kind and 4-4-4-4 for the other. The non-Amex mask is applied
        ' first.
        If CreditCard.CCProcessorType = CreditCard.CCProcessor.AmericanExpress Then
            mstrCCMask_Amex = ">A###-######-#####"
            mstrCCMask_NAmx = ">A###-####-####-####"
            mdashChar = 13
            txtCCNum.Mask = mstrCCMask_NAmx
        End If

    End Sub
#End Region

#Region "    **** Form Properties (frmCC_Auth)"

    Public Property Mode() As CreditCard.CCFormMode
        Get
            Return mintFormMode
        End Get
        Set(ByVal Value As CreditCard.CCFormMode)
            ' Every assignment hides btnAuthMode again, so it shows only in CCInfo mode and only
            ' without a tokenize-only license.
            mintFormMode = Value
            Me.btnAuthMode.Visible = False
            ' A mode that is not listed below, such as ChargeNew or Void, leaves the group caption
            ' as it was. CashOff and ChargeBack share the same caption message.
            Select Case mintFormMode
                Case CreditCard.CCFormMode.PreAuthorize
                    grpCCAuth.Text = m_sMsg_0x30ed4fe7_Credit_Card_Authorize
                Case CreditCard.CCFormMode.CheckIn
                    grpCCAuth.Text = m_sMsg_0x1f15c4ec_Credit_Card_Check_In
                Case CreditCard.CCFormMode.CashOn
                    grpCCAuth.Text = m_sMsg_0x263480e5_Credit_Card_Deposit
                Case CreditCard.CCFormMode.CashOff
                    grpCCAuth.Text = m_sMsg_0x121f4445_Credit_Card_Charge
                Case CreditCard.CCFormMode.CCInfo
                    grpCCAuth.Text = m_sMsg_0x7271f93e_Credit_Card_Save_Info
                    btnAuthorize.Text = m_sMsg_0x22755274_Accept
                    If Not Globals.LicenseKey.TokenizeOnly Then
                        btnAuthMode.Visible = True
                    End If

                Case CreditCard.CCFormMode.Refund
                    grpCCAuth.Text = m_sMsg_0x130233d4_Credit_Card_Refund
                Case CreditCard.CCFormMode.ChargeBack
                    grpCCAuth.Text = m_sMsg_0x121f4445_Credit_Card_Charge
            End Select
        End Set
    End Property

    ''' <summary>
    ''' txtExpDate_Validated clears this value and then fills it from the first Original detail row
    ''' with response AA. If no such row exists, it stays empty after validation.
    ''' </summary>
    Public ReadOnly Property OrigAuthCode() As String
        Get
            Return mstrOrigAuthCode
        End Get

    End Property

    Public Property NoShow() As Boolean
        Get
            Return mblnNoShow
        End Get
        Set(ByVal Value As Boolean)
            mblnNoShow = Value
        End Set
    End Property

    ''' <summary>
    ''' A caller may set this id, but txtExpDate_Validated overwrites it with the first matching
    ''' authorization's CCAuthID whenever a row matches outside ExpiredCard mode.
    ''' </summary>
    Public Property CCAuthID() As Integer
        Get
            Return mintCCAuthID
        End Get
        Set(ByVal Value As Integer)
            mintCCAuthID = Value
        End Set
    End Property
    Public Property CCTypeID() As CreditCard.CCType
        Get
            Return mintCCTypeID
        End Get
        Set(ByVal Value As CreditCard.CCType)
            mintCCTypeID = Value
        End Set
    End Property
    Public Property CCPayTypeID() As CreditCard.CCType
        Get
            Return mintCCPayTypeID
        End Get
        Set(ByVal Value As CreditCard.CCType)
            mintCCPayTypeID = Value
        End Set
    End Property
    Public Property CCAuthStatus() As CreditCard.CCAuthStatus
        Get
            Return mintCCAuthStatus
        End Get
        Set(ByVal Value As CreditCard.CCAuthStatus)
            mintCCAuthStatus = Value
        End Set
    End Property
    ''' <summary>
    ''' txtExpDate_Validated assigns this property several times per validation. Each assignment
    ''' runs the caption Select below, so the button text follows the last mode set.
    ''' </summary>
    Public Property AuthMode() As CreditCard.CCAuthMode
        Get
            Return mintAuthMode
        End Get
        Set(ByVal Value As CreditCard.CCAuthMode)
            mintAuthMode = Value
            ' Only the button caption changes here. A mode not listed leaves the caption as it
            ' was.
            Select Case mintAuthMode
                Case CreditCard.CCAuthMode.PreCharge
                    SafeSetAuthBtn("&Authorize")
                Case CreditCard.CCAuthMode.Increment
                    SafeSetAuthBtn("&Increment")
                Case CreditCard.CCAuthMode.Reverse
                    SafeSetAuthBtn("&Reverse")
                Case CreditCard.CCAuthMode.Capture
                    SafeSetAuthBtn("&Charge")
                Case CreditCard.CCAuthMode.Reversal
                    SafeSetAuthBtn("&Credit")
                Case CreditCard.CCAuthMode.InfoOnly
                    SafeSetAuthBtn("&Accept")
            End Select
        End Set
    End Property

    Public Property ResSubFolioID() As Integer
        Get
            Return mintResSubFolioID
        End Get
        Set(ByVal Value As Integer)
            ' This setter queries stored authorizations and fills the form at once. CCPayTypeID
            ' must therefore be set before it to filter by card type.
            mintResSubFolioID = Value
            ' The card-info button is shown only for a nonzero id.
            Me.cmdCCInfo.Visible = (mintResSubFolioID <> 0)
            If mintCCPayTypeID <> CreditCard.CCType.None Then
                ' The 1 here, like the 2, 3 and 4 in the sibling setters, tells GetCCAuth which
                ' kind of id the first argument is.
                mdtCCAuth = BelroVan.Business.CreditCard.GetCCAuth(mintResSubFolioID, 1, mintCCPayTypeID, 0)
            Else
                mdtCCAuth = BelroVan.Business.CreditCard.GetCCAuth(mintResSubFolioID, 1, CreditCard.CCType.None, 0)
            End If

            ' LoadPrevAuth runs on every assignment, including zero. When GetCCAuth returns no
            ' rows, only the status text and focus change, and card fields from an earlier load
            ' stay on screen.
            LoadPrevAuth()
        End Set
    End Property
    Public Property GroupSubFolioID() As Integer
        Get
            Return mintGroupSubFolioID
        End Get
        Set(ByVal Value As Integer)
            mintGroupSubFolioID = Value
            ' This uses the same visibility rule as ResSubFolioID. Kind 2 selects the group folio
            ' lookup, and no ticket is passed.
            Me.cmdCCInfo.Visible = (mintGroupSubFolioID <> 0)
            If mintCCPayTypeID <> CreditCard.CCType.None Then
                mdtCCAuth = BelroVan.Business.CreditCard.GetCCAuth(mintGroupSubFolioID, 2, mintCCPayTypeID, 0)
            Else
                mdtCCAuth = BelroVan.Business.CreditCard.GetCCAuth(mintGroupSubFolioID, 2, CreditCard.CCType.None, 0)
            End If

            LoadPrevAuth()
        End Set
    End Property
    Public Property HouseAcctID() As Integer
        Get
            Return mintHouseAcctID
        End Get
        Set(ByVal Value As Integer)
            mintHouseAcctID = Value
            ' Of the four id setters, only this one passes the current ticket id to GetCCAuth. The
            ' others pass 0.
            Me.cmdCCInfo.Visible = (mintHouseAcctID <> 0)
            If mintCCPayTypeID <> CreditCard.CCType.None Then
                ' The current TicketID goes into the query, so TicketID must be assigned before
                ' HouseAcctID.
                mdtCCAuth = BelroVan.Business.CreditCard.GetCCAuth(mintHouseAcctID, 4, mintCCPayTypeID, mintTicketID)
            Else
                mdtCCAuth = BelroVan.Business.CreditCard.GetCCAuth(mintHouseAcctID, 4, CreditCard.CCType.None, mintTicketID)
            End If

            LoadPrevAuth()
        End Set
    End Property
    Public Property TicketID() As Integer
        Get
            Return mintTicketID
        End Get
        Set(ByVal value As Integer)
            mintTicketID = value
        End Set
    End Property

    Public Property PaymtMethodID() As Integer
        Get
            Return mintPaymtMethodID
        End Get
        Set(ByVal value As Integer)
            mintPaymtMethodID = value
        End Set
    End Property

    Public Property CashTransLogID() As Integer
        Get
            Return mintCashTransLogID
        End Get
        Set(ByVal Value As Integer)
            mintCashTransLogID = Value
            ' Card-info is always hidden for a cashier-shift record, whatever the id.
            cmdCCInfo.Visible = False
            ' The query runs before LoadPrevAuth. The card number and expiry it loads are then
            ' locked for every mode but ChargeBack, so they cannot be edited after loading.
            If mintCCPayTypeID <> CreditCard.CCType.None Then
                mdtCCAuth = BelroVan.Business.CreditCard.GetCCAuth(mintCashTransLogID, 3, mintCCPayTypeID, 0)
            Else
                mdtCCAuth = BelroVan.Business.CreditCard.GetCCAuth(mintCashTransLogID, 3, CreditCard.CCType.None, 0)
            End If

            LoadPrevAuth()
            ' Mode must be set before this property. Card number and expiry are locked for every
            ' mode but ChargeBack.
            If mintFormMode <> CreditCard.CCFormMode.ChargeBack Then
                txtCCNum.Enabled = False
                Me.txtCCNum.Enabled = False
                txtExpDate.ReadOnly = True
            End If

        End Set
    End Property

    ''' <summary>
    ''' Shows the first stored authorization, if any. CCNum is replaced in place with its decrypted
    ''' value, so each call needs a table freshly loaded by GetCCAuth.
    ''' </summary>
    Public Sub LoadPrevAuth()
        Dim drCCAuth As DataRow
        Dim drwAuths As DataRowCollection = Me.mdtCCAuth.Rows

        If drwAuths.Count > 0 Then
            ' drwAuths and mdtCCAuth.Rows are the same collection. Every row is decrypted before
            ' row 0 is read, so the CCNum filter in txtExpDate_Validated compares against plain
            ' numbers.
            For Each drCCAuth In mdtCCAuth.Rows
                drCCAuth("CCNum") = Globals.Crypto2011.DecryptData(drCCAuth("CCNum"))
            Next

            Dim dr As DataRow = drwAuths(0)

            ' Corrected code to write original value, plus cuts off mask
            txtCCNum.SelectionStart = 0
            ' Replacing the full selection sends the decrypted number through the mask as input.
            ' Only characters that the mask accepts end up in the box.
            txtCCNum.SelectionLength = txtCCNum.Text.Length
            txtCCNum.SelectedText = dr.Item("CCNum")
            ' The real number stays in the hidden masked box. Only the X-masked form is displayed.
            txtCCNum.Visible = False
            ' txtBCCNum occupies the same position as txtCCNum, so swapping their visibility puts
            ' the masked copy in the card number's place.
            txtBCCNum.Visible = True
            txtBCCNum.Text = Utility.GetCCMask(dr.Item("CCNum"), 4, "X", True, 4)
            ' Setting Text in code does not raise Validated. The totals in txtExpDate_Validated
            ' therefore run only when focus leaves the expiry box.
            txtExpDate.Text = dr.Item("ExpDate")
            ' Appending "" lets a null name show as an empty string.
            txtNameOnCard.Text = CStr(dr.Item("NameOnCard") & "")
            'Set controls
            txtTrackOne.Text = CStr(dr.Item("TrackOne") & "")
            ' Unlike the name and track fields, AuxData is converted without appending "", so the
            ' row's AuxData must not be null.
            txtAuxData.Text = CStr(dr.Item("AuxData"))

            dr = Nothing
            ' With a card on file, the status still invites a new swipe, so the clerk can either
            ' reuse the loaded card or replace it.
            lblStatus.Text = m_sMsg_0x9257d1bf_Please_Swipe_or_Enter_New_Card
            ' With a card on file, focus goes to the action button so the clerk can reuse it.
            ' Otherwise it goes to card entry.
            btnAuthorize.Focus()
        Else
            ' Fields from an earlier load are not cleared here. Only the prompt and focus reset.
            lblStatus.Text = m_sMsg_0xb030bbfd_Please_Swipe_or_Enter_Card
            txtCCNum.Focus()
        End If
        drwAuths = Nothing
    End Sub

#End Region
End Class
