' Lets the user edit a table of international codes and their charges in a grid, and writes the
' edits back when the form closes. On load the dataset is fetched, the two header rows are built,
' and each data row is copied into the grid from row 2 down. While the user edits, the grid gains
' rows and normalizes the values, keeping a row's charge either flat or per-minute. On close every
' loaded row is marked deleted, the grid rows that have a code are added back, and the whole set
' goes out in one update call.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Public Class frmSetIntAccICA_INT

    ''' <summary>
    ''' Public caption and message texts, used for the grid headers, the form title and the
    ''' save-error dialog.
    ''' </summary>
    Public m_sMsg_6_Charge As String = "Charge"
    Public m_sMsg_5_Hotel As String = "Hotel"
    Public m_sMsg_17_CountryCity_Code As String = "Country/City Code"
    Public m_sMsg_7_Country As String = "Country"
    Public m_sMsg_4_Flat As String = "Flat"
    Public m_sMsg_12_First_Minute As String = "First Minute"
    Public m_sMsg_12_Add_Minutes As String = "Add. Minutes"
    Public m_sMsg_4_Cost As String = "Cost"
    Public m_sMsg_62_There_was_a_problem_saving_the_data_pl As String = "There was a problem saving the data, please contact management"
    Public m_sMsg_21_BelroVan_50153 As String = "BelroVan - 50153"
    Public m_sMsg_19_International_Codes As String = "International Codes"

    ''' <summary>
    ''' Filled by the load handler; its first table is rewritten from the grid in OnClosed.
    ''' </summary>
    Dim mdsDeviceICA_INT As New DataSet
    Dim mDeviceIFView As New DataView
    Dim mDevicePCView As New DataView
    Dim bFormLoaded As Boolean = False

    Public Sub SetupGrids()

        PaintGrid(g1, 0, 0, 1, g1.Cols.Count - 1, -1, -1, -1, -1)

        ' Lets matching captions in the top header row merge, so the three Charge cells over
        ' columns 2 to 4 can show as one group heading.
        g1.Rows(0).AllowMerging = True

        g1.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        g1.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        g1.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        g1.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        g1.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        g1.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter

        g1.Cols(0).TextAlign = TextAlignEnum.RightCenter
        g1.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        g1.Cols(2).TextAlign = TextAlignEnum.RightCenter
        g1.Cols(3).TextAlign = TextAlignEnum.RightCenter
        g1.Cols(4).TextAlign = TextAlignEnum.RightCenter
        g1.Cols(5).TextAlign = TextAlignEnum.RightCenter

        g1.Cols(0).Width = 130
        g1.Cols(1).Width = 185
        g1.Cols(2).Width = 80
        g1.Cols(3).Width = 90
        g1.Cols(4).Width = 90
        g1.Cols(5).Width = 90


        ' Row 0 holds the group captions and row 1 the column captions, so data starts at row 2;
        ' both load and save rely on that offset.
        g1(0, 2) = m_sMsg_6_Charge
        g1(0, 3) = m_sMsg_6_Charge
        g1(0, 4) = m_sMsg_6_Charge
        g1(0, 5) = m_sMsg_5_Hotel
        g1(1, 0) = m_sMsg_17_CountryCity_Code
        g1(1, 1) = m_sMsg_7_Country
        g1(1, 2) = m_sMsg_4_Flat
        g1(1, 3) = m_sMsg_12_First_Minute
        g1(1, 4) = m_sMsg_12_Add_Minutes
        g1(1, 5) = m_sMsg_4_Cost


    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)

        Dim newRowFP As DataRow
        Dim i As Integer

        Me.Cursor = Cursors.WaitCursor
        pbOK.Enabled = False
        Application.DoEvents()

        Try
            ' Rows are marked deleted rather than removed, so the later update can delete them
            ' from the store; the grid rows added below replace them.
            Dim c As Integer = mdsDeviceICA_INT.Tables(0).Rows.Count - 1
            For i = 0 To c
                mdsDeviceICA_INT.Tables(0).Rows(i).Delete()
            Next
        Catch
            Console.Write(Err.Description)
        End Try

        For i = 2 To g1.Rows.Count - 1

            Try
                ' A row with an empty or unset code is skipped, so the blank row that editing
                ' leaves at the bottom is never saved.
                If g1.Item(i, 0) <> "" Then
                    newRowFP = mdsDeviceICA_INT.Tables(0).NewRow()
                    newRowFP("Code") = g1.Item(i, 0)
                    newRowFP("Area") = g1.Item(i, 1)
                    newRowFP("Flat") = g1.Item(i, 2)
                    newRowFP("First") = g1.Item(i, 3)
                    newRowFP("Each") = g1.Item(i, 4)
                    newRowFP("cost") = g1.Item(i, 5)
                    mdsDeviceICA_INT.Tables(0).Rows.Add(newRowFP)
                End If
            Catch
                Console.Write(Err.Description)
                MsgBox(m_sMsg_62_There_was_a_problem_saving_the_data_pl, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, m_sMsg_21_BelroVan_50153)
                ' Undoes both the deletions and the rows added so far, so the update below has
                ' nothing pending and the stored data stays as loaded.
                mdsDeviceICA_INT.RejectChanges()
                Exit For
            End Try
        Next

        Try
            ' Runs even after a rejected save; a failure only shows the message, and the form
            ' still finishes closing.
            Globals.Tables.Update(mdsDeviceICA_INT, "DeviceInterface_ICA_INT")
        Catch ex As Exception
            MsgBox(m_sMsg_62_There_was_a_problem_saving_the_data_pl, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, m_sMsg_21_BelroVan_50153)
        End Try

        pbOK.Enabled = True
        Me.Cursor = Cursors.Default
        Application.DoEvents()

        ' Called after the save, so the base close handling comes last.
        MyBase.OnClosed(e)

    End Sub
    Private Sub frmSetIntAccICA_INT_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Dim I As Integer

        Globals.Translate.TranslateForm(Me)
        Me.Text = m_sMsg_19_International_Codes

        mdsDeviceICA_INT = DeviceInterface.GetDeviceInterface_ICA_INT()

        SetupGrids()

        If mdsDeviceICA_INT.Tables(0).Rows.Count > 0 Then

            Try
                For I = 0 To mdsDeviceICA_INT.Tables(0).Rows.Count - 1
                    g1.Rows.Add()
                    g1.Item(I + 2, 0) = mdsDeviceICA_INT.Tables(0).Rows(I)("Code")
                    g1.Item(I + 2, 1) = mdsDeviceICA_INT.Tables(0).Rows(I)("Area")
                    g1.Item(I + 2, 2) = mdsDeviceICA_INT.Tables(0).Rows(I)("Flat")
                    g1.Item(I + 2, 3) = mdsDeviceICA_INT.Tables(0).Rows(I)("First")
                    g1.Item(I + 2, 4) = mdsDeviceICA_INT.Tables(0).Rows(I)("Each")
                    g1.Item(I + 2, 5) = mdsDeviceICA_INT.Tables(0).Rows(I)("Cost")
                Next
            Catch
                Console.Write(Err.Description)
            End Try
        End If
    End Sub
    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click

        Me.Close()

    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        ' The mouse-enter and mouse-leave handlers swap between two translated button images to
        ' show hover.
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_C")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_G")
    End Sub

    Private Sub g1_StartEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g1.StartEdit
        ' When editing starts on the last row, a blank row is added, so there is always an empty
        ' row to type into.
        If e.Row = g1.Rows.Count - 1 Then
            g1.Rows.Add()
        End If

    End Sub


    Private Sub g1_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g1.AfterEdit

        Select Case e.Col
            Case 0
                ' The code is cut to 8 characters here, and the country name to 30 in the next
                ' case.
                g1(e.Row, 0) = Microsoft.VisualBasic.Left(g1(e.Row, 0), 8)


            Case 1
                g1(e.Row, 1) = Microsoft.VisualBasic.Left(g1(e.Row, 1), 30)
            Case 2
                ' A flat charge clears both per-minute charges. Val turns text into a number and
                ' Format gives two decimals, so "1.5" becomes "1.50" and text that is not a number
                ' becomes "0.00".
                g1(e.Row, 3) = ""
                g1(e.Row, 4) = ""
                g1(e.Row, e.Col) = Format(Val(g1(e.Row, e.Col)), "0.00")
            Case 3, 4
                ' A per-minute charge clears the flat charge. If the other per-minute cell is
                ' empty it takes the same value: entering 0.25 as the first minute, with no
                ' additional-minute value, sets both to 0.25.
                g1(e.Row, 2) = ""
                g1(e.Row, e.Col) = Format(Val(g1(e.Row, e.Col)), "0.00")
                If e.Col = 3 And Convert.ToString(g1(e.Row, 4)) = "" Then
                    g1(e.Row, 4) = g1(e.Row, 3)
                End If
                If e.Col = 4 And Convert.ToString(g1(e.Row, 3)) = "" Then
                    g1(e.Row, 3) = g1(e.Row, 4)

                End If
            Case 5
                ' The hotel cost is only formatted to two decimals and does not touch the charge
                ' columns.
                g1(e.Row, e.Col) = Format(Val(g1(e.Row, e.Col)), "0.00")
            Case Else

        End Select

    End Sub
End Class
