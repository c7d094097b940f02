' Tracks which discount row and rate cell the user is on, blocks edits for dates before the audit
' date, and restores a grid row from the original rate table. Moving the cursor records the row's
' discount code ID from column 3. For rate columns 5 to 12 it also records the cell's numeric
' value as the previous rate, using 0 otherwise. UndoRowChanges finds the rows in m_PC and
' m_PC_Orig that share the grid row's date, room type and discount code, copies the original
' discount and rate fields back into m_PC, and rewrites columns 5 to 12. Both event handlers do
' nothing while m_bLoading is set.
Option Compare Text

Imports BelroVan.Business.Globals

Partial Public Class frmSetTWOverrideRate
	Inherits System.Windows.Forms.Form

#Region "Data Elements"

#End Region

	Private Sub grdDiscounts_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdDiscounts.AfterRowColChange

		'******************************************************************
		'If the Window is not fully loaded, then the Range should not change
		'******************************************************************
		If m_bLoading Then Exit Sub

		'*****************************************************************
		'If the grid doesn't have focus, then the Range should not change
		'*****************************************************************
		If grdDiscounts.Focused = False Then Exit Sub

		'******************************************************
		'If the Selected Cell is on a different row get the Discount Code.
		'******************************************************
		If e.NewRange.r1 > 0 Then
			' Row 0 is the header, so only data rows update the selected discount code; CInt
			' throws if column 3 holds text that is not a number.
			m_SelectedDiscountCodeID = CInt(grdDiscounts.Item(e.NewRange.r1, 3))
		End If

		'************************************************************
		'If selected column is not a rate column clear the previous rate
		'************************************************************
		If e.NewRange.c1 < 5 OrElse e.NewRange.c1 > 12 Then
			' Columns below 5 or above 12 hold no rate, so the previous rate is reset; for
			' example, moving to column 3 or 13 gives 0.
			mdecPrevRate = 0
			Exit Sub
		End If

		'***********************************
		'If selected cell has a valid value, set the previous rate
		'***********************************
		If grdDiscounts.Item(e.NewRange.r1, e.NewRange.c1) <> "" Then
			' A cell holding text such as "n/a" fails IsNumeric and gives 0, so CDec below only
			' sees numeric values.
			If IsNumeric(grdDiscounts.Item(e.NewRange.r1, e.NewRange.c1)) Then
				mdecPrevRate = CDec(grdDiscounts.Item(e.NewRange.r1, e.NewRange.c1))
			Else
				mdecPrevRate = 0
			End If
		Else
			mdecPrevRate = 0
		End If

	End Sub

	Private Sub grdDiscounts_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdDiscounts.BeforeEdit

		'******************************************************************
		'If the Window is not fully loaded, they should not be able to enter a room rate
		'******************************************************************
		If m_bLoading Then Exit Sub

		'*****************************************************************
		'Can not modify Rate Changes that have already happened.
		'*****************************************************************
		If m_SelectedDate <> VM_Date.gdatDefaultDate Then
			' Only a non-default selected date is checked; a date earlier than m_AuditDate counts
			' as already past, so its rates stay locked.
			If m_SelectedDate < m_AuditDate Then
				' The message is shown once; the edit is cancelled every time.
				If m_bGaveWarning = False Then
					Dim sMsg = m_sMsg_27_Please_enter_a_future_date
					MsgBox(sMsg)
					' Once set, the flag keeps later blocked edits silent; this method never
					' clears it.
					m_bGaveWarning = True
				End If
				e.Cancel = True
			End If
		End If

	End Sub

	''' <summary>
	''' Puts one grid row back to its original values, keyed by the grid row's date in column 2,
	''' discount code in column 3 and room type in column 4, updating both the working table and the
	''' grid cells.
	''' </summary>
	Private Sub UndoRowChanges(ByVal GrdDiscountRowID As Integer)

		Dim dvPC_WD, dvPC_WE As DataView
		Dim drvPC_WD, drvPC_WE As DataRowView
		Dim sAvailDate, sRoomTypeID, sDiscountCodeID As String
		Dim sRows, sSort As String

		'=======================================================
		'Build a list of all the Promotional Codes that match Discount Code
		'=======================================================
		sAvailDate = "AvailDate=#" & CDate(grdDiscounts.Item(GrdDiscountRowID, 2)).ToString("MM/dd/yy", Globalization.CultureInfo.InvariantCulture) & "#"
		sRoomTypeID = " AND RoomTypeID=" & CStr(grdDiscounts.Item(GrdDiscountRowID, 4))
		sDiscountCodeID = " AND DiscountCodeID=" & CStr(grdDiscounts.Item(GrdDiscountRowID, 3))
		sRows = sAvailDate & sRoomTypeID & sDiscountCodeID
		sSort = "AvailDate"
		' The same filter runs against the working table m_PC and the original copy m_PC_Orig; for
		' room type 7 and discount code 12 it reads AvailDate=#...# AND RoomTypeID=7 AND
		' DiscountCodeID=12.
		dvPC_WD = New DataView(m_PC, sRows, sSort, DataViewRowState.CurrentRows)
		dvPC_WE = New DataView(m_PC_Orig, sRows, sSort, DataViewRowState.CurrentRows)

		For Each drvPC_WD In dvPC_WD

			' Each working row is paired with every matching original row, so with several
			' original matches the last one's values remain; with none, nothing is restored and
			' the grid is untouched.
			For Each drvPC_WE In dvPC_WE
				drvPC_WD.BeginEdit()
				drvPC_WD("DiscountPercentage") = drvPC_WE("DiscountPercentage")
				drvPC_WD("DiscountAmount") = drvPC_WE("DiscountAmount")
				drvPC_WD("RatePerOne_WD") = drvPC_WE("RatePerOne_WD")
				drvPC_WD("RatePerTwo_WD") = drvPC_WE("RatePerTwo_WD")
				drvPC_WD("RatePerThree_WD") = drvPC_WE("RatePerThree_WD")
				drvPC_WD("RatePerFour_WD") = drvPC_WE("RatePerFour_WD")
				drvPC_WD("RatePerFive_WD") = drvPC_WE("RatePerFive_WD")
				drvPC_WD("RatePerSix_WD") = drvPC_WE("RatePerSix_WD")
				drvPC_WD("RatePerOne_WE") = drvPC_WE("RatePerOne_WE")
				drvPC_WD("RatePerTwo_WE") = drvPC_WE("RatePerTwo_WE")
				drvPC_WD("RatePerThree_WE") = drvPC_WE("RatePerThree_WE")
				drvPC_WD("RatePerFour_WE") = drvPC_WE("RatePerFour_WE")
				drvPC_WD("RatePerFive_WE") = drvPC_WE("RatePerFive_WE")
				drvPC_WD("RatePerSix_WE") = drvPC_WE("RatePerSix_WE")
				' Clearing Modified marks the restored row as unchanged, since its values now
				' equal the original.
				drvPC_WD("Modified") = 0
				drvPC_WD.EndEdit()

				' A DBNull original value becomes an empty cell; the percentage in column 5 passes
				' False as FormatRate's second argument, while the amount and rate columns pass
				' True, all with 2 as the third.
				If drvPC_WE("DiscountPercentage") IsNot System.Convert.DBNull Then
					grdDiscounts.Item(GrdDiscountRowID, 5) = FormatRate(CDec(drvPC_WE("DiscountPercentage")), False, 2)
				Else : grdDiscounts.Item(GrdDiscountRowID, 5) = ""
				End If

				If drvPC_WE("DiscountAmount") IsNot System.Convert.DBNull Then
					grdDiscounts.Item(GrdDiscountRowID, 6) = FormatRate(CDec(drvPC_WE("DiscountAmount")), True, 2)
				Else : grdDiscounts.Item(GrdDiscountRowID, 6) = ""
				End If


				If drvPC_WE("RatePerOne_WD") IsNot System.Convert.DBNull Then
					grdDiscounts.Item(GrdDiscountRowID, 7) = FormatRate(CDec(drvPC_WE("RatePerOne_WD")), True, 2)
				Else : grdDiscounts.Item(GrdDiscountRowID, 7) = ""
				End If

				If drvPC_WE("RatePerTwo_WD") IsNot System.Convert.DBNull Then
					grdDiscounts.Item(GrdDiscountRowID, 8) = FormatRate(CDec(drvPC_WE("RatePerTwo_WD")), True, 2)
				Else : grdDiscounts.Item(GrdDiscountRowID, 8) = ""
				End If

				If drvPC_WE("RatePerThree_WD") IsNot System.Convert.DBNull Then
					grdDiscounts.Item(GrdDiscountRowID, 9) = FormatRate(CDec(drvPC_WE("RatePerThree_WD")), True, 2)
				Else : grdDiscounts.Item(GrdDiscountRowID, 9) = ""
				End If

				If drvPC_WE("RatePerFour_WD") IsNot System.Convert.DBNull Then
					grdDiscounts.Item(GrdDiscountRowID, 10) = FormatRate(CDec(drvPC_WE("RatePerFour_WD")), True, 2)
				Else : grdDiscounts.Item(GrdDiscountRowID, 10) = ""
				End If

				If drvPC_WE("RatePerFive_WD") IsNot System.Convert.DBNull Then
					grdDiscounts.Item(GrdDiscountRowID, 11) = FormatRate(CDec(drvPC_WE("RatePerFive_WD")), True, 2)
				Else : grdDiscounts.Item(GrdDiscountRowID, 11) = ""
				End If

				If drvPC_WE("RatePerSix_WD") IsNot System.Convert.DBNull Then
					grdDiscounts.Item(GrdDiscountRowID, 12) = FormatRate(CDec(drvPC_WE("RatePerSix_WD")), True, 2)
				Else : grdDiscounts.Item(GrdDiscountRowID, 12) = ""
				End If

				' Column 13 is reset to False together with the Modified field, and the grid is
				' redrawn so the restored values show.
				grdDiscounts.Item(GrdDiscountRowID, 13) = False

				Me.grdDiscounts.Refresh()

			Next

		Next

	End Sub

End Class
