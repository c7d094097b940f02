' Edits the web booking settings and writes them back when the form closes. On load,
' SetupComboBoxes fills the lookup lists and combo data sources, sbFillScreen reads the one-row
' config table, the close days and the arrival times into the controls, and SetupTwoWaygrids binds
' those two tables to the grids and attaches their drop-down maps. Each grid keeps a blank last
' row for entry: AfterEdit adds a new one once it gets data, ValidateEdit rejects duplicates, and
' Delete removes rows through the table's default view. FormClosing calls sbSaveData, which saves
' the config row, then the close days, then the arrival times. With Option Compare Text, every "="
' and "<>" string test in this class ignores case.
Option Compare Text

Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Imports BelroVan.Business

Public Class frmSetIntAccII_New

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the single web config row. It is read on load and fetched again just before saving,
    ''' and only Rows(0) is ever used.
    ''' </summary>
    Dim mdtWebConfig As DataTable
    ''' <summary>
    ''' Close-day rows bound to grdCloseDays. The grid's data rows are this table's default view,
    ''' offset by one for the header row.
    ''' </summary>
    Dim mdtWebCloseDay As DataTable
    Dim marrDiscount As ArrayList
    Dim marrAmenityRoom As ArrayList
    ''' <summary>
    ''' Room type lookup used for the close-day room type drop-down, with an "ALL" entry of ID -1 at
    ''' the front.
    ''' </summary>
    Dim marrCloseRooms As ArrayList
    Dim marrMktSgmt As ArrayList
    Dim marrRefCode As ArrayList
    Dim marrRsnCode As ArrayList
    Dim marrSource As ArrayList
    Dim marrForeColors As ArrayList
    Dim marrBackColors As ArrayList
    Dim mintRoomTypeRow As Integer
    Dim mintCloseDayRow As Integer
    Dim mintArrivalTimeRow As Integer
    ''' <summary>
    ''' Arrival time rows bound to grdArrivalTime. Its grid column 1 holds the hour and column 2
    ''' holds the AM/PM text.
    ''' </summary>
    Dim mdtWebArrivalTime As DataTable
    Dim marrArrivalTime As ArrayList
    Dim bFormLoaded As Boolean = False

    Dim mttTooltip As ToolTip
    Dim mintMouseRow As Integer
    Dim mintMouseCol As Integer
    Dim dmRmType As New ListDictionary
    Dim marrCreditCardTypes As ArrayList

#Region " String Constants "
    ''' <summary>
    ''' Captions and messages are public instance fields, so they can be set from outside before
    ''' use. Each one is read at the moment its header or message is built.
    ''' </summary>
    Public m_sMsg_10_UC_CLOSE_DATE As String = "CLOSE DATE"
    Public m_sMsg_9_UC_ROOM_TYPE As String = "ROOM TYPE"
    Public m_sMsg_2_UC_ID As String = "ID"
    Public m_sMsg_4_UC_TIME As String = "TIME"
    Public m_sMsg_5_UC_AMPM As String = "AM/PM"
    Public m_sMsg_20_UC_USE_BACKGROUND_IMAGE As String = "USE BACKGROUND IMAGE"
    Public m_sMsg_15_CC_Type_Allowed As String = "CC Type Allowed"
    Public m_sMsg_2_LC_id As String = "id"
    Public m_sMsg_22_Must_select_Close_Day As String = "Must select Close Day!"
    Public m_sMsg_44_Cannot_have_duplicate_Room_Type_Close As String = "Cannot have duplicate Room Type / Close Day!"
    Public m_sMsg_16_Delete_Close_Day As String = "Delete Close Day"
    Public m_sMsg_13_For_Room_Type As String = "For Room Type"
    Public m_sMsg_14_Confirm_Delete As String = "Confirm Delete"
    Public m_sMsg_59_This_Configuration_Utility_must_be_run_ As String = "This Configuration Utility must be run from the Web Server!"
    Public m_sMsg_105_Please_note_that_all_CC_Types_are_unch As String = "Please note that all CC Types are unchecked, so Credit Card is not allowed in web link, please review it."
    Public m_sMsg_50_Please_enter_Arrival_Time_before_enteri As String = "Please enter Arrival Time before entering details!"
    Public m_sMsg_60_Please_check_Arrival_Time_entry_maximu As String = "Please check Arrival Time entry (maximum length allowed: 2)!"
    Public m_sMsg_64_Please_check_Arrival_Time_entry_allowe As String = "Please check Arrival Time entry (allowed entry is from 1 to 12)!"
    Public m_sMsg_29_Duplicate_Entry_Arrival_Time As String = "Duplicate Entry, Arrival Time"
    Public m_sMsg_19_LC_is_already_entered As String = "is already entered!"
    Public m_sMsg_42_Please_select_AMPM_for_this_Arrival_Ti As String = "Please select AM/PM for this Arrival Time!"
    Public m_sMsg_19_Delete_Arrival_Time As String = "Delete Arrival Time"
    Public m_sMsg_0x0000458c_ALL As String = "ALL"
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Binds both grids to tables that sbFillScreen loaded earlier, so that call must come first.
    ''' Data columns 0 and 1 of the close days and 1 and 2 of the arrival times are editable, and
    ''' column 0 of the arrival times is hidden. Header captions go into fixed row 0, and each grid
    ''' then gets one blank row for new entries.
    ''' </summary>
    Public Sub SetupTwoWaygrids()
        bFormLoaded = False

        ' Clear resets the grid before it is bound again, so calling this a second time rebuilds
        ' the columns rather than stacking settings.
        grdCloseDays.Clear()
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

        grdCloseDays.Cols(0).Width = 190
        grdCloseDays.Cols(1).Width = 87

        grdCloseDays(0, 0) = Me.m_sMsg_10_UC_CLOSE_DATE  ' "CLOSE DATE"
        grdCloseDays(0, 1) = Me.m_sMsg_9_UC_ROOM_TYPE  ' "ROOM TYPE"

        grdCloseDays.AllowSorting = AllowSortingEnum.None
        ' Adds the blank entry row at the bottom. DupCloseDay, the Delete handler and AfterEdit
        ' all treat the last row as this entry row.
        grdCloseDays.Rows.Add()

        Common2011.SetGridColor(grdCloseDays)

        grdArrivalTime.Clear()
        grdArrivalTime.DataSource = mdtWebArrivalTime
        grdArrivalTime.Cols(0).Visible = False
        grdArrivalTime.Cols(0).AllowEditing = False
        grdArrivalTime.Cols(1).Visible = True
        grdArrivalTime.Cols(1).AllowEditing = True
        grdArrivalTime.Cols(2).Visible = True
        grdArrivalTime.Cols(2).AllowEditing = True

        PaintGrid(grdArrivalTime, 0, 1, 0, grdArrivalTime.Cols.Count - 1, -1, -1, -1, -1)

        grdArrivalTime.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        grdArrivalTime.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdArrivalTime.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter

        grdArrivalTime.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        grdArrivalTime.Cols(1).TextAlign = TextAlignEnum.CenterCenter
        grdArrivalTime.Cols(2).TextAlign = TextAlignEnum.CenterCenter

        ' Column 1 is typed Integer, so an hour must convert to a number. Column 2 stays String
        ' because it stores the "AM" or "PM" text from its drop-down map.
        grdArrivalTime.Cols(0).DataType = GetType(Integer)
        grdArrivalTime.Cols(1).DataType = GetType(Integer)
        grdArrivalTime.Cols(2).DataType = GetType(String)

        grdArrivalTime(0, 0) = Me.m_sMsg_2_UC_ID  ' "ID"
        grdArrivalTime(0, 1) = Me.m_sMsg_4_UC_TIME  ' "TIME"
        grdArrivalTime(0, 2) = Me.m_sMsg_5_UC_AMPM  ' "AM/PM"
        grdArrivalTime.Cols(0).Width = 25
        grdArrivalTime.Cols(1).Width = 50
        grdArrivalTime.Cols(2).Width = 50
        grdArrivalTime.AllowSorting = AllowSortingEnum.None
        grdArrivalTime.Rows.Add()

        Common2011.SetGridColor(grdArrivalTime)

        ' Drop-down maps go on last, after the grids are bound and their columns exist.
        sbSetupGridDropDowns()

        bFormLoaded = True
    End Sub
    ''' <summary>
    ''' Saves three parts in three separate Try blocks, so a failure in one part shows its message
    ''' and the other parts are still saved. Nothing here cancels the close.
    ''' </summary>
    Private Sub sbSaveData()
        Dim sSQL As String
        Dim dr As DataRow
        Dim sCreditCardTypes As String
        Dim param(6) As SqlParameter
        Dim intCurrentSelection As Integer




        'WEB DATA
        Try

            ' The config row is fetched again rather than reusing the one loaded at startup. Every
            ' field below is then overwritten from the controls.
            mdtWebConfig = BelroVan.Business.WebRes.GetWebConfig


            ' When no config row exists yet, a new one is added so the first save creates it.
            If mdtWebConfig.Rows.Count = 0 Then
                mdtWebConfig.Rows.Add(mdtWebConfig.NewRow)
            End If


            If mdtWebConfig IsNot Nothing AndAlso mdtWebConfig.Rows.Count > 0 Then

                mdtWebConfig.Rows(0)("AllowChange") = chkChange.Checked
                mdtWebConfig.Rows(0)("AllowCancel") = chkCancel.Checked
                mdtWebConfig.Rows(0)("AllowCash") = chkCash.Checked
                mdtWebConfig.Rows(0)("IncludeAddress") = chkAddress.Checked
                mdtWebConfig.Rows(0)("IncludePhones") = chkPhones.Checked
                mdtWebConfig.Rows(0)("ShowExtras") = chkShowExtras.Checked
                mdtWebConfig.Rows(0)("ShowHeaderFooterHTML") = chkShowHeaderFooterHTML.Checked
                mdtWebConfig.Rows(0)("ShowFixedFeesInRateDetail") = chkShowFixedFeesInDtl.Checked
                ' Putting "0" in front turns empty text into 0. For example, "" becomes "0" and
                ' gives 0, while "15" becomes "015" and gives 15. Non-numeric text makes CInt
                ' throw, so the catch shows the message and the config row is not saved.
                mdtWebConfig.Rows(0)("HdrHeight") = CInt("0" & txtHdrHeight.Text)
                mdtWebConfig.Rows(0)("HdrWidth") = CInt("0" & txtHdrWidth.Text)
                mdtWebConfig.Rows(0)("MaxRooms") = CInt("0" & txtMaxRooms.Text)
                mdtWebConfig.Rows(0)("MaxNights") = CInt("0" & txtMaxNights.Text)
                mdtWebConfig.Rows(0)("Disclaimer") = txtDisclaimer.Text
                mdtWebConfig.Rows(0)("ChangeCancelPolicy") = txtChangeCancelPolicy.Text
                mdtWebConfig.Rows(0)("DefMarketSegmentID") = cboDefMktSgmt.SelectedValue
                mdtWebConfig.Rows(0)("DefReferralCodeID") = cboDefRefCode.SelectedValue
                mdtWebConfig.Rows(0)("DefReasonCodeID") = cboDefRsnCode.SelectedValue
                mdtWebConfig.Rows(0)("HeaderHTML") = txtHeaderHTML.Text
                mdtWebConfig.Rows(0)("FooterHTML") = txtFooterHTML.Text
                mdtWebConfig.Rows(0)("SortRatesBy") = cboSortRatesBy.SelectedItem
                mdtWebConfig.Rows(0)("ForeColor") = cboForeColor.SelectedItem
                mdtWebConfig.Rows(0)("BackColor") = cboBackColor.SelectedItem
                ' Builds a ";"-joined list of the IDs of the checked card types, read from hidden
                ' subitem 1. For example, checked IDs 3 and 7 give "3;7;", and the trim below
                ' leaves "3;7". With nothing checked, the result is "".
                sCreditCardTypes = ""
                For Each lItem As ListViewItem In LstCCTypes.CheckedItems
                    If lItem IsNot Nothing Then
                        sCreditCardTypes = sCreditCardTypes & lItem.SubItems(1).Text & ";"
                    End If
                Next
                If sCreditCardTypes.Length > 0 Then
                    sCreditCardTypes = sCreditCardTypes.Substring(0, sCreditCardTypes.Length - 1)
                End If
                mdtWebConfig.Rows(0)("CCTypesAllowed") = sCreditCardTypes
                intCurrentSelection = 0
                ' StyleSheetID is set to whatever intCurrentSelection holds after this call. It
                ' starts at 0.
                Business.WebLinkRes.SaveStyleSheetFileName(txtStyleSheets.Text.Trim, intCurrentSelection)
                mdtWebConfig.Rows(0)("StyleSheetID") = intCurrentSelection
                mdtWebConfig.Rows(0)("SessionTimeout") = cboSessionTimeout.SelectedItem
                mdtWebConfig.Rows(0)("AllowGroups") = cboAllowGroups.SelectedItem
                ' Writes the changed config row through the shared SQL helper.
                BelroVan.Business.Globals.SQLServer.UpdateByDataTable(mdtWebConfig, "")

            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        'WEB Close Day
        Try
            ' FinishEditing commits any open cell edit first, so the value being typed is part of
            ' the save.
            If mdtWebCloseDay IsNot Nothing AndAlso mdtWebCloseDay.Rows.Count > 0 Then
                grdCloseDays.FinishEditing()
                ' The blank entry row sits at the end of the table. When its first column is still
                ' null, the row is deleted so it is not written as an empty record.
                If IsDBNull(mdtWebCloseDay.Rows(mdtWebCloseDay.Rows.Count - 1)(0)) Then
                    mdtWebCloseDay.Rows(mdtWebCloseDay.Rows.Count - 1).Delete()
                End If
                BelroVan.Business.Globals.SQLServer.UpdateByDataTable(mdtWebCloseDay, "")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        'WEB Arrival Time
        Try
            ' Follows the same steps as the close days: commit the open edit, drop an unfilled
            ' trailing row, then write the table.
            If mdtWebArrivalTime IsNot Nothing AndAlso mdtWebArrivalTime.Rows.Count > 0 Then
                grdArrivalTime.FinishEditing()
                If IsDBNull(mdtWebArrivalTime.Rows(mdtWebArrivalTime.Rows.Count - 1)(0)) Then
                    mdtWebArrivalTime.Rows(mdtWebArrivalTime.Rows.Count - 1).Delete()
                End If
                BelroVan.Business.Globals.SQLServer.UpdateByDataTable(mdtWebArrivalTime, "")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Load order matters. The combos must hold their lists before sbFillScreen sets SelectedValue,
    ''' and the tables must be loaded before SetupTwoWaygrids binds them.
    ''' </summary>
    Private Sub frmSetIntAccII_New_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' This is the folder where the image click handlers look for and overwrite the header,
            ' background and secure logo images.
            lblGraphicPath.Text = Trim(BelroVan.Business.Utility.VM_InstallPath & "VM_Web\Images\")
            SetupComboBoxes()
            sbFillScreen()
            SetupTwoWaygrids()
            chkChange.Focus()
        Catch ex As Exception
            ' Errors here are only written to the console. If sbFillScreen throws, for example
            ' from GetCloseDays, the grids are never set up.
            Console.WriteLine(ex.Message, ex.StackTrace)
        End Try
        ' Set even when the load failed part way.
        bFormLoaded = True
    End Sub
    ''' <summary>
    ''' Each lookup sits in its own Try, so a failed query leaves only that list or combo empty. The
    ''' combos bind to ComboArray lists, with Description shown and ID as the value.
    ''' </summary>
    Private Sub SetupComboBoxes()


        Try
            marrMktSgmt = Business.Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "SegmentActive=1", "", True)
            cboDefMktSgmt.DataSource = marrMktSgmt
            cboDefMktSgmt.DisplayMember = "Description"
            cboDefMktSgmt.ValueMember = "ID"
        Catch
        End Try

        Try
            ' Built into marrSource only; it is not bound to any control here.
            marrSource = Business.Utility.BuildComboArray("vw_VM_GenSalesSource", "CompanyName", "SourceCodeID", "", "", "SourceActive=1", "", False)
        Catch
        End Try

        Try
            marrRefCode = Business.Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "ReferralActive=1", "", True)
            cboDefRefCode.DataSource = marrRefCode
            cboDefRefCode.DisplayMember = "Description"
            cboDefRefCode.ValueMember = "ID"
        Catch
        End Try

        Try
            marrRsnCode = Business.Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "ReasonActive=1", "", True)
            cboDefRsnCode.DataSource = marrRsnCode
            cboDefRsnCode.DisplayMember = "Description"
            cboDefRsnCode.ValueMember = "ID"
        Catch
        End Try

        Try
            marrCloseRooms = Business.Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "RoomType", True)
            ' Adds an "ALL" choice with ID -1 at the top of the room types. Through the DataMap, a
            ' close day can then be stored with room type -1.
            marrCloseRooms.Insert(0, New Business.ComboArray(Me.m_sMsg_0x0000458c_ALL, -1))  ' "ALL"
        Catch
        End Try

        Try
            marrDiscount = Business.Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "DiscountCode", True)
            ' Discount lookup with a "RACK" entry of ID 0 in front.
            marrDiscount.Insert(0, New Business.ComboArray("RACK", 0))
        Catch
        End Try

        Dim i As Integer
        Try
            ' AM has ID 0 and PM has ID 1. The grid map built later is keyed by the text, so "AM"
            ' or "PM" is what gets stored.
            marrArrivalTime = New ArrayList
            marrArrivalTime.Insert(0, New Business.ComboArray("AM", 0))
            marrArrivalTime.Insert(1, New Business.ComboArray("PM", 1))
        Catch ex As Exception
        End Try

        Dim enumValue As New KnownColor
        ' Enum.GetNames returns names in order of their values. The loops below skip every name
        ' before "AliceBlue" and add it and every name after it.
        Dim values As Array = System.Enum.GetNames(enumValue.GetType)
        Dim bSuspend As Boolean

        Try
            bSuspend = False
            cboForeColor.Items.Clear()
            For i = 0 To values.Length - 1
                If values(i).ToString = "AliceBlue" Then
                    bSuspend = True
                End If
                If bSuspend = True Then
                    cboForeColor.Items.Add(values(i).ToString)
                End If
            Next
        Catch ex As Exception
        End Try

        Try
            bSuspend = False
            cboBackColor.Items.Clear()
            ' The back color list gets an extra first choice for using the background image. It is
            ' saved as this caption text, just like a color name.
            cboBackColor.Items.Add(Me.m_sMsg_20_UC_USE_BACKGROUND_IMAGE)  ' "USE BACKGROUND IMAGE"
            For i = 0 To values.Length - 1
                If values(i).ToString = "AliceBlue" Then
                    bSuspend = True
                End If
                If bSuspend = True Then
                    cboBackColor.Items.Add(values(i).ToString)
                End If
            Next
        Catch ex As Exception
        End Try

        Try
            ' The items are Integers, so sbFillScreen has to select with an Integer (CInt) for a
            ' stored value to match.
            cboSessionTimeout.Items.AddRange(New Object() {5, 6, 7, 8})
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Turns the lookup lists into C1FlexGrid DataMaps, so a cell stores the key and shows the
    ''' value. Both maps share one Try, so a failure in the first loop leaves neither map set.
    ''' </summary>
    Private Sub sbSetupGridDropDowns()

        Dim lstCloseRoom As New ListDictionary
        Dim lstArrivalTime As New ListDictionary

        Dim o As Business.ComboArray
        Try
            ' Room types are keyed by ID. A duplicate ID would make ListDictionary.Add throw.
            For Each o In marrCloseRooms

                lstCloseRoom.Add(o.ID, o.Description)
            Next
            grdCloseDays.Cols(1).DataMap = lstCloseRoom

            ' Key and value are both the text, so the arrival time cell holds "AM" or "PM" rather
            ' than 0 or 1.
            For Each o In marrArrivalTime

                lstArrivalTime.Add(o.Description, o.Description)
            Next
            grdArrivalTime.Cols(2).DataMap = lstArrivalTime
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Reads the config and close days, then fills the card type list and the controls from
    ''' Rows(0), then loads the arrival times. An empty config table makes Rows(0) throw inside the
    ''' Try blocks, and the affected controls keep their defaults.
    ''' </summary>
    Private Sub sbFillScreen()
        Dim M As Integer
        'WEB DATA LOAD
        mdtWebConfig = BelroVan.Business.WebRes.GetWebConfig
        ' Not wrapped in a Try; an exception here goes to the Load handler.
        mdtWebCloseDay = BelroVan.Business.WebRes.GetCloseDays

        Dim intAryCC() As Integer
        Try
            'CC Types

            LstCCTypes.Columns.Add(m_sMsg_15_CC_Type_Allowed, CInt(LstCCTypes.Width) - 15, HorizontalAlignment.Left)
            ' The second column has width 0, so it is hidden. It holds each card type's ID, which
            ' sbSaveData reads back as SubItems(1).
            LstCCTypes.Columns.Add(m_sMsg_2_LC_id, 0, HorizontalAlignment.Left)
            marrCreditCardTypes = Business.Utility.BuildComboArray("AcctCreditCardType", "Description", "CreditCardTypeID", "", "", "", "Description", True)
            Dim intCounter As Integer
            intCounter = 0

            Try

                If mdtWebConfig.Rows(0)("CCTypesAllowed") IsNot Nothing Then
                    Dim strCCTypesAllowed As String = ""
                    Dim lstStr As String
                    strCCTypesAllowed = IIf(mdtWebConfig.Rows(0)("CCTypesAllowed") IsNot System.DBNull.Value, mdtWebConfig.Rows(0)("CCTypesAllowed"), "")
                    If strCCTypesAllowed.Trim IsNot String.Empty Then
                        ' Splits the saved list, for example "3;7", into the IDs 3 and 7. Empty
                        ' pieces, such as those from a trailing ";", are skipped.
                        Dim strCCTypes As String() = strCCTypesAllowed.Trim.Split(";"c)
                        For Each lstStr In strCCTypes
                            If lstStr.Trim IsNot String.Empty Then
                                ReDim Preserve intAryCC(intCounter)
                                intAryCC(intCounter) = Integer.Parse(lstStr.ToString)
                                intCounter = intCounter + 1
                            End If
                        Next
                        ' Sorted so Array.BinarySearch below can test whether each ID was saved.
                        Array.Sort(intAryCC)
                    End If
                End If
            Catch ex As Exception
            End Try

            ' Item M is added and then addressed as Items(M). This matches only because the list
            ' starts empty and items are added in order.
            If marrCreditCardTypes IsNot Nothing AndAlso marrCreditCardTypes.Count > 0 Then
                For M = 0 To marrCreditCardTypes.Count - 1
                    LstCCTypes.Items.Add(marrCreditCardTypes(M).Description)
                    LstCCTypes.Items(M).SubItems.Add(marrCreditCardTypes(M).ID)
                    If intAryCC IsNot Nothing Then
                        ' A non-negative result means the ID is in the saved list, so the item
                        ' starts out checked. When nothing was saved, intAryCC stays Nothing and
                        ' every item is left unchecked.
                        If Array.BinarySearch(intAryCC, marrCreditCardTypes(M).ID) >= 0 Then
                            LstCCTypes.Items(M).Checked = True
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
        End Try

        Try
            ' Fields that may be null are checked with IsDBNull, so a null there leaves only that
            ' control at its default.
            If Not IsDBNull(mdtWebConfig.Rows(0)("AllowChange")) Then chkChange.Checked = mdtWebConfig.Rows(0)("AllowChange")
            If Not IsDBNull(mdtWebConfig.Rows(0)("AllowCancel")) Then chkCancel.Checked = mdtWebConfig.Rows(0)("AllowCancel")
            If Not IsDBNull(mdtWebConfig.Rows(0)("AllowCash")) Then chkCash.Checked = mdtWebConfig.Rows(0)("AllowCash")
            If Not IsDBNull(mdtWebConfig.Rows(0)("IncludeAddress")) Then chkAddress.Checked = mdtWebConfig.Rows(0)("IncludeAddress")
            If Not IsDBNull(mdtWebConfig.Rows(0)("IncludePhones")) Then chkPhones.Checked = mdtWebConfig.Rows(0)("IncludePhones")
            If Not IsDBNull(mdtWebConfig.Rows(0)("ShowExtras")) Then chkShowExtras.Checked = mdtWebConfig.Rows(0)("ShowExtras")
            If Not IsDBNull(mdtWebConfig.Rows(0)("ShowFixedFeesInRateDetail")) Then
                chkShowFixedFeesInDtl.Checked = mdtWebConfig.Rows(0)("ShowFixedFeesInRateDetail")
            End If
            If Not IsDBNull(mdtWebConfig.Rows(0)("ShowHeaderFooterHTML")) Then
                chkShowHeaderFooterHTML.Checked = mdtWebConfig.Rows(0)("ShowHeaderFooterHTML")
            End If
            ' With Option Strict off, "0" + value adds as numbers when the column holds a number,
            ' so 15 shows as "15". A string value would be joined instead, so "15" would show as
            ' "015".
            txtHdrHeight.Text = "0" + mdtWebConfig.Rows(0)("HdrHeight")
            txtHdrWidth.Text = "0" + mdtWebConfig.Rows(0)("HdrWidth")
            txtMaxRooms.Text = "0" + mdtWebConfig.Rows(0)("MaxRooms")
            txtMaxNights.Text = "0" + mdtWebConfig.Rows(0)("MaxNights")
            If Not IsDBNull(mdtWebConfig.Rows(0)("Disclaimer")) Then txtDisclaimer.Text = mdtWebConfig.Rows(0)("Disclaimer")
            If Not IsDBNull(mdtWebConfig.Rows(0)("ChangeCancelPolicy")) Then txtChangeCancelPolicy.Text = mdtWebConfig.Rows(0)("ChangeCancelPolicy")
            If Not IsDBNull(mdtWebConfig.Rows(0)("HeaderHTML")) Then
                txtHeaderHTML.Text = mdtWebConfig.Rows(0)("HeaderHTML")
            End If
            If Not IsDBNull(mdtWebConfig.Rows(0)("FooterHTML")) Then
                txtFooterHTML.Text = mdtWebConfig.Rows(0)("FooterHTML")
            End If


            If Not IsDBNull(mdtWebConfig.Rows(0)("SortRatesBy")) Then
                cboSortRatesBy.SelectedItem = mdtWebConfig.Rows(0)("SortRatesBy")
            End If
            ' Selects by ID in the combo's ID value member. These three fields are not
            ' null-checked, so a failure here ends the Try and leaves the later controls unset.
            cboDefMktSgmt.SelectedValue = mdtWebConfig.Rows(0)("DefMarketSegmentID")
            cboDefRefCode.SelectedValue = mdtWebConfig.Rows(0)("DefReferralCodeID")
            cboDefRsnCode.SelectedValue = mdtWebConfig.Rows(0)("DefReasonCodeID")
            cboForeColor.SelectedItem = mdtWebConfig.Rows(0)("ForeColor")
            cboBackColor.SelectedItem = mdtWebConfig.Rows(0)("BackColor")
            ' Any non-null StyleSheetID loads the file name from GetSiteStyleSheetFileName; the ID
            ' itself is not passed.
            If Not IsDBNull(mdtWebConfig.Rows(0)("StyleSheetID")) Then
                txtStyleSheets.Text = Business.WebLinkRes.GetSiteStyleSheetFileName
            End If
            If Not IsDBNull(mdtWebConfig.Rows(0)("SessionTimeout")) Then
                ' Converted with CInt to match the Integer items added in SetupComboBoxes.
                cboSessionTimeout.SelectedItem = CInt(mdtWebConfig.Rows(0)("SessionTimeout"))
            End If
            If Not IsDBNull(mdtWebConfig.Rows(0)("AllowGroups")) Then
                ' Converted with CStr, so it matches only items that are strings.
                cboAllowGroups.SelectedItem = CStr(mdtWebConfig.Rows(0)("AllowGroups"))
            End If
        Catch
        End Try

        Try
            ' Loaded last. SetupTwoWaygrids binds this table after sbFillScreen returns.
            mdtWebArrivalTime = BelroVan.Business.WebLinkRes.GetWebArrivalTime()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Saving happens on every close. Moving both grids' selection to cell 0,0 happens before
    ''' sbSaveData, which also calls FinishEditing on each grid.
    ''' </summary>
    Private Sub frmSetIntAccII_New_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        Try
            'WEB
            grdArrivalTime.Select(0, 0)
            grdCloseDays.Select(0, 0)
        Catch ex As Exception
        End Try
        sbSaveData()
    End Sub
    ''' <summary>
    ''' Column 0 is the close date and must not be empty. Once both cells of the row have a value,
    ''' the pair must not repeat another row. The cell being edited is compared using the editor's
    ''' text, and the other cell using its displayed text.
    ''' </summary>
    Private Sub grdCloseDays_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdCloseDays.ValidateEdit
        'close day must be selected!
        Try
            Select Case e.Col
                Case 0
                    If Trim(grdCloseDays.Editor.Text) = "" Then
                        e.Cancel = True
                        MsgBox(Me.m_sMsg_22_Must_select_Close_Day)  ' "Must select Close Day!"
                    Else
                        ' The duplicate test runs only once a room type has been chosen for this
                        ' row.
                        If (grdCloseDays(e.Row, 1) IsNot DBNull.Value AndAlso Trim(CStr(grdCloseDays(e.Row, 1))) <> "") Then
                            If DupCloseDay(Trim(grdCloseDays.Editor.Text), grdCloseDays.GetDataDisplay(e.Row, 1)) = True Then
                                e.Cancel = True
                                MsgBox(Me.m_sMsg_44_Cannot_have_duplicate_Room_Type_Close)  ' "Cannot have duplicate Room Type / Close Day!"
                            End If
                        End If
                    End If
                Case 1
                    ' A room type change is checked only when the row already has a close date.
                    If (grdCloseDays(e.Row, 0) IsNot DBNull.Value AndAlso CStr(grdCloseDays(e.Row, 0)).Length <> 0) Then
                        If DupCloseDay(grdCloseDays.GetDataDisplay(e.Row, 0), Trim(grdCloseDays.Editor.Text)) = True Then
                            e.Cancel = True
                            MsgBox(Me.m_sMsg_44_Cannot_have_duplicate_Room_Type_Close)  ' "Cannot have duplicate Room Type / Close Day!"
                        End If
                    End If
            End Select
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Compares the displayed text, so room types match by their shown name. Rows 1 to Count - 2
    ''' skip the header and the blank entry row, and the row being edited is skipped too.
    ''' </summary>
    Private Function DupCloseDay(ByVal strRoomTypeID As String, ByVal strCloseDate As String) As Boolean
        Dim i As Integer
        DupCloseDay = False
        For i = 1 To grdCloseDays.Rows.Count - 2
            ' Skipping grdCloseDays.Row assumes the cursor is on the row being validated. Because
            ' of Option Compare Text, the comparison ignores case.
            If i <> grdCloseDays.Row AndAlso grdCloseDays.GetDataDisplay(i, 0).Trim() = strRoomTypeID.Trim() AndAlso grdCloseDays.GetDataDisplay(i, 1).Trim = strCloseDate.Trim Then
                DupCloseDay = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns True when another data row shows the same "hour AM/PM" text, for example "9 PM". Row
    ''' is the grid row being edited and is excluded from the check.
    ''' </summary>
    Private Function DupArrivalTimeID(ByVal strArrivalTime As String, ByVal Row As Integer) As Boolean
        Dim i As Integer
        DupArrivalTimeID = False
        For i = 1 To grdArrivalTime.Rows.Count - 2
            ' Builds each row's display as hour, a space, then AM/PM. A candidate with no AM/PM
            ' yet trims down to the bare hour, such as "9", so it never matches rows that already
            ' have one.
            If grdArrivalTime.GetDataDisplay(i, 1).Trim + " " + grdArrivalTime.GetDataDisplay(i, 2).Trim = strArrivalTime.Trim Then
                If Row <> i Then
                    DupArrivalTimeID = True
                    Exit For
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Grows the grid when the blank last row gets a value in column 0 or 1. At most one row is
    ''' added, because of Exit For, and the selection then moves to the next column of the edited
    ''' row.
    ''' </summary>
    Private Sub grdCloseDays_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdCloseDays.AfterEdit
        Dim i As Integer

        If e.Row = grdCloseDays.Rows.Count - 1 Then
            For i = 0 To 1
                If grdCloseDays.GetData(e.Row, i) IsNot Nothing AndAlso grdCloseDays.GetData(e.Row, i) IsNot DBNull.Value AndAlso Trim(CStr(grdCloseDays.GetData(e.Row, i))) IsNot String.Empty Then
                    grdCloseDays.Rows.Add()
                    If (e.Col + 1) > grdCloseDays.Cols.Count Then Exit For
                    grdCloseDays.Select(e.Row, e.Col + 1)
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Keeps the top row of the new selection in mintCloseDayRow.
    ''' </summary>
    Private Sub grdCloseDays_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdCloseDays.AfterRowColChange
        mintCloseDayRow = e.NewRange.r1
    End Sub
    ''' <summary>
    ''' Only rows 1 through Count - 2 can be deleted, so the header row and the blank entry row
    ''' stay. The delete is confirmed first.
    ''' </summary>
    Private Sub grdCloseDays_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdCloseDays.KeyUp

        If e.KeyCode = Keys.Delete Then
            If grdCloseDays.Row > 0 AndAlso grdCloseDays.Row < (grdCloseDays.Rows.Count - 1) Then
                If MsgBox(Me.m_sMsg_16_Delete_Close_Day + ": " & Trim(grdCloseDays.GetDataDisplay(grdCloseDays.Row, 0)) & " " & Me.m_sMsg_13_For_Room_Type + ": " & Trim(grdCloseDays.GetDataDisplay(grdCloseDays.Row, 1)) & "?", MsgBoxStyle.YesNo, Me.m_sMsg_14_Confirm_Delete) = MsgBoxResult.Yes Then  ' "Delete Close Day" ' "For Room Type" ' "Confirm Delete"
                    ' Grid row r is row r - 1 of the table's default view, which hides deleted
                    ' rows, because of the header row. Delete drops a
                    ' row added since loading at once, and marks a loaded row so the save removes
                    ' it.
                    mdtWebCloseDay.DefaultView(grdCloseDays.Row - 1).Delete()
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' The image already being in the web images folder is taken as proof the tool runs on the web
    ''' server. Otherwise only a message is shown.
    ''' </summary>
    Private Sub pbHeader_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbHeader.Click
        If System.IO.File.Exists(lblGraphicPath.Text & "HeaderGraphic.jpg") Then

            Dim openFileDialog1 As New OpenFileDialog()
            openFileDialog1.InitialDirectory = lblGraphicPath.Text
            openFileDialog1.Filter = "Image Files (*.JPG)|*.JPG"
            openFileDialog1.FilterIndex = 1
            openFileDialog1.RestoreDirectory = True

            If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Try
                    ' Overwrites the existing header image with the chosen file under the same
                    ' fixed name.
                    System.IO.File.Copy(openFileDialog1.FileName, lblGraphicPath.Text & "HeaderGraphic.jpg", True)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
            openFileDialog1 = Nothing
        Else
            MsgBox(Me.m_sMsg_59_This_Configuration_Utility_must_be_run_)  ' "This Configuration Utility must be run from the Web Server!"
        End If
    End Sub
    ''' <summary>
    ''' Same steps as the header image, for the background image.
    ''' </summary>
    Private Sub pbBackGround_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbBackGround.Click
        If System.IO.File.Exists(lblGraphicPath.Text & "BackGround.jpg") Then
            Dim openFileDialog1 As New OpenFileDialog()
            openFileDialog1.InitialDirectory = lblGraphicPath.Text
            openFileDialog1.Filter = "Image Files (*.JPG)|*.JPG"
            openFileDialog1.FilterIndex = 1
            openFileDialog1.RestoreDirectory = True

            If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Try
                    System.IO.File.Copy(openFileDialog1.FileName, lblGraphicPath.Text & "BackGround.jpg", True)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
            openFileDialog1 = Nothing
        Else
            MsgBox(Me.m_sMsg_59_This_Configuration_Utility_must_be_run_)  ' "This Configuration Utility must be run from the Web Server!"
        End If
    End Sub
    ''' <summary>
    ''' Same steps again, but for the secure logo, which is a GIF file.
    ''' </summary>
    Private Sub pbSecureLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSecureLogo.Click
        If System.IO.File.Exists(lblGraphicPath.Text & "SecureLogo.gif") Then
            Dim openFileDialog1 As New OpenFileDialog()
            openFileDialog1.InitialDirectory = lblGraphicPath.Text
            openFileDialog1.Filter = "Image Files (*.GIF)|*.GIF"
            openFileDialog1.FilterIndex = 1
            openFileDialog1.RestoreDirectory = True

            If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Try
                    System.IO.File.Copy(openFileDialog1.FileName, lblGraphicPath.Text & "SecureLogo.gif", True)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
            openFileDialog1 = Nothing
        Else
            MsgBox(Me.m_sMsg_59_This_Configuration_Utility_must_be_run_)  ' "This Configuration Utility must be run from the Web Server!"
        End If
    End Sub
    ''' <summary>
    ''' Opens the room type setup as a modal dialog owned by this form. Errors are shown in a
    ''' message box.
    ''' </summary>
    Private Sub cmdRoomTypeSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRoomTypeSetup.Click
        Try
            Dim oRmTypeSetup As New frmWebRoomType
            oRmTypeSetup.Dock = DockStyle.Fill
            oRmTypeSetup.ShowDialog(CType(Me, IWin32Window))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the package setup as a modal dialog. Errors are ignored.
    ''' </summary>
    Private Sub cmdPackageSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPackageSetup.Click
        Try
            Dim oPackageSetup As New frmWebPackageSetup
            oPackageSetup.Dock = DockStyle.Fill
            oPackageSetup.ShowDialog(CType(Me, IWin32Window))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Opens the rate setup as a modal dialog. Errors are ignored.
    ''' </summary>
    Private Sub cmdRateSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRateSetup.Click
        Try
            Dim oRateSetup As New frmRateSetup
            oRateSetup.Dock = DockStyle.Fill
            oRateSetup.ShowDialog(CType(Me, IWin32Window))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Opens the analytics setup as a modal dialog. Errors are ignored.
    ''' </summary>
    Private Sub cmdAnalytics_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAnalytics.Click
        Try
            Dim oAnalyticsSetup As New frmWebAnalyticsSetup
            oAnalyticsSetup.Dock = DockStyle.Fill
            oAnalyticsSetup.ShowDialog(CType(Me, IWin32Window))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Column 1 is the hour and column 2 is AM/PM. An AM/PM choice made while the hour is empty is
    ''' cleared with a message and not cancelled. Hours must be 1 to 12, AM/PM must be chosen, and a
    ''' row's hour plus AM/PM must be unique.
    ''' </summary>
    Private Sub grdArrivalTime_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdArrivalTime.ValidateEdit
        Try
            If e.Col <> 1 Then
                If grdArrivalTime(e.Row, 1) Is Nothing OrElse grdArrivalTime(e.Row, 1) Is DBNull.Value OrElse Trim(CStr(grdArrivalTime(e.Row, 1))) = "" Then
                    If grdArrivalTime.Editor.Text <> "" Then
                        MsgBox(Me.m_sMsg_50_Please_enter_Arrival_Time_before_enteri)  ' "Please enter Arrival Time before entering details!"
                        ' CType throws when the editor is not a ComboBox. The outer Catch then
                        ' ends the handler without clearing anything.
                        Dim cboEditor As ComboBox = CType(grdArrivalTime.Editor, ComboBox)
                        If cboEditor IsNot Nothing Then
                            cboEditor.SelectedIndex = -1
                            cboEditor.Text = ""
                        End If
                    End If
                    Exit Sub
                End If
            End If

            Select Case e.Col
                Case 1
                    Try
                        grdArrivalTime.Editor.Text = grdArrivalTime.Editor.Text.Trim()
                    Catch ex As Exception
                    End Try
                    ' KeyPressEdit lets "." through, so "1." has length 2 and Val gives 1, and it
                    ' passes both this check and the range check.
                    If grdArrivalTime.Editor.Text.Length > 2 Then
                        e.Cancel = True
                        MsgBox(Me.m_sMsg_60_Please_check_Arrival_Time_entry_maximu)  ' "Please check Arrival Time entry (maximum length allowed: 2)!"
                    ElseIf Val(grdArrivalTime.Editor.Text) > 12 OrElse (Val(grdArrivalTime.Editor.Text) < 1 AndAlso grdArrivalTime.Editor.Text <> "") Then
                        e.Cancel = True
                        MsgBox(Me.m_sMsg_64_Please_check_Arrival_Time_entry_allowe)  ' "Please check Arrival Time entry (allowed entry is from 1 to 12)!"
                    ElseIf DupArrivalTimeID(grdArrivalTime.Editor.Text + " " + grdArrivalTime.GetDataDisplay(e.Row, 2), e.Row) = True Then
                        e.Cancel = True
                        MsgBox(Me.m_sMsg_29_Duplicate_Entry_Arrival_Time + ": " + grdArrivalTime.Editor.Text.Trim() + " " + Me.m_sMsg_19_LC_is_already_entered)  ' "Duplicate Entry, Arrival Time" ' "is already entered!"
                    End If
                ' Empty AM/PM is rejected. Otherwise, the row's current hour is paired with the
                ' new AM/PM text for the duplicate check.
                Case 2
                    If grdArrivalTime.Editor.Text = "" Then
                        e.Cancel = True
                        MsgBox(Me.m_sMsg_42_Please_select_AMPM_for_this_Arrival_Ti)  ' "Please select AM/PM for this Arrival Time!"
                    ElseIf DupArrivalTimeID(grdArrivalTime.GetDataDisplay(e.Row, 1) + " " + grdArrivalTime.Editor.Text, e.Row) = True Then
                        e.Cancel = True
                        MsgBox(Me.m_sMsg_29_Duplicate_Entry_Arrival_Time + ": " + grdArrivalTime.GetDataDisplay(e.Row, 1).Trim() + " " + Me.m_sMsg_19_LC_is_already_entered)  ' "Duplicate Entry, Arrival Time" ' "is already entered!"
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds a blank row when the last row gets a value in any of columns 0 to 2. It adds at most
    ''' one row, then moves the selection to the next column of the edited row.
    ''' </summary>
    Private Sub grdArrivalTime_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdArrivalTime.AfterEdit
        Try
            Dim i As Integer

            If e.Row = grdArrivalTime.Rows.Count - 1 Then
                For i = 0 To 2
                    If grdArrivalTime.GetData(e.Row, i) IsNot Nothing AndAlso grdArrivalTime.GetData(e.Row, i) IsNot DBNull.Value AndAlso Trim(CStr(grdArrivalTime.GetData(e.Row, i))) IsNot String.Empty Then
                        grdArrivalTime.Rows.Add()
                        If e.Col + 1 > grdArrivalTime.Cols.Count OrElse e.Row - 1 > grdArrivalTime.Rows.Count Then Exit For
                        grdArrivalTime.Select(e.Row, e.Col + 1)
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Only rows between the header and the blank entry row can be deleted, and only after
    ''' confirmation.
    ''' </summary>
    Private Sub grdArrivalTime_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdArrivalTime.KeyUp
        Try
            If e.KeyCode = Keys.Delete Then
                If grdArrivalTime.Row > 0 AndAlso grdArrivalTime.Row < (grdArrivalTime.Rows.Count - 1) Then
                    If MsgBox(Me.m_sMsg_19_Delete_Arrival_Time + ": " & Trim(grdArrivalTime.GetDataDisplay(grdArrivalTime.Row, 1)) & "?", MsgBoxStyle.YesNo, Me.m_sMsg_14_Confirm_Delete) = MsgBoxResult.Yes Then  ' "Delete Arrival Time" ' "Confirm Delete"
                        ' Grid row r maps to row r - 1 of the table's default view, which hides
                        ' deleted rows, because of the header row. The
                        ' delete reaches the database only when the screen closes.
                        mdtWebArrivalTime.DefaultView(grdArrivalTime.Row - 1).Delete()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Every sort request is cancelled, so grid rows stay in default-view order, which the row - 1
    ''' mapping depends on.
    ''' </summary>
    Private Sub grdArrivalTime_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles grdArrivalTime.BeforeSort
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Limits the hour editor to two characters. CType throws for non-TextBox editors, which is
    ''' caught, so other editors are left unchanged.
    ''' </summary>
    Private Sub grdArrivalTime_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdArrivalTime.SetupEditor
        Try
            Dim tb As TextBox = CType(grdArrivalTime.Editor, TextBox)
            If Not tb Is Nothing Then
                If e.Col = 1 Then tb.MaxLength = 2
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub grdArrivalTime_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdArrivalTime.AfterRowColChange
        Try
            Dim mintArrivalTimeRow As Integer = e.NewRange.r1
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' In the hour column, only digits, ".", backspace and the delete character reach the editor;
    ''' every other key is swallowed.
    ''' </summary>
    Private Sub grdArrivalTime_KeyPressEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles grdArrivalTime.KeyPressEdit
        If e.Col = 1 Then
            Select Case e.KeyChar
                Case vbBack, "."c, "0"c To "9"c, ChrW(127)
                Case Else
                    e.Handled = True
            End Select
        End If
    End Sub
    ''' <summary>
    ''' ItemCheck fires before the check state changes. So NewValue Unchecked (0) with one item
    ''' still checked means the last checked card type is being cleared. The warning does not stop
    ''' the change.
    ''' </summary>
    Private Sub LstCCTypes_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LstCCTypes.ItemCheck
        If e.NewValue = 0 AndAlso LstCCTypes.CheckedItems.Count = 1 Then
            MsgBox(Me.m_sMsg_105_Please_note_that_all_CC_Types_are_unch)  ' "Please note that all CC Types are unchecked, so Credit Card is not allowed in web link, please review it."
        End If
    End Sub
    Private Sub grpWebRes_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grpWebRes.Enter

    End Sub


End Class
