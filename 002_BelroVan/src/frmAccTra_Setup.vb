' A settings form that edits three tables: travel-agent incentive date ranges, travel-agent source
' codes and a commission table with one row. Load fetches all three through Globals.Tables, binds
' the commission row to two text boxes and the other two tables to grids. Grid events check each
' edit before it is accepted: incentive ranges must be valid and must not overlap, source codes
' must not repeat, and a source code can't be deleted while it is in use. On closing, pending
' edits are committed, and each table with changes is written back through Globals.Tables.Update.
' Option Compare Text makes "=" on strings ignore case in this file.
Option Compare Text

Imports BelroVan.Business

Public Class frmAccTra_Setup
    Inherits System.Windows.Forms.Form
    Dim mdtIncentive As DataTable = New DataTable
    Dim mdtSource As DataTable = New DataTable
    Dim mdtCommission As DataTable = New DataTable
    ''' <summary>
    ''' Set to the incentive grid's current row on every row or column change.
    ''' </summary>
    Dim mGrdRow As Integer

    'Messages translations go here
    Public m_sMsg_End_Date_must_be_greater_than_Start_Date As String = "End Date must be greater than Start Date"
    Public m_sMsg_Invalid_Date_Format As String = "Invalid Date Format"
    Public m_sMsg_Date_range_must_not_overlap As String = "Date range must not overlap."
    Public m_sMsg_Delete_Row As String = "Delete Row?"
    Public m_sMsg_Caution As String = "Caution!"
    Public m_sMsg_Can_not_delete_row_Source_Code_in_use As String = "Can not delete row. Source Code in use."
    Public m_sMsg_Delete_error As String = "Delete error"
    Public m_sMsg_No_Duplicates_Allowed As String = "No Duplicates Allowed."
    ''' <summary>
    ''' These caption strings are applied as grid column headers in SetUpGrid.
    ''' </summary>
    Public m_sMsg_StartDate As String = "StartDate"
    Public m_sMsg_EndDate As String = "EndDate"
    Public m_sMsg_RegTAComm As String = "RegTAComm"
    Public m_sMsg_InHouseComm As String = "InHouseComm"
    Public m_sMsg_SourceCode As String = "SourceCode"
    Public m_sMsg_Description As String = "Description"

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()

    End Sub

    Private Sub frmAccTra_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Translation runs before SetUpGrid, which reads the caption strings.
        Globals.Translate.TranslateForm(Me)

        mdtIncentive = Globals.Tables.TravelAgentIncentive("")
        mdtSource = Globals.Tables.TravelAgentSourceCode("")
        mdtCommission = Globals.Tables.TravelAgentCommTable("")
        ' Add a blank row if the table is empty
        If mdtCommission.Rows.Count = 0 Then
            With mdtCommission
                Dim drCommission As DataRow = .NewRow
                drCommission("RegTAComm") = 0
                drCommission("InHouseComm") = 0
                .Rows.Add(drCommission)
            End With
            ' The new row is saved and the table fetched again, so the form works with the stored
            ' row rather than the unsaved one.
            Globals.Tables.Update(mdtCommission)
            ' Retrieve the updated table
            mdtCommission = Globals.Tables.TravelAgentCommTable("")
        End If

        SetUpTextboxes()
        SetUpGrid()
    End Sub

    Private Sub SetUpTextboxes()
        ' Allows easy updating into the datatable.
        txtInHouseCom.DataBindings.Add(New Binding("text", mdtCommission, "InHouseComm"))
        txtRegCom.DataBindings.Add(New Binding("text", mdtCommission, "RegTAComm"))
    End Sub

    Private Sub SetUpGrid()
        With grdTAIncentive
            .DataSource = mdtIncentive
            .ExtendRightColumn = True
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor

            'Backgrounds to restore to on hiding
            .BackColor = Utility.GridBkgrColor

            ' Column 0 holds the row ID; it stays in the grid so the validation handlers can read
            ' it, but it is hidden.
            .Splits(0).DisplayColumns(0).Visible = False
            .Columns(1).NumberFormat = Globals.VM_Date.VM_DateInfo.dtDateFormat
            .Columns(2).NumberFormat = Globals.VM_Date.VM_DateInfo.dtDateFormat

            grdTAIncentive.Columns(1).Caption = m_sMsg_StartDate
            grdTAIncentive.Columns(2).Caption = m_sMsg_EndDate
            grdTAIncentive.Columns(3).Caption = m_sMsg_RegTAComm
            grdTAIncentive.Columns(4).Caption = m_sMsg_InHouseComm


        End With

        With grdTASource
            .DataSource = mdtSource
            .Splits(0).DisplayColumns(0).Visible = False
            .ExtendRightColumn = True

            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor

            .Columns(1).Caption = m_sMsg_SourceCode
            .Columns(2).Caption = m_sMsg_Description
        End With
    End Sub

    ''' <summary>
    ''' Searches all source rows that are not deleted and returns the index of the first whose
    ''' SourceCode equals sCode, ignoring case and surrounding spaces, or -1. For example " abc"
    ''' matches a stored "ABC ".
    ''' </summary>
    Private Function CodeExists(ByVal sCode As String) As Integer
        Dim i As Integer    'Loop variable
        Dim found As Boolean

        While i < mdtSource.Rows.Count
            If mdtSource.Rows(i).RowState <> DataRowState.Deleted AndAlso Trim(UCase(mdtSource.Rows(i)("SourceCode"))) = Trim(UCase(sCode)) Then
                CodeExists = i
                found = True
                Exit While
            End If

            i = i + 1
        End While

        If Not found Then CodeExists = -1
    End Function

    Private Sub frmAccTra_Setup_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing

        ' Moving focus and calling Validate make the control being edited finish its edit before
        ' anything is saved.
        SendKeys.Send("{DOWN}")
        txtInHouseCom.Focus()

        Me.Validate()

        ' Allows edits in the textbox to be reflected in datatable.
        BindingContext(mdtCommission).EndCurrentEdit()

        grdTAIncentive.UpdateData()
        grdTASource.UpdateData()


        'UPDATE commission table
        If mdtCommission.GetChanges IsNot Nothing Then
            Globals.Tables.Update(mdtCommission)
        End If

        If mdtIncentive.GetChanges IsNot Nothing Then
            Globals.Tables.Update(mdtIncentive)
        End If

        If mdtSource.GetChanges IsNot Nothing Then
            Globals.Tables.Update(mdtSource)
        End If

    End Sub

    Private Sub grdTAIncentive_SelChange(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdTAIncentive.SelChange
        grdTAIncentive.Focus()
    End Sub

    Private Sub grdTASource_SelChange(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdTASource.SelChange
        grdTASource.Focus()
    End Sub

    Private Sub grdTAIncentive_BeforeUpdate(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdTAIncentive.BeforeUpdate
        ' Both dates must parse, and the start must be strictly before the end. A range that
        ' starts and ends on the same day is rejected.
        If IsDate(Trim(grdTAIncentive.Columns(1).Text)) AndAlso IsDate(Trim(grdTAIncentive.Columns(2).Text)) Then
            If CDate(Trim(grdTAIncentive.Columns(1).Text)) >= CDate(Trim(grdTAIncentive.Columns(2).Text)) Then
                MsgBox(m_sMsg_End_Date_must_be_greater_than_Start_Date)
                e.Cancel = True
                Exit Sub
            End If
        Else
            MsgBox(m_sMsg_Invalid_Date_Format)
            e.Cancel = True
            Exit Sub
        End If

        Dim dStart As Date = Trim(grdTAIncentive.Columns(1).Text)
        Dim dEnd As Date = Trim(grdTAIncentive.Columns(2).Text)
        Dim dr As DataRow
        Dim drEdit As DataRow = Nothing
        ' The row being edited, at the grid's row in the table's default view the grid shows.
        If grdTAIncentive.Row >= 0 AndAlso grdTAIncentive.Row < mdtIncentive.DefaultView.Count Then drEdit = mdtIncentive.DefaultView(grdTAIncentive.Row).Row

        For Each dr In mdtIncentive.Rows
            ' Compares against every other stored range. The row being edited and deleted rows are
            ' skipped, and a row with no ID yet is checked against all other rows.
            If dr IsNot drEdit AndAlso dr.RowState <> DataRowState.Deleted AndAlso (dr("TAIncentiveID") Is Convert.DBNull OrElse grdTAIncentive.Columns(0).Text = "" OrElse CInt(dr("TAIncentiveID")) <> CInt(Trim(grdTAIncentive.Columns(0).Text))) Then
                ' Bounds are inclusive, so ranges that only touch still overlap. If an existing
                ' range runs from day 10 to day 20, a new range starting on day 20 fails here.
                If (dStart >= CDate(dr("StartDate"))) And (dStart <= CDate(dr("EndDate"))) Then
                    MsgBox(m_sMsg_Date_range_must_not_overlap)
                    e.Cancel = True
                    Exit Sub
                End If

                ' Rejects a new range that ends inside an existing one. For example, days 5 to 12
                ' against days 10 to 20.
                If (dEnd >= CDate(dr("StartDate"))) And (dEnd <= CDate(dr("EndDate"))) Then
                    MsgBox(m_sMsg_Date_range_must_not_overlap)
                    e.Cancel = True
                    Exit Sub
                End If

                ' The new range must not enclose an existing one either
                If (dStart <= CDate(dr("StartDate"))) And (dEnd >= CDate(dr("EndDate"))) Then
                    MsgBox(m_sMsg_Date_range_must_not_overlap)
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        Next

    End Sub

    Private Sub grdTAIncentive_RowColChange(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles grdTAIncentive.RowColChange
        mGrdRow = grdTAIncentive.Row
    End Sub

    Private Sub grdTASource_BeforeDelete(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdTASource.BeforeDelete
        If MsgBox(m_sMsg_Delete_Row, MsgBoxStyle.YesNo, m_sMsg_Caution) = MsgBoxResult.Yes Then
            'Check to see if this Source Code is in use.
            'If in use, then no deletion allowed.
            If Not grdTASource.Columns(0).Text = "" Then
                ' When VerifyDeleteSource returns True for this ID, the code is treated as in use
                ' and the delete is cancelled.
                If TravelAgent.VerifyDeleteSource(CInt(grdTASource.Columns(0).Text)) Then
                    MsgBox(m_sMsg_Can_not_delete_row_Source_Code_in_use, MsgBoxStyle.OkOnly, m_sMsg_Delete_error)
                    e.Cancel = True
                End If
            End If
        Else
            ' Answering No cancels the delete.
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    Private Sub grdTASource_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdTASource.BeforeColUpdate

        If Not e.ColIndex = 1 Then
            'Only need to search for dups on the Source Code field
            Exit Sub
        End If

        ' The search runs against the stored values, so the new text is compared with what the
        ' table holds before this edit is accepted.
        If Not CodeExists(grdTASource.Columns(1).Text) = -1 Then
            MsgBox(m_sMsg_No_Duplicates_Allowed)
            e.Cancel = True
            Exit Sub
        End If
    End Sub
End Class
