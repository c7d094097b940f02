Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Partial Public Class frm_EYSetIntAcc
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Saves every flagged allocation row for the selected season and room type into Disc_CRS and
	''' the yield-season table, and queues reservation-system commands. Nothing happens unless both
	''' IDs are above zero.
	''' </summary>
	Private Sub ApplyDiscounts()
		Dim mdtDescChanges As DataTable = New DataTable
		Dim dtDisc_CRS As DataTable = New DataTable
		Dim dtDisc_CRSYldSsn As DataTable = New DataTable
		Dim lRow As Integer
		Dim drvDisc_CRS As DataRowView
		Dim drDisc_CRS As DataRow
		Dim itemDelFound As Boolean
		Dim discDelFound As Boolean
		Dim dvDisc As DataView
		Dim sCRSUpdateLogDetail As String
		Dim iEYPlanCodeID As Integer
		Dim row As DataRowView
		Dim mdvRTs As DataView

		If (m_iSelected_EYRTID > 0) Then
			If (m_iSelectedSeasonID > 0) Then
				Dim iVMRoomTypeID As Integer = EZ_Yield.GetVMRoomTypeID(Me.m_iSelected_EYRTID)
				Me.m_iSelected_VMRTID = iVMRoomTypeID
				dtDisc_CRS = EZ_Yield.GetDiscount(Me.m_iSelectedSeasonID, iVMRoomTypeID, 0)
				dtDisc_CRSYldSsn = EZ_Yield.GetDiscount(Me.m_iSelectedSeasonID, iVMRoomTypeID, 1)

				lRow = 1

				itemDelFound = False			'#429 07/30/13
				discDelFound = False			'#429 07/30/13

				While (lRow < Me.grdILAlloc.Rows.Count)
					'If this row has a checkmark, perform the delete or add as directed by its value.
					If (CBool(grdILAlloc.GetData(lRow, 9))) AndAlso (IsNumeric(CStr(grdILAlloc.GetData(lRow, 0)))) Then				  'row is checked
						Dim dvDiscCRS As DataView = New DataView(dtDisc_CRS, "EY_DiscountID=" & CStr(grdILAlloc.GetData(lRow, 0)), "EY_DiscountID", DataViewRowState.CurrentRows)
						Dim dvDiscCRSYLdSsn As DataView = New DataView(dtDisc_CRSYldSsn)

						If (CInt(grdILAlloc.GetData(lRow, 0)) <> -1) Then 'Delete selected.  callers who can delete discounts(sales) and callers who can allocate (marketing)
							If (Not CBool(grdILAlloc.GetData(lRow, 1))) Then
								For Each drvDisc_CRS In dvDiscCRS
									' Detail is start date, end date (both MM/dd/yy), VM room type
									' ID and plan code joined by "~", e.g. "<start>~<end>~12~PKG"
									' for room type 12 and plan code PKG.
									sCRSUpdateLogDetail = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & CStr(iVMRoomTypeID) & "~" & CStr(grdILAlloc.GetData(lRow, 2))

									If (EZ_Yield.UpdateCRSStatus(CStr(grdILAlloc.GetData(lRow, 2)))) Then
										' Insert(0, ...) puts the newest command first, so the
										' list ends in reverse order of queuing. For a checked row
										' the type 4 entry lands ahead of its type 3 entry.
										m_aCmdList.Insert(0, New Business.ComboArray(sCRSUpdateLogDetail, 3))
									End If

									drvDisc_CRS.BeginEdit()
									drvDisc_CRS.Delete()
									drvDisc_CRS.EndEdit()
								Next
							Else
								sCRSUpdateLogDetail = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & CStr(iVMRoomTypeID) & "~" & CStr(grdILAlloc.GetData(lRow, 2))

								If (EZ_Yield.UpdateCRSStatus(CStr(grdILAlloc.GetData(lRow, 2)))) Then
									m_aCmdList.Insert(0, New Business.ComboArray(sCRSUpdateLogDetail, 3))
								End If

								m_aCmdList.Insert(0, New Business.ComboArray(sCRSUpdateLogDetail, 4))

								' Allocation is capped at the room type's room count. That is grid
								' column 2 when m_RowRT is above zero, otherwise TotalNumberRooms
								' from mdtEYRT; e.g. 40 allocated against 25 rooms is saved as 25.
								If m_RowRT > 0 Then
									If CInt(Me.grdILAlloc.GetData(lRow, 8)) > CInt(Me.grdILRT.GetData(m_RowRT, 2)) Then
										Me.grdILAlloc.SetData(lRow, 8, CInt(Me.grdILRT.GetData(m_RowRT, 2)))
									End If
								Else
									Dim rowsRT As DataView = New DataView(Me.mdtEYRT, "EY_RoomTypeID=" & CStr(m_iSelected_EYRTID), "EY_RoomTypeID", DataViewRowState.CurrentRows)
									For Each row In rowsRT
										If CInt(Me.grdILAlloc.GetData(lRow, 8)) > CInt(row("TotalNumberRooms")) Then
											Me.grdILAlloc.SetData(lRow, 8, CInt(row("TotalNumberRooms")))
										End If
									Next
								End If

								For Each drvDisc_CRS In dvDiscCRS
									drvDisc_CRS.BeginEdit()
									drvDisc_CRS("WD_ConfirmCodeID") = CInt(grdILAlloc.GetData(lRow, 4))
									drvDisc_CRS("WE_ConfirmCodeID") = CInt(grdILAlloc.GetData(lRow, 5))
									drvDisc_CRS("WD_CXLCodeID") = CInt(grdILAlloc.GetData(lRow, 6))
									drvDisc_CRS("WE_CXLCodeID") = CInt(grdILAlloc.GetData(lRow, 7))
									drvDisc_CRS("Allocated") = CInt(grdILAlloc.GetData(lRow, 8))
									drvDisc_CRS.EndEdit()
								Next

								'Now we'll apply the same edits to the Disc_CRS_YldSsn table (The "yield season" table.)
								'Potential problem:
								'I'm assuming that every row in the Disc_CRS_YldSsn table (beyond the Disc_CRS table) that is relevant to the 
								'the current edit situation (WD_ConfirmationCodeID, etc.) exists in the YldSsn table. If it does not, then instead
								'of simply updating it, we will need to create a new row for it, because otherwise, it will not get an record
								'in the Disc_CRS table	
								iEYPlanCodeID = EZ_Yield.GetEYPlanCodeID(CStr(grdILAlloc.GetData(lRow, 2)))
								dvDiscCRSYLdSsn.RowFilter = "PlanCodeID=" & CStr(iEYPlanCodeID) & " AND EY_SeasonID = " & CStr(Me.m_iSelectedSeasonID)
								dvDiscCRSYLdSsn.RowStateFilter = DataViewRowState.CurrentRows

								For Each row In dvDiscCRSYLdSsn
									row.BeginEdit()
									row("WD_ConfirmCodeID") = CInt(grdILAlloc.GetData(lRow, 4))
									row("WE_ConfirmCodeID") = CInt(grdILAlloc.GetData(lRow, 5))
									row("WD_CXLCodeID") = CInt(grdILAlloc.GetData(lRow, 6))
									row("WE_CXLCodeID") = CInt(grdILAlloc.GetData(lRow, 7))
									row.EndEdit()
									discDelFound = True
								Next
							End If
							'Reset the Primary key (EY_DiscountID), fill with something meaningless
							grdILAlloc.SetData(lRow, 0, -1)
							grdILAlloc.SetData(lRow, 9, False)
							itemDelFound = True
						ElseIf (CInt(grdILAlloc.GetData(lRow, 0)) = -1) Then  'Then it's a new discount to be added.
							If (CBool(grdILAlloc.GetData(lRow, 1))) Then
								sCRSUpdateLogDetail = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & CStr(iVMRoomTypeID) & "~" & CStr(grdILAlloc.GetData(lRow, 2))

								If (EZ_Yield.UpdateCRSStatus(CStr(grdILAlloc.GetData(lRow, 2)))) Then
									m_aCmdList.Insert(0, New Business.ComboArray(sCRSUpdateLogDetail, 3))
								End If

								m_aCmdList.Insert(0, New Business.ComboArray(sCRSUpdateLogDetail, 4))

								itemDelFound = True			'#429 07/30/13

								drDisc_CRS = dtDisc_CRS.NewRow()
								drDisc_CRS("EY_SeasonID") = Me.m_iSelectedSeasonID
								drDisc_CRS("RoomTypeID") = iVMRoomTypeID
								drDisc_CRS("PlanCodeID") = CInt(grdILAlloc.GetData(lRow, 11))
								drDisc_CRS("WD_ConfirmCodeID") = CInt(grdILAlloc.GetData(lRow, 4))
								drDisc_CRS("WE_ConfirmCodeID") = CInt(grdILAlloc.GetData(lRow, 5))
								drDisc_CRS("WD_CXLCodeID") = CInt(grdILAlloc.GetData(lRow, 6))
								drDisc_CRS("WE_CXLCodeID") = CInt(grdILAlloc.GetData(lRow, 7))
								drDisc_CRS("Allocated") = CInt(grdILAlloc.GetData(lRow, 8))
								dtDisc_CRS.Rows.Add(drDisc_CRS)
							End If

							' For a new row the yield-season codes are updated whether or not the
							' row is checked. Only a checked row adds a Disc_CRS row.
							iEYPlanCodeID = EZ_Yield.GetEYPlanCodeID(CStr(grdILAlloc.GetData(lRow, 2)))
							dvDiscCRSYLdSsn.RowFilter = "PlanCodeID=" & CStr(iEYPlanCodeID) & " AND EY_SeasonID = " & CStr(Me.m_iSelectedSeasonID)
							dvDiscCRSYLdSsn.RowStateFilter = DataViewRowState.CurrentRows

							For Each row In dvDiscCRSYLdSsn
								row.BeginEdit()
								row("WD_ConfirmCodeID") = CInt(grdILAlloc.GetData(lRow, 4))
								row("WE_ConfirmCodeID") = CInt(grdILAlloc.GetData(lRow, 5))
								row("WD_CXLCodeID") = CInt(grdILAlloc.GetData(lRow, 6))
								row("WE_CXLCodeID") = CInt(grdILAlloc.GetData(lRow, 7))
								row.EndEdit()
								discDelFound = True
							Next
							grdILAlloc.SetData(lRow, 0, 0)			'Make primary key tag invalid.
							grdILAlloc.SetData(lRow, 9, False)
							itemDelFound = True
						End If
					End If
					' Clears the flag on every row, including flagged rows that had no numeric
					' key.
					grdILAlloc.SetData(lRow, 9, False)
					lRow = lRow + 1
				End While

				'Update the original table with the added rows.
				If (itemDelFound = True) Then
					EZ_Yield.UpdateTable(dtDisc_CRS)
					dtDisc_CRS.AcceptChanges()	'So prevent reinsertion of the rows which we marked for deletion.
				End If

				If (discDelFound) Then
					EZ_Yield.UpdateTable(dtDisc_CRSYldSsn)
					dtDisc_CRSYldSsn.AcceptChanges()	'Prevent deleted rows from remaining
				End If
			End If
		End If
	End Sub

	Private Sub grdILRT_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdILRT.BeforeRowColChange
		If (bFormLoaded) Then
			' m_RowRT takes the new row here. ApplyDiscounts below reads it for its allocation cap,
			' so it is set to the row being left while that runs.
			m_RowRT = e.NewRange.r2
			' Resetting to -1 keeps the first edit under the new room type from counting as a
			' repeat of the same row.
			m_LastAllocRowChanged = -1
			'If there are no Room Types, we don't want to check for changes on top of many Exceptions
			If (e.NewRange.r2 > 0) Then
				If (e.OldRange.r2 <> e.NewRange.r2) Then
					If (mdtEYRT.Rows.Count > 0 AndAlso grdILRT.Rows.Count > 1) Then
						'If there is a previous selection, apply its discount changes, if any: 
						'(We do this here, instead of grdILSail_Click, for performance, and because
						'the check box click takes place after the Click event.)
						If (e.NewRange.r1 > 0 And e.NewRange.r1 > 0) Then
							If (m_bFirstInit = False) Then
								' These must run before the selection below is overwritten,
								' because ApplyDiscounts saves the flagged grid rows against the
								' room type selected until now.
								m_RowRT = e.OldRange.r2
								ApplyDiscounts()
								m_RowRT = e.NewRange.r2
								ApplyRoomTypes()
							End If

							m_iSelected_EYRTID = CType(grdILRT.GetData(e.NewRange.r2, 0), Integer) 'set current RT
							' A room type ID of -1 hides the allocation group instead of loading
							' it.
							If (m_iSelected_EYRTID <> -1) Then
								m_iSelected_VMRTID = EZ_Yield.GetVMRoomTypeID(Me.m_iSelected_EYRTID)
								PopulateAllocations()
								GroupBox6.Visible = True
								GroupBox6.Enabled = True
							Else
								m_iSelected_VMRTID = -1
								GroupBox6.Visible = False
								GroupBox6.Enabled = False
							End If
						End If
					Else
						' With no room types loaded nothing is selected and the allocation group
						' is hidden.
						m_iSelected_EYRTID = -1
						m_iSelected_VMRTID = -1
						GroupBox6.Visible = False
						GroupBox6.Enabled = False
					End If
				End If
			End If
		End If

	End Sub

	''' <summary>
	''' Scans from row 0, header included, and returns False when no row's column 11 equals
	''' PlanCodeID.
	''' </summary>
	Private Function PlanCodeInAllocGrid(ByVal PlanCodeID As Integer) As Boolean
		Dim i As Integer = 0

		PlanCodeInAllocGrid = False
		While (i < grdILAlloc.Rows.Count)
			If (grdILAlloc.GetData(i, 11) = PlanCodeID) Then
				PlanCodeInAllocGrid = True
				Exit While
			End If
			i = i + 1
		End While
	End Function

	''' <summary>
	''' Removes rows whose plan code cell is empty or blank. Each removal restarts the scan from row
	''' 0 because RemoveItem shifts later rows up; the loop ends after a pass removes nothing.
	''' </summary>
	Private Sub RemoveBlankRows()
		Dim bNotDone As Boolean = False
		Dim lRow As Integer
		Dim bChanged As Boolean

		While (Not bNotDone)
			lRow = 0
			bChanged = False
			While (lRow < grdILAlloc.Rows.Count And bChanged = False)
				If ((grdILAlloc.GetData(lRow, 2) Is Nothing) OrElse (Trim(CStr(grdILAlloc.GetData(lRow, 2))) = "")) Then
					bChanged = True
					grdILAlloc.RemoveItem(lRow)
				End If
				lRow = lRow + 1
			End While
			If bChanged = False Then
				bNotDone = True
			End If

		End While
	End Sub
	Private Sub PopulateAllocations()
		Dim lRow As Integer
		Dim iVMRoomTypeID As Integer
		Dim bFormLoadedSaved As Boolean	'#470
		'#470 - protect this sub from re-entrance - called then recall upon a change to the first grid
		bFormLoadedSaved = Me.bFormLoaded
		' Clearing bFormLoaded keeps the grid event handlers from acting while the grid is
		' refilled. The saved value is restored at the end.
		Me.bFormLoaded = False

		'clear out current data table and repopulate otherwise data does 
		'not update with changed data from grid.  5/19/09
		mdtAlloc.Clear()

		' With no room type the group stays visible but disabled. With a season ID of zero or less
		' the grid is left as it was after the table is cleared.
		If m_iSelected_EYRTID = -1 Then
			GroupBox6.Visible = True
			GroupBox6.Enabled = False
		ElseIf (m_iSelectedSeasonID > 0) Then

			iVMRoomTypeID = EZ_Yield.GetVMRoomTypeID(Me.m_iSelected_EYRTID)

			Me.mdtAlloc = EZ_Yield.GetPlanCodesBySeasonRT(Me.m_iSelectedSeasonID, iVMRoomTypeID, 0)

			m_dvLU = Nothing

			m_dvLU = New DataView(Me.mdtAlloc)

			lRow = 0
			Me.grdILAlloc.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
			' Two rows plus one added per plan code leaves one blank row: with 3 plan codes there
			' are 5 rows, rows 1 to 3 filled and row 4 empty until RemoveBlankRows drops it. With
			' no plan codes only the blank row 1 remains to be removed.
			grdILAlloc.Rows.Count = 2
			Me.grdILAlloc.SetData(0, 1, m_sMsg_5_UC_ALLOW)
			Me.grdILAlloc.SetData(0, 2, m_sMsg_7_UC_PLAN_CD)
			Me.grdILAlloc.SetData(0, 3, m_sMsg_10_UC_VM_DISC_CD)
			Me.grdILAlloc.SetData(0, 4, m_sMsg_10_UC_WD_CONFIRM)
			Me.grdILAlloc.SetData(0, 5, m_sMsg_10_UC_WE_CONFIRM)
			Me.grdILAlloc.SetData(0, 6, m_sMsg_6_UC_WD_CXL)
			Me.grdILAlloc.SetData(0, 7, m_sMsg_6_UC_WE_CXL)
			Me.grdILAlloc.SetData(0, 8, m_sMsg_7_UC_N_ALLOC)
			grdILAlloc.Cols(8).AllowEditing = False
			grdILAlloc.Cols(8).Visible = False
			Me.bFormLoaded = False
			While lRow < Me.mdtAlloc.Rows.Count
				grdILAlloc.Rows.Add()
				If iVMRoomTypeID > 0 Then
					' A row keeps its discount key and is checked only when it belongs to this
					' season and VM room type and has a key other than -1. Anything else starts as
					' a new, unchecked row with allocation "0".
					If CInt(Me.mdtAlloc.Rows(lRow)("EY_SeasonID")) = Me.m_iSelectedSeasonID AndAlso CInt(Me.mdtAlloc.Rows(lRow)("RoomTypeID")) = iVMRoomTypeID AndAlso CInt(Me.mdtAlloc.Rows(lRow)("EY_DiscountID")) <> -1 Then

						Me.grdILAlloc.SetData(lRow + 1, 0, CInt(mdtAlloc.Rows(lRow)("EY_DiscountID")))
						Me.grdILAlloc.SetData(lRow + 1, 1, True)
						Me.grdILAlloc.SetData(lRow + 1, 8, CStr(Me.mdtAlloc.Rows(lRow)("Allocated")))
					Else
						Me.grdILAlloc.SetData(lRow + 1, 0, -1)
						Me.grdILAlloc.SetData(lRow + 1, 1, False)
						Me.grdILAlloc.SetData(lRow + 1, 8, "0")
					End If
				Else
					Me.grdILAlloc.SetData(lRow + 1, 0, -1)
					Me.grdILAlloc.SetData(lRow + 1, 1, False)
					Me.grdILAlloc.SetData(lRow + 1, 8, "0")
				End If
				Me.grdILAlloc.SetData(lRow + 1, 2, CStr(Me.mdtAlloc.Rows(lRow)("PlanCode")))
				Me.grdILAlloc.SetData(lRow + 1, 3, CStr(Me.mdtAlloc.Rows(lRow)("DiscountCode")))
				Me.grdILAlloc.SetData(lRow + 1, 4, CInt(Me.mdtAlloc.Rows(lRow)("WD_ConfirmCodeID")))
				Me.grdILAlloc.SetData(lRow + 1, 5, CInt(Me.mdtAlloc.Rows(lRow)("WE_ConfirmCodeID")))
				Me.grdILAlloc.SetData(lRow + 1, 6, CInt(Me.mdtAlloc.Rows(lRow)("WD_CXLCodeID")))
				Me.grdILAlloc.SetData(lRow + 1, 7, CInt(Me.mdtAlloc.Rows(lRow)("WE_CXLCodeID")))
				Me.grdILAlloc.SetData(lRow + 1, 9, False)
				Me.grdILAlloc.SetData(lRow + 1, 10, CBool(Me.mdtAlloc.Rows(lRow)("ParticipationReq")))

				'Stores the Disc_CRS primary key for the effective season objects.
				Me.grdILAlloc.SetData(lRow + 1, 11, CInt(Me.mdtAlloc.Rows(lRow)("EY_PlanCodeID")))
				lRow = lRow + 1
			End While

			Me.grdILAlloc.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 2)
			GroupBox6.Enabled = True
			grdILAlloc.Visible = True
			grdILAlloc.Enabled = True
			RemoveBlankRows()
		End If
		Me.bFormLoaded = bFormLoadedSaved	 '#470
	End Sub

	Private Sub grdILAlloc_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILAlloc.AfterEdit
		If (bFormLoaded) Then
			If (e.Col = 8) Then
				' An allocation edit is cancelled when UpdateCRSStatus returns False for the row's
				' plan code.
				If Not (BelroVan.Business.EZ_Yield.UpdateCRSStatus(CStr(grdILAlloc.GetData(e.Row, 2)))) Then
					MsgBox(m_sMsg_49_N_Allocated_may_not_be_changed_for_this)	  'can't change alloc in Setup
					e.Cancel = True
					Me.grdILAlloc.SetData(e.Row, 8, CStr(Me.mdtAlloc.Rows(e.Row - 1)("Allocated")))
					Exit Sub
				End If
				'Don't allow allocating 0  8/13/09
				If (CInt(grdILAlloc.GetData(e.Row, 8)) <= 0) AndAlso (CBool(Me.grdILAlloc.GetData(e.Row, 1))) Then
					MsgBox(m_sMsg_58_Cannot_set_to_Zero_Please_uncheck_thi)
					e.Cancel = True
					Me.grdILAlloc.SetData(e.Row, 8, CStr(Me.mdtAlloc.Rows(e.Row - 1)("Allocated")))
					Exit Sub
				End If
			End If

			If (Not CBool(Me.grdILAlloc.GetData(e.Row, 1))) Then	 'checkbox listed as false means allocation is set to NO in full EZY
				'Remove the record from SeasonalDiscounts

				'#535 07/30/12	 In BS form, make sure the VM Season is not yieldsetup
				'                was not allocated						 #822
				'check to prohibit extra deletes of same Disc code back to back
				If (Not CBool(BelroVan.Business.Globals.LicenseKey.CREZ_Yield) OrElse Not (m_LastAllocRowChanged = -1 Or m_LastAllocRowChanged <> e.Row)) AndAlso (m_iSelectedVMSeasonID > 0 AndAlso m_iSelected_VMRTID > 0) Then
					m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
					' Doubling single quotes keeps a discount code with an apostrophe from
					' breaking the filter. The first match is used.
					m_dvLU.RowFilter = "DiscountCode='" + Trim(CStr(Me.grdILAlloc.GetData(e.Row, 3))).Replace("'", "''") + "'"
					If m_dvLU.Count > 0 Then
						m_drv = m_dvLU.Item(0)
						EZ_Yield.DeleteYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, CInt(m_drv("DiscountCodeID")))
					End If
				End If

				'#535 07/30/12   Put back the delete to the rest of the code since we need to make sure
				'                each discount is set to zero for free sales and rev fin sales.
			ElseIf (CBool(Me.grdILAlloc.GetData(e.Row, 1))) Then	'new discount need to be inserted
				' Only without the CREZ_Yield licence does checking a row add the yield seasonal
				' discount here.
				If CBool(BelroVan.Business.Globals.LicenseKey.CREZ_Yield) = False Then
					If m_iSelectedVMSeasonID > 0 AndAlso m_iSelected_VMRTID > 0 Then
						m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
						m_dvLU.RowFilter = "DiscountCode='" + Trim(CStr(Me.grdILAlloc.GetData(e.Row, 3))).Replace("'", "''") + "'"
						If m_dvLU.Count > 0 Then
							m_drv = m_dvLU.Item(0)
							EZ_Yield.AddYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, CInt(m_drv("DiscountCodeID")))
						End If
					End If
				End If
			End If
			'Set the Allocated column to TotalNumberRooms if allocation is checked so that whn PMS syncroniztion occurs and allocation box is checked
			' any alloted room type is added to EY sales deoed not get a zero allocation injected.   2/26/10
			m_LastAllocRowChanged = e.Row
			' Column 9 flags the row as pending. ApplyDiscounts acts only on flagged rows and
			' clears the flag on every row it visits.
			Me.grdILAlloc.SetData(e.Row, 9, True)
			' Checking the box sets the allocation to column 2 of the current room type row, when
			' that value is numeric.
			If (e.Col = 1 AndAlso CBool(Me.grdILAlloc.GetData(e.Row, 1)) AndAlso IsNumeric(Me.grdILRT.GetData(Me.grdILRT.Row, 2))) Then
				Me.grdILAlloc.SetData(e.Row, 8, CInt(Me.grdILRT.GetData(Me.grdILRT.Row, 2)))
			End If
		End If
	End Sub

End Class
