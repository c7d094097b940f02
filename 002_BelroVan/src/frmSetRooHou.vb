' Maintains house accounts in two editable grids: grdGuest is bound to accounts loaded with
' GuestLedger = 1 and grdCity to those with GuestLedger = 0. Load fills both DataTables, binds and
' formats the grids, and makes the city grid read-only for every employee except ID 1. Grid events
' check each edit as it happens: codes must be non-empty and unique within their grid,
' descriptions must be non-empty, and an account that appears in the cashiering log cannot be
' deleted. Nothing is written to the database until OnClosed, which drops rows left without a code
' and then saves the city table before the guest table. The m_bFormHasFocus flag, kept by the
' focus and visibility handlers, decides whether a failed check shows a message box or is
' cancelled silently. Option Compare Text makes every string "=" in this file ignore case.
Option Compare Text

Imports C1.Win.C1TrueDBGrid
Imports BelroVan.Business

Public Class frmSetRooHou
    ''' <summary>
    ''' Each table is bound to its grid in the Setup routines, so grid edits go straight into these
    ''' rows and are saved together in OnClosed.
    ''' </summary>
    Dim dtHouseGuest As DataTable = New DataTable
    Dim dtHouseCity As DataTable = New DataTable

    Public m_sMsg_35_Error_saving_House_account_records As String = "Error saving House account records."
    Public m_sMsg_10_UC_HOUSE_ACCT As String = "HOUSE ACCT"
    Public m_sMsg_11_UC_DESCRIPTION As String = "DESCRIPTION"
    Public m_sMsg_26_Account_field_is_required As String = "Account field is required."
    Public m_sMsg_16_Data_entry_error As String = "Data entry error"
    Public m_sMsg_34_Duplicate_Entries_are_not_allowed As String = "Duplicate Entries are not allowed."
    Public m_sMsg_27_Please_enter_an_Account_ID As String = "Please enter an Account ID."
    Public m_sMsg_27_Please_enter_a_description As String = "Please enter a description."
    Public m_sMsg_11_Delete_Row As String = "Delete Row?"
    Public m_sMsg_8_Caution As String = "Caution!"
    Public m_sMsg_31_Can_not_delete_Account_in_use As String = "Can not delete. Account in use."
    Public m_sMsg_12_Delete_error As String = "Delete error"
    Public m_sMsg_23_Can_not_delete_account As String = "Can not delete account."
    Public m_sMsg_33_Please_enter_a_valid_Description As String = "Please enter a valid Description."
    Public m_sMsg_4_UC_CLED As String = "CLED"
    Public m_sMsg_28_Can_not_delete_system_codes As String = "Can not delete system codes."
    Public m_sMsg_14_Delete_failed As String = "Delete failed."

    ''' <summary>
    ''' Counts the grdCity code cells among the first VisibleRows rows that equal sEntry, then adds
    ''' one if the cell being edited matches. Because the current row is not skipped, a visible
    ''' current row can be counted both from its cell text and from its live editor text.
    ''' </summary>
    Private Function GetEntryCount(ByVal sEntry As String, ByVal iColumn As Integer) As Integer
        Dim i As Integer = 0
        Dim iCount As Integer = 0

        While i < grdCity.VisibleRows
            If Trim(UCase(Trim(grdCity.Columns(1).CellText(i)))) = UCase(sEntry) Then iCount = iCount + 1
            i = i + 1
        End While

        If Trim(UCase(Trim(grdCity.Columns(1).Text))) = UCase(sEntry) Then iCount = iCount + 1

        Return iCount
    End Function

    Private Function GetEntryCountCity(ByVal sEntry As String, ByVal iColumn As Integer) As Integer
        Dim i As Integer = 0
        Dim iCount As Integer = 0

        ' Scans every row except the current one. For example, if the codes are "ABC" and "DEF"
        ' and "abc" is typed into row 1, row 0 adds 1 and the live Text check adds 1, giving 2,
        ' which the caller reports as a duplicate.
        While i < grdCity.RowCount
            If i <> grdCity.Row AndAlso Trim(UCase(Trim(grdCity.Columns(1).CellText(i)))) = UCase(sEntry) Then iCount = iCount + 1
            i = i + 1
        End While

        If Trim(UCase(Trim(grdCity.Columns(1).Text))) = UCase(sEntry) Then iCount = iCount + 1

        Return iCount
    End Function
    Private Function GetEntryCountGuest(ByVal sEntry As String, ByVal iColumn As Integer) As Integer
        Dim i As Integer = 0
        Dim iCount As Integer = 0

        ' Every row of the grid (RowCount) but the one being edited is compared, using its cell text.
        While i < grdGuest.RowCount
            If i <> grdGuest.Row AndAlso Trim(UCase(Trim(grdGuest.Columns(1).CellText(i)))) = UCase(sEntry) Then iCount = iCount + 1
            i = i + 1
        End While

        If Trim(UCase(Trim(grdGuest.Columns(1).Text))) = UCase(sEntry) Then iCount = iCount + 1

        Return iCount
    End Function
    Private Sub frmSetRooHou_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs before the grids are set up, so the captions read from the m_sMsg fields in the
        ' Setup routines are the values those fields hold after this call.
        Translate.TranslateForm(Me)

        dtHouseCity = Tables.HouseAccount("WHERE GuestLedger = 0 ORDER BY HouseAcctCode")
        dtHouseGuest = Tables.HouseAccount("WHERE GuestLedger = 1 ORDER BY HouseAcctCode")
        SetupgrdGuest()
        SetupgrdCity()

        ' Only the city grid is locked here; the guest grid stays editable for every employee.
        If Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            grdCity.AllowAddNew = False
            grdCity.AllowDelete = False
            grdCity.AllowUpdate = False
        End If
        m_bFormHasFocus = True
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        Dim r As Integer, bDone As Boolean = False, bBad As Boolean = False '16.0.12

        m_bFormHasFocus = False
        ' Commits any pending cell edit into the DataTables before the scan below. m_bFormHasFocus
        ' is already False at this point, so a failed check during this commit cancels without
        ' showing a message.
        grdGuest.UpdateData()
        grdCity.UpdateData()

        ' Removes one row with a null or blank code per pass and restarts with Exit For, because
        ' RemoveAt shifts the later indices and changes Rows.Count. The loop ends after a full
        ' pass that removes nothing. Deleted rows are skipped because their fields cannot be read.
        ' RemoveAt takes a row out of the table rather than marking it Deleted.
        While Not bDone
            bBad = False
            For r = 0 To dtHouseGuest.Rows.Count - 1
                If dtHouseGuest.Rows(r).RowState <> DataRowState.Deleted Then
                    If (dtHouseGuest.Rows(r).Item("HouseAcctCode") Is DBNull.Value) Then
                        bDone = False
                        bBad = True
                        dtHouseGuest.Rows.RemoveAt(r)
                        Exit For
                    ElseIf dtHouseGuest.Rows(r).Item("HouseAcctCode") = "" Then
                        bDone = False
                        dtHouseGuest.Rows.RemoveAt(r)
                        bBad = True
                        Exit For
                    End If
                End If
            Next r

            If Not bBad Then
                bDone = True
            End If
        End While
        bDone = False
        bBad = False
        While Not bDone
            bBad = False
            For r = 0 To dtHouseCity.Rows.Count - 1
                If dtHouseCity.Rows(r).RowState <> DataRowState.Deleted Then
                    If dtHouseCity.Rows(r).Item("HouseAcctCode") Is DBNull.Value Then
                        bDone = False
                        bBad = True
                        dtHouseCity.Rows.RemoveAt(r)
                        Exit For
                    ElseIf dtHouseCity.Rows(r).Item("HouseAcctCode") = "" Then
                        bDone = False
                        bBad = True
                        dtHouseCity.Rows.RemoveAt(r)
                        Exit For
                    End If
                End If
            Next r
            If Not bBad Then
                bDone = True
            End If
        End While

        ' The city table is saved first. If that save fails, its pending changes are rejected and
        ' Return skips both the guest save and MyBase.OnClosed, so the base Closed handling does
        ' not run.
        Try
            Tables.Update(dtHouseCity)
        Catch oEx As Exception
            ExceptionHandler.CatchError(oEx, "updating House Accounts", True)
            dtHouseCity.RejectChanges()
            ' Shows ExceptionHandler.Message, which is read after CatchError has been given the
            ' exception.
            MsgBox(ExceptionHandler.Message, , m_sMsg_35_Error_saving_House_account_records)
            Return
        End Try
        Try
            Tables.Update(dtHouseGuest)
        Catch oEx As Exception
            ExceptionHandler.CatchError(oEx, "updating House Accounts", True)
            dtHouseGuest.RejectChanges()
            MsgBox(ExceptionHandler.Message, , m_sMsg_35_Error_saving_House_account_records)
            Return
        End Try
        MyBase.OnClosed(e)
    End Sub


    Sub SetupgrdGuest()

        ' The grid code below refers to the bound columns by index: 0, 3 and 4 are hidden, 1 holds
        ' the account code and 2 the description. This order comes from the columns
        ' Tables.HouseAccount returns.
        grdGuest.DataSource = dtHouseGuest
        With grdGuest
            .HeadingStyle.BackColor = GridHeaderBkgrColor
            .HeadingStyle.ForeColor = GridHeaderTextColor
            .RecordSelectorStyle.BackColor = GridIndicatorColColor
            .Splits(0).DisplayColumns(1).Style.BackColor = GridFrozenColColor
            .BackColor = GridBkgrColor
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 65
            .Splits(0).DisplayColumns(2).Width = 233
            .Splits(0).DisplayColumns(3).Visible = False
            .Splits(0).DisplayColumns(4).Visible = False
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Columns(1).Caption = m_sMsg_10_UC_HOUSE_ACCT
            .Columns(1).DataWidth = 6

                .Columns(2).Caption = m_sMsg_11_UC_DESCRIPTION
                .Columns(2).DataWidth = 30

            .Splits(0).ColumnCaptionHeight = 30


        End With

    End Sub

    Private Sub grdGuest_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdGuest.BeforeUpdate
        ' Row-level check before a row is committed. Cancelling keeps the row in edit until both
        ' code and description are filled in.
        If Trim(grdGuest.Columns(1).Text) = "" Or Trim(grdGuest.Columns(2).Text) = "" Then
            If m_bFormHasFocus Or Me.Focused Then MsgBox(m_sMsg_26_Account_field_is_required, , m_sMsg_16_Data_entry_error)
            e.Cancel = True
        End If
    End Sub

    Private Sub grdGuest_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdGuest.BeforeColUpdate
        ' The duplicate check runs before the blank check. When the code is accepted, it is stored
        ' trimmed and upper-cased.
        If e.ColIndex = 1 Then
            ' The helper counts the cell being edited once through its final Columns(1).Text
            ' check, so a result above 1 means another row holds the same code. The
            ' match ignores case.
            If GetEntryCountGuest(UCase(Trim(grdGuest.Columns(1).Text)), 1) > 1 Then
                If m_bFormHasFocus Or Me.Focused Then MsgBox(m_sMsg_34_Duplicate_Entries_are_not_allowed, vbInformation, m_sMsg_16_Data_entry_error)
                e.Cancel = True
            ElseIf Trim(grdGuest.Columns(1).Text) = "" Then
                If m_bFormHasFocus Or Me.Focused Then MsgBox(m_sMsg_27_Please_enter_an_Account_ID)
                e.Cancel = True
            Else
                grdGuest.Columns(1).Text = UCase(Trim(grdGuest.Columns(1).Text))
                ' Sets hidden column 3 to the same value as the GuestLedger = 1 filter this table
                ' was loaded with; the city handler sets "0".
                grdGuest.Columns(3).Text = "1"
            End If
        ElseIf e.ColIndex = 2 Then
            If Trim(grdGuest.Columns(2).Text) = "" Then
                If m_bFormHasFocus Or Me.Focused Then MsgBox(m_sMsg_27_Please_enter_a_description)
                e.Cancel = True
            Else
                grdGuest.Columns(3).Text = "1"
            End If
        End If
    End Sub

    Private Sub grdGuest_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdGuest.BeforeColEdit
        ' Outside add-new mode, the code column of an existing guest row cannot be edited; only a
        ' new row takes a code.
        If grdGuest.AddNewMode = AddNewModeEnum.NoAddNew Then
            If grdGuest.Col = 1 Then e.Cancel = True
        End If
    End Sub
    Private Sub grdGuest_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdGuest.BeforeDelete
        Dim iId As Integer

        If MsgBox(m_sMsg_11_Delete_Row,
                MsgBoxStyle.YesNo, m_sMsg_8_Caution) <> vbYes Then
            e.Cancel = True
            Return
        End If

        Try
            ' When this text cannot be converted to Integer, as with a blank ID, the handler
            ' returns without cancelling, so the delete goes ahead with no usage check.
            iId = grdGuest.Columns("HouseAcctID").Text
        Catch
            Return
        End Try

        Try
            ' Any cashiering log row that refers to this ID blocks the delete. If the lookup
            ' itself fails, the delete is also cancelled.
            If Tables.CashieringTransLog("where HouseAcctID = " & iId, False, "").Rows.Count > 0 Then
                MsgBox(m_sMsg_31_Can_not_delete_Account_in_use, , m_sMsg_12_Delete_error)
                e.Cancel = True
            End If
        Catch
            MsgBox(m_sMsg_23_Can_not_delete_account, , m_sMsg_12_Delete_error)
            e.Cancel = True
        End Try

    End Sub

    Sub SetupgrdCity()
        With grdCity
            .DataSource = dtHouseCity
            .HeadingStyle.BackColor = GridHeaderBkgrColor
            .HeadingStyle.ForeColor = GridHeaderTextColor
            .RecordSelectorStyle.BackColor = GridIndicatorColColor
            .Splits(0).DisplayColumns(1).Style.BackColor = GridFrozenColColor
            .BackColor = GridBkgrColor
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 65
            .Splits(0).DisplayColumns(2).Width = 233
            .Splits(0).DisplayColumns(3).Visible = False
            .Splits(0).DisplayColumns(4).Visible = False
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Columns(1).Caption = m_sMsg_10_UC_HOUSE_ACCT
            .Columns(1).DataWidth = 6

                .Columns(2).Caption = m_sMsg_11_UC_DESCRIPTION
                .Columns(2).DataWidth = 30
            .Splits(0).ColumnCaptionHeight = 30
        End With

    End Sub

    Private Sub grdCity_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdCity.BeforeUpdate
        If Trim(grdCity.Columns(1).Text) = "" Or Trim(grdCity.Columns(2).Text) = "" Then
            If m_bFormHasFocus Or Me.Focused Then MsgBox(m_sMsg_26_Account_field_is_required, , m_sMsg_16_Data_entry_error)
            e.Cancel = True
        End If
    End Sub
    Private Sub grdCity_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdCity.BeforeColUpdate
        If e.ColIndex = 1 Then
            If GetEntryCountCity(UCase(Trim(grdCity.Columns(1).Text)), 1) > 1 Then
                ' The message and clearing of the cell happen only while the form holds focus; the
                ' edit is cancelled either way.
                If m_bFormHasFocus Or Me.Focused Then
                    MsgBox(m_sMsg_34_Duplicate_Entries_are_not_allowed, vbInformation, m_sMsg_16_Data_entry_error)
                    grdCity.Columns(1).Text = String.Empty
                End If
                e.Cancel = True
            ElseIf Trim(grdCity.Columns(1).Text) = "" Then
                If m_bFormHasFocus Or Me.Focused Then MsgBox(m_sMsg_27_Please_enter_an_Account_ID)
                e.Cancel = True
            Else
                grdCity.Columns(1).Text = UCase(Trim(grdCity.Columns(1).Text))
                grdCity.Columns(3).Text = "0"
            End If
        ElseIf e.ColIndex = 2 Then
            If Trim(grdCity.Columns(2).Text) = "" Then
                If m_bFormHasFocus Or Me.Focused Then MsgBox(m_sMsg_33_Please_enter_a_valid_Description)
                e.Cancel = True
            Else
                grdCity.Columns(3).Text = "0"
            End If
        End If

    End Sub

    Private Sub grdCity_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdCity.BeforeColEdit
        ' Outside add-new mode, only the code matching m_sMsg_4_UC_CLED is locked against editing.
        ' Because of Option Compare Text, "cled" also matches. Other city codes can be renamed.
        If grdCity.AddNewMode = AddNewModeEnum.NoAddNew Then
            If grdCity.Col = 1 Then
                If grdCity.Columns(1).Text = m_sMsg_4_UC_CLED Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub
    Private Sub grdCity_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdCity.BeforeDelete
        Dim iId As Integer

        ' System codes are refused before the confirmation prompt, so the user is never asked
        ' about a row that cannot be deleted. The "True" comparison ignores case.
        If grdCity.Columns("IsSystemCode").Text = "True" Then
            MsgBox(m_sMsg_28_Can_not_delete_system_codes, , m_sMsg_14_Delete_failed)
            e.Cancel = True
            Return
        End If

        If MsgBox(m_sMsg_11_Delete_Row,
                MsgBoxStyle.YesNo, m_sMsg_8_Caution) <> vbYes Then
            e.Cancel = True
            Return
        End If

        Try
            iId = grdCity.Columns("HouseAcctID").Text
        Catch
            Return
        End Try

        Try
            If Tables.CashieringTransLog("where HouseAcctID = " & iId, False, "").Rows.Count > 0 Then
                MsgBox(m_sMsg_31_Can_not_delete_Account_in_use, , m_sMsg_12_Delete_error)
                e.Cancel = True
            End If
        Catch
            MsgBox(m_sMsg_23_Can_not_delete_account, , m_sMsg_12_Delete_error)
            e.Cancel = True
        End Try

    End Sub

    ''' <summary>
    ''' Set True on Enter, MdiChildActivate and when the form becomes visible, and False on
    ''' Deactivate, Leave, Validating, FormClosing, when hidden, and at the start of OnClosed. The
    ''' validation handlers check it, together with Me.Focused, before showing a message box.
    ''' </summary>
    Private m_bFormHasFocus As Boolean

    Private Sub frmSetRooHou_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        m_bFormHasFocus = False
    End Sub

    Private Sub frmSetRooHou_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        m_bFormHasFocus = True
    End Sub

    Private Sub frmSetRooHou_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        m_bFormHasFocus = False
    End Sub

    Private Sub frmSetRooHou_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        m_bFormHasFocus = False
    End Sub

    Private Sub frmSetRooHou_MdiChildActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MdiChildActivate
        m_bFormHasFocus = True
    End Sub

    Private Sub frmSetRooHou_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        m_bFormHasFocus = False
    End Sub

    Private Sub frmSetRooHou_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Follows visibility directly, so hiding the form stops validation messages and showing it
        ' turns them back on.
        If Me.Visible Then
            m_bFormHasFocus = True
        Else
            m_bFormHasFocus = False
        End If
    End Sub

End Class
