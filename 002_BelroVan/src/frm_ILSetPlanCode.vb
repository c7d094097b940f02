' Shows the stored plan codes in an editable grid and writes the user's inserts, edits and
' deletions back through the business layer. SetupGrid loads the plan-code table, and
' SetupComboBoxes and MapComboBoxesToGrid turn lookup IDs into display text. The key and grid
' events add blank rows and set a hidden changed flag on each row. SaveRecords copies the flagged
' grid rows into the loaded DataTable and sends only its pending changes. The Populate and
' UnAssign buttons save and reload first, so the child dialog always gets the stored ID of the
' selected plan code.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Imports BelroVan.Business
''' <summary>
''' Grid layout: column 0 holds the hidden IL_PlanCodeID, where -1 marks a row not yet stored.
''' Columns 1 to 12 are the visible fields in header order, and the hidden Boolean column 13 is set
''' True once a row needs saving.
''' </summary>
Public Class frm_ILSetPlanCode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These captions and messages are public so other code can replace them before the form loads;
    ''' SetupGrid copies them into header row 0.
    ''' </summary>
    Public m_sMsg_7_VM_Disc As String = "VM Disc"
    Public m_sMsg_7_IL_Plan As String = "IL Plan"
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
    ''' <summary>
    ''' Appended after the upper-cased plan code in the warning that ValidateEdit shows.
    ''' </summary>
    Public m_sMsg_42_should_NOT_be_used_with_Expedia_Interfa As String = "should NOT be used with Expedia Interface!"

    ''' <summary>
    ''' This is the backing table from GetPlanCodes. SaveRecords adds and edits its rows, DeleteRow
    ''' marks rows deleted, and GetChanges later picks up only those pending rows.
    ''' </summary>
    Private mdtPlanCodes As DataTable
    ''' <summary>
    ''' Each list holds ComboArray items, and MapComboBoxesToGrid turns them into per-column
    ''' DataMaps.
    ''' </summary>
    Private marrDiscount, marrYesNo,
    marrMktSeg, marrReasonCode, marrRefCode As ArrayList
    ''' <summary>
    ''' Set to -1 on load and lowered by one each time a blank row is appended.
    ''' </summary>
    Private mInsertPlanCodeID As Integer
    ''' <summary>
    ''' Stays False until SetupGrid has finished, so AfterEdit does not flag rows during loading.
    ''' </summary>
    Private m_bFormLoaded As Boolean
    Private m_StartLoc As New Point(0, 0)
    Private m_bChangesApplied As Boolean

    ''' <summary>
    ''' Load reads this into Location, so it must be set before the form is shown.
    ''' </summary>
    Public Property StartingLoc() As System.Drawing.Point
        Get
            Return m_StartLoc
        End Get
        Set(ByVal Value As System.Drawing.Point)
            m_StartLoc = Value
        End Set
    End Property

    Private Sub frm_ILSetPlanCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'position the form
        Me.Location = m_StartLoc

        ' The grid is built before m_bFormLoaded is set, which keeps the load from counting as
        ' user edits.
        SetupGrid()
        mInsertPlanCodeID = -1
        m_bFormLoaded = True

    End Sub

    Private Sub SetupGrid()

        ' The table is kept for the life of the form and is replaced each time SetupGrid runs
        ' again.
        mdtPlanCodes = InnLink.GetPlanCodes("")
        ' This leaves the header plus one row. Each loop pass then adds a row but writes to r + 1,
        ' so one blank row stays at the end; for example, 3 records give 5 rows, with data in rows
        ' 1 to 3 and row 4 blank.
        grdPCode.Rows.Count = 2

        ' The ID and changed-flag columns are hidden and locked, so only code writes them.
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

        'Set Header Column Alignment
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

        'Set Column Alignment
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

        grdPCode(0, 1) = m_sMsg_7_VM_Disc
        grdPCode(0, 2) = m_sMsg_7_IL_Plan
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


        ' These types decide how the grid parses and holds edited values; SaveRecords relies on
        ' them when it converts cells with CInt, CBool and CStr.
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

        ' The combo maps are attached before any rows are filled.
        SetupComboBoxes()

        For r As Integer = 0 To mdtPlanCodes.Rows.Count - 1
            grdPCode.Rows.Add()
            grdPCode(r + 1, 0) = CInt(mdtPlanCodes.Rows(r).Item("IL_PlanCodeID"))
            grdPCode(r + 1, 1) = CInt(mdtPlanCodes.Rows(r).Item("DiscountCodeID"))
            grdPCode(r + 1, 2) = mdtPlanCodes.Rows(r).Item("PlanCode")
            grdPCode(r + 1, 3) = mdtPlanCodes.Rows(r).Item("PlanCodeDesc")
            grdPCode(r + 1, 4) = CBool(mdtPlanCodes.Rows(r).Item("Active"))
            grdPCode(r + 1, 5) = CBool(mdtPlanCodes.Rows(r).Item("LastRoomInvReq"))
            grdPCode(r + 1, 6) = CBool(mdtPlanCodes.Rows(r).Item("ParticipationReq"))

            ' A null foreign key becomes Nothing, so the cell shows blank, and SaveRecords later
            ' turns a blank cell back into DBNull.
            If mdtPlanCodes.Rows(r).Item("MarketSegmentID") IsNot DBNull.Value Then
                grdPCode(r + 1, 7) = CInt(mdtPlanCodes.Rows(r).Item("MarketSegmentID"))
            Else
                grdPCode(r + 1, 7) = Nothing
            End If

            If mdtPlanCodes.Rows(r).Item("ReasonCodeID") IsNot DBNull.Value Then
                grdPCode(r + 1, 8) = CInt(mdtPlanCodes.Rows(r).Item("ReasonCodeID"))
            Else
                grdPCode(r + 1, 8) = Nothing
            End If

            If mdtPlanCodes.Rows(r).Item("ReferralMethodID") IsNot DBNull.Value Then
                grdPCode(r + 1, 9) = CInt(mdtPlanCodes.Rows(r).Item("ReferralMethodID"))
            Else
                grdPCode(r + 1, 9) = Nothing
            End If

            grdPCode(r + 1, 10) = CBool(mdtPlanCodes.Rows(r).Item("UpdateCRSRates"))
            grdPCode(r + 1, 11) = CBool(mdtPlanCodes.Rows(r).Item("UpdateCRSStatus"))
            grdPCode(r + 1, 12) = CBool(mdtPlanCodes.Rows(r).Item("RatePrivate"))
            ' Freshly loaded rows start unflagged, so SaveRecords skips them unless they are
            ' edited.
            grdPCode(r + 1, 13) = False
        Next


    End Sub

    Private Sub SetupComboBoxes()

        Try
            ' If a lookup fails, the list is left empty and the column simply shows raw IDs with
            ' no text.
            marrDiscount = Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "", True)
        Catch
            marrDiscount = New ArrayList
        End Try

        Try
            ' Inserting at index 0 twice leaves Yes (ID 1) first and No (ID 0) second.
            marrYesNo = New ArrayList(3)
            marrYesNo.Insert(0, New ComboArray(m_sMsg_2_No, 0))
            marrYesNo.Insert(0, New ComboArray(m_sMsg_3_Yes, 1))
        Catch
        End Try

        Try
            marrMktSeg = Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "SegmentActive=1", "", True)
        Catch
            marrMktSeg = New ArrayList
        End Try

        Try
            marrReasonCode = Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "ReasonActive=1", "", True)
        Catch
            marrReasonCode = New ArrayList
        End Try

        Try
            marrRefCode = Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "ReferralActive=1", "", True)
        Catch
            marrRefCode = New ArrayList
        End Try

        MapComboBoxesToGrid()

    End Sub

    ''' <summary>
    ''' DataMap makes the grid show the mapped description while the cell keeps the ID.
    ''' Hashtable.Add throws on a duplicate key, so a lookup list with a repeated ID would stop the
    ''' form from loading.
    ''' </summary>
    Private Sub MapComboBoxesToGrid()

        Dim htDiscount As New Hashtable
        Dim htYesNo As New Hashtable
        Dim htReasonCode As New Hashtable
        Dim htRefCode As New Hashtable
        Dim htMktSeg As New Hashtable
        Dim oItem As ComboArray

        For Each oItem In marrDiscount
            htDiscount.Add(oItem.ID, oItem.Description)
        Next

        For Each oItem In marrYesNo
            ' CBool turns 0 into False and 1 into True, so the keys match the Boolean values
            ' stored in columns 5, 6 and 10 to 12.
            htYesNo.Add(CBool(oItem.ID), oItem.Description)
        Next

        For Each oItem In marrMktSeg
            htMktSeg.Add(oItem.ID, oItem.Description)
        Next

        For Each oItem In marrReasonCode
            htReasonCode.Add(oItem.ID, oItem.Description)
        Next

        For Each oItem In marrRefCode
            htRefCode.Add(oItem.ID, oItem.Description)
        Next

        ' Column 4 gets no map and is shown as a plain Boolean cell.
        grdPCode.Cols(1).DataMap = htDiscount
        grdPCode.Cols(5).DataMap = htYesNo
        grdPCode.Cols(6).DataMap = htYesNo
        grdPCode.Cols(7).DataMap = htMktSeg
        grdPCode.Cols(8).DataMap = htReasonCode
        grdPCode.Cols(9).DataMap = htRefCode
        grdPCode.Cols(10).DataMap = htYesNo
        grdPCode.Cols(11).DataMap = htYesNo
        grdPCode.Cols(12).DataMap = htYesNo

    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        ' Grid edits reach the table only in SaveRecords, so cancelling discards every edit made
        ' since the last save.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' Swaps the button picture on hover, using images held by another form's picture boxes.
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

        ' If SaveRecords throws, the DialogResult and Close lines are not reached and the form
        ' stays open.
        SaveRecords()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Only rows whose hidden column-13 flag is set are written. Rows with an ID of -1 become new
    ''' DataRows and other rows update the matching table row. The table's pending changes,
    ''' including deletions from DeleteRow, are then sent together.
    ''' </summary>
    Private Sub SaveRecords()

        Dim bTableUpdate As Boolean
        Dim dr As DataRow
        Dim drv As DataRowView

        For row As Integer = 1 To grdPCode.Rows.Count - 1
            ' CInt(True) is -1 in VB, so this test means the changed flag is set.
            If CInt(grdPCode(row, 13)) = -1 Then
                ' A row with no discount code, or a code of 0 or less, is skipped and never saved.
                If Trim(CStr(grdPCode(row, 1))) <> "" Then
                    If CInt(grdPCode(row, 1)) > 0 Then
                        If CInt(grdPCode(row, 0)) = -1 Then
                            bTableUpdate = True
                            dr = mdtPlanCodes.NewRow
                            dr("DiscountCodeID") = CInt(grdPCode(row, 1))
                            dr("PlanCode") = CStr(grdPCode(row, 2))
                            ' A blank description is stored as a single space rather than an empty
                            ' string.
                            If CStr(grdPCode(row, 3)) <> "" Then
                                dr("PlanCodeDesc") = CStr(grdPCode(row, 3))
                            Else
                                dr("PlanCodeDesc") = " "
                            End If

                            ' On insert, a blank or "0" cell defaults Active, LastRoomInvReq and
                            ' ParticipationReq to True; the update path has no such default.
                            If CStr(grdPCode(row, 4)) = "" Or CStr(grdPCode(row, 4)) = "0" Then
                                dr("Active") = True
                            Else
                                dr("Active") = CBool(grdPCode(row, 4))
                            End If
                            If CStr(grdPCode(row, 5)) = "" Or CStr(grdPCode(row, 5)) = "0" Then
                                dr("LastRoomInvReq") = True
                            Else
                                dr("LastRoomInvReq") = CBool(grdPCode(row, 5))
                            End If
                            If CStr(grdPCode(row, 6)) = "" Or CStr(grdPCode(row, 6)) = "0" Then
                                dr("ParticipationReq") = True
                            Else
                                dr("ParticipationReq") = CBool(grdPCode(row, 6))
                            End If

                            ' Blank or 0 means no selection, so the foreign key is stored as
                            ' DBNull.
                            If CStr(grdPCode(row, 7)) = "" Or CStr(grdPCode(row, 7)) = "0" Then
                                dr("MarketSegmentID") = DBNull.Value
                            Else
                                dr("MarketSegmentID") = CInt(grdPCode(row, 7))
                            End If

                            If CStr(grdPCode(row, 8)) = "" Or CStr(grdPCode(row, 8)) = "0" Then
                                dr("ReasonCodeID") = DBNull.Value
                            Else
                                dr("ReasonCodeID") = CInt(grdPCode(row, 8))
                            End If

                            If CStr(grdPCode(row, 9)) = "" Or CStr(grdPCode(row, 9)) = "0" Then
                                dr("ReferralMethodID") = DBNull.Value
                            Else
                                dr("ReferralMethodID") = CInt(grdPCode(row, 9))
                            End If
                            dr("UpdateCRSRates") = CBool(grdPCode(row, 10))
                            dr("UpdateCRSStatus") = CBool(grdPCode(row, 11))
                            ' The row is added before RatePrivate is set, so that field is written
                            ' on a row already in the table and still goes out with the insert.
                            mdtPlanCodes.Rows.Add(dr)

                            If CStr(grdPCode(row, 12)) = "" Or CStr(grdPCode(row, 12)) = "0" Then
                                dr("RatePrivate") = False
                            Else
                                dr("RatePrivate") = CBool(grdPCode(row, 12))
                            End If

                        Else
                            bTableUpdate = True
                            ' The ID and discount checks here repeat the outer ones, so any row
                            ' reaching this point has an ID other than -1.
                            If CStr(grdPCode(row, 0)) <> "" Then
                                If Trim(CStr(grdPCode(row, 1))) <> "" Then
                                    If CInt(grdPCode(row, 1)) > 0 Then
                                        ' The filter is built from the grid ID. For example, ID 42
                                        ' gives "IL_PlanCodeID=42", and CurrentRows leaves out
                                        ' rows already marked deleted.
                                        Dim dv As New DataView(mdtPlanCodes, "IL_PlanCodeID=" & CStr(grdPCode(row, 0)), "IL_PlanCodeID", DataViewRowState.CurrentRows)
                                        For Each drv In dv
                                            ' BeginEdit and EndEdit group the field changes into
                                            ' one row edit, which leaves the row in Modified
                                            ' state.
                                            drv.BeginEdit()
                                            drv("DiscountCodeID") = CInt(grdPCode(row, 1))
                                            drv("PlanCode") = CStr(grdPCode(row, 2))
                                            If CStr(grdPCode(row, 3)) <> "" Then
                                                drv("PlanCodeDesc") = CStr(grdPCode(row, 3))
                                            Else
                                                drv("PlanCodeDesc") = " "
                                            End If
                                            ' CBool of an empty cell gives False, so clearing
                                            ' these cells saves False.
                                            drv("Active") = CBool(grdPCode(row, 4))
                                            drv("LastRoomInvReq") = CBool(grdPCode(row, 5))
                                            drv("ParticipationReq") = CBool(grdPCode(row, 6))
                                            If Trim(CStr(grdPCode(row, 7))) <> "" And Trim(CStr(grdPCode(row, 7))) <> "0" Then
                                                drv("MarketSegmentID") = CInt(grdPCode(row, 7))
                                            Else
                                                drv("MarketSegmentID") = DBNull.Value
                                            End If

                                            If Trim(CStr(grdPCode(row, 8))) <> "" And Trim(CStr(grdPCode(row, 8))) <> "0" Then
                                                drv("ReasonCodeID") = CInt(grdPCode(row, 8))
                                            Else
                                                drv("ReasonCodeID") = DBNull.Value
                                            End If

                                            If Trim(CStr(grdPCode(row, 9))) <> "" And Trim(CStr(grdPCode(row, 9))) <> "0" Then
                                                drv("ReferralMethodID") = CInt(grdPCode(row, 9))
                                            Else
                                                drv("ReferralMethodID") = DBNull.Value
                                            End If
                                            drv("UpdateCRSRates") = CBool(grdPCode(row, 10))
                                            drv("UpdateCRSStatus") = CBool(grdPCode(row, 11))

                                            If CStr(grdPCode(row, 12)) = "" Or CStr(grdPCode(row, 12)) = "0" Then
                                                drv("RatePrivate") = False
                                            Else
                                                drv("RatePrivate") = CBool(grdPCode(row, 12))
                                            End If

                                            drv.EndEdit()
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If  ' RowChanged
        Next  'For row...

        ' Deletions made in DeleteRow leave no grid row to flag, so the table itself is scanned
        ' for them.
        For Each dr In mdtPlanCodes.Rows
            If dr.RowState = DataRowState.Deleted Then
                bTableUpdate = True
                Exit For
            End If
        Next

        'No chages
        If Not bTableUpdate Then
            ' Nothing is sent when no row was flagged and nothing was deleted.
            Exit Sub
        Else
            ' GetChanges copies only the added, modified and deleted rows. AcceptChanges then
            ' commits them locally so the next save does not resend them; if UpdateTable throws,
            ' AcceptChanges is skipped and the changes stay pending.
            Dim dt As DataTable = mdtPlanCodes.GetChanges
            Expedia.UpdateTable(dt)
            mdtPlanCodes.AcceptChanges()
        End If

    End Sub

    Private Sub grdPCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdPCode.KeyDown

        Select Case e.KeyCode
            ' Insert appends a blank row with ID -1 and the changed flag already set.
            Case System.Windows.Forms.Keys.Insert
                grdPCode.Rows.Add()
                grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                grdPCode(grdPCode.Rows.Count - 1, 13) = True
                mInsertPlanCodeID = mInsertPlanCodeID - 1
            Case System.Windows.Forms.Keys.Delete
                ' While a cell editor is open, Delete edits the text instead of removing the row.
                If grdPCode.Editor Is Nothing Then
                    If MsgBox(m_sMsg_6_Remove & " " & CStr(grdPCode(grdPCode.Row, 2)) & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Me.DeleteRow(CInt(grdPCode(grdPCode.Row, 0)), grdPCode.Row)
                    End If
                End If
            Case System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.Down
                ' Pressing Enter or Down on the last row appends a new blank row, so the user can
                ' keep typing new plan codes.
                If grdPCode.Row = grdPCode.Rows.Count - 1 Then
                    grdPCode.Rows.Add()
                    grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                    grdPCode(grdPCode.Rows.Count - 1, 13) = True
                    mInsertPlanCodeID = mInsertPlanCodeID - 1
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Marks the stored table row deleted only for a positive ID. An unsaved row with ID -1 just
    ''' leaves the grid, since it has nothing in the database to remove.
    ''' </summary>
    Private Sub DeleteRow(ByVal PlanCodeID As Integer, ByVal iRow As Integer)

        Dim dr As DataRow

        If PlanCodeID > 0 Then
            For Each dr In mdtPlanCodes.Rows
                ' Reading a field of a deleted DataRow throws, so rows already deleted must be
                ' skipped before the ID check.
                If dr.RowState = DataRowState.Deleted Then Continue For
                If CInt(dr("IL_PlanCodeID")) = PlanCodeID Then
                    dr.Delete()
                End If
            Next
        End If

        grdPCode.RemoveItem(iRow)

    End Sub

    ''' <summary>
    ''' Any user edit flags the row for SaveRecords.
    ''' </summary>
    Private Sub grdPCode_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.AfterEdit
        If m_bFormLoaded Then
            grdPCode(e.Row, 13) = True

            ' The trailing blank row from SetupGrid has no ID, so editing it turns it into a new
            ' row with ID -1.
            If CStr(grdPCode(e.Row, 0)) = "" Then
                grdPCode(e.Row, 0) = -1
            End If

        End If
    End Sub

    Private Sub grdPCode_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.BeforeEdit
        ' Starting an edit in column 9 of the last row appends another blank row, marked new and
        ' changed.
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
    ''' Calls IL_PRATE with fixed literal arguments and does nothing with the result.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim CurrentDate As DateTime
        Dim sEndDate As DateTime
        Dim Rates As New ArrayList
        Dim dt As New DataTable
        CurrentDate = #9/1/2004#
        sEndDate = #9/30/2004#
        InnLink.IL_PRATE(Rates, CurrentDate, sEndDate, 6, "RACK", 0, False)


    End Sub

    ''' <summary>
    ''' Calls PSPECIFIC with fixed literal arguments.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim dt As New DataTable
        Dim dtMsg As Date = #8/1/2004#
        Dim dtTempMsg As Date = #8/1/2004#
        InnLink.PSPECIFIC(dtMsg, dtTempMsg, 6, "RACK")
    End Sub

    ''' <summary>
    ''' Calls PGUARANTEE with fixed literal arguments.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim dt As New DataTable
        Dim sDate As Date = #5/4/2004#
        Dim sDummy As Date = #12/15/2005#
        InnLink.PGUARANTEE(sDate, sDummy, False)
    End Sub

    ''' <summary>
    ''' Runs PSTATUS five times with fixed dates. A failure at any call stops the rest and is shown
    ''' with its source and stack trace.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim dt As New DataTable
        Try
            Dim Date1 As DateTime = #8/25/2004#
            Dim DateTemp As Date
            DateTemp = #8/25/2004#
            InnLink.PSTATUS(Date1, DateTemp, 0, True)

            Dim Date2 As DateTime = #8/26/2004#
            DateTemp = #8/26/2004#
            InnLink.PSTATUS(Date2, DateTemp, 0, True)

            Dim Date3 As DateTime = #8/27/2004#
            DateTemp = #8/27/2004#
            InnLink.PSTATUS(Date3, DateTemp, 0, True)

            Dim Date4 As DateTime = #8/15/2004#
            DateTemp = #8/30/2004#
            InnLink.PSTATUS(Date4, DateTemp, 0, True)

            Dim Date5 As DateTime = #8/15/2004#
            DateTemp = #8/30/2004#
            InnLink.PSTATUS(Date5, DateTemp, 0, False)
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + vbCrLf + ex.Source + vbCrLf + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation, "PSTATUS")
        End Try
    End Sub

    ''' <summary>
    ''' Only warns about the listed reserved plan codes; e.Cancel is never set, so the typed value
    ''' is still accepted. Errors here are swallowed.
    ''' </summary>
    Private Sub grdPCode_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdPCode.ValidateEdit

        Try
            Select Case e.Col
                Case 2
                    Select Case UCase(grdPCode.Editor.Text)
                        ' The match is exact after upper-casing, so "1g" warns but " 1G" with a
                        ' leading space does not.
                        Case "1G", "2G", "3G", "4G", "5G", "6G", "7G", "8G", "9G", "10G", "HP"
                            MsgBox(m_sMsg_8_PlanCode & " '" & UCase(grdPCode.Editor.Text) & "' " & m_sMsg_42_should_NOT_be_used_with_Expedia_Interfa)
                    End Select
            End Select
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Opens frm_ILSetPCPop in Populate mode for the selected plan code, but only after saving, so
    ''' a newly typed row first gets a stored ID.
    ''' </summary>
    Private Sub btnPopulate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopulate.Click

        Dim ffrmPCPop As frm_ILSetPCPop
        Dim sCurrentPlanCode As String = CStr(grdPCode(grdPCode.Row, 2))
        Dim iRow As Integer
        'Select the original row first.
        If sCurrentPlanCode <> "" Then
            ' Saving and reloading replace the -1 placeholder with the ID read back from the
            ' stored table, but they also clear the grid selection's row contents.
            SaveRecords()
            SetupGrid()

            ' The row is found again by plan-code text. Option Compare Text makes the match
            ' case-insensitive, and if codes repeat, the last match wins.
            For iRow = 1 To grdPCode.Rows.Count - 1
                If sCurrentPlanCode = grdPCode(iRow, 2) Then
                    grdPCode.Row = iRow
                End If
            Next

            ' The dialog opens only for a row with a stored, positive ID.
            If CInt(grdPCode(grdPCode.Row, 0)) > 0 Then
                ffrmPCPop = New frm_ILSetPCPop
                ffrmPCPop.Mode = frm_ILSetPCPop.PopulateMode.Populate
                ffrmPCPop.PlanCodeID = CInt(grdPCode(grdPCode.Row, 0))
                ffrmPCPop.ShowDialog()
                ffrmPCPop.Dispose()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same save, reload and reselect sequence as btnPopulate_Click, but opens the dialog in
    ''' UnAssign mode.
    ''' </summary>
    Private Sub btnUnAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnAssign.Click

        Dim ffrmPCPop As frm_ILSetPCPop
        Dim sCurrentPlanCode As String = CStr(grdPCode(grdPCode.Row, 2))
        Dim iRow As Integer
        'Select the original row first.
        If sCurrentPlanCode <> "" Then
            SaveRecords()
            SetupGrid()
            For iRow = 1 To grdPCode.Rows.Count - 1
                If sCurrentPlanCode = grdPCode(iRow, 2) Then
                    grdPCode.Row = iRow
                End If
            Next

            If CInt(grdPCode(grdPCode.Row, 0)) > 0 Then
                ffrmPCPop = New frm_ILSetPCPop
                ffrmPCPop.Mode = frm_ILSetPCPop.PopulateMode.UnAssign
                ffrmPCPop.PlanCodeID = CInt(grdPCode(grdPCode.Row, 0))
                ffrmPCPop.ShowDialog()
                ffrmPCPop.Dispose()
            End If
        End If

    End Sub

    Private Sub grdPCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPCode.Click

    End Sub

End Class
