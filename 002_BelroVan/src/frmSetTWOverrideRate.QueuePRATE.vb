' Queues one-day rate updates for each licensed rate channel when a row in the override-rate grid
' has been added or edited. The method reads AvailDate, RoomTypeID and, for the PLANCODES table,
' DiscountCodeID from a DataRowView. It maps the discount code to that channel's plan code and
' appends a tilde-separated command to that channel's form-level list. Every block reads the
' shared field m_AuditDate and adds to one of the m_aCmdList lists, so those lists must already
' exist before the call, or Add throws. Option Compare Text makes every string comparison in the
' file case-insensitive, including the table name test and the empty plan code tests.
Option Compare Text
Option Explicit On
Imports BelroVan.Business
Partial Public Class frmSetTWOverrideRate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per row and tests each licence flag in its own If, so a site with several channels
    ''' licensed gets the same row queued into several lists. With bRack set, each channel queues
    ''' the room type with an empty plan field instead of a looked-up plan code. The Best Western
    ''' block is the exception: it may write RACK into that field and still needs a plan code. drv
    ''' is taken ByRef but never reassigned here. Rows in any state other than Added or Modified,
    ''' and rows dated before m_AuditDate, queue nothing for any channel.
    ''' </summary>
    Private Sub QueuePRATE(ByRef drv As DataRowView, Optional bRack As Boolean = False)
        Dim strCommand As String
        Dim strAvailDate As String
        Dim strPlanCode As String
        Dim iNewRT As Integer
        ' In the Best Western block the plan code is worked out before the row state and date
        ' checks, unlike the blocks below. It falls back to RACK rather than an empty string, so a
        ' row from another table or with no discount code still gets a plan code here.
        If Globals.LicenseKey.CRBestWestern2 Then
            ' The table name is trimmed and upper-cased before the test. Any view whose table is
            ' not PLANCODES skips the lookup and uses the fallback.
            If UCase(Trim(drv.Row.Table.TableName)) = "PLANCODES" Then
                If drv.Item("DiscountCodeID") IsNot DBNull.Value Then
                    ' Trim turns the value into a string, and comparing it with -1 converts it
                    ' back to a number under loose typing. A stored -1 therefore means no discount
                    ' code and takes the same fallback as a DBNull.
                    If Trim(drv.Item("DiscountCodeID")) <> -1 Then
                        ' The lookup is keyed on the discount code alone. Whatever it returns, an
                        ' empty string included, becomes the plan code tested just below.
                        strPlanCode = TwoWay.GetTWPlanCodeByDCID(drv.Item("DiscountCodeID"))
                    Else
                        strPlanCode = "RACK"
                    End If
                Else
                    strPlanCode = "RACK"
                End If
            Else
                strPlanCode = "RACK"
            End If
            ' Trim(Len(...)) converts the length to a string and back for the comparison, so this
            ' is only a non-empty test. Given the RACK fallbacks, it can fail only when the TwoWay
            ' lookup returns an empty string, and then nothing is queued even in rack mode.
            If Trim(Len(strPlanCode)) > 0 Then
                'If there is no plancode assigned to the DiscountCodeID, then there is no WK/BW Override: don't send.  If there is no plancode, we still want to send a value
                If drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified Then
                    ' Assigning the field to an Integer converts it implicitly, so a DBNull
                    ' RoomTypeID throws here instead of being skipped.
                    iNewRT = drv.Item("RoomTypeID")
                    ' The comparison uses the full stored value, time included, while the commands
                    ' use only its .Date part. A row dated before the audit date is left out of
                    ' this channel and, by the same test below, out of every other channel.
                    If CDate(drv.Item("AvailDate")) >= m_AuditDate Then
                        If bRack Then
                            ' Start and end of the range are the same day. Month and day are two
                            ' digits and the year is cut to two. The escaped slashes keep the
                            ' separator as / whatever the culture's date separator is. With room
                            ' type 12 the string is the day, a tilde, the day again, a tilde, 12,
                            ' and a trailing tilde that leaves the plan field empty.
                            strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~"
                            ' Only the BESTWESTERN_1 XML version gets the literal RACK in the plan
                            ' field. Other versions keep the empty field left by the trailing
                            ' tilde.
                            If Globals.VM_TW.XMLVersion = TwoWay.eTW_XMLVERSION.BESTWESTERN_1 Then
                                strCommand = strCommand & "RACK"
                            End If
                            ' The second argument is 5 for every command queued in this method,
                            ' whatever the channel or mode.
                            m_aCmdList.Add(New ComboArray(strCommand, 5))
                        Else
                            ' A plan code becomes a queued command only when TwoWay.UpdateCRSRates
                            ' returns True for it. Otherwise the row is dropped for this channel
                            ' without any message.
                            If (TwoWay.UpdateCRSRates(strPlanCode)) Then
                                ' Same layout as the rack command, with the plan code in the last
                                ' field. For room type 12 and plan code X, the command is the day,
                                ' the day, 12 and X, joined by tildes.
                                strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~" & strPlanCode
                                m_aCmdList.Add(New ComboArray(strCommand, 5))
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' From here on, each channel checks row state and date before the lookup, and uses an
        ' empty string rather than RACK when there is no discount code. So in rack mode the plan
        ' code is ignored, and outside it an empty code queues nothing.
        If Globals.LicenseKey.CRExpedia Then
            If drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified Then
                If CDate(drv.Item("AvailDate")) >= m_AuditDate Then
                    ' The room type is read before the season and plan code lookups because the
                    ' Expedia lookup takes it as an argument.
                    iNewRT = drv.Item("RoomTypeID")
                    ' The season ID comes from the row's date. Together with the room type it is
                    ' passed to the Expedia plan code lookup, so both are computed first. No other
                    ' channel's lookup in this method takes these extra arguments.
                    Dim iNewID As Integer = Expedia.VMSeasonIDFromDate(CDate(drv.Item("AvailDate")))
                    If UCase(Trim(drv.Row.Table.TableName)) = "PLANCODES" Then
                        If drv.Item("DiscountCodeID") IsNot DBNull.Value Then
                            If Trim(drv.Item("DiscountCodeID")) <> -1 Then
                                ' Unlike the other channels, the Expedia lookup receives the room
                                ' type and season ID as well as the discount code. The same
                                ' discount code may therefore give different results for different
                                ' rows.
                                strPlanCode = Expedia.GetEX_PlanCode(drv.Item("DiscountCodeID"), iNewRT, iNewID)
                            Else
                                strPlanCode = ""
                            End If
                        Else
                            strPlanCode = ""
                        End If
                    Else
                        strPlanCode = ""
                    End If
                    ' In rack mode the looked-up plan code is not used. The command always goes to
                    ' m_aCmdList_EX with an empty last field, even when no plan code exists.
                    If bRack Then
                        strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~"
                        m_aCmdList_EX.Add(New ComboArray(strCommand, 5))
                    ElseIf strPlanCode <> "" Then
                        'If there is no plancode assigned to the DiscountCodeID, then there is no WK/BW Override: don't send.  If there is no plancode, we still want to send a value
                        If (Expedia.UpdateCRSRates(strPlanCode)) Then
                            ' Queued only when the plan code is non-empty and
                            ' Expedia.UpdateCRSRates returns True for it. The command has the same
                            ' layout as the Best Western one.
                            strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~" & strPlanCode
                            m_aCmdList_EX.Add(New ComboArray(strCommand, 5))
                        End If
                    End If
                End If
            End If
        End If
        ' SynXis follows the Expedia pattern with a one-argument lookup and its own list,
        ' m_aCmdList_SY. strPlanCode is reassigned on every path before it is read, so a value
        ' left by an earlier channel never carries into this block.
        If Globals.LicenseKey.CRSynXis Then
            If drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified Then
                If CDate(drv.Item("AvailDate")) >= m_AuditDate Then
                    iNewRT = drv.Item("RoomTypeID")
                    If UCase(Trim(drv.Row.Table.TableName)) = "PLANCODES" Then
                        If drv.Item("DiscountCodeID") IsNot DBNull.Value Then
                            If Trim(drv.Item("DiscountCodeID")) <> -1 Then
                                strPlanCode = SynXis.GetSYPlanCodeByDCID(drv.Item("DiscountCodeID"))
                            Else
                                strPlanCode = ""
                            End If
                        Else
                            strPlanCode = ""
                        End If
                    Else
                        strPlanCode = ""
                    End If
                    ' The rack command here is identical to the one queued for every other channel
                    ' except Best Western BESTWESTERN_1, which adds RACK.
                    If bRack Then
                        strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~"
                        m_aCmdList_SY.Add(New ComboArray(strCommand, 5))
                    ElseIf strPlanCode <> "" Then
                        'If there is no plancode assigned to the DiscountCodeID, then there is no WK/BW Override: don't send.  If there is no plancode, we still want to send a value
                        If (SynXis.UpdateCRSRates(strPlanCode)) Then
                            strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~" & strPlanCode
                            m_aCmdList_SY.Add(New ComboArray(strCommand, 5))
                        End If
                    End If
                End If
            End If
        End If
        ' TravelClick repeats the row state and date tests, so the block is skipped for Unchanged
        ' or Deleted rows whatever the earlier channels did. Its commands go to m_aCmdList_TC.
        If Globals.LicenseKey.CRTravelClick Then
            If drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified Then
                If CDate(drv.Item("AvailDate")) >= m_AuditDate Then
                    iNewRT = drv.Item("RoomTypeID")
                    If UCase(Trim(drv.Row.Table.TableName)) = "PLANCODES" Then
                        If drv.Item("DiscountCodeID") IsNot DBNull.Value Then
                            If Trim(drv.Item("DiscountCodeID")) <> -1 Then
                                strPlanCode = TravelClick.GetTCPlanCodeByDCID(drv.Item("DiscountCodeID"))
                            Else
                                strPlanCode = ""
                            End If
                        Else
                            strPlanCode = ""
                        End If
                    Else
                        strPlanCode = ""
                    End If
                    ' As in each channel block, bRack is tested before the plan code, so a missing
                    ' TravelClick plan code does not stop the rack command.
                    If bRack Then
                        strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~"
                        m_aCmdList_TC.Add(New ComboArray(strCommand, 5))
                    ElseIf strPlanCode <> "" Then
                        'If there is no plancode assigned to the DiscountCodeID, then there is no WK/BW Override: don't send.  If there is no plancode, we still want to send a value
                        If (TravelClick.UpdateCRSRates(strPlanCode)) Then
                            strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~" & strPlanCode
                            m_aCmdList_TC.Add(New ComboArray(strCommand, 5))
                        End If
                    End If
                End If
            End If
        End If
        ' GenaRes uses the same flow and fills m_aCmdList_GR. A DiscountCodeID of -1, a DBNull, or
        ' a row outside the PLANCODES table all leave the plan code empty, and that queues nothing
        ' unless bRack is set.
        If Globals.LicenseKey.CRGenaRes Then
            If drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified Then
                If CDate(drv.Item("AvailDate")) >= m_AuditDate Then
                    iNewRT = drv.Item("RoomTypeID")
                    If UCase(Trim(drv.Row.Table.TableName)) = "PLANCODES" Then
                        If drv.Item("DiscountCodeID") IsNot DBNull.Value Then
                            If Trim(drv.Item("DiscountCodeID")) <> -1 Then
                                strPlanCode = GenaRes.GetGRPlanCodeByDCID(drv.Item("DiscountCodeID"))
                            Else
                                strPlanCode = ""
                            End If
                        Else
                            strPlanCode = ""
                        End If
                    Else
                        strPlanCode = ""
                    End If
                    If bRack Then
                        strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~"
                        m_aCmdList_GR.Add(New ComboArray(strCommand, 5))
                    ElseIf strPlanCode <> "" Then
                        'If there is no plancode assigned to the DiscountCodeID, then there is no WK/BW Override: don't send.  If there is no plancode, we still want to send a value
                        If (GenaRes.UpdateCRSRates(strPlanCode)) Then
                            strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~" & strPlanCode
                            m_aCmdList_GR.Add(New ComboArray(strCommand, 5))
                        End If
                    End If
                End If
            End If
        End If
        ' InnLink uses the same flow and fills m_aCmdList_IL. The table name test ignores case
        ' twice over, through UCase and Option Compare Text, and Trim drops surrounding spaces.
        If Globals.LicenseKey.CRInnLink Then
            If drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified Then
                If CDate(drv.Item("AvailDate")) >= m_AuditDate Then
                    iNewRT = drv.Item("RoomTypeID")
                    If UCase(Trim(drv.Row.Table.TableName)) = "PLANCODES" Then
                        If drv.Item("DiscountCodeID") IsNot DBNull.Value Then
                            If Trim(drv.Item("DiscountCodeID")) <> -1 Then
                                strPlanCode = InnLink.GetILPlanCodeByDCID(drv.Item("DiscountCodeID"))
                            Else
                                strPlanCode = ""
                            End If
                        Else
                            strPlanCode = ""
                        End If
                    Else
                        strPlanCode = ""
                    End If
                    ' In rack mode InnLink.UpdateCRSRates is never called, so the rack command is
                    ' queued without consulting it.
                    If bRack Then
                        strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~"
                        m_aCmdList_IL.Add(New ComboArray(strCommand, 5))
                    ElseIf strPlanCode <> "" Then
                        'If there is no plancode assigned to the DiscountCodeID, then there is no WK/BW Override: don't send.  If there is no plancode, we still want to send a value
                        If (InnLink.UpdateCRSRates(strPlanCode)) Then
                            strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~" & strPlanCode
                            m_aCmdList_IL.Add(New ComboArray(strCommand, 5))
                        End If
                    End If
                End If
            End If
        End If
        ' WindSurfer uses the same flow and fills m_aCmdList_WI. Calling the method twice for the
        ' same row adds a second identical command, since nothing here checks the list for an
        ' existing entry.
        If Globals.LicenseKey.CRWindSurfer Then
            If drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified Then
                If CDate(drv.Item("AvailDate")) >= m_AuditDate Then
                    iNewRT = drv.Item("RoomTypeID")
                    If UCase(Trim(drv.Row.Table.TableName)) = "PLANCODES" Then
                        If drv.Item("DiscountCodeID") IsNot DBNull.Value Then
                            If Trim(drv.Item("DiscountCodeID")) <> -1 Then
                                strPlanCode = WindSurfer.GetWIPlanCodeByDCID(drv.Item("DiscountCodeID"))
                            Else
                                strPlanCode = ""
                            End If
                        Else
                            strPlanCode = ""
                        End If
                    Else
                        strPlanCode = ""
                    End If
                    If bRack Then
                        strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~"
                        m_aCmdList_WI.Add(New ComboArray(strCommand, 5))
                    ElseIf strPlanCode <> "" Then
                        'If there is no plancode assigned to the DiscountCodeID, then there is no WK/BW Override: don't send.  If there is no plancode, we still want to send a value
                        If (WindSurfer.UpdateCRSRates(strPlanCode)) Then
                            strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~" & strPlanCode
                            m_aCmdList_WI.Add(New ComboArray(strCommand, 5))
                        End If
                    End If
                End If
            End If
        End If
        ' EZ_Yield uses the same flow and fills m_aCmdList_EY, with the plan code looked up by
        ' DiscountCodeID alone.
        If Globals.LicenseKey.CREZ_Yield Then
            If drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified Then
                If CDate(drv.Item("AvailDate")) >= m_AuditDate Then
                    iNewRT = drv.Item("RoomTypeID")
                    If UCase(Trim(drv.Row.Table.TableName)) = "PLANCODES" Then
                        If drv.Item("DiscountCodeID") IsNot DBNull.Value Then
                            If Trim(drv.Item("DiscountCodeID")) <> -1 Then
                                strPlanCode = EZ_Yield.GetEYPlanCodeByDCID(drv.Item("DiscountCodeID"))
                            Else
                                strPlanCode = ""
                            End If
                        Else
                            strPlanCode = ""
                        End If
                    Else
                        strPlanCode = ""
                    End If
                    If bRack Then
                        strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~"
                        m_aCmdList_EY.Add(New ComboArray(strCommand, 5))
                    ElseIf strPlanCode <> "" Then
                        'If there is no plancode assigned to the DiscountCodeID, then there is no WK/BW Override: don't send.  If there is no plancode, we still want to send a value
                        If (EZ_Yield.UpdateCRSRates(strPlanCode)) Then
                            strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~" & strPlanCode
                            m_aCmdList_EY.Add(New ComboArray(strCommand, 5))
                        End If
                    End If
                End If
            End If
        End If
        ' MakeRes uses the same flow and fills m_aCmdList_MR. MakeRes.UpdateCRSRates is called
        ' only outside rack mode and only for a non-empty plan code.
        If Globals.LicenseKey.CRMakeRes Then
            If drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified Then
                If CDate(drv.Item("AvailDate")) >= m_AuditDate Then
                    iNewRT = drv.Item("RoomTypeID")
                    If UCase(Trim(drv.Row.Table.TableName)) = "PLANCODES" Then
                        If drv.Item("DiscountCodeID") IsNot DBNull.Value Then
                            If Trim(drv.Item("DiscountCodeID")) <> -1 Then
                                strPlanCode = MakeRes.GetMRPlanCodeByDCID(drv.Item("DiscountCodeID"))
                            Else
                                strPlanCode = ""
                            End If
                        Else
                            strPlanCode = ""
                        End If
                    Else
                        strPlanCode = ""
                    End If
                    If bRack Then
                        strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~"
                        m_aCmdList_MR.Add(New ComboArray(strCommand, 5))
                    ElseIf strPlanCode <> "" Then
                        'If there is no plancode assigned to the DiscountCodeID, then there is no WK/BW Override: don't send.  If there is no plancode, we still want to send a value
                        If (MakeRes.UpdateCRSRates(strPlanCode)) Then
                            strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~" & strPlanCode
                            m_aCmdList_MR.Add(New ComboArray(strCommand, 5))
                        End If
                    End If
                End If
            End If
        End If
        ' Pegasus uses the same flow and fills m_aCmdList_PG. The date test here again compares
        ' the full AvailDate value with m_AuditDate.
        If Globals.LicenseKey.CRPegasus Then
            If drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified Then
                If CDate(drv.Item("AvailDate")) >= m_AuditDate Then
                    iNewRT = drv.Item("RoomTypeID")
                    If UCase(Trim(drv.Row.Table.TableName)) = "PLANCODES" Then
                        If drv.Item("DiscountCodeID") IsNot DBNull.Value Then
                            If Trim(drv.Item("DiscountCodeID")) <> -1 Then
                                strPlanCode = Pegasus.GetPGPlanCodeByDCID(drv.Item("DiscountCodeID"))
                            Else
                                strPlanCode = ""
                            End If
                        Else
                            strPlanCode = ""
                        End If
                    Else
                        strPlanCode = ""
                    End If
                    ' Rack mode queues the plan-less command even when the Pegasus lookup would
                    ' have returned a code.
                    If bRack Then
                        strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~"
                        m_aCmdList_PG.Add(New ComboArray(strCommand, 5))
                    ElseIf strPlanCode <> "" Then
                        'If there is no plancode assigned to the DiscountCodeID, then there is no WK/BW Override: don't send.  If there is no plancode, we still want to send a value
                        If (Pegasus.UpdateCRSRates(strPlanCode)) Then
                            strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~" & strPlanCode
                            m_aCmdList_PG.Add(New ComboArray(strCommand, 5))
                        End If
                    End If
                End If
            End If
        End If
        ' The CRReservIT licence uses the InnPoints lookup and gate, and fills m_aCmdList_IP.
        If Globals.LicenseKey.CRReservIT Then
            If drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified Then
                If CDate(drv.Item("AvailDate")) >= m_AuditDate Then
                    iNewRT = drv.Item("RoomTypeID")
                    If UCase(Trim(drv.Row.Table.TableName)) = "PLANCODES" Then
                        If drv.Item("DiscountCodeID") IsNot DBNull.Value Then
                            If Trim(drv.Item("DiscountCodeID")) <> -1 Then
                                strPlanCode = InnPoints.GetIPPlanCodeByDCID(drv.Item("DiscountCodeID"))
                            Else
                                strPlanCode = ""
                            End If
                        Else
                            strPlanCode = ""
                        End If
                    Else
                        strPlanCode = ""
                    End If
                    If bRack Then
                        strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~"
                        m_aCmdList_IP.Add(New ComboArray(strCommand, 5))
                    ElseIf strPlanCode <> "" Then
                        'If there is no plancode assigned to the DiscountCodeID, then there is no WK/BW Override: don't send.  If there is no plancode, we still want to send a value
                        If (InnPoints.UpdateCRSRates(strPlanCode)) Then
                            strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~" & strPlanCode
                            m_aCmdList_IP.Add(New ComboArray(strCommand, 5))
                        End If
                    End If
                End If
            End If
        End If
        ' Either SiteMinder licence flag enables this block. Both feed the single list
        ' m_aCmdList_SM, so a site holding both flags still queues each row only once here.
        If Globals.LicenseKey.CRSiteMinder OrElse Globals.LicenseKey.CRSiteMinder2 Then
            If drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified Then
                If CDate(drv.Item("AvailDate")) >= m_AuditDate Then
                    iNewRT = drv.Item("RoomTypeID")
                    If UCase(Trim(drv.Row.Table.TableName)) = "PLANCODES" Then
                        If drv.Item("DiscountCodeID") IsNot DBNull.Value Then
                            If Trim(drv.Item("DiscountCodeID")) <> -1 Then
                                strPlanCode = SiteMinder.GetSMPlanCodeByDCID(drv.Item("DiscountCodeID"))
                            Else
                                strPlanCode = ""
                            End If
                        Else
                            strPlanCode = ""
                        End If
                    Else
                        strPlanCode = ""
                    End If
                    ' The SiteMinder rack command has the same one-day, empty-plan layout as the
                    ' other channels.
                    If bRack Then
                        strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~"
                        m_aCmdList_SM.Add(New ComboArray(strCommand, 5))
                    ElseIf strPlanCode <> "" Then
                        'If there is no plancode assigned to the DiscountCodeID, then there is no WK/BW Override: don't send.  If there is no plancode, we still want to send a value
                        If (SiteMinder.UpdateCRSRates(strPlanCode)) Then
                            strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~" & strPlanCode
                            m_aCmdList_SM.Add(New ComboArray(strCommand, 5))
                        End If
                    End If
                End If
            End If
        End If
        ' The CRBelroVan license uses the RateTiger plan code lookup and fills m_aCmdList_VM.
        If Globals.LicenseKey.CRBelroVan Then
            ' This is the last block. With every licence flag off, the method returns without
            ' touching any list.
            If drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified Then
                If CDate(drv.Item("AvailDate")) >= m_AuditDate Then
                    iNewRT = drv.Item("RoomTypeID")
                    If UCase(Trim(drv.Row.Table.TableName)) = "PLANCODES" Then
                        If drv.Item("DiscountCodeID") IsNot DBNull.Value Then
                            If Trim(drv.Item("DiscountCodeID")) <> -1 Then
                                strPlanCode = RateTiger.GetVMPlanCodeByDCID(drv.Item("DiscountCodeID"))
                            Else
                                strPlanCode = ""
                            End If
                        Else
                            strPlanCode = ""
                        End If
                    Else
                        strPlanCode = ""
                    End If
                    ' Rack mode sends the same empty-plan command as the other channels, into
                    ' m_aCmdList_VM.
                    If bRack Then
                        strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~"
                        m_aCmdList_VM.Add(New ComboArray(strCommand, 5))
                    Else
                        ' This nested If gives the same result as the ElseIf used in the other
                        ' channel blocks. An empty plan code outside rack mode queues nothing.
                        If strPlanCode <> "" Then
                            'If there is no plancode assigned to the DiscountCodeID, then there is no WK/BW Override: don't send.  If there is no plancode, we still want to send a value
                            If (InnPoints.UpdateCRSRates(strPlanCode)) Then
                                ' Queued with the RateTiger plan code in the last field, in the
                                ' same layout as every other non-rack command in this method.
                                strCommand = Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & Format(CDate(drv.Item("AvailDate")).Date, "MM\/dd\/yy") & "~" & iNewRT & "~" & strPlanCode
                                m_aCmdList_VM.Add(New ComboArray(strCommand, 5))
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

End Class
