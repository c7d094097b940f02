' Shows a supervisor's view of the hotel for one screen. It lists cash on hand per clerk, lists
' voids and adjustments for a chosen date, totals city ledger aging on demand, and prints the
' hotel status panel. On load, both date pickers are set to the accounting date, the three grids
' get the shared colour scheme, and the cash and adjustment grids are filled once. Only then is
' mblnLoaded raised, so each picker's change handler reloads just its own grids. The refresh
' button reloads the grids and the aging totals. Printing copies the text shown in the
' HotelStatus1 control into a HotelStatusRepGen and prints it.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Public Class frmAdmForHot
    ''' <summary>
    ''' Each table is the last result fetched for its grid or totals and is replaced whole on every
    ''' reload, so nothing is merged across dates.
    ''' </summary>
    Dim mdtCashOnHand As DataTable
    Dim mdtCLAging As DataTable
    Dim mdtVoids As DataTable
    Dim mdtAdjustments As DataTable
    ''' <summary>
    ''' Stays False while the form is being set up, so the ValueChanged handlers ignore the picker
    ''' changes made in Load.
    ''' </summary>
    Dim mblnLoaded As Boolean = False

    ''' <summary>
    ''' Captions are read every time a grid is re-bound, so changing one of these public strings
    ''' takes effect on the next reload.
    ''' </summary>
    Public m_sMsg_Room_Number As String = "Room #"
    Public m_sMsg_Description As String = "Description"
    Public m_sMsg_Amount As String = "Amount"
    Public m_sMsg_ID As String = "ID"
    Public m_sMsg_Status As String = "Status"
    Public m_sMsg_CLERK As String = "CLERK"
    Public m_sMsg_CASH As String = "CASH"
    Public m_sMsg_CHECKS As String = "CHECKS"
    Public m_sMsg_CARDS As String = "CARDS"
    Public m_sMsg_TOTAL As String = "TOTAL"
    Public m_sMsg_SALES_A_MARKETING As String = "SALES & MARKETING"

    Private Sub frmSAMRepFor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Translation runs before any captions or images are set here, so the explicit settings
        ' below win over whatever TranslateForm assigned to the same controls.
        Globals.Translate.TranslateForm(Me)
        cmdAging.Image = Globals.Translate.GetTranslatedImage("frmAdmForHots", "cmdAging")

        ' Setting the picker values on the next lines raises ValueChanged; with the flag False
        ' those handlers exit, so each grid is loaded exactly once by the calls at the end of
        ' Load.
        mblnLoaded = False

        ' Both pickers start at the date part of the application's accounting timestamp, not the
        ' machine clock, so the first load shows the accounting day.
        dtpAdjustments.Value = Utility.AccountingTimeStamp.Date
        dtpCashOnHand.Value = Utility.AccountingTimeStamp.Date

        dtpAdjustments.Format = DateTimePickerFormat.Custom
        dtpAdjustments.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat
        dtpCashOnHand.Format = DateTimePickerFormat.Custom
        dtpCashOnHand.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat

        ' The same five colour settings are applied to all three grids so they look alike; the
        ' empty area uses the cell colour rather than the grid background.
        grdCashOnHand.Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
        grdCashOnHand.Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
        grdCashOnHand.Styles.EmptyArea.BackColor = Utility.GridCellBkgrColor
        grdCashOnHand.BackColor = Utility.GridBkgrColor
        grdCashOnHand.ForeColor = Utility.GridTextColor

        grdVoids.Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
        grdVoids.Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
        grdVoids.Styles.EmptyArea.BackColor = Utility.GridCellBkgrColor
        grdVoids.BackColor = Utility.GridBkgrColor
        grdVoids.ForeColor = Utility.GridTextColor

        grdAdjustments.Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
        grdAdjustments.Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
        grdAdjustments.Styles.EmptyArea.BackColor = Utility.GridCellBkgrColor
        grdAdjustments.BackColor = Utility.GridBkgrColor
        grdAdjustments.ForeColor = Utility.GridTextColor
        ' Loading happens after the pickers are set so the queries use the accounting date; the
        ' aging totals are not loaded here and stay blank until the aging or refresh button is
        ' used.
        LoadCashOnHand()
        LoadAdjustments()
        ' From here on, changing dtpCashOnHand reloads only the cash grid, and changing
        ' dtpAdjustments reloads only the voids and adjustments grids.
        mblnLoaded = True
    End Sub

    ''' <summary>
    ''' Called only from the refresh button, which then loads aging separately. The first Refresh
    ''' repaints the form so the wait cursor and a cleared screen show before the blocking queries
    ''' run, and the last repaints after the cursor is restored.
    ''' </summary>
    Private Sub RefreshGrids()
        Cursor.Current = Cursors.WaitCursor
        Refresh()
        HotelStatus1.Refresh()
        LoadCashOnHand()
        LoadAdjustments()
        Cursor.Current = Cursors.Default
        Refresh()
    End Sub

    ''' <summary>
    ''' Fills two grids from one date: voids and adjustments both query with dtpAdjustments.Value.
    ''' Binding a new DataSource makes the grid rebuild its columns, so the captions, widths and
    ''' alignments must be applied after each bind, which is why they are repeated on every call.
    ''' </summary>
    Private Sub LoadAdjustments()

        mdtVoids = Supervisor.Get_HS_Voids(dtpAdjustments.Value)

        grdVoids.DataSource = mdtVoids

        ' Columns are addressed by position, so this layout depends on Get_HS_Voids returning its
        ' columns in the order room, description, amount, ID, status.
        grdVoids.Cols(0).Caption = m_sMsg_Room_Number
        grdVoids.Cols(0).Width = 63
        grdVoids.Cols(0).TextAlign = TextAlignEnum.LeftCenter
        grdVoids.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter

        grdVoids.Cols(1).Caption = m_sMsg_Description
        grdVoids.Cols(1).Width = 170
        grdVoids.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdVoids.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter

        grdVoids.Cols(2).Caption = m_sMsg_Amount
        grdVoids.Cols(2).Width = 75
        grdVoids.Cols(2).TextAlign = TextAlignEnum.RightCenter
        grdVoids.Cols(2).TextAlignFixed = TextAlignEnum.RightCenter
        ' The "C" format shows the amount as currency in the current culture.
        grdVoids.Cols(2).Format = "C"

        grdVoids.Cols(3).Caption = m_sMsg_ID
        grdVoids.Cols(3).Width = 42
        grdVoids.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdVoids.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter

        ' No width is set for the status column, so it keeps the grid's default width.
        grdVoids.Cols(4).Caption = m_sMsg_Status
        grdVoids.Cols(4).TextAlign = TextAlignEnum.LeftCenter
        grdVoids.Cols(4).TextAlignFixed = TextAlignEnum.LeftCenter

        ' Row 0 is the header row; doubling its height gives the captions more room than a data
        ' row.
        grdVoids.Rows(0).Height = 2 * grdVoids.Rows.DefaultSize
        '--------------------------------------------------------------------------------------
        'Adjustments
        '--------------------------------------------------------------------------------------

        mdtAdjustments = Supervisor.Get_HS_Adjustments(dtpAdjustments.Value)

        ' Same positional layout as the voids grid, so Get_HS_Adjustments must return the same
        ' column order for the captions to match the data.
        grdAdjustments.DataSource = mdtAdjustments

        grdAdjustments.Cols(0).Caption = m_sMsg_Room_Number
        grdAdjustments.Cols(0).Width = 63
        grdAdjustments.Cols(0).TextAlign = TextAlignEnum.LeftCenter
        grdAdjustments.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter

        grdAdjustments.Cols(1).Caption = m_sMsg_Description
        grdAdjustments.Cols(1).Width = 170
        grdAdjustments.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdAdjustments.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter

        grdAdjustments.Cols(2).Caption = m_sMsg_Amount
        grdAdjustments.Cols(2).Width = 75
        grdAdjustments.Cols(2).TextAlign = TextAlignEnum.RightCenter
        grdAdjustments.Cols(2).TextAlignFixed = TextAlignEnum.RightCenter
        grdAdjustments.Cols(2).Format = "C"

        grdAdjustments.Cols(3).Caption = m_sMsg_ID
        grdAdjustments.Cols(3).Width = 42
        grdAdjustments.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdAdjustments.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter

        grdAdjustments.Cols(4).Caption = m_sMsg_Status
        grdAdjustments.Cols(4).TextAlign = TextAlignEnum.LeftCenter
        grdAdjustments.Cols(4).TextAlignFixed = TextAlignEnum.LeftCenter

        grdAdjustments.Rows(0).Height = 2 * grdAdjustments.Rows.DefaultSize


    End Sub

    ''' <summary>
    ''' Reloads both voids and adjustments, since they share this picker.
    ''' </summary>
    Private Sub dtpAdjustments_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpAdjustments.ValueChanged
        If Not mblnLoaded Then Exit Sub
        LoadAdjustments()
    End Sub

    ''' <summary>
    ''' Binds the cash-on-hand table for the date in dtpCashOnHand and lays out its columns by
    ''' position.
    ''' </summary>
    Public Sub LoadCashOnHand()

        mdtCashOnHand = Supervisor.Get_HS_CashOnHand(dtpCashOnHand.Value)

        grdCashOnHand.DataSource = mdtCashOnHand

        ' The grid's column count is set to the table's column count. The indexes below reach
        ' Cols(7), so the table needs at least eight columns or this layout throws.
        grdCashOnHand.Cols.Count = mdtCashOnHand.Columns.Count
        ' The first two columns are hidden. They stay in the data table but are not shown to the
        ' user.
        grdCashOnHand.Cols(0).Visible = False
        grdCashOnHand.Cols(1).Visible = False

        grdCashOnHand.Cols(2).Caption = m_sMsg_CLERK
        grdCashOnHand.Cols(2).Width = 55
        grdCashOnHand.Cols(2).TextAlign = TextAlignEnum.LeftCenter
        grdCashOnHand.Cols(2).TextAlignFixed = TextAlignEnum.LeftCenter

        ' Column 3 is shown with a blank caption.
        grdCashOnHand.Cols(3).Caption = ""
        grdCashOnHand.Cols(3).Width = 65
        grdCashOnHand.Cols(3).TextAlign = TextAlignEnum.LeftCenter
        grdCashOnHand.Cols(3).TextAlignFixed = TextAlignEnum.LeftCenter

        grdCashOnHand.Cols(4).Caption = m_sMsg_CASH
        grdCashOnHand.Cols(4).Width = 70
        grdCashOnHand.Cols(4).TextAlign = TextAlignEnum.RightCenter
        grdCashOnHand.Cols(4).TextAlignFixed = TextAlignEnum.RightCenter
        grdCashOnHand.Cols(4).Format = "C"

        grdCashOnHand.Cols(5).Caption = m_sMsg_CHECKS
        grdCashOnHand.Cols(5).Width = 70
        grdCashOnHand.Cols(5).TextAlign = TextAlignEnum.RightCenter
        grdCashOnHand.Cols(5).TextAlignFixed = TextAlignEnum.RightCenter
        grdCashOnHand.Cols(5).Format = "C"

        grdCashOnHand.Cols(6).Caption = m_sMsg_CARDS
        grdCashOnHand.Cols(6).Width = 75
        grdCashOnHand.Cols(6).TextAlign = TextAlignEnum.RightCenter
        grdCashOnHand.Cols(6).TextAlignFixed = TextAlignEnum.RightCenter
        grdCashOnHand.Cols(6).Format = "C"

        grdCashOnHand.Cols(7).Caption = m_sMsg_TOTAL
        grdCashOnHand.Cols(7).Width = 75
        grdCashOnHand.Cols(7).TextAlign = TextAlignEnum.RightCenter
        grdCashOnHand.Cols(7).TextAlignFixed = TextAlignEnum.RightCenter
        grdCashOnHand.Cols(7).Format = "C"

        grdCashOnHand.Rows(0).Height = 2 * grdCashOnHand.Rows.DefaultSize

    End Sub

    Private Sub cmdAging_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAging.Click
        LoadAging()
    End Sub

    ''' <summary>
    ''' Builds the city ledger aging totals by summing five columns over every row of the aging
    ''' report. For example, two rows with CURRENT 100 and 50 give 150 in txtCurr, formatted as
    ''' currency. An empty result shows zero in all five boxes.
    ''' </summary>
    Private Sub LoadAging()

        Dim dAta As DateTime

        ' The aging query gets the full accounting timestamp, time included, and is not tied to
        ' either date picker on the form.
        dAta = Utility.AccountingTimeStamp()
        Dim dec1, dec2, dec3, dec4, dec5 As Decimal

        Try
            Cursor.Current = Cursors.WaitCursor

            ' The aging base comes from CityLedger.GetAgingBase and is fetched again on each load.
            mdtCLAging = CityLedger.GetSpCLAgiRep(dAta, CityLedger.GetAgingBase())

            dec1 = 0.0
            dec2 = 0.0
            dec3 = 0.0
            dec4 = 0.0
            dec5 = 0.0

            For Each drRow As DataRow In mdtCLAging.Rows
                ' A DBNull in any of these columns fails the Decimal conversion. The Catch then
                ' shows the message, and the text boxes keep whatever they showed before, because
                ' they are only written after the loop finishes.
                dec1 += CType(drRow.Item("CURRENT"), Decimal)
                dec2 += CType(drRow.Item("30 DAYS"), Decimal)
                dec3 += CType(drRow.Item("60 DAYS"), Decimal)
                dec4 += CType(drRow.Item("90+ DAYS"), Decimal)
                dec5 += CType(drRow.Item("BALANCE"), Decimal)
            Next


            ' Totals are formatted only once every row has been summed, so the boxes never show a
            ' partial sum.
            txtCurr.Text = Format(dec1, "C")
            txt30.Text = Format(dec2, "C")
            txt60.Text = Format(dec3, "C")
            txt90.Text = Format(dec4, "C")
            txtTotal.Text = Format(dec5, "C")

        Catch ex As Exception
            ' Any failure, whether in the query, a missing column name or a conversion, ends in a
            ' message box rather than an unhandled exception.
            MessageBox.Show(ex.Message)
        Finally
            ' The Finally block restores the cursor whether or not the load succeeded.
            Cursor.Current = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' Follows the same mblnLoaded guard as the adjustments picker, so only user changes after load
    ''' trigger a query.
    ''' </summary>
    Private Sub dtpCashOnHand_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpCashOnHand.ValueChanged
        If Not mblnLoaded Then Exit Sub
        LoadCashOnHand()
    End Sub

    ''' <summary>
    ''' The report receives the strings as displayed in HotelStatus1, including their formatting,
    ''' not the underlying numbers. Whatever the panel shows at click time is printed, and the grids
    ''' and aging totals are not passed to the report.
    ''' </summary>
    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        Dim repGen = New HotelStatusRepGen() With {
                      .Current_InHouse = HotelStatus1.txtInHouse_C.Text,
                      .Current_Arrivals = HotelStatus1.txtArvs_C.Text,
                      .Current_Departures = HotelStatus1.txtDeps_C.Text,
                      .Current_Rooms = HotelStatus1.txtRooms_C.Text,
                      .Current_EarlyCO = HotelStatus1.txtECO_C.Text,
                      .Current_LateCI = HotelStatus1.txtLCI_C.Text,
                      .Current_Occupancy = HotelStatus1.txtOcc_C.Text,
                      .Current_Revenue = HotelStatus1.txtRev_C.Text,
                      .Current_ADR = HotelStatus1.txtADR_C.Text,
                      .Current_RevPar = HotelStatus1.txtRevPar_C.Text,
                      .Current_OutOfService = HotelStatus1.txtOOS_C.Text,
                      .Current_Comps = HotelStatus1.txtComps_C.Text,
                      .Current_WalkIns = HotelStatus1.txtWalkIns_C.Text,
                      .Yesterday_Occupied = HotelStatus1.txtOccupied_Y.Text,
                      .Yesterday_NoShows = HotelStatus1.txtNoShows_Y.Text,
                      .Yesterday_EarlyCO = HotelStatus1.txtECO_Y.Text,
                      .Yesterday_LateCI = HotelStatus1.txtLCI_Y.Text,
                      .Yesterday_TotalRooms = HotelStatus1.txtRooms_Y.Text,
                      .Yesterday_Occupancy = HotelStatus1.txtOcc_Y.Text,
                      .Yesterday_Revenue = HotelStatus1.txtRev_Y.Text,
                      .Yesterday_RevAdjust = HotelStatus1.txtRevAdj_Y.Text,
                      .Yesterday_ADR = HotelStatus1.txtADR_Y.Text,
                      .Yesterday_ADRwithComp = HotelStatus1.txtADRwC_Y.Text,
                      .Yesterday_RevPar = HotelStatus1.txtRevPar_Y.Text,
                      .Yesterday_OutOfService = HotelStatus1.txtOOS_Y.Text,
                      .Yesterday_Comps = HotelStatus1.txtComps_Y.Text,
                      .Current_RoomsMTD = HotelStatus1.txtRooms_C_M.Text,
                      .Current_RoomsYTD = HotelStatus1.txtRooms_C_Y.Text,
                      .LastYear_RoomsMTD = HotelStatus1.txtRooms_L_M.Text,
                      .LastYear_RoomsYTD = HotelStatus1.txtRooms_L_Y.Text,
                      .Current_OccupancyMTD = HotelStatus1.txtOcc_C_M.Text,
                      .Current_OccupancyYTD = HotelStatus1.txtOcc_C_Y.Text,
                      .LastYear_OccupancyMTD = HotelStatus1.txtOcc_L_M.Text,
                      .LastYear_OccupancyYTD = HotelStatus1.txtOcc_L_Y.Text,
                      .Current_RevenueMTD = HotelStatus1.txtRev_C_M.Text,
                      .Current_RevenueYTD = HotelStatus1.txtRev_C_Y.Text,
                      .LastYear_RevenueMTD = HotelStatus1.txtRev_L_M.Text,
                      .LastYear_RevenueYTD = HotelStatus1.txtRev_L_Y.Text,
                      .Current_ADR_MTD = HotelStatus1.txtADR_C_M.Text,
                      .Current_ADR_YTD = HotelStatus1.txtADR_C_Y.Text,
                      .LastYear_ADR_MTD = HotelStatus1.txtADR_L_M.Text,
                      .LastYear_ADR_YTD = HotelStatus1.txtADR_L_Y.Text,
                      .Current_RevParMDT = HotelStatus1.txtRevPar_C_M.Text,
                      .Current_RevParYTD = HotelStatus1.txtRevPar_C_Y.Text,
                      .LastYear_RevParMDT = HotelStatus1.txtRevPar_L_M.Text,
                      .LastYear_RevParYTD = HotelStatus1.txtRevPar_L_Y.Text,
                      .Current_PercentOfBaseMTD = HotelStatus1.txtBasePcnt_C_M.Text,
                      .Current_PercentOfBaseYTD = HotelStatus1.txtBasePcnt_C_Y.Text,
                      .LastYear_PercentOfBaseMTD = HotelStatus1.txtBasePcnt_L_M.Text,
                      .LastYear_PercentOfBaseYTD = HotelStatus1.txtBasePcnt_L_Y.Text,
                      .Current_PercentOfTierMTD = HotelStatus1.txtTierPcnt_C_M.Text,
                      .Current_PercentOfTierYTD = HotelStatus1.txtTierPcnt_C_Y.Text,
                      .LastYear_PercentOfTierMTD = HotelStatus1.txtTierPcnt_L_M.Text,
                      .LastYear_PercentOfTierYTD = HotelStatus1.txtTierPcnt_L_Y.Text,
                      .ApplicationArea = m_sMsg_SALES_A_MARKETING,
                      .ShowPrintDialog = True
                  }
        ' ShowPrintDialog is True, so the user gets a print dialog before output.
        repGen.PrintReport()
    End Sub

    ''' <summary>
    ''' Hover swaps the print button to the "_B" image from the "frmSAM_pics" set; leaving restores
    ''' the "_G" image.
    ''' </summary>
    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    ''' <summary>
    ''' Grids reload first, then aging, so after a refresh every section of the form reflects
    ''' current data.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        RefreshGrids()
        LoadAging()
    End Sub

    ''' <summary>
    ''' Hover and leave swap the refresh button images the same way as the print button.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

End Class
