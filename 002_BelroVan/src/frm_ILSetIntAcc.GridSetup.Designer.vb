Imports BelroVan.Business.Globals

Partial Class frm_ILSetIntAcc
    Inherits System.Windows.Forms.Form

    Sub SetupInnLinkGrids()
        dim dtDiscounts as New DataTable
        dim l_sSQL as string 

        bFormLoaded = False

        'Innlink Rates Tab

        grdILRT.Clear
        grdILRT.Rows.Count = 1    'clear grid
        'set properties for Column Headers
        grdILRT.Cols(0).AllowEditing = False
        grdILRT.Cols(0).Visible = False
        grdILRT.Cols(1).AllowEditing = False
        grdILRT.Cols(2).Visible = True
        grdILRT.Cols(2).AllowEditing = False
        grdILRT.Cols(3).Visible = True
        grdILRT.Cols(3).AllowEditing = True

        grdILRT.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        grdILRT.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdILRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

        grdILRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter


        PaintGrid(grdILRT, 0, 1, 0, grdILRT.Cols.Count - 1, -1, -1, -1, -1)

        'setting column widths
        grdILRT.Cols(1).Width = 64 
        grdILRT.Cols(2).Width = 64
        grdILRT.Cols(3).Width = 64
         
        'poulate Headers for plan
        grdILRT(0, 1) = m_sMsg_5_UC_VM_RT
        grdILRT(0, 2) = m_sMsg_5_UC_N_RMS
        grdILRT(0, 3) = m_sMsg_7_UC_N_CLOSE

        grdILRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdILRT.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Both


        'INNLink Allotments Tab

        grdILAlloc.Clear
        grdILAlloc.Rows.Count = 1    'clear grid
        'set properties for Column Headers
        grdILAlloc.Cols(0).AllowEditing = False 'No edit ID
        grdILAlloc.Cols(1).AllowEditing = True
        grdILAlloc.Cols(2).AllowEditing = False
        grdILAlloc.Cols(3).AllowEditing = False
        grdILAlloc.Cols(4).AllowEditing = True
        grdILAlloc.Cols(5).AllowEditing = True
        grdILAlloc.Cols(6).AllowEditing = True
        grdILAlloc.Cols(7).AllowEditing = True
        grdILAlloc.Cols(8).AllowEditing = True
        grdILAlloc.Cols(0).Visible = False 
        grdILAlloc.Cols(9).Visible = False
        grdILAlloc.Cols(10).Visible = False 
        grdILAlloc.Cols(11).Visible = False
         
        PaintGrid(grdILAlloc, 0, 1, 0, grdILAlloc.Cols.Count - 1, -1, -1, -1, -1)

        'setting column widths
        grdILAlloc.Cols(1).Width = 64 
        grdILAlloc.Cols(2).Width = 82
        grdILAlloc.Cols(3).Width = 88
        grdILAlloc.Cols(4).Width = 88
        grdILAlloc.Cols(5).Width = 88 
        grdILAlloc.Cols(6).Width = 73
        grdILAlloc.Cols(7).Width = 73
        grdILAlloc.Cols(8).Width = 70
         
        grdILAlloc.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILAlloc.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILAlloc.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILAlloc.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILAlloc.Cols(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILAlloc.Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILAlloc.Cols(7).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILAlloc.Cols(8).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        grdILAlloc.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        grdILAlloc.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        grdILAlloc.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter 
        grdILAlloc.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILAlloc.Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILAlloc.Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILAlloc.Cols(7).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILAlloc.Cols(8).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
         
        'poulate Headers for plan
        grdILAlloc(0, 1) = m_sMsg_5_UC_ALLOW
        grdILAlloc(0, 2) = m_sMsg_7_UC_PLAN_CD 
        grdILAlloc(0, 3) = m_sMsg_7_UC_VM_DISC
        grdILAlloc(0, 4) = m_sMsg_7_UC_WD_CONF 
        grdILAlloc(0, 5) = m_sMsg_7_UC_WE_CONF
        grdILAlloc(0, 6) = m_sMsg_6_UC_WD_CXL
        grdILAlloc(0, 7) = m_sMsg_6_UC_WE_CXL
        grdILAlloc(0, 8) = m_sMsg_7_UC_N_ALLOC

        'set data types for grid cells.
        grdILAlloc.Cols(1).DataType = GetType(Boolean)
        grdILAlloc.Cols(1).DataType = GetType(Boolean)
        grdILAlloc.Cols(1).DataType = GetType(Boolean)
        grdILAlloc.Cols(2).DataType = GetType(String)
        grdILAlloc.Cols(3).DataType = GetType(String)
        grdILAlloc.Cols(4).DataType = GetType(Int32)
        grdILAlloc.Cols(5).DataType = GetType(Int32)
        grdILAlloc.Cols(6).DataType = GetType(Int32)
        grdILAlloc.Cols(7).DataType = GetType(Int32)
        grdILAlloc.Cols(8).DataType = GetType(Int32)
        grdILAlloc.Cols(9).DataType = GetType(Boolean)
        grdILAlloc.Cols(10).DataType = GetType(Boolean)
        grdILAlloc.Cols(11).DataType = GetType(Int32)

        grdILAlloc.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 2)

        'InnLink Seasons Tab

        grdSeasons.Clear
        grdSeasons.Rows.Count = 1    'clear grid
        'set properties for header

        grdSeasons.Cols(0).AllowEditing = False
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

            'setting column widths
            grdSeasons.Cols(1).Width = 110
            grdSeasons.Cols(2).Width = 110 
            grdSeasons.Cols(3).Width = 92
            grdSeasons.Cols(4).Width = 92
            grdSeasons.Cols(5).Width = 105
            grdSeasons.Cols(6).Width = 105
            grdSeasons.Cols(7).Width = 80
            grdSeasons.Cols(8).Width = 80
            grdSeasons.Cols(9).Width = 80

            grdSeasons.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            grdSeasons.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            grdSeasons.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            grdSeasons.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            grdSeasons.Cols(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            grdSeasons.Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            grdSeasons.Cols(7).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            grdSeasons.Cols(8).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            grdSeasons.Cols(9).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            grdSeasons.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            grdSeasons.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            grdSeasons.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            grdSeasons.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            grdSeasons.Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            grdSeasons.Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            grdSeasons.Cols(7).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            grdSeasons.Cols(8).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            grdSeasons.Cols(9).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            grdSeasons.Cols(1).Format = VM_Date.VM_DateInfo.dtShortFormat
            grdSeasons.Cols(2).Format = VM_Date.VM_DateInfo.dtShortFormat
            
            'poulate Headers for plan
            grdSeasons(0, 1) = m_sMsg_10_UC_START_DATE
            grdSeasons(0, 2) = m_sMsg_8_UC_END_DATE
            grdSeasons(0, 3) = m_sMsg_9_UC_TIER_TYPE
            grdSeasons(0, 4) = m_sMsg_10_UC_TIER_LEVEL
            grdSeasons(0, 5) = m_sMsg_10_UC_WD_CONFIRM 
            grdSeasons(0, 6) = m_sMsg_10_UC_WE_CONFIRM 
            grdSeasons(0, 7) = m_sMsg_6_UC_WD_CXL 
            grdSeasons(0, 8) = m_sMsg_6_UC_WE_CXL 
            grdSeasons(0, 9) = m_sMsg_6_UC_REOPEN

            grdSeasons.Rows(0).AllowEditing = False

            For i As Integer = 0 To mdtSeasons.Rows.Count - 1
                grdSeasons.Rows.Add()
                grdSeasons(i + 1, 0) = mdtSeasons.Rows(i)("IL_SeasonID")
                grdSeasons(i + 1, 1) = mdtSeasons.Rows(i)("StartDate")
                grdSeasons(i + 1, 2) = mdtSeasons.Rows(i)("EndDate")
                If mdtSeasons.Rows(i)("TierLevelID") Is DBNull.Value Then
                    grdSeasons(i + 1, 3) = 1
                    grdSeasons(i + 1, 4) = 0
                Else
                    grdSeasons(i + 1, 3) = 0
                    grdSeasons(i + 1, 4) = CInt(mdtSeasons.Rows(i)("TierLevelID"))
                End If

                If mdtSeasons.Rows(i)("WD_ConfirmCodeID") IsNot DBNull.Value Then
                    grdSeasons(i + 1, 5) = mdtSeasons.Rows(i)("WD_ConfirmCodeID")
                    grdSeasons(i + 1, 12) = mdtSeasons.Rows(i)("WD_ConfirmCodeID")
                Else
                    grdSeasons(i + 1, 5) = -1
                    grdSeasons(i + 1, 12) = -1
                End If

                If mdtSeasons.Rows(i)("WE_ConfirmCodeID") IsNot DBNull.Value Then
                    grdSeasons(i + 1, 6) = mdtSeasons.Rows(i)("WE_ConfirmCodeID")
                    grdSeasons(i + 1, 13) = mdtSeasons.Rows(i)("WE_ConfirmCodeID")
                Else
                    grdSeasons(i + 1, 6) = -1
                    grdSeasons(i + 1, 13) = -1
                End If

                If mdtSeasons.Rows(i)("WD_CXLCodeID") IsNot DBNull.Value Then
                    grdSeasons(i + 1, 7) = mdtSeasons.Rows(i)("WD_CXLCodeID")
                    grdSeasons(i + 1, 14) = mdtSeasons.Rows(i)("WD_CXLCodeID")
                Else
                    grdSeasons(i + 1, 7) = -1
                    grdSeasons(i + 1, 14) = -1
                End If

                If mdtSeasons.Rows(i)("WE_CXLCodeID") IsNot DBNull.Value Then
                    grdSeasons(i + 1, 8) = mdtSeasons.Rows(i)("WE_CXLCodeID")
                    grdSeasons(i + 1, 15) = mdtSeasons.Rows(i)("WE_CXLCodeID")
                Else
                    grdSeasons(i + 1, 8) = -1
                    grdSeasons(i + 1, 15) = -1
                End If

                If CInt(mdtSeasons.Rows(i)("Reopen")) <> 0 Then
                    grdSeasons(i + 1, 9) = 1
                Else : grdSeasons(i + 1, 9) = 0
                End If
                grdSeasons(i + 1, 10) = False
                grdSeasons(i + 1, 11) = CInt(mdtSeasons.Rows(i)("VMSeasonID"))

            Next

        bFormLoaded = true
    End Sub

End Class
