' Prints Crystal Reports documents: a room availability report and a room rack report.
' RepResRmAvail trims a copy of the availability table before binding it to its report.
' RoomRackRepGen either queries the room rack data from its filter properties or takes a
' ready-made table. Each path chooses between a print dialog and a direct print, using
' ShowPrintDialog and a remembered printer name. When done it closes the report and detaches its
' data.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports BelroVan.Business

''' <summary>
''' Callers set ReportDate and, if needed, ShowPrintDialog before calling RefreshReport.
''' </summary>
Public Class RepResRmAvail
    Public Sub New()

    End Sub

    Private m_ReportDate As Date
    Public Property ReportDate() As Date
        Set(ByVal Value As Date)
            m_ReportDate = Value
        End Set
        Get
            Return m_ReportDate
        End Get
    End Property
    ''' <summary>
    ''' Defaults to True, so unless a caller turns it off, RefreshReport always shows the print
    ''' dialog.
    ''' </summary>
    Private m_bDisplayPrintDialog As Boolean = True
    Public Property ShowPrintDialog() As Boolean
        Set(ByVal Value As Boolean)
            m_bDisplayPrintDialog = Value
        End Set
        Get
            Return m_bDisplayPrintDialog
        End Get
    End Property
    Private m_rpt As ReportDocument
    Private m_sSQL As String
    Private m_sPrinterName As String

    ''' <summary>
    ''' Reshapes availability rows by their trimmed IncludeInOcc value; because of Option Compare
    ''' Text, the checks ignore case. TOTAL AUX rows are left alone here and removed later by
    ''' RefreshReport. TOTAL AVAIL rows get a longer room type label, TOTAL OOO rows are regrouped
    ''' under "OOO", and every other row is deleted.
    ''' </summary>
    Public Sub AdjustRoomTypes(ByRef dt As DataTable)
        Dim row As DataRow
        Dim sIncludeInOcc, sRoomType, sBW_RoomType, sBW_Amenity As String
        ' The column is capped at 24 characters to hold the relabeled value. That value is the
        ' room type padded to 8 characters, a space, and the two TwoWay codes joined by a hyphen.
        dt.Columns("RoomType").MaxLength = 24

        For Each row In dt.Rows
            sIncludeInOcc = Trim(CStr(row("IncludeInOcc")))
            If Not sIncludeInOcc = "TOTAL AUX" Then
                If sIncludeInOcc = "TOTAL AVAIL" Then
                    ' Rows with a zero or negative RoomTypeID keep their original label.
                    If CInt(row("RoomTypeID")) > 0 Then
                        sRoomType = Trim(CStr(row("RoomType")))
                        sBW_RoomType = Trim(TwoWay.GetBWRoomType(CInt(row("RoomTypeID"))))
                        sBW_Amenity = Trim(TwoWay.GetBWAmenityCode(CInt(row("RoomTypeID"))))
                        row("RoomType") = sRoomType.PadRight(8) & " " & sBW_RoomType & "-" & sBW_Amenity
                    End If
                ElseIf sIncludeInOcc = "TOTAL OOO" Then
                    row("GroupName") = "OOO"
                Else
                    row.Delete()
                End If
            End If
        Next
        ' Commits the deletions so the removed rows are gone before the table is bound to the
        ' report.
        dt.AcceptChanges()

    End Sub

    Public Sub RefreshReport(ByRef dt As DataTable)
        Dim pd As New PrintDialog
        Dim dt_Year As New DataTable

        ' All changes are made on a copy, so the caller's table is only read.
        dt_Year = dt.Copy()


        ' Relabeling only happens when the license key's CRZalriTro2 flag is set.
        If Globals.LicenseKey.CRZalriTro2 Then
            AdjustRoomTypes(dt_Year)
        End If

        Dim bFound As Boolean = False
        Dim bContinue As Boolean = False
        ' Removes every TOTAL AUX row, one per pass. Each pass deletes the first row the view
        ' still shows, commits, and starts a fresh enumeration. Deleting changes the view being
        ' enumerated, which is why the loop exits after each delete. The loop stops once a pass
        ' finds nothing to delete.
        Dim dv_Aux As New DataView(dt_Year, "TRIM(IncludeInOcc)='TOTAL AUX'", "RoomType", DataViewRowState.CurrentRows)
        While bFound = False
            dv_Aux.RowFilter = "TRIM(IncludeInOcc)='TOTAL AUX'"
            dv_Aux.RowStateFilter = DataViewRowState.CurrentRows
            bContinue = False
            For Each rv As DataRowView In dv_Aux
                If Not rv.Row.RowState = DataRowState.Deleted Then
                    rv.Delete()
                    bContinue = True
                    Exit For
                End If
            Next
            dt_Year.AcceptChanges()
            If Not bContinue Then bFound = True
        End While
        dt_Year.AcceptChanges()
        m_rpt = ReportFactory.Get("FroResRmAvail", False, False)
        m_rpt.SetDataSource(dt_Year)
        m_rpt.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
        m_rpt.SetParameterValue("StartDate", m_ReportDate)
        ' The report covers a 14-day window: a ReportDate of 1 Jan gives an EndDate of 14 Jan.
        m_rpt.SetParameterValue("EndDate", m_ReportDate.Date.AddDays(13))
        m_rpt.SetParameterValue("HotelName", Utility.GetHotelName() & " " & Globals.VM_Date._Now)
        m_rpt.SetParameterValue("ReportLocation", "FRONTOFFICE")
        m_rpt.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)

        ' A new PrinterSettings starts on the system default printer, which the no-dialog path
        ' adopts and remembers.
        pd.Document = New PrintDocument
        pd.PrinterSettings = New PrinterSettings
        If ShowPrintDialog Then
            m_rpt.PrintOptions.PrinterName = Trim(m_sPrinterName)
        Else
            m_rpt.PrintOptions.PrinterName = pd.PrinterSettings.PrinterName
            m_sPrinterName = pd.PrinterSettings.PrinterName
        End If

        ' The dialog appears when ShowPrintDialog is on, when the stored name has surrounding
        ' spaces that trimming changed, or when no printer name is known, for example when there
        ' is no default printer. Otherwise one collated copy of pages 1 to 999 goes straight to
        ' the remembered printer.
        If ShowPrintDialog Or Not m_rpt.PrintOptions.PrinterName = m_sPrinterName Or Trim(m_sPrinterName) = String.Empty Then
            ' Cancelling the dialog prints nothing. The chosen printer applies to this report
            ' only, because m_sPrinterName isn't updated here.
            If pd.ShowDialog() = DialogResult.OK Then
                Dim sPrinterName As String = pd.PrinterSettings.PrinterName
                Dim iCopies As Integer = pd.PrinterSettings.Copies
                m_rpt.PrintOptions.PrinterName = sPrinterName
                m_rpt.PrintToPrinter(iCopies, True, 1, 999)
            End If
        Else
            m_rpt.PrintToPrinter(1, True, 1, 999)
        End If
        m_rpt.Close()
        ' Detaching the data source after closing leaves the report holding no reference to the
        ' table.
        m_rpt.SetDataSource(CType(Nothing, DataTable))

    End Sub
End Class

''' <summary>
''' Callers set the filter, operator, order, room type and print properties, then call one of the
''' PrintRoomRackReport overloads.
''' </summary>
Public Class RoomRackRepGen
    Private m_bDisplayPrintDialog As Boolean
    Private m_sPrinterName As String
    Private m_sFilter As String
    Private m_iRoomType As Integer
    Private m_iFilterCount As Integer
    Private m_sOperator As String
    Private m_sOrderBy As String
    Private m_DisplayFIlter As String

    Public Sub New()

    End Sub

    ''' <summary>
    ''' This is the text shown in the report's Filter parameter; it is separate from the Filter
    ''' value passed to the query.
    ''' </summary>
    Public Property DisplayFilter() As String
        Set(ByVal Value As String)
            m_DisplayFIlter = Value
        End Set
        Get
            Return m_DisplayFIlter
        End Get
    End Property

    Public Property PrinterName() As String
        Set(ByVal Value As String)
            m_sPrinterName = Value
        End Set
        Get
            Return m_sPrinterName
        End Get
    End Property

    Public Property RoomTypeID() As Integer
        Set(ByVal Value As Integer)
            m_iRoomType = Value
        End Set
        Get
            Return m_iRoomType
        End Get
    End Property

    Public Property FilterCount() As Integer
        Set(ByVal Value As Integer)
            m_iFilterCount = Value
        End Set
        Get
            Return m_iFilterCount
        End Get
    End Property

    Public Property OrderBy() As String
        Set(ByVal Value As String)
            m_sOrderBy = Value
        End Set
        Get
            Return m_sOrderBy
        End Get
    End Property

    Public Property [Operator]() As String
        Set(ByVal Value As String)
            m_sOperator = Value
        End Set
        Get
            Return m_sOperator
        End Get
    End Property

    Public Property Filter() As String
        Set(ByVal Value As String)
            m_sFilter = Value
        End Set
        Get
            Return m_sFilter
        End Get
    End Property

    Public Property ShowPrintDialog() As Boolean
        Set(ByVal Value As Boolean)
            m_bDisplayPrintDialog = Value
        End Set
        Get
            Return m_bDisplayPrintDialog
        End Get
    End Property

    Public Sub PrintRoomRackReport()
        Dim dt As New DataTable
        Dim rpt As ReportDocument
        Dim pd As New PrintDialog
        ' An empty result prints nothing and opens no dialog.
        dt = RoomRack.GetRoomRackReport(m_iRoomType, m_iFilterCount, m_sFilter, m_sOperator, m_sOrderBy)
        If dt.Rows.Count > 0 Then

            rpt = ReportFactory.Get("FroRoomRackReport", False, False)
            rpt.SetDataSource(dt)
            rpt.SetParameterValue("HotelName", Utility.GetHotelName() & " " & Globals.VM_Date._Now)
            rpt.SetParameterValue("StartDate", Utility.AccountingTimeStamp().ToShortDateString)
            rpt.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
            rpt.SetParameterValue("ReportLocation", Globals.Translate.Translate_sStr("Sales & Marketing", False))
            rpt.SetParameterValue("Filter", DisplayFilter)
            rpt.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)

            pd.Document = New PrintDocument
            pd.PrinterSettings = New PrinterSettings
            If m_bDisplayPrintDialog Then
                rpt.PrintOptions.PrinterName = Trim(m_sPrinterName)
            Else
                rpt.PrintOptions.PrinterName = pd.PrinterSettings.PrinterName
                m_sPrinterName = pd.PrinterSettings.PrinterName
            End If


            Try
                ' Unlike RepResRmAvail, ShowPrintDialog alone does not force the dialog here. With
                ' it on and a stored name of "P1", the report prints straight to P1. The dialog
                ' appears only if the stored name is empty or changes when trimmed.
                If (Not rpt.PrintOptions.PrinterName = m_sPrinterName) Or Trim(m_sPrinterName) = String.Empty Then
                    If pd.ShowDialog() = DialogResult.OK Then
                        Dim iCopies As Integer
                        Dim sPrinterName As String
                        iCopies = pd.PrinterSettings.Copies
                        sPrinterName = pd.PrinterSettings.PrinterName
                        ' Remembers the chosen printer, so later calls on this instance print
                        ' there without asking.
                        m_sPrinterName = sPrinterName
                        rpt.PrintOptions.PrinterName = sPrinterName
                        rpt.PrintToPrinter(iCopies, True, 1, 999)
                    End If
                Else
                    rpt.PrintToPrinter(1, True, 1, 999)
                End If


            Finally
                ' Runs even if printing throws, so the report is always closed and detached.
                rpt.Close()
                rpt.SetDataSource(CType(Nothing, DataTable))
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Prints a table the caller has already prepared. Printer, copies and page range go in as a
    ''' PrinterSettings object instead of through PrintOptions.
    ''' </summary>
    Public Sub PrintRoomRackReport(ByRef dt As DataTable)
        Dim rpt As ReportDocument
        Dim pd As New PrintDialog
        If dt.Rows.Count > 0 Then
            rpt = ReportFactory.Get("FroRoomRackReport", False, False)
            rpt.SetDataSource(dt)
            rpt.SetParameterValue("HotelName", Utility.GetHotelName() & " " & Globals.VM_Date._Now)
            rpt.SetParameterValue("StartDate", Utility.AccountingTimeStamp().ToShortDateString)
            rpt.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
            rpt.SetParameterValue("ReportLocation", Globals.Translate.Translate_sStr("FRONT OFFICE", False))
            rpt.SetParameterValue("Filter", DisplayFilter)
            rpt.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)

            pd.Document = New PrintDocument
            pd.PrinterSettings = New PrinterSettings

            ' When the dialog isn't requested, the default printer becomes the remembered one.
            ' Otherwise the existing remembered name is used.
            If Not m_bDisplayPrintDialog Then
                m_sPrinterName = pd.PrinterSettings.PrinterName

            End If

            Dim ps As New PageSettings
            Dim prs As New PrinterSettings
            prs.PrinterName = m_sPrinterName
            prs.Copies = 1
            prs.Collate = True
            prs.FromPage = 1
            ' Direct printing uses one collated copy of pages 1 to 999 on the remembered printer.
            prs.ToPage = 999

            Try
                ' This overload never assigns rpt.PrintOptions.PrinterName, so the comparison uses
                ' whatever printer the report already carries. OrElse stops at the first true
                ' condition.
                If m_bDisplayPrintDialog OrElse Not rpt.PrintOptions.PrinterName = m_sPrinterName OrElse Trim(m_sPrinterName) = String.Empty Then
                    If pd.ShowDialog() = DialogResult.OK Then
                        ' Using the dialog's settings carries over the user's copies and page
                        ' range.
                        prs = pd.PrinterSettings
                        rpt.PrintToPrinter(prs, ps, False)
                        m_sPrinterName = pd.PrinterSettings.PrinterName
                    End If
                Else
                    rpt.PrintToPrinter(prs, ps, False)
                End If


            Finally
                rpt.Close()
                rpt.SetDataSource(CType(Nothing, DataTable))
            End Try
        End If
    End Sub
End Class
