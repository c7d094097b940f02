' Maintains owner category codes and, for the category selected in the upper grid, the management
' fee rows tied to accounting codes. Load fetches the category, account-code and fee tables, binds
' the account-code drop-down, then lays out the category grid and the fee grid. Moving within the
' category grid saves both grids and, when the save succeeds, reloads the fee grid filtered to the
' newly current category. Closing the form saves too. Option Compare Text makes string comparisons
' here ignore case.
Option Compare Text
Imports C1.Win.C1TrueDBGrid
Imports System.Data.SqlClient
Imports System.Globalization
Imports BelroVan.Business
Partial Public Class frmAccOwn_Setup
    ''' <summary>
    ''' Captions and message texts for grid headings and message boxes. They are read each time a
    ''' grid is laid out or a box is shown, so a changed value takes effect on its next use.
    ''' </summary>
    Public m_sMsg_ACCOUNTING_CODE As String = "ACCOUNTING CODE"
    Public m_sMsg_DESCRIPTION As String = "DESCRIPTION"
    Public m_sMsg_FLAT_AMOUNT As String = "FLAT AMOUNT"
    Public m_sMsg_ONE_TIME_CH As String = "ONE TIME CH"
    Public m_sMsg_CATEGORY_CODE As String = "CATEGORY CODE"
    Public m_sMsg_Caught_exception As String = "Caught exception"
    Public m_sMsg_Delete_Category_code As String = "Delete Category code?"
    Public m_sMsg_Confirm_Delete As String = "Confirm Delete"
    Public m_sMsg_Category_code_is_only_4_characters As String = "Category code is only 4 characters"
    Public m_sMsg_Data_entry_error As String = "Data entry error"
    Public m_sMsg_Delete_Managment_Fee As String = "Delete Managment Fee ?"
    Public m_sMsg_Management_Fees_For As String = "Management Fees For"
    Public m_sMsg_ As String = ""

    Dim dtAccCodes As DataTable
    ''' <summary>
    ''' Starts as an empty view. Load replaces it with a view over a fresh account-code fetch before
    ''' SetupCombo binds it.
    ''' </summary>
    Dim dvAccCodes As DataView = New DataView
    Dim blnLoadingForm As Boolean

    Dim mblnAddNew As Boolean = True
    Dim mintCurrentRow As Integer
    Dim mintMgmtFeeID As Integer
    Dim mintMgmtCatCodeID As Integer
    ''' <summary>
    ''' SaveAll sets this to False before updating and to True only when both table updates finish
    ''' without an exception. RowColChange reads it to decide whether to reload fees.
    ''' </summary>
    Dim mblnSaveOk As Boolean

    Dim dtCategoryCode As DataTable
    Dim dtAccCode As DataTable
    Dim dtManFee As DataTable
    ''' <summary>
    ''' The filtered fee table bound to grdManFees. SaveAll writes it back, and it is replaced on
    ''' every SetupGrdManFee call.
    ''' </summary>
    Dim dtToGrManFee As DataTable

    Private Sub frmAccOwn_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        dtCategoryCode = Globals.Tables.CategoryCode("")
        dtAccCode = BelroVan.Business.Owner.GetAcctMgtmFeeCodes()
        dtManFee = Globals.Tables.ManFee("")
        dvAccCodes = New DataView(BelroVan.Business.Owner.GetAcctMgtmFeeCodes())

        '***************** Setup the combo box ********************************
        SetupCombo()
        '***************** Setup the Grid   ***********************************
        SetupGrdCategoryCode()
        ' Runs last because it reads the current row of grdCategoryCode and attaches cboAccCodes
        ' to column 3. The calls just above set up both of these.
        SetupGrdManFee()
    End Sub

    ''' <summary>
    ''' Builds the fee filter from the id in hidden column 0 of the current category row. For
    ''' example, id 12 gives "where OwnerCatCodeId=12". With no category rows the filter stays
    ''' empty.
    ''' </summary>
    Private Sub SetupGrdManFee()
        Dim dtManFee As DataTable
        Dim sFilter As String = ""
        Dim intCatCodeId As Integer
        If dtCategoryCode.Rows.Count > 0 Then
            ' If the id text does not parse, for example on a blank new row, intCatCodeId stays 0
            ' and the filter becomes "where OwnerCatCodeId=0".
            Integer.TryParse(Trim(grdCategoryCode.Columns(0).Text), intCatCodeId)
            sFilter = "where OwnerCatCodeId=" & intCatCodeId.ToString(CultureInfo.InvariantCulture)
        End If

        With grdManFees
            ' Replaces the bound table, so any unsaved fee edits in the old one are dropped.
            ' RowColChange therefore calls SaveAll before this.
            dtToGrManFee = Globals.Tables.ManFee(sFilter)
            grpManFees.Text = m_sMsg_Management_Fees_For & " " & Trim(grdCategoryCode.Columns(1).Text)
            .DataSource = dtToGrManFee
            .Splits(0).DisplayColumns(3).DropDownList = True
            .Columns(3).DropDown = cboAccCodes
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor

            ' Columns are addressed by position. The layout relies on the fee table holding three
            ' ids first, then account code, description, percent, flat amount and the one-time
            ' flag. ComboSelect writes by the same positions.
            .Splits(0).DisplayColumns(0).Visible = False        '** Management Fee Id
            .Splits(0).DisplayColumns(1).Visible = False        '** Owner Category Code Id
            .Splits(0).DisplayColumns(2).Visible = False        '** Account codeID
            .Splits(0).DisplayColumns(3).Width = 100            '** Account Code
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).Width = 60
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).Width = 60
            .Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(7).Visible = False
            .Splits(0).DisplayColumns(7).Width = 60
            .Columns(3).Caption = m_sMsg_ACCOUNTING_CODE
            .Columns(4).Caption = m_sMsg_DESCRIPTION
            .Columns(5).Caption = "%"
            .Columns(6).Caption = m_sMsg_FLAT_AMOUNT
            .Columns(7).Caption = m_sMsg_ONE_TIME_CH
            .Splits(0).ColumnCaptionHeight = 30
            ' Shows the one-time flag as a checkbox, matching the Boolean False that ComboSelect
            ' writes into column 7.
            .Columns(7).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.CheckBox
        End With
    End Sub

    Private Sub SetupGrdCategoryCode()
        With grdCategoryCode
            .DataSource = dtCategoryCode
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor

            ' Column 0 holds the id that SetupGrdManFee and ComboSelect read. Column 1 is the code
            ' that BeforeUpdate limits. RowColChange tests column 2, the description, for
            ' blankness.
            .Splits(0).DisplayColumns(0).Visible = False            '** OwnerCatCodeId
            .Splits(0).DisplayColumns(1).Width = 100                '** Category Code
            .Splits(0).DisplayColumns(2).Width = 200                '** Description

            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Columns(1).Caption = m_sMsg_CATEGORY_CODE
            .Columns(2).Caption = m_sMsg_DESCRIPTION
            .Splits(0).ColumnCaptionHeight = 30
            .Splits(0).DisplayColumns(1).DropDownList = True

        End With
    End Sub

    Private Sub SetupCombo()
        With cboAccCodes
            .DataSource = dvAccCodes
            .DisplayMember = "ComboDesc"
            .ValueMember = "AcctCodeId"
            .ValueTranslate = True
            ' Only column 1 stays visible, widened to fill the 400-pixel drop-down with no
            ' horizontal scroll bar or headers.
            .DisplayColumns(0).Visible = False      '** Acct Code ID
            .DisplayColumns(2).Visible = False      '** Desc
            .DisplayColumns(3).Visible = False      '** LinkerType
            .DisplayColumns(4).Visible = False      '** LinkerID
            .DisplayColumns(5).Visible = False      '** SummableCode
            .DisplayColumns(1).Width = 400
            .Width = 400
            .HScrollBar.Style = ScrollBarStyleEnum.None
            .ColumnHeaders = False
            .CausesValidation = True
            AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
        End With
    End Sub

    ''' <summary>
    ''' Runs after the form has already closed, so a failed save here is only reported in a message
    ''' box and cannot stop the close.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        SaveAll()
        MyBase.OnClosed(e)
    End Sub

    Private Sub grdCategoryCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCategoryCode.Click
    End Sub

    Private Sub SaveAll()
        ' UpdateData pushes any cell still being edited into the bound tables. Without it, an edit
        ' in progress would be missing from the update.
        grdCategoryCode.UpdateData()
        grdManFees.UpdateData()

        mblnSaveOk = False
        Try
            ' If the category update throws, the fee update is never attempted and mblnSaveOk
            ' stays False.
            Globals.Tables.Update(dtCategoryCode)
            Globals.Tables.Update(dtToGrManFee)
            mblnSaveOk = True
        Catch ex As Exception
            ' Errors are shown, and mblnSaveOk tells callers whether the save succeeded.
            MsgBox(m_sMsg_Caught_exception & ": " & ex.Message)
        End Try
    End Sub

    Private Sub grdCategoryCode_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdCategoryCode.BeforeDelete
        ' Answering No cancels the grid's delete, so the row stays in dtCategoryCode.
        If MsgBox(m_sMsg_Delete_Category_code, MsgBoxStyle.YesNo, m_sMsg_Confirm_Delete) = MsgBoxResult.No Then e.Cancel = True
    End Sub

    Private Sub grdCategoryCode_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdCategoryCode.BeforeUpdate
        ' A code longer than four characters is rejected with a message and the row update is
        ' cancelled. For example, "ABCDE" has length 5 and is refused.
        If Len(grdCategoryCode.Columns(1).Text) > 4 Then
            MsgBox(m_sMsg_Category_code_is_only_4_characters, MsgBoxStyle.OkOnly, m_sMsg_Data_entry_error)
            e.Cancel = True
        End If

        If Len(grdCategoryCode.Columns(1).Text) > 30 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub grdManFees_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdManFees.Click
    End Sub

    ''' <summary>
    ''' Scans dtToGrManFee row by row and returns True as soon as a row's AcctCodeID equals the
    ''' given id. For example, with rows holding 5 and 9, searching for 9 returns True at the second
    ''' row. It returns False for an empty table.
    ''' </summary>
    Public Function SearchInGrid(ByVal AccCodeID As Integer) As Boolean
        Dim intRes As Integer
        SearchInGrid = False
        Dim boolError As Boolean = False
        With grdManFees
            For intRes = 0 To dtToGrManFee.Rows.Count - 1
                If dtToGrManFee.Rows(intRes)("AcctCodeID") = AccCodeID Then
                    boolError = True
                    Exit For
                End If
            Next
        End With
        SearchInGrid = boolError
    End Function

    ''' <summary>
    ''' Only a pick in column 3 does anything. The selected AcctCodeID is looked up in dtAccCode,
    ''' and the first match fills the current fee row.
    ''' </summary>
    Private Sub grdManFees_ComboSelect(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles grdManFees.ComboSelect
        Dim Copy As String
        Dim intID As Integer
        Dim intACode As Integer
        Dim intDesc As Integer
        Dim intControCode As Integer

        With grdManFees
            Select Case e.ColIndex
                Case 3
                    For intID = 0 To dtAccCode.Rows.Count - 1
                        If dtAccCode.Rows(intID)("AcctCodeID") = cboAccCodes.Columns("AcctCodeID").Value Then
                            ' Links the fee row to the current category's id, copies the account
                            ' id, code and description, and resets percent, flat amount and the
                            ' one-time flag. Re-picking an account on an existing row therefore
                            ' clears amounts already typed. If no account row matches, nothing is
                            ' written.
                            grdManFees.Columns(1).Text = grdCategoryCode.Columns(0).Text
                            grdManFees.Columns(2).Text = dtAccCode.Rows(intID)("AcctCodeID")
                            grdManFees.Columns(3).Text = dtAccCode.Rows(intID)("AcctCode")
                            grdManFees.Columns(4).Text = dtAccCode.Rows(intID)("Description")
                            grdManFees.Columns(5).Text = "0.00"
                            grdManFees.Columns(6).Text = "0.00"
                            grdManFees.Columns(7).Value = False
                            Exit For
                        End If
                    Next
            End Select

        End With
    End Sub

    Private Sub grdManFees_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdManFees.KeyPress
        With grdManFees
            ' Typed keys are swallowed in column 4, so the description changes only through
            ' ComboSelect. Every other column accepts keys normally.
            Select Case .Col
                Case 4
                    e.Handled = True
                Case Else
            End Select
        End With
    End Sub

    Private Sub grdManFees_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdManFees.BeforeDelete
        ' Answering No cancels the delete of the selected fee row.
        If MsgBox(m_sMsg_Delete_Managment_Fee, MsgBoxStyle.YesNo, m_sMsg_Confirm_Delete) = MsgBoxResult.No Then e.Cancel = True
    End Sub

    Private Sub grdCategoryCode_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdCategoryCode.BeforeRowColChange
    End Sub

    ''' <summary>
    ''' Fires after any row or column move in the category grid, including a column change within
    ''' the same row. Each such move saves and reloads.
    ''' </summary>
    Private Sub grdCategoryCode_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles grdCategoryCode.RowColChange
        Dim strSQL As String

        '** check if the current row is valid
        If Trim(grdCategoryCode.Columns(2).Text) <> "" Then
            SaveAll()
            ' On a failed save, the fee grid keeps its current table, so the unsaved edits stay
            ' visible for correction.
            If mblnSaveOk Then SetupGrdManFee()
        End If

    End Sub

    Private Sub grdManFees_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdManFees.BeforeRowColChange
    End Sub

    Private Sub cboAccCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAccCodes.Click
    End Sub

    Private Sub grdCategoryCode_AfterInsert(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCategoryCode.AfterInsert
    End Sub

    Private Sub grdCategoryCode_BeforeInsert(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdCategoryCode.BeforeInsert
        ' Updates the fee group caption with the code in column 1 of the row that is current when
        ' the insert starts.
        grpManFees.Text = m_sMsg_Management_Fees_For & " " & Trim(grdCategoryCode.Columns(1).Text)
    End Sub
End Class
