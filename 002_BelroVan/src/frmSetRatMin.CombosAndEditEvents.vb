' Saves the min-night-by-room-type setting, builds the status, confirmation-code and cancel-policy
' lookup lists, and guards grid editing on the form. SetupComboBoxes loads each list from its
' table, adds blank entries, and swaps known codes for message text. It then calls
' MapComboBoxesToGrid, which turns each list into an ID-to-text map for grid columns. The grid
' handlers block edits to grayed cells in column 0, and they will not let a dated grdMNS row be
' left without a status. On close, pending changes are applied unless the interface check fails,
' and SendPSTATUS is always called.
Option Compare Text
Option Strict Off
Option Explicit On 

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Partial Public Class frmSetRatMin
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' The values are fixed explicitly from 0 to 6, so their numbers do not depend on the order of
	''' the members.
	''' </summary>
	Public Enum eCmdType
		PCLOSE = 0
		POPEN = 1
		POVERALL = 2
		PSPECIFIC = 3
		PGUARANTEE = 4
		PRATE = 5
		PSTATUS = 6
	End Enum
	
	'------------------------------------------------------------------------------
	'------------------------------------------------------------------------------
	
	'------------------------------------------------------------------------------
	
	'------------------------------------------------------------------------------
	'------------------------------------------------------------------------------
	
	Private Sub cbMinNightByRT_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbMinNightByRT.CheckedChanged
		Dim MyErr As Exception
		
		Dim Cursor As New CCursor
		
		
		Try
			' Rows(0) needs at least one system parameter row; if the table is empty, the
			' exception is caught below and shown as an update error.
			m_dtSystemParam.Rows(0).Item("MinNightByRT") = cbMinNightByRT.Checked
			Globals.Tables.Update(m_dtSystemParam)
			' AcceptChanges runs after the update call, which marks the row as unchanged so the
			' same edit is not treated as pending again.
			m_dtSystemParam.AcceptChanges()
			' -1 clears the room type selection before the grid is rebuilt under the new setting.
			m_Selected_RTID = - 1
			SetupRTGrid()
		Catch MyErr
			MsgBox(MyErr.Message, MsgBoxStyle.Critical, m_sMsg_24_Update_SystemParam_Table)
		Finally
			
			' Clear runs in Finally, so the cursor is restored whether the save succeeded or
			' failed.
			Cursor.Clear()
		End Try
	End Sub
	
	''' <summary>
	''' Sets up the grid combo boxes.
	''' </summary>
	Private Sub SetupComboBoxes()
		Dim I As Integer
		
		' Only status IDs 4 and 5 come from the table.
		marrStatus = Utility.BuildComboArray("TW_Status", "StatusDesc", "StatusID", "", "", "StatusID IN (4,5)", "StatusID", True)
		marrStatus.Insert(0, New ComboArray("SOFT", 1))
		' After both inserts the order is blank (-1), SOFT (1), then the table rows. The -1 blank
		' is the value the grdMNS checks treat as "no status".
		marrStatus.Insert(0, New ComboArray("", - 1))
		
		' A failed load is swallowed so setup continues. Here the blank entry uses ID 0 instead of
		' -1.
		Try
			marrConfirmCode = Utility.BuildComboArray("TW_ConfirmationCode", "ConfCode", "TW_ConfirmationCodeID", "", "", "", "ConfCode", True)
			marrConfirmCode.Insert(0, New ComboArray("", 0))
		Catch 
		End Try
		
		Try
			marrCXLCode = Utility.BuildComboArray("TW_CXLCode", "CodeDesc", "TW_CXLCodeID", "", "", "", "ListOrderID", True)
			marrCXLCode.Insert(0, New ComboArray("", 0))
		Catch 
		End Try
		
		
		' Translation for Central Pane Status
		Dim cboItem As ComboArray
		For I = 0 To marrStatus.Count - 1
			cboItem = marrStatus.Item(I)
			' Option Compare Text makes these matches case-insensitive. Descriptions that match no
			' case keep their loaded text.
			Select Case cboItem.Description
				Case "SOFT"
					cboItem.Description = m_sMsg_4_UC_SOFT
				Case "MLOS"
					cboItem.Description = m_sMsg_4_UC_MLOS
				Case "CTA"
					cboItem.Description = m_sMsg_3_UC_CTA
			End Select
		Next 
		
		
		' Translation for Confirmation Code
		For I = 0 To marrConfirmCode.Count - 1
			cboItem = marrConfirmCode.Item(I)
			Select Case cboItem.Description
				Case "DEP"
					cboItem.Description = m_sMsg_3_UC_DEP
				Case "FULLPAY"
					cboItem.Description = m_sMsg_7_UC_FULLPAY
				Case "FY"
					cboItem.Description = m_sMsg_2_UC_FY
				Case "GTD"
					cboItem.Description = m_sMsg_3_UC_GTD
				Case "HOLD"
					cboItem.Description = m_sMsg_4_UC_HOLD
				Case "VC"
					cboItem.Description = m_sMsg_2_UC_VC
			End Select
		Next 
		
		' Translation for Cancel Policy
		For I = 0 To marrCXLCode.Count - 1
			cboItem = marrCXLCode.Item(I)
			Select Case cboItem.Description
				Case "01D"
					cboItem.Description = m_sMsg_3_UC_01D
				Case "02D"
					cboItem.Description = m_sMsg_3_UC_02D
				Case "03D"
					cboItem.Description = m_sMsg_3_UC_03D
				Case "04D"
					cboItem.Description = m_sMsg_3_UC_04D
				Case "05D"
					cboItem.Description = m_sMsg_3_UC_05D
				Case "07D"
					cboItem.Description = m_sMsg_3_UC_07D
				Case "10D"
					cboItem.Description = m_sMsg_3_UC_10D
				Case "14D"
					cboItem.Description = m_sMsg_3_UC_14D
				Case "15D"
					cboItem.Description = m_sMsg_3_UC_15D
				Case "21D"
					cboItem.Description = m_sMsg_3_UC_21D
				Case "24D"
					cboItem.Description = m_sMsg_3_UC_24D
				Case "28D"
					cboItem.Description = m_sMsg_3_UC_28D
				Case "30D"
					cboItem.Description = m_sMsg_3_UC_30D
				Case "35D"
					cboItem.Description = m_sMsg_3_UC_35D
				Case "60D"
					cboItem.Description = m_sMsg_3_UC_60D
				Case "24H"
					cboItem.Description = m_sMsg_3_UC_24H
				Case "48H"
					cboItem.Description = m_sMsg_3_UC_48H
				Case "72H"
					cboItem.Description = m_sMsg_3_UC_72H
				Case "4PM"
					cboItem.Description = m_sMsg_3_UC_4PM
				Case "6PM"
					cboItem.Description = m_sMsg_3_UC_6PM
				Case "90D"
					cboItem.Description = m_sMsg_3_UC_90D
				Case "01Y"
					cboItem.Description = m_sMsg_3_UC_01Y
			End Select
		Next 
		
		
		' Mapping must come after all three lists are built and translated, because the grid maps
		' are built from those descriptions.
		Call MapComboBoxesToGrid()
	End Sub
	
	Private Sub grdRT_StartEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRT.StartEdit
		' Cancel is reset first so that only grayed check cells in column 0 are refused.
		eventArgs.Cancel = False
		If eventArgs.Col = 0 Then
			If grdRT.GetCellCheck(eventArgs.Row, eventArgs.Col) = CheckEnum.TSGrayed Then
				' Cannot change the Inventory column for Private Rooms
				eventArgs.Cancel = True
			End If
		End If
	End Sub
	
	Private Sub grdDC_StartEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdDC.StartEdit
		eventArgs.Cancel = False
		If eventArgs.Col = 0 Then
			If grdDC.GetCellCheck(eventArgs.Row, eventArgs.Col) = CheckEnum.TSGrayed Then
				eventArgs.Cancel = True
			End If
		End If
	End Sub
	
	Private Sub MapComboBoxesToGrid()
		Dim item As ComboArray
		Dim name As System.Collections.Specialized.ListDictionary
		Dim code As System.Collections.Specialized.ListDictionary
		Dim cxl As System.Collections.Specialized.ListDictionary
		
		' Only marrStatus is tested here. ListDictionary.Add throws on a duplicate ID, so each
		' list needs unique IDs.
		If Not marrStatus Is Nothing Then
			
			name = New System.Collections.Specialized.ListDictionary
			code = New System.Collections.Specialized.ListDictionary
			cxl = New System.Collections.Specialized.ListDictionary
			
			For Each item In marrStatus
				name.Add(item.ID, item.Description)
			Next 
			' Column 3 stores the status ID and shows its text. It is the same column the
			' validation handlers check.
			grdMNS.Cols.Item(3).DataMap = name
			
			For Each item In marrConfirmCode
				code.Add(item.ID, item.Description)
			Next 
			' Two columns share one confirmation-code map, and columns 8 and 9 share one
			' cancel-policy map.
			grdDC.Cols.Item(6).DataMap = code
			grdDC.Cols.Item(7).DataMap = code
			
			For Each item In marrCXLCode
				cxl.Add(item.ID, item.Description)
			Next 
			grdDC.Cols.Item(8).DataMap = cxl
			grdDC.Cols.Item(9).DataMap = cxl
			
		End If
	End Sub
	
	Private Sub frmSetRatMin_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
		If m_bChanged Then
			' When the license flag is set and device "CR2" is not reported active, changes are
			' not applied and the user is told.
			If Globals.LicenseKey.CRZalriTro2 AndAlso Not Globals.DeviceServer.isDevActive("CR2", 15000) Then
				MsgBox(m_sMsg_45_Two_Way_Interface_not_active_Update_Ab, MsgBoxStyle.OkOnly, m_sMsg_14_Update_Failed)
			ElseIf m_MNSRowID <> - 1 Then
				Call ApplyChanges(m_MNSRowID, grdRT.Row)
			Else
				Call ApplyChanges(grdMNS.Row, grdRT.Row)
			End If
		End If
		
		' This is called whether or not changes were applied, and closing is never cancelled here.
		Call SendPSTATUS()
		
	End Sub
	
	Private Sub grdMNS_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles grdMNS.Validating
		With grdMNS
			If (.Item(.Row, 0)) IsNot Nothing Then
				If IsDate(.Item(.Row, 0)) Then
					' A status of 0 or less, such as the -1 blank, counts as unset. Resetting it
					' to -1 shows the blank entry, and Cancel keeps focus in the grid.
					If .Item(.Row, 3) <= 0 Then
						eventArgs.Cancel = True
						MsgBox(m_sMsg_24_Must_select_Status_Type, MsgBoxStyle.OkOnly)
						.Item(.Row, 3) = - 1
					End If
				End If
			End If
		End With
	End Sub
	
	Private Sub grdMNS_BeforeRowColChange(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdMNS.BeforeRowColChange
		With grdMNS
			' These checks are skipped until the form is loaded, so filling the grid does not
			' raise prompts.
			If m_bFormLoaded Then
				' Only a move to another row is checked. Moving between columns of the same row
				' passes.
				If eventArgs.NewRange.r1 <> eventArgs.OldRange.r1 Then
					' Last row to have been edited
					If (.Item(eventArgs.OldRange.r1, 0)) IsNot Nothing Then
						If IsDate(.Item(eventArgs.OldRange.r1, 0)) AndAlso .Item(eventArgs.OldRange.r1, 3) <= 0 Then
							eventArgs.Cancel = True
							MsgBox(m_sMsg_24_Must_select_Status_Type, MsgBoxStyle.OkOnly)
							.Item(eventArgs.OldRange.r1, 3) = - 1
						End If
					End If
				End If
			End If
		End With
	End Sub
End Class
