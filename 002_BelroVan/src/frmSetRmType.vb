' Lists the stored two-way room-type mappings in a grid, lets the user edit the room type,
' qualifier, meal and max-guest columns on the BW side, and writes changed rows back when OK is
' pressed. Load adjusts the caption texts and lays out the grid columns. It then fills the grid
' from TwoWay.GetTWRoomType. AfterEdit marks a row as changed in hidden column 9, and
' ApplyRoomTypes later sends only those rows through TwoWay.UpdateTable. m_bFormLoaded is shared
' state that stops rows from being flagged while code is filling the grid. Unassign first saves
' pending edits, then deletes the selected mapping and its dependencies and reloads the grid.
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports C1.Win.C1FlexGrid

Public Class frmSetRmType
    ''' <summary>
    ''' Caption and prompt texts for the grid headers and message boxes. When VM_TW.IsSureStay is
    ''' true, Load rewrites the ones naming the BW side; for example "BW RT" becomes "CRS RT".
    ''' </summary>
    Public m_sMsg_VM_RT As String = "VM RT"
    Public m_sMsg_Num_RMS As String = "# RMS"
    Public m_sMsg_BW_RT As String = "BW RT"
    Public m_sMsg_BW_QUALIFIER As String = "BW QUALIFIER"
    Public m_sMsg_Please_ensure_these_chang As String = "Please ensure these changes are also applied to the Best Western Member Web or your system may be adversely affected."
    Public m_sMsg_MEAL As String = "MEAL"
    Public m_sMsg_MAX_GUESTS As String = "MAX GUESTS"
    Public m_sMsg_Warning As String = "Warning"
    Public m_sMsg_Remove_All_discounts_asso As String = "Remove All discounts associated with"

    ''' <summary>
    ''' Rows from TwoWay.GetTWRoomType; PopulateRoomTypes replaces the table on every reload.
    ''' </summary>
    Dim mdtTWRT As New DataTable
    Dim mInsertPlanCodeID As Integer
    ''' <summary>
    ''' Stays False while code writes cells, so AfterEdit does not flag rows as changed during a
    ''' fill.
    ''' </summary>
    Dim m_bFormLoaded As Boolean
    Dim m_iSelected_BWRTID As Integer
    ''' <summary>
    ''' Set after the first sync warning, so that message appears at most once per form instance.
    ''' </summary>
    Dim m_bGaveWarning As Boolean
    Dim m_bChangesApplied As Boolean
    Dim m_aCmdList As New ArrayList()

    ''' <summary>
    ''' ComboArray items (ID and description) used to build the display map for column 1.
    ''' </summary>
    Dim marrRoomType As ArrayList

    Private Sub frmSetRmType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The texts are rewritten before SetupGrid runs, because SetupGrid copies them into the
        ' header row.
        If VM_TW.IsSureStay Then
            m_sMsg_BW_RT = m_sMsg_BW_RT.Replace("BW", "CRS")
            m_sMsg_BW_QUALIFIER = m_sMsg_BW_QUALIFIER.Replace("BW", "CRS")
            m_sMsg_Please_ensure_these_chang = m_sMsg_Please_ensure_these_chang.Replace("Best Western", "CRS")
        End If

        m_iSelected_BWRTID = -1
        m_bFormLoaded = False

        ' Only RoomTypeConfig entries matching IncludeInOcc = 1 are loaded.
        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "IncludeInOcc = 1", "RoomType", True)
        Call SetupGrid()
        m_bFormLoaded = True

        ' PopulateRoomTypes clears m_bFormLoaded again for the duration of its own fill.
        PopulateRoomTypes()

    End Sub

    ''' <summary>
    ''' Column layout: 0 holds the hidden TW_RoomTypeID key, where -1 means no stored mapping.
    ''' Column 1 is the VM room type (read-only), 2 is the room count, and 3 to 6 are the editable
    ''' fields. Columns 7 to 9 are hidden, and 9 holds the changed flag read by ApplyRoomTypes.
    ''' </summary>
    Private Sub SetupGrid()
        grdTWRT.Clear()
        grdTWRT.Rows.Count = 1

        grdTWRT.Cols(0).AllowEditing = False
        grdTWRT.Cols(0).Visible = False


        grdTWRT.Cols(1).AllowEditing = False
        grdTWRT.Cols(2).AllowEditing = False
        grdTWRT.Cols(3).AllowEditing = True
        grdTWRT.Cols(4).AllowEditing = True
        grdTWRT.Cols(5).AllowEditing = True
        grdTWRT.Cols(6).AllowEditing = True
        grdTWRT.Cols(7).Visible = False
        grdTWRT.Cols(8).AllowEditing = False
        grdTWRT.Cols(8).Visible = False
        grdTWRT.Cols(9).Visible = False

        grdTWRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter

        grdTWRT.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRT.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter

        grdTWRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdTWRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdTWRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdTWRT.Cols(4).TextAlign = TextAlignEnum.CenterCenter

        grdTWRT.Cols(5).TextAlign = TextAlignEnum.CenterCenter
        grdTWRT.Cols(6).TextAlign = TextAlignEnum.RightCenter

        PaintGrid(grdTWRT, 0, 1, 0, grdTWRT.Cols.Count - 1, -1, -1, -1, -1)

        grdTWRT.Cols(1).Width = 120
        grdTWRT.Cols(2).Width = 110
        grdTWRT.Cols(3).Width = 120
        grdTWRT.Cols(4).Width = 120
        grdTWRT.Cols(5).Width = 120
        grdTWRT.Cols(6).Width = 120


        grdTWRT(0, 1) = m_sMsg_VM_RT
        grdTWRT(0, 2) = m_sMsg_Num_RMS
        grdTWRT(0, 3) = m_sMsg_BW_RT
        grdTWRT(0, 4) = m_sMsg_BW_QUALIFIER
        grdTWRT(0, 5) = m_sMsg_MEAL
        grdTWRT(0, 6) = m_sMsg_MAX_GUESTS


        ' Sorting reorders whole rows, and each row carries its own key in column 0 and its own
        ' flag in column 9, so ApplyRoomTypes still matches rows correctly after a sort.
        grdTWRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdTWRT.ShowSortPosition = ShowSortPositionEnum.Focus


    End Sub

    Private Sub PopulateRoomTypes()
        mdtTWRT.Clear()
        mdtTWRT = TwoWay.GetTWRoomType(0)

        Dim i As Integer = 0

        ' Clearing only content keeps the column settings from SetupGrid but wipes the header
        ' text, which is why the captions are written again below.
        grdTWRT.Clear(ClearFlags.Content)
        grdTWRT.Rows.Count = 1
        grdTWRT(0, 1) = m_sMsg_VM_RT
        grdTWRT(0, 2) = m_sMsg_Num_RMS
        grdTWRT(0, 3) = m_sMsg_BW_RT
        grdTWRT(0, 4) = m_sMsg_BW_QUALIFIER
        grdTWRT(0, 5) = m_sMsg_MEAL
        grdTWRT(0, 6) = m_sMsg_MAX_GUESTS

        m_bFormLoaded = False

        ' Grid row i + 1 receives table row i, because grid row 0 is the header; for example, the
        ' third record (i = 2) lands in grid row 3. Column 9 starts as False, so only later user
        ' edits mark a row.
        While i < mdtTWRT.Rows.Count
            grdTWRT.Rows.Add()
            grdTWRT(i + 1, 0) = CInt(mdtTWRT.Rows.Item(i)("TW_RoomTypeID"))
            grdTWRT(i + 1, 1) = CInt(mdtTWRT.Rows.Item(i)("VM_RoomTypeID"))
            grdTWRT(i + 1, 2) = CInt(mdtTWRT.Rows.Item(i)("TotalNumberRooms"))
            grdTWRT(i + 1, 3) = CStr(mdtTWRT.Rows.Item(i)("TW_RoomType"))
            grdTWRT(i + 1, 4) = CStr(mdtTWRT.Rows.Item(i)("RoomQualifier"))
            grdTWRT(i + 1, 5) = CStr(mdtTWRT.Rows.Item(i)("MealCode"))
            grdTWRT(i + 1, 6) = CInt(mdtTWRT.Rows.Item(i)("MaxAdults"))
            grdTWRT(i + 1, 9) = False
            i += 1
        End While

        grdTWRT.Cols(5).AllowEditing = True
        grdTWRT.Cols(6).AllowEditing = True

        If Not grdTWRT.Visible Then
            grdTWRT.Visible = True
        End If
        If Not grdTWRT.Enabled Then
            grdTWRT.Enabled = True
        End If

        Dim iRoomQty As Integer
        Dim idicRoomType As Specialized.ListDictionary
        Dim iRPID As Integer
        Dim sRoomType As String

        idicRoomType = New Specialized.ListDictionary
        ' Keys are room type IDs and values are descriptions, so column 1 stores the VM_RoomTypeID
        ' integer but displays its name. A repeated ID would make ListDictionary.Add throw.
        For iRoomQty = 0 To marrRoomType.Count - 1
            sRoomType = CType(marrRoomType.Item(iRoomQty), ComboArray).Description
            iRPID = CType(marrRoomType.Item(iRoomQty), ComboArray).ID
            idicRoomType.Add(iRPID, sRoomType)
        Next
        grdTWRT.Cols(1).DataMap = idicRoomType

        m_bFormLoaded = True
    End Sub

    Private Sub grdTWRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTWRT.AfterEdit
        ' m_bFormLoaded is False during code-driven fills, so only edits made through the grid set
        ' the flag.
        If m_bFormLoaded Then
            grdTWRT(e.Row, 9) = True

        End If

        ' The warning fires only for the room type and qualifier columns, and only while the form
        ' is shown.
        If (Me.Visible = True AndAlso (e.Col = 3 Or e.Col = 4) AndAlso m_bGaveWarning = False) Then
            'BW has chosen a new way to reference rate qualifiers in the BW standard API.  All the old ways of specifying
            'different rate qualifiers are going away. For this reason, we are spreading the message that it is important
            'to make such changes to VM's setup menu options available on the BW Member Web so the two remain in sync.
            '(Please note if you cannot see this setup menu option due to system configuration it is ok.)

            MsgBox(m_sMsg_Please_ensure_these_chang, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, m_sMsg_Warning)

            m_bGaveWarning = True
        End If
    End Sub

    ''' <summary>
    ''' Rows flagged in column 9 are turned into changes on the update table. A key of -1 adds a new
    ''' row that carries the VM_RoomTypeID. Any other key edits the matching rows, found through a
    ''' filtered DataView. Nothing is written unless at least one row changed.
    ''' </summary>
    Private Sub ApplyRoomTypes()
        Dim dtRTUpdate As DataTable = New DataTable
        Dim drRTUpdate As DataRow
        Dim i As Integer = 1
        Dim dvQF As DataView
        Dim bChanges As Boolean = False

        dtRTUpdate = TwoWay.GetTWRoomTypeUpdate(0, "", False)

        ' Starts at 1 to skip the header row.
        While i < grdTWRT.Rows.Count
            If CType(grdTWRT.Item(i, 9), Boolean) = True Then

                If CType(grdTWRT.Item(i, 0), Integer) = -1 Then
                    drRTUpdate = dtRTUpdate.NewRow()
                    drRTUpdate("TW_RoomType") = CStr(grdTWRT.Item(i, 3))
                    drRTUpdate("RoomQualifier") = CStr(grdTWRT.Item(i, 4))
                    drRTUpdate("MealCode") = CStr(grdTWRT.Item(i, 5))
                    drRTUpdate("MaxAdults") = CInt(grdTWRT.Item(i, 6))
                    drRTUpdate("VM_RoomTypeID") = CInt(grdTWRT.Item(i, 1))
                    dtRTUpdate.Rows.Add(drRTUpdate)
                    bChanges = True
                Else
                    ' If the update table has no row with this key, the view is empty and nothing
                    ' is written for this grid row.
                    dvQF = New DataView(dtRTUpdate, "TW_RoomTypeID=" & CStr(grdTWRT.Item(i, 0)), "TW_RoomTypeID",
                                        DataViewRowState.CurrentRows)
                    For Each drvCurrRow As DataRowView In dvQF
                        drvCurrRow.BeginEdit()
                        drvCurrRow("TW_RoomType") = CStr(grdTWRT.Item(i, 3))
                        drvCurrRow("RoomQualifier") = CStr(grdTWRT.Item(i, 4))
                        drvCurrRow("MealCode") = CStr(grdTWRT.Item(i, 5))
                        drvCurrRow("MaxAdults") = CStr(grdTWRT.Item(i, 6))
                        drvCurrRow.EndEdit()
                        bChanges = True
                    Next
                End If

            End If
            i = i + 1
        End While

        ' AcceptChanges marks the rows unchanged once UpdateTable has been called with them.
        If bChanges Then
            TwoWay.UpdateTable(dtRTUpdate)
            dtRTUpdate.AcceptChanges()
        End If
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hover swaps the button to its "_B" image, and leaving restores the "_G" image; the OK button
    ''' uses the same pair.
    ''' </summary>
    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' Moving focus off the grid finishes any cell still being edited, so its value and changed
        ' flag are in place before ApplyRoomTypes reads the grid.
        btnFocus.Focus()
        ApplyRoomTypes()
        Me.DialogResult = DialogResult.OK

        Me.Close()
    End Sub


    Private Sub pbUnassign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUnassign.Click
        ' Acts only when column 1 is the current column and the row has a stored key above zero;
        ' rows holding -1 have nothing stored to remove.
        If grdTWRT.Col = 1 AndAlso CInt(grdTWRT.Item(grdTWRT.Row, 0)) > 0 Then
            If MsgBox(m_sMsg_Remove_All_discounts_asso & " " & Trim(CStr(grdTWRT.Item(grdTWRT.Row, 3))) & " - " & _
                      Trim(CStr(grdTWRT.Item(grdTWRT.Row, 4))) & "?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                Dim dtSR As DataTable
                ' Pending edits are saved first, because PopulateRoomTypes at the end reloads from
                ' the store and would drop unsaved grid values.
                Call ApplyRoomTypes()
                ' Dependencies are removed before the mapping rows themselves are deleted.
                TwoWay.RemoveTWRoomTypeDependencies(CInt(grdTWRT.Item(grdTWRT.Row, 0)), 0)
                dtSR = TwoWay.GetTWRoomTypeUpdate(CInt(grdTWRT.Item(grdTWRT.Row, 0)), "", False)
                ' Delete only marks each row, and UpdateTable then sends those deletions.
                For Each drCurrRow As DataRow In dtSR.Rows
                    drCurrRow.Delete()
                Next

                TwoWay.UpdateTable(dtSR)
                dtSR.AcceptChanges()
                ' The row's key is set to -1 and its fields reset. The grid is then rebuilt from
                ' the store.
                grdTWRT.Item(grdTWRT.Row, 0) = -1
                grdTWRT.Item(grdTWRT.Row, 3) = ""
                grdTWRT.Item(grdTWRT.Row, 4) = ""
                grdTWRT.Item(grdTWRT.Row, 5) = 1
                grdTWRT.Item(grdTWRT.Row, 6) = 2
                grdTWRT.Item(grdTWRT.Row, 9) = False

                Call PopulateRoomTypes()
            End If
        End If
    End Sub

End Class
