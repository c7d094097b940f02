' Shows the account detail rows for a room through room and owner combo boxes and a read-only
' grid. Loading fills the combos, selects the room held in the shared gOwnerRoomID, and builds the
' grid. Changing a combo or the RoomID property updates gOwnerRoomID and rebuilds the grid from
' Business.Owner.GetRoomAcctDetail. Double-clicking a row either opens the fee history dialog or
' raises LoadCashDtl, so a listener can show the cash folio.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Partial Public Class frmAccOwn_AccDet

    Private arrRooms As ArrayList
    Private arrOwners As ArrayList
    Private mdtOwner As DataTable
    Private miRoomID As Integer

    ''' <summary>
    ''' LoadCashDtl carries the folio ID, type and status of the row that was double-clicked. It is
    ''' raised only from sbLoadCashDtl.
    ''' </summary>
    Public Delegate Sub LoadCashDetail(ByVal sender As Object, ByVal e As Global.BelroVan.Controls.CasFolioEventArgs)
    Public Event LoadCashDtl As LoadCashDetail

    Public Property RoomID() As Integer
        Get
            Return miRoomID
        End Get
        Set(ByVal Value As Integer)
            miRoomID = Value
            ' In a single-line If, every statement joined by colons belongs to the Then part. A
            ' value of zero or less, or a set made before LoadCombo has run, only stores the
            ' number. In those cases the combo, gOwnerRoomID and the grid are left as they were.
            If Value > 0 AndAlso arrRooms IsNot Nothing Then cboRoom.SelectedValue = miRoomID : gOwnerRoomID = miRoomID : SetUpGrid()
        End Set
    End Property
    ''' <summary>
    ''' These captions are applied at the end of each SetUpGrid call. Changing them only affects the
    ''' grid headers at the next rebuild.
    ''' </summary>
    Public m_sMsg_Conf As String = "Conf"
    Public m_sMsg_Arrival As String = "Arrival"
    Public m_sMsg_Departs As String = "Departs"
    Public m_sMsg_Room As String = "Room"
    Public m_sMsg_Guest As String = "Guest"
    Public m_sMsg_Room_Rev As String = "Room Rev"
    Public m_sMsg_Fee As String = "Fee"
    Public m_sMsg_NumNights As String = "NumNights"
    Public m_sMsg_PostBy As String = "PostBy"
    Public m_sMsg_PostDate As String = "PostDate"
    Public m_sMsg_ As String = ""

    ''' <summary>
    ''' This is the one place LoadCashDtl is raised. Derived forms can override it to change or
    ''' intercept the event.
    ''' </summary>
    Protected Overridable Sub sbLoadCashDtl(ByVal e As Global.BelroVan.Controls.CasFolioEventArgs)
        RaiseEvent LoadCashDtl(Me, e)
    End Sub

    Private Sub frmAccOwn_AccDet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        LoadCombo()
        ' The combo shows the room from the shared gOwnerRoomID. That value may have been set
        ' elsewhere before the form loads.
        cboRoom.SelectedValue = gOwnerRoomID
        SetUpGrid()
    End Sub
    Private Sub LoadCombo()
        arrRooms = Utility.BuildComboArray("vw_VM_GenRoomsOwners", "Owners", "RoomID", "", "", "", "", True)
        arrOwners = Utility.BuildComboArray("vw_VM_GenOwners", "Owners", "OwnerID", "", "", "", "", True)

        With cboOwnerName
            ' A blank entry with ID 0 sits at index 0 of each list. The RoomID setter ignores 0,
            ' so choosing the blank entry never comes through that path.
            arrOwners.Insert(0, New ComboArray("", 0))
            .DataSource = arrOwners
            .ValueMember = "ID"
            .DisplayMember = "Description"
            AddHandler Me.cboOwnerName.KeyDown, AddressOf Utility.ComboKeyDown
        End With

        With cboRoom
            arrRooms.Insert(0, New ComboArray("", 0))
            .DataSource = arrRooms
            .ValueMember = "ID"
            .DisplayMember = "Description"
            AddHandler Me.cboRoom.KeyDown, AddressOf Utility.ComboKeyDown
        End With

    End Sub

    Private Sub cboRoom_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRoom.SelectionChangeCommitted
        ' CInt on the selected value gives 0 for the blank first entry. The grid then asks for the
        ' details of room 0.
        gOwnerRoomID = CInt(cboRoom.SelectedValue)
        SetUpGrid()
    End Sub
    Private Sub SetUpGrid()
        mdtOwner = Business.Owner.GetRoomAcctDetail(gOwnerRoomID)
        With grdOwner
            ' The grid is cleared and unbound before rebinding. That way the settings below are
            ' applied to the new column layout.
            .Clear(ClearFlags.All)
            .DataSource = Nothing
            .DataSource = mdtOwner.DefaultView
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
            ' Columns are set up by position, so they depend on the column order of the returned
            ' table. Columns 11 and 12 are hidden but still hold the IDs that the double-click
            ' handler reads.
            .Cols(0).Width = 95
            .Cols(0).StyleNew.TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).AllowEditing = False
            .Cols(1).Width = 75
            .Cols(1).Format = Globals.VM_Date.VM_DateInfo.dtDateFormat
            .Cols(1).StyleNew.TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).AllowEditing = False

            .Cols(2).Width = 75
            .Cols(2).Format = Globals.VM_Date.VM_DateInfo.dtDateFormat
            .Cols(2).StyleNew.TextAlign = TextAlignEnum.CenterCenter
            .Cols(2).AllowEditing = False

            .Cols(3).Width = 50
            .Cols(3).StyleNew.TextAlign = TextAlignEnum.CenterCenter
            .Cols(3).AllowEditing = False
            .Cols(4).Width = 140
            .Cols(4).AllowEditing = False

            .Cols(5).Width = 75
            .Cols(5).AllowEditing = False
            .Cols(5).Format = "C"
            .Cols(5).StyleNew.TextAlign = TextAlignEnum.RightCenter
            .Cols(5).Caption = "Room Rev"

            .Cols(6).Width = 65
            .Cols(6).AllowEditing = False
            .Cols(6).Format = "C"
            .Cols(6).StyleNew.TextAlign = TextAlignEnum.RightCenter
            .Cols(6).Caption = "Fee"

            .Cols(7).Width = 65
            .Cols(7).AllowEditing = False
            .Cols(7).StyleNew.TextAlign = TextAlignEnum.RightCenter
            .Cols(7).Visible = False
            .Cols(8).Width = 70
            .Cols(8).StyleNew.TextAlign = TextAlignEnum.RightCenter
            .Cols(8).AllowEditing = False
            .Cols(9).Width = 70
            .Cols(9).AllowEditing = False
            .Cols(9).StyleNew.TextAlign = TextAlignEnum.RightCenter
            .Cols(10).AllowEditing = False
            .Cols(10).Width = 85
            .Cols(10).Format = Globals.VM_Date.VM_DateInfo.dtDateFormat
            .Cols(10).StyleNew.TextAlign = TextAlignEnum.RightCenter
            .Cols(11).Visible = False
            .Cols(12).Visible = False

            .SelectionMode = SelectionModeEnum.Row
            .Rows(0).Height = 40
            .Rows(0).StyleDisplay.WordWrap = True

            ' These captions run after the ones set earlier, so the caption fields replace the
            ' fixed text on columns 5 and 6.
            .Cols(0).Caption = m_sMsg_Conf
            .Cols(1).Caption = m_sMsg_Arrival
            .Cols(2).Caption = m_sMsg_Departs
            .Cols(3).Caption = m_sMsg_Room
            .Cols(4).Caption = m_sMsg_Guest
            .Cols(5).Caption = m_sMsg_Room_Rev
            .Cols(6).Caption = m_sMsg_Fee
            .Cols(8).Caption = m_sMsg_NumNights
            .Cols(9).Caption = m_sMsg_PostBy
            .Cols(10).Caption = m_sMsg_PostDate

        End With
    End Sub
    Private Sub cboOwnerName_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOwnerName.SelectionChangeCommitted
        gOwnerRoomID = CInt(cboRoom.SelectedValue)
        SetUpGrid()
    End Sub
    Private Sub grdOwner_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdOwner.DoubleClick
        ' Row 0 is the fixed header, so double-clicks on it are ignored.
        If grdOwner.Row > 0 Then
            Dim objCasFolioEventArgs As New Global.BelroVan.Controls.CasFolioEventArgs
            Dim objChecksDetl As New frmAccOwn_HistoryCheck

            If grdOwner.Col = 6 Then  'fee column
                objChecksDetl.FlagFee = 1
                ' Column 12 of the clicked row supplies the history detail ID. FlagFee = 1 opens
                ' the dialog in its fee mode.
                objChecksDetl.OwnerHistoryDetailID = CInt(grdOwner(grdOwner.Row, 12))
                With objChecksDetl
                    .SuspendLayout()
                    .Location = New System.Drawing.Point(0, 0)
                    .Dock = DockStyle.Fill
                    .BringToFront()
                    ' ShowDialog blocks until the dialog closes, and the dialog is disposed after
                    ' that. The Exit Sub that follows means the fee column never raises
                    ' LoadCashDtl.
                    .ShowDialog()
                    .ResumeLayout()
                    .Dispose()
                End With
                Exit Sub
            End If
            ' For every column except the fee, column 11 supplies the folio ID. The event always
            ' marks it as an in-house cash folio.
            objCasFolioEventArgs.FolioID = CInt(grdOwner(grdOwner.Row, 11))
            objCasFolioEventArgs.FolioType = enumFolioType.Cash
            objCasFolioEventArgs.FolioStatus = BelroVan.Controls.CasSubFolio.FolioStatus.InHouse
            sbLoadCashDtl(objCasFolioEventArgs)
        End If

    End Sub
End Class
