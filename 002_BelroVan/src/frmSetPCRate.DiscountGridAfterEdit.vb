' Validates and stores each cell edit in this form's discount grid, and keeps the grid and the
' in-memory table m_dtYSDView in step. Option Compare Text makes every string comparison below
' case-insensitive. A single handler runs after each edit. It first checks a change to the column
' 1 selection against the plan-code mapping of each licensed module. It then checks rate columns 5
' to 18 against the discount code's type and the rate limits, and reformats the cell. Finally it
' copies the value into each table row that matches the grid row's season, room type and discount
' code IDs, and any rejection reverts the cell, sets e.Cancel and returns before the table is
' touched.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frmSetPCRate
    Inherits System.Windows.Forms.Form

#Region "grdDiscounts"

    ''' <summary>
    ''' Runs after the user commits a cell edit, so reading a cell returns its value after the edit.
    ''' The handler relies on these columns: 1 is the selection check box, 2 the discount code ID, 3
    ''' the room type ID and 4 the season ID (as the table filter below shows), 5 to 18 rate values,
    ''' 19 the minimum night stay, and 20 is set True on every edit.
    ''' </summary>
    Private Sub grdDiscounts_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdDiscounts.AfterEdit
        ' strTmp is reused: it first holds a rate-limit warning text, and later the row filter
        ' expression for the DataView.
        Dim strTmp As String
        ' Starts as the trimmed edited text and is later replaced by its formatted form before
        ' being written back to the cell.
        Dim strTmp1 As String
        ' Parsed from the edited text, and only for columns 5 to 18; it reaches the table only
        ' when one of those columns was edited.
        Dim decNewRate As Decimal
        Dim oRowView As DataRowView
        Dim oDataView As DataView
        ' Parsed from column 19 on every edit, but written to the table only when column 19 is the
        ' edited column.
        Dim lngMinNightStay As Integer

        ' While m_bLoading is True every cell write is ignored here, so no row is flagged, no
        ' message appears and m_dtYSDView is untouched.
        If m_bLoading = True Then
            Exit Sub
        End If

        ' Column 20 and m_bUpdate are set before any check. A row therefore stays flagged, and the
        ' form stays marked as changed, even when a later check cancels this edit.
        grdDiscounts(e.Row, 20) = True
        Me.m_bUpdate = True

        ' Trimmed text of the edited cell. An empty result means the user cleared the cell, and
        ' every type check below lets that through.
        strTmp1 = Trim(grdDiscounts(e.Row, e.Col))

        ' A column 1 change is checked against every licensed module in turn. Unticking only
        ' warns, and only when the module still has an active plan code for this discount code,
        ' season and room type. Ticking is refused when the module maps the discount code to a
        ' plan code but has no active one for this season and room type. Several licences can be
        ' on at once, so unticking may show several warnings.
        If e.Col = 1 Then
            If Globals.LicenseKey.CRBestWestern2 = True Then
                ' Not of the cell value is True when the box was just cleared; the Else branch
                ' handles the box being ticked.
                If Not grdDiscounts(e.Row, 1) Then
                    ' Unlike the later blocks, this one does not first ask for a room-type mapping
                    ' of column 3. The discount code mapping alone decides whether the active-plan
                    ' check runs.
                    If TwoWay.GetTWPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                        If TwoWay.GetActiveTWPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) <> "" Then
                            MsgBox(m_sMsg_74_Discount_Code_is_currently_selected_in_, MsgBoxStyle.Information, m_sMsg_7_Warning)
                        End If
                    End If
                Else
                    If TwoWay.GetTWPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                        If TwoWay.GetActiveTWPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) = "" Then
                            ' The message joins the general refusal text and the module-specific
                            ' reason, separated by a blank line.
                            MsgBox(m_sMsg_28_Cannot_select_discount_code & ControlChars.NewLine & ControlChars.NewLine & m_sMsg_72_Discount_Code_is_not_selected_in_the_B, MsgBoxStyle.Information, m_sMsg_7_Warning)
                            grdDiscounts(e.Row, 1) = False
                            ' Resetting the cell to False and setting e.Cancel keep the box
                            ' unticked. Exiting here means no later module is asked and
                            ' m_dtYSDView is unchanged for this edit.
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' From here on, each block first asks its module for a room-type mapping of column 3.
            ' With none, the module neither warns nor refuses, whichever way the box moved.
            If Globals.LicenseKey.CRExpedia = True Then
                If Not grdDiscounts(e.Row, 1) Then
                    If Expedia.GetEXRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If Expedia.GetEXPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If Expedia.GetActiveEXPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) <> "" Then
                                ' Several modules' blocks share the same message constants, so the
                                ' shown text alone does not tell which module raised it.
                                MsgBox(m_sMsg_70_Discount_Code_is_currently_selected_in_, MsgBoxStyle.Information, m_sMsg_7_Warning)
                            End If
                        End If
                    End If
                Else
                    If Expedia.GetEXRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If Expedia.GetEXPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If Expedia.GetActiveEXPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) = "" Then
                                MsgBox(m_sMsg_28_Cannot_select_discount_code & ControlChars.NewLine & ControlChars.NewLine & m_sMsg_68_Discount_Code_is_not_selected_in_the_Ex, MsgBoxStyle.Information, m_sMsg_7_Warning)
                                grdDiscounts(e.Row, 1) = False
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            If Globals.LicenseKey.CRSynXis = True Then
                If Not grdDiscounts(e.Row, 1) Then
                    If SynXis.GetSyRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If SynXis.GetSYPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If SynXis.GetActiveSYPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) <> "" Then
                                MsgBox(m_sMsg_69_Discount_Code_is_currently_selected_in_, MsgBoxStyle.Information, m_sMsg_7_Warning)
                            End If
                        End If
                    End If
                Else
                    If SynXis.GetSyRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If SynXis.GetSYPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If SynXis.GetActiveSYPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) = "" Then
                                MsgBox(m_sMsg_28_Cannot_select_discount_code & ControlChars.NewLine & ControlChars.NewLine & m_sMsg_67_Discount_Code_is_not_selected_in_the_Sy, MsgBoxStyle.Information, m_sMsg_7_Warning)
                                grdDiscounts(e.Row, 1) = False
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            If Globals.LicenseKey.CRTravelClick = True Then
                If Not grdDiscounts(e.Row, 1) Then
                    If TravelClick.GetTCRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If TravelClick.GetTCPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If TravelClick.GetActiveTCPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) <> "" Then
                                MsgBox(m_sMsg_74_Discount_Code_is_currently_selected_in_, MsgBoxStyle.Information, m_sMsg_7_Warning)
                            End If
                        End If
                    End If
                Else
                    If TravelClick.GetTCRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If TravelClick.GetTCPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If TravelClick.GetActiveTCPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) = "" Then
                                MsgBox(m_sMsg_28_Cannot_select_discount_code & ControlChars.NewLine & ControlChars.NewLine & m_sMsg_72_Discount_Code_is_not_selected_in_the_Tr, MsgBoxStyle.Information, m_sMsg_7_Warning)
                                grdDiscounts(e.Row, 1) = False
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            If Globals.LicenseKey.CRGenaRes = True Then
                If Not grdDiscounts(e.Row, 1) Then
                    If GenaRes.GetGRRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If GenaRes.GetGRPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If GenaRes.GetActiveGRPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) <> "" Then
                                MsgBox(m_sMsg_70_Discount_Code_is_currently_selected_in_, MsgBoxStyle.Information, m_sMsg_7_Warning)
                            End If
                        End If
                    End If
                Else
                    If GenaRes.GetGRRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If GenaRes.GetGRPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If GenaRes.GetActiveGRPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) = "" Then
                                MsgBox(m_sMsg_28_Cannot_select_discount_code & ControlChars.NewLine & ControlChars.NewLine & m_sMsg_68_Discount_Code_is_not_selected_in_the_Ge, MsgBoxStyle.Information, m_sMsg_7_Warning)
                                grdDiscounts(e.Row, 1) = False
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            If Globals.LicenseKey.CRInnLink = True Then
                If Not grdDiscounts(e.Row, 1) Then
                    If InnLink.GetILRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If InnLink.GetILPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If InnLink.GetActiveILPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) <> "" Then
                                MsgBox(m_sMsg_77_Discount_Code_is_currently_selected_in_, MsgBoxStyle.Information, m_sMsg_7_Warning)
                            End If
                        End If
                    End If
                Else
                    If InnLink.GetILRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If InnLink.GetILPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If InnLink.GetActiveILPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) = "" Then
                                MsgBox(m_sMsg_28_Cannot_select_discount_code & ControlChars.NewLine & ControlChars.NewLine & m_sMsg_68_Discount_Code_is_not_selected_in_the_In, MsgBoxStyle.Information, m_sMsg_7_Warning)
                                grdDiscounts(e.Row, 1) = False
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            If Globals.LicenseKey.CRWindSurfer = True Then
                If Not grdDiscounts(e.Row, 1) Then
                    If WindSurfer.GetWIRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If WindSurfer.GetWIPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If WindSurfer.GetActiveWIPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) <> "" Then
                                MsgBox(m_sMsg_70_Discount_Code_is_currently_selected_in_, MsgBoxStyle.Information, m_sMsg_7_Warning)
                            End If
                        End If
                    End If
                Else
                    If WindSurfer.GetWIRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If WindSurfer.GetWIPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If WindSurfer.GetActiveWIPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) = "" Then
                                MsgBox(m_sMsg_28_Cannot_select_discount_code & ControlChars.NewLine & ControlChars.NewLine & m_sMsg_68_Discount_Code_is_not_selected_in_the_Wi, MsgBoxStyle.Information, m_sMsg_7_Warning)
                                grdDiscounts(e.Row, 1) = False
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            If Globals.LicenseKey.CRMakeRes = True Then
                If Not grdDiscounts(e.Row, 1) Then
                    If MakeRes.GetMRRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If MakeRes.GetMRPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If MakeRes.GetActiveMRPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) <> "" Then
                                MsgBox(m_sMsg_70_Discount_Code_is_currently_selected_in_, MsgBoxStyle.Information, m_sMsg_7_Warning)
                            End If
                        End If
                    End If
                Else
                    If MakeRes.GetMRRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If MakeRes.GetMRPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If MakeRes.GetActiveMRPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) = "" Then
                                MsgBox(m_sMsg_28_Cannot_select_discount_code & ControlChars.NewLine & ControlChars.NewLine & m_sMsg_68_Discount_Code_is_not_selected_in_the_Ma, MsgBoxStyle.Information, m_sMsg_7_Warning)
                                grdDiscounts(e.Row, 1) = False
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            If Globals.LicenseKey.CREZ_Yield = True Then
                If Not grdDiscounts(e.Row, 1) Then
                    If EZ_Yield.GetEYRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If EZ_Yield.GetEYPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If EZ_Yield.GetActiveEYPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) <> "" Then
                                MsgBox(m_sMsg_70_Discount_Code_is_currently_selected_in_, MsgBoxStyle.Information, m_sMsg_7_Warning)
                            End If
                        End If
                    End If
                Else
                    If EZ_Yield.GetEYRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If EZ_Yield.GetEYPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If EZ_Yield.GetActiveEYPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) = "" Then
                                MsgBox(m_sMsg_28_Cannot_select_discount_code & ControlChars.NewLine & ControlChars.NewLine & m_sMsg_68_Discount_Code_is_not_selected_in_the_EZ, MsgBoxStyle.Information, m_sMsg_7_Warning)
                                grdDiscounts(e.Row, 1) = False
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            If Globals.LicenseKey.CRPegasus = True Then
                If Not grdDiscounts(e.Row, 1) Then
                    If Pegasus.GetPGRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If Pegasus.GetPGPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If Pegasus.GetActivePGPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) <> "" Then
                                MsgBox(m_sMsg_70_Discount_Code_is_currently_selected_in_, MsgBoxStyle.Information, m_sMsg_7_Warning)
                            End If
                        End If
                    End If
                Else
                    If Pegasus.GetPGRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If Pegasus.GetPGPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If Pegasus.GetActivePGPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) = "" Then
                                MsgBox(m_sMsg_28_Cannot_select_discount_code & ControlChars.NewLine & ControlChars.NewLine & m_sMsg_68_Discount_Code_is_not_selected_in_the_Pe, MsgBoxStyle.Information, m_sMsg_7_Warning)
                                grdDiscounts(e.Row, 1) = False
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            ' This licence flag and the module it consults carry different names; the check is
            ' made against the module actually called here.
            If Globals.LicenseKey.CRReservIT = True Then
                If Not grdDiscounts(e.Row, 1) Then
                    If InnPoints.GetIPRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If InnPoints.GetIPPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If InnPoints.GetActiveIPPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) <> "" Then
                                MsgBox(m_sMsg_72_Discount_Code_is_currently_selected_in_, MsgBoxStyle.Information, m_sMsg_7_Warning)
                            End If
                        End If
                    End If
                Else
                    If InnPoints.GetIPRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If InnPoints.GetIPPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If InnPoints.GetActiveIPPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) = "" Then
                                MsgBox(m_sMsg_28_Cannot_select_discount_code & ControlChars.NewLine & ControlChars.NewLine & m_sMsg_70_Discount_Code_is_not_selected_in_the_In, MsgBoxStyle.Information, m_sMsg_7_Warning)
                                grdDiscounts(e.Row, 1) = False
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            If Globals.LicenseKey.CRBelroVan = True Then
                If Not grdDiscounts(e.Row, 1) Then
                    If RateTiger.GetVMRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If RateTiger.GetVMPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If RateTiger.GetActiveVMPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) <> "" Then
                                MsgBox(m_sMsg_75_Discount_Code_is_currently_selected_in_, MsgBoxStyle.Information, m_sMsg_7_Warning)
                            End If
                        End If
                    End If
                Else
                    If RateTiger.GetVMRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If RateTiger.GetVMPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If RateTiger.GetActiveVMPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) = "" Then
                                MsgBox(m_sMsg_28_Cannot_select_discount_code & ControlChars.NewLine & ControlChars.NewLine & m_sMsg_73_Discount_Code_is_not_selected_in_the_Vi, MsgBoxStyle.Information, m_sMsg_7_Warning)
                                grdDiscounts(e.Row, 1) = False
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            ' Either of two flags turns this block on, and both share one module check and one
            ' pair of messages.
            If Globals.LicenseKey.CRSiteMinder = True OrElse Globals.LicenseKey.CRSiteMinder2 = True Then
                If Not grdDiscounts(e.Row, 1) Then
                    If SiteMinder.GetSMRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If SiteMinder.GetSMPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If SiteMinder.GetActiveSMPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) <> "" Then
                                MsgBox(m_sMsg_73_Discount_Code_is_currently_selected_in_, MsgBoxStyle.Information, m_sMsg_7_Warning)
                            End If
                        End If
                    End If
                Else
                    If SiteMinder.GetSMRoomTypeByVMID(grdDiscounts(e.Row, 3)) <> "" Then
                        If SiteMinder.GetSMPlanCodeByDCID(grdDiscounts(e.Row, 2)) <> "" Then
                            If SiteMinder.GetActiveSMPlanCodeByDCID(grdDiscounts(e.Row, 2), grdDiscounts(e.Row, 4), grdDiscounts(e.Row, 3)) = "" Then
                                MsgBox(m_sMsg_28_Cannot_select_discount_code & ControlChars.NewLine & ControlChars.NewLine & m_sMsg_71_Discount_Code_is_not_selected_in_the_Si, MsgBoxStyle.Information, m_sMsg_7_Warning)
                                grdDiscounts(e.Row, 1) = False
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Columns 5 to 18 hold rates. An edit on an unselected row only gets a reminder; it is not
        ' cancelled, and the value is still formatted and stored in the table below.
        If e.Col >= 5 And e.Col <= 18 Then
            If Not grdDiscounts(e.Row, 1) Then
                MsgBox(m_sMsg_40_Must_select_discount_code_to_save_entry)
            End If

            ' Each rate column accepts input for only one discount type, read from the code in
            ' column 2: 5 for percentage, 6 for flat amount, 7 to 18 for override rates. A wrong
            ' type clears the cell and cancels, while an empty entry skips the type check.
            Select Case e.Col
                Case 5
                    If strTmp1 <> "" Then
                        ' The type is looked up from the discount code on each edit, whether or
                        ' not the row is selected.
                        If Reservation.GetDiscountTypeByID(grdDiscounts(e.Row, 2)) <> Reservation.enDiscountType.enPercentage Then
                            grdDiscounts(e.Row, e.Col) = ""
                            MsgBox(m_sMsg_58_Can_only_enter_Percentage_for_Discount_)
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If

                Case 6
                    If strTmp1 <> "" Then
                        If Reservation.GetDiscountTypeByID(grdDiscounts(e.Row, 2)) <> Reservation.enDiscountType.enFlatAmount Then
                            grdDiscounts(e.Row, e.Col) = ""
                            MsgBox(m_sMsg_60_Can_only_enter_Flat_Amount_for_Discount)
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If

                ' As the table writes below show, columns 7 to 12 map to RatePerOne_WD through
                ' RatePerSix_WD, and columns 13 to 18 map to the _WE fields in the same order.
                Case 7 To 18
                    If strTmp1 <> "" Then
                        If Not (Reservation.GetDiscountTypeByID(grdDiscounts(e.Row, 2)) = Reservation.enDiscountType.enOverrideRates) Then
                            grdDiscounts(e.Row, e.Col) = ""
                            MsgBox(m_sMsg_67_Can_only_enter_Override_Rates_for_Disco)
                            e.Cancel = True
                            Exit Sub
                        End If

                        ' Only numeric text goes through the rate-limit check; other text skips it
                        ' and is handed straight to ExtractRate.
                        If IsNumeric(strTmp1) Then
                            ' mdecPrevRate is a form field used as the baseline, and zero means
                            ' there is none. In that case it is seeded with the new value, so
                            ' ValidateRateLimits receives the same amount twice. Example: with a
                            ' baseline of 0 the user types 120, so the call gets (120, 120).
                            Dim bNoPrevRate As Boolean = (mdecPrevRate = 0)
                            If mdecPrevRate = 0 Then mdecPrevRate = CDec(strTmp1)

                            strTmp = ""
                            ' Each listed non-valid result picks a warning text. enValid, or any
                            ' result not listed, leaves strTmp empty, and the amount is accepted
                            ' without a prompt.
                            Select Case Business.Management.ValidateRateLimits(CDec(strTmp1), mdecPrevRate)
                                Case Business.Management.enRateValidResult.enGreaterThanLimit
                                    strTmp = m_sMsg_Amount_IsGreaterThan_Fixed_Exception_Limit

                                Case Business.Management.enRateValidResult.enLessThanLimit
                                    strTmp = m_sMsg_Amount_IsLessThan_Fixed_Exception_Limit

                                Case Business.Management.enRateValidResult.enChangeGreaterLimit
                                    strTmp = m_sMsg_Amount_HasChangedMoreThan_Fixed_Exception_

                                Case Business.Management.enRateValidResult.enValid
                                    strTmp = ""

                            End Select

                            If strTmp <> "" Then
                                ' DefaultButton2 makes Cancel the default, so pressing Enter
                                ' rejects the amount. Ok keeps it, and a baseline seeded above
                                ' then stays in mdecPrevRate after this edit.
                                If MsgBox(strTmp, MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) <> MsgBoxResult.Ok Then
                                    ' A rejected value is replaced by mdecPrevRate, not by the
                                    ' cell's text before the edit. On a first entry there is no
                                    ' baseline, so the cell is left empty.
                                    If bNoPrevRate Then
                                        ' Resetting the seeded baseline to 0 makes the next entry
                                        ' also count as having none. Example: typing 120 with no
                                        ' baseline and choosing Cancel leaves the cell empty and
                                        ' mdecPrevRate at 0.
                                        mdecPrevRate = 0
                                        grdDiscounts(e.Row, e.Col) = ""
                                    Else
                                        ' Example: with a baseline of 100, the user types 250, the
                                        ' check returns a limit result and the user cancels, so
                                        ' the cell holds 100 again. The decimal is written
                                        ' directly and is not passed through FormatRate.
                                        grdDiscounts(e.Row, e.Col) = mdecPrevRate
                                    End If
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
            End Select

            ' Reached for every accepted rate edit in columns 5 to 18, cleared cells included.
            ' Column 5 is formatted with the second FormatRate argument False and every other rate
            ' column with True, both to 2 decimals.
            decNewRate = ExtractRate(strTmp1)
            If e.Col <> 5 Then
                strTmp1 = FormatRate(decNewRate, True, 2)
            Else
                strTmp1 = FormatRate(decNewRate, False, 2)
            End If
            ' The grid gets the formatted text while decNewRate goes to the table. Both are set
            ' before the table rows are edited, so the cell already shows the new form even when
            ' no table row matches.
            grdDiscounts(e.Row, e.Col) = strTmp1
        End If

        ' IsNumeric tests the trimmed text, and CInt then rounds any fraction to the nearest even
        ' integer: "2.5" becomes 2 and "3.5" becomes 4. Non-numeric or empty text gives 0.
        If IsNumeric(Trim(grdDiscounts(e.Row, 19))) Then
            lngMinNightStay = CInt(grdDiscounts(e.Row, 19))
        Else
            lngMinNightStay = 0
        End If

        ' The IDs are joined without quotes, so the filter relies on columns 2 to 4 holding
        ' numeric IDs. Example: season 3, room type 7 and discount code 12 give "SeasonID=3 AND
        ' RoomTypeID=7 AND DiscountCodeID=12". When column 2, 3 or 4 was itself the edited cell,
        ' the filter already uses the new ID.
        strTmp = "SeasonID=" & grdDiscounts(e.Row, 4) & " AND RoomTypeID=" & grdDiscounts(e.Row, 3) & " AND DiscountCodeID=" & grdDiscounts(e.Row, 2)

        ' CurrentRows excludes deleted rows. The sort order has no effect because each matching
        ' row gets the same update, and writes through a DataRowView land in m_dtYSDView itself.
        oDataView = New DataView(m_dtYSDView, strTmp, "SeasonID", DataViewRowState.CurrentRows)
        For Each oRowView In oDataView
            ' BeginEdit holds the field writes until EndEdit below commits them together with the
            ' Modified flag.
            oRowView.BeginEdit()
            Select Case e.Col
                ' Ticking stores -1 in YSDSeasonID and copies the discount code's defaults.
                ' Unticking stores 0 and leaves every rate field and grid cell as it was.
                Case 1
                    If grdDiscounts(e.Row, 1) Then
                        oRowView.Item("YSDSeasonID") = -1

                        ' Defaults come from the discount code record: the percentage and amount
                        ' are copied into the table and into columns 5 and 6, and nulls are
                        ' carried over as nulls. When the lookup returns Nothing or no rows, only
                        ' YSDSeasonID changes.
                        Dim dt As DataTable = Cashiering.GetDiscountCode(grdDiscounts(e.Row, 2))
                        If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                            If Not IsDBNull(dt.Rows(0).Item("DiscountPercentage")) Then
                                oRowView.Item("DiscountPercentage") = CDec(dt.Rows(0).Item("DiscountPercentage"))
                                ' Formatted the same way as a typed entry: the percentage with the
                                ' False flag, and the amount with True below.
                                grdDiscounts(e.Row, 5) = FormatRate(CDec(oRowView.Item("DiscountPercentage")), False, 2)
                            Else
                                oRowView.Item("DiscountPercentage") = DBNull.Value
                                grdDiscounts(e.Row, 5) = oRowView.Item("DiscountPercentage")
                            End If

                            If Not IsDBNull(dt.Rows(0).Item("DiscountAmount")) Then
                                oRowView.Item("DiscountAmount") = CDec(dt.Rows(0).Item("DiscountAmount"))
                                grdDiscounts(e.Row, 6) = FormatRate(CDec(oRowView.Item("DiscountAmount")), True, 2)
                            Else
                                oRowView.Item("DiscountAmount") = DBNull.Value
                                grdDiscounts(e.Row, 6) = oRowView.Item("DiscountAmount")
                            End If

                            ' For an override-rate code all twelve rate fields are set to null in
                            ' both the table and the grid, so no earlier override value survives a
                            ' new selection. Other discount types leave the rate fields untouched.
                            If CInt(dt.Rows(0).Item("DiscountTypeID")) = Reservation.enDiscountType.enOverrideRates Then
                                oRowView.Item("RatePerOne_WD") = Convert.DBNull
                                grdDiscounts(e.Row, 7) = oRowView.Item("RatePerOne_WD")
                                oRowView.Item("RatePerTwo_WD") = Convert.DBNull
                                grdDiscounts(e.Row, 8) = oRowView.Item("RatePerTwo_WD")
                                oRowView.Item("RatePerThree_WD") = Convert.DBNull
                                grdDiscounts(e.Row, 9) = oRowView.Item("RatePerThree_WD")
                                oRowView.Item("RatePerFour_WD") = Convert.DBNull
                                grdDiscounts(e.Row, 10) = oRowView.Item("RatePerFour_WD")
                                oRowView.Item("RatePerFive_WD") = Convert.DBNull
                                grdDiscounts(e.Row, 11) = oRowView.Item("RatePerFive_WD")
                                oRowView.Item("RatePerSix_WD") = Convert.DBNull
                                grdDiscounts(e.Row, 12) = oRowView.Item("RatePerSix_WD")

                                oRowView.Item("RatePerOne_WE") = Convert.DBNull
                                grdDiscounts(e.Row, 13) = oRowView.Item("RatePerOne_WE")
                                oRowView.Item("RatePerTwo_WE") = Convert.DBNull
                                grdDiscounts(e.Row, 14) = oRowView.Item("RatePerTwo_WE")
                                oRowView.Item("RatePerThree_WE") = Convert.DBNull
                                grdDiscounts(e.Row, 15) = oRowView.Item("RatePerThree_WE")
                                oRowView.Item("RatePerFour_WE") = Convert.DBNull
                                grdDiscounts(e.Row, 16) = oRowView.Item("RatePerFour_WE")
                                oRowView.Item("RatePerFive_WE") = Convert.DBNull
                                grdDiscounts(e.Row, 17) = oRowView.Item("RatePerFive_WE")
                                oRowView.Item("RatePerSix_WE") = Convert.DBNull
                                grdDiscounts(e.Row, 18) = oRowView.Item("RatePerSix_WE")
                            End If
                        End If
                    Else
                        oRowView.Item("YSDSeasonID") = 0
                    End If

                ' Percentage and amount are stored as parsed, zero included. Columns 7 to 18
                ' instead store null for any value of 0 or less.
                Case 5
                    oRowView.Item("DiscountPercentage") = decNewRate

                Case 6
                    oRowView.Item("DiscountAmount") = decNewRate

                ' Example: typing 0 in column 8 leaves a formatted 0 in the cell but stores null
                ' in RatePerTwo_WD, while typing 85 stores 85.
                Case 7
                    If decNewRate > 0 Then
                        oRowView.Item("RatePerOne_WD") = decNewRate
                    Else
                        oRowView.Item("RatePerOne_WD") = Convert.DBNull
                    End If

                Case 8
                    If decNewRate > 0 Then
                        oRowView.Item("RatePerTwo_WD") = decNewRate
                    Else
                        oRowView.Item("RatePerTwo_WD") = Convert.DBNull
                    End If

                Case 9
                    If decNewRate > 0 Then
                        oRowView.Item("RatePerThree_WD") = decNewRate
                    Else
                        oRowView.Item("RatePerThree_WD") = Convert.DBNull
                    End If

                Case 10
                    If decNewRate > 0 Then
                        oRowView.Item("RatePerFour_WD") = decNewRate
                    Else
                        oRowView.Item("RatePerFour_WD") = Convert.DBNull
                    End If

                Case 11
                    If decNewRate > 0 Then
                        oRowView.Item("RatePerFive_WD") = decNewRate
                    Else
                        oRowView.Item("RatePerFive_WD") = Convert.DBNull
                    End If

                Case 12
                    If decNewRate > 0 Then
                        oRowView.Item("RatePerSix_WD") = decNewRate
                    Else
                        oRowView.Item("RatePerSix_WD") = Convert.DBNull
                    End If

                Case 13
                    If decNewRate > 0 Then
                        oRowView.Item("RatePerOne_WE") = decNewRate
                    Else
                        oRowView.Item("RatePerOne_WE") = Convert.DBNull
                    End If

                Case 14
                    If decNewRate > 0 Then
                        oRowView.Item("RatePerTwo_WE") = decNewRate
                    Else
                        oRowView.Item("RatePerTwo_WE") = Convert.DBNull
                    End If

                Case 15
                    If decNewRate > 0 Then
                        oRowView.Item("RatePerThree_WE") = decNewRate
                    Else
                        oRowView.Item("RatePerThree_WE") = Convert.DBNull
                    End If

                Case 16
                    If decNewRate > 0 Then
                        oRowView.Item("RatePerFour_WE") = decNewRate
                    Else
                        oRowView.Item("RatePerFour_WE") = Convert.DBNull
                    End If

                Case 17
                    If decNewRate > 0 Then
                        oRowView.Item("RatePerFive_WE") = decNewRate
                    Else
                        oRowView.Item("RatePerFive_WE") = Convert.DBNull
                    End If

                Case 18
                    If decNewRate > 0 Then
                        oRowView.Item("RatePerSix_WE") = decNewRate
                    Else
                        oRowView.Item("RatePerSix_WE") = Convert.DBNull
                    End If

                ' Column 19 lies outside the 5 to 18 range above, so its reminder for an
                ' unselected row is shown here. The stored value is the parsed lngMinNightStay,
                ' which is 0 for non-numeric text, and the cell itself is not reformatted.
                Case 19
                    If Not grdDiscounts(e.Row, 1) Then
                        MsgBox(m_sMsg_40_Must_select_discount_code_to_save_entry)
                    End If

                    oRowView.Item("MinNightStay") = lngMinNightStay
            End Select

            ' Every edited column sets Modified to 1 and commits each matching row, including
            ' columns with no case above such as 2, 3, 4 and 20.
            oRowView.Item("Modified") = 1
            oRowView.EndEdit()
        Next
    End Sub

#End Region

End Class
