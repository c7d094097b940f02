' Builds and guards the grid of discount codes and per-occupancy rates for the selected date and
' room type on this rate override form. SetupgrdDiscounts loads plan code rows through
' TwoWay.TWPlanCodeSelect into m_PC and keeps a copy in m_PC_Orig. It lays out grdDiscounts and
' fills one grid row per data row. For mapped but inactive codes it overlays values taken from the
' discount code definition. While the grid is built it holds m_bLoading at True, which the
' BeforeEdit handler checks before cancelling edits on dates earlier than the audit date.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.Globals.VM_Date

Partial Public Class frmSetTWOverrideRate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Edits are blocked only when no load is running, a real date is selected (not
    ''' gdatDefaultDate), and that date is strictly before m_AuditDate; with an audit date of the
    ''' 5th, the 4th is cancelled but the 5th can be edited.
    ''' </summary>
    Private Sub grdRoomTypeConfig_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRoomTypeConfig.BeforeEdit
        If m_bLoading = False AndAlso m_SelectedDate <> gdatDefaultDate AndAlso m_SelectedDate < m_AuditDate Then
            ' Every edit before the audit date is cancelled. Once m_bGaveWarning is set, later
            ' edits are cancelled without a prompt.
            If Not m_bGaveWarning Then
                MsgBox(m_sMsg_27_Please_enter_a_future_date)
                m_bGaveWarning = True
            End If
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds grdDiscounts from the plan codes for m_SelectedDate and m_Selected_RTID, or hides
    ''' GroupBox3 when no room type is selected.
    ''' </summary>
    Private Sub SetupgrdDiscounts()
        Dim i As Integer
        Dim dvRT As DataView
        Dim discode As DataTable
        Dim dr As DataRow
        Dim dvDiscount As DataTable
        Dim discountpercentage As Decimal
        Dim discountamount As Decimal
        Dim bSavebLoading As Boolean

        ' The caller's loading state is saved and restored on both exits, so a call made during an
        ' outer load does not clear that load's flag.
        bSavebLoading = m_bLoading
        m_bLoading = True

        ' If row 0 of the loaded table already belongs to the selected date and room type, the
        ' grid is left as is, so calling again with the same selection keeps unsaved grid edits;
        ' an empty or missing table always forces a reload.
        If Not m_PC Is Nothing AndAlso m_PC.Rows.Count > 0 Then
            If CType(m_PC.Rows(0)("AvailDate"), DateTime) = m_SelectedDate AndAlso CType(m_PC.Rows(0)("RoomTypeID"), Integer) = m_Selected_RTID Then
                m_bLoading = bSavebLoading
                Exit Sub
            End If
        End If

        ' A room type ID of zero or less means nothing is selected, so the whole discount group is
        ' hidden and disabled instead.
        If m_Selected_RTID > 0 Then
            m_PC = TwoWay.TWPlanCodeSelect(m_SelectedDate, m_Selected_RTID)
            ' m_PC_Orig is a separate DataTable copy of the freshly loaded rows, so later changes
            ' to m_PC can be compared against the values as loaded.
            m_PC_Orig = m_PC.Copy
            m_dvPC = New DataView(m_PC)

            With grdDiscounts
                ' Setting the row count to 1 drops all data rows from an earlier build and leaves
                ' only the header row.
                .Rows.Count = 1
                .Cols.Count = 15
                .Rows.Fixed = 1
                .Cols.Fixed = 0

                ' Column layout: 0 active check, 1 rate change ID, 2 date, 3 discount code, 4 room
                ' type, 5 percentage, 6 amount, 7 to 12 the rates for one to six occupants, 13 a
                ' hidden flag, 14 the mapped marker; the fill loop and the header text rely on
                ' these positions.
                .Cols(0).AllowEditing = True
                .Cols(0).Visible = True
                .Cols(1).AllowEditing = False
                .Cols(1).Visible = False

                .Cols(2).AllowEditing = False
                .Cols(2).Visible = False

                .Cols(3).AllowEditing = False
                .Cols(3).Visible = True
                .Cols(4).AllowEditing = False
                .Cols(4).Visible = False

                .Cols(5).AllowEditing = True
                .Cols(5).Visible = True
                .Cols(6).AllowEditing = True
                .Cols(6).Visible = True
                .Cols(7).AllowEditing = True
                .Cols(7).Visible = True
                .Cols(8).AllowEditing = True
                .Cols(8).Visible = True

                .Cols(9).AllowEditing = True
                .Cols(9).Visible = True
                .Cols(10).AllowEditing = True
                .Cols(10).Visible = True
                .Cols(11).AllowEditing = True
                .Cols(11).Visible = True
                .Cols(12).AllowEditing = True
                .Cols(12).Visible = True
                .Cols(13).AllowEditing = False
                .Cols(13).Visible = False
                .Cols(14).AllowEditing = False
                .Cols(14).Visible = True
                .Cols(0).Width = 53
                .Cols(4).Width = 75
                .Cols(5).Width = 80
                .Cols(6).Width = 82
                .Cols(7).Width = 86
                .Cols(8).Width = 86
                .Cols(9).Width = 86
                .Cols(10).Width = 86
                .Cols(11).Width = 86
                .Cols(12).Width = 86
                .Cols(14).Width = 46

                .Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(7).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(8).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(9).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(10).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(11).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(12).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(14).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                ' Rate headers are built by prefixing the occupant count 1 to 6 to the same
                ' message text.
                grdDiscounts.Item(0, 0) = m_sMsg_6_Active
                grdDiscounts.Item(0, 3) = m_sMsg_4_Code
                grdDiscounts.Item(0, 5) = m_sMsg_6_Disc_P
                grdDiscounts.Item(0, 6) = m_sMsg_8_Disc_Amt
                grdDiscounts.Item(0, 7) = "1" & m_sMsg_1_UC_P
                grdDiscounts.Item(0, 8) = "2" & m_sMsg_1_UC_P
                grdDiscounts.Item(0, 9) = "3" & m_sMsg_1_UC_P
                grdDiscounts.Item(0, 10) = "4" & m_sMsg_1_UC_P
                grdDiscounts.Item(0, 11) = "5" & m_sMsg_1_UC_P
                grdDiscounts.Item(0, 12) = "6" & m_sMsg_1_UC_P
                grdDiscounts.Item(0, 14) = m_sMsg_5_Fixed

                ' The percentage and rate columns are String because they hold formatted text and
                ' show an empty string when the database value is null.
                .Cols(0).DataType = GetType(Boolean)
                .Cols(1).DataType = GetType(Integer)
                .Cols(2).DataType = GetType(DateTime)
                .Cols(3).DataType = GetType(Integer)
                .Cols(4).DataType = GetType(Integer)
                .Cols(5).DataType = GetType(String)
                .Cols(6).DataType = GetType(String)
                .Cols(7).DataType = GetType(String)
                .Cols(8).DataType = GetType(String)
                .Cols(9).DataType = GetType(String)
                .Cols(10).DataType = GetType(String)
                .Cols(11).DataType = GetType(String)
                .Cols(12).DataType = GetType(String)
                .Cols(13).DataType = GetType(Boolean)
                .Cols(14).DataType = GetType(String)

                .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                .Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                .Cols(7).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                .Cols(8).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                .Cols(9).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                .Cols(10).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                .Cols(11).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                .Cols(12).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                .Cols(14).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                ' The header row is made twice the default height.
                grdDiscounts.Rows(0).Height = (2 * grdDiscounts.Rows.DefaultSize)
                PaintGrid(Me.grdDiscounts, 0, 0, 0, Me.grdDiscounts.Cols.Count - 1, -1, -1, -1, -1)
            End With
            SetupComboBoxes()

            ' Data row i goes to grid row i + 1 because row 0 is the fixed header; an empty result
            ' adds no rows, but the group is still shown.
            For i = 0 To m_PC.Rows.Count - 1

                grdDiscounts.Rows.Add()
                ' A TW_RateChangeID of -1 leaves the Active box unchecked; any other ID checks it.
                If m_PC.Rows(i)("TW_RateChangeID") = -1 Then
                    grdDiscounts.Item(i + 1, 0) = False
                Else
                    grdDiscounts.Item(i + 1, 0) = True
                End If
                grdDiscounts.Item(i + 1, 1) = CType(m_PC.Rows(i)("TW_RateChangeID"), Integer)
                grdDiscounts.Item(i + 1, 2) = CType(m_PC.Rows(i)("AvailDate"), Date)
                grdDiscounts.Item(i + 1, 3) = CType(m_PC.Rows(i)("DiscountCodeID"), Integer)
                grdDiscounts.Item(i + 1, 4) = CType(m_PC.Rows(i)("RoomTypeID"), Integer)
                ' Each null column becomes an empty cell rather than zero; the percentage is
                ' formatted with the flag False while the amount and the rates use True, all to
                ' two decimals.
                If Not m_PC.Rows(i)("DiscountPercentage") Is System.Convert.DBNull Then
                    grdDiscounts.Item(i + 1, 5) = FormatRate(CType(m_PC.Rows(i)("DiscountPercentage"), Decimal), False, 2)
                Else
                    grdDiscounts.Item(i + 1, 5) = ""
                End If
                If Not m_PC.Rows(i)("DiscountAmount") Is System.Convert.DBNull Then
                    grdDiscounts.Item(i + 1, 6) = FormatRate(CType(m_PC.Rows(i)("DiscountAmount"), Decimal), True, 2)
                Else
                    grdDiscounts.Item(i + 1, 6) = ""
                End If
                If Not m_PC.Rows(i)("RatePerOne_WD") Is System.Convert.DBNull Then
                    grdDiscounts.Item(i + 1, 7) = FormatRate(CType(m_PC.Rows(i)("RatePerOne_WD"), Decimal), True, 2)
                Else
                    grdDiscounts.Item(i + 1, 7) = ""
                End If
                If Not m_PC.Rows(i)("RatePerTwo_WD") Is System.Convert.DBNull Then
                    grdDiscounts.Item(i + 1, 8) = FormatRate(CType(m_PC.Rows(i)("RatePerTwo_WD"), Decimal), True, 2)
                Else
                    grdDiscounts.Item(i + 1, 8) = ""
                End If

                If Not m_PC.Rows(i)("RatePerThree_WD") Is System.Convert.DBNull Then
                    grdDiscounts.Item(i + 1, 9) = FormatRate(CType(m_PC.Rows(i)("RatePerThree_WD"), Decimal), True, 2)
                Else
                    grdDiscounts.Item(i + 1, 9) = ""
                End If
                If Not m_PC.Rows(i)("RatePerFour_WD") Is System.Convert.DBNull Then
                    grdDiscounts.Item(i + 1, 10) = FormatRate(CType(m_PC.Rows(i)("RatePerFour_WD"), Decimal), True, 2)
                Else
                    grdDiscounts.Item(i + 1, 10) = ""
                End If
                If Not m_PC.Rows(i)("RatePerFive_WD") Is System.Convert.DBNull Then
                    grdDiscounts.Item(i + 1, 11) = FormatRate(CType(m_PC.Rows(i)("RatePerFive_WD"), Decimal), True, 2)
                Else
                    grdDiscounts.Item(i + 1, 11) = ""
                End If
                If Not m_PC.Rows(i)("RatePerSix_WD") Is System.Convert.DBNull Then
                    grdDiscounts.Item(i + 1, 12) = FormatRate(CType(m_PC.Rows(i)("RatePerSix_WD"), Decimal), True, 2)
                Else
                    grdDiscounts.Item(i + 1, 12) = ""
                End If
                ' Column 13 starts as False for every row on each rebuild.
                grdDiscounts.Item(i + 1, 13) = False
                ' The mapped marker is computed from the date, room type and discount code just
                ' written to columns 2, 4 and 3 of the same row.
                grdDiscounts.Item(i + 1, 14) = IIf(TwoWay.IsRoomDiscountMapped(grdDiscounts.Item(i + 1, 2), grdDiscounts.Item(i + 1, 4), grdDiscounts.Item(i + 1, 3)), "*", "")

                ' Only rows that are mapped but not active get the overlay below; active rows keep
                ' exactly the values loaded from m_PC.
                If CType(grdDiscounts.Item(i + 1, 14), String) = "*" AndAlso CType(grdDiscounts.Item(i + 1, 0), Boolean) = False Then
                    dvRT = New DataView(m_dtRT)

                    ' The discount code definition supplies defaults, and a null percentage or
                    ' amount becomes 0, which the checks below treat as leaving the loaded cell
                    ' unchanged.
                    discode = Cashiering.GetDiscountCode(CType(grdDiscounts.Item(i + 1, 3), Integer))
                    If Not discode Is Nothing AndAlso discode.Rows.Count > 0 Then
                        If Not IsDBNull(discode.Rows(0)("DiscountPercentage")) Then
                            discountpercentage = CType(discode.Rows(0)("DiscountPercentage"), Decimal)
                        Else
                            discountpercentage = 0
                        End If
                        If Not IsDBNull(discode.Rows(0)("DiscountAmount")) Then
                            discountamount = CType(discode.Rows(0)("DiscountAmount"), Decimal)
                        Else
                            discountamount = 0
                        End If
                        If Not IsDBNull(discode.Rows(0)("DiscountTypeID")) Then
                            ' The discount type decides which columns are overwritten; columns for
                            ' other types keep their m_PC values, and a null type skips the
                            ' overlay entirely.
                            Select Case CType(discode.Rows(0)("DiscountTypeID"), enDiscountType)
                                Case enDiscountType.Seasonal
                                    ' Seasonal codes read only the first returned yield row for
                                    ' the selected date and room type, and each nonzero rate
                                    ' replaces its cell; with RatePerOne 0 and RatePerTwo 120,
                                    ' column 7 keeps the loaded rate while column 8 shows 120
                                    ' formatted.
                                    dvDiscount = Cashiering.GetYieldSeasonalDiscount(m_SelectedDate, m_Selected_RTID, CType(discode.Rows(0)("DiscountCodeID"), Integer))
                                    If Not dvDiscount Is Nothing AndAlso dvDiscount.Rows.Count > 0 Then
                                        dr = dvDiscount.Rows(0)
                                        If CType(dr("RatePerOne"), Decimal) <> 0 Then
                                            grdDiscounts.Item(i + 1, 7) = FormatRate(CType(dr("RatePerOne"), Decimal), True, 2)
                                        End If
                                        If CType(dr("RatePerTwo"), Decimal) <> 0 Then
                                            grdDiscounts.Item(i + 1, 8) = FormatRate(CType(dr("RatePerTwo"), Decimal), True, 2)
                                        End If
                                        If CType(dr("RatePerThree"), Decimal) <> 0 Then
                                            grdDiscounts.Item(i + 1, 9) = FormatRate(CType(dr("RatePerThree"), Decimal), True, 2)
                                        End If
                                        If CType(dr("RatePerFour"), Decimal) <> 0 Then
                                            grdDiscounts.Item(i + 1, 10) = FormatRate(CType(dr("RatePerFour"), Decimal), True, 2)
                                        End If
                                        If CType(dr("RatePerFive"), Decimal) <> 0 Then
                                            grdDiscounts.Item(i + 1, 11) = FormatRate(CType(dr("RatePerFive"), Decimal), True, 2)
                                        End If
                                        If CType(dr("RatePerSix"), Decimal) <> 0 Then
                                            grdDiscounts.Item(i + 1, 12) = FormatRate(CType(dr("RatePerSix"), Decimal), True, 2)
                                        End If
                                    End If
                                ' Percent codes replace only column 5, and only when the code's
                                ' percentage is nonzero.
                                Case enDiscountType.Percent
                                    If discountpercentage <> 0 Then
                                        grdDiscounts.Item(i + 1, 5) =
                                         FormatRate(discountpercentage, False, 2)
                                    End If

                                ' Dollar codes replace only column 6, and only when the code's
                                ' amount is nonzero.
                                Case enDiscountType.Dollar
                                    If discountamount <> 0 Then
                                        grdDiscounts.Item(i + 1, 6) =
                                         FormatRate(discountamount, True, 2)
                                    End If

                            End Select

                        End If

                    End If
                End If
            Next i

            ' The group is shown and enabled whenever a room type is selected, even if no plan
            ' code rows came back.
            GroupBox3.Visible = True
            GroupBox3.Enabled = True
        Else
            GroupBox3.Visible = False
            GroupBox3.Enabled = False
        End If

        ' Restoring the saved flag lets BeforeEdit enforce the audit date again once building is
        ' done.
        m_bLoading = bSavebLoading
    End Sub

End Class
