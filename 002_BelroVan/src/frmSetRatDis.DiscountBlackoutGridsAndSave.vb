' Sets up and validates the discount code grid and the blackout date grid on the rate and discount
' setup form, and adds one blackout date to every discount code at once. SetupgrdDiscountCode
' binds dtDiscountCode and sets its columns, lists and drop-downs. RowColChange snapshots the
' current row's type, percent and flat values, which BeforeColUpdate restores when a type change
' is declined, and it filters dtBlockout to the selected code. BeforeColUpdate and BeforeUpdate
' check edits by column index. The calendar writes a date into txtGlobalDate, and pbSave_Click
' copies that date into dtBlockout for each code before calling QueuePSPECIFIC.
Option Compare Text

Imports BelroVan.Business.Utility
Imports CrystalDecisions.CrystalReports.Engine
Imports System
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports BelroVan.Shared.Services
Imports C1.Win.C1TrueDBGrid

Partial Public Class frmSetRatDis
    Inherits System.Windows.Forms.Form


#Region "Discount Setup Grid"

    ''' <summary>
    ''' Most settings address columns by ordinal index, and a few by field name, so they depend on
    ''' dtDiscountCode's field order. Index 0 is the ID that the event handlers read, 1 to 11 are
    ''' the visible code fields, and 13 to 16 are the confirm and cancel codes. Reordering the
    ''' table's fields shifts widths, captions, drop-downs and the validation in the handlers below.
    ''' </summary>
    Private Sub SetupgrdDiscountCode()
        ' Called first, before the grid is bound and before cboDiscountType, cboAcctCode and the
        ' MyCombo drop-downs are attached below.
        SetupgrdPackagecboBoxes()

        With grdDiscountCode
            .DataSource = dtDiscountCode
            .HeadingStyle.BackColor = GridHeaderBkgrColor
            .HeadingStyle.ForeColor = GridHeaderTextColor
            .RecordSelectorStyle.BackColor = GridIndicatorColColor
            .BackColor = GridBkgrColor

            'Column sizes:
            .Splits(0).DisplayColumns(0).Visible = False
            ' The eleven visible widths add up to 45+118+69+50+48+39+39+42+49+42+47 = 588, before
            ' the Priority and RatePrivate columns are sized below.
            .Splits(0).DisplayColumns(1).Width = 45
            .Splits(0).DisplayColumns(2).Width = 118
            .Splits(0).DisplayColumns(3).Width = 69
            .Splits(0).DisplayColumns(4).Width = 50
            .Splits(0).DisplayColumns(5).Width = 48
            .Splits(0).DisplayColumns(6).Width = 39
            .Splits(0).DisplayColumns(7).Width = 39
            .Splits(0).DisplayColumns(8).Width = 42
            .Splits(0).DisplayColumns(9).Width = 49
            .Splits(0).DisplayColumns(10).Width = 42
            .Splits(0).DisplayColumns(11).Width = 47

            'Codes Name
            .Columns(1).Caption = m_sMsg_9_UC_DISC_CODE
            ' DataWidth caps typed input in the code column at 4 characters. BeforeColUpdate's
            ' duplicate check compares within that limit.
            .Columns(1).DataWidth = 4
            'Description
            .Columns(2).Caption = m_sMsg_11_UC_DESCRIPTION
            'Discount type
            .Columns(3).Caption = m_sMsg_9_UC_DISC_TYPE
            'Discount %
            .Columns(4).Caption = m_sMsg_6_UC_DISC_P
            'Flat $
            .Columns(5).Caption = m_sMsg_8_UC_FLAT_AMT
            'Weekdays
            .Columns(6).Caption = m_sMsg_6_UC_WK_DAY
            'Weekend
            .Columns(7).Caption = m_sMsg_6_UC_WK_END
            'Tier Level
            .Columns(8).Caption = m_sMsg_10_UC_TIER_LEVEL
            'Accounting code
            .Columns(9).Caption = m_sMsg_9_UC_ACCT_CODE
            'Post Separately
            .Columns(10).Caption = m_sMsg_8_UC_POST_SEP
            'Show Avail
            .Columns(11).Caption = m_sMsg_10_UC_SHOW_AVAIL

            'Center header text
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(8).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(9).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(10).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(11).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center

            .Splits(0).ColumnCaptionHeight = 30

            .Splits(0).DisplayColumns("BW").Visible = False 'Hidden column for checking if discount is in package
            ' Priority is left as a free-typed cell rather than a pick list.
            .Splits(0).DisplayColumns("Priority").DropDownList = False
            .Splits(0).DisplayColumns("Priority").Width = 48
            .Columns("Priority").Caption = m_sMsg_5_UC_ORDER
            .Splits(0).DisplayColumns("Priority").HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center

            ' Columns 1, 3 and 6 to 11 are marked as drop-down list cells. Column 3 takes its list
            ' from cboDiscountType and column 9 from cboAcctCode; the Yes/No and tier columns get
            ' their lists from the ValueItems built below.
            .Splits(0).DisplayColumns(1).DropDownList = True
            .Splits(0).DisplayColumns(3).DropDownList = True

            .Splits(0).DisplayColumns(6).DropDownList = True
            .Splits(0).DisplayColumns(7).DropDownList = True
            .Splits(0).DisplayColumns(8).DropDownList = True
            .Splits(0).DisplayColumns(9).DropDownList = True
            .Splits(0).DisplayColumns(10).DropDownList = True
            .Splits(0).DisplayColumns(11).DropDownList = True

            ' Lookups
            .Columns(3).DropDown = cboDiscountType

            'cbo weekdays
            .Columns("AllowWeekDay").ValueItems.Presentation = PresentationEnum.ComboBox
            ' With Translate on, the grid stores "True" or "False" but shows the localized yes or
            ' no text. BeforeUpdate therefore tests the shown text, not the stored value.
            .Columns("AllowWeekDay").ValueItems.Translate = True
            Dim myValueItemWD As New ValueItem
            grdDiscountCode.Columns("AllowWeekDay").ValueItems.Values.Add(myValueItemWD)
            myValueItemWD.DisplayValue = m_sMsg_3_UC_YES
            myValueItemWD.Value = "True"

            Dim myValueItemWD1 As New ValueItem
            grdDiscountCode.Columns("AllowWeekDay").ValueItems.Values.Add(myValueItemWD1)
            myValueItemWD1.DisplayValue = m_sMsg_2_UC_NO
            myValueItemWD1.Value = "False"
            .Columns("AllowWeekEnd").ValueItems.Presentation = PresentationEnum.ComboBox
            .Columns("AllowWeekEnd").ValueItems.Translate = True 'translate applies just to DisplayValue data
            Dim myValueItemWE As New ValueItem
            grdDiscountCode.Columns("AllowWeekEnd").ValueItems.Values.Add(myValueItemWE)
            myValueItemWE.DisplayValue = m_sMsg_3_UC_YES
            myValueItemWE.Value = "True"

            Dim myValueItemWE1 As New ValueItem
            grdDiscountCode.Columns("AllowWeekEnd").ValueItems.Values.Add(myValueItemWE1)
            myValueItemWE1.DisplayValue = m_sMsg_2_UC_NO
            myValueItemWE1.Value = "False"

            myValueItemWD1.DisplayValue = m_sMsg_2_UC_NO
            myValueItemWD1.Value = "False"
            ' Column 11 was flagged as a drop-down list above, but locking its editor makes it
            ' display-only in the grid.
            .Splits(0).DisplayColumns(11).EditorStyle.Locked = True    ' Lock the show availability column

            .Columns("PostSeparately").ValueItems.Presentation = PresentationEnum.ComboBox
            .Columns("PostSeparately").ValueItems.Translate = True 'translate applies just to DisplayValue data
            Dim myValueItemPS As New ValueItem
            grdDiscountCode.Columns("PostSeparately").ValueItems.Values.Add(myValueItemPS)
            myValueItemPS.DisplayValue = m_sMsg_3_UC_YES
            myValueItemPS.Value = "True"


            Dim myValueItemPS1 As New ValueItem
            grdDiscountCode.Columns("PostSeparately").ValueItems.Values.Add(myValueItemPS1)
            myValueItemPS1.DisplayValue = m_sMsg_2_UC_NO
            myValueItemPS1.Value = "False"
            .Columns("active").ValueItems.Presentation = PresentationEnum.ComboBox
            .Columns("active").ValueItems.Translate = True 'translate applies just to DisplayValue data
            Dim myValueItemAC As New ValueItem
            grdDiscountCode.Columns("active").ValueItems.Values.Add(myValueItemAC)
            myValueItemAC.DisplayValue = m_sMsg_3_UC_YES
            myValueItemAC.Value = "True"


            Dim myValueItemAC1 As New ValueItem
            grdDiscountCode.Columns("active").ValueItems.Values.Add(myValueItemAC1)
            myValueItemAC1.DisplayValue = m_sMsg_2_UC_NO
            myValueItemAC1.Value = "False"

            'use the accounting code list box for the accounting code column
            .Columns(9).DropDown = cboAcctCode

            'cbo Tier Level
            .Columns("RateTierID").ValueItems.Presentation = PresentationEnum.ComboBox
            ' The tier list offers exactly the ten integers 0 through 9, each shown as its own
            ' digit. Unlike the Yes/No columns, whose values are the strings "True" and "False",
            ' these values are Integers.
            .Columns("RateTierID").ValueItems.Translate = True 'translate applies just to DisplayValue data
            Dim myValueItemTR0 As New ValueItem
            grdDiscountCode.Columns("RateTierID").ValueItems.Values.Add(myValueItemTR0)
            myValueItemTR0.DisplayValue = "0"
            myValueItemTR0.Value = 0

            Dim myValueItemTR1 As New ValueItem
            grdDiscountCode.Columns("RateTierID").ValueItems.Values.Add(myValueItemTR1)
            myValueItemTR1.DisplayValue = "1"
            myValueItemTR1.Value = 1

            Dim myValueItemTR2 As New ValueItem
            grdDiscountCode.Columns("RateTierID").ValueItems.Values.Add(myValueItemTR2)
            myValueItemTR2.DisplayValue = "2"
            myValueItemTR2.Value = 2

            Dim myValueItemTR3 As New ValueItem
            grdDiscountCode.Columns("RateTierID").ValueItems.Values.Add(myValueItemTR3)
            myValueItemTR3.DisplayValue = "3"
            myValueItemTR3.Value = 3

            Dim myValueItemTR4 As New ValueItem
            grdDiscountCode.Columns("RateTierID").ValueItems.Values.Add(myValueItemTR4)
            myValueItemTR4.DisplayValue = "4"
            myValueItemTR4.Value = 4

            Dim myValueItemTR5 As New ValueItem
            grdDiscountCode.Columns("RateTierID").ValueItems.Values.Add(myValueItemTR5)
            myValueItemTR5.DisplayValue = "5"
            myValueItemTR5.Value = 5

            Dim myValueItemTR6 As New ValueItem
            grdDiscountCode.Columns("RateTierID").ValueItems.Values.Add(myValueItemTR6)
            myValueItemTR6.DisplayValue = "6"
            myValueItemTR6.Value = 6

            Dim myValueItemTR7 As New ValueItem
            grdDiscountCode.Columns("RateTierID").ValueItems.Values.Add(myValueItemTR7)
            myValueItemTR7.DisplayValue = "7"
            myValueItemTR7.Value = 7

            Dim myValueItemTR8 As New ValueItem
            grdDiscountCode.Columns("RateTierID").ValueItems.Values.Add(myValueItemTR8)
            myValueItemTR8.DisplayValue = "8"
            myValueItemTR8.Value = 8

            Dim myValueItemTR9 As New ValueItem
            grdDiscountCode.Columns("RateTierID").ValueItems.Values.Add(myValueItemTR9)
            myValueItemTR9.DisplayValue = "9"
            myValueItemTR9.Value = 9

            ' --- Format columns for additional functionality

            ' --- Change column widths to allow for confirm code sizes
            .Splits(0).DisplayColumns("WD_ConfirmCodeID").Width = 90
            .Splits(0).DisplayColumns("WE_ConfirmCodeID").Width = 90
            .Splits(0).DisplayColumns("WD_CXLCodeID").Width = 60
            .Splits(0).DisplayColumns("WE_CXLCodeID").Width = 60

            .Splits(0).DisplayColumns(13).DropDownList = True
            .Splits(0).DisplayColumns(14).DropDownList = True
            .Splits(0).DisplayColumns(15).DropDownList = True
            .Splits(0).DisplayColumns(16).DropDownList = True
            ' --- Set up confirm code translations in datagrid ---

            .Columns(13).DropDown = MyComboConfirm
            .Columns(14).DropDown = MyComboConfirm
            .Columns(15).DropDown = MyComboCXL
            .Columns(16).DropDown = MyComboCXL

            ' Hide the confirm and cancel code columns from the grid
            .Splits(0).DisplayColumns("WD_ConfirmCodeID").Visible = False
            .Splits(0).DisplayColumns("WE_ConfirmCodeID").Visible = False
            .Splits(0).DisplayColumns("WD_CXLCodeID").Visible = False
            .Splits(0).DisplayColumns("WE_CXLCodeID").Visible = False
            .Columns("WD_ConfirmCodeID").Caption = m_sMsg_10_UC_WD_CONFIRM
            .Columns("WE_ConfirmCodeID").Caption = m_sMsg_10_UC_WE_CONFIRM
            .Columns("WD_CXLCodeID").Caption = m_sMsg_6_UC_WD_CXL
            .Columns("WE_CXLCodeID").Caption = m_sMsg_6_UC_WE_CXL

            .Splits(0).DisplayColumns(13).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(14).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(15).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(16).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center




            'cbo Rate_Private
            .Columns("RatePrivate").ValueItems.Presentation = PresentationEnum.ComboBox
            .Columns("RatePrivate").ValueItems.Translate = True 'translate applies just to DisplayValue data
            Dim myValueItemPR_TR As New ValueItem
            grdDiscountCode.Columns("RatePrivate").ValueItems.Values.Add(myValueItemPR_TR)
            myValueItemPR_TR.DisplayValue = m_sMsg_3_UC_YES
            myValueItemPR_TR.Value = "True"

            Dim myValueItemPR_FA As New ValueItem
            grdDiscountCode.Columns("RatePrivate").ValueItems.Values.Add(myValueItemPR_FA)
            myValueItemPR_FA.DisplayValue = m_sMsg_2_UC_NO
            myValueItemPR_FA.Value = "False"
            ' RatePrivate is configured and visible here, using the same translated Yes/No pair as
            ' the other boolean columns.
            .Splits(0).DisplayColumns("RatePrivate").Width = 45
            .Splits(0).DisplayColumns("RatePrivate").Visible = True
            .Columns("RatePrivate").Caption = m_sMsg_12_Rate_Private

            'cbo Rate_Level
            .Splits(0).DisplayColumns("RateLevelID").Width = 90
            ' RateLevelID gets its width, list, caption and alignment even though the next lines
            ' hide it from the split.
            .Splits(0).DisplayColumns("RateLevelID").DropDownList = True
            .Columns("RateLevelID").DropDown = MyComboRateLevel
            .Splits(0).DisplayColumns("RateLevelID").Visible = False
            .Columns("RateLevelID").Caption = m_sMsg_10_UC_RATE_LEVEL
            .Splits(0).DisplayColumns("RateLevelID").HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center

        End With
    End Sub

    ''' <summary>
    ''' Runs before an edited cell is written back. Setting e.Cancel keeps the user in the cell with
    ''' the edit unaccepted. Only columns 1, 3, 4 and 5 are checked here; whole-row rules live in
    ''' BeforeUpdate.
    ''' </summary>
    Private Sub grdDiscountCode_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdDiscountCode.BeforeColUpdate
        ' ColIndex: Zero based index of the column
        Dim i As Integer
        Select Case e.ColIndex
            Case 1
                ' Scans every displayed row except the last and skips the row being edited. Codes
                ' are compared after uppercasing and trimming, so typing "AB" where "ab " exists
                ' is rejected. The loop does not stop at the first match, so each matching row
                ' cancels the edit and shows the message.
                For i = 0 To grdDiscountCode.Splits(0).Rows.Count - 2
                    If i <> grdDiscountCode.Row Then
                        If grdDiscountCode.Columns(1).CellText(i).ToUpper.Trim = grdDiscountCode.Columns(1).Text.ToUpper.Trim Then
                            e.Cancel = True
                            MsgBox(m_sMsg_29_Discount_code_already_exists)
                        End If

                    End If
                Next i

            Case 3
                ' A type change on a row that is still being added goes through without the
                ' confirmation prompt.
                If bIsNewRow Then Exit Sub 'prevent query during new row (adding new row) by exiting here
                If MsgBox(m_sMsg_215_Changing_the_discount_code_type_will_r, CType(MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, MsgBoxStyle)) = MsgBoxResult.Yes Then
                    ' On Yes, the row's ID from hidden column 0 is recorded in
                    ' intChangeDiscountCode. Convert.ToInt16 limits that ID to the Short range.
                    intChangeDiscountCode = Convert.ToInt16(Me.grdDiscountCode.Columns(0).Value)
                Else
                    ' On No, the type, percent and flat cells are put back from the snapshot
                    ' RowColChange took when the cell was entered. A zero is shown as an empty
                    ' cell. For example, dblPerc_Temp = 12.5 restores "012.50", while dblFlat_Temp
                    ' = 0 restores DBNull and blank text.
                    grdDiscountCode.Columns(3).Value = intDiscCode_Temp
                    ' Show an empty cell instead of 0 %
                    ' so that the user can input a value
                    grdDiscountCode.Columns(4).Value = IIf(dblPerc_Temp = 0, DBNull.Value, dblPerc_Temp)
                    grdDiscountCode.Columns(4).Text = IIf(dblPerc_Temp = 0, "", Format(dblPerc_Temp, "000.00"))
                    grdDiscountCode.Columns(5).Value = IIf(dblFlat_Temp = 0, DBNull.Value, dblFlat_Temp)
                    grdDiscountCode.Columns(5).Text = IIf(dblFlat_Temp = 0, "", Format(dblFlat_Temp, "0000.0000"))
                End If

            Case 4
                ' The conversion below only tests whether the value is numeric. Text such as "12a"
                ' makes Convert.ToDecimal throw, and On Error sends control to L0. An empty cell
                ' skips the test.
                On Error GoTo L0

                If grdDiscountCode.Columns(4).Value <> "" Then
                    Dim sPer As Decimal = Convert.ToDecimal(grdDiscountCode.Columns(4).Value)
                End If

            Case 5
                On Error GoTo L0

                If grdDiscountCode.Columns(5).Value <> "" Then
                    ' Decimal avoids an overflow error on large numbers.
                    Dim sFlat As Decimal = Convert.ToDecimal(grdDiscountCode.Columns(5).Value)
                End If

        End Select
        ' Keeps the accepted paths from falling through into the error handler below.
        Exit Sub

L0:
        ' Reached only through the On Error jumps in cases 4 and 5. It rejects the cell edit and
        ' tells the user that only numbers are allowed.
        e.Cancel = True
        MsgBox(m_sMsg_20_Only_numbers_allowed)
    End Sub

    ''' <summary>
    ''' Fires on every move between cells. The value snapshot is always taken, but the blackout
    ''' filter is only changed when the move lands on a different row.
    ''' </summary>
    Private Sub grdDiscountCode_RowColChange( _
    ByVal sender As Object, _
    ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs _
    ) Handles grdDiscountCode.RowColChange

        ' IIf evaluates both branches, and DBNull becomes 0. These three fields are exactly what
        ' case 3 of BeforeColUpdate puts back if the user declines a type change.
        intDiscCode_Temp = IIf(IsDBNull(grdDiscountCode.Columns(3).Value), 0, grdDiscountCode.Columns(3).Value)
        dblPerc_Temp = IIf(IsDBNull(grdDiscountCode.Columns(4).Value), 0, grdDiscountCode.Columns(4).Value)
        dblFlat_Temp = IIf(IsDBNull(grdDiscountCode.Columns(5).Value), 0, grdDiscountCode.Columns(5).Value)

        'Rates Blacked out for discount setup database access
        'this is only required from different rows no or column changes
        If grdDiscountCode.Row = e.LastRow Then
            Exit Sub    'exit the sub if it is just the column changed otherwise continue
        Else
            'If they are at the end of list
            If grdDiscountCode.Row = dtDiscountCode.Rows.Count Then
                DiscountCodeID = 0
            Else
                DiscountCodeID = CInt(grdDiscountCode.Columns(0).Value)
            End If

            ' Filtering the default view limits the blackout grid, which is bound to dtBlockout,
            ' to rows of the selected code, e.g. "DiscountCodeID = 7". When ID 0 is used, the
            ' filter only shows rows stored with that ID.
            dtBlockout.DefaultView.RowFilter = "DiscountCodeID = " & DiscountCodeID
        End If

    End Sub

    ''' <summary>
    ''' Runs when a whole row is committed. The checks run in order, and the first failure shows its
    ''' message, cancels the update and stops, so the user sees one problem at a time.
    ''' </summary>
    Private Sub grdDiscountCode_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdDiscountCode.BeforeUpdate

        Dim sTitle As String = m_sMsg_16_Data_entry_error

        If grdDiscountCode.Columns(1).Text = "" Then
            MsgBox(m_sMsg_26_Discount_code_is_required)
            e.Cancel = True
            Exit Sub
        End If

        If grdDiscountCode.Columns(2).Text = "" Then
            MsgBox(m_sMsg_24_Description_is_required, , sTitle)
            e.Cancel = True
            Exit Sub
        End If

        'at least weekdays or weekends must be allowed
        If Trim(grdDiscountCode.Columns(6).Text) = "no" AndAlso Trim(grdDiscountCode.Columns(7).Text) = "no" Then
            MsgBox(m_sMsg_37_Code_must_apply_to_weekend_or_weekday, , sTitle)
            e.Cancel = True
            Exit Sub
        End If

        ' Covers a row where neither weekday nor weekend has been chosen, such as a freshly added
        ' one.
        If Trim(grdDiscountCode.Columns(6).Text) = "" AndAlso Trim(grdDiscountCode.Columns(7).Text) = "" Then
            MsgBox(m_sMsg_37_Code_must_apply_to_weekend_or_weekday, , sTitle)
            e.Cancel = True
            Exit Sub
        End If

        If grdDiscountCode.Columns(8).Text = "" Then
            MsgBox(m_sMsg_23_Tier_level_is_required, , sTitle)
            e.Cancel = True
            Exit Sub
        End If

        If grdDiscountCode.Columns(9).Text = "" Then
            MsgBox(m_sMsg_28_Accounting_code_is_required, , sTitle)
            e.Cancel = True
            Exit Sub
        End If
        If grdDiscountCode.Columns(10).Text = "" Then
            MsgBox(m_sMsg_28_Post_separately_is_required, , sTitle)
            e.Cancel = True
            Exit Sub
        End If
    End Sub

#End Region

    ' -- originally from frmSetRatPackages

    Private Sub SetupgrdBlackout()
        ' Unbinding and clearing fields before rebinding makes the grid rebuild its columns from
        ' dtBlockout, so indexes 0 and 1 below refer to that table. Column 0 is the hidden
        ' discount code ID and column 1 is the date, shown in short date format. Because the grid
        ' is bound to the table, it shows the table's default view, which RowColChange filters.
        With grdBlackout
            .DataSource = Nothing
            .ClearFields()
            .AllowAddNew = True
            .AllowDelete = True
            .DataSource = dtBlockout

            .HeadingStyle.BackColor = GridHeaderBkgrColor
            .HeadingStyle.ForeColor = GridHeaderTextColor
            .RecordSelectorStyle.BackColor = GridIndicatorColColor
            .BackColor = GridBkgrColor

            'Column sizes:
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 120
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Columns(1).Caption = m_sMsg_14_UC_BLACKOUT_DATES
            .Splits(0).DisplayColumns(1).DataColumn.NumberFormat = "Short Date"

            .Splits(0).ColumnCaptionHeight = 30

        End With
    End Sub

    ''' <summary>
    ''' Asks before a blackout row is deleted, and any answer other than Yes cancels the delete. It
    ''' then passes the current row's date from column 1 text to QueuePSPECIFIC, the same call
    ''' pbSave_Click makes after adding a date.
    ''' </summary>
    Private Sub grdgrdBlackout_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdBlackout.BeforeDelete
        Dim retVal As Integer
        retVal = MsgBox(m_sMsg_11_Delete_Row, MsgBoxStyle.YesNo, m_sMsg_8_Caution)
        If retVal <> MsgBoxResult.Yes Then
            e.Cancel = True
        End If

        QueuePSPECIFIC(CDate(grdBlackout.Columns(1).Text))
    End Sub

    Private Sub pbSave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseEnter
        ' The hover image and the leave image below both come from the "frmSAM_pics" set, so the
        ' button switches between the B and G versions.
        pbSave.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSave_B")
    End Sub

    Private Sub pbSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSave_G")
    End Sub

    Private Sub pbCal1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCal1.Click
        'This picture is a calendar

        Try

            ' Each click flips the calendar's visibility. BringToFront keeps it above overlapping
            ' controls while it is shown. Any exception is swallowed.
            Cal1.Visible = Not Cal1.Visible 'toggle visibility
            If Cal1.Visible Then
                Cal1.BringToFront()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Despite its name, this handles DateSelected. CStr of a date with no time part gives just the
    ''' date in the current culture's format. The Finally block hides the calendar even if writing
    ''' the text fails.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles Cal1.DateSelected

        Try

            txtGlobalDate.Text = CStr(e.Start)
        Catch ex As Exception

        Finally
            Cal1.Visible = False
        End Try

    End Sub

    ''' <summary>
    ''' Validates txtGlobalDate and rejects a date already present in dtBlockout under any code. It
    ''' then adds the date for each discount code that does not already have it blocked in the
    ''' database, and finally calls QueuePSPECIFIC once for that date.
    ''' </summary>
    Private Sub pbSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.Click
        Dim bDuplicate As Boolean

        If IsDate(Trim(txtGlobalDate.Text)) = True Then 'Valid date format
            Dim I As Integer
            ' This scans the whole table rather than the filtered view, so the duplicate check
            ' covers every discount code, not just the one selected.
            For I = 0 To dtBlockout.Rows.Count - 1
                'dataview.rowfilter is not filtering the deleted rows 
                'this will prevent the save button to block the update of the deleted blackout date 
                'for the selected rate codes
                If dtBlockout.Rows(I).RowState <> DataRowState.Deleted Then
                    If dtBlockout.Rows(I)(1) = txtGlobalDate.Text Then
                        bDuplicate = True
                        Exit For
                    End If
                End If
            Next

            If bDuplicate Then
                MsgBox(m_sMsg_41_Duplicate_blackout_Dates_are_not_allowe)
                Exit Sub
            End If

            'Put the blackout date into each discount code
            For i = 0 To dtDiscountCode.Rows.Count - 1
                'Make sure that the blocked date is not found in the DB (Package_Discount_Blackout table)
                'If found then the save will not happen for this date entry
                If BlockedCount(dtDiscountCode.Rows(i)(0), CDate(txtGlobalDate.Text)) <= 0 Then
                    Dim myRow As DataRow
                    ' Each new row holds the code's ID in column 0 and the date in column 1. The
                    ' added rows are visible in the blackout grid only when they match the current
                    ' RowFilter.
                    myRow = dtBlockout.NewRow
                    myRow(0) = dtDiscountCode.Rows(i)(0)
                    myRow(1) = CDate(txtGlobalDate.Text)
                    dtBlockout.Rows.Add(myRow)
                End If
            Next 'Next Code (all codes)

            ' Called once after the loop, even when every code already had the date and no row was
            ' added.
            QueuePSPECIFIC(CDate(Trim(txtGlobalDate.Text)))

        Else
            ' Any text that IsDate rejects, including an empty box, ends here without changing
            ' dtBlockout.
            MsgBox(m_sMsg_20_Valid_date_required)
        End If

    End Sub

End Class
