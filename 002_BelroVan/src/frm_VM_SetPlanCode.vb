' Lets a user view and edit the plan-code table in a C1FlexGrid and write every change back in one
' batch. SetupGrid loads the table through GetPlanCodes, formats the grid and copies each row in;
' hidden column 0 holds the row's ID (-1 for rows not yet stored) and hidden column 13 flags rows
' the user touched. The edit and key handlers add grid rows, set that flag and mark deletions on
' the shared DataTable. SaveRecords turns flagged grid rows into added or modified DataRows, sends
' GetChanges to UpdateTable and then accepts them. OK saves and closes, while Populate and
' UnAssign save, reload and open frm_VM_SetPCPop for the selected stored row.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Public Class frm_VM_SetPlanCode
    Inherits System.Windows.Forms.Form

    'local variable(s) to hold property value(s)
    Dim m_StartLoc As New Point(0, 0)
    ''' <summary>
    ''' Holds the plan-code rows that SetupGrid loads, DeleteRow marks and SaveRecords edits; its
    ''' pending changes are what gets sent to UpdateTable.
    ''' </summary>
    Dim mdtPlanCodes As DataTable    'datatable
    ''' <summary>
    ''' The lists behind the grid's drop-downs; SetupComboBoxes fills them and MapComboBoxesToGrid
    ''' turns each into an ID-to-description map.
    ''' </summary>
    Dim marrDiscount As ArrayList
    Dim marrYesNo As ArrayList
    Dim marrMktSeg As ArrayList
    Dim marrReasonCode As ArrayList
    Dim marrRefCode As ArrayList
    Dim mInsertPlanCodeID As Integer
    Dim m_bFormLoaded As Boolean
    Dim m_bChangesApplied As Boolean

    ''' <summary>
    ''' Set by the caller before the form is shown; the Load handler moves the form to this point.
    ''' </summary>
    Property StartingLoc() As Point
        Get
            StartingLoc = m_StartLoc
        End Get
        Set(ByVal Value As Point)
            m_StartLoc = Value
        End Set
    End Property

    ''' <summary>
    ''' Building the grid before m_bFormLoaded is set keeps AfterEdit from flagging rows as changed
    ''' while the form is still loading.
    ''' </summary>
    Private Sub frm_VM_SetPlanCode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Location = m_StartLoc
        SetupGrid()
        mInsertPlanCodeID = -1
        m_bFormLoaded = True
    End Sub

    Private Sub SetupGrid()
        ' Reloads the table on every call, so calling this again after a save shows the stored IDs
        ' rather than the -1 placeholders.
        mdtPlanCodes = RateTiger.GetPlanCodes("")
        ' Setting the count to 2 drops any rows from an earlier load and leaves the header row
        ' plus one empty row; each loop pass then appends a row and fills the row above it, so one
        ' blank row always stays at the bottom for typing a new entry. With three plan codes the
        ' count goes from 2 to 5, data fills rows 1 to 3 and row 4 stays empty.
        grdPCode.Rows.Count = 2

        ' Column 0 keeps the row ID and column 13 the changed flag; both are hidden and read-only
        ' so only code sets them.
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

        'header text alignment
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

        'column text alignment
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

        'column header text
        grdPCode(0, 1) = "VM Disc"
        grdPCode(0, 2) = "VM Plan"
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

        'data column types
        grdPCode.Cols(0).DataType = GetType(Integer)
        ' These types make the grid convert entered text, so the ID columns hold integers and the
        ' yes/no columns hold booleans that SaveRecords can pass to CInt and CBool.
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

        ' The combo maps must exist before the rows are filled, so the ID columns show
        ' descriptions as soon as values are written.
        SetupComboBoxes()

        'Fill the planCode grid
        For i As Integer = 0 To mdtPlanCodes.Rows.Count - 1
            grdPCode.Rows.Add()
            ' Stored rows get their positive database ID here, which is how SaveRecords and
            ' DeleteRow tell them apart from new rows marked -1.
            grdPCode(i + 1, 0) = CInt(mdtPlanCodes.Rows(i).Item("VM_RT_PlanCodeID"))
            grdPCode(i + 1, 1) = CInt(mdtPlanCodes.Rows(i).Item("DiscountCodeID"))
            grdPCode(i + 1, 2) = mdtPlanCodes.Rows(i).Item("PlanCode")
            grdPCode(i + 1, 3) = mdtPlanCodes.Rows(i).Item("PlanCodeDesc")
            grdPCode(i + 1, 4) = CBool(mdtPlanCodes.Rows(i).Item("Active"))
            grdPCode(i + 1, 5) = CBool(mdtPlanCodes.Rows(i).Item("LastRoomInvReq"))
            grdPCode(i + 1, 6) = CBool(mdtPlanCodes.Rows(i).Item("ParticipationReq"))
            ' Nullable lookup IDs come back as DBNull and would fail in CInt, so they are written
            ' to the grid as Nothing and show as blank.
            If mdtPlanCodes.Rows(i).Item("MarketSegmentID") IsNot Convert.DBNull Then
                grdPCode(i + 1, 7) = CInt(mdtPlanCodes.Rows(i).Item("MarketSegmentID"))
            Else
                grdPCode(i + 1, 7) = Nothing
            End If
            If mdtPlanCodes.Rows(i).Item("ReasonCodeID") IsNot Convert.DBNull Then
                grdPCode(i + 1, 8) = CInt(mdtPlanCodes.Rows(i).Item("ReasonCodeID"))
            Else
                grdPCode(i + 1, 8) = Nothing
            End If
            If mdtPlanCodes.Rows(i).Item("ReferralMethodID") IsNot Convert.DBNull Then
                grdPCode(i + 1, 9) = CInt(mdtPlanCodes.Rows(i).Item("ReferralMethodID"))
            Else
                grdPCode(i + 1, 9) = Nothing
            End If
            grdPCode(i + 1, 10) = CBool(mdtPlanCodes.Rows(i).Item("UpdateCRSRates"))
            grdPCode(i + 1, 11) = CBool(mdtPlanCodes.Rows(i).Item("UpdateCRSStatus"))
            grdPCode(i + 1, 12) = CBool(mdtPlanCodes.Rows(i).Item("RatePrivate"))
            ' Every loaded row starts unflagged, so only rows edited afterwards are written back
            ' by SaveRecords.
            grdPCode(i + 1, 13) = False
        Next
    End Sub

    ''' <summary>
    ''' Each list falls back to an empty list if its lookup query throws, so the form still opens
    ''' and that column just has no choices.
    ''' </summary>
    Private Sub SetupComboBoxes()

        ' Fill Discount combo.
        Try
            marrDiscount = Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "", True)
        Catch
            marrDiscount = New ArrayList()
        End Try


        Try
            ' Both entries are inserted at index 0, so "Yes" (1) ends up ahead of "No" (0) in the
            ' list.
            marrYesNo = New ArrayList(3)
            marrYesNo.Insert(0, New ComboArray("No", 0))
            marrYesNo.Insert(0, New ComboArray("Yes", 1))
        Catch
        End Try

        ' Fill Market Segment combo.
        Try
            marrMktSeg = Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "SegmentActive=1", "", True)
        Catch
            marrMktSeg = New ArrayList()
        End Try

        Try
            marrReasonCode = Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "ReasonActive=1", "", True)
        Catch
            marrReasonCode = New ArrayList()
        End Try

        Try
            marrRefCode = Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "ReferralActive=1", "", True)
        Catch
            marrRefCode = New ArrayList()
        End Try

        MapComboBoxesToGrid()

    End Sub

    Private Sub MapComboBoxesToGrid()
        ' Hashtable.Add throws on a repeated key, so each lookup list must hold unique IDs or the
        ' grid setup fails.
        Dim Discount As New Hashtable
        Dim YesNo As New Hashtable
        Dim ReasonCode As New Hashtable
        Dim ReferralCode As New Hashtable
        Dim MarketCode As New Hashtable

        For Each item As ComboArray In marrDiscount
            Discount.Add(item.ID, item.Description)
        Next

        For Each item As ComboArray In marrYesNo
            ' The yes/no IDs are turned into booleans (0 to False, 1 to True) so the keys match
            ' the Boolean values held in those columns.
            YesNo.Add(CBool(item.ID), item.Description)
        Next

        For Each item As ComboArray In marrMktSeg
            MarketCode.Add(item.ID, item.Description)
        Next

        For Each item As ComboArray In marrReasonCode
            ReasonCode.Add(item.ID, item.Description)
        Next

        For Each item As ComboArray In marrRefCode
            ReferralCode.Add(item.ID, item.Description)
        Next

        ' A DataMap makes the column show the description for the stored ID while the cell value
        ' stays the ID.
        grdPCode.Cols(1).DataMap = Discount
        grdPCode.Cols(5).DataMap = YesNo    'LastRoomInvReq
        grdPCode.Cols(6).DataMap = YesNo    'ParticipationReq
        grdPCode.Cols(7).DataMap = MarketCode
        grdPCode.Cols(8).DataMap = ReasonCode
        grdPCode.Cols(9).DataMap = ReferralCode
        grdPCode.Cols(10).DataMap = YesNo   'UpdateCRSRates
        grdPCode.Cols(11).DataMap = YesNo   'UpdateCRSStatus
        grdPCode.Cols(12).DataMap = YesNo   'RatePrivate
    End Sub

    ''' <summary>
    ''' Closing without calling SaveRecords discards all grid edits and any rows DeleteRow marked in
    ''' the table.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' The two image handlers per button swap the picture between two images held on
        ' modMain.frmSAM_pic as the pointer leaves or enters.
        pbCancel.Image = modMain.frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = modMain.frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = modMain.frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = modMain.frmSAM_pic.pbOK_B.Image
    End Sub

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' If SaveRecords throws, the exception leaves this handler before DialogResult is set, so
        ' the form stays open with the grid edits still in place.
        SaveRecords()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only grid rows with the column 13 flag and a positive discount ID are written; a flagged row
    ''' with a blank or zero discount is skipped and never saved. The grid's changed flags are not
    ''' cleared here, so every caller either closes the form or rebuilds the grid with SetupGrid
    ''' straight afterwards.
    ''' </summary>
    Private Sub SaveRecords()
        Dim drv As DataRowView
        Dim bChanged As Boolean
        Dim iRow As Integer

        For iRow = 1 To grdPCode.Rows.Count - 1
            ' With Option Strict Off, True compared to an Integer becomes -1 and CInt(True) is
            ' also -1, so a flagged row matches; an unset cell gives CInt(Nothing) = 0 and is
            ' skipped.
            If CInt(grdPCode.Item(iRow, 13)) = True Then
                ' Trim of an empty cell gives "", so blank discount cells are filtered out before
                ' CInt is applied to them.
                If Trim(grdPCode.Item(iRow, 1)) <> "" Then
                    If CInt(grdPCode.Item(iRow, 1)) > 0 Then        'discountcode
                        ' An ID of -1 means the row was added in the grid and has no stored record
                        ' yet, so a new DataRow is built instead of editing an existing one.
                        If CInt(grdPCode.Item(iRow, 0)) = -1 Then
                            bChanged = True
                            Dim row As DataRow = mdtPlanCodes.NewRow
                            row.Item("DiscountCodeID") = CInt(grdPCode.Item(iRow, 1))
                            row.Item("PlanCode") = CStr(grdPCode.Item(iRow, 2))
                            ' An empty description is stored as a single space rather than left
                            ' empty.
                            If CStr(grdPCode.Item(iRow, 3)) <> "" Then
                                row.Item("PlanCodeDesc") = CStr(grdPCode.Item(iRow, 3))
                            Else : row.Item("PlanCodeDesc") = " "
                            End If
                            ' For new rows, a blank or "0" in these flag cells is taken as the
                            ' default, which is True for Active, LastRoomInvReq and
                            ' ParticipationReq.
                            If CStr(grdPCode.Item(iRow, 4)) = "" OrElse CStr(grdPCode.Item(iRow, 4)) = "0" Then
                                row.Item("Active") = True
                            Else
                                row.Item("Active") = CBool(grdPCode.Item(iRow, 4))
                            End If

                            If CStr(grdPCode.Item(iRow, 5)) = "" OrElse CStr(grdPCode.Item(iRow, 5)) = "0" Then
                                row.Item("LastRoomInvReq") = True
                            Else
                                row.Item("LastRoomInvReq") = CBool(grdPCode.Item(iRow, 5))
                            End If
                            If CStr(grdPCode.Item(iRow, 6)) = "" OrElse CStr(grdPCode.Item(iRow, 6)) = "0" Then
                                row.Item("ParticipationReq") = True
                            Else
                                row.Item("ParticipationReq") = CBool(grdPCode.Item(iRow, 6))
                            End If
                            ' A blank or zero lookup ID is stored as DBNull, the same value that
                            ' SetupGrid shows as a blank cell.
                            If (CStr(grdPCode.Item(iRow, 7)) = "") OrElse (CStr(grdPCode.Item(iRow, 7)) = "0") Then
                                row.Item("MarketSegmentID") = Convert.DBNull
                            Else
                                row.Item("MarketSegmentID") = CInt(grdPCode.Item(iRow, 7))
                            End If
                            If (CStr(grdPCode.Item(iRow, 8)) = "") OrElse (CStr(grdPCode.Item(iRow, 8)) = "0") Then
                                row.Item("ReasonCodeID") = Convert.DBNull
                            Else
                                row.Item("ReasonCodeID") = CInt(grdPCode.Item(iRow, 8))
                            End If
                            If (CStr(grdPCode.Item(iRow, 9)) = "") OrElse (CStr(grdPCode.Item(iRow, 9)) = "0") Then
                                row.Item("ReferralMethodID") = Convert.DBNull
                            Else
                                row.Item("ReferralMethodID") = CInt(grdPCode.Item(iRow, 9))
                            End If

                            row.Item("UpdateCRSRates") = CBool(grdPCode.Item(iRow, 10))
                            row.Item("UpdateCRSStatus") = CBool(grdPCode.Item(iRow, 11))
                            mdtPlanCodes.Rows.Add(row)       ' then add the new row.

                            ' This runs after the row is added to the table, which still works
                            ' because the row stays in the Added state until AcceptChanges.
                            If CStr(grdPCode.Item(iRow, 12)) = "" OrElse CStr(grdPCode.Item(iRow, 12)) = "0" Then
                                row.Item("RatePrivate") = False
                            Else
                                row.Item("RatePrivate") = CBool(grdPCode.Item(iRow, 12))
                            End If
                        Else
                            ' For an existing row, every DataRow whose ID matches the grid's
                            ' column 0 value is overwritten with all the grid's values, so edits
                            ' to any column are saved together.
                            bChanged = True
                            If CStr(grdPCode.Item(iRow, 0)) <> "" Then
                                If Trim(grdPCode.Item(iRow, 1)) <> "" Then
                                    If CInt(grdPCode.Item(iRow, 1)) > 0 Then        'discountcode
                                        ' The filter is built from the grid's ID text, for example
                                        ' "VM_RT_PlanCodeID=42"; CurrentRows keeps rows already
                                        ' marked deleted out of the view.
                                        Dim dvX As New DataView(mdtPlanCodes, "VM_RT_PlanCodeID=" & CStr(grdPCode.Item(iRow, 0)), "VM_RT_PlanCodeID", DataViewRowState.CurrentRows)
                                        For Each drv In dvX
                                            drv.BeginEdit()
                                            drv.Item("DiscountCodeID") = CInt(grdPCode.Item(iRow, 1))
                                            drv.Item("PlanCode") = CStr(grdPCode.Item(iRow, 2))
                                            If CStr(grdPCode.Item(iRow, 3)) <> "" Then
                                                drv.Item("PlanCodeDesc") = CStr(grdPCode.Item(iRow, 3))
                                            Else : drv.Item("PlanCodeDesc") = " "
                                            End If
                                            ' Unlike the new-row branch, these flags go straight
                                            ' through CBool with no default, so the existing row
                                            ' takes exactly what the grid holds.
                                            drv.Item("Active") = CBool(grdPCode.Item(iRow, 4))
                                            drv.Item("LastRoomInvReq") = CBool(grdPCode.Item(iRow, 5))
                                            drv.Item("ParticipationReq") = CBool(grdPCode.Item(iRow, 6))

                                            ' And evaluates both sides, and Trim turns an empty
                                            ' cell into "", so both "" and "0" store DBNull here.
                                            If Trim(grdPCode.Item(iRow, 7)) <> "" And Trim(grdPCode.Item(iRow, 7)) <> "0" Then
                                                drv.Item("MarketSegmentID") = CInt(grdPCode.Item(iRow, 7))
                                            Else : drv.Item("MarketSegmentID") = Convert.DBNull
                                            End If

                                            If Trim(grdPCode.Item(iRow, 8)) <> "" And Trim(grdPCode.Item(iRow, 8)) <> "0" Then
                                                drv.Item("ReasonCodeID") = CInt(grdPCode.Item(iRow, 8))
                                            Else : drv.Item("ReasonCodeID") = Convert.DBNull
                                            End If

                                            If Trim(grdPCode.Item(iRow, 9)) <> "" And Trim(grdPCode.Item(iRow, 9)) <> "0" Then
                                                drv.Item("ReferralMethodID") = CInt(grdPCode.Item(iRow, 9))
                                            Else : drv.Item("ReferralMethodID") = Convert.DBNull
                                            End If

                                            drv.Item("UpdateCRSRates") = CBool(grdPCode.Item(iRow, 10))
                                            drv.Item("UpdateCRSStatus") = CBool(grdPCode.Item(iRow, 11))

                                            If CStr(grdPCode.Item(iRow, 12)) = "" OrElse CStr(grdPCode.Item(iRow, 12)) = "0" Then
                                                drv.Item("RatePrivate") = False
                                            Else
                                                drv.Item("RatePrivate") = CBool(grdPCode.Item(iRow, 12))
                                            End If

                                            drv.EndEdit()
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next

        ' Loop thru table for deleted rows.
        For Each row As DataRow In mdtPlanCodes.Rows
            ' Rows marked by DeleteRow stay in the collection with a Deleted state, so a save with
            ' only deletions is still detected here.
            If row.RowState = DataRowState.Deleted Then
                bChanged = True
                Exit For
            End If
        Next

        If bChanged = True Then
            ' GetChanges holds only the added, modified and deleted rows, so UpdateTable receives
            ' just the edits made since the last load or accept.
            Dim dtParm As DataTable = mdtPlanCodes.GetChanges
            ' If UpdateTable throws, added rows are removed so the still flagged grid rows add
            ' them again, and other changes stay pending.
            Try
                Expedia.UpdateTable(dtParm)
            Catch
                ' Walking from the end keeps RemoveAt from shifting rows that have not been
                ' checked yet.
                For i As Integer = mdtPlanCodes.Rows.Count - 1 To 0 Step -1
                    If mdtPlanCodes.Rows(i).RowState = DataRowState.Added Then mdtPlanCodes.Rows.RemoveAt(i)
                Next
                Throw
            End Try
            ' Accepting makes the table match what was stored, so a later save does not send the
            ' same changes again and deleted rows leave the collection.
            mdtPlanCodes.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Each way of adding a row puts -1 in column 0 and sets the changed flag, so SaveRecords
    ''' treats the row as an insert even if only some cells are filled.
    ''' </summary>
    Private Sub grdPCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdPCode.KeyDown
        Select Case e.KeyCode

            Case Keys.Insert
                grdPCode.Rows.Add()
                grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                grdPCode(grdPCode.Rows.Count - 1, 13) = True
                mInsertPlanCodeID -= 1

            Case Keys.Return, Keys.Down
                ' Return or Down only adds a row when the cursor is on the last row, so moving
                ' down through existing rows adds nothing.
                If grdPCode.Row = grdPCode.Rows.Count - 1 Then
                    grdPCode.Rows.Add()
                    grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                    grdPCode(grdPCode.Rows.Count - 1, 13) = True
                    mInsertPlanCodeID -= 1
                End If

            Case Keys.Delete
                ' The check only runs when no cell editor is open, so Delete while typing still
                ' edits the cell text instead of removing the row.
                If grdPCode.Editor Is Nothing Then
                    If MsgBox("Remove " & grdPCode.Item(grdPCode.Row, 2) & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        DeleteRow(CInt(grdPCode.Item(grdPCode.Row, 0)), grdPCode.Row)
                    End If
                End If

        End Select

    End Sub

    ''' <summary>
    ''' A positive ID is a stored record, which is marked Deleted in the table so the next save
    ''' sends the deletion; rows with -1 exist only in the grid and are just removed from it.
    ''' </summary>
    Private Sub DeleteRow(ByVal PlanCodeID As Integer, ByVal iRow As Integer)
        Dim rowX As DataRow
        If PlanCodeID > 0 Then
            ' Delete row from table; setting DataRow.Delete for batch post
            For Each rowX In mdtPlanCodes.Rows
                ' Make sure this row is not already deleted.
                If rowX.RowState <> DataRowState.Deleted Then
                    ' Reading a column of a row already marked Deleted throws, which is why those
                    ' rows are skipped before the ID is compared.
                    If CInt(rowX("VM_RT_PlanCodeID")) = PlanCodeID Then
                        rowX.Delete()
                    End If
                End If
            Next
        End If


        ' Delete row from grid.
        grdPCode.RemoveItem(iRow)
    End Sub

    ''' <summary>
    ''' Any finished edit after load flags the row for saving, and a blank ID becomes -1 so the row
    ''' is treated as new; typing into the trailing empty row from SetupGrid therefore creates an
    ''' insert.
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
    ''' Starting an edit in column 9 (Ref CD) on the last row appends a fresh flagged row, so there
    ''' is always an empty row below the one being filled in.
    ''' </summary>
    Private Sub grdPCode_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.BeforeEdit
        If grdPCode.Row = grdPCode.Rows.Count - 1 Then
            If grdPCode.Col = 9 Then
                mInsertPlanCodeID -= 1
                grdPCode.Rows.Add()
                grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                grdPCode(grdPCode.Rows.Count - 1, 13) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' This button and the three after it call routines of the shared rate module with fixed
    ''' arguments and ignore their results; the local tables are never used.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dtHistory As New DataTable
        Dim dBDate1, dBDate2 As Date
        Dim arrretval As New ArrayList
        dBDate1 = #9/1/2004#
        dBDate2 = #9/30/2004#
        RateTiger.VM_PRATE(arrretval, dBDate1, dBDate2, 6, "RACK", 0, False)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim dtHistory As New DataTable
        Dim dBDate1, dBDate2 As Date
        dBDate1 = #8/1/2004#
        dBDate2 = #8/1/2004#
        RateTiger.PSPECIFIC(dBDate1, dBDate2, 6, "RACK")
    End Sub

    'PGUARANTEE
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim dtHistory As New DataTable
        Dim dBDate1, dBDate2 As Date
        dBDate1 = #5/4/2004#
        dBDate2 = #12/15/2005#
        RateTiger.PGUARANTEE(dBDate1, dBDate2, False)
    End Sub

    'PSTATUS 
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim dtHistory As New DataTable
        Dim dBDate1, dBDate2 As Date

        ' Each call runs in turn; the first exception stops the rest and is shown with its
        ' message, source and stack trace.
        Try
            dBDate1 = #8/25/2004#
            dBDate2 = #8/25/2004#
            RateTiger.PSTATUS(dBDate1, dBDate2, 0, True)

            dBDate1 = #8/26/2004#
            dBDate2 = #8/26/2004#
            RateTiger.PSTATUS(dBDate1, dBDate2, 0, True)

            dBDate1 = #8/27/2004#
            dBDate2 = #8/27/2004#
            RateTiger.PSTATUS(dBDate1, dBDate2, 0, True)

            dBDate1 = #8/15/2004#
            dBDate2 = #8/30/2004#
            RateTiger.PSTATUS(dBDate1, dBDate2, 0, True)

            dBDate1 = #8/15/2004#
            dBDate2 = #8/30/2004#
            RateTiger.PSTATUS(dBDate1, dBDate2, 0, False)
        Catch exc As Exception
            MsgBox(exc.Message & vbCrLf & vbCrLf & exc.Source & vbCrLf & vbCrLf & exc.StackTrace, MsgBoxStyle.Exclamation, "PSTATUS")
        End Try
    End Sub


    ''' <summary>
    ''' This only warns about the listed plan codes; e.Cancel is never set, so the entered value is
    ''' still accepted, and any error while checking is swallowed.
    ''' </summary>
    Private Sub grdPCode_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdPCode.ValidateEdit
        Try
            Select Case e.Col
                Case 2
                    ' The text is compared in upper case, so "hp" and "HP" give the same warning.
                    Select Case UCase(grdPCode.Editor.Text)
                        Case "1G", "2G", "3G", "4G", "5G", "6G", "7G", "8G", "9G", "10G", "HP"
                            MsgBox("PlanCode '" & UCase(grdPCode.Editor.Text) & "' should NOT be used with Expedia Interface!")
                    End Select

            End Select
        Catch exc As Exception
            'do nothing
        End Try
    End Sub


    ''' <summary>
    ''' The pending edits are saved and the grid is rebuilt first, so a row that was just added has
    ''' its stored ID before the dialog is opened for it.
    ''' </summary>
    Private Sub btnPopulate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopulate.Click
        Dim strPlanCode As String
        Dim i As Integer

        ' Taking the plan code before reloading is what lets the loop find the same row again,
        ' since the reload may change row order and IDs.
        strPlanCode = grdPCode.Item(grdPCode.Row, 2)
        If strPlanCode <> "" Then
            SaveRecords()
            SetupGrid()
            For i = 1 To grdPCode.Rows.Count - 1
                ' Option Compare Text makes this match ignore case, and when several rows share
                ' the code the last one found stays selected.
                If strPlanCode = grdPCode.Item(i, 2) Then
                    grdPCode.Row = i
                End If
            Next
            ' The dialog opens only if the selected row still has the same code and a positive
            ' stored ID; if the reload did not bring the row back, nothing opens.
            If strPlanCode = CStr(grdPCode.Item(grdPCode.Row, 2)) AndAlso CInt(grdPCode.Item(grdPCode.Row, 0)) > 0 Then
                Dim oForm As New frm_VM_SetPCPop
                oForm.Mode = frm_VM_SetPCPop.PopulateMode.Populate
                oForm.PlanCodeID = CInt(grdPCode.Item(grdPCode.Row, 0))
                oForm.ShowDialog()
                oForm.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same save, reload and reselect steps as Populate, but the dialog is opened in UnAssign mode.
    ''' </summary>
    Private Sub btnUnAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnAssign.Click
        Dim strPlanCode As String
        Dim i As Integer

        strPlanCode = grdPCode.Item(grdPCode.Row, 2)
        If strPlanCode <> "" Then
            SaveRecords()
            SetupGrid()
            For i = 1 To grdPCode.Rows.Count - 1
                If strPlanCode = grdPCode.Item(i, 2) Then
                    grdPCode.Row = i
                End If
            Next
            ' The plan code and positive-ID check guard the dialog in the same way as for
            ' Populate.
            If strPlanCode = CStr(grdPCode.Item(grdPCode.Row, 2)) AndAlso CInt(grdPCode.Item(grdPCode.Row, 0)) > 0 Then
                Dim oForm As New frm_VM_SetPCPop
                oForm.Mode = frm_VM_SetPCPop.PopulateMode.UnAssign
                oForm.PlanCodeID = CInt(grdPCode.Item(grdPCode.Row, 0))
                oForm.ShowDialog()
                oForm.Dispose()
            End If
        End If

    End Sub

    Private Sub grdPCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdPCode.Click

    End Sub
End Class
