' Shows credit-limit account rows in a grid, filtered by member code and an account range and
' sorted by account or company, and prints the same selection as a report. On load, the form fills
' the three selector combos and loads the table once into mdtOveCre. Setting the sort combo then
' triggers ShowData, which narrows the table's default view and binds the grid to it. Refresh
' repeats ShowData. Print rebuilds the selection into a separate table, so the grid's view is left
' as it is.
Option Compare Text

Imports C1.Win.C1TrueDBGrid
Imports BelroVan.Business

Public Class frmAccCLAcc_OveCre

#Region "Public Variables"
    ''' <summary>
    ''' Default texts for the grid captions, the member-code "all" entry and the report's
    ''' application area; grdStyle and FillupSelection read them each time they run, so any change
    ''' must come before those calls.
    ''' </summary>
    Public m_sMsg_ALL As String = "ALL"
    Public m_sMsg_CL_ACCT As String = "C/L ACCT"
    Public m_sMsg_CODE As String = "CODE"
    Public m_sMsg_ACCOUNT_NAME As String = "ACCOUNT NAME"
    Public m_sMsg_CONTACT_NAME As String = "CONTACT NAME"
    Public m_sMsg_PHONE_NUMBER As String = "PHONE NUMBER"
    Public m_sMsg_CREDIT_LIMIT As String = "CREDIT LIMIT"
    Public m_sMsg_BALANCE As String = "BALANCE"
    Public m_sMsg_0x7a1b09f0_ACCOUNTING As String = "ACCOUNTING"
#End Region

#Region "Private Variables & Constants"
    Private mdtAccounts As New DataTable
    Private mdtOveCre As New DataTable
    Private mdtOveCreMem As New DataTable
    ''' <summary>
    ''' Each account combo gets its own list from its own BuildComboArray call, because two combos
    ''' bound to one list share a binding position and would always show the same account.
    ''' </summary>
    Private marrCLAcct As ArrayList
    Private marrCLAcct1 As ArrayList
    Private marrMemId As ArrayList
    Private dv As DataView
#End Region

#Region "Form Events"
    Private Sub frmAccCLAcc_OveCre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Translate.TranslateForm(Me)
        pbPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
        pbRefresh.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
        FillupSelection()
        DropCbo()
        ' The table must be loaded before the sort combo is set below, because that assignment
        ' raises SelectedIndexChanged, which calls ShowData on mdtOveCre with the combos filled
        ' above.
        mdtOveCre = CityLedger.dtOveCre()
        cboSorting.SelectedIndex = 0
    End Sub

    Private Sub cboSorting_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSorting.SelectedIndexChanged
        ShowData()
    End Sub

#End Region

#Region "Form Methods"
    Private Sub FillupSelection()
        marrCLAcct = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "", True)
        ' The blank entry with ID 0 means "no bound". The filter builders skip any combo whose
        ' SelectedValue is 0, so the account range stays open on that side.
        marrCLAcct.Insert(0, New ComboArray("", 0))
        With cboStaAcc
            .DataSource = marrCLAcct
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With
        marrCLAcct1 = Utility.BuildComboArray("cityLedger", "CLAcct", "CLID", "", "", "", "", True)
        marrCLAcct1.Insert(0, New ComboArray("", 0))
        With cboEndAcc
            .DataSource = marrCLAcct1
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With
        marrMemId = Utility.BuildComboArray("CLMemberCode", "MemberCode", "MemberCodeID", "", "", "", "", True)
        ' ID 0 here is shown as "ALL", and it also leaves the member-code condition out of the
        ' filter.
        marrMemId.Insert(0, New ComboArray(m_sMsg_ALL, 0))
        With cboMemCode
            .DataSource = marrMemId
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With
    End Sub

    Private Sub DropCbo()
        AddHandler cboStaAcc.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboEndAcc.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboMemCode.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    Private Sub cboStaAcc_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStaAcc.Leave
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboStaAcc)
    End Sub

    Private Sub cboStaAcc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboStaAcc.KeyUp
        AutoComplete_ComboBox.AutoCompleteCombo_KeyUp(cboStaAcc, e)
    End Sub

    Private Sub cboStaAcc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStaAcc.Click
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboStaAcc)
    End Sub

    Private Sub cboStaAcc_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStaAcc.Enter
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboStaAcc)
    End Sub

    Private Sub cboEndAcc_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEndAcc.Leave
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboEndAcc)
    End Sub


    Private Sub cboEndAcc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboEndAcc.KeyUp
        AutoComplete_ComboBox.AutoCompleteCombo_KeyUp(cboEndAcc, e)
    End Sub


    Private Sub cboEndAcc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEndAcc.Click
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboEndAcc)
    End Sub

    Private Sub cboEndAcc_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEndAcc.Enter
        AutoComplete_ComboBox.AutoCompleteCombo_Leave(cboEndAcc)
    End Sub

    ''' <summary>
    ''' The captions and widths are set by position. This assumes columns 0 to 6 of the bound table
    ''' come in the order account, code, account name, contact, phone, credit limit, balance. If the
    ''' table's column order changes, the captions no longer match the data.
    ''' </summary>
    Private Sub grdStyle()

        With grdAcc_OveCre
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor

            .Splits(0).DisplayColumns(0).Width = 80
            .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(0).Style.HorizontalAlignment = AlignHorzEnum.Near
            .Splits(0).DisplayColumns(1).Width = 60
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).Style.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Width = 137
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = AlignHorzEnum.Near
            .Splits(0).DisplayColumns(3).Width = 137
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).Style.HorizontalAlignment = AlignHorzEnum.Near
            .Splits(0).DisplayColumns(4).Width = 140
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).Style.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).Width = 100
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).Style.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).Width = 100
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).Style.HorizontalAlignment = AlignHorzEnum.Far
            ' Credit limit and balance show as currency. The balance cells are right-aligned, but
            ' the credit-limit cells are centred.
            .Columns(5).NumberFormat = "Currency"
            .Columns(6).NumberFormat = "Currency"

            .Columns(0).Caption = m_sMsg_CL_ACCT
            .Columns(1).Caption = m_sMsg_CODE
            .Columns(2).Caption = m_sMsg_ACCOUNT_NAME
            .Columns(3).Caption = m_sMsg_CONTACT_NAME
            .Columns(4).Caption = m_sMsg_PHONE_NUMBER
            .Columns(5).Caption = m_sMsg_CREDIT_LIMIT
            .Columns(6).Caption = m_sMsg_BALANCE

            ' The phone column is displayed through a mask, so ten stored digits such as
            ' 5551234567 fill the mask's groups from the left.
            .Columns(4).EditMask = "###-###-###-####"
            .Columns(4).NumberFormat = "Edit Mask"

            .Splits(0).ColumnCaptionHeight = 35
        End With

    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        Try
            ' Any exception from filtering or binding is shown to the user in a message box
            ' instead of escaping the click handler.
            ShowData()
            Exit Sub
        Catch exp As Exception
            MsgBox(exp.Message)
        End Try
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Function GetReportTable() As DataTable
        Dim lsFilter As String = ""
        ' Copying and then clearing keeps mdtOveCre's columns but none of its rows, giving an
        ' empty table with the same schema to fill.
        Dim dt As DataTable = mdtOveCre.Copy
        Dim drNew As DataRow
        Dim dvDV As DataView

        dt.Clear()
        'Set Filters for Over Credit Limit Report
        If cboMemCode.SelectedValue <> 0 Then
            lsFilter = "MemberCode = '" & CType(cboMemCode.SelectedItem, Business.ComboArray).Description & "'"
        End If
        If cboStaAcc.SelectedValue <> 0 Then
            If lsFilter <> "" Then
                lsFilter = lsFilter & " AND "
            End If
            lsFilter = lsFilter & "CLAcct >= '" & CType(cboStaAcc.SelectedItem, Business.ComboArray).Description & "'"
        End If
        If cboEndAcc.SelectedValue <> 0 Then
            If lsFilter <> "" Then
                lsFilter = lsFilter & " AND "
            End If
            lsFilter = lsFilter & "CLAcct <= '" & CType(cboEndAcc.SelectedItem, Business.ComboArray).Description & "'"
        End If

        ' A new view over mdtOveCre is used so that the grid's DefaultView keeps its own filter
        ' and sort. The sort passed here is replaced just below.
        dvDV = New DataView(mdtOveCre, lsFilter, "CLAcct", DataViewRowState.CurrentRows)

        If cboSorting.SelectedIndex = 0 Then
            dvDV.Sort = "CLAcct"
        Else
            dvDV.Sort = "Company"
        End If

        ' Rows are copied in the view's sorted order, so the report table already holds the chosen
        ' order. Only these seven columns get values; any other column in the copied schema stays
        ' empty.
        For Each drView As DataRowView In dvDV
            drNew = dt.NewRow
            drNew.Item("CLAcct") = drView.Item("CLAcct")
            drNew.Item("MemberCode") = drView.Item("MemberCode")
            drNew.Item("Company") = drView.Item("Company")
            drNew.Item("Contact Name") = drView.Item("Contact Name")
            drNew.Item("Phone Number") = drView.Item("Phone Number")
            drNew.Item("CreditLimit") = drView.Item("CreditLimit")
            drNew.Item("Balance") = drView.Item("Balance")
            dt.Rows.Add(drNew)
        Next

        ' After AcceptChanges, the added rows count as unchanged rows of the report table rather
        ' than pending additions.
        dt.AcceptChanges()
        Return dt

    End Function

    Private Sub pbPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.Click

        Dim rptAcc As New CLAcctOCLR

        ' DoEvents lets the wait cursor appear before the report work runs on this thread. The
        ' cursor is reset only on the normal path, after PrintAccounts returns.
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()


        rptAcc.AcctTable = GetReportTable()
        rptAcc.ApplicationArea = m_sMsg_0x7a1b09f0_ACCOUNTING
        ' The print dialog is requested, so PrintAccounts is given a report table already filtered
        ' and sorted from the current combo choices.
        rptAcc.ShowPrintDialog = True
        rptAcc.PrintAccounts()

        Cursor.Current = Cursors.Arrow
        Application.DoEvents()
    End Sub

    Public Sub ShowData()
        Dim dvFilter As DataView

        ' The grid is bound to the DataTable itself, which the grid displays through its
        ' DefaultView. Filtering that view first means the grid shows only the matching rows, in
        ' the chosen order.
        dvFilter = mdtOveCre.DefaultView
        SetFilter(dvFilter)

        grdAcc_OveCre.DataSource = mdtOveCre
        ' Styling runs after binding so that the columns it indexes already exist for the bound
        ' table.
        grdStyle()
    End Sub


    ''' <summary>
    ''' This is called from ShowData with mdtOveCre's default view. It replaces that view's
    ''' RowFilter and Sort each time, so earlier choices never add up.
    ''' </summary>
    Private Sub SetFilter(ByRef dvFilter As DataView)
        Dim lsFilter As String = ""
        'Set Filters for Over Credit Limit Report

        If cboMemCode.SelectedValue <> 0 Then
            lsFilter = "MemberCode = '" & CType(cboMemCode.SelectedItem, Business.ComboArray).Description & "'"
        End If
        If cboStaAcc.SelectedValue <> 0 Then
            If lsFilter <> "" Then
                lsFilter = lsFilter & " AND "
            End If
            lsFilter = lsFilter & "CLAcct >= '" & CType(cboStaAcc.SelectedItem, Business.ComboArray).Description & "'"
        End If
        If cboEndAcc.SelectedValue <> 0 Then
            If lsFilter <> "" Then
                lsFilter = lsFilter & " AND "
            End If
            lsFilter = lsFilter & "CLAcct <= '" & CType(cboEndAcc.SelectedItem, Business.ComboArray).Description & "'"
        End If

        dvFilter.RowFilter = lsFilter
        ' Index 0 of the sort combo sorts by account; any other index sorts by company name.
        If cboSorting.SelectedIndex = 0 Then
            dvFilter.Sort = "CLAcct"
        Else
            dvFilter.Sort = "Company"
        End If
    End Sub

#End Region

End Class
