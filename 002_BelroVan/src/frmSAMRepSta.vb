' Shows a date-filtered hotel status page with three grids (regrets, ECOReasons and reasons), each
' filled from its own Supervisor query for the date in its own picker. Load styles the grids and
' sets every picker to the accounting date while mblnLoaded is False, so the pickers' ValueChanged
' handlers do not query during setup. After Load, changing one picker reloads only its own grid,
' and the refresh button reloads the HotelStatus1 control and all three grids. The print button
' copies the texts shown in HotelStatus1 into a HotelStatusRepGen report and prints it.
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Public Class frmSAMRepSta
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each of these three tables is the DataSource of one grid and is replaced by a new table on
    ''' every reload of that grid.
    ''' </summary>
    Private mdtRegrets As DataTable
    Private mdtECOReasons As DataTable
    Private mdtReasons As DataTable

#Region " Global Properties "
    ''' <summary>
    ''' Groups a short, a long and a SQL date format string; Load reads dtShortFormat from the
    ''' same-named field of Globals.VM_Date.VM_DateInfo.
    ''' </summary>
    Public Structure dtFormatInfo
        Public dtShortFormat As String
        Public dtLongFormat As String
        Public dtSqlFormat As String
    End Structure

#End Region

#Region "Global Variables"

    ''' <summary>
    ''' Gate for the three ValueChanged handlers; it stays False until Load has finished setting up
    ''' the pickers and grids.
    ''' </summary>
    Private mblnLoaded As Boolean = False

#End Region


    ''' <summary>
    ''' Load itself fills none of the three grids: the guard blocks the picker events, so the grids
    ''' get data only from a later date change or a refresh.
    ''' </summary>
    Private Sub frmSAMRepFor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        ' Cleared first so that assigning the picker values below cannot start a query through
        ' ValueChanged.
        mblnLoaded = False

        ' Only the Date part of the accounting timestamp is used, so each picker starts at
        ' midnight of the accounting day.
        dtpRegrets.Value = Utility.AccountingTimeStamp.Date
        dtpECOReasons.Value = Utility.AccountingTimeStamp.Date
        dtpReasons.Value = Utility.AccountingTimeStamp.Date

        grdRegrets.Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
        grdRegrets.Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
        grdRegrets.Styles.EmptyArea.BackColor = Utility.GridCellBkgrColor
        grdRegrets.BackColor = Utility.GridBkgrColor
        grdRegrets.ForeColor = Utility.GridTextColor

        grdECOReasons.Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
        grdECOReasons.Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
        grdECOReasons.Styles.EmptyArea.BackColor = Utility.GridCellBkgrColor
        grdECOReasons.BackColor = Utility.GridBkgrColor
        grdECOReasons.ForeColor = Utility.GridTextColor

        grdReason.Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
        grdReason.Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
        grdReason.Styles.EmptyArea.BackColor = Utility.GridCellBkgrColor
        grdReason.BackColor = Utility.GridBkgrColor
        grdReason.ForeColor = Utility.GridTextColor

        ' Custom format makes the pickers show dates in the application's short date format
        ' instead of the Windows default.
        dtpRegrets.Format = DateTimePickerFormat.Custom
        dtpRegrets.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat

        dtpECOReasons.Format = DateTimePickerFormat.Custom
        dtpECOReasons.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat

        dtpReasons.Format = DateTimePickerFormat.Custom
        dtpReasons.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat

        ' From here on, any picker change reloads its grid.
        mblnLoaded = True

    End Sub

    ''' <summary>
    ''' Runs only from the refresh button. Each grid is loaded for the date in its own picker, so
    ''' the three grids may show different days.
    ''' </summary>
    Private Sub RefreshPage()
        Cursor.Current = Cursors.WaitCursor
        ' Repaints the form at once so the wait cursor and a cleared display appear before the
        ' slow queries start.
        Refresh()

        ' Refreshes the status control first; the print button later reads its text boxes, so a
        ' print after a refresh uses these values.
        HotelStatus1.Refresh()
        LoadRegrets()
        LoadECOReasons()
        LoadReasons()

        ' Restores the normal cursor once all three loads return; if a load throws, the cursor is
        ' not reset here.
        Cursor.Current = Cursors.Default
        Refresh()
    End Sub

    ''' <summary>
    ''' Queries regrets for the picker's date and binds them. The column setup below uses fixed
    ''' positions, so it assumes the table's time value is first and two text columns follow.
    ''' </summary>
    Private Sub LoadRegrets()
        '   Put database data into the Grid

        mdtRegrets = Supervisor.Get_HS_Regrets(dtpRegrets.Value)
        ' Binding a new DataSource rebuilds the grid columns, which is why widths, alignments and
        ' formats are set again on every load.
        grdRegrets.DataSource = mdtRegrets

        grdRegrets.Cols(0).Width = 75
        grdRegrets.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        grdRegrets.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        ' The time column shows hours and minutes in 24-hour form, so a value of 2:05 PM is shown
        ' as 14:05.
        grdRegrets.Cols(0).Format = "HH:mm"

        grdRegrets.Cols(1).Width = 290
        grdRegrets.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdRegrets.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter

        grdRegrets.Cols(2).TextAlign = TextAlignEnum.LeftCenter
        grdRegrets.Cols(2).TextAlignFixed = TextAlignEnum.LeftCenter

        ' Descending sort on column 0 puts the latest entries at the top.
        grdRegrets.Sort(SortFlags.Descending, 0)

    End Sub
    ''' <summary>
    ''' Same pattern as LoadRegrets, but here column 1 holds the time value, and four columns get
    ''' fixed widths with the last one left to its default.
    ''' </summary>
    Private Sub LoadECOReasons()
        '   Put database data into the Grid

        mdtECOReasons = Supervisor.Get_HS_ECOReasons(dtpECOReasons.Value)
        ' Rebinding resets the columns, so every setting below must follow this line.
        grdECOReasons.DataSource = mdtECOReasons

        grdECOReasons.Cols(0).Width = 55
        grdECOReasons.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        grdECOReasons.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter

        grdECOReasons.Cols(1).Width = 65
        grdECOReasons.Cols(1).TextAlign = TextAlignEnum.CenterCenter
        grdECOReasons.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdECOReasons.Cols(1).Format = "HH:mm"

        grdECOReasons.Cols(2).Width = 115
        grdECOReasons.Cols(2).TextAlign = TextAlignEnum.LeftCenter
        grdECOReasons.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter

        grdECOReasons.Cols(3).Width = 130
        grdECOReasons.Cols(3).TextAlign = TextAlignEnum.LeftCenter
        grdECOReasons.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter

        grdECOReasons.Cols(4).TextAlign = TextAlignEnum.LeftCenter
        grdECOReasons.Cols(4).TextAlignFixed = TextAlignEnum.LeftCenter

        ' Newest rows come first, since column 1 holds the time.
        grdECOReasons.Sort(SortFlags.Descending, 1)

    End Sub
    ''' <summary>
    ''' Same pattern for the reasons grid: the time value is in column 0, three columns get fixed
    ''' widths, and the fourth keeps the default width.
    ''' </summary>
    Private Sub LoadReasons()
        '   Put database data into the Grid

        mdtReasons = Supervisor.Get_HS_Reasons(dtpReasons.Value)
        grdReason.DataSource = mdtReasons

        grdReason.Cols(0).Width = 70
        grdReason.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        grdReason.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        ' Shown as 24-hour HH:mm, for example 09:30 or 21:45.
        grdReason.Cols(0).Format = "HH:mm"

        grdReason.Cols(1).Width = 115
        grdReason.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdReason.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter

        grdReason.Cols(2).Width = 180
        grdReason.Cols(2).TextAlign = TextAlignEnum.LeftCenter
        grdReason.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter

        grdReason.Cols(3).TextAlign = TextAlignEnum.LeftCenter
        grdReason.Cols(3).TextAlignFixed = TextAlignEnum.LeftCenter

        ' Sorted on column 0 descending, so the newest reasons come first.
        grdReason.Sort(SortFlags.Descending, 0)

    End Sub


    ''' <summary>
    ''' Reloads only the reasons grid. The guard skips this while Load sets the initial date.
    ''' </summary>
    Private Sub dtpReasons_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpReasons.ValueChanged

        If mblnLoaded = True Then

            LoadReasons()

        End If

    End Sub

    Private Sub dtpECOReasons_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpECOReasons.ValueChanged

        If mblnLoaded = True Then

            LoadECOReasons()

        End If

    End Sub


    Private Sub dtpRegrets_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpRegrets.ValueChanged

        If mblnLoaded = True Then

            LoadRegrets()

        End If

    End Sub

    ''' <summary>
    ''' The report is built from the text boxes of HotelStatus1 and does not query the database. It
    ''' prints exactly the strings on screen at the moment of the click, formatting included.
    ''' </summary>
    Private Sub pbPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        '   Show printer dialog and print Hotel Status info

        Dim hotelstatusInfo = New HotelStatusRepGen

        ' Text box suffixes map to report fields: _C fills the Current_ fields and _Y fills the
        ' Yesterday_ fields.
        hotelstatusInfo.Current_InHouse = HotelStatus1.txtInHouse_C.Text
        hotelstatusInfo.Current_Arrivals = HotelStatus1.txtArvs_C.Text
        hotelstatusInfo.Current_Departures = HotelStatus1.txtDeps_C.Text
        hotelstatusInfo.Current_Rooms = HotelStatus1.txtRooms_C.Text
        hotelstatusInfo.Current_EarlyCO = HotelStatus1.txtECO_C.Text
        hotelstatusInfo.Current_LateCI = HotelStatus1.txtLCI_C.Text
        hotelstatusInfo.Current_Occupancy = HotelStatus1.txtOcc_C.Text
        hotelstatusInfo.Current_Revenue = HotelStatus1.txtRev_C.Text
        hotelstatusInfo.Current_ADR = HotelStatus1.txtADR_C.Text
        hotelstatusInfo.Current_RevPar = HotelStatus1.txtRevPar_C.Text
        hotelstatusInfo.Current_OutOfService = HotelStatus1.txtOOS_C.Text
        hotelstatusInfo.Current_Comps = HotelStatus1.txtComps_C.Text
        hotelstatusInfo.Current_WalkIns = HotelStatus1.txtWalkIns_C.Text

        hotelstatusInfo.Yesterday_Occupied = HotelStatus1.txtOccupied_Y.Text
        hotelstatusInfo.Yesterday_NoShows = HotelStatus1.txtNoShows_Y.Text
        hotelstatusInfo.Yesterday_EarlyCO = HotelStatus1.txtECO_Y.Text
        hotelstatusInfo.Yesterday_LateCI = HotelStatus1.txtLCI_Y.Text
        hotelstatusInfo.Yesterday_TotalRooms = HotelStatus1.txtRooms_Y.Text
        hotelstatusInfo.Yesterday_Occupancy = HotelStatus1.txtOcc_Y.Text
        hotelstatusInfo.Yesterday_Revenue = HotelStatus1.txtRev_Y.Text
        hotelstatusInfo.Yesterday_RevAdjust = HotelStatus1.txtRevAdj_Y.Text
        hotelstatusInfo.Yesterday_ADR = HotelStatus1.txtADR_Y.Text
        hotelstatusInfo.Yesterday_ADRwithComp = HotelStatus1.txtADRwC_Y.Text
        hotelstatusInfo.Yesterday_RevPar = HotelStatus1.txtRevPar_Y.Text
        hotelstatusInfo.Yesterday_OutOfService = HotelStatus1.txtOOS_Y.Text
        hotelstatusInfo.Yesterday_Comps = HotelStatus1.txtComps_Y.Text

        ' Here the two-part suffixes pick the period: _C_M and _C_Y fill Current MTD and YTD, and
        ' _L_M and _L_Y fill LastYear MTD and YTD.
        hotelstatusInfo.Current_RoomsMTD = HotelStatus1.txtRooms_C_M.Text
        hotelstatusInfo.Current_RoomsYTD = HotelStatus1.txtRooms_C_Y.Text
        hotelstatusInfo.LastYear_RoomsMTD = HotelStatus1.txtRooms_L_M.Text
        hotelstatusInfo.LastYear_RoomsYTD = HotelStatus1.txtRooms_L_Y.Text

        hotelstatusInfo.Current_OccupancyMTD = HotelStatus1.txtOcc_C_M.Text
        hotelstatusInfo.Current_OccupancyYTD = HotelStatus1.txtOcc_C_Y.Text
        hotelstatusInfo.LastYear_OccupancyMTD = HotelStatus1.txtOcc_L_M.Text
        hotelstatusInfo.LastYear_OccupancyYTD = HotelStatus1.txtOcc_L_Y.Text

        hotelstatusInfo.Current_RevenueMTD = HotelStatus1.txtRev_C_M.Text
        hotelstatusInfo.Current_RevenueYTD = HotelStatus1.txtRev_C_Y.Text
        hotelstatusInfo.LastYear_RevenueMTD = HotelStatus1.txtRev_L_M.Text
        hotelstatusInfo.LastYear_RevenueYTD = HotelStatus1.txtRev_L_Y.Text

        hotelstatusInfo.Current_ADR_MTD = HotelStatus1.txtADR_C_M.Text
        hotelstatusInfo.Current_ADR_YTD = HotelStatus1.txtADR_C_Y.Text
        hotelstatusInfo.LastYear_ADR_MTD = HotelStatus1.txtADR_L_M.Text
        hotelstatusInfo.LastYear_ADR_YTD = HotelStatus1.txtADR_L_Y.Text

        hotelstatusInfo.Current_RevParMDT = HotelStatus1.txtRevPar_C_M.Text
        hotelstatusInfo.Current_RevParYTD = HotelStatus1.txtRevPar_C_Y.Text
        hotelstatusInfo.LastYear_RevParMDT = HotelStatus1.txtRevPar_L_M.Text
        hotelstatusInfo.LastYear_RevParYTD = HotelStatus1.txtRevPar_L_Y.Text

        hotelstatusInfo.Current_PercentOfBaseMTD = HotelStatus1.txtBasePcnt_C_M.Text
        hotelstatusInfo.Current_PercentOfBaseYTD = HotelStatus1.txtBasePcnt_C_Y.Text
        hotelstatusInfo.LastYear_PercentOfBaseMTD = HotelStatus1.txtBasePcnt_L_M.Text
        hotelstatusInfo.LastYear_PercentOfBaseYTD = HotelStatus1.txtBasePcnt_L_Y.Text

        hotelstatusInfo.Current_PercentOfTierMTD = HotelStatus1.txtTierPcnt_C_M.Text
        hotelstatusInfo.Current_PercentOfTierYTD = HotelStatus1.txtTierPcnt_C_Y.Text
        hotelstatusInfo.LastYear_PercentOfTierMTD = HotelStatus1.txtTierPcnt_L_M.Text
        hotelstatusInfo.LastYear_PercentOfTierYTD = HotelStatus1.txtTierPcnt_L_Y.Text


        '   SET MODULE
        Dim xFormName As String = Globals.Translate.TranslatePhrase(CType(Nothing, DataTable), "sRep_SALES_AND_MARKETING")

        ' Len of a Nothing string is 0 in Visual Basic, so both a missing and an empty translation
        ' fall back to the fixed English area name.
        If Len(xFormName) > 0 Then

            hotelstatusInfo.ApplicationArea = xFormName

        Else

            hotelstatusInfo.ApplicationArea = "SALES & MARKETING"

        End If


        ' Asks the report generator to show the printer dialog before printing.
        hotelstatusInfo.ShowPrintDialog = True

        ' Printing runs after every field and the application area have been set.
        hotelstatusInfo.PrintReport()

    End Sub
    ''' <summary>
    ''' Hover effect: swaps in the "_B" image from the translated "frmSAM_pics" set, and MouseLeave
    ''' puts back the "_G" image.
    ''' </summary>
    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter

        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")

    End Sub
    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave

        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")

    End Sub


    ''' <summary>
    ''' The only shown path to RefreshPage, which reloads the status control and all three grids.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbRefresh.Click

        RefreshPage()

    End Sub
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbRefresh.MouseEnter

        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")

    End Sub
    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbRefresh.MouseLeave

        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")

    End Sub

End Class
