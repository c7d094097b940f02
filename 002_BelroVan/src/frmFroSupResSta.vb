' Shows a supervisor's status screen: a hotel status summary control plus three grids for cash on
' hand, housekeeping discrepancies and out-of-service items, each filled from a Supervisor query.
' Load only prepares the date pickers and grid colours and does not fetch any data; RefreshGrids
' reloads the summary and all three grids. Each date picker reloads just its own grid, but only
' after Load has set mblnLoaded. The print button copies the summary control's displayed text into
' a HotelStatusRepGen report and prints it.
Option Explicit On
Option Strict On

Imports BelroVan.Business
Imports C1.Win.C1FlexGrid
Public Class frmFroSupResSta
    ''' <summary>
    ''' Hold the table most recently fetched for each grid; each is assigned as its grid's
    ''' DataSource, so replacing one rebinds only that grid.
    ''' </summary>
    Private mdtCashOnHand, mdtHKDiscrepancies, mdtOutOfService As DataTable
    ''' <summary>
    ''' Guards the ValueChanged handlers. It stays False while Load sets the pickers' initial dates,
    ''' so those assignments do not start a query before the grids are set up.
    ''' </summary>
    Private mblnLoaded As Boolean = False

    ''' <summary>
    ''' Caption texts are public fields, so outside code can replace them. LoadCashOnHand reads the
    ''' first five each time it runs, and the print handler reads SUPERVISOR, so a new value shows
    ''' on the next load or print.
    ''' </summary>
    Public m_sMsg_0x0047806b_CLERK As String = "CLERK"
    Public m_sMsg_0x00047478_CASH As String = "CASH"
    Public m_sMsg_0x047c17e3_CHECKS As String = "CHECKS"
    Public m_sMsg_0x00474613_CARDS As String = "CARDS"
    Public m_sMsg_0x0050a05c_TOTAL As String = "TOTAL"
    Public m_sMsg_0x4072c2c2_SUPERVISOR As String = "SUPERVISOR"


    ''' <summary>
    ''' Translates the form, gives both pickers the application's short date format and today's
    ''' accounting date, and applies the shared colour scheme to the three grids.
    ''' </summary>
    Private Sub frmFroSupResSta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Translation runs first so every later setting is applied to the already translated
        ' controls.
        Globals.Translate.TranslateForm(Me)
        ' Setting the picker values below can raise ValueChanged; with the flag False those
        ' handlers skip LoadDiscrepancies and LoadCashOnHand.
        mblnLoaded = False

        'To Allow the User to Change the displayed dates if desired
        dtpDiscrepancies.Format = DateTimePickerFormat.Custom
        dtpDiscrepancies.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat
        ' Date drops the time part, so an accounting timestamp of 14:30 on a given day yields
        ' midnight of that day, and the discrepancy query receives a plain date.
        dtpDiscrepancies.Value = Utility.AccountingTimeStamp.Date

        dtpCashOnHand.Format = DateTimePickerFormat.Custom
        dtpCashOnHand.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat
        dtpCashOnHand.Value = Utility.AccountingTimeStamp.Date

        'Set Colors for all Grids
        With grdCashOnHand
            ' The Fixed style colours the header cells and EmptyArea colours the space beyond the
            ' last row and column; the same five settings are repeated for each grid.
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .Styles.EmptyArea.BackColor = Utility.GridCellBkgrColor
            .BackColor = Utility.GridBkgrColor
            .ForeColor = Utility.GridTextColor
        End With

        With grdHskpDiscrep
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .Styles.EmptyArea.BackColor = Utility.GridCellBkgrColor
            .BackColor = Utility.GridBkgrColor
            .ForeColor = Utility.GridTextColor
        End With

        With grdOutOfService
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .Styles.EmptyArea.BackColor = Utility.GridCellBkgrColor
            .BackColor = Utility.GridBkgrColor
            .ForeColor = Utility.GridTextColor
        End With

        ' From here on, any date change in either picker reloads that picker's grid immediately.
        mblnLoaded = True

    End Sub

    ''' <summary>
    ''' Reloads the summary control and all three grids, using the dates currently shown in the two
    ''' pickers.
    ''' </summary>
    Public Sub RefreshGrids()

        ' The wait cursor is set back to Default at the end of this method, after all three
        ' queries have run.
        Cursor.Current = Cursors.WaitCursor
        ' Repaints the form before the slow loads begin so the busy cursor shows over an
        ' up-to-date screen.
        Refresh()

        'Refresh Hotel Status Summary Data
        HotelStatus1.Refresh()

        'Refresh Cash on Hand Data
        LoadCashOnHand()

        'Refresh Discrepancies Data
        LoadDiscrepancies()

        'Out of Service Data
        mdtOutOfService = Supervisor.Get_HS_OutOfService()
        ' Columns are styled by position, so the out-of-service table must have at least three
        ' columns; column 2 gets no width and keeps the grid's default.
        With grdOutOfService
            .DataSource = mdtOutOfService
            .Cols(0).Width = 75
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter

            .Cols(1).Width = 100
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            ' Column 1 is shown with the same short date format the pickers use.
            .Cols(1).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat

            .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            .Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        End With

        Cursor.Current = Cursors.Default
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Queries housekeeping discrepancies for the date in dtpDiscrepancies and rebinds its grid.
    ''' The column layout is set again after every rebind, and it needs at least five columns in the
    ''' returned table.
    ''' </summary>
    Public Sub LoadDiscrepancies()

        ' The picker value is passed unchanged; after Load it is a midnight date, but a user
        ' choice from the picker may carry a time part.
        mdtHKDiscrepancies = Supervisor.Get_HS_HK_Discrep(Me.dtpDiscrepancies.Value)
        With grdHskpDiscrep
            .DataSource = mdtHKDiscrepancies
            ' Columns 0 to 3 get fixed widths and column 4 keeps the default; every column is
            ' centred in both header and body.
            .Cols(0).Width = 60
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter

            .Cols(1).Width = 90
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter

            .Cols(2).Width = 65
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            .Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
            ' Column 2 shows hour and minute followed by the AM/PM designator. hh counts 1 to 12,
            ' so 2:05 PM appears as 02:05PM.
            .Cols(2).Format = "hh:mmtt"

            .Cols(3).Width = 95
            .Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter

            .Cols(4).TextAlign = TextAlignEnum.CenterCenter
            .Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        End With

    End Sub

    ''' <summary>
    ''' Queries cash on hand for the date in dtpCashOnHand, rebinds the grid and sets captions,
    ''' widths and formats for columns 0 to 7. The returned table must therefore have at least eight
    ''' columns, or indexing Cols(7) fails.
    ''' </summary>
    Public Sub LoadCashOnHand()

        mdtCashOnHand = Supervisor.Get_HS_CashOnHand(Me.dtpCashOnHand.Value)
        With grdCashOnHand
            .DataSource = mdtCashOnHand
            ' Makes the grid's column collection match the table's column count, so the column
            ' indexes below line up with the table.
            .Cols.Count = mdtCashOnHand.Columns.Count
            ' The first two columns stay in the bound data but are hidden from view.
            .Cols(0).Visible = False
            .Cols(1).Visible = False

            .Cols(2).Caption = m_sMsg_0x0047806b_CLERK
            .Cols(2).Width = 55
            .Cols(2).TextAlign = TextAlignEnum.LeftCenter
            .Cols(2).TextAlignFixed = TextAlignEnum.LeftCenter
            ' The empty caption leaves column 3 without header text, so it appears as a
            ' continuation of the CLERK column beside it.
            .Cols(3).Caption = ""
            .Cols(3).Width = 65
            .Cols(3).TextAlign = TextAlignEnum.LeftCenter
            .Cols(3).TextAlignFixed = TextAlignEnum.LeftCenter

            ' The money columns are right-aligned so amounts line up on their decimal places.
            .Cols(4).Caption = m_sMsg_0x00047478_CASH
            .Cols(4).Width = 70
            .Cols(4).TextAlign = TextAlignEnum.RightCenter
            .Cols(4).TextAlignFixed = TextAlignEnum.RightCenter
            ' C is the standard .NET currency format for the current culture; under US English,
            ' 1234.5 appears as $1,234.50.
            .Cols(4).Format = "C"

            .Cols(5).Caption = m_sMsg_0x047c17e3_CHECKS
            .Cols(5).Width = 70
            .Cols(5).TextAlign = TextAlignEnum.RightCenter
            .Cols(5).TextAlignFixed = TextAlignEnum.RightCenter
            .Cols(5).Format = "C"

            .Cols(6).Caption = m_sMsg_0x00474613_CARDS
            .Cols(6).Width = 75
            .Cols(6).TextAlign = TextAlignEnum.RightCenter
            .Cols(6).TextAlignFixed = TextAlignEnum.RightCenter
            .Cols(6).Format = "C"

            .Cols(7).Caption = m_sMsg_0x0050a05c_TOTAL
            .Cols(7).Width = 75
            .Cols(7).TextAlign = TextAlignEnum.RightCenter
            .Cols(7).TextAlignFixed = TextAlignEnum.RightCenter
            .Cols(7).Format = "C"

        End With

    End Sub

    ''' <summary>
    ''' Reloads only the discrepancies grid when its date changes, and only after Load has finished.
    ''' </summary>
    Private Sub dtpDiscrepancies_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDiscrepancies.ValueChanged

        If mblnLoaded Then
            LoadDiscrepancies()
        End If

    End Sub

    ''' <summary>
    ''' Reloads only the cash on hand grid when its date changes, and only after Load has finished.
    ''' </summary>
    Private Sub dtpCashOnHand_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpCashOnHand.ValueChanged

        If mblnLoaded Then
            LoadCashOnHand()
        End If

    End Sub

    ''' <summary>
    ''' Clicking the refresh picture box reloads the summary and all three grids.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        RefreshGrids()

    End Sub

    ''' <summary>
    ''' Hovering swaps the refresh picture to the _B image from the frmSAM_pics set, fetched through
    ''' the translation service; MouseLeave restores the _G image.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub
    Private Sub pbRefresh_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub
    ''' <summary>
    ''' Prints the hotel status summary by copying each displayed value from HotelStatus1 into a new
    ''' HotelStatusRepGen and then calling PrintReport.
    ''' </summary>
    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        Dim rptHotelStatus As HotelStatusRepGen
        Dim Current_InHouse As String
        Dim Current_Arrivals As String
        Dim Current_Departures As String
        Dim Current_Rooms As String
        Dim Current_EarlyCO As String
        Dim Current_LateCI As String
        Dim Current_Occupancy As String
        Dim Current_Revenue As String
        Dim Current_ADR As String
        Dim Current_RevPar As String
        Dim Current_OutOfService As String
        Dim Current_Comps As String
        Dim Current_WalkIns As String
        Dim Yesterday_Occupied As String
        Dim Yesterday_NoShows As String
        Dim Yesterday_EarlyCO As String
        Dim Yesterday_LateCI As String
        Dim Yesterday_TotalRooms As String
        Dim Yesterday_Occupancy As String
        Dim Yesterday_Revenue As String
        Dim Yesterday_RevAdjust As String
        Dim Yesterday_ADR As String
        Dim Yesterday_ADRwithComp As String
        Dim Yesterday_RevPar As String
        Dim Yesterday_OutOfService As String
        Dim Yesterday_Comps As String
        Dim Current_RoomsMTD As String
        Dim Current_RoomsYTD As String
        Dim LastYear_RoomsMTD As String
        Dim LastYear_RoomsYTD As String
        Dim Current_OccupancyMTD As String
        Dim Current_OccupancyYTD As String
        Dim LastYear_OccupancyMTD As String
        Dim LastYear_OccupancyYTD As String
        Dim Current_RevenueMTD As String
        Dim Current_RevenueYTD As String
        Dim LastYear_RevenueMTD As String
        Dim LastYear_RevenueYTD As String
        Dim Current_ADR_MTD As String
        Dim Current_ADR_YTD As String
        Dim LastYear_ADR_MTD As String
        Dim LastYear_ADR_YTD As String
        Dim Current_RevParMDT As String
        Dim Current_RevParYTD As String
        Dim LastYear_RevParMDT As String
        Dim LastYear_RevParYTD As String
        Dim Current_PercentOfBaseMTD As String
        Dim Current_PercentOfBaseYTD As String
        Dim LastYear_PercentOfBaseMTD As String
        Dim LastYear_PercentOfBaseYTD As String
        Dim Current_PercentOfTierMTD As String
        Dim Current_PercentOfTierYTD As String
        Dim LastYear_PercentOfTierMTD As String
        Dim LastYear_PercentOfTierYTD As String

        ' The values are read as displayed text, not recalculated, so the printout matches exactly
        ' what the summary control last showed. If the summary has not been refreshed yet, its
        ' current text is printed as it stands.
        Current_InHouse = Me.HotelStatus1.txtInHouse_C.Text
        Current_Arrivals = Me.HotelStatus1.txtArvs_C.Text
        Current_Departures = Me.HotelStatus1.txtDeps_C.Text
        Current_Rooms = Me.HotelStatus1.txtRooms_C.Text
        Current_EarlyCO = Me.HotelStatus1.txtECO_C.Text
        Current_LateCI = Me.HotelStatus1.txtLCI_C.Text
        Current_Occupancy = Me.HotelStatus1.txtOcc_C.Text
        Current_Revenue = Me.HotelStatus1.txtRev_C.Text
        Current_ADR = Me.HotelStatus1.txtADR_C.Text
        Current_RevPar = Me.HotelStatus1.txtRevPar_C.Text
        Current_OutOfService = Me.HotelStatus1.txtOOS_C.Text
        Current_Comps = Me.HotelStatus1.txtComps_C.Text
        Current_WalkIns = Me.HotelStatus1.txtWalkIns_C.Text
        Yesterday_Occupied = Me.HotelStatus1.txtOccupied_Y.Text
        Yesterday_NoShows = Me.HotelStatus1.txtNoShows_Y.Text
        Yesterday_EarlyCO = Me.HotelStatus1.txtECO_Y.Text
        Yesterday_LateCI = Me.HotelStatus1.txtLCI_Y.Text
        Yesterday_TotalRooms = Me.HotelStatus1.txtRooms_Y.Text
        Yesterday_Occupancy = Me.HotelStatus1.txtOcc_Y.Text
        Yesterday_Revenue = Me.HotelStatus1.txtRev_Y.Text
        Yesterday_RevAdjust = Me.HotelStatus1.txtRevAdj_Y.Text
        Yesterday_ADR = Me.HotelStatus1.txtADR_Y.Text
        Yesterday_ADRwithComp = Me.HotelStatus1.txtADRwC_Y.Text
        Yesterday_RevPar = Me.HotelStatus1.txtRevPar_Y.Text
        Yesterday_OutOfService = Me.HotelStatus1.txtOOS_Y.Text
        Yesterday_Comps = Me.HotelStatus1.txtComps_Y.Text
        Current_RoomsMTD = Me.HotelStatus1.txtRooms_C_M.Text
        Current_RoomsYTD = Me.HotelStatus1.txtRooms_C_Y.Text
        LastYear_RoomsMTD = Me.HotelStatus1.txtRooms_L_M.Text
        LastYear_RoomsYTD = Me.HotelStatus1.txtRooms_L_Y.Text
        Current_OccupancyMTD = Me.HotelStatus1.txtOcc_C_M.Text
        Current_OccupancyYTD = Me.HotelStatus1.txtOcc_C_Y.Text
        LastYear_OccupancyMTD = Me.HotelStatus1.txtOcc_L_M.Text
        LastYear_OccupancyYTD = Me.HotelStatus1.txtOcc_L_Y.Text
        Current_RevenueMTD = Me.HotelStatus1.txtRev_C_M.Text
        Current_RevenueYTD = Me.HotelStatus1.txtRev_C_Y.Text
        LastYear_RevenueMTD = Me.HotelStatus1.txtRev_L_M.Text
        LastYear_RevenueYTD = Me.HotelStatus1.txtRev_L_Y.Text
        Current_ADR_MTD = Me.HotelStatus1.txtADR_C_M.Text
        Current_ADR_YTD = Me.HotelStatus1.txtADR_C_Y.Text
        LastYear_ADR_MTD = Me.HotelStatus1.txtADR_L_M.Text
        LastYear_ADR_YTD = Me.HotelStatus1.txtADR_L_Y.Text
        Current_RevParMDT = Me.HotelStatus1.txtRevPar_C_M.Text
        Current_RevParYTD = Me.HotelStatus1.txtRevPar_C_Y.Text
        LastYear_RevParMDT = Me.HotelStatus1.txtRevPar_L_M.Text
        LastYear_RevParYTD = Me.HotelStatus1.txtRevPar_L_Y.Text
        Current_PercentOfBaseMTD = Me.HotelStatus1.txtBasePcnt_C_M.Text
        Current_PercentOfBaseYTD = Me.HotelStatus1.txtBasePcnt_C_Y.Text
        LastYear_PercentOfBaseMTD = Me.HotelStatus1.txtBasePcnt_L_M.Text
        LastYear_PercentOfBaseYTD = Me.HotelStatus1.txtBasePcnt_L_Y.Text
        Current_PercentOfTierMTD = Me.HotelStatus1.txtTierPcnt_C_M.Text
        Current_PercentOfTierYTD = Me.HotelStatus1.txtTierPcnt_C_Y.Text
        LastYear_PercentOfTierMTD = Me.HotelStatus1.txtTierPcnt_L_M.Text
        LastYear_PercentOfTierYTD = Me.HotelStatus1.txtTierPcnt_L_Y.Text

        ' A new report object is created for each print, so no values carry over from an earlier
        ' print.
        rptHotelStatus = New HotelStatusRepGen
        rptHotelStatus.Current_InHouse = Current_InHouse
        rptHotelStatus.Current_Arrivals = Current_Arrivals
        rptHotelStatus.Current_Departures = Current_Departures
        rptHotelStatus.Current_Rooms = Current_Rooms
        rptHotelStatus.Current_EarlyCO = Current_EarlyCO
        rptHotelStatus.Current_LateCI = Current_LateCI
        rptHotelStatus.Current_Occupancy = Current_Occupancy
        rptHotelStatus.Current_Revenue = Current_Revenue
        rptHotelStatus.Current_ADR = Current_ADR
        rptHotelStatus.Current_RevPar = Current_RevPar
        rptHotelStatus.Current_OutOfService = Current_OutOfService
        rptHotelStatus.Current_Comps = Current_Comps
        rptHotelStatus.Current_WalkIns = Current_WalkIns
        rptHotelStatus.Yesterday_Occupied = Yesterday_Occupied
        rptHotelStatus.Yesterday_NoShows = Yesterday_NoShows
        rptHotelStatus.Yesterday_EarlyCO = Yesterday_EarlyCO
        rptHotelStatus.Yesterday_LateCI = Yesterday_LateCI
        rptHotelStatus.Yesterday_TotalRooms = Yesterday_TotalRooms
        rptHotelStatus.Yesterday_Occupancy = Yesterday_Occupancy
        rptHotelStatus.Yesterday_Revenue = Yesterday_Revenue
        rptHotelStatus.Yesterday_RevAdjust = Yesterday_RevAdjust
        rptHotelStatus.Yesterday_ADR = Yesterday_ADR
        rptHotelStatus.Yesterday_ADRwithComp = Yesterday_ADRwithComp
        rptHotelStatus.Yesterday_RevPar = Yesterday_RevPar
        rptHotelStatus.Yesterday_OutOfService = Yesterday_OutOfService
        rptHotelStatus.Yesterday_Comps = Yesterday_Comps
        rptHotelStatus.Current_RoomsMTD = Current_RoomsMTD
        rptHotelStatus.Current_RoomsYTD = Current_RoomsYTD
        rptHotelStatus.LastYear_RoomsMTD = LastYear_RoomsMTD
        rptHotelStatus.LastYear_RoomsYTD = LastYear_RoomsYTD
        rptHotelStatus.Current_OccupancyMTD = Current_OccupancyMTD
        rptHotelStatus.Current_OccupancyYTD = Current_OccupancyYTD
        rptHotelStatus.LastYear_OccupancyMTD = LastYear_OccupancyMTD
        rptHotelStatus.LastYear_OccupancyYTD = LastYear_OccupancyYTD
        rptHotelStatus.Current_RevenueMTD = Current_RevenueMTD
        rptHotelStatus.Current_RevenueYTD = Current_RevenueYTD
        rptHotelStatus.LastYear_RevenueMTD = LastYear_RevenueMTD
        rptHotelStatus.LastYear_RevenueYTD = LastYear_RevenueYTD
        rptHotelStatus.Current_ADR_MTD = Current_ADR_MTD
        rptHotelStatus.Current_ADR_YTD = Current_ADR_YTD
        rptHotelStatus.LastYear_ADR_MTD = LastYear_ADR_MTD
        rptHotelStatus.LastYear_ADR_YTD = LastYear_ADR_YTD
        ' The report property names contain MDT and are paired with the MDT local variables, so
        ' any rename must change both sides together.
        rptHotelStatus.Current_RevParMDT = Current_RevParMDT
        rptHotelStatus.Current_RevParYTD = Current_RevParYTD
        rptHotelStatus.LastYear_RevParMDT = LastYear_RevParMDT
        rptHotelStatus.LastYear_RevParYTD = LastYear_RevParYTD
        rptHotelStatus.Current_PercentOfBaseMTD = Current_PercentOfBaseMTD
        rptHotelStatus.Current_PercentOfBaseYTD = Current_PercentOfBaseYTD
        rptHotelStatus.LastYear_PercentOfBaseMTD = LastYear_PercentOfBaseMTD
        rptHotelStatus.LastYear_PercentOfBaseYTD = LastYear_PercentOfBaseYTD
        rptHotelStatus.Current_PercentOfTierMTD = Current_PercentOfTierMTD
        rptHotelStatus.Current_PercentOfTierYTD = Current_PercentOfTierYTD
        rptHotelStatus.LastYear_PercentOfTierMTD = LastYear_PercentOfTierMTD
        rptHotelStatus.LastYear_PercentOfTierYTD = LastYear_PercentOfTierYTD

        ' ApplicationArea receives the SUPERVISOR caption text, so replacing that public field
        ' also changes what the report is given.
        rptHotelStatus.ApplicationArea = m_sMsg_0x4072c2c2_SUPERVISOR
        ' The print dialog is requested before PrintReport runs, so the user can choose the
        ' printer or cancel.
        rptHotelStatus.ShowPrintDialog = True
        rptHotelStatus.PrintReport()

    End Sub
    ''' <summary>
    ''' Same hover pattern as the refresh button: the _B image on enter and the _G image on leave,
    ''' both from the frmSAM_pics set.
    ''' </summary>
    Private Sub pbPrint_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub
    Private Sub pbPrint_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

End Class
