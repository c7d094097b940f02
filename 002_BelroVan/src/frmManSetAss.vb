' Lets a user choose a room type or common area in one grid and tick the preventative maintenance
' items assigned to it in a second grid, each with a quantity, reference date and replacement
' interval. On load, five tables are fetched and the two grids are built from them. Clicking a
' room type or common area row refills the items grid from the assignment table, filtered by that
' row's ID. A ticked row is saved when the user moves to another row or leaves the items grid;
' unticking deletes the assignment unless a work order refers to it. New and deleted assignments
' are sent to the business layer at once and the table is reloaded, while pending edits are also
' flushed on closing; Option Compare Text makes string "=" comparisons in this file
' case-insensitive.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports System.ComponentModel

Public Class frmManSetAss
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Working copies of the lookup and assignment tables, replaced by the Get calls in Load; the
    ''' assignment table is also replaced after each insert or delete so that store-generated
    ''' PAssignmentID values are present.
    ''' </summary>
    Private mdtMaintCommonArea As New DataTable
    Private mdtMaintPreventativeItem As New DataTable
    Private mdtMaintPreventativeAssignment As New DataTable
    Private mdtRoomTypeConfig As New DataTable
    Private mdtMaintPreventativeWorkOrder As New DataTable
    ''' <summary>
    ''' Rebuilt on every DisplayAssignment call with a filter for the selected room type or common
    ''' area.
    ''' </summary>
    Private mMaintPreventativeAssignmentView As New DataView
    Private mgrdPreventiveItemsView As New DataView

    Private mCancel As Boolean = False
    Private mCurrentGridRow As Boolean

    ''' <summary>
    ''' Header captions and message texts used by the grids and validation below.
    ''' </summary>
    Public m_sMsg_ROOM_TYPE_COMMON_AREA As String = "ROOM TYPE COMMON AREA"
    Public m_sMsg_DESCRIPTION As String = "DESCRIPTION"
    Public m_sMsg_SELECT As String = "SELECT"
    Public m_sMsg_ITEM As String = "ITEM"
    Public m_sMsg_QUANTITY As String = "QUANTITY"
    Public m_sMsg_REFERENCEDATE As String = "REFERENCE DATE"
    Public m_sMsg_REPLACENumOFDAYS As String = "REPLACE # OF DAYS"
    Public m_sMsg_Only_numbers_allowed As String = "Only numbers allowed"
    Public m_sMsg_Only_dates_allowed As String = "Only dates allowed"
    Public m_sMsg_Can_not_delete_assignment As String = "Can not delete assignment if work order exist."

    Private Sub frmManSetAss_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Translate.TranslateForm(Me)
        ' The tables must be loaded before the grid setup calls, because both size their rows from
        ' these tables' row counts.
        mdtMaintCommonArea = GetMaintCommonArea()
        mdtMaintPreventativeItem = GetMaintPreventativeItem()
        mdtMaintPreventativeAssignment = GetMaintPreventativeAssignment()
        mdtRoomTypeConfig = GetRoomTypeConfig()
        mdtMaintPreventativeWorkOrder = GetMaintPreventativeWorkOrder()

        Call SetupgrdRoomType()
        ' The items grid must exist before DisplayAssignment, which writes into its rows.
        Call SetupgrdPreventiveItems()
        ' Only shows assignments when at least one room type or common area row exists and the
        ' first one has a code.
        If grdRoomType.Rows.Count > 1 AndAlso CStr(grdRoomType.Item(1, 2)) <> "" Then
            With grdRoomType
                .Select(.Row, 0, .Row, 3)
                Call DisplayAssignment(.Item(.Row, 0), .Item(.Row, 1))
            End With
        End If
    End Sub

    Protected Overloads Overrides Sub OnClosed(ByVal e As System.EventArgs)
        ' Pending assignment edits are written through UpdateDataTable and then accepted so they
        ' are not sent again.
        If Not mdtMaintPreventativeAssignment.GetChanges Is Nothing Then
            Call UpdateDataTable(mdtMaintPreventativeAssignment.GetChanges)
            Call mdtMaintPreventativeAssignment.AcceptChanges()
        End If
        MyBase.OnClosed(e)
    End Sub


    ''' <summary>
    ''' Fills the left grid with room types first, then common areas, one header row above them.
    ''' Column 0 holds RoomTypeID and column 1 CommonAreaCodeID, with 0 in the column that does not
    ''' apply; DisplayAssignment and AddNewAssignment use that 0 to tell the two kinds apart.
    ''' </summary>
    Private Sub SetupgrdRoomType()
        Dim rowcnt As Integer
        Dim x2 As Integer = 1
        Dim objStyle As CellRange
        Dim setCols As Column
        With grdRoomType
            ' For example, 3 room types and 2 common areas give 6 rows: header, rows 1 to 3 for
            ' room types, rows 4 and 5 for common areas.
            .Rows.Count = mdtRoomTypeConfig.Rows.Count + mdtMaintCommonArea.Rows.Count + 1
            .Cols.Count = 4
            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor
            objStyle = .GetCellRange(0, 1, 0, 3)
            objStyle.StyleNew.BackColor = Utility.GridHeaderBkgrColor
            objStyle.StyleNew.ForeColor = Utility.GridHeaderTextColor
            objStyle.StyleNew.TextAlign = TextAlignEnum.CenterCenter
            objStyle.StyleNew.WordWrap = True
            objStyle = .GetCellRange(1, 1, grdRoomType.Rows.Count - 1, 3)
            objStyle.StyleNew.BackColor = Utility.GridFrozenColColor

            .Cols(0).Visible = False
            .Cols(1).Visible = False
            .Cols(2).Width = 88
            .Cols(3).Width = 180
            .Item(0, 0) = ""
            .Item(0, 1) = ""
            .Item(0, 2) = m_sMsg_ROOM_TYPE_COMMON_AREA
            .Item(0, 3) = m_sMsg_DESCRIPTION

            .Rows(0).Height = 30

            setCols = .Cols(2)
            setCols.AllowEditing = False
            setCols = .Cols(3)
            setCols.AllowEditing = False

            ' x2 starts at 1 and is not reset, so the common area loop continues right after the
            ' last room type row.
            For rowcnt = 0 To mdtRoomTypeConfig.Rows.Count - 1
                .Item(x2, 0) = mdtRoomTypeConfig.Rows(rowcnt).Item("RoomTypeID")
                .Item(x2, 1) = 0
                .Item(x2, 2) = mdtRoomTypeConfig.Rows(rowcnt).Item("RoomType")
                .Item(x2, 3) = mdtRoomTypeConfig.Rows(rowcnt).Item("Description")
                x2 += 1
            Next

            For rowcnt = 0 To mdtMaintCommonArea.Rows.Count - 1
                .Item(x2, 0) = 0
                .Item(x2, 1) = mdtMaintCommonArea.Rows(rowcnt).Item("CommonAreaCodeID")
                .Item(x2, 2) = mdtMaintCommonArea.Rows(rowcnt).Item("CommonAreaCode")
                .Item(x2, 3) = mdtMaintCommonArea.Rows(rowcnt).Item("Description")
                x2 += 1
            Next

        End With
    End Sub

    ''' <summary>
    ''' Builds the items grid: hidden column 0 holds PreventativeItemID, column 1 the select flag, 2
    ''' the description, 3 to 5 the editable values, and hidden column 6 the PAssignmentID of a
    ''' saved assignment.
    ''' </summary>
    Private Sub SetupgrdPreventiveItems()
        Dim rowcnt As Integer
        Dim objStyle As CellRange
        Dim setCols As Column
        With grdPreventiveItems
            If mdtMaintPreventativeItem.Rows.Count > 0 Then
                .Rows.Count = mdtMaintPreventativeItem.Rows.Count + 1
            Else
                ' With no items the grid still gets one empty data row below the header.
                .Rows.Count = 2
            End If
            .Cols.Count = 7
            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor
            objStyle = .GetCellRange(0, 1, 0, 5)
            objStyle.StyleNew.BackColor = Utility.GridHeaderBkgrColor
            objStyle.StyleNew.ForeColor = Utility.GridHeaderTextColor
            objStyle.StyleNew.TextAlign = TextAlignEnum.CenterCenter
            objStyle.StyleNew.WordWrap = True
            objStyle = .GetCellRange(1, 2, grdPreventiveItems.Rows.Count - 1, 2)
            objStyle.StyleNew.BackColor = Utility.GridFrozenColColor

            .Cols(0).Visible = False
            .Cols(1).Width = 78
            .Cols(2).Width = 186
            .Cols(3).Width = 75
            .Cols(4).Width = 116
            .Cols(5).Width = 110
            .Cols(6).Visible = False
            .Item(0, 1) = m_sMsg_SELECT
            .Item(0, 2) = m_sMsg_ITEM
            .Item(0, 3) = m_sMsg_QUANTITY
            .Item(0, 4) = m_sMsg_REFERENCEDATE
            .Item(0, 5) = m_sMsg_REPLACENumOFDAYS

            .Rows(0).Height = 60
            .Rows(0).StyleDisplay.WordWrap = True

            setCols = .Cols(2)
            setCols.AllowEditing = False
            setCols = .Cols(1)
            setCols.AllowEditing = True
            setCols = .Cols(3)
            setCols.AllowEditing = True
            setCols = .Cols(4)
            setCols.AllowEditing = True
            setCols = .Cols(5)
            setCols.AllowEditing = True

            ' Only the ID and description are filled here; the other columns are filled by
            ' DisplayAssignment for the selected room type or common area.
            For rowcnt = 0 To mdtMaintPreventativeItem.Rows.Count - 1
                grdPreventiveItems.Item(rowcnt + 1, 0) = mdtMaintPreventativeItem.Rows(rowcnt).Item("PreventativeItemID")
                grdPreventiveItems.Item(rowcnt + 1, 2) = mdtMaintPreventativeItem.Rows(rowcnt).Item("Description")
            Next
        End With
    End Sub

    Private Sub grdRoomType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRoomType.Click
        ' Row 0 is the header, so clicks on it are ignored.
        If grdRoomType.Row > 0 Then
            Call DisplayAssignment(grdRoomType.Item(grdRoomType.Row, 0), grdRoomType.Item(grdRoomType.Row, 1))
        End If
    End Sub

    ''' <summary>
    ''' Clears columns 1 and 3 to 6 of every item row, then marks each item that has an assignment
    ''' for the given room type (when CommonID is 0) or common area (when RoomID is 0) and copies
    ''' its values into the row. If both IDs are 0, both filters run in turn.
    ''' </summary>
    Private Sub DisplayAssignment(ByVal RoomID As Integer, ByVal CommonID As Integer)
        Dim xContact As Integer
        Dim yContact As Integer
        For xContact = 1 To grdPreventiveItems.Rows.Count - 1
            grdPreventiveItems.Item(xContact, 1) = 0
            grdPreventiveItems.Item(xContact, 3) = ""
            grdPreventiveItems.Item(xContact, 4) = ""
            grdPreventiveItems.Item(xContact, 5) = ""
            grdPreventiveItems.Item(xContact, 6) = ""
        Next

        If RoomID = 0 Then
            ' The ID is quoted in the filter string; the DataView converts it to the column's type
            ' when it compares.
            mMaintPreventativeAssignmentView = New DataView(mdtMaintPreventativeAssignment, "CommonAreaCodeID = '" & CommonID & "'", "PreventativeItemID", DataViewRowState.CurrentRows)
            If mMaintPreventativeAssignmentView.Count > 0 Then
                For xContact = 1 To grdPreventiveItems.Rows.Count - 1
                    ' Each grid row is compared with each assignment in the view; if several
                    ' assignments share an item, the last match fills the row.
                    For yContact = 0 To mMaintPreventativeAssignmentView.Count - 1
                        If CInt(grdPreventiveItems.Item(xContact, 0)) = CInt(mMaintPreventativeAssignmentView(yContact)("PreventativeItemID")) Then
                            grdPreventiveItems.Item(xContact, 1) = 1
                            grdPreventiveItems.Item(xContact, 3) = mMaintPreventativeAssignmentView(yContact)("Quantity")
                            ' The date is shown as a short date string, which
                            ' SavePreventativeAssignment later converts back when it reads column
                            ' 4.
                            grdPreventiveItems.Item(xContact, 4) = CDate(mMaintPreventativeAssignmentView(yContact)("RefStartDate")).ToShortDateString
                            grdPreventiveItems.Item(xContact, 5) = mMaintPreventativeAssignmentView(yContact)("FrequencyToChange")
                            grdPreventiveItems.Item(xContact, 6) = mMaintPreventativeAssignmentView(yContact)("PAssignmentID")
                        End If
                    Next
                Next
            End If
        End If

        If CommonID = 0 Then
            mMaintPreventativeAssignmentView = New DataView(mdtMaintPreventativeAssignment, "RoomTypeID = '" & RoomID & "'", "PreventativeItemID", DataViewRowState.CurrentRows)
            If mMaintPreventativeAssignmentView.Count > 0 Then
                For xContact = 1 To grdPreventiveItems.Rows.Count - 1
                    For yContact = 0 To mMaintPreventativeAssignmentView.Count - 1
                        If CInt(grdPreventiveItems.Item(xContact, 0)) = CInt(mMaintPreventativeAssignmentView(yContact)("PreventativeItemID")) Then
                            grdPreventiveItems.Item(xContact, 1) = 1
                            grdPreventiveItems.Item(xContact, 3) = mMaintPreventativeAssignmentView(yContact)("Quantity")
                            grdPreventiveItems.Item(xContact, 4) = CDate(mMaintPreventativeAssignmentView(yContact)("RefStartDate")).ToShortDateString
                            grdPreventiveItems.Item(xContact, 5) = mMaintPreventativeAssignmentView(yContact)("FrequencyToChange")
                            grdPreventiveItems.Item(xContact, 6) = mMaintPreventativeAssignmentView(yContact)("PAssignmentID")
                        End If
                    Next
                Next
            End If
        End If
    End Sub

    Private Sub grdPreventiveItems_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdPreventiveItems.ValidateEdit
        Dim i As Integer
        Select Case e.Col
            Case 1
                With grdPreventiveItems
                    ' ValidateEdit runs before the grid takes the new value, so this reads the old
                    ' state: True means a checked item is being unchecked, and False means it is
                    ' being checked and nothing is saved until the row or the grid is left.
                    If CBool(.Item(e.Row, 1)) Then
                        ' No PAssignmentID means the row was ticked but never saved, so clearing
                        ' its values is enough.
                        If CStr(.Item(e.Row, 6)) = "" Then
                            .Item(e.Row, 3) = ""
                            .Item(e.Row, 4) = ""
                            .Item(e.Row, 5) = ""
                        Else
                            ' Column index 1 of the work order table is compared with the
                            ' assignment ID; any match blocks the untick, and e.Cancel keeps the
                            ' box ticked.
                            For i = 0 To mdtMaintPreventativeWorkOrder.Rows.Count - 1
                                If CInt(mdtMaintPreventativeWorkOrder.Rows(i).Item(1)) = CInt(.Item(e.Row, 6)) Then
                                    MessageBox.Show(m_sMsg_Can_not_delete_assignment)
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            Next
                            .Item(e.Row, 3) = ""
                            .Item(e.Row, 4) = ""
                            .Item(e.Row, 5) = ""
                            For i = 0 To mdtMaintPreventativeAssignment.Rows.Count - 1
                                ' Rows already deleted are skipped before their PAssignmentID is
                                ' read.
                                If mdtMaintPreventativeAssignment.Rows(i).RowState <> DataRowState.Deleted Then
                                    If .Item(e.Row, 6) = mdtMaintPreventativeAssignment.Rows(i).Item("PAssignmentID") Then
                                        mdtMaintPreventativeAssignment.Rows(i).Delete()
                                        ' The delete is sent to the business layer at once, then
                                        ' the table is reloaded and the room type grid rebuilt;
                                        ' column 6 is cleared so the row counts as unsaved.
                                        Call Business.Maintenance.UpdateDataTable(mdtMaintPreventativeAssignment.GetChanges)
                                        mdtMaintPreventativeAssignment = Business.Maintenance.GetMaintPreventativeAssignment()
                                        Call SetupgrdRoomType()
                                        .Item(e.Row, 6) = ""
                                        Exit Sub
                                    End If
                                End If
                            Next
                        End If
                    Else
                        Exit Sub
                    End If
                End With
            Case 3
                ' Columns 3 and 5 accept only text that Convert.ToInt16 can parse, so a value
                ' outside -32768 to 32767, an empty text or letters cancel the edit with the
                ' numbers message.
                On Error GoTo ErrHandler
                ' The parsed value is discarded; only whether the conversion throws matters.
                Dim Help As Integer = Convert.ToInt16(grdPreventiveItems.Editor.Text)
            Case 4
                ' Column 4 accepts only text that Convert.ToDateTime can parse; anything else,
                ' including empty text, cancels the edit with the dates message.
                On Error GoTo ErrHandler2
                Dim Help As DateTime = Convert.ToDateTime(grdPreventiveItems.Editor.Text)
            Case 5
                On Error GoTo ErrHandler
                Dim Help As Integer = Convert.ToInt16(grdPreventiveItems.Editor.Text)
        End Select
        Exit Sub
ErrHandler:
        e.Cancel = True
        MsgBox(m_sMsg_Only_numbers_allowed)
        ' Resume Next continues after the failed conversion, which leaves the Select and reaches
        ' Exit Sub, so the handlers are never entered by falling through.
        Resume Next
ErrHandler2:
        e.Cancel = True
        MsgBox(m_sMsg_Only_dates_allowed)
        Resume Next
    End Sub

    ''' <summary>
    ''' Adds an assignment for the item in grdRow and the room type or common area selected in
    ''' grdRoomType, storing DBNull for whichever of the two IDs is 0. The row is sent to the
    ''' business layer at once and the table reloaded, and the redisplay writes the new
    ''' PAssignmentID into column 6 so later saves update instead of adding again.
    ''' </summary>
    Private Sub AddNewAssignment(ByVal grdRow As Integer, ByVal iQty As Integer, ByVal StartDate As DateTime, ByVal iNumDays As Integer)
        Dim nRow As DataRow
        nRow = mdtMaintPreventativeAssignment.NewRow
        nRow("PreventativeItemID") = grdPreventiveItems.Item(grdRow, 0)
        If CInt(grdRoomType.Item(grdRoomType.Row, 0)) = 0 Then
            nRow("RoomTypeID") = DBNull.Value
        Else
            nRow("RoomTypeID") = grdRoomType.Item(grdRoomType.Row, 0)
        End If
        nRow("Quantity") = iQty
        nRow("RefStartDate") = StartDate
        nRow("FrequencyToChange") = iNumDays
        If CInt(grdRoomType.Item(grdRoomType.Row, 1)) = 0 Then
            nRow("CommonAreaCodeID") = DBNull.Value
        Else
            nRow("CommonAreaCodeID") = grdRoomType.Item(grdRoomType.Row, 1)
        End If
        mdtMaintPreventativeAssignment.Rows.Add(nRow)
        Call Business.Maintenance.UpdateDataTable(mdtMaintPreventativeAssignment.GetChanges)
        mdtMaintPreventativeAssignment = Business.Maintenance.GetMaintPreventativeAssignment()
        Call DisplayAssignment(grdRoomType.Item(grdRoomType.Row, 0), grdRoomType.Item(grdRoomType.Row, 1))
    End Sub

    Private Sub grdRoomType_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdRoomType.BeforeRowColChange
    End Sub

    Private Sub grdPreventiveItems_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdPreventiveItems.BeforeRowColChange
        ' Saves the row being left only when the row really changes (not just the column) and the
        ' old row is a data row still inside the grid.
        If e.OldRange.r1 > 0 AndAlso e.OldRange.r1 < grdPreventiveItems.Rows.Count AndAlso e.OldRange.r1 <> e.NewRange.r1 Then
            Call SavePreventativeAssignment(e.OldRange.r1)
        End If
    End Sub

    ''' <summary>
    ''' Writes one grid row back to the assignment table if its select box is ticked. Blank values
    ''' take defaults: quantity 1, the accounting time stamp as start date, and 30 days. For
    ''' example, a ticked row with only the date filled is saved with quantity 1 and 30 days.
    ''' </summary>
    Private Sub SavePreventativeAssignment(ByVal GridRow As Integer)
        Dim x As Integer
        Dim iQty As Integer
        Dim iStartDate As DateTime
        Dim iNumDays As Integer
        If grdPreventiveItems.Item(GridRow, 1) = False Then
            Exit Sub
        End If

        If CStr(grdPreventiveItems.Item(GridRow, 3)) = "" Then
            iQty = 1
        Else
            iQty = grdPreventiveItems.Item(GridRow, 3)
        End If

        If CStr(grdPreventiveItems.Item(GridRow, 4)) = "" Then
            iStartDate = Utility.AccountingTimeStamp
        Else
            iStartDate = grdPreventiveItems.Item(GridRow, 4)
        End If

        ' A column 5 cell that was never set holds Nothing, so the editor's text is checked too
        ' before falling back to 30 days.
        If grdPreventiveItems.Item(GridRow, 5) Is Nothing Then
            If Trim(grdPreventiveItems.Editor.Text) = "" Then
                iNumDays = 30
            Else
                iNumDays = grdPreventiveItems.Item(GridRow, 5)
            End If
        Else
            If CStr(grdPreventiveItems.Item(GridRow, 5)) = "" Then
                iNumDays = 30
            Else
                iNumDays = grdPreventiveItems.Item(GridRow, 5)
            End If
        End If

        ' An empty column 6 means no saved assignment, so a new one is added; otherwise the
        ' matching assignment row is updated in memory and flushed just below.
        If CStr(grdPreventiveItems.Item(GridRow, 6)) = "" Then
            Call AddNewAssignment(GridRow, iQty, iStartDate, iNumDays)
        Else
            For x = 0 To mdtMaintPreventativeAssignment.Rows.Count - 1
                If grdPreventiveItems.Item(GridRow, 6) = mdtMaintPreventativeAssignment.Rows(x).Item("PAssignmentID") Then
                    mdtMaintPreventativeAssignment.Rows(x).Item("Quantity") = iQty
                    mdtMaintPreventativeAssignment.Rows(x).Item("RefStartDate") = iStartDate
                    mdtMaintPreventativeAssignment.Rows(x).Item("FrequencyToChange") = iNumDays
                End If
            Next

        End If
        If Not mdtMaintPreventativeAssignment.GetChanges Is Nothing Then
            Call UpdateDataTable(mdtMaintPreventativeAssignment.GetChanges)
            Call mdtMaintPreventativeAssignment.AcceptChanges()
        End If

    End Sub

    ''' <summary>
    ''' Flushes edits that were made to existing assignments but not yet written when the form
    ''' starts closing.
    ''' </summary>
    Private Sub frmManSetAss_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        If Not mdtMaintPreventativeAssignment.GetChanges Is Nothing Then
            Call UpdateDataTable(mdtMaintPreventativeAssignment.GetChanges)
            Call mdtMaintPreventativeAssignment.AcceptChanges()
        End If
    End Sub

    Private Sub grdPreventiveItems_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPreventiveItems.Leave
        ' The row that has focus when the grid loses focus is saved here. Rows left while moving
        ' inside the grid are saved in grdPreventiveItems_BeforeRowColChange.
        Call SavePreventativeAssignment(grdPreventiveItems.Row)
    End Sub

    Private Sub grdPreventiveItems_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPreventiveItems.AfterEdit

    End Sub

    Private Sub grdPreventiveItems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPreventiveItems.Click

    End Sub
End Class
