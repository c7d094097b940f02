' Drives a housekeeping screen where rooms are handed to maids. One grid lists each maid with the
' saved auto-assignment criteria and service counts; a second lays out the rooms from
' HSKP.HSKPRoomAss thirteen to a row and colors them by owner, stay-over or due-out state. Refresh
' loads both tables and selects the first maid. Auto-assign and unassign read that maid's row,
' call one of 32 RoomRange functions that fill the shared a_iRoomList buffer and m_iUpdateCount,
' then ProcessAssignment or ProcessDeAssignment writes the rooms through HSKP and both grids are
' rebuilt. Option Compare Text makes every string comparison here, including room-number ranges, a
' case-insensitive text comparison.
Option Compare Text
Imports System.Resources
Imports C1.Win.C1FlexGrid
Imports System.Data
Imports BelroVan.Business
Imports System.Collections.Specialized

''' <summary>
''' All state for an assignment session lives in fields shared by the event handlers, so the order
''' of events matters. Nothing is loaded at form load: the tables start as empty DataTables until
''' btnRefresh_Click runs, and until then the room filters find no rows and the maid grid has no
''' data rows. m_iSelectedMaidID is written by Refresh, RowColChange and AfterEdit, and every action
''' reads it at click time, so the grid row last selected decides whose rooms are changed.
''' </summary>
Public Class frmHSKP_RooAss

#Region "NewTranslation 09/12/05"
    ''' <summary>
    ''' Public message and header strings used as message-box texts and grid captions. Every use
    ''' reads the field at call time, so replacing a value before the grids are built or a message
    ''' is shown changes what the user sees without touching the logic below.
    ''' </summary>
    Public m_sMsg_Please_Select_Maid_First As String = "Please select Maid first!"
    Public m_sMsg_Please_Select_NumberOfRoomsToAssign As String = "Please select Number of Rooms to assign. (2nd column)"
    Public m_sMsg_Cannot_Assign_Room_Type_of_service_undefined As String = "Cannot assign room: Type of service undefined. "
    Public m_sMsg_Check_Setups As String = "Check Setups."
    Public m_sMsg_This_Room_Is_Already_Assigned As String = "This room is already assigned."
    Public m_sMsg_Please_Add_HouseKeepers_In_Management_Setup As String = "Please add HouseKeepers in Management/Setup."
    Public m_sMsg_HOUSEKEEPER As String = "HOUSEKEEPER"
    Public m_sMsg_NumRooms As String = " # ROOMS"
    Public m_sMsg_SECTION As String = "SECTION"
    Public m_sMsg_RM_TYPE As String = "RM TYPE"
    Public m_sMsg_RM_Num_RANGE As String = "RM# RANGE"
    Public m_sMsg_SEQ As String = "SEQ"
    Public m_sMsg_CHANGE As String = "CHANGE"
    Public m_sMsg_MAKE As String = "MAKE"
    Public m_sMsg_NO_SERV As String = "NO SERV"
    Public m_sMsg_TOTAL As String = "TOTAL"
    ''' <summary>
    ''' These three strings do two jobs: they are the choices offered in the sequence column's combo
    ''' list and the values the parity filters compare against. Because both come from the same
    ''' fields, the chosen text always matches the comparison; a value that is neither EVEN nor ODD
    ''' makes a sequence filter collect nothing, and ALL or an empty cell skips the sequence filter
    ''' entirely.
    ''' </summary>
    Public m_sMsg_0x0000458c_ALL As String = "ALL"
    Public m_sMsg_0x0004021e_EVEN As String = "EVEN"
    Public m_sMsg_0x00004b04_ODD As String = "ODD"

#End Region


    ''' <summary>
    ''' Room status rows from HSKP.HSKPRoomAss, read by the room grid and by every RoomRange
    ''' function through the columns Room, RoomID, MaidID, SectionID, RoomTypeID, ServiceType,
    ''' StayOverFlag and DueOutFlag. The range functions walk it in row order, so the order the
    ''' table arrives in decides which rooms are picked first and where an end-room scan stops.
    ''' </summary>
    Private mdtHSKPRoomStatus As New DataTable
    ''' <summary>
    ''' Maid rows shown in grdMaids; grid row n shows table row n - 1 because row 0 holds the
    ''' headers.
    ''' </summary>
    Private mdtHSKPRooAss_maid As New DataTable
    ''' <summary>
    ''' Assignment table that ProcessAssignment appends new rows to and saves with HSKP.UpdateDT. It
    ''' is reloaded on every grdStyle_Maid call, which also gives it the columns ProcessAssignment
    ''' fills, so the maid grid must have been built before an assignment runs.
    ''' </summary>
    Private mdtHSKPMaidAssPrimary As New DataTable
    ''' <summary>
    ''' Room types and sections, reloaded by ShowRoomAssignment but turned into the grid's lookup
    ''' dictionaries only the first time, while the dictionaries are still empty.
    ''' </summary>
    Private mdtRoomType As New DataTable
    Private mdtSection As New DataTable
    ''' <summary>
    ''' ID of the maid whose row is selected; 0 means none, and every action checks for a value
    ''' above zero before doing anything. The coloring in grdStyle_DirtyRooms, the delete-mode room
    ''' filter and both Process methods all read it.
    ''' </summary>
    Private m_iSelectedMaidID As Integer
    ''' <summary>
    ''' Key-to-text maps set as DataMap on the section and room-type columns, so the cells hold IDs
    ''' while the user sees names.
    ''' </summary>
    Private mlstDicRoomType As New ListDictionary
    Private mlstDicSection As New ListDictionary
    ''' <summary>
    ''' Room count shown in txtTotRms, set each time the room grid is drawn from a table with rows.
    ''' </summary>
    Private m_iTotRooms As Integer
    Private m_iToAssign As Integer
    ''' <summary>
    ''' Shared buffer of RoomIDs with 257 slots. Each RoomRange function writes matches from slot 0
    ''' upward and returns this same array, so the callers' assignment of the result back to
    ''' a_iRoomList leaves the field pointing at itself. Only the first m_iUpdateCount slots count;
    ''' slots past that are ignored by the Process methods.
    ''' </summary>
    Private a_iRoomList(256) As Integer
    ''' <summary>
    ''' Number of valid entries at the front of a_iRoomList. The RoomRange functions set it, the
    ''' double-click handler sets it to 1, and both Process methods loop over exactly this many
    ''' slots and then reset it to 0.
    ''' </summary>
    Private m_iUpdateCount As Integer
    ''' <summary>
    ''' When True, every RoomRange filter selects rooms already held by the selected maid instead of
    ''' rooms with MaidID 0. Only btnUnAssign_Click sets it, and it puts it back to False on both of
    ''' its exits so a later auto-assign picks free rooms again.
    ''' </summary>
    Private m_bDeleteMode As Boolean

    ''' <summary>
    ''' Translates the form's captions and clears the selection and delete mode; the grids stay
    ''' empty until Refresh loads the data.
    ''' </summary>
    Private Sub frmHSKP_RooAss_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        m_iSelectedMaidID = 0
        m_bDeleteMode = False
    End Sub


    ''' <summary>
    ''' Reloads the room-type and section tables and then rebuilds the maid grid, which also reloads
    ''' the maid and assignment tables. The fresh lookup tables only matter on the first call,
    ''' because the dictionaries built from them are filled once and then kept.
    ''' </summary>
    Private Sub ShowRoomAssignment()
        mdtRoomType = HSKP.HSKPSetup_RoomType()
        mdtSection = HSKP.HSKPSetup_Section()
        grdStyle_Maid()

    End Sub
    ''' <summary>
    ''' Reloads the assignment table on its own, the same call grdStyle_Maid makes at its start.
    ''' </summary>
    Private Sub RetrieveAllMaidAssigments()
        mdtHSKPMaidAssPrimary = HSKP.HSKPMaidAssignmentPrimary()
    End Sub
    ''' <summary>
    ''' Redraws the room grid from whatever mdtHSKPRoomStatus and m_iSelectedMaidID hold right now,
    ''' so callers that need current colors reload the status table first.
    ''' </summary>
    Private Sub ShowRoomStatus(ByVal MaidAssigned As Integer)
        grdStyle_DirtyRooms()
    End Sub

    ''' <summary>
    ''' Rebuilds grdMaids from scratch: reloads the assignment and maid tables, makes sure the
    ''' lookup dictionaries exist, sets the twelve columns and their headers, and copies each maid
    ''' row's saved criteria and service counts into the cells. The hidden column 0 keeps each row's
    ''' AssignedToID, which the selection handlers and both click handlers read back to know which
    ''' maid a row is.
    ''' </summary>
    Private Sub grdStyle_Maid()
        mdtHSKPMaidAssPrimary = HSKP.HSKPMaidAssignmentPrimary()
        mdtHSKPRooAss_maid = HSKP.HSKPRooAss_maid(0)
        Dim i As Integer, j, iTotServ As Integer, iChange, iMake, iNoServ As Int32

        ' The dictionary is filled only while it is empty, so later changes to room types are not
        ' shown until the form is reopened. Key 0 maps to an empty text, which lets the user blank
        ' the criterion; a blank reads as 0, and the click handlers apply a room-type or section
        ' filter only above 0. ListDictionary.Add throws on a duplicate key, so a table row with
        ' ID 0 or a repeated ID stops the build here.
        If mlstDicRoomType.Count = 0 Then
            ' populate room type
            mlstDicRoomType.Add(0, "")
            With mdtRoomType
                For i = 0 To mdtRoomType.Rows.Count - 1
                    mlstDicRoomType.Add(mdtRoomType.Rows(i).Item("RoomTypeID"), mdtRoomType.Rows(i).Item("RoomType"))
                Next
            End With
        End If

        ' Same one-time build for sections, with the same 0-to-empty entry and the same exception
        ' on a duplicate or zero HSKPSectionID.
        If mlstDicSection.Count = 0 Then
            ' populate section
            mlstDicSection.Add(0, "")
            With mdtSection
                For i = 0 To mdtSection.Rows.Count - 1
                    mlstDicSection.Add(mdtSection.Rows(i).Item("HSKPSectionID"), mdtSection.Rows(i).Item("Section"))
                Next
            End With
        End If

        ' Twelve columns and one more row than there are maids, since row 0 carries the headers.
        ' ListBox selection mode lets the user pick whole rows.
        With grdMaids
            .Cols.Count = 12
            .Rows.Count = mdtHSKPRooAss_maid.Rows.Count + 1
            .SelectionMode = SelectionModeEnum.ListBox


            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor
            ' The header style range starts at column 1 because column 0 is hidden.
            Dim rgHeader As CellRange = grdMaids.GetCellRange(0, 1, 0, 11)
            rgHeader.StyleNew.BackColor = Utility.GridHeaderBkgrColor
            rgHeader.StyleNew.ForeColor = Utility.GridHeaderTextColor
            rgHeader.StyleNew.TextAlign = TextAlignEnum.CenterCenter
            rgHeader.StyleNew.WordWrap = False
            grdMaids.GetCellRange(1, 1, grdMaids.Rows.Count, 11)

            ' Column layout the rest of the form relies on by index: 0 maid ID (hidden), 1 maid
            ' name, 2 number of rooms, 3 section ID, 4 room type ID, 5 and 6 first and last room
            ' of the range, 7 sequence, 8 to 11 read-only counts of change, make, no-service and
            ' their sum. The click handlers read columns 0 and 2 to 7 by these numbers, so moving
            ' a column means changing them too.
            .Cols(0).Visible = False 'AssignedToID
            .Cols(1).StyleNew.BackColor = Utility.GridFrozenColColor
            .Cols(1).AllowEditing = True
            .Cols(1).StyleNew.WordWrap = False
            .Cols(1).Width = 130 'Maid
            .Cols(2).Width = 65
            .Cols(2).AllowEditing = True
            .Cols(3).DataMap = mlstDicSection
            .Cols(3).Width = 100 'Section
            .Cols(3).TextAlign = TextAlignEnum.LeftCenter
            .Cols(3).AllowEditing = True
            .Cols(4).DataMap = mlstDicRoomType
            .Cols(4).Width = 75 'RoomType
            .Cols(4).TextAlign = TextAlignEnum.LeftCenter
            .Cols(4).AllowEditing = True
            .Cols(5).Width = 80
            .Cols(5).AllowEditing = True
            .Cols(6).Width = 80
            .Cols(6).AllowEditing = True
            .Cols(7).Width = 60
            ' Pipe-separated choices for the C1FlexGrid combo editor, built from the same fields
            ' the parity filters compare against.
            .Cols(7).ComboList = m_sMsg_0x0000458c_ALL & "|" & m_sMsg_0x0004021e_EVEN & "|" & m_sMsg_0x00004b04_ODD
            .Cols(7).AllowEditing = True
            .Cols(8).Width = 60
            .Cols(8).AllowEditing = False
            .Cols(8).TextAlign = TextAlignEnum.RightCenter
            .Cols(9).Width = 60
            .Cols(9).AllowEditing = False
            .Cols(9).TextAlign = TextAlignEnum.RightCenter
            .Cols(10).Width = 60
            .Cols(10).AllowEditing = False
            .Cols(10).TextAlign = TextAlignEnum.RightCenter
            .Cols(11).Width = 55
            .Cols(11).AllowEditing = False
            .Cols(11).TextAlign = TextAlignEnum.RightCenter

            'build column headers
            grdMaids(0, 0) = ""
            ' Columns 5 and 6 share one caption because together they form the room-number range.
            grdMaids(0, 1) = m_sMsg_HOUSEKEEPER
            grdMaids(0, 2) = m_sMsg_NumRooms
            grdMaids(0, 3) = m_sMsg_SECTION
            grdMaids(0, 4) = m_sMsg_RM_TYPE
            grdMaids(0, 5) = m_sMsg_RM_Num_RANGE
            grdMaids(0, 6) = m_sMsg_RM_Num_RANGE
            grdMaids(0, 7) = m_sMsg_SEQ
            grdMaids(0, 8) = m_sMsg_CHANGE
            grdMaids(0, 9) = m_sMsg_MAKE
            grdMaids(0, 10) = m_sMsg_NO_SERV
            grdMaids(0, 11) = m_sMsg_TOTAL

            .Rows(0).Height = 40
            .Rows(0).StyleDisplay.WordWrap = True

        End With

        With mdtHSKPRooAss_maid
            Dim iNumRooms As Integer, dr As DataRow, iNewRow As Integer

            ' Copies each maid row into grid row i + 1. The optional criteria are written only
            ' when not DBNull, so a maid without saved defaults shows empty cells, which the click
            ' handlers read as 0 or as an empty string.
            For i = 0 To .Rows.Count - 1
                grdMaids.Item(i + 1, 0) = CType(mdtHSKPRooAss_maid.Rows(i).Item("AssignedToID"), Integer)
                grdMaids.Item(i + 1, 1) = CType(mdtHSKPRooAss_maid.Rows(i).Item("Maid"), String)

                grdMaids.Item(i + 1, 8) = CType(mdtHSKPRooAss_maid.Rows(i).Item("Change"), String)
                grdMaids.Item(i + 1, 9) = CType(mdtHSKPRooAss_maid.Rows(i).Item("Make"), String)
                grdMaids.Item(i + 1, 10) = CType(mdtHSKPRooAss_maid.Rows(i).Item("NoService"), String)

                If Not IsDBNull(mdtHSKPRooAss_maid.Rows(i).Item("NumRooms")) Then
                    grdMaids.Item(i + 1, 2) = CType(mdtHSKPRooAss_maid.Rows(i).Item("NumRooms"), String)
                End If
                If Not IsDBNull(mdtHSKPRooAss_maid.Rows(i).Item("SectionID")) Then
                    grdMaids.Item(i + 1, 3) = CType(mdtHSKPRooAss_maid.Rows(i).Item("SectionID"), Integer)
                End If

                If Not IsDBNull(mdtHSKPRooAss_maid.Rows(i).Item("RoomTypeID")) Then
                    grdMaids.Item(i + 1, 4) = CType(mdtHSKPRooAss_maid.Rows(i).Item("RoomTypeID"), Integer)
                End If

                If Not IsDBNull(mdtHSKPRooAss_maid.Rows(i).Item("RmFrom")) Then
                    grdMaids.Item(i + 1, 5) = CType(mdtHSKPRooAss_maid.Rows(i).Item("RmFrom"), String)
                End If
                If Not IsDBNull(mdtHSKPRooAss_maid.Rows(i).Item("RmThru")) Then
                    grdMaids.Item(i + 1, 6) = CType(mdtHSKPRooAss_maid.Rows(i).Item("RmThru"), String)
                End If
                If Not IsDBNull(mdtHSKPRooAss_maid.Rows(i).Item("Seq")) Then
                    grdMaids.Item(i + 1, 7) = CType(mdtHSKPRooAss_maid.Rows(i).Item("Seq"), String)
                End If
                'calculate the total rooms for each maid
                iChange = mdtHSKPRooAss_maid.Rows(i).Item("Change")
                iMake = mdtHSKPRooAss_maid.Rows(i).Item("Make")
                iNoServ = mdtHSKPRooAss_maid.Rows(i).Item("NoService")
                iTotServ = iChange + iMake + iNoServ
                grdMaids.Item(i + 1, 11) = CType(iTotServ, String)

            Next
            grdMaids.Refresh()

        End With
    End Sub
    ''' <summary>
    ''' Draws every room of mdtHSKPRoomStatus into grdDirtyRooms, thirteen per grid row in table
    ''' order, so table row k lands in grid row k \ 13 and column k Mod 13. It also writes the total
    ''' and still-free counts into the two text boxes, and colors each cell by who holds the room
    ''' and by its stay-over and due-out flags relative to m_iSelectedMaidID.
    ''' </summary>
    Private Sub grdStyle_DirtyRooms()
        Dim j As Integer = 1
        Dim nRows As Integer
        Dim sRoomNumber As String
        Dim nMod As Integer
        Dim i As Integer = 1
        Dim itotMaidRooms As Integer
        Dim sn As Integer = 0

        With grdDirtyRooms
            .Cols.Count = 13

            ' Clearing everything, content and styles, first keeps a room that changed owner or
            ' status from keeping its old color or text.
            grdDirtyRooms.Clear(ClearFlags.All)

            For j = 0 To .Cols.Count - 1
                .Cols(j).Width = 65
            Next

            ' An empty or missing status table leaves the grid cleared and the two text boxes
            ' showing their previous values.
            If Not mdtHSKPRoomStatus Is Nothing Then
                If mdtHSKPRoomStatus.Rows.Count > 0 Then
                    nRows = mdtHSKPRoomStatus.Rows.Count
                    m_iTotRooms = nRows

                    'count the rooms already assigned to any maid
                    For Each dr As DataRow In mdtHSKPRoomStatus.Rows
                        If dr.Item("MaidID") > 0 Then
                            itotMaidRooms = itotMaidRooms + 1
                        End If
                    Next

                    ' Free rooms are total minus assigned: 40 rooms with 12 held by any maid show
                    ' 40 and 28.
                    txtTotRms.Text = CType(m_iTotRooms, String)
                    txtToAssign.Text = (m_iTotRooms - itotMaidRooms).ToString

                    ' nMod is the number of grid rows used and sn the last column index. For 30
                    ' rooms Floor(30 / 13) + 1 = 3 rows with columns 0 to 12, filled 13, 13 and 4;
                    ' for 26 rooms it is also 3 and the third row stays empty. For 5 rooms nMod =
                    ' 1 and sn = 4, so all five sit in row 0. Rows.Count is set one above nMod.
                    If nRows > 13 Then
                        nMod = Math.Floor(nRows / 13) + 1
                        sn = 12
                    Else
                        nMod = 1
                        sn = nRows - 1
                    End If
                    .Rows.Count = nMod + 1


                    For i = 0 To nMod - 1
                        For j = 0 To sn
                            ' The guard keeps the last row from reading past the table: with 30
                            ' rooms, cell (2, 4) maps to table row 30 and is skipped.
                            If (j + i * 13) < mdtHSKPRoomStatus.Rows.Count Then

                                sRoomNumber = mdtHSKPRoomStatus.Rows(j + i * 13).Item("Room")

                                ' Cell text is the room number, and when ServiceType is present a
                                ' hyphen and that value. The double-click handler cuts the text at
                                ' the first hyphen to get the room number back, so the two must
                                ' keep the same format.
                                If Not (mdtHSKPRoomStatus.Rows(j + i * 13).Item("ServiceType") Is DBNull.Value) Then
                                    sRoomNumber = sRoomNumber & "-" & mdtHSKPRoomStatus.Rows(j + i * 13).Item("ServiceType")
                                End If

                                Dim cr As New C1.Win.C1FlexGrid.CellRange
                                Dim style As CellStyle
                                cr = New C1.Win.C1FlexGrid.CellRange
                                cr = .GetCellRange(i, j)

                                ' Assign template for each cell.
                                If mdtHSKPRoomStatus.Rows(j + i * 13).Item("MaidID") = 0 Then ' room not assigned
                                    If CInt(mdtHSKPRoomStatus.Rows(j + i * 13).Item("StayOverFlag")) > 0 Then
                                        style = .Styles.Add("CS")
                                        style.BackColor = Color.Azure
                                        cr.Style = style
                                        cr.StyleNew.TextAlign = TextAlignEnum.CenterCenter
                                    ElseIf CInt(mdtHSKPRoomStatus.Rows(j + i * 13).Item("DueOutFlag")) > 0 Then
                                        style = .Styles.Add("DS") 'due out = yellow
                                        style.BackColor = Color.FromArgb(255, 255, 192)
                                        cr.Style = style
                                        cr.StyleNew.TextAlign = TextAlignEnum.CenterCenter
                                    End If
                                Else
                                    'Get the Room already assigned from the current selected Maid
                                    If CInt(mdtHSKPRoomStatus.Rows(j + i * 13).Item("MaidID")) = m_iSelectedMaidID And m_iSelectedMaidID > 0 Then ' for selected maid
                                        style = .Styles.Add("AS") 'green
                                        style.BackColor = Color.FromArgb(192, 255, 192)
                                        cr.Style = style
                                        cr.StyleNew.TextAlign = TextAlignEnum.CenterCenter
                                    ElseIf CInt(mdtHSKPRoomStatus.Rows(j + i * 13).Item("MaidID")) > 0 Then  'for other maid
                                        style = .Styles.Add("BS")
                                        style.BackColor = Color.FromArgb(255, 192, 192)
                                        cr.Style = style
                                        cr.StyleNew.TextAlign = TextAlignEnum.CenterCenter
                                    ElseIf CInt(mdtHSKPRoomStatus.Rows(j + i * 13).Item("StayOverFlag")) > 0 Then
                                        style = .Styles.Add("CS")
                                        style.BackColor = Color.Azure
                                        cr.Style = style
                                        cr.StyleNew.TextAlign = TextAlignEnum.CenterCenter
                                    ElseIf CInt(mdtHSKPRoomStatus.Rows(j + i * 13).Item("DueOutFlag")) > 0 Then
                                        style = .Styles.Add("DS") 'due out = yellow
                                        style.BackColor = Color.FromArgb(255, 255, 192)
                                        cr.Style = style
                                        cr.StyleNew.TextAlign = TextAlignEnum.CenterCenter
                                    End If
                                End If

                                ' The label is written whatever the style, so every room in range
                                ' shows text even when it has no color.
                                .Item(i, j) = sRoomNumber

                            End If
                        Next
                    Next
                    'remainder
                    If nRows > 13 And nRows Mod 13 > 0 Then
                        Dim r As Integer = (nRows Mod 13) - 1
                        For j = 0 To r
                            If (j + nMod * 13) < mdtHSKPRoomStatus.Rows.Count Then
                                sRoomNumber = mdtHSKPRoomStatus.Rows(j + nMod * 13).Item("Room")
                                Dim cr As New C1.Win.C1FlexGrid.CellRange
                                Dim style As CellStyle
                                cr = New C1.Win.C1FlexGrid.CellRange
                                cr = .GetCellRange(nMod, j)
                                ' Assign template for each cell.

                                'Get the Room already assigned from the current selected Maid
                                If CInt(mdtHSKPRoomStatus.Rows(j + nMod * 13).Item("MaidID")) = m_iSelectedMaidID And m_iSelectedMaidID > 0 Then ' for selected maid
                                    style = .Styles.Add("AS") 'green
                                    style.BackColor = Color.FromArgb(192, 255, 192)
                                    cr.Style = style
                                    cr.StyleNew.TextAlign = TextAlignEnum.CenterCenter
                                ElseIf CInt(mdtHSKPRoomStatus.Rows(j + nMod * 13).Item("MaidID")) > 0 Then  'for other maid
                                    style = .Styles.Add("BS")
                                    style.BackColor = Color.FromArgb(255, 192, 192)
                                    cr.Style = style
                                    cr.StyleNew.TextAlign = TextAlignEnum.CenterCenter
                                ElseIf CInt(mdtHSKPRoomStatus.Rows(j + nMod * 13).Item("StayOverFlag")) > 0 Then
                                    style = .Styles.Add("CS")
                                    style.BackColor = Color.Azure
                                    cr.Style = style
                                    cr.StyleNew.TextAlign = TextAlignEnum.CenterCenter
                                ElseIf CInt(mdtHSKPRoomStatus.Rows(j + nMod * 13).Item("DueOutFlag")) > 0 Then
                                    style = .Styles.Add("DO") 'due out = yellow
                                    style.BackColor = Color.FromArgb(255, 255, 192)
                                    cr.Style = style
                                    cr.StyleNew.TextAlign = TextAlignEnum.CenterCenter
                                End If
                                .Item(nMod, j) = sRoomNumber
                            End If
                        Next
                    End If

                End If
            End If
        End With

    End Sub


    ''' <summary>
    ''' After any edit in the maid grid the edited row's hidden ID becomes the selected maid. Unlike
    ''' RowColChange this does not redraw the room grid, so colors follow the new maid only at the
    ''' next redraw.
    ''' </summary>
    Private Sub grdMaids_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdMaids.AfterEdit
        Dim iSecID, iAmenityID, iRoomTypeID As Integer

        m_iSelectedMaidID = grdMaids.Item(grdMaids.Row, 0)
        If Len(Trim(grdMaids.Item(grdMaids.Row, 2))) > 0 Then
            iSecID = CType(grdMaids.Item(grdMaids.Row, 2), Integer)
        End If
        If CInt(grdMaids.Item(grdMaids.Row, 3)) > 0 Then
            iAmenityID = CType(grdMaids.Item(grdMaids.Row, 3), Integer)
        End If
        If CInt(grdMaids.Item(grdMaids.Row, 4)) > 0 Then
            iRoomTypeID = CType(grdMaids.Item(grdMaids.Row, 4), Integer)
        End If

    End Sub

    ''' <summary>
    ''' Swaps the button picture on hover between two images from the frmSAM_pics set, fetched
    ''' through the translation service each time the pointer enters or leaves.
    ''' </summary>
    Private Sub btnAutAssign_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAutAssign.MouseEnter
        btnAutAssign.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbAutAssign")
    End Sub
    Private Sub btnAutAssign_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAutAssign.MouseLeave
        btnAutAssign.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbAutAssign_g")
    End Sub
    Private Sub btnUnAssign_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnAssign.MouseEnter
        btnUnAssign.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbUnAssign")
    End Sub
    Private Sub btnUnAssign_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnAssign.MouseLeave
        btnUnAssign.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbUnAssign_g")
    End Sub

    ''' <summary>
    ''' Auto-assign for the selected maid. The maid row's cells give the room count and the optional
    ''' section, room type, start room, end room and sequence. These are saved as the maid's
    ''' defaults, then used to choose the matching RoomRange function, which collects up to that
    ''' many eligible free rooms into a_iRoomList. ProcessAssignment writes one assignment per room,
    ''' and both grids are rebuilt from freshly loaded data.
    ''' </summary>
    Private Sub btnAutAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutAssign.Click
        btnAutAssign.Focus()
        If m_iSelectedMaidID <= 0 Then
            MsgBox(m_sMsg_Please_Select_Maid_First)
            Return
        End If
        Cursor.Current = Cursors.WaitCursor
        Dim iNoRooms, iSection, iAmenity, iRoomType As Integer, sStartRoom, sEndRoom, sSeq As String
        ' An empty cell comes back as Nothing and counts as 0, meaning no rooms for column 2 and
        ' no filter for section and room type.
        If grdMaids.GetData(grdMaids.Row, 2) IsNot Nothing Then
            iNoRooms = CType(grdMaids.GetData(grdMaids.Row, 2), Integer)
        Else
            iNoRooms = 0
        End If
        If grdMaids.GetData(grdMaids.Row, 3) IsNot Nothing Then
            iSection = CType(grdMaids.GetData(grdMaids.Row, 3), Integer)
        Else
            iSection = 0
        End If
        If grdMaids.GetData(grdMaids.Row, 4) IsNot Nothing Then
            iRoomType = CType(grdMaids.GetData(grdMaids.Row, 4), Integer)
        Else
            iRoomType = 0
        End If
        ' The start room is kept unless the cell is empty or a number equal to 0, so "0" counts as
        ' no start while "105" and "12A" are kept as text. AndAlso binds tighter than OrElse, so
        ' the test reads as not numeric, or numeric and not zero, and CInt is only reached for
        ' numeric text.
        If grdMaids.GetData(grdMaids.Row, 5) IsNot Nothing Then
            If Not IsNumeric(grdMaids.GetData(grdMaids.Row, 5)) OrElse IsNumeric(grdMaids.GetData(grdMaids.Row, 5)) AndAlso CInt(grdMaids.GetData(grdMaids.Row, 5)) <> 0 Then
                sStartRoom = CType(grdMaids.GetData(grdMaids.Row, 5), String)
            Else
                sStartRoom = String.Empty
            End If
        Else
            sStartRoom = String.Empty
        End If
        ' The end room follows the same rule: Nothing or a numeric 0 means no upper bound.
        If grdMaids.GetData(grdMaids.Row, 6) IsNot Nothing Then
            If Not IsNumeric(grdMaids.GetData(grdMaids.Row, 6)) OrElse IsNumeric(grdMaids.GetData(grdMaids.Row, 6)) AndAlso CInt(grdMaids.GetData(grdMaids.Row, 6)) <> 0 Then
                sEndRoom = CType(grdMaids.GetData(grdMaids.Row, 6), String)
            Else
                sEndRoom = String.Empty
            End If
        Else
            sEndRoom = String.Empty
        End If


        ' The sequence is taken as typed; an empty value or ALL later means no parity filter.
        If grdMaids.GetData(grdMaids.Row, 7) IsNot Nothing Then
            sSeq = CType(grdMaids.GetData(grdMaids.Row, 7), String)
        Else
            sSeq = String.Empty
        End If
        ' This check runs before the defaults are stored, so a row without a room count saves
        ' nothing and assigns nothing.
        If iNoRooms = 0 Then
            Cursor.Current = Cursors.Default
            MsgBox(m_sMsg_Please_Select_NumberOfRoomsToAssign)
            Return
        End If

        Try
            ' Exceptions from storing the defaults are caught and dropped, so the assignment below
            ' goes ahead and the user is not told whether the defaults were saved.
            HSKP.HSKPStoreMaidDefaults(m_iSelectedMaidID, iNoRooms,
                               iSection, iRoomType,
                               sStartRoom, sEndRoom, sSeq)
        Catch ex As Exception
        End Try

        ' Chooses among 32 RoomRange functions by which criteria are set: start and end present or
        ' not, section above 0, room type above 0, and a sequence that is neither empty nor ALL.
        ' Example: start "101", no end, section 2, room type 0 and sequence ODD lead to
        ' RoomRangeSCQ(n, "101", "ODD", 2). The functions do not all take their arguments in the
        ' same order (room type comes before the sequence in some and after it in others), so a
        ' call must follow the exact signature.
        If sStartRoom <> String.Empty Then
            If sEndRoom <> String.Empty Then
                If iSection > 0 Then
                    If iRoomType > 0 Then
                        If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                            a_iRoomList = RoomRangeSETCQ(iNoRooms, sStartRoom, sEndRoom, iRoomType, sSeq, iSection)
                        Else
                            a_iRoomList = RoomRangeSETC(iNoRooms, sStartRoom, sEndRoom, iRoomType, iSection)
                        End If
                    Else
                        If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                            a_iRoomList = RoomRangeSECQ(iNoRooms, sStartRoom, sEndRoom, sSeq, iSection)
                        Else
                            a_iRoomList = RoomRangeSEC(iNoRooms, sStartRoom, sEndRoom, iSection)
                        End If
                    End If
                Else
                    If iRoomType > 0 Then
                        If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                            a_iRoomList = RoomRangeSETQ(iNoRooms, sStartRoom, sEndRoom, sSeq, iRoomType)
                        Else
                            a_iRoomList = RoomRangeSET(iNoRooms, sStartRoom, sEndRoom, iRoomType)
                        End If
                    Else
                        If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                            a_iRoomList = RoomRangeSEQ(iNoRooms, sStartRoom, sEndRoom, sSeq)
                        Else
                            a_iRoomList = RoomRangeSE(iNoRooms, sStartRoom, sEndRoom)
                        End If
                    End If
                End If
            Else
                If iSection > 0 Then
                    If iRoomType > 0 Then
                        If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                            a_iRoomList = RoomRangeSTCQ(iNoRooms, sStartRoom, iRoomType, sSeq, iSection)
                        Else
                            a_iRoomList = RoomRangeSTC(iNoRooms, sStartRoom, iRoomType, iSection)
                        End If
                    Else
                        If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                            a_iRoomList = RoomRangeSCQ(iNoRooms, sStartRoom, sSeq, iSection)
                        Else
                            a_iRoomList = RoomRangeSC(iNoRooms, sStartRoom, iSection)
                        End If
                    End If
                Else
                    If iRoomType > 0 Then
                        If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                            a_iRoomList = RoomRangeSTQ(iNoRooms, sStartRoom, sSeq, iRoomType)
                        Else
                            a_iRoomList = RoomRangeST(iNoRooms, sStartRoom, iRoomType)
                        End If
                    Else
                        If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                            a_iRoomList = RoomRangeSQ(iNoRooms, sStartRoom, sSeq)
                        Else
                            a_iRoomList = RoomRangeS(iNoRooms, sStartRoom)
                        End If
                    End If
                End If
            End If
        ElseIf sEndRoom <> String.Empty Then
            If iSection > 0 Then
                If iRoomType > 0 Then
                    If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                        a_iRoomList = RoomRangeETCQ(iNoRooms, sEndRoom, iRoomType, sSeq, iSection)
                    Else
                        a_iRoomList = RoomRangeETC(iNoRooms, sEndRoom, iRoomType, iSection)
                    End If
                Else
                    If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                        a_iRoomList = RoomRangeECQ(iNoRooms, sEndRoom, sSeq, iSection)
                    Else
                        a_iRoomList = RoomRangeEC(iNoRooms, sEndRoom, iSection)
                    End If
                End If
            Else
                If iRoomType > 0 Then
                    If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                        a_iRoomList = RoomRangeETQ(iNoRooms, sEndRoom, sSeq, iRoomType)
                    Else
                        a_iRoomList = RoomRangeET(iNoRooms, sEndRoom, iRoomType)
                    End If
                Else
                    If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                        a_iRoomList = RoomRangeEQ(iNoRooms, sEndRoom, sSeq)
                    Else
                        a_iRoomList = RoomRangeE(iNoRooms, sEndRoom)
                    End If
                End If
            End If
        Else
            If iSection > 0 Then
                If iRoomType > 0 Then
                    If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                        a_iRoomList = RoomRangeTCQ(iNoRooms, iRoomType, sSeq, iSection)
                    Else
                        a_iRoomList = RoomRangeTC(iNoRooms, iRoomType, iSection)
                    End If
                Else
                    If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                        a_iRoomList = RoomRangeCQ(iNoRooms, sSeq, iSection)
                    Else
                        a_iRoomList = RoomRangeC(iNoRooms, iSection)
                    End If
                End If
            Else
                If iRoomType > 0 Then
                    If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                        a_iRoomList = RoomRangeTQ(iNoRooms, sSeq, iRoomType)
                    Else
                        a_iRoomList = RoomRangeT(iNoRooms, iRoomType)
                    End If
                Else
                    If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                        a_iRoomList = RoomRangeQ(iNoRooms, sSeq)
                    Else
                        a_iRoomList = RoomRange(iNoRooms)
                    End If
                End If
            End If
        End If

        ' Writes the collected rooms; with m_iUpdateCount at 0 (nothing matched) it only saves the
        ' unchanged table and resets the buffer.
        ProcessAssignment()

        ' Rebuilding the maid grid refreshes its service counts and reloads the assignment table
        ' that the next assignment appends to.
        ShowRoomAssignment()

        ' This redraw still uses the status table loaded before the assignment; the reload and
        ' redraw below are what show the newly assigned rooms.
        ShowRoomStatus(m_iSelectedMaidID)

        'retrieve the updated room status
        mdtHSKPRoomStatus = HSKP.HSKPRoomAss()
        grdStyle_DirtyRooms()


        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Takes each room in the first m_iUpdateCount slots of a_iRoomList from the selected maid. For
    ''' each nonzero RoomID it asks HSKP.HSKPRoomAssignment about the room and, when
    ''' bHasOtherServices comes back True, deletes the assignment row found by
    ''' HSKP.HSKPMaidAssignmentID for that room and maid. The buffer and count are cleared
    ''' afterwards, so the same list is never processed twice.
    ''' </summary>
    Private Sub ProcessDeAssignment()
        Dim j As Integer, bHasOtherServices As Boolean = False, bAssignedToOthers As Boolean = False


        For j = 0 To m_iUpdateCount - 1
            ' Slots holding 0 are skipped, which also covers a cleared buffer.
            If a_iRoomList(j) > 0 Then
                HSKP.HSKPRoomAssignment(a_iRoomList(j), m_iSelectedMaidID, bAssignedToOthers, bHasOtherServices)
                If bHasOtherServices = True Then
                    HSKP.HSKPMaidAssignmentDelete(HSKP.HSKPMaidAssignmentID(a_iRoomList(j), m_iSelectedMaidID))
                End If
            End If
        Next

        ResetRoomList()
        m_iUpdateCount = 0
    End Sub


    ''' <summary>
    ''' Creates an assignment row for each room in the first m_iUpdateCount slots of a_iRoomList,
    ''' linking room, reservation, selected maid, the logged-in employee and a service type worked
    ''' out from the room's reservation. The whole table is saved with HSKP.UpdateDT and marked
    ''' accepted, then the buffer and count are cleared. It needs mdtHSKPMaidAssPrimary already
    ''' loaded by grdStyle_Maid, since the new rows are built from that table's columns.
    ''' </summary>
    Private Sub ProcessAssignment()

        Dim nResID As Integer, iServiceType As Integer, dr As DataRow, j As Integer,
        iRateType, iRoomType As Integer
        ' One accounting timestamp serves every room in the batch, both as AssignmentDate and as
        ' the date the service type is looked up for.
        Dim rstUpdDate As DateTime = Utility.AccountingTimeStamp()

        For j = 0 To m_iUpdateCount - 1
            If a_iRoomList(j) > 0 Then
                ' The service type comes from a chain of lookups: room to reservation, then that
                ' reservation's room type and rate type, then HSKP.HSKP_GetServiceType for the
                ' timestamp.
                nResID = HSKP.ResIDFromRoomID(a_iRoomList(j))
                iRoomType = HSKP.HSKP_GetRoomType(nResID)

                iRateType = HSKP.HSKP_GetRateType(nResID)
                iServiceType = HSKP.HSKP_GetServiceType(rstUpdDate, iRoomType, iRateType, nResID)

                ' A room whose service type comes back 0 or below gets no row and shows the setup
                ' message, once per such room, while the other rooms in the batch are still
                ' assigned.
                If iServiceType > 0 Then
                    dr = mdtHSKPMaidAssPrimary.NewRow
                    dr.Item("AssignmentDate") = rstUpdDate
                    dr.Item("AssignedToID") = m_iSelectedMaidID
                    dr.Item("RoomID") = a_iRoomList(j)
                    dr.Item("ServiceTypeID") = iServiceType
                    dr.Item("AssignedByID") = Globals.VM_EmpLogIn.EmployeeID
                    dr.Item("SpecialInst") = ""
                    dr.Item("ResID") = nResID
                    dr.Item("MaidTimeIn") = DBNull.Value
                    dr.Item("MaidTimeOut") = DBNull.Value
                    mdtHSKPMaidAssPrimary.Rows.Add(dr)
                Else
                    MsgBox(m_sMsg_Cannot_Assign_Room_Type_of_service_undefined & ChrW(13) & ChrW(10) & m_sMsg_Check_Setups)
                End If


            End If
        Next
        ' Saves all pending changes in the table at once; AcceptChanges then marks the added rows
        ' unchanged so a later save does not send them again. If UpdateDT throws, the exception
        ' leaves this method before the buffer is cleared.
        HSKP.UpdateDT(Me.mdtHSKPMaidAssPrimary)
        mdtHSKPMaidAssPrimary.AcceptChanges()
        ResetRoomList()
        m_iUpdateCount = 0
    End Sub

    ''' <summary>
    ''' Zeroes slots 0 to 255 of a_iRoomList so entries from an earlier batch cannot be mistaken for
    ''' current ones.
    ''' </summary>
    Private Sub ResetRoomList()
        Dim i As Integer
        For i = 0 To 255
            a_iRoomList(i) = 0
        Next
    End Sub

    ''' <summary>
    ''' Picks the first pNumRooms eligible rooms in table order with no other filter and returns the
    ''' shared buffer, setting m_iUpdateCount to how many were found. This and the other RoomRange
    ''' functions never clear the buffer themselves; they overwrite from slot 0, and only the count
    ''' tells the Process methods how far to read.
    ''' </summary>
    Private Function RoomRange(ByVal pNumRooms As Integer) As Integer()
        Dim i, iCatchRoomIndex As Integer


        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus
            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1
                iMaidID = .Rows(i).Item("MaidID")
                ' And binds tighter than Or, so a row qualifies when it is free (MaidID 0) outside
                ' delete mode, or when it belongs to the selected maid in delete mode. Every
                ' RoomRange function uses this same test.
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then
                    a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                    iCatchRoomIndex += 1
                End If
                ' The limit is checked after a possible add, so the scan stops as soon as
                ' pNumRooms rooms are held; asking for 5 when only 3 qualify returns 3 in
                ' m_iUpdateCount.
                If iCatchRoomIndex >= pNumRooms Then Exit For
            Next
        End With

        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' Like RoomRange but keeps only rooms whose number has the parity named by pSequence.
    ''' </summary>
    Private Function RoomRangeQ(ByVal pNumRooms As Integer, ByVal pSequence As String) As Integer()
        Dim i, iCatchRoomIndex As Integer, sRoomNo As String, intRoomNo As Integer

        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus
            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then
                    sRoomNo = .Rows(i).Item("Room")
                    ' Only numeric room numbers take part: "1A" is skipped under either parity.
                    ' Example with EVEN and 2 rooms wanted over rooms "101", "102", "1A", "104":
                    ' 102 and 104 are taken.
                    If IsNumeric(sRoomNo) Then
                        intRoomNo = CType(sRoomNo, Integer)
                        If UCase(pSequence) = m_sMsg_0x0004021e_EVEN And intRoomNo Mod 2 = 0 Then
                            a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                            iCatchRoomIndex += 1
                        ElseIf UCase(pSequence) = m_sMsg_0x00004b04_ODD And intRoomNo Mod 2 > 0 Then
                            a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                            iCatchRoomIndex += 1
                        End If
                    End If
                    ' Checking the limit inside the eligibility branch has the same effect as
                    ' outside it, because the count only grows there.
                    If iCatchRoomIndex >= pNumRooms Then Exit For
                End If

            Next
        End With

        m_iUpdateCount = iCatchRoomIndex

        Return a_iRoomList
    End Function

    ''' <summary>
    ''' Picks the first pNumRooms eligible rooms whose SectionID equals pSectionID, in table order.
    ''' </summary>
    Private Function RoomRangeC(ByVal pNumRooms As Integer, ByVal pSectionID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex, iSectionID As Integer

        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus
            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then
                    iSectionID = .Rows(i).Item("SectionID")
                    If iSectionID = pSectionID Then
                        a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                        iCatchRoomIndex += 1
                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For
            Next
        End With

        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' Picks the first pNumRooms eligible rooms whose RoomTypeID equals pRoomTypeID, in table
    ''' order.
    ''' </summary>
    Private Function RoomRangeT(ByVal pNumRooms As Integer, ByVal pRoomTypeID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex, iRoomTypeID As Integer

        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus
            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then
                    iRoomTypeID = .Rows(i).Item("RoomTypeID")
                    If iRoomTypeID = pRoomTypeID Then
                        a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                        iCatchRoomIndex += 1
                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For
            Next
        End With

        m_iUpdateCount = iCatchRoomIndex

        Return a_iRoomList
    End Function
    ''' <summary>
    ''' Section filter combined with the parity rule; a room must be in the section and have a
    ''' numeric number of the right parity, for example 205 in section 2 for ODD.
    ''' </summary>
    Private Function RoomRangeCQ(ByVal pNumRooms As Integer, ByVal pSequence As String, ByVal pSectionID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex, iSectionID As Integer, sRoomNo As String, intRoomNo As Integer

        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus
            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then
                    iSectionID = .Rows(i).Item("SectionID")
                    sRoomNo = .Rows(i).Item("Room")
                    If iSectionID = pSectionID Then
                        If IsNumeric(sRoomNo) Then
                            intRoomNo = CType(sRoomNo, Integer)
                            If UCase(pSequence) = m_sMsg_0x0004021e_EVEN And intRoomNo Mod 2 = 0 Then
                                a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                iCatchRoomIndex += 1
                            ElseIf UCase(pSequence) = m_sMsg_0x00004b04_ODD And intRoomNo Mod 2 > 0 Then
                                a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                iCatchRoomIndex += 1
                            End If
                        End If
                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For
            Next
        End With

        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' Room-type filter combined with the parity rule; non-numeric room numbers are never taken.
    ''' </summary>
    Private Function RoomRangeTQ(ByVal pNumRooms As Integer, ByVal pSequence As String, ByVal pRoomTypeID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex, iRoomTypeID As Integer, sRoomNo As String, intRoomNo As Integer

        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus
            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then
                    iRoomTypeID = .Rows(i).Item("RoomTypeID")
                    sRoomNo = .Rows(i).Item("Room")
                    If iRoomTypeID = pRoomTypeID Then
                        If IsNumeric(sRoomNo) Then
                            intRoomNo = CType(sRoomNo, Integer)
                            If UCase(pSequence) = m_sMsg_0x0004021e_EVEN And intRoomNo Mod 2 = 0 Then
                                a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                iCatchRoomIndex += 1
                            ElseIf UCase(pSequence) = m_sMsg_0x00004b04_ODD And intRoomNo Mod 2 > 0 Then
                                a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                iCatchRoomIndex += 1
                            End If
                        End If
                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For

            Next
        End With

        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' Keeps rooms matching both the room type and the section; either one alone is not enough.
    ''' </summary>
    Private Function RoomRangeTC(ByVal pNumRooms As Integer, ByVal pRoomTypeID As Integer, ByVal pSectionID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex, iRoomTypeID, iSectionID As Integer

        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus
            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then
                    iRoomTypeID = .Rows(i).Item("RoomTypeID")
                    iSectionID = .Rows(i).Item("SectionID")
                    If iRoomTypeID = pRoomTypeID And iSectionID = pSectionID Then
                        a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                        iCatchRoomIndex += 1
                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For
            Next
        End With

        m_iUpdateCount = iCatchRoomIndex

        Return a_iRoomList
    End Function
    ''' <summary>
    ''' Room type, section and parity must all match; the room number is read and tested only after
    ''' the type and section match.
    ''' </summary>
    Private Function RoomRangeTCQ(ByVal pNumRooms As Integer, ByVal pRoomTypeID As Integer, ByVal pSequence As String, ByVal pSectionID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex, iRoomTypeID, iSectionID As Integer, sRoomNumber As String, intRoomNumber As Integer

        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus
            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then
                    iRoomTypeID = .Rows(i).Item("RoomTypeID")
                    iSectionID = .Rows(i).Item("SectionID")
                    If iRoomTypeID = pRoomTypeID And iSectionID = pSectionID Then
                        sRoomNumber = .Rows(i).Item("Room")
                        If IsNumeric(sRoomNumber) Then
                            intRoomNumber = CType(sRoomNumber, Integer)
                            If UCase(pSequence) = m_sMsg_0x0004021e_EVEN And intRoomNumber Mod 2 = 0 Then
                                a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                iCatchRoomIndex += 1
                            ElseIf UCase(pSequence) = m_sMsg_0x00004b04_ODD And intRoomNumber Mod 2 > 0 Then
                                a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                iCatchRoomIndex += 1
                            End If
                        End If

                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex

        Return a_iRoomList
    End Function


    ''' <summary>
    ''' Keeps eligible rooms whose number is at or after pStartRoomNumber. Both are strings, so
    ''' under Option Compare Text this is a character-by-character text comparison, not a numeric
    ''' one: with start "200", "205" and "30" pass (since "3" sorts after "2") while "1000" does
    ''' not. Rows are checked in table order, not from the start room on.
    ''' </summary>
    Private Function RoomRangeS(ByVal pNumRooms As Integer, ByVal pStartRoomNumber As String) As Integer()
        Dim i As Integer, iCatchRoomIndex As Integer, sRoomNumber As String

        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus

            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")

                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then
                    sRoomNumber = .Rows(i).Item("Room")

                    If sRoomNumber >= pStartRoomNumber Then
                        a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                        iCatchRoomIndex += 1
                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For

            Next
        End With

        m_iUpdateCount = iCatchRoomIndex

        Return a_iRoomList
    End Function

    ''' <summary>
    ''' Start-room filter followed by the parity rule; the start test is textual and the parity test
    ''' uses the numeric value.
    ''' </summary>
    Private Function RoomRangeSQ(ByVal pNumRooms As Integer, ByVal pStartRoomNumber As String, ByVal pSequence As String) As Integer()
        Dim i As Integer, iCatchRoomIndex As Integer, sRoomNumber As String, intRoomNumber As Integer

        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus
            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then
                    sRoomNumber = .Rows(i).Item("Room")
                    If sRoomNumber >= pStartRoomNumber Then
                        If IsNumeric(sRoomNumber) Then
                            intRoomNumber = CType(sRoomNumber, Integer)
                            If UCase(pSequence) = m_sMsg_0x0004021e_EVEN And intRoomNumber Mod 2 = 0 Then
                                a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                iCatchRoomIndex += 1
                            ElseIf UCase(pSequence) = m_sMsg_0x00004b04_ODD And intRoomNumber Mod 2 > 0 Then
                                a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                iCatchRoomIndex += 1
                            End If
                        End If

                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex

        Return a_iRoomList
    End Function
    ''' <summary>
    ''' A room must be at or after the start room textually and in section pSectionID.
    ''' </summary>
    Private Function RoomRangeSC(ByVal pNumRooms As Integer, ByVal pStartRoomNumber As String, ByVal pSectionID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex As Integer, sRoomNumber As String, intSectionID As Integer

        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus
            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then
                    intSectionID = .Rows(i).Item("SectionID")
                    sRoomNumber = .Rows(i).Item("Room")
                    If sRoomNumber >= pStartRoomNumber Then
                        If intSectionID = pSectionID Then
                            a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                            iCatchRoomIndex += 1
                        End If
                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' Start room, section and parity must all match, tested in that order.
    ''' </summary>
    Private Function RoomRangeSCQ(ByVal pNumRooms As Integer, ByVal pStartRoomNumber As String, ByVal pSequence As String, ByVal pSectionID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex As Integer, sRoomNumber As String, intSectionID, intRoomNumber As Integer

        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus
            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then
                    intSectionID = .Rows(i).Item("SectionID")
                    sRoomNumber = .Rows(i).Item("Room")
                    If sRoomNumber >= pStartRoomNumber Then
                        If intSectionID = pSectionID Then
                            If IsNumeric(.Rows(i).Item("Room")) Then
                                intRoomNumber = CType(.Rows(i).Item("Room"), Integer)
                                If UCase(pSequence) = m_sMsg_0x0004021e_EVEN And intRoomNumber Mod 2 = 0 Then
                                    a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                    iCatchRoomIndex += 1
                                ElseIf UCase(pSequence) = m_sMsg_0x00004b04_ODD And intRoomNumber Mod 2 > 0 Then
                                    a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                    iCatchRoomIndex += 1
                                End If
                            End If

                        End If
                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' A room must be at or after the start room textually and of room type pRoomTypeID.
    ''' </summary>
    Private Function RoomRangeST(ByVal pNumRooms As Integer, ByVal pStartRoomNumber As String, ByVal pRoomTypeID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex As Integer
        Dim sRoomNumber As String, intRoomTypeID As Integer
        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus

            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then
                    intRoomTypeID = .Rows(i).Item("RoomTypeID")
                    sRoomNumber = .Rows(i).Item("Room")
                    If sRoomNumber >= pStartRoomNumber Then
                        If intRoomTypeID = pRoomTypeID Then
                            a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                            iCatchRoomIndex += 1
                        End If
                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' Start room, room type and parity must all match, tested in that order.
    ''' </summary>
    Private Function RoomRangeSTQ(ByVal pNumRooms As Integer, ByVal pStartRoomNumber As String, ByVal pSequence As String, ByVal pRoomTypeID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex As Integer, sRoomNumber As String, intRoomTypeID As Integer, intRoomNumber As Integer

        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus
            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then

                    intRoomTypeID = .Rows(i).Item("RoomTypeID")
                    sRoomNumber = .Rows(i).Item("Room")
                    If sRoomNumber >= pStartRoomNumber Then
                        If intRoomTypeID = pRoomTypeID Then
                            If IsNumeric(.Rows(i).Item("Room")) Then
                                intRoomNumber = CType(.Rows(i).Item("Room"), Integer)
                                If UCase(pSequence) = m_sMsg_0x0004021e_EVEN And intRoomNumber Mod 2 = 0 Then
                                    a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                    iCatchRoomIndex += 1
                                ElseIf UCase(pSequence) = m_sMsg_0x00004b04_ODD And intRoomNumber Mod 2 > 0 Then
                                    a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                    iCatchRoomIndex += 1
                                End If
                            End If
                        End If
                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For
            Next
        End With

        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function

    ''' <summary>
    ''' A room must be at or after the start room textually and match both room type and section.
    ''' </summary>
    Private Function RoomRangeSTC(ByVal pNumRooms As Integer, ByVal pStartRoomNumber As String, ByVal pRoomTypeID As Integer, ByVal pSectionID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex As Integer
        Dim sRoomNumber As String, intRoomTypeID, intSectionID As Integer
        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus

            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then

                    intRoomTypeID = .Rows(i).Item("RoomTypeID")
                    intSectionID = .Rows(i).Item("SectionID")
                    sRoomNumber = .Rows(i).Item("Room")
                    If sRoomNumber >= pStartRoomNumber Then
                        If intRoomTypeID = pRoomTypeID And intSectionID = pSectionID Then
                            a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                            iCatchRoomIndex += 1
                        End If
                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function

    ''' <summary>
    ''' Start room, room type, section and parity must all match.
    ''' </summary>
    Private Function RoomRangeSTCQ(ByVal pNumRooms As Integer, ByVal pStartRoomNumber As String, ByVal pRoomTypeID As Integer, ByVal pSequence As String, ByVal pSectionID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex As Integer, sRoomNumber As String, intRoomTypeID, intSectionID, intRoomNumber As Integer

        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus
            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then
                    intRoomTypeID = .Rows(i).Item("RoomTypeID")
                    intSectionID = .Rows(i).Item("SectionID")

                    sRoomNumber = .Rows(i).Item("Room")
                    If sRoomNumber >= pStartRoomNumber Then
                        If intRoomTypeID = pRoomTypeID And intSectionID = pSectionID Then
                            If IsNumeric(.Rows(i).Item("Room")) Then
                                intRoomNumber = CType(.Rows(i).Item("Room"), Integer)
                                If UCase(pSequence) = m_sMsg_0x0004021e_EVEN And intRoomNumber Mod 2 = 0 Then
                                    a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                    iCatchRoomIndex += 1
                                ElseIf UCase(pSequence) = m_sMsg_0x00004b04_ODD And intRoomNumber Mod 2 > 0 Then
                                    a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                    iCatchRoomIndex += 1
                                End If
                            End If
                        End If
                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' Collects eligible rooms from the start room on and stops the whole scan at the first
    ''' eligible room above pEndRoomNumber, so no later row is looked at. With start "200" and end
    ''' "210" over rows "198", "201", "211", "205": 198 is below the start and skipped, 201 is
    ''' taken, 211 ends the scan, and 205 is never reached. Only eligible rows reach the end test,
    ''' so a room above the end held by another maid does not stop the scan.
    ''' </summary>
    Private Function RoomRangeSE(ByVal pNumRooms As Integer, ByVal pStartRoomNumber As String, ByVal pEndRoomNumber As String) As Integer()
        Dim i As Integer, iCatchRoomIndex As Integer
        Dim sRoomNumber As String
        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus

            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then
                    sRoomNumber = .Rows(i).Item("Room")
                    If sRoomNumber > pEndRoomNumber Then
                        Exit For
                    ElseIf sRoomNumber >= pStartRoomNumber Then
                        a_iRoomList(iCatchRoomIndex) = mdtHSKPRoomStatus.Rows(i).Item("RoomID")
                        iCatchRoomIndex += 1
                    End If
                    If iCatchRoomIndex >= pNumRooms Then Exit For
                End If
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' Same early stop above the end room as RoomRangeSE, with the parity rule applied to rooms
    ''' inside the range; a non-numeric room inside the range is skipped, not treated as the end.
    ''' </summary>
    Private Function RoomRangeSEQ(ByVal pNumRooms As Integer, ByVal pStartRoomNumber As String, ByVal pEndRoomNumber As String, ByVal pSequence As String) As Integer()
        Dim i As Integer, iCatchRoomIndex As Integer, sRoomNumber As String, intRoomNumber As Integer
        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus

            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then

                    sRoomNumber = .Rows(i).Item("Room")
                    If sRoomNumber > pEndRoomNumber Then
                        Exit For
                    ElseIf sRoomNumber >= pStartRoomNumber Then
                        If IsNumeric(.Rows(i).Item("Room")) Then
                            intRoomNumber = CType(.Rows(i).Item("Room"), Integer)
                            If UCase(pSequence) = m_sMsg_0x0004021e_EVEN And intRoomNumber Mod 2 = 0 Then
                                a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                iCatchRoomIndex += 1
                            ElseIf UCase(pSequence) = m_sMsg_0x00004b04_ODD And intRoomNumber Mod 2 > 0 Then
                                a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                iCatchRoomIndex += 1
                            End If
                        End If
                    End If
                    If iCatchRoomIndex >= pNumRooms Then Exit For
                End If
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' Same start and early-stop rules as RoomRangeSE; rooms in range are kept only when in section
    ''' pSectionID.
    ''' </summary>
    Private Function RoomRangeSEC(ByVal pNumRooms As Integer, ByVal pStartRoomNumber As String, ByVal pEndRoomNumber As String, ByVal pSectionID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex As Integer, sRoomNumber As String, intSectionID As Integer
        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus

            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then

                    sRoomNumber = .Rows(i).Item("Room")
                    intSectionID = .Rows(i).Item("SectionID")
                    If sRoomNumber > pEndRoomNumber Then
                        Exit For
                    ElseIf sRoomNumber >= pStartRoomNumber Then
                        If intSectionID = pSectionID Then
                            a_iRoomList(iCatchRoomIndex) = mdtHSKPRoomStatus.Rows(i).Item("RoomID")
                            iCatchRoomIndex += 1
                        End If

                    End If
                    If iCatchRoomIndex >= pNumRooms Then Exit For
                End If
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function

    ''' <summary>
    ''' Range with early stop, then section, then parity; each is tested only once the one before it
    ''' passes.
    ''' </summary>
    Private Function RoomRangeSECQ(ByVal pNumRooms As Integer, ByVal pStartRoomNumber As String, ByVal pEndRoomNumber As String, ByVal pSequence As String, ByVal pSectionID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex As Integer, sRoomNumber As String, intSectionID, intRoomNumber As Integer
        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus

            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then

                    sRoomNumber = .Rows(i).Item("Room")
                    intSectionID = .Rows(i).Item("SectionID")
                    If sRoomNumber > pEndRoomNumber Then
                        Exit For
                    ElseIf sRoomNumber >= pStartRoomNumber Then
                        If intSectionID = pSectionID Then
                            If IsNumeric(.Rows(i).Item("Room")) Then
                                intRoomNumber = CType(.Rows(i).Item("Room"), Integer)
                                If UCase(pSequence) = m_sMsg_0x0004021e_EVEN And intRoomNumber Mod 2 = 0 Then
                                    a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                    iCatchRoomIndex += 1
                                ElseIf UCase(pSequence) = m_sMsg_0x00004b04_ODD And intRoomNumber Mod 2 > 0 Then
                                    a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                    iCatchRoomIndex += 1
                                End If
                            End If
                        End If
                    End If
                    If iCatchRoomIndex >= pNumRooms Then Exit For
                End If
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' Range with early stop, keeping only rooms of room type pRoomTypeID; RoomTypeID is read only
    ''' for rows that do not end the scan.
    ''' </summary>
    Private Function RoomRangeSET(ByVal pNumRooms As Integer, ByVal pStartRoomNumber As String, ByVal pEndRoomNumber As String, ByVal pRoomTypeID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex As Integer
        Dim sRoomNumber As String, intRoomTypeID As Integer
        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus

            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then

                    sRoomNumber = .Rows(i).Item("Room")
                    If sRoomNumber > pEndRoomNumber Then
                        Exit For
                    Else
                        intRoomTypeID = .Rows(i).Item("RoomTypeID")
                        If sRoomNumber >= pStartRoomNumber Then
                            If intRoomTypeID = pRoomTypeID Then
                                a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                iCatchRoomIndex += 1
                            End If
                        End If
                    End If
                    If iCatchRoomIndex >= pNumRooms Then Exit For
                End If
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' Range with early stop, then room type, then parity.
    ''' </summary>
    Private Function RoomRangeSETQ(ByVal pNumRooms As Integer, ByVal pStartRoomNumber As String, ByVal pEndRoomNumber As String, ByVal pSequence As String, ByVal pRoomTypeID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex As Integer
        Dim sRoomNumber As String, intRoomTypeID, intRoomNumber As Integer
        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus

            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then
                    sRoomNumber = .Rows(i).Item("Room")
                    If sRoomNumber > pEndRoomNumber Then
                        Exit For
                    Else
                        intRoomTypeID = .Rows(i).Item("RoomTypeID")
                        If sRoomNumber >= pStartRoomNumber Then
                            If intRoomTypeID = pRoomTypeID Then
                                If IsNumeric(.Rows(i).Item("Room")) Then
                                    intRoomNumber = CType(.Rows(i).Item("Room"), Integer)
                                    If UCase(pSequence) = m_sMsg_0x0004021e_EVEN And intRoomNumber Mod 2 = 0 Then
                                        a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                        iCatchRoomIndex += 1
                                    ElseIf UCase(pSequence) = m_sMsg_0x00004b04_ODD And intRoomNumber Mod 2 > 0 Then
                                        a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                        iCatchRoomIndex += 1
                                    End If
                                End If
                            End If
                        End If
                    End If
                    If iCatchRoomIndex >= pNumRooms Then Exit For
                End If
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' Range with early stop, keeping only rooms matching both room type and section.
    ''' </summary>
    Private Function RoomRangeSETC(ByVal pNumRooms As Integer,
                                   ByVal pStartRoomNumber As String, ByVal pEndRoomNumber As String,
                                   ByVal pRoomTypeID As Integer, ByVal pSectionID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex As Integer
        Dim sRoomNumber As String, intRoomTypeID, intSectionID As Integer
        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus

            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then

                    sRoomNumber = .Rows(i).Item("Room")
                    If sRoomNumber > pEndRoomNumber Then
                        Exit For
                    Else
                        intRoomTypeID = .Rows(i).Item("RoomTypeID")
                        intSectionID = .Rows(i).Item("SectionID")
                        If sRoomNumber >= pStartRoomNumber Then
                            If intRoomTypeID = pRoomTypeID And intSectionID = pSectionID Then
                                a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                iCatchRoomIndex += 1
                            End If
                        End If
                    End If
                    If iCatchRoomIndex >= pNumRooms Then Exit For
                End If
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' Range with early stop, then room type and section together, then parity. Its parameters go
    ''' room type, sequence, section, unlike RoomRangeSETQ, which takes the sequence before the room
    ''' type.
    ''' </summary>
    Private Function RoomRangeSETCQ(ByVal pNumRooms As Integer,
                                    ByVal pStartRoomNumber As String, ByVal pEndRoomNumber As String,
                                    ByVal pRoomTypeID As Integer, ByVal pSequence As String, ByVal pSectionID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex As Integer, sRoomNumber As String, intRoomTypeID, intSectionID, intRoomNumber As Integer

        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus
            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then

                    sRoomNumber = .Rows(i).Item("Room")
                    If sRoomNumber > pEndRoomNumber Then
                        Exit For
                    ElseIf sRoomNumber >= pStartRoomNumber Then
                        intRoomTypeID = .Rows(i).Item("RoomTypeID")
                        intSectionID = .Rows(i).Item("SectionID")
                        If intRoomTypeID = pRoomTypeID And intSectionID = pSectionID Then
                            If IsNumeric(.Rows(i).Item("Room")) Then
                                intRoomNumber = CType(.Rows(i).Item("Room"), Integer)
                                If UCase(pSequence) = m_sMsg_0x0004021e_EVEN And intRoomNumber Mod 2 = 0 Then
                                    a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                    iCatchRoomIndex += 1
                                ElseIf UCase(pSequence) = m_sMsg_0x00004b04_ODD And intRoomNumber Mod 2 > 0 Then
                                    a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                    iCatchRoomIndex += 1
                                End If
                            End If
                        End If

                    End If
                    If iCatchRoomIndex >= pNumRooms Then Exit For
                End If
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' No lower bound: takes eligible rooms in table order until the count is reached or an
    ''' eligible room numbered textually above pEndRoomNumber ends the scan. With end "105" over
    ''' rows "101", "103", "110", "104", it takes 101 and 103 and stops at 110.
    ''' </summary>
    Private Function RoomRangeE(ByVal pNumRooms As Integer, ByVal pEndRoomNumber As String) As Integer()
        Dim i As Integer, iCatchRoomIndex As Integer
        Dim sRoomNumber As String
        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus

            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then

                    sRoomNumber = .Rows(i).Item("Room")
                    If sRoomNumber > pEndRoomNumber Then
                        Exit For
                    Else
                        a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                        iCatchRoomIndex += 1
                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' Same stop rule as RoomRangeE, with only numeric rooms of the chosen parity taken before the
    ''' stop.
    ''' </summary>
    Private Function RoomRangeEQ(ByVal pNumRooms As Integer, ByVal pEndRoomNumber As String, ByVal pSequence As String) As Integer()
        Dim i As Integer, iCatchRoomIndex As Integer, sRoomNumber As String, intRoomNumber As Integer
        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus

            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then

                    sRoomNumber = .Rows(i).Item("Room")
                    If sRoomNumber > pEndRoomNumber Then
                        Exit For
                    Else
                        If IsNumeric(.Rows(i).Item("Room")) Then
                            intRoomNumber = CType(.Rows(i).Item("Room"), Integer)
                            If UCase(pSequence) = m_sMsg_0x0004021e_EVEN And intRoomNumber Mod 2 = 0 Then
                                a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                iCatchRoomIndex += 1
                            ElseIf UCase(pSequence) = m_sMsg_0x00004b04_ODD And intRoomNumber Mod 2 > 0 Then
                                a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                iCatchRoomIndex += 1
                            End If
                        End If
                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' Same stop rule as RoomRangeE; rooms before the stop are kept only when in section
    ''' pSectionID. A room in another section still ends the scan if it is above the end.
    ''' </summary>
    Private Function RoomRangeEC(ByVal pNumRooms As Integer, ByVal pEndRoomNumber As String, ByVal pSectionID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex, intSectionID As Integer, sRoomNumber As String
        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus

            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then

                    sRoomNumber = .Rows(i).Item("Room")
                    If sRoomNumber > pEndRoomNumber Then
                        Exit For
                    Else
                        intSectionID = .Rows(i).Item("SectionID")
                        If intSectionID = pSectionID Then
                            a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                            iCatchRoomIndex += 1
                        End If

                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function

    ''' <summary>
    ''' End-room stop, then section, then parity.
    ''' </summary>
    Private Function RoomRangeECQ(ByVal pNumRooms As Integer, ByVal pEndRoomNumber As String, ByVal pSequence As String, ByVal pSectionID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex, intSectionID As Integer, sRoomNumber As String, intRoomNumber As Integer
        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus

            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then

                    sRoomNumber = .Rows(i).Item("Room")
                    If sRoomNumber > pEndRoomNumber Then
                        Exit For
                    Else
                        intSectionID = .Rows(i).Item("SectionID")
                        If intSectionID = pSectionID Then
                            If IsNumeric(.Rows(i).Item("Room")) Then
                                intRoomNumber = CType(.Rows(i).Item("Room"), Integer)
                                If UCase(pSequence) = m_sMsg_0x0004021e_EVEN And intRoomNumber Mod 2 = 0 Then
                                    a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                    iCatchRoomIndex += 1
                                ElseIf UCase(pSequence) = m_sMsg_0x00004b04_ODD And intRoomNumber Mod 2 > 0 Then
                                    a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                    iCatchRoomIndex += 1
                                End If
                            End If
                        End If
                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' End-room stop, keeping only rooms of room type pRoomTypeID; rooms of other types above the
    ''' end still end the scan.
    ''' </summary>
    Private Function RoomRangeET(ByVal pNumRooms As Integer, ByVal pEndRoomNumber As String, ByVal pRoomTypeID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex, intRoomTypeID As Integer, sRoomNumber As String
        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus

            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then

                    sRoomNumber = .Rows(i).Item("Room")
                    If sRoomNumber > pEndRoomNumber Then
                        Exit For
                    Else
                        intRoomTypeID = .Rows(i).Item("RoomTypeID")
                        If intRoomTypeID = pRoomTypeID Then
                            a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                            iCatchRoomIndex += 1
                        End If
                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' End-room stop, then room type, then parity.
    ''' </summary>
    Private Function RoomRangeETQ(ByVal pNumRooms As Integer, ByVal pEndRoomNumber As String, ByVal pSequence As String, ByVal pRoomTypeID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex, intRoomTypeID As Integer, sRoomNumber As String, intRoomNumber As Integer
        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus

            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then

                    sRoomNumber = .Rows(i).Item("Room")
                    If sRoomNumber > pEndRoomNumber Then
                        Exit For
                    Else
                        intRoomTypeID = .Rows(i).Item("RoomTypeID")
                        If intRoomTypeID = pRoomTypeID Then
                            If IsNumeric(.Rows(i).Item("Room")) Then
                                intRoomNumber = CType(.Rows(i).Item("Room"), Integer)
                                If UCase(pSequence) = m_sMsg_0x0004021e_EVEN And intRoomNumber Mod 2 = 0 Then
                                    a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                    iCatchRoomIndex += 1
                                ElseIf UCase(pSequence) = m_sMsg_0x00004b04_ODD And intRoomNumber Mod 2 > 0 Then
                                    a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                    iCatchRoomIndex += 1
                                End If
                            End If
                        End If
                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' End-room stop, keeping rooms matching both room type and section.
    ''' </summary>
    Private Function RoomRangeETC(ByVal pNumRooms As Integer, ByVal pEndRoomNumber As String, ByVal pRoomTypeID As Integer, ByVal pSectionID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex, intRoomTypeID, intSectionID As Integer, sRoomNumber As String
        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus

            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then

                    sRoomNumber = .Rows(i).Item("Room")
                    If sRoomNumber > pEndRoomNumber Then
                        Exit For
                    Else
                        intRoomTypeID = .Rows(i).Item("RoomTypeID")
                        intSectionID = .Rows(i).Item("SectionID")
                        If intRoomTypeID = pRoomTypeID And intSectionID = pSectionID Then
                            a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                            iCatchRoomIndex += 1
                        End If
                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' End-room stop, then room type and section together, then parity; all four conditions must
    ''' pass for a room to be taken.
    ''' </summary>
    Private Function RoomRangeETCQ(ByVal pNumRooms As Integer, ByVal pEndRoomNumber As String, ByVal pRoomTypeID As Integer, ByVal pSequence As String, ByVal pSectionID As Integer) As Integer()
        Dim i As Integer, iCatchRoomIndex As Integer, sRoomNumber As String, intRoomTypeID, intSectionID, intRoomNumber As Integer

        iCatchRoomIndex = 0
        With mdtHSKPRoomStatus

            Dim iMaidID As Integer
            For i = 0 To .Rows.Count - 1

                iMaidID = .Rows(i).Item("MaidID")
                If iMaidID = 0 And m_bDeleteMode = False Or m_bDeleteMode = True And iMaidID = m_iSelectedMaidID Then
                    sRoomNumber = .Rows(i).Item("Room")
                    If sRoomNumber > pEndRoomNumber Then
                        Exit For
                    Else
                        intRoomTypeID = .Rows(i).Item("RoomTypeID")
                        intSectionID = .Rows(i).Item("SectionID")
                        If intRoomTypeID = pRoomTypeID And intSectionID = pSectionID Then
                            If IsNumeric(.Rows(i).Item("Room")) Then
                                intRoomNumber = CType(.Rows(i).Item("Room"), Integer)
                                If UCase(pSequence) = m_sMsg_0x0004021e_EVEN And intRoomNumber Mod 2 = 0 Then
                                    a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                    iCatchRoomIndex += 1
                                ElseIf UCase(pSequence) = m_sMsg_0x00004b04_ODD And intRoomNumber Mod 2 > 0 Then
                                    a_iRoomList(iCatchRoomIndex) = .Rows(i).Item("RoomID")
                                    iCatchRoomIndex += 1
                                End If
                            End If
                        End If
                    End If
                End If
                If iCatchRoomIndex >= pNumRooms Then Exit For
            Next
        End With
        m_iUpdateCount = iCatchRoomIndex
        Return a_iRoomList
    End Function
    ''' <summary>
    ''' Moving to another maid's data row makes that maid the selected one and redraws the room
    ''' grid, so the green and red colors follow the new selection. Staying on the same maid, or
    ''' landing on the header row, changes nothing.
    ''' </summary>
    Private Sub grdMaids_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaids.RowColChange
        Dim iSection, iAmenity, iRoomType As Integer
        Dim sStartRoom, sEndRoom, sSeq As String

        If grdMaids.Row > 0 Then
            If Not m_iSelectedMaidID = grdMaids.GetData(grdMaids.Row, 0) Then
                m_iSelectedMaidID = grdMaids.GetData(grdMaids.Row, 0)
                grdStyle_DirtyRooms()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Double-clicking a room toggles it for the selected maid. The cell text gives the room
    ''' number, which is turned into a RoomID; HSKP.HSKPRoomAssignment is then asked about it. The
    ''' room is refused when bAssignedToOthers comes back True, taken away when bHasOtherServices
    ''' comes back True, and otherwise assigned, after which the status table is reloaded and both
    ''' grids are rebuilt.
    ''' </summary>
    Private Sub grdDirtyRooms_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDirtyRooms.DoubleClick
        Dim sRoomNumber As String, iTricks As Integer
        Cursor.Current = Cursors.WaitCursor

        Dim iRoomID As Integer = 0, bRoomExists As Boolean = False, bHasOtherServices As Boolean = False,
        bAssignedToOthers As Boolean = False


        If grdDirtyRooms.Rows.Count > 0 Then
            sRoomNumber = grdDirtyRooms.GetData(grdDirtyRooms.Row, grdDirtyRooms.Col)
            If Not sRoomNumber Is Nothing Then
                ' Text before the first hyphen is the room number, dropping the service-type
                ' suffix that grdStyle_DirtyRooms appends; "101" and "101-" plus any suffix both
                ' give "101".
                iTricks = InStr(sRoomNumber, "-")
                If iTricks > 0 Then
                    sRoomNumber = Mid(sRoomNumber, 1, iTricks - 1)
                End If

                ' A RoomID of 0 means the number was not found; the click then does nothing except
                ' refresh the grid.
                iRoomID = Reservation.GetRoomIDByRoomNum(sRoomNumber)
                If iRoomID <> 0 Then bRoomExists = True

                ' The maid check comes after the room lookup, so the lookup runs even when no maid
                ' is selected.
                If m_iSelectedMaidID <= 0 Then
                    MsgBox(m_sMsg_Please_Select_Maid_First)
                    Return

                ElseIf bRoomExists Then

                    HSKP.HSKPRoomAssignment(iRoomID, m_iSelectedMaidID, bAssignedToOthers, bHasOtherServices)
                    If bAssignedToOthers = True Then
                        MsgBox(m_sMsg_This_Room_Is_Already_Assigned)
                        Return
                    ElseIf bHasOtherServices = True Then
                        ' The shared buffer is loaded with this single room so the same Process
                        ' methods used for bulk actions handle it.
                        m_iUpdateCount = 1
                        a_iRoomList(0) = iRoomID
                        ProcessDeAssignment()
                        ' Reloading the status table before the redraws lets ShowRoomStatus show
                        ' the room's new color.
                        mdtHSKPRoomStatus = HSKP.HSKPRoomAss()
                        ShowRoomAssignment()
                        ShowRoomStatus(m_iSelectedMaidID)
                    Else
                        m_iUpdateCount = 1
                        a_iRoomList(0) = iRoomID
                        ProcessAssignment()
                        mdtHSKPRoomStatus = HSKP.HSKPRoomAss()
                        ShowRoomAssignment()
                        ShowRoomStatus(m_iSelectedMaidID)
                    End If

                End If
                grdDirtyRooms.Refresh()
                Cursor.Current = Cursors.Arrow

            End If
        End If
    End Sub
    ''' <summary>
    ''' Unassign for the selected maid with the same criteria cells as auto-assign. Delete mode
    ''' turns the RoomRange filters from free rooms to rooms the selected maid already holds, so
    ''' with 3 rooms and no other criteria it takes back the first three of that maid's rooms in
    ''' table order. Unlike auto-assign it does not save the criteria as defaults.
    ''' </summary>
    Private Sub btnUnAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnAssign.Click
        Dim iNoRooms, iSection, iAmenity, iRoomType As Integer, sStartRoom, sEndRoom, sSeq As String
        If m_iSelectedMaidID <= 0 Then
            MsgBox(m_sMsg_Please_Select_Maid_First)
            Return
        End If
        Cursor.Current = Cursors.WaitCursor
        ' Delete mode is switched on before any room is collected and must be switched off again
        ' on every exit, otherwise later auto-assign clicks would keep selecting the maid's own
        ' rooms.
        m_bDeleteMode = True
        If grdMaids.GetData(grdMaids.Row, 2) IsNot Nothing Then
            iNoRooms = CType(grdMaids.GetData(grdMaids.Row, 2), Integer)
        Else
            iNoRooms = 0
        End If
        If grdMaids.GetData(grdMaids.Row, 3) IsNot Nothing Then
            iSection = CType(grdMaids.GetData(grdMaids.Row, 3), Integer)
        Else
            iSection = 0
        End If
        If grdMaids.GetData(grdMaids.Row, 4) IsNot Nothing Then
            iRoomType = CType(grdMaids.GetData(grdMaids.Row, 4), Integer)
        Else
            iRoomType = 0
        End If
        If grdMaids.GetData(grdMaids.Row, 5) IsNot Nothing Then
            If Not IsNumeric(grdMaids.GetData(grdMaids.Row, 5)) OrElse IsNumeric(grdMaids.GetData(grdMaids.Row, 5)) AndAlso CInt(grdMaids.GetData(grdMaids.Row, 5)) <> 0 Then
                sStartRoom = CType(grdMaids.GetData(grdMaids.Row, 5), String)
            Else
                sStartRoom = String.Empty
            End If
        Else
            sStartRoom = String.Empty
        End If
        If grdMaids.GetData(grdMaids.Row, 6) IsNot Nothing Then
            If Not IsNumeric(grdMaids.GetData(grdMaids.Row, 6)) OrElse IsNumeric(grdMaids.GetData(grdMaids.Row, 6)) AndAlso CInt(grdMaids.GetData(grdMaids.Row, 6)) <> 0 Then
                sEndRoom = CType(grdMaids.GetData(grdMaids.Row, 6), String)
            Else
                sEndRoom = String.Empty
            End If
        Else
            sEndRoom = String.Empty
        End If

        If grdMaids.GetData(grdMaids.Row, 7) IsNot Nothing Then
            sSeq = CType(grdMaids.GetData(grdMaids.Row, 7), String)
        Else
            sSeq = String.Empty
        End If
        ' Leaving early without resetting delete mode would leave every later range search in
        ' delete mode.
        If iNoRooms = 0 Then
            m_bDeleteMode = False
            Cursor.Current = Cursors.Default
            MsgBox(m_sMsg_Please_Select_NumberOfRoomsToAssign)
            Return
        End If

        ' Same 32-way choice as in btnAutAssign_Click, with the same argument orders; only the
        ' delete-mode flag makes the chosen function return the maid's own rooms instead of free
        ' ones.
        If sStartRoom <> String.Empty Then
            If sEndRoom <> String.Empty Then
                If iSection > 0 Then
                    If iRoomType > 0 Then
                        If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                            a_iRoomList = RoomRangeSETCQ(iNoRooms, sStartRoom, sEndRoom, iRoomType, sSeq, iSection)
                        Else
                            a_iRoomList = RoomRangeSETC(iNoRooms, sStartRoom, sEndRoom, iRoomType, iSection)
                        End If
                    Else
                        If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                            a_iRoomList = RoomRangeSECQ(iNoRooms, sStartRoom, sEndRoom, sSeq, iSection)
                        Else
                            a_iRoomList = RoomRangeSEC(iNoRooms, sStartRoom, sEndRoom, iSection)
                        End If
                    End If
                Else
                    If iRoomType > 0 Then
                        If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                            a_iRoomList = RoomRangeSETQ(iNoRooms, sStartRoom, sEndRoom, sSeq, CType(iRoomType, Integer))
                        Else
                            a_iRoomList = RoomRangeSET(iNoRooms, sStartRoom, sEndRoom, iRoomType)
                        End If
                    Else
                        If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                            a_iRoomList = RoomRangeSEQ(iNoRooms, sStartRoom, sEndRoom, sSeq)
                        Else
                            a_iRoomList = RoomRangeSE(iNoRooms, sStartRoom, sEndRoom)
                        End If
                    End If
                End If
            Else
                If iSection > 0 Then
                    If iRoomType > 0 Then
                        If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                            a_iRoomList = RoomRangeSTCQ(iNoRooms, sStartRoom, iRoomType, sSeq, iSection)
                        Else
                            a_iRoomList = RoomRangeSTC(iNoRooms, sStartRoom, iRoomType, iSection)
                        End If
                    Else
                        If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                            a_iRoomList = RoomRangeSCQ(iNoRooms, sStartRoom, sSeq, iSection)
                        Else
                            a_iRoomList = RoomRangeSC(iNoRooms, sStartRoom, iSection)
                        End If
                    End If
                Else
                    If iRoomType > 0 Then
                        If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                            a_iRoomList = RoomRangeSTQ(iNoRooms, sStartRoom, sSeq, iRoomType)
                        Else
                            a_iRoomList = RoomRangeST(iNoRooms, sStartRoom, iRoomType)
                        End If
                    Else
                        If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                            a_iRoomList = RoomRangeSQ(iNoRooms, sStartRoom, sSeq)
                        Else
                            a_iRoomList = RoomRangeS(iNoRooms, sStartRoom)
                        End If
                    End If
                End If
            End If
        ElseIf sEndRoom <> String.Empty Then
            If iSection > 0 Then
                If iRoomType > 0 Then
                    If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                        a_iRoomList = RoomRangeETCQ(iNoRooms, sEndRoom, iRoomType, sSeq, iSection)
                    Else
                        a_iRoomList = RoomRangeETC(iNoRooms, sEndRoom, iRoomType, iSection)
                    End If
                Else
                    If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                        a_iRoomList = RoomRangeECQ(iNoRooms, sEndRoom, sSeq, iSection)
                    Else
                        a_iRoomList = RoomRangeEC(iNoRooms, sEndRoom, iSection)
                    End If
                End If
            Else
                If iRoomType > 0 Then
                    If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                        a_iRoomList = RoomRangeETQ(iNoRooms, sEndRoom, sSeq, iRoomType)
                    Else
                        a_iRoomList = RoomRangeET(iNoRooms, sEndRoom, iRoomType)
                    End If
                Else
                    If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                        a_iRoomList = RoomRangeEQ(iNoRooms, sEndRoom, sSeq)
                    Else
                        a_iRoomList = RoomRangeE(iNoRooms, sEndRoom)
                    End If
                End If
            End If
        Else
            If iSection > 0 Then
                If iRoomType > 0 Then
                    If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                        a_iRoomList = RoomRangeTCQ(iNoRooms, iRoomType, sSeq, iSection)
                    Else
                        a_iRoomList = RoomRangeTC(iNoRooms, iRoomType, iSection)
                    End If
                Else
                    If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                        a_iRoomList = RoomRangeCQ(iNoRooms, sSeq, iSection)
                    Else
                        a_iRoomList = RoomRangeC(iNoRooms, iSection)
                    End If
                End If
            Else
                If iRoomType > 0 Then
                    If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                        a_iRoomList = RoomRangeTQ(iNoRooms, sSeq, iRoomType)
                    Else
                        a_iRoomList = RoomRangeT(iNoRooms, iRoomType)
                    End If
                Else
                    If UCase(sSeq) <> m_sMsg_0x0000458c_ALL And sSeq <> "" Then
                        a_iRoomList = RoomRangeQ(iNoRooms, sSeq)
                    Else
                        a_iRoomList = RoomRange(iNoRooms)
                    End If
                End If
            End If
        End If

        ' Takes back the collected rooms; with nothing matched it only resets the buffer.
        ProcessDeAssignment()

        ShowRoomAssignment()

        ShowRoomStatus(m_iSelectedMaidID)

        'retrieve the updated room status
        mdtHSKPRoomStatus = HSKP.HSKPRoomAss()
        grdStyle_DirtyRooms()
        ' Back to normal mode once the grids have been rebuilt.
        m_bDeleteMode = False
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Hover picture swap for the refresh button, from the same frmSAM_pics set as the other
    ''' buttons.
    ''' </summary>
    Private Sub btnRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.MouseEnter
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub
    Private Sub btnRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.MouseLeave
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub
    ''' <summary>
    ''' Loads everything: rebuilds the maid grid, selects its first maid, loads the room status and
    ''' draws the room grid. This is what makes the other actions work, since until it runs the
    ''' tables are empty and no maid is selected.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Cursor.Current = Cursors.WaitCursor
        grdMaids.Enabled = True
        ShowRoomAssignment()
        ' One row means only the header is present, so there are no maids to select and
        ' m_iSelectedMaidID keeps its old value.
        If grdMaids.Rows.Count = 1 Then 'row(0): fixed row
            MsgBox(m_sMsg_Please_Add_HouseKeepers_In_Management_Setup)
        ElseIf grdMaids.Rows.Count > 0 And grdMaids.Cols.Count > 0 Then
            ' Selects the first maid row and reads its hidden ID here, so the selection is set
            ' however the selection event behaves.
            grdMaids.Select(1, 1, 1, 1, True)
            m_iSelectedMaidID = CType(grdMaids.Item(grdMaids.Row, 0), Integer)
        End If
        ' The status table is loaded after the maid is chosen, so the first drawing already colors
        ' that maid's rooms green.
        mdtHSKPRoomStatus = HSKP.HSKPRoomAss()
        grdStyle_DirtyRooms()
        Cursor.Current = Cursors.Default
    End Sub
End Class
