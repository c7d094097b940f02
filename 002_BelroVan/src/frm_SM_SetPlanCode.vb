' Lets the user view, add, edit and delete plan-code records in a C1FlexGrid whose rows are copied
' from a DataTable of plan codes. On load SetupGrid fetches the table, formats the columns, builds
' lookup lists through SetupComboBoxes and MapComboBoxesToGrid, and fills one grid row per record.
' Hidden column 0 holds the record ID (-1 for rows not yet saved), and hidden column 13 is a
' changed flag set by the edit and row-adding handlers. SaveRecords copies flagged rows back into
' the DataTable and writes the pending changes, including rows removed by DeleteRow. OK, Populate
' and UnAssign all run it; Populate and UnAssign then reload the grid before opening a second
' dialog. With Option Compare Text, every string = and Select Case in this file ignores case,
' including the plan-code matching in the Populate and UnAssign handlers.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Public Class frm_SM_SetPlanCode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Source and change tracker for the grid. Rows added, modified or deleted here since the last
    ''' AcceptChanges are what SaveRecords writes. SetupGrid replaces it with a fresh fetch.
    ''' </summary>
    Private mdtPlanCodes As DataTable
    Private marrDiscount As ArrayList
    ''' <summary>
    ''' Two entries, Yes (ID 1) and No (ID 0), used as the display map for the Boolean columns.
    ''' </summary>
    Private marrYesNo As ArrayList
    Private marrMktSeg As ArrayList
    Private marrReasonCode As ArrayList
    Private marrRefCode As ArrayList
    ''' <summary>
    ''' Set to -1 on load and lowered by one each time a blank row is appended.
    ''' </summary>
    Private mInsertPlanCodeID As Int32
    ''' <summary>
    ''' Becomes True only at the end of Load; AfterEdit flags rows only after that.
    ''' </summary>
    Private m_bFormLoaded As Boolean
    ''' <summary>
    ''' Applied to Location when the form loads, so a caller must set StartingLoc before showing the
    ''' form.
    ''' </summary>
    Private m_StartLoc As New Point(0, 0)
    Private m_bChangesApplied As Boolean

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Public Property StartingLoc() As System.Drawing.Point
        Get
            Return m_StartLoc
        End Get
        Set(ByVal Value As System.Drawing.Point)
            m_StartLoc = Value
        End Set
    End Property

    Private Sub frm_SM_SetPlanCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Location = m_StartLoc

        SetupGrid()
        mInsertPlanCodeID = -1

        m_bFormLoaded = True

    End Sub

    ''' <summary>
    ''' Rebuilds the whole grid from a fresh fetch. It runs on load and again after each save in the
    ''' Populate and UnAssign handlers, so unsaved grid state is discarded each time it runs.
    ''' </summary>
    Private Sub SetupGrid()
        ' Get plans
        mdtPlanCodes = SiteMinder.GetPlanCodes("")

        ' Resets the grid to the header row plus one data row; the loop then adds one row per
        ' record and writes at I + 1. For example, 3 records give 5 rows: data in rows 1 to 3 and
        ' an empty row 4 left for typing a new entry.
        grdPCode.Rows.Count = 2
        grdPCode.Cols(0).AllowEditing = False
        grdPCode.Cols(0).Visible = False

        ' Column 13 is the hidden changed flag that SaveRecords checks for each row.
        grdPCode.Cols(13).AllowEditing = False
        grdPCode.Cols(13).Visible = False

        modUtilities.PaintGrid(grdPCode, 0, 1, 0, grdPCode.Cols.Count - 1, -1, -1, -1, -1)

        grdPCode.Cols(1).Width = 70        ' Disc
        grdPCode.Cols(2).Width = 70        ' SM_PlanCode
        grdPCode.Cols(3).Width = 90        ' Desc
        grdPCode.Cols(4).Width = 52        ' Active
        grdPCode.Cols(5).Width = 60        ' LastRoom
        grdPCode.Cols(6).Width = 44        ' Participation
        grdPCode.Cols(7).Width = 75        ' Mkt Seg
        grdPCode.Cols(8).Width = 76        ' Reason CD
        grdPCode.Cols(9).Width = 75        ' Ref CD
        grdPCode.Cols(10).Width = 90        ' UpdateRate
        grdPCode.Cols(11).Width = 98       'UpdateStatus
        grdPCode.Cols(12).Width = 58       'RatePrivate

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

        ' Row 0 is the fixed header, so grid data rows start at index 1 everywhere in this form.
        grdPCode(0, 1) = "VM Disc"
        grdPCode(0, 2) = "SM Plan"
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


        ' Column 1 and columns 7 to 9 hold IDs rather than text; their DataMaps display the
        ' descriptions.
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

        ' Lookup lists are rebuilt on every SetupGrid call, so reloading also picks up current
        ' lookup data.
        SetupComboBoxes()

        For I As Int32 = 0 To mdtPlanCodes.Rows.Count - 1
            grdPCode.Rows.Add()
            ' These columns are converted with no DBNull check, so a null in any of them makes
            ' CInt or CBool throw and stops the fill.
            grdPCode(I + 1, 0) = CInt(mdtPlanCodes.Rows(I).Item("SM_PlanCodeID"))
            grdPCode(I + 1, 1) = CInt(mdtPlanCodes.Rows(I).Item("DiscountCodeID"))
            grdPCode(I + 1, 2) = mdtPlanCodes.Rows(I).Item("PlanCode")
            grdPCode(I + 1, 3) = mdtPlanCodes.Rows(I).Item("PlanCodeDesc")
            grdPCode(I + 1, 4) = CBool(mdtPlanCodes.Rows(I).Item("Active"))
            grdPCode(I + 1, 5) = CBool(mdtPlanCodes.Rows(I).Item("LastRoomInvReq"))
            grdPCode(I + 1, 6) = CBool(mdtPlanCodes.Rows(I).Item("ParticipationReq"))

            ' The three optional IDs become Nothing when null, leaving the cell empty instead of
            ' showing an ID.
            If mdtPlanCodes.Rows(I).Item("MarketSegmentID") IsNot Convert.DBNull Then
                grdPCode(I + 1, 7) = CInt(mdtPlanCodes.Rows(I).Item("MarketSegmentID"))
            Else
                grdPCode(I + 1, 7) = Nothing
            End If

            If mdtPlanCodes.Rows(I).Item("ReasonCodeID") IsNot Convert.DBNull Then
                grdPCode(I + 1, 8) = CInt(mdtPlanCodes.Rows(I).Item("ReasonCodeID"))
            Else
                grdPCode(I + 1, 8) = Nothing
            End If

            If mdtPlanCodes.Rows(I).Item("ReferralMethodID") IsNot Convert.DBNull Then
                grdPCode(I + 1, 9) = CInt(mdtPlanCodes.Rows(I).Item("ReferralMethodID"))
            Else
                grdPCode(I + 1, 9) = Nothing
            End If

            grdPCode(I + 1, 10) = CBool(mdtPlanCodes.Rows(I).Item("UpdateCRSRates"))
            grdPCode(I + 1, 11) = CBool(mdtPlanCodes.Rows(I).Item("UpdateCRSStatus"))
            grdPCode(I + 1, 12) = CBool(mdtPlanCodes.Rows(I).Item("RatePrivate"))

            ' Loaded rows start unflagged; only edits, or rows appended by the key and edit
            ' handlers, set this to True.
            grdPCode(I + 1, 13) = False

        Next

    End Sub

    ''' <summary>
    ''' Each lookup is built in its own Try, so a failed query leaves that list empty rather than
    ''' stopping the form from loading.
    ''' </summary>
    Private Sub SetupComboBoxes()
        'Create array lists for combos
        Try
            ' On failure the list is replaced by an empty one, so MapComboBoxesToGrid can still
            ' loop over it.
            marrDiscount = Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", _
                                                 "", "", "", "", True)
        Catch
            marrDiscount = New ArrayList()
        End Try

        Try
            ' Each Insert at index 0 goes in front of the previous entry, so the list ends up
            ' ordered Yes, No.
            marrYesNo = New ArrayList(3)
            marrYesNo.Insert(0, New ComboArray("No", 0))
            marrYesNo.Insert(0, New ComboArray("Yes", 1))
        Catch
        End Try

        Try
            ' The filter arguments limit segments, reasons and referral codes to active entries,
            ' while the discount list has no filter.
            marrMktSeg = Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", _
                                                 "", "", "SegmentActive=1", "", True)
        Catch
            marrMktSeg = New ArrayList()
        End Try

        Try
            marrReasonCode = Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", _
                                                 "", "", "ReasonActive=1", "", True)
        Catch
            marrReasonCode = New ArrayList()
        End Try

        Try
            marrRefCode = Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", _
                                                 "", "", "ReferralActive=1", "", True)
        Catch
            marrRefCode = New ArrayList()
        End Try

        MapComboBoxesToGrid()
    End Sub

    ''' <summary>
    ''' Turns each lookup list into a Hashtable from ID to description and sets it as a column
    ''' DataMap. Hashtable.Add throws on a repeated key, so a duplicate ID in any list ends the
    ''' mapping at that point and the exception leaves SetupGrid.
    ''' </summary>
    Private Sub MapComboBoxesToGrid()
        Dim oHash As New Hashtable
        Dim oYHash As New Hashtable
        Dim oRHash As New Hashtable
        Dim oPHash As New Hashtable
        Dim oMHash As New Hashtable
        Dim oItem As ComboArray

        For Each oItem In marrDiscount
            oHash.Add(oItem.ID, oItem.Description)
        Next

        For Each oItem In marrYesNo
            ' Keys are Booleans (ID 1 gives True, ID 0 gives False) so they match the Boolean
            ' values in columns 5, 6 and 10 to 12; for example, a True cell displays Yes.
            oYHash.Add(oItem.ID <> 0, oItem.Description)
        Next

        For Each oItem In marrMktSeg
            oMHash.Add(oItem.ID, oItem.Description)
        Next

        For Each oItem In marrReasonCode
            oRHash.Add(oItem.ID, oItem.Description)
        Next

        For Each oItem In marrRefCode
            oPHash.Add(oItem.ID, oItem.Description)
        Next

        ' Column 4 gets no map, and column 3 has no lookup because it holds free text.
        grdPCode.Cols(1).DataMap = oHash
        grdPCode.Cols(5).DataMap = oYHash
        grdPCode.Cols(6).DataMap = oYHash
        grdPCode.Cols(7).DataMap = oMHash
        grdPCode.Cols(8).DataMap = oRHash
        grdPCode.Cols(9).DataMap = oPHash
        grdPCode.Cols(10).DataMap = oYHash
        grdPCode.Cols(11).DataMap = oYHash
        grdPCode.Cols(12).DataMap = oYHash
    End Sub

    ''' <summary>
    ''' Closes without saving. Writes already made by Populate, UnAssign or the tax-exemption button
    ''' are kept.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave

        ' The hover images are taken from picture boxes on a shared form in modMain.
        Me.pbCancel.Image = modMain.frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter

        Me.pbCancel.Image = modMain.frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave

        Me.pbOK.Image = modMain.frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter

        Me.pbOK.Image = modMain.frmSAM_pic.pbOK_B.Image
    End Sub

    ''' <summary>
    ''' If SaveRecords throws, the DialogResult and Close lines are skipped and the exception leaves
    ''' this handler with the form still open.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click

        SaveRecords()

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Copies every flagged grid row into mdtPlanCodes, inserting rows whose ID is -1 and updating
    ''' rows with any other ID, then writes all pending changes in one call. A flagged row with a
    ''' blank, zero or negative discount in column 1 is skipped without any message.
    ''' </summary>
    Private Sub SaveRecords()
        Dim bDoUpdate As Boolean
        Dim nRow As Int32
        Dim drv As DataRowView

        For nRow = 1 To grdPCode.Rows.Count - 1
            ' CInt(True) is -1 in VB, so this test selects rows whose column 13 flag is True.
            If CInt(grdPCode(nRow, 13)) = -1 Then
                If Trim(CStr(grdPCode(nRow, 1))) <> "" Then
                    If CInt(grdPCode(nRow, 1)) > 0 Then
                        ' ID -1 marks a row added in the grid, either appended by a key or
                        ' BeforeEdit or given -1 by AfterEdit when its ID cell was empty.
                        If CInt(grdPCode(nRow, 0)) = -1 Then
                            bDoUpdate = True

                            Dim dNewRow As DataRow = mdtPlanCodes.NewRow

                            dNewRow("DiscountCodeID") = CInt(grdPCode(nRow, 1))
                            dNewRow("PlanCode") = CStr(grdPCode(nRow, 2))
                            ' A blank description is stored as a single space, not as an empty
                            ' string.
                            If CStr(grdPCode(nRow, 3)) <> "" Then
                                dNewRow("PlanCodeDesc") = CStr(grdPCode(nRow, 3))
                            Else
                                dNewRow("PlanCodeDesc") = " "
                            End If

                            ' For new rows a blank Active, LastRoom or Req cell defaults to True.
                            ' Edited existing rows below are converted with CBool instead and get
                            ' no default.
                            If CStr(grdPCode(nRow, 4)) = "" OrElse CStr(grdPCode(nRow, 4)) = "0" Then
                                dNewRow("Active") = True
                            Else
                                dNewRow("Active") = CBool(grdPCode(nRow, 4))
                            End If

                            If CStr(grdPCode(nRow, 5)) = "" OrElse CStr(grdPCode(nRow, 5)) = "0" Then
                                dNewRow("LastRoomInvReq") = True
                            Else
                                dNewRow("LastRoomInvReq") = CBool(grdPCode(nRow, 5))
                            End If

                            If CStr(grdPCode(nRow, 6)) = "" OrElse CStr(grdPCode(nRow, 6)) = "0" Then
                                dNewRow("ParticipationReq") = True
                            Else
                                dNewRow("ParticipationReq") = CBool(grdPCode(nRow, 6))
                            End If

                            ' A blank or zero segment, reason or referral ID is saved as DBNull;
                            ' for example, an untouched Mkt Seg cell in a new row stores null.
                            If CStr(grdPCode(nRow, 7)) = "" OrElse CStr(grdPCode(nRow, 7)) = "0" Then
                                dNewRow("MarketSegmentID") = Convert.DBNull
                            Else
                                dNewRow("MarketSegmentID") = CInt(grdPCode(nRow, 7))
                            End If

                            If CStr(grdPCode(nRow, 8)) = "" OrElse CStr(grdPCode(nRow, 8)) = "0" Then
                                dNewRow("ReasonCodeID") = Convert.DBNull
                            Else
                                dNewRow("ReasonCodeID") = CInt(grdPCode(nRow, 8))
                            End If

                            If CStr(grdPCode(nRow, 9)) = "" OrElse CStr(grdPCode(nRow, 9)) = "0" Then
                                dNewRow("ReferralMethodID") = Convert.DBNull
                            Else
                                dNewRow("ReferralMethodID") = CInt(grdPCode(nRow, 9))
                            End If

                            dNewRow("UpdateCRSRates") = CBool(grdPCode(nRow, 10))
                            dNewRow("UpdateCRSStatus") = CBool(grdPCode(nRow, 11))

                            ' RatePrivate is set after the row joins the table; it is still an
                            ' Added row, so GetChanges picks up that value too.
                            mdtPlanCodes.Rows.Add(dNewRow)

                            If CStr(grdPCode(nRow, 12)) = "" OrElse CStr(grdPCode(nRow, 12)) = "0" Then
                                dNewRow("RatePrivate") = False
                            Else
                                dNewRow("RatePrivate") = CBool(grdPCode(nRow, 12))
                            End If

                        Else
                            bDoUpdate = True

                            'Update existing record
                            If CStr(grdPCode(nRow, 0)) <> "" Then
                                If Trim(CStr(grdPCode(nRow, 1))) <> "" Then
                                    If CInt(grdPCode(nRow, 1)) > 0 Then
                                        ' Finds the loaded record by ID. CurrentRows leaves out
                                        ' rows already marked Deleted, so a record removed by
                                        ' DeleteRow is not edited here.
                                        Dim oView As New DataView(mdtPlanCodes, "SM_PlanCodeID=" & CStr(grdPCode(nRow, 0)), "SM_PlanCodeID", DataViewRowState.CurrentRows)
                                        For Each drv In oView
                                            ' BeginEdit and EndEdit make all the field changes one
                                            ' edit, so the row enters Modified state once.
                                            drv.BeginEdit()
                                            drv("DiscountCodeID") = CInt(grdPCode(nRow, 1))
                                            drv("PlanCode") = CStr(grdPCode(nRow, 2))
                                            If CStr(grdPCode(nRow, 3)) <> "" Then
                                                drv("PlanCodeDesc") = CStr(grdPCode(nRow, 3))
                                            Else
                                                drv("PlanCodeDesc") = " "
                                            End If
                                            drv("Active") = CBool(grdPCode(nRow, 4))
                                            drv("LastRoomInvReq") = CBool(grdPCode(nRow, 5))
                                            drv("ParticipationReq") = CBool(grdPCode(nRow, 6))
                                            If Trim(CStr(grdPCode(nRow, 7))) <> "" And Trim(CStr(grdPCode(nRow, 7))) <> "0" Then
                                                drv("MarketSegmentID") = CInt(grdPCode(nRow, 7))
                                            Else
                                                drv("MarketSegmentID") = Convert.DBNull
                                            End If

                                            If Trim(CStr(grdPCode(nRow, 8))) <> "" And Trim(CStr(grdPCode(nRow, 8))) <> "0" Then
                                                drv("ReasonCodeID") = CInt(grdPCode(nRow, 8))
                                            Else
                                                drv("ReasonCodeID") = Convert.DBNull
                                            End If

                                            If Trim(CStr(grdPCode(nRow, 9))) <> "" And Trim(CStr(grdPCode(nRow, 9))) <> "0" Then
                                                drv("ReferralMethodID") = CInt(grdPCode(nRow, 9))
                                            Else
                                                drv("ReferralMethodID") = Convert.DBNull
                                            End If

                                            drv("UpdateCRSRates") = CBool(grdPCode(nRow, 10))
                                            drv("UpdateCRSStatus") = CBool(grdPCode(nRow, 11))

                                            If CStr(grdPCode(nRow, 12)) = "" OrElse CStr(grdPCode(nRow, 12)) = "0" Then
                                                drv("RatePrivate") = False
                                            Else
                                                drv("RatePrivate") = CBool(grdPCode(nRow, 12))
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


        ' Deleted rows alone also call for a write, even when no grid row is flagged.
        For Each oRow As DataRow In mdtPlanCodes.Rows
            If oRow.RowState = DataRowState.Deleted Then
                bDoUpdate = True
                Exit For
            End If
        Next

        If bDoUpdate = True Then
            ' GetChanges carries added, modified and deleted rows. AcceptChanges follows the write
            ' so the same rows are not sent again. If UpdateTable throws, AcceptChanges is skipped,
            ' added rows are removed so the still flagged grid rows add them again, and the
            ' exception leaves SaveRecords.
            Dim oChanges As DataTable = mdtPlanCodes.GetChanges
            Try
                SiteMinder.UpdateTable(oChanges)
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
    ''' Insert always appends a blank flagged row with ID -1. Down and Return do the same only when
    ''' the cursor is on the last row, so moving past the end opens a new entry row.
    ''' </summary>
    Private Sub grdPCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdPCode.KeyDown
        Select Case e.KeyCode
            Case Keys.Insert
                grdPCode.Rows.Add()
                grdPCode.Item(grdPCode.Rows.Count - 1, 0) = -1
                grdPCode.Item(grdPCode.Rows.Count - 1, 13) = True
                mInsertPlanCodeID = mInsertPlanCodeID - 1

            Case Keys.Down, Keys.Return
                If grdPCode.Row = grdPCode.Rows.Count - 1 Then
                    grdPCode.Rows.Add()
                    grdPCode.Item(grdPCode.Rows.Count - 1, 0) = -1
                    grdPCode.Item(grdPCode.Rows.Count - 1, 13) = True
                    mInsertPlanCodeID = mInsertPlanCodeID - 1
                End If

            Case Keys.Delete
                ' While a cell editor is open, Delete is left to the editor, so it clears text
                ' rather than removing the row.
                If grdPCode.Editor Is Nothing Then
                    If MsgBox("Remove " & CStr(grdPCode.Item(grdPCode.Row, 2)) & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = vbYes Then
                        ' Removal is confirmed by plan code. The row's ID decides whether a stored
                        ' record is also marked for deletion.
                        DeleteRow(CInt(grdPCode.Item(grdPCode.Row, 0)), grdPCode.Row)
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Records with a positive ID are only marked Deleted, so they stay in the table until
    ''' SaveRecords sends the deletion. Rows that were never saved (ID -1 or 0) are just removed
    ''' from the grid.
    ''' </summary>
    Private Sub DeleteRow(ByVal PlanCodeID As Int32, ByVal iRow As Integer)
        Dim oRow As DataRow

        If PlanCodeID > 0 Then
            For Each oRow In mdtPlanCodes.Rows
                ' Rows already marked Deleted are skipped, since reading their fields would throw.
                If Not oRow.RowState = DataRowState.Deleted Then
                    If CInt(oRow.Item("SM_PlanCodeID")) = PlanCodeID Then
                        oRow.Delete()
                    End If
                End If
            Next

        End If

        grdPCode.RemoveItem(iRow)

    End Sub

    ''' <summary>
    ''' Any edit after load flags its row. If the ID cell is empty, as on the trailing blank row, it
    ''' becomes -1, so SaveRecords inserts that row as a new record.
    ''' </summary>
    Private Sub grdPCode_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.AfterEdit

        If m_bFormLoaded Then
            grdPCode(e.Row, 13) = True
            If CStr(grdPCode(e.Row, 0)) = "" Then grdPCode(e.Row, 0) = -1
        End If


    End Sub

    ''' <summary>
    ''' Starting an edit in column 9 of the last row appends another blank flagged row, so there is
    ''' still an empty row below the one being filled. It uses the grid's current Row and Col, not
    ''' the event's.
    ''' </summary>
    Private Sub grdPCode_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.BeforeEdit

        If Me.grdPCode.Row = grdPCode.Rows.Count - 1 Then
            If grdPCode.Col = 9 Then
                mInsertPlanCodeID = mInsertPlanCodeID - 1
                grdPCode.Rows.Add()
                grdPCode.Item(grdPCode.Rows.Count - 1, 0) = -1
                grdPCode.Item(grdPCode.Rows.Count - 1, 13) = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Calls a rate operation with fixed dates built from tick counts, an empty plan-code list and
    ''' fixed numeric and text arguments; nothing is read from the grid.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim sm_plancodes As New DataTable

        Dim _dat1 As DateTime
        Dim _dat2 As New DateTime(632320992000000000)
        Dim _planCode As ArrayList = New ArrayList

        _dat1 = New Date(632295936000000000)

        SiteMinder.SM_PRATE(_planCode, _dat1, _dat2, 6, "RACK", 0)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim _dat1 As DateTime
        Dim _dat2 As DateTime
        Dim sm_plancodes As New DataTable

        ' Both dates use the same tick value, so the call covers a single day.
        _dat1 = New DateTime(632269152000000000)
        _dat2 = New DateTime(632269152000000000)

        SiteMinder.PSPECIFIC(_dat1, _dat2, 6, "RACK")

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim sm_plancodes As New DataTable

        Dim _dat1 As DateTime
        Dim _dat2 As DateTime

        _dat1 = New DateTime(632192256000000000) ' dat1 to dat2
        _dat2 = New DateTime(632702016000000000) ' dat1 to dat2


        ' Runs once over the fixed date range with False as the last argument; nothing from the
        ' grid is used.
        SiteMinder.PGUARANTEE(_dat1, _dat2, False)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim sm_plancodes As New DataTable
        Dim _dat1 As DateTime
        Dim _dat2 As DateTime

        ' The five calls run in order; the first one that throws skips the rest and shows its
        ' message, source and stack trace.
        Try
            _dat1 = New DateTime(632289888000000000)
            _dat2 = New DateTime(632289888000000000)
            SiteMinder.PSTATUS(_dat1, _dat2, 0, True)

            _dat1 = New DateTime(632290752000000000)
            _dat2 = New DateTime(632290752000000000)
            SiteMinder.PSTATUS(_dat1, _dat2, 0, True)

            _dat1 = New DateTime(632291616000000000)
            _dat2 = New DateTime(632291616000000000)
            SiteMinder.PSTATUS(_dat1, _dat2, 0, True)

            _dat1 = New DateTime(632281248000000000) ' dat1 to dat2
            _dat2 = New DateTime(632294208000000000) ' dat1 to dat2
            SiteMinder.PSTATUS(_dat1, _dat2, 0, True)

            _dat1 = New DateTime(632281248000000000) ' dat1 to dat2
            _dat2 = New DateTime(632294208000000000) ' dat1 to dat2
            SiteMinder.PSTATUS(_dat1, _dat2, 0, False)

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & vbCrLf & ex.Source & vbCrLf & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, "PSTATUS")
        End Try

    End Sub

    ''' <summary>
    ''' Only column 2 is checked. A listed code brings up a warning, but e.Cancel is never set, so
    ''' the typed value is kept. Any exception raised during the check is discarded.
    ''' </summary>
    Private Sub grdPCode_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdPCode.ValidateEdit
        Try
            Select Case e.Col
                Case 2  ' PlanCode
                    Select Case UCase(grdPCode.Editor.Text)
                        Case "1G", "2G", "3G", "4G", "5G", "6G", "7G", "8G", "9G", "10G", "HP"
                            MsgBox("PlanCode '" & UCase(grdPCode.Editor.Text) & "' should NOT be used with Expedia Interface!")

                    End Select

            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The current row's plan code is read before saving because SetupGrid rebuilds every row. The
    ''' loop then selects the last row whose code matches, ignoring case.
    ''' </summary>
    Private Sub btnPopulate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopulate.Click
        Dim strPC As String
        strPC = CStr(grdPCode.Item(grdPCode.Row, 2))

        If strPC <> "" Then
            SaveRecords()
            SetupGrid()
            Dim iRow As Integer
            For iRow = 1 To grdPCode.Rows.Count - 1
                If strPC = grdPCode.Item(iRow, 2) Then
                    grdPCode.Row = iRow
                End If
            Next

            ' The dialog opens only if the code was found again and has a positive ID, which is
            ' true only once the row has been saved and reloaded.
            If strPC = CStr(grdPCode.Item(grdPCode.Row, 2)) AndAlso CInt(grdPCode.Item(grdPCode.Row, 0)) > 0 Then
                Dim frmPlan As New frm_SM_SetPCPop
                frmPlan.Mode = frm_SM_SetPCPop.PopulateMode.Populate
                frmPlan.PlanCodeID = CInt(grdPCode.Item(grdPCode.Row, 0))
                frmPlan.ShowDialog()
                frmPlan.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same save, reload and reselect steps as Populate, but opens the dialog in
    ''' UnAssign mode.
    ''' </summary>
    Private Sub btnUnAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnAssign.Click
        Dim strPC As String
        strPC = CStr(grdPCode.Item(grdPCode.Row, 2))

        If strPC <> "" Then
            SaveRecords()
            SetupGrid()

            Dim iRow As Integer
            For iRow = 1 To grdPCode.Rows.Count - 1
                If strPC = grdPCode.Item(iRow, 2) Then
                    grdPCode.Row = iRow
                End If
            Next

            If strPC = CStr(grdPCode.Item(grdPCode.Row, 2)) AndAlso CInt(grdPCode.Item(grdPCode.Row, 0)) > 0 Then
                Dim frmPlan As New frm_SM_SetPCPop
                frmPlan.Mode = frm_SM_SetPCPop.PopulateMode.UnAssign
                frmPlan.PlanCodeID = CInt(grdPCode.Item(grdPCode.Row, 0))
                frmPlan.ShowDialog()
                frmPlan.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only saved records (ID above 0) can be edited here. The row is found through a DataView, so
    ''' a record marked Deleted is never edited.
    ''' </summary>
    Private Sub btnTaxExempt_Click(sender As System.Object, e As System.EventArgs) Handles btnTaxExempt.Click
        Dim frmTax As frmFroResMulti
        Dim drv As DataRowView
        Dim dtTaxes As DataTable

        Dim nPlanId As Integer = CInt(grdPCode.Item(grdPCode.Row, 0))

        If nPlanId > 0 Then

            Dim rows As DataView = New DataView(mdtPlanCodes, "SM_PlanCodeID=" & CStr(grdPCode.Item(grdPCode.Row, 0)), "SM_PlanCodeID", DataViewRowState.CurrentRows)
            If rows.Count > 0 Then

                drv = rows(0)

                ' The & "" turns a null exemption reason into an empty string. The three numeric
                ' fields are converted directly, so a null in any of them throws.
                frmTax = New frmFroResMulti(CInt(drv.Item("TaxStatus")), CInt(drv.Item("ExemptFixFee")),
                                            CInt(drv.Item("ExemptFlatTax")), CStr(drv.Item("ExemptTaxReason") & ""), CStr(drv.Item("PlanCode")))
                frmTax.Mode = 2

                If (frmTax.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
                    drv.BeginEdit()
                    drv.Item("TaxStatus") = frmTax.TaxStatus
                    drv.Item("ExemptFixFee") = frmTax.ExemptFixedFee
                    drv.Item("ExemptFlatTax") = frmTax.ExemptFlatTax
                    drv.Item("ExemptTaxReason") = frmTax.ExemptTaxReason
                    drv.EndEdit()

                    ' The tax change is written through Expedia.UpdateTable, not SiteMinder.
                    ' Only this row is written, so rows deleted since the last save stay pending.
                    dtTaxes = mdtPlanCodes.Clone()
                    ' Clone copies only the schema. ImportRow then brings in this row with its
                    ' values and Modified state, so the write sees it as an update.
                    dtTaxes.ImportRow(drv.Row)
                    Expedia.UpdateTable(dtTaxes)
                    ' Accepting the change on this row keeps a later SaveRecords from sending the
                    ' same tax edit again through GetChanges.
                    drv.Row.AcceptChanges()

                End If

                ' The dialog is disposed whichever button closed it.
                frmTax.Dispose()
                drv = Nothing

            End If

        End If

    End Sub
End Class
