' Shows the reservation sync error log for a date range in a flex grid, either as individual error
' records or grouped error records. The caller sets StartDate, EndDate and Mode before the form
' loads. Load then picks the matching populate method, which rebuilds the grid layout, fetches a
' DataTable from TwoWay and copies each row into the grid below the heading row. The fetched table
' stays in mdtLog so Print can send the same rows to the report in the matching layout. OK and
' Cancel only set the dialog result and close, and the mouse handlers swap button images on hover.
Imports BelroVan.Business

Partial Public Class frm_MRSyncLog

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'local db variables
    Private mdtLog As New DataTable
    ''' <summary>
    ''' These two dates are passed unchanged to the TwoWay queries. Load reads them, so they must be
    ''' set before the form is first shown.
    ''' </summary>
    Private mStartDate As Date
    Private mEndDate As Date
    ''' <summary>
    ''' Only 1 and 2 are handled. With any other value Load fills nothing and Print calls no report
    ''' method.
    ''' </summary>
    Private mMode As Integer            '1 = Individual Errors      '2 = Grouped Errors (by confirmation number)

    Public Property StartDate() As Date
        Get
            StartDate = mStartDate
        End Get
        Set(ByVal Value As Date)
            mStartDate = Value
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            EndDate = mEndDate
        End Get
        Set(ByVal Value As Date)
            mEndDate = Value
        End Set
    End Property

    Public Property Mode() As Integer
        Get
            Mode = mMode
        End Get
        Set(ByVal Value As Integer)
            mMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Load fires once, before the form is first displayed. Changing StartDate, EndDate or Mode
    ''' after that does not refresh the grid.
    ''' </summary>
    Private Sub frm_MRSyncLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Select Case mMode
            Case 1          '**** Individual Error Records
                PopulateLog()
            Case 2          '**** Grouped Error Records
                PopulateLogGroupErrors()
        End Select

    End Sub

    ''' <summary>
    ''' Rebuilds the grid for the grouped layout with 11 columns and keeps only row 0 for the
    ''' headings. The populate code then appends one grid row per data row.
    ''' </summary>
    Private Sub SetupGridGroupErrors()

        With grdTWLog
            .Clear()
            .Cols.Count = 11
            .Rows.Count = 1
            ' Set the heading values 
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

            ' Set the TextAlignFixed property so that each heading is center aligned 
            .Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(7).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(8).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(9).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(10).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(7).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Cols(8).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Cols(9).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(10).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

            ' A fixed-width font keeps room type codes lined up character by character down the
            ' column.
            .Cols(10).Style.Font = New Font("Courier New", 9, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))

            ' Paints row 0 from column 0 to the last column. The column count must be set first,
            ' because the last index is taken from Cols.Count, which is 10 here.
            PaintGrid(grdTWLog, 0, 0, 0, .Cols.Count - 1, -1, -1, -1, -1)

            ' Set the width of the columns 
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

            ' These formats apply only to Date values. The populate code stores these columns as
            ' Date values, so they display and sort as dates.
            .Cols(3).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(4).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(5).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(6).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat

            ' Clicking a heading sorts on that one column. The sort position indicator stays
            ' hidden.
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Off
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds the grid for the individual layout with 7 columns and a single heading row.
    ''' Headings are written after the widths and formats here, which works because Clear has
    ''' already run.
    ''' </summary>
    Private Sub SetupGrid()

        With grdTWLog
            .Clear()
            .Cols.Count = 7
            .Rows.Count = 1

            .Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

            ' Courier New is used for the room type column, as in the grouped layout.
            .Cols(6).Style.Font = New Font("Courier New", 9, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))

            PaintGrid(grdTWLog, 0, 0, 0, .Cols.Count - 1, -1, -1, -1, -1)

            .Cols(0).Width = 80
            .Cols(1).Width = 205
            .Cols(2).Width = 100
            .Cols(3).Width = 100
            .Cols(4).Width = 100
            .Cols(5).Width = 80
            .Cols(6).Width = 95

            ' Only Arrives and Departs get the short date format. Log Time has no format, and rows
            ' without a log time hold text in that column instead of a Date.
            .Cols(3).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(4).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat

            .Item(0, 0) = "Conf#"
            .Item(0, 1) = "Error?"
            .Item(0, 2) = "Log Time"
            .Item(0, 3) = "Arrives"
            .Item(0, 4) = "Departs"
            .Item(0, 5) = "Res Status"
            .Item(0, 6) = "RoomType"

            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Off


        End With

    End Sub

    ''' <summary>
    ''' Setup must run before the loop, because it resets Rows.Count to 1 and would drop any rows
    ''' added earlier. Table row i lands in grid row i + 1 because row 0 holds the headings. For
    ''' example, 3 table rows fill grid rows 1 to 3 and leave Rows.Count at 4.
    ''' </summary>
    Private Sub PopulateLogGroupErrors()
        Dim i As Integer = 0

        SetupGridGroupErrors()

        ' Replaces mdtLog with the grouped query result for the current date range.
        mdtLog = TwoWay.TW_ResSyncGroupErrors(StartDate, EndDate)

        For i = 0 To mdtLog.Rows.Count - 1
            grdTWLog.Rows.Add()

            ' Only CentralConfNumber is tested for DBNull. The other converted columns must hold
            ' values, because CInt, CDate and CStr throw InvalidCastException on DBNull and the
            ' loop would stop with some rows already added.
            grdTWLog.Item(i + 1, 0) = CInt(mdtLog.Rows(i).Item("ResID"))

            If IsDBNull(mdtLog.Rows(i).Item("CentralConfNumber")) Then
                ' A missing confirmation number shows placeholder text, so this column can mix
                ' integers and strings.
                grdTWLog.Item(i + 1, 1) = "Unknow"
            Else
                grdTWLog.Item(i + 1, 1) = CInt(mdtLog.Rows(i).Item("CentralConfNumber"))
            End If
            grdTWLog.Item(i + 1, 2) = mdtLog.Rows(i).Item("ErrorDesc")
            grdTWLog.Item(i + 1, 3) = CDate(mdtLog.Rows(i).Item("ArrivalDate"))
            grdTWLog.Item(i + 1, 4) = CDate(mdtLog.Rows(i).Item("DepartureDate"))
            grdTWLog.Item(i + 1, 5) = CDate(mdtLog.Rows(i).Item("GArrDate"))
            grdTWLog.Item(i + 1, 6) = CDate(mdtLog.Rows(i).Item("GDepDate"))
            ' Room counts are copied without conversion, so they keep whatever type the query
            ' returned. The right alignment set in setup suits numeric values.
            grdTWLog.Item(i + 1, 7) = mdtLog.Rows(i).Item("NumberRoomsReserved")
            grdTWLog.Item(i + 1, 8) = mdtLog.Rows(i).Item("NumberRoomsAllocated")
            grdTWLog.Item(i + 1, 9) = CStr(mdtLog.Rows(i).Item("ResStatus"))
            grdTWLog.Item(i + 1, 10) = CStr(mdtLog.Rows(i).Item("RoomType"))
        Next

    End Sub

    ''' <summary>
    ''' Same flow as the grouped version, using the individual-record query and the 7-column layout.
    ''' Setup runs first for the same reason: it resets the row count.
    ''' </summary>
    Private Sub PopulateLog()
        Dim i As Integer = 0

        SetupGrid()

        ' Replaces mdtLog with the individual error rows for the current date range.
        mdtLog = TwoWay.TW_ResSyncErrorLogGrid(StartDate, EndDate)

        For i = 0 To mdtLog.Rows.Count - 1
            grdTWLog.Rows.Add()

            grdTWLog.Item(i + 1, 0) = CInt(mdtLog.Rows(i).Item("ResID"))
            grdTWLog.Item(i + 1, 1) = mdtLog.Rows(i).Item("ErrorDesc")
            ' The value is compared by reference with the DBNull singleton. A missing log time
            ' becomes text rather than a Date.
            If Not mdtLog.Rows(i).Item("LogTime") Is System.Convert.DBNull Then
                grdTWLog.Item(i + 1, 2) = CDate(mdtLog.Rows(i).Item("LogTime"))
            Else
                grdTWLog.Item(i + 1, 2) = "None"
            End If

            grdTWLog.Item(i + 1, 3) = CDate(mdtLog.Rows(i).Item("ArrivalDate"))
            grdTWLog.Item(i + 1, 4) = CDate(mdtLog.Rows(i).Item("DepartureDate"))
            grdTWLog.Item(i + 1, 5) = CStr(mdtLog.Rows(i).Item("ResStatus"))
            grdTWLog.Item(i + 1, 6) = CStr(mdtLog.Rows(i).Item("RoomType"))
        Next

    End Sub

    Private Sub pbCancel_Click(sender As System.Object, e As System.EventArgs) Handles pbCancel.Click

        ' A caller using ShowDialog reads this value to tell Cancel from OK.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub pbCancel_MouseLeave(sender As System.Object, e As System.EventArgs) Handles pbCancel.MouseLeave
        ' On mouse leave, the button gets the image from frmSAM_pic.pbCancel_G. Mouse enter sets
        ' the _B image, and each button pair below follows the same pattern.
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(sender As System.Object, e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub


    Private Sub pbOK_MouseLeave(sender As System.Object, e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(sender As System.Object, e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub

    ''' <summary>
    ''' The form saves nothing, so OK and Cancel differ only in the DialogResult returned to the
    ''' caller.
    ''' </summary>
    Private Sub pbOK_Click(sender As System.Object, e As System.EventArgs) Handles pbOK.Click

        DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub


    Private Sub pbPrint_MouseEnter(sender As System.Object, e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = frmSAM_pic.pbPrint_B.Image
    End Sub

    Private Sub pbPrint_MouseLeave(sender As System.Object, e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = frmSAM_pic.pbPrint_G.Image
    End Sub

    ''' <summary>
    ''' Builds the report from mdtLog rather than from the grid. Sorting the grid by clicking a
    ''' heading therefore does not change the rows passed to the report.
    ''' </summary>
    Private Sub pbPrint_Click(sender As System.Object, e As System.EventArgs) Handles pbPrint.Click
        Dim RepObj As TW_SyncErrorLogRep

        RepObj = New TW_SyncErrorLogRep

        ' The report method is chosen by Mode so it matches the columns Load fetched. The
        ' individual layout has 7 columns and the grouped layout has 11.
        Select Case Mode
            Case 1          '**** Individual Error Records
                RepObj.RefreshReport(mdtLog)
            Case 2          '**** Grouped Error Records
                RepObj.RefreshReportGroup(mdtLog)
        End Select

    End Sub

End Class
