' Lets the user edit plan code records in a grid dialog and write the edits back through
' Business.Expedia.UpdateTable. SetupGrid loads the records into mdtPlanCodes and copies each one
' into a grid row. Column 0 of each row holds its hidden ID and column 13 a hidden changed flag,
' and lookup maps from SetupComboBoxes and MapComboBoxesToGrid make cells show descriptions. Key
' and edit handlers add rows with ID -1, set the changed flag, or mark table rows deleted.
' SaveRecords then turns the flagged grid rows into table inserts and updates and saves only the
' changed rows. The populate and unassign buttons save and reload before opening frm_TCSetPCPop,
' while the tax exempt button edits and saves one saved row by itself.
Option Compare Text

Imports BelroVan.Business.Utility
Imports C1.Win.C1FlexGrid

Public Class frm_TCSetPlanCode

    'Arrays for Dropdown Hash Tables
    Private mdtPlanCodes As DataTable
    ''' <summary>
    ''' Lookup lists of Business.ComboArray items with an ID and a Description, which
    ''' MapComboBoxesToGrid turns into column maps; a list is left empty when its lookup fails to
    ''' build.
    ''' </summary>
    Private marrDiscount As ArrayList
    Private marrYesNo As ArrayList
    Private marrMktSeg As ArrayList
    Private marrReasonCode As ArrayList
    Private marrRefCode As ArrayList

    'For Insert Row
    Private mInsertPlanCodeID As Integer

    ''' <summary>
    ''' Set at the end of Load, so grdPCode_AfterEdit only flags rows once the grid has been filled.
    ''' </summary>
    Private m_bFormLoaded As Boolean

    Private m_StartLoc As New Point(0, 0)

    'Indication of changes allowed to be made in rates/codes table
    Private m_bChangesApplied As Boolean

    ''' <summary>
    ''' Read only by the Load handler, which copies it to Location once, so it must be set before
    ''' the form is shown; setting it later does not move an open form.
    ''' </summary>
    Public Property StartingLoc() As Point
        Get
            Return m_StartLoc
        End Get

        Set(ByVal Value As Point)
            m_StartLoc = Value
        End Set
    End Property


    Private Sub frm_TCSetPlanCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Location = m_StartLoc

        'Load the grid
        SetupGrid()
        'work around to 'ADD' key on the beforeedit sub
        mInsertPlanCodeID = -1

        m_bFormLoaded = True

    End Sub

    ''' <summary>
    ''' Reloads the plan codes from Business.TravelClick.GetPlanCodes into a new mdtPlanCodes and
    ''' rebuilds the grid from them, so unsaved table changes are dropped. btnPopulate and
    ''' btnUnAssign call it after SaveRecords so that saved rows come back with their stored IDs.
    ''' </summary>
    Private Sub SetupGrid()

        mdtPlanCodes = Business.TravelClick.GetPlanCodes("")

        ' Resets the grid to the header row plus one data row. The loop then adds one row per
        ' record but fills row i + 1, so records land in rows 1 to n and the last row stays blank
        ' for entry. Example: 3 records give rows 0 to 4, with data in rows 1 to 3 and blank row
        ' 4.
        grdPCode.Rows.Count = 2

        ' Column 0 holds TC_PlanCodeID, set to -1 for rows not yet saved, and column 13 holds the
        ' changed flag. Both are hidden from the user and not editable, and every handler below
        ' reads these two positions.
        grdPCode.Cols(0).AllowEditing = False
        grdPCode.Cols(0).Visible = False
        grdPCode.Cols(13).AllowEditing = False
        grdPCode.Cols(13).Visible = False

        PaintGrid(grdPCode, 0, 1, 0, grdPCode.Cols.Count - 1, -1, -1, -1, -1)

        'Set your Columns Widths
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

        'alignment of headings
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

        'Set Headers
        grdPCode(0, 1) = "VM Disc"
        grdPCode(0, 2) = "TC Plan"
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

        ' Column types must match the lookup keys: integer IDs for columns 1 and 7 to 9, and
        ' Boolean for the Yes/No columns, whose map is keyed by True and False.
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

        'call function to set up the combo boxes
        SetupComboBoxes()

        Dim i As Integer

        For i = 0 To mdtPlanCodes.Rows.Count - 1
            grdPCode.Rows.Add()
            grdPCode(i + 1, 0) = CInt(mdtPlanCodes.Rows(i).Item("TC_PlanCodeID"))
            grdPCode(i + 1, 1) = CInt(mdtPlanCodes.Rows(i).Item("DiscountCodeID"))
            grdPCode(i + 1, 2) = mdtPlanCodes.Rows(i).Item("PlanCode")
            grdPCode(i + 1, 3) = mdtPlanCodes.Rows(i).Item("PlanCodeDesc")
            grdPCode(i + 1, 4) = CBool(mdtPlanCodes.Rows(i).Item("Active"))
            grdPCode(i + 1, 5) = CBool(mdtPlanCodes.Rows(i).Item("LastRoomInvReq"))
            grdPCode(i + 1, 6) = CBool(mdtPlanCodes.Rows(i).Item("ParticipationReq"))
            ' DBNull lookups are loaded as Nothing, which SaveRecords later reads as an empty
            ' string and writes back as DBNull.
            If mdtPlanCodes.Rows(i).Item("MarketSegmentID") IsNot System.Convert.DBNull Then
                grdPCode(i + 1, 7) = CInt(mdtPlanCodes.Rows(i).Item("MarketSegmentID"))
            Else
                grdPCode(i + 1, 7) = Nothing
            End If
            If mdtPlanCodes.Rows(i).Item("ReasonCodeID") IsNot System.Convert.DBNull Then
                grdPCode(i + 1, 8) = CInt(mdtPlanCodes.Rows(i).Item("ReasonCodeID"))
            Else
                grdPCode(i + 1, 8) = Nothing
            End If
            If mdtPlanCodes.Rows(i).Item("ReferralMethodID") IsNot System.Convert.DBNull Then
                grdPCode(i + 1, 9) = CInt(mdtPlanCodes.Rows(i).Item("ReferralMethodID"))
            Else
                grdPCode(i + 1, 9) = Nothing
            End If
            grdPCode(i + 1, 10) = CBool(mdtPlanCodes.Rows(i).Item("UpdateCRSRates"))
            grdPCode(i + 1, 11) = CBool(mdtPlanCodes.Rows(i).Item("UpdateCRSStatus"))
            grdPCode(i + 1, 12) = CBool(mdtPlanCodes.Rows(i).Item("RatePrivate"))
            'New Condition for checking row state
            grdPCode(i + 1, 13) = False
        Next i

    End Sub

    ''' <summary>
    ''' Each lookup is built separately, so a failure in one leaves that list empty without stopping
    ''' the others.
    ''' </summary>
    Private Sub SetupComboBoxes()
        Try
            marrDiscount = Business.Utility.BuildComboArray( _
            "DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "", True)
        Catch
            marrDiscount = New ArrayList()
        End Try

        Try
            ' Each Insert at index 0 pushes the earlier item down, so the list ends as Yes (1)
            ' followed by No (0).
            marrYesNo = New ArrayList(3)
            marrYesNo.Insert(0, New Business.ComboArray("No", 0))
            marrYesNo.Insert(0, New Business.ComboArray("Yes", 1))
        Catch
        End Try

        Try
            marrMktSeg = Business.Utility.BuildComboArray( _
            "SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "SegmentActive=1", "", True)
        Catch
            marrMktSeg = New ArrayList()
        End Try

        Try
            marrReasonCode = Business.Utility.BuildComboArray( _
            "SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "ReasonActive=1", "", True)
        Catch
            marrReasonCode = New ArrayList()
        End Try

        Try
            marrRefCode = Business.Utility.BuildComboArray( _
            "SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "ReferralActive=1", "", True)
        Catch
            marrRefCode = New ArrayList()
        End Try

        MapComboBoxesToGrid()

    End Sub

    ''' <summary>
    ''' Builds one ID-to-Description Hashtable per lookup and sets it as a column DataMap, so cells
    ''' store IDs while showing descriptions. Hashtable.Add throws on a repeated ID, and these loops
    ''' run outside the Try blocks of SetupComboBoxes, so such an error reaches SetupGrid.
    ''' </summary>
    Private Sub MapComboBoxesToGrid()

        Dim combo As Business.ComboArray

        Dim combDiscount As New Hashtable
        Dim combYesNo As New Hashtable
        Dim combReasonCode As New Hashtable
        Dim combRefCode As New Hashtable
        Dim combMktSegment As New Hashtable

        For Each combo In marrDiscount
            combDiscount.Add(combo.ID, combo.Description)
        Next
        ' Keys go through CBool, so 1 maps to True and 0 to False, matching the Boolean columns
        ' this map is attached to.
        For Each combo In marrYesNo
            combYesNo.Add(CBool(combo.ID), combo.Description)
        Next
        For Each combo In marrMktSeg
            combMktSegment.Add(combo.ID, combo.Description)
        Next
        For Each combo In marrReasonCode
            combReasonCode.Add(combo.ID, combo.Description)
        Next
        For Each combo In marrRefCode
            combRefCode.Add(combo.ID, combo.Description)
        Next
        'Set up the combo boxes  

        grdPCode.Cols(1).DataMap = combDiscount
        ' One Yes/No map is shared by five columns, and column 4 gets no map at all.
        grdPCode.Cols(5).DataMap = combYesNo
        grdPCode.Cols(6).DataMap = combYesNo
        grdPCode.Cols(7).DataMap = combMktSegment
        grdPCode.Cols(8).DataMap = combReasonCode
        grdPCode.Cols(9).DataMap = combRefCode
        grdPCode.Cols(10).DataMap = combYesNo
        grdPCode.Cols(11).DataMap = combYesNo
        grdPCode.Cols(12).DataMap = combYesNo

    End Sub

    ''' <summary>
    ''' Nothing is saved here: grid edits and rows marked deleted by DeleteRow exist only in memory
    ''' and are lost when the form closes.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hover images come from the frmSAM_pic form's picture boxes: the _B image while the pointer
    ''' is over a button and the _G image once it leaves.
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

    ''' <summary>
    ''' If SaveRecords throws, the exception leaves this handler before DialogResult and Close run,
    ''' so the form stays open and keeps its grid edits.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        SaveRecords()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Walks every grid row flagged in column 13. A row whose column 0 is -1 is written into
    ''' mdtPlanCodes as a new row, and any other row updates the table row with the same ID. Only
    ''' the changed table rows are then sent to Business.Expedia.UpdateTable. Rows without a
    ''' positive discount in column 1 are skipped on both paths, and a save happens only if
    ''' something was inserted, updated or deleted.
    ''' </summary>
    Private Sub SaveRecords()
        'Update dataset and existing plancode records
        Dim iRow As Integer
        Dim drv As DataRowView

        Dim d_iChangesApplied As Boolean

        Dim dv As DataView
        Dim dr As DataRow

        For iRow = 1 To grdPCode.Rows.Count - 1
            ' The flag column is Boolean and CInt(True) is -1 in Visual Basic, so this test picks
            ' changed rows; unflagged rows give 0 and are skipped.
            If CInt(grdPCode(iRow, 13)) = -1 Then
                ' A missing or zero discount drops the row from the save. For example, a new row
                ' with only a plan code typed in stays in the grid but is not written.
                If Trim((grdPCode(iRow, 1))) <> "" Then
                    If CInt((grdPCode(iRow, 1))) > 0 Then
                        If CInt((grdPCode(iRow, 0))) = -1 Then
                            d_iChangesApplied = True
                            'Insert
                            dr = mdtPlanCodes.NewRow
                            dr("DiscountCodeID") = CInt((grdPCode(iRow, 1)))
                            dr("PlanCode") = CStr(grdPCode(iRow, 2))
                            If CStr(grdPCode(iRow, 3)) <> "" Then
                                dr("PlanCodeDesc") = CStr(grdPCode(iRow, 3))
                            Else
                                ' A blank description is stored as a single space instead of an
                                ' empty value; the update branch does the same.
                                dr("PlanCodeDesc") = " "
                            End If
                            ' In a new row an untouched cell reads as an empty string, so the flag
                            ' defaults to 1. A cleared checkbox reads as "False", not "0", so it
                            ' is kept as False.
                            If CStr(grdPCode(iRow, 4)) = "" Or CStr(grdPCode(iRow, 4)) = "0" Then
                                dr("Active") = 1
                            Else
                                dr("Active") = CBool(grdPCode(iRow, 4))
                            End If
                            If CStr(grdPCode(iRow, 5)) = "" Or CStr(grdPCode(iRow, 5)) = "0" Then
                                dr("LastRoomInvReq") = 1
                            Else
                                dr("LastRoomInvReq") = CBool(grdPCode(iRow, 5))
                            End If
                            If CStr(grdPCode(iRow, 6)) = "" Or CStr(grdPCode(iRow, 6)) = "0" Then
                                dr("ParticipationReq") = 1
                            Else
                                dr("ParticipationReq") = CBool(grdPCode(iRow, 6))
                            End If
                            ' An empty or 0 lookup is stored as DBNull, the reverse of how
                            ' SetupGrid loads null lookups.
                            If CStr(grdPCode(iRow, 7)) = "" Or CStr(grdPCode(iRow, 7)) = "0" Then
                                dr("MarketSegmentID") = System.Convert.DBNull
                            Else

                                dr("MarketSegmentID") = CInt((grdPCode(iRow, 7)))
                            End If
                            If CStr(grdPCode(iRow, 8)) = "" Or CStr(grdPCode(iRow, 8)) = "0" Then
                                dr("ReasonCodeID") = System.Convert.DBNull
                            Else
                                dr("ReasonCodeID") = CInt((grdPCode(iRow, 8)))
                            End If
                            If CStr(grdPCode(iRow, 9)) = "" Or CStr(grdPCode(iRow, 9)) = "0" Then
                                dr("ReferralMethodID") = System.Convert.DBNull
                            Else
                                dr("ReferralMethodID") = CInt((grdPCode(iRow, 9)))
                            End If
                            ' Unlike the three flags above, these two go straight through CBool,
                            ' so an untouched cell becomes False.
                            dr("UpdateCRSRates") = CBool(grdPCode(iRow, 10))
                            dr("UpdateCRSStatus") = CBool(grdPCode(iRow, 11))
                            ' RatePrivate is set after the row is added; the row is still in the
                            ' Added state, so the value goes out with the insert.
                            mdtPlanCodes.Rows.Add(dr)
                            'PRIVATE
                            If CStr(grdPCode(iRow, 12)) = "" Or CStr(grdPCode(iRow, 12)) = "0" Then
                                dr("RatePrivate") = False
                            Else
                                dr("RatePrivate") = CBool(grdPCode(iRow, 12))
                            End If
                        Else
                            d_iChangesApplied = True
                            If CStr(grdPCode(iRow, 0)) <> "" Then
                                If Trim((grdPCode(iRow, 1))) <> "" Then
                                    If CInt((grdPCode(iRow, 1))) > 0 Then
                                        'Update
                                        dv = New DataView(mdtPlanCodes, "TC_PlanCodeID=" & grdPCode(iRow, 0), "TC_PlanCodeID", DataViewRowState.CurrentRows)
                                        ' The filter selects the table row with this ID.
                                        ' CurrentRows excludes deleted rows, so a grid row whose
                                        ' table row was deleted, or whose ID is not found, updates
                                        ' nothing.
                                        If dv.Count > 0 Then
                                            For Each drv In dv
                                                drv.BeginEdit()
                                                drv("DiscountCodeID") = CInt((grdPCode(iRow, 1)))
                                                drv("PlanCode") = CStr(grdPCode(iRow, 2))
                                                If CStr(grdPCode(iRow, 3)) <> "" Then
                                                    drv("PlanCodeDesc") = CStr(grdPCode(iRow, 3))
                                                Else
                                                    drv("PlanCodeDesc") = " "
                                                End If
                                                ' On update the three flags are written as they
                                                ' stand, without the default of 1 that new rows get.
                                                drv("Active") = CBool(grdPCode(iRow, 4))
                                                drv("LastRoomInvReq") = CBool(grdPCode(iRow, 5))
                                                drv("ParticipationReq") = CBool(grdPCode(iRow, 6))
                                                If Trim((grdPCode(iRow, 7))) <> "" And Trim((grdPCode(iRow, 7))) <> "0" Then
                                                    drv("MarketSegmentID") = CInt((grdPCode(iRow, 7)))
                                                Else
                                                    drv("MarketSegmentID") = System.Convert.DBNull
                                                End If
                                                If Trim((grdPCode(iRow, 8))) <> "" And Trim((grdPCode(iRow, 8))) <> "0" Then
                                                    drv("ReasonCodeID") = CInt((grdPCode(iRow, 8)))
                                                Else
                                                    drv("ReasonCodeID") = System.Convert.DBNull
                                                End If
                                                If Trim((grdPCode(iRow, 9))) <> "" And Trim((grdPCode(iRow, 9))) <> "0" Then
                                                    drv("ReferralMethodID") = CInt((grdPCode(iRow, 9)))
                                                Else
                                                    drv("ReferralMethodID") = System.Convert.DBNull
                                                End If
                                                drv("UpdateCRSRates") = CBool(grdPCode(iRow, 10))
                                                drv("UpdateCRSStatus") = CBool(grdPCode(iRow, 11))
                                                'PRIVATE
                                                If CStr(grdPCode(iRow, 12)) = "" Or CStr(grdPCode(iRow, 12)) = "0" Then
                                                    drv("RatePrivate") = False
                                                Else
                                                    drv("RatePrivate") = CBool(grdPCode(iRow, 12))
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
            End If
        Next

        ' DeleteRow only marks table rows as deleted, so this scan is what starts a save when the
        ' only changes are deletions.
        For Each dr In mdtPlanCodes.Rows
            If dr.RowState = DataRowState.Deleted Then
                d_iChangesApplied = True
                Exit For
            End If
        Next

        If d_iChangesApplied Then
            'Saves the changes to Database
            Dim dt As DataTable
            ' GetChanges returns only the added, modified and deleted rows, so unchanged rows are
            ' not sent.
            dt = mdtPlanCodes.GetChanges
            ' AcceptChanges runs only after UpdateTable returns. If UpdateTable throws, added rows
            ' are removed so the still flagged grid rows add them again, and other rows keep their
            ' pending state.
            Try
                Business.Expedia.UpdateTable(dt)
            Catch
                For i As Integer = mdtPlanCodes.Rows.Count - 1 To 0 Step -1
                    If mdtPlanCodes.Rows(i).RowState = DataRowState.Added Then mdtPlanCodes.Rows.RemoveAt(i)
                Next
                Throw
            End Try
            ' Marks every remaining row unchanged and removes the rows marked deleted from the
            ' table.
            mdtPlanCodes.AcceptChanges()
        End If

    End Sub

    ''' <summary>
    ''' Insert always adds a row, while Return or Down adds one only when the cursor is on the last
    ''' row. Each new row gets ID -1 and the changed flag, so SaveRecords inserts it.
    ''' </summary>
    Private Sub grdPCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdPCode.KeyDown

        Select Case e.KeyCode
            Case Keys.Insert
                grdPCode.Rows.Add()
                grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                grdPCode(grdPCode.Rows.Count - 1, 13) = True
                mInsertPlanCodeID = mInsertPlanCodeID - 1

            Case Keys.Return, Keys.Down
                If grdPCode.Row = grdPCode.Rows.Count - 1 Then
                    grdPCode.Rows.Add()
                    grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                    grdPCode(grdPCode.Rows.Count - 1, 13) = True
                    mInsertPlanCodeID = mInsertPlanCodeID - 1
                End If

            Case Keys.Delete
                ' Acts only when no cell editor is open, so pressing Delete while editing a cell
                ' edits its text instead of removing the row.
                If grdPCode.Editor Is Nothing Then
                    If MsgBox("Remove " & grdPCode(grdPCode.Row, 2) & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        'Remove the row from the database
                        DeleteRow(grdPCode(grdPCode.Row, 0), grdPCode.Row)
                    End If
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Marks the table row with the given ID as deleted, which reaches the database only on the
    ''' next SaveRecords, and then removes the grid row. An ID of 0 or less, as in unsaved or blank
    ''' rows, only removes the grid row.
    ''' </summary>
    Private Sub DeleteRow(ByVal PlanCodeID As Integer, ByVal iRow As Integer)
        'Only TC_PlanCodeID is necessary
        Dim dr As DataRow

        If PlanCodeID > 0 Then
            For Each dr In mdtPlanCodes.Rows
                ' Deleted rows are skipped because reading a field of a deleted DataRow throws.
                If dr.RowState <> DataRowState.Deleted Then
                    If CInt(dr("TC_PlanCodeID")) = PlanCodeID Then
                        dr.Delete()
                    End If
                End If
            Next
        End If

        grdPCode.RemoveItem(iRow)

    End Sub

    ''' <summary>
    ''' Any user edit flags its row for SaveRecords.
    ''' </summary>
    Private Sub grdPCode_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.AfterEdit

        'Check whether form has completed loading
        If m_bFormLoaded Then
            grdPCode(e.Row, 13) = True
            ' An empty ID marks the trailing blank row from SetupGrid, which becomes a new row
            ' once edited. Example: typing a plan code into the last row sets its ID to -1 and its
            ' flag to True.
            If CStr(grdPCode(e.Row, 0)) = "" Then
                grdPCode(e.Row, 0) = -1
            End If

        End If

    End Sub

    ''' <summary>
    ''' Starting an edit in column 9 of the last row appends a new flagged row with ID -1 below it.
    ''' </summary>
    Private Sub grdPCode_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.BeforeEdit
        'must add new plan code or new row button on last row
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
    ''' Runs Business.TravelClick.TC_PRATE with fixed arguments and an empty rate list; exceptions
    ''' are not caught here.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dtAllUnpost As New DataTable
        Dim arrRates As New ArrayList
        Dim dateStart As New Date(2004, 9, 1)
        Dim dateEnd As New Date(2004, 9, 30)
        Business.TravelClick.TC_PRATE(arrRates, dateStart, dateEnd, 6, "RACK", 0)

    End Sub

    ''' <summary>
    ''' Runs Business.TravelClick.PSPECIFIC over a single-day range with fixed arguments; exceptions
    ''' are not caught here.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim dtAllUnpost As New DataTable
        Dim dateStart As New Date(2004, 8, 1)
        Dim dateEnd As New Date(2004, 8, 1)
        Business.TravelClick.PSPECIFIC(dateStart, dateEnd, 6, "RACK")
    End Sub


    ''' <summary>
    ''' Runs Business.TravelClick.PGUARANTEE over a fixed range; exceptions are not caught here.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim dtAllUnpost As New DataTable

        Dim dateStart, dateEnd As New Date

        dateStart = #5/4/2004#
        dateEnd = #12/15/2005#

        Business.TravelClick.PGUARANTEE(dateStart, dateEnd, False)

    End Sub

    ''' <summary>
    ''' Runs PSTATUS for a series of fixed ranges in order. The first exception stops the remaining
    ''' calls and shows its message, source and stack trace.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim dtAllUnpost As New DataTable
        Try
            Dim dateStart, dateEnd As New Date


            dateStart = #8/25/2004#
            dateEnd = #8/25/2004#
            Business.TravelClick.PSTATUS(dateStart, dateEnd, 0, True)

            dateStart = #8/26/2004#
            dateEnd = #8/26/2004#
            Business.TravelClick.PSTATUS(dateStart, dateEnd, 0, True)

            dateStart = #8/27/2004#
            dateEnd = #8/27/2004#
            Business.TravelClick.PSTATUS(dateStart, dateEnd, 0, True)


            dateStart = #8/15/2004#
            dateEnd = #8/30/2004#
            Business.TravelClick.PSTATUS(dateStart, dateEnd, 0, True)

            dateStart = #8/15/2004#
            dateEnd = #8/30/2004#
            Business.TravelClick.PSTATUS(dateStart, dateEnd, 0, False)
        Catch ex As Exception
            MsgBox(ex.Message + vbNewLine + vbNewLine + ex.Source + vbNewLine + vbNewLine + ex.StackTrace, MsgBoxStyle.Exclamation, "PSTATUS")


        End Try
    End Sub

    ''' <summary>
    ''' Warns when a reserved plan code is typed into column 2 but never sets e.Cancel, so the value
    ''' is still accepted. Any exception is swallowed, so validation never blocks the edit.
    ''' </summary>
    Private Sub grdPCode_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdPCode.ValidateEdit
        Dim col As Integer
        Try
            col = e.Col
            Select Case col
                'see if this is used for demo rates only, give warning to user
                Case Is = 2
                    ' UCase makes the match ignore case; for example, typing rack shows the
                    ' warning.
                    Select Case UCase(grdPCode.Editor.Text)
                        Case Is = "1G", "2G", "3G", "4G", "5G", "6G", "7G", "8G", "9G", "10G", "HP", "RACK"
                            MsgBox("PlanCode '" & UCase(grdPCode.Editor.Text) & "' should NOT be used with Expedia Interface!")
                    End Select
            End Select
        Catch ex As Exception
            'Catch all - don't crash the function
        End Try

    End Sub

    ''' <summary>
    ''' Saves, reloads, finds the selected plan code again and opens frm_TCSetPCPop in Populate mode
    ''' for it. The reload is needed because a newly added row only shows a positive ID in the grid
    ''' after it is read back from the table.
    ''' </summary>
    Private Sub btnPopulate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopulate.Click
        Dim strPlanCodeSelected As String

        strPlanCodeSelected = grdPCode(grdPCode.Row, 2)


        ' An empty cell gives Nothing, which Visual Basic treats as equal to "", so selecting the
        ' blank row does nothing.
        If strPlanCodeSelected <> "" Then
            'Save changes first
            SaveRecords()
            'Refresh grid
            SetupGrid()

            'Reselect row that was chosen
            Dim iRow As Integer
            ' Option Compare Text makes this comparison ignore case, and the loop does not stop at
            ' a match, so the last matching row is the one selected.
            For iRow = 1 To grdPCode.Rows.Count - 1
                If strPlanCodeSelected = grdPCode(iRow, 2) Then
                    grdPCode.Row = iRow
                End If
            Next

            ' Checks that the code was actually found after the reload and has a stored ID. A code
            ' that SaveRecords skipped for lacking a discount leaves the selection on another row
            ' or on a row without a positive ID.
            If strPlanCodeSelected = CStr(grdPCode(grdPCode.Row, 2)) AndAlso CInt(grdPCode(grdPCode.Row, 0)) > 0 Then
                'Call the popup to request inputs for population
                Dim frm As New frm_TCSetPCPop()
                frm.Mode = frm_TCSetPCPop.PopulateMode.Populate
                frm.PlanCodeID = CInt(grdPCode(grdPCode.Row, 0))
                frm.ShowDialog()
                frm.Dispose()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Follows the same save, reload and reselect steps as btnPopulate_Click, but opens the popup
    ''' in UnAssign mode.
    ''' </summary>
    Private Sub btnUnAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnAssign.Click
        Dim strPlanCodeSelected As String

        strPlanCodeSelected = grdPCode(grdPCode.Row, 2)

        If strPlanCodeSelected <> "" Then
            'Save changes first
            SaveRecords()
            'Refresh grid
            SetupGrid()

            'Reselect row that was chosen
            Dim iRow As Integer
            For iRow = 1 To grdPCode.Rows.Count - 1
                If strPlanCodeSelected = grdPCode(iRow, 2) Then
                    grdPCode.Row = iRow
                End If
            Next

            If strPlanCodeSelected = CStr(grdPCode(grdPCode.Row, 2)) AndAlso CInt(grdPCode(grdPCode.Row, 0)) > 0 Then
                'Call the popup to request inputs for population
                Dim frm As New frm_TCSetPCPop()
                frm.Mode = frm_TCSetPCPop.PopulateMode.UnAssign
                frm.PlanCodeID = CInt(grdPCode(grdPCode.Row, 0))
                frm.ShowDialog()
                frm.Dispose()

            End If
        End If
    End Sub

    Private Sub btnTaxExempt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaxExempt.Click
        ' This works only on saved rows. Only the edited row is written; grid edits and other
        ' pending table changes, such as Delete-key deletions, stay pending for OK or Cancel.
        If CInt(grdPCode(grdPCode.Row, 0)) > 0 Then
            'Call the popup to request inputs for population
            Dim dv As New DataView(mdtPlanCodes, "TC_PlanCodeID=" & grdPCode(grdPCode.Row, 0), "TC_PlanCodeID", DataViewRowState.CurrentRows)
            Dim drv As DataRowView

            If dv.Count > 0 Then
                drv = dv(0)
                ' Fills frmFroResMulti with the row's current tax values and plan code; the row
                ' changes only if the popup returns OK.
                Dim frm As New frmFroResMulti(CInt(drv("TaxStatus")), CInt(drv("ExemptFixFee")), CInt(drv("ExemptFlatTax")), drv("ExemptTaxReason") & "", CStr(drv("PlanCode")))
                frm.Mode = 2
                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    drv.BeginEdit()
                    drv("TaxStatus") = frm.TaxStatus
                    drv("ExemptFixFee") = frm.ExemptFixedFee
                    drv("ExemptFlatTax") = frm.ExemptFlatTax
                    drv("ExemptTaxReason") = frm.ExemptTaxReason
                    drv.EndEdit()
                    'Saves the changes to Database
                    Dim dt As DataTable = mdtPlanCodes.Clone()
                    dt.ImportRow(drv.Row)
                    Business.Expedia.UpdateTable(dt)
                    ' AcceptChanges on this single row stops the next SaveRecords from sending
                    ' these tax fields again.
                    drv.Row.AcceptChanges()
                End If
                frm.Dispose()
                drv = Nothing
            End If

        End If
    End Sub

End Class
