' Builds the charges grid on the folio detail form from the transaction-log table and shows the
' folio balance next to it. Setup_grdCharges builds a row filter from the date boxes, posting-code
' combo and debit/credit combo, puts it on the table's DefaultView, binds the grid to that view,
' and sets up each column by its position. It then calls DisplayFolioBalance and the cancel/edit
' routines while blnLoadingForm is set. Option Compare Text makes string tests such as
' getResStatus() = "OUT" ignore case.
Option Compare Text

Imports Microsoft.VisualBasic.DateAndTime
Imports C1.Win.C1TrueDBGrid
Imports BelroVan.Business
Imports System.Threading
Imports BelroVan.Data

Partial Public Class frmFroCasDet
    Inherits System.Windows.Forms.Form


#Region "Module Level Variables..."

#End Region

#Region "Form Level Variables..."

#End Region

    ''' <summary>
    ''' Columns are set by index 0 to 30, so the view must have at least 31 columns in a fixed
    ''' order. blnLoadingForm stays True until the first btnCancel_Click call returns.
    ''' </summary>
    Public Sub Setup_grdCharges()

        Dim i As Integer
        Dim dr As DataRow
        Dim vi As ValueItem

        ' Init grid params...
        blnLoadingForm = True

        grdCharges.AllowAddNew = False
        grdCharges.AllowUpdate = True
        grdCharges.AllowSort = True

        ' Grid attributes..
        grdCharges.Splits(0).HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
        grdCharges.Splits(0).HeadingStyle.ForeColor = Utility.GridHeaderTextColor
        grdCharges.BackColor = Utility.GridBkgrColor
        grdCharges.ForeColor = Utility.GridTextColor
        grdCharges.RecordSelectorStyle.BackColor = Utility.GridHeaderBkgrColor
        grdCharges.RecordSelectors = False
        grdCharges.AllowRowSelect = True
        grdCharges.WrapCellPointer = False
        grdCharges.TabAction = TabActionEnum.ColumnNavigation

        ' Put data into grid (apply data filter on data source)...
        Dim sFilter As String
        'Always filter out reversed charges...
        sFilter = "(OriginalTransLogID Is Null) "

        ' AndAlso binds tighter than OrElse. Dates filter when pre-check-in posting is off and the
        ' status is not OUT, or when it is on and the status is IN or CXL. For example, with
        ' posting off and status OUT, every date is shown.
        If Not mbAllowPostPreCheckIn AndAlso Not getResStatus() = "OUT" OrElse _
           mbAllowPostPreCheckIn AndAlso (getResStatus() = "IN" OrElse getResStatus() = "CXL") Then
            If txtDateFrom.Text <> "" Then
                ' sFilter always starts with the reversed-charges clause, so " And " is always
                ' added here.
                If sFilter <> "" Then sFilter &= " And "
                ' The DataView filter reads a date between # signs, so the date is written
                ' MM/dd/yy in the invariant culture whatever the user's locale is.
                sFilter &= "PostedDate >= #" & CDate(txtDateFrom.Text).ToString("MM/dd/yy", Globalization.CultureInfo.InvariantCulture) & "#"
            End If

            If txtDateThru.Text <> "" Then
                If sFilter <> "" Then sFilter &= " And "
                ' Adding 23:59:59 makes the Thru date include that whole day, not just its
                ' midnight.
                sFilter &= "PostedDate <= #" & CDate(txtDateThru.Text).ToString("MM/dd/yy", Globalization.CultureInfo.InvariantCulture) & " 23:59:59#"
            End If
        End If

        '-- Add account code and type filters
        If CInt(cboPostingCodes.SelectedValue) <> 0 Then
            If sFilter <> "" Then sFilter &= " And "
            ' A selected value of 0 means no posting-code restriction.
            sFilter &= "AcctCodeID = " & CStr(cboPostingCodes.SelectedValue)
        End If
        ' NOTE: For transactions, assign code type from the parent posting code record...
        Select Case cboPostingTypes.SelectedIndex
            Case 1
                If sFilter <> "" Then sFilter &= " And "
                ' Parent(TransLogPostCode) reads IsDebit through the DataRelation named
                ' TransLogPostCode. Index 1 keeps debits, 2 keeps credits, and any other index
                ' adds nothing.
                sFilter &= "Parent(TransLogPostCode).IsDebit = 1"
            Case 2 : If sFilter <> "" Then sFilter &= " And "
                     sFilter &= "Parent(TransLogPostCode).IsDebit = 0"
            Case Else : sFilter = sFilter & ""
        End Select

        ' The filter and the PostedDate sort sit on the table's shared DefaultView, so any other
        ' code that reads that view sees the same rows.
        dsTransLog.Tables("vw_VM_UpdCashTransLog").DefaultView.RowFilter = sFilter
        dsTransLog.Tables("vw_VM_UpdCashTransLog").DefaultView.Sort = "PostedDate"
        grdCharges.DataSource = dsTransLog.Tables("vw_VM_UpdCashTransLog").DefaultView

        ' Lock all display columns (some must be unlocked individually)...
        For Each column As C1.Win.C1TrueDBGrid.C1DisplayColumn In grdCharges.Splits(0).DisplayColumns
            ' Every column starts read-only. Only the Void column (14) is unlocked further down.
            column.Locked = True
        Next

        ' Define some properties for each column...
        '   ++ Hide primary keys...
        grdCharges.Splits(0).DisplayColumns.Item(0).Visible = False
        grdCharges.Splits(0).DisplayColumns.Item(1).Visible = False
        '   ++ Display other columns...
        grdCharges.Columns(2).Caption = m_sMsg_Date_Time
        grdCharges.Splits(0).DisplayColumns.Item(2).Width = 100
        grdCharges.Columns(2).NumberFormat = Globals.VM_Date.VM_DateInfo.dtDateFormat & " HH:mm"
        grdCharges.Columns(3).Caption = m_sMsg_Posted
        grdCharges.Splits(0).DisplayColumns.Item(3).Width = 55
        ' With Translate on, the stored EmployeeID is shown as the EmpLogIn text. Values are held
        ' as strings to match the cell text.
        For i = 0 To dtSecEmployees.Rows.Count - 1 ' Populate VM_SecEmployees...
            dr = dtSecEmployees.Rows(i)
            vi = New ValueItem
            vi.DisplayValue = CStr(dr("EmpLogIn"))
            vi.Value = CStr(dr("EmployeeID"))
            dr = Nothing
            grdCharges.Columns(3).ValueItems.Values.Add(vi)
        Next
        grdCharges.Columns(3).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.Normal
        grdCharges.Columns(3).ValueItems.Translate = True
        grdCharges.Columns(4).Caption = m_sMsg_Code
        grdCharges.Splits(0).DisplayColumns.Item(4).Width = 40
        grdCharges.Columns(4).ValueItems.Values.Clear()
        For i = 0 To dtPostingCodes.Rows.Count - 1
            dr = dtPostingCodes.Rows(i)
            ' Posting codes whose AcctCodeID is zero or negative are not offered as display
            ' values.
            If Convert.ToInt32(dr("AcctCodeID")) > 0 Then
                vi = New ValueItem
                vi.DisplayValue = CStr(dr("AcctCode"))
                vi.Value = CStr(dr("AcctCodeID"))
                grdCharges.Columns(4).ValueItems.Values.Add(vi)
            End If
            dr = Nothing
        Next
        grdCharges.Columns(4).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.Normal
        grdCharges.Columns(4).ValueItems.Translate = True
        grdCharges.Columns(5).Caption = m_sMsg_Description
        grdCharges.Splits(0).DisplayColumns.Item(5).Width = 152
        grdCharges.Columns(6).Caption = m_sMsg_Reference
        grdCharges.Splits(0).DisplayColumns.Item(6).Width = 130
        grdCharges.Columns(7).Caption = m_sMsg_Amount
        grdCharges.Splits(0).DisplayColumns.Item(7).Width = 85
        grdCharges.Columns(7).NumberFormat = "c" ' Includes CR or (value)
        grdCharges.Columns(8).Caption = m_sMsg_Original
        grdCharges.Splits(0).DisplayColumns.Item(8).Width = 85
        grdCharges.Columns(8).NumberFormat = "C" ' Includes signed value, then CR
        grdCharges.Splits(0).DisplayColumns.Item(9).Visible = False
        grdCharges.Splits(0).DisplayColumns.Item(10).Visible = False
        grdCharges.Columns(11).Caption = m_sMsg_Modified
        grdCharges.Splits(0).DisplayColumns.Item(11).Width = 100
        grdCharges.Columns(11).NumberFormat = Globals.VM_Date.VM_DateInfo.dtDateFormat & " HH:mm"
        grdCharges.Columns(12).Caption = m_sMsg_By
        grdCharges.Splits(0).DisplayColumns.Item(12).Width = 55
        For i = 0 To dtSecEmployees.Rows.Count - 1
            dr = dtSecEmployees.Rows(i)
            vi = New ValueItem
            vi.DisplayValue = CStr(dr("EmpLogIn"))
            vi.Value = CStr(dr("EmployeeID"))
            dr = Nothing
            grdCharges.Columns(12).ValueItems.Values.Add(vi)
        Next
        grdCharges.Columns(12).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.Normal
        grdCharges.Columns(12).ValueItems.Translate = True
        grdCharges.Columns(13).Caption = m_sMsg_From
        grdCharges.Splits(0).DisplayColumns.Item(13).Width = 40
        grdCharges.Columns(13).ValueItems.Values.Clear()
        ' The From column shows the RoomNumber for a stored FolioID, taken from dtXferRooms.
        For i = 0 To dtXferRooms.Rows.Count - 1
            Dim dr1 As DataRow = dtXferRooms.Rows(i)
            vi = New ValueItem
            vi.Value = CStr(dr1("FolioID"))
            vi.DisplayValue = CStr(dr1("RoomNumber"))
            dr1 = Nothing
            grdCharges.Columns(13).ValueItems.Values.Add(vi)
        Next
        grdCharges.Columns(13).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.Normal
        grdCharges.Columns(13).ValueItems.Translate = True
        grdCharges.Splits(0).DisplayColumns.Item(14).Visible = True
        ' CheckBox presentation with Translate draws the Void value as a tick box. This is the
        ' only editable column.
        grdCharges.Columns(14).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.CheckBox
        grdCharges.Columns(14).ValueItems.Translate = True
        grdCharges.Columns(14).Caption = m_sMsg_Void
        grdCharges.Splits(0).DisplayColumns.Item(14).Width = 40
        grdCharges.Splits(0).DisplayColumns.Item(14).Locked = False
        grdCharges.Splits(0).DisplayColumns.Item(15).Visible = False
        grdCharges.Splits(0).DisplayColumns.Item(16).Visible = False
        grdCharges.Splits(0).DisplayColumns.Item(17).Visible = False
        grdCharges.Splits(0).DisplayColumns.Item(18).Visible = False
        grdCharges.Splits(0).DisplayColumns.Item(19).Visible = False
        grdCharges.Splits(0).DisplayColumns.Item(20).Visible = False
        grdCharges.Splits(0).DisplayColumns.Item(21).Visible = False
        grdCharges.Splits(0).DisplayColumns.Item(22).Visible = False
        grdCharges.Splits(0).DisplayColumns.Item(23).Visible = False
        grdCharges.Splits(0).DisplayColumns.Item(24).Visible = False
        grdCharges.Splits(0).DisplayColumns.Item(25).Visible = False
        grdCharges.Splits(0).DisplayColumns.Item(26).Visible = False
        grdCharges.Splits(0).DisplayColumns.Item(27).Visible = False
        grdCharges.Splits(0).DisplayColumns.Item(28).Visible = False
        grdCharges.Splits(0).DisplayColumns.Item(29).Visible = False
        grdCharges.Splits(0).DisplayColumns.Item(30).Visible = False

        ' The balance is computed here, before the grid styling below.
        DisplayFolioBalance()
        ' Make sure "charges" set up has everything unlocked...
        btnCancel_Click(New Object, New System.EventArgs)
        blnLoadingForm = False

        ' Fix up grid look...
        With grdCharges
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor
            .AllowRowSelect = True
            .MarqueeStyle = MarqueeEnum.HighlightRow
            ' Moves the cursor to the first row and highlights it as the selected row.
            .Row = 0
            .SelectedRows.Add(grdCharges.Row)
        End With

        EditAccountCode()
        btnCancel_Click(New Object, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Sums PostingAmount over every row of the underlying table, not the filtered view. Rows
    ''' hidden by the reversed-charge, date or code filters still count. A null amount counts as 0.
    ''' For example, amounts -50, 20 and null give -30, shown in the current culture's currency
    ''' format.
    ''' </summary>
    Private Sub DisplayFolioBalance()

        Dim dtCharges As DataTable
        Dim dc As Decimal
        Dim i As Integer

        ' PREFERRED method for calculating a balance... NOTE: We do not "sum" the Folio records since
        ' negative numbers are interpretted as credits and the transacton postings for charges are
        '   NEGATIVE for debits, POSITIVE for credits.
        dtCharges = dsTransLog.Tables("vw_VM_UpdCashTransLog")
        dc = 0

        For i = 0 To dtCharges.Rows.Count - 1
            ' IIf evaluates both branches, which is harmless here because reading the item cannot
            ' fail. Only the DBNull test chooses the value.
            dc = dc + CDec(IIf(dtCharges.Rows(i).Item("PostingAmount") Is System.DBNull.Value, 0,
                               dtCharges.Rows(i).Item("PostingAmount")))
        Next

        dtCharges = Nothing
        ' Display values
        txtFolioBalance.Text = Format(dc, "C")
    End Sub

    ''' <summary>
    ''' Starts from a sentinel of 01/01/2099, parsed in US order, and keeps the smallest PostedDate
    ''' found. With no rows, the sentinel itself is returned. With rows on two different days, the
    ''' earlier one wins.
    ''' </summary>
    Private Function GetEarliestDate(ByRef dvCharges As DataTable) As Date
        Dim oDR As DataRow
        GetEarliestDate = Globals.VM_Date.ParseUS("01/01/2099")

        For Each oDR In dvCharges.Rows
            ' A strict less-than comparison, so a row dated exactly on the sentinel leaves the
            ' result unchanged.
            If CDate(oDR("PostedDate")) < GetEarliestDate Then GetEarliestDate = CDate(oDR("PostedDate"))
        Next
    End Function
End Class
