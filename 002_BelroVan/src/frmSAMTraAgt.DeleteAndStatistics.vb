' Deletes a travel agent, fills the agent statistics panel for one accounting period, looks up
' addresses from a zip code and keeps the Save and Cancel buttons in step with the form mode.
' OnDelete confirms with the user and refuses when any statistic row for the agent holds revenue
' or nights, or when the reservation count is positive. It then saves the statistic deletions
' before the agent deletion and reloads both tables and the IATA list. MoveTravelAgentStatistics
' reads mTravelAgentID and mAcctPeriodID, and the period buttons change mAcctPeriodID before
' calling it. When it finds no statistic row, AddTravelAgentStatistics creates the missing period
' rows, saves them and calls it again.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business

Partial Public Class frmSAMTraAgt
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Returns CANCELED when the user declines or a guard blocks the delete, and UNKNOWN_ERROR when
    ''' nothing is selected or a save throws.
    ''' </summary>
    Private Function OnDelete() As eDeleteResult
        Dim dr As System.Data.DataRow
        Dim intRecs, i As Integer

        ' -1 is the ID of the blank entry that the combo rebuild below puts at index 0, so it
        ' means no agent is selected.
        If cboIATA.SelectedValue = -1 Then
            Return eDeleteResult.UNKNOWN_ERROR
        End If

        'verify deletion
        If MsgBox(m_sMsg_Delete_Travel_Agent & Trim(cboIATA.Text) & "?", MsgBoxStyle.YesNo, m_sMsg_Caution) <> MsgBoxResult.Yes Then
            Return eDeleteResult.CANCELED
        End If

        'does this agent have any revenue ?
        For i = 0 To mdtTravelAgentStatistic.Rows.Count - 1
            ' Checks every period row of this agent, not only the current period, so revenue in
            ' any period blocks the delete.
            If mdtTravelAgentStatistic.Rows(i)("TravelAgentID") = mTravelAgentID Then
                ' Any one of the six nonzero totals is enough; Or evaluates all six columns.
                If mdtTravelAgentStatistic.Rows(i)("CurrentYearRoomRev") <> 0 Or mdtTravelAgentStatistic.Rows(i)("CurrentYearRackRev") <> 0 Or mdtTravelAgentStatistic.Rows(i)("CurrentYearNights") <> 0 Or mdtTravelAgentStatistic.Rows(i)("LastYearRoomRev") <> 0 Or mdtTravelAgentStatistic.Rows(i)("LastYearRackRev") <> 0 Or mdtTravelAgentStatistic.Rows(i)("LastYearNights") <> 0 Then
                    MsgBox(m_sMsg_Can_not_delete_travel_agent_Revenue_totals_found, MsgBoxStyle.OkOnly, m_sMsg_Delete_failed)
                    Return eDeleteResult.CANCELED
                End If
            End If
        Next i

        'does this agent have any bookings, this is mostly for maintainence
        intRecs = GetAgentRecordCount(mTravelAgentID)

        If intRecs > 0 Then
            MsgBox(m_sMsg_Can_not_delete_souce_code_This_Agent_has_reservations_in_the_system, MsgBoxStyle.OkOnly, m_sMsg_Delete_failed)
            Return eDeleteResult.CANCELED
        End If

        'first clear the Trav_Stat
        Try
            For Each dr In mdtTravelAgentStatistic.Rows
                ' Reading a column of a row already marked Deleted throws, so those rows are
                ' skipped.
                If dr.RowState <> DataRowState.Deleted Then
                    If CInt(dr("TravelAgentID")) = mTravelAgentID Then
                        dr.Delete()
                    End If
                End If
            Next
            ' Statistic rows are saved before the agent row is touched; if this save fails,
            ' RejectChanges restores them locally and the agent row stays unchanged.
            Globals.Tables.Update(mdtTravelAgentStatistic)
        Catch ex As System.Exception
            ExceptionHandler.CatchError(ex, "delete travel agent revenue records", False)
            mdtTravelAgentStatistic.RejectChanges()
            MsgBox(ExceptionHandler.Message, MsgBoxStyle.OkOnly, m_sMsg_Delete_failed)
            Return eDeleteResult.UNKNOWN_ERROR
        End Try
        ' Reached only after a successful save, so the deleted rows are committed in the local
        ' table.
        mdtTravelAgentStatistic.AcceptChanges()

        'delete the agent code
        For Each dr In mdtTravelAgent.Rows
            ' Stops at the first matching row, so one agent row per TravelAgentID is expected.
            If CInt(dr("TravelAgentID")) = mTravelAgentID Then
                dr.Delete()
                Exit For
            End If
        Next
        Try
            Globals.Tables.Update(mdtTravelAgent)
        Catch ex As System.Exception
            ExceptionHandler.CatchError(ex, "delete travel agent code", False)
            ' Only the agent deletion is rolled back here; the statistic rows were already deleted
            ' and saved above.
            mdtTravelAgent.RejectChanges()
            MsgBox(ExceptionHandler.Message, MsgBoxStyle.OkOnly, m_sMsg_Delete_failed)
            Return eDeleteResult.UNKNOWN_ERROR
        End Try
        mdtTravelAgent.AcceptChanges()

        'update all the travel agent table
        mdtTravelAgent = Globals.Tables.TravelAgent("")
        mdtTravelAgentStatistic = Globals.Tables.TravelAgentStatistic("order by AcctPeriodID")

        'requery the agent IATAs since one has been removed.
        marrAgents = Utility.BuildComboArray("TravelAgent", "IATA", "TravelAgentID", "", "", "", "", True)
        ' The blank entry with ID -1 is the "nothing selected" value that OnDelete tests for.
        marrAgents.Insert(0, New ComboArray("", -1))
        cboIATA.DataSource = marrAgents
        cboIATA.DisplayMember = "Description"
        cboIATA.ValueMember = "ID"

    End Function
	
    Private Function GetAgentRecordCount(ByVal iAgentID As Integer) As Integer
        Dim sTmp As String
        Dim rsAgentTmp As System.Data.DataSet
        Dim params(1) As SqlClient.SqlParameter
        Dim iTotal As Integer

        sTmp = ""

        sTmp = "usp_VM_GetTravelAgentCount"

        params(0) = New SqlClient.SqlParameter("@AgentID", iAgentID)
        params(1) = New SqlClient.SqlParameter("@Total", iTotal)
        params(1).Direction = ParameterDirection.Output

        rsAgentTmp = Globals.SQLServer.ExecSPReturnDS(sTmp, params, "Reservation")

        Return params(1).Value
    End Function
	
    ''' <summary>
    ''' Decides whether a key press edits text by converting KeyValue to a character, e.g. the A key
    ''' has value 65, which is 'A' and counts as a letter. Delete and Backspace are caught by the
    ''' Select because their values are not letters, punctuation, white space or symbols.
    ''' </summary>
    Private Function IsModKey(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
        IsModKey = False
        If System.Char.IsLetterOrDigit(ChrW(e.KeyValue)) Then
            IsModKey = True
        ElseIf System.Char.IsPunctuation(ChrW(e.KeyValue)) Then
            IsModKey = True
        ElseIf System.Char.IsWhiteSpace(ChrW(e.KeyValue)) Then
            IsModKey = True
        ElseIf System.Char.IsSymbol(ChrW(e.KeyValue)) Then
            IsModKey = True
        Else
            Select Case e.KeyCode
                Case Windows.Forms.Keys.Delete, Windows.Forms.Keys.Back
                    IsModKey = True
            End Select
        End If
    End Function

    ''' <summary>
    ''' Enter with text in the zip box starts a lookup. Zips that pass IsValidUKZip fill the street,
    ''' city and a fixed country; any other zip fills city and state. One result is applied directly
    ''' and several open a picker, while every other editing key just marks the form dirty.
    ''' </summary>
    Private Sub txtZip_KeyDown(sender As Object, e As KeyEventArgs) Handles txtZip.KeyDown
        Dim dtResults As DataTable
        Dim frm As BelroVan.Controls.frmSelectZipCityCountry

        If e.KeyData = Keys.Return Then
            If txtZip.TextLength > 0 Then
                If Utility.IsValidUKZip(txtZip.Text) Then
                    dtResults = Utility.GetCityStreetByUKZip(txtZip.Text)
                    ' The state box is cleared before the result check, so a UK zip with no match
                    ' leaves it blank.
                    txtState.Text = ""

                    If dtResults Is Nothing OrElse dtResults.Rows.Count = 0 Then
                        ' Leaving here skips the dirty flag and the button update at the end of
                        ' the method.
                        Exit Sub
                    End If

                    If dtResults.Rows.Count = 1 Then
                        txtAddr1.Text = IIf(CStr(dtResults.Rows(0)("Addr1")) = "", "", CStr(dtResults.Rows(0)("Addr1")))
                        txtCity.Text = IIf(CStr(dtResults.Rows(0)("City")) = "", "", CStr(dtResults.Rows(0)("City")))
                        txtAddr2.Text = IIf(CStr(dtResults.Rows(0)("Addr2")) = "", "", CStr(dtResults.Rows(0)("Addr2")))
                        txtState.Text = "United Kingdom"
                    ElseIf dtResults.Rows.Count > 1 Then
                        Try
                            frm = New BelroVan.Controls.frmSelectZipCityCountry

                            With frm
                                .DT = dtResults
                                .ShowDialog()

                                ' A negative RowNumber after the dialog closes leaves the address
                                ' fields unchanged.
                                If .RowNumber >= 0 Then
                                    txtAddr1.Text = IIf(CStr(dtResults.Rows(.RowNumber)("Addr1")) = "", "", CStr(dtResults.Rows(.RowNumber)("Addr1")))
                                    txtCity.Text = IIf(CStr(dtResults.Rows(.RowNumber)("City")) = "", "", CStr(dtResults.Rows(.RowNumber)("City")))
                                    txtAddr2.Text = IIf(CStr(dtResults.Rows(.RowNumber)("Addr2")) = "", "", CStr(dtResults.Rows(.RowNumber)("Addr2")))
                                    txtState.Text = "United Kingdom"
                                End If
                                ' A form shown with ShowDialog is not disposed when it closes, so
                                ' it is disposed here and again in the Catch if an error occurs.
                                .Dispose()
                            End With
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Information, m_sMsg_Data_Error)
                            If frm IsNot Nothing Then frm.Dispose()
                        End Try
                    End If

                    txtAddr1.Focus()
                    txtAddr1.SelectionStart = 0
                Else
                    dtResults = Utility.GetCityStateByZip(txtZip.Text)

                    ' Zero rows leaves city and state unchanged; only one row or a picker choice
                    ' writes them.
                    If dtResults.Rows.Count = 1 Then
                        txtCity.Text = IIf(CStr(dtResults.Rows(0)("City")) = "", "", CStr(dtResults.Rows(0)("City")))
                        txtState.Text = IIf(CStr(dtResults.Rows(0)("State")) = "", "", CStr(dtResults.Rows(0)("State")))
                    ElseIf dtResults.Rows.Count > 1 Then
                        Try
                            frm = New BelroVan.Controls.frmSelectZipCityCountry
                            With frm
                                .DT = dtResults
                                .ShowDialog()

                                If .RowNumber >= 0 Then
                                    txtCity.Text = IIf(CStr(dtResults.Rows(.RowNumber)("City")) = "", "", CStr(dtResults.Rows(.RowNumber)("City")))
                                    txtState.Text = IIf(CStr(dtResults.Rows(.RowNumber)("State")) = "", "", CStr(dtResults.Rows(.RowNumber)("State")))
                                End If
                                .Dispose()
                            End With
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Information, m_sMsg_Data_Error)
                            If frm IsNot Nothing Then frm.Dispose()
                        End Try
                    End If
                End If
            End If
            ' Enter marks the form dirty even when the zip box is empty and no lookup ran.
            m_bDirty = True
        ElseIf IsModKey(e) Then
            m_bDirty = True
        End If

        ' Runs after every key press, so the buttons follow any change to m_FormState.
        UpdateSaveCancelButtons()
    End Sub
	
    ''' <summary>
    ''' Hides and disables Save and Cancel in DISPLAY mode and shows them in any other mode. Each
    ''' property is set only when Enabled differs from the target, and Visible always changes with
    ''' Enabled.
    ''' </summary>
    Private Sub UpdateSaveCancelButtons()
        If m_FormState = eFormMode.DISPLAY Then
            If pbCancel.Enabled = True Then
                pbCancel.Enabled = False
                pbCancel.Visible = False
            End If

            If pbSave.Enabled = True Then
                pbSave.Enabled = False
                pbSave.Visible = False
            End If
        Else
            If pbCancel.Enabled = False Then
                pbCancel.Enabled = True
                pbCancel.Visible = True
            End If

            If pbSave.Enabled = False Then
                pbSave.Enabled = True
                pbSave.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' An agent ID of 0 clears every total. Otherwise the statistic row matching both agent and
    ''' period is found, its index is set as the Position of mcmTravelAgentStatistic, and the YTD,
    ''' ADR and percent-of-rack boxes are filled. With no matching row, the period rows are created
    ''' instead.
    ''' </summary>
    Private Sub MoveTravelAgentStatistics()
        'if no travel agent code is selected, clear the totals
        If mTravelAgentID.Equals(DBNull.Value) Or mTravelAgentID = 0 Then
            txtRev_YTD.Clear()
            txtNights_YTD.Clear()

            txtRev_YTD_LY.Clear()
            txtNights_YTD_LY.Clear()

            txtADR_MTD.Clear()
            txtADR_YTD.Clear()

            txtADR_MTD_LY.Clear()
            txtADR_YTD_LY.Clear()
        Else
            ' These zero defaults show until a matching row is found.
            txtRev_YTD.Text = Globals.VM_Format.CurrSymb(False) & "0.00"
            txtNights_YTD.Text = 0

            txtRev_YTD_LY.Text = Globals.VM_Format.CurrSymb(False) & "0.00"
            txtNights_YTD_LY.Text = 0

            Dim bFound As Boolean = False

            Dim i As Integer
            For i = 0 To mdtTravelAgentStatistic.Rows.Count - 1
                If mdtTravelAgentStatistic.Rows(i)("TravelAgentID") = mTravelAgentID AndAlso mdtTravelAgentStatistic.Rows(i)("AcctPeriodID") = mAcctPeriodID Then
                    ' The MTD revenue and nights boxes are not assigned in this method; the ADR
                    ' lines below read whatever they hold after this position change.
                    mcmTravelAgentStatistic.Position = i
                    bFound = True

                    'revenue YTD
                    txtRev_YTD.Text = CalcRevenue_YTD()
                    ' Each YTD helper runs the same stored procedure again, so a single match
                    ' makes six database calls.
                    txtNights_YTD.Text = CalcNights_YTD()

                    txtRev_YTD_LY.Text = CalcRevenue_YTD(False)
                    txtNights_YTD_LY.Text = CalcNights_YTD(False)

                    ' Val reads the leading number, so "0.00" counts as zero and shows the zero
                    ' default instead of dividing.
                    If Val(txtNights_MTD.Text) <> 0 Then
                        txtADR_MTD.Text = CalculateADR(txtRev_MTD.Text, txtNights_MTD.Text)
                    Else
                        txtADR_MTD.Text = Globals.VM_Format.CurrSymb(False) & "0.00"
                    End If

                    If Val(txtNights_YTD.Text) <> 0 Then
                        ' ADR is revenue divided by nights, e.g. 1000 revenue over 4 nights gives
                        ' 250, formatted as currency.
                        txtADR_YTD.Text = CalculateADR(txtRev_YTD.Text, txtNights_YTD.Text)
                    Else
                        txtADR_YTD.Text = Globals.VM_Format.CurrSymb(False) & "0.00"
                    End If

                    If Val(txtNights_MTD_LY.Text) <> 0 Then
                        txtADR_MTD_LY.Text = CalculateADR(txtRev_MTD_LY.Text, txtNights_MTD_LY.Text)
                    Else
                        txtADR_MTD_LY.Text = Globals.VM_Format.CurrSymb(False) & "0.00"
                    End If

                    If Val(txtNights_YTD_LY.Text) <> 0 Then
                        txtADR_YTD_LY.Text = CalculateADR(txtRev_YTD_LY.Text, txtNights_YTD_LY.Text)
                    Else
                        txtADR_YTD_LY.Text = Globals.VM_Format.CurrSymb(False) & "0.00"
                    End If

                    ' Both columns must be non-null; otherwise the period percentage shows
                    ' "0.00%".
                    If Not mdtTravelAgentStatistic.Rows(i)("CurrentYearRoomRev") Is System.Convert.DBNull And Not mdtTravelAgentStatistic.Rows(i)("CurrentYearRackRev") Is System.Convert.DBNull Then
                        txtPerOfRack_MTD.Text = CalcPercentOfRack(mdtTravelAgentStatistic.Rows(i)("CurrentYearRoomRev"), mdtTravelAgentStatistic.Rows(i)("CurrentYearRackRev"))
                    Else
                        txtPerOfRack_MTD.Text = "0.00%"
                    End If

                    txtPerOfRack_YTD.Text = CalcPercentOfRack_YTD()
                    If Not mdtTravelAgentStatistic.Rows(i)("LastyearRoomRev") Is System.Convert.DBNull And Not mdtTravelAgentStatistic.Rows(i)("LastyearRackRev") Is System.Convert.DBNull Then
                        txtPerOfRack_MTD_LY.Text = CalcPercentOfRack(mdtTravelAgentStatistic.Rows(i)("LastyearRoomRev"), mdtTravelAgentStatistic.Rows(i)("LastyearRackRev"))
                    Else
                        txtPerOfRack_MTD_LY.Text = "0.00%"
                    End If

                    txtPerOfRack_YTD_LY.Text = CalcPercentOfRack_YTD(False)
                    Exit For
                End If
            Next
            ' No row for this agent and period, so rows are created, and AddTravelAgentStatistics
            ' calls this method again afterwards.
            If Not bFound Then
                AddTravelAgentStatistics()
            End If
        End If

    End Sub
	
    ''' <summary>
    ''' Returns current or last year's YTD room revenue from usp_VM_GetTravelAgentTotalsYTD as
    ''' currency text. A missing table, missing row or null CurrYTDRoomRev all give 0.
    ''' </summary>
    Private Function CalcRevenue_YTD(Optional ByVal bThisYear As Boolean = True) As String
        Dim dAmt As Decimal
        Dim dtTmp As System.Data.DataSet
        Dim params(1) As SqlClient.SqlParameter
        Dim sTmp, sTotal As String

        sTmp = ""

        sTmp = "usp_VM_GetTravelAgentTotalsYTD"

        params(0) = New SqlClient.SqlParameter("@AgentID", mTravelAgentID)
        params(1) = New SqlClient.SqlParameter("@AcctPeriod", mAcctPeriodID)

        dtTmp = Globals.SQLServer.ExecSPReturnDS(sTmp, params, "TravelAgentStatistic")

        If dtTmp.Tables.Count > 0 Then
            If dtTmp.Tables(0).Rows.Count > 0 Then
                If dtTmp.Tables(0).Rows(0)("CurrYTDRoomRev") IsNot System.Convert.DBNull Then
                    If bThisYear Then
                        sTotal = dtTmp.Tables(0).Rows(0)("CurrYTDRoomRev")
                    Else
                        sTotal = dtTmp.Tables(0).Rows(0)("LastYTDRoomRev")
                    End If
                Else
                    sTotal = "0"
                End If
            Else
                sTotal = "0"
            End If
        Else
            sTotal = "0"
        End If

        dAmt = CDec(sTotal)
        ' The "c" format uses the current culture, e.g. 1234.5 becomes "$1,234.50" under en-US.
        CalcRevenue_YTD = Format(dAmt, "c")
    End Function
	
    ''' <summary>
    ''' Uses the same stored procedure and fallbacks as CalcRevenue_YTD but reads the nights
    ''' columns.
    ''' </summary>
    Private Function CalcNights_YTD(Optional ByVal bThisYear As Boolean = True) As String
        Dim sTotal As String
        Dim dtTmp As DataSet
        Dim params(1) As SqlClient.SqlParameter
        Dim sTmp As String

        sTmp = ""

        sTmp = "usp_VM_GetTravelAgentTotalsYTD"

        params(0) = New SqlClient.SqlParameter("@AgentID", mTravelAgentID)
        params(1) = New SqlClient.SqlParameter("@AcctPeriod", mAcctPeriodID)

        dtTmp = Globals.SQLServer.ExecSPReturnDS(sTmp, params, "TravelAgentStatistic")

        If dtTmp.Tables.Count > 0 Then
            If dtTmp.Tables(0).Rows.Count > 0 Then
                If dtTmp.Tables(0).Rows(0)("CurrYTDNights") IsNot System.Convert.DBNull Then
                    If bThisYear Then
                        sTotal = dtTmp.Tables(0).Rows(0)("CurrYTDNights")
                    Else
                        sTotal = dtTmp.Tables(0).Rows(0)("LastYTDNights")
                    End If
                Else
                    sTotal = "0"
                End If
            Else
                sTotal = "0"
            End If
        Else
            sTotal = "0"
        End If

        ' "##0.00" keeps at least one integer digit and two decimals, e.g. 5 becomes "5.00" and
        ' 0.5 becomes "0.50".
        Return Format(CDec(sTotal), "##0.00")

    End Function

    ''' <summary>
    ''' Room revenue as a share of rack revenue; the % format multiplies by 100, so 80 over 100
    ''' gives "80.00%". A zero rack returns early because Decimal division by zero throws.
    ''' </summary>
    Private Function CalcPercentOfRack(ByVal dRoomRev As Decimal, ByVal dRackRev As Decimal) As String
        If dRackRev = 0 Then
            Return "0.00%"
        End If

        Return Format(dRoomRev / dRackRev, "##0.00%")
    End Function
	
    ''' <summary>
    ''' Reads rack and room revenue YTD for the chosen year from the first row of the first table. A
    ''' null CurrYTDRackRev leaves rack at 0, which returns "0.00%".
    ''' </summary>
    Private Function CalcPercentOfRack_YTD(Optional ByVal bThisYear As Boolean = True) As String
        Dim dRack As Decimal
        Dim dtTmp As DataSet
        Dim dRoomRev As Decimal
        Dim params(1) As SqlClient.SqlParameter
        Dim sTmp As String

        sTmp = ""

        sTmp = "usp_VM_GetTravelAgentTotalsYTD"

        params(0) = New SqlClient.SqlParameter("@AgentID", mTravelAgentID)
        params(1) = New SqlClient.SqlParameter("@AcctPeriod", mAcctPeriodID)

        dtTmp = Globals.SQLServer.ExecSPReturnDS(sTmp, params, "TravelAgentStatistic")

        If dtTmp.Tables(0).Rows(0)("CurrYTDRackRev") IsNot System.Convert.DBNull Then
            If bThisYear Then
                dRack = dtTmp.Tables(0).Rows(0)("CurrYTDRackRev")
                dRoomRev = dtTmp.Tables(0).Rows(0)("CurrYTDRoomRev")
            Else
                dRack = dtTmp.Tables(0).Rows(0)("LastYTDRackRev")
                dRoomRev = dtTmp.Tables(0).Rows(0)("LastYTDRoomRev")
            End If
        Else
            dRack = 0
        End If

        If dRack = 0 Then
            Return "0.00%"
        End If

        Return Format(dRoomRev / dRack, "##0.00%")
    End Function

    ''' <summary>
    ''' Linear scan of the local statistic table for a row with this agent and period.
    ''' </summary>
    Private Function TravelStatsRecExists(ByVal iAgentID As Integer, ByVal iAcctPeriod As Integer) As Boolean
        Dim dr As System.Data.DataRow
        TravelStatsRecExists = False

        For Each dr In mdtTravelAgentStatistic.Rows
            If dr("TravelAgentID") = iAgentID AndAlso dr("AcctPeriodID") = iAcctPeriod Then
                TravelStatsRecExists = True
                Exit For
            End If
        Next dr
    End Function

    ''' <summary>
    ''' Skipped when the agent ID is DBNull. Period IDs 1 through 13 are checked (i runs 0 to 12),
    ''' and a zeroed row is added only for each missing period, so repeated calls add no duplicates.
    ''' The table is then saved and the panel refreshed.
    ''' </summary>
    Private Sub AddTravelAgentStatistics()
        If Not mTravelAgentID.Equals(DBNull.Value) Then
            Dim drNew As System.Data.DataRow
            Dim i As Integer

            For i = 0 To 12
                If Not TravelStatsRecExists(mTravelAgentID, i + 1) Then
                    drNew = mdtTravelAgentStatistic.NewRow()
                    drNew.Item("TravelAgentID") = mTravelAgentID
                    drNew.Item("AcctPeriodID") = i + 1
                    drNew.Item("CurrentYearRoomRev") = 0
                    drNew.Item("CurrentYearRackRev") = 0
                    drNew.Item("CurrentYearNights") = 0
                    drNew.Item("LastYearRoomRev") = 0
                    drNew.Item("LastYearRackRev") = 0
                    drNew.Item("LastYearNights") = 0
                    mdtTravelAgentStatistic.Rows.Add(drNew)
                End If
            Next i

            Try
                Globals.Tables.Update(mdtTravelAgentStatistic)
                mdtTravelAgentStatistic.AcceptChanges()
                ' Re-runs the statistics display now that the rows exist, so the current period
                ' row can be found.
                MoveTravelAgentStatistics()
            Catch ex As Exception
                ExceptionHandler.CatchError(ex, "add new travel agent totals", True)
                ' Discards the rows just added, so the local table matches the database again.
                mdtTravelAgentStatistic.RejectChanges()
                MsgBox(ExceptionHandler.Message, MsgBoxStyle.OkOnly, m_sMsg_Error_creating_travel_agent_records)
            End Try
        End If
    End Sub
	
    ''' <summary>
    ''' Returns currency text for revenue per night; zero nights returns a zero amount with the
    ''' currency symbol.
    ''' </summary>
    Private Function CalculateADR(ByVal Revenue As Decimal, ByVal nights As Integer) As String
        If nights = 0 Then
            Return Globals.VM_Format.CurrSymb(False) & "0.00"
        End If

        Return Format(Revenue / nights, "c")
    End Function

    Private Sub btnPrevPeriod_Click(sender As Object, e As EventArgs) Handles btnPrevPeriod.Click
        ' Position 0 is the first accounting period, so there is nothing earlier to move to.
        If mcmAccountingPeriod.Position = 0 Then Exit Sub

        mcmAccountingPeriod.Position -= 1
        ' The period ID comes from column 0 of the row at the new position and must be set before
        ' the statistics are redrawn.
        mAcctPeriodID = mdtAccountingPeriod.Rows(mcmAccountingPeriod.Position)(0)
        MoveTravelAgentStatistics()
        SetNullPeriodWarning()
    End Sub

    Private Sub btnNextPeriod_Click(sender As Object, e As EventArgs) Handles btnNextPeriod.Click
        ' Count - 1 is the last period, so the button does nothing there.
        If mcmAccountingPeriod.Position = mcmAccountingPeriod.Count - 1 Then Exit Sub

        mcmAccountingPeriod.Position += 1
        mAcctPeriodID = mdtAccountingPeriod.Rows(mcmAccountingPeriod.Position)(0)
        MoveTravelAgentStatistics()
        SetNullPeriodWarning()
    End Sub

    Private Sub frmSAMTraAgt_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Activated and Enter set m_bFormHasFocus; Deactivate and FormClosing clear it.
        m_bFormHasFocus = True
    End Sub

    Private Sub frmSAMTraAgt_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        m_bFormHasFocus = False
    End Sub

    Private Sub frmSAMTraAgt_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        m_bFormHasFocus = False
    End Sub

    Private Sub frmSAMTraAgt_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        m_bFormHasFocus = True
    End Sub
End Class
