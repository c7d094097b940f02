' Reverts and saves yield seasonal discount edits made in the form's discount grid. Both methods
' identify a row by SeasonID, RoomTypeID and DiscountCodeID. For that key they fetch the stored
' rows through TwoWay.YieldSeasonalDiscountUpdate into the shared field m_dtYSDUpdate and compare
' them with m_dtYSDView, the in-memory table behind the grid. UndoRowChanges copies the stored
' values back into the view table and the visible grid cells. ApplyChanges turns each flagged view
' row into an insert, delete or edit on freshly fetched tables, then sends those tables through
' TwoWay.UpdateTable. Both methods overwrite m_dtYSDUpdate, so afterwards it holds only the last
' key fetched.
Imports BelroVan.Shared
Imports BelroVan.Business
Imports BelroVan.CrystalReports

Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1TrueDBGrid
Imports BelroVan.ElectronicLocks

Partial Public Class frmSetPCRate
    Inherits System.Windows.Forms.Form

#Region " Private Methods "

    ''' <summary>
    ''' Restores one grid row to its stored values. GrdDiscountRowID is a grid row index, and
    ''' columns 2, 3 and 4 of that row must hold DiscountCodeID, RoomTypeID and SeasonID, because
    ''' they are joined into the filter unquoted.
    ''' </summary>
    Private Sub UndoRowChanges(ByVal GrdDiscountRowID As Integer)

        ' For example, values 7, 3 and 12 in columns 2, 3 and 4 give "SeasonID=12 AND RoomTypeID=3
        ' AND DiscountCodeID=7". The same string is the fetch criterion and the RowFilter of both
        ' views below, so both views select the same key.
        Dim strYSDWhere As String = "SeasonID=" & _
                                    grdDiscounts.Item(GrdDiscountRowID, 4) & _
                                    " AND RoomTypeID=" & _
                                    grdDiscounts.Item(GrdDiscountRowID, 3) & _
                                    " AND DiscountCodeID=" & _
                                    grdDiscounts.Item(GrdDiscountRowID, 2)

        ' Replaces the shared field with a freshly fetched table, so the undo reads stored values
        ' rather than anything edited in memory.
        m_dtYSDUpdate = TwoWay.YieldSeasonalDiscountUpdate(strYSDWhere)

        Dim drvViewOriginal As DataRowView
        Dim drvUpdateOriginal As DataRowView

        Dim dvViewOriginal As New DataView(m_dtYSDView, strYSDWhere, "SeasonID", DataViewRowState.CurrentRows)
        Dim dvUpdateOriginal As New DataView(m_dtYSDUpdate, strYSDWhere, "SeasonID", DataViewRowState.CurrentRows)

        ' The nested loops pair every matching view row with every stored row. With one of each,
        ' the view row takes that stored row's values. If several stored rows match, the last one
        ' processed wins. If none is stored, the inner body never runs, and both the edits and the
        ' Modified flag stay.
        For Each drvViewOriginal In dvViewOriginal

            For Each drvUpdateOriginal In dvUpdateOriginal

                drvViewOriginal.BeginEdit()
                drvViewOriginal("DiscountPercentage") = drvUpdateOriginal("DiscountPercentage")
                drvViewOriginal("DiscountAmount") = drvUpdateOriginal("DiscountAmount")
                drvViewOriginal("RatePerOne_WD") = drvUpdateOriginal("RatePerOne_WD")
                drvViewOriginal("RatePerTwo_WD") = drvUpdateOriginal("RatePerTwo_WD")
                drvViewOriginal("RatePerThree_WD") = drvUpdateOriginal("RatePerThree_WD")
                drvViewOriginal("RatePerFour_WD") = drvUpdateOriginal("RatePerFour_WD")
                drvViewOriginal("RatePerFive_WD") = drvUpdateOriginal("RatePerFive_WD")
                drvViewOriginal("RatePerSix_WD") = drvUpdateOriginal("RatePerSix_WD")
                drvViewOriginal("RatePerOne_WE") = drvUpdateOriginal("RatePerOne_WE")
                drvViewOriginal("RatePerTwo_WE") = drvUpdateOriginal("RatePerTwo_WE")
                drvViewOriginal("RatePerThree_WE") = drvUpdateOriginal("RatePerThree_WE")
                drvViewOriginal("RatePerFour_WE") = drvUpdateOriginal("RatePerFour_WE")
                drvViewOriginal("RatePerFive_WE") = drvUpdateOriginal("RatePerFive_WE")
                drvViewOriginal("RatePerSix_WE") = drvUpdateOriginal("RatePerSix_WE")
                drvViewOriginal("MinNightStay") = drvUpdateOriginal("MinNightStay")
                ' Clearing Modified keeps this row out of all three passes in ApplyChanges,
                ' because each pass filters on Modified = 1.
                drvViewOriginal("Modified") = 0
                drvViewOriginal.EndEdit()

                'Refresh row values displayed in grid
                If drvUpdateOriginal("DiscountPercentage") IsNot Convert.DBNull Then
                    ' The grid cells are written directly, field by field, with columns 5 to 19
                    ' following the order of the fields copied above. The percentage column passes
                    ' False as the second argument to FormatRate, while the amount and rate
                    ' columns pass True. A null value shows as an empty cell.
                    grdDiscounts.Item(GrdDiscountRowID, 5) = FormatRate(drvUpdateOriginal("DiscountPercentage"), False, 2)
                Else
                    grdDiscounts.Item(GrdDiscountRowID, 5) = ""
                End If

                If drvUpdateOriginal("DiscountAmount") IsNot Convert.DBNull Then
                    grdDiscounts.Item(GrdDiscountRowID, 6) = FormatRate(drvUpdateOriginal("DiscountAmount"), True, 2)
                Else
                    grdDiscounts.Item(GrdDiscountRowID, 6) = ""
                End If

                If drvUpdateOriginal("RatePerOne_WD") IsNot Convert.DBNull Then
                    grdDiscounts.Item(GrdDiscountRowID, 7) = FormatRate(drvUpdateOriginal("RatePerOne_WD"), True, 2)
                Else
                    grdDiscounts.Item(GrdDiscountRowID, 7) = ""
                End If

                If drvUpdateOriginal("RatePerTwo_WD") IsNot Convert.DBNull Then
                    grdDiscounts.Item(GrdDiscountRowID, 8) = FormatRate(drvUpdateOriginal("RatePerTwo_WD"), True, 2)
                Else
                    grdDiscounts.Item(GrdDiscountRowID, 8) = ""
                End If

                If drvUpdateOriginal("RatePerThree_WD") IsNot Convert.DBNull Then
                    grdDiscounts.Item(GrdDiscountRowID, 9) = FormatRate(drvUpdateOriginal("RatePerThree_WD"), True, 2)
                Else
                    grdDiscounts.Item(GrdDiscountRowID, 9) = ""
                End If

                If drvUpdateOriginal("RatePerFour_WD") IsNot Convert.DBNull Then
                    grdDiscounts.Item(GrdDiscountRowID, 10) = FormatRate(drvUpdateOriginal("RatePerFour_WD"), True, 2)
                Else
                    grdDiscounts.Item(GrdDiscountRowID, 10) = ""
                End If

                If drvUpdateOriginal("RatePerFive_WD") IsNot Convert.DBNull Then
                    grdDiscounts.Item(GrdDiscountRowID, 11) = FormatRate(drvUpdateOriginal("RatePerFive_WD"), True, 2)
                Else
                    grdDiscounts.Item(GrdDiscountRowID, 11) = ""
                End If

                If drvUpdateOriginal("RatePerSix_WD") IsNot Convert.DBNull Then
                    grdDiscounts.Item(GrdDiscountRowID, 12) = FormatRate(drvUpdateOriginal("RatePerSix_WD"), True, 2)
                Else
                    grdDiscounts.Item(GrdDiscountRowID, 12) = ""
                End If

                If drvUpdateOriginal("RatePerOne_WE") IsNot Convert.DBNull Then
                    grdDiscounts.Item(GrdDiscountRowID, 13) = FormatRate(drvUpdateOriginal("RatePerOne_WE"), True, 2)
                Else
                    grdDiscounts.Item(GrdDiscountRowID, 13) = ""
                End If

                If drvUpdateOriginal("RatePerTwo_WE") IsNot Convert.DBNull Then
                    grdDiscounts.Item(GrdDiscountRowID, 14) = FormatRate(drvUpdateOriginal("RatePerTwo_WE"), True, 2)
                Else
                    grdDiscounts.Item(GrdDiscountRowID, 14) = ""
                End If

                If drvUpdateOriginal("RatePerThree_WE") IsNot Convert.DBNull Then
                    grdDiscounts.Item(GrdDiscountRowID, 15) = FormatRate(drvUpdateOriginal("RatePerThree_WE"), True, 2)
                Else
                    grdDiscounts.Item(GrdDiscountRowID, 15) = ""
                End If

                If drvUpdateOriginal("RatePerFour_WE") IsNot Convert.DBNull Then
                    grdDiscounts.Item(GrdDiscountRowID, 16) = FormatRate(drvUpdateOriginal("RatePerFour_WE"), True, 2)
                Else
                    grdDiscounts.Item(GrdDiscountRowID, 16) = ""
                End If

                If drvUpdateOriginal("RatePerFive_WE") IsNot Convert.DBNull Then
                    grdDiscounts.Item(GrdDiscountRowID, 17) = FormatRate(drvUpdateOriginal("RatePerFive_WE"), True, 2)
                Else
                    grdDiscounts.Item(GrdDiscountRowID, 17) = ""
                End If

                If drvUpdateOriginal("RatePerSix_WE") IsNot Convert.DBNull Then
                    grdDiscounts.Item(GrdDiscountRowID, 18) = FormatRate(drvUpdateOriginal("RatePerSix_WE"), True, 2)
                Else
                    grdDiscounts.Item(GrdDiscountRowID, 18) = ""
                End If

                If drvUpdateOriginal("MinNightStay") IsNot Convert.DBNull Then
                    ' MinNightStay goes into the grid as an integer, and a null becomes 0 rather
                    ' than an empty cell, unlike the rate columns.
                    grdDiscounts.Item(GrdDiscountRowID, 19) = CInt(drvUpdateOriginal("MinNightStay"))
                Else
                    grdDiscounts.Item(GrdDiscountRowID, 19) = 0
                End If

                ' The grid is redrawn once for each pair of view row and stored row, after all of
                ' its cells have been set.
                grdDiscounts.Refresh()
            Next

        Next

    End Sub

    ''' <summary>
    ''' Saves every flagged row in m_dtYSDView, with YSDSeasonID choosing the action: -1 inserts, 0
    ''' deletes, and anything above 0 edits. Returns True only when at least one stored row was
    ''' added, deleted or edited and every send finished without an exception. Returns False when
    ''' nothing changed or a send failed.
    ''' </summary>
    Private Function ApplyChanges() As Boolean

        Dim drvOriginal As DataRowView
        Dim drOriginal As DataRow
        Dim strYSDWhere As String
        Dim dvOriginal, dvUpdate As DataView
        Dim boolChangesExist As Boolean = False
        ' Each key fetch replaces m_dtYSDUpdate, so this list holds every fetched table until the
        ' send step. Without it, only the last key's changes would reach UpdateTable.
        Dim lstPending As New System.Collections.Generic.List(Of DataTable)

        '===========================
        ' Handle newly inserted rows
        '===========================

        dvUpdate = New DataView(m_dtYSDView)

        ' These filter expressions compare Modified and YSDSeasonID as numbers, so m_dtYSDView
        ' must have both columns.
        dvUpdate.RowFilter = "Modified = 1 AND YSDSeasonID = -1"

        dvUpdate.RowStateFilter = DataViewRowState.CurrentRows

        ' Each flagged row triggers its own fetch by key, and a stored row is inserted only when
        ' none exists yet. If one already exists, the row is skipped: nothing is added,
        ' boolChangesExist is not set, and QueuePRATE is not called.
        For Each drvOriginal In dvUpdate

            strYSDWhere = "SeasonID=" & _
                          drvOriginal("SeasonID") & _
                          " AND RoomTypeID=" & _
                          drvOriginal("RoomTypeID") & _
                          " AND DiscountCodeID=" & _
                          drvOriginal("DiscountCodeID")

            m_dtYSDUpdate = TwoWay.YieldSeasonalDiscountUpdate(strYSDWhere)
            lstPending.Add(m_dtYSDUpdate)

            dvOriginal = New DataView(m_dtYSDUpdate)

            dvOriginal.RowStateFilter = DataViewRowState.CurrentRows

            ' Only current rows are counted, so a fetched row already marked deleted would not
            ' block the insert.
            If dvOriginal.Count = 0 Then

                boolChangesExist = True

                drOriginal = m_dtYSDUpdate.NewRow()

                drOriginal("SeasonID") = drvOriginal("SeasonID")
                drOriginal("RoomTypeID") = drvOriginal("RoomTypeID")
                drOriginal("DiscountCodeID") = drvOriginal("DiscountCodeID")
                drOriginal("DiscountPercentage") = drvOriginal("DiscountPercentage")
                drOriginal("DiscountAmount") = drvOriginal("DiscountAmount")
                drOriginal("RatePerOne_WD") = drvOriginal("RatePerOne_WD")
                drOriginal("RatePerTwo_WD") = drvOriginal("RatePerTwo_WD")
                drOriginal("RatePerThree_WD") = drvOriginal("RatePerThree_WD")
                drOriginal("RatePerFour_WD") = drvOriginal("RatePerFour_WD")
                drOriginal("RatePerFive_WD") = drvOriginal("RatePerFive_WD")
                drOriginal("RatePerSix_WD") = drvOriginal("RatePerSix_WD")
                drOriginal("RatePerOne_WE") = drvOriginal("RatePerOne_WE")
                drOriginal("RatePerTwo_WE") = drvOriginal("RatePerTwo_WE")
                drOriginal("RatePerThree_WE") = drvOriginal("RatePerThree_WE")
                drOriginal("RatePerFour_WE") = drvOriginal("RatePerFour_WE")
                drOriginal("RatePerFive_WE") = drvOriginal("RatePerFive_WE")
                drOriginal("RatePerSix_WE") = drvOriginal("RatePerSix_WE")
                drOriginal("MinNightStay") = drvOriginal("MinNightStay")

                ' Adding the row gives it the Added state, which is how the later UpdateTable call
                ' receives the insert.
                m_dtYSDUpdate.Rows.Add(drOriginal)

                'Remove the PRATE from this month
                QueuePRATE(drvOriginal)

            End If

        Next

        '===========================
        ' Handle deleted rows
        '===========================

        dvUpdate.RowFilter = "Modified = 1 AND YSDSeasonID = 0"

        ' The same view is reused with a new filter. Every stored row for a flagged key is marked
        ' for deletion, and a key with no stored row changes nothing.
        dvUpdate.RowStateFilter = DataViewRowState.CurrentRows

        For Each drvOriginal In dvUpdate

            strYSDWhere = "SeasonID=" & _
                          drvOriginal("SeasonID") & _
                          " AND RoomTypeID=" & _
                          drvOriginal("RoomTypeID") & _
                          " AND DiscountCodeID=" & _
                          drvOriginal("DiscountCodeID")

            m_dtYSDUpdate = TwoWay.YieldSeasonalDiscountUpdate(strYSDWhere)
            lstPending.Add(m_dtYSDUpdate)

            dvOriginal = New DataView(m_dtYSDUpdate)

            dvOriginal.RowStateFilter = DataViewRowState.CurrentRows

            For Each drvOriginalUpdateRow As DataRowView In dvOriginal

                boolChangesExist = True

                drvOriginalUpdateRow.BeginEdit()
                ' Delete on a DataRowView marks the row Deleted in its table rather than removing
                ' it, so the row is still present for UpdateTable to send.
                drvOriginalUpdateRow.Delete()
                drvOriginalUpdateRow.EndEdit()

            Next

        Next

        '===========================
        ' Handle updated rows
        '===========================

        dvUpdate.RowFilter = "Modified = 1 AND YSDSeasonID > 0"

        dvUpdate.RowStateFilter = DataViewRowState.CurrentRows

        ' Every stored row for a flagged key is overwritten with the view row's values. QueuePRATE
        ' runs once per stored row, so two stored rows for one key queue the same view row twice.
        ' A key with no stored row is skipped.
        For Each drvOriginal In dvUpdate

            strYSDWhere = "SeasonID=" & _
                            drvOriginal("SeasonID") & _
                            " AND RoomTypeID=" & _
                            drvOriginal("RoomTypeID") & _
                            " AND DiscountCodeID=" & _
                            drvOriginal("DiscountCodeID")

            m_dtYSDUpdate = TwoWay.YieldSeasonalDiscountUpdate(strYSDWhere)
            lstPending.Add(m_dtYSDUpdate)

            dvOriginal = New DataView(m_dtYSDUpdate)

            dvOriginal.RowStateFilter = DataViewRowState.CurrentRows

            For Each drvOriginalUpdateRow As DataRowView In dvOriginal

                boolChangesExist = True

                drvOriginalUpdateRow.BeginEdit()
                drvOriginalUpdateRow("DiscountPercentage") = drvOriginal("DiscountPercentage")
                drvOriginalUpdateRow("DiscountAmount") = drvOriginal("DiscountAmount")
                drvOriginalUpdateRow("RatePerOne_WD") = drvOriginal("RatePerOne_WD")
                drvOriginalUpdateRow("RatePerTwo_WD") = drvOriginal("RatePerTwo_WD")
                drvOriginalUpdateRow("RatePerThree_WD") = drvOriginal("RatePerThree_WD")
                drvOriginalUpdateRow("RatePerFour_WD") = drvOriginal("RatePerFour_WD")
                drvOriginalUpdateRow("RatePerFive_WD") = drvOriginal("RatePerFive_WD")
                drvOriginalUpdateRow("RatePerSix_WD") = drvOriginal("RatePerSix_WD")
                drvOriginalUpdateRow("RatePerOne_WE") = drvOriginal("RatePerOne_WE")
                drvOriginalUpdateRow("RatePerTwo_WE") = drvOriginal("RatePerTwo_WE")
                drvOriginalUpdateRow("RatePerThree_WE") = drvOriginal("RatePerThree_WE")
                drvOriginalUpdateRow("RatePerFour_WE") = drvOriginal("RatePerFour_WE")
                drvOriginalUpdateRow("RatePerFive_WE") = drvOriginal("RatePerFive_WE")
                drvOriginalUpdateRow("RatePerSix_WE") = drvOriginal("RatePerSix_WE")
                drvOriginalUpdateRow("MinNightStay") = drvOriginal("MinNightStay")

                'Remove PRATE from the month
                QueuePRATE(drvOriginal)

                ' The edit is committed after QueuePRATE has run, which leaves the row in the
                ' Modified state for UpdateTable.
                drvOriginalUpdateRow.EndEdit()

            Next

        Next

        ' The wait cursor covers the send step and is reset on both exits, because Exit Function
        ' in the Catch skips the reset at the end.
        Cursor.Current = Cursors.WaitCursor

        Try

            'Send changes to database if necessary
            If boolChangesExist Then
                ' Tables are sent in the order they were fetched. AcceptChanges after each send
                ' marks that table's rows unchanged.
                For Each dtPending As DataTable In lstPending
                    TwoWay.UpdateTable(dtPending)
                    dtPending.AcceptChanges()
                Next
            End If

        Catch vmEx As Exception

            ' On failure, the pending inserts, deletes and edits in the fetched tables are
            ' discarded, and the function returns False, the Boolean default.
            MsgBox(vmEx.Message, , "Yield Seasonal Codes")

            'Don't leave our dataset in an inconsistent state.
            For Each dtPending As DataTable In lstPending
                ' Tables sent before the failing one were already accepted, so RejectChanges
                ' leaves them unchanged. Only the failing table and those after it lose their
                ' pending changes.
                dtPending.RejectChanges()
            Next

            Cursor.Current = Cursors.Arrow

            Exit Function

        End Try

        Cursor.Current = Cursors.Arrow

        ' This point is reached only when every send succeeded or there was nothing to send.
        Return boolChangesExist

    End Function

#End Region

End Class
