' Shows a group's reservations in a grid and, depending on the mode given to the constructor, lets
' staff edit the rooming list or bulk check in or cancel the group. Load fetches a mode-specific
' DataSet from Business.Reservation into mds, fills the ListDictionary DataMaps that turn stored
' IDs into display text, and binds grdRoomList; in room list mode a second grid, grdRooms, lists
' rooms open for the selected row, and picking one assigns it. Room list edits pass through
' StartEdit (save the old value, lock columns), AfterEdit (validate, set MODIFIED),
' BeforeRowColChange (require names) and UpdateRoomList (write flagged rows), which runs on row
' change, on leaving the form and before some buttons act. The shared bIsLoaded flag mutes the
' grid handlers while data is rebound, and other screens are opened by raising LoadMDIChild with a
' form index for the host to act on. Option Compare Text makes the = and <> string tests here,
' such as folio number "A", ignore case.
Option Compare Text
Option Explicit On

Imports System.Collections.Specialized
Imports System.Xml.Serialization
Imports System.IO
Imports BelroVan.Business
Imports BelroVan.Container

Public Class frmFroGroRoo

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Message box texts and grid captions used throughout the form; they are public fields, so
    ''' code holding a form instance can read or replace them before they are shown.
    ''' </summary>
    Public m_sMsg_Cancel_Group_Reservations As String = "Cancel Group Reservations"
    Public m_sMsg_CheckIn_Group_Reservation As String = "CheckIn Group Reservations"
    Public m_sMsg_Export_Error As String = "Export Error"
    Public m_sMsg_Cancelling_Group_Reservat As String = "Cancelling Group Reservation"
    Public m_sMsg_Can_only_modify_folios_wi As String = "Can only modify folios with status of GTD or HLD!"
    Public m_sMsg_Cannot_delete_Folio_A As String = "Cannot delete Folio 'A' !"
    Public m_sMsg_SubFolio_has_postings_Can As String = "SubFolio has postings. Cannot unassign!"
    Public m_sMsg_Cannot_change_to_ALL_Foli As String = "Cannot change to ALL Folio if Guarantee Type of Group is Room And Tax!"
    Public m_sMsg_Folio_A_must_be_ALL_or_RO As String = "Folio 'A' must be 'ALL' or 'ROOM & TAX'!"
    Public m_sMsg_Invalid_Folio_status_Mus_UnAss As String = "Invalid Folio status! Must be GTD or HLD to UnAssign Room."
    Public m_sMsg_Room_already_unassigned As String = "Room already unassigned!"
    Public m_sMsg_Can_only_UnAssign_room_on As String = "Can only UnAssign room on Folio 'A' !"
    Public m_sMsg_Invalid_Folio_status_Mus_Ass As String = "Invalid Folio status! Must be GTD or HLD to assign Room."
    Public m_sMsg_Room_already_assigned_Us As String = "Room already assigned! Use 'Clear Room#' to UnAssign."
    Public m_sMsg_Can_only_assign_room_to_F As String = "Can only assign room to Folio 'A' !"
    Public m_sMsg_Access_Denied As String = "Access Denied"
    Public m_sMsg_Must_fill_in_First_and_La As String = "Must fill in First and Last Name for ALL or ROOM and TAX folio!"
    Public m_sMsg_Must_fill_in_Last_Name_fo As String = "Must fill in Last Name for NAME ONLY folio!"
    Public m_sMsg_Invalid_Folio_status_Mus As String = "Invalid Folio status! Must be GTD, HLD or IN."
    Public m_sMsg_Group_Check_In_Process As String = "Group Check In Process"
    Public m_sMsg_Arrival As String = "Arrival"
    Public m_sMsg_Rm_Type As String = "Rm Type"
    Public m_sMsg_Room As String = "Room"
    Public m_sMsg_Conf_Num As String = "Conf #"
    Public m_sMsg_Guest_Name As String = "Guest Name"
    Public m_sMsg_Comments As String = "Comments"
    Public m_sMsg_Extra As String = "Extra"
    Public m_sMsg_Conf As String = "Conf"
    Public m_sMsg_Folio As String = "Folio"
    Public m_sMsg_Type As String = "Type"
    Public m_sMsg_Last_Name As String = "Last Name"
    Public m_sMsg_First_Name As String = "First Name"
    Public m_sMsg_Status As String = "Status"
    Public m_sMsg_Cannot_edit_if_Group_Guar As String = "Cannot edit if Group Guarantee Type is 'NONE'!"
    Public m_sMsg_Only_one_All_Folio_allowe As String = "Only one All Folio allowed!"
    Public m_sMsg_All_cannot_combine_with_R As String = "All cannot combine with Room & Tax!"
    Public m_sMsg_There_must_be_at_least_on As String = "There must be at least one All or Room & Tax Folio!"


#Region "Public Properties"
    ''' <summary>
    ''' Chosen through the second constructor; it selects which business query Load runs, which grid
    ''' layout is applied and what UpdateTables saves. CheckIn and Cancel share the check-box layout
    ''' built by RefreshGridForCheckIn.
    ''' </summary>
    Public Enum eMode
        RoomList = 0
        CheckIn = 1
        Cancel = 2
    End Enum

    ''' <summary>
    ''' Export formats handed in from frmExportOps; ExportRoomList handles XML on its own path,
    ''' COMMA_DELIMITED uses a comma, and every other value, IIF included, falls into the
    ''' tab-delimited branch.
    ''' </summary>
    Public Enum eFormat
        COMMA_DELIMITED = 1
        TAB_DELIMITED = 2
        XML = 3
        IIF = 4
    End Enum

    ''' <summary>
    ''' Grid column positions of the room list layout: GROUPID is 0, so ROOMTYPEID is 3, ROOMID 4,
    ''' RESID 5, FOLIONUMBER 6, SUBFOLIOTYPEID 7, COMMENTS 13, DEPARTUREDATE 15, RESSUBFOLIOID 17
    ''' and MODIFIED 20, matching the captions RefreshGrid gives columns 2 to 13. The check-in and
    ''' cancel layout places its columns differently and is addressed with bare numbers instead.
    ''' </summary>
    Private Enum eColumns
        GROUPID = 0
        GROUPNAME
        ARRIVALDATE
        ROOMTYPEID
        ROOMID
        RESID
        FOLIONUMBER
        SUBFOLIOTYPEID
        LASTNAME
        FIRSTNAME
        RESSTATUS
        EXTRAONEID
        EXTRATWOID
        COMMENTS
        FOLIOSTATUSID
        DEPARTUREDATE
        GUARANTEETYPE
        RESSUBFOLIOID
        GUESTHISTORYID
        DoNotMove
        MODIFIED
    End Enum
#End Region
#Region " Private Variables "
    ''' <summary>
    ''' Dataset for the current mode as returned by Business.Reservation; the code reads its
    ''' Reservation, Extras, Room, RoomTypeConfig and SubFolioType tables, and grdRoomList is bound
    ''' to the Reservation default view, so grid edits land in those rows.
    ''' </summary>
    Private mds As DataSet
    ''' <summary>
    ''' Rooms offered for the selected room list row; its Rooms table backs grdRooms, and it is set
    ''' to Nothing when the row is not folio "A".
    ''' </summary>
    Private mdsRooms As DataSet
    Private miGroupID As Integer
    ''' <summary>
    ''' These ListDictionaries serve as C1FlexGrid DataMaps: the keys are the stored IDs and the
    ''' values the text shown, so a cell holding a RoomTypeID displays the room type name.
    ''' </summary>
    Private mlstDicRoomType As New ListDictionary()
    Private mlstDicRoom As New ListDictionary()
    Private mlstDicExtras As New ListDictionary()
    Private mlstDicFolioType As New ListDictionary()
    Private bRmType As Boolean = True
    Private bIsDirty As Boolean = False 'Determines if changes have been made but not yet updated
    ''' <summary>
    ''' Set only in the parameterised constructor; the parameterless one leaves it at 0, which is
    ''' RoomList.
    ''' </summary>
    Private miMode As eMode
    ''' <summary>
    ''' Default view of the Rooms table in mdsRooms while one is bound to grdRooms.
    ''' </summary>
    Private dvwRoomsFiltered As New DataView
    ''' <summary>
    ''' Gate for the grid event handlers: false until Load finishes and while data is rebound, so
    ''' selection and edit events raised by binding are ignored instead of saving rows or assigning
    ''' rooms.
    ''' </summary>
    Private bIsLoaded As Boolean = False
    Private mintGroupGuaranteeType As Integer
    ''' <summary>
    ''' Values captured in StartEdit before an edit so AfterEdit can tell whether the cell really
    ''' changed and, for the folio type, write the old type back when a change is refused.
    ''' </summary>
    Private mintFolioType_Save As Integer
    Private mstrLastName_Save As String
    Private mstrFirstName_Save As String
    Private mstrComments_Save As String


#End Region
    ''' <summary>
    ''' Leaves miGroupID at 0 and miMode at RoomList and applies no mode layout; the form is
    ''' translated here and again in Load.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
    End Sub

    ''' <summary>
    ''' iMode arrives as an Integer and is stored as eMode; 0, 1 and 2 pick a layout below, while
    ''' any other value matches no Case and keeps the designer sizes and button visibility.
    ''' Translation is left to Load.
    ''' </summary>
    Sub New(ByVal iGroupID As Integer, ByVal iMode As Integer)

        MyBase.New()

        InitializeComponent()
        miGroupID = iGroupID
        miMode = iMode

        ' Room list mode has no OK, Cancel or Select All buttons, so the grids grow into that
        ' space (512 instead of 490 high); check-in and cancel keep the buttons for confirming the
        ' bulk action.
        Select Case miMode
            Case eMode.RoomList
                grdRoomList.Height = 512
                grpRoomingList.Height = 594
                pbOKBox.Visible = False
                pbCancelBox.Visible = False
                pbSelAllBox.Visible = False
            Case eMode.CheckIn, eMode.Cancel
                grdRoomList.Height = 490
                grpRoomingList.Height = 528
                pbOKBox.Visible = True
                pbCancelBox.Visible = True
                pbSelAllBox.Visible = True
        End Select
    End Sub

#Region " Event Procedures "
    ''' <summary>
    ''' Raised through sbReLoadGroupForm after the group check-in dialog returns OK, so a listener
    ''' can reload its group view.
    ''' </summary>
    Public Delegate Sub dlgReLoadGroupForm(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Asks the host to show another screen; MDIChildEventArgs.FrmIndex says which one, and this
    ''' form never opens those screens itself.
    ''' </summary>
    Public Event LoadMDIChild(ByVal sender As Object, ByVal e As MDIChildEventArgs)
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
        RaiseEvent LoadMDIChild(Me, e)
    End Sub

    Public Event ReLoadGroupForm As dlgReLoadGroupForm
    Protected Overridable Sub sbReLoadGroupForm(ByVal e As EventArgs)
        RaiseEvent ReLoadGroupForm(Me, e)
    End Sub
#End Region

#Region " Form Handlers "
    ''' <summary>
    ''' Binds the Reservation view and lays out the check-box grid used for check-in and cancel.
    ''' Columns 1 to 3 and 12 onward are hidden, columns 4 to 11 are read-only, leaving column 0 as
    ''' the editable tick column, and room type, room and both extras display through the DataMaps.
    ''' It is rerun after Select All so the grid shows the changed values. Any failure, such as a
    ''' missing DoNotMove column, only shows its message and leaves the grid partly styled.
    ''' </summary>
    Private Sub RefreshGridForCheckIn()

        Dim i As Integer

        Try
            With grdRoomList
                .DataSource = mds.Tables("Reservation").DefaultView

                .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
                .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
                .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                .Cols(1).Width = 40

                .Cols(4).Width = 80
                .Cols(5).Width = 80
                .Cols(6).Width = 70
                .Cols(7).Width = 80
                .Cols(8).Width = 120
                .Cols(9).Width = 90
                .Cols(10).Width = 130
                .Cols(11).Width = 70
                .Cols(12).Width = 70

                .Cols(1).Visible = False
                .Cols(2).Visible = False
                .Cols(3).Visible = False

                .Cols(4).Caption = m_sMsg_Arrival
                .Cols(5).Caption = m_sMsg_Rm_Type
                .Cols(6).Caption = m_sMsg_Room
                .Cols(7).Caption = m_sMsg_Conf_Num
                .Cols(8).Caption = m_sMsg_Guest_Name
                .Cols(9).Caption = m_sMsg_Comments
                .Cols(10).Caption = m_sMsg_Extra & " 1"
                .Cols(11).Caption = m_sMsg_Extra & " 2"

                .Cols(3).AllowEditing = False
                .Cols(4).AllowEditing = False
                .Cols(5).AllowEditing = False
                .Cols(6).AllowEditing = False
                .Cols(7).AllowEditing = False
                .Cols(8).AllowEditing = False
                .Cols(9).AllowEditing = False
                .Cols(10).AllowEditing = False
                .Cols(11).AllowEditing = False

                For i = 12 To (.Cols.Count - 1)
                    .Cols(i).Visible = False
                Next i

                .Cols(5).DataMap = mlstDicRoomType
                .Cols(6).DataMap = mlstDicRoom
                .Cols(10).DataMap = mlstDicExtras
                .Cols(11).DataMap = mlstDicExtras

                ' Sorting is off for the grid but switched back on for DoNotMove, which is
                ' re-shown after the hide loop and drawn as a check box by its Boolean type.
                .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
                .Cols("DoNotMove").DataType = GetType(System.Boolean)
                .Cols("DoNotMove").Visible = True
                .Cols("DoNotMove").AllowSorting = True
                .Cols("DoNotMove").Width = 30
            End With

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Binds the Reservation view in room list layout, with column numbers matching eColumns: the
    ''' IDs in 0 and 1 are hidden; arrival, room type, room, confirmation, folio, status and extras
    ''' are read-only; folio type, names and comments stay editable for StartEdit to police. Columns
    ''' after 13 are hidden except DNM, which is re-shown as a check box. It follows every call to
    ''' GetDataForRoomList, because that call replaces the dataset the grid was bound to.
    ''' </summary>
    Private Sub RefreshGrid()

        Dim i As Integer

        Try
            With grdRoomList
                .DataSource = mds.Tables("Reservation").DefaultView

                .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
                .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
                .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                .Cols(0).Width = 0
                .Cols(0).Visible = False
                .Cols(1).Width = 0
                .Cols(1).Visible = False
                .Cols(2).Caption = m_sMsg_Arrival
                .Cols(2).Width = 68
                .Cols(2).AllowEditing = False
                .Cols(2).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
                .Cols(2).AllowEditing = False

                .Cols(3).Caption = m_sMsg_Rm_Type
                .Cols(3).Width = 54
                .Cols(3).AllowEditing = False
                .Cols(3).DataMap = mlstDicRoomType
                .Cols(4).Caption = m_sMsg_Room
                .Cols(4).Width = 45
                .Cols(4).AllowEditing = False
                .Cols(4).DataMap = mlstDicRoom
                .Cols(5).Caption = m_sMsg_Conf & " #"
                .Cols(5).Width = 55
                .Cols(5).AllowEditing = False
                .Cols(6).Caption = m_sMsg_Folio
                .Cols(6).Width = 30
                .Cols(6).AllowEditing = False
                .Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(7).Caption = m_sMsg_Type
                .Cols(7).Width = 65
                .Cols(7).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                ' The folio type cell edits through mlstDicFolioType, so choosing "* Non Active"
                ' stores 0 and AfterEdit works with the numeric type.
                .Cols(7).DataMap = mlstDicFolioType
                .Cols(8).Caption = m_sMsg_Last_Name
                .Cols(8).Width = 98
                .Cols(9).Caption = m_sMsg_First_Name
                .Cols(9).Width = 73

                .Cols(10).Caption = m_sMsg_Status
                .Cols(10).Width = 40
                .Cols(10).AllowEditing = False
                .Cols(10).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(11).Caption = m_sMsg_Extra & " 1"
                .Cols(11).Width = 45
                .Cols(11).AllowEditing = False
                .Cols(12).Caption = m_sMsg_Extra & " 2"
                .Cols(12).Width = 45
                .Cols(12).AllowEditing = False
                .Cols(13).Caption = m_sMsg_Comments
                .Cols(13).Width = 105

                For i = 14 To (.Cols.Count - 1)
                    .Cols(i).Visible = False
                Next i

                .Cols("DNM").DataType = GetType(System.Boolean)
                .Cols("DNM").Visible = True
                .Cols("DNM").AllowSorting = True
                .Cols("DNM").Width = 30

            End With

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Mode decides the query and layout: check-in and cancel hide grdRooms and widen the main
    ''' grid, room list shows its buttons and the rooms grid. LoadDictionaryList must follow the
    ''' query because it reads lookup tables from mds, and the grid layout must follow the
    ''' dictionaries because it attaches them as DataMaps. bIsLoaded is set last so the handlers it
    ''' guards ignore the events raised by the initial binding.
    ''' </summary>
    Private Sub frmFroGroRoo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        Select Case miMode
            Case eMode.Cancel
                grpRoomingList.Text = m_sMsg_Cancel_Group_Reservations
                grdRooms.Visible = False
                grdRoomList.Width = 885
                mds = Business.Reservation.GetGroupRoomingListForCancel(miGroupID)
                Call LoadDictionaryList()
                Call RefreshGridForCheckIn()

            Case eMode.CheckIn
                grpRoomingList.Text = m_sMsg_CheckIn_Group_Reservation
                grdRooms.Visible = False
                grdRoomList.Width = 885
                mds = Business.Reservation.GetGroupRoomingListForCheckIn(miGroupID)
                Call LoadDictionaryList()
                Call RefreshGridForCheckIn()

            Case eMode.RoomList
                grdRoomList.Width = 775
                grdRooms.Visible = True
                btnClearRm.Visible = True
                btnRepFroGroRoo.Visible = True
                btnExpFroGroRoo.Visible = True
                btnVPUFroGroRoo.Visible = True
                Call GetDataForRoomList()
                Call LoadDictionaryList()
                Call RefreshGrid()
                Call RefreshRoomList()
        End Select

        bIsLoaded = True

    End Sub

    ''' <summary>
    ''' Reloads mds for room list mode under a wait cursor; Refresh paints the cursor before the
    ''' blocking call. Callers rebind with RefreshGrid afterwards, since the grid still points at
    ''' the previous dataset's view.
    ''' </summary>
    Private Sub GetDataForRoomList()
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()
        mds = Business.Reservation.GetGroupRoomingList(miGroupID)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills grdRooms with the rooms offered for the current grdRoomList row. It does nothing when
    ''' mds is missing, has no tables or has no reservations. In room list mode only folio "A" rows
    ''' get rooms, and other folios leave the rooms grid unbound; the business call receives
    ''' arrival, departure, room type and ResID read from columns 2, 15, 3 and 5 of the row under
    ''' the cursor. Check-in and cancel read columns 4, 12, 5 and 7 of their own layout.
    ''' </summary>
    Private Sub RefreshRoomList()

        If Not mds Is Nothing Then
            If mds.Tables.Count <> 0 Then
                If Not mds.Tables("Reservation").Rows.Count < 1 Then

                    With grdRoomList
                        Select Case miMode
                            Case eMode.CheckIn, eMode.Cancel
                                mdsRooms = Business.Reservation.GetNonBlockedRooms(.GetData(.Row, 4), .GetData(.Row, 12), .GetData(.Row, 5), .GetData(.Row, 7))
                            Case Else
                                ' Under Option Compare Text this also matches a lowercase "a".
                                If .GetData(.Row, eColumns.FOLIONUMBER) = "A" Then
                                    mdsRooms = Business.Reservation.GetNonBlockedRooms(.GetData(.Row, 2), .GetData(.Row, 15), .GetData(.Row, 3), .GetData(.Row, 5))
                                Else
                                    mdsRooms = Nothing
                                End If
                        End Select
                    End With

                    Try
                        With grdRooms
                            ' Cleared while the data source changes so grdRooms_RowColChange,
                            ' which assigns a room on selection, ignores selection changes caused
                            ' by the rebind.
                            bIsLoaded = False

                            ' The old source is dropped first, so when no rooms come back the grid
                            ' stays unbound instead of showing the previous row's rooms.
                            .DataSource = Nothing
                            If Not mdsRooms Is Nothing AndAlso mdsRooms.Tables("Rooms").Rows.Count > 0 Then
                                dvwRoomsFiltered = mdsRooms.Tables("Rooms").DefaultView
                                .DataSource = dvwRoomsFiltered
                            End If

                            bIsLoaded = True

                            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
                            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
                            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                            ' Column 0 is hidden by zero width, yet grdRooms_RowColChange reads it
                            ' as the room ID to assign; column 2 is hidden the same way.
                            .Cols(0).Width = 0
                            .Cols(1).Caption = m_sMsg_Room & " #"
                            .Cols(2).Width = 0

                        End With
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills all four lookup maps from mds. mlstDicExtras is never cleared, and ListDictionary.Add
    ''' throws on a repeated key, so this relies on running once per form instance (it is called
    ''' only from Load); an Extras row whose AcctCodeID is 0 would collide with the blank entry the
    ''' same way.
    ''' </summary>
    Private Sub LoadDictionaryList()

        Dim i As Integer

        Call ReloadRoomTypeList()
        Call ReloadRoomList()
        Call ReloadFolioTypeList()

        ' Key 0 maps to blank text so an unset extra shows as an empty cell.
        mlstDicExtras.Add(0, "")
        For i = 0 To mds.Tables("Extras").Rows.Count - 1
            mlstDicExtras.Add(mds.Tables("Extras").Rows(i)("AcctCodeID"), mds.Tables("Extras").Rows(i)("AcctCode"))
        Next i

    End Sub

    ''' <summary>
    ''' Rebuilds the room map from the Room table, with 0 shown blank for no room. Clear comes first
    ''' because ListDictionary.Add throws on a repeated key; a Room row whose RoomID is 0 would
    ''' throw for the same reason.
    ''' </summary>
    Private Sub ReloadRoomList()

        Dim intCtr As Integer

        mlstDicRoom.Clear()
        mlstDicRoom.Add(0, "")

        For intCtr = 0 To mds.Tables("Room").Rows.Count - 1
            mlstDicRoom.Add(mds.Tables("Room").Rows(intCtr)("RoomID"), mds.Tables("Room").Rows(intCtr).Item("RoomNumber"))
        Next intCtr

    End Sub

    ''' <summary>
    ''' Builds the same map as ReloadRoomList, from the full Room table.
    ''' </summary>
    Private Sub ReloadFilteredRoomList()

        Dim intCtr As Integer

        mlstDicRoom.Clear()
        mlstDicRoom.Add(0, "")

        For intCtr = 0 To mds.Tables("Room").Rows.Count - 1
            mlstDicRoom.Add(mds.Tables("Room").Rows(intCtr)("RoomID"), mds.Tables("Room").Rows(intCtr).Item("RoomNumber"))
        Next intCtr
    End Sub

    ''' <summary>
    ''' Room type names keyed by RoomTypeID from RoomTypeConfig; every mode defined in eMode takes
    ''' the same path, so only an out-of-range mode leaves the map empty.
    ''' </summary>
    Private Sub ReloadRoomTypeList()

        Dim intCtr As Integer

        mlstDicRoomType.Clear()
        Select Case miMode
            Case eMode.CheckIn, eMode.Cancel, eMode.RoomList

                For intCtr = 0 To mds.Tables("RoomTypeConfig").Rows.Count - 1
                    mlstDicRoomType.Add(mds.Tables("RoomTypeConfig").Rows(intCtr)("RoomTypeID"), mds.Tables("RoomTypeConfig").Rows(intCtr)("RoomType"))
                Next intCtr
        End Select

    End Sub

    ''' <summary>
    ''' Folio type names for room list mode only, with 0 shown as "* Non Active", the value
    ''' AfterEdit treats as removing a folio; in other modes the map stays empty.
    ''' </summary>
    Private Sub ReloadFolioTypeList()

        Dim intCtr As Integer

        mlstDicFolioType.Clear()
        Select Case miMode
            Case eMode.RoomList
                mlstDicFolioType.Add(0, "* Non Active")

                For intCtr = 0 To mds.Tables("SubFolioType").Rows.Count - 1
                    mlstDicFolioType.Add(mds.Tables("SubFolioType").Rows(intCtr)("SubFolioTypeID"), mds.Tables("SubFolioType").Rows(intCtr)("Description"))
                Next intCtr
        End Select

    End Sub

    ''' <summary>
    ''' Narrows the room type choices when the room type column is entered. The row's own type is
    ''' always kept; any other type from RoomTypeFiltered is added only while bRmType holds and the
    ''' business layer reports group allocation availability for that reservation and type. bRmType
    ''' is cleared by either of the two date comparisons between columns 2 and 12 or 11 and 13.
    ''' Check-in mode and the header row are skipped.
    ''' </summary>
    Private Sub grdRoomList_EnterCell(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim dtRoomType As DataTable
        Dim dtRoomTypeFiltered As DataTable
        Dim Col As Integer, Row As Integer
        Dim i As Integer

        Col = grdRoomList.Col
        Row = grdRoomList.Row

        If miMode = eMode.CheckIn Then Exit Sub
        If Row < 1 Then Exit Sub

        Select Case Col
            Case eColumns.ROOMTYPEID
                bRmType = True

                If CDate(grdRoomList(Row, 2)) < CDate(grdRoomList(Row, 12)) Then
                    bRmType = False
                End If

                If CDate(grdRoomList(Row, 11)) > CDate(grdRoomList(Row, 13)) Then
                    bRmType = False
                End If

                mlstDicRoomType.Clear()

                dtRoomTypeFiltered = mds.Tables("RoomTypeFiltered")
                For i = 0 To mds.Tables("RoomTypeFiltered").Rows.Count - 1
                    If dtRoomTypeFiltered.Rows(i)("RoomTypeID") = CType(dtRoomType.Rows(Row - 1)("RoomTypeID"), Integer) Then
                        mlstDicRoomType.Add(dtRoomTypeFiltered.Rows(i)("RoomTypeID"), dtRoomTypeFiltered.Rows(i)("RoomType"))
                    Else
                        If bRmType Then
                            If Business.Reservation.GetGroupAllocationAvailabilityStatus(CType(grdRoomList(Row, eColumns.RESID), Integer), CType(dtRoomTypeFiltered.Rows(i)("RoomTypeID"), Integer)) = True Then
                                mlstDicRoomType.Add(dtRoomTypeFiltered.Rows(i)("RoomTypeID"), dtRoomTypeFiltered.Rows(i)("RoomType"))
                            End If
                        End If
                    End If

                Next
                dtRoomTypeFiltered = Nothing
                grdRoomList.Cols(eColumns.ROOMTYPEID).DataMap = mlstDicRoomType

            Case 99
                If CDate(grdRoomList(Row, 2)) >= CDate(grdRoomList(Row, 12)) Then
                    If CDate(grdRoomList(Row, 11)) <= CDate(grdRoomList(Row, 13)) Then
                        mlstDicRoom.Clear()

                        For Each row1 As DataRow In mds.Tables("RoomFiltered").Select("RoomTypeID = " & grdRoomList(Row, 4))
                            mlstDicRoom.Add(row1("RoomID"), row1("RoomNumber"))
                        Next

                    End If
                End If
                grdRoomList.Cols(eColumns.ROOMID).DataMap = mlstDicRoom
                ReloadRoomTypeList()

        End Select

    End Sub

    ''' <summary>
    ''' Saves according to mode: cancel and check-in hand the whole mds to the business layer, while
    ''' room list writes only the rows flagged MODIFIED. Any failure outside the per-row send below
    ''' ends the save with a message box and nothing is rethrown.
    ''' </summary>
    Private Sub UpdateTables()
        Dim drRes As DataRow

        Try
            Select Case miMode

                Case eMode.Cancel
                    Call Business.Reservation.CancelGroupReservations(mds)

                Case eMode.CheckIn
                    Call Business.Reservation.CheckInGroupReservations(mds, Globals.VM_EmpLogIn.EmployeeID)

                    ' After check-in, the device server is told once for each row whose CheckIn
                    ' flag is set, with the payload "GEN~", the enAction value 0 as text, the room
                    ' number and "Last, First", joined by "~". A failed send shows its message and
                    ' the loop moves on to the next row.
                    For Each drRes In mds.Tables("Reservation").Rows
                        If CBool(drRes("CheckIn")) Then
                            Dim dt As DataTable
                            Dim strRoom As String

                            ' The guest history row supplies the names and the room number is
                            ' looked up by ResID; dt.Rows(0) needs at least one history row, or
                            ' the send below fails and is reported.
                            dt = Business.Reservation.GetGuestHistoryByID(CType(drRes("GuestHistoryID"), Integer))
                            strRoom = Business.Reservation.GetRoomNumByResID(CType(drRes("ResID"), Integer))

                            Try
                                ' Appending an empty string before Trim turns a DBNull name into
                                ' empty text instead of raising an error.
                                Globals.DeviceServer.sbSend(CType(1005, enFNCodesToSRV), "GEN~" & CType(0, enAction).ToString & "~" & strRoom & "~" & Trim(dt.Rows(0)("LastName") & "") & ", " & Trim(dt.Rows(0)("FirstName") & ""))
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try

                        End If
                    Next

                Case eMode.RoomList
                    Call UpdateRoomList()
            End Select

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' After column 4 is edited, moves the selection to column 5 of the next row; when there is no
    ''' next row it picks row 2 or the row above. Check-in mode is left alone.
    ''' </summary>
    Private Sub grdRoomList_AfterEdit_Old(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)

        Dim cr As C1.Win.C1FlexGrid.CellRange

        If miMode = eMode.CheckIn Then Exit Sub

        cr.c1 = 5

        If e.Col = 4 Then

            If grdRoomList.Rows.Count > e.Row Then
                cr.r1 = e.Row + 1
            Else
                If grdRoomList.Rows.Count = 2 Then
                    cr.r1 = 2
                Else
                    cr.r1 = e.Row - 1
                End If
            End If
            grdRoomList.Select(cr)

        End If

    End Sub

    ''' <summary>
    ''' When a mouse release lands in column 4 while the room type map holds a single entry, selects
    ''' column 5 of the next row, or of row 2 or the row above when there is none. Check-in mode is
    ''' left alone.
    ''' </summary>
    Private Sub grdRoomList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim hti As C1.Win.C1FlexGrid.HitTestInfo
        Dim cr As C1.Win.C1FlexGrid.CellRange
        Dim x As Integer
        Dim y As Integer

        If miMode = eMode.CheckIn Then Exit Sub

        x = e.X
        y = e.Y
        hti = grdRoomList.HitTest(x, y)
        If hti.Column = 4 Then
            If mlstDicRoomType.Count = 1 Then
                cr.c1 = 5

                If grdRoomList.Rows.Count - 1 > hti.Row Then
                    cr.r1 = hti.Row + 1
                Else
                    If grdRoomList.Rows.Count = 2 Then
                        cr.r1 = 2
                    Else
                        cr.r1 = hti.Row - 1
                    End If
                End If
                grdRoomList.Select(cr, True)
            End If

        End If

    End Sub

    ''' <summary>
    ''' In room list mode, leaving the form saves pending folio edits through UpdateTables; check-in
    ''' and cancel save only through OK.
    ''' </summary>
    Private Sub frmFroGroRoo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave

        Select Case miMode
            Case eMode.Cancel, eMode.CheckIn
                'Do Nothing
            Case eMode.RoomList
                Call UpdateTables()
        End Select

    End Sub

#End Region

#Region " Check In & Cancel Grid Handlers "
    ''' <summary>
    ''' Confirms a check-in or cancel. For check-in the group's ResStatusID is read before
    ''' UpdateTables runs; when it is anything other than 1 and an allocation row exists, the group
    ''' check-in dialog opens for this group, using the history ID from that earlier query, and an
    ''' OK there raises ReLoadGroupForm. The host is then asked for form index 14 and this form
    ''' closes, whether or not the dialog was accepted.
    ''' </summary>
    Private Sub pbOKBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOKBox.Click

        Dim ds As DataSet
        Dim dt As DataTable
        Dim intStatus As Integer = 0

        If miMode = eMode.CheckIn Then
            ds = Business.Reservation.GetGroupByID(miGroupID)
            dt = ds.Tables("GroupAllocation")
            If dt.Rows.Count > 0 Then intStatus = dt.Rows(0)("ResStatusID")
        End If

        Call UpdateTables()

        ' In cancel mode ds is never loaded; the miMode test short-circuits before ds is touched.
        If miMode = eMode.CheckIn AndAlso intStatus <> 1 Then
            dt = ds.Tables("GroupAllocation")
            If dt.Rows.Count > 0 Then

                Dim objfroResCheck As New frmFroResCheckIn(False)

                objfroResCheck.Mode = frmFroResCheckIn.FormMode.CheckIn
                objfroResCheck.Text = m_sMsg_Group_Check_In_Process
                objfroResCheck.GroupAllocationID = miGroupID
                objfroResCheck.GroupHistoryID = dt.Rows(0)("GuestHistoryID")

                If objfroResCheck.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Me.sbReLoadGroupForm(New EventArgs)
                End If

            End If
        End If

        Dim objFE As New MDIChildEventArgs()

        objFE.FrmIndex = 14
        Me.ChildFormRaiseEvent(objFE)

        Me.Close()

    End Sub

    ''' <summary>
    ''' Hover shows the coloured image and leaving restores the grey "_G" one, both fetched through
    ''' the translation service; the other buttons repeat this pattern with their own image names.
    ''' </summary>
    Private Sub pbOKBox_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOKBox.MouseEnter
        pbOKBox.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox")
    End Sub

    Private Sub pbOKBox_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOKBox.MouseLeave
        pbOKBox.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
    End Sub

    ''' <summary>
    ''' Leaves without saving and asks the host to reopen its LastMDIChild. ParentForm is cast to
    ''' frmFrontOffice, so the form must be an MDI child of that window or the cast fails.
    ''' </summary>
    Private Sub pbCancelBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancelBox.Click

        Dim objFE As New MDIChildEventArgs()

        objFE.FrmIndex = CType(Me.ParentForm, frmFrontOffice).LastMDIChild
        Me.ChildFormRaiseEvent(objFE)

        Me.Close()

    End Sub

    Private Sub pbCancelBox_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancelBox.MouseEnter
        pbCancelBox.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox")
    End Sub

    Private Sub pbCancelBox_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancelBox.MouseLeave
        pbCancelBox.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox_G")
    End Sub
#End Region

#Region " Room List Grid Handlers "
    ''' <summary>
    ''' Writes dt to sExportPath as XML or as delimited text with a header line. In the delimited
    ''' formats strings and dates are quoted, decimals keep at most two fractional digits, and
    ''' DBNull becomes a space; the first value that fails to convert stops the export with a
    ''' message.
    ''' </summary>
    Public Sub ExportRoomList(ByVal pFormat As eFormat, ByVal sExportPath As String, ByRef dt As DataTable)

        Dim strLine As String = ""

        Dim i As Integer
        Dim j As Integer
        Dim chDelimiter As Char

        Dim strFormat1 As String
        Dim strFormat2 As String
        Dim strValue As String
        Dim intPosition As Integer

        Dim fsExport As FileStream
        Dim sw As StreamWriter
        Dim ds As DataSet

        If pFormat = eFormat.XML Then

            ' Adding dt to a new DataSet named RoomList requires that dt not already belong to
            ' another DataSet, which ADO.NET rejects; the DataSet is then written by
            ' XmlSerializer.
            ds = New DataSet("RoomList")
            ds.Tables.Add(dt)

            Dim x As XmlSerializer = New XmlSerializer(GetType(DataSet))
            Dim writer As TextWriter

            writer = New StreamWriter(sExportPath)

            x.Serialize(writer, ds)
            writer.Close()
            Exit Sub

        Else

            If pFormat = eFormat.COMMA_DELIMITED Then
                chDelimiter = ","c
            Else 'TAB_DELIMITED
                ' Any format other than comma, IIF included, lands here and is written
                ' tab-separated.
                chDelimiter = Chr(9)
            End If

            i = 0
            j = 0

            ' FileMode.Create truncates an existing file, so the seek to the end leaves the writer
            ' at position 0.
            fsExport = New FileStream(sExportPath, FileMode.Create, FileAccess.ReadWrite)
            sw = New StreamWriter(fsExport)

            sw.BaseStream.Seek(0, SeekOrigin.End)

            ' With no rows nothing is written, not even the header line.
            If dt.Rows.Count > 0 Then

                'Write the column headings
                While i <= dt.Columns.Count - 1
                    strLine = strLine & dt.Columns(i).ColumnName
                    If i < dt.Columns.Count - 1 Then strLine = strLine & chDelimiter
                    i = i + 1
                End While

                sw.WriteLine(strLine)

                sw.Flush()

                i = 0
                j = 0
                While j <= dt.Rows.Count - 1
                    strLine = ""
                    i = 0
                    While i <= dt.Columns.Count - 1
                        strFormat1 = ""
                        strFormat2 = ""
                        strValue = ""
                        intPosition = 0

                        Try
                            If Not dt.Rows(j).Item(i) Is DBNull.Value Then
                                ' String and Date values are trimmed and wrapped in double quotes;
                                ' types not handled below are written bare.
                                If dt.Columns(i).DataType Is " ".GetType Or _
                                       dt.Columns(i).DataType Is Today.GetType Then
                                    strLine = strLine & """" + Trim(CStr(dt.Rows(j).Item(i))) & """"
                                ElseIf dt.Columns(i).DataType Is 0D.GetType Then
                                    strValue = CStr(dt.Rows(j).Item(i))

                                    If strValue Is Nothing Then strValue = ""

                                    intPosition = InStr(strValue, ".", CompareMethod.Text)

                                    If intPosition > 0 Then
                                        strFormat1 = Microsoft.VisualBasic.Left(strValue, (intPosition - 1))
                                        strFormat2 = Microsoft.VisualBasic.Right(strValue, strValue.Length - intPosition)
                                        strFormat2 = Microsoft.VisualBasic.Left(strFormat2, 2)
                                        strLine = strLine + strFormat1 + "." + strFormat2
                                    Else
                                        strLine = strLine + strValue + ".00"
                                    End If
                                Else
                                    strLine = strLine & Trim(CStr(dt.Rows(j).Item(i)))
                                End If

                                If i < dt.Columns.Count - 1 Then strLine = strLine & chDelimiter
                            Else
                                strLine = strLine & " "
                                If i < dt.Columns.Count - 1 Then strLine = strLine & chDelimiter
                            End If
                        Catch ex As Exception
                            ' Any conversion failure shows the export error and abandons the
                            ' export at that cell.
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, m_sMsg_Export_Error)

                            Exit Sub
                        End Try

                        i = i + 1

                    End While

                    sw.WriteLine(strLine)

                    ' Every 5000th row, starting with row 0, the writer is flushed and the message
                    ' loop pumped so a long export keeps the window responsive.
                    If j Mod 5000 = 0 Then
                        Application.DoEvents()
                        sw.Flush()
                    End If

                    j = j + 1
                End While

                sw.Flush()

                sw.Close()

            End If

        End If

    End Sub

    Private Sub pbSelAllBox_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSelAllBox.MouseEnter
        pbSelAllBox.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSelectAll")
    End Sub

    Private Sub pbSelAllBox_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSelAllBox.MouseLeave
        pbSelAllBox.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSelectAll_g")
    End Sub

    ''' <summary>
    ''' Marks every row whose CheckInValue (check-in) or CancelValue (cancel) is true by setting
    ''' CheckIn or Cancel to -1, the numeric value VB uses for True. Rows whose value is false are
    ''' left as they were, never cleared, and the grid layout is reapplied afterwards.
    ''' </summary>
    Private Sub pbSelAllBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSelAllBox.Click
        Try
            Select Case miMode

                Case eMode.CheckIn
                    With mds.Tables("Reservation")
                        For i As Integer = 0 To .Rows.Count - 1
                            If CBool(.Rows(i)("CheckInValue")) Then
                                .Rows(i)("CheckIn") = -1
                            End If
                        Next
                    End With
                Case eMode.Cancel
                    With mds.Tables("Reservation")
                        For i As Integer = 0 To .Rows.Count - 1
                            If CBool(.Rows(i)("CancelValue")) Then
                                .Rows(i)("Cancel") = -1
                            End If
                        Next
                    End With
            End Select
            Call Me.RefreshGridForCheckIn()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, m_sMsg_Cancelling_Group_Reservat)
        End Try
    End Sub

    ''' <summary>
    ''' Each move to a data row reloads grdRooms for that row; it is skipped until Load finishes and
    ''' while a rebind has bIsLoaded cleared.
    ''' </summary>
    Private Sub grdRoomList_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRoomList.RowColChange

        If bIsLoaded Then
            If grdRoomList.Row < 1 Then Exit Sub
            Call Me.RefreshRoomList()
        End If

    End Sub

    ''' <summary>
    ''' Reloads mds and both grids, then restores the previous cell, with bIsLoaded cleared so
    ''' selection changes caused by the rebind trigger no saves or room assignments. The cell is
    ''' restored by row and column index, so it lands on the same reservation only when the reload
    ''' keeps the row order.
    ''' </summary>
    Private Sub UpdateRoomNumber()
        bIsLoaded = False

        Dim intLastRow As Integer = grdRoomList.Row
        Dim intLastCol As Integer = grdRoomList.Col

        Call GetDataForRoomList()
        Call RefreshGrid()
        Call RefreshRoomList()
        Call grdRoomList.Select(intLastRow, intLastCol)
        bIsLoaded = True
    End Sub

    ''' <summary>
    ''' In check-in and cancel, the tick column 0 can only be edited when hidden column 1 of that
    ''' row is non-zero.
    ''' </summary>
    Private Sub grdRoomList_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRoomList.BeforeEdit
        If miMode = eMode.CheckIn OrElse miMode = eMode.Cancel Then
            If e.Col = 0 Then If grdRoomList(e.Row, e.Col + 1) = 0 Then e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Room list editing rules, run before a cell editor opens. The old value is saved for
    ''' AfterEdit, and editing is refused for every column except folio type, last name, first name
    ''' and comments; last name is locked for types 3 and 0, first name for 3, 4 and 0, and comments
    ''' for any folio but "A". Check-in and cancel modes skip all of this.
    ''' </summary>
    Private Sub grdRoomList_StartEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRoomList.StartEdit

        If miMode <> eMode.CheckIn AndAlso miMode <> eMode.Cancel Then
            Select Case e.Col
                Case eColumns.SUBFOLIOTYPEID
                    mintFolioType_Save = grdRoomList.GetData(e.Row, eColumns.SUBFOLIOTYPEID)

                Case eColumns.LASTNAME
                    If IsDBNull(grdRoomList.GetData(e.Row, eColumns.LASTNAME)) = False Then
                        mstrLastName_Save = grdRoomList.GetData(e.Row, eColumns.LASTNAME)
                    Else
                        mstrLastName_Save = ""
                    End If
                    If (grdRoomList.GetData(e.Row, eColumns.SUBFOLIOTYPEID) = 3) OrElse (grdRoomList.GetData(e.Row, eColumns.SUBFOLIOTYPEID) = 0) Then
                        'Name folio last name can be modified even if folio type is not 'A'
                        e.Cancel = True
                    End If

                Case eColumns.FIRSTNAME
                    If IsDBNull(grdRoomList.GetData(e.Row, eColumns.FIRSTNAME)) = False Then
                        mstrFirstName_Save = grdRoomList.GetData(e.Row, eColumns.FIRSTNAME)
                    Else
                        mstrFirstName_Save = ""
                    End If
                    If (grdRoomList.GetData(e.Row, eColumns.SUBFOLIOTYPEID) = 3) OrElse (grdRoomList.GetData(e.Row, eColumns.SUBFOLIOTYPEID) = 4) OrElse (grdRoomList.GetData(e.Row, eColumns.SUBFOLIOTYPEID) = 0) Then
                        e.Cancel = True
                    End If
                Case eColumns.COMMENTS
                    If IsDBNull(grdRoomList.GetData(e.Row, eColumns.COMMENTS)) = False Then
                        mstrComments_Save = grdRoomList.GetData(e.Row, eColumns.COMMENTS)
                    Else
                        mstrComments_Save = ""
                    End If
                    If grdRoomList.GetData(e.Row, eColumns.FOLIONUMBER) <> "A" Then e.Cancel = True

                Case Else
                    e.Cancel = True

            End Select

            If e.Cancel = False Then

                ' Rows without a RESSUBFOLIOID skip the status check; for the rest the business
                ' layer's folio status must be 0, 3 or 4, otherwise the edit is refused with a
                ' message.
                If IsDBNull(grdRoomList.GetData(e.Row, eColumns.RESSUBFOLIOID)) = False Then
                    'Check if Res folio status allows modifications
                    Select Case Business.Reservation.ResSubFolioStatus(grdRoomList.GetData(e.Row, eColumns.RESSUBFOLIOID))
                        Case 0, 4
                        Case 3
                        Case Else
                            e.Cancel = True
                            MsgBox(m_sMsg_Can_only_modify_folios_wi)

                    End Select
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validates a finished room list edit and flags the row MODIFIED for UpdateRoomList. A folio
    ''' type change is checked against the rules for the new type and AllowFolioTypeChange; an
    ''' accepted change clears the fields that type does not carry. For example, changing folio "B"
    ''' from 2 to 3 clears comments, room, room type, first and last name, while changing it to 4
    ''' keeps the last name.
    ''' </summary>
    Private Sub grdRoomList_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRoomList.AfterEdit

        Dim strError As String = ""

        If bIsLoaded AndAlso grdRoomList.Row > 0 Then

            Select Case e.Col
                Case eColumns.SUBFOLIOTYPEID
                    ' Re-selecting the same type does nothing and leaves MODIFIED untouched.
                    If grdRoomList.GetData(e.Row, e.Col) <> mintFolioType_Save Then

                        Select Case CType(grdRoomList.GetData(e.Row, e.Col), Integer)
                            ' Making a folio non-active is refused for folio "A", when the sibling
                            ' rules fail, or when SubFolioHasTransLogs reports postings for the
                            ' subfolio; otherwise everything but the type is emptied.
                            Case 0
                                If grdRoomList.GetData(grdRoomList.Row, eColumns.FOLIONUMBER) = "A" Then
                                    e.Cancel = True
                                    MsgBox(m_sMsg_Cannot_delete_Folio_A)
                                ElseIf Not AllowFolioTypeChange(grdRoomList.Row, mintFolioType_Save, strError) Then
                                    e.Cancel = True
                                    MsgBox(strError)
                                ElseIf Not IsDBNull(grdRoomList.GetData(grdRoomList.Row, eColumns.RESSUBFOLIOID)) AndAlso Business.Cashiering.SubFolioHasTransLogs(grdRoomList.GetData(grdRoomList.Row, eColumns.RESSUBFOLIOID), 1) Then
                                    e.Cancel = True
                                    MsgBox(m_sMsg_SubFolio_has_postings_Can)
                                Else
                                    grdRoomList.SetData(grdRoomList.Row, eColumns.COMMENTS, DBNull.Value, True)
                                    grdRoomList.SetData(grdRoomList.Row, eColumns.ROOMID, DBNull.Value, True)
                                    grdRoomList.SetData(grdRoomList.Row, eColumns.ROOMTYPEID, DBNull.Value, True)
                                    grdRoomList.SetData(grdRoomList.Row, eColumns.LASTNAME, DBNull.Value, True)
                                    grdRoomList.SetData(grdRoomList.Row, eColumns.FIRSTNAME, DBNull.Value, True)
                                    grdRoomList.SetData(grdRoomList.Row, eColumns.RESSTATUS, DBNull.Value, True)
                                End If
                            ' ALL is refused while the row's GUARANTEETYPE is 0, besides the
                            ' sibling rules; nothing is cleared when it is accepted.
                            Case 1
                                If grdRoomList.GetData(grdRoomList.Row, eColumns.GUARANTEETYPE) = 0 Then
                                    e.Cancel = True
                                    MsgBox(m_sMsg_Cannot_change_to_ALL_Foli)
                                ElseIf Not AllowFolioTypeChange(grdRoomList.Row, mintFolioType_Save, strError) Then
                                    e.Cancel = True
                                    MsgBox(strError)
                                End If

                            ' Room and tax keeps the names; a folio other than "A" loses comments,
                            ' room and room type.
                            Case 2
                                If Not AllowFolioTypeChange(grdRoomList.Row, mintFolioType_Save, strError) Then
                                    e.Cancel = True
                                    MsgBox(strError)
                                ElseIf grdRoomList.GetData(grdRoomList.Row, eColumns.FOLIONUMBER) <> "A" Then
                                    grdRoomList.SetData(grdRoomList.Row, eColumns.COMMENTS, DBNull.Value, True)
                                    grdRoomList.SetData(grdRoomList.Row, eColumns.ROOMID, DBNull.Value, True)
                                    grdRoomList.SetData(grdRoomList.Row, eColumns.ROOMTYPEID, DBNull.Value, True)
                                End If

                            ' Folio "A" may only be ALL or room and tax; other folios of these
                            ' types lose comments, room, room type and first name.
                            Case 3, 4
                                If grdRoomList.GetData(grdRoomList.Row, eColumns.FOLIONUMBER) = "A" Then
                                    e.Cancel = True
                                    MsgBox(m_sMsg_Folio_A_must_be_ALL_or_RO)
                                ElseIf Not AllowFolioTypeChange(grdRoomList.Row, mintFolioType_Save, strError) Then
                                    e.Cancel = True
                                    MsgBox(strError)
                                Else
                                    grdRoomList.SetData(grdRoomList.Row, eColumns.COMMENTS, DBNull.Value, True)
                                    grdRoomList.SetData(grdRoomList.Row, eColumns.ROOMID, DBNull.Value, True)
                                    grdRoomList.SetData(grdRoomList.Row, eColumns.ROOMTYPEID, DBNull.Value, True)
                                    grdRoomList.SetData(grdRoomList.Row, eColumns.FIRSTNAME, DBNull.Value, True)
                                    If grdRoomList.GetData(e.Row, e.Col) = 3 Then
                                        grdRoomList.SetData(grdRoomList.Row, eColumns.LASTNAME, DBNull.Value, True)
                                    End If
                                End If

                            Case Else

                        End Select
                        ' The cell already holds the new value when AfterEdit runs, so a refusal
                        ' writes the saved type back; only an accepted change sets MODIFIED.
                        If e.Cancel Then
                            grdRoomList.SetData(e.Row, e.Col, mintFolioType_Save)
                        Else
                            grdRoomList.SetData(e.Row, eColumns.MODIFIED, True)
                        End If
                    End If

                ' A name counts as changed only when non-empty and different from the saved value,
                ' so blanking a name does not by itself flag the row; BeforeRowColChange then
                ' blocks leaving such a row for types 1, 2 and 4.
                Case eColumns.LASTNAME
                    If Len(grdRoomList.GetData(e.Row, eColumns.LASTNAME)) > 0 AndAlso grdRoomList.GetData(e.Row, e.Col) <> mstrLastName_Save Then
                        grdRoomList.SetData(e.Row, eColumns.MODIFIED, True)
                    End If

                Case eColumns.FIRSTNAME
                    If Len(grdRoomList.GetData(e.Row, eColumns.FIRSTNAME)) > 0 AndAlso grdRoomList.GetData(e.Row, e.Col) <> mstrFirstName_Save Then
                        grdRoomList.SetData(e.Row, eColumns.MODIFIED, True)
                    End If

                ' Any difference in comments flags the row, clearing them included.
                Case eColumns.COMMENTS
                    If grdRoomList.GetData(e.Row, e.Col) <> mstrComments_Save Then
                        grdRoomList.SetData(e.Row, eColumns.MODIFIED, True)
                    End If

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the row's new folio type fits with the other folios of the same
    ''' reservation, otherwise False with the reason in strError. The row must already hold its new
    ''' type, as it does when AfterEdit calls this. strError must come in empty, because the result
    ''' is only whether any rule wrote it.
    ''' </summary>
    Function AllowFolioTypeChange(ByVal intRow As Integer, ByVal intOldType As Integer, ByRef strError As String) As Boolean

        Dim i, intFolioType As Integer

        Dim intCtr As Integer = 1

        Dim intFolioType1 As Integer = 0
        Dim intFolioType2 As Integer = 0
        Dim intFolioType3 As Integer = 0

        intOldType = 0

        Dim intCurrentResID As Integer
        Dim bFoundRes As Boolean = False

        'get resID of current record
        intCurrentResID = grdRoomList.GetData(intRow, eColumns.RESID)

        'Loop thru rows. If row with resID is passed, collect current folio
        'type of row. After resID is processed, get max 3 folio types then exit loop
        For i = 1 To grdRoomList.Rows.Count - 1
            ' Rows of one reservation are taken to be adjacent: the scan starts at row 1 and stops
            ' at the first row with another ResID after the reservation was found. Slots for
            ' siblings that do not exist stay 0.
            If grdRoomList.GetData(i, eColumns.RESID) = intCurrentResID Then
                bFoundRes = True
                If i = intRow Then
                    intFolioType = grdRoomList.GetData(i, eColumns.SUBFOLIOTYPEID)
                Else
                    If intCtr = 1 Then
                        intFolioType1 = grdRoomList.GetData(i, eColumns.SUBFOLIOTYPEID)
                        intCtr = intCtr + 1
                    ElseIf intCtr = 2 Then
                        intFolioType2 = grdRoomList.GetData(i, eColumns.SUBFOLIOTYPEID)
                        intCtr = intCtr + 1
                    Else
                        ' A fourth or later sibling overwrites intFolioType3, so only the last of
                        ' those is compared.
                        intFolioType3 = grdRoomList.GetData(i, eColumns.SUBFOLIOTYPEID)
                        intCtr = intCtr + 1
                    End If
                End If
            Else
                If bFoundRes = True Then
                    Exit For
                End If
            End If
        Next

        'Check now if change is allowed
        Select Case intOldType

            ' Each failing rule overwrites strError, so the last failing rule decides the message.
            ' Example with ResID 500: folio A is type 1 and folio B is changed to 1, so
            ' intFolioType is 1 and intFolioType1 is 1, giving "Only one All Folio allowed!".
            ' Changing B to 3 instead passes, since one sibling is 1.
            Case 0  'not set
                Select Case intFolioType
                    Case 1  'all
                        If intFolioType1 = 1 Or intFolioType2 = 1 Or intFolioType3 = 1 Then
                            strError = m_sMsg_Only_one_All_Folio_allowe
                        End If

                        If intFolioType1 = 2 Or intFolioType2 = 2 Or intFolioType3 = 2 Then
                            strError = m_sMsg_All_cannot_combine_with_R
                        End If


                    Case 2 'room and tax
                        If intFolioType1 = 1 Or intFolioType2 = 1 Or intFolioType3 = 1 Then
                            strError = m_sMsg_All_cannot_combine_with_R
                        End If

                    ' Name and total folios need at least one sibling of type 1 or 2; all three
                    ' slots at 0, meaning no siblings, fails as well.
                    Case 3, 4 'name or total
                        If Not intFolioType1 = 1 And Not intFolioType1 = 2 And Not intFolioType2 = 1 And Not intFolioType2 = 2 And Not intFolioType3 = 1 And Not intFolioType3 = 2 Then
                            strError = m_sMsg_There_must_be_at_least_on
                        End If

                End Select

            Case 1  'all
                Select Case intFolioType
                    Case 2
                    Case 3, 4
                        If Not intFolioType1 = 1 And Not intFolioType1 = 2 And Not intFolioType2 = 1 And Not intFolioType2 = 2 And Not intFolioType3 = 1 And Not intFolioType3 = 2 Then
                            strError = m_sMsg_There_must_be_at_least_on
                        End If
                End Select

            Case 2
                Select Case intFolioType
                    Case 1 'all
                        If intFolioType1 = 1 Or intFolioType2 = 1 Or intFolioType3 = 1 Then
                            strError = m_sMsg_Only_one_All_Folio_allowe
                        End If
                        If intFolioType1 = 2 Or intFolioType2 = 2 Or intFolioType3 = 2 Then
                            strError = m_sMsg_All_cannot_combine_with_R
                        End If

                    Case 3, 4
                        If Not intFolioType1 = 1 And Not intFolioType1 = 2 And Not intFolioType2 = 1 And Not intFolioType2 = 2 And Not intFolioType3 = 1 And Not intFolioType3 = 2 Then
                            strError = m_sMsg_There_must_be_at_least_on
                        End If
                End Select

            Case 3, 4
                Select Case intFolioType
                    Case 3
                    Case 4
                    Case 1 'all
                        If intFolioType1 = 1 Or intFolioType2 = 1 Or intFolioType3 = 1 Then
                            strError = m_sMsg_Only_one_All_Folio_allowe
                        End If
                        If intFolioType1 = 2 Or intFolioType2 = 2 Or intFolioType3 = 2 Then
                            strError = m_sMsg_All_cannot_combine_with_R
                        End If
                    Case 2
                        If intFolioType1 = 1 Or intFolioType2 = 1 Or intFolioType3 = 1 Then
                            strError = m_sMsg_All_cannot_combine_with_R
                        End If
                End Select
        End Select

        ' An empty strError means every rule passed.
        If strError = "" Then
            AllowFolioTypeChange = True
        Else
            AllowFolioTypeChange = False
        End If
    End Function

    ''' <summary>
    ''' Writes every row flagged MODIFIED through UpdateResSubFolio, sending ResID, folio number,
    ''' subfolio ID, type, names and comments, with DBNull names and comments sent as empty text. It
    ''' is reached on row change, on leaving the form, before the view button's host request and
    ''' through UpdateTables.
    ''' </summary>
    Private Sub UpdateRoomList()

        Dim i As Integer
        Dim intRoomID As Integer
        Dim strLastName As String = ""
        Dim strFirstName As String = ""
        Dim strComments As String = ""

        For i = 1 To grdRoomList.Rows.Count - 1
            If grdRoomList.GetData(i, eColumns.MODIFIED) Then
                intRoomID = 0
                strLastName = ""
                strFirstName = ""
                strComments = ""

                ' intRoomID receives the row's RESSUBFOLIOID, 0 when DBNull, and is passed in that
                ' slot of UpdateResSubFolio.
                If IsDBNull(grdRoomList.GetData(i, eColumns.RESSUBFOLIOID)) = False Then
                    intRoomID = grdRoomList.GetData(i, eColumns.RESSUBFOLIOID)
                End If

                If IsDBNull(grdRoomList.GetData(i, eColumns.LASTNAME)) = False Then
                    strLastName = grdRoomList.GetData(i, eColumns.LASTNAME)
                End If

                If IsDBNull(grdRoomList.GetData(i, eColumns.FIRSTNAME)) = False Then
                    strFirstName = grdRoomList.GetData(i, eColumns.FIRSTNAME)
                End If

                If IsDBNull(grdRoomList.GetData(i, eColumns.COMMENTS)) = False Then
                    strComments = grdRoomList.GetData(i, eColumns.COMMENTS)
                End If

                ' A row with neither a subfolio ID nor a non-zero type has nothing to write, yet
                ' its MODIFIED flag is still cleared below.
                If Not intRoomID = 0 OrElse CInt(grdRoomList.GetData(i, eColumns.SUBFOLIOTYPEID)) <> 0 Then
                    Business.Reservation.UpdateResSubFolio(grdRoomList.GetData(i, eColumns.RESID), grdRoomList.GetData(i, eColumns.FOLIONUMBER), intRoomID, grdRoomList.GetData(i, eColumns.SUBFOLIOTYPEID), strLastName, strFirstName, strComments)
                End If

                ' Clearing the flag after the write keeps later passes from resending the row; if
                ' UpdateResSubFolio throws, the flag stays set.
                grdRoomList.SetData(i, eColumns.MODIFIED, False)
            End If
        Next i


    End Sub

    ''' <summary>
    ''' Unassigns the room of the current folio "A" row. It needs a subfolio ID, a room above 0 and
    ''' a folio status of 3 or 4; other cases show one of three messages and change nothing.
    ''' </summary>
    Private Sub btnClearRm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearRm.Click
        Dim intFoliostatus As Integer

        If bIsLoaded AndAlso (grdRoomList.Rows.Count > 0) Then


            If grdRoomList.Row < 0 Then Exit Sub

            ' Only folio "A" carries the reservation's room, so other folios, or an "A" row with
            ' no subfolio, are refused.
            If grdRoomList.GetData(grdRoomList.Row, eColumns.FOLIONUMBER) = "A" AndAlso IsDBNull(grdRoomList.GetData(grdRoomList.Row, eColumns.RESSUBFOLIOID)) = False Then

                If IsDBNull(grdRoomList.GetData(grdRoomList.Row, eColumns.ROOMID)) = False AndAlso grdRoomList.GetData(grdRoomList.Row, eColumns.ROOMID) > 0 Then
                    intFoliostatus = Business.Reservation.ResSubFolioStatus(grdRoomList.GetData(grdRoomList.Row, eColumns.RESSUBFOLIOID))
                    Select Case intFoliostatus

                        Case 4, 3
                            Try
                                grdRoomList.SetData(grdRoomList.Row, eColumns.ROOMID, DBNull.Value)
                                ' The grid cell is cleared, the reservation's room is set to 0 in
                                ' the business layer and DoNotMove is reset in SQL, then mds and
                                ' the grid are reloaded so the grid reflects the stored values.
                                Business.Reservation.UpdateReservationRoomID(CInt(grdRoomList.GetData(grdRoomList.Row, eColumns.RESID)), 0)

                                Dim strSql As String = ""

                                strSql = "UPDATE Reservation SET DoNotMove =  0 WHERE ResID = " & CInt(grdRoomList.GetData(grdRoomList.Row, eColumns.RESID))
                                Globals.SQLServer.ExecSQL(strSql)

                                Call Me.GetDataForRoomList()
                                Call Me.RefreshGrid()

                            Catch ex As Exception
                                Throw ex
                            End Try
                        Case Else
                            MsgBox(m_sMsg_Invalid_Folio_status_Mus_UnAss)
                            Exit Sub
                    End Select
                Else
                    MsgBox(m_sMsg_Room_already_unassigned)
                    Exit Sub
                End If
            Else
                MsgBox(m_sMsg_Can_only_UnAssign_room_on)
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any selection change in grdRooms once loaded assigns the selected room to the current folio
    ''' "A" row at once. It applies only when that row has a subfolio ID and no room (DBNull or 0)
    ''' and its folio status is 3 or 4; status 0 does nothing silently and other cases show a
    ''' message.
    ''' </summary>
    Private Sub grdRooms_RowColChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdRooms.RowColChange

        Dim intFoliostatus As Integer

        If bIsLoaded Then

            If grdRoomList.GetData(grdRoomList.Row, eColumns.FOLIONUMBER) = "A" AndAlso IsDBNull(grdRoomList.GetData(grdRoomList.Row, eColumns.RESSUBFOLIOID)) = False Then

                If IsDBNull(grdRoomList.GetData(grdRoomList.Row, eColumns.ROOMID)) = True OrElse grdRoomList.GetData(grdRoomList.Row, eColumns.ROOMID) = 0 Then
                    intFoliostatus = Business.Reservation.ResSubFolioStatus(grdRoomList.GetData(grdRoomList.Row, eColumns.RESSUBFOLIOID))
                    Select Case intFoliostatus

                        Case 4, 3
                            Try
                                ' The room ID comes from hidden column 0 of grdRooms; the business
                                ' layer is updated before the grid cell, so a failing update
                                ' leaves the cell unchanged and is rethrown.
                                Business.Reservation.UpdateReservationRoomID(CInt(grdRoomList.GetData(grdRoomList.Row, eColumns.RESID)), CInt(grdRooms.GetData(grdRooms.Row, 0)))
                                grdRoomList.SetData(grdRoomList.Row, eColumns.ROOMID, grdRooms.GetData(grdRooms.Row, 0))
                            Catch ex As Exception
                                Throw ex
                            End Try
                        Case 0
                        Case Else
                            MsgBox(m_sMsg_Invalid_Folio_status_Mus_Ass)
                            Exit Sub
                    End Select
                Else
                    MsgBox(m_sMsg_Room_already_assigned_Us)
                    Exit Sub
                End If
            Else
                MsgBox(m_sMsg_Can_only_assign_room_to_F)
                Exit Sub
            End If
        End If

    End Sub

    Private Sub btnClearRm_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearRm.MouseEnter
        btnClearRm.Image = Globals.Translate.GetTranslatedImage("frmFrontOffice_pics", "pb_ClearRoomNumber_Color")
    End Sub

    Private Sub btnClearRm_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearRm.MouseLeave
        btnClearRm.Image = Globals.Translate.GetTranslatedImage("frmFrontOffice_pics", "pb_ClearRoomNumber_Gray")
    End Sub

    ''' <summary>
    ''' The export dialog supplies format and path; on OK the export table is fetched for this group
    ''' and written, and the dialog is disposed either way.
    ''' </summary>
    Private Sub btnExpFroGroRoo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpFroGroRoo.Click
        Dim expFrmOps As New frmExportOps
        Dim dt As DataTable

        If expFrmOps.ShowDialog() = DialogResult.OK Then
            Cursor.Current = Cursors.WaitCursor
            dt = Business.Reservation.GetGroupRoomingListForExport(miGroupID)
            ExportRoomList(expFrmOps.SelectedFormat, expFrmOps.SelectedPath, dt)
            Cursor.Current = Cursors.Arrow
        End If
        expFrmOps.Dispose()
    End Sub

    Private Sub btnExpFroGroRoo_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpFroGroRoo.MouseEnter
        btnExpFroGroRoo.Image = Globals.Translate.GetTranslatedImage("frmFrontOffice_pics", "pbExportRoomList_Color")
    End Sub

    Private Sub btnExpFroGroRoo_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpFroGroRoo.MouseLeave
        btnExpFroGroRoo.Image = Globals.Translate.GetTranslatedImage("frmFrontOffice_pics", "pbExportRoomList_Gray")
    End Sub

    ''' <summary>
    ''' Pending room list edits are saved before the host is asked for form index 23.
    ''' </summary>
    Private Sub btnVPUFroGroRoo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVPUFroGroRoo.Click
        Call Me.UpdateTables()

        Dim objFE As New MDIChildEventArgs()

        objFE.FrmIndex = 23
        Me.ChildFormRaiseEvent(objFE)
    End Sub

    Private Sub btnVPUFroGroRoo_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVPUFroGroRoo.MouseEnter
        btnVPUFroGroRoo.Image = Globals.Translate.GetTranslatedImage("frmFrontOffice_pics", "pbViewPickUps_Color")
    End Sub

    Private Sub btnVPUFroGroRoo_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVPUFroGroRoo.MouseLeave
        btnVPUFroGroRoo.Image = Globals.Translate.GetTranslatedImage("frmFrontOffice_pics", "pbViewPickUps_Gray")
    End Sub

    ''' <summary>
    ''' Requires the employee's front office reports access; with it the host gets form index 26,
    ''' without it only a denial message appears.
    ''' </summary>
    Private Sub btnRepFroGroRoo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepFroGroRoo.Click

        If Globals.VM_EmpLogIn.AccessFRONTOFFICE_REPORTS = True Then

            Dim objFE As New MDIChildEventArgs()

            objFE.FrmIndex = 26
            Me.ChildFormRaiseEvent(objFE)
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If

    End Sub

    Private Sub btnRepFroGroRoo_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepFroGroRoo.MouseEnter
        btnRepFroGroRoo.Image = Globals.Translate.GetTranslatedImage("frmFrontOffice_pics", "pbPrintRoomList_Color")
    End Sub

    Private Sub btnRepFroGroRoo_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepFroGroRoo.MouseLeave
        btnRepFroGroRoo.Image = Globals.Translate.GetTranslatedImage("frmFrontOffice_pics", "pbPrintRoomList_Gray")
    End Sub

    ''' <summary>
    ''' Saves every flagged row whenever the current row changes; column moves within a row are
    ''' ignored. BeforeRowColChange runs first and can cancel the move, so a row failing name checks
    ''' is kept current.
    ''' </summary>
    Private Sub grdRoomList_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdRoomList.AfterRowColChange
        If bIsLoaded Then
            If e.OldRange.r1 = e.NewRange.r1 Then Exit Sub
            Call Me.UpdateRoomList()
        End If
    End Sub

    ''' <summary>
    ''' Moves from or to the header row (row 0) and moves within a row are not checked.
    ''' </summary>
    Private Sub grdRoomList_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdRoomList.BeforeRowColChange
        Dim intFolioType As Integer

        If e.OldRange.r1 <= 0 Then Exit Sub
        If e.NewRange.r1 <= 0 Then Exit Sub
        If e.OldRange.r1 = e.NewRange.r1 Then Exit Sub

        'When moving off row, validate data filled in if folio type is A, N or R
        intFolioType = grdRoomList.GetData(e.OldRange.r1, eColumns.SUBFOLIOTYPEID)
        Select Case intFolioType

            Case 1, 2
                'Must fill in both first and last name on all folio
                If IsDBNull(grdRoomList.GetData(e.OldRange.r1, eColumns.LASTNAME)) = False AndAlso grdRoomList.GetData(e.OldRange.r1, eColumns.LASTNAME) <> "" Then
                    If IsDBNull(grdRoomList.GetData(e.OldRange.r1, eColumns.FIRSTNAME)) = False AndAlso grdRoomList.GetData(e.OldRange.r1, eColumns.FIRSTNAME) <> "" Then Exit Sub
                End If

                ' Reached when either name is DBNull or empty: the move is cancelled and the last
                ' name cell of the old row is selected.
                e.Cancel = True

                MsgBox(m_sMsg_Must_fill_in_First_and_La)
                grdRoomList.Select(e.OldRange.r1, eColumns.LASTNAME)


            ' Type 4 needs only the last name; the first name may stay empty.
            Case 4
                'Must fill in last name on name only folio
                If IsDBNull(grdRoomList.GetData(e.OldRange.r1, eColumns.LASTNAME)) = True OrElse grdRoomList.GetData(e.OldRange.r1, eColumns.LASTNAME) = "" Then
                    e.Cancel = True

                    MsgBox(m_sMsg_Must_fill_in_Last_Name_fo)
                    grdRoomList.Select(e.OldRange.r1, eColumns.LASTNAME)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Toggles DoNotMove on a click in that column (index 19) of a folio "A" row with a subfolio
    ''' and a room above 0; other rows are ignored. Statuses 1, 3 and 4 are accepted, other statuses
    ''' get a message.
    ''' </summary>
    Private Sub grdRoomList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRoomList.Click
        Dim strSQL As String = ""
        Dim intFolioStatus As Integer

        If grdRoomList.Col <> eColumns.DoNotMove Then Exit Sub

        If grdRoomList.GetData(grdRoomList.Row, eColumns.FOLIONUMBER) = "A" AndAlso IsDBNull(grdRoomList.GetData(grdRoomList.Row, eColumns.ROOMID)) = False AndAlso IsDBNull(grdRoomList.GetData(grdRoomList.Row, eColumns.RESSUBFOLIOID)) = False AndAlso grdRoomList.GetData(grdRoomList.Row, eColumns.ROOMID) > 0 Then
            'Check if Res folio status allows modifications
            intFolioStatus = Business.Reservation.ResSubFolioStatus(grdRoomList.GetData(grdRoomList.Row, eColumns.RESSUBFOLIOID))

            Select Case intFolioStatus

                Case 4, 3, 1
                    ' The database flips DoNotMove between 0 and 1 in one UPDATE, so the stored
                    ' value decides the new one, not the grid's; the reload then shows the result.
                    strSQL = "UPDATE Reservation SET DoNotMove = Case When DoNotMove = 0 Then 1 Else 0 End WHERE ResID = "
                    strSQL = strSQL & CInt(grdRoomList.GetData(grdRoomList.Row, eColumns.RESID))
                    Globals.SQLServer.ExecSQL(strSQL)

                    ' Need to update underlying datatables when updating the datagrid
                    Call Me.GetDataForRoomList()
                    Call Me.RefreshGrid()

                Case Else
                    MsgBox(m_sMsg_Invalid_Folio_status_Mus)
            End Select
        Else
            'Exit sub if folio 'A' not selected
        End If
    End Sub

    Private Sub grdRoomList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdRoomList.KeyDown

    End Sub

    Private Sub grdRoomList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdRoomList.KeyPress

    End Sub

    ''' <summary>
    ''' While a name cell is being edited, any key other than Enter (13), Tab (9) or Escape (27)
    ''' sets the editor's MaxLength to 30, limiting typed names to 30 characters; no key is ever
    ''' blocked.
    ''' </summary>
    Private Sub grdRoomList_KeyPressEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles grdRoomList.KeyPressEdit

        Dim i As Integer
        Dim coValidKeys As New Collection
        Dim txtBox As TextBox
        Dim bIgnoreKey As Boolean

        coValidKeys.Add(13)
        coValidKeys.Add(9)
        coValidKeys.Add(27)

        bIgnoreKey = False

        For i = 1 To coValidKeys.Count Step 1
            If coValidKeys.Item(i) = Asc(e.KeyChar) Then
                bIgnoreKey = True
                Exit For
            End If
        Next i

        ' The current cell editor is taken as a TextBox, as the name columns use one.
        txtBox = grdRoomList.Editor

        Select Case e.Col
            Case eColumns.LASTNAME, eColumns.FIRSTNAME
                If Not bIgnoreKey Then
                    txtBox.MaxLength = 30
                End If
        End Select

    End Sub

#End Region

#Region " Group Labels Button "
    ''' <summary>
    ''' Same access check as the room list report, with form index 78 raised to the host.
    ''' </summary>
    Private Sub btnRepFroGroRooLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRepFroGroRooLabel.Click

        If Globals.VM_EmpLogIn.AccessFRONTOFFICE_REPORTS = True Then

            Dim objFE As New MDIChildEventArgs()

            objFE.FrmIndex = 78
            Me.ChildFormRaiseEvent(objFE)

        Else
            MsgBox(m_sMsg_Access_Denied)
        End If

    End Sub

    Private Sub btnRepFroGroRooLabel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles btnRepFroGroRooLabel.MouseEnter
        btnRepFroGroRooLabel.Image = Globals.Translate.GetTranslatedImage("frmFrontOffice_pics", "pbPrintRoomListLabel_Color")
    End Sub

    ''' <summary>
    ''' Resolves the electronic lock actions and forms infrastructure through FormsHelper and runs
    ''' the body inside infrastructure.Execute. AssertIsConfigured is called before the key creation
    ''' form is built, so if it throws, no form for the group is shown; otherwise the form opens
    ''' modally for miGroupID.
    ''' </summary>
    Private Sub roomKeyButton_Click(sender As Object, e As EventArgs) Handles roomKeyButton.Click

        FormsHelper.WithDependency(Of Business.Front_Office.ElectronicLocks.ElectronicLockActions, Helpers.FormsInfrastructure)(
            Sub(actions, infrastructure)
                ' Roomkey
                infrastructure.Execute(
                        Sub()
                            actions.AssertIsConfigured()
                            Dim key As Areas.FrontOffice.Groups.ElectronicLocks.GroupKeyCreationForm =
                            New Areas.FrontOffice.Groups.ElectronicLocks.GroupKeyCreationForm(miGroupID)
                            key.ShowDialog(Me)
                        End Sub)
                ' Roomkey - End
            End Sub)
    End Sub

    Private Sub btnRepFroGroRooLabel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles btnRepFroGroRooLabel.MouseLeave
        btnRepFroGroRooLabel.Image = Globals.Translate.GetTranslatedImage("frmFrontOffice_pics", "pbPrintRoomListLabel_Gray")
    End Sub
#End Region
End Class
