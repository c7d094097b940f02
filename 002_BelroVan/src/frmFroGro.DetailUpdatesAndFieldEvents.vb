' Copies the group reservation form's grids and fields into the in-memory dataset mdsFroResGro and
' handles the form's field and button events. The two grid routines edit, add or delete rows in
' the matching tables and record what changed: restriction dates go into maCmdList, and allocation
' changes add a mod-detail row. The arrival and departure handlers share mdatOrigArrival and
' mdatOrigDeparture, which are set on Enter and compared on Leave, so a field is skipped as
' unchanged only if Enter ran first. SearchGroupID and txtGroupName_Leave load an existing group
' and both stop early while mbGroupSearched is set. Option Compare Text makes the file's string
' comparisons ignore case.
Option Compare Text

Imports BelroVan.Shared
Imports System.Data.SqlClient
Imports BelroVan.Shared.Services
Imports BelroVan.Container
Imports BelroVan.Business.Taxes
Imports BelroVan.Controls
Imports BelroVan.Business
Imports BelroVan.Data
Imports FluentValidation

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form


    ' This will delete any extra status rows that have been added inadvertantly
    ' by previous code changes
    Private Sub UpdateGroupRestrictionData()
        ' ActiveRowView is the table's shared DefaultView, so the RowFilter set in the first pass
        ' stays on that view until it is reset to an empty filter before the second pass.
        Dim ActiveRowView As DataView = mdsFroResGro.Tables("TW_GroupRestriction").DefaultView()
        Dim InsertRowView As DataRowView
        Dim RowExists As Boolean
        Dim GridRowIndex As Integer
        Dim GroupRowIndex As Integer
        Dim Status As Business.TwoWay.eTW_STATUS

        ' The whole routine does nothing unless the flag tested first is set.
        If mblnIsFall2013Groups = False Then Exit Sub
        ' The work runs only for a new group or when the group code is 4 characters long or empty;
        ' any other code length leaves the restriction table untouched.
        If mbNewGroup = True OrElse mstrGroupCode.Length = 4 OrElse mstrGroupCode.Length = 0 Then
            ' maCmdList is cleared so that, after the call, it holds only the dates this call
            ' changed, added or deleted.
            maCmdList.Clear()
            ' Grid row 0 is skipped. A row takes part only when it has a real date and a numeric
            ' status. Its date is put into the filter as MM/dd/yyyy with the invariant culture,
            ' because DataView filter #...# literals are read in that order whatever the machine's
            ' culture; 5 March becomes #03/05/...#.
            For GridRowIndex = 1 To grdRestrictions.Rows.Count - 1
                If IsNothing(grdRestrictions(GridRowIndex, eRESTRICTGRID.RestrictDate)) = False AndAlso IsDate(grdRestrictions(GridRowIndex, eRESTRICTGRID.RestrictDate)) = True _
                    AndAlso IsNothing(grdRestrictions(GridRowIndex, eRESTRICTGRID.RestrictStatus)) = False AndAlso IsNumeric(grdRestrictions(GridRowIndex, eRESTRICTGRID.RestrictStatus)) Then
                    ' Build the RowFilter
                    ActiveRowView.RowFilter = "RestrictionDate = #" & CDate(grdRestrictions(GridRowIndex, eRESTRICTGRID.RestrictDate)).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#"
                    ' Only valid combination of Status and Nights
                    ' Combination 1:  Open, Voucher - these can have NumNights filled
                    ' Combination 2:  Blank, Closed, Pickup - these have a Blank for NumNights
                    If ActiveRowView.Count > 0 Then
                        ' An existing row is rewritten when its stored status is null or differs
                        ' from the grid status, or when it holds a NumNights that the grid lacks
                        ' or that differs. For example, stored status 2 with nights 3 against grid
                        ' status 2 with nights 5 is updated on the nights alone.
                        If IsDBNull(ActiveRowView(0)("TW_StatusID")) OrElse ActiveRowView(0)("TW_StatusID") <> CInt(grdRestrictions(GridRowIndex, eRESTRICTGRID.RestrictStatus)) _
                        OrElse (IsDBNull(ActiveRowView(0)("TW_StatusID")) AndAlso IsNothing(grdRestrictions(GridRowIndex, eRESTRICTGRID.RestrictStatus)) = False _
                        OrElse (IsDBNull(ActiveRowView(0)("NumNights")) = False AndAlso (IsNothing(grdRestrictions(GridRowIndex, eRESTRICTGRID.RestrictNights)) OrElse CInt(ActiveRowView(0)("NumNights")) <> CInt(grdRestrictions(GridRowIndex, eRESTRICTGRID.RestrictNights))))) Then
                            ActiveRowView(0).BeginEdit()
                            ActiveRowView(0)("TW_StatusID") = CInt(grdRestrictions(GridRowIndex, eRESTRICTGRID.RestrictStatus))
                            Status = ActiveRowView(0)("TW_StatusID")
                            ' Only Open and Voucher keep the grid's night count. Every other
                            ' status stores DBNull, which enforces the status and night
                            ' combinations described above.
                            If Status = Business.TwoWay.eTW_STATUS.Open OrElse Status = Business.TwoWay.eTW_STATUS.Voucher Then
                                ActiveRowView(0)("NumNights") = CInt(grdRestrictions(GridRowIndex, eRESTRICTGRID.RestrictNights))
                            Else
                                ActiveRowView(0)("NumNights") = DBNull.Value
                            End If
                            ActiveRowView(0).EndEdit()
                            ' The changed date is recorded once for this grid row.
                            maCmdList.Add(CDate(grdRestrictions(GridRowIndex, eRESTRICTGRID.RestrictDate)))
                        End If
                    Else
                        ' With no table row for the date, AddNew starts a pending row through the
                        ' view. The EndEdit further down commits it to the table. RoomTypeID is
                        ' left null.
                        InsertRowView = ActiveRowView.AddNew
                        InsertRowView("PMSGroupID") = miGroupAllocationID
                        InsertRowView("RoomTypeID") = System.DBNull.Value
                        InsertRowView("RestrictionDate") = CDate(grdRestrictions(GridRowIndex, eRESTRICTGRID.RestrictDate))
                        InsertRowView("TW_StatusID") = CInt(grdRestrictions(GridRowIndex, eRESTRICTGRID.RestrictStatus))
                        ' Status is taken straight from the grid cell by implicit conversion, as
                        ' the numeric check above allows.
                        Status = grdRestrictions(GridRowIndex, eRESTRICTGRID.RestrictStatus)
                        If Status = Business.TwoWay.eTW_STATUS.Open OrElse Status = Business.TwoWay.eTW_STATUS.Voucher Then
                            InsertRowView("NumNights") = CInt(grdRestrictions(GridRowIndex, eRESTRICTGRID.RestrictNights))
                        Else
                            InsertRowView("NumNights") = System.DBNull.Value
                        End If
                        InsertRowView.EndEdit()
                        maCmdList.Add(CDate(grdRestrictions(GridRowIndex, eRESTRICTGRID.RestrictDate)))
                    End If
                End If
            Next GridRowIndex
            ' Second pass: with the filter cleared, the view enumerates every undeleted row. Any
            ' row whose date matches no grid row is deleted, and its date is logged.
            RowExists = False
            ActiveRowView.RowFilter = ""
            For Each InsertRowView In ActiveRowView
                RowExists = False
                For GroupRowIndex = 1 To grdRestrictions.Rows.Count - 1
                    ' The scan starts at grid row 1 and stops at the first row with an equal date.
                    If InsertRowView("RestrictionDate") = CDate(grdRestrictions(GroupRowIndex, eRESTRICTGRID.RestrictDate)) Then
                        RowExists = True
                        Exit For
                    End If
                Next GroupRowIndex
                If RowExists = False Then
                    ' The row has been deleted, so we must erase it from both the
                    ' dataset and the table
                    maCmdList.Add(CDate(InsertRowView("RestrictionDate")))
                    ' Delete on a DataRowView marks a stored row as deleted and removes a row that
                    ' was only added and never committed to the source.
                    InsertRowView.Delete()
                End If
            Next InsertRowView
        End If
    End Sub

    ''' <summary>
    ''' Maps codes 0 to 3 to their display strings. Any other id matches no Case and returns
    ''' Nothing.
    ''' </summary>
    Private Function TranslateAllocDropCode(ByVal id As Integer) As String
        Select Case id
            Case 0
                Return m_sMsg_0xa571275f_Days_before_Arrival_Date
            Case 1
                Return m_sMsg_0x07e0436b_Arrival_Date
            Case 2
                Return m_sMsg_0x20564076_Departure_Date
            Case 3
                Return m_sMsg_0x3ab96c50_Days_from_Audit_Date
        End Select
    End Function

    ''' <summary>
    ''' Returns True when any allocation-detail row was added, changed or deleted. Grid rows 2
    ''' through Count-2 are read. Column 2 holds the room type, 3 the adults and 4 the extra per
    ''' adult. From column 5, each group of four holds rooms (c), rate (c+1, whose caption is the
    ''' date) and the detail id (c+3). For c=5 these are columns 5, 6 and 8, and the next group
    ''' starts at 9.
    ''' </summary>
    Private Function UpdateGroupDetailData() As Boolean
        Dim rThis As Integer
        Dim cThis As Integer
        Dim bChanged As Boolean = False
        Dim dsGroupDetail As DataView
        With grdRmAllocation
            For rThis = 2 To .Rows.Count - 2
                ' Rows with a blank or non-positive room type are skipped.
                If (CStr(grdRmAllocation.Item(rThis, 2)) <> "") Then
                    If (grdRmAllocation.Item(rThis, 2) > 0) Then
                        For cThis = 5 To .Cols.Count - 1 Step 4
                            If (Not grdRmAllocation.Item(rThis, 2) Is Nothing AndAlso _
                            Not grdRmAllocation.Item(rThis, cThis + 1) Is Nothing AndAlso _
                            Not grdRmAllocation.Item(rThis, 3) Is Nothing AndAlso _
                            Not grdRmAllocation.Item(rThis, 4) Is Nothing AndAlso _
                            Not grdRmAllocation.Item(rThis, cThis) Is Nothing) Then
                                ' An empty detail-id cell means no stored row yet. A new row is
                                ' added only when the rooms, rate, adults and extra cells all
                                ' display text.
                                If CStr(grdRmAllocation.Item(rThis, cThis + 3)) = "" Then

                                    If CStr(grdRmAllocation.GetDataDisplay(rThis, cThis)) <> "" AndAlso _
                                    grdRmAllocation.GetDataDisplay(rThis, cThis + 1) <> "" AndAlso _
                                    grdRmAllocation.GetDataDisplay(rThis, 3) <> "" AndAlso _
                                    grdRmAllocation.GetDataDisplay(rThis, 4) <> "" Then
                                        AddNewAllocationDetailRow(rThis, cThis)
                                        bChanged = True
                                    End If
                                Else

                                    ' Otherwise the stored row is found by the id held in the
                                    ' grid.
                                    dsGroupDetail = mdsFroResGro.Tables("GroupAllocationDetail").DefaultView
                                    dsGroupDetail.RowFilter = "GroupDetailID = " & CInt(grdRmAllocation.GetDataDisplay(rThis, cThis + 3))

                                    If dsGroupDetail.Count > 0 Then
                                        Dim bRowChanged As Boolean = False
                                        ' The four values are compared in turn, and the first
                                        ' difference marks the row. The cells are compared as
                                        ' Object, so the comparison is late-bound.
                                        If dsGroupDetail.Item(0).Item("RoomRate") <> CType(grdRmAllocation.Item(rThis, cThis + 1), Object) Then
                                            bRowChanged = True
                                        ElseIf dsGroupDetail.Item(0).Item("RateNumberAdults") <> CType(grdRmAllocation.Item(rThis, 3), Object) Then
                                            bRowChanged = True
                                        ElseIf dsGroupDetail.Item(0).Item("ExtraPerAdult") <> CType(grdRmAllocation.Item(rThis, 4), Object) Then
                                            bRowChanged = True
                                        ElseIf dsGroupDetail.Item(0).Item("NumberRoomsAllocated") <> CType(grdRmAllocation.Item(rThis, cThis), Object) Then
                                            bRowChanged = True
                                        End If

                                        ' On change, all fields are rewritten, including GroupID
                                        ' and the DateReserved taken from the rate column's
                                        ' caption.
                                        If bRowChanged Then
                                            dsGroupDetail.Item(0).Item("GroupID") = miGroupAllocationID
                                            dsGroupDetail.Item(0).Item("DateReserved") = CDate(.Cols(cThis + 1).Caption)
                                            dsGroupDetail.Item(0).Item("RoomTypeID") = CType(grdRmAllocation.Item(rThis, 2), Object)
                                            dsGroupDetail.Item(0).Item("RoomRate") = CType(grdRmAllocation.Item(rThis, cThis + 1), Object)
                                            dsGroupDetail.Item(0).Item("RateNumberAdults") = CType(grdRmAllocation.Item(rThis, 3), Object)
                                            dsGroupDetail.Item(0).Item("ExtraPerAdult") = CType(grdRmAllocation.Item(rThis, 4), Object)
                                            dsGroupDetail.Item(0).Item("NumberRoomsAllocated") = CType(grdRmAllocation.Item(rThis, cThis), Object)
                                            bChanged = True
                                        End If
                                    Else
                                        ' A grid id with no matching table row aborts the whole
                                        ' update.
                                        Throw New System.Exception(m_sMsg_There_was_an_error_updati)
                                    End If
                                End If
                            End If
                        Next cThis
                    End If
                End If
            Next rThis
        End With
        ' Pruning runs only when both date boxes have text. It walks backward so indexes stay
        ' valid if an added row is removed. For arrival on the 10th and departure on the 13th,
        ' rows for the 10th to 12th stay and the 13th is deleted; mblnDropAll deletes every row.
        If txtDeparture.Text <> "" AndAlso txtArrival.Text <> "" Then
            With mdsFroResGro.Tables("GroupAllocationDetail")
                For rThis = .Rows.Count - 1 To 0 Step -1
                    With .Rows(rThis)

                        If .RowState <> DataRowState.Deleted AndAlso (mblnDropAll = True OrElse CDate(.Item("DateReserved")).Date < CDate(txtArrival.Text).Date OrElse CDate(.Item("DateReserved")).Date >= CDate(txtDeparture.Text).Date) Then

                            .Delete()
                            bChanged = True
                        End If
                    End With
                Next rThis
            End With
        End If
        ' mblnDropAll applies to one call only and is reset here.
        mblnDropAll = False
        ' Any change is logged as a single mod-detail row under "RmAllocation".
        If bChanged Then AddNewModDetailRow("RmAllocation", "", "")
        Return bChanged
    End Function

    ''' <summary>
    ''' Only the first sub-folio row is updated.
    ''' </summary>
    Private Sub UpdateGroupSubFolioData()

        If mdsFroResGro.Tables("GroupSubFolio").Rows.Count > 0 Then
            With mdsFroResGro.Tables("GroupSubFolio").Rows(0)
                .Item("PaymentMethodID") = CInt(cboPmtMethod.SelectedValue)
                ' CLID is stored only for payment method 17 with a positive miCLID. Otherwise it
                ' is cleared, which can trigger the CityLedger reset below.
                If CInt(cboPmtMethod.SelectedValue) = 17 AndAlso miCLID > 0 Then
                    .Item("CLID") = miCLID
                Else
                    .Item("CLID") = System.DBNull.Value
                End If

                If Not IsDBNull(mdsFroResGro.Tables("GroupSubFolio").Rows(0).Item("FolioAddID")) Then
                    ' AndAlso binds tighter than OrElse, so FolioAddID falls back to Guest in
                    ' three cases: it is 4 and TravelAgentID is null, it is 3 and SourceCodeID is
                    ' null, or it is CityLedger and CLID is null.
                    If (IsDBNull(mdsFroResGro.Tables("GroupAllocation").Rows(0).Item("TravelAgentID")) AndAlso _
                    CInt(mdsFroResGro.Tables("GroupSubFolio").Rows(0).Item("FolioAddID")) = 4) OrElse _
                    IsDBNull(mdsFroResGro.Tables("GroupAllocation").Rows(0).Item("SourceCodeID")) AndAlso _
                    CInt(mdsFroResGro.Tables("GroupSubFolio").Rows(0).Item("FolioAddID")) = 3 OrElse _
                    IsDBNull(.Item("CLID")) AndAlso _
                    CInt(mdsFroResGro.Tables("GroupSubFolio").Rows(0).Item("FolioAddID")) = CInt(SubFolioAddress.CityLedger) Then
                        mdsFroResGro.Tables("GroupSubFolio").Rows(0).Item("FolioAddID") = SubFolioAddress.Guest
                    End If
                End If
            End With

        End If
    End Sub

    ''' <summary>
    ''' The nested checks keep a missing or empty dataset from throwing. The first allocation row is
    ''' marked deleted before the dataset is passed to Reservation.DeleteGroupAllocation, and the
    ''' fields are cleared in every case.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        If mdsFroResGro IsNot Nothing Then
            If mdsFroResGro.Tables.Count > 0 Then
                If mdsFroResGro.Tables("GroupAllocation").Rows.Count > 0 Then
                    mdsFroResGro.Tables("GroupAllocation").Rows(0).Delete()
                    Reservation.DeleteGroupAllocation(mdsFroResGro)
                End If
            End If
        End If

        ClearTextBoxes()

    End Sub

    ''' <summary>
    ''' A Click raised while the button lacks focus does nothing. Tables are saved first only when
    ''' both the group and history ids are set, then child form 23 is requested.
    ''' </summary>
    Private Sub btnShowPickUps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowPickUps.Click
        Dim FEA As MDIChildEventArgs
        If Me.btnShowPickUps.Focused = True Then

            If miGroupAllocationID <> 0 AndAlso miGroupHistoryID <> 0 Then
                UpdateTables()
            End If
            FEA = New MDIChildEventArgs
            FEA.FrmIndex = 23
            ChildFormRaiseEvent(FEA)
        End If
    End Sub

    Private Sub txtGroupName_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGroupName.Enter
    End Sub

    ''' <summary>
    ''' The dates are recorded when the field gains focus, before any edit, so Leave and
    ''' Validating can tell an unchanged date from a new one.
    ''' </summary>
    Private Sub txtArrival_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtArrival.Enter
        If IsDate(txtArrival.Text) Then mdatOrigArrival = CDate(txtArrival.Text)
    End Sub

    ''' <summary>
    ''' Records the departure date on entry for comparison in txtDeparture_Leave. Text that is not a
    ''' date leaves the previous value in place.
    ''' </summary>
    Private Sub txtDeparture_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDeparture.Enter
        If IsDate(txtDeparture.Text) Then mdatOrigDeparture = CDate(txtDeparture.Text)
    End Sub

    ''' <summary>
    ''' Leaving an empty box does nothing. With a group loaded, text equal to CStr of the original
    ''' date exits early; the match is on text, so the same date typed in another format is still
    ''' rechecked.
    ''' </summary>
    Private Sub txtArrival_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtArrival.Leave

        If txtArrival.Text = "" Then Exit Sub

        If mdsFroResGro IsNot Nothing Then
            If mdsFroResGro.Tables.Count > 0 Then
                If mdsFroResGro.Tables("GroupAllocation").Rows.Count > 0 Then
                    If txtArrival.Text = CStr(mdatOrigArrival) Then
                        Exit Sub
                    End If
                End If
            End If
        End If
        Try

            If txtArrival.Text <> "" AndAlso Not IsDate(txtArrival.Text) Then
                Throw New System.Exception(m_sMsg_Invalid_Date)
            ElseIf txtArrival.Text <> "" AndAlso (CDate(txtArrival.Text) < mdatAuditDate) Then
                Throw New System.Exception(m_sMsg_Group_Arrival_Date_cannot)
            End If

            ' A missing departure, or one not after arrival, becomes arrival plus one day. Arrival
            ' on the 10th with departure on the 9th gives a departure of the 11th. Departure text
            ' that is not a date is left as it is.
            If txtDeparture.Text = "" OrElse (IsDate(txtDeparture.Text) AndAlso CDate(txtDeparture.Text) <= CDate(txtArrival.Text)) Then
                txtDeparture.Text = CType(CDate(txtArrival.Text).AddDays(1), String)
                Me.btnRoomAll.Enabled = True
            End If

        Catch ex As System.Exception
            ' Any validation error is shown, the arrival text is selected and focus is returned to
            ' the box.
            System.Windows.Forms.MessageBox.Show(ex.Message, m_sMsg_Invalid_Arrival_Date)
            txtArrival.Select(0, txtArrival.Text.Length)
            txtArrival.Focus()
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors txtArrival_Leave, but there is no check against the audit date.
    ''' </summary>
    Private Sub txtDeparture_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDeparture.Leave

        Try

            If txtDeparture.Text = "" Then Exit Sub

            If mdsFroResGro IsNot Nothing Then
                If mdsFroResGro.Tables.Count > 0 Then
                    If mdsFroResGro.Tables("GroupAllocation").Rows.Count > 0 Then
                        If txtDeparture.Text = CStr(mdatOrigDeparture) Then
                            Exit Sub
                        End If
                    End If
                End If
            End If

            If txtDeparture.Text <> "" AndAlso Not IsDate(txtDeparture.Text) Then
                Throw New System.Exception(m_sMsg_Invalid_Date)
            End If

            ' A missing arrival, or one not before departure, becomes departure minus one day.
            ' Departure on the 12th with arrival on the 14th gives an arrival of the 11th.
            If txtArrival.Text = "" OrElse (IsDate(txtArrival.Text) AndAlso CDate(txtArrival.Text) >= CDate(txtDeparture.Text)) Then
                txtArrival.Text = CType(CDate(txtDeparture.Text).AddDays(-1), String)
                Me.btnRoomAll.Enabled = True
            End If

        Catch ex As System.Exception
            ' The message box caption is the exception's type name.
            System.Windows.Forms.MessageBox.Show(ex.Message, ex.GetType.ToString)
            txtDeparture.Select(0, txtDeparture.Text.Length)
            txtDeparture.Focus()
        End Try

    End Sub

    ''' <summary>
    ''' Text that is not a date passes without a message. A date must fall on or after the audit
    ''' date and, when arrival is a date, on or before arrival.
    ''' </summary>
    Private Sub txtDepositDue_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDepositDue.Leave

        If txtDepositDue.Text = "" Then Exit Sub

        Dim sMsg As String

        Try
            If IsDate(txtDepositDue.Text) Then
                If CDate(txtDepositDue.Text) < mdatAuditDate Then
                    sMsg = m_sMsg_Deposit_Due_Date_can_not_be_less
                    Throw New System.Exception(sMsg)
                End If

                If txtArrival.Text <> "" AndAlso IsDate(txtArrival.Text) Then
                    If CDate(txtDepositDue.Text) > CDate(txtArrival.Text) Then
                        sMsg = m_sMsg_Deposit_Due_Date_can_not_be_more
                        Throw New System.Exception(sMsg)
                    End If
                End If
            End If
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, ex.GetType.ToString)
            txtDepositDue.Select(0, txtDepositDue.Text.Length())
            txtDepositDue.Focus()
        End Try

    End Sub

#Region "Check Special Request Status"
    ''' <summary>
    ''' Shows the first cell of the first row returned for gResID.
    ''' </summary>
    Private Sub CheckForSpecialRequestStatus()
        Dim dt As DataTable = Reservation.GetSpecialRequestStatus(gResID, 0)

        txtSpecialRequest.Text = CStr(dt.Rows(0)(0))
    End Sub
#End Region

    ''' <summary>
    ''' Opens the request form modally in mode 4 for this group, then refreshes the special-request
    ''' text after it closes.
    ''' </summary>
    Private Sub btnNewReq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewReq.Click
        If miGroupAllocationID <> 0 Then
            Dim frmRes As New BelroVan.frmFroResMulti
            With frmRes
                .Mode = 4   'MaintRequest
                .GroupAllocationID = miGroupAllocationID
                .ShowDialog()
            End With
            CheckForSpecialRequestStatus()
        End If

    End Sub

    ''' <summary>
    ''' The group must already have an id. After the dialog closes, the first package found for the
    ''' group selects cboPkg; if there is none, the selection is cleared.
    ''' </summary>
    Private Sub btnPackages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPackages.Click
        Dim frmPackages As BelroVan.frmFroResCheckIn
        Dim dtPkgs As DataTable
        Try
            If miGroupAllocationID < 1 Then Throw New System.Exception(m_sMsg_This_Group_Needs_to_be_Sa)
            frmPackages = New BelroVan.frmFroResCheckIn(False)
            With frmPackages
                .Mode = frmFroResCheckIn.FormMode.MultiPkgGroup
                .GroupAllocationID = miGroupAllocationID
                .Width = 400
                .Text = m_sMsg_Add_Multiple_Packages
                .ShowDialog()
            End With
            dtPkgs = Reservation.GetGroupPackages(CInt(mdsFroResGro.Tables("GroupAllocation").Rows(0).Item("GroupID"))).Tables(0)
            If dtPkgs.Rows.Count > 0 AndAlso Not IsDBNull(dtPkgs.Rows(0).Item("PackageID")) Then
                cboPkg.SelectedValue = dtPkgs.Rows(0).Item("PackageID")
            Else
                cboPkg.SelectedIndex = -1
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#Region "Search GroupID"
    ''' <summary>
    ''' Does nothing while mbGroupSearched is set or the box is empty. The text is converted to
    ''' Integer implicitly, so non-numeric input throws and is shown by the Catch below.
    ''' </summary>
    Private Sub SearchGroupID()
        Dim sChange As ResModeEventArgs
        Try
            If mbGroupSearched = True Then
                Exit Sub
            End If

            If txtSearchGroupID.TextLength <= 0 Then
                Exit Sub
            End If

            miGroupAllocationID = txtSearchGroupID.Text
            ' -1 marks the history id as not yet loaded until LoadGroupAllocationInfo fills the
            ' tables.
            miGroupHistoryID = -1

            ClearTextBoxes()

            ' The search text is written back after ClearTextBoxes runs.
            txtSearchGroupID.Text = miGroupAllocationID
            LoadGroupAllocationInfo()

            ' When found, the ids are copied from the loaded rows, the new-group flags are cleared
            ' and the guarantee-mode event is raised. When not found, all three ids are reset to
            ' 0.
            If mdsFroResGro.Tables("GroupAllocation").Rows.Count > 0 Then
                sChange = New ResModeEventArgs
                miGroupAllocationID = mdsFroResGro.Tables("GroupAllocation").Rows(0).Item("GroupID")
                miGroupHistoryID = mdsFroResGro.Tables("GroupAllocation").Rows(0).Item("GuestHistoryID")
                miGroupSubFolioID = CInt(mdsFroResGro.Tables("GroupSubFolio").Rows(0).Item("GroupSubFolioID"))
                mbNewGroup = False
                mbNewResGro = False
                If mdsFroResGro.Tables("GroupAllocation").Rows(0).Item("GuaranteeType") > 1 Then
                    sChange.GTDMenuIsAllowed = True
                Else
                    sChange.GTDMenuIsAllowed = True
                End If
                ChangeGuaranteeModeRaiseEvent(sChange)
            Else
                miGroupAllocationID = 0
                miGroupHistoryID = 0
                miGroupSubFolioID = 0
            End If

            gGroupID = miGroupAllocationID

            txtEventName.Focus()

            ' A history id of 0 is treated as no match. This includes a loaded group whose
            ' GuestHistoryID is 0.
            If miGroupHistoryID = 0 Then
                MsgBox(m_sMsg_No_match_was_found_Pleas & "...", MsgBoxStyle.Information, m_sMsg_No_Match)
                ClearTextBoxes()
            Else
                mbNewGroup = False
                mbNewResGro = False

                SwitchMode()
                sbSetGroupEditMode(New System.EventArgs)
                txtGroupName.Focus()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub txtSearchGroupID_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearchGroupID.KeyPress
        ' Either Enter or Tab in the search box starts the search.
        If e.KeyChar = ControlChars.Cr Or e.KeyChar = ControlChars.Tab Then
            SearchGroupID()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Runs only in new-reservation mode. Groups whose history matches the typed name are offered
    ''' in a picker, and OK loads the chosen history. The picker is disposed whatever the result.
    ''' </summary>
    Private Sub txtGroupName_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGroupName.Leave

        If mbGroupSearched = True Then
            Exit Sub
        End If

        Dim frmResGuests As frmFroResGuestList

        If mbNewResGro = True Then

            mdsFroGro = Reservation.GetGroupHistoryByGroupName(Convert.ToString(txtGroupName.Text))
            If mdsFroGro.Tables(0).Rows.Count > 0 Then
                frmResGuests = New frmFroResGuestList
                With frmResGuests
                    .GroupListDataset = mdsFroGro
                    .FroResGuestMode = frmFroResGuestList.FormMode.Group
                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        miGroupHistoryID = .miGroupHistoryID
                        LoadGroupInfo()
                    End If
                    .Dispose()
                End With
            Else
                MsgBox(m_sMsg_No_match_was_found_New_G & "...", MsgBoxStyle.Information, m_sMsg_No_Match)
                txtEventName.Focus()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Ignored unless the button has focus. Opens child form 8 read-only from the arrival date. An
    ''' empty or invalid arrival makes the conversion throw, and the empty Catch turns the click
    ''' into a no-op.
    ''' </summary>
    Private Sub cmdAvail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAvail.Click
        Try
            If Me.cmdAvail.Focused = True Then
                Dim FEA As New MDIChildEventArgs
                FEA.FrmIndex = 8
                FEA.ReadOnlyMode = True
                FEA.BeginDate = CType(txtArrival.Text, Date)
                ChildFormRaiseEvent(FEA)
            End If
        Catch ex As System.Exception
        End Try
    End Sub
End Class
