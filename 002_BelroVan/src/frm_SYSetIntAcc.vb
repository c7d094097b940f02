' Resets and lays out three C1FlexGrid grids on the form: room types, allocations and seasons.
' SetupSynxisGrids clears each grid down to its header row. It then sets which columns are visible
' and editable, their widths, alignment and captions, and fills data rows only in the season grid,
' from the mdtSeasons table. That table must therefore be loaded before the call. bFormLoaded is
' False while the grids are rebuilt and becomes True only after the last season row is written.
Imports System.Web
Imports C1.Win.C1FlexGrid
Imports BelroVan.Controls.MsgBox
Imports BelroVan.Business.SyxisSynXis
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports SigPlusNET

Partial Public Class frm_SYSetIntAcc
    Inherits Form

#Region "Form Functions"
    ''' <summary>
    ''' mdtSeasons must not be Nothing and must have the columns read below. The code applies CInt
    ''' to Reopen and VMSeasonID without a DBNull check, so a null in either throws
    ''' InvalidCastException. If that happens, the method exits early and bFormLoaded keeps the
    ''' False set at the start.
    ''' </summary>
    Public Sub SetupSynxisGrids()
        Dim dTable As New DataTable
        ' This stays False for the whole rebuild, so any code in the class that reads the flag
        ' sees the grids as not yet loaded until the final line runs.
        bFormLoaded = False


        '============================== ROOM TYPE GRID ==============================
        grdSyRT.Clear()
        ' Setting the count to 1 drops every data row and keeps row 0, which receives the column
        ' captions through SetData(0, ...) further down.
        grdSyRT.Rows.Count = 1

        ' SY_FirstRMS is kept in the grid but hidden and read-only. Of the visible columns, only
        ' SY_CXL_Close and SY_Thresholds accept user edits.
        grdSyRT.Cols(eSyRT.SY_FirstRMS).AllowEditing = False
        grdSyRT.Cols(eSyRT.SY_FirstRMS).Visible = False
        grdSyRT.Cols(eSyRT.SY_VM_RT).AllowEditing = False
        grdSyRT.Cols(eSyRT.SY_CXL_Alloc).Visible = True
        grdSyRT.Cols(eSyRT.SY_CXL_Alloc).AllowEditing = False
        grdSyRT.Cols(eSyRT.SY_CXL_Close).Visible = True
        grdSyRT.Cols(eSyRT.SY_CXL_Close).AllowEditing = True
        grdSyRT.Cols(eSyRT.SY_Thresholds).Visible = True
        grdSyRT.Cols(eSyRT.SY_Thresholds).AllowEditing = True

        grdSyRT.Cols(eSyRT.SY_VM_RT).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSyRT.Cols(eSyRT.SY_CXL_Alloc).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSyRT.Cols(eSyRT.SY_CXL_Close).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSyRT.Cols(eSyRT.SY_Thresholds).TextAlignFixed = TextAlignEnum.CenterCenter

        grdSyRT.Cols(eSyRT.SY_VM_RT).TextAlign = TextAlignEnum.LeftCenter
        grdSyRT.Cols(eSyRT.SY_CXL_Alloc).TextAlign = TextAlignEnum.RightCenter
        grdSyRT.Cols(eSyRT.SY_CXL_Close).TextAlign = TextAlignEnum.RightCenter
        grdSyRT.Cols(eSyRT.SY_Thresholds).TextAlign = TextAlignEnum.RightCenter

        ' The same row and column arguments, from column 0 to the last column, are passed to
        ' PaintGrid for all three grids, each time before the widths are set.
        PaintGrid(grdSyRT, 0, 1, 0, grdSyRT.Cols.Count - 1)
        ' The four visible room type columns share one width of 64.
        grdSyRT.Cols(eSyRT.SY_VM_RT).Width = 64
        grdSyRT.Cols(eSyRT.SY_CXL_Alloc).Width = 64
        grdSyRT.Cols(eSyRT.SY_CXL_Close).Width = 64
        grdSyRT.Cols(eSyRT.SY_Thresholds).Width = 64

        ' Captions come from the form's message fields rather than literals, and go into row 0,
        ' the only row the grid has at this point.
        grdSyRT.SetData(0, eSyRT.SY_VM_RT, m_sMsg_5_UC_VM_RT)
        grdSyRT.SetData(0, eSyRT.SY_CXL_Alloc, m_sMsg_5_UC_N_RMS)
        grdSyRT.SetData(0, eSyRT.SY_CXL_Close, m_sMsg_7_UC_N_CLOSE)
        grdSyRT.SetData(0, eSyRT.SY_Thresholds, m_sMsg_9_UC_THRESHOLD)

        ' Users can sort by one column at a time, with the sort glyph drawn on the right of the
        ' header.
        grdSyRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdSyRT.ShowSortPosition = ShowSortPositionEnum.RightSide

        '============================== ALLOCATION GRID ==============================
        grdSyAlloc.Clear()
        ' As with the room type grid, only the header row remains after this.
        grdSyAlloc.Rows.Count = 1

        ' The editable allocation columns are SyxisChk, the four weekday and weekend confirm and
        ' cancel columns, and CbxWDCodeID, which is editable but hidden just below.
        grdSyAlloc.Cols(eSyAlloc.BookNum).AllowEditing = False
        grdSyAlloc.Cols(eSyAlloc.SyxisChk).AllowEditing = True
        grdSyAlloc.Cols(eSyAlloc.PlanCode).AllowEditing = False
        grdSyAlloc.Cols(eSyAlloc.PlanCdDesc).AllowEditing = False
        grdSyAlloc.Cols(eSyAlloc.WDFirstConf).AllowEditing = True
        grdSyAlloc.Cols(eSyAlloc.WEFirstConf).AllowEditing = True
        grdSyAlloc.Cols(eSyAlloc.WDFirstCXL).AllowEditing = True
        grdSyAlloc.Cols(eSyAlloc.WEFirstCXL).AllowEditing = True
        grdSyAlloc.Cols(eSyAlloc.CbxWDCodeID).AllowEditing = True
        ' These columns stay in the grid so code can read them per row, but the user never sees
        ' them.
        grdSyAlloc.Cols(eSyAlloc.BookNum).Visible = False
        grdSyAlloc.Cols(eSyAlloc.CbxWDCodeID).Visible = False
        grdSyAlloc.Cols(eSyAlloc.ParamRowID).Visible = False
        grdSyAlloc.Cols(eSyAlloc.HtlRowID).Visible = False
        grdSyAlloc.Cols(eSyAlloc.PackageID).Visible = False

        PaintGrid(grdSyAlloc, 0, 1, 0, grdSyAlloc.Cols.Count - 1)
        grdSyAlloc.Cols(eSyAlloc.SyxisChk).Width = 64
        grdSyAlloc.Cols(eSyAlloc.PlanCode).Width = 82
        grdSyAlloc.Cols(eSyAlloc.PlanCdDesc).Width = 88
        grdSyAlloc.Cols(eSyAlloc.WDFirstConf).Width = 88
        grdSyAlloc.Cols(eSyAlloc.WEFirstConf).Width = 88
        grdSyAlloc.Cols(eSyAlloc.WDFirstCXL).Width = 73
        grdSyAlloc.Cols(eSyAlloc.WEFirstCXL).Width = 73

        grdSyAlloc.Cols(eSyAlloc.SyxisChk).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSyAlloc.Cols(eSyAlloc.PlanCode).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSyAlloc.Cols(eSyAlloc.PlanCdDesc).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSyAlloc.Cols(eSyAlloc.WDFirstConf).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSyAlloc.Cols(eSyAlloc.WEFirstConf).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSyAlloc.Cols(eSyAlloc.WDFirstCXL).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSyAlloc.Cols(eSyAlloc.WEFirstCXL).TextAlignFixed = TextAlignEnum.CenterCenter

        grdSyAlloc.Cols(eSyAlloc.SyxisChk).TextAlign = TextAlignEnum.RightCenter
        grdSyAlloc.Cols(eSyAlloc.PlanCode).TextAlign = TextAlignEnum.RightCenter
        grdSyAlloc.Cols(eSyAlloc.PlanCdDesc).TextAlign = TextAlignEnum.CenterCenter
        grdSyAlloc.Cols(eSyAlloc.WDFirstConf).TextAlign = TextAlignEnum.CenterCenter
        grdSyAlloc.Cols(eSyAlloc.WEFirstConf).TextAlign = TextAlignEnum.CenterCenter
        grdSyAlloc.Cols(eSyAlloc.WDFirstCXL).TextAlign = TextAlignEnum.CenterCenter
        grdSyAlloc.Cols(eSyAlloc.WEFirstCXL).TextAlign = TextAlignEnum.CenterCenter

        grdSyAlloc.SetData(0, eSyAlloc.SyxisChk, m_sMsg_5_UC_ALLOW)
        grdSyAlloc.SetData(0, eSyAlloc.PlanCode, m_sMsg_7_UC_PLAN_CD)
        grdSyAlloc.SetData(0, eSyAlloc.PlanCdDesc, m_sMsg_7_UC_VM_DISC)
        grdSyAlloc.SetData(0, eSyAlloc.WDFirstConf, m_sMsg_7_UC_WD_CONF)
        grdSyAlloc.SetData(0, eSyAlloc.WEFirstConf, m_sMsg_7_UC_WE_CONF)
        grdSyAlloc.SetData(0, eSyAlloc.WDFirstCXL, m_sMsg_6_UC_WD_CXL)
        grdSyAlloc.SetData(0, eSyAlloc.WEFirstCXL, m_sMsg_6_UC_WE_CXL)

        ' A Boolean data type makes the grid show SyxisChk as a check box. The Integer types on
        ' the four confirm and cancel columns mean an edited value is stored as an Integer.
        grdSyAlloc.Cols(eSyAlloc.SyxisChk).DataType = GetType(Boolean)
        grdSyAlloc.Cols(eSyAlloc.SyxisChk).DataType = GetType(Boolean)
        grdSyAlloc.Cols(eSyAlloc.SyxisChk).DataType = GetType(Boolean)
        grdSyAlloc.Cols(eSyAlloc.PlanCode).DataType = GetType(String)
        grdSyAlloc.Cols(eSyAlloc.PlanCdDesc).DataType = GetType(String)
        grdSyAlloc.Cols(eSyAlloc.WDFirstConf).DataType = GetType(Integer)
        grdSyAlloc.Cols(eSyAlloc.WEFirstConf).DataType = GetType(Integer)
        grdSyAlloc.Cols(eSyAlloc.WDFirstCXL).DataType = GetType(Integer)
        grdSyAlloc.Cols(eSyAlloc.WEFirstCXL).DataType = GetType(Integer)
        grdSyAlloc.Cols(eSyAlloc.ParamRowID).DataType = GetType(Boolean)
        grdSyAlloc.Cols(eSyAlloc.HtlRowID).DataType = GetType(Boolean)
        grdSyAlloc.Cols(eSyAlloc.PackageID).DataType = GetType(Integer)

        ' Column 2 is given by index, not through eSyAlloc. At this point the grid holds only its
        ' header row, so there are no data rows to reorder.
        grdSyAlloc.Sort(SortFlags.Ascending, 2)

        '============================== SEASON GRID ==============================
        grdSeasons.Clear()
        ' Row 0 is the header and the only row at first. Each Rows.Add below appends the row
        ' being written, so the seasons fill rows 1 to n with no blank row after them.
        grdSeasons.Rows.Count = 1

        ' SY_SeasonID, DeleteItem and BeginDTSort are filled for every season row but never shown
        ' or edited by the user.
        grdSeasons.Cols(eSySeasons.SY_SeasonID).AllowEditing = False
        grdSeasons.Cols(eSySeasons.SY_SeasonID).Visible = False
        grdSeasons.Cols(eSySeasons.DeleteItem).AllowEditing = False
        grdSeasons.Cols(eSySeasons.DeleteItem).Visible = False
        grdSeasons.Cols(eSySeasons.BeginDTSort).AllowEditing = False
        grdSeasons.Cols(eSySeasons.BeginDTSort).Visible = False

        ' Start and end dates are shown read-only in the grid, so their values come only from
        ' mdtSeasons.
        grdSeasons.Cols(eSySeasons.BeginDT).AllowEditing = False
        grdSeasons.Cols(eSySeasons.EndDT).AllowEditing = False

        ' Each hidden Hdn_ column receives the same value as its visible combo column when loaded.
        ' Each row therefore keeps the loaded code beside the one the user may change.
        grdSeasons.Cols(eSySeasons.Hdn_cbxWDConfirmCodeID).AllowEditing = False
        grdSeasons.Cols(eSySeasons.Hdn_cbxWDConfirmCodeID).Visible = False
        grdSeasons.Cols(eSySeasons.Hdn_cbxWEConfirmCodeID).AllowEditing = False
        grdSeasons.Cols(eSySeasons.Hdn_cbxWEConfirmCodeID).Visible = False
        grdSeasons.Cols(eSySeasons.Hdn_cbxWDCancelCodeID).AllowEditing = False
        grdSeasons.Cols(eSySeasons.Hdn_cbxWDCancelCodeID).Visible = False
        grdSeasons.Cols(eSySeasons.Hdn_cbxWECancelCodeID).AllowEditing = False
        grdSeasons.Cols(eSySeasons.Hdn_cbxWECancelCodeID).Visible = False

        PaintGrid(grdSeasons, 0, 1, 0, grdSeasons.Cols.Count - 1)
        ' Widths are fixed per column, with matching widths for each weekday and weekend pair.
        grdSeasons.Cols(eSySeasons.BeginDT).Width = 110
        grdSeasons.Cols(eSySeasons.EndDT).Width = 110
        grdSeasons.Cols(eSySeasons.CbxTier).Width = 92
        grdSeasons.Cols(eSySeasons.CbxTierLvl).Width = 92
        grdSeasons.Cols(eSySeasons.CbxWDConfirmCodeID).Width = 105
        grdSeasons.Cols(eSySeasons.CbxWEConfirmCodeID).Width = 105
        grdSeasons.Cols(eSySeasons.CbxWDCancelCodeID).Width = 80
        grdSeasons.Cols(eSySeasons.CbxWECancelCodeID).Width = 80
        grdSeasons.Cols(eSySeasons.CkbxReopenAutomatically).Width = 80

        grdSeasons.Cols(eSySeasons.BeginDT).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(eSySeasons.EndDT).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(eSySeasons.CbxTier).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(eSySeasons.CbxTierLvl).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(eSySeasons.CbxWDConfirmCodeID).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(eSySeasons.CbxWEConfirmCodeID).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(eSySeasons.CbxWDCancelCodeID).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(eSySeasons.CbxWECancelCodeID).TextAlignFixed = TextAlignEnum.CenterCenter
        grdSeasons.Cols(eSySeasons.CkbxReopenAutomatically).TextAlignFixed = TextAlignEnum.CenterCenter

        grdSeasons.Cols(eSySeasons.BeginDT).TextAlign = TextAlignEnum.LeftCenter
        grdSeasons.Cols(eSySeasons.EndDT).TextAlign = TextAlignEnum.LeftCenter
        grdSeasons.Cols(eSySeasons.CbxTier).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(eSySeasons.CbxTierLvl).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(eSySeasons.CbxWDConfirmCodeID).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(eSySeasons.CbxWEConfirmCodeID).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(eSySeasons.CbxWDCancelCodeID).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(eSySeasons.CbxWECancelCodeID).TextAlign = TextAlignEnum.CenterCenter
        grdSeasons.Cols(eSySeasons.CkbxReopenAutomatically).TextAlign = TextAlignEnum.CenterCenter

        ' Both date columns use the short format from VM_Date.VM_DateInfo, so they display the
        ' same way as other dates formatted with it.
        grdSeasons.Cols(eSySeasons.BeginDT).Format = VM_Date.VM_DateInfo.dtShortFormat
        grdSeasons.Cols(eSySeasons.EndDT).Format = VM_Date.VM_DateInfo.dtShortFormat

        grdSeasons.SetData(0, eSySeasons.BeginDT, m_sMsg_10_UC_START_DATE)
        grdSeasons.SetData(0, eSySeasons.EndDT, m_sMsg_8_UC_END_DATE)
        grdSeasons.SetData(0, eSySeasons.CbxTier, m_sMsg_9_UC_TIER_TYPE)
        grdSeasons.SetData(0, eSySeasons.CbxTierLvl, m_sMsg_10_UC_TIER_LEVEL)
        grdSeasons.SetData(0, eSySeasons.CbxWDConfirmCodeID, m_sMsg_10_UC_WD_CONFIRM)
        grdSeasons.SetData(0, eSySeasons.CbxWEConfirmCodeID, m_sMsg_10_UC_WE_CONFIRM)
        grdSeasons.SetData(0, eSySeasons.CbxWDCancelCodeID, m_sMsg_6_UC_WD_CXL)
        grdSeasons.SetData(0, eSySeasons.CbxWECancelCodeID, m_sMsg_6_UC_WE_CXL)
        grdSeasons.SetData(0, eSySeasons.CkbxReopenAutomatically, m_sMsg_6_UC_REOPEN)

        ' Keeps the header captions from being edited in place.
        grdSeasons.Rows(0).AllowEditing = False

        ' Table row Idx goes to grid row Idx + 1 because row 0 is the header. For example, three
        ' seasons fill rows 1 to 3 and leave Rows.Count at 4. An empty table adds no rows and
        ' leaves only the header.
        For Idx As Integer = 0 To mdtSeasons.Rows.Count - 1
            grdSeasons.Rows.Add()

            grdSeasons.SetData(Idx + 1, eSySeasons.SY_SeasonID, mdtSeasons.Rows(Idx)("SY_SeasonID"))
            grdSeasons.SetData(Idx + 1, eSySeasons.BeginDT, mdtSeasons.Rows(Idx)("StartDate"))
            grdSeasons.SetData(Idx + 1, eSySeasons.EndDT, mdtSeasons.Rows(Idx)("EndDate"))
            ' A null TierLevelID sets CbxTier to 1 and CbxTierLvl to 0. Otherwise CbxTier is 0 and
            ' the level is the ID itself. For example, TierLevelID 4 gives CbxTier 0 and
            ' CbxTierLvl 4.
            If (mdtSeasons.Rows(Idx)("TierLevelID") Is System.Convert.DBNull) Then
                grdSeasons.SetData(Idx + 1, eSySeasons.CbxTier, 1)
                grdSeasons.SetData(Idx + 1, eSySeasons.CbxTierLvl, 0)
            Else
                grdSeasons.SetData(Idx + 1, eSySeasons.CbxTier, 0)
                grdSeasons.SetData(Idx + 1, eSySeasons.CbxTierLvl, CInt(mdtSeasons.Rows(Idx)("TierLevelID")))
            End If

            ' A null code ID is written as -1 to both the visible and the hidden column, so they
            ' match from the start. The same rule is repeated for the weekend confirm code and
            ' both cancel codes.
            If (mdtSeasons.Rows(Idx)("WD_ConfirmCodeID") IsNot System.Convert.DBNull) Then
                grdSeasons.SetData(Idx + 1, eSySeasons.CbxWDConfirmCodeID, mdtSeasons.Rows(Idx)("WD_ConfirmCodeID"))
                grdSeasons.SetData(Idx + 1, eSySeasons.Hdn_cbxWDConfirmCodeID, mdtSeasons.Rows(Idx)("WD_ConfirmCodeID"))
            Else
                grdSeasons.SetData(Idx + 1, eSySeasons.CbxWDConfirmCodeID, -1)
                grdSeasons.SetData(Idx + 1, eSySeasons.Hdn_cbxWDConfirmCodeID, -1)
            End If

            If (mdtSeasons.Rows(Idx)("WE_ConfirmCodeID") IsNot System.Convert.DBNull) Then
                grdSeasons.SetData(Idx + 1, eSySeasons.CbxWEConfirmCodeID, mdtSeasons.Rows(Idx)("WE_ConfirmCodeID"))
                grdSeasons.SetData(Idx + 1, eSySeasons.Hdn_cbxWEConfirmCodeID, mdtSeasons.Rows(Idx)("WE_ConfirmCodeID"))
            Else
                grdSeasons.SetData(Idx + 1, eSySeasons.CbxWEConfirmCodeID, -1)
                grdSeasons.SetData(Idx + 1, eSySeasons.Hdn_cbxWEConfirmCodeID, -1)
            End If

            If (mdtSeasons.Rows(Idx)("WD_CXLCodeID") IsNot System.Convert.DBNull) Then
                grdSeasons.SetData(Idx + 1, eSySeasons.CbxWDCancelCodeID, mdtSeasons.Rows(Idx)("WD_CXLCodeID"))
                grdSeasons.SetData(Idx + 1, eSySeasons.Hdn_cbxWDCancelCodeID, mdtSeasons.Rows(Idx)("WD_CXLCodeID"))
            Else
                grdSeasons.SetData(Idx + 1, eSySeasons.CbxWDCancelCodeID, -1)
                grdSeasons.SetData(Idx + 1, eSySeasons.Hdn_cbxWDCancelCodeID, -1)
            End If

            If (mdtSeasons.Rows(Idx)("WE_CXLCodeID") IsNot System.Convert.DBNull) Then
                grdSeasons.SetData(Idx + 1, eSySeasons.CbxWECancelCodeID, mdtSeasons.Rows(Idx)("WE_CXLCodeID"))
                grdSeasons.SetData(Idx + 1, eSySeasons.Hdn_cbxWECancelCodeID, mdtSeasons.Rows(Idx)("WE_CXLCodeID"))
            Else
                grdSeasons.SetData(Idx + 1, eSySeasons.CbxWECancelCodeID, -1)
                grdSeasons.SetData(Idx + 1, eSySeasons.Hdn_cbxWECancelCodeID, -1)
            End If

            ' Any nonzero Reopen becomes 1 and zero stays 0. For example, Reopen 2 is shown as 1,
            ' so the check box only ever holds 0 or 1.
            If (CInt(mdtSeasons.Rows(Idx)("Reopen")) <> 0) Then
                grdSeasons.SetData(Idx + 1, eSySeasons.CkbxReopenAutomatically, 1)
            Else
                grdSeasons.SetData(Idx + 1, eSySeasons.CkbxReopenAutomatically, 0)
            End If
            ' Every row loaded from the table starts unmarked for deletion.
            grdSeasons.SetData(Idx + 1, eSySeasons.DeleteItem, False)

            ' BeginDTSort receives VMSeasonID converted to Integer, not the start date.
            grdSeasons.SetData(Idx + 1, eSySeasons.BeginDTSort, CInt(mdtSeasons.Rows(Idx)("VMSeasonID")))
        Next

        ' Reached only after every season row has been written without an exception, so True means
        ' all three grids are fully set up.
        bFormLoaded = True
    End Sub


#End Region

End Class
