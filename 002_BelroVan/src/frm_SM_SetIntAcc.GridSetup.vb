' Prepares three C1FlexGrid grids on the form. grdGRRT and grdGRAlloc are cut back to their header
' row and given column visibility, editing rights, widths, alignment, captions and data types.
' grdSeasons gets the same treatment and is then filled with one row per row of mdtSeasons.
' bFormLoaded is false for the whole run and becomes true only after the last season row is
' written, so an exception part way through leaves it false.
#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

#Region " Imports Statements "

Imports C1.Win.C1FlexGrid
Imports VM.Shared.Utilities
Imports VM.Shared.Constants
Imports BelroVan.Business
Imports VM.Shared.DataAccess
Imports VM.Shared.BusinessLayerBase
Imports VM.Business.BusinessLayer
Imports VM.Shared.Services.Exceptions
Imports C1.Win.C1FlexGrid.Classic
Imports VM.Shared.Contracts
Imports VM.Shared.Contracts.Core
Imports VM.Shared.Contracts.Core.Base
Imports VM.Shared.Contracts.Core.Services
Imports VM.Shared.Contracts.Core.Models
Imports VM.Shared.Contracts.Core.Requests.Base
Imports VM.Shared.Contracts.Core.Requests.SVVM
Imports VM.Shared.Contracts.Core.Responses.Base
Imports VM.Shared.Contracts.Core.Responses.SVVM
Imports VM.Shared.Contracts.Core.Responses.Shared
Imports VM.Shared.Contracts.Core.Enumerations.SVVM
Imports VM.Business.Exceptions
Imports VM.Services
Imports VM.Services.Exceptions
Imports VM.Services.Enumerations
Imports VM.Services.Contracts
Imports VM.Services.Contracts.Requests
Imports VM.Services.Contracts.Responses
Imports VM.Services.Contracts.Responses.Shared

#End Region

Partial Public Class frm_SM_SetIntAcc
    Inherits System.Windows.Forms.Form

#Region " Methods "

#Region " Private Methods "

#Region " Population Methods "

    ''' <summary>
    ''' Lays out the three grids in a fixed order: grdGRRT, then grdGRAlloc, then grdSeasons. Only
    ''' grdSeasons receives data here; the other two are left with just their header row.
    ''' </summary>
    Public Sub SetupSiteMinderGrids()
        Dim ldtEnrolled As New DataTable

        ' The flag stays false until the final line of the method, so code that reads it sees the
        ' form as not yet loaded while the grids are being rebuilt.
        bFormLoaded = False

        ' Clear the Site Minder Grids
        '----------------------------
        grdGRRT.Clear()
        ' After Clear, setting Rows.Count to 1 drops every data row and keeps only row 0, which
        ' receives the captions below.
        grdGRRT.Rows.Count = 1
        grdGRRT.Cols(0).AllowEditing = False
        ' Column 0 is hidden and read-only in all three grids; in grdSeasons it holds SM_SeasonID.
        grdGRRT.Cols(0).Visible = False
        grdGRRT.Cols(1).AllowEditing = False

        grdGRRT.Cols(2).Visible = True
        grdGRRT.Cols(2).AllowEditing = False

        grdGRRT.Cols(3).Visible = True
        ' Column 3 is the only editable column in grdGRRT; columns 1 and 2 are display-only.
        grdGRRT.Cols(3).AllowEditing = True

        ' TextAlignFixed sets the alignment of the fixed header cell, while TextAlign further down
        ' sets it for the data cells in the same column.
        grdGRRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter

        grdGRRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdGRRT.Cols(2).TextAlign = TextAlignEnum.RightCenter
        grdGRRT.Cols(3).TextAlign = TextAlignEnum.RightCenter

        ' PaintGrid receives the grid, 0, 1, 0, the last column index and four -1 values; with
        ' four columns, Cols.Count - 1 gives 3. The same call pattern is used for each grid, after
        ' visibility is set and before widths.
        PaintGrid(grdGRRT, 0, 1, 0, grdGRRT.Cols.Count - 1, -1, -1, -1, -1)

        grdGRRT.Cols(1).Width = 64
        grdGRRT.Cols(2).Width = 64
        grdGRRT.Cols(3).Width = 64

        ' Row 0 is the header row, so each caption goes into row index 0 at the matching column
        ' index.
        grdGRRT(0, 1) = m_sMsg_5_UC_VM_RT
        grdGRRT(0, 2) = m_sMsg_5_UC_N_RMS
        grdGRRT(0, 3) = m_sMsg_7_UC_N_CLOSE

        ' Users can sort by one column at a time.
        grdGRRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdGRRT.ShowSortPosition = ShowSortPositionEnum.Both

        ' Clear the Site Minder Grids
        '-----------------------------
        grdGRAlloc.Clear()
        grdGRAlloc.Rows.Count = 1
        grdGRAlloc.Cols(0).AllowEditing = False
        ' In grdGRAlloc, column 1 and columns 4 to 8 are editable, while columns 2 and 3 are
        ' read-only.
        grdGRAlloc.Cols(1).AllowEditing = True
        grdGRAlloc.Cols(2).AllowEditing = False
        grdGRAlloc.Cols(3).AllowEditing = False
        grdGRAlloc.Cols(4).AllowEditing = True
        grdGRAlloc.Cols(5).AllowEditing = True
        grdGRAlloc.Cols(6).AllowEditing = True
        grdGRAlloc.Cols(7).AllowEditing = True
        grdGRAlloc.Cols(8).AllowEditing = True

        grdGRAlloc.Cols(0).Visible = False
        ' Columns 9 to 11 are hidden but are still given data types below (Boolean, Boolean,
        ' Int32), so they can hold values the user never sees.
        grdGRAlloc.Cols(9).Visible = False
        grdGRAlloc.Cols(10).Visible = False
        grdGRAlloc.Cols(11).Visible = False

        PaintGrid(grdGRAlloc, 0, 1, 0, grdGRAlloc.Cols.Count - 1, -1, -1, -1, -1)

        grdGRAlloc.Cols(1).Width = 64
        grdGRAlloc.Cols(2).Width = 82
        grdGRAlloc.Cols(3).Width = 88
        grdGRAlloc.Cols(4).Width = 88
        grdGRAlloc.Cols(5).Width = 88
        grdGRAlloc.Cols(6).Width = 73
        grdGRAlloc.Cols(7).Width = 73
        grdGRAlloc.Cols(8).Width = 70

        grdGRAlloc.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(7).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter

        grdGRAlloc.Cols(1).TextAlign = TextAlignEnum.RightCenter
        grdGRAlloc.Cols(2).TextAlign = TextAlignEnum.RightCenter
        grdGRAlloc.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(4).TextAlign = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(5).TextAlign = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(6).TextAlign = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(7).TextAlign = TextAlignEnum.CenterCenter
        grdGRAlloc.Cols(8).TextAlign = TextAlignEnum.RightCenter

        grdGRAlloc(0, 1) = m_sMsg_5_UC_ALLOW
        grdGRAlloc(0, 2) = m_sMsg_7_UC_PLAN_CD
        grdGRAlloc(0, 3) = m_sMsg_7_UC_VM_DISC
        grdGRAlloc(0, 4) = m_sMsg_7_UC_WD_CONF
        grdGRAlloc(0, 5) = m_sMsg_7_UC_WE_CONF
        grdGRAlloc(0, 6) = m_sMsg_6_UC_WD_CXL
        grdGRAlloc(0, 7) = m_sMsg_6_UC_WE_CXL
        grdGRAlloc(0, 8) = m_sMsg_7_UC_N_ALLOC

        ' A Boolean column in C1FlexGrid is shown as a check box, which fits the editable column
        ' 1.
        grdGRAlloc.Cols(1).DataType = GetType(System.Boolean)
        grdGRAlloc.Cols(1).DataType = GetType(System.Boolean)
        grdGRAlloc.Cols(1).DataType = GetType(System.Boolean)
        grdGRAlloc.Cols(2).DataType = GetType(System.String)
        grdGRAlloc.Cols(3).DataType = GetType(System.String)
        grdGRAlloc.Cols(4).DataType = GetType(System.Int32)
        grdGRAlloc.Cols(5).DataType = GetType(System.Int32)
        grdGRAlloc.Cols(6).DataType = GetType(System.Int32)
        grdGRAlloc.Cols(7).DataType = GetType(System.Int32)
        grdGRAlloc.Cols(8).DataType = GetType(System.Int32)
        grdGRAlloc.Cols(9).DataType = GetType(System.Boolean)
        grdGRAlloc.Cols(10).DataType = GetType(System.Boolean)
        grdGRAlloc.Cols(11).DataType = GetType(System.Int32)

        ' Column 2 is typed String, so this ascending sort compares its values as text.
        grdGRAlloc.Sort(SortFlags.Ascending, 2)

        grdSeasons.Clear()
        ' The grid starts with the header row only, and each season then appends a row while its
        ' data goes to row index + 1. Rows 1 to n therefore hold the seasons, with no blank row
        ' after them.
        grdSeasons.Rows.Count = 1
        grdSeasons.Cols(0).AllowEditing = False
        ' grdSeasons hides column 0 and columns 10 to 15. Columns 1 and 2 are visible but
        ' read-only, so the season dates cannot be edited in the grid.
        grdSeasons.Cols(0).Visible = False
        grdSeasons.Cols(10).AllowEditing = False
        grdSeasons.Cols(10).Visible = False
        grdSeasons.Cols(11).AllowEditing = False
        grdSeasons.Cols(11).Visible = False
        grdSeasons.Cols(1).AllowEditing = False
        grdSeasons.Cols(2).AllowEditing = False
        grdSeasons.Cols(12).AllowEditing = False
        grdSeasons.Cols(12).Visible = False
        grdSeasons.Cols(13).AllowEditing = False
        grdSeasons.Cols(13).Visible = False
        grdSeasons.Cols(14).AllowEditing = False
        grdSeasons.Cols(14).Visible = False
        grdSeasons.Cols(15).AllowEditing = False
        grdSeasons.Cols(15).Visible = False

        PaintGrid(grdSeasons, 0, 1, 0, grdSeasons.Cols.Count - 1, -1, -1, -1, -1)

        grdSeasons.Cols(1).Width = 110
        grdSeasons.Cols(2).Width = 110
        grdSeasons.Cols(3).Width = 92
        grdSeasons.Cols(4).Width = 92
        grdSeasons.Cols(5).Width = 105
        grdSeasons.Cols(6).Width = 105
        grdSeasons.Cols(7).Width = 80
        grdSeasons.Cols(8).Width = 80
        grdSeasons.Cols(9).Width = 80

        grdSeasons.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(7).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(9).TextAlignFixed = TextAlignEnum.CenterCenter

        grdSeasons.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdSeasons.Cols(2).TextAlign = TextAlignEnum.LeftCenter
        grdSeasons.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(4).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(5).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(6).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(7).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(8).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(9).TextAlign = TextAlignEnum.CenterCenter

        ' The start and end date columns use the application's short date format from
        ' Globals.VM_Date.
        grdSeasons.Cols(1).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdSeasons.Cols(2).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat

        grdSeasons(0, 1) = m_sMsg_10_UC_START_DATE
        grdSeasons(0, 2) = m_sMsg_8_UC_END_DATE
        grdSeasons(0, 3) = m_sMsg_9_UC_TIER_TYPE
        grdSeasons(0, 4) = m_sMsg_10_UC_TIER_LEVEL
        grdSeasons(0, 5) = m_sMsg_10_UC_WD_CONFIRM
        grdSeasons(0, 6) = m_sMsg_10_UC_WE_CONFIRM
        grdSeasons(0, 7) = m_sMsg_6_UC_WD_CXL
        grdSeasons(0, 8) = m_sMsg_6_UC_WE_CXL
        grdSeasons(0, 9) = m_sMsg_6_UC_REOPEN

        ' Locking row 0 keeps the header captions from being edited, on top of the per-column
        ' editing settings above.
        grdSeasons.Rows(0).AllowEditing = False

        ' An empty season table adds no rows, leaving the header alone.
        For lintLoopCounter As Integer = 0 To mdtSeasons.Rows.Count - 1

            grdSeasons.Rows.Add()
            ' Fields are read by column name, so a row of mdtSeasons that lacks any of these
            ' columns raises an error and leaves bFormLoaded false.
            grdSeasons(lintLoopCounter + 1, 0) = mdtSeasons.Rows(lintLoopCounter)("SM_SeasonID")
            grdSeasons(lintLoopCounter + 1, 1) = mdtSeasons.Rows(lintLoopCounter)("StartDate")
            grdSeasons(lintLoopCounter + 1, 2) = mdtSeasons.Rows(lintLoopCounter)("EndDate")

            ' A null TierLevelID sets column 3 to 1 and column 4 to 0. Otherwise column 3 is 0 and
            ' column 4 holds the level; for example, TierLevelID 4 gives 0 and 4.
            If mdtSeasons.Rows(lintLoopCounter)("TierLevelID") Is System.Convert.DBNull Then
                grdSeasons(lintLoopCounter + 1, 3) = 1
                grdSeasons(lintLoopCounter + 1, 4) = 0
            Else
                grdSeasons(lintLoopCounter + 1, 3) = 0
                grdSeasons(lintLoopCounter + 1, 4) = CInt(mdtSeasons.Rows(lintLoopCounter)("TierLevelID"))
            End If

            ' Each of the four code IDs is written twice: once to a visible column (5 to 8) and
            ' once to a hidden column (12 to 15). A null value is written as -1 in both; for
            ' example, WD_ConfirmCodeID 7 puts 7 in columns 5 and 12. Columns 5 to 8 stay editable
            ' while 12 to 15 are read-only, so within this method the hidden copy keeps the loaded
            ' value.
            If mdtSeasons.Rows(lintLoopCounter)("WD_ConfirmCodeID") IsNot System.Convert.DBNull Then
                grdSeasons(lintLoopCounter + 1, 5) = mdtSeasons.Rows(lintLoopCounter)("WD_ConfirmCodeID")
                grdSeasons(lintLoopCounter + 1, 12) = mdtSeasons.Rows(lintLoopCounter)("WD_ConfirmCodeID")
            Else
                grdSeasons(lintLoopCounter + 1, 5) = -1
                grdSeasons(lintLoopCounter + 1, 12) = -1
            End If

            ' WE_ConfirmCodeID goes to visible column 6 and hidden column 13, with -1 when null.
            If mdtSeasons.Rows(lintLoopCounter)("WE_ConfirmCodeID") IsNot System.Convert.DBNull Then
                grdSeasons(lintLoopCounter + 1, 6) = mdtSeasons.Rows(lintLoopCounter)("WE_ConfirmCodeID")
                grdSeasons(lintLoopCounter + 1, 13) = mdtSeasons.Rows(lintLoopCounter)("WE_ConfirmCodeID")
            Else
                grdSeasons(lintLoopCounter + 1, 6) = -1
                grdSeasons(lintLoopCounter + 1, 13) = -1
            End If

            ' WD_CXLCodeID goes to visible column 7 and hidden column 14, with -1 when null.
            If mdtSeasons.Rows(lintLoopCounter)("WD_CXLCodeID") IsNot System.Convert.DBNull Then
                grdSeasons(lintLoopCounter + 1, 7) = mdtSeasons.Rows(lintLoopCounter)("WD_CXLCodeID")
                grdSeasons(lintLoopCounter + 1, 14) = mdtSeasons.Rows(lintLoopCounter)("WD_CXLCodeID")
            Else
                grdSeasons(lintLoopCounter + 1, 7) = -1
                grdSeasons(lintLoopCounter + 1, 14) = -1
            End If

            ' WE_CXLCodeID goes to visible column 8 and hidden column 15, with -1 when null.
            If mdtSeasons.Rows(lintLoopCounter)("WE_CXLCodeID") IsNot System.Convert.DBNull Then
                grdSeasons(lintLoopCounter + 1, 8) = mdtSeasons.Rows(lintLoopCounter)("WE_CXLCodeID")
                grdSeasons(lintLoopCounter + 1, 15) = mdtSeasons.Rows(lintLoopCounter)("WE_CXLCodeID")
            Else
                grdSeasons(lintLoopCounter + 1, 8) = -1
                grdSeasons(lintLoopCounter + 1, 15) = -1
            End If

            ' Any nonzero Reopen value becomes 1 and zero becomes 0; for example, 2 gives 1. CInt
            ' cannot convert DBNull, so a null Reopen raises an exception here.
            If CInt(mdtSeasons.Rows(lintLoopCounter)("Reopen")) <> 0 Then
                grdSeasons(lintLoopCounter + 1, 9) = 1
            Else
                grdSeasons(lintLoopCounter + 1, 9) = 0
            End If

            ' Hidden Boolean column 10 starts as False for every season loaded.
            grdSeasons(lintLoopCounter + 1, 10) = False
            ' VMSeasonID is converted with CInt into hidden column 11, so a null value raises an
            ' exception just as a null Reopen does.
            grdSeasons(lintLoopCounter + 1, 11) = CInt(mdtSeasons.Rows(lintLoopCounter)("VMSeasonID"))

        Next

        ' Reached only when every season row has been written without an exception.
        bFormLoaded = True

    End Sub

#End Region

#End Region

#End Region

End Class
