' Lets the user view and edit a list of area codes, each with an area name and a rate, in a grid,
' and writes the list back when the form closes. Loading fetches the records into a dataset,
' builds the grid columns, then copies one record into each grid row below the header. Editing
' keeps a blank row at the bottom and checks the first character of each code. On close the
' dataset is rebuilt from the grid: every stored row is deleted, one row is added for each filled
' grid row, and the whole set is passed to the update call.
Option Compare Text
Imports BelroVan.Business


Public Class frmSetIntAccICA_LDAC
    Public m_sMsg_13_Long_Distance As String = "Long Distance"
    Public m_sMsg_5_Local As String = "Local"
    Public m_sMsg_9_Area_Code As String = "Area Code"
    Public m_sMsg_4_Area As String = "Area"
    Public m_sMsg_4_Rate As String = "Rate"
    Public m_sMsg_62_There_was_a_problem_saving_the_data_pl As String = "There was a problem saving the data, please contact management"
    Public m_sMsg_21_BelroVan_50154 As String = "BelroVan - 50154"
    Public m_sMsg_24_Long_Distance_Area_Codes As String = "Long Distance Area Codes"

    Dim mdsDeviceICA_LDAC As New DataSet
    Dim mDeviceIFView As New DataView
    Dim mDevicePCView As New DataView

    Dim bFormLoaded As Boolean = False
    ''' <summary>
    ''' Must run before rows are filled in, since it sets the header text in row 0 and the rate
    ''' column's value map.
    ''' </summary>
    Public Sub SetupGrids()

        PaintGrid(g1, 0, 0, 0, g1.Cols.Count - 1, -1, -1, -1, -1)
        Dim lDVLDAC As New System.Collections.Hashtable
        Try
            ' The rate column stores numbers and shows labels, and each group counts down, so a
            ' stored 4 displays as "Local 2" and a stored 0 as "Long Distance 3".
            lDVLDAC.Add(2, m_sMsg_13_Long_Distance & " 1")
            lDVLDAC.Add(1, m_sMsg_13_Long_Distance & " 2")
            lDVLDAC.Add(0, m_sMsg_13_Long_Distance & " 3")
            lDVLDAC.Add(5, m_sMsg_5_Local & " 1")
            lDVLDAC.Add(4, m_sMsg_5_Local & " 2")
            lDVLDAC.Add(3, m_sMsg_5_Local & " 3")
            g1.Cols(2).DataMap = lDVLDAC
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
        g1.Cols(2).Width = 130

        g1(0, 0) = m_sMsg_9_Area_Code
        g1(0, 1) = m_sMsg_4_Area
        g1(0, 2) = m_sMsg_4_Rate
    End Sub


    ''' <summary>
    ''' Saving happens here, so closing the form by any route writes the grid back, not only the OK
    ''' button.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Dim rdr As DataRow
        Dim icx As Integer
        Try
            ' Clearing the old rows first means the table ends up holding exactly the non-blank
            ' grid rows.
            For icx = 0 To mdsDeviceICA_LDAC.Tables(0).Rows.Count - 1
                mdsDeviceICA_LDAC.Tables(0).Rows(icx).Delete()
            Next
        Catch
            Console.Write(Err.Description)
        End Try

        For icx = 1 To g1.Rows.Count - 1
            Try
                ' A cell that was never typed in holds Nothing, which VB compares equal to "", so
                ' blank rows are skipped, including the spare row added while editing.
                If g1(icx, 0) <> "" Then
                    rdr = mdsDeviceICA_LDAC.Tables(0).NewRow
                    rdr("Code") = g1(icx, 0)
                    rdr("Area") = g1(icx, 1)
                    rdr("Rate") = g1(icx, 2)
                    mdsDeviceICA_LDAC.Tables(0).Rows.Add(rdr)
                End If
            Catch
                Console.Write(Err.Description)
                MsgBox(m_sMsg_62_There_was_a_problem_saving_the_data_pl & vbCrLf & Err.Description, MsgBoxStyle.Critical, m_sMsg_21_BelroVan_50154)
                ' Undoes the deletions and any rows already added, so the table is back to its
                ' loaded state before the update call.
                mdsDeviceICA_LDAC.RejectChanges()
                Exit For
            End Try
        Next

        Try
            Globals.Tables.Update(mdsDeviceICA_LDAC, "DeviceInterface_ICA_LDAC")
        Catch ex As Exception
            MsgBox(m_sMsg_62_There_was_a_problem_saving_the_data_pl & vbCrLf & Err.Description, MsgBoxStyle.Critical, m_sMsg_21_BelroVan_50154)
        End Try
        MyBase.OnClosed(e)
    End Sub


    Private Sub frmSetIntAccICA_LDAC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim irow As Integer
        Globals.Translate.TranslateForm(Me)
        Me.Text = m_sMsg_24_Long_Distance_Area_Codes
        mdsDeviceICA_LDAC = DeviceInterface.GetDeviceInterface_ICA_LDAC
        SetupGrids()

        If mdsDeviceICA_LDAC.Tables(0).Rows.Count > 0 Then
            Try
                For irow = 0 To mdsDeviceICA_LDAC.Tables(0).Rows.Count - 1
                    g1.Rows.Add()
                    ' Writing to row irow + 1 assumes the grid holds only its header row before
                    ' the loop, so the first record lands in row 1.
                    g1(irow + 1, 0) = mdsDeviceICA_LDAC.Tables(0).Rows(irow).Item("Code")
                    g1(irow + 1, 1) = mdsDeviceICA_LDAC.Tables(0).Rows(irow).Item("Area")
                    g1(irow + 1, 2) = mdsDeviceICA_LDAC.Tables(0).Rows(irow).Item("Rate")
                Next irow
            Catch
                Console.Write(Err.Description)
            End Try
        End If
    End Sub


    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Me.Close()
    End Sub


    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        ' Hovering swaps in the "pbOK_C" image, and leaving restores "pbOK_G".
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_C")
    End Sub


    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_G")
    End Sub


    Private Sub g1_StartEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g1.StartEdit
        ' Editing the last row appends another, so an empty row is always there for a new code;
        ' with a header and three rows, starting an edit in row 3 adds row 4.
        If e.Row = g1.Rows.Count - 1 Then
            g1.Rows.Add()
        End If
    End Sub


    Private Sub g1_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles g1.ValidateEdit
        ' Only the code column is checked, and area and rate are taken as typed.
        Select Case e.Col
            Case 0
                ' Under Option Compare Text, a code whose first character sorts before "2", such as
                ' "0" or "1", is refused before it is stored and the cell keeps its code. An empty
                ' entry is let through, so a row can still be cleared.
                If g1.Editor.Text <> "" AndAlso Mid$(g1.Editor.Text, 1, 1) < "2" Then e.Cancel = True
        End Select
    End Sub
End Class
