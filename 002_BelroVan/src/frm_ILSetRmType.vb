' Maps room types from RoomTypeConfig (rows with IncludeInOcc = 1) to InnLink room type records,
' edited in a C1FlexGrid. Load builds the room type list and lays out the grid, then
' PopulateRoomTypes fills it from GetILRoomTypes(0). AfterEdit marks changed rows in hidden column
' 9 and gives new rows the ID -1 in hidden column 0, and ApplyRoomTypes later reads both markers.
' OK inserts or updates the flagged rows through one UpdateTable call. Unassign saves pending
' edits, deletes one record with its dependencies, and reloads the grid. With Option Compare Text,
' string comparisons in this file ignore case.
Option Compare Text

Imports BelroVan.Business
Imports System.Collections.Specialized
Imports C1.Win.C1FlexGrid

Public Class frm_ILSetRmType
    Inherits System.Windows.Forms.Form
    Private mdtILRT As New DataTable
    Private mInsertPlanCodeID As Integer
    ''' <summary>
    ''' PopulateRoomTypes clears this flag while it writes cells, and AfterEdit flags rows only
    ''' while it is True.
    ''' </summary>
    Private m_bFormLoaded As Boolean
    Private m_iSelected_ILRTID As Integer
    Private m_bGaveWarning As Boolean
    Private m_bChangesApplied As Boolean
    Private m_aCmdList As New ArrayList
    ''' <summary>
    ''' Holds ComboArray items whose ID and Description pairs become column 1's data map. It must be
    ''' loaded before PopulateRoomTypes, which loops over it.
    ''' </summary>
    Private marrRoomType As ArrayList

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frm_ILSetRmType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        m_iSelected_ILRTID = -1
        m_bFormLoaded = False

        marrRoomType = BelroVan.Business.Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "IncludeInOcc = 1", "RoomType", True)

        SetupGrid()
        m_bFormLoaded = True

        PopulateRoomTypes()

    End Sub
    ''' <summary>
    ''' Set by grdILRT_RowColChange to the column 3 value of the current row when the cursor enters
    ''' that column.
    ''' </summary>
    Private sOldRoomType As String

    ''' <summary>
    ''' Column layout: 0 is the hidden IL_RoomTypeID (-1 marks a row not yet saved), 1 is the VM
    ''' room type ID shown through a data map, 2 is a read-only room count, 3 to 6 are editable
    ''' InnLink fields, and 9 is a hidden changed flag.
    ''' </summary>
    Private Sub SetupGrid()
        With grdILRT
            .Clear()
            .Rows.Count = 1
            .Cols(0).AllowEditing = False
            .Cols(0).Visible = False
            .Cols(1).AllowEditing = True
            .Cols(2).AllowEditing = False
            .Cols(3).AllowEditing = True
            .Cols(4).AllowEditing = True
            .Cols(5).AllowEditing = True
            .Cols(6).AllowEditing = True
            .Cols(7).Visible = False
            .Cols(8).AllowEditing = False
            .Cols(8).Visible = False
            .Cols(9).Visible = False

            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter

            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            .Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .Cols(4).TextAlign = TextAlignEnum.CenterCenter
            .Cols(5).TextAlign = TextAlignEnum.CenterCenter
            .Cols(6).TextAlign = TextAlignEnum.RightCenter

        End With
        PaintGrid(grdILRT, 0, 1, 0, grdILRT.Cols.Count - 1, -1, -1, -1, -1)


        grdILRT.Cols(1).Width = 120
        grdILRT.Cols(2).Width = 110
        grdILRT.Cols(3).Width = 120
        grdILRT.Cols(4).Width = 120
        grdILRT.Cols(5).Width = 120
        grdILRT.Cols(6).Width = 120

        ' These captions are replaced by the longer ones PopulateRoomTypes writes into row 0.
        grdILRT(0, 1) = "VM RT"
        grdILRT(0, 2) = "# RMS"
        grdILRT(0, 3) = "IL RT"
        grdILRT(0, 4) = "IL QUALIFIER"
        grdILRT(0, 5) = "MEAL"
        grdILRT(0, 6) = "MAX GUESTS"
        grdILRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdILRT.ShowSortPosition = ShowSortPositionEnum.CellStyle

    End Sub

    Private Sub PopulateRoomTypes()
        Dim I As Integer

        mdtILRT.Clear()

        mdtILRT = BelroVan.Business.InnLink.GetILRoomTypes(0)

        Dim iRow As Integer = 0

        With grdILRT
            .Clear(ClearFlags.Content)
            ' Row 0 is the header and row 1 starts blank. Each record adds one row but is written
            ' one row above it. With 3 records the grid ends with rows 0 to 4: data in rows 1 to 3
            ' and row 4 left empty for a new entry.
            .Rows.Count = 2
            .Item(0, 1) = "VM Room Type"
            .Item(0, 2) = "# RMS"
            .Item(0, 3) = "IL Room Type"
            .Item(0, 4) = "IL Qualifier"
            .Item(0, 5) = "MEAL"
            .Item(0, 6) = "MAX GUESTS"

            m_bFormLoaded = False

            While iRow < mdtILRT.Rows.Count
                .Rows.Add()

                .Item(iRow + 1, 0) = CInt(mdtILRT.Rows(iRow)("IL_RoomTypeID"))
                .Item(iRow + 1, 1) = CInt(mdtILRT.Rows(iRow)("VM_RoomTypeID"))
                .Item(iRow + 1, 2) = CInt(mdtILRT.Rows(iRow)("TotalNumberRooms"))
                .Item(iRow + 1, 3) = CStr(mdtILRT.Rows(iRow)("IL_RoomType"))
                .Item(iRow + 1, 4) = CStr(mdtILRT.Rows(iRow)("RoomQualifier"))
                .Item(iRow + 1, 5) = CStr(mdtILRT.Rows(iRow)("MealCode"))
                .Item(iRow + 1, 6) = CInt(mdtILRT.Rows(iRow)("MaxAdults"))
                ' Loaded rows start unflagged, so ApplyRoomTypes ignores them unless the user
                ' edits them.
                .Item(iRow + 1, 9) = False
                iRow = iRow + 1
            End While
            .Cols(5).AllowEditing = True
            .Cols(6).AllowEditing = True

            If .Visible = False Then .Visible = True
            If .Enabled = False Then .Enabled = True

            'GENERATE THE DATAMAP
            Dim dm As New ListDictionary()
            Dim sRTDescription As String
            For I = 0 To marrRoomType.Count - 1
                sRTDescription = DirectCast(marrRoomType.Item(I), ComboArray).Description
                dm.Add(DirectCast(marrRoomType.Item(I), ComboArray).ID, sRTDescription)
            Next
            .Cols(1).DataMap = dm
        End With


        m_bFormLoaded = True
    End Sub

    Private Sub grdILRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILRT.AfterEdit
        ' A saved ID is kept. An ID of 0 or blank becomes -1, so ApplyRoomTypes inserts the row as
        ' a new record.
        If m_bFormLoaded = True Then
            With grdILRT
                .Item(e.Row, 9) = True
                If IsNumeric(.Item(e.Row, 0)) Then
                    If CInt(.Item(e.Row, 0)) = 0 Then
                        .Item(e.Row, 0) = -1
                    End If
                ElseIf .Item(e.Row, 0) = "" Then
                    .Item(e.Row, 0) = -1
                End If
            End With
        End If

        If Me.Visible Then
            Dim i As Integer
            ' The edited row's room type is compared with every other grid row. On the first match
            ' the user is warned and the cell is cleared.
            If e.Col = 1 Then
                For i = 1 To grdILRT.Rows.Count - 1
                    If e.Row <> i AndAlso grdILRT.Item(e.Row, 1) = grdILRT.Item(i, 1) Then
                        MsgBox("Please selected diferent Room Type.", MsgBoxStyle.Exclamation, "Warning")
                        grdILRT(e.Row, 1) = ""
                        Exit For
                    End If
                Next
            End If
            ' This notice appears at most once per form.
            If e.Col = 3 Or e.Col = 4 Then
                If m_bGaveWarning = False Then
                    MsgBox("Please ensure these changes are also applied to the InnLink Member Web or your system may be adversely affected.", MsgBoxStyle.Information, "Warning")
                    m_bGaveWarning = True
                End If
            End If
        End If
        ' Editing the bottom row appends another blank row, so an empty entry row stays at the
        ' end.
        If e.Row = grdILRT.Rows.Count - 1 Then
            grdILRT.AddItem("")
        End If
    End Sub

    ''' <summary>
    ''' Reads GetILRoomTypeUpdate(0) and walks grid rows 1 to the end, touching only rows whose
    ''' column 9 is True. A flagged row with ID -1 and a numeric column 1 becomes a new DataRow. Any
    ''' other flagged row updates existing rows matched by IL_RoomTypeID. A row with ID -1 but no
    ''' room type chosen filters on IL_RoomTypeID=-1, finds nothing, and is skipped. All changes go
    ''' to the database in one UpdateTable call.
    ''' </summary>
    Private Sub ApplyRoomTypes()
        Dim dt_RoomType As New DataTable
        Dim i As Integer
        Dim drA As DataRow
        i = 1

        Dim bChanged As Boolean = False

        dt_RoomType = BelroVan.Business.InnLink.GetILRoomTypeUpdate(0)

        While i < grdILRT.Rows.Count
            If CType(grdILRT(i, 9), Boolean) = True Then
                If CInt(grdILRT(i, 0)) = -1 AndAlso IsNumeric(grdILRT(i, 1)) Then
                    drA = dt_RoomType.NewRow
                    drA("IL_RoomType") = CType(grdILRT(i, 3), String)
                    drA("RoomQualifier") = CType(grdILRT(i, 4), String)
                    drA("MealCode") = CType(grdILRT(i, 5), String)
                    ' An empty or cleared column 6 is stored as 0.
                    drA("MaxAdults") = If(IsNumeric(grdILRT(i, 6)), CType(grdILRT(i, 6), Integer), 0)
                    drA("VM_RoomTypeID") = CType(grdILRT(i, 1), Integer)
                    dt_RoomType.Rows.Add(drA)
                    bChanged = True
                Else
                    ' The filter is built from the grid ID, and only current rows are searched.
                    ' Every matching row gets the grid values.
                    Dim dv As New DataView(dt_RoomType, "IL_RoomTypeID=" & CType(grdILRT(i, 0), String), "IL_RoomTypeID", DataViewRowState.CurrentRows)
                    For Each row As DataRowView In dv
                        'Here you are editing the datarow from the dataview
                        row.BeginEdit()
                        row("IL_RoomType") = CType(grdILRT(i, 3), String)
                        row("RoomQualifier") = CType(grdILRT(i, 4), String)
                        row("MealCode") = CType(grdILRT(i, 5), String)
                        row("MaxAdults") = CType(grdILRT(i, 6), String)
                        ' A non-numeric column 1 leaves the stored VM room type unchanged.
                        If IsNumeric(grdILRT(i, 1)) Then row("VM_RoomTypeID") = CType(grdILRT(i, 1), Integer)
                        row.EndEdit()
                        bChanged = True
                    Next
                End If
            End If
            i = i + 1
        End While

        ' When no row was flagged, nothing is sent. AcceptChanges after saving resets the row
        ' states.
        If bChanged = True Then
            BelroVan.Business.InnLink.UpdateTable(dt_RoomType)
            dt_RoomType.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Closes without ApplyRoomTypes, so grid edits are discarded.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The hover buttons swap between the _B image on enter and the _G image on leave, both taken
    ''' from frmSAM_pic.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' Moving focus off the grid first finishes any cell still being edited, so AfterEdit flags
        ' it before ApplyRoomTypes reads the grid.
        btnFocus.Focus()
        ApplyRoomTypes()

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Acts only when the cursor is in column 1 on a row with a saved ID above 0. The confirmation
    ''' defaults to No.
    ''' </summary>
    Private Sub pbUnassign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbUnassign.Click
        If grdILRT.Col = 1 Then
            If CInt(grdILRT(grdILRT.Row, 0)) > 0 Then
                If MsgBox("Remove All discounts associated with " & Trim(grdILRT(grdILRT.Row, 3)) & " - " & Trim(grdILRT(grdILRT.Row, 4)) & "?", MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim drA As DataRow
                    Dim dtB As DataTable
                    ' Pending edits are saved first because PopulateRoomTypes at the end rebuilds
                    ' the grid from the database, which would drop unsaved changes.
                    ApplyRoomTypes()
                    ' Dependent records are removed before the room type record itself is read by
                    ' ID and deleted.
                    BelroVan.Business.InnLink.RemoveILRoomTypeDependencies(CInt(grdILRT(grdILRT.Row, 0)), 0)
                    dtB = BelroVan.Business.InnLink.GetILRoomTypeUpdate(CInt(grdILRT(grdILRT.Row, 0)))
                    For Each drA In dtB.Rows
                        drA.Delete()
                    Next

                    BelroVan.Business.InnLink.UpdateTable(dtB)
                    dtB.AcceptChanges()
                    ' The row is reset to an unsaved, unflagged state, and the reload that follows
                    ' then rebuilds every row from the database.
                    grdILRT(grdILRT.Row, 0) = -1
                    grdILRT(grdILRT.Row, 3) = ""
                    grdILRT(grdILRT.Row, 4) = ""
                    grdILRT(grdILRT.Row, 5) = 1
                    grdILRT(grdILRT.Row, 6) = 2
                    grdILRT(grdILRT.Row, 9) = False

                    PopulateRoomTypes()

                End If
            End If
        End If
    End Sub

    Private Sub grdILRT_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdILRT.RowColChange
        If grdILRT.Col = 3 Then
            sOldRoomType = grdILRT(grdILRT.Row, grdILRT.Col)
        End If
    End Sub

    Private Sub grdILRT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdILRT.Click
    End Sub
End Class
