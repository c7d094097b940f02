''' <summary>
''' Shows reservation sync errors for a date range in the grdSyLog grid and can print the same rows.
''' The caller sets StartDate, EndDate and Mode before the form loads. On Load, Mode 1 builds the
''' seven-column log layout and fills it from SY_ResSyncErrorLogGrid, while Mode 2 builds the
''' eleven-column group layout and fills it from SY_ResSyncGroupErrors. Each populate routine keeps
''' the query result in mdtLog, which pbPrint_Click later hands to the report routine matching Mode.
''' </summary>
Public Class frm_SYSyncLog
    ''' <summary>
    ''' Holds the last query result so printing reuses the rows that were loaded. It starts as an
    ''' empty table rather than Nothing, so it still has a value when Load ran no query.
    ''' </summary>
    Private mdtLog As New DataTable
    ''' <summary>
    ''' The date range is passed unchanged to both queries. If it is never set, it keeps the Date
    ''' default of 1 January 0001.
    ''' </summary>
    Private mStartDate As Date
    Private mEndDate As Date
    ''' <summary>
    ''' Selects the layout, the query and the report: 1 is the per-reservation error log and 2 is
    ''' group errors. The default 0 matches neither.
    ''' </summary>
    Private mMode As Integer

    ''' <summary>
    ''' Read only when the form loads, so changing it after the form is shown does not run the query
    ''' again.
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


    ''' <summary>
    ''' Load reads the backing field and Print reads this property, so both see the same value.
    ''' </summary>
    Public Property Mode() As Integer
        Get
            Return mMode
        End Get
        Set(ByVal value As Integer)
            mMode = value
        End Set
    End Property


    Private Sub frm_SYSyncLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Any other value leaves the grid untouched and mdtLog still empty.
        Select Case mMode

            Case 1
                PopulateLog()
            Case 2
                PopulateLogGroupErrors()
        End Select

    End Sub


    Private Sub SetupGridGroupErrors()


        ' Clearing the grid and resetting it to a single row drops any earlier layout and data.
        ' Row 0 is left as the header row, and the populate loop writes below it.
        grdSyLog.Clear()
        grdSyLog.Cols.Count = 11
        grdSyLog.Rows.Count = 1

        ' The header order must match the column indices used in PopulateLogGroupErrors.
        grdSyLog(0, 0) = "Res ID"
        grdSyLog(0, 1) = "Conf #"
        grdSyLog(0, 2) = "Error Desc"
        grdSyLog(0, 3) = "Res Arr Date"
        grdSyLog(0, 4) = "Res Dep Date"
        grdSyLog(0, 5) = "Grp Arr Date"
        grdSyLog(0, 6) = "Grp Dep Date"
        grdSyLog(0, 7) = "Rms Reserved"
        grdSyLog(0, 8) = "Rms Allocated"
        grdSyLog(0, 9) = "Res Status"
        grdSyLog(0, 10) = "Room Type"


        ' TextAlignFixed sets alignment for the header cells, and the TextAlign block below sets
        ' it for the data cells.
        grdSyLog.Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(7).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(8).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(9).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(10).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        grdSyLog.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdSyLog.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdSyLog.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdSyLog.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(7).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        grdSyLog.Cols(8).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        grdSyLog.Cols(9).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdSyLog.Cols(10).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        ' Room type is shown in a fixed-width font.
        grdSyLog.Cols(10).Style.Font = New System.Drawing.Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, 0)
        ' PaintGrid is passed row 0 and columns 0 through the last index, which is 10 for this
        ' eleven-column layout.
        PaintGrid(grdSyLog, 0, 0, 0, grdSyLog.Cols.Count - 1, -1, -1, -1, -1)

        grdSyLog.Cols(0).Width = 50
        grdSyLog.Cols(1).Width = 100
        grdSyLog.Cols(2).Width = 100
        grdSyLog.Cols(3).Width = 100
        grdSyLog.Cols(4).Width = 100
        grdSyLog.Cols(5).Width = 100
        grdSyLog.Cols(6).Width = 100
        grdSyLog.Cols(7).Width = 100
        grdSyLog.Cols(8).Width = 100
        grdSyLog.Cols(9).Width = 100
        grdSyLog.Cols(10).Width = 100

        ' Columns 3 to 6 hold the reservation and group arrival and departure dates.
        grdSyLog.Cols(3).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdSyLog.Cols(4).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdSyLog.Cols(5).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdSyLog.Cols(6).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat

        ' Sorting reorders only the grid rows and leaves mdtLog alone, because the grid is filled
        ' by copying values. A print therefore keeps the query order.
        grdSyLog.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.Free
        grdSyLog.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Both

    End Sub

    Private Sub SetupGrid()


        grdSyLog.Clear()
        ' Seven columns here, against eleven in the group layout. PopulateLog writes indices 0 to
        ' 6.
        grdSyLog.Cols.Count = 7
        grdSyLog.Rows.Count = 1

        grdSyLog.Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        grdSyLog.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdSyLog.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdSyLog.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSyLog.Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdSyLog.Cols(6).Style.Font = New System.Drawing.Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, 0)
        PaintGrid(grdSyLog, 0, 0, 0, grdSyLog.Cols.Count - 1, -1, -1, -1, -1)

        grdSyLog.Cols(0).Width = 80
        grdSyLog.Cols(1).Width = 205
        grdSyLog.Cols(2).Width = 100
        grdSyLog.Cols(3).Width = 100
        grdSyLog.Cols(4).Width = 100
        grdSyLog.Cols(5).Width = 80
        grdSyLog.Cols(6).Width = 95


        ' Only Arrives and Departs get the short date format. Log Time has no format, so its Date
        ' values show in the grid's default form.
        grdSyLog.Cols(3).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdSyLog.Cols(4).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat

        grdSyLog(0, 0) = "Conf#"
        grdSyLog(0, 1) = "Error?"
        grdSyLog(0, 2) = "Log Time"
        grdSyLog(0, 3) = "Arrives"
        grdSyLog(0, 4) = "Departs"
        grdSyLog(0, 5) = "Res Status"
        grdSyLog(0, 6) = "RoomType"

        grdSyLog.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.Free
        grdSyLog.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Both

    End Sub

    Private Sub PopulateLogGroupErrors()

        ' The layout must be built first because it resets the grid to the single header row that
        ' the loop appends after.
        SetupGridGroupErrors()

        Dim i As Integer = 0

        mdtLog = BelroVan.Business.SynXis.SY_ResSyncGroupErrors(StartDate, EndDate)

        ' Data row i goes to grid row i + 1, below the header. For example, three result rows
        ' leave the grid with Rows.Count 4, and result row 0 appears in grid row 1.
        Do While i < mdtLog.Rows.Count

            ' Rows.Add appends at the end, so the new row's index is i + 1, the index written
            ' below.
            grdSyLog.Rows.Add()
            ' CInt needs ResID to be non-null. A DBNull would throw and stop the filling of every
            ' later row.
            grdSyLog(i + 1, 0) = CInt(mdtLog.Rows(i)("ResID"))

            ' A missing confirmation number is shown as the text "Unknow", so this column mixes
            ' strings and integers.
            If IsDBNull(mdtLog.Rows(i)("CentralConfNumber")) Then
                grdSyLog(i + 1, 1) = "Unknow"
            Else
                grdSyLog(i + 1, 1) = CInt(mdtLog.Rows(i)("CentralConfNumber"))
            End If

            grdSyLog(i + 1, 2) = mdtLog.Rows(i)("ErrorDesc")
            ' These four date fields must not be null, because CDate throws on DBNull. Each value
            ' is stored as a Date, so the column format applies.
            grdSyLog(i + 1, 3) = CDate(mdtLog.Rows(i)("ArrivalDate"))
            grdSyLog(i + 1, 4) = CDate(mdtLog.Rows(i)("DepartureDate"))
            grdSyLog(i + 1, 5) = CDate(mdtLog.Rows(i)("GArrDate"))
            grdSyLog(i + 1, 6) = CDate(mdtLog.Rows(i)("GDepDate"))
            ' The room counts are copied without conversion, so a null here does not throw the way
            ' the CInt, CDate and CStr columns would.
            grdSyLog(i + 1, 7) = mdtLog.Rows(i)("NumberRoomsReserved")
            grdSyLog(i + 1, 8) = mdtLog.Rows(i)("NumberRoomsAllocated")
            grdSyLog(i + 1, 9) = CStr(mdtLog.Rows(i)("ResStatus"))
            grdSyLog(i + 1, 10) = CStr(mdtLog.Rows(i)("RoomType"))
            i = i + 1

        Loop

    End Sub


    Private Sub PopulateLog()

        ' The layout must be built before filling, for the same reason as in the group version.
        SetupGrid()

        Dim i As Integer = 0

        mdtLog = BelroVan.Business.SynXis.SY_ResSyncErrorLogGrid(StartDate, EndDate)

        Do While i < mdtLog.Rows.Count

            grdSyLog.Rows.Add()
            ' ResID, ArrivalDate, DepartureDate, ResStatus and RoomType are converted directly, so
            ' any of them being DBNull throws.
            grdSyLog(i + 1, 0) = CInt(mdtLog.Rows(i)("ResID"))
            grdSyLog(i + 1, 1) = mdtLog.Rows(i)("ErrorDesc")

            ' LogTime is the only column here with a null check. A null shows "None", and any
            ' other value is stored as a Date.
            If mdtLog.Rows(i)("LogTime") IsNot System.Convert.DBNull Then
                grdSyLog(i + 1, 2) = CDate(mdtLog.Rows(i)("LogTime"))
            Else
                grdSyLog(i + 1, 2) = "None"
            End If

            grdSyLog(i + 1, 3) = CDate(mdtLog.Rows(i)("ArrivalDate"))
            grdSyLog(i + 1, 4) = CDate(mdtLog.Rows(i)("DepartureDate"))
            grdSyLog(i + 1, 5) = CStr(mdtLog.Rows(i)("ResStatus"))
            grdSyLog(i + 1, 6) = CStr(mdtLog.Rows(i)("RoomType"))
            i = i + 1

        Loop

    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        ' Setting DialogResult lets a caller using ShowDialog read the outcome. OK and Cancel
        ' differ only in this value.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Each button swaps between the _G and _B images taken from frmSAM_pic: enter shows _B and
    ''' leave restores _G.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = frmSAM_pic.pbPrint_B.Image
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = frmSAM_pic.pbPrint_G.Image
    End Sub

    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click

        ' Uses the same Mode as Load so that the report routine matches the columns in mdtLog. Any
        ' other Mode prints nothing.
        Select Case Mode


            Case 1

                ' Each click creates a new report object and gives it the loaded table rather than
                ' the grid contents.
                Dim repSyncLogError As New BelroVan.Business.Sy_SyncErrorLogRep

                repSyncLogError.RefreshReport(mdtLog)

            Case 2


                Dim repSyncLogError As New BelroVan.Business.Sy_SyncErrorLogRep

                ' The group routine receives the table from SY_ResSyncGroupErrors, with its room
                ' count and group date columns.
                repSyncLogError.RefreshReportGroup(mdtLog)


        End Select

    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub
End Class
