' Shows reservation sync errors in a sortable grid dialog, in one of two layouts picked by Mode.
' The caller sets StartDate, EndDate and Mode before the form loads. On Load, Mode 1 builds a
' seven-column layout filled from PG_ResSyncErrorLogGrid, and Mode 2 builds an eleven-column group
' layout filled from PG_ResSyncGroupErrors. The fetched DataTable stays in mdtLog so that Print
' can hand those same rows to the report, again choosing by Mode. OK and Cancel only set
' DialogResult and close, and the mouse handlers swap the button images.
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business.Pegasus

Public Class frm_PG_SyncLog
    ''' <summary>
    ''' Holds the table last fetched by PopulateLog or PopulateLogGroupErrors, and pbPrint_Click
    ''' reads it later. If Mode is neither 1 nor 2, it stays the empty table created here, and Print
    ''' then does nothing either.
    ''' </summary>
    Private mdtLog As New DataTable
    ''' <summary>
    ''' StartDate and EndDate go unchanged to the business query, and nothing here checks that the
    ''' start comes before the end.
    ''' </summary>
    Private mStartDate As Date
    Private mEndDate As Date

    ''' <summary>
    ''' Mode 1 selects the per-reservation error log and Mode 2 selects group errors. Any other
    ''' value leaves the grid unbuilt and empty.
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
    ''' Mode and the dates are read only here, so they must be set before the form is shown, because
    ''' Load runs once per form instance.
    ''' </summary>
    Private Sub frm_PG_SyncLog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case mMode
            Case 1
                Call PopulateLog()
            Case 2
                Call PopulateLogGroupErrors()
        End Select
    End Sub

    ''' <summary>
    ''' Clears the grid and lays out eleven columns with only the header row, so data rows are
    ''' appended after row 0. The column indices here must match the ones PopulateLogGroupErrors
    ''' writes to.
    ''' </summary>
    Private Sub SetupGridGroupErrors()

        Me.grdGRLog.Clear()
        With Me.grdGRLog

            .Cols.Count = 11
            .Rows.Count = 1

            .Item(0, 0) = "Res ID"
            .Item(0, 1) = "Conf #"
            .Item(0, 2) = "Error Desc"
            .Item(0, 3) = "Res Arr Date"
            .Item(0, 4) = "Res Dep Date"
            .Item(0, 5) = "Grp Arr Date"
            .Item(0, 6) = "Grp Dep Date"
            .Item(0, 7) = "Rms Reserved"
            .Item(0, 8) = "Rms Allocated"
            .Item(0, 9) = "Res Status"
            .Item(0, 10) = "Room Type"

            ' TextAlignFixed centres the header captions, and TextAlign below sets how data cells
            ' sit: text left, dates centred, room counts right.
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(7).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(9).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(10).TextAlignFixed = TextAlignEnum.CenterCenter

            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .Cols(2).TextAlign = TextAlignEnum.LeftCenter
            .Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .Cols(4).TextAlign = TextAlignEnum.CenterCenter
            .Cols(5).TextAlign = TextAlignEnum.CenterCenter
            .Cols(6).TextAlign = TextAlignEnum.CenterCenter
            .Cols(7).TextAlign = TextAlignEnum.RightCenter
            .Cols(8).TextAlign = TextAlignEnum.RightCenter
            .Cols(9).TextAlign = TextAlignEnum.LeftCenter
            .Cols(10).TextAlign = TextAlignEnum.LeftCenter

            ' Room type is shown in a fixed-width font.
            .Cols(10).Style.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0)
            ' The column bound passed here is Cols.Count - 1, which is 10 in this layout, so this
            ' call has to come after the column count is set.
            Call PaintGrid(Me.grdGRLog, 0, 0, 0, Me.grdGRLog.Cols.Count - 1, -1, -1, -1, -1)

            .Cols(0).Width = 50
            .Cols(1).Width = 100
            .Cols(2).Width = 100
            .Cols(3).Width = 100
            .Cols(4).Width = 100
            .Cols(5).Width = 100
            .Cols(6).Width = 100
            .Cols(7).Width = 100
            .Cols(8).Width = 100
            .Cols(9).Width = 100
            .Cols(10).Width = 100

            ' These formats only show on cells that hold Date values, which is why the populate
            ' code writes the four date columns with CDate.
            .Cols(3).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(4).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(5).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(6).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat

            .AllowSorting = AllowSortingEnum.SingleColumn
            .ShowSortPosition = ShowSortPositionEnum.Both
        End With
    End Sub

    ''' <summary>
    ''' Lays out the seven-column Mode 1 grid. Its column indices must match the ones PopulateLog
    ''' writes to.
    ''' </summary>
    Private Sub SetupGrid()

        Me.grdGRLog.Clear()
        With Me.grdGRLog

            .Cols.Count = 7
            .Rows.Count = 1

            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter

            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            .Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .Cols(4).TextAlign = TextAlignEnum.CenterCenter
            .Cols(5).TextAlign = TextAlignEnum.CenterCenter
            .Cols(6).TextAlign = TextAlignEnum.LeftCenter

            .Cols(6).Style.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0)
            ' This runs after the column count is set, so the bound of Cols.Count - 1 here is 6.
            Call PaintGrid(Me.grdGRLog, 0, 0, 0, Me.grdGRLog.Cols.Count - 1, -1, -1, -1, -1)

            .Cols(0).Width = 80
            .Cols(1).Width = 205
            .Cols(2).Width = 100
            .Cols(3).Width = 100
            .Cols(4).Width = 100
            .Cols(5).Width = 80
            .Cols(6).Width = 95

            ' Only Arrives and Departs get the short date format, and the Log Time column is given
            ' no format.
            .Cols(3).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(4).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat

            .Item(0, 0) = "Conf#"
            .Item(0, 1) = "Error?"
            .Item(0, 2) = "Log Time"
            .Item(0, 3) = "Arrives"
            .Item(0, 4) = "Departs"
            .Item(0, 5) = "Res Status"
            .Item(0, 6) = "RoomType"

            .AllowSorting = AllowSortingEnum.SingleColumn
            .ShowSortPosition = ShowSortPositionEnum.Both
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds the group-error layout and then fills it. Each table row i goes to grid row i + 1
    ''' because row 0 holds the headers, so table row 0 lands on grid row 1.
    ''' </summary>
    Private Sub PopulateLogGroupErrors()
        Dim intCount As Integer

        Call SetupGridGroupErrors()

        intCount = 0

        ' This replaces mdtLog, so a later Print sends exactly these rows to the report.
        mdtLog = PG_ResSyncGroupErrors(StartDate, EndDate)
        ' An empty result runs no passes, which leaves only the header row.
        Do While intCount < mdtLog.Rows.Count
            Me.grdGRLog.Rows.Add()
            ' ResID goes through CInt without a DBNull check, so a null value there would raise an
            ' exception and stop the fill partway.
            Me.grdGRLog.Item(intCount + 1, 0) = CInt(mdtLog.Rows(intCount)("ResID"))
            ' A missing confirmation number is shown as the literal text "Unknow", so this column
            ' can hold both text and integers.
            If IsDBNull(mdtLog.Rows(intCount)("CentralConfNumber")) Then
                Me.grdGRLog.Item(intCount + 1, 1) = "Unknow"
            Else
                Me.grdGRLog.Item(intCount + 1, 1) = CInt(mdtLog.Rows(intCount)("CentralConfNumber"))
            End If
            Me.grdGRLog.Item(intCount + 1, 2) = mdtLog.Rows(intCount)("ErrorDesc")
            ' These dates are written as Date values, so the column format applies and they sort
            ' as dates.
            Me.grdGRLog.Item(intCount + 1, 3) = CDate(mdtLog.Rows(intCount)("ArrivalDate"))
            Me.grdGRLog.Item(intCount + 1, 4) = CDate(mdtLog.Rows(intCount)("DepartureDate"))
            Me.grdGRLog.Item(intCount + 1, 5) = CDate(mdtLog.Rows(intCount)("GArrDate"))
            Me.grdGRLog.Item(intCount + 1, 6) = CDate(mdtLog.Rows(intCount)("GDepDate"))
            ' The room counts are copied without conversion, so a DBNull reaches the cell as it
            ' is.
            Me.grdGRLog.Item(intCount + 1, 7) = mdtLog.Rows(intCount)("NumberRoomsReserved")
            Me.grdGRLog.Item(intCount + 1, 8) = mdtLog.Rows(intCount)("NumberRoomsAllocated")
            ' CStr on a DBNull value raises an exception, so ResStatus and RoomType are expected
            ' to be present in every row.
            Me.grdGRLog.Item(intCount + 1, 9) = CStr(mdtLog.Rows(intCount)("ResStatus"))
            Me.grdGRLog.Item(intCount + 1, 10) = CStr(mdtLog.Rows(intCount)("RoomType"))
            intCount = intCount + 1
        Loop
    End Sub

    ''' <summary>
    ''' Follows the same steps as PopulateLogGroupErrors, but uses the seven-column layout and the
    ''' per-reservation query, again with table row i going to grid row i + 1.
    ''' </summary>
    Private Sub PopulateLog()
        Dim intCount As Integer

        Call SetupGrid()

        intCount = 0

        mdtLog = PG_ResSyncErrorLogGrid(StartDate, EndDate)
        Do While intCount < mdtLog.Rows.Count
            Me.grdGRLog.Rows.Add()
            Me.grdGRLog.Item(intCount + 1, 0) = CInt(mdtLog.Rows(intCount)("ResID"))
            Me.grdGRLog.Item(intCount + 1, 1) = mdtLog.Rows(intCount)("ErrorDesc")
            ' DBNull.Value is a single shared instance, so a reference comparison is enough to
            ' detect a null. A missing log time shows the text "None" instead of a date.
            If mdtLog.Rows(intCount)("LogTime") IsNot Convert.DBNull Then
                Me.grdGRLog.Item(intCount + 1, 2) = CDate(mdtLog.Rows(intCount)("LogTime"))
            Else
                Me.grdGRLog.Item(intCount + 1, 2) = "None"
            End If
            Me.grdGRLog.Item(intCount + 1, 3) = CDate(mdtLog.Rows(intCount)("ArrivalDate"))
            Me.grdGRLog.Item(intCount + 1, 4) = CDate(mdtLog.Rows(intCount)("DepartureDate"))
            Me.grdGRLog.Item(intCount + 1, 5) = CStr(mdtLog.Rows(intCount)("ResStatus"))
            Me.grdGRLog.Item(intCount + 1, 6) = CStr(mdtLog.Rows(intCount)("RoomType"))
            intCount = intCount + 1
        Loop
    End Sub

    ''' <summary>
    ''' The dialog result is set before closing so that a caller using ShowDialog receives Cancel.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' The hover handlers copy images from frmSAM_pic's picture boxes, with the G images on
        ' leave and the B images on enter, for each of the three buttons.
        Me.pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        Me.pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        Me.pbOK.Image = frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        Me.pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub

    ''' <summary>
    ''' Nothing on this form reads the grid when OK is pressed, so OK and Cancel differ only in the
    ''' DialogResult they return.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = frmSAM_pic.pbPrint_B.Image
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = frmSAM_pic.pbPrint_G.Image
    End Sub

    ''' <summary>
    ''' A new report object is created on every click, and it is given mdtLog rather than the grid,
    ''' so any sort the user applied in the grid is not passed along.
    ''' </summary>
    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        Dim rep As New BelroVan.Business.TW_SyncErrorLogRep()

        ' This branches on Mode just as Load does, so the report method always matches the layout
        ' of the table that was fetched.
        Select Case Mode
            Case 1
                rep.RefreshReport(mdtLog)
            Case 2
                rep.RefreshReportGroup(mdtLog)
        End Select
    End Sub
End Class
