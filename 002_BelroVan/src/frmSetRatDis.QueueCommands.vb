' Builds date-ranged rate commands for each licensed reservation channel and appends them to that
' channel's command list. The lists are form-level fields owned by the rest of the form:
' m_aCmdList for the first block, then m_aCmdListEX, m_aCmdListSY and so on. QueuePRATE works from
' a table of discount rows. For a changed row it looks up the channel's plan code and queues a
' ranged command paired with 5, but only when that channel's UpdateCRSRates returns True for the
' code. QueuePSPECIFIC queues one single-day command paired with 3 per licensed channel. Each
' channel block is gated by its own license flag, so one call can add entries to several lists.
Option Strict Off
Option Explicit On

Imports BelroVan.Business
Imports BelroVan.Business.Utility

Partial Public Class frmSetRatDis
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Queues commands for every licensed channel from the same table. Each channel computes its
    ''' own end date from its own maximum day count, but all channels share one SendingDate start,
    ''' so every command from one call begins on the same accounting day.
    ''' </summary>
    Private Sub QueuePRATE(ByRef dt As DataTable) ' Promo Rate

        Dim tmpCmd As String
        Dim dt_row As DataRow
        ' The time of day is dropped, so the start and every end date derived from it by AddDays
        ' are whole days on the accounting calendar rather than wall-clock instants.
        Dim SendingDate As Date = AccountingTimeStamp().Date

        Dim EndDate As Date
        Dim tmplink As String
        If Globals.LicenseKey.CRBestWestern2 Then
            ' The end date is the accounting day plus VM_TW.MaxRateDays. With a MaxRateDays of 30,
            ' a start on the 1st of a 31-day month gives an end on the 31st.
            EndDate = SendingDate.AddDays(Globals.VM_TW.MaxRateDays)
            If Trim(Len(tmplink)) > 0 Then
                For Each dt_row In dt.Rows
                    ' Only Added or Modified rows are queued. Unchanged rows need no update, and
                    ' reading a column of a Deleted row throws, so this filter keeps the
                    ' DiscountCodeID lookup below valid.
                    If dt_row.RowState = DataRowState.Added Or dt_row.RowState = DataRowState.Modified Then
                        tmplink = TwoWay.GetBWPlanCode(dt_row("DiscountCodeID"))
                        ' A row is queued for this channel only when UpdateCRSRates returns True
                        ' for its plan code. Otherwise the row is passed over without any message.
                        If TwoWay.UpdateCRSRates(tmplink) Then
                            ' Command layout is start~end~0~plancode. The slash is escaped in
                            ' the format, so the text does not follow the machine's regional
                            ' settings.
                            tmpCmd = Format(SendingDate, "MM\/dd\/yy") & "~" & Format(EndDate, "MM\/dd\/yy") & "~0~" & tmplink
                            ' m_aCmdList also receives entries from QueuePSPECIFIC, so commands
                            ' from both methods sit in one list in the order the calls happen.
                            m_aCmdList.Add(New ComboArray(tmpCmd, 5))
                        End If
                    End If

                Next
            End If
        End If

        '+EXPEDIA 
        If Globals.LicenseKey.CRExpedia Then
            ' Init runs before MaxGDSDays is read, so the Expedia end date uses the values Init
            ' loads. The other channels read their maximum here without an Init call.
            Globals.VM_EX.Init()

            ' Expedia, and each channel after it, takes its range from MaxGDSDays, whereas the
            ' first block uses MaxRateDays.
            EndDate = SendingDate.AddDays(Globals.VM_EX.MaxGDSDays)
            If Trim(Len(tmplink)) > 0 Then
                For Each dt_row In dt.Rows
                    If dt_row.RowState = DataRowState.Added Or dt_row.RowState = DataRowState.Modified Then
                        ' tmplink is overwritten for each row through the Expedia mapping, so the
                        ' plan code found in the first block for the same row plays no part here.
                        tmplink = Expedia.GetEXPlanCodeByDCID(dt_row("DiscountCodeID"))
                        If Expedia.UpdateCRSRates(tmplink) Then
                            tmpCmd = Format(SendingDate, "MM\/dd\/yy") & "~" & Format(EndDate, "MM\/dd\/yy") & "~0~" & tmplink
                            ' The text shape matches the first block, but it goes into the Expedia
                            ' list, so each channel's queue stays separate.
                            m_aCmdListEX.Add(New ComboArray(tmpCmd, 5))
                        End If
                    End If

                Next
            End If
        End If
        'EXPEDIA+

        'SYNXIS
        If Globals.LicenseKey.CRSynXis Then

            ' SynXis repeats the Expedia pattern with its own VM_SY maximum, plan-code mapping and
            ' list.
            EndDate = SendingDate.AddDays(Globals.VM_SY.MaxGDSDays)
            If Trim(Len(tmplink)) > 0 Then
                For Each dt_row In dt.Rows
                    If dt_row.RowState = DataRowState.Added Or dt_row.RowState = DataRowState.Modified Then
                        tmplink = SynXis.GetSYPlanCodeByDCID(dt_row("DiscountCodeID"))
                        If SynXis.UpdateCRSRates(tmplink) Then
                            tmpCmd = Format(SendingDate, "MM\/dd\/yy") & "~" & Format(EndDate, "MM\/dd\/yy") & "~0~" & tmplink
                            m_aCmdListSY.Add(New ComboArray(tmpCmd, 5))
                        End If
                    End If

                Next
            End If
        End If
        'SYNXIS

        '+TRAVELCLICK
        If Globals.LicenseKey.CRTravelClick Then

            ' TravelClick follows the same steps with its VM_TC maximum and m_aCmdListTC.
            EndDate = SendingDate.AddDays(Globals.VM_TC.MaxGDSDays)
            If Trim(Len(tmplink)) > 0 Then
                For Each dt_row In dt.Rows
                    If dt_row.RowState = DataRowState.Added Or dt_row.RowState = DataRowState.Modified Then
                        tmplink = TravelClick.GetTCPlanCodeByDCID(dt_row("DiscountCodeID"))
                        If TravelClick.UpdateCRSRates(tmplink) Then
                            tmpCmd = Format(SendingDate, "MM\/dd\/yy") & "~" & Format(EndDate, "MM\/dd\/yy") & "~0~" & tmplink
                            m_aCmdListTC.Add(New ComboArray(tmpCmd, 5))
                        End If
                    End If

                Next
            End If
        End If
        '+TRAVELCLICK

        '+GenaRes
        If Globals.LicenseKey.CRGenaRes Then

            ' GenaRes follows the same steps with its VM_GR maximum and m_aCmdListGR.
            EndDate = SendingDate.AddDays(Globals.VM_GR.MaxGDSDays)
            If Trim(Len(tmplink)) > 0 Then
                For Each dt_row In dt.Rows
                    If dt_row.RowState = DataRowState.Added Or dt_row.RowState = DataRowState.Modified Then
                        tmplink = GenaRes.GetGRPlanCodeByDCID(dt_row("DiscountCodeID"))
                        If GenaRes.UpdateCRSRates(tmplink) Then
                            tmpCmd = Format(SendingDate, "MM\/dd\/yy") & "~" & Format(EndDate, "MM\/dd\/yy") & "~0~" & tmplink
                            m_aCmdListGR.Add(New ComboArray(tmpCmd, 5))
                        End If
                    End If

                Next
            End If
        End If
        '+GenaRes
        '+InnLink
        If Globals.LicenseKey.CRInnLink Then

            ' InnLink follows the same steps with its VM_IL maximum and m_aCmdListIL.
            EndDate = SendingDate.AddDays(Globals.VM_IL.MaxGDSDays)
            If Trim(Len(tmplink)) > 0 Then
                For Each dt_row In dt.Rows
                    If dt_row.RowState = DataRowState.Added Or dt_row.RowState = DataRowState.Modified Then
                        tmplink = InnLink.GetILPlanCodeByDCID(dt_row("DiscountCodeID"))
                        If InnLink.UpdateCRSRates(tmplink) Then
                            tmpCmd = Format(SendingDate, "MM\/dd\/yy") & "~" & Format(EndDate, "MM\/dd\/yy") & "~0~" & tmplink
                            m_aCmdListIL.Add(New ComboArray(tmpCmd, 5))
                        End If
                    End If

                Next
            End If
        End If
        '+InnLink


        '+WINDSURFER
        If Globals.LicenseKey.CRWindSurfer Then
            If Trim(Len(tmplink)) > 0 Then
                For Each dt_row In dt.Rows
                    If dt_row.RowState = DataRowState.Added Or dt_row.RowState = DataRowState.Modified Then
                        ' WindSurfer maps the row through its own plan-code lookup and queues into
                        ' m_aCmdListWI.
                        tmplink = WindSurfer.GetWIPlanCodeByDCID(dt_row("DiscountCodeID"))
                        If WindSurfer.UpdateCRSRates(tmplink) Then
                            tmpCmd = Format(SendingDate, "MM\/dd\/yy") & "~" & Format(EndDate, "MM\/dd\/yy") & "~0~" & tmplink
                            m_aCmdListWI.Add(New ComboArray(tmpCmd, 5))
                        End If
                    End If

                Next
            End If
        End If

        '+SITEMINDER
        If Globals.LicenseKey.CRSiteMinder OrElse Globals.LicenseKey.CRSiteMinder2 Then

            ' Either SiteMinder license flag enables this block. Both flags feed the single list
            ' m_aCmdListSM, so holding both does not queue any row twice.
            EndDate = SendingDate.AddDays(Globals.VM_SM.MaxGDSDays)
            If Trim(Len(tmplink)) > 0 Then
                For Each dt_row In dt.Rows
                    If dt_row.RowState = DataRowState.Added Or dt_row.RowState = DataRowState.Modified Then
                        tmplink = SiteMinder.GetSMPlanCodeByDCID(dt_row("DiscountCodeID"))
                        If SiteMinder.UpdateCRSRates(tmplink) Then
                            tmpCmd = Format(SendingDate, "MM\/dd\/yy") & "~" & Format(EndDate, "MM\/dd\/yy") & "~0~" & tmplink
                            m_aCmdListSM.Add(New ComboArray(tmpCmd, 5))
                        End If
                    End If

                Next
            End If
        End If
        'SITEMINDER

        '+EZ YIELD
        If Globals.LicenseKey.CREZ_Yield Then

            ' EZ Yield follows the same steps with its VM_EY maximum and m_aCmdListEY.
            EndDate = SendingDate.AddDays(Globals.VM_EY.MaxGDSDays)
            If Trim(Len(tmplink)) > 0 Then
                For Each dt_row In dt.Rows
                    If dt_row.RowState = DataRowState.Added Or dt_row.RowState = DataRowState.Modified Then
                        tmplink = EZ_Yield.GetEYPlanCodeByDCID(dt_row("DiscountCodeID"))
                        If EZ_Yield.UpdateCRSRates(tmplink) Then
                            tmpCmd = Format(SendingDate, "MM\/dd\/yy") & "~" & Format(EndDate, "MM\/dd\/yy") & "~0~" & tmplink
                            m_aCmdListEY.Add(New ComboArray(tmpCmd, 5))
                        End If
                    End If
                Next
            End If
        End If
        '+EZ YIELD

        '+PEGASUS
        If Globals.LicenseKey.CRPegasus Then

            ' Pegasus follows the same steps with its VM_PG maximum and m_aCmdListPG.
            EndDate = SendingDate.AddDays(Globals.VM_PG.MaxGDSDays)
            If Trim(Len(tmplink)) > 0 Then
                For Each dt_row In dt.Rows
                    If dt_row.RowState = DataRowState.Added Or dt_row.RowState = DataRowState.Modified Then
                        tmplink = Pegasus.GetPGPlanCodeByDCID(dt_row("DiscountCodeID"))
                        If Pegasus.UpdateCRSRates(tmplink) Then
                            tmpCmd = Format(SendingDate, "MM\/dd\/yy") & "~" & Format(EndDate, "MM\/dd\/yy") & "~0~" & tmplink
                            m_aCmdListPG.Add(New ComboArray(tmpCmd, 5))
                        End If
                    End If
                Next
            End If
        End If
        '+PEGASUS

        '+MAKERES
        If Globals.LicenseKey.CRMakeRes Then

            ' MakeRes is the last channel checked, using its VM_MR maximum and m_aCmdListMR.
            EndDate = SendingDate.AddDays(Globals.VM_MR.MaxGDSDays)
            If Trim(Len(tmplink)) > 0 Then
                For Each dt_row In dt.Rows
                    If dt_row.RowState = DataRowState.Added Or dt_row.RowState = DataRowState.Modified Then
                        tmplink = MakeRes.GetMRPlanCodeByDCID(dt_row("DiscountCodeID"))
                        If MakeRes.UpdateCRSRates(tmplink) Then
                            tmpCmd = Format(SendingDate, "MM\/dd\/yy") & "~" & Format(EndDate, "MM\/dd\/yy") & "~0~" & tmplink
                            m_aCmdListMR.Add(New ComboArray(tmpCmd, 5))
                        End If
                    End If

                Next
            End If
        End If
        '+MAKERES
    End Sub


    ''' <summary>
    ''' Queues a one-day command, with start and end both set to DayOf, for each licensed channel,
    ''' paired with 3. Unlike QueuePRATE it reads no rows, needs no plan code and does not consult
    ''' UpdateCRSRates. Each licensed channel therefore gets one entry per call.
    ''' </summary>
    Private Sub QueuePSPECIFIC(ByVal DayOf As Date)

        Dim tmpCmd As String

        '+BESTWESTERN
        If Globals.LicenseKey.CRBestWestern2 Then
            ' DayOf.Date drops any time part. For a DayOf on the 5th of a month, both date fields
            ' read that 5th, and the text ends right after ~0~ with an empty plan slot.
            tmpCmd = Format(DayOf.Date, "MM\/dd\/yy") & "~" & Format(DayOf.Date, "MM\/dd\/yy") & "~0~"
            ' The entry lands in the same m_aCmdList that QueuePRATE fills, after any commands
            ' already queued there.
            m_aCmdList.Add(New ComboArray(tmpCmd, 3))

        End If
        '+BESTWESTERN

        ' EXPEDIA 
        If Globals.LicenseKey.CRExpedia Then
            tmpCmd = Format(DayOf.Date, "MM\/dd\/yy") & "~" & Format(DayOf.Date, "MM\/dd\/yy") & "~0~"
            ' Each channel's single-day entry goes only to its own list, so a channel without a
            ' license flag gets nothing.
            m_aCmdListEX.Add(New ComboArray(tmpCmd, 3))
        End If
        'EXPEDIA

        'SYNXIS
        If Globals.LicenseKey.CRSynXis Then
            tmpCmd = Format(DayOf.Date, "MM\/dd\/yy") & "~" & Format(DayOf.Date, "MM\/dd\/yy") & "~0~"
            m_aCmdListSY.Add(New ComboArray(tmpCmd, 3))
        End If
        'SYNXIS

        '+TRAVELCLICK
        If Globals.LicenseKey.CRTravelClick Then
            tmpCmd = Format(DayOf.Date, "MM\/dd\/yy") & "~" & Format(DayOf.Date, "MM\/dd\/yy") & "~0~"
            m_aCmdListTC.Add(New ComboArray(tmpCmd, 3))
        End If
        '+TRAVELCLICK

        '+GENA RES
        If Globals.LicenseKey.CRGenaRes Then
            tmpCmd = Format(DayOf.Date, "MM\/dd\/yy") & "~" & Format(DayOf.Date, "MM\/dd\/yy") & "~0~"
            m_aCmdListGR.Add(New ComboArray(tmpCmd, 3))
        End If
        '+GENA RES

        '+InnLink
        If Globals.LicenseKey.CRInnLink Then
            tmpCmd = Format(DayOf.Date, "MM\/dd\/yy") & "~" & Format(DayOf.Date, "MM\/dd\/yy") & "~0~"
            m_aCmdListIL.Add(New ComboArray(tmpCmd, 3))
        End If
        '+InnLink

        '+WindSurfer
        If Globals.LicenseKey.CRWindSurfer Then
            tmpCmd = Format(DayOf.Date, "MM\/dd\/yy") & "~" & Format(DayOf.Date, "MM\/dd\/yy") & "~0~"
            m_aCmdListWI.Add(New ComboArray(tmpCmd, 3))
        End If
        '+WindSurfer

        '+SITEMINDER
        If Globals.LicenseKey.CRSiteMinder OrElse Globals.LicenseKey.CRSiteMinder2 Then
            ' As in QueuePRATE, either SiteMinder flag enables this block, and it adds a single
            ' entry to m_aCmdListSM.
            tmpCmd = Format(DayOf.Date, "MM\/dd\/yy") & "~" & Format(DayOf.Date, "MM\/dd\/yy") & "~0~"
            m_aCmdListSM.Add(New ComboArray(tmpCmd, 3))
        End If
        '+SITEMINDER

        '+EZ YIELD
        If Globals.LicenseKey.CREZ_Yield Then
            tmpCmd = Format(DayOf.Date, "MM\/dd\/yy") & "~" & Format(DayOf.Date, "MM\/dd\/yy") & "~0~"
            m_aCmdListEY.Add(New ComboArray(tmpCmd, 3))
        End If
        '+EZ YIELD

        '+PEGASUS
        If Globals.LicenseKey.CRPegasus Then
            tmpCmd = Format(DayOf.Date, "MM\/dd\/yy") & "~" & Format(DayOf.Date, "MM\/dd\/yy") & "~0~"
            m_aCmdListPG.Add(New ComboArray(tmpCmd, 3))
        End If
        '+PEGASUS

        '+MAKERES
        If Globals.LicenseKey.CRMakeRes Then
            tmpCmd = Format(DayOf.Date, "MM\/dd\/yy") & "~" & Format(DayOf.Date, "MM\/dd\/yy") & "~0~"
            ' Channels are checked in the same order as in QueuePRATE, ending with MakeRes, so
            ' entries from one call are appended in that channel order.
            m_aCmdListMR.Add(New ComboArray(tmpCmd, 3))
        End If
        '+MAKERES

    End Sub
End Class
