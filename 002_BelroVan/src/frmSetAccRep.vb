' Maintains the settings behind the accounting reports. It fetches report categories,
' subcategories, GL accounts, accounting periods and one system parameter row from
' Business.Management, shows them in four TrueDBGrids and a combo box, checks edits in the grids'
' Before* events, and saves each changed dataset when the form closes. The operator cash drop grid
' and the daily detail grid are both filtered views over the same ReportCategory table, told apart
' by categoryType. Accounting periods are edited in a separate in-memory table padded to 13 rows,
' which is copied back into its dataset in OnClosed before saving. m_bFormHasFocus decides whether
' validation shows message boxes, while the edit is cancelled either way.
Option Compare Text
Option Explicit On
Imports BelroVan.Business

Public Class frmSetAccRep
    Inherits System.Windows.Forms.Form

#Region " Windows Form D"
    ''' <summary>
    ''' Captions and message texts used by the grid headings and validation handlers; they are
    ''' public fields rather than constants, so their values can be changed from outside the form
    ''' before they are shown.
    ''' </summary>
    Public m_sMsg_Caught_exception As String = "Caught exception"
    Public m_sMsg_CODE As String = "CODE"
    Public m_sMsg_TYPE As String = "TYPE"
    Public m_sMsg_CATEGORY_DESCRIPTION As String = "CATEGORY DESCRIPTION"
    Public m_sMsg_All_fields_are_required As String = "All fields are required."
    Public m_sMsg_Data_entry_error As String = "Data entry error"
    Public m_sMsg_Category_in_use As String = "Category in use."
    Public m_sMsg_DELETE_CANCELED As String = "DELETE CANCELED"
    Public m_sMsg_Delete_Row As String = "Delete Row?"
    Public m_sMsg_Caution As String = "Caution!"
    Public m_sMsg_Code_already_in_use As String = "Code already in use."
    Public m_sMsg_GL_ACCT As String = "G/L ACCT"
    Public m_sMsg_GL_Account_in_use As String = "GL Account in use."
    Public m_sMsg_GL_Accounting_Code_already_in_use As String = "GL Accounting Code already in use."
    Public m_sMsg_ACCT_PERIOD As String = "ACCT PERIOD"
    Public m_sMsg_START_DATE As String = "START DATE"
    Public m_sMsg_END_DATE As String = "END DATE"
    Public m_sMsg_Both_dates_are_required As String = "Both dates are required."
    Public m_sMsg_Date_range_must_not_overlap As String = "Date range must not overlap."
    Public m_sMsg_Start_date_must_be_less_than_end_date As String = "Start date must be less than end date."
    Public m_sMsg_Only_dates_allowed As String = "Only dates allowed"
    Public m_sMsg_UC_DESCRIPTION As String = "DESCRIPTION"

    ''' <summary>
    ''' Load replaces these datasets with the Business.Management results, so the New DataSet values
    ''' are only placeholders. OnClosed saves each one's GetChanges, and row 0 of mdsSystemParam
    ''' holds GLControlAcctID.
    ''' </summary>
    Private mdsReportCategory As New DataSet
    Private mdsReportSubCategory As New DataSet
    Private mdsGLAccount As New DataSet
    Private mdsSystemParam As New DataSet
    Private mdsAccountingperiod As New DataSet
    ''' <summary>
    ''' Views over ReportCategory: mOperatorCashDropView keeps categoryType 'O' and mDailyDetailView
    ''' keeps msDailyDetail. Both sort by CategoryCode then CategoryHeading.
    ''' </summary>
    Private mOperatorCashDropView As New DataView
    Private mDailyDetailView As New DataView
    Private mDailySummaryView As New DataView
    Private mDailySummarySubView As New DataView
    ''' <summary>
    ''' Category type shown by the daily detail grid and written into rows edited there;
    ''' pbGuestLedger_Click sets "G" and pbCityLedger_Click sets "C", and the initial "G" matches
    ''' the guest ledger button.
    ''' </summary>
    Private msDailyDetail As String = "G"
    Private msReportCatID As Integer
    
    ''' <summary>
    ''' Untyped copy of the accounting periods (AcctPeriodID, StartDate, EndDate) that
    ''' grdAccountingPeriod binds to. Its columns are added only once, on the first setup, which
    ''' then sets mrSetup to False so later setup calls only pad rows.
    ''' </summary>
    Private mrTable As DataTable = New DataTable("mrTable")
    Private mrSetup As Boolean = True

    ''' <summary>
    ''' Chooses which grid GetEntryCount scans.
    ''' </summary>
    Private Enum eGRID
        OPERATORY_CASH_DROP
        DAILY_DETAIL
        DAILY_SUMMARY
        DAILY_SUMMARY_SUB
        GL_ACCOUNT
        GL_ACCOUNTING_PERIOD
    End Enum

    ''' <summary>
    ''' Items for cboGLAccountNo; entry 0 is a blank item with ID -1 that stands for no control
    ''' account.
    ''' </summary>
    Private marrGLAccount As ArrayList
#End Region
    ''' <summary>
    ''' Row index last reported by RowColChange; the overlap check in BeforeUpdate skips this row so
    ''' the row being edited is not compared with itself.
    ''' </summary>
    Private grdAccountingPeriodRow As Integer
    ''' <summary>
    ''' True after Load, Activated and Enter, and false after Deactivate, Leave, FormClosing and
    ''' OnClosed. Handlers cancel bad edits whatever its value but show a message only while it is
    ''' true, so edits committed while the form has no focus are rejected silently.
    ''' </summary>
    Private m_bFormHasFocus As Boolean

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    ''' <summary>
    ''' Counting starts at 1 for the value being entered, so callers treat a result above 1 as a
    ''' duplicate. Every row of the grid (RowCount) is compared, shown or not. With Option Compare
    ''' Text, the = comparison ignores case.
    ''' </summary>
    Private Function GetEntryCount(ByVal GRID_ID As eGRID, ByVal sEntry As String, ByVal iColumn As Integer) As Integer
        Dim I As Integer
        Dim iCount As Integer = 1
        
        Select Case GRID_ID
            Case eGRID.OPERATORY_CASH_DROP
                Do While I < grdOperatorCashDrop.RowCount
                    ' Cell text is trimmed and upper-cased and compared with the upper-cased
                    ' entry, which callers have already trimmed. Example: with cells "A1", "B2"
                    ' and " a1 " and entry "A1", the count is 1 + 2 = 3.
                    If UCase(Trim(UCase(Trim(grdOperatorCashDrop.Columns(iColumn).CellText(I))))) = UCase(sEntry) Then
                        iCount = iCount + 1
                    End If
                    I = I + 1
                Loop
            Case eGRID.DAILY_DETAIL
                Do While I < grdDailyDetail.RowCount
                    If UCase(Trim(UCase(Trim(grdDailyDetail.Columns(iColumn).CellText(I))))) = UCase(sEntry) Then
                        iCount = iCount + 1
                    End If
                    I = I + 1
                Loop
            Case eGRID.GL_ACCOUNT
                Do While I < grdGLAccount.RowCount
                    If UCase(Trim(UCase(Trim(grdGLAccount.Columns(iColumn).CellText(I))))) = UCase(sEntry) Then
                        iCount = iCount + 1
                    End If
                    I = I + 1
                Loop
            Case eGRID.GL_ACCOUNTING_PERIOD
                Do While I < grdAccountingPeriod.RowCount
                    ' Here the entry is trimmed but not upper-cased; under Option Compare Text the
                    ' match still ignores case.
                    If Trim(UCase(Trim(grdAccountingPeriod.Columns(iColumn).CellText(I)))) = Trim(sEntry) Then
                        iCount = iCount + 1
                    End If
                    I = I + 1
                Loop
        End Select
        
        GetEntryCount = iCount
    End Function


    ''' <summary>
    ''' All five datasets are fetched before any Setup method runs, because each Setup binds a grid
    ''' to them and getGuestLedgerAcctNumber reads both the GL and system parameter tables. The
    ''' focus flag is set only at the end, so validation raised while the grids are being bound
    ''' shows no messages.
    ''' </summary>
    Private Sub frmSetAccRep_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        mdsGLAccount = Business.Management.GetGLAccount
        mdsReportCategory = Business.Management.GetReportCategory
        mdsReportSubCategory = Business.Management.GetReportSubCategory
        mdsAccountingperiod = Business.Management.GetAccountingPeriod
        mdsSystemParam = Business.Management.GetSystemParam


        ' CurrentRows keeps deleted rows out of the view.
        mOperatorCashDropView = New DataView(mdsReportCategory.Tables(0), "categoryType = 'O'", _
                                    "CategoryCode,CategoryHeading", DataViewRowState.CurrentRows)


        SetupgrdOperatorCashDrop()
        SetupgrdDailyDetail()
        SetupgrdGLAccount()
        SetupgrdAccountingPeriod()
        getGuestLedgerAcctNumber()

        pbReload.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        m_bFormHasFocus = True
    End Sub
    ''' <summary>
    ''' Runs after the form has closed. The focus flag is cleared first so any validation raised by
    ''' the UpdateData calls below stays silent. Period edits are copied back, pending grid and
    ''' binding edits are committed, and then each dataset is saved in its own Try, so a failure on
    ''' one table is shown in a message box and the remaining tables are still saved.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)

        'Saving the changes in the Access object before existing
        m_bFormHasFocus = False
        Dim ds As DataSet
        Dim iX As Integer

        ' The row order in mrTable matches mdsAccountingperiod, because SetupgrdAccountingPeriod
        ' copied the rows over by index. Row iX is written back to dataset row iX; the rows it added
        ' to make 13 are added to the dataset.
        For iX = 0 To mrTable.Rows.Count - 1
            ' Padding rows that still lack either date match neither branch and are not saved.
            If iX < mdsAccountingperiod.Tables(0).Rows.Count Then
                mdsAccountingperiod.Tables(0).Rows(iX)("StartDate") = mrTable.Rows(iX).Item(1)
                mdsAccountingperiod.Tables(0).Rows(iX)("EndDate") = mrTable.Rows(iX).Item(2)
            ElseIf IsDate(mrTable.Rows(iX).Item(1)) AndAlso IsDate(mrTable.Rows(iX).Item(2)) Then
                ' A blank row the grid added to make 13 becomes a new period once it has its dates.
                mdsAccountingperiod.Tables(0).Rows.Add(mrTable.Rows(iX).Item(0), CDate(mrTable.Rows(iX).Item(1)), CDate(mrTable.Rows(iX).Item(2)))
            End If
        Next

        ' EndCurrentEdit and UpdateData push edits that are still in progress into the datasets;
        ' they must run before the HasChanges checks, or the last edited cell or row would not be
        ' saved.
        Me.BindingContext(mdsSystemParam, "SystemParam").EndCurrentEdit()
        grdDailyDetail.UpdateData()
        grdOperatorCashDrop.UpdateData()
        grdGLAccount.UpdateData()

        Try
            ' GetChanges holds only the added, modified and deleted rows, and UpdateDataSet
            ' receives them together with the table name.
            If mdsAccountingperiod.HasChanges Then
                ds = mdsAccountingperiod.GetChanges
                Business.Management.UpdateDataSet(ds, "AccountingPeriod")
            End If
        Catch ex As System.Exception
            MsgBox(m_sMsg_Caught_exception & ": " & ex.Message)
        End Try

        Try
            If mdsSystemParam.HasChanges Then
                ds = mdsSystemParam.GetChanges
                Business.Management.UpdateDataSet(ds, "SystemParam")
            End If
        Catch ex As System.Exception
            MsgBox(m_sMsg_Caught_exception & ": " & ex.Message)
        End Try

        Try
            If mdsReportCategory.HasChanges Then
                ds = mdsReportCategory.GetChanges
                Business.Management.UpdateDataSet(ds, "ReportCategory")
            End If
        Catch ex As System.Exception
            MsgBox(m_sMsg_Caught_exception & ": " & ex.Message)
        End Try

        Try
            If mdsReportSubCategory.HasChanges Then
                ds = mdsReportSubCategory.GetChanges
                Business.Management.UpdateDataSet(ds, "ReportSubCategory")
            End If
        Catch ex As System.Exception
            MsgBox(m_sMsg_Caught_exception & ": " & ex.Message)
        End Try

        Try
            If mdsGLAccount.HasChanges Then
                ds = mdsGLAccount.GetChanges
                Business.Management.UpdateDataSet(ds, "GLAccount")
            End If
        Catch ex As System.Exception
            MsgBox(m_sMsg_Caught_exception & ": " & ex.Message)
        End Try
        ' The base OnClosed is called last, so Closed event handlers run after the saves have been
        ' attempted.
        MyBase.OnClosed(e)

    End Sub

#Region "Setup OperatorCashDrop Grid"

    ''' <summary>
    ''' The grid is bound to the 'O' view. Display columns 0 to 3 are addressed by position, so the
    ''' hide, width and caption settings depend on the column order of the ReportCategory table.
    ''' </summary>
    Private Sub SetupgrdOperatorCashDrop()
        With grdOperatorCashDrop
            .DataSource = mOperatorCashDropView
            .DataMember = mdsReportCategory.Tables(0).TableName
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor
            .Splits(0).DisplayColumns(0).Visible = False 'ReportCategoryID
            'Setup Display Columns.
            .Splits(0).DisplayColumns(1).Width = 54 'CategoryCode
            .Splits(0).DisplayColumns(2).Width = 10 'CategoryType
            .Splits(0).DisplayColumns(2).Visible = False
            .Splits(0).DisplayColumns(3).Width = 175 'CategoryHeading
            ' Setup Headings
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = 2
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = 2
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = 2
            .Columns(1).Caption = m_sMsg_CODE
            .Columns(2).Caption = m_sMsg_TYPE
            .Columns(3).Caption = m_sMsg_CATEGORY_DESCRIPTION
        End With
    End Sub

    ''' <summary>
    ''' Runs when a row is committed; it requires the code and heading columns. The type column is
    ''' not checked because BeforeColUpdate fills it in.
    ''' </summary>
    Private Sub grdOperatorCashDrop_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdOperatorCashDrop.BeforeUpdate

        'if fields are empty, cancel update
        If grdOperatorCashDrop.Columns(1).Text = "" Or grdOperatorCashDrop.Columns(3).Text = "" Then
            If m_bFormHasFocus Then
                MsgBox(m_sMsg_All_fields_are_required, MsgBoxStyle.OkOnly, m_sMsg_Data_entry_error)
            End If
            e.Cancel = True
        End If
    End Sub

    Private Sub grdOperatorCashDrop_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdOperatorCashDrop.BeforeDelete
        Dim eResult As MsgBoxResult

        ' The hidden ID column is passed to NightAudit; a positive usage count blocks the delete
        ' before the user is asked to confirm.
        If NightAudit.OperatorRepCategoryUsed(CInt(grdOperatorCashDrop.Columns(0).Value)) > 0 Then
            MsgBox(m_sMsg_Category_in_use, MsgBoxStyle.Information, m_sMsg_DELETE_CANCELED)
            e.Cancel = True
            Exit Sub
        End If

        eResult = MsgBox(m_sMsg_Delete_Row, MsgBoxStyle.YesNo, m_sMsg_Caution)

        'Check if delete is approved
        If eResult <> MsgBoxResult.Yes Then
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Only edits to the code column are checked. When the code is unique, the type is set to "O"
    ''' so the row keeps matching the view filter; a row without that type would drop out of this
    ''' grid.
    ''' </summary>
    Private Sub grdOperatorCashDrop_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdOperatorCashDrop.BeforeColUpdate
        'When changing category code, reset value of categoryType to original
        If e.ColIndex = 1 Then
            'If Category Code is already in use for Operator Cash Drop Report, then cancel update.
            If GetEntryCount(eGRID.OPERATORY_CASH_DROP, Trim(grdOperatorCashDrop.Columns(1).Text), 1) > 1 Then
                If m_bFormHasFocus Then
                    MsgBox(m_sMsg_Category_in_use, MsgBoxStyle.OkOnly, m_sMsg_Data_entry_error)
                End If
                e.Cancel = True
            Else 'Set Category Type to "O"
                grdOperatorCashDrop.Columns(2).Text = "O"
            End If
        End If
    End Sub

#End Region

#Region "Setup Daily Detail Grid"
    ''' <summary>
    ''' The view is rebuilt on each call because msDailyDetail changes. DataSource is cleared and
    ''' ClearFields is called before rebinding so the grid rebuilds its columns for the new view.
    ''' The table is looked up by the name "ReportCategory", while the operator view uses Tables(0).
    ''' </summary>
    Private Sub SetupgrdDailyDetail()
        mDailyDetailView = New DataView(mdsReportCategory.Tables("ReportCategory"), _
                                     "categoryType = '" & msDailyDetail & "'", _
                                     "CategoryCode,CategoryHeading", DataViewRowState.CurrentRows)
        grdDailyDetail.DataSource = Nothing
        grdDailyDetail.ClearFields()
        grdDailyDetail.DataSource = mDailyDetailView
        grdDailyDetail.DataMember = mDailyDetailView.Table.TableName

        With grdDailyDetail
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor
            .Splits(0).DisplayColumns(0).Visible = False 'ReportCategoryID
            'Setup Display Columns.
            .Splits(0).DisplayColumns(1).Width = 54 'CategoryCode
            .Splits(0).DisplayColumns(2).Visible = False
            .Splits(0).DisplayColumns(3).Width = 175 'CategoryHeading
            ' Setup Headings
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = 2
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = 2
            .Columns(1).Caption = m_sMsg_CODE
            .Columns(3).Caption = m_sMsg_CATEGORY_DESCRIPTION
        End With
    End Sub

    Private Sub grdDailyDetail_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdDailyDetail.BeforeUpdate

        'if fields are empty, cancel update
        If grdDailyDetail.Columns(1).Text = "" Or grdDailyDetail.Columns(3).Text = "" Then
            If m_bFormHasFocus Then
                MsgBox(m_sMsg_All_fields_are_required, MsgBoxStyle.OkOnly, m_sMsg_Data_entry_error)
            End If
            e.Cancel = True
        End If
    End Sub

    Private Sub grdDailyDetail_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdDailyDetail.BeforeDelete
        Dim eResult As MsgBoxResult

        ' A positive usage count from NightAudit for the hidden category ID blocks the delete
        ' before confirmation is asked.
        If NightAudit.DetailRepCategoryUsed(CInt(grdDailyDetail.Columns(0).Value)) > 0 Then
            MsgBox(m_sMsg_Category_in_use, MsgBoxStyle.Information, m_sMsg_DELETE_CANCELED)
            e.Cancel = True
            Exit Sub
        End If

        eResult = MsgBox(m_sMsg_Delete_Row, MsgBoxStyle.YesNo, m_sMsg_Caution)

        'Check if delete is approved
        If eResult <> MsgBoxResult.Yes Then
            e.Cancel = True
        End If

    End Sub
    ''' <summary>
    ''' Stamps the current msDailyDetail into the type column so the row stays in the filtered view;
    ''' after City Ledger is clicked, codes entered here get type "C".
    ''' </summary>
    Private Sub grdDailyDetail_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdDailyDetail.BeforeColUpdate
        'When changing category code, reset value of categoryType to original
        If e.ColIndex = 1 Then
            'If Category Code is already in use, then cancel update.
            If GetEntryCount(eGRID.DAILY_DETAIL, Trim(grdDailyDetail.Columns(1).Text), 1) > 1 Then
                If m_bFormHasFocus Then
                    MsgBox(m_sMsg_Code_already_in_use, MsgBoxStyle.OkOnly, m_sMsg_Data_entry_error)
                End If
                e.Cancel = True
            Else 'Reset categoryType 
                grdDailyDetail.Columns(2).Text = msDailyDetail
            End If
        End If
    End Sub

#End Region

#Region "Setup GLAccount Grid"
    ''' <summary>
    ''' Bound directly to the GLAccount table rather than to a view, so every account row is shown;
    ''' column 0 is the hidden ID, and column 1 is the number that must be unique.
    ''' </summary>
    Private Sub SetupgrdGLAccount()
        With grdGLAccount
            .DataSource = mdsGLAccount.Tables("GLAccount")
            .DataMember = mdsGLAccount.Tables("GLAccount").TableName
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor
            .Splits(0).DisplayColumns(0).Visible = False 'GLAccountID
            'Setup Display Columns.
            .Splits(0).DisplayColumns(1).Width = 100 'GLAcctNumber
            .Splits(0).DisplayColumns(2).Width = 188 'description
            ' Setup Headings
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = 2
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = 2
            .Columns(1).Caption = m_sMsg_GL_ACCT
            .Columns(2).Caption = m_sMsg_UC_DESCRIPTION
        End With
    End Sub
    ''' <summary>
    ''' Both the account number and the description must be filled in before a row is accepted.
    ''' </summary>
    Private Sub grdGLAccount_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdGLAccount.BeforeUpdate

        'if fields are empty, cancel update
        If grdGLAccount.Columns(1).Text = "" Or grdGLAccount.Columns(2).Text = "" Then
            If m_bFormHasFocus Then
                MsgBox(m_sMsg_All_fields_are_required, MsgBoxStyle.OkOnly, m_sMsg_Data_entry_error)
            End If
            e.Cancel = True
        End If
    End Sub
    Private Sub grdGLAccount_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdGLAccount.BeforeDelete
        Dim eResult As MsgBoxResult

        ' Accounts that NightAudit reports as used in accounting codes cannot be deleted.
        If NightAudit.GLAcctUsedInAcctCodes(CInt(grdGLAccount.Columns(0).Value)) > 0 Then
            MsgBox(m_sMsg_GL_Account_in_use, MsgBoxStyle.Information, m_sMsg_DELETE_CANCELED)
            e.Cancel = True
            Exit Sub
        End If

        eResult = MsgBox(m_sMsg_Delete_Row, MsgBoxStyle.YesNo, m_sMsg_Caution)

        'Check if delete is approved
        If eResult <> MsgBoxResult.Yes Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Only the duplicate check on the account number applies; this table has no type column to
    ''' fill in.
    ''' </summary>
    Private Sub grdGLAccount_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdGLAccount.BeforeColUpdate
        If e.ColIndex = 1 Then
            'If GL Account Code is already in use, then cancel update.
            If GetEntryCount(eGRID.GL_ACCOUNT, Trim(grdGLAccount.Columns(1).Text), 1) > 1 Then
                If m_bFormHasFocus Then
                    MsgBox(m_sMsg_GL_Accounting_Code_already_in_use, MsgBoxStyle.OkOnly, m_sMsg_Data_entry_error)
                End If
                e.Cancel = True
            End If
        End If

    End Sub

#End Region

#Region "Setup AccountingPeriod Grid"
    ''' <summary>
    ''' Builds mrTable on the first call and pads it back to 13 rows on later calls. On the first
    ''' call every loaded period is copied in dataset order, which OnClosed depends on, and padding
    ''' rows get IDs iRows+1 to 13 with empty dates. Example: 10 loaded periods add rows with IDs
    ''' 11, 12 and 13.
    ''' </summary>
    Private Sub SetupgrdAccountingPeriod()
        Dim cAcctPeriod As DataColumn = New DataColumn
        Dim cStartDate As DataColumn = New DataColumn
        Dim cEndDate As DataColumn = New DataColumn

        Dim newRow As DataRow
        Dim iX As Integer, iRows As Integer

        iRows = 0

        ' For any employee whose ID is not 1, the new columns are made read-only before they are
        ' added. On later calls these DataColumn objects are never added, so the setting takes
        ' effect only on the first call.
        If Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            cAcctPeriod.ReadOnly = True
            cStartDate.ReadOnly = True
            cEndDate.ReadOnly = True
        End If

        If mrSetup Then
            cAcctPeriod.ColumnName = "AcctPeriodID"
            mrTable.Columns.Add(cAcctPeriod)
            cStartDate.ColumnName = "StartDate"
            mrTable.Columns.Add(cStartDate)
            cEndDate.ColumnName = "EndDate"
            mrTable.Columns.Add(cEndDate)
            For iX = 0 To mdsAccountingperiod.Tables(0).Rows.Count - 1
                newRow = mrTable.NewRow()
                newRow("AcctPeriodID") = mdsAccountingperiod.Tables(0).Rows(iX).Item("AcctPeriodID")
                newRow("StartDate") = mdsAccountingperiod.Tables(0).Rows(iX).Item("StartDate")
                newRow("EndDate") = mdsAccountingperiod.Tables(0).Rows(iX).Item("EndDate")
                mrTable.Rows.Add(newRow)
                iRows = iRows + 1
            Next

            'make sure there are 13 rows
            For iX = iRows To 12
                newRow = mrTable.NewRow()
                newRow("AcctPeriodID") = iX + 1
                newRow("StartDate") = ""
                newRow("EndDate") = ""
                mrTable.Rows.Add(newRow)
            Next iX

            mrSetup = False
        Else
            ' Pads from the grid's current row count; example: if a delete leaves 12 rows, one row
            ' with ID 13 is added.
            For iX = grdAccountingPeriod.Splits(0).Rows.Count To 12
                newRow = mrTable.NewRow()
                newRow("AcctPeriodID") = iX + 1
                newRow("StartDate") = ""
                newRow("EndDate") = ""
                mrTable.Rows.Add(newRow)
            Next iX

        End If

        ' Without add-new the grid never creates rows itself; rows come only from the copy and the
        ' padding above.
        grdAccountingPeriod.AllowAddNew = False
        With grdAccountingPeriod
            .DataSource = mrTable

            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor
            'Setup Display Columns.
            .Splits(0).DisplayColumns(1).Width = 75 'startDate
            .Splits(0).DisplayColumns(1).Width = 120 'startDate
            .Splits(0).DisplayColumns(2).Width = 120 'endDate
            ' Setup Headings
            .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = 2
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = 2
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = 2
            .Columns(0).Caption = m_sMsg_ACCT_PERIOD
            .Columns(1).Caption = m_sMsg_START_DATE
            .Columns(2).Caption = m_sMsg_END_DATE
            ' Dates are shown in the system's short date format.
            .Columns("StartDate").NumberFormat = "Short Date"
            .Columns("EndDate").NumberFormat = "Short Date"
        End With

    End Sub
    ''' <summary>
    ''' Requires both dates, then compares this row's start and end with every other filled row
    ''' among indexes 0 to 12. Both bounds are inclusive, so if another row spans day 1 to day 31 of
    ''' a month, a start or end on day 31 is rejected as an overlap.
    ''' </summary>
    Private Sub grdAccountingPeriod_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdAccountingPeriod.BeforeUpdate
        Dim iX As Integer

        'if fields are empty, cancel update
        If grdAccountingPeriod.Columns(1).Text = "" Or grdAccountingPeriod.Columns(2).Text = "" Then
            If m_bFormHasFocus Then
                MsgBox(m_sMsg_Both_dates_are_required, MsgBoxStyle.OkOnly, m_sMsg_Data_entry_error)
            End If
            e.Cancel = True
            Exit Sub
        End If


        'if start or end date is between any periods, cancel update
        iX = 0
        Do While iX <= 12  'for each period in dataset
            'if value exists
            If grdAccountingPeriod.Columns(1).CellValue(iX) IsNot DBNull.Value AndAlso CStr(grdAccountingPeriod.Columns(1).CellValue(iX)) <> "" Then
                'If it's not the row you are currently editing
                If iX <> grdAccountingPeriodRow Then
                    'if (value of startdate for current row) > (startdate of this period) and
                    '< (enddate of this period), then cancel update
                    If (CDate(grdAccountingPeriod.Columns(1).Value) >= CDate(grdAccountingPeriod.Columns(1).CellValue(iX))) And (CDate(grdAccountingPeriod.Columns(1).Value) <= CDate(grdAccountingPeriod.Columns(2).CellValue(iX))) Then
                        If m_bFormHasFocus Then
                            MsgBox(m_sMsg_Date_range_must_not_overlap)
                        End If
                        e.Cancel = True
                        Exit Sub
                    End If

                    'if (value of enddate for current row) > (startdate of this period) and
                    '< (enddate of this period), then cancel update
                    If (CDate(grdAccountingPeriod.Columns(2).Value) >= CDate(grdAccountingPeriod.Columns(1).CellValue(iX))) And (CDate(grdAccountingPeriod.Columns(2).Value) <= CDate(grdAccountingPeriod.Columns(2).CellValue(iX))) Then
                        If m_bFormHasFocus Then
                            MsgBox(m_sMsg_Date_range_must_not_overlap)
                        End If
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End If
            iX = iX + 1
        Loop

    End Sub
    ''' <summary>
    ''' Validates one date cell at a time. Any runtime error from here on, including a failed
    ''' conversion, jumps to ErrorHandler and cancels the edit.
    ''' </summary>
    Private Sub grdAccountingPeriod_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdAccountingPeriod.BeforeColUpdate
        Select Case e.ColIndex
            Case 1
                'If beginning date entered is >= ending date, cancel update
                On Error GoTo ErrorHandler
                If grdAccountingPeriod.Columns(1).Value <> "" Then
                    ' The converted value is discarded; the call is made only so that text that is
                    ' not a date raises an error that reaches ErrorHandler.
                    System.Convert.ToDateTime(grdAccountingPeriod.Columns(1).Value)
                End If

                ' Equal start and end dates pass this check. The comparison is skipped while the
                ' end date is still empty (DBNull, or "" in the blank rows added to make 13).
                If grdAccountingPeriod.Columns(2).Value Is DBNull.Value OrElse CStr(grdAccountingPeriod.Columns(2).Value) = "" OrElse CDate(grdAccountingPeriod.Columns(e.ColIndex).Text) <= CDate(grdAccountingPeriod.Columns(2).Value) Then
                    Exit Sub
                End If


                If m_bFormHasFocus Then
                    MsgBox(m_sMsg_Start_date_must_be_less_than_end_date)
                End If
                e.Cancel = True
                Exit Sub

            Case 2
                'If ending date entered is <= beginning date, cancel update
                On Error GoTo ErrorHandler
                ' Same conversion check for the end date; DBNull is skipped.
                If grdAccountingPeriod.Columns(2).Value IsNot DBNull.Value Then
                    System.Convert.ToDateTime(grdAccountingPeriod.Columns(e.ColIndex).Value)
                End If

                ' With no start date the end date is accepted; otherwise an end earlier than the
                ' start is rejected, and equal dates pass.
                If CStr(grdAccountingPeriod.Columns(1).Value) = "" OrElse CDate(grdAccountingPeriod.Columns(2).Text) >= CDate(grdAccountingPeriod.Columns(1).Value) Then
                    Exit Sub
                End If

                If m_bFormHasFocus Then
                    MsgBox(m_sMsg_Start_date_must_be_less_than_end_date)
                End If
                e.Cancel = True
                Exit Sub
        End Select
        Exit Sub

' Any error in either case ends here: the edit is cancelled and, if the form has focus, "Only
' dates allowed" is shown.
ErrorHandler:
        e.Cancel = True
        If m_bFormHasFocus Then
            MsgBox(m_sMsg_Only_dates_allowed)
        End If
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Re-runs setup in its padding branch, so the grid is back to 13 rows after a delete.
    ''' </summary>
    Private Sub grdAccountingPeriod_AfterDelete(ByVal sender As Object, ByVal e As EventArgs) Handles grdAccountingPeriod.AfterDelete
        SetupgrdAccountingPeriod()
    End Sub
    ''' <summary>
    ''' Remembers the current row for the overlap check in BeforeUpdate.
    ''' </summary>
    Private Sub grdAccountingPeriod_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles grdAccountingPeriod.RowColChange
        grdAccountingPeriodRow = grdAccountingPeriod.Row
    End Sub

#End Region

    ''' <summary>
    ''' Fills cboGLAccountNo with the blank -1 item followed by the GL accounts, then selects the
    ''' account whose ID (column 0) equals GLControlAcctID. If GLControlAcctID is DBNull or no
    ''' account matches, the combo keeps its default selection. Called from Load and from
    ''' pbReload_Click after the GL data is fetched again.
    ''' </summary>
    Private Sub getGuestLedgerAcctNumber()
        marrGLAccount = Utility.BuildComboArray("GLAccount", "Description", "GLAccountID", "GLAcctNumber", "", "", "", True)
        marrGLAccount.Insert(0, New ComboArray("", -1))

        With cboGLAccountNo
            .DataSource = marrGLAccount
            .DisplayMember = "Description"
            .ValueMember = "ID"
            AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
        End With

        Dim I As Integer

        For I = 0 To mdsGLAccount.Tables(0).Rows.Count - 1
            ' The DBNull test does not depend on I, so it ends the loop on its first pass when no
            ' control account is set.
            If mdsSystemParam.Tables(0).Rows(0).Item("GLControlAcctID") Is System.Convert.DBNull Then
                Exit For
            ElseIf mdsGLAccount.Tables(0).Rows(I).Item(0) = mdsSystemParam.Tables(0).Rows(0).Item("GLControlAcctID") Then
                cboGLAccountNo.SelectedValue = CInt(mdsGLAccount.Tables(0).Rows(I).Item(0))
                Exit Sub
            End If
        Next I

    End Sub

    ''' <summary>
    ''' The -1 blank item clears GLControlAcctID to DBNull, and any other item stores its ID;
    ''' OnClosed saves the change with the rest of SystemParam.
    ''' </summary>
    Private Sub cboGLAccountNo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGLAccountNo.SelectionChangeCommitted
        If cboGLAccountNo.SelectedValue = -1 Then
            mdsSystemParam.Tables(0).Rows(0).Item("GLControlAcctID") = System.Convert.DBNull
        Else
            mdsSystemParam.Tables(0).Rows(0).Item("GLControlAcctID") = cboGLAccountNo.SelectedValue
        End If
    End Sub

    ''' <summary>
    ''' Switches the daily detail grid to type "G", swaps the two button images and rebuilds the
    ''' view; the City Ledger handler below does the same with "C".
    ''' </summary>
    Private Sub pbGuestLedger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbGuestLedger.Click
        msDailyDetail = "G"
        pbGuestLedger.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbGuestLedger_B")
        pbCityLedger.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCityLedger_G")
        SetupgrdDailyDetail()
    End Sub

    Private Sub pbCityLedger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCityLedger.Click
        msDailyDetail = "C"
        pbCityLedger.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCityLedger_B")
        pbGuestLedger.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbGuestLedger_G")
        SetupgrdDailyDetail()
    End Sub

    ''' <summary>
    ''' Pending GL changes are saved first so fetching again does not discard them. The dataset is
    ''' then fetched again, the grid's cell styles and fields are cleared, and the grid and combo
    ''' are rebuilt against the new dataset.
    ''' </summary>
    Private Sub pbReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbReload.Click
        Try
            If mdsGLAccount.HasChanges Then
                Dim ds As DataSet = mdsGLAccount.GetChanges
                Business.Management.UpdateDataSet(ds, "GLAccount")
            End If
        Catch ex As System.Exception
            MsgBox(m_sMsg_Caught_exception & ": " & ex.Message)
        End Try

        mdsGLAccount.Clear()
        mdsGLAccount = Business.Management.GetGLAccount
        grdGLAccount.ClearCellStyle(C1.Win.C1TrueDBGrid.CellStyleFlag.AllCells)
        grdGLAccount.ClearFields()
        SetupgrdGLAccount()
        getGuestLedgerAcctNumber()


    End Sub

    ''' <summary>
    ''' Hover effect: the button image changes on mouse enter and goes back on mouse leave.
    ''' </summary>
    Private Sub pbReload_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbReload.MouseEnter
        pbReload.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbReload_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbReload.MouseLeave
        pbReload.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub


    ''' <summary>
    ''' These five handlers keep m_bFormHasFocus in step with activation and focus, so validation
    ''' messages appear only while the user is working in this form.
    ''' </summary>
    Private Sub frmSetAccRep_Activated(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        m_bFormHasFocus = True
    End Sub

    Private Sub frmSetAccRep_Closing(ByVal Sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        m_bFormHasFocus = False

    End Sub

    Private Sub frmSetAccRep_Deactivate(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        m_bFormHasFocus = False
    End Sub

    Private Sub frmSetAccRep_Enter(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        m_bFormHasFocus = True
    End Sub
    Private Sub frmSetAccRep_Leave(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        m_bFormHasFocus = False
    End Sub

    ''' <summary>
    ''' Redraws the operator grid after a row has been removed from its view.
    ''' </summary>
    Private Sub grdOperatorCashDrop_AfterDelete(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdOperatorCashDrop.AfterDelete
        grdOperatorCashDrop.Refresh()
    End Sub

End Class
