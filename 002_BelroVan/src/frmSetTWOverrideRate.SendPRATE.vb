' Sends queued PRATE commands to every licensed channel and checks the main queue for an existing
' PRATE entry. SendPRATE handles each channel in a fixed order: it checks that channel's license
' flag, walks that channel's command list and passes each PRATE item's Description to the matching
' DeviceServer send method. Each list is cleared once its pass ends, whether or not a send failed,
' so the lists must be filled before SendPRATE is called. PRATECmdExists only reads m_aCmdList, so
' a caller can test for a matching PRATE before queuing another one.
Option Compare Text

Imports BelroVan.Business.Globals
Imports BelroVan.Business
Imports BelroVan.Shared.Services
Imports System.Data.SqlClient
Imports BelroVan.Shared.Contracts

Partial Public Class frmSetTWOverrideRate
    Inherits System.Windows.Forms.Form

#Region " Public Constants  "

#End Region

#Region " Private Variables  "

#End Region

#Region " Private DataTable Methods "

    ''' <summary>
    ''' Each channel block has its own Try, so an error in one channel does not stop the later
    ''' channels. Within a channel, the first exception ends that channel's loop, and the remaining
    ''' items are dropped when the list is cleared.
    ''' </summary>
    Private Sub SendPRATE()
        Dim oDT         As DataTable = New DataTable
        ' Declared as Object, so oRow.ID and oRow.Description are resolved at run time, and every
        ' queued item must expose both members.
        Dim oRow        As Object
        ' Holds the command most recently passed to a send call, so the error box can show which
        ' command failed. The value carries over between blocks and is never reset.
        Dim sDesc       As String = ""

        ' When this flag is off, the block is skipped and m_aCmdList is not cleared here, so its
        ' entries stay queued.
        If LicenseKey.CRBestWestern2 = True Then
            Try
                For Each oRow In m_aCmdList
                    ' The ID is converted to eCmdType, and items whose ID is not PRATE fall
                    ' through the Select without being sent or reported.
                    Select Case CType(oRow.ID, frmSetTWOverrideRate.eCmdType)
                        Case frmSetTWOverrideRate.eCmdType.PRATE
                            sDesc = "PRATE  " & oRow.Description
                            ' Every channel's send call gets the same first argument, 6005, and
                            ' the description is passed unchanged.
                            DeviceServer.sbSend(6005, oRow.Description)
                    End Select
                Next
            Catch ex As Exception
                ' The message is the channel's error text and a colon, a blank line, "PRATE  "
                ' plus the failing description, a blank line, then the exception text. For a
                ' description "R1", the middle part reads "PRATE  R1".
                MsgBox(m_sMsg_13_BW_Send_Error + ": " + vbNewLine + vbNewLine + sDesc + vbNewLine + vbNewLine + ex.Message, MsgBoxStyle.Critical)
            Finally
                ' The list is cleared even after an error, so unsent items are not retried on a
                ' later call.
                m_aCmdList.Clear()
            End Try
        End If

        ' This block follows the same pattern for m_aCmdList_EX, using sbSendEX and its own error
        ' text.
        If LicenseKey.CRExpedia = True Then
            Try
                For Each oRow In m_aCmdList_EX
                    Select Case CType(oRow.ID, frmSetTWOverrideRate.eCmdType)
                        Case frmSetTWOverrideRate.eCmdType.PRATE
                            sDesc = "PRATE  " & oRow.Description
                            DeviceServer.sbSendEX(6005, oRow.Description)
                    End Select
                Next
            Catch ex As Exception
                ' sDesc names the failing command only if the failure came from the send call,
                ' after sDesc was set in this loop.
                MsgBox(m_sMsg_18_Expedia_Send_Error + ": " + vbNewLine + vbNewLine + sDesc + vbNewLine + vbNewLine + ex.Message, MsgBoxStyle.Critical)
            Finally
                ' The cleanup here happens whether the loop completed or stopped on an error.
                m_aCmdList_EX.Clear()
            End Try
        End If

        ' This block handles m_aCmdList_SY through sbSendSY.
        If LicenseKey.CRSynXis = True Then
            Try
                For Each oRow In m_aCmdList_SY
                    Select Case CType(oRow.ID, frmSetTWOverrideRate.eCmdType)
                        Case frmSetTWOverrideRate.eCmdType.PRATE
                            sDesc = "PRATE  " & oRow.Description
                            DeviceServer.sbSendSY(6005, oRow.Description)
                    End Select
                Next
            Catch ex As Exception
                MsgBox(m_sMsg_17_SynXis_Send_Error + ": " + vbNewLine + vbNewLine + sDesc + vbNewLine + vbNewLine + ex.Message, MsgBoxStyle.Critical)
            Finally
                m_aCmdList_SY.Clear()
            End Try
        End If

        ' This block handles m_aCmdList_TC through sbSendTC.
        If LicenseKey.CRTravelClick = True Then
            Try
                For Each oRow In m_aCmdList_TC
                    Select Case CType(oRow.ID, frmSetTWOverrideRate.eCmdType)
                        Case frmSetTWOverrideRate.eCmdType.PRATE
                            sDesc = "PRATE  " & oRow.Description
                            DeviceServer.sbSendTC(6005, oRow.Description)
                    End Select
                Next
            Catch ex As Exception
                MsgBox(m_sMsg_22_TravelClick_Send_Error + ": " + vbNewLine + vbNewLine + sDesc + vbNewLine + vbNewLine + ex.Message, MsgBoxStyle.Critical)
            Finally
                m_aCmdList_TC.Clear()
            End Try
        End If

		' This block handles m_aCmdList_GR through sbSendGR.
		If LicenseKey.CRGenaRes = True Then
			Try
				For Each oRow In m_aCmdList_GR
					Select Case CType(oRow.ID, frmSetTWOverrideRate.eCmdType)
						Case frmSetTWOverrideRate.eCmdType.PRATE
							sDesc = "PRATE  " & oRow.Description
							DeviceServer.sbSendGR(6005, oRow.Description)
					End Select
				Next
			Catch ex As Exception
				MsgBox(m_sMsg_18_GenaRes_Send_Error + ": " + vbNewLine + vbNewLine + sDesc + vbNewLine + vbNewLine + ex.Message, MsgBoxStyle.Critical)
			Finally
				m_aCmdList_GR.Clear()
			End Try
		End If

        ' This block handles m_aCmdList_IL through sbSendIL.
        If LicenseKey.CRInnLink = True Then
            Try
                For Each oRow In m_aCmdList_IL
                    Select Case CType(oRow.ID, frmSetTWOverrideRate.eCmdType)
                        Case frmSetTWOverrideRate.eCmdType.PRATE
                            sDesc = "PRATE  " & oRow.Description
                            DeviceServer.sbSendIL(6005, oRow.Description)
                    End Select
                Next
            Catch ex As Exception
                MsgBox(m_sMsg_18_InnLink_Send_Error + ": " + vbNewLine + vbNewLine + sDesc + vbNewLine + vbNewLine + ex.Message, MsgBoxStyle.Critical)
            Finally
                m_aCmdList_IL.Clear()
            End Try
        End If

        ' This block handles m_aCmdList_WI through sbSendWI.
        If LicenseKey.CRWindSurfer = True Then
            Try
                For Each oRow In m_aCmdList_WI
                    Select Case CType(oRow.ID, frmSetTWOverrideRate.eCmdType)
                        Case frmSetTWOverrideRate.eCmdType.PRATE
                            sDesc = "PRATE  " & oRow.Description
                            DeviceServer.sbSendWI(6005, oRow.Description)
                    End Select
                Next
            Catch ex As Exception
                MsgBox(m_sMsg_18_WindSurfer_Send_Error + ": " + vbNewLine + vbNewLine + sDesc + vbNewLine + vbNewLine + ex.Message, MsgBoxStyle.Critical)
            Finally
                m_aCmdList_WI.Clear()
            End Try
        End If


        ' Either of two license flags enables this block, and both feed the same list,
        ' m_aCmdList_SM, and the same send method.
        If LicenseKey.CRSiteMinder OrElse LicenseKey.CRSiteMinder2 Then
            Try
                For Each oRow In m_aCmdList_SM
                    Select Case CType(oRow.ID, frmSetTWOverrideRate.eCmdType)
                        Case frmSetTWOverrideRate.eCmdType.PRATE
                            sDesc = "PRATE  " & oRow.Description
                            DeviceServer.sbSendSM(6005, oRow.Description)
                    End Select
                Next
            Catch ex As Exception
                MsgBox(m_sMsg_21_SiteMinder_Send_Error + ": " + vbNewLine + vbNewLine + sDesc + vbNewLine + vbNewLine + ex.Message, MsgBoxStyle.Critical)
            Finally
                m_aCmdList_SM.Clear()
            End Try
        End If

        ' This block handles m_aCmdList_EY through sbSendEY.
        If LicenseKey.CREZ_Yield = True Then
			Try
				For Each oRow In m_aCmdList_EY
					Select Case CType(oRow.ID, frmSetTWOverrideRate.eCmdType)
						Case frmSetTWOverrideRate.eCmdType.PRATE
							sDesc = "PRATE  " & oRow.Description
							DeviceServer.sbSendEY(6005, oRow.Description)
					End Select
				Next
			Catch ex As Exception
				MsgBox(m_sMsg_19_EZ_Yield_Send_Error + ": " + vbNewLine + vbNewLine + sDesc + vbNewLine + vbNewLine + ex.Message, MsgBoxStyle.Critical)
			Finally
				m_aCmdList_EY.Clear()
			End Try
		End If

        ' This block handles m_aCmdList_PG through sbSendPG.
        If LicenseKey.CRPegasus = True Then
            Try
                For Each oRow In m_aCmdList_PG
                    Select Case CType(oRow.ID, frmSetTWOverrideRate.eCmdType)
                        Case frmSetTWOverrideRate.eCmdType.PRATE
                            sDesc = "PRATE  " & oRow.Description
                            DeviceServer.sbSendPG(6005, oRow.Description)
                    End Select
                Next
            Catch ex As Exception
                MsgBox(m_sMsg_18_Pegasus_Send_Error + ": " + vbNewLine + vbNewLine + sDesc + vbNewLine + vbNewLine + ex.Message, MsgBoxStyle.Critical)
            Finally
                m_aCmdList_PG.Clear()
            End Try
        End If

        ' This block handles m_aCmdList_MR through sbSendMR.
        If LicenseKey.CRMakeRes = True Then
            Try
                For Each oRow In m_aCmdList_MR
                    Select Case CType(oRow.ID, frmSetTWOverrideRate.eCmdType)
                        Case frmSetTWOverrideRate.eCmdType.PRATE
                            sDesc = "PRATE  " & oRow.Description
                            DeviceServer.sbSendMR(6005, oRow.Description)
                    End Select
                Next
            Catch ex As Exception
                MsgBox(m_sMsg_19_MakeRes_Send_Error + ": " + vbNewLine + vbNewLine + sDesc + vbNewLine + vbNewLine + ex.Message, MsgBoxStyle.Critical)
            Finally
                m_aCmdList_MR.Clear()
            End Try
        End If

        ' This flag drives m_aCmdList_IP, sbSendIP and m_sMsg_20_InnPoints_Send_Error, so changing
        ' one of them means checking the others.
        If LicenseKey.CRReservIT = True Then
            Try
                For Each oRow In m_aCmdList_IP
                    Select Case CType(oRow.ID, frmSetTWOverrideRate.eCmdType)
                        Case frmSetTWOverrideRate.eCmdType.PRATE
                            sDesc = "PRATE  " & oRow.Description
                            DeviceServer.sbSendIP(6005, oRow.Description)
                    End Select
                Next
            Catch ex As Exception
                MsgBox(m_sMsg_20_InnPoints_Send_Error + ": " + vbNewLine + vbNewLine + sDesc + vbNewLine + vbNewLine + ex.Message, MsgBoxStyle.Critical)
            Finally
                m_aCmdList_IP.Clear()
            End Try
        End If

        ' This is the last channel. After it, every list whose flag was on has been emptied.
        If LicenseKey.CRBelroVan = True Then
            Try
                For Each oRow In m_aCmdList_VM
                    Select Case CType(oRow.ID, frmSetTWOverrideRate.eCmdType)
                        Case frmSetTWOverrideRate.eCmdType.PRATE
                            sDesc = "PRATE  " & oRow.Description
                            DeviceServer.sbSendVM(6005, oRow.Description)
                    End Select
                Next
            Catch ex As Exception
                MsgBox(m_sMsg_23_BelroVan_Send_Error + ": " + vbNewLine + vbNewLine + sDesc + vbNewLine + vbNewLine + ex.Message, MsgBoxStyle.Critical)
            Finally
                m_aCmdList_VM.Clear()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Scans only m_aCmdList and skips entries whose ID is not PRATE. It returns False for an empty
    ''' list or when no description matches.
    ''' </summary>
    Private Function PRATECmdExists(ByVal sParams As String) As Boolean
        Dim oCmd                    As ComboArray
        Dim bFound                  As Boolean = False

        For Each oCmd In m_aCmdList
            If oCmd.ID = eCmdType.PRATE Then
                ' Both sides are uppercased and trimmed of outer spaces, so " abc " matches "ABC".
                ' Inner spaces still count, so "a b" does not match "ab".
                If Trim(UCase(oCmd.Description)) = Trim(UCase(sParams)) Then
                    bFound = True
                    ' The scan stops at the first match, so duplicates already in the list do not
                    ' change the result.
                    Exit For
                End If
            End If
        Next

        ' Assigning to the function name sets the return value, which is False unless a match set
        ' bFound.
        PRATECmdExists = bFound
    End Function

#End Region

End Class
