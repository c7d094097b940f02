' Sets up three grids on the form: grdILRT, grdILAlloc and grdSeasons. For each it sets editing,
' visibility, widths, alignment and header captions. It then fills grdSeasons from the rows of
' mdtSeasons. The other two grids are left with only a header row. bFormLoaded is cleared at the
' start and set again only at the very end, so code that reads it can tell the grids are still
' being rebuilt.
Imports Macros
Imports BelroVan.Business.Globals
Imports C1.Win.C1FlexGrid
Imports BelroVan.Controls
Imports BelroVan.Business
Imports BelroVan.Shared
Imports BelroVan.Shared.Schedule.SearchCriteria
Imports BelroVan.Shared.Staff
Imports BelroVan.Shared.Enums
Imports BelroVan.Shared.Common
Imports BelroVan.Shared.Contact
Imports BelroVan.Data.Common.Listing
Imports BelroVan.Shared.Employee
Imports BelroVan.Shared.Program.Listing
Imports BelroVan.Shared.Schedule

Partial Public Class frm_EYSetIntAcc
	Inherits Form

	''' <summary>
	''' Resets all three grids and rebuilds them from scratch, so calling it again first discards
	''' any rows and edits already in them.
	''' </summary>
	Public Sub SetupEZ_YieldGrids()

		Dim dtCodeType As New DataTable

		' Stays False until the last line of the method. If a conversion below throws, the flag is
		' left False.
		bFormLoaded = False

		' Clear empties the grid, then Rows.Count = 1 keeps only header row 0 for the captions
		' written below.
		grdILRT.Clear()
		grdILRT.Rows.Count = 1

		' Column 0 is hidden and read-only.
		grdILRT.Cols(0).AllowEditing = False
		grdILRT.Cols(0).Visible = False

		grdILRT.Cols(1).AllowEditing = False
		' Columns 1 and 2 are read-only, so in this grid only column 3 takes user input.
		grdILRT.Cols(2).Visible = True
		grdILRT.Cols(2).AllowEditing = False
		grdILRT.Cols(3).Visible = True
		grdILRT.Cols(3).AllowEditing = True

		grdILRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
		grdILRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
		grdILRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter

		grdILRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
		grdILRT.Cols(2).TextAlign = TextAlignEnum.RightCenter
		grdILRT.Cols(3).TextAlign = TextAlignEnum.RightCenter

		PaintGrid(grdILRT, 0, 1, 0, grdILRT.Cols.Count - 1, -1, -1, -1, -1)

		grdILRT.Cols(1).Width = 64
		grdILRT.Cols(2).Width = 64
		grdILRT.Cols(3).Width = 64

		' Row 0 is the fixed header row, and its captions come from the form's message fields.
		grdILRT(0, 1) = m_sMsg_5_UC_VM_RT
		grdILRT(0, 2) = m_sMsg_5_UC_N_RMS
		grdILRT(0, 3) = m_sMsg_7_UC_N_CLOSE

		' Clicking a header does not sort, but a sort arrow still shows for a sort made in code,
		' with its position drawn at the left of the header text.
		grdILRT.AllowSorting = AllowSortingEnum.NoneShowArrow
		grdILRT.ShowSortPosition = ShowSortPositionEnum.TextInHeaderLeft



		' Reset the same way as grdILRT, leaving only the header row.
		grdILAlloc.Clear()
		grdILAlloc.Rows.Count = 1


		grdILAlloc.Cols(0).AllowEditing = False

		' Column 1 and columns 4 to 8 are editable; columns 2 and 3 are read-only.
		grdILAlloc.Cols(1).AllowEditing = True
		grdILAlloc.Cols(2).AllowEditing = False
		grdILAlloc.Cols(3).AllowEditing = False
		grdILAlloc.Cols(4).AllowEditing = True
		grdILAlloc.Cols(5).AllowEditing = True
		grdILAlloc.Cols(6).AllowEditing = True
		grdILAlloc.Cols(7).AllowEditing = True
		grdILAlloc.Cols(8).AllowEditing = True

		' Columns 0, 9, 10 and 11 are hidden. They still get data types below, so values stored
		' there are typed.
		grdILAlloc.Cols(0).Visible = False
		grdILAlloc.Cols(9).Visible = False
		grdILAlloc.Cols(10).Visible = False
		grdILAlloc.Cols(11).Visible = False

		PaintGrid(grdILAlloc, 0, 1, 0, grdILAlloc.Cols.Count - 1, -1, -1, -1, -1)

		grdILAlloc.Cols(1).Width = 64
		grdILAlloc.Cols(2).Width = 82
		grdILAlloc.Cols(3).Width = 88
		grdILAlloc.Cols(4).Width = 88
		grdILAlloc.Cols(5).Width = 88
		grdILAlloc.Cols(6).Width = 73
		grdILAlloc.Cols(7).Width = 73
		grdILAlloc.Cols(8).Width = 70

		grdILAlloc.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
		grdILAlloc.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
		grdILAlloc.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
		grdILAlloc.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
		grdILAlloc.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
		grdILAlloc.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
		grdILAlloc.Cols(7).TextAlignFixed = TextAlignEnum.CenterCenter
		grdILAlloc.Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter

		grdILAlloc.Cols(1).TextAlign = TextAlignEnum.RightCenter
		grdILAlloc.Cols(2).TextAlign = TextAlignEnum.RightCenter
		grdILAlloc.Cols(3).TextAlign = TextAlignEnum.CenterCenter
		grdILAlloc.Cols(4).TextAlign = TextAlignEnum.CenterCenter
		grdILAlloc.Cols(5).TextAlign = TextAlignEnum.CenterCenter
		grdILAlloc.Cols(6).TextAlign = TextAlignEnum.CenterCenter
		grdILAlloc.Cols(7).TextAlign = TextAlignEnum.CenterCenter
		grdILAlloc.Cols(8).TextAlign = TextAlignEnum.RightCenter

		grdILAlloc(0, 1) = m_sMsg_5_UC_ALLOW
		grdILAlloc(0, 2) = m_sMsg_7_UC_PLAN_CD
		grdILAlloc(0, 3) = m_sMsg_7_UC_VM_DISC
		grdILAlloc(0, 4) = m_sMsg_7_UC_WD_CONF
		grdILAlloc(0, 5) = m_sMsg_7_UC_WE_CONF
		grdILAlloc(0, 6) = m_sMsg_6_UC_WD_CXL
		grdILAlloc(0, 7) = m_sMsg_6_UC_WE_CXL
		grdILAlloc(0, 8) = m_sMsg_7_UC_N_ALLOC

		' A Boolean type makes the grid show column 1 as a checkbox.
		grdILAlloc.Cols(1).DataType = GetType(System.Boolean)
		grdILAlloc.Cols(1).DataType = GetType(System.Boolean)
		grdILAlloc.Cols(1).DataType = GetType(System.Boolean)
		grdILAlloc.Cols(2).DataType = GetType(System.String)
		grdILAlloc.Cols(3).DataType = GetType(System.String)
		' Columns 4 to 8 are Int32, so the grid converts edits in them to integers.
		grdILAlloc.Cols(4).DataType = GetType(System.Int32)
		grdILAlloc.Cols(5).DataType = GetType(System.Int32)
		grdILAlloc.Cols(6).DataType = GetType(System.Int32)
		grdILAlloc.Cols(7).DataType = GetType(System.Int32)
		grdILAlloc.Cols(8).DataType = GetType(System.Int32)
		grdILAlloc.Cols(9).DataType = GetType(System.Boolean)
		grdILAlloc.Cols(10).DataType = GetType(System.Boolean)
		grdILAlloc.Cols(11).DataType = GetType(System.Int32)

		' The grid holds only its header row at this point, so this call puts no data rows in
		' order. Rows added later are not placed by it.
		grdILAlloc.Sort(SortFlags.Ascending, 2)



		'EY START SEASONS
		grdSeasons.Clear()
		' Only the header row is kept here. Each season i is written to row i + 1 after Rows.Add,
		' so no blank row follows the last season. With no seasons it holds just the header.
		grdSeasons.Rows.Count = 1

		' Hidden column 0 receives each season's EY_SeasonID in the loop below.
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
		' Hidden columns 12 to 15 get the same code ID as visible columns 5 to 8 when loaded. The
		' visible cells can be edited while nothing here changes the hidden copies.
		grdSeasons.Cols(13).AllowEditing = False
		grdSeasons.Cols(13).Visible = False
		grdSeasons.Cols(14).AllowEditing = False
		grdSeasons.Cols(14).Visible = False
		grdSeasons.Cols(15).AllowEditing = False
		grdSeasons.Cols(15).Visible = False

		PaintGrid(grdSeasons, 0, 1, 0, grdSeasons.Cols.Count - 1, -1, -1, -1, -1)

		' Widths are set only for the visible columns 1 to 9.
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

		' Start and end dates use the short date format from VM_Date.VM_DateInfo.
		grdSeasons.Cols(1).Format = VM_Date.VM_DateInfo.dtShortFormat
		grdSeasons.Cols(2).Format = VM_Date.VM_DateInfo.dtShortFormat

		grdSeasons(0, 1) = m_sMsg_10_UC_START_DATE
		grdSeasons(0, 2) = m_sMsg_8_UC_END_DATE
		grdSeasons(0, 3) = m_sMsg_9_UC_TIER_TYPE
		grdSeasons(0, 4) = m_sMsg_10_UC_TIER_LEVEL
		grdSeasons(0, 5) = m_sMsg_10_UC_WD_CONFIRM
		grdSeasons(0, 6) = m_sMsg_10_UC_WE_CONFIRM
		grdSeasons(0, 7) = m_sMsg_6_UC_WD_CXL
		grdSeasons(0, 8) = m_sMsg_6_UC_WE_CXL
		grdSeasons(0, 9) = m_sMsg_6_UC_REOPEN

		' The header row is locked. Columns 3 to 9 are not marked read-only, so their data cells
		' stay editable.
		grdSeasons.Rows(0).AllowEditing = False

		' An empty mdtSeasons skips the loop, leaving only the header row.
		For i As Integer = 0 To mdtSeasons.Rows.Count - 1

			grdSeasons.Rows.Add()
			grdSeasons(i + 1, 0) = mdtSeasons.Rows(i)("EY_SeasonID")
			grdSeasons(i + 1, 1) = mdtSeasons.Rows(i)("StartDate")
			grdSeasons(i + 1, 2) = mdtSeasons.Rows(i)("EndDate")

			' A null TierLevelID gives tier type 1 and level 0. Otherwise the type is 0 and the
			' level is the ID, so TierLevelID 3 gives columns 3 and 4 the values 0 and 3.
			If mdtSeasons.Rows(i)("TierLevelID") Is DBNull.Value Then
				grdSeasons(i + 1, 3) = 1
				grdSeasons(i + 1, 4) = 0
			Else
				grdSeasons(i + 1, 3) = 0
				grdSeasons(i + 1, 4) = CInt(mdtSeasons.Rows(i)("TierLevelID"))
			End If

			' A null code ID becomes -1 in both the visible column and its hidden copy. The same
			' pattern follows for the WE confirm, WD cancel and WE cancel codes.
			If Not mdtSeasons.Rows(i)("WD_ConfirmCodeID") Is DBNull.Value Then
				grdSeasons(i + 1, 5) = mdtSeasons.Rows(i)("WD_ConfirmCodeID")
				grdSeasons(i + 1, 12) = mdtSeasons.Rows(i)("WD_ConfirmCodeID")
			Else
				grdSeasons(i + 1, 5) = -1
				grdSeasons(i + 1, 12) = -1
			End If

			If Not mdtSeasons.Rows(i)("WE_ConfirmCodeID") Is DBNull.Value Then
				grdSeasons(i + 1, 6) = mdtSeasons.Rows(i)("WE_ConfirmCodeID")
				grdSeasons(i + 1, 13) = mdtSeasons.Rows(i)("WE_ConfirmCodeID")
			Else
				grdSeasons(i + 1, 6) = -1
				grdSeasons(i + 1, 13) = -1
			End If

			If Not mdtSeasons.Rows(i)("WD_CXLCodeID") Is DBNull.Value Then
				grdSeasons(i + 1, 7) = mdtSeasons.Rows(i)("WD_CXLCodeID")
				grdSeasons(i + 1, 14) = mdtSeasons.Rows(i)("WD_CXLCodeID")
			Else
				grdSeasons(i + 1, 7) = -1
				grdSeasons(i + 1, 14) = -1
			End If

			If Not mdtSeasons.Rows(i)("WE_CXLCodeID") Is DBNull.Value Then
				grdSeasons(i + 1, 8) = mdtSeasons.Rows(i)("WE_CXLCodeID")
				grdSeasons(i + 1, 15) = mdtSeasons.Rows(i)("WE_CXLCodeID")
			Else
				grdSeasons(i + 1, 8) = -1
				grdSeasons(i + 1, 15) = -1
			End If

			' Any nonzero Reopen becomes 1 and zero stays 0. Reopen is not checked for DBNull, and
			' CInt on DBNull throws an InvalidCastException.
			If CInt(mdtSeasons.Rows(i)("Reopen")) <> 0 Then
				grdSeasons(i + 1, 9) = 1
			Else
				grdSeasons(i + 1, 9) = 0
			End If

			' Column 10 starts False for every loaded row.
			grdSeasons(i + 1, 10) = False
			' VMSeasonID is also converted with CInt without a DBNull check.
			grdSeasons(i + 1, 11) = CInt(mdtSeasons.Rows(i)("VMSeasonID"))

		Next

		' Set only after every grid is configured and every season row is written.
		bFormLoaded = True

	End Sub


End Class
