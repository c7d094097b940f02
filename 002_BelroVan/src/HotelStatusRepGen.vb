' Builds and prints a one-row hotel status report. Callers fill the public string fields and may
' set ApplicationArea and ShowPrintDialog before calling PrintReport. PrintReport copies every
' field into a row shaped like the Hotel_Status table of m_dsHotelStatus, binds it and sets clerk,
' date, hotel and location parameters. The instance remembers the printer in m_sPrinterName across
' calls, so later prints on the same object can skip the dialog. Option Compare Text makes the
' printer-name comparisons in PrintReport case-insensitive.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business
Imports BelroVan.Business.Globals

Public Class HotelStatusRepGen
    Private m_bDisplayPrintDialog As Boolean
    ''' <summary>
    ''' Has no setter; it starts as Nothing and only PrintReport writes it, either from the default
    ''' printer or from the user's dialog choice.
    ''' </summary>
    Private m_sPrinterName As String
    ''' <summary>
    ''' Passed unchanged as the ReportLocation parameter, so it is Nothing if never set.
    ''' </summary>
    Private m_sApplicationArea As String

    ''' <summary>
    ''' Each value is stored as given into the like-named column of the report row; this class does
    ''' no formatting or calculation.
    ''' </summary>
    Public Current_InHouse As String
    Public Current_Arrivals As String
    Public Current_Departures As String
    Public Current_Rooms As String
    Public Current_EarlyCO As String
    Public Current_LateCI As String
    Public Current_Occupancy As String
    Public Current_Revenue As String
    Public Current_ADR As String
    Public Current_RevPar As String
    Public Current_OutOfService As String
    Public Current_Comps As String
    Public Current_WalkIns As String
    Public Yesterday_Occupied As String
    Public Yesterday_NoShows As String
    Public Yesterday_EarlyCO As String
    Public Yesterday_LateCI As String
    Public Yesterday_TotalRooms As String
    Public Yesterday_Occupancy As String
    Public Yesterday_Revenue As String
    Public Yesterday_RevAdjust As String
    Public Yesterday_ADR As String
    Public Yesterday_ADRwithComp As String
    Public Yesterday_RevPar As String
    Public Yesterday_OutOfService As String
    Public Yesterday_Comps As String
    Public Current_RoomsMTD As String
    Public Current_RoomsYTD As String
    Public LastYear_RoomsMTD As String
    Public LastYear_RoomsYTD As String
    Public Current_OccupancyMTD As String
    Public Current_OccupancyYTD As String
    Public LastYear_OccupancyMTD As String
    Public LastYear_OccupancyYTD As String
    Public Current_RevenueMTD As String
    Public Current_RevenueYTD As String
    Public LastYear_RevenueMTD As String
    Public LastYear_RevenueYTD As String
    Public Current_ADR_MTD As String
    Public Current_ADR_YTD As String
    Public LastYear_ADR_MTD As String
    Public LastYear_ADR_YTD As String
    Public Current_RevParMDT As String
    Public Current_RevParYTD As String
    Public LastYear_RevParMDT As String
    Public LastYear_RevParYTD As String
    Public Current_PercentOfBaseMTD As String
    Public Current_PercentOfBaseYTD As String
    Public LastYear_PercentOfBaseMTD As String
    Public LastYear_PercentOfBaseYTD As String
    Public Current_PercentOfTierMTD As String
    Public Current_PercentOfTierYTD As String
    Public LastYear_PercentOfTierMTD As String
    Public LastYear_PercentOfTierYTD As String


    ''' <summary>
    ''' When True, PrintReport reuses the printer remembered from an earlier dialog and asks only
    ''' while none is remembered. When False, it targets the system default printer.
    ''' </summary>
    Public Property ShowPrintDialog() As Boolean
        Get

            Return m_bDisplayPrintDialog

        End Get
        Set(ByVal Value As Boolean)

            m_bDisplayPrintDialog = Value

        End Set
    End Property

    Public Property ApplicationArea() As String
        Get

            Return m_sApplicationArea

        End Get
        Set(ByVal Value As String)

            m_sApplicationArea = Value

        End Set
    End Property

    ''' <summary>
    ''' Clone copies only the schema, so the result holds exactly the one row built here. Each
    ''' column name must exist in that schema, or the DataRow indexer throws.
    ''' </summary>
    Private Function FillDataTable() As DataTable

        Dim S_data As New m_dsHotelStatus

        Dim tblData As New DataTable
        tblData = S_data.Tables("Hotel_Status").Clone

        Dim drDataRow As DataRow = tblData.NewRow
        drDataRow("Current_InHouse") = Current_InHouse
        drDataRow("Current_Arrivals") = Current_Arrivals
        drDataRow("Current_Departures") = Current_Departures
        drDataRow("Current_Rooms") = Current_Rooms
        drDataRow("Current_EarlyCO") = Current_EarlyCO
        drDataRow("Current_LateCI") = Current_LateCI
        drDataRow("Current_Occupancy") = Current_Occupancy
        drDataRow("Current_Revenue") = Current_Revenue
        drDataRow("Current_ADR") = Current_ADR
        drDataRow("Current_RevPar") = Current_RevPar
        drDataRow("Current_OutOfService") = Current_OutOfService
        drDataRow("Current_Comps") = Current_Comps
        drDataRow("Current_WalkIns") = Current_WalkIns
        drDataRow("Yesterday_Occupied") = Yesterday_Occupied
        drDataRow("Yesterday_NoShows") = Yesterday_NoShows
        drDataRow("Yesterday_EarlyCO") = Yesterday_EarlyCO
        drDataRow("Yesterday_LateCI") = Yesterday_LateCI
        drDataRow("Yesterday_TotalRooms") = Yesterday_TotalRooms
        drDataRow("Yesterday_Occupancy") = Yesterday_Occupancy
        drDataRow("Yesterday_Revenue") = Yesterday_Revenue
        drDataRow("Yesterday_RevAdjust") = Yesterday_RevAdjust
        drDataRow("Yesterday_ADR") = Yesterday_ADR
        drDataRow("Yesterday_ADRwithComp") = Yesterday_ADRwithComp
        drDataRow("Yesterday_RevPar") = Yesterday_RevPar
        drDataRow("Yesterday_OutOfService") = Yesterday_OutOfService
        drDataRow("Yesterday_Comps") = Yesterday_Comps
        drDataRow("Current_RoomsMTD") = Current_RoomsMTD
        drDataRow("Current_RoomsYTD") = Current_RoomsYTD
        drDataRow("LastYear_RoomsMTD") = LastYear_RoomsMTD
        drDataRow("LastYear_RoomsYTD") = LastYear_RoomsYTD
        drDataRow("Current_OccupancyMTD") = Current_OccupancyMTD
        drDataRow("Current_OccupancyYTD") = Current_OccupancyYTD
        drDataRow("LastYear_OccupancyMTD") = LastYear_OccupancyMTD
        drDataRow("LastYear_OccupancyYTD") = LastYear_OccupancyYTD
        drDataRow("Current_RevenueMTD") = Current_RevenueMTD
        drDataRow("Current_RevenueYTD") = Current_RevenueYTD
        drDataRow("LastYear_RevenueMTD") = LastYear_RevenueMTD
        drDataRow("LastYear_RevenueYTD") = LastYear_RevenueYTD
        drDataRow("Current_ADR_MTD") = Current_ADR_MTD
        drDataRow("Current_ADR_YTD") = Current_ADR_YTD
        drDataRow("LastYear_ADR_MTD") = LastYear_ADR_MTD
        drDataRow("LastYear_ADR_YTD") = LastYear_ADR_YTD
        drDataRow("Current_RevParMDT") = Current_RevParMDT
        drDataRow("Current_RevParYTD") = Current_RevParYTD
        drDataRow("LastYear_RevParMDT") = LastYear_RevParMDT
        drDataRow("LastYear_RevParYTD") = LastYear_RevParYTD
        drDataRow("Current_PercentOfBaseMTD") = Current_PercentOfBaseMTD
        drDataRow("Current_PercentOfBaseYTD") = Current_PercentOfBaseYTD
        drDataRow("LastYear_PercentOfBaseMTD") = LastYear_PercentOfBaseMTD
        drDataRow("LastYear_PercentOfBaseYTD") = LastYear_PercentOfBaseYTD
        drDataRow("Current_PercentOfTierMTD") = Current_PercentOfTierMTD
        drDataRow("Current_PercentOfTierYTD") = Current_PercentOfTierYTD
        drDataRow("LastYear_PercentOfTierMTD") = LastYear_PercentOfTierMTD
        drDataRow("LastYear_PercentOfTierYTD") = LastYear_PercentOfTierYTD

        tblData.Rows.Add(drDataRow)
        ' AcceptChanges leaves the single row in the Unchanged state before it is handed to the
        ' report.
        tblData.AcceptChanges()

        Return tblData

    End Function

    ''' <summary>
    ''' Builds the data, sets parameters, picks a printer from the ShowPrintDialog mode and prints.
    ''' A cancelled dialog skips printing but still closes the report.
    ''' </summary>
    Public Sub PrintReport()

        Dim crpe As ReportDocument
        Dim tblData As DataTable
        Dim objPrint As New System.Windows.Forms.PrintDialog

        crpe = ReportFactory.Get("HotelStatus", False, False)

        tblData = FillDataTable()

        crpe.SetDataSource(tblData)
        crpe.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
        crpe.SetParameterValue("StartDate", Utility.AccountingTimeStamp.ToShortDateString())
        crpe.SetParameterValue("HotelName", Utility.GetHotelName() & " " & VM_Date._Now)
        crpe.SetParameterValue("ReportLocation", m_sApplicationArea)

        objPrint.Document = New System.Drawing.Printing.PrintDocument
        ' A fresh PrinterSettings carries the system default printer name, which the False branch
        ' uses.
        objPrint.PrinterSettings = New System.Drawing.Printing.PrinterSettings

        If m_bDisplayPrintDialog = True Then

            ' On the first call m_sPrinterName is Nothing, so Trim returns an empty string and the
            ' check below forces the dialog.
            crpe.PrintOptions.PrinterName = Trim(m_sPrinterName)

        Else

            crpe.PrintOptions.PrinterName = objPrint.PrinterSettings.PrinterName
            ' Recording the default name makes the check below pass, so this mode prints without a
            ' dialog unless no default printer name is available.
            m_sPrinterName = objPrint.PrinterSettings.PrinterName

        End If

        ' The dialog appears when the report's printer name differs from the remembered one or
        ' nothing usable is remembered. Example: ShowPrintDialog True, first call shows the
        ' dialog; after OK, the second call prints at once to that printer.
        If crpe.PrintOptions.PrinterName <> m_sPrinterName Or Trim(m_sPrinterName) = String.Empty Then

            Dim intCopies As Integer = 1
            Dim strPrinter As String

            ' Cancelling prints nothing and leaves m_sPrinterName as it was, so True mode asks
            ' again next time.
            If objPrint.ShowDialog = Windows.Forms.DialogResult.OK Then
                intCopies = objPrint.PrinterSettings.Copies
                strPrinter = objPrint.PrinterSettings.PrinterName
                m_sPrinterName = strPrinter
                crpe.PrintOptions.PrinterName = strPrinter
                crpe.PrintToPrinter(intCopies, True, 1, 999)
            End If

        Else

            ' The no-dialog path always prints a single copy.
            crpe.PrintToPrinter(1, True, 1, 999)

        End If

        ' Runs whether or not anything printed; an exception before this point skips it.
        crpe.Close()
        crpe.SetDataSource(Nothing)

    End Sub

End Class
