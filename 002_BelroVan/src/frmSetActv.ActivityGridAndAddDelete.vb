' Loads the activity list from the database into the activities grid, turns stored frequency and
' type words into the form's display text, then titles, locks, hides, sizes and aligns the
' columns. After that it selects a row and loads that activity into the form. SetupActvGrid drives
' this and ends with SetupGridStyles. The Add New handler reuses GetActivityRecord with an ID of
' zero. mblnSettingupGrid is true while the grid is rebuilt, and mblnRecordSaved and mblnAddNew
' decide which row is selected afterwards.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business

Partial Public Class frmSetActv
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region
	
    ''' <summary>
    ''' Each call rebinds the grid to a fresh DataTable from usp_VM_GetActivities, so whatever the
    ''' grid showed before is replaced by the stored data.
    ''' </summary>
    Private Sub SetupActvGrid()
        Try
            With grdActivities
                ' Set before the data is rebound and cleared before a row is selected below. The
                ' Catch also clears it, so a failure part-way does not leave it set.
                mblnSettingupGrid = True
                mdtActivities = Globals.SQLServer.ExecSPReturnDT("usp_VM_GetActivities", Nothing, "Activities")
                .DataSource = mdtActivities

                ' Row 0 is the header row, so translation starts at row 1. A cell that fails is
                ' skipped and the loop goes on with the next row.
                For i = 1 To (.Rows.Count - 1)
                    Try
                        ' Option Compare Text makes these matches case-insensitive, so "daily"
                        ' maps the same as "Daily". Values outside the four listed cases are left
                        ' as stored.
                        Select Case grdActivities.Item(i, 4)
                            Case "Daily"
                                grdActivities.Item(i, 4) = m_sMsg_Daily
                            Case "Revolving"
                                grdActivities.Item(i, 4) = m_sMsg_Revolving
                            Case "Set Times"
                                grdActivities.Item(i, 4) = m_sMsg_Set_Times
                            Case "Open Times"
                                grdActivities.Item(i, 4) = m_sMsg_Open_Times
                        End Select
                    Catch ex As Exception

                    End Try
                Next

                ' Same pass for column 5, mapping the stored type words to display text.
                For i = 1 To (.Rows.Count - 1)
                    Try
                        Select Case grdActivities.Item(i, 5)
                            Case "Item"
                                grdActivities.Item(i, 5) = m_sMsg_Item
                            Case "Guest"
                                grdActivities.Item(i, 5) = m_sMsg_Guest
                        End Select
                    Catch ex As Exception

                    End Try
                Next

                .Styles.EmptyArea.BackColor = System.Drawing.Color.White

                'Assign the Titles to the Columns.
                '--------------------------------------------------------
                grdActivities.Item(0, 0) = m_sMsg_UC_ID
                ' Row 0 captions overwrite the column names that came with the DataTable.
                grdActivities.Item(0, 1) = m_sMsg_UC_CODE
                grdActivities.Item(0, 2) = m_sMsg_UC_DESCRIPTION
                grdActivities.Item(0, 3) = m_sMsg_UC_ACCT_CODE
                grdActivities.Item(0, 4) = m_sMsg_UC_FREQUENCY
                grdActivities.Item(0, 5) = m_sMsg_UC_TYPE
                grdActivities.Item(0, 6) = m_sMsg_UC_SUN
                grdActivities.Item(0, 7) = m_sMsg_UC_MON
                grdActivities.Item(0, 8) = m_sMsg_UC_TUE
                grdActivities.Item(0, 9) = m_sMsg_UC_WED
                grdActivities.Item(0, 10) = m_sMsg_UC_THU
                grdActivities.Item(0, 11) = m_sMsg_UC_FRI
                grdActivities.Item(0, 12) = m_sMsg_UC_SAT
                grdActivities.Item(0, 13) = m_sMsg_UC_START_DATE
                grdActivities.Item(0, 14) = m_sMsg_UC_END_DATE
                grdActivities.Item(0, 15) = m_sMsg_REV_Mins
                grdActivities.Item(0, 16) = m_sMsg_UC_QTY
                grdActivities.Item(0, 17) = m_sMsg_UC_CHARGE
                grdActivities.Item(0, 18) = m_sMsg_UC_MIN_RENTAL_PERIOD
                grdActivities.Item(0, 19) = m_sMsg_UC_MIN_RENTAL_CHARGE
                grdActivities.Item(0, 20) = m_sMsg_UC_ADDL_RENTAL_PERIOD
                grdActivities.Item(0, 21) = m_sMsg_UC_ADDL_RENTAL_CHARGE
                grdActivities.Item(0, 22) = m_sMsg_UC_INTERNAL_COMMENTS

                    ' Every column is made read-only, so the grid serves only for viewing and
                    ' picking a row.
                    For i = 0 To (.Cols.Count - 1)
                        .Cols(i).AllowEditing = False
                    Next

                ' Hidden columns keep their data, so cells can still be read by index.
                .Cols(0).Visible = False
                .Cols(1).Visible = False
                .Cols(3).Visible = False
                .Cols(15).Visible = False
                .Cols(18).Visible = False
                .Cols(19).Visible = False
                .Cols(20).Visible = False
                .Cols(21).Visible = False
                .Cols(22).Visible = False

                'Assign Column Widths
                '-------------------------------------------------
                .Cols(1).Width = 50
                .Cols(2).Width = 135
                .Cols(3).Width = 100
                .Cols(4).Width = 85
                .Cols(5).Width = 50
                .Cols(6).Width = 30
                .Cols(7).Width = 30
                .Cols(8).Width = 30
                .Cols(9).Width = 31
                .Cols(10).Width = 30
                .Cols(11).Width = 30
                .Cols(12).Width = 30
                .Cols(13).Width = 78
                .Cols(14).Width = 75
                .Cols(15).Width = 70
                .Cols(16).Width = 55
                .Cols(17).Width = 175
                .Cols(18).Width = 60
                .Cols(19).Width = 60
                .Cols(20).Width = 60
                .Cols(21).Width = 60
                .Cols(22).Width = 150

                ' The date and number columns are centred in both the cells and the header. Column
                ' 22 text is left-aligned under a centred header.
                .Cols(13).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(13).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(14).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(14).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(15).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(15).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(16).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(16).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(22).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                .Cols(22).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                mblnSettingupGrid = False

                ' Runs only when at least one data row exists. While unsaved, row 1 is selected.
                ' After a save in add mode, the last row is selected. After any other save, the
                ' current row is kept. For example, with 5 rows (header plus 4 data rows), a saved
                ' new record selects row 4.
                If .Rows.Count > 1 Then
                    If Not mblnRecordSaved Then
                        .RowSel = 1
                    ElseIf mblnAddNew Then
                        .RowSel = .Rows.Count - 1
                    ElseIf Not mblnAddNew Then
                        .RowSel = .Row
                    End If

                    ' These run after the row choice, in this order, so they act on the selection
                    ' just made.
                    SetActivityID()
                    GetActivityRecord()
                    PopulateActivity()
                End If

                ' Applied on every pass, including when the grid has no data rows.
                SetupGridStyles()
            End With

        Catch ex As Exception
            ' Cleared here too, so a failed load does not leave the flag set. The error text is
            ' then shown under the form's title.
            mblnSettingupGrid = False
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SetupGridStyles()
        With grdActivities
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .BackColor = Utility.GridCellBkgrColor
            .ForeColor = Utility.GridTextColor
        End With
    End Sub

    ''' <summary>
    ''' Switches to add mode. mblnAddNew later makes SetupActvGrid select the last row after a save.
    ''' The entry fields are cleared and enabled, and Save is turned on.
    ''' </summary>
    Private Sub btnAddNew_Click(sender As Object, e As EventArgs) Handles btnAddNew.Click
        mblnAddNew = True
        btnAddNew.Visible = False

        ClearFrequencyFields()
        ClearCode()
        EnableControls(True)
        pbSave.Enabled = True

        ' Zero marks that no existing activity is loaded before GetActivityRecord runs.
        m_intActivityID = 0

        GetActivityRecord()

        ' Disabling the grid stops another row from being picked while the new record is being
        ' entered.
        grdActivities.Enabled = False
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs)

    End Sub

End Class
