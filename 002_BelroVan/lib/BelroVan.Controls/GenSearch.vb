' Builds a modal list from the database, chosen by Mode, and hands the picked row back through
' public fields. The caller creates the form, sets the date fields when needed, then sets Mode,
' which runs the query (ControlData.Query, or Cashiering.GetCCInfoDetail for a card authorisation)
' and binds the grid, and then calls ShowDialog. OK, Enter and a double-click on a data row all go
' through MakeSelection, which closes with OK; Close and Escape close with Cancel.
Imports BelroVan.Business

''' <summary>
''' A pick list the cashiering, reservation and POS screens open as a dialog. Setting Mode loads
''' it: the folios of the in-house reservations (RoomNum, FolioNum, SubFolioID), the folios of
''' the groups with guests in the house (GroupID, FolioNum, SubFolioID), the groups whose dates
''' meet datArrDate to datDepDate, today to tomorrow unless set (Groups: GroupID), or the
''' transactions of a card authorisation (the ID given to the constructor; view only). The
''' picked values are read after ShowDialog; they stay 0 and "" when nothing was picked.
''' </summary>
Public Class GenSearch
    Inherits Form

    Public Enum SearchMode
        ResInHouse = 0
        GroupInHouse = 1
        CCInfoDetail = 2
        Groups = 3
    End Enum

    Public RoomNum As String = ""
    Public FolioNum As String = ""
    Public SubFolioID As Integer = 0
    Public GroupID As Integer = 0
    ''' <summary>
    ''' The date range is read only when Mode is set to Groups, so changing it afterwards does not
    ''' reload the list.
    ''' </summary>
    Public datArrDate As Date = Date.Today
    Public datDepDate As Date = Date.Today.AddDays(1)

    Private meMode As SearchMode
    ''' <summary>
    ''' Stays 0 when the parameterless constructor is used; only CCInfoDetail reads it.
    ''' </summary>
    Private ReadOnly miID As Integer
    Private mdtSearch As DataTable

    Private ReadOnly lblCaption As New Label With {.Dock = DockStyle.Top, .Height = 28, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Verdana", 9.75!, FontStyle.Bold)}
    Private ReadOnly grdSearch As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
                                                         .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .RowHeadersVisible = False,
                                                         .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Private ReadOnly pnlButtons As New Panel With {.Dock = DockStyle.Bottom, .Height = 44}
    Private ReadOnly cmdOK As New Buttons.SmallFormButton With {.Text = "OK", .Location = New Point(8, 4)}
    Private ReadOnly cmdClose As New Buttons.SmallFormButton With {.Text = "CLOSE", .Location = New Point(84, 4), .Width = 90}

    Public Sub New()
        MyBase.New()
        Text = "SEARCH"
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        MinimizeBox = False
        MaximizeBox = False
        ShowInTaskbar = False
        Size = New Size(560, 360)
        pnlButtons.Controls.AddRange(New Control() {cmdOK, cmdClose})
        ' WinForms docks controls in reverse order of adding: the button panel docks to the bottom
        ' first, then the caption to the top, and the grid, added first, fills what is left.
        Controls.Add(grdSearch)
        Controls.Add(lblCaption)
        Controls.Add(pnlButtons)
        ' Enter clicks cmdOK and Escape clicks cmdClose, so the keys take the same paths as the
        ' buttons.
        AcceptButton = cmdOK
        CancelButton = cmdClose
        AddHandler cmdOK.Click, AddressOf OK_Click
        AddHandler cmdClose.Click, AddressOf Close_Click
        AddHandler grdSearch.CellDoubleClick, AddressOf Search_CellDoubleClick
        Translate.TranslateForm(Me)
    End Sub

    ''' <summary>intID: the card authorisation whose transactions CCInfoDetail shows.</summary>
    Public Sub New(ByVal intID As Integer)
        ' Builds the whole layout first; the ReadOnly field can still be assigned here in the
        ' constructor.
        Me.New()
        miID = intID
    End Sub

    ''' <summary>Setting Mode loads the list; datArrDate and datDepDate must be set first for Groups.</summary>
    Public Property Mode As SearchMode
        Get
            Return meMode
        End Get
        Set(ByVal value As SearchMode)
            meMode = value
            ' Shows OK again in case an earlier CCInfoDetail mode hid it.
            cmdOK.Visible = True
            Select Case meMode
                Case SearchMode.ResInHouse
                    lblCaption.Text = "CHECKED IN ROOMS"
                    ' Each COALESCE prefers the sub-folio's own room, guest and status and falls
                    ' back to the reservation's. The LEFT JOIN still lists a folio with no guest
                    ' row, showing ", " as its guest.
                    mdtSearch = ControlData.Query("SELECT sf.ResSubFolioID AS SubFolioID, rm.RoomNumber AS Room, sf.FolioNumber AS Folio, " &
                                                  "COALESCE(g.LastName, '') + ', ' + COALESCE(g.FirstName, '') AS Guest, sf.FolioName AS Name " &
                                                  "FROM ReservationSubFolio sf JOIN Reservation r ON r.ResID = sf.ResID " &
                                                  "JOIN Room rm ON rm.RoomID = COALESCE(sf.RoomID, r.RoomID) " &
                                                  "LEFT JOIN GuestHistory g ON g.GuestHistoryID = COALESCE(sf.GuestHistoryID, r.GuestHistoryID) " &
                                                  "WHERE COALESCE(sf.ResStatusID, r.ResStatusID) = @Status ORDER BY rm.RoomNumber, sf.FolioNumber", "Search",
                                                  "@Status", FolioData.ResStatusInHouse)
                Case SearchMode.GroupInHouse
                    lblCaption.Text = "IN-HOUSE GROUPS"
                    ' The folio letter is 64 plus the number of the group's sub-folios whose ID is
                    ' not above this one. For IDs 10, 14 and 21, ID 14 counts 2 and becomes "B".
                    ' This matches the position that FolioData.SubFolio fetches for a letter. Only
                    ' groups with an in-house reservation appear.
                    mdtSearch = ControlData.Query("SELECT gsf.GroupSubFolioID AS SubFolioID, ga.GroupAllocationID AS GroupID, ga.GroupName AS [Group], " &
                                                  "char(64 + (SELECT COUNT(*) FROM GroupSubFolio g2 WHERE g2.GroupID = gsf.GroupID AND g2.GroupSubFolioID <= gsf.GroupSubFolioID)) AS Folio, " &
                                                  "gsf.Description AS Name " &
                                                  "FROM GroupAllocation ga JOIN GroupSubFolio gsf ON gsf.GroupID = ga.GroupAllocationID " &
                                                  "WHERE EXISTS (SELECT 1 FROM Reservation r WHERE r.GroupID = ga.GroupAllocationID AND r.ResStatusID = @Status) " &
                                                  "ORDER BY ga.GroupName, gsf.GroupSubFolioID", "Search", "@Status", FolioData.ResStatusInHouse)
                Case SearchMode.Groups
                    lblCaption.Text = "GROUPS " & datArrDate.ToShortDateString() & " - " & datDepDate.ToShortDateString()
                    ' The dates overlap when arrival is before the departure day and departure is
                    ' after the arrival day. With today to tomorrow, a group leaving today is left
                    ' out and one arriving today is listed. A null status counts as 0, so only
                    ' cancelled groups drop out.
                    mdtSearch = ControlData.Query("SELECT GroupAllocationID AS GroupID, GroupName AS [Group], ArrivalDate AS Arrival, DepartureDate AS Departure " &
                                                  "FROM GroupAllocation WHERE CONVERT(date, ArrivalDate) < CONVERT(date, @Dep) AND CONVERT(date, DepartureDate) > CONVERT(date, @Arr) " &
                                                  "AND COALESCE(ResStatusID, 0) <> @Canceled ORDER BY GroupName", "Search",
                                                  "@Arr", datArrDate.ToString("yyyy-MM-dd"), "@Dep", datDepDate.ToString("yyyy-MM-dd"), "@Canceled", CInt(HotelStatus.ResStatus.Canceled))
                Case SearchMode.CCInfoDetail
                    lblCaption.Text = "CREDIT CARD AUTHORIZATION DETAIL"
                    cmdOK.Visible = False
                    ' OK is hidden because MakeSelection makes no pick in this mode.
                    mdtSearch = Cashiering.GetCCInfoDetail(miID)
            End Select
            grdSearch.DataSource = mdtSearch
            ' The ID columns stay in the table for MakeSelection but are hidden from view, except
            ' in Groups, where GroupID is the only identifying column.
            For Each sHidden As String In New String() {"SubFolioID", "GroupID"}
                If grdSearch.Columns.Contains(sHidden) AndAlso meMode <> SearchMode.Groups Then grdSearch.Columns(sHidden).Visible = False
            Next
        End Set
    End Property

    ''' <summary>Takes the values of the current row as the pick and closes.</summary>
    Private Sub MakeSelection()
        ' Leaves the dialog open when the grid has no rows.
        If meMode = SearchMode.CCInfoDetail OrElse grdSearch.CurrentRow Is Nothing Then Exit Sub
        Dim rv As DataRowView = TryCast(grdSearch.CurrentRow.DataBoundItem, DataRowView)
        If rv Is Nothing Then Exit Sub
        Dim dr As DataRow = rv.Row
        Dim cols As DataColumnCollection = dr.Table.Columns
        ' Only the columns the current mode's query returned are copied. Groups sets only GroupID,
        ' and GroupInHouse sets SubFolioID, GroupID and FolioNum but not RoomNum.
        If cols.Contains("SubFolioID") Then SubFolioID = CInt(dr("SubFolioID"))
        If cols.Contains("GroupID") Then GroupID = CInt(dr("GroupID"))
        If cols.Contains("Room") Then RoomNum = CStr(dr("Room"))
        If cols.Contains("Folio") Then FolioNum = CStr(dr("Folio"))
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub OK_Click(ByVal sender As Object, ByVal e As EventArgs)
        MakeSelection()
    End Sub

    Private Sub Close_Click(ByVal sender As Object, ByVal e As EventArgs)
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub Search_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        ' A row index of -1 is the column header, so double-clicking it picks nothing.
        If e.RowIndex >= 0 Then MakeSelection()
    End Sub

End Class
