' Lets the user maintain the currency rows in a grid and pick the home currency, loading the
' currency, country and system-parameter tables when the form opens and writing changes back when
' it closes. The grid is bound to the currency table, country names fill its country-name
' drop-down, and the combo box is bound to HomeCurrencyID in the system-parameter table. Grid
' events check each edit before it reaches the table. On close, the currency table is saved first,
' and the system parameters are saved only if that save succeeds. Option Compare Text makes every
' = and <> string test in this file case-insensitive.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.Utility

Public Class frmSetProCur

    ''' <summary>
    ''' Prompts, captions and column headings below read these public fields instead of literals.
    ''' </summary>
    Public m_sMsg_populate_datasets As String = "populate datasets"
    Public m_sMsg_Can_not_retrieve_data As String = "Can not retrieve data."
    Public m_sMsg_save_Currency_table As String = "save Currency table"
    Public m_sMsg_Can_not_save_data As String = "Can not save data."
    Public m_sMsg_save_SystemParam_table As String = "save SystemParam table"
    Public m_sMsg_COUNTRY_CODE As String = "COUNTRY CODE"
    Public m_sMsg_COUNTRY_NAME As String = "COUNTRY NAME"
    Public m_sMsg_CONVERSION_RATE_FROM As String = "CONVERSION RATE FROM"
    Public m_sMsg_CONVERSION_RATE_TO As String = "CONVERSION RATE TO"
    Public m_sMsg_SYMBOL As String = "SYMBOL"
    Public m_sMsg_CURRENCY_NAME As String = "CURRENCY NAME"
    Public m_sMsg_Country_code_already_exist As String = "Country code already exist."
    Public m_sMsg_Only_numbers_allowed As String = "Only numbers allowed"
    Public m_sMsg_All_fields_are_required As String = "All fields are required."
    Public m_sMsg_Data_entry_error As String = "Data entry error"
    Public m_sMsg_Delete_currency_code As String = "Delete currency code?"
    Public m_sMsg_Confirm_Delete As String = "Confirm Delete"

    ''' <summary>
    ''' Each table starts as an empty instance and is replaced on load; if a fetch throws, the
    ''' tables not yet fetched keep their empty instance.
    ''' </summary>
    Private mdtCurrency As New DataTable
    Private mdtCountry As New DataTable
    Private mdtSystemParam As New DataTable
    Private Sub frmSetProCur_Load(sender As Object, e As EventArgs) Handles Me.Load

        Globals.Translate.TranslateForm(Me)
        Try
            mdtCurrency = Globals.Tables.Currency("")
            mdtCountry = Globals.Tables.Country("")
            mdtSystemParam = Globals.Tables.SystemParam("")
        Catch ex As Exception
            ExceptionHandler.CatchError(ex, m_sMsg_populate_datasets, True)
            MsgBox(ExceptionHandler.Message, MsgBoxStyle.OkOnly, m_sMsg_Can_not_retrieve_data)
            ' Leaving here skips grid and combo setup, so nothing is bound after a failed load.
            Exit Sub
        End Try

        SetupgrdCurrencyCode()
        SetupComboBox()

    End Sub

    Protected Overrides Sub onClosed(ByVal e As EventArgs)

        ' Commits the cell edit still in progress to mdtCurrency so the save below includes it.
        grdCurrencyCode.UpdateData()

        Try
            Globals.Tables.Update(mdtCurrency)
        Catch ex As Exception
            ExceptionHandler.CatchError(ex, m_sMsg_save_Currency_table, True)
            MsgBox(ExceptionHandler.Message, MsgBoxStyle.OkOnly, m_sMsg_Can_not_save_data)
            ' The base close still runs on failure, but the system-parameter save is skipped.
            MyBase.OnClosed(e)
            Exit Sub
        End Try

        ' Pushes the combo box's pending selection into the bound system-parameter row before it
        ' is saved.
        Me.BindingContext(mdtSystemParam).EndCurrentEdit()

        Try
            Globals.Tables.Update(mdtSystemParam)
        Catch ex As Exception
            ExceptionHandler.CatchError(ex, m_sMsg_save_SystemParam_table, True)
            MsgBox(ExceptionHandler.Message, MsgBoxStyle.OkOnly, m_sMsg_Can_not_save_data)
        End Try
        MyBase.OnClosed(e)

    End Sub

    Private Sub SetupgrdCurrencyCode()
        With grdCurrencyCode

            .DataSource = mdtCurrency


            .HeadingStyle.BackColor = GridHeaderBkgrColor
            .HeadingStyle.ForeColor = GridHeaderTextColor
            .BackColor = GridBkgrColor

            ' Column 0 is hidden; indexes 1 to 6 must match the captions set below.
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 82
            .Splits(0).DisplayColumns(2).Width = 185
            .Splits(0).DisplayColumns(3).Width = 149
            .Splits(0).DisplayColumns(4).Width = 150
            .Splits(0).DisplayColumns(5).Width = 60
            .Splits(0).DisplayColumns(6).Width = 160

            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = 2
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = 2
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = 2
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = 2
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = 2
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = 2

            .Columns(1).Caption = m_sMsg_COUNTRY_CODE
            .Columns(2).Caption = m_sMsg_COUNTRY_NAME
            .Columns(3).Caption = m_sMsg_CONVERSION_RATE_FROM
            .Columns(4).Caption = m_sMsg_CONVERSION_RATE_TO
            .Columns(5).Caption = m_sMsg_SYMBOL
            .Columns(6).Caption = m_sMsg_CURRENCY_NAME

            .Splits(0).ColumnCaptionHeight = 30

            ' Each value item maps a country name to itself, so the cell offers the country list
            ' and stores the chosen name.
            .Columns(2).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(2).ValueItems.Translate = True
            For Index As Integer = 0 To mdtCountry.Rows.Count - 1

                Dim VlItem As New C1.Win.C1TrueDBGrid.ValueItem
                grdCurrencyCode.Columns(2).ValueItems.Values.Add(VlItem)
                VlItem.DisplayValue = mdtCountry.Rows(Index).Item("CountryName")
                VlItem.Value = CStr(mdtCountry.Rows(Index).Item("CountryName"))


            Next
        End With
    End Sub

    ''' <summary>
    ''' Validates a single cell before it is written: column 1 must be unique, and columns 3 and 4
    ''' must convert to Decimal.
    ''' </summary>
    Private Sub grdCurrencyCode_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdCurrencyCode.BeforeColUpdate

        Select Case e.ColIndex
            Case 1
                ' Stops one short of the last split row; with 5 rows it checks indexes 0 to 3,
                ' skipping the row being edited. The comparison is upper-cased, so "us" clashes
                ' with an existing "US".
                For Index As Integer = 0 To grdCurrencyCode.Splits(0).Rows.Count - 2
                    If Index <> grdCurrencyCode.Row AndAlso grdCurrencyCode.Columns(1).CellText(Index).ToUpper = grdCurrencyCode.Columns(1).Text.ToUpper Then
                        e.Cancel = True
                        MsgBox(m_sMsg_Country_code_already_exist)
                        Exit Sub
                    End If
                Next


            Case 3
                ' A failed conversion jumps to ShowError; the converted value is discarded and
                ' only the check matters. An empty cell passes here and is caught by BeforeUpdate
                ' instead.
                On Error GoTo ShowError
                If grdCurrencyCode.Columns(e.ColIndex).Value <> "" Then
                    Dim curVal As Decimal = Convert.ToDecimal(grdCurrencyCode.Columns(e.ColIndex).Value)
                End If

            Case 4
                On Error GoTo ShowError
                If grdCurrencyCode.Columns(e.ColIndex).Value <> "" Then
                    Dim curVal As Decimal = Convert.ToDecimal(grdCurrencyCode.Columns(e.ColIndex).Value)
                End If
        End Select

        ' Keeps valid cells from falling through into the error label.
        Exit Sub
ShowError:
        e.Cancel = True
        MsgBox(m_sMsg_Only_numbers_allowed)
    End Sub

    ''' <summary>
    ''' Row-level check: if any of the six columns is empty, the row is not committed and stays in
    ''' edit.
    ''' </summary>
    Private Sub grdCurrencyCode_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdCurrencyCode.BeforeUpdate
        If grdCurrencyCode.Columns(1).Text = "" Or grdCurrencyCode.Columns(2).Text = "" Or _
           grdCurrencyCode.Columns(3).Text = "" Or grdCurrencyCode.Columns(4).Text = "" Or _
           grdCurrencyCode.Columns(5).Text = "" Or grdCurrencyCode.Columns(6).Text = "" Then
            MsgBox(m_sMsg_All_fields_are_required, MsgBoxStyle.OkOnly, m_sMsg_Data_entry_error)
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    Private Sub grdCurrencyCode_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdCurrencyCode.BeforeDelete
        ' Only an explicit No cancels; Yes lets the grid delete the row.
        If MsgBox(m_sMsg_Delete_currency_code, MsgBoxStyle.YesNo, m_sMsg_Confirm_Delete) = MsgBoxResult.No Then
            e.Cancel = True
        End If
    End Sub

    Private Sub SetupComboBox()

        ' The list it builds exposes Description and ID columns, which are used below as the
        ' display and value members.
        cboCurrencyCode.DataSource = BuildComboArray("Currency", "CountryName", "CurrencyID", "CountryCode", "", "", "", True)
        cboCurrencyCode.DisplayMember = "Description"
        cboCurrencyCode.ValueMember = "ID"

        ' Selecting an item writes its ID into HomeCurrencyID of the current system-parameter row,
        ' which onClosed later commits and saves.
        cboCurrencyCode.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", mdtSystemParam, "HomeCurrencyID"))
        AddHandler cboCurrencyCode.KeyDown, AddressOf ComboKeyDown
        ' Only the employee with ID 1 can change the home currency; for everyone else the combo
        ' box is shown disabled.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            cboCurrencyCode.Enabled = True
        Else
            cboCurrencyCode.Enabled = False
        End If
    End Sub

End Class
