' Enrols a guest in a loyalty web service, or sets an existing member's partner earning
' preference, and loads a member's promotions into a DataTable. Every service request goes through
' the shared LORDATIX_Interface object. The request XML is placed in LORDATIX_WS_XML,
' ProcessLORDATIX_WS sends it, and the reply is read back from LORDATIX_WS_RET_XML, so each reply
' must be read before the next request overwrites it. Requests that need authorisation first reuse
' or renew a session token cached on that object with its timestamp. Success is judged by finding
' "<Success" anywhere in the reply, and error details come from its Errors block.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Web
Imports System.Xml
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business
Imports BelroVan.Business.VM_Xml
Imports BelroVan.Business.TwoWay


Partial Public Class frmLORDATIXLookup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks one of two flows by whether LORDATIX_Interface already holds a member number. On
    ''' success both set LORDATIXMode to LORDATIX_Enroll and close the form with DialogResult.OK;
    ''' failures are shown in message boxes and leave the form open. Any exception, such as a reply
    ''' missing an expected element, is caught and its message shown.
    ''' </summary>
    Private Sub LORDATIX_WS_Enroll()

        Dim I As Integer
        Dim sErrCode As String = ""
        Dim sErrType As String = ""
        Dim sErrMsg As String = ""
        Dim sErrors As String = ""

        ' Both opt flags stay "N" throughout and are only passed to the partner earning preference
        ' request.
        Dim sEMailPromoOpt As String = "N"
        Dim sReceiveMailOpt As String = "N"

        Dim sReceiveMailOptPart As String
        Dim sEMailPromoOptPart As String
        Dim xmlEMailOpt_P As String
        Dim xmlEMailOptAll_P As String

        ' Text message, voice mail and fax options are always sent as "N" in the communication
        ' preference request.
        Dim xmlTextMsgOpt_P As String = "N"

        Dim xmlVoiceMailOpt_P As String = "N"
        Dim xmlFaxAutoOpt_P As String = "N"

        Dim xmlDoc As New XmlDocument
        Dim xmlNodes As XmlNodeList

        Try

            ' Shows the wait cursor while the service requests below run.
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' For an existing member only the partner earning preference is sent, and only when
            ' the miles option is chosen, a partner with a value above 0 is selected and no
            ' partner code is stored yet; otherwise nothing is sent. An empty member number runs
            ' the one-step enrolment below.
            If LORDATIX_Interface.MemberNumber <> "" Then
                '*********************************************************
                '* TW_LORDATIX_WS_OTA_PrefSet Translation
                '*********************************************************
                If optMiles.Checked AndAlso cboPartners.SelectedValue > 0 AndAlso
                   LORDATIX_Interface.PartnerCode = "" Then

                    ' A new session token is requested when none is cached or the cached one is
                    ' more than 30 minutes old. For example, a token stamped at 10:00 and checked
                    ' at 10:45 gives 45 > 30, so it is renewed, while at 10:20 it is reused. The
                    ' same check is repeated in the enrolment path and in GetPromotions.
                    If LORDATIX_Interface.SecurityToken = "" OrElse DateDiff(DateInterval.Minute, LORDATIX_Interface.SecTokenTimeStamp, Now) > 30 Then
                        LORDATIX_Interface.LORDATIX_WS_XML = TW_LORDATIX_WS_GetToken(LORDATIX_Interface.MemberNumber)

                        If Not LORDATIX_Interface.ProcessLORDATIX_WS(enFNCodesToTW.fnLORDATIX_TW_LORDATIX_WS, enQuePrio.HighestPriority, 30000) Then
                        Else
                            If InStr(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success", CompareMethod.Text) > 0 Then
                                ' On success the token is read from the SessionToken element
                                ' inside the BwiInfo block, and the current time is stored so the
                                ' 30-minute rule can age it.
                                LORDATIX_Interface.SecurityToken = GetXML(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<bwi:BwiInfo", "<bwi:SessionToken", ">", 1, False)
                                LORDATIX_Interface.SecTokenTimeStamp = Now()
                            Else
                                ' A failed token reply clears the cached token, which makes the
                                ' check below skip the partner request.
                                LORDATIX_Interface.SecurityToken = ""
                                sErrors &= LORDATIX_Interface.LORDATIX_WS_RET_XML
                            End If
                        End If
                    End If

                    If LORDATIX_Interface.SecurityToken <> "" Then
                        'Build Partner XML String
                        LORDATIX_Interface.LORDATIX_WS_XML = TW_LORDATIX_WS_lordatixProfileEarningPrefSet(cboPartners.SelectedValue, txtPartnerAccNum.Text,
                               sEMailPromoOpt, sReceiveMailOpt)

                        ' A False return from ProcessLORDATIX_WS is reported as an unsuccessful
                        ' enrolment under the Failed caption.
                        If Not LORDATIX_Interface.ProcessLORDATIX_WS(enFNCodesToTW.fnLORDATIX_TW_LORDATIX_WS, enQuePrio.HighestPriority, 30000) Then

                            System.Windows.Forms.Cursor.Current = Cursors.Default
                            MsgBox(m_sMsg_0xfc12be9d_Enroll_Unsuccessful, MsgBoxStyle.OkOnly, m_sMsg_0x407fa361_Failed)
                        Else
                            If InStr(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success", CompareMethod.Text) > 0 Then
                                MsgBox(m_sMsg_0x7c0e34d0_Successfully_enrolled & " '" & LORDATIX_Interface.GivenName & " " & LORDATIX_Interface.SurName &
                                       "' !" & vbCrLf & vbCrLf)

                                ' Both paths report LORDATIX_Enroll, even when only the partner
                                ' preference was set.
                                LORDATIXMode = enLORDATIXMode.LORDATIX_Enroll

                                ' Setting DialogResult before closing lets the caller of
                                ' ShowDialog read OK.
                                DialogResult = DialogResult.OK
                                Me.Close()
                            Else
                                ' Rebuilds the error list from scratch, one line per Error entry
                                ' that CountXML finds inside the Errors block, each with its code,
                                ' type and short text. When ShortText is empty, the value GetXML
                                ' reads after the <Error tag is used instead. If CountXML returns
                                ' 0, the loop runs zero times and only the heading message is
                                ' shown.
                                sErrors = ""
                                For I = 1 To CountXML(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "</Errors>", "<Error")
                                    sErrCode = GetXML(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "Code", "'", I, False)
                                    sErrType = GetXML(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "Type", "'", I, False)
                                    sErrMsg = GetXML(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "ShortText", "'", I, False)
                                    If sErrMsg = "" Then
                                        sErrMsg = GetXML(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "<Error", ">", I, False)
                                    End If
                                    sErrors = sErrors & vbCrLf & m_sMsg_0x48045d00_Error_Code & ": " & sErrCode & " " & m_sMsg_0x00053e65_Type & ": " & sErrType & " '" & sErrMsg & "'" & vbCrLf
                                Next

                                MsgBox(m_sMsg_0xfc12be9d_Enroll_Unsuccessful & vbCrLf & sErrors)
                            End If
                        End If
                    End If
                End If

            Else

                '*********************************************************
                '* TW_LORDATIX_WS_OneStep_Enroll Translation
                '*********************************************************
                If LORDATIX_Interface.MailOptIn Then
                    ' The mail and e-mail flags for the communication preference request come from
                    ' MailOptIn and EMailOptIn. For example, MailOptIn True gives "N" for both
                    ' mail parts, and False gives "Y".
                    sReceiveMailOptPart = "N"
                    sEMailPromoOptPart = "N"
                Else
                    sReceiveMailOptPart = "Y"
                    sEMailPromoOptPart = "Y"
                End If

                If LORDATIX_Interface.EMailOptIn Then
                    xmlEMailOpt_P = "N"
                    xmlEMailOptAll_P = "N"
                Else
                    xmlEMailOpt_P = "Y"
                    xmlEMailOptAll_P = "Y"
                End If

                '*********************************************************
                '* TW_LORDATIX_WS_OTA_NameAddressChg Translation
                '*********************************************************
                If LORDATIX_Interface.ProcessLORDATIX_WS(enFNCodesToTW.fnLORDATIX_TW_LORDATIX_WS_OTA_NameAddressChg, enQuePrio.HighestPriority, 30000) Then
                    ' A True return means the enrolment request completed; whether it succeeded is
                    ' decided from the reply content next.
                    System.Windows.Forms.Cursor.Current = Cursors.Default

                    If InStr(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success", CompareMethod.Text) > 0 Then
                        ' Parses the whole reply and takes the first MemberShipID and LoyalLevel
                        ' elements as the new member number and tier. A missing element makes
                        ' xmlNodes(0) fail, which lands in the Catch block.
                        xmlDoc.LoadXml(LORDATIX_Interface.LORDATIX_WS_RET_XML)
                        xmlNodes = xmlDoc.GetElementsByTagName("MemberShipID")
                        LORDATIX_Interface.MemberNumber = xmlNodes(0).InnerText
                        xmlNodes = xmlDoc.GetElementsByTagName("LoyalLevel")
                        LORDATIX_Interface.ClubTier = Trim(xmlNodes(0).InnerText)

                        ' A tier that is blank after Trim defaults to "BLUE", so the confirmation
                        ' always shows a tier.
                        If LORDATIX_Interface.ClubTier = "" Then
                            LORDATIX_Interface.ClubTier = "BLUE"
                        End If

                        '*********************************************************
                        '* TW_LORDATIX_WS_GetToken Translation
                        '*********************************************************
                        If LORDATIX_Interface.SecurityToken = "" OrElse DateDiff(DateInterval.Minute, LORDATIX_Interface.SecTokenTimeStamp, Now) > 30 Then
                            ' This must run after MemberNumber is filled from the enrolment reply,
                            ' because the token is requested for that number.
                            LORDATIX_Interface.LORDATIX_WS_XML = TW_LORDATIX_WS_GetToken(LORDATIX_Interface.MemberNumber)

                            If Not LORDATIX_Interface.ProcessLORDATIX_WS(enFNCodesToTW.fnLORDATIX_TW_LORDATIX_WS, enQuePrio.HighestPriority, 30000) Then
                            Else
                                If InStr(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success", CompareMethod.Text) > 0 Then
                                    LORDATIX_Interface.SecurityToken = GetXML(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<bwi:BwiInfo", "<bwi:SessionToken", ">", 1, False)
                                    LORDATIX_Interface.SecTokenTimeStamp = Now()
                                Else
                                    LORDATIX_Interface.SecurityToken = ""
                                    sErrors &= LORDATIX_Interface.LORDATIX_WS_RET_XML
                                End If
                            End If
                        End If

                        ' Without a token both preference requests are skipped, yet the enrolment
                        ' below is still reported as successful.
                        If LORDATIX_Interface.SecurityToken <> "" Then
                            '*********************************************************
                            '* TW_LORDATIX_WS_lordatixProfileCommPrefSet Translation
                            '*********************************************************
                            LORDATIX_Interface.LORDATIX_WS_XML = TW_LORDATIX_WS_lordatixProfileCommPrefSet(xmlEMailOpt_P, sReceiveMailOptPart,
                                               xmlEMailOptAll_P, sEMailPromoOptPart, xmlTextMsgOpt_P, xmlVoiceMailOpt_P, xmlFaxAutoOpt_P, "ENGLISH")

                            ' A communication preference reply without Success is appended raw to
                            ' sErrors; a False return adds nothing.
                            If LORDATIX_Interface.ProcessLORDATIX_WS(enFNCodesToTW.fnLORDATIX_TW_LORDATIX_WS, enQuePrio.HighestPriority, 30000) Then
                                If InStr(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success", CompareMethod.Text) > 0 Then
                                Else
                                    sErrors = sErrors & LORDATIX_Interface.LORDATIX_WS_RET_XML & vbNewLine & vbNewLine
                                End If
                            Else
                            End If

                            ' Unlike the existing-member path, the stored partner code is not
                            ' checked here. SelectedValue is compared late-bound, which Option
                            ' Strict Off permits.
                            If optMiles.Checked AndAlso cboPartners.SelectedValue > 0 Then
                                'Build Partner XML String
                                LORDATIX_Interface.LORDATIX_WS_XML = TW_LORDATIX_WS_lordatixProfileEarningPrefSet(cboPartners.SelectedValue, txtPartnerAccNum.Text,
                                           sEMailPromoOpt, sReceiveMailOpt)

                                If Not LORDATIX_Interface.ProcessLORDATIX_WS(enFNCodesToTW.fnLORDATIX_TW_LORDATIX_WS, enQuePrio.HighestPriority, 30000) Then
                                Else
                                    If InStr(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success", CompareMethod.Text) > 0 Then
                                    Else
                                        ' A partner failure adds an explanatory message followed
                                        ' by the raw reply; the member remains enrolled.
                                        sErrors = sErrors & m_sMsg_0xe9cbc6a2_There_were_errors_enrolling_mem & ", " & m_sMsg_0xad994289_therefore_they_have_been_enrol & vbNewLine & vbNewLine
                                        sErrors = sErrors & LORDATIX_Interface.LORDATIX_WS_RET_XML & vbNewLine & vbNewLine
                                    End If
                                End If
                            End If ''***optMiles.Checked ANd cboPartners.SelectedValue > 0

                        End If

                        ' The confirmation shows the new number, the tier and any collected token
                        ' or preference errors, so partial failures are reported without undoing
                        ' the enrolment.
                        MsgBox(m_sMsg_0x7c0e34d0_Successfully_enrolled & " '" & LORDATIX_Interface.GivenName & " " & LORDATIX_Interface.SurName &
                                        "' !" & vbCrLf & vbCrLf & m_sMsg_0x0011e050_New_LORDATIX_Number & ": '" & LORDATIX_Interface.MemberNumber & "' " &
                                        m_sMsg_0x204a2513_Tier_Level & ": " & LORDATIX_Interface.ClubTier & vbCrLf & vbCrLf & sErrors)

                        ' Prints through pbPrintRep with the member's details, joining the two
                        ' address lines with a space.
                        pbPrintRep(LORDATIX_Interface.MemberNumber, LORDATIX_Interface.GivenName, LORDATIX_Interface.SurName,
                                           LORDATIX_Interface.AddressLine1 & " " & LORDATIX_Interface.AddressLine2,
                                           LORDATIX_Interface.City, LORDATIX_Interface.StateCode, LORDATIX_Interface.PostalCode)

                        LORDATIXMode = enLORDATIXMode.LORDATIX_Enroll

                        DialogResult = DialogResult.OK
                        Me.Close()
                    Else
                        ' Builds the same per-error list as the existing-member path, here from
                        ' the enrolment reply.
                        sErrors = ""
                        For I = 1 To CountXML(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "</Errors>", "<Error")
                            sErrCode = GetXML(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "Code", "'", I, False)
                            sErrType = GetXML(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "Type", "'", I, False)
                            sErrMsg = GetXML(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "ShortText", "'", I, False)
                            If sErrMsg = "" Then
                                sErrMsg = GetXML(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "<Error", ">", I, False)
                            End If
                            sErrors = sErrors & vbCrLf & m_sMsg_0x48045d00_Error_Code & ": " & sErrCode & " " & m_sMsg_0x00053e65_Type & ": " & sErrType & " '" & sErrMsg & "'" & vbCrLf
                        Next

                        MsgBox(m_sMsg_0xfc12be9d_Enroll_Unsuccessful & vbCrLf & sErrors)
                    End If

                Else ''***If ProcessLORDATIX_WS(fnLORDATIX_TW_LORDATIX_WS_OTA_NameAddressChg, enQuePrio.HighestPriority) Then
                    ' When the enrolment request returns False, the user gets a timeout warning.
                    ' OK leaves the form open, and Cancel closes it with DialogResult.Cancel.
                    If MsgBox(m_sMsg_0xcc5522a9_A_timeout_has_occurred_but_the_ & " " & vbCrLf & vbCrLf &
                                         m_sMsg_0xda87f560_Please_wait_10_minutes_and_perf & vbCrLf & vbCrLf &
                                         m_sMsg_0x7736612a_Click_OK_to_continue_or_Cancel_, MsgBoxStyle.OkCancel,
                                         m_sMsg_0x2610af9a_TimeOut_Error) = MsgBoxResult.Cancel Then
                        DialogResult = DialogResult.Cancel
                        Me.Close()
                    End If
                End If
            End If

        Catch ex As Exception
            ' Resets the cursor before showing the exception text; the form stays open.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MsgBox(ex.Message)
        End Try

        ' Runs after both the normal path and the Catch block.
        xmlDoc = Nothing
        xmlNodes = Nothing
    End Sub

    ''' <summary>
    ''' Returns a PromoInfo table built from the promotions reply for the given member, or Nothing
    ''' when the two-way device check fails. Errors are rethrown to the caller rather than shown
    ''' here.
    ''' </summary>
    Private Function GetPromotions(strLORDATIXNumber As String) As DataTable
        Dim xmlDoc As New XmlDocument

        Dim dtPromotions As New DataTable

        Try

            ' When the CRZalriTro2 license flag is set, device "CR2" must report active. Otherwise
            ' the user is told and Nothing is returned, and the Finally block still resets the
            ' cursor.
            If LicenseKey.CRZalriTro2 AndAlso _
                Not DeviceServer.isDevActive("CR2", 15000) Then
                MsgBox(m_sMsg_0xd954de31_Two_Way_interface_is_not_active, MsgBoxStyle.OkOnly, m_sMsg_0x407fa361_Failed)
                Return Nothing
            End If

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' This overwrites the member number on the shared LORDATIX_Interface, which the enrolment
            ' code also reads.
            LORDATIX_Interface.MemberNumber = strLORDATIXNumber

            '*********************************************************
            '* TW_LORDATIX_WS_GetToken Translation
            '*********************************************************
            If LORDATIX_Interface.SecurityToken = "" OrElse DateDiff(DateInterval.Minute, LORDATIX_Interface.SecTokenTimeStamp, Now) > 30 Then
                LORDATIX_Interface.LORDATIX_WS_XML = TW_LORDATIX_WS_GetToken(LORDATIX_Interface.MemberNumber)

                If Not LORDATIX_Interface.ProcessLORDATIX_WS(enFNCodesToTW.fnLORDATIX_TW_LORDATIX_WS, enQuePrio.HighestPriority, 30000) Then
                Else
                    If InStr(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success", CompareMethod.Text) > 0 Then
                        LORDATIX_Interface.SecurityToken = GetXML(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<bwi:BwiInfo", "<bwi:SessionToken", ">", 1, False)
                        LORDATIX_Interface.SecTokenTimeStamp = Now()
                    Else
                        ' A failed token reply raises an exception carrying either the first
                        ' error's short text, with the same <Error fallback as in enrolment, or
                        ' the SOAP faultstring. The Catch below rethrows it.
                        If InStr(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Error", CompareMethod.Text) > 0 Then
                            Dim sError As String = GetXML(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "ShortText", "'", 1, False)
                            If sError = "" Then
                                sError = GetXML(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "<Error", ">", 1, False)
                            End If

                            Throw New Exception(m_sMsg_0xff036f8e_Error_obtaining_Security_Token & ": " & sError)

                        ElseIf InStr(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<fault", CompareMethod.Text) > 0 Then
                            Dim sError As String = GetXML(LORDATIX_Interface.LORDATIX_WS_RET_XML, "", "<faultstring", ">", 1, False)
                            Throw New Exception(m_sMsg_0xff036f8e_Error_obtaining_Security_Token & ": " & sError)
                        End If

                    End If

                End If
            End If

            ' Reaching this check without a token ends in the Could not obtain Security Token
            ' exception.
            If LORDATIX_Interface.SecurityToken <> "" Then
                '*********************************************************
                '* TW_LORDATIX_WS_GetPromotions Translation
                '*********************************************************
                LORDATIX_Interface.LORDATIX_WS_XML = TW_LORDATIX_WS_GetPromotions(LORDATIX_Interface.MemberNumber)

                ' If ProcessLORDATIX_WS returns False, or the reply has no Success, Error or fault
                ' marker, the method returns the table still empty and without columns.
                If LORDATIX_Interface.ProcessLORDATIX_WS(enFNCodesToTW.fnLORDATIX_TW_LORDATIX_WS, enQuePrio.HighestPriority, 30000) Then
                    If InStr(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success", CompareMethod.Text) > 0 Then
                        xmlDoc.LoadXml(LORDATIX_Interface.LORDATIX_WS_RET_XML)

                        Dim dcRegister As DataColumn
                        Dim dcPromoID As DataColumn
                        Dim dcPromoCode As DataColumn
                        Dim dcPromoTitle As DataColumn
                        Dim dcStartDate As DataColumn
                        Dim dcEndDate As DataColumn
                        Dim dcPromoDesc As DataColumn
                        Dim dcTermsConditions As DataColumn
                        Dim dcProcessThroughDate As DataColumn
                        Dim dcRegistrationRequired As DataColumn
                        Dim dcRegisterDate As DataColumn
                        Dim dcRegisterCategory As DataColumn
                        Dim dcEarnCategory As DataColumn
                        Dim dcPrint As DataColumn

                        ' The table name matches the XML element name, and the column names match
                        ' each PromoInfo element's child names. The Case Else branch below relies
                        ' on that match.
                        dtPromotions.TableName = "PromoInfo"

                        dcPromoID = dtPromotions.Columns.Add("PromoID", Type.GetType("System.Int32"))
                        ' Register cannot be null and starts False; it becomes True only when a
                        ' RegisterDate value is present.
                        dcRegister = dtPromotions.Columns.Add("Register", Type.GetType("System.Boolean"))
                        dcRegister.AllowDBNull = False
                        dcRegister.DefaultValue = False 'Not Registered

                        dcPromoCode = dtPromotions.Columns.Add("PromoCode", Type.GetType("System.String"))
                        dcPromoTitle = dtPromotions.Columns.Add("PromoTitle", Type.GetType("System.String"))
                        dcStartDate = dtPromotions.Columns.Add("StartDate", Type.GetType("System.DateTime"))
                        dcEndDate = dtPromotions.Columns.Add("EndDate", Type.GetType("System.DateTime"))
                        dcPromoDesc = dtPromotions.Columns.Add("PromoDesc", Type.GetType("System.String"))
                        dcTermsConditions = dtPromotions.Columns.Add("TermsConditions", Type.GetType("System.String"))
                        dcProcessThroughDate = dtPromotions.Columns.Add("ProcessThroughDate", Type.GetType("System.DateTime"))
                        ' RegistrationRequired likewise cannot be null and stays False unless the
                        ' reply says "Y".
                        dcRegistrationRequired = dtPromotions.Columns.Add("RegistrationRequired", Type.GetType("System.Boolean"))
                        dcRegistrationRequired.AllowDBNull = False
                        dcRegistrationRequired.DefaultValue = False
                        dcRegisterDate = dtPromotions.Columns.Add("RegisterDate", Type.GetType("System.DateTime"))
                        dcRegisterCategory = dtPromotions.Columns.Add("RegisterCategory", Type.GetType("System.String"))
                        dcEarnCategory = dtPromotions.Columns.Add("EarnCategory", Type.GetType("System.String"))
                        ' Print starts True, so every promotion is initially marked for printing.
                        dcPrint = dtPromotions.Columns.Add("Print", Type.GetType("System.Boolean"))
                        dcPrint.AllowDBNull = False
                        dcPrint.DefaultValue = True

                        ' GetElementsByTagName finds PromoInfo elements at any depth, and each one
                        ' becomes one row.
                        For Each xmlPromoInfo As XmlNode In xmlDoc.GetElementsByTagName("PromoInfo")

                            Dim drPromotions As DataRow

                            drPromotions = dtPromotions.NewRow

                            For Each xmlPromoChild As XmlNode In xmlPromoInfo.ChildNodes

                                Select Case xmlPromoChild.Name
                                    Case "PromoID"
                                        ' The ID comes from the element's ID attribute and goes
                                        ' into the Int32 column, so a value that does not convert
                                        ' raises an error during the assignment.
                                        drPromotions("PromoID") = xmlPromoChild.Attributes("ID").Value

                                    Case "ProcessThroughDate", "RegisterDate", "StartDate", "EndDate"
                                        ' An empty date element is stored as DBNull.
                                        If xmlPromoChild.InnerText = "" Then
                                            drPromotions(xmlPromoChild.Name) = DBNull.Value
                                        Else
                                            ' A dash at position 5 in a value of at least 10
                                            ' characters marks a yyyy-mm-dd style value, which
                                            ' OTA_Date2VM converts. Anything else is parsed by
                                            ' VM_Date.ParseUS.
                                            If InStr(xmlPromoChild.InnerText, "-", CompareMethod.Text) = 5 AndAlso xmlPromoChild.InnerText.Length >= 10 Then

                                                drPromotions(xmlPromoChild.Name) = VM_Xml.OTA_Date2VM(xmlPromoChild.InnerText)

                                            Else
                                                drPromotions(xmlPromoChild.Name) = VM_Date.ParseUS(xmlPromoChild.InnerText)
                                            End If

                                            ' A non-empty RegisterDate means the member is already
                                            ' registered for the promotion.
                                            If xmlPromoChild.Name = "RegisterDate" Then
                                                drPromotions("Register") = True
                                            End If
                                        End If

                                    Case "RegistrationRequired"
                                        ' Only "Y", in any case, sets True; any other value keeps
                                        ' the False default.
                                        If UCase(xmlPromoChild.InnerText) = "Y" Then
                                            drPromotions(xmlPromoChild.Name) = True
                                        End If

                                    Case Else
                                        ' Any other child is stored as text under the column of
                                        ' the same name. A child name with no matching column
                                        ' makes the DataRow indexer throw, which aborts the whole
                                        ' lookup.
                                        drPromotions(xmlPromoChild.Name) = xmlPromoChild.InnerText

                                End Select

                            Next

                            ' The row is added only after all its children are read, so column
                            ' defaults cover any children that are absent.
                            dtPromotions.Rows.Add(drPromotions)

                        Next

                    ElseIf InStr(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Error", CompareMethod.Text) > 0 Then

                        ' An error reply becomes an exception using the first error's short text,
                        ' falling back to the value read after the <Error tag.
                        Dim sError As String = GetXML(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "ShortText", "'", 1, False)
                        If sError = "" Then
                            sError = GetXML(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "<Error", ">", 1, False)
                        End If

                        Throw New Exception(m_sMsg_0x3b0ecffc_Error_retrieving_promotions & ": " & sError)
                    ElseIf InStr(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<fault", CompareMethod.Text) > 0 Then

                        ' A SOAP fault becomes an exception carrying its faultstring.
                        Dim sError As String = GetXML(LORDATIX_Interface.LORDATIX_WS_RET_XML, "", "<faultstring", ">", 1, False)
                        Throw New Exception(m_sMsg_0x3b0ecffc_Error_retrieving_promotions & ": " & sError)
                    End If

                End If
            Else
                ' Raised when no token is cached and none could be obtained.
                Throw New Exception(m_sMsg_0xdeb2b652_Could_not_obtain_Security_Token)
            End If

            Return dtPromotions
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = Cursors.Default
            ' Rethrows only the message, so the caller sees the text but not the original
            ' exception type or stack trace.
            Throw New Exception(ex.Message)
        Finally
            ' Finally resets the cursor on every exit, including the Return Nothing path and the
            ' normal return.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Closes the form with DialogResult.Cancel and leaves LORDATIXMode untouched.
    ''' </summary>
    Private Sub pbCancel_Click(sender As Object, e As EventArgs) Handles pbCancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
