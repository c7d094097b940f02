' Edits the table of plan code attributes in a flex grid and writes the changes back through the
' business layer. SetupGrid loads rows from Business.Pegasus.GetPlanCodes into mdtPlanCodes and
' copies them into grdPCode. Hidden column 0 holds the record ID and hidden column 13 holds a
' dirty flag, while SetupComboBoxes hangs lookup maps on the code columns. Key and edit handlers
' add rows stamped -1 and set the flag, and DeleteRow marks DataTable rows deleted. SaveRecords
' turns flagged grid rows into added or modified DataTable rows and sends only the changes; OK,
' Populate and UnAssign all call it. Option Compare Text makes the string comparisons below
' case-insensitive, so a plan code typed as "abc" matches "ABC" when Populate and UnAssign look
' the row up again.
Option Compare Text

Imports C1.Win.C1FlexGrid

Public Class frm_PG_SetPlanCode
    ' ______________________________________________________
    ' PEGASUS Interface Setup
    ' Set Plan Code Attributes Form

    Private mdtPlanCodes As DataTable

    ''' <summary>
    ''' Lookup lists of Business.ComboArray items, filled by SetupComboBoxes and read only by
    ''' MapComboBoxesToGrid to build the column display maps.
    ''' </summary>
    Private marrDiscount As ArrayList
    Private marrYesNo As ArrayList
    Private marrMktSeg As ArrayList
    Private marrReasonCode As ArrayList
    Private marrRefCode As ArrayList

    ' Unique identifier used to stamp a record with negative #'s to indicate that the record was added
    ' and has not yet been committed to the database
    Private mInsertPlanCodeID As Integer

    ''' <summary>
    ''' Set as the last step of Load; AfterEdit returns early while it is False, so any edit event
    ''' raised before then does not flag a row.
    ''' </summary>
    Private m_bFormLoaded As Boolean

    ''' <summary>
    ''' Applied to Me.Location in Load, so a caller must set StartingLoc before showing the form;
    ''' left unset, the form opens at the screen origin.
    ''' </summary>
    Private m_StartLoc As Point = New Point(0, 0)

    Private m_bChangesApplied As Boolean

    ''' <summary>
    ''' Only read once, in Load; changing it after the form is shown does not move the form.
    ''' </summary>
    Public Property StartingLoc() As Point
        Get
            Return m_StartLoc
        End Get
        Set(ByVal value As Point)
            m_StartLoc = value
        End Set
    End Property

    Private Sub frm_PG_SetPlanCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SetupGrid runs before m_bFormLoaded is set, so loading the rows happens while AfterEdit
        ' is still ignoring events.
        Me.Location = m_StartLoc
        Call SetupGrid()
        mInsertPlanCodeID = -1

        m_bFormLoaded = True
    End Sub

    Private Sub SetupGrid()
        ' Load Plan Codes from Database
        mdtPlanCodes = Business.Pegasus.GetPlanCodes("")

        ' Setup grid control
        grdPCode.Rows.Count = 1
        ' Setting the count to 1 drops every data row and keeps only the header; raising it to 2
        ' leaves one blank row. The load loop then adds one row per record but writes into the row
        ' above, so 3 plan codes give rows 1 to 3 filled and a blank row 4 for new entry.
        grdPCode.Rows.Count = 2
        ' Column 0 carries the PG_PlanCodeID and column 13 the dirty flag; both are hidden and
        ' read-only so users cannot alter the keys SaveRecords relies on.
        grdPCode.Cols(0).AllowEditing = False
        grdPCode.Cols(0).Visible = False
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

        grdPCode(0, 1) = "VM Disc"
        grdPCode(0, 2) = "PG Plan"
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

        ' These types drive the editors: Boolean columns show check boxes unless a DataMap
        ' replaces the display, and Integer columns hold the IDs that the maps turn into
        ' descriptions.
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


        ' The maps are attached before the rows are written, so the loaded IDs display as
        ' descriptions straight away.
        Call SetupComboBoxes()

        ' Load data table into grid
        Dim iRows As Integer
        ' Grid row iRows + 1 mirrors DataTable row iRows, since row 0 of the grid is the header.
        For iRows = 0 To mdtPlanCodes.Rows.Count - 1
            grdPCode.Rows.Add()

            grdPCode(iRows + 1, 0) = CInt(mdtPlanCodes.Rows(iRows).Item("PG_PlanCodeID"))
            grdPCode(iRows + 1, 1) = CInt(mdtPlanCodes.Rows(iRows).Item("DiscountCodeID"))
            grdPCode(iRows + 1, 2) = mdtPlanCodes.Rows(iRows).Item("PlanCode")
            grdPCode(iRows + 1, 3) = mdtPlanCodes.Rows(iRows).Item("PlanCodeDesc")

            grdPCode(iRows + 1, 4) = CBool(mdtPlanCodes.Rows(iRows).Item("Active"))
            grdPCode(iRows + 1, 5) = CBool(mdtPlanCodes.Rows(iRows).Item("LastRoomInvReq"))
            grdPCode(iRows + 1, 6) = CBool(mdtPlanCodes.Rows(iRows).Item("ParticipationReq"))
            ' A DBNull ID becomes an empty cell, so the mapped column shows blank; SaveRecords
            ' turns a blank or "0" cell back into DBNull.
            If mdtPlanCodes.Rows(iRows).Item("MarketSegmentID") IsNot Convert.DBNull Then
                grdPCode(iRows + 1, 7) = CInt(mdtPlanCodes.Rows(iRows).Item("MarketSegmentID"))
            Else
                grdPCode(iRows + 1, 7) = Nothing
            End If
            If mdtPlanCodes.Rows(iRows).Item("ReasonCodeID") IsNot Convert.DBNull Then
                grdPCode(iRows + 1, 8) = CInt(mdtPlanCodes.Rows(iRows).Item("ReasonCodeID"))
            Else
                grdPCode(iRows + 1, 8) = Nothing
            End If
            If mdtPlanCodes.Rows(iRows).Item("ReferralMethodID") IsNot Convert.DBNull Then
                grdPCode(iRows + 1, 9) = CInt(mdtPlanCodes.Rows(iRows).Item("ReferralMethodID"))
            Else
                grdPCode(iRows + 1, 9) = Nothing
            End If
            grdPCode(iRows + 1, 10) = CBool(mdtPlanCodes.Rows(iRows).Item("UpdateCRSRates"))
            grdPCode(iRows + 1, 11) = CBool(mdtPlanCodes.Rows(iRows).Item("UpdateCRSStatus"))
            grdPCode(iRows + 1, 12) = CBool(mdtPlanCodes.Rows(iRows).Item("RatePrivate"))
            ' Loaded rows start clean; only rows touched by an edit or added by a key press are
            ' flagged for SaveRecords.
            grdPCode(iRows + 1, 13) = False
        Next iRows

    End Sub

    Private Sub SetupComboBoxes()
        Try
            ' If the lookup query throws, the list falls back to empty, so the column gets an
            ' empty map instead of stopping the form load.
            marrDiscount = Business.Utility.BuildComboArray("DiscountCode", "DiscountCode", _
                           "DiscountCodeID", "", "", "", "", True)
        Catch
            marrDiscount = New ArrayList()
        End Try

        ' Create Active, Last Room, Participation Yes No table
        Try
            ' Each item goes in at index 0, so the list ends as Yes (1) then No (0).
            marrYesNo = New ArrayList(3)
            marrYesNo.Insert(0, New Business.ComboArray("No", 0))
            marrYesNo.Insert(0, New Business.ComboArray("Yes", 1))
        Catch
        End Try

        ' Create Market Segment array
        Try
            ' Only segments that pass the SegmentActive=1 filter are listed; a record whose stored
            ' segment is not listed has no entry in the map.
            marrMktSeg = Business.Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", _
                         "MarketSegID", "", "", "SegmentActive=1", "", True)
        Catch
            marrMktSeg = New ArrayList()
        End Try

        ' Create Reason Code array
        Try
            marrReasonCode = Business.Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", _
                             "ReasonCodeID", "", "", "ReasonActive=1", "", True)
        Catch
            marrReasonCode = New ArrayList()
        End Try

        ' Create Referral Code array
        Try
            marrRefCode = Business.Utility.BuildComboArray("SalesReferralCode", "ReferralCode", _
                          "ReferralCodeID", "", "", "ReferralActive=1", "", True)
        Catch
            marrRefCode = New ArrayList()
        End Try
        Call MapComboBoxesToGrid()
    End Sub

    Private Sub MapComboBoxesToGrid()

        Dim hashDiscount As New Hashtable
        Dim hashYesNo As New Hashtable
        Dim hashReasonCode As New Hashtable
        Dim hashRefCode As New Hashtable
        Dim hashMktSeg As New Hashtable

        ' Create hash of valid discount codes for display in flex grid
        Dim iCBArray As Business.ComboArray
        ' Hashtable.Add throws on a duplicate key, and the call at the end of SetupComboBoxes is
        ' outside any Try, so two lookup items with the same ID stop the grid setup.
        For Each iCBArray In marrDiscount
            hashDiscount.Add(iCBArray.ID(), iCBArray.Description())
        Next

        ' Create hash of yes no values for display in flex grid
        For Each iCBArray In marrYesNo
            ' The keys are converted with CBool so that 1 and 0 match the True and False values in
            ' the Boolean grid cells; True shows "Yes" and False shows "No".
            hashYesNo.Add(CBool(iCBArray.ID), iCBArray.Description())
        Next

        ' Create hash of market segment values for display in flex grid
        For Each iCBArray In marrMktSeg
            hashMktSeg.Add(iCBArray.ID(), iCBArray.Description())
        Next

        ' Create hash of Reason Code values for display in flex grid
        For Each iCBArray In marrReasonCode
            hashReasonCode.Add(iCBArray.ID(), iCBArray.Description())
        Next

        ' Create hash of Referral Code values for display in flex grid
        For Each iCBArray In marrRefCode
            hashRefCode.Add(iCBArray.ID(), iCBArray.Description())
        Next

        ' Column 4 (Active) gets no map and keeps its check box, while columns 5, 6 and 10 to 12
        ' share the one yes/no table.
        grdPCode.Cols(1).DataMap = hashDiscount
        grdPCode.Cols(5).DataMap = hashYesNo
        grdPCode.Cols(6).DataMap = hashYesNo
        grdPCode.Cols(7).DataMap = hashMktSeg
        grdPCode.Cols(8).DataMap = hashReasonCode
        grdPCode.Cols(9).DataMap = hashRefCode
        grdPCode.Cols(10).DataMap = hashYesNo
        grdPCode.Cols(11).DataMap = hashYesNo
        grdPCode.Cols(12).DataMap = hashYesNo
    End Sub

    ''' <summary>
    ''' Closing here sends nothing to the database; deletions and edits already saved by a Populate
    ''' or UnAssign click stay saved.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        ' Cancel the form
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The four mouse handlers swap the button picture between two images held by frmSAM_pic on
    ''' enter and leave.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' Change button to bitmap
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        ' Change button to bitmap
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        ' Change button to bitmap
        pbOK.Image = frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        ' Change button to bitmap
        pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' If SaveRecords throws, the two lines below are skipped and the form stays open with the
        ' grid as the user left it.
        Call SaveRecords()

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Walks the flagged grid rows and builds DataTable changes: rows whose ID is -1 are added, and
    ''' other rows update the matching record. Marked deletions are then detected, and everything
    ''' changed is sent in one UpdateTable call.
    ''' </summary>
    Private Sub SaveRecords()
        ' Dirty Flag
        Dim bUpdate As Boolean

        Dim i As Integer
        ' Starts at 1 to skip the header row.
        For i = 1 To grdPCode.Rows.Count - 1
            ' The flag in column 13 is True after an edit or key-press insert; rows never touched
            ' are skipped even if they hold data.
            If CInt(grdPCode(i, 13)) = True Then
                ' A row needs a positive discount code to be saved. Flagged rows with no discount,
                ' such as the spare rows added below the last row, are passed over and keep their
                ' flag.
                If Trim(CStr(grdPCode(i, 1))) <> "" AndAlso CInt(grdPCode(i, 1)) > 0 Then
                    ' The key handlers, BeforeEdit and AfterEdit all stamp new rows with exactly
                    ' -1, which is what this test looks for.
                    If CInt(grdPCode(i, 0)) = -1 Then ' Add to table
                        bUpdate = True
                        Dim drNew As DataRow = mdtPlanCodes.NewRow
                        drNew("DiscountCodeID") = CInt(grdPCode(i, 1))
                        drNew("PlanCode") = CStr(grdPCode(i, 2))
                        If CStr(grdPCode(i, 3)) <> "" Then
                            drNew("PlanCodeDesc") = CStr(grdPCode(i, 3))
                        Else
                            drNew("PlanCodeDesc") = " "
                        End If
                        ' On a new row an untouched check box cell is empty, so CStr gives "" and
                        ' the field defaults to True; a box ticked then cleared holds False, CStr
                        ' gives "False", and CBool stores False.
                        If CStr(grdPCode(i, 4)) = "" OrElse CStr(grdPCode(i, 4)) = "0" Then
                            drNew("Active") = True
                        Else
                            drNew("Active") = CBool(grdPCode(i, 4))
                        End If
                        If CStr(grdPCode(i, 5)) = "" OrElse CStr(grdPCode(i, 5)) = "0" Then
                            drNew("LastRoomInvReq") = True
                        Else
                            drNew("LastRoomInvReq") = CBool(grdPCode(i, 5))
                        End If
                        If CStr(grdPCode(i, 6)) = "" OrElse CStr(grdPCode(i, 6)) = "0" Then
                            drNew("ParticipationReq") = True
                        Else
                            drNew("ParticipationReq") = CBool(grdPCode(i, 6))
                        End If
                        ' An empty or "0" lookup cell stores DBNull rather than a zero ID.
                        If CStr(grdPCode(i, 7)) = "" OrElse CStr(grdPCode(i, 7)) = "0" Then
                            drNew("MarketSegmentID") = Convert.DBNull
                        Else
                            drNew("MarketSegmentID") = CInt(grdPCode(i, 7))
                        End If
                        If CStr(grdPCode(i, 8)) = "" OrElse CStr(grdPCode(i, 8)) = "0" Then
                            drNew("ReasonCodeID") = Convert.DBNull
                        Else
                            drNew("ReasonCodeID") = CInt(grdPCode(i, 8))
                        End If
                        If CStr(grdPCode(i, 9)) = "" OrElse CStr(grdPCode(i, 9)) = "0" Then
                            drNew("ReferralMethodID") = Convert.DBNull
                        Else
                            drNew("ReferralMethodID") = CInt(grdPCode(i, 9))
                        End If
                        drNew("UpdateCRSRates") = CBool(grdPCode(i, 10))
                        drNew("UpdateCRSStatus") = CBool(grdPCode(i, 11))
                        ' RatePrivate is filled in after the row joins the table; the row is still
                        ' in the Added state, so GetChanges still sends the value.
                        mdtPlanCodes.Rows.Add(drNew)

                        If CStr(grdPCode(i, 12)) = "" OrElse CStr(grdPCode(i, 12)) = "0" Then
                            drNew("RatePrivate") = False
                        Else
                            drNew("RatePrivate") = CBool(grdPCode(i, 12))
                        End If

                    Else ' Try to update table
                        bUpdate = True
                        ' The discount checks repeat the outer test; a blank ID here would
                        ' otherwise build a malformed filter string.
                        If CStr(grdPCode(i, 0)) <> "" AndAlso Trim(CStr(grdPCode(i, 1))) <> "" AndAlso CInt(grdPCode(i, 1)) > 0 Then
                            ' The filter keeps only current rows, so a record already marked
                            ' deleted by DeleteRow is not edited back.
                            Dim dvPC As New DataView(mdtPlanCodes, "PG_PlanCodeID=" & CStr(grdPCode(i, 0)), "PG_PlanCodeID", DataViewRowState.CurrentRows)
                            Dim drTR As DataRowView
                            For Each drTR In dvPC
                                drTR.BeginEdit()
                                drTR("DiscountCodeID") = CInt(grdPCode(i, 1))
                                drTR("PlanCode") = CStr(grdPCode(i, 2))
                                If CStr(grdPCode(i, 3)) <> "" Then
                                    drTR("PlanCodeDesc") = CStr(grdPCode(i, 3))
                                Else
                                    drTR("PlanCodeDesc") = " "
                                End If
                                ' Unlike the add path, an empty check box cell here converts
                                ' through CBool to False, not True.
                                drTR("Active") = CBool(grdPCode(i, 4))
                                drTR("LastRoomInvReq") = CBool(grdPCode(i, 5))
                                drTR("ParticipationReq") = CBool(grdPCode(i, 6))
                                ' Both sides of And are evaluated; a blank or "0" cell, after
                                ' trimming, clears the link to DBNull.
                                If Trim(CStr(grdPCode(i, 7))) <> "" And Trim(CStr(grdPCode(i, 7))) <> "0" Then
                                    drTR("MarketSegmentID") = CInt(grdPCode(i, 7))
                                Else
                                    drTR("MarketSegmentID") = Convert.DBNull
                                End If
                                If Trim(CStr(grdPCode(i, 8))) <> "" And Trim(CStr(grdPCode(i, 8))) <> "0" Then
                                    drTR("ReasonCodeID") = CInt(grdPCode(i, 8))
                                Else
                                    drTR("ReasonCodeID") = Convert.DBNull
                                End If
                                If Trim(CStr(grdPCode(i, 9))) <> "" And Trim(CStr(grdPCode(i, 9))) <> "0" Then
                                    drTR("ReferralMethodID") = CInt(grdPCode(i, 9))
                                Else
                                    drTR("ReferralMethodID") = Convert.DBNull
                                End If
                                drTR("UpdateCRSRates") = CBool(grdPCode(i, 10))
                                drTR("UpdateCRSStatus") = CBool(grdPCode(i, 11))
                                If CStr(grdPCode(i, 12)) = "" OrElse CStr(grdPCode(i, 12)) = "0" Then
                                    drTR("RatePrivate") = False
                                Else
                                    drTR("RatePrivate") = CBool(grdPCode(i, 12))
                                End If
                                ' EndEdit commits the changes, leaving the row Modified so
                                ' GetChanges picks it up.
                                drTR.EndEdit()
                            Next drTR
                        End If
                    End If
                End If
            End If
        Next
        ' Check for deleted rows
        Dim drDeleterow As DataRow
        ' Deletions alone also require a save, because DeleteRow only marks rows and never sets
        ' the flag of any grid row.
        For Each drDeleterow In mdtPlanCodes.Rows
            If drDeleterow.RowState = DataRowState.Deleted Then
                bUpdate = True
                Exit For
            End If
        Next

        ' Commit changes to database, if any
        If bUpdate Then
            ' AcceptChanges comes after the update so the next SaveRecords, such as from Populate
            ' followed by OK, does not resend the same changes. If the update throws, added rows
            ' are removed so the still flagged grid rows add them again.
            Try
                ' GetChanges passes only the added, modified and deleted rows, so unchanged
                ' records are not resent.
                Call Business.Pegasus.UpdateTable(mdtPlanCodes.GetChanges)
            Catch
                ' Walks backwards so RemoveAt does not shift the indexes of rows not yet checked.
                For iAdded As Integer = mdtPlanCodes.Rows.Count - 1 To 0 Step -1
                    If mdtPlanCodes.Rows(iAdded).RowState = DataRowState.Added Then mdtPlanCodes.Rows.RemoveAt(iAdded)
                Next
                Throw
            End Try
            ' Marks every row unchanged and removes deleted rows from the table; their changes are
            ' no longer tracked after this point.
            mdtPlanCodes.AcceptChanges()
        End If
    End Sub

    Private Sub grdPCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdPCode.KeyDown
        ' Insert always appends a blank row; Down and Return append one only when the cursor is on
        ' the last row, so moving down past the end opens a new entry row.
        Select Case e.KeyCode()
            Case Keys.Insert
                grdPCode.Rows.Add()
                ' The new row is stamped -1 and flagged, but SaveRecords ignores it until a
                ' discount code is entered.
                grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                grdPCode(grdPCode.Rows.Count - 1, 13) = True
                mInsertPlanCodeID = mInsertPlanCodeID - 1
            Case Keys.Down, Keys.Return
                If grdPCode.Row = grdPCode.Rows.Count - 1 Then
                    grdPCode.Rows.Add()
                    grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                    grdPCode(grdPCode.Rows.Count - 1, 13) = True
                    mInsertPlanCodeID = mInsertPlanCodeID - 1
                End If
            Case Keys.Delete
                ' Delete acts only when no cell editor is open, so the key still deletes text
                ' while a cell is being edited.
                If grdPCode.Editor() Is Nothing Then
                    If MsgBox("Remove " & CStr(grdPCode(grdPCode.Row, 2)) & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' A blank ID cell, as on the spare last row, converts to 0, so only the
                        ' grid row is removed.
                        Call DeleteRow(CInt(grdPCode(grdPCode.Row, 0)), grdPCode.Row)
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Marks the DataTable row with this ID as deleted and removes the grid row; the deletion
    ''' reaches the database only when SaveRecords next runs. Unsaved rows have IDs of -1 or 0 and
    ''' exist only in the grid, so dropping the grid row is enough for them.
    ''' </summary>
    Private Sub DeleteRow(ByVal PlanCodeID As Integer, ByVal iRow As Integer)

        If PlanCodeID > 0 Then
            ' Do not attempt to delete record if Sequence ID is negative (this is a new record)
            Dim dr As DataRow
            For Each dr In mdtPlanCodes.Rows
                ' Rows already marked deleted are skipped because reading a field of a deleted
                ' DataRow throws.
                If dr.RowState <> DataRowState.Deleted Then
                    If CInt(dr("PG_PlanCodeID")) = PlanCodeID Then
                        dr.Delete()
                    End If
                End If
            Next
        End If
        ' Removed even when no DataTable row matched, so a new row is discarded without any
        ' database work.
        grdPCode.RemoveItem(iRow)

    End Sub

    Private Sub grdPCode_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.AfterEdit
        ' Marks the edited row dirty. A blank ID means the trailing blank row was used, so it is
        ' stamped -1 and SaveRecords will add it.
        If Not m_bFormLoaded Then Exit Sub
        grdPCode(e.Row, 13) = True
        If CType(grdPCode(e.Row, 0), String) = "" Then
            grdPCode(e.Row, 0) = -1
        End If
    End Sub

    Private Sub grdPCode_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.BeforeEdit
        ' Starting an edit in column 9 of the last row appends another spare row below it, so the
        ' grid always has an empty row at the end.
        If grdPCode.Row = (grdPCode.Rows.Count - 1) AndAlso grdPCode.Col = 9 Then
            mInsertPlanCodeID = mInsertPlanCodeID - 1
            grdPCode.Rows.Add()
            grdPCode(grdPCode.Rows.Count - 1, 0) = -1
            grdPCode(grdPCode.Rows.Count - 1, 13) = True
        End If
    End Sub

    ''' <summary>
    ''' Button1 to Button4 call business-layer routines with fixed arguments, hotel key 6 and rate
    ''' type "RACK" among them; they neither read nor change the grid.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dtTrans As New DataTable
        Dim arrReturn As New ArrayList
        Dim dtStartDate As Date = #9/1/2004#
        Dim dtEndDate As Date = #9/30/2004#
        ' Called without a Try, so an exception from it is left unhandled by this handler.
        Call Business.Pegasus.PG_PRATE(arrReturn, dtStartDate, dtEndDate, 6, "RACK", 0, False)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim dtTrans As New DataTable
        Dim dtSpecRequestDate As Date
        dtSpecRequestDate = #8/1/2004#
        Dim dtSpecDepartDate As Date
        dtSpecDepartDate = #8/1/2004#
        Dim iHotelKey As Integer = 6
        Dim sRateType As String = "RACK"
        Call Business.Pegasus.PSPECIFIC(dtSpecRequestDate, dtSpecDepartDate, iHotelKey, sRateType)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim dtTrans As New DataTable
        Dim dtGuaranteeAvailDate As Date
        dtGuaranteeAvailDate = #5/4/2004#
        Dim dtGuaranteeChangeDate As Date
        dtGuaranteeChangeDate = #12/15/2005#
        Call Business.Pegasus.PGUARANTEE(dtGuaranteeAvailDate, dtGuaranteeChangeDate, False)

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim dtTrans As New DataTable

        ' Runs the same routine five times, four with the last argument True and one with False;
        ' the first exception stops the rest and is shown with its source and stack trace.
        Try

            ' Turn All Rates Off
            Dim dtOffDate As Date
            dtOffDate = #8/25/2004#
            Dim dtEffectiveDate As Date
            dtEffectiveDate = #8/25/2004#
            Call Business.Pegasus.PSTATUS(dtOffDate, dtEffectiveDate, 0, True)

            dtOffDate = #8/26/2004#
            dtEffectiveDate = #8/26/2004#
            Call Business.Pegasus.PSTATUS(dtOffDate, dtEffectiveDate, 0, True)

            dtOffDate = #8/27/2004#
            dtEffectiveDate = #8/27/2004#
            Call Business.Pegasus.PSTATUS(dtOffDate, dtEffectiveDate, 0, True)

            dtOffDate = #8/15/2004#
            dtEffectiveDate = #8/30/2004#
            Call Business.Pegasus.PSTATUS(dtOffDate, dtEffectiveDate, 0, True)

            ' Turn All Rates On
            dtOffDate = #8/15/2004#
            dtEffectiveDate = #8/30/2004#
            Call Business.Pegasus.PSTATUS(dtOffDate, dtEffectiveDate, 0, False)

        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & vbNewLine & ex.Source & vbNewLine & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation, "PSTATUS")

        End Try

    End Sub

    ''' <summary>
    ''' Only column 2 is checked. Plan codes on the listed set trigger a warning box, but e.Cancel
    ''' is not set, so the entry is still accepted.
    ''' </summary>
    Private Sub grdPCode_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdPCode.ValidateEdit
        Dim ex As Exception
        Try
            Dim i As Integer
            i = e.Col
            Select Case i
                Case 2
                    ' Rate Code
                    Select Case UCase$(grdPCode.Editor.Text)
                        Case "1G", "2G", "3G", "4G", "5G", "6G", "7G", "8G", "9G", "10G", "HP"
                            Call MsgBox("PlanCode '" & UCase$(grdPCode.Editor.Text) & "' should NOT be used with Expedia Interface!", MsgBoxStyle.OkOnly)
                    End Select
            End Select
        Catch ex
            ' do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Saves pending edits, reloads the grid and selects the chosen plan code again. It then opens
    ''' frm_PG_SetPCPop in Populate mode only when that code now has a database ID above 0; a blank
    ''' plan code cell exits at once.
    ''' </summary>
    Private Sub btnPopulate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopulate.Click

        Dim sPlanCode As String = CType(grdPCode(grdPCode.Row, 2), String)
        If sPlanCode = "" Then Exit Sub
        ' The save comes first so a newly entered plan code gets its database ID, and the reload
        ' replaces its -1 stamp with that ID.
        Call SaveRecords()
        Call SetupGrid()
        Dim i As Integer
        ' The loop does not stop at a match, so if two rows share the plan code the last one is
        ' selected.
        For i = 1 To grdPCode.Rows.Count() - 1
            If sPlanCode = grdPCode(i, 2) Then
                grdPCode.Row = i
            End If
        Next
        ' If the plan code was not found after the reload, the selected row shows a different code
        ' and no popup opens.
        If sPlanCode = CStr(grdPCode(grdPCode.Row, 2)) AndAlso CInt(grdPCode(grdPCode.Row, 0)) > 0 Then
            Dim frmPC As New frm_PG_SetPCPop()
            frmPC.Mode = frm_PG_SetPCPop.PopulateMode.Populate
            frmPC.PlanCodeID = CInt(grdPCode(grdPCode.Row, 0))
            frmPC.ShowDialog()
            frmPC.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same save, reload and reselect steps as btnPopulate_Click but opens
    ''' frm_PG_SetPCPop in UnAssign mode.
    ''' </summary>
    Private Sub btnUnAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnAssign.Click

        Dim sPlanCode As String = CType(grdPCode(grdPCode.Row, 2), String)
        If sPlanCode = "" Then Exit Sub
        ' As with Populate, pending edits and deletions are committed here even if the form is
        ' later closed with Cancel.
        Call SaveRecords()
        Call SetupGrid()
        Dim i As Integer
        For i = 1 To grdPCode.Rows.Count() - 1
            If sPlanCode = grdPCode(i, 2) Then
                grdPCode.Row = i
            End If
        Next
        If sPlanCode = CStr(grdPCode(grdPCode.Row, 2)) AndAlso CInt(grdPCode(grdPCode.Row, 0)) > 0 Then
            Dim frmPC As New frm_PG_SetPCPop()
            frmPC.Mode = frm_PG_SetPCPop.PopulateMode.UnAssign
            frmPC.PlanCodeID = CInt(grdPCode(grdPCode.Row, 0))
            frmPC.ShowDialog()
            frmPC.Dispose()
        End If
    End Sub

    Private Sub grdPCode_Click(sender As Object, e As EventArgs) Handles grdPCode.Click

    End Sub

End Class
