' Keeps the discount-code grid grdDC and the DataView m_dvDC in step when codes are ticked one at
' a time or all at once. Column 0 is the checkbox, column 2 the discount code ID used to filter
' m_dvDC, column 5 a touched flag, and columns 6 to 9 the weekday and weekend confirm and
' cancellation code IDs. AfterRowColChange tracks m_Selected_DCID, which AfterEdit uses to look up
' those codes. Under the CRBestWestern2 license, a code tied to a two-way plan code can be refused
' when minimum nights by room type is on and nothing is allocated for the selected date and room
' type. Both editing paths set m_bChanged.
Option Compare Text

#Region "Imports"

Imports BelroVan.Business

#End Region

Partial Public Class frmSetRatMin
    Inherits System.Windows.Forms.Form

    Private Sub grdDC_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdDC.AfterEdit

        If m_bFormLoaded Then
            ' A per-room-type edit needs a room type, and an m_Selected_RTID of -1 blocks it, so
            ' the edit is cancelled and focus moves to grdRT.
            If m_Selected_RTID = -1 AndAlso cbMinNightByRT.Checked Then
                MsgBox(m_sMsg_38_Please_select_a_valid_Room_Type_first)
                e.Cancel = True
                grdRT.Focus()
                Exit Sub
            End If

            ' A grayed tri-state cell is promoted to checked, so the cell never stays
            ' indeterminate after an edit.
            If grdDC.GetCellCheck(e.Row, e.Col) = C1.Win.C1FlexGrid.CheckEnum.TSGrayed Then grdDC.SetCellCheck(e.Row, e.Col, C1.Win.C1FlexGrid.CheckEnum.TSChecked)

            If Globals.LicenseKey.CRBestWestern2 Then
                If grdDC.GetCellCheck(e.Row, 0) = C1.Win.C1FlexGrid.CheckEnum.TSChecked Then
                    If CInt(grdDC(grdDC.Row, 2)) > 0 Then
                        Dim sTWPlanCode As String
                        Dim nTWPlanCodeID As Integer
                        nTWPlanCodeID = -1
                        sTWPlanCode = TwoWay.GetTWPlanCodeByDCID(grdDC(grdDC.Row, 2))
                        If sTWPlanCode <> "" Then
                            nTWPlanCodeID = TwoWay.GetTWPlanCodeID(sTWPlanCode)
                            ' An allocation count of zero or below cancels the edit and unticks
                            ' column 0. A code with no plan code is let through here.
                            If cbMinNightByRT.Checked AndAlso TwoWay.TWPlanCodeAllocated(m_SelectedDate, m_Selected_RTID, nTWPlanCodeID) <= 0 Then
                                MsgBox(m_sMsg_55_Discount_code_has_not_been_setup_in_Bes & " " & m_SelectedDate.ToShortDateString)
                                e.Cancel = True
                                grdDC.SetCellCheck(e.Row, 0, C1.Win.C1FlexGrid.CheckEnum.TSUnchecked)
                                Exit Sub 'Don't allow setting min night by tw plan code if Allocation is not setup in best western
                            End If
                        End If
                    End If
                End If
            End If

            ' Codes are only reloaded when the checkbox column changes. If the lookup finds no
            ' row, columns 6 to 9 are set to 0 so the CInt calls below have a number to read.
            If e.Col = 0 Then
                Dim lConfirmcodes As DataTable
                lConfirmcodes = TwoWay.GetConfirmCodesBySeasonRtDiscount(mintSeasonId, m_Selected_RTID, m_Selected_DCID, m_SelectedDate)
                If Not lConfirmcodes Is Nothing AndAlso lConfirmcodes.Rows.Count > 0 Then
                    grdDC(e.Row, 6) = lConfirmcodes.Rows(0)("WD_ConfirmCodeID")
                    grdDC(e.Row, 7) = lConfirmcodes.Rows(0)("WE_ConfirmCodeID")
                    grdDC(e.Row, 8) = lConfirmcodes.Rows(0)("WD_CXLCodeID")
                    grdDC(e.Row, 9) = lConfirmcodes.Rows(0)("WE_CXLCodeID")
                Else
                    grdDC(e.Row, 6) = 0
                    grdDC(e.Row, 7) = 0
                    grdDC(e.Row, 8) = 0
                    grdDC(e.Row, 9) = 0
                End If
                If Not lConfirmcodes Is Nothing Then lConfirmcodes.Dispose()
            End If

            grdDC(e.Row, 5) = True
            m_bChanged = True
            With m_dvDC
                .RowStateFilter = DataViewRowState.CurrentRows
                ' An ID of zero or below is matched through DiscountCodeID -1 instead of its own
                ' value.
                If CInt(grdDC(grdDC.Row, 2)) > 0 Then
                    .RowFilter = "DiscountCodeID=" & CStr(grdDC(grdDC.Row, 2))
                Else
                    .RowFilter = "DiscountCodeID=" & "-1"
                End If
                ' Each matching view row takes Selected from the current check state and the four
                ' code IDs from the grid, and is flagged Modified.
                For Each drv As DataRowView In m_dvDC
                    With drv
                        .BeginEdit()
                        .Item("Selected") = (grdDC.GetCellCheck(e.Row, 0) = C1.Win.C1FlexGrid.CheckEnum.TSChecked)
                        .Item("Modified") = True
                        .Item("WD_ConfirmCodeID") = CInt(grdDC(e.Row, 6))
                        .Item("WE_ConfirmCodeID") = CInt(grdDC(e.Row, 7))
                        .Item("WD_CXLCodeID") = CInt(grdDC(e.Row, 8))
                        .Item("WE_CXLCodeID") = CInt(grdDC(e.Row, 9))
                        .EndEdit()
                    End With
                Next
            End With
        End If

    End Sub

    Private Sub grdDC_AfterRowColChange(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdDC.AfterRowColChange

        If m_bFormLoaded Then
            ' Only a numeric ID in the new row replaces m_Selected_DCID, so moving onto a row
            ' without a numeric ID keeps the previous selection.
            If IsNumeric(grdDC(e.NewRange.r1, 2)) AndAlso m_Selected_DCID <> grdDC(e.NewRange.r1, 2) Then
                m_Selected_DCID = grdDC(e.NewRange.r1, 2)
            End If
        End If

    End Sub

    Private Sub pbAssignAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAssignAll.Click


        Dim nRow As Integer = 0
        Dim bNotSelectAll As Boolean = False

        ' Row 0 is skipped by reading nRow + 1. For example, with 4 grid rows nRow runs 0 to 2 and
        ' visits rows 1 to 3.
        While nRow < grdDC.Rows.Count - 1
            ' Rows that are already checked skip the allocation test but are still rewritten
            ' below.
            If grdDC.GetCellCheck(nRow + 1, 0) <> C1.Win.C1FlexGrid.CheckEnum.TSChecked Then
                If Globals.LicenseKey.CRBestWestern2 AndAlso CInt(grdDC(nRow + 1, 2)) > 0 Then
                    Dim sTWPlanCode As String
                    Dim nTWPlanCodeID As Integer
                    nTWPlanCodeID = -1
                    sTWPlanCode = TwoWay.GetTWPlanCodeByDCID(grdDC(nRow + 1, 2))
                    If sTWPlanCode <> "" Then
                        nTWPlanCodeID = TwoWay.GetTWPlanCodeID(sTWPlanCode)
                    Else
                        ' Unlike AfterEdit, an empty plan code leaves the row unticked.
                        bNotSelectAll = True
                    End If
                    If cbMinNightByRT.Checked AndAlso TwoWay.TWPlanCodeAllocated(m_SelectedDate, m_Selected_RTID, nTWPlanCodeID) <= 0 Then
                        bNotSelectAll = True
                    End If
                End If
            End If
            If Not bNotSelectAll Then
                grdDC.SetCellCheck(nRow + 1, 0, C1.Win.C1FlexGrid.CheckEnum.TSChecked)
                grdDC(nRow + 1, 5) = True
                With m_dvDC
                    .RowStateFilter = DataViewRowState.CurrentRows
                    If CInt(grdDC(nRow + 1, 2)) > 0 Then
                        .RowFilter = "DiscountCodeID=" & CStr(grdDC(nRow + 1, 2))
                    Else
                        .RowFilter = "DiscountCodeID=" & "-1"
                    End If
                    For Each drv As DataRowView In m_dvDC
                        With drv
                            .BeginEdit()
                            .Item("Selected") = True
                            .Item("Modified") = True
                            ' Codes are not looked up here. Whatever columns 6 to 9 already hold
                            ' is copied.
                            .Item("WD_ConfirmCodeID") = CInt(grdDC(nRow + 1, 6))
                            .Item("WE_ConfirmCodeID") = CInt(grdDC(nRow + 1, 7))
                            .Item("WD_CXLCodeID") = CInt(grdDC(nRow + 1, 8))
                            .Item("WE_CXLCodeID") = CInt(grdDC(nRow + 1, 9))
                            .EndEdit()
                            m_bChanged = True
                        End With
                    Next
                End With
            End If
            ' The flag is cleared for every row, so one refused code does not block the rows after
            ' it.
            bNotSelectAll = False
            nRow = nRow + 1
        End While
    End Sub

End Class
