' Event handlers for a setup form that edits room types, allocations, rate levels and seasons, and
' passes changes to the TwoWay and DeviceServer objects. Before opening another dialog, several
' handlers save pending edits in a fixed order: ApplyDiscounts, ApplyRateLevelDiscounts when
' enabled, ApplyRoomTypes, ApplySeasons, then sbSaveData. Afterwards they reload the screen
' through frmSetIntAccBWTW_Load. The grid handlers record each cell's prior value when the
' selection moves, so later edits can be compared against it. Loading flags (bFormLoaded,
' mblnLoading) keep events raised during a load from being treated as user edits.
Option Compare Text
Option Explicit On

Imports System.ComponentModel
Imports BelroVan.Business

Partial Public Class frmSetIntAccBWTW
    Inherits System.Windows.Forms.Form

    Private Sub pbRmType_Click(sender As Object, e As EventArgs) Handles pbRmType.Click

        ' Employee ID 1 skips the password check. Any other user must pass NonAdminPasswordValid,
        ' or the handler exits before anything is saved or sent.
        If Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            If Not NonAdminPasswordValid() Then
                MsgBox(m_sMsg_Option_not_available_for & vbNewLine & m_sMsg_Please_call_support, MsgBoxStyle.OkOnly, m_sMsg_Invalid_User_Right)
                Exit Sub
            End If
        End If

        Dim frmSRT As frmSetRmType
        frmSRT = New frmSetRmType
        ' The dialog is placed using this form's own Location passed through PointToScreen, so it
        ' opens offset from the form.
        frmSRT.Location = Me.PointToScreen(Location)
        frmSRT.BringToFront()
        frmSRT.ShowDialog()

        ' After the dialog closes, pending edits are saved. Rate level discounts are applied only
        ' when the feature is enabled and its group box is visible.
        Cursor.Current = Cursors.WaitCursor

        ApplyDiscounts()
        If mblnRateLevelEnabled AndAlso GrpRateLevel.Visible Then
            ApplyRateLevelDiscounts()
        End If

        ApplyRoomTypes()
        ApplySeasons()
        sbSaveData()

        ' Cmd is a late-bound Object, so ID and Description are resolved at run time. An ID
        ' outside the five listed cases sends nothing.
        Dim Cmd As Object
        Dim strCmd = ""

        If m_aCmdList.Count > 0 Then
            For Each Cmd In m_aCmdList
                ' Each send has its own Try, so one failure does not stop the remaining commands.
                ' strCmd keeps a label for the error message.
                Try

                    Select Case CType(Cmd.ID, eCmdType)
                        Case eCmdType.PGUARANTEE
                            strCmd = "PGUARANTEE  " & Cmd.Description
                            Globals.DeviceServer.sbSend(enFNCodesToTW.SetPGuaranteeInfo, Cmd.Description)

                        Case eCmdType.POVERALL
                            strCmd = "POVERALL  " & Cmd.Description
                            Globals.DeviceServer.sbSend(enFNCodesToTW.SetPOverallInfo, Cmd.Description)

                        Case eCmdType.PRATE
                            strCmd = "PRATE  " & Cmd.Description
                            Globals.DeviceServer.sbSend(enFNCodesToTW.SetPRateInfo, Cmd.Description)

                        Case eCmdType.PSPECIFIC
                            strCmd = "PSPECIFIC  " & Cmd.Description

                            Globals.DeviceServer.sbSend(enFNCodesToTW.SetPSpecificInfo, Cmd.Description)
                        Case eCmdType.PSTATUS
                            strCmd = "PSTATUS  " & Cmd.Description
                            Globals.DeviceServer.sbSend(enFNCodesToTW.SetPStatusInfo, Cmd.Description)
                    End Select

                Catch ex As Exception
                    ' m_bTWErrorDisplayed allows only one error box. This handler sets it but
                    ' never clears it, so later failures pass silently.
                    If m_bTWErrorDisplayed = False Then
                        MsgBox(m_sMsg_TW_Send_Erro & ": " & vbNewLine & vbNewLine & strCmd & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try
            Next
        End If

        ' The list is emptied whether or not the sends succeeded, so failed commands are not
        ' queued again.
        m_aCmdList.Clear()

        Cursor.Current = Cursors.Arrow
        ' Passing Nothing for both arguments reruns the load handler to refresh the screen from
        ' the saved data.
        frmSetIntAccBWTW_Load(Nothing, Nothing)

    End Sub

    Private Sub grdTWRT_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTWRT.AfterEdit
        ' Edits raised while the form is still loading are ignored.
        If bFormLoaded = False Then Return

        ' A -1 in column 0 marks a room type that has no setup. The row's columns 3, 4 and 5 are
        ' reset to 0, -1 and False, and the edit is cancelled.
        If grdTWRT(e.Row, 0) = -1 Then
            MsgBox("Please setup this Room Type in the RoomType setup screen.")
            grdTWRT(e.Row, 3) = 0
            grdTWRT(e.Row, 4) = -1
            grdTWRT(e.Row, 5) = False
            e.Cancel = True
            Exit Sub
        End If

        ' Any accepted edit sets column 5 to True, the same column the rejection path clears.
        grdTWRT(e.Row, 5) = True

    End Sub

    Private Sub btnPCAlloc_Click(sender As Object, e As EventArgs) Handles btnPCAlloc.Click
        ' With the CRZalriTro2 license, the client must be active and the reservation system
        ' online before either override screen opens.
        If Globals.LicenseKey.CRZalriTro2 Then
            ' The online check runs only after the client-active check passes, and either failure
            ' stops the handler.
            If TwoWay.IsCRActive(60000) = False Then
                MsgBox(m_sMsg_BW_Client_not_active, MsgBoxStyle.OkOnly)
                Exit Sub
            Else
                If Not Globals.DeviceServer.IsTWOnLine(20) Then
                    MsgBox(m_sMsg_BW_CRS_not_responding)
                    Exit Sub
                End If

            End If
        End If
        ' mblnRateLevelEnabled alone decides which override screen opens.
        If mblnRateLevelEnabled Then
            'Rate Level
            Dim frm = New frmSetTWRLOverride
            frm.StartingLoc = Me.PointToScreen(Location)
            frm.ShowDialog()
        Else
            'Property Room Code
            Dim frm = New frmSetTWPCOverride
            frm.StartingLoc = Me.PointToScreen(Location)
            frm.ShowDialog()
        End If

    End Sub

    Private Sub grdTWAlloc_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTWAlloc.BeforeEdit

        ' Only column 8 is guarded. The "OB" row (any case, via UCase) may change freely. Other
        ' rows cancel the edit when UpdateCRSStatus returns False for their column 2 code.
        If e.Col = 8 Then
            If UCase(grdTWAlloc(e.Row, 2)) = "OB" Then 'OB row is allowed to uncheck
                'dont need to contact CRS
            Else
                'check if CRS can allow to change allocation
                If Not TwoWay.UpdateCRSStatus(CStr(grdTWAlloc(e.Row, 2))) Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub pbCopy_MouseLeave(sender As Object, e As EventArgs) Handles pbCopy.MouseLeave
        ' The hover handlers swap between two translated images for the same button.
        pbCopy.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_G")
    End Sub

    Private Sub pbCopy_MouseEnter(sender As Object, e As EventArgs) Handles pbCopy.MouseEnter
        pbCopy.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_C")
    End Sub

    Private Sub pbCopy_Click(sender As Object, e As EventArgs) Handles pbCopy.Click
        Dim form As New frmSetRatCopyBWTW

        ' Nothing happens unless a season is selected, meaning an ID above zero.
        If m_iSelectedVMSeasonID > 0 Then

            Cursor.Current = Cursors.WaitCursor

            ' Edits are saved first so the copy dialog works from the stored season data.
            ApplyDiscounts()
            If mblnRateLevelEnabled AndAlso GrpRateLevel.Visible Then
                ApplyRateLevelDiscounts()
            End If

            ApplyRoomTypes()
            ApplySeasons()
            sbSaveData()

            ' The copy dialog receives the source season and the four confirmation and
            ' cancellation IDs held by this form.
            form.SourceSeasonID = m_iSelectedVMSeasonID
            form.BestWesternSetup = True
            form.WDConfirmID = m_iWDConfirmID
            form.WEConfirmID = m_iWEConfirmID
            form.WDCXLID = m_iWDCXLID
            form.WECXLID = m_iWECXLID

            ' The screen reloads only when the copy dialog returns OK.
            If form.ShowDialog() = DialogResult.OK Then
                Dim iNewSeasonID = form.DestSeasonID
                frmSetIntAccBWTW_Load(Nothing, Nothing)
            End If

        End If

    End Sub

    Private Sub pbRecap_Click(sender As Object, e As EventArgs) Handles pbRecap.Click
        Dim p As New PrintBWTWRecap
        ' ShowPrintDialog set to True shows the print dialog before the recap prints.
        p.ShowPrintDialog = True
        p.PrintRecap()
    End Sub

    Private Sub pbRecap_MouseEnter(sender As Object, e As EventArgs) Handles pbRecap.MouseEnter
        pbRecap.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbRecap_MouseLeave(sender As Object, e As EventArgs) Handles pbRecap.MouseLeave
        pbRecap.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub


    Private Sub txtRemoveConfNumMonths_Validating(sender As Object, e As CancelEventArgs) Handles txtRemoveConfNumMonths.Validating
        ' Non-numeric text is rejected first, then any number below 3. For example, "2.5" fails
        ' and "3" passes. Setting e.Cancel keeps focus in the box.
        If Not IsNumeric(txtRemoveConfNumMonths.Text) Then
            MsgBox(m_sMsg_The_value_is_not_Numeri, MsgBoxStyle.Information, m_sMsg_BelroVan_System_Pa)
            e.Cancel = True
        ElseIf CDbl(txtRemoveConfNumMonths.Text) < 3 Then
            MsgBox(m_sMsg_Number_must_be_minimum_of, MsgBoxStyle.Information, m_sMsg_BelroVan_System_Pa)
            e.Cancel = True
        End If
    End Sub


    Private Sub chkOBEnabled_CheckedChanged(sender As Object, e As EventArgs) Handles chkOBEnabled.CheckedChanged
        ' While loading, programmatic check changes must neither show the message nor clear the
        ' max rooms value.
        If mblnLoading Then Exit Sub
        If chkOBEnabled.Checked Then
            txtOBMaxRooms.Enabled = True
            MsgBox(m_sMsg_When_enabling_OverBooking)
        Else
            ' Unchecking sets max rooms to zero and locks the box.
            txtOBMaxRooms.Text = "0"
            txtOBMaxRooms.Enabled = False
        End If
    End Sub

    Private Sub pbLORDATIXSetup_Click(sender As Object, e As EventArgs) Handles pbLORDATIXSetup.Click
        Dim frm = New frmLORDATIXTier
        frm.ShowDialog()
    End Sub

    Private Sub grdTWAlloc_AfterRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdTWAlloc.AfterRowColChange
        ' The header row and column 0 are skipped. The column 8 value is captured when the
        ' selection moves, before any edit begins.
        If e.NewRange.r1 < 1 OrElse e.NewRange.c1 < 1 Then Return
        m_Allocated_Prior = CStr(grdTWAlloc(e.NewRange.r1, 8))
    End Sub

    Private Sub txtOBMaxRooms_Validated(sender As Object, e As EventArgs) Handles txtOBMaxRooms.Validated
        ' Saving and then refilling shows the values exactly as stored.
        sbSaveData()
        sbFillScreen()
    End Sub

    Private Sub grdTWRateLevelAlloc_AfterRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdTWRateLevelAlloc.AfterRowColChange
        If e.NewRange.r1 < 1 OrElse e.NewRange.c1 < 1 Then Return
        ' The prior column 3 value is kept as a string. AfterEdit compares against it to tell an
        ' allocation change from a checkbox toggle.
        m_RateLevel_Allocated_Prior = CStr(grdTWRateLevelAlloc(e.NewRange.r1, 3))
    End Sub

    Private Sub grdTWRateLevelAlloc_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTWRateLevelAlloc.BeforeEdit
        ' When rate levels are disabled, the whole grid is read-only.
        If Not mblnRateLevelEnabled Then e.Cancel = True
    End Sub

    Private Sub grdTWRateLevelAlloc_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTWRateLevelAlloc.AfterEdit

        If bFormLoaded = False Then Exit Sub

        ' The allocation must be between zero and the selected room type row's column 2 minus its
        ' column 3. For example, 10 and 4 allow at most 6. A rejected value is restored from
        ' mdtRateLevelAlloc row e.Row - 1, because grid row 1 maps to table row 0 below the
        ' header.
        If e.Col = 3 Then
            If CInt(grdTWRateLevelAlloc(e.Row, 3)) < 0 Then
                MsgBox(m_sMsg_Allocation_must_be_equal)
                e.Cancel = True
                grdTWRateLevelAlloc(e.Row, 3) = CStr(mdtRateLevelAlloc.Rows(e.Row - 1).Item("Allocated"))
                Exit Sub

            ElseIf CInt(grdTWRateLevelAlloc(e.Row, 3)) > CInt(grdTWRT(grdTWRT.Row, 2)) - CInt(grdTWRT(grdTWRT.Row, 3)) Then
                MsgBox(m_sMsg_Cannot_set_Allocation_gre)
                e.Cancel = True
                grdTWRateLevelAlloc(e.Row, 3) = CStr(mdtRateLevelAlloc.Rows(e.Row - 1).Item("Allocated"))
                Exit Sub

            End If
        End If


        ' The discount codes for the row's rate level (column 5) are reloaded on every accepted
        ' edit.
        mdtRLDiscountCodes = Globals.SQLServer.ExecSQLReturnDT("Select DiscountCodeID from DiscountCode where RateLevelID=" & CInt(grdTWRateLevelAlloc(e.Row, 5)), "NewTable")

        ' This branch covers an unchecked ALLOW with an unchanged allocation. With the license,
        ' override allocations are checked unless the same row was edited last. Answering No
        ' restores the check and exits before the row is marked. Otherwise, when a season and room
        ' type are selected, the yield seasonal discount for each code is deleted.
        If CBool(grdTWRateLevelAlloc(e.Row, 1)) = False AndAlso grdTWRateLevelAlloc(e.Row, 3) = m_RateLevel_Allocated_Prior Then
            If Globals.LicenseKey.CRZalriTro2 AndAlso (m_LastAllocatRLRowChanged = -1 Or m_LastAllocatRLRowChanged <> e.Row) Then 'Ignore if the user clicked on another cell
                'Request the Override Allocs
                If TwoWay.RLOverrideAllocsExist(CInt(grdTWRateLevelAlloc(e.Row, 0))) > 0 Then
                    If MsgBox(m_sMsg_By_Uunselecting_this_leve, MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        TwoWay.RemoveRLOverrideAllocs(CInt(grdTWRateLevelAlloc(e.Row, 0)))
                    Else
                        e.Cancel = True
                        grdTWRateLevelAlloc(e.Row, 1) = True
                        Exit Sub
                    End If
                End If

            ElseIf m_iSelectedVMSeasonID > 0 AndAlso m_iSelected_VMRTID > 0 Then
                If mdtRLDiscountCodes IsNot Nothing Then
                    For Each m_drowvRLDiscCode In mdtRLDiscountCodes.DefaultView
                        If Not m_drowvRLDiscCode Is Nothing Then
                            TwoWay.DeleteYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, CInt(m_drowvRLDiscCode.Item("DiscountCodeID")))
                        End If
                    Next
                End If
            End If

        ElseIf CBool(grdTWRateLevelAlloc(e.Row, 1)) OrElse grdTWRateLevelAlloc(e.Row, 3) <> m_RateLevel_Allocated_Prior Then    'Change in allocation
            ' This branch covers a checked ALLOW or a changed allocation. It adds a yield seasonal
            ' discount per code only without the license. With the license it does nothing here.
            If Not Globals.LicenseKey.CRZalriTro2 Then
                If m_iSelectedVMSeasonID > 0 AndAlso m_iSelected_VMRTID > 0 Then
                    If mdtRLDiscountCodes IsNot Nothing Then
                        For Each m_drowvRLDiscCode In mdtRLDiscountCodes.DefaultView
                            If Not m_drowvRLDiscCode Is Nothing Then
                                'Create the YieldSeasonalDiscount for the selected Seasonal RoomRate
                                TwoWay.AddYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, CInt(m_drowvRLDiscCode.Item("DiscountCodeID")))
                            End If
                        Next
                    End If
                End If
            End If
        End If
        ' The row is remembered for the same-row test above, and column 4, the CHANGED column, is
        ' set.
        m_LastAllocatRLRowChanged = e.Row
        grdTWRateLevelAlloc(e.Row, 4) = True

        ' Checking ALLOW on a non-OB row fills the allocation with the room type's column 2 value.
        ' For example, 10 fills 10, and non-numeric text leaves it unchanged.
        If e.Col = 1 AndAlso CBool(grdTWRateLevelAlloc(e.Row, 1)) Then
            If UCase(grdTWRateLevelAlloc(e.Row, 2)) <> "OB" Then 'OB row is allowed to uncheck
                If IsNumeric(grdTWRT(grdTWRT.Row, 2)) Then
                    grdTWRateLevelAlloc(e.Row, 3) = CInt(grdTWRT(grdTWRT.Row, 2))
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The linear scan starts at header row 0 and compares column 5 as strings. It returns False
    ''' when nothing matches.
    ''' </summary>
    Private Function RateLevelInRoomAllocGrid(RateLevelID As Integer) As Boolean
        Dim n As Integer = 0, bExists As Boolean = False

        While n < grdTWRateLevelAlloc.Rows.Count
            If CStr(grdTWRateLevelAlloc(n, 5)) = CStr(RateLevelID) Then
                bExists = True
                Exit While
            End If
            n += 1
        End While

        Return bExists

    End Function

    ''' <summary>
    ''' Each removal shifts the rows below it, so every pass restarts at row 0. The loop ends after
    ''' a full pass finds no blank column 2. The header keeps "LEVEL" there and is never removed.
    ''' </summary>
    Private Sub RemoveBlankRowsInRateLevelGrid()

        Dim bAllRowDone As Boolean = False, n As Integer
        While bAllRowDone = False
            n = 0
            Dim bBlankFound As Boolean = False
            While n < grdTWRateLevelAlloc.Rows.Count And bBlankFound = False
                If grdTWRateLevelAlloc(n, 2) Is Nothing OrElse Trim(CStr(grdTWRateLevelAlloc(n, 2))) = "" Then

                    bBlankFound = True
                    grdTWRateLevelAlloc.RemoveItem(n)
                End If
                n += 1
            End While
            If bBlankFound = False Then bAllRowDone = True
        End While

    End Sub

    Private Sub SetRLAllocGridRowHeader()
        ' These captions label the column indexes that AfterEdit uses: 1 is the check, 3 the
        ' allocation, 4 the changed flag and 5 the rate level ID.
        grdTWRateLevelAlloc(0, 0) = "TW RL ID"
        grdTWRateLevelAlloc(0, 1) = "ALLOW"
        grdTWRateLevelAlloc(0, 2) = "LEVEL"
        grdTWRateLevelAlloc(0, 3) = "# ALLOC"
        grdTWRateLevelAlloc(0, 4) = "CHANGED"
        grdTWRateLevelAlloc(0, 5) = "RL ID"

    End Sub

End Class
