' Shows sync error records for a date range in a grid, in one of two layouts chosen by Mode. The
' caller sets StartDate, EndDate and Mode before showing the form. The Load handler then builds
' the matching columns and copies rows from a DataTable returned by TwoWay. Mode 1 gives the
' seven-column reservation log and mode 2 the eleven-column group error list. The fetched table
' stays in mdtLog so the print button can hand the same rows to a report. The buttons swap hover
' images from frmSAM_pic and close the form with OK or Cancel.
Imports BelroVan.Business

Public Class frm_EXSyncLog
    Private mStartDate As Date
    Private mEndDate As Date
    ''' <summary>
    ''' Shared by the populate routines and pbPrint_Click. If Mode is neither 1 nor 2 it stays an
    ''' empty table, and nothing reads it.
    ''' </summary>
    Private mdtLog As New DataTable
    ''' <summary>
    ''' A value of 1 selects the log layout and 2 the group error layout. Any other value leaves the
    ''' grid unbuilt, and Print does nothing.
    ''' </summary>
    Private mMode As Integer
    
    ''' <summary>
    ''' StartDate and EndDate are passed straight to the TwoWay query in Load. Values set after the
    ''' form has loaded do not change the rows shown.
    ''' </summary>
    Public Property StartDate() As Date
        Get
            Return mStartDate
        End Get
        Set(ByVal value As Date)
            mStartDate = value
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            Return mEndDate
        End Get
        Set(ByVal value As Date)
            mEndDate = value
        End Set
    End Property
    Public Property Mode() As Integer
        Get
            Return mMode
        End Get
        Set(ByVal value As Integer)
            mMode = value
        End Set
    End Property
    Private Sub frm_EXSyncLog_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Mode is read once here, so changing it after Load only affects which report Print
        ' chooses.
        Select Case mMode
            Case 1
                PopulateLog()
            Case 2
                PopulateLogGroupErrors()
        End Select

    End Sub

    ''' <summary>
    ''' Clear and a row count of 1 leave only the fixed header row. The eleven column indexes here
    ''' must match the indexes PopulateLogGroupErrors writes to: reservation and group dates in 3 to
    ''' 6, and room counts in 7 and 8.
    ''' </summary>
    Private Sub SetupGridGroupErrors()
        grdTWLog.Clear()
        grdTWLog.Cols.Count = 11
        grdTWLog.Rows.Count = 1

        grdTWLog(0, 0) = "Res ID"
        grdTWLog(0, 1) = "Conf #"
        grdTWLog(0, 2) = "Error Desc"
        grdTWLog(0, 3) = "Res Arr Date"
        grdTWLog(0, 4) = "Res Dep Date"
        grdTWLog(0, 5) = "Grp Arr Date"
        grdTWLog(0, 6) = "Grp Dep Date"
        grdTWLog(0, 7) = "Rms Reserved"
        grdTWLog(0, 8) = "Rms Allocated"
        grdTWLog(0, 9) = "Res Status"
        grdTWLog(0, 10) = "Room Type"

        grdTWLog.Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(7).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(8).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(9).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(10).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        grdTWLog.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdTWLog.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdTWLog.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdTWLog.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        ' Right alignment for the two room-count columns, which hold numbers.
        grdTWLog.Cols(7).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        grdTWLog.Cols(8).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        grdTWLog.Cols(9).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdTWLog.Cols(10).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

        ' A monospaced font for the room type column, so codes of equal length line up.
        grdTWLog.Cols(10).Style.Font = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, Nothing)

        ' Passed Cols.Count - 1, so this call must come after the column count is set; with eleven
        ' columns that value is 10.
        PaintGrid(grdTWLog, 0, 0, 0, grdTWLog.Cols.Count - 1, -1, -1, -1, -1)

        grdTWLog.Cols(0).Width = 50
        grdTWLog.Cols(1).Width = 100
        grdTWLog.Cols(2).Width = 100
        grdTWLog.Cols(3).Width = 100
        grdTWLog.Cols(4).Width = 100
        grdTWLog.Cols(5).Width = 100
        grdTWLog.Cols(6).Width = 100
        grdTWLog.Cols(7).Width = 100
        grdTWLog.Cols(8).Width = 100
        grdTWLog.Cols(9).Width = 100

        grdTWLog.Cols(10).Width = 100


        ' The four date columns use the shared short date format. Columns 3 and 4 hold the
        ' reservation dates and 5 and 6 the group dates.
        grdTWLog.Cols(3).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdTWLog.Cols(4).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdTWLog.Cols(5).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdTWLog.Cols(6).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat

        ' Single-column sorting reorders only the grid rows, not mdtLog, because each cell value
        ' is copied in separately.
        grdTWLog.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdTWLog.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Always
    End Sub

    ''' <summary>
    ''' Same approach as SetupGridGroupErrors but with seven columns. Here the header captions are
    ''' written after PaintGrid and the column widths.
    ''' </summary>
    Private Sub SetupGrid()

        grdTWLog.Clear()
        grdTWLog.Cols.Count = 7
        grdTWLog.Rows.Count = 1

        grdTWLog.Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        grdTWLog.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdTWLog.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdTWLog.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWLog.Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

        ' Column 6 is the room type column in this layout, so it gets the monospaced font.
        grdTWLog.Cols(6).Style.Font = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, Nothing)

        PaintGrid(grdTWLog, 0, 0, 0, grdTWLog.Cols.Count - 1, -1, -1, -1, -1)

        grdTWLog.Cols(0).Width = 80
        grdTWLog.Cols(1).Width = 205
        grdTWLog.Cols(2).Width = 100
        grdTWLog.Cols(3).Width = 100
        grdTWLog.Cols(4).Width = 100
        grdTWLog.Cols(5).Width = 80
        grdTWLog.Cols(6).Width = 95

        ' Only the arrival and departure columns are date formatted. Log time in column 2 has no
        ' format set here.
        grdTWLog.Cols(3).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdTWLog.Cols(4).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat

        grdTWLog(0, 0) = "Conf#"
        grdTWLog(0, 1) = "Error?"
        grdTWLog(0, 2) = "Log Time"
        grdTWLog(0, 3) = "Arrives"
        grdTWLog(0, 4) = "Departs"
        grdTWLog(0, 5) = "Res Status"
        grdTWLog(0, 6) = "RoomType"

        grdTWLog.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdTWLog.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Always
    End Sub

    ''' <summary>
    ''' Each data row iX becomes grid row iX + 1, because row 0 is the header. For example, the
    ''' third record (iX = 2) lands in grid row 3. Rows.Add runs first so that index exists before
    ''' any cell is written.
    ''' </summary>
    Private Sub PopulateLogGroupErrors()
        SetupGridGroupErrors()
        Dim iX As Integer = 0

        mdtLog = TwoWay.TW_ResSyncGroupErrors(StartDate, EndDate)

        While iX < mdtLog.Rows.Count
            grdTWLog.Rows.Add()
            grdTWLog(iX + 1, 0) = CInt(mdtLog.Rows(iX).Item("ResID"))
            ' A null central confirmation number shows a text placeholder, so column 1 can mix
            ' integers and strings.
            If IsDBNull(mdtLog.Rows(iX).Item("CentralConfNumber")) Then
                grdTWLog(iX + 1, 1) = "Unknow"
            Else
                grdTWLog(iX + 1, 1) = CInt(mdtLog.Rows(iX).Item("CentralConfNumber"))
            End If

            grdTWLog(iX + 1, 2) = mdtLog.Rows(iX).Item("ErrorDesc")
            ' These conversions have no null check, so a DBNull in any date, status or room type
            ' column raises an exception and stops filling partway.
            grdTWLog(iX + 1, 3) = CDate(mdtLog.Rows(iX).Item("ArrivalDate"))
            grdTWLog(iX + 1, 4) = CDate(mdtLog.Rows(iX).Item("DepartureDate"))
            grdTWLog(iX + 1, 5) = CDate(mdtLog.Rows(iX).Item("GArrDate"))
            grdTWLog(iX + 1, 6) = CDate(mdtLog.Rows(iX).Item("GDepDate"))
            ' Room counts are copied as raw column values, with no conversion.
            grdTWLog(iX + 1, 7) = mdtLog.Rows(iX).Item("NumberRoomsReserved")
            grdTWLog(iX + 1, 8) = mdtLog.Rows(iX).Item("NumberRoomsAllocated")
            grdTWLog(iX + 1, 9) = CStr(mdtLog.Rows(iX).Item("ResStatus"))
            grdTWLog(iX + 1, 10) = CStr(mdtLog.Rows(iX).Item("RoomType"))
            iX += 1
        End While
    End Sub

    ''' <summary>
    ''' Follows the same pattern as PopulateLogGroupErrors but uses the seven-column layout and a
    ''' different TwoWay query.
    ''' </summary>
    Private Sub PopulateLog()
        SetupGrid()
        Dim iX As Integer = 0

        mdtLog = TwoWay.TW_ResSyncErrorLogGrid(StartDate, EndDate)

        While iX < mdtLog.Rows.Count
        
            grdTWLog.Rows.Add()
            grdTWLog(iX + 1, 0) = CInt(mdtLog.Rows(iX).Item("ResID"))
            grdTWLog(iX + 1, 1) = mdtLog.Rows(iX).Item("ErrorDesc")
            ' The DBNull check compares by reference against the DBNull singleton. A null log time
            ' is shown as the text None instead of a date.
            If mdtLog.Rows(iX).Item("LogTime") IsNot System.Convert.DBNull Then
                grdTWLog(iX + 1, 2) = CDate(mdtLog.Rows(iX).Item("LogTime"))
            Else
                grdTWLog(iX + 1, 2) = "None"
            End If
            grdTWLog(iX + 1, 3) = CDate(mdtLog.Rows(iX).Item("ArrivalDate"))
            grdTWLog(iX + 1, 4) = CDate(mdtLog.Rows(iX).Item("DepartureDate"))
            grdTWLog(iX + 1, 5) = CStr(mdtLog.Rows(iX).Item("ResStatus"))
            grdTWLog(iX + 1, 6) = CStr(mdtLog.Rows(iX).Item("RoomType"))
            iX += 1
        End While
    End Sub

    ''' <summary>
    ''' Sets DialogResult before Close, so a caller using ShowDialog receives Cancel.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' The hover images come from another form's picture boxes. The _B image is shown on enter and
    ''' the _G image on leave; the OK and Print buttons follow the same pattern.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub

    ''' <summary>
    ''' Sets DialogResult before Close, so a caller using ShowDialog receives OK.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub
    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = frmSAM_pic.pbPrint_B.Image
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = frmSAM_pic.pbPrint_G.Image
    End Sub

    ''' <summary>
    ''' Prints from mdtLog, the table fetched at load, rather than from the grid. The report
    ''' therefore keeps the original row order whatever sorting the user applied. Mode picks the
    ''' group or non-group report method to match the layout shown.
    ''' </summary>
    Private Sub pbPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbPrint.Click
        Select Case Mode
            Case 1
                Dim rep As New TW_SyncErrorLogRep()
                rep.RefreshReport(mdtLog)

            Case 2
                Dim rep As New TW_SyncErrorLogRep()
                rep.RefreshReportGroup(mdtLog)

        End Select
    End Sub

End Class
