' Shows reservation sync log rows in a single FlexGrid, in one of two layouts chosen by Mode.
' Callers set StartDate, EndDate and Mode before showing the form, because Load reads them. On
' Load, Mode 1 builds a seven-column grid filled from SiteMinder.SM_ResSyncErrorLogGrid, and Mode
' 2 builds an eleven-column grid filled from SiteMinder.SM_ResSyncGroupErrors. The fetched
' DataTable stays in mdtLog, so the Print button can pass the same rows to TW_SyncErrorLogRep,
' again chosen by Mode. OK and Cancel set the dialog result and close the form, and the picture
' buttons swap images on mouse enter and leave.
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Public Class frm_SM_SyncLog
    ''' <summary>
    ''' Holds the rows from the last fetch and is shared with pbPrint_Click. Until Load fetches, or
    ''' if Mode is neither 1 nor 2, it stays the empty table created here.
    ''' </summary>
    Dim mdtLog As New DataTable

    Private mStartDate As Date
    Private mEndDate As Date
    ''' <summary>
    ''' Read once at Load to pick the grid layout and again at Print to pick the report. If it
    ''' changes after Load, the printed report type can differ from the grid shown.
    ''' </summary>
    Private mMode As Integer

    Public Property StartDate As Date
        Get
            Return mStartDate
        End Get
        Set(ByVal value As Date)
            mStartDate = value
        End Set
    End Property

    Public Property EndDate As Date
        Get
            Return mEndDate
        End Get
        Set(ByVal value As Date)
            mEndDate = value
        End Set
    End Property

    Public Property Mode As Integer
        Get
            Return mMode
        End Get
        Set(ByVal value As Integer)
            mMode = value
        End Set
    End Property

    ''' <summary>
    ''' The form fetches data only here, and it does so once. Any Mode other than 1 or 2 leaves the
    ''' grid unbuilt and mdtLog empty.
    ''' </summary>
    Private Sub frm_SM_SyncLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Select Case mMode
            Case 1
                PopulateLog()
            Case 2
                PopulateLogGroupErrors()
        End Select

    End Sub

    ''' <summary>
    ''' Builds the group-error layout. Clear plus the column and row counts reset whatever layout
    ''' the grid held before.
    ''' </summary>
    Private Sub SetupGridGroupErrors()
        grdGRLog.Clear()

        grdGRLog.Cols.Count = 11
        ' Keeps only the fixed header row. The populate loop appends one grid row per data row, so
        ' table row i lands in grid row i + 1.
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


        grdGRLog.Cols(0).TextAlignFixed = 4
        grdGRLog.Cols(1).TextAlignFixed = 4
        grdGRLog.Cols(2).TextAlignFixed = 4
        grdGRLog.Cols(3).TextAlignFixed = 4
        grdGRLog.Cols(4).TextAlignFixed = 4
        grdGRLog.Cols(5).TextAlignFixed = 4
        grdGRLog.Cols(6).TextAlignFixed = 4
        grdGRLog.Cols(7).TextAlignFixed = 4
        grdGRLog.Cols(8).TextAlignFixed = 4
        grdGRLog.Cols(9).TextAlignFixed = 4
        grdGRLog.Cols(10).TextAlignFixed = 4

        grdGRLog.Cols(0).TextAlign = TextAlignEnum.LeftCenter
        grdGRLog.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdGRLog.Cols(2).TextAlign = TextAlignEnum.LeftCenter
        grdGRLog.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdGRLog.Cols(4).TextAlign = TextAlignEnum.CenterCenter
        grdGRLog.Cols(5).TextAlign = TextAlignEnum.CenterCenter
        grdGRLog.Cols(6).TextAlign = TextAlignEnum.CenterCenter
        grdGRLog.Cols(7).TextAlign = TextAlignEnum.RightCenter
        grdGRLog.Cols(8).TextAlign = TextAlignEnum.RightCenter
        grdGRLog.Cols(9).TextAlign = TextAlignEnum.LeftCenter
        grdGRLog.Cols(10).TextAlign = TextAlignEnum.LeftCenter
        grdGRLog.Cols(10).Style.Font = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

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

        ' Columns 3 to 6 receive CDate values in PopulateLogGroupErrors, so the shared short date
        ' format applies to all four.
        grdGRLog.Cols(3).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdGRLog.Cols(4).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdGRLog.Cols(5).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdGRLog.Cols(6).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat

        ' Sorting reorders only the grid rows. mdtLog keeps its fetched order, so the printed
        ' report does not follow an on-screen sort.
        grdGRLog.AllowSorting = AllowSortingEnum.SingleColumn
        grdGRLog.ShowSortPosition = ShowSortPositionEnum.Near
    End Sub

    ''' <summary>
    ''' Builds the single-reservation layout, with seven columns against the group layout's eleven.
    ''' PopulateLog writes cells 0 to 6 to match.
    ''' </summary>
    Private Sub SetupGrid()
        grdGRLog.Clear()

        grdGRLog.Cols.Count = 7
        grdGRLog.Rows.Count = 1

        grdGRLog.Cols(0).TextAlignFixed = 4
        grdGRLog.Cols(1).TextAlignFixed = 4
        grdGRLog.Cols(2).TextAlignFixed = 4
        grdGRLog.Cols(3).TextAlignFixed = 4
        grdGRLog.Cols(4).TextAlignFixed = 4
        grdGRLog.Cols(5).TextAlignFixed = 4
        grdGRLog.Cols(6).TextAlignFixed = 4

        grdGRLog.Cols(0).TextAlign = TextAlignEnum.LeftCenter
        grdGRLog.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdGRLog.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdGRLog.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdGRLog.Cols(4).TextAlign = TextAlignEnum.CenterCenter
        grdGRLog.Cols(5).TextAlign = TextAlignEnum.CenterCenter
        grdGRLog.Cols(6).TextAlign = TextAlignEnum.LeftCenter
        grdGRLog.Cols(6).Style.Font = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        PaintGrid(grdGRLog, 0, 0, 0, grdGRLog.Cols.Count - 1, -1, -1, -1, -1)

        grdGRLog.Cols(0).Width = 80
        grdGRLog.Cols(1).Width = 205
        grdGRLog.Cols(2).Width = 100
        grdGRLog.Cols(3).Width = 100
        grdGRLog.Cols(4).Width = 100
        grdGRLog.Cols(5).Width = 80
        grdGRLog.Cols(6).Width = 95

        ' Only the Arrives and Departs columns get the date format. Column 2 can hold either a
        ' date or the text "None", so it has no Format set.
        grdGRLog.Cols(3).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdGRLog.Cols(4).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat

        grdGRLog(0, 0) = "Conf#"
        grdGRLog(0, 1) = "Error?"
        grdGRLog(0, 2) = "Log Time"
        grdGRLog(0, 3) = "Arrives"
        grdGRLog(0, 4) = "Departs"
        grdGRLog(0, 5) = "Res Status"
        grdGRLog(0, 6) = "RoomType"

        grdGRLog.AllowSorting = AllowSortingEnum.SingleColumn
        grdGRLog.ShowSortPosition = ShowSortPositionEnum.Near

    End Sub

    ''' <summary>
    ''' Each table column maps to a fixed grid column. A DBNull in ResID, ArrivalDate,
    ''' DepartureDate, GArrDate, GDepDate, ResStatus or RoomType makes its CInt, CDate or CStr
    ''' conversion throw and stops filling partway through.
    ''' </summary>
    Private Sub PopulateLogGroupErrors()
        SetupGridGroupErrors()

        Dim i As Integer = 0

        mdtLog = SiteMinder.SM_ResSyncGroupErrors(StartDate, EndDate)

        While i < mdtLog.Rows.Count
            grdGRLog.Rows.Add()
            grdGRLog(i + 1, 0) = CInt(mdtLog.Rows(i)("ResID"))
            ' CentralConfNumber is the only field checked for DBNull here. A null value puts a
            ' text placeholder into a column that otherwise holds integers.
            If IsDBNull(mdtLog.Rows(i)("CentralConfNumber")) Then
                grdGRLog(i + 1, 1) = "Unknow"
            Else
                grdGRLog(i + 1, 1) = CInt(mdtLog.Rows(i)("CentralConfNumber"))
            End If
            ' ErrorDesc and the two room counts below are assigned without conversion, so a DBNull
            ' value passes straight into the cell instead of throwing.
            grdGRLog(i + 1, 2) = (mdtLog.Rows(i)("ErrorDesc"))
            grdGRLog(i + 1, 3) = CDate(mdtLog.Rows(i)("ArrivalDate"))
            grdGRLog(i + 1, 4) = CDate(mdtLog.Rows(i)("DepartureDate"))
            grdGRLog(i + 1, 5) = CDate(mdtLog.Rows(i)("GArrDate"))
            grdGRLog(i + 1, 6) = CDate(mdtLog.Rows(i)("GDepDate"))
            grdGRLog(i + 1, 7) = (mdtLog.Rows(i)("NumberRoomsReserved"))
            grdGRLog(i + 1, 8) = (mdtLog.Rows(i)("NumberRoomsAllocated"))
            grdGRLog(i + 1, 9) = CStr(mdtLog.Rows(i)("ResStatus"))
            grdGRLog(i + 1, 10) = CStr(mdtLog.Rows(i)("RoomType"))
            i += 1
        End While
    End Sub

    ''' <summary>
    ''' Follows the same row-append pattern as PopulateLogGroupErrors. Here LogTime is the only
    ''' field tested for DBNull.
    ''' </summary>
    Private Sub PopulateLog()
        SetupGrid()

        Dim i As Integer = 0

        mdtLog = SiteMinder.SM_ResSyncErrorLogGrid(StartDate, EndDate)

        While i < mdtLog.Rows.Count
            grdGRLog.Rows.Add()
            grdGRLog(i + 1, 0) = CInt(mdtLog.Rows(i)("ResID"))
            grdGRLog(i + 1, 1) = (mdtLog.Rows(i)("ErrorDesc"))

            ' Convert.DBNull is the same object as DBNull.Value, so this reference test works the
            ' same way as IsDBNull. For example, a null LogTime shows "None" and a present one
            ' shows the converted date.
            If mdtLog.Rows(i)("LogTime") IsNot Convert.DBNull Then
                grdGRLog(i + 1, 2) = CDate(mdtLog.Rows(i)("LogTime"))
            Else
                grdGRLog(i + 1, 2) = "None"
            End If

            grdGRLog(i + 1, 3) = CDate(mdtLog.Rows(i)("ArrivalDate"))
            grdGRLog(i + 1, 4) = CDate(mdtLog.Rows(i)("DepartureDate"))
            grdGRLog(i + 1, 5) = CStr(mdtLog.Rows(i)("ResStatus"))
            grdGRLog(i + 1, 6) = CStr(mdtLog.Rows(i)("RoomType"))
            i += 1
        End While

    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        ' Setting DialogResult tells a ShowDialog caller how the form was closed, and Close then
        ' ends it. Both buttons close the form in the same way, with OK and Cancel as the only
        ' difference.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    'When mouse leaves button, picture colour will return to Green
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    'When mouse is moved onto button, picture colour will change to Blue
    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    ''' <summary>
    ''' Uses the same green/blue image swap as the Cancel button, taking shared images from
    ''' frmSAM_pic.
    ''' </summary>
    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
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
        ' Mode 1 sends mdtLog to RefreshReport and Mode 2 sends it to RefreshReportGroup, so each
        ' report gets the table shape that Load fetched for that mode. With any other Mode,
        ' nothing is printed.
        Select Case Mode
            Case 1
                Call New TW_SyncErrorLogRep().RefreshReport(mdtLog)
            Case 2
                Call New TW_SyncErrorLogRep().RefreshReportGroup(mdtLog)
        End Select
    End Sub

End Class
