' Checks and tidies discount rows in the override-rate grids, builds the ID-to-text lookup lists
' shown in grid columns, and converts rates between decimals and currency text.
' AllRatesForLineValid uses ExtractRate to judge the per-adult rate cells. SetupComboBoxes fills
' the three module lists and then calls MapComboBoxesToGrid, which reads them. Closing the form
' applies changes and sends rates. Copying a peak date runs that same closing step, opens the copy
' dialog, then reloads the form.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports BelroVan.Data
Imports BelroVan.Business

Partial Public Class frmSetTWOverrideRate
    Inherits System.Windows.Forms.Form

    Public Enum eCmdType
        PCLOSE = 0
        POPEN = 1
        POVERALL = 2
        PSPECIFIC = 3
        PGUARANTEE = 4
        PRATE = 5
        PSTATUS = 6
    End Enum

    ''' <summary>
    ''' Only rows ticked in column 1 are checked; column 3 holds the discount code ID. Depending on
    ''' the discount type, unused cells in the row are cleared to DBNull even when the row passes.
    ''' Unticked rows and other discount types return True unchanged.
    ''' </summary>
    Private Function AllRatesForLineValid(ByVal RowID As Integer) As Boolean
        Dim result As Boolean
        Dim Index As Integer
        result = True

        Dim MaxAdults As Integer
        ' Six per-adult rate columns are assumed unless the license flag allows a per-code limit.
        MaxAdults = 6

        If CType(grdDiscounts.Item(RowID, 1), Boolean) Then
            If Globals.LicenseKey.CRZalriTro2 Then
                MaxAdults = TwoWay.MaxAdults(CType(grdDiscounts.Item(RowID, 3), Integer))
                ' Clamps the limit: 8 becomes 6, 0 becomes 2, and 3 stays 3, so only columns 7 to
                ' 9 are used.
                If MaxAdults > 6 Then MaxAdults = 6
                If MaxAdults = 0 Then MaxAdults = 2
            End If
            Select Case CType(Business.Reservation.GetDiscountTypeByID(CType(grdDiscounts.Item(RowID, 3), Integer)), Business.enDiscountType)
                Case Business.enDiscountType.Amount
                    grdDiscounts.Item(RowID, 5) = DBNull.Value
                    grdDiscounts.Item(RowID, 6) = DBNull.Value
                    For Index = 7 To MaxAdults + 7 - 1
                        ' ExtractRate gives 0 for blank or non-numeric text, so an empty cell
                        ' fails just like a zero rate. The first failure shows one message and
                        ' ends the loop.
                        If ExtractRate(Convert.ToString(grdDiscounts.Item(RowID, Index))) <= 0 Then
                            MsgBox(m_sMsg_42_All_override_rates_must_be_filled_in_up & " " & MaxAdults.ToString & " " & m_sMsg_7_LC_people)
                            result = False
                            Exit For
                        End If
                    Next

                Case Business.enDiscountType.Stay_Period
                    grdDiscounts.Item(RowID, 6) = DBNull.Value
                    ' Stay-period and gift-certificate codes carry no per-adult rates, so those
                    ' cells are cleared rather than checked.
                    For Index = 7 To MaxAdults + 7 - 1
                        grdDiscounts.Item(RowID, Index) = DBNull.Value
                    Next


                Case Business.enDiscountType.Gift_Certificate
                    grdDiscounts.Item(RowID, 5) = DBNull.Value
                    For Index = 7 To MaxAdults + 7 - 1
                        grdDiscounts.Item(RowID, Index) = DBNull.Value
                    Next

            End Select
        End If

        Return result

    End Function

    Private Sub SetupComboBoxes()
        marrTier = New ArrayList

        'UNKNOWN or NEVER ENTERED
        marrTier.Add(New ComboArray(m_sMsg_3_UC_NA, -1))
        marrTier.Add(New ComboArray("0", 0))
        marrTier.Add(New ComboArray("1", 1))
        marrTier.Add(New ComboArray("2", 2))
        marrTier.Add(New ComboArray("3", 3))
        marrTier.Add(New ComboArray("4", 4))
        marrTier.Add(New ComboArray("5", 5))
        marrTier.Add(New ComboArray("6", 6))
        marrTier.Add(New ComboArray("7", 7))
        marrTier.Add(New ComboArray("8", 8))
        marrTier.Add(New ComboArray("9", 9))

        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        ' A blank entry with ID 0 heads the list, so a row can show no room type.
        marrRoomType.Insert(0, New ComboArray("", 0))

        marrDiscount = Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "", True)
        marrDiscount.Insert(0, New ComboArray("", 0))
        ' Must run after the three lists are built, because the grid maps are made from them.
        MapComboBoxesToGrid()
    End Sub

    Private Sub MapComboBoxesToGrid()
        'MUST reflect all drop-box lists because these same 
        'lists are used below for datamapping
        Dim Tier As New System.Collections.Specialized.ListDictionary
        Dim RoomType As New System.Collections.Specialized.ListDictionary
        Dim DiscountCode As New System.Collections.Specialized.ListDictionary
        Dim CA As ComboArray

        ' ListDictionary.Add throws on a duplicate key, so IDs in each list must be unique,
        ' including against the inserted ID 0.
        For Each CA In marrTier
            Tier.Add(CA.ID, CA.Description)
        Next

        For Each CA In marrRoomType
            RoomType.Add(CA.ID, CA.Description)
        Next

        For Each CA In marrDiscount
            DiscountCode.Add(CA.ID, CA.Description)
        Next

        ' Each mapped column stores the ID and displays the matching description.
        Me.grdRoomTypeConfig.Cols(5).DataMap = Tier
        Me.grdDiscounts.Cols(3).DataMap = DiscountCode
        Me.grdDiscounts.Cols(4).DataMap = RoomType

    End Sub
#Region "String Formatting"
    Private Function FormatRate(ByVal dRate As Decimal, Optional ByVal blnCurrSymb As Boolean = True, Optional ByVal intDecPlaces As Integer = 2) As String

        Dim s As String

        ' VB.Left caps the decimal places at four. With the default of 2, 12.5 becomes "12.50"
        ' before the currency symbol is prefixed.
        s = Format(dRate, "#0." & VB.Left("0000", intDecPlaces))
        If blnCurrSymb Then s = Globals.VM_Format.CurrSymb(False) & s
        Return s

    End Function

    Private Function ExtractRate(ByVal sRate As String) As Decimal

        Dim intDollarPos As Integer
        Dim dResult As Decimal

        dResult = 0

        ' If the trimmed text is not numeric, the text from the currency symbol onward is tried.
        ' Anything else yields 0, and the result is rounded to two places.
        intDollarPos = InStr(sRate, Globals.VM_Format.CurrSymb(False), CompareMethod.Text)
        If Trim(sRate) <> String.Empty Then
            If IsNumeric(Trim(sRate)) Then
                dResult = CDec(Trim(sRate))
            ElseIf intDollarPos > 0 AndAlso IsNumeric(Mid(sRate, intDollarPos)) Then
                dResult = CDec(Mid(sRate, intDollarPos))
            Else
                dResult = 0
            End If
        Else
            dResult = 0
        End If

        Return VM_Round(dResult, 2)

    End Function
#End Region

  
    Private Sub pbAssignAll_MouseEnter(ByVal sender As Object,
                                       ByVal e As System.EventArgs) Handles pbAssignAll.MouseEnter
        ' Hover swaps in the "_B" image, and leaving restores the "_G" one.
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAssignAll_B")
    End Sub

    Private Sub pbAssignAll_MouseLeave(ByVal sender As Object,
                                       ByVal e As System.EventArgs) Handles pbAssignAll.MouseLeave
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAssignAll_G")
    End Sub

    Private Sub pbCopyPeakDate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCopyPeakDate.MouseLeave
        pbCopyPeakDate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_G")
    End Sub

    Private Sub pbCopyPeakDate_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCopyPeakDate.MouseEnter
        pbCopyPeakDate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_C")
    End Sub


    Private Sub frmSetTWOverrideRate_Closing(ByVal sender As Object,
                                             ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        ' Moving focus to grdDay first ends any open grid edit before ApplyChanges runs. This
        ' handler is also called directly with Nothing arguments, so it must not use sender or e.
        grdDay.Focus()
        ApplyChanges()
        SendPRATE()

    End Sub

    Private Sub pbCopyPeakDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCopyPeakDate.Click
        ' Only user peak dates may be copied; any other kind just gets the message.
        If m_Selected_UserType Then
            Dim oForm As New frmSetPeakCopy

            ' Saves and sends the current rates first, so the copy dialog works from stored data.
            frmSetTWOverrideRate_Closing(Nothing, Nothing)

            oForm.FromDate = m_SelectedDate
            oForm.FromDesc = m_SelectedDesc
            oForm.SelectedRoomTypeID = m_Selected_RTID
            oForm.SelectedDiscountCodeID = m_SelectedDiscountCodeID
            oForm.ShowDialog()

            ' Reloads the form so rates changed by the copy dialog are shown.
            frmSetTWOverrideRate_Load(Nothing, Nothing)
        Else
            MsgBox("Only USER Peak Dates can be copied!")
        End If
    End Sub
End Class
