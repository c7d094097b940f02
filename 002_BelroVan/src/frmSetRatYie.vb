' Edits the auto-tiering yield settings. These are the system-wide switches held in the
' SystemParam row, an occupancy record per season and room type, days-in-advance rows that pick a
' rate tier for each of nine occupancy levels, rate-level open/close choices and a
' close-to-arrival rule. Choosing another season or room type first saves pending edits through
' ApplyChanges, then reloads SetupgrdTierOcc, SetupgrdTierDays, SetupgrdRateLevelOpenClose,
' SetupComboBoxes and SetupCTAConfig in that order for the new m_SeasonID and m_RTID. Grid edits
' only set a hidden dirty column that ApplyChanges later reads, while cbYieldMgt, cbUseRT,
' cbTotalOcc, cbIgnoreOOO and cboGroupOptions save to SystemParam as soon as they change.
' m_bLoaded keeps those handlers quiet while the code changes controls itself. Option Compare Text
' makes string comparisons in this file ignore case.
Option Compare Text

Imports System.ComponentModel
Imports System.Collections.Specialized
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports BelroVan.Controls
Imports BelroVan.Shared.Contracts.Models.RevMan

Public Class frmSetRatYie

#Region " --- Form Code --- "

   ''' <summary>
   ''' Public message strings used as captions, grid headers and prompts; because they are public
   ''' fields, code outside the form can replace them before the form uses them.
   ''' </summary>
   Public m_sMsg_13_TW_Send_Error As String = "TW Send Error"
   Public m_sMsg_21_UC_ROOM_TYPES_DISABLED As String = "ROOM TYPES - DISABLED"
   Public m_sMsg_10_UC_ROOM_TYPES As String = "ROOM TYPES"
   Public m_sMsg_3_UC_ALL As String = "ALL"
   Public m_sMsg_4_Base As String = "Base"
   Public m_sMsg_10_UC_START_DATE As String = "START DATE"
   Public m_sMsg_8_UC_END_DATE As String = "END DATE"
   Public m_sMsg_11_UC_DESCRIPTION As String = "DESCRIPTION"
   Public m_sMsg_9_UC_ROOM_TYPE As String = "ROOM TYPE"
   Public m_sMsg_5_UC_LEVEL As String = "LEVEL"
   Public m_sMsg_11_UC_DAYS_IN_ADV As String = "DAYS IN ADV"
   Public m_sMsg_67_Cannot_enable_tier_by_room_type_unless_ As String = "Cannot enable tier by room type unless Yield Management is checked."
   Public m_sMsg_TierBreakdown As String = "Tier Setups"
   Public m_sMsg_RateLevelOpenClose As String = "Rate Level Open/Close"
   Public m_sMsg_Activating_Tiering As String = "You are activating Auto Tiering. Are you sure you want to continue?"
   Public m_sMsg_Deactivating_Tiering As String = "You are deactivating Auto Tiering. Are you sure you want to continue?"
   Public m_sMsg_CTA As String = "CTA"
   Public m_sMsg_Occupancy_cannot_be_greater As String = "Occupancy Percent can not be greater than 100!"
   Public m_sMsg_Cannot_have_duplicate_days As String = "Cannot have duplicate number of days!"

   ''' <summary>
   ''' Season whose tier record is shown; it stays 0 when no season row exists, and
   ''' ApplyChangesTierOcc stores any value of 0 or less as a null SeasonID.
   ''' </summary>
   Private m_SeasonID As Integer = 0
   ''' <summary>
   ''' Room type whose tier record is shown; -1 means tiering is not split by room type, and that
   ''' value is saved as a null RoomTypeID and shows as ALL through the room type map.
   ''' </summary>
   Private m_RTID As Integer = -1
   ''' <summary>
   ''' Cleared while the form fills or changes its own controls, so handlers that test it skip
   ''' saving, prompting or rebuilding in response to those programmatic changes.
   ''' </summary>
   Private m_bLoaded As Boolean
   Private m_dtRT As DataTable
   Private m_dtSeason As DataTable
   ''' <summary>
   ''' Single-row settings table; Load reads the switches from row 0 and each settings handler
   ''' writes back to that row and saves it at once.
   ''' </summary>
   Private m_dtSystemParam As DataTable
   ''' <summary>
   ''' Occupancy rows for the current season and room type, reloaded by every call to
   ''' SetupgrdTierOcc.
   ''' </summary>
   Private m_dtYldMgtOccDisp As DataTable
   ''' <summary>
   ''' Advance-day rows of the current tier record; the tier-days grid and the rate-level grid both
   ''' take their row counts and contents from it, so their rows line up index for index.
   ''' </summary>
   Private m_dtYldMgtDaysDisp As DataTable
   ''' <summary>
   ''' Full tier and advance-day tables loaded once at startup; inserts and edits go into these
   ''' copies and are saved back, while the two views below find single rows by key.
   ''' </summary>
   Private m_dtYieldMgmtTier As DataTable
   Private m_dtYieldAdvDay As DataTable
   Private m_dtYieldRateLevel As DataTable
   Private m_dtYieldCTAConfig As DataTable

   Private m_dvYieldMgmtTier As DataView
   Private m_dvYieldAdvDay As DataView

   Private marrRoomType As ArrayList
   Private marrTier As ArrayList
   Private m_AuditDate As Date
   Private m_aCmdList As New ArrayList()
   Private mintWeekStartsOn As Integer = 0
   ''' <summary>
   ''' Recreated on each load; grdRateLevelOpenClose_MouseMove sets its text for the rate-level
   ''' grid.
   ''' </summary>
   Private mttToolTip As ToolTip
   ''' <summary>
   ''' Last cell hovered in the rate-level grid, so tooltip text is fetched again only when the
   ''' pointer reaches another cell; -1 means no cell yet.
   ''' </summary>
   Private mintMouseRow As Integer = -1
   Private mintMouseCol As Integer = -1
   Private RR As Integer
   Private CC As Integer

   ''' <summary>
   ''' Reads the settings row into the controls and loads the tier tables. When auto tiering is on
   ''' it then builds the season grid and the grid chain; otherwise it hides the three group boxes.
   ''' m_bLoaded stays False until the end so that setting Checked and SelectedIndex here neither
   ''' saves values back nor prompts the user.
   ''' </summary>
   Private Sub frmSetRatYie_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Globals.Translate.TranslateForm(Me)
      'Replace long description with short one
      cbYieldMgt.Text = "Use Auto Tiering"

      m_bLoaded = False
      m_dtSystemParam = Globals.Tables.SystemParam("")
      cbYieldMgt.Checked = CBool(m_dtSystemParam.Rows(0).Item("YieldMgt"))
      ' Maps two flags to one combo index: both off gives 0, IncludeNotPickedUp on gives 1 and
      ' wins even when IncludeRmTaxAll is also on, and IncludeRmTaxAll alone gives 2;
      ' cboGroupOptions_SelectedIndexChanged writes the reverse mapping.
      If Not CBool(m_dtSystemParam.Rows(0).Item("IncludeNotPickedUp")) AndAlso Not CBool(m_dtSystemParam.Rows(0).Item("IncludeRmTaxAll")) Then
         cboGroupOptions.SelectedIndex = 0
      ElseIf CBool(m_dtSystemParam.Rows(0).Item("IncludeNotPickedUp")) Then
         cboGroupOptions.SelectedIndex = 1
      ElseIf CBool(m_dtSystemParam.Rows(0).Item("IncludeRmTaxAll")) Then
         cboGroupOptions.SelectedIndex = 2
      End If
      cbTierBySeason.Checked = CBool(m_dtSystemParam.Rows(0).Item("TierBySeason"))
      cbUseRT.Checked = CBool(m_dtSystemParam.Rows(0).Item("TierByRT"))
      cbTotalOcc.Checked = CBool(m_dtSystemParam.Rows(0).Item("TotalOcc"))
      cbIgnoreOOO.Checked = CBool(m_dtSystemParam.Rows(0).Item("IgnoreOOO"))

      cboDayOfWeek.Items.Clear()
      Dim L As Integer
      ' Lists seven day names starting from mintWeekStartsOn. With 0 the list runs Sun to Sat;
      ' with 1, L=0 gives Mon and L=6 gives (1+6) Mod 7 = 0, Sun. SetupCTAConfig and
      ' ApplyCTAChanges treat index 0 as Sunday, which matches this list while the start value is
      ' its initial 0.
      For L = 0 To 6
         Select Case ((mintWeekStartsOn + L) Mod 7)
            Case 0 : cboDayOfWeek.Items.Add("Sun")
            Case 1 : cboDayOfWeek.Items.Add("Mon")
            Case 2 : cboDayOfWeek.Items.Add("Tue")
            Case 3 : cboDayOfWeek.Items.Add("Wed")
            Case 4 : cboDayOfWeek.Items.Add("Thu")
            Case 5 : cboDayOfWeek.Items.Add("Fri")
            Case 6 : cboDayOfWeek.Items.Add("Sat")
         End Select
      Next
      ' The season query compares against this date, so a season that both started and ended
      ' before the accounting day is not listed.
      m_AuditDate = Utility.AccountingTimeStamp.Date
      ' Loaded once with an empty argument; ApplyChangesTierOcc, ApplyChangesTierDays and the
      ' Delete key handler later add, edit and delete rows in these copies.
      m_dtYieldMgmtTier = TwoWay.YieldMgmtTier_Update("")
      m_dtYieldAdvDay = TwoWay.YieldAdvDay_Update("")
      ' Built after the tables because later code sets RowFilter on these views to reach one row
      ' by its key.
      m_dvYieldMgmtTier = New DataView(m_dtYieldMgmtTier)
      m_dvYieldAdvDay = New DataView(m_dtYieldAdvDay)
      'Tabs SECTION OF TIERING SETUP

      If cbYieldMgt.Checked Then
         If cbTierBySeason.Checked Then
            ' Lists seasons that start or end on or after the audit date, ordered by start date,
            ' so grid row 1 is the earliest season still current.
            m_dtSeason = Globals.Tables.Season(" WHERE StartDate >= '" & Globals.VM_Date.ToSql(m_AuditDate) & "' OR EndDate >= '" & _
                                               Globals.VM_Date.ToSql(m_AuditDate) & "' ORDER BY StartDate")
         Else
            ' A condition that is never true returns an empty season table that still has its
            ' columns, leaving m_SeasonID at 0 so a single tier record applies regardless of
            ' season.
            m_dtSeason = Globals.Tables.Season(" WHERE 1=0")
         End If
         SetupgrdSeason()
         If m_dtSeason.Rows.Count > 0 Then
            ' Selecting row 1 while m_bLoaded is False keeps grdSeason_AfterRowColChange from
            ' saving or rebuilding, so m_SeasonID is read here from hidden key column 0 instead.
            grdSeason.Select(1, 1, 1, 3)
            m_SeasonID = CInt(grdSeason.Item(1, 0))
         End If
         ' Without room types the occupancy grid is built directly for m_RTID -1; with them,
         ' SetupgrdRoomTypeConfig selects the first room type and starts the grid chain itself.
         If Not cbUseRT.Checked Then
            m_RTID = -1
            GroupBox2.Text = m_sMsg_21_UC_ROOM_TYPES_DISABLED
            grdRoomTypeConfig.Visible = False
            grdRoomTypeConfig.Enabled = False
            SetupgrdTierOcc()
         Else
            SetupgrdRoomTypeConfig()
            GroupBox2.Text = m_sMsg_10_UC_ROOM_TYPES
            grdRoomTypeConfig.Visible = True
            grdRoomTypeConfig.Enabled = True
            cbTotalOcc.Visible = False
         End If
      Else
         GroupBox1.Visible = False
         GroupBox1.Enabled = False
         GroupBox2.Visible = False
         GroupBox2.Enabled = False
         GroupBox3.Visible = False
         GroupBox3.Enabled = False
         cbTotalOcc.Visible = False
      End If

      ' Lays the tab control over GroupBox1's position and sizes the inner grids from the form
      ' height, leaving fixed margins below each grid.
      TabControl1.Location = GroupBox1.Location
      TabControl1.Height = Me.Height - GroupBox1.Height

      GroupBox3.Text = ""
      GroupBox3.Height = TabControl1.Height - 44
      grdTierDays.Height = GroupBox3.Height - (grdTierDays.Location.Y + 12)

      grdRateLevelOpenClose.Height = TabControl1.Height - (grdRateLevelOpenClose.Location.Y + 32)

      TabControl1.TabPages(0).Text = m_sMsg_TierBreakdown
      TabControl1.TabPages(1).Text = m_sMsg_RateLevelOpenClose
      TabControl1.TabPages(2).Text = m_sMsg_CTA

      ' Disposes any earlier tooltip before creating a new one, so only one instance serves the
      ' grid.
      If Not mttToolTip Is Nothing Then
         mttToolTip.Dispose()
      End If
      mttToolTip = New ToolTip
      mttToolTip.ShowAlways = False

      m_bLoaded = True
   End Sub

   ''' <summary>
   ''' Builds the ID-to-text maps that let ID cells show names: room type IDs in the occupancy grid,
   ''' and tier numbers 0 to 9 in the nine tier columns of the days grid. ListDictionary.Add throws
   ''' on a repeated key, so the room type list must not already contain the -1 added for ALL.
   ''' </summary>
   Private Sub SetupComboBoxes()
      Dim ldicRoomTypes As New ListDictionary
      Dim ldicTiers As New ListDictionary
      Dim ldicCTA As New ListDictionary
      marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
      ' Room type -1, the value m_RTID takes when tiering is not by room type, is shown as ALL.
      marrRoomType.Insert(0, New ComboArray(m_sMsg_3_UC_ALL, -1))
      marrTier = New ArrayList

      ' With room types on, each tier label appends text computed for the selected season row and
      ' room type row; for example, tier 3 reads "3 -" followed by that text. This reads
      ' grdSeason.Row and grdRoomTypeConfig.Row, so both grids must already hold a selected data
      ' row. Without room types the labels are plain Base and 1 to 9.
      If cbUseRT.Checked Then
         marrTier.Add(New ComboArray(m_sMsg_4_Base & _
                  " -" & Business.Management.StrRatesTierSeasonAndRoomType(CInt(grdSeason.Item(grdSeason.Row, 0)), CInt(grdRoomTypeConfig.Item(grdRoomTypeConfig.Row, 0)), 0), _
                  0))
         marrTier.Add(New ComboArray("1 -" & Business.Management.StrRatesTierSeasonAndRoomType(CInt(grdSeason.Item(grdSeason.Row, 0)), CInt(grdRoomTypeConfig.Item(grdRoomTypeConfig.Row, 0)), 1), 1))
         marrTier.Add(New ComboArray("2 -" & Business.Management.StrRatesTierSeasonAndRoomType(CInt(grdSeason.Item(grdSeason.Row, 0)), CInt(grdRoomTypeConfig.Item(grdRoomTypeConfig.Row, 0)), 2), 2))
         marrTier.Add(New ComboArray("3 -" & Business.Management.StrRatesTierSeasonAndRoomType(CInt(grdSeason.Item(grdSeason.Row, 0)), CInt(grdRoomTypeConfig.Item(grdRoomTypeConfig.Row, 0)), 3), 3))
         marrTier.Add(New ComboArray("4 -" & Business.Management.StrRatesTierSeasonAndRoomType(CInt(grdSeason.Item(grdSeason.Row, 0)), CInt(grdRoomTypeConfig.Item(grdRoomTypeConfig.Row, 0)), 4), 4))
         marrTier.Add(New ComboArray("5 -" & Business.Management.StrRatesTierSeasonAndRoomType(CInt(grdSeason.Item(grdSeason.Row, 0)), CInt(grdRoomTypeConfig.Item(grdRoomTypeConfig.Row, 0)), 5), 5))
         marrTier.Add(New ComboArray("6 -" & Business.Management.StrRatesTierSeasonAndRoomType(CInt(grdSeason.Item(grdSeason.Row, 0)), CInt(grdRoomTypeConfig.Item(grdRoomTypeConfig.Row, 0)), 6), 6))
         marrTier.Add(New ComboArray("7 -" & Business.Management.StrRatesTierSeasonAndRoomType(CInt(grdSeason.Item(grdSeason.Row, 0)), CInt(grdRoomTypeConfig.Item(grdRoomTypeConfig.Row, 0)), 7), 7))
         marrTier.Add(New ComboArray("8 -" & Business.Management.StrRatesTierSeasonAndRoomType(CInt(grdSeason.Item(grdSeason.Row, 0)), CInt(grdRoomTypeConfig.Item(grdRoomTypeConfig.Row, 0)), 8), 8))
         marrTier.Add(New ComboArray("9 -" & Business.Management.StrRatesTierSeasonAndRoomType(CInt(grdSeason.Item(grdSeason.Row, 0)), CInt(grdRoomTypeConfig.Item(grdRoomTypeConfig.Row, 0)), 9), 9))
      Else
         marrTier.Add(New ComboArray(m_sMsg_4_Base, 0))
         marrTier.Add(New ComboArray("1", 1))
         marrTier.Add(New ComboArray("2", 2))
         marrTier.Add(New ComboArray("3", 3))
         marrTier.Add(New ComboArray("4", 4))
         marrTier.Add(New ComboArray("5", 5))
         marrTier.Add(New ComboArray("6", 6))
         marrTier.Add(New ComboArray("7", 7))
         marrTier.Add(New ComboArray("8", 8))
         marrTier.Add(New ComboArray("9", 9))
      End If

      Dim lCmbArr As ComboArray
      For Each lCmbArr In marrRoomType
         ldicRoomTypes.Add(lCmbArr.ID, lCmbArr.Description)
      Next
      For Each lCmbArr In marrTier
         ldicTiers.Add(lCmbArr.ID, lCmbArr.Description)
      Next

      ' The DataMap shows the mapped text while the cell keeps the integer ID that ApplyChanges
      ' saves.
      grdTierOcc.Cols(1).DataMap = ldicRoomTypes          'ROOM TYPE
      'tierdays
      grdTierDays.Cols(3).DataMap = ldicTiers             'RATE TIER
      grdTierDays.Cols(4).DataMap = ldicTiers             'RATE TIER
      grdTierDays.Cols(5).DataMap = ldicTiers             'RATE TIER
      grdTierDays.Cols(6).DataMap = ldicTiers             'RATE TIER
      grdTierDays.Cols(7).DataMap = ldicTiers             'RATE TIER
      grdTierDays.Cols(8).DataMap = ldicTiers             'RATE TIER
      grdTierDays.Cols(9).DataMap = ldicTiers             'RATE TIER
      grdTierDays.Cols(10).DataMap = ldicTiers            'RATE TIER
      grdTierDays.Cols(11).DataMap = ldicTiers            'RATE TIER
   End Sub

#Region "Season Grid Code"

   ''' <summary>
   ''' Binds the season table read-only; hidden column 0 carries the SeasonID that
   ''' grdSeason_AfterRowColChange reads, and columns 1 to 3 show the start date, end date and
   ''' description.
   ''' </summary>
   Private Sub SetupgrdSeason()
      With grdSeason
         .DataSource = m_dtSeason
         .AllowEditing = False
         .Styles.EmptyArea.BackColor = Utility.GridBkgrColor
         With .GetCellRange(0, 1, 0, 3)
            .StyleNew.BackColor = Utility.GridHeaderBkgrColor
            .StyleNew.ForeColor = Utility.GridHeaderTextColor
            .StyleNew.TextAlign = TextAlignEnum.CenterCenter
         End With
         .Rows(0).Height = 40

         ' With only the header row there is no data range to colour, and GetCellRange would be
         ' given an end row of 0.
         If grdSeason.Rows.Count > 1 Then
            With grdSeason.GetCellRange(1, 1, grdSeason.Rows.Count - 1, 3)
               .StyleNew.BackColor = Utility.GridFrozenColColor
            End With
         End If

         .Styles.EmptyArea.BackColor = Color.White
         .Cols(0).Visible = False
         .Cols(1).Width = 84
         .Cols(2).Width = 84
         .Cols(3).Width = 162
         grdSeason.Item(0, 1) = m_sMsg_10_UC_START_DATE
         grdSeason.Item(0, 2) = m_sMsg_8_UC_END_DATE
         grdSeason.Item(0, 3) = m_sMsg_11_UC_DESCRIPTION
      End With
   End Sub

   ''' <summary>
   ''' On moving to a different season, this saves the edits made under the old m_SeasonID before
   ''' changing it. It then rebuilds the room type grid or the occupancy grid for the new season.
   ''' The IsDate test skips the header and blank rows, and moving between cells of the same season
   ''' does nothing.
   ''' </summary>
   Private Sub grdSeason_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdSeason.AfterRowColChange
      If m_bLoaded AndAlso IsDate(Trim(CStr(grdSeason.Item(grdSeason.Row, 1)))) Then
         If m_SeasonID <> CInt(grdSeason.Item(e.NewRange.r1, 0)) Then
            ApplyChanges()
            m_SeasonID = CInt(grdSeason.Item(e.NewRange.r1, 0))
            If cbUseRT.Checked Then
               SetupgrdRoomTypeConfig()
               GroupBox2.Text = m_sMsg_10_UC_ROOM_TYPES
               grdRoomTypeConfig.Visible = True
               grdRoomTypeConfig.Enabled = True
            Else
               GroupBox2.Text = m_sMsg_21_UC_ROOM_TYPES_DISABLED
               grdRoomTypeConfig.Visible = False
               grdRoomTypeConfig.Enabled = False
               m_RTID = -1
               SetupgrdTierOcc()
            End If
         End If
      End If
   End Sub
#End Region

#Region "Room Type Grid Code"

   ''' <summary>
   ''' Fills the room type grid by hand from RoomTypeConfig ordered by name, with RoomTypeID kept in
   ''' hidden column 0. When any room type exists it selects the first one, sets m_RTID and starts
   ''' the grid chain, so callers do not need to call SetupgrdTierOcc. When none exists, the chain
   ''' is not rebuilt.
   ''' </summary>
   Private Sub SetupgrdRoomTypeConfig()

      m_dtRT = Globals.Tables.RoomTypeConfig(" ORDER BY RoomType ")

      With grdRoomTypeConfig
         ' One header row plus one row per room type, e.g. 4 room types give 5 rows.
         .Rows.Count = m_dtRT.Rows.Count + 1
         .Cols.Fixed = 0
         .Styles.EmptyArea.BackColor = Utility.GridBkgrColor

         With grdRoomTypeConfig.GetCellRange(0, 1, 0, 2)
            .StyleNew.BackColor = Utility.GridHeaderBkgrColor
            .StyleNew.ForeColor = Utility.GridHeaderTextColor
            .StyleNew.TextAlign = TextAlignEnum.CenterCenter
         End With
         .Rows(0).Height = 30
         If grdRoomTypeConfig.Rows.Count > 1 Then
            With grdRoomTypeConfig.GetCellRange(1, 1, grdRoomTypeConfig.Rows.Count - 1, 2)
               .StyleNew.BackColor = Utility.GridFrozenColColor
            End With
         End If

         .Styles.EmptyArea.BackColor = Color.White
         .Cols(0).Visible = False
         .Cols(1).Width = 150
         .Cols(2).Width = 225

         .Item(0, 1) = m_sMsg_9_UC_ROOM_TYPE
         .Item(0, 2) = m_sMsg_11_UC_DESCRIPTION

         .AllowEditing = False

         .Cols(0).DataType = GetType(Integer)
         .Cols(1).DataType = GetType(String)
         .Cols(2).DataType = GetType(String)

         For I As Integer = 0 To m_dtRT.Rows.Count - 1
            .Item(I + 1, 0) = CInt(m_dtRT.Rows(I)("RoomTypeID"))
            .Item(I + 1, 1) = CStr(m_dtRT.Rows(I)("RoomType"))
            .Item(I + 1, 2) = CStr(m_dtRT.Rows(I)("Description"))
         Next

         If Not m_dtRT Is Nothing AndAlso m_dtRT.Rows.Count > 0 Then
            ' Setting m_RTID here directly makes grdRoomTypeConfig_AfterRowColChange find no
            ' change on the selection, so it does not save and rebuild a second time.
            grdRoomTypeConfig.Select(1, 1, True)
            m_RTID = CInt(grdRoomTypeConfig.Item(1, 0))
            SetupgrdTierOcc()
         End If
      End With

   End Sub

   ''' <summary>
   ''' Moving to a row with a numeric ID saves pending edits under the old m_RTID before switching,
   ''' then rebuilds the occupancy chain. A non-numeric key, such as the header row, sets m_RTID to
   ''' -1 without rebuilding or saving.
   ''' </summary>
   Private Sub grdRoomTypeConfig_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdRoomTypeConfig.AfterRowColChange
      If IsNumeric(grdRoomTypeConfig.Item(e.NewRange.r1, 0)) Then
         If m_RTID <> CInt(grdRoomTypeConfig.Item(e.NewRange.r1, 0)) Then
            ApplyChanges()
            m_RTID = CInt(grdRoomTypeConfig.Item(e.NewRange.r1, 0))
            SetupgrdTierOcc()
         End If
      Else
         m_RTID = -1
      End If
   End Sub
#End Region

#Region "Tier Occupancy Grid Code"

   ''' <summary>
   ''' Loads the occupancy record for m_SeasonID and m_RTID into row 1. The row holds the hidden
   ''' tier ID in column 0, the room type in column 1, the nine level percentages in columns 2 to 10
   ''' and a hidden dirty flag in column 11. When no record exists it adds a placeholder with ID -1
   ''' and zeros, which ApplyChangesTierOcc turns into an insert once edited. It ends by rebuilding
   ''' the days grid, which reads this row.
   ''' </summary>
   Private Sub SetupgrdTierOcc()

      m_dtYldMgtOccDisp = TwoWay.YieldMgtOcc(m_SeasonID, m_RTID)

      With grdTierOcc
         ' Header plus one row per record; with zero records the Rows.Add below creates row 1.
         .Rows.Count = m_dtYldMgtOccDisp.Rows.Count + 1
         .Cols.Count = 12
         .Cols.Fixed = 0

         .Styles.EmptyArea.BackColor = Utility.GridBkgrColor

         With grdTierOcc.GetCellRange(0, 1, 0, 10)
            .StyleNew.BackColor = Utility.GridHeaderBkgrColor
            .StyleNew.ForeColor = Utility.GridHeaderTextColor
            .StyleNew.TextAlign = TextAlignEnum.CenterCenter
         End With
         .Rows(0).Height = 30
         If grdTierOcc.Rows.Count > 1 Then
            With grdTierOcc.GetCellRange(1, 1, grdTierOcc.Rows.Count - 1, 10)
               .StyleNew.BackColor = Color.White
            End With
         End If

         .Styles.EmptyArea.BackColor = Color.White
         .Cols(0).Visible = False
         .Cols(1).Width = 66
         .Cols(1).AllowEditing = False
         .Cols(2).Width = 88
         .Cols(3).Width = 88
         .Cols(4).Width = 88
         .Cols(5).Width = 88
         .Cols(6).Width = 88
         .Cols(7).Width = 88
         .Cols(8).Width = 88
         .Cols(9).Width = 88
         .Cols(10).Width = 88
         .Cols(11).Visible = False

         grdTierOcc.Item(0, 1) = m_sMsg_9_UC_ROOM_TYPE
         grdTierOcc.Item(0, 2) = m_sMsg_5_UC_LEVEL & " 1 %"
         grdTierOcc.Item(0, 3) = m_sMsg_5_UC_LEVEL & " 2 %"
         grdTierOcc.Item(0, 4) = m_sMsg_5_UC_LEVEL & " 3 %"
         grdTierOcc.Item(0, 5) = m_sMsg_5_UC_LEVEL & " 4 %"
         grdTierOcc.Item(0, 6) = m_sMsg_5_UC_LEVEL & " 5 %"
         grdTierOcc.Item(0, 7) = m_sMsg_5_UC_LEVEL & " 6 %"
         grdTierOcc.Item(0, 8) = m_sMsg_5_UC_LEVEL & " 7 %"
         grdTierOcc.Item(0, 9) = m_sMsg_5_UC_LEVEL & " 8 %"
         grdTierOcc.Item(0, 10) = m_sMsg_5_UC_LEVEL & " 9 %"

         .AllowEditing = True

         .Cols(0).DataType = GetType(Integer)
         .Cols(1).DataType = GetType(Integer)
         .Cols(2).DataType = GetType(Decimal)
         .Cols(3).DataType = GetType(Decimal)
         .Cols(4).DataType = GetType(Decimal)
         .Cols(5).DataType = GetType(Decimal)
         .Cols(6).DataType = GetType(Decimal)
         .Cols(7).DataType = GetType(Decimal)
         .Cols(8).DataType = GetType(Decimal)
         .Cols(9).DataType = GetType(Decimal)
         .Cols(10).DataType = GetType(Decimal)
         .Cols(11).DataType = GetType(Boolean)

         ' Shows percentages with two decimals, e.g. 75.5 displays as 75.50.
         .Cols(2).Format = "###0.00"
         .Cols(3).Format = "###0.00"
         .Cols(4).Format = "###0.00"
         .Cols(5).Format = "###0.00"
         .Cols(6).Format = "###0.00"
         .Cols(7).Format = "###0.00"
         .Cols(8).Format = "###0.00"
         .Cols(9).Format = "###0.00"
         .Cols(10).Format = "###0.00"

         Dim I As Integer = 0

         If m_dtYldMgtOccDisp.Rows.Count > 0 Then
            While I < m_dtYldMgtOccDisp.Rows.Count
               .Item(I + 1, 0) = CInt(m_dtYldMgtOccDisp.Rows(I)("YieldMgtTierID"))
               .Item(I + 1, 1) = CInt(m_dtYldMgtOccDisp.Rows(I)("RoomTypeID"))
               .Item(I + 1, 2) = CDec(m_dtYldMgtOccDisp.Rows(I)("TierOccPercent1"))
               .Item(I + 1, 3) = CDec(m_dtYldMgtOccDisp.Rows(I)("TierOccPercent2"))
               .Item(I + 1, 4) = CDec(m_dtYldMgtOccDisp.Rows(I)("TierOccPercent3"))
               .Item(I + 1, 5) = CDec(m_dtYldMgtOccDisp.Rows(I)("TierOccPercent4"))
               .Item(I + 1, 6) = CDec(m_dtYldMgtOccDisp.Rows(I)("TierOccPercent5"))
               .Item(I + 1, 7) = CDec(m_dtYldMgtOccDisp.Rows(I)("TierOccPercent6"))
               .Item(I + 1, 8) = CDec(m_dtYldMgtOccDisp.Rows(I)("TierOccPercent7"))
               .Item(I + 1, 9) = CDec(m_dtYldMgtOccDisp.Rows(I)("TierOccPercent8"))
               .Item(I + 1, 10) = CDec(m_dtYldMgtOccDisp.Rows(I)("TierOccPercent9"))
               ' Freshly loaded values are not dirty; only grdTierOcc_AfterEdit sets the flag.
               .Item(I + 1, 11) = False
               I += 1
            End While
         Else
            .Rows.Add()
            .Item(1, 0) = -1
            .Item(1, 1) = m_RTID
            .Item(1, 2) = Decimal.Zero
            .Item(1, 3) = Decimal.Zero
            .Item(1, 4) = Decimal.Zero
            .Item(1, 5) = Decimal.Zero
            .Item(1, 6) = Decimal.Zero
            .Item(1, 7) = Decimal.Zero
            .Item(1, 8) = Decimal.Zero
            .Item(1, 9) = Decimal.Zero
            .Item(1, 10) = Decimal.Zero
            .Item(1, 11) = False
         End If
      End With
      SetupgrdTierDays()
   End Sub

   ''' <summary>
   ''' Marks the row dirty so ApplyChangesTierOcc writes it; values placed by code do not set the
   ''' flag.
   ''' </summary>
   Private Sub grdTierOcc_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTierOcc.AfterEdit
      grdTierOcc.Item(e.Row, 11) = True
   End Sub

#End Region

#Region "Tier Days Grid Code"

   ''' <summary>
   ''' Loads the advance-day rows of the tier ID in grdTierOcc row 1. The grid has a header row, one
   ''' row per record and a trailing blank entry row. Column 1 holds YieldAvdDaysID (-1 while
   ''' unsaved), column 2 the days in advance, columns 3 to 11 the tier for each occupancy level and
   ''' column 12 the dirty flag. It ends by rebuilding the rate-level grid, the tier maps and the
   ''' CTA fields.
   ''' </summary>
   Private Sub SetupgrdTierDays()
      Dim I As Integer

      If grdTierOcc.Rows.Count > 0 Then
         m_dtYldMgtDaysDisp = TwoWay.YieldMgtDay(CInt(grdTierOcc.Item(1, 0)))
      End If

      With grdTierDays
         ' Clearing drops values and cell styles left from a previous tier record before the grid
         ' is resized.
         If .Rows.Count > 1 Then .Clear(ClearFlags.All)

         ' Records plus header plus an empty row for typing a new days value, e.g. 3 records give
         ' 5 rows: rows 1 to 3 hold data and row 4 is blank.
         .Rows.Count = m_dtYldMgtDaysDisp.Rows.Count + 2
         .Rows.Fixed = 1
         .Cols.Fixed = 0
         .Cols.Count = 13
         .Styles.EmptyArea.BackColor = Utility.GridBkgrColor

         With grdTierDays.GetCellRange(0, 2, 0, 11)
            .StyleNew.BackColor = Utility.GridHeaderBkgrColor
            .StyleNew.ForeColor = Utility.GridHeaderTextColor
            .StyleNew.TextAlign = TextAlignEnum.CenterCenter
         End With
         .Rows(0).Height = 40
         If grdTierDays.Rows.Count > 1 Then
            With grdTierDays.GetCellRange(1, 2, grdTierDays.Rows.Count - 1, 11)
               .StyleNew.BackColor = Color.White
               .StyleNew.TextAlign = TextAlignEnum.RightCenter
            End With
         End If

         .Styles.EmptyArea.BackColor = Color.White
         .Cols(0).Visible = False
         .Cols(1).Visible = False
         .Cols(2).Width = 66
         .Cols(3).Width = 85
         .Cols(4).Width = 85
         .Cols(5).Width = 85
         .Cols(6).Width = 85
         .Cols(7).Width = 85
         .Cols(8).Width = 85
         .Cols(9).Width = 85
         .Cols(10).Width = 85
         .Cols(11).Width = 85
         For I = 12 To .Cols.Count - 1
            .Cols(I).Visible = False
         Next

         .Item(0, 2) = m_sMsg_11_UC_DAYS_IN_ADV
         ' Each tier column is headed with the occupancy percent of the matching level in
         ' grdTierOcc row 1, e.g. level 1 at 75.5 heads column 3 with 75.5 and " %". Headers only
         ' follow later occupancy edits when this method runs again.
         .Item(0, 3) = (grdTierOcc.Item(1, 2)).ToString & " %"
         .Item(0, 4) = (grdTierOcc.Item(1, 3)).ToString & " %"
         .Item(0, 5) = (grdTierOcc.Item(1, 4)).ToString & " %"
         .Item(0, 6) = (grdTierOcc.Item(1, 5)).ToString & " %"
         .Item(0, 7) = (grdTierOcc.Item(1, 6)).ToString & " %"
         .Item(0, 8) = (grdTierOcc.Item(1, 7)).ToString & " %"
         .Item(0, 9) = (grdTierOcc.Item(1, 8)).ToString & " %"
         .Item(0, 10) = (grdTierOcc.Item(1, 9)).ToString & " %"
         .Item(0, 11) = (grdTierOcc.Item(1, 10)).ToString & " %"

         .AllowEditing = True

         .Cols(0).DataType = GetType(Integer)
         .Cols(1).DataType = GetType(Integer)
         .Cols(2).DataType = GetType(Integer)            'number of days advanced
         .Cols(3).DataType = GetType(Integer)            'rate tier id (or 0)
         .Cols(4).DataType = GetType(Integer)            'rate tier id (or 0)
         .Cols(5).DataType = GetType(Integer)            'rate tier id (or 0)
         .Cols(6).DataType = GetType(Integer)            'rate tier id (or 0)
         .Cols(7).DataType = GetType(Integer)            'rate tier id (or 0)
         .Cols(8).DataType = GetType(Integer)            'rate tier id (or 0)
         .Cols(9).DataType = GetType(Integer)            'rate tier id (or 0)
         .Cols(10).DataType = GetType(Integer)            'rate tier id (or 0)
         .Cols(11).DataType = GetType(Integer)           'rate tier id (or 0)
         .Cols(12).DataType = GetType(Boolean)

      End With

      I = 0
      If m_dtYldMgtDaysDisp.Rows.Count > 0 Then
         While I < m_dtYldMgtDaysDisp.Rows.Count
            grdTierDays.Item(I + 1, 0) = CInt(m_dtYldMgtDaysDisp.Rows(I)("YieldMgtTierID"))
            grdTierDays.Item(I + 1, 1) = CInt(m_dtYldMgtDaysDisp.Rows(I)("YieldAvdDaysID"))
            grdTierDays.Item(I + 1, 2) = CInt(m_dtYldMgtDaysDisp.Rows(I)("NumDaysAdv"))
            grdTierDays.Item(I + 1, 3) = CInt(m_dtYldMgtDaysDisp.Rows(I)("TierLevelID1"))
            grdTierDays.Item(I + 1, 4) = CInt(m_dtYldMgtDaysDisp.Rows(I)("TierLevelID2"))
            grdTierDays.Item(I + 1, 5) = CInt(m_dtYldMgtDaysDisp.Rows(I)("TierLevelID3"))
            grdTierDays.Item(I + 1, 6) = CInt(m_dtYldMgtDaysDisp.Rows(I)("TierLevelID4"))
            grdTierDays.Item(I + 1, 7) = CInt(m_dtYldMgtDaysDisp.Rows(I)("TierLevelID5"))
            grdTierDays.Item(I + 1, 8) = CInt(m_dtYldMgtDaysDisp.Rows(I)("TierLevelID6"))
            grdTierDays.Item(I + 1, 9) = CInt(m_dtYldMgtDaysDisp.Rows(I)("TierLevelID7"))
            grdTierDays.Item(I + 1, 10) = CInt(m_dtYldMgtDaysDisp.Rows(I)("TierLevelID8"))
            grdTierDays.Item(I + 1, 11) = CInt(m_dtYldMgtDaysDisp.Rows(I)("TierLevelID9"))
            ' Loaded rows start clean; grdTierDays_AfterEdit marks them for ApplyChangesTierDays.
            grdTierDays.Item(I + 1, 12) = False
            I += 1
         End While
      Else
         grdTierOcc.Rows.Add()
         ' With no records, row 1 is the blank entry row; it gets the current tier ID, ID -1 and
         ' zeros, and stays not dirty until the user edits it.
         grdTierDays.Item(1, 0) = grdTierOcc.Item(1, 0)
         grdTierDays.Item(1, 1) = -1
         grdTierDays.Item(1, 2) = 0
         grdTierDays.Item(1, 3) = 0
         grdTierDays.Item(1, 4) = 0
         grdTierDays.Item(1, 5) = 0
         grdTierDays.Item(1, 6) = 0
         grdTierDays.Item(1, 7) = 0
         grdTierDays.Item(1, 8) = 0
         grdTierDays.Item(1, 9) = 0
         grdTierDays.Item(1, 10) = 0
         grdTierDays.Item(1, 11) = 0
         grdTierDays.Item(1, 12) = False
      End If

      SetupgrdRateLevelOpenClose()
      SetupComboBoxes()
      SetupCTAConfig()
   End Sub

   ''' <summary>
   ''' Mirrors the days grid for the same records, one row each with no entry row. Columns 3 to 11
   ''' show "Complete" or blank from the IsComplete flags instead of tiers. Column 2 is read-only
   ''' and grdRateLevelOpenClose_BeforeSelChange blocks selection, so changes go through the dialog
   ''' opened by grdRateLevelOpenClose_MouseClick.
   ''' </summary>
   Private Sub SetupgrdRateLevelOpenClose()
      Dim lIntRow As Integer
      With grdRateLevelOpenClose
         If .Rows.Count > 1 Then .Clear(ClearFlags.All)

         ' Header plus one row per record; with none, the Rows.Add below gives a placeholder row
         ' whose column 1 is -1.
         .Rows.Count = m_dtYldMgtDaysDisp.Rows.Count + 1
         .Cols.Fixed = 0
         .Cols.Count = 13
         .AllowAddNew = False
         .SelectionMode = SelectionModeEnum.Default
         .Styles.EmptyArea.BackColor = Utility.GridBkgrColor

         With grdRateLevelOpenClose.GetCellRange(0, 2, 0, 11)
            .StyleNew.BackColor = Utility.GridHeaderBkgrColor
            .StyleNew.ForeColor = Utility.GridHeaderTextColor
            .StyleNew.TextAlign = TextAlignEnum.CenterCenter
         End With
         .Rows(0).Height = 40
         If grdRateLevelOpenClose.Rows.Count > 1 Then
            With grdRateLevelOpenClose.GetCellRange(1, 2, grdRateLevelOpenClose.Rows.Count - 1, 11)
               .StyleNew.BackColor = Color.White
               .StyleNew.TextAlign = TextAlignEnum.RightCenter
            End With
         End If

         .Styles.EmptyArea.BackColor = Color.White
         .Cols(0).Visible = False
         .Cols(1).Visible = False
         .Cols(2).Width = 66
         .Cols(3).Width = 88
         .Cols(4).Width = 88
         .Cols(5).Width = 88
         .Cols(6).Width = 88
         .Cols(7).Width = 88
         .Cols(8).Width = 88
         .Cols(9).Width = 88
         .Cols(10).Width = 88
         .Cols(11).Width = 88
         For lIntRow = 12 To .Cols.Count - 1
            .Cols(lIntRow).Visible = False
         Next

         .Item(0, 2) = m_sMsg_11_UC_DAYS_IN_ADV
         .Item(0, 3) = (grdTierOcc.Item(1, 2)).ToString & " %"
         .Item(0, 4) = (grdTierOcc.Item(1, 3)).ToString & " %"
         .Item(0, 5) = (grdTierOcc.Item(1, 4)).ToString & " %"
         .Item(0, 6) = (grdTierOcc.Item(1, 5)).ToString & " %"
         .Item(0, 7) = (grdTierOcc.Item(1, 6)).ToString & " %"
         .Item(0, 8) = (grdTierOcc.Item(1, 7)).ToString & " %"
         .Item(0, 9) = (grdTierOcc.Item(1, 8)).ToString & " %"
         .Item(0, 10) = (grdTierOcc.Item(1, 9)).ToString & " %"
         .Item(0, 11) = (grdTierOcc.Item(1, 10)).ToString & " %"

         .AllowEditing = True

         .Cols(2).AllowEditing = False
         .Cols(0).DataType = GetType(Integer)
         .Cols(1).DataType = GetType(Integer)
         .Cols(2).DataType = GetType(Integer)            'number of days advanced
         .Cols(3).DataType = GetType(String)
         .Cols(4).DataType = GetType(String)
         .Cols(5).DataType = GetType(String)
         .Cols(6).DataType = GetType(String)
         .Cols(7).DataType = GetType(String)
         .Cols(8).DataType = GetType(String)
         .Cols(9).DataType = GetType(String)
         .Cols(10).DataType = GetType(String)
         .Cols(11).DataType = GetType(String)
         .Cols(12).DataType = GetType(Boolean)

      End With

      lIntRow = 0
      If m_dtYldMgtDaysDisp.Rows.Count > 0 Then
         While lIntRow < m_dtYldMgtDaysDisp.Rows.Count
            grdRateLevelOpenClose.Item(lIntRow + 1, 0) = CInt(m_dtYldMgtDaysDisp.Rows(lIntRow)("YieldMgtTierID"))
            grdRateLevelOpenClose.Item(lIntRow + 1, 1) = CInt(m_dtYldMgtDaysDisp.Rows(lIntRow)("YieldAvdDaysID"))
            grdRateLevelOpenClose.Item(lIntRow + 1, 2) = CInt(m_dtYldMgtDaysDisp.Rows(lIntRow)("NumDaysAdv"))
            ' Flag IsCompleteN fills column N+2, e.g. IsComplete4 fills column 6, matching the
            ' level-to-column offset MouseClick uses.
            If CBool(m_dtYldMgtDaysDisp.Rows(lIntRow)("IsComplete1")) Then
               grdRateLevelOpenClose.Item(lIntRow + 1, 3) = "Complete"
            Else
               grdRateLevelOpenClose.Item(lIntRow + 1, 3) = ""
            End If
            If CBool(m_dtYldMgtDaysDisp.Rows(lIntRow)("IsComplete2")) Then
               grdRateLevelOpenClose.Item(lIntRow + 1, 4) = "Complete"
            Else
               grdRateLevelOpenClose.Item(lIntRow + 1, 4) = ""
            End If
            If CBool(m_dtYldMgtDaysDisp.Rows(lIntRow)("IsComplete3")) Then
               grdRateLevelOpenClose.Item(lIntRow + 1, 5) = "Complete"
            Else
               grdRateLevelOpenClose.Item(lIntRow + 1, 5) = ""
            End If
            If CBool(m_dtYldMgtDaysDisp.Rows(lIntRow)("IsComplete4")) Then
               grdRateLevelOpenClose.Item(lIntRow + 1, 6) = "Complete"
            Else
               grdRateLevelOpenClose.Item(lIntRow + 1, 6) = ""
            End If
            If CBool(m_dtYldMgtDaysDisp.Rows(lIntRow)("IsComplete5")) Then
               grdRateLevelOpenClose.Item(lIntRow + 1, 7) = "Complete"
            Else
               grdRateLevelOpenClose.Item(lIntRow + 1, 7) = ""
            End If
            If CBool(m_dtYldMgtDaysDisp.Rows(lIntRow)("IsComplete6")) Then
               grdRateLevelOpenClose.Item(lIntRow + 1, 8) = "Complete"
            Else
               grdRateLevelOpenClose.Item(lIntRow + 1, 8) = ""
            End If
            If CBool(m_dtYldMgtDaysDisp.Rows(lIntRow)("IsComplete7")) Then
               grdRateLevelOpenClose.Item(lIntRow + 1, 9) = "Complete"
            Else
               grdRateLevelOpenClose.Item(lIntRow + 1, 9) = ""
            End If
            If CBool(m_dtYldMgtDaysDisp.Rows(lIntRow)("IsComplete8")) Then
               grdRateLevelOpenClose.Item(lIntRow + 1, 10) = "Complete"
            Else
               grdRateLevelOpenClose.Item(lIntRow + 1, 10) = ""
            End If
            If CBool(m_dtYldMgtDaysDisp.Rows(lIntRow)("IsComplete9")) Then
               grdRateLevelOpenClose.Item(lIntRow + 1, 11) = "Complete"
            Else
               grdRateLevelOpenClose.Item(lIntRow + 1, 11) = ""
            End If

            grdRateLevelOpenClose.Item(lIntRow + 1, 12) = False
            lIntRow += 1
         End While
      Else
         grdRateLevelOpenClose.Rows.Add()
         grdRateLevelOpenClose.Item(1, 0) = grdTierOcc.Item(1, 0)
         grdRateLevelOpenClose.Item(1, 1) = -1
         grdRateLevelOpenClose.Item(1, 2) = 0
         grdRateLevelOpenClose.Item(1, 3) = ""
         grdRateLevelOpenClose.Item(1, 4) = ""
         grdRateLevelOpenClose.Item(1, 5) = ""
         grdRateLevelOpenClose.Item(1, 6) = ""
         grdRateLevelOpenClose.Item(1, 7) = ""
         grdRateLevelOpenClose.Item(1, 8) = ""
         grdRateLevelOpenClose.Item(1, 9) = ""
         grdRateLevelOpenClose.Item(1, 10) = ""
         grdRateLevelOpenClose.Item(1, 11) = ""
         grdRateLevelOpenClose.Item(1, 12) = False
      End If

   End Sub

#End Region

#Region "CTA Config"
   ''' <summary>
   ''' Loads the single CTA settings row into the two text boxes and the day combo; with no row it
   ''' shows zeros and unchecks the day boxes. ApplyCTAChanges later writes through the
   ''' m_dtYieldCTAConfig table set here, so this must have run before any save.
   ''' </summary>
   Private Sub SetupCTAConfig()
      Supervisor.GetSuperParms()
      m_dtYieldCTAConfig = RevMan.GetCTAConfig()

      If Not m_dtYieldCTAConfig Is Nothing AndAlso m_dtYieldCTAConfig.Rows.Count > 0 Then
         ' Formats with two decimals for the percent and no decimals for days, e.g. 80 shows as
         ' 80.00 and 3 as 3.
         txtOccupancyPercent.Text = CDec(m_dtYieldCTAConfig.Rows(0)("CTAOccPer")).ToString("#0.00")
         txtDaysInAdvance.Text = CInt(m_dtYieldCTAConfig.Rows(0)("CTANumDaysAdv")).ToString("##0")

         ' Select Case True takes the first day flag that is true, checked from Sunday to
         ' Saturday; when none is true the combo keeps its current selection.
         Select Case True
            Case CBool(m_dtYieldCTAConfig.Rows(0).Item("CTADowSun")) : cboDayOfWeek.SelectedIndex = 0
            Case CBool(m_dtYieldCTAConfig.Rows(0).Item("CTADowMon")) : cboDayOfWeek.SelectedIndex = 1
            Case CBool(m_dtYieldCTAConfig.Rows(0).Item("CTADowTue")) : cboDayOfWeek.SelectedIndex = 2
            Case CBool(m_dtYieldCTAConfig.Rows(0).Item("CTADowWed")) : cboDayOfWeek.SelectedIndex = 3
            Case CBool(m_dtYieldCTAConfig.Rows(0).Item("CTADowThu")) : cboDayOfWeek.SelectedIndex = 4
            Case CBool(m_dtYieldCTAConfig.Rows(0).Item("CTADowFri")) : cboDayOfWeek.SelectedIndex = 5
            Case CBool(m_dtYieldCTAConfig.Rows(0).Item("CTADowSat")) : cboDayOfWeek.SelectedIndex = 6
         End Select


      Else
         txtOccupancyPercent.Text = Decimal.Zero.ToString("#0.00")
         txtDaysInAdvance.Text = 0.ToString("##0")
         cbSun.Checked = False
         cbMon.Checked = False
         cbTue.Checked = False
         cbWed.Checked = False
         cbThu.Checked = False
         cbFri.Checked = False
         cbSat.Checked = False

      End If
   End Sub
#End Region

   ''' <summary>
   ''' Column 12 is the dirty flag that ApplyChangesTierDays reads.
   ''' </summary>
   Private Sub grdTierDays_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTierDays.AfterEdit
      grdTierDays.Item(e.Row, 12) = True
   End Sub

   ''' <summary>
   ''' Column 12 is the dirty flag that ApplyChangesRateLevelStatus reads.
   ''' </summary>
   Private Sub grdRateLevelOpenClose_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRateLevelOpenClose.AfterEdit
      grdRateLevelOpenClose.Item(e.Row, 12) = True
   End Sub

   ''' <summary>
   ''' The Delete key removes the current row from the grid. When column 0 is not -1, it first
   ''' deletes the stored advance-day rows whose YieldAvdDaysID equals column 1 and saves at once,
   ''' so the deletion does not wait for ApplyChanges. With -1 in column 1 the filter matches
   ''' nothing and only the grid row is removed.
   ''' </summary>
   Private Sub grdTierDays_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdTierDays.KeyDown
      If e.KeyCode = Keys.Delete Then
         If CInt(grdTierDays.Item(grdTierDays.Row, 0)) <> -1 Then
            ' CurrentRows leaves out rows already deleted, so the loop only visits live rows.
            m_dvYieldAdvDay.RowStateFilter = DataViewRowState.CurrentRows
            m_dvYieldAdvDay.RowFilter = "YieldAvdDaysID=" & Trim(CStr(grdTierDays.Item(grdTierDays.Row, 1)))
            For Each lDRV As DataRowView In m_dvYieldAdvDay
               lDRV.Delete()
            Next
            TwoWay.UpdateTable(m_dtYieldAdvDay)
            m_dtYieldAdvDay.AcceptChanges()
         End If
         grdTierDays.Rows.Remove(grdTierDays.Row)
      End If
   End Sub

   ''' <summary>
   ''' When the user lands on the days cell of the blank last row, this fills its defaults: the
   ''' current tier ID, ID -1 and zeros, so the tier columns show Base instead of blanks. m_bLoaded
   ''' is cleared while the cells are written. The row stays not dirty until edited.
   ''' </summary>
   Private Sub grdTierDays_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdTierDays.AfterRowColChange
      If m_bLoaded Then
         If e.NewRange.c1 = e.NewRange.c2 AndAlso e.NewRange.c1 = 2 AndAlso e.NewRange.r1 = e.NewRange.r2 AndAlso e.NewRange.r1 = grdTierDays.Rows.Count - 1 Then
            If grdTierDays.Item(e.NewRange.r1, 2) Is Nothing OrElse grdTierDays.Item(e.NewRange.r1, 2).ToString = "" Then
               m_bLoaded = False
               grdTierDays.Item(e.NewRange.r1, 0) = CInt(grdTierOcc.Item(1, 0))
               grdTierDays.Item(e.NewRange.r1, 1) = -1
               grdTierDays.Item(e.NewRange.r1, 2) = 0
               grdTierDays.Item(e.NewRange.r1, 3) = 0
               grdTierDays.Item(e.NewRange.r1, 4) = 0
               grdTierDays.Item(e.NewRange.r1, 5) = 0
               grdTierDays.Item(e.NewRange.r1, 6) = 0
               grdTierDays.Item(e.NewRange.r1, 7) = 0
               grdTierDays.Item(e.NewRange.r1, 8) = 0
               grdTierDays.Item(e.NewRange.r1, 9) = 0
               grdTierDays.Item(e.NewRange.r1, 10) = 0
               grdTierDays.Item(e.NewRange.r1, 11) = 0
               grdTierDays.Item(e.NewRange.r1, 12) = False
               m_bLoaded = True
            End If
         End If
      End If
   End Sub

   ''' <summary>
   ''' Refuses to leave a row whose days value repeats another row's. For example, with rows holding
   ''' 7 and 14, typing 7 into the entry row cancels the move and shows the message. Values are
   ''' compared with Val, so "7" and "7.0" count as equal; empty, non-numeric or negative values
   ''' skip the check.
   ''' </summary>
   Private Sub grdTierDays_RowValidating(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTierDays.RowValidating
      'Validate the number of days
      If Not (grdTierDays.Item(grdTierDays.Row, 2) Is Nothing OrElse Not IsNumeric(grdTierDays.Item(grdTierDays.Row, 2)) OrElse Val(grdTierDays.Item(grdTierDays.Row, 2)) < 0.0#) Then
         Dim I As Integer
         With grdTierDays
            ' Stops at Rows.Count - 2, so the final row is never used as a comparison target.
            For I = 1 To .Rows.Count - 2
               If I <> .Row AndAlso Val(.Item(I, 2)) = Val(.Item(.Row, 2)) Then
                  e.Cancel = True
                  MsgBox(m_sMsg_Cannot_have_duplicate_days)
                  Exit For
               End If
            Next
         End With
      End If
   End Sub

   ''' <summary>
   ''' Once the last row holds a valid days value, this stamps it with the current tier ID and ID -1
   ''' and appends a new blank row, so an entry row is always present at the bottom.
   ''' </summary>
   Private Sub grdTierDays_RowValidated(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTierDays.RowValidated
      'Add a new row if on the last one and it is not used
      If grdTierDays.Row = grdTierDays.Rows.Count - 1 Then
         If Not (grdTierDays.Item(grdTierDays.Row, 2) Is Nothing OrElse Not IsNumeric(grdTierDays.Item(grdTierDays.Row, 2)) OrElse Val(grdTierDays.Item(grdTierDays.Row, 2)) < 0.0#) Then
            grdTierDays.Item(grdTierDays.Row, 0) = grdTierOcc.Item(1, 0)
            grdTierDays.Item(grdTierDays.Row, 1) = -1
            grdTierDays.Rows.Add()
            With grdTierDays.GetCellRange(grdTierDays.Row, 2, grdTierDays.Row, 11)
               .StyleNew.BackColor = Color.White
               .StyleNew.TextAlign = TextAlignEnum.RightCenter
            End With
         End If
      End If
   End Sub

   ''' <summary>
   ''' Saves TierByRT at once. It then rebuilds the room type grid, which rebuilds the whole chain,
   ''' or rebuilds the occupancy grid for m_RTID -1. If auto tiering is off, it shows the message
   ''' and unchecks the box.
   ''' </summary>
   Private Sub cbUseRT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbUseRT.CheckedChanged
      If m_bLoaded Then
         Cursor.Current = Cursors.WaitCursor

         ' The new value is saved before the auto-tiering check below runs.
         m_dtSystemParam.Rows(0)("TierByRT") = cbUseRT.Checked
         TwoWay.UpdateTable(m_dtSystemParam)
         m_dtSystemParam.AcceptChanges()
         If cbYieldMgt.Checked Then
            If cbUseRT.Checked Then
               SetupgrdRoomTypeConfig()
               GroupBox2.Text = m_sMsg_10_UC_ROOM_TYPES
               grdRoomTypeConfig.Visible = True
               grdRoomTypeConfig.Enabled = True
               cbTotalOcc.Visible = False
            Else
               GroupBox2.Text = m_sMsg_21_UC_ROOM_TYPES_DISABLED
               grdRoomTypeConfig.Visible = False
               grdRoomTypeConfig.Enabled = False
               m_RTID = -1
               SetupgrdTierOcc()
            End If
         Else
            MsgBox(m_sMsg_67_Cannot_enable_tier_by_room_type_unless_)
            cbUseRT.Checked = False
            GroupBox2.Text = m_sMsg_21_UC_ROOM_TYPES_DISABLED
            grdRoomTypeConfig.Visible = False
            grdRoomTypeConfig.Enabled = False
            cbTotalOcc.Visible = False
            m_RTID = -1
            SetupgrdTierOcc()
         End If
         Cursor.Current = Cursors.Arrow
      End If
   End Sub

   ''' <summary>
   ''' Saves IgnoreOOO at once; no grid on this form depends on it.
   ''' </summary>
   Private Sub cbIgnoreOOO_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbIgnoreOOO.CheckedChanged
      If m_bLoaded Then
         Cursor.Current = Cursors.WaitCursor

         m_dtSystemParam.Rows(0)("IgnoreOOO") = cbIgnoreOOO.Checked
         TwoWay.UpdateTable(m_dtSystemParam)
         m_dtSystemParam.AcceptChanges()

         Cursor.Current = Cursors.Arrow
      End If
   End Sub

   ''' <summary>
   ''' Asks for confirmation before changing auto tiering. Yes saves YieldMgt, and when turning on
   ''' it shows the groups and rebuilds the grids. No flips the box back.
   ''' </summary>
   Private Sub cbYieldMgt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbYieldMgt.CheckedChanged
      If m_bLoaded Then
         If MsgBox(IIf(cbYieldMgt.Checked, m_sMsg_Activating_Tiering, _
                   m_sMsg_Deactivating_Tiering), _
                   MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Cursor.Current = Cursors.WaitCursor

            m_dtSystemParam.Rows(0)("YieldMgt") = cbYieldMgt.Checked
            TwoWay.UpdateTable(m_dtSystemParam)
            m_dtSystemParam.AcceptChanges()
            If cbYieldMgt.Checked Then
               GroupBox1.Visible = True
               GroupBox1.Enabled = True
               GroupBox2.Visible = True
               GroupBox2.Enabled = True
               GroupBox3.Visible = True
               GroupBox3.Enabled = True
               ' m_bLoaded is cleared during the rebuild so that selecting the first season does
               ' not run ApplyChanges against grids still holding old data.
               m_bLoaded = False
               If cbTierBySeason.Checked Then
                  m_dtSeason = Globals.Tables.Season( _
                                    " WHERE StartDate >= '" & Globals.VM_Date.ToSql(m_AuditDate) & "' OR EndDate >= '" & _
                                    Globals.VM_Date.ToSql(m_AuditDate) & "' ORDER BY StartDate")
               Else
                  m_dtSeason = Globals.Tables.Season(" WHERE 1=0")
               End If
               SetupgrdSeason()
               If m_dtSeason.Rows.Count > 0 Then
                  grdSeason.Select(1, 1, 1, 3)
                  m_SeasonID = CInt(grdSeason.Item(1, 0))
               End If
               If Not cbUseRT.Checked Then
                  m_RTID = -1
                  GroupBox2.Text = m_sMsg_21_UC_ROOM_TYPES_DISABLED
                  grdRoomTypeConfig.Visible = False
                  grdRoomTypeConfig.Enabled = False
                  SetupgrdTierOcc()
               Else
                  cbTotalOcc.Visible = False
               End If
               m_bLoaded = True
            Else
               cbTotalOcc.Visible = False
               m_bLoaded = True
            End If
            Cursor.Current = Cursors.Arrow
         Else
            ' The box is flipped back with m_bLoaded False so the reversal does not raise the
            ' prompt a second time.
            m_bLoaded = False
            cbYieldMgt.Checked = Not cbYieldMgt.Checked
            m_bLoaded = True
         End If
      End If
   End Sub

   ''' <summary>
   ''' Saves occupancy, then advance days, then CTA. The order matters: a new occupancy row only
   ''' gets its YieldMgtTierID when ApplyChangesTierOcc saves it, and ApplyChangesTierDays copies
   ''' that ID into new day rows. Any exception is shown with its stack trace and the result stays
   ''' False.
   ''' </summary>
   Private Function ApplyChanges() As Boolean
      Cursor.Current = Cursors.WaitCursor
      ApplyChanges = False
      If grdTierOcc.Cols.Count > 0 Then
         Try
            ApplyChangesTierOcc()
            ApplyChangesTierDays()
            ApplyCTAChanges()

            ApplyChanges = True
         Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, "frmSetRatYie.ApplyChanges()")
         Finally
            Cursor.Current = Cursors.Arrow
         End Try
      End If
   End Function

   ''' <summary>
   ''' Writes grdTierOcc row 1 when its dirty flag is set. ID -1 inserts a new row; any other ID
   ''' edits the matching row found through the view. Setting the Boolean result to Nothing leaves
   ''' it False.
   ''' </summary>
   Private Function ApplyChangesTierOcc() As Boolean

      With grdTierOcc
         ApplyChangesTierOcc = Nothing
         If CBool(.Item(1, 11)) Then
            Dim lDR As DataRow
            If CInt(.Item(1, 0)) = -1 Then
               lDR = m_dtYieldMgmtTier.NewRow()
               ' A season ID of 0 or less (no season) and a room type of -1 are stored as nulls.
               If m_SeasonID <= 0 Then
                  lDR.Item("SeasonID") = Convert.DBNull
               Else
                  lDR.Item("SeasonID") = m_SeasonID
               End If
               If m_RTID <> -1 Then
                  lDR.Item("RoomTypeID") = m_RTID
               Else
                  lDR.Item("RoomTypeID") = Convert.DBNull
               End If
               lDR.Item("TierOccPercent1") = CDec(.Item(1, 2))
               lDR.Item("TierOccPercent2") = CDec(.Item(1, 3))
               lDR.Item("TierOccPercent3") = CDec(.Item(1, 4))
               lDR.Item("TierOccPercent4") = CDec(.Item(1, 5))
               lDR.Item("TierOccPercent5") = CDec(.Item(1, 6))
               lDR.Item("TierOccPercent6") = CDec(.Item(1, 7))
               lDR.Item("TierOccPercent7") = CDec(.Item(1, 8))
               lDR.Item("TierOccPercent8") = CDec(.Item(1, 9))
               lDR.Item("TierOccPercent9") = CDec(.Item(1, 10))
               m_dtYieldMgmtTier.Rows.Add(lDR)
               TwoWay.UpdateTable(m_dtYieldMgmtTier)
               m_dtYieldMgmtTier.AcceptChanges()
               ' Reads the key back from the saved row into column 0. The next save then edits
               ' this row instead of inserting again, and ApplyChangesTierDays links new day rows
               ' to it.
               .Item(1, 0) = CInt(lDR.Item("YieldMgtTierID"))
            Else
               m_dvYieldMgmtTier.RowStateFilter = DataViewRowState.CurrentRows
               m_dvYieldMgmtTier.RowFilter = "YieldMgtTierID=" & CInt(.Item(1, 0))
               For Each lDRV As DataRowView In m_dvYieldMgmtTier
                  lDRV.BeginEdit()
                  lDRV.Item("TierOccPercent1") = CDec(.Item(1, 2))
                  lDRV.Item("TierOccPercent2") = CDec(.Item(1, 3))
                  lDRV.Item("TierOccPercent3") = CDec(.Item(1, 4))
                  lDRV.Item("TierOccPercent4") = CDec(.Item(1, 5))
                  lDRV.Item("TierOccPercent5") = CDec(.Item(1, 6))
                  lDRV.Item("TierOccPercent6") = CDec(.Item(1, 7))
                  lDRV.Item("TierOccPercent7") = CDec(.Item(1, 8))
                  lDRV.Item("TierOccPercent8") = CDec(.Item(1, 9))
                  lDRV.Item("TierOccPercent9") = CDec(.Item(1, 10))
                  lDRV.EndEdit()
               Next
            End If
            TwoWay.UpdateTable(m_dtYieldMgmtTier)
            m_dtYieldMgmtTier.AcceptChanges()
            ' Cleared only after the save, so a failure leaves the row flagged for the next
            ' ApplyChanges.
            .Item(1, 11) = False
         End If
      End With
   End Function

   ''' <summary>
   ''' Works through each dirty row. A row whose days value repeats another row's is skipped and
   ''' stays flagged. An empty or -1 column 1 means an insert, saved immediately so its
   ''' YieldAvdDaysID can be read back into column 1. Otherwise the stored row matching both IDs is
   ''' edited, and all such edits are saved in one update after the loop.
   ''' </summary>
   Private Function ApplyChangesTierDays() As Boolean
      Dim lintRow As Integer
      Dim lDR As DataRow
      Dim lblnSaveRateLevels As Boolean = False

      With grdTierDays
         For lintRow = 1 To .Rows.Count - 1
            If CBool(.Item(lintRow, 12)) Then
               'Make sure this is not creating a duplicate row
               Dim lblnSame As Boolean = False
               ' Checks rows 1 through Rows.Count - 2 only, the same range
               ' grdTierDays_RowValidating uses.
               For I As Integer = 1 To .Rows.Count - 2
                  If I <> lintRow AndAlso Val(.Item(I, 2)) = Val(.Item(lintRow, 2)) Then
                     lblnSame = True
                     Exit For
                  End If
               Next
               If Not lblnSame Then
                  If .Item(lintRow, 1) Is Nothing OrElse CInt(.Item(lintRow, 1)) = -1 Then
                     lDR = m_dtYieldAdvDay.NewRow
                     lDR.Item("YieldMgtTierID") = CInt(grdTierOcc.Item(1, 0))
                     lDR.Item("NumDaysAdv") = CInt(.Item(lintRow, 2))
                     lDR.Item("TierLevelID1") = CDec(.Item(lintRow, 3))
                     lDR.Item("TierLevelID2") = CDec(.Item(lintRow, 4))
                     lDR.Item("TierLevelID3") = CDec(.Item(lintRow, 5))
                     lDR.Item("TierLevelID4") = CDec(.Item(lintRow, 6))
                     lDR.Item("TierLevelID5") = CDec(.Item(lintRow, 7))
                     lDR.Item("TierLevelID6") = CDec(.Item(lintRow, 8))
                     lDR.Item("TierLevelID7") = CDec(.Item(lintRow, 9))
                     lDR.Item("TierLevelID8") = CDec(.Item(lintRow, 10))
                     lDR.Item("TierLevelID9") = CDec(.Item(lintRow, 11))
                     m_dtYieldAdvDay.Rows.Add(lDR)
                     TwoWay.UpdateTable(m_dtYieldAdvDay)
                     m_dtYieldAdvDay.AcceptChanges()
                     .Item(lintRow, 1) = CInt(lDR.Item("YieldAvdDaysID"))
                     .Item(lintRow, 12) = False

                  Else
                     m_dvYieldAdvDay.RowStateFilter = DataViewRowState.CurrentRows
                     ' Filters on both keys so a row belonging to another tier record is never
                     ' edited.
                     m_dvYieldAdvDay.RowFilter = "YieldAvdDaysID=" & CStr(.Item(lintRow, 1)) & " AND YieldMgtTierID = " & CStr(grdTierOcc.Item(1, 0))
                     For Each lDRV As DataRowView In m_dvYieldAdvDay
                        lDRV.BeginEdit()
                        lDRV.Item("NumDaysAdv") = CInt(.Item(lintRow, 2))
                        lDRV.Item("TierLevelID1") = CInt(.Item(lintRow, 3))
                        lDRV.Item("TierLevelID2") = CInt(.Item(lintRow, 4))
                        lDRV.Item("TierLevelID3") = CInt(.Item(lintRow, 5))
                        lDRV.Item("TierLevelID4") = CInt(.Item(lintRow, 6))
                        lDRV.Item("TierLevelID5") = CInt(.Item(lintRow, 7))
                        lDRV.Item("TierLevelID6") = CInt(.Item(lintRow, 8))
                        lDRV.Item("TierLevelID7") = CInt(.Item(lintRow, 9))
                        lDRV.Item("TierLevelID8") = CInt(.Item(lintRow, 10))
                        lDRV.Item("TierLevelID9") = CInt(.Item(lintRow, 11))
                        lDRV.EndEdit()
                        lblnSaveRateLevels = True
                     Next
                     .Item(lintRow, 12) = False
                  End If
               End If
            End If
         Next
         ' Only edits are batched here; inserts were already saved one by one above.
         If lblnSaveRateLevels Then
            TwoWay.UpdateTable(m_dtYieldAdvDay)
            m_dtYieldAdvDay.AcceptChanges()
         End If
      End With

   End Function

   ''' <summary>
   ''' For each flagged rate-level row, finds the stored advance-day row through the YieldAvdDaysID
   ''' at the same row index of grdTierDays, since both grids list the same records in the same
   ''' order. Each level cell becomes two flags: 2 sets RateLevelOpenN, 1 sets RateLevelCloseN, and
   ''' any other value clears both. For example, column 5 holding 1 closes level 3.
   ''' </summary>
   Private Function ApplyChangesRateLevelStatus() As Boolean
      Dim lintRow As Integer
      Dim lblnSaveRateLevels As Boolean = False
      With grdRateLevelOpenClose
         For lintRow = 1 To .Rows.Count - 1
            If CBool(.Item(lintRow, 12)) Then
               'Status (Open/Close) code here
               m_dvYieldAdvDay.RowStateFilter = DataViewRowState.CurrentRows
               m_dvYieldAdvDay.RowFilter = "YieldAvdDaysID=" & CStr(grdTierDays.Item(lintRow, 1)) & " AND YieldMgtTierID = " & CStr(grdTierOcc.Item(1, 0))
               For Each lDRV As DataRowView In m_dvYieldAdvDay
                  lDRV.BeginEdit()
                  lDRV.Item("NumDaysAdv") = CInt(.Item(lintRow, 2))
                  lDRV.Item("RateLevelOpen1") = (CInt(.Item(lintRow, 3)) = 2)
                  lDRV.Item("RateLevelOpen2") = (CInt(.Item(lintRow, 4)) = 2)
                  lDRV.Item("RateLevelOpen3") = (CInt(.Item(lintRow, 5)) = 2)
                  lDRV.Item("RateLevelOpen4") = (CInt(.Item(lintRow, 6)) = 2)
                  lDRV.Item("RateLevelOpen5") = (CInt(.Item(lintRow, 7)) = 2)
                  lDRV.Item("RateLevelOpen6") = (CInt(.Item(lintRow, 8)) = 2)
                  lDRV.Item("RateLevelOpen7") = (CInt(.Item(lintRow, 9)) = 2)
                  lDRV.Item("RateLevelOpen8") = (CInt(.Item(lintRow, 10)) = 2)
                  lDRV.Item("RateLevelOpen9") = (CInt(.Item(lintRow, 11)) = 2)
                  lDRV.Item("RateLevelClose1") = (CInt(.Item(lintRow, 3)) = 1)
                  lDRV.Item("RateLevelClose2") = (CInt(.Item(lintRow, 4)) = 1)
                  lDRV.Item("RateLevelClose3") = (CInt(.Item(lintRow, 5)) = 1)
                  lDRV.Item("RateLevelClose4") = (CInt(.Item(lintRow, 6)) = 1)
                  lDRV.Item("RateLevelClose5") = (CInt(.Item(lintRow, 7)) = 1)
                  lDRV.Item("RateLevelClose6") = (CInt(.Item(lintRow, 8)) = 1)
                  lDRV.Item("RateLevelClose7") = (CInt(.Item(lintRow, 9)) = 1)
                  lDRV.Item("RateLevelClose8") = (CInt(.Item(lintRow, 10)) = 1)
                  lDRV.Item("RateLevelClose9") = (CInt(.Item(lintRow, 11)) = 1)

                  lDRV.EndEdit()
                  lblnSaveRateLevels = True
               Next
               .Item(lintRow, 12) = False

            End If

         Next
         ' One save covers every edited row; when no row matched, nothing is written.
         If lblnSaveRateLevels Then
            TwoWay.UpdateTable(m_dtYieldAdvDay)
            m_dtYieldAdvDay.AcceptChanges()

         End If
      End With
   End Function

   ''' <summary>
   ''' Writes the text boxes and day combo into the single CTA row, creating it with
   ''' YieldCTAConfigID 1 when the table is empty, and saves it through RevMan.SaveCTAConfig. The
   ''' day flags follow the combo index one-hot, e.g. index 2 sets only CTADowTue, and index -1
   ''' clears all seven. CDec and CInt throw on non-numeric text, which ApplyChanges then reports.
   ''' </summary>
   Private Sub ApplyCTAChanges()

      Dim ldr As DataRow

      If m_dtYieldCTAConfig.Rows.Count = 0 Then
         ldr = m_dtYieldCTAConfig.NewRow
         ldr.Item("YieldCTAConfigID") = 1
      Else
         ldr = m_dtYieldCTAConfig.Rows(0)
      End If

      ldr.BeginEdit()
      ldr.Item("CTAOccPer") = CDec(txtOccupancyPercent.Text)
      ldr.Item("CTANumDaysAdv") = CInt(txtDaysInAdvance.Text)
      ldr.Item("CTADowSun") = (cboDayOfWeek.SelectedIndex = 0)
      ldr.Item("CTADowMon") = (cboDayOfWeek.SelectedIndex = 1)
      ldr.Item("CTADowTue") = (cboDayOfWeek.SelectedIndex = 2)
      ldr.Item("CTADowWed") = (cboDayOfWeek.SelectedIndex = 3)
      ldr.Item("CTADowThu") = (cboDayOfWeek.SelectedIndex = 4)
      ldr.Item("CTADowFri") = (cboDayOfWeek.SelectedIndex = 5)
      ldr.Item("CTADowSat") = (cboDayOfWeek.SelectedIndex = 6)
      ldr.EndEdit()

      ' A new row is added only after its fields are set; an existing row is edited in place.
      If m_dtYieldCTAConfig.Rows.Count = 0 Then
         m_dtYieldCTAConfig.Rows.Add(ldr)
      End If

      RevMan.SaveCTAConfig(m_dtYieldCTAConfig)

   End Sub


   ''' <summary>
   ''' Saves pending edits on close; a failure is shown by ApplyChanges but does not cancel the
   ''' close.
   ''' </summary>
   Private Sub frmSetRatYie_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
      ApplyChanges()
   End Sub

   ''' <summary>
   ''' Once loaded, moves below row 1 are cancelled. Row 1 is the only row ApplyChangesTierOcc saves
   ''' and the only one SetupgrdTierDays reads for headers and the tier ID.
   ''' </summary>
   Private Sub grdTierOcc_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdTierOcc.AfterRowColChange
      If m_bLoaded AndAlso e.NewRange.r1 > 1 Then
         'Forces only having one Tier Occupancy record showing at a time
         e.Cancel = True
      End If
   End Sub

   ''' <summary>
   ''' Saves TotalOcc at once; cbTotalOcc is hidden whenever room types are in use.
   ''' </summary>
   Private Sub cbTotalOcc_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbTotalOcc.CheckedChanged
      If m_bLoaded Then
         Cursor.Current = Cursors.WaitCursor

         m_dtSystemParam.Rows(0)("TotalOcc") = cbTotalOcc.Checked
         TwoWay.UpdateTable(m_dtSystemParam)
         m_dtSystemParam.AcceptChanges()

         Cursor.Current = Cursors.Arrow
      End If
   End Sub

   ''' <summary>
   ''' Clicking a level cell in columns 3 to 11 opens the level picker for the advance-day row in
   ''' column 1, at level column - 2 (column 5 is level 3). On OK with changes, it saves them
   ''' through RevMan right away, not through ApplyChanges. It then sets the cell to "Complete" or
   ''' blank according to RevMan.IsComplete. Clicks on the header or other columns are ignored.
   ''' </summary>
   Private Sub grdRateLevelOpenClose_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdRateLevelOpenClose.MouseClick
      Dim lhti As HitTestInfo
      Dim lrltocData As List(Of RateLevelToOpenClose)
      lhti = grdRateLevelOpenClose.HitTest(e.Location)
      If lhti.Row >= 1 AndAlso lhti.Column >= 3 AndAlso lhti.Column <= 11 Then
         lrltocData = RevMan.GetRateLevelsForGrid(CInt(grdRateLevelOpenClose.GetData(lhti.Row, 1)), lhti.Column - 2)
         Dim lfrmSetRateLevels As New frmRevSelectRateLevels(lrltocData)
         If lfrmSetRateLevels.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If RevMan.HasBeenModified(lfrmSetRateLevels.RateLevelsToOpenClose) Then
               RevMan.SetRateLevelsFromGrid(CInt(grdRateLevelOpenClose.GetData(lhti.Row, 1)), lhti.Column - 2, lfrmSetRateLevels.RateLevelsToOpenClose)
               If RevMan.IsComplete(lfrmSetRateLevels.RateLevelsToOpenClose) Then
                  grdRateLevelOpenClose.Item(lhti.Row, lhti.Column) = "Complete"
               Else
                  grdRateLevelOpenClose.Item(lhti.Row, lhti.Column) = ""
               End If
            End If
         End If
      End If
   End Sub

   Private Sub grdRateLevelOpenClose_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles grdRateLevelOpenClose.MouseMove
      ' AndAlso binds tighter than OrElse, so this passes when the pointer reaches a new data row,
      ' or a level column different from the last one. Either way the hovered cell is recorded and
      ' the tooltip is reset.
      If grdRateLevelOpenClose.MouseRow >= 1 AndAlso grdRateLevelOpenClose.MouseRow <> mintMouseRow OrElse grdRateLevelOpenClose.MouseCol >= 3 AndAlso grdRateLevelOpenClose.MouseCol <= 11 AndAlso grdRateLevelOpenClose.MouseCol <> mintMouseCol Then
         Dim lstrToolTip As String
         mintMouseRow = grdRateLevelOpenClose.MouseRow
         mintMouseCol = grdRateLevelOpenClose.MouseCol
         If mintMouseRow >= 1 AndAlso mintMouseCol >= 3 AndAlso mintMouseCol <= 11 Then
            ' Tooltip text comes from RevMan for this row's YieldAvdDaysID and level (column - 2);
            ' outside the level cells it is set to empty.
            lstrToolTip = RevMan.GetRateLevelsToolTip(CInt(grdRateLevelOpenClose.GetData(mintMouseRow, 1)), mintMouseCol - 2)
         Else
            lstrToolTip = ""
         End If
         mttToolTip.SetToolTip(grdRateLevelOpenClose, lstrToolTip)
      End If
   End Sub

   ''' <summary>
   ''' MouseClick uses HitTest rather than the selection, so the dialog still opens while selection
   ''' stays blocked.
   ''' </summary>
   Private Sub grdRateLevelOpenClose_BeforeSelChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdRateLevelOpenClose.BeforeSelChange
      ' Disallow selecting anything in the grid
      e.Cancel = True
   End Sub

   ''' <summary>
   ''' Runs after Validating has accepted the text. A value of zero or less clears the days and the
   ''' day checkboxes. For example, "-5" passes Validating (numeric and not over 100) and is reset
   ''' here to 0.00.
   ''' </summary>
   Private Sub txtOccupancyPercent_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOccupancyPercent.Validated
      If txtOccupancyPercent.Text = "" OrElse Not IsNumeric(txtOccupancyPercent.Text) OrElse CDec(txtOccupancyPercent.Text) <= Decimal.Zero Then
         txtOccupancyPercent.Text = Decimal.Zero.ToString("#0.00")
         txtDaysInAdvance.Text = 0.ToString("##0")
         cbSun.Checked = False
         cbMon.Checked = False
         cbTue.Checked = False
         cbWed.Checked = False
         cbThu.Checked = False
         cbFri.Checked = False
         cbSat.Checked = False
      End If
   End Sub

   ''' <summary>
   ''' Calls RevMan.OTAInsight directly; nothing on the form is read or saved.
   ''' </summary>
   Private Sub btnTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTest.Click
      BelroVan.Business.RevMan.OTAInsight()
   End Sub

   ''' <summary>
   ''' Writes the reverse of the mapping in Load: index 0 clears both flags, 1 sets only
   ''' IncludeNotPickedUp, and 2 sets only IncludeRmTaxAll. Both are saved at once.
   ''' </summary>
   Private Sub cboGroupOptions_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboGroupOptions.SelectedIndexChanged
      If m_bLoaded Then
         Cursor.Current = Cursors.WaitCursor

         Select Case cboGroupOptions.SelectedIndex
            Case 0
               m_dtSystemParam.Rows(0)("IncludeNotPickedUp") = False
               m_dtSystemParam.Rows(0)("IncludeRmTaxAll") = False
            Case 1
               m_dtSystemParam.Rows(0)("IncludeNotPickedUp") = True
               m_dtSystemParam.Rows(0)("IncludeRmTaxAll") = False
            Case 2
               m_dtSystemParam.Rows(0)("IncludeNotPickedUp") = False
               m_dtSystemParam.Rows(0)("IncludeRmTaxAll") = True
         End Select
         TwoWay.UpdateTable(m_dtSystemParam)
         m_dtSystemParam.AcceptChanges()

         Cursor.Current = Cursors.Arrow
      End If

   End Sub

   ''' <summary>
   ''' Blank text becomes 0.00 quietly. Non-numeric text or a value over 100 is reset to 0.00, shows
   ''' the message and cancels, so focus stays in the box. Exactly 100 is accepted.
   ''' </summary>
   Private Sub txtOccupancyPercent_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtOccupancyPercent.Validating
      If String.IsNullOrWhiteSpace(txtOccupancyPercent.Text) Then
         txtOccupancyPercent.Text = "0.00"
      ElseIf Not IsNumeric(txtOccupancyPercent.Text) OrElse CDec(txtOccupancyPercent.Text) > 100 Then
         txtOccupancyPercent.Text = "0.00"
         MsgBox(m_sMsg_Occupancy_cannot_be_greater)
         e.Cancel = True
      End If
   End Sub

   ''' <summary>
   ''' Blank or non-numeric text is replaced before ApplyCTAChanges converts it; CInt reads the
   ''' replacement "0.00" as 0.
   ''' </summary>
   Private Sub txtDaysInAdvance_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDaysInAdvance.Validating
      If String.IsNullOrWhiteSpace(txtDaysInAdvance.Text) OrElse Not IsNumeric(txtDaysInAdvance.Text) Then
         txtDaysInAdvance.Text = "0.00"
      End If

   End Sub

   ''' <summary>
   ''' Only tab index 1, Rate Level Open/Close, triggers this. Rebuilding from SetupgrdTierOcc
   ''' reloads the advance-day records, so rows inserted by the save above appear with their stored
   ''' YieldAvdDaysID, which MouseClick and MouseMove need.
   ''' </summary>
   Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl1.SelectedIndexChanged
      If TabControl1.SelectedIndex = 1 Then
         ' Flush all the changes in the form before the grids are rebuilt,
         ' so that edits made in a grid that still has the focus are not lost
         ApplyChanges()
         SetupgrdTierOcc()
      End If
   End Sub

    Enum eCmdType
      PCLOSE
      POPEN
      POVERALL
      PSPECIFIC
      PGUARANTEE
      PRATE
      PSTATUS
   End Enum


#End Region

End Class
