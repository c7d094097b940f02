' Handlers for the lane maintenance buttons on the credit card setup form build a request on the
' shared CC_Interface object and pass it to ProcessCC with a function code. Each handler runs the
' same steps in order: CC_Clear, then the identity fields (auth code, employee login, machine
' name, transaction date), then lane fields from the mdtCCLane row at index mintCCLaneRow, and
' only then ProcessCC. The connect test is the only handler that works without a selected lane,
' because it finds one from the workstation, the first table row or fixed defaults. The other
' handlers need a selection and act only for EVO Prism, or also for Heartland in the pin pad
' reset. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frmSetIntAccCC
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles both the connect-test and connect buttons, sending an Init handshake and showing the
    ''' raw reply. The lane is chosen from the selected grid row, then from a lookup by this
    ''' machine's name, then from row 0 of mdtCCLane, and last from hardcoded values. Unlike the
    ''' other handlers, it also assigns a transaction ID and always uses VB2EVDate, whatever the
    ''' processor.
    ''' </summary>
    Private Sub btnCONNECTTEST_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCONNECTTEST.Click, btnConnect.Click
        ' CC_Clear is called before any field is set, so the reset cannot wipe the values assigned
        ' below.
        CC_Interface.CC_Clear()

        ' The status text is shown while the request is built, cleared just before ProcessCC, and
        ' then replaced by the raw reply.
        lblPacket.Text = m_sMsg_15_Sending_Request & "..."

        CC_Interface.CC_AuthCodeID = "0"
        CC_Interface.CCD_ClientID = VM_EmpLogIn.EmpLogIn
        CC_Interface.CCD_WorkStation = Environment.MachineName
        ' Lane ID 0 stays in place when no later branch assigns one, which is the case when the
        ' hardcoded defaults are used.
        CC_Interface.CCLaneID = 0
        ' Each click takes a new transaction sequence number from GetNextTransSeqNum and stores it
        ' as a string.
        CC_Interface.CCD_TransID = CreditCard.GetNextTransSeqNum(1).ToString
        CC_Interface.CCD_TransDate = CreditCard.VB2EVDate(Utility.ServerTimeStamp)
        ' A negative mintCCLaneRow means no grid row is selected. Column positions map as 0 lane
        ' ID, 1 TL lane, 2 ML lane, 3 client MAC, 7 IP address and 8 port, and all three lane
        ' sources below use this same mapping.
        If mintCCLaneRow >= 0 Then
            CC_Interface.CCLaneID = mdtCCLane.Rows(mintCCLaneRow).Item(0).ToString
            CC_Interface.CCD_TL_Lane = mdtCCLane.Rows(mintCCLaneRow).Item(1).ToString
            CC_Interface.CCD_ClientMAC = mdtCCLane.Rows(mintCCLaneRow).Item(3).ToString
            CC_Interface.CCD_TL_IP_Address = mdtCCLane.Rows(mintCCLaneRow).Item(7).ToString
            CC_Interface.CCD_TL_IP_Port = mdtCCLane.Rows(mintCCLaneRow).Item(8).ToString
            CC_Interface.CCD_ML_Lane = mdtCCLane.Rows(mintCCLaneRow).Item(2).ToString
        Else
            'Determine Lane from WorkStation
            Dim dtLane As System.Data.DataTable = CreditCard.GetCCLane(CreditCard.GetCCLaneIDByWorkStation(CC_Interface.CCD_WorkStation), False)
            ' The workstation lookup is used only when it returns a row whose TL_Lane is not
            ' DBNull; otherwise the TL lane is left as it is and the check below decides.
            If Not dtLane Is Nothing AndAlso dtLane.Rows.Count > 0 AndAlso Not IsDBNull(dtLane.Rows(0).Item("TL_Lane")) Then
                CC_Interface.CCLaneID = dtLane.Rows(0).Item(0).ToString
                CC_Interface.CCD_TL_Lane = dtLane.Rows(0).Item(1).ToString
                CC_Interface.CCD_ClientMAC = dtLane.Rows(0).Item(3).ToString
                CC_Interface.CCD_TL_IP_Address = dtLane.Rows(0).Item(7).ToString
                CC_Interface.CCD_TL_IP_Port = dtLane.Rows(0).Item(8).ToString
                CC_Interface.CCD_ML_Lane = dtLane.Rows(0).Item(2).ToString
            End If
        End If
        ' This branch runs when the TL lane is still empty, either because no source set it or
        ' because the chosen row's column 1 held DBNull or an empty string (DBNull.ToString gives
        ' an empty string). Example: a selected row with a null TL lane has all six fields
        ' replaced by row 0 of mdtCCLane.
        If CC_Interface.CCD_TL_Lane = "" Then
            If Not mdtCCLane Is Nothing AndAlso mdtCCLane.Rows.Count > 0 Then
                CC_Interface.CCLaneID = mdtCCLane.Rows(0).Item(0).ToString
                CC_Interface.CCD_TL_Lane = mdtCCLane.Rows(0).Item(1).ToString
                CC_Interface.CCD_ClientMAC = mdtCCLane.Rows(0).Item(3).ToString
                CC_Interface.CCD_TL_IP_Address = mdtCCLane.Rows(0).Item(7).ToString
                CC_Interface.CCD_TL_IP_Port = mdtCCLane.Rows(0).Item(8).ToString
                CC_Interface.CCD_ML_Lane = mdtCCLane.Rows(0).Item(2).ToString
            Else
                ' These fixed values apply when mdtCCLane is Nothing or has no rows. CCLaneID
                ' keeps the 0 set earlier, and the IP address and port are left blank.
                CC_Interface.CCD_TL_Lane = "L1"
                CC_Interface.CCD_ClientMAC = "FFFFFFFFFFFF"
                CC_Interface.CCD_TL_IP_Address = ""
                CC_Interface.CCD_TL_IP_Port = ""
                CC_Interface.CCD_ML_Lane = "001"
            End If
        End If

        'THIS IS A HANDSHAKE VERSION REQ TO TESTLANE
        lblPacket.Text = ""
        ' This call passes True as the second argument, while every other handler in this file
        ' passes False.
        CC_Interface.ProcessCC(enFNCodesToCLI.Init, True, enQuePrio.Release_Request, 30000)
        ' CC_RawData is read straight after ProcessCC, so the label shows whatever the interface
        ' holds at that moment. Refresh repaints the form before the handler returns.
        lblPacket.Text = CC_Interface.CC_RawData
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Sends the EVO add-merchant request for the selected lane. Other processors get no action,
    ''' and a message box asks for a lane when none is selected. Only the TL lane and client MAC are
    ''' copied from the row, while the connect test also sets IP, port and ML lane.
    ''' </summary>
    Private Sub btnCONTACTNETVU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCONTACTNETVU.Click

        If CreditCard.CCProcessorType = CreditCard.CCProcessor.EVO_Prism Then
            If mintCCLaneRow >= 0 Then
                lblPacket.Text = m_sMsg_15_Sending_Request & "..."
                CC_Interface.CC_Clear()

                CC_Interface.CC_AuthCodeID = "0"
                CC_Interface.CCD_ClientID = VM_EmpLogIn.EmpLogIn
                CC_Interface.CCD_WorkStation = Environment.MachineName
                If CreditCard.CCProcessorType = CreditCard.CCProcessor.Heartland Then
                    CC_Interface.CCD_TransDate = CreditCard.VB2EVDate(Utility.ServerTimeStamp)
                Else
                    CC_Interface.CCD_TransDate = CreditCard.VB2TLDate(Utility.ServerTimeStamp)
                End If
                ' mintCCLaneRow must be a valid row index of mdtCCLane, because the check above
                ' only rules out negative values.
                CC_Interface.CCD_TL_Lane = mdtCCLane.Rows(mintCCLaneRow).Item(1).ToString
                CC_Interface.CCD_ClientMAC = mdtCCLane.Rows(mintCCLaneRow).Item(3).ToString

                CC_Interface.ProcessCC(enFNCodesToCLI.EVO_AddMerchant, False, enQuePrio.Release_Request, 30000)
            Else
                MsgBox("Must first select Lane!")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Follows the same steps and guards as the add-merchant handler, but sends the server ID
    ''' string request.
    ''' </summary>
    Private Sub btnIDDETAIL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIDDETAIL.Click

        If CreditCard.CCProcessorType = CreditCard.CCProcessor.EVO_Prism Then
            If mintCCLaneRow >= 0 Then
                lblPacket.Text = m_sMsg_15_Sending_Request & "..."
                CC_Interface.CC_Clear()

                CC_Interface.CC_AuthCodeID = "0"
                CC_Interface.CCD_ClientID = VM_EmpLogIn.EmpLogIn
                CC_Interface.CCD_WorkStation = Environment.MachineName
                If CreditCard.CCProcessorType = CreditCard.CCProcessor.Heartland Then
                    CC_Interface.CCD_TransDate = CreditCard.VB2EVDate(Utility.ServerTimeStamp)
                Else
                    CC_Interface.CCD_TransDate = CreditCard.VB2TLDate(Utility.ServerTimeStamp)
                End If
                CC_Interface.CCD_TL_Lane = mdtCCLane.Rows(mintCCLaneRow).Item(1).ToString
                CC_Interface.CCD_ClientMAC = mdtCCLane.Rows(mintCCLaneRow).Item(3).ToString

                CC_Interface.ProcessCC(enFNCodesToCLI.ServerIDStringRequest, False, enQuePrio.Release_Request, 30000)

            Else
                MsgBox("Must first select Lane!")
            End If
        End If

    End Sub

    ''' <summary>
    ''' This is the only lane command here that accepts both EVO Prism and Heartland, so its date
    ''' branch matters: Heartland gets VB2EVDate and EVO Prism gets VB2TLDate.
    ''' </summary>
    Private Sub btnResetPinPad_Click(sender As Object, e As EventArgs) Handles btnResetPinPad.Click

        If CreditCard.CCProcessorType = CreditCard.CCProcessor.EVO_Prism OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.Heartland Then
            If mintCCLaneRow >= 0 Then
                lblPacket.Text = m_sMsg_15_Sending_Request & "..."
                CC_Interface.CC_Clear()

                CC_Interface.CC_AuthCodeID = "0"
                CC_Interface.CCD_ClientID = VM_EmpLogIn.EmpLogIn
                CC_Interface.CCD_WorkStation = Environment.MachineName
                If CreditCard.CCProcessorType = CreditCard.CCProcessor.Heartland Then
                    CC_Interface.CCD_TransDate = CreditCard.VB2EVDate(Utility.ServerTimeStamp)
                Else
                    CC_Interface.CCD_TransDate = CreditCard.VB2TLDate(Utility.ServerTimeStamp)
                End If
                CC_Interface.CCD_TL_Lane = mdtCCLane.Rows(mintCCLaneRow).Item(1).ToString
                CC_Interface.CCD_ClientMAC = mdtCCLane.Rows(mintCCLaneRow).Item(3).ToString

                CC_Interface.ProcessCC(enFNCodesToCLI.EVO_ResetPinPad, False, enQuePrio.Release_Request, 30000)
            Else
                MsgBox("Must first select Lane!")
            End If
        End If

    End Sub

    ''' <summary>
    ''' The diagnostics, reboot, reset and version handlers share one pattern: EVO Prism only, a
    ''' selected lane required, VB2TLDate for the date, and the TL lane and MAC taken from columns 1
    ''' and 3 before ProcessCC.
    ''' </summary>
    Private Sub btnDIAG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDIAG.Click

        If CreditCard.CCProcessorType = CreditCard.CCProcessor.EVO_Prism Then
            If mintCCLaneRow >= 0 Then
                lblPacket.Text = m_sMsg_15_Sending_Request & "..."

                CC_Interface.CC_Clear()

                CC_Interface.CC_AuthCodeID = "0"
                CC_Interface.CCD_ClientID = VM_EmpLogIn.EmpLogIn
                CC_Interface.CCD_WorkStation = Environment.MachineName
                CC_Interface.CCD_TransDate = CreditCard.VB2TLDate(Utility.ServerTimeStamp)
                CC_Interface.CCD_TL_Lane = mdtCCLane.Rows(mintCCLaneRow).Item(1).ToString
                CC_Interface.CCD_ClientMAC = mdtCCLane.Rows(mintCCLaneRow).Item(3).ToString

                CC_Interface.ProcessCC(enFNCodesToCLI.EVO_ExecuteDiagnostics, False, enQuePrio.Release_Request, 30000)
            Else
                MsgBox("Must first select Lane!")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sends the EVO peripheral reboot command using the shared pattern, with the same lane guard.
    ''' </summary>
    Private Sub btnREBOOT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnREBOOT.Click

        If CreditCard.CCProcessorType = CreditCard.CCProcessor.EVO_Prism Then
            If mintCCLaneRow >= 0 Then
                lblPacket.Text = m_sMsg_15_Sending_Request & "..."

                CC_Interface.CC_Clear()

                CC_Interface.CC_AuthCodeID = "0"
                CC_Interface.CCD_ClientID = VM_EmpLogIn.EmpLogIn
                CC_Interface.CCD_WorkStation = Environment.MachineName
                CC_Interface.CCD_TransDate = CreditCard.VB2TLDate(Utility.ServerTimeStamp)
                CC_Interface.CCD_TL_Lane = mdtCCLane.Rows(mintCCLaneRow).Item(1).ToString
                CC_Interface.CCD_ClientMAC = mdtCCLane.Rows(mintCCLaneRow).Item(3).ToString

                CC_Interface.ProcessCC(enFNCodesToCLI.EVO_RebootPerifs, False, enQuePrio.Release_Request, 30000)
            Else
                MsgBox("Must first select Lane!")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sends the EVO lane reset command. It differs from the reboot handler only in the function
    ''' code passed to ProcessCC.
    ''' </summary>
    Private Sub btnRESET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRESET.Click

        If CreditCard.CCProcessorType = CreditCard.CCProcessor.EVO_Prism Then
            If mintCCLaneRow >= 0 Then
                lblPacket.Text = m_sMsg_15_Sending_Request & "..."

                CC_Interface.CC_Clear()

                CC_Interface.CC_AuthCodeID = "0"
                CC_Interface.CCD_ClientID = VM_EmpLogIn.EmpLogIn
                CC_Interface.CCD_WorkStation = Environment.MachineName
                CC_Interface.CCD_TransDate = CreditCard.VB2TLDate(Utility.ServerTimeStamp)
                CC_Interface.CCD_TL_Lane = mdtCCLane.Rows(mintCCLaneRow).Item(1).ToString
                CC_Interface.CCD_ClientMAC = mdtCCLane.Rows(mintCCLaneRow).Item(3).ToString

                CC_Interface.ProcessCC(enFNCodesToCLI.EVO_ResetLane, False, enQuePrio.Release_Request, 30000)
            Else
                MsgBox("Must first select Lane!")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sends the EVO version request. The reply is not written to lblPacket here, which still shows
    ''' the sending message.
    ''' </summary>
    Private Sub btnGETVER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGETVER.Click

        If CreditCard.CCProcessorType = CreditCard.CCProcessor.EVO_Prism Then
            If mintCCLaneRow >= 0 Then
                lblPacket.Text = m_sMsg_15_Sending_Request & "..."

                CC_Interface.CC_Clear()

                CC_Interface.CC_AuthCodeID = "0"
                CC_Interface.CCD_ClientID = VM_EmpLogIn.EmpLogIn
                CC_Interface.CCD_WorkStation = Environment.MachineName
                CC_Interface.CCD_TransDate = CreditCard.VB2TLDate(Utility.ServerTimeStamp)
                CC_Interface.CCD_TL_Lane = mdtCCLane.Rows(mintCCLaneRow).Item(1).ToString
                CC_Interface.CCD_ClientMAC = mdtCCLane.Rows(mintCCLaneRow).Item(3).ToString

                CC_Interface.ProcessCC(enFNCodesToCLI.EVO_GetVersion, False, enQuePrio.Release_Request, 30000)
            Else
                MsgBox("Must first select Lane!")
            End If
        End If

    End Sub


#Region " PRIVATE CLASS "

    ''' <summary>
    ''' Holds one card's number, expiry, type, name and transaction ID together with its
    ''' authorization, folio and cash log IDs. It has only auto-properties, so each value is Nothing
    ''' or 0 until assigned.
    ''' </summary>
    Private Class CCEntity
        Public Property CCAuthID As Integer
        Public Property CCNum As String
        Public Property CCExp As String
        Public Property CardType As Integer
        Public Property ResSubFolioID As Integer
        Public Property GroupSubFolioID As Integer
        Public Property CashTransLogID As Integer
        Public Property NameOnCard As String
        Public Property TransID As String
    End Class
#End Region

End Class
