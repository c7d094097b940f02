' Converts stored card numbers in one batch, refreshes the tokenize button's state, captures a
' certification password, stops leftover helper processes, updates two controls from any thread,
' and lays out the card-lane grid. GetMultiTokens25 fills the shared Globals.CC_Interface request
' fields, sends one request, parses each reply record and writes results through
' CreditCard.UpdateCCAuthToken, then logs and masks every row that got no result. ResetTokenButton
' reads the newest and oldest long CCNum rows to set mblnTokenized and mblnFinished, which drive
' the button's caption and colour. SetupgrdCCLane binds mdtCCLane to grdCCLane and uses cboPinPad,
' whose list SetupgrdCCLanecboBoxes builds, as the pin-pad column's drop-down. Option Compare Text
' makes every string comparison here case-insensitive.
Option Compare Text
Imports BelroVan.Business
Imports ElectronicLocks.Common
Imports System.Collections.Generic
Imports System.ComponentModel
Imports ChilkatDotNet4
Imports BelroVan.Shared.Contracts
Imports BelroVan.Business.HotelCommandCenter01v1
Imports Autofac
Imports BelroVan.Shared.Services
Imports BelroVan.Container
Partial Public Class frmSetIntAccCC
    Inherits System.Windows.Forms.Form

    '*************************************************************************************************5.0.0.0
    '--------------------------------------------------------
    ' Set Integrated Account Credit Card Component
    '--------------------------------------------------------
    '
    ''' <summary>
    ''' Sends every entity in one batch request and writes each converted number back to its CCAuth
    ''' row. The tokens and ids travel comma-joined in list order, and the reply is matched to
    ''' entities by that order.
    ''' </summary>
    Private Sub GetMultiTokens25(ByRef ccEntities As List(Of CCEntity))
        ' The raw reply is split on this separator into one record per converted number, and each
        ' record is parsed on its own in the loop below.
        Const cMultiSeparator As String = cRS
        Dim ccEntity As CCEntity
        Dim i As Integer
        Dim strExistTokens As String
        Dim strExistIds As String

        strExistTokens = ""
        strExistIds = ""
        ' Builds two parallel comma-joined lists, so entity i sits at position i in both; an empty
        ' list sends two empty strings.
        For i = 0 To ccEntities.Count - 1
            strExistTokens = strExistTokens + If(strExistTokens.Length = 0, "", ",") + ccEntities(i).CCNum
            strExistIds = strExistIds + If(strExistIds.Length = 0, "", ",") + ccEntities(i).CCExp ' CCExp used as transid. See txt files!
        Next

        ' CC_Clear runs before any field is set, so the request starts from the interface's
        ' cleared state and not from whatever an earlier request left in these shared fields.
        Globals.CC_Interface.CC_Clear()
        Globals.CC_Interface.CC_AuthCodeID = "0"
        Globals.CC_Interface.CCD_SpecialProgCode = "0"
        Globals.CC_Interface.CC_CardNum(True) = strExistTokens
        Globals.CC_Interface.CC_Exp = strExistIds
        ' The returned sequence number is the base that reply ids are matched against: entity n is
        ' expected back with id base + n.
        Globals.CC_Interface.CCD_TransID = CreditCard.GetNextTransSeqNum(ccEntities.Count).ToString()
        Globals.CC_Interface.CCD_NameOnCard = ""
        Globals.CC_Interface.CCD_CardType = 0
        Globals.CC_Interface.CCD_MLTranID = 0
        Globals.CC_Interface.CCD_ClientID = Globals.VM_EmpLogIn.EmpLogIn
        Globals.CC_Interface.CCD_WorkStation = System.Environment.MachineName
        ' The date format and lane fields depend on processor type; the branches are tested in
        ' order, so a hybrid setup of the second branch's type falls to the third, and a type
        ' matching none sends no date or lane.
        If CreditCard.CCProcessorType = CreditCard.CCProcessor.NetVu _
        OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.Sixpayment Then
            Globals.CC_Interface.CCD_TransDate = CreditCard.VB2EVDate(Utility.ServerTimeStamp)
        ElseIf CreditCard.CCProcessorType = CreditCard.CCProcessor.MerchantLink AndAlso
                CreditCard.IsHybrid = False Then
            Globals.CC_Interface.CCD_TransDate = CreditCard.VB2TLDate(Utility.ServerTimeStamp)
            Globals.CC_Interface.CCD_TL_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation)
            Globals.CC_Interface.CCD_ClientMAC = CreditCard.GetCLientMACByLane(Globals.CC_Interface.CCD_TL_Lane)
        ElseIf CreditCard.CCProcessorType = CreditCard.CCProcessor.OpenTravel _
        OrElse CreditCard.IsHybrid = True Then
            Globals.CC_Interface.CCD_TransDate = VM_Xml.VB2OTADate(Utility.ServerTimeStamp)
            Globals.CC_Interface.CCD_ML_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, False)
        End If
        Dim aResponses As String()
        Dim sResponse As String
        Dim sFldAry As String()
        Dim sCCNo As String
        Dim sTransID As String
        Dim iCCType As Integer
        ' Only a True result parses replies; any other result sends every entity down the failure
        ' path in the Else branch.
        If Globals.CC_Interface.ProcessCC(enFNCodesToCLI.eDeTokenizeCC, True, True, 3 * 60000) = True Then
            aResponses = Globals.CC_Interface.CC_RawData.Split(cMultiSeparator)
            i = 0
            While i < aResponses.Length
                sResponse = aResponses(i)
                sCCNo = ""
                sTransID = ""
                iCCType = 0
                ' Mid is 1-based: characters 1-2 must be "AA" and characters 4-8 "TOKEN",
                ' character 3 is not checked, and records of any other shape are skipped.
                If Mid(sResponse, 1, 2) = "AA" AndAlso Mid(sResponse, 4, 5) = "TOKEN" Then
                    '0ACTOK0004AATOKEN`4113105X`X``` ````````````````0052502562600368```````
                    sFldAry = Mid$(sResponse, 10).Split(cFS)
                    If UBound(sFldAry) >= 0 Then
                        sCCNo = sFldAry(0)
                        If sCCNo.Length > 0 AndAlso String.IsNullOrEmpty(sCCNo) = False AndAlso CreditCard.IsValidCard(sCCNo, iCCType) Then
                            If UBound(sFldAry) >= 1 Then
                                sTransID = sFldAry(1)
                                If (sTransID.Length > 0) Then
                                    ccEntity = Nothing
                                    For n As Integer = 0 To ccEntities.Count - 1
                                        ' Matches by sequence offset, not by reply position: with
                                        ' base 500 and three entities, a reply id "502" gives 500
                                        ' + 2 = 502, so entity 2 is chosen; the leading "0" turns
                                        ' "502" into "0502", which CInt reads as 502.
                                        If CInt(Globals.CC_Interface.CCD_TransID) + n = CInt(String.Concat("0", sTransID)) Then
                                            ccEntity = ccEntities(n)
                                            Exit For
                                        End If
                                    Next
                                    ' A reply whose id falls outside base..base+Count-1 matches no
                                    ' entity and is dropped.
                                    If Not ccEntity Is Nothing Then
                                        CreditCard.UpdateCCAuthToken(ccEntity.CCAuthID, Globals.Crypto2011.EncryptData(sCCNo), sTransID)
                                        ' Setting TransID marks the entity as done; the sweep
                                        ' after the loop treats any entity whose TransID is still
                                        ' empty as failed.
                                        ccEntity.TransID = sTransID
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                i = i + 1
            End While

            For Each ccEntity In ccEntities
                ' In VB a Nothing string compares equal to "", so entities whose TransID was never
                ' set are caught here too.
                If ccEntity.TransID = "" Then
                    Log("Failed to [De]Tokenize CCAuthID: " & ccEntity.CCAuthID & " CCNum: " & MaskCCNum(ccEntity.CCNum))
                    ' Overwrites the stored number with a masked form: a 16-character number
                    ' becomes 12 "X"s followed by its last four characters, encrypted before
                    ' saving.
                    CreditCard.UpdateCCAuthToken(ccEntity.CCAuthID, Globals.Crypto2011.EncryptData(StrDup(Len(ccEntity.CCNum) - 4, "X") & Strings.Right(ccEntity.CCNum, 4)))
                End If
            Next
        Else
            ' When the batch request itself fails, every entity is logged and masked the same way
            ' as an unmatched one.
            For Each ccEntity In ccEntities
                Log("Failed to [De]Tokenize CCAuthID: " & ccEntity.CCAuthID & " CCNum: " & MaskCCNum(ccEntity.CCNum))
                CreditCard.UpdateCCAuthToken(ccEntity.CCAuthID, Globals.Crypto2011.EncryptData(StrDup(Len(ccEntity.CCNum) - 4, "X") & Strings.Right(ccEntity.CCNum, 4)))
            Next
        End If
    End Sub
    Private Sub Log(ByVal strMsg As String)
        ' All conversion failures from this form go to the one named log file.
        Globals.UtilityLogger.TextLog(strMsg, "VM_Tokenize_Errors.log")
    End Sub
    ''' <summary>
    ''' With blnSwitch False the tokenized state is re-read from the database; with True the current
    ''' mblnTokenized is kept and only the caption and colour are refreshed.
    ''' </summary>
    Private Sub ResetTokenButton(Optional blnSwitch As Boolean = False)
        Try
            If blnSwitch = False Then
                mblnTokenized = False
                ' Takes the newest CCAuth row whose stored CCNum is longer than 16 characters and
                ' decrypts it to decide whether stored numbers are currently tokens.
                Dim strSQL As String = "Select Top 1 CCNum From CCAuth Where Len(IsNull(CCNum,'')) > 16 Order By CCAuthID DESC"
                Dim dtMsg As DataTable = Globals.SQLServer.ExecSQLReturnDT(strSQL, "NewTable")
                If dtMsg IsNot Nothing AndAlso dtMsg.Rows.Count > 0 Then
                    If CreditCard.IsToken(Globals.Crypto2011.DecryptData(dtMsg.Rows(0)("CCNum"))) Then mblnTokenized = True
                ElseIf dtMsg IsNot Nothing Then
                    mblnTokenized = True
                End If
            End If
        Catch ex As Exception
            ' Any failure while reading or decrypting falls back to the not-tokenized state; the
            ' Finally still sets the caption.
            mblnTokenized = False
        Finally
            ' The caption offers the opposite action: Detokenize when numbers are tokens, Tokenize
            ' otherwise.
            btnTokenize.Text = IIf(mblnTokenized, m_sMsg_10_Detokenize, m_sMsg_8_Tokenize) & " " & m_sMsg_5_CC_Ns

        End Try
        ' The starting finished state comes from the stored token flag; the oldest-row check below
        ' can only lower it to False.
        mblnFinished = Not CreditCard.GetTokenFlag
        Try
            ' Ordering ascending takes the oldest long CCNum row; if its state differs from the
            ' newest row's, the conversion has not reached every row yet.
            Dim strSQL As String = "Select Top 1 CCNum From CCAuth Where Len(IsNull(CCNum,'')) > 16 Order By CCAuthID"
            Dim dtMsg As DataTable = Globals.SQLServer.ExecSQLReturnDT(strSQL, "NewTable")
            If dtMsg IsNot Nothing AndAlso dtMsg.Rows.Count > 0 Then
                If mblnTokenized Then
                    ' Tokenized but the oldest row is not yet a token means rows remain to
                    ' convert.
                    If Not CreditCard.IsToken(Globals.Crypto2011.DecryptData(dtMsg.Rows(0)("CCNum"))) Then mblnFinished = False 'More to go
                Else
                    If CreditCard.IsToken(Globals.Crypto2011.DecryptData(dtMsg.Rows(0)("CCNum"))) Then mblnFinished = False  'More to go
                End If
            End If
        Catch ex As Exception
        Finally
            ' Red marks an unfinished conversion, black a finished one; errors in the check are
            ' ignored and the colour is still set.
            btnTokenize.ForeColor = IIf(mblnFinished, Color.Black, Color.Red)
        End Try
    End Sub
    Private Sub txtBIN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBIN.Click
        Dim frmIsSup As New frmIsSupervisor
        ' Only the employee with ID 1, and only for the two listed account types, can set the
        ' certification password; the dialog is skipped otherwise.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            If lstAccType.Items(lstAccType.SelectedIndex) = "MerchantLink" OrElse
                        lstAccType.Items(lstAccType.SelectedIndex) = "TransactionLink" Then
                With frmIsSup
                    .Mode = frmIsSupervisor.eMode.eCertPW
                    .ShowDialog(Me)
                    If .DialogResult = System.Windows.Forms.DialogResult.OK Then
                        msCertPW = .Password
                        ' Shows the first and last characters with stars between: "secret1"
                        ' becomes "s*****1", and a one-character password "x" shows as "xx"
                        ' because Math.Max keeps the star count at zero.
                        txtBIN.Text = Strings.Left(msCertPW, 1) & StrDup(Math.Max(Len(msCertPW) - 2, 0), "*") & Strings.Right(msCertPW, 1)
                    End If
                    .Dispose()
                End With
            End If
        End If
    End Sub
    ''' <summary>
    ''' Stops every running helper process whose name is in the list below, retrying until none
    ''' remain or ten passes have found some.
    ''' </summary>
    Private Sub KillTWProcs()
        Dim processes() As System.Diagnostics.Process
        Dim process As System.Diagnostics.Process
        Dim blnProcsFound As Boolean = False
        Dim blnProcsKilled As Boolean = False
        Dim i As Integer = 0

        'Windows closed forcibly by the user will keep the tw process running in the background.
        'So if when VM starts next time and a new tw process is started along with the old tw process running in the background
        'will confuse the object array index thus crashing the tw, and takes a long time to release the tw controllers' memory.

        'kill all tw processes
        While i < 10 And blnProcsKilled = False
            blnProcsFound = False
            ' "." enumerates processes on the local machine only.
            For Each process In System.Diagnostics.Process.GetProcesses(".") ' get all process on this pc.
                Try
                    ' Because of Option Compare Text, the mixed-case Case labels still match the
                    ' upper-cased process name, so every listed name is caught.
                    Select Case Trim(UCase(process.ProcessName))
                        Case "VMCLI_CR"
                            ' A process already killed but still listed is not killed again, yet
                            ' it still counts as found, so the loop keeps waiting until it
                            ' disappears.
                            If process.HasExited = False Then process.Kill()
                            blnProcsFound = True
                        Case "VMCLI_CR_BW2W"
                            If process.HasExited = False Then process.Kill()
                            blnProcsFound = True
                        Case "VMCLI_CR_EXPEDIA"
                            If process.HasExited = False Then process.Kill()
                            blnProcsFound = True
                        Case "VMCLI_CR_SYNXIS"
                            If process.HasExited = False Then process.Kill()
                            blnProcsFound = True
                        Case "VMCLI_CR_TRAVELCLICK"
                            If process.HasExited = False Then process.Kill()
                            blnProcsFound = True
                        Case "VMCLI_CR_GENARES"
                            If process.HasExited = False Then process.Kill()
                            blnProcsFound = True
                        Case "VMCLI_CR_INNLINK"
                            If process.HasExited = False Then process.Kill()
                            blnProcsFound = True
                        Case "vmCLI_CR_EZYIELD"
                            If process.HasExited = False Then process.Kill()
                            blnProcsFound = True
                        Case "vmCLI_CR_MAKERES"
                            If process.HasExited = False Then process.Kill()
                            blnProcsFound = True
                        Case "vmCLI_CR_CUBILIS"
                            If process.HasExited = False Then process.Kill()
                            blnProcsFound = True
                        Case "vmCLI_CR_PEGASUS"
                            If process.HasExited = False Then process.Kill()
                            blnProcsFound = True
                        Case "vmCLI_CR_INNPOINTS"
                            If process.HasExited = False Then process.Kill()
                            blnProcsFound = True
                        Case "vmCLI_CR_RESERVIT"
                            If process.HasExited = False Then process.Kill()
                            blnProcsFound = True
                        Case "vmCLI_CR_SITEMINDER"
                            If process.HasExited = False Then process.Kill()
                            blnProcsFound = True
                        Case "vmCLI_CR_BELROVAN"
                            If process.HasExited = False Then process.Kill()
                            blnProcsFound = True
                    End Select
                Catch ex As Exception

                End Try
            Next
            ' Each pass that finds a listed process waits three seconds while pumping messages and
            ' then checks again; the While condition ends the loop after ten such passes.
            If blnProcsFound Then
                If i < 10 Then
                    Threading.Thread.Sleep(3000)
                    Application.DoEvents()
                    blnProcsKilled = False 'check again
                Else
                    blnProcsKilled = True ' exit L/timeout
                End If
                i += 1
            Else
                blnProcsKilled = True ' no VM processes found, exit
            End If
        End While
    End Sub
    Private Delegate Sub SafeSetStatusCallback(ByVal strText As String)
    ''' <summary>
    ''' Can be called from any thread: off the UI thread it re-invokes itself on lblPacket's thread,
    ''' so the text is always set on the UI thread.
    ''' </summary>
    Private Sub SafeSetStatus(ByVal strText As String)
        Try
            If lblPacket.InvokeRequired Then
                Dim d As New SafeSetStatusCallback(AddressOf SafeSetStatus)
                lblPacket.Invoke(d, New Object() {strText})
            Else
                lblPacket.Text = strText
                ' Refresh repaints at once, so the status shows even while the UI thread is busy
                ' in a long operation.
                Me.Refresh()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Delegate Sub SafeSetAuthCodeCallback(ByVal strText As String)
    ''' <summary>
    ''' Same cross-thread pattern as SafeSetStatus, applied to txtAuthCode.
    ''' </summary>
    Private Sub SafeSetAuthCode(ByVal strText As String)
        Try
            If txtAuthCode.InvokeRequired Then
                Dim d As New SafeSetAuthCodeCallback(AddressOf SafeSetAuthCode)
                txtAuthCode.Invoke(d, New Object() {strText})
            Else
                txtAuthCode.Text = strText
                Me.Refresh()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub SetupgrdCCLane()
        ' Lanes apply only to these four account types; for any other the lane tab is hidden.
        If lstAccType.Items(lstAccType.SelectedIndex) = "TransactionLink" OrElse
           lstAccType.Items(lstAccType.SelectedIndex) = "MerchantLink" OrElse
           lstAccType.Items(lstAccType.SelectedIndex) = "Elavon - EMV" OrElse
           lstAccType.Items(lstAccType.SelectedIndex) = "Elavon" Then

            ' The grid setup below indexes columns 0 to 8, so the lane table must have at least
            ' nine columns.
            mdtCCLane = CreditCard.GetCCLane(0, False)
            With grdCCLane
                .DataSource = mdtCCLane
                .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
                .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
                .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
                .BackColor = Utility.GridBkgrColor
                '*** translation is provided in bugid 16551
                .Splits(0).ColumnCaptionHeight = 35
                ' Column 0 is hidden; columns 1-6 get the common captions and widths, then the
                ' Select adjusts them per account type.
                .Splits(0).DisplayColumns(0).Visible = False
                .Splits(0).DisplayColumns(1).Width = 72
                .Splits(0).DisplayColumns(2).Width = 72
                .Splits(0).DisplayColumns(3).Width = 92
                .Splits(0).DisplayColumns(4).Width = 75
                .Splits(0).DisplayColumns(5).Width = 72
                .Splits(0).DisplayColumns(6).Width = 60
                .Columns(1).Caption = m_sMsg_TL_LANE
                .Columns(2).Caption = m_sMsg_ML_LANE
                .Columns(3).Caption = m_sMsg_MAC
                .Columns(4).Caption = m_sMsg_SIG
                .Columns(5).Caption = m_sMsg_PINPAD
                .Columns(6).Caption = m_sMsg_ACTIVE
                ' The two named account types relabel column 2 and hide columns that do not apply;
                ' only the first of them keeps columns 7 and 8 visible with address and port
                ' captions.
                Select Case lstAccType.Items(lstAccType.SelectedIndex)
                    Case "Elavon - EMV"
                        .Columns(2).Caption = m_sMsg_EL_LANE
                        .Columns(7).Caption = m_sMsg_IP_Address
                        .Columns(8).Caption = m_sMsg_IP_Port
                        .Splits(0).DisplayColumns(1).Visible = False
                        .Splits(0).DisplayColumns(2).Width = 75
                        .Splits(0).DisplayColumns(3).Visible = False
                        .Splits(0).DisplayColumns(5).Width = 120
                        .Splits(0).DisplayColumns(7).Width = 155
                        .Splits(0).DisplayColumns(8).Width = 75
                    Case "Elavon"
                        .Columns(2).Caption = m_sMsg_EL_LANE
                        .Columns(7).Caption = ""
                        .Columns(8).Caption = ""
                        .Splits(0).DisplayColumns(1).Visible = False
                        .Splits(0).DisplayColumns(2).Width = 75
                        .Splits(0).DisplayColumns(3).Visible = False
                        .Splits(0).DisplayColumns(4).Visible = False
                        .Splits(0).DisplayColumns(5).Visible = False
                        .Splits(0).DisplayColumns(7).Visible = False
                        .Splits(0).DisplayColumns(8).Visible = False
                    ' Every other lane account type hides columns 7 and 8.
                    Case Else
                        .Splits(0).DisplayColumns(7).Visible = False
                        .Splits(0).DisplayColumns(8).Visible = False
                End Select
                .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                .Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                .Splits(0).DisplayColumns(8).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

                ' Column 5 stores a pin-pad ID and picks it from cboPinPad's list, so
                ' SetupgrdCCLanecboBoxes must have filled that list for the column to show
                ' descriptions.
                .Columns(5).DropDown = cboPinPad
                .Splits(0).DisplayColumns(5).DropDownList = True
                .Splits(0).DisplayColumns(5).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            End With
            ' Button visibility follows the configured processor type, not the account type picked
            ' in the list.
            btnCONNECTTEST.Visible = CreditCard.CCProcessorType() = CreditCard.CCProcessor.Sixpayment OrElse
                CreditCard.CCProcessorType() = CreditCard.CCProcessor.NetVu
            btnCONTACTNETVU.Visible = CreditCard.CCProcessorType() = CreditCard.CCProcessor.MerchantLink

            TabPage2.Visible = True
            btnConnect.Visible = (CreditCard.CCProcessorType() = CreditCard.CCProcessor.MerchantLink) OrElse
                (CreditCard.CCProcessorType() = CreditCard.CCProcessor.RTLS) 'this button is not longer working on 6Payment 20100903
            btnResetPinPad.Visible = (CreditCard.CCProcessorType() = CreditCard.CCProcessor.MerchantLink) OrElse
                (CreditCard.CCProcessorType() = CreditCard.CCProcessor.RTLS) 'this button is not longer working on 6Payment 20100903
            btnDIAG.Visible = (CreditCard.CCProcessorType() = CreditCard.CCProcessor.MerchantLink)
            btnGETVER.Visible = (CreditCard.CCProcessorType() = CreditCard.CCProcessor.MerchantLink)
            btnRESET.Visible = (CreditCard.CCProcessorType() = CreditCard.CCProcessor.MerchantLink)
            btnREBOOT.Visible = (CreditCard.CCProcessorType() = CreditCard.CCProcessor.MerchantLink)
        Else
            ' The lane tab is shown only for the four lane account types above.
            TabPage2.Visible = False
        End If
    End Sub
    Private Sub SetupgrdCCLanecboBoxes()
        ' Builds the pin-pad choices from the CCPinPad table, with description as text and
        ' PinPadID as value.
        marrPinPads = Utility.BuildComboArray("CCPinPad", "PinPadDesc", "PinPadID", "", "", "", "PinPadID", True)
        ' Inserting "NONE" with ID 0 at the top lets a lane whose pin-pad value is 0 display NONE.
        marrPinPads.Insert(0, New ComboArray("NONE", 0))
        cboPinPad.DataSource = marrPinPads
        cboPinPad.DisplayMember = "Description"
        cboPinPad.ValueMember = "ID"
        ' ValueTranslate makes the grid show the matching description for the stored ID.
        cboPinPad.ValueTranslate = True
        cboPinPad.DisplayColumns(0).Visible = False
        cboPinPad.DisplayColumns(1).Width = 75
        cboPinPad.Width = 75
        cboPinPad.HScrollBar.Style = C1.Win.C1TrueDBGrid.ScrollBarStyleEnum.None
        cboPinPad.ColumnHeaders = False
    End Sub
    Private Sub grdCCLane_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles grdCCLane.RowColChange
        ' Keeps the current lane row in mintCCLaneRow for use outside this event.
        mintCCLaneRow = grdCCLane.Row
    End Sub
End Class
