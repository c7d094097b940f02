' Drives the reservation form's guest-message tabs, the Save/Cancel button images, opening the
' special-request entry controls, grid edits for special-request status and nightly override
' rates, and request-text trimming. Nearly every handler branches on miMode, so one event behaves
' differently per form mode. Data lives in shared tables: m_dtPBXMessages_Pending for messages,
' and mdsTemp for request dates, special and guest requests, and rate tiers. Edits are written
' back through the Update helpers right after the in-memory rows change. Option Compare Text makes
' string comparisons such as the STATUS = "IN" and Tag <> "SAVE" checks ignore case.
Option Compare Text

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports BelroVan.Business.Reservation
Imports BelroVan.Container

Partial Public Class frmFroResMulti
    Inherits System.Windows.Forms.Form

    '****** Universal Form Variables ********
    ' *******Special Router String IDS********************


    '****** Form Specific Variables *********


#Region "Msg Button Sections"
    ''' <summary>
    ''' Highlights New, opens the message dialog addressed to the selected guest and, only on OK,
    ''' inserts a pending message row and saves it. If the guest is checked in with a room, it
    ''' signals the phone system. It then switches the view to pending messages so the new row
    ''' appears.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim frmMsg As New frmFroPBXGueMsg()
        Dim sMsg As String
        Dim dtServerNow, dtTimeNow As DateTime
        Dim IDrow As DataRow
        Dim sGuestName As String = ""

        btnNew.Image = Translate.GetTranslatedImage("frmPics", "pbNewMSG_B")
        btnPending.Image = Translate.GetTranslatedImage("frmPics", "pbPendingMSG_G")
        btnRead.Image = Translate.GetTranslatedImage("frmPics", "pbReadMSG_G")

        ' Guard so the name is read only when guest rows exist; with none the dialog gets an empty
        ' name. m_iSelectedGuestIndex must be a valid row index when rows exist.
        If Me.m_dsGuestInfo.Tables(0).Rows.Count > 0 Then
            sGuestName = CStr(Me.m_dsGuestInfo.Tables(0).Rows(Me.m_iSelectedGuestIndex)("FirstName"))
            sGuestName = sGuestName & " " & Me.m_dsGuestInfo.Tables(0).Rows(Me.m_iSelectedGuestIndex)("LastName")
        End If

        frmMsg.SetMessageForName(sGuestName)

        If frmMsg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sMsg = frmMsg.m_sMessage

            ' The message date takes the day from AccountingTimeStamp and the hour and minute from
            ' the local clock, with seconds zeroed. For example, an accounting day of the 14th and
            ' a local time of 09:41:37 give MsgDate on the 14th at 09:41:00.
            dtTimeNow = Now()
            dtServerNow = AccountingTimeStamp()
            dtServerNow = New DateTime(dtServerNow.Year, dtServerNow.Month, dtServerNow.Day, dtTimeNow.Hour, dtTimeNow.Minute, 0) 'only thing different is the Time

            IDrow = Me.m_dtPBXMessages_Pending.NewRow
            IDrow("ResFolioID") = Me.m_iSelectedRSFID
            IDrow("ResID") = Me.mintResID
            IDrow("MsgDate") = dtServerNow
            IDrow("EnteredByID") = VM_EmpLogIn.EmployeeID
            IDrow("Message") = sMsg
            ' Read columns start as null because a newly entered message has not been read yet.
            IDrow("ReadDate") = System.Convert.DBNull
            IDrow("ReadByID") = System.Convert.DBNull

            Me.m_dtPBXMessages_Pending.Rows.Add(IDrow)
            Tables.Update(Me.m_dtPBXMessages_Pending)
            ' AcceptChanges after the save marks the row Unchanged, so a later Update of the same
            ' table does not treat it as an added row again.
            Me.m_dtPBXMessages_Pending.AcceptChanges()

            'Check if Guest is checked in and has a room, then send the Message Waiting signal
            If Me.m_dsGuestInfo.Tables(0).Rows.Count > 0 AndAlso Me.m_dsGuestInfo.Tables(0).Rows(Me.m_iSelectedGuestIndex).Item("STATUS") = "IN" AndAlso Me.msRoomNo <> "" Then
                ' The command is tilde-delimited: "PBX~StartMsgWaiting~" followed by the trimmed
                ' room number and "~1". Enum ToString supplies the member name.
                DeviceServer.sbSend(enFNCodesToSRV.SendCommands, "PBX~" & enAction.StartMsgWaiting.ToString & "~" & VB.Trim(msRoomNo) & "~1")
            End If

            ' The images are left in the Pending-selected state to match the grid reload below.
            ' The group caption is not changed here, unlike btnPending_Click.
            btnNew.Image = Translate.GetTranslatedImage("frmPics", "pbNewMSG_G")
            btnPending.Image = Translate.GetTranslatedImage("frmPics", "pbPendingMSG_B")
            btnRead.Image = Translate.GetTranslatedImage("frmPics", "pbReadMSG_G")

            Me.PopulategrdRate(eMsgType.PENDING)
        End If
    End Sub

    ''' <summary>
    ''' Hover images: _B on enter, _G on leave. Leave always restores _G, even when this button is
    ''' the selected view.
    ''' </summary>
    Private Sub btnNew_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.MouseLeave
        Me.btnNew.Image = Translate.GetTranslatedImage("frmPics", "pbNewMSG_G")
    End Sub

    Private Sub btnNew_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.MouseEnter
        Me.btnNew.Image = Translate.GetTranslatedImage("frmPics", "pbNewMSG_B")
    End Sub

    ''' <summary>
    ''' Shows pending messages: only Pending is highlighted, the grid is reloaded with PENDING rows,
    ''' and the group caption is retitled.
    ''' </summary>
    Private Sub btnPending_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPending.Click
        btnNew.Image = Translate.GetTranslatedImage("frmPics", "pbNewMSG_G")
        btnPending.Image = Translate.GetTranslatedImage("frmPics", "pbPendingMSG_B")
        btnRead.Image = Translate.GetTranslatedImage("frmPics", "pbReadMSG_G")

        Me.PopulategrdRate(eMsgType.PENDING)

        Me.grpGrid.Text = Me.m_sMsg_0xd1c78972_Pending_Messages
    End Sub

    Private Sub btnPending_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPending.MouseLeave
        Me.btnPending.Image = Translate.GetTranslatedImage("frmPics", "pbPendingMSG_G")
    End Sub

    Private Sub btnPending_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPending.MouseEnter
        Me.btnPending.Image = Translate.GetTranslatedImage("frmPics", "pbPendingMSG_B")
    End Sub

    ''' <summary>
    ''' Same as the Pending handler but for read messages, with only Read highlighted.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click

        btnNew.Image = Translate.GetTranslatedImage("frmPics", "pbNewMSG_G")
        btnPending.Image = Translate.GetTranslatedImage("frmPics", "pbPendingMSG_G")
        btnRead.Image = Translate.GetTranslatedImage("frmPics", "pbReadMSG_B")

        Me.PopulategrdRate(eMsgType.READ)

        Me.grpGrid.Text = Me.m_sMsg_0xb2114647_Read_Messages

    End Sub

    Private Sub btnRead_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRead.MouseLeave
        Me.btnRead.Image = Translate.GetTranslatedImage("frmPics", "pbReadMSG_G")
    End Sub

    Private Sub btnRead_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRead.MouseEnter
        Me.btnRead.Image = Translate.GetTranslatedImage("frmPics", "pbReadMSG_B")
    End Sub
#End Region

#Region "Save/Cancel Button Sections"
    ''' <summary>
    ''' Picks the hover image: an OK box in PendingMessage mode, and in SourceCodeProfile or TAList
    ''' unless Tag is "SAVE"; a Save box in every other case.
    ''' </summary>
    Private Sub cmdSave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.MouseEnter
        If miMode = FormMode.PendingMessage Then
            cmdSave.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox")
        ElseIf (miMode = FormMode.SourceCodeProfile) AndAlso (cmdSave.Tag <> "SAVE") Then
            cmdSave.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox")
        ElseIf (miMode = FormMode.TAList) AndAlso (cmdSave.Tag <> "SAVE") Then
            cmdSave.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox")
        Else
            cmdSave.Image = Translate.GetTranslatedImage("frmPics", "pbSaveBox")
        End If
    End Sub

    ''' <summary>
    ''' Must keep the same conditions as cmdSave_MouseEnter so enter and leave swap between matching
    ''' _G and non-_G images.
    ''' </summary>
    Private Sub cmdSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.MouseLeave
        If miMode = FormMode.PendingMessage Then
            cmdSave.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
        ElseIf (miMode = FormMode.SourceCodeProfile) AndAlso (cmdSave.Tag <> "SAVE") Then
            cmdSave.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
        ElseIf (miMode = FormMode.TAList) AndAlso (cmdSave.Tag <> "SAVE") Then
            cmdSave.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
        Else
            cmdSave.Image = Translate.GetTranslatedImage("frmPics", "pbSaveBox_G")
        End If
    End Sub

    ''' <summary>
    ''' RateDetail and CLProfile show an exit image on Cancel; all other modes show a cancel box.
    ''' The leave handler below mirrors this with _G images.
    ''' </summary>
    Private Sub cmdCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseEnter
        Select Case miMode
            Case FormMode.RateDetail, FormMode.CLProfile
                Me.cmdCancel.Image = Translate.GetTranslatedImage("frmPics", "pbExit")
            Case Else
                Me.cmdCancel.Image = Translate.GetTranslatedImage("frmPics", "pbCancelBox")
        End Select
    End Sub

    Private Sub cmdCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
        Select Case miMode
            Case FormMode.RateDetail, FormMode.CLProfile
                Me.cmdCancel.Image = Translate.GetTranslatedImage("frmPics", "pbExit_G")
            Case Else
                Me.cmdCancel.Image = Translate.GetTranslatedImage("frmPics", "pbCancelBox_G")
        End Select
    End Sub

#End Region

#Region "Basic"
#Region "Special Request"
#Region "New Pressed"


    ''' <summary>
    ''' Serves both New buttons; the sender's Name picks which date, department and text controls
    ''' are filled and shown. The date list runs from the first SpecialRequestDates row's arrival to
    ''' departure inclusive, skipping days before the accounting date.
    ''' </summary>
    Private Sub btnNewReq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewReq.Click, btnNewSpRsRq.Click
        Dim dtServer As DateTime
        Dim dtArrival As DateTime
        Dim icount As Integer
        If Me.mdsTemp.Tables("SpecialRequestDates").Rows.Count > 0 Then
            dtServer = AccountingTimeStamp()
            dtArrival = dtServer.Date
            With Me.mdsTemp.Tables("SpecialRequestDates")
                ' Inclusive loop over day offsets. For example, arrival on the 10th, departure on
                ' the 13th and an accounting date of the 12th give offsets 0 to 3. Only the 12th
                ' (ID 2) and the 13th (ID 3) are added, so the ID is the offset from arrival, not
                ' a position in the list.
                For icount = 0 To DateDiff(DateInterval.Day, CDate(.Rows(0)("ArrivalDate")), CDate(.Rows(0)("DepartureDate")))
                    If DateAdd(DateInterval.Day, icount, CDate(.Rows(0)("ArrivalDate"))) >= dtArrival Then
                        marrDates.Add(New ComboArray(CStr(DateAdd(DateInterval.Day, icount, CDate(.Rows(0)("ArrivalDate")))), icount))
                    End If
                Next
            End With
            ' Control selection depends on the designer name "btnNewSpRsRq"; any other sender
            ' fills the plain request controls.
            If CType(sender, Button).Name = "btnNewSpRsRq" Then
                With cboSpRsRqDate
                    .DataSource = marrDates
                    .ValueMember = "ID"
                    .DisplayMember = "Description"
                End With
                AddHandler cboSpRsRqDate.KeyDown, AddressOf Utility.ComboKeyDown
            Else
                With cboRequestDate
                    .DataSource = marrDates
                    .ValueMember = "ID"
                    .DisplayMember = "Description"
                End With
                AddHandler cboRequestDate.KeyDown, AddressOf Utility.ComboKeyDown

            End If
        End If
        ' The department list is rebuilt on each click and limited to six department codes.
        ' Active-only filtering depends on BuildComboArray's last argument.
        mArrDepartments = BuildComboArray("Department", "Description", "DeptID", "", "", "DeptCode IN ('FO','RS','SP','MG','HK','EN')", "", True)

        If CType(sender, Button).Name = "btnNewSpRsRq" Then
            ' Binding and the KeyDown handler happen only while the combo is still empty, so later
            ' clicks keep the existing binding.
            If cboSpRsRqDept.Items.Count = 0 Then
                With cboSpRsRqDept
                    .DataSource = mArrDepartments
                    .DisplayMember = "Description"
                    .ValueMember = "ID"
                    .SelectedValue = 0
                End With
                AddHandler cboSpRsRqDept.KeyDown, AddressOf Utility.ComboKeyDown
            End If
            Me.txtSpRsRq.Visible = True
            Me.cboSpRsRqDate.Visible = True
            Me.lblSpRsRqDate.Visible = True
            Me.cboSpRsRqDept.Visible = True
            Me.cmdSave.Visible = True
            ' After the controls are shown, the department with ID 1 is preselected on every
            ' click.
            cboSpRsRqDept.SelectedValue = 1
        Else
            If cboDEP.Items.Count = 0 Then
                With cboDEP
                    .DataSource = mArrDepartments
                    .DisplayMember = "Description"
                    .ValueMember = "ID"
                    .SelectedValue = 0
                End With
                AddHandler cboDEP.KeyDown, AddressOf Utility.ComboKeyDown
            End If
            Me.txtRequest.Visible = True
            Me.cboRequestDate.Visible = True
            Me.lblRequestDate.Visible = True
            Me.cboDEP.Visible = True
            Me.cmdSave.Visible = True
            cboDEP.SelectedValue = 1
        End If


    End Sub
#End Region
#End Region
#End Region
#Region "Before & After Edit"
#Region "Rate Details"
    ''' <summary>
    ''' In the two special-request modes, only column 3 (the status) is editable and any other
    ''' column's edit is cancelled. In other modes every column stays editable.
    ''' </summary>
    Private Sub grdRate_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRate.BeforeEdit
        Select Case miMode
            Case FormMode.SpecialReqRes, FormMode.SpecialReqGroup
                Select Case e.Col
                    Case 3
                        Exit Sub
                    Case Else
                        e.Cancel = True
                        Exit Sub
                End Select
        End Select
    End Sub

#End Region
#Region "Guest Text"
    ''' <summary>
    ''' In SpecialReqRes mode a status change in column 3 updates the grid's filled columns (7, 8,
    ''' 11) and the matching GuestRequest rows, saves them and notifies the device server. For
    ''' Complete, it can offer to text the guest.
    ''' </summary>
    Private Sub grdGuestTextRequests_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdGuestTextRequests.AfterEdit

        Select Case miMode
            Case FormMode.SpecialReqRes
                Dim dvSpReq As DataView
                Dim drw As DataRowView
                Dim lCode As Integer
                Dim lResID As Integer

                With grdGuestTextRequests
                    If e.Col = 3 Then
                        mbIsDirty = True
                        ' Code 1 clears the filled fields and code 2 stamps them in the grid. In
                        ' the data rows, any code other than 1 is stamped as filled.
                        lCode = .GetData(e.Row, e.Col)
                        Select Case lCode
                            Case 1  '<Blank>
                                .Item(e.Row, 7) = System.DBNull.Value 'FilledDate
                                .Item(e.Row, 8) = System.DBNull.Value 'FilledBy
                                .Item(e.Row, 11) = System.DBNull.Value 'FilledByID
                            Case 2 ' Complete
                                .Item(e.Row, 7) = ServerTimeStamp()
                                .Item(e.Row, 8) = VM_App.DBUserID
                                .Item(e.Row, 11) = VM_EmpLogIn.EmployeeID
                        End Select
                        ' Rows are matched by the SpRequestID held in hidden column 9. If none
                        ' match, the loop is skipped and lResID stays 0, so no text prompt
                        ' appears.
                        dvSpReq = New DataView(Me.mdsTemp.Tables("GuestRequest"), "SpRequestID=" & .Item(e.Row, 9), "SpRequestID", DataViewRowState.CurrentRows)
                        For Each drw In dvSpReq
                            drw.BeginEdit()
                            drw("RequestStatus") = lCode  'Special request type code
                            If lCode = 1 Then
                                drw("FilledDate") = System.DBNull.Value
                                drw("FilledBy") = System.DBNull.Value
                                drw("FilledByID") = System.DBNull.Value
                            Else
                                drw("FilledDate") = ServerTimeStamp()
                                drw("FilledBy") = VM_App.DBUserID
                                drw("FilledByID") = VM_EmpLogIn.EmployeeID
                                ' With several matching rows, the ResID of the last one is kept.
                                lResID = CInt(drw("ResID"))
                            End If
                            drw.EndEdit()
                        Next
                        UpdateResGuestRequest(Me.mdsTemp)
                        Dim param As String = (1).ToString & "~"
                        DeviceServer.sbSend(enFNCodesToSRV.GuestTextAction, param)
                        ' AndAlso order means the Yes/No prompt appears only for code 2 with a
                        ' positive ResID.
                        If lCode = 2 AndAlso lResID > 0 AndAlso MsgBox(m_sMsg_Send_Special_Request_Filled_Response, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            ' The messaging manager is obtained through FormsHelper.WithDependency
                            ' and sends the resource text for the reservation with text type 20.
                            FormsHelper.WithDependency(Of GuestText.GuestTextMessagingManager)(Sub(x) x.SendTextMessage(lResID, strTextMessage:=My.Resources._0, lTextTypeID:=20))
                        End If
                    End If
                End With
        End Select

    End Sub

    ''' <summary>
    ''' Handles AfterEdit for grdRate and grdSpecialRequests. SpecialReqRes reads
    ''' grdSpecialRequests, SpecialReqGroup reads grdRate, and RateDetail validates and saves column
    ''' 6 overrides. Unlike the guest-text handler, no device notification or text prompt follows.
    ''' </summary>
    Private Sub grdRate_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRate.AfterEdit, grdSpecialRequests.AfterEdit
        Dim dvSpReq As DataView
        Dim drw As DataRowView
        Dim lCode As Integer
        Dim lResID As Integer
        Select Case miMode
            Case FormMode.SpecialReqRes
                If e.Col = 3 Then
                    mbIsDirty = True
                    With grdSpecialRequests
                        lCode = .GetData(e.Row, e.Col)
                        Select Case lCode
                            Case 1  '<Blank>
                                .Item(e.Row, 7) = System.DBNull.Value 'FilledDate
                                .Item(e.Row, 8) = System.DBNull.Value 'FilledBy
                                .Item(e.Row, 11) = System.DBNull.Value 'FilledByID
                            Case 2 ' Complete
                                .Item(e.Row, 7) = ServerTimeStamp()
                                .Item(e.Row, 8) = VM_App.DBUserID
                                .Item(e.Row, 11) = VM_EmpLogIn.EmployeeID
                        End Select
                        ' Same filter rule as the guest-text handler, but against the
                        ' SpecialRequest table. The grid cells and the data rows are both updated
                        ' before UpdateResSpecialRequest saves.
                        dvSpReq = New DataView(Me.mdsTemp.Tables("SpecialRequest"), "SpRequestID=" & .Item(e.Row, 9), "SpRequestID", DataViewRowState.CurrentRows)
                    End With
                    For Each drw In dvSpReq
                        drw.BeginEdit()
                        drw("RequestStatus") = lCode  'Special request type code
                        If lCode = 1 Then
                            drw("FilledDate") = System.DBNull.Value
                            drw("FilledBy") = System.DBNull.Value
                            drw("FilledByID") = System.DBNull.Value
                        Else
                            drw("FilledDate") = ServerTimeStamp()
                            drw("FilledBy") = VM_App.DBUserID
                            drw("FilledByID") = VM_EmpLogIn.EmployeeID
                            lResID = CInt(drw("ResID"))
                        End If
                        drw.EndEdit()
                    Next
                    UpdateResSpecialRequest(Me.mdsTemp)
                End If
            Case FormMode.SpecialReqGroup
                If e.Col = 3 Then
                    mbIsDirty = True
                    With grdRate
                        lCode = .GetData(e.Row, e.Col)
                        Select Case lCode
                            Case 1  '<Blank>
                                .Item(e.Row, 7) = System.DBNull.Value 'FilledDate
                                .Item(e.Row, 8) = System.DBNull.Value 'FilledBy
                                .Item(e.Row, 11) = System.DBNull.Value 'FilledByID
                            Case 2 ' Complete
                                .Item(e.Row, 7) = ServerTimeStamp()
                                .Item(e.Row, 8) = VM_App.DBUserID
                                .Item(e.Row, 11) = VM_EmpLogIn.EmployeeID
                        End Select
                        dvSpReq = New DataView(Me.mdsTemp.Tables("SpecialRequest"), "SpRequestID=" & .Item(e.Row, 9), "SpRequestID", DataViewRowState.CurrentRows)
                    End With
                    For Each drw In dvSpReq
                        drw.BeginEdit()
                        drw("RequestStatus") = lCode  'Special request type code
                        If lCode = 1 Then
                            drw("FilledDate") = System.DBNull.Value
                            drw("FilledBy") = System.DBNull.Value
                            drw("FilledByID") = System.DBNull.Value
                        Else
                            drw("FilledDate") = ServerTimeStamp()
                            drw("FilledBy") = VM_App.DBUserID
                            drw("FilledByID") = VM_EmpLogIn.EmployeeID
                            lResID = CInt(drw("ResID"))
                        End If
                        drw.EndEdit()
                    Next
                    UpdateResSpecialRequest(Me.mdsTemp)
                End If
            Case FormMode.RateDetail
                If e.Col = 6 Then
                    ' IsNumeric is checked before CDec so text doesn't reach the conversion. A
                    ' value of 1,000,000 or more, such as 1250000, shows the message and is reset
                    ' to 0.
                    If VB.IsNumeric(grdRate(e.Row, e.Col)) AndAlso (CDec(grdRate(e.Row, e.Col)) >= 1000000D) Then
                        MsgBox(Me.m_sMsg_Value_must_be_less_than)
                        grdRate(e.Row, e.Col) = 0D
                        grdRate.Row = e.Row

                        e.Cancel = True
                    End If
                    ' Runs even after a reset, so a rejected value is saved as a zero override for
                    ' that row.
                    Me.SaveOverrideData(e.Row)
                    ' Returns the cursor to the override column after saving.
                    grdRate.Col = 6

                End If
            ' RevenueTax edits need no after-edit handling.
            Case FormMode.RevenueTax
        End Select


    End Sub
#End Region

#End Region
#Region "View Special Request"


    ''' <summary>
    ''' On leaving the box, request text is cut to 100 characters in the four request modes. A
    ''' 130-character entry keeps its first 100, shorter text is unchanged, and other modes are not
    ''' trimmed.
    ''' </summary>
    Private Sub txtRequest_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRequest.Leave
        Select Case Me.miMode
            Case FormMode.SpecialReqRes, FormMode.SpecialReqGroup
                txtRequest.Text = VB.Left(txtRequest.Text, 100)
            Case FormMode.SpecialRequest, FormMode.GuestTextReq
                txtRequest.Text = VB.Left(txtRequest.Text, 100)
        End Select
    End Sub

#End Region
#Region "Reservation"
#End Region
#Region "Room Assignment"
#End Region

#Region "Private Functions"
    ''' <summary>
    ''' A start row of 0 processes every grid row from 1 to the last; any other value processes only
    ''' that row. Changed overrides are logged as modification details, written to ResRateTier, and
    ''' saved and refreshed once at the end.
    ''' </summary>
    Private Sub SaveOverrideData(ByVal intStartRow As Integer)
        Dim arrTierRows() As DataRow
        Dim sOldRate, sNewRate As String
        Dim bChanged As Boolean = False
        Dim iRow, iEndRow As Integer

        If intStartRow = 0 Then
            intStartRow = 1
            iEndRow = grdRate.Rows.Count - 1
        Else
            iEndRow = intStartRow
        End If
        For iRow = intStartRow To iEndRow
            ' The grid date in column 1 is matched against TierDate as an MM/dd/yyyy literal. Only
            ' arrTierRows(0) is read, so every grid row needs a tier row for its date.
            arrTierRows = mdsTemp.Tables("ResRateTier").Select("TierDate =  #" & CDate(grdRate(iRow, 1)).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
            ' Compared as currency strings, so amounts that format the same (for example 120 and
            ' 120.00) count as unchanged and are skipped.
            If Format(arrTierRows(0)("OverrideRate"), "C") <> Format(grdRate(iRow, 6), "C") Then
                ' The old value is the stored override when it is non-null and non-zero, and
                ' otherwise the base rate in column 3. For example, a stored 0, a base of 95 and a
                ' new 110 log 95 to 110.
                If Not IsDBNull(arrTierRows(0)("OverrideRate")) AndAlso CDec(arrTierRows(0)("OverrideRate")) <> 0 Then
                    sOldRate = Format(arrTierRows(0)("OverrideRate"), "C")
                Else
                    sOldRate = Format(grdRate(iRow, 3), "C")
                End If
                sNewRate = Format(grdRate(iRow, 6), "C")
                ' The detail row is added only when the formatted old and new rates differ, but
                ' the tier row is still updated below.
                If sOldRate <> sNewRate Then
                    AddNewModDetailRow("Override Rate: " & CStr(grdRate(iRow, 1)), sOldRate, sNewRate)
                End If
                ' Stored as a two-decimal string. "OverRideRate" resolves to the OverrideRate
                ' column because DataTable column lookup by name ignores case when only one column
                ' matches.
                arrTierRows(0)("OverRideRate") = Format(CDec(grdRate(iRow, 6)), "0.00")
                bChanged = True
            End If
        Next
        ' Saving and refreshing happen once after the loop, not per row, and only if some row
        ' changed.
        If bChanged Then
            UpdateResRateTier(Me.mdsTemp)
            RefreshRateDetailGrid()
        End If
    End Sub

    ''' <summary>
    ''' Index 1 to 5 selects which revenue label gets the text and which Yes box is checked; any
    ''' other index changes nothing.
    ''' </summary>
    Private Sub PopulateRevTaxLabel(ByVal iRevTaxIdx As Integer, ByVal sLabel As String)
        Select Case iRevTaxIdx
            Case 1
                lblRev1.Text = sLabel
                Me.chkTax1Yes.Checked = True
            Case 2
                lblRev2.Text = sLabel
                chkTax2Yes.Checked = True
            Case 3
                lblRev3.Text = sLabel
                chkTax3Yes.Checked = True
            Case 4
                lblRev4.Text = sLabel
                chkTax4Yes.Checked = True
            Case 5
                lblRev5.Text = sLabel
                Me.chkTax5Yes.Checked = True
            Case Else 'do nothing
        End Select
    End Sub
#End Region
End Class
