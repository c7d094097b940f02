' Edits the room-management interface settings (URL, user, password and which account type is in
' use) and two system flags, and lists recommendations filtered by date ranges and lookup combos
' in a C1FlexGrid. On load the form translates itself, fills the filter combos, formats the empty
' grid, enables fields by login, then calls sbFillScreen(0) to load every interface row and build
' the account checklist. The Refresh button runs RefreshData then RefreshGrid; Save writes back
' through sbSaveData or only the flags, depending on the login. One calendar serves four date
' boxes, and its Top position records which box opened it. Option Compare Text makes = string
' comparisons, such as the ALL match in RefreshGrid, case-insensitive.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business


Public Class frmSetIntCGE
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Replaced wholesale by each sbFillScreen call; sbSaveData writes into whatever table that
    ''' call last loaded.
    ''' </summary>
    Dim mdtDevice_RM As New DataTable
    ''' <summary>
    ''' Loaded once when the form is built; row 0 carries the MinNightByRT and RMSOverride flags
    ''' read by sbFillScreen and written on save.
    ''' </summary>
    Dim mdtSysParam As DataTable = Supervisor.GetSystemParamDT

    ''' <summary>
    ''' Reused: first the list index returned by FindString, then the INTID of the item selected
    ''' after a match.
    ''' </summary>
    Dim mintINTID As Integer = -1
    Dim mintSelAcctCodeID As Integer = 0   'Account Code Selected for display.
    ''' <summary>
    ''' Guard for lstAccType_ItemCheck; that handler does its work only while this is True.
    ''' </summary>
    Dim m_bFormLoaded As Boolean
    Dim m_bGaveWarning As Boolean          'Flag raised when gave warning of record delete to User.
    Dim marrAcctCodes As ArrayList
    Dim sOldAcctCode As String


#Region "Translatable Text Constants"

    ''' <summary>
    ''' The ALL text is both the first entry of each filter combo and the value RefreshGrid matches
    ''' to blank that entry in the grid's data maps.
    ''' </summary>
    Public m_sMsg_0x0000458c_ALL As String = "ALL" '{mId="0x0000458c",hash="Sj1BTEwSPUAw",en-US="ALL"}
    Public m_sMsg_0x00004642_BAR As String = "BAR" '{mId="0x00004642",hash="FxQUQBQSQBI9",en-US="BAR"}
    Public m_sMsg_0x00056049_STAY As String = "STAY" '{mId="0x00056049",hash="QUASPSQ9Pj0_",en-US="STAY"}
    Public m_sMsg_0x00005d03_YES As String = "YES" '{mId="0x00005d03",hash="FhdBQRQURUAw",en-US="YES"}
    Public m_sMsg_0x000004af_NO As String = "NO" '{mId="0x000004af",hash="Qzw8JD0SPUAw",en-US="NO"}

#End Region

#Region "Translatable Text Constants - Statuses"

    ''' <summary>
    ''' Column header texts, written into row 0 of the grid by RefreshGrid in this order for columns
    ''' 1 to 10.
    ''' </summary>
    Public m_sMsg_0x00051c45_TYPE As String = "TYPE" '{mId="0x00051c45",hash="Pkc6Pj5CPkA5",en-US="TYPE"}
    Public m_sMsg_0x054a6014_POSTED As String = "POSTED" '{mId="0x054a6014",hash="QylBQUISLDw_PQk7LDw8Ni8kNkA_",en-US="POSTED"}
    Public m_sMsg_0x000436bd_FROM As String = "FROM" '{mId="0x000436bd",hash="QUZGQjw2",en-US="FROM"}
    Public m_sMsg_0x00050d75_THRU As String = "THRU" '{mId="0x00050d75",hash="NkJCNjNGNkA=",en-US="THRU"}
    Public m_sMsg_0x0c77a1b0_DISCOUNT As String = "DISCOUNT" '{mId="0x0c77a1b0",hash="NkA9TUAtJD4_PQ==",en-US="DISCOUNT"}
    Public m_sMsg_0xbbf51c13_ROOM_TYPE As String = "ROOM TYPE" '{mId="0xbbf51c13",hash="NSAyNis0JDA5PSAkOQ==",en-US="ROOM TYPE"}
    Public m_sMsg_0x00050d02_TIER As String = "TIER" '{mId="0x00050d02",hash="PSpAPkI+SEA=",en-US="TIER"}
    Public m_sMsg_0x05604103_STATUS As String = "STATUS" '{mId="0x05604103",hash="PT49IkNEQDZCQkAi",en-US="STATUS"}
    Public m_sMsg_0x04ad3d13_NIGHTS As String = "NIGHTS" '{mId="0x04ad3d13",hash="NiU2NjY9ISgpO0A_",en-US="NIGHTS"}
    Public m_sMsg_0x44548d14_APPLIED As String = "APPLIED" '{mId="0x44548d14",hash="JSFANCI2IkIiPCJAIjw9JUAyNg==",en-US="APPLIED"}

#End Region


    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent so the controls exist before the culture for the login
        ' language is set.
        Globals.Culture.Init(Globals.Translate.LanguageID)
    End Sub


    ''' <summary>
    ''' Turns the filter controls into arguments for Concierge.GetRecommendations and keeps the
    ''' result in mdtRecommends; it does not touch the grid, so RefreshGrid must follow.
    ''' </summary>
    Private Sub RefreshData()
        ' A time-only literal, so its date part is the minimum Date value; each pair keeps this
        ' default unless the user supplies a usable range.
        Dim dtPostFm As Date = #12:00:00 PM#
        Dim dtPostTo As Date = #12:00:00 PM#
        Dim dtEffFm As Date = #12:00:00 PM#
        Dim dtEffTo As Date = #12:00:00 PM#
        Dim iRecmType As Integer = 0
        Dim iRmType As Integer = 0
        Dim iDiscount As Integer = 0
        Dim iStatus As Integer = 0
        Dim iApplied As Integer = 0

        ' Both ends of a range are replaced together, only when both parse and From is not after
        ' To; for example From 5/10 with To 5/1 leaves both defaults in place.
        If IsDate(txtPostFrom.Text) AndAlso IsDate(txtPostTo.Text) Then
            If CDate(txtPostFrom.Text) <= CDate(txtPostTo.Text) Then
                dtPostFm = CDate(txtPostFrom.Text)
                dtPostTo = CDate(txtPostTo.Text)
            End If
        End If
        If IsDate(txtEffFrom.Text) AndAlso IsDate(txtEffThru.Text) Then
            If CDate(txtEffFrom.Text) <= CDate(txtEffThru.Text) Then
                dtEffFm = CDate(txtEffFrom.Text)
                dtEffTo = CDate(txtEffThru.Text)
            End If
        End If

        ' An unselected combo sends 0, the same ID the ALL entry carries.
        If cboRecmType.SelectedIndex > -1 Then iRecmType = cboRecmType.SelectedValue
        If cboRmType.SelectedIndex > -1 Then iRmType = cboRmType.SelectedValue
        If cboDiscount.SelectedIndex > -1 Then iDiscount = cboDiscount.SelectedValue
        If cboStatus.SelectedIndex > -1 Then iStatus = cboStatus.SelectedValue
        ' Applied uses SelectedIndex rather than SelectedValue; the two agree because its items
        ' carry IDs 0, 1 and 2 in that order.
        If cboApplied.SelectedIndex > -1 Then iApplied = cboApplied.SelectedIndex

        mdtRecommends = Concierge.GetRecommendations(dtPostFm, dtPostTo, dtEffFm, dtEffTo, _
                                                     iRecmType, iRmType, iDiscount, iStatus, iApplied)

    End Sub


    Dim mdtRecommends As DataTable
    Dim marrRecomType, marrRoomType, marrDiscount, marrStatus As ArrayList

    ''' <summary>
    ''' Each combo gets an ALL item with ID 0 at index 0, selected by default, so RefreshData sends
    ''' 0 until the user picks something else. The lists are kept in fields because RefreshGrid
    ''' builds its data maps from them, so this must run before RefreshGrid.
    ''' </summary>
    Private Sub LoadCombo()
        marrRecomType = New ArrayList
        marrRecomType.Add(New ComboArray(m_sMsg_0x0000458c_ALL, 0))
        marrRecomType.Add(New ComboArray(m_sMsg_0x00004642_BAR, 1))
        marrRecomType.Add(New ComboArray(m_sMsg_0x00056049_STAY, 2))
        cboRecmType.DataSource = marrRecomType
        cboRecmType.DisplayMember = "Description" : cboRecmType.ValueMember = "ID"
        cboRecmType.SelectedIndex = 0
        AddHandler cboRecmType.KeyDown, AddressOf Utility.ComboKeyDown

        marrRoomType = Utility.BuildComboArray("vw_VM_GenRoomTypes", "RoomType", "RoomTypeID", "", "", "", "Active DESC, Priority, RoomType", True)
        ' Insert at 0 places ALL ahead of the database rows, keeping it the default selection.
        marrRoomType.Insert(0, New ComboArray(m_sMsg_0x0000458c_ALL, 0))
        cboRmType.DataSource = marrRoomType
        cboRmType.DisplayMember = "Description" : cboRmType.ValueMember = "ID"
        cboRmType.SelectedIndex = 0
        AddHandler cboRmType.KeyDown, AddressOf Utility.ComboKeyDown

        marrDiscount = Utility.BuildComboArray("vw_VM_genDiscountCodes", "DiscountCode", "DiscountCodeID", "", "", "", "", True)
        marrDiscount.Insert(0, New ComboArray(m_sMsg_0x0000458c_ALL, 0))
        cboDiscount.DataSource = marrDiscount
        cboDiscount.DisplayMember = "Description" : cboDiscount.ValueMember = "ID"
        cboDiscount.SelectedIndex = 0
        AddHandler cboDiscount.KeyDown, AddressOf Utility.ComboKeyDown

        marrStatus = Utility.BuildComboArray("TW_Status", "StatusDesc", "StatusID", "", "", "", "", True)
        marrStatus.Insert(0, New ComboArray(m_sMsg_0x0000458c_ALL, 0))
        cboStatus.DataSource = marrStatus
        cboStatus.DisplayMember = "Description" : cboStatus.ValueMember = "ID"
        cboStatus.SelectedIndex = 0
        AddHandler cboStatus.KeyDown, AddressOf Utility.ComboKeyDown

        ' A local list is enough here because the grid does not map the Applied column.
        Dim marr As New ArrayList
        marr.Add(New ComboArray(m_sMsg_0x0000458c_ALL, 0))
        marr.Add(New ComboArray(m_sMsg_0x00005d03_YES, 1))
        marr.Add(New ComboArray(m_sMsg_0x000004af_NO, 2))
        cboApplied.DataSource = marr
        cboApplied.DisplayMember = "Description" : cboApplied.ValueMember = "ID"
        cboApplied.SelectedIndex = 0
        AddHandler cboApplied.KeyDown, AddressOf Utility.ComboKeyDown
        marr = Nothing

    End Sub


    ''' <summary>
    ''' Binds mdtRecommends to the grid and formats columns 1 to 10 by position, so it relies on the
    ''' table returning its columns in the order of the headers set at the end. Type, Discount, Room
    ''' Type and Status show descriptions through data maps built from the combo lists; the ALL
    ''' entry maps to an empty string, so an ID of 0 shows blank. ListDictionary.Add throws on a
    ''' duplicate key, so IDs within each list must be unique.
    ''' </summary>
    Private Sub RefreshGrid()
        'The combo in the following "...Map" Column(s) will bind to "DisplayMember" in the ArrayList and pass the underlying value 
        'to the grid's datatable
        Dim dmRecmType As New Specialized.ListDictionary
        Dim dmRoomType As New Specialized.ListDictionary
        Dim dmDiscount As New Specialized.ListDictionary
        Dim dmStatus As New Specialized.ListDictionary
        Dim x As ComboArray

        With grdRecommends
            ' On the first call from Load no data has been fetched, so the grid is left unbound
            ' with 11 columns (0 to 10) to let headers and formats still apply.
            If mdtRecommends Is Nothing Then
                .DataSource = Nothing
                .Cols.Count = 11 '11 columns
            Else
                .DataSource = mdtRecommends
            End If

            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor

            ' Row 0, columns 1 to 10: the header cells.
            Dim r1 As CellRange = grdRecommends.GetCellRange(0, 1, 0, 10)
            r1.StyleNew.BackColor = Utility.GridHeaderBkgrColor
            r1.StyleNew.ForeColor = Utility.GridHeaderTextColor
            r1.StyleNew.TextAlign = TextAlignEnum.CenterCenter
            r1.StyleNew.WordWrap = True

            Dim rF As CellRange = grdRecommends.GetCellRange(1, 1, grdRecommends.Rows.Count - 1, 10)

            ' Column 0 is styled but hidden, leaving ten visible columns.
            .Cols(0).StyleNew.BackColor = Utility.GridFrozenColColor
            .Cols(0).Visible = False

            .Cols(1).Width = 75
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            For Each x In marrRecomType
                ' With Option Compare Text this matches the ALL text regardless of case.
                If UCase(Trim(x.Description)) = m_sMsg_0x0000458c_ALL Then
                    dmRecmType.Add(x.ID, "") 'don't want to show 'All Status' if they select it from filter
                Else
                    dmRecmType.Add(x.ID, Trim(x.Description))
                End If
            Next
            .Cols(1).DataMap = dmRecmType

            .Cols(2).Width = 100
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            ' Columns 2 to 4 hold the posted date and the from and thru dates, shown in the short
            ' date format.
            .Cols(2).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat

            .Cols(3).Width = 100
            .Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .Cols(3).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat

            .Cols(4).Width = 100
            .Cols(4).TextAlign = TextAlignEnum.CenterCenter
            .Cols(4).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat

            .Cols(5).Width = 90
            .Cols(5).TextAlign = TextAlignEnum.CenterCenter

            For Each x In marrDiscount
                If UCase(Trim(x.Description)) = m_sMsg_0x0000458c_ALL Then
                    dmDiscount.Add(x.ID, "") 'don't want to show 'All Status' if they select it from filter
                Else
                    dmDiscount.Add(x.ID, Trim(x.Description))
                End If
            Next
            ' Column 5 is Discount and column 6 Room Type, matching the header order below.
            .Cols(5).DataMap = dmDiscount

            .Cols(6).Width = 105
            .Cols(6).TextAlign = TextAlignEnum.CenterCenter

            For Each x In marrRoomType
                If UCase(Trim(x.Description)) = m_sMsg_0x0000458c_ALL Then
                    dmRoomType.Add(x.ID, "") 'don't want to show 'All Status' if they select it from filter
                Else
                    dmRoomType.Add(x.ID, Trim(x.Description))
                End If
            Next
            .Cols(6).DataMap = dmRoomType

            ' Tier and Nights, columns 7 and 9, have no data map and show their stored values.
            .Cols(7).Width = 50
            .Cols(7).TextAlign = TextAlignEnum.CenterCenter

            .Cols(8).Width = 75
            .Cols(8).TextAlign = TextAlignEnum.CenterCenter

            For Each x In marrStatus
                If UCase(Trim(x.Description)) = m_sMsg_0x0000458c_ALL Then
                    dmStatus.Add(x.ID, "") 'don't want to show 'All Status' if they select it from filter
                Else
                    dmStatus.Add(x.ID, Trim(x.Description))
                End If
            Next
            .Cols(8).DataMap = dmStatus

            .Cols(9).Width = 70
            .Cols(9).TextAlign = TextAlignEnum.CenterCenter

            .Cols(10).Width = 75
            .Cols(10).TextAlign = TextAlignEnum.CenterCenter
            ' Applied, the last column, shares the hidden column's background color.
            .Cols(10).StyleNew.BackColor = Utility.GridFrozenColColor

            .Item(0, 0) = ""
            .Item(0, 1) = m_sMsg_0x00051c45_TYPE '"Type"
            .Item(0, 2) = m_sMsg_0x054a6014_POSTED '"Posted"
            .Item(0, 3) = m_sMsg_0x000436bd_FROM '"From"
            .Item(0, 4) = m_sMsg_0x00050d75_THRU '"Thru"
            .Item(0, 5) = m_sMsg_0x0c77a1b0_DISCOUNT '"Discount"
            .Item(0, 6) = m_sMsg_0xbbf51c13_ROOM_TYPE '"Room Type"
            .Item(0, 7) = m_sMsg_0x00050d02_TIER '"Tier"
            .Item(0, 8) = m_sMsg_0x05604103_STATUS '"Status"
            .Item(0, 9) = m_sMsg_0x04ad3d13_NIGHTS '"Nights"
            .Item(0, 10) = m_sMsg_0x44548d14_APPLIED '"Applied"

            ' Taller header row so the word-wrapped captions fit.
            .Rows(0).Height = 30
        End With

    End Sub


    ''' <summary>
    ''' Order matters: combos before RefreshGrid so its maps have lists, and login checks before
    ''' sbFillScreen loads the settings.
    ''' </summary>
    Private Sub frmSetIntCGE_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        LoadCombo()
        RefreshGrid()

        ' Only employee 1 may edit the address, user and password. A supervisor gets the Save
        ' button enabled, and pbSave_Click saves only the two system flags for a supervisor who
        ' is not employee 1.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then ' If Admin Login
            txtUser.Enabled = True
            txtPwd.Enabled = True
            txtURL.Enabled = True
            lstAccType.Enabled = True
            pbSave.Enabled = True
        Else
            txtUser.Enabled = False
            txtPwd.Enabled = False
            txtURL.Enabled = False
            If Globals.VM_EmpLogIn.Supervisor Then
                pbSave.Enabled = True  'If supervisor can change setting
            Else
                pbSave.Enabled = False
            End If
        End If

        ' 0 means no INTID filter, so every interface row loads; sbFillScreen fills the boxes from
        ' the first row and builds the checklist.
        sbFillScreen(0)

    End Sub

    ''' <summary>
    ''' Binds the checklist to all DeviceInterface_RM account types, then checks and selects the
    ''' first row flagged is_used whose acnt_type FindString locates, a case-insensitive prefix
    ''' match. Exit For leaves only that one item checked. SetSelected raises SelectedIndexChanged,
    ''' which reloads the screen only while bFormLoaded is True, so this call from sbFillScreen does
    ''' not recurse into itself.
    ''' </summary>
    Private Sub SetupClist()
        'Setup CheckList With All Account Types
        Dim X As Integer
        Dim marrAccType As ArrayList = Utility.BuildComboArray("DeviceInterface_RM", "acnt_type", "INTID", "", "", "", "", True)
        lstAccType.DataSource = marrAccType
        lstAccType.DisplayMember = "Description" : lstAccType.ValueMember = "ID"

        For X = 0 To mdtDevice_RM.Rows.Count - 1
            If mdtDevice_RM.Rows(X).Item("is_used") Then
                mintINTID = lstAccType.FindString(mdtDevice_RM.Rows(X).Item("acnt_type"))
                ' A failed search leaves -1 in mintINTID and the loop tries the next used row; if
                ' none match, nothing is checked.
                If mintINTID > -1 Then
                    lstAccType.SetItemChecked(mintINTID, True)
                    lstAccType.SetSelected(mintINTID, True)
                    mintINTID = lstAccType.SelectedValue
                    Exit For
                End If
            End If
        Next

    End Sub

    Dim bFormLoaded As Boolean = False

    Private Sub frmSetIntCGE_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        ' Puts focus on the account list each time the form is activated.
        lstAccType.Focus()

    End Sub

    ''' <summary>
    ''' Repeats the check-and-select pass from SetupClist on every repaint, so the used account is
    ''' checked and selected again whenever the form redraws.
    ''' </summary>
    Private Sub frmSetIntCGE_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim X As Integer

        For X = 0 To mdtDevice_RM.Rows.Count - 1
            If mdtDevice_RM.Rows(X).Item("is_used") Then
                mintINTID = lstAccType.FindString(mdtDevice_RM.Rows(X).Item("acnt_type"))
                If mintINTID > -1 Then
                    lstAccType.SetItemChecked(mintINTID, True)
                    lstAccType.SetSelected(mintINTID, True)
                    mintINTID = lstAccType.SelectedValue
                    Exit For
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Copies the checklist state into mdtDevice_RM by position: item i updates row i, so the table
    ''' must have at least as many rows as the list, in the same order. A checked item's row gets
    ''' is_used 1 plus the lowercased URL, user and password; an unchecked one only gets is_used 0.
    ''' For three items with the second checked, rows 0 and 2 get 0 and row 1 gets 1 and the text
    ''' box values. The interface table is saved before the system flags.
    ''' </summary>
    Private Sub sbSaveData()

        Dim i As Integer

        'Loop through checkedlist and record sel value.
        For i = 0 To Me.lstAccType.Items.Count - 1
            If lstAccType.GetItemCheckState(i) = CheckState.Checked Then
                mdtDevice_RM.Rows(i).Item("is_used") = 1
                mdtDevice_RM.Rows(i).Item("url") = txtURL.Text.ToLower
                mdtDevice_RM.Rows(i).Item("UserID") = txtUser.Text
                mdtDevice_RM.Rows(i).Item("Password") = txtPwd.Text
            Else
                mdtDevice_RM.Rows(i).Item("is_used") = 0
            End If
        Next

        Concierge.UpdateTable(mdtDevice_RM)

        mdtSysParam.Rows(0).Item("MinNightByRT") = chbxMNSRT.Checked
        mdtSysParam.Rows(0).Item("RMSOverride") = chbxRMSOverr.Checked

        Supervisor.UpdateDataTable(mdtSysParam)

    End Sub


    ''' <summary>
    ''' Makes the list single-choice: every item and row flag is cleared, then the clicked item is
    ''' checked again. ItemCheck fires before the clicked item's state changes, and after this
    ''' handler returns the control still applies eventArgs.NewValue to that item.
    ''' </summary>
    Private Sub lstAccType_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lstAccType.ItemCheck
        Dim X As Short

        If m_bFormLoaded Then
            'Disable event.
            m_bFormLoaded = False

            For X = 0 To Me.lstAccType.Items.Count - 1
                lstAccType.SetItemChecked(X, False)
                mdtDevice_RM.Rows(X).Item("Is_Used") = False
            Next

            ' The clicked item is checked again only when the list has two or more items.
            If 1 < lstAccType.Items.Count Then
                lstAccType.SetItemChecked(eventArgs.Index, True)
                lstAccType.SelectedIndex = eventArgs.Index
                mdtDevice_RM.Rows(eventArgs.Index).Item("Is_Used") = True
            End If

            'Re-enable event.
            m_bFormLoaded = True
        End If

    End Sub

    ''' <summary>
    ''' Reloads the settings for the selected account's INTID, but only while bFormLoaded is True.
    ''' </summary>
    Private Sub lstAccType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstAccType.SelectedIndexChanged

        If bFormLoaded = True Then
            'Display the associated account name
            sbFillScreen(lstAccType.SelectedValue)
        End If

    End Sub

    ''' <summary>
    ''' Loads DeviceInterface_RM rows, all of them when iVal is 0 or less, or one INTID otherwise;
    ''' for example iVal 3 gives the filter "WHERE INTID = 3". Text boxes come from row 0, with
    ''' DBNull shown as empty, the two check boxes come from the system flags, and the checklist is
    ''' rebuilt. If the query returns Nothing or no rows, the controls keep their earlier values.
    ''' </summary>
    Private Sub sbFillScreen(ByVal iVal As Integer)

        Dim lsFilter As String = ""

        'Build the filter string
        If iVal > 0 Then
            lsFilter = "WHERE INTID = " & iVal.ToString
        End If

        mdtDevice_RM = Concierge.DeviceInterface_RM(lsFilter)

        If Not IsNothing(mdtDevice_RM) Then
            If mdtDevice_RM.Rows.Count > 0 Then
                If IsDBNull(mdtDevice_RM.Rows(0).Item("url")) Then
                    txtURL.Text = String.Empty
                Else
                    txtURL.Text = mdtDevice_RM.Rows(0).Item("url")
                End If

                If IsDBNull(mdtDevice_RM.Rows(0).Item("UserID")) Then
                    txtUser.Text = String.Empty
                Else
                    txtUser.Text = mdtDevice_RM.Rows(0).Item("UserID")
                End If

                If IsDBNull(mdtDevice_RM.Rows(0).Item("Password")) Then
                    txtPwd.Text = String.Empty
                Else
                    txtPwd.Text = mdtDevice_RM.Rows(0).Item("Password")
                End If

                'RMS Override Flag
                chbxMNSRT.Checked = mdtSysParam.Rows(0).Item("MinNightByRT")
                ' Assigned directly, so these two system columns must hold non-null Boolean
                ' values.
                chbxRMSOverr.Checked = mdtSysParam.Rows(0).Item("RMSOverride")

                SetupClist()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Cal1.Top doubles as a marker of which date box opened the calendar; Cal1_DateSelected
    ''' switches on 215, 238, 270 and 293, so the positions set in the four click handlers must
    ''' match those cases. Each click toggles the calendar and opens it on the accounting date;
    ''' errors are ignored.
    ''' </summary>
    Private Sub pbPostFrom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPostFrom.Click
        'If the calendar button is clicked on the very first time, display the calendar control.
        'If its clicked on again, hide the calendar control.

        Try
            Cal1.Top = 215 : Cal1.Left = 250
            Cal1.Visible = Not (Cal1.Visible)
            Cal1.Enabled = Not (Cal1.Enabled)
            If Cal1.Visible = True Then
                Cal1.SetDate(Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch Excp As Exception

        End Try

    End Sub

    Private Sub pbPostTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPostTo.Click
        'If the calendar button is clicked on the very first time, display the calendar control.
        'If its clicked on again, hide the calendar control.

        Try
            ' 238 marks the Post To box.
            Cal1.Top = 238 : Cal1.Left = 250
            Cal1.Visible = Not (Cal1.Visible)
            Cal1.Enabled = Not (Cal1.Enabled)
            If Cal1.Visible = True Then
                Cal1.SetDate(Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch Excp As Exception

        End Try

    End Sub

    Private Sub pbEffFrom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbEffFrom.Click
        'If the calendar button is clicked on the very first time, display the calendar control.
        'If its clicked on again, hide the calendar control.

        Try
            ' 270 marks the Effective From box.
            Cal1.Top = 270 : Cal1.Left = 250
            Cal1.Visible = Not (Cal1.Visible)
            Cal1.Enabled = Not (Cal1.Enabled)
            If Cal1.Visible = True Then
                Cal1.SetDate(Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch Excp As Exception

        End Try

    End Sub

    Private Sub pbEffThru_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbEffThru.Click
        'If the calendar button is clicked on the very first time, display the calendar control.
        'If its clicked on again, hide the calendar control.

        Try
            ' 293 marks the Effective Thru box.
            Cal1.Top = 293 : Cal1.Left = 250
            Cal1.Visible = Not (Cal1.Visible)
            Cal1.Enabled = Not (Cal1.Enabled)
            If Cal1.Visible = True Then
                Cal1.SetDate(Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch Excp As Exception

        End Try

    End Sub

    ''' <summary>
    ''' e.Start is a Date, converted to text with the current culture, so RefreshData parses it back
    ''' with IsDate and CDate. Choosing a From date enables the matching To or Thru box and its
    ''' button. Finally hides the calendar even when an assignment throws.
    ''' </summary>
    Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        'Displays the selected date in the text box that opened the calendar.

        Try
            Select Case Cal1.Top
                Case 215  'Display date in the text box

                    txtPostFrom.Text = e.Start
                    txtPostTo.Enabled = True : pbPostTo.Enabled = True

                Case 238  'Display date in the text box

                    txtPostTo.Text = e.Start

                Case 270  'Display date in the text box

                    txtEffFrom.Text = e.Start
                    txtEffThru.Enabled = True : pbEffThru.Enabled = True

                Case 293  'Display date in the text box

                    txtEffThru.Text = e.Start

            End Select

        Catch Excp As Exception
        Finally
            Cal1.Visible = False : Cal1.Enabled = False
        End Try

    End Sub

    ''' <summary>
    ''' RefreshData must run before RefreshGrid, since the grid binds to the table RefreshData
    ''' fetches.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click

        Me.Cursor = Cursors.WaitCursor
        RefreshData()
        RefreshGrid()
        Me.Cursor = Cursors.Default

    End Sub

#Region "Shared Mouse Events"

    ' Save Button ================================================================
    Private Sub pbSave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseEnter
        ' Each button swaps to its _C image on mouse enter and back to its _G image on leave.
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_C")
    End Sub

    Private Sub pbSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_G")
    End Sub

    ' Close Button ===============================================================
    Private Sub pbClose_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseEnter
        pbClose.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbClose_C")
    End Sub

    Private Sub pbClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseLeave
        pbClose.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbClose_G")
    End Sub

    ' Refresh Button =============================================================
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

#End Region

    ''' <summary>
    ''' Employee 1 saves everything through sbSaveData, which includes the two flags; any other
    ''' supervisor saves only the flags; anyone else saves nothing, yet the form still closes with
    ''' OK.
    ''' </summary>
    Private Sub pbSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.Click
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            sbSaveData()
        ElseIf Globals.VM_EmpLogIn.Supervisor Then
            mdtSysParam.Rows(0).Item("MinNightByRT") = chbxMNSRT.Checked
            mdtSysParam.Rows(0).Item("RMSOverride") = chbxRMSOverr.Checked
            Supervisor.UpdateDataTable(mdtSysParam)
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK : Me.Close()
    End Sub

    Private Sub pbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.Click
        ' Cancel lets the caller tell a plain close from a save, which returns OK.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel : Me.Close()
    End Sub

End Class
