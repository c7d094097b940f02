' Edits the table of local prefixes in grid g1. On load, the dataset from
' DeviceInterface.GetDeviceInterface_ICA_LP is copied into g1 row by row. When the form closes,
' every stored row is deleted and rebuilt from the grid, then sent through Globals.Tables.Update.
' Option Compare Text makes string comparisons in this file, including the prefix check, ignore
' case.
Option Compare Text

Imports BelroVan.Business

Public Class frmSetIntAccICA_LP
	Public m_sMsg_14_Local_Prefixes As String = "Local Prefixes"
	Public m_sMsg_5_Local As String = "Local"
	Public m_sMsg_13_Long_Distance As String = "Long Distance"

	Public m_sMsg_6_Prefix As String = "Prefix"
	Public m_sMsg_4_Area As String = "Area"
	Public m_sMsg_4_Rate As String = "Rate"
	Public m_sMsg_62_There_was_a_problem_saving_the_data_pl As String = "There was a problem saving the data, please contact management"
	Public m_sMsg_21_BelroVan_50152 As String = "BelroVan - 50152"
	''' <summary>
	''' Holds table 0 with Prefix, Area and Rate columns. Load replaces the empty instance created
	''' here.
	''' </summary>
	Private mdsDeviceICA_LP As New DataSet
	Private mDeviceIFView As New DataView
	Private mDevicePCView As New DataView
	Dim bFormLoaded As Boolean = False

	''' <summary>
	''' Load calls this before filling rows, because it writes the header texts into row 0.
	''' </summary>
	Public Sub SetupGrids()

		Dim htable As Hashtable

		htable = New Hashtable

		Call PaintGrid(g1, 0, 0, 0, g1.Cols.Count - 1, -1, -1, -1, -1)

		Try
			' The map shows stored rate codes as labels, with the numbering reversed inside each
			' group. For example, a stored 2 shows "Local 1" and a stored 3 shows "Long Distance
			' 3".
			htable.Add(2, m_sMsg_5_Local & " 1")
			htable.Add(1, m_sMsg_5_Local & " 2")
			htable.Add(0, m_sMsg_5_Local & " 3")
			htable.Add(5, m_sMsg_13_Long_Distance & " 1")
			htable.Add(4, m_sMsg_13_Long_Distance & " 2")
			htable.Add(3, m_sMsg_13_Long_Distance & " 3")
			g1.Cols(2).DataMap = htable
		Catch
		End Try

		g1.Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
		g1.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
		g1.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

		g1.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
		g1.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
		g1.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

		g1.Cols(0).Width = 80
		g1.Cols(1).Width = 185
		g1.Cols(2).Width = 80

		g1(0, 0) = m_sMsg_6_Prefix
		g1(0, 1) = m_sMsg_4_Area
		g1(0, 2) = m_sMsg_4_Rate

	End Sub

	''' <summary>
	''' The save is a full replacement: loaded rows are marked deleted and grid rows are added back
	''' as new ones.
	''' </summary>
	Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)

		Dim drow As DataRow
		Dim i As Integer

		Try
			' Delete only marks an unchanged row as Deleted and leaves it in the collection, so
			' the forward index loop stays valid.
			For i = 0 To mdsDeviceICA_LP.Tables(0).Rows.Count - 1
				mdsDeviceICA_LP.Tables(0).Rows(i).Delete()
			Next
		Catch ex As Exception
			Console.Write(Err.Description)
		End Try

		' The loop starts at 1 to skip the header row. A row with a blank prefix is dropped.
		For i = 1 To g1.Rows.Count - 1
			Try
				If g1.Item(i, 0) <> "" Then
					drow = mdsDeviceICA_LP.Tables(0).NewRow
					drow("Prefix") = g1.Item(i, 0)
					drow("Area") = g1.Item(i, 1)
					drow("Rate") = g1.Item(i, 2)
					mdsDeviceICA_LP.Tables(0).Rows.Add(drow)
				End If
			Catch ex As Exception
				Console.Write(Err.Description)
				MsgBox(m_sMsg_62_There_was_a_problem_saving_the_data_pl, MsgBoxStyle.Critical, m_sMsg_21_BelroVan_50152)
				' Rejecting undoes both the deletions and the additions, so the Update below then
				' finds no pending changes.
				mdsDeviceICA_LP.RejectChanges()
				Exit For
			End Try
		Next

		Try
			Globals.Tables.Update(mdsDeviceICA_LP, "DeviceInterface_ICA_LP")
		Catch ex As Exception
			MsgBox(m_sMsg_62_There_was_a_problem_saving_the_data_pl, MsgBoxStyle.Critical, m_sMsg_21_BelroVan_50152)
		End Try
		' The base handler runs last, whether or not the save succeeded.
		MyBase.OnClosed(e)

	End Sub

	Private Sub frmSetIntAccICA_LP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Call Globals.Translate.TranslateForm(Me)
		Me.Text = m_sMsg_14_Local_Prefixes
		mdsDeviceICA_LP = DeviceInterface.GetDeviceInterface_ICA_LP
		Call SetupGrids()

		If mdsDeviceICA_LP.Tables(0).Rows.Count > 0 Then
			Try
				For i As Integer = 0 To mdsDeviceICA_LP.Tables(0).Rows.Count - 1
					' Data row i goes to grid row i + 1 because row 0 holds the headers.
					g1.Rows.Add()
					g1.Item(i + 1, 0) = mdsDeviceICA_LP.Tables(0).Rows(i).Item("Prefix")
					g1.Item(i + 1, 1) = mdsDeviceICA_LP.Tables(0).Rows(i).Item("Area")
					g1.Item(i + 1, 2) = mdsDeviceICA_LP.Tables(0).Rows(i).Item("Rate")
				Next i
			Catch ex As Exception
				Console.Write(Err.Description)
			End Try
		End If

	End Sub

	Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
		' Closing runs OnClosed, which writes the grid back.
		Me.Close()
	End Sub

	Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
		Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_C")
	End Sub

	Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
		Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_G")
	End Sub

	Private Sub g1_StartEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g1.StartEdit
		' Editing the last row appends a blank one, so there is always a row to type into.
		If e.Row = g1.Rows.Count - 1 Then
			g1.Rows.Add()
		End If
	End Sub

	Private Sub g1_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles g1.ValidateEdit
		Select Case e.Col
			Case 0
				' Only the first character is compared, as text, so "1805" and "0" are refused
				' before they are stored. An empty entry is let through, so a row can be cleared.
				If g1.Editor.Text <> "" AndAlso Mid(g1.Editor.Text, 1, 1) < "2" Then
					e.Cancel = True
				End If
		End Select
	End Sub

End Class
