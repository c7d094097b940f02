' Loads the room-type rates for the selected date into grdRoomTypeConfig. The user can edit a
' row's single-guest rate, up-to-guests count and additional amount, and the edits are written
' back into m_dtRT as six per-guest rates. SetupgrdRoomTypeConfig fills the grid and caches the
' current row's values in mdecRTRatePerOne, mintRTUptoGuests and mdecRTAddlRate. The row-change
' handler refreshes those caches, calls ApplyChanges when the room type changes and reloads the
' grids, while AfterEdit validates against the caches and rewrites the matching table rows.
' m_bLoading keeps the row-change handler quiet while the grid is being filled, and Option Compare
' Text makes the string comparisons below case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports C1.Win.C1FlexGrid

Partial Public Class frmSetTWOverrideRate
    Inherits Form

#Region "Setup - Room Type Grid"



    ''' <summary>
    ''' Rebuilds the grid from TwoWay.RateOverrideRoomTypeList for m_SelectedDate, unless m_dtRT
    ''' already holds that date, and leaves row 1 selected with its values cached.
    ''' </summary>
    Private Sub SetupgrdRoomTypeConfig()

        ' The earlier flag is restored on both exits rather than set to False, so a caller that is
        ' itself loading stays in loading mode; the row-change handler also calls this method
        ' while the flag is False.
        Dim bOriginalLoadingState As Boolean = m_bLoading

        m_bLoading = True
        If Not m_dtRT Is Nothing Then
            ' Only the first row's date is checked, so an empty table is fetched again on every
            ' call; when the date matches, the grid and any edits already written into m_dtRT are
            ' kept.
            If m_dtRT.Rows.Count > 0 AndAlso CDate(m_dtRT.Rows(0).Item("AvailDate")) = m_SelectedDate Then
                m_bLoading = bOriginalLoadingState
                Exit Sub
            End If
        End If

        m_dtRT = TwoWay.RateOverrideRoomTypeList(m_SelectedDate)
        m_dvRT = New DataView(m_dtRT)

        With grdRoomTypeConfig
            ' One fixed header row plus one row per table row; hidden columns 0, 1, 6 and 7 carry
            ' the room type ID, date, edited flag and rate change ID.
            .Rows.Count = m_dtRT.Rows.Count + 1
            .Cols.Count = 12
            .Rows.Fixed = 1
            .Cols.Fixed = 0

            Dim RowStyle1 As CellRange
            RowStyle1 = grdRoomTypeConfig.GetCellRange(0, 2, 0, 10)
            RowStyle1.StyleNew.BackColor = Color.FromArgb(55, 87, 119)
            RowStyle1.StyleNew.ForeColor = Color.FromArgb(255, 255, 255)
            RowStyle1.StyleNew.TextAlign = TextAlignEnum.CenterCenter

            ' Data cells get a white background only when Tables.RoomTypeConfig returns rows.
            If Tables.RoomTypeConfig("").Rows.Count > 0 Then
                grdRoomTypeConfig.GetCellRange(1, 2, grdRoomTypeConfig.Rows.Count - 1, 10).StyleNew.BackColor = Color.White
            End If
            .Styles.EmptyArea.BackColor = Color.White

            .Cols(0).Visible = False
            .Cols(1).Visible = False
            .Cols(2).Width = 90
            .Cols(3).Width = 200
            .Cols(4).Width = 67
            .Cols(5).Width = 37
            .Cols(6).Visible = False
            .Cols(7).Visible = False
            .Cols(8).Width = 65
            .Cols(9).Width = 60
            .Cols(10).Width = 78
            .Cols(11).Visible = False


            grdRoomTypeConfig(0, 2) = m_sMsg_9_UC_ROOM_TYPE
            grdRoomTypeConfig(0, 3) = m_sMsg_4_UC_DESC
            grdRoomTypeConfig(0, 4) = m_sMsg_6_UC_STATUS
            grdRoomTypeConfig(0, 5) = m_sMsg_4_UC_TIER
            grdRoomTypeConfig(0, 8) = m_sMsg_4_UC_RATE
            grdRoomTypeConfig(0, 9) = m_sMsg_6_UC_GUESTS
            grdRoomTypeConfig(0, 10) = m_sMsg_8_UC_ADDL_AMT


            ' Columns 0 to 6 are read-only, so the visible editable columns are 8, 9 and 10, the
            ' ones AfterEdit validates.
            .Cols(0).AllowEditing = False
            .Cols(1).AllowEditing = False
            .Cols(2).AllowEditing = False
            .Cols(3).AllowEditing = False
            .Cols(4).AllowEditing = False
            .Cols(5).AllowEditing = False
            .Cols(6).AllowEditing = False

            .Cols(0).DataType = GetType(Int32)
            .Cols(1).DataType = GetType(Date)
            .Cols(2).DataType = GetType(String)
            .Cols(3).DataType = GetType(String)
            .Cols(4).DataType = GetType(String)
            .Cols(5).DataType = GetType(String)
            .Cols(6).DataType = GetType(Boolean)
            .Cols(7).DataType = GetType(Int32)

            .Cols(8).DataType = GetType(Decimal)
            .Cols(8).Format = "#0.00"
            .Cols(9).DataType = GetType(Int32)
            .Cols(10).DataType = GetType(Decimal)
            .Cols(10).Format = "#0.00"

            grdRoomTypeConfig.Rows(0).Height = 2 * grdRoomTypeConfig.Rows.DefaultSize
        End With

        For i As Integer = 0 To m_dtRT.Rows.Count - 1
            grdRoomTypeConfig(i + 1, 0) = CInt(m_dtRT.Rows(i).Item("RoomTypeID"))
            grdRoomTypeConfig(i + 1, 1) = CDate(m_dtRT.Rows(i).Item("AvailDate"))
            grdRoomTypeConfig(i + 1, 2) = CStr(m_dtRT.Rows(i).Item("RoomType"))
            grdRoomTypeConfig(i + 1, 3) = CStr(m_dtRT.Rows(i).Item("Description"))
            grdRoomTypeConfig(i + 1, 4) = CStr(m_dtRT.Rows(i).Item("Status"))
            ' Status codes are shown as localized captions, and an unmatched status is shown as it
            ' came from the data.
            Select Case CStr(m_dtRT.Rows(i).Item("Status"))
                Case "SYSTEM"
                    grdRoomTypeConfig(i + 1, 4) = m_sMsg_6_UC_SYSTEM
                Case "USER"
                    grdRoomTypeConfig(i + 1, 4) = m_sMsg_4_UC_USER
                Case "N/A"
                    grdRoomTypeConfig(i + 1, 4) = m_sMsg_3_UC_NA
            End Select
            grdRoomTypeConfig(i + 1, 5) = CStr(m_dtRT.Rows(i).Item("TierLevelID"))
            If CStr(m_dtRT.Rows(i).Item("TierLevelID")) = "N/A" Then
                grdRoomTypeConfig(i + 1, 5) = m_sMsg_3_UC_NA
            End If
            ' Column 6 marks a row edited in this session; AfterEdit sets it to True.
            grdRoomTypeConfig(i + 1, 6) = False
            grdRoomTypeConfig(i + 1, 7) = CInt(m_dtRT.Rows(i).Item("TW_RateChangeID"))
            grdRoomTypeConfig(i + 1, 8) = CDec(m_dtRT.Rows(i).Item("RatePerOne"))
            ' Turns the six per-guest rates into an up-to-guests count and a flat additional
            ' amount. The first rate for n+1 guests that exceeds RatePerOne gives n guests and the
            ' difference. Example: One=100, Two=100, Three=120 gives 2 guests and 20.00, and when
            ' no rate exceeds RatePerOne the result is 6 guests and 0. Only that first step is
            ' captured, so later steps of a different size are not shown.
            If CDec(m_dtRT.Rows(i).Item("RatePerTwo")) > CDec(m_dtRT.Rows(i).Item("RatePerOne")) Then
                grdRoomTypeConfig(i + 1, 9) = 1
                grdRoomTypeConfig(i + 1, 10) = CDec(m_dtRT.Rows(i).Item("RatePerTwo")) - CDec(m_dtRT.Rows(i).Item("RatePerOne"))
            ElseIf CDec(m_dtRT.Rows(i).Item("RatePerThree")) > CDec(m_dtRT.Rows(i).Item("RatePerOne")) Then
                grdRoomTypeConfig(i + 1, 9) = 2
                grdRoomTypeConfig(i + 1, 10) = CDec(m_dtRT.Rows(i).Item("RatePerThree")) - CDec(m_dtRT.Rows(i).Item("RatePerOne"))
            ElseIf CDec(m_dtRT.Rows(i).Item("RatePerFour")) > CDec(m_dtRT.Rows(i).Item("RatePerOne")) Then
                grdRoomTypeConfig(i + 1, 9) = 3
                grdRoomTypeConfig(i + 1, 10) = CDec(m_dtRT.Rows(i).Item("RatePerFour")) - CDec(m_dtRT.Rows(i).Item("RatePerOne"))
            ElseIf CDec(m_dtRT.Rows(i).Item("RatePerFive")) > CDec(m_dtRT.Rows(i).Item("RatePerOne")) Then
                grdRoomTypeConfig(i + 1, 9) = 4
                grdRoomTypeConfig(i + 1, 10) = CDec(m_dtRT.Rows(i).Item("RatePerFive")) - CDec(m_dtRT.Rows(i).Item("RatePerOne"))
            ElseIf CDec(m_dtRT.Rows(i).Item("RatePerSix")) > CDec(m_dtRT.Rows(i).Item("RatePerOne")) Then
                grdRoomTypeConfig(i + 1, 9) = 5
                grdRoomTypeConfig(i + 1, 10) = CDec(m_dtRT.Rows(i).Item("RatePerSix")) - CDec(m_dtRT.Rows(i).Item("RatePerOne"))
            Else
                grdRoomTypeConfig(i + 1, 9) = 6
                grdRoomTypeConfig(i + 1, 10) = 0D
            End If


        Next
        ' This selection happens while m_bLoading is True, so the row-change handler ignores it,
        ' and the caches are then set from row 1 directly.
        grdRoomTypeConfig.Select(1, 1, True)
        If grdRoomTypeConfig.Rows.Count > 1 Then
            mdecRTRatePerOne = CDec(grdRoomTypeConfig(1, 8))
            mintRTUptoGuests = CInt(grdRoomTypeConfig(1, 9))
            mdecRTAddlRate = CDec(grdRoomTypeConfig(1, 10))
        End If
        m_bLoading = bOriginalLoadingState
    End Sub
    ''' <summary>
    ''' Runs only outside loading, and only when grdDay has the selected date in column 0; FindRow
    ''' returns -1 when nothing matches, and row 0 is the header.
    ''' </summary>
    Private Sub grdRoomTypeConfig_AfterRowColChange(ByVal sender As Object, ByVal e As RangeEventArgs) Handles grdRoomTypeConfig.AfterRowColChange
        If Not m_bLoading Then

            If grdDay.FindRow(m_SelectedDate.ToShortDateString, 0, 0, True, True, True) > 0 Then

                ' The caches hold the row's values as they were when the row was entered, so
                ' AfterEdit can compare new rates with them and revert to them.
                If e.NewRange.r1 <> e.OldRange.r1 Then
                    mdecRTRatePerOne = CDec(grdRoomTypeConfig(e.NewRange.r1, 8))
                    mintRTUptoGuests = CInt(grdRoomTypeConfig(e.NewRange.r1, 9))
                    mdecRTAddlRate = CDec(grdRoomTypeConfig(e.NewRange.r1, 10))
                End If

                ' ApplyChanges runs before m_Selected_RTID is switched, so it still sees the room
                ' type being left.
                If m_Selected_RTID <> grdRoomTypeConfig(e.NewRange.r1, 0) Then


                    Call ApplyChanges()
                    m_Selected_RTID = CInt(grdRoomTypeConfig(e.NewRange.r1, 0))
                    ' m_Selected_UserType is True when the row's status caption equals the USER
                    ' caption.
                    m_Selected_UserType = (grdRoomTypeConfig(e.NewRange.r1, 4) = m_sMsg_4_UC_USER)

                End If


                ' The date has not changed here, so the grid setup returns early with m_dtRT and
                ' the grid intact; SetupgrdDiscounts is then called for the new selection.
                SetupgrdRoomTypeConfig()
                Call SetupgrdDiscounts()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Validates the edited cell, then rewrites every current m_dtRT row for the selected date and
    ''' room type from columns 8 to 10 of the edited row.
    ''' </summary>
    Private Sub grdRoomTypeConfig_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles grdRoomTypeConfig.AfterEdit
        Dim objTW_rates As DataView = New DataView(m_dtRT)

        Select Case e.Col

            Case 8
                Dim sMsg As String = ""
                ' An empty or non-positive rate always prompts. If no rate was cached, the new
                ' value becomes the reference, so the limit check compares it with itself.
                If IsDBNull(grdRoomTypeConfig(e.Row, e.Col)) OrElse CDec(grdRoomTypeConfig(e.Row, e.Col)) <= 0 Then
                    sMsg = m_sMsg_27_Invalid_Peak_Override_Rate
                Else

                    If mdecRTRatePerOne = 0D Then
                        mdecRTRatePerOne = CDec(grdRoomTypeConfig(e.Row, e.Col))
                    End If

                    Select Case Business.Management.ValidateRateLimits(CDec(grdRoomTypeConfig(e.Row, e.Col)), mdecRTRatePerOne)
                        Case Business.Management.enRateValidResult.rvrGreaterThan
                            sMsg = m_sMsg_Amount_IsGreaterThan_Fixed_Exception_Limit
                        Case Business.Management.enRateValidResult.rvrLessThan
                            sMsg = m_sMsg_Amount_IsLessThan_Fixed_Exception_Limit
                        Case Business.Management.enRateValidResult.rvrChangeMoreThan
                            sMsg = m_sMsg_Amount_HasChangedMoreThan_Fixed_Exception_
                        Case Else
                            sMsg = ""
                    End Select
                End If

                If sMsg <> "" Then
                    ' Cancel is the default button. Choosing OK keeps the flagged rate, and
                    ' anything else restores the cached rate and cancels the edit.
                    If MsgBox(sMsg, MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) <> MsgBoxResult.Ok Then
                        grdRoomTypeConfig(e.Row, e.Col) = mdecRTRatePerOne
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

            Case 9
                ' The up-to-guests count must be 1 to 6, matching the six per-guest rate columns;
                ' invalid input reverts to the cached value.
                If IsDBNull(grdRoomTypeConfig(e.Row, e.Col)) OrElse CInt(grdRoomTypeConfig(e.Row, e.Col)) < 1 OrElse CInt(grdRoomTypeConfig(e.Row, e.Col)) > 6 Then
                    grdRoomTypeConfig(e.Row, e.Col) = mintRTUptoGuests
                    MsgBox(m_sMsg_32_Upto_Guests_must_be_from_1_to_6)
                    e.Cancel = True
                    Exit Sub
                End If
            Case 10

                If IsDBNull(grdRoomTypeConfig(e.Row, e.Col)) OrElse CDec(grdRoomTypeConfig(e.Row, e.Col)) < 0 Then
                    grdRoomTypeConfig(e.Row, e.Col) = mdecRTAddlRate
                    MsgBox(m_sMsg_31_Invalid_Peak_Additional_Amount)
                    e.Cancel = True
                    Exit Sub

                End If

        End Select

        objTW_rates.RowStateFilter = DataViewRowState.CurrentRows
        ' Date literals between # in a DataView filter are read in the invariant month/day/year
        ' form, hence the fixed format. The filter takes m_Selected_RTID, not column 0 of the
        ' edited row.
        objTW_rates.RowFilter = "AvailDate = #" & m_SelectedDate.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# AND RoomTypeID=" & m_Selected_RTID
        bChangesMade = True
        ' Any accepted edit turns the row into a user override with no tier, matching the
        ' TierLevelID of -1 written below.
        grdRoomTypeConfig(e.Row, 4) = m_sMsg_4_UC_USER
        grdRoomTypeConfig(e.Row, 5) = m_sMsg_3_UC_NA
        grdRoomTypeConfig(e.Row, 6) = True

        For Each drv As DataRowView In objTW_rates
            drv.BeginEdit()
            drv.Item("TierLevelID") = -1
            drv.Item("Modified") = True
            drv.Item("Status") = m_sMsg_4_UC_USER
            drv.Item("RatePerOne") = CDec(grdRoomTypeConfig(e.Row, 8))
            ' Expands the cell values back into six rates. Guests up to the count pay the base
            ' rate, and each guest beyond it adds the additional amount. Example: rate 100, up to
            ' 2, additional 20 gives 100, 100, 120, 140, 160, 180.
            If CInt(grdRoomTypeConfig(e.Row, 9)) >= 2 Then
                drv.Item("RatePerTwo") = CDec(grdRoomTypeConfig(e.Row, 8))
            Else
                drv.Item("RatePerTwo") = CDec(grdRoomTypeConfig(e.Row, 8)) + ((2 - CInt(grdRoomTypeConfig(e.Row, 9))) * CDec(grdRoomTypeConfig(e.Row, 10)))
            End If
            If CInt(grdRoomTypeConfig(e.Row, 9)) >= 3 Then
                drv.Item("RatePerThree") = CDec(grdRoomTypeConfig(e.Row, 8))
            Else
                drv.Item("RatePerThree") = CDec(grdRoomTypeConfig(e.Row, 8)) + ((3 - CInt(grdRoomTypeConfig(e.Row, 9))) * CDec(grdRoomTypeConfig(e.Row, 10)))
            End If
            If CInt(grdRoomTypeConfig(e.Row, 9)) >= 4 Then
                drv.Item("RatePerFour") = CDec(grdRoomTypeConfig(e.Row, 8))
            Else
                drv.Item("RatePerFour") = CDec(grdRoomTypeConfig(e.Row, 8)) + ((4 - CInt(grdRoomTypeConfig(e.Row, 9))) * CDec(grdRoomTypeConfig(e.Row, 10)))
            End If
            If CInt(grdRoomTypeConfig(e.Row, 9)) >= 5 Then
                drv.Item("RatePerFive") = CDec(grdRoomTypeConfig(e.Row, 8))
            Else
                drv.Item("RatePerFive") = CDec(grdRoomTypeConfig(e.Row, 8)) + ((5 - CInt(grdRoomTypeConfig(e.Row, 9))) * CDec(grdRoomTypeConfig(e.Row, 10)))
            End If
            If CInt(grdRoomTypeConfig(e.Row, 9)) >= 6 Then
                drv.Item("RatePerSix") = CDec(grdRoomTypeConfig(e.Row, 8))
            Else
                drv.Item("RatePerSix") = CDec(grdRoomTypeConfig(e.Row, 8)) + ((6 - CInt(grdRoomTypeConfig(e.Row, 9))) * CDec(grdRoomTypeConfig(e.Row, 10)))
            End If

            drv.EndEdit()
        Next
    End Sub

#End Region

End Class
