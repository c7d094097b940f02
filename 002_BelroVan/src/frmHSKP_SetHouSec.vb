' Edits housekeeping sections and which section each room belongs to, using two bound grids.
' Section rows load into grdSections and are saved through UpdateDT when the grid loses focus, a
' row is deleted or the form closes. A description edit or a deletion also saves and then rebuilds
' the rooms grid, so its drop-down shows the current sections. Room choices are made in a display
' table and copied into a separate primary table, and only that table's changes are saved. Option
' Compare Text makes the plain string comparisons here case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports BelroVan.Business
Imports BelroVan.Business.HSKP
Public Class frmHSKP_SetHouSec
    Public m_sMsg_CODE As String = "CODE"
    Public m_sMsg_DESCRIPTION As String = "DESCRIPTION"
    Public m_sMsg_ROOM As String = "ROOM"
    Public m_sMsg_SECTION As String = "SECTION"

    Public m_sMsg_NoDupsAllowed As String = "No duplicates allowed."
    ''' <summary>
    ''' Section rows bound to grdSections; they are also the source of the section drop-down items
    ''' in the rooms grid.
    ''' </summary>
    Dim m_dtSections As New DataTable
    ''' <summary>
    ''' Display table bound to grdRooms; it is only edited here and never saved directly.
    ''' </summary>
    Dim m_dtRooms_Section As New DataTable
    ''' <summary>
    ''' Room-to-section links that are actually saved, kept in step with the display table by
    ''' UpdateSetUpRooms.
    ''' </summary>
    Dim m_dtRooms_SectionPrimary As New DataTable

    Dim m_dtRooms As New DataTable

    ''' <summary>
    ''' Saving comes first because SetupGrid_Rooms skips rows still in the Added state; after
    ''' AcceptChanges a new section shows up in the drop-down.
    ''' </summary>
    Private Sub OnSectionChange()
        UpdateSetUpSections()
        SetupGrid_Rooms()
    End Sub

    Private Sub frmHSKP_SetHouSec_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)


        SetupGrid_Sections()
        SetupGrid_Rooms()

    End Sub

    ' ----------------------- /// SECTION(S) /// ------------------------ '
    Private Sub SetupGrid_Sections()

        ' Each call replaces the table with a fresh load, dropping any unsaved section edits.
        m_dtSections = HSKPSetup_Sections()
        With grdSections
            .DataSource = m_dtSections
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor


            ' Columns Layout
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 66
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Splits(0).DisplayColumns(2).Width = 120
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Columns(0).Caption = ""
            .Columns(1).Caption = m_sMsg_CODE
            ' Limits the code column to two characters.
            .Columns(1).DataWidth = 2
            .Columns(2).Caption = m_sMsg_DESCRIPTION
            .Columns(2).DataWidth = 30
            .Splits(0).ColumnCaptionHeight = 30

        End With
    End Sub

    ''' <summary>
    ''' Trims and upper-cases both sides before comparing; e.g. with rows "A1" and "B2", sItem " a1
    ''' " gives 1.
    ''' </summary>
    Private Function GetTotCountSections(ByVal sItem As String) As Integer
        Dim iCount As Integer = 0
        Dim iCtr As Integer = 0

        While iCtr <= grdSections.RowCount - 1
            Dim sINITIAL As String = UCase(Trim(Me.grdSections.Columns(1).CellText(iCtr)))

            If UCase(Trim(sItem)) = sINITIAL Then
                iCount += 1
            End If
            iCtr += 1
        End While

        Return iCount
    End Function

    Private Sub grdSections_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdSections.BeforeColUpdate
        If e.ColIndex = 1 Then
            ' Any existing match cancels the edit, so the cell keeps its old code.
            If GetTotCountSections(Me.grdSections.Columns(1).Text) > 0 Then
                MsgBox(m_sMsg_NoDupsAllowed)
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub grdSections_AfterColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles grdSections.AfterColUpdate
        ' Only the description column triggers a rebuild, because the description is what the room
        ' drop-down shows; UpdateData pushes the pending cell into m_dtSections so GetChanges can
        ' see it.
        If (e.ColIndex = 2) AndAlso (grdSections.DataChanged = True) Then
            grdSections.UpdateData()
            OnSectionChange()
        End If
    End Sub

    ' ----------------------- /// Rooms /// ------------------------ '

    Private Sub SetupGrid_Rooms()
        ' Fields are cleared so the columns, and their ValueItems, are rebuilt from the new data
        ' source and not added to the old ones.
        grdRooms.ClearFields()

        m_dtRooms_Section = HSKPSetup_HouSec_RoomDisplay()
        m_dtRooms_SectionPrimary = HSKPSetup_HouSec_Primary()

        With grdRooms
            .DataSource = m_dtRooms_Section
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor


            ' Columns Layout
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Visible = False
            .Splits(0).DisplayColumns(2).Width = 83
            .Splits(0).DisplayColumns(3).Width = 120
            .Splits(0).DisplayColumns(4).Visible = False

            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Columns(2).Caption = m_sMsg_ROOM
            .Columns(3).Caption = m_sMsg_SECTION
            .Splits(0).ColumnCaptionHeight = 30

            ' With Translate on, the cell stores the section ID but shows the matching
            ' description.
            .Columns("HSKPSectionID").ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns("HSKPSectionID").ValueItems.Translate = True

            For Each r As DataRow In m_dtSections.Rows
                ' Added rows have no saved ID yet and are left out; rows with a null ID are
                ' skipped as well.
                If r.RowState <> DataRowState.Added Then
                    Dim vi As New C1.Win.C1TrueDBGrid.ValueItem
                    If r.Item("HSKPSectionID") IsNot DBNull.Value Then
                        .Columns("HSKPSectionID").ValueItems.Values.Add(vi)
                        vi.DisplayValue = r.Item("Description")
                        ' The ID is stored as text for matching against the cell value.
                        vi.Value = CStr(r.Item("HSKPSectionID"))
                    End If
                End If
            Next

            'Protect the ROOM COLUMN
            .Splits(0).DisplayColumns(2).Locked = True

        End With

    End Sub

    ''' <summary>
    ''' Each grid's pending edit is committed before its table is saved, or the last edited cell
    ''' would be lost on close.
    ''' </summary>
    Private Sub frmHSKP_SetHouSec_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        grdSections.UpdateData()
        UpdateSetUpSections()
        grdRooms.UpdateData()
        UpdateSetUpRooms()
    End Sub


    Private Sub grdRooms_AfterUpdate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRooms.AfterUpdate
    End Sub

    ''' <summary>
    ''' Commits the current edit and saves room changes whenever focus leaves the grid.
    ''' </summary>
    Private Sub grdRooms_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRooms.Leave
        Me.grdRooms.UpdateData()
        Me.UpdateSetUpRooms()
    End Sub

    Private Sub UpdateSetUpSections()
        ' The whole table goes to UpdateDT; AcceptChanges afterwards clears the row states so the
        ' same edits are not sent again.
        If m_dtSections.GetChanges() Is Nothing = False Then
            UpdateDT(m_dtSections)
            m_dtSections.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Copies each edited display row into the primary table by RoomID, then saves only the primary
    ''' table's changes.
    ''' </summary>
    Private Sub UpdateSetUpRooms()
        Dim drP As DataRow
        Dim bFound As Boolean = False
        Dim dtRoome_Sec As DataTable = m_dtRooms_Section.GetChanges()

        If dtRoome_Sec Is Nothing = False Then

            For Each drMod As DataRow In dtRoome_Sec.Rows
                bFound = False
                For Each drP In m_dtRooms_SectionPrimary.Rows
                    ' Deleted rows are skipped because reading their current values would throw.
                    If drP.RowState = DataRowState.Deleted Then
                        Continue For
                    End If
                    If drMod.Item("RoomID") = drP.Item("RoomID") Then
                        bFound = True
                        ' A null or zero section means the room is unassigned, so its primary link
                        ' is removed.
                        If drMod.Item("HSKPSectionID") Is DBNull.Value Then
                            drP.Delete()
                            Exit For
                        ElseIf drMod.Item("HSKPSectionID") = 0 Then
                            drP.Delete()
                            Exit For
                        Else
                            drP.Item("HSKPSectionID") = drMod.Item("HSKPSectionID")
                            Exit For
                        End If
                    End If
                Next

                ' A room with no primary row gets one when a section was chosen; e.g. room 12
                ' given section 3 adds the row (12, 3).
                If bFound = False Then 'ADD NEW ROW
                    If drMod.Item("HSKPSectionID") IsNot DBNull.Value Then
                        drP = m_dtRooms_SectionPrimary.NewRow()
                        drP.Item("RoomID") = drMod.Item("RoomID")
                        drP.Item("HSKPSectionID") = drMod.Item("HSKPSectionID")
                        m_dtRooms_SectionPrimary.Rows.Add(drP)
                    End If
                End If
            Next

            If m_dtRooms_SectionPrimary.GetChanges() Is Nothing = False Then
                ' Only the changed subset is passed, so unchanged links are not resent.
                UpdateDT(m_dtRooms_SectionPrimary.GetChanges())
                m_dtRooms_SectionPrimary.AcceptChanges()
            End If
            ' The display table is accepted even when no primary change came of it, so the same
            ' edits are not replayed on the next save.
            m_dtRooms_Section.AcceptChanges()


        End If


    End Sub

    Private Sub grdSections_SelChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdSections.SelChange
        Me.grdSections.Focus()
    End Sub

    ''' <summary>
    ''' After a section is removed, it is saved and the room drop-down is rebuilt without it.
    ''' </summary>
    Private Sub grdSections_AfterDelete(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSections.AfterDelete
        UpdateSetUpSections()
        SetupGrid_Rooms()
    End Sub

    Private Sub grdSections_AfterUpdate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSections.AfterUpdate
    End Sub

    Private Sub grdSections_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSections.Leave
        ' Leaving the grid only saves; unlike a description edit, it does not rebuild the rooms
        ' grid.
        Me.grdSections.UpdateData()
        If m_dtSections.GetChanges() Is Nothing = False Then
            UpdateSetUpSections()
        End If
    End Sub

End Class
