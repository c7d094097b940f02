' Shows reservation sync log entries for a date range in one FlexGrid, using one of two column
' layouts picked by Mode. The caller sets StartDate, EndDate and Mode before the form loads. Load
' then runs PopulateLog for Mode 1 or PopulateLogGroupErrors for Mode 2. Each of these rebuilds
' the grid columns and copies rows from a DataTable returned by a business-layer call. That
' DataTable stays in mdtLog, so the Print button can pass the same data to a report method chosen
' by the same Mode. OK and Cancel only set DialogResult and close, and the mouse handlers swap
' button images for hover feedback.
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business.Globals
Imports BelroVan.Business.EZ_Yield

Public Class frm_EYSyncLog
    ''' <summary>
    ''' Holds the DataTable that was last loaded, shared by the populate methods and pbPrint_Click.
    ''' It starts empty, so if no populate method runs it still refers to a valid table with no
    ''' rows.
    ''' </summary>
    Private mdtLog As DataTable = New DataTable
    Private mStartDate As DateTime
    Private mEndDate As DateTime
    ''' <summary>
    ''' Only the values 1 and 2 are acted on. With any other value, Load fills nothing and Print
    ''' does nothing, because neither Select Case has an Else branch.
    ''' </summary>
    Private mMode As Integer


    ''' <summary>
    ''' StartDate and EndDate are passed unchanged to the data calls and are read only during Load.
    ''' Changing them after the form is shown does not reload the grid.
    ''' </summary>
    Public Property StartDate() As DateTime
        Get
            Return mStartDate
        End Get
        Set(ByVal value As DateTime)
            mStartDate = value
        End Set
    End Property


    Public Property EndDate() As DateTime
        Get
            Return mEndDate
        End Get
        Set(ByVal value As DateTime)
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

    Private Sub frm_EYSyncLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Mode is read once here, so it must be set before Show or ShowDialog. Each branch builds
        ' its own column layout before it fills rows.
        Select Case mMode
            Case 1
                PopulateLog()
            Case 2
                PopulateLogGroupErrors()
        End Select
    End Sub

    ''' <summary>
    ''' Clear followed by Rows.Count = 1 leaves only the fixed header row 0, which drops any earlier
    ''' data rows. PopulateLogGroupErrors can therefore add rows starting at index 1. Eleven columns
    ''' are created to match the eleven titles and the fields read per row.
    ''' </summary>
    Private Sub SetupGridGroupErrors()
        grdILLog.Clear()
        grdILLog.Cols.Count = 11
        grdILLog.Rows.Count = 1

        'Column Titles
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

        'Center Justify
        grdILLog.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        ' TextAlignFixed sets the alignment of header cells only. The TextAlign block below sets
        ' the alignment of the data cells in the same columns.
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

        ' Text columns are left-aligned, date columns centered, and the two room-count columns (7
        ' and 8) right-aligned.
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
        ' Room Type values are shown in a monospaced font.
        grdILLog.Cols(10).Style.Font = New Font("Courier New", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        ' PaintGrid receives header row 0 across columns 0 to Cols.Count - 1, which is 0 to 10
        ' here. It runs after the column count is set so that the range covers every column.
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

        ' The four date columns, covering both the reservation dates and the group dates, get the
        ' short date format. The format only takes effect when a cell holds a Date value.
        grdILLog.Cols(3).Format = VM_Date.VM_DateInfo.dtShortFormat
        grdILLog.Cols(4).Format = VM_Date.VM_DateInfo.dtShortFormat
        grdILLog.Cols(5).Format = VM_Date.VM_DateInfo.dtShortFormat
        grdILLog.Cols(6).Format = VM_Date.VM_DateInfo.dtShortFormat

        ' Clicking a header sorts the grid rows in place. This reorders only the grid, not mdtLog,
        ' so a printed report keeps the DataTable's order.
        grdILLog.AllowSorting = AllowSortingEnum.SingleColumn
        grdILLog.ShowSortPosition = ShowSortPositionEnum.Flexed

    End Sub

    ''' <summary>
    ''' Builds the seven-column layout for Mode 1. As in SetupGridGroupErrors, Clear and Rows.Count
    ''' = 1 leave only the header row before rows are added.
    ''' </summary>
    Private Sub SetupGrid()
        grdILLog.Clear()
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
        ' The RoomType column uses a monospaced font.
        grdILLog.Cols(6).Style.Font = New Font("Courier New", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        ' PaintGrid covers header row 0 across columns 0 to 6 here.
        PaintGrid(grdILLog, 0, 0, 0, grdILLog.Cols.Count - 1, -1, -1, -1, -1)

        grdILLog.Cols(0).Width = 80
        grdILLog.Cols(1).Width = 205
        grdILLog.Cols(2).Width = 100
        grdILLog.Cols(3).Width = 100
        grdILLog.Cols(4).Width = 100
        grdILLog.Cols(5).Width = 80
        grdILLog.Cols(6).Width = 95

        ' Only Arrives and Departs get the short date format. Log Time (column 2) has no format
        ' set, and it can hold either a Date or the text "None".
        grdILLog.Cols(3).Format = VM_Date.VM_DateInfo.dtShortFormat
        grdILLog.Cols(4).Format = VM_Date.VM_DateInfo.dtShortFormat

        ' The header titles are written after Clear, so setting them last still works; Clear does
        ' not run again afterward.
        grdILLog(0, 0) = "Conf#"
        grdILLog(0, 1) = "Error?"
        grdILLog(0, 2) = "Log Time"
        grdILLog(0, 3) = "Arrives"
        grdILLog(0, 4) = "Departs"
        grdILLog(0, 5) = "Res Status"
        grdILLog(0, 6) = "RoomType"

        grdILLog.AllowSorting = AllowSortingEnum.SingleColumn
        grdILLog.ShowSortPosition = ShowSortPositionEnum.Flexed

    End Sub

    ''' <summary>
    ''' Table row i is written to grid row i + 1 because row 0 is the header. For example, a result
    ''' of 3 rows grows the grid from 1 to 4 rows and fills rows 1 to 3. An empty result leaves only
    ''' the header.
    ''' </summary>
    Private Sub PopulateLogGroupErrors()
        SetupGridGroupErrors()

        Dim intCurrentRow As Integer = 0
        mdtLog = EY_ResSyncGroupErrors(StartDate, EndDate)

        Do While intCurrentRow < mdtLog.Rows.Count
            grdILLog.Rows.Add()
            ' Among the fields read in this loop, CentralConfNumber is the only one checked for
            ' DBNull.
            grdILLog(intCurrentRow + 1, 0) = CInt(mdtLog.Rows(intCurrentRow).Item("ResID"))

            ' When the conf number is DBNull, the cell gets a text placeholder instead of an
            ' Integer, so this column can mix text and numbers.
            If IsDBNull(mdtLog.Rows(intCurrentRow).Item("CentralConfNumber")) Then
                grdILLog(intCurrentRow + 1, 1) = "Unknow"
            Else
                grdILLog(intCurrentRow + 1, 1) = CInt(mdtLog.Rows(intCurrentRow).Item("CentralConfNumber"))
            End If

            grdILLog(intCurrentRow + 1, 2) = mdtLog.Rows(intCurrentRow).Item("ErrorDesc")

            ' The dates are stored as Date values, so the column format applies.
            grdILLog(intCurrentRow + 1, 3) = CDate(mdtLog.Rows(intCurrentRow).Item("ArrivalDate"))
            grdILLog(intCurrentRow + 1, 4) = CDate(mdtLog.Rows(intCurrentRow).Item("DepartureDate"))
            grdILLog(intCurrentRow + 1, 5) = CDate(mdtLog.Rows(intCurrentRow).Item("GArrDate"))
            grdILLog(intCurrentRow + 1, 6) = CDate(mdtLog.Rows(intCurrentRow).Item("GDepDate"))
            ' The room counts are copied as returned, with no conversion, and displayed
            ' right-aligned because of the column setup.
            grdILLog(intCurrentRow + 1, 7) = mdtLog.Rows(intCurrentRow).Item("NumberRoomsReserved")
            grdILLog(intCurrentRow + 1, 8) = mdtLog.Rows(intCurrentRow).Item("NumberRoomsAllocated")
            ' CStr turns ResStatus and RoomType into strings before they are placed in the grid.
            grdILLog(intCurrentRow + 1, 9) = CStr(mdtLog.Rows(intCurrentRow).Item("ResStatus"))
            grdILLog(intCurrentRow + 1, 10) = CStr(mdtLog.Rows(intCurrentRow).Item("RoomType"))

            intCurrentRow = intCurrentRow + 1
        Loop
    End Sub

    ''' <summary>
    ''' Fills the Mode 1 layout using the same row offset as PopulateLogGroupErrors: table row i
    ''' goes to grid row i + 1. The fetched table replaces mdtLog, so a later Print uses this
    ''' result.
    ''' </summary>
    Private Sub PopulateLog()
        SetupGrid()
        Dim intCurrentRow As Integer = 0
        mdtLog = EY_ResSyncErrorLogGrid(StartDate, EndDate)
        Do While intCurrentRow < mdtLog.Rows.Count
            grdILLog.Rows.Add()
            grdILLog(intCurrentRow + 1, 0) = CInt(mdtLog.Rows(intCurrentRow).Item("ResID"))
            grdILLog(intCurrentRow + 1, 1) = mdtLog.Rows(intCurrentRow).Item("ErrorDesc")
            ' Convert.DBNull is the DBNull.Value singleton, so this reference comparison is the
            ' same check as IsDBNull. A missing log time shows as the text "None".
            If mdtLog.Rows(intCurrentRow).Item("LogTime") IsNot Convert.DBNull Then
                grdILLog(intCurrentRow + 1, 2) = CDate(mdtLog.Rows(intCurrentRow).Item("LogTime"))
            Else
                grdILLog(intCurrentRow + 1, 2) = "None"
            End If
            ' The arrival and departure values pass through CDate so that the short date format on
            ' columns 3 and 4 applies.
            grdILLog(intCurrentRow + 1, 3) = CDate(mdtLog.Rows(intCurrentRow).Item("ArrivalDate"))
            grdILLog(intCurrentRow + 1, 4) = CDate(mdtLog.Rows(intCurrentRow).Item("DepartureDate"))
            grdILLog(intCurrentRow + 1, 5) = CStr(mdtLog.Rows(intCurrentRow).Item("ResStatus"))
            grdILLog(intCurrentRow + 1, 6) = CStr(mdtLog.Rows(intCurrentRow).Item("RoomType"))

            intCurrentRow = intCurrentRow + 1
        Loop

    End Sub

    '-------------------------------------------------------------------------------
    '   Description: Terminates Dialog, allowing change in data
    '-------------------------------------------------------------------------------
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        ' The caller reads DialogResult after ShowDialog returns to tell Cancel from OK.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '-------------------------------------------------------------------------------
    '   Description: Sets images for Cancel Button at MouseLeave event
    '-------------------------------------------------------------------------------
    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' The "_G" image from the "frmSAM_pics" set is restored on leave, and the "_B" image is
        ' shown on enter. The OK and Print buttons use the same pairing.
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    '-------------------------------------------------------------------------------
    '   Description: Sets images for Cancel Button at MouseEnter event
    '-------------------------------------------------------------------------------
    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    '-------------------------------------------------------------------------------
    '   Description: Sets images for OK Button at MouseLeave event
    '-------------------------------------------------------------------------------
    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub
    '-------------------------------------------------------------------------------
    '   Description: Sets images for OK Button at MouseEnter event
    '-------------------------------------------------------------------------------
    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    '-------------------------------------------------------------------------------
    '   Description: Saves the changes and terminates Dialog
    '-------------------------------------------------------------------------------
    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' Sets DialogResult to OK and closes. No other work happens on this path in this form.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        ' A new report object is created on each click. It receives mdtLog as loaded, so any
        ' sorting done in the grid is not reflected. Mode 1 calls RefreshReport and Mode 2 calls
        ' RefreshReportGroup, matching the layout that was filled at Load.
        Select Case Mode
            Case 1
                Dim rep As New Business.TW_SyncErrorLogRep()
                rep.RefreshReport(mdtLog)
            Case 2
                Dim rep As New Business.TW_SyncErrorLogRep()
                rep.RefreshReportGroup(mdtLog)
        End Select
    End Sub

End Class
