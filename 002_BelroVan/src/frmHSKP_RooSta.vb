' Shows housekeeping room statuses as a grid of seven rooms per row and lets staff change them,
' one room by double-click or many at once by button. ShowData reloads both the full room table
' mdtRoom and the status rows mdtHSKPStatus for the maid picked in cboMaid (0 for all), then
' grdstyle redraws the grid from mdtHSKPStatus. Each change is written to mdtRoom's HskpStatus,
' logged with RoomStatusHistory_Insert, and saved through HSKP.UpdateDT followed by AcceptChanges.
' The two buttons save once after their loop and reload everything, while a double-click patches
' mdtHSKPStatus and the grid in place.
Option Compare Text
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports BelroVan.Container

Public Class frmHSKP_RooSta
    ''' <summary>
    ''' Caption of the combo entry inserted at index 0 with ID 0, which the handlers treat as every
    ''' maid.
    ''' </summary>
    Public m_sMsg_0x0000458c_ALL As String = "ALL"
    Public m_sMsg_SetALLRoomsToCLEANINSPECTED As String = "Set ALL rooms to 'CLEAN & INSPECTED'?"
    Public m_sMsg_SetONCHANGE_RoomsToCLEAN As String = "Set 'ON CHANGE' rooms to 'CLEAN'?"

    ''' <summary>
    ''' Rows drawn in the grid, read by the columns Room, StayOverFlag, CleanStatus, RoomID and
    ''' MaidID.
    ''' </summary>
    Dim mdtHSKPStatus As New DataTable
    ''' <summary>
    ''' Full room table whose HskpStatus column is the value edited and saved; looked up by RoomID.
    ''' </summary>
    Dim mdtRoom As New DataTable
    Dim mdtHSKPRooSta_maid As New DataTable

    Dim marrMaid As ArrayList

    Dim m_iGridRowCount As Integer
    Dim m_iRoomCount As Integer

    Private Sub frmHSKP_RooSta_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        ' ShowData runs before the combo is filled, so SelectedIndex is not above 0 and the first
        ' load asks for maid 0.
        ShowData()
        fillupCbo()
    End Sub

    Private Sub ShowData()
        mdtRoom = BelroVan.Business.HSKP.HSKPRooms()

        ' Index 0 is the ALL entry, so only a real maid's EmployeeID is passed; otherwise 0 is
        ' sent.
        If cboMaid.SelectedIndex > 0 Then
            mdtHSKPStatus = BelroVan.Business.HSKP.HSKPRoomStatus(CInt(cboMaid.SelectedValue))
        Else
            mdtHSKPStatus = BelroVan.Business.HSKP.HSKPRoomStatus(0)
        End If

        grdstyle()
    End Sub

    Private Sub fillupCbo()
        ' Active maids from the view, showing Name and keeping EmployeeID as the value.
        marrMaid = BelroVan.Business.Utility.BuildComboArray("vw_VM_HSKPMaid", "Name", "EmployeeID", "", "", "StatusActive=1", "", True)
        ' Putting ALL first makes every SelectedIndex = 0 check below mean no maid filter.
        marrMaid.Insert(0, New ComboArray(m_sMsg_0x0000458c_ALL, 0))

        With Me.cboMaid
            .DataSource = marrMaid
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With

        AddHandler Me.cboMaid.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
    End Sub

    Private Sub cboMaid_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMaid.SelectedIndexChanged
        ShowData()
    End Sub

    Private Sub grdstyle()
        With Me.grdRooSta
            .Clear(ClearFlags.All)
            .AllowSorting = AllowSortingEnum.None
            ' 28 columns form 7 blocks of 4: room number, stay-over flag, status letter, then a
            ' 5-wide separator; separators after the first block are tinted light blue.
            .Cols.Count = 28

            .Cols(0).Width = 57
            .Cols(1).Width = 32
            .Cols(2).Width = 32

            .Cols(3).Width = 5

            .Cols(4).Width = 57
            .Cols(5).Width = 32
            .Cols(6).Width = 32

            .Cols(7).Width = 5
            .Cols(7).StyleNew.BackColor = Color.LightBlue

            .Cols(8).Width = 57
            .Cols(9).Width = 32
            .Cols(10).Width = 32

            .Cols(11).Width = 5
            .Cols(11).StyleNew.BackColor = Color.LightBlue

            .Cols(12).Width = 57
            .Cols(13).Width = 32
            .Cols(14).Width = 32

            .Cols(15).Width = 5
            .Cols(15).StyleNew.BackColor = Color.LightBlue

            .Cols(16).Width = 57
            .Cols(17).Width = 32
            .Cols(18).Width = 32

            .Cols(19).Width = 5
            .Cols(19).StyleNew.BackColor = Color.LightBlue

            .Cols(20).Width = 57
            .Cols(21).Width = 32
            .Cols(22).Width = 32

            .Cols(23).Width = 5
            .Cols(23).StyleNew.BackColor = Color.LightBlue

            .Cols(24).Width = 57
            .Cols(25).Width = 32
            .Cols(26).Width = 32

            .Cols(27).Width = 5
            .Cols(27).StyleNew.BackColor = Color.LightBlue

            Dim style_OnChange As CellStyle = .Styles.Add("On Change")
            style_OnChange.BackColor = Color.FromArgb(CType(255, Byte), CType(192, Byte), CType(192, Byte))
            style_OnChange.TextAlign = TextAlignEnum.CenterCenter

            Dim style_C_I As CellStyle = .Styles.Add("C&I")
            style_C_I.BackColor = Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(192, Byte))
            style_C_I.TextAlign = TextAlignEnum.CenterCenter

            Dim style_Clean As CellStyle = .Styles.Add("Clean")
            style_Clean.BackColor = Utility.StatusDirtyBackColor
            style_Clean.TextAlign = TextAlignEnum.CenterCenter

            Dim rn As Integer = 0
            Dim col As Integer = 0
            Dim idx As Integer = 0
            Dim roomNo As String
            Dim stayOver As String
            Dim cleanStatus As String
            Dim oCellStyle As CellStyle
            Dim colCnt As Integer


            ' Rows are sized from 7 rooms per grid row; for 10 rooms, 10 / 7 + 1 is about 2.43 and
            ' CInt gives 2, holding 7 rooms then 3.
            colCnt = CInt(mdtHSKPStatus.Rows.Count / 7 + 1)
            .Rows.Count = colCnt

            While idx < mdtHSKPStatus.Rows.Count

                roomNo = CStr(mdtHSKPStatus.Rows(idx).Item("Room"))
                ' A flag of 1 shows O; any other value shows V.
                If mdtHSKPStatus.Rows(idx).Item("StayOverFlag") = 1 Then
                    stayOver = "O"
                Else
                    stayOver = "V"
                End If
                ' Upper-cased so lower-case letters still hit the style branches below.
                cleanStatus = UCase(mdtHSKPStatus.Rows(idx).Item("CleanStatus"))

                Dim rCellRange As CellRange
                rCellRange = CType(New CellRange, CellRange)
                rCellRange = .GetCellRange(rn, col)
                rCellRange.StyleNew.TextAlign = TextAlignEnum.CenterCenter

                .Item(rn, col) = roomNo
                .Item(rn, col + 1) = stayOver
                .Item(rn, col + 2) = cleanStatus

                Dim rCellRange2 As CellRange
                rCellRange2 = CType(New CellRange, CellRange)
                rCellRange2 = .GetCellRange(rn, col)

                If cleanStatus = "D" Then 'type 1
                    oCellStyle = .Styles("On Change")
                    rCellRange2.Style = oCellStyle
                    rCellRange2.StyleNew.TextAlign = TextAlignEnum.CenterCenter

                ElseIf cleanStatus = "I" Then 'type 2
                    oCellStyle = .Styles("C&I")
                    rCellRange2.Style = oCellStyle
                    rCellRange2.StyleNew.TextAlign = TextAlignEnum.CenterCenter

                ElseIf cleanStatus = "C" Then 'type 3
                    oCellStyle = .Styles("Clean")
                    rCellRange2.Style = oCellStyle
                    rCellRange2.StyleNew.TextAlign = TextAlignEnum.CenterCenter

                End If

                idx = idx + 1
                ' Each room takes one 4-column block; when col reaches 28 after the seventh room
                ' it wraps to column 0 of the next row, so room index 7 lands at row 1, col 0.
                col = col + 4
                If col = 28 Then
                    col = 0
                    rn = rn + 1
                End If

            End While

        End With
    End Sub

    Private Sub grdRooSta_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRooSta.DoubleClick

        ' Only the room-number columns 0, 4, 8, ... 24 react to a double-click.
        If grdRooSta.Col = 0 OrElse grdRooSta.Col = 4 OrElse _
           grdRooSta.Col = 8 OrElse grdRooSta.Col = 12 OrElse _
           grdRooSta.Col = 16 OrElse grdRooSta.Col = 20 OrElse _
           grdRooSta.Col = 24 Then

            Dim sRoomNo As String
            Dim n As Integer
            sRoomNo = CStr(grdRooSta.GetData(grdRooSta.Row, grdRooSta.Col))

            ' Linear search matching the clicked room number against Room to find the row and its
            ' RoomID.
            For n = 0 To mdtHSKPStatus.Rows.Count - 1

                If mdtHSKPStatus.Rows(n)("Room") = CStr(sRoomNo) Then

                    Dim oCellStyle As CellStyle
                    Dim rCellRange As CellRange
                    rCellRange = CType(New CellRange, CellRange)

                    rCellRange = grdRooSta.GetCellRange(grdRooSta.Row, grdRooSta.Col)

                    Dim iRmb As Integer = CInt(mdtHSKPStatus.Rows(n)("RoomID"))

                    Select Case UCase(mdtHSKPStatus.Rows(n)("CleanStatus"))
                        Case "C"
                            UpdateRoomStatus(iRmb, 2)
                            mdtHSKPStatus.Rows(n)("CleanStatus") = "D"
                            oCellStyle = grdRooSta.Styles("On Change")

                        Case "D"
                            UpdateRoomStatus(iRmb, 3)
                            mdtHSKPStatus.Rows(n)("CleanStatus") = "I"
                            oCellStyle = grdRooSta.Styles("C&I")

                        Case "I"
                            UpdateRoomStatus(iRmb, 1)
                            mdtHSKPStatus.Rows(n)("CleanStatus") = "C"
                            oCellStyle = grdRooSta.Styles("Clean")

                    End Select

                    ' The status letter sits two columns right of the room number in the same
                    ' block.
                    grdRooSta.Item(grdRooSta.Row, grdRooSta.Col + 2) = UCase(mdtHSKPStatus.Rows(n)("CleanStatus"))

                    rCellRange.Style = oCellStyle
                    rCellRange.StyleNew.TextAlign = TextAlignEnum.CenterCenter

                    ' Setting n to the row count makes Next end the loop after the first match.
                    n = mdtHSKPStatus.Rows.Count 'to skip looping

                End If

                ' Runs on every pass of the loop, matched or not.
                cboMaid.Focus()
            Next

        End If
    End Sub

    ''' <summary>
    ''' Sets HskpStatus on every mdtRoom row with this RoomID, logs one history entry per such row,
    ''' then saves if anything changed.
    ''' </summary>
    Private Sub UpdateRoomStatus(ByVal pRoomID As Integer, ByVal pStatusID As Integer)
        Dim iRow As Integer
        For iRow = 0 To mdtRoom.Rows.Count - 1

            If mdtRoom.Rows(iRow)("RoomID") = pRoomID Then

                mdtRoom.Rows(iRow)("HskpStatus") = pStatusID

                BelroVan.Business.HSKP.RoomStatusHistory_Insert(pRoomID, pStatusID)

            End If
        Next

        ' GetChanges returns Nothing when no row was edited; AcceptChanges after saving keeps the
        ' same edits from being sent again.
        If mdtRoom.GetChanges Is Nothing = False Then
            BelroVan.Business.HSKP.UpdateDT(mdtRoom)
            mdtRoom.AcceptChanges()
        End If

    End Sub

    Private Sub btnClnIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClnIns.Click
        Dim n As Integer
        Dim iRow As Integer
        Dim rm As Integer
        Dim hm As BelroVan.Business.HSKP.eCleanStatus

        ' DefaultButton2 makes No the default answer.
        If MsgBox(m_sMsg_SetALLRoomsToCLEANINSPECTED, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
            Cursor.Current = Cursors.WaitCursor

            For n = 0 To mdtHSKPStatus.Rows.Count - 1

                ' With ALL selected every room is taken; otherwise only rows whose MaidID equals
                ' the selected EmployeeID.
                If cboMaid.SelectedIndex = 0 OrElse mdtHSKPStatus.Rows(n)("MaidID") = cboMaid.SelectedValue Then
                    rm = CInt(mdtHSKPStatus.Rows(n)("RoomID"))
                End If

                For iRow = 0 To mdtRoom.Rows.Count - 1

                    If mdtRoom.Rows(iRow)("RoomID") = rm Then

                        ' Keeps the status from before the overwrite so the MCI check below can
                        ' tell whether the room was Dirty.
                        hm = CType(mdtRoom.Rows(iRow)("HskpStatus"), HSKP.eCleanStatus)

                        ' Only Dirty or Clean rooms are promoted; any other status is left
                        ' untouched.
                        If mdtRoom.Rows(iRow)("HskpStatus") <> HSKP.eCleanStatus.Dirty AndAlso
                            mdtRoom.Rows(iRow)("HskpStatus") <> HSKP.eCleanStatus.Clean Then
                            Exit For
                        End If

                        mdtRoom.Rows(iRow)("HskpStatus") = HSKP.eCleanStatus.CleanAndInspected
                        HSKP.RoomStatusHistory_Insert(rm, HSKP.eCleanStatus.CleanAndInspected)

                        ' The MCI room assignment is sent only when the room was Dirty, the
                        ' CRZalriTro2 license flag is set and MCI is enabled.
                        If hm = HSKP.eCleanStatus.Dirty AndAlso
                            Globals.LicenseKey.CRZalriTro2 AndAlso TwoWay.IsMCIEnabled Then

                            TwoWay.MCI_SendRoomAssignment(rm, 0)

                        End If

                        ' A positive arriving reservation id for the room triggers a room-ready
                        ' guest message through the injected messaging manager.
                        Dim mi As Integer = HSKP.ArrivingResIDFromRoomID(rm)

                        If mi > 0 Then
                            FormsHelper.WithDependency(Sub(guestTextManager As BelroVan.Business.GuestText.GuestTextMessagingManager)
                                                           guestTextManager.SendRoomReadyMessage(mi)
                                                       End Sub)
                        End If

                        ' Stops scanning mdtRoom after the first row with this RoomID.
                        Exit For
                    End If
                Next

            Next

            ' One save covers every room changed in the loop.
            If mdtRoom.GetChanges Is Nothing = False Then
                BelroVan.Business.HSKP.UpdateDT(mdtRoom)
                mdtRoom.AcceptChanges()
            End If

            ' Reloads so the grid shows the saved states.
            ShowData()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Moves only Dirty rooms to Clean, logging each change, then saves once and reloads.
    ''' </summary>
    Private Sub btnClean_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClean.Click
        Dim n As Integer
        Dim iRow As Integer
        Dim rm As Integer

        If MsgBox(m_sMsg_SetONCHANGE_RoomsToCLEAN, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
            Cursor.Current = Cursors.WaitCursor

            For n = 0 To mdtHSKPStatus.Rows.Count - 1

                If cboMaid.SelectedIndex = 0 OrElse mdtHSKPStatus.Rows(n)("MaidID") = cboMaid.SelectedValue Then
                    rm = CInt(mdtHSKPStatus.Rows(n)("RoomID"))
                End If

                For iRow = 0 To mdtRoom.Rows.Count - 1

                    If mdtRoom.Rows(iRow)("RoomID") = rm Then

                        ' Status before any change, used for the MCI check.
                        Dim hm As Integer = CInt(mdtRoom.Rows(iRow)("HskpStatus"))

                        If mdtRoom.Rows(iRow)("HskpStatus") = HSKP.eCleanStatus.Dirty Then
                            mdtRoom.Rows(iRow)("HskpStatus") = HSKP.eCleanStatus.Clean
                            HSKP.RoomStatusHistory_Insert(rm, HSKP.eCleanStatus.Clean)

                        End If

                        ' Same Dirty test as the update above, so the MCI assignment goes only for
                        ' rooms changed here, given the license flag and MCI setting.
                        If hm = HSKP.eCleanStatus.Dirty AndAlso
                            Globals.LicenseKey.CRZalriTro2 AndAlso TwoWay.IsMCIEnabled Then

                            TwoWay.MCI_SendRoomAssignment(rm, 0)

                        End If

                        Exit For
                    End If
                Next

            Next

            ' One save covers every room changed in the loop.
            If mdtRoom.GetChanges Is Nothing = False Then
                BelroVan.Business.HSKP.UpdateDT(mdtRoom)
                mdtRoom.AcceptChanges()
            End If

            ShowData()
            Cursor.Current = Cursors.Default
        End If
    End Sub

End Class
