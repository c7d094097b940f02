' A Windows Forms search window that finds cashiering folios for guests or groups and lists them
' in a C1 FlexGrid. The Mode property chooses between guest and group search. The Load handler
' runs both when the form loads and whenever Mode changes after its first setting; it seeds the
' dates, brings the matching search-type combo to the front, and runs a search. GetSearchResult
' reads the combos, text box and date boxes, calls Business.Cashiering, masks card numbers and
' lays out the grid columns by position. A double-click on a row raises RetrieveOldFolio with the
' row's hidden ID. For the credit card search, the calendar and Leave handlers keep the From and
' To dates 13 days apart.
Option Compare Text
Option Strict On

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Public Class frmFroCasSea
    Inherits System.Windows.Forms.Form

    ' Translation Implementation
    Public m_sMsg_ARRIVAL As String = "ARRIVAL"
    Public m_sMsg_DEPARTURE As String = "DEPARTURE"
    Public m_sMsg_CONF As String = "CONF"
    Public m_sMsg_ROOM As String = "ROOM"
    Public m_sMsg_FOLIO As String = "FOLIO"
    Public m_sMsg_GUEST_NAME As String = "GUEST NAME"
    Public m_sMsg_CREDIT_CARD As String = "CREDIT CARD"
    Public m_sMsg_GROUP_NAME As String = "GROUP NAME"
    Public m_sMsg_PAY_METHOD As String = "PAY METHOD"
    Public m_sMsg_ALL As String = "ALL"
    Public m_sMsg_GROUP_ID As String = "GROUP ID"
    Public m_sMsg_From_Date_can_not_be_grea As String = "From Date can not be greater than To Date."
    Public m_sMsg_To_Date_must_be_greater_t As String = "To Date must be greater than the From Date."

    Public Enum SearchMode
        PreLoaded
        Guest
        Group
    End Enum

    Private Enum CalMode
        FromDate
        ToDate
    End Enum

    ''' <summary>
    ''' Starts as PreLoaded, which neither the Load handler nor GetSearchResult handles, so no
    ''' search runs until Mode is set to Guest or Group.
    ''' </summary>
    Private mintMode As SearchMode = SearchMode.PreLoaded
    ''' <summary>
    ''' Accounting date, read once on the first Load; it is the default for both date boxes, the
    ''' calendar and the credit card window.
    ''' </summary>
    Private maDate As DateTime
    ''' <summary>
    ''' Stays False until the user first enters cboSearchField, so SelectedIndexChanged events
    ''' raised by rebinding the list before that do not force combo-search mode.
    ''' </summary>
    Private mbLoaded As Boolean = False
    ''' <summary>
    ''' Chooses where the search parameter comes from: True takes cboSearchField.SelectedValue,
    ''' False takes txtSearch.Text.
    ''' </summary>
    Private mbIsComboSearch As Boolean = False
    ''' <summary>
    ''' Last result table; the grid binds to its DefaultView, and credit card rows are rewritten in
    ''' place before binding.
    ''' </summary>
    Private mdtSearch As DataTable

    Private Shared mintGuestID As Integer

    ''' <summary>
    ''' Built once when the form is constructed and reused as the cboSearchField data source for
    ''' search types 0 and 4; the Load handler binds Description as their display member and ID as
    ''' their value member.
    ''' </summary>
    Private arrRoom As ArrayList = Utility.BuildComboArray("vw_VM_CasRoomList", "RoomNumber", "RoomID", "", "", "", "", True)
    Private arrCLID As ArrayList = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "", True)
    ''' <summary>
    ''' One first-time flag per mode: while both are True, the next Load performs one-time setup,
    ''' and each flag also guards that mode's default search-type selection.
    ''' </summary>
    Private mblnFirstGuest As Boolean = True
    Private mblnFirstGroup As Boolean = True

    ''' <summary>
    ''' Records which date box the shared calendar writes to; each calendar button sets it before
    ''' showing Cal1.
    ''' </summary>
    Private iCalMode As CalMode

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        grdSearch.Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
        grdSearch.Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
        grdSearch.Styles.EmptyArea.BackColor = Utility.GridCellBkgrColor
        grdSearch.BackColor = Utility.GridBkgrColor
        grdSearch.ForeColor = Utility.GridTextColor

        ' Translation
        Globals.Translate.TranslateForm(Me)

    End Sub

    ''' <summary>
    ''' Setting a new value reloads the form only when the old value was not PreLoaded; the first
    ''' assignment leaves the reload to the form's own Load event.
    ''' </summary>
    Public Property Mode() As SearchMode
        Get
            Return mintMode
        End Get
        Set(ByVal Value As SearchMode)
            Dim OldValue As SearchMode

            OldValue = mintMode
            mintMode = Value

            If OldValue <> SearchMode.PreLoaded Then
                Call frmFroCasSea_Load(Me, New EventArgs)
            End If
        End Set
    End Property

#Region "Custom Events"
    ''' <summary>
    ''' Event payload for a folio pick: SubFolioID comes from hidden grid column 0, SubFolioType
    ''' from Mode, and the double-click handler sets FolioStatus to 2.
    ''' </summary>
    Public Class OldFolioArgs
        Public SubFolioID As Integer
        Public SubFolioType As SearchMode
        Public FolioStatus As Integer
    End Class

    Public Delegate Sub dlgRetrieveOldFolio(ByVal sender As Object, ByVal e As OldFolioArgs)

    Public Event RetrieveOldFolio As dlgRetrieveOldFolio
    ''' <summary>
    ''' Raises RetrieveOldFolio; because it is Protected Overridable, a derived form can intercept
    ''' the event before or instead of raising it.
    ''' </summary>
    Protected Overridable Sub sbRetrieveOldFolio(ByVal e As OldFolioArgs)
        RaiseEvent RetrieveOldFolio(Me, e)
    End Sub
#End Region

    ''' <summary>
    ''' Runs one search from the current control values and rebinds the grid; on a missing
    ''' selection, a date error or an empty result, the grid is left with only its header row.
    ''' </summary>
    Private Sub GetSearchResult()
        Dim iType As Integer = 0
        Dim SDate As DateTime = DateTime.Today, EDate As DateTime = DateTime.Today
        Dim strParam As String = ""

        ' Unbinding before Clear and setting Rows.Count to 1 keeps just the fixed header row, so
        ' an earlier result does not stay visible when the new search exits early.
        grdSearch.DataSource = Nothing
        grdSearch.Clear(ClearFlags.Content)
        grdSearch.Rows.Count = 1

        ' Select all data for last 2 weeks if CC# is looked up.
        If cboSearch.SelectedIndex = 2 AndAlso CStr(txtSDDate.Text) = "" Then       ' Credit Card Search
            ' Credit card search with an empty From box gets a 14-day window ending on the
            ' accounting date: for an accounting date of the 15th, From is the 2nd and To is the
            ' 15th.
            txtSDDate.Text = maDate.AddDays(-13).ToShortDateString
            txtEDDate.Text = maDate.ToShortDateString
        End If


        Select Case Mode
            Case SearchMode.Guest
                ' With no search type chosen there is nothing to send, so the method returns with
                ' the grid already cleared.
                If cboSearch.SelectedIndex = -1 Then Exit Sub   ' Make a selection first.

                If mbIsComboSearch Then
                    strParam = CStr(cboSearchField.SelectedValue)
                Else
                    ' Option Compare Text makes this comparison case-insensitive, so "all" or
                    ' "All" also means no filter.
                    If txtSearch.Text = m_sMsg_ALL Then
                        strParam = ""
                    Else
                        strParam = txtSearch.Text
                    End If
                End If

                ' Only the From box decides whether dates are sent. If From is filled but To is
                ' not a date, CDate throws, the message is shown, and the search stops with the
                ' grid left empty.
                If CStr(txtSDDate.Text) = "" Then       ' No entry on one of the optional parameters.
                    SDate = Nothing
                    EDate = Nothing
                    ' The combo's position index is the search type sent to the business layer, so
                    ' reordering cboSearch items changes which search runs.
                    iType = cboSearch.SelectedIndex
                    mdtSearch = Business.Cashiering.GetSearchResults(iType, strParam)
                Else
                    Try
                        SDate = CDate(txtSDDate.Text)
                        EDate = CDate(txtEDDate.Text)
                        mdtSearch = Business.Cashiering.GetSearchResults(cboSearch.SelectedIndex, strParam, SDate, EDate)
                    Catch ex As Exception
                        MsgBox(ex.Message)
                        SDate = DateTime.Today
                        EDate = DateTime.Today
                        Exit Sub
                    End Try
                End If

                ' In the credit card search, column 7 holds encrypted card data; each row is
                ' decrypted and replaced in the table by the GetCCMask result before the grid sees
                ' it.
                If cboSearch.SelectedIndex = 2 Then
                    If strParam = "" OrElse UCase(strParam) = m_sMsg_ALL.ToUpper Then    '"ALL"
                    Else
                        Dim k As Integer = strParam.Length
                    End If

                    For i As Integer = 0 To mdtSearch.Rows.Count - 1
                        mdtSearch.Rows(i).Item(7) = Business.Utility.GetCCMask(Globals.Crypto2011.DecryptData(CStr(mdtSearch.Rows(i).Item(7))), 4, "X", True, 4)
                    Next
                End If

                ' Column setup runs only when rows came back; an empty table is never bound.
                If mdtSearch.Rows.Count > 0 Then
                    With grdSearch
                        .DataSource = mdtSearch.DefaultView
                        ' Columns are styled by position: 0 is the hidden ID read on double-click,
                        ' 1 to 8 are shown, and 9 onward are hidden. The guest result must
                        ' therefore have at least nine columns.
                        .Cols.Count = mdtSearch.Columns.Count
                        .Cols(0).Visible = False
                        .Cols(1).Width = 90
                        .Cols(1).Caption = m_sMsg_ARRIVAL '"ARRIVAL"
                        .Cols(1).TextAlign() = TextAlignEnum.CenterCenter
                        .Cols(1).TextAlignFixed() = TextAlignEnum.CenterCenter
                        .Cols(2).Width = 90
                        .Cols(2).Caption = m_sMsg_DEPARTURE '"DEPARTURE"
                        .Cols(2).TextAlign() = TextAlignEnum.CenterCenter
                        .Cols(2).TextAlignFixed() = TextAlignEnum.CenterCenter
                        .Cols(3).Width = 80
                        .Cols(3).Caption = m_sMsg_CONF & " #"  '"CONF #"
                        .Cols(3).TextAlign() = TextAlignEnum.RightCenter
                        .Cols(3).TextAlignFixed() = TextAlignEnum.CenterCenter
                        .Cols(4).Width = 60
                        .Cols(4).Caption = m_sMsg_ROOM & " #" '"ROOM #"
                        .Cols(4).TextAlign() = TextAlignEnum.RightCenter
                        .Cols(4).TextAlignFixed() = TextAlignEnum.CenterCenter
                        .Cols(5).Width = 40
                        .Cols(5).Caption = m_sMsg_FOLIO '"FOLIO"
                        .Cols(5).TextAlign() = TextAlignEnum.CenterCenter
                        .Cols(5).TextAlignFixed() = TextAlignEnum.CenterCenter
                        .Cols(6).Width = 200
                        .Cols(6).Caption = m_sMsg_GUEST_NAME  '"GUEST NAME"
                        .Cols(6).TextAlign = TextAlignEnum.LeftCenter
                        .Cols(6).TextAlignFixed() = TextAlignEnum.CenterCenter
                        ' Column 7 carries the card number in the credit card search and the group
                        ' name in every other guest search, so only its caption changes.
                        If cboSearch.SelectedIndex = 2 Then
                            .Cols(7).Width = 200
                            .Cols(7).Caption = m_sMsg_CREDIT_CARD '"CREDIT CARD"
                        Else
                            .Cols(7).Width = 200
                            .Cols(7).Caption = m_sMsg_GROUP_NAME '"GROUP NAME"
                        End If
                        .Cols(7).TextAlign() = TextAlignEnum.LeftCenter
                        .Cols(7).TextAlignFixed() = TextAlignEnum.CenterCenter
                        .Cols(8).Width = 90
                        .Cols(8).Caption = m_sMsg_PAY_METHOD '"PAY METHOD"
                        .Cols(8).TextAlign() = TextAlignEnum.LeftCenter
                        .Cols(8).TextAlignFixed() = TextAlignEnum.CenterCenter
                        ' iType is reused here as a loop counter; its search-type value is not
                        ' needed after the query.
                        For iType = 9 To mdtSearch.Columns.Count - 1
                            .Cols(iType).Visible = False
                        Next
                    End With
                End If
                Exit Select
            Case SearchMode.Group
                ' Group search uses cboGroupSearch's index as the search type and has no credit
                ' card masking step.
                If cboGroupSearch.SelectedIndex = -1 Then Exit Sub


                If mbIsComboSearch Then
                    strParam = CStr(cboSearchField.SelectedValue)
                Else
                    If txtSearch.Text = m_sMsg_ALL Then
                        strParam = ""
                    Else
                        strParam = txtSearch.Text
                    End If
                End If


                ' Same date rule as the guest branch: an empty From box sends no dates, and a bad
                ' date in either box shows the message and stops.
                If CStr(txtSDDate.Text) = "" Then       ' No entry on one of the optional parameters.
                    SDate = Nothing
                    EDate = Nothing
                    mdtSearch = Business.Cashiering.GetGroupSearchResults(cboGroupSearch.SelectedIndex, strParam)
                Else
                    Try
                        SDate = CDate(txtSDDate.Text)
                        EDate = CDate(txtEDDate.Text)
                        mdtSearch = Business.Cashiering.GetGroupSearchResults(cboGroupSearch.SelectedIndex, strParam, SDate, EDate)
                    Catch ex As Exception
                        MsgBox(ex.Message)
                        SDate = DateTime.Today
                        EDate = DateTime.Today
                        Exit Sub
                    End Try
                End If


                ' The group layout is shifted one column left of the guest layout: 3 is the group
                ' ID and 7 is the pay method. Columns 8 onward are hidden, so at least eight
                ' columns are needed.
                If mdtSearch.Rows.Count > 0 Then
                    With grdSearch
                        .DataSource = mdtSearch.DefaultView
                        .Cols.Count = mdtSearch.Columns.Count
                        .Cols(0).Visible = False
                        .Cols(1).Width = 90
                        .Cols(1).Caption = m_sMsg_ARRIVAL '"ARRIVAL"
                        .Cols(1).TextAlign() = TextAlignEnum.CenterCenter
                        .Cols(1).TextAlignFixed() = TextAlignEnum.CenterCenter
                        .Cols(2).Width = 90
                        .Cols(2).Caption = m_sMsg_DEPARTURE '"DEPARTURE"
                        .Cols(2).TextAlign() = TextAlignEnum.CenterCenter
                        .Cols(2).TextAlignFixed() = TextAlignEnum.CenterCenter
                        .Cols(3).Width = 80
                        .Cols(3).Caption = m_sMsg_GROUP_ID '"GROUP ID"
                        .Cols(3).TextAlign() = TextAlignEnum.RightCenter
                        .Cols(3).TextAlignFixed() = TextAlignEnum.CenterCenter
                        .Cols(4).Width = 40
                        .Cols(4).Caption = m_sMsg_FOLIO '"FOLIO"
                        .Cols(4).TextAlign() = TextAlignEnum.CenterCenter
                        .Cols(4).TextAlignFixed() = TextAlignEnum.CenterCenter
                        .Cols(5).Width = 200
                        .Cols(5).Caption = m_sMsg_GUEST_NAME  '"GUEST NAME"
                        .Cols(5).TextAlign = TextAlignEnum.LeftCenter
                        .Cols(5).TextAlignFixed() = TextAlignEnum.CenterCenter
                        .Cols(6).Width = 200
                        .Cols(6).Caption = m_sMsg_GROUP_NAME '"GROUP NAME"
                        .Cols(6).TextAlign() = TextAlignEnum.LeftCenter
                        .Cols(6).TextAlignFixed() = TextAlignEnum.CenterCenter
                        .Cols(7).Caption = m_sMsg_PAY_METHOD '"PAY METHOD"
                        .Cols(7).TextAlign() = TextAlignEnum.LeftCenter
                        .Cols(7).TextAlignFixed() = TextAlignEnum.CenterCenter
                        For iType = 8 To mdtSearch.Columns.Count - 1
                            .Cols(iType).Visible = False
                        Next
                    End With
                End If
                Exit Select
        End Select
    End Sub


    Private Sub txtSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress
        ' Enter in the search box runs the search and then moves focus to the grid. Handled stops
        ' the key from reaching the text box.
        If e.KeyChar = ChrW(13) Then
            btnRefresh_Click(sender, e)
            grdSearch.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub grdSearch_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSearch.DoubleClick
        Dim Ar As New OldFolioArgs

        ' Row is below Rows.Fixed on the header row or when no row is selected; either way there
        ' is no ID to send.
        If grdSearch.Row < grdSearch.Rows.Fixed Then Exit Sub
        Ar.SubFolioID = CInt(grdSearch.GetData(grdSearch.Row, 0))
        Ar.SubFolioType = Mode
        Ar.FolioStatus = 2
        Call sbRetrieveOldFolio(Ar)
    End Sub


    Private Sub cboSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSearch.SelectedIndexChanged
        Try
            LblLast4CC.Visible = False
            ' MaxLength is reset to 20 before the cases so that leaving the credit card search
            ' lifts its 4-character limit.
            txtSearch.MaxLength = 20
            Select Case cboSearch.SelectedIndex
                ' Types 0 and 4 pick from a list (city ledger accounts and rooms) shown in
                ' cboSearchField. Every other type uses free text in txtSearch. Whichever control
                ' is brought to front covers the other.
                Case 0
                    cboSearchField.DataSource = arrCLID
                    cboSearchField.BringToFront()
                    mbIsComboSearch = True
                Case 1
                    txtSearch.Text = ""
                    txtSearch.BringToFront()
                    mbIsComboSearch = False
                ' Credit card search takes the last four digits only and resets the dates to the
                ' 14-day window ending on the accounting date, whatever dates were entered before.
                Case 2 ' Credit Card Number
                    LblLast4CC.Visible = True
                    txtSearch.Text = ""
                    txtSearch.MaxLength = 4
                    txtSDDate.Text = maDate.AddDays(-13).ToShortDateString
                    txtEDDate.Text = maDate.ToShortDateString
                    txtSearch.BringToFront()
                    mbIsComboSearch = False
                Case 4
                    cboSearchField.DataSource = arrRoom
                    cboSearchField.BringToFront()
                    mbIsComboSearch = True
                Case Else
                    txtSearch.BringToFront()
                    mbIsComboSearch = False
            End Select
        Catch ex As Exception
            MsgBox(CStr(Err.Number) & ":  " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Every group search type is free text, so the handler only brings the text box forward and
    ''' turns combo-search mode off.
    ''' </summary>
    Private Sub cboGroupSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGroupSearch.SelectedIndexChanged
        Try
            Dim iIndex As Integer = cboGroupSearch.SelectedIndex

            txtSearch.BringToFront()
            mbIsComboSearch = False

        Catch ex As Exception
            MsgBox(CStr(Err.Number) & ":  " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Also called directly by the Mode setter. One-time setup runs on the first call; every call
    ''' then selects the mode's controls and runs a search.
    ''' </summary>
    Private Sub frmFroCasSea_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only the very first load, before either mode has run, seeds both date boxes with the
        ' accounting date and sets the combo binding members.
        If mblnFirstGuest AndAlso mblnFirstGroup Then
            maDate = Utility.AccountingTimeStamp().Date
            txtSDDate.Text = maDate.ToShortDateString
            txtEDDate.Text = maDate.ToShortDateString
            cboSearchField.DisplayMember = "Description"
            cboSearchField.ValueMember = "ID"

            btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
        End If

        Select Case Mode
            Case SearchMode.Guest
                If mblnFirstGuest Then
                    ' Setting the default index raises SelectedIndexChanged itself. The explicit
                    ' call below is still needed on later loads, where the index does not change
                    ' and no event fires to re-front the right input control.
                    cboSearch.SelectedIndex = 1
                    mblnFirstGuest = False
                End If
                cboSearch.BringToFront()
                cboSearch_SelectedIndexChanged(Me, e)
                Exit Select
            Case SearchMode.Group
                If mblnFirstGroup Then
                    cboGroupSearch.SelectedIndex = 0
                    mblnFirstGroup = False
                End If
                cboGroupSearch.BringToFront()
                cboGroupSearch_SelectedIndexChanged(Me, e)
                Exit Select
        End Select

        ' Each load ends with a search, so switching Mode refreshes the grid for the new mode
        ' straight away.
        Call btnRefresh_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Enter in the list combo only commits combo-search mode and swallows the key; unlike
    ''' txtSearch, it does not start a search.
    ''' </summary>
    Private Sub cboSearchField_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboSearchField.KeyPress
        If e.KeyChar = ChrW(13) Then
            mbIsComboSearch = True
            e.Handled = True
        End If
    End Sub

    Private Sub cboSearchField_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSearchField.SelectedIndexChanged
        If mbLoaded = True Then mbIsComboSearch = True
    End Sub

    Private Sub cboSearchField_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSearchField.Enter
        mbLoaded = True
    End Sub

    ''' <summary>
    ''' The single Cal1 control serves both date boxes. It is placed under the From box, opened on
    ''' that box's date or the accounting date, and toggled, so a second click hides it.
    ''' </summary>
    Private Sub btnCal1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCal1.Click
        Try
            Me.iCalMode = CalMode.FromDate
            Cal1.Top = 72
            Cal1.Left = 425

            ' IsDate guards CDate, so free text in the box falls back to the accounting date
            ' instead of throwing.
            If IsDate(txtSDDate.Text) Then      ' Selected Value
                Cal1.SelectionStart = CDate(txtSDDate.Text)
                Cal1.SelectionEnd = CDate(txtSDDate.Text)
            Else                                ' System Date
                Cal1.SelectionStart = maDate
                Cal1.SelectionEnd = maDate
            End If

            Cal1.Visible = Not Cal1.Visible

            If Cal1.Visible Then Cal1.BringToFront()
        Catch ex As Exception
            MessageBox.Show(ex.Message, ex.GetType().ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of btnCal1_Click for the To box, with Cal1 placed further right.
    ''' </summary>
    Private Sub btnCal2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCal2.Click
        Try
            Me.iCalMode = CalMode.ToDate
            Cal1.Top = 72
            Cal1.Left = 535

            If IsDate(txtEDDate.Text) Then      ' Selected Value
                Cal1.SelectionStart = CDate(txtEDDate.Text)
                Cal1.SelectionEnd = CDate(txtEDDate.Text)
            Else                                ' System Date
                Cal1.SelectionStart = maDate
                Cal1.SelectionEnd = maDate
            End If

            Cal1.Visible = Not Cal1.Visible

            If Cal1.Visible Then Cal1.BringToFront()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case Me.iCalMode
                Case CalMode.FromDate
                    ' A non-date in the To box makes CDate throw here, and that message is shown
                    ' by the same Catch.
                    If CStr(txtEDDate.Text) <> "" AndAlso CDate(txtEDDate.Text) < e.Start Then
                        txtSDDate.Focus()
                        Throw New Exception(m_sMsg_From_Date_can_not_be_grea) ' "From Date can not be greater than To Date.")
                    ElseIf e.Start <> e.End Then
                        txtSDDate.Text = e.Start.ToShortDateString
                        txtEDDate.Text = e.End.ToShortDateString
                    ElseIf (CStr(txtEDDate.Text) <> "" AndAlso e.Start <= CDate(txtEDDate.Text)) OrElse (CStr(txtEDDate.Text) = "") Then
                        txtSDDate.Text = e.Start.ToShortDateString
                    End If
                    ' Set the To Date to 2 weeks for Credit Card Search.
                    If cboSearch.SelectedIndex = 2 Then
                        txtEDDate.Text = CDate(txtSDDate.Text).AddDays(13).ToShortDateString
                    End If
                    txtSDDate.Focus()
                Case CalMode.ToDate
                    ' Rejects a To date earlier than From. A range selection here sets only To to
                    ' the range end and leaves From as it was.
                    If txtSDDate.Text <> "" AndAlso CDate(txtSDDate.Text) > e.Start Then
                        txtEDDate.Focus()
                        Throw New Exception(m_sMsg_To_Date_must_be_greater_t) ' "To Date must be greater than the From Date.")
                    ElseIf e.Start <> e.End Then
                        txtEDDate.Text = e.End.ToShortDateString
                    ElseIf (CStr(txtSDDate.Text) <> "" AndAlso e.End >= CDate(txtSDDate.Text)) OrElse (CStr(txtSDDate.Text) = "") Then
                        txtEDDate.Text = e.End.ToShortDateString
                    End If
                    ' Set the From Date to 2 weeks prior for Credit Card Search.
                    If cboSearch.SelectedIndex = 2 Then
                        txtSDDate.Text = CDate(txtEDDate.Text).AddDays(-13).ToShortDateString
                    End If
                    txtEDDate.Focus()
            End Select
            ' Hidden only after a successful pick; a rejected date leaves the calendar open for
            ' another choice.
            Cal1.Visible = False

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Hover swaps the refresh button between its translated "C" and "G" images; the Load handler
    ''' also sets the "G" image on the first load.
    ''' </summary>
    Private Sub btnRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.MouseEnter
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub btnRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.MouseLeave
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Shared entry point for searching, used by the button, Enter in txtSearch and the Load
    ''' handler.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Call GetSearchResult()
    End Sub

    ''' <summary>
    ''' Typing in the To box while in credit card search moves From to 13 days earlier when the box
    ''' is left. A non-date returns focus to the box and shows the conversion error.
    ''' </summary>
    Private Sub txtEDDate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEDDate.Leave
        Try
            ' Keep the From Date 2 weeks prior for Credit Card Search.
            If cboSearch.SelectedIndex = 2 Then
                txtSDDate.Text = CDate(txtEDDate.Text).AddDays(-13).ToShortDateString
            End If
        Catch ex As Exception
            txtEDDate.Focus()
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of txtEDDate_Leave: leaving the From box in credit card search sets To 13 days later,
    ''' so a From of the 3rd gives a To of the 16th.
    ''' </summary>
    Private Sub txtSDDate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSDDate.Leave
        Try
            ' Keep the To Date 2 weeks later for Credit Card Search.
            If cboSearch.SelectedIndex = 2 Then
                txtEDDate.Text = CDate(txtSDDate.Text).AddDays(13).ToShortDateString
            End If
        Catch ex As Exception
            txtSDDate.Focus()
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
