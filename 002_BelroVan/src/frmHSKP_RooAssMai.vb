' The form loads maid assignment rows from HSKP.HSKPMaidInstructions into a DataTable and copies
' them cell by cell into a flex grid under a caption row. In the grid, only the instructions
' column can be edited. Each finished edit there is written back to the matching table row, which
' is found by its hidden ID, and is then saved through HSKP.UpdateDT. When the form closes, any
' changes still pending are saved the same way. The table field is the shared state: Load fills
' it, and the edit and closing handlers read and write it.
Option Compare Text

Imports BelroVan.Business

Public Class frmHSKP_RooAssMai

#Region " Multi Language Support "
    ''' <summary>
    ''' Captions for grid row 0. grdStyle reads them only after TranslateForm has run in Load, so
    ''' they must hold their final text by then.
    ''' </summary>
    Public m_sMsg_ROOM As String = "ROOM"
    Public m_sMsg_STATUS As String = "STATUS"
    Public m_sMsg_HOUSEKEEPER As String = "HOUSEKEEPER"
    Public m_sMsg_SVRC As String = "SVRC"
    Public m_sMsg_INST As String = "INST"
    Public m_sMsg_RATE As String = "RATE"
    Public m_sMsg_ADLT As String = "ADLT"
    Public m_sMsg_ARRIVED As String = "ARRIVED"
    Public m_sMsg_DEPARTURE As String = "DEPARTURE"
    Public m_sMsg_EXTRA1 As String = "EXTRA 1"
    Public m_sMsg_EXTRA2 As String = "EXTRA 2"
#End Region

#Region " Class level variables "
    ''' <summary>
    ''' Holds the rows behind the grid. Its row states decide what the closing handler saves, so
    ''' every save is followed by AcceptChanges to clear them.
    ''' </summary>
    Dim mdtHSKPMaidIns As New DataTable

    ''' <summary>
    ''' Each member's value is the grid column index it fills, from 0 (the hidden ID) to 11.
    ''' Reordering members moves grid columns and changes which column the edit handlers treat as
    ''' instructions.
    ''' </summary>
    Private Enum eColumns
        HSKPMaidAssignmentID
        Room
        Status
        Maid
        Service
        Instructions
        Rate
        Adults_Kid
        Arrival
        Departure
        ExtraOne
        ExtraTwo
    End Enum
#End Region

#Region " Private Methods "
    ''' <summary>
    ''' Translation must come first so the caption fields already hold translated text when ShowData
    ''' builds the grid.
    ''' </summary>
    Private Sub frmHSKP_RooAssMai_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Globals.Translate.TranslateForm(Me)
        Call ShowData()
    End Sub

    Private Sub ShowData()
        ' Replaces the whole table and then rebuilds the grid from it, so grid rows and table rows
        ' start out in the same order.
        mdtHSKPMaidIns = HSKP.HSKPMaidInstructions(0)

        grdStyle()
    End Sub

    Private Sub grdStyle()
        With Me.grdMaidInst

            ' One column per eColumns member, giving indexes 0 to 11. Adding a member needs this
            ' count raised, or its column index falls outside the grid.
            .Cols.Count = 12
            ' One extra row for the caption row at index 0. For example, a table of 5 rows gives 6
            ' grid rows, with data in rows 1 to 5.
            .Rows.Count = mdtHSKPMaidIns.Rows.Count + 1
            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor

            Dim rg As C1.Win.C1FlexGrid.CellRange
            Dim iRow As Integer

            'FIX COLUMN 
            rg = Me.grdMaidInst.GetCellRange(0, eColumns.Room, 0, eColumns.ExtraTwo)
            ' The styled range is row 0 only, from Room to ExtraTwo. The hidden ID column is left
            ' out.
            rg.StyleNew.BackColor = Utility.GridHeaderBkgrColor
            rg.StyleNew.ForeColor = Utility.GridHeaderTextColor
            rg.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            rg.StyleNew.WordWrap = True

            rg = Me.grdMaidInst.GetCellRange(1, eColumns.Room, Me.grdMaidInst.Rows.Count - 1, eColumns.ExtraTwo)
            .Cols(eColumns.HSKPMaidAssignmentID).StyleNew.BackColor = Utility.GridFrozenColColor
            ' The column stays in the grid while hidden because the AfterEdit handler reads the
            ' assignment ID from it to find the table row.
            .Cols(eColumns.HSKPMaidAssignmentID).Visible = False

            .Cols(eColumns.Room).Width = 60
            .Cols(eColumns.Room).StyleNew.BackColor = Utility.GridFrozenColColor
            .Cols(eColumns.Room).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .Cols(eColumns.Status).Width = 55
            .Cols(eColumns.Status).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(eColumns.Status).StyleNew.BackColor = Utility.GridFrozenColColor

            .Cols(eColumns.Maid).Width = 95
            .Cols(eColumns.Maid).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(eColumns.Maid).StyleNew.BackColor = Utility.GridFrozenColColor

            .Cols(eColumns.Service).Width = 50
            .Cols(eColumns.Service).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(eColumns.Service).StyleNew.BackColor = Utility.GridFrozenColColor

            .Cols(eColumns.Instructions).Width = 190
            .Cols(eColumns.Instructions).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .Cols(eColumns.Rate).Width = 45
            .Cols(eColumns.Rate).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(eColumns.Rate).StyleNew.BackColor = Utility.GridFrozenColColor

            .Cols(eColumns.Adults_Kid).Width = 45
            .Cols(eColumns.Adults_Kid).StyleNew.BackColor = Utility.GridFrozenColColor

            .Cols(eColumns.Arrival).Width = 74
            ' The short date format takes effect only because the loop below stores real Date
            ' values in this column. Empty cells are left blank.
            .Cols(eColumns.Arrival).Format = VM_Date.VM_DateInfo.dtShortFormat
            .Cols(eColumns.Arrival).StyleNew.BackColor = Utility.GridFrozenColColor
            .Cols(eColumns.Arrival).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .Cols(eColumns.Departure).Width = 84
            .Cols(eColumns.Departure).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(eColumns.Departure).Format = VM_Date.VM_DateInfo.dtShortFormat
            .Cols(eColumns.Departure).StyleNew.BackColor = Utility.GridFrozenColColor
            .Cols(eColumns.Departure).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .Cols(eColumns.ExtraOne).Width = 80
            .Cols(eColumns.ExtraOne).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(eColumns.ExtraOne).StyleNew.BackColor = Utility.GridFrozenColColor

            .Cols(eColumns.ExtraTwo).Width = 80
            .Cols(eColumns.ExtraTwo).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(eColumns.ExtraTwo).StyleNew.BackColor = Utility.GridFrozenColColor

            Me.grdMaidInst(0, eColumns.HSKPMaidAssignmentID) = ""
            Me.grdMaidInst(0, eColumns.Room) = m_sMsg_ROOM
            Me.grdMaidInst(0, eColumns.Status) = m_sMsg_STATUS
            Me.grdMaidInst(0, eColumns.Maid) = m_sMsg_HOUSEKEEPER
            Me.grdMaidInst(0, eColumns.Service) = m_sMsg_SVRC
            Me.grdMaidInst(0, eColumns.Instructions) = m_sMsg_INST
            Me.grdMaidInst(0, eColumns.Rate) = m_sMsg_RATE
            Me.grdMaidInst(0, eColumns.Adults_Kid) = m_sMsg_ADLT
            Me.grdMaidInst(0, eColumns.Arrival) = m_sMsg_ARRIVED
            Me.grdMaidInst(0, eColumns.Departure) = m_sMsg_DEPARTURE
            Me.grdMaidInst(0, eColumns.ExtraOne) = m_sMsg_EXTRA1
            Me.grdMaidInst(0, eColumns.ExtraTwo) = m_sMsg_EXTRA2

            ' Word wrap in the caption style plus this taller row leaves space for captions that
            ' wrap onto a second line.
            .Rows(0).Height = 30

            ' Table row iRow goes to grid row iRow + 1, below the caption row. Each nullable field
            ' becomes an empty string when it is DBNull. The ID is converted without a null check,
            ' so every row must carry one.
            For iRow = 0 To mdtHSKPMaidIns.Rows.Count - 1
                Me.grdMaidInst(iRow + 1, eColumns.HSKPMaidAssignmentID) = CInt(mdtHSKPMaidIns.Rows(iRow).Item("HSKPMaidAssignmentID"))
                If mdtHSKPMaidIns.Rows(iRow).Item("Room") Is DBNull.Value Then
                    Me.grdMaidInst(iRow + 1, eColumns.Room) = ""
                Else
                    Me.grdMaidInst(iRow + 1, eColumns.Room) = CStr(mdtHSKPMaidIns.Rows(iRow).Item("Room"))
                End If
                If mdtHSKPMaidIns.Rows(iRow).Item("Status") Is DBNull.Value Then
                    Me.grdMaidInst(iRow + 1, eColumns.Status) = ""
                Else
                    Me.grdMaidInst(iRow + 1, eColumns.Status) = CStr(mdtHSKPMaidIns.Rows(iRow).Item("Status"))
                End If
                If mdtHSKPMaidIns.Rows(iRow).Item("Maid") Is DBNull.Value Then
                    Me.grdMaidInst(iRow + 1, eColumns.Maid) = ""
                Else
                    Me.grdMaidInst(iRow + 1, eColumns.Maid) = CStr(mdtHSKPMaidIns.Rows(iRow).Item("Maid"))
                End If
                If mdtHSKPMaidIns.Rows(iRow).Item("Service") Is DBNull.Value Then
                    Me.grdMaidInst(iRow + 1, eColumns.Service) = ""
                Else
                    Me.grdMaidInst(iRow + 1, eColumns.Service) = CStr(mdtHSKPMaidIns.Rows(iRow).Item("Service"))
                End If
                If mdtHSKPMaidIns.Rows(iRow).Item("SpecialInst") Is DBNull.Value Then
                    Me.grdMaidInst(iRow + 1, eColumns.Instructions) = ""
                Else
                    Me.grdMaidInst(iRow + 1, eColumns.Instructions) = CStr(mdtHSKPMaidIns.Rows(iRow).Item("SpecialInst"))
                End If
                If mdtHSKPMaidIns.Rows(iRow).Item("Rate") Is DBNull.Value Then
                    Me.grdMaidInst(iRow + 1, eColumns.Rate) = ""
                Else
                    Me.grdMaidInst(iRow + 1, eColumns.Rate) = CStr(mdtHSKPMaidIns.Rows(iRow).Item("Rate"))
                End If
                ' The table's AC field feeds the Adults_Kid column.
                If mdtHSKPMaidIns.Rows(iRow).Item("AC") Is DBNull.Value Then
                    Me.grdMaidInst(iRow + 1, eColumns.Adults_Kid) = ""
                Else
                    Me.grdMaidInst(iRow + 1, eColumns.Adults_Kid) = CStr(mdtHSKPMaidIns.Rows(iRow).Item("AC"))
                End If
                If mdtHSKPMaidIns.Rows(iRow).Item("ArrivalDate") Is DBNull.Value Then
                    Me.grdMaidInst(iRow + 1, eColumns.Arrival) = ""
                Else
                    ' Stored as a Date rather than text so that the column's date Format applies.
                    Me.grdMaidInst(iRow + 1, eColumns.Arrival) = CDate(mdtHSKPMaidIns.Rows(iRow).Item("ArrivalDate"))
                End If
                If mdtHSKPMaidIns.Rows(iRow).Item("DepartureDate") Is DBNull.Value Then
                    Me.grdMaidInst(iRow + 1, eColumns.Departure) = ""
                Else
                    Me.grdMaidInst(iRow + 1, eColumns.Departure) = CDate(mdtHSKPMaidIns.Rows(iRow).Item("DepartureDate"))
                End If
                If mdtHSKPMaidIns.Rows(iRow).Item("ExtraOne") Is DBNull.Value Then
                    Me.grdMaidInst(iRow + 1, eColumns.ExtraOne) = ""
                Else
                    Me.grdMaidInst(iRow + 1, eColumns.ExtraOne) = CStr(mdtHSKPMaidIns.Rows(iRow).Item("ExtraOne"))
                End If
                If mdtHSKPMaidIns.Rows(iRow).Item("ExtraTwo") Is DBNull.Value Then
                    Me.grdMaidInst(iRow + 1, eColumns.ExtraTwo) = ""
                Else
                    Me.grdMaidInst(iRow + 1, eColumns.ExtraTwo) = CStr(mdtHSKPMaidIns.Rows(iRow).Item("ExtraTwo"))
                End If
            Next
            ' Every visible column except Instructions is locked. That makes Instructions the only
            ' editable column, which matches the column that AfterEdit and KeyPressEdit act on.
            .Cols(eColumns.Room).AllowEditing = False
            .Cols(eColumns.Status).AllowEditing = False
            .Cols(eColumns.Maid).AllowEditing = False
            .Cols(eColumns.Service).AllowEditing = False
            .Cols(eColumns.Rate).AllowEditing = False
            .Cols(eColumns.Adults_Kid).AllowEditing = False
            .Cols(eColumns.Arrival).AllowEditing = False
            .Cols(eColumns.Departure).AllowEditing = False
            .Cols(eColumns.ExtraOne).AllowEditing = False
            .Cols(eColumns.ExtraTwo).AllowEditing = False

        End With
    End Sub

    ''' <summary>
    ''' Only edits to the instructions column are handled. The new text is saved to the data store
    ''' at once rather than being held until the form closes.
    ''' </summary>
    Private Sub grdMaidInst_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdMaidInst.AfterEdit
        If (e.Col = eColumns.Instructions) Then
            ' The table row is found through the hidden ID column, so the grid rows may be in any order.
            mdtHSKPMaidIns.Select("HSKPMaidAssignmentID = " & CInt(Me.grdMaidInst.GetData(e.Row, eColumns.HSKPMaidAssignmentID)))(0).Item("SpecialInst") = CStr(Me.grdMaidInst.GetData(e.Row, e.Col))
            ' The whole table is passed to UpdateDT. AcceptChanges then clears the row states, so
            ' the closing handler finds nothing left to save for this edit.
            HSKP.UpdateDT(mdtHSKPMaidIns)
            mdtHSKPMaidIns.AcceptChanges()
        End If

    End Sub

    ''' <summary>
    ''' GetChanges returns Nothing when no row was added, changed or deleted since the last
    ''' AcceptChanges. In that case nothing is saved; otherwise the full table is saved and
    ''' accepted.
    ''' </summary>
    Private Sub frmHSKP_RooAssMai_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        Dim dt As DataTable
        dt = mdtHSKPMaidIns.GetChanges
        If dt Is Nothing Then
        Else
            HSKP.UpdateDT(mdtHSKPMaidIns)
            mdtHSKPMaidIns.AcceptChanges()
        End If
    End Sub

    Private Sub grdMaidInst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaidInst.Click
    End Sub

    ''' <summary>
    ''' Limits the length of text typed into the instructions editor. Keys that end or cancel an
    ''' edit are left alone.
    ''' </summary>
    Private Sub grdMaidInst_KeyPressEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles grdMaidInst.KeyPressEdit
        Dim t1Cols As TextBox
        Dim iColumn, i As Integer
        Dim Coll As New Collection
        Dim bEscapeKey As Boolean

        ' Character codes for Enter, Tab and Escape, the keys that leave the editor.
        Coll.Add(13)
        Coll.Add(9)
        Coll.Add(27)

        bEscapeKey = False

        ' Collection indexes start at 1. The loop sets the flag when the pressed key matches any
        ' of the three codes.
        For i = 1 To Coll.Count
            If Coll(i) = Asc(e.KeyChar) Then
                bEscapeKey = True
                Exit For
            End If
        Next i

        ' The active cell editor is assumed to be a TextBox. Any other editor type makes this
        ' assignment fail.
        t1Cols = Me.grdMaidInst.Editor

        iColumn = e.Col
        Select Case iColumn
            Case eColumns.Instructions
                ' The limit is reapplied on every ordinary keystroke. For example, once 30
                ' characters are in the editor, further typing adds nothing. Text already longer
                ' than 30 characters before editing is not cut.
                If Not bEscapeKey Then t1Cols.MaxLength = 30

        End Select

    End Sub

#End Region

End Class
