' Shows the MR plan code records in a C1FlexGrid so a user can add, edit and remove them, then
' writes the changes back through MakeRes. SetupGrid loads MakeRes.GetPlanCodes into mdtPlanCodes,
' copies each row into the grid and attaches lookup maps. User edits mark grid rows through hidden
' column 13. SaveRecords copies only the marked rows into mdtPlanCodes as new or modified
' DataRows, then sends the changes with MakeRes.UpdateTable. Deletes mark rows Deleted in
' mdtPlanCodes at once and reach the database on the next save, and the populate and unassign
' buttons save, reload and then open frm_MRSetPCPop for the selected saved plan code.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Public Class frm_MRSetPlanCode
    ''' <summary>
    ''' This is the table the grid is loaded from and saved into. SetupGrid replaces it with a fresh
    ''' query each time, so grid rows match its rows only through the ID in hidden column 0.
    ''' </summary>
    Dim mdtPlanCodes As DataTable
    ''' <summary>
    ''' These are lookup lists built by SetupComboBoxes, and each one is turned into a Hashtable
    ''' DataMap for one or more grid columns.
    ''' </summary>
    Dim marrDiscount As ArrayList
    Dim marrYesNo As ArrayList
    Dim marrMktSeg As ArrayList
    Dim marrReasonCode As ArrayList
    Dim marrRefCode As ArrayList

    ''' <summary>
    ''' Starts at -1 on load and drops by one whenever a blank row is appended; the new grid rows
    ''' themselves hold -1 in column 0.
    ''' </summary>
    Dim mInsertPlanCodeID As Integer
    ''' <summary>
    ''' Set only at the end of Load, so grdPCode_AfterEdit ignores edits until the grid has been
    ''' filled.
    ''' </summary>
    Dim m_bFormLoaded As Boolean
    ''' <summary>
    ''' This is where the form is placed on load. It stays (0, 0) unless a caller sets StartingLoc
    ''' first.
    ''' </summary>
    Dim m_StartLoc As Point = New Point(0, 0)
    Dim m_bChangesApplied As Boolean

    Public Property StartingLoc() As Point
        Get
            Return m_StartLoc
        End Get
        Set(ByVal value As Point)
            m_StartLoc = value
        End Set
    End Property

    Private Sub frm_MRSetPlanCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Applied in Load, so StartingLoc must be set before Show or ShowDialog to have any
        ' effect.
        Location = m_StartLoc

        Call SetupGrid()
        mInsertPlanCodeID = -1

        m_bFormLoaded = True
    End Sub

    Private Sub SetupGrid()
        ' The result replaces any earlier table, so DataRow changes not yet sent are dropped; the
        ' populate buttons call SaveRecords before reloading for this reason.
        mdtPlanCodes = MakeRes.GetPlanCodes("")

        ' Resets the grid to the header plus one blank row, which also clears rows from an earlier
        ' load. Each Rows.Add below appends after that blank row while data is written from row 1,
        ' so the blank row ends up last. For example, 3 plan codes give Rows.Count 5, with rows 1
        ' to 3 filled and row 4 empty.
        grdPCode.Rows.Count = 2                                                 'One row is used for column description row.

        ' Column 0 holds MR_PlanCodeID, or -1 for a row not yet saved. SaveRecords and DeleteRow
        ' key on it, so it stays hidden and read-only.
        grdPCode.Cols(0).AllowEditing = False
        grdPCode.Cols(0).Visible = False

        ' Column 13 is the hidden change flag. It is False when loaded and True after an insert or
        ' edit, and SaveRecords reads it as an Integer, where True converts to -1.
        grdPCode.Cols(13).AllowEditing = False
        grdPCode.Cols(13).Visible = False

        Call PaintGrid(grdPCode, 0, 1, 0, grdPCode.Cols.Count - 1, -1, -1, -1, -1)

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

        ' Row 0 is the fixed header. Its captions match the column numbers that SetupGrid,
        ' SaveRecords and the event handlers index directly.
        grdPCode(0, 1) = "VM Disc"
        grdPCode(0, 2) = "MR Plan"
        grdPCode(0, 3) = "Desc"
        grdPCode(0, 4) = "Active"
        grdPCode(0, 5) = "Last Rm"
        grdPCode(0, 6) = "Req"
        grdPCode(0, 7) = "Mkt Seg"
        grdPCode(0, 8) = "Reason CD"
        grdPCode(0, 9) = "Ref CD"
        grdPCode(0, 10) = "Update Rate"
        grdPCode(0, 11) = "Update Status"
        grdPCode(0, 12) = "Private"

        ' Columns 4 to 6 and 10 to 13 hold Booleans, and columns 5, 6 and 10 to 12 also get the
        ' Yes/No map in MapComboBoxesToGrid.
        grdPCode.Cols(0).DataType = GetType(Integer)
        grdPCode.Cols(1).DataType = GetType(Integer)
        grdPCode.Cols(2).DataType = GetType(String)
        grdPCode.Cols(3).DataType = GetType(String)
        grdPCode.Cols(4).DataType = GetType(Boolean)
        grdPCode.Cols(5).DataType = GetType(Boolean)
        grdPCode.Cols(6).DataType = GetType(Boolean)
        grdPCode.Cols(7).DataType = GetType(Integer)
        grdPCode.Cols(8).DataType = GetType(Integer)
        grdPCode.Cols(9).DataType = GetType(Integer)
        grdPCode.Cols(10).DataType = GetType(Boolean)
        grdPCode.Cols(11).DataType = GetType(Boolean)
        grdPCode.Cols(12).DataType = GetType(Boolean)
        grdPCode.Cols(13).DataType = GetType(Boolean)

        ' Builds the lookup lists and attaches them as DataMaps, so columns 1 and 7 to 12 show
        ' descriptions for the stored IDs and Booleans.
        Call SetupComboBoxes()

        ' Table row i goes to grid row i + 1 because grid row 0 is the header.
        For i As Integer = 0 To mdtPlanCodes.Rows.Count - 1
            grdPCode.Rows.Add()
            ' These casts expect non-null values. Only MarketSegmentID, ReasonCodeID and
            ' ReferralMethodID are checked for DBNull below.
            grdPCode(i + 1, 0) = CType(mdtPlanCodes.Rows(i).Item("MR_PlanCodeID"), Integer)
            grdPCode(i + 1, 1) = CType(mdtPlanCodes.Rows(i).Item("DiscountCodeID"), Integer)
            grdPCode(i + 1, 2) = mdtPlanCodes.Rows(i).Item("PlanCode")
            grdPCode(i + 1, 3) = mdtPlanCodes.Rows(i).Item("PlanCodeDesc")

            grdPCode(i + 1, 4) = CType(mdtPlanCodes.Rows(i).Item("Active"), Boolean)
            grdPCode(i + 1, 5) = CType(mdtPlanCodes.Rows(i).Item("LastRoomInvReq"), Boolean)
            grdPCode(i + 1, 6) = CType(mdtPlanCodes.Rows(i).Item("ParticipationReq"), Boolean)
            ' A DBNull optional ID leaves the cell as Nothing, which shows blank and is saved back
            ' as DBNull.
            If mdtPlanCodes.Rows(i).Item("MarketSegmentID") IsNot Convert.DBNull Then
                grdPCode(i + 1, 7) = CType(mdtPlanCodes.Rows(i).Item("MarketSegmentID"), Integer)
            Else
                grdPCode(i + 1, 7) = Nothing
            End If

            If mdtPlanCodes.Rows(i).Item("ReasonCodeID") IsNot Convert.DBNull Then
                grdPCode(i + 1, 8) = CType(mdtPlanCodes.Rows(i).Item("ReasonCodeID"), Integer)
            Else
                grdPCode(i + 1, 8) = Nothing
            End If

            If mdtPlanCodes.Rows(i).Item("ReferralMethodID") IsNot Convert.DBNull Then
                grdPCode(i + 1, 9) = CType(mdtPlanCodes.Rows(i).Item("ReferralMethodID"), Integer)
            Else
                grdPCode(i + 1, 9) = Nothing
            End If
            grdPCode(i + 1, 10) = CType(mdtPlanCodes.Rows(i).Item("UpdateCRSRates"), Boolean)
            grdPCode(i + 1, 11) = CType(mdtPlanCodes.Rows(i).Item("UpdateCRSStatus"), Boolean)
            grdPCode(i + 1, 12) = CType(mdtPlanCodes.Rows(i).Item("RatePrivate"), Boolean)
            ' Freshly loaded rows start unmarked, so SaveRecords skips them unless they are
            ' edited.
            grdPCode(i + 1, 13) = False
        Next
    End Sub

    Private Sub SetupComboBoxes()
        Try
            ' Any exception from BuildComboArray leaves an empty list, so the column gets an empty
            ' map instead of stopping the load.
            marrDiscount = Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "", True)
        Catch
            marrDiscount = New ArrayList()
        End Try

        Try
            ' Yes is inserted at index 0 after No, so the list order is Yes, then No.
            marrYesNo = New ArrayList(3)
            marrYesNo.Insert(0, New Business.ComboArray("No", 0))
            marrYesNo.Insert(0, New Business.ComboArray("Yes", 1))
        Catch
        End Try

        Try
            ' Uses the same empty-list fallback as the discount list. These three calls also pass
            ' an active-flag condition string through to BuildComboArray.
            marrMktSeg = Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", _
                                             "MarketSegID", "", "", "SegmentActive=1", "", True)
        Catch
            marrMktSeg = New ArrayList()
        End Try

        Try
            marrReasonCode = Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", _
                                                     "ReasonCodeID", "", "", "ReasonActive=1", "", True)
        Catch
            marrReasonCode = New ArrayList()
        End Try

        Try
            marrRefCode = Utility.BuildComboArray("SalesReferralCode", "ReferralCode", _
                                                  "ReferralCodeID", "", "", "ReferralActive=1", "", True)
        Catch
            marrRefCode = New ArrayList()
        End Try

        Call MapComboBoxesToGrid()
    End Sub

    Private Sub MapComboBoxesToGrid()
        'Manage ComboBox hash tables.
        Dim hDiscount As New Hashtable
        ' Hashtable.Add throws on a duplicate key and this method has no Try, so two combo items
        ' with the same ID would make SetupGrid fail.
        Dim hYesNo As New Hashtable
        Dim hReasonCode As New Hashtable
        Dim hRefCode As New Hashtable
        Dim hMktSeg As New Hashtable

        For Each item As ComboArray In marrDiscount
            hDiscount.Add(item.ID, item.Description)
        Next
        For Each item As ComboArray In marrYesNo
            ' The keys are Booleans (ID 1 becomes True, 0 becomes False) so the map matches the
            ' Boolean cell values, showing True as Yes and False as No.
            hYesNo.Add(item.ID <> 0, item.Description)
        Next
        For Each item As ComboArray In marrMktSeg
            hMktSeg.Add(item.ID, item.Description)
        Next
        For Each item As ComboArray In marrReasonCode
            hReasonCode.Add(item.ID, item.Description)
        Next
        For Each item As ComboArray In marrRefCode
            hRefCode.Add(item.ID, item.Description)
        Next

        'Assign hash tables.
        grdPCode.Cols(1).DataMap = hDiscount
        ' Column 4 (Active) gets no map and keeps its plain Boolean display.
        grdPCode.Cols(5).DataMap = hYesNo
        grdPCode.Cols(6).DataMap = hYesNo
        grdPCode.Cols(7).DataMap = hMktSeg
        grdPCode.Cols(8).DataMap = hReasonCode
        grdPCode.Cols(9).DataMap = hRefCode
        grdPCode.Cols(10).DataMap = hYesNo
        grdPCode.Cols(11).DataMap = hYesNo
        grdPCode.Cols(12).DataMap = hYesNo
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        ' Closes without calling SaveRecords, so grid edits are not sent, and neither are rows
        ' already marked Deleted by DeleteRow.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' Restores the button picture held by frmSAM_pic when the pointer leaves; the MouseEnter
        ' handlers swap in the other picture.
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' If SaveRecords rethrows, the lines below are skipped and the form stays open with its
        ' rows still flagged.
        Call SaveRecords()

        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Walks grid rows from 1 onward and copies each marked row with a positive discount ID into
    ''' mdtPlanCodes: an ID of -1 adds a new DataRow, and any other ID edits the matching row. It
    ''' then looks for Deleted rows, and if anything was touched it sends GetChanges to
    ''' MakeRes.UpdateTable.
    ''' </summary>
    Private Sub SaveRecords()
        Dim bKeepChanges As Boolean
        Dim row As DataRow
        Dim rowView As DataRowView

        For i As Integer = 1 To grdPCode.Rows.Count - 1
            ' True in column 13 converts to -1, while False and an empty cell convert to 0, so
            ' unmarked and blank rows are skipped.
            If CType(grdPCode(i, 13), Integer) = -1 Then
                ' A row without a discount code, such as the trailing blank row, is never saved.
                If Trim(grdPCode(i, 1)) <> "" Then
                    If CType(grdPCode(i, 1), Integer) > 0 Then
                        ' A -1 in column 0 marks a row created by Insert, Return/Down or
                        ' BeforeEdit, or by AfterEdit on a blank ID.
                        If CType(grdPCode(i, 0), Integer) = -1 Then
                            bKeepChanges = True

                            'Add a new record.
                            row = mdtPlanCodes.NewRow

                            row("DiscountCodeID") = CType(grdPCode(i, 1), Integer)
                            row("PlanCode") = CType(grdPCode(i, 2), String)
                            ' A blank description is stored as one space rather than an empty
                            ' string.
                            If CType(grdPCode(i, 3), String) <> "" Then
                                row("PlanCodeDesc") = CType(grdPCode(i, 3), String)
                            Else
                                row("PlanCodeDesc") = " "
                            End If

                            ' For a new row, a blank or "0" cell counts as unset and defaults to
                            ' True; any other value is cast to Boolean. For example, a new row
                            ' never touched in column 4 is saved with Active True.
                            If CType(grdPCode(i, 4), String) = "" OrElse CType(grdPCode(i, 4), String) = "0" Then
                                row("Active") = True
                            Else
                                row("Active") = CType(grdPCode(i, 4), Boolean)
                            End If

                            If CType(grdPCode(i, 5), String) = "" OrElse CType(grdPCode(i, 5), String) = "0" Then
                                row("LastRoomInvReq") = True
                            Else
                                row("LastRoomInvReq") = CType(grdPCode(i, 5), Boolean)
                            End If

                            If CType(grdPCode(i, 6), String) = "" OrElse CType(grdPCode(i, 6), String) = "0" Then
                                row("ParticipationReq") = True
                            Else
                                row("ParticipationReq") = CType(grdPCode(i, 6), Boolean)
                            End If

                            ' Blank or "0" optional IDs are stored as DBNull rather than as zero.
                            If CType(grdPCode(i, 7), String) = "" OrElse CType(grdPCode(i, 7), String) = "0" Then
                                row("MarketSegmentID") = Convert.DBNull
                            Else
                                row("MarketSegmentID") = CType(grdPCode(i, 7), Integer)
                            End If

                            If CType(grdPCode(i, 8), String) = "" OrElse CType(grdPCode(i, 8), String) = "0" Then
                                row("ReasonCodeID") = Convert.DBNull
                            Else
                                row("ReasonCodeID") = CType(grdPCode(i, 8), Integer)
                            End If

                            If CType(grdPCode(i, 9), String) = "" OrElse CType(grdPCode(i, 9), String) = "0" Then
                                row("ReferralMethodID") = Convert.DBNull
                            Else
                                row("ReferralMethodID") = CType(grdPCode(i, 9), Integer)
                            End If
                            ' These are cast directly, so an empty cell becomes False.
                            row("UpdateCRSRates") = CType(grdPCode(i, 10), Boolean)
                            row("UpdateCRSStatus") = CType(grdPCode(i, 11), Boolean)
                            ' RatePrivate is set after the row joins the table, and the row stays
                            ' in the Added state either way.
                            mdtPlanCodes.Rows.Add(row)

                            ' Unlike columns 4 to 6, a blank or "0" cell here defaults to False.
                            If CType(grdPCode(i, 12), String) = "" OrElse CType(grdPCode(i, 12), String) = "0" Then
                                row("RatePrivate") = False
                            Else
                                row("RatePrivate") = CType(grdPCode(i, 12), Boolean)
                            End If
                        Else                                                    'Edit existing record.
                            ' The flag is set before the checks below, so a save is sent even if
                            ' the DataView finds no row.
                            bKeepChanges = True

                            If CType(grdPCode(i, 0), String) <> "" Then         'A record with a blank ID value is a new record but due to a problem, there was a partnerID set on it. Check is here to avoid that issue.
                                If Trim(grdPCode(i, 1)) <> "" Then              'Ignore empty rows

                                    If CType(grdPCode(i, 1), Integer) > 0 Then

                                        ' Filters on the row's ID among current rows only.
                                        ' Normally one row matches, and a row already deleted
                                        ' through DeleteRow is not found.
                                        Dim dv As New DataView(mdtPlanCodes, _
                                                               "MR_PlanCodeID=" & CType(grdPCode(i, 0), String), _
                                                               "MR_PlanCodeID", DataViewRowState.CurrentRows)

                                        For Each rowView In dv
                                            rowView.BeginEdit()
                                            rowView("DiscountCodeID") = CType(grdPCode(i, 1), Integer)
                                            rowView("PlanCode") = CType(grdPCode(i, 2), String)
                                            If CType(grdPCode(i, 3), String) <> "" Then
                                                rowView("PlanCodeDesc") = CType(grdPCode(i, 3), String)
                                            Else
                                                rowView("PlanCodeDesc") = " "
                                            End If

                                            ' For existing rows, columns 4 to 6 are cast directly
                                            ' with no default, so an empty cell becomes False.
                                            rowView("Active") = CType(grdPCode(i, 4), Boolean)
                                            rowView("LastRoomInvReq") = CType(grdPCode(i, 5), Boolean)
                                            rowView("ParticipationReq") = CType(grdPCode(i, 6), Boolean)

                                            ' The cell is trimmed first, so a cell of spaces also
                                            ' counts as empty and becomes DBNull.
                                            If Trim(CType(grdPCode(i, 7), String)) <> "" And Trim(CType(grdPCode(i, 7), String)) <> "0" Then
                                                rowView("MarketSegmentID") = CType(grdPCode(i, 7), Integer)
                                            Else
                                                rowView("MarketSegmentID") = Convert.DBNull
                                            End If

                                            If Trim(CType(grdPCode(i, 8), String)) <> "" And Trim(CType(grdPCode(i, 8), String)) <> "0" Then
                                                rowView("ReasonCodeID") = CType(grdPCode(i, 8), Integer)
                                            Else
                                                rowView("ReasonCodeID") = Convert.DBNull
                                            End If

                                            If Trim(CType(grdPCode(i, 9), String)) <> "" And Trim(CType(grdPCode(i, 9), String)) <> "0" Then
                                                rowView("ReferralMethodID") = CType(grdPCode(i, 9), Integer)
                                            Else
                                                rowView("ReferralMethodID") = Convert.DBNull
                                            End If

                                            rowView("UpdateCRSRates") = CType(grdPCode(i, 10), Boolean)
                                            rowView("UpdateCRSStatus") = CType(grdPCode(i, 11), Boolean)

                                            If CType(grdPCode(i, 12), String) = "" OrElse CType(grdPCode(i, 12), String) = "0" Then
                                                rowView("RatePrivate") = False
                                            Else
                                                rowView("RatePrivate") = CType(grdPCode(i, 12), Boolean)
                                            End If

                                            ' EndEdit commits the proposed values, which leaves
                                            ' the row Modified for GetChanges.
                                            rowView.EndEdit()
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next

        ' A delete alone, with no marked grid rows, still triggers the save through this check.
        For Each row In mdtPlanCodes.Rows
            If row.RowState = DataRowState.Deleted Then
                bKeepChanges = True
                Exit For
            End If
        Next

        If bKeepChanges Then
            ' AcceptChanges runs only after UpdateTable returns, so the same changes are not sent
            ' twice and Deleted rows leave the table. If UpdateTable throws, added rows are removed
            ' so the still flagged grid rows add them again, and other changes stay pending.
            Dim dtChanges As DataTable = mdtPlanCodes.GetChanges()
            Try
                MakeRes.UpdateTable(dtChanges)
            Catch
                ' Walks backward so that RemoveAt does not shift rows not yet visited.
                For iAdded As Integer = mdtPlanCodes.Rows.Count - 1 To 0 Step -1
                    If mdtPlanCodes.Rows(iAdded).RowState = DataRowState.Added Then mdtPlanCodes.Rows.RemoveAt(iAdded)
                Next
                ' Rethrows to the caller, so pbOK_Click and the populate buttons stop before
                ' closing or reloading.
                Throw
            End Try
            mdtPlanCodes.AcceptChanges()
        End If
    End Sub

    Private Sub grdPCode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdPCode.KeyDown
        ' These values equal the Keys enum codes for Insert, Enter, Down and Delete.
        Const Key_INSERT As Integer = 45
        Const Key_RETURN As Integer = 13
        Const Key_DOWN As Integer = 40
        Const Key_DELETE As Integer = 46

        Select Case e.KeyCode
            Case Key_INSERT
                ' Appends an empty row marked as new (-1) and changed, so SaveRecords adds it once
                ' a discount code is chosen.
                grdPCode.Rows.Add()
                grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                grdPCode(grdPCode.Rows.Count - 1, 13) = True
                mInsertPlanCodeID = mInsertPlanCodeID - 1
            Case Key_RETURN, Key_DOWN
                ' Return or Down on the last grid row grows the grid by one row; on any other row
                ' the key does nothing here.
                If grdPCode.Row = grdPCode.Rows.Count - 1 Then
                    grdPCode.Rows.Add()
                    grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                    grdPCode(grdPCode.Rows.Count - 1, 13) = True
                    mInsertPlanCodeID = mInsertPlanCodeID - 1
                End If
            Case Key_DELETE
                ' Delete is handled only when no cell editor is open.
                If grdPCode.Editor Is Nothing Then
                    ' The prompt shows the plan code from column 2, and answering No leaves the
                    ' row as it is.
                    If MsgBox("Remove " & grdPCode(grdPCode.Row, 2) & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Call DeleteRow(grdPCode(grdPCode.Row, 0), grdPCode.Row)
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Only a positive ID is looked up in mdtPlanCodes and marked Deleted. A new row (-1) exists
    ''' only in the grid and is simply removed from it. The Deleted row is written on the next
    ''' SaveRecords.
    ''' </summary>
    Private Sub DeleteRow(ByVal PlanCodeID As Integer, ByVal iRow As Integer)
        Dim row As DataRow

        If PlanCodeID > 0 Then
            For Each row In mdtPlanCodes.Rows
                If row.RowState <> DataRowState.Deleted Then
                    If CType(row("MR_PlanCodeID"), Integer) = PlanCodeID Then
                        ' On a row loaded from the table, Delete marks it Deleted rather than
                        ' removing it, so the For Each can continue.
                        row.Delete()
                    End If
                End If
            Next
        End If

        grdPCode.RemoveItem(iRow)
    End Sub

    Private Sub grdPCode_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.AfterEdit
        ' Ignores edits fired before Load has finished.
        If m_bFormLoaded = True Then
            If e.Col = 2 Then
                ' A non-numeric MR Plan shows a message and returns before the row is marked
                ' changed, so the row is not saved unless another of its cells is edited.
                If Not IsNumeric(grdPCode(e.Row, 2)) Then
                    MsgBox("MR Plan should be numeric.")
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            grdPCode(e.Row, 13) = True

            ' A row edited without an ID, such as the trailing blank row from SetupGrid, gets -1
            ' so SaveRecords treats it as new.
            If CType(grdPCode(e.Row, 0), String) = "" Then
                grdPCode(e.Row, 0) = -1
            End If
        End If
    End Sub

    Private Sub grdPCode_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.BeforeEdit
        ' Starting an edit in column 9 of the last row appends another blank row marked as new and
        ' changed.
        If (grdPCode.Row = grdPCode.Rows.Count - 1) AndAlso grdPCode.Col = 9 Then
            mInsertPlanCodeID = mInsertPlanCodeID - 1
            grdPCode.Rows.Add()
            grdPCode(grdPCode.Rows.Count - 1, 0) = -1
            grdPCode(grdPCode.Rows.Count - 1, 13) = True
        End If
    End Sub

    ''' <summary>
    ''' Calls MakeRes.MR_PRATE with fixed start and end dates, 6, "RACK" and 0, passing the local
    ''' prices list.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dt As DataTable = New DataTable
        Dim prices As ArrayList = New ArrayList()
        Dim startDate As DateTime = New DateTime(2004, 9, 1)
        Dim endDate As DateTime = New DateTime(2004, 9, 30)

        MakeRes.MR_PRATE(prices, startDate, endDate, 6, "RACK", 0)
    End Sub

    ''' <summary>
    ''' Calls MakeRes.PSPECIFIC for a single fixed day with 6 and "RACK", keeping the returned table
    ''' in dt.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim dt As DataTable = New DataTable

        Dim sStartDate As DateTime = New DateTime(2004, 8, 1)
        Dim sEndDate As DateTime = New DateTime(2004, 8, 1)
        dt = MakeRes.PSPECIFIC(sStartDate, sEndDate, 6, "RACK")
    End Sub

    ''' <summary>
    ''' Calls MakeRes.PGUARANTEE over a fixed date range with False.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim dt As DataTable = New DataTable
        Dim sStartDate As DateTime = New DateTime(2004, 5, 4)
        Dim sEndDate As DateTime = New DateTime(2005, 12, 15)
        dt = MakeRes.PGUARANTEE(sStartDate, sEndDate, False)
    End Sub

    ''' <summary>
    ''' Calls MakeRes.PSTATUS five times: for three single fixed days, then one fixed range, then
    ''' that same range again with the last argument False. Any exception stops the remaining calls
    ''' and is shown with its message, source and stack trace.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim dt As DataTable = New DataTable

        Try
            Dim sDateStart As DateTime = New DateTime(2004, 8, 25)
            Dim sDateEnd As DateTime = New DateTime(2004, 8, 25)
            MakeRes.PSTATUS(sDateStart, sDateEnd, 0, True)

            sDateStart = New DateTime(2004, 8, 26)
            sDateEnd = New DateTime(2004, 8, 26)
            MakeRes.PSTATUS(sDateStart, sDateEnd, 0, True)

            sDateStart = New DateTime(2004, 8, 27)
            sDateEnd = New DateTime(2004, 8, 27)
            MakeRes.PSTATUS(sDateStart, sDateEnd, 0, True)

            sDateStart = New DateTime(2004, 8, 15)
            sDateEnd = New DateTime(2004, 8, 30)
            MakeRes.PSTATUS(sDateStart, sDateEnd, 0, True)

            sDateStart = New DateTime(2004, 8, 15)
            sDateEnd = New DateTime(2004, 8, 30)
            MakeRes.PSTATUS(sDateStart, sDateEnd, 0, False)
        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.NewLine & ControlChars.NewLine & ex.Source & ControlChars.NewLine & ControlChars.NewLine & ex.StackTrace, MsgBoxStyle.Exclamation, "PSTATUS")
        End Try
    End Sub

    ''' <summary>
    ''' Warns when the typed MR Plan is one of a fixed set of listed codes. It never sets e.Cancel,
    ''' so the value is still accepted, and any exception here is swallowed.
    ''' </summary>
    Private Sub grdPCode_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdPCode.ValidateEdit
        Dim iCol As Integer
        Dim sMBString As String

        Try
            iCol = e.Col
            Select Case iCol
                Case 2                                                                  'MR Plan Code

                    ' Upper-casing changes only the message text, because Option Compare Text
                    ' already makes the comparison case-insensitive.
                    sMBString = UCase(grdPCode.Editor.Text)
                    If sMBString = "1G" OrElse sMBString = "2G" OrElse sMBString = "3G" _
                    OrElse sMBString = "4G" OrElse sMBString = "5G" OrElse sMBString = "6G" _
                    OrElse sMBString = "7G" OrElse sMBString = "8G" OrElse sMBString = "9G" _
                    OrElse sMBString = "10G" OrElse sMBString = "HP" OrElse sMBString = "RACK" Then

                        MsgBox("PlanCode '" & UCase(grdPCode.Editor.Text) & "' should NOT be used with Make-Res Interface!")
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves pending changes and reloads so the current plan code has a database ID. It then
    ''' reselects the row by code and opens frm_MRSetPCPop in Populate mode for that ID.
    ''' </summary>
    Private Sub btnPopulate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopulate.Click
        Dim sPlanCode As String
        Dim i As Integer
        Dim frmPopulate As frm_MRSetPCPop

        ' A row with an empty plan code does nothing.
        sPlanCode = CType(grdPCode(grdPCode.Row, 2), String)
        If sPlanCode <> "" Then
            Call SaveRecords()
            Call SetupGrid()

            ' If several rows share the code, the last match becomes current, and Option Compare
            ' Text makes the match case-insensitive.
            For i = 1 To grdPCode.Rows.Count - 1
                If (sPlanCode = grdPCode(i, 2)) Then
                    grdPCode.Row = i
                End If
            Next

            ' Checked again because the row may not be found after the reload; for example, a new
            ' row without a discount code is not saved, so no row with a positive ID carries its
            ' code and the dialog is not opened.
            If sPlanCode = CStr(grdPCode(grdPCode.Row, 2)) AndAlso CType(grdPCode(grdPCode.Row, 0), Integer) > 0 Then
                frmPopulate = New frm_MRSetPCPop()
                frmPopulate.Mode = frm_MRSetPCPop.PopulateMode.Populate
                frmPopulate.PlanCodeID = CType(grdPCode(grdPCode.Row, 0), Integer)
                Call frmPopulate.ShowDialog()
                ' The dialog is disposed after it closes, since ShowDialog leaves a form
                ' undisposed.
                Call frmPopulate.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same save, reload and reselect steps as btnPopulate_Click, but opens
    ''' frm_MRSetPCPop in UnAssign mode.
    ''' </summary>
    Private Sub btnUnAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnAssign.Click
        Dim sPlanCode As String
        Dim i As Integer
        Dim frmPopulate As frm_MRSetPCPop

        sPlanCode = CType(grdPCode(grdPCode.Row, 2), String)
        If sPlanCode <> "" Then
            Call SaveRecords()
            Call SetupGrid()

            For i = 1 To grdPCode.Rows.Count - 1
                If (sPlanCode = grdPCode(i, 2)) Then
                    grdPCode.Row = i
                End If
            Next

            If sPlanCode = CStr(grdPCode(grdPCode.Row, 2)) AndAlso CType(grdPCode(grdPCode.Row, 0), Integer) > 0 Then
                frmPopulate = New frm_MRSetPCPop()
                frmPopulate.Mode = frm_MRSetPCPop.PopulateMode.UnAssign
                frmPopulate.PlanCodeID = CType(grdPCode(grdPCode.Row, 0), Integer)
                Call frmPopulate.ShowDialog()
                Call frmPopulate.Dispose()
            End If
        End If
    End Sub

End Class
