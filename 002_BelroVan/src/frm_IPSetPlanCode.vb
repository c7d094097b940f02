' Lets a user edit plan codes in a C1FlexGrid and write the edits back through InnPoints. Load
' calls SetupGrid, which fetches the rows with InnPoints.GetPlanCodes, maps the lookup lists onto
' columns as ID-to-text DataMaps, then copies each DataRow into a grid row. Edits and key presses
' set a hidden flag in column 13, and deletes mark table rows Deleted. SaveRecords then copies the
' flagged rows into mdtPlanCodes and sends only changed rows to InnPoints.UpdateTable. Grid and
' table are linked by the hidden ID in column 0, where -1 marks an unsaved row.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Public Class frm_IPSetPlanCode
    ''' <summary>
    ''' Plan-code rows as loaded by SetupGrid; SaveRecords and DeleteRow edit it in place, so its
    ''' row states carry the pending adds, updates and deletes until AcceptChanges.
    ''' </summary>
    Private mdtPlanCodes As DataTable
    ''' <summary>
    ''' Lookup lists of ComboArray items built by SetupComboBoxes; each becomes a column DataMap in
    ''' MapComboBoxesToGrid.
    ''' </summary>
    Private marrDiscount As ArrayList
    Private marrYesNo As ArrayList
    Private marrMktSeg As ArrayList
    Private marrReasonCode As ArrayList
    Private marrRefCode As ArrayList
    ''' <summary>
    ''' Starts at -1 on Load and is lowered by one each time a blank row is appended to the grid.
    ''' </summary>
    Private mInsertPlanCodeID As Integer
    ''' <summary>
    ''' Set at the end of Load; grdPCode_AfterEdit flags rows only once it is True.
    ''' </summary>
    Private m_bFormLoaded As Boolean
    Private m_StartLoc As Point = New Point(0, 0)
    Private m_bChangesApplied As Boolean

    ''' <summary>
    ''' Screen position applied to the form in Load, so it must be set before the form is shown.
    ''' </summary>
    Public Property StartingLoc() As Point
        Get
            Return m_StartLoc
        End Get
        Set(ByVal Value As Point)
            m_StartLoc = Value
        End Set
    End Property

    Private Sub frm_IPSetPlanCode_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.Location = m_StartLoc
        SetupGrid()
        mInsertPlanCodeID = -1
        m_bFormLoaded = True
    End Sub

    Private Sub SetupGrid()
        ' Refetches every plan code, so calling this again (as btnPopulate_Click does) discards
        ' unsaved grid edits and rebuilds from the stored data.
        mdtPlanCodes = InnPoints.GetPlanCodes("")
        ' Dropping to the header row clears old data rows, then one blank row is added; the loop
        ' below appends before filling, so with n plan codes rows 1 to n hold data and row n+1
        ' stays blank for entry.
        grdPCode.Rows.Count = 1
        grdPCode.Rows.Count = 2
        grdPCode.Cols(0).AllowEditing = False
        ' Column 0 holds the hidden IP_PlanCodeID that links a grid row to mdtPlanCodes, or -1 for
        ' a row not yet saved.
        grdPCode.Cols(0).Visible = False
        grdPCode.Cols(13).AllowEditing = False
        ' Column 13 is the hidden changed flag; SaveRecords only looks at rows where it is True.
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
        grdPCode(0, 1) = "VM Disc"
        grdPCode(0, 2) = "IP Plan"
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
        ' Boolean columns 5, 6 and 10 to 12 are shown through the Yes/No map, which is keyed by
        ' True/False to match these types.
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

        SetupComboBoxes()

        Dim i As Integer
        For i = 0 To mdtPlanCodes.Rows.Count - 1
            grdPCode.Rows.Add()
            grdPCode(i + 1, 0) = CInt(mdtPlanCodes.Rows(i)("IP_PlanCodeID"))
            grdPCode(i + 1, 1) = CInt(mdtPlanCodes.Rows(i)("DiscountCodeID"))
            grdPCode(i + 1, 2) = mdtPlanCodes.Rows(i)("PlanCode")
            grdPCode(i + 1, 3) = mdtPlanCodes.Rows(i)("PlanCodeDesc")
            grdPCode(i + 1, 4) = CBool(mdtPlanCodes.Rows(i)("Active"))
            grdPCode(i + 1, 5) = CBool(mdtPlanCodes.Rows(i)("LastRoomInvReq"))
            grdPCode(i + 1, 6) = CBool(mdtPlanCodes.Rows(i)("ParticipationReq"))
            ' A null lookup ID is stored as Nothing so the cell shows blank; SaveRecords turns
            ' blank or 0 back into DBNull.
            If Not mdtPlanCodes.Rows(i)("MarketSegmentID") Is DBNull.Value Then
                grdPCode(i + 1, 7) = CInt(mdtPlanCodes.Rows(i)("MarketSegmentID"))
            Else
                grdPCode(i + 1, 7) = Nothing
            End If
            If Not mdtPlanCodes.Rows(i)("ReasonCodeID") Is DBNull.Value Then
                grdPCode(i + 1, 8) = CInt(mdtPlanCodes.Rows(i)("ReasonCodeID"))
            Else
                grdPCode(i + 1, 8) = Nothing
            End If
            If Not mdtPlanCodes.Rows(i)("ReferralMethodID") Is DBNull.Value Then
                grdPCode(i + 1, 9) = CInt(mdtPlanCodes.Rows(i)("ReferralMethodID"))
            Else
                grdPCode(i + 1, 9) = Nothing
            End If
            grdPCode(i + 1, 10) = CBool(mdtPlanCodes.Rows(i)("UpdateCRSRates"))
            grdPCode(i + 1, 11) = CBool(mdtPlanCodes.Rows(i)("UpdateCRSStatus"))
            grdPCode(i + 1, 12) = CBool(mdtPlanCodes.Rows(i)("RatePrivate"))

            ' Loaded rows start unflagged, so SaveRecords skips them until they are edited.
            grdPCode(i + 1, 13) = False
        Next
    End Sub

    Private Sub SetupComboBoxes()
        ' Each lookup is loaded in its own Try; a failed load leaves an empty list, so its column
        ' gets an empty map and the grid still opens.
        Try
            Me.marrDiscount = utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "", True)
        Catch ex As Exception
            Me.marrDiscount = New ArrayList
        End Try

        Try
            ' Both items are inserted at index 0, so the list ends as Yes then No.
            Me.marrYesNo = New ArrayList(3)
            Me.marrYesNo.Insert(0, New ComboArray("No", 0))
            Me.marrYesNo.Insert(0, New ComboArray("Yes", 1))
        Catch ex As Exception
        End Try

        Try
            Me.marrMktSeg = utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", _
                                "SegmentActive=1", "", True)
        Catch ex As Exception
            Me.marrMktSeg = New ArrayList
        End Try

        Try
            Me.marrReasonCode = utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", _
                                "ReasonActive=1", "", True)
        Catch ex As Exception
            Me.marrReasonCode = New ArrayList
        End Try
        Try

            Me.marrRefCode = utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", _
                                "ReferralActive=1", "", True)
        Catch ex As Exception
            Me.marrRefCode = New ArrayList
        End Try

        MapComboBoxesToGrid()
    End Sub

    Private Sub MapComboBoxesToGrid()
        Dim htDiscount As New Hashtable
        Dim htYesNo As New Hashtable
        Dim htReasonCode As New Hashtable
        Dim htRefCode As New Hashtable
        Dim htMktSeg As New Hashtable
        Dim ca As ComboArray

        ' Hashtable.Add throws on a repeated key and this method has no Try, so each lookup list
        ' must hold unique IDs.
        For Each ca In Me.marrDiscount
            htDiscount.Add(ca.ID, ca.Description)
        Next

        For Each ca In Me.marrYesNo
            ' Keys are Booleans (ID 1 gives True, ID 0 gives False) to match the Boolean cell
            ' values, so a True cell shows as Yes.
            htYesNo.Add(ca.ID <> 0, ca.Description)
        Next

        For Each ca In Me.marrMktSeg
            htMktSeg.Add(ca.ID, ca.Description)
        Next

        For Each ca In Me.marrReasonCode
            htReasonCode.Add(ca.ID, ca.Description)
        Next

        For Each ca In Me.marrRefCode
            htRefCode.Add(ca.ID, ca.Description)
        Next

        ' Column 4 gets no map and keeps the grid's plain Boolean display.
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

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.Click
        ' Closes without saving; unsaved grid edits and rows marked Deleted by DeleteRow are
        ' dropped with the form.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.MouseLeave
        ' Hover images come from the shared frmSAM_pic form: the _G image when the pointer leaves,
        ' the _B image when it enters.
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.Click
        ' If SaveRecords throws, the lines below are skipped and the form is not closed with OK.
        SaveRecords()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies each flagged grid row into mdtPlanCodes, adding a DataRow when the hidden ID is -1
    ''' and otherwise editing the row with that ID, then sends the table's changes to
    ''' InnPoints.UpdateTable and accepts them. Deletions were already applied to the table by
    ''' DeleteRow and are only detected here.
    ''' </summary>
    Private Sub SaveRecords()
        Dim drv As DataRowView
        Dim bChanges As Boolean
        Dim i As Integer
        Dim dr As DataRow

        For i = 1 To grdPCode.Rows.Count - 1
            ' CInt(True) is -1 in VB, so this selects rows whose column 13 flag is True; an
            ' unflagged blank row gives CInt(Nothing) = 0 and is skipped.
            If CInt(grdPCode(i, 13)) = -1 Then
                If Trim(CStr(grdPCode(i, 1))) <> "" Then
                    ' A row needs a discount code above 0 to be saved; a flagged row without one
                    ' is left out with no message.
                    If CInt(grdPCode(i, 1)) > 0 Then
                        If CInt(grdPCode(i, 0)) = -1 Then
                            bChanges = True
                            'Add
                            dr = mdtPlanCodes.NewRow
                            dr("DiscountCodeID") = CInt(grdPCode(i, 1))
                            dr("PlanCode") = CStr(grdPCode(i, 2))
                            If CStr(grdPCode(i, 3)) <> "" Then
                                dr("PlanCodeDesc") = CStr(grdPCode(i, 3))
                            Else
                                ' An empty description is written as a single space rather than an
                                ' empty string.
                                dr("PlanCodeDesc") = " "
                            End If
                            ' A cell never set is Nothing, which CStr gives as "", so an untouched
                            ' Active cell on a new row saves as True; an explicit False gives
                            ' "False" and saves False. The next two flags follow the same rule.
                            If CStr(grdPCode(i, 4)) = "" Or CStr(grdPCode(i, 4)) = "0" Then
                                dr("Active") = True
                            Else
                                dr("Active") = CBool(grdPCode(i, 4))
                            End If
                            If CStr(grdPCode(i, 5)) = "" Or CStr(grdPCode(i, 5)) = "0" Then
                                dr("LastRoomInvReq") = True
                            Else
                                dr("LastRoomInvReq") = CBool(grdPCode(i, 5))
                            End If
                            If CStr(grdPCode(i, 6)) = "" Or CStr(grdPCode(i, 6)) = "0" Then
                                dr("ParticipationReq") = True
                            Else
                                dr("ParticipationReq") = CBool(grdPCode(i, 6))
                            End If
                            ' Blank or 0 IDs become DBNull, so an unset lookup is stored as null
                            ' rather than 0.
                            If CStr(grdPCode(i, 7)) = "" Or CStr(grdPCode(i, 7)) = "0" Then
                                dr("MarketSegmentID") = DBNull.Value
                            Else
                                dr("MarketSegmentID") = CInt(grdPCode(i, 7))
                            End If
                            If CStr(grdPCode(i, 8)) = "" Or CStr(grdPCode(i, 8)) = "0" Then
                                dr("ReasonCodeID") = DBNull.Value
                            Else
                                dr("ReasonCodeID") = CInt(grdPCode(i, 8))
                            End If
                            If CStr(grdPCode(i, 9)) = "" Or CStr(grdPCode(i, 9)) = "0" Then
                                dr("ReferralMethodID") = DBNull.Value
                            Else
                                dr("ReferralMethodID") = CInt(grdPCode(i, 9))
                            End If
                            dr("UpdateCRSRates") = CBool(grdPCode(i, 10))
                            dr("UpdateCRSStatus") = CBool(grdPCode(i, 11))
                            ' The row joins the table here in Added state; RatePrivate below is
                            ' set on it afterwards and is still part of the Added row that
                            ' GetChanges returns.
                            mdtPlanCodes.Rows.Add(dr)


                            ' Unlike the three flags above, a blank RatePrivate defaults to False.
                            If CStr(grdPCode(i, 12)) = "" Or CStr(grdPCode(i, 12)) = "0" Then
                                dr("RatePrivate") = False
                            Else
                                dr("RatePrivate") = CBool(grdPCode(i, 12))
                            End If

                        Else
                            'Update
                            bChanges = True
                            If CStr(grdPCode(i, 0)) <> "" Then
                                If Trim(CStr(grdPCode(i, 1))) <> "" Then
                                    If CInt(grdPCode(i, 1)) > 0 Then
                                        Dim dvPlanCodes As DataView
                                        ' The filter is built from the hidden ID, so it matches
                                        ' table rows with that IP_PlanCodeID; CurrentRows excludes
                                        ' rows already Deleted.
                                        dvPlanCodes = New DataView(mdtPlanCodes, "IP_PlanCodeID=" & CStr(grdPCode(i, 0)), "IP_PlanCodeID", DataViewRowState.CurrentRows)
                                        For Each drv In dvPlanCodes
                                            ' BeginEdit and EndEdit group the field writes into
                                            ' one edit of the row, which leaves it Modified.
                                            drv.BeginEdit()
                                            drv("DiscountCodeID") = CInt(grdPCode(i, 1))
                                            drv("PlanCode") = CStr(grdPCode(i, 2))
                                            If CStr(grdPCode(i, 3)) <> "" Then
                                                drv("PlanCodeDesc") = CStr(grdPCode(i, 3))
                                            Else
                                                drv("PlanCodeDesc") = " "
                                            End If
                                            ' On update the flags are converted directly, so a
                                            ' cell left as Nothing becomes False here, not True as
                                            ' on insert.
                                            drv("Active") = CBool(grdPCode(i, 4))
                                            drv("LastRoomInvReq") = CBool(grdPCode(i, 5))
                                            drv("ParticipationReq") = CBool(grdPCode(i, 6))
                                            ' Trim lets a whitespace-only ID count as blank; blank
                                            ' or 0 stores DBNull.
                                            If Trim(CStr(grdPCode(i, 7))) <> "" And Trim(CStr(grdPCode(i, 7))) <> "0" Then
                                                drv("MarketSegmentID") = CInt(grdPCode(i, 7))
                                            Else
                                                drv("MarketSegmentID") = DBNull.Value
                                            End If
                                            If Trim(CStr(grdPCode(i, 8))) <> "" And Trim(CStr(grdPCode(i, 8))) <> "0" Then
                                                drv("ReasonCodeID") = CInt(grdPCode(i, 8))
                                            Else
                                                drv("ReasonCodeID") = DBNull.Value
                                            End If
                                            If Trim(CStr(grdPCode(i, 9))) <> "" And Trim(CStr(grdPCode(i, 9))) <> "0" Then
                                                drv("ReferralMethodID") = CInt(grdPCode(i, 9))
                                            Else
                                                drv("ReferralMethodID") = DBNull.Value
                                            End If
                                            drv("UpdateCRSRates") = CBool(grdPCode(i, 10))
                                            drv("UpdateCRSStatus") = CBool(grdPCode(i, 11))

                                            If CStr(grdPCode(i, 12)) = "" Or CStr(grdPCode(i, 12)) = "0" Then
                                                drv("RatePrivate") = False
                                            Else
                                                drv("RatePrivate") = CBool(grdPCode(i, 12))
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

        ' Rows marked by DeleteRow stay in the table as Deleted; finding one is enough to require
        ' a save even when no grid row was flagged.
        For Each dr In mdtPlanCodes.Rows
            If dr.RowState = DataRowState.Deleted Then
                bChanges = True
                Exit For
            End If
        Next

        If bChanges Then
            Dim dt As DataTable
            ' GetChanges returns only Added, Modified and Deleted rows, so unchanged plan codes
            ' are not sent.
            dt = mdtPlanCodes.GetChanges()
            InnPoints.UpdateTable(dt)

            ' Accepting resets rows to Unchanged and drops Deleted rows so a later save does not
            ' resend them; it runs only if UpdateTable returns without throwing.
            mdtPlanCodes.AcceptChanges()
        End If
    End Sub

    Private Sub grdPCode_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles grdPCode.KeyDown
        Select Case e.KeyCode
            ' Appends an empty row at the end with ID -1 and the changed flag set, so SaveRecords
            ' takes it as a new plan code.
            Case Keys.Insert
                grdPCode.Rows.Add()
                grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                grdPCode(grdPCode.Rows.Count - 1, 13) = True
                mInsertPlanCodeID = mInsertPlanCodeID - 1
            Case Keys.Return, Keys.Down
                ' Return or Down on the last row grows the grid by one new row, set up the same
                ' way as Insert.
                If grdPCode.Row = grdPCode.Rows.Count - 1 Then
                    grdPCode.Rows.Add()
                    grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                    grdPCode(grdPCode.Rows.Count - 1, 13) = True
                    mInsertPlanCodeID = mInsertPlanCodeID - 1
                End If
            Case Keys.Delete
                ' Acts only when no cell editor is open, so Delete inside a cell being edited
                ' still removes text.
                If grdPCode.Editor Is Nothing Then
                    If MsgBox("Remove " & grdPCode(grdPCode.Row, 2) & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' Unsaved rows pass -1, or 0 when the ID cell is blank, so DeleteRow only
                        ' removes them from the grid.
                        DeleteRow(CInt(grdPCode(grdPCode.Row, 0)), grdPCode.Row)
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Marks table rows with a positive PlanCodeID as Deleted, leaving the database delete to the
    ''' next SaveRecords, and removes the grid row in every case.
    ''' </summary>
    Private Sub DeleteRow(ByVal PlanCodeID As Integer, ByVal iRow As Integer)
        Dim dr As DataRow
        If PlanCodeID > 0 Then
            For Each dr In mdtPlanCodes.Rows
                ' Fields of a Deleted row cannot be read, so those rows are skipped before the ID
                ' is compared.
                If dr.RowState <> DataRowState.Deleted Then
                    If CInt(dr("IP_PlanCodeID")) = PlanCodeID Then
                        dr.Delete()
                    End If
                End If
            Next
        End If
        grdPCode.RemoveItem(iRow)
    End Sub

    Private Sub grdPCode_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.AfterEdit
        ' Edits are tracked only once Load has set m_bFormLoaded.
        If m_bFormLoaded Then
            grdPCode(e.Row, 13) = True
            ' A blank ID means the row has none yet, such as the trailing row from SetupGrid;
            ' giving it -1 sends it down the insert path in SaveRecords.
            If CStr(grdPCode(e.Row, 0)) = "" Then
                grdPCode(e.Row, 0) = -1
            End If
        End If
    End Sub

    Private Sub grdPCode_BeforeEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles grdPCode.BeforeEdit
        ' Starting an edit in column 9 of the last row appends a further new row below it. The
        ' check uses the grid's current Row and Col, not e.
        If (grdPCode.Row = (grdPCode.Rows.Count - 1)) Then
            If grdPCode.Col = 9 Then
                mInsertPlanCodeID = mInsertPlanCodeID - 1
                grdPCode.Rows.Add()
                grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                grdPCode(grdPCode.Rows.Count - 1, 13) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Calls InnPoints.IP_PRATE with an empty plan-code list and fixed arguments; nothing from the
    ''' call is read back or shown.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dt As New DataTable
        Dim arrPlanCodes As New ArrayList()
        Dim dDateStart As Date
        Dim dDateEnd As Date

        dDateStart = New Date(2006, 2, 1)
        dDateEnd = New Date(2006, 2, 25)
        InnPoints.IP_PRATE(arrPlanCodes, dDateStart, dDateEnd, 6, "RACK", 0, False)

    End Sub

    ''' <summary>
    ''' Calls InnPoints.PSPECIFIC once with fixed arguments; nothing from the call is used here.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim dt As New DataTable
        Dim dDateStart As Date
        Dim dDate As Date

        dDateStart = New Date(2004, 8, 1)
        dDate = New Date(2004, 8, 1)
        InnPoints.PSPECIFIC(dDateStart, dDate, 6, "RACK")

    End Sub

    ''' <summary>
    ''' Calls InnPoints.PGUARANTEE once with fixed arguments; nothing from the call is used here.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim dt As New DataTable
        Dim dDateStart As Date
        Dim dDate As Date

        dDateStart = New Date(2004, 5, 4)
        dDate = New Date(2005, 12, 15)
        InnPoints.PGUARANTEE(dDateStart, dDate, False)

    End Sub

    ''' <summary>
    ''' Runs InnPoints.PSTATUS five times with fixed ranges; the first call to throw stops the rest,
    ''' and its message, source and stack trace are shown.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim dt As New DataTable
        'FOR TESTING ONLY.....
        Try
            Dim dDateStart As Date
            Dim dDate As Date

            dDateStart = New Date(2004, 8, 25)
            dDate = New Date(2004, 8, 25)
            InnPoints.PSTATUS(dDateStart, dDate, 0, True)

            dDateStart = New Date(2004, 8, 26)
            dDate = New Date(2004, 8, 26)
            InnPoints.PSTATUS(dDateStart, dDate, 0, True)

            dDateStart = New Date(2004, 8, 27)
            dDate = New Date(2004, 8, 27)
            InnPoints.PSTATUS(dDateStart, dDate, 0, True)

            dDateStart = New Date(2004, 8, 15)
            dDate = New Date(2004, 8, 30)
            InnPoints.PSTATUS(dDateStart, dDate, 0, True)

            dDateStart = New Date(2004, 8, 15)
            dDate = New Date(2004, 8, 30)
            InnPoints.PSTATUS(dDateStart, dDate, 0, False)

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & vbCrLf & ex.Source & vbCrLf & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, "PSTATUS")
        End Try
    End Sub

    ''' <summary>
    ''' For column 2, warns when the typed plan code is in a fixed set of codes; it only advises,
    ''' since e.Cancel stays False and the value is kept. UCase makes the match case-insensitive,
    ''' and any exception, such as a missing editor, is ignored.
    ''' </summary>
    Private Sub grdPCode_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdPCode.ValidateEdit
        Try
            Select Case e.Col
                Case 2
                    Select Case UCase(CStr(grdPCode.Editor.Text))
                        Case "1G", "2G", "3G", "4G", "5G", "6G", "7G", "8G", "9G", "10G", "HP"
                            MsgBox("PlanCode '" & UCase(CStr(grdPCode.Editor.Text)) & "' should NOT be used with Expedia Interface!")
                    End Select
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens frm_IPSetPCPop in Populate mode for the selected plan code, saving and reloading first
    ''' so the row carries the ID read back by GetPlanCodes.
    ''' </summary>
    Private Sub btnPopulate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopulate.Click
        Dim sPlanCode As String
        Dim iRow As Integer

        sPlanCode = CStr(grdPCode(grdPCode.Row, 2))

        If sPlanCode <> "" Then
            ' Saves every pending edit, not just this row, then rebuilds the grid; the current row
            ' is found again by its plan code text.
            SaveRecords()
            SetupGrid()

            For iRow = 1 To grdPCode.Rows.Count - 1
                ' Under Option Compare Text the match ignores case, and the loop does not stop, so
                ' with duplicate plan codes the last match becomes current.
                If sPlanCode = grdPCode(iRow, 2) Then
                    grdPCode.Row = iRow
                End If
            Next

            ' A row still without a positive ID, such as one skipped by SaveRecords for lacking a
            ' discount code, opens no dialog.
            If CInt(grdPCode(grdPCode.Row, 0)) > 0 Then
                Dim frm As New frm_IPSetPCPop()
                frm.Mode = frm_IPSetPCPop.PopulateMode.Populate
                frm.PlanCodeID = CInt(grdPCode(grdPCode.Row, 0))
                frm.ShowDialog()
                ' The form is disposed explicitly because a form shown with ShowDialog is not
                ' disposed when it closes.
                frm.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same save, reload and reselect steps as btnPopulate_Click, but opens frm_IPSetPCPop in
    ''' UnAssign mode.
    ''' </summary>
    Private Sub btnUnAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnAssign.Click
        Dim sPlanCode As String
        Dim iRow As Integer

        sPlanCode = CStr(grdPCode(grdPCode.Row, 2))

        If sPlanCode <> "" Then
            SaveRecords()
            SetupGrid()

            For iRow = 1 To grdPCode.Rows.Count - 1
                If sPlanCode = grdPCode(iRow, 2) Then
                    grdPCode.Row = iRow
                End If
            Next

            If CInt(grdPCode(grdPCode.Row, 0)) > 0 Then
                Dim frm As New frm_IPSetPCPop()
                frm.Mode = frm_IPSetPCPop.PopulateMode.UnAssign
                frm.PlanCodeID = CInt(grdPCode(grdPCode.Row, 0))
                frm.ShowDialog()
                frm.Dispose()
            End If
        End If
    End Sub

    Private Sub grdPCode_Click(sender As Object, e As EventArgs) Handles grdPCode.Click

    End Sub
End Class
