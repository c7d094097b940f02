' Load fills the account combo with an "ALL" entry at ID 0 and sets the as-of date to the
' accounting date. btnPrint_Click calls StatementLines, which walks the account listing and merges
' each chosen account's "CLInvoices_summary" rows into one table named "CLStatement". It appends
' the account number and company to each row and drops invoices dated after the as-of date. The
' user then picks a printer, and the table is bound to the report together with the header
' parameters.
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business

''' <summary>
''' Prints city ledger statements: the open invoices (amount, paid, balance) of one account, or
''' of every account with a balance, on the report CLStatement.
''' </summary>
Public Class frmAccCLAcc_PriSta

    Public m_sMsg_ALL As String = "ALL"
    Public m_sMsg_Nothing_to_print As String = "No open invoices to print."

    Private marrAcc As ArrayList

    Private Sub frmAccCLAcc_PriSta_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        dtpAsOf.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat
        dtpAsOf.Value = Utility.AccountingTimeStamp.Date
        marrAcc = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "CLAcct", True)
        ' ID 0 stands for every account with a balance.
        marrAcc.Insert(0, New ComboArray(m_sMsg_ALL, 0))
        With cboAccount
            .DataSource = marrAcc
            .DisplayMember = "Description"
            .ValueMember = "ID"
            .SelectedIndex = 0
        End With
        AddHandler cboAccount.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    ''' <summary>The open invoices of the chosen account (or all), with the account's number and company.</summary>
    Private Function StatementLines() As DataTable
        Dim dtLines As DataTable = Nothing
        For Each drAcct As DataRow In CityLedger.dtAccLis("").Rows
            Dim iCLID As Integer = CInt(drAcct("CLID"))
            ' With the "ALL" entry selected (value 0), no account is skipped.
            If CInt(cboAccount.SelectedValue) <> 0 AndAlso iCLID <> CInt(cboAccount.SelectedValue) Then Continue For
            Dim dtInv As DataTable = CityLedger.GetCLPayments(iCLID).Tables("CLInvoices_summary")
            If dtLines Is Nothing Then
                ' Clone copies only the first account's column layout, with no rows, and the two
                ' account columns are added to it. If no account passes the filter, Nothing is
                ' returned, and the print handler treats that as nothing to print.
                dtLines = dtInv.Clone()
                dtLines.TableName = "CLStatement"
                dtLines.Columns.Add("CLAcct", GetType(String))
                dtLines.Columns.Add("Company", GetType(String))
            End If
            For Each drInv As DataRow In dtInv.Rows
                ' Invoices with no date are kept. With an as-of date of the 10th, an invoice dated
                ' the 11th is dropped and one dated the 10th is kept.
                If Not IsDBNull(drInv("InvoiceDate")) AndAlso CDate(drInv("InvoiceDate")).Date > dtpAsOf.Value.Date Then Continue For
                Dim drNew As DataRow = dtLines.NewRow()
                For Each col As DataColumn In dtInv.Columns
                    ' Values are copied by column name, which works because the clone has the same
                    ' columns as each source table.
                    drNew(col.ColumnName) = drInv(col)
                Next
                drNew("CLAcct") = drAcct("CLAcct")
                drNew("Company") = drAcct("Company")
                dtLines.Rows.Add(drNew)
            Next
        Next
        Return dtLines
    End Function

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Cursor.Current = Cursors.WaitCursor
        Dim dtLines As DataTable = StatementLines()
        Cursor.Current = Cursors.Default
        If dtLines Is Nothing OrElse dtLines.Rows.Count = 0 Then
            MsgBox(m_sMsg_Nothing_to_print)
            Exit Sub
        End If
        Dim dlgPrint As New PrintDialog With {.Document = New PrintDocument, .PrinterSettings = New PrinterSettings}
        ' A cancelled printer dialog prints nothing.
        If dlgPrint.ShowDialog() <> DialogResult.OK Then Exit Sub
        Using rpt As ReportDocument = ReportFactory.Get("CLStatement", False, False)
            rpt.SetDataSource(dtLines)
            rpt.SetParameterValue("HotelName", Utility.GetHotelName() & " " & Globals.VM_Date._Now())
            rpt.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
            rpt.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
            rpt.SetParameterValue("AsOfDate", dtpAsOf.Value.Date)
            rpt.PrintOptions.PrinterName = dlgPrint.PrinterSettings.PrinterName
            rpt.PrintToPrinter(dlgPrint.PrinterSettings.Copies, True, 1, 999)
        End Using
    End Sub

End Class
