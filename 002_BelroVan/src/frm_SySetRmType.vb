' Maps local room types, picked from the RoomTypeConfig lookup, to a SynXis room type, qualifier,
' meal code and maximum guests in an editable C1FlexGrid, and writes that mapping back through the
' SynXis business calls. Load builds the lookup list, lays out the grid and fills it from
' GetSyRoomTypes. Each user edit flags its row in hidden column 9, and OK passes every flagged row
' to ApplyRoomTypes as an insert or an update. Unassign saves pending edits, deletes the saved
' mapping and its dependencies, then reloads the grid. Option Compare Text makes the grid's
' duplicate checks case-insensitive, so "dlx" and "DLX" clash.
Option Compare Text

Imports System.Windows.Forms.DialogResult
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports BelroVan.Business

Public Class frm_SySetRmType
    ''' <summary>
    ''' The caption and message texts are public fields read each time a header or message box is
    ''' built, so changing them before Load changes what the user sees.
    ''' </summary>
    Public m_sMsg_5_UC_VM_RT As String = "VM RT"
    Public m_sMsg_5_UC_N_RMS As String = "# RMS"
    Public m_sMsg_5_UC_BW_RT As String = "BW RT"
    Public m_sMsg_12_UC_BW_QUALIFIER As String = "BW QUALIFIER"
    Public m_sMsg_4_UC_MEAL As String = "MEAL"
    Public m_sMsg_10_UC_MAX_GUESTS As String = "MAX GUESTS"
    Public m_sMsg_12_VM_Room_Type As String = "VM Room Type"
    Public m_sMsg_12_SY_Room_Type As String = "SY Room Type"
    Public m_sMsg_12_SY_Qualifier As String = "SY Qualifier"
    Public m_sMsg_44_Please_ensure_these_changes_are_also_ap As String = "Please ensure these changes are also applied"
    Public m_sMsg_66_to_the_Synxis_Member_Web_or_your_system As String = "to the Synxis Member Web or your system may be adversely affected."
    Public m_sMsg_7_Warning As String = "Warning"
    Public m_sMsg_36_Remove_All_discounts_associated_with As String = "Remove All discounts associated with"
    Public m_sMsg_69_Please_enter_other_Room_Type_Because_t As String = "Please enter other Room Type, Because this is exist for BelroVan!"
    Public m_sMsg_26_Please_enter_a_valid_code As String = "Please enter a valid code!"
    Public m_sMsg_69_Please_enter_other_code_Because_this_i As String = "Please enter other code, Because this is exist for SynXis Member Web!"


    ''' <summary>
    ''' Holds the rows from GetSyRoomTypes(0); it is only read to fill the grid, and saving goes
    ''' through a separately fetched update table.
    ''' </summary>
    Dim mdtSYRT As New DataTable
    Dim mInsertPlanCodeID As Integer
    ''' <summary>
    ''' Gates the change flagging in the AfterEdit handler; it is false while the grid is being
    ''' rebuilt.
    ''' </summary>
    Dim m_bFormLoaded As Boolean
    Dim m_iSelected_SYRTID As Integer
    ''' <summary>
    ''' Makes sure the SynXis warning about room type and qualifier edits appears at most once for
    ''' each open of the form.
    ''' </summary>
    Dim m_bGaveWarning As Boolean
    Dim m_bChangesApplied As Boolean
    Dim m_aCmdList As New ArrayList
    Private marrRoomType As ArrayList
    ''' <summary>
    ''' Value of the current cell when the user entered column 1 or 3, used to restore a rejected
    ''' edit; both columns share this one variable.
    ''' </summary>
    Dim sOldRoomType As String

    Private Sub frm_SySetRmType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_iSelected_SYRTID = -1
        m_bFormLoaded = False

        ' The lookup must exist before PopulateRoomTypes, which turns it into the DataMap for
        ' column 1; only room types with IncludeInOcc = 1 are offered.
        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "IncludeInOcc = 1", "RoomType", True)
        SetupGrid()

        m_bFormLoaded = True

        PopulateRoomTypes()

        ' PopulateRoomTypes leaves at least a header and one row, so row 1 exists here; its column
        ' 1 value seeds the restore value before any RowColChange has fired.
        If grdSyRT.Rows.Count > 0 Then
            sOldRoomType = grdSyRT.Item(1, 1)
        End If
    End Sub

    Private Sub SetupGrid()
        ' Column layout used throughout: 0 is the hidden SY_RoomTypeID, 1 the local room type ID,
        ' 2 the room count, 3 the SY room type, 4 the qualifier, 5 the meal code, 6 max adults,
        ' and 9 the hidden changed flag.
        grdSyRT.Clear()
        grdSyRT.Rows.Count = 1

        grdSyRT.Cols(0).AllowEditing = False
        grdSyRT.Cols(0).Visible = False
        grdSyRT.Cols(1).AllowEditing = True
        grdSyRT.Cols(2).AllowEditing = False
        grdSyRT.Cols(3).AllowEditing = True
        grdSyRT.Cols(4).AllowEditing = True
        grdSyRT.Cols(5).AllowEditing = True
        grdSyRT.Cols(6).AllowEditing = True
        grdSyRT.Cols(7).Visible = False
        grdSyRT.Cols(8).AllowEditing = False
        grdSyRT.Cols(8).Visible = False
        grdSyRT.Cols(9).Visible = False

        grdSyRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSyRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSyRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSyRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSyRT.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSyRT.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter

        grdSyRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdSyRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdSyRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdSyRT.Cols(4).TextAlign = TextAlignEnum.CenterCenter
        grdSyRT.Cols(5).TextAlign = TextAlignEnum.CenterCenter
        grdSyRT.Cols(6).TextAlign = TextAlignEnum.RightCenter


        ' PopulateRoomTypes rewrites row 0 with its own captions after clearing content, so
        ' columns 1, 3 and 4 show those labels rather than the ones set below.
        PaintGrid(grdSyRT, 0, 1, 0, grdSyRT.Cols.Count - 1, -1, -1, -1, -1)

        grdSyRT.Cols(1).Width = 120
        grdSyRT.Cols(2).Width = 110
        grdSyRT.Cols(3).Width = 120
        grdSyRT.Cols(4).Width = 120
        grdSyRT.Cols(5).Width = 120
        grdSyRT.Cols(6).Width = 120

        grdSyRT.Item(0, 1) = m_sMsg_5_UC_VM_RT ' VM RT
        grdSyRT.Item(0, 2) = m_sMsg_5_UC_N_RMS ' # RMS
        grdSyRT.Item(0, 3) = m_sMsg_5_UC_BW_RT ' BW RT
        grdSyRT.Item(0, 4) = m_sMsg_12_UC_BW_QUALIFIER ' BW QUALIFIER
        grdSyRT.Item(0, 5) = m_sMsg_4_UC_MEAL ' MEAL
        grdSyRT.Item(0, 6) = m_sMsg_10_UC_MAX_GUESTS ' MAX GUESTS


        grdSyRT.AllowSorting = AllowSortingEnum.Free
        grdSyRT.ShowSortPosition = ShowSortPositionEnum.Subtle
    End Sub

    Private Sub PopulateRoomTypes()
        Dim iLoop As Integer = 0
        mdtSYRT.Clear()

        mdtSYRT = SynXis.GetSyRoomTypes(0)
        grdSyRT.Clear(ClearFlags.Content)
        ' Header plus one blank row; each loop pass adds a row but writes into row iLoop + 1, so
        ' one blank row always stays at the bottom for a new mapping. With 3 mappings: Rows.Count
        ' ends at 5, data in rows 1 to 3, row 4 empty.
        grdSyRT.Rows.Count = 2

        grdSyRT.Item(0, 1) = m_sMsg_12_VM_Room_Type ' VM Room Type
        grdSyRT.Item(0, 2) = m_sMsg_5_UC_N_RMS ' # RMS
        grdSyRT.Item(0, 3) = m_sMsg_12_SY_Room_Type ' SY Room Type
        grdSyRT.Item(0, 4) = m_sMsg_12_SY_Qualifier ' SY Qualifier
        grdSyRT.Item(0, 5) = m_sMsg_4_UC_MEAL ' MEAL
        grdSyRT.Item(0, 6) = m_sMsg_10_UC_MAX_GUESTS ' MAX GUESTS


        ' Cleared so the AfterEdit handler does not flag rows while they are loaded.
        m_bFormLoaded = False
        Do While iLoop < mdtSYRT.Rows.Count
            grdSyRT.Rows.Add()
            grdSyRT.Item(iLoop + 1, 0) = CInt(mdtSYRT.Rows(iLoop).Item("SY_RoomTypeID"))
            grdSyRT.Item(iLoop + 1, 1) = CInt(mdtSYRT.Rows(iLoop).Item("VM_RoomTypeID"))
            grdSyRT.Item(iLoop + 1, 2) = CInt(mdtSYRT.Rows(iLoop).Item("TotalNumberRooms"))
            grdSyRT.Item(iLoop + 1, 3) = CStr(mdtSYRT.Rows(iLoop).Item("SY_RoomType"))
            grdSyRT.Item(iLoop + 1, 4) = CStr(mdtSYRT.Rows(iLoop).Item("RoomQualifier"))
            grdSyRT.Item(iLoop + 1, 5) = CStr(mdtSYRT.Rows(iLoop).Item("MealCode"))
            grdSyRT.Item(iLoop + 1, 6) = CInt(mdtSYRT.Rows(iLoop).Item("MaxAdults"))
            ' Loaded rows start unchanged, so ApplyRoomTypes skips them unless the user edits
            ' them.
            grdSyRT.Item(iLoop + 1, 9) = False
            iLoop = iLoop + 1
        Loop

        grdSyRT.Cols(5).AllowEditing = True
        grdSyRT.Cols(6).AllowEditing = True

        If Not grdSyRT.Visible Then
            grdSyRT.Visible = True
        End If

        If Not grdSyRT.Enabled Then
            grdSyRT.Enabled = True
        End If

        Dim iRoomID As Integer
        Dim sRoomText As String
        Dim oList As New Collections.Specialized.ListDictionary


        'Fill Second Column
        Dim k As Integer
        For k = 0 To marrRoomType.Count - 1
            sRoomText = CType(marrRoomType(k), ComboArray).Description
            iRoomID = CType(marrRoomType(k), ComboArray).ID
            oList.Add(iRoomID, sRoomText)
        Next k
        ' Column 1 stores the room type ID and shows its description, and its editor offers the
        ' lookup list; ApplyRoomTypes relies on the cell holding a numeric ID.
        grdSyRT.Cols(1).DataMap = oList



        m_bFormLoaded = True
    End Sub

    Private Sub grdSYRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        ' RowColEventArgs
        ' Cancel 	Gets or sets a value indicating whether the event should be canceled.
        ' Col 	Gets the column index of the cell that has been edited.
        ' Row 	Gets the row index of the cell that has been edited.

        If m_bFormLoaded Then
            ' Same flagging and one-time qualifier warning as the AfterEdit handler further down,
            ' but without its duplicate checks or its handling of new rows.
            grdSyRT.Item(e.Row, 9) = True
        End If

        If Me.Visible Then

            If ((e.Col = 3) Or (e.Col = 4)) Then
                If Not m_bGaveWarning Then
                    ' The changes you have made to qualifers may affect the way rates are synchorniized to CRS systems.
                    '   If the qualifier is changed(here)then this change should also be reflected in the Synxis Member Web, or your rates may be adversly affected
                    ' Please ensure these changes are also applied to the Synxis Member Web or your system may be adversely affected.
                    MsgBox(m_sMsg_44_Please_ensure_these_changes_are_also_ap & " " & _
                         m_sMsg_66_to_the_Synxis_Member_Web_or_your_system, _
                         MsgBoxStyle.Information + MsgBoxStyle.OkOnly, _
                         m_sMsg_7_Warning)
                    m_bGaveWarning = True
                End If

            End If
        End If

    End Sub

    Sub ApplyRoomTypes()
        ' check the grid with our dataset and update with any changes
        Dim dtChanges As New DataTable
        Dim rowIns As DataRow
        Dim iLoop As Integer = 1
        Dim bMadeChanges As Boolean = False

        ' Fetched with 0; saved rows are found in this table by SY_RoomTypeID, and new rows are
        ' added to it.
        dtChanges = SynXis.GetSyRoomTypeUpdate(0)

        ' Starts at 1 to skip the header; rows with no flag in column 9, including the untouched
        ' blank row, are ignored.
        Do While iLoop < grdSyRT.Rows.Count
            If CBool(grdSyRT.Item(iLoop, 9)) Then ' If Changed then check it
                ' A row counts as new when AfterEdit set its ID to -1 and a room type ID was
                ' picked. A flagged row with -1 but no pick falls through to the update branch and
                ' only changes table rows whose SY_RoomTypeID is -1.
                If CInt(grdSyRT.Item(iLoop, 0)) = -1 AndAlso IsNumeric(grdSyRT.Item(iLoop, 1)) Then ' This is a insert
                    rowIns = dtChanges.NewRow
                    rowIns.Item("SY_RoomType") = CStr(grdSyRT.Item(iLoop, 3))
                    rowIns.Item("RoomQualifier") = CStr(grdSyRT.Item(iLoop, 4))
                    rowIns.Item("MealCode") = CStr(grdSyRT.Item(iLoop, 5))
                    ' A blank or non-numeric guest count is stored as 0 for new rows.
                    rowIns.Item("MaxAdults") = If(IsNumeric(grdSyRT.Item(iLoop, 6)), CInt(grdSyRT.Item(iLoop, 6)), 0)
                    rowIns.Item("VM_RoomTypeID") = CInt(grdSyRT.Item(iLoop, 1))
                    dtChanges.Rows.Add(rowIns)
                    bMadeChanges = True
                Else
                    ' Filtering on the hidden ID finds the stored row or rows for this grid row;
                    ' all matches get the same values.
                    Dim dvNew As DataView = New DataView(dtChanges, "SY_RoomTypeID=" + CStr(grdSyRT.Item(iLoop, 0)), "SY_RoomTypeID", DataViewRowState.CurrentRows)
                    ' if not a new row?
                    For Each vRow As DataRowView In dvNew
                        vRow.BeginEdit()
                        ' do the updates here...
                        vRow.Item("SY_RoomType") = CStr(grdSyRT.Item(iLoop, 3))
                        vRow.Item("RoomQualifier") = CStr(grdSyRT.Item(iLoop, 4))
                        vRow.Item("MealCode") = CStr(grdSyRT.Item(iLoop, 5))
                        vRow.Item("MaxAdults") = CStr(grdSyRT.Item(iLoop, 6))
                        If IsNumeric(grdSyRT.Item(iLoop, 1)) Then vRow.Item("VM_RoomTypeID") = CInt(grdSyRT.Item(iLoop, 1))

                        vRow.EndEdit()
                        bMadeChanges = True
                    Next
                End If
            End If
            iLoop = iLoop + 1
        Loop

        ' The write happens only if at least one row was added or edited, and afterwards the rows
        ' are marked unchanged.
        If bMadeChanges Then
            SynXis.UpdateTable(dtChanges)
            dtChanges.AcceptChanges()
        End If

    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub


    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' Moving focus off the grid before reading it lets an edit still in progress finish, so
        ' its AfterEdit handling runs before ApplyRoomTypes.
        btnFocus.Focus()
        ApplyRoomTypes()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub pbUnassign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUnassign.Click
        Dim dtChanges As DataTable
        Dim iAns As Integer
        Dim row As DataRow

        ' Acts only when the room type column is selected and the row has a positive ID, that is,
        ' a mapping already stored; new rows with -1 are ignored.
        If grdSyRT.Col = 1 AndAlso CInt(grdSyRT.Item(grdSyRT.Row, 0)) > 0 Then
            ' The prompt names the row's SY room type and qualifier, and No is the default button.
            iAns = MsgBox(m_sMsg_36_Remove_All_discounts_associated_with & " " &
                  Trim(Me.grdSyRT.Item(Me.grdSyRT.Row, 3)) & " - " & Trim(Me.grdSyRT.Item(Me.grdSyRT.Row, 4)) & "?",
                  MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
            If iAns = MsgBoxResult.Yes Then
                ' Pending edits are saved first because PopulateRoomTypes at the end reloads the
                ' grid from stored data and would drop them.
                ApplyRoomTypes()

                SynXis.RemoveSYRoomTypeDependencies(CInt(grdSyRT.Item(grdSyRT.Row, 0)), 0)
                ' Fetches only the rows for this ID, marks each for deletion and writes the
                ' deletions.
                dtChanges = SynXis.GetSyRoomTypeUpdate(CInt(grdSyRT.Item(grdSyRT.Row, 0)))
                For Each row In dtChanges.Rows
                    row.Delete()
                Next
                SynXis.UpdateTable(dtChanges)
                dtChanges.AcceptChanges()

                ' The row is reset to the values of an unmapped row, then the whole grid is
                ' rebuilt from stored data.
                grdSyRT.Item(grdSyRT.Row, 0) = -1
                grdSyRT.Item(grdSyRT.Row, 3) = ""
                grdSyRT.Item(grdSyRT.Row, 4) = ""
                grdSyRT.Item(grdSyRT.Row, 5) = 1
                grdSyRT.Item(grdSyRT.Row, 6) = 2
                grdSyRT.Item(grdSyRT.Row, 9) = False

                PopulateRoomTypes()
            End If
        End If
    End Sub

    Private Sub grdSYRT_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub grdSyRT_TextChanged(sender As Object, e As EventArgs) Handles grdSyRT.TextChanged

    End Sub

    ''' <summary>
    ''' Marks the row as changed, turns a missing or zero ID into -1 so ApplyRoomTypes inserts it,
    ''' checks for duplicate room types and codes, restoring the value held before the edit when a
    ''' check fails, and keeps a blank row at the bottom.
    ''' </summary>
    Private Sub grdSyRT_AfterEdit1(sender As Object, e As RowColEventArgs) Handles grdSyRT.AfterEdit

        If m_bFormLoaded Then
            grdSyRT.Item(e.Row, 9) = True ' We've changed this row so update needs to occur
            If IsNumeric(grdSyRT.Item(e.Row, 0)) Then
                If CInt(grdSyRT.Item(e.Row, 0)) = 0 Then
                    grdSyRT.Item(e.Row, 0) = -1
                End If
            Else
                ' A fresh row added with AddItem("") has an empty ID, which compares equal to ""
                ' and so becomes -1.
                If grdSyRT.Item(e.Row, 0) = "" Then
                    grdSyRT.Item(e.Row, 0) = -1
                End If
            End If


        End If
        If Me.Visible Then

            ' A local room type may be mapped only once; the check compares against every other
            ' row, header included.
            If e.Col = 1 Then
                Dim i As Integer
                For i = 0 To grdSyRT.Rows.Count - 1
                    If i <> e.Row Then
                        If Trim(grdSyRT.Item(i, e.Col)) = Trim(grdSyRT.Item(e.Row, e.Col)) Then
                            e.Cancel = True
                            'Please enter other Room Type, Because this is exist for BelroVan!
                            MsgBox(m_sMsg_69_Please_enter_other_Room_Type_Because_t, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, m_sMsg_7_Warning)


                            ' Restores column 1 from the saved value through GetRoomTypeCon rather
                            ' than writing the saved value back directly.
                            grdSyRT.Item(e.Row, e.Col) = Business.Management.GetRoomTypeCon(sOldRoomType)
                            Exit For
                        End If
                    End If
                Next


            End If

            If ((e.Col = 3) Or (e.Col = 4)) Then
                If Not m_bGaveWarning Then
                    ' The changes you have made to qualifers may affect the way rates are synchorniized to CRS systems.
                    '   If the qualifier is changed(here)then this change should also be reflected in the Synxis Member Web, or your rates may be adversly affected
                    ' Please ensure these changes are also applied to the Synxis Member Web or your system may be adversely affected.
                    MsgBox(m_sMsg_44_Please_ensure_these_changes_are_also_ap & " " & _
                         m_sMsg_66_to_the_Synxis_Member_Web_or_your_system, _
                         MsgBoxStyle.Information + MsgBoxStyle.OkOnly, _
                         m_sMsg_7_Warning)
                    m_bGaveWarning = True
                End If

            End If

            If e.Col = 3 Then
                ' SY room type codes longer than 12 characters are rejected and the old value is
                ' put back; the duplicate check below then runs on the restored value.
                If Len(grdSyRT.Item(e.Row, e.Col)) > 12 Then
                    'Please enter a valid code!
                    MsgBox(m_sMsg_26_Please_enter_a_valid_code, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, m_sMsg_7_Warning)
                    e.Cancel = True
                    grdSyRT.Item(e.Row, e.Col) = sOldRoomType
                End If


                Dim i As Integer
                For i = 0 To grdSyRT.Rows.Count - 1
                    If i <> e.Row Then
                        ' Empty codes never count as duplicates, so several rows can have blank SY
                        ' room types.
                        If Trim(grdSyRT.Item(i, e.Col)) = Trim(grdSyRT.Item(e.Row, e.Col)) AndAlso Trim(grdSyRT.Item(i, e.Col)) <> "" Then
                            e.Cancel = True

                            'Please enter other code because this is exist for SynXis Member Web!
                            MsgBox(m_sMsg_69_Please_enter_other_code_Because_this_i, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, m_sMsg_7_Warning)
                            grdSyRT.Item(e.Row, e.Col) = sOldRoomType
                            Exit For
                        End If
                    End If
                Next
            End If

        End If

        ' Editing the last row without cancelling appends another blank row, so there is always
        ' one free row for a new mapping.
        If e.Row = grdSyRT.Rows.Count - 1 AndAlso Not e.Cancel Then
            grdSyRT.AddItem("")
        End If

    End Sub

    Private Sub grdSyRT_RowColChange(ByVal sender As Object, ByVal e As EventArgs) Handles grdSyRT.RowColChange
        ' Captures the cell value when the cursor moves onto column 1 or 3, before any edit, so
        ' AfterEdit can restore it.
        If grdSyRT.Col = 1 Or grdSyRT.Col = 3 Then
            sOldRoomType = grdSyRT.Item(grdSyRT.Row, grdSyRT.Col)
        End If
    End Sub
End Class
