' Shows reservation sync error records for a caller-chosen date range in a grid, with a print
' button that sends the same records to a report. The caller sets StartDate, EndDate and Mode
' before the form loads. On load, Mode 1 builds a seven-column error log grid and Mode 2 builds an
' eleven-column group error grid. Each populate method rebuilds the grid layout, fetches a
' DataTable from GenaRes and copies table row i into grid row i + 1. The table stays in mdtLog so
' that printing reuses the loaded rows instead of querying again.
Imports BelroVan.Business
Imports BelroVan.Business.Globals

Public Class frm_GRSyncLog
    ''' <summary>
    ''' Holds the table fetched at load; it is shared between the populate methods and pbPrint_Click
    ''' and starts as an empty table until one of them replaces it.
    ''' </summary>
    Dim mdtLog As New DataTable
    ''' <summary>
    ''' The range is passed unchanged to both GenaRes queries, so it must be set before the form is
    ''' shown.
    ''' </summary>
    Private mStartDate As Date
    Private mEndDate As Date
    ''' <summary>
    ''' Only 1 and 2 are acted on, both at load and at print.
    ''' </summary>
    Private mMode As Integer

    Public Property StartDate() As Date
        Set(ByVal value As Date)
            mStartDate = value
        End Set
        Get
            Return mStartDate
        End Get
    End Property

    Public Property EndDate() As Date
        Set(ByVal value As Date)
            mEndDate = value
        End Set
        Get
            Return mEndDate
        End Get
    End Property

    Public Property Mode() As Integer
        Set(ByVal value As Integer)
            mMode = value
        End Set
        Get
            Return mMode
        End Get
    End Property

    Private Sub frm_GRSyncLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' With any other value, including the default 0, neither setup method runs, so the grid
        ' keeps its designer layout and printing does nothing.
        Select Case mMode
            Case 1
                PopulateLog()
            Case 2
                PopulateLogGroupErrors()
        End Select
    End Sub

    Private Sub SetupGridGroupErrors()
        ' Clear followed by Rows.Count = 1 leaves only the header row, so each populate pass
        ' starts empty and appends its rows after it.
        grdGRLog.Clear()
        grdGRLog.Cols.Count = 11
        grdGRLog.Rows.Count = 1

        grdGRLog(0, 0) = "Res ID"
        grdGRLog(0, 1) = "Conf #"
        grdGRLog(0, 2) = "Error Desc"
        grdGRLog(0, 3) = "Res Arr Date"
        grdGRLog(0, 4) = "Res Dep Date"
        grdGRLog(0, 5) = "Grp Arr Date"
        grdGRLog(0, 6) = "Grp Dep Date"
        grdGRLog(0, 7) = "Rms Reserved"
        grdGRLog(0, 8) = "Rms Allocated"
        grdGRLog(0, 9) = "Res Status"
        grdGRLog(0, 10) = "Room Type"

        ' Header cells are all centred, while data alignment varies by column: dates centred, room
        ' counts right-aligned, text left-aligned.
        grdGRLog.Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(7).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(8).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(9).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(10).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        grdGRLog.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdGRLog.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdGRLog.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdGRLog.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(7).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        grdGRLog.Cols(8).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        grdGRLog.Cols(9).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdGRLog.Cols(10).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

        ' The room type column uses a fixed-width font.
        grdGRLog.Cols(10).Style.Font = New System.Drawing.Font("Courier New", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        ' This runs after Cols.Count is set, so Cols.Count - 1 is 10 here and 6 in SetupGrid.
        PaintGrid(grdGRLog, 0, 0, 0, grdGRLog.Cols.Count - 1, -1, -1, -1, -1)

        grdGRLog.Cols(0).Width = 50
        grdGRLog.Cols(1).Width = 100
        grdGRLog.Cols(2).Width = 100
        grdGRLog.Cols(3).Width = 100
        grdGRLog.Cols(4).Width = 100
        grdGRLog.Cols(5).Width = 100
        grdGRLog.Cols(6).Width = 100
        grdGRLog.Cols(7).Width = 100
        grdGRLog.Cols(8).Width = 100
        grdGRLog.Cols(9).Width = 100
        grdGRLog.Cols(10).Width = 100

        grdGRLog.Cols(3).Format = VM_Date.VM_DateInfo.dtShortFormat
        grdGRLog.Cols(4).Format = VM_Date.VM_DateInfo.dtShortFormat
        grdGRLog.Cols(5).Format = VM_Date.VM_DateInfo.dtShortFormat
        grdGRLog.Cols(6).Format = VM_Date.VM_DateInfo.dtShortFormat

        ' Sorting reorders only the grid rows; mdtLog keeps the query order, so a printout follows
        ' the query order and not the on-screen sort.
        grdGRLog.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdGRLog.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Both

    End Sub
    ''' <summary>
    ''' Follows the same reset-then-configure pattern as SetupGridGroupErrors, with seven columns;
    ''' headers are written after the widths, which is harmless because Clear has already run.
    ''' </summary>
    Private Sub SetupGrid()
        grdGRLog.Clear()
        grdGRLog.Cols.Count = 7
        grdGRLog.Rows.Count = 1

        grdGRLog.Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        grdGRLog.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdGRLog.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdGRLog.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRLog.Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

        grdGRLog.Cols(6).Style.Font = New System.Drawing.Font("Courier New", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        PaintGrid(grdGRLog, 0, 0, 0, grdGRLog.Cols.Count - 1, -1, -1, -1, -1)

        grdGRLog.Cols(0).Width = 80
        grdGRLog.Cols(1).Width = 205
        grdGRLog.Cols(2).Width = 100
        grdGRLog.Cols(3).Width = 100
        grdGRLog.Cols(4).Width = 100
        grdGRLog.Cols(5).Width = 80
        grdGRLog.Cols(6).Width = 95

        grdGRLog(0, 0) = "Conf#"
        grdGRLog(0, 1) = "Error?"
        grdGRLog(0, 2) = "Log Time"
        grdGRLog(0, 3) = "Arrives"
        grdGRLog(0, 4) = "Departs"
        grdGRLog(0, 5) = "Res Status"
        grdGRLog(0, 6) = "RoomType"
        grdGRLog.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdGRLog.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Both

    End Sub
    ''' <summary>
    ''' Table row i lands in grid row i + 1 because row 0 is the header; for example, a three-row
    ''' table yields grid rows 1 to 3 and Rows.Count of 4.
    ''' </summary>
    Private Sub PopulateLogGroupErrors()
        SetupGridGroupErrors()
        Dim i As Integer = 0

        ' Replacing mdtLog here is what pbPrint_Click later prints in Mode 2.
        mdtLog = GenaRes.GR_ResSyncGroupErrors(StartDate, EndDate)
        While i < mdtLog.Rows.Count
            grdGRLog.Rows.Add()

            grdGRLog(i + 1, 0) = CInt(mdtLog.Rows(i)("ResID"))
            ' A null confirmation number is shown as the text "Unknow", so this column can hold
            ' both integers and text.
            If IsDBNull(mdtLog.Rows(i)("CentralConfNumber")) Then
                grdGRLog(i + 1, 1) = "Unknow"
            Else
                grdGRLog(i + 1, 1) = CInt(mdtLog.Rows(i)("CentralConfNumber"))
            End If
            grdGRLog(i + 1, 2) = mdtLog.Rows(i)("ErrorDesc")
            ' CDate on a null date column raises an exception, which stops the loop and leaves the
            ' rows already added.
            grdGRLog(i + 1, 3) = CDate(mdtLog.Rows(i)("ArrivalDate")).ToShortDateString
            grdGRLog(i + 1, 4) = CDate(mdtLog.Rows(i)("DepartureDate")).ToShortDateString
            grdGRLog(i + 1, 5) = CDate(mdtLog.Rows(i)("GArrDate")).ToShortDateString
            grdGRLog(i + 1, 6) = CDate(mdtLog.Rows(i)("GDepDate")).ToShortDateString
            ' Room counts are copied as the raw column values without conversion.
            grdGRLog(i + 1, 7) = mdtLog.Rows(i)("NumberRoomsReserved")
            grdGRLog(i + 1, 8) = mdtLog.Rows(i)("NumberRoomsAllocated")
            ' CStr on a null status or room type also raises an exception, so these columns are
            ' expected to be filled.
            grdGRLog(i + 1, 9) = CStr(mdtLog.Rows(i)("ResStatus"))
            grdGRLog(i + 1, 10) = CStr(mdtLog.Rows(i)("RoomType"))
            i += 1
        End While
    End Sub
    Private Sub PopulateLog()
        SetupGrid()
        Dim i As Integer = 0

        ' The result replaces mdtLog, which pbPrint_Click prints in Mode 1.
        mdtLog = GenaRes.GR_ResSyncErrorLogGrid(StartDate, EndDate)
        While i < mdtLog.Rows.Count
            grdGRLog.Rows.Add()

            grdGRLog(i + 1, 0) = CInt(mdtLog.Rows(i)("ResID"))
            grdGRLog(i + 1, 1) = mdtLog.Rows(i)("ErrorDesc")
            ' A null log time shows the text "None". Otherwise the full Date value is stored
            ' rather than a short date string, so the time of day is kept.
            If mdtLog.Rows(i)("LogTime") IsNot Convert.DBNull Then
                grdGRLog(i + 1, 2) = CDate(mdtLog.Rows(i)("LogTime"))
            Else
                grdGRLog(i + 1, 2) = "None"
            End If
            grdGRLog(i + 1, 3) = CDate(mdtLog.Rows(i)("ArrivalDate")).ToShortDateString
            grdGRLog(i + 1, 4) = CDate(mdtLog.Rows(i)("DepartureDate")).ToShortDateString
            grdGRLog(i + 1, 5) = CStr(mdtLog.Rows(i)("ResStatus"))
            grdGRLog(i + 1, 6) = CStr(mdtLog.Rows(i)("RoomType"))
            i += 1
        End While
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        ' Setting DialogResult before Close lets a caller that used ShowDialog see Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' Hover feedback swaps images borrowed from the picture boxes on frmSAM_pic: the _G image
        ' on leave and the _B image on enter, the same for all three buttons.
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' Returns OK to a ShowDialog caller; nothing is saved, so OK and Cancel differ only in the
        ' result they report.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = frmSAM_pic.pbPrint_B.Image
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = frmSAM_pic.pbPrint_G.Image
    End Sub

    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        ' The report method is chosen by Mode and fed the mdtLog loaded at open, so changing Mode
        ' after load would send a table of one shape to the other report method.
        Select Case Mode
            Case 1
                ' RefreshReport receives the seven-column log data from GR_ResSyncErrorLogGrid.
                Dim rptRoomplanlog As New TW_SyncErrorLogRep
                rptRoomplanlog.RefreshReport(mdtLog)
            Case 2
                Dim rptRoomplanlog As New TW_SyncErrorLogRep
                ' RefreshReportGroup receives the group error data from GR_ResSyncGroupErrors.
                rptRoomplanlog.RefreshReportGroup(mdtLog)
        End Select
    End Sub
End Class
