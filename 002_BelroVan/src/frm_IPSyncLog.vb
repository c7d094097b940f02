' Shows reservation sync error rows for a date range in a FlexGrid and can print them. The caller
' sets StartDate, EndDate and Mode before showing the form, and Load reads them once. Mode 1
' builds a 7-column log grid and Mode 2 builds an 11-column group-errors grid. Each populate
' method lays out the grid, fetches a DataTable from InnPoints for the range, keeps it in mdtLog
' and copies it row by row into the grid. Print passes that same mdtLog to a report method picked
' by Mode, while the buttons swap hover images and close the form with a dialog result.
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports BelroVan.Business.Globals


Public Class frm_IPSyncLog

    ''' <summary>
    ''' Holds the table from the last Populate call, and pbPrint_Click passes this table to the
    ''' report. If Mode is neither 1 nor 2 it stays an empty table.
    ''' </summary>
    Private mdtLog As New DataTable
    ''' <summary>
    ''' StartDate and EndDate go to both InnPoints queries, so they must be set before the form
    ''' loads.
    ''' </summary>
    Private mStartDate As Date
    Private mEndDate As Date
    ''' <summary>
    ''' 1 selects the per-reservation log and 2 selects group errors. Any other value leaves the
    ''' grid empty and makes Print do nothing.
    ''' </summary>
    Private mMode As Integer

    Public Property StartDate() As Date
        Get
            Return mStartDate
        End Get
        Set(ByVal Value As Date)
            mStartDate = Value
        End Set

    End Property

    Public Property EndDate() As Date
        Get
            Return mEndDate
        End Get
        Set(ByVal Value As Date)
            mEndDate = Value
        End Set
    End Property

    Public Property Mode() As Integer
        Get
            Return mMode
        End Get
        Set(ByVal Value As Integer)
            mMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Load runs once, when the form is first shown, so changing Mode or the dates afterward does
    ''' not reload the grid.
    ''' </summary>
    Private Sub frm_IPSyncLog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Select Case Me.Mode
            Case 1
                PopulateLog()
            Case 2
                PopulateLogGroupErrors()
        End Select

    End Sub

    ''' <summary>
    ''' Column indices here must match the indices that PopulateLogGroupErrors writes, with Res ID
    ''' in 0 through Room Type in 10.
    ''' </summary>
    Private Sub SetupGridGroupErrors()

        grdILLog.Clear()
        'Set a default column and row counts
        'Clear the headings

        grdILLog.Cols.Count = 11
        ' Only the fixed header row is kept, so data rows start at grid row 1.
        grdILLog.Rows.Count = 1

        'Setup the column headings
        grdILLog(0, 0) = "Res ID"
        grdILLog(0, 1) = "Conf #"
        grdILLog(0, 2) = "Error Desc"
        grdILLog(0, 3) = "Res Arr Date"
        grdILLog(0, 4) = "Res Dep Date"
        grdILLog(0, 5) = "Grp Arr Date"
        grdILLog(0, 6) = "Grp Dep Date"
        grdILLog(0, 7) = "Rms Reserved"
        grdILLog(0, 8) = "Rms Allocated"
        grdILLog(0, 9) = "Res Status"
        grdILLog(0, 10) = "Room Type"

        'Center all of the headings
        grdILLog.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(7).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(9).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(10).TextAlignFixed = TextAlignEnum.CenterCenter

        'Set the column alignments
        grdILLog.Cols(0).TextAlign = TextAlignEnum.LeftCenter
        grdILLog.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdILLog.Cols(2).TextAlign = TextAlignEnum.LeftCenter

        grdILLog.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdILLog.Cols(4).TextAlign = TextAlignEnum.CenterCenter
        grdILLog.Cols(5).TextAlign = TextAlignEnum.CenterCenter
        grdILLog.Cols(6).TextAlign = TextAlignEnum.CenterCenter

        grdILLog.Cols(7).TextAlign = TextAlignEnum.RightCenter
        grdILLog.Cols(8).TextAlign = TextAlignEnum.RightCenter

        grdILLog.Cols(9).TextAlign = TextAlignEnum.LeftCenter
        grdILLog.Cols(10).TextAlign = TextAlignEnum.LeftCenter

        'Set the last column to use a different font
        grdILLog.Cols(10).Style.Font = New Font("Courier New", 9.0, FontStyle.Regular, GraphicsUnit.Point, Byte.MinValue)

        ' Runs after Cols.Count is final, so Count - 1 spans all 11 header columns.
        Call PaintGrid(grdILLog, 0, 0, 0, grdILLog.Cols.Count - 1, -1, -1, -1, -1)

        'Setup the default column widths
        grdILLog.Cols(0).Width = 50
        grdILLog.Cols(1).Width = 100
        grdILLog.Cols(2).Width = 100
        grdILLog.Cols(3).Width = 100
        grdILLog.Cols(4).Width = 100
        grdILLog.Cols(5).Width = 100
        grdILLog.Cols(6).Width = 100
        grdILLog.Cols(7).Width = 100
        grdILLog.Cols(8).Width = 100
        grdILLog.Cols(9).Width = 100
        grdILLog.Cols(10).Width = 100

        'Set a datetime display format
        grdILLog.Cols(3).Format = VM_Date.VM_DateInfo.dtShortFormat
        grdILLog.Cols(4).Format = VM_Date.VM_DateInfo.dtShortFormat
        grdILLog.Cols(5).Format = VM_Date.VM_DateInfo.dtShortFormat
        grdILLog.Cols(6).Format = VM_Date.VM_DateInfo.dtShortFormat

        'Make all the columns sortable
        grdILLog.AllowSorting = AllowSortingEnum.SingleColumn
        grdILLog.ShowSortPosition = ShowSortPositionEnum.TextAndGlyph

    End Sub

    ''' <summary>
    ''' Same pattern as the group layout with 7 columns, and the indices must match those written in
    ''' PopulateLog.
    ''' </summary>
    Private Sub SetupGrid()
        
        grdILLog.Clear()
        'Set a default column and row counts
        'Clear the headings

        grdILLog.Cols.Count = 7
        ' The header row alone remains, and data is written from row 1.
        grdILLog.Rows.Count = 1

        'Center all of the headings
        grdILLog.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter

        'Set the column alignments
        grdILLog.Cols(0).TextAlign = TextAlignEnum.LeftCenter
        grdILLog.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdILLog.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdILLog.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdILLog.Cols(4).TextAlign = TextAlignEnum.CenterCenter
        grdILLog.Cols(5).TextAlign = TextAlignEnum.CenterCenter
        grdILLog.Cols(6).TextAlign = TextAlignEnum.LeftCenter

        'Set the last column to use a different font
        grdILLog.Cols(6).Style.Font = New Font("Courier New", 9.0, FontStyle.Regular, GraphicsUnit.Point, Byte.MinValue)

        Call PaintGrid(grdILLog, 0, 0, 0, grdILLog.Cols.Count - 1, -1, -1, -1, -1)

        'Setup the default column widths
        grdILLog.Cols(0).Width = 80
        grdILLog.Cols(1).Width = 205
        grdILLog.Cols(2).Width = 100
        grdILLog.Cols(3).Width = 100
        grdILLog.Cols(4).Width = 100
        grdILLog.Cols(5).Width = 80
        grdILLog.Cols(6).Width = 95

        'Set a datetime display format
        grdILLog.Cols(3).Format = VM_Date.VM_DateInfo.dtShortFormat
        grdILLog.Cols(4).Format = VM_Date.VM_DateInfo.dtShortFormat

        'Setup the headings
        grdILLog(0, 0) = "Conf#"
        grdILLog(0, 1) = "Error?"
        grdILLog(0, 2) = "Log Time"
        grdILLog(0, 3) = "Arrives"
        grdILLog(0, 4) = "Departs"
        grdILLog(0, 5) = "Res Status"
        grdILLog(0, 6) = "RoomType"


        'Make all the columns sortable
        grdILLog.AllowSorting = AllowSortingEnum.SingleColumn
        grdILLog.ShowSortPosition = ShowSortPositionEnum.TextAndGlyph

    End Sub

    ''' <summary>
    ''' Each source row lInd lands in grid row lInd + 1, so source row 0 goes to grid row 1. An
    ''' empty result leaves only the header row.
    ''' </summary>
    Private Sub PopulateLogGroupErrors()

        Dim lInd As Integer
        'Setup the grid
        Call SetupGridGroupErrors()

        lInd = 0
        ' The new query result replaces any earlier table, and Print uses it.
        mdtLog = InnPoints.IP_ResSyncGroupErrors(Me.StartDate, Me.EndDate)
        Do While lInd < mdtLog.Rows.Count
            'Add a row
            grdILLog.Rows.Add()
            grdILLog(lInd + 1, 0) = CInt(mdtLog.Rows(lInd).Item("ResID"))

            ' A null conf number is shown as text because CInt on DBNull throws. The other CInt,
            ' CDate and CStr columns have no such check, so they need non-null values.
            If IsDBNull(mdtLog.Rows(lInd).Item("CentralConfNumber")) Then
                grdILLog(lInd + 1, 1) = "Unknow"
            Else
                grdILLog(lInd + 1, 1) = CInt(mdtLog.Rows(lInd).Item("CentralConfNumber"))
            End If

            grdILLog(lInd + 1, 2) = mdtLog.Rows(lInd).Item("ErrorDesc")
            grdILLog(lInd + 1, 3) = CDate(mdtLog.Rows(lInd).Item("ArrivalDate"))
            grdILLog(lInd + 1, 4) = CDate(mdtLog.Rows(lInd).Item("DepartureDate"))
            grdILLog(lInd + 1, 5) = CDate(mdtLog.Rows(lInd).Item("GArrDate"))
            grdILLog(lInd + 1, 6) = CDate(mdtLog.Rows(lInd).Item("GDepDate"))
            ' Room counts are copied without conversion, so each cell keeps whatever type the
            ' query returns.
            grdILLog(lInd + 1, 7) = mdtLog.Rows(lInd).Item("NumberRoomsReserved")
            grdILLog(lInd + 1, 8) = mdtLog.Rows(lInd).Item("NumberRoomsAllocated")
            grdILLog(lInd + 1, 9) = CStr(mdtLog.Rows(lInd).Item("ResStatus"))
            grdILLog(lInd + 1, 10) = CStr(mdtLog.Rows(lInd).Item("RoomType"))
            lInd = lInd + 1
        Loop
    End Sub

    ''' <summary>
    ''' Uses the same row mapping as PopulateLogGroupErrors, writing source row lInd to grid row
    ''' lInd + 1 under the 7-column layout.
    ''' </summary>
    Private Sub PopulateLog()

        Dim lInd As Integer
        'Setup the grid
        Call SetupGrid()

        lInd = 0
        ' This table replaces mdtLog, and in Mode 1 it is what Print sends to RefreshReport.
        mdtLog = InnPoints.IP_ResSyncErrorLogGrid(Me.StartDate, Me.EndDate)
        Do While lInd < mdtLog.Rows.Count
            'Add a row
            grdILLog.Rows.Add()
            grdILLog(lInd + 1, 0) = CInt(mdtLog.Rows(lInd).Item("ResID"))
            grdILLog(lInd + 1, 1) = mdtLog.Rows(lInd).Item("ErrorDesc")

            ' DBNull.Value is a single shared instance, so this reference test behaves like
            ' IsDBNull.
            If mdtLog.Rows(lInd).Item("LogTime") IsNot Convert.DBNull Then
                grdILLog(lInd + 1, 2) = CDate(mdtLog.Rows(lInd).Item("LogTime"))
            Else
                ' Column 2 can then hold either a Date or this string.
                grdILLog(lInd + 1, 2) = "None"
            End If

            grdILLog(lInd + 1, 3) = CDate(mdtLog.Rows(lInd).Item("ArrivalDate"))
            grdILLog(lInd + 1, 4) = CDate(mdtLog.Rows(lInd).Item("DepartureDate"))
            grdILLog(lInd + 1, 5) = CStr(mdtLog.Rows(lInd).Item("ResStatus"))
            grdILLog(lInd + 1, 6) = CStr(mdtLog.Rows(lInd).Item("RoomType"))
            lInd = lInd + 1
        Loop
    End Sub

    ''' <summary>
    ''' Setting DialogResult lets a caller that used ShowDialog tell Cancel from OK.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' Leaving the button restores the _G image, and entering it shows the _B image, both taken
        ' from picture boxes on frmSAM_pic.
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        ' Entering the button shows the _B image, and MouseLeave switches back to _G.
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        ' The OK button uses the same _G/_B hover swap as Cancel.
        pbOK.Image = frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' Closes the form with OK; the grid content is not read or returned here.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        ' The Print button uses the same _B/_G hover swap.
        pbPrint.Image = frmSAM_pic.pbPrint_B.Image
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = frmSAM_pic.pbPrint_G.Image
    End Sub

    ''' <summary>
    ''' Each click creates a new report and passes it mdtLog. The report method must match the table
    ''' shape Load produced: RefreshReport for the Mode 1 log and RefreshReportGroup for Mode 2
    ''' group errors.
    ''' </summary>
    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click

        Select Case Me.Mode
            Case 1
                Dim TW_Report As New TW_SyncErrorLogRep

                TW_Report.RefreshReport(mdtLog)
                ' Only the local reference is dropped, and the form keeps mdtLog for later prints.
                TW_Report = Nothing

            Case 2
                Dim TW_Report As New TW_SyncErrorLogRep

                TW_Report.RefreshReportGroup(mdtLog)
                TW_Report = Nothing
        End Select


    End Sub
End Class
