' Configures web reservation settings. It loads one settings row plus room type, promo code and
' close day tables through WebRes, then shows them in check boxes, text boxes, combo boxes and
' three bound C1FlexGrid grids. On closing, it writes every table back through
' Globals.SQLServer.UpdateByDataTable. Load runs in a fixed order: lookup lists, then data, then
' grid binding and grid drop-downs, because each step uses what the step before it built. Each
' grid keeps a blank last row for entry, which the duplicate checks, Delete key handlers and save
' step all leave out. Option Compare Text makes every string "=" and "<>" here ignore case.
Option Compare Text

#Region " Imports "
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
#End Region

Public Class frmSetIntAccII

#Region " Locals "
    ''' <summary>
    ''' Header text, drop-down entries and message box text. They are public fields, so other code
    ''' can replace them before the grids and messages read them.
    ''' </summary>
    Public m_sMsg_4_UC_RACK As String = "RACK"
    Public m_sMsg_9_UC_ROOM_TYPE As String = "ROOM TYPE"
    Public m_sMsg_7_UC_CUT_OFF As String = "CUT OFF"
    Public m_sMsg_6_UC_ADULTS As String = "ADULTS"
    Public m_sMsg_5_UC_PHOTO As String = "PHOTO"
    Public m_sMsg_10_UC_CLOSE_DATE As String = "CLOSE DATE"
    Public m_sMsg_6_UC_SOURCE As String = "SOURCE"
    Public m_sMsg_8_UC_DISCOUNT As String = "DISCOUNT"
    Public m_sMsg_10_UC_PROMO_CODE As String = "PROMO CODE"
    Public m_sMsg_6_UC_MARKET As String = "MARKET"
    Public m_sMsg_8_UC_REFERRAL As String = "REFERRAL"
    Public m_sMsg_6_UC_REASON As String = "REASON"
    Public m_sMsg_13_UC_SHOW_DISCOUNT As String = "SHOW DISCOUNT"
    Public m_sMsg_3_UC_ALL As String = "ALL"
    Public m_sMsg_20_UC_USE_BACKGROUND_IMAGE As String = "USE BACKGROUND IMAGE"
    ''' <summary>
    ''' Validation and confirmation messages shown by the ValidateEdit, KeyUp and picture click
    ''' handlers.
    ''' </summary>
    Public m_sMsg_21_Must_enter_Source_ID As String = "Must enter Source ID!"
    Public m_sMsg_49_Cannot_have_duplicate_Source_ID_Disco As String = "Cannot have duplicate Source ID / Discount Codes!"
    Public m_sMsg_38_Promo_Code_is_limited_to_6_characters As String = "Promo Code is limited to 6 characters!"
    Public m_sMsg_22_Must_select_Room_Type As String = "Must select Room Type!"
    Public m_sMsg_44_Cannot_have_duplicate_Room_Type_Close As String = "Cannot have duplicate Room Type / Close Day!"
    Public m_sMsg_20_LC_is_already_selected As String = "is already selected!"
    Public m_sMsg_32_Cut_Off_Value_must_be_filled_in As String = "Cut Off Value must be filled in!"
    Public m_sMsg_16_Delete_Room_Type As String = "Delete Room Type"
    Public m_sMsg_14_Confirm_Delete As String = "Confirm Delete"
    Public m_sMsg_16_Delete_Close_Day As String = "Delete Close Day"
    Public m_sMsg_13_For_Room_Type As String = "For Room Type"
    Public m_sMsg_18_Delete_Source_Code As String = "Delete Source Code"
    Public m_sMsg_59_This_Configuration_Utility_must_be_run_ As String = "This Configuration Utility must be run from the Web Server!"

    ''' <summary>
    ''' Settings table. sbFillScreen ensures it has a row 0, which the controls read from and
    ''' sbSaveData writes back to.
    ''' </summary>
    Private mdtWebConfig As DataTable
    ''' <summary>
    ''' Data sources for the three grids. Each grid row r above the header matches row r - 1 of the
    ''' table's DefaultView.
    ''' </summary>
    Private mdtWebRoomType As DataTable
    Private mdtWebPromoCode As DataTable
    Private mdtWebCloseDay As DataTable
    ''' <summary>
    ''' ComboArray lists with ID and Description from Utility.BuildComboArray. Some are bound to
    ''' combo boxes, and sbSetupGridDropDowns turns them into grid data maps.
    ''' </summary>
    Private marrDiscount As ArrayList
    Private marrRoomType As ArrayList
    Private marrAmenityRoom As ArrayList
    Private marrCloseRooms As ArrayList
    Private marrMktSgmt As ArrayList
    Private marrRefCode As ArrayList
    Private marrRsnCode As ArrayList
    Private marrForeColors As ArrayList
    Private marrBackColors As ArrayList
    ''' <summary>
    ''' Top row of the current selection in each grid, recorded by the AfterRowColChange handlers.
    ''' </summary>
    Private mintPromoCodeRow As Int32
    Private mintRoomTypeRow As Int32
    Private mintCloseDayRow As Int32
    ''' <summary>
    ''' Set False while SetupTwoWaygrids rebuilds the grids and True once the grids and drop-downs
    ''' are in place.
    ''' </summary>
    Private bFormLoaded As Boolean = False

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Binds each grid to its table, then sets column visibility, editing, alignment, widths,
    ''' header captions in row 0 and sorting, and appends a blank entry row. It needs sbFillScreen
    ''' to have filled the tables and SetupComboBoxes to have built the lists used by
    ''' sbSetupGridDropDowns at the end.
    ''' </summary>
    Public Sub SetupTwoWaygrids()
        bFormLoaded = False
        'Load room types data grid
        grdRoomTypes.Clear()
        ' Column indexes below follow the bound table's column order, with column 0 treated as the
        ' first data column.
        grdRoomTypes.DataSource = mdtWebRoomType
        grdRoomTypes.Cols(0).AllowEditing = True
        grdRoomTypes.Cols(0).Visible = True
        grdRoomTypes.Cols(1).AllowEditing = True
        grdRoomTypes.Cols(1).Visible = True
        grdRoomTypes.Cols(2).AllowEditing = True
        grdRoomTypes.Cols(2).Visible = True
        grdRoomTypes.Cols(3).AllowEditing = True
        grdRoomTypes.Cols(3).Visible = True
        ' Columns 4 to 7 stay in the table and are saved with it, but they are hidden and
        ' read-only here.
        grdRoomTypes.Cols(4).AllowEditing = False
        grdRoomTypes.Cols(4).Visible = False
        grdRoomTypes.Cols(5).AllowEditing = False
        grdRoomTypes.Cols(5).Visible = False
        grdRoomTypes.Cols(6).AllowEditing = False
        grdRoomTypes.Cols(6).Visible = False
        grdRoomTypes.Cols(7).AllowEditing = False
        grdRoomTypes.Cols(7).Visible = False
        grdRoomTypes.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        grdRoomTypes.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdRoomTypes.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdRoomTypes.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdRoomTypes.Cols(0).TextAlign = TextAlignEnum.LeftCenter
        grdRoomTypes.Cols(1).TextAlign = TextAlignEnum.CenterCenter
        grdRoomTypes.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdRoomTypes.Cols(3).TextAlign = TextAlignEnum.LeftCenter
        PaintGrid(grdRoomTypes, 0, 1, 0, grdRoomTypes.Cols.Count - 1, -1, -1, -1, -1)
        grdRoomTypes.Cols(0).Width = 80
        grdRoomTypes.Cols(1).Width = 64
        grdRoomTypes.Cols(2).Width = 54
        grdRoomTypes.Cols(3).Width = 104
        ' Header captions are written into cells of row 0, so they replace whatever captions the
        ' binding produced.
        grdRoomTypes(0, 0) = m_sMsg_9_UC_ROOM_TYPE
        grdRoomTypes(0, 1) = m_sMsg_7_UC_CUT_OFF
        grdRoomTypes(0, 2) = m_sMsg_6_UC_ADULTS
        grdRoomTypes(0, 3) = m_sMsg_5_UC_PHOTO
        grdRoomTypes.AllowSorting = AllowSortingEnum.None
        ' The grid's last row is the blank entry row. AfterEdit adds a new one each time it is
        ' used, and sbSaveData drops it if it is still empty.
        grdRoomTypes.Rows.Add()

        'Load CloseOutDays data grid
        grdCloseDays.Clear()
        ' Close day grid: column 0 holds the close date and column 1 the room type, shown through
        ' the data map with the ALL entry.
        grdCloseDays.DataSource = mdtWebCloseDay
        grdCloseDays.Cols(0).AllowEditing = True
        grdCloseDays.Cols(0).Visible = True
        grdCloseDays.Cols(1).AllowEditing = True
        grdCloseDays.Cols(1).Visible = True
        grdCloseDays.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        grdCloseDays.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdCloseDays.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        grdCloseDays.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        PaintGrid(grdCloseDays, 0, 1, 0, grdCloseDays.Cols.Count - 1, -1, -1, -1, -1)
        grdCloseDays.Cols(0).Width = 202
        grdCloseDays.Cols(1).Width = 100
        grdCloseDays(0, 0) = m_sMsg_10_UC_CLOSE_DATE
        grdCloseDays(0, 1) = m_sMsg_9_UC_ROOM_TYPE
        grdCloseDays.AllowSorting = AllowSortingEnum.None
        grdCloseDays.Rows.Add()

        'Load promocodes data grid
        grdPromoCodes.Clear()
        ' Promo code grid: columns 0 to 6 are shown, and columns 7 to 9 are hidden but still
        ' editable and typed.
        grdPromoCodes.DataSource = mdtWebPromoCode
        grdPromoCodes.Cols(0).Visible = True
        grdPromoCodes.Cols(0).AllowEditing = True
        grdPromoCodes.Cols(1).Visible = True
        grdPromoCodes.Cols(1).AllowEditing = True
        grdPromoCodes.Cols(2).Visible = True
        grdPromoCodes.Cols(2).AllowEditing = True
        grdPromoCodes.Cols(3).Visible = True
        grdPromoCodes.Cols(3).AllowEditing = True
        grdPromoCodes.Cols(4).Visible = True
        grdPromoCodes.Cols(4).AllowEditing = True
        grdPromoCodes.Cols(5).Visible = True
        grdPromoCodes.Cols(5).AllowEditing = True
        grdPromoCodes.Cols(6).Visible = True
        grdPromoCodes.Cols(6).AllowEditing = True
        grdPromoCodes.Cols(7).Visible = False
        grdPromoCodes.Cols(7).AllowEditing = True
        grdPromoCodes.Cols(8).Visible = False
        grdPromoCodes.Cols(8).AllowEditing = True
        grdPromoCodes.Cols(9).Visible = False
        grdPromoCodes.Cols(9).AllowEditing = True
        PaintGrid(grdPromoCodes, 0, 1, 0, grdPromoCodes.Cols.Count - 1, -1, -1, -1, -1)
        grdPromoCodes.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPromoCodes.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPromoCodes.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPromoCodes.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPromoCodes.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPromoCodes.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPromoCodes.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPromoCodes.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        grdPromoCodes.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdPromoCodes.Cols(2).TextAlign = TextAlignEnum.LeftCenter
        grdPromoCodes.Cols(3).TextAlign = TextAlignEnum.LeftCenter
        grdPromoCodes.Cols(4).TextAlign = TextAlignEnum.LeftCenter
        grdPromoCodes.Cols(5).TextAlign = TextAlignEnum.LeftCenter
        grdPromoCodes.Cols(6).TextAlign = TextAlignEnum.CenterCenter
        ' Explicit types make column 6 a Boolean check box column and type the ID columns as
        ' Int32. The ValidateEdit handler compares column 0 with 0.
        grdPromoCodes.Cols(0).DataType = GetType(System.Int32)
        grdPromoCodes.Cols(1).DataType = GetType(System.Int32)
        grdPromoCodes.Cols(2).DataType = GetType(System.String)
        grdPromoCodes.Cols(3).DataType = GetType(System.String)
        grdPromoCodes.Cols(4).DataType = GetType(System.String)
        grdPromoCodes.Cols(5).DataType = GetType(System.Int32)
        grdPromoCodes.Cols(6).DataType = GetType(System.Boolean)
        grdPromoCodes.Cols(7).DataType = GetType(System.String)
        grdPromoCodes.Cols(8).DataType = GetType(System.Int32)
        grdPromoCodes.Cols(9).DataType = GetType(System.Int32)
        ' Header captions follow the column order: source, discount, promo code, market, referral,
        ' reason, show discount.
        grdPromoCodes(0, 0) = m_sMsg_6_UC_SOURCE
        grdPromoCodes(0, 1) = m_sMsg_8_UC_DISCOUNT
        grdPromoCodes(0, 2) = m_sMsg_10_UC_PROMO_CODE
        grdPromoCodes(0, 3) = m_sMsg_6_UC_MARKET
        grdPromoCodes(0, 4) = m_sMsg_8_UC_REFERRAL
        grdPromoCodes(0, 5) = m_sMsg_6_UC_REASON
        grdPromoCodes(0, 6) = m_sMsg_13_UC_SHOW_DISCOUNT
        grdPromoCodes.Cols(0).Width = 55
        grdPromoCodes.Cols(1).Width = 80
        grdPromoCodes.Cols(2).Width = 83
        grdPromoCodes.Cols(3).Width = 75
        grdPromoCodes.Cols(4).Width = 75
        grdPromoCodes.Cols(5).Width = 75
        grdPromoCodes.Cols(6).Width = 100
        grdPromoCodes.AllowSorting = AllowSortingEnum.None
        grdPromoCodes.Rows.Add()

        'Set up the drop downs for the Two Way Grids
        sbSetupGridDropDowns()
        bFormLoaded = True
    End Sub

#End Region

#Region " Privates "

    ''' <summary>
    ''' Saves in two separate Try blocks, so a failure on the settings row does not stop the grid
    ''' tables from saving. The three grid tables share the second block, so an error saving room
    ''' types also skips close days and promo codes. Each error is shown in a message box.
    ''' </summary>
    Private Sub sbSaveData()

        Try
            If mdtWebConfig IsNot Nothing AndAlso mdtWebConfig.Rows.Count > 0 Then
                mdtWebConfig.Rows(0).Item("AllowChange") = chkChange.Checked
                mdtWebConfig.Rows(0).Item("AllowCancel") = chkCancel.Checked
                mdtWebConfig.Rows(0).Item("AllowCash") = chkCash.Checked
                mdtWebConfig.Rows(0).Item("IncludeAddress") = chkAddress.Checked
                mdtWebConfig.Rows(0).Item("IncludePhones") = chkPhones.Checked
                mdtWebConfig.Rows(0).Item("ShowExtras") = chkShowExtras.Checked
                ' Prefixing "0" makes an empty box parse as 0 and "12" parse as 12 from "012".
                ' Text that is not a number throws, and the catch skips UpdateByDataTable for the
                ' settings row.
                mdtWebConfig.Rows(0).Item("HdrHeight") = CInt("0" & txtHdrHeight.Text)
                mdtWebConfig.Rows(0).Item("HdrWidth") = CInt("0" & txtHdrWidth.Text)
                mdtWebConfig.Rows(0).Item("MaxRooms") = CInt("0" & txtMaxRooms.Text)
                mdtWebConfig.Rows(0).Item("MaxNights") = CInt("0" & txtMaxNights.Text)
                mdtWebConfig.Rows(0).Item("Disclaimer") = txtDisclaimer.Text
                mdtWebConfig.Rows(0).Item("ChangeCancelPolicy") = txtChangeCancelPolicy.Text
                ' SelectedValue returns the ComboArray ID through ValueMember "ID", so the row
                ' stores IDs, not descriptions.
                mdtWebConfig.Rows(0).Item("DefMarketSegmentID") = cboDefMktSgmt.SelectedValue
                mdtWebConfig.Rows(0).Item("DefReferralCodeID") = cboDefRefCode.SelectedValue
                mdtWebConfig.Rows(0).Item("DefReasonCodeID") = cboDefRsnCode.SelectedValue
                ' Colors are stored as KnownColor names. BackColor may instead hold the
                ' use-background-image entry text added to cboBackColor.
                mdtWebConfig.Rows(0).Item("ForeColor") = cboForeColor.SelectedItem
                mdtWebConfig.Rows(0).Item("BackColor") = cboBackColor.SelectedItem

                Globals.SQLServer.UpdateByDataTable(mdtWebConfig, "")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try
            'Save data from Room Types data grid
            If mdtWebRoomType IsNot Nothing AndAlso mdtWebRoomType.Rows.Count > 0 Then
                ' Commits any cell still being edited into the bound table, so the check and
                ' update below see the last typed value.
                grdRoomTypes.FinishEditing()
                ' A last row whose first column is null is the untouched blank entry row. Deleting
                ' it keeps an empty record out of the update. With 3 saved rows plus the blank
                ' row, Rows.Count is 4 and index 3 is checked.
                If IsDBNull(mdtWebRoomType.Rows(mdtWebRoomType.Rows.Count - 1)(0)) Then
                    mdtWebRoomType.Rows(mdtWebRoomType.Rows.Count - 1).Delete()
                End If
                Globals.SQLServer.UpdateByDataTable(mdtWebRoomType, "")
            End If

            'Save data from Close Day data grid
            If mdtWebCloseDay IsNot Nothing AndAlso mdtWebCloseDay.Rows.Count > 0 Then
                grdCloseDays.FinishEditing()
                If IsDBNull(mdtWebCloseDay.Rows(mdtWebCloseDay.Rows.Count - 1)(0)) Then
                    mdtWebCloseDay.Rows(mdtWebCloseDay.Rows.Count - 1).Delete()
                End If
                Globals.SQLServer.UpdateByDataTable(mdtWebCloseDay, "")
            End If

            'Save data from Promo Code data grid
            If mdtWebPromoCode IsNot Nothing AndAlso mdtWebPromoCode.Rows.Count > 0 Then
                grdPromoCodes.FinishEditing()
                If IsDBNull(mdtWebPromoCode.Rows(mdtWebPromoCode.Rows.Count - 1)(0)) Then
                    mdtWebPromoCode.Rows(mdtWebPromoCode.Rows.Count - 1).Delete()
                End If
                ' Fills a null show discount column (index 6) with False before the update.
                ' Deleted rows are skipped because reading their values throws.
                For intRow As Integer = 0 To mdtWebPromoCode.Rows.Count - 1
                    If mdtWebPromoCode.Rows(intRow).RowState <> DataRowState.Deleted Then
                        If IsDBNull(mdtWebPromoCode.Rows(intRow)(6)) Then
                            mdtWebPromoCode.Rows(intRow).BeginEdit()
                            mdtWebPromoCode.Rows(intRow)(6) = False
                            mdtWebPromoCode.Rows(intRow).EndEdit()
                        End If
                    End If
                Next intRow
                Globals.SQLServer.UpdateByDataTable(mdtWebPromoCode, "")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Order matters. The combos are filled before sbFillScreen sets their selected values, the
    ''' tables are loaded before SetupTwoWaygrids binds them, and amenities are shown last. Any
    ''' exception silently ends the remaining steps, but bFormLoaded is still set True.
    ''' </summary>
    Private Sub frmSetIntAccII_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        Try
            ' Folder the picture click handlers check for their image files and copy into.
            ' Concatenating with "" turns a Nothing install path into text before Trim.
            lblGraphicPath.Text = Trim("" & Utility.VM_InstallPath & "VM_Web\Images\")

            ' Set up the drop downs
            SetupComboBoxes()

            ' fill the screen with values
            sbFillScreen()

            ' Set up the 2 way grids
            SetupTwoWaygrids()

            ' Calls the selection handler directly so txtAmenities shows the amenities of the room
            ' type selected at start.
            cboRoomTypes_SelectionChangeCommitted(sender, e)

            chkChange.Focus()
        Catch

        End Try

        bFormLoaded = True

    End Sub

    ''' <summary>
    ''' Each lookup has its own Try, so one failing source leaves its list Nothing and does not stop
    ''' the others. A list left Nothing later makes sbSetupGridDropDowns stop at that point.
    ''' </summary>
    Private Sub SetupComboBoxes()
        ' Get the market segments
        Try
            ' Items expose Description and ID, which the combos use as DisplayMember and
            ' ValueMember and sbSetupGridDropDowns uses as data map entries.
            marrMktSgmt = Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID",
                                                  "", "", "SegmentActive=1", "", True)
            cboDefMktSgmt.DataSource = marrMktSgmt
            cboDefMktSgmt.DisplayMember = "Description"
            cboDefMktSgmt.ValueMember = "ID"
        Catch
        End Try
        ' Get the Reff codes
        Try
            marrRefCode = Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID",
                                                  "", "", "ReferralActive=1", "", True)
            cboDefRefCode.DataSource = marrRefCode
            cboDefRefCode.DisplayMember = "Description"
            cboDefRefCode.ValueMember = "ID"
        Catch
        End Try

        'Get the Reason codes
        Try
            marrRsnCode = Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID",
                                                  "", "", "ReasonActive=1", "", True)
            cboDefRsnCode.DataSource = marrRsnCode
            cboDefRsnCode.DisplayMember = "Description"
            cboDefRsnCode.ValueMember = "ID"
        Catch
        End Try

        ' Get the room types
        Try
            ' Not bound to a combo box; used only for the room type data map on grdRoomTypes
            ' column 0.
            marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID",
                                                   "", "", "", "RoomType", True)
        Catch
        End Try

        ' Get the room types for the close out days
        Try
            ' Built as a separate list because it gets the extra ALL entry with ID -1, which must
            ' not appear in the room type grid's map.
            marrCloseRooms = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID",
                                                     "", "", "", "RoomType", True)
            marrCloseRooms.Insert(0, New ComboArray(m_sMsg_3_UC_ALL, -1))
        Catch
        End Try

        'Get the web room type
        Try
            ' Room types for the amenities combo come from a different source than the room type
            ' grid list.
            marrAmenityRoom = Utility.BuildComboArray("vw_VM_WebAmenityRoom", "RoomType", "RoomTypeID",
                                                      "", "", "", "RoomType", True)
            cboRoomTypes.DataSource = marrAmenityRoom
            cboRoomTypes.DisplayMember = "Description"
            cboRoomTypes.ValueMember = "ID"
        Catch
        End Try

        ' Get the discounts
        Try
            marrDiscount = Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID",
                                                   "", "", "", "DiscountCode", True)
            ' ID 0 is shown as RACK, so a promo row with discount 0 displays RACK in the discount
            ' column.
            marrDiscount.Insert(0, New ComboArray(m_sMsg_4_UC_RACK, 0))
        Catch
        End Try

        ' set up the COLOR drop down
        Dim intCount As Integer
        Dim kcDefault As KnownColor
        ' kcDefault is used only for its type. GetNames returns the KnownColor names in the order
        ' of their values.
        Dim arrKnownColors As System.Array = [Enum].GetNames(kcDefault.GetType)
        Dim bWeb As Boolean

        ' ForeColor
        Try
            bWeb = False
            cboForeColor.Items.Clear()

            For intCount = 0 To arrKnownColors.Length - 1
                ' bWeb turns on at AliceBlue and stays on, so every name from AliceBlue to the end
                ' of the list is added and the names before it are left out.
                If arrKnownColors(intCount).ToString = "AliceBlue" Then
                    bWeb = True
                End If
                If bWeb Then
                    cboForeColor.Items.Add(arrKnownColors(intCount).ToString)
                End If
            Next

        Catch
        End Try

        ' BackColor
        Try
            bWeb = False
            cboBackColor.Items.Clear()
            ' The use-background-image entry is placed first, ahead of the color names. A stored
            ' BackColor equal to this text selects it.
            cboBackColor.Items.Add(m_sMsg_20_UC_USE_BACKGROUND_IMAGE)
            For intCount = 0 To arrKnownColors.Length - 1
                If arrKnownColors(intCount).ToString = "AliceBlue" Then
                    bWeb = True
                End If
                If bWeb Then
                    cboBackColor.Items.Add(arrKnownColors(intCount).ToString)
                End If
            Next

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Converts each ComboArray list into a ListDictionary from ID to Description for C1FlexGrid
    ''' DataMap, so cells hold IDs but show descriptions. A duplicate ID makes ListDictionary.Add
    ''' throw, and a list left Nothing throws in For Each. Either one ends the Try, and the maps not
    ''' yet assigned stay unset.
    ''' </summary>
    Private Sub sbSetupGridDropDowns()
        Dim ldMktSgmt As New Specialized.ListDictionary
        Dim ldRefCode As New Specialized.ListDictionary
        Dim ldRsnCode As New Specialized.ListDictionary
        Dim ldRoomType As New Specialized.ListDictionary
        Dim ldCloseRooms As New Specialized.ListDictionary
        Dim ldDiscount As New Specialized.ListDictionary

        Try

            For Each cb As ComboArray In marrMktSgmt
                ldMktSgmt.Add(cb.ID, cb.Description)
            Next

            For Each cb As ComboArray In marrRefCode
                ldRefCode.Add(cb.ID, cb.Description)
            Next

            For Each cb As ComboArray In marrRsnCode
                ldRsnCode.Add(cb.ID, cb.Description)
            Next

            For Each cb As ComboArray In marrRoomType
                ldRoomType.Add(cb.ID, cb.Description)
            Next

            For Each cb As ComboArray In marrCloseRooms
                ldCloseRooms.Add(cb.ID, cb.Description)
            Next

            For Each cb As ComboArray In marrDiscount
                ldDiscount.Add(cb.ID, cb.Description)
            Next

            grdRoomTypes.Cols(0).DataMap = ldRoomType
            ' Close day rows with room type -1 display as ALL, through the entry inserted in
            ' SetupComboBoxes.
            grdCloseDays.Cols(1).DataMap = ldCloseRooms
            grdPromoCodes.Cols(1).DataMap = ldDiscount
            grdPromoCodes.Cols(3).DataMap = ldMktSgmt
            grdPromoCodes.Cols(4).DataMap = ldRefCode
            grdPromoCodes.Cols(5).DataMap = ldRsnCode

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' The WebRes calls sit outside the local Try, so a failure there propagates to the Load
    ''' handler's catch.
    ''' </summary>
    Private Sub sbFillScreen()
        ' Get the data
        mdtWebConfig = WebRes.GetWebConfig
        ' Guarantees a row 0 for the display code below and for sbSaveData. On such a new row the
        ' values are DBNull, so the first assignment that cannot convert ends the Try and the
        ' remaining controls keep their defaults.
        If mdtWebConfig.Rows.Count = 0 Then
            mdtWebConfig.Rows.Add(mdtWebConfig.NewRow)
        End If
        mdtWebRoomType = WebRes.GetRoomTypes
        mdtWebPromoCode = WebRes.GetPromoCodes
        mdtWebCloseDay = WebRes.GetCloseDays

        ' Display the data
        Try
            chkChange.Checked = mdtWebConfig.Rows(0).Item("AllowChange")
            chkCancel.Checked = mdtWebConfig.Rows(0).Item("AllowCancel")
            chkCash.Checked = mdtWebConfig.Rows(0).Item("AllowCash")
            chkAddress.Checked = mdtWebConfig.Rows(0).Item("IncludeAddress")
            chkPhones.Checked = mdtWebConfig.Rows(0).Item("IncludePhones")
            chkShowExtras.Checked = mdtWebConfig.Rows(0).Item("ShowExtras")
            txtHdrHeight.Text = "0" + mdtWebConfig.Rows(0).Item("HdrHeight")
            txtHdrWidth.Text = "0" + mdtWebConfig.Rows(0).Item("HdrWidth")
            txtMaxRooms.Text = "0" + mdtWebConfig.Rows(0).Item("MaxRooms")
            txtMaxNights.Text = "0" + mdtWebConfig.Rows(0).Item("MaxNights")
            ' Concatenating with "" turns a DBNull value into an empty string instead of throwing.
            txtDisclaimer.Text = "" & mdtWebConfig.Rows(0).Item("Disclaimer")
            txtChangeCancelPolicy.Text = "" & mdtWebConfig.Rows(0).Item("ChangeCancelPolicy")
            ' The stored ID is matched against each item's ID through ValueMember. An ID not in
            ' the list selects nothing.
            cboDefMktSgmt.SelectedValue = mdtWebConfig.Rows(0).Item("DefMarketSegmentID")
            cboDefRefCode.SelectedValue = mdtWebConfig.Rows(0).Item("DefReferralCodeID")
            cboDefRsnCode.SelectedValue = mdtWebConfig.Rows(0).Item("DefReasonCodeID")
            ' The stored color name must equal one of the name strings added in SetupComboBoxes to
            ' be selected.
            cboForeColor.SelectedItem = mdtWebConfig.Rows(0).Item("ForeColor")
            cboBackColor.SelectedItem = mdtWebConfig.Rows(0).Item("BackColor")
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Saves every time the form closes. Errors are reported by sbSaveData and do not cancel the
    ''' close.
    ''' </summary>
    Private Sub frmSetIntAccII_Closing(sender As Object, e As CancelEventArgs) Handles Me.FormClosing
        sbSaveData()
    End Sub

    ''' <summary>
    ''' Runs before the edit is committed, so Editor.Text holds the new text while the row's other
    ''' cells still hold their stored values. Setting e.Cancel keeps the editor open. An exception
    ''' inside is swallowed, and the edit then keeps whatever e.Cancel held at that point.
    ''' </summary>
    Private Sub grdPromoCodes_ValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles grdPromoCodes.ValidateEdit

        Try
            Select Case e.Col
                Case 0 ' Source cannot be dup
                    ' An empty source is rejected. The duplicate check runs only once the row's
                    ' discount cell has a value to pair with.
                    If grdPromoCodes.Editor.Text = "" Then
                        e.Cancel = True
                        MsgBox(m_sMsg_21_Must_enter_Source_ID)
                    ElseIf Not IsDBNull(grdPromoCodes.Item(e.Row, 1)) AndAlso
                                            grdPromoCodes.GetDataDisplay(e.Row, 1) <> "" AndAlso
                                                  DupSourceID(grdPromoCodes.Editor.Text, grdPromoCodes.GetDataDisplay(e.Row, 1)) Then
                        e.Cancel = True
                        MsgBox(m_sMsg_49_Cannot_have_duplicate_Source_ID_Disco)
                    End If

                Case 1 ' Discount cannot be dup
                    ' For the data-mapped discount column, Editor.Text is the shown description,
                    ' which DupSourceID compares with the shown text of column 1 in other rows.
                    ' For example, source 12 with RACK already on row 2 rejects RACK for source 12
                    ' on row 4.
                    If grdPromoCodes.Item(e.Row, 0) <> 0 AndAlso
                                   DupSourceID(grdPromoCodes.GetDataDisplay(e.Row, 0), grdPromoCodes.Editor.Text) Then
                        e.Cancel = True
                        MsgBox(m_sMsg_49_Cannot_have_duplicate_Source_ID_Disco)
                    End If

                Case 2 ' Promo Code cannot be longer than 6 characters
                    ' The limit counts characters of the typed text, so "ABCDEFG" (7) is rejected
                    ' and "ABCDEF" (6) passes.
                    If grdPromoCodes.Editor.Text.Length > 6 Then
                        e.Cancel = True
                        MsgBox(m_sMsg_38_Promo_Code_is_limited_to_6_characters)
                    End If

            End Select

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Column 0 is the close date and column 1 the room type. A pair is rejected when another row
    ''' holds the same date and room type.
    ''' </summary>
    Private Sub grdCloseDays_ValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles grdCloseDays.ValidateEdit

        Try
            Select Case e.Col
                Case 0 ' Must select a room type
                    ' An empty column 0 is rejected. The duplicate check runs only when column 1
                    ' already has display text.
                    If grdCloseDays.Editor.Text = "" Then
                        e.Cancel = True
                        MsgBox(m_sMsg_22_Must_select_Room_Type)
                    ElseIf grdCloseDays.GetDataDisplay(e.Row, 1) <> "" AndAlso
                                    DupCloseDay(grdCloseDays.Editor.Text, grdCloseDays.GetDataDisplay(e.Row, 1)) Then
                        e.Cancel = True
                        MsgBox(m_sMsg_44_Cannot_have_duplicate_Room_Type_Close)
                    End If

                Case 1 ' Close Date cannot be dup
                    ' When the room type (column 1) changes, the check pairs the row's shown
                    ' column 0 with the new text.
                    If grdCloseDays.GetDataDisplay(e.Row, 0) <> "" AndAlso
                                   DupCloseDay(grdCloseDays.GetDataDisplay(e.Row, 0), grdCloseDays.Editor.Text) Then
                        e.Cancel = True
                        MsgBox(m_sMsg_44_Cannot_have_duplicate_Room_Type_Close)
                    End If

            End Select

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Column 0 rejects a room type already shown on another row, and column 1 rejects an empty
    ''' cut-off value.
    ''' </summary>
    Private Sub grdRoomTypes_ValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles grdRoomTypes.ValidateEdit

        Try
            Select Case e.Col
                Case 0      ' Room Type cannot be dup
                    If DupRoomTypeID(grdRoomTypes.Editor.Text) Then
                        e.Cancel = True
                        MsgBox(grdRoomTypes.Editor.Text.Trim & " " & m_sMsg_20_LC_is_already_selected)
                    End If

                Case 1      ' Cut off value must be provided
                    If grdRoomTypes.Editor.Text = "" Then
                        e.Cancel = True
                        MsgBox(m_sMsg_32_Cut_Off_Value_must_be_filled_in)
                    End If

            End Select

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Returns True when another data row has the same trimmed display text as the arguments in
    ''' both column 0 and column 1. The current grid row is excluded, so re-entering a row's own
    ''' values passes.
    ''' </summary>
    Private Function DupSourceID(ByVal strSourceID As String, ByVal strDiscountCode As String) As Boolean

        DupSourceID = False
        ' Checks rows 1 to Count - 2, because row 0 is the header and the last row is the blank
        ' entry row. The row being edited is left out. Example: 5 grid rows (header, 3 data,
        ' blank) checks rows 1 to 3.
        For intnr As Integer = 1 To grdPromoCodes.Rows.Count - 2
            If intnr <> grdPromoCodes.Row AndAlso grdPromoCodes.GetDataDisplay(intnr, 0).Trim = strSourceID.Trim AndAlso
                   grdPromoCodes.GetDataDisplay(intnr, 1).Trim = strDiscountCode.Trim Then
                Return True
            End If
        Next

    End Function

    ''' <summary>
    ''' Same scan as DupSourceID: the first argument is matched against column 0 and the second
    ''' against column 1. For header, two data rows and the blank row, Count is 4 and rows 1 and 2
    ''' are checked.
    ''' </summary>
    Private Function DupCloseDay(ByVal strRoomTypeID As String, ByVal strCloseDate As String) As Boolean

        DupCloseDay = False
        For intnr As Integer = 1 To grdCloseDays.Rows.Count - 2
            If intnr <> grdCloseDays.Row AndAlso grdCloseDays.GetDataDisplay(intnr, 0).Trim = strRoomTypeID.Trim AndAlso
               grdCloseDays.GetDataDisplay(intnr, 1).Trim = strCloseDate.Trim Then
                Return True
            End If
        Next

    End Function

    ''' <summary>
    ''' Matches only column 0, so one room type can appear on at most one data row.
    ''' </summary>
    Private Function DupRoomTypeID(ByVal strRoomType As String) As Boolean

        DupRoomTypeID = False
        For intnr As Integer = 1 To grdRoomTypes.Rows.Count - 2
            If intnr <> grdRoomTypes.Row AndAlso grdRoomTypes.GetDataDisplay(intnr, 0).Trim = strRoomType.Trim Then
                Return True
            End If
        Next

    End Function

    ''' <summary>
    ''' Keeps the rule that the last grid row is an empty entry row, which the duplicate scans,
    ''' Delete key guards and sbSaveData all rely on.
    ''' </summary>
    Private Sub grdRoomTypes_AfterEdit(sender As Object, e As RowColEventArgs) Handles grdRoomTypes.AfterEdit
        ' if the last row is selected, then add another row
        If e.Row = grdRoomTypes.Rows.Count - 1 Then
            grdRoomTypes.Rows.Add()
        End If
    End Sub

    Private Sub grdCloseDays_AfterEdit(sender As Object, e As RowColEventArgs) Handles grdCloseDays.AfterEdit
        ' if the last row is selected, then add another row
        If e.Row = grdCloseDays.Rows.Count - 1 Then
            grdCloseDays.Rows.Add()
        End If
    End Sub

    Private Sub grdPromoCodes_AfterEdit(sender As Object, e As RowColEventArgs) Handles grdPromoCodes.AfterEdit
        ' if the last row is selected, then add another row
        If e.Row = grdPromoCodes.Rows.Count - 1 Then
            grdPromoCodes.Rows.Add()
            ' The new entry row's show discount box starts as False rather than null. Its column 0
            ' stays null, so sbSaveData still drops the row if it is left unused.
            grdPromoCodes.SetData(grdPromoCodes.Rows.Count - 1, 6, False)
        End If
    End Sub

    Private Sub grdRoomTypes_AfterRowColChange(sender As Object, e As RangeEventArgs) Handles grdRoomTypes.AfterRowColChange
        ' r1 is the top row of the new selection range.
        mintRoomTypeRow = e.NewRange.r1
    End Sub

    Private Sub grdCloseDays_AfterRowColChange(sender As Object, e As RangeEventArgs) Handles grdCloseDays.AfterRowColChange
        mintCloseDayRow = e.NewRange.r1
    End Sub

    Private Sub grdPromoCodes_AfterRowColChange(sender As Object, e As RangeEventArgs) Handles grdPromoCodes.AfterRowColChange
        mintPromoCodeRow = e.NewRange.r1
    End Sub

    Private Sub grdRoomTypes_KeyUp(sender As Object, e As KeyEventArgs) Handles grdRoomTypes.KeyUp
        ' The row guard keeps out the header (row 0) and the blank entry row (Count - 1). The
        ' confirmation shows the room type's display text.
        If e.KeyCode = Keys.Delete AndAlso grdRoomTypes.Row > 0 AndAlso grdRoomTypes.Row < grdRoomTypes.Rows.Count - 1 Then
            If MsgBox(m_sMsg_16_Delete_Room_Type & ": " & Trim(grdRoomTypes.GetDataDisplay(grdRoomTypes.Row, 0)) & "?", MsgBoxStyle.YesNo, m_sMsg_14_Confirm_Delete) = MsgBoxResult.Yes Then
                ' Grid row r maps to row r - 1 of the table's default view, which the grid shows
                ' without deleted rows, so grid row 3 is view row 2. The guard above keeps out the
                ' header and the blank entry row.
                mdtWebRoomType.DefaultView(grdRoomTypes.Row - 1).Delete()
            End If
        End If
    End Sub

    Private Sub grdCloseDays_KeyUp(sender As Object, e As KeyEventArgs) Handles grdCloseDays.KeyUp
        ' The confirmation shows the date and the room type description (ALL for -1).
        If e.KeyCode = Keys.Delete AndAlso grdCloseDays.Row > 0 AndAlso grdCloseDays.Row < grdCloseDays.Rows.Count - 1 Then
            If MsgBox(m_sMsg_16_Delete_Close_Day & ": " & Trim(grdCloseDays.GetDataDisplay(grdCloseDays.Row, 0)) & " " & m_sMsg_13_For_Room_Type & ": " & Trim(grdCloseDays.GetDataDisplay(grdCloseDays.Row, 1)) & "?", MsgBoxStyle.YesNo, m_sMsg_14_Confirm_Delete) = MsgBoxResult.Yes Then
                ' Grid row minus one gives the default view row, as in the room type grid.
                mdtWebCloseDay.DefaultView(grdCloseDays.Row - 1).Delete()
            End If
        End If
    End Sub

    Private Sub grdPromoCodes_KeyUp(sender As Object, e As KeyEventArgs) Handles grdPromoCodes.KeyUp
        If e.KeyCode = Keys.Delete AndAlso grdPromoCodes.Row > 0 AndAlso grdPromoCodes.Row < grdPromoCodes.Rows.Count - 1 Then
            ' The confirmation shows the raw source value in column 0, not display text. Deleting
            ' through DefaultView removes the row from the grid, and sbSaveData's loop skips it as
            ' Deleted.
            If MsgBox(m_sMsg_18_Delete_Source_Code & ": " & grdPromoCodes(grdPromoCodes.Row, 0) & "?", MsgBoxStyle.YesNo, m_sMsg_14_Confirm_Delete) = MsgBoxResult.Yes Then
                ' Grid row minus one gives the default view row, as in the room type grid.
                mdtWebPromoCode.DefaultView(grdPromoCodes.Row - 1).Delete()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Finds the first room type row that is not deleted whose RoomTypeID equals the combo's
    ''' selected ID and shows its Amenities, using "" for null. If nothing matches, the text box
    ''' keeps its previous text. Sending END puts the caret after the loaded text.
    ''' </summary>
    Private Sub cboRoomTypes_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboRoomTypes.SelectionChangeCommitted

        For Each dr As DataRow In mdtWebRoomType.Rows
            If dr.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(dr("RoomTypeID")) AndAlso
               CInt(dr("RoomTypeID")) = cboRoomTypes.SelectedValue Then
                If Not IsDBNull(dr("Amenities")) Then
                    txtAmenities.Text = dr("Amenities")
                Else
                    txtAmenities.Text = ""
                End If
                txtAmenities.Focus()
                SendKeys.Send("{END}")
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Writes the text back to the first matching room type row, so amenity edits are saved with
    ''' the room type table in sbSaveData. If no row matches the selected ID, the text is not
    ''' stored.
    ''' </summary>
    Private Sub txtAmenities_Validated(sender As Object, e As EventArgs) Handles txtAmenities.Validated

        For Each dr As DataRow In mdtWebRoomType.Rows
            If dr.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(dr("RoomTypeID")) AndAlso
               CInt(dr("RoomTypeID")) = cboRoomTypes.SelectedValue Then
                dr("Amenities") = txtAmenities.Text
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' A HeaderGraphic.jpg already present in the images folder is the test for being on the web
    ''' server; otherwise the must-run-from-web-server message is shown. The chosen JPG is copied
    ''' over that fixed file name, and copy errors are shown in a message box.
    ''' </summary>
    Private Sub pbHeader_Click(sender As Object, e As EventArgs) Handles pbHeader.Click

        If IO.File.Exists(lblGraphicPath.Text & "HeaderGraphic.jpg") = True Then
            Dim openFileDialog1 As New OpenFileDialog
            openFileDialog1.InitialDirectory = lblGraphicPath.Text
            openFileDialog1.Filter = "Image Files (*.JPG)|*.JPG"
            openFileDialog1.FilterIndex = 1
            openFileDialog1.RestoreDirectory = True

            If openFileDialog1.ShowDialog() = DialogResult.OK Then
                Try
                    IO.File.Copy(openFileDialog1.FileName, lblGraphicPath.Text & "HeaderGraphic.jpg", True)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If

            openFileDialog1 = Nothing
        Else
            MsgBox(m_sMsg_59_This_Configuration_Utility_must_be_run_)
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the header picture, for BackGround.jpg.
    ''' </summary>
    Private Sub pbBackGround_Click(sender As Object, e As EventArgs) Handles pbBackGround.Click

        If IO.File.Exists(lblGraphicPath.Text & "BackGround.jpg") = True Then
            Dim openFileDialog1 As New OpenFileDialog
            openFileDialog1.InitialDirectory = lblGraphicPath.Text
            openFileDialog1.Filter = "Image Files (*.JPG)|*.JPG"
            openFileDialog1.FilterIndex = 1
            openFileDialog1.RestoreDirectory = True

            If openFileDialog1.ShowDialog() = DialogResult.OK Then
                Try
                    IO.File.Copy(openFileDialog1.FileName, lblGraphicPath.Text & "BackGround.jpg", True)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If

            openFileDialog1 = Nothing
        Else
            MsgBox(m_sMsg_59_This_Configuration_Utility_must_be_run_)
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the header picture, but for SecureLogo.gif with a GIF filter.
    ''' </summary>
    Private Sub pbSecureLogo_Click(sender As Object, e As EventArgs) Handles pbSecureLogo.Click

        If IO.File.Exists(lblGraphicPath.Text & "SecureLogo.gif") = True Then
            Dim openFileDialog1 As New OpenFileDialog
            openFileDialog1.InitialDirectory = lblGraphicPath.Text
            openFileDialog1.Filter = "Image Files (*.GIF)|*.GIF"
            openFileDialog1.FilterIndex = 1
            openFileDialog1.RestoreDirectory = True

            If openFileDialog1.ShowDialog() = DialogResult.OK Then
                Try
                    IO.File.Copy(openFileDialog1.FileName, lblGraphicPath.Text & "SecureLogo.gif", True)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If

            openFileDialog1 = Nothing
        Else
            MsgBox(m_sMsg_59_This_Configuration_Utility_must_be_run_)
        End If

    End Sub

#End Region

End Class
