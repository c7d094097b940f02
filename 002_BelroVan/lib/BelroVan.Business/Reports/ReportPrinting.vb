Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business.Globals

''' <summary>
''' Prints the error log of a central reservation interface's synchronisation (the rows the
''' sync log screen shows): reservations that failed, or with RefreshReportGroup the groups.
''' </summary>
Public Class TW_SyncErrorLogRep

    Public Sub RefreshReport(ByVal dtLog As DataTable)
        PrintLog("TW_SyncErrorLog", dtLog)
    End Sub

    Public Sub RefreshReportGroup(ByVal dtLog As DataTable)
        PrintLog("TW_SyncGroupErrorLog", dtLog)
    End Sub

    ''' <summary>Nothing is printed for an empty log or when the print dialog is cancelled.</summary>
    Private Sub PrintLog(ByVal sReport As String, ByVal dtLog As DataTable)
        If dtLog Is Nothing OrElse dtLog.Rows.Count = 0 Then Exit Sub
        Dim dlgPrint As New PrintDialog With {.Document = New PrintDocument, .PrinterSettings = New PrinterSettings}
        If dlgPrint.ShowDialog() <> DialogResult.OK Then Exit Sub
        Using rpt As ReportDocument = ReportFactory.Get(sReport, False, False)
            rpt.SetDataSource(dtLog)
            rpt.SetParameterValue("HotelName", Utility.GetHotelName() & " " & VM_Date._Now())
            rpt.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
            rpt.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat)
            rpt.PrintOptions.PrinterName = dlgPrint.PrinterSettings.PrinterName
            rpt.PrintToPrinter(dlgPrint.PrinterSettings.Copies, True, 1, 999)
        End Using
    End Sub

End Class

''' <summary>
''' Prints the recap of the central reservation interfaces' set-up: for each channel its plan
''' (rate) codes, the discount codes they map to and what is sent to the channel.
''' </summary>
Public Class PrintBWTWRecap

    ''' <summary>Ask for the printer (True) or print on the default printer.</summary>
    Public Property ShowPrintDialog As Boolean

    ''' <summary>The channels and the tables of their plan codes.</summary>
    Private Shared Function Channels() As List(Of KeyValuePair(Of String, String))
        Dim l As New List(Of KeyValuePair(Of String, String))
        l.Add(New KeyValuePair(Of String, String)("TwoWay", "TW_PlanCode"))
        l.Add(New KeyValuePair(Of String, String)("Expedia", "EX_PlanCode"))
        l.Add(New KeyValuePair(Of String, String)("SynXis", "SY_PlanCode"))
        l.Add(New KeyValuePair(Of String, String)("TravelClick", "TC_PlanCode"))
        l.Add(New KeyValuePair(Of String, String)("GenaRes", "GR_PlanCode"))
        l.Add(New KeyValuePair(Of String, String)("InnLink", "IL_PlanCode"))
        l.Add(New KeyValuePair(Of String, String)("WindSurfer", "WI_PlanCode"))
        l.Add(New KeyValuePair(Of String, String)("SiteMinder", "SM_PlanCode"))
        l.Add(New KeyValuePair(Of String, String)("EZ Yield", "EY_PlanCode"))
        l.Add(New KeyValuePair(Of String, String)("Pegasus", "PG_PlanCode"))
        l.Add(New KeyValuePair(Of String, String)("MakeRes", "MR_PlanCode"))
        l.Add(New KeyValuePair(Of String, String)("ReservIT", "IP_PlanCode"))
        l.Add(New KeyValuePair(Of String, String)("RateTiger", "VM_RT_PlanCode"))
        Return l
    End Function

    ''' <summary>The recap rows: one a plan code of each channel.</summary>
    Public Function RecapData() As DataTable
        Dim dtRecap As New DataTable("BWTWRecap")
        For Each oChannel As KeyValuePair(Of String, String) In Channels()
            Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT '" & oChannel.Key & "' AS Channel, * FROM " & oChannel.Value & " ORDER BY PlanCode", "BWTWRecap")
            dtRecap.Merge(dt, False, MissingSchemaAction.Add)
        Next
        Return dtRecap
    End Function

    ''' <summary>Prints the recap; nothing when no channel is licensed or the print dialog is cancelled.</summary>
    Public Sub PrintRecap()
        Dim dtRecap As DataTable = RecapData()
        If dtRecap.Rows.Count = 0 Then Exit Sub
        Dim oSettings As New PrinterSettings
        If ShowPrintDialog Then
            Dim dlgPrint As New PrintDialog With {.Document = New PrintDocument, .PrinterSettings = oSettings}
            If dlgPrint.ShowDialog() <> DialogResult.OK Then Exit Sub
            oSettings = dlgPrint.PrinterSettings
        End If
        Using rpt As ReportDocument = ReportFactory.Get("BWTWRecap", False, False)
            rpt.SetDataSource(dtRecap)
            rpt.SetParameterValue("HotelName", Utility.GetHotelName() & " " & VM_Date._Now())
            rpt.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
            rpt.PrintOptions.PrinterName = oSettings.PrinterName
            rpt.PrintToPrinter(oSettings.Copies, True, 1, 999)
        End Using
    End Sub

End Class
