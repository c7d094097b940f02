' Provides form helpers: a card expiry date builder, a bit-flag test, ComboBox lookups by ID or
' text, decimal rounding and header painting for two FlexGrid types. Option Compare Text makes
' every = comparison of strings in this module case-insensitive, so SetComboBoxByDescription
' matches text regardless of case. The ComboBox helpers find a match by stepping SelectedIndex
' through each item, so they change the visible selection and raise the box's selection-change
' events as they go.
Option Compare Text

Imports BelroVan.Controls
Imports BelroVan.Shared.Services
Imports BelroVan.Business.Utility
Imports BelroVan.Business.Shared
Imports BelroVan.Shared.Contracts
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Data

Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1TrueDBGrid
Imports BelroVan.MasterBuilder.Extensibility

Friend Module modUtilities

    ''' <summary>
    ''' Returns the last day of the given month by building the first day of the next month and
    ''' subtracting one day. With iMM=2, March 1 minus a day gives February 28 or 29. With iMM=12,
    ''' the month rolls to 1 of iYY+1 and steps back to December 31 of iYY. A zero month or year, or
    ''' a string CDate cannot parse in the current culture, shows a message box and returns
    ''' VM_Date.gdatDefaultDate.
    ''' </summary>
    Public Function GetCCExpDate(ByVal iMM As Integer, ByVal iYY As Integer) As Date
        Try
            If iMM = 0 OrElse iYY = 0 Then
                Throw New Exception(Translate.Translate_sStr("Invalid Dates", False))
            End If

            Dim iTempMM As Integer = iMM + 1
            If iTempMM = 13 Then
                iTempMM = 1
                iYY = iYY + 1
            End If
            GetCCExpDate = DateAdd(DateInterval.Day, -1, CDate(CStr(iTempMM) & "/" & CStr(1) & "/" & CStr(iYY)))
        Catch exc As Exception
            MsgBox(exc.Message)
            GetCCExpDate = VM_Date.gdatDefaultDate
        End Try
    End Function

    ''' <summary>
    ''' Tests whether the flag value iFindOption, taken to be a power of two, is set in iOptions.
    ''' With iOptions=5 and iFindOption=4, 5 Mod 8 = 5, which is at least 4, so the result is True.
    ''' With iFindOption=2, 5 Mod 4 = 1, so it is False. An iFindOption of 0 with nonzero iOptions
    ''' divides by zero.
    ''' </summary>
    Public Function IsTaxOption(ByVal iFindOption As Integer, ByVal iOptions As Integer) As Boolean
        If iOptions = 0 Then
            IsTaxOption = False
        Else
            If iOptions Mod (iFindOption * 2) >= iFindOption Then
                IsTaxOption = True
            Else
                IsTaxOption = False
            End If
        End If
    End Function

    Public Function GetComboDescription(ByVal cboBox As ComboBox, ByVal intID As Integer) As String
        Dim i As Integer
        Dim bFound As Boolean = False

        If cboBox.Items.Count = 0 Then
            Return ""
        End If

        ' Leaves the box on the matching item, or on the last item when nothing matches.
        ' SelectedValue must convert to Int32, so the box needs values that are compatible with
        ' Integer.
        For i = 0 To cboBox.Items.Count - 1
            cboBox.SelectedIndex = i

            If Convert.ToInt32(cboBox.SelectedValue) = intID Then
                bFound = True
                Exit For
            End If
        Next i

        If bFound Then
            cboBox.SelectedIndex = i
            GetComboDescription = RTrim(cboBox.Text)
        Else
            GetComboDescription = ""
        End If

    End Function

    Public Sub SetComboBoxByID(ByRef cboBox As ComboBox, ByVal intID As Integer)
        Dim i As Integer
        Dim bFound As Boolean = False

        If cboBox.Items.Count = 0 Then
            Return
        End If

        For i = 0 To cboBox.Items.Count - 1
            cboBox.SelectedIndex = i

            If Convert.ToInt32(cboBox.SelectedValue) = intID Then
                bFound = True
                Exit For
            End If
        Next i

        ' An unmatched ID clears the selection with -1 instead of leaving the last item selected
        ' as GetComboDescription does.
        If bFound Then
            cboBox.SelectedIndex = i
        Else
            ' new item
            cboBox.SelectedIndex = -1
        End If


    End Sub

    Public Sub SetComboBoxByDescription(ByRef cboBox As ComboBox, ByVal sDescription As String)
        Dim i As Integer
        Dim bFound As Boolean = False

        If cboBox.Items.Count = 0 Then
            Return
        End If

        For i = 0 To cboBox.Items.Count - 1
            cboBox.SelectedIndex = i

            ' Option Compare Text makes this match case-insensitive.
            If cboBox.Text = sDescription Then
                bFound = True
                Exit For
            End If
        Next i

        If bFound Then
            cboBox.SelectedIndex = i
        Else
            ' new item
            cboBox.SelectedIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' Rounds by formatting and parsing back: intPrecision=2 builds the pattern 0.00, so 2.456
    ''' formats as 2.46 and CDec returns 2.46.
    ''' </summary>
    Public Function VM_Round(ByVal decInput As Decimal, _
                         ByVal intPrecision As Integer) As Decimal
        VM_Round = CDec(Format(decInput, "0.".PadRight(intPrecision + 2, "0"c)))
    End Function

    Public Sub PaintGrid(ByVal grd As C1FlexGridClassic, _
                     ByVal iFixedRowFrom As Integer, _
                     ByVal iFixedColFrom As Integer, _
                     ByVal iFixedRowTo As Integer, _
                     ByVal iFixedColTo As Integer, _
                     Optional ByVal iFrozenRowFrom As Integer = -1, _
                     Optional ByVal iFrozenColFrom As Integer = -1, _
                     Optional ByVal iFrozenRowTo As Integer = -1, _
                     Optional ByVal iFrozenColTo As Integer = -1)

        Dim rng As CellRange

        grd.Styles.EmptyArea.BackColor = GridBkgrColor
        rng = grd.GetCellRange(iFixedRowFrom, iFixedColFrom, iFixedRowTo, iFixedColTo)
        rng.StyleNew.BackColor = GridHeaderBkgrColor
        rng.StyleNew.ForeColor = GridHeaderTextColor
        rng.StyleNew.TextAlign = TextAlignEnum.CenterCenter
        ' The frozen range is painted only when iFrozenRowFrom is above -1, and the other three
        ' frozen bounds are then used as given.
        If iFrozenRowFrom > -1 Then
            grd.GetCellRange(iFrozenRowFrom, iFrozenColFrom, iFrozenRowTo, iFrozenColTo).StyleNew.BackColor = GridFrozenColColor
        End If
    End Sub
    ''' <summary>
    ''' Applies the same painting as the C1FlexGridClassic overload, for a C1FlexGrid; change both
    ''' bodies together to keep the two grid types looking alike.
    ''' </summary>
    Public Sub PaintGrid(ByVal grd As C1FlexGrid, _
                     ByVal iFixedRowFrom As Integer, _
                     ByVal iFixedColFrom As Integer, _
                     ByVal iFixedRowTo As Integer, _
                     ByVal iFixedColTo As Integer, _
                     Optional ByVal iFrozenRowFrom As Integer = -1, _
                     Optional ByVal iFrozenColFrom As Integer = -1, _
                     Optional ByVal iFrozenRowTo As Integer = -1, _
                     Optional ByVal iFrozenColTo As Integer = -1)

        Dim rng As CellRange

        grd.Styles.EmptyArea.BackColor = GridBkgrColor
        rng = grd.GetCellRange(iFixedRowFrom, iFixedColFrom, iFixedRowTo, iFixedColTo)
        rng.StyleNew.BackColor = GridHeaderBkgrColor
        rng.StyleNew.ForeColor = GridHeaderTextColor
        rng.StyleNew.TextAlign = TextAlignEnum.CenterCenter
        If iFrozenRowFrom > -1 Then
            grd.GetCellRange(iFrozenRowFrom, iFrozenColFrom, iFrozenRowTo, iFrozenColTo).StyleNew.BackColor = GridFrozenColColor
        End If
    End Sub


End Module
