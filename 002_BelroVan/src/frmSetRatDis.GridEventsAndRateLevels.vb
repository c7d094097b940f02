' Handles the events of a discount-code grid and a rate-level grid on a settings form, and
' switches the form between three views: general, guarantee and rate levels. Each view shows its
' own set of grid columns and controls. Discount-code edits go to the database through
' Globals.SQLServer.UpdateByDataTable, while deletes go through
' Business.Management.DeleteDiscount, after which frmSetRatDis_Load rebuilds the form. Rate levels
' are read from the RateLevel table into grdGeneric and written back by SaveRateLevels, which runs
' on every view change and on closing. On closing, the confirm and cancel codes, the rate-level
' switch and the fixed-discount limits are copied into the first row of mdtSysParam and saved
' before rate levels are saved.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business
Imports BelroVan.Controls.Containers
Imports BelroVan.Controls
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1FlexGrid

Partial Public Class frmSetRatDis
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only PCLOSE is given a value, so the members run from 0 to 6 in the order they are declared.
    ''' </summary>
    Public Enum eCmdType
        PCLOSE = 0
        POPEN
        POVERALL
        PSPECIFIC
        PGUARANTEE
        PRATE
        PSTATUS
    End Enum

    ''' <summary>
    ''' Counts the dtBlockout rows whose first column equals pID and whose second column equals
    ''' pDayOf, and returns 0 when none match. The dates must be exactly equal, including any time
    ''' part. For example, with rows (5, day), (5, day) and a deleted (5, day), a call with pID 5
    ''' for that day returns 2.
    ''' </summary>
    Private Function BlockedCount(ByVal pID As Integer, ByVal pDayOf As Date) As Integer
        Dim C As Integer
        Dim intCount As Integer
        For C = 0 To dtBlockout.Rows.Count - 1
            ' Reading the fields of a row marked Deleted throws, so the state check must come
            ' before the columns are read.
            If Not dtBlockout.Rows(C).RowState = DataRowState.Deleted Then
                If CInt(dtBlockout.Rows(C)(0)) = pID Then
                    If CDate(dtBlockout.Rows(C)(1)) = pDayOf Then intCount = intCount + 1
                End If

            End If
        Next
        Return intCount

    End Function

    Private Sub grdDiscountCode_AfterUpdate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDiscountCode.AfterUpdate
        ' Pending grid edits are written first. Then, if intChangeDiscountCode holds a positive
        ' id, the rate change is passed on for that code.
        Globals.SQLServer.UpdateByDataTable(dtDiscountCode)
        If intChangeDiscountCode > 0 Then
            Business.Management.UpdateRateChangeDiscountCode(intChangeDiscountCode)
        End If
        ' Clearing the id here means a later update with no code change does not repeat the
        ' rate-change call.
        intChangeDiscountCode = 0
    End Sub

    Private Sub grdDiscountCode_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdDiscountCode.BeforeDelete
        Dim prevRow As Object
        ' The delete goes ahead only when the current row index is above 0 and the user answers
        ' Yes. Otherwise it is cancelled, so the row at index 0 can never be removed this way.
        If grdDiscountCode.Row > 0 AndAlso MsgBox(m_sMsg_11_Delete_Row, MsgBoxStyle.YesNo, m_sMsg_8_Caution) = MsgBoxResult.Yes Then
            Try
                prevRow = grdDiscountCode.Row
                ' The record is removed by the business layer, keyed on the text in column 0. The
                ' form is then reloaded and the previous row position is put back.
                Business.Management.DeleteDiscount(grdDiscountCode.Columns(0).Text)
                frmSetRatDis_Load(sender, New System.EventArgs)
                grdDiscountCode.SelectedRows.Clear()
                grdDiscountCode.Row = prevRow
                ' The grid's own delete is cancelled because the record is already gone and the
                ' data has been reloaded. Letting the grid delete again would act on the refreshed
                ' rows.
                e.Cancel = True
            Catch ex As Exception
                ' A failed delete is reported, and the grid delete is still cancelled so that the
                ' row stays visible.
                MsgBox(ex.Message, MsgBoxStyle.Information, m_sMsg_12_Delete_Error)
                e.Cancel = True
            End Try
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub grdDiscountCode_AfterDelete(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDiscountCode.AfterDelete
        Globals.SQLServer.UpdateByDataTable(dtDiscountCode)

    End Sub

    Private Sub grdBlackout_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdBlackout.BeforeColUpdate
        ' Before any column of the blackout grid is committed, column 0 is set to DiscountCodeID,
        ' which ties each edited blackout row to the current discount code.
        grdBlackout.Columns(0).Value = DiscountCodeID
    End Sub

    Private Sub grdDiscountCode_AfterInsert(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDiscountCode.AfterInsert
        ' When the CRZalriTro2 flag is set, a reminder message is shown first. The form is
        ' reloaded in both cases so the new row picks up its saved values.
        If Globals.LicenseKey.CRZalriTro2 Then
            MsgBox(m_sMsg_84_This_code_should_be_added_to_the_Interf)
        End If
        frmSetRatDis_Load(sender, New System.EventArgs)
    End Sub

    Private Sub frmSetRatDis_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        SendTWOWAY()

        ' A combo value of -1 is stored as DBNull, and any other selected value is stored
        ' unchanged.
        mdtSysParam.Rows(0)("WD_ConfirmCodeID") = IIf(cboWD_ConfirmCodeID.SelectedValue = -1, DBNull.Value, cboWD_ConfirmCodeID.SelectedValue)
        mdtSysParam.Rows(0)("WE_ConfirmCodeID") = IIf(cboWE_ConfirmCodeID.SelectedValue = -1, DBNull.Value, cboWE_ConfirmCodeID.SelectedValue)
        mdtSysParam.Rows(0)("WD_CXLCodeID") = IIf(cboWD_CXLCodeID.SelectedValue = -1, DBNull.Value, cboWD_CXLCodeID.SelectedValue)
        mdtSysParam.Rows(0)("WE_CXLCodeID") = IIf(cboWE_CXLCodeID.SelectedValue = -1, DBNull.Value, cboWE_CXLCodeID.SelectedValue)
        mdtSysParam.Rows(0)("RateLevelEnabled") = chkRateLevelEnabled.Checked

        ' Blank or non-numeric text falls back to a fixed default: 500 for the maximum, 15 for the
        ' minimum and 50 for the delta. For example, "abc" in the maximum box stores 500, while
        ' "120.5" stores 120.5.
        If Not txtFixedDiscountMax.Text = "" AndAlso IsNumeric(txtFixedDiscountMax.Text) Then
            mdtSysParam.Rows(0)("FixedDiscountMax") = CDec(txtFixedDiscountMax.Text)
        Else
            mdtSysParam.Rows(0)("FixedDiscountMax") = 500D
        End If
        If Not txtFixedDiscountMin.Text = "" AndAlso IsNumeric(txtFixedDiscountMin.Text) Then
            mdtSysParam.Rows(0)("FixedDiscountMin") = CDec(txtFixedDiscountMin.Text)
        Else
            mdtSysParam.Rows(0)("FixedDiscountMin") = 15D
        End If

        If Not txtFixedDiscountDelta.Text = "" AndAlso IsNumeric(txtFixedDiscountDelta.Text) Then
            mdtSysParam.Rows(0)("FixedDiscountDelta") = CDec(txtFixedDiscountDelta.Text)
        Else
            mdtSysParam.Rows(0)("FixedDiscountDelta") = 50D
        End If

        ' The system parameters are saved before Business.Management.ResetRateLimitParms runs, and
        ' the rate levels are saved last.
        Supervisor.UpdateDataTable(mdtSysParam)
        Business.Management.ResetRateLimitParms()
        SaveRateLevels()
    End Sub

    Private Sub grdDiscountCode_AfterColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles grdDiscountCode.AfterColEdit
        Select Case e.ColIndex
            ' Column 3 holds the discount type. A value of 0 clears both the percentage column (4)
            ' and the flat column (5), 1 clears only column 5, and 2 clears only column 4. Any
            ' other value leaves both columns untouched.
            Case 3 : Select Case CInt(grdDiscountCode.Columns(e.ColIndex).Value)
                    Case 0
                        grdDiscountCode.Columns(4).Value = DBNull.Value
                        grdDiscountCode.Columns(5).Value = DBNull.Value
                    Case 1
                        grdDiscountCode.Columns(5).Value = DBNull.Value
                    Case 2
                        grdDiscountCode.Columns(4).Value = DBNull.Value
                End Select
            Case 4
                ' Null and zero are left as they are. Other values are rounded to whole numbers
                ' when CRZalriTro2 is set and to two decimals otherwise, so 12.346 becomes 12 or
                ' 12.35.
                If Not (IsDBNull(grdDiscountCode.Columns(4).Value)) Then
                    If grdDiscountCode.Columns(4).Value <> 0 Then
                        If Globals.LicenseKey.CRZalriTro2 Then
                            grdDiscountCode.Columns(4).Value = VM_Round(grdDiscountCode.Columns(4).Value, 0)
                        Else
                            grdDiscountCode.Columns(4).Value = VM_Round(grdDiscountCode.Columns(4).Value, 2)
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Checks the cell the user is leaving. Setting e.Cancel keeps the cursor on that cell until
    ''' the value is valid.
    ''' </summary>
    Private Sub grdDiscountCode_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdDiscountCode.BeforeRowColChange
        Select Case grdDiscountCode.Col
            Case 3  'don't let go of an empty type cell
                If IsDBNull(grdDiscountCode.Columns(3).Value) Then
                    MsgBox(m_sMsg_28_Must_enter_valid_Type_Value)
                    e.Cancel = True
                End If
            Case 4  'don't let go of an empty percent cell
                ' For a Percentage type, column 4 must be non-blank and numeric. For any other
                ' type, a numeric entry in column 4 is rejected and cleared, while non-numeric
                ' text is left as it is.
                If grdDiscountCode.Columns(3).Value = enDiscountType.Percentage Then
                    If IsDBNull(grdDiscountCode.Columns(grdDiscountCode.Col).Value) OrElse Trim(grdDiscountCode.Columns(grdDiscountCode.Col).Value) = "" Then
                        MsgBox(m_sMsg_34_Must_enter_valid_Percentage_Value)
                        e.Cancel = True
                    Else
                        If Not IsNumeric(grdDiscountCode.Columns(grdDiscountCode.Col).Value) Then
                            MsgBox(m_sMsg_34_Must_enter_valid_Percentage_Value)
                            e.Cancel = True
                        End If
                    End If
                Else
                    If Not IsDBNull(grdDiscountCode.Columns(grdDiscountCode.Col).Value) Then
                        If IsNumeric(grdDiscountCode.Columns(grdDiscountCode.Col).Value) Then
                            MsgBox(m_sMsg_58_Cannot_enter_Percentage_Value_when_type)
                            grdDiscountCode.Columns(grdDiscountCode.Col).Value = DBNull.Value
                            e.Cancel = True
                        End If
                    End If
                End If
            Case 5  'don't let go of an empty flat cell
                ' Column 5 follows the same rules as column 4, but for the FlatAmount type.
                If grdDiscountCode.Columns(3).Value = enDiscountType.FlatAmount Then
                    If IsDBNull(grdDiscountCode.Columns(grdDiscountCode.Col).Value) OrElse Trim(grdDiscountCode.Columns(grdDiscountCode.Col).Value) = "" Then
                        MsgBox(m_sMsg_35_Must_enter_valid_Flat_Amount_Value)
                        e.Cancel = True
                    Else
                        If Not IsNumeric(grdDiscountCode.Columns(grdDiscountCode.Col).Value) Then
                            MsgBox(m_sMsg_35_Must_enter_valid_Flat_Amount_Value)
                            e.Cancel = True
                        End If
                    End If
                Else
                    If Not IsDBNull(grdDiscountCode.Columns(grdDiscountCode.Col).Value) Then
                        If IsNumeric(grdDiscountCode.Columns(grdDiscountCode.Col).Value) Then
                            MsgBox(m_sMsg_46_Cannot_enter_Flat_Value_when_type_is_no)
                            grdDiscountCode.Columns(grdDiscountCode.Col).Value = DBNull.Value
                            e.Cancel = True
                        End If
                    End If
                End If
        End Select
    End Sub

	Private Sub grdDiscountCode_BeforeInsert(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdDiscountCode.BeforeInsert
		' bIsNewRow is only set here. This handler never clears it.
		bIsNewRow = True
	End Sub

	''' <summary>
	''' A bValue of True gives the guarantee view and False gives the general view. Columns are
	''' matched by caption. The id, BW and rate-level columns are always hidden, and the code and
	''' description columns are always shown. The four confirm and cancel columns are shown only in
	''' the guarantee view.
	''' </summary>
	Private Sub GridColVisible(ByVal bValue As Boolean)
		Dim C As Integer 'column counter

        For C = 0 To grdDiscountCode.Splits(0).DisplayColumns.Count - 1
            Select Case grdDiscountCode.Columns(C).Caption
                Case "DiscountCodeID"
                    grdDiscountCode.Splits(0).DisplayColumns(C).Visible = False
                Case m_sMsg_9_UC_DISC_CODE, m_sMsg_11_UC_DESCRIPTION
                    grdDiscountCode.Splits(0).DisplayColumns(C).Visible = True
                Case m_sMsg_2_UC_BW
                    grdDiscountCode.Splits(0).DisplayColumns(C).Visible = False
                Case m_sMsg_10_UC_WD_CONFIRM, m_sMsg_10_UC_WE_CONFIRM, m_sMsg_6_UC_WD_CXL, m_sMsg_6_UC_WE_CXL
                    grdDiscountCode.Splits(0).DisplayColumns(C).Visible = bValue
                Case m_sMsg_10_Rate_Level
                    grdDiscountCode.Splits(0).DisplayColumns(C).Visible = False

                Case Else
                    ' The right-hand "bValue = False" is a comparison, so every column not named
                    ' above is visible only in the general view.
                    grdDiscountCode.Splits(0).DisplayColumns(C).Visible = bValue = False
            End Select
        Next C 'each column

		' The guarantee view shows the RACK label and the four code combos and hides the
		' fixed-discount group, with the grid 496 high. The general view reverses this and
		' shortens the grid to 446 to make room for the group.
		If bValue Then
			pbGeneral.Image = Globals.Translate.GetTranslatedImage("frmPics", "cmdGeneral_G")
			pbGuarantee.Image = Globals.Translate.GetTranslatedImage("frmPics", "cmdGuaranty_B")
			LblRACK.Visible = True
			cboWD_ConfirmCodeID.Visible = True
			cboWE_ConfirmCodeID.Visible = True
			cboWD_CXLCodeID.Visible = True
			cboWE_CXLCodeID.Visible = True
            grpFixedDiscountValidation.Visible = False
            grdDiscountCode.Height = 496
        Else
			pbGeneral.Image = Globals.Translate.GetTranslatedImage("frmPics", "cmdGeneral_B")
			pbGuarantee.Image = Globals.Translate.GetTranslatedImage("frmPics", "cmdGuaranty_G")
			LblRACK.Visible = False
			cboWD_ConfirmCodeID.Visible = False
			cboWE_ConfirmCodeID.Visible = False
			cboWD_CXLCodeID.Visible = False
			cboWE_CXLCodeID.Visible = False
            grpFixedDiscountValidation.Visible = True
            grdDiscountCode.Height = 446
        End If

        ' The rate-level button always gets its "_G" image, because neither of these two views is
        ' the rate-level view.
        pbRateLevel.Image = Globals.Translate.GetTranslatedImage("frmPics", "cmdRateLevels_G")
	End Sub


	Private Sub pbGuarantee_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbGuarantee.Click

        ' Columns are set first. RateLevelVisible(False) then puts the grid back at left 7 with
        ' width 733 and saves the rate levels.
        GridColVisible(True)
		RateLevelVisible(False)

	End Sub

    Private Sub pbGeneral_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbGeneral.Click

        GridColVisible(False)
        RateLevelVisible(False)

    End Sub

    ''' <summary>
    ''' bLoadingRL is True while the grid is bound and styled. Each call replaces DT_RL with a fresh
    ''' query result.
    ''' </summary>
    Private Sub LoadGrid_RL()
        bLoadingRL = True
        DT_RL = Globals.SQLServer.ExecSQLReturnDT("Select * From RateLevel", "RateLevel")

        With grdGeneric
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .BackColor = Utility.GridBkgrColor
            .ForeColor = Utility.GridTextColor

            .AllowEditing = True
            .DataSource = DT_RL
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
            ' Columns are addressed by position, so this layout depends on the column order that
            ' "Select *" returns from RateLevel. Columns 0 and 5 are hidden and read-only, column
            ' 1 is read-only, and columns 2 to 4 can be edited.
            .Cols(0).Width = 0
            .Cols(0).Visible = False
            .Cols(0).AllowEditing = False

            .Cols(1).Caption = m_sMsg_7_UC_CODE_VM
            .Cols(1).Width = 75
            .Cols(1).AllowEditing = False

            .Cols(2).Caption = m_sMsg_4_UC_CODE
            .Cols(2).Width = 80
            .Cols(2).AllowEditing = True

            .Cols(3).Caption = m_sMsg_11_UC_DESCRIPTION
            .Cols(3).Width = 140
            .Cols(3).AllowEditing = True

            .Cols(4).Caption = m_sMsg_6_UC_ACTIVE
            .Cols(4).Width = 50
            .Cols(4).AllowEditing = True

            .Cols(5).Width = 0
            .Cols(5).Visible = False
            .Cols(5).AllowEditing = False

        End With

        BelroVan.modUtilities.PaintGrid(grdGeneric, 0, 0, 0, (grdGeneric.Cols.Count - 1))


        bLoadingRL = False
    End Sub


    Private Sub pbRateLevel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbRateLevel.Click
        ' RateLevelVisible(True) calls SaveRateLevels before LoadGrid_RL replaces DT_RL, so
        ' pending edits are written before the reload.
        RateLevelVisible(True)
        LoadGrid_RL()

    End Sub

    ''' <summary>
    ''' DT_RL is saved on every call, whether the panel is being shown or hidden. Showing it narrows
    ''' the discount grid to width 300 at left 400, beside grpRateLevel, and leaves only the code,
    ''' description and rate-level columns visible.
    ''' </summary>
    Private Sub RateLevelVisible(ByVal bVisible As Boolean)
        grpRateLevel.Visible = bVisible
        chkRateLevelEnabled.Visible = bVisible
        SaveRateLevels()


        If bVisible Then
            grdDiscountCode.Left = 400
            grdDiscountCode.Width = 300
            pbRateLevel.Image = Globals.Translate.GetTranslatedImage("frmPics", "cmdRateLevels_C")

            Dim C As Integer 'column counter
            For C = 0 To grdDiscountCode.Splits(0).DisplayColumns.Count - 1
                Select Case grdDiscountCode.Columns(C).Caption
                    Case "DiscountCodeID"
                        grdDiscountCode.Splits(0).DisplayColumns(C).Visible = False
                    Case m_sMsg_9_UC_DISC_CODE, m_sMsg_11_UC_DESCRIPTION
                        grdDiscountCode.Splits(0).DisplayColumns(C).Visible = True
                    Case m_sMsg_10_Rate_Level
                        grdDiscountCode.Splits(0).DisplayColumns(C).Visible = True

                    Case Else
                        grdDiscountCode.Splits(0).DisplayColumns(C).Visible = False
                End Select
            Next C 'each column

            pbGeneral.Image = Globals.Translate.GetTranslatedImage("frmPics", "cmdGeneral_G")
            pbGuarantee.Image = Globals.Translate.GetTranslatedImage("frmPics", "cmdGuaranty_G")
            LblRACK.Visible = False
            cboWD_ConfirmCodeID.Visible = False
            cboWE_ConfirmCodeID.Visible = False
            cboWD_CXLCodeID.Visible = False
            cboWE_CXLCodeID.Visible = False
            grpFixedDiscountValidation.Visible = False
            grdDiscountCode.Height = 496


        Else
            ' Hiding the panel only restores the grid's position and width. Column visibility is
            ' left to GridColVisible, which the click handlers call before this.
            grdDiscountCode.Left = 7
            grdDiscountCode.Width = 733
        End If
    End Sub

    Private Sub SaveRateLevels()
        ' Moving focus off the grids ends any cell edit in progress, so the value being typed
        ' reaches DT_RL before it is written.
        txtGlobalDate.Focus()
        Globals.SQLServer.UpdateByDataTable(DT_RL)
    End Sub

End Class
