' Copies the peak-date settings of one source day onto every checked weekday in a date range, then
' sends the resulting peak dates to each channel interface enabled in the license key. The caller
' sets FromDate, FromDesc and the two selected IDs before showing the form, and the Load handler
' turns them into the source label, default dates and radio-button choices. Two picture buttons
' open one shared calendar, and its vertical position tells the DateSelected handler which text
' box to fill. OK validates the inputs, walks the range day by day, copies and re-reads each day,
' and closes with DialogResult.OK.
Option Compare Text
Imports BelroVan.Business
Public Class frmSetPeakCopy
    ''' <summary>
    ''' Source day whose peak settings are copied. The caller must set it before Load, because it
    ''' drives the source label and both default target dates.
    ''' </summary>
    Public FromDate As Date = Nothing
    ''' <summary>
    ''' Shown only in the source label next to FromDate. The typed description in txtPeakDateDesc is
    ''' what reaches the copy call.
    ''' </summary>
    Public FromDesc As String = ""
    ''' <summary>
    ''' A value of 0 or less means no specific room type, so Load disables the "selected" radio. On
    ''' OK it is overwritten with -1 when "All" is checked, so a caller reading it after the dialog
    ''' closes sees -1 rather than its original value.
    ''' </summary>
    Public SelectedRoomTypeID As Integer = 0
    ''' <summary>
    ''' Same rules as SelectedRoomTypeID: 0 or less, or an ID with no usable code row, leaves only
    ''' the "All" plan choice. It also becomes -1 on OK when "All" is checked.
    ''' </summary>
    Public SelectedDiscountCodeID As Integer = 0

    ' Translation Global Declare
    Public m_sMsg_BW_Client_not_active As String = "Best Western Interface Client is not active!"
    ''' <summary>
    ''' Shown when the interface check in Load finds the remote system not online. The form still
    ''' stays usable afterwards.
    ''' </summary>
    Public m_sMsg_BW_CRS_not_responding As String = "Best Western CRS is not responding!"
    Public m_sMsg_CopyPeakDate As String = "Copy Peak Date"
    Public m_sMsg_PleaseEnterValidDescription As String = "Please enter valid Description!"
    Public m_sMsg_PleaseEnterValidStartDate As String = "Please enter valid Start Date!"
    Public m_sMsg_PleaseEnterValidEndDate As String = "Please enter valid End Date!"
    ''' <summary>
    ''' Shown once after the whole date loop finishes, not once per day copied.
    ''' </summary>
    Public m_sMsg_CopySuccessful As String = "Copy Successful!"

    '---------------------------------------------------------------------------------------------------
    Private Sub frmSetPeakCopy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'Sets the images on buttons while using default themes
        Globals.Translate.TranslateForm(Me)
        ' The "_G" image is the resting look of each picture button. The MouseEnter handlers swap
        ' in the plain image and the MouseLeave handlers restore this one.
        Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox_G")

        Me.Text = m_sMsg_CopyPeakDate
        ' For example, a FromDate on the 4th with description "Festival" shows as the short date
        ' of the 4th, then " - Festival".
        Me.lblCopySource.Text = Me.FromDate.ToShortDateString + " - " + Me.FromDesc
        ' Both target dates default to the day after the source. A user who accepts the defaults
        ' therefore copies onto exactly one day, provided that day's weekday box is checked.
        Me.txtDtFrom.Text = DateAdd(DateInterval.Day, 1, Me.FromDate).ToShortDateString
        Me.txtDtTo.Text = DateAdd(DateInterval.Day, 1, Me.FromDate).ToShortDateString

        'Init Room Types & Plans
        If SelectedRoomTypeID > 0 Then
            ' The room type ID is passed as a string. The text returned becomes the caption of the
            ' "selected" radio button, so the user sees which type is meant.
            Me.rbRmTypeSel.Text = Business.Management.GetRoomTypeCon(CStr(SelectedRoomTypeID))
            Me.rbRmTypeSel.Checked = True
            Me.rbRmTypeSel.Enabled = True
            Me.rbRmTypeAll.Enabled = True
        Else
            Me.rbRmTypeSel.Text = ""
            Me.rbRmTypeAll.Checked = True
            Me.rbRmTypeSel.Enabled = False
            Me.rbRmTypeAll.Enabled = True
        End If

        If SelectedDiscountCodeID > 0 Then
            ' A discount ID only counts as selected if its row exists and has a non-null
            ' DiscountCode. Otherwise the form falls back to "All", the same as when no ID was
            ' given.
            Dim dt As DataTable = Cashiering.GetDiscountCode(SelectedDiscountCodeID)
            If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("DiscountCode")) Then
                Me.rbPlanCodeSel.Text = CStr(dt.Rows(0)("DiscountCode"))
                Me.rbPlanCodeSel.Checked = True
                Me.rbPlanCodeSel.Enabled = True
                Me.rbPlanCodeSel.Enabled = True
            Else
                Me.rbPlanCodeSel.Text = ""
                Me.rbPlanCodeAll.Checked = True
                Me.rbPlanCodeSel.Enabled = False
                Me.rbPlanCodeAll.Enabled = True
            End If
        Else
            Me.rbPlanCodeSel.Text = ""
            Me.rbPlanCodeAll.Checked = True
            Me.rbPlanCodeSel.Enabled = False
            Me.rbPlanCodeAll.Enabled = True
        End If

        ' The interface check only runs when the first channel flag in the license key is set.
        ' Exit Sub only skips the second check, because nothing follows it in Load; the form still
        ' opens in both cases.
        If Globals.LicenseKey.CRBestWestern2 = True Then
            If TwoWay.IsCRActive(60000) = False Then
                MsgBox(m_sMsg_BW_Client_not_active)
                Exit Sub
            End If
            If Globals.DeviceServer.IsTWOnLine(20) = False Then
                MsgBox(m_sMsg_BW_CRS_not_responding)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Hover effect: leaving the button restores the resting "_G" image set in Load.
    ''' </summary>
    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox")
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox")
    End Sub

    ''' <summary>
    ''' Closes without copying anything. The selected-ID fields keep the values the caller gave
    ''' them.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbStart.Click
        ' Top 56 is the start-date position. Cal1_DateChanged matches on Location.Y = 56 to decide
        ' that the picked date belongs to txtDtFrom, so the two numbers must stay equal.
        Me.Cal1.Top = 56
        Me.Cal1.Left = 144
        ' Clicking the button again toggles the calendar off. Visible and Enabled are flipped
        ' together so a hidden calendar cannot take input.
        Me.Cal1.Visible = Not Me.Cal1.Visible
        Me.Cal1.Enabled = Not Me.Cal1.Enabled
        If Me.Cal1.Visible = True Then
            Me.Cal1.BringToFront()
            ' The calendar opens on the date already typed if it parses. Otherwise it opens on the
            ' accounting date, which is also the earliest date the calendar handler accepts.
            If IsDate(Trim(Me.txtDtFrom.Text)) Then
                Me.Cal1.SetDate(CType(Trim(Me.txtDtFrom.Text), Date))
            Else
                Me.Cal1.SetDate(Utility.AccountingTimeStamp)
            End If
            Me.Cal1.BringToFront()
        End If
    End Sub

    Private Sub pbEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbEnd.Click
        ' Top 96 marks the end-date position, and it must match the Case 96 branch in
        ' Cal1_DateChanged. The same single calendar control serves both buttons.
        Me.Cal1.Top = 96
        Me.Cal1.Left = 144
        Me.Cal1.Visible = Not Me.Cal1.Visible
        Me.Cal1.Enabled = Not Me.Cal1.Enabled
        If Me.Cal1.Visible = True Then
            Me.Cal1.BringToFront()
            ' Opening falls back in order: the typed end date, then the typed start date, then the
            ' accounting date. For example, an empty end box with a start date on the 10th opens
            ' the calendar on the 10th.
            If IsDate(Trim(Me.txtDtTo.Text)) Then
                Me.Cal1.SetDate(CType(Trim(Me.txtDtTo.Text), Date))
            Else
                If IsDate(Trim(Me.txtDtFrom.Text)) Then
                    Me.Cal1.SetDate(CType(Trim(Me.txtDtFrom.Text), Date))
                Else
                    Me.Cal1.SetDate(Utility.AccountingTimeStamp)
                End If
            End If
            Me.Cal1.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' This runs on DateSelected, not on every date change, so only an actual pick updates the text
    ''' boxes. In every case the calendar is hidden and sent back afterwards.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        ' A pick earlier than the accounting date leaves both boxes unchanged. The calendar still
        ' closes below, so the user must reopen it to choose again.
        If e.Start < Utility.AccountingTimeStamp.Date Then

        Else
            ' The calendar's Y position, set by pbStart_Click or pbEnd_Click, is the only record
            ' of which box opened it.
            Select Case Me.Cal1.Location.Y
                Case 56   ' Start Date
                    Me.txtDtFrom.Text = e.Start.ToShortDateString
                    ' Keeps the range ordered. If the end is the 5th and the user picks the 8th as
                    ' start, the end box also becomes the 8th.
                    If Me.txtDtTo.Text <> "" AndAlso IsDate(Me.txtDtTo.Text) AndAlso CType(Me.txtDtTo.Text, Date) < e.Start Then
                        Me.txtDtTo.Text = e.End.ToShortDateString
                    End If
                Case 96   ' End Date
                    Me.txtDtTo.Text = e.End.ToShortDateString
                    ' The mirror rule for the end pick. If the start is the 12th and the user
                    ' picks the 9th as end, the start box is set to the 9th.
                    If Me.txtDtFrom.Text <> "" AndAlso IsDate(Me.txtDtFrom.Text) AndAlso CType(Me.txtDtFrom.Text, Date) > e.Start Then
                        Me.txtDtFrom.Text = e.End.ToShortDateString
                    End If
            End Select
        End If
        Me.Cal1.Visible = False
        Me.Cal1.Enabled = False
        Me.Cal1.SendToBack()
    End Sub

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' Nothing is copied and the form stays open unless every check in ValidateParameters
        ' passes. ValidateParameters has already shown its own message by then.
        If Me.ValidateParameters Then
            Try
                'Day Of Week pattern for For each day
                Dim strWeekPattern As String = CStr(IIf(Me.ChkSunday.Checked, "1", "0")) _
                                               & CStr(IIf(Me.chkMonday.Checked, "1", "0")) _
                                               & CStr(IIf(Me.ChkTuesday.Checked, "1", "0")) _
                                               & CStr(IIf(Me.ChkWednesday.Checked, "1", "0")) _
                                               & CStr(IIf(Me.ChkThursday.Checked, "1", "0")) _
                                               & CStr(IIf(Me.ChkFriday.Checked, "1", "0")) _
                                               & CStr(IIf(Me.ChkSaturday.Checked, "1", "0"))
                'Vars for SendString
                Dim rsDates As DataTable
                Dim rowDates As DataRow = Nothing
                Dim strStart As String = ""
                Dim str3rd As String = ""

                'Set Room Type to all if necessary
                Me.SelectedRoomTypeID = CInt(IIf(Me.rbRmTypeAll.Checked = True, -1, Me.SelectedRoomTypeID))

                'Set Plan All if necessary
                Me.SelectedDiscountCodeID = CInt(IIf(Me.rbPlanCodeAll.Checked = True, -1, Me.SelectedDiscountCodeID))

                'Call Copy Peak Date Function
                Dim AvailDate As Date = CType(Me.txtDtFrom.Text, Date)
                ' The range is inclusive of both ends, one day per pass. If no weekday box is
                ' checked, the loop still runs but copies nothing, and the success message still
                ' appears.
                While AvailDate <= CDate(txtDtTo.Text)
                    If DateInPattern(AvailDate, strWeekPattern) Then
                        ' The copy goes from FromDate to AvailDate, with the overwrite checkbox
                        ' passed along. The matching rows are then read back so the messages
                        ' reflect what the database now holds for that day.
                        Business.Management.CopyPeakDate(Me.FromDate, SelectedRoomTypeID, Me.SelectedDiscountCodeID, Me.txtPeakDateDesc.Text, AvailDate, Me.chkOverwrite.Checked)

                        strStart = ""
                        str3rd = ""

                        ' May return several rows, for example one per room type and plan when
                        ' "All" (-1) was chosen. Each row produces its own send to each licensed
                        ' interface.
                        rsDates = Business.Management.GetPeakDates(AvailDate, Me.SelectedRoomTypeID, Me.SelectedDiscountCodeID)
                        For Each rowDates In rsDates.Rows
                            ' Builds "start~end~roomType~" with the same date twice, because each
                            ' message covers a single day. Room type 7 on a given day gives
                            ' "MM/dd/yyyy~MM/dd/yyyy~7~" in that format.
                            strStart = Format(CDate(rowDates("AvailDate")), "MM/dd/yyyy") + "~" + Format(CDate(rowDates("AvailDate")), "MM/dd/yyyy") + "~" + CStr(rowDates("RoomTypeID")) + "~"
                            ' In the first interface block, a row with no DiscountCodeID gets the
                            ' literal plan "RACK~". A discount ID that has no code mapped for this
                            ' interface blanks the string, so nothing is sent.
                            If Globals.LicenseKey.CRBestWestern2 = True Then
                                If IsDBNull(rowDates("DiscountCodeID")) Then
                                    strStart = strStart + "RACK~"
                                Else
                                    str3rd = TwoWay.GetTWPlanCodeByDCID(CType(rowDates("DiscountCodeID"), Integer))
                                    If str3rd <> "" Then
                                        strStart = strStart + str3rd + "~"
                                    Else
                                        strStart = ""
                                    End If
                                End If
                                If strStart <> "" Then Globals.DeviceServer.sbSend(enFNCodesToTW.FN_TW_PEAKDATES_NEW, strStart)
                            End If
                            ' Each following block reuses strStart as the previous block left it
                            ' and appends that interface's own plan code. In these blocks a null
                            ' DiscountCodeID blanks the string, so rows without a plan are only
                            ' ever sent by the first block.
                            If Globals.LicenseKey.CRExpedia = True Then
                                If IsDBNull(rowDates("DiscountCodeID")) Then
                                    strStart = ""
                                Else
                                    str3rd = Expedia.GetEXPlanCodeByDCID(CType(rowDates("DiscountCodeID"), Integer))
                                    If str3rd <> "" Then
                                        strStart = strStart + str3rd + "~"
                                    Else
                                        strStart = ""
                                    End If
                                End If
                                If strStart <> "" Then Globals.DeviceServer.sbSendEX(enFNCodesToEX.FN_EX_PEAKDATES_NEW, strStart)
                            End If
                            If Globals.LicenseKey.CRSynXis = True Then
                                If IsDBNull(rowDates("DiscountCodeID")) Then
                                    strStart = ""
                                Else
                                    str3rd = SynXis.GetSYPlanCodeByDCID(CType(rowDates("DiscountCodeID"), Integer))
                                    If str3rd <> "" Then
                                        strStart = strStart + str3rd + "~"
                                    Else
                                        strStart = ""
                                    End If
                                End If
                                If strStart <> "" Then Globals.DeviceServer.sbSendSY(enFNCodesToSY.FN_SY_PEAKDATES_NEW, strStart)
                            End If
                            If Globals.LicenseKey.CRTravelClick = True Then
                                If IsDBNull(rowDates("DiscountCodeID")) Then
                                    strStart = ""
                                Else
                                    str3rd = TravelClick.GetTCPlanCodeByDCID(CType(rowDates("DiscountCodeID"), Integer))
                                    If str3rd <> "" Then
                                        strStart = strStart + str3rd + "~"
                                    Else
                                        strStart = ""
                                    End If
                                End If
                                If strStart <> "" Then Globals.DeviceServer.sbSendTC(enFNCodesToTC.FN_TC_PEAKDATES_NEW, strStart)
                            End If
                            If Globals.LicenseKey.CRGenaRes = True Then
                                If IsDBNull(rowDates("DiscountCodeID")) Then
                                    strStart = ""
                                Else
                                    str3rd = GenaRes.GetGRPlanCodeByDCID(CType(rowDates("DiscountCodeID"), Integer))
                                    If str3rd <> "" Then
                                        strStart = strStart + str3rd + "~"
                                    Else
                                        strStart = ""
                                    End If
                                End If
                                If strStart <> "" Then Globals.DeviceServer.sbSendGR(enFNCodesToGR.FN_GR_PEAKDATES_NEW, strStart)
                            End If
                            If Globals.LicenseKey.CRInnLink = True Then
                                If IsDBNull(rowDates("DiscountCodeID")) Then
                                    strStart = ""
                                Else
                                    str3rd = InnLink.GetILPlanCodeByDCID(CType(rowDates("DiscountCodeID"), Integer))
                                    If str3rd <> "" Then
                                        strStart = strStart + str3rd + "~"
                                    Else
                                        strStart = ""
                                    End If
                                End If
                                If strStart <> "" Then Globals.DeviceServer.sbSendIL(enFNCodesToIL.FN_IL_PEAKDATES_NEW, strStart)
                            End If
                            If Globals.LicenseKey.CRWindSurfer = True Then
                                If IsDBNull(rowDates("DiscountCodeID")) Then
                                    strStart = ""
                                Else
                                    str3rd = WindSurfer.GetWIPlanCodeByDCID(CType(rowDates("DiscountCodeID"), Integer))
                                    If str3rd <> "" Then
                                        strStart = strStart + str3rd + "~"
                                    Else
                                        strStart = ""
                                    End If
                                End If
                                If strStart <> "" Then Globals.DeviceServer.sbSendWI(enFNCodesToWI.FN_WI_PEAKDATES_NEW, strStart)
                            End If
                            If Globals.LicenseKey.CREZ_Yield = True Then
                                If IsDBNull(rowDates("DiscountCodeID")) Then
                                    strStart = ""
                                Else
                                    str3rd = EZ_Yield.GetEYPlanCodeByDCID(CType(rowDates("DiscountCodeID"), Integer))
                                    If str3rd <> "" Then
                                        strStart = strStart + str3rd + "~"
                                    Else
                                        strStart = ""
                                    End If
                                End If
                                If strStart <> "" Then Globals.DeviceServer.sbSendEY(enFNCodesToEY.FN_EY_PEAKDATES_NEW, strStart)
                            End If
                            If Globals.LicenseKey.CRMakeRes = True Then
                                If IsDBNull(rowDates("DiscountCodeID")) Then
                                    strStart = ""
                                Else
                                    str3rd = MakeRes.GetMRPlanCodeByDCID(CType(rowDates("DiscountCodeID"), Integer))
                                    If str3rd <> "" Then
                                        strStart = strStart + str3rd + "~"
                                    Else
                                        strStart = ""
                                    End If
                                End If
                                If strStart <> "" Then Globals.DeviceServer.sbSendMR(enFNCodesToMR.FN_MR_PEAKDATES_NEW, strStart)
                            End If
                            If Globals.LicenseKey.CRPegasus = True Then
                                If IsDBNull(rowDates("DiscountCodeID")) Then
                                    strStart = ""
                                Else
                                    str3rd = Pegasus.GetPGPlanCodeByDCID(CType(rowDates("DiscountCodeID"), Integer))
                                    If str3rd <> "" Then
                                        strStart = strStart + str3rd + "~"
                                    Else
                                        strStart = ""
                                    End If
                                End If
                                If strStart <> "" Then Globals.DeviceServer.sbSendPG(enFNCodesToPG.FN_PG_PEAKDATES_NEW, strStart)
                            End If
                            If Globals.LicenseKey.CRReservIT = True Then
                                If IsDBNull(rowDates("DiscountCodeID")) Then
                                    strStart = ""
                                Else
                                    str3rd = InnPoints.GetIPPlanCodeByDCID(CType(rowDates("DiscountCodeID"), Integer))
                                    If str3rd <> "" Then
                                        strStart = strStart + str3rd + "~"
                                    Else
                                        strStart = ""
                                    End If
                                End If
                                If strStart <> "" Then Globals.DeviceServer.sbSendIP(enFNCodesToIP.FN_IP_PEAKDATES_NEW, strStart)
                            End If

                            ' Either of the two license flags turns on this one interface block,
                            ' so the message is sent once even when both flags are set.
                            If Globals.LicenseKey.CRSiteMinder = True OrElse Globals.LicenseKey.CRSiteMinder2 = True Then
                                If IsDBNull(rowDates("DiscountCodeID")) Then
                                    strStart = ""
                                Else
                                    str3rd = SiteMinder.GetSMPlanCodeByDCID(CType(rowDates("DiscountCodeID"), Integer))
                                    If str3rd <> "" Then
                                        strStart = strStart + str3rd + "~"
                                    Else
                                        strStart = ""
                                    End If
                                End If
                                If strStart <> "" Then Globals.DeviceServer.sbSendSM(enFNCodesToSM.FN_SM_PEAKDATES_NEW, strStart)
                            End If

                            ' Last interface block. After it, the next row rebuilds strStart from
                            ' scratch at the top of the loop.
                            If Globals.LicenseKey.CRBelroVan Then
                                If IsDBNull(rowDates("DiscountCodeID")) Then
                                    strStart = ""
                                Else
                                    str3rd = RateTiger.GetVMPlanCodeByDCID(CType(rowDates("DiscountCodeID"), Integer))
                                    If str3rd <> "" Then
                                        strStart = strStart + str3rd + "~"
                                    Else
                                        strStart = ""
                                    End If
                                End If
                                If strStart <> "" Then Globals.DeviceServer.sbSendVM(enFNCodesToVM.FN_VM_PEAKDATES_NEW, strStart)
                            End If

                        Next
                    End If
                    ' Advances one day at a time; the While test compares it with the end date
                    ' parsed again on each pass.
                    AvailDate = DateAdd(DateInterval.Day, 1, AvailDate)
                End While

                'Copy Successful
                MsgBox(Me.m_sMsg_CopySuccessful)
            Catch Ex As Exception
            End Try

            ' Reached after the loop whether or not an exception occurred inside it. The caller
            ' gets OK in both cases and can read the updated selected-ID fields.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    'Validate Parameters Function
    ' return True = passed validation
    '        False = did not pass validation
    Private Function ValidateParameters() As Boolean
        ' All failures are gathered into one string, one line each, so the user sees every problem
        ' in a single message box.
        Dim blnValid As Boolean
        Dim strError As String = ""

        'Check description
        If Me.txtPeakDateDesc.Text = "" Then strError = strError + m_sMsg_PleaseEnterValidDescription + vbCrLf

        'Check Dates
        If Me.txtDtFrom.Text = "" OrElse Not IsDate(Me.txtDtFrom.Text) OrElse CDate(Me.txtDtFrom.Text) < Utility.AccountingTimeStamp.Date Then _
            strError = strError + m_sMsg_PleaseEnterValidStartDate + vbCrLf
        ' The end date is only compared with the start date when the start parses. An unreadable
        ' start therefore reports only the start-date error, unless the end is itself empty or not
        ' a date.
        If Me.txtDtTo.Text = "" OrElse Not IsDate(Me.txtDtTo.Text) OrElse (IsDate(Me.txtDtFrom.Text) AndAlso CDate(Me.txtDtTo.Text) < CDate(Me.txtDtFrom.Text)) Then _
            strError = strError + m_sMsg_PleaseEnterValidEndDate + vbCrLf

        'set return value
        blnValid = (strError = "")

        'show error message if needed
        If strError <> "" Then MsgBox(strError)

        ' True only when strError stayed empty, which means the description, start date and end
        ' date all passed.
        Return blnValid
    End Function

    ''' <summary>
    ''' Looks up the weekday's flag in the pattern string built in pbOK_Click.
    ''' </summary>
    Private Function DateInPattern(ByVal datToCheck As Date, ByVal strDOWPattern As String) As Boolean
        ' DayOfWeek counts from Sunday = 0, and Mid is 1-based, hence the + 1. For a Wednesday
        ' (3), position 4 is read, so the pattern "0001000" returns True.
        Return (Mid(strDOWPattern, datToCheck.DayOfWeek + 1, 1) = "1")
    End Function

End Class
