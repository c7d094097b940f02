' Shows a date-bounded sync log in a sortable FlexGrid and can print the same data. The caller
' sets StartDate, EndDate and Mode before showing the form. On Load, mode 1 fetches the
' reservation error log into a seven-column layout, and mode 2 fetches group errors into an
' eleven-column layout. Each populate routine first rebuilds the grid, then keeps the fetched
' DataTable in mdtLog. The print button later hands that table to the report method that matches
' the same mode.
Imports BelroVan.Business
Imports C1.Win.C1FlexGrid

Public Class frm_VM_SyncLog
    ''' <summary>
    ''' Shared between the populate routines and pbPrint_Click, so printing uses exactly the rows
    ''' fetched on load, in their fetched order rather than any order the user sorted the grid into.
    ''' </summary>
    Private mdtLog As New DataTable
    Private mStartDate As Date
    Private mEndDate As Date
    ''' <summary>
    ''' 1 selects the error log and 2 the group errors; any other value leaves the grid unfilled and
    ''' makes Print do nothing.
    ''' </summary>
    Private mMode As Integer

    ''' <summary>
    ''' These properties are read only when the form loads, so they must be set before it is shown;
    ''' changing them afterwards does not refresh the grid.
    ''' </summary>
    Public Property StartDate As Date
        Get
            Return mStartDate
        End Get
        Set(value As Date)
            mStartDate = value
        End Set
    End Property

    Public Property EndDate As Date
        Get
            Return mEndDate
        End Get
        Set(value As Date)
            mEndDate = value
        End Set
    End Property

    Public Property Mode As Integer
        Get
            Return mMode
        End Get
        Set(value As Integer)
            mMode = value
        End Set
    End Property

    Private Sub frm_VM_SyncLog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Select Case mMode
            Case 1
                PopulateLog()
            Case 2
                PopulateLogGroupErrors()
        End Select
    End Sub

#Region "Grid Set up"
    ''' <summary>
    ''' Clear wipes the cells, and setting Rows.Count to 1 keeps only the fixed header row, so rows
    ''' from any earlier fill are dropped before new ones are appended.
    ''' </summary>
    Private Sub SetupGridGroupErrors()
        grdILLog.Clear()
        grdILLog.Cols.Count = 11
        grdILLog.Rows.Count = 1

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
        ' A monospaced font keeps room type codes aligned character for character.
        grdILLog.Cols(10).Style.Font = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, 0)

        ' Runs after the column count is set, so its last-column argument is 10 here and covers
        ' every header cell.
        Call modUtilities.PaintGrid(grdILLog, 0, 0,
                                    0, grdILLog.Cols.Count - 1, -1, -1, -1, -1)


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
        ' These formats take effect only because the populate routine stores real Date values via
        ' CDate; strings would display unformatted.
        grdILLog.Cols(3).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdILLog.Cols(4).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdILLog.Cols(5).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdILLog.Cols(6).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat

        ' Free sorting reorders grid rows only; mdtLog keeps its original order.
        grdILLog.AllowSorting = AllowSortingEnum.Free
        grdILLog.ShowSortPosition = ShowSortPositionEnum.RightOrTop
    End Sub
    ''' <summary>
    ''' Builds the mode 1 layout with seven columns, using the same rebuild steps as the group
    ''' layout.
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
        grdILLog.Cols(6).Style.Font = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, 0)
        Call modUtilities.PaintGrid(grdILLog, 0, 0,
                                    0, grdILLog.Cols.Count - 1, -1, -1, -1, -1)


        grdILLog.Cols(0).Width = 80
        grdILLog.Cols(1).Width = 205
        grdILLog.Cols(2).Width = 100
        grdILLog.Cols(3).Width = 100
        grdILLog.Cols(4).Width = 100
        grdILLog.Cols(5).Width = 80
        grdILLog.Cols(6).Width = 95

        ' Log Time is not given this format, so its Date values use the grid default, and rows
        ' without a time show the text "None" instead.
        grdILLog.Cols(3).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdILLog.Cols(4).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat


        grdILLog(0, 0) = "Conf#"
        grdILLog(0, 1) = "Error?"
        grdILLog(0, 2) = "Log Time"
        grdILLog(0, 3) = "Arrives"
        grdILLog(0, 4) = "Departs"
        grdILLog(0, 5) = "Res Status"
        grdILLog(0, 6) = "RoomType"

        grdILLog.AllowSorting = AllowSortingEnum.Free
        grdILLog.ShowSortPosition = ShowSortPositionEnum.RightOrTop
    End Sub
#End Region

    Private Sub PopulateLogGroupErrors()
        Call SetupGridGroupErrors()
        Dim i As Integer

        ' The whole result replaces mdtLog, so the grid and any later print come from this single
        ' fetch.
        mdtLog = RateTiger.VM_ResSyncGroupErrors(StartDate, EndDate)

        ' Grid row is i + 1 because row 0 is the header; for example, the third table row (i = 2)
        ' lands in grid row 3. An empty table skips the loop and leaves only the header.
        For i = 0 To mdtLog.Rows.Count - 1
            grdILLog.Rows.Add()
            ' CInt and CDate raise an error on DBNull, so ResID and all four dates must be present
            ' in every row; CentralConfNumber is the only value in this routine checked for null.
            grdILLog(i + 1, 0) = CInt(mdtLog.Rows(i)("ResID"))

            If IsDBNull(mdtLog.Rows(i)("CentralConfNumber")) Then
                grdILLog(i + 1, 1) = "Unknow"
            Else
                grdILLog(i + 1, 1) = CInt(mdtLog.Rows(i)("CentralConfNumber"))
            End If
            grdILLog(i + 1, 2) = mdtLog.Rows(i)("ErrorDesc")

            ' The dates are written as Date values, so the column format applies.
            grdILLog(i + 1, 3) = CDate(mdtLog.Rows(i)("ArrivalDate"))
            grdILLog(i + 1, 4) = CDate(mdtLog.Rows(i)("DepartureDate"))
            grdILLog(i + 1, 5) = CDate(mdtLog.Rows(i)("GArrDate"))
            grdILLog(i + 1, 6) = CDate(mdtLog.Rows(i)("GDepDate"))
            ' The room counts are copied without conversion, so they keep whatever type the table
            ' holds, including DBNull.
            grdILLog(i + 1, 7) = mdtLog.Rows(i)("NumberRoomsReserved")
            grdILLog(i + 1, 8) = mdtLog.Rows(i)("NumberRoomsAllocated")
            ' CStr also raises an error on DBNull, so ResStatus and RoomType must be filled.
            grdILLog(i + 1, 9) = CStr(mdtLog.Rows(i)("ResStatus"))
            grdILLog(i + 1, 10) = CStr(mdtLog.Rows(i)("RoomType"))
        Next
    End Sub


    Private Sub PopulateLog()
        Call SetupGrid()
        Dim i As Integer
        ' Same pattern as the group routine: this fetch replaces mdtLog, and each row is written
        ' one grid row below its table index.
        mdtLog = RateTiger.VM_ResSyncErrorLogGrid(StartDate, EndDate)

        For i = 0 To mdtLog.Rows.Count - 1
            grdILLog.Rows.Add()
            grdILLog(i + 1, 0) = CInt(mdtLog.Rows(i)("ResID"))
            grdILLog(i + 1, 1) = mdtLog.Rows(i)("ErrorDesc")
            ' Comparing against the DBNull singleton by reference is the same test IsDBNull
            ' performs in the group routine.
            If mdtLog.Rows(i)("LogTime") IsNot Convert.DBNull Then
                grdILLog(i + 1, 2) = CDate(mdtLog.Rows(i)("LogTime"))
            Else
                grdILLog(i + 1, 2) = "None"
            End If

            grdILLog(i + 1, 3) = CDate(mdtLog.Rows(i)("ArrivalDate"))
            grdILLog(i + 1, 4) = CDate(mdtLog.Rows(i)("DepartureDate"))
            grdILLog(i + 1, 5) = CStr(mdtLog.Rows(i)("ResStatus"))
            grdILLog(i + 1, 6) = CStr(mdtLog.Rows(i)("RoomType"))
        Next
    End Sub

#Region "Button"
    ''' <summary>
    ''' Both buttons close the form, and the caller tells them apart only through DialogResult.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' Hover images come from frmSAM_pic: the _G image on leave and the _B image on enter, the
        ' same pairing used for every button here.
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

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


#End Region

#Region "Print Picture"

    Private Sub pbPrint_MouseEnter(sender As Object, e As EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = frmSAM_pic.pbPrint_B.Image
    End Sub

    Private Sub pbPrint_MouseLeave(sender As Object, e As EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = frmSAM_pic.pbPrint_G.Image
    End Sub

    ''' <summary>
    ''' Each click creates a new report and passes mdtLog. Mode 1 uses RefreshReport and mode 2 uses
    ''' RefreshReportGroup, so the report method matches the columns that table holds.
    ''' </summary>
    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click
        Select Case Mode
            Case 1
                Dim Report As New TW_SyncErrorLogRep
                Report.RefreshReport(mdtLog)
            Case 2
                Dim Report As New TW_SyncErrorLogRep
                Report.RefreshReportGroup(mdtLog)
        End Select
    End Sub

#End Region

End Class
