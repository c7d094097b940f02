' Edits the rate packages of a season and each package's rate lines in three linked grids: a
' read-only season list, a package grid and a package-detail grid. Picking a season rebuilds the
' package view filtered on its ID. Moving between package rows rebuilds the detail view filtered
' on the current package ID. msSeasonID and msPackageID carry these selections, with 0 meaning
' none, and the edit, insert and copy guards refuse to act while the relevant one is 0. Package
' changes are written through Business.Management when a row is inserted or the package grid is
' validated, while detail changes go out only in SavePackagesAndDetails, on close and before
' copying. Option Compare Text makes the file's plain string comparisons case-insensitive.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1TrueDBGrid
Imports BelroVan.Business

Partial Public Class frmSetRatPac
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Text used for every grid caption and message box below; changing a field changes each place
    ''' it is shown.
    ''' </summary>
    Public m_sMsg_2_UC_NO As String = "NO"
    Public m_sMsg_3_UC_YES As String = "YES"
    Public m_sMsg_13_UC_POST_SEPARATE As String = "POST SEPARATE"
    Public m_sMsg_9_UC_PER_CHILD As String = "PER CHILD"
    Public m_sMsg_3_UC_PRS As String = "PRS"
    Public m_sMsg_16_Caught_exception As String = "Caught exception"
    Public m_sMsg_10_UC_START_DATE As String = "START DATE"
    Public m_sMsg_8_UC_END_DATE As String = "END DATE"
    Public m_sMsg_11_UC_DESCRIPTION As String = "DESCRIPTION"
    Public m_sMsg_4_UC_CODE As String = "CODE"
    Public m_sMsg_9_UC_ACCT_CODE As String = "ACCT CODE"
    Public m_sMsg_15_UC_PKG_N_OF_NIGHTS As String = "PKG # OF NIGHTS"
    Public m_sMsg_16_UC_RM_REV_DISC_CODE As String = "RM REV DISC CODE"
    Public m_sMsg_11_Delete_Row As String = "Delete Row?"
    Public m_sMsg_8_Caution As String = "Caution!"
    Public m_sMsg_54_Can_not_delete_Row_Package_associated_ As String = "Can not delete Row. Package associated to reservation."
    Public m_sMsg_12_Delete_error As String = "Delete error"
    Public m_sMsg_34_Duplicate_Entries_are_not_allowed As String = "Duplicate Entries are not allowed."
    Public m_sMsg_16_Data_Entry_Error As String = "Data Entry Error"
    Public m_sMsg_20_Only_numbers_allowed As String = "Only numbers allowed"
    Public m_sMsg_26_LC_0_is_not_a_valid_selection As String = "0 is not a valid selection"
    Public m_sMsg_25_Package_code_is_required As String = "Package code is required."
    Public m_sMsg_22_Acct_code_is_required As String = "Acct code is required."
    Public m_sMsg_24_LC_N_of_nights_is_required As String = "# of nights is required."
    Public m_sMsg_38_Please_enter_a_rate_for_1_to_6_people As String = "Please enter a rate for 1 to 6 people."
    Public m_sMsg_35_Please_enter_a_rate_for_each_child As String = "Please enter a rate for each child."
    Public m_sMsg_24_Please_select_a_package As String = "Please select a package."
    Public m_sMsg_23_Please_select_a_season As String = "Please select a season."

    ''' <summary>
    ''' Holds every package row across all seasons; the views below only filter it, so edits made
    ''' through any view land in this one data set.
    ''' </summary>
    Private mdsPackage As New DataSet()
    Private mdsPackageDetail As New DataSet()
    Private mSeasonView As New DataView
    Private mPackageView As New DataView
    Private mPackageDetailView As New DataView
    ''' <summary>
    ''' Rebuilt each time the matching combo is set up, with a blank entry of ID -1 at index 0.
    ''' </summary>
    Private marrAcctCodes As ArrayList
    Private marrAcctCodes2 As ArrayList
    Private marrRevDiscountCodes As ArrayList

    ''' <summary>
    ''' Current season ID taken from hidden column 0 of the season grid; 0 means no season is
    ''' selected.
    ''' </summary>
    Private msSeasonID As Integer = 0
    ''' <summary>
    ''' Current package ID from hidden column 0 of the package grid; 0 covers no rows, a new row, or
    ''' a row without an ID yet.
    ''' </summary>
    Private msPackageID As Integer = 0
    Private mSystemDate As Date
    ''' <summary>
    ''' False while Load binds the grids, so grdPackage_RowColChange ignores the row changes that
    ''' binding raises.
    ''' </summary>
    Private mbLoaded As Boolean
    ''' <summary>
    ''' Set by the Activated and Enter handlers and cleared by Deactivate, Leave and FormClosing; it
    ''' decides whether validation handlers show message boxes.
    ''' </summary>
    Private m_bFormHasFocus As Boolean
    ''' <summary>
    ''' Last DestinationRow seen by grdPackage_RowColChange, so moves that stay on the same new or
    ''' blank row do not rebuild the detail view each time.
    ''' </summary>
    Private m_iCurrentRow As Integer

    ''' <summary>
    ''' SHOW and SETACTIVE both enable the detail grid and HIDE disables it; none of them changes
    ''' its Visible property.
    ''' </summary>
    Private Enum eDisplay
        SHOW
        HIDE
        SETACTIVE
    End Enum

    ''' <summary>
    ''' Also called directly from pbCopy_Click, where it reloads all data and resets the selection
    ''' to the first season and its first package.
    ''' </summary>
    Private Sub frmSetRatPac_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Globals.Translate.TranslateForm(Me)
        mbLoaded = False
        m_bFormHasFocus = True
        mdsPackage = Business.Management.GetPackage()
        mdsPackageDetail = Business.Management.GetPackageDetail()
        ' The business date comes from the first row of the system parameter table, not from the
        ' machine clock.
        mSystemDate = CDate(Business.Management.GetSystemParam.Tables(0).Rows(0).Item("SystemDate"))

        ' Keeps seasons ending no earlier than six months before the system date, sorted by start;
        ' e.g. system date 03/15/24 gives the filter EndDate >= #09/15/23#. The invariant MM/dd/yy
        ' form matches the date literal the DataView expression parser expects.
        mSeasonView = New DataView(Business.Management.GetSeason.Tables(0), "EndDate >= #" & mSystemDate.AddMonths(-6).ToString("MM/dd/yy", Globalization.CultureInfo.InvariantCulture) & "#", "StartDate", DataViewRowState.CurrentRows)

        SetupgrdSeason()
        ' Row 0 of the flex grid is the header, so row 1 is the first season; its hidden column 0
        ' holds the season ID.
        If mSeasonView.Count > 0 Then
            'NOTE: Specify which grid cell coordinates to select
            grdSeason.Select(1, 0, 1, 3)
            msSeasonID = CInt(grdSeason(1, 0))
        End If

        SetupgrdPackage()
        If mPackageView.Count > 0 Then
            ' CellText(0) reads the package ID from the first row of the season's packages; a row
            ' without an ID gives 0 and hides the detail grid.
            msPackageID = CInt(grdPackage.Columns(0).CellText(0))
            If msPackageID > 0 Then
                grdPackageDetail.Enabled = True
                grdPackageDetail.Visible = True
            Else
                grdPackageDetail.Enabled = False
                grdPackageDetail.Visible = False
            End If
            Me.Refresh()
        End If
        mbLoaded = True

    End Sub

    Protected Sub SetupTables()


    End Sub

    ''' <summary>
    ''' Pushes open edits into the data sets, prunes incomplete rows, then sends detail changes and
    ''' after them package changes. Each send is in its own Try, so a failure on details still lets
    ''' packages be sent. If a data set reports row errors, all of its pending changes are
    ''' discarded, valid ones included.
    ''' </summary>
    Private Sub SavePackagesAndDetails()


        ' Without UpdateData an edit still open in a cell would not be in the bound row, so
        ' HasChanges would miss it.
        grdPackage.UpdateData()
        grdPackageDetail.UpdateData()

        ValidateDataSetPackage(mdsPackage)
        ValidateDataSetPackageDetail(mdsPackageDetail)
        Dim dschanges As DataSet
        Try
            If mdsPackageDetail.HasChanges Then
                If Not (mdsPackageDetail.HasErrors) Then
                    ' GetChanges passes only added, modified and deleted rows; AcceptChanges then
                    ' marks them as stored so the next save does not send them again.
                    dschanges = mdsPackageDetail.GetChanges()
                    Business.Management.UpdateDataSet(dschanges, "PackageDetail")
                    mdsPackageDetail.AcceptChanges()
                Else
                    mdsPackageDetail.RejectChanges()
                End If
            End If
        Catch ex As Exception
            MsgBox(Me.m_sMsg_16_Caught_exception & ": " + ex.Message)
        End Try

        Try
            ' update data
            If mdsPackage.HasChanges Then
                If Not (mdsPackage.HasErrors) Then
                    dschanges = mdsPackage.GetChanges()
                    Business.Management.UpdateDataSet(dschanges, "Package")
                    mdsPackage.AcceptChanges()
                Else
                    mdsPackage.RejectChanges()
                End If
            End If

        Catch ex As Exception
            MsgBox(Me.m_sMsg_16_Caught_exception & ": " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Closing the form is the last point where pending package and detail edits are saved.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        SavePackagesAndDetails()
        MyBase.OnClosed(e)
    End Sub

    ''' <summary>
    ''' Binds the season view to the flex grid: hidden ID in column 0, then start date, end date and
    ''' description, none editable.
    ''' </summary>
    Private Sub SetupgrdSeason()

        With Me.grdSeason
            .DataSource = mSeasonView
            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor

            'set the row height & header layout and properties
            Dim CR As CellRange = grdSeason.GetCellRange(0, 1, 0, 3)
            CR.StyleNew.BackColor = Utility.GridHeaderBkgrColor
            CR.StyleNew.ForeColor = Utility.GridHeaderTextColor
            CR.StyleNew.TextAlign = TextAlignEnum.CenterCenter
            ' This height is replaced a few lines below by twice the default row size.
            .Rows(0).Height = 30

            'set the color of the column
            If grdSeason.Rows.Count > 1 Then
                ' Rows.Count includes the header, so the tint applies only when at least one
                ' season row exists, and only to rows present at setup time.
                Me.grdSeason.GetCellRange(1, 1, grdSeason.Rows.Count - 1, 3).StyleNew.BackColor = Utility.GridFrozenColColor
            End If

            .Cols(0).Visible = False
            .Cols(1).Width = 81
            .Cols(2).Width = 80
            .Cols(3).Width = 160
            .Rows(0).Height = 2 * .Rows.DefaultSize
            .Cols(2).AllowEditing = False
            .Cols(3).AllowEditing = False
            .Cols(1).AllowEditing = False

            ' Header captions are written straight into row 0 after binding, overwriting the
            ' column names the data source placed there.
            Me.grdSeason.Item(0, 1) = m_sMsg_10_UC_START_DATE
            Me.grdSeason.Item(0, 2) = m_sMsg_8_UC_END_DATE
            Me.grdSeason.Item(0, 3) = m_sMsg_11_UC_DESCRIPTION
        End With

    End Sub

    ''' <summary>
    ''' Acts only when a season is already selected and the clicked row holds a different ID, so a
    ''' click on the current season does not rebuild the grids. If no season existed at load,
    ''' msSeasonID stays 0 and clicks do nothing.
    ''' </summary>
    Private Sub grdSeason_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSeason.Click

        If msSeasonID <> 0 AndAlso msSeasonID <> CInt(Me.grdSeason(Me.grdSeason.Row, 0)) Then
            msSeasonID = CInt(Me.grdSeason(Me.grdSeason.Row, 0))
            SetupgrdPackage()
            ' SetupgrdPackage has just set msPackageID from the new season's first package, or to
            ' 0 when the season has none.
            If msPackageID = 0 Then
                grdPackageDetail.Enabled = False
                grdPackageDetail.Visible = False
            Else
                grdPackageDetail.Enabled = True
                grdPackageDetail.Visible = True
            End If

            Me.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Rebinds the package grid to the current season's packages, sets up its combos and layout,
    ''' then selects the first package and rebuilds the detail grid for it. Columns: 0 package ID
    ''' and 1 hidden, 2 code, 3 description, 4 account code, 5 nights, 6 revenue discount code.
    ''' </summary>
    Private Sub SetupgrdPackage()

        ' SeasonID is compared with a quoted literal, e.g. season 7 gives SeasonID = '7'.
        mPackageView = New DataView(mdsPackage.Tables(0), "SeasonID = '" & CStr(msSeasonID) & "'", "", DataViewRowState.CurrentRows)

        With grdPackage
            .DataSource = mPackageView

            SetupgrdPackagecboBoxes()

            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            'set the color of the column
            .Splits(0).DisplayColumns(2).Style.BackColor = Utility.GridFrozenColColor
            .BackColor = Utility.GridBkgrColor

            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Visible = False
            .Splits(0).DisplayColumns(2).Width = 58
            .Splits(0).DisplayColumns(3).Width = 130
            .Splits(0).DisplayColumns(4).Width = 125
            .Splits(0).DisplayColumns(5).Width = 80
            .Splits(0).DisplayColumns(6).Width = 80

            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center


            ' A four-character limit, matching the truncation to four characters in
            ' grdPackage_BeforeColUpdate.
            .Columns(2).DataWidth = 4
            .Columns(2).Caption = m_sMsg_4_UC_CODE
            .Columns(2).DataWidth = 4
            .Columns(3).Caption = m_sMsg_11_UC_DESCRIPTION
            .Columns(4).Caption = m_sMsg_9_UC_ACCT_CODE
            .Columns(5).Caption = m_sMsg_15_UC_PKG_N_OF_NIGHTS
            .Columns(6).Caption = m_sMsg_16_UC_RM_REV_DISC_CODE

            .Splits(0).ColumnCaptionHeight = 30
            ' DropDownList lets columns 4 and 6 take only values from their combos.
            .Splits(0).DisplayColumns(4).DropDownList = True
            .Splits(0).DisplayColumns(6).DropDownList = True

            .Columns(4).DropDown = cboAcctCode
            .Columns(6).DropDown = cboRevDiscountCode
        End With

        If mPackageView.Count > 0 Then
            msPackageID = CInt(grdPackage.Columns(0).CellText(0))

        Else
            msPackageID = 0
        End If

        ' SHOW always enables the detail grid here, even when msPackageID is 0; callers set
        ' Enabled and Visible again afterwards from msPackageID.
        SetupgrdPackageDetail(eDisplay.SHOW)


    End Sub

    ''' <summary>
    ''' Fills the two package-grid combos; ValueTranslate lets a cell store the ID while showing its
    ''' description.
    ''' </summary>
    Private Sub SetupgrdPackagecboBoxes()

        'Accounting Code combo box
        marrAcctCodes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "AcctCode", "", "GuestLedger = 1 And AcctTypeID = 1 And IsDebit = 1 And Active = 1", "AcctCode", True)
        ' The entry with ID -1 at the top lets the list show an empty choice.
        marrAcctCodes.Insert(0, New ComboArray("", -1))
        With Me.cboAcctCode
            .DataSource = marrAcctCodes
            .DisplayMember = "Description"
            .ValueMember = "ID"
            .ValueTranslate = True
            .DisplayColumns(0).Visible = False
            .DisplayColumns(1).Width = 125
            .Width = 125
            .HScrollBar.Style = ScrollBarStyleEnum.Automatic
            .ColumnHeaders = False
            .Style.HorizontalAlignment = AlignHorzEnum.General
        End With

        'Revenue Discount Code combo box
        marrRevDiscountCodes = Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "DiscountCode", True)
        marrRevDiscountCodes.Insert(0, New ComboArray("", -1))
        With Me.cboRevDiscountCode
            .DataSource = marrRevDiscountCodes
            .DisplayMember = "Description"
            .ValueMember = "ID"
            .ValueTranslate = True
            .DisplayColumns(0).Visible = False
            .DisplayColumns(1).Width = 80
            .Width = 80
            .HScrollBar.Style = ScrollBarStyleEnum.Automatic
            .ColumnHeaders = False
        End With

    End Sub

    ''' <summary>
    ''' No package cell may be edited until a season is selected. On existing rows the code in
    ''' column 2 is locked, so it can be typed only on a new row; both add-new modes fall through
    ''' with editing allowed.
    ''' </summary>
    Private Sub grdPackage_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdPackage.BeforeColEdit
        If msSeasonID = 0 Then
            e.Cancel = True
            Exit Sub
        End If

        With Me.grdPackage
            Select Case .AddNewMode
                Case AddNewModeEnum.NoAddNew
                    Select Case e.ColIndex
                        Case 2
                            e.Cancel = True
                            'Cancels the edit
                    End Select
                Case AddNewModeEnum.AddNewCurrent
                Case AddNewModeEnum.AddNewPending
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Keeps msPackageID and the detail grid in step with the package row being entered. A new or
    ''' ID-less row sets the ID to 0 and disables the detail grid, but only when moving onto a
    ''' different row. An existing row rebuilds the detail view only when its ID differs from the
    ''' current one.
    ''' </summary>
    Private Sub grdPackage_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles grdPackage.RowColChange
        With Me.grdPackage

            If mbLoaded Then

                If .AddNewMode = AddNewModeEnum.AddNewCurrent Or .AddNewMode = AddNewModeEnum.AddNewPending Then
                    msPackageID = 0
                    If m_iCurrentRow <> .DestinationRow Then
                        mPackageDetailView = New DataView(mdsPackageDetail.Tables(0), "PackageID = '" & CStr(msPackageID) & "'", "packageDetailID", DataViewRowState.CurrentRows)
                        SetupgrdPackageDetail(eDisplay.HIDE)
                    End If
                Else
                    If .Columns(0).Text <> "" Then
                        ' E.g. moving from package 12 to package 15 rebuilds the detail view for
                        ' 15; moving between columns of package 15 leaves it alone.
                        If msPackageID <> CInt(.Columns(0).Text) Then
                            msPackageID = CInt(.Columns(0).Text)
                            mPackageDetailView = New DataView(mdsPackageDetail.Tables(0), "PackageID = '" & CStr(msPackageID) & "'", "packageDetailID", DataViewRowState.CurrentRows)
                            SetupgrdPackageDetail(eDisplay.SHOW)
                        End If
                    Else
                        msPackageID = 0
                        If m_iCurrentRow <> .DestinationRow Then
                            mPackageDetailView = New DataView(mdsPackageDetail.Tables(0), "PackageID = '" & CStr(msPackageID) & "'", "packageDetailID", DataViewRowState.CurrentRows)
                            SetupgrdPackageDetail(eDisplay.HIDE)
                        End If
                    End If

                End If
                ' Recorded on every move after load, so the next call can tell whether the
                ' destination row changed.
                m_iCurrentRow = .DestinationRow
            End If
        End With


        If grdPackage.EditActive = False And grdPackage.AddNewMode <> AddNewModeEnum.AddNewCurrent And grdPackage.AddNewMode <> AddNewModeEnum.AddNewCurrent Then
        End If


    End Sub

    ''' <summary>
    ''' Asks for confirmation first; No cancels the grid delete. A row with no ID yet is deleted by
    ''' the grid without calling the server. A True result from DeletePackage is taken as a refusal:
    ''' the reservation message is shown and the delete is cancelled. Otherwise the grid removes the
    ''' row and grdPackage_AfterDelete accepts it locally.
    ''' </summary>
    Private Sub grdPackage_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdPackage.BeforeDelete
        If MsgBox(m_sMsg_11_Delete_Row, MsgBoxStyle.YesNo, m_sMsg_8_Caution) = MsgBoxResult.Yes Then
            If grdPackage.Columns(0).Text = "" Then
                Exit Sub
            End If
            If Business.Management.DeletePackage(CInt(grdPackage.Columns(0).Text)) Then
                MsgBox(m_sMsg_54_Can_not_delete_Row_Package_associated_, MsgBoxStyle.OkOnly, m_sMsg_12_Delete_error)
                e.Cancel = True
                Exit Sub
            End If
        Else
            e.Cancel = True
        End If
        ' Reached only after a confirmed server-side delete or a refusal by the user, not for an
        ' ID-less row.
        grdPackage.MoveFirst()
        grdPackage.Focus()

    End Sub

    ''' <summary>
    ''' E.g. codes "ab", "CD" and "AB " in rows 0 to 2, with row 1 being changed to "AB": rows 0 and
    ''' 2 both match, so the result is 3 and the entry counts as a duplicate. Only rows in the
    ''' grid's current view, i.e. the selected season, are compared.
    ''' </summary>
    Private Function GetEntryCount(ByVal sEntry As String, ByVal iColumn As Integer) As Integer
        Dim bItemInCollection As Integer = 0
        Dim lCntr As Integer = 1

        ' Compares rows 0 to RowCount - 1 but the one being edited (its cell text is still the old
        ' value), trimmed and case-insensitive. Counting starts at 1 for the entry itself, so a
        ' result above 1 means a duplicate.
        Do While bItemInCollection < grdPackage.RowCount
            If bItemInCollection <> grdPackage.Row AndAlso Trim(UCase(Trim(grdPackage.Columns(iColumn).CellText(bItemInCollection)))) = UCase(sEntry) Then
                lCntr += 1
            End If
            bItemInCollection += 1
        Loop

        Return lCntr
    End Function

    ''' <summary>
    ''' Column 2 (code) is normalised and checked for duplicates; column 5 (nights) jumps to the
    ''' numeric checks at GoTo5; all other columns pass unchecked.
    ''' </summary>
    Private Sub grdPackage_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdPackage.BeforeColUpdate

        Select Case e.ColIndex
            Case 2
                ' Trims, keeps the first four characters and upper-cases, e.g. " abcde" becomes
                ' "ABCD", before the duplicate check.
                grdPackage.Columns(2).Text = UCase(Mid(Trim(grdPackage.Columns(2).Text), 1, 4))
                If GetEntryCount(UCase(Trim(grdPackage.Columns(2).Text)), 2) > 1 Then
                    ' The message and clearing of the cell happen only while the form has focus;
                    ' the update is cancelled either way.
                    If m_bFormHasFocus = True Or Me.Focused Then
                        MsgBox(m_sMsg_34_Duplicate_Entries_are_not_allowed, vbInformation, m_sMsg_16_Data_Entry_Error)
                        grdPackage.Columns(2).Text = String.Empty
                    End If
                    e.Cancel = True
                End If

            Case 5
                GoTo GoTo5
        End Select

        Exit Sub

' A blank nights value passes here; grdPackage_BeforeUpdate rejects it when the row is saved. Any
' non-blank value must be numeric and must not equal zero, e.g. "x" and "0.0" are refused, "2" is
' accepted.
GoTo5:
        If grdPackage.Columns(5).Value <> "" Then
            If IsNumeric(grdPackage.Columns(5).Text) = False Then
                e.Cancel = True
                MsgBox(m_sMsg_20_Only_numbers_allowed)
                Me.grdPackage.Focus()
                Exit Sub
            End If
            If CDbl(Trim(grdPackage.Columns(5).Text)) = 0 Then
                e.Cancel = True
                MsgBox(m_sMsg_26_LC_0_is_not_a_valid_selection)
                Me.grdPackage.Focus()
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Row-level required fields, checked in order: code, account code, nights; the first blank one
    ''' shows its message and stops the row from being saved.
    ''' </summary>
    Private Sub grdPackage_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdPackage.BeforeUpdate
        If grdPackage.Columns(2).Text = "" Then
            MsgBox(m_sMsg_25_Package_code_is_required, , m_sMsg_16_Data_Entry_Error)
            e.Cancel = True
            Exit Sub
        End If

        If grdPackage.Columns(4).Text = "" Then
            MsgBox(m_sMsg_22_Acct_code_is_required, , m_sMsg_16_Data_Entry_Error)
            e.Cancel = True
            Exit Sub
        End If

        If grdPackage.Columns(5).Text = "" Then
            MsgBox(m_sMsg_24_LC_N_of_nights_is_required, , m_sMsg_16_Data_Entry_Error)
            e.Cancel = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' A new package row is saved at once and the package table reloaded, so the grid shows stored
    ''' rows rather than the local copy. Rebinding then moves to the first row, which resets
    ''' msPackageID to that row's ID.
    ''' </summary>
    Private Sub grdPackage_AfterInsert(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPackage.AfterInsert
        Try
            ' update data
            grdPackage.UpdateData()
            If mdsPackage.HasChanges Then
                ' Validation runs before GetChanges so rows without a code are removed and new
                ' rows get the current season ID before anything is sent.
                ValidateDataSetPackage(mdsPackage)
                Dim dschanges As DataSet = mdsPackage.GetChanges()
                If Not (mdsPackage.HasErrors) Then
                    Business.Management.UpdateDataSet(dschanges, "Package")
                    mdsPackage.AcceptChanges()
                    ' The views still point at the old table until SetupgrdPackage rebuilds them
                    ' below, so that call must follow this reload.
                    mdsPackage.Clear()
                    mdsPackage = Business.Management.GetPackage()
                Else
                    mdsPackage.RejectChanges()
                End If
            End If

        Catch ex As Exception
            MsgBox(Me.m_sMsg_16_Caught_exception & ": " + ex.Message)
        End Try
        Me.Cursor = Cursors.WaitCursor
        ' Setup grid again after update
        grdPackage.UpdateData()
        SetupgrdPackage()
        grdPackage.MoveFirst()
        grdPackage.Focus()
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Saves pending package changes when the package grid is validated on losing focus. HasChanges
    ''' is checked before validation, so if validation removes the only changed row, such as a new
    ''' row with no code, GetChanges returns Nothing and the pending state is cleared. If row errors
    ''' exist nothing is sent or discarded.
    ''' </summary>
    Private Sub grdPackage_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPackage.Validated

        Try
            If mdsPackage.HasChanges Then
                ValidateDataSetPackage(mdsPackage)
                Dim dschanges As DataSet = mdsPackage.GetChanges()
                If Not (mdsPackage.HasErrors) Then
                    If Not dschanges Is Nothing Then
                        Business.Management.UpdateDataSet(dschanges, "Package")
                        mdsPackage.AcceptChanges()
                    Else
                        mdsPackage.RejectChanges()
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(Me.m_sMsg_16_Caught_exception & ": " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Rebinds the detail grid to the current package's rows, sorted by detail ID. Column 1 holds
    ''' the package ID and is hidden with column 0; 2 is the account code, 3 to 8 the rates for one
    ''' to six persons, 9 the per-child rate, 10 post separately.
    ''' </summary>
    Private Sub SetupgrdPackageDetail(ByVal Display As eDisplay)

        mPackageDetailView = New DataView(mdsPackageDetail.Tables(0), "PackageID = '" & CStr(msPackageID) & "'", "packageDetailID", DataViewRowState.CurrentRows)
        With grdPackageDetail
            .DataSource = mPackageDetailView

            SetupgrdPackageDetailcboBoxes()

            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor
            .Splits(0).ColumnCaptionHeight = 30
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(8).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(9).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center

            .Columns(2).Caption = m_sMsg_9_UC_ACCT_CODE
            .Columns(3).Caption = "1 " & m_sMsg_3_UC_PRS
            .Columns(4).Caption = "2 " & m_sMsg_3_UC_PRS
            .Columns(5).Caption = "3 " & m_sMsg_3_UC_PRS
            .Columns(6).Caption = "4 " & m_sMsg_3_UC_PRS
            .Columns(7).Caption = "5 " & m_sMsg_3_UC_PRS
            .Columns(8).Caption = "6 " & m_sMsg_3_UC_PRS
            .Columns(9).Caption = m_sMsg_9_UC_PER_CHILD
            .Columns(10).Caption = m_sMsg_13_UC_POST_SEPARATE
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Visible = False
            .Splits(0).DisplayColumns(2).Width = 170
            .Splits(0).DisplayColumns(3).Width = 72
            .Splits(0).DisplayColumns(4).Width = 72
            .Splits(0).DisplayColumns(5).Width = 72
            .Splits(0).DisplayColumns(6).Width = 72
            .Splits(0).DisplayColumns(7).Width = 72
            .Splits(0).DisplayColumns(8).Width = 72
            .Splits(0).DisplayColumns(9).Width = 72
            .Splits(0).DisplayColumns(10).Width = 80

            .Columns(2).DropDown = Me.cboAcctCode2
            .Splits(0).DisplayColumns(2).DropDownList = True
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = AlignHorzEnum.Near

            .Columns(3).NumberFormat = "Currency"
            .Columns(4).NumberFormat = "Currency"
            .Columns(5).NumberFormat = "Currency"
            .Columns(6).NumberFormat = "Currency"
            .Columns(7).NumberFormat = "Currency"
            .Columns(8).NumberFormat = "Currency"
            .Columns(9).NumberFormat = "Currency"
            .Splits(0).DisplayColumns(10).DropDownList = True

            ' ValueItems with Translate map the stored values "True" and "False" to the YES and NO
            ' texts in the column's combo.
            .Columns("PostSeperately").ValueItems.Presentation = PresentationEnum.ComboBox
            .Columns("PostSeperately").ValueItems.Translate = True

            Dim Item As New C1.Win.C1TrueDBGrid.ValueItem
            ' Each item is added first and filled in afterwards; the grid holds the same object,
            ' so the values set next are the ones it uses.
            grdPackageDetail.Columns("PostSeperately").ValueItems.Values.Add(Item)
            Item.DisplayValue = m_sMsg_3_UC_YES
            Item.Value = "True"

            Dim Item2 As New C1.Win.C1TrueDBGrid.ValueItem
            grdPackageDetail.Columns("PostSeperately").ValueItems.Values.Add(Item2)
            Item2.DisplayValue = m_sMsg_2_UC_NO
            Item2.Value = "False"

            ' Only Enabled is set here; Visible is controlled by Load and grdSeason_Click.
            Select Case Display
                Case eDisplay.HIDE
                    .Enabled = False
                Case eDisplay.SETACTIVE
                    .Enabled = True
                Case eDisplay.SHOW
                    .Enabled = True
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Fills the detail grid's account combo with a blank ID -1 entry at the top.
    ''' </summary>
    Private Sub SetupgrdPackageDetailcboBoxes()

        'Accounting Code combo box
        marrAcctCodes2 = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "AcctCode", "", "GuestLedger = 1 And AcctTypeID = 1", "AcctCode", True)
        marrAcctCodes2.Insert(0, New ComboArray("", -1))

        With Me.cboAcctCode2
            .DataSource = marrAcctCodes2
            .DisplayMember = "Description"
            .ValueMember = "ID"
            .ValueTranslate = True
            .DisplayColumns(0).Visible = False
            .DisplayColumns(1).Width = 160
            .Width = 160
            .HScrollBar.Style = ScrollBarStyleEnum.Automatic
            .ColumnHeaders = False
        End With

    End Sub

    ''' <summary>
    ''' A detail row needs an account code, all six occupancy rates above zero, and a per-child rate
    ''' of zero or more. The occupancy and child checks are separate, so one save can show two
    ''' messages, e.g. a rate of 0 for three persons plus a blank child rate.
    ''' </summary>
    Private Sub grdPackageDetail_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdPackageDetail.BeforeUpdate

        If grdPackageDetail.Columns(2).Text = "" Then
            MsgBox(m_sMsg_22_Acct_code_is_required, , m_sMsg_16_Data_Entry_Error)
            e.Cancel = True
            Exit Sub
        End If

        ' OrElse stops at the first null, so the CDec conversions in the ElseIf never meet DBNull.
        If grdPackageDetail.Columns(3).Value Is DBNull.Value OrElse _
            grdPackageDetail.Columns(4).Value Is DBNull.Value OrElse _
            grdPackageDetail.Columns(5).Value Is DBNull.Value OrElse _
            grdPackageDetail.Columns(6).Value Is DBNull.Value OrElse _
            grdPackageDetail.Columns(7).Value Is DBNull.Value OrElse _
            grdPackageDetail.Columns(8).Value Is DBNull.Value Then

            MsgBox(m_sMsg_38_Please_enter_a_rate_for_1_to_6_people)
            e.Cancel = True

        ElseIf CDec(grdPackageDetail.Columns(3).Value) <= 0 OrElse _
            CDec(grdPackageDetail.Columns(4).Value) <= 0 OrElse _
            CDec(grdPackageDetail.Columns(5).Value) <= 0 OrElse _
            CDec(grdPackageDetail.Columns(6).Value) <= 0 OrElse _
            CDec(grdPackageDetail.Columns(7).Value) <= 0 OrElse _
            CDec(grdPackageDetail.Columns(8).Value) <= 0 Then

            MsgBox(m_sMsg_38_Please_enter_a_rate_for_1_to_6_people)
            e.Cancel = True

        End If

        If grdPackageDetail.Columns(9).Value Is DBNull.Value Then
            MsgBox(m_sMsg_35_Please_enter_a_rate_for_each_child)
            e.Cancel = True
        ElseIf CDec(grdPackageDetail.Columns(9).Value) < 0 Then
            MsgBox(m_sMsg_35_Please_enter_a_rate_for_each_child)
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Writes the current package ID into hidden column 1 after every cell edit, so a new detail
    ''' row belongs to the selected package. Without it ValidateDataSetPackageDetail would delete
    ''' the row for having no package ID.
    ''' </summary>
    Private Sub grdPackageDetail_AfterColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles grdPackageDetail.AfterColEdit

        If msPackageID <> 0 Then
            grdPackageDetail.Columns(1).Text = msPackageID.ToString()
        End If

    End Sub

    ''' <summary>
    ''' For rate columns 3 to 9, a non-blank value must convert to Decimal; the result is discarded
    ''' and only a conversion error matters, sending control to the label that cancels the update.
    ''' </summary>
    Private Sub grdPackageDetail_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdPackageDetail.BeforeColUpdate
        Select Case e.ColIndex
            Case 3, 4, 5, 6, 7, 8, 9

                On Error GoTo Err_grdPackageDetailBeforeColUpdate

                If grdPackageDetail.Columns(e.ColIndex).Value <> "" Then
                    Convert.ToDecimal(grdPackageDetail.Columns(e.ColIndex).Value)
                End If

                ' Exit Sub keeps a valid value from falling through into the error label.
                Exit Sub

Err_grdPackageDetailBeforeColUpdate:
                e.Cancel = True
                MsgBox(m_sMsg_20_Only_numbers_allowed)
        End Select
    End Sub

    ''' <summary>
    ''' Detail cells cannot be edited while no package is selected, including while a new package
    ''' row is current.
    ''' </summary>
    Private Sub grdPackageDetail_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdPackageDetail.BeforeColEdit

        If msPackageID = 0 Then
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Deletes rows with a null or blank code, one per pass, then rescans from the start, because
    ''' deleting an added row removes it from the collection being enumerated. Surviving rows with a
    ''' null or non-numeric SeasonID get the current season. The outer loop ends after a pass that
    ''' deletes nothing.
    ''' </summary>
    Private Sub ValidateDataSetPackage(ByRef pDS As DataSet)
        Dim rwDel As DataRow
        Dim bDone As Boolean = False
        Dim bRowDeleted As Boolean = False

        While Not (bDone)
            bRowDeleted = False
            For Each rwDel In pDS.Tables(0).Rows
                If Not rwDel.RowState = DataRowState.Deleted Then
                    If IsDBNull(rwDel("PackageCode")) Then
                        rwDel.Delete()
                        bRowDeleted = True
                        Exit For
                    ElseIf Trim(CStr(rwDel("PackageCode"))) = "" Then
                        rwDel.Delete()
                        bRowDeleted = True
                        Exit For
                    End If
                    If IsDBNull(rwDel("SeasonID")) Then
                        rwDel("SeasonID") = msSeasonID
                    ElseIf Not IsNumeric(Trim(rwDel("SeasonID"))) Then
                        rwDel("SeasonID") = msSeasonID

                    End If

                Else
                    ' AcceptChanges on a deleted row removes it from the table, so it is not sent
                    ' as a delete. The pass then ends without setting bRowDeleted, which also ends
                    ' the outer loop.
                    rwDel.AcceptChanges()
                    ' even though this row was deleted locally, don't send it to the server.
                    Exit For
                End If

            Next

            If Not bRowDeleted Then
                bDone = True
                Exit While
            End If

        End While
        bDone = True

    End Sub

    ''' <summary>
    ''' Deletes detail rows whose package ID or account ID is null or 0, restarting the scan after
    ''' each delete as ValidateDataSetPackage does. Unlike that method, rows already marked deleted
    ''' are skipped and stay pending, so GetChanges sends them as deletes.
    ''' </summary>
    Private Sub ValidateDataSetPackageDetail(ByRef pDS As DataSet)
        Dim rwDel As DataRow
        Dim bDone As Boolean = False
        Dim bRowDeleted As Boolean = False

        While Not (bDone)
            bRowDeleted = False
            For Each rwDel In pDS.Tables(0).Rows
                If Not rwDel.RowState = DataRowState.Deleted Then
                    If rwDel("PackageID") Is DBNull.Value OrElse rwDel("AcctCodeID") Is DBNull.Value Then
                        rwDel.Delete()
                        bRowDeleted = True
                        Exit For
                    ElseIf rwDel("PackageID") = 0 OrElse rwDel("AcctCodeID") = 0 Then
                        rwDel.Delete()
                        bRowDeleted = True
                        Exit For
                    End If
                End If

            Next

            If Not bRowDeleted Then
                bDone = True
                Exit While
            End If

        End While
        bDone = True

    End Sub

    ''' <summary>
    ''' Activated and Enter set the focus flag; Deactivate, Leave and FormClosing clear it.
    ''' </summary>
    Private Sub frmSetRatPac_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        m_bFormHasFocus = True
    End Sub

    Private Sub frmSetRatPac_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        m_bFormHasFocus = False
    End Sub

    Private Sub frmSetRatPac_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        m_bFormHasFocus = False
    End Sub

    Private Sub frmSetRatPac_Enter(sender As Object, e As EventArgs) Handles MyBase.Enter
        m_bFormHasFocus = True
    End Sub

    Private Sub frmSetRatPac_Leave(sender As Object, e As EventArgs) Handles MyBase.Leave
        m_bFormHasFocus = False
    End Sub

    ''' <summary>
    ''' AcceptChanges covers every pending change in the package data set, so other unsaved package
    ''' edits also stop counting as changes and are not sent by later saves.
    ''' </summary>
    Private Sub grdPackage_AfterDelete(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPackage.AfterDelete
        If mdsPackage.HasChanges Then
            mdsPackage.AcceptChanges()
        End If

    End Sub

    ''' <summary>
    ''' A new detail row is not saved here; detail rows reach the server only through
    ''' SavePackagesAndDetails.
    ''' </summary>
    Private Sub grdPackageDetail_AfterInsert(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPackageDetail.AfterInsert

        Me.Cursor = Cursors.WaitCursor
        grdPackageDetail.MoveFirst()
        Me.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' With the form focused and no package selected, the user is told to pick one and the grid is
    ''' disabled. DoEvents lets queued window messages run before the handler returns.
    ''' </summary>
    Private Sub grdPackageDetail_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPackageDetail.Enter
        If m_bFormHasFocus = True Then
            If msPackageID = 0 Then
                MsgBox(m_sMsg_24_Please_select_a_package, vbInformation)
                grdPackageDetail.Enabled = False
            Else
                grdPackageDetail.Enabled = True
            End If
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' New detail rows need both a season and a package; otherwise the insert is cancelled and
    ''' focus returns to the package grid.
    ''' </summary>
    Private Sub grdPackageDetail_BeforeInsert(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdPackageDetail.BeforeInsert
        If (msPackageID = 0) Or (msSeasonID = 0) Then
            e.Cancel = True
            'Insert canceled
            grdPackage.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Shows the prompt only while the detail grid is visible but disabled and the click falls
    ''' inside the rectangle given in GroupBox3's coordinates; e.g. a click at (100, 40) shows it,
    ''' one at (50, 40) does not.
    ''' </summary>
    Private Sub GroupBox3_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GroupBox3.MouseDown
        If grdPackageDetail.Enabled = False And grdPackageDetail.Visible = True Then
            If e.X >= 96 And e.X <= 796 And (e.Y >= 35 And e.Y <= 316) Then
                MsgBox(m_sMsg_24_Please_select_a_package, vbInformation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs a selected season and package. Pending edits are saved first so the dialog copies from
    ''' stored data, and after an OK result the whole form reloads.
    ''' </summary>
    Private Sub pbCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCopy.Click
        Dim dlg As New frmSetRatCopyPk
        If msSeasonID = 0 Then
            MsgBox(m_sMsg_23_Please_select_a_season, vbInformation)
            Exit Sub
        End If

        If msPackageID = 0 Then
            MsgBox(m_sMsg_24_Please_select_a_package, vbInformation)
            Exit Sub
        End If

        SavePackagesAndDetails()

        dlg.SourcePackageID = msPackageID
        dlg.SourceSeasonID = msSeasonID
        If dlg.ShowDialog() = DialogResult.OK Then
            ' Re-running the load handler fetches fresh data sets and rebinds all three grids, so
            ' the copied package shows up.
            Call frmSetRatPac_Load(Nothing, Nothing)
        End If

    End Sub

End Class
