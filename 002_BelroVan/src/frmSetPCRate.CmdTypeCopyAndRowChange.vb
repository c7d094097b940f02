' Handles the copy button and two grid events on the rate form. The copy button opens a copy
' dialog for the selected season and reloads the form when the user confirms. The grid handlers
' check a flagged row's rates before the cursor leaves it, and record the numeric value of any
' rate cell the cursor enters in mdecPrevRate. Both grid handlers do nothing while m_bLoading is
' set.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Controls
Imports BelroVan.Shared.Services
Imports BelroVan.Shared

Partial Public Class frmSetPCRate

    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


#End Region

#Region "Private Variables"


    Public Enum eCmdType
        PCLOSE
        POPEN
        POVERALL
        PSPECIFIC
        PGUARANTEE
        PRATE
        PSTATUS
    End Enum
#End Region
#Region "Form/Control Events"
#Region "Command Button events"


    Private Sub pbCopy_Click(sender As Object, e As System.EventArgs) Handles pbCopy.Click
        Using frm As New frmSetRatCopyBWTW()
        Cursor.Current = Cursors.WaitCursor
        ' Nothing happens unless a season is selected, meaning the ID is positive.
        If m_SelectedSeasonID > 0 Then
            frm.SourceSeasonID = m_SelectedSeasonID
            frm.BestWesternSetup = False
            If frm.ShowDialog() = DialogResult.OK Then
                Dim nSeason As Integer = frm.DestSeasonID
                ' The form's Load handler is called again to refresh the form after the copy.
                frmSetPCRate_Load(Nothing, Nothing)
            End If
        End If
        End Using
    End Sub

#End Region
#Region "FlexGrid events"


    Private Sub grdDiscounts_BeforeRowColChange(
        sender As Object,
        e As C1.Win.C1FlexGrid.RangeEventArgs
    ) Handles grdDiscounts.BeforeRowColChange
        If m_bLoading Then
            Return
        End If
        If grdDiscounts.Focused Then
            If e.OldRange.r1 > 0 Then
                ' Rows are checked only when column 20 converts to True.
                If CBool(grdDiscounts(e.OldRange.r1, 20)) Then
                    ' For example, moving from (3,9) to (3,10) is not checked, but moving to (4,9)
                    ' or (3,2) is.
                    If e.OldRange.r1 <> e.NewRange.r1 OrElse e.NewRange.c1 = 2 Then
                        If Not AllRatesForLineValid(e.OldRange.r1) Then
                            m_bInvalidRow = True
                            ' The move is cancelled and the row's edits are undone, so the cursor
                            ' stays on the row.
                            e.Cancel = True
                            UndoRowChanges(e.OldRange.r1)
                            Exit Sub
                        End If
                        m_bInvalidRow = False
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub grdDiscounts_AfterRowColChange(
        sender As Object,
        e As C1.Win.C1FlexGrid.RangeEventArgs
    ) Handles grdDiscounts.AfterRowColChange
        If m_bLoading Then
            Return
        End If
        If grdDiscounts.Focused Then
            ' Columns 7 through 18 hold rate cells.
            If _
                e.NewRange.c1 >= 7 AndAlso
                    e.NewRange.c1 <= 18 Then
                If grdDiscounts(e.NewRange.r1, e.NewRange.c1) <> "" Then
                    If IsNumeric(grdDiscounts(e.NewRange.r1, e.NewRange.c1)) Then
                        mdecPrevRate = CDec(grdDiscounts(e.NewRange.r1, e.NewRange.c1))
                        Exit Sub
                    End If
                End If
            End If
            ' Reached for other columns, empty cells and non-numeric text, so moving to column 5
            ' resets the value to 0.
            mdecPrevRate = 0
        End If

    End Sub

#End Region
#End Region
End Class
