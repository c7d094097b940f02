' Lets the user map VM room types to IP room type records in an editable grid, then saves the
' changes when OK is pressed. On load, the list of room types is built first, then the grid layout
' is set, then PopulateRoomTypes fills the grid from GetIPRoomTypes(0). AfterEdit marks edited
' rows in hidden column 9 and gives new rows the ID -1. ApplyRoomTypes turns those marked rows
' into inserts or updates on the table from GetIPRoomTypeUpdate. The m_bFormLoaded flag keeps
' AfterEdit from marking rows while the grid is being filled. Option Compare Text makes string
' tests such as grdILRT(e.Row, 0) = "" case-insensitive.
Option Compare Text
Imports System.Collections.Specialized


Public Class frm_IPSetRmType
   ''' <summary>
   ''' Holds the rows last loaded by PopulateRoomTypes and is replaced each time the grid is
   ''' refilled.
   ''' </summary>
   Dim mdtIPRT As New DataTable
   Dim mInsertPlanCodeID As Integer
   ''' <summary>
   ''' AfterEdit only marks rows as changed while this is True, so it is cleared while the grid is
   ''' filled from the database.
   ''' </summary>
   Dim m_bFormLoaded As Boolean
   Dim m_iSelected_IPRTID As Integer
   ''' <summary>
   ''' Set after the first edit to column 3 or 4, so the warning is shown at most once for each form
   ''' instance.
   ''' </summary>
   Dim m_bGaveWarning As Boolean
   Dim m_bChangesApplied As Boolean
   Private m_aCmdList As New ArrayList
   ''' <summary>
   ''' Room type ID and description pairs, used as the lookup for grid column 1.
   ''' </summary>
   Dim marrRoomType As ArrayList
   ''' <summary>
   ''' Takes the column 3 value whenever the current cell moves into that column.
   ''' </summary>
   Dim sOldRoomType As String
   Private Sub frm_IPSetRmType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

      m_iSelected_IPRTID = -1
      m_bFormLoaded = False

      ' Passes the filter IncludeInOcc = 1, so only those configured room types appear in the
      ' column 1 lookup.
      marrRoomType = Business.Utility.BuildComboArray("RoomTypeConfig", "RoomType", _
                                                       "RoomTypeID", "", "", "IncludeInOcc = 1", "RoomType", True)

      SetupGrid()

      m_bFormLoaded = True

      ' Must run after marrRoomType is built, because PopulateRoomTypes reads it to set the column
      ' 1 DataMap.
      PopulateRoomTypes()
   End Sub

   ''' <summary>
   ''' Column 0 is the hidden IP room type ID and column 9 is the hidden changed flag. Columns 1, 3
   ''' and 6 can be edited; column 2 is read-only.
   ''' </summary>
   Private Sub SetupGrid()
      grdILRT.Clear()
      grdILRT.Rows.Count = 1
      grdILRT.Cols(0).AllowEditing = False
      grdILRT.Cols(0).Visible = False
      grdILRT.Cols(1).AllowEditing = True
      grdILRT.Cols(2).AllowEditing = False
      grdILRT.Cols(3).AllowEditing = True
      grdILRT.Cols(4).AllowEditing = False
      grdILRT.Cols(4).Visible = False
      grdILRT.Cols(5).AllowEditing = False
      grdILRT.Cols(5).Visible = False
      grdILRT.Cols(6).AllowEditing = True
      grdILRT.Cols(7).Visible = False
      grdILRT.Cols(8).AllowEditing = False
      grdILRT.Cols(8).Visible = False
      grdILRT.Cols(9).Visible = False
      grdILRT.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
      grdILRT.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
      grdILRT.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
      grdILRT.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
      grdILRT.Cols(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
      grdILRT.Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
      grdILRT.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
      grdILRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
      grdILRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
      grdILRT.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
      grdILRT.Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
      grdILRT.Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
      PaintGrid(grdILRT, 0, 1, 0, grdILRT.Cols.Count - 1, -1, -1, -1, -1)
      grdILRT.Cols(1).Width = 120
      grdILRT.Cols(2).Width = 110
      grdILRT.Cols(3).Width = 240
      grdILRT.Cols(4).Width = 0
      grdILRT.Cols(5).Width = 0
      grdILRT.Cols(6).Width = 120
      ' PopulateRoomTypes writes its own column headers over these.
      grdILRT(0, 1) = "VM RT"
      grdILRT(0, 2) = "# RMS"
      grdILRT(0, 3) = "RC/RT"
      grdILRT(0, 4) = ""
      grdILRT(0, 5) = ""
      grdILRT(0, 6) = "MAX GUESTS"

      grdILRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
      grdILRT.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Far

   End Sub

   Private Sub PopulateRoomTypes()
      Dim iRow As Integer
      mdtIPRT.Clear()
      mdtIPRT = Business.InnPoints.GetIPRoomTypes(0)

      grdILRT.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
      ' Sets a header row plus one blank row. Each Rows.Add adds a row while data is written at
      ' iRow + 1, so one blank row stays at the bottom. For example, 3 records give 5 rows: data
      ' in rows 1 to 3, with row 4 empty for a new entry.
      grdILRT.Rows.Count = 2
      grdILRT(0, 1) = "VM Room Type"
      grdILRT(0, 2) = "# RMS"
      grdILRT(0, 3) = "RC / RT"
      grdILRT(0, 4) = ""
      grdILRT(0, 5) = ""
      grdILRT(0, 6) = "MAX GUESTS"


      m_bFormLoaded = False
      For iRow = 0 To mdtIPRT.Rows.Count - 1
         grdILRT.Rows.Add()
         grdILRT(iRow + 1, 0) = CInt(mdtIPRT.Rows(iRow).Item("IP_RoomTypeID"))
         grdILRT(iRow + 1, 1) = CInt(mdtIPRT.Rows(iRow).Item("VM_RoomTypeID"))
         grdILRT(iRow + 1, 2) = CInt(mdtIPRT.Rows(iRow).Item("TotalNumberRooms"))
         grdILRT(iRow + 1, 3) = CStr(mdtIPRT.Rows(iRow).Item("IP_RoomType"))
         grdILRT(iRow + 1, 4) = CStr(mdtIPRT.Rows(iRow).Item("RoomQualifier"))
         grdILRT(iRow + 1, 5) = CStr(mdtIPRT.Rows(iRow).Item("MealCode"))
         grdILRT(iRow + 1, 6) = CInt(mdtIPRT.Rows(iRow).Item("MaxAdults"))
         ' Marks the loaded row as unchanged, so ApplyRoomTypes skips it unless the user edits it.
         grdILRT(iRow + 1, 9) = False
      Next
      grdILRT.Cols(5).AllowEditing = True
      grdILRT.Cols(6).AllowEditing = True
      If grdILRT.Visible = False Then
         grdILRT.Visible = True
      End If
      If grdILRT.Enabled = False Then
         grdILRT.Enabled = True
      End If
      Dim j As Integer
      Dim sRoomType As String
      ' The key is the room type ID and the value is its description. A repeated ID would make Add
      ' throw.
      Dim h As New ListDictionary
      For j = 0 To marrRoomType.Count - 1
         sRoomType = CType(marrRoomType(j), Business.ComboArray).Description
         h.Add(CType(marrRoomType(j), Business.ComboArray).ID, sRoomType)
      Next
      ' The column 1 cells keep the numeric ID, but the grid shows the matching description.
      grdILRT.Cols(1).DataMap = h
      m_bFormLoaded = True
   End Sub

   Private Sub grdILRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILRT.AfterEdit
      '*************************************************************************************************
      '* Description : Called when a cell on grid has changed.
      '*************************************************************************************************
      If m_bFormLoaded Then
         grdILRT(e.Row, 9) = True
         ' A row with ID 0 or a blank ID is set to -1, which ApplyRoomTypes treats as a new record
         ' to insert.
         If IsNumeric(grdILRT(e.Row, 0)) Then
            If CInt(grdILRT(e.Row, 0)) = 0 Then
               grdILRT(e.Row, 0) = -1
            End If
         ElseIf grdILRT(e.Row, 0) = "" Then
            grdILRT(e.Row, 0) = -1
         End If
      End If
      ' Only edits to columns 3 and 4 while the form is shown trigger the message.
      If Me.Visible = True And (e.Col = 3 Or e.Col = 4) And m_bGaveWarning = False Then
         MsgBox("Please ensure these changes are also applied to the ReservIT Member Web or your system may be adversely affected.", MsgBoxStyle.Information, "Warning")
         m_bGaveWarning = True
      End If

      ' Editing the bottom row adds another blank row, so there is always an empty row for a new
      ' entry.
      If e.Row = grdILRT.Rows.Count - 1 Then
         grdILRT.AddItem("")
      End If
   End Sub

   ''' <summary>
   ''' Loads the update table with GetIPRoomTypeUpdate(0) and walks grid rows 1 and below, skipping
   ''' the header. Rows whose column 9 flag is not True are ignored; blank rows added by AddItem
   ''' have no flag, so they are skipped too. RoomQualifier and MealCode are always written as a
   ''' single space.
   ''' </summary>
   Private Sub ApplyRoomTypes()
      Dim iRow As Integer
      Dim bApplyflag As Boolean
      Dim drNewRow As DataRow
      Dim dvIPRT As DataView
      Dim drv As DataRowView

      bApplyflag = False
      Dim dtIPRT As New DataTable
      dtIPRT = Business.InnPoints.GetIPRoomTypeUpdate(0)
      For iRow = 1 To grdILRT.Rows.Count - 1
         If grdILRT(iRow, 9) Then
            ' An ID of -1 means the row was never saved, so a new DataRow is built. A non-numeric
            ' MaxAdults is stored as 0.
            If CInt(grdILRT(iRow, 0)) = -1 Then
               drNewRow = dtIPRT.NewRow
               drNewRow("VM_RoomTypeID") = CInt(grdILRT(iRow, 1))
               drNewRow("IP_RoomType") = CStr(grdILRT(iRow, 3))
               drNewRow("RoomQualifier") = " "
               drNewRow("MealCode") = " "
               drNewRow("MaxAdults") = If(IsNumeric(grdILRT(iRow, 6)), CInt(grdILRT(iRow, 6)), 0)
               dtIPRT.Rows.Add(drNewRow)
               bApplyflag = True
            Else
               ' Finds the existing record by ID. If no record matches, the loop does nothing and
               ' this row adds no change.
               dvIPRT = New DataView(dtIPRT, "IP_RoomTypeID=" & CStr(grdILRT(iRow, 0)), "IP_RoomTypeID", DataViewRowState.CurrentRows)
               For Each drv In dvIPRT
                  drv.BeginEdit()
                  drv("VM_RoomTypeID") = CInt(grdILRT(iRow, 1))
                  drv("IP_RoomType") = CStr(grdILRT(iRow, 3))
                  drv("RoomQualifier") = " "
                  drv("MealCode") = " "
                  drv("MaxAdults") = CStr(grdILRT(iRow, 6))
                  drv.EndEdit()
                  bApplyflag = True
               Next
            End If
         End If
      Next
      ' UpdateTable is called only when at least one row was inserted or edited. AcceptChanges
      ' then clears the row states.
      If bApplyflag Then
         Business.InnPoints.UpdateTable(dtIPRT)
         dtIPRT.AcceptChanges()
      End If
   End Sub

   Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
      Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.Close()
   End Sub

   ''' <summary>
   ''' The mouse-hover handlers swap button images taken from frmSAM_pic.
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
      ' Moves focus off the grid first, so a cell still being edited is most likely committed
      ' before ApplyRoomTypes reads the grid.
      btnFocus.Focus()
      ApplyRoomTypes()
      DialogResult = DialogResult.OK
      Me.Close()
   End Sub

   ''' <summary>
   ''' Works only when column 1 is the current column and the row has a saved positive ID, and only
   ''' after the user confirms.
   ''' </summary>
   Private Sub pbUnassign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUnassign.Click
      Dim dtIPRT As DataTable
      Dim dr As DataRow
      If grdILRT.Col = 1 Then
         If CInt(grdILRT(grdILRT.Row, 0)) > 0 Then
            If MsgBox("Remove All discounts associated with " & Trim(grdILRT(grdILRT.Row, 3)) & " - " & Trim(grdILRT(grdILRT.Row, 4)) & "?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = vbYes Then
               ' Saves any pending grid edits first, because PopulateRoomTypes reloads the grid
               ' from the database and would drop them.
               ApplyRoomTypes()
               Business.InnPoints.RemoveIPRoomTypeDependencies(CInt(grdILRT(grdILRT.Row, 0)), 0)
               ' Loads just this ID's records and deletes them, after their dependencies have been
               ' removed.
               dtIPRT = Business.InnPoints.GetIPRoomTypeUpdate(CInt(grdILRT(grdILRT.Row, 0)))
               For Each dr In dtIPRT.Rows
                  dr.Delete()
               Next
               Business.InnPoints.UpdateTable(dtIPRT)
               dtIPRT.AcceptChanges()
               grdILRT(grdILRT.Row, 0) = -1
               grdILRT(grdILRT.Row, 3) = ""
               grdILRT(grdILRT.Row, 4) = ""
               grdILRT(grdILRT.Row, 5) = 1
               grdILRT(grdILRT.Row, 6) = 2
               grdILRT(grdILRT.Row, 9) = False
               ' Refills the whole grid, so the cell values reset just above are replaced by
               ' whatever is now stored.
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
End Class
