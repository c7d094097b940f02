' Prints the front desk reports for a single date, m_ReportDate: arrivals, departures, in-house,
' room rack and room availability. Each Crystal report method fetches its tables, binds the main
' report and its subreports, sets parameters, and then runs the same printer step. That step
' either shows a PrintDialog or prints one copy to the default printer. When the dialog is off, it
' stores the default printer's name in m_sPrinterName, which later steps compare against and which
' PrintRoomRack hands to RoomRackRepGen. RefreshAllReports runs all five reports in a fixed order
' and turns ShowPrintDialog off after the first, so normally only the arrivals list prompts.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business
Imports BelroVan.Business.ReportFactory
Imports BelroVan.Business.Utility
Public Class RepDownTime
	''' <summary>
	''' Used as both the start and the end of every date range, so each report covers exactly one
	''' day.
	''' </summary>
	Private m_ReportDate As Date
	Private m_bDisplayPrintDialog As Boolean
	''' <summary>
	''' Starts as Nothing. The printer step fills it with the default printer name whenever a report
	''' prints with ShowPrintDialog off.
	''' </summary>
	Private m_sPrinterName As String

	Public Property ReportDate() As Date
		Get
			ReportDate = m_ReportDate
		End Get
		Set(value As Date)
			m_ReportDate = value
		End Set
	End Property

	Public Property ShowPrintDialog() As Boolean
		Get
			ShowPrintDialog = m_bDisplayPrintDialog
		End Get
		Set(value As Boolean)
			m_bDisplayPrintDialog = value
		End Set
	End Property

	''' <summary>
	''' The order matters. Arrivals prints with the caller's ShowPrintDialog setting, and the
	''' property is then forced False for the rest and stays False after this call returns.
	''' PrintInHouse runs before PrintRoomRack, so the room rack uses the printer name stored by the
	''' most recent report that reached its printer step.
	''' </summary>
	Public Sub RefreshAllReports()
		Cursor.Current = Cursors.WaitCursor

		Call PrintArrivals()
		ShowPrintDialog = False
        Call PrintDepartures()
		Call PrintInHouse()
        Call PrintRoomRack()
        Call PrintAvailability()

		Cursor.Current = Cursors.Arrow
	End Sub

	Public Sub PrintArrivals()
		Dim sArrAnd As String
        Dim arrivals, ArrivalsGroups As DataTable
        Dim ReportView As ReportDocument
        Dim sArrWhereStr As String
        Dim PrnDialog As PrintDialog = New PrintDialog
        Dim ParamFields As ParameterFields = New ParameterFields

        sArrAnd = ""
        sArrWhereStr = String.Empty
		' Because sArrAnd is empty, the filter reads "( Status <> 'OUT' )" with no leading
		' connector. Departures builds "and Status <> 'OUT' " instead.
		sArrWhereStr = sArrWhereStr & sArrAnd & "( Status <> 'OUT' )"

        arrivals = Reports.GetArrivalInfobyDate(m_ReportDate, m_ReportDate, sArrWhereStr)

        ReportView = GetArrivalsReport(False)

        ArrivalsGroups = Reports.GroupArrivals(m_ReportDate, m_ReportDate, sArrWhereStr)
        ReportView.SetDataSource(arrivals)

        With ReportView.OpenSubreport("FroRepGroupArrivals.rpt")
            .SetDataSource(ArrivalsGroups)
        End With

        ' Collects the ResID of every arrival row as an integer, so the CRS comments subreport
        ' covers exactly the listed reservations. No arrivals gives an empty list.
        Dim dtCrsComments As DataTable = frmFroResCrsComments.getCrsCommentsDataTable(arrivals.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("ResID"))).ToList())
        With ReportView.OpenSubreport("FroRepCrsComments")
            .SetDataSource(dtCrsComments)
            .Database.Tables(0).SetDataSource(dtCrsComments)
        End With

        Reports.SetParamFieldValue(ParamFields, "HotelName", Utility.GetHotelName() & " " & Globals.VM_Date._Now)
        Reports.SetParamFieldValue(ParamFields, "StartDate", m_ReportDate.ToShortDateString, "")
        Reports.SetParamFieldValue(ParamFields, "EndDate", m_ReportDate.ToShortDateString, "")
        Reports.SetParamFieldValue(ParamFields, "Clerk", Globals.VM_EmpLogIn.EmpLogIn, "")
        Reports.SetParamFieldValue(ParamFields, "ReportLocation", Globals.Translate.Translate_sStr("FRONT DESK"), "")
        Reports.SetParamFieldValue(ParamFields, "Title", Globals.Translate.Translate_sStr("Arrivals List"), "")
        Reports.SetParamFieldValue(ParamFields, "DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
        Reports.SetParamFieldValue(ParamFields, "CurrSymb", Globals.VM_Format.CurrSymb(True))

        ' Applies only to the main report. Any parameter a subreport needs is set afterwards with
        ' SetParameterValue and the subreport's name.
        Reports.SetParametersForMainReport(ReportView, ParamFields)

        ReportView.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "FroRepGroupArrivals.rpt")

        PrnDialog.Document = New PrintDocument()

        PrnDialog.PrinterSettings = New PrinterSettings()

        ' With the dialog on, the report takes the stored name, which is empty on the first run.
        ' With the dialog off, a fresh PrinterSettings supplies the default printer, and that name
        ' is also kept in m_sPrinterName.
        If ShowPrintDialog Then
            ReportView.PrintOptions.PrinterName = Trim(m_sPrinterName)
        Else
            ReportView.PrintOptions.PrinterName = PrnDialog.PrinterSettings.PrinterName
            m_sPrinterName = PrnDialog.PrinterSettings.PrinterName
        End If

        ' When ShowPrintDialog is False, the else branch has just made both names equal. In that
        ' case the dialog appears only when the default printer name is empty. When
        ' ShowPrintDialog is True, the dialog always appears.
        If ShowPrintDialog = True Or ReportView.PrintOptions.PrinterName <> m_sPrinterName Or Trim(m_sPrinterName) = String.Empty Then
			If PrnDialog.ShowDialog() = DialogResult.OK Then
                Dim strPrinterName As String = PrnDialog.PrinterSettings.PrinterName
                Dim iCopies As Integer = PrnDialog.PrinterSettings.Copies
                ReportView.PrintOptions.PrinterName = strPrinterName

                ' Prints the copy count chosen in the dialog, collated, pages 1 through 999.
                ' Cancelling the dialog prints nothing and leaves m_sPrinterName unchanged.
                ReportView.PrintToPrinter(iCopies, True, 1, 999)

            End If
        Else
            ' Without a dialog, exactly one copy goes to the default printer.
            ReportView.PrintToPrinter(1, True, 1, 999)
        End If
    End Sub

    Public Sub PrintDepartures()
        Dim sDepWhereStr As String
        Dim sDepAnd As String
        Dim Departures, DeparturesGroups As DataTable
        Dim ReportView As ReportDocument

        Dim PrnDialog As PrintDialog = New PrintDialog
        Dim ParamFields As ParameterFields = New ParameterFields

        sDepWhereStr = ""

        ' The filter starts with "and", giving "and Status <> 'OUT' ", unlike the arrivals filter.
        sDepAnd = "and"

        'Filtering by Status
        sDepWhereStr = sDepWhereStr & sDepAnd & " Status <> 'OUT' "

        ' Where string:
        Departures = Reports.GetDeparturesInfobyDate(m_ReportDate, m_ReportDate, sDepWhereStr)

        ReportView = GetDeparturesReport(False)

        DeparturesGroups = Reports.GroupDepartures(m_ReportDate, m_ReportDate, sDepWhereStr)

        ReportView.SetDataSource(Departures)

        With ReportView.OpenSubreport("FroRepGroupDep.rpt")
            .SetDataSource(DeparturesGroups)
        End With

        Reports.SetParamFieldValue(ParamFields, "HotelName", GetHotelName() & " " & Globals.VM_Date._Now)
        Reports.SetParamFieldValue(ParamFields, "StartDate", m_ReportDate.ToShortDateString, "")
        Reports.SetParamFieldValue(ParamFields, "EndDate", m_ReportDate.ToShortDateString, "")
        Reports.SetParamFieldValue(ParamFields, "Clerk", Globals.VM_EmpLogIn.EmpLogIn, "")
        Reports.SetParamFieldValue(ParamFields, "ReportLocation", Globals.Translate.Translate_sStr("FRONT DESK"), "")
        Reports.SetParamFieldValue(ParamFields, "DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
        Reports.SetParamFieldValue(ParamFields, "CurrSymb", Globals.VM_Format.CurrSymb(True))

        ' IncludeGroups is True only when the groups table exists and has at least one row.
        If DeparturesGroups IsNot Nothing AndAlso DeparturesGroups.Rows.Count > 0 Then 'Must include groups
            Reports.SetParamFieldValue(ParamFields, "IncludeGroups", True)
        Else
            Reports.SetParamFieldValue(ParamFields, "IncludeGroups", False)
        End If

        Reports.SetParametersForMainReport(ReportView, ParamFields)

        ' The group departures subreport gets its own copies of the header parameters by name,
        ' since SetParametersForMainReport applies only to the main report.
        ReportView.SetParameterValue("HotelName", GetHotelName() & " " & Globals.VM_Date._Now, "FroRepGroupDep.rpt")
        ReportView.SetParameterValue("StartDate", m_ReportDate.ToShortDateString, "FroRepGroupDep.rpt")
        ReportView.SetParameterValue("EndDate", m_ReportDate.ToShortDateString, "FroRepGroupDep.rpt")
        ReportView.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn, "FroRepGroupDep.rpt")
        ReportView.SetParameterValue("ReportLocation", Globals.Translate.Translate_sStr("FRONT DESK"), "FroRepGroupDep.rpt")
        ReportView.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "FroRepGroupDep.rpt")
        ReportView.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), "FroRepGroupDep.rpt")


        '********************print************************

        PrnDialog.Document = New PrintDocument()

        PrnDialog.PrinterSettings = New PrinterSettings()

        If ShowPrintDialog Then
            ReportView.PrintOptions.PrinterName = Trim(m_sPrinterName)
        Else
            ReportView.PrintOptions.PrinterName = PrnDialog.PrinterSettings.PrinterName
            m_sPrinterName = PrnDialog.PrinterSettings.PrinterName
        End If

        If ShowPrintDialog = True Or ReportView.PrintOptions.PrinterName <> m_sPrinterName Or Trim(m_sPrinterName) = String.Empty Then
			If PrnDialog.ShowDialog() = DialogResult.OK Then

                Dim strPrinterName As String = PrnDialog.PrinterSettings.PrinterName
                Dim iCopies As Integer = PrnDialog.PrinterSettings.Copies
                ReportView.PrintOptions.PrinterName = strPrinterName

                ReportView.PrintToPrinter(iCopies, True, 1, 999)

            End If
        Else
            ReportView.PrintToPrinter(1, True, 1, 999)

        End If
    End Sub

    ''' <summary>
    ''' Never shows a dialog and prints only when the room rack query returns rows. It uses whatever
    ''' m_sPrinterName holds, which is Nothing if no other report has reached its printer step with
    ''' the dialog off.
    ''' </summary>
    Public Sub PrintRoomRack()
        Dim dt As DataTable = New DataTable
        Dim gen As RoomRackRepGen = New RoomRackRepGen

        dt = RoomRack.GetRoomRackReport(0, 0, "", "", "RoomNumber")
        If dt.Rows.Count > 0 Then
            gen.ShowPrintDialog = False
            gen.DisplayFilter = "ALL  /  ALL"
            gen.PrinterName = m_sPrinterName
            gen.PrintRoomRackReport(dt)
        End If

    End Sub

    Public Sub PrintInHouse()
        Dim dtInHouse As DataTable
        Dim InHouseGroups As DataTable
        Dim ChkOutWithBal As DataTable


        Dim ReportView As ReportDocument
        Dim PrnDialog As PrintDialog = New PrintDialog
        Dim ParamFields As ParameterFields = New ParameterFields

        dtInHouse = Reports.InHouseList(m_ReportDate, "", "ROOM")

        ' No in-house rows means nothing prints and m_sPrinterName keeps the value set by an
        ' earlier report.
        If dtInHouse.Rows.Count <= 0 Then Exit Sub

        ReportView = GetInHouseReport(False)

        ReportView.SetDataSource(dtInHouse)


        InHouseGroups = Reports.InHouseListGrps(m_ReportDate)
        ReportView.OpenSubreport("FroRepInHouseGrps.rpt").SetDataSource(InHouseGroups)

        ChkOutWithBal = Reports.GetGuestChkOutWithBal(0)
        ReportView.OpenSubreport("FroRepChkOutWithBal.rpt").SetDataSource(ChkOutWithBal)

        Reports.SetParamFieldValue(ParamFields, "HotelName", GetHotelName() & " " & Globals.VM_Date._Now)
        Reports.SetParamFieldValue(ParamFields, "StartDate", m_ReportDate.ToShortDateString, "")
        Reports.SetParamFieldValue(ParamFields, "EndDate", m_ReportDate.ToShortDateString, "")
        Reports.SetParamFieldValue(ParamFields, "Clerk", Globals.VM_EmpLogIn.EmpLogIn, "")
        Reports.SetParamFieldValue(ParamFields, "ReportLocation", Globals.Translate.Translate_sStr("FRONT DESK"), "")
        Reports.SetParamFieldValue(ParamFields, "DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
        Reports.SetParamFieldValue(ParamFields, "CurrSymb", Globals.VM_Format.CurrSymb(True))
        Reports.SetParamFieldValue(ParamFields, "WithComments", 0, "")
        ' Round-tripping m_ReportDate through its short date string drops the time. For example,
        ' 14:20 on 5 March becomes 00:00 on 5 March before the ledger total is computed.
        Reports.SetParamFieldValue(ParamFields, "GuestLedgerTotal", Reports.GuestLedgerTotal(CDate(m_ReportDate.ToShortDateString), 0))

        Reports.SetParametersForMainReport(ReportView, ParamFields)

        ReportView.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "FroRepInHouseGrps.rpt")
        ReportView.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), "FroRepInHouseGrps.rpt")

        ReportView.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "FroRepChkOutWithBal.rpt")
        ReportView.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), "FroRepChkOutWithBal.rpt")

        PrnDialog.Document = New PrintDocument()

        PrnDialog.PrinterSettings = New PrinterSettings()

        If ShowPrintDialog Then
            ReportView.PrintOptions.PrinterName = Trim(m_sPrinterName)
        Else
            ReportView.PrintOptions.PrinterName = PrnDialog.PrinterSettings.PrinterName
            m_sPrinterName = PrnDialog.PrinterSettings.PrinterName
        End If

        If ShowPrintDialog = True Or ReportView.PrintOptions.PrinterName <> m_sPrinterName Or Trim(m_sPrinterName) = String.Empty Then
			If PrnDialog.ShowDialog() = DialogResult.OK Then

                Dim strPrinterName As String = PrnDialog.PrinterSettings.PrinterName
                Dim iCopies As Integer = PrnDialog.PrinterSettings.Copies
                ReportView.PrintOptions.PrinterName = strPrinterName

                ReportView.PrintToPrinter(iCopies, True, 1, 999)

            End If
        Else
            ReportView.PrintToPrinter(1, True, 1, 999)

        End If


    End Sub

    ''' <summary>
    ''' The dialog is on by default, so the first report printed by a new instance prompts for a
    ''' printer.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        m_bDisplayPrintDialog = True

    End Sub

	Public Sub PrintAvailability()
		Dim ReportView As CrystalDecisions.CrystalReports.Engine.ReportDocument
		Dim PrnDialog As New PrintDialog
		Dim dtTemp As DataTable = New DataTable
		Dim bDone, bDeleted As Boolean

        ' Works on a copy of the RoomAva table, so deleting rows does not change the table
        ' returned by GetRoomAvailability. The data comes from AccountingTimeStamp.Date, while
        ' m_ReportDate affects only the printed StartDate and EndDate.
        dtTemp = Reservation.GetRoomAvailability(AccountingTimeStamp.Date).Tables("RoomAva").Copy()
        ' When the CRZalriTro2 license flag is set, room types are adjusted before the totals are
        ' removed.
        If Globals.LicenseKey.CRZalriTro2 Then
            Dim resMgr = New RepResRmAvail
            resMgr.AdjustRoomTypes(dtTemp)
        End If
        bDone = False
        bDeleted = False
        ' Removes every row whose trimmed IncludeInOcc is 'TOTAL AUX'. Each pass deletes the first
        ' matching row, leaves the For Each at once, and commits the delete with AcceptChanges.
        ' This avoids changing the view while it is being enumerated. With three such rows the
        ' loop runs four passes, and the last pass finds none and sets bDone.
        Dim dvTemp As New DataView(dtTemp, "TRIM(IncludeInOcc)='TOTAL AUX'", "RoomType", DataViewRowState.CurrentRows)
		Do Until bDone
            With dvTemp
            ' The filter and row state are reapplied on each pass so the view reflects the rows
            ' left after the previous AcceptChanges.
            .RowFilter = "TRIM(IncludeInOcc)='TOTAL AUX'"
			.RowStateFilter = DataViewRowState.CurrentRows
			End With
			bDeleted = False
            For Each dRow As DataRowView In dvTemp
				With dRow
					If .Row.RowState <> DataRowState.Deleted Then
                        dRow.Delete()
						bDeleted = True
						Exit For
					End If
				End With
            Next
            dtTemp.AcceptChanges()
			If bDeleted = False Then
				bDone = True
            End If
		Loop
        dtTemp.AcceptChanges()

        ReportView = ReportFactory.Get("FroResRmAvail", False, False)

        ReportView.SetDataSource(dtTemp)
        ReportView.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
        ReportView.SetParameterValue("StartDate", m_ReportDate.ToShortDateString)
		' EndDate is 13 days after StartDate, so the printed range spans 14 days, for example 1
		' March to 14 March.
		ReportView.SetParameterValue("EndDate", m_ReportDate.AddDays(13).ToShortDateString)
		ReportView.SetParameterValue("HotelName", GetHotelName() & " " & Globals.VM_Date._Now)
		ReportView.SetParameterValue("ReportLocation", Globals.Translate.Translate_sStr("FRONTOFFICE"))
		ReportView.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat.ToString)

        PrnDialog.Document = New PrintDocument()

        PrnDialog.PrinterSettings = New PrinterSettings()

        If ShowPrintDialog Then
            ReportView.PrintOptions.PrinterName = Trim(m_sPrinterName)
        Else
            ReportView.PrintOptions.PrinterName = PrnDialog.PrinterSettings.PrinterName
            m_sPrinterName = PrnDialog.PrinterSettings.PrinterName
        End If

        ' Uses the same printer decision as the other reports: a prompt when ShowPrintDialog is
        ' True or the printer name is empty, otherwise one copy to the default printer.
        If ShowPrintDialog = True Or ReportView.PrintOptions.PrinterName <> m_sPrinterName Or Trim(m_sPrinterName) = String.Empty Then
			If PrnDialog.ShowDialog() = DialogResult.OK Then

                Dim strPrinterName As String = PrnDialog.PrinterSettings.PrinterName
                Dim iCopies As Integer = PrnDialog.PrinterSettings.Copies
                ReportView.PrintOptions.PrinterName = strPrinterName

                ReportView.PrintToPrinter(iCopies, True, 1, 999)

            End If
        Else
            ReportView.PrintToPrinter(1, True, 1, 999)

        End If

    End Sub
End Class
