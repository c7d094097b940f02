' Shows plan-code records in a grid, lets the user edit them, and writes them back through the
' business layer. On load, SetupGrid fetches the table into mdtPlanCodes and builds lookup lists.
' It maps those lists onto grid columns, then copies each record into the grid with its ID in
' hidden column 0 and a False change flag in hidden column 13. Cell edits, the Insert key and
' Enter or Down on the last row set that flag. SaveRecords turns flagged rows into added or
' modified table rows and sends them, together with rows DeleteRow marked deleted, in one update.
' OK saves and closes, the Populate and UnAssign buttons save, reload and open a second dialog for
' the selected row, and the tax exemption button writes one row on its own.
Option Compare Text
Option Explicit On

Imports System.Windows.Forms
Imports System.Diagnostics

''' <summary>
''' Grid column layout used throughout: 0 is the hidden record ID (-1 for rows not yet in the
''' table), 1 the discount code, 2 the plan code, 3 the description, 4 to 6 the Active,
''' LastRoomInvReq and ParticipationReq flags, 7 to 9 the lookup IDs, 10 to 12 the update and
''' private flags, and 13 the hidden change flag.
''' </summary>
Public Class frm_EXSetPlanCode

    ''' <summary>
    ''' Backing table from GetPlanCodes. At load, grid row r (r ≥ 1) is filled from table row r − 1,
    ''' but SaveRecords, DeleteRow and the buttons match rows back by EX_PlanCodeID, not by
    ''' position.
    ''' </summary>
    Dim mdtPlanCodes As DataTable
    ''' <summary>
    ''' Lookup lists of Business.ComboArray items, filled by SetupComboBoxes and turned into the
    ''' grid's column data maps.
    ''' </summary>
    Dim marrDiscount As ArrayList
    Dim marrYesNo As ArrayList
    Dim marrMktSeg As ArrayList
    Dim marrReasonCode As ArrayList
    Dim marrRefCode As ArrayList
    ''' <summary>
    ''' Set to -1 on load and decremented each time a row is appended. Appended rows themselves
    ''' carry -1 in column 0 regardless of this counter.
    ''' </summary>
    Dim mInsertPlanCodeID As Integer
    ''' <summary>
    ''' Becomes True only after SetupGrid finishes in Load, so grdPCode_AfterEdit flags no row
    ''' before then.
    ''' </summary>
    Dim m_bFormLoaded As Boolean
    Dim m_StartLoc As Point = New Point(0, 0)
    Dim m_bChangesApplied As Boolean


    ''' <summary>
    ''' Read once in the Load handler, so it must be set before the form is shown to take effect.
    ''' </summary>
    Public Property StartingLoc() As System.Drawing.Point
        Get
            Return m_StartLoc
        End Get
        Set(ByVal Value As System.Drawing.Point)
            m_StartLoc = Value
        End Set
    End Property

    ''' <summary>
    ''' Order matters: the grid is fully built before m_bFormLoaded turns True.
    ''' </summary>
    Private Sub frm_EXSetPlanCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Location = m_StartLoc
        SetupGrid()
        mInsertPlanCodeID = -1
        m_bFormLoaded = True
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from a fresh GetPlanCodes call. btnPopulate and btnUnAssign call it again
    ''' after saving, which replaces mdtPlanCodes and resets each loaded row's change flag to False.
    ''' </summary>
    Private Sub SetupGrid()
        mdtPlanCodes = Business.Expedia.GetPlanCodes("")
        ' Sets the header row plus one row. Each loaded record then adds a row and fills the one
        ' before it, so n records end in n + 1 body rows with a trailing blank row for entry.
        ' Example: 3 records give Rows.Count 5, with data in rows 1 to 3 and row 4 blank.
        grdPCode.Rows.Count = 2
        ' Column 0 holds the record ID and column 13 the change flag. Both are hidden and locked
        ' so only code writes them.
        grdPCode.Cols(0).AllowEditing = False
        grdPCode.Cols(0).Visible = False
        grdPCode.Cols(13).AllowEditing = False
        grdPCode.Cols(13).Visible = False

        PaintGrid(grdPCode, 0, 1, 0, grdPCode.Cols.Count - 1, -1, -1, -1, -1)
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

        grdPCode.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdPCode.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdPCode.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdPCode.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdPCode.Cols(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdPCode.Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdPCode.Cols(7).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdPCode.Cols(8).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdPCode.Cols(9).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdPCode.Cols(10).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdPCode.Cols(11).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdPCode.Cols(12).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        grdPCode.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdPCode.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdPCode.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdPCode.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdPCode.Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdPCode.Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdPCode.Cols(7).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdPCode.Cols(8).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdPCode.Cols(9).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdPCode.Cols(10).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdPCode.Cols(11).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdPCode.Cols(12).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter


        grdPCode(0, 1) = "VM Disc"
        grdPCode(0, 2) = "EX Plan"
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

        ' Typed columns matter here. The Boolean columns 5, 6 and 10 to 12 use yesNoHash, whose
        ' keys are Booleans, and SaveRecords converts cells back with CInt and CBool.
        grdPCode.Cols(0).DataType = Type.GetType("System.Int32")
        grdPCode.Cols(1).DataType = Type.GetType("System.Int32")
        grdPCode.Cols(2).DataType = Type.GetType("System.String")
        grdPCode.Cols(3).DataType = Type.GetType("System.String")

        grdPCode.Cols(4).DataType = Type.GetType("System.Boolean")
        grdPCode.Cols(5).DataType = Type.GetType("System.Boolean")
        grdPCode.Cols(6).DataType = Type.GetType("System.Boolean")

        grdPCode.Cols(7).DataType = Type.GetType("System.Int32")
        grdPCode.Cols(8).DataType = Type.GetType("System.Int32")
        grdPCode.Cols(9).DataType = Type.GetType("System.Int32")

        grdPCode.Cols(10).DataType = Type.GetType("System.Boolean")
        grdPCode.Cols(11).DataType = Type.GetType("System.Boolean")
        grdPCode.Cols(12).DataType = Type.GetType("System.Boolean")

        grdPCode.Cols(13).DataType = Type.GetType("System.Boolean")


        ' Lists and data maps are set before rows are filled, so cells show lookup text for the
        ' stored IDs.
        SetupComboBoxes()
        For index As Integer = 0 To mdtPlanCodes.Rows.Count - 1
            grdPCode.Rows.Add()
            grdPCode(index + 1, 0) = CInt(mdtPlanCodes.Rows(index).Item("EX_PlanCodeID"))
            grdPCode(index + 1, 1) = CInt(mdtPlanCodes.Rows(index).Item("DiscountCodeID"))
            grdPCode(index + 1, 2) = mdtPlanCodes.Rows(index).Item("PlanCode")
            grdPCode(index + 1, 3) = mdtPlanCodes.Rows(index).Item("PlanCodeDesc")
            grdPCode(index + 1, 4) = CBool(mdtPlanCodes.Rows(index).Item("Active"))
            grdPCode(index + 1, 5) = CBool(mdtPlanCodes.Rows(index).Item("LastRoomInvReq"))
            grdPCode(index + 1, 6) = CBool(mdtPlanCodes.Rows(index).Item("ParticipationReq"))
            ' The three lookup IDs may be DBNull, and CInt would throw on them, so such cells stay
            ' empty. SaveRecords turns an empty or 0 cell back into DBNull.
            If mdtPlanCodes.Rows(index).Item("MarketSegmentID") IsNot Convert.DBNull Then grdPCode(index + 1, 7) = CInt(mdtPlanCodes.Rows(index).Item("MarketSegmentID"))
            If mdtPlanCodes.Rows(index).Item("ReasonCodeID") IsNot Convert.DBNull Then grdPCode(index + 1, 8) = CInt(mdtPlanCodes.Rows(index).Item("ReasonCodeID"))
            If mdtPlanCodes.Rows(index).Item("ReferralMethodID") IsNot Convert.DBNull Then grdPCode(index + 1, 9) = CInt(mdtPlanCodes.Rows(index).Item("ReferralMethodID"))
            grdPCode(index + 1, 10) = CBool(mdtPlanCodes.Rows(index).Item("UpdateCRSRates"))
            grdPCode(index + 1, 11) = CBool(mdtPlanCodes.Rows(index).Item("UpdateCRSStatus"))
            grdPCode(index + 1, 12) = CBool(mdtPlanCodes.Rows(index).Item("RatePrivate"))
            ' Loaded rows start unflagged, so SaveRecords sends nothing for them unless they are
            ' edited.
            grdPCode(index + 1, 13) = False
        Next
    End Sub

    ''' <summary>
    ''' Each list is built in its own Try, so a failure leaves just that list empty and its column
    ''' without lookup entries instead of stopping the form from loading.
    ''' </summary>
    Private Sub SetupComboBoxes()
        Try
            marrDiscount = Business.Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "", True)
        Catch
            marrDiscount = New ArrayList()
        End Try
        Try
            ' Both items are inserted at index 0, so the final order is Yes (1) then No (0).
            marrYesNo = New ArrayList(3)
            marrYesNo.Insert(0, New Business.ComboArray("No", 0))
            marrYesNo.Insert(0, New Business.ComboArray("Yes", 1))
        Catch
        End Try
        Try
            marrMktSeg = Business.Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "SegmentActive=1", "", True)
        Catch
            marrMktSeg = New ArrayList()
        End Try
        Try
            marrReasonCode = Business.Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "ReasonActive=1", "", True)
        Catch
            marrReasonCode = New ArrayList()
        End Try
        Try
            marrRefCode = Business.Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "ReferralActive=1", "", True)
        Catch
            marrRefCode = New ArrayList()
        End Try

        MapComboBoxesToGrid()
    End Sub

    ''' <summary>
    ''' Turns each list into a Hashtable from ID to description and assigns it as a column DataMap,
    ''' so the cell stores the ID while showing the text. Hashtable.Add throws on a repeated key, so
    ''' a list with a duplicate ID makes this method throw.
    ''' </summary>
    Private Sub MapComboBoxesToGrid()
        Dim discountHash As New Hashtable()
        Dim yesNoHash As New Hashtable()
        Dim ReasonStayHash As New Hashtable()
        Dim ReferralMethodHash As New Hashtable()
        Dim MktSegHash As New Hashtable()

        Dim ComboBoxEnumerator As IEnumerator

        ComboBoxEnumerator = marrDiscount.GetEnumerator()
        Dim combo As Business.ComboArray

        While ComboBoxEnumerator.MoveNext()
            combo = DirectCast(ComboBoxEnumerator.Current, Business.ComboArray)
            discountHash.Add(combo.ID, combo.Description)
        End While


        ComboBoxEnumerator = marrYesNo.GetEnumerator()
        While ComboBoxEnumerator.MoveNext()
            combo = DirectCast(ComboBoxEnumerator.Current, Business.ComboArray)
            ' Keys become Booleans (ID 1 gives True, 0 gives False) so they match the Boolean
            ' DataType of the columns this map is attached to.
            yesNoHash.Add(combo.ID <> 0, combo.Description)
        End While

        ComboBoxEnumerator = marrMktSeg.GetEnumerator()
        While ComboBoxEnumerator.MoveNext()
            combo = DirectCast(ComboBoxEnumerator.Current, Business.ComboArray)
            MktSegHash.Add(combo.ID, combo.Description)
        End While

        ComboBoxEnumerator = marrReasonCode.GetEnumerator()
        While ComboBoxEnumerator.MoveNext()
            combo = DirectCast(ComboBoxEnumerator.Current, Business.ComboArray)
            ReasonStayHash.Add(combo.ID, combo.Description)
        End While

        ComboBoxEnumerator = marrRefCode.GetEnumerator()
        While ComboBoxEnumerator.MoveNext()
            combo = DirectCast(ComboBoxEnumerator.Current, Business.ComboArray)
            ReferralMethodHash.Add(combo.ID, combo.Description)
        End While

        ' Column 4 gets no data map, unlike the other Boolean columns.
        grdPCode.Cols(1).DataMap = discountHash
        grdPCode.Cols(5).DataMap = yesNoHash
        grdPCode.Cols(6).DataMap = yesNoHash
        grdPCode.Cols(7).DataMap = MktSegHash
        grdPCode.Cols(8).DataMap = ReasonStayHash
        grdPCode.Cols(9).DataMap = ReferralMethodHash
        grdPCode.Cols(10).DataMap = yesNoHash
        grdPCode.Cols(11).DataMap = yesNoHash
        grdPCode.Cols(12).DataMap = yesNoHash
    End Sub

    ''' <summary>
    ''' Closing without SaveRecords leaves flagged grid edits unsent, and rows marked deleted by
    ''' DeleteRow are not sent either.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Hover swaps the button between two images held on frmSAM_pic; the OK button below does the
    ''' same.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = frmSAM_pic.pbOK_G.Image

    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' If SaveRecords throws, control leaves before DialogResult and Close, so the form stays
        ' open with its rows still flagged.
        SaveRecords()
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Copies flagged grid rows into mdtPlanCodes, new ones as added rows and existing ones as
    ''' edits of the row with the same EX_PlanCodeID. It then sends all pending changes if any were
    ''' made.
    ''' </summary>
    Private Sub SaveRecords()
        Dim bChanged As Boolean

        For row As Integer = 1 To grdPCode.Rows.Count - 1
            ' Column 13 holds a Boolean, and CInt(True) is -1, which equals TriState.True, so only
            ' rows flagged True pass. An empty flag gives CInt 0 and the row is skipped.
            If CInt(grdPCode(row, 13)) = TriState.True Then

                ' Rows without a positive discount code are skipped silently and stay flagged. For
                ' example, a flagged trailing blank row with no VM Disc chosen is never saved.
                If Trim(CStr(grdPCode(row, 1))) <> "" Then
                    If CInt(grdPCode(row, 1)) > 0 Then
                        Dim drv As DataRowView
                        ' -1 in column 0 marks a row not yet in the table.
                        If CInt(grdPCode(row, 0)) = -1 Then
                            bChanged = True
                            Dim datNewRow As DataRow = mdtPlanCodes.NewRow
                            datNewRow("DiscountCodeID") = CInt(grdPCode(row, 1))
                            datNewRow("PlanCode") = CStr(grdPCode(row, 2))
                            If CStr(grdPCode(row, 3)) <> "" Then datNewRow("PlanCodeDesc") = CStr(grdPCode(row, 3)) Else datNewRow("PlanCodeDesc") = " "
                            ' For new rows an empty or "0" cell makes these three flags True, so
                            ' an untouched checkbox saves as True. A cleared one converts to the
                            ' text "False" and saves as False.
                            If CStr(grdPCode(row, 4)) = "" OrElse CStr(grdPCode(row, 4)) = "0" Then datNewRow("Active") = True Else datNewRow("Active") = CBool(grdPCode(row, 4))
                            If CStr(grdPCode(row, 5)) = "" OrElse CStr(grdPCode(row, 5)) = "0" Then datNewRow("LastRoomInvReq") = True Else datNewRow("LastRoomInvReq") = CBool(grdPCode(row, 5))
                            If CStr(grdPCode(row, 6)) = "" OrElse CStr(grdPCode(row, 6)) = "0" Then datNewRow("ParticipationReq") = True Else datNewRow("ParticipationReq") = CBool(grdPCode(row, 6))
                            ' Empty or 0 lookups are stored as DBNull, matching how SetupGrid
                            ' leaves DBNull IDs empty.
                            If CStr(grdPCode(row, 7)) = "" OrElse CStr(grdPCode(row, 7)) = "0" Then datNewRow("MarketSegmentID") = Convert.DBNull Else datNewRow("MarketSegmentID") = CInt(grdPCode(row, 7))
                            If CStr(grdPCode(row, 8)) = "" OrElse CStr(grdPCode(row, 8)) = "0" Then datNewRow("ReasonCodeID") = Convert.DBNull Else datNewRow("ReasonCodeID") = CInt(grdPCode(row, 8))
                            If CStr(grdPCode(row, 9)) = "" OrElse CStr(grdPCode(row, 9)) = "0" Then datNewRow("ReferralMethodID") = Convert.DBNull Else datNewRow("ReferralMethodID") = CInt(grdPCode(row, 9))
                            datNewRow("UpdateCRSRates") = CBool(grdPCode(row, 10))
                            datNewRow("UpdateCRSStatus") = CBool(grdPCode(row, 11))
                            ' RatePrivate is set after the row is added. The row is still in Added
                            ' state, so the value goes out with it.
                            mdtPlanCodes.Rows.Add(datNewRow)
                            If CStr(grdPCode(row, 12)) = "" OrElse CStr(grdPCode(row, 12)) = "0" Then datNewRow("RatePrivate") = False Else datNewRow("RatePrivate") = CBool(grdPCode(row, 12))
                        Else
                            bChanged = True
                            ' Column 0 and the discount code are tested again before the table row
                            ' is looked up by ID.
                            If CStr(grdPCode(row, 0)) <> "" AndAlso Trim(CStr(grdPCode(row, 1))) <> "" Then
                                If CInt(grdPCode(row, 1)) > 0 Then
                                    ' The filter is built from the ID cell as text. CurrentRows
                                    ' leaves out deleted rows, so a row already removed with
                                    ' DeleteRow is not edited here.
                                    Dim dvPlanCodes As New DataView(mdtPlanCodes, "EX_PlanCodeID=" & CStr(grdPCode(row, 0)), "EX_PlanCodeID", DataViewRowState.CurrentRows)
                                    For Each drv In dvPlanCodes
                                        drv.BeginEdit()
                                        drv("DiscountCodeID") = CInt(grdPCode(row, 1))
                                        drv("PlanCode") = CStr(grdPCode(row, 2))
                                        If CStr(grdPCode(row, 3)) <> "" Then drv("PlanCodeDesc") = CStr(grdPCode(row, 3)) Else drv("PlanCodeDesc") = " "
                                        ' Here the three flags are converted directly, without the
                                        ' empty-means-True default used for new rows.
                                        drv("Active") = CBool(grdPCode(row, 4))
                                        drv("LastRoomInvReq") = CBool(grdPCode(row, 5))
                                        drv("ParticipationReq") = CBool(grdPCode(row, 6))
                                        ' Unlike the new-row path, these tests trim the cell
                                        ' first, so a cell holding only spaces also maps to
                                        ' DBNull.
                                        If Trim(CStr(grdPCode(row, 7))) <> "" And Trim(CStr(grdPCode(row, 7))) <> "0" Then drv("MarketSegmentID") = CInt(grdPCode(row, 7)) Else drv("MarketSegmentID") = Convert.DBNull
                                        If Trim(CStr(grdPCode(row, 8))) <> "" And Trim(CStr(grdPCode(row, 8))) <> "0" Then drv("ReasonCodeID") = CInt(grdPCode(row, 8)) Else drv("ReasonCodeID") = Convert.DBNull
                                        If Trim(CStr(grdPCode(row, 9))) <> "" And Trim(CStr(grdPCode(row, 9))) <> "0" Then drv("ReferralMethodID") = CInt(grdPCode(row, 9)) Else drv("ReferralMethodID") = Convert.DBNull
                                        drv("UpdateCRSRates") = CBool(grdPCode(row, 10))
                                        drv("UpdateCRSStatus") = CBool(grdPCode(row, 11))
                                        If CStr(grdPCode(row, 12)) = "" OrElse CStr(grdPCode(row, 12)) = "0" Then drv("RatePrivate") = False Else drv("RatePrivate") = CBool(grdPCode(row, 12))
                                        drv.EndEdit()
                                    Next
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next

        ' Deletes come from DeleteRow, not from grid flags, so they are looked for separately so
        ' that a session with only deletes is still sent.
        For Each dr As DataRow In mdtPlanCodes.Rows
            If dr.RowState = DataRowState.Deleted Then
                bChanged = True
                Exit For
            End If
        Next

        If bChanged Then
            ' GetChanges sends only added, modified and deleted rows. AcceptChanges comes after it
            ' so the next save does not resend them. If UpdateTable throws, added rows are removed
            ' so the still flagged grid rows add them again, and other changes stay pending.
            Try
                Business.Expedia.UpdateTable(mdtPlanCodes.GetChanges())
            Catch
                ' Walks backwards so RemoveAt does not shift rows still to be checked.
                For i As Integer = mdtPlanCodes.Rows.Count - 1 To 0 Step -1
                    If mdtPlanCodes.Rows(i).RowState = DataRowState.Added Then mdtPlanCodes.Rows.RemoveAt(i)
                Next
                Throw
            End Try
            mdtPlanCodes.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Insert always appends a new row, while Enter and Down do so only on the last row, keeping a
    ''' blank row below the cursor. Appended rows get ID -1 and the change flag at once.
    ''' </summary>
    Private Sub grdPCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdPCode.KeyDown
        Select Case e.KeyCode
            Case Keys.Insert
                grdPCode.Rows.Add()
                grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                grdPCode(grdPCode.Rows.Count - 1, 13) = True
                mInsertPlanCodeID = mInsertPlanCodeID - 1
            Case Keys.Enter, Keys.Down
                If grdPCode.Row = grdPCode.Rows.Count - 1 Then
                    grdPCode.Rows.Add()
                    grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                    grdPCode(grdPCode.Rows.Count - 1, 13) = True
                    mInsertPlanCodeID = mInsertPlanCodeID - 1
                End If
            Case Keys.Delete
                ' Delete is handled only when no cell editor is open, so the key still edits text
                ' inside a cell.
                If grdPCode.Editor Is Nothing Then
                    If MsgBox("Remove " & CStr(grdPCode(grdPCode.Row, 2)) & "?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
                        ' A row not yet saved has ID -1 (or 0 when the cell is empty), which
                        ' DeleteRow only removes from the grid.
                        DeleteRow(CInt(grdPCode(grdPCode.Row, 0)), grdPCode.Row)
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Only rows with a positive ID are looked for in mdtPlanCodes. Those are marked Deleted there
    ''' and sent at the next SaveRecords, while the grid row is removed in every case.
    ''' </summary>
    Private Sub DeleteRow(ByVal PlanCodeID As Integer, ByVal iRow As Integer)
        Dim dr As DataRow

        If PlanCodeID > 0 Then
            For Each dr In mdtPlanCodes.Rows
                ' Reading a deleted row's current values throws, so such rows are skipped before
                ' the ID is compared.
                If dr.RowState <> DataRowState.Deleted Then
                    If CInt(dr("EX_PlanCodeID")) = PlanCodeID Then
                        dr.Delete()
                    End If
                End If
            Next
        End If
        grdPCode.RemoveItem(iRow)
    End Sub

    ''' <summary>
    ''' Any completed cell edit flags the row for SaveRecords. An edited row with no ID, such as the
    ''' trailing blank row from SetupGrid, gets -1 so it is saved as new.
    ''' </summary>
    Private Sub grdPCode_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.AfterEdit
        If m_bFormLoaded = True Then
            grdPCode(e.Row, 13) = True
            If CStr(grdPCode(e.Row, 0)) = "" Then
                grdPCode(e.Row, 0) = -1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starting an edit in column 9 of the last row appends a fresh flagged row, so a row filled in
    ''' from left to right gains a blank row after it.
    ''' </summary>
    Private Sub grdPCode_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.BeforeEdit
        If grdPCode.Row = grdPCode.Rows.Count - 1 Then
            If grdPCode.Col = 9 Then
                mInsertPlanCodeID = mInsertPlanCodeID - 1
                grdPCode.Rows.Add()
                grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                grdPCode(grdPCode.Rows.Count - 1, 13) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Calls a business-layer routine with fixed Date values built from tick counts and fixed
    ''' arguments. Its result is not read.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim mdtResults As New DataTable
        Dim planCode As New ArrayList()
        Dim dtStart As Date
        Dim dtEnd As Date

        dtStart = New Date(632295936000000000)
        dtEnd = New Date(632320992000000000)
        Business.Expedia.EX_PRATE(planCode, dtStart, dtEnd, 6, "RACK", 0)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim mdtResults As New DataTable
        Dim dtStart As Date
        Dim dtEnd As Date

        ' Start and end are the same tick value, so the range is a single instant.
        dtStart = New Date(632269152000000000)
        dtEnd = New Date(632269152000000000)
        Business.Expedia.PSPECIFIC(dtStart, dtEnd, 6, "RACK")
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim mdtResults As New DataTable
        Dim dtStart As Date
        Dim dtEnd As Date

        ' Same pattern as Button1 with another routine and fixed tick-count dates.
        dtStart = New Date(632192256000000000)
        dtEnd = New Date(632702016000000000)
        Business.Expedia.PGUARANTEE(dtStart, dtEnd, False)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim mdtResults As New DataTable
        Dim dtStart As Date
        Dim dtEnd As Date

        ' Runs five calls in sequence over fixed dates. The first exception stops the remaining
        ' calls and shows its message, source and stack trace.
        Try

            dtStart = New Date(632289888000000000)
            dtEnd = New Date(632289888000000000)
            Business.Expedia.PSTATUS(dtStart, dtEnd, 0, True)

            dtStart = New Date(632290752000000000)
            dtEnd = New Date(632290752000000000)
            Business.Expedia.PSTATUS(dtStart, dtEnd, 0, True)

            dtStart = New Date(632291616000000000)
            dtEnd = New Date(632291616000000000)
            Business.Expedia.PSTATUS(dtStart, dtEnd, 0, True)

            dtStart = New Date(632281248000000000)
            dtEnd = New Date(632294208000000000)
            Business.Expedia.PSTATUS(dtStart, dtEnd, 0, True)

            dtStart = New Date(632281248000000000)
            dtEnd = New Date(632294208000000000)
            Business.Expedia.PSTATUS(dtStart, dtEnd, 0, False)

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & vbCrLf & ex.Source & vbCrLf & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, "PSTATUS")
        End Try
    End Sub

    ''' <summary>
    ''' Only the plan code column is checked. The warning does not cancel the edit, so the listed
    ''' codes are still accepted. Option Compare Text already makes this Select Case ignore case.
    ''' Any error raised here is ignored.
    ''' </summary>
    Private Sub grdPCode_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdPCode.ValidateEdit
        ' ----------------------------------------------------------------------
        ' If User tries to add Critical PlanCode - Give Warning.
        ' ----------------------------------------------------------------------
        Try
            Select Case e.Col
                Case 2
                    Dim sPlanCode As String = UCase(grdPCode.Editor.Text)
                    Select Case sPlanCode
                        Case "1G", "2G", "3G", "4G", "5G", "6G", "7G", "8G", "9G", "10G", "HP", "RACK"
                            MsgBox("PlanCode '" & UCase(grdPCode.Editor.Text) & "' should NOT be used with Expedia Interface!")
                    End Select
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves and reloads first, so the selected row carries the ID from the stored data instead of
    ''' -1. The second dialog receives only that ID.
    ''' </summary>
    Private Sub btnPopulate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopulate.Click
        Dim sPlanCode As String = CStr(grdPCode(grdPCode.Row, 2))
        If sPlanCode <> "" Then
            SaveRecords()
            SetupGrid()
            ' If several rows share the plan code, the last match ends up selected, and with no
            ' match the current row is left unchanged. Rows without a positive ID open nothing,
            ' for example one SaveRecords skipped for lacking a discount code.
            For iRow As Integer = 1 To grdPCode.Rows.Count - 1
                If sPlanCode = grdPCode(iRow, 2) Then
                    grdPCode.Row = iRow
                End If
            Next

            ' --------------------------------------------------------------------------------------------------------
            ' Calling the Populate UI - Set the Mode and EX_PlanCode ID.
            ' --------------------------------------------------------------------------------------------------------
            If CInt(grdPCode(grdPCode.Row, 0)) > 0 Then
                Dim frmEXSetPCPop As New frm_EXSetPCPop
                frmEXSetPCPop.Mode = frm_EXSetPCPop.PopulateMode.Populate
                frmEXSetPCPop.PlanCodeID = CInt(grdPCode(grdPCode.Row, 0))
                frmEXSetPCPop.ShowDialog()
                frmEXSetPCPop.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same save, reload and reselect sequence as btnPopulate, but opens the dialog in UnAssign
    ''' mode.
    ''' </summary>
    Private Sub btnUnAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnAssign.Click
        Dim sPlanCode As String = CStr(grdPCode(grdPCode.Row, 2))
        If sPlanCode <> "" Then
            SaveRecords()
            SetupGrid()
            For iRow As Integer = 1 To grdPCode.Rows.Count - 1
                If sPlanCode = grdPCode(iRow, 2) Then
                    grdPCode.Row = iRow
                End If
            Next

            ' --------------------------------------------------------------------------------------------------------
            ' Calling the Populate UI - Set the Mode and EX_PlanCode ID.
            ' --------------------------------------------------------------------------------------------------------
            If CInt(grdPCode(grdPCode.Row, 0)) > 0 Then
                Dim frmEXSetPCPop As New frm_EXSetPCPop
                frmEXSetPCPop.Mode = frm_EXSetPCPop.PopulateMode.UnAssign
                frmEXSetPCPop.PlanCodeID = CInt(grdPCode(grdPCode.Row, 0))
                frmEXSetPCPop.ShowDialog()
                frmEXSetPCPop.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts only on a saved row (positive ID) still present in mdtPlanCodes. Nothing changes if the
    ''' dialog is not closed with OK.
    ''' </summary>
    Private Sub btnTaxExempt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaxExempt.Click
        Dim frm As frmFroResMulti
        Dim drv As DataRowView

        ' The exemption is written to the database at once, independent of the OK button.
        ' Other unsaved grid edits stay pending for OK or Cancel.
        If CInt(grdPCode(grdPCode.Row, 0)) > 0 Then
            Dim dv As New DataView(mdtPlanCodes, "EX_PlanCodeID=" & CStr(grdPCode(grdPCode.Row, 0)), "EX_PlanCodeID", DataViewRowState.CurrentRows)
            If dv.Count > 0 Then
                drv = dv(0)
                ' Appending "" turns a DBNull reason into an empty string before CStr. The other
                ' numeric fields go through CInt and must not be DBNull.
                frm = New frmFroResMulti(CInt(drv("TaxStatus")), CInt(drv("ExemptFixFee")), CInt(drv("ExemptFlatTax")), CStr(drv("ExemptTaxReason") & ""), CStr(drv("PlanCode")))
                frm.Mode = 2
                If frm.ShowDialog(Me) = DialogResult.OK Then
                    drv.BeginEdit()
                    drv("TaxStatus") = frm.TaxStatus
                    drv("ExemptFixFee") = frm.ExemptFixedFee
                    drv("ExemptFlatTax") = frm.ExemptFlatTax
                    drv("ExemptTaxReason") = frm.ExemptTaxReason
                    drv.EndEdit()
                    ' Clone copies only the schema, and ImportRow then brings this row across with
                    ' its Modified state, so UpdateTable receives just this one change.
                    Dim dtChange As DataTable = mdtPlanCodes.Clone()
                    dtChange.ImportRow(drv.Row)
                    Business.Expedia.UpdateTable(dtChange)
                    ' Accepting only this row keeps a later SaveRecords from sending the exemption
                    ' again through GetChanges, while other pending rows are left as they are.
                    drv.Row.AcceptChanges()
                End If
                frm.Dispose()
                drv = Nothing
            End If
        End If
    End Sub
End Class
