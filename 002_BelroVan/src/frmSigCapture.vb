' Drives a guest-facing signature and terms-acceptance dialog over one of two device paths: a
' local tablet driven through the SigPlusNET1 control and polled by tmrPage, or a lane pin pad
' reached through an ISigCapture implementation whose replies arrive asynchronously in CCResult.
' mintPage holds the current PageType; DisplayPage renders it, and the accept button, the timer
' and CCResult each advance it. mblnEMVSigCapture is fixed in the constructor and decides which
' path every method takes. The caller constructs the form, may set ChargeAmount, CCSigCaptureID
' and iLanguageID before it loads, and reads DialogResult and SigImage afterwards: Yes for
' accepted terms or charges, OK for a signature, and No or Cancel for a refusal. Option Compare
' Text makes every string = and Select Case comparison in this file case-insensitive.
Option Compare Text

Imports BelroVan.Business
Imports Topaz
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared
Imports ElectronicLocks.Common

Partial Public Class frmSigCapture
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pages of the guest flow. The value held in mintPage decides what DisplayPage draws and how a
    ''' tablet press or pad reply is read.
    ''' </summary>
    Private Enum PageType
        Accept = 1
        SigInput = 2
        ThankYou = 3
        TryAgain = 4
        TermsPages = 5
    End Enum

    ''' <summary>
    ''' Display strings shared by the form controls and the device screens. CCResult matches the
    ''' pad's answer against the YES and NO entries, so the pad's button labels and these texts must
    ''' agree (ignoring case) for an answer to be recognised.
    ''' </summary>
    Public m_sMsg_0xb9f66353_Tablet_is_not_connected As String = "Tablet is not connected!"
    Public m_sMsg_0x225e6643_Bypass As String = "&Bypass"
    Public m_sMsg_0x1fad9658_Waiting_for_Guest_Approval_of_C As String = "Waiting for Guest Approval of Charges"
    Public m_sMsg_0xb926da6d_Is_this_correct As String = "Is this correct?"
    Public m_sMsg_0x2e03af49_0_will_be_charged_to_your_car As String = "{0} will be charged to your card."
    Public m_sMsg_0x18ed28cc_Waiting_for_Guest_Acceptance_of As String = "Waiting for Guest Acceptance of Terms ..."
    Public m_sMsg_0x6818e66a_Do_you_agree_with_the As String = "Do you agree with the"
    Public m_sMsg_0x949fbf80_Terms_and_Conditions As String = "Terms and Conditions"
    Public m_sMsg_0x66e854c6_stated_on_the As String = "stated on the"
    Public m_sMsg_0x8203c783_Registration_Form As String = "Registration Form?"
    Public m_sMsg_0x000004af_NO As String = "NO"
    Public m_sMsg_0x00005d03_YES As String = "YES"
    Public m_sMsg_0x22755274_Accept As String = "&Accept"
    Public m_sMsg_0x00478142_CLEAR As String = "CLEAR"
    Public m_sMsg_0x000004bb_OK As String = "OK"
    Public m_sMsg_0xe7895fd7_Thank_You As String = "Thank You"
    Public m_sMsg_0x00006082_for As String = "for"
    Public m_sMsg_0x7426ff87_staying As String = "staying"
    Public m_sMsg_0x1e2a7216_with_us As String = "with us!"
    Public m_sMsg_0x424b105a_Please_try_signing_again As String = "Please try signing again!"
    Public m_sMsg_0x0004a0d4_NEXT As String = "NEXT"
    Public m_sMsg_0x0004657b_BACK As String = "BACK"

    ''' <summary>
    ''' 9-point font for small labels on the tablet LCD. It is created only on the traditional
    ''' tablet path.
    ''' </summary>
    Private fntSig As System.Drawing.Font
    Private strFontName As String = "Lucida Console"
    ''' <summary>
    ''' Starts at TryAgain, but frmSigCapture_Load always overwrites it before the first
    ''' DisplayPage.
    ''' </summary>
    Private mintPage As PageType = PageType.TryAgain
    ''' <summary>
    ''' All-white 240x128 image sent to the LCD to wipe it before each tablet page is drawn. It is
    ''' created only on the tablet path.
    ''' </summary>
    Private bmpLCDBlank As Bitmap
    Private mdecChargeAmt As Decimal = 0
    Private mintCCSigCaptureID As Integer = 0
    ''' <summary>
    ''' Signature captured in this session. It stays Nothing if no attempt ever reaches more than 30
    ''' points.
    ''' </summary>
    Private mimgSignature As Image
    ''' <summary>
    ''' Set when the guest presses the tablet's OK hotspot or a signature reply arrives from the
    ''' pad. btnSigAccept_Click uses it to tell a failed guest attempt from an operator press made
    ''' with no signature.
    ''' </summary>
    Private mblnGuestSigned As Boolean = False

    Public iLanguageID As Integer
    Dim sStr As String
    ''' <summary>
    ''' Terms text split into display lines. iMaxPages counts 10-line pages and iCurPage is the
    ''' 1-based page currently shown.
    ''' </summary>
    Dim sTextArray() As String
    Dim iMaxPages As Integer
    Dim iCurPage As Integer
    Public sLane As String
    ''' <summary>
    ''' True when the lane's pin pad captures signatures. It is decided once in the constructor and
    ''' never changed afterwards.
    ''' </summary>
    Private mblnEMVSigCapture As Boolean = False
    Private oSigCapture As ISigCapture
    Private oCCLane As CCLaneInfo
    Private oPinPad As CCPinPad
    ''' <summary>
    ''' Plot points in the last pad signature. btnSigAccept_Click needs more than 30 of them to
    ''' accept the signature.
    ''' </summary>
    Private numberSigPoints As Integer = 0

    ''' <summary>
    ''' Picks the ISigCapture implementation from the configured processor. It then either opens and
    ''' configures the local tablet or, for a lane whose pad captures signatures, loads lane and pin
    ''' pad data. For any other processor type oSigCapture stays Nothing.
    ''' </summary>
    Public Sub New(Optional lane As String = "")
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Globals.Translate.TranslateForm(Me)

        Select Case CreditCard.CCProcessorType()
            Case CreditCard.CCProcessor.TransactionLink
                oSigCapture = New SigCapture_TransactionLink
            Case CreditCard.CCProcessor.Elavon
                oSigCapture = New SigCapture_Elavon
        End Select

        ' An unset sLane is Nothing, which VB compares equal to "". Omitting the lane argument
        ' therefore takes the tablet path.
        If lane <> "" Then sLane = lane

        If sLane <> "" Then mblnEMVSigCapture = oSigCapture.LaneHasSigCapture(sLane)

        If sLane = "" OrElse Not mblnEMVSigCapture Then
            'Sig Capture traditional path
            Dim strLogFile As String = "SigPlusNet.log"
            Dim intTabletState As Integer = -1
            Dim blnLCDRefresh As Boolean = False

            bmpLCDBlank = New Bitmap(240, 128)
            Using graphDraw As Graphics = Graphics.FromImage(bmpLCDBlank)
                graphDraw.FillRectangle(Brushes.White, 0, 0, bmpLCDBlank.Width, bmpLCDBlank.Height)
            End Using

            ' Any exception from these tablet calls is logged and leaves intTabletState at -1 and
            ' blnLCDRefresh False. The check below then treats the tablet as missing and throws.
            Try
                SigPlusNET1.SetTabletComTest(1)
                SigPlusNET1.SetTabletState(1) '0=Screen Save, 1=Active
                intTabletState = SigPlusNET1.GetTabletState()
                blnLCDRefresh = SigPlusNET1.LCDRefresh(0, 0, 0, 1, 1)
            Catch ex As Exception
                Globals.UtilityLogger.TextLog("Sig Error: " & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, strLogFile)
            End Try

            ' A tablet state of 0 or a failed LCD refresh aborts construction with an exception,
            ' so the caller never receives a form.
            If intTabletState = 0 OrElse Not blnLCDRefresh Then
                Globals.UtilityLogger.TextLog("Sig Error: TableState = " & intTabletState.ToString & " LCDRefresh = " & blnLCDRefresh.ToString, strLogFile)
                Me.DialogResult = DialogResult.Cancel
                Throw New Exception(m_sMsg_0xb9f66353_Tablet_is_not_connected)
            End If

            fntSig = New System.Drawing.Font(strFontName, 9)

            ' Image capture is sized to the same 240x128 area as the LCD and the blank bitmap.
            SigPlusNET1.SetImageXSize(240)
            SigPlusNET1.SetImageYSize(128)
            SigPlusNET1.SetJustifyMode(5)
            SigPlusNET1.SetImagePenWidth(2)
            SigPlusNET1.SetJustifyX(5)
            SigPlusNET1.SetJustifyY(5)
            SigPlusNET1.SetSigCompressionMode(1)
            SigPlusNET1.SetImageFileFormat(4)
            SigPlusNET1.SetLCDCaptureMode(2)
        Else
            Me.Visible = False
            ' The lane and pin pad data fetched here supply TL_Lane, ClientMAC and the pad object
            ' used by every later pad call in DisplayPage and CCResult.
            oCCLane = oSigCapture.GetCCLaneInfo(sLane)
            oPinPad = oSigCapture.GetPinPadInfo(oCCLane.PinPadID)
        End If
    End Sub

    Public ReadOnly Property SigImage As System.Drawing.Image
        Get
            Return mimgSignature
        End Get
    End Property

    Public Property ChargeAmount As Decimal
        Get
            Return mdecChargeAmt
        End Get
        Set(ByVal value As Decimal)
            mdecChargeAmt = value
        End Set
    End Property

    Public Property CCSigCaptureID As Integer
        Get
            Return mintCCSigCaptureID
        End Get
        Set(ByVal value As Integer)
            mintCCSigCaptureID = value
            ' Only positive IDs trigger a load. pbSigDisplay then holds the stored signature, and
            ' DisplayPage in pad mode brings it forward on the SigInput page.
            If mintCCSigCaptureID > 0 Then
                pbSigDisplay.Image = LoadSignature(mintCCSigCaptureID)
            End If
        End Set
    End Property

    Private Sub frmSigCapture_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sStr = ""
        mintPage = PageType.Accept

        ' Errors while loading terms text are swallowed, and whatever page has been chosen by then
        ' is still displayed.
        Try
            ' Terms text is looked up only when a language is set. Language 0 means there are no
            ' terms pages.
            If iLanguageID <> 0 Then
                Dim dt As DataTable = Reports.FormText("WHERE Form = 'Signature Capture' AND LanguageID=" & iLanguageID)
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    If Not IsDBNull(dt.Rows(0).Item("Text")) Then
                        ' Text made only of line breaks and trailing spaces counts as absent and
                        ' leaves mintPage at Accept.
                        If RTrim(Replace(dt.Rows(0).Item("Text"), vbCrLf, "")).Length > 0 Then
                            sStr = CType(dt.Rows(0).Item("Text"), String).TrimEnd()

                            If mblnEMVSigCapture Then
                                ' For the pad, the text is folded into one line: runs of three
                                ' breaks become "|||", runs of two become "||", and single breaks
                                ' vanish. For example, A, two breaks, B, one break, C becomes
                                ' "A||BC". The longer runs must be replaced first, and since no
                                ' break remains, Split below yields a single element.
                                sStr = sStr.Replace(vbCrLf & vbCrLf & vbCrLf, "|||")
                                sStr = sStr.Replace(vbCrLf & vbCrLf, "||")
                                sStr = sStr.Replace(vbCrLf, "")
                            End If

                            sTextArray = Split(sStr, vbCrLf, , CompareMethod.Text)
                            ' Rounds the line count up to whole 10-line pages. For 23 lines,
                            ' UBound is 22 and 23 Mod 10 = 3, so the result is 23 \ 10 + 1 = 3
                            ' pages; 20 lines give exactly 2.
                            iMaxPages = IIf((UBound(sTextArray) + 1) Mod 10 = 0, (UBound(sTextArray) + 1) \ 10, ((UBound(sTextArray) + 1) \ 10) + 1)
                            mintPage = PageType.TermsPages
                            iCurPage = 1
                        End If
                    End If
                End If
            ElseIf mblnEMVSigCapture Then
                ' On the pad path with no language, the flow goes straight to signing and skips
                ' the Accept page. A language with no usable text still starts at Accept.
                mintPage = PageType.SigInput
            End If
        Catch ex As Exception
        End Try

        DisplayPage(mintPage)

        ' Pad replies come through the DeviceServer ShowData event, and frmSigCapture_Closed
        ' removes this handler. The tablet path is polled by tmrPage instead.
        If mblnEMVSigCapture Then
            AddHandler Globals.DeviceServer.ShowData, AddressOf CCResult
        Else
            tmrPage.Enabled = True
        End If

        Me.Refresh()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs on a form button press, from the tablet's OK hotspot in tmrPage_Tick, and from CCResult
    ''' after a signature reply arrives.
    ''' </summary>
    Private Sub btnSigAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSigAccept.Click

        If mblnEMVSigCapture Then
            Select Case mintPage
                ' On the Accept and terms pages this button reads "Bypass" and closes with Yes, as
                ' if the guest had agreed.
                Case PageType.Accept, PageType.TermsPages
                    mintPage = PageType.ThankYou
                    DisplayPage(mintPage)
                    DialogResult = DialogResult.Yes
                    Me.Close()
                Case PageType.SigInput
                    pbSigDisplay.Visible = False
                    pbSigDisplay.SendToBack()
                    ' A pad signature needs an image and more than 30 points. A weaker guest
                    ' attempt shows TryAgain for 2 seconds, then redisplays SigInput, which asks
                    ' the pad for a new signature. If the guest has not signed yet, the press does
                    ' nothing.
                    If mimgSignature IsNot Nothing AndAlso numberSigPoints > 30 Then
                        mintPage = PageType.ThankYou
                        DisplayPage(mintPage)
                        DialogResult = DialogResult.OK
                        Me.Close()
                    Else
                        If mblnGuestSigned Then
                            DisplayPage(PageType.TryAgain)
                            DisplayPage(mintPage)
                        End If
                    End If
            End Select
        Else
            Select Case mintPage
                Case PageType.Accept, PageType.TermsPages
                    mintPage = PageType.ThankYou
                    DisplayPage(mintPage)
                    DialogResult = DialogResult.Yes
                    Me.Close()
                Case PageType.SigInput
                    pbSigDisplay.Visible = False
                    pbSigDisplay.SendToBack()
                    SigPlusNET1.Visible = True
                    SigPlusNET1.BringToFront()
                    ' With more than 30 tablet points the image is taken. With fewer, a guest OK
                    ' press shows TryAgain and redraws SigInput. An operator press with no guest
                    ' OK falls through and closes with OK, leaving SigImage as it was.
                    If SigPlusNET1.NumberOfTabletPoints > 30 Then
                        mimgSignature = SigPlusNET1.GetSigImage
                    Else
                        If mblnGuestSigned Then
                            DisplayPage(PageType.TryAgain)
                            DisplayPage(mintPage)
                            Exit Sub
                        End If
                    End If

                    mintPage = PageType.ThankYou
                    DisplayPage(mintPage)
                    DialogResult = DialogResult.OK
                    Me.Close()
            End Select
        End If
    End Sub

    Private Sub btnSigClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSigClear.Click
        ' The timer is paused so a tick cannot redraw the LCD while it is being wiped. It is
        ' restarted only on the tablet path, because the pad path never uses the timer.
        tmrPage.Enabled = False

        DisplayClear()

        If Not mblnEMVSigCapture Then
            tmrPage.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Undoes what Load set up: it detaches the pad event handler, or puts the tablet back into its
    ''' screen-save state.
    ''' </summary>
    Private Sub frmSigCapture_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.FormClosed
        tmrPage.Enabled = False
        If mblnEMVSigCapture Then
            RemoveHandler Globals.DeviceServer.ShowData, AddressOf CCResult
        Else
            SigPlusNET1.SetTabletState(0) '1 = active pad, 0 = screen save
        End If
    End Sub

    ''' <summary>
    ''' Reads the stored signature bytes for the ID and returns a Bitmap copy, or Nothing when there
    ''' is no row or the column is null. An image from Image.FromStream needs its stream kept open,
    ''' so copying it into a new Bitmap lets both the decoded image and the stream be released here.
    ''' The ID is concatenated into the SQL text and is not changed despite ByRef.
    ''' </summary>
    Public Shared Function LoadSignature(ByRef intCCSigCaptureID As Integer) As Image
        Dim dt As DataTable
        Dim byteSignatureImage() As Byte
        Dim strQuery As String = ""
        Dim msMemoryStream As IO.MemoryStream = Nothing

        LoadSignature = Nothing

        strQuery = "Select SignatureImage From CCSigCapture Where CCSigCaptureID = " & intCCSigCaptureID

        dt = Globals.SQLServer.ExecSQLReturnDT(strQuery, "CCSigCapture")

        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            If Not IsDBNull(dt.Rows(0).Item("SignatureImage")) Then
                byteSignatureImage = CType(dt.Rows(0).Item("SignatureImage"), Byte())
                msMemoryStream = New IO.MemoryStream(byteSignatureImage)
                Using imgStream As Image = System.Drawing.Image.FromStream(msMemoryStream)
                    LoadSignature = New Bitmap(imgStream)
                End Using
            End If
        End If

        If msMemoryStream IsNot Nothing Then
            msMemoryStream.Close()
        End If
        msMemoryStream = Nothing
    End Function

    ''' <summary>
    ''' Polls the tablet's two hotspots and acts according to mintPage. Hotspot 0 lies under the
    ''' right-hand label (NO, CLEAR or NEXT) and hotspot 1 under the left-hand one (YES, OK or
    ''' BACK), matching the coordinates set in DisplayPage. The timer is stopped while a press is
    ''' handled and re-enabled at the end of every tick.
    ''' </summary>
    Private Sub tmrPage_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPage.Tick
        'Accept screen
        If SigPlusNET1.KeyPadQueryHotSpot(0) > 0 Then
            tmrPage.Enabled = False
            SigPlusNET1.ClearSigWindow(1)
            Select Case mintPage
                ' NO on the Accept page shows ThankYou and ends the flow with DialogResult No.
                Case PageType.Accept
                    SigPlusNET1.LCDRefresh(1, 140, 102, 24, 16)
                    SigPlusNET1.LCDRefresh(1, 140, 102, 24, 16)

                    mintPage = PageType.ThankYou
                    DisplayPage(mintPage)
                    DialogResult = DialogResult.No
                    Me.Close()
                Case PageType.SigInput
                    SigPlusNET1.LCDRefresh(1, 164, 4, 48, 16)
                    SigPlusNET1.LCDRefresh(1, 164, 4, 48, 16)
                    DisplayClear()
                Case PageType.TermsPages
                    SigPlusNET1.LCDRefresh(1, 140, 106, 40, 16)
                    SigPlusNET1.LCDRefresh(1, 140, 106, 40, 16)

                    ' NEXT on the last terms page moves on to the Accept question. Otherwise the
                    ' counter advances, for example from page 2 to page 3 of 3.
                    If iCurPage = iMaxPages Then 'We read the last page
                        mintPage = PageType.Accept
                    Else
                        mintPage = PageType.TermsPages
                        iCurPage += 1
                    End If
                    DisplayPage(mintPage)
            End Select
        End If

        'Clear second button
        If SigPlusNET1.KeyPadQueryHotSpot(1) > 0 Then
            ' This block runs after the first hotspot block, so it sees any page change that block
            ' has just made.
            tmrPage.Enabled = False
            SigPlusNET1.ClearSigWindow(1)
            Select Case mintPage
                Case PageType.Accept
                    SigPlusNet1.ClearSigWindow(0)
                    SigPlusNET1.LCDRefresh(1, 74, 102, 32, 16)
                    SigPlusNET1.LCDRefresh(1, 74, 102, 32, 16)

                    ' YES on the Accept page moves to signing.
                    mintPage = PageType.SigInput
                    DisplayPage(mintPage)
                Case PageType.SigInput
                    SigPlusNET1.LCDRefresh(1, 44, 4, 24, 16)
                    SigPlusNET1.LCDRefresh(1, 44, 4, 24, 16)
                    ' OK on the signing page records a guest attempt. btnSigAccept_Click then
                    ' shows TryAgain instead of closing if too few points were drawn.
                    mblnGuestSigned = True
                    btnSigAccept_Click(sender, e)
                Case PageType.TermsPages
                    SigPlusNET1.LCDRefresh(1, 74, 106, 40, 16)
                    SigPlusNET1.LCDRefresh(1, 74, 106, 40, 16)
                    ' BACK stops at page 1 and redraws the current page.
                    If iCurPage > 1 Then
                        iCurPage -= 1
                    End If
                    mintPage = PageType.TermsPages
                    DisplayPage(mintPage)
            End Select
        End If

        tmrPage.Enabled = True
    End Sub

    ''' <summary>
    ''' Parses a pad reply made of a two-letter type, a colon and a six-character code, and acts
    ''' only on type AA with code MLOK00. The guest's answer is everything from character 13 of the
    ''' part before the first backtick. For example, "AA:MLOK00" followed by three more characters
    ''' and then "YES" gives sAnsw "YES".
    ''' </summary>
    Private Sub CCResult(ByVal strResult As String, Optional ByVal blnVoiceAuth As Boolean = False)
        Dim sStr As String = ""
        Dim sArray() As String
        Dim sCode As String = ""
        Dim sAnsw As String = ""

        ' A reply without a colon at position 3 is ignored entirely, including the cursor reset at
        ' the end.
        If Mid$(strResult, 3, 1) = ":" Then
            Dim sResultType As String = Strings.Left(strResult, 2)

            If Len(strResult) > 3 Then
                sCode = Mid$(strResult, 4, 6)
            Else
                sCode = ""
            End If

            ' When there is no backtick, sArray(0) is the whole reply.
            sArray = Split(strResult, "`", , CompareMethod.Text)

            Select Case sResultType
                Case "AA" 'Got an OK response MLOK00
                    If Trim(sCode) = "MLOK00" Then
                        If sArray(0).Length > 12 Then
                            sAnsw = Mid$(sArray(0), 13)
                        End If

                        ' The answer is read according to the page last displayed. Page changes
                        ' arriving from another thread are marshalled to the UI thread through
                        ' SafeDisplayPage.
                        Select Case mintPage
                            Case PageType.Accept
                                Select Case sAnsw
                                    Case m_sMsg_0x00005d03_YES
                                        mintPage = PageType.SigInput
                                        If Me.InvokeRequired Then
                                            Dim d As New SafeDisplayPage(AddressOf DisplayPage)
                                            Me.Invoke(d, New Object() {mintPage})
                                        Else
                                            DisplayPage(mintPage)
                                        End If
                                    ' "CANCEL" is matched alongside the translated NO. Option
                                    ' Compare Text makes these checks ignore case.
                                    Case m_sMsg_0x000004af_NO, "CANCEL"
                                        mintPage = PageType.ThankYou
                                        If Me.InvokeRequired Then
                                            Dim d As New SafeDisplayPage(AddressOf DisplayPage)
                                            Me.Invoke(d, New Object() {mintPage})
                                        Else
                                            DisplayPage(mintPage)
                                        End If

                                        CloseWithResult(DialogResult.No)
                                End Select
                            Case PageType.SigInput
                                ' Answers longer than 6 characters are treated as signature data
                                ' and converted in the Elavon or PCCharge format, depending on the
                                ' processor. The accept-button logic then applies the
                                ' more-than-30-points rule.
                                If sAnsw.Length > 6 Then
                                    If (CreditCard.CCProcessorType() = CreditCard.CCProcessor.Elavon) Then
                                        mimgSignature = oSigCapture.Convert3BAToImage(sAnsw, oPinPad, SigImageFormat.Elavon)
                                        numberSigPoints = oSigCapture.CountPlotPoints(sAnsw, SigImageFormat.Elavon)
                                    Else
                                        mimgSignature = oSigCapture.Convert3BAToImage(sAnsw, oPinPad, SigImageFormat.PCCharge)
                                        numberSigPoints = oSigCapture.CountPlotPoints(sAnsw, SigImageFormat.PCCharge)
                                    End If

                                    mblnGuestSigned = True
                                    If Me.InvokeRequired Then
                                        Dim d As New SafebtnSigAccept_Click(AddressOf Me.btnSigAccept_Click)
                                        Me.Invoke(d, New Object() {Nothing, Nothing})
                                    Else
                                        btnSigAccept_Click(Nothing, Nothing)
                                    End If
                                ElseIf sAnsw.ToLower = "cancel" Then
                                    ' A cancel from the pad closes with Cancel. Any other short
                                    ' answer is ignored here.
                                    mintPage = PageType.ThankYou
                                    If Me.InvokeRequired Then
                                        Dim d As New SafeDisplayPage(AddressOf DisplayPage)
                                        Me.Invoke(d, New Object() {mintPage})
                                    Else
                                        DisplayPage(mintPage)
                                    End If

                                    CloseWithResult(DialogResult.Cancel)
                                End If
                            Case PageType.ThankYou
                                ' ThankYou and TryAgain replies only redraw the pad message; they
                                ' do not change mintPage.
                                pbSigDisplay.Visible = False
                                pbSigDisplay.SendToBack()
                                txtGuestCharge.Visible = False
                                sStr = m_sMsg_0xe7895fd7_Thank_You & "|"
                                sStr &= m_sMsg_0x00006082_for & "|"
                                sStr &= m_sMsg_0x7426ff87_staying & "|"
                                sStr &= m_sMsg_0x1e2a7216_with_us
                                oSigCapture.DisplayLines(sStr, "", "", oCCLane.TL_Lane, oCCLane.ClientMAC)
                            Case PageType.TryAgain
                                pbSigDisplay.Visible = False
                                pbSigDisplay.SendToBack()
                                txtGuestCharge.Visible = False
                                sStr = m_sMsg_0x424b105a_Please_try_signing_again
                                oSigCapture.DisplayLines(sStr, "", "", oCCLane.TL_Lane, oCCLane.ClientMAC)
                                Globals.DeviceServer.MySleep(2000)
                            Case PageType.TermsPages
                                ' Terms replies accept either the translated YES/NO or the literal
                                ' ACCEPT/DECLINE that DisplayPage shows for language 1. CANCEL
                                ' closes with Cancel rather than No.
                                Try
                                    Select Case sAnsw
                                        Case m_sMsg_0x00005d03_YES, "ACCEPT"
                                            mintPage = PageType.SigInput
                                            If Me.InvokeRequired Then
                                                Dim d As New SafeDisplayPage(AddressOf DisplayPage)
                                                Me.Invoke(d, New Object() {mintPage})
                                            Else
                                                DisplayPage(mintPage)
                                            End If
                                        Case m_sMsg_0x000004af_NO, "DECLINE"
                                            mintPage = PageType.ThankYou
                                            If Me.InvokeRequired Then
                                                Dim d As New SafeDisplayPage(AddressOf DisplayPage)
                                                Me.Invoke(d, New Object() {mintPage})
                                            Else
                                                DisplayPage(mintPage)
                                            End If

                                            CloseWithResult(DialogResult.No)
                                        Case "CANCEL"
                                            mintPage = PageType.ThankYou
                                            If Me.InvokeRequired Then
                                                Dim d As New SafeDisplayPage(AddressOf DisplayPage)
                                                Me.Invoke(d, New Object() {mintPage})
                                            Else
                                                DisplayPage(mintPage)
                                            End If

                                            CloseWithResult(DialogResult.Cancel)
                                    End Select
                                Catch ex As Exception
                                End Try
                        End Select
                    End If
                Case "HE"
                    'Do nothing here
                Case "OE"
                    'Do nothing here
            End Select

            ' Runs for every reply that passed the colon check, whatever its type or code.
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Wipes the tablet LCD and any ink on it. In pad mode it does nothing.
    ''' </summary>
    Private Sub DisplayClear()
        If Not mblnEMVSigCapture Then
            'Use to clear lcd to white
            SigPlusNET1.LCDSendGraphic(0, 2, 0, 0, bmpLCDBlank)
            'Use to clear the sig tablet screen
            SigPlusNET1.ClearTablet()
            SigPlusNET1.LCDRefresh(2, 0, 0, 240, 128)
        End If
    End Sub

    ''' <summary>
    ''' Draws intPage on the active device and sets the form controls to match. Pad pages are sent
    ''' as pipe-separated text to DisplayLines or DisplayScroll. Tablet pages are painted on the LCD
    ''' after blanking it with bmpLCDBlank, and each one reinstalls the hotspots that tmrPage_Tick
    ''' polls.
    ''' </summary>
    Private Sub DisplayPage(Optional ByVal intPage As PageType = PageType.SigInput)
        Dim sStr As String
        Dim iLength As Integer

        If mblnEMVSigCapture Then
            ' Repaints the form and pumps messages before talking to the pad, so the form shows
            ' the change first.
            Me.Refresh()
            Application.DoEvents()
            Select Case intPage
                Case PageType.Accept
                    pbSigDisplay.Visible = False
                    pbSigDisplay.SendToBack()

                    txtGuestCharge.Visible = True
                    txtGuestCharge.BringToFront()
                    btnSigAccept.Text = m_sMsg_0x225e6643_Bypass

                    ' A Decimal used as a condition is True for any nonzero amount, negatives
                    ' included; zero shows the terms question instead. For example, 1234.5 is
                    ' formatted as the currency symbol followed by "1,234.50", and the "||" leaves
                    ' an empty segment before "Is this correct?".
                    If mdecChargeAmt Then
                        txtGuestCharge.Text = m_sMsg_0x1fad9658_Waiting_for_Guest_Approval_of_C
                        sStr = String.Format(m_sMsg_0x2e03af49_0_will_be_charged_to_your_car, Globals.VM_Format.CurrSymb(False) + Format(mdecChargeAmt, "#,##0.00")) & "||"
                        sStr += m_sMsg_0xb926da6d_Is_this_correct
                    Else
                        txtGuestCharge.Text = m_sMsg_0x18ed28cc_Waiting_for_Guest_Acceptance_of
                        sStr = m_sMsg_0x6818e66a_Do_you_agree_with_the & "|"
                        sStr += m_sMsg_0x949fbf80_Terms_and_Conditions & "|"
                        sStr += m_sMsg_0x66e854c6_stated_on_the & "|"
                        sStr += m_sMsg_0x8203c783_Registration_Form
                    End If

                    oSigCapture.DisplayLines(sStr, m_sMsg_0x00005d03_YES, m_sMsg_0x000004af_NO, oCCLane.TL_Lane, oCCLane.ClientMAC)
                Case PageType.SigInput
                    ' The stored signature from CCSigCaptureID, if any, stays visible while the
                    ' pad collects a new one.
                    If pbSigDisplay.Image IsNot Nothing Then
                        pbSigDisplay.Visible = True
                        pbSigDisplay.BringToFront()
                    Else
                        pbSigDisplay.Visible = False
                        pbSigDisplay.SendToBack()
                    End If

                    txtGuestCharge.Visible = False
                    txtGuestCharge.SendToBack()
                    btnSigAccept.Text = m_sMsg_0x22755274_Accept
                    ' Resetting these makes btnSigAccept_Click wait for the reply that GetSigImage
                    ' requests, which arrives later in CCResult.
                    mblnGuestSigned = False
                    numberSigPoints = 0
                    oSigCapture.GetSigImage(oCCLane.TL_Lane, oCCLane.ClientMAC)
                Case PageType.ThankYou
                    pbSigDisplay.Visible = False
                    pbSigDisplay.SendToBack()

                    txtGuestCharge.Visible = False
                    sStr = m_sMsg_0xe7895fd7_Thank_You & "|"
                    sStr += m_sMsg_0x00006082_for & "|"
                    sStr += m_sMsg_0x7426ff87_staying & "|"
                    sStr += m_sMsg_0x1e2a7216_with_us
                    oSigCapture.DisplayLines(sStr, "", "", oCCLane.TL_Lane, oCCLane.ClientMAC)
                Case PageType.TryAgain
                    pbSigDisplay.Visible = False
                    pbSigDisplay.SendToBack()

                    txtGuestCharge.Visible = False

                    sStr = m_sMsg_0x424b105a_Please_try_signing_again
                    oSigCapture.DisplayLines(sStr, "", "", oCCLane.TL_Lane, oCCLane.ClientMAC)
                    ' Blocks for 2 seconds so the message stays up before the caller redraws the
                    ' previous page.
                    Globals.DeviceServer.MySleep(2000)
                Case PageType.TermsPages
                    Try
                        pbSigDisplay.Visible = False
                        pbSigDisplay.SendToBack()

                        txtGuestCharge.Visible = True
                        txtGuestCharge.BringToFront()
                        btnSigAccept.Text = m_sMsg_0x225e6643_Bypass

                        txtGuestCharge.Text = m_sMsg_0x18ed28cc_Waiting_for_Guest_Acceptance_of

                        ' In pad mode sTextArray holds the single folded line, so this join
                        ' returns the text exactly as prepared in Load.
                        sStr = String.Join("|", sTextArray)
                        ' Language 1 gets the literal ACCEPT and DECLINE labels, while other
                        ' languages get the translated YES and NO. CCResult accepts both pairs.
                        If iLanguageID = 1 Then
                            oSigCapture.DisplayScroll(sStr, "ACCEPT", "DECLINE", oCCLane.TL_Lane, oCCLane.ClientMAC)
                        Else
                            oSigCapture.DisplayScroll(sStr, m_sMsg_0x00005d03_YES, m_sMsg_0x000004af_NO, oCCLane.TL_Lane, oCCLane.ClientMAC)
                        End If
                    Catch ex As Exception
                    End Try
            End Select

        Else
            Select Case intPage
                Case PageType.Accept
                    'Set Color Classic LCD Display
                    SigPlusNET1.Visible = False
                    SigPlusNET1.SendToBack()
                    pbSigDisplay.Visible = False
                    pbSigDisplay.SendToBack()

                    txtGuestCharge.Visible = True
                    txtGuestCharge.BringToFront()
                    btnSigAccept.Text = m_sMsg_0x225e6643_Bypass

                    ' Blanks the LCD, then shrinks the LCD and signature windows to 1x1 at the
                    ' origin. SigInput, by contrast, opens a 240x80 window.
                    SigPlusNET1.LCDSendGraphic(1, 2, 0, 0, bmpLCDBlank)

                    SigPlusNET1.LCDSetWindow(0, 0, 1, 1)
                    SigPlusNET1.SetSigWindow(1, 0, 0, 1, 1)
                    SigPlusNET1.LCDRefresh(0, 0, 0, 240, 128)
                    SigPlusNET1.ClearTablet()
                    If mdecChargeAmt Then
                        txtGuestCharge.Text = m_sMsg_0x1fad9658_Waiting_for_Guest_Approval_of_C
                        SigPlusNET1.LCDWriteString(1, 2, 2, 10, fntSig, String.Format(m_sMsg_0x2e03af49_0_will_be_charged_to_your_car, Globals.VM_Format.CurrSymb(False) + Format(mdecChargeAmt, "#,##0.00")))
                        SigPlusNET1.LCDWriteString(1, 2, 76, 44, fntSig, m_sMsg_0xb926da6d_Is_this_correct)
                    Else
                        txtGuestCharge.Text = m_sMsg_0x18ed28cc_Waiting_for_Guest_Acceptance_of
                        Dim fntSigLarge As System.Drawing.Font
                        fntSigLarge = New System.Drawing.Font(strFontName, 12)

                        sStr = m_sMsg_0x6818e66a_Do_you_agree_with_the
                        iLength = SigPlusNET1.LCDStringWidth(fntSigLarge, sStr)
                        ' Centres text on the 240-pixel LCD. A string 100 pixels wide starts at
                        ' 0.5 * (240 - 100) = 70.
                        SigPlusNET1.LCDWriteString(1, 2, 0.5 * (240 - iLength), 10, fntSigLarge, sStr)

                        sStr = m_sMsg_0x949fbf80_Terms_and_Conditions
                        iLength = SigPlusNET1.LCDStringWidth(fntSigLarge, sStr)
                        SigPlusNET1.LCDWriteString(1, 2, 0.5 * (240 - iLength), 32, fntSigLarge, sStr)

                        ' When terms text was loaded, the last two lines become "?" and a blank
                        ' instead of referring to the registration form.
                        If sTextArray IsNot Nothing AndAlso sTextArray.Count > 0 Then
                            sStr = "?"
                            iLength = SigPlusNET1.LCDStringWidth(fntSigLarge, sStr)
                            SigPlusNET1.LCDWriteString(1, 2, 0.5 * (240 - iLength), 54, fntSigLarge, sStr)
                            sStr = " "
                            iLength = SigPlusNET1.LCDStringWidth(fntSigLarge, sStr)
                            SigPlusNET1.LCDWriteString(1, 2, 0.5 * (240 - iLength), 76, fntSigLarge, sStr)
                        Else
                            sStr = m_sMsg_0x66e854c6_stated_on_the
                            iLength = SigPlusNET1.LCDStringWidth(fntSigLarge, sStr)
                            SigPlusNET1.LCDWriteString(1, 2, 0.5 * (240 - iLength), 54, fntSigLarge, sStr)
                            sStr = m_sMsg_0x8203c783_Registration_Form
                            iLength = SigPlusNET1.LCDStringWidth(fntSigLarge, sStr)
                            SigPlusNET1.LCDWriteString(1, 2, 0.5 * (240 - iLength), 76, fntSigLarge, sStr)
                        End If
                    End If
                    SigPlusNet1.LCDWriteString(1, 2, 140, 104, fntSig, m_sMsg_0x000004af_NO)
                    SigPlusNet1.LCDWriteString(1, 2, 74, 104, fntSig, m_sMsg_0x00005d03_YES)

                    ' Hotspot 0 covers NO at x 140 and hotspot 1 covers YES at x 74. tmrPage_Tick
                    ' relies on this mapping.
                    SigPlusNet1.KeyPadClearHotSpotList()
                    SigPlusNet1.KeyPadAddHotSpot(0, 1, 136, 100, 24, 20)
                    SigPlusNet1.KeyPadAddHotSpot(1, 1, 70, 100, 32, 20)

                    SigPlusNet1.LCDRefresh(2, 0, 0, 240, 128)
                    SigPlusNet1.LCDSetWindow(0, 0, 0, 0)
                Case PageType.SigInput
                    'Set Color Classic to Sig Capture
                    SigPlusNet1.Visible = True
                    SigPlusNet1.BringToFront()
                    pbSigDisplay.Visible = False
                    pbSigDisplay.SendToBack()
                    txtGuestCharge.Visible = False
                    txtGuestCharge.SendToBack()
                    btnSigAccept.Text = m_sMsg_0x22755274_Accept

                    SigPlusNet1.LCDSendGraphic(1, 2, 0, 0, bmpLCDBlank)

                    SigPlusNet1.LCDClear()
                    SigPlusNet1.LCDWriteString(1, 2, 164, 6, fntSig, m_sMsg_0x00478142_CLEAR)
                    SigPlusNet1.LCDWriteString(1, 2, 44, 6, fntSig, m_sMsg_0x000004bb_OK)

                    SigPlusNet1.KeyPadClearHotSpotList()
                    SigPlusNet1.KeyPadAddHotSpot(0, 1, 160, 2, 48, 20)
                    SigPlusNet1.KeyPadAddHotSpot(1, 1, 40, 2, 24, 20)

                    ' The dashed rules at y 22 and y 112 frame the signing window opened below,
                    ' which is 80 pixels tall starting at y 34.
                    sStr = "---------------------------------------------------"
                    iLength = SigPlusNET1.LCDStringWidth(fntSig, sStr)

                    SigPlusNET1.LCDWriteString(1, 2, 0.5 * (240 - iLength), 22, fntSig, sStr)
                    SigPlusNET1.LCDWriteString(1, 2, 0.5 * (240 - iLength), 112, fntSig, sStr)

                    SigPlusNET1.LCDSetWindow(0, 34, 240, 80)
                    SigPlusNET1.SetSigWindow(1, 0, 34, 240, 80)
                    SigPlusNET1.LCDRefresh(2, 0, 0, 240, 128)
                    ' Clears any earlier OK press so it does not carry over into the new attempt.
                    mblnGuestSigned = False
                Case PageType.ThankYou
                    Dim fntSigLarge As System.Drawing.Font

                    'Set Color Classic to start sig capture
                    SigPlusNET1.Visible = True
                    pbSigDisplay.Visible = False
                    pbSigDisplay.SendToBack()
                    txtGuestCharge.Visible = False

                    SigPlusNET1.LCDSendGraphic(1, 2, 0, 0, bmpLCDBlank)

                    SigPlusNET1.LCDClear()

                    ' "Thank You" is drawn in 12 point at y 28, and the remaining lines in 10
                    ' point at y 52, 74 and 96.
                    fntSigLarge = New System.Drawing.Font(strFontName, 12)

                    sStr = m_sMsg_0xe7895fd7_Thank_You 'Thank you
                    iLength = SigPlusNET1.LCDStringWidth(fntSigLarge, sStr)
                    SigPlusNET1.LCDWriteString(1, 2, 0.5 * (240 - iLength), 28, fntSigLarge, sStr)

                    fntSigLarge = New System.Drawing.Font(strFontName, 10)
                    sStr = m_sMsg_0x00006082_for 'for
                    iLength = SigPlusNET1.LCDStringWidth(fntSigLarge, sStr)
                    SigPlusNET1.LCDWriteString(1, 2, 0.5 * (240 - iLength), 52, fntSigLarge, sStr)

                    sStr = m_sMsg_0x7426ff87_staying 'staying
                    iLength = SigPlusNET1.LCDStringWidth(fntSigLarge, sStr)
                    SigPlusNET1.LCDWriteString(1, 2, 0.5 * (240 - iLength), 74, fntSigLarge, sStr)

                    sStr = m_sMsg_0x1e2a7216_with_us 'with us
                    iLength = SigPlusNET1.LCDStringWidth(fntSigLarge, sStr)
                    SigPlusNET1.LCDWriteString(1, 2, 0.5 * (240 - iLength), 96, fntSigLarge, sStr)

                    SigPlusNET1.LCDRefresh(2, 0, 0, 240, 128)
                    SigPlusNET1.LCDSetWindow(0, 0, 0, 0)
                Case PageType.TryAgain
                    'Set Color Classic to Sig Capture
                    SigPlusNET1.Visible = False
                    SigPlusNET1.SendToBack()
                    pbSigDisplay.Visible = False
                    pbSigDisplay.SendToBack()
                    txtGuestCharge.Visible = False

                    SigPlusNET1.LCDSendGraphic(1, 2, 0, 0, bmpLCDBlank)

                    SigPlusNET1.LCDClear()

                    sStr = m_sMsg_0x424b105a_Please_try_signing_again
                    iLength = SigPlusNET1.LCDStringWidth(fntSig, sStr)
                    SigPlusNET1.LCDWriteString(1, 2, 0.5 * (240 - iLength), 50, fntSig, sStr)
                    SigPlusNET1.LCDRefresh(2, 0, 0, 240, 128)
                    SigPlusNET1.LCDSetWindow(0, 0, 0, 0)
                    ' Blocks for 2 seconds so the message stays readable before btnSigAccept_Click
                    ' redraws SigInput.
                    Globals.DeviceServer.MySleep(2000)
                Case PageType.TermsPages
                    ' Drawing errors on the terms page are swallowed so the form stays open.
                    Try
                        SigPlusNET1.Visible = False
                        SigPlusNET1.SendToBack()
                        pbSigDisplay.Visible = False
                        pbSigDisplay.SendToBack()

                        txtGuestCharge.Visible = True
                        txtGuestCharge.BringToFront()
                        btnSigAccept.Text = m_sMsg_0x225e6643_Bypass

                        SigPlusNET1.LCDSendGraphic(1, 2, 0, 0, bmpLCDBlank)

                        SigPlusNET1.LCDSetWindow(0, 0, 1, 1)
                        SigPlusNET1.SetSigWindow(1, 0, 0, 1, 1)
                        SigPlusNET1.LCDRefresh(0, 0, 0, 240, 128)
                        SigPlusNET1.ClearTablet()

                        txtGuestCharge.Text = m_sMsg_0x18ed28cc_Waiting_for_Guest_Acceptance_of

                        Dim fntSigSmall As System.Drawing.Font
                        fntSigSmall = New System.Drawing.Font(strFontName, 7)

                        ' Page iCurPage shows lines (iCurPage - 1) * 10 through +9 at y 5, 15, up
                        ' to 95. For example, page 3 of 23 lines shows only indices 20 to 22, and
                        ' empty lines are skipped but keep their row.
                        For iCount As Integer = 0 To 9 'Display 10 rows
                            If ((iCurPage - 1) * 10) + iCount <= UBound(sTextArray) Then
                                sStr = sTextArray(((iCurPage - 1) * 10) + iCount)
                                If sStr IsNot Nothing AndAlso sStr <> "" Then
                                    SigPlusNET1.LCDWriteString(1, 2, 2, 10 * iCount + 5, fntSigSmall, sStr)
                                End If
                            End If
                        Next

                        SigPlusNET1.LCDWriteString(1, 2, 140, 108, fntSig, m_sMsg_0x0004a0d4_NEXT)
                        SigPlusNET1.LCDWriteString(1, 2, 74, 108, fntSig, m_sMsg_0x0004657b_BACK)
                        ' Hotspot 0 sits over NEXT and hotspot 1 over BACK, matching what
                        ' tmrPage_Tick expects for the terms page.
                        SigPlusNet1.KeyPadClearHotSpotList()
                        SigPlusNet1.KeyPadAddHotSpot(0, 1, 136, 104, 40, 20)
                        SigPlusNet1.KeyPadAddHotSpot(1, 1, 70, 104, 40, 20)
                        SigPlusNET1.LCDRefresh(2, 0, 0, 240, 128)
                        SigPlusNET1.LCDSetWindow(0, 0, 0, 0)
                    Catch ex As Exception
                    End Try
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Only shows the ThankYou page. It neither sets DialogResult nor closes the form here.
    ''' </summary>
    Private Sub btnSigCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSigCancel.Click
        mintPage = PageType.ThankYou
        DisplayPage(mintPage)
    End Sub

    ''' <summary>
    ''' When called from the pad event's thread, it re-invokes itself on the UI thread, then sets
    ''' the result and closes.
    ''' </summary>
    Private Sub CloseWithResult(ByVal result As DialogResult)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of DialogResult)(AddressOf CloseWithResult), result)
        Else
            DialogResult = result
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Lets CCResult marshal DisplayPage calls to the UI thread. The PageType value is boxed into
    ''' the Invoke argument array.
    ''' </summary>
    Public Delegate Sub SafeDisplayPage(
               ByVal intPage As Integer)

    ''' <summary>
    ''' Lets CCResult run the accept-button logic on the UI thread after a signature reply, passing
    ''' Nothing for both arguments.
    ''' </summary>
    Public Delegate Sub SafebtnSigAccept_Click(ByVal sender As System.Object,
                                         ByVal e As System.EventArgs)
End Class
