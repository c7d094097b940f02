' Shows the reservation sync log for a date range in one of two grid layouts, chosen by Mode. The
' caller sets StartDate, EndDate and Mode before the form loads. Load then runs one populate
' routine, which rebuilds the grid's columns and fills it from a DataTable returned by TwoWay.
' That table stays in mdtLog, so Print sends the same rows to the report method that matches the
' mode. OK and Cancel only set DialogResult and close, and the picture buttons swap images on
' hover.
Imports BelroVan.Business
Imports BelroVan.Business.Globals.VM_Date
Public Class frm_TCSyncLog

    ''' <summary>
    ''' Holds the last table fetched by a populate routine, and pbPrint_Click passes it to the
    ''' report. The grid is filled cell by cell rather than bound, so sorting the grid never
    ''' reorders these rows.
    ''' </summary>
    Private mdtLog As New DataTable
    ''' <summary>
    ''' StartDate and EndDate are passed unchanged to the TwoWay query; this form does not check
    ''' that the start comes before the end.
    ''' </summary>
    Private mStartDate As Date
    Private mEndDate As Date
    ''' <summary>
    ''' 1 selects the full sync log and 2 the group errors. It is read at load and again at print,
    ''' so it should not change in between.
    ''' </summary>
    Private mMode As Integer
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
    ''' Mode must be set before the form is shown, because it is read only here. Any value other
    ''' than 1 or 2 leaves the grid as designed and empty.
    ''' </summary>
    Private Sub frm_TCSyncLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case mMode
            Case 1
                PopulateLog()
            Case 2
                PopulateLogGroupErrors()
        End Select
    End Sub

    ''' <summary>
    ''' Clear plus Rows.Count = 1 keeps only the header row, so data rows start at index 1. The 11
    ''' column indices here must match the ones PopulateLogGroupErrors writes to.
    ''' </summary>
    Private Sub SetupGridGroupErrors()
        grdTWLog.Clear()
        grdTWLog.Cols.Count = 11
        grdTWLog.Rows.Count = 1

        grdTWLog.Item(0, 0) = "Res ID"
        grdTWLog.Item(0, 1) = "Conf #"
        grdTWLog.Item(0, 2) = "Error Desc"
        grdTWLog.Item(0, 3) = "Res Arr Date"
        grdTWLog.Item(0, 4) = "Res Dep Date"
        grdTWLog.Item(0, 5) = "Grp Arr Date"
        grdTWLog.Item(0, 6) = "Grp Dep Date"
        grdTWLog.Item(0, 7) = "Rms Reserved"
        grdTWLog.Item(0, 8) = "Rms Allocated"
        grdTWLog.Item(0, 9) = "Res Status"
        grdTWLog.Item(0, 10) = "Room Type"

        ' TextAlignFixed affects the header row, while TextAlign below affects the data cells.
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
        grdTWLog.Cols(7).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        grdTWLog.Cols(8).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        grdTWLog.Cols(9).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdTWLog.Cols(10).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

        grdTWLog.Cols(10).Style.Font = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, 0)

        ' Called after Cols.Count is set, so the column range 0 to Cols.Count - 1 covers all 11
        ' columns.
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

        ' The date format takes effect only because the populate routine stores these cells as
        ' Date values rather than text.
        grdTWLog.Cols(3).Format = VM_DateInfo.dtShortFormat
        grdTWLog.Cols(4).Format = VM_DateInfo.dtShortFormat
        grdTWLog.Cols(5).Format = VM_DateInfo.dtShortFormat
        grdTWLog.Cols(6).Format = VM_DateInfo.dtShortFormat
        ' Sorting reorders only the grid rows; mdtLog and the printed report keep the table's
        ' order.
        grdTWLog.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdTWLog.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.TextAndSymbol

    End Sub

    ''' <summary>
    ''' Builds the 7-column layout for mode 1. Unlike the group layout, header text is written after
    ''' PaintGrid and the widths.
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
        grdTWLog.Cols(6).Style.Font = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, 0)

        PaintGrid(grdTWLog, 0, 0, 0, grdTWLog.Cols.Count - 1, -1, -1, -1, -1)

        grdTWLog.Cols(0).Width = 80
        grdTWLog.Cols(1).Width = 205
        grdTWLog.Cols(2).Width = 100
        grdTWLog.Cols(3).Width = 100
        grdTWLog.Cols(4).Width = 100
        grdTWLog.Cols(5).Width = 80
        grdTWLog.Cols(6).Width = 95

        ' Log Time (column 2) gets no Format, so its dates use the grid's default display.
        grdTWLog.Cols(3).Format = VM_DateInfo.dtShortFormat
        grdTWLog.Cols(4).Format = VM_DateInfo.dtShortFormat

        grdTWLog.Item(0, 0) = "Conf#"
        grdTWLog.Item(0, 1) = "Error?"
        grdTWLog.Item(0, 2) = "Log Time"
        grdTWLog.Item(0, 3) = "Arrives"
        grdTWLog.Item(0, 4) = "Departs"
        grdTWLog.Item(0, 5) = "Res Status"
        grdTWLog.Item(0, 6) = "RoomType"
        grdTWLog.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdTWLog.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.TextAndSymbol

    End Sub
    ''' <summary>
    ''' Each table row i lands in grid row i + 1 because row 0 is the header. For example, with 3
    ''' table rows, three Rows.Add calls give 4 grid rows, and table row 2 goes to grid row 3.
    ''' </summary>
    Private Sub PopulateLogGroupErrors()
        SetupGridGroupErrors()
        Dim row As Integer = 0
        mdtLog = TwoWay.TW_ResSyncGroupErrors(StartDate, EndDate)
        Do While row < mdtLog.Rows.Count
            grdTWLog.Rows.Add()
            grdTWLog.Item(row + 1, 0) = CInt(mdtLog.Rows(row)("ResID"))
            ' A missing central confirmation number is shown as placeholder text. Without this
            ' check, CInt would throw on DBNull.
            If IsDBNull(mdtLog.Rows(row)("CentralConfNumber")) Then
                grdTWLog.Item(row + 1, 1) = "Unknow"
            Else
                grdTWLog.Item(row + 1, 1) = CInt(mdtLog.Rows(row)("CentralConfNumber"))
            End If
            ' Error text is copied as is, so DBNull is stored unchanged instead of throwing.
            grdTWLog.Item(row + 1, 2) = mdtLog.Rows(row)("ErrorDesc")
            ' Dates are written as Date values, so the column Format set in SetupGridGroupErrors
            ' applies and they sort by date.
            grdTWLog.Item(row + 1, 3) = CDate(mdtLog.Rows(row)("ArrivalDate"))
            grdTWLog.Item(row + 1, 4) = CDate(mdtLog.Rows(row)("DepartureDate"))
            grdTWLog.Item(row + 1, 5) = CDate(mdtLog.Rows(row)("GArrDate"))
            grdTWLog.Item(row + 1, 6) = CDate(mdtLog.Rows(row)("GDepDate"))
            ' Room counts are copied without conversion, so a null count does not stop the load.
            grdTWLog.Item(row + 1, 7) = mdtLog.Rows(row)("NumberRoomsReserved")
            grdTWLog.Item(row + 1, 8) = mdtLog.Rows(row)("NumberRoomsAllocated")
            ' CStr throws on DBNull, so ResStatus and RoomType must be present in every row.
            grdTWLog.Item(row + 1, 9) = CStr(mdtLog.Rows(row)("ResStatus"))
            grdTWLog.Item(row + 1, 10) = CStr(mdtLog.Rows(row)("RoomType"))
            row = row + 1
        Loop
    End Sub
    ''' <summary>
    ''' Same row mapping as the group version: table row i goes to grid row i + 1. ResID, the
    ''' arrival and departure dates, the status and the room type must be non-null, or the
    ''' conversions throw.
    ''' </summary>
    Private Sub PopulateLog()
        SetupGrid()
        Dim row As Integer = 0
        mdtLog = TwoWay.TW_ResSyncErrorLogGrid(StartDate, EndDate)
        Do While row < mdtLog.Rows.Count
            grdTWLog.Rows.Add()
            grdTWLog.Item(row + 1, 0) = CInt(mdtLog.Rows(row)("ResID"))
            grdTWLog.Item(row + 1, 1) = mdtLog.Rows(row)("ErrorDesc")
            ' DBNull.Value is a single shared instance, so this reference comparison acts like
            ' IsDBNull. A missing log time shows the word None instead of a date.
            If mdtLog.Rows(row)("LogTime") IsNot System.Convert.DBNull Then
                grdTWLog.Item(row + 1, 2) = CDate(mdtLog.Rows(row)("LogTime"))
            Else
                grdTWLog.Item(row + 1, 2) = "None"
            End If
            grdTWLog.Item(row + 1, 3) = CDate(mdtLog.Rows(row)("ArrivalDate"))
            grdTWLog.Item(row + 1, 4) = CDate(mdtLog.Rows(row)("DepartureDate"))
            grdTWLog.Item(row + 1, 5) = CStr(mdtLog.Rows(row)("ResStatus"))
            grdTWLog.Item(row + 1, 6) = CStr(mdtLog.Rows(row)("RoomType"))
            row = row + 1
        Loop
    End Sub

    ''' <summary>
    ''' Cancel and OK differ only in the DialogResult the caller receives; neither changes any data.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hover images are copied from the picture holder modMain.frmSAM_pic: the _B image on
    ''' MouseEnter, the _G image on MouseLeave.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave

        pbCancel.Image = modMain.frmSAM_pic.pbCancel_G.Image

    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter

        pbCancel.Image = modMain.frmSAM_pic.pbCancel_B.Image

    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave

        pbOK.Image = modMain.frmSAM_pic.pbOK_G.Image

    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter

        pbOK.Image = modMain.frmSAM_pic.pbOK_B.Image

    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = modMain.frmSAM_pic.pbPrint_B.Image
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = modMain.frmSAM_pic.pbPrint_G.Image
    End Sub

    ''' <summary>
    ''' Both modes use the same report class but call different refresh methods with the rows held
    ''' in mdtLog. A Mode outside 1 or 2 prints nothing.
    ''' </summary>
    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        Select Case (Mode)
            Case 1
                Dim rep As New TW_SyncErrorLogRep
                rep.RefreshReport(mdtLog)
            Case 2
                Dim repGroup As New TW_SyncErrorLogRep
                repGroup.RefreshReportGroup(mdtLog)
        End Select

    End Sub
End Class
