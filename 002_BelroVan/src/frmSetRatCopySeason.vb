' Collects the dates, a description and per-room-type rate offsets for a new season cloned from an
' existing one, checks them, and then runs the copy. The caller sets the source season ID and
' dates before showing the form, because Load uses them to build the caption, four option lists
' and the room-type grid. One month calendar serves both date buttons, and its Tag records which
' text box receives a picked date. On OK the grid is written to a staging table and CopySeason
' runs, then the new season's ID is looked up by its start date, and each licensed channel block
' copies and announces the season through the device server before the dialog closes with OK.
' Option Compare Text makes every string equality test and Select Case here case-insensitive.
Option Compare Text
Option Explicit On
Imports BelroVan.Business
Imports BelroVan.Business.Management
Imports BelroVan.Data
Imports System.Data.SqlClient
Imports System.IO.Path

Partial Public Class frmSetRatCopySeason
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Default English text for messages, captions and option descriptions. Load matches database
    ''' descriptions and grid headers against the same English literals and swaps in each field's
    ''' current value. Replacing a field's text therefore changes what the user sees without
    ''' changing the matching.
    ''' </summary>
    Public m_sMsg_16_Copy_from_season As String = "Copy from season"
    Public m_sMsg_2_LC_to As String = "to"
    Public m_sMsg_38_Dates_Must_not_overlap_existing_Dates As String = "Dates Must not overlap existing Dates."
    Public m_sMsg_46_Please_enter_a_description_for_the_new_ As String = "Please enter a description for the new season."
    Public m_sMsg_20_Invalid_Date_format As String = "Invalid Date format."
    Public m_sMsg_29_Do_not_change_current_setting As String = "Do not change current setting"
    Public m_sMsg_32_DEP_1st_night_deposit_required As String = "DEP - 1st night deposit required"
    Public m_sMsg_16_GTD_Guaranteed As String = "GTD - Guaranteed"
    Public m_sMsg_35_FY_Guaranteed_fly_buy_redemption As String = "FY - Guaranteed, fly buy redemption"
    Public m_sMsg_36_FULLPAY_Full_stay_deposit_required As String = "FULLPAY - Full stay deposit required"
    Public m_sMsg_40_HOLD_NonGuaranteed_cancel_4pm_or_6p As String = "HOLD - Non-Guaranteed, cancel 4pm or 6pm"
    Public m_sMsg_33_VC_Guaranteed_voucher_required As String = "VC - Guaranteed, voucher required"
    Public m_sMsg_9_UC_01D_01D As String = "01D - 01D"
    Public m_sMsg_9_UC_01Y_01Y As String = "01Y - 01Y"
    Public m_sMsg_9_UC_02D_02D As String = "02D - 02D"
    Public m_sMsg_9_UC_03D_03D As String = "03D - 03D"
    Public m_sMsg_9_UC_04D_04D As String = "04D - 04D"
    Public m_sMsg_9_UC_05D_05D As String = "05D - 05D"
    Public m_sMsg_9_UC_07D_07D As String = "07D - 07D"
    Public m_sMsg_9_UC_10D_10D As String = "10D - 10D"
    Public m_sMsg_9_UC_14D_14D As String = "14D - 14D"
    Public m_sMsg_9_UC_15D_15D As String = "15D - 15D"
    Public m_sMsg_9_UC_21D_21D As String = "21D - 21D"
    Public m_sMsg_9_UC_24D_24D As String = "24D - 24D"
    Public m_sMsg_9_UC_24H_24H As String = "24H - 24H"
    Public m_sMsg_9_UC_28D_28D As String = "28D - 28D"
    Public m_sMsg_9_UC_30D_30D As String = "30D - 30D"
    Public m_sMsg_9_UC_35D_35D As String = "35D - 35D"
    Public m_sMsg_9_UC_48H_48H As String = "48H - 48H"
    Public m_sMsg_9_UC_4PM_4PM As String = "4PM - 4PM"
    Public m_sMsg_9_UC_60D_60D As String = "60D - 60D"
    Public m_sMsg_9_UC_6PM_6PM As String = "6PM - 6PM"
    Public m_sMsg_9_UC_72H_72H As String = "72H - 72H"
    Public m_sMsg_9_UC_90D_90D As String = "90D - 90D"
    Public m_sMsg_8_RoomType As String = "RoomType"
    Public m_sMsg_11_Description As String = "Description"
    Public m_sMsg_14_Weekday_OFFSET As String = "Weekday_OFFSET"
    Public m_sMsg_14_Weekend_OFFSET As String = "Weekend_OFFSET"

    ''' <summary>
    ''' Confirmation and cancellation code IDs for weekday and weekend. pbOK_Click fills them from
    ''' the four combo boxes and passes them to CopySeason. An ID of 0 is the inserted do-not-change
    ''' entry, and all four are forced to 0 whenever the two-way group is hidden.
    ''' </summary>
    Private m_WDConfirmID As Integer
    Private m_WEConfirmID As Integer
    Private m_WDCXLID As Integer
    Private m_WECXLID As Integer
    ''' <summary>
    ''' Each of the four combos gets its own option list. Binding two combos on one form to the same
    ''' list object shares a currency manager, so choosing an item in one would also move the other.
    ''' </summary>
    Private marrWDConfirm As ArrayList
    Private marrWEConfirm As ArrayList
    Private marrWDCXL As ArrayList
    Private marrWECXL As ArrayList

    ''' <summary>
    ''' The season being copied. Load reads this and the two dates below, so all three must be set
    ''' before the form is shown. SourceSeasonID filters the room-type grid and is the source passed
    ''' to every copy call.
    ''' </summary>
    Private m_SourceSeasonID As Integer
    Public Property SourceSeasonID() As Integer
        Get
            Return m_SourceSeasonID
        End Get
        Set(ByVal Value As Integer)
            m_SourceSeasonID = Value
        End Set
    End Property

    ''' <summary>
    ''' Start of the source season. Load uses it for the caption and for the query keyed on start
    ''' date.
    ''' </summary>
    Private m_SourceStartDate As DateTime
    Public Property SourceStartDate() As DateTime
        Get
            Return m_SourceStartDate
        End Get
        Set(ByVal Value As DateTime)
            m_SourceStartDate = Value
        End Set
    End Property


    ''' <summary>
    ''' End of the source season; it is used only in the group caption.
    ''' </summary>
    Private m_SourceEndDate As DateTime
    Public Property SourceEndDate() As DateTime
        Get
            Return m_SourceEndDate
        End Get
        Set(ByVal Value As DateTime)
            m_SourceEndDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Toggles the shared calendar for the start date. A second click on either date button hides
    ''' the calendar and clears Tag. Clicking the end button while the calendar is open for the
    ''' start date therefore closes it rather than switching fields.
    ''' </summary>
    Private Sub pbStartDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbStartDate.Click
        ' Using disposes the calculator once the top and left have been read.
        Using calpos = New CalendarPositionCalculator(sender, Cal1)
            Cal1.Top = calpos.GetTop()
            Cal1.Left = calpos.GetLeft()
        End Using

        ' Enabled flips together with Visible, so a hidden calendar cannot take input.
        Cal1.Visible = Not (Cal1.Visible)
        Cal1.Enabled = Not (Cal1.Enabled)

        If Cal1.Visible Then
            Cal1.BringToFront()
            ' The calendar starts on the typed date when that text parses, and otherwise on the
            ' accounting time stamp, so invalid text never reaches CDate.
            If IsDate(Trim(txtStartDate.Text)) Then
                Cal1.SetDate(CDate(Trim(txtStartDate.Text)))
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp())
            End If

            ' needed for win2k ?
            Cal1.BringToFront()
            ' Tag names the button that opened the calendar; Cal1_DateChanged reads it to choose
            ' the target text box.
            Cal1.Tag = "pbStartDate"
        Else
            Cal1.Tag = ""
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as pbStartDate_Click but for the end date, with one extra fallback when choosing
    ''' the starting date.
    ''' </summary>
    Private Sub pbEndDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbEndDate.Click
        Using calpos = New CalendarPositionCalculator(sender, Cal1)
            Cal1.Top = calpos.GetTop()
            Cal1.Left = calpos.GetLeft()
        End Using

        Cal1.Visible = Not (Cal1.Visible)
        Cal1.Enabled = Not (Cal1.Enabled)

        If Cal1.Visible Then
            Cal1.BringToFront()
            ' The calendar opens on the typed end date, else the typed start date, else the
            ' accounting time stamp. A new range therefore opens on the start month.
            If IsDate(Trim(txtEndDate.Text)) Then
                Cal1.SetDate(CDate(Trim(txtEndDate.Text)))
            ElseIf IsDate(Trim(txtStartDate.Text)) Then
                Cal1.SetDate(CDate(Trim(txtStartDate.Text)))
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp())
            End If
            ' needed for win2k ?
            Cal1.BringToFront()
            Cal1.Tag = "pbEndDate"
        Else
            Cal1.Tag = ""
        End If

    End Sub


    ''' <summary>
    ''' Handles DateSelected rather than every date change, so browsing months does not fill a text
    ''' box. The date is written as a culture short date, which IsDate and the implicit conversion
    ''' in pbOK_Click read back under the same culture.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        ' Under Option Compare Text this Tag match ignores case. If Tag is empty or matches
        ' neither button, both text boxes and the calendar are left as they are.
        If Cal1.Tag = "pbStartDate" Then
            ' Only e.Start is used, so when a range is selected the first day is kept.
            Me.txtStartDate.Text = e.Start.ToShortDateString()
            Cal1.Visible = False
            Cal1.Enabled = False
            Cal1.SendToBack()
        ElseIf Cal1.Tag = "pbEndDate" Then
            Me.txtEndDate.Text = e.Start.ToShortDateString()
            Cal1.Visible = False
            Cal1.Enabled = False
            Cal1.SendToBack()
        End If
        ' Tag is cleared in every case, so a later selection cannot write to an earlier target.
        Cal1.Tag = ""
    End Sub

    ''' <summary>
    ''' Builds the form from the source season properties in this order: translation, caption, the
    ''' four two-way option lists with a do-not-change entry at the top, the visibility of the
    ''' two-way group, and finally the room-type offset grid.
    ''' </summary>
    Private Sub frmSetRatCopySeason_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs before the lists and grid are built; those steps then take their display text from
        ' the m_sMsg fields.
        Globals.Translate.TranslateForm(Me)
        Dim sSQL = "SELECT TW_Season.* FROM Season JOIN TW_Season ON Season.SeasonID=TW_Season.SeasonID WHERE Season.StartDate='" & Globals.VM_Date.ToSql(m_SourceStartDate) & "';"
        Dim dtTW_Season As New DataTable("TW_Season")
        ' Text for the entry that is inserted at index 0 of each option list with ID 0.
        Dim sStrNA As String = m_sMsg_29_Do_not_change_current_setting  'NA - Do not change current setting
        Globals.SQLServer.ExecSQLReturnDT(sSQL, "TW_Season")

        Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
        ' With the default text the caption reads Copy from season, the source start short date,
        ' to, and the source end short date, separated by single spaces.
        GroupBox1.Text = m_sMsg_16_Copy_from_season & " " & m_SourceStartDate.ToShortDateString() & " " & m_sMsg_2_LC_to & " " & m_SourceEndDate.ToShortDateString()

        ' The confirmation lists take descriptions from ConfCodeDesc and IDs from
        ' TW_ConfirmationCodeID, with ConfCode in the other positions. The cancellation lists use
        ' CodeDesc and TW_CXLCodeID.
        marrWDConfirm = Utility.BuildComboArray("TW_ConfirmationCode", "ConfCodeDesc", "TW_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)
        marrWEConfirm = Utility.BuildComboArray("TW_ConfirmationCode", "ConfCodeDesc", "TW_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)
        marrWDCXL = Utility.BuildComboArray("TW_CXLCode", "CodeDesc", "TW_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)
        marrWECXL = Utility.BuildComboArray("TW_CXLCode", "CodeDesc", "TW_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)

        ' Replaces each known English description with the matching field's text. A description
        ' outside the listed cases keeps its database text. With the default field values every
        ' replacement yields the same string.
        For Each aComboArray As ComboArray In marrWDConfirm
            Select Case aComboArray.Description
                Case "DEP - 1st night deposit required"
                    aComboArray.Description = m_sMsg_32_DEP_1st_night_deposit_required
                Case "GTD - Guaranteed"
                    aComboArray.Description = m_sMsg_16_GTD_Guaranteed
                Case "FY - Guaranteed, fly buy redemption"
                    aComboArray.Description = m_sMsg_35_FY_Guaranteed_fly_buy_redemption
                Case "FULLPAY - Full stay deposit required"
                    aComboArray.Description = m_sMsg_36_FULLPAY_Full_stay_deposit_required
                Case "HOLD - Non-Guaranteed, cancel 4pm or 6pm"
                    aComboArray.Description = m_sMsg_40_HOLD_NonGuaranteed_cancel_4pm_or_6p
                Case "VC - Guaranteed, voucher required"
                    aComboArray.Description = m_sMsg_33_VC_Guaranteed_voucher_required
            End Select
        Next

        ' The weekend confirmation list is a separate list object, so it needs its own replacement
        ' pass.
        For Each aComboArray As ComboArray In marrWEConfirm
            Select Case aComboArray.Description
                Case "DEP - 1st night deposit required"
                    aComboArray.Description = m_sMsg_32_DEP_1st_night_deposit_required
                Case "GTD - Guaranteed"
                    aComboArray.Description = m_sMsg_16_GTD_Guaranteed
                Case "FY - Guaranteed, fly buy redemption"
                    aComboArray.Description = m_sMsg_35_FY_Guaranteed_fly_buy_redemption
                Case "FULLPAY - Full stay deposit required"
                    aComboArray.Description = m_sMsg_36_FULLPAY_Full_stay_deposit_required
                Case "HOLD - Non-Guaranteed, cancel 4pm or 6pm"
                    aComboArray.Description = m_sMsg_40_HOLD_NonGuaranteed_cancel_4pm_or_6p
                Case "VC - Guaranteed, voucher required"
                    aComboArray.Description = m_sMsg_33_VC_Guaranteed_voucher_required
            End Select
        Next

        ' Replacement pass for the weekday cancellation codes. Each case maps a code's text to the
        ' field that holds that same text by default.
        For Each aComboArray As ComboArray In marrWDCXL
            Select Case aComboArray.Description
                Case "01D - 01D"
                    aComboArray.Description = m_sMsg_9_UC_01D_01D
                Case "01Y - 01Y"
                    aComboArray.Description = m_sMsg_9_UC_01Y_01Y
                Case "02D - 02D"
                    aComboArray.Description = m_sMsg_9_UC_02D_02D
                Case "03D - 03D"
                    aComboArray.Description = m_sMsg_9_UC_03D_03D
                Case "04D - 04D"
                    aComboArray.Description = m_sMsg_9_UC_04D_04D
                Case "05D - 05D"
                    aComboArray.Description = m_sMsg_9_UC_05D_05D
                Case "07D - 07D"
                    aComboArray.Description = m_sMsg_9_UC_07D_07D
                Case "10D - 10D"
                    aComboArray.Description = m_sMsg_9_UC_10D_10D
                Case "14D - 14D"
                    aComboArray.Description = m_sMsg_9_UC_14D_14D
                Case "15D - 15D"
                    aComboArray.Description = m_sMsg_9_UC_15D_15D
                Case "21D - 21D"
                    aComboArray.Description = m_sMsg_9_UC_21D_21D
                Case "24D - 24D"
                    aComboArray.Description = m_sMsg_9_UC_24D_24D
                Case "24H - 24H"
                    aComboArray.Description = m_sMsg_9_UC_24H_24H
                Case "28D - 28D"
                    aComboArray.Description = m_sMsg_9_UC_28D_28D
                Case "30D - 30D"
                    aComboArray.Description = m_sMsg_9_UC_30D_30D
                Case "35D - 35D"
                    aComboArray.Description = m_sMsg_9_UC_35D_35D
                Case "48H - 48H"
                    aComboArray.Description = m_sMsg_9_UC_48H_48H
                Case "4PM - 4PM"
                    aComboArray.Description = m_sMsg_9_UC_4PM_4PM
                Case "60D - 60D"
                    aComboArray.Description = m_sMsg_9_UC_60D_60D
                Case "6PM - 6PM"
                    aComboArray.Description = m_sMsg_9_UC_6PM_6PM
                Case "72H - 72H"
                    aComboArray.Description = m_sMsg_9_UC_72H_72H
                Case "90D - 90D"
                    aComboArray.Description = m_sMsg_9_UC_90D_90D
            End Select
        Next

        ' The weekend cancellation list is handled the same way as the weekday one.
        For Each aComboArray As ComboArray In marrWECXL
            Select Case aComboArray.Description
                Case "01D - 01D"
                    aComboArray.Description = m_sMsg_9_UC_01D_01D
                Case "01Y - 01Y"
                    aComboArray.Description = m_sMsg_9_UC_01Y_01Y
                Case "02D - 02D"
                    aComboArray.Description = m_sMsg_9_UC_02D_02D
                Case "03D - 03D"
                    aComboArray.Description = m_sMsg_9_UC_03D_03D
                Case "04D - 04D"
                    aComboArray.Description = m_sMsg_9_UC_04D_04D
                Case "05D - 05D"
                    aComboArray.Description = m_sMsg_9_UC_05D_05D
                Case "07D - 07D"
                    aComboArray.Description = m_sMsg_9_UC_07D_07D
                Case "10D - 10D"
                    aComboArray.Description = m_sMsg_9_UC_10D_10D
                Case "14D - 14D"
                    aComboArray.Description = m_sMsg_9_UC_14D_14D
                Case "15D - 15D"
                    aComboArray.Description = m_sMsg_9_UC_15D_15D
                Case "21D - 21D"
                    aComboArray.Description = m_sMsg_9_UC_21D_21D
                Case "24D - 24D"
                    aComboArray.Description = m_sMsg_9_UC_24D_24D
                Case "24H - 24H"
                    aComboArray.Description = m_sMsg_9_UC_24H_24H
                Case "28D - 28D"
                    aComboArray.Description = m_sMsg_9_UC_28D_28D
                Case "30D - 30D"
                    aComboArray.Description = m_sMsg_9_UC_30D_30D
                Case "35D - 35D"
                    aComboArray.Description = m_sMsg_9_UC_35D_35D
                Case "48H - 48H"
                    aComboArray.Description = m_sMsg_9_UC_48H_48H
                Case "4PM - 4PM"
                    aComboArray.Description = m_sMsg_9_UC_4PM_4PM
                Case "60D - 60D"
                    aComboArray.Description = m_sMsg_9_UC_60D_60D
                Case "6PM - 6PM"
                    aComboArray.Description = m_sMsg_9_UC_6PM_6PM
                Case "72H - 72H"
                    aComboArray.Description = m_sMsg_9_UC_72H_72H
                Case "90D - 90D"
                    aComboArray.Description = m_sMsg_9_UC_90D_90D
            End Select
        Next

        ' Inserted after the replacement loops so those loops never see the do-not-change entry.
        ' Its ID of 0 is what CopySeason receives when the user leaves a combo unchanged.
        marrWDConfirm.Insert(0, New ComboArray(sStrNA, 0))
        marrWEConfirm.Insert(0, New ComboArray(sStrNA, 0))
        marrWDCXL.Insert(0, New ComboArray(sStrNA, 0))
        marrWECXL.Insert(0, New ComboArray(sStrNA, 0))

        ' DisplayMember and ValueMember name the Description and ID properties of ComboArray, so
        ' SelectedValue returns the entry's ID.
        cboWDConfirm.DataSource = marrWDConfirm
        cboWDConfirm.DisplayMember = "Description"
        cboWDConfirm.ValueMember = "ID"

        cboWEConfirm.DataSource = marrWEConfirm
        cboWEConfirm.DisplayMember = "Description"
        cboWEConfirm.ValueMember = "ID"

        cboWDCXL.DataSource = marrWDCXL
        cboWDCXL.DisplayMember = "Description"
        cboWDCXL.ValueMember = "ID"

        cboWECXL.DataSource = marrWECXL
        cboWECXL.DisplayMember = "Description"
        cboWECXL.ValueMember = "ID"

        ' Each combo starts on the do-not-change entry, chosen by its ID of 0.
        cboWEConfirm.SelectedValue = 0
        cboWDConfirm.SelectedValue = 0
        cboWECXL.SelectedValue = 0
        cboWDCXL.SelectedValue = 0

        ' The two-way group is shown only under this license flag. Without the flag the group is
        ' hidden, the form and GroupBox1 shrink to 432 and 408 pixels high, and pbOK_Click sends 0
        ' for all four IDs whatever the combos hold.
        If Globals.LicenseKey.CRBestWestern2 Then 'BW
            grpTwoWay.Visible = True
        Else
            grpTwoWay.Visible = False
            Me.Height = 432
            Me.GroupBox1.Height = 408
        End If

        ' Str puts a leading space before a non-negative number. A source ID of 12 therefore
        ' produces the filter text " Where SeasonID= 12", which is handed to
        ' vw_VM_RoomTypeOfSeason.
        setup_grdCopyTypeRoomOffSet(" Where SeasonID=" & Str(m_SourceSeasonID))
    End Sub

    ''' <summary>
    ''' Rebinds the room-type grid to the season view using the given filter. Columns 0 and 1 are
    ''' hidden and locked, 2 and 3 are visible but read-only, and only 4 and 5 can be edited.
    ''' CopyGridToTableRoomTypeOffSet reads columns 1 to 5 by these same positions, so reordering
    ''' the view's columns changes what is staged.
    ''' </summary>
    Private Sub setup_grdCopyTypeRoomOffSet(ByVal Filter As String)
        With grdCopy_RoomType
            .Clear()
            .DataSource = DataGlobals.Views.vw_VM_RoomTypeOfSeason(Filter)
            .Cols(0).Visible = False : .Cols(0).AllowEditing = False
            .Cols(1).Visible = False : .Cols(1).AllowEditing = False
            .Cols(2).AllowEditing = False
            .Cols(3).AllowEditing = False
            .Cols(4).AllowEditing = True
            .Cols(5).AllowEditing = True

            .Cols(2).Width = 100
            .Cols(3).Width = 275
            .Cols(4).Width = 125
            .Cols(5).Width = 125

            ' Row 0 is the header row. It is made taller, and any caption equal to one of the four
            ' English names is replaced with the matching field's text.
            .Rows(0).Height = 35
            For i As Integer = 0 To grdCopy_RoomType.Cols.Count - 1
                Select Case CStr(grdCopy_RoomType(0, i))
                    Case "RoomType"
                        grdCopy_RoomType(0, i) = m_sMsg_8_RoomType
                    Case "Description"
                        grdCopy_RoomType(0, i) = m_sMsg_11_Description
                    Case "Weekday_OFFSET"
                        grdCopy_RoomType(0, i) = m_sMsg_14_Weekday_OFFSET
                    Case "Weekend_OFFSET"
                        grdCopy_RoomType(0, i) = m_sMsg_14_Weekend_OFFSET
                End Select
            Next
        End With
    End Sub

    ''' <summary>
    ''' Closes with Cancel and writes nothing; the staging table and CopySeason are used only from
    ''' pbOK_Click.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks the new range and description, stages the grid offsets, creates the copy and then
    ''' runs one block per license flag. Each failed check shows a message and returns before
    ''' anything is written. The dialog closes with OK only after every step below has finished.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Cursor.Current = Cursors.WaitCursor
        Dim sdateStart As Date
        Dim sdateEnd As Date

        ' Both dates must parse before they are converted, because the implicit string-to-Date
        ' assignments below would throw on bad text.
        If Not (IsDate(Trim(txtStartDate.Text))) Or Not (IsDate(Trim(txtEndDate.Text))) Then
            MsgBox(m_sMsg_20_Invalid_Date_format) 'Invalid Date format.
            Exit Sub
        End If
        If Trim(txtDesc.Text) = String.Empty Then
            MsgBox(m_sMsg_46_Please_enter_a_description_for_the_new_) 'Please enter a description for the new season.
            Exit Sub
        End If
        ' Implicit conversion of the trimmed text under the current culture, which follows the
        ' same rules IsDate has just applied.
        sdateStart = Trim(txtStartDate.Text)
        sdateEnd = Trim(txtEndDate.Text)
        ' An end before the start is rejected with the invalid-format message. Equal dates pass,
        ' giving a one-day season.
        If sdateEnd < sdateStart Then
            MsgBox(m_sMsg_20_Invalid_Date_format) 'Invalid Date format.
            Exit Sub
        End If
        ' A positive DateInSeason result for the start date, and then for the end date, rejects
        ' the range.
        If DateInSeason(sdateStart) > 0 Then
            MsgBox(m_sMsg_38_Dates_Must_not_overlap_existing_Dates) 'Dates Must not overlap existing Dates.
            Exit Sub
        End If
        If DateInSeason(sdateEnd) > 0 Then
            MsgBox(m_sMsg_38_Dates_Must_not_overlap_existing_Dates) 'Dates Must not overlap existing Dates.
            Exit Sub
        End If
        ' Adds a check over the whole span: any season whose start date lies between the new start
        ' and end, inclusive, blocks the copy. CONVERT to date drops any time part, so a season
        ' starting on the end day at a later hour still counts. A Nothing result is treated as no
        ' overlap.
        Dim dtOverlap As DataTable = DataGlobals.SQLServer.ExecSQLReturnDT("SELECT SeasonID FROM Season WHERE CONVERT(date, StartDate) BETWEEN @S AND @E", {New SqlParameter("@S", sdateStart.Date), New SqlParameter("@E", sdateEnd.Date)}, "Season")
        If dtOverlap IsNot Nothing AndAlso dtOverlap.Rows.Count > 0 Then
            MsgBox(m_sMsg_38_Dates_Must_not_overlap_existing_Dates) 'Dates Must not overlap existing Dates.
            Exit Sub
        End If

        ' The combos are read only while the two-way group is shown. Otherwise all four IDs are
        ' sent as 0, the do-not-change ID.
        If grpTwoWay.Visible Then
            m_WDConfirmID = cboWDConfirm.SelectedValue
            m_WEConfirmID = cboWEConfirm.SelectedValue
            m_WDCXLID = cboWDCXL.SelectedValue
            m_WECXLID = cboWECXL.SelectedValue
        Else
            m_WDConfirmID = 0
            m_WEConfirmID = 0
            m_WDCXLID = 0
            m_WECXLID = 0
        End If
        ' Offsets are staged before CopySeason. If staging throws, the arrow cursor is restored,
        ' the message is shown, and CopySeason is not called.
        Try
            Me.CopyGridToTableRoomTypeOffSet()
        Catch ex As Exception
            Cursor.Current = Cursors.Arrow
            MsgBox(ex.Message)
            Exit Sub
        End Try
        ' Receives the source ID, the new range, the trimmed description and the four code IDs,
        ' and runs only after the staging rows are in place. The season ID that every channel
        ' block uses is then looked up from the new start date.
        CopySeason(m_SourceSeasonID, sdateStart, sdateEnd, Trim(txtDesc.Text), m_WDConfirmID, m_WEConfirmID, m_WDCXLID, m_WECXLID)

        '- get VmSeasonID
        Dim iVmSeasonID As Integer = TwoWay.VMSeasonIDFromDate(sdateStart)

        '- copy season for expedia
        If Globals.LicenseKey.CRExpedia Then
            ' Each licensed block copies from the source season into the season ID found by start
            ' date, then sends packets of the form start~end~code~plan~. This block sends one
            ' check-response packet with code 0 and plan RACK, then one smart-price packet per
            ' non-blank plan code with 0~ appended, then one room-offset packet with an empty
            ' plan. MySleep(5000) follows the first send and the loop, but not each plan code.
            Expedia.CopySeason(m_SourceSeasonID, iVmSeasonID)

            'expedia begin xml
            Dim iRCode = 0
            Dim sPlanCode = "RACK"
            ' The backslash escapes the slash, so the packet always contains a slash rather than
            ' the culture's date separator. Each date is a two-digit month, day and year.
            Dim sPktData As String = Format((sdateStart), "MM\/dd\/yy") & "~"
            sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
            sPktData &= iRCode & "~" & sPlanCode & "~"
            Globals.DeviceServer.sbSendEX(enFNCodesToEX._6004_EXPEDIA_COPY_SEND_CHECK_RSPN, sPktData)
            Globals.DeviceServer.MySleep(5000)

            'get all samrt price ID and send off each price
            Dim theDT = Expedia.GetPlanCodes("")
            ' Rows whose PlanCode is null or blank are skipped. sPlanCode keeps the last code sent
            ' until it is cleared for the room-offset packet.
            For Each dr As DataRow In theDT.Rows
                If Not IsDBNull(dr("PlanCode")) AndAlso Not (Trim(dr("PlanCode")) = "") Then
                    sPlanCode = dr("PlanCode")
                    sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
                    sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
                    sPktData &= iRCode & "~" & sPlanCode & "~"
                    sPktData = sPktData & "0~"
                    Globals.DeviceServer.sbSendEX(enFNCodesToEX._6005_EXPEDIA_COPY_SEND_SMART_PRICE, sPktData)
                End If
            Next
            Globals.DeviceServer.MySleep(5000)

            ' The plan code is emptied, so the room-offset packet is the two dates followed by
            ' 0~~.
            sPlanCode = "" 'send Room Offset
            sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
            sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
            sPktData &= iRCode & "~" & sPlanCode & "~"
            Globals.DeviceServer.sbSendEX(enFNCodesToEX._6007_EXPEDIA_COPY_SEND_ROOM_OFFSET, sPktData)

            'expedia end xml

        End If


        '- copy season for SynXis
        If Globals.LicenseKey.CRSynXis Then
            ' Same three-step sequence as the block above, sent through the SY send method and
            ' function codes.
            SynXis.CopySeason(m_SourceSeasonID, iVmSeasonID)

            'SynXis begin xml
            Dim iRCode = 0
            Dim sPlanCode = "RACK"
            Dim sPktData As String = Format((sdateStart), "MM\/dd\/yy") & "~"
            sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
            sPktData &= iRCode & "~" & sPlanCode & "~"
            Globals.DeviceServer.sbSendSY(enFNCodesToSY._6004_SYNXIS_COPY_SEND_CHECK_RSPN, sPktData)
            Globals.DeviceServer.MySleep(5000)

            'get all samrt price ID and send off each price
            Dim theDT = SynXis.GetPlanCodes("")
            For Each dr As DataRow In theDT.Rows
                If Not IsDBNull(dr("PlanCode")) AndAlso Not (Trim(dr("PlanCode")) = "") Then
                    sPlanCode = dr("PlanCode")
                    sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
                    sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
                    sPktData &= iRCode & "~" & sPlanCode & "~"
                    sPktData = sPktData & "0~"
                    Globals.DeviceServer.sbSendSY(enFNCodesToSY._6005_SYNXIS_COPY_SEND_SMART_PRICE, sPktData)
                End If
            Next
            Globals.DeviceServer.MySleep(5000)

            sPlanCode = "" 'send Room Offset
            sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
            sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
            sPktData &= iRCode & "~" & sPlanCode & "~"
            Globals.DeviceServer.sbSendSY(enFNCodesToSY._6007_SYNXIS_COPY_SEND_ROOM_OFFSET, sPktData)

            'SynXis end xml

        End If

        '- copy season for Travel Click
        If Globals.LicenseKey.CRTravelClick Then
            ' Same three-step sequence again, sent through the TC send method.
            TravelClick.CopySeason(m_SourceSeasonID, iVmSeasonID)

            'TravelClick begin xml
            Dim iRCode = 0
            Dim sPlanCode = "RACK"
            Dim sPktData As String = Format((sdateStart), "MM\/dd\/yy") & "~"
            sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
            sPktData &= iRCode & "~" & sPlanCode & "~"
            Globals.DeviceServer.sbSendTC(enFNCodesToTC._6004_TRAVELCLICK_COPY_SEND_CHECK_RSPN, sPktData)
            Globals.DeviceServer.MySleep(5000)

            'get all samrt price ID and send off each price
            Dim theDT = TravelClick.GetPlanCodes("")
            For Each dr As DataRow In theDT.Rows
                If Not IsDBNull(dr("PlanCode")) AndAlso Not (Trim(dr("PlanCode")) = "") Then
                    sPlanCode = dr("PlanCode")
                    sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
                    sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
                    sPktData &= iRCode & "~" & sPlanCode & "~"
                    sPktData = sPktData & "0~"
                    Globals.DeviceServer.sbSendTC(enFNCodesToTC._6005_TRAVELCLICK_COPY_SEND_SMART_PRICE, sPktData)
                End If
            Next
            Globals.DeviceServer.MySleep(5000)

            sPlanCode = "" 'send Room Offset
            sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
            sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
            sPktData &= iRCode & "~" & sPlanCode & "~"
            Globals.DeviceServer.sbSendTC(enFNCodesToTC._6007_TRAVELCLICK_COPY_SEND_ROOM_OFFSET, sPktData)
        End If

        '- copy season for genares
        If Globals.LicenseKey.CRGenaRes Then
            ' Room-type variant. For each row returned for the new season ID, column 4 takes the
            ' place of the 0 code and the plan stays empty, so a packet reads start~end~value~~.
            ' Each row gets check-response, smart-price and room-offset sends, with MySleep(5000)
            ' after the first two. Three rows therefore mean six pauses.
            GenaRes.CopySeason(m_SourceSeasonID, iVmSeasonID)

            Dim iRCode = 0
            Dim sPlanCode As String = ""
            Dim theDT = GenaRes.GetGRRoomTypes(iVmSeasonID)
            For Each dr As DataRow In theDT.Rows
                Dim sPktData As String = Format((sdateStart), "MM\/dd\/yy") & "~"
                sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
                ' CStr of a null cell in column 4 throws here instead of producing an empty field.
                sPktData &= CStr(dr.Item(4)) & "~" & sPlanCode & "~"

                Globals.DeviceServer.sbSendGR(enFNCodesToGR._6004_GENARES_COPY_SEND_CHECK_RSPN, sPktData)
                Globals.DeviceServer.MySleep(5000)

                sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
                sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
                sPktData &= CStr(dr.Item(4)) & "~" & sPlanCode & "~"
                sPktData &= "0~"

                Globals.DeviceServer.sbSendGR(enFNCodesToGR._6005_GENARES_COPY_SEND_SMART_PRICE, sPktData)
                Globals.DeviceServer.MySleep(5000)

                sPlanCode = ""

                sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
                sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
                sPktData &= CStr(dr.Item(4)) & "~" & sPlanCode & "~"
                Globals.DeviceServer.sbSendGR(enFNCodesToGR._6007_GENARES_COPY_SEND_ROOM_OFFSET, sPktData)

            Next

        End If

        '- copy season for InnLink
        If Globals.LicenseKey.CRInnLink Then
            ' Same room-type variant, using the IL send method and that module's room types for
            ' the new season.
            InnLink.CopySeason(m_SourceSeasonID, iVmSeasonID)

            Dim iRCode = 0
            Dim sPlanCode As String = ""
            Dim theDT = InnLink.GetILRoomTypes(iVmSeasonID)
            For Each dr As DataRow In theDT.Rows
                Dim sPktData As String = Format((sdateStart), "MM\/dd\/yy") & "~"
                sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
                sPktData &= CStr(dr.Item(4)) & "~" & sPlanCode & "~"

                Globals.DeviceServer.sbSendIL(enFNCodesToIL._6004_INNLINK_COPY_SEND_CHECK_RSPN, sPktData)
                Globals.DeviceServer.MySleep(5000)

                sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
                sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
                sPktData &= CStr(dr.Item(4)) & "~" & sPlanCode & "~"
                sPktData &= "0~"

                Globals.DeviceServer.sbSendIL(enFNCodesToIL._6005_INNLINK_COPY_SEND_SMART_PRICE, sPktData)
                Globals.DeviceServer.MySleep(5000)

                sPlanCode = ""

                sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
                sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
                sPktData &= CStr(dr.Item(4)) & "~" & sPlanCode & "~"
                Globals.DeviceServer.sbSendIL(enFNCodesToIL._6007_INNLINK_COPY_SEND_ROOM_OFFSET, sPktData)

            Next

        End If

        '- copy season for windsurfer
        If Globals.LicenseKey.CRWindSurfer Then
            ' Same room-type variant again, through the WI send method.
            WindSurfer.CopySeason(m_SourceSeasonID, iVmSeasonID)

            Dim iRCode = 0
            Dim sPlanCode As String = ""
            Dim theDT = WindSurfer.GetWIRoomTypes(iVmSeasonID)
            For Each dr As DataRow In theDT.Rows
                Dim sPktData As String = Format((sdateStart), "MM\/dd\/yy") & "~"
                sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
                sPktData &= CStr(dr.Item(4)) & "~" & sPlanCode & "~"

                Globals.DeviceServer.sbSendWI(enFNCodesToWI._6004_WINDSURFER_COPY_SEND_CHECK_RSPN, sPktData)
                Globals.DeviceServer.MySleep(5000)

                sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
                sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
                sPktData &= CStr(dr.Item(4)) & "~" & sPlanCode & "~"
                sPktData &= "0~"

                Globals.DeviceServer.sbSendWI(enFNCodesToWI._6005_WINDSURFER_COPY_SEND_SMART_PRICE, sPktData)
                Globals.DeviceServer.MySleep(5000)

                sPlanCode = ""

                sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
                sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
                sPktData &= CStr(dr.Item(4)) & "~" & sPlanCode & "~"
                Globals.DeviceServer.sbSendWI(enFNCodesToWI._6007_WINDSURFER_COPY_SEND_ROOM_OFFSET, sPktData)

            Next

        End If


        '- copy season for SiteMinder
        If Globals.LicenseKey.CRSiteMinder OrElse Globals.LicenseKey.CRSiteMinder2 Then
            ' Plan-code sequence that runs when either of the two license flags is set, sent
            ' through the SM send method.
            SiteMinder.CopySeason(m_SourceSeasonID, iVmSeasonID)

            'SiteMinder begin xml
            Dim iRCode = 0
            Dim sPlanCode = "RACK"
            Dim sPktData As String = Format((sdateStart), "MM\/dd\/yy") & "~"
            sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
            sPktData &= iRCode & "~" & sPlanCode & "~"
            Globals.DeviceServer.sbSendSM(enFNCodesToSM._6004_SITEMINDER_COPY_SEND_CHECK_RSPN, sPktData)
            Globals.DeviceServer.MySleep(5000)

            'get all samrt price ID and send off each price
            Dim theDT = SiteMinder.GetPlanCodes("")
            For Each dr As DataRow In theDT.Rows
                If Not IsDBNull(dr("PlanCode")) AndAlso Not (Trim(dr("PlanCode")) = "") Then
                    sPlanCode = dr("PlanCode")
                    sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
                    sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
                    sPktData &= iRCode & "~" & sPlanCode & "~"
                    sPktData = sPktData & "0~"
                    Globals.DeviceServer.sbSendSM(enFNCodesToSM._6005_SITEMINDER_COPY_SEND_SMART_PRICE, sPktData)
                End If
            Next
            Globals.DeviceServer.MySleep(5000)

            sPlanCode = "" 'send Room Offset
            sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
            sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
            sPktData &= iRCode & "~" & sPlanCode & "~"
            Globals.DeviceServer.sbSendSM(enFNCodesToSM._6007_SITEMINDER_COPY_SEND_ROOM_OFFSET, sPktData)

            'SiteMinder end xml

        End If
        '- copy season for Yield
        If Globals.LicenseKey.CREZ_Yield Then
            ' Plan-code sequence through the EY send method.
            EZ_Yield.CopySeason(m_SourceSeasonID, iVmSeasonID)

            'EZ_Yield begin xml
            Dim iRCode = 0
            Dim sPlanCode = "RACK"
            Dim sPktData As String = Format((sdateStart), "MM\/dd\/yy") & "~"
            sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
            sPktData &= iRCode & "~" & sPlanCode & "~"
            Globals.DeviceServer.sbSendEY(enFNCodesToEY._6004_EZ_YIELD_COPY_SEND_CHECK_RSPN, sPktData)
            Globals.DeviceServer.MySleep(5000)

            'get all samrt price ID and send off each price
            Dim theDT = EZ_Yield.GetPlanCodes("")
            For Each dr As DataRow In theDT.Rows
                If Not IsDBNull(dr("PlanCode")) AndAlso Not (Trim(dr("PlanCode")) = "") Then
                    sPlanCode = dr("PlanCode")
                    sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
                    sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
                    sPktData &= iRCode & "~" & sPlanCode & "~"
                    sPktData = sPktData & "0~"
                    Globals.DeviceServer.sbSendEY(enFNCodesToEY._6005_EZ_YIELD_COPY_SEND_SMART_PRICE, sPktData)
                End If
            Next
            Globals.DeviceServer.MySleep(5000)

            sPlanCode = "" 'send Room Offset
            sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
            sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
            sPktData &= iRCode & "~" & sPlanCode & "~"
            Globals.DeviceServer.sbSendEY(enFNCodesToEY._6007_EZ_YIELD_COPY_SEND_ROOM_OFFSET, sPktData)

            'EZ_Yield end xml

        End If

        '- copy season for Pegasus
        If Globals.LicenseKey.CRPegasus Then
            ' Plan-code sequence through the PG send method.
            Pegasus.CopySeason(m_SourceSeasonID, iVmSeasonID)

            'Pegasus begin xml
            Dim iRCode = 0
            Dim sPlanCode = "RACK"
            Dim sPktData As String = Format((sdateStart), "MM\/dd\/yy") & "~"
            sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
            sPktData &= iRCode & "~" & sPlanCode & "~"
            Globals.DeviceServer.sbSendPG(enFNCodesToPG._6004_PEGASUS_COPY_SEND_CHECK_RSPN, sPktData)
            Globals.DeviceServer.MySleep(5000)

            'get all samrt price ID and send off each price
            Dim theDT = Pegasus.GetPlanCodes("")
            For Each dr As DataRow In theDT.Rows
                If Not IsDBNull(dr("PlanCode")) AndAlso Not (Trim(dr("PlanCode")) = "") Then
                    sPlanCode = dr("PlanCode")
                    sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
                    sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
                    sPktData &= iRCode & "~" & sPlanCode & "~"
                    sPktData = sPktData & "0~"
                    Globals.DeviceServer.sbSendPG(enFNCodesToPG._6005_PEGASUS_COPY_SEND_SMART_PRICE, sPktData)
                End If
            Next
            Globals.DeviceServer.MySleep(5000)

            sPlanCode = "" 'send Room Offset
            sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
            sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
            sPktData &= iRCode & "~" & sPlanCode & "~"
            Globals.DeviceServer.sbSendPG(enFNCodesToPG._6007_PEGASUS_COPY_SEND_ROOM_OFFSET, sPktData)

            'Pegasus end xml

        End If


        '- copy season for MakeRes
        If Globals.LicenseKey.CRMakeRes Then
            ' Plan-code sequence through the MR send method.
            MakeRes.CopySeason(m_SourceSeasonID, iVmSeasonID)

            'MakeRes begin xml
            Dim iRCode = 0
            Dim sPlanCode = "RACK"
            Dim sPktData As String = Format((sdateStart), "MM\/dd\/yy") & "~"
            sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
            sPktData &= iRCode & "~" & sPlanCode & "~"
            Globals.DeviceServer.sbSendMR(enFNCodesToMR._6004_MAKERES_COPY_SEND_CHECK_RSPN, sPktData)
            Globals.DeviceServer.MySleep(5000)

            'get all samrt price ID and send off each price
            Dim theDT = MakeRes.GetPlanCodes("")
            For Each dr As DataRow In theDT.Rows
                If Not IsDBNull(dr("PlanCode")) AndAlso Not (Trim(dr("PlanCode")) = "") Then
                    sPlanCode = dr("PlanCode")
                    sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
                    sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
                    sPktData &= iRCode & "~" & sPlanCode & "~"
                    sPktData = sPktData & "0~"
                    Globals.DeviceServer.sbSendMR(enFNCodesToMR._6005_MAKERES_COPY_SEND_SMART_PRICE, sPktData)
                End If
            Next
            Globals.DeviceServer.MySleep(5000)

            sPlanCode = "" 'send Room Offset
            sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
            sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
            sPktData &= iRCode & "~" & sPlanCode & "~"
            Globals.DeviceServer.sbSendMR(enFNCodesToMR._6007_MAKERES_COPY_SEND_ROOM_OFFSET, sPktData)

            'MakeRes end xml

        End If

        '- copy season for ReservIT
        If Globals.LicenseKey.CRReservIT Then
            '- copy all info to vm season table
            InnPoints.CopySeason(m_SourceSeasonID, iVmSeasonID)

            ' Per-plan variant gated by row flags, run after the copy call above. Each plan code
            ' is trimmed, each flag is tested separately, and a null flag counts as false. Pauses
            ' are MySleep(3000) and MySleep(1000), with a single MySleep(5000) after the loop.
            ' This block sends no room-offset packet.
            Dim iRCode = 0

            Dim theDT = InnPoints.GetPlanCodes("")
            For Each dr As DataRow In theDT.Rows
                If Not IsDBNull(dr("PlanCode")) AndAlso Not (Trim(dr("PlanCode")) = "") Then
                    Dim sPlanCode = Trim(dr("PlanCode"))
                    ' A row with UpdateCRSStatus true and UpdateCRSRates false sends only the
                    ' check-response packet and then pauses. A row with both flags false sends
                    ' nothing.
                    If Not IsDBNull(dr("UpdateCRSStatus")) AndAlso CBool(dr("UpdateCRSStatus")) Then
                        Dim sPktData As String = Format((sdateStart), "MM\/dd\/yy") & "~"
                        sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
                        sPktData &= iRCode & "~" & sPlanCode & "~"
                        Globals.DeviceServer.sbSendIP(enFNCodesToIP._6004_RESERVIT_COPY_SEND_CHECK_RSPN, sPktData)
                        Globals.DeviceServer.MySleep(3000)
                    End If

                    If Not IsDBNull(dr("UpdateCRSRates")) AndAlso CBool(dr("UpdateCRSRates")) Then
                        Dim sPktData As String = Format((sdateStart), "MM\/dd\/yy") & "~"
                        sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
                        sPktData &= iRCode & "~" & sPlanCode & "~"
                        sPktData = sPktData & "0~"
                        Globals.DeviceServer.sbSendIP(enFNCodesToIP._6005_RESERVIT_COPY_SEND_SMART_PRICE, sPktData)
                        Globals.DeviceServer.MySleep(1000)
                    End If
                End If
            Next
            Globals.DeviceServer.MySleep(5000)
        End If

        '- copy season for RateTiger
        If Globals.LicenseKey.CRBelroVan Then
            ' Plan-code sequence through the VM send method, under its license flag.
            RateTiger.CopySeason(m_SourceSeasonID, iVmSeasonID)

            '- begin
            Dim iRCode = 0
            Dim sPlanCode = "RACK"
            Dim sPktData As String = Format((sdateStart), "MM\/dd\/yy") & "~"
            sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
            sPktData &= iRCode & "~" & sPlanCode & "~"
            Globals.DeviceServer.sbSendVM(enFNCodesToVM._6004_BELROVAN_COPY_SEND_CHECK_RSPN, sPktData)
            Globals.DeviceServer.MySleep(5000)

            'get all samrt price ID and send off each price
            Dim theDT = RateTiger.GetPlanCodes("")
            For Each dr As DataRow In theDT.Rows
                If Not IsDBNull(dr("PlanCode")) AndAlso Not (Trim(dr("PlanCode")) = "") Then
                    sPlanCode = dr("PlanCode")
                    sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
                    sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
                    sPktData &= iRCode & "~" & sPlanCode & "~"
                    sPktData = sPktData & "0~"
                    Globals.DeviceServer.sbSendVM(enFNCodesToVM._6005_BELROVAN_COPY_SEND_SMART_PRICE, sPktData)
                End If
            Next
            Globals.DeviceServer.MySleep(5000)

            sPlanCode = "" 'send Room Offset
            sPktData = Format((sdateStart), "MM\/dd\/yy") & "~"
            sPktData &= Format((sdateEnd), "MM\/dd\/yy") & "~"
            sPktData &= iRCode & "~" & sPlanCode & "~"
            Globals.DeviceServer.sbSendVM(enFNCodesToVM._6007_BELROVAN_COPY_SEND_ROOM_OFFSET, sPktData)
            '- end
        End If

        ' Reached only when CopySeason and every enabled block return normally; an exception from
        ' any of them is not caught in this method.
        Cursor.Current = Cursors.Arrow
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub


    ''' <summary>
    ''' Copies the room-type grid into ForCopyRmSeason, one row per data row, after deleting every
    ''' row already there, so the table holds only this attempt's offsets. Row 0 is the header and
    ''' is skipped. A grid with only a header row still clears the table and inserts nothing.
    ''' </summary>
    Private Sub CopyGridToTableRoomTypeOffSet()
        Dim sSql As String = ""

        Dim i As Integer
        With grdCopy_RoomType
            If .Rows.Count > 0 Then
                Try
                    Globals.SQLServer.ExecSQL("delete from ForCopyRmSeason")
                    For i = 1 To .Rows.Count - 1
                        ' Values are inserted by position. Column 1 goes in unquoted. Columns 2
                        ' and 3 are trimmed with single quotes doubled, so Guest's Suite becomes
                        ' 'Guest''s Suite'. Columns 4 and 5 pass through CDec and the invariant
                        ' culture, so an offset of one and a half is written as 1.5 even where the
                        ' culture uses a comma. A blank or non-numeric offset makes CDec throw,
                        ' which ends the loop.
                        sSql = "insert into ForCopyRmSeason values (" & .Item(i, 1) & ",'" & Replace(Trim(.Item(i, 2)), "'", "''") & "','" & Replace(Trim(.Item(i, 3)), "'", "''") & "'," & CDec(.Item(i, 4)).ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & CDec(.Item(i, 5)).ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                        Globals.SQLServer.ExecSQL(sSql)
                    Next
                Catch ex As Exception
                    ' Rethrows with the original stack, so pbOK_Click shows the message and skips
                    ' CopySeason.
                    Throw
                End Try
            End If
        End With

    End Sub

    ''' <summary>
    ''' Restores the cancel button image when the pointer leaves; MouseEnter swaps in the alternate
    ''' image.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    ''' <summary>
    ''' pbOK returns to the same image Load assigned, so the button looks the same on opening and
    ''' after a hover.
    ''' </summary>
    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
    End Sub

    ''' <summary>
    ''' The alternate OK image is shown only while the pointer is over the button.
    ''' </summary>
    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox")
    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub
End Class
