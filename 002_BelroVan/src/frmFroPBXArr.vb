' Shows PBX lists of group arrivals, guest arrivals or guest departures for a date range in one
' grid, with a per-mode search by name, group ID or confirmation number. The Mode setter picks the
' list and calls PrepForm, which either sets up a first visit or restores the dates, combo choice
' and search text saved for that mode and requeries. GetSearchResult turns the combo and search
' box into a WHERE fragment in msFilter, and RefreshGrid passes the dates and that fragment to the
' PBX query for the mode and lays out the grid. Change handlers save user input into per-mode
' arrays only while mbLoaded is True, and double-clicking a row hands its hidden reservation ID to
' the hosting front office form. Option Compare Text makes every string comparison here
' case-insensitive, including the Select Case matches on combo text.
Option Compare Text

Imports System.ComponentModel
Imports BelroVan.Business

Partial Public Class frmFroPBXArr

    ''' <summary>
    ''' Various search options available to the user
    ''' </summary>
    Private Enum eSearchItem As Byte
        ''' <summary>
        ''' Each value equals the position of its option in cboSearch as PrepForm and
        ''' RestoreFormControls fill it (ALL at 0, then the two search fields), so a stored value is
        ''' fed straight back as SelectedIndex; group and guest options share numbers because only
        ''' one mode's options are in the combo at a time.
        ''' </summary>
        EMPTY = 0
        'PBX Groups Search Options
        GROUPNAME = 1
        GROUPID = 2
        'PBX Arrivals Search Options
        GUESTNAME = 1
        RESID = 2
    End Enum

    ''' <summary>
    ''' FRONT OFFICE FORM MODES
    ''' </summary>
    Public Enum eMODE As Byte
        ''' <summary>
        ''' Values are used directly as indexes into the per-mode arrays below, and Mode stores its
        ''' argument minus one, so callers pass 1 for groups, 2 for arrivals and 3 for departures.
        ''' </summary>
        GROUPS = 0
        ARRIVALS = 1
        DEPARTURES = 2
    End Enum

    ''' <summary>
    ''' Captions and messages for grid headers, labels and prompts; the same fields fill cboSearch
    ''' and are matched against its text, so the combo options and the Select Case matches stay in
    ''' step.
    ''' </summary>
    Public m_sMsg_8_Arrivals As String = "Arrivals"
    Public m_sMsg_4_Name As String = "Name"
    Public m_sMsg_8_Arriving As String = "Arriving"
    Public m_sMsg_9_Departing As String = "Departing"
    Public m_sMsg_6_Conf_N As String = "Conf #"
    Public m_sMsg_8_Group_ID As String = "Group ID"
    Public m_sMsg_8_Comments As String = "Comments"
    Public m_sMsg_6_Status As String = "Status"
    Public m_sMsg_4_Room As String = "Room"
    Public m_sMsg_5_Folio As String = "Folio"
    Public m_sMsg_5_ResID As String = "ResID"
    Public m_sMsg_5_Multi As String = "Multi"
    Public m_sMsg_5_Share As String = "Share"
    Public m_sMsg_8_RoomType As String = "RoomType"
    ''' <summary>
    ''' Also compared with the search box text: a search of ALL, in any letter case, means no
    ''' filter.
    ''' </summary>
    Public m_sMsg_3_UC_ALL As String = "ALL"
    Public m_sMsg_10_Group_Name As String = "Group Name"
    Public m_sMsg_14_Confirmation_N As String = "Confirmation #"
    Public m_sMsg_10_Guest_Name As String = "Guest Name"
    Public m_sMsg_10_Date_Range As String = "Date Range"
    Public m_sMsg_4_From As String = "From"
    Public m_sMsg_2_To As String = "To"
    Public m_sMsg_34_Please_enter_a_valid_date_End_Date As String = "Please enter a valid date End Date"
    Public m_sMsg_36_Please_enter_a_valid_date_Start_Date As String = "Please enter a valid date Start Date"
    Public m_sMsg_32_Please_Select_a_valid_date_Range As String = "Please Select a valid date Range"
    Public m_sMsg_10_Departures As String = "Departures"

    ''' <summary>
    ''' False while PrepForm sets controls from code, so the change handlers neither save those
    ''' values nor reset the search box.
    ''' </summary>
    Private mbLoaded As Boolean = False
    Private mbIsComboSearch As Boolean = False
    ''' <summary>
    ''' The table currently bound to grdSearch; RefreshGrid points it at one of the three per-mode
    ''' tables below, which keep each mode's last query result for printing.
    ''' </summary>
    Private mdtFroPBX As New DataTable
    Private mdtArrivals As New DataTable
    Private mdtDepartures As New DataTable
    Private mdtGroups As New DataTable
    Private Shared mintGuestID As Integer
    ''' <summary>
    ''' These are Shared, so the current mode and the first-visit flag are common to every instance
    ''' of this form.
    ''' </summary>
    Private Shared miMode As Integer
    Private Shared mbFirstTimeLoad As Boolean
    ''' <summary>
    ''' SQL WHERE fragment built by GetSearchResult and passed to the PBX query methods; an empty
    ''' string means no filter.
    ''' </summary>
    Private msFilter As String = ""
    ''' <summary>
    ''' Per-mode saved state indexed by eMODE (0 to 2): chosen search option, search text, and date
    ''' strings as typed, kept so that leaving and returning to a mode brings its search back.
    ''' </summary>
    Private m_SearchSelectedIndex(3) As Integer
    Private m_SearchText(3) As String
    Private m_DateFrom(3) As String
    Private m_DateTo(3) As String
    Private m_VisitedForm(3) As Boolean

    Public Sub New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
    End Sub

    ''' <summary>
    ''' Setting a mode converts the 1-based value to eMODE and at once rebuilds the form for it
    ''' through PrepForm, so InitialLoad must be set before Mode because PrepForm branches on it.
    ''' </summary>
    Public Property Mode() As Integer
        Get
        End Get
        Set(ByVal Value As Integer)
            miMode = Value - 1
            PrepForm()
        End Set
    End Property
    ''' <summary>
    ''' Shared flag read by PrepForm: True sets defaults for a first visit, False restores the saved
    ''' per-mode search and requeries.
    ''' </summary>
    Public Property InitialLoad() As Boolean

        Get
            Return mbFirstTimeLoad
        End Get
        Set(ByVal value As Boolean)
            mbFirstTimeLoad = value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds grdSearch for the current mode: fills empty date boxes with the accounting date,
    ''' queries the mode's table when asked to or when it has no rows, binds it and sets captions,
    ''' widths and alignment. The last column of each layout is the hidden ResID that
    ''' grdSearch_DoubleClick reads by index (9, 11 or 10), so any change to column count or order
    ''' must be matched there. CDate on the date text throws if a box holds text that is not a date.
    ''' </summary>
    Private Sub RefreshGrid(ByVal bReloadDataSource As Boolean)
        Dim A As C1.Win.C1FlexGrid.C1FlexGrid

        A = grdSearch
        If A.Cols.Count > 0 Then
            ' Removes all but one column, then setting Count to 0 removes the last, leaving an
            ' empty grid for the new layout.
            A.Cols.RemoveRange(0, A.Cols.Count - 1)
            A.Cols.Count = 0
        End If
        A.AutoResize = False
        A.Styles.Fixed.BackColor = BelroVan.Business.Utility.GridHeaderBkgrColor
        A.Styles.Fixed.ForeColor = BelroVan.Business.Utility.GridHeaderTextColor
        A.ScrollBars = ScrollBars.Vertical
        A.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        A.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox


        ' Empty date boxes, such as after a Validating handler cleared bad input, default to the
        ' accounting date, so a blank range queries that single day.
        If Trim(txtEDDate.Text) = "" Then
            txtEDDate.Text = BelroVan.Business.Utility.AccountingTimeStamp.ToShortDateString
        End If

        If Trim(txtSDDate.Text) = "" Then
            txtSDDate.Text = BelroVan.Business.Utility.AccountingTimeStamp.ToShortDateString
        End If

        Select Case miMode
            Case eMODE.GROUPS
                lblDateTitle.Text = m_sMsg_8_Arrivals
                ' Requeries when asked to or when the cached table is empty; an empty result is
                ' therefore queried again on every refresh.
                If bReloadDataSource Or mdtGroups.Rows.Count <= 0 Then
                    mdtGroups = PBX.PBXGroupInfobyDate(CDate(txtSDDate.Text), CDate(txtEDDate.Text), msFilter)
                End If

                ' Clear empties the rows of whichever table mdtFroPBX still refers to, which after
                ' an earlier refresh is one of the per-mode tables, before the reference is moved
                ' to this mode's table.
                mdtFroPBX.Clear()
                mdtFroPBX = mdtGroups
                A.DataSource = mdtFroPBX
                With A
                    .Cols.Count = 10
                    .Cols(0).Caption = m_sMsg_4_Name
                    .Cols(1).Caption = m_sMsg_8_Arriving
                    .Cols(2).Caption = m_sMsg_9_Departing
                    .Cols(3).Caption = m_sMsg_6_Conf_N
                    .Cols(4).Caption = m_sMsg_8_Group_ID
                    .Cols(5).Caption = m_sMsg_8_Comments
                    .Cols(6).Caption = m_sMsg_6_Status
                    .Cols(7).Caption = m_sMsg_4_Room
                    .Cols(8).Caption = m_sMsg_5_Folio
                    .Cols(9).Caption = m_sMsg_5_ResID

                    .Cols(0).Width = 175
                    .Cols(1).Width = 89
                    .Cols(2).Width = 89
                    .Cols(3).Width = 89
                    .Cols(4).Width = 89
                    .Cols(5).Width = 160
                    .Cols(6).Width = 60
                    .Cols(7).Width = 60
                    .Cols(8).Width = 60

                    ' Column 9 holds the reservation ID: hidden from view but read by
                    ' grdSearch_DoubleClick.
                    .Cols(9).Visible = False
                    .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                    .Cols(8).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(9).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                End With
            Case eMODE.ARRIVALS
                lblDateTitle.Text = m_sMsg_8_Arrivals
                If bReloadDataSource Or mdtArrivals.Rows.Count <= 0 Then
                    mdtArrivals = PBX.PBXArrivalInfobyDate(CDate(txtSDDate.Text), CDate(txtEDDate.Text), msFilter)
                End If
                mdtFroPBX.Clear()
                mdtFroPBX = mdtArrivals
                A.DataSource = mdtFroPBX
                With A
                    .Cols.Count = 12
                    .Cols(0).Caption = m_sMsg_4_Name
                    .Cols(1).Caption = m_sMsg_8_Arriving
                    .Cols(2).Caption = m_sMsg_6_Conf_N
                    .Cols(3).Caption = m_sMsg_8_Group_ID
                    .Cols(4).Caption = m_sMsg_5_Multi
                    .Cols(5).Caption = m_sMsg_5_Share
                    .Cols(6).Caption = m_sMsg_8_Comments
                    .Cols(7).Caption = m_sMsg_8_RoomType
                    .Cols(8).Caption = m_sMsg_4_Room
                    .Cols(9).Caption = m_sMsg_5_Folio
                    .Cols(10).Caption = m_sMsg_6_Status
                    .Cols(11).Caption = m_sMsg_5_ResID

                    .Cols(0).Width = 100
                    .Cols(1).Width = 89
                    .Cols(2).Width = 89
                    .Cols(3).Width = 70
                    .Cols(4).Width = 50
                    .Cols(5).Width = 65
                    .Cols(6).Width = 130
                    .Cols(7).Width = 75
                    .Cols(8).Width = 60
                    .Cols(9).Width = 60
                    .Cols(10).Width = 60

                    ' Column 11 is the hidden reservation ID read by grdSearch_DoubleClick in
                    ' arrivals mode.
                    .Cols(11).Visible = False
                    .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(7).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                    .Cols(8).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(9).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(10).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                End With
            Case eMODE.DEPARTURES
                lblDateTitle.Text = m_sMsg_10_Departures
                If bReloadDataSource Or mdtDepartures.Rows.Count <= 0 Then
                    mdtDepartures = PBX.PBXDepartureInfobyDate(CDate(txtSDDate.Text), CDate(txtEDDate.Text), msFilter)
                End If
                mdtFroPBX.Clear()
                mdtFroPBX = mdtDepartures
                A.DataSource = mdtFroPBX
                With A
                    .Cols.Count = 11
                    .Cols(0).Caption = m_sMsg_4_Name
                    .Cols(1).Caption = m_sMsg_9_Departing
                    .Cols(2).Caption = m_sMsg_8_Group_ID
                    .Cols(3).Caption = m_sMsg_5_Multi
                    .Cols(4).Caption = m_sMsg_5_Share
                    .Cols(5).Caption = m_sMsg_8_Comments
                    .Cols(6).Caption = m_sMsg_8_RoomType
                    .Cols(7).Caption = m_sMsg_4_Room
                    .Cols(8).Caption = m_sMsg_5_Folio
                    .Cols(9).Caption = m_sMsg_6_Status
                    .Cols(10).Caption = m_sMsg_5_ResID

                    .Cols(0).Width = 125
                    .Cols(1).Width = 89
                    .Cols(2).Width = 89
                    .Cols(3).Width = 60
                    .Cols(4).Width = 50
                    .Cols(5).Width = 200
                    .Cols(6).Width = 75
                    .Cols(7).Width = 60
                    .Cols(8).Width = 60
                    .Cols(9).Width = 60

                    ' Column 10 is the hidden reservation ID read by grdSearch_DoubleClick in
                    ' departures mode.
                    .Cols(10).Visible = False
                    .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(7).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(8).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(9).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                End With
        End Select
        A = Nothing

        ' The header row is made taller with word wrap so captions can break onto two lines in
        ' narrow columns.
        With grdSearch.Rows(0)
            .Height = 40
            .StyleDisplay.WordWrap = True
        End With
    End Sub

    ''' <summary>
    ''' Saves the chosen option for the current mode as its eSearchItem value and resets the search
    ''' box to ALL, which txtSearch_TextChanged then saves as that mode's search text. Ignored while
    ''' mbLoaded is False, so PrepForm's own SelectedIndex changes don't wipe restored text. Combo
    ''' text matching no option leaves the saved index unchanged.
    ''' </summary>
    Private Sub cboSearch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSearch.SelectedIndexChanged

        If mbLoaded Then
            Select Case miMode
                Case eMODE.GROUPS
                    Select Case cboSearch.Text
                        Case ""
                            m_SearchSelectedIndex(eMODE.GROUPS) = eSearchItem.EMPTY
                        Case m_sMsg_3_UC_ALL
                            m_SearchSelectedIndex(eMODE.GROUPS) = eSearchItem.EMPTY
                        Case m_sMsg_10_Group_Name
                            m_SearchSelectedIndex(eMODE.GROUPS) = eSearchItem.GROUPNAME
                        Case m_sMsg_8_Group_ID
                            m_SearchSelectedIndex(eMODE.GROUPS) = eSearchItem.GROUPID
                    End Select
                Case eMODE.ARRIVALS
                    Select Case cboSearch.Text
                        Case ""
                            m_SearchSelectedIndex(eMODE.ARRIVALS) = eSearchItem.EMPTY
                        Case m_sMsg_3_UC_ALL
                            m_SearchSelectedIndex(eMODE.ARRIVALS) = eSearchItem.EMPTY
                        Case m_sMsg_10_Guest_Name
                            m_SearchSelectedIndex(eMODE.ARRIVALS) = eSearchItem.GUESTNAME
                        Case m_sMsg_14_Confirmation_N
                            m_SearchSelectedIndex(eMODE.ARRIVALS) = eSearchItem.RESID
                    End Select
                Case eMODE.DEPARTURES
                    Select Case cboSearch.Text
                        Case ""
                            m_SearchSelectedIndex(eMODE.DEPARTURES) = eSearchItem.EMPTY
                        Case m_sMsg_3_UC_ALL
                            m_SearchSelectedIndex(eMODE.DEPARTURES) = eSearchItem.EMPTY
                        Case m_sMsg_10_Guest_Name
                            m_SearchSelectedIndex(eMODE.DEPARTURES) = eSearchItem.GUESTNAME
                    End Select
            End Select
            txtSearch.Text = m_sMsg_3_UC_ALL
        End If
    End Sub

    ''' <summary>
    ''' Builds msFilter from the combo choice and search text for the current mode, then requeries
    ''' through RefreshGrid(True) every time. An empty search or ALL gives no filter. Name and
    ''' confirmation searches are prefix matches with single quotes doubled: search text d'Ar under
    ''' Guest Name gives " WHERE LastName LIKE 'd''Ar%' ". Combo text matching no option leaves
    ''' msFilter as it was.
    ''' </summary>
    Private Sub GetSearchResult(Optional ByVal bPrint As Boolean = False)

        Select Case miMode
            Case eMODE.GROUPS
                If Trim(txtSearch.Text) <> "" And Trim(txtSearch.Text).ToUpper <> m_sMsg_3_UC_ALL Then
                    Select Case cboSearch.Text
                        Case ""
                            msFilter = ""
                        Case m_sMsg_3_UC_ALL
                            msFilter = ""
                        Case m_sMsg_10_Group_Name
                            msFilter = " WHERE GroupName LIKE '" & Replace(Trim(txtSearch.Text), "'", "''") & "%' "
                        Case m_sMsg_8_Group_ID
                            Dim iGroupID As Integer
                            ' TryParse leaves 0 in iGroupID for non-numeric text, so a search of
                            ' abc filters on GroupID = 0.
                            Integer.TryParse(Trim(txtSearch.Text), iGroupID)
                            msFilter = " WHERE GroupID = " & iGroupID
                    End Select
                Else
                    msFilter = ""
                End If
            Case eMODE.ARRIVALS
                If Trim(txtSearch.Text) <> "" AndAlso Trim(txtSearch.Text).ToUpper <> m_sMsg_3_UC_ALL Then
                    Select Case cboSearch.Text
                        Case ""
                            msFilter = ""
                        Case m_sMsg_3_UC_ALL
                            msFilter = ""
                        Case m_sMsg_10_Guest_Name
                            If txtSearch.Text = m_sMsg_3_UC_ALL Then
                                msFilter = ""
                            Else
                                msFilter = " WHERE LastName LIKE '" & Replace(Trim(txtSearch.Text), "'", "''") & "%' "
                            End If
                        Case m_sMsg_14_Confirmation_N
                            msFilter = " WHERE ConfirmationNumber LIKE '" & Replace(Trim(txtSearch.Text), "'", "''") & "%' "
                    End Select
                Else
                    msFilter = ""
                End If
            Case eMODE.DEPARTURES
                If Trim(txtSearch.Text) <> "" AndAlso Trim(txtSearch.Text).ToUpper <> m_sMsg_3_UC_ALL Then
                    Select Case cboSearch.Text
                        Case ""
                            msFilter = ""
                        Case m_sMsg_3_UC_ALL
                            msFilter = ""
                        Case m_sMsg_10_Guest_Name
                            msFilter = " WHERE LastName LIKE '" & Replace(Trim(txtSearch.Text), "'", "''") & "%' "
                    End Select
                Else
                    msFilter = ""
                End If
        End Select
        RefreshGrid(True)

    End Sub

    ''' <summary>
    ''' Sets up the form for miMode with mbLoaded False throughout, so the change handlers ignore
    ''' these edits from code. A first visit sets both dates to the accounting date, records them
    ''' for the mode, lists the mode's search options with ALL selected and hooks the ComboKeyDown
    ''' handler; it does not query. A later visit restores the mode's saved state and requeries.
    ''' </summary>
    Private Sub PrepForm()
        mbLoaded = False
        If mbFirstTimeLoad Then
            txtSDDate.Text = BelroVan.Business.Utility.AccountingTimeStamp.ToShortDateString
            txtEDDate.Text = BelroVan.Business.Utility.AccountingTimeStamp.ToShortDateString
            m_DateFrom(miMode) = CDate(txtSDDate.Text).ToShortDateString
            m_DateTo(miMode) = CDate(txtEDDate.Text).ToShortDateString
            Select Case miMode
                Case eMODE.GROUPS
                    cboSearch.Items.Clear()
                    cboSearch.Items.Add(m_sMsg_3_UC_ALL)
                    cboSearch.Items.Add(m_sMsg_10_Group_Name)
                    cboSearch.Items.Add(m_sMsg_8_Group_ID)
                    cboSearch.SelectedIndex = 0
                Case eMODE.ARRIVALS
                    cboSearch.Items.Clear()
                    cboSearch.Items.Add(m_sMsg_3_UC_ALL)
                    cboSearch.Items.Add(m_sMsg_10_Guest_Name)
                    cboSearch.Items.Add(m_sMsg_14_Confirmation_N)
                    cboSearch.SelectedIndex = 0
                Case eMODE.DEPARTURES
                    cboSearch.Items.Clear()
                    cboSearch.Items.Add(m_sMsg_3_UC_ALL)
                    cboSearch.Items.Add(m_sMsg_10_Guest_Name)
                    cboSearch.SelectedIndex = 0
            End Select
            AddHandler cboSearch.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
        Else
            txtSDDate.Text = BelroVan.Business.Utility.AccountingTimeStamp.ToShortDateString
            txtEDDate.Text = BelroVan.Business.Utility.AccountingTimeStamp.ToShortDateString
            ' Saved dates can be Nothing on a mode's first restore, or empty or invalid text saved
            ' by the TextChanged handlers; replacing them here keeps the CDate calls in
            ' RestoreFormControls from throwing.
            If Not IsDate(m_DateFrom(miMode)) Then
                m_DateFrom(miMode) = CDate(txtSDDate.Text).ToShortDateString
            End If
            If Not IsDate(m_DateTo(miMode)) Then
                m_DateTo(miMode) = CDate(txtEDDate.Text).ToShortDateString
            End If
            ' On later visits the saved dates, combo choice and search text for the mode are put
            ' back, and the grid is requeried with them.
            RestoreFormControls(miMode)
            GetSearchResult(False)
        End If
        mbLoaded = True
    End Sub

    ''' <summary>
    ''' Sets the refresh image and date labels, starts every mode's saved search text at ALL and
    ''' loads the grid for the current mode; RefreshGrid then replaces the Date Range title with the
    ''' mode's own caption.
    ''' </summary>
    Private Sub frmFroPBXArr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        lblDateTitle.Text = m_sMsg_10_Date_Range
        lblDateFrom.Text = m_sMsg_4_From
        lblDateTo.Text = m_sMsg_2_To

        m_SearchText(eMODE.GROUPS) = m_sMsg_3_UC_ALL
        m_SearchText(eMODE.ARRIVALS) = m_sMsg_3_UC_ALL
        m_SearchText(eMODE.DEPARTURES) = m_sMsg_3_UC_ALL

        RefreshGrid(True)

    End Sub
    ''' <summary>
    ''' Reset the search options
    ''' </summary>

    Private Sub RestoreFormControls(ByVal pMode As eMODE)
        ' Puts back the current mode's combo options, selected option, dates and search text,
        ' branching on miMode. SelectedIndex is set straight from the saved eSearchItem value,
        ' which matches the item positions added just above. It runs while mbLoaded is False, so
        ' these assignments are not saved back by the change handlers. Clearing msFilter means a
        ' combo choice that matches no option in GetSearchResult starts with no filter.
        msFilter = ""
        Select Case miMode
            Case eMODE.GROUPS
                cboSearch.Items.Clear()
                cboSearch.Items.Add(m_sMsg_3_UC_ALL)
                cboSearch.Items.Add(m_sMsg_10_Group_Name)
                cboSearch.Items.Add(m_sMsg_8_Group_ID)
                cboSearch.SelectedIndex = m_SearchSelectedIndex(eMODE.GROUPS)

                System.Windows.Forms.Application.DoEvents()

                ' CDate here relies on PrepForm having replaced any saved date that is not a valid
                ' date.
                txtSDDate.Text = CDate(m_DateFrom(eMODE.GROUPS)).ToShortDateString
                txtEDDate.Text = CDate(m_DateTo(eMODE.GROUPS)).ToShortDateString
                If Trim(txtEDDate.Text) = "" Then
                    txtEDDate.Text = BelroVan.Business.Utility.AccountingTimeStamp.ToShortDateString()
                End If

                If Trim(txtSDDate.Text) = "" Then
                    txtSDDate.Text = BelroVan.Business.Utility.AccountingTimeStamp.ToShortDateString()
                End If

                ' For groups, the saved search text comes back only when a field option is
                ' selected; with ALL the box keeps whatever text it had.
                Select Case cboSearch.Text
                    Case ""
                        m_SearchSelectedIndex(eMODE.GROUPS) = eSearchItem.EMPTY
                    Case m_sMsg_3_UC_ALL
                        m_SearchSelectedIndex(eMODE.GROUPS) = eSearchItem.EMPTY
                    Case m_sMsg_10_Group_Name
                        m_SearchSelectedIndex(eMODE.GROUPS) = eSearchItem.GROUPNAME
                        txtSearch.Text = m_SearchText(eMODE.GROUPS)
                    Case m_sMsg_8_Group_ID
                        m_SearchSelectedIndex(eMODE.GROUPS) = eSearchItem.GROUPID
                        m_SearchSelectedIndex(eMODE.GROUPS) = eSearchItem.GROUPID
                        txtSearch.Text = m_SearchText(eMODE.GROUPS)
                End Select
            Case eMODE.ARRIVALS
                cboSearch.Items.Clear()
                cboSearch.Items.Add(m_sMsg_3_UC_ALL)
                cboSearch.Items.Add(m_sMsg_10_Guest_Name)
                cboSearch.Items.Add(m_sMsg_14_Confirmation_N)
                cboSearch.SelectedIndex = m_SearchSelectedIndex(eMODE.ARRIVALS)

                txtSDDate.Text = CDate(m_DateFrom(eMODE.ARRIVALS)).ToShortDateString
                txtEDDate.Text = CDate(m_DateTo(eMODE.ARRIVALS)).ToShortDateString
                ' Arrivals restore the saved search text whatever option is selected.
                txtSearch.Text = m_SearchText(eMODE.ARRIVALS)

                If Trim(txtEDDate.Text) = "" Then
                    txtEDDate.Text = BelroVan.Business.Utility.AccountingTimeStamp.ToShortDateString
                End If

                If Trim(txtSDDate.Text) = "" Then
                    txtSDDate.Text = BelroVan.Business.Utility.AccountingTimeStamp.ToShortDateString
                End If

                Select Case cboSearch.Text
                    Case ""
                        m_SearchSelectedIndex(eMODE.ARRIVALS) = eSearchItem.EMPTY
                    Case m_sMsg_3_UC_ALL
                        m_SearchSelectedIndex(eMODE.ARRIVALS) = eSearchItem.EMPTY
                    Case m_sMsg_10_Guest_Name
                        m_SearchSelectedIndex(eMODE.ARRIVALS) = eSearchItem.GUESTNAME
                    Case m_sMsg_14_Confirmation_N
                        m_SearchSelectedIndex(eMODE.ARRIVALS) = eSearchItem.RESID
                End Select
            Case eMODE.DEPARTURES
                cboSearch.Items.Clear()
                cboSearch.Items.Add(m_sMsg_3_UC_ALL)
                cboSearch.Items.Add(m_sMsg_10_Guest_Name)

                ' Only ALL and Guest Name are listed, so the saved index for departures is 0 or 1.
                cboSearch.SelectedIndex = m_SearchSelectedIndex(eMODE.DEPARTURES)

                txtSDDate.Text = CDate(m_DateFrom(eMODE.DEPARTURES)).ToShortDateString
                txtEDDate.Text = CDate(m_DateTo(eMODE.DEPARTURES)).ToShortDateString

                If Trim(txtEDDate.Text) = "" Then
                    txtEDDate.Text = BelroVan.Business.Utility.AccountingTimeStamp.ToShortDateString
                End If

                If Trim(txtSDDate.Text) = "" Then
                    txtSDDate.Text = BelroVan.Business.Utility.AccountingTimeStamp.ToShortDateString
                End If

                Select Case cboSearch.Text
                    Case ""
                        m_SearchSelectedIndex(eMODE.DEPARTURES) = eSearchItem.EMPTY
                    Case m_sMsg_3_UC_ALL
                        m_SearchSelectedIndex(eMODE.DEPARTURES) = eSearchItem.EMPTY
                    Case m_sMsg_10_Guest_Name
                        m_SearchSelectedIndex(eMODE.DEPARTURES) = eSearchItem.GUESTNAME
                        txtSearch.Text = m_SearchText(eMODE.DEPARTURES)
                    Case m_sMsg_14_Confirmation_N
                        m_SearchSelectedIndex(eMODE.DEPARTURES) = eSearchItem.RESID
                        txtSearch.Text = m_SearchText(eMODE.DEPARTURES)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Empty date boxes are accepted because RefreshGrid fills them with the accounting date; any
    ''' other text must parse as a date, or the range message is shown and nothing is queried.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        If (Trim(txtSDDate.Text) = "" OrElse IsDate(Trim(txtSDDate.Text))) AndAlso (Trim(txtEDDate.Text) = "" OrElse IsDate(Trim(txtEDDate.Text))) Then
            GetSearchResult(False)
        Else
            MsgBox(m_sMsg_32_Please_Select_a_valid_date_Range)
        End If
    End Sub

    ''' <summary>
    ''' Swaps to the hover image; MouseLeave restores the normal image also set in the Load handler.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Search text is saved trimmed for the current mode, but only once PrepForm has finished.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        If mbLoaded Then
            m_SearchText(miMode) = Trim(txtSearch.Text)
        End If
    End Sub

    ''' <summary>
    ''' Dates are saved as typed, even if invalid; PrepForm's IsDate checks replace bad values
    ''' before they are restored.
    ''' </summary>
    Private Sub txtEDDate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEDDate.TextChanged
        If mbLoaded Then
            m_DateTo(miMode) = txtEDDate.Text
        End If
    End Sub

    Private Sub txtSDDate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSDDate.TextChanged
        If mbLoaded Then
            m_DateFrom(miMode) = txtSDDate.Text
        End If
    End Sub

    ''' <summary>
    ''' Enter runs the search; Validate first raises pending control validation so its handlers act
    ''' before GetSearchResult reads the boxes.
    ''' </summary>
    Private Sub txtSearch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown

        If (e.KeyCode = Keys.Return) Then
            Me.Validate()
            GetSearchResult(False)
        End If

    End Sub

    ''' <summary>
    ''' Reports an end date CDate cannot parse, clears the box and returns focus to it. The cleared
    ''' box is later read as the accounting date by RefreshGrid, and the empty text saved to
    ''' m_DateTo is replaced by PrepForm's IsDate check.
    ''' </summary>
    Private Sub txtEDDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEDDate.Validating
        Dim validationDate As System.DateTime
        If mbLoaded Then
            Try
                validationDate = CDate(txtEDDate.Text)
            Catch ex As Exception
                MsgBox(m_sMsg_34_Please_enter_a_valid_date_End_Date)
                txtEDDate.Text = ""
                txtEDDate.Focus()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same check for the start date, with its own message.
    ''' </summary>
    Private Sub txtSDDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSDDate.Validating
        Dim validationDate As System.DateTime
        If mbLoaded Then
            Try
                validationDate = CDate(txtSDDate.Text)
            Catch ex As Exception
                MsgBox(m_sMsg_36_Please_enter_a_valid_date_Start_Date)
                txtSDDate.Text = ""
                txtSDDate.Focus()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Row 0 is the header row, so only data rows are used. The reservation ID comes from the
    ''' hidden last column of the current layout and is handed to the hosting form, so this form
    ''' must sit inside a frmFrontOffice or the cast or the property set fails.
    ''' </summary>
    Private Sub grdSearch_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSearch.DoubleClick

        Dim iReservationID As Integer

        If grdSearch.Row > 0 Then
            Select Case miMode
                Case eMODE.GROUPS
                    iReservationID = CInt(grdSearch.GetData(grdSearch.Row, 9))
                Case eMODE.ARRIVALS
                    iReservationID = CInt(grdSearch.GetData(grdSearch.Row, 11))
                Case eMODE.DEPARTURES
                    iReservationID = CInt(grdSearch.GetData(grdSearch.Row, 10))
            End Select
            CType(Me.ParentForm, BelroVan.frmFrontOffice).PBXReservationID = iReservationID
        End If
    End Sub


    ''' <summary>
    ''' Hover image for the print button; MouseLeave puts back the normal one.
    ''' </summary>
    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    ''' <summary>
    ''' Unlike refresh, printing needs both boxes to hold valid dates, because they are converted
    ''' straight to the report's StartDate and EndDate. GetSearchResult runs first so the mode's
    ''' cached table holds the current filter and range, and that table, not the grid, is given to
    ''' the report.
    ''' </summary>
    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        If IsDate(Trim(txtSDDate.Text)) AndAlso IsDate(Trim(txtEDDate.Text)) Then
            Dim oReport As New PBXReport

            GetSearchResult(False)

            oReport.StartDate = CDate(txtSDDate.Text)
            oReport.EndDate = CDate(txtEDDate.Text)
            Select Case miMode
                Case eMODE.GROUPS
                    oReport.ReportType = PBXReport.eReport.Groups
                    oReport.DataSource = mdtGroups

                Case eMODE.ARRIVALS
                    oReport.ReportType = PBXReport.eReport.Arrivals
                    oReport.DataSource = mdtArrivals

                Case eMODE.DEPARTURES
                    oReport.ReportType = PBXReport.eReport.Departures
                    oReport.DataSource = mdtDepartures

            End Select
            oReport.ShowPrintDialog = True
            ' The wait cursor covers report generation; DoEvents and Refresh then repaint the form
            ' afterwards.
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            oReport.GenerateReport()
            System.Windows.Forms.Cursor.Current = Cursors.Arrow
            Application.DoEvents()
            Refresh()
        Else
            MsgBox(m_sMsg_32_Please_Select_a_valid_date_Range)
        End If
    End Sub

End Class
