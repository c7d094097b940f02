' Shows a date-ranged reservation sync log in one FlexGrid, using one of two layouts chosen by
' Mode when the form loads. Mode 1 fetches the error log and builds a seven-column grid. Mode 2
' fetches group errors and builds an eleven-column grid. Each populate routine first rebuilds the
' grid layout, then fetches the table into mdtLog and copies it row by row. Print hands that same
' table to the report method for the current Mode. StartDate, EndDate and Mode must be set before
' the form is shown, because only Load reads them.
Imports C1.Win.C1FlexGrid
Public Class frm_ILSyncLog

    ''' <summary>
    ''' Holds the table from the last populate call; the print handler reuses it, so the report gets
    ''' exactly the rows the grid shows.
    ''' </summary>
    Dim mdtLog As New DataTable
    Dim mStartDate As Date
    ''' <summary>
    ''' Lower bound passed to both business queries; it is read only during Load, so changing it
    ''' later does not refresh the grid.
    ''' </summary>
    Public Property StartDate() As Date
        Get
            Return mStartDate
        End Get
        Set(ByVal Value As Date)
            mStartDate = Value
        End Set
    End Property
    Dim mEndDate As Date
    Public Property EndDate() As Date
        Get
            Return mEndDate
        End Get
        Set(ByVal Value As Date)
            mEndDate = Value
        End Set
    End Property

    Dim mMode As Integer
    ''' <summary>
    ''' 1 selects the error log layout and 2 the group error layout; any other value leaves the grid
    ''' as designed and makes Print do nothing.
    ''' </summary>
    Public Property Mode() As Integer
        Get
            Return mMode
        End Get
        Set(ByVal Value As Integer)
            mMode = Value
        End Set
    End Property


    Private Sub frm_ILSyncLog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'popluate grid
        Select Case mMode
            Case 1
                Call PopulateLog()
            Case 2
                Call PopulateLogGroupErrors()
        End Select


    End Sub
    Private Sub SetupGridGroupErrors()
        ' Clearing and setting Rows.Count to 1 drops old data and keeps only header row 0, so data
        ' rows later land at index 1 and up.
        grdILLog.Clear()
        grdILLog.Cols.Count = 11
        grdILLog.Rows.Count = 1

        grdILLog.Item(0, 0) = "Res ID"
        grdILLog.Item(0, 1) = "Conf #"
        grdILLog.Item(0, 2) = "Error Desc"
        grdILLog.Item(0, 3) = "Res Arr Date"
        grdILLog.Item(0, 4) = "Res Dep Date"
        grdILLog.Item(0, 5) = "Grp Arr Date"
        grdILLog.Item(0, 6) = "Grp Dep Date"
        grdILLog.Item(0, 7) = "Rms Reserved"
        grdILLog.Item(0, 8) = "Rms Allocated"
        grdILLog.Item(0, 9) = "Res Status"
        grdILLog.Item(0, 10) = "Room Type"

        ' TextAlignFixed sets alignment for the fixed header row; the TextAlign settings below
        ' apply to the data cells.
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
        ' Column 10 (room type) gets a fixed-pitch font so its codes line up vertically.
        grdILLog.Cols(10).Style.Font = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        ' Runs after the column count is set, so the passed column range 0 to Cols.Count - 1 (0 to
        ' 10 here) exists.
        PaintGrid(grdILLog, 0, 0, 0, grdILLog.Cols.Count - 1, -1, -1, -1, -1)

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


        ' Columns 3 to 6 are the reservation and group arrival and departure dates; they take the
        ' short date format from the shared date settings.
        grdILLog.Cols(3).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdILLog.Cols(4).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdILLog.Cols(5).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdILLog.Cols(6).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
        ' sort response grid
        grdILLog.AllowSorting = AllowSortingEnum.SingleColumn
        grdILLog.ShowSortPosition = ShowSortPositionEnum.Both


    End Sub
    Private Sub SetupGrid()
        grdILLog.Clear()
        ' Same build order as the group layout, but with seven columns; here the header captions
        ' are written after the paint and width steps.
        grdILLog.Cols.Count = 7
        grdILLog.Rows.Count = 1


        grdILLog.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILLog.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter


        grdILLog.Cols(0).TextAlign = TextAlignEnum.LeftCenter
        grdILLog.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdILLog.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdILLog.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdILLog.Cols(4).TextAlign = TextAlignEnum.CenterCenter
        grdILLog.Cols(5).TextAlign = TextAlignEnum.CenterCenter

        grdILLog.Cols(6).TextAlign = TextAlignEnum.LeftCenter
        ' Column 6 (room type) gets the same fixed-pitch font as in the group layout.
        grdILLog.Cols(6).Style.Font = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        PaintGrid(grdILLog, 0, 0, 0, grdILLog.Cols.Count - 1, -1, -1, -1, -1)

        grdILLog.Cols(0).Width = 80
        grdILLog.Cols(1).Width = 205
        grdILLog.Cols(2).Width = 100
        grdILLog.Cols(3).Width = 100
        grdILLog.Cols(4).Width = 100
        grdILLog.Cols(5).Width = 80
        grdILLog.Cols(6).Width = 95

        grdILLog.Item(0, 0) = "Conf#"
        grdILLog.Item(0, 1) = "Error?"
        grdILLog.Item(0, 2) = "Log Time"
        grdILLog.Item(0, 3) = "Arrives"
        grdILLog.Item(0, 4) = "Departs"
        grdILLog.Item(0, 5) = "Res Status"
        grdILLog.Item(0, 6) = "RoomType"

        ' sort log grid
        grdILLog.AllowSorting = AllowSortingEnum.SingleColumn
        grdILLog.ShowSortPosition = ShowSortPositionEnum.Both



    End Sub

    Private Sub PopulateLogGroupErrors()
        'setup grid
        Call SetupGridGroupErrors()
        ' rowIdx indexes the DataTable; the matching grid row is rowIdx + 1 because row 0 is the
        ' header. For example, a three-row table fills grid rows 1 to 3 and leaves Rows.Count at
        ' 4.
        Dim rowIdx As Integer = 0

        'populate grid
        mdtLog = BelroVan.Business.InnLink.IL_ResSyncGroupErrors(StartDate, EndDate)

        While rowIdx < mdtLog.Rows.Count()
            ' Appends one row at the end; since the grid started with only the header, the new row
            ' is always rowIdx + 1.
            grdILLog.Rows.Add()
            grdILLog.Item(rowIdx + 1, 0) = CInt(mdtLog.Rows.Item(rowIdx).Item("ResID"))
            ' A null conference number shows as placeholder text, so column 1 can hold both
            ' integers and strings, which affects how it sorts.
            If IsDBNull(mdtLog.Rows.Item(rowIdx).Item("CentralConfNumber")) Then
                grdILLog.Item(rowIdx + 1, 1) = "Unknow"
            Else
                grdILLog.Item(rowIdx + 1, 1) = CInt(mdtLog.Rows.Item(rowIdx).Item("CentralConfNumber"))
            End If
            grdILLog.Item(rowIdx + 1, 2) = mdtLog.Rows.Item(rowIdx).Item("ErrorDesc")
            ' Only CentralConfNumber is null-checked here; a DBNull in any of the four date fields
            ' or in ResID makes CType or CInt throw InvalidCastException.
            grdILLog.Item(rowIdx + 1, 3) = CType(mdtLog.Rows.Item(rowIdx).Item("ArrivalDate"), Date).ToShortDateString
            grdILLog.Item(rowIdx + 1, 4) = CType(mdtLog.Rows.Item(rowIdx).Item("DepartureDate"), Date).ToShortDateString
            grdILLog.Item(rowIdx + 1, 5) = CType(mdtLog.Rows.Item(rowIdx).Item("GArrDate"), Date).ToShortDateString
            grdILLog.Item(rowIdx + 1, 6) = CType(mdtLog.Rows.Item(rowIdx).Item("GDepDate"), Date).ToShortDateString
            ' Room counts are copied raw and right-aligned by the setup.
            grdILLog.Item(rowIdx + 1, 7) = mdtLog.Rows.Item(rowIdx).Item("NumberRoomsReserved")
            grdILLog.Item(rowIdx + 1, 8) = mdtLog.Rows.Item(rowIdx).Item("NumberRoomsAllocated")
            grdILLog.Item(rowIdx + 1, 9) = CType(mdtLog.Rows.Item(rowIdx).Item("ResStatus"), String)
            grdILLog.Item(rowIdx + 1, 10) = CType(mdtLog.Rows.Item(rowIdx).Item("RoomType"), String)
            rowIdx = rowIdx + 1
        End While

    End Sub
    Private Sub PopulateLog()
        'setup grid
        Call SetupGrid()
        Dim rowIdx As Integer = 0

        'populate grid
        mdtLog = BelroVan.Business.InnLink.IL_ResSyncErrorLogGrid(StartDate, EndDate)

        While rowIdx < mdtLog.Rows.Count()
            grdILLog.Rows.Add()
            ' ResID goes through CInt, so a null value here throws instead of showing a
            ' placeholder.
            grdILLog.Item(rowIdx + 1, 0) = CInt(mdtLog.Rows.Item(rowIdx).Item("ResID"))
            grdILLog.Item(rowIdx + 1, 1) = mdtLog.Rows.Item(rowIdx).Item("ErrorDesc")
            ' DBNull.Value is a single shared instance, so the reference test with IsNot detects a
            ' null LogTime; such rows show "None".
            If mdtLog.Rows.Item(rowIdx).Item("LogTime") IsNot Convert.DBNull Then
                grdILLog.Item(rowIdx + 1, 2) = CType(mdtLog.Rows.Item(rowIdx).Item("LogTime"), Date)
            Else
                grdILLog.Item(rowIdx + 1, 2) = "None"
            End If
            grdILLog.Item(rowIdx + 1, 3) = CType(mdtLog.Rows.Item(rowIdx).Item("ArrivalDate"), Date).ToShortDateString
            grdILLog.Item(rowIdx + 1, 4) = CType(mdtLog.Rows.Item(rowIdx).Item("DepartureDate"), Date).ToShortDateString
            grdILLog.Item(rowIdx + 1, 5) = CType(mdtLog.Rows.Item(rowIdx).Item("ResStatus"), String)
            grdILLog.Item(rowIdx + 1, 6) = CType(mdtLog.Rows.Item(rowIdx).Item("RoomType"), String)
            rowIdx = rowIdx + 1
        End While

    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        ' DialogResult is set before Close so a caller using ShowDialog receives Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' Hover handlers swap in images held on frmSAM_pic: the _B image on enter and the _G image
        ' on leave.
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
    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' The form edits no data, so OK and Cancel differ only in the DialogResult the caller
        ' reads.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub


    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = frmSAM_pic.pbPrint_B.Image
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = frmSAM_pic.pbPrint_G.Image
    End Sub

    Private Sub pbPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        ' Each click creates a new report object and passes the cached mdtLog: RefreshReport for
        ' Mode 1 and RefreshReportGroup for Mode 2.
        Select Case Mode
            Case 1
                'regular 
                Dim objTW As New BelroVan.Business.TW_SyncErrorLogRep

                objTW.RefreshReport(mdtLog)

            Case 2
                Dim objTW As New BelroVan.Business.TW_SyncErrorLogRep
                objTW.RefreshReportGroup(mdtLog)

        End Select
    End Sub
End Class
