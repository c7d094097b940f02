' Manages warranty serial numbers per location. A top grid lists every warranty item from
' Business.Maintenance. Picking an item's row stores its ID in mWarrantyItemID, loads its location
' list through a stored procedure into mdtMain, and rebuilds two grids from it: one for rooms and
' one for common areas, each with an editable serial-number column. Editing a serial number, or
' moving the selection in either location grid, calls Save, which sends the current row of all
' three grids in one business call. The mbLoading flag is set while the item grid is rebuilt so
' selection events raised meanwhile are ignored.
Imports BelroVan.Business

Public Class frmManWarranNew

    ''' <summary>
    ''' Column header captions written into row 0 of the grids each time they are rebuilt; as public
    ''' fields they can be changed from outside before a rebuild.
    ''' </summary>
    Public m_sMsg_ITEM As String = "ITEM"
    Public m_sMsg_COMPANY As String = "COMPANY"
    Public m_sMsg_INVOICE As String = "INVOICE #"
    Public m_sMsg_PURCHASED As String = "PURCHASED"
    Public m_sMsg_WARRANTY As String = "WARRANTY"
    Public m_sMsg_ROOM As String = "ROOM"
    Public m_sMsg_SERIAL_NUMBER As String = "SERIAL NUMBER"
    Public m_sMsg_COMMON_AREA As String = "COMMON AREA"

    ''' <summary>
    ''' Every warranty item as returned by Business.Maintenance.GetMaintWarrantyItem; row i of this
    ''' table is shown in grid row i + 1.
    ''' </summary>
    Private mdtMaintWarrantyItem As New DataTable
    ''' <summary>
    ''' Location rows for the selected warranty item, loaded by LoadGridTables and read by both
    ''' location-grid setup methods.
    ''' </summary>
    Private mdtMain As New DataTable
    ''' <summary>
    ''' ID of the warranty item whose locations are shown; SelChange compares against it to skip
    ''' reloads, and the setup methods show serial numbers only for list rows carrying this ID.
    ''' </summary>
    Private mWarrantyItemID As Integer
    ''' <summary>
    ''' True while the item grid is being filled, so its Click and SelChange handlers return at once
    ''' instead of reacting to programmatic row changes.
    ''' </summary>
    Private mbLoading As Boolean

    ''' <summary>
    ''' Translation runs after InitializeComponent because it works on the controls that call
    ''' creates.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Globals.Translate.TranslateForm(Me)

    End Sub

    Public Property WarrantyItemID() As Integer
        Get
        End Get
        Set(ByVal Value As Integer)
            ' Setting the ID rebuilds the item grid under the loading flag, but does not reload
            ' the location grids.
            mWarrantyItemID = Value

            mbLoading = True
            Cursor.Current = Cursors.WaitCursor

            SetupgrdWarrantyItem()

            mbLoading = False

            Cursor.Current = Cursors.Arrow

        End Set
    End Property

    Private Sub frmManWarranNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Rebuilds the 12-column item grid from a fresh query; row 0 is the header, so 3 items give
    ''' Rows.Count = 4 with item i in row i + 1.
    ''' </summary>
    Private Sub SetupgrdWarrantyItem()

        Dim iRow As Integer

        mdtMaintWarrantyItem = Business.Maintenance.GetMaintWarrantyItem

        With grdWarrantyItem

            .Cols.Count = 12

            .Rows.Count = mdtMaintWarrantyItem.Rows.Count + 1

            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor

            ' Columns 3 to 8 keep the contact and customer fields hidden; only item, company,
            ' invoice, purchase date and warranty expiry are shown.
            .Cols(0).Visible = False 'ID of MaintWarranty row
            .Cols(1).Width = 127
            .Cols(2).Width = 130
            .Cols(3).Visible = False
            .Cols(4).Visible = False
            .Cols(5).Visible = False
            .Cols(6).Visible = False
            .Cols(7).Visible = False
            .Cols(8).Visible = False
            .Cols(9).Width = 120
            .Cols(10).Width = 100
            .Cols(11).Width = 100

            grdWarrantyItem.SetData(0, 1, m_sMsg_ITEM)
            grdWarrantyItem.SetData(0, 2, m_sMsg_COMPANY)
            grdWarrantyItem.SetData(0, 9, m_sMsg_INVOICE)
            grdWarrantyItem.SetData(0, 10, m_sMsg_PURCHASED)
            grdWarrantyItem.SetData(0, 11, m_sMsg_WARRANTY)

            .Rows(0).Height = 30 ' setting it higher 

            ' All visible columns are read-only; this grid is only used to pick an item.
            .Cols(1).AllowEditing = False
            .Cols(2).AllowEditing = False
            .Cols(9).AllowEditing = False
            .Cols(10).AllowEditing = False
            .Cols(11).AllowEditing = False

            For iRow = 0 To mdtMaintWarrantyItem.Rows.Count - 1

                ' Column 0 holds WarrantyItemID, which SelChange and LoadGridTables read back to
                ' find the selected item.
                grdWarrantyItem.SetData(iRow + 1, 0, mdtMaintWarrantyItem.Rows(iRow).Item("WarrantyItemID"))
                grdWarrantyItem.SetData(iRow + 1, 1, mdtMaintWarrantyItem.Rows(iRow).Item("Description"))
                grdWarrantyItem.SetData(iRow + 1, 2, mdtMaintWarrantyItem.Rows(iRow).Item("CompanyName"))
                grdWarrantyItem.SetData(iRow + 1, 3, mdtMaintWarrantyItem.Rows(iRow).Item("Contact"))
                grdWarrantyItem.SetData(iRow + 1, 4, mdtMaintWarrantyItem.Rows(iRow).Item("CountryCode"))
                grdWarrantyItem.SetData(iRow + 1, 5, mdtMaintWarrantyItem.Rows(iRow).Item("AreaCode"))
                grdWarrantyItem.SetData(iRow + 1, 6, mdtMaintWarrantyItem.Rows(iRow).Item("Telephone"))
                grdWarrantyItem.SetData(iRow + 1, 7, mdtMaintWarrantyItem.Rows(iRow).Item("TelExt"))
                grdWarrantyItem.SetData(iRow + 1, 8, mdtMaintWarrantyItem.Rows(iRow).Item("CustomerNumber"))
                grdWarrantyItem.SetData(iRow + 1, 9, mdtMaintWarrantyItem.Rows(iRow).Item("InvoiceNumber"))
                ' Dates are converted with CDate and shown in the current culture's short date
                ' format.
                grdWarrantyItem.SetData(iRow + 1, 10, CDate(mdtMaintWarrantyItem.Rows(iRow).Item("PurchaseDate")).ToShortDateString)
                grdWarrantyItem.SetData(iRow + 1, 11, CDate(mdtMaintWarrantyItem.Rows(iRow).Item("WarrantyExpires")).ToShortDateString)

            Next


        End With

    End Sub

    ''' <summary>
    ''' Turns a cell click into a full-row selection of columns 0 to 11; the resulting selection
    ''' change lets SelChange load the locations.
    ''' </summary>
    Private Sub grdWarrantyItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdWarrantyItem.Click

        If mbLoading Then Exit Sub

        With grdWarrantyItem

            ' Skips an empty grid (header only) and clicks on the header row.
            If .Rows.Count <= 1 Then Exit Sub
            If .Row <= 0 Then Exit Sub

            .Select(.Row, 0, .Row, 11)

        End With


    End Sub

    Private Sub grdWarrantyItem_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdWarrantyItem.SelChange

        If mbLoading Then Exit Sub

        If mbLoading Then Exit Sub

        ' Needs at least one data row and a current row below the header.
        If grdWarrantyItem.Rows.Count <= 1 OrElse grdWarrantyItem.Row <= 0 Then Exit Sub

        ' Reselecting the item already loaded does nothing, so moving within the same row does not
        ' rebuild the location grids.
        If mWarrantyItemID = CInt(grdWarrantyItem(grdWarrantyItem.Row, 0)) Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        mWarrantyItemID = CInt(grdWarrantyItem(grdWarrantyItem.Row, 0))

        ' Order matters: mdtMain must be reloaded before the two location grids are rebuilt from
        ' it.
        LoadGridTables()

        SetupgrdRoomLocations()
        SetupgrdCommonLocations()

        Cursor.Current = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Writes the current serial numbers and returns True on success. Each call sends the current
    ''' room row and the current common-area row together, whichever grid raised the event. Any
    ''' exception, including a cell value that can't be converted, makes it return False. The result
    ''' reaches the caller through the Finally block.
    ''' </summary>
    Private Function Save() As Boolean

        Const iColMaintWarrantyID As Integer = 0
        Const iColRoomID As Integer = 1
        Const iColSerialNumber As Integer = 4

        Dim bSuccess As Boolean = True
        Dim iMaintWarrantyItemID As Integer
        Dim iRoomID As Integer
        Dim sRoomSerialNumber As String
        Dim iCommonAreaCodeID As Integer
        Dim sCommonAreaSerialNumber As String

        Try
            iMaintWarrantyItemID = grdWarrantyItem(grdWarrantyItem.Row, iColMaintWarrantyID)
            iRoomID = grdRoomLocations(grdRoomLocations.Row, iColRoomID)
            sRoomSerialNumber = grdRoomLocations(grdRoomLocations.Row, iColSerialNumber)
            ' Column 1 is the same index in both location grids, so the room constant also reads
            ' CommonAreaCodeID here.
            iCommonAreaCodeID = grdCommonLocations(grdCommonLocations.Row, iColRoomID)
            sCommonAreaSerialNumber = grdCommonLocations(grdCommonLocations.Row, iColSerialNumber)

            bSuccess = Business.Maintenance.InsertUpdateSerNum_MaintWarrantyList(iMaintWarrantyItemID, iRoomID, _
                                                       sRoomSerialNumber, iCommonAreaCodeID, sCommonAreaSerialNumber)

        Catch ex As Exception

            bSuccess = False


        Finally
            Save = bSuccess

        End Try

    End Function

    ''' <summary>
    ''' Chooses which item's locations to load. It uses the selected row's column 0 if it is
    ''' numeric, otherwise the first item in mdtMaintWarrantyItem, otherwise 0. It also uses 0 when
    ''' the current row is the header or there is none.
    ''' </summary>
    Private Sub LoadGridTables()

        Dim iWarrantyItemID As Integer

        If grdWarrantyItem.Row > 0 Then
            If IsNumeric(grdWarrantyItem(grdWarrantyItem.Row, 0)) Then
                iWarrantyItemID = grdWarrantyItem(grdWarrantyItem.Row, 0)
            ElseIf mdtMaintWarrantyItem.Rows.Count > 0 Then
                iWarrantyItemID = mdtMaintWarrantyItem.Rows(0).Item("WarrantyItemID")
            Else
                iWarrantyItemID = 0
            End If
        Else
            iWarrantyItemID = 0
        End If

        mdtMain = GetMain(iWarrantyItemID)

    End Sub

    ''' <summary>
    ''' For ID 42 the command text is "usp_VM_WarrantyList 42"; the parameter is an Integer, so only
    ''' digits are appended. The result table is named MaintWarrantyList.
    ''' </summary>
    Private Function GetMain(Optional ByVal iWarrantyItemID As Integer = 0) As DataTable

        Dim sSQL As String

        sSQL = "usp_VM_WarrantyList " & iWarrantyItemID

        Return Globals.SQLServer.ExecSQLReturnDT(sSQL, "MaintWarrantyList")

    End Function

    ''' <summary>
    ''' Rebuilds the room grid with columns 0 = MaintWarrantyListID, 1 = RoomID, 2 = RoomNumber, 3 =
    ''' WarrantyItemID and 4 = SerialNumber. Only columns 2 and 4 are visible, and only column 4 is
    ''' editable.
    ''' </summary>
    Private Sub SetupgrdRoomLocations()

        Dim iRow As Integer
        Dim iVisibleRoomCount As Integer

        Const iColRoomID As Integer = 1
        Const iColRoomNumber As Integer = 2
        Const iColMaintWarrantyID As Integer = 3
        Const iColSerialNumber As Integer = 4

        With grdRoomLocations

            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns

            .Cols.Count = 1 + 4

            ' Allocates one row per mdtMain row as an upper bound; the count is trimmed once the
            ' rows without a room have been skipped.
            .Rows.Count = mdtMain.Rows.Count + 1

            .Cols(0).Visible = False 'Warranty ID
            .Cols(iColRoomID).Visible = False 'Room ID
            .Cols(iColRoomNumber).Visible = True 'Room Number
            .Cols(iColRoomNumber).AllowEditing = False
            ' Room number takes a sixth of the grid width and serial number four sixths; for a
            ' width of 600 that is 100 and 400.
            .Cols(iColRoomNumber).Width = .Width / 6
            .Cols(iColRoomNumber).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(3).Visible = False
            .Cols(iColSerialNumber).Visible = True 'Serial Number
            .Cols(iColSerialNumber).Width = (4 * .Width) / 6
            .Cols(iColSerialNumber).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(iColSerialNumber).AllowEditing = True

            grdRoomLocations.SetData(0, 2, m_sMsg_ROOM)
            grdRoomLocations.SetData(0, 4, m_sMsg_SERIAL_NUMBER)

            iRow = 1

            iVisibleRoomCount = 0

            For Each dr As DataRow In mdtMain.Rows

                With dr

                    ' Only rows with a room are shown; the row bound keeps writes inside the
                    ' preallocated rows.
                    If .Item("RoomID") > 0 And iRow < grdRoomLocations.Rows.Count Then

                        ' A stored serial number is shown only when the list entry exists and
                        ' belongs to the item now loaded; otherwise the hidden IDs are 0 and the
                        ' serial is blank, ready for a new entry.
                        If .Item("MaintWarrantyListID") > 0 Then

                            If .Item("WarrantyItemID") > 0 Then

                                If .Item("WarrantyItemID") = mWarrantyItemID Then
                                    grdRoomLocations(iRow, 0) = CInt(.Item("MaintWarrantyListID"))
                                    grdRoomLocations(iRow, 3) = CInt(.Item("WarrantyItemID"))
                                    grdRoomLocations(iRow, 4) = CStr(.Item("SerialNumber"))
                                Else
                                    grdRoomLocations(iRow, 0) = 0
                                    grdRoomLocations(iRow, 3) = 0
                                    grdRoomLocations(iRow, 4) = String.Empty
                                End If

                            Else
                                grdRoomLocations(iRow, 0) = 0
                                grdRoomLocations(iRow, 3) = 0
                                grdRoomLocations(iRow, 4) = String.Empty

                            End If

                        Else

                            grdRoomLocations(iRow, 0) = 0
                            grdRoomLocations(iRow, 3) = 0
                            grdRoomLocations(iRow, 4) = String.Empty

                        End If

                        grdRoomLocations(iRow, 1) = .Item("RoomID")
                        grdRoomLocations(iRow, 2) = .Item("RoomNumber")

                        iRow += 1

                        iVisibleRoomCount += 1

                    End If

                End With

            Next

            ' Trims unused rows; with 5 rows in mdtMain of which 3 have a RoomID, the grid goes
            ' from 6 rows to 4.
            .Rows.Count = iVisibleRoomCount + 1

        End With

    End Sub

    ''' <summary>
    ''' Saves as soon as a serial-number edit is committed.
    ''' </summary>
    Private Sub grdRoomLocations_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRoomLocations.AfterEdit

        Save()

    End Sub

    ''' <summary>
    ''' Same layout and filtering as the room grid, keyed on CommonAreaCodeID; the code and serial
    ''' columns each take half the grid width.
    ''' </summary>
    Private Sub SetupgrdCommonLocations()

        Dim iRow As Integer
        Dim iVisibleCommonAreaCodeCount As Integer

        Const iColCommonAreaCodeID As Integer = 1
        Const iColCommonAreaCode As Integer = 2
        Const iColMaintWarrantyID As Integer = 3
        Const iColSerialNumber As Integer = 4

        With grdCommonLocations

            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns

            .Cols.Count = 1 + 4

            .Rows.Count = mdtMain.Rows.Count + 1

            .Cols(0).Visible = False 'Warranty ID
            .Cols(iColCommonAreaCodeID).Visible = False 'Common Area ID
            .Cols(iColCommonAreaCode).Visible = True 'Common Area Code
            .Cols(iColCommonAreaCode).AllowEditing = False
            .Cols(iColCommonAreaCode).Width = .Width / 2
            .Cols(iColCommonAreaCode).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(iColMaintWarrantyID).Visible = False
            .Cols(iColSerialNumber).Visible = True 'Serial Number
            .Cols(iColSerialNumber).Width = .Width / 2
            .Cols(iColSerialNumber).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(iColSerialNumber).AllowEditing = True

            grdCommonLocations.SetData(0, 2, m_sMsg_COMMON_AREA)
            grdCommonLocations.SetData(0, 4, m_sMsg_SERIAL_NUMBER)


            iRow = 1

            iVisibleCommonAreaCodeCount = 0

            For Each dr As DataRow In mdtMain.Rows

                With dr

                    If .Item("CommonAreaCodeID") > 0 And iRow < grdCommonLocations.Rows.Count Then

                        If .Item("MaintWarrantyListID") > 0 Then

                            If .Item("WarrantyItemID") > 0 Then

                                If .Item("WarrantyItemID") = mWarrantyItemID Then
                                    grdCommonLocations(iRow, 0) = CInt(.Item("MaintWarrantyListID"))
                                    grdCommonLocations(iRow, 3) = CInt(.Item("WarrantyItemID"))
                                    grdCommonLocations(iRow, 4) = CStr(.Item("SerialNumber"))
                                Else
                                    grdCommonLocations(iRow, 0) = 0
                                    grdCommonLocations(iRow, 3) = 0
                                    grdCommonLocations(iRow, 4) = String.Empty
                                End If

                            Else
                                grdCommonLocations(iRow, 0) = 0
                                grdCommonLocations(iRow, 3) = 0
                                grdCommonLocations(iRow, 4) = String.Empty
                            End If

                        Else

                            grdCommonLocations(iRow, 0) = 0
                            grdCommonLocations(iRow, 3) = 0
                            grdCommonLocations(iRow, 4) = String.Empty

                        End If

                        grdCommonLocations(iRow, 1) = .Item("CommonAreaCodeID")
                        grdCommonLocations(iRow, 2) = .Item("CommonAreaCode")

                        iRow += 1

                        iVisibleCommonAreaCodeCount += 1

                    End If

                End With

            Next

            ' Drops the preallocated rows that were not filled, leaving the header plus one row
            ' per common area.
            .Rows.Count = iVisibleCommonAreaCodeCount + 1

        End With

    End Sub

    Private Sub grdCommonLocations_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdCommonLocations.AfterEdit

        Save()

    End Sub

    ''' <summary>
    ''' Discards the loaded location rows when focus leaves the form.
    ''' </summary>
    Private Sub frmManWarranNew_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave

        mdtMain.Clear()

    End Sub

    Private Sub frmManWarranNew_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Assumes the form is hosted in a frmMaintenance parent; with any other parent, or none,
        ' the cast or the call fails.
        CType(Me.ParentForm, frmMaintenance).ReactivateWarranty()

    End Sub

    ''' <summary>
    ''' Reloads everything when the form gains focus: the item list and mdtMain under the loading
    ''' flag, then a simulated click to select the current row in full.
    ''' </summary>
    Private Sub frmManWarranNew_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter

        mbLoading = True

        Cursor.Current = Cursors.WaitCursor

        SetupgrdWarrantyItem()

        LoadGridTables()

        mbLoading = False

        ' The click runs after the flag is cleared so its selection change is not ignored; it is
        ' skipped when there are no items.
        If mdtMaintWarrantyItem.Rows.Count > 0 Then grdWarrantyItem_Click(Nothing, Nothing)

        Cursor.Current = Cursors.Arrow


    End Sub

    ''' <summary>
    ''' Moving between location rows also saves, using the current rows of both location grids.
    ''' </summary>
    Private Sub grdCommonLocations_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCommonLocations.SelChange
        Call Save()
    End Sub

    Private Sub grdRoomLocations_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRoomLocations.SelChange
        Call Save()
    End Sub

End Class
