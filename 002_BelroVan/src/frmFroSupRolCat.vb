' A form for editing supervisor rolodex categories, each tied to a department, in an editable
' grid. On load it fetches the category rows and a department list, binds the grid to the dataset
' and fills the department column's drop-down from that list. Grid events block saving rows with
' blank fields and block deleting categories that are still in use. Edits stay in the in-memory
' dataset until the form closes, and then only the pending changes are sent back in one call.
Option Compare Text

Imports BelroVan.Business
Imports C1.Win.c1TrueDBGrid


Public Class frmFroSupRolCat
    Inherits System.Windows.Forms.Form

    Public m_sMsg_Caught_Ex As String = "Caught exception"
    Public m_sMsg_Category As String = "Category"
    Public m_sMsg_Fill_In_All As String = "Please fill in all fields."

    Public m_sMsg_Dept As String = "DEPT"
    Public m_sMsg_Category_Setup As String = "Category Setup"

    ''' <summary>
    ''' Category rows that the grid edits directly; nothing is saved until OnClosed runs.
    ''' </summary>
    Private mdsSupervisorRolodexCategory As New DataSet
    ''' <summary>
    ''' Department entries whose ID and Description are read late-bound, so each element must expose
    ''' both members.
    ''' </summary>
    Private marrRolodexAllDepartments As New ArrayList


#Region " BelroVan Generated Code "

    Private Sub frmSetOwnLoo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        mdsSupervisorRolodexCategory = Supervisor.GetSupervisorRolodexCategory(0)
        marrRolodexAllDepartments = Utility.BuildComboArray("Department", "Description", "DeptID", _
                                                                        "", "", "", "", True)

        ' Must run after both loads above, because setup binds to the dataset's first table and
        ' walks the department list.
        SetupgrdCategory()
        Me.Text = m_sMsg_Category_Setup
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Dim dsChanged As DataSet
        ' Commits any row still being edited into the dataset, so HasChanges sees the last edit
        ' before the form closes.
        grdCategory.UpdateData()

        Try
            If mdsSupervisorRolodexCategory.HasChanges Then
                dsChanged = mdsSupervisorRolodexCategory.GetChanges()
                ' GetChanges passes only added, modified and deleted rows, not the whole table.
                Supervisor.UpdateDataSet(dsChanged, "SupervisorRolodexCategory")
            End If
        Catch ex As Exception
            ' A save failure is only reported, and the base close still runs below.
            MsgBox(m_sMsg_Caught_Ex & ": " & ex.Message)
        End Try
        MyBase.OnClosed(e)


    End Sub

    ''' <summary>
    ''' Scans the whole list and keeps the last match, so it returns an empty string when no ID
    ''' matches.
    ''' </summary>
    Private Function DepartmentNameFromID(ByVal iDeptID As Integer) As String
        Dim val As Object
        Dim sDeptName As String = ""

        For Each val In marrRolodexAllDepartments
            If CInt(val.ID) = iDeptID Then
                sDeptName = val.Description
            End If
        Next
        Return sDeptName
    End Function

    Private Sub SetupgrdCategory()
        With grdCategory
            grdCategory.DataSource = mdsSupervisorRolodexCategory
            grdCategory.DataMember = mdsSupervisorRolodexCategory.Tables(0).TableName

            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor

            .AllowAddNew = True
            .AllowDelete = True
            .AllowUpdate = True

            ' Column 0 holds the row key, which stays hidden but is still read by BeforeDelete.
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 150
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Width = 150
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Columns(1).Caption = m_sMsg_Dept
            .Columns(2).Caption = m_sMsg_Category
            .Columns(1).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            ' With Translate on, the cell stores the department ID but shows the Description of
            ' the value item with that ID.
            .Columns(1).ValueItems.Translate = True

            Dim val As Object
            Dim vi As C1.Win.C1TrueDBGrid.ValueItem
            For Each val In marrRolodexAllDepartments
                vi = New C1.Win.C1TrueDBGrid.ValueItem
                grdCategory.Columns(1).ValueItems.Values.Add(vi)
                vi.DisplayValue = val.Description
                vi.Value = val.ID
            Next
        End With
    End Sub

    Private Sub pbOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOk.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub pbOk_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOk.MouseEnter
        pbOk.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOk_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOk.MouseLeave
        pbOk.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    Private Sub grdCategory_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdCategory.BeforeDelete
        ' Any usage count above zero cancels the delete.
        If Supervisor.RolodexCategoryUsageCount(grdCategory.Columns(0).Value) > 0 Then
            MsgBox(m_sMsg_Category & " " & grdCategory.Columns(2).Text & " in use.", MsgBoxStyle.Exclamation)
            e.Cancel = True
        End If
    End Sub

    Private Sub grdCategory_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdCategory.BeforeUpdate
        ' Or evaluates both tests, and either blank field cancels the row commit.
        If Trim(grdCategory.Columns(1).Text) = "" Or Trim(grdCategory.Columns(2).Text) = "" Then
            MsgBox(m_sMsg_Fill_In_All)
            e.Cancel = True
        End If
    End Sub

    Private Sub grdCategory_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdCategory.BeforeColUpdate
        ' Only the category cell is checked here, and it is rejected silently. A blank department
        ' is caught by the row check instead.
        If e.ColIndex = 2 AndAlso Trim(grdCategory.Columns(2).Text) = "" Then
            e.Cancel = True
        End If
    End Sub

#End Region


End Class
