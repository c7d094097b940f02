' Maintains three lists of codes in editable grids: common areas (code and description), work
' order items (description) and preventive items (description and three currency amounts). Each
' grid is bound to a DataTable that its Setup method loads from Business.Maintenance. Edits are
' checked in BeforeColUpdate and BeforeUpdate, and committed rows go to HSKP.UpdateDT in
' AfterUpdate. Deletes are confirmed and passed to the matching Business.Maintenance delete call
' in BeforeDelete, and inserts and deletes reload the table and rebind the grid. Two form flags
' steer the checks: m_bLoading is set only while Load binds the grids, and m_bExiting silences or
' skips duplicate checks while the form is losing activation or closing. Option Compare Text makes
' every = string comparison here case-insensitive.
Option Compare Text

Imports BelroVan.Business

Public Class frmManSetMai


    ''' <summary>
    ''' These captions are assigned to grid columns each time a Setup method rebinds a grid; the
    ''' message fields below are shown through MsgBox by the validation and delete handlers.
    ''' </summary>
    Public m_sMsg_CODE As String = "CODE"
    Public m_sMsg_DESCRIPTION As String = "DESCRIPTION"
    Public m_sMsg_MATERIAL As String = "MATERIAL"
    Public m_sMsg_LABOR As String = "LABOR"
    Public m_sMsg_MISC As String = "MISC"

    Public m_sMsg_No_duplicates_allowed As String = "No duplicates allowed."
    Public m_sMsg_All_fields_are_required As String = "All fields are required."
    Public m_sMsg_Data_entry_error As String = "Data entry error"
    Public m_sMsg_Delete_Code As String = "Delete Code?"
    Public m_sMsg_Caution As String = "Caution!"
    Public m_sMsg_Cannot_delete_code_Common_area_in_use As String = "Cannot delete code. Common area in use."
    Public m_sMsg_Delete_error As String = "Delete error"
    Public m_sMsg_Can_not_delete_code_Maintenance_item_in_use As String = "Can not delete code. Maintenance item in use."
    Public m_sMsg_Only_numbers_allowed As String = "Only numbers allowed"
    Public m_sMsg_Can_not_delete_code_Preventive_item_in_use As String = "Can not delete code. Preventive item in use."


    ''' <summary>
    ''' Each table is replaced, not refilled, whenever its Setup method runs, so a reference taken
    ''' before a reload still points at the old table.
    ''' </summary>
    Private mdtMaintCommonArea As New DataTable
    Private mdtMaintItem As New DataTable
    Private mdtMaintPreventativeItem As New DataTable
    ''' <summary>
    ''' True only while Load translates the form and binds the three grids, so that handlers
    ''' checking it skip validation for events raised during binding.
    ''' </summary>
    Private m_bLoading As Boolean
    ''' <summary>
    ''' True after Deactivate or FormClosing and cleared by Enter, Activated or Load; it silences duplicate
    ''' messages.
    ''' </summary>
    Private m_bExiting As Boolean

    Private Sub frmManSetMai_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bLoading = True
        Globals.Translate.TranslateForm(Me)

        SetupgrdCommonAreas()
        SetupgrdWorkOrderItems()
        SetupgrdPreventative()
        m_bLoading = False
        ' Clearing m_bExiting here makes the form start in the state where duplicate messages are
        ' shown.
        m_bExiting = False
    End Sub

    ''' <summary>
    ''' The body is empty and does not call MyBase.OnClosed, so the form's Closed event is not
    ''' raised to any handler.
    ''' </summary>
    Protected Overrides Sub OnClosed(e As EventArgs)
    End Sub

    ''' <summary>
    ''' Reloads the common area table and rebinds grdCommonAreas. Column 0 is the hidden record id
    ''' read by BeforeDelete, column 1 the code (data width 6) and column 2 the description (data
    ''' width 30). The indexes here and in the handlers rely on the column order that
    ''' GetMaintCommonArea returns.
    ''' </summary>
    Private Sub SetupgrdCommonAreas()
        mdtMaintCommonArea = Business.Maintenance.GetMaintCommonArea

        With grdCommonAreas
            ' Unbinds first so the grid rebuilds from the newly loaded table instead of keeping
            ' the previous binding.
            .DataSource = Nothing
            .DataSource = mdtMaintCommonArea
            .DataMember = mdtMaintCommonArea.TableName
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 74
            .Splits(0).DisplayColumns(2).Width = 145
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Columns(1).Caption = m_sMsg_CODE
            .Columns(1).DataWidth = 6
            .Columns(2).Caption = m_sMsg_DESCRIPTION
            .Columns(2).DataWidth = 30
            .Splits(0).ColumnCaptionHeight = 30

        End With
    End Sub

    ''' <summary>
    ''' Counts the grid rows whose column 1 text, trimmed, matches sItem trimmed, ignoring case. For
    ''' example, rows " ab1 ", "AB1" and "C2" with sItem "ab1" give 2. An empty sItem counts the
    ''' rows with blank codes. It reads the displayed cell text over Splits(0).Rows, so it counts
    ''' grid rows rather than DataTable rows.
    ''' </summary>
    Private Function GetTotCountCommonAreas(ByVal sItem As String) As Integer
        ' Returns the number of rows that match the parameter sItem
        Dim iCntr As Integer
        Dim sMaint As String
        GetTotCountCommonAreas = 0
        For iCntr = 0 To grdCommonAreas.Splits(0).Rows.Count - 1
            sMaint = UCase(Trim(grdCommonAreas.Columns(1).CellText(iCntr)))
            If UCase(Trim(sItem)) = sMaint Then
                GetTotCountCommonAreas = GetTotCountCommonAreas + 1
            End If
        Next
    End Function

    ''' <summary>
    ''' Column-level duplicate check on the code. Any existing row with the same code cancels the
    ''' edit, so the threshold is 0, unlike BeforeUpdate, which allows the one match that is the row
    ''' itself. While m_bExiting is set, the edit is still cancelled, but no message is shown.
    ''' </summary>
    Private Sub grdCommonAreas_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdCommonAreas.BeforeColUpdate
        If Not m_bLoading Then
            If e.ColIndex = 1 Then 'Check column 1
                If GetTotCountCommonAreas(grdCommonAreas.Columns(1).Text) > 0 Then
                    If Not m_bExiting Then MsgBox(m_sMsg_No_duplicates_allowed)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Row-level check before the row is committed. More than one match means another row shares
    ''' the code: codes "A1" and "a1" give 2 and cancel. Otherwise the code and the description must
    ''' both be non-blank. Unlike the column check, this one does not look at m_bLoading.
    ''' </summary>
    Private Sub grdCommonAreas_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdCommonAreas.BeforeUpdate
        If GetTotCountCommonAreas(grdCommonAreas.Columns(1).Text) > 1 Then
            If Not m_bExiting Then MsgBox(m_sMsg_No_duplicates_allowed)
            e.Cancel = True
        ElseIf grdCommonAreas.Columns(1).Text = "" Or grdCommonAreas.Columns(2).Text = "" Then
            MsgBox(m_sMsg_All_fields_are_required, MsgBoxStyle.OkOnly, m_sMsg_Data_entry_error)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Declining the confirmation cancels the delete. A blank id in hidden column 0 leaves iRes at
    ''' 0, so nothing is sent to Business.Maintenance and the grid delete goes ahead. A nonzero
    ''' result from DeleteMaintCommonArea is reported as the code being in use and cancels the grid
    ''' delete, leaving the row in place.
    ''' </summary>
    Private Sub grdCommonAreas_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdCommonAreas.BeforeDelete
        Dim iRes As Integer
        If MsgBox(m_sMsg_Delete_Code, MsgBoxStyle.YesNo, m_sMsg_Caution) = MsgBoxResult.Yes Then
            If grdCommonAreas.Columns(0).Text = "" Then
                iRes = 0
            Else
                ' CInt needs numeric id text; a non-numeric id raises an exception here.
                iRes = Business.Maintenance.DeleteMaintCommonArea(CInt(grdCommonAreas.Columns(0).Text))
            End If

            If iRes <> 0 Then
                MsgBox(m_sMsg_Cannot_delete_code_Common_area_in_use, MsgBoxStyle.OkOnly, m_sMsg_Delete_error)
                e.Cancel = True
            End If
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Only reloads the table; unlike the other two grids, nothing is sent through HSKP.UpdateDT,
    ''' since the delete already went to Business.Maintenance in BeforeDelete.
    ''' </summary>
    Private Sub grdCommonAreas_AfterDelete(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCommonAreas.AfterDelete
        SetupgrdCommonAreas()
    End Sub

    ' grdCommonAreas:  This occurs each time the cursor moves off this record. If the record is saved (i.e. F6/Update All)
    ' then this event won't occur until the cursor leaves the record.

    Private Sub grdCommonAreas_AfterUpdate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCommonAreas.AfterUpdate
        ' GetChanges returns Nothing when the table has no added, modified or deleted rows, so
        ' UpdateDT runs only when there is something to send. AcceptChanges then marks the rows
        ' unchanged, so the same edits are not sent again on the next AfterUpdate.
        If Not mdtMaintCommonArea.GetChanges Is Nothing Then
            HSKP.UpdateDT(mdtMaintCommonArea)
            mdtMaintCommonArea.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Work order items show only a description in column 1; column 0 is the hidden id used by
    ''' BeforeDelete.
    ''' </summary>
    Private Sub SetupgrdWorkOrderItems()
        mdtMaintItem = Business.Maintenance.GetMaintItem

        With grdWorkOrderItems
            .DataSource = Nothing
            .DataSource = mdtMaintItem
            .DataMember = mdtMaintItem.TableName
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 135
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Columns(1).Caption = m_sMsg_DESCRIPTION
            .Splits(0).ColumnCaptionHeight = 30

        End With
    End Sub

    ''' <summary>
    ''' Only the duplicate rule applies to this grid, and a blank description is not rejected. More
    ''' than one match means another row has the same description. This check does not look at
    ''' m_bLoading.
    ''' </summary>
    Private Sub grdWorkOrderItems_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdWorkOrderItems.BeforeUpdate
        If GetTotCountWO(grdWorkOrderItems.Columns(1).Text) > 1 Then
            If Not m_bExiting Then MsgBox(m_sMsg_No_duplicates_allowed)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Same counting as GetTotCountCommonAreas, over the description column of grdWorkOrderItems.
    ''' </summary>
    Private Function GetTotCountWO(ByVal sItem As String) As Integer
        ' Returns the number of rows that match the parameter sItem
        Dim iCntr As Integer
        Dim sMaint As String
        GetTotCountWO = 0
        For iCntr = 0 To grdWorkOrderItems.Splits(0).Rows.Count - 1
            sMaint = UCase(Trim(grdWorkOrderItems.Columns(1).CellText(iCntr)))
            If UCase(Trim(sItem)) = sMaint Then
                GetTotCountWO = GetTotCountWO + 1
            End If
        Next
    End Function

    Private Sub grdWorkOrderItems_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdWorkOrderItems.BeforeColUpdate
        ' Unlike the common area grid, the whole check is skipped while exiting, so a duplicate is
        ' not cancelled at column level then; BeforeUpdate still cancels it, without a message.
        If Not m_bLoading And Not m_bExiting Then
            If e.ColIndex = 1 Then 'Check column 1
                If GetTotCountWO(grdWorkOrderItems.Columns(1).Text) > 0 Then
                    If Not m_bExiting Then MsgBox(m_sMsg_No_duplicates_allowed)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same confirm-then-delete sequence as the common area grid, using DeleteMaintItem; a nonzero
    ''' result cancels the grid delete.
    ''' </summary>
    Private Sub grdWorkOrderItems_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdWorkOrderItems.BeforeDelete
        Dim iRes As Integer
        If MsgBox(m_sMsg_Delete_Code, MsgBoxStyle.YesNo, m_sMsg_Caution) = MsgBoxResult.Yes Then
            If grdWorkOrderItems.Columns(0).Text = "" Then
                iRes = 0
            Else
                iRes = Business.Maintenance.DeleteMaintItem(CInt(grdWorkOrderItems.Columns(0).Text))
            End If

            If iRes <> 0 Then
                MsgBox(m_sMsg_Can_not_delete_code_Maintenance_item_in_use, MsgBoxStyle.OkOnly, m_sMsg_Delete_error)
                e.Cancel = True
            End If
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub grdWorkOrderItems_AfterUpdate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdWorkOrderItems.AfterUpdate
        If Not mdtMaintItem.GetChanges Is Nothing Then
            HSKP.UpdateDT(mdtMaintItem)
            mdtMaintItem.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Sends any pending changes through HSKP.UpdateDT and accepts them before reloading the table
    ''' and rebinding the grid.
    ''' </summary>
    Private Sub grdWorkOrderItems_AfterDelete(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdWorkOrderItems.AfterDelete
        If Not mdtMaintItem.GetChanges Is Nothing Then
            HSKP.UpdateDT(mdtMaintItem)
            mdtMaintItem.AcceptChanges()
        End If
        SetupgrdWorkOrderItems()
    End Sub

    ''' <summary>
    ''' Preventive items: column 1 is the description and columns 2–4 hold the material, labor and
    ''' misc amounts in currency format; column 0 is the hidden id.
    ''' </summary>
    Private Sub SetupgrdPreventative()
        mdtMaintPreventativeItem = Business.Maintenance.GetMaintPreventativeItem

        With grdPreventative
            .DataSource = Nothing
            .DataSource = mdtMaintPreventativeItem
            .DataMember = mdtMaintPreventativeItem.TableName
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 145
            .Splits(0).DisplayColumns(2).Width = 90
            .Splits(0).DisplayColumns(3).Width = 90
            .Splits(0).DisplayColumns(4).Width = 81
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Columns(1).Caption = m_sMsg_DESCRIPTION
            .Columns(2).Caption = m_sMsg_MATERIAL
            .Columns(3).Caption = m_sMsg_LABOR
            .Columns(4).Caption = m_sMsg_MISC
            .Splits(0).ColumnCaptionHeight = 30
            .Columns(2).NumberFormat = "Currency"
            .Columns(3).NumberFormat = "Currency"
            .Columns(4).NumberFormat = "Currency"
        End With
    End Sub

    ''' <summary>
    ''' Same counting as GetTotCountCommonAreas, over the description column of grdPreventative.
    ''' </summary>
    Private Function GetTotCountPreventative(ByVal sItem As String) As Integer
        ' Returns the number of rows that match the parameter sItem
        Dim iCntr As Integer
        Dim sMaint As String
        GetTotCountPreventative = 0
        For iCntr = 0 To grdPreventative.Splits(0).Rows.Count - 1
            sMaint = UCase(Trim(grdPreventative.Columns(1).CellText(iCntr)))
            If UCase(Trim(sItem)) = sMaint Then
                GetTotCountPreventative = GetTotCountPreventative + 1
            End If
        Next
    End Function

    ''' <summary>
    ''' Skipped while loading. More than one matching description cancels; otherwise all four
    ''' visible fields must be non-blank, so a row with a description but an empty amount cannot be
    ''' committed.
    ''' </summary>
    Private Sub grdPreventative_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdPreventative.BeforeUpdate
        If Not m_bLoading Then
            If GetTotCountPreventative(grdPreventative.Columns(1).Text) > 1 Then
                If Not m_bExiting Then MsgBox(m_sMsg_No_duplicates_allowed)
                e.Cancel = True
            ElseIf grdPreventative.Columns(1).Text = "" Or grdPreventative.Columns(2).Text = "" Or _
                grdPreventative.Columns(3).Text = "" Or grdPreventative.Columns(4).Text = "" Then
                MsgBox(m_sMsg_All_fields_are_required, MsgBoxStyle.OkOnly, m_sMsg_Data_entry_error)
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column 1 gets the same any-match duplicate rule as the other grids. Columns 2–4 must pass
    ''' IsNumeric, so "12.50" is accepted, while "abc" or an empty cell shows the numbers message
    ''' and cancels. Both checks are skipped while loading or exiting.
    ''' </summary>
    Private Sub grdPreventative_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdPreventative.BeforeColUpdate
        If Not m_bLoading And Not m_bExiting Then
            If e.ColIndex = 1 Then 'Check column 1
                If GetTotCountPreventative(grdPreventative.Columns(1).Text) > 0 Then
                    If Not m_bExiting Then MsgBox(m_sMsg_No_duplicates_allowed)
                    e.Cancel = True
                End If
            ElseIf e.ColIndex = 2 Or e.ColIndex = 3 Or e.ColIndex = 4 Then
                If IsNumeric(grdPreventative.Columns(e.ColIndex).Text) = False Then
                    MsgBox(m_sMsg_Only_numbers_allowed)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same confirm-then-delete sequence, using DeleteMaintPreventativeItem; a nonzero result keeps
    ''' the row.
    ''' </summary>
    Private Sub grdPreventative_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdPreventative.BeforeDelete
        Dim iRes As Integer
        If MsgBox(m_sMsg_Delete_Code, MsgBoxStyle.YesNo, m_sMsg_Caution) = MsgBoxResult.Yes Then
            If grdPreventative.Columns(0).Text = "" Then
                iRes = 0
            Else
                iRes = Business.Maintenance.DeleteMaintPreventativeItem(CInt(grdPreventative.Columns(0).Text))
            End If

            If iRes <> 0 Then
                MsgBox(m_sMsg_Can_not_delete_code_Preventive_item_in_use, MsgBoxStyle.OkOnly, m_sMsg_Delete_error)
                e.Cancel = True
            End If
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as the work order grid: pending changes go to HSKP.UpdateDT and are accepted,
    ''' then the table is reloaded.
    ''' </summary>
    Private Sub grdPreventative_AfterDelete(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPreventative.AfterDelete
        If Not mdtMaintPreventativeItem.GetChanges Is Nothing Then
            HSKP.UpdateDT(mdtMaintPreventativeItem)
            mdtMaintPreventativeItem.AcceptChanges()
        End If
        SetupgrdPreventative()
    End Sub

    Private Sub grdPreventative_AfterUpdate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPreventative.AfterUpdate
        If Not mdtMaintPreventativeItem.GetChanges Is Nothing Then
            HSKP.UpdateDT(mdtMaintPreventativeItem)
            mdtMaintPreventativeItem.AcceptChanges()
        End If
    End Sub

    Private Sub frmManSetMai_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
    End Sub

    ''' <summary>
    ''' Handles both Enter and Activated, so returning to the form turns duplicate messages back on.
    ''' </summary>
    Private Sub frmManSetMai_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter, MyBase.Activated
        m_bExiting = False
    End Sub

    ''' <summary>
    ''' Deactivate and FormClosing both set the flag, so validation that runs while focus leaves the
    ''' form or while it closes cancels duplicates without a message box.
    ''' </summary>
    Private Sub frmManSetMai_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        m_bExiting = True
    End Sub

    Private Sub frmManSetMai_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        m_bExiting = True
    End Sub

    ''' <summary>
    ''' After an insert, the table is reloaded from Business.Maintenance and the grid rebound; the
    ''' handlers below do the same for the other two grids.
    ''' </summary>
    Private Sub grdPreventative_AfterInsert(ByVal sender As Object, ByVal e As EventArgs) Handles grdPreventative.AfterInsert
        SetupgrdPreventative()
    End Sub

    Private Sub grdCommonAreas_AfterInsert(ByVal sender As Object, ByVal e As EventArgs) Handles grdCommonAreas.AfterInsert
        SetupgrdCommonAreas()
    End Sub

    Private Sub grdWorkOrderItems_AfterInsert(ByVal sender As Object, ByVal e As EventArgs) Handles grdWorkOrderItems.AfterInsert
        SetupgrdWorkOrderItems()
    End Sub

End Class
