' Builds and shows one of several in-house guest reports in a Crystal Reports viewer. On load, the
' form fills the group and extras combos for the accounting date and sets default selections.
' Choosing a report runs AdjustComboBoxes, which shows or hides the options that report uses. The
' refresh button clears the viewer's source and calls RefreshReports. RefreshReports checks the
' as-of date, builds a SQL WHERE fragment from the group options, loads a DataTable from
' Business.Reports and a ReportDocument from ReportFactory, attaches parameters and binds both to
' the viewer. Option Compare Text makes every plain string = and <> below case-insensitive,
' including the Select Case matches on report captions.
Option Compare Text

Imports System.Data.OleDb
Imports System.ComponentModel
Imports BelroVan.Business
Imports CrystalDecisions.Shared
Public Class frmRepInHouse

    ''' <summary>
    ''' These captions are also the keys that RefreshReports and AdjustComboBoxes compare against
    ''' the text of cboReports, cboIncGroups and cboSortBy, so the combo items must carry exactly
    ''' the same text or no branch will match.
    ''' </summary>
    Public m_sMsg_8_In_House As String = "In House"
    Public m_sMsg_11_Groups_Only As String = "Groups Only"
    Public m_sMsg_3_UC_ALL As String = "ALL"
    Public m_sMsg_7_Include As String = "Include"
    Public m_sMsg_7_Exclude As String = "Exclude"
    Public m_sMsg_10_Guest_Name As String = "Guest Name"
    Public m_sMsg_6_Room_N As String = "Room #"
    Public m_sMsg_11_Market_Code As String = "Market Code"
    Public m_sMsg_19_Market_Segmentation As String = "Market Segmentation"
    Public m_sMsg_26_In_House_History_Frequency As String = "In House History Frequency"
    Public m_sMsg_15_Company_Listing As String = "Company Listing"
    Public m_sMsg_19_Charge_Verification As String = "Charge Verification"
    Public m_sMsg_11_Parking_Lot As String = "Parking Lot"
    Public m_sMsg_16_Drivers_License As String = "Driver's License"
    Public m_sMsg_13_Extra_Locator As String = "Extra Locator"
    Public m_sMsg_10_UC_FRONT_DESK As String = "FRONT DESK"
    Public m_sMsg_8_InHouse As String = "In-House"
    Public m_sMsg_9_RoomMembers As String = "Room Members"
    Public m_sMsg_12_Invalid_Date As String = "Invalid Date"

    ''' <summary>
    ''' Holds the rows of whichever report was built last and is replaced on every rebuild; its row
    ''' count decides whether the viewer or the warning label is shown.
    ''' </summary>
    Dim m_dtPrimary As New DataTable
    ''' <summary>
    ''' Rows for the groups subreport; filled for In House (following the check-out checkbox) and
    ''' for Market Segmentation (fixed "1"), but bound as a subreport only for In House.
    ''' </summary>
    Dim m_dtSubRpt As New DataTable
    ''' <summary>
    ''' Rows for the checked-out-with-balance subreport, loaded and bound only for In House.
    ''' </summary>
    Dim m_dtGChkOutWithBal As New DataTable

    ''' <summary>
    ''' Data source for cboGroups: entry 0 is the "ALL" item with ID -1, followed by the groups in
    ''' house on the as-of date; rebuilt whenever txtAsOf changes to a valid date.
    ''' </summary>
    Dim arrGroups As ArrayList
    Dim arrExtras As ArrayList

    ''' <summary>
    ''' One report document per report kind; In House and Room Members share m_rptInHouse.
    ''' RefreshReports closes them before a rebuild, and FormClosing closes and disposes them.
    ''' </summary>
    Dim m_rptInHouse As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim m_rptSourceList As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim m_rptInHouseHisFreq As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim m_rptChargeVer As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim m_rptPL As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim m_rptDL As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim m_rptExtras As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim m_rptMktSeg As CrystalDecisions.CrystalReports.Engine.ReportDocument

    ''' <summary>
    ''' Last cboReports index that AdjustComboBoxes acted on; it starts at 0, so selecting index 0
    ''' again leaves the option layout untouched.
    ''' </summary>
    Dim m_SelectedRptIndex As Integer
    ''' <summary>
    ''' True only while the Load handler runs, so that AdjustComboBoxes and txtAsOf_TextChanged skip
    ''' their work while Load sets the controls itself.
    ''' </summary>
    Dim m_bLoading As Boolean

    ''' <summary>
    ''' Room Members is appended to the end of the designer's report list and only when Italy-local
    ''' mode is on, so that report exists nowhere else.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

        If Business.Globals.Country.IsItalyLocal Then
            Me.cboReports.Items.Add(Me.m_sMsg_9_RoomMembers)
        End If
    End Sub

    ''' <summary>
    ''' The whole rebuild runs only while the viewer has no ReportSource; a non-zero iNewSource
    ''' forces that by clearing it. pbRefresh_Click clears the source itself, so each click
    ''' rebuilds, while a call with 0 and a report already shown only resets the cursor.
    ''' </summary>
    Public Sub RefreshReports(Optional iNewSource As Integer = 0)
        Dim sWhere As String


        ' Validate runs validation on the control losing focus, so any pending edit is committed
        ' before the combo and text values are read.
        Me.Validate()

        ' Every CDate(txtAsOf.Text) below relies on this check; text such as "abc" shows the
        ' message and leaves the current report in place.
        If Not IsDate(Trim(Me.txtAsOf.Text)) Then
            MsgBox(m_sMsg_12_Invalid_Date)
            Exit Sub
        End If

        If iNewSource <> 0 Then
            m_CrystalViewer.ReportSource = Nothing
        End If

        sWhere = String.Empty

        If Me.m_CrystalViewer.ReportSource Is Nothing Then
            Me.m_CrystalViewer.Visible = False
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

            If m_dtPrimary.Rows.Count > 0 Then
                m_dtPrimary.Clear()
            End If
            ' Each previously built report document is closed before new ones are fetched, so the
            ' old report is released before a replacement is loaded.
            If Not m_rptInHouse Is Nothing Then m_rptInHouse.Close()
            If Not m_rptChargeVer Is Nothing Then m_rptChargeVer.Close()
            If Not m_rptPL Is Nothing Then m_rptPL.Close()
            If Not m_rptMktSeg Is Nothing Then m_rptMktSeg.Close()
            If Not m_rptInHouseHisFreq Is Nothing Then m_rptInHouseHisFreq.Close()
            If Not m_rptSourceList Is Nothing Then m_rptSourceList.Close()
            If Not m_rptDL Is Nothing Then m_rptDL.Close()
            If Not m_rptExtras Is Nothing Then m_rptExtras.Close()

            If m_dtSubRpt.Rows.Count > 0 Then m_dtSubRpt.Clear()

            m_rptInHouse = Nothing
            m_rptChargeVer = Nothing
            m_rptPL = Nothing

            Dim sGroup As String
            ' Apostrophes are doubled so the group name can sit inside a quoted SQL literal: a
            ' name like O'Neil becomes O''Neil. Replace would give the same result without the
            ' InStr test.
            Dim iTmp As Integer = InStr(Trim(cboGroups.Text), "'", CompareMethod.Text)

            If iTmp > 0 Then
                sGroup = Trim(cboGroups.Text).Replace("'", "''")
            Else
                sGroup = Trim(cboGroups.Text)
            End If

            Dim sInclude As String

            Dim sSelRpt As String = Trim(cboReports.Text)

            ' The WHERE fragment depends on cboIncGroups. Groups Only with a named group keeps
            ' that group; Groups Only with ALL keeps every row that has a group; Include with a
            ' named group keeps ungrouped rows plus that group; Include with ALL leaves sWhere
            ' empty so nothing is filtered; Exclude keeps only ungrouped rows. The same block is
            ' repeated in four other report branches.
            If sSelRpt = m_sMsg_8_In_House Then
                sInclude = Trim(cboIncGroups.Text)
                If sInclude = m_sMsg_11_Groups_Only Then
                    If Me.cboGroups.Text.ToUpper <> m_sMsg_3_UC_ALL Then
                        sWhere = " WHERE GroupName = '" & sGroup & "' "
                    Else
                        sWhere = " WHERE GroupName IS NOT NULL "
                    End If
                ElseIf sInclude = m_sMsg_7_Include Then
                    If Me.cboGroups.Text.ToUpper <> m_sMsg_3_UC_ALL Then
                        sWhere = " WHERE GroupName IS NULL OR GroupName = '" & sGroup & "' "
                    End If
                ElseIf sInclude = m_sMsg_7_Exclude Then
                    sWhere = " WHERE GroupName IS NULL "
                End If
                ' Sort text maps to a column name: Guest Name to Name, Room # to ROOM, Market Code
                ' to MarketSegment; any other text, including an empty combo, falls back to Name.
                If Me.cboSortBy.Text.Trim.ToUpper = m_sMsg_10_Guest_Name.Trim.ToUpper Then
                    m_dtPrimary = BelroVan.Business.Reports.InHouseList(CDate(txtAsOf.Text), sWhere, "Name")
                ElseIf Me.cboSortBy.Text.Trim.ToUpper = m_sMsg_6_Room_N.Trim.ToUpper Then
                    m_dtPrimary = BelroVan.Business.Reports.InHouseList(CDate(txtAsOf.Text), sWhere, "ROOM")
                ElseIf Me.cboSortBy.Text.Trim.ToUpper = m_sMsg_11_Market_Code.Trim.ToUpper Then
                    m_dtPrimary = BelroVan.Business.Reports.InHouseList(CDate(txtAsOf.Text), sWhere, "MarketSegment")
                Else
                    m_dtPrimary = BelroVan.Business.Reports.InHouseList(CDate(txtAsOf.Text), sWhere, "Name")
                End If
                ' The check-out flag is inverted: a checked chkIncludeCheckOut passes "0" and an
                ' unchecked one passes "1". GuestLedgerTotal below uses the same mapping.
                m_dtSubRpt = BelroVan.Business.Reports.InHouseListGrps(CDate(txtAsOf.Text), IIf(chkIncludeCheckOut.Checked, "0", "1"))
                m_dtGChkOutWithBal = BelroVan.Business.Reports.GetGuestChkOutWithBal(IIf(chkIncludeCheckOut.Checked, "0", "1"))
                m_rptInHouse = ReportFactory.Get("FroRepInHouse", False, False)
            ElseIf sSelRpt = m_sMsg_9_RoomMembers Then
                ' Any sort text other than Guest Name, Room # included, sorts by RoomNumber.
                Dim sSortBy = If(Me.cboSortBy.Text = m_sMsg_10_Guest_Name, "GuestName", "RoomNumber")
                ' chkIncludeAll chooses the detailed member list, filtered by chkOnlyCheckedIn and
                ' later given totals parameters, over the member count report; both are shown
                ' through m_rptInHouse.
                If chkIncludeAll.Checked Then
                    m_dtPrimary = BelroVan.Business.Reports.InHouseListRoomMembers(CDate(txtAsOf.Text), chkOnlyCheckedIn.Checked, sSortBy)
                    m_rptInHouse = ReportFactory.Get("FroRepInHouse_RoomMembers", False, False)
                Else
                    m_dtPrimary = BelroVan.Business.Reports.InHouseListRoomMemberCount(CDate(txtAsOf.Text), sSortBy)
                    m_rptInHouse = ReportFactory.Get("FroRepInHouse_RoomMemberCount", False, False)
                End If
            ElseIf sSelRpt = m_sMsg_19_Market_Segmentation Then
                ' Same group filter as In House; see the In House branch for the cases.
                sInclude = Trim(cboIncGroups.Text)
                If sInclude = m_sMsg_11_Groups_Only Then
                    If Me.cboGroups.Text.ToUpper <> m_sMsg_3_UC_ALL Then
                        sWhere = " WHERE GroupName = '" & sGroup & "' "
                    Else
                        sWhere = " WHERE GroupName IS NOT NULL "
                    End If
                ElseIf sInclude = m_sMsg_7_Include Then
                    If Me.cboGroups.Text.ToUpper <> m_sMsg_3_UC_ALL Then
                        sWhere = " WHERE GroupName IS NULL OR GroupName = '" & sGroup & "' "
                    End If
                ElseIf sInclude = m_sMsg_7_Exclude Then
                    sWhere = " WHERE GroupName IS NULL "
                End If
                ' Unlike the In House branch, these sort comparisons neither trim nor upper-case;
                ' they rely on Option Compare Text for case only.
                If Me.cboSortBy.Text = m_sMsg_10_Guest_Name Then
                    m_dtPrimary = BelroVan.Business.Reports.InHouseList(CDate(txtAsOf.Text), sWhere, "Name")
                ElseIf Me.cboSortBy.Text = m_sMsg_6_Room_N Then
                    m_dtPrimary = BelroVan.Business.Reports.InHouseList(CDate(txtAsOf.Text), sWhere, "ROOM")
                ElseIf Me.cboSortBy.Text = m_sMsg_11_Market_Code Then
                    m_dtPrimary = BelroVan.Business.Reports.InHouseList(CDate(txtAsOf.Text), sWhere, "MarketSegment")
                Else
                    m_dtPrimary = BelroVan.Business.Reports.InHouseList(CDate(txtAsOf.Text), sWhere, "Name")
                End If
                ' The groups subreport data always uses "1" here, whatever the check-out checkbox
                ' says.
                m_dtSubRpt = BelroVan.Business.Reports.InHouseListGrps(CDate(txtAsOf.Text), "1")
                m_rptMktSeg = ReportFactory.Get("FroRepInHouseMktSeg", False, False)
            ElseIf sSelRpt = m_sMsg_26_In_House_History_Frequency Then
                sInclude = Trim(cboIncGroups.Text)
                If sInclude = m_sMsg_11_Groups_Only Then
                    If Me.cboGroups.Text.ToUpper <> m_sMsg_3_UC_ALL Then
                        sWhere = " WHERE GroupName = '" & sGroup & "' "
                    Else
                        sWhere = " WHERE GroupName IS NOT NULL "
                    End If
                ElseIf sInclude = m_sMsg_7_Include Then
                    If Me.cboGroups.Text.ToUpper <> m_sMsg_3_UC_ALL Then
                        sWhere = " WHERE GroupName IS NULL OR GroupName = '" & sGroup & "' "
                    End If
                ElseIf sInclude = m_sMsg_7_Exclude Then
                    sWhere = " WHERE GroupName IS NULL "
                End If
                ' Only Guest Name sorts by Name; every other choice sorts by ROOM.
                If Me.cboSortBy.Text = m_sMsg_10_Guest_Name Then
                    m_dtPrimary = BelroVan.Business.Reports.InHouseHistoryFrequency(CDate(txtAsOf.Text), sWhere, "Name")
                Else
                    m_dtPrimary = BelroVan.Business.Reports.InHouseHistoryFrequency(CDate(txtAsOf.Text), sWhere, "ROOM")
                End If
                m_rptInHouseHisFreq = ReportFactory.Get("FroRepInHouseHisFreq", False, False)
            ElseIf sSelRpt = m_sMsg_15_Company_Listing Then
                sInclude = Trim(cboIncGroups.Text)
                If sInclude = m_sMsg_11_Groups_Only Then
                    If Me.cboGroups.Text.ToUpper <> m_sMsg_3_UC_ALL Then
                        sWhere = " WHERE GroupName = '" & sGroup & "' "
                    Else
                        sWhere = " WHERE GroupName IS NOT NULL "
                    End If
                ElseIf sInclude = m_sMsg_7_Include Then
                    If Me.cboGroups.Text.ToUpper <> m_sMsg_3_UC_ALL Then
                        sWhere = " WHERE GroupName IS NULL OR GroupName = '" & sGroup & "' "
                    End If
                ElseIf sInclude = m_sMsg_7_Exclude Then
                    sWhere = " WHERE GroupName IS NULL "
                End If
                ' Only Guest Name sorts by Name; every other choice sorts by ROOM.
                If Me.cboSortBy.Text = m_sMsg_10_Guest_Name Then
                    m_dtPrimary = BelroVan.Business.Reports.InHouseSourceList(CDate(txtAsOf.Text), sWhere, "Name")
                Else
                    m_dtPrimary = BelroVan.Business.Reports.InHouseSourceList(CDate(txtAsOf.Text), sWhere, "ROOM")
                End If
                m_rptSourceList = ReportFactory.Get("FroRepInHouseSource", False, False)
            ElseIf sSelRpt = m_sMsg_19_Charge_Verification Then
                sInclude = Trim(cboIncGroups.Text)
                If sInclude = m_sMsg_11_Groups_Only Then
                    If Me.cboGroups.Text.ToUpper <> m_sMsg_3_UC_ALL Then
                        sWhere = " WHERE GroupName = '" & sGroup & "' "
                    Else
                        sWhere = " WHERE GroupName IS NOT NULL "
                    End If
                ElseIf sInclude = m_sMsg_7_Include Then
                    If Me.cboGroups.Text.ToUpper <> m_sMsg_3_UC_ALL Then
                        sWhere = " WHERE GroupName IS NULL OR GroupName = '" & sGroup & "' "
                    End If
                ElseIf sInclude = m_sMsg_7_Exclude Then
                    sWhere = " WHERE GroupName IS NULL "
                End If
                ' Only Guest Name sorts by Name; every other choice sorts by ROOM.
                If Me.cboSortBy.Text = m_sMsg_10_Guest_Name Then
                    m_dtPrimary = BelroVan.Business.Reports.ChargeVerification(CDate(txtAsOf.Text), sWhere, "Name")
                Else
                    m_dtPrimary = BelroVan.Business.Reports.ChargeVerification(CDate(txtAsOf.Text), sWhere, "ROOM")
                End If
                m_rptChargeVer = ReportFactory.Get("FroRepChargeVer", False, False)
            ElseIf sSelRpt = m_sMsg_11_Parking_Lot Then
                ' Parking Lot and Driver's License ignore the group and sort options; their
                ' queries take only the as-of date.
                sWhere = ""
                m_dtPrimary = BelroVan.Business.Reports.InHouseListPL(CDate(txtAsOf.Text))
                m_rptPL = ReportFactory.Get("FroRepInHousePL", False, False)
            ElseIf sSelRpt = m_sMsg_16_Drivers_License Then
                sWhere = ""
                m_dtPrimary = BelroVan.Business.Reports.InHouseListDL(CDate(txtAsOf.Text))
                m_rptDL = ReportFactory.Get("FroRepInHouseDL", False, False)
            ElseIf sSelRpt = m_sMsg_13_Extra_Locator Then
                sWhere = ""
                ' An empty extras combo or ALL leaves sWhere empty, so every extra is listed.
                ' Otherwise a row matches when either Extra1 or Extra2, with trailing spaces
                ' trimmed, equals the chosen text, with apostrophes doubled as for groups.
                If Trim(Me.cboExtras.Text) <> String.Empty AndAlso Trim(Me.cboExtras.Text).ToUpper <> m_sMsg_3_UC_ALL Then
                    sWhere = " WHERE RTRIM(Extra1) = '" & Trim(cboExtras.Text).Replace("'", "''") & "' OR RTRIM(Extra2) = '" & Trim(cboExtras.Text).Replace("'", "''") & "' "
                End If
                m_dtPrimary = BelroVan.Business.Reports.InHouseExtras(CDate(txtAsOf.Text), sWhere)
                m_rptExtras = ReportFactory.Get("FroRepInHouseExtras", False, False)
            End If

            ' Check for no records.

            If m_dtPrimary.Rows.Count <= 0 Then
                ' An empty result, or report text that matched no branch (the table was cleared
                ' above), shows the warning label and exits with ReportSource still Nothing, so
                ' the next refresh rebuilds.
                Me.lblWarning.BringToFront()
                Me.lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
                Exit Sub
            Else

                Me.lblWarning.Visible = False
                Me.lblWarning.SendToBack()

            End If

            Me.m_CrystalViewer.ReportSource = Nothing

            ' Parameters are built fresh on each rebuild, each with one discrete value. Only the
            ' fields added to CrypFields below are passed to the viewer, and which ones are added
            ' depends on the report.
            Dim CrypFields As New CrystalDecisions.Shared.ParameterFields
            Dim CrypField1, CrypField2, CrypField3, CrypField4, CrypField5, CrypField6, CrypField7 As New CrystalDecisions.Shared.ParameterField
            Dim CrypField11, CrypField12 As New CrystalDecisions.Shared.ParameterField
            Dim CrypField16, CrypField17, CrypField18, CrypField19 As New CrystalDecisions.Shared.ParameterField
            Dim dscreteval As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim dscreteval1 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim dscreteval2 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim dscreteval3 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim dscreteval4 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim dscreteval5 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim dscreteval6 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim dscreteval7 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim dscreteval8 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim dscreteval9 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim dscreteval10 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim dscreteval11 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim dscreteval12 As New CrystalDecisions.Shared.ParameterDiscreteValue


            CrypField1.ParameterFieldName = "HotelName"
            CrypField2.ParameterFieldName = "StartDate"
            CrypField3.ParameterFieldName = "EndDate"
            CrypField4.ParameterFieldName = "Clerk"
            CrypField5.ParameterFieldName = "ReportLocation"
            CrypField6.ParameterFieldName = "GuestLedgerTotal"
            CrypField7.ParameterFieldName = "DateFormat"
            CrypField11.ParameterFieldName = "CurrSymb"
            ' Fields 16 to 19 reuse the DateFormat and CurrSymb names, but their ReportName points
            ' at a subreport file, so they fill those subreports' parameters instead of the main
            ' report's.
            CrypField16.ParameterFieldName = "DateFormat"
            CrypField17.ParameterFieldName = "CurrSymb"
            CrypField18.ParameterFieldName = "DateFormat"
            CrypField19.ParameterFieldName = "CurrSymb"
            CrypField16.ReportName = "FroRepInHouseGrps.rpt"
            CrypField17.ReportName = "FroRepInHouseGrps.rpt"
            CrypField18.ReportName = "FroRepChkOutWithBal.rpt"
            CrypField19.ReportName = "FroRepChkOutWithBal.rpt"

            ' The HotelName value is the hotel name followed by a space and the current VM_Date
            ' time.
            dscreteval.Value = Utility.GetHotelName & " " & Globals.VM_Date._Now()
            ' StartDate and EndDate both receive the as-of text, so the reports cover that single
            ' day.
            dscreteval1.Value = Me.txtAsOf.Text
            dscreteval2.Value = Me.txtAsOf.Text

            dscreteval3.Value = Globals.VM_EmpLogIn.EmpLogIn
            dscreteval4.Value = m_sMsg_10_UC_FRONT_DESK ' "FRONT DESK"
            dscreteval5.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat
            dscreteval6.Value = Globals.VM_Format.CurrSymb(True)
            dscreteval8.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat
            dscreteval9.Value = Globals.VM_Format.CurrSymb(True)
            dscreteval10.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat
            dscreteval11.Value = Globals.VM_Format.CurrSymb(True)

            CrypField1.CurrentValues.Add(dscreteval)
            CrypField2.CurrentValues.Add(dscreteval1)
            CrypField3.CurrentValues.Add(dscreteval2)

            CrypField4.CurrentValues.Add(dscreteval3)
            CrypField5.CurrentValues.Add(dscreteval4)
            ' dscreteval12 gets its value only in the In House case further down, and In House is
            ' the only report that adds CrypField6.
            CrypField6.CurrentValues.Add(dscreteval12)
            CrypField7.CurrentValues.Add(dscreteval5)
            CrypField11.CurrentValues.Add(dscreteval6)
            CrypField16.CurrentValues.Add(dscreteval8)
            CrypField17.CurrentValues.Add(dscreteval9)
            CrypField18.CurrentValues.Add(dscreteval10)
            CrypField19.CurrentValues.Add(dscreteval11)

            CrypFields.Add(CrypField1)
            CrypFields.Add(CrypField2)
            CrypFields.Add(CrypField3)

            CrypFields.Add(CrypField4)
            CrypFields.Add(CrypField5)
            ' Market Segmentation gets no DateFormat; Driver's License, Parking Lot and Market
            ' Segmentation get no CurrSymb; only In House gets the ledger total and the four
            ' subreport fields. Each report receives only the parameters listed here for it.
            If cboReports.Text.Trim <> m_sMsg_19_Market_Segmentation Then
                CrypFields.Add(CrypField7)
            End If
            If cboReports.Text.Trim <> m_sMsg_16_Drivers_License AndAlso cboReports.Text.Trim <> m_sMsg_11_Parking_Lot AndAlso cboReports.Text.Trim <> m_sMsg_19_Market_Segmentation Then
                CrypFields.Add(CrypField11)
            End If
            If cboReports.Text.Trim = m_sMsg_8_In_House Then
                CrypFields.Add(CrypField6)
                CrypFields.Add(CrypField16)
                CrypFields.Add(CrypField17)
                CrypFields.Add(CrypField18)
                CrypFields.Add(CrypField19)
            End If

            Select Case Trim(cboReports.Text)
                Case m_sMsg_8_In_House
                    ' WithComments is "1" when chkComments is checked and "0" otherwise.
                    CrypField12.ParameterFieldName = "WithComments"
                    dscreteval7.Value = IIf(Me.chkComments.Checked, "1", "0")
                    CrypField12.CurrentValues.Add(dscreteval7)

                    CrypFields.Add(CrypField12)

                    CrypField6.ParameterFieldName = "GuestLedgerTotal"
                    ' The ledger total is computed for the as-of date with the same inverted
                    ' check-out flag used for the subreport data.
                    dscreteval12.Value = BelroVan.Business.Reports.GuestLedgerTotal(CDate(Me.txtAsOf.Text), IIf(chkIncludeCheckOut.Checked, 0, 1))

                    m_rptInHouse.SetDataSource(m_dtPrimary)

                    ' Subreports are opened by file name; these names must match the ones embedded
                    ' in the report and the ReportName values set on fields 16 to 19.
                    m_rptInHouse.OpenSubreport("FroRepInHouseGrps.rpt").SetDataSource(m_dtSubRpt)

                    ' Print Checked Out with balance
                    m_rptInHouse.OpenSubreport("FroRepChkOutWithBal.rpt").SetDataSource(m_dtGChkOutWithBal)

                Case m_sMsg_9_RoomMembers
                    If chkIncludeAll.Checked Then
                        ' The totals are read from row 0, so this query must return at least one
                        ' row whenever the detailed member list is shown.
                        Dim dtTotalRoomMembers = BelroVan.Business.Reports.InHouseListRoomMemberTotals(CDate(txtAsOf.Text), chkOnlyCheckedIn.Checked)
                        Dim CrypField_TotalRooms As New CrystalDecisions.Shared.ParameterField
                        CrypField_TotalRooms.ParameterFieldName = "TotalRooms"
                        Dim dscreteval_TotalRooms As New CrystalDecisions.Shared.ParameterDiscreteValue
                        dscreteval_TotalRooms.Value = dtTotalRoomMembers.Rows(0)("TotalRooms")
                        CrypField_TotalRooms.CurrentValues.Add(dscreteval_TotalRooms)
                        CrypFields.Add(CrypField_TotalRooms)

                        Dim CrypField_TotalAdults As New CrystalDecisions.Shared.ParameterField
                        CrypField_TotalAdults.ParameterFieldName = "TotalAdults"
                        Dim dscreteval_TotalAdults As New CrystalDecisions.Shared.ParameterDiscreteValue
                        dscreteval_TotalAdults.Value = dtTotalRoomMembers.Rows(0)("TotalAdults")
                        CrypField_TotalAdults.CurrentValues.Add(dscreteval_TotalAdults)
                        CrypFields.Add(CrypField_TotalAdults)

                        Dim CrypField_TotalKids As New CrystalDecisions.Shared.ParameterField
                        CrypField_TotalKids.ParameterFieldName = "TotalKids"
                        Dim dscreteval_TotalKids As New CrystalDecisions.Shared.ParameterDiscreteValue
                        dscreteval_TotalKids.Value = dtTotalRoomMembers.Rows(0)("TotalKids")
                        CrypField_TotalKids.CurrentValues.Add(dscreteval_TotalKids)
                        CrypFields.Add(CrypField_TotalKids)
                    End If

                    m_rptInHouse.SetDataSource(m_dtPrimary)

                Case m_sMsg_15_Company_Listing
                    m_rptSourceList.SetDataSource(m_dtPrimary)
                Case m_sMsg_26_In_House_History_Frequency
                    m_rptInHouseHisFreq.SetDataSource(m_dtPrimary)
                Case m_sMsg_19_Charge_Verification
                    m_rptChargeVer.SetDataSource(m_dtPrimary)
                Case m_sMsg_11_Parking_Lot
                    m_rptPL.SetDataSource(m_dtPrimary)
                Case m_sMsg_16_Drivers_License
                    m_rptDL.SetDataSource(m_dtPrimary)
                Case m_sMsg_13_Extra_Locator
                    m_rptExtras.SetDataSource(m_dtPrimary)
                Case m_sMsg_19_Market_Segmentation
                    m_rptMktSeg.SetDataSource(m_dtPrimary)
            End Select

            ' Parameters are given to the viewer before ReportSource is set below.
            m_CrystalViewer.ParameterFieldInfo() = CrypFields


            Select Case Trim(cboReports.Text)
                ' In House and Room Members both display m_rptInHouse, which holds whichever
                ' document the earlier branch fetched.
                Case m_sMsg_8_In_House, m_sMsg_9_RoomMembers
                    m_CrystalViewer.ReportSource = m_rptInHouse
                Case m_sMsg_15_Company_Listing
                    m_CrystalViewer.ReportSource = m_rptSourceList
                Case m_sMsg_26_In_House_History_Frequency
                    m_CrystalViewer.ReportSource = m_rptInHouseHisFreq
                Case m_sMsg_19_Charge_Verification
                    m_CrystalViewer.ReportSource = m_rptChargeVer
                Case m_sMsg_11_Parking_Lot
                    m_CrystalViewer.ReportSource = m_rptPL
                Case m_sMsg_16_Drivers_License
                    m_CrystalViewer.ReportSource = m_rptDL
                Case m_sMsg_13_Extra_Locator
                    m_CrystalViewer.ReportSource = m_rptExtras
                Case m_sMsg_19_Market_Segmentation
                    m_CrystalViewer.ReportSource = m_rptMktSeg
            End Select

            m_CrystalViewer.Zoom(1)
            m_CrystalViewer.Visible = True
            m_CrystalViewer.Enabled = True
            m_CrystalViewer.ShowFirstPage()

            ' The viewer's child controls are walked in order, and every one before the PageView
            ' is hidden. Inside the PageView, the first child with tab pages has its first tab
            ' renamed to the In-House caption, and GoTo leaves both loops at once. Each PageView
            ' child is cast to TabControl, so every child checked there must be a TabControl.
            Dim iCtrl As Integer = 0
            Dim iCtrl1 As Integer = 0

            Do While iCtrl < m_CrystalViewer.Controls.Count

                If TypeOf m_CrystalViewer.Controls(iCtrl) Is CrystalDecisions.Windows.Forms.PageView Then

                    Do While iCtrl1 < m_CrystalViewer.Controls(iCtrl).Controls.Count

                        If CType(m_CrystalViewer.Controls(iCtrl).Controls(iCtrl1), TabControl).TabPages.Count > 0 Then

                            CType(m_CrystalViewer.Controls(iCtrl).Controls(iCtrl1), TabControl).TabPages(0).Text = m_sMsg_8_InHouse   ' "In-House"

                            GoTo TabFinished

                        End If

                        iCtrl1 = iCtrl1 + 1

                    Loop

                    ' When the PageView has no child with pages, the outer loop stops here, so
                    ' controls after the PageView are never hidden.
                    Exit Do

                End If

                m_CrystalViewer.Controls(iCtrl).Visible = False

                iCtrl = iCtrl + 1

            Loop
TabFinished:

        End If

        ' The cursor is reset here even when no rebuild ran.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Arrow

    End Sub

#Region " Form Method "
    ''' <summary>
    ''' The form is translated before any combo is filled, and m_bLoading stays set until every
    ''' default selection is made.
    ''' </summary>
    Private Sub frmRepInHouse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)
        m_bLoading = True

        Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        Dim dtCheckOut As DateTime = Business.Utility.AccountingTimeStamp
        dtCheckOut = dtCheckOut.AddYears(1)

        ' The as-of date starts at the accounting timestamp, and the group list below is built for
        ' that same date.
        Me.txtAsOf.Text = BelroVan.Business.Utility.AccountingTimeStamp.ToShortDateString

        ' The source passed to BuildComboArray is a call to udf_VM_GroupsInHouse with the as-of
        ' date in SQL form, showing GroupName with GroupID as the value.
        Dim sSql As String = "udf_VM_GroupsInHouse('" & Globals.VM_Date.ToSql(CDate(txtAsOf.Text)) & "')"

        arrGroups = BelroVan.Business.Utility.BuildComboArray(sSql, "GroupName", "GroupID", "", "", "", "GroupName", True)
        ' The ALL entry is inserted at index 0 with ID -1, and RefreshReports tests for it by its
        ' upper-cased text, not by ID.
        arrGroups.Insert(0, New ComboArray(m_sMsg_3_UC_ALL, -1))
        Me.cboGroups.DataSource = arrGroups
        Me.cboGroups.DisplayMember = "Description"
        Me.cboGroups.ValueMember = "ID"

        arrExtras = BelroVan.Business.Utility.BuildComboArray("vw_VM_genExtras", "Description", "AcctCodeID", "", "", "", "", True)
        arrExtras.Insert(0, New ComboArray(m_sMsg_3_UC_ALL, -1))
        Me.cboExtras.DataSource = arrExtras
        Me.cboExtras.DisplayMember = "Description"
        Me.cboExtras.ValueMember = "ID"

        ' Every option combo shares the same KeyDown handler from Business.Utility.
        AddHandler Me.cboSortBy.KeyDown, AddressOf Business.Utility.ComboKeyDown
        AddHandler Me.cboReports.KeyDown, AddressOf Business.Utility.ComboKeyDown
        AddHandler Me.cboGroups.KeyDown, AddressOf Business.Utility.ComboKeyDown
        AddHandler Me.cboIncGroups.KeyDown, AddressOf Business.Utility.ComboKeyDown
        AddHandler Me.cboExtras.KeyDown, AddressOf Business.Utility.ComboKeyDown

        ' These index changes happen while m_bLoading is set; AdjustComboBoxes runs only from
        ' SelectionChangeCommitted, so the initial option layout is the designer's.
        Me.cboIncGroups.SelectedIndex = 0
        Me.cboGroups.SelectedIndex = 0
        Me.cboSortBy.SelectedIndex = 0
        Me.cboReports.SelectedIndex = 0
        Me.cboExtras.SelectedIndex = 0

        ' The calendar button is sized to 25 by 22 and repainted.
        Me.pbAsOf.Size = New System.Drawing.Size(25, 22)
        Me.pbAsOf.Refresh()

        m_bLoading = False

    End Sub

    Private Sub frmRepInHouse_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter

    End Sub

#End Region

#Region " Print Button "

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

#End Region

#Region " End Period Calendar "

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Records which button opened Cal1, so Cal1_DateChanged knows which text box the picked date
    ''' belongs to.
    ''' </summary>
    Dim _lastSelectedCalendarButton As Object
    Private Sub pbArrivalStart_Click(sender As Object, e As EventArgs) Handles pbAsOf.Click

        _lastSelectedCalendarButton = sender

        ' Any exception while positioning or toggling the calendar is swallowed, leaving the
        ' calendar as it was.
        Try
            ' sets the location of the calendar relative to the calendar button
            Using calendarPositionCalculator As New CalendarPositionCalculator(sender, Cal1)
                Me.Cal1.Top = calendarPositionCalculator.GetTop()
                Me.Cal1.Left = calendarPositionCalculator.GetLeft()
            End Using

            ' Visible and Enabled toggle together, so a second click on the button hides the
            ' calendar again.
            Me.Cal1.Visible = Not Me.Cal1.Visible
            Me.Cal1.Enabled = Not Me.Cal1.Enabled

            If Me.Cal1.Visible Then
                ' The calendar opens on the accounting timestamp, not on the date currently in
                ' txtAsOf.
                Me.Cal1.SetDate(Utility.AccountingTimeStamp)
                Me.Cal1.BringToFront()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same toggle as the handler above, but at fixed coordinates 78 and 64 and without recording
    ''' the clicked button.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.Cal1.Top = 78
            Me.Cal1.Left = 64
            Me.Cal1.Visible = Not Me.Cal1.Visible
            Me.Cal1.Enabled = Not Me.Cal1.Enabled

            If Me.Cal1.Visible Then
                Me.Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp)
                Me.Cal1.BringToFront()
            End If


        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cal1_DateChanged(sender As Object, e As DateRangeEventArgs) Handles Cal1.DateSelected

        Const isEndingDate = True
        Try

            ' With isEndingDate fixed to True, this holds only when pbAsOf opened the calendar. If
            ' no button was recorded, Equals on Nothing throws, the Catch swallows it, and Finally
            ' still hides the calendar.
            If isEndingDate = _lastSelectedCalendarButton.Equals(Me.pbAsOf) Then
                ' Setting the text raises txtAsOf_TextChanged, which reloads the group list for
                ' the new date.
                Me.txtAsOf.Text = e.Start.ToShortDateString()
            End If

        Catch ex As Exception
        Finally
            Me.Cal1.Visible = False
            Me.Cal1.Enabled = False
        End Try
    End Sub

#End Region

#Region " Refresh Button "

    ''' <summary>
    ''' Shows the hover image while the pointer is over the refresh button; MouseLeave restores the
    ''' normal image.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Clearing ReportSource first makes RefreshReports rebuild from the current options, not keep
    ''' the shown report.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        Me.m_CrystalViewer.ReportSource = Nothing
        RefreshReports()

    End Sub

    ''' <summary>
    ''' Puts the arrow cursor back whenever the form is activated.
    ''' </summary>
    Protected Overrides Sub OnActivated(e As System.EventArgs)

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Arrow

    End Sub

#End Region

    ''' <summary>
    ''' The viewer is detached from its report before each report document is closed and disposed.
    ''' </summary>
    Private Sub frmRepInHouse_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing

        Me.m_CrystalViewer.ReportSource = Nothing
        If m_rptInHouse IsNot Nothing Then m_rptInHouse.Close() : m_rptInHouse.Dispose()
        If m_rptSourceList IsNot Nothing Then m_rptSourceList.Close() : m_rptSourceList.Dispose()
        If m_rptInHouseHisFreq IsNot Nothing Then m_rptInHouseHisFreq.Close() : m_rptInHouseHisFreq.Dispose()
        If m_rptChargeVer IsNot Nothing Then m_rptChargeVer.Close() : m_rptChargeVer.Dispose()
        If m_rptPL IsNot Nothing Then m_rptPL.Close() : m_rptPL.Dispose()
        If m_rptDL IsNot Nothing Then m_rptDL.Close() : m_rptDL.Dispose()
        If m_rptExtras IsNot Nothing Then m_rptExtras.Close() : m_rptExtras.Dispose()
        If m_rptMktSeg IsNot Nothing Then m_rptMktSeg.Close() : m_rptMktSeg.Dispose()

    End Sub

    ''' <summary>
    ''' Acts only when the report index differs from the last one handled, then sets the options for
    ''' that report and stores the new index.
    ''' </summary>
    Private Sub AdjustComboBoxes()
        If m_bLoading = True Then Exit Sub
        If Me.cboReports.SelectedIndex <> m_SelectedRptIndex Then
            m_SelectedRptIndex = Me.cboReports.SelectedIndex
            Select Case Me.cboReports.Items(m_SelectedRptIndex).ToString.Trim
                ' In House and Market Segmentation are told apart by index: at index 0,
                ' chkComments is shown and sorting offers only Guest Name and Room #; otherwise
                ' Market Code is added. No SelectedIndex is set here, and sort text that matches
                ' no choice falls back to Name in RefreshReports.
                Case m_sMsg_8_In_House, m_sMsg_19_Market_Segmentation
                    If m_SelectedRptIndex = 0 Then
                        Me.chkComments.Visible = True
                    Else
                        Me.chkComments.Visible = False
                    End If
                    Me.chkIncludeCheckOut.Visible = True
                    Me.chkIncludeAll.Visible = False
                    Me.cboExtras.Visible = False
                    Me.cboExtras.Enabled = False
                    Me.cboIncGroups.Visible = True
                    Me.cboIncGroups.Enabled = True
                    Me.cboGroups.Visible = True
                    Me.cboGroups.Enabled = True
                    ' Added client grouping for in-house.
                    Me.lblGroups.Visible = True

                    If m_SelectedRptIndex = 0 Then
                        With Me.cboSortBy
                            .Items.Clear()
                            .Items.Add(m_sMsg_10_Guest_Name)
                            .Items.Add(m_sMsg_6_Room_N)
                        End With
                    Else
                        With Me.cboSortBy
                            .Items.Clear()
                            .Items.Add(m_sMsg_10_Guest_Name)
                            .Items.Add(m_sMsg_6_Room_N)
                            .Items.Add(m_sMsg_11_Market_Code)
                        End With
                    End If
                ' Extra Locator swaps the group combos for cboExtras and resets sorting to Guest
                ' Name.
                Case m_sMsg_13_Extra_Locator
                    Me.chkComments.Visible = True
                    Me.chkIncludeCheckOut.Visible = True
                    Me.chkIncludeAll.Visible = False
                    Me.cboExtras.Visible = True
                    Me.cboExtras.Enabled = True
                    Me.cboIncGroups.Visible = False
                    Me.cboIncGroups.Enabled = False
                    Me.cboGroups.Visible = False
                    Me.cboGroups.Enabled = False
                    Me.lblGroups.Visible = False
                    With Me.cboSortBy
                        .Items.Clear()
                        .Items.Add(m_sMsg_10_Guest_Name)
                        .Items.Add(m_sMsg_6_Room_N)
                        .SelectedIndex = 0
                    End With
                ' Room Members hides the check-out, comments, group and extras options and shows
                ' chkIncludeAll instead.
                Case m_sMsg_9_RoomMembers
                    Me.chkComments.Visible = False
                    Me.chkIncludeCheckOut.Visible = False
                    Me.chkIncludeAll.Visible = True
                    Me.cboExtras.Visible = False
                    Me.cboExtras.Enabled = False
                    Me.cboIncGroups.Visible = False
                    Me.cboIncGroups.Enabled = False
                    Me.cboGroups.Visible = False
                    Me.cboGroups.Enabled = False
                    Me.lblGroups.Visible = False
                    With Me.cboSortBy
                        .Items.Clear()
                        .Items.Add(m_sMsg_10_Guest_Name)
                        .Items.Add(m_sMsg_6_Room_N)
                        .SelectedIndex = 0
                    End With
                ' Every other report uses the group options and a two-choice sort reset to Guest
                ' Name, and chkComments is shown only at index 0.
                Case Else
                    If m_SelectedRptIndex = 0 Then
                        Me.chkComments.Visible = True
                    Else
                        Me.chkComments.Visible = False
                    End If
                    Me.chkIncludeCheckOut.Visible = True
                    Me.chkIncludeAll.Visible = False
                    Me.cboExtras.Visible = False
                    Me.cboExtras.Enabled = False
                    Me.cboIncGroups.Visible = True
                    Me.cboIncGroups.Enabled = True
                    Me.cboGroups.Visible = True
                    Me.cboGroups.Enabled = True
                    Me.lblGroups.Visible = True
                    With Me.cboSortBy
                        .Items.Clear()
                        .Items.Add(m_sMsg_10_Guest_Name)
                        .Items.Add(m_sMsg_6_Room_N)
                        .SelectedIndex = 0
                    End With
            End Select
        End If
        ' DoEvents handles pending messages so the visibility changes are painted before the
        ' handler returns.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted is raised only by user selection, not by code setting
    ''' SelectedIndex.
    ''' </summary>
    Private Sub cboReports_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboReports.SelectionChangeCommitted
        AdjustComboBoxes()
    End Sub

    Private Sub txtAsOf_TextChanged(sender As Object, e As EventArgs) Handles txtAsOf.TextChanged

        ' Skipped during Load, which builds the same group list itself.
        If m_bLoading = True Then Exit Sub

        If IsDate(Trim(Me.txtAsOf.Text)) Then

            Dim sSql = "udf_VM_GroupsInHouse('" & Globals.VM_Date.ToSql(CDate(txtAsOf.Text)) & "')"

            ' The old list is cleared, a new one is built for the new date, and ALL is put back at
            ' index 0 before rebinding.
            arrGroups.Clear()
            arrGroups = BelroVan.Business.Utility.BuildComboArray(sSql, "GroupName", "GroupID", "", "", "", "GroupName", True)
            arrGroups.Insert(0, New ComboArray(m_sMsg_3_UC_ALL, -1))
            Me.cboGroups.DataSource = arrGroups
            Me.cboGroups.DisplayMember = "Description"
            Me.cboGroups.ValueMember = "ID"

        End If

    End Sub

    ''' <summary>
    ''' chkOnlyCheckedIn is shown only with chkIncludeAll, because only the detailed Room Members
    ''' query reads it.
    ''' </summary>
    Private Sub chkIncludeAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncludeAll.CheckedChanged
        chkOnlyCheckedIn.Visible = chkIncludeAll.Checked
    End Sub

End Class
