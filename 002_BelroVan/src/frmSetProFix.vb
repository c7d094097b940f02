' Lets the user assign accounting codes as fixed fees or extras, edit their charge, tax and
' posting settings in two grids, and save the changes when the form closes. Load reads the codes
' into dtAccountingCode, copies the rows of revenue type 4 into dtFixedFees and those of type 5
' into dtExtras, then binds each grid and its dropdowns. The grids edit only those copies. Each
' BeforeUpdate handler writes the edited row back into the matching dtAccountingCode row and sets
' its type to 4 or 5, and each BeforeDelete handler sets it to 6, the type the posting-code
' dropdowns list. OnClosed commits any unfinished grid edit, so those handlers run, and then saves
' dtAccountingCode. Option Compare Text makes the string tests against the SALES label ignore
' case.
Option Compare Text
Public Class frmSetProFix

#Region "Declarations"

    ''' <summary>
    ''' Public strings used for grid captions, the Taxable value list and message boxes; each is
    ''' read when the grids are set up or a prompt is shown.
    ''' </summary>
    Public m_sMsg_Caught_exception As String = "Caught exception"
    Public m_sMsg_POSTING_CODE As String = "POSTING CODE"
    Public m_sMsg_CHARGE As String = "CHARGE"
    Public m_sMsg_TAXABLE As String = "TAXABLE"
    Public m_sMsg_SALES_TAX_CODE As String = "SALES TAX CODE"
    Public m_sMsg_PER_ADULT As String = "PER ADULT"
    Public m_sMsg_BY_PERCENT As String = "BY %"
    Public m_sMsg_OFF_RACK As String = "OFF RACK"
    Public m_sMsg_NO As String = "NO"
    Public m_sMsg_REVENUE As String = "REVENUE"
    ''' <summary>
    ''' The Taxable value list shows this text for value 2, and the BeforeUpdate and ComboSelect
    ''' handlers compare the cell's shown text with it, so both uses follow any change to this
    ''' string.
    ''' </summary>
    Public m_sMsg_SALES As String = "SALES"
    Public m_sMsg_Posting_code_and_amount_are_required As String = "Posting code and amount are required."
    Public m_sMsg_All_fields_are_required As String = "All fields are required."
    Public m_sMsg_Delete_posting_code As String = "Delete posting code?"
    Public m_sMsg_Confirm_Delete As String = "Confirm Delete"
    Public m_sMsg_QTY As String = "QTY"
    Public m_sMsg_ONE_TIME As String = "ONE TIME"
    Public m_sMsg_Data_entry_error As String = "Data entry error"

    ''' <summary>
    ''' Master table of the loaded codes and the only table this form saves, in OnClosed. Grid edits
    ''' reach it only through the BeforeUpdate and BeforeDelete handlers, which find rows by
    ''' AcctCodeID.
    ''' </summary>
    Dim dtAccountingCode As New DataTable

    ''' <summary>
    ''' Backs the posting-code dropdowns through dvPostingCodes; this form only reads it.
    ''' </summary>
    Dim mdtAcctPostCodes As DataTable   'All the AR type posting codes

    ''' <summary>
    ''' Grid copy of the type 4 codes. Its column order is what every index in the fixed-fee code
    ''' relies on: 0 AcctCodeID (hidden), 1 code-description, 2 charge, 3 taxable type, 4 sales tax,
    ''' 5 per adult, 6 PostSeparately shown as BY %, 7 ExtraQty held as a Boolean and shown as OFF
    ''' RACK.
    ''' </summary>
    Dim dtFixedFees As New DataTable
    ''' <summary>
    ''' Grid copy of the type 5 codes, in this order: 0 AcctCodeID (hidden), 1 code-description, 2
    ''' ExtraQty as an integer quantity, 3 charge, 4 taxable type, 5 sales tax, 6 PostSeparately
    ''' shown as ONE TIME.
    ''' </summary>
    Dim dtExtras As New DataTable

    ''' <summary>
    ''' Both views are replaced by new ones in Load.
    ''' </summary>
    Dim dvPostingCodes As New DataView
    Dim dvSalesCodes As New DataView

#End Region 'Declarations

#Region "Form Load Methods"

    Private Sub frmSetProFix_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Translation runs before the grids are built, so the captions assigned later from the
        ' message fields are set after it.
        Business.Globals.Translate.TranslateForm(Me)

        Dim i As Integer
        Dim newRow As DataRow

        ' Only active guest-ledger debit codes with AcctTypeID 1 are loaded, and every lookup,
        ' copy and save in this form works on that set.
        dtAccountingCode = Business.Globals.Tables.AccountingCode("Where GuestLedger = 1 and IsDebit = 1 and AcctTypeID = 1 and Active = 1")

        ' Column names come from the source table, so the copy uses the same names; each lookup by
        ' name expects the query to have returned that column.
        dtFixedFees.Columns.Add(dtAccountingCode.Columns("AcctCodeID").ColumnName, Type.GetType("System.Int32"))
        dtFixedFees.Columns.Add(dtAccountingCode.Columns("AcctCode").ColumnName, Type.GetType("System.String"))
        dtFixedFees.Columns.Add(dtAccountingCode.Columns("ChargeAmount").ColumnName, Type.GetType("System.Decimal"))
        dtFixedFees.Columns.Add(dtAccountingCode.Columns("TaxableTypeID").ColumnName, Type.GetType("System.Int32"))
        dtFixedFees.Columns.Add(dtAccountingCode.Columns("SalesTaxID").ColumnName, Type.GetType("System.Int32"))
        dtFixedFees.Columns.Add(dtAccountingCode.Columns("PerAdult").ColumnName, Type.GetType("System.Boolean"))
        dtFixedFees.Columns.Add(dtAccountingCode.Columns("PostSeparately").ColumnName, Type.GetType("System.Boolean"))
        dtFixedFees.Columns.Add(dtAccountingCode.Columns("ExtraQty").ColumnName, Type.GetType("System.Boolean"))

        ' New grid rows start with False rather than DBNull in these checkbox columns.
        dtFixedFees.Columns(6).DefaultValue = False     'PostSeparately
        dtFixedFees.Columns(7).DefaultValue = False     'ExtraQty

        '/* Build Fixed Fees datatable from accounting code datatable */
        For i = 0 To dtAccountingCode.Rows.Count - 1
            ' Revenue type 4 marks a code used as a fixed fee. grdFixedFees_BeforeUpdate sets this
            ' value, and grdFixedFees_BeforeDelete changes it to 6.
            If dtAccountingCode.Rows(i)("AcctRevTypeID") = 4 Then
                newRow = dtFixedFees.NewRow()
                newRow.Item(0) = dtAccountingCode.Rows(i)("AcctCodeID")
                ' Both parts are right-trimmed before joining, e.g. "PARK  " and "Parking" give
                ' "PARK-Parking". ComboSelect later puts only the bare code in this column.
                newRow.Item(1) = RTrim(dtAccountingCode.Rows(i)("AcctCode")) & "-" & RTrim(dtAccountingCode.Rows(i)("Description"))
                newRow.Item(2) = dtAccountingCode.Rows(i)("ChargeAmount")
                newRow.Item(3) = dtAccountingCode.Rows(i)("TaxableTypeID")
                newRow.Item(4) = dtAccountingCode.Rows(i)("SalesTaxID")

                '/* Default values */
                If IsDBNull(dtAccountingCode.Rows(i)("PerAdult")) Then
                    newRow.Item(5) = False      'PerAdult
                Else
                    newRow.Item(5) = dtAccountingCode.Rows(i)("PerAdult")      'PerAdult
                End If

                If IsDBNull(dtAccountingCode.Rows(i)("PostSeparately")) Then
                    newRow.Item(6) = False      'PostSeparately
                Else
                    newRow.Item(6) = dtAccountingCode.Rows(i)("PostSeparately")      'PostSeparately
                End If

                ' For fixed fees ExtraQty holds the OFF RACK flag as 1 or 0, which
                ' grdFixedFees_BeforeUpdate writes; here it is copied into the Boolean column.
                If IsDBNull(dtAccountingCode.Rows(i)("ExtraQty")) Then
                    newRow.Item(7) = False      'ExtraQty
                Else
                    newRow.Item(7) = dtAccountingCode.Rows(i)("ExtraQty")
                End If

                dtFixedFees.Rows.Add(newRow)
            End If
        Next


        dtExtras.Columns.Add(dtAccountingCode.Columns("AcctCodeID").ColumnName, Type.GetType("System.Int32"))
        dtExtras.Columns.Add(dtAccountingCode.Columns("AcctCode").ColumnName, Type.GetType("System.String"))
        dtExtras.Columns.Add(dtAccountingCode.Columns("ExtraQty").ColumnName, Type.GetType("System.Int32"))
        dtExtras.Columns.Add(dtAccountingCode.Columns("ChargeAmount").ColumnName, Type.GetType("System.Decimal"))
        dtExtras.Columns.Add(dtAccountingCode.Columns("TaxableTypeID").ColumnName, Type.GetType("System.Int32"))
        dtExtras.Columns.Add(dtAccountingCode.Columns("SalesTaxID").ColumnName, Type.GetType("System.Int32"))
        dtExtras.Columns.Add(dtAccountingCode.Columns("PostSeparately").ColumnName, Type.GetType("System.Boolean"))

        dtExtras.Columns(6).DefaultValue = False        '/* PostSeparately */

        '/* Build Extras datatable from accounting code datatable */
        For i = 0 To dtAccountingCode.Rows.Count - 1
            ' Revenue type 5 marks an extra, set by grdExtras_BeforeUpdate.
            If dtAccountingCode.Rows(i)("AcctRevTypeID") = 5 Then
                newRow = dtExtras.NewRow()
                newRow.Item(0) = dtAccountingCode.Rows(i)("AcctCodeID")
                ' Unlike the fixed fees, AcctCode is not right-trimmed here, so any trailing
                ' padding stays before the hyphen.
                newRow.Item(1) = dtAccountingCode.Rows(i)("AcctCode") & "-" & RTrim(dtAccountingCode.Rows(i)("Description"))
                ' Here ExtraQty is a quantity and may stay DBNull.
                newRow.Item(2) = dtAccountingCode.Rows(i)("ExtraQty")
                newRow.Item(3) = dtAccountingCode.Rows(i)("ChargeAmount")
                newRow.Item(4) = dtAccountingCode.Rows(i)("TaxableTypeID")
                newRow.Item(5) = dtAccountingCode.Rows(i)("SalesTaxID")

                If IsDBNull(dtAccountingCode.Rows(i)("PostSeparately")) Then
                    newRow.Item(6) = False      'PostSeparately
                Else
                    newRow.Item(6) = dtAccountingCode.Rows(i)("PostSeparately")      'PostSeparately
                End If

                dtExtras.Rows.Add(newRow)
            End If
        Next


        '/* Before we modify the datatable query must have already fired */
        mdtAcctPostCodes = Business.Management.GetAcctPostCodes
        ' The posting-code dropdowns list only rows of revenue type 6, the type the BeforeDelete
        ' handlers give a removed code.
        dvPostingCodes = New DataView(mdtAcctPostCodes)
        dvPostingCodes.RowFilter = "AcctRevTypeID = 6"

        ' The sales-tax dropdowns list type 3 rows through a live view over dtAccountingCode.
        dvSalesCodes = New DataView(dtAccountingCode)
        dvSalesCodes.RowFilter = "AcctRevTypeID = 3"

        ' The dropdowns are configured before the grid setup assigns them to grid columns.
        SetupcboBoxes()

        SetupgrdFixedFees()
        SetupgrdExtras()

    End Sub

    ''' <summary>
    ''' UpdateData commits a row still being edited, so its BeforeUpdate handler copies it into
    ''' dtAccountingCode before the save. Extras are committed before fixed fees. If the save fails,
    ''' a message is shown and closing carries on.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)

        '/* Update any data left on the screen */
        grdExtras.UpdateData()
        grdFixedFees.UpdateData()

        Try
            Business.Globals.Tables.Update(dtAccountingCode)
        Catch ex As Exception
            MsgBox(m_sMsg_Caught_exception & ": " & ex.Message)
        End Try
        MyBase.OnClosed(e)

    End Sub

    '/* Set up cbo boxes */
    Private Sub SetupcboBoxes()
        '/* Posting Code cbo box */
        cboFixedPostingCodes.DataSource = dvPostingCodes
        ' Both posting-code dropdowns share dvPostingCodes and list the same rows. The view's
        ' first column is hidden and the next one is shown 100 wide without headers.
        cboFixedPostingCodes.DisplayMember = "ComboDesc"
        cboFixedPostingCodes.ValueMember = "AcctCodeID"
        cboFixedPostingCodes.ValueTranslate = True
        cboFixedPostingCodes.DisplayColumns(0).Visible = False
        cboFixedPostingCodes.DisplayColumns(1).Width = 100

        cboFixedPostingCodes.Width = 100
        cboFixedPostingCodes.HScrollBar.Style = C1.Win.C1TrueDBGrid.ScrollBarStyleEnum.None
        cboFixedPostingCodes.ColumnHeaders = False
        cboFixedPostingCodes.CausesValidation = True    '/* Required to activate Change event*/
        ' Every dropdown on this form uses the same shared key handler.
        AddHandler cboFixedPostingCodes.KeyDown, AddressOf Business.Utility.ComboKeyDown


        cboExtraPostingCodes.DataSource = dvPostingCodes
        cboExtraPostingCodes.DisplayMember = "ComboDesc"
        cboExtraPostingCodes.ValueMember = "AcctCodeID"
        cboExtraPostingCodes.ValueTranslate = True
        cboExtraPostingCodes.DisplayColumns(0).Visible = False
        cboExtraPostingCodes.DisplayColumns(1).Width = 100

        cboExtraPostingCodes.Width = 100
        cboExtraPostingCodes.HScrollBar.Style = C1.Win.C1TrueDBGrid.ScrollBarStyleEnum.None
        cboExtraPostingCodes.ColumnHeaders = False
        cboExtraPostingCodes.CausesValidation = True    '/* Required to activate Change event*/
        AddHandler cboExtraPostingCodes.KeyDown, AddressOf Business.Utility.ComboKeyDown

        '/* Sales Code cbo box */
        cboFixedSales.DataSource = dvSalesCodes
        ' The two sales-tax dropdowns share dvSalesCodes and show AcctCode. Unlike the
        ' posting-code dropdowns, they do not set CausesValidation.
        cboFixedSales.DisplayMember = "AcctCode"
        cboFixedSales.ValueMember = "AcctCodeID"
        cboFixedSales.ValueTranslate = True
        cboFixedSales.DisplayColumns(0).Visible = False
        cboFixedSales.DisplayColumns(1).Width = 100

        cboFixedSales.Width = 100
        cboFixedSales.HScrollBar.Style = C1.Win.C1TrueDBGrid.ScrollBarStyleEnum.None
        cboFixedSales.ColumnHeaders = False
        AddHandler cboFixedSales.KeyDown, AddressOf Business.Utility.ComboKeyDown

        cboExtraSales.DataSource = dvSalesCodes
        cboExtraSales.DisplayMember = "AcctCode"
        cboExtraSales.ValueMember = "AcctCodeID"
        cboExtraSales.ValueTranslate = True
        cboExtraSales.DisplayColumns(0).Visible = False
        cboExtraSales.DisplayColumns(1).Width = 100

        cboExtraSales.Width = 100
        cboExtraSales.HScrollBar.Style = C1.Win.C1TrueDBGrid.ScrollBarStyleEnum.None
        cboExtraSales.ColumnHeaders = False
        AddHandler cboExtraSales.KeyDown, AddressOf Business.Utility.ComboKeyDown

    End Sub

#End Region 'Form Load Methods

#Region "Finacial Fees"

    ''' <summary>
    ''' Column indexes follow dtFixedFees's column order, so adding or reordering a column there
    ''' shifts the indexes here and in every fixed-fee handler.
    ''' </summary>
    Private Sub SetupgrdFixedFees()

        With grdFixedFees
            .DataSource = dtFixedFees     '/* Must fire query first */


            .HeadingStyle.BackColor = Business.Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Business.Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Business.Utility.GridIndicatorColColor

            .BackColor = Business.Utility.GridBkgrColor

            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 70
            .Splits(0).DisplayColumns(2).Width = 60
            .Splits(0).DisplayColumns(3).Width = 60
            .Splits(0).DisplayColumns(4).Width = 70
            .Splits(0).DisplayColumns(5).Width = 44
            .Splits(0).DisplayColumns(6).Width = 34
            .Splits(0).DisplayColumns(7).Width = 40


            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Columns(1).Caption = m_sMsg_POSTING_CODE
            ' The charge column holds either a money amount or a percent, depending on the BY %
            ' box.
            .Columns(2).Caption = m_sMsg_CHARGE & " OR %"
            .Columns(3).Caption = m_sMsg_TAXABLE
            .Columns(4).Caption = m_sMsg_SALES_TAX_CODE
            .Columns(5).Caption = m_sMsg_PER_ADULT
            .Columns(6).Caption = m_sMsg_BY_PERCENT
            .Columns(7).Caption = m_sMsg_OFF_RACK

            .Splits(0).ColumnCaptionHeight = 50


            '/* Column 1 Dropdown */
            .Splits(0).DisplayColumns(1).DropDownList = True
            ' The taxable and sales-tax cells accept only list entries.
            .Splits(0).DisplayColumns(3).DropDownList = True
            .Splits(0).DisplayColumns(4).DropDownList = True

            '/* Assign dropdown to columns */
            .Columns(1).DropDown = cboFixedPostingCodes
            .Columns(4).DropDown = cboFixedSales

            '/* Set Value list for column 3 (Taxable) */
            .Columns(3).ValueItems.[Presentation] = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            ' With Translate on, the cell shows NO, REVENUE or SALES for a stored TaxableTypeID of
            ' 0, 1 or 2. The handlers test this shown text, not the number.
            .Columns(3).ValueItems.Translate = True

            '/* Add No */
            Dim m_ValueItem As New C1.Win.C1TrueDBGrid.ValueItem()
            grdFixedFees.Columns(3).ValueItems.Values.Add(m_ValueItem)
            m_ValueItem.DisplayValue = m_sMsg_NO
            m_ValueItem.Value = 0

            '/* Add Revenue */
            m_ValueItem = New C1.Win.C1TrueDBGrid.ValueItem()
            grdFixedFees.Columns(3).ValueItems.Values.Add(m_ValueItem)
            m_ValueItem.DisplayValue = m_sMsg_REVENUE
            m_ValueItem.Value = 1

            '/* Add Sales */
            m_ValueItem = New C1.Win.C1TrueDBGrid.ValueItem()
            grdFixedFees.Columns(3).ValueItems.Values.Add(m_ValueItem)
            m_ValueItem.DisplayValue = m_sMsg_SALES
            m_ValueItem.Value = 2

            ' F4 shows four decimals, matching the four places kept when BY % is checked.
            .Columns(2).NumberFormat = "F4"

            .Columns(5).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.CheckBox

            ' Checkbox columns default to False, consistent with the table defaults set in Load.
            .Columns(5).DefaultValue = False
            .Columns(6).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.CheckBox
            .Columns(6).DefaultValue = False
            .Columns(7).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.CheckBox
            .Columns(7).DefaultValue = False


        End With

    End Sub

    '/* BeforeUpdate: */
    Private Sub grdFixedFees_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdFixedFees.BeforeUpdate

        ' Sales rows need the posting code, amount, hidden id and sales tax code; any other
        ' taxable type needs only the posting code and amount.
        If grdFixedFees.Columns(3).Text <> m_sMsg_SALES Then
            '/* Check for herd key fields */
            If RTrim(grdFixedFees.Columns(1).Text) = "" _
                OrElse RTrim(grdFixedFees.Columns(2).Text) = "" Then
                MsgBox(m_sMsg_Posting_code_and_amount_are_required, , m_sMsg_Data_entry_error)
                e.Cancel = True
                Exit Sub
            End If
        Else
            ' When taxable is Sales, the hidden AcctCodeID and the sales tax code must also be
            ' non-blank. Otherwise only posting code and amount are required. Cancelling stops the
            ' row being committed, so nothing is copied back.
            If RTrim(grdFixedFees.Columns(0).Text) = "" _
                OrElse RTrim(grdFixedFees.Columns(1).Text) = "" _
                OrElse RTrim(grdFixedFees.Columns(2).Text) = "" _
                OrElse RTrim(grdFixedFees.Columns(4).Text) = "" Then
                MsgBox(m_sMsg_All_fields_are_required, , m_sMsg_Data_entry_error)
                e.Cancel = True
                Exit Sub
            End If
        End If

        Dim i As Integer

        ' Every dtAccountingCode row with the grid row's AcctCodeID is updated; the loop does not
        ' stop at the first match.
        For i = 0 To dtAccountingCode.Rows.Count - 1
            '/* First must determine the correct row to update */
            If CType(dtAccountingCode.Rows(i)("AcctCodeID"), Integer) = CType(grdFixedFees.Columns(0).Value, Integer) Then
                dtAccountingCode.Rows(i)("TaxableTypeID") = grdFixedFees.Columns(3).Value
                '/* Added ChargeAmount in rate_ch - sales must entered as whole amount in grid */
                If CType(grdFixedFees.Columns(6).Value, Boolean) Then
                    '/* Round to four */
                    dtAccountingCode.Rows(i)("ChargeAmount") = VM_Round(grdFixedFees.Columns(2).Value, 4)
                Else
                    ' When BY % is checked the charge is a percent and 4 places are passed to
                    ' VM_Round; otherwise it is an amount and 2 places are passed.
                    dtAccountingCode.Rows(i)("ChargeAmount") = VM_Round(grdFixedFees.Columns(2).Value, 2)
                End If
                dtAccountingCode.Rows(i)("SalesTaxID") = grdFixedFees.Columns(4).Value
                dtAccountingCode.Rows(i)("PerAdult") = grdFixedFees.Columns(5).Value
                ' For fixed fees PostSeparately stores the BY % flag, which also decides the
                ' rounding above.
                dtAccountingCode.Rows(i)("PostSeparately") = grdFixedFees.Columns(6).Value

                ' OFF RACK is saved into ExtraQty as 1 or 0, which Load and ComboSelect read back
                ' as checked when the value is non-zero.
                If CType(grdFixedFees.Columns(7).Value, Boolean) = True Then
                    dtAccountingCode.Rows(i)("ExtraQty") = 1
                Else
                    dtAccountingCode.Rows(i)("ExtraQty") = 0
                End If

                '/* Set the acct rev type to Fixed earlier set to PostCodeOnly */
                dtAccountingCode.Rows(i)("AcctRevTypeID") = 4
            End If
        Next i


    End Sub

    '/* BeforeDelete: */
    Private Sub grdFixedFees_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdFixedFees.BeforeDelete
        ' Yes is the default button, and No cancels the grid delete. On Yes the code's revenue
        ' type becomes 6, so it no longer matches the type 4 filter used in Load and does match
        ' the posting-code dropdown filter. The grid removes the row only from dtFixedFees.
        If MsgBox(m_sMsg_Delete_posting_code, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1, m_sMsg_Confirm_Delete) = MsgBoxResult.No Then
            e.Cancel = True
            Exit Sub
        End If

        Dim i As Integer

        For i = 0 To dtAccountingCode.Rows.Count - 1
            ' Column 0 of dtAccountingCode is compared by position, and is taken to be AcctCodeID.
            If dtAccountingCode.Rows(i)(0) = grdFixedFees.Columns(0).Value Then
                dtAccountingCode.Rows(i)("AcctRevTypeID") = 6
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Picking a posting code fills the whole row with that code's stored settings. Picking a
    ''' taxable type other than Sales clears the sales tax code, which BeforeUpdate requires only
    ''' for Sales.
    ''' </summary>
    Private Sub grdFixedFees_ComboSelect(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles grdFixedFees.ComboSelect
        Dim i As Integer

        '/* Select based on column */
        Select Case e.ColIndex
            Case 1  '/* Posting Codes */
                For i = 0 To dtAccountingCode.Rows.Count - 1
                    ' The code is found by the id of the selected dropdown row, and the loop stops
                    ' at the first match.
                    If dtAccountingCode.Rows(i)(0) = cboFixedPostingCodes.Columns("AcctCodeID").Value Then
                        grdFixedFees.Columns(0).Value = dtAccountingCode.Rows(i)("AcctCodeID")
                        ' Only the bare code is shown, not the code-description text built in
                        ' Load.
                        grdFixedFees.Columns(1).Text = dtAccountingCode.Rows(i)("AcctCode")
                        grdFixedFees.Columns(2).Value = dtAccountingCode.Rows(i)("ChargeAmount")
                        grdFixedFees.Columns(3).Value = dtAccountingCode.Rows(i)("TaxableTypeID")
                        grdFixedFees.Columns(4).Value = dtAccountingCode.Rows(i)("SalesTaxID")
                        ' PerAdult is copied as is, DBNull included, whereas the next two flags
                        ' are turned into Booleans.
                        grdFixedFees.Columns(5).Value = dtAccountingCode.Rows(i)("PerAdult")

                        If IsDBNull(dtAccountingCode.Rows(i)("PostSeparately")) Then
                            grdFixedFees.Columns(6).Value = False
                        Else
                            grdFixedFees.Columns(6).Value = CBool(dtAccountingCode.Rows(i)("PostSeparately"))
                        End If

                        ' DBNull or 0 leaves OFF RACK unchecked, and any other value checks it.
                        ' For example, a 1 written by an earlier save shows as checked.
                        If IsDBNull(dtAccountingCode.Rows(i)("ExtraQty")) OrElse CType(dtAccountingCode.Rows(i)("ExtraQty"), Integer) = 0 Then
                            grdFixedFees.Columns(7).Value = False
                        Else
                            grdFixedFees.Columns(7).Value = True
                        End If
                        Exit For
                    End If
                Next i
            Case 3  '/* Taxable */
                If grdFixedFees.Columns(3).Text <> m_sMsg_SALES Then
                    ' Row -1 clears the dropdown's selection, and the empty text clears the cell.
                    grdFixedFees.Columns(4).DropDown.Row = -1
                    grdFixedFees.Columns(4).Text = ""
                End If

        End Select
    End Sub
#End Region 'Finacial Fees

#Region "Finacial Packages"

    ''' <summary>
    ''' Column indexes follow dtExtras's column order, which differs from the fixed fees: quantity
    ''' is 2, charge 3, taxable 4 and sales tax 5.
    ''' </summary>
    Private Sub SetupgrdExtras()
        With grdExtras
            .DataSource = dtExtras     '/* Must fire query first */

            .HeadingStyle.BackColor = Business.Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Business.Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Business.Utility.GridIndicatorColColor

            .BackColor = Business.Utility.GridBkgrColor

            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 120
            .Splits(0).DisplayColumns(2).Width = 40
            .Splits(0).DisplayColumns(3).Width = 70
            .Splits(0).DisplayColumns(4).Width = 76
            .Splits(0).DisplayColumns(5).Width = 74
            .Splits(0).DisplayColumns(6).Width = 40


            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Columns(1).Caption = m_sMsg_POSTING_CODE
            .Columns(2).Caption = m_sMsg_QTY
            .Columns(3).Caption = m_sMsg_CHARGE
            .Columns(4).Caption = m_sMsg_TAXABLE
            .Columns(5).Caption = m_sMsg_SALES_TAX_CODE
            .Columns(6).Caption = m_sMsg_ONE_TIME

            .Splits(0).ColumnCaptionHeight = 50

            '/* Column 1 Dropdown */
            .Splits(0).DisplayColumns(1).DropDownList = True
            .Splits(0).DisplayColumns(4).DropDownList = True
            .Splits(0).DisplayColumns(5).DropDownList = True

            '/* Assign dropdown to columns */
            .Columns(1).DropDown = cboExtraPostingCodes
            .Columns(5).DropDown = cboExtraSales


            '/* Set Value list for column 4 (Taxable) */
            .Columns(4).ValueItems.[Presentation] = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(4).ValueItems.Translate = True

            '/* Add No */
            Dim m_ValueItem As New C1.Win.C1TrueDBGrid.ValueItem()
            grdExtras.Columns(4).ValueItems.Values.Add(m_ValueItem)
            m_ValueItem.DisplayValue = m_sMsg_NO
            m_ValueItem.Value = 0

            '/* Add Revenue */
            m_ValueItem = New C1.Win.C1TrueDBGrid.ValueItem()
            grdExtras.Columns(4).ValueItems.Values.Add(m_ValueItem)
            m_ValueItem.DisplayValue = m_sMsg_REVENUE
            m_ValueItem.Value = 1

            '/* Add Sales */
            m_ValueItem = New C1.Win.C1TrueDBGrid.ValueItem()
            grdExtras.Columns(4).ValueItems.Values.Add(m_ValueItem)
            m_ValueItem.DisplayValue = m_sMsg_SALES
            m_ValueItem.Value = 2

            ' Extras charges are plain money amounts, so there is no four-decimal percent format
            ' here.
            .Columns(3).NumberFormat = "Currency"

            ' The ONE TIME checkbox is stored in PostSeparately.
            .Columns(6).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.CheckBox
            .Columns(6).DefaultValue = False

        End With
    End Sub

    '/* Before update: */
    Private Sub grdExtras_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdExtras.BeforeUpdate

        ' The rule is the same as for fixed fees, with the charge in column 3 and the sales tax in
        ' column 5. The quantity is never required.
        If grdExtras.Columns(4).Text <> m_sMsg_SALES Then
            '/* Check for herd key fields */
            If RTrim(grdExtras.Columns(1).Text) = "" _
                OrElse RTrim(grdExtras.Columns(3).Text) = "" Then
                MsgBox(m_sMsg_Posting_code_and_amount_are_required, , m_sMsg_Data_entry_error)
                e.Cancel = True
                Exit Sub
            End If
        Else
            ' Sales rows also need the hidden id and the sales tax code. Cancelling leaves the row
            ' uncommitted and dtAccountingCode untouched.
            If RTrim(grdExtras.Columns(0).Text) = "" _
                OrElse RTrim(grdExtras.Columns(1).Text) = "" _
                OrElse RTrim(grdExtras.Columns(3).Text) = "" _
                OrElse RTrim(grdExtras.Columns(5).Text) = "" Then
                MsgBox(m_sMsg_All_fields_are_required, , m_sMsg_Data_entry_error)
                e.Cancel = True
                Exit Sub
            End If
        End If

        Dim i As Integer
        For i = 0 To dtAccountingCode.Rows.Count - 1
            '/* First must determine the correct row to update */
            If CType(dtAccountingCode.Rows(i)(0), Integer) = CType(grdExtras.Columns(0).Value, Integer) Then
                dtAccountingCode.Rows(i)("TaxableTypeID") = grdExtras.Columns(4).Value
                dtAccountingCode.Rows(i)("ExtraQty") = grdExtras.Columns(2).Value
                ' The quantity and charge are copied as entered; unlike fixed fees, the charge is
                ' not rounded.
                dtAccountingCode.Rows(i)("ChargeAmount") = grdExtras.Columns(3).Value
                dtAccountingCode.Rows(i)("SalesTaxID") = grdExtras.Columns(5).Value
                ' An unset ONE TIME box is saved as False, never DBNull.
                If IsDBNull(grdExtras.Columns(6).Value) Then
                    dtAccountingCode.Rows(i)("PostSeparately") = False
                Else
                    dtAccountingCode.Rows(i)("PostSeparately") = grdExtras.Columns(6).Value
                End If

                '/* Set the acct rev type to Extras earlier set to PostCodeOnly */
                dtAccountingCode.Rows(i)("AcctRevTypeID") = 5
            End If
        Next i
    End Sub

    '/* BeforeDelete: */
    Private Sub grdExtras_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdExtras.BeforeDelete
        ' Same confirmation as for fixed fees. On Yes the code's type becomes 6, so Load no longer
        ' picks it up as an extra.
        If MsgBox(m_sMsg_Delete_posting_code, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1, m_sMsg_Confirm_Delete) = MsgBoxResult.No Then
            e.Cancel = True
            Exit Sub
        End If

        Dim i As Integer
        For i = 0 To dtAccountingCode.Rows.Count - 1
            If dtAccountingCode.Rows(i)(0) = grdExtras.Columns(0).Value Then
                dtAccountingCode.Rows(i)("AcctRevTypeID") = 6
            End If
        Next i
    End Sub

    '/* Combo Select */
    Private Sub grdExtras_ComboSelect(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles grdExtras.ComboSelect
        Dim i As Integer

        Select Case e.ColIndex
            Case 1 '/* Posting Codes */
                For i = 0 To dtAccountingCode.Rows.Count - 1
                    ' The code is found by the id of the selected dropdown row, and the loop stops
                    ' at the first match.
                    If dtAccountingCode.Rows(i)("AcctCodeID") = cboExtraPostingCodes.Columns("AcctCodeID").Value Then
                        grdExtras.Columns(0).Value = dtAccountingCode.Rows(i)("AcctCodeID")
                        grdExtras.Columns(1).Text = dtAccountingCode.Rows(i)("AcctCode")
                        ' A DBNull quantity is shown as an empty cell.
                        grdExtras.Columns(2).Text = IIf(IsDBNull(dtAccountingCode.Rows(i)("ExtraQty")), "", dtAccountingCode.Rows(i)("ExtraQty"))
                        grdExtras.Columns(3).Value = dtAccountingCode.Rows(i)("ChargeAmount")
                        grdExtras.Columns(4).Value = dtAccountingCode.Rows(i)("TaxableTypeID")
                        grdExtras.Columns(5).Value = dtAccountingCode.Rows(i)("SalesTaxID")
                        If IsDBNull(dtAccountingCode.Rows(i)("PostSeparately")) Then
                            grdExtras.Columns(6).Value = False
                        Else
                            grdExtras.Columns(6).Value = dtAccountingCode.Rows(i)("PostSeparately")
                        End If
                        Exit For
                    End If
                Next i
            Case 4 '/* Taxable */
                ' Choosing a taxable type other than Sales clears the sales tax code and its
                ' dropdown selection.
                If grdExtras.Columns(4).Text <> m_sMsg_SALES Then
                    grdExtras.Columns(5).DropDown.Row = -1
                    grdExtras.Columns(5).Text = ""
                End If

        End Select

    End Sub


#End Region 'Finacial Packages


End Class
