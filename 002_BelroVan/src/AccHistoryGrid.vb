Imports BelroVan.Business

''' <summary>
''' Lays out the read-only history grids of the travel agent and owner screens: one caption a
''' shown column (the columns after them stay hidden), date and currency formats, grid colours.
''' </summary>
Module AccHistoryGrid

    Friend Sub SetupHistoryGrid(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid, ByVal aCaptions() As String, ByVal aDateCols() As Integer, ByVal aMoneyCols() As Integer)
        grd.Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
        grd.Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
        grd.BackColor = Utility.GridBkgrColor
        grd.ForeColor = Utility.GridTextColor
        For i As Integer = 0 To grd.Cols.Count - 1
            If i < aCaptions.Length Then
                grd.Cols(i).Caption = aCaptions(i)
                grd.Cols(i).Width = 95
            Else
                grd.Cols(i).Visible = False
            End If
        Next
        For Each i As Integer In aDateCols
            grd.Cols(i).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
        Next
        For Each i As Integer In aMoneyCols
            grd.Cols(i).Format = "C"
        Next
    End Sub

End Module
