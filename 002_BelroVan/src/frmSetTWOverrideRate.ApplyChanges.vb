' Copies the user's override-rate edits from two entry views into the primary rate-change table,
' then saves them. ApplyChanges first walks the modified rows of m_dvPC, which carry a discount
' code and separate weekday and weekend rates. It then walks the modified rows of m_dvRT, which
' carry a tier and one rate set. For each row it finds the matching primary rows through one
' reused filtered view, then edits, deletes or adds rows and passes changes to QueuePRATE. The
' table is saved with UpdateTable only when a primary row was touched, and afterwards m_dtPrimary
' is reloaded and the entry tables' changes are accepted. Option Compare Text makes string
' comparisons with = in this file ignore case.
Option Compare Text
Imports BelroVan.Business
Imports BelroVan.Business.TwoWay
Imports System.Windows.Forms
Partial Public Class frmSetTWOverrideRate
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Returns True only when at least one primary row was edited, added or deleted and the save
    ''' finished without an exception. It returns False when nothing qualified, when the opening
    ''' date guard failed, or on any error. Every path, the error path included, ends by reloading
    ''' m_dtPrimary and clearing bChangesMade, so callers must not keep references to rows of the
    ''' old table.
    ''' </summary>
    Private Function ApplyChanges() As Boolean
        Dim bResult As Boolean, iDiscountCodeID As Int32
        Dim drv As DataRowView, dv2 As DataView, drNew As DataRow, drv2 As DataRowView
        Try
            ' Work happens only when edits are pending and the selected date is no more than one
            ' month before the audit date. With an audit date of 15 March, 15 February passes,
            ' while 14 February skips to the save check with bResult still False.
            If bChangesMade AndAlso m_SelectedDate >= m_AuditDate.AddMonths(-1) Then
                bResult = False
                ' The wait cursor covers only the discount-code pass; it is set back to the arrow
                ' before the room-type pass starts.
                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

                ' This one view over m_dtPrimary serves every lookup below, and each branch resets
                ' both its RowStateFilter and RowFilter first, so no filter from the previous row
                ' carries over.
                dv2 = New DataView(m_dtPrimary)
                'Process PC Changes
                m_dvPC.RowStateFilter = DataViewRowState.CurrentRows
                ' CurrentRows hides deleted rows and the Modified column picks only rows the user
                ' touched, so untouched discount-code rows are never written back.
                m_dvPC.RowFilter = "Modified <> 0"
                For Each drv In m_dvPC
                    ' A TW_RateChangeID above zero means the row is matched to primary rows by
                    ' that ID; otherwise it is matched by date, room type and discount code.
                    If drv("TW_RateChangeID") > 0 Then 'EDIT
                        dv2.RowStateFilter = DataViewRowState.CurrentRows
                        dv2.RowFilter = "TW_RateChangeID=" & drv("TW_RateChangeID")
                        ' Active rows overwrite every primary row with the same ID; inactive rows
                        ' delete those rows instead and queue nothing.
                        If drv("Active") = True Then
                            For Each drv2 In dv2
                                drv2.BeginEdit()
                                ' In the edit, match and add cases alike, each written row is
                                ' flagged UserOverride, has no tier, and takes the form's current
                                ' description.
                                drv2("UserOverride") = True
                                drv2("TierLevelID") = Convert.DBNull
                                drv2("Description") = m_SelectedDesc
                                drv2("DiscountPercentage") = drv("DiscountPercentage")
                                drv2("DiscountAmount") = drv("DiscountAmount")
                                drv2("RatePerOne_WD") = drv("RatePerOne_WD")
                                drv2("RatePerTwo_WD") = drv("RatePerTwo_WD")
                                drv2("RatePerThree_WD") = drv("RatePerThree_WD")
                                drv2("RatePerFour_WD") = drv("RatePerFour_WD")
                                drv2("RatePerFive_WD") = drv("RatePerFive_WD")
                                drv2("RatePerSix_WD") = drv("RatePerSix_WD")
                                drv2("RatePerOne_WE") = drv("RatePerOne_WE")
                                drv2("RatePerTwo_WE") = drv("RatePerTwo_WE")
                                drv2("RatePerThree_WE") = drv("RatePerThree_WE")
                                drv2("RatePerFour_WE") = drv("RatePerFour_WE")
                                drv2("RatePerFive_WE") = drv("RatePerFive_WE")
                                drv2("RatePerSix_WE") = drv("RatePerSix_WE")
                                ' EndEdit commits the seventeen assignments as a single change to
                                ' the row.
                                drv2.EndEdit()
                                bResult = True
                            Next
                            ' QueuePRATE is called once per source row, after all its matching
                            ' primary rows are updated, and only if at least one of the two
                            ' discount columns or twelve rate columns holds a value. A row with
                            ' all fourteen blank is still written but not queued. Discount-code
                            ' calls pass False and room-type calls pass True.
                            If Not IsDBNull(drv("DiscountPercentage")) OrElse Not IsDBNull(drv("DiscountAmount")) _
                                OrElse Not IsDBNull(drv("RatePerOne_WD")) OrElse Not IsDBNull(drv("RatePerTwo_WD")) OrElse Not IsDBNull(drv("RatePerThree_WD")) _
                                OrElse Not IsDBNull(drv("RatePerFour_WD")) OrElse Not IsDBNull(drv("RatePerFive_WD")) OrElse Not IsDBNull(drv("RatePerSix_WD")) _
                                OrElse Not IsDBNull(drv("RatePerOne_WE")) OrElse Not IsDBNull(drv("RatePerTwo_WE")) OrElse Not IsDBNull(drv("RatePerThree_WE")) _
                                OrElse Not IsDBNull(drv("RatePerFour_WE")) OrElse Not IsDBNull(drv("RatePerFive_WE")) OrElse Not IsDBNull(drv("RatePerSix_WE")) _
                            Then
                                QueuePRATE(drv, False)
                            End If
                        Else
                            For Each drv2 In dv2
                                ' Delete marks the primary rows as deleted, which still counts as
                                ' a change and so still triggers the save.
                                drv2.Delete()
                                bResult = True
                            Next
                        End If
                    Else 'ADD
                        ' The discount code is read once and used both in the lookup filter and in
                        ' a new row.
                        iDiscountCodeID = drv("DiscountCodeID")
                        dv2.RowStateFilter = DataViewRowState.CurrentRows
                        ' The date literal is written month first with a four-digit year, as the #
                        ' date syntax of a row filter expects. Changing the format string changes
                        ' which rows match.
                        dv2.RowFilter = "AvailDate=#" & CDate(drv("AvailDate")).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# AND RoomTypeID=" & drv("RoomTypeID") & " AND DiscountCodeID=" & iDiscountCodeID
                        ' An existing primary row for the same date, room type and discount code
                        ' is updated in place rather than duplicated, and every match is updated;
                        ' a new row is added only when there is none.
                        If dv2.Count > 0 Then
                            'Update/Modify
                            For Each drv2 In dv2
                                drv2.BeginEdit()
                                drv2("UserOverride") = True
                                drv2("TierLevelID") = Convert.DBNull
                                drv2("Description") = m_SelectedDesc
                                drv2("DiscountPercentage") = drv("DiscountPercentage")
                                drv2("DiscountAmount") = drv("DiscountAmount")
                                drv2("RatePerOne_WD") = drv("RatePerOne_WD")
                                drv2("RatePerTwo_WD") = drv("RatePerTwo_WD")
                                drv2("RatePerThree_WD") = drv("RatePerThree_WD")
                                drv2("RatePerFour_WD") = drv("RatePerFour_WD")
                                drv2("RatePerFive_WD") = drv("RatePerFive_WD")
                                drv2("RatePerSix_WD") = drv("RatePerSix_WD")
                                drv2("RatePerOne_WE") = drv("RatePerOne_WE")
                                drv2("RatePerTwo_WE") = drv("RatePerTwo_WE")
                                drv2("RatePerThree_WE") = drv("RatePerThree_WE")
                                drv2("RatePerFour_WE") = drv("RatePerFour_WE")
                                drv2("RatePerFive_WE") = drv("RatePerFive_WE")
                                drv2("RatePerSix_WE") = drv("RatePerSix_WE")
                                drv2.EndEdit()
                                bResult = True
                            Next
                            If Not IsDBNull(drv("DiscountPercentage")) OrElse Not IsDBNull(drv("DiscountAmount")) _
                               OrElse Not IsDBNull(drv("RatePerOne_WD")) OrElse Not IsDBNull(drv("RatePerTwo_WD")) OrElse Not IsDBNull(drv("RatePerThree_WD")) _
                               OrElse Not IsDBNull(drv("RatePerFour_WD")) OrElse Not IsDBNull(drv("RatePerFive_WD")) OrElse Not IsDBNull(drv("RatePerSix_WD")) _
                               OrElse Not IsDBNull(drv("RatePerOne_WE")) OrElse Not IsDBNull(drv("RatePerTwo_WE")) OrElse Not IsDBNull(drv("RatePerThree_WE")) _
                               OrElse Not IsDBNull(drv("RatePerFour_WE")) OrElse Not IsDBNull(drv("RatePerFive_WE")) OrElse Not IsDBNull(drv("RatePerSix_WE")) _
                           Then
                                QueuePRATE(drv, False)
                            End If
                        Else
                            'Add
                            drNew = m_dtPrimary.NewRow
                            drNew("UserOverride") = True
                            ' The new row takes the form's selected date, not the AvailDate of the
                            ' source row used in the lookup filter.
                            drNew("AvailDate") = m_SelectedDate
                            drNew("RoomTypeID") = drv("RoomTypeID")
                            drNew("DiscountCodeID") = iDiscountCodeID
                            drNew("TierLevelID") = Convert.DBNull
                            drNew("Description") = m_SelectedDesc
                            drNew("DiscountPercentage") = drv("DiscountPercentage")
                            drNew("DiscountAmount") = drv("DiscountAmount")
                            drNew("RatePerOne_WD") = drv("RatePerOne_WD")
                            drNew("RatePerTwo_WD") = drv("RatePerTwo_WD")
                            drNew("RatePerThree_WD") = drv("RatePerThree_WD")
                            drNew("RatePerFour_WD") = drv("RatePerFour_WD")
                            drNew("RatePerFive_WD") = drv("RatePerFive_WD")
                            drNew("RatePerSix_WD") = drv("RatePerSix_WD")
                            drNew("RatePerOne_WE") = drv("RatePerOne_WE")
                            drNew("RatePerTwo_WE") = drv("RatePerTwo_WE")
                            drNew("RatePerThree_WE") = drv("RatePerThree_WE")
                            drNew("RatePerFour_WE") = drv("RatePerFour_WE")
                            drNew("RatePerFive_WE") = drv("RatePerFive_WE")
                            drNew("RatePerSix_WE") = drv("RatePerSix_WE")
                            ' Rows.Add gives the row the Added state, and setting bResult then
                            ' requests the save.
                            m_dtPrimary.Rows.Add(drNew)
                            bResult = True
                            If Not IsDBNull(drv("DiscountPercentage")) OrElse Not IsDBNull(drv("DiscountAmount")) _
                               OrElse Not IsDBNull(drv("RatePerOne_WD")) OrElse Not IsDBNull(drv("RatePerTwo_WD")) OrElse Not IsDBNull(drv("RatePerThree_WD")) _
                               OrElse Not IsDBNull(drv("RatePerFour_WD")) OrElse Not IsDBNull(drv("RatePerFive_WD")) OrElse Not IsDBNull(drv("RatePerSix_WD")) _
                               OrElse Not IsDBNull(drv("RatePerOne_WE")) OrElse Not IsDBNull(drv("RatePerTwo_WE")) OrElse Not IsDBNull(drv("RatePerThree_WE")) _
                               OrElse Not IsDBNull(drv("RatePerFour_WE")) OrElse Not IsDBNull(drv("RatePerFive_WE")) OrElse Not IsDBNull(drv("RatePerSix_WE")) _
                           Then
                                QueuePRATE(drv, False)
                            End If
                        End If
                    End If
                Next
                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Arrow

                ' Same selection rule as the discount-code pass: current, user-modified rows only.
                m_dvRT.RowStateFilter = DataViewRowState.CurrentRows
                m_dvRT.RowFilter = "Modified <> 0"
                For Each drv In m_dvRT
                    ' Room-type rows are located by date and room type even when they carry an ID;
                    ' the ID only chooses between the edit and add branches.
                    If drv("TW_RateChangeID") > 0 Then 'EDIT
                        dv2.RowStateFilter = DataViewRowState.CurrentRows
                        ' The DiscountCodeID IS NULL condition keeps these lookups away from
                        ' discount-code override rows for the same date and room type.
                        dv2.RowFilter = "AvailDate=#" & CDate(drv("AvailDate")).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# AND RoomTypeID=" & drv("RoomTypeID") & " AND DiscountCodeID IS NULL "
                        ' For an existing row, a TierLevelID of -1 keeps and rewrites the matching
                        ' rows, and any other tier value deletes them.
                        If drv("TierLevelID") = -1 Then
                            For Each drv2 In dv2
                                drv2.BeginEdit()
                                drv2("UserOverride") = True
                                drv2("TierLevelID") = drv("TierLevelID")
                                drv2("Description") = m_SelectedDesc
                                drv2("DiscountCodeID") = Convert.DBNull
                                drv2("DiscountPercentage") = drv("DiscountPercentage")
                                drv2("DiscountAmount") = drv("DiscountAmount")
                                drv2("RatePerOne_WD") = drv("RatePerOne")
                                drv2("RatePerTwo_WD") = drv("RatePerTwo")
                                drv2("RatePerThree_WD") = drv("RatePerThree")
                                drv2("RatePerFour_WD") = drv("RatePerFour")
                                drv2("RatePerFive_WD") = drv("RatePerFive")
                                drv2("RatePerSix_WD") = drv("RatePerSix")
                                ' Room-type rows carry one rate set, RatePerOne to RatePerSix. It
                                ' fills the weekday columns, and the weekend columns are then
                                ' copied from those new weekday values. For example, a
                                ' RatePerThree of 120 sets both RatePerThree_WD and
                                ' RatePerThree_WE to 120.
                                drv2("RatePerOne_WE") = drv2("RatePerOne_WD")
                                drv2("RatePerTwo_WE") = drv2("RatePerTwo_WD")
                                drv2("RatePerThree_WE") = drv2("RatePerThree_WD")
                                drv2("RatePerFour_WE") = drv2("RatePerFour_WD")
                                drv2("RatePerFive_WE") = drv2("RatePerFive_WD")
                                drv2("RatePerSix_WE") = drv2("RatePerSix_WD")
                                drv2.EndEdit()
                                bResult = True
                                ' This call sits inside the loop, so the source row is queued once
                                ' per matching primary row; two matches mean two calls with the
                                ' same row.
                                QueuePRATE(drv, True)
                            Next
                        Else
                            For Each drv2 In dv2
                                ' Here the primary row itself is queued, and it is queued before
                                ' Delete because a deleted row's current values can no longer be
                                ' read.
                                QueuePRATE(drv2, True)
                                drv2.Delete()
                                bResult = True
                            Next
                        End If
                    Else 'ADD
                        dv2.RowStateFilter = DataViewRowState.CurrentRows
                        dv2.RowFilter = "AvailDate=#" & CDate(drv("AvailDate")).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# AND RoomTypeID=" & drv("RoomTypeID") & " AND DiscountCodeID IS NULL "
                        ' Matches are updated with the source row's own TierLevelID, whatever its
                        ' value, whereas the edit branch deletes them when the tier is not -1.
                        If dv2.Count > 0 Then
                            'Update/Modify
                            For Each drv2 In dv2
                                drv2.BeginEdit()
                                drv2("UserOverride") = True
                                drv2("TierLevelID") = drv("TierLevelID")
                                drv2("Description") = m_SelectedDesc
                                drv2("DiscountCodeID") = Convert.DBNull
                                drv2("DiscountPercentage") = drv("DiscountPercentage")
                                drv2("DiscountAmount") = drv("DiscountAmount")
                                drv2("RatePerOne_WD") = drv("RatePerOne")
                                drv2("RatePerTwo_WD") = drv("RatePerTwo")
                                drv2("RatePerThree_WD") = drv("RatePerThree")
                                drv2("RatePerFour_WD") = drv("RatePerFour")
                                drv2("RatePerFive_WD") = drv("RatePerFive")
                                drv2("RatePerSix_WD") = drv("RatePerSix")
                                drv2("RatePerOne_WE") = drv2("RatePerOne_WD")
                                drv2("RatePerTwo_WE") = drv2("RatePerTwo_WD")
                                drv2("RatePerThree_WE") = drv2("RatePerThree_WD")
                                drv2("RatePerFour_WE") = drv2("RatePerFour_WD")
                                drv2("RatePerFive_WE") = drv2("RatePerFive_WD")
                                drv2("RatePerSix_WE") = drv2("RatePerSix_WD")
                                drv2.EndEdit()
                                bResult = True
                                QueuePRATE(drv, True)
                            Next
                        Else
                            'Add
                            If Not IsDBNull(drv("RatePerOne")) AndAlso CDec(drv("RatePerOne")) <> 0 Then
                                ' A new room-type row is created only when RatePerOne holds a
                                ' non-zero value. A blank or 0 adds nothing, queues nothing and
                                ' leaves bResult unchanged, even if higher-occupancy rates are
                                ' filled.
                                drNew = m_dtPrimary.NewRow
                                drNew("UserOverride") = True
                                drNew("AvailDate") = m_SelectedDate
                                drNew("RoomTypeID") = drv("RoomTypeID")
                                drNew("TierLevelID") = drv("TierLevelID")
                                drNew("Description") = m_SelectedDesc
                                drNew("DiscountCodeID") = Convert.DBNull
                                drNew("DiscountPercentage") = drv("DiscountPercentage")
                                drNew("DiscountAmount") = drv("DiscountAmount")
                                drNew("RatePerOne_WD") = drv("RatePerOne")
                                drNew("RatePerTwo_WD") = drv("RatePerTwo")
                                drNew("RatePerThree_WD") = drv("RatePerThree")
                                drNew("RatePerFour_WD") = drv("RatePerFour")
                                drNew("RatePerFive_WD") = drv("RatePerFive")
                                drNew("RatePerSix_WD") = drv("RatePerSix")
                                drNew("RatePerOne_WE") = drNew("RatePerOne_WD")
                                drNew("RatePerTwo_WE") = drNew("RatePerTwo_WD")
                                drNew("RatePerThree_WE") = drNew("RatePerThree_WD")
                                drNew("RatePerFour_WE") = drNew("RatePerFour_WD")
                                drNew("RatePerFive_WE") = drNew("RatePerFive_WD")
                                drNew("RatePerSix_WE") = drNew("RatePerSix_WD")
                                m_dtPrimary.Rows.Add(drNew)
                                QueuePRATE(drv, True)
                                bResult = True
                            End If
                        End If
                    End If
                Next
            End If
            ' The save runs only when some row changed; otherwise m_dtPrimary is thrown away
            ' unsaved by the reload in Finally.
            If bResult Then
                'save
                UpdateTable(m_dtPrimary)
            End If
        Catch ex As Exception
            ' A failure in either pass or in the save is shown with its stack trace and turns the
            ' result into False. Edits that were not yet saved are lost when Finally reloads the
            ' table.
            MsgBox(ex.Message & vbNewLine & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, m_sMsg_12_ApplyChanges)
            bResult = False
        Finally
            ' This runs on the success, failure and no-work paths alike. m_dtPrimary is replaced
            ' by a fresh TWRateChange("") result, so row references taken earlier point into the
            ' old table. Accepting changes leaves the entry tables' rows in the Unchanged state.
            m_dtPrimary = TWRateChange("")
            ' m_PC can be Nothing, so this call is null-conditional; m_dtRT is accepted without
            ' that guard.
            m_PC?.AcceptChanges()
            m_dtRT.AcceptChanges()
            bChangesMade = False
        End Try
        bChangesMade = False
        ' True once any stored row was changed, added or deleted and saved in this call.
        Return bResult
    End Function

End Class
