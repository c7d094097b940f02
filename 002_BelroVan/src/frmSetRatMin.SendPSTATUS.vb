' Pushes restriction and status commands queued on the form out to the device server, working
' through one queue per licensed channel in a fixed order. For each queued PSTATUS command, the
' tilde-separated description is split and its fifth field is mapped to a restriction word. The
' fields then go to that channel's builder, and a non-empty result is sent; descriptions with
' fewer than five fields go out unchanged under code 6007. Each channel block has its own Try,
' reports a failure in a critical message box naming the last command attempted, and clears its
' queue in Finally, so a failure in one block does not stop the blocks after it.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Threading.Thread

Imports BelroVan.Business
Imports BelroVan.Business.TwoWay
Imports BelroVan.Business.Expedia


Partial Public Class frmSetRatMin
    Inherits Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. All input comes from the form's command lists
    ''' (m_aCmdList, m_aCmdList_EX and the m_aCMDList_ fields), which other code on the form fills
    ''' before this is called. A list whose licence flag is off is neither sent nor cleared here, so
    ''' its entries remain for a later call.
    ''' </summary>
    Private Sub SendPSTATUS()

        ' Loop variable shared by every block; each entry's ID is cast to eCmdType to choose the
        ' handling, and its Description carries the payload.
        Dim aCmd As ComboArray
        ' Holds the label and description of the command in flight so the error box can show which
        ' one failed; it is only set for command types a block actually handles.
        Dim sCmdSent As String = ""
        ' Text returned by a channel builder; an empty value means the builder produced nothing to
        ' send.
        Dim sQry As String = ""

        'TW STUFF
        If LicenseKey.CRBestWestern2 Then
            ' An exception from parsing, building or sending ends the loop over m_aCmdList at the
            ' failing entry; later entries are not attempted, but they are still discarded by the
            ' Clear in Finally.
            Try

                For Each aCmd In m_aCmdList

                    ' This block handles PGUARANTEE and PSTATUS; any other ID falls through the
                    ' Select without being sent and is dropped when the list is cleared.
                    Select Case CType(aCmd.ID, eCmdType)
                        Case eCmdType.PGUARANTEE
                            sCmdSent = "PGUARANTEE  " & aCmd.Description
                            ' Guarantee commands are forwarded with their description unchanged
                            ' under code 6006; no splitting or building is done for them, and no
                            ' other block handles this type.
                            DeviceServer.sbSend(6006, aCmd.Description)
                        Case eCmdType.PSTATUS
                            sCmdSent = "PSTATUS  " & aCmd.Description
                            ' Example: "a~b~c~d~2" splits into five elements (UBound 4) and is
                            ' built; "a~b~c~d~2~7" adds a sixth element that becomes sField5;
                            ' "a~b" has UBound 1 and is sent raw.
                            Dim MyArray As String() = Split(aCmd.Description, "~")

                            ' At least five fields (indexes 0 to 4) are required to build a
                            ' message; shorter descriptions skip the builder entirely.
                            If UBound(MyArray) >= 4 Then
                                Dim sAdditionalMessages As String = ""
                                ' Defaults to "0" so that a five-field description still supplies
                                ' a value for the builder without indexing past the end of the
                                ' array.
                                Dim sField5 As String = "0"
                                If UBound(MyArray) >= 5 Then sField5 = MyArray(5)

                                ' Field 4 is converted from text to the status enumeration, so it
                                ' must hold numeric text; text that cannot be converted raises an
                                ' exception caught below. A number matching neither listed member
                                ' leaves sAdditionalMessages empty, and the builder still runs.
                                Select Case CType(MyArray(4), eTW_STATUS)
                                    Case eTW_STATUS.OTA_SOFT_CLOSE
                                        sAdditionalMessages = "SOFT_CLOSE"
                                    Case eTW_STATUS.OTA_MLOS
                                        sAdditionalMessages = "MLOS"
                                End Select

                                ' Fields 0 to 3 are passed through in order, followed by the
                                ' restriction word, the optional sixth field and False.
                                sQry = TW_PSTATUS_1Up(MyArray(0), _
                                                       MyArray(1), _
                                                       MyArray(2), _
                                                       MyArray(3), _
                                                       sAdditionalMessages, _
                                                       sField5, _
                                                       False) 'Pass Cancel Penalty For ReservationGuaranteeInformation
                                ' An empty result means there is nothing to transmit, so no
                                ' message goes out for this command.
                                If sQry <> "" Then
                                    ' Built messages from this block are sent under code 6016.
                                    DeviceServer.sbSend(6016, sQry)
                                End If
                            Else
                                ' Descriptions too short to build are forwarded exactly as queued
                                ' under code 6007, the same fallback every later block uses with
                                ' its own send method.
                                DeviceServer.sbSend(6007, aCmd.Description)
                            End If
                    End Select

                Next
            Catch ex As Exception
                ' Shows the failing command's label and description together with the exception
                ' text; after the box is closed, processing moves on to the next licensed block.
                MsgBox(m_sMsg_13_TW_Send_Error & ": " & vbCrLf & vbCrLf & sCmdSent & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                ' Runs whether or not sending failed, so entries that were skipped after an error
                ' are not retried by a later call.
                m_aCmdList.Clear()
            End Try
        End If


        'EXPEDIA STUFF
        If LicenseKey.CRExpedia Then
            ' Same pattern applied to m_aCmdList_EX and sent through sbSendEX; only PSTATUS is
            ' handled here, so any other command type in this list is discarded without being
            ' sent.
            Try

                For Each aCmd In m_aCmdList_EX

                    Select Case CType(aCmd.ID, eCmdType)
                        Case eCmdType.PSTATUS
                            sCmdSent = "PSTATUS  " & aCmd.Description
                            Dim MyArray As String() = Split(aCmd.Description, "~")

                            ' Five or more fields select the builder path; the sixth field (index
                            ' 5) is passed straight from the array rather than through a default.
                            If UBound(MyArray) >= 4 Then
                                Dim sAdditionalMessages As String = ""

                                ' Same numeric-text status mapping as the first block; only the
                                ' soft-close and MLOS members set a restriction word.
                                Select Case CType(MyArray(4), eTW_STATUS)
                                    Case eTW_STATUS.OTA_SOFT_CLOSE
                                        sAdditionalMessages = "SOFT_CLOSE"

                                    Case eTW_STATUS.OTA_MLOS
                                        sAdditionalMessages = "MLOS"
                                End Select

                                ' The EX builder takes the four leading fields, the restriction
                                ' word and field 5, without the extra Boolean the first block
                                ' passes.
                                sQry = EX_PSTATUS_1Up(MyArray(0), _
                                                      MyArray(1), _
                                                      MyArray(2), _
                                                      MyArray(3), _
                                                      sAdditionalMessages, _
                                                      MyArray(5)) 'Pass Cancel Penalty For ReservationGuaranteeInformation
                                If sQry <> "" Then
                                    ' Built EX messages use code 6016, matching the first block
                                    ' rather than the 6022 used by most later channels.
                                    DeviceServer.sbSendEX(6016, sQry)
                                End If
                            Else
                                ' Raw fallback for short descriptions, sent through the EX send
                                ' method.
                                DeviceServer.sbSendEX(6007, aCmd.Description)
                            End If
                    End Select

                Next
            Catch ex As Exception
                ' Each block reports through its own message text, so the box shows which
                ' channel's sending failed.
                MsgBox(m_sMsg_18_Expedia_Send_Error & ": " & vbCrLf & vbCrLf & sCmdSent & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                ' Empties the EX queue even after an error, so a failed batch is not resent by a
                ' later call.
                m_aCmdList_EX.Clear()
            End Try
        End If


        'SynXis STUFF
        If LicenseKey.CRSynXis Then
            ' Handles m_aCMDList_SY with the same split-map-build-send steps, using the SY
            ' module's builder and send method.
            Try

                For Each aCmd In m_aCMDList_SY

                    Select Case CType(aCmd.ID, eCmdType)
                        Case eCmdType.PSTATUS
                            sCmdSent = "PSTATUS  " & aCmd.Description
                            Dim MyArray As String() = Split(aCmd.Description, "~")

                            If UBound(MyArray) >= 4 Then
                                Dim sAdditionalMessages As String = ""

                                ' The same field text is cast to each channel's own status
                                ' enumeration, so which numbers count as soft close or MLOS
                                ' depends on that enumeration's values for this channel.
                                Select Case CType(MyArray(4), SynXis.eSY_STATUS)
                                    Case SynXis.eSY_STATUS.OTA_SOFT_CLOSE
                                        sAdditionalMessages = "SOFT_CLOSE"

                                    Case SynXis.eSY_STATUS.OTA_MLOS
                                        sAdditionalMessages = "MLOS"
                                End Select

                                ' Fields 0 to 3, the restriction word and field 5 go to the SY
                                ' builder in that order.
                                sQry = SynXis.SY_PSTATUS_1Up(MyArray(0), _
                                                      MyArray(1), _
                                                      MyArray(2), _
                                                      MyArray(3), _
                                                      sAdditionalMessages, _
                                                      MyArray(5)) 'Pass Cancel Penalty For ReservationGuaranteeInformation
                                If sQry <> "" Then
                                    ' Built SY messages go out under code 6022.
                                    DeviceServer.sbSendSY(6022, sQry)
                                End If
                            Else
                                ' Short descriptions are forwarded raw through sbSendSY under code
                                ' 6007.
                                DeviceServer.sbSendSY(6007, aCmd.Description)
                            End If
                    End Select
                Next
            Catch ex As Exception
                ' On error, the remaining SY commands are not attempted.
                MsgBox(m_sMsg_17_SynXis_Send_Error & ": " & vbCrLf & vbCrLf & sCmdSent & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                ' Clears the SY queue regardless of the outcome.
                m_aCMDList_SY.Clear()
            End Try
        End If

        'TC STUFF
        If LicenseKey.CRTravelClick Then
            ' Handles m_aCMDList_TC in the same way, with its own status enumeration, builder and
            ' send method.
            Try

                For Each aCmd In m_aCMDList_TC

                    Select Case CType(aCmd.ID, eCmdType)
                        Case eCmdType.PSTATUS
                            sCmdSent = "PSTATUS  " & aCmd.Description
                            Dim MyArray As String() = Split(aCmd.Description, "~")

                            If UBound(MyArray) >= 4 Then
                                Dim sAdditionalMessages As String = ""

                                ' Field 4 is read as a TC status value; members other than the two
                                ' matched leave the restriction word empty.
                                Select Case CType(MyArray(4), TravelClick.eTC_STATUS)
                                    Case TravelClick.eTC_STATUS.OTA_SOFT_CLOSE
                                        sAdditionalMessages = "SOFT_CLOSE"

                                    Case TravelClick.eTC_STATUS.OTA_MLOS
                                        sAdditionalMessages = "MLOS"
                                End Select

                                ' The TC builder receives the same six text arguments as the SY
                                ' builder.
                                sQry = TravelClick.TC_PSTATUS_1Up(MyArray(0), _
                                                      MyArray(1), _
                                                      MyArray(2), _
                                                      MyArray(3), _
                                                      sAdditionalMessages, _
                                                      MyArray(5)) 'Pass Cancel Penalty For ReservationGuaranteeInformation
                                If sQry <> "" Then
                                    ' Built TC messages use code 6022.
                                    DeviceServer.sbSendTC(6022, sQry)
                                End If
                            Else
                                ' Raw fallback through sbSendTC.
                                DeviceServer.sbSendTC(6007, aCmd.Description)
                            End If
                    End Select
                Next
            Catch ex As Exception
                MsgBox(m_sMsg_22_TravelClick_Send_Error & ": " & vbCrLf & vbCrLf & sCmdSent & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                ' Clears the TC queue whether or not sending succeeded.
                m_aCMDList_TC.Clear()
            End Try
        End If

        'GenaRes STUFF
        If LicenseKey.CRGenaRes Then
            ' Handles m_aCMDList_GR with the same sequence, through the GR module.
            Try

                For Each aCmd In m_aCMDList_GR

                    Select Case CType(aCmd.ID, eCmdType)
                        Case eCmdType.PSTATUS
                            sCmdSent = "PSTATUS  " & aCmd.Description
                            Dim MyArray As String() = Split(aCmd.Description, "~")

                            If UBound(MyArray) >= 4 Then
                                Dim sAdditionalMessages As String = ""

                                ' Status mapping uses the GR enumeration; only soft close and MLOS
                                ' produce a word.
                                Select Case CType(MyArray(4), GenaRes.eGR_STATUS)
                                    Case GenaRes.eGR_STATUS.OTA_SOFT_CLOSE
                                        sAdditionalMessages = "SOFT_CLOSE"

                                    Case GenaRes.eGR_STATUS.OTA_MLOS
                                        sAdditionalMessages = "MLOS"
                                End Select

                                ' Builder call mirrors the other single-string channels: four
                                ' leading fields, the restriction word, then field 5.
                                sQry = GenaRes.GR_PSTATUS_1Up(MyArray(0), _
                                                      MyArray(1), _
                                                      MyArray(2), _
                                                      MyArray(3), _
                                                      sAdditionalMessages, _
                                                      MyArray(5)) 'Pass Cancel Penalty For ReservationGuaranteeInformation
                                If sQry <> "" Then
                                    ' Built GR messages use code 6022.
                                    DeviceServer.sbSendGR(6022, sQry)
                                End If
                            Else
                                ' Raw fallback through sbSendGR.
                                DeviceServer.sbSendGR(6007, aCmd.Description)
                            End If
                    End Select
                Next
            Catch ex As Exception
                MsgBox(m_sMsg_18_GenaRes_Send_Error & ": " & vbCrLf & vbCrLf & sCmdSent & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                ' Clears the GR queue in all cases.
                m_aCMDList_GR.Clear()
            End Try
        End If

        'INNLINK STUFF
        If LicenseKey.CRInnLink Then
            ' Handles m_aCMDList_IL with the same sequence, through the IL module.
            Try

                For Each aCmd In m_aCMDList_IL

                    Select Case CType(aCmd.ID, eCmdType)
                        Case eCmdType.PSTATUS
                            sCmdSent = "PSTATUS  " & aCmd.Description
                            Dim MyArray As String() = Split(aCmd.Description, "~")

                            If UBound(MyArray) >= 4 Then
                                Dim sAdditionalMessages As String = ""

                                ' Status mapping uses the IL enumeration.
                                Select Case CType(MyArray(4), InnLink.eIL_STATUS)
                                    Case InnLink.eIL_STATUS.OTA_SOFT_CLOSE
                                        sAdditionalMessages = "SOFT_CLOSE"

                                    Case InnLink.eIL_STATUS.OTA_MLOS
                                        sAdditionalMessages = "MLOS"
                                End Select

                                ' Same argument order as the other single-string builders.
                                sQry = InnLink.IL_PSTATUS_1Up(MyArray(0), _
                                                      MyArray(1), _
                                                      MyArray(2), _
                                                      MyArray(3), _
                                                      sAdditionalMessages, _
                                                      MyArray(5)) 'Pass Cancel Penalty For ReservationGuaranteeInformation
                                If sQry <> "" Then
                                    ' Built IL messages use code 6022.
                                    DeviceServer.sbSendIL(6022, sQry)
                                End If
                            Else
                                ' Raw fallback through sbSendIL.
                                DeviceServer.sbSendIL(6007, aCmd.Description)
                            End If
                    End Select
                Next
            Catch ex As Exception
                MsgBox(m_sMsg_18_iNNlINK_Send_Error & ": " & vbCrLf & vbCrLf & sCmdSent & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                ' Clears the IL queue in all cases.
                m_aCMDList_IL.Clear()
            End Try
        End If

        'WINDSURFER STUFF
        If LicenseKey.CRWindSurfer Then
            ' The WI block calls its builder inside each status case instead of through a shared
            ' restriction word, and passes a fixed number as the last argument in place of field
            ' 5.
            Try
                For Each aCmd In m_aCMDList_WI
                    Select Case CType(aCmd.ID, eCmdType)
                        Case eCmdType.PSTATUS
                            sCmdSent = "PSTATUS  " & aCmd.Description
                            Dim MyArray As String() = Split(aCmd.Description, "~")

                            If UBound(MyArray) >= 4 Then

                                ' Reset before the status switch because only three cases assign
                                ' it; without this, a status matching none of them would resend
                                ' the previous command's message.
                                sQry = ""
                                Select Case CType(MyArray(4), WindSurfer.eWI_STATUS)
                                    Case WindSurfer.eWI_STATUS.OTA_MLOS
                                        ' MLOS and SOFT_CLOSE both pass 1 as the final argument.
                                        sQry = WindSurfer.WI_PSTATUS_1Up(MyArray(0), MyArray(1), MyArray(2), MyArray(3), "MLOS", 1)
                                    Case WindSurfer.eWI_STATUS.OTA_SOFT_CLOSE
                                        sQry = WindSurfer.WI_PSTATUS_1Up(MyArray(0), MyArray(1), MyArray(2), MyArray(3), "SOFT_CLOSE", 1)
                                    Case WindSurfer.eWI_STATUS.OTA_CTA
                                        ' OTA_CTA is the only case in this block that sends the
                                        ' word "OPEN", and it pairs it with 0.
                                        sQry = WindSurfer.WI_PSTATUS_1Up(MyArray(0), MyArray(1), MyArray(2), MyArray(3), "OPEN", 0)
                                End Select

                                ' Nothing is sent when the status matched no case, since sQry is
                                ' still empty from the reset above.
                                If sQry <> "" Then DeviceServer.sbSendWI(6022, sQry)
                            Else
                                ' Raw fallback through sbSendWI for descriptions with fewer than
                                ' five fields.
                                DeviceServer.sbSendWI(6007, aCmd.Description)
                            End If
                    End Select
                Next
            Catch ex As Exception
                MsgBox(m_sMsg_18_WindSurfer_Send_Error & ": " & vbCrLf & vbCrLf & sCmdSent & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                ' Clears the WI queue in all cases.
                m_aCMDList_WI.Clear()
            End Try
        End If

        'SiteMinder STUFF
        If LicenseKey.CRSiteMinder OrElse LicenseKey.CRSiteMinder2 Then

            ' Runs when either of the two licence flags is set; its status switch also recognises
            ' OTA_CTA.
            Try
                For Each aCmd In m_aCMDList_SM

                    Select Case CType(aCmd.ID, eCmdType)
                        Case eCmdType.PSTATUS
                            sCmdSent = "PSTATUS  " & aCmd.Description
                            Dim MyArray As String() = Split(aCmd.Description, "~")

                            If UBound(MyArray) >= 4 Then
                                Dim sAdditionalMessages As String = ""

                                ' Unlike most blocks, three members are mapped here, with OTA_CTA
                                ' producing the word "CTA".
                                Select Case CType(MyArray(4), SiteMinder.eSM_STATUS)
                                    Case SiteMinder.eSM_STATUS.OTA_MLOS
                                        sAdditionalMessages = "MLOS"
                                    Case SiteMinder.eSM_STATUS.OTA_SOFT_CLOSE
                                        sAdditionalMessages = "SOFT_CLOSE"
                                    Case SiteMinder.eSM_STATUS.OTA_CTA
                                        sAdditionalMessages = "CTA"
                                End Select

                                ' Field 5 is passed as the last argument, as in the other
                                ' single-string builders.
                                sQry = SiteMinder.SM_PSTATUS_1Up(MyArray(0), MyArray(1), MyArray(2), MyArray(3), sAdditionalMessages, MyArray(5)) 'Pass Cancel Penalty For ReservationGuaranteeInformation

                                ' Built messages use code 6022 and are skipped when the builder
                                ' returned empty text.
                                If sQry <> "" Then DeviceServer.sbSendSM(6022, sQry)
                            Else
                                ' Raw fallback through sbSendSM.
                                DeviceServer.sbSendSM(6007, aCmd.Description)
                            End If
                    End Select
                Next
            Catch ex As Exception
                MsgBox(m_sMsg_21_SiteMinder_Send_Error & ": " & vbCrLf & vbCrLf & sCmdSent & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                ' Clears the SM queue in all cases.
                m_aCMDList_SM.Clear()
            End Try
        End If

        'EZ Yield STUFF
        If LicenseKey.CREZ_Yield Then
            ' Handles m_aCMDList_EY with the same sequence, through the EY module.
            Try

                For Each aCmd In m_aCMDList_EY

                    Select Case CType(aCmd.ID, eCmdType)
                        Case eCmdType.PSTATUS
                            sCmdSent = "PSTATUS  " & aCmd.Description
                            Dim MyArray As String() = Split(aCmd.Description, "~")

                            If UBound(MyArray) >= 4 Then
                                Dim sAdditionalMessages As String = ""

                                ' Status mapping uses the EY enumeration; only soft close and MLOS
                                ' set a word.
                                Select Case CType(MyArray(4), EZ_Yield.eEY_STATUS)
                                    Case EZ_Yield.eEY_STATUS.OTA_SOFT_CLOSE
                                        sAdditionalMessages = "SOFT_CLOSE"

                                    Case EZ_Yield.eEY_STATUS.OTA_MLOS
                                        sAdditionalMessages = "MLOS"
                                End Select

                                sQry = EZ_Yield.EY_PSTATUS_1Up(MyArray(0), _
                                                      MyArray(1), _
                                                      MyArray(2), _
                                                      MyArray(3), _
                                                      sAdditionalMessages, _
                                                      MyArray(5)) 'Pass Cancel Penalty For ReservationGuaranteeInformation
                                If sQry <> "" Then
                                    ' Built EY messages use code 6022.
                                    DeviceServer.sbSendEY(6022, sQry)
                                End If
                            Else
                                ' Raw fallback through sbSendEY.
                                DeviceServer.sbSendEY(6007, aCmd.Description)
                            End If
                    End Select

                Next
            Catch ex As Exception
                MsgBox(m_sMsg_19_EZ_Yield_Send_Error & ": " & vbCrLf & vbCrLf & sCmdSent & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                ' Clears the EY queue in all cases.
                m_aCMDList_EY.Clear()
            End Try
        End If

        'PEGASUS STUFF
        If LicenseKey.CRPegasus Then
            ' Handles m_aCmdList_PG with the same sequence, through the PG module.
            Try

                For Each aCmd In m_aCmdList_PG

                    Select Case CType(aCmd.ID, eCmdType)
                        Case eCmdType.PSTATUS
                            sCmdSent = "PSTATUS  " & aCmd.Description
                            Dim MyArray As String() = Split(aCmd.Description, "~")

                            If UBound(MyArray) >= 4 Then
                                Dim sAdditionalMessages As String = ""

                                ' Status mapping uses the PG enumeration.
                                Select Case CType(MyArray(4), Pegasus.ePG_STATUS)
                                    Case Pegasus.ePG_STATUS.OTA_SOFT_CLOSE
                                        sAdditionalMessages = "SOFT_CLOSE"

                                    Case Pegasus.ePG_STATUS.OTA_MLOS
                                        sAdditionalMessages = "MLOS"
                                End Select

                                sQry = Pegasus.PG_PSTATUS_1Up(MyArray(0), _
                                                      MyArray(1), _
                                                      MyArray(2), _
                                                      MyArray(3), _
                                                      sAdditionalMessages, _
                                                      MyArray(5)) 'Pass Cancel Penalty For ReservationGuaranteeInformation
                                If sQry <> "" Then
                                    ' Built PG messages use code 6022.
                                    DeviceServer.sbSendPG(6022, sQry)
                                End If
                            Else
                                ' Raw fallback through sbSendPG.
                                DeviceServer.sbSendPG(6007, aCmd.Description)
                            End If
                    End Select
                Next
            Catch ex As Exception
                MsgBox(m_sMsg_18_Pegasus_Send_Error & ": " & vbCrLf & vbCrLf & sCmdSent & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                ' Clears the PG queue in all cases.
                m_aCmdList_PG.Clear()
            End Try
        End If


        'MAKE RES STUFF
        If LicenseKey.CRMakeRes Then
            ' The MR block differs from the others because its builder returns a list of messages
            ' rather than one string.
            Try

                For Each aCmd In m_aCMDList_MR

                    Select Case CType(aCmd.ID, eCmdType)
                        Case eCmdType.PSTATUS
                            sCmdSent = "PSTATUS  " & aCmd.Description
                            Dim MyArray As String() = Split(aCmd.Description, "~")

                            If UBound(MyArray) >= 4 Then
                                Dim sAdditionalMessages As String = ""
                                ' Index for walking the builder's result list.
                                Dim i As Integer


                                Select Case CType(MyArray(4), MakeRes.eMR_STATUS)
                                    Case MakeRes.eMR_STATUS.OTA_SOFT_CLOSE
                                        sAdditionalMessages = "SOFT_CLOSE"

                                    Case MakeRes.eMR_STATUS.OTA_MLOS
                                        sAdditionalMessages = "MLOS"
                                End Select


                                Dim slist As New ArrayList
                                ' MR_PSTATUS_1Up returns an ArrayList; each element becomes a
                                ' separate send, so one queued command can produce several
                                ' messages.
                                slist = MakeRes.MR_PSTATUS_1Up(MyArray(0), _
                                                      MyArray(1), _
                                                      MyArray(2), _
                                                      MyArray(3), _
                                                      sAdditionalMessages, _
                                                      MyArray(5))
                                ' Sends the elements in list order under code 6016; an empty list
                                ' sends nothing, which replaces the empty-string test used
                                ' elsewhere.
                                For i = 0 To slist.Count - 1
                                    ' CStr turns each untyped ArrayList element into the text
                                    ' passed to sbSendMR.
                                    DeviceServer.sbSendMR(6016, CStr(slist(i)))
                                Next

                            Else
                                ' Raw fallback through sbSendMR for short descriptions.
                                DeviceServer.sbSendMR(6007, aCmd.Description)
                            End If

                    End Select

                Next
            Catch ex As Exception
                MsgBox(m_sMsg_18_Pegasus_Send_Error & ": " & vbCrLf & vbCrLf & sCmdSent & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                ' Clears the MR queue in all cases.
                m_aCMDList_MR.Clear()
            End Try
        End If


        'InnPoints STUFF
        If LicenseKey.CRReservIT Then
            ' Handles m_aCMDList_IP with the same single-string sequence, through the IP module.
            Try

                For Each aCmd In m_aCMDList_IP

                    Select Case CType(aCmd.ID, eCmdType)
                        Case eCmdType.PSTATUS
                            sCmdSent = "PSTATUS  " & aCmd.Description
                            Dim MyArray As String() = Split(aCmd.Description, "~")

                            If UBound(MyArray) >= 4 Then
                                Dim sAdditionalMessages As String = ""

                                ' Status mapping uses the IP enumeration.
                                Select Case CType(MyArray(4), InnPoints.eIP_STATUS)
                                    Case InnPoints.eIP_STATUS.OTA_SOFT_CLOSE
                                        sAdditionalMessages = "SOFT_CLOSE"

                                    Case InnPoints.eIP_STATUS.OTA_MLOS
                                        sAdditionalMessages = "MLOS"
                                End Select

                                sQry = InnPoints.IP_PSTATUS_1Up(MyArray(0), _
                                                      MyArray(1), _
                                                      MyArray(2), _
                                                      MyArray(3), _
                                                      sAdditionalMessages, _
                                                      MyArray(5)) 'Pass Cancel Penalty For ReservationGuaranteeInformation
                                If sQry <> "" Then
                                    ' Built IP messages use code 6022.
                                    DeviceServer.sbSendIP(6022, sQry)
                                End If
                            Else
                                ' Raw fallback through sbSendIP.
                                DeviceServer.sbSendIP(6007, aCmd.Description)
                            End If
                    End Select
                Next
            Catch ex As Exception
                MsgBox(m_sMsg_20_InnPoints_Send_Error & ": " & vbCrLf & vbCrLf & sCmdSent & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                ' Clears the IP queue in all cases.
                m_aCMDList_IP.Clear()
            End Try
        End If


        'RateTiger STUFF
        If LicenseKey.CRBelroVan Then
            ' Handles m_aCMDList_VM with the same single-string sequence, through the VM module.
            Try

                For Each aCmd In m_aCMDList_VM

                    Select Case CType(aCmd.ID, eCmdType)
                        Case eCmdType.PSTATUS
                            sCmdSent = "PSTATUS  " & aCmd.Description
                            Dim MyArray As String() = Split(aCmd.Description, "~")

                            If UBound(MyArray) >= 4 Then
                                Dim sAdditionalMessages As String = ""

                                ' Status mapping uses the VM enumeration; only soft close and MLOS
                                ' set a word.
                                Select Case CType(MyArray(4), RateTiger.eVM_STATUS)
                                    Case RateTiger.eVM_STATUS.OTA_SOFT_CLOSE
                                        sAdditionalMessages = "SOFT_CLOSE"

                                    Case RateTiger.eVM_STATUS.OTA_MLOS
                                        sAdditionalMessages = "MLOS"
                                End Select

                                sQry = RateTiger.VM_PSTATUS_1Up(MyArray(0), _
                                                      MyArray(1), _
                                                      MyArray(2), _
                                                      MyArray(3), _
                                                      sAdditionalMessages, _
                                                      MyArray(5)) 'Pass Cancel Penalty For ReservationGuaranteeInformation
                                If sQry <> "" Then
                                    ' Built VM messages use code 6022.
                                    DeviceServer.sbSendVM(6022, sQry)
                                End If
                            Else
                                ' Raw fallback through sbSendVM.
                                DeviceServer.sbSendVM(6007, aCmd.Description)
                            End If
                    End Select
                Next
            Catch ex As Exception
                MsgBox(m_sMsg_20_RateTiger_Send_Error & ": " & vbCrLf & vbCrLf & sCmdSent & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                ' Clears the VM queue in all cases; this is the last block, so every licensed list
                ' is empty when the method returns.
                m_aCMDList_VM.Clear()
            End Try
        End If

    End Sub

End Class
