Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Partial Public Class frmSetPCRate
    Inherits System.Windows.Forms.Form

#Region "Class Level Variables"

#End Region

#Region "Queue Processing"

    ''' <summary>
    ''' Builds one update command per licensed channel for a season-rate row, and adds it to that
    ''' channel's list to be sent later. Each command reads "start~end~RoomTypeID~PlanCode"; for
    ''' example, room type 12 with plan code RACK gives "&lt;start&gt;~&lt;end&gt;~12~RACK". One row
    ''' can add commands to several lists. Rows that are neither Added nor Modified add nothing.
    ''' </summary>
    Private Sub QueuePRATE(ByRef drv As DataRowView)

        Dim sCmd As String
        Dim sPlanCode As String
        Dim dtToday As Date
        Dim nSeasonId As Integer

        ' The date comes from the accounting timestamp, not the system clock. Taking .Date drops
        ' the time, so the season start is compared by day only.
        dtToday = Utility.AccountingTimeStamp.Date

        If Globals.LicenseKey.CRBestWestern2 Then
            sPlanCode = TwoWay.GetBWPlanCode(CInt(drv("DiscountCodeID")))
            ' Len of an empty or Nothing string is 0. So a discount code with no plan code for
            ' this channel queues nothing for it.
            If CDbl(Trim(CStr(Len(sPlanCode)))) > 0 Then
                ' Or evaluates both tests. Either row state lets the command be queued.
                If drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified Then
                    ' Option Compare Text makes this comparison case-insensitive, so "rack" also
                    ' matches. RACK skips the UpdateCRSRates check only here and for Expedia.
                    ' Every other channel always asks UpdateCRSRates. OrElse means UpdateCRSRates
                    ' is not called for RACK.
                    If sPlanCode = "RACK" OrElse TwoWay.UpdateCRSRates(sPlanCode) Then
                        ' The comparison is strict. A season that starts today keeps its own start
                        ' date, and only a season that has already begun is moved up to today. The
                        ' end date is never changed.
                        If dtToday > m_SeasonStartDate Then  'if season has started
                            'then set start date to today
                            sCmd = Format(dtToday, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                            m_aCmdList.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to TwoWay later
                        Else
                            ' The escaped "/" stays a slash under any culture's date separator,
                            ' with a two-digit year. The receiving side must read the same layout.
                            sCmd = Format(m_SeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                            m_aCmdList.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to TwoWay later
                        End If
                    End If
                End If
            End If
        End If

        If Globals.LicenseKey.CRExpedia Then
            ' The Expedia plan code depends on a season id found from m_SeasonStartDate, so the
            ' season dates must be set before this call.
            nSeasonId = Expedia.VMSeasonIDFromDate(m_SeasonStartDate)
            sPlanCode = Expedia.GetEX_PlanCode(CInt(drv("DiscountCodeID")), CInt(CStr(drv("RoomTypeID"))), nSeasonId)
            If CDbl(Trim(CStr(Len(sPlanCode)))) > 0 Then
                If drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified Then
                    If sPlanCode = "RACK" OrElse Expedia.UpdateCRSRates(sPlanCode) Then
                        If dtToday > m_SeasonStartDate Then  'if season has started
                            'then set start date to today
                            sCmd = Format(dtToday, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                            m_aCmdList_EX.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to Expedia later
                        Else
                            sCmd = Format(m_SeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                            m_aCmdList_EX.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to Expedia later
                        End If
                    End If
                End If
            End If
        End If

        If Globals.LicenseKey.CRSynXis Then
            sPlanCode = SynXis.GetSYPlanCodeByDCID(CInt(drv("DiscountCodeID")))
            If CDbl(Trim(CStr(Len(sPlanCode)))) > 0 Then
                If drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified Then
                    ' SynXis has no RACK exemption, so even RACK must pass UpdateCRSRates.
                    If SynXis.UpdateCRSRates(sPlanCode) Then
                        If dtToday > m_SeasonStartDate Then  'if season has started
                            'then set start date to today
                            sCmd = Format(dtToday, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                            m_aCmdList_SY.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to SynXis later
                        Else
                            sCmd = Format(m_SeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                            m_aCmdList_SY.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to SynXis later
                        End If
                    End If
                End If
            End If
        End If

        If Globals.LicenseKey.CRTravelClick Then
            sPlanCode = TravelClick.GetTCPlanCodeByDCID(CInt(drv("DiscountCodeID")))
            If CDbl(Trim(CStr(Len(sPlanCode)))) > 0 Then
                ' AndAlso calls UpdateCRSRates only for Added or Modified rows. This matches the
                ' nested Ifs used for the channels above.
                If (drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified) _
                    AndAlso TravelClick.UpdateCRSRates(sPlanCode) Then
                    If dtToday > m_SeasonStartDate Then  'if season has started
                        'then set start date to today
                        sCmd = Format(dtToday, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                        m_aCmdList_TC.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to TravelClick later
                    Else
                        sCmd = Format(m_SeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                        m_aCmdList_TC.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to TravelClick later
                    End If
                End If
            End If
        End If

        If Globals.LicenseKey.CRGenaRes Then
            sPlanCode = GenaRes.GetGRPlanCodeByDCID(CInt(drv("DiscountCodeID")))
            If CDbl(Trim(CStr(Len(sPlanCode)))) > 0 Then
                If (drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified) AndAlso GenaRes.UpdateCRSRates(sPlanCode) Then
                    If dtToday > m_SeasonStartDate Then  'if season has started
                        'then set start date to today
                        sCmd = Format(dtToday, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                        m_aCmdList_GR.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to GenaRes later
                    Else
                        sCmd = Format(m_SeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                        m_aCmdList_GR.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to GenaRes later
                    End If
                End If
            End If
        End If

        If Globals.LicenseKey.CRInnLink Then
            sPlanCode = Business.InnLink.GetILPlanCodeByDCID(CInt(drv("DiscountCodeID")))
            If CDbl(Trim(CStr(Len(sPlanCode)))) > 0 Then
                If (drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified) AndAlso InnLink.UpdateCRSRates(sPlanCode) Then
                    If dtToday > m_SeasonStartDate Then  'if season has started
                        'then set start date to today
                        sCmd = Format(dtToday, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                        m_aCmdList_IL.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to InnLink later
                    Else
                        sCmd = Format(m_SeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                        m_aCmdList_IL.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to InnLink later
                    End If
                End If
            End If
        End If

        If Globals.LicenseKey.CRWindSurfer Then
            sPlanCode = WindSurfer.GetWIPlanCodeByDCID(CInt(drv("DiscountCodeID")))
            If CDbl(Trim(CStr(Len(sPlanCode)))) > 0 Then
                If (drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified) AndAlso WindSurfer.UpdateCRSRates(sPlanCode) Then
                    If dtToday > m_SeasonStartDate Then  'if season has started
                        'then set start date to today
                        sCmd = Format(dtToday, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                        m_aCmdList_WI.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to WindSurfer later
                    Else
                        sCmd = Format(m_SeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                        m_aCmdList_WI.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to WindSurfer later
                    End If
                End If
            End If
        End If

        ' Either SiteMinder license feeds the same list. Holding both licenses still queues only
        ' one command per row.
        If Globals.LicenseKey.CRSiteMinder OrElse Globals.LicenseKey.CRSiteMinder2 Then
            ' sPlanCode is always reassigned before each channel checks it. A code from one
            ' channel never carries over to the next.
            sPlanCode = Business.SiteMinder.GetSMPlanCodeByDCID(CInt(drv("DiscountCodeID")))
            If CDbl(Trim(CStr(Len(sPlanCode)))) > 0 Then
                If (drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified) AndAlso SiteMinder.UpdateCRSRates(sPlanCode) Then
                    If dtToday > m_SeasonStartDate Then  'if season has started
                        'then set start date to today
                        sCmd = Format(dtToday, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                        m_aCmdList_SM.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to SiteMinder later
                    Else
                        sCmd = Format(m_SeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                        m_aCmdList_SM.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to SiteMinder later
                    End If
                End If
            End If
        End If

        If Globals.LicenseKey.CREZ_Yield Then
            sPlanCode = EZ_Yield.GetEYPlanCodeByDCID(CInt(drv("DiscountCodeID")))
            If CDbl(Trim(CStr(Len(sPlanCode)))) > 0 Then
                If (drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified) AndAlso EZ_Yield.UpdateCRSRates(sPlanCode) Then
                    If dtToday > m_SeasonStartDate Then  'if season has started
                        'then set start date to today
                        sCmd = Format(dtToday, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                        m_aCmdList_EY.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to EZ_Yield later
                    Else
                        sCmd = Format(m_SeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                        m_aCmdList_EY.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to EZ_Yield later
                    End If
                End If
            End If
        End If

        If Globals.LicenseKey.CRPegasus Then
            sPlanCode = Pegasus.GetPGPlanCodeByDCID(CInt(drv("DiscountCodeID")))
            If CDbl(Trim(CStr(Len(sPlanCode)))) > 0 Then
                If (drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified) AndAlso Pegasus.UpdateCRSRates(sPlanCode) Then
                    If dtToday > m_SeasonStartDate Then  'if season has started
                        'then set start date to today
                        sCmd = Format(dtToday, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                        m_aCmdList_PG.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to Pegasus later
                    Else
                        sCmd = Format(m_SeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                        m_aCmdList_PG.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to Pegasus later
                    End If
                End If
            End If
        End If

        If Globals.LicenseKey.CRMakeRes Then
            sPlanCode = MakeRes.GetMRPlanCodeByDCID(CInt(drv("DiscountCodeID")))
            If CDbl(Trim(CStr(Len(sPlanCode)))) > 0 Then
                If (drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified) AndAlso MakeRes.UpdateCRSRates(sPlanCode) Then
                    If dtToday > m_SeasonStartDate Then  'if season has started
                        'then set start date to today
                        sCmd = Format(dtToday, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                        m_aCmdList_MR.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to MakeRes later
                    Else
                        sCmd = Format(m_SeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                        m_aCmdList_MR.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to MakeRes later
                    End If
                End If
            End If
        End If

        If Globals.LicenseKey.CRReservIT Then
            sPlanCode = InnPoints.GetIPPlanCodeByDCID(CInt(drv("DiscountCodeID")))
            If CDbl(Trim(CStr(Len(sPlanCode)))) > 0 Then
                If (drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified) AndAlso InnPoints.UpdateCRSRates(sPlanCode) Then
                    If dtToday > m_SeasonStartDate Then  'if season has started
                        'then set start date to today
                        sCmd = Format(dtToday, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                        m_aCmdList_IP.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to InnPoints later
                    Else
                        sCmd = Format(m_SeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                        m_aCmdList_IP.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to InnPoints later
                    End If

                End If
            End If
        End If

        If Globals.LicenseKey.CRBelroVan Then
            sPlanCode = RateTiger.GetVMPlanCodeByDCID(CInt(drv("DiscountCodeID")))
            If CDbl(Trim(CStr(Len(sPlanCode)))) > 0 Then
                If (drv.Row.RowState = DataRowState.Added Or drv.Row.RowState = DataRowState.Modified) AndAlso RateTiger.UpdateCRSRates(sPlanCode) Then
                    If dtToday > m_SeasonStartDate Then  'if season has started
                        'then set start date to today
                        sCmd = Format(dtToday, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                        m_aCmdList_VM.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to RateTiger later
                    Else
                        sCmd = Format(m_SeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_SeasonEndDate, "MM\/dd\/yy") & "~" & CStr(drv("RoomTypeID")) & "~" & sPlanCode
                        m_aCmdList_VM.Add(New Business.ComboArray(sCmd, 5)) 'build list of PRATE commands to send to RateTiger later
                    End If
                End If
            End If
        End If

    End Sub


#End Region

End Class
