' Turns one data row into tilde-separated status lines and appends them to per-channel command
' lists kept on the frmSetRatMin form, one list for each reservation channel whose LicenseKey flag
' is on. Every channel block reads the same row fields (MinNightStayDate, RoomTypeID,
' DiscountCodeID) and skips days earlier than the form's m_AuditDate. It then resolves a plan code
' through that channel's business class and queues the line only when the channel's
' UpdateCRSStatus accepts the code, or when the code is one the block lets through without asking.
' The flags are tested independently, so one call can add entries to several lists. Option Compare
' Text makes the plan code string tests, such as the comparison with RACK, ignore letter case.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frmSetRatMin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With bOpenAll set, each enabled channel uses an empty plan code and room type 0, and that
    ''' empty code short-circuits every UpdateCRSStatus test, so the line is queued for any day on
    ''' or after the audit date. A non-empty sPreviousStatus becomes a fifth field. For each enabled
    ''' channel the row needs a non-null MinNightStayDate, because casting DBNull to DateTime throws
    ''' InvalidCastException.
    ''' </summary>
    Private Sub QueuePSTATUS(ByRef dr As System.Data.DataRow, Optional ByVal bOpenAll As Boolean = False, Optional ByVal sPreviousStatus As String = "")

        ' These locals are shared by all the channel blocks below, so a value left by one block
        ' carries into the next wherever that block does not assign it again.
        Dim sPlanCode As String
        Dim iRoomTypeID As Integer
        Dim dtStartDate, dtEndDate As Date
        Dim sStatus As String

        ' The BW2 block resolves room type and plan code before it checks the date, while the
        ' blocks below check the date first.
        If LicenseKey.CRBestWestern2 Then ' BW2
            If bOpenAll Then
                sPlanCode = ""
                iRoomTypeID = 0
            Else
                ' Convert.DBNull is the single DBNull.Value instance, so a reference test detects
                ' a null column; a null room type is sent as 0.
                If dr("RoomTypeID") IsNot System.Convert.DBNull Then
                    iRoomTypeID = dr("RoomTypeID")
                Else
                    iRoomTypeID = 0
                End If

                ' The null test and the -1 test are nested so CInt never receives DBNull, which it
                ' cannot convert; a null or -1 discount both end up as RACK.
                If dr("DiscountCodeID") IsNot System.Convert.DBNull Then
                    If CInt(dr("DiscountCodeID")) <> -1 Then

                        ' A discount whose lookup returns an empty string is sent as NONE, and
                        ' unlike RACK that code must still pass TwoWay.UpdateCRSStatus before it
                        ' is queued.
                        sPlanCode = TwoWay.GetTWPlanCodeByDCID(dr("DiscountCodeID"))
                        If sPlanCode = "" Then
                            sPlanCode = "NONE"
                        End If
                    Else
                        sPlanCode = "RACK"
                    End If
                Else
                    sPlanCode = "RACK"
                End If
            End If

            ' .Date drops the time of day, so both date fields and the audit-date comparison use
            ' the calendar day; setting the end equal to the start makes each line cover a single
            ' day.
            dtStartDate = CType(dr("MinNightStayDate"), DateTime).Date
            dtEndDate = dtStartDate
            ' Days earlier than m_AuditDate are not queued for this channel, even though the plan
            ' code lookup above has already run.
            If dtStartDate >= m_AuditDate Then
                ' Because this comes after the room type read, clearing the checkbox makes the
                ' line carry room type 0 whatever the row holds.
                If cbMinNightByRT.Checked = False Then iRoomTypeID = 0
                ' Fields are separated by ~ in this order: start date, end date, room type ID,
                ' plan code, then the previous status if one is given. For room type 5 and plan
                ' code RACK the line reads <date>~<date>~5~RACK. The / in the format is escaped,
                ' so it stays a slash under any culture's date separator.
                sStatus = Format(dtStartDate, "MM\/dd\/yy") & "~" & Format(dtEndDate, "MM\/dd\/yy") & "~" & iRoomTypeID & "~" & sPlanCode
                ' An empty sPreviousStatus adds nothing, leaving four fields; otherwise it follows
                ' as a fifth ~ field.
                If sPreviousStatus <> "" Then
                    sStatus = sStatus & "~" & sPreviousStatus
                End If
                ' RACK and the empty open-all code are queued without consulting TwoWay, and
                ' OrElse keeps UpdateCRSStatus from being called for them; every other code, NONE
                ' included, is queued only when that call returns True.
                If sPlanCode = "RACK" OrElse sPlanCode = "" OrElse (TwoWay.UpdateCRSStatus(sPlanCode) = True) Then
                    ' Each entry pairs the status line with the value 6, the same value every
                    ' channel list in this method receives.
                    m_aCmdList.Add(New ComboArray(sStatus, 6))
                End If
            End If
        End If

        ' The Expedia block builds and queues lines inside each branch rather than once at the
        ' end, because its discount path can queue several lines, one per matching room type row.
        If LicenseKey.CRExpedia Then ' EXPEDIA
            dtStartDate = CType(dr("MinNightStayDate"), DateTime).Date
            dtEndDate = dtStartDate
            If dtStartDate >= m_AuditDate Then
                If cbMinNightByRT.Checked = False Then iRoomTypeID = 0
                ' The open-all line carries an empty plan and room type 0; since the plan is
                ' empty, the OrElse test below queues it without calling Expedia.UpdateCRSStatus.
                If bOpenAll Then
                    sPlanCode = ""
                    iRoomTypeID = 0
                    sStatus = Format(dtStartDate, "MM\/dd\/yy") & "~" & Format(dtEndDate, "MM\/dd\/yy") & "~" & iRoomTypeID & "~" & sPlanCode
                    If sPreviousStatus <> "" Then
                        sStatus = sStatus & "~" & sPreviousStatus
                    End If
                    If sPlanCode = "RACK" OrElse sPlanCode = "" OrElse Expedia.UpdateCRSStatus(sPlanCode) = True Then
                        m_aCmdList_EX.Add(New ComboArray(sStatus, 6))
                    End If
                Else
                    If dr("RoomTypeID") IsNot System.Convert.DBNull Then
                        iRoomTypeID = dr("RoomTypeID")
                    Else
                        iRoomTypeID = 0
                    End If

                    ' AndAlso stops CInt from running on a null DiscountCodeID; a null or -1
                    ' discount goes to the Else branch, which queues RACK.
                    If IsDBNull(dr("DiscountCodeID")) = False AndAlso CInt(dr("DiscountCodeID")) <> -1 Then
                        ' The room type table is fetched by the Expedia season ID looked up for
                        ' the start date; if it is Nothing or has no rows, this path queues
                        ' nothing for the row.
                        Dim oSeasonTable As System.Data.DataTable = Expedia.GetEXRoomTypes(Expedia.GetEXSeasonIDByDate(dtStartDate.Date))
                        If oSeasonTable IsNot Nothing AndAlso oSeasonTable.Rows.Count > 0 Then
                            ' This second season ID, from VMSeasonIDFromDate, is the one
                            ' GetEX_PlanCode takes together with the discount and each table row's
                            ' VM_RoomTypeID.
                            Dim iSeasonID As Integer = Expedia.VMSeasonIDFromDate(dtStartDate.Date)
                            For Each dr1 As System.Data.DataRow In oSeasonTable.Rows
                                ' Room type 0 matches every table row; otherwise only the row
                                ' whose VM_RoomTypeID equals the row's room type passes. With
                                ' table room types 3, 4 and 7, a room type of 4 looks up one plan
                                ' code, while 0 looks up all three and can queue up to three
                                ' lines.
                                If iRoomTypeID = 0 OrElse CType(dr1("VM_RoomTypeID"), Integer) = iRoomTypeID Then
                                    sPlanCode = Expedia.GetEX_PlanCode(dr("DiscountCodeID"), CType(dr1("VM_RoomTypeID"), Integer), iSeasonID)
                                    ' A room type with no plan code for this discount and season
                                    ' is skipped; nothing is queued for it.
                                    If sPlanCode <> "" Then
                                        ' The room type field is iRoomTypeID, not the table row's
                                        ' VM_RoomTypeID, so in the room-type-0 case the lines
                                        ' differ only in plan code. For example, codes A and B for
                                        ' types 3 and 4 give <date>~<date>~0~A and
                                        ' <date>~<date>~0~B; two table rows that map to the same
                                        ' code queue the same line twice.
                                        sStatus = Format(dtStartDate, "MM\/dd\/yy") & "~" & Format(dtEndDate, "MM\/dd\/yy") & "~" & iRoomTypeID & "~" & sPlanCode
                                        If sPreviousStatus <> "" Then
                                            sStatus = sStatus & "~" & sPreviousStatus
                                        End If
                                        ' RACK still bypasses Expedia.UpdateCRSStatus here; any
                                        ' other code is queued only if that call returns True.
                                        If sPlanCode = "RACK" OrElse sPlanCode = "" OrElse (Expedia.UpdateCRSStatus(sPlanCode) = True) Then
                                            m_aCmdList_EX.Add(New ComboArray(sStatus, 6))
                                        End If
                                    End If
                                End If
                            Next
                            ' After the loop sPlanCode holds the code from the last row that was
                            ' looked up, so only that row's empty result is turned into NONE; this
                            ' step queues nothing.
                            If sPlanCode = "" Then sPlanCode = "NONE"
                        End If
                    Else
                        ' A null or -1 discount is sent as RACK with the row's room type, and the
                        ' RACK bypass means it is always queued once the date passes.
                        sPlanCode = "RACK"
                        sStatus = Format(dtStartDate, "MM\/dd\/yy") & "~" & Format(dtEndDate, "MM\/dd\/yy") & "~" & iRoomTypeID & "~" & sPlanCode
                        If sPreviousStatus <> "" Then
                            sStatus = sStatus & "~" & sPreviousStatus
                        End If
                        If sPlanCode = "RACK" OrElse sPlanCode = "" OrElse (Expedia.UpdateCRSStatus(sPlanCode) = True) Then
                            m_aCmdList_EX.Add(New ComboArray(sStatus, 6))
                        End If
                    End If
                End If
            End If
        End If

        ' Each block from here on follows one pattern. Open-all gives an empty plan and room type
        ' 0. Otherwise, a null or -1 discount and an empty lookup both give NONE, never RACK. One
        ' line is built, and it is queued if the plan is empty or the channel's UpdateCRSStatus
        ' accepts the code.
        If LicenseKey.CRSynXis Then ' SYNXIS
            ' The date is read again for each block, so an enabled channel needs a valid
            ' MinNightStayDate even when earlier blocks did not run.
            dtStartDate = CType(dr("MinNightStayDate"), DateTime).Date
            dtEndDate = dtStartDate

            ' Days before the audit date are skipped here before any lookup is made.
            If dtStartDate >= m_AuditDate Then
                If cbMinNightByRT.Checked = False Then iRoomTypeID = 0
                If bOpenAll Then
                    sPlanCode = ""
                    iRoomTypeID = 0
                Else
                    If dr("RoomTypeID") IsNot System.Convert.DBNull Then
                        iRoomTypeID = dr("RoomTypeID")
                    Else
                        iRoomTypeID = 0
                    End If

                    ' AndAlso keeps CInt away from a null DiscountCodeID; null and -1 both take
                    ' the Else branch.
                    If IsDBNull(dr("DiscountCodeID")) = False AndAlso CInt(dr("DiscountCodeID")) <> -1 Then
                        sPlanCode = SynXis.GetSYPlanCodeByDCID(dr("DiscountCodeID"))

                        ' An empty lookup becomes NONE, which is then passed to
                        ' SynXis.UpdateCRSStatus like any other code.
                        If sPlanCode = "" Then sPlanCode = "NONE"
                    Else
                        sPlanCode = "NONE"
                    End If
                End If
                ' The line is built once after the branches, so the open-all and lookup paths
                ' share the same field layout.
                sStatus = Format(dtStartDate, "MM\/dd\/yy") & "~" & Format(dtEndDate, "MM\/dd\/yy") & "~" & iRoomTypeID & "~" & sPlanCode
                If sPreviousStatus <> "" Then
                    sStatus = sStatus & "~" & sPreviousStatus
                End If
                ' Only the empty open-all code skips the SynXis check. There is no RACK exemption
                ' in this block, so whether a NONE entry is queued depends entirely on
                ' UpdateCRSStatus.
                If sPlanCode = "" OrElse (SynXis.UpdateCRSStatus(sPlanCode) = True) Then
                    m_aCMDList_SY.Add(New ComboArray(sStatus, 6))
                End If
            End If
        End If

        ' TravelClick follows the SynXis steps, using TravelClick's lookup and check and the
        ' m_aCMDList_TC list.
        If LicenseKey.CRTravelClick Then ' TRAVELCLICK
            dtStartDate = CType(dr("MinNightStayDate"), DateTime).Date
            dtEndDate = dtStartDate

            If dtStartDate >= m_AuditDate Then
                If cbMinNightByRT.Checked = False Then iRoomTypeID = 0
                If bOpenAll Then
                    sPlanCode = ""
                    iRoomTypeID = 0
                Else
                    If dr("RoomTypeID") IsNot System.Convert.DBNull Then
                        iRoomTypeID = dr("RoomTypeID")
                    Else
                        iRoomTypeID = 0
                    End If

                    If IsDBNull(dr("DiscountCodeID")) = False AndAlso CInt(dr("DiscountCodeID")) <> -1 Then
                        sPlanCode = TravelClick.GetTCPlanCodeByDCID(dr("DiscountCodeID"))
                        If sPlanCode = "" Then sPlanCode = "NONE"
                    Else
                        sPlanCode = "NONE"
                    End If
                End If
                sStatus = Format(dtStartDate, "MM\/dd\/yy") & "~" & Format(dtEndDate, "MM\/dd\/yy") & "~" & iRoomTypeID & "~" & sPlanCode
                If sPreviousStatus <> "" Then
                    sStatus = sStatus & "~" & sPreviousStatus
                End If
                ' Only the empty open-all code is queued without TravelClick's approval.
                If sPlanCode = "" OrElse (TravelClick.UpdateCRSStatus(sPlanCode) = True) Then
                    m_aCMDList_TC.Add(New ComboArray(sStatus, 6))
                End If
            End If
        End If

        ' GenaRes follows the same steps, with GenaRes lookups and the m_aCMDList_GR list.
        If LicenseKey.CRGenaRes Then ' GENARES
            dtStartDate = CType(dr("MinNightStayDate"), DateTime).Date
            dtEndDate = dtStartDate

            If dtStartDate >= m_AuditDate Then
                If cbMinNightByRT.Checked = False Then iRoomTypeID = 0
                If bOpenAll Then
                    sPlanCode = ""
                    iRoomTypeID = 0
                Else
                    If dr("RoomTypeID") IsNot System.Convert.DBNull Then
                        iRoomTypeID = dr("RoomTypeID")
                    Else
                        iRoomTypeID = 0
                    End If

                    If IsDBNull(dr("DiscountCodeID")) = False AndAlso CInt(dr("DiscountCodeID")) <> -1 Then
                        sPlanCode = GenaRes.GetGRPlanCodeByDCID(dr("DiscountCodeID"))
                        If sPlanCode = "" Then sPlanCode = "NONE"
                    Else
                        sPlanCode = "NONE"
                    End If
                End If
                sStatus = Format(dtStartDate, "MM\/dd\/yy") & "~" & Format(dtEndDate, "MM\/dd\/yy") & "~" & iRoomTypeID & "~" & sPlanCode
                If sPreviousStatus <> "" Then
                    sStatus = sStatus & "~" & sPreviousStatus
                End If
                If sPlanCode = "" OrElse (GenaRes.UpdateCRSStatus(sPlanCode) = True) Then
                    m_aCMDList_GR.Add(New ComboArray(sStatus, 6))
                End If
            End If
        End If

        ' InnLink follows the same steps, with InnLink lookups and the m_aCMDList_IL list.
        If LicenseKey.CRInnLink Then ' INNLINK
            dtStartDate = CType(dr("MinNightStayDate"), DateTime).Date
            dtEndDate = dtStartDate

            If dtStartDate >= m_AuditDate Then
                If cbMinNightByRT.Checked = False Then iRoomTypeID = 0
                If bOpenAll Then
                    sPlanCode = ""
                    iRoomTypeID = 0
                Else
                    If dr("RoomTypeID") IsNot System.Convert.DBNull Then
                        iRoomTypeID = dr("RoomTypeID")
                    Else
                        iRoomTypeID = 0
                    End If

                    If IsDBNull(dr("DiscountCodeID")) = False AndAlso CInt(dr("DiscountCodeID")) <> -1 Then
                        sPlanCode = InnLink.GetILPlanCodeByDCID(dr("DiscountCodeID"))
                        If sPlanCode = "" Then sPlanCode = "NONE"
                    Else
                        sPlanCode = "NONE"
                    End If
                End If
                sStatus = Format(dtStartDate, "MM\/dd\/yy") & "~" & Format(dtEndDate, "MM\/dd\/yy") & "~" & iRoomTypeID & "~" & sPlanCode
                If sPreviousStatus <> "" Then
                    sStatus = sStatus & "~" & sPreviousStatus
                End If
                If sPlanCode = "" OrElse (InnLink.UpdateCRSStatus(sPlanCode) = True) Then
                    m_aCMDList_IL.Add(New ComboArray(sStatus, 6))
                End If
            End If
        End If

        ' WindSurfer follows the same steps, with WindSurfer lookups and the m_aCMDList_WI list.
        If LicenseKey.CRWindSurfer Then ' WINDSURFER
            dtStartDate = CType(dr("MinNightStayDate"), DateTime).Date
            dtEndDate = dtStartDate

            If dtStartDate >= m_AuditDate Then
                If cbMinNightByRT.Checked = False Then iRoomTypeID = 0
                If bOpenAll Then
                    sPlanCode = ""
                    iRoomTypeID = 0
                Else
                    If dr("RoomTypeID") IsNot System.Convert.DBNull Then
                        iRoomTypeID = dr("RoomTypeID")
                    Else
                        iRoomTypeID = 0
                    End If

                    If IsDBNull(dr("DiscountCodeID")) = False AndAlso CInt(dr("DiscountCodeID")) <> -1 Then
                        sPlanCode = WindSurfer.GetWIPlanCodeByDCID(dr("DiscountCodeID"))
                        If sPlanCode = "" Then sPlanCode = "NONE"
                    Else
                        sPlanCode = "NONE"
                    End If
                End If
                sStatus = Format(dtStartDate, "MM\/dd\/yy") & "~" & Format(dtEndDate, "MM\/dd\/yy") & "~" & iRoomTypeID & "~" & sPlanCode
                If sPreviousStatus <> "" Then
                    sStatus = sStatus & "~" & sPreviousStatus
                End If
                If sPlanCode = "" OrElse (WindSurfer.UpdateCRSStatus(sPlanCode) = True) Then
                    m_aCMDList_WI.Add(New ComboArray(sStatus, 6))
                End If
            End If
        End If

        ' Either SiteMinder flag enables this single block, so having both on still queues at most
        ' one line per call to m_aCMDList_SM.
        If LicenseKey.CRSiteMinder OrElse LicenseKey.CRSiteMinder2 Then ' SITEMINDER
            dtStartDate = CType(dr("MinNightStayDate"), DateTime).Date
            dtEndDate = dtStartDate

            If dtStartDate >= m_AuditDate Then
                If cbMinNightByRT.Checked = False Then iRoomTypeID = 0
                If bOpenAll Then
                    sPlanCode = ""
                    iRoomTypeID = 0
                Else
                    If dr("RoomTypeID") IsNot System.Convert.DBNull Then
                        iRoomTypeID = dr("RoomTypeID")
                    Else
                        iRoomTypeID = 0
                    End If

                    If IsDBNull(dr("DiscountCodeID")) = False AndAlso CInt(dr("DiscountCodeID")) <> -1 Then
                        sPlanCode = SiteMinder.GetSMPlanCodeByDCID(dr("DiscountCodeID"))
                        If sPlanCode = "" Then sPlanCode = "NONE"
                    Else
                        sPlanCode = "NONE"
                    End If
                End If

                sStatus = Format(dtStartDate, "MM\/dd\/yy") & "~" & Format(dtEndDate, "MM\/dd\/yy") & "~" & iRoomTypeID & "~" & sPlanCode
                If sPreviousStatus <> "" Then
                    sStatus = sStatus & "~" & sPreviousStatus
                End If
                If sPlanCode = "" OrElse (SiteMinder.UpdateCRSStatus(sPlanCode) = True) Then
                    m_aCMDList_SM.Add(New ComboArray(sStatus, 6))
                End If
            End If
        End If

        ' EZ_Yield follows the same steps, with EZ_Yield lookups and the m_aCMDList_EY list.
        If LicenseKey.CREZ_Yield Then ' EZ_Yield
            dtStartDate = CType(dr("MinNightStayDate"), DateTime).Date
            dtEndDate = dtStartDate

            If dtStartDate >= m_AuditDate Then
                If cbMinNightByRT.Checked = False Then iRoomTypeID = 0
                If bOpenAll Then
                    sPlanCode = ""
                    iRoomTypeID = 0
                Else
                    If dr("RoomTypeID") IsNot System.Convert.DBNull Then
                        iRoomTypeID = dr("RoomTypeID")
                    Else
                        iRoomTypeID = 0
                    End If

                    If IsDBNull(dr("DiscountCodeID")) = False AndAlso CInt(dr("DiscountCodeID")) <> -1 Then
                        sPlanCode = EZ_Yield.GetEYPlanCodeByDCID(dr("DiscountCodeID"))
                        If sPlanCode = "" Then sPlanCode = "NONE"
                    Else
                        sPlanCode = "NONE"
                    End If
                End If
                sStatus = Format(dtStartDate, "MM\/dd\/yy") & "~" & Format(dtEndDate, "MM\/dd\/yy") & "~" & iRoomTypeID & "~" & sPlanCode
                If sPreviousStatus <> "" Then
                    sStatus = sStatus & "~" & sPreviousStatus
                End If
                If sPlanCode = "" OrElse (EZ_Yield.UpdateCRSStatus(sPlanCode) = True) Then
                    m_aCMDList_EY.Add(New ComboArray(sStatus, 6))
                End If
            End If
        End If

        ' Pegasus follows the same steps, calling the Pegasus class by its full namespace and
        ' filling m_aCMDList_PG.
        If LicenseKey.CRPegasus Then ' PEGASUS
            dtStartDate = CType(dr("MinNightStayDate"), DateTime).Date
            dtEndDate = dtStartDate

            If dtStartDate >= m_AuditDate Then
                If cbMinNightByRT.Checked = False Then iRoomTypeID = 0
                If bOpenAll Then
                    sPlanCode = ""
                    iRoomTypeID = 0
                Else
                    If dr("RoomTypeID") IsNot System.Convert.DBNull Then
                        iRoomTypeID = dr("RoomTypeID")
                    Else
                        iRoomTypeID = 0
                    End If

                    If IsDBNull(dr("DiscountCodeID")) = False AndAlso CInt(dr("DiscountCodeID")) <> -1 Then
                        sPlanCode = BelroVan.Business.Pegasus.GetPGPlanCodeByDCID(dr("DiscountCodeID"))
                        If sPlanCode = "" Then sPlanCode = "NONE"
                    Else
                        sPlanCode = "NONE"
                    End If
                End If
                sStatus = Format(dtStartDate, "MM\/dd\/yy") & "~" & Format(dtEndDate, "MM\/dd\/yy") & "~" & iRoomTypeID & "~" & sPlanCode
                If sPreviousStatus <> "" Then
                    sStatus = sStatus & "~" & sPreviousStatus
                End If
                If sPlanCode = "" OrElse (BelroVan.Business.Pegasus.UpdateCRSStatus(sPlanCode) = True) Then
                    m_aCMDList_PG.Add(New ComboArray(sStatus, 6))
                End If
            End If
        End If

        ' MakeRes follows the same steps, calling the MakeRes class by its full namespace and
        ' filling m_aCMDList_MR.
        If LicenseKey.CRMakeRes Then ' MAKERES
            dtStartDate = CType(dr("MinNightStayDate"), DateTime).Date
            dtEndDate = dtStartDate

            If dtStartDate >= m_AuditDate Then
                If cbMinNightByRT.Checked = False Then iRoomTypeID = 0
                If bOpenAll Then
                    sPlanCode = ""
                    iRoomTypeID = 0
                Else
                    If dr("RoomTypeID") IsNot System.Convert.DBNull Then
                        iRoomTypeID = dr("RoomTypeID")
                    Else
                        iRoomTypeID = 0
                    End If

                    If IsDBNull(dr("DiscountCodeID")) = False AndAlso CInt(dr("DiscountCodeID")) <> -1 Then
                        sPlanCode = BelroVan.Business.MakeRes.GetMRPlanCodeByDCID(dr("DiscountCodeID"))
                        If sPlanCode = "" Then sPlanCode = "NONE"
                    Else
                        sPlanCode = "NONE"
                    End If
                End If
                sStatus = Format(dtStartDate, "MM\/dd\/yy") & "~" & Format(dtEndDate, "MM\/dd\/yy") & "~" & iRoomTypeID & "~" & sPlanCode
                If sPreviousStatus <> "" Then
                    sStatus = sStatus & "~" & sPreviousStatus
                End If
                If sPlanCode = "" OrElse (BelroVan.Business.MakeRes.UpdateCRSStatus(sPlanCode) = True) Then
                    m_aCMDList_MR.Add(New ComboArray(sStatus, 6))
                End If
            End If
        End If

        ' The CRReservIT flag drives calls into the InnPoints class, and the results go to
        ' m_aCMDList_IP.
        If LicenseKey.CRReservIT Then ' RESERVIT
            dtStartDate = CType(dr("MinNightStayDate"), DateTime).Date
            dtEndDate = dtStartDate

            If dtStartDate >= m_AuditDate Then
                If cbMinNightByRT.Checked = False Then iRoomTypeID = 0
                If bOpenAll Then
                    sPlanCode = ""
                    iRoomTypeID = 0
                Else
                    If dr("RoomTypeID") IsNot System.Convert.DBNull Then
                        iRoomTypeID = dr("RoomTypeID")
                    Else
                        iRoomTypeID = 0
                    End If

                    If IsDBNull(dr("DiscountCodeID")) = False AndAlso CInt(dr("DiscountCodeID")) <> -1 Then
                        sPlanCode = BelroVan.Business.InnPoints.GetIPPlanCodeByDCID(dr("DiscountCodeID"))
                        If sPlanCode = "" Then sPlanCode = "NONE"
                    Else
                        sPlanCode = "NONE"
                    End If
                End If
                sStatus = Format(dtStartDate, "MM\/dd\/yy") & "~" & Format(dtEndDate, "MM\/dd\/yy") & "~" & iRoomTypeID & "~" & sPlanCode
                If sPreviousStatus <> "" Then
                    sStatus = sStatus & "~" & sPreviousStatus
                End If
                If sPlanCode = "" OrElse (BelroVan.Business.InnPoints.UpdateCRSStatus(sPlanCode) = True) Then
                    m_aCMDList_IP.Add(New ComboArray(sStatus, 6))
                End If
            End If
        End If

        ' The CRBelroVan flag drives calls into the RateTiger class, and the results go to
        ' m_aCMDList_VM.
        If LicenseKey.CRBelroVan Then ' RATETIGER
            dtStartDate = CType(dr("MinNightStayDate"), DateTime).Date
            dtEndDate = dtStartDate

            If dtStartDate >= m_AuditDate Then
                If cbMinNightByRT.Checked = False Then iRoomTypeID = 0
                If bOpenAll Then
                    sPlanCode = ""
                    iRoomTypeID = 0
                Else
                    If dr("RoomTypeID") IsNot System.Convert.DBNull Then
                        iRoomTypeID = dr("RoomTypeID")
                    Else
                        iRoomTypeID = 0
                    End If

                    If IsDBNull(dr("DiscountCodeID")) = False AndAlso CInt(dr("DiscountCodeID")) <> -1 Then
                        sPlanCode = BelroVan.Business.RateTiger.GetVMPlanCodeByDCID(dr("DiscountCodeID"))
                        If sPlanCode = "" Then sPlanCode = "NONE"
                    Else
                        sPlanCode = "NONE"
                    End If
                End If
                sStatus = Format(dtStartDate, "MM\/dd\/yy") & "~" & Format(dtEndDate, "MM\/dd\/yy") & "~" & iRoomTypeID & "~" & sPlanCode
                If sPreviousStatus <> "" Then
                    sStatus = sStatus & "~" & sPreviousStatus
                End If
                ' As in the other blocks after Expedia, only the empty open-all code is queued
                ' without RateTiger.UpdateCRSStatus returning True.
                If sPlanCode = "" OrElse (BelroVan.Business.RateTiger.UpdateCRSStatus(sPlanCode) = True) Then
                    m_aCMDList_VM.Add(New ComboArray(sStatus, 6))
                End If
            End If
        End If
    End Sub

End Class
