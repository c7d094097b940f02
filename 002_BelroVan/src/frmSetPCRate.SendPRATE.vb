' Sends the queued PRATE commands from the form's per-channel command lists out through
' Globals.DeviceServer, then empties those lists. Each channel has its own ArrayList field,
' license flag, send method and function-code enum. The blocks run one after another in a fixed
' order, and each is gated by its flag. Within a block, each entry whose ID converts to
' eCmdType.PRATE is sent with its Description as the payload, and other entries are skipped. A
' failure stops only the current channel's loop and shows an error box; the Finally still clears
' that list, so the next block starts normally.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frmSetPCRate
    Inherits System.Windows.Forms.Form


#Region "Enums ==========================================================="

#End Region

#Region "Declarations ==================================================="

#End Region

#Region "Functions ======================================================"


#End Region

#Region "Subroutines ===================================================="

    ''' <summary>
    ''' Lists whose license flag is off are neither sent nor cleared, so their entries stay in place
    ''' after this call.
    ''' </summary>
    Private Sub SendPRATE()
        ' Declared as Object, so ID and Description are resolved at run time on each entry; an
        ' entry without them raises an exception that the channel's Catch handles.
        Dim oCommand As Object
        ' Shared across all blocks and overwritten before each send, so an error box can show
        ' which command was in progress when the exception occurred.
        Dim s As String = ""

        ' First channel block. The rest below repeat this pattern, each with its own list, send
        ' method and function-code enum, so a new channel needs all three changed together.
        If Globals.LicenseKey.CRBestWestern2 Then
            Try
                ' Entries are sent in list order. The ArrayList must not be changed during the
                ' loop, or its enumerator throws.
                For Each oCommand In m_aCmdList

                    ' Declared inside the loop but reassigned from the entry's ID on every pass
                    ' before it is tested.
                    Dim Cmd_Type As eCmdType

                    'set the command type
                    Cmd_Type = CType(oCommand.ID, eCmdType)

                    ' Non-PRATE entries are not sent here, but the Finally clear below still
                    ' removes them.
                    If Cmd_Type = eCmdType.PRATE Then
                        ' Set before the send so that, if the send throws, the message names this
                        ' entry; for a Description of 120 it reads "PRATE  120" with two spaces.
                        s = "PRATE  " & oCommand.Description
                        ' The Description goes out unchanged as the command's parameter, and the
                        ' enum member selects this channel's function code.
                        Globals.DeviceServer.sbSend(enFNCodesToTW.PRATE, oCommand.Description)
                    End If
                Next 'For Each oCommand In m_aCmdList
            Catch ex As Exception
                ' The exception ends this channel's loop, so entries after the failing one are not
                ' sent. The modal box waits until dismissed, then the Finally runs and later
                ' channels are still tried.
                MsgBox(m_sMsg_16_BW_CR_Send_Error & ": " & vbCrLf & vbCrLf & s & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                ' Runs on success and failure alike, so a second call never resends these entries;
                ' failed, unsent and skipped entries are all discarded.
                m_aCmdList.Clear()
            End Try
        End If

        If Globals.LicenseKey.CRExpedia Then
            Try
                For Each oCommand In m_aCmdList_EX

                    Dim Cmd_Type As eCmdType

                    'set the command type
                    Cmd_Type = CType(oCommand.ID, eCmdType)

                    If Cmd_Type = eCmdType.PRATE Then
                        s = "PRATE  " & oCommand.Description
                        Globals.DeviceServer.sbSendEX(enFNCodesToEX.PRATE, oCommand.Description)
                    End If
                Next 'For Each oCommand In m_aCmdList_EX
            Catch ex As Exception
                MsgBox(m_sMsg_18_Expedia_Send_Error & ": " & vbCrLf & vbCrLf & s & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                m_aCmdList_EX.Clear()
            End Try
        End If

        If Globals.LicenseKey.CRSynXis Then
            Try
                For Each oCommand In m_aCmdList_SY

                    Dim Cmd_Type As eCmdType

                    'set the command type
                    Cmd_Type = CType(oCommand.ID, eCmdType)

                    If Cmd_Type = eCmdType.PRATE Then
                        s = "PRATE  " & oCommand.Description
                        Globals.DeviceServer.sbSendSY(enFNCodesToSY.PRATE, oCommand.Description)
                    End If
                Next 'For Each oCommand In m_aCmdList_SY
            Catch ex As Exception
                MsgBox(m_sMsg_17_SynXis_Send_Error & ": " & vbCrLf & vbCrLf & s & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                m_aCmdList_SY.Clear()
            End Try
        End If

        If Globals.LicenseKey.CRTravelClick Then
            Try
                For Each oCommand In m_aCmdList_TC

                    Dim Cmd_Type As eCmdType

                    'set the command type
                    Cmd_Type = CType(oCommand.ID, eCmdType)

                    If Cmd_Type = eCmdType.PRATE Then
                        s = "PRATE  " & oCommand.Description
                        Globals.DeviceServer.sbSendTC(enFNCodesToTC.PRATE, oCommand.Description)
                    End If
                Next 'For Each oCommand In m_aCmdList_TC
            Catch ex As Exception
                MsgBox(m_sMsg_22_TravelClick_Send_Error & ": " & vbCrLf & vbCrLf & s & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                m_aCmdList_TC.Clear()
            End Try
        End If

        If Globals.LicenseKey.CRGenaRes Then
            Try
                For Each oCommand In m_aCmdList_GR

                    Dim Cmd_Type As eCmdType

                    'set the command type
                    Cmd_Type = CType(oCommand.ID, eCmdType)

                    If Cmd_Type = eCmdType.PRATE Then
                        s = "PRATE  " & oCommand.Description
                        Globals.DeviceServer.sbSendGR(enFNCodesToGR.PRATE, oCommand.Description)
                    End If
                Next 'For Each oCommand In m_aCmdList_GR
            Catch ex As Exception
                MsgBox(m_sMsg_18_GenaRes_Send_Error & ": " & vbCrLf & vbCrLf & s & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                m_aCmdList_GR.Clear()
            End Try
        End If

        ' Either of two flags enables this block, and because it is a single block, the _SM list
        ' is sent once even when both flags are set.
        If Globals.LicenseKey.CRSiteMinder OrElse Globals.LicenseKey.CRSiteMinder2 Then
            Try
                For Each oCommand In m_aCmdList_SM

                    Dim Cmd_Type As eCmdType

                    'set the command type
                    Cmd_Type = CType(oCommand.ID, eCmdType)

                    If Cmd_Type = eCmdType.PRATE Then
                        s = "PRATE  " & oCommand.Description
                        Globals.DeviceServer.sbSendSM(enFNCodesToSM.PRATE, oCommand.Description)
                    End If
                Next 'For Each oCommand In m_aCmdList_SM
            Catch ex As Exception
                MsgBox(m_sMsg_17_SynXis_Send_Error & ": " & vbCrLf & vbCrLf & s & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                m_aCmdList_SM.Clear()
            End Try
        End If

        If Globals.LicenseKey.CRInnLink Then
            Try
                For Each oCommand In m_aCmdList_IL

                    Dim Cmd_Type As eCmdType

                    'set the command type
                    Cmd_Type = CType(oCommand.ID, eCmdType)

                    If Cmd_Type = eCmdType.PRATE Then
                        s = "PRATE  " & oCommand.Description
                        Globals.DeviceServer.sbSendIL(enFNCodesToIL.PRATE, oCommand.Description)
                    End If
                Next 'For Each oCommand In m_aCmdList_IL
            Catch ex As Exception
                MsgBox(m_sMsg_18_InnLink_Send_Error & ": " & vbCrLf & vbCrLf & s & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                m_aCmdList_IL.Clear()
            End Try
        End If

        If Globals.LicenseKey.CRWindSurfer Then
            Try
                For Each oCommand In m_aCmdList_WI

                    Dim Cmd_Type As eCmdType

                    'set the command type
                    Cmd_Type = CType(oCommand.ID, eCmdType)

                    If Cmd_Type = eCmdType.PRATE Then
                        s = "PRATE  " & oCommand.Description
                        Globals.DeviceServer.sbSendWI(enFNCodesToWI.PRATE, oCommand.Description)
                    End If
                Next 'For Each oCommand In m_aCmdList_WI
            Catch ex As Exception
                MsgBox(m_sMsg_18_WindSurfer_Send_Error & ": " & vbCrLf & vbCrLf & s & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                m_aCmdList_WI.Clear()
            End Try
        End If

        If Globals.LicenseKey.CREZ_Yield Then
            Try
                For Each oCommand In m_aCmdList_EY

                    Dim Cmd_Type As eCmdType

                    'set the command type
                    Cmd_Type = CType(oCommand.ID, eCmdType)

                    If Cmd_Type = eCmdType.PRATE Then
                        s = "PRATE  " & oCommand.Description
                        Globals.DeviceServer.sbSendEY(enFNCodesToEY.PRATE, oCommand.Description)
                    End If
                Next 'For Each oCommand In m_aCmdList_EY
            Catch ex As Exception
                MsgBox(m_sMsg_19_EZ_Yield_Send_Error & ": " & vbCrLf & vbCrLf & s & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                m_aCmdList_EY.Clear()
            End Try
        End If

        If Globals.LicenseKey.CRPegasus Then
            Try
                For Each oCommand In m_aCmdList_PG

                    Dim Cmd_Type As eCmdType

                    'set the command type
                    Cmd_Type = CType(oCommand.ID, eCmdType)

                    If Cmd_Type = eCmdType.PRATE Then
                        s = "PRATE  " & oCommand.Description
                        Globals.DeviceServer.sbSendPG(enFNCodesToPG.PRATE, oCommand.Description)
                    End If
                Next 'For Each oCommand In m_aCmdList_PG
            Catch ex As Exception
                MsgBox(m_sMsg_18_Pegasus_Send_Error & ": " & vbCrLf & vbCrLf & s & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                m_aCmdList_PG.Clear()
            End Try
        End If

        If Globals.LicenseKey.CRMakeRes Then
            Try
                For Each oCommand In m_aCmdList_MR

                    Dim Cmd_Type As eCmdType

                    'set the command type
                    Cmd_Type = CType(oCommand.ID, eCmdType)

                    If Cmd_Type = eCmdType.PRATE Then
                        s = "PRATE  " & oCommand.Description
                        Globals.DeviceServer.sbSendMR(enFNCodesToMR.PRATE, oCommand.Description)
                    End If
                Next 'For Each oCommand In m_aCmdList_MR
            Catch ex As Exception
                MsgBox(m_sMsg_19_MakeRes_Send_Error & ": " & vbCrLf & vbCrLf & s & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                m_aCmdList_MR.Clear()
            End Try
        End If

        If Globals.LicenseKey.CRReservIT Then
            Try
                For Each oCommand In m_aCmdList_IP

                    Dim Cmd_Type As eCmdType

                    'set the command type
                    Cmd_Type = CType(oCommand.ID, eCmdType)

                    If Cmd_Type = eCmdType.PRATE Then
                        s = "PRATE  " & oCommand.Description
                        Globals.DeviceServer.sbSendIP(enFNCodesToIP.PRATE, oCommand.Description)
                    End If
                Next 'For Each oCommand In m_aCmdList_IP
            Catch ex As Exception
                MsgBox(m_sMsg_20_InnPoints_Send_Error & ": " & vbCrLf & vbCrLf & s & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                m_aCmdList_IP.Clear()
            End Try
        End If

        ' Last channel. Since blocks run in order, a modal error box from any earlier channel
        ' delays this send until it is closed.
        If Globals.LicenseKey.CRBelroVan Then
            Try
                For Each oCommand In m_aCmdList_VM

                    Dim Cmd_Type As eCmdType

                    'set the command type
                    Cmd_Type = CType(oCommand.ID, eCmdType)

                    If Cmd_Type = eCmdType.PRATE Then
                        s = "PRATE  " & oCommand.Description
                        Globals.DeviceServer.sbSendVM(enFNCodesToVM.PRATE, oCommand.Description)
                    End If
                Next 'For Each oCommand In m_aCmdList_VM
            Catch ex As Exception
                MsgBox(m_sMsg_23_BelroVan_Send_Error & ": " & vbCrLf & vbCrLf & s & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                m_aCmdList_VM.Clear()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Returns True on the first PRATE entry whose trimmed, upper-cased Description equals the
    ''' trimmed, upper-cased sParams. An empty list gives False, and the list is only read, never
    ''' modified.
    ''' </summary>
    Private Function PRATECmdExists(ByVal sParams As String,
                                 ByRef aCmdList As ArrayList) As Boolean
        ' Check if PRATE command exists in the command list

        Dim bFound As Boolean = False
        Dim aCombo As ComboArray
        Dim sCmd As String

        ' Each element is cast to ComboArray as it is retrieved, so an element of another type
        ' raises InvalidCastException to the caller, since this function has no handler.
        For Each aCombo In aCmdList
            ' Only PRATE entries are compared; a different command type with the same text does
            ' not count as a match.
            If aCombo.ID = eCmdType.PRATE Then
                sCmd = Trim(UCase(aCombo.Description))

                ' Example: sParams " abc" and a Description "ABC " both become "ABC", so they
                ' match. Under Option Compare Text the = also ignores case by itself.
                If sCmd = Trim(UCase(sParams)) Then
                    bFound = True
                    ' Stops at the first match, since further entries cannot change the result.
                    Exit For
                End If
            End If
        Next aCombo

        Return bFound
    End Function

#End Region

End Class
