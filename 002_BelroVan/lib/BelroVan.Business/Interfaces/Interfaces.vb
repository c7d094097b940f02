Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business.Globals

''' <summary>The allocation rows the Expedia set-up screen reads with GetDiscount and GetPlanCodesBySeasonRT (the kind argument).</summary>
Partial Public NotInheritable Class Expedia
    Public Enum DiscountType
        ''' <summary>The rows of the season for the room type.</summary>
        SeasonRate = 0
        ''' <summary>The rows of the season for every other room type.</summary>
        SeasonRestriction = 1
    End Enum
End Class

Partial Public NotInheritable Class Pegasus
    Public Shared Function GetPlanCodeByPlanCodeID(ByVal iPlanCodeID As Integer) As String
        Return PlanCodeByPlanCodeID(PlanCodeTable, iPlanCodeID)
    End Function
End Class

''' <summary>The requests posted to the EZ Yield server (the same form body as IL_XML).</summary>
Public NotInheritable Class EY_XML
    Private Sub New()
    End Sub

    ''' <summary>The form body (application/x-www-form-urlencoded) that posts the OTA message sXML under its name sMessageName.</summary>
    Public Shared Function XML_Mess(ByVal sMessageName As String, ByVal sXML As String) As String
        Return IL_XML.XML_Mess(sMessageName, sXML)
    End Function
End Class

''' <summary>Prints the SynXis synchronisation error log (the same report as TW_SyncErrorLogRep).</summary>
Public Class Sy_SyncErrorLogRep
    Inherits TW_SyncErrorLogRep
End Class

''' <summary>Prints the recap of the SynXis set-up: its plan (rate) codes.</summary>
Public Class PrintBWSyRecap

    ''' <summary>Ask for the printer (True) or print on the default printer.</summary>
    Public Property ShowPrintDialog As Boolean

    Public Sub PrintRecap()
        Dim dtRecap As DataTable = SQLServer.ExecSQLReturnDT("SELECT 'SynXis' AS Channel, * FROM SY_PlanCode ORDER BY PlanCode", "BWTWRecap")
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

''' <summary>
''' Reads one sheet (or a range of it) of an Excel workbook into a DataTable through the OLE DB
''' Excel provider. Headers: the first row names the columns; MixedData: mixed columns read as
''' text (IMEX=1). Where the provider is missing the read throws, to the caller's error path.
''' </summary>
Public Class VMExcelReader
    Public Property KeepConnectionOpen As Boolean
    Public Property ExcelFilename As String = ""
    Public Property Headers As Boolean = True
    Public Property MixedData As Boolean = True
    Public Property SheetName As String = ""
    Public Property SheetRange As String = ""

    Private mcn As OleDbConnection
    Private miPKCols() As Integer = {}

    ''' <summary>The columns (by index) that make the primary key of the table GetTable returns.</summary>
    Public Sub SetPrimaryKey(ByVal ParamArray iCols() As Integer)
        miPKCols = iCols
    End Sub

    Private Function ConnectionString() As String
        Dim sProps As String = If(ExcelFilename.EndsWith(".xls", StringComparison.OrdinalIgnoreCase), "Excel 8.0", "Excel 12.0 Xml")
        Return "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & ExcelFilename & ";Extended Properties=""" & sProps &
               ";HDR=" & If(Headers, "Yes", "No") & If(MixedData, ";IMEX=1", "") & """"
    End Function

    Public Function GetTable() As DataTable
        If Not IO.File.Exists(ExcelFilename) Then Throw New IO.FileNotFoundException("Excel file not found.", ExcelFilename)
        If mcn Is Nothing Then mcn = New OleDbConnection(ConnectionString())
        If mcn.State <> ConnectionState.Open Then mcn.Open()
        Try
            Dim dt As New DataTable(SheetName)
            Using da As New OleDbDataAdapter("SELECT * FROM [" & SheetName & "$" & SheetRange & "]", mcn)
                da.Fill(dt)
            End Using
            If miPKCols.Length > 0 Then
                Dim aCols As New List(Of DataColumn)
                For Each i As Integer In miPKCols
                    aCols.Add(dt.Columns(i))
                Next
                dt.PrimaryKey = aCols.ToArray()
            End If
            Return dt
        Finally
            If Not KeepConnectionOpen Then Close()
        End Try
    End Function

    Public Sub Close()
        If mcn IsNot Nothing Then mcn.Dispose()
        mcn = Nothing
    End Sub
End Class

''' <summary>The status of a minimum-night-stay row (MinNightStay.StatusID; 0 open as eTW_STATUS).</summary>
Public Enum EnumStatus
    eOpen = 0
End Enum

''' <summary>Writes an error of a screen's routine to the application log (UtilityLogger.AppLog).</summary>
Public NotInheritable Class ErrorLog
    Private Sub New()
    End Sub

    Public Shared Sub WriteEntry(ByVal sSource As String, ByVal sRoutine As String, ByVal sMessage As String)
        UtilityLogger.AppLog(sSource & "." & sRoutine & ": " & sMessage, EventLogEntryType.Error)
    End Sub
End Class

''' <summary>Shows the wait cursor from its creation until Clear.</summary>
Public Class CCursor
    Public Sub New()
        Cursor.Current = Cursors.WaitCursor
    End Sub

    Public Sub Clear()
        Cursor.Current = Cursors.Default
    End Sub
End Class

''' <summary>
''' The separators of the card processor's multi-record replies: the record separator (ASCII RS)
''' between records, and between a record's fields the backtick that the single token reply uses
''' (frmFroCC splits it on "`").
''' </summary>
Public Module CCSeparators
    Public Const cRS As String = ChrW(30)
    Public Const cFS As String = "`"
End Module

''' <summary>
''' The Digital Alchemy guest marketing interface; reservations go to it through the device
''' server's DA adapter.
''' </summary>
Public NotInheritable Class DigitalAlchemy
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Sends every reservation arriving from dStart to dEnd to Digital Alchemy, one message a
    ''' reservation, stepping oProgBar for each. Throws when the device server does not take a
    ''' message.
    ''' </summary>
    Public Shared Sub SyncReservations(ByVal dStart As Date, ByVal dEnd As Date, ByVal oProgBar As BelroVan.Shared.Contracts.IProgressBar)
        Dim dt As DataTable = QueryDT("SELECT ResID FROM Reservation WHERE CONVERT(date, ArrivalDate) >= CONVERT(date, @Start) AND CONVERT(date, ArrivalDate) <= CONVERT(date, @End) ORDER BY ArrivalDate, ResID", "Reservation",
                                      P("@Start", dStart.Date), P("@End", dEnd.Date))
        If oProgBar IsNot Nothing Then
            oProgBar.Value = 0
            oProgBar.Maximum = dt.Rows.Count
        End If
        For Each dr As DataRow In dt.Rows
            If Not DeviceServer.sbSendDA(enFNCodesToDA.SendReservation, CStr(dr("ResID"))) Then
                Throw New IO.IOException("Reservation " & CStr(dr("ResID")) & " could not be sent to Digital Alchemy: the device server does not answer.")
            End If
            If oProgBar IsNot Nothing Then oProgBar.PerformStep()
        Next
    End Sub
End Class

Partial Public Module Utility
    ''' <summary>The hotel's own country (PropertyInfo.Country holds its CountryID); 0 when none is set.</summary>
    Public Function GetHomeCountryID() As Integer
        Dim o As Object = Scalar("SELECT TOP 1 Country FROM PropertyInfo ORDER BY PropertyInfoID")
        If o Is Nothing OrElse Not IsNumeric(o) Then Return 0
        Return CInt(o)
    End Function
End Module

Partial Public NotInheritable Class WebLinkRes
    ''' <summary>
    ''' The web room types (WebRoomType) in the order the room type screen shows them: RoomTypeID,
    ''' CutOff, Adults, Children, Description, AmenitiesFromMaster (the descriptions of the room
    ''' qualifiers linked in WebRoomTypeQualifiers, by name, joined with cSeparator), Images, MaxAdults,
    ''' Amenities, RoomTypeDesc.
    ''' </summary>
    Public Shared Function GetRoomTypesWithAmenities(ByVal cSeparator As Char) As DataTable
        Return QueryDT("SELECT W.RoomTypeID, W.CutOff, W.Adults, W.Children, W.Description, " &
                       "ISNULL((SELECT STRING_AGG(D.Description, @Sep) FROM (SELECT TOP 100 PERCENT T.Description FROM WebRoomTypeQualifiers Q JOIN RoomQualifierType T ON T.QualifierTypeID = Q.QualifierTypeID " &
                       "WHERE Q.RoomTypeID = W.RoomTypeID ORDER BY T.Description) D), '') AS AmenitiesFromMaster, " &
                       "W.Images, W.MaxAdults, W.Amenities, W.RoomTypeDesc FROM WebRoomType W ORDER BY W.RoomTypeID", "WebRoomType", P("@Sep", CStr(cSeparator)))
    End Function

    ''' <summary>The corporate codes the web pages take (WebCorpCodeID, CorpCode, SourceCodeID: the company), by code.</summary>
    Public Shared Function GetWebCorpCodes() As DataTable
        Return QueryDT("SELECT WebCorpCodeID, CorpCode, SourceCodeID FROM WebCorpCode ORDER BY CorpCode", "WebCorpCode")
    End Function

    ''' <summary>Whether sCode is already a web promo code (WebPromoCode.PromoCode, case ignored).</summary>
    Public Shared Function IsWebPromoCode(ByVal sCode As String) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM WebPromoCode WHERE UPPER(LTRIM(RTRIM(PromoCode))) = UPPER(LTRIM(RTRIM(@C)))", P("@C", sCode & "")) > 0
    End Function

    ''' <summary>The packages offered on the web pages (WebPackageID, WebPackageCode, WebPackageTitle, WebPackageDesc), by code.</summary>
    Public Shared Function GetAllWebPackages() As DataTable
        Return QueryDT("SELECT WebPackageID, WebPackageCode, WebPackageTitle, WebPackageDesc FROM WebPackages ORDER BY WebPackageCode", "WebPackages")
    End Function
End Class

''' <summary>The data of the central reservation interface's received messages (DeviceInterface_R); the monitor screen only creates it.</summary>
Public Class clsData_R
End Class

''' <summary>The central reservation interface; the monitor screen only creates it when a message is picked.</summary>
Public Class clsCR
End Class

Partial Public NotInheritable Class WebRes
    ''' <summary>
    ''' The web room types as the web settings screen shows them: RoomTypeID, CutOff, Adults, Images
    ''' (the photo), then the columns it keeps hidden (Children, Description, AmenitiesFromMaster,
    ''' MaxAdults, Amenities, RoomTypeDesc).
    ''' </summary>
    Public Shared Function GetRoomTypes() As DataTable
        Return QueryDT("SELECT RoomTypeID, CutOff, Adults, Images, Children, Description, AmenitiesFromMaster, MaxAdults, Amenities, RoomTypeDesc FROM WebRoomType ORDER BY RoomTypeID", "WebRoomType")
    End Function

    ''' <summary>
    ''' The web promo codes (WebPromoCode), one a source (SourceID) and discount code
    ''' (DiscountCodeID, 0 the rack rate): PromoCode, MarketSegID, ReferralCodeID, ReasonCodeID,
    ''' ShowDiscount, Description, MinNightStay, DaysInAdvance.
    ''' </summary>
    Public Shared Function GetPromoCodes() As DataTable
        Return QueryDT("SELECT SourceID, DiscountCodeID, PromoCode, MarketSegID, ReferralCodeID, ReasonCodeID, ShowDiscount, Description, MinNightStay, DaysInAdvance " &
                       "FROM WebPromoCode ORDER BY SourceID, DiscountCodeID", "WebPromoCode")
    End Function
End Class
