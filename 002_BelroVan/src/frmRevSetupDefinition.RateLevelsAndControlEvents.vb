' Checks what the user types into the revenue setup form and enforces those rules when focus
' leaves a box, before a grid row is inserted and when the form closes. Each rate level box
' accepts only a single letter from B to H. Its Leave handler enforces this, and
' ValidateRateLevelFields repeats the same check when the form closes. The two grids refuse a new
' row until every existing row is complete, and the competitors grid holds at most eight rows. The
' remaining handlers keep the medium and high occupancy levels ordered, tie the equalizer choice
' to the trending weeks, open the optimizer dialog and refresh competitor data through RevMan.
Option Compare Text

Imports BelroVan.Controls.MetroControl
Imports BelroVan.Business.Utils
Imports BelroVan.Business
Imports BelroVan.Data
Imports BelroVan.Controls
Imports BelroVan.Container
Imports BelroVan.Helpers

Partial Public Class frmRevSetupDefinition
    Inherits System.Windows.Forms.Form


#Region "Rate Levels"
    'Variables Stuff
    Private Sub txtRateFrom_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRateFrom.Leave, txtRateTo.Leave

        ' An empty box is accepted. Only non-empty text must pass IsNumeric.
        If CType(sender, TextBox).Text <> "" Then
            If IsNumeric(CType(sender, TextBox).Text) = False Then
                ' The text is left as typed and focus goes back to the box, so the user corrects
                ' it in place.
                MsgBox(m_sMsg_Val_Numeric, MsgBoxStyle.OkOnly, m_sMsg_Data_Entry_Error)
                CType(sender, TextBox).Focus()
            End If
        End If

    End Sub

    Private Sub txtRatelevel1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRatelevel1.Leave

        If txtRatelevel1.Text.Trim.Length > 0 Then
            ' Upper-casing stores the letter in the form later code reads. With Option Compare
            ' Text, the Select would match a lower-case letter anyway.
            txtRatelevel1.Text = txtRatelevel1.Text.ToUpper
            ' The match uses the untrimmed text, so " C" passes the length test but falls to Case
            ' Else and is cleared.
            Select Case txtRatelevel1.Text
                Case "B", "C", "D", "E", "F", "G", "H"
                Case Else
                    ' Clearing the box means the rejected letter is not kept. A second attempt to
                    ' leave finds it empty and accepts it.
                    txtRatelevel1.Text = ""
                    MsgBox(m_sMsg_BtoH_Allowed)
                    txtRatelevel1.Focus()
            End Select
        End If
    End Sub

    Private Sub txtRatelevel2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRatelevel2.Leave

        If txtRatelevel2.Text.Trim.Length > 0 Then
            txtRatelevel2.Text = txtRatelevel2.Text.ToUpper
            Select Case txtRatelevel2.Text
                Case "B", "C", "D", "E", "F", "G", "H"
                Case Else
                    txtRatelevel2.Text = ""
                    MsgBox(m_sMsg_BtoH_Allowed)
                    txtRatelevel2.Focus()
            End Select
        End If

    End Sub

    Private Sub txtRatelevel3_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRatelevel3.Leave

        If txtRatelevel3.Text.Trim.Length > 0 Then
            txtRatelevel3.Text = txtRatelevel3.Text.ToUpper
            Select Case txtRatelevel3.Text
                Case "B", "C", "D", "E", "F", "G", "H"
                Case Else
                    txtRatelevel3.Text = ""
                    MsgBox(m_sMsg_BtoH_Allowed)
                    txtRatelevel3.Focus()
            End Select
        End If
    End Sub

    Private Sub txtRatelevel4_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRatelevel4.Leave

        If txtRatelevel4.Text.Trim.Length > 0 Then
            txtRatelevel4.Text = txtRatelevel4.Text.ToUpper
            Select Case txtRatelevel4.Text
                Case "B", "C", "D", "E", "F", "G", "H"
                Case Else
                    txtRatelevel4.Text = ""
                    MsgBox(m_sMsg_BtoH_Allowed)
                    txtRatelevel4.Focus()
            End Select
        End If
    End Sub

    Private Sub txtRatelevel5_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRatelevel5.Leave

        If txtRatelevel5.Text.Trim.Length > 0 Then
            txtRatelevel5.Text = txtRatelevel5.Text.ToUpper
            Select Case txtRatelevel5.Text
                Case "B", "C", "D", "E", "F", "G", "H"
                Case Else
                    txtRatelevel5.Text = ""
                    MsgBox(m_sMsg_BtoH_Allowed)
                    txtRatelevel5.Focus()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Runs the same B to H check as the Leave handlers on all five boxes in order. It stops at the
    ''' first bad box and returns False, so later boxes are not looked at in that pass.
    ''' </summary>
    Private Function ValidateRateLevelFields() As Boolean
        ValidateRateLevelFields = True

        If txtRatelevel1.Text.Trim.Length > 0 Then
            txtRatelevel1.Text = txtRatelevel1.Text.ToUpper
            Select Case txtRatelevel1.Text
                Case "B", "C", "D", "E", "F", "G", "H"
                Case Else
                    ' The cleared box is empty on the next call, so a retry returns True unless
                    ' another box also holds a bad letter.
                    txtRatelevel1.Text = ""
                    MsgBox(m_sMsg_BtoH_Allowed)
                    txtRatelevel1.Focus()
                    Return False
            End Select
        End If

        If txtRatelevel2.Text.Trim.Length > 0 Then
            txtRatelevel2.Text = txtRatelevel2.Text.ToUpper
            Select Case txtRatelevel2.Text
                Case "B", "C", "D", "E", "F", "G", "H"
                Case Else
                    txtRatelevel2.Text = ""
                    MsgBox(m_sMsg_BtoH_Allowed)
                    txtRatelevel2.Focus()
                    Return False
            End Select
        End If

        If txtRatelevel3.Text.Trim.Length > 0 Then
            txtRatelevel3.Text = txtRatelevel3.Text.ToUpper
            Select Case txtRatelevel3.Text
                Case "B", "C", "D", "E", "F", "G", "H"
                Case Else
                    txtRatelevel3.Text = ""
                    MsgBox(m_sMsg_BtoH_Allowed)
                    txtRatelevel3.Focus()
                    Return False
            End Select
        End If

        If txtRatelevel4.Text.Trim.Length > 0 Then
            txtRatelevel4.Text = txtRatelevel4.Text.ToUpper
            Select Case txtRatelevel4.Text
                Case "B", "C", "D", "E", "F", "G", "H"
                Case Else
                    txtRatelevel4.Text = ""
                    MsgBox(m_sMsg_BtoH_Allowed)
                    txtRatelevel4.Focus()
                    Return False
            End Select
        End If

        If txtRatelevel5.Text.Trim.Length > 0 Then
            txtRatelevel5.Text = txtRatelevel5.Text.ToUpper
            Select Case txtRatelevel5.Text
                Case "B", "C", "D", "E", "F", "G", "H"
                Case Else
                    txtRatelevel5.Text = ""
                    MsgBox(m_sMsg_BtoH_Allowed)
                    txtRatelevel5.Focus()
                    Return False
            End Select
        End If

        Return True
    End Function

    Private Sub frmRevSetupDefinition_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        ' A bad rate level cancels the close. The first close shows the message and clears the
        ' box, and a second close then succeeds.
        If Not ValidateRateLevelFields() Then
            e.Cancel = True
        End If
    End Sub

#End Region

#Region "Grid - High Occupancy Alerts Stuff"
    Private Sub grdHighOccAlerts_BeforeInsert(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdHighOccAlerts.BeforeInsert
        Dim i As Integer

        Try
            ' Walks the rows already in the table and refuses the insert at the first incomplete
            ' row. It moves the grid to that row so the user lands on the problem.
            For i = 0 To dtHighOccAlerts.Rows.Count - 1
                ' Columns 3 and 4 hold the alert's date range, and both must be filled before
                ' another row can be added.
                If grdHighOccAlerts.Columns(3).CellText(i) = "" OrElse grdHighOccAlerts.Columns(4).CellText(i) = "" Then
                    MsgBox(m_sMsg_Select_Dates_First_Hi, MsgBoxStyle.Information)
                    e.Cancel = True
                    grdHighOccAlerts.Row = i
                    Return
                End If

                If grdHighOccAlerts.Columns(5).CellText(i) = "" Then
                    MsgBox(m_sMsg_Select_Weekday_Occ_First_Hi, MsgBoxStyle.Information)
                    e.Cancel = True
                    grdHighOccAlerts.Row = i
                    Return
                Else
                    If grdHighOccAlerts.Columns(5).CellValue(i) IsNot DBNull.Value Then
                        ' Converting the cell value makes text that is not numeric throw, which
                        ' sends control to the Catch and refuses the insert.
                        Dim n1 As Decimal = Convert.ToDecimal(grdHighOccAlerts.Columns(5).CellValue(i))
                    End If
                    ' The weekday value must lie from 1 to 100 inclusive. For example, 0 or 101 is
                    ' refused and 100 is kept.
                    If (grdHighOccAlerts.Columns(5).CellValue(i) < 1) Or (grdHighOccAlerts.Columns(5).CellValue(i) > 100) Then
                        MsgBox(m_sMsg_Value_1to100)
                        e.Cancel = True
                        grdHighOccAlerts.Row = i
                        Return
                    End If
                End If

                If grdHighOccAlerts.Columns(6).CellText(i) = "" Then
                    MsgBox(m_sMsg_Select_Weekend_Occ_First_Hi, MsgBoxStyle.Information)
                    e.Cancel = True
                    grdHighOccAlerts.Row = i
                    Return
                Else
                    If grdHighOccAlerts.Columns(6).CellValue(i) IsNot DBNull.Value Then
                        Dim n2 As Decimal = Convert.ToDecimal(grdHighOccAlerts.Columns(6).CellValue(i))
                    End If
                    ' Same 1 to 100 range as the weekday column, applied to the weekend value in
                    ' column 6.
                    If (grdHighOccAlerts.Columns(6).CellValue(i) < 1) Or (grdHighOccAlerts.Columns(6).CellValue(i) > 100) Then
                        MsgBox(m_sMsg_Value_1to100)
                        e.Cancel = True
                        grdHighOccAlerts.Row = i
                        Return
                    End If
                End If

            Next
        Catch ex As Exception
            ' Any failure while reading the rows cancels the insert and shows the range message,
            ' since a bad number is the likely cause.
            e.Cancel = True
            MsgBox(m_sMsg_Value_1to100)
        End Try

    End Sub

    Private Sub grdHighOccAlerts_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles grdHighOccAlerts.RowColChange

        ' Copies the grid's current row into grdHighOccAlertsRow on every row or column move, so
        ' that field follows the user's position.
        grdHighOccAlertsRow = grdHighOccAlerts.Row

    End Sub
#End Region

#Region "Grid - Competitors Stuff"
    Private Sub grdCompetitors_BeforeInsert(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdCompetitors.BeforeInsert
        Dim i As Integer

        Try
            ' At most eight competitors are allowed. With eight rows already present, the ninth
            ' insert is refused before any row is checked.
            If dtCompetitors.Rows.Count >= 8 Then
                e.Cancel = True
                MsgBox(m_sMsg_Max_Comps_Allowed, MsgBoxStyle.Information)
                Return
            End If

            For i = 0 To dtCompetitors.Rows.Count - 1
                ' Column 1 holds the competitor ID, and a row without one blocks new rows.
                If grdCompetitors.Columns(1).CellText(i) = "" Then
                    MsgBox(m_sMsg_Enter_CompID, MsgBoxStyle.Information)
                    e.Cancel = True
                    grdCompetitors.Row = i
                    Return
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Label7_DoubleClick"
    Private Sub Label7_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.DoubleClick

    End Sub
#End Region

#Region "Number Weeks Trending & Apply Equalizer"

    Private Sub cboNumWeeksTrending_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNumWeeksTrending.SelectedIndexChanged
        'if cboNumWeeks < 6 disable the Apply Equalizer so the user won't do dumb stuff

        If CInt(cboNumWeeksTrending.Text) >= 6 Then
            ' At 6 weeks or more, the equalizer choice is enabled and keeps whatever value it
            ' already had.
            cboApplyEqualizer.Enabled = True
        Else
            ' Below 6 weeks, the choice is forced to the "No" text before it is disabled, so a
            ' stale "Yes" cannot stay selected. For example, choosing 4 sets it to No.
            cboApplyEqualizer.Text = m_sMsg_Grid_Val_No
            cboApplyEqualizer.Enabled = False
        End If
    End Sub

#End Region

#Region "Optimizer"

    Private Sub btnOptimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptimize.Click

        ' ShowDialog shows the optimizer modally, so this form waits until it closes.
        Dim frmOptimize As New frmRevMngOptimize
        frmOptimize.ShowDialog()

    End Sub

#End Region

#Region "txtOccLevelMed_Leave and txtOccLevelHi_Leave"

    Private Sub txtOccLevelMed_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOccLevelMed.Leave
        Dim iLOMed As Integer

        On Error GoTo EditError

        ' If either box does not convert to an integer, CInt raises an error that jumps to
        ' EditError. The box then keeps its text. Decimal text is rounded by CInt rather than
        ' refused.
        iLOMed = CInt(txtOccLevelMed.Text)
        Select Case iLOMed
            ' Medium is accepted when it is below high or exactly 0. For example, 40 with high 70
            ' stays, while 80 with high 70 is refused and reset to the stored OccLevelMed value.
            Case Is < CInt(txtOccLevelHi.Text), 0
                'stays OK
            Case Else
                MsgBox(m_sMsg_Hi_Grtr_Med, MsgBoxStyle.OkOnly, m_sMsg_Data_Entry_Error)
                txtOccLevelMed.Text = RevMan.GetRevMgmtParam("OccLevelMed")
                txtOccLevelMed.Focus()
        End Select

        Exit Sub
EditError:
        MsgBox(m_sMsg_Int_Grtr_Zero)
    End Sub

    Private Sub txtOccLevelHi_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOccLevelHi.Leave
        Dim iLOMed As Integer
        Dim iLOHi As Integer

        On Error GoTo EditError

        ' Both boxes are parsed before comparing, so text that is not an integer in the medium box
        ' also stops this check with the EditError message.
        iLOMed = CInt(txtOccLevelMed.Text)
        iLOHi = CInt(txtOccLevelHi.Text)
        Select Case iLOMed
            ' Same rule as for the medium box, but the high box is the one reset, to the stored
            ' OccLevelHi value. For example, high 30 with medium 50 is refused.
            Case Is < iLOHi, 0
                'stays OK
            Case Else
                MsgBox(m_sMsg_Hi_Grtr_Med, MsgBoxStyle.OkOnly, m_sMsg_Data_Entry_Error)
                txtOccLevelHi.Text = RevMan.GetRevMgmtParam("OccLevelHi")
                txtOccLevelHi.Focus()
        End Select

        Exit Sub
EditError:
        MsgBox(m_sMsg_Int_Grtr_Zero)
    End Sub

#End Region

#Region "btnUpdate_Click"

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click

        Try

            ' Hiding the button keeps it from being clicked again while the refresh runs. The
            ' Finally block always shows it again.
            btnUpdate.Visible = False

            lblDebug.Text = m_sMsg_Connecting & " ..."
            lblDebug.Visible = True
            ' Refresh paints the status label now, before the long call below starts.
            lblDebug.Refresh()

            ' Raises the form's Closed event for its handlers. The form itself stays open.
            OnClosed(e)

            FormsHelper.WithDependency(Of FormsInfrastructure)(
                Sub(formsInfrastructure)
                    formsInfrastructure.Execute(
                        Sub()
                            ' RevMan.OTAInsight runs through FormsInfrastructure.Execute, obtained
                            ' from FormsHelper.WithDependency.
                            RevMan.OTAInsight()
                        End Sub
                    )
                End Sub
            )

            ' Reloads the competitors after the call, so the grid shows what the refresh produced.
            ' It is skipped if the call throws.
            LoadCompetitors()

        Catch ex As Exception
            ' Any error is shown in full, and the Finally block still restores the button and
            ' hides the status label.
            MsgBox(ex.Message, MsgBoxStyle.Critical, m_sMsg_Error)
        Finally
            lblDebug.Text = ""
            lblDebug.Refresh()
            lblDebug.Visible = False
            btnUpdate.Visible = True
        End Try

    End Sub

#End Region


End Class
