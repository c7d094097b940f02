''' <summary>
''' Shows synchronisation error records for the date range in StartDate and EndDate in the grid
''' grdTWLog, using one of two layouts chosen by Mode: 1 for the reservation sync error log and 2
''' for group errors. The caller must set StartDate, EndDate and Mode before the form loads, because
''' Load reads them once to pick a populate method. Each populate method first calls its setup
''' method to rebuild the columns and header row. It then fetches a DataTable from Business.TwoWay
''' into mdtLog and copies each data row into the grid under the header. The print button hands that
''' same mdtLog to a report routine chosen by Mode, and the picture buttons swap their images on
''' mouse enter and leave.
''' </summary>
Public Class frmSyncLog
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the table fetched by the last populate call. pbPrint_Click reuses it, so the printout
    ''' matches what was loaded without a second query. Sorting the grid does not reorder this
    ''' table.
    ''' </summary>
    Dim mdtLog As New DataTable
    Private mStartDate As DateTime
    Private mEndDate As DateTime
    ''' <summary>
    ''' 1 selects the log layout and 2 the group error layout. Any other value leaves the grid
    ''' unpopulated, and print then does nothing.
    ''' </summary>
    Private mMode As Integer

#Region " Multilanguage Support "

    ''' <summary>
    ''' Header and placeholder texts that the setup and populate methods copy into grid cells. The
    ''' cells keep the value these fields hold at the moment the grid is built.
    ''' </summary>
    Public m_sMsg_0x054214d4_Res_ID As String = "Res ID"
    Public m_sMsg_0x04598423_Conf_ As String = "Conf #"
    Public m_sMsg_0x48042676_Error_Desc As String = "Error Desc"
    Public m_sMsg_0x65016431_Res_Arr_Date As String = "Res Arr Date"
    Public m_sMsg_0x22216431_Res_Dep_Date As String = "Res Dep Date"
    Public m_sMsg_0x65002301_Grp_Arr_Date As String = "Grp Arr Date"
    Public m_sMsg_0x22202301_Grp_Dep_Date As String = "Grp Dep Date"
    Public m_sMsg_0x42571a21_Rms_Reserved As String = "Rms Reserved"
    Public m_sMsg_0xaac1c373_Rms_Allocated As String = "Rms Allocated"
    Public m_sMsg_0x15426661_Res_Status As String = "Res Status"
    Public m_sMsg_0x99f53e31_Room_Type As String = "Room Type"
    Public m_sMsg_0x00459843_Conf As String = "Conf#"
    Public m_sMsg_0x0425481f_Error As String = "Error?"
    Public m_sMsg_0x49983e60_RoomType As String = "RoomType"
    Public m_sMsg_0xa9552fb1_Log_Time As String = "Log Time"
    Public m_sMsg_0x4654e023_Arrives As String = "Arrives"
    Public m_sMsg_0x42266533_Departs As String = "Departs"
    Public m_sMsg_0x538d881e_Unknown As String = "Unknown"
    Public m_sMsg_0x00048985_None As String = "None"

#End Region

    ''' <summary>
    ''' Start of the range passed unchanged to the Business query. It must be set before the form is
    ''' shown.
    ''' </summary>
    Property StartDate() As DateTime
        Get
            Return Me.mStartDate
        End Get
        Set(ByVal Value As DateTime)
            Me.mStartDate = Value
        End Set
    End Property

    ''' <summary>
    ''' End of the range passed unchanged to the Business query together with StartDate.
    ''' </summary>
    Property EndDate() As DateTime
        Get
            Return Me.mEndDate
        End Get
        Set(ByVal Value As DateTime)
            Me.mEndDate = Value
        End Set
    End Property


    Property Mode() As Integer
        Get
            Return Me.mMode
        End Get
        Set(ByVal Value As Integer)
            Me.mMode = Value
        End Set
    End Property

    Private Sub frmSyncLog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The grid is filled here, before translation runs, so the headers already hold the m_sMsg
        ' texts when TranslateForm sees the form.
        Select Case Mode
            Case 1
                PopulateLog()

            Case 2
                PopulateLogGroupErrors()

        End Select


        Business.Globals.Translate.TranslateForm(Me)

    End Sub

    ''' <summary>
    ''' Rebuilds the grid as 11 columns with only the fixed header row 0. PopulateLogGroupErrors
    ''' adds one row per record afterwards.
    ''' </summary>
    Private Sub SetupGridGroupErrors()
        ' Clearing first removes the cells and styles of any earlier layout before the column
        ' count is reset.
        grdTWLog.Clear()
        grdTWLog.Cols.Count = 11
        grdTWLog.Rows.Count = 1

        ' heading
        grdTWLog(0, 0) = m_sMsg_0x054214d4_Res_ID
        grdTWLog(0, 1) = m_sMsg_0x04598423_Conf_
        grdTWLog(0, 2) = m_sMsg_0x48042676_Error_Desc
        grdTWLog(0, 3) = m_sMsg_0x65016431_Res_Arr_Date
        grdTWLog(0, 4) = m_sMsg_0x22216431_Res_Dep_Date
        grdTWLog(0, 5) = m_sMsg_0x65002301_Grp_Arr_Date
        grdTWLog(0, 6) = m_sMsg_0x22202301_Grp_Dep_Date
        grdTWLog(0, 7) = m_sMsg_0x42571a21_Rms_Reserved
        grdTWLog(0, 8) = m_sMsg_0xaac1c373_Rms_Allocated
        grdTWLog(0, 9) = m_sMsg_0x15426661_Res_Status
        grdTWLog(0, 10) = m_sMsg_0x99f53e31_Room_Type

        'Set Alignment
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

        ' Room type uses a fixed-width font, presumably so codes of equal length line up.
        grdTWLog.Cols(10).Style.Font = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, 0)
        PaintGrid(grdTWLog, 0, 0, 0, grdTWLog.Cols.Count - 1, -1, -1, -1, -1)

        ' Hard coding column width to size better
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


        ' Columns 3 to 6 hold the reservation and group arrival and departure dates.
        grdTWLog.Cols(3).Format = Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdTWLog.Cols(4).Format = Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdTWLog.Cols(5).Format = Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdTWLog.Cols(6).Format = Business.Globals.VM_Date.VM_DateInfo.dtShortFormat

        ' Users can sort by one column at a time by clicking its header. The sort only reorders
        ' the grid, not mdtLog.
        grdTWLog.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdTWLog.ShowSortPosition = CType(3, C1.Win.C1FlexGrid.ShowSortPositionEnum)
    End Sub
    ''' <summary>
    ''' Builds the 7-column log layout with only header row 0. It is the Mode 1 counterpart of
    ''' SetupGridGroupErrors, with different widths and header texts.
    ''' </summary>
    Private Sub SetupGrid()
        grdTWLog.Clear()
        grdTWLog.Cols.Count = 7
        grdTWLog.Rows.Count = 1

        ' set alignment for each header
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

        ' Hard coding column width to size better
        grdTWLog.Cols(0).Width = 80
        grdTWLog.Cols(1).Width = 205
        grdTWLog.Cols(2).Width = 100
        grdTWLog.Cols(3).Width = 100
        grdTWLog.Cols(4).Width = 100
        grdTWLog.Cols(5).Width = 80
        grdTWLog.Cols(6).Width = 95

        ' heading
        grdTWLog(0, 0) = m_sMsg_0x00459843_Conf
        grdTWLog(0, 1) = m_sMsg_0x0425481f_Error
        grdTWLog(0, 2) = m_sMsg_0xa9552fb1_Log_Time
        grdTWLog(0, 3) = m_sMsg_0x4654e023_Arrives
        grdTWLog(0, 4) = m_sMsg_0x42266533_Departs
        grdTWLog(0, 5) = m_sMsg_0x15426661_Res_Status
        grdTWLog(0, 6) = m_sMsg_0x49983e60_RoomType

        grdTWLog.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdTWLog.ShowSortPosition = CType(3, C1.Win.C1FlexGrid.ShowSortPositionEnum)
    End Sub
    ''' <summary>
    ''' Mode 2 loader: it rebuilds the grid, fetches the group error table for the date range into
    ''' mdtLog and copies each record into the grid.
    ''' </summary>
    Private Sub PopulateLogGroupErrors()
        Dim lLoop As Integer = 0
        SetupGridGroupErrors()

        mdtLog = Business.TwoWay.TW_ResSyncGroupErrors(StartDate, EndDate)

        ' Grid rows are offset by one because row 0 is the header. For example, table row 0 goes
        ' to grid row 1, and a 3-row table ends with Rows.Count at 4. An empty table leaves only
        ' the header.
        Do While lLoop < mdtLog.Rows.Count
            grdTWLog.Rows.Add()
            ' ResID, the four dates, ResStatus and RoomType are converted with no null check, so a
            ' DBNull in any of them raises a cast exception and stops the load.
            grdTWLog(lLoop + 1, 0) = CInt(mdtLog.Rows(lLoop).Item("ResID"))

            ' A missing central confirmation number shows the Unknown text instead of failing the
            ' CInt conversion.
            If (IsDBNull(mdtLog.Rows(lLoop).Item("CentralConfNumber"))) Then
                grdTWLog(lLoop + 1, 1) = m_sMsg_0x538d881e_Unknown
            Else
                grdTWLog(lLoop + 1, 1) = CInt(mdtLog.Rows(lLoop).Item("CentralConfNumber"))
            End If

            grdTWLog(lLoop + 1, 2) = mdtLog.Rows(lLoop).Item("ErrorDesc")
            ' The dates are stored as short date strings, so the grid holds text rather than
            ' DateTime values in these columns.
            grdTWLog(lLoop + 1, 3) = CDate(mdtLog.Rows(lLoop).Item("ArrivalDate")).ToShortDateString
            grdTWLog(lLoop + 1, 4) = CDate(mdtLog.Rows(lLoop).Item("DepartureDate")).ToShortDateString
            grdTWLog(lLoop + 1, 5) = CDate(mdtLog.Rows(lLoop).Item("GArrDate")).ToShortDateString
            grdTWLog(lLoop + 1, 6) = CDate(mdtLog.Rows(lLoop).Item("GDepDate")).ToShortDateString
            ' The room counts are copied as raw values without conversion.
            grdTWLog(lLoop + 1, 7) = mdtLog.Rows(lLoop).Item("NumberRoomsReserved")
            grdTWLog(lLoop + 1, 8) = mdtLog.Rows(lLoop).Item("NumberRoomsAllocated")
            grdTWLog(lLoop + 1, 9) = CStr(mdtLog.Rows(lLoop).Item("ResStatus"))
            grdTWLog(lLoop + 1, 10) = CStr(mdtLog.Rows(lLoop).Item("RoomType"))

            lLoop = lLoop + 1
        Loop
    End Sub
    ''' <summary>
    ''' Mode 1 loader: it rebuilds the 7-column grid, fetches the error log table for the date range
    ''' into mdtLog and copies each record into the grid.
    ''' </summary>
    Private Sub PopulateLog()
        Dim lLoop As Integer = 0
        SetupGrid()

        mdtLog = Business.TwoWay.TW_ResSyncErrorLogGrid(StartDate, EndDate)

        ' Uses the same one-row offset under the header as the group error loader.
        Do While lLoop < mdtLog.Rows.Count
            grdTWLog.Rows.Add()
            ' The ResID value goes into the column headed Conf#.
            grdTWLog(lLoop + 1, 0) = CInt(mdtLog.Rows(lLoop).Item("ResID"))
            grdTWLog(lLoop + 1, 1) = mdtLog.Rows(lLoop).Item("ErrorDesc")
            ' A log entry with no time shows the None text. Otherwise the value is kept as a
            ' DateTime rather than a short date string, so the time part is not dropped.
            If mdtLog.Rows(lLoop).Item("LogTime") IsNot Convert.DBNull Then
                grdTWLog(lLoop + 1, 2) = CDate(mdtLog.Rows(lLoop).Item("LogTime"))
            Else
                grdTWLog(lLoop + 1, 2) = m_sMsg_0x00048985_None
            End If
            ' ArrivalDate, DepartureDate, ResStatus and RoomType are converted without a null
            ' check, as in the group error loader.
            grdTWLog(lLoop + 1, 3) = CDate(mdtLog.Rows(lLoop).Item("ArrivalDate")).ToShortDateString
            grdTWLog(lLoop + 1, 4) = CDate(mdtLog.Rows(lLoop).Item("DepartureDate")).ToShortDateString
            grdTWLog(lLoop + 1, 5) = CStr(mdtLog.Rows(lLoop).Item("ResStatus"))
            grdTWLog(lLoop + 1, 6) = CStr(mdtLog.Rows(lLoop).Item("RoomType"))

            lLoop = lLoop + 1
        Loop
    End Sub



    ''' <summary>
    ''' Returns Cancel to a caller that opened the form with ShowDialog, then closes it.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' Hover images come from the frmSAM_pics set: the _B image while the pointer is over the
        ' button, and _G after it leaves.
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub


    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    ''' <summary>
    ''' Returns OK to the caller, then closes. Nothing else on the form is saved or changed.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    ''' <summary>
    ''' Prints whatever mdtLog currently holds, using the report routine that matches the loaded
    ''' layout. Since mdtLog is not re-queried, the report always matches the rows shown on screen.
    ''' </summary>
    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        Dim pReportRefresh As Business.TW_SyncErrorLogRep
        pReportRefresh = New Business.TW_SyncErrorLogRep

        Select Case Me.Mode
            Case 1
                pReportRefresh.RefreshReport(Me.mdtLog)
            Case 2
                pReportRefresh.RefreshReportGroup(Me.mdtLog)
        End Select

    End Sub
End Class
