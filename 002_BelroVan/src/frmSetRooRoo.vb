' Loads every Room row into a DataTable bound to the grid, where only five columns are shown and
' room type IDs appear as names through a data map. Add and Delete change only the table in
' memory. SaveChanges checks the room numbers and then sends the pending changes through
' Globals.Tables.Update. Save calls it directly, and closing the form calls it and cancels the
' close when it returns False.
Imports System.Data.SqlClient
Imports BelroVan.Business

''' <summary>
''' The rooms of the property: number, room type, description, out of service and sort order.
''' Rows are added and deleted with the buttons (a room with reservations cannot be deleted) and
''' the changes are written when the screen closes or Save is pressed; room numbers must be
''' filled in and unique.
''' </summary>
Public Class frmSetRooRoo

    Public m_sMsg_ROOM As String = "ROOM"
    Public m_sMsg_ROOM_TYPE As String = "ROOM TYPE"
    Public m_sMsg_DESCRIPTION As String = "DESCRIPTION"
    Public m_sMsg_OUT_OF_SERVICE As String = "OUT OF SERVICE"
    Public m_sMsg_SORT_ORDER As String = "SORT ORDER"
    Public m_sMsg_Delete_Row As String = "Delete Row?"
    Public m_sMsg_Caution As String = "Caution!"
    Public m_sMsg_Room_has_reservations As String = "Cannot delete the room: it has reservations."
    Public m_sMsg_Room_number_required As String = "Every room needs a room number."
    Public m_sMsg_Room_number_twice As String = "Room number used twice:"

    Private mdtRoom As DataTable

    Private Sub frmSetRooRoo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        ' All columns are loaded, including hidden ones such as HskpStatus, which btnAdd fills for
        ' new rows.
        mdtRoom = Globals.SQLServer.ExecSQLReturnDT("SELECT * FROM [Room] ORDER BY SortOrder, RoomNumber", "Room")
        Dim htRoomTypes As New Hashtable
        For Each ca As ComboArray In Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "RoomType", True)
            ' Keys are stored as Integer, and the data map looks up each cell's RoomTypeID among
            ' them.
            htRoomTypes(CInt(ca.ID)) = ca.Description
        Next
        With grdRooms
            .DataSource = mdtRoom.DefaultView
            .AllowEditing = True
            ' Grid deletion is turned off, so every deletion goes through btnDelete and its
            ' reservation check.
            .AllowDelete = False
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .BackColor = Utility.GridBkgrColor
            .ForeColor = Utility.GridTextColor
            For Each col As C1.Win.C1FlexGrid.Column In .Cols
                col.Visible = False
            Next
            ShowCol("RoomNumber", m_sMsg_ROOM, 90)
            ShowCol("RoomTypeID", m_sMsg_ROOM_TYPE, 120)
            .Cols("RoomTypeID").DataMap = htRoomTypes
            ShowCol("Description", m_sMsg_DESCRIPTION, 260)
            ShowCol("OutOfService", m_sMsg_OUT_OF_SERVICE, 110)
            ShowCol("SortOrder", m_sMsg_SORT_ORDER, 90)
        End With
    End Sub

    Private Sub ShowCol(ByVal sName As String, ByVal sCaption As String, ByVal iWidth As Integer)
        With grdRooms.Cols(sName)
            .Visible = True
            .Caption = sCaption
            .Width = iWidth
        End With
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim dr As DataRow = mdtRoom.NewRow()
        ' An empty number makes SaveChanges refuse to save until a number is typed in.
        dr("RoomNumber") = ""
        dr("HskpStatus") = HSKP.eCleanStatus.Clean
        dr("OutOfService") = False
        mdtRoom.Rows.Add(dr)
        ' The new row is appended to the table and the view has no sort of its own, so the last
        ' grid row is the new one.
        grdRooms.Row = grdRooms.Rows.Count - 1
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' A row index below the fixed header count, or -1 when nothing is selected, is not a data
        ' row.
        If grdRooms.Row < grdRooms.Rows.Fixed Then Exit Sub
        ' Grid rows include the fixed header rows, so with one fixed row, grid row 3 is view row
        ' 2.
        Dim drv As DataRowView = mdtRoom.DefaultView(grdRooms.Row - grdRooms.Rows.Fixed)
        If MsgBox(m_sMsg_Delete_Row, MsgBoxStyle.YesNo, m_sMsg_Caution) <> MsgBoxResult.Yes Then Exit Sub
        ' Only rows already stored are checked against Reservation. A row added since loading is
        ' deleted without a query.
        If Not IsDBNull(drv("RoomID")) AndAlso drv.Row.RowState <> DataRowState.Added Then
            If CInt(BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT COUNT(*) AS N FROM Reservation WHERE RoomID = @R",
                                        {New SqlParameter("@R", CInt(drv("RoomID")))}, "Count").Rows(0)("N")) > 0 Then
                MsgBox(m_sMsg_Room_has_reservations, MsgBoxStyle.OkOnly, m_sMsg_Caution)
                Exit Sub
            End If
        End If
        ' A stored row is only marked Deleted and is removed from the database on the next save.
        ' An added row leaves the table at once.
        drv.Delete()
    End Sub

    ''' <summary>Writes the changes; False (nothing written) when a room number is missing or repeated.</summary>
    Private Function SaveChanges() As Boolean
        Dim hsNumbers As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For Each dr As DataRow In mdtRoom.Rows
            ' Deleted rows are skipped because their current values can no longer be read.
            If dr.RowState = DataRowState.Deleted Then Continue For
            Dim sNumber As String = Trim(CStr(dr("RoomNumber") & ""))
            If sNumber = "" Then
                MsgBox(m_sMsg_Room_number_required)
                Return False
            End If
            ' Numbers are compared trimmed and ignoring case, so "12a" and " 12A" count as the
            ' same room.
            If Not hsNumbers.Add(sNumber) Then
                MsgBox(m_sMsg_Room_number_twice & " " & sNumber)
                Return False
            End If
        Next
        If mdtRoom.GetChanges IsNot Nothing Then
            ' GetChanges gives Nothing when nothing is pending, so nothing is sent. AcceptChanges
            ' afterwards stops the same changes from being sent again.
            Globals.Tables.Update(mdtRoom.GetChanges)
            mdtRoom.AcceptChanges()
        End If
        Return True
    End Function

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveChanges()
    End Sub

    Private Sub frmSetRooRoo_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        ' A failed check cancels the close and keeps the unsaved edits on screen.
        If Not SaveChanges() Then e.Cancel = True
    End Sub

End Class
