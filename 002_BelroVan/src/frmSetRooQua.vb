' Shows the room qualifier types in a grid where the user can add and delete descriptions. At load
' it fetches the table sorted by description, binds the grid to it and styles the grid. Deletes
' need a Yes answer and are refused for qualifiers used by rooms. Inserts stop at 20 current rows.
' All edits stay in the table until the form closes, when only the changed rows are written back.
Option Explicit On

Imports BelroVan.Business

Public Class frmSetRooQua
	Public m_sMsg_11_UC_DESCRIPTION As String = "DESCRIPTION"
	Public m_sMsg_11_Delete_Row As String = "Delete Row?"
	Public m_sMsg_8_Caution As String = "Caution!"
	Public m_sMsg_24_Cannot_delete_qualifier As String = "Cannot delete qualifier."
	Public m_sMsg_42_This_qualifier_is_used_by_1_or_more_roo As String = "This qualifier is used by 1 or more rooms."
	Public m_sMsg_12_Delete_error As String = "Delete error"
	Public m_sMsg_31_Only_20_qualifiers_are_allowed As String = "Only 20 qualifiers are allowed."

	''' <summary>
	''' The grid is bound to this table, which holds all pending edits until closing.
	''' </summary>
	Private mdtRoomQualifierType As New DataTable
	Private mrTable As New DataTable("mrTable")
	Private mrSetup As Boolean = True

	Private Sub frmSetRooQua_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

		' This must come first, because the grid setup binds to this table and indexes its columns
		' 0 and 1.
		Call SetupTables()
		Call SetupgrdQualifiers()
	End Sub

	Protected Sub SetupTables()
		mdtRoomQualifierType = Globals.Tables.RoomQualifierType(" ORDER BY [Description] ")
	End Sub
	
	Private Sub SetupgrdQualifiers()

		With grdQualifiers
			.DataSource = mdtRoomQualifierType
			.HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
			.HeadingStyle.ForeColor = Utility.GridHeaderTextColor
			.RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
			.BackColor = Utility.GridBkgrColor

			' Column 0 is hidden and column 1 is the description, which DataWidth limits to 20
			' characters.
			.Splits(0).DisplayColumns(0).Visible = False
			.Splits(0).DisplayColumns(1).Width = 200
			.Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
			.Columns(1).Caption = m_sMsg_11_UC_DESCRIPTION
			.Columns(1).DataWidth = 20
			.Splits(0).ColumnCaptionHeight = 30
		End With
	End Sub

	Private Sub grdQualifiers_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdQualifiers.BeforeDelete

		If MsgBox(m_sMsg_11_Delete_Row, MsgBoxStyle.YesNo, m_sMsg_8_Caution) = MsgBoxResult.Yes Then
			'Check if qualifier is used by a room. 
			If Business.Management.IsQualifierUsed(CInt(grdQualifiers.Columns("QualifierTypeID").Text)) Then
				Dim sMessage As String = m_sMsg_24_Cannot_delete_qualifier & " " & vbCrLf & vbCrLf & m_sMsg_42_This_qualifier_is_used_by_1_or_more_roo
				MsgBox(sMessage, MsgBoxStyle.OkOnly, m_sMsg_12_Delete_error)
				' Cancelling keeps the row; answering No also cancels below.
				e.Cancel = True
				Exit Sub
			End If
		Else
			e.Cancel = True
		End If

	End Sub

	Private Sub frmSetRooQua_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        ' Only rows changed since load are sent; with no changes nothing is written.
        If mdtRoomQualifierType.GetChanges IsNot Nothing Then Globals.Tables.Update(mdtRoomQualifierType.GetChanges)
	End Sub
	
	Private Sub grdQualifiers_BeforeInsert(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdQualifiers.BeforeInsert
		' This runs before the new row is added, so a table already holding 20 rows not marked deleted gets no more.
		If mdtRoomQualifierType.Select("", "", DataViewRowState.CurrentRows).Length >= 20 Then
			MsgBox(m_sMsg_31_Only_20_qualifiers_are_allowed)
			e.Cancel = True
		End If
	End Sub
End Class
