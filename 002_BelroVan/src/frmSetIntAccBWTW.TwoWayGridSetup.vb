' Prepares the four grids used for two-way settings: a rate type grid, an allocation grid, a
' rate-level allocation grid and a seasons grid. Each grid is cut back to its header row, and then
' its column visibility, editability, widths, alignment, captions and data types are set, with
' PaintGrid styling each grid the same way. Only the seasons grid is filled here, from the form's
' mdtSeasons table; the other three keep just their header row. The shared form flag bFormLoaded
' is held False for the whole run and set True only at the end, so code that tests it can tell
' that setup is still under way. Captions for the rate-level grid come from
' SetRLAllocGridRowHeader rather than being written inline.
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel

Imports BelroVan.Business.Globals

Partial Public Class frmSetIntAccBWTW
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Description      Function used to setup all the product tables information
    ''' </summary>
    ''' <remarks></remarks>
    Sub SetupTwoWaygrids()

        Dim ds As New DataTable

        '****************************************
        'Set the form loader to false
        '****************************************
        bFormLoaded = False

        'RT GRID###################################################################################
        '****************************************
        'Remove all existing rows
        '****************************************
        grdTWRT.Clear()
        ' Clear empties the cells, and setting the count to 1 drops every row except fixed row 0,
        ' which the caption writes below depend on.
        grdTWRT.Rows.Count = 1

        '****************************************
        'Assign column caption
        '****************************************
        grdTWRT.Cols(0).AllowEditing = False    'VMRateID
        ' Column 0 carries a row ID that is kept out of view and cannot be edited, so it can be
        ' read back without the user changing it.
        grdTWRT.Cols(0).Visible = False
        grdTWRT.Cols(1).AllowEditing = False    'RT 
        grdTWRT.Cols(2).Visible = True

        grdTWRT.Cols(2).AllowEditing = False    '# RMS
        grdTWRT.Cols(3).Visible = True
        ' Of the visible columns in this grid, only column 3 accepts edits; columns 1 and 2 are
        ' display only.
        grdTWRT.Cols(3).AllowEditing = True    '# CLOSE

        grdTWRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdTWRT.Cols(2).TextAlign = TextAlignEnum.RightCenter
        grdTWRT.Cols(3).TextAlign = TextAlignEnum.RightCenter

        ' The same call is made for all four grids: styling from row 0 across columns 0 to
        ' Cols.Count - 1, so it covers every column the grid has, hidden ones included.
        PaintGrid(grdTWRT, 0, 1, 0, grdTWRT.Cols.Count - 1, -1, -1, -1, -1)
        grdTWRT.Cols(1).Width = 64
        grdTWRT.Cols(2).Width = 64
        grdTWRT.Cols(3).Width = 64
        ' Captions go into fixed row 0 and are taken from the form's message fields rather than
        ' literal text.
        grdTWRT(0, 1) = m_sMsg_VM_RT   '"RT"
        grdTWRT(0, 2) = m_sMsg_Num_RMS '"# RMS"
        grdTWRT(0, 3) = m_sMsg_Num_CLOSE '"# CLOSE"

        ' Users may sort by one column at a time, and the sort marker is shown on whichever column
        ' is sorted.
        grdTWRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdTWRT.ShowSortPosition = ShowSortPositionEnum.AllColumns

        'ALLOCATION GRID ############################################################
        '****************************************
        'Remove all existing rows
        '****************************************
        grdTWAlloc.Clear()
        ' As with the RT grid, only the header row survives, so any rows left from a previous load
        ' are gone before new data arrives.
        grdTWAlloc.Rows.Count = 1

        ' The Allow flag and the four code columns plus the allocation count can be edited; the
        ' ID, plan code and VM DISC columns are read only.
        grdTWAlloc.Cols(0).AllowEditing = False 'VM_TW_AllocID RID
        grdTWAlloc.Cols(1).AllowEditing = True  'Allow
        grdTWAlloc.Cols(2).AllowEditing = False 'Pland Cd
        grdTWAlloc.Cols(3).AllowEditing = False  'Code
        grdTWAlloc.Cols(4).AllowEditing = True  'Wd Conf
        grdTWAlloc.Cols(5).AllowEditing = True  'We Conf
        grdTWAlloc.Cols(6).AllowEditing = True  'Wd Cxl
        grdTWAlloc.Cols(7).AllowEditing = True  'We Cxl
        grdTWAlloc.Cols(8).AllowEditing = True  'Number of Allocation
        ' Columns 9 to 11 are hidden but still get data types below, so values placed there stay
        ' typed even though the user never sees them.
        grdTWAlloc.Cols(0).Visible = False      'RID
        grdTWAlloc.Cols(9).Visible = False      'Allow Primary Conf
        grdTWAlloc.Cols(10).Visible = False     'Allow Primary Cxl
        grdTWAlloc.Cols(11).Visible = False      'DailyMax

        ' Styling is applied before widths and alignment are set, across every column including
        ' the hidden ones.
        PaintGrid(grdTWAlloc, 0, 1, 0, grdTWAlloc.Cols.Count - 1, -1, -1, -1, -1)

        grdTWAlloc.Cols(1).Width = 64
        grdTWAlloc.Cols(2).Width = 82
        grdTWAlloc.Cols(3).Width = 88
        grdTWAlloc.Cols(4).Width = 88
        grdTWAlloc.Cols(5).Width = 88
        grdTWAlloc.Cols(6).Width = 73
        grdTWAlloc.Cols(7).Width = 73
        grdTWAlloc.Cols(8).Width = 70

        grdTWAlloc.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWAlloc.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWAlloc.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWAlloc.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWAlloc.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWAlloc.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWAlloc.Cols(7).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWAlloc.Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter

        grdTWAlloc.Cols(1).TextAlign = TextAlignEnum.RightCenter
        grdTWAlloc.Cols(2).TextAlign = TextAlignEnum.RightCenter
        grdTWAlloc.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdTWAlloc.Cols(4).TextAlign = TextAlignEnum.CenterCenter
        grdTWAlloc.Cols(5).TextAlign = TextAlignEnum.CenterCenter
        grdTWAlloc.Cols(6).TextAlign = TextAlignEnum.CenterCenter
        grdTWAlloc.Cols(7).TextAlign = TextAlignEnum.CenterCenter
        grdTWAlloc.Cols(8).TextAlign = TextAlignEnum.RightCenter

        ' Unlike the RT grid, these captions are literal strings and not message fields.
        grdTWAlloc(0, 1) = "ALLOW"
        grdTWAlloc(0, 2) = "PLAN CD"
        grdTWAlloc(0, 3) = "VM DISC"
        grdTWAlloc(0, 4) = "WD CONF"
        grdTWAlloc(0, 5) = "WE CONF"
        grdTWAlloc(0, 6) = "WD CXL"
        grdTWAlloc(0, 7) = "WE CXL"
        grdTWAlloc(0, 8) = "# ALLOC"


        '****************************************
        'Set the Fields type
        '****************************************
        grdTWAlloc.Cols(1).DataType = GetType(Boolean)
        grdTWAlloc.Cols(1).DataType = GetType(Boolean)
        grdTWAlloc.Cols(1).DataType = GetType(Boolean)
        grdTWAlloc.Cols(2).DataType = GetType(String)
        grdTWAlloc.Cols(3).DataType = GetType(String)
        ' Columns 4 to 8 are typed Integer, so values entered in these editable code and count
        ' columns are held as integers.
        grdTWAlloc.Cols(4).DataType = GetType(Integer)
        grdTWAlloc.Cols(5).DataType = GetType(Integer)
        grdTWAlloc.Cols(6).DataType = GetType(Integer)
        grdTWAlloc.Cols(7).DataType = GetType(Integer)
        grdTWAlloc.Cols(8).DataType = GetType(Integer)
        grdTWAlloc.Cols(9).DataType = GetType(Boolean)   'Primary Conf
        grdTWAlloc.Cols(10).DataType = GetType(Boolean)  'Primary Cxl
        grdTWAlloc.Cols(11).DataType = GetType(Integer)   'Daily Max

        '****************************************
        'Default sorting on the grid 
        '****************************************
        grdTWAlloc.Sort(SortFlags.Ascending, 2)

        ' Makes sure the editable count columns of both grids end up visible after sorting; column
        ' 3 was already set visible earlier, and column 8 is set visible only here.
        grdTWRT.Cols(3).Visible = True

        grdTWAlloc.Cols(8).Visible = True

        'RATELEVEL ALLOC GRID ############################################################
        '****************************************
        'Remove all existing rows
        '****************************************
        grdTWRateLevelAlloc.Clear()
        ' Truncates the rate-level grid to its header row, as for the other grids.
        grdTWRateLevelAlloc.Rows.Count = 1

        ' Columns 4 and 5 allow edits but are hidden just below, so their values can only be set
        ' by code, not by the user.
        grdTWRateLevelAlloc.Cols(0).AllowEditing = False 'VM_TW_AllocID RID
        grdTWRateLevelAlloc.Cols(1).AllowEditing = True  'Allow
        grdTWRateLevelAlloc.Cols(2).AllowEditing = False 'Rate Level CD
        grdTWRateLevelAlloc.Cols(3).AllowEditing = True  'Code
        grdTWRateLevelAlloc.Cols(4).AllowEditing = True  'Override
        grdTWRateLevelAlloc.Cols(5).AllowEditing = True  'RateLevelID
        grdTWRateLevelAlloc.Cols(0).Visible = False      'RID
        grdTWRateLevelAlloc.Cols(4).Visible = False      'Allow Override
        grdTWRateLevelAlloc.Cols(5).Visible = False      'RID

        ' Styled the same way as the other grids, before widths are set.
        PaintGrid(grdTWRateLevelAlloc, 0, 1, 0, grdTWRateLevelAlloc.Cols.Count - 1, -1, -1, -1, -1)

        grdTWRateLevelAlloc.Cols(1).Width = 64
        grdTWRateLevelAlloc.Cols(2).Width = 82
        grdTWRateLevelAlloc.Cols(3).Width = 88
        grdTWRateLevelAlloc.Cols(4).Width = 73
        grdTWRateLevelAlloc.Cols(5).Width = 70

        grdTWRateLevelAlloc.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRateLevelAlloc.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRateLevelAlloc.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRateLevelAlloc.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRateLevelAlloc.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter

        grdTWRateLevelAlloc.Cols(1).TextAlign = TextAlignEnum.RightCenter
        grdTWRateLevelAlloc.Cols(2).TextAlign = TextAlignEnum.RightCenter
        grdTWRateLevelAlloc.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdTWRateLevelAlloc.Cols(4).TextAlign = TextAlignEnum.CenterCenter
        grdTWRateLevelAlloc.Cols(5).TextAlign = TextAlignEnum.RightCenter

        ' Captions for this grid are written by a separate routine, called after layout and before
        ' the data types are set.
        SetRLAllocGridRowHeader()

        '****************************************
        'Set the Fields type
        '****************************************
        grdTWRateLevelAlloc.Cols(1).DataType = GetType(Boolean)
        ' Column 3 is Integer here, whereas in the allocation grid column 3 is a String.
        grdTWRateLevelAlloc.Cols(2).DataType = GetType(String)
        grdTWRateLevelAlloc.Cols(3).DataType = GetType(Integer)
        grdTWRateLevelAlloc.Cols(4).DataType = GetType(Boolean)
        grdTWRateLevelAlloc.Cols(5).DataType = GetType(Integer)

        'SEASONS #############################################################################
        '****************************************
        'Default sorting on the grid 
        '****************************************
        grdTWRateLevelAlloc.Sort(SortFlags.Ascending, 2)

        ' The seasons grid is the only one filled in this routine; its data comes from mdtSeasons.
        grdSeasons.Clear()
        grdSeasons.Rows.Count = 2
        ' Column 0 holds the season ID and columns 10 to 15 hold values that the user never sees;
        ' all of them are hidden and read only.
        grdSeasons.Cols(0).AllowEditing = False
        grdSeasons.Cols(0).Visible = False
        grdSeasons.Cols(10).AllowEditing = False
        grdSeasons.Cols(10).Visible = False
        grdSeasons.Cols(11).AllowEditing = False
        grdSeasons.Cols(11).Visible = False

        ' The start and end dates are shown but cannot be edited in the grid.
        grdSeasons.Cols(1).AllowEditing = False
        grdSeasons.Cols(2).AllowEditing = False
        grdSeasons.Cols(12).AllowEditing = False
        ' Columns 12 to 15 mirror the four code columns 5 to 8 and are filled with the same values
        ' in the loop below.
        grdSeasons.Cols(12).Visible = False
        grdSeasons.Cols(13).AllowEditing = False
        grdSeasons.Cols(13).Visible = False
        grdSeasons.Cols(14).AllowEditing = False
        grdSeasons.Cols(14).Visible = False
        grdSeasons.Cols(15).AllowEditing = False
        grdSeasons.Cols(15).Visible = False

        ' Seasons grid styling follows the same pattern, spanning all sixteen columns that are
        ' indexed in this routine.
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

        ' Both date columns use the short date format held in VM_Date, so the dates display the
        ' same way wherever that format is used.
        grdSeasons.Cols(1).Format = VM_Date.VM_DateInfo.dtShortFormat
        grdSeasons.Cols(2).Format = VM_Date.VM_DateInfo.dtShortFormat

        grdSeasons(0, 1) = m_sMsg_START_DATE 'START DATE
        grdSeasons(0, 2) = m_sMsg_END_DATE 'END DATE
        grdSeasons(0, 3) = m_sMsg_TIER_TYPE '"TIER TYPE"
        grdSeasons(0, 4) = m_sMsg_TIER_LEVEL '"TIER LEVEL"
        grdSeasons(0, 5) = m_sMsg_WD_CONFIRM '"WD CONF"
        grdSeasons(0, 6) = m_sMsg_WE_CONFIRM '"WE CONF"
        grdSeasons(0, 7) = m_sMsg_WD_CXL '"WD CXL"
        grdSeasons(0, 8) = m_sMsg_WE_CXL '"WE CXL"
        grdSeasons(0, 9) = m_sMsg_REOPEN '"REOPEN"

        ' Row 0 holds the captions and is locked against edits.
        grdSeasons.Rows(0).AllowEditing = False

        ' Each season row is written to grid row iCounter + 1, because row 0 is the header; an
        ' empty mdtSeasons leaves no season data in the grid.
        For iCounter As Integer = 0 To mdtSeasons.Rows.Count - 1
            grdSeasons.Rows.Add()
            ' The season ID is stored in hidden column 0 so each grid row can be matched back to
            ' its source record.
            grdSeasons(iCounter + 1, 0) = mdtSeasons.Rows(iCounter)("TW_SeasonID")

            grdSeasons(iCounter + 1, 1) = mdtSeasons.Rows(iCounter)("StartDate")
            grdSeasons(iCounter + 1, 2) = mdtSeasons.Rows(iCounter)("EndDate")

            ' A null TierLevelID gives tier type 1 and level 0; otherwise tier type is 0 and the
            ' level holds the ID, for example TierLevelID 7 gives columns 3 and 4 the values 0 and
            ' 7.
            If mdtSeasons.Rows(iCounter)("TierLevelID") Is DBNull.Value Then
                grdSeasons(iCounter + 1, 3) = 1
                grdSeasons(iCounter + 1, 4) = 0
            Else
                grdSeasons(iCounter + 1, 3) = 0
                grdSeasons(iCounter + 1, 4) = CInt(mdtSeasons.Rows(iCounter)("TierLevelID"))
            End If

            '05-Oct-2011: This is an existing bug. WD Cxl value changes did not effect on combo
            If mdtSeasons.Rows(iCounter)("WD_ConfirmCodeID") IsNot DBNull.Value Then _
                grdSeasons(iCounter + 1, 5) = mdtSeasons.Rows(iCounter)("WD_ConfirmCodeID") : _
                grdSeasons(iCounter + 1, 12) = mdtSeasons.Rows(iCounter)("WD_ConfirmCodeID") Else _
                grdSeasons(iCounter + 1, 5) = -1 : grdSeasons(iCounter + 1, 12) = -1
            ' Each single-line If uses colons, so both assignments belong to the branch: the code
            ' ID goes to its visible column (5 to 8) and to its hidden mirror (12 to 15), and a
            ' null ID becomes -1 in both.
            If mdtSeasons.Rows(iCounter)("WE_ConfirmCodeID") IsNot DBNull.Value Then _
                grdSeasons(iCounter + 1, 6) = mdtSeasons.Rows(iCounter)("WE_ConfirmCodeID") : _
                grdSeasons(iCounter + 1, 13) = mdtSeasons.Rows(iCounter)("WE_ConfirmCodeID") Else _
                grdSeasons(iCounter + 1, 6) = -1 : grdSeasons(iCounter + 1, 13) = -1
            ' For example, a WD_CXLCodeID of 4 puts 4 in column 7 and in column 14, while a null
            ' value puts -1 in both.
            If mdtSeasons.Rows(iCounter)("WD_CXLCodeID") IsNot DBNull.Value Then _
                grdSeasons(iCounter + 1, 7) = mdtSeasons.Rows(iCounter)("WD_CXLCodeID") : _
                grdSeasons(iCounter + 1, 14) = mdtSeasons.Rows(iCounter)("WD_CXLCodeID") Else _
                grdSeasons(iCounter + 1, 7) = -1 : grdSeasons(iCounter + 1, 14) = -1
            ' The weekend cancel code follows the same pattern, using columns 8 and 15.
            If mdtSeasons.Rows(iCounter)("WE_CXLCodeID") IsNot DBNull.Value Then _
                grdSeasons(iCounter + 1, 8) = mdtSeasons.Rows(iCounter)("WE_CXLCodeID") : _
                grdSeasons(iCounter + 1, 15) = mdtSeasons.Rows(iCounter)("WE_CXLCodeID") Else _
                grdSeasons(iCounter + 1, 8) = -1 : grdSeasons(iCounter + 1, 15) = -1

            ' Reopen is converted with CInt without a null check, so it must hold a number; any
            ' nonzero value, such as 2, is stored as 1, and 0 stays 0.
            If CInt(mdtSeasons.Rows(iCounter)("Reopen")) <> 0 Then grdSeasons(iCounter + 1, 9) = 1 Else grdSeasons(iCounter + 1, 9) = 0
            ' Column 10 starts False for every loaded season.
            grdSeasons(iCounter + 1, 10) = False
            ' VMSeasonID goes into hidden column 11 and is also converted with CInt, so it must
            ' not be null.
            grdSeasons(iCounter + 1, 11) = CInt(mdtSeasons.Rows(iCounter)("VMSeasonID"))
        Next

        '****************************************
        'Set the form loader to true
        '****************************************
        bFormLoaded = True

    End Sub


End Class
