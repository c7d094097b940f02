Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Partial Public Class frmSetRatMin
    Inherits System.Windows.Forms.Form

    Private Sub frmSetRatMin_HandleDestroyed(sender As Object, e As System.EventArgs) Handles Me.HandleDestroyed
    End Sub

    Private Sub frmSetRatMin_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        m_SelectedDate = Globals.VM_Date.gdatDefaultDate
        m_SelectedStatus = -1
        m_SelectedNumNights = -1

        m_Selected_RTID = -1
        m_Selected_DCID = -1

        m_MNSRowID = -1
        m_bChanged = False

        ' Holds the date only; the time part is dropped by the round trip through a short date
        ' string. Update data is fetched from one month before this date.
        m_AuditDate = Business.Utility.AccountingTimeStamp().ToShortDateString

        m_dtSystemParam = Globals.Tables.SystemParam("")

        ' Assumes the system parameter table has at least one row.
        cbMinNightByRT.Checked = m_dtSystemParam.Rows(0).Item("MinNightByRT")

        ' Get data for MNS grid refreshing --->
        m_dtMNS_Update = TwoWay.MinNightStayUpdate(m_AuditDate.AddMonths(-1))
        m_dvMNS_Update = New DataView(m_dtMNS_Update)

        SetupMNSGrid()

        ' Refresh the RT grid <---
        If m_dtMNS_Update.Rows.Count > 0 AndAlso grdMNS.Rows.Count > 1 Then
            ' Seeds the selection from the first rule row before SetupRTGrid, so the room-type
            ' grid opens on that rule.
            m_SelectedDate = grdMNS.Item(1, 0)
            m_SelectedStatus = grdMNS.Item(1, 3)
            m_SelectedNumNights = grdMNS.Item(1, 1)
            lblDay.Text = m_SelectedDate.ToShortDateString()
        End If

        SetupRTGrid()

    End Sub

    Private Sub SetupMNSGrid()

        Dim iIdx As Int32

        m_bFormLoaded = False
        m_bChanged = False

        m_dtMNS = TwoWay.MinNightStayDisplay(m_SelectedDate)
        m_dvMNS = New DataView(m_dtMNS)

        grdMNS.Clear()
        With grdMNS
            ' One fixed header row, plus one blank trailing row for entering a new rule. For
            ' example, 3 rules give 5 rows: header, rules in rows 1–3, blank row 4.
            .Rows.Count = m_dtMNS.Rows.Count + 2
            .Cols.Count = 5
            ' fix the first row for header --->
            .Rows.Fixed = 1
            .Cols.Fixed = 0
            ' <---

            ' Make the header look like real header:
            With .GetCellRange(0, 0, 0, 4)
                .StyleNew.BackColor = Color.FromArgb(55, 87, 119)
                .StyleNew.ForeColor = Color.FromArgb(255, 255, 255)
                .StyleNew.TextAlign = TextAlignEnum.CenterCenter
            End With
            ' Only if we have rows, so that the white background does not 
            ' overuse the empty space in the grid for clean looks
            If m_dtMNS.Rows.Count > 0 Then
                .GetCellRange(1, 0, .Rows.Count - 1, 4).StyleNew.BackColor = Color.White
            End If
            .Styles.EmptyArea.BackColor = Color.White

            ' -------------------------
            ' set other properties --->
            .Cols(0).Width = 80 'COL_DATE
            .Cols(1).Width = 50 'COL_NUM_NIGHTS
            .Cols(2).Width = 130 'COL_DESC
            .Cols(3).Width = 60 'COL_STATUS
            .Cols(4).Visible = False 'COL_MODIFIED
            ' -------------------------

            ' -------------------------
            ' set headers for the visible columns
            .Item(0, 0) = m_sMsg_4_UC_DATE
            .Item(0, 1) = m_sMsg_5_UC_N_NTS
            .Item(0, 2) = m_sMsg_11_UC_DESCRIPTION
            .Item(0, 3) = m_sMsg_6_UC_STATUS

            .Cols(0).AllowEditing = True
            .Cols(1).AllowEditing = True
            .Cols(2).AllowEditing = True
            .Cols(3).AllowEditing = True
            .Cols(4).AllowEditing = False

            .Cols(0).DataType = GetType(Date)
            .Cols(1).DataType = GetType(Integer)
            .Cols(2).DataType = GetType(String)
            .Cols(3).DataType = GetType(Integer)
            .Cols(4).DataType = GetType(Boolean)

            .Rows(0).Height = 2 * .Rows.DefaultSize
        End With

        ' populate the grid
        For iIdx = 0 To m_dtMNS.Rows.Count - 1
            grdMNS.Item(iIdx + 1, 0) = CType(m_dtMNS.Rows(iIdx).Item("MinNightStayDate"), String)
            grdMNS.Item(iIdx + 1, 1) = CType(m_dtMNS.Rows(iIdx).Item("MinNumberNights"), Integer)
            If Not m_dtMNS.Rows(iIdx).Item("MinNightStayDesc") Is System.Convert.DBNull Then
                grdMNS.Item(iIdx + 1, 2) = CType(m_dtMNS.Rows(iIdx).Item("MinNightStayDesc"), String)
            Else
                grdMNS.Item(iIdx + 1, 2) = ""
            End If
            grdMNS.Item(iIdx + 1, 3) = CType(m_dtMNS.Rows(iIdx).Item("StatusID"), Integer)
            grdMNS.Item(iIdx + 1, 4) = False

        Next
        SetupComboBoxes()
        m_bFormLoaded = True
        grdMNS.Col = 3

    End Sub

    ''' <summary>
    ''' Counts rows other than intRowID whose date part, status and night count all match. The
    ''' header row 0 is skipped, and so are rows with blank, non-date or non-numeric cells.
    ''' </summary>
    Private Function MNSCountDups(ByVal DayOf As Date, ByVal StatusID As Integer, _
                                    ByVal intNumNights As Integer, ByVal intRowID As Integer) As Integer

        Dim iIdx As Int32
        Dim iCount As Integer

        iCount = 0

        For iIdx = 1 To grdMNS.Rows.Count - 1
            If iIdx <> intRowID Then
                ' A Nothing cell cast to String compares equal to "", so empty cells are skipped
                ' before IsDate.
                If CType(grdMNS.Item(iIdx, 0), String) <> "" AndAlso
                    IsDate(grdMNS.Item(iIdx, 0)) Then
                    If CType(grdMNS.Item(iIdx, 0), Date).Date = DayOf.Date Then
                        If CType(grdMNS.Item(iIdx, 3), String) <> "" AndAlso
                            IsNumeric(grdMNS.Item(iIdx, 3)) AndAlso
                            CType(grdMNS.Item(iIdx, 3), Integer) = StatusID AndAlso
                            CType(grdMNS.Item(iIdx, 1), String) <> "" AndAlso
                            IsNumeric(grdMNS.Item(iIdx, 1)) AndAlso
                            CType(grdMNS.Item(iIdx, 1), Integer) = intNumNights Then
                            iCount = iCount + 1
                        End If
                    End If
                End If
            End If
        Next
        Return iCount

    End Function

    ''' <summary>
    ''' Entering the status cell of the last row, once nights and description are filled, appends a
    ''' new blank row. This way an empty entry row always remains.
    ''' </summary>
    Private Sub grdMNS_BeforeEdit(sender As Object, e As RowColEventArgs) Handles grdMNS.BeforeEdit

        If Not m_bFormLoaded Then Exit Sub

        If e.Col <> 3 Then Exit Sub 'status field

        If Trim(grdMNS.Item(e.Row, 1)) <> "" AndAlso
            Trim(grdMNS.Item(e.Row, 2)) <> "" Then
            If grdMNS.Rows.Count - 1 = e.Row Then
                grdMNS.Rows.Add()
            End If
        End If

    End Sub

    ''' <summary>
    ''' An RTID of 0 or less applies the rule to every room type. A positive RTID applies it only to
    ''' the matching row. Only grayed check cells change; they become unchecked and are flagged in
    ''' column 5.
    ''' </summary>
    Private Sub ApplyMNS_RT(ByVal RTID As Integer)
        Dim iIdx As Int32
        Dim dr As DataRowView

        If RTID <= 0 Then
            'Selecting All room types
            For iIdx = 0 To grdRT.Rows.Count - 2
                If grdRT.GetCellCheck(iIdx + 1, 0) = CheckEnum.TSGrayed Then
                    grdRT.SetCellCheck(iIdx + 1, 0, CheckEnum.TSUnchecked)
                    grdRT.Item(iIdx + 1, 5) = True
                    m_bChanged = True

                    ' CurrentRows leaves deleted rows out, so they are never marked Selected.
                    m_dvRT.RowStateFilter = DataViewRowState.CurrentRows
                    m_dvRT.RowFilter = "RoomTypeID=" & CType(grdRT.Item(iIdx + 1, 1), String) &
                        " AND StatusID=" & m_SelectedStatus &
                        " AND NumNights=" & m_SelectedNumNights
                    For Each dr In m_dvRT
                        dr.BeginEdit()
                        dr("Selected") = True
                        dr("Modified") = True
                        dr.EndEdit()
                    Next

                End If
            Next
        ElseIf RTID > 0 Then
            For iIdx = 0 To grdRT.Rows.Count - 2
                If RTID = CType(grdRT.Item(iIdx + 1, 1), Integer) AndAlso
                        grdRT.GetCellCheck(iIdx + 1, 0) = CheckEnum.TSGrayed Then
                    grdRT.SetCellCheck(iIdx + 1, 0, CheckEnum.TSUnchecked)
                    grdRT.Item(iIdx + 1, 5) = True
                    m_bChanged = True

                    m_dvRT.RowStateFilter = DataViewRowState.CurrentRows
                    m_dvRT.RowFilter = "RoomTypeID=" & CType(grdRT.Item(iIdx + 1, 1), String) &
                        " AND StatusID=" & m_SelectedStatus &
                        " AND NumNights=" & m_SelectedNumNights
                    For Each dr In m_dvRT
                        dr.BeginEdit()
                        dr("Selected") = True
                        dr("Modified") = True
                        dr.EndEdit()
                    Next

                    ' Forces the loop past its bound after the first match, so only one room-type
                    ' row is changed.
                    iIdx = grdRT.Rows.Count - 1
                End If
            Next
        End If

    End Sub

    Private Sub grdMNS_AfterEdit(sender As Object, e As RowColEventArgs) Handles grdMNS.AfterEdit
        Dim bCanceled As Boolean
        If Not m_bFormLoaded Then Exit Sub

        ' Keeps the row's previous modified flag so a rejected edit can put it back. The flag is
        ' set at once so that accepted edits mark the row as changed.
        bCanceled = CType(grdMNS.Item(e.Row, 4), Boolean)
        grdMNS.Item(e.Row, 4) = True

        If IsDate(grdMNS.Item(e.Row, 0)) AndAlso IsNumeric(grdMNS.Item(e.Row, 1)) AndAlso
                    IsNumeric(grdMNS.Item(e.Row, 3)) Then
            'We have a complete row of information here. If the only changed field is 
            'the N of Nights or status - then we need to check to see if the data is a duplicate.
            'Check if there are duplicate Rules - we do not want those
            If MNSCountDups(grdMNS.Item(e.Row, 0), grdMNS.Item(e.Row, 3), grdMNS.Item(e.Row, 1), e.Row) > 0 Then
                ' The duplicate check runs before the status and range checks, so a row that is
                ' both a duplicate and out of range reports only the duplicate. The edited row
                ' itself is excluded by passing e.Row.
                e.Cancel = True
                grdMNS.Item(e.Row, 4) = bCanceled

                MsgBox(m_sMsg_68_Cannot_have_duplicate_Number_of_Nights_)
                Select Case e.Col
                    Case 0
                        ' Each column reverts to the value held in the current selection.
                        ' Description is not part of the duplicate key, so it is left as entered.
                        grdMNS.Item(e.Row, 0) = m_SelectedDate
                    Case 1
                        grdMNS.Item(e.Row, 1) = m_SelectedNumNights
                    Case 2
                        Exit Sub
                    Case 3
                        ' A status of 0 or less means no valid prior status, so the cell is set to
                        ' -1.
                        If m_SelectedStatus > 0 Then
                            grdMNS.Item(e.Row, 3) = m_SelectedStatus
                        Else
                            grdMNS.Item(e.Row, 3) = -1
                        End If
                End Select
                Exit Sub
            ElseIf grdMNS.Item(e.Row, 3) = 5 AndAlso grdMNS.Item(e.Row, 1) > 1 Then
                'CTA must only have 1 N of Nights
                e.Cancel = True
                ' Status 5 with more than one night is refused, and only the status is reverted,
                ' not the night count.
                grdMNS.Item(e.Row, 4) = bCanceled

                MsgBox(m_sMsg_39_CTA_must_be_set_for_each_night_of_stay)
                If m_SelectedStatus > 0 Then
                    grdMNS.Item(e.Row, 3) = m_SelectedStatus
                Else
                    grdMNS.Item(e.Row, 3) = -1
                End If
                Exit Sub
            ElseIf grdMNS.Item(e.Row, 1) <= 0 OrElse _
                grdMNS.Item(e.Row, 1) >= 100 Then
                'We need to have a more reasonable N of Nights
                e.Cancel = True
                grdMNS.Item(e.Row, 4) = bCanceled

                MsgBox(m_sMsg_42_Number_of_Nights_must_be_between_1_and_)

                ' Falls back to 1 night when the selection is open or holds no valid count (-1
                ' when nothing is selected).
                If m_SelectedStatus = EnumStatus.eOpen OrElse m_SelectedNumNights <= 0 Then
                    grdMNS.Item(e.Row, 1) = 1
                Else
                    grdMNS.Item(e.Row, 1) = m_SelectedNumNights
                End If
                Exit Sub
            End If
        End If

        ' Records the last row that passed validation.
        m_MNSRowID = e.Row

        Select Case e.Col
            Case 0 'Date
                If IsDate(grdMNS.Item(e.Row, 0)) Then
                    lblDay.Text = CType(grdMNS.Item(e.Row, 0), Date).ToShortDateString
                    lblRT.Text = m_sMsg_3_UC_ALL ' "All"
                    lblRTDesc.Text = ""

                    m_SelectedDate = grdMNS.Item(e.Row, 0)
                End If
            Case 1 'N Nights
                If IsNumeric(grdMNS.Item(e.Row, 1)) Then
                    m_SelectedNumNights = grdMNS.Item(e.Row, 1)
                End If
            Case 3 'Status
                If IsNumeric(grdMNS.Item(e.Row, 3)) Then
                    m_SelectedStatus = grdMNS.Item(e.Row, 3)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' When the row has no valid date, the selection resets to defaults and both group boxes are
    ''' hidden and disabled. The season ID is still looked up, using the default date.
    ''' </summary>
    Private Sub GetNewSelectedDate(e As RangeEventArgs)

        'Now determine if the Day we selected is a valid date
        If IsDate(grdMNS.Item(e.NewRange.r1, 0)) Then
            m_SelectedDate = grdMNS.Item(e.NewRange.r1, 0)
            m_SelectedStatus = CType(grdMNS.Item(e.NewRange.r1, 3), Integer)
            m_SelectedNumNights = CType(grdMNS.Item(e.NewRange.r1, 1), Integer)
            lblDay.Text = m_SelectedDate.ToShortDateString
            lblRT.Text = m_sMsg_3_UC_ALL ' "All"
            lblRTDesc.Text = ""
            GroupBox1.Visible = True
            GroupBox3.Visible = True
            GroupBox1.Enabled = True
            GroupBox3.Enabled = True
            m_Selected_DCID = -1
            m_Selected_RTID = -1
        Else 'Not a date, so we do not have anything selected
            m_SelectedDate = Globals.VM_Date.gdatDefaultDate
            m_SelectedStatus = -1
            m_SelectedNumNights = -1
            lblDay.Text = ""
            lblRT.Text = ""
            lblRTDesc.Text = ""
            GroupBox1.Visible = False
            GroupBox3.Visible = False
            GroupBox1.Enabled = False
            GroupBox3.Enabled = False
            m_Selected_DCID = -1
            m_Selected_RTID = -1
        End If

        mintSeasonId = TwoWay.GetTWSeasonIDByDate(m_SelectedDate)

    End Sub

    Private Sub grdMNS_AfterRowColChange(sender As Object, e As RangeEventArgs) Handles grdMNS.AfterRowColChange
        'Autosaving the minimum night stay

        If Not m_bFormLoaded Then Exit Sub 'The form has not loaded yet

        'Cell change, need to determine if there was any changes and save the data.
        If e.OldRange.r1 <> e.NewRange.r1 Then 'Changing rows in the grid

            'We need to determine if the minimum night stay is a complete row of data
            'If the user tries to enter data in the last row and then mess with the dates, 
            'we need to ignore it because it's a partial rule and may confuse the user checking for an imcomplete rule.
            'A complete rule has a day, status and Number of night stay associated with it.
            If CType(grdMNS.Item(e.OldRange.r1, 0), String) = "" OrElse
                    Not IsDate(grdMNS.Item(e.OldRange.r1, 0)) OrElse
                    CType(grdMNS.Item(e.OldRange.r1, 3), String) = "" OrElse
                    Not IsNumeric(grdMNS.Item(e.OldRange.r1, 3)) OrElse
                    grdMNS.Item(e.OldRange.r1, 3) <= 0 OrElse
                    CType(grdMNS.Item(e.OldRange.r1, 1), String) = "" OrElse
                    Not IsNumeric(grdMNS.Item(e.OldRange.r1, 1)) Then
                'An incomplete rule (blank last row - or something) Do not try to save this
                e.Cancel = True
                ' An incomplete row (blank date, non-positive status or blank nights) is never
                ' saved. This covers the trailing entry row.
                Exit Sub
            End If

            'Check to see if the selection differs from the new row - if so, save the changes of the old row
            If IsDate(grdMNS.Item(e.OldRange.r1, 0)) Then
                ' The selection still holds the old row's values here. A save happens only when
                ' the new row differs in date, nights or status, so moving between two identical
                ' rules does not save.
                If m_SelectedDate <> grdMNS.Item(e.NewRange.r1, 0) OrElse
                        m_SelectedNumNights <> grdMNS.Item(e.NewRange.r1, 1) OrElse
                            m_SelectedStatus <> grdMNS.Item(e.NewRange.r1, 3) Then
                    ApplyChanges(e.OldRange.r1, -1)
                End If
            End If 'IsDate(grdMNS.Item(e.OldRange.r1, COL_DATE))
            ' Must follow the save, because the comparison above needs the old selection. The
            ' room-type grid is then rebuilt for the new one.
            GetNewSelectedDate(e)
            SetupRTGrid()
        Else
            'We are ok on moving on the same row.
            If e.NewRange.c1 = 3 AndAlso grdMNS.Rows.Count - 1 = e.NewRange.r1 Then
                ' Moving into the status column of the last row also appends a blank row, as in
                ' BeforeEdit.
                grdMNS.Rows.Add()
            End If
            GetNewSelectedDate(e)
        End If

    End Sub

End Class
