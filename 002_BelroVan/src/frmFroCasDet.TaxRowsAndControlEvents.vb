' Posts revenue and sales tax rows for a folio charge, and handles the cashier detail form's field
' edits, calendar pickers, pop-up dialogs and navigation back to the reservation. AddRevTaxes and
' AddSalesTax take a charge row from dtTransLog that already has a CashTransLogID. They read tax
' percentages from dtPostingCodes and either add child tax rows to dtTransLog or post detail lines
' through Business.Cashiering. The text-changed handlers only set the dirty flags the rest of the
' form reads. Option Compare Text makes every string "=" and "Like" test below case-insensitive.
Option Compare Text

Imports BelroVan.Business.DateFormatManager
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports BelroVan.Business.Globals
Imports BelroVan.Shared.Services

Partial Public Class frmFroCasDet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds revenue taxes for the charge in drNewRow on the audit date; drNewRow must already be
    ''' saved, since its CashTransLogID becomes the parent of every tax row and detail line.
    ''' </summary>
    Private Sub AddRevTaxes(ByRef drNewRow As DataRow, ByVal datAuditDate As Date)

        Dim drRev As DataView
        Dim intIndex1, intIndex2 As Integer
        Dim dec1 As Decimal = 0
        Dim blnPostAvailable As Boolean = False
        Dim dtReservation As DataTable
        Dim decTaxBase As Decimal = 0
        Dim blnTaxInclusive As Boolean = False
        Dim blnTaxSeparate As Boolean
        Dim drNewRow2 As DataRow
        Dim drTaxRow As DataRow
        Dim lngSavedRowID As Integer

        With Business.Cashiering.GetPostFlags.Rows

            ' Long-stay exemption: the reservation is read only when the post flags carry a
            ' positive TaxExemptDays.
            If .Count > 0 AndAlso Not IsDBNull(.Item(0)!TaxExemptDays) AndAlso
               CInt(.Item(0)!TaxExemptDays) > 0 Then

                dtReservation = Business.Reservation.GetReservationByID(mintResID)

                If Not dtReservation Is Nothing AndAlso dtReservation.Rows.Count > 0 AndAlso
                   Not IsDBNull(dtReservation.Rows(0)!ArrivalDate) Then
                    ' Example with TaxExemptDays 30: arrival on day 0 and audit on day 30 gives 30
                    ' >= 30, so the check goes on. If departure is later than the audit day, no
                    ' tax is posted.
                    If DateDiff(DateInterval.Day, CDate(dtReservation.Rows(0)!ArrivalDate), datAuditDate.Date) >= CInt(.Item(0)!TaxExemptDays) Then

                        If datAuditDate.Date < CDate(dtReservation.Rows(0)!DepartureDate).Date Then
                            Exit Sub
                        ElseIf DateDiff(DateInterval.Day, CDate(dtReservation.Rows(0)!ArrivalDate).Date, CDate(dtReservation.Rows(0)!DepartureDate).Date.AddDays(-1)) > CInt(.Item(0)!TaxExemptDays) Then
                            Exit Sub
                        End If

                    End If
                End If

            End If

        End With

        ' decTaxBase starts as the gross amount; in inclusive mode each tax is subtracted from it,
        ' and the remainder is posted as the net detail line at the end.
        decTaxBase = CDec(drNewRow!PostingAmount)
        blnTaxInclusive = Business.Cashiering.IsRevTaxInclusive

        drRev = New DataView(dtPostingCodes)
        ' Only revenue-type codes that carry a nonzero tax order are tax codes for this method.
        drRev.RowFilter = "AcctRevTypeID = 1 And RevTaxOrder <> 0"
        For intIndex1 = 0 To drRev.Count - 1

            With drRev.Item(intIndex1)
                If mintFolioType <> 3 Then
                    ' TaxStatus is a bitmask with one bit per tax order. RevTaxOrder 2 tests value
                    ' 2, so a TaxStatus of 3 (2 And 3 = 2) skips that tax. Folio type 3 ignores
                    ' the mask.
                    If (CInt(2 ^ (CDbl(.Item("RevTaxOrder")) - 1)) And CInt(dtFolio.Rows(0)!TaxStatus)) <> 0 Then Continue For
                End If

                ' dec1 totals the rounded taxes that apply: every tax that does not post
                ' separately, plus only the first one that does. This total becomes the amount of
                ' the first tax row created below.
                If CBool(.Item("PostSeparately")) Then
                    If Not blnPostAvailable Then
                        dec1 += VM_Round(CDec(drNewRow!PostingAmount) * CDec(.Item("TaxPercent")) / 100, 2)
                        blnPostAvailable = True
                    End If
                Else
                    dec1 += VM_Round(CDec(drNewRow!PostingAmount) * CDec(.Item("TaxPercent")) / 100, 2)
                    blnTaxSeparate = True
                End If
            End With
        Next

        ' Second pass over the same filtered view with the same mask test, so the taxes posted
        ' match the ones totalled into dec1.
        For intIndex1 = 0 To drRev.Count - 1
            If mintFolioType <> 3 Then
                If (CInt(2 ^ (CInt(drRev.Item(intIndex1)("RevTaxOrder")) - 1)) And CInt(dtFolio.Rows(0)!TaxStatus)) <> 0 Then Continue For
            End If

            ' A separately posted tax in exclusive mode gets its own child row in dtTransLog, with
            ' the folio ID put in the column that matches the folio type.
            If CBool(drRev.Item(intIndex1)("PostSeparately")) AndAlso Not blnTaxInclusive Then

                drNewRow2 = dtTransLog.NewRow

                Select Case mintFolioType
                    Case mdlConstants.FolioType.ResFolio : drNewRow2("ResSubFolioID") = mintFolioID
                    Case mdlConstants.FolioType.Grp : drNewRow2("GroupSubFolioID") = mintFolioID
                    Case mdlConstants.FolioType.House : drNewRow2("HouseAcctID") = mintFolioID
                End Select

                drNewRow2("PostedDate") = datAuditDate
                drNewRow2("AcctCodeID") = CInt(drRev.Item(intIndex1)("AcctCodeID"))
                drNewRow2("Description") = CStr(drRev.Item(intIndex1)("Description"))
                drNewRow2("PostingAmount") = VM_Round(CDec(drNewRow!PostingAmount) * CDec(drRev.Item(intIndex1)("TaxPercent")) / 100, 2)
                drNewRow2("PostedByID") = VM_EmpLogIn.EmployeeID
                drNewRow2("Void") = 0
                drNewRow2("ParentTransLogID") = CInt(drNewRow!CashTransLogID)

                dtTransLog.Rows.Add(drNewRow2)
                ' The first row created overwrites its own amount with dec1, so it carries the
                ' combined tax; later rows keep their single-tax amount.
                If drTaxRow Is Nothing Then
                    drTaxRow = drNewRow2
                    drTaxRow("PostingAmount") = dec1
                End If
                ' The row is saved at once so its new CashTransLogID can be read and used as the
                ' target for detail lines.
                SaveTransLog()

                lngSavedRowID = CInt(drNewRow2!CashTransLogID)
                ' When non-separate taxes exist, the first separate row saved becomes intIndex2,
                ' the row that every later detail line is posted to.
                If blnTaxSeparate And intIndex2 = 0 Then
                    intIndex2 = lngSavedRowID
                    Business.Cashiering.PostCashTransLogDtl(intIndex2, CInt(drRev.Item(intIndex1)("AcctCodeID")), VM_Round(CDec(drNewRow!PostingAmount) * CDec(drRev.Item(intIndex1)("TaxPercent")) / 100, 2), datAuditDate)
                End If
            Else
                ' Inclusive mode creates no tax rows; each tax becomes a detail line on the charge
                ' row itself.
                If blnTaxInclusive Then
                    lngSavedRowID = CInt(drNewRow!CashTransLogID)
                    decTaxBase -= VM_Round(CDec(drNewRow!PostingAmount) * CDec(drRev.Item(intIndex1)("TaxPercent")) / 100, 2)
                ElseIf drTaxRow Is Nothing Then
                    drNewRow2 = dtTransLog.NewRow

                    Select Case mintFolioType
                        Case mdlConstants.FolioType.ResFolio : drNewRow2("ResSubFolioID") = mintFolioID
                        Case mdlConstants.FolioType.Grp : drNewRow2("GroupSubFolioID") = mintFolioID
                        Case mdlConstants.FolioType.House : drNewRow2("HouseAcctID") = mintFolioID
                    End Select

                    drNewRow2("PostedDate") = datAuditDate
                    drNewRow2("AcctCodeID") = CInt(drRev.Item(intIndex1)("AcctCodeID"))
                    drNewRow2("Description") = CStr(drRev.Item(intIndex1)("Description"))
                    drNewRow2("PostingAmount") = VM_Round(CDec(drNewRow!PostingAmount) * CDec(drRev.Item(intIndex1)("TaxPercent")) / 100, 2)
                    drNewRow2("PostedByID") = VM_EmpLogIn.EmployeeID
                    drNewRow2("Void") = 0
                    drNewRow2("ParentTransLogID") = CInt(drNewRow!CashTransLogID)
                    dtTransLog.Rows.Add(drNewRow2)
                    drTaxRow = drNewRow2
                    drTaxRow("PostingAmount") = dec1
                    SaveTransLog()
                    lngSavedRowID = CInt(drNewRow2!CashTransLogID)
                End If
                ' Each non-separate tax posts its own rounded amount as a detail line, to
                ' intIndex2 when it is set and otherwise to the last saved row.
                Business.Cashiering.PostCashTransLogDtl(IIf(intIndex2 = 0, lngSavedRowID, intIndex2), CInt(drRev.Item(intIndex1)!AcctCodeID), VM_Round(CDec(drNewRow!PostingAmount) * CDec(drRev.Item(intIndex1)("TaxPercent")) / 100, 2), datAuditDate)
            End If
        Next
        drRev = Nothing

        ' Example: a 100.00 charge with inclusive taxes of 10% and 5% posts details of 10.00 and
        ' 5.00, plus 85.00 here under the charge's own account code.
        If blnTaxInclusive Then
            Business.Cashiering.PostCashTransLogDtl(CInt(drNewRow!CashTransLogID), CInt(drNewRow!AcctCodeID), decTaxBase, datAuditDate)
        End If
    End Sub

    ''' <summary>
    ''' Adds one sales tax, chosen by account code, to the charge in drNewRow; an ID of zero or
    ''' less, or a code missing from dtPostingCodes, posts nothing.
    ''' </summary>
    Private Sub AddSalesTax(ByRef drNewRow As DataRow, ByVal datAuditDate As Date, ByVal intSalesTaxID As Integer)
        Dim drNewRow2 As DataRow
        Dim decSalesBase As Decimal = 0

        If intSalesTaxID > 0 Then
            decSalesBase = CDec(drNewRow!PostingAmount)
            Dim drSalesTax As New DataView(dtPostingCodes)
            drSalesTax.RowFilter = "AcctCodeID = " & intSalesTaxID

            If drSalesTax.Count > 0 Then
                ' In inclusive mode, two detail lines are posted on the charge row, the net base
                ' and the tax, and they sum to the original amount (100.00 at 8% gives 92.00 and
                ' 8.00).
                If Business.Cashiering.IsSalesTaxInclusive Then
                    decSalesBase -= VM_Round(CDec(drNewRow!PostingAmount) * CDec(drSalesTax.Item(0)!TaxPercent) / 100, 2)
                    Business.Cashiering.PostCashTransLogDtl(CInt(drNewRow!CashTransLogID), CInt(drNewRow!AcctCodeID), decSalesBase, datAuditDate)
                    Business.Cashiering.PostCashTransLogDtl(CInt(drNewRow!CashTransLogID), intSalesTaxID, VM_Round(CDec(drNewRow!PostingAmount) * CDec(drSalesTax.Item(0)!TaxPercent) / 100, 2), datAuditDate)
                Else

                    ' In exclusive mode the tax becomes a child row of the charge, carrying the
                    ' same folio-type column choice as the revenue taxes.
                    drNewRow2 = dtTransLog.NewRow

                    Select Case mintFolioType
                        Case mdlConstants.FolioType.ResFolio : drNewRow2("ResSubFolioID") = mintFolioID
                        Case mdlConstants.FolioType.Grp : drNewRow2("GroupSubFolioID") = mintFolioID
                        Case mdlConstants.FolioType.House : drNewRow2("HouseAcctID") = mintFolioID
                    End Select

                    drNewRow2("PostedDate") = datAuditDate
                    drNewRow2("AcctCodeID") = CInt(intSalesTaxID)
                    drNewRow2("Description") = CStr(drSalesTax.Item(0)!Description)
                    drNewRow2("PostingAmount") = VM_Round(CDec(drNewRow!PostingAmount) * CDec(drSalesTax.Item(0)!TaxPercent) / 100, 2)
                    drNewRow2("PostedByID") = VM_EmpLogIn.EmployeeID
                    drNewRow2("Void") = 0
                    drNewRow2("ParentTransLogID") = CInt(drNewRow!CashTransLogID)

                    ' This row is only added to the in-memory dtTransLog here; no SaveTransLog
                    ' call is made in this method.
                    dtTransLog.Rows.Add(drNewRow2)
                End If

            End If
            drSalesTax = Nothing
        End If
    End Sub

    ''' <summary>
    ''' A description edit sets its own flag as well as the general dirty flag, so it can be told
    ''' apart from other edits.
    ''' </summary>
    Private Sub txtDescription_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.TextChanged
        mblnDirtyDescription = True
        mblnDirty = True
    End Sub

    Private Sub txtReference_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReference.TextChanged
        mblnDirty = True
    End Sub

    Private Sub txtAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.TextChanged
        mblnDirty = True
    End Sub

    ''' <summary>
    ''' Override edits are tracked separately in mblnDirtyOverride, as well as marking the form
    ''' dirty.
    ''' </summary>
    Private Sub txtOverride_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOverride.TextChanged
        mblnDirtyOverride = True
        mblnDirty = True
    End Sub

    ''' <summary>
    ''' Enter in the amount or override box runs the same handler as the Save button.
    ''' </summary>
    Private Sub Text_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAmount.KeyPress, txtOverride.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            btnSave_Click(New Object, New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Opens the detail search for the selected grid row. The mode is picked by whether the row has
    ''' linked transactions, then detail lines; if it has neither, the dialog's default mode stays.
    ''' </summary>
    Private Sub cmdDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Dim frmTransactions As New frmGenSearch(CInt(grdCharges.Columns("CashTransLogID").Value), 0)

        If Business.Cashiering.TransLogHasTrans(CInt(grdCharges.Columns("CashTransLogID").Value)) Then
            frmTransactions.Mode = frmGenSearch.SearchMode.DetailTrans
        ElseIf Business.Cashiering.TransLogHasDetail(CInt(grdCharges.Columns("CashTransLogID").Value)) Then
            frmTransactions.Mode = frmGenSearch.SearchMode.DetailDetail

        End If
        ' The dialog is modal, so it is disposed as soon as it closes.
        frmTransactions.ShowDialog()
        frmTransactions.Dispose()
    End Sub


    ''' <summary>
    ''' The calendar is placed next to the button that was clicked, and each click toggles whether
    ''' it is shown.
    ''' </summary>
    Private Sub btnCal1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCal1.Click
        Try
            Using calcPosition As New Business.CalendarPositionCalculator(CType(sender, Control), Cal1)
                Cal1.Top = calcPosition.GetTop()
                Cal1.Left = calcPosition.GetLeft()
            End Using

            Cal1.Visible = Not Cal1.Visible

            ' The selection starts at the From date when that text parses as a date, and otherwise
            ' at today.
            If IsDate(txtDateFrom.Text) Then
                Cal1.SelectionStart = CType(txtDateFrom.Text, Date)
                Cal1.SelectionEnd = CType(txtDateFrom.Text, Date)
            Else
                Cal1.SelectionStart = Date.Today
                Cal1.SelectionEnd = Date.Today
            End If


            If Cal1.Visible Then
                ' The Tag records which button opened the calendar, so Cal1_DateSelected knows
                ' which text box to fill.
                Cal1.Tag = CType(sender, Button).Name
                Cal1.BringToFront()
            End If

        Catch ex As Exception
            MsgBox(ex.Message & ", " & ex.Source)
        End Try

    End Sub

    ''' <summary>
    ''' Same as btnCal1_Click but seeded from the Thru date; both buttons share the one Cal1
    ''' control.
    ''' </summary>
    Private Sub btnCal2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCal2.Click
        Try
            Using calcPosition As New Business.CalendarPositionCalculator(CType(sender, Control), Cal1)
                Cal1.Top = calcPosition.GetTop()
                Cal1.Left = calcPosition.GetLeft()
            End Using


            Cal1.Visible = Not Cal1.Visible

            If IsDate(txtDateThru.Text) Then
                Cal1.SelectionStart = CType(txtDateThru.Text, Date)
                Cal1.SelectionEnd = CType(txtDateThru.Text, Date)
            Else
                Cal1.SelectionStart = Date.Today
                Cal1.SelectionEnd = Date.Today
            End If

            If Cal1.Visible Then
                Cal1.Tag = CType(sender, Button).Name
                Cal1.BringToFront()
            End If

        Catch ex As Exception
            MsgBox(ex.Message & ", " & ex.Source)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the picked date or range back to the date boxes that match the button stored in
    ''' Cal1.Tag.
    ''' </summary>
    Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected

        Try

            Dim dateStart, dateEnd As Date

            dateStart = e.Start.Date
            dateEnd = e.End.Date

            ' Ensures the start date is never later than the end date.
            If dateStart > dateEnd Then dateStart = dateEnd

            Select Case CStr(Cal1.Tag)
                Case "btnCal1"
                    txtDateFrom.Focus()

                    ' A dragged range fills both boxes from either button. A single day from the
                    ' From button fills only From and moves focus to Thru for the second pick.
                    If dateStart <> dateEnd Then
                        txtDateFrom.Text = CStr(dateStart.ToShortDateString())
                        txtDateThru.Text = CStr(dateEnd.ToShortDateString())
                        grdCharges.Focus()
                    Else
                        txtDateFrom.Text = CStr(dateStart.ToShortDateString())
                        txtDateThru.Focus()
                    End If

                Case "btnCal2"
                    txtDateThru.Focus()

                    If dateStart <> dateEnd Then
                        txtDateFrom.Text = CStr(dateStart.ToShortDateString())
                        txtDateThru.Text = CStr(dateEnd.ToShortDateString())
                    Else
                        txtDateThru.Text = CStr(dateEnd.ToShortDateString())
                    End If

                    grdCharges.Focus()

            End Select

        Catch ex As Exception
            MsgBox(ex.Message & ", " & ex.Source)
        Finally

            ' The calendar is hidden after every selection, including when an error is shown.
            Cal1.Visible = False
        End Try

    End Sub

    ''' <summary>
    ''' Hover swaps in the highlighted save image; leaving restores the "_G" variant.
    ''' </summary>
    Private Sub btnSave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.MouseEnter
        btnSave.Image = Translate.GetTranslatedImage("frmPics", "pbSaveBox")
    End Sub

    Private Sub btnSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.MouseLeave
        btnSave.Image = Translate.GetTranslatedImage("frmPics", "pbSaveBox_G")
    End Sub

    Private Sub btnCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.MouseEnter
        btnCancel.Image = Translate.GetTranslatedImage("frmPics", "pbCancelBox")
    End Sub

    Private Sub btnCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.MouseLeave
        btnCancel.Image = Translate.GetTranslatedImage("frmPics", "pbCancelBox_G")
    End Sub

    ''' <summary>
    ''' Leaving Cancel sends focus back to Save, so tabbing cycles between the two buttons.
    ''' </summary>
    Private Sub btnCancel_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Leave
        btnSave.Focus()
    End Sub

    Private Sub cmdCCInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCCInfo.Click
        Dim frmCCInfo As New frmGenSearch(CInt(grdCharges.Columns("CashTransLogID").Value), 0)
        frmCCInfo.StartPosition = FormStartPosition.Manual
        ' The credit card info dialog opens at a fixed offset from the parent form's top-left
        ' corner.
        frmCCInfo.Location = New Point(Me.ParentForm.Location.X + 102, Me.ParentForm.Location.Y + 417)
        frmCCInfo.Mode = frmGenSearch.SearchMode.CCInfo
        frmCCInfo.ShowDialog()
        frmCCInfo.Dispose()
    End Sub

    ''' <summary>
    ''' After an account code is validated, the amount is cleared and may be pre-filled with a
    ''' suggested value.
    ''' </summary>
    Private Sub cboAcctCode_Validated(sender As Object, e As EventArgs) Handles cboAcctCode.Validated

        Dim dtAccounting = BelroVan.Business.Utility.AccountingTimeStamp

        txtAmount.Text = ""
        ' Index 0 never pre-fills an amount; this applies only when a later entry is chosen.
        If cboAcctCode.SelectedIndex > 0 Then
            With dtAcctCodes.DefaultView
                mintCurrentAcctCodeID = CInt(cboAcctCode.SelectedValue)
                ' The filter is set on dtAcctCodes' shared DefaultView and stays set after this
                ' handler returns.
                .RowFilter = "AcctCodeID = " & mintCurrentAcctCodeID
                If CInt(.Item(0)!AcctTypeID) = CInt(AcctType.Health) AndAlso Not CBool(.Item(0)!IsDebit) Then

                    ' For credit codes of the Health type on non-house folios, the folio balance
                    ' is suggested only on the departure day (by the accounting timestamp), while
                    ' the folio is "IN", when the code does not start with "7" and when the
                    ' balance is positive.
                    If mintFolioType <> mdlConstants.FolioType.House Then
                        ' for checkout only 
                        If CDate(dtFolio.Rows(0).Item("DepartureDate")).Date = dtAccounting.Date AndAlso
                           dtFolio.Rows(0)!SubFolioStatus = "IN" AndAlso
                           Not CStr(.Item(0)!AcctCode) Like "7*" AndAlso
                           CDec(txtFolioBalance.Text) > 0D Then


                            txtAmount.Value = CStr(CDec(txtFolioBalance.Text))
                        End If
                    End If

                ElseIf CInt(.Item(0)!AcctTypeID) = CInt(AcctType.Expense) AndAlso
                       CBool(.Item(0)!IsDebit) AndAlso
                       Not IsDBNull(.Item(0)!ChargeAmount) AndAlso
                       CDec(.Item(0)!ChargeAmount) > 0D Then
                    ' Debit codes of the Expense type with a positive preset ChargeAmount get that
                    ' amount filled in.
                    txtAmount.Value = CStr(CDec(.Item(0)!ChargeAmount))
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Ignored while the form is loading. Otherwise it passes the chosen posting code to the front
    ''' office parent (the name test is case-insensitive) and rebuilds the charges grid.
    ''' </summary>
    Private Sub cboPostingCodes_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPostingCodes.SelectionChangeCommitted
        If Not blnLoadingForm Then
            If Me.ParentForm.Name = "frmFrontoffice" Then
                CType(Me.ParentForm, frmFrontOffice).Preview_PostingCodeID = CInt(cboPostingCodes.SelectedValue)
            End If

            Call Setup_grdCharges()
        End If
    End Sub

    Private Sub btnGotoRes_Click(sender As Object, e As EventArgs) Handles btnGotoRes.Click

        Dim myChildForm As MDIChildEventArgs = New MDIChildEventArgs

        ' Guest-ledger house accounts and checked-out folios may only be left for the reservation
        ' when the balance is zero.
        If (Me.mintFolioType = mdlConstants.FolioType.House AndAlso CBool(Me.dtFolio.Rows(0).Item("GuestLedger"))) OrElse Me.getResStatus() = "OUT" Then
            If Not Me.IsZeroBalance Then
                MsgBox(Me.m_sMsg_Folio_Balance_must_be_0_b)
                Return
            End If
        End If

        ' Navigation needs a folio number. The global gFolioNumber is set before the child-form
        ' event is raised, with a wait cursor shown during the switch.
        If Me.dtFolio IsNot Nothing AndAlso Me.dtFolio.Rows.Count > 0 AndAlso Not IsDBNull(Me.dtFolio.Rows(0).Item("FolioNumber")) Then
            myChildForm.FrmIndex = 0
            myChildForm.ResID = CStr(Me.dtFolio.Rows(0).Item("ResID"))
            gFolioNumber = CStr(Me.dtFolio.Rows(0).Item("FolioNumber"))
            Try
                Cursor.Current = Cursors.WaitCursor
                ChildFormRaiseEvent(myChildForm)
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                Cursor.Current = Cursors.Default
            End Try

        End If


    End Sub

#Region "Cashier Transfer"

    ''' <summary>
    ''' Shows the transferred transactions in dtTransXfrd in a modal dialog, placed at a fixed
    ''' offset from the parent form.
    ''' </summary>
    Private Sub btnXfrde_Click(sender As Object, e As EventArgs) Handles btnXfrd.Click
        Dim frmCashXfrd As New frmFroCasDetTra
        frmCashXfrd.dtTrans = Me.dtTransXfrd
        frmCashXfrd.SuspendLayout()
        frmCashXfrd.Location = New Point(Me.ParentForm.Location.X + 102, Me.ParentForm.Location.Y + 265)
        frmCashXfrd.Dock = DockStyle.Fill
        frmCashXfrd.BringToFront()
        frmCashXfrd.ShowDialog()
        frmCashXfrd.ResumeLayout()
    End Sub

#End Region

#Region " Calculating Form "

    ''' <summary>
    ''' Opens the change calculator modally, starting from the current amount as the paid amount.
    ''' </summary>
    Private Sub PopUpCalcChangeForm()
        Dim frmCalChangeForm As New frmFroChange

        frmCalChangeForm.txtPaidAmount.Text = txtAmount.Text
        frmCalChangeForm.ShowDialog()
    End Sub

#End Region

#Region "Calculating Form"


    ''' <summary>
    ''' Opens the quantity dialog with the current amount as the unit price. It returns True only
    ''' when the dialog closes with OK and the total converts without error.
    ''' </summary>
    Private Function PopUpQuantityForm() As Boolean
        Dim isDialogOK As Boolean = False
        Dim frmOpenQuantity As New frmFroQuantity
        Try
            frmOpenQuantity.txtAmountPer.Text = txtAmount.Text

        Catch ex As Exception

            MessageBox.Show(ex.Message)
        End Try


        Try
            If frmOpenQuantity.ShowDialog() = Windows.Forms.DialogResult.OK Then


                ' Setting the value is better than directly setting the text.
                txtAmount.Text = frmOpenQuantity.txtTotal.Text
                ' If CDec of the total throws, the message is shown and False is returned, but
                ' txtAmount.Text keeps the value set on the line above.
                txtAmount.Value = CStr(CDec(frmOpenQuantity.txtTotal.Text))

                ' Records the quantity breakdown, for example "3 x 12.50", in sQtyReference.
                sQtyReference = frmOpenQuantity.txtQuantity.Text & " x " & frmOpenQuantity.txtAmountPer.Text
                isDialogOK = True

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


        Return isDialogOK

    End Function


    ''' <summary>
    ''' Maps the folio's SubFolioStatusID to a short status code such as "IN" or "OUT". An error in
    ''' the lookup falls through and returns Nothing.
    ''' </summary>
    Private Function getResStatus() As String
        Try
            Select Case CStr(Me.dtFolio.Rows(0).Item("SubFolioStatusID"))
                Case CStr(SubFolioStatus.CheckIn)
                    Return "IN"
                Case CStr(SubFolioStatus.CheckOut)
                    Return "OUT"
                Case CStr(SubFolioStatus.Guaranteed)
                    Return "GTD"
                Case CStr(SubFolioStatus.Hold)
                    Return "HLD"
                Case CStr(SubFolioStatus.Cancel)
                    Return "CXL"
            End Select

            ' IDs not listed above fall back to the folio's own SubFolioStatus text.
            Return CStr(Me.dtFolio.Rows(0).Item("SubFolioStatus"))

        Catch ex As Exception

        End Try


    End Function

#End Region


End Class
