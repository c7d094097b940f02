' Sets up the season and room-type selector grids, the lookup maps for the discount grid, and the
' button handlers of the PC rate form. The grids keep their IDs in hidden column 0. Picking a
' different row calls ApplyChanges while the old selection is still stored, then records the new
' IDs (and the season dates) and rebuilds grdDiscounts. Rate text goes through FormatRate and
' ExtractRate. AllRatesForLineValid checks a discount row and clears columns that do not apply to
' its discount type. Assign All activates every inactive discount row and copies the discount
' code's values into m_dtYSDView, and closing the form applies changes before sending PRATE.
Option Compare Text

#Region " Imports"

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Enums

#End Region

Partial Public Class frmSetPCRate
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code"
#End Region

#Region " Non Private Variables "

#End Region

#Region " Private Variables"

#End Region

#Region " Private Functions and Subs"

    ''' <summary>
    ''' Binds grdSeason to the seasons whose EndDate is on or after the accounting date, sorted by
    ''' StartDate, so a season ending that day is still listed. Column 0 holds the SeasonID that
    ''' grdSeason_AfterRowColChange reads back, and columns 1-3 show start date, end date and
    ''' description as read-only text.
    ''' </summary>
    Private Sub SetupgrdSeasons()

        With grdSeason

            ' The accounting date is put into the filter text as a quoted literal produced by
            ' VM_Date.ToSql.
            .DataSource = Tables.Season("Where EndDate >= '" +
                                         VM_Date.ToSql(Utility.AccountingTimeStamp.Date) + "' ORDER BY StartDate")
            .Styles.EmptyArea.BackColor = Color.White
            .Cols(0).Visible = False

            .Cols(1).Width = 85
            .Cols(2).Width = 85
            .Cols(3).Width = 221

            ' Header row 0 of the three visible columns gets the dark background, white text and
            ' centred alignment that SetupgrdRoomTypeConfig also uses.
            With grdSeason.GetCellRange(0, 1, 0, 3)
                .StyleNew.BackColor = Color.FromArgb(55, 87, 119)
                .StyleNew.ForeColor = Color.FromArgb(255, 255, 255)
                .StyleNew.TextAlign = TextAlignEnum.CenterCenter
            End With
            'This should only be applied if rows are present
            If grdSeason.Rows.Count > 1 Then
                ' Rows.Count includes header row 0, so a count above 1 means at least one season
                ' row, and the range runs from the first to the last data row.
                With grdSeason.GetCellRange(1, 1, grdSeason.Rows.Count - 1, 3)
                    .StyleNew.BackColor = Utility.GridFrozenColColor
                End With
            End If


            .Cols(1).AllowEditing = False
            .Cols(2).AllowEditing = False
            .Cols(3).AllowEditing = False

            grdSeason(0, 1) = m_sMsg_10_UC_START_DATE
            grdSeason(0, 2) = m_sMsg_8_UC_END_DATE
            grdSeason(0, 3) = m_sMsg_11_UC_DESCRIPTION

            ' The header row is twice the default height.
            grdSeason.Rows(0).Height = 2 * grdSeason.Rows.DefaultSize

        End With

    End Sub

    ''' <summary>
    ''' Also fires when only the column changes, but the hidden-ID comparison restricts the work to
    ''' moving onto a different season. ApplyChanges runs before m_SelectedSeasonID is updated, so
    ''' it still sees the previous season.
    ''' </summary>
    Private Sub grdSeason_AfterRowColChange(ByVal sender As Object, _
                                            ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) _
                                            Handles grdSeason.AfterRowColChange

        ' Ignores selection events raised while the form is loading or rebinding.
        If m_bLoading Then Exit Sub
        If m_SelectedSeasonID <> grdSeason(e.NewRange.r1, 0) Then
            ApplyChanges()

            m_SelectedSeasonID = CInt(grdSeason(e.NewRange.r1, 0))
            ' The dates are read back from the displayed cell text through CStr, Trim and CDate,
            ' so that text must parse as a date.
            m_SeasonStartDate = CDate(Trim(CStr(grdSeason(e.NewRange.r1, 1))))
            m_SeasonEndDate = CDate(Trim(CStr(grdSeason(e.NewRange.r1, 2))))

            SetupgrdDiscounts()

        End If
    End Sub

    ''' <summary>
    ''' Binds all room types sorted by RoomType. It shows only column 1 (room type) and column 2
    ''' (description), both read-only. Column 0 keeps the RoomTypeID for the selection handler, and
    ''' columns 3 to 14 stay hidden.
    ''' </summary>
    Private Sub SetupgrdRoomTypeConfig()

        With grdRoomTypeConfig

            Dim dtRoomTypeConfig As DataTable

            dtRoomTypeConfig = Tables.RoomTypeConfig(" ORDER BY RoomType ")

            .DataSource = dtRoomTypeConfig

            With grdRoomTypeConfig.GetCellRange(0, 1, 0, 2)
                .StyleNew.BackColor = Color.FromArgb(55, 87, 119)
                .StyleNew.ForeColor = Color.FromArgb(255, 255, 255)
                .StyleNew.TextAlign = TextAlignEnum.CenterCenter
            End With

            ' Queries RoomTypeConfig again with an empty filter instead of counting grid rows.
            ' When that table has any row, columns 1-2 of every data row get the frozen-column
            ' colour.
            If Tables.RoomTypeConfig("").Rows.Count > 0 Then
                grdRoomTypeConfig.GetCellRange(1, 1, grdRoomTypeConfig.Rows.Count - 1, 2).StyleNew.BackColor = Utility.GridFrozenColColor
            End If

            .Styles.EmptyArea.BackColor = Color.White
            .Cols(0).Visible = False

            .Cols(1).Width = 125
            .Cols(2).Width = 310

            .Cols(3).Visible = False
            .Cols(4).Visible = False
            .Cols(5).Visible = False
            .Cols(6).Visible = False
            .Cols(7).Visible = False
            .Cols(8).Visible = False
            .Cols(9).Visible = False
            .Cols(10).Visible = False
            .Cols(11).Visible = False
            .Cols(12).Visible = False
            .Cols(13).Visible = False
            .Cols(14).Visible = False

            grdRoomTypeConfig(0, 1) = m_sMsg_9_UC_ROOM_TYPE
            grdRoomTypeConfig(0, 2) = m_sMsg_11_UC_DESCRIPTION

            .Cols(1).AllowEditing = False
            .Cols(2).AllowEditing = False

            grdRoomTypeConfig.Rows(0).Height = 2 * grdRoomTypeConfig.Rows.DefaultSize

        End With

    End Sub

    ''' <summary>
    ''' Follows the same pattern as the season handler: it applies pending changes under the old
    ''' room type, records the new RoomTypeID and rebuilds grdDiscounts. The season dates are left
    ''' untouched.
    ''' </summary>
    Private Sub grdRoomTypeConfig_AfterRowColChange(ByVal sender As Object, _
                                           ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) _
                                           Handles grdRoomTypeConfig.AfterRowColChange

        If m_bLoading Then Exit Sub
        If m_SelectedRTID <> grdRoomTypeConfig(e.NewRange.r1, 0) Then
            ApplyChanges()

            m_SelectedRTID = CInt(grdRoomTypeConfig(e.NewRange.r1, 0))
            SetupgrdDiscounts()

        End If

    End Sub

    ''' <summary>
    ''' Builds ID/description lists for discount codes, seasons and room types. Each list gets a
    ''' blank entry with ID 0 at the front, so a zero ID in grdDiscounts shows as empty text.
    ''' </summary>
    Private Sub setupComboBoxes()

        marrDiscount = Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "", True)
        ' If BuildComboArray already returned an item with ID 0, the later Hashtable.Add in
        ' MapComboBoxesToGrid throws on the duplicate key.
        marrDiscount.Insert(0, New ComboArray("", 0))

        marrSeason = Utility.BuildComboArray("Season", "Description", "SeasonID", "", "", "", "", True)
        marrSeason.Insert(0, New ComboArray("", 0))

        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        marrRoomType.Insert(0, New ComboArray("", 0))

        MapComboBoxesToGrid()

    End Sub

    ''' <summary>
    ''' Turns each list into a Hashtable keyed by integer ID. Used as a DataMap, it makes
    ''' grdDiscounts columns 2 (discount code), 3 (room type) and 4 (season) show descriptions while
    ''' the cells keep the IDs used elsewhere in filters and lookups.
    ''' </summary>
    Private Sub MapComboBoxesToGrid()

        Dim objComboArray As Object
        Dim objDiscountCodes As New Hashtable
        Dim objRoomTypes As New Hashtable
        Dim objSeasons As New Hashtable

        ' objComboArray is typed Object, so ID and Description are resolved late-bound at run
        ' time.
        For Each objComboArray In marrDiscount
            objDiscountCodes.Add(CInt(objComboArray.ID), CStr(objComboArray.Description))
        Next

        For Each objComboArray In marrSeason
            objSeasons.Add(CInt(objComboArray.ID), CStr(objComboArray.Description))
        Next

        For Each objComboArray In marrRoomType
            objRoomTypes.Add(CInt(objComboArray.ID), CStr(objComboArray.Description))
        Next

        grdDiscounts.Cols(2).DataMap = objDiscountCodes
        grdDiscounts.Cols(3).DataMap = objRoomTypes
        grdDiscounts.Cols(4).DataMap = objSeasons

    End Sub

    ''' <summary>
    ''' Builds the pattern "#0." followed by intDecPlaces zeros, taken from "0000", so at most four
    ''' decimals are shown. For example, 12.5 with the defaults uses "#0.00" and gives "12.50",
    ''' prefixed with the currency symbol.
    ''' </summary>
    Private Function FormatRate(ByVal dRate As Decimal, Optional ByVal blnCurrSymb As Boolean = True, Optional ByVal intDecPlaces As Integer = 2) As String

        Dim sAmount As String

        sAmount = Format(dRate, "#0." & Strings.Left("0000", intDecPlaces))
        If blnCurrSymb Then sAmount = VM_Format.CurrSymb(False) + sAmount

        Return sAmount

    End Function

    ''' <summary>
    ''' Blank text gives 0. Text that is numeric after trimming is parsed directly. Otherwise, if
    ''' the currency symbol appears, only the text after its first occurrence is parsed: for
    ''' example, symbol plus "12.345" gives 12.345, rounded to 12.35. Any other text gives 0. If the
    ''' text after the symbol is not numeric, CDec throws.
    ''' </summary>
    Private Function ExtractRate(ByVal sRate As String) As Decimal
        Dim intPos As Integer
        Dim dRate As Decimal
        intPos = InStr(sRate, VM_Format.CurrSymb(False), CompareMethod.Text)
        If Not Trim(sRate) = String.Empty Then
            If IsNumeric(Trim(sRate)) Then
                dRate = CDec(Trim(sRate))
            ElseIf intPos > 0 Then
                dRate = CDec(Mid(sRate, intPos + Len(VM_Format.CurrSymb(False))))
            Else
                dRate = 0
            End If
        Else
            dRate = 0
        End If
        Return VM_Round(dRate, 2)
    End Function

    ''' <summary>
    ''' Pending grid edits are applied first so that SendPRATE runs on the updated data. The close
    ''' is never cancelled here.
    ''' </summary>
    Private Sub frmSetPCRate_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        ApplyChanges()
        SendPRATE()
    End Sub

    Private Sub pbSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSetup.Click
        ' Casts the parent form to frmManagement, so this form must be hosted in that form.
        CType(Me.ParentForm, frmManagement).ShowDiscountCodeSetup()
    End Sub

    Private Sub pbSetup_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSetup.MouseEnter
        ' The setup image is swapped on hover and restored from the "_G" image on leave.
        pbSetup.Image = Translate.GetTranslatedImage("frmPics", "pbSetup_C")
    End Sub

    Private Sub pbSetup_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSetup.MouseLeave
        pbSetup.Image = Translate.GetTranslatedImage("frmPics", "pbSetup_G")
    End Sub

    Private Sub pbAssignAll_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAssignAll.MouseEnter
        pbAssignAll.Image = Translate.GetTranslatedImage("frmPics", "pbAssignAll_B")
    End Sub

    Private Sub pbAssignAll_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAssignAll.MouseLeave
        pbAssignAll.Image = Translate.GetTranslatedImage("frmPics", "pbAssignAll_G")
    End Sub

    ''' <summary>
    ''' Activates every discount row whose column 1 is unchecked by setting columns 1 and 20 and
    ''' m_bUpdate. It then finds the matching m_dtYSDView rows by season, room type and discount
    ''' code ID, and copies the discount code's percentage and amount into both the data row and the
    ''' grid. Rows that are already checked are left alone.
    ''' </summary>
    Private Sub pbAssignAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAssignAll.Click

        Dim intCount As Integer
        Dim YSDRows As String
        Dim dvRoomRate As New DataView(m_dtYSDView)

        For intCount = 1 To grdDiscounts.Rows.Count - 1

            If CBool(grdDiscounts(intCount, 1)) = False Then
                grdDiscounts(intCount, 1) = True
                grdDiscounts(intCount, 20) = True
                m_bUpdate = True

                ' Builds the filter from the IDs in grid columns 4, 3 and 2. For example, a row
                ' holding 3, 5 and 2 gives "SeasonID=3 AND RoomTypeID=5 AND DiscountCodeID=2".
                YSDRows = "SeasonID=" & CStr(grdDiscounts(intCount, 4)) & _
                                    " AND RoomTypeID=" & CStr(grdDiscounts(intCount, 3)) & _
                                    " AND DiscountCodeID=" & CStr(grdDiscounts(intCount, 2))

                ' The single view is reused for each grid row. CurrentRows keeps deleted rows out,
                ' and the filter is replaced each time.
                dvRoomRate.RowStateFilter = DataViewRowState.CurrentRows
                dvRoomRate.RowFilter = YSDRows
                For Each datarowview As DataRowView In dvRoomRate
                    datarowview.BeginEdit()

                    If CBool(grdDiscounts(intCount, 1)) = True Then
                        datarowview.Item("YSDSeasonID") = -1

                        ' The discount code is fetched once per matching view row. If the lookup
                        ' returns nothing or an empty table, the values are not changed, but the
                        ' row is still marked Modified.
                        Dim dtDiscount As DataTable = Cashiering.GetDiscountCode(CInt(grdDiscounts(intCount, 2)))
                        If dtDiscount IsNot Nothing Then
                            If dtDiscount.Rows.Count > 0 Then
                                If Not IsDBNull(dtDiscount.Rows(0).Item("DiscountPercentage")) Then
                                    datarowview.Item("DiscountPercentage") = CDec(dtDiscount.Rows(0).Item("DiscountPercentage"))
                                    ' The percentage is shown without a currency symbol, while the
                                    ' amount in column 6 is shown with one.
                                    grdDiscounts(intCount, 5) = FormatRate(CDec(datarowview.Item("DiscountPercentage")), False)
                                Else
                                    datarowview.Item("DiscountPercentage") = DBNull.Value
                                    grdDiscounts(intCount, 5) = datarowview.Item("DiscountPercentage")
                                End If

                                If Not IsDBNull(dtDiscount.Rows(0).Item("DiscountAmount")) Then
                                    datarowview.Item("DiscountAmount") = CDec(dtDiscount.Rows(0).Item("DiscountAmount"))
                                    grdDiscounts(intCount, 6) = FormatRate(CDec(datarowview.Item("DiscountAmount")))
                                Else
                                    datarowview.Item("DiscountAmount") = DBNull.Value
                                    grdDiscounts(intCount, 6) = datarowview.Item("DiscountAmount")
                                End If

                                ' When DiscountTypeID is 0, all twelve per-person rates are
                                ' cleared in the view row and the grid: weekday rates in columns
                                ' 7-12 and weekend rates in columns 13-18.
                                If CInt(dtDiscount.Rows(0).Item("DiscountTypeID")) = 0 Then
                                    datarowview.Item("RatePerOne_WD") = DBNull.Value
                                    grdDiscounts(intCount, 7) = datarowview.Item("RatePerOne_WD")
                                    datarowview.Item("RatePerTwo_WD") = DBNull.Value
                                    grdDiscounts(intCount, 8) = datarowview.Item("RatePerTwo_WD")
                                    datarowview.Item("RatePerThree_WD") = DBNull.Value
                                    grdDiscounts(intCount, 9) = datarowview.Item("RatePerThree_WD")
                                    datarowview.Item("RatePerFour_WD") = DBNull.Value
                                    grdDiscounts(intCount, 10) = datarowview.Item("RatePerFour_WD")
                                    datarowview.Item("RatePerFive_WD") = DBNull.Value
                                    grdDiscounts(intCount, 11) = datarowview.Item("RatePerFive_WD")
                                    datarowview.Item("RatePerSix_WD") = DBNull.Value
                                    grdDiscounts(intCount, 12) = datarowview.Item("RatePerSix_WD")

                                    datarowview.Item("RatePerOne_WE") = DBNull.Value
                                    grdDiscounts(intCount, 13) = datarowview.Item("RatePerOne_WE")
                                    datarowview.Item("RatePerTwo_WE") = DBNull.Value
                                    grdDiscounts(intCount, 14) = datarowview.Item("RatePerTwo_WE")
                                    datarowview.Item("RatePerThree_WE") = DBNull.Value
                                    grdDiscounts(intCount, 15) = datarowview.Item("RatePerThree_WE")
                                    datarowview.Item("RatePerFour_WE") = DBNull.Value
                                    grdDiscounts(intCount, 16) = datarowview.Item("RatePerFour_WE")
                                    datarowview.Item("RatePerFive_WE") = DBNull.Value
                                    grdDiscounts(intCount, 17) = datarowview.Item("RatePerFive_WE")
                                    datarowview.Item("RatePerSix_WE") = DBNull.Value
                                    grdDiscounts(intCount, 18) = datarowview.Item("RatePerSix_WE")
                                End If
                            End If
                        End If
                    Else
                        datarowview.Item("YSDSeasonID") = 0
                    End If
                    ' Every matched view row is flagged Modified, whether or not the discount
                    ' lookup returned data.
                    datarowview.Item("Modified") = True

                    datarowview.EndEdit()
                Next
            End If
        Next

    End Sub

    Private Sub pbPRATE_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim dtPrates As DataTable
        Dim dtStart As DateTime = #5/17/2004#
        Dim dtEnd As DateTime = #8/31/2004#

        dtPrates = TwoWay.PRATE(dtStart, dtEnd, 6, "MR", False)

        For Each row As DataRow In dtPrates.Rows
            For Each column As DataColumn In row.ItemArray
            Next
        Next

    End Sub

    ''' <summary>
    ''' Checks only active rows (column 1 checked). The number of people n defaults to 6. When
    ''' LicenseKey.CRZalriTro2 is set, n is MaxAdults for the row's room type, capped at 6, with 0
    ''' treated as 2. Weekday rates are columns 7 to 6+n and weekend rates sit 6 columns to the
    ''' right, so n=4 covers columns 7-10 and 13-16. The method also clears columns that do not
    ''' apply to the discount type, even when it returns True.
    ''' </summary>
    Private Function AllRatesForLineValid(ByVal RowID As Integer) As Boolean

        Dim bRet As Boolean
        Dim intGridCol As Integer
        Const intStartCol As Integer = 7
        Dim intEndCol As Integer = 6

        bRet = True

        If CBool(grdDiscounts(RowID, 1)) Then
            If LicenseKey.CRZalriTro2 Then
                intEndCol = TwoWay.MaxAdults(CInt(grdDiscounts(RowID, 3)))
                If intEndCol > 6 Then intEndCol = 6
                If intEndCol = 0 Then intEndCol = 2
            End If
            Select Case Reservation.GetDiscountTypeByID(CInt(grdDiscounts(RowID, 2)))
                Case enDiscountType.Rate
                    grdDiscounts(RowID, 5) = DBNull.Value 'remove contents just in case an override discount code didn't come with rate
                    grdDiscounts(RowID, 6) = DBNull.Value 'remove contents just in case an override discount code not with same na
                    ' The loop stops at intEndCol + 6. Rate columns past n are not checked here.
                    For intGridCol = intStartCol To intEndCol + intStartCol - 1 'just check the per person rates
                        ' Because ExtractRate returns 0 for blank or unreadable text, an empty
                        ' cell fails the check just like a zero or negative rate. The first
                        ' failure shows one message and stops the loop.
                        If ExtractRate(CStr(grdDiscounts(RowID, intGridCol))) <= 0 OrElse _
                            ExtractRate(CStr(grdDiscounts(RowID, intGridCol + 6))) <= 0 Then
                            MsgBox(m_sMsg_42_All_override_rates_must_be_filled_in_up & " " & intEndCol.ToString & " " & m_sMsg_6_LC_people + ".")
                            bRet = False
                            Exit For
                        End If
                    Next
                Case enDiscountType.Percentage
                    grdDiscounts(RowID, 6) = DBNull.Value 'remove contents leftover from previous discount type just in case
                    ' A percentage discount keeps only column 5, so the amount and the first n
                    ' weekday and weekend rates are cleared.
                    For intGridCol = intStartCol To intEndCol + intStartCol - 1
                        grdDiscounts(RowID, intGridCol) = DBNull.Value
                        grdDiscounts(RowID, intGridCol + 6) = DBNull.Value
                    Next
                Case enDiscountType.Amount
                    grdDiscounts(RowID, 5) = DBNull.Value 'remove contents leftover from previous discount type just in case
                    ' An amount discount keeps only column 6, so the percentage and the first n
                    ' rates are cleared.
                    For intGridCol = intStartCol To intEndCol + intStartCol - 1
                        grdDiscounts(RowID, intGridCol) = DBNull.Value
                        grdDiscounts(RowID, intGridCol + 6) = DBNull.Value
                    Next
            End Select
        End If
        Return bRet
    End Function

    ''' <summary>
    ''' Validates the current discount row when focus leaves the grid, skipping header row 0. A
    ''' failing row sets m_bInvalidRow and its edits are undone through UndoRowChanges.
    ''' </summary>
    Private Sub grdDiscounts_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDiscounts.Leave

        If grdDiscounts.Row > 0 Then
            If Not AllRatesForLineValid(grdDiscounts.Row) Then
                m_bInvalidRow = True
                UndoRowChanges(grdDiscounts.Row)
            End If
        End If
    End Sub

    Private Sub pbCopy_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCopy.MouseLeave
        ' The copy image is restored from the "_G" image when the mouse leaves and swapped for the
        ' "_C" image on enter.
        pbCopy.Image = Translate.GetTranslatedImage("frmPics", "pbCopy_G")
    End Sub

    Private Sub pbCopy_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCopy.MouseEnter
        pbCopy.Image = Translate.GetTranslatedImage("frmPics", "pbCopy_C")
    End Sub

#End Region

End Class
