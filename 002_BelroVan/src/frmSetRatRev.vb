' Lets the user edit how each room type's rate is split across accounting codes. The left grid
' lists room types, and the right grid shows the rate distribution rows that belong to the
' selected one. Load fetches the room type config, every rate distribution row and the
' room-revenue tax codes, sums those codes' budget percentages, and then builds both grids.
' Clicking a room type rebuilds the filtered view. Grid events validate edits, keep the charge
' flags and the amount/percent pair consistent, and compute two read-only percentage columns on
' fetch. Pending changes are saved when the form closes. Option Compare Text makes
' String-to-String "=" case-insensitive, which the caption comparisons below rely on.
Option Compare Text
Option Explicit On

Imports Utility = BelroVan.Business.Utility
Imports BelroVan.Business
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1FlexGrid
Imports System.Data.DataTable


Public Class frmSetRatRev
    ''' <summary>
    ''' Captions and prompts shown by the form. Several of them are later used as keys: display
    ''' columns are looked up by caption, and UnboundColumnFetch compares captions against these
    ''' strings. Changing one therefore changes those lookups too.
    ''' </summary>
    Public m_sMsg_16_Caught_exception As String = "Caught exception"
    Public m_sMsg_10_UC_ROOM_TYPES As String = "ROOM TYPES"
    Public m_sMsg_11_UC_DESCRIPTION As String = "DESCRIPTION"
    Public m_sMsg_5_UC_TAX_P As String = "TAX %"
    Public m_sMsg_9_UC_SERVICE_P As String = "SERVICE %"
    Public m_sMsg_9_UC_ACCT_CODE As String = "ACCT CODE"
    Public m_sMsg_12_UC_FIXED_AMOUNT As String = "FIXED AMOUNT"
    Public m_sMsg_8_UC_PER_ROOM As String = "PER ROOM"
    Public m_sMsg_9_UC_PER_ADULT As String = "PER ADULT"
    Public m_sMsg_10_UC_INCL_CHILD As String = "INCL CHILD"
    Public m_sMsg_8_UC_TAX_CODE As String = "TAX CODE"
    Public m_sMsg_8_UC_SERV_FEE As String = "SERV FEE"
    Public m_sMsg_3_UC_YES As String = "YES"
    Public m_sMsg_2_UC_NO As String = "NO"
    Public m_sMsg_11_Delete_row As String = "Delete row?"
    Public m_sMsg_14_Confirm_Delete As String = "Confirm Delete"
    Public m_sMsg_4_None As String = "None"
    Public m_sMsg_3_All As String = "All"
    ''' <summary>
    ''' These two captions are given to the inserted unbound columns first. The columns are then
    ''' re-captioned with m_sMsg_5_UC_TAX_P and m_sMsg_9_UC_SERVICE_P, which are the strings
    ''' UnboundColumnFetch actually matches.
    ''' </summary>
    Public m_sMsg_0x072d7772_SERVICE_ As String = "SERVICE %"
    Public m_sMsg_0x00504a25_TAX_ As String = "TAX %"

    ''' <summary>
    ''' Holds every rate distribution row for all room types. mRateDistributionView narrows it to
    ''' the selected room type, and changes made through the view land here for saving on close.
    ''' </summary>
    Dim mdsRoomTypeConfig As New DataSet
    Dim mdsRateDistribution As New DataSet
    ''' <summary>
    ''' Accounting code rows with GuestLedger = 1 and AcctRevTypeID = 1. They feed both the tax
    ''' total and the per-row tax and service percentages.
    ''' </summary>
    Dim mRevTaxCodes() As DataRow
    Dim mRateDistributionView As New DataView
    Dim marrAcctCodes As ArrayList
    Dim marrTaxAcctCodes As ArrayList
    Dim marrServAcctCodes As ArrayList
    ''' <summary>
    ''' ID of the room type whose rows are shown. A value of 0 means no room type exists, and
    ''' AfterColEdit then leaves RoomTypeID unset.
    ''' </summary>
    Dim msRoomTypeID As Integer = 0
    ''' <summary>
    ''' Sum of BudgetPercentage over mRevTaxCodes, with null percentages skipped. It is built once
    ''' on load.
    ''' </summary>
    Dim miRevTaxTotal As Decimal = 0
    ''' <summary>
    ''' True while the grids are being built, so the edit handlers ignore the changes that setup
    ''' itself triggers.
    ''' </summary>
    Dim m_bLoading As Boolean

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' The order matters here. The tax codes and miRevTaxTotal must be ready before
    ''' SetupgrdRateDistribution binds the grid, because UnboundColumnFetch reads both when it fills
    ''' the percentage columns.
    ''' </summary>
    Private Sub frmSetRatRoo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Translate the form
        Dim oTranslate As Business.Translate = New Globals.Translate
        oTranslate.TranslateForm(Me)

        m_bLoading = True
        mdsRoomTypeConfig = Business.Management.GetRoomTypeConfig
        mdsRateDistribution = Business.Management.GetRateDistribution()
        ' get any taxes set up for room charges - they're not subject to expense distribution
        mRevTaxCodes = Business.Management.GetAccountingCodes().Tables(0).Select("GuestLedger = 1 And AcctRevTypeID = 1")
        SetupgrdRoomTypes()
        If mdsRoomTypeConfig.Tables(0).Rows.Count > 0 Then
            ' Column 0 of the config table is the room type ID. It is hidden in the grid, and the
            ' first row's ID becomes the initial selection.
            msRoomTypeID = mdsRoomTypeConfig.Tables(0).Rows(0)(0)
        Else
            msRoomTypeID = 0
        End If

        ' add total of any standard room revenue taxes e.g. occupancy tax
        Dim oRevTaxRow As DataRow
        ' Example: if two codes carry 5 and 3 and a third has a null percentage, miRevTaxTotal
        ' becomes 8.
        For Each oRevTaxRow In mRevTaxCodes
            If oRevTaxRow("BudgetPercentage") IsNot DBNull.Value Then
                miRevTaxTotal += CDec(oRevTaxRow("BudgetPercentage"))
            End If
        Next

        SetupgrdRateDistribution()
        m_bLoading = False
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        ' Commits any cell still being edited into the bound view, so HasChanges sees it before
        ' saving.
        grdRateDistribution.UpdateData()

        Try
            ' Update Datasets
            If mdsRateDistribution.HasChanges() Then
                ' GetChanges passes on only the added, modified and deleted rows. An exception is
                ' reported in a message box, and the form still closes.
                Dim oDataSet As DataSet = mdsRateDistribution.GetChanges()
                Business.Management.UpdateDataSet(oDataSet, "RateDistribution")
            End If
        Catch ex As Exception
            MsgBox(m_sMsg_16_Caught_exception & ": " & ex.Message)
        End Try
        MyBase.OnClosed(e)
    End Sub

    ''' <summary>
    ''' Binds the room type table and shows only columns 1 and 2, both read-only. The table must
    ''' have at least 13 columns, because Cols(3) through Cols(12) are hidden by index.
    ''' </summary>
    Private Sub SetupgrdRoomTypes()
        With grdRoomTypes
            .DataSource = mdsRoomTypeConfig.Tables(0)
            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor
            Dim rng As CellRange = .GetCellRange(0, 1, 0, 2)
            rng.StyleNew.BackColor = Utility.GridHeaderBkgrColor
            rng.StyleNew.ForeColor = Utility.GridHeaderTextColor
            rng.StyleNew.TextAlign = TextAlignEnum.CenterCenter
            .Rows(0).Height = 30
            If .Rows.Count > 1 Then
                ' Row 0 is the header, so this tints only the data rows, and only when at least
                ' one exists.
                .GetCellRange(1, 1, .Rows.Count - 1, 2).StyleNew.BackColor = Utility.GridFrozenColColor
            End If
            .Cols(0).Visible = False
            .Cols(1).Width = 120
            .Cols(2).Width = 260
            .Cols(3).Visible = False
            .Cols(4).Visible = False
            .Cols(5).Visible = False
            .Cols(6).Visible = False
            .Cols(7).Visible = False
            .Cols(8).Visible = False
            .Cols(9).Visible = False
            .Cols(10).Visible = False
            .Cols(11).Visible = False
            .Cols(12).Visible = False

            .Cols(2).AllowEditing = False
            .Cols(1).AllowEditing = False
        End With

        grdRoomTypes(0, 1) = m_sMsg_10_UC_ROOM_TYPES
        grdRoomTypes(0, 2) = m_sMsg_11_UC_DESCRIPTION
    End Sub

    Private Sub grdRoomTypes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRoomTypes.Click
        ' Clicking the row that is already selected does nothing. Any other row switches the room
        ' type and rebuilds the distribution grid.
        If msRoomTypeID <> CStr(grdRoomTypes.Item(grdRoomTypes.Row, 0)) Then
            msRoomTypeID = CStr(grdRoomTypes.Item(grdRoomTypes.Row, 0))
            SetupgrdRateDistribution()
        End If
    End Sub

    ''' <summary>
    ''' Filters the rate distribution rows to the current room type, sorted by RateDistID, and lays
    ''' out the grid. Two unbound columns are inserted, giving the final layout: 8 tax code, 9 tax
    ''' %, 10 service fee code, 11 service %.
    ''' </summary>
    Private Sub SetupgrdRateDistribution()
        Dim oColumnTax As New C1DropDataColumn
        Dim oDisplayColumn As C1DisplayColumn
        Dim oColumnServ As New C1DropDataColumn
        ' Includes rows that are added or modified but not yet saved, so edits survive switching
        ' between room types.
        mRateDistributionView = New DataView(mdsRateDistribution.Tables(0), "RoomTypeID = '" & msRoomTypeID & "'", "RateDistID", DataViewRowState.CurrentRows)
        SetupgrdRateDistributioncboBoxes()
        With grdRateDistribution
            .DataSource = mRateDistributionView
            ' After this insert, the former column 9 moves to index 10. The display column at 10
            ' is moved to 9 so that the tax percent shows beside the tax code it depends on.
            .Columns.Insert(9, oColumnTax)
            oColumnTax.Caption = m_sMsg_0x00504a25_TAX_

            oDisplayColumn = grdRateDistribution.Splits(0).DisplayColumns(10)
            grdRateDistribution.Splits(0).DisplayColumns.RemoveAt(10)
            grdRateDistribution.Splits(0).DisplayColumns.Insert(9, oDisplayColumn)
            .Splits(0).DisplayColumns(9).Visible = True
            ' Rebind(True) rebinds to the view while keeping the inserted columns and their
            ' layout.
            .Rebind(True)

            .Columns.Insert(11, oColumnServ)
            oColumnServ.Caption = m_sMsg_0x072d7772_SERVICE_
            .Splits(0).DisplayColumns(11).Visible = True
            .Rebind(True)

            '           Set the general values
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor
            .Splits(0).DisplayColumns(9).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(11).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).ColumnCaptionHeight = 30  ' changes col captions to allow for word wrapping
            '           Set column widths 
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Visible = False
            .Splits(0).DisplayColumns(2).Width = 150
            .Splits(0).DisplayColumns(3).Width = 105
            .Splits(0).DisplayColumns(4).Width = 70
            .Splits(0).DisplayColumns(5).Width = 75
            .Splits(0).DisplayColumns(6).Width = 75
            .Splits(0).DisplayColumns(7).Width = 75
            .Splits(0).DisplayColumns(8).Width = 69
            .Splits(0).DisplayColumns(9).Width = 75
            .Splits(0).DisplayColumns(10).Width = 68
            .Splits(0).DisplayColumns(11).Width = 75

            '           Set the alignments
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = AlignHorzEnum.Near
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(8).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(9).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(9).Style.HorizontalAlignment = AlignHorzEnum.Far
            .Splits(0).DisplayColumns(10).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(11).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(11).Style.HorizontalAlignment = AlignHorzEnum.Far
            .Columns(2).Caption = m_sMsg_9_UC_ACCT_CODE
            .Columns(3).Caption = m_sMsg_12_UC_FIXED_AMOUNT
            .Columns(4).Caption = "%"
            .Columns(5).Caption = m_sMsg_8_UC_PER_ROOM
            .Columns(6).Caption = m_sMsg_9_UC_PER_ADULT
            .Columns(7).Caption = m_sMsg_10_UC_INCL_CHILD
            .Columns(8).Caption = m_sMsg_8_UC_TAX_CODE
            .Columns(9).Caption = m_sMsg_5_UC_TAX_P
            .Columns(10).Caption = m_sMsg_8_UC_SERV_FEE
            .Columns(11).Caption = m_sMsg_9_UC_SERVICE_P
            ' These lookups go by caption, so they must run after the captions above are assigned.
            .Splits(0).DisplayColumns(m_sMsg_12_UC_FIXED_AMOUNT).DataColumn.NumberFormat = "Currency"
            .Splits(0).DisplayColumns("%").DataColumn.NumberFormat = "Fixed"
            .Splits(0).DisplayColumns(m_sMsg_5_UC_TAX_P).DataColumn.NumberFormat = "Fixed"
            .Splits(0).DisplayColumns(m_sMsg_9_UC_SERVICE_P).DataColumn.NumberFormat = "Fixed"

            '           Bind the data
            .Columns(2).DropDown = cboAcctCode


            ' The three charge flags are stored as True/False. With Translate on, the cells show
            ' YES/NO, and DropDownList limits entry to those two choices.
            .Splits(0).DisplayColumns("ChargePerRoom").DropDownList = True
            .Columns("ChargePerRoom").ValueItems.Presentation = PresentationEnum.ComboBox
            .Columns("ChargePerRoom").ValueItems.Translate = True
            Dim oItem As New C1.Win.C1TrueDBGrid.ValueItem
            grdRateDistribution.Columns("ChargePerRoom").ValueItems.Values.Add(oItem)
            oItem.DisplayValue = m_sMsg_3_UC_YES
            oItem.Value = "True"
            Dim oitem1 As New C1.Win.C1TrueDBGrid.ValueItem
            grdRateDistribution.Columns("ChargePerRoom").ValueItems.Values.Add(oitem1)
            oitem1.DisplayValue = m_sMsg_2_UC_NO
            oitem1.Value = "False"

            .Splits(0).DisplayColumns("ChargePerAdult").DropDownList = True
            .Columns("ChargePerAdult").ValueItems.Presentation = PresentationEnum.ComboBox
            .Columns("ChargePerAdult").ValueItems.Translate = True
            Dim oItem3 As New C1.Win.C1TrueDBGrid.ValueItem
            grdRateDistribution.Columns("ChargePerAdult").ValueItems.Values.Add(oItem3)
            oItem3.DisplayValue = m_sMsg_3_UC_YES
            oItem3.Value = "True"
            Dim oitem11 As New C1.Win.C1TrueDBGrid.ValueItem
            grdRateDistribution.Columns("ChargePerAdult").ValueItems.Values.Add(oitem11)
            oitem11.DisplayValue = m_sMsg_2_UC_NO
            oitem11.Value = "False"

            .Splits(0).DisplayColumns("IncludeKids").DropDownList = True
            .Columns("IncludeKids").ValueItems.Presentation = PresentationEnum.ComboBox
            .Columns("IncludeKids").ValueItems.Translate = True
            Dim oItem2 As New C1.Win.C1TrueDBGrid.ValueItem
            grdRateDistribution.Columns("IncludeKids").ValueItems.Values.Add(oItem2)
            oItem2.DisplayValue = m_sMsg_3_UC_YES
            oItem2.Value = "True"
            Dim oitem12 As New C1.Win.C1TrueDBGrid.ValueItem
            grdRateDistribution.Columns("IncludeKids").ValueItems.Values.Add(oitem12)
            oitem12.DisplayValue = m_sMsg_2_UC_NO
            oitem12.Value = "False"

            ' The tax code column stores -1 for None, 0 for All, or an AcctCodeID.
            ' UnboundColumnFetch treats each of these differently.
            .Columns(8).DropDown = cboTaxAcctCode
            .Columns(10).DropDown = cboServAcctCode
        End With
    End Sub

    ''' <summary>
    ''' Builds the three drop-down lists that the grid columns use. Each list is filtered by its own
    ''' condition, and each one gets extra entries at the top.
    ''' </summary>
    Private Sub SetupgrdRateDistributioncboBoxes()
        marrAcctCodes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "AcctCode", "", "GuestLedger = 1", "AcctCode", True)
        ' The blank entry with ID -1 lets a row carry no accounting code.
        marrAcctCodes.Insert(0, New Business.ComboArray("", -1))
        cboAcctCode.DataSource = marrAcctCodes
        cboAcctCode.DisplayMember = "Description"
        cboAcctCode.ValueMember = "ID"
        cboAcctCode.ValueTranslate = True
        cboAcctCode.DisplayColumns(0).Visible = False
        cboAcctCode.DisplayColumns(1).Width = 150
        cboAcctCode.HScrollBar.Style = ScrollBarStyleEnum.Automatic
        cboAcctCode.ColumnHeaders = False

        marrTaxAcctCodes = Utility.BuildComboArray("AccountingCode", "AcctCode", "AcctCodeID", "", "", "GuestLedger = 1 And AcctRevTypeID = 1", "AcctCode", True)
        ' Both entries are inserted at index 0, so None (-1) ends up first and All (0) second,
        ' ahead of the real tax codes.
        marrTaxAcctCodes.Insert(0, New Business.ComboArray(m_sMsg_3_All, 0))
        marrTaxAcctCodes.Insert(0, New Business.ComboArray(m_sMsg_4_None, -1))
        cboTaxAcctCode.DataSource = marrTaxAcctCodes
        cboTaxAcctCode.DisplayMember = "Description"
        cboTaxAcctCode.ValueMember = "ID"
        cboTaxAcctCode.ValueTranslate = True
        cboTaxAcctCode.DisplayColumns(0).Visible = False
        cboTaxAcctCode.DisplayColumns(1).Width = 69
        cboTaxAcctCode.Width = 69
        cboTaxAcctCode.HScrollBar.Style = ScrollBarStyleEnum.Automatic
        cboTaxAcctCode.ColumnHeaders = False

        ' This list filters on AcctTypeID instead of AcctRevTypeID, so it can hold different codes
        ' from the tax list.
        marrServAcctCodes = Utility.BuildComboArray("AccountingCode", "AcctCode", "AcctCodeID", "", "", "GuestLedger = 1 And AcctTypeID = 1", "AcctCode", True)
        marrServAcctCodes.Insert(0, New Business.ComboArray("", -1))
        cboServAcctCode.DataSource = marrServAcctCodes
        cboServAcctCode.DisplayMember = "Description"
        cboServAcctCode.ValueMember = "ID"
        cboServAcctCode.ValueTranslate = True
        cboServAcctCode.DisplayColumns(0).Visible = False
        cboServAcctCode.DisplayColumns(1).Width = 68
        cboServAcctCode.Width = 68
        cboServAcctCode.HScrollBar.Style = ScrollBarStyleEnum.Automatic
        cboServAcctCode.ColumnHeaders = False
    End Sub

    ''' <summary>
    ''' Runs before a cell value is written. Non-numeric entries in the amount, percent, tax % and
    ''' service % columns are rejected by cancelling the update, while a Nothing value skips the
    ''' check.
    ''' </summary>
    Private Sub grdRateDistribution_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdRateDistribution.BeforeColUpdate
        If m_bLoading Then Exit Sub
        Select Case e.ColIndex
            ' Fixed amount and percent cannot both be set. Entering a numeric amount clears the
            ' percent, and entering a percent (for example 25) clears the amount to null.
            Case 3 ' amount
                If grdRateDistribution.Columns(3).Value IsNot Nothing Then
                    If IsNumeric(grdRateDistribution.Columns(3).Value) Then
                        Dim dAmount As Decimal = Convert.ToDecimal(grdRateDistribution.Columns(3).Value)
                        grdRateDistribution.Columns(4).Value = DBNull.Value
                    Else
                        e.Cancel = True
                    End If
                End If
            Case 4 '%
                If grdRateDistribution.Columns(4).Value IsNot Nothing Then
                    If IsNumeric(grdRateDistribution.Columns(4).Value) Then
                        Dim dPercent As Decimal = Convert.ToDecimal(grdRateDistribution.Columns(4).Value)
                        grdRateDistribution.Columns(3).Value = DBNull.Value
                    Else
                        e.Cancel = True
                    End If
                End If
            Case 9 ' tax percent
                If grdRateDistribution.Columns(9).Value IsNot Nothing Then
                    If IsNumeric(grdRateDistribution.Columns(9).Value) Then
                        Dim dAmount As Decimal = Convert.ToDecimal(grdRateDistribution.Columns(9).Value)
                    Else
                        e.Cancel = True
                    End If
                End If

            Case 11 ' service percent
                If grdRateDistribution.Columns(11).Value IsNot Nothing Then
                    If IsNumeric(grdRateDistribution.Columns(11).Value) Then
                        Dim dAmount As Decimal = Convert.ToDecimal(grdRateDistribution.Columns(11).Value)
                    Else
                        e.Cancel = True
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Runs after each cell edit. It stamps the selected RoomTypeID onto the row, which keeps new
    ''' rows inside the filtered view, and it enforces the rules between the charge flags.
    ''' </summary>
    Private Sub grdRateDistribution_AfterColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles grdRateDistribution.AfterColEdit
        If m_bLoading Then Exit Sub
        If msRoomTypeID <> 0 Then
            grdRateDistribution.Columns(1).Value = msRoomTypeID
        End If
        Select Case e.ColIndex
            ' The flags allow only these combinations. Per room excludes the other two. Per adult
            ' clears only per room, so it may be combined with include kids. Include kids clears
            ' both per room and per adult.
            Case 5 ' per room
                If grdRateDistribution.Columns(5).Value IsNot Nothing AndAlso grdRateDistribution.Columns(5).Value = "True" Then
                    grdRateDistribution.Columns(6).Value = "False"
                    grdRateDistribution.Columns(7).Value = "False"
                End If

            Case 6 ' per adult
                If grdRateDistribution.Columns(6).Value IsNot Nothing AndAlso grdRateDistribution.Columns(6).Value = "True" Then
                    grdRateDistribution.Columns(5).Value = "False"
                End If

            Case 7 ' include kids
                If grdRateDistribution.Columns(7).Value IsNot Nothing AndAlso grdRateDistribution.Columns(7).Value = "True" Then
                    grdRateDistribution.Columns(5).Value = "False"
                    grdRateDistribution.Columns(6).Value = "False"
                End If
        End Select
    End Sub

    ''' <summary>
    ''' A No answer cancels the delete. A Yes answer lets the row be removed from the view, and the
    ''' removal is saved on close.
    ''' </summary>
    Private Sub grdRateDistribution_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdRateDistribution.BeforeDelete
        If MsgBox(m_sMsg_11_Delete_row, MsgBoxStyle.YesNo, m_sMsg_14_Confirm_Delete) = MsgBoxResult.No Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Columns 9 and 11 are computed in UnboundColumnFetch, so editing them is blocked.
    ''' </summary>
    Private Sub grdRateDistribution_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdRateDistribution.BeforeColEdit
        Select Case e.ColIndex
            Case 9, 11
                e.Cancel = True
        End Select
    End Sub

    ''' <summary>
    ''' Supplies the values of the unbound tax % and service % columns from the row's tax code in
    ''' column 8. The two columns are told apart by caption. A row with a null tax code gets no
    ''' value.
    ''' </summary>
    Private Sub grdRateDistribution_UnboundColumnFetch(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.UnboundColumnFetchEventArgs) Handles grdRateDistribution.UnboundColumnFetch
        If grdRateDistribution.Columns(8).CellValue(e.Row) Is DBNull.Value Then Exit Sub
        Dim sColHeading As String = grdRateDistribution.Columns(e.Col).Caption
        If sColHeading = m_sMsg_5_UC_TAX_P Then
            Dim oRevTaxRow As DataRow
            ' Finds the row's own tax code and shows its BudgetPercentage, or 0 if that is null.
            ' With codes A = 5 and B = 3, a row taxed with A shows 5.
            For Each oRevTaxRow In mRevTaxCodes
                If oRevTaxRow("AcctCodeID") = grdRateDistribution.Columns(8).CellValue(e.Row) Then
                    If oRevTaxRow("BudgetPercentage") IsNot DBNull.Value Then
                        e.Value = CDec(oRevTaxRow("BudgetPercentage"))
                    Else : e.Value = CDec(0)
                    End If
                End If
            Next

            ' if selected accordance with ratestay or revenue total
            If grdRateDistribution.Columns(8).CellValue(e.Row) = 0 Then
                e.Value = miRevTaxTotal
            ElseIf grdRateDistribution.Columns(8).CellValue(e.Row) = -1 Then
                e.Value = CDec(0)
            End If

        ElseIf sColHeading = m_sMsg_9_UC_SERVICE_P Then
            Dim oRevTaxRow As DataRow
            ' The service percent is what remains of the tax total. A row taxed with A shows 8 - 5
            ' = 3, and a matching code with a null percentage gives 0.
            For Each oRevTaxRow In mRevTaxCodes
                If oRevTaxRow("BudgetPercentage") IsNot DBNull.Value And grdRateDistribution.Columns(8).CellValue(e.Row) IsNot DBNull.Value Then
                    If oRevTaxRow("AcctCodeID") = grdRateDistribution.Columns(8).CellValue(e.Row) Then
                        e.Value = CDec(miRevTaxTotal - oRevTaxRow("BudgetPercentage"))
                    End If
                ElseIf oRevTaxRow("AcctCodeID") = grdRateDistribution.Columns(8).CellValue(e.Row) Then
                    e.Value = CDec(0)
                End If
            Next
            ' In reverse of the tax column, All gives 0 and None gives the full total, 8 in the
            ' example.
            If grdRateDistribution.Columns(8).CellValue(e.Row) IsNot Nothing Then
                If grdRateDistribution.Columns(8).CellValue(e.Row) = 0 Then
                    e.Value = CDec(0)
                ElseIf grdRateDistribution.Columns(8).CellValue(e.Row) = -1 Then
                    e.Value = miRevTaxTotal
                End If
            Else : e.Value = CDec(0)
            End If

        End If
    End Sub
End Class
