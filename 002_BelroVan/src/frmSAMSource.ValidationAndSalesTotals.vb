' Drives the company-code (sales source) maintenance form. It validates the entry fields, deletes
' a code together with its per-period sales totals, fills address fields from a postal-code
' lookup, toggles the rate-override inputs, and shows MTD/YTD revenue, nights, ADR and
' percent-of-rack figures for the selected code and accounting period. The methods share form
' state: mSourceCodeID, mAcctPeriodID, the cached tables mdtSalesSourceTotal and
' mdtSalesSourceCode, m_FormState and the m_bDirty flag. User edits set m_bDirty and then call
' UpdateSaveCancelButtons. When the current period has no totals row, MoveSalesSourceTotals calls
' AddSalesSourceTotals, and that method calls MoveSalesSourceTotals again after it saves. Option
' Compare Text makes the string "=" comparisons below case-insensitive.
Option Compare Text

Imports BelroVan.Shared.Contracts
Imports BelroVan.Business
Imports System.Data.SqlClient

Partial Public Class frmSAMSource
    Inherits Form

#Region "Class Variables/Properties"

#End Region

#Region "Methods"


#Region "Shared"

    ''' <summary>
    ''' Checks the required fields in a fixed order and stops at the first blank one, setting
    ''' mValidated to False. The message box and focus change happen only while the form has focus,
    ''' so a validation run without focus fails silently.
    ''' </summary>
    Private Sub ValidateData()
        ' In insert mode, or when updating a selected source, the code is typed into txtSource. In
        ' every other mode it is picked from cboSource, so the check reads whichever control
        ' currently holds it.
        If m_FormState = eFormMode.INSERT OrElse m_FormState = eFormMode.UPDATE_SOURCE_SELECTED Then
            If Trim(txtSource.Text) = "" Then
                If m_bFormHasFocus Or Me.Focused Then
                    MsgBox(m_sMsg_Company_code_must_not_be_blank, , m_sMsg_Data_Error)
                    txtSource.Focus()
                End If
                mValidated = False
                Exit Sub
            End If
        Else
            ' Trim makes a code made only of spaces count as blank here.
            If Trim(cboSource.Text) = "" Then
                If m_bFormHasFocus Or Me.Focused Then
                    MsgBox(m_sMsg_Company_code_must_not_be_blank, , m_sMsg_Data_Error)
                    cboSource.Focus()
                End If
                mValidated = False
                Exit Sub
            End If
        End If

        If txtCompany.Text = "" Then
            If m_bFormHasFocus Or Me.Focused Then
                MsgBox(m_sMsg_Company_name_must_not_be_blank, , m_sMsg_Data_Error)
                txtCompany.Focus()
            End If
            mValidated = False
            Exit Sub
        End If

        ' Neither radio button starts checked, so the override choice has to be made explicitly.
        If Me.rdoOverrideNo.Checked = False And Me.rdoOverrideYes.Checked = False Then
            If m_bFormHasFocus Or Me.Focused Then
                MsgBox(m_sMsg_Rate_override_must_not_be_blank, , m_sMsg_Data_Error)
                rdoOverrideNo.Focus()
            End If
            mValidated = False
            Exit Sub
        End If

        ' A SelectedValue of -1 is treated as no status chosen.
        If cboStatus.SelectedValue = -1 Then
            If m_bFormHasFocus Or Me.Focused Then
                MsgBox(m_sMsg_Status_must_not_be_blank, , m_sMsg_Data_Error)
                cboStatus.Focus()
            End If
            mValidated = False
            Exit Sub
        End If

        If cboTax.Text = "" Then
            If m_bFormHasFocus Or Me.Focused Then
                MsgBox(m_sMsg_Tax_Status_must_not_be_blank, , m_sMsg_Data_Error)
                cboTax.Focus()
            End If
            mValidated = False
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Refuses the delete when any of the code's totals rows carries a nonzero figure or
    ''' GetSourceCodeRecordCount reports records using the code. Otherwise it removes the totals
    ''' rows, then the code row, reloads both tables and rebinds cboSource. Each refusal or failure
    ''' returns CANCELED or UNKNOWN_ERROR.
    ''' </summary>
    Private Function OnDelete() As eDeleteResult

        ' The view holds only this code's totals rows whose SourceTotalID is above zero, in
        ' CurrentRows state. Rows are therefore dropped from the view as soon as they are deleted.
        Dim dvSalesSourceTotal As New DataView(mdtSalesSourceTotal, "SourceCodeID = " & mSourceCodeID & " AND SourceTotalID > 0", "SourceCodeID", DataViewRowState.CurrentRows)
        Dim blnDone As Boolean
        Dim blnFound As Boolean
        Dim drv As DataRowView

        ' -1 is the blank entry inserted at index 0 of cboSource, so nothing happens when no code
        ' is chosen.
        If cboSource.SelectedValue <> -1 Then

            If MsgBox(m_sMsg_Delete_Company_Code & Trim(cboSource.Text) & "?", MsgBoxStyle.YesNo, m_sMsg_Caution) <> MsgBoxResult.Yes Then
                Return eDeleteResult.CANCELED
            End If

            For Each drv In dvSalesSourceTotal
                ' Any nonzero revenue, rack or nights value in either year, for any period, blocks
                ' the delete.
                If drv("CurrentYearRoomRev") <> 0 Or drv("CurrentYearRackRev") <> 0 Or _
                drv("CurrentYearNights") <> 0 Or drv("LastYearRoomRev") <> 0 Or _
                drv("LastYearRackRev") <> 0 Or drv("LastYearNights") <> 0 Then
                    MsgBox(m_sMsg_0xf1ef1b53_Cannot_delete_company_code_Com, , m_sMsg_Delete_failed)
                    Return eDeleteResult.CANCELED
                End If
            Next

            If GetSourceCodeRecordCount(mSourceCodeID) > 0 Then
                MsgBox(m_sMsg_Can_not_display_company_code, , m_sMsg_Delete_failed)
                Return eDeleteResult.CANCELED
            End If

            Try
                'Delete records in the sales totals
                blnDone = False
                ' Deleting a row changes the DataView while For Each is walking it. Each pass
                ' therefore deletes one row, leaves the loop, and starts a fresh pass, until a
                ' pass finds no undeleted row.
                Do Until blnDone
                    blnFound = False
                    For Each drv In dvSalesSourceTotal
                        If drv.Row.RowState <> DataRowState.Deleted Then
                            drv.BeginEdit()
                            drv.Delete()
                            drv.EndEdit()
                            blnFound = True
                            Exit For
                        End If
                    Next

                    If blnFound = False Then
                        blnDone = True
                    Else
                        blnDone = False
                    End If
                Loop

                ' Sends the pending deletes to the database. On an exception, RejectChanges
                ' restores the deleted rows in memory so the cache still matches the database.
                Globals.Tables.Update(mdtSalesSourceTotal)
            Catch ex As Exception
                mdtSalesSourceTotal.RejectChanges()
                MsgBox(ex.Message, , "Delete Failed")
                Return eDeleteResult.UNKNOWN_ERROR
            End Try


            ' Totals are committed before the code row is touched. If the next Update fails, the
            ' totals are already gone from the database.
            mdtSalesSourceTotal.AcceptChanges()
            ' The view variable is reused for the code table, filtered to the single row for
            ' mSourceCodeID.
            dvSalesSourceTotal = New DataView(mdtSalesSourceCode, "SourceCodeID = " & mSourceCodeID, "SourceCodeID", DataViewRowState.CurrentRows)

            For Each drv In dvSalesSourceTotal
                If drv.Row.RowState <> DataRowState.Deleted Then
                    drv.BeginEdit()
                    drv.Delete()
                    drv.EndEdit()
                End If
            Next

            Try
                Globals.Tables.Update(mdtSalesSourceCode)
            Catch ex As Exception
                mdtSalesSourceCode.RejectChanges()
                MsgBox(ex.Message, , "Delete failed.")
                Return eDeleteResult.UNKNOWN_ERROR
            End Try

            mdtSalesSourceCode.AcceptChanges()
            ' Both cached tables are refetched from the database after the delete. The totals
            ' table is ordered by AcctPeriodID.
            mdtSalesSourceCode = Globals.Tables.SalesSourceCode("")
            mdtSalesSourceTotal = Globals.Tables.SalesSourceTotal("order by AcctPeriodID")

            marrSource = Utility.BuildComboArray("SalesSourceCode", "SourceCode", "SourceCodeID", _
                                                  "", "", "", "", True)

            ' Puts back the blank entry with ID -1 that the rest of the form tests for.
            marrSource.Insert(0, New ComboArray("", -1))
            With cboSource
                .DataSource = marrSource
                .DisplayMember = "Description"
                .ValueMember = "ID"
            End With
        End If

    End Function

    ''' <summary>
    ''' Decides whether a key press counts as an edit. The key code is reinterpreted as a character,
    ''' so Keys.A (65) becomes "A" and counts, and Keys.Space (32) counts as whitespace. Back and
    ''' Delete are added explicitly.
    ''' </summary>
    Private Function IsModKey(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
        Dim bIsModKey As Boolean = False
        If Char.IsLetterOrDigit(ChrW(e.KeyValue)) Then
            bIsModKey = True
        ElseIf Char.IsPunctuation(ChrW(e.KeyValue)) Then
            bIsModKey = True
        ElseIf Char.IsWhiteSpace(ChrW(e.KeyValue)) Then
            bIsModKey = True
        ElseIf Char.IsSymbol(ChrW(e.KeyValue)) Then
            bIsModKey = True
        Else
            Select Case e.KeyCode
                Case Keys.Back, Keys.Delete
                    bIsModKey = True
            End Select
        End If
        Return bIsModKey
    End Function

#End Region

    ''' <summary>
    ''' Enter triggers a postal-code lookup. Any other key marks the form dirty only when IsModKey
    ''' accepts it. In both cases the Save and Cancel buttons are refreshed at the end.
    ''' </summary>
    Private Sub txtZip_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtZip.KeyDown
        If e.KeyData = Keys.Enter Then
            If txtZip.TextLength > 0 Then
                Dim dt As DataTable
                If Utility.IsValidUKZip(txtZip.Text) Then
                    dt = Utility.GetCityStreetByUKZip(txtZip.Text)
                    txtState.Text = ""
                    If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                        ' An empty UK lookup leaves the handler here, so m_bDirty is not set and
                        ' the buttons are not refreshed.
                        Exit Sub
                    End If
                    ' One match is applied directly. Several matches go to a picker dialog.
                    If dt.Rows.Count = 1 Then
                        txtAddr1.Text = IIf(CStr(dt.Rows(0)("Addr1")) = "", "", CStr(dt.Rows(0)("Addr1")))
                        txtCity.Text = IIf(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City")))
                        txtAddr2.Text = IIf(CStr(dt.Rows(0)("Addr2")) = "", "", CStr(dt.Rows(0)("Addr2")))
                        Me.cboCountry.SelectedValue = 159
                    ElseIf dt.Rows.Count > 1 Then
                        Try
                            Using frm As New BelroVan.Controls.frmSelectZipCityCountry
                            frm.DT = dt
                            frm.ShowDialog()
                            ' A RowNumber below zero means no row was picked, and the fields are
                            ' left unchanged.
                            If frm.RowNumber >= 0 Then

                                txtAddr1.Text = IIf(CStr(dt.Rows(frm.RowNumber)("Addr1")) = "", "", CStr(dt.Rows(frm.RowNumber)("Addr1")))
                                txtCity.Text = IIf(CStr(dt.Rows(frm.RowNumber)("City")) = "", "", CStr(dt.Rows(frm.RowNumber)("City")))
                                txtAddr2.Text = IIf(CStr(dt.Rows(frm.RowNumber)("Addr2")) = "", "", CStr(dt.Rows(frm.RowNumber)("Addr2")))
                                Me.cboCountry.SelectedValue = 159
                            End If
                            End Using
                        Catch ex As Exception
                            MsgBox(ex.Message, , m_sMsg_Data_Error)
                            ' After a picker error the handler exits, skipping the focus move, the
                            ' dirty flag and the button refresh.
                            Exit Sub

                        End Try
                    End If
                    txtAddr1.Focus()
                    txtAddr1.SelectionStart = 0
                Else
                    dt = Utility.GetCityStateByZip(txtZip.Text)
                    If dt.Rows.Count = 1 Then
                        txtCity.Text = IIf(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City")))
                        txtState.Text = IIf(CStr(dt.Rows(0)("State")) = "", "", CStr(dt.Rows(0)("State")))
                    ElseIf dt.Rows.Count > 1 Then
                        Try
                            Using frm As New BelroVan.Controls.frmSelectZipCityCountry
                            frm.DT = dt
                            frm.ShowDialog()
                            If frm.RowNumber >= 0 Then
                                txtCity.Text = IIf(CStr(dt.Rows(frm.RowNumber)("City")) = "", "", CStr(dt.Rows(frm.RowNumber)("City")))
                                txtState.Text = IIf(CStr(dt.Rows(frm.RowNumber)("State")) = "", "", CStr(dt.Rows(frm.RowNumber)("State")))
                            End If
                            End Using
                        Catch ex As Exception
                            ' Unlike the UK branch, an error here does not exit, so the form is
                            ' still marked dirty.
                            MsgBox(ex.Message, , m_sMsg_Data_Error)

                        End Try
                    End If

                End If
            End If
            ' Pressing Enter marks the form dirty even when the code is empty or nothing is found,
            ' except for the early exits above.
            m_bDirty = True
        Else
            If IsModKey(e) Then
                m_bDirty = True
            End If
        End If
        UpdateSaveCancelButtons()
    End Sub

    ''' <summary>
    ''' INACTIVE hides and disables Save and Cancel, and every other mode shows and enables them.
    ''' Visible is changed only together with Enabled, so the two are assumed to stay in step.
    ''' </summary>
    Private Sub UpdateSaveCancelButtons()
        Select Case m_FormState
            Case eFormMode.INACTIVE
                If pbCancel.Enabled = True Then
                    pbCancel.Enabled = False
                    pbCancel.Visible = False
                End If
                If pbSave.Enabled = True Then
                    pbSave.Enabled = False
                    pbSave.Visible = False
                End If

            Case Else
                If pbCancel.Enabled = False Then
                    pbCancel.Enabled = True
                    pbCancel.Visible = True
                End If
                If pbSave.Enabled = False Then
                    pbSave.Enabled = True
                    pbSave.Visible = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Reacts only while rdoOverrideYes is the active control, so Checked changes made while
    ''' another control is active do not mark the form dirty.
    ''' </summary>
    Private Sub rdoOverrideYes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoOverrideYes.CheckedChanged
        If Me.ActiveControl IsNot Nothing Then
            If Me.ActiveControl.Name = "rdoOverrideYes" Then
                If rdoOverrideYes.Checked Then
                    txtOverrideWkDay.Enabled = True
                    txtOverrideWkEnd.Enabled = True
                    cboDiscountWkDay.Enabled = True
                    cboDiscountWkEnd.Enabled = True
                Else
                    ' Turning the override off clears both override amounts and returns both
                    ' discount combos to index 0 before disabling them.
                    txtOverrideWkDay.Text = ""
                    txtOverrideWkEnd.Text = ""
                    txtOverrideWkDay.Enabled = False
                    txtOverrideWkEnd.Enabled = False
                    cboDiscountWkDay.SelectedIndex = 0
                    cboDiscountWkEnd.SelectedIndex = 0
                    cboDiscountWkDay.Enabled = False
                    cboDiscountWkEnd.Enabled = False
                End If
                m_bDirty = True

                UpdateSaveCancelButtons()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Fills the MTD/YTD summary boxes for mSourceCodeID and mAcctPeriodID. With no code selected
    ''' (DBNull or 0), it clears all 16 boxes and stops.
    ''' </summary>
    Private Sub MoveSalesSourceTotals()

        If mSourceCodeID.Equals(DBNull.Value) Or mSourceCodeID = 0 Then
            Me.txtRev_YTD.Clear()
            Me.txtRev_YTD_LY.Clear()
            Me.txtRev_MTD.Clear()
            Me.txtRev_MTD_LY.Clear()
            Me.txtNights_YTD.Clear()
            Me.txtNights_YTD_LY.Clear()
            Me.txtNights_MTD.Clear()
            Me.txtNights_MTD_LY.Clear()
            Me.txtADR_MTD.Clear()
            Me.txtADR_YTD.Clear()
            Me.txtADR_MTD_LY.Clear()
            Me.txtADR_YTD_LY.Clear()
            Me.txtPerOfRack_MTD.Clear()
            Me.txtPerOfRack_MTD_LY.Clear()
            Me.txtPerOfRack_YTD.Clear()
            Me.txtPerOfRack_YTD_LY.Clear()
            Exit Sub
        End If

        ' Empty or non-numeric MTD figures are reset to zero, so the ADR calculations below get
        ' convertible values.
        If txtRev_MTD.Text = "" OrElse Not IsNumeric(txtRev_MTD.Text) Then
            txtRev_MTD.Text = Globals.VM_Format.CurrSymb(False) & "0.00"
        End If

        If txtNights_MTD.Text = "" OrElse Not IsNumeric(txtNights_MTD.Text) Then
            txtNights_MTD.Text = "0"
        End If

        If txtRev_MTD_LY.Text = "" OrElse Not IsNumeric(txtRev_MTD_LY.Text) Then
            txtRev_MTD_LY.Text = Globals.VM_Format.CurrSymb(False) & "0.00"
        End If

        If txtNights_MTD_LY.Text = "" OrElse Not IsNumeric(txtNights_MTD_LY.Text) Then
            txtNights_MTD_LY.Text = "0"
        End If

        ' YTD boxes start at zero and stay there when no totals row matches.
        Me.txtRev_YTD.Text = Globals.VM_Format.CurrSymb(False) & "0.00"
        Me.txtNights_YTD.Text = "0"
        Me.txtRev_YTD_LY.Text = Globals.VM_Format.CurrSymb(False) & "0.00"
        Me.txtNights_YTD_LY.Text = "0"

        Dim nRowNum As Integer
        Dim bFound As Boolean = False
        ' Looks for the row with this code and period. Moving mcmSalesSourceTotal.Position to that
        ' row index points the currency manager at it.
        For nRowNum = 0 To mdtSalesSourceTotal.Rows.Count - 1

            If mdtSalesSourceTotal.Rows(nRowNum).Item("SourceCodeID") = mSourceCodeID AndAlso
            mdtSalesSourceTotal.Rows(nRowNum).Item("AcctPeriodID") = mAcctPeriodID Then
                mcmSalesSourceTotal.Position = nRowNum
                bFound = True

                ' In the YTD helpers, True selects the current year and False the last year.
                Me.txtRev_YTD.Text = CalcRevenue_YTD(True)
                Me.txtNights_YTD.Text = CalcNights_YTD(True)
                Me.txtRev_YTD_LY.Text = CalcRevenue_YTD(False)
                Me.txtNights_YTD_LY.Text = CalcNights_YTD(False)

                ' MTD ADR is always computed, because CalculateADR itself returns zero for zero
                ' nights.
                Me.txtADR_MTD.Text = CalculateADR(Me.txtRev_MTD.Text,
                                                  Me.txtNights_MTD.Text)

                ' When the revenue text gives a Val of zero, the ADR is set to zero currency
                ' without calling CalculateADR.
                If Val(Me.txtRev_YTD.Text) = 0 Then
                    Me.txtADR_YTD.Text = Globals.VM_Format.CurrSymb(False) & "0.00"
                Else
                    Me.txtADR_YTD.Text = CalculateADR(Me.txtRev_YTD.Text,
                                                      Me.txtNights_YTD.Text)
                End If

                If Val(Me.txtRev_MTD_LY.Text) = 0 Then
                    Me.txtADR_MTD_LY.Text = Globals.VM_Format.CurrSymb(False) & "0.00"
                Else
                    Me.txtADR_MTD_LY.Text = CalculateADR(Me.txtRev_MTD_LY.Text,
                                                         Me.txtNights_MTD_LY.Text)
                End If

                If Val(Me.txtRev_YTD_LY.Text) = 0 Then
                    Me.txtADR_YTD_LY.Text = Globals.VM_Format.CurrSymb(False) & "0.00"
                Else
                    Me.txtADR_YTD_LY.Text = CalculateADR(Me.txtRev_YTD_LY.Text,
                                                         Me.txtNights_YTD_LY.Text)
                End If

                ' MTD percent of rack uses the matched row's room and rack revenue. The YTD
                ' figures come from the stored procedure instead.
                Me.txtPerOfRack_MTD.Text = CalcPercentOfRack(mdtSalesSourceTotal.Rows(nRowNum).Item("CurrentYearRoomRev"),
                                                             mdtSalesSourceTotal.Rows(nRowNum).Item("CurrentYearRackRev"))

                Me.txtPerOfRack_YTD.Text = CalcPercentOfRack_YTD(True)


                Me.txtPerOfRack_MTD_LY.Text = CalcPercentOfRack(mdtSalesSourceTotal.Rows(nRowNum).Item("LastyearRoomRev"),
                                                                mdtSalesSourceTotal.Rows(nRowNum).Item("LastyearRackRev"))
                Me.txtPerOfRack_YTD_LY.Text = CalcPercentOfRack_YTD(False)
                Exit For
            End If
        Next
        ' No row for this period creates the missing period rows. AddSalesSourceTotals then calls
        ' this method again.
        If Not bFound Then AddSalesSourceTotals()
    End Sub

    ''' <summary>
    ''' Linear scan of the cached totals table. It returns True at the first row matching both code
    ''' and period.
    ''' </summary>
    Private Function SalesTotalRecExists(ByVal iSourceCodeID As Integer, _
                                          ByVal iAcctPeriod As Integer) As Boolean

        Dim row As DataRow
        Dim bRecExists As Boolean = False
        For Each row In mdtSalesSourceTotal.Rows
            If row("SourceCodeID") = iSourceCodeID AndAlso row("AcctPeriodID") = iAcctPeriod Then
                bRecExists = True
                Exit For
            End If
        Next
        Return bRecExists
    End Function


    ''' <summary>
    ''' Adds zero-filled totals rows for AcctPeriodID 1 through 13 (idx 0 to 12) where none exist
    ''' yet. Existing periods are left untouched, so repeated calls add no duplicates.
    ''' </summary>
    Private Sub AddSalesSourceTotals()
        If Not mSourceCodeID.Equals(DBNull.Value) Then
            Dim idx As Integer
            For idx = 0 To 12
                If Not SalesTotalRecExists(mSourceCodeID, (idx + 1)) Then

                    Dim dr As DataRow = mdtSalesSourceTotal.NewRow
                    dr("SourceCodeID") = mSourceCodeID
                    dr("AcctPeriodID") = idx + 1
                    dr("CurrentYearRoomRev") = 0
                    dr("CurrentYearRackRev") = 0
                    dr("CurrentYearNights") = 0
                    dr("LastYearRoomRev") = 0
                    dr("LastYearRackRev") = 0
                    dr("LastYearNights") = 0

                    mdtSalesSourceTotal.Rows.Add(dr)
                End If
            Next

            'Insert all the periods into the sales source totals table
            Try
                ' All new rows are saved in one Update. After AcceptChanges they count as
                ' unchanged, and MoveSalesSourceTotals redisplays the figures.
                Globals.Tables.Update(mdtSalesSourceTotal)
                mdtSalesSourceTotal.AcceptChanges()
                Call MoveSalesSourceTotals()
            Catch ex As Exception
                ExceptionHandler.CatchError(ex, "add new sales source totals", True)
                ' RejectChanges removes the newly added rows that could not be saved.
                mdtSalesSourceTotal.RejectChanges()
                MsgBox(ExceptionHandler.Message, , m_sMsg_Error_creating_company_code_records)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Average daily rate is revenue divided by nights, formatted as currency. For example, 1500
    ''' revenue over 10 nights gives 150 in the current culture's "C" format. Zero nights returns
    ''' zero currency instead of dividing.
    ''' </summary>
    Private Function CalculateADR(ByVal Revenue As Decimal,
                                  ByVal nights As Integer) As String
        If nights = 0 Then
            Return Globals.VM_Format.CurrSymb(False) & "0.00"
        Else
            Return Format(Revenue / nights, "C")
        End If
    End Function


    ''' <summary>
    ''' Room revenue as a share of rack revenue. For example, 900 over 1200 gives 0.75, which
    ''' "##0.00%" shows as "75.00%". A zero rack value returns "0.00%" instead of dividing.
    ''' </summary>
    Private Function CalcPercentOfRack(ByVal dRoomRev As Decimal, _
                                       ByVal dRackRev As Decimal) As String
        If dRackRev = 0 Then
            Return "0.00%"
        Else
            Return Format(dRoomRev / dRackRev, "##0.00%")
        End If
    End Function

    ''' <summary>
    ''' Gets year-to-date room and rack revenue from usp_VM_GetRoomTotalsYTD for the current code
    ''' and period. It needs at least one row in the first result table. Each call is a separate
    ''' database round trip, and MoveSalesSourceTotals makes two.
    ''' </summary>
    Private Function CalcPercentOfRack_YTD(ByVal bThisYear As Boolean) As String

        Dim dsTemp As DataSet
        Dim SqlParams(1) As SqlParameter
        Dim SQLStoredProc As String = ""
        SQLStoredProc = "usp_VM_GetRoomTotalsYTD"
        SqlParams(0) = New SqlParameter("@SourceCodeID", mSourceCodeID)
        SqlParams(1) = New SqlParameter("@AcctPeriod", mAcctPeriodID)

        dsTemp = Globals.SQLServer.ExecSPReturnDS(SQLStoredProc, SqlParams, "SalesSourceTotal")

        Dim dYTDRackRev As Decimal
        Dim dYTDRoomRev As Decimal

        ' True reads the current-year YTD columns and False the last-year ones.
        If bThisYear Then
            dYTDRackRev = dsTemp.Tables(0).Rows(0).Item("CurrYTDRackRev")
            dYTDRoomRev = dsTemp.Tables(0).Rows(0).Item("CurrYTDRoomRev")
        Else
            dYTDRackRev = dsTemp.Tables(0).Rows(0).Item("LastYTDRackRev")
            dYTDRoomRev = dsTemp.Tables(0).Rows(0).Item("LastYTDRoomRev")
        End If


        ' Same rule as CalcPercentOfRack. For example, 45000 room over 60000 rack gives "75.00%",
        ' and zero rack gives "0.00%".
        If dYTDRackRev = 0 Then
            Return "0.00%"
        Else
            Return Format(dYTDRoomRev / dYTDRackRev, "##0.00%")
        End If
    End Function

#End Region

End Class
