' Handles three group-reservation actions on this form: refunding an advance deposit, checking the
' group in, and validating cells of the room allocation grid as the user leaves them. Refund and
' check-in both open frmFroResCheckIn in a different mode, passing it group IDs, and call
' LoadGroupAllocationInfo only when the dialog returns OK. Option Compare Text makes string
' comparisons here case-insensitive, so a deposit row's "DEPOSIT" check also matches "Deposit".
Option Compare Text

Imports BelroVan.Business

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

#Region "Global Variable and Constants"
#Region "CC Processing"

#End Region

#Region "Validation"
#End Region

#Region "General"

#End Region

#End Region

#Region "     Public Function & Sub     "

#Region "     Release CC authorizations     "
    ''' <summary>
    ''' Releases card authorizations by passing the group ID and folio number to CreditCard, always
    ''' with FolioType.Group.
    ''' </summary>
    Private Sub ReleaseUnusedAuths(ByVal intGroupID As Integer, ByVal strFolioNumber As String)
        CreditCard.ReleaseUnusedAuths(intGroupID, strFolioNumber, FolioType.Group)
    End Sub
#End Region

#End Region

    ''' <summary>
    ''' A refund needs a loaded dataset, a Hold or Guaranteed status, a selected DEPOSIT row, and no
    ''' earlier refund for that row's TransLogID; each failed check shows its own message.
    ''' </summary>
    Private Sub btnRefund_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefund.Click
        ' Declared as Object, so the raw DataRow value is compared with the ReservationStatus
        ' members through late binding.
        Dim enumResStatus As Object

        If mdsFroResGro Is Nothing Then Exit Sub

        ' Only the first GroupAllocation row is read, so the table must hold at least one row.
        enumResStatus = mdsFroResGro.Tables("GroupAllocation").Rows(0)("ResStatusID")

        If enumResStatus = ReservationStatus.Hold OrElse enumResStatus = ReservationStatus.Guaranteed Then
            ' RowSel > 0 skips the header row and the no-selection value; column 5 holds the row
            ' type, column 14 the TransLogID and column 6 the refund amount.
            If grdDeposit.RowSel > 0 AndAlso grdDeposit(grdDeposit.RowSel, 5) = "DEPOSIT" Then
                If Not Cashiering.WasRefundGiven(grdDeposit(grdDeposit.RowSel, 14)) Then 'TransLogID
                    Dim rc As New frmFroResCheckIn(False) With {.Text = m_sMsg_Refund_Advanced_Deposit, _
                                                                .Mode = frmFroResCheckIn.FormMode.Refund, _
                                                                .TransLogID = grdDeposit(grdDeposit.RowSel, 14), _
                                                                .GroupAllocationID = mdsFroResGro.Tables("GroupAllocation").Rows(0)("GroupID"), _
                                                                .GroupHistoryID = mdsFroResGro.Tables("GroupAllocation").Rows(0)("GuestHistoryID"), _
                                                                .RefundAmount = grdDeposit(grdDeposit.RowSel, 6)}
                    If rc.ShowDialog(Me) = DialogResult.OK Then
                        LoadGroupAllocationInfo()
                        Exit Sub
                    End If
                Else
                    MsgBox(m_sMsg_Refund_has_already_been_g)
                End If
            Else
                MsgBox(m_sMsg_Can_only_Refund_Deposits)
            End If
        Else
            MsgBox(m_sMsg_Can_only_Refund_HLD_GTD)
        End If
    End Sub


    ''' <summary>
    ''' The audit date must fall within arrival and departure, both inclusive; an audit date equal
    ''' to the arrival date passes.
    ''' </summary>
    Public Sub CheckIn()
        If mdatAuditDate < CDate(txtArrival.Text) OrElse mdatAuditDate > CDate(txtDeparture.Text) Then
            MsgBox(m_sMsg_Must_Check_In_Between_Arr)
            Exit Sub

        End If

        Dim frm As New frmFroResCheckIn(False) With {.Mode = frmFroResCheckIn.FormMode.CheckIn, _
                                                      .Text = m_sMsg_Group_Check_In_Process, _
                                                      .GroupAllocationID = miGroupAllocationID, _
                                                      .GroupHistoryID = miGroupHistoryID}

        'If form determins result as OK then refresh DGs
        If frm.ShowDialog(Me) = DialogResult.OK Then
            LoadGroupAllocationInfo()
        End If

        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' whatever the result.
        frm.Dispose()
    End Sub

#Region "     Room allocation grid     "
    ''' <summary>
    ''' Validates the cell being left; setting e.Cancel keeps the user on that cell. A row whose
    ''' column 2 is blank is skipped entirely.
    ''' </summary>
    Private Sub grdRmAllocation_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdRmAllocation.BeforeRowColChange
        'Validate Numric as we are dealing with qty 
        If grdRmAllocation.GetDataDisplay(e.OldRange.r1, 2) = "" Then
            Exit Sub
        End If

        ' Guards against an old column index beyond the last grid column.
        If e.OldRange.c1 > grdRmAllocation.Cols.Count - 1 Then
            Exit Sub
        End If

        Select Case e.OldRange.c1
            Case 2
                Exit Sub
            Case 3
                If Not IsNumeric(grdRmAllocation.GetDataDisplay(e.OldRange.r1, e.OldRange.c1)) OrElse CDec(grdRmAllocation.GetDataDisplay(e.OldRange.r1, e.OldRange.c1)) = 0 Then
                    MsgBox(m_sMsg_Please_Enter_Valid_Num_of_Adults)
                    e.Cancel = True
                    Exit Sub
                End If
            Case 4
                If Not IsNumeric(grdRmAllocation.GetDataDisplay(e.OldRange.r1, e.OldRange.c1)) Then
                    MsgBox(m_sMsg_Please_Enter_Valid_Extra)
                    e.Cancel = True
                    Exit Sub
                End If
            ' Past column 4, columns come in pairs: odd columns hold room quantities and even
            ' columns the value paired with the quantity to their left.
            Case Is > 4
                ' Dynamic Rate Plan Info
                If e.OldRange.c1 Mod 2 = 1 Then
                    If Not IsNumeric(grdRmAllocation.GetDataDisplay(e.OldRange.r1, e.OldRange.c1)) Then
                        MsgBox(m_sMsg_Please_Enter_Valid_Num_of_Rooms)
                        e.Cancel = True
                        Exit Sub
                    End If
                Else
                    ' even columns have to be either both zero or numeric(room#) and coresponsing room quantity > 0
                    If Not IsNumeric(grdRmAllocation.GetDataDisplay(e.OldRange.r1, e.OldRange.c1)) OrElse _
                        (CDec("0" & grdRmAllocation.GetDataDisplay(e.OldRange.r1, e.OldRange.c1 - 1)) <> 0 AndAlso CDec(grdRmAllocation.GetDataDisplay(e.OldRange.r1, e.OldRange.c1)) = 0) Then
                        MsgBox(m_sMsg_Please_Enter_Valid_Room_R)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
        End Select

    End Sub

    Private Sub grdRmAllocation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdRmAllocation.KeyDown
        ' Escape reloads the allocation grid so values edited since the last commit are discarded.
        If e.KeyCode = Keys.Escape Then
            ' problem with esc is that key press do not reset edit controls 
            ' and user sees value change if they have changed after prevous post/enter
            LoadRoomAllocation()
        End If
    End Sub

#End Region

End Class
