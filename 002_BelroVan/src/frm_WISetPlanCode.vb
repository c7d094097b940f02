' Lets the user view and edit the table of plan codes in a grid and write the changes back. On
' load, SetupGrid fetches the table into mdtPlanCodes, copies each row into a grid row keyed by
' its ID in hidden column 0, and attaches lookup maps that show IDs and Booleans as text. Key and
' edit handlers add or remove grid rows and set the hidden column 13 flag on rows the user
' touches. SaveRecords later turns flagged rows into added or edited table rows, picks up
' Delete-key removals, and sends the changes in one update. The populate, unassign and tax buttons
' act on one saved plan code and open another dialog for it.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Public Class frm_WISetPlanCode

    ''' <summary>
    ''' Header and prompt text read by SetupGrid and the handlers when they run; being public they
    ''' can be replaced from outside, but a new header text shows only if it is assigned before
    ''' SetupGrid runs.
    ''' </summary>
    Public m_sMsg_7_VM_Disc As String = "VM Disc"
    Public m_sMsg_7_WI_Plan As String = "WI Plan"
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
    Public m_sMsg_42_should_NOT_be_used_with_WindSurfer_Interfa As String = "should NOT be used with WindSurfer Interface!"

    ''' <summary>
    ''' Plan-code table loaded by SetupGrid and edited in place: SaveRecords adds and edits its
    ''' rows, DeleteRow marks rows deleted, and the tax button edits one row. Grid rows are matched
    ''' to table rows through WI_PlanCodeID in grid column 0.
    ''' </summary>
    Private mdtPlanCodes As DataTable

    ''' <summary>
    ''' Lookup lists of ComboArray items (ID plus description) built by SetupComboBoxes and turned
    ''' into grid maps by MapComboBoxesToGrid.
    ''' </summary>
    Private marrDiscount As ArrayList
    Private marrYesNo As ArrayList
    Private marrMktSeg As ArrayList
    Private marrReasonCode As ArrayList
    Private marrRefCode As ArrayList

    Private mInsertPlanCodeID As Integer

    ''' <summary>
    ''' Set at the end of Load, so grdPCode_AfterEdit flags rows only for edits made after the grid
    ''' has been filled.
    ''' </summary>
    Private m_bFormLoaded As Boolean
    Private m_StartLoc As Point = New Point(0, 0)

    Private m_bChangesApplied As Boolean

    ''' <summary>
    ''' Position applied in Load; set it before the form is shown, otherwise Load moves the form to
    ''' (0, 0).
    ''' </summary>
    Public Property StartingLoc() As Point
        Get
            Return m_StartLoc
        End Get
        Set(ByVal value As Point)
            m_StartLoc = value
        End Set
    End Property

    ''' <summary>
    ''' m_bFormLoaded is turned on only after the grid is filled, which is what lets
    ''' grdPCode_AfterEdit start flagging edits.
    ''' </summary>
    Private Sub frm_ILSetPlanCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Location = m_StartLoc

        SetupGrid()

        mInsertPlanCodeID = -1

        m_bFormLoaded = True
    End Sub

    ''' <summary>
    ''' Reloads the table and rebuilds the grid from it. btnPopulate and btnUnAssign call it again
    ''' right after a save, which clears every change flag and brings new rows back with the IDs
    ''' read from the store instead of -1.
    ''' </summary>
    Private Sub SetupGrid()

        mdtPlanCodes = WindSurfer.GetPlanCodes("")

        ' Resets the grid to the header row plus one row; each table row then appends a grid row
        ' but is written one row higher (iRow + 1), so the blank row always ends up last, ready
        ' for a new entry. Example: 3 table rows fill rows 1 to 3 and leave row 4 empty.
        grdPCode.Rows.Count = 2
        grdPCode.Cols.Item(0).AllowEditing = False
        grdPCode.Cols(0).Visible = False

        ' Column 13 is the hidden changed flag: False for loaded rows, True once a handler adds
        ' the row or the user edits it.
        grdPCode.Cols.Item(13).AllowEditing = False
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

        grdPCode(0, 1) = m_sMsg_7_VM_Disc
        grdPCode(0, 2) = m_sMsg_7_WI_Plan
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

        ' Column layout used by every method: 0 ID, 1 discount code, 2 plan code, 3 description, 4
        ' active, 5 last room, 6 participation, 7 market segment, 8 reason, 9 referral, 10 and 11
        ' update flags, 12 private, 13 changed flag.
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

        Dim iRow As Integer

        For iRow = 0 To mdtPlanCodes.Rows.Count - 1
            grdPCode.Rows.Add()
            grdPCode(iRow + 1, 0) = CInt(mdtPlanCodes.Rows(iRow)("WI_PlanCodeID"))
            grdPCode(iRow + 1, 1) = CInt(mdtPlanCodes.Rows(iRow)("DiscountCodeID"))
            grdPCode(iRow + 1, 2) = mdtPlanCodes.Rows(iRow)("PlanCode")
            grdPCode(iRow + 1, 3) = mdtPlanCodes.Rows(iRow)("PlanCodeDesc")
            grdPCode(iRow + 1, 4) = CBool(mdtPlanCodes.Rows(iRow)("Active"))
            grdPCode(iRow + 1, 5) = CBool(mdtPlanCodes.Rows(iRow)("LastRoomInvReq"))
            grdPCode(iRow + 1, 6) = CBool(mdtPlanCodes.Rows(iRow)("ParticipationReq"))
            ' A missing lookup is stored as Nothing rather than DBNull; SaveRecords reads an empty
            ' cell as no value and writes DBNull back.
            If mdtPlanCodes.Rows(iRow)("MarketSegmentID") IsNot Convert.DBNull Then
                grdPCode(iRow + 1, 7) = CInt(mdtPlanCodes.Rows(iRow)("MarketSegmentID"))
            Else
                grdPCode(iRow + 1, 7) = Nothing
            End If
            If mdtPlanCodes.Rows(iRow)("ReasonCodeID") IsNot Convert.DBNull Then
                grdPCode(iRow + 1, 8) = CInt(mdtPlanCodes.Rows(iRow)("ReasonCodeID"))
            Else
                grdPCode(iRow + 1, 8) = Nothing
            End If
            If mdtPlanCodes.Rows(iRow)("ReferralMethodID") IsNot Convert.DBNull Then
                grdPCode(iRow + 1, 9) = CInt(mdtPlanCodes.Rows(iRow)("ReferralMethodID"))
            Else
                grdPCode(iRow + 1, 9) = Nothing
            End If
            grdPCode(iRow + 1, 10) = CBool(mdtPlanCodes.Rows(iRow)("UpdateCRSRates"))
            grdPCode(iRow + 1, 11) = CBool(mdtPlanCodes.Rows(iRow)("UpdateCRSStatus"))
            grdPCode(iRow + 1, 12) = CBool(mdtPlanCodes.Rows(iRow)("RatePrivate"))
            ' Loaded rows start unflagged, so SaveRecords leaves them untouched unless the user
            ' edits them.
            grdPCode(iRow + 1, 13) = False
        Next
    End Sub

    ''' <summary>
    ''' Each lookup list is built in its own Try, so one failed query leaves only that column with
    ''' an empty list and the form still loads. The last three calls also pass a condition such as
    ''' SegmentActive=1.
    ''' </summary>
    Private Sub SetupComboBoxes()

        Try
            marrDiscount = Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "", True)

        Catch
            marrDiscount = New ArrayList()
        End Try

        Try
            ' Insert at index 0 puts each new item first, so the list ends as Yes, then No.
            marrYesNo = New ArrayList(3)
            marrYesNo.Insert(0, New ComboArray(m_sMsg_2_No, 0))
            marrYesNo.Insert(0, New ComboArray(m_sMsg_3_Yes, 1))

        Catch
        End Try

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

    ''' <summary>
    ''' Builds ID-to-text maps so cells keep storing IDs or Booleans while showing descriptions.
    ''' Hashtable.Add throws on a repeated key, so each list must hold distinct IDs.
    ''' </summary>
    Private Sub MapComboBoxesToGrid()

        Dim mhDiscount As Hashtable = New Hashtable
        Dim mhYesNo As Hashtable = New Hashtable
        Dim mhReasonCode As Hashtable = New Hashtable
        Dim mhRefCode As Hashtable = New Hashtable
        Dim mhMktSeg As Hashtable = New Hashtable

        For Each element As ComboArray In marrDiscount
            mhDiscount.Add(element.ID, element.Description)
        Next

        For Each element As ComboArray In marrYesNo
            ' Yes/No IDs become Boolean keys (0 gives False, 1 gives True), matching the Boolean
            ' columns the map is attached to.
            mhYesNo.Add(element.ID <> 0, element.Description)
        Next

        For Each element As ComboArray In marrMktSeg
            mhMktSeg.Add(element.ID, element.Description)
        Next

        For Each element As ComboArray In marrReasonCode
            mhReasonCode.Add(element.ID, element.Description)
        Next

        For Each element As ComboArray In marrRefCode
            mhRefCode.Add(element.ID, element.Description)
        Next

        ' Column 4 (Active) gets no map; columns 5, 6 and 10 to 12 share the one Yes/No table.
        grdPCode.Cols(1).DataMap = mhDiscount
        grdPCode.Cols(5).DataMap = mhYesNo
        grdPCode.Cols(6).DataMap = mhYesNo
        grdPCode.Cols(7).DataMap = mhMktSeg
        grdPCode.Cols(8).DataMap = mhReasonCode
        grdPCode.Cols(9).DataMap = mhRefCode
        grdPCode.Cols(10).DataMap = mhYesNo
        grdPCode.Cols(11).DataMap = mhYesNo
        grdPCode.Cols(12).DataMap = mhYesNo
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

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

    ''' <summary>
    ''' If SaveRecords throws, the exception leaves this handler before DialogResult is set, so the
    ''' form stays open with the edits still in the grid.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        SaveRecords()

        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    ''' <summary>
    ''' Walks the grid and applies each flagged row with a positive discount code to mdtPlanCodes:
    ''' ID -1 means a new table row, any other ID edits the matching row. Deletions are then
    ''' detected and the table's changes go out in one update. The grid's flags and -1 IDs are left
    ''' as they are; callers that keep the form open rebuild the grid with SetupGrid afterwards.
    ''' </summary>
    Private Sub SaveRecords()

        Dim iRow As Integer
        Dim dvChange As DataView
        Dim dr As DataRow
        Dim rowView As DataRowView
        Dim dtChanges As DataTable
        Dim bAnyChanges As Boolean

        For iRow = 1 To grdPCode.Rows.Count - 1
            ' The flag is Boolean and CInt(True) is -1 in Visual Basic, so this selects the
            ' flagged rows.
            If CInt(grdPCode(iRow, 13)) = -1 Then
                ' Rows without a chosen discount code, such as empty rows appended by the key
                ' handlers, are skipped; Trim turns an empty cell into "" so CInt never sees a
                ' blank.
                If Trim(grdPCode(iRow, 1)) <> "" Then
                    If CInt(grdPCode(iRow, 1)) > 0 Then
                        If CInt(grdPCode(iRow, 0)) = -1 Then
                            bAnyChanges = True
                            dr = mdtPlanCodes.NewRow
                            dr("DiscountCodeID") = CInt(grdPCode(iRow, 1))
                            dr("PlanCode") = CStr(grdPCode(iRow, 2))
                            If CStr(grdPCode(iRow, 3)) <> "" Then
                                dr("PlanCodeDesc") = CStr(grdPCode(iRow, 3))
                            Else
                                dr("PlanCodeDesc") = " "
                            End If
                            ' Blank or "0" cells take defaults. A new row with only a discount
                            ' code and plan code is saved with Active, LastRoomInvReq and
                            ' ParticipationReq True, the three lookups DBNull, both update flags
                            ' False (CBool of an empty cell) and RatePrivate False. A box the user
                            ' cleared reads "False", not "0", so it keeps False.
                            If CStr(grdPCode(iRow, 4)) = "" OrElse CStr(grdPCode(iRow, 4)) = "0" Then
                                dr("Active") = True
                            Else
                                dr("Active") = CBool(grdPCode(iRow, 4))
                            End If
                            If CStr(grdPCode(iRow, 5)) = "" OrElse CStr(grdPCode(iRow, 5)) = "0" Then
                                dr("LastRoomInvReq") = True
                            Else
                                dr("LastRoomInvReq") = CBool(grdPCode(iRow, 5))
                            End If
                            If CStr(grdPCode(iRow, 6)) = "" OrElse CStr(grdPCode(iRow, 6)) = "0" Then
                                dr("ParticipationReq") = True
                            Else
                                dr("ParticipationReq") = CBool(grdPCode(iRow, 6))
                            End If
                            If CStr(grdPCode(iRow, 7)) = "" OrElse CStr(grdPCode(iRow, 7)) = "0" Then
                                dr("MarketSegmentID") = DBNull.Value
                            Else
                                dr("MarketSegmentID") = CInt(grdPCode(iRow, 7))
                            End If
                            If CStr(grdPCode(iRow, 8)) = "" OrElse CStr(grdPCode(iRow, 8)) = "0" Then
                                dr("ReasonCodeID") = DBNull.Value
                            Else
                                dr("ReasonCodeID") = CInt(grdPCode(iRow, 8))
                            End If
                            If CStr(grdPCode(iRow, 9)) = "" OrElse CStr(grdPCode(iRow, 9)) = "0" Then
                                dr("ReferralMethodID") = DBNull.Value
                            Else
                                dr("ReferralMethodID") = CInt(grdPCode(iRow, 9))
                            End If
                            dr("UpdateCRSRates") = CBool(grdPCode(iRow, 10))
                            dr("UpdateCRSStatus") = CBool(grdPCode(iRow, 11))
                            mdtPlanCodes.Rows.Add(dr)
                            ' RatePrivate is set after Rows.Add; the row is already in the table,
                            ' so the value still goes out with the added row.
                            If CStr(grdPCode(iRow, 12)) = "" OrElse CStr(grdPCode(iRow, 12)) = "0" Then
                                dr("RatePrivate") = False
                            Else
                                dr("RatePrivate") = CBool(grdPCode(iRow, 12))
                            End If

                        Else
                            ' Existing row: the DataView filters on its ID, so the loop normally
                            ' edits one row. Its Boolean cells were filled on load, so they are
                            ' converted directly without defaults.
                            bAnyChanges = True
                            If CStr(grdPCode(iRow, 0)) <> "" AndAlso Trim(grdPCode(iRow, 1)) <> "" Then
                                If CInt(grdPCode(iRow, 1)) > 0 Then
                                    dvChange = New DataView(mdtPlanCodes, "WI_PlanCodeID=" & CStr(grdPCode(iRow, 0)), "WI_PlanCodeID", DataViewRowState.CurrentRows)
                                    For Each rowView In dvChange

                                        rowView.BeginEdit()
                                        rowView("DiscountCodeID") = CInt(grdPCode(iRow, 1))
                                        rowView("PlanCode") = CStr(grdPCode(iRow, 2))
                                        If CStr(grdPCode(iRow, 3)) <> "" Then
                                            rowView("PlanCodeDesc") = CStr(grdPCode(iRow, 3))
                                        Else
                                            rowView("PlanCodeDesc") = " "
                                        End If
                                        rowView("Active") = CBool(grdPCode(iRow, 4))
                                        rowView("LastRoomInvReq") = CBool(grdPCode(iRow, 5))
                                        rowView("ParticipationReq") = CBool(grdPCode(iRow, 6))
                                        ' An empty or "0" lookup cell becomes DBNull, the reverse
                                        ' of how SetupGrid loaded a missing value.
                                        If Trim(grdPCode(iRow, 7)) <> "" And Trim(grdPCode(iRow, 7)) <> "0" Then
                                            rowView("MarketSegmentID") = CInt(grdPCode(iRow, 7))
                                        Else
                                            rowView("MarketSegmentID") = DBNull.Value
                                        End If
                                        If Trim(grdPCode(iRow, 8)) <> "" And Trim(grdPCode(iRow, 8)) <> "0" Then
                                            rowView("ReasonCodeID") = CInt(grdPCode(iRow, 8))
                                        Else
                                            rowView("ReasonCodeID") = DBNull.Value
                                        End If
                                        If Trim(grdPCode(iRow, 9)) <> "" And Trim(grdPCode(iRow, 9)) <> "0" Then
                                            rowView("ReferralMethodID") = CInt(grdPCode(iRow, 9))
                                        Else
                                            rowView("ReferralMethodID") = DBNull.Value
                                        End If
                                        rowView("UpdateCRSRates") = CBool(grdPCode(iRow, 10))
                                        rowView("UpdateCRSStatus") = CBool(grdPCode(iRow, 11))
                                        If CStr(grdPCode(iRow, 12)) = "" OrElse CStr(grdPCode(iRow, 12)) = "0" Then
                                            rowView("RatePrivate") = False
                                        Else
                                            rowView("RatePrivate") = CBool(grdPCode(iRow, 12))
                                        End If
                                        rowView.EndEdit()
                                    Next
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next

        ' Removals from DeleteRow flag no grid row, so they are found here by row state; without
        ' this a session with only deletions would send nothing.
        For Each dr In mdtPlanCodes.Rows
            If dr.RowState = DataRowState.Deleted Then
                bAnyChanges = True
                Exit For
            End If
        Next

        ' GetChanges keeps only added, modified and deleted rows; the AcceptChanges after a
        ' successful update clears those states so a later save, for example from another button,
        ' does not send them again.
        If bAnyChanges Then
            dtChanges = mdtPlanCodes.GetChanges
            ' If UpdateTable throws, added rows are removed so the still flagged grid rows add
            ' them again, and other changes stay pending.
            Try
                WindSurfer.UpdateTable(dtChanges)
            Catch
                For i As Integer = mdtPlanCodes.Rows.Count - 1 To 0 Step -1
                    If mdtPlanCodes.Rows(i).RowState = DataRowState.Added Then mdtPlanCodes.Rows.RemoveAt(i)
                Next
                Throw
            End Try
            mdtPlanCodes.AcceptChanges()
        End If

    End Sub

    ''' <summary>
    ''' Insert always appends a row; Down and Return append only from the last row. New rows get ID
    ''' -1 and a True flag, which SaveRecords reads as a new plan code, but they are skipped until a
    ''' discount code is chosen.
    ''' </summary>
    Private Sub grdPCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdPCode.KeyDown
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Insert
                grdPCode.Rows.Add()
                grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                grdPCode(grdPCode.Rows.Count - 1, 13) = True
                mInsertPlanCodeID -= 1
            Case Windows.Forms.Keys.Down, Windows.Forms.Keys.Return
                If grdPCode.Row = grdPCode.Rows.Count - 1 Then
                    grdPCode.Rows.Add()
                    grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                    grdPCode(grdPCode.Rows.Count - 1, 13) = True
                    mInsertPlanCodeID -= 1
                End If
            Case Windows.Forms.Keys.Delete
                ' Acts only when no cell editor is open, so pressing Delete while typing in a cell
                ' does not remove the row.
                If grdPCode.Editor Is Nothing Then
                    If MsgBox(m_sMsg_6_Remove & " " & CStr(grdPCode(grdPCode.Row, 2)) & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = vbYes Then
                        DeleteRow(CInt(grdPCode(grdPCode.Row, 0)), grdPCode.Row)
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Saved rows (ID above 0) are marked deleted in the table so SaveRecords sends the removal;
    ''' rows with ID -1 exist only in the grid and are just removed from it. Rows already deleted
    ''' are skipped because reading a field of a deleted DataRow throws.
    ''' </summary>
    Private Sub DeleteRow(ByVal PlanCodeID As Integer, ByVal iRow As Integer)
        Dim dr As DataRow

        If PlanCodeID > 0 Then
            For Each dr In mdtPlanCodes.Rows
                If dr.RowState <> DataRowState.Deleted Then
                    If CInt(dr("WI_PlanCodeID")) = PlanCodeID Then
                        dr.Delete()
                    End If
                End If
            Next
        End If

        grdPCode.RemoveItem(iRow)

    End Sub

    ''' <summary>
    ''' Any finished edit flags the row; a row with no ID, such as the blank last row left by
    ''' SetupGrid, gets -1 so SaveRecords treats it as new.
    ''' </summary>
    Private Sub grdPCode_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.AfterEdit
        If m_bFormLoaded Then
            grdPCode(e.Row, 13) = True
            If CStr(grdPCode(e.Row, 0)) = "" Then
                grdPCode(e.Row, 0) = -1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starting an edit in column 9 of the last row appends a fresh row below, flagged and with ID
    ''' -1, so another entry can follow.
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
    ''' Warns when a plan code from a fixed list is typed in column 2; e.Cancel is never set, so the
    ''' code is still accepted and can be saved. Any exception here is swallowed, so validation
    ''' never interrupts editing.
    ''' </summary>
    Private Sub grdPCode_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdPCode.ValidateEdit

        Try
            Select Case e.Col
                Case 2
                    Select Case UCase(grdPCode.Editor.Text)
                        Case "1G", "2G", "3G", "4G", "5G", "6G", "7G", "8G", "9G", "10G", "HP"
                            MsgBox(m_sMsg_8_PlanCode & " '" & UCase(grdPCode.Editor.Text) & "' " & m_sMsg_42_should_NOT_be_used_with_WindSurfer_Interfa)
                    End Select
                Case Else
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves first so a new plan code gets a stored ID, reloads the grid, then finds the row again
    ''' by plan code because the reload can change row positions. Option Compare Text makes the
    ''' match case-insensitive, and with duplicate codes the last match wins. The dialog opens only
    ''' if a row with that code and a positive ID was found.
    ''' </summary>
    Private Sub btnPopulate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPopulate.Click

        Dim sPlanCode As String, i As Integer
        Dim frmPop As frm_WISetPCPop

        sPlanCode = CStr(grdPCode(grdPCode.Row, 2))

        If sPlanCode <> "" Then

            SaveRecords()
            SetupGrid()

            For i = 1 To grdPCode.Rows.Count - 1
                If sPlanCode = grdPCode(i, 2) Then
                    grdPCode.Row = i
                End If
            Next

            If sPlanCode = CStr(grdPCode(grdPCode.Row, 2)) AndAlso CInt(grdPCode(grdPCode.Row, 0)) > 0 Then
                frmPop = New frm_WISetPCPop

                frmPop.Mode = frm_WISetPCPop.PopulateMode.Populate
                frmPop.PlanCodeID = CInt(grdPCode(grdPCode.Row, 0))
                frmPop.ShowDialog()
                frmPop.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same steps as btnPopulate_Click, opening the dialog in UnAssign mode.
    ''' </summary>
    Private Sub btnUnAssign_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUnAssign.Click

        Dim sPlanCode As String, i As Integer
        Dim frmPop As frm_WISetPCPop

        sPlanCode = CStr(grdPCode(grdPCode.Row, 2))

        If sPlanCode <> "" Then

            SaveRecords()
            SetupGrid()

            For i = 1 To grdPCode.Rows.Count - 1
                If sPlanCode = grdPCode(i, 2) Then
                    grdPCode.Row = i
                End If
            Next

            If sPlanCode = CStr(grdPCode(grdPCode.Row, 2)) AndAlso CInt(grdPCode(grdPCode.Row, 0)) > 0 Then
                frmPop = New frm_WISetPCPop

                frmPop.Mode = frm_WISetPCPop.PopulateMode.UnAssign
                frmPop.PlanCodeID = CInt(grdPCode(grdPCode.Row, 0))
                frmPop.ShowDialog()
                frmPop.Dispose()
            End If
        End If
    End Sub

    Private Sub btnTaxExempt_Click(sender As Object, e As EventArgs) Handles btnTaxExempt.Click

        ' Only saved plan codes (ID above 0) are handled, and the tax fields come from the table
        ' row, not from the grid.
        If CInt(grdPCode(grdPCode.Row, 0)) > 0 Then

            Dim dv As New DataView(mdtPlanCodes, "WI_PlanCodeID=" & CStr(grdPCode(grdPCode.Row, 0)), "WI_PlanCodeID", DataViewRowState.CurrentRows)
            If dv.Count > 0 Then
                Dim rowView As DataRowView = dv.Item(0)

                ' Appending "" turns a DBNull reason into an empty string, while the three numeric
                ' fields go through CInt directly.
                Dim frmFroTax As New frmFroResMulti(CInt(rowView("TaxStatus")), CInt(rowView("ExemptFixFee")), CInt(rowView("ExemptFlatTax")),
                                                    rowView("ExemptTaxReason") & "", CStr(rowView("PlanCode")))

                frmFroTax.Mode = frmFroResMulti.FormMode.RevenueTax

                If frmFroTax.ShowDialog(Me) = DialogResult.OK Then
                    rowView.BeginEdit()
                    rowView("TaxStatus") = frmFroTax.TaxStatus
                    rowView("ExemptFixFee") = frmFroTax.ExemptFixedFee
                    rowView("ExemptFlatTax") = frmFroTax.ExemptFlatTax
                    rowView("ExemptTaxReason") = frmFroTax.ExemptTaxReason
                    rowView.EndEdit()

                    ' Only this plan's row is written, so other pending table changes, such as
                    ' plans removed with the Delete key, are not saved here.
                    Dim dtChanges As DataTable = mdtPlanCodes.Clone()
                    ' ImportRow copies the row together with its Modified state, so the update
                    ' sees it as an edit; AcceptChanges on the row afterwards keeps a later
                    ' SaveRecords from sending it again.
                    dtChanges.ImportRow(rowView.Row)
                    Expedia.UpdateTable(dtChanges)
                    rowView.Row.AcceptChanges()
                End If
                frmFroTax.Dispose()
                rowView = Nothing
            End If
        End If

    End Sub

End Class
