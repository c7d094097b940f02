' Fetches CRS rate-level check data from the LORDATIX web service, turns the XML reply into five
' caller-supplied DataTables, and handles two settings checkboxes on the form.
' GetRLCheckConversion first asks the user for the room type combo choice and stores "Y" or "N" in
' Globals.LORDATIX_Interface.RoomTypeComboYN. Only then does it call ProcessLORDATIX_WS and read
' LORDATIX_WS_RET_XML from that same shared object. The currency handler confirms with the user,
' saves the setting through mdtSystemParam and runs the conversion. The SureStay handler rebuilds
' the form by calling its closing and load handlers. Option Compare Text makes every string =, <>
' and Select Case in this file case-insensitive, so XML element names match regardless of case.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frmSetIntAccBWTW
    Inherits System.Windows.Forms.Form

#Region " Enums "

    ''' <summary>
    ''' Members run from 0 to 5 with no gaps, so each value can be cast to Integer and used as a
    ''' position.
    ''' </summary>
    Public Enum eRLAllocGridCol
        TW_RateLevelID = 0
        Allow = 1
        RLCode = 2
        Alloc = 3
        Changed = 4
        RLID = 5
    End Enum

    ''' <summary>
    ''' Values run from 0 to 6; the open/close pair holds the two lowest values and the five single
    ''' commands follow at 2 to 6.
    ''' </summary>
    Public Enum eCmdType
        PCLOSE = 0                  'Proxy Close Interface to include overall, specific, rate, guarantee and status
        POPEN = 1                   'Proxy Open Interface to include overall, specific, rate, guarantee and status
        POVERALL = 2                'Proxy Overall Command
        PSPECIFIC = 3               'Proxy Specific Command
        PGUARANTEE = 4              'Proxy Guarantee Command
        PRATE = 5                   'Proxy Rate Command
        PSTATUS = 6                 'Proxy Status Command
    End Enum

#End Region

#Region " Messages "
#End Region

#Region " Member Variables "

#End Region

#Region " Functions "

    ''' <summary>
    ''' The five tables are filled in place. The caller must pass instantiated tables that have no
    ''' columns yet, because this method sets their names and adds their columns itself. Adding a
    ''' column name a second time raises a duplicate-name error, so the same table objects cannot be
    ''' reused for a second call. If the service call returns False, or the reply carries a blank
    ''' message, the tables are left without columns and no error is raised.
    ''' </summary>
    Private Sub GetRLCheckConversion(ByRef dtCRSRLMasterInfo As DataTable, ByRef dtCRSRLRoomTypeHeaders As DataTable, ByRef dtCRSRLRateHeaders As DataTable, ByRef dtCRSRLRatePlanRoomTypeCombos As DataTable, ByRef dtCRSRLRatePlansGTDChangeHeaders As DataTable)
        Dim xDoc As New System.Xml.XmlDocument
        Dim xNode As System.Xml.XmlNode
        Dim xNodes As System.Xml.XmlNodeList
        Dim xChildNode As System.Xml.XmlNode
        Dim xChildInNode As System.Xml.XmlNode
        Dim xGrandChildInNode As System.Xml.XmlNode
        Dim sID() As String
        Dim drNew As DataRow
        Dim drNewRoomTypeHeaders As DataRow
        Dim drNewRateHeaders As DataRow
        Dim drNewRatePlanRoomTypeCombos As DataRow
        Dim drNewRatePlansGTDChangeHeaders As DataRow

        Try
            ' The answer is written to the shared interface object before ProcessLORDATIX_WS runs,
            ' so the flag is already in place when that call is made.
            If MsgBox(m_sMsg_Comparing_CRS_Vs_PMS_Data & vbNewLine & vbNewLine & m_sMsg_Do_you_want_to_include_Ra, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Globals.LORDATIX_Interface.RoomTypeComboYN = "Y"
            Else
                Globals.LORDATIX_Interface.RoomTypeComboYN = "N"
            End If

            ' The wait cursor is restored both in the Catch and in the Finally below, so it resets
            ' whether the call succeeds or fails.
            Cursor.Current = Cursors.WaitCursor
            ' When this returns False the whole parse is skipped silently. The reply text is then
            ' read from LORDATIX_WS_RET_XML on the same shared object.
            If Globals.LORDATIX_Interface.ProcessLORDATIX_WS(enFNCodesToTW.R224_GetCRSRLCheckData, enQuePrio.VeryHigh, 305000) Then
                ' Parse only when there is no Success element at all (and the reply is no fault),
                ' or an empty one such as <Success/>. A Success element with content, or a fault,
                ' drops to the branches below and is read as a message.
                If Not InStr(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success", vbTextCompare) > 0 AndAlso Not InStr(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<fault", vbTextCompare) > 0 OrElse _
                    InStr(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success/>", vbTextCompare) > 0 OrElse _
                    InStr(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success />", vbTextCompare) > 0 Then
                    ' Malformed XML throws here and reaches the outer Catch, which rethrows only
                    ' the message.
                    xDoc.LoadXml(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML)

                    'CRSRLMasterInfo
                    dtCRSRLMasterInfo.TableName = "CRSRLMasterInfo"
                    ' Column types matter: values assigned later are converted to these types by
                    ' the DataRow, and a value that does not convert throws.
                    dtCRSRLMasterInfo.Columns.Add("SequenceNum", GetType(Integer))
                    dtCRSRLMasterInfo.Columns.Add("Version", GetType(Decimal))
                    dtCRSRLMasterInfo.Columns.Add("Success", GetType(String))
                    dtCRSRLMasterInfo.Columns.Add("PropertyID", GetType(Integer))
                    dtCRSRLMasterInfo.Columns.Add("HotelCode", GetType(String))
                    dtCRSRLMasterInfo.Columns.Add("HotelName", GetType(String))
                    dtCRSRLMasterInfo.Columns.Add("Vendor", GetType(String))

                    'RoomTypeHeaders
                    dtCRSRLRoomTypeHeaders.TableName = "RoomTypeHeaders"
                    dtCRSRLRoomTypeHeaders.Columns.Add("RTHeaderBedType", GetType(String))
                    dtCRSRLRoomTypeHeaders.Columns.Add("RTHeaderQualifier", GetType(String))
                    dtCRSRLRoomTypeHeaders.Columns.Add("RTHeaderMealPlan", GetType(String))
                    dtCRSRLRoomTypeHeaders.Columns.Add("RTHeaderShortRoomDescription", GetType(String))
                    ' Both adult counts are Int16 columns. The Integer values from CInt are
                    ' narrowed when they are assigned, so counts must fit the Short range.
                    dtCRSRLRoomTypeHeaders.Columns.Add("RTHeaderMinAdults", GetType(Short))
                    dtCRSRLRoomTypeHeaders.Columns.Add("RTHeaderMaxAdults", GetType(Short))

                    'RateHeaders
                    dtCRSRLRateHeaders.TableName = "RateHeaders"
                    dtCRSRLRateHeaders.Columns.Add("RHRateCode", GetType(String))
                    dtCRSRLRateHeaders.Columns.Add("RHRateCategory", GetType(String))
                    dtCRSRLRateHeaders.Columns.Add("RHRateLevel", GetType(String))
                    dtCRSRLRateHeaders.Columns.Add("RHBaseRateCode", GetType(String))
                    dtCRSRLRateHeaders.Columns.Add("RHBaseRateForStatus", GetType(String))
                    dtCRSRLRateHeaders.Columns.Add("RHFlatOrPercentageIndicator", GetType(String))
                    ' The inactive date is kept as the raw trimmed text; no date parsing happens
                    ' here.
                    dtCRSRLRateHeaders.Columns.Add("RHInActiveDate", GetType(String))
                    dtCRSRLRateHeaders.Columns.Add("RHSendRateToCRS", GetType(String))
                    dtCRSRLRateHeaders.Columns.Add("RHSendStatusToCRS", GetType(String))

                    'RatePlanRoomTypeCombos
                    dtCRSRLRatePlanRoomTypeCombos.TableName = "RatePlanRoomTypeCombos"
                    dtCRSRLRatePlanRoomTypeCombos.Columns.Add("RTCRatePlan", GetType(String))
                    dtCRSRLRatePlanRoomTypeCombos.Columns.Add("RTCFlatOrPercentIndicator", GetType(String))
                    dtCRSRLRatePlanRoomTypeCombos.Columns.Add("RTCRoomType", GetType(String))
                    dtCRSRLRatePlanRoomTypeCombos.Columns.Add("RTCQualifierCode", GetType(String))
                    dtCRSRLRatePlanRoomTypeCombos.Columns.Add("RTCMealPlan", GetType(String))
                    dtCRSRLRatePlanRoomTypeCombos.Columns.Add("RTCLongRoomDescription", GetType(String))

                    'RatePlansGTDChangeHeaders
                    dtCRSRLRatePlansGTDChangeHeaders.TableName = "RatePlansGTDChangeHeaders"
                    dtCRSRLRatePlansGTDChangeHeaders.Columns.Add("GTDRateCode", GetType(String))
                    dtCRSRLRatePlansGTDChangeHeaders.Columns.Add("GTDSendIndicator", GetType(String))

                    'CRSRLMasterInfo
                    For Each xNode In xDoc.GetElementsByTagName("BWI_CheckConversionGetRS")
                        If Not xNode Is Nothing Then
                            drNew = dtCRSRLMasterInfo.NewRow
                            ' The SequenceNmbr attribute must be present: a missing attribute
                            ' makes Attributes(...) return Nothing, .Value fails, and the whole
                            ' call ends in the outer Catch. An empty value stores DBNull instead.
                            ' Example: " 12 " becomes 12.
                            If xNode.Attributes("SequenceNmbr").Value <> "" Then
                                drNew("SequenceNum") = CInt(Trim(xNode.Attributes("SequenceNmbr").Value))
                            Else
                                drNew("SequenceNum") = DBNull.Value
                            End If
                            If xNode.Attributes("Version").Value <> "" Then
                                ' CDec parses the trimmed text using the current culture's number
                                ' format. For example, "2.5" gives 2.5 under a culture that uses a
                                ' dot as the decimal mark.
                                drNew("Version") = CDec(Trim(xNode.Attributes("Version").Value))
                            Else
                                drNew("Version") = DBNull.Value
                            End If
                            ' A Property child fills PropertyID and triggers the document-wide
                            ' header lookups. Every other child is written to the master column
                            ' that has its element name, in the final branches of this loop.
                            For Each xChildNode In xNode.ChildNodes
                                If xChildNode.Name = "Property" Then
                                    ' As with the root attributes, a Property element without a
                                    ' PropertyID attribute aborts the call, while an empty one
                                    ' gives DBNull.
                                    If xChildNode.Attributes("PropertyID").Value <> "" Then
                                        drNew("PropertyID") = CInt(Trim(xChildNode.Attributes("PropertyID").Value))
                                    Else
                                        drNew("PropertyID") = DBNull.Value
                                    End If
                                    'Retrieve field data from 'PropertyInfoHeader' node
                                    xNodes = xDoc.GetElementsByTagName("PropertyInfoHeader")
                                    For Each xChildInNode In xNodes
                                        If Not xChildInNode Is Nothing Then
                                            ' A header with no child nodes is skipped. A header
                                            ' holding only text still has a child node, so it
                                            ' passes this test but matches no Case.
                                            If xChildInNode.ChildNodes.Count > 0 Then
                                                For Each xGrandChildInNode In xChildInNode.ChildNodes
                                                    If Not xGrandChildInNode Is Nothing Then
                                                        Select Case xGrandChildInNode.Name
                                                            Case "HotelCode"
                                                                drNew("HotelCode") = Trim(xGrandChildInNode.InnerText)

                                                            Case "HotelName"
                                                                drNew("HotelName") = Trim(xGrandChildInNode.InnerText)

                                                            Case "Vendor"
                                                                drNew("Vendor") = Trim(xGrandChildInNode.InnerText)

                                                        End Select
                                                    End If
                                                Next
                                            End If
                                        End If
                                    Next
                                    'Retrieve field data from 'RoomTypesHeader' node
                                    xNodes = xDoc.GetElementsByTagName("RoomTypesHeader")
                                    ' Each RoomTypesHeader element that has children produces one
                                    ' row. Elements inside it that match no Case are ignored, and
                                    ' their columns stay DBNull.
                                    For Each xChildInNode In xNodes
                                        If Not xChildInNode Is Nothing Then
                                            If xChildInNode.ChildNodes.Count > 0 Then
                                                drNewRoomTypeHeaders = dtCRSRLRoomTypeHeaders.NewRow
                                                For Each xGrandChildInNode In xChildInNode.ChildNodes
                                                    If Not xGrandChildInNode Is Nothing Then
                                                        Select Case xGrandChildInNode.Name
                                                            Case "RoomType"
                                                                Try
                                                                    If xGrandChildInNode.InnerText <> "" Then
                                                                        ' The RoomType text is split on the pipe character
                                                                        ' into bed type, qualifier and meal plan. Example:
                                                                        ' "A|B|C" fills all three columns. A plain "A" fills
                                                                        ' only the bed type: reading sID(1) then throws, the
                                                                        ' inner Try swallows the error, and the other two
                                                                        ' columns stay DBNull.
                                                                        sID = Trim(xGrandChildInNode.InnerText).Split("|"c)
                                                                        If Not sID Is Nothing Then
                                                                            If sID.Length > 0 Then
                                                                                Try
                                                                                    drNewRoomTypeHeaders("RTHeaderBedType") = Trim(sID(0))
                                                                                    drNewRoomTypeHeaders("RTHeaderQualifier") = Trim(sID(1))
                                                                                    drNewRoomTypeHeaders("RTHeaderMealPlan") = Trim(sID(2))
                                                                                Catch ex As Exception
                                                                                    'No Error
                                                                                End Try
                                                                            End If
                                                                        End If
                                                                    End If
                                                                Catch ex As Exception
                                                                End Try

                                                            ' Unlike the numeric fields below, an empty
                                                            ' description is stored as an empty string, not
                                                            ' DBNull.
                                                            Case "ShortDescription"
                                                                drNewRoomTypeHeaders("RTHeaderShortRoomDescription") = Trim(xGrandChildInNode.InnerText)

                                                            Case "MinAdults"
                                                                ' Empty text stores DBNull. Otherwise the trimmed
                                                                ' text goes through CInt, so " 2 " becomes 2.
                                                                ' Non-numeric text is not caught locally and aborts
                                                                ' the whole call.
                                                                If xGrandChildInNode.InnerText = "" Then
                                                                    drNewRoomTypeHeaders("RTHeaderMinAdults") = DBNull.Value
                                                                Else
                                                                    drNewRoomTypeHeaders("RTHeaderMinAdults") = CInt(Trim(xGrandChildInNode.InnerText))
                                                                End If

                                                            ' Follows the same rule as MinAdults: empty text
                                                            ' gives DBNull, and text that CInt cannot convert
                                                            ' aborts the call.
                                                            Case "MaxAdults"
                                                                If xGrandChildInNode.InnerText = "" Then
                                                                    drNewRoomTypeHeaders("RTHeaderMaxAdults") = DBNull.Value
                                                                Else
                                                                    drNewRoomTypeHeaders("RTHeaderMaxAdults") = CInt(Trim(xGrandChildInNode.InnerText))
                                                                End If

                                                        End Select
                                                    End If
                                                Next
                                                ' The row is added only after all of the header's
                                                ' children have been read, so any element missing
                                                ' from the header leaves its column DBNull.
                                                dtCRSRLRoomTypeHeaders.Rows.Add(drNewRoomTypeHeaders)
                                            End If
                                        End If
                                    Next
                                    'Retrieve field data from 'RateHeader' node
                                    xNodes = xDoc.GetElementsByTagName("RateHeader")
                                    ' Each RateHeader element that has children gives one row of
                                    ' trimmed strings. An empty element stores an empty string,
                                    ' while a missing element leaves DBNull.
                                    For Each xChildInNode In xNodes
                                        If Not xChildInNode Is Nothing Then
                                            If xChildInNode.ChildNodes.Count > 0 Then
                                                drNewRateHeaders = dtCRSRLRateHeaders.NewRow
                                                For Each xGrandChildInNode In xChildInNode.ChildNodes
                                                    If Not xGrandChildInNode Is Nothing Then
                                                        Select Case xGrandChildInNode.Name
                                                            Case "RateCode"
                                                                drNewRateHeaders("RHRateCode") = Trim(xGrandChildInNode.InnerText)

                                                            Case "Category"
                                                                drNewRateHeaders("RHRateCategory") = Trim(xGrandChildInNode.InnerText)

                                                            Case "RateLevel"
                                                                drNewRateHeaders("RHRateLevel") = Trim(xGrandChildInNode.InnerText)

                                                            Case "BaseRateCode"
                                                                drNewRateHeaders("RHBaseRateCode") = Trim(xGrandChildInNode.InnerText)

                                                            Case "BaseRateForStatus"
                                                                drNewRateHeaders("RHBaseRateForStatus") = Trim(xGrandChildInNode.InnerText)

                                                            Case "FlatOrPercentage"
                                                                drNewRateHeaders("RHFlatOrPercentageIndicator") = Trim(xGrandChildInNode.InnerText)

                                                            ' The element is named InactiveDate, while its
                                                            ' column is RHInActiveDate; under Option Compare
                                                            ' Text the Case match ignores letter case anyway.
                                                            Case "InactiveDate"
                                                                drNewRateHeaders("RHInActiveDate") = Trim(xGrandChildInNode.InnerText)

                                                            Case "SendRateToCRS"
                                                                drNewRateHeaders("RHSendRateToCRS") = Trim(xGrandChildInNode.InnerText)

                                                            Case "SendStatusToCRS"
                                                                drNewRateHeaders("RHSendStatusToCRS") = Trim(xGrandChildInNode.InnerText)

                                                        End Select
                                                    End If
                                                Next
                                                dtCRSRLRateHeaders.Rows.Add(drNewRateHeaders)
                                            End If
                                        End If
                                    Next
                                    'Retrieve field data from 'RatePlanRoomTypeCombo' node
                                    xNodes = xDoc.GetElementsByTagName("RatePlanRoomTypeCombo")
                                    ' RoomType here is stored whole. Unlike the room type header
                                    ' rows, it is not split on the pipe character.
                                    For Each xChildInNode In xNodes
                                        If Not xChildInNode Is Nothing Then
                                            If xChildInNode.ChildNodes.Count > 0 Then
                                                drNewRatePlanRoomTypeCombos = dtCRSRLRatePlanRoomTypeCombos.NewRow
                                                For Each xGrandChildInNode In xChildInNode.ChildNodes
                                                    If Not xGrandChildInNode Is Nothing Then
                                                        Select Case xGrandChildInNode.Name
                                                            Case "RatePlan"
                                                                drNewRatePlanRoomTypeCombos("RTCRatePlan") = Trim(xGrandChildInNode.InnerText)

                                                            ' This is the same element name as in RateHeader,
                                                            ' but here it fills the RTC indicator column.
                                                            Case "FlatOrPercentage"
                                                                drNewRatePlanRoomTypeCombos("RTCFlatOrPercentIndicator") = Trim(xGrandChildInNode.InnerText)

                                                            Case "RoomType"
                                                                drNewRatePlanRoomTypeCombos("RTCRoomType") = Trim(xGrandChildInNode.InnerText)

                                                            Case "QualCode"
                                                                drNewRatePlanRoomTypeCombos("RTCQualifierCode") = Trim(xGrandChildInNode.InnerText)

                                                            Case "MealPlan"
                                                                drNewRatePlanRoomTypeCombos("RTCMealPlan") = Trim(xGrandChildInNode.InnerText)

                                                            Case "LongDescription"
                                                                drNewRatePlanRoomTypeCombos("RTCLongRoomDescription") = Trim(xGrandChildInNode.InnerText)

                                                        End Select
                                                    End If
                                                Next
                                                dtCRSRLRatePlanRoomTypeCombos.Rows.Add(drNewRatePlanRoomTypeCombos)
                                            End If
                                        End If
                                    Next
                                    'Retrieve field data from 'RatePlansGTDChangeHeader' node
                                    xNodes = xDoc.GetElementsByTagName("RatePlansGTDChangeHeader")
                                    ' Each RatePlansGTDChangeHeader element that has children
                                    ' gives one row holding a rate code and a send indicator.
                                    For Each xChildInNode In xNodes
                                        If Not xChildInNode Is Nothing Then
                                            If xChildInNode.ChildNodes.Count > 0 Then
                                                drNewRatePlansGTDChangeHeaders = dtCRSRLRatePlansGTDChangeHeaders.NewRow
                                                For Each xGrandChildInNode In xChildInNode.ChildNodes
                                                    If Not xGrandChildInNode Is Nothing Then
                                                        Select Case xGrandChildInNode.Name
                                                            Case "RateCode"
                                                                drNewRatePlansGTDChangeHeaders("GTDRateCode") = Trim(xGrandChildInNode.InnerText)

                                                            Case "SendGTD"
                                                                ' SendGTD turns empty text into DBNull, unlike
                                                                ' RateCode, which keeps an empty string.
                                                                If xGrandChildInNode.InnerText = "" Then
                                                                    drNewRatePlansGTDChangeHeaders("GTDSendIndicator") = DBNull.Value
                                                                Else
                                                                    drNewRatePlansGTDChangeHeaders("GTDSendIndicator") = Trim(xGrandChildInNode.InnerText)
                                                                End If

                                                        End Select
                                                    End If
                                                Next
                                                dtCRSRLRatePlansGTDChangeHeaders.Rows.Add(drNewRatePlansGTDChangeHeaders)
                                            End If
                                        End If
                                    Next

                                ElseIf xChildNode.InnerText = "" Then
                                    ' The element name is used as the column name, so every child
                                    ' other than Property must match one of the seven master
                                    ' columns or the assignment throws. Example: an empty
                                    ' <Success/> child sets the Success column to DBNull.
                                    drNew(xChildNode.Name) = DBNull.Value
                                Else
                                    drNew(xChildNode.Name) = Trim(xChildNode.InnerText)
                                End If
                            Next
                            ' The master row is added once all children of the root element are
                            ' handled, including the header tables filled along the way.
                            dtCRSRLMasterInfo.Rows.Add(drNew)
                        End If
                    Next

                ElseIf InStr(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success>", vbTextCompare) > 0 Then
                    Dim sMsg As String = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success>", "ShortText", "'", 1, False)
                    If sMsg = "" Then
                        sMsg = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success>", "<Success", ">", 1, False)
                    End If
                    If Not sMsg Is Nothing AndAlso Not sMsg.Trim = "" Then
                        Throw New Exception("Error retrieving CRS RL Check Conversion XML: " & sMsg)
                    End If
                ElseIf InStr(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Error", vbTextCompare) > 0 Then
                    ' Reached when the reply has no usable Success element but contains an Error
                    ' element. The message is taken from ShortText, or from the Error tag itself
                    ' when that is empty.
                    Dim sMsg As String = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "ShortText", "'", 1, False)
                    If sMsg = "" Then
                        sMsg = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "<Error", ">", 1, False)
                    End If
                    If Not sMsg Is Nothing AndAlso Not sMsg.Trim = "" Then
                        Throw New Exception("Error retrieving CRS RL Check Conversion XML: " & sMsg)
                    End If
                ElseIf InStr(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<fault", vbTextCompare) > 0 Then
                    ' A fault reply gives its faultstring as the message; a blank faultstring ends
                    ' the method without an error.
                    Dim sMsg As String = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "", "<faultstring", ">", 1, False)
                    If Not sMsg Is Nothing AndAlso Not sMsg.Trim = "" Then
                        Throw New Exception("Error retrieving CRS RL Check Conversion XML: " & sMsg)
                    End If
                End If
            End If

        Catch ex As Exception
            ' Every failure is rethrown as a plain Exception that carries only the original
            ' message. Callers cannot tell XML, conversion and service errors apart by type, and
            ' the original stack trace is not kept.
            Cursor.Current = Cursors.Default
            Throw New Exception(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' This handler acts only when the box becomes checked outside form loading; clearing the box
    ''' takes no action here.
    ''' </summary>
    Private Sub chkConvertCurrency_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConvertCurrency.CheckedChanged
        If Not mblnLoading AndAlso chkConvertCurrency.Checked Then
            ' A factor of 0 or 1 is refused: the box is cleared and the user is told to set up a
            ' factor first. Any other value, such as 1.35, goes on to the prompts.
            Dim i_Factor As Decimal = TwoWay.GetCurrencyFactor()
            Dim blnConvertExistingReservations As Boolean = False
            Dim blnOKToMarkExisting As Boolean = False

            If i_Factor <> 0 AndAlso i_Factor <> 1 Then
                ' The two prompts combine as follows. Yes then Yes converts existing reservations
                ' and marks them. No then Yes only marks them. Any other pair aborts. Both prompts
                ' default to No.
                If MsgBox("Are the existing BW Originated reservations currently stored in US Dollars?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                    If MsgBox("Do you want to convert the existing BW Originated reservations into the local currency and mark all existing reservations to the current conversion factor?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                        blnConvertExistingReservations = True
                        blnOKToMarkExisting = True
                    End If
                Else
                    If MsgBox("Do you want to mark all existing reservations to the current conversion factor?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                        blnOKToMarkExisting = True
                    End If
                End If

                If blnOKToMarkExisting Then
                    ' The flag is saved to the first system parameter row and pushed to VM_TW
                    ' before ConvertCurrencies runs, so the stored setting is already on during
                    ' the conversion. This handler has no Try, so a missing row or a failed update
                    ' ends it here.
                    Me.mdtSystemParam.Rows(0)("ConvertCurrency") = chkConvertCurrency.Checked
                    Globals.SQLServer.UpdateByDataTable(Me.mdtSystemParam, "")
                    Globals.VM_TW.ConvertCurrency = chkConvertCurrency.Checked

                    TwoWay.ConvertCurrencies(blnConvertExistingReservations)
                    MsgBox("Conversion Complete!")
                Else
                    ' Clearing the box raises CheckedChanged again, but the Checked test at the
                    ' top makes that second call do nothing.
                    chkConvertCurrency.Checked = False
                    MsgBox("Enabling of Currency Conversion Aborted")
                End If
            Else
                ' Same reset as the aborted case. The box is cleared before the message is shown,
                ' so the form already reflects the refusal.
                chkConvertCurrency.Checked = False
                MsgBox("Must setup valid Currency Conversion Factor before enabling Currency Conversion")
            End If

        End If
    End Sub

    ''' <summary>
    ''' The form is rebuilt by running its closing handler and then its load handler, both with
    ''' Nothing for sender and args. Those handlers must accept Nothing. Unlike the currency
    ''' handler, this one does not check mblnLoading, so it runs on every change in either
    ''' direction.
    ''' </summary>
    Private Sub chkIsSureStay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsSureStay.CheckedChanged
        frmSetIntAccBWTW_Closing(Nothing, Nothing)
        frmSetIntAccBWTW_Load(Nothing, Nothing)
    End Sub

#End Region

End Class
