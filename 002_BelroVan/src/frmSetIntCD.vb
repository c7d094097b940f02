' Configures the device interface settings stored in the first row of the device-interface table,
' and runs a date-ranged reservation sync. Loading reads that row into the text boxes through
' sbFillScreen, and saving writes the boxes back, updates the database and reloads the form. The
' RSA key pair in moHSK is created by the Application ID button and signs the Authorization header
' that RegApp and SignOn send. It is stored encrypted in the row only when mbChangedKey is set and
' the user then saves. The start and end date boxes are kept within one year either side of the
' audit date, both by the calendar limits and by the Leave handlers.
Option Compare Text
Imports System.Math
Imports BelroVan.Business
Imports System.Security.Cryptography


Public Class frmSetIntCD

  Public m_sMsg_Please_enter_valid_date As String = "Please enter valid date!"
  Public m_sMsg_To_Date_must_be_greater_than_From_Date As String = "To Date must be greater than From Date!"
  Public m_sMsg_From_Date_can_not_be_greater_than_To_Date As String = "From Date can not be greater than To Date!"
  Public m_sMsg_From_Date_can_only_go_back_one_year = "From Date can only go back 1 year!"
  Public m_sMsg_To_Date_can_only_go_ahead_one_year = "To Date can only go ahead 1 year!"

  ''' <summary>
  ''' Holds the device-interface table returned at load time; only Rows(0) is ever read or written.
  ''' </summary>
  Private mdtDevice_CD As New DataTable

  ''' <summary>
  ''' RSA key pair used for signing. It is filled from the decrypted application_key column, or
  ''' replaced by NewDEK, and stays Nothing until one of those happens.
  ''' </summary>
  Private moHSK As System.Security.Cryptography.RSACryptoServiceProvider
  ''' <summary>
  ''' Set only after a new key is generated, so that a save writes the private key; sbFillScreen
  ''' clears it again after each load.
  ''' </summary>
  Private mbChangedKey As Boolean = False
  ''' <summary>
  ''' Default application ID, replaced by the stored application_id when the row has one.
  ''' </summary>
  Private mApplicationID As String = "BELROVAN"

  Private Enum CalMode
    startDate = 0
    endDate = 1
  End Enum
  Private iCalMode As CalMode
  Private maDate As Date
  ''' <summary>
  ''' Bounds set at load to one year before and after the audit date; they limit the calendar and
  ''' are checked again when the date boxes lose focus.
  ''' </summary>
  Private mMinDate As DateTime
  Private mMaxDate As DateTime
  ''' <summary>
  ''' Runs at form load and again after every save, so the table, fields and default dates are
  ''' re-read from the current data each time.
  ''' </summary>
  Private Sub frmSetIntCD_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Globals.Translate.TranslateForm(Me)

    lblProcessStatus.Text = ""
    maDate = Utility.GetAuditDate()

    mdtDevice_CD = DeviceInterface.GetDeviceInterface_CD.Tables(0)

    txtSubscriptionID.Enabled = True
    txtPropertyID.Enabled = True
    txtURL.Enabled = True
    pbSave.Enabled = True
    txtSSOURL.Enabled = True

    ' sbFillScreen ignores its argument and returns without changes when the table has no rows.
    sbFillScreen(-1)

    mMinDate = maDate.AddYears(-1)
    mMaxDate = maDate.AddYears(1)

    Cal1.MinDate = mMinDate
    Cal1.MaxDate = mMaxDate

    ' Defaults the start date to the first day of the previous month. In January the month becomes
    ' 1 + 11 = 12 of the previous year, because DateSerial is called with the year reduced by one.
    If maDate.Month > 1 Then
      txtStartDate.Text = DateSerial(maDate.Year, maDate.Month - 1, 1).ToShortDateString
    Else
      txtStartDate.Text = DateSerial(maDate.Year - 1, maDate.Month + 11, 1).ToShortDateString
    End If

    ' Defaults the end date to the last day of the audit month, for example day 30 in a 30-day
    ' month.
    txtEndDate.Text = DateSerial(maDate.Year, maDate.Month, Date.DaysInMonth(maDate.Year, maDate.Month)).ToShortDateString

    ' The key-creation and verification buttons are shown only to employee ID 1, which is also the
    ' only user that pbSave_Click lets save.
    If Globals.VM_EmpLogIn.EmployeeID = 1 Then
      btnCreateAppID.Visible = True
      btnVerifyApplication.Visible = True
    End If

  End Sub
  ''' <summary>
  ''' Copies every text box into Rows(0) and needs that row to exist. The application ID is written
  ''' from the field, not from a text box.
  ''' </summary>
  Private Sub sbSaveData()
    mdtDevice_CD.Rows(0).Item("ws_url") = txtURL.Text
    mdtDevice_CD.Rows(0).Item("subscription_id") = txtSubscriptionID.Text
    mdtDevice_CD.Rows(0).Item("property_id") = txtPropertyID.Text
    mdtDevice_CD.Rows(0).Item("sso_url") = txtSSOURL.Text
    mdtDevice_CD.Rows(0).Item("application_id") = mApplicationID

    mdtDevice_CD.Rows(0).Item("loyalty_signup") = chkLoyaltySignup.Checked()

    ' The private key (ToXmlString(True)) is stored, encrypted, only when a new key was created
    ' since the last load; otherwise the stored key is left unchanged.
    If mbChangedKey Then
      mdtDevice_CD.Rows(0).Item("application_key") = Globals.Crypto2011.EncryptString(moHSK.ToXmlString(True))
    End If

    Globals.SQLServer.UpdateByDataTable(mdtDevice_CD, "")
    ' AcceptChanges runs after the update so that the saved row is no longer marked as modified.
    mdtDevice_CD.AcceptChanges()

    ' Reloads the form, which re-reads the table from DeviceInterface and resets mbChangedKey
    ' through sbFillScreen.
    frmSetIntCD_Load(Nothing, Nothing)
  End Sub
  '-------------------------------------------------------------
  'DESCRIPTION: This will fill the form
  '-------------------------------------------------------------
  Private Sub sbFillScreen(ByVal iVal As Integer)
    If IsNothing(mdtDevice_CD) OrElse mdtDevice_CD.Rows.Count <= 0 Then
      Exit Sub
    End If
    With mdtDevice_CD.Rows(0)
      If IsDBNull(.Item("ws_url")) Then
        txtURL.Text = String.Empty
      Else
        txtURL.Text = CStr(.Item("ws_url"))
      End If

      If IsDBNull(.Item("subscription_id")) Then
        txtSubscriptionID.Text = String.Empty
      Else
        txtSubscriptionID.Text = CStr(.Item("subscription_id"))
      End If

      If IsDBNull(.Item("property_id")) Then
        txtPropertyID.Text = String.Empty
      Else
        txtPropertyID.Text = CStr(.Item("property_id"))
      End If

      If IsDBNull(.Item("sso_url")) Then
        txtSSOURL.Text = String.Empty
      Else
        txtSSOURL.Text = CStr(.Item("sso_url"))
      End If

      ' Rebuilds the RSA key from the decrypted stored XML, so signing can work without creating a
      ' new key. If the column is null, any key already in moHSK is left in place.
      If Not IsDBNull(.Item("application_key")) Then
        moHSK = New RSACryptoServiceProvider
        moHSK.FromXmlString(Globals.Crypto2011.DecryptString(.Item("application_key")))

      End If

      If Not IsDBNull(.Item("application_id")) Then
        mApplicationID = .Item("application_id")

      End If

      If Not IsDBNull(.Item("loyalty_signup")) Then
        ' The stored value is turned into text and then converted to Boolean on assignment, so it
        ' must read as "True" or "False".
        chkLoyaltySignup.Checked = CStr(.Item("loyalty_signup"))
      Else
        chkLoyaltySignup.Checked = False
      End If

      mbChangedKey = False

    End With

  End Sub

  Private Sub pbSave_MouseEnter(sender As Object, e As EventArgs) Handles pbSave.MouseEnter
    pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_C")
  End Sub

  Private Sub pbSave_MouseLeave(sender As Object, e As EventArgs) Handles pbSave.MouseLeave
    pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_G")
  End Sub

  Private Sub pbSave_Click(sender As Object, e As EventArgs) Handles pbSave.Click
    If Globals.VM_EmpLogIn.EmployeeID = 1 Then
      sbSaveData()
    End If

  End Sub

  Private Sub pbProcess_MouseEnter(sender As Object, e As EventArgs) Handles pbProcess.MouseEnter
    pbProcess.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbProcess_C")
  End Sub

  Private Sub pbProcess_MouseLeave(sender As Object, e As EventArgs) Handles pbProcess.MouseLeave
    pbProcess.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbProcess_G")
  End Sub

  Private Sub txtStartDate_Leave(sender As Object, e As EventArgs) Handles txtStartDate.Leave
    Try
      ' Checks the format first, then the order against a valid end date, then the one-year lower
      ' bound. On any failure focus goes back to the start box and the message is shown.
      If txtStartDate.Text <> "" AndAlso Not IsDate(txtStartDate.Text) Then
        Throw New Exception(m_sMsg_Please_enter_valid_date)
      End If
      If txtEndDate.Text <> "" AndAlso IsDate(txtEndDate.Text) Then
        '-----------------------------------------------------------------
        'When user input End Date, it must be greater or equal to Start Date
        '----------------------------------------------------------------------------------
        If CDate(txtEndDate.Text) < CDate(txtStartDate.Text) Then Throw New Exception(m_sMsg_From_Date_can_not_be_greater_than_To_Date)
      End If

      If CDate(txtStartDate.Text) < mMinDate Then
        Throw New Exception(m_sMsg_From_Date_can_only_go_back_one_year)
      End If

    Catch ex As Exception
      txtStartDate.Focus()
      MsgBox(ex.Message)
    End Try
  End Sub

  Private Sub txtEndDate_Leave(sender As Object, e As EventArgs) Handles txtEndDate.Leave
    Try
      ' Mirrors the start-date checks: format first, then order against a valid start date, then
      ' the one-year upper bound.
      If txtEndDate.Text <> "" AndAlso Not IsDate(txtEndDate.Text) Then
        Throw New Exception(m_sMsg_Please_enter_valid_date)
      End If
      If txtStartDate.Text <> "" AndAlso IsDate(txtStartDate.Text) Then
        '-----------------------------------------------------------------
        'When user input End Date, it must be greater or equal to Start Date
        '----------------------------------------------------------------------------------
        If CDate(txtEndDate.Text) < CDate(txtStartDate.Text) Then Throw New Exception(m_sMsg_To_Date_must_be_greater_than_From_Date)
      End If

      If CDate(txtEndDate.Text) > mMaxDate Then
        Throw New Exception(m_sMsg_To_Date_can_only_go_ahead_one_year)
      End If
    Catch ex As Exception
      txtEndDate.Focus()
      MsgBox(ex.Message)
    End Try
  End Sub

  Private Sub pbUpdate_Click(sender As Object, e As EventArgs) Handles pbUpdate.Click

  End Sub

  Private Sub pbProcess_Click(sender As Object, e As EventArgs) Handles pbProcess.Click
    Dim lsTitle As String = "Sync Reservations"

    ' Nothing happens unless the user confirms; No is the default button.
    If MsgBox("Are you sure you wish to Sync all reservations from '" & txtStartDate.Text & "' to '" & txtEndDate.Text & "' to Cendyn?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, lsTitle) = MsgBoxResult.Yes Then
      If Not IsDate(txtStartDate.Text) OrElse Not IsDate(txtEndDate.Text) Then
        MsgBox(m_sMsg_Please_enter_valid_date)
        Exit Sub
      End If
      lblProcessStatus.Text = "Processing ..."

      ' Converting to a short date string and back to DateTime drops any time part, so the sync
      ' receives whole dates.
      Dim startDate As DateTime = CType(txtStartDate.Text, DateTime).ToShortDateString
      Dim endDate As DateTime = CType(txtEndDate.Text, DateTime).ToShortDateString

      ' Wraps the form's progress bar so the sync can report progress through the shared
      ' IProgressBar contract.
      Dim oProgBar As [Shared].Contracts.IProgressBar = New ProgressBarProxy(prgSyncProcess)

      Cendyn.SyncReservations(startDate, endDate, oProgBar)

      MsgBox("Process Complete!", MsgBoxStyle.OkOnly, lsTitle)
      lblProcessStatus.Text = ""
      ' Resets the status label and the bar once the sync returns, so the form is ready for the
      ' next run.
      prgSyncProcess.Value = 0
      prgSyncProcess.Refresh()
    End If
  End Sub

#Region "Functions/procedures for Application ID/Key"

  ''' <summary>
  ''' Replaces the key pair in memory only; nothing is stored until the user saves.
  ''' </summary>
  Private Sub NewDEK(Optional ByVal intKeyLength As Integer = 2048)

    moHSK = New RSACryptoServiceProvider(intKeyLength)
  End Sub

  Private Sub btnCreateAppID_Click(sender As Object, e As EventArgs) Handles btnCreateAppID.Click
    If MsgBox("Are you sure you wish to create a new Application ID?" & vbCrLf & vbCrLf _
              & "The current one will be overwritten!", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
      ' Creates a new 2048-bit key and flags it for saving. It then registers only the public half
      ' (ToXmlString(False)) with the SSO service, in a request signed with the new key.
      NewDEK()
      mbChangedKey = True
      RegApp(mApplicationID, moHSK.ToXmlString(False))
    End If

  End Sub


  ''' <summary>
  ''' Builds the "CSSO id=..., nonce=..., sig=..." Authorization value by signing the SHA-256 hash
  ''' of the nonce plus the application ID with moHSK. It needs moHSK to be set. The ByRef
  ''' parameters also return the nonce and signature so they can be sent in a request body.
  ''' </summary>
  Private Function GetSignOnHeader(Optional ByRef nonceOUT As String = "", Optional ByRef sigOUT As String = "") As String
    'Variables
    Dim SHA256 As New SHA256CryptoServiceProvider
    Dim signedHash As Byte()
    GetSignOnHeader = ""

    Try
      'Generate a random nonce:
      Dim Rng As New RNGCryptoServiceProvider
      ' VB sizes arrays by upper bound, so index 15 gives 16 random bytes, which encode to 24
      ' Base64 characters.
      Dim byNonce(15) As Byte
      Rng.GetBytes(byNonce)
      Rng.Dispose()
      Dim nonce As String = Convert.ToBase64String(byNonce)

      Dim byAppID As Byte() = System.Text.UTF8Encoding.UTF8.GetBytes(mApplicationID)

      ' VB sizes arrays by upper bound, so this holds byAppID.Length + 16 bytes: the 16 nonce
      ' bytes first, then the application ID. For "BELROVAN" that is 6 + 16 = 22 bytes, with the ID
      ' at indexes 16 to 21. The service must hash the same bytes in the same order.
      Dim byToSign(byAppID.Length + 15) As Byte
      Array.Copy(byNonce, byToSign, byNonce.Length)
      Array.Copy(byAppID, 0, byToSign, byNonce.Length, byAppID.Length)

      'Compute a hash of the nonce and application ID:
      Dim hashOutput As Byte() = SHA256.ComputeHash(byToSign)

      'Now we sign the hash:
      signedHash = moHSK.SignHash(hashOutput, System.Security.Cryptography.CryptoConfig.MapNameToOID("SHA256"))

      'Create header as text!
      Dim signatureText As String = Convert.ToBase64String(signedHash)

      ' With a 2048-bit key the 256-byte signature becomes 344 Base64 characters, giving "CSSO
      ' id=BELROVAN, nonce=<24 chars>, sig=<344 chars>".
      GetSignOnHeader = "CSSO id=" & mApplicationID & ", nonce=" & nonce & ", sig=" & signatureText

      nonceOUT = nonce
      sigOUT = signatureText

    Finally
      SHA256.Dispose()

    End Try
    Return GetSignOnHeader

  End Function
  ''' <summary>
  ''' Posts a RegisterApplication document carrying the public key to the /application path, with a
  ''' signed Authorization header.
  ''' </summary>
  Private Sub RegApp(ByVal appID As String, ByVal appKey As String)
    'Now connect to SSO and tell it about the PK:
    Dim q As String = Chr(34)

    Dim sXMLToSend As String
    sXMLToSend = ""
    sXMLToSend = sXMLToSend & "<RegisterApplication xmlns:i=" & q & "http://www.w3.org/2001/XMLSchema-instance" & q & " xmlns=" & q & "http://schemas.datacontract.org/2004/07/SSO2Rest.ServiceModel" & q & ">"
    sXMLToSend = sXMLToSend & "<AppInfo xmlns:d2p1=" & q & "http://schemas.datacontract.org/2004/07/Cendyn.SSO" & q & ">"
    sXMLToSend = sXMLToSend & "<d2p1:AllowPasswordResetByEmail>" & "true" & "</d2p1:AllowPasswordResetByEmail>"
    sXMLToSend = sXMLToSend & "<d2p1:ApplicationId>" & appID & "</d2p1:ApplicationId>"
    sXMLToSend = sXMLToSend & "<d2p1:CanAdminister>" & "true" & "</d2p1:CanAdminister>"
    sXMLToSend = sXMLToSend & "<d2p1:ContactEmail>" & "contact@vendor.example" & "</d2p1:ContactEmail>"
    ' Takes the first 19 characters of the converted current time for the Created and LastUpdated
    ' values.
    sXMLToSend = sXMLToSend & "<d2p1:Created>" & Strings.Left(VM_Xml.VB2OTADate(Now()), 19) & "</d2p1:Created>"
    sXMLToSend = sXMLToSend & "<d2p1:LastUpdated>" & Strings.Left(VM_Xml.VB2OTADate(Now()), 19) & "</d2p1:LastUpdated>"
    sXMLToSend = sXMLToSend & "<d2p1:LockoutMinutes>" & "30" & "</d2p1:LockoutMinutes>"
    sXMLToSend = sXMLToSend & "<d2p1:PasswordLockoutCount>" & "1" & "</d2p1:PasswordLockoutCount>"
    sXMLToSend = sXMLToSend & "<d2p1:PasswordNoReuseCount>" & "0" & "</d2p1:PasswordNoReuseCount>"
    ' The key XML is wrapped in CDATA so that its angle brackets are not parsed as part of the
    ' request document.
    sXMLToSend = sXMLToSend & "<d2p1:PublicKeyXml><![CDATA[" & appKey & "]]></d2p1:PublicKeyXml>"
    sXMLToSend = sXMLToSend & "<d2p1:RequirePCILogin>" & "false" & "</d2p1:RequirePCILogin>"
    sXMLToSend = sXMLToSend & "<d2p1:SessionTimeout>" & "5" & "</d2p1:SessionTimeout>"
    sXMLToSend = sXMLToSend & "<d2p1:Status>" & "Active" & "</d2p1:Status>"
    sXMLToSend = sXMLToSend & "</AppInfo>"
    sXMLToSend = sXMLToSend & "</RegisterApplication>"

    MakeWSCall(sXMLToSend, "/application", GetSignOnHeader())
  End Sub

  ''' <summary>
  ''' Sends the nonce and signature in the body rather than in a header, and returns the service's
  ''' response text unchanged.
  ''' </summary>
  Private Function VerifyApp(ByVal appID As String, ByVal nonce As String, ByVal sig As String) As String
    'Now connect to SSO and send the XML:
    Dim q As String = Chr(34)

    Dim sXMLToSend As String
    sXMLToSend = ""
    VerifyApp = ""
    sXMLToSend = sXMLToSend & "<VerifyApplication xmlns:i=" & q & "http://www.w3.org/2001/XMLSchema-instance" & q & " xmlns=" & q & "http://schemas.datacontract.org/2004/07/SSO2Rest.ServiceModel" & q & ">"
    sXMLToSend = sXMLToSend & "<AppSig xmlns:d2p1=" & q & "http://schemas.datacontract.org/2004/07/Cendyn.SSO" & q & ">"
    sXMLToSend = sXMLToSend & "<d2p1:Base64EncodedNonce>" & nonce & "</d2p1:Base64EncodedNonce>"
    sXMLToSend = sXMLToSend & "<d2p1:Base64EncodedSignature>" & sig & "</d2p1:Base64EncodedSignature>"
    sXMLToSend = sXMLToSend & "<d2p1:SigningId>" & appID & "</d2p1:SigningId>"
    sXMLToSend = sXMLToSend & "</AppSig>"
    sXMLToSend = sXMLToSend & "</VerifyApplication>"

    VerifyApp = MakeWSCall(sXMLToSend, "/application/verify")
  End Function
  ''' <summary>
  ''' Posts a Login document with the user's credentials to /session/ followed by the application
  ''' ID, signed with the same header as registration.
  ''' </summary>
  Private Sub SignOn(ByVal appID As String, ByVal userID As String, ByVal passWord As String)
    'Now connect to SSO and send the XML:
    Dim q As String = Chr(34)

    Dim sXMLToSend As String
    sXMLToSend = ""
    sXMLToSend = sXMLToSend & "<Login xmlns:i=" & q & "http://www.w3.org/2001/XMLSchema-instance" & q & " xmlns=" & q & "http://schemas.datacontract.org/2004/07/SSO2Rest.ServiceModel" & q & ">"
    'Interestingly - the namespace is NOT in the prefix namespace of the application Big incentive to stick with the signatures!
    sXMLToSend = sXMLToSend & "<ApplicationId>" & appID & "</ApplicationId>"
    sXMLToSend = sXMLToSend & "<Credentials xmlns=" & q & "http://schemas.datacontract.org/2004/07/Cendyn.SSO" & q & ">"
    sXMLToSend = sXMLToSend & "<Password>" & passWord & "</Password>"
    sXMLToSend = sXMLToSend & "<UserId>" & userID & "</UserId>"
    sXMLToSend = sXMLToSend & "</Credentials>"
    sXMLToSend = sXMLToSend & "</Login>"

    MakeWSCall(sXMLToSend, "/session/" & appID, GetSignOnHeader())
  End Sub

  ''' <summary>
  ''' Posts the UTF-8 bytes to the URL in the SSO box plus the path plus "/?format=xml", and returns
  ''' the response decoded as UTF-8. The Authorization header is added only when one is given, and
  ''' exceptions from UploadData are not caught here.
  ''' </summary>
  Private Function MakeWSCall(ByVal xmlToSend As String, ByVal urlPath As String, Optional ByVal sigHeader As String = "") As String
    Dim TheRequest As New System.Net.WebClient
    Dim TheLabelsResponse As Byte()
    MakeWSCall = ""
    Dim byToSend As Byte()

    ' GetBytes does not emit a byte-order mark even though the encoding is built with True; that
    ' flag only affects GetPreamble.
    Dim instructions As System.Text.UTF8Encoding = New System.Text.UTF8Encoding(True)
    byToSend = instructions.GetBytes(xmlToSend)

    'Add signature text to string:
    TheRequest.Headers.Add("Content-Type", "application/xml;charset=UTF-8")
    If sigHeader <> "" Then
      TheRequest.Headers.Add("Authorization", sigHeader)
    End If

    TheLabelsResponse = TheRequest.UploadData(txtSSOURL.Text & urlPath & "/?format=xml", "POST", byToSend)

    MakeWSCall = System.Text.ASCIIEncoding.UTF8.GetString(TheLabelsResponse)

  End Function

  Private Sub btnLogin_Click(sender As Object, e As EventArgs) Handles btnVerifyApplication.Click
    Dim sNonce As String
    sNonce = ""
    Dim sSig As String
    sSig = ""

    ' Signing needs a key, so verification stops here until a key has been loaded or created.
    If moHSK Is Nothing Then
      MsgBox("No application key is available. Please create an Application ID first.")
      Exit Sub
    End If
    ' Only the nonce and signature outputs are used here; the header string itself is discarded.
    GetSignOnHeader(sNonce, sSig)

    MsgBox(VerifyApp(mApplicationID, sNonce, sSig))
  End Sub

#End Region

End Class
