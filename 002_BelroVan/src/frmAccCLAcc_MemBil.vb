' Maintains the city-ledger member billing codes and posts a billed amount to every city-ledger
' account under a chosen member code. On load, the form binds the grid to the member-code table
' and fills both combos, each with a "(Select One)" entry at index 0. Only then does it set the
' yeahgo flag so that account-code changes start loading descriptions. Grid edits and deletes are
' saved through HSKP.UpdateDs, and the Delete key first checks whether any city-ledger row still
' uses the member code. Posting writes a cashiering log row and an invoice detail row for each
' ledger account, then one transaction-log row, and finally clears the inputs.
Option Compare Text

Imports BelroVan.Business

Public Class frmAccCLAcc_MemBil
    Inherits System.Windows.Forms.Form

    ' Forms Constanst
    Public m_sMsg_Select_One As String = "(Select One)"
    Public m_sMsg_CODE As String = "CODE"
    Public m_sMsg_CODE_DESCRIPTION As String = "CODE DESCRIPTION"
    Public m_sMsg_Cant_Delete_this_MemberID_Active_MemberCode As String = "Can't Delete this MemberID-Active MemberCode"
    Public m_sMsg_Please_select_MemberCode_AccountingCode_and_Enter_Valid_Amount_to_Post As String = "Please select MemberCode, AccountingCode and Enter Valid Amount to Post!"

    ''' <summary>
    ''' Gate for cboAccCode_SelectedIndexChanged_1. It stays False during load, because binding the
    ''' combo's DataSource raises SelectedIndexChanged before the combo holds a real selection.
    ''' </summary>
    Private yeahgo As Boolean

    Dim mdsMemBil As New DataSet
    Dim mdsDesc As New DataSet
    Dim mdsCL As New DataSet
    Dim marrMemCode As ArrayList
    Dim marrAccCode As ArrayList
    Dim dv As DataView

    Private Sub frmAccCLAcc_MemBil_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        ' The flag must be cleared before FillupSelection and set only after it, or binding the
        ' combos would trigger description lookups.
        yeahgo = False
        ShowData()
        FillupSelection()
        DropCbo()
        yeahgo = True
    End Sub

    Private Sub ShowData()

        ' The grid is bound to this dataset's DefaultView, so edits made in the grid land in the
        ' same table that UpdateCLmemCode saves.
        mdsMemBil = CityLedger.dsMemBilling
        grdMember.DataSource = mdsMemBil.Tables("CLMemberCode").DefaultView
        grdStyle()

    End Sub

    Private Sub FillupSelection()

        'FILL CITY LEDGER
        marrMemCode = Utility.BuildComboArray("CLMemberCode", "MemberCode", "MemberCodeID", "", "", "", "", True)
        ' The placeholder has ID 0 and sits at index 0. btnPost_Click rejects SelectedIndex 0, and
        ' btnCancel_Click returns to it by setting SelectedValue to 0.
        marrMemCode.Insert(0, New ComboArray(m_sMsg_Select_One, 0))
        With cboMember
            .DataSource = marrMemCode
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With

        'FILL ACCOUNTS
        marrAccCode = Utility.BuildComboArray("AccountingCode", "AcctCode", "AcctCodeID", "", "", "GuestLedger =0 and AcctTypeID = 1", "", True)
        ' The same placeholder rule as the member combo applies here, over the accounting codes
        ' that pass the filter given to BuildComboArray.
        marrAccCode.Insert(0, New ComboArray(m_sMsg_Select_One, 0))
        With cboAccCode
            .DataSource = marrAccCode
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With

    End Sub

    Private Sub cboAccCode_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAccCode.SelectedIndexChanged
        If yeahgo Then
            ' Fetches the description row for the selected accounting code and rebinds
            ' txtDescription to it. The old binding is cleared first, because the Text property
            ' can hold only one binding.
            mdsDesc = CityLedger.GetDescriptionByAcctCode(CInt(cboAccCode.SelectedValue))
            txtDescription.DataBindings.Clear()
            txtDescription.DataBindings.Add(New System.Windows.Forms.Binding("Text", mdsDesc.Tables("AccountingCode"), "Description"))
        End If
    End Sub

    Private Sub DropCbo()
        AddHandler cboMember.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboAccCode.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    Private Sub PictureBox1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPost.MouseEnter
        btnPost.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPostBox")
    End Sub

    Private Sub PictureBox1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPost.MouseLeave
        btnPost.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPostBox_G")
    End Sub

    Private Sub PictureBox2_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.MouseEnter
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox")
    End Sub

    Private Sub PictureBox2_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.MouseLeave
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox_G")
    End Sub

    Private Sub grdStyle()
        With grdMember
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor

            ' Column 0 holds the member code ID. It is hidden but still read by CheckIfBeingUsed.
            .Splits(0).DisplayColumns(0).Visible = False

            .Splits(0).DisplayColumns(1).Width = 70
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Splits(0).DisplayColumns(2).Width = 200
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

            .Columns(1).Caption = m_sMsg_CODE
            .Columns(2).Caption = m_sMsg_CODE_DESCRIPTION

            .Splits(0).ColumnCaptionHeight = 30
        End With
    End Sub

    Private Sub grdMember_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdMember.KeyDown
        Try
            CheckKeys_grd(e)
        Catch ex As Exception
            ' Any exception raised during the delete check is reported as the cannot-delete
            ' message, and the grid is then reloaded.
            MsgBox(m_sMsg_Cant_Delete_this_MemberID_Active_MemberCode)
            ShowData()
        End Try

    End Sub

    Private Sub grdMember_RowColChange(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles grdMember.RowColChange

        Dim iRow As String = grdMember.Columns(0).Text

    End Sub

    Private Sub grdMember_AfterUpdate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMember.AfterUpdate
        ' Pushes the member-code table's pending changes to the database after each grid update.
        UpdateCLmemCode()
    End Sub

    Private Sub UpdateCLmemCode()
        Try
            HSKP.UpdateDs(mdsMemBil, "CLMemberCode")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub grdMember_AfterDelete(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMember.AfterDelete

        ' Deleted rows are saved the same way as edits.
        UpdateCLmemCode()

    End Sub

    Private Sub grdMember_SelChange(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdMember.SelChange
        grdMember.Focus()
    End Sub

    Sub CheckKeys_grd(ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            Select Case e.KeyCode
                Case Keys.Delete
                    ' Only Delete triggers a check. The other listed keys fall through and do
                    ' nothing.
                    CheckIfBeingUsed(e)
                Case Keys.None
                Case Keys.Tab
                Case Keys.ShiftKey
            End Select

            Exit Sub

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub CheckIfBeingUsed(ByVal e As System.Windows.Forms.KeyEventArgs)

        ' Check for being used in city leger
        ' Can only delete if memberId is not used in city leger
        ' But you can edit code description()

        Dim hdlrMemCodeId As Integer = CInt(grdMember.Columns(0).Text)

        ' Loads the city-ledger rows so the code can test whether any of them references this
        ' member code.
        mdsCL = CityLedger.dsCitLed

        dv = New DataView(mdsCL.Tables("CityLedger"))

        ' For example, ID 7 gives the filter "MemberCodeID = '7'".
        Dim iRowFilter1 As Object = "MemberCodeID = '" & CStr(hdlrMemCodeId) & "'"

        dv.RowFilter = CStr(iRowFilter1)
        ' Nothing compares here as 0. With no matching rows the delete proceeds; otherwise
        ' e.Handled suppresses the key and ShowData rebinds the grid.
        If dv.Count = Nothing Then
        Else
            MsgBox(m_sMsg_Cant_Delete_this_MemberID_Active_MemberCode)
            e.Handled = True
            ShowData()
        End If

    End Sub

    Private Sub btnPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPost.Click

        Try
            ' AndAlso short-circuits, so CDec runs only when an amount was typed. Non-numeric text
            ' throws, and the catch shows that error.
            If cboAccCode.SelectedIndex <> 0 AndAlso cboMember.SelectedIndex <> 0 AndAlso txtAmount.Text <> "" AndAlso CDec(txtAmount.Text) <> 0 Then

                'INSERT TO INVOICEDETAIL TABLE

                Dim intHouseAcctID As Integer = CInt(CityLedger.GetCLED.Tables("HouseAccount").Rows(0)("HouseAcctID"))

                ' One member code can map to several city-ledger accounts, and the amount is
                ' posted to each of them.
                Dim dsCLID As DataSet = CityLedger.GetCLIDbyMemCoID(CInt(cboMember.SelectedValue))

                'ADD TO INVOICEDETAIL TABLE AND CASHIERINGTRANSLOG
                Dim intCashTransLogID As Integer
                For Each drCL As DataRow In dsCLID.Tables("CityLedger").Rows
                    ' The cashiering row is written first because the ID it returns is stored on
                    ' the invoice detail row for the same account.
                    intCashTransLogID = AddToCashieringTransLog(CInt(drCL("CLID")), intHouseAcctID)
                    InsertNewToInvoiceDetailTable(CInt(drCL("CLID")), intHouseAcctID, intCashTransLogID)
                Next

                'INSERT TO CLTRANSACTIONLOG
                AddToCLTransactionLog()

                ' Reuses the cancel handler to reset the amount, the description and both combos
                ' to their placeholders.
                btnCancel_Click(sender, e)

            Else
                ' Throwing sends validation failures through the same message box as other errors.
                Throw (New Exception(m_sMsg_Please_select_MemberCode_AccountingCode_and_Enter_Valid_Amount_to_Post))
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        txtAmount.Text = ""
        txtDescription.Text = ""
        cboAccCode.SelectedValue = 0
        cboMember.SelectedValue = 0

    End Sub

    Private Sub InsertNewToInvoiceDetailTable(ByVal intCLID As Integer, ByVal intHouseAcctID As Integer, ByVal intCashTransLogID As Integer)

        Dim ds As DataSet = CityLedger.GetCLInvDet_CashTransLog_CLPayDis_daUp
        Dim dr As DataRow = ds.Tables("CLInvoiceDetail").NewRow

        dr("CLID") = intCLID
        dr("PostingDate") = Utility.AccountingTimeStamp
        dr("HouseAcctID") = intHouseAcctID
        dr("CashTransLogID") = intCashTransLogID
        dr("AcctCodeID") = cboAccCode.SelectedValue
        ' The sign depends on whether the account code is a debit. For example, 150 entered for a
        ' code whose IsDebit is 0 is stored as -150.
        If CInt(CityLedger.GetIsDebitStatus(CInt(cboAccCode.SelectedValue)).Tables("AccountingCode").Rows(0)("IsDebit")) = 0 Then
            dr("InvoiceAmt") = CDec(txtAmount.Text) * -1
        Else
            dr("InvoiceAmt") = CDec(txtAmount.Text)
        End If
        dr("Description") = txtDescription.Text
        dr("PostedByID") = Globals.VM_EmpLogIn.EmployeeID
        ds.Tables("CLInvoiceDetail").Rows.Add(dr)
        ' Each call adds one row and saves the CLInvoiceDetail table right away.
        Globals.SQLServer.UpdateDataset(ds, "CLInvoiceDetail")

    End Sub

    Private Function AddToCashieringTransLog(ByVal intCLID As Integer, ByVal intHouseAcctID As Integer) As Integer

        ' Uses the same dataset getter as InsertNewToInvoiceDetailTable, but adds to and saves its
        ' CashieringTransLog table.
        Dim ds As DataSet = CityLedger.GetCLInvDet_CashTransLog_CLPayDis_daUp
        Dim dr As DataRow = ds.Tables("CashieringTransLog").NewRow

        dr("HouseAcctID") = intHouseAcctID
        dr("PostedDate") = Utility.AccountingTimeStamp()
        Dim accCode As Integer = CType(cboAccCode.SelectedValue, Integer)
        dr("AcctCodeID") = accCode
        dr("Description") = txtDescription.Text

        Dim dtAcct As DataTable = Cashiering.GetCLAccount(intCLID)

        ' If the account has no row, Reference is left unset.
        If dtAcct.Rows.Count > 0 Then
            With dtAcct.Rows(0)
                ' Concatenating with "" turns a null Company into an empty string, and Left keeps
                ' at most 21 characters.
                dr("Reference") = Strings.Left(CStr(.Item("Company") & ""), 21)
            End With
        End If

        ' Applies the same debit sign rule as the invoice detail row, so both records carry the
        ' same signed amount.
        If CInt(CityLedger.GetIsDebitStatus(accCode).Tables("AccountingCode").Rows(0)("IsDebit")) = 0 Then
            dr("PostingAmount") = CDec(txtAmount.Text) * -1
        Else
            dr("PostingAmount") = CDec(txtAmount.Text)
        End If
        dr("PostedByID") = Globals.VM_EmpLogIn.EmployeeID
        dr("Void") = 0
        dr("CLID") = intCLID
        ds.Tables("CashieringTransLog").Rows.Add(dr)
        Globals.SQLServer.UpdateDataset(ds, "CashieringTransLog")

        ' The ID is read from the new row after the save and returned so the matching invoice
        ' detail row can reference it.
        Dim intCashTransLogID As Integer = CInt(dr("CashTransLogID"))

        Return intCashTransLogID

    End Function

    Private Sub AddToCLTransactionLog()

        Dim ds As DataSet = CityLedger.dsUp_CLTransLog
        Dim dr As DataRow = ds.Tables("CLTransactionLog").NewRow

        dr("PostingDate") = Utility.AccountingTimeStamp()
        dr("PostedByID") = Globals.VM_EmpLogIn.EmployeeID
        dr("EventTypeID") = 5 'Billing
        dr("MemberCodeID") = cboMember.SelectedValue
        dr("AcctCodeID") = cboAccCode.SelectedValue
        ' The amount is stored as entered, without the debit-based sign flip used in the other two
        ' tables.
        dr("MemberAmount") = CType(txtAmount.Text, Decimal)
        ds.Tables("CLTransactionLog").Rows.Add(dr)
        Globals.SQLServer.UpdateDataset(ds, "CLTransactionLog")

    End Sub

End Class
