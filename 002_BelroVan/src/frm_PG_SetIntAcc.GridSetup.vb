' SetupPegasusGrids resets three FlexGrid controls on this form to a single header row and
' configures them: grdGRRT, grdGRAlloc and grdSeasons. For each grid it sets which columns are
' hidden or editable, their widths, alignment and header captions, and for grdGRAlloc the column
' data types. Only grdSeasons receives data rows here, one per row of mdtSeasons. Nullable code
' IDs become -1, and each code is also copied into a hidden column. bFormLoaded stays False from
' the start of the method until the last grid is filled, so code that checks the flag can tell the
' grids are still being built.
Imports System.ComponentModel
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports BelroVan.Controls

Partial Public Class frm_PG_SetIntAcc
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated Methods "

#Region "Loader"
    ''' <summary>
    ''' Works through the grids in a fixed order: clear, column flags, PaintGrid, widths, alignment,
    ''' captions, then data. grdGRRT and grdGRAlloc end with only their header row, and grdSeasons
    ''' ends with the header plus one row per season.
    ''' </summary>
    Public Sub SetupPegasusGrids()
        Dim dt As New DataTable
        Me.bFormLoaded = False  'set to false while grid is loading
        '------------------------------------------------
        ' GRID: GRR-T
        '------------------------------------------------
        Me.grdGRRT.Clear()
        ' Row 0 is the fixed header row, so setting the count to 1 drops every data row left from
        ' an earlier load.
        Me.grdGRRT.Rows.Count = 1
        ' Column 0 is hidden and read-only in all three grids, and in grdSeasons it holds
        ' PG_SeasonID.
        Me.grdGRRT.Cols(0).AllowEditing = False
        Me.grdGRRT.Cols(0).Visible = False
        Me.grdGRRT.Cols(1).AllowEditing = False
        Me.grdGRRT.Cols(2).Visible = True
        Me.grdGRRT.Cols(2).AllowEditing = False
        Me.grdGRRT.Cols(3).Visible = True
        ' Column 3 is the only column in this grid that the user can edit.
        Me.grdGRRT.Cols(3).AllowEditing = True

        Me.grdGRRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdGRRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdGRRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter


        Me.grdGRRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        Me.grdGRRT.Cols(2).TextAlign = TextAlignEnum.RightCenter
        Me.grdGRRT.Cols(3).TextAlign = TextAlignEnum.RightCenter
        ' Runs over rows 0 to 1 and every column from 0 to Cols.Count - 1, so the range grows with
        ' the grid's column count.
        Call PaintGrid(grdGRRT, 0, 1, 0, Me.grdGRRT.Cols.Count - 1, -1, -1, -1, -1)

        Me.grdGRRT.Cols(1).Width = 64
        Me.grdGRRT.Cols(2).Width = 64
        Me.grdGRRT.Cols(3).Width = 64


        ' Header captions go into row 0 at columns 1 to 3, matching the three columns sized above.
        Me.grdGRRT(0, 1) = m_sMsg_5_UC_VM_RT
        Me.grdGRRT(0, 2) = m_sMsg_5_UC_N_RMS
        Me.grdGRRT(0, 3) = m_sMsg_7_UC_N_CLOSE
        Me.grdGRRT.AllowSorting = AllowSortingEnum.SingleColumn
        Me.grdGRRT.ShowSortPosition = CType(3, ShowSortPositionEnum)

        '------------------------------------------------
        ' GRID: GR Alloc
        '------------------------------------------------

        Me.grdGRAlloc.Clear()
        ' Same reset as grdGRRT: only the header row is left.
        Me.grdGRAlloc.Rows.Count = 1
        Me.grdGRAlloc.Cols(0).AllowEditing = False
        ' Column 1 is typed Boolean further down, so this editable column shows as a check box.
        Me.grdGRAlloc.Cols(1).AllowEditing = True
        Me.grdGRAlloc.Cols(2).AllowEditing = False
        Me.grdGRAlloc.Cols(3).AllowEditing = False
        Me.grdGRAlloc.Cols(4).AllowEditing = True
        Me.grdGRAlloc.Cols(5).AllowEditing = True
        Me.grdGRAlloc.Cols(6).AllowEditing = True
        Me.grdGRAlloc.Cols(7).AllowEditing = True
        Me.grdGRAlloc.Cols(8).AllowEditing = True
        ' Columns 0 and 9 to 11 are hidden but still typed below: 9 and 10 as Boolean, 11 as
        ' Int32.
        Me.grdGRAlloc.Cols(0).Visible = False
        Me.grdGRAlloc.Cols(9).Visible = False
        Me.grdGRAlloc.Cols(10).Visible = False
        Me.grdGRAlloc.Cols(11).Visible = False

        Call PaintGrid(grdGRAlloc, 0, 1, 0, Me.grdGRAlloc.Cols.Count - 1, -1, -1, -1, -1)

        Me.grdGRAlloc.Cols(1).Width = 64
        Me.grdGRAlloc.Cols(2).Width = 82
        Me.grdGRAlloc.Cols(3).Width = 88
        Me.grdGRAlloc.Cols(4).Width = 88
        Me.grdGRAlloc.Cols(5).Width = 88
        Me.grdGRAlloc.Cols(6).Width = 73
        Me.grdGRAlloc.Cols(7).Width = 73
        Me.grdGRAlloc.Cols(8).Width = 70

        Me.grdGRAlloc.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdGRAlloc.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdGRAlloc.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdGRAlloc.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdGRAlloc.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdGRAlloc.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdGRAlloc.Cols(7).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdGRAlloc.Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter

        Me.grdGRAlloc.Cols(1).TextAlign = TextAlignEnum.RightCenter
        Me.grdGRAlloc.Cols(2).TextAlign = TextAlignEnum.RightCenter
        Me.grdGRAlloc.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        Me.grdGRAlloc.Cols(4).TextAlign = TextAlignEnum.CenterCenter
        Me.grdGRAlloc.Cols(5).TextAlign = TextAlignEnum.CenterCenter
        Me.grdGRAlloc.Cols(6).TextAlign = TextAlignEnum.CenterCenter
        Me.grdGRAlloc.Cols(7).TextAlign = TextAlignEnum.CenterCenter
        Me.grdGRAlloc.Cols(8).TextAlign = TextAlignEnum.RightCenter

        Me.grdGRAlloc(0, 1) = m_sMsg_5_UC_ALLOW
        Me.grdGRAlloc(0, 2) = m_sMsg_7_UC_PLAN_CD
        Me.grdGRAlloc(0, 3) = m_sMsg_7_UC_VM_DISC
        Me.grdGRAlloc(0, 4) = m_sMsg_7_UC_WD_CONF
        Me.grdGRAlloc(0, 5) = m_sMsg_7_UC_WE_CONF
        Me.grdGRAlloc(0, 6) = m_sMsg_6_UC_WD_CXL
        Me.grdGRAlloc(0, 7) = m_sMsg_6_UC_WE_CXL
        Me.grdGRAlloc(0, 8) = m_sMsg_7_UC_N_ALLOC
        Me.grdGRAlloc.Cols(1).DataType = GetType(Boolean)
        Me.grdGRAlloc.Cols(1).DataType = GetType(Boolean)
        Me.grdGRAlloc.Cols(1).DataType = GetType(Boolean)
        Me.grdGRAlloc.Cols(2).DataType = GetType(String)
        Me.grdGRAlloc.Cols(3).DataType = GetType(String)
        ' With columns 4 to 8 typed Int32, the grid parses whatever the user types into them as
        ' integers.
        Me.grdGRAlloc.Cols(4).DataType = GetType(Int32)
        Me.grdGRAlloc.Cols(5).DataType = GetType(Int32)
        Me.grdGRAlloc.Cols(6).DataType = GetType(Int32)
        Me.grdGRAlloc.Cols(7).DataType = GetType(Int32)
        Me.grdGRAlloc.Cols(8).DataType = GetType(Int32)
        Me.grdGRAlloc.Cols(9).DataType = GetType(Boolean)
        Me.grdGRAlloc.Cols(10).DataType = GetType(Boolean)
        Me.grdGRAlloc.Cols(11).DataType = GetType(Int32)

        ' Sets an ascending sort on column 2, the plan-code column by its header caption.
        Me.grdGRAlloc.Sort(SortFlags.Ascending, 2)

        '------------------------------------------------
        ' GRID: Seasons
        '------------------------------------------------
        Me.grdSeasons.Clear()
        ' Starts with the header row only, and the loop adds one row per season. Data rows are 1
        ' to n, with no empty row after them.
        Me.grdSeasons.Rows.Count = 1
        ' Columns 0 and 10 to 15 are hidden and read-only. Column 11 holds VMSeasonID, and columns
        ' 12 to 15 hold copies of the code IDs shown in columns 5 to 8.
        Me.grdSeasons.Cols(0).AllowEditing = False
        Me.grdSeasons.Cols(0).Visible = False
        Me.grdSeasons.Cols(10).AllowEditing = False
        Me.grdSeasons.Cols(10).Visible = False
        Me.grdSeasons.Cols(11).AllowEditing = False
        Me.grdSeasons.Cols(11).Visible = False

        ' The start and end dates in columns 1 and 2 are shown but can't be edited.
        Me.grdSeasons.Cols(1).AllowEditing = False
        Me.grdSeasons.Cols(2).AllowEditing = False
        Me.grdSeasons.Cols(12).AllowEditing = False
        Me.grdSeasons.Cols(12).Visible = False
        Me.grdSeasons.Cols(13).AllowEditing = False
        Me.grdSeasons.Cols(13).Visible = False
        Me.grdSeasons.Cols(14).AllowEditing = False
        Me.grdSeasons.Cols(14).Visible = False
        Me.grdSeasons.Cols(15).AllowEditing = False
        Me.grdSeasons.Cols(15).Visible = False

        Call PaintGrid(grdSeasons, 0, 1, 0, Me.grdSeasons.Cols.Count - 1, -1, -1, -1, -1)

        Me.grdSeasons.Cols(1).Width = 110
        Me.grdSeasons.Cols(2).Width = 110
        Me.grdSeasons.Cols(3).Width = 92
        Me.grdSeasons.Cols(4).Width = 92
        Me.grdSeasons.Cols(5).Width = 105
        Me.grdSeasons.Cols(6).Width = 105
        Me.grdSeasons.Cols(7).Width = 80
        Me.grdSeasons.Cols(8).Width = 80
        Me.grdSeasons.Cols(9).Width = 80

        Me.grdSeasons.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdSeasons.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdSeasons.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdSeasons.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdSeasons.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdSeasons.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdSeasons.Cols(7).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdSeasons.Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdSeasons.Cols(9).TextAlignFixed = TextAlignEnum.CenterCenter

        Me.grdSeasons.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        Me.grdSeasons.Cols(2).TextAlign = TextAlignEnum.LeftCenter
        Me.grdSeasons.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        Me.grdSeasons.Cols(4).TextAlign = TextAlignEnum.CenterCenter
        Me.grdSeasons.Cols(5).TextAlign = TextAlignEnum.CenterCenter
        Me.grdSeasons.Cols(6).TextAlign = TextAlignEnum.CenterCenter
        Me.grdSeasons.Cols(7).TextAlign = TextAlignEnum.CenterCenter
        Me.grdSeasons.Cols(8).TextAlign = TextAlignEnum.CenterCenter
        Me.grdSeasons.Cols(9).TextAlign = TextAlignEnum.CenterCenter

        ' Both date columns use the business layer's short date format, so they display like dates
        ' elsewhere in the program.
        Me.grdSeasons.Cols(1).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
        Me.grdSeasons.Cols(2).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat

        Me.grdSeasons(0, 1) = m_sMsg_10_UC_START_DATE
        Me.grdSeasons(0, 2) = m_sMsg_8_UC_END_DATE
        Me.grdSeasons(0, 3) = m_sMsg_9_UC_TIER_TYPE
        Me.grdSeasons(0, 4) = m_sMsg_10_UC_TIER_LEVEL
        Me.grdSeasons(0, 5) = m_sMsg_10_UC_WD_CONFIRM
        Me.grdSeasons(0, 6) = m_sMsg_10_UC_WE_CONFIRM
        Me.grdSeasons(0, 7) = m_sMsg_6_UC_WD_CXL
        Me.grdSeasons(0, 8) = m_sMsg_6_UC_WE_CXL
        Me.grdSeasons(0, 9) = m_sMsg_6_UC_REOPEN
        ' Keeps the header captions from being edited even in columns where editing is allowed.
        Me.grdSeasons.Rows(0).AllowEditing = False
        ' An empty mdtSeasons leaves just the header.
        For i As Integer = 0 To Me.mdtSeasons.Rows.Count - 1
            Me.grdSeasons.Rows.Add()
            ' Grid row i + 1 holds table row i, because grid row 0 is the header. For example,
            ' mdtSeasons row 0 lands in grid row 1.
            Me.grdSeasons(i + 1, 0) = Me.mdtSeasons.Rows(i).Item("PG_SeasonID")
            Me.grdSeasons(i + 1, 1) = Me.mdtSeasons.Rows(i).Item("StartDate")
            Me.grdSeasons(i + 1, 2) = Me.mdtSeasons.Rows(i).Item("EndDate")
            ' Column 3 marks whether the season has a tier level, and column 4 holds the level. A
            ' DBNull TierLevelID gives 1 and 0. A TierLevelID of 5 gives 0 and 5.
            If (Me.mdtSeasons.Rows(i).Item("TierLevelID")) Is System.Convert.DBNull Then
                Me.grdSeasons(i + 1, 3) = 1
                Me.grdSeasons(i + 1, 4) = 0
            Else
                Me.grdSeasons(i + 1, 3) = 0
                Me.grdSeasons(i + 1, 4) = CType(Me.mdtSeasons.Rows(i).Item("TierLevelID"), Integer)
            End If
            ' Each confirm or cancel code is written twice: into a visible column and into a
            ' hidden copy. The pairs are 5 and 12, 6 and 13, 7 and 14, 8 and 15. A DBNull code
            ' becomes -1 in both, and a code of 7 becomes 7 in both.
            If Not (Me.mdtSeasons.Rows(i).Item("WD_ConfirmCodeID")) Is System.Convert.DBNull Then
                Me.grdSeasons(i + 1, 5) = Me.mdtSeasons.Rows(i).Item("WD_ConfirmCodeID")
                Me.grdSeasons(i + 1, 12) = Me.mdtSeasons.Rows(i).Item("WD_ConfirmCodeID")
            Else
                Me.grdSeasons(i + 1, 5) = -1
                Me.grdSeasons(i + 1, 12) = -1
            End If
            ' The weekend confirm code uses columns 6 and 13, with the same -1 rule for DBNull.
            If Not (Me.mdtSeasons.Rows(i).Item("WE_ConfirmCodeID")) Is System.Convert.DBNull Then
                Me.grdSeasons(i + 1, 6) = Me.mdtSeasons.Rows(i).Item("WE_ConfirmCodeID")
                Me.grdSeasons(i + 1, 13) = Me.mdtSeasons.Rows(i).Item("WE_ConfirmCodeID")
            Else
                Me.grdSeasons(i + 1, 6) = -1
                Me.grdSeasons(i + 1, 13) = -1
            End If
            ' The weekday cancel code uses columns 7 and 14, with the same -1 rule.
            If Not (Me.mdtSeasons.Rows(i).Item("WD_CXLCodeID")) Is System.Convert.DBNull Then
                Me.grdSeasons(i + 1, 7) = Me.mdtSeasons.Rows(i).Item("WD_CXLCodeID")
                Me.grdSeasons(i + 1, 14) = Me.mdtSeasons.Rows(i).Item("WD_CXLCodeID")
            Else
                Me.grdSeasons(i + 1, 7) = -1
                Me.grdSeasons(i + 1, 14) = -1
            End If

            ' The weekend cancel code uses columns 8 and 15, with the same -1 rule.
            If Not (Me.mdtSeasons.Rows(i).Item("WE_CXLCodeID")) Is System.Convert.DBNull Then
                Me.grdSeasons(i + 1, 8) = Me.mdtSeasons.Rows(i).Item("WE_CXLCodeID")
                Me.grdSeasons(i + 1, 15) = Me.mdtSeasons.Rows(i).Item("WE_CXLCodeID")
            Else
                Me.grdSeasons(i + 1, 8) = -1
                Me.grdSeasons(i + 1, 15) = -1
            End If

            ' Any nonzero Reopen value becomes 1, so a stored 2 shows as 1. Unlike the code
            ' columns, there is no DBNull check here, and CType throws InvalidCastException on a
            ' DBNull value.
            If CType(Me.mdtSeasons.Rows(i).Item("Reopen"), Integer) <> 0 Then
                Me.grdSeasons(i + 1, 9) = 1
            Else
                Me.grdSeasons(i + 1, 9) = 0
            End If
            ' Column 10 starts False for every loaded row.
            Me.grdSeasons(i + 1, 10) = False
            ' VMSeasonID goes into hidden column 11 as an Integer, and like Reopen it is converted
            ' without a DBNull check.
            Me.grdSeasons(i + 1, 11) = CType(Me.mdtSeasons.Rows(i).Item("VMSeasonID"), Integer)

        Next i

        Me.bFormLoaded = True       'set to TRUE when grids is done loading, so grid events will be  processed after this

    End Sub

#End Region

#End Region


End Class
