' Handles grid events and the Process button for a form that lists one revenue-detail row per
' projected day in mdtRevDetails, bound to grdRevDetails. Edits to the new tier (column 1), the
' manual rate flag (column 2) and the manual occupancy (column 3) are checked in BeforeColUpdate
' and then acted on in AfterColEdit. FetchCellStyle colours grid cells and, through SetCalColor,
' the matching calendar day each time a cell is painted. Process applies every pending day on the
' server, logs each one as a history row, reloads the day into mdtRevDetails and saves the history
' in one batch. Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text

Imports System.Runtime.InteropServices

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports BelroVan.VMSystem
Imports BelroVan.Business
Imports BelroVan.Data

Partial Public Class frmRevDetail
    Inherits System.Windows.Forms.Form

#Region "Global variables"

#End Region

#Region "Grid Events"
#Region "Before Edit Events"
    ''' <summary>
    ''' Rejects a cell value before it is written to the row, by setting e.Cancel and showing a
    ''' message. The error trap is armed only in cases 1 and 3, so a conversion failure there shows
    ''' the whole-number message instead of raising.
    ''' </summary>
    Private Sub grdRevDetails_BeforeColUpdate( _
        ByVal sender As Object, _
        ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) _
        Handles grdRevDetails.BeforeColUpdate

        Select Case e.ColIndex
            ' A null or empty tier is accepted. Otherwise it must be 0 to 9, so "12" shows the
            ' range message and "abc" goes to ErrHandler.
            Case 1 ' New Tier Level
                On Error GoTo ErrHandler

                If grdRevDetails.Columns(e.ColIndex).Value Is DBNull.Value Then
                ElseIf grdRevDetails.Columns(e.ColIndex).Value <> "" Then
                    ' Convert.ToInt32 raises on fractions such as "9.4" and on text that is not
                    ' numeric, and that goes to ErrHandler.
                    If Convert.ToInt32(grdRevDetails.Columns(e.ColIndex).Value) < 0 OrElse Convert.ToInt32(grdRevDetails.Columns(e.ColIndex).Value) > 9 Then
                        MsgBox(m_sMsg_Num_Range)
                        e.Cancel = True
                    End If
                End If

            ' The manual rate flag can change only once the same row has a new tier in column 1.
            Case 2 ' Manual Rate
                If grdRevDetails.Columns(1).Value Is DBNull.Value OrElse grdRevDetails.Columns(1).Value = "" Then
                    MsgBox(m_sMsg_New_Tier_Needed)
                    e.Cancel = True
                End If

            Case 3 ' Projected Occupancy Manual
                On Error GoTo ErrHandler
                If grdRevDetails.Columns(e.ColIndex).Value Is DBNull.Value OrElse CStr(grdRevDetails.Columns(e.ColIndex).Value) = "" Then
                    ' A null or empty value clears the manual occupancy and is accepted.
                    Exit Sub
                Else
                    ' The result is discarded. Convert.ToInt32 raises on text that is not a whole
                    ' number, such as "12.5", and that jumps to ErrHandler.
                    Convert.ToInt32(grdRevDetails.Columns(e.ColIndex).Value)
                End If

                ' This point is reached only after the conversion above succeeded. For example,
                ' "150" passes the whole-number check but fails the 0 to 100 range.
                If CInt(grdRevDetails.Columns(e.ColIndex).Value) < 0 OrElse CInt(grdRevDetails.Columns(e.ColIndex).Value) > 100 Then
                    MsgBox(m_sMsg_Num_Range_100)
                    e.Cancel = True
                End If
        End Select
        ' Leaves before the label, so that a valid edit does not show the error message.
        Exit Sub

ErrHandler:
        e.Cancel = True
        MsgBox(m_sMsg_Num_Whole_Only)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' A row whose ApplyStatus is true has already been applied, so every column in it is
    ''' read-only.
    ''' </summary>
    Private Sub grdRevDetails_BeforeColEdit( _
        ByVal sender As Object, _
        ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) _
        Handles grdRevDetails.BeforeColEdit

        If CBool(CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).Columns("ApplyStatus").Value) Then
            e.Cancel = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Sets colours as the grid paints each cell. Column 2 also recolours the calendar day as a
    ''' side effect, so the calendar follows whatever rows the grid draws.
    ''' </summary>
    Private Sub grdRevDetails_FetchCellStyle( _
        ByVal sender As Object, _
        ByVal e As C1.Win.C1TrueDBGrid.FetchCellStyleEventArgs) _
        Handles grdRevDetails.FetchCellStyle

        Dim oGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid = CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid)

        ' Rows at or past the end of the view have no data row, so CellValue is not read for them.
        If e.Row >= mdtRevDetails.DefaultView.Count Then
            Exit Sub
        End If

        Select Case e.Col
            Case 0
                ' Column 0 turns yellow only when at least one of the five alert messages is
                ' non-null and non-empty.
                If (IsDBNull(oGrid.Columns(ALERTMESSAGE1_COL).CellValue(e.Row)) OrElse CStr(oGrid.Columns(ALERTMESSAGE1_COL).CellValue(e.Row)) = "") AndAlso _
                   (IsDBNull(oGrid.Columns(ALERTMESSAGE2_COL).CellValue(e.Row)) OrElse CStr(oGrid.Columns(ALERTMESSAGE2_COL).CellValue(e.Row)) = "") AndAlso _
                   (IsDBNull(oGrid.Columns(ALERTMESSAGE3_COL).CellValue(e.Row)) OrElse CStr(oGrid.Columns(ALERTMESSAGE3_COL).CellValue(e.Row)) = "") AndAlso _
                   (IsDBNull(oGrid.Columns(ALERTMESSAGE4_COL).CellValue(e.Row)) OrElse CStr(oGrid.Columns(ALERTMESSAGE4_COL).CellValue(e.Row)) = "") AndAlso _
                   (IsDBNull(oGrid.Columns(ALERTMESSAGE5_COL).CellValue(e.Row)) OrElse CStr(oGrid.Columns(ALERTMESSAGE5_COL).CellValue(e.Row)) = "") Then
                Else
                    e.CellStyle.BackColor = Color.Yellow
                    Exit Sub
                End If
            Case 2
                ' A manual rate row is gray and locked. Otherwise the colour is green when no tier
                ' is set and red when one is, and the calendar gets the Yellow variant of that
                ' colour when any alert message exists.
                If CBool(oGrid.Columns(e.Col).CellValue(e.Row)) OrElse _
                   oGrid.Columns(e.Col).CellText(e.Row) = "True" Then
                    e.CellStyle.BackColor = Color.Gray
                    e.CellStyle.Locked = True
                    SetCalColor(CDate(oGrid.Columns("ProjectedDate").CellValue(e.Row)), eCalColors.Gray)
                Else
                    If IsDBNull(oGrid.Columns(1).CellValue(e.Row)) OrElse CStr(oGrid.Columns(1).CellValue(e.Row)) = "" Then
                        e.CellStyle.BackColor = Color.Green
                        If Not IsDBNull(oGrid.Columns("AlertMessage1").CellValue(e.Row)) AndAlso CStr(oGrid.Columns("AlertMessage1").CellValue(e.Row)) <> "" OrElse _
                           Not IsDBNull(oGrid.Columns("AlertMessage2").CellValue(e.Row)) AndAlso CStr(oGrid.Columns("AlertMessage2").CellValue(e.Row)) <> "" OrElse _
                           Not IsDBNull(oGrid.Columns("AlertMessage3").CellValue(e.Row)) AndAlso CStr(oGrid.Columns("AlertMessage3").CellValue(e.Row)) <> "" OrElse _
                           Not IsDBNull(oGrid.Columns("AlertMessage4").CellValue(e.Row)) AndAlso CStr(oGrid.Columns("AlertMessage4").CellValue(e.Row)) <> "" OrElse _
                           Not IsDBNull(oGrid.Columns("AlertMessage5").CellValue(e.Row)) AndAlso CStr(oGrid.Columns("AlertMessage5").CellValue(e.Row)) <> "" Then
                            SetCalColor(CDate(oGrid.Columns("ProjectedDate").CellValue(e.Row)), eCalColors.GreenYellow)
                        Else
                            SetCalColor(CDate(oGrid.Columns("ProjectedDate").CellValue(e.Row)), eCalColors.Green)
                        End If
                    Else
                        e.CellStyle.BackColor = Color.Red
                        If Not IsDBNull(oGrid.Columns("AlertMessage1").CellValue(e.Row)) AndAlso CStr(oGrid.Columns("AlertMessage1").CellValue(e.Row)) <> "" OrElse _
                           Not IsDBNull(oGrid.Columns("AlertMessage2").CellValue(e.Row)) AndAlso CStr(oGrid.Columns("AlertMessage2").CellValue(e.Row)) <> "" OrElse _
                           Not IsDBNull(oGrid.Columns("AlertMessage3").CellValue(e.Row)) AndAlso CStr(oGrid.Columns("AlertMessage3").CellValue(e.Row)) <> "" OrElse _
                           Not IsDBNull(oGrid.Columns("AlertMessage4").CellValue(e.Row)) AndAlso CStr(oGrid.Columns("AlertMessage4").CellValue(e.Row)) <> "" OrElse _
                           Not IsDBNull(oGrid.Columns("AlertMessage5").CellValue(e.Row)) AndAlso CStr(oGrid.Columns("AlertMessage5").CellValue(e.Row)) <> "" Then
                            SetCalColor(CDate(oGrid.Columns("ProjectedDate").CellValue(e.Row)), eCalColors.RedYellow)
                        Else
                            SetCalColor(CDate(oGrid.Columns("ProjectedDate").CellValue(e.Row)), eCalColors.Red)
                        End If
                    End If
                End If
        End Select
    End Sub
#End Region

#Region "Button Events"
    ''' <summary>
    ''' Applies every day marked for applying. For each day it builds a history row, sets the tier
    ''' and closes rate levels on the server, then overwrites the in-memory row with a fresh copy.
    ''' At the end it saves the history rows, redraws the calendar and refreshes the form.
    ''' </summary>
    Private Sub pbProcess_C_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles pbProcess_C.Click

        Dim dtHistory As DataTable
        Dim drData As DataRowView
        Dim drHistory As DataRow
        Dim dtRevData As DataTable


        ' The condition matches no rows, so the table comes back empty with the history columns
        ' and is used only to collect new rows.
        dtHistory = BelroVan.Business.RevMan.GetRateTierHistory("Where 1=0")

        ' The pending cell edit is committed before the grid is detached, so that edit is included
        ' in the filter below.
        grdRevDetails.UpdateData()
        grdRevDetails.DataSource = Nothing

        ' The filter keeps days marked to apply, not yet applied, of type M or R, whose edited
        ' tier is set and differs from the current tier.
        mdtRevDetails.DefaultView.RowFilter = "ApplyStatusEdit = 1 AND ApplyStatus = 0 And AppliedType In ('M', 'R') AND NewTierEdit <> '' AND NewTierEdit <> CurrentTier"

        ' The form takes no input while the days are processed.
        Me.Enabled = False

        ' Each pass reads the last row of the filtered view. The loop ends only because each
        ' reloaded row stops matching the filter, which lowers Count.
        Do While mdtRevDetails.DefaultView.Count > 0
            ' Get the data
            drData = mdtRevDetails.DefaultView(mdtRevDetails.DefaultView.Count - 1)
            drHistory = dtHistory.NewRow()
            drHistory("RateTieringHistoryDateTime") = BelroVan.Business.Utility.ServerTimeStamp
            drHistory("ProjectedDate") = drData("ProjectedDate")
            ' An edited tier that differs from NewTier, or that exists while NewTier is null, is
            ' logged as manual. For example, NewTier 3 with edit 5 gives recommendation 5 and type
            ' "M", while NewTier 4 with edit 4 keeps 4 and the row's own AppliedType.
            If (drData("NewTier") Is DBNull.Value AndAlso drData("NewTierEdit") <> "") OrElse
                drData("NewTierEdit") <> drData("NewTier") Then

                drHistory("TierLevelRecommendation") = drData("NewTierEdit")
                drHistory("AppliedType") = "M"
            Else
                drHistory("TierLevelRecommendation") = drData("NewTier")
                drHistory("AppliedType") = drData("AppliedType")
            End If

            drHistory("RackRate") = drData("NewTierRate")
            drHistory("RateLevelsIDClosed1") = drData("RateLevelsIDClosed1")
            drHistory("RateLevelsIDClosed2") = drData("RateLevelsIDClosed2")
            drHistory("RateLevelsIDClosed3") = drData("RateLevelsIDClosed3")
            drHistory("RateLevelsIDClosed4") = drData("RateLevelsIDClosed4")
            drHistory("RateLevelsIDClosed5") = drData("RateLevelsIDClosed5")
            drHistory("AlertMessage1") = drData("AlertMessage1")
            drHistory("AlertMessage2") = drData("AlertMessage2")
            drHistory("AlertMessage3") = drData("AlertMessage3")
            drHistory("AlertMessage4") = drData("AlertMessage4")
            drHistory("AlertMessage5") = drData("AlertMessage5")
            drHistory("ManualProjectedOcc") = drData("ProjectedOccEdit")
            drHistory("AppliedStatus") = drData("ApplyStatusEdit")
            dtHistory.Rows.Add(drHistory)

            ' Wait Cursor
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Refresh()
            ' Lets the window repaint and the wait cursor show between the server calls for each
            ' day.
            Application.DoEvents()
            ' The tier is applied before the rate levels are closed, and both use the day's
            ' ProjectedDate.
            BelroVan.Business.RevMan.SetNewTierLevel(drData("ProjectedDate"), 0, drHistory("TierLevelRecommendation"))

            ' Only level IDs of 1 or more are closed. Null and zero slots are skipped, and the
            ' same rule applies to all five slots.
            If Not IsDBNull(drHistory("RateLevelsIDClosed1")) AndAlso drHistory("RateLevelsIDClosed1") >= 1 Then
                BelroVan.Business.RevMan.CloseRateLevel(drData("ProjectedDate"), -1, drHistory("RateLevelsIDClosed1"))
            End If

            If Not IsDBNull(drHistory("RateLevelsIDClosed2")) AndAlso drHistory("RateLevelsIDClosed2") >= 1 Then
                BelroVan.Business.RevMan.CloseRateLevel(drData("ProjectedDate"), -1, drHistory("RateLevelsIDClosed2"))
            End If

            If Not IsDBNull(drHistory("RateLevelsIDClosed3")) AndAlso drHistory("RateLevelsIDClosed3") >= 1 Then
                BelroVan.Business.RevMan.CloseRateLevel(drData("ProjectedDate"), -1, drHistory("RateLevelsIDClosed3"))
            End If

            If Not IsDBNull(drHistory("RateLevelsIDClosed4")) AndAlso drHistory("RateLevelsIDClosed4") >= 1 Then
                BelroVan.Business.RevMan.CloseRateLevel(drData("ProjectedDate"), -1, drHistory("RateLevelsIDClosed4"))
            End If

            If Not IsDBNull(drHistory("RateLevelsIDClosed5")) AndAlso drHistory("RateLevelsIDClosed5") >= 1 Then
                BelroVan.Business.RevMan.CloseRateLevel(drData("ProjectedDate"), -1, drHistory("RateLevelsIDClosed5"))
            End If

            ' The start and end dates are both the processed day, so the result holds that one
            ' day. The last argument is True only when the logged-in EmployeeID is 1.
            dtRevData = BelroVan.Business.RevMan.GetRevDetails(drData("ProjectedDate"), drData("ProjectedDate"), "1111111", miBudget, False, BelroVan.Business.Globals.VM_EmpLogIn.EmployeeID = 1)

            ' Should always be 1 record
            drData.BeginEdit()
            ' Values are copied by column index, so the reloaded table must have the same column
            ' order as mdtRevDetails. The code reads DefaultView(0), which assumes a row is
            ' returned.
            For i As Integer = 0 To dtRevData.Columns.Count - 1
                drData(i) = dtRevData.DefaultView(0)(i)
            Next
            drData.EndEdit()
        Loop

        ' History is written in one batch, only after every day has been applied on the server.
        DataGlobals.Tables.Update(dtHistory)
        ' Marks the reloaded rows as unchanged, so the copied values are not treated as pending
        ' edits.
        mdtRevDetails.AcceptChanges()

        ' Clears the calendar colours and then rebuilds them from the updated data.
        RemoveCalendarColor()
        CalendarColor()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Refresh()
        Application.DoEvents()
        Me.Enabled = True

        ' Called directly with Nothing arguments once the form is enabled again.
        pbRefresh_C_Click(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Swaps the button image on hover. The leave handler below restores the other translated
    ''' image.
    ''' </summary>
    Private Sub pbProcess_C_MouseEnter( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles pbProcess_C.MouseEnter

        pbProcess_C.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbProcess_C")

    End Sub

    Private Sub pbProcess_C_MouseLeave( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles pbProcess_C.MouseLeave

        pbProcess_C.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbProcess_G")

    End Sub
#End Region

#Region "Other control events"
    ''' <summary>
    ''' Changing either the rate or the report date reloads the competitor data through the same
    ''' LoadCompetitors call.
    ''' </summary>
    Private Sub cboRates_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRates.SelectedIndexChanged
        LoadCompetitors()
    End Sub

    Private Sub cboReportDate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboReportDate.SelectedIndexChanged
        LoadCompetitors()
    End Sub

    ''' <summary>
    ''' Reacts after an edit is committed. It is skipped while mbLoadingDtls is set, so loading data
    ''' does not trigger rate lookups or calendar changes.
    ''' </summary>
    Private Sub grdRevDetails_AfterColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles grdRevDetails.AfterColEdit
        If mbLoadingDtls Then Exit Sub

        Select Case e.ColIndex
            Case 1 ' New Tier Level
                If grdRevDetails.Columns(e.ColIndex).Value Is DBNull.Value Then
                ElseIf grdRevDetails.Columns(e.ColIndex).Value <> "" Then
                    ' Looks up the rate for the entered tier on the row's projected date and room
                    ' type, miRoomTypeID.
                    Dim decRate As Decimal = BelroVan.Business.Reservation.GetRateByTier(grdRevDetails.Columns(PROJECTED_DATE_COL).Value, miRoomTypeID, 2, _
                                                        grdRevDetails.Columns(e.ColIndex).Value)

                    ' Overwrites column index 4 of the current row with the tier label, the tier,
                    ' and the rate to two decimals. For example, tier 5 with rate 129.5 gives the
                    ' label, ": 5", a line feed, "$ 129.50" and a final line feed.
                    mdtRevDetails.DefaultView(grdRevDetails.Row)(4) = m_sMsg_0x00052f22_Tier & ": " & grdRevDetails.Columns(e.ColIndex).Value & vbLf & _
                                                                        ("$ " & Format(decRate, "#0.00")) & vbLf
                End If

            Case 2 ' Manual Rate
                ' Recolours the edited day's calendar entry with the same gray, green, red and
                ' Yellow-variant rules that FetchCellStyle applies to column 2.
                If grdRevDetails.Columns(e.ColIndex).Value Then
                    SetCalColor(CDate(grdRevDetails.Columns(PROJECTED_DATE_COL).Value), eCalColors.Gray)
                Else
                    If grdRevDetails.Columns(1).Value = "" Then
                        If Not IsDBNull(grdRevDetails.Columns(ALERTMESSAGE1_COL).Value) AndAlso CStr(grdRevDetails.Columns(ALERTMESSAGE1_COL).Value) <> "" OrElse _
                           Not IsDBNull(grdRevDetails.Columns(ALERTMESSAGE2_COL).Value) AndAlso CStr(grdRevDetails.Columns(ALERTMESSAGE2_COL).Value) <> "" OrElse _
                           Not IsDBNull(grdRevDetails.Columns(ALERTMESSAGE3_COL).Value) AndAlso CStr(grdRevDetails.Columns(ALERTMESSAGE3_COL).Value) <> "" OrElse _
                           Not IsDBNull(grdRevDetails.Columns(ALERTMESSAGE4_COL).Value) AndAlso CStr(grdRevDetails.Columns(ALERTMESSAGE4_COL).Value) <> "" OrElse _
                           Not IsDBNull(grdRevDetails.Columns(ALERTMESSAGE5_COL).Value) AndAlso CStr(grdRevDetails.Columns(ALERTMESSAGE5_COL).Value) <> "" Then
                            SetCalColor(CDate(grdRevDetails.Columns(PROJECTED_DATE_COL).Value), eCalColors.GreenYellow)
                        Else
                            SetCalColor(CDate(grdRevDetails.Columns(PROJECTED_DATE_COL).Value), eCalColors.Green)
                        End If
                    Else
                        If Not IsDBNull(grdRevDetails.Columns(ALERTMESSAGE1_COL).Value) AndAlso CStr(grdRevDetails.Columns(ALERTMESSAGE1_COL).Value) <> "" OrElse _
                           Not IsDBNull(grdRevDetails.Columns(ALERTMESSAGE2_COL).Value) AndAlso CStr(grdRevDetails.Columns(ALERTMESSAGE2_COL).Value) <> "" OrElse _
                           Not IsDBNull(grdRevDetails.Columns(ALERTMESSAGE3_COL).Value) AndAlso CStr(grdRevDetails.Columns(ALERTMESSAGE3_COL).Value) <> "" OrElse _
                           Not IsDBNull(grdRevDetails.Columns(ALERTMESSAGE4_COL).Value) AndAlso CStr(grdRevDetails.Columns(ALERTMESSAGE4_COL).Value) <> "" OrElse _
                           Not IsDBNull(grdRevDetails.Columns(ALERTMESSAGE5_COL).Value) AndAlso CStr(grdRevDetails.Columns(ALERTMESSAGE5_COL).Value) <> "" Then
                            SetCalColor(CDate(grdRevDetails.Columns(PROJECTED_DATE_COL).Value), eCalColors.RedYellow)
                        Else
                            SetCalColor(CDate(grdRevDetails.Columns(PROJECTED_DATE_COL).Value), eCalColors.Red)
                        End If
                    End If
                End If
            Case 3 ' Projected Occupancy Manual
        End Select
    End Sub

    ''' <summary>
    ''' Only a double-click in column 10 opens the dialog, which is given the row's projected date.
    ''' </summary>
    Private Sub grdRevDetails_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRevDetails.DoubleClick
        If grdRevDetails.Col = 10 Then
            Dim fMsg As New frmRevDetailPOOR
            Dim i As Integer
            Dim dtTmp As DataTable
            Dim drv As DataRowView

            ' Tell the form what day the message is for
            fMsg.mdatDayOf = grdRevDetails.Columns("ProjectedDate").Value

            ' On OK the day is reloaded and copied by column index into the grid's current row, so
            ' the column order must match mdtRevDetails.
            If fMsg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Refresh the current day's data in the grid and memory table
                dtTmp = BelroVan.Business.RevMan.GetRevDetails(fMsg.mdatDayOf, fMsg.mdatDayOf, "1111111", miBudget, False, BelroVan.Business.Globals.VM_EmpLogIn.EmployeeID = 1)

                drv = mdtRevDetails.DefaultView(grdRevDetails.Row)

                drv.BeginEdit()
                For i = 0 To dtTmp.Columns.Count - 1
                    drv(i) = dtTmp.DefaultView(0)(i)
                Next
                drv.EndEdit()
                drv = Nothing
            End If
        End If
    End Sub

#End Region

End Class
