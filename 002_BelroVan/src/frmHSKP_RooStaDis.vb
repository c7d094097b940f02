' Records a housekeeping discrepancy, where a room's occupancy or clean status as housekeeping
' found it differs from the front desk's status. Load reads the front desk status of every room,
' the discrepancy table, the three combo lists and seven days of room history. Picking a room
' fills the front desk letters and IDs and shows that room's history grid. Save calls
' ValidateFields, which maps the combo choices to housekeeping IDs and counts disagreements, then
' appends one discrepancy row and may push the new clean status and room-ready messages.
' m_bLoading keeps the combo handlers idle while code sets controls, and Option Compare Text makes
' the letter comparisons case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On
Imports BelroVan.Business
Imports BelroVan.Business.TwoWay
Imports BelroVan.Business.HSKP
Imports BelroVan.Container
Imports BelroVan.Business.GuestText

Public Class frmHSKP_RooStaDis
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shown by btnSave_Click when ValidateFields finds no disagreement for a selected room.
    ''' </summary>
    Public m_sMsg_Occupancy_StatusOrClean_Status_must_differ_From_FD_status As String = "Occupancy Status or Clean Status must differ from front desk status."
	''' <summary>
	''' Header captions for row 0 of the history grid, in column order 0 to 5.
	''' </summary>
	Public m_sMsg_DATE_OCCUPIED As String = "DATE OCCUPIED"
	Public m_sMsg_ResNum As String = "RES#"
	Public m_sMsg_AC As String = "A/C"
	Public m_sMsg_FOLIO As String = "FOLIO"
	Public m_sMsg_POST_TYPE As String = "POST TYPE"
	Public m_sMsg_GUEST As String = "GUEST"

	Private mdtHSKPRooAssign_RooHis As New DataTable
	''' <summary>
	''' Save appends one row to this table and then reloads it, so GetChanges only ever returns the
	''' row just added.
	''' </summary>
	Private mdtDiscrepPrimary As New DataTable
	''' <summary>
	''' Seven days of history for all rooms; PopulateRoomHistory filters it by RoomID for the grid.
	''' </summary>
	Private mdtRoomHistory As New DataTable
	''' <summary>
	''' Front desk status per room (RoomID, StayOverFlag, CleanStatus). It is read by
	''' PopulateStatusFields.
	''' </summary>
	Private mdtRoomStatus As New DataTable
	Private marrHSKPRooAssign_Room As ArrayList
	Private marrCleanStatus As ArrayList
	Private marrOccStatus As ArrayList
	Private dv As New DataView

	''' <summary>
	''' True while code changes controls, so the SelectedIndexChanged handlers skip their work.
	''' </summary>
	Private m_bLoading As Boolean
	''' <summary>
	''' Front desk IDs set by PopulateStatusFields: room 1 = vacant, 2 = occupied; clean 1 = C, 2 =
	''' D, 3 = I. 0 means the room or letter was not found.
	''' </summary>
	Private m_iFDCleanStatusID As Integer
	Private m_iFDRoomStatusID As Integer
	''' <summary>
	''' Housekeeping IDs written by the combo handlers and overwritten by ValidateFields before they
	''' are saved.
	''' </summary>
	Private m_iHSKPCleanStatusID As Integer
	Private m_iHSKPRoomStatusID As Integer

	Private marrRoom As ArrayList

	Private Sub frmHSKP_RooStaDis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		'Translate all form controls
		Globals.Translate.TranslateForm(Me)

		' Binding the combos in FillCboBox raises SelectedIndexChanged, and this flag makes
		' cboRoom's handler ignore those events.
		m_bLoading = True
		Dim varCurDate As Date = Utility.AccountingTimeStamp
        ' History runs from seven days before the accounting date up to that date.
        Dim varBegDate As DateTime = varCurDate.AddDays(-7)

		' Front desk statuses are read from this table, which is loaded here and again after a
		' clean status update, not on each room change.
		mdtRoomStatus = HSKP.HSKPRoomStatusAllRooms(0)
		mdtDiscrepPrimary = HSKP.HSKPMaidDiscrep()

		FillCboBox()

		mdtRoomHistory = HSKP.HSKP_Maid_NARTList(varBegDate, varCurDate)

        ' The grid and edit controls stay disabled until a room is chosen.
        grdHSKP_ResHis.Visible = False
        grdHSKP_ResHis.Enabled = False


		cboRmSta_Dis.Enabled = False
		cboInStatus_Dis.Enabled = False
		txtComments.Enabled = False
		btnSave.Enabled = False
		btnCancel.Enabled = False


		m_bLoading = False

	End Sub
	Private Sub FillCboBox()

		' Each list gets a blank entry with ID 0 at index 0. SelectedIndex 0 or SelectedValue 0
		' therefore means nothing chosen, which the room handler, ValidateFields and btnCancel
		' rely on.
		marrRoom = Utility.BuildComboArray("Room", "RoomNumber", "RoomID", "", "", "", "", True)
		marrRoom.Insert(0, New ComboArray("", 0))
		With cboRoom
			.DataSource = marrRoom
			.DisplayMember = "Description"
			.ValueMember = "ID"
		End With
		AddHandler cboRoom.KeyDown, AddressOf Utility.ComboKeyDown

		marrCleanStatus = Utility.BuildComboArray("HSKPCleanSatus", "Description", "HSKPCleanStatusID", "", "", "", "", True)
		marrCleanStatus.Insert(0, New ComboArray("", 0))
		With cboRmSta_Dis
			.DataSource = marrCleanStatus
			.DisplayMember = "Description"
			.ValueMember = "ID"
		End With
		AddHandler cboRmSta_Dis.KeyDown, AddressOf Utility.ComboKeyDown

		marrOccStatus = Utility.BuildComboArray("hskproomstatus", "Description", "HSKPRoomStatusID", "", "", "", "", True)
		marrOccStatus.Insert(0, New ComboArray("", 0))
		With cboInStatus_Dis
			.DataSource = marrOccStatus
			.DisplayMember = "Description"
			.ValueMember = "ID"
		End With
		AddHandler cboInStatus_Dis.KeyDown, AddressOf Utility.ComboKeyDown

	End Sub
	Private Sub PopulateStatusFields(ByVal iRoomID As Integer)

		m_bLoading = True
		m_iFDRoomStatusID = 0
		m_iFDCleanStatusID = 0

		For Each drDataRow As DataRow In mdtRoomStatus.Rows
			If CInt(drDataRow.Item("RoomID")) = iRoomID Then
				If ((CInt(drDataRow.Item("StayOverFlag")) = 1)) Then
					txtClnStatus.Text = "O"
					m_iFDRoomStatusID = 2
				Else
					txtClnStatus.Text = "V"
					m_iFDRoomStatusID = 1
				End If

				' UCase lets a lowercase status letter still match the cases below.
				txtRmStatus.Text = UCase(drDataRow.Item("CleanStatus"))

				Select Case txtRmStatus.Text
					Case Is = "C"
						m_iFDCleanStatusID = 1
					Case Is = "D"
						m_iFDCleanStatusID = 2
					Case "I"
						m_iFDCleanStatusID = 3
				End Select

				'exit for heah
				Exit For
			End If
		Next

		cboRmSta_Dis.Enabled = True
		cboInStatus_Dis.Enabled = True
		m_bLoading = False

	End Sub
	''' <summary>
	''' Resets and refills the form for the chosen room, or clears and disables it when the blank
	''' entry is chosen.
	''' </summary>
	Private Sub cboRoom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRoom.SelectedIndexChanged
		If Not m_bLoading Then
			txtComments.Text = String.Empty
            ' Sets provisional letters: "O" if a reservation with ResStatusID 1 holds the room,
            ' otherwise "V", and clean "C". PopulateStatusFields replaces both when the room is in
            ' the status table.
            If Globals.Tables.Reservation(" Where ResStatusID = 1 And RoomID = " & cboRoom.SelectedValue).Rows.Count > 0 Then
                txtClnStatus.Text = "O"
            Else
                txtClnStatus.Text = "V"
            End If
			txtRmStatus.Text = "C"
			' m_bLoading is false here, so these resets run the combo handlers and set both
			' housekeeping IDs to 0.
			cboRmSta_Dis.SelectedIndex = 0
			cboInStatus_Dis.SelectedIndex = 0

			If cboRoom.SelectedIndex > 0 Then
                PopulateStatusFields(CInt(cboRoom.SelectedValue))
                PopulateRoomHistory()

                btnCancel.Enabled = True
                btnSave.Enabled = True
                txtComments.Enabled = True
                cboRmSta_Dis.Enabled = True
                cboInStatus_Dis.Enabled = True
            Else
                btnCancel.Enabled = False
                btnSave.Enabled = False

                grdHSKP_ResHis.Visible = False
                grdHSKP_ResHis.Enabled = False

                txtComments.Text = String.Empty
                cboRmSta_Dis.SelectedIndex = 0
                txtClnStatus.Text = String.Empty
                cboInStatus_Dis.SelectedIndex = 0
                txtRmStatus.Text = String.Empty

                txtComments.Enabled = False
                cboRmSta_Dis.Enabled = False
                cboInStatus_Dis.Enabled = False

            End If
		End If
	End Sub
	Private Sub PopulateRoomHistory()

		Dim strRowFilter As String

		Dim iIndex As Integer

		' The filter is rebuilt from the selected room each call, and the grid gets one header row
		' plus one row per matching history row.
		strRowFilter = "RoomID = " & cboRoom.SelectedValue
		dv = New DataView(mdtRoomHistory, strRowFilter, "", DataViewRowState.CurrentRows)

		With grdHSKP_ResHis
			.Clear(C1.Win.C1FlexGrid.ClearFlags.All)

			'set number of rows
			.Rows.Count = dv.Count + 1
			.Cols.Count = 6

			.Rows(0).Height = 30
            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor
            ' Styles the header cells of columns 1 to 5. Column 0 gets its own style below.
            With grdHSKP_ResHis.GetCellRange(0, 1, 0, 5)
                .StyleNew.BackColor = Utility.GridHeaderBkgrColor
                .StyleNew.ForeColor = Utility.GridHeaderTextColor
                .StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .StyleNew.WordWrap = True
            End With
            With grdHSKP_ResHis.GetCellRange(1, 1, grdHSKP_ResHis.Rows.Count - 1, 5)
            End With

            ' Frozen columns

            .Cols(0).StyleNew.BackColor = Utility.GridFrozenColColor
            .Cols(0).StyleNew.ForeColor = Utility.GridTextColor
            .Cols(0).StyleNew.WordWrap = True
            .Cols(0).Width = 125
            .Cols(0).AllowEditing = False
            .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            ' The "d" format shows the occupied date as a short date.
            .Cols(0).Format = "d"

            .Cols(1).Width = 120
            .Cols(1).AllowEditing = False
            .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .Cols(2).Width = 100
            .Cols(2).AllowEditing = False
            .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .Cols(3).Width = 50
            .Cols(3).AllowEditing = False
            .Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .Cols(4).Width = 165
            .Cols(4).AllowEditing = False
            .Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

            '5 is the next frozen column if needed
            .Cols(5).Width = 250
            .Cols(5).AllowEditing = False
            .Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

            .Item(0, 0) = m_sMsg_DATE_OCCUPIED
            .Item(0, 1) = m_sMsg_ResNum
            .Item(0, 2) = m_sMsg_AC
            .Item(0, 3) = m_sMsg_FOLIO
            .Item(0, 4) = m_sMsg_POST_TYPE
            .Item(0, 5) = m_sMsg_GUEST


            ' History row i goes to grid row i + 1, below the header.
            For iIndex = 0 To dv.Count - 1
                .Item(iIndex + 1, 0) = dv(iIndex)("rmTaxDate")
                .Item(iIndex + 1, 1) = CStr(dv(iIndex)("ResID"))
                ' Shows adults and kids as a pair, for example 2 adults and 1 kid gives "2/1".
                .Item(iIndex + 1, 2) = CStr(dv(iIndex)("Adults")) & "/" & CStr(dv(iIndex)("Kids"))
                .Item(iIndex + 1, 3) = CStr(dv(iIndex)("FolioNumber"))
                .Item(iIndex + 1, 4) = CStr(dv(iIndex)("AutoPostType"))
                .Item(iIndex + 1, 5) = dv(iIndex)("LastName") + ", " + dv(iIndex)("FirstName")
            Next

        End With

        ' If rows are present do not display as blank.
        If dv.Count > 0 Then
            ' A room with no history in the window hides the grid instead of showing an empty one.
            grdHSKP_ResHis.Visible = True
            grdHSKP_ResHis.Enabled = True
        Else
            grdHSKP_ResHis.Visible = False
            grdHSKP_ResHis.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' These hover handlers swap between the highlighted and normal translated button images.
    ''' </summary>
    Private Sub btnSave_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.MouseEnter
        btnSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox")
    End Sub

    Private Sub btnSave_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.MouseLeave
        btnSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox_G")
    End Sub

    Private Sub btnCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.MouseEnter
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub btnCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.MouseLeave
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub
    Private Sub UpdateHSKPMaidDis()

    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Selecting the blank entry runs cboRoom's handler, which clears and disables the edit
        ' controls.
        cboRoom.SelectedValue = 0
    End Sub
    ''' <summary>
    ''' Returns True only when a room is chosen and at least one chosen status disagrees with the
    ''' front desk. It also sets m_iHSKPRoomStatusID and m_iHSKPCleanStatusID for the save. A blank
    ''' combo choice (value 0) falls through to Case Else and keeps the front desk ID.
    ''' </summary>
    Private Function ValidateFields() As Boolean
        Dim iDiscrepancy As Integer = 0

        ValidateFields = True
        If cboRoom.SelectedValue = 0 Then
            ValidateFields = False
            Exit Function
        End If


        ' An occupancy disagreement is front desk "V" with housekeeping 2 (occupied), or front
        ' desk "O" with housekeeping 1 (vacant).
        If Trim(txtClnStatus.Text) = "V" Then  'Vacant
            Select Case cboInStatus_Dis.SelectedValue
                Case 2
                    iDiscrepancy = iDiscrepancy + 1
                    m_iHSKPRoomStatusID = 2
                Case 1
                    m_iHSKPRoomStatusID = 1
                Case Else
                    m_iHSKPRoomStatusID = m_iFDRoomStatusID
            End Select
        Else  'Stay Over
            Select Case cboInStatus_Dis.SelectedValue
                Case 2
                    m_iHSKPRoomStatusID = 2

                Case 1
                    iDiscrepancy = iDiscrepancy + 1
                    m_iHSKPRoomStatusID = 1
                Case Else
                    m_iHSKPRoomStatusID = m_iFDRoomStatusID
            End Select
        End If

        If Trim(txtRmStatus.Text) = "C" Then
            Select Case cboRmSta_Dis.SelectedValue
                Case 3
                    iDiscrepancy = iDiscrepancy + 1
                    m_iHSKPCleanStatusID = 3
                Case 2
                    iDiscrepancy = iDiscrepancy + 1
                    m_iHSKPCleanStatusID = 2
                Case 1
                    m_iHSKPCleanStatusID = 1
                Case Else
                    m_iHSKPCleanStatusID = m_iFDCleanStatusID
            End Select
        ElseIf Trim(txtRmStatus.Text) = "I" Then
            Select Case cboRmSta_Dis.SelectedValue
                Case 3
                    m_iHSKPCleanStatusID = 3
                Case 2
                    iDiscrepancy = iDiscrepancy + 1
                    m_iHSKPCleanStatusID = 2
                Case 1
                    iDiscrepancy = iDiscrepancy + 1
                    m_iHSKPCleanStatusID = 1
                Case Else
                    m_iHSKPCleanStatusID = m_iFDCleanStatusID
            End Select
        ElseIf Trim(txtRmStatus.Text) = "D" Then
            Select Case cboRmSta_Dis.SelectedValue
                Case 3
                    iDiscrepancy = iDiscrepancy + 1
                    m_iHSKPCleanStatusID = 3
                Case 2
                    m_iHSKPCleanStatusID = 2
                Case 1
                    iDiscrepancy = iDiscrepancy + 1
                    m_iHSKPCleanStatusID = 1
                Case Else
                    m_iHSKPCleanStatusID = m_iFDCleanStatusID
            End Select

        End If

        ' With no discrepancy counted, a room selection alone is not enough to save.
        If ValidateFields And iDiscrepancy >= 1 Then
            ValidateFields = True
        Else
            ValidateFields = False
        End If

    End Function

    ''' <summary>
    ''' Adds one discrepancy row, writes it through UpdateDT and reloads the table. If the clean
    ''' status changed, it may also update the room and send notifications, and then it resets the
    ''' form.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If ValidateFields() Then
            Dim nrDiscrepPrimary As DataRow
            nrDiscrepPrimary = mdtDiscrepPrimary.NewRow

            nrDiscrepPrimary.Item("PostedDate") = Utility.AccountingTimeStamp()
            nrDiscrepPrimary.Item("RoomID") = CInt(cboRoom.SelectedValue)
            ' A front desk ID of 0 (room or letter not found) is stored as 1.
            nrDiscrepPrimary.Item("FDRoomStatusID") = IIf(m_iFDRoomStatusID = 0, 1, m_iFDRoomStatusID)
            nrDiscrepPrimary.Item("HSKPRoomStatusID") = m_iHSKPRoomStatusID
            nrDiscrepPrimary.Item("FDCleanStatusID") = IIf(m_iFDCleanStatusID = 0, 1, m_iFDCleanStatusID)
            nrDiscrepPrimary.Item("HSKPCleanStatusID") = m_iHSKPCleanStatusID
            nrDiscrepPrimary.Item("Comment") = Trim(txtComments.Text)
            nrDiscrepPrimary.Item("ReportedByID") = Globals.VM_EmpLogIn.EmployeeID

            mdtDiscrepPrimary.Rows.Add(nrDiscrepPrimary)
            Dim tempDataTable As DataTable

            ' Only the new row is pending because the table was freshly reloaded after the
            ' previous save.
            tempDataTable = mdtDiscrepPrimary.GetChanges()
            UpdateDT(tempDataTable)

            mdtDiscrepPrimary = HSKPMaidDiscrep()

            ' Pushes the housekeeping clean status to the room only if it changed and no maid is
            ' assigned to the room today.
            If m_iHSKPCleanStatusID <> m_iFDCleanStatusID Then
                If HSKP.HSKPIsMaidAssignedToday(CInt(cboRoom.SelectedValue)) = False Then
                    HSKP.HSKPUpdateCleanStatus(CInt(cboRoom.SelectedValue), m_iHSKPCleanStatusID)
                    ' Reloading keeps the next room selection showing the clean status just
                    ' written.
                    mdtRoomStatus = HSKP.HSKPRoomStatusAllRooms(0)
                    'Maid needs to be notified that the room is ready today.
                    If m_iHSKPCleanStatusID = 1 OrElse m_iHSKPCleanStatusID = 3 Then
                        'Send the arriving guest a message saying their room is ready
                        If Globals.LicenseKey.CRZalriTro2 AndAlso IsMCIEnabled() Then
                            ' The room-assignment message goes only when the license flag and
                            ' IsMCIEnabled both allow it.
                            MCI_SendRoomAssignment(CInt(cboRoom.SelectedValue), 0)
                        End If


                        ' For clean status 3, the arriving reservation for the room gets a
                        ' room-ready text, but only when a reservation ID above 0 is found.
                        If m_iHSKPCleanStatusID = 3 Then
                            Dim resid As Integer
                            resid = HSKP.ArrivingResIDFromRoomID(CInt(cboRoom.SelectedValue))
                            If (resid > 0) Then
                                FormsHelper.WithDependency(Of GuestTextMessagingManager)(Sub(guestTextManager As GuestTextMessagingManager)
                                                                                             guestTextManager.SendRoomReadyMessage(resid)
                                                                                         End Sub)
                            End If
                        End If

                    End If
                End If
            End If

            ' Selecting the blank entry clears the form after every successful save.
            cboRoom.SelectedValue = 0
        Else
            ' With no room selected, a failed validation ends silently.
            If cboRoom.SelectedIndex > 0 Then
                MsgBox(m_sMsg_Occupancy_StatusOrClean_Status_must_differ_From_FD_status)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the raw combo value. ValidateFields recomputes it before any save.
    ''' </summary>
    Private Sub cboInStatus_Dis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInStatus_Dis.SelectedIndexChanged
        If Not m_bLoading Then
            m_iHSKPRoomStatusID = cboInStatus_Dis.SelectedValue
        End If
    End Sub

    Private Sub cboRmSta_Dis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRmSta_Dis.SelectedIndexChanged
        If Not m_bLoading Then
            m_iHSKPCleanStatusID = cboRmSta_Dis.SelectedValue
        End If
    End Sub
End Class
