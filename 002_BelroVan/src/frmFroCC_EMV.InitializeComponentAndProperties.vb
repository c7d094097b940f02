' Sets up and drives a card authorization dialog. The designer routine builds the controls, and
' MyOnNew loads the processor parameters and token masks. The properties keep the caller's
' identifiers and modes in private fields. Setting a scope ID (res sub-folio, group sub-folio,
' house account or cash transaction log) fetches stored authorizations into mdtCCAuth and calls
' LoadPrevAuth, which decrypts them and shows the first usable card. Those setters read
' CCPayTypeID, TicketID and the form mode, so callers must set those first. Option Compare Text
' makes the = string comparisons in this file case-insensitive.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.CreditCard

Partial Public Class frmFroCC_EMV
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroCC_EMV))
        Me.grpCCAuth = New System.Windows.Forms.GroupBox()
        Me.lblLane = New System.Windows.Forms.Label()
        Me.cboLane = New System.Windows.Forms.ComboBox()
        Me.txtCCNum = New System.Windows.Forms.MaskedTextBox()
        Me.btnAuthMode = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNameOnCard = New System.Windows.Forms.TextBox()
        Me.btnModify = New System.Windows.Forms.Button()
        Me.cmdCCInfo = New System.Windows.Forms.Button()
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
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.grpCCAuth.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpCCAuth
        '
        Me.grpCCAuth.Controls.Add(Me.lblLane)
        Me.grpCCAuth.Controls.Add(Me.cboLane)
        Me.grpCCAuth.Controls.Add(Me.txtCCNum)
        Me.grpCCAuth.Controls.Add(Me.btnAuthMode)
        Me.grpCCAuth.Controls.Add(Me.Label5)
        Me.grpCCAuth.Controls.Add(Me.txtNameOnCard)
        Me.grpCCAuth.Controls.Add(Me.btnModify)
        Me.grpCCAuth.Controls.Add(Me.cmdCCInfo)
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
        Me.grpCCAuth.Size = New System.Drawing.Size(363, 284)
        Me.grpCCAuth.TabIndex = 0
        Me.grpCCAuth.TabStop = False
        '
        'lblLane
        '
        Me.lblLane.Location = New System.Drawing.Point(9, 222)
        Me.lblLane.Name = "lblLane"
        Me.lblLane.Size = New System.Drawing.Size(177, 22)
        Me.lblLane.TabIndex = 21
        Me.lblLane.Text = "Lane:"
        Me.lblLane.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboLane
        '
        Me.cboLane.FormattingEnabled = True
        Me.cboLane.Location = New System.Drawing.Point(190, 224)
        Me.cboLane.Name = "cboLane"
        Me.cboLane.Size = New System.Drawing.Size(100, 21)
        Me.cboLane.TabIndex = 20
        '
        'txtCCNum
        '
        Me.txtCCNum.AllowPromptAsInput = False
        Me.txtCCNum.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCCNum.HidePromptOnLeave = True
        Me.txtCCNum.Location = New System.Drawing.Point(190, 68)
        Me.txtCCNum.Mask = "####-####-####-####"
        Me.txtCCNum.Name = "txtCCNum"
        Me.txtCCNum.Size = New System.Drawing.Size(164, 21)
        Me.txtCCNum.TabIndex = 3
        Me.txtCCNum.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'btnAuthMode
        '
        Me.btnAuthMode.Location = New System.Drawing.Point(53, 251)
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
        Me.txtNameOnCard.Location = New System.Drawing.Point(190, 92)
        Me.txtNameOnCard.Name = "txtNameOnCard"
        Me.txtNameOnCard.ReadOnly = True
        Me.txtNameOnCard.Size = New System.Drawing.Size(165, 21)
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
        Me.btnModify.Size = New System.Drawing.Size(59, 19)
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
        Me.cmdCCInfo.Size = New System.Drawing.Size(64, 24)
        Me.cmdCCInfo.TabIndex = 6
        Me.cmdCCInfo.TabStop = False
        Me.cmdCCInfo.Visible = False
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
        Me.btnClear.Location = New System.Drawing.Point(210, 251)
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
        Me.txtAuthAmount.Location = New System.Drawing.Point(190, 146)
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
        Me.lblAuthCode.Location = New System.Drawing.Point(11, 194)
        Me.lblAuthCode.Name = "lblAuthCode"
        Me.lblAuthCode.Size = New System.Drawing.Size(177, 23)
        Me.lblAuthCode.TabIndex = 13
        Me.lblAuthCode.Text = "Auth Code:"
        Me.lblAuthCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAuthCode
        '
        Me.txtAuthCode.Location = New System.Drawing.Point(190, 197)
        Me.txtAuthCode.MaxLength = 6
        Me.txtAuthCode.Name = "txtAuthCode"
        Me.txtAuthCode.ReadOnly = True
        Me.txtAuthCode.Size = New System.Drawing.Size(100, 21)
        Me.txtAuthCode.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(11, 171)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(177, 23)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Current Auth Amount:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(190, 171)
        Me.txtAmount.MaxLength = 8
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.ReadOnly = True
        Me.txtAmount.Size = New System.Drawing.Size(100, 21)
        Me.txtAmount.TabIndex = 11
        '
        'btnAuthorize
        '
        Me.btnAuthorize.Location = New System.Drawing.Point(122, 251)
        Me.btnAuthorize.Name = "btnAuthorize"
        Me.btnAuthorize.Size = New System.Drawing.Size(80, 23)
        Me.btnAuthorize.TabIndex = 17
        Me.btnAuthorize.Text = "&Authorize"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(116, 118)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 23)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Expires:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCCNum
        '
        Me.lblCCNum.Location = New System.Drawing.Point(8, 67)
        Me.lblCCNum.Name = "lblCCNum"
        Me.lblCCNum.Size = New System.Drawing.Size(180, 23)
        Me.lblCCNum.TabIndex = 2
        Me.lblCCNum.Text = "Token Number:"
        Me.lblCCNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtExpDate
        '
        Me.txtExpDate.Location = New System.Drawing.Point(190, 119)
        Me.txtExpDate.MaxLength = 4
        Me.txtExpDate.Name = "txtExpDate"
        Me.txtExpDate.Size = New System.Drawing.Size(50, 21)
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
        Me.txtTrackOne.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.txtTrackOne.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTrackOne.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTrackOne.Location = New System.Drawing.Point(210, 150)
        Me.txtTrackOne.Name = "txtTrackOne"
        Me.txtTrackOne.Size = New System.Drawing.Size(8, 11)
        Me.txtTrackOne.TabIndex = 22
        '
        'txtTrackTwo
        '
        Me.txtTrackTwo.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.txtTrackTwo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTrackTwo.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTrackTwo.Location = New System.Drawing.Point(248, 150)
        Me.txtTrackTwo.Name = "txtTrackTwo"
        Me.txtTrackTwo.Size = New System.Drawing.Size(8, 11)
        Me.txtTrackTwo.TabIndex = 23
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.Location = New System.Drawing.Point(206, 298)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 30)
        Me.cmdCancel.TabIndex = 20
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOK.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.Color.Transparent
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.Location = New System.Drawing.Point(102, 298)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 30)
        Me.cmdOK.TabIndex = 19
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'frmFroCC_EMV
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(396, 331)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpCCAuth)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroCC_EMV"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grpCCAuth.ResumeLayout(False)
        Me.grpCCAuth.PerformLayout()
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Runs after the designer setup. Only the first parameter row is read; with no rows, the
    ''' pre-auth method and days keep their defaults of 0. CInt throws if either column is DBNull.
    ''' </summary>
    Private Sub MyOnNew()
        Dim dt As DataTable
        Globals.Translate.TranslateForm(Me)

        dt = CreditCard.GetCCParms
        If dt.Rows.Count > 0 Then
            With dt.Rows(0)
                ' CInt rounds to the nearest integer and uses banker's rounding for halves. A
                ' stored 2.5 becomes 2 and 3.5 becomes 4.
                mintPreAuthMethod = CInt(.Item("authtype"))
                mintPreAuthDays = CInt(.Item("fa_days"))
            End With
        End If
        ' The table is disposed whether or not it had rows. Both values are already copied into
        ' integer fields, so nothing later reads dt.
        dt.Dispose()

        ' The active flag is read once here and kept in mblnOnLine. This is not a live lookup.
        mblnOnLine = CreditCard.IsCCActive
        ' For this processor type the token box switches to alphanumeric masks, with '>' forcing
        ' upper case. The Amex mask groups 4-6-5 characters (15 in all) and the other groups
        ' 4-4-4-4 (16). The non-Amex mask is the starting one.
        If CreditCard.CCProcessorType = 7 Then
            mstrCCMask_Amex = ">A###-######-#####"
            mstrCCMask_NAmx = ">A###-####-####-####"
            ' mdashChar is assigned only in this branch. For other processor types it keeps its
            ' declared value.
            mdashChar = 13
            ' The mask is applied before any scope setter runs, so a token that LoadPrevAuth
            ' inserts later is laid out with this alphanumeric mask.
            txtCCNum.Mask = mstrCCMask_NAmx
        End If
    End Sub

    Public Property Mode() As CCFormMode
        Get
            Mode = mintFormMode
        End Get
        Set(ByVal Value As CCFormMode)
            ' The group caption comes from the m_sMsg_ strings, so they must be filled before Mode
            ' is set. Otherwise the caption is empty.
            mintFormMode = Value
            ' mintOrigFormMode records only the first mode ever assigned. A negative value means
            ' unset, so it must start below zero, or no original mode is recorded.
            If mintOrigFormMode < 0 Then
                mintOrigFormMode = mintFormMode
            End If

            ' Hidden for every mode except frmSaveInfo. Only frmSaveInfo changes the authorize
            ' button text here; other modes keep whatever AuthMode last set.
            btnAuthMode.Visible = False
            ' A mode with no Case here leaves the group caption as it was.
            Select Case mintFormMode
                Case CCFormMode.frmAuthorize
                    grpCCAuth.Text = m_sMsg_Credit_Card_Authorize

                Case CCFormMode.frmCheckIn
                    grpCCAuth.Text = m_sMsg_Credit_Card_Check_In

                Case CCFormMode.frmDeposit
                    grpCCAuth.Text = m_sMsg_Credit_Card_Deposit

                ' Both charge modes share one caption and differ only in the stored mode value.
                Case CCFormMode.frmCharge, CCFormMode.frmSaleCharge
                    grpCCAuth.Text = m_sMsg_Credit_Card_Charge

                Case CCFormMode.frmSaveInfo
                    grpCCAuth.Text = m_sMsg_Credit_Card_Save_Info
                    btnAuthMode.Visible = True
                    btnAuthorize.Text = m_sMsg_Accept

                Case CCFormMode.frmRefund
                    grpCCAuth.Text = m_sMsg_Credit_Card_Refund
            End Select
        End Set
    End Property

    Public Property CCNum() As String
        Get
            CCNum = txtCCNum.Text
        End Get
        Set(ByVal Value As String)
            txtCCNum.Text = Value
        End Set
    End Property

    Public Property ExpDate() As String
        Get
            ExpDate = txtExpDate.Text
        End Get
        Set(ByVal Value As String)
            ' MaxLength limits typing only, so a value longer than four characters is stored as
            ' given. Nothing here checks the MMYY format.
            txtExpDate.Text = Value
        End Set
    End Property

    Public ReadOnly Property OrigAuthCode() As String
        Get
            OrigAuthCode = mstrOrigAuthCode
        End Get
    End Property

    Public Property NoShow() As Boolean
        Get
            NoShow = mblnNoShow
        End Get
        Set(ByVal Value As Boolean)
            mblnNoShow = Value
        End Set
    End Property

    Public Property CCAuthID() As Integer
        Get
            CCAuthID = mintCCAuthID
        End Get
        Set(ByVal Value As Integer)
            mintCCAuthID = Value
        End Set
    End Property

    Public Property CCTypeID() As CCType
        Get
            CCTypeID = mintCCTypeID
        End Get
        Set(ByVal Value As CCType)
            mintCCTypeID = Value
        End Set
    End Property

    Public Property CCPayTypeID() As CCType
        Get
            CCPayTypeID = mintCCPayTypeID
        End Get
        Set(ByVal Value As CCType)
            ' Changing the pay type after a scope ID is set does not refresh mdtCCAuth. The filter
            ' only affects the next scope assignment.
            mintCCPayTypeID = Value
        End Set
    End Property

    Public Property CCAuthStatus() As CCAuthStatus
        Get
            CCAuthStatus = mintCCAuthStatus
        End Get
        Set(ByVal Value As CCAuthStatus)
            mintCCAuthStatus = Value
        End Set
    End Property

    Public Property AuthMode() As CCAuthMode
        Get
            AuthMode = mintAuthMode
        End Get
        Set(ByVal Value As CCAuthMode)
            mintAuthMode = Value
            ' An AuthMode value not listed leaves the button text as it was. The '&' marks the
            ' access key letter.
            Select Case mintAuthMode
                Case CCAuthMode.Auth
                    SafeSetAuthBtn("&Authorize")
                Case CCAuthMode.Incr
                    SafeSetAuthBtn("&Increment")
                Case CCAuthMode.Reve
                    SafeSetAuthBtn("&Reverse")
                Case CCAuthMode.Charge
                    SafeSetAuthBtn("&Charge")
                Case CCAuthMode.Credit
                    SafeSetAuthBtn("&Credit")
                Case CCAuthMode.Accept
                    SafeSetAuthBtn("&Accept")
            End Select
        End Set
    End Property


    Public Property ResSubFolioID() As Integer
        Get
            ResSubFolioID = mintResSubFolioID
        End Get
        Set(ByVal Value As Integer)
            mintResSubFolioID = Value
            ' Set CCPayTypeID before this property, because the lookup below reads it. A zero pay
            ' type means no type filter.
            cmdCCInfo.Visible = (mintResSubFolioID <> 0)
            If mintCCPayTypeID <> 0 Then
                mdtCCAuth = CreditCard.GetCCAuth(mintResSubFolioID, CreditCard.CCAuthScopeType.ResSubFolio, mintCCPayTypeID, 0)
            Else
                mdtCCAuth = CreditCard.GetCCAuth(mintResSubFolioID, CreditCard.CCAuthScopeType.ResSubFolio, 0, 0)
            End If
            ' LoadPrevAuth also runs when the lookup returns no rows. In that case the token box
            ' is only emptied.
            LoadPrevAuth()
        End Set
    End Property

    Public Property GroupSubFolioID() As Integer
        Get
            GroupSubFolioID = mintGroupSubFolioID
        End Get
        Set(ByVal Value As Integer)
            ' Works like ResSubFolioID but with the group scope. CCPayTypeID must likewise be set
            ' before it.
            mintGroupSubFolioID = Value
            cmdCCInfo.Visible = (mintGroupSubFolioID <> 0)
            If mintCCPayTypeID <> 0 Then
                mdtCCAuth = CreditCard.GetCCAuth(mintGroupSubFolioID, CreditCard.CCAuthScopeType.GroupSubFolio, mintCCPayTypeID, 0)
            Else
                mdtCCAuth = CreditCard.GetCCAuth(mintGroupSubFolioID, CreditCard.CCAuthScopeType.GroupSubFolio, 0, 0)
            End If
            LoadPrevAuth()
        End Set
    End Property

    Public Property HouseAcctID() As Integer
        Get
            HouseAcctID = mintHouseAcctID
        End Get
        Set(ByVal Value As Integer)
            mintHouseAcctID = Value
            cmdCCInfo.Visible = (mintHouseAcctID <> 0)
            ' TicketID must already be set, since only this scope passes it to the lookup.
            If mintCCPayTypeID <> 0 Then
                mdtCCAuth = CreditCard.GetCCAuth(mintHouseAcctID, CreditCard.CCAuthScopeType.HouseAccount, mintCCPayTypeID, mintTicketID)
            Else
                mdtCCAuth = CreditCard.GetCCAuth(mintHouseAcctID, CreditCard.CCAuthScopeType.HouseAccount, 0, mintTicketID)
            End If
            LoadPrevAuth()
        End Set
    End Property

    Public Property TicketID() As Integer
        Get
            TicketID = mintTicketID
        End Get
        Set(ByVal Value As Integer)
            ' Only stored here. Changing it after HouseAcctID does not repeat the house account
            ' lookup.
            mintTicketID = Value
        End Set
    End Property

    Public Property PaymtMethodID() As Integer
        Get
            PaymtMethodID = mintPaymtMethodID
        End Get
        Set(ByVal Value As Integer)
            mintPaymtMethodID = Value
        End Set
    End Property

    Public Property CashTransLogID() As Integer
        Get
            CashTransLogID = mintCashTransLogID
        End Get
        Set(ByVal Value As Integer)
            mintCashTransLogID = Value
            ' For cash transactions the info button is always hidden, whatever the ID.
            cmdCCInfo.Visible = False
            ' Uses the same pay-type rule as the folio setters, and the ticket argument is always
            ' 0.
            If mintCCPayTypeID <> 0 Then
                mdtCCAuth = CreditCard.GetCCAuth(mintCashTransLogID, CreditCard.CCAuthScopeType.CashTransLog, mintCCPayTypeID, 0)
            Else
                mdtCCAuth = CreditCard.GetCCAuth(mintCashTransLogID, CreditCard.CCAuthScopeType.CashTransLog, 0, 0)
            End If
            LoadPrevAuth()
            ' Set Mode before CashTransLogID. This check reads the current form mode, and only
            ' frmSaleCharge keeps the token and expiry editable.
            If mintFormMode <> CCFormMode.frmSaleCharge Then
                txtCCNum.Enabled = False
                txtCCNum.Enabled = False
                txtExpDate.ReadOnly = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shows the first stored card whose decrypted number is not the excluded literal. Later rows
    ''' are ignored. With no usable row, the token box is left empty, while expiry, name and aux
    ''' data keep their earlier contents.
    ''' </summary>
    Public Sub LoadPrevAuth()
        ' drd is reused by both loops: first to decrypt every row, then to find the row to show.
        Dim drd As DataRow
        ' Clearing through the selection instead of assigning Text edits the masked box in place,
        ' so the mask literals stay.
        txtCCNum.SelectionStart = 0
        txtCCNum.SelectionLength = txtCCNum.Text.Length
        txtCCNum.SelectedText = ""

        ' Decrypts in place. Afterwards mdtCCAuth holds decrypted numbers, so a table should pass
        ' through here only once.
        For Each drd In mdtCCAuth.Rows
            ' CStr throws on DBNull, so every row, not only the one chosen, needs a non-null CCNum
            ' here.
            drd.Item("CCNum") = Globals.Crypto2011.DecryptData(CStr(drd.Item("CCNum")))
        Next

        ' The empty box is selected again so the SelectedText assignment below fills it from the
        ' start.
        txtCCNum.SelectionStart = 0
        txtCCNum.SelectionLength = txtCCNum.Text.Length

        For Each drd In mdtCCAuth.Rows
            If CStr(drd.Item("CCNum")) = "8020000000000000" Then
                Continue For
            Else
                ' Inserted through the mask. Because TextMaskFormat excludes literals, CCNum later
                ' returns the characters without the dashes; for example "1234-5678-9012-3456"
                ' reads back as "1234567890123456".
                txtCCNum.SelectedText = CStr(drd.Item("CCNum"))
                ' CStr throws on DBNull, so ExpDate and AuxData must be non-null in the chosen
                ' row. NameOnCard is appended to "" so a null name becomes an empty string.
                txtExpDate.Text = CStr(drd.Item("ExpDate"))
                txtNameOnCard.Text = drd.Item("NameOnCard") & ""
                txtAuxData.Text = CStr(drd.Item("AuxData"))
                Exit For
            End If
        Next
        ' The prompt is reset even when a stored card was just loaded, so earlier status text is
        ' always replaced.
        lblStatus.Text = m_sMsg_Please_Swipe_or_Enter_New_Card
        ' A filled expiry means a stored card was loaded, so focus goes to the authorize button.
        ' Otherwise it goes to the token box for entry.
        If txtExpDate.Text.Length > 0 Then
            btnAuthorize.Focus()
        Else
            txtCCNum.Focus()
        End If
    End Sub

End Class
