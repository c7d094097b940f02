' Lets the user view, add, edit and delete plan codes in a C1FlexGrid backed by the private
' DataTable mdtPlanCodes. On load, SetupGrid fetches the table through GenaRes.GetPlanCodes,
' formats the grid, attaches lookup maps through SetupComboBoxes and MapComboBoxesToGrid, and
' copies each data row into the grid. Hidden column 0 holds the record ID, with -1 for rows typed
' in this session, and hidden column 13 is a per-row changed flag set by inserts and edits.
' SaveRecords turns the flagged rows into added or modified table rows, and deletions made earlier
' by DeleteRow are included, before the changes are sent through UpdateTable. The Populate and
' UnAssign buttons save and reload first, so the selected plan code has a stored ID before
' frm_GRSetPCPop opens.
Option Compare Text
Imports BelroVan.Business
Imports C1.Win.C1FlexGrid
Public Class frm_GRSetPlanCode
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Header captions, Yes/No lookup text and prompt fragments. They are public fields read by
    ''' SetupGrid, SetupComboBoxes and the grid handlers, so a caller can replace them before the
    ''' form loads.
    ''' </summary>
    Public m_sMsg_7_VM_Disc As String = "VM Disc"
    Public m_sMsg_7_GR_Plan As String = "GR Plan"
    Public m_sMsg_4_Desc As String = "Desc"
    Public m_sMsg_6_Active As String = "Active"
    Public m_sMsg_7_Last_Rm As String = "Last Rm"
    Public m_sMsg_3_Req As String = "Req"
    Public m_sMsg_7_Mkt_Seg As String = "Mkt Seg"
    Public m_sMsg_9_Reason_CD As String = "Reason CD"
    Public m_sMsg_6_Ref_CD As String = "Ref CD"
    Public m_sMsg_11_Update_Rate As String = "Update Rate"
    Public m_sMsg_13_Update_Status As String = "Update Status"
    Public m_sMsg_7_Private As String = "Private"
    Public m_sMsg_2_No As String = "No"
    Public m_sMsg_3_Yes As String = "Yes"
    Public m_sMsg_6_Remove As String = "Remove"
    Public m_sMsg_8_PlanCode As String = "PlanCode"
    Public m_sMsg_42_should_NOT_be_used_with_Expedia_Interfa As String = "should NOT be used with Expedia Interface!"

    ''' <summary>
    ''' Shared by load, save and delete. Rows keep their RowState (Added, Modified, Deleted) until
    ''' SaveRecords calls AcceptChanges.
    ''' </summary>
    Private mdtPlanCodes As DataTable
    ''' <summary>
    ''' Lists of ComboArray items, each an ID and a description. MapComboBoxesToGrid turns them into
    ''' the grid's DataMaps.
    ''' </summary>
    Private marrDiscount, marrYesNo, marrMktSeg, marrReasonCode, marrRefCode As ArrayList
    ''' <summary>
    ''' Reset to -1 on load and decremented each time a blank new row is appended.
    ''' </summary>
    Private mInsertPlanCodeID As Integer

    ''' <summary>
    ''' Set only after the first SetupGrid completes. AfterEdit ignores edits until then.
    ''' </summary>
    Private m_bFormLoaded As Boolean
    Private m_StartLoc As New Point(0, 0)
    Private m_bChangesApplied As Boolean

#Region "Property"
    ''' <summary>
    ''' Applied to Location in the Load handler, so it must be set before the form is shown.
    ''' </summary>
    Public Property StartingLoc() As Point
        Get
            Return m_StartLoc
        End Get

        Set(ByVal Value As Point)
            m_StartLoc = Value
        End Set
    End Property
#End Region

#Region "Form Methods"

    ''' <summary>
    ''' Builds and fills the grid before setting m_bFormLoaded, so the edit handler only reacts to
    ''' the user's own edits.
    ''' </summary>
    Private Sub frm_GRSetPlanCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Location = m_StartLoc
        SetupGrid()
        mInsertPlanCodeID = -1
        m_bFormLoaded = True
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from a fresh copy of the plan code table, so unsaved grid edits are lost;
    ''' the button handlers call SaveRecords first for that reason. With Rows.Count set to 2, each
    ''' Add appends one row while data goes to iRow + 1. For example, three plan codes give five
    ''' rows: the header, data in rows 1 to 3, and a blank row 4 for entry.
    ''' </summary>
    Private Sub SetupGrid()
        mdtPlanCodes = GenaRes.GetPlanCodes("")
        grdPCode.Rows.Count = 2
        ' Column 0 keeps the record ID and column 13 the changed flag. Both are hidden and
        ' read-only.
        grdPCode.Cols(0).AllowEditing = False
        grdPCode.Cols(0).Visible = False
        grdPCode.Cols(13).AllowEditing = False
        grdPCode.Cols(13).Visible = False
        modUtilities.PaintGrid(grdPCode, 0, 1, 0, grdPCode.Cols.Count - 1, -1, -1, -1, -1)
        grdPCode.Cols(1).Width = 70
        grdPCode.Cols(2).Width = 70
        grdPCode.Cols(3).Width = 90
        grdPCode.Cols(4).Width = 52
        grdPCode.Cols(5).Width = 60
        grdPCode.Cols(6).Width = 44
        grdPCode.Cols(7).Width = 75
        grdPCode.Cols(8).Width = 76
        grdPCode.Cols(9).Width = 75
        grdPCode.Cols(10).Width = 90
        grdPCode.Cols(11).Width = 98
        grdPCode.Cols(12).Width = 58
        grdPCode.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(7).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(9).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(10).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(11).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(12).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdPCode.Cols(2).TextAlign = TextAlignEnum.LeftCenter
        grdPCode.Cols(3).TextAlign = TextAlignEnum.LeftCenter
        grdPCode.Cols(4).TextAlign = TextAlignEnum.CenterCenter
        grdPCode.Cols(5).TextAlign = TextAlignEnum.CenterCenter
        grdPCode.Cols(6).TextAlign = TextAlignEnum.CenterCenter
        grdPCode.Cols(7).TextAlign = TextAlignEnum.LeftCenter
        grdPCode.Cols(8).TextAlign = TextAlignEnum.LeftCenter
        grdPCode.Cols(9).TextAlign = TextAlignEnum.LeftCenter
        grdPCode.Cols(10).TextAlign = TextAlignEnum.CenterCenter
        grdPCode.Cols(11).TextAlign = TextAlignEnum.CenterCenter
        grdPCode.Cols(12).TextAlign = TextAlignEnum.CenterCenter
        ' Row 0 is the header row, with captions taken from the public message fields.
        grdPCode(0, 1) = m_sMsg_7_VM_Disc
        grdPCode(0, 2) = m_sMsg_7_GR_Plan
        grdPCode(0, 3) = m_sMsg_4_Desc
        grdPCode(0, 4) = m_sMsg_6_Active
        grdPCode(0, 5) = m_sMsg_7_Last_Rm
        grdPCode(0, 6) = m_sMsg_3_Req
        grdPCode(0, 7) = m_sMsg_7_Mkt_Seg
        grdPCode(0, 8) = m_sMsg_9_Reason_CD
        grdPCode(0, 9) = m_sMsg_6_Ref_CD
        grdPCode(0, 10) = m_sMsg_11_Update_Rate
        grdPCode(0, 11) = m_sMsg_13_Update_Status
        grdPCode(0, 12) = m_sMsg_7_Private
        ' Columns 1 and 7 to 9 hold integer IDs that the DataMaps show as descriptions. Columns 4
        ' to 6 and 10 to 13 hold Booleans.
        grdPCode.Cols(0).DataType = GetType(System.Int32)
        grdPCode.Cols(1).DataType = GetType(System.Int32)
        grdPCode.Cols(2).DataType = GetType(System.String)
        grdPCode.Cols(3).DataType = GetType(System.String)
        grdPCode.Cols(4).DataType = GetType(System.Boolean)
        grdPCode.Cols(5).DataType = GetType(System.Boolean)
        grdPCode.Cols(6).DataType = GetType(System.Boolean)
        grdPCode.Cols(7).DataType = GetType(System.Int32)
        grdPCode.Cols(8).DataType = GetType(System.Int32)
        grdPCode.Cols(9).DataType = GetType(System.Int32)
        grdPCode.Cols(10).DataType = GetType(System.Boolean)
        grdPCode.Cols(11).DataType = GetType(System.Boolean)
        grdPCode.Cols(12).DataType = GetType(System.Boolean)
        grdPCode.Cols(13).DataType = GetType(System.Boolean)

        SetupComboBoxes()

        ' Grid row = table row + 1, because row 0 holds the captions.
        For iRow As Integer = 0 To mdtPlanCodes.Rows.Count - 1
            grdPCode.Rows.Add()
            grdPCode(iRow + 1, 0) = CInt(mdtPlanCodes.Rows(iRow)("GR_PlanCodeID"))
            grdPCode(iRow + 1, 1) = CInt(mdtPlanCodes.Rows(iRow)("DiscountCodeID"))
            grdPCode(iRow + 1, 2) = mdtPlanCodes.Rows(iRow)("PlanCode")
            grdPCode(iRow + 1, 3) = mdtPlanCodes.Rows(iRow)("PlanCodeDesc")
            grdPCode(iRow + 1, 4) = CBool(mdtPlanCodes.Rows(iRow)("Active"))
            grdPCode(iRow + 1, 5) = CBool(mdtPlanCodes.Rows(iRow)("LastRoomInvReq"))
            grdPCode(iRow + 1, 6) = CBool(mdtPlanCodes.Rows(iRow)("ParticipationReq"))
            ' A DBNull lookup ID is left as Nothing, so the cell shows blank and SaveRecords
            ' writes DBNull back.
            If mdtPlanCodes.Rows(iRow)("MarketSegmentID") IsNot Convert.DBNull Then grdPCode(iRow + 1, 7) = CInt(mdtPlanCodes.Rows(iRow)("MarketSegmentID")) Else grdPCode(iRow + 1, 7) = Nothing
            If mdtPlanCodes.Rows(iRow)("ReasonCodeID") IsNot Convert.DBNull Then grdPCode(iRow + 1, 8) = CInt(mdtPlanCodes.Rows(iRow)("ReasonCodeID")) Else grdPCode(iRow + 1, 8) = Nothing
            If mdtPlanCodes.Rows(iRow)("ReferralMethodID") IsNot Convert.DBNull Then grdPCode(iRow + 1, 9) = CInt(mdtPlanCodes.Rows(iRow)("ReferralMethodID")) Else grdPCode(iRow + 1, 9) = Nothing
            grdPCode(iRow + 1, 10) = CBool(mdtPlanCodes.Rows(iRow)("UpdateCRSRates"))
            grdPCode(iRow + 1, 11) = CBool(mdtPlanCodes.Rows(iRow)("UpdateCRSStatus"))
            grdPCode(iRow + 1, 12) = CBool(mdtPlanCodes.Rows(iRow)("RatePrivate"))
            ' Rows loaded from the table start unflagged, so SaveRecords skips them unless they
            ' are edited.
            grdPCode(iRow + 1, 13) = False
        Next iRow
    End Sub

    ''' <summary>
    ''' Each lookup is built in its own Try with an empty Catch. A failure in one does not stop the
    ''' others, and a failed list keeps whatever value it had before.
    ''' </summary>
    Private Sub SetupComboBoxes()
        Try
            marrDiscount = Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "", True)
        Catch
        End Try

        Try
            ' Each Insert at index 0 pushes the earlier item down, so the final order is Yes, then
            ' No.
            marrYesNo = New ArrayList(3)
            marrYesNo.Insert(0, New ComboArray(m_sMsg_2_No, 0))
            marrYesNo.Insert(0, New ComboArray(m_sMsg_3_Yes, 1))
        Catch
        End Try

        Try
            marrMktSeg = Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "SegmentActive=1", "", True)
        Catch
        End Try

        Try
            marrReasonCode = Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "ReasonActive=1", "", True)
        Catch
        End Try

        Try
            marrRefCode = Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "ReferralActive=1", "", True)
        Catch
        End Try

        MapComboBoxesToGrid()
    End Sub

    ''' <summary>
    ''' Hashtables keyed by ID become column DataMaps, so the grid shows descriptions while the
    ''' cells store IDs. Hashtable.Add throws on a duplicate key, so a lookup list with a repeated
    ''' ID raises an exception here.
    ''' </summary>
    Private Sub MapComboBoxesToGrid()

        Dim hDiscount As New Hashtable
        Dim hYesNo As New Hashtable
        Dim hReasonCode As New Hashtable
        Dim hRefCode As New Hashtable
        Dim hMktSeg As New Hashtable

        Dim obj As ComboArray
        For Each obj In marrDiscount
            hDiscount.Add(obj.ID, obj.Description)
        Next obj
        For Each obj In marrYesNo
            ' Keyed by Boolean rather than integer: ID 0 gives False → "No" and ID 1 gives True →
            ' "Yes". This matches the Boolean columns it is attached to.
            hYesNo.Add(obj.ID <> 0, obj.Description)
        Next obj
        For Each obj In marrMktSeg
            hMktSeg.Add(obj.ID, obj.Description)
        Next obj
        For Each obj In marrReasonCode
            hReasonCode.Add(obj.ID, obj.Description)
        Next obj
        For Each obj In marrRefCode
            hRefCode.Add(obj.ID, obj.Description)
        Next obj

        ' Column 4 gets no map. Columns 5, 6 and 10 to 12 share the same Yes/No table.
        grdPCode.Cols(1).DataMap = hDiscount
        grdPCode.Cols(5).DataMap = hYesNo
        grdPCode.Cols(6).DataMap = hYesNo
        grdPCode.Cols(7).DataMap = hMktSeg
        grdPCode.Cols(8).DataMap = hReasonCode
        grdPCode.Cols(9).DataMap = hRefCode
        grdPCode.Cols(10).DataMap = hYesNo
        grdPCode.Cols(11).DataMap = hYesNo
        grdPCode.Cols(12).DataMap = hYesNo
    End Sub

    ''' <summary>
    ''' Nothing is sent to storage. Deletions already marked in mdtPlanCodes are discarded with the
    ''' form.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The four mouse handlers swap button images taken from frmSAM_pic.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        Me.pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        Me.pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        Me.pbOK.Image = frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        Me.pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub

    ''' <summary>
    ''' Saves before closing, so the caller sees OK only after UpdateTable has run for any changes.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        SaveRecords()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

#End Region

#Region "Utilites"
    ''' <summary>
    ''' Only flagged rows with a positive discount code in column 1 are saved; flagged rows without
    ''' one are skipped silently. An ID of -1 adds a new table row, and any other ID updates the
    ''' table rows with that GR_PlanCodeID. Changes also turns on if any table row is marked
    ''' Deleted.
    ''' </summary>
    Private Sub SaveRecords()
        Dim Changes As Boolean
        For index As Integer = 1 To grdPCode.Rows.Count - 1
            ' CInt(True) is -1, and comparing with True converts True to -1 as well, so the test
            ' passes for flagged rows and fails for False (0).
            If CInt(grdPCode(index, 13)) = True AndAlso Trim(CStr(grdPCode(index, 1))) <> "" Then
                If CInt(grdPCode(index, 1)) > 0 Then
                    ' -1 is written by the insert paths and by AfterEdit for rows that had no ID.
                    If CInt(grdPCode(index, 0)) = -1 Then
                        Changes = True
                        Dim newRow As DataRow = mdtPlanCodes.NewRow
                        newRow("DiscountCodeID") = CInt(grdPCode(index, 1))
                        newRow("PlanCode") = CStr(grdPCode(index, 2))
                        ' An empty description is stored as a single space.
                        If CStr(grdPCode(index, 3)) <> "" Then
                            newRow("PlanCodeDesc") = CStr(grdPCode(index, 3))
                        Else
                            newRow("PlanCodeDesc") = " "
                        End If
                        ' For new rows, a cell left blank defaults Active, LastRoomInvReq and
                        ' ParticipationReq to True. A cell holding False gives CStr "False", so
                        ' CBool keeps it False.
                        If CStr(grdPCode(index, 4)) = "" OrElse CStr(grdPCode(index, 4)) = "0" Then
                            newRow("Active") = True
                        Else
                            newRow("Active") = CBool(grdPCode(index, 4))
                        End If
                        If CStr(grdPCode(index, 5)) = "" OrElse CStr(grdPCode(index, 5)) = "0" Then
                            newRow("LastRoomInvReq") = True
                        Else
                            newRow("LastRoomInvReq") = CBool(grdPCode(index, 5))
                        End If
                        If CStr(grdPCode(index, 6)) = "" OrElse CStr(grdPCode(index, 6)) = "0" Then
                            newRow("ParticipationReq") = True
                        Else
                            newRow("ParticipationReq") = CBool(grdPCode(index, 6))
                        End If
                        ' A blank or 0 lookup ID is stored as DBNull, not as an ID.
                        If CStr(grdPCode(index, 7)) = "" OrElse CStr(grdPCode(index, 7)) = "0" Then
                            newRow("MarketSegmentID") = Convert.DBNull
                        Else
                            newRow("MarketSegmentID") = CInt(grdPCode(index, 7))
                        End If
                        If CStr(grdPCode(index, 8)) = "" OrElse CStr(grdPCode(index, 8)) = "0" Then
                            newRow("ReasonCodeID") = Convert.DBNull
                        Else
                            newRow("ReasonCodeID") = CInt(grdPCode(index, 8))
                        End If
                        If CStr(grdPCode(index, 9)) = "" OrElse CStr(grdPCode(index, 9)) = "0" Then
                            newRow("ReferralMethodID") = Convert.DBNull
                        Else
                            newRow("ReferralMethodID") = CInt(grdPCode(index, 9))
                        End If
                        ' CBool of an empty cell (Nothing) gives False, so untouched update flags
                        ' save as False.
                        newRow("UpdateCRSRates") = CBool(grdPCode(index, 10))
                        newRow("UpdateCRSStatus") = CBool(grdPCode(index, 11))
                        ' RatePrivate is set after the add on the same DataRow object, so the
                        ' added row still carries the value.
                        mdtPlanCodes.Rows.Add(newRow)
                        If CStr(grdPCode(index, 12)) = "" OrElse CStr(grdPCode(index, 12)) = "0" Then
                            newRow("RatePrivate") = False
                        Else
                            newRow("RatePrivate") = CBool(grdPCode(index, 12))
                        End If
                    Else
                        ' Changes is set as soon as a flagged existing row is reached, even before
                        ' the inner checks pass.
                        Changes = True
                        If CStr(grdPCode(index, 0)) <> "" AndAlso Trim(CStr(grdPCode(index, 1))) <> "" Then
                            If CInt(grdPCode(index, 1)) > 0 Then
                                ' The filter matches this row's ID. CurrentRows excludes rows
                                ' already marked Deleted, so normally one row is edited.
                                Dim dvAlarms As New DataView(mdtPlanCodes, "GR_PlanCodeID=" & CStr(grdPCode(index, 0)), "GR_PlanCodeID", DataViewRowState.CurrentRows)
                                For Each gvRow As DataRowView In dvAlarms
                                    gvRow.BeginEdit()
                                    gvRow("DiscountCodeID") = CInt(grdPCode(index, 1))
                                    gvRow("PlanCode") = CStr(grdPCode(index, 2))
                                    If CStr(grdPCode(index, 3)) <> "" Then
                                        gvRow("PlanCodeDesc") = CStr(grdPCode(index, 3))
                                    Else
                                        gvRow("PlanCodeDesc") = " "
                                    End If
                                    ' Unlike the insert path, these Booleans are taken directly,
                                    ' so a blank cell here saves as False.
                                    gvRow("Active") = CBool(grdPCode(index, 4))
                                    gvRow("LastRoomInvReq") = CBool(grdPCode(index, 5))
                                    gvRow("ParticipationReq") = CBool(grdPCode(index, 6))
                                    If Trim(CStr(grdPCode(index, 7))) <> "" And Trim(CStr(grdPCode(index, 7))) <> "0" Then
                                        gvRow("MarketSegmentID") = CInt(grdPCode(index, 7))
                                    Else
                                        gvRow("MarketSegmentID") = Convert.DBNull
                                    End If
                                    If Trim(CStr(grdPCode(index, 8))) <> "" And Trim(CStr(grdPCode(index, 8))) <> "0" Then
                                        gvRow("ReasonCodeID") = CInt(grdPCode(index, 8))
                                    Else
                                        gvRow("ReasonCodeID") = Convert.DBNull
                                    End If
                                    If Trim(CStr(grdPCode(index, 9))) <> "" And Trim(CStr(grdPCode(index, 9))) <> "0" Then
                                        gvRow("ReferralMethodID") = CInt(grdPCode(index, 9))
                                    Else
                                        gvRow("ReferralMethodID") = Convert.DBNull
                                    End If
                                    gvRow("UpdateCRSRates") = CBool(grdPCode(index, 10))
                                    gvRow("UpdateCRSStatus") = CBool(grdPCode(index, 11))
                                    If CStr(grdPCode(index, 12)) = "" OrElse CStr(grdPCode(index, 12)) = "0" Then
                                        gvRow("RatePrivate") = False
                                    Else
                                        gvRow("RatePrivate") = CBool(grdPCode(index, 12))
                                    End If
                                    gvRow.EndEdit()
                                Next gvRow
                            End If
                        End If
                    End If
                End If
            End If
        Next index

        ' This catches saves where the only change was a deletion made by DeleteRow.
        For Each Row As DataRow In mdtPlanCodes.Rows
            If Row.RowState = DataRowState.Deleted Then
                Changes = True
                Exit For
            End If
        Next Row

        If Changes = True Then
            ' GetChanges passes only the added, modified and deleted rows. AcceptChanges then
            ' marks all rows Unchanged and drops deleted ones, so the next save does not resend
            ' them. The grid itself is not reloaded here.
            Expedia.UpdateTable(mdtPlanCodes.GetChanges)
            mdtPlanCodes.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Insert always appends a new flagged row. Enter or Down does so only from the last row.
    ''' Delete asks for confirmation and removes the current row.
    ''' </summary>
    Private Sub grdPCode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdPCode.KeyDown
        Select Case e.KeyCode
            Case Keys.Insert
                grdPCode.Rows.Add()
                grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                grdPCode(grdPCode.Rows.Count - 1, 13) = True
                mInsertPlanCodeID -= 1
            Case Keys.Enter, Keys.Down
                If grdPCode.Row = grdPCode.Rows.Count - 1 Then
                    grdPCode.Rows.Add()
                    grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                    grdPCode(grdPCode.Rows.Count - 1, 13) = True
                    mInsertPlanCodeID -= 1
                End If
            Case Keys.Delete
                ' The row is removed only when no cell editor is open, so Delete while typing just
                ' edits the text.
                If grdPCode.Editor Is Nothing Then
                    If MsgBox(m_sMsg_6_Remove & " " & CStr(grdPCode(grdPCode.Row, 2)) & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        DeleteRow(CInt(grdPCode(grdPCode.Row, 0)), grdPCode.Row)
                    End If
                End If
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Only a positive ID is looked up in the table. Rows typed in this session (ID -1) exist only
    ''' in the grid and are simply removed. The Deleted check is needed because reading a field of a
    ''' deleted DataRow throws.
    ''' </summary>
    Private Sub DeleteRow(ByVal PlanCodeID As Integer, ByVal iRow As Integer)
        Dim Row As DataRow

        If PlanCodeID > 0 Then
            For Each Row In mdtPlanCodes.Rows
                If Row.RowState <> DataRowState.Deleted Then
                    If CInt(Row("GR_PlanCodeID")) = PlanCodeID Then
                        Row.Delete()
                    End If
                End If

            Next
        End If
        grdPCode.RemoveItem(iRow)
    End Sub

    ''' <summary>
    ''' Any user edit flags the row for SaveRecords. A blank ID, such as in the trailing empty row
    ''' left by SetupGrid, becomes -1 so the row is saved as new.
    ''' </summary>
    Private Sub grdPCode_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.AfterEdit
        If m_bFormLoaded Then
            grdPCode(e.Row, 13) = True
            If CStr(grdPCode(e.Row, 0)) = "" Then grdPCode(e.Row, 0) = -1
        End If
    End Sub

    ''' <summary>
    ''' Starting an edit in column 9 of the last row appends another blank row, already flagged and
    ''' marked new.
    ''' </summary>
    Private Sub grdPCode_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.BeforeEdit
        If grdPCode.Row = grdPCode.Rows.Count - 1 AndAlso grdPCode.Col = 9 Then
            mInsertPlanCodeID -= 1
            grdPCode.Rows.Add()
            grdPCode(grdPCode.Rows.Count - 1, 0) = -1
            grdPCode(grdPCode.Rows.Count - 1, 13) = True
        End If
    End Sub

#End Region

#Region "Testing Methods"
    ''' <summary>
    ''' Button1 to Button3 each run one GenaRes routine with fixed ranges and arguments, with
    ''' nothing added to the grid.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim tbl As New DataTable
        Dim StartDate, EndDate As DateTime
        Dim Modified As New ArrayList

        StartDate = (#9/1/2004#)
        EndDate = (#9/30/2004#)
        GenaRes.GR_PRATE(Modified, StartDate, EndDate, 6, "RACK", 0)

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim tbl As New DataTable
        Dim StartDate, EndDate As DateTime
        StartDate = (#8/1/2004#)
        EndDate = (#8/1/2004#)

        GenaRes.PSPECIFIC(StartDate, EndDate, 6, "RACK")
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim tbl As New DataTable
        Dim StartDate, EndDate As DateTime
        StartDate = (#5/4/2004#)
        EndDate = (#12/15/2005#)

        GenaRes.PGUARANTEE(StartDate, EndDate, False)
    End Sub

    ''' <summary>
    ''' The five PSTATUS calls share one Try, so the first exception skips the remaining calls and
    ''' shows the message, source and stack trace.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim tbl As New DataTable
        Dim StartDate, EndDate As DateTime
        Try
            StartDate = (#8/25/2004#)
            EndDate = (#8/25/2004#)

            GenaRes.PSTATUS(StartDate, EndDate, 0, True)

            StartDate = (#8/26/2004#)
            EndDate = (#8/26/2004#)

            GenaRes.PSTATUS(StartDate, EndDate, 0, True)

            StartDate = (#8/27/2004#)
            EndDate = (#8/27/2004#)

            GenaRes.PSTATUS(StartDate, EndDate, 0, True)

            StartDate = (#8/15/2004#)
            EndDate = (#8/30/2004#)

            GenaRes.PSTATUS(StartDate, EndDate, 0, True)

            StartDate = (#8/15/2004#)
            EndDate = (#8/30/2004#)

            GenaRes.PSTATUS(StartDate, EndDate, 0, False)

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & vbCrLf & ex.Source & vbCrLf & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, "PSTATUS")
        End Try
    End Sub
#End Region

#Region "Grid Events"

    ''' <summary>
    ''' For column 2, plan code text matching one of the listed codes only triggers a warning.
    ''' e.Cancel is not set, so the value is still accepted. Any exception, for example when no
    ''' editor is present, is swallowed.
    ''' </summary>
    Private Sub grdPCode_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdPCode.ValidateEdit
        Try
            Select Case e.Col
                Case 2
                    Select Case UCase(grdPCode.Editor.Text)
                        Case "1G", "2G", "3G", "4G", "5G", "6G", "7G", "8G", "9G", "10G", "HP"
                            MsgBox(m_sMsg_8_PlanCode & " '" & UCase(grdPCode.Editor.Text) & "' " & m_sMsg_42_should_NOT_be_used_with_Expedia_Interfa)
                    End Select
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saving and reloading first makes a newly typed plan code receive its stored ID. The dialog
    ''' opens only if the reselected row has the same code and a positive ID.
    ''' </summary>
    Private Sub btnPopulate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopulate.Click
        Dim strPlanCode As String = CStr(grdPCode(grdPCode.Row, 2))

        If strPlanCode = "" Then
            Exit Sub
        End If
        SaveRecords()
        SetupGrid()

        For i As Integer = 1 To grdPCode.Rows.Count - 1
            ' Option Compare Text makes this match ignore case. Later matches overwrite earlier
            ' ones, so with duplicate codes the last row is selected.
            If strPlanCode = grdPCode(i, 2) Then grdPCode.Row = i
        Next
        ' If no row matched, the current row keeps a different code and the dialog is not shown.
        If strPlanCode = CStr(grdPCode(grdPCode.Row, 2)) AndAlso CInt(grdPCode(grdPCode.Row, 0)) > 0 Then
            Dim frmPopulate As New frm_GRSetPCPop()
            frmPopulate.Mode = frm_GRSetPCPop.PopulateMode.Populate
            frmPopulate.PlanCodeID = CInt(grdPCode(grdPCode.Row, 0))
            frmPopulate.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Same save, reload and reselect steps as Populate, but frm_GRSetPCPop opens in UnAssign mode.
    ''' </summary>
    Private Sub btnUnAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnAssign.Click
        Dim strPlanCode As String = CStr(grdPCode(grdPCode.Row, 2))

        If strPlanCode = "" Then
            Exit Sub
        End If
        SaveRecords()
        SetupGrid()

        For i As Integer = 1 To grdPCode.Rows.Count - 1
            If strPlanCode = grdPCode(i, 2) Then grdPCode.Row = i
        Next
        If strPlanCode = CStr(grdPCode(grdPCode.Row, 2)) AndAlso CInt(grdPCode(grdPCode.Row, 0)) > 0 Then
            Dim frmUnAssign As New frm_GRSetPCPop()
            frmUnAssign.Mode = frm_GRSetPCPop.PopulateMode.UnAssign
            frmUnAssign.PlanCodeID = CInt(grdPCode(grdPCode.Row, 0))
            frmUnAssign.ShowDialog()
        End If
    End Sub

    Private Sub grdPCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPCode.Click

    End Sub

#End Region
End Class
