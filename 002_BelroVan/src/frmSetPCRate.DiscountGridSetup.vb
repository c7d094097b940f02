' Builds the discount summary grid from the seasonal discount view for the selected season and
' room type. It fetches the view into the form field m_dtYSDView, shapes grdDiscounts as 21
' columns under one fixed heading row, and copies each view row into a grid row, sorting by season
' at the end. Columns are laid out as follows: 0 and 4 hold SeasonID, 1 is the active flag, 2
' DiscountCodeID and 3 RoomTypeID. Columns 5 and 6 hold percentage and amount, 7–12 the _WD rates,
' 13–18 the _WE rates, 19 MinNightStay and 20 a hidden flag.
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports BelroVan.Shared.Services
Imports BelroVan.Shared.Contracts
Imports BelroVan.Data
Imports BelroVan.Container

Partial Public Class frmSetPCRate
    Inherits System.Windows.Forms.Form


#Region "Summary Grid"

    ''' <summary>
    ''' Rebuilds the grid from scratch each time, so m_SelectedSeasonID and m_SelectedRTID must be
    ''' set before the call, and calling it again reloads without stacking duplicate rows.
    ''' </summary>
    Private Sub SetupgrdDiscounts()

        ' The table is kept at form level, and view row ctr is written to grid row ctr + 1 because
        ' row 0 is the heading. Other code on this form can read the table afterwards.
        m_dtYSDView = TwoWay.YieldSeasonalDiscountView(m_SelectedSeasonID, m_SelectedRTID)

        With Me.grdDiscounts
            ' Cutting the count to 1 discards every data row from a previous load, keeping only
            ' the heading row.
            .Rows.Count = 1
            .Rows(0).Height = 60
            .Rows.Fixed = 1
            ' Indexes 0 to 20 are all written by the loop below, so changing this count means
            ' changing the loop's column indexes too.
            .Cols.Count = 21

            'Hide
            .Cols(0).Visible = False    'id hidden

            'Don't allow editing
            .Cols(2).AllowEditing = False
            ' Column 3 carries RoomTypeID, and column 4 carries SeasonID a second time as the sort
            ' key, so both stay out of view.
            .Cols(3).Visible = False
            .Cols(4).Visible = False    'SeasonID
            ' Column 20 is a Boolean that the loop sets to False for every loaded row.
            .Cols(20).Visible = False

            'Sizes
            .Cols(1).Width = 50
            .Cols(2).Width = 52
            .Cols(5).Width = 48
            .Cols(6).Width = 49
            .Cols(7).Width = 52
            .Cols(8).Width = 52
            .Cols(9).Width = 52
            .Cols(10).Width = 52
            .Cols(11).Width = 52
            .Cols(12).Width = 52
            .Cols(13).Width = 52
            .Cols(14).Width = 52
            .Cols(15).Width = 52
            .Cols(16).Width = 52
            .Cols(17).Width = 52
            .Cols(18).Width = 52
            .Cols(19).Width = 51

            'Heading alignments
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter

            'The following would be suitable for numeric values
            .Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter

            .Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(7).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(9).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(10).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(11).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(12).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(13).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(14).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(15).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(16).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(17).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(18).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(19).TextAlignFixed = TextAlignEnum.CenterCenter

            'Headings
            .Item(0, 1) = m_sMsg_6_Active
            .Item(0, 2) = m_sMsg_4_Code
            .Item(0, 5) = "%"
            .Item(0, 6) = m_sMsg_3_Amt
            ' Columns 7–12 and 13–18 get identical labels, the digits 1 to 6 followed by
            ' m_sMsg_1_UC_P, so the _WD and _WE groups differ only by their position in the grid.
            .Item(0, 7) = "1" & m_sMsg_1_UC_P
            .Item(0, 8) = "2" & m_sMsg_1_UC_P
            .Item(0, 9) = "3" & m_sMsg_1_UC_P
            .Item(0, 10) = "4" & m_sMsg_1_UC_P
            .Item(0, 11) = "5" & m_sMsg_1_UC_P
            .Item(0, 12) = "6" & m_sMsg_1_UC_P
            .Item(0, 13) = "1" & m_sMsg_1_UC_P
            .Item(0, 14) = "2" & m_sMsg_1_UC_P
            .Item(0, 15) = "3" & m_sMsg_1_UC_P
            .Item(0, 16) = "4" & m_sMsg_1_UC_P
            .Item(0, 17) = "5" & m_sMsg_1_UC_P
            .Item(0, 18) = "6" & m_sMsg_1_UC_P
            .Item(0, 19) = m_sMsg_7_Min_Nts
            'data type of column
            .Cols(0).DataType = GetType(Integer)
            ' Column 1 is Boolean, so the grid shows it as a check box.
            .Cols(1).DataType = GetType(Boolean)
            .Cols(2).DataType = GetType(Integer)
            .Cols(3).DataType = GetType(Integer)
            .Cols(4).DataType = GetType(Integer)
            ' The percentage, amount and rate columns are String because they receive FormatRate
            ' text, or an empty string when the source is null.
            .Cols(5).DataType = GetType(String)
            .Cols(6).DataType = GetType(String)
            .Cols(7).DataType = GetType(String)
            .Cols(8).DataType = GetType(String)
            .Cols(9).DataType = GetType(String)
            .Cols(10).DataType = GetType(String)
            .Cols(11).DataType = GetType(String)
            .Cols(12).DataType = GetType(String)
            .Cols(13).DataType = GetType(String)
            .Cols(14).DataType = GetType(String)
            .Cols(15).DataType = GetType(String)
            .Cols(16).DataType = GetType(String)
            .Cols(17).DataType = GetType(String)
            .Cols(18).DataType = GetType(String)
            .Cols(19).DataType = GetType(Integer)
            .Cols(20).DataType = GetType(Boolean)

            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            .Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .Cols(4).TextAlign = TextAlignEnum.LeftCenter
            .Cols(5).TextAlign = TextAlignEnum.RightCenter
            .Cols(6).TextAlign = TextAlignEnum.RightCenter
            .Cols(7).TextAlign = TextAlignEnum.RightCenter
            .Cols(8).TextAlign = TextAlignEnum.RightCenter
            .Cols(9).TextAlign = TextAlignEnum.RightCenter
            .Cols(10).TextAlign = TextAlignEnum.RightCenter
            .Cols(11).TextAlign = TextAlignEnum.RightCenter
            .Cols(12).TextAlign = TextAlignEnum.RightCenter
            .Cols(13).TextAlign = TextAlignEnum.RightCenter
            .Cols(14).TextAlign = TextAlignEnum.RightCenter
            .Cols(15).TextAlign = TextAlignEnum.RightCenter
            .Cols(16).TextAlign = TextAlignEnum.RightCenter
            .Cols(17).TextAlign = TextAlignEnum.RightCenter
            .Cols(18).TextAlign = TextAlignEnum.RightCenter
            .Cols(19).TextAlign = TextAlignEnum.CenterCenter

            'call the function to paint grid background
            PaintGrid(Me.grdDiscounts, 0, 1, 0, .Cols.Count - 1, -1, -1, -1, -1)

            Dim ctr As Integer = 0
            ' setupComboBoxes runs before any data row exists, after all column setup is done.
            Call setupComboBoxes()


            ' An empty view skips the loop and leaves only the heading row.
            While ctr < m_dtYSDView.Rows.Count
                ' Rows.Add appends at the end, and only the heading row existed before the loop,
                ' so the new row's index is ctr + 1.
                .Rows.Add()

                .Item(ctr + 1, 0) = m_dtYSDView.Rows(ctr).Item("SeasonID")
                ' The active box is derived from the join value. A DBNull YSDSeasonID gives
                ' unchecked, and any other value gives checked.
                If m_dtYSDView.Rows(ctr)("YSDSeasonID") Is Convert.DBNull Then
                    .Item(ctr + 1, 1) = False
                Else
                    .Item(ctr + 1, 1) = True
                End If
                ' DiscountCodeID, RoomTypeID and SeasonID are cast with no null check, so each
                ' must be non-null in the view. CType on DBNull throws an InvalidCastException.
                .Item(ctr + 1, 2) = CType(m_dtYSDView.Rows(ctr)("DiscountCodeID"), Integer)
                .Item(ctr + 1, 3) = CType(m_dtYSDView.Rows(ctr)("RoomTypeID"), Integer)
                .Item(ctr + 1, 4) = CType(m_dtYSDView.Rows(ctr).Item("SeasonID"), Integer)

                If m_dtYSDView.Rows(ctr)("DiscountPercentage") IsNot Convert.DBNull Then
                    ' Only the percentage calls FormatRate with False as its second argument. The
                    ' amount and all twelve rates pass True, and every call passes 2 as the third
                    ' argument.
                    .Item(ctr + 1, 5) = FormatRate(CType(m_dtYSDView.Rows(ctr)("DiscountPercentage"), Decimal), False, 2)
                Else
                    ' A null percentage shows as a blank cell rather than zero, so later code
                    ' reading the grid must handle an empty string.
                    .Item(ctr + 1, 5) = ""
                End If

                If m_dtYSDView.Rows(ctr)("DiscountAmount") IsNot Convert.DBNull Then
                    .Item(ctr + 1, 6) = FormatRate(CType(m_dtYSDView.Rows(ctr)("DiscountAmount"), Decimal), True, 2)
                Else
                    .Item(ctr + 1, 6) = ""
                End If

                ' Columns 7 to 12 take RatePerOne_WD through RatePerSix_WD in order. For example,
                ' RatePerThree_WD lands in column 9, under the heading "3" & m_sMsg_1_UC_P.
                If m_dtYSDView.Rows(ctr)("RatePerOne_WD") IsNot Convert.DBNull Then
                    .Item(ctr + 1, 7) = FormatRate(CType(m_dtYSDView.Rows(ctr)("RatePerOne_WD"), Decimal), True, 2)
                Else
                    .Item(ctr + 1, 7) = ""
                End If

                If m_dtYSDView.Rows(ctr)("RatePerTwo_WD") IsNot Convert.DBNull Then
                    .Item(ctr + 1, 8) = FormatRate(CType(m_dtYSDView.Rows(ctr)("RatePerTwo_WD"), Decimal), True, 2)
                Else
                    .Item(ctr + 1, 8) = ""
                End If

                If m_dtYSDView.Rows(ctr)("RatePerThree_WD") IsNot Convert.DBNull Then
                    .Item(ctr + 1, 9) = FormatRate(CType(m_dtYSDView.Rows(ctr)("RatePerThree_WD"), Decimal), True, 2)
                Else
                    .Item(ctr + 1, 9) = ""
                End If

                If m_dtYSDView.Rows(ctr)("RatePerFour_WD") IsNot Convert.DBNull Then
                    .Item(ctr + 1, 10) = FormatRate(CType(m_dtYSDView.Rows(ctr)("RatePerFour_WD"), Decimal), True, 2)
                Else
                    .Item(ctr + 1, 10) = ""
                End If

                If m_dtYSDView.Rows(ctr)("RatePerFive_WD") IsNot Convert.DBNull Then
                    .Item(ctr + 1, 11) = FormatRate(CType(m_dtYSDView.Rows(ctr)("RatePerFive_WD"), Decimal), True, 2)
                Else
                    .Item(ctr + 1, 11) = ""
                End If

                If m_dtYSDView.Rows(ctr)("RatePerSix_WD") IsNot Convert.DBNull Then
                    .Item(ctr + 1, 12) = FormatRate(CType(m_dtYSDView.Rows(ctr)("RatePerSix_WD"), Decimal), True, 2)
                Else
                    .Item(ctr + 1, 12) = ""
                End If


                ' Columns 13 to 18 repeat the same pattern for the _WE fields. For example,
                ' RatePerOne_WE goes to column 13.
                If m_dtYSDView.Rows(ctr)("RatePerOne_WE") IsNot Convert.DBNull Then
                    .Item(ctr + 1, 13) = FormatRate(CType(m_dtYSDView.Rows(ctr)("RatePerOne_WE"), Decimal), True, 2)
                Else
                    .Item(ctr + 1, 13) = ""
                End If

                If m_dtYSDView.Rows(ctr)("RatePerTwo_WE") IsNot Convert.DBNull Then
                    .Item(ctr + 1, 14) = FormatRate(CType(m_dtYSDView.Rows(ctr)("RatePerTwo_WE"), Decimal), True, 2)
                Else
                    .Item(ctr + 1, 14) = ""
                End If

                If m_dtYSDView.Rows(ctr)("RatePerThree_WE") IsNot Convert.DBNull Then
                    .Item(ctr + 1, 15) = FormatRate(CType(m_dtYSDView.Rows(ctr)("RatePerThree_WE"), Decimal), True, 2)
                Else
                    .Item(ctr + 1, 15) = ""
                End If

                If m_dtYSDView.Rows(ctr)("RatePerFour_WE") IsNot Convert.DBNull Then
                    .Item(ctr + 1, 16) = FormatRate(CType(m_dtYSDView.Rows(ctr)("RatePerFour_WE"), Decimal), True, 2)
                Else
                    .Item(ctr + 1, 16) = ""
                End If

                If m_dtYSDView.Rows(ctr)("RatePerFive_WE") IsNot Convert.DBNull Then
                    .Item(ctr + 1, 17) = FormatRate(CType(m_dtYSDView.Rows(ctr)("RatePerFive_WE"), Decimal), True, 2)
                Else
                    .Item(ctr + 1, 17) = ""
                End If

                If m_dtYSDView.Rows(ctr)("RatePerSix_WE") IsNot Convert.DBNull Then
                    .Item(ctr + 1, 18) = FormatRate(CType(m_dtYSDView.Rows(ctr)("RatePerSix_WE"), Decimal), True, 2)
                Else
                    .Item(ctr + 1, 18) = ""
                End If

                ' MinNightStay is cast with no null check, so a null value throws here instead of
                ' showing a blank.
                .Item(ctr + 1, 19) = CType(m_dtYSDView.Rows(ctr)("MinNightStay"), Integer)

                ' Every row starts with the hidden column 20 set to False.
                .Item(ctr + 1, 20) = False

                ctr += 1
            End While

            ' The rows are ordered by column 4 (SeasonID) ascending, with the fixed heading row
            ' left in place. After this sort, grid row ctr + 1 may no longer match view row ctr.
            .Sort(SortFlags.Ascending, 4)
        End With


    End Sub

#End Region


End Class
