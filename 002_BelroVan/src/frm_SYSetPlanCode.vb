' Lets the user view, add, edit and delete plan code records in a grid, and writes them back
' through Business.SynXis. SetupGrid fills the grid from GetPlanCodes and keeps the loaded
' DataTable in mdtPlanCodes. Grid cells and table rows stay separate until SaveRecords copies
' flagged grid rows into the table and sends its pending changes with UpdateTable. Hidden column 0
' holds the record ID, which is -1 for rows not yet saved, and hidden column 13 marks rows changed
' since loading. OK, populate and unassign call SaveRecords first, the tax-exempt button writes
' only its own row, and Cancel closes without saving. Option Compare Text makes the plan code
' string comparisons here ignore case.
Option Compare Text

Imports BelroVan.Business

Public Class frm_SYSetPlanCode

    ''' <summary>
    ''' Table loaded by SetupGrid. SaveRecords and DeleteRow change its rows and send its pending
    ''' changes, and btnTaxExempt_Click reads tax fields from it by ID.
    ''' </summary>
    Private mdtPlanCodes As DataTable
    ''' <summary>
    ''' Lookup lists filled by SetupComboBoxes. MapComboBoxesToGrid turns each one into a Hashtable,
    ''' so grid cells holding IDs show descriptions.
    ''' </summary>
    Private marrDiscount As ArrayList
    Private marrYesNo As ArrayList
    Private marrMktSeg As ArrayList
    Private marrReasonCode As ArrayList
    Private marrRefCode As ArrayList
    Private mInsertPlanCodeID As Integer
    ''' <summary>
    ''' Stays False until SetupGrid has run in Load. grdPCode_AfterEdit marks rows changed only once
    ''' it is True.
    ''' </summary>
    Private m_bFormLoaded As Boolean
    Private m_StartLoc As New Point(0, 0)
    Private m_bChangesApplied As Boolean
    'SHOPPER Variables
    Public m_sMsg_7_Sy_Disc As String = "Sy Disc"
    Public m_sMsg_7_Sy_Plan As String = "Sy Plan"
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
    Public m_sMsg_42_should_NOT_be_used_with_Two_Way_Interfa As String = "should NOT be used with Two Way Interface!"
    'End Shopper Messages


    Public Property StartingLoc() As Point
        Get
            ' Applied to Location only in the Load handler, so setting it after the form has
            ' loaded does not move the form.
            Return Me.m_StartLoc
        End Get
        Set(ByVal Value As Point)
            Me.m_StartLoc = Value
        End Set
    End Property

    ''' <summary>
    ''' m_bFormLoaded is set only after SetupGrid, so grdPCode_AfterEdit ignores any edit event
    ''' raised before the grid is filled.
    ''' </summary>
    Private Sub frm_SYSetPlanCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Location = Me.m_StartLoc

        SetupGrid()
        mInsertPlanCodeID = -1
        m_bFormLoaded = True

    End Sub

    ''' <summary>
    ''' Reloads mdtPlanCodes from Business.SynXis.GetPlanCodes and rebuilds the grid from it, which
    ''' discards grid rows and table changes not yet saved. The columns hold, in order: record ID
    ''' (hidden), discount code, plan code, description, active, last room, participation, market
    ''' segment, reason code, referral method, update rates, update status, private, and the hidden
    ''' changed flag. Grid row r shows table row r-1.
    ''' </summary>
    Private Sub SetupGrid()

        mdtPlanCodes = Business.SynXis.GetPlanCodes("")

        ' Setting the count to 2 drops any earlier rows and leaves the caption row plus one empty
        ' row. Each record below adds a row but writes one row higher, so a blank row always stays
        ' last. With 3 records, rows 1 to 3 hold data, row 4 is blank and Rows.Count is 5.
        grdPCode.Rows.Count = 2

        ' Column 0 (record ID) and column 13 (changed flag) are hidden and read-only. Only the
        ' code writes them.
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

        grdPCode(0, 1) = m_sMsg_7_Sy_Disc
        grdPCode(0, 2) = m_sMsg_7_Sy_Plan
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

        ' The lookups are rebuilt on each SetupGrid call, so a reload from the populate or
        ' unassign buttons also picks up lookup changes.
        SetupComboBoxes()

        For i As Integer = 0 To mdtPlanCodes.Rows.Count - 1

            grdPCode.Rows.Add()
            grdPCode(i + 1, 0) = CType(mdtPlanCodes.Rows(i)("Sy_PlanCodeID"), Integer)
            grdPCode(i + 1, 1) = CType(mdtPlanCodes.Rows(i)("DiscountCodeID"), Integer)
            grdPCode(i + 1, 2) = mdtPlanCodes.Rows(i)("PlanCode")
            grdPCode(i + 1, 3) = mdtPlanCodes.Rows(i)("PlanCodeDesc")
            grdPCode(i + 1, 4) = CType(mdtPlanCodes.Rows(i)("Active"), Boolean)
            grdPCode(i + 1, 5) = CType(mdtPlanCodes.Rows(i)("LastRoomInvReq"), Boolean)
            grdPCode(i + 1, 6) = CType(mdtPlanCodes.Rows(i)("ParticipationReq"), Boolean)

            ' A null ID in the table becomes an empty cell, and SaveRecords writes an empty or 0
            ' cell back as null.
            If mdtPlanCodes.Rows(i)("MarketSegmentID") IsNot Convert.DBNull Then
                grdPCode(i + 1, 7) = CType(mdtPlanCodes.Rows(i)("MarketSegmentID"), Integer)
            Else
                grdPCode(i + 1, 7) = Nothing
            End If
            If mdtPlanCodes.Rows(i)("ReasonCodeID") IsNot Convert.DBNull Then
                grdPCode(i + 1, 8) = CType(mdtPlanCodes.Rows(i)("ReasonCodeID"), Integer)
            Else
                grdPCode(i + 1, 8) = Nothing
            End If
            If mdtPlanCodes.Rows(i)("ReferralMethodID") IsNot Convert.DBNull Then
                grdPCode(i + 1, 9) = CType(mdtPlanCodes.Rows(i)("ReferralMethodID"), Integer)
            Else
                grdPCode(i + 1, 9) = Nothing
            End If
            grdPCode(i + 1, 10) = CType(mdtPlanCodes.Rows(i)("UpdateCRSRates"), Boolean)
            grdPCode(i + 1, 11) = CType(mdtPlanCodes.Rows(i)("UpdateCRSStatus"), Boolean)
            grdPCode(i + 1, 12) = CType(mdtPlanCodes.Rows(i)("RatePrivate"), Boolean)
            ' Loaded rows start unflagged, so SaveRecords skips them until grdPCode_AfterEdit
            ' flags them.
            grdPCode(i + 1, 13) = False

        Next

    End Sub

    ''' <summary>
    ''' Each lookup is loaded on its own. A failure in one is ignored and leaves that list empty, so
    ''' the others still load.
    ''' </summary>
    Private Sub SetupComboBoxes()

        Try

            marrDiscount = Business.Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "", True)

        Catch
            marrDiscount = New ArrayList()

        End Try

        Try

            Dim aC As Business.ComboArray
            ' Each Insert at index 0 puts the new item first, so the list ends as Yes (1) followed
            ' by No (0).
            marrYesNo = New ArrayList(3)

            aC = New Business.ComboArray(m_sMsg_2_No, 0)
            marrYesNo.Insert(0, aC)
            aC = New Business.ComboArray(m_sMsg_3_Yes, 1)
            marrYesNo.Insert(0, aC)

        Catch

        End Try

        Try

            ' The market segment, reason and referral lists pass a condition on their active flag
            ' as the sixth argument. The discount list passes an empty one.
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
    ''' Builds one ID-to-description Hashtable per lookup and assigns it as the DataMap of the
    ''' matching columns, so cells store IDs while showing text. Hashtable.Add throws on a repeated
    ''' key, so each list needs unique IDs, and nothing here catches that exception.
    ''' </summary>
    Private Sub MapComboBoxesToGrid()

        Dim i As Business.ComboArray
        Dim ht_Disc As New Hashtable
        Dim ht_Yes_No As New Hashtable
        Dim ht_MarketSegment As New Hashtable
        Dim ht_ReasonCode As New Hashtable
        Dim ht_RefCode As New Hashtable

        For Each i In marrDiscount
            ht_Disc.Add(i.ID, i.Description)
        Next
        For Each i In marrYesNo
            ' Keys are converted to Boolean (0 to False, 1 to True) so they match the Boolean
            ' values held in columns 5, 6 and 10 to 12. Column 4 gets no map.
            ht_Yes_No.Add(CType(i.ID, Boolean), i.Description)
        Next
        For Each i In marrMktSeg
            ht_MarketSegment.Add(i.ID, i.Description)
        Next
        For Each i In marrReasonCode
            ht_ReasonCode.Add(i.ID, i.Description)
        Next
        For Each i In marrRefCode
            ht_RefCode.Add(i.ID, i.Description)
        Next

        grdPCode.Cols(1).DataMap = ht_Disc
        grdPCode.Cols(5).DataMap = ht_Yes_No
        grdPCode.Cols(6).DataMap = ht_Yes_No
        grdPCode.Cols(7).DataMap = ht_MarketSegment
        grdPCode.Cols(8).DataMap = ht_ReasonCode
        grdPCode.Cols(9).DataMap = ht_RefCode
        grdPCode.Cols(10).DataMap = ht_Yes_No
        grdPCode.Cols(11).DataMap = ht_Yes_No
        grdPCode.Cols(12).DataMap = ht_Yes_No

    End Sub

    ''' <summary>
    ''' Closes without calling SaveRecords, so grid edits, added rows and deletions made since the
    ''' last save are never sent.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' The four mouse handlers only swap each button's image for the matching one held on
    ''' frmSAM_pic.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave

        pbCancel.Image = frmSAM_pic.pbCancel_G.Image()

    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter

        pbCancel.Image = frmSAM_pic.pbCancel_B.Image()

    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave

        pbOK.Image = frmSAM_pic.pbOK_G.Image()

    End Sub
    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter

        pbOK.Image = frmSAM_pic.pbOK_B.Image()

    End Sub

    ''' <summary>
    ''' If SaveRecords throws, the lines after it do not run, so DialogResult is not set and the
    ''' form stays open.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

        SaveRecords()

        DialogResult = DialogResult.OK

        Me.Close()

    End Sub

    ''' <summary>
    ''' Copies every flagged grid row into mdtPlanCodes, then sends the table's pending changes in
    ''' one UpdateTable call. A flagged row is skipped unless its discount code is above 0, so blank
    ''' rows added by the keyboard handlers are never saved. ID -1 makes a new table row, and any
    ''' other non-blank ID edits the table row with that ID. Example: a flagged row with ID 42 and
    ''' discount 5 edits the row found by the filter Sy_PlanCodeID=42.
    ''' </summary>
    Private Sub SaveRecords()

        Dim i As Integer
        Dim UpdateFlag As Boolean

        For i = 1 To grdPCode.Rows.Count - 1

            ' Column 13 holds a Boolean. True converts to -1 as an Integer, and comparing with
            ' True also turns True into -1, so the test holds only for flagged rows. An empty or
            ' False cell gives 0.
            If CType(grdPCode(i, 13), Integer) = True Then
                If Trim(grdPCode(i, 1)) <> "" AndAlso CType(grdPCode(i, 1), Integer) > 0 Then
                    ' The ID is compared with True, which converts to -1, so only the placeholder
                    ' ID -1 set by the key, edit and BeforeEdit handlers takes the new-record
                    ' branch.
                    If CType(grdPCode(i, 0), Integer) = True Then
                        ' this is a new record
                        UpdateFlag = True
                        Dim drow As DataRow
                        drow = mdtPlanCodes.NewRow
                        drow("DiscountCodeID") = CType(grdPCode(i, 1), Integer)
                        drow("PlanCode") = CType(grdPCode(i, 2), String)
                        ' An empty description is stored as a single space.
                        If CStr(grdPCode(i, 3)) <> "" Then
                            drow("PlanCodeDesc") = CStr(grdPCode(i, 3))
                        Else
                            drow("PlanCodeDesc") = " "
                        End If
                        ' On new rows, an Active, LastRoomInvReq or ParticipationReq cell that was
                        ' never set reads as "" and is stored as True. The three lookup IDs become
                        ' null when blank or 0, and RatePrivate becomes False.
                        If CStr(grdPCode(i, 4)) = "" OrElse CStr(grdPCode(i, 4)) = "0" Then
                            drow("Active") = True
                        Else
                            drow("Active") = CType(grdPCode(i, 4), Boolean)
                        End If
                        If CStr(grdPCode(i, 5)) = "" OrElse CStr(grdPCode(i, 5)) = "0" Then
                            drow("LastRoomInvReq") = True
                        Else
                            drow("LastRoomInvReq") = CType(grdPCode(i, 5), Boolean)
                        End If
                        If CStr(grdPCode(i, 6)) = "" OrElse CStr(grdPCode(i, 6)) = "0" Then
                            drow("ParticipationReq") = True
                        Else
                            drow("ParticipationReq") = CType(grdPCode(i, 6), Boolean)
                        End If
                        If CStr(grdPCode(i, 7)) = "" OrElse CStr(grdPCode(i, 7)) = "0" Then
                            drow("MarketSegmentID") = Convert.DBNull
                        Else
                            drow("MarketSegmentID") = CType(grdPCode(i, 7), Integer)
                        End If
                        If CStr(grdPCode(i, 8)) = "" OrElse CStr(grdPCode(i, 8)) = "0" Then
                            drow("ReasonCodeID") = Convert.DBNull
                        Else
                            drow("ReasonCodeID") = CType(grdPCode(i, 8), Integer)
                        End If
                        If CStr(grdPCode(i, 9)) = "" OrElse CStr(grdPCode(i, 9)) = "0" Then
                            drow("ReferralMethodID") = Convert.DBNull
                        Else
                            drow("ReferralMethodID") = CType(grdPCode(i, 9), Integer)
                        End If
                        drow("UpdateCRSRates") = CType(grdPCode(i, 10), Boolean)
                        drow("UpdateCRSStatus") = CType(grdPCode(i, 11), Boolean)
                        ' The row is added before RatePrivate is set. It is still in the Added
                        ' state, so the value set afterwards goes out with it.
                        mdtPlanCodes.Rows.Add(drow)
                        If CStr(grdPCode(i, 12)) = "" OrElse CStr(grdPCode(i, 12)) = "0" Then
                            drow("RatePrivate") = False
                        Else
                            drow("RatePrivate") = CType(grdPCode(i, 12), Boolean)
                        End If
                    Else
                        UpdateFlag = True
                        If CStr(grdPCode(i, 0)) <> "" Then
                            ' ok we have an update.
                            If Trim(grdPCode(i, 1)) <> "" AndAlso CType(grdPCode(i, 1), Integer) > 0 Then
                                ' The filter finds the table row with this ID among current rows,
                                ' so a row already deleted is not edited. With no match the loop
                                ' body never runs.
                                Dim dv As New DataView(mdtPlanCodes, "Sy_PlanCodeID=" & CStr(grdPCode(i, 0)), "Sy_PlanCodeID", DataViewRowState.CurrentRows)
                                For Each drowview As DataRowView In dv
                                    drowview.BeginEdit()
                                    drowview("DiscountCodeID") = CType(grdPCode(i, 1), Integer)
                                    drowview("PlanCode") = CType(grdPCode(i, 2), String)
                                    If CStr(grdPCode(i, 3)) <> "" Then
                                        drowview("PlanCodeDesc") = CStr(grdPCode(i, 3))
                                    Else
                                        drowview("PlanCodeDesc") = " "
                                    End If
                                    ' Unlike the new-row branch, these three flags are taken
                                    ' straight from the cells with no default, so an empty cell
                                    ' converts to False.
                                    drowview("Active") = CType(grdPCode(i, 4), Boolean)
                                    drowview("LastRoomInvReq") = CType(grdPCode(i, 5), Boolean)
                                    drowview("ParticipationReq") = CType(grdPCode(i, 6), Boolean)
                                    ' A lookup ID goes to null when the trimmed cell is empty or
                                    ' 0, the same rule as for new rows.
                                    If Trim(grdPCode(i, 7)) <> "" And Trim(grdPCode(i, 7)) <> "0" Then
                                        drowview("MarketSegmentID") = CType(grdPCode(i, 7), Integer)
                                    Else
                                        drowview("MarketSegmentID") = Convert.DBNull
                                    End If
                                    If Trim(grdPCode(i, 8)) <> "" And Trim(grdPCode(i, 8)) <> "0" Then
                                        drowview("ReasonCodeID") = CType(grdPCode(i, 8), Integer)
                                    Else
                                        drowview("ReasonCodeID") = Convert.DBNull
                                    End If
                                    If Trim(grdPCode(i, 9)) <> "" And Trim(grdPCode(i, 9)) <> "0" Then
                                        drowview("ReferralMethodID") = CType(grdPCode(i, 9), Integer)
                                    Else
                                        drowview("ReferralMethodID") = Convert.DBNull
                                    End If
                                    drowview("UpdateCRSRates") = CType(grdPCode(i, 10), Boolean)
                                    drowview("UpdateCRSStatus") = CType(grdPCode(i, 11), Boolean)
                                    If CStr(grdPCode(i, 12)) = "" OrElse CStr(grdPCode(i, 12)) = "0" Then
                                        drowview("RatePrivate") = False
                                    Else
                                        drowview("RatePrivate") = CType(grdPCode(i, 12), Boolean)
                                    End If
                                    drowview.EndEdit()
                                Next
                            End If
                        End If
                    End If
                End If
            End If

        Next

        ' DeleteRow only marks table rows Deleted, so this scan sets UpdateFlag when deletions are
        ' pending even if no grid row was flagged.
        For Each drow As DataRow In mdtPlanCodes.Rows
            If drow.RowState = DataRowState.Deleted Then
                UpdateFlag = True
                Exit For
            End If
        Next


        If UpdateFlag = True Then
            ' AcceptChanges after the update keeps the same changes from being sent again. If
            ' UpdateTable throws, added rows are removed so the still flagged grid rows add them
            ' again, and other changes stay pending.
            Dim dtChanges As DataTable = mdtPlanCodes.GetChanges
            Try
                Business.SynXis.UpdateTable(dtChanges)
            Catch
                For iAdded As Integer = mdtPlanCodes.Rows.Count - 1 To 0 Step -1
                    If mdtPlanCodes.Rows(iAdded).RowState = DataRowState.Added Then mdtPlanCodes.Rows.RemoveAt(iAdded)
                Next
                Throw
            End Try
            mdtPlanCodes.AcceptChanges()
        End If
    End Sub
    ''' <summary>
    ''' Insert, or Down or Return on the last row, appends a row with placeholder ID -1 and the
    ''' changed flag set. SaveRecords saves it only once it has a discount code.
    ''' </summary>
    Private Sub grdPCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdPCode.KeyDown

        Select Case e.KeyCode

            Case Keys.Insert
                grdPCode.Rows.Add()
                grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                grdPCode(grdPCode.Rows.Count - 1, 13) = True
                mInsertPlanCodeID -= 1

            Case Keys.Down, Keys.Return
                If grdPCode.Row = grdPCode.Rows.Count - 1 Then
                    grdPCode.Rows.Add()
                    grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                    grdPCode(grdPCode.Rows.Count - 1, 13) = True
                    mInsertPlanCodeID -= 1
                End If
            Case Keys.Delete

                ' While a cell editor is open, Delete goes to the editor and no row is removed.
                If Not (grdPCode.Editor Is Nothing) Then
                    Exit Sub
                End If

                ' DeleteRow receives the hidden ID, and a blank ID converts to 0.
                If MsgBox(m_sMsg_6_Remove & " " & CStr(grdPCode(grdPCode.Row, 2)) & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    DeleteRow(CType(grdPCode(grdPCode.Row, 0), Integer), grdPCode.Row)
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Rows with an ID above 0 are marked Deleted in mdtPlanCodes and are sent on the next
    ''' SaveRecords. Rows with -1 or no ID were never in the table, so only their grid row goes. The
    ''' grid row is removed in every case.
    ''' </summary>
    Private Sub DeleteRow(ByVal PlanCodeID As Integer, ByVal iRow As Integer)

        Dim drow As DataRow
        If PlanCodeID > 0 Then
            For Each drow In mdtPlanCodes.Rows
                If (drow.RowState <> DataRowState.Deleted) Then
                    If CInt(drow("Sy_PlanCodeID")) = PlanCodeID Then
                        drow.Delete()
                    End If
                End If
            Next
        End If

        grdPCode.RemoveItem(iRow)

    End Sub

    ''' <summary>
    ''' Any user edit flags the row for SaveRecords. A row with no ID, such as the blank last row
    ''' left by SetupGrid, gets -1 so that SaveRecords treats it as new.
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
    ''' Starting an edit in column 9 on the last row appends another row with ID -1 and the flag
    ''' set, so a further row is ready below.
    ''' </summary>
    Private Sub grdPCode_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.BeforeEdit

        If grdPCode.Row = grdPCode.Rows.Count - 1 AndAlso grdPCode.Col = 9 Then
            mInsertPlanCodeID -= 1
            grdPCode.Rows.Add()
            grdPCode(grdPCode.Rows.Count - 1, 0) = -1
            grdPCode(grdPCode.Rows.Count - 1, 13) = True
        End If


    End Sub

    ''' <summary>
    ''' Calls SynXis.SY_PRATE once with a fixed date range and fixed arguments, passing arrResults
    ''' to it. Nothing is shown or kept here.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim dtResults As New DataTable
        Dim dtStart As Date
        Dim dtEnd As Date
        Dim arrResults As New ArrayList

        dtStart = #9/1/2004#
        dtEnd = #9/30/2004#
        SynXis.SY_PRATE(arrResults, dtStart, dtEnd, 6, "RACK", 0, False)

    End Sub

    ''' <summary>
    ''' Calls SynXis.PSPECIFIC once for a single fixed day with fixed arguments.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim dtResults As New DataTable
        Dim dtStart As Date
        Dim dtEnd As Date

        dtStart = #8/1/2004#
        dtEnd = #8/1/2004#
        SynXis.PSPECIFIC(dtStart, dtEnd, 6, "RACK")

    End Sub

    ''' <summary>
    ''' Calls SynXis.PGUARANTEE once over a fixed date range.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim dtResults As New DataTable
        Dim dtStart As Date
        Dim dtEnd As Date

        dtStart = #5/4/2004#
        dtEnd = #12/15/2005#
        SynXis.PGUARANTEE(dtStart, dtEnd, False)

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Dim dtResults As New DataTable
        Dim dtStart As Date
        Dim dtEnd As Date
        ' The PSTATUS calls run in order. The first one that throws skips the rest, and its
        ' message, source and stack trace are shown.
        Try
            dtStart = #8/25/2004#
            dtEnd = #8/25/2004#
            SynXis.PSTATUS(dtStart, dtEnd, 0, True)
            dtStart = #8/26/2004#
            dtEnd = #8/26/2004#
            SynXis.PSTATUS(dtStart, dtEnd, 0, True)
            dtStart = #8/27/2004#
            dtEnd = #8/27/2004#
            SynXis.PSTATUS(dtStart, dtEnd, 0, True)
            dtStart = #8/15/2004#
            dtEnd = #8/30/2004#
            SynXis.PSTATUS(dtStart, dtEnd, 0, True)
            dtStart = #8/15/2004#
            dtEnd = #8/30/2004#
            SynXis.PSTATUS(dtStart, dtEnd, 0, False)
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + vbCrLf + ex.Source + vbCrLf + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation, "PSTATUS")
        End Try
    End Sub

    ''' <summary>
    ''' Only column 2 is checked. For the listed plan codes a warning is shown, but e.Cancel is not
    ''' set, so the value is still accepted. UCase makes the match ignore case, so "hp" matches
    ''' "HP". Any exception is dropped, so this handler never blocks an edit.
    ''' </summary>
    Private Sub grdPCode_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdPCode.ValidateEdit
        Try
            Dim x As Integer
            x = e.Col

            Select Case x
                Case 2
                    Select Case UCase(grdPCode.Editor.Text)
                        Case "1G", "2G", "3G", "4G", "5G", "6G", "7G", "8G", "9G", "10G", "HP"
                            'msg: PlanCode '1G' should NOT be used with Two Way Interface!
                            MsgBox("PlanCode '" & UCase(grdPCode.Editor.Text) & "' " & m_sMsg_42_should_NOT_be_used_with_Two_Way_Interfa)

                        Case Else

                    End Select

                Case Else
                    'nothing to edit

            End Select

        Catch ex As Exception

        End Try

    End Sub


   
    ''' <summary>
    ''' Saves, reloads the grid, then finds the row whose plan code matches the one that was
    ''' selected and opens frm_SYSetPCPop in Populate mode for its ID. The reload replaces the grid
    ''' IDs with those in the newly loaded table, and the dialog opens only when the found row has
    ''' an ID above 0.
    ''' </summary>
    Private Sub btnPopulate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopulate.Click

        ' A blank cell reads as Nothing, which equals "" in VB, so a blank row does nothing.
        Dim sPlanCode As String = grdPCode(grdPCode.Row, 2)
        Dim row As Integer

        If sPlanCode <> "" Then
            SaveRecords()

            SetupGrid()

            ' Option Compare Text makes this match ignore case. If several rows match, the last
            ' one stays selected. If none matches, the check below fails and no dialog opens.
            For row = 1 To grdPCode.Rows.Count - 1
                If sPlanCode = grdPCode(row, 2) Then
                    grdPCode.Row = row
                End If
            Next

            ' show the discount code population window
            If sPlanCode = CStr(grdPCode(grdPCode.Row, 2)) AndAlso CType(grdPCode(grdPCode.Row, 0), Integer) > 0 Then

                Dim frmChoose As New frm_SYSetPCPop

                frmChoose.Mode = frm_SYSetPCPop.PopulateMode.Populate
                frmChoose.PlanCodeID = CType(grdPCode(grdPCode.Row, 0), Integer)

                ' ShowDialog blocks until the dialog closes. A form shown this way is not disposed
                ' on close, so Dispose is called afterwards.
                frmChoose.ShowDialog()
                frmChoose.Dispose()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Follows the same steps as btnPopulate_Click, but opens frm_SYSetPCPop in UnAssign mode.
    ''' </summary>
    Private Sub btnUnAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnAssign.Click

        Dim sPlanCode As String = grdPCode(grdPCode.Row, 2)
        Dim row As Integer

        If sPlanCode <> "" Then
            SaveRecords()

            SetupGrid()

            For row = 1 To grdPCode.Rows.Count - 1
                If sPlanCode = grdPCode(row, 2) Then
                    grdPCode.Row = row
                End If
            Next

            ' show the discount code population window
            If sPlanCode = CStr(grdPCode(grdPCode.Row, 2)) AndAlso CType(grdPCode(grdPCode.Row, 0), Integer) > 0 Then

                Dim frmChoose As New frm_SYSetPCPop

                frmChoose.Mode = frm_SYSetPCPop.PopulateMode.UnAssign
                frmChoose.PlanCodeID = CType(grdPCode(grdPCode.Row, 0), Integer)

                frmChoose.ShowDialog()
                frmChoose.Dispose()

            End If

        End If
    End Sub

    ''' <summary>
    ''' Works only on a row with an ID above 0 and reads the tax fields from the matching
    ''' mdtPlanCodes row, not from the grid. If the dialog returns OK, the new values are written to
    ''' that row and sent at once.
    ''' </summary>
    Private Sub btnTaxExempt_Click(sender As Object, e As EventArgs) Handles btnTaxExempt.Click
        If CType(grdPCode(grdPCode.Row, 0), Integer) > 0 Then
            Dim dvPlanCodes As DataView = New DataView(mdtPlanCodes, "SY_PlanCodeID=" & CType(grdPCode(grdPCode.Row, 0), String), "SY_PlanCodeID", DataViewRowState.CurrentRows)
            If dvPlanCodes.Count > 0 Then
                Dim drv As DataRowView = dvPlanCodes(0)
                ' Appending "" turns a null ExemptTaxReason into an empty string before CStr.
                Dim frmFroReserve As New frmFroResMulti(CInt(drv("TaxStatus")), CInt(drv("ExemptFixFee")), CInt(drv("ExemptFlatTax")), CStr(drv("ExemptTaxReason") & ""), CStr(drv("PlanCode")))
                frmFroReserve.Mode = 2
                If frmFroReserve.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    drv.BeginEdit()
                    drv("TaxStatus") = frmFroReserve.TaxStatus
                    drv("ExemptFixFee") = frmFroReserve.ExemptFixedFee
                    drv("ExemptFlatTax") = frmFroReserve.ExemptFlatTax
                    drv("ExemptTaxReason") = frmFroReserve.ExemptTaxReason
                    drv.EndEdit()
                    ' Only this row is written, so rows deleted but not yet saved stay pending.
                    ' Grid edits are not in the table until SaveRecords runs.
                    Dim dtChanges As DataTable = mdtPlanCodes.Clone()
                    ' ImportRow keeps the row's Modified state and original values, so UpdateTable
                    ' sees one changed row. AcceptChanges then clears only this row, leaving other
                    ' pending table changes for SaveRecords.
                    dtChanges.ImportRow(drv.Row)
                    Business.SynXis.UpdateTable(dtChanges)
                    drv.Row.AcceptChanges()
                End If
                frmFroReserve.Dispose()
                drv = Nothing
            End If
        End If

    End Sub
End Class
