' Declares the lookup form's mode values and refreshes a loyalty member's profile.
' updateLordatixGuestInfo first resolves a guest history id, either from the form field or by
' looking up the member number, and then loads or creates that guest's cached info row. It asks
' the web service for a session token and, if it has one, for the profile details. It copies the
' parsed fields onto LORDATIX_Interface and into the row, saves the row, and finally calls
' populateLordatixProfileDetails. Each ProcessLORDATIX_WS call depends on LORDATIX_WS_XML being
' set just before it.
Option Compare Text
Option Strict Off
Option Explicit On
Imports BelroVan.Business.Globals

Partial Public Class frmLORDATIXLookup
	Inherits System.Windows.Forms.Form



	''' <summary>
	''' LORDATIX_Error is -1, which keeps it apart from the non-negative working modes.
	''' </summary>
	Public Enum enLORDATIXMode
		LORDATIX_Error = -1
		LORDATIX_Lookup = 0
		LORDATIX_Enroll = 1
		'the reservation screen's result cases for these take no action; this form sets neither
		LORDATIX_OK = 2
		LORDATIX_Create = 3
	End Enum



    Private Sub updateLordatixGuestInfo()
        ' This becomes True only when the profile response reports Success, and it is passed on at
        ' the end.
        Dim isProfilePopulated As Boolean = False
        Dim tblLordatixGuestInfo As DataTable
        Dim dr As DataRow
        ' This stays False when no guest history id can be resolved. The profile is still fetched
        ' and shown in that case, but nothing is saved.
        Dim doProcessDR As Boolean = False
        ' VB names ignore case, so guestHistoryId and GuestHistoryId below are the same field.
        If guestHistoryId > 0 Then
            doProcessDR = True
        Else
            Dim dtGuestByFMNum As DataTable =  BelroVan.Business.DeviceInterface.GetGuestByFMNum(LORDATIX_Interface.MemberNumber)
            If dtGuestByFMNum IsNot Nothing AndAlso dtGuestByFMNum.Rows.Count > 0 Then
                ' The found id is stored in the field, so a later call takes the first branch
                ' whenever it is positive.
                guestHistoryId = dtGuestByFMNum.Rows(0).Item("GuestHistoryID")
                doProcessDR = True
            End If
        End If

        If doProcessDR Then
            tblLordatixGuestInfo = BelroVan.Business.TwoWay.GetLORDATIXGuestInfoByID(GuestHistoryId)
            ' If no cached row exists, a detached row is created here. It is added to the table
            ' only after it has been filled, below.
            If tblLordatixGuestInfo.Rows.Count = 0 Then
                dr = tblLordatixGuestInfo.NewRow
            Else
                dr = tblLordatixGuestInfo.Rows(0)
            End If
        End If


        Dim lordatixStatusXml As New Xml.XmlDocument
        LORDATIX_Interface.LORDATIX_WS_XML = BelroVan.Business.TwoWay.TW_LORDATIX_WS_GetToken(LORDATIX_Interface.MemberNumber)
        If LORDATIX_Interface.ProcessLORDATIX_WS(BelroVan.Business.enFNCodesToTW.FN_LORDATIX_WS_StatusQuery, BelroVan.Business.enQuePrio.PtoP_Imm, 30000) Then
            ' InStr returns 0 when the text is absent. Success is therefore a case-insensitive
            ' substring test on the raw response, not a parse.
            If InStr(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success", CompareMethod.Text) > 0 Then
                LORDATIX_Interface.SecurityToken = BelroVan.Business.VM_Xml.GetXML(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<bwi:BwiInfo", "<bwi:SessionToken", ">", 1, False)
                LORDATIX_Interface.SecTokenTimeStamp = Now()
            Else
                ' A response without Success clears the token. If the call itself fails, the
                ' earlier token is kept and can still be used for the profile request.
                LORDATIX_Interface.SecurityToken = ""
            End If
        End If

        If LORDATIX_Interface.SecurityToken <> "" Then
            LORDATIX_Interface.LORDATIX_WS_XML = BelroVan.Business.TwoWay.TW_LORDATIX_WS_lordatixProfileDetailsGet(LORDATIX_Interface.MemberNumber)
            ' The same function code is used for the token request and the profile request. What
            ' is asked for comes from LORDATIX_WS_XML, set just above.
            If LORDATIX_Interface.ProcessLORDATIX_WS(BelroVan.Business.enFNCodesToTW.FN_LORDATIX_WS_StatusQuery, BelroVan.Business.enQuePrio.PtoP_Imm, 30000) Then
                If InStr(LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success", CompareMethod.Text) > 0 Then
                    isProfilePopulated = True
                    ' Every tag read below must be present in the response, because Item(0) of an
                    ' empty list yields Nothing. Each value comes from the first element with that
                    ' tag name.
                    lordatixStatusXml.LoadXml(LORDATIX_Interface.LORDATIX_WS_RET_XML)

                    LORDATIX_Interface.Title = lordatixStatusXml.GetElementsByTagName("NamePrefix").Item(0).InnerText
                    LORDATIX_Interface.GivenName = lordatixStatusXml.GetElementsByTagName("GivenName").Item(0).InnerText
                    LORDATIX_Interface.MiddleName = lordatixStatusXml.GetElementsByTagName("MiddleName").Item(0).InnerText
                    LORDATIX_Interface.SurName = lordatixStatusXml.GetElementsByTagName("Surname").Item(0).InnerText
                    LORDATIX_Interface.Suffix = lordatixStatusXml.GetElementsByTagName("NameSuffix").Item(0).InnerText


                    LORDATIX_Interface.ClubTier = lordatixStatusXml.GetElementsByTagName("LoyalLevel").Item(0).InnerText
                    ' CInt converts numeric text, for example "1500" becomes 1500, and it throws
                    ' on text that is not numeric.
                    LORDATIX_Interface.PointBalance = CInt(lordatixStatusXml.GetElementsByTagName("PointsBalance").Item(0).InnerText)
                    LORDATIX_Interface.ProgramCode = lordatixStatusXml.GetElementsByTagName("ProgramCode").Item(0).InnerText
                    LORDATIX_Interface.NightsToMaintainTier = CInt(lordatixStatusXml.GetElementsByTagName("NightsToMaintainStatus").Item(0).InnerText)
                    LORDATIX_Interface.NightsToNextTier = CInt(lordatixStatusXml.GetElementsByTagName("NightsToNextTier").Item(0).InnerText)
                    ' The expiry stays as raw text here and is converted only when it is written
                    ' to the row.
                    LORDATIX_Interface.PointsExpireDate = lordatixStatusXml.GetElementsByTagName("TierExpiryDate").Item(0).InnerText


                    If doProcessDR Then
                        dr.BeginEdit()
                        dr.Item("GuestHistoryID") = GuestHistoryId
                        dr.Item("Title") = LORDATIX_Interface.Title
                        dr.Item("GivenName") = LORDATIX_Interface.GivenName
                        dr.Item("MiddleName") = LORDATIX_Interface.MiddleName
                        dr.Item("SurName") = LORDATIX_Interface.SurName
                        dr.Item("Suffix") = LORDATIX_Interface.Suffix
                        dr.Item("PointsBalance") = LORDATIX_Interface.PointBalance
                        dr.Item("NightsToMaintainTier") = LORDATIX_Interface.NightsToMaintainTier
                        dr.Item("NightsToNextTier") = LORDATIX_Interface.NightsToNextTier
                        ' The date column is written only when the text parses as a date.
                        ' Otherwise an existing row keeps its old value.
                        If LORDATIX_Interface.PointsExpireDate <> "" AndAlso IsDate(LORDATIX_Interface.PointsExpireDate) Then dr.Item("PointsExpireDate") = CDate(LORDATIX_Interface.PointsExpireDate)
                        dr.Item("LastUpdated") = System.DateTime.Now
                        dr.EndEdit()
                        LORDATIX_Interface.LastUpdated = dr.Item("LastUpdated")

                        ' Only a row made by NewRow is added here. A row that was already loaded
                        ' is already part of the table.
                        If tblLordatixGuestInfo.Rows.Count = 0 Then tblLordatixGuestInfo.Rows.Add(dr)
                        SQLServer.UpdateByDataTable(tblLordatixGuestInfo, "")

                        ' The promotion code id is refreshed only when a guest row was saved.
                        LORDATIX_Interface.BWPromotionCodeID = BelroVan.Business.TwoWay.GetLORDATIX_ProgramID(LORDATIX_Interface.ProgramCode)
                    End If
                End If
            End If
        End If
        ' This is called on every path, including a missing token or a failed profile response,
        ' and the flag tells it which case occurred.
        populateLordatixProfileDetails(isProfilePopulated)
    End Sub

End Class
