' A modal lookup dialog that lists supervisor rolodex entries, filtered by department and
' category. Load translates the form and fills the department combo, which gets an ALL entry of -1
' and is preselected to the logged-in employee's department. It then fills the category combo for
' that department, queries the rolodex and formats the grid. Moving the grid cursor tracks the
' rolodex ID in hidden column 0, and OK or a double-click copies it to frmInfo.mRolodexID and
' closes with DialogResult.OK. Option Compare Text makes every string comparison here
' case-insensitive.
Option Compare Text

Imports BelroVan.Business

Public Class frmFroSupRolodex

    ''' <summary>
    ''' These public strings are read only during Load and grid setup, so a value assigned before
    ''' then is what the form shows as its title, the ALL combo entry and the column headings.
    ''' </summary>
    Public m_sMsg_Rolo_Lookup As String = "Rolodex Lookup"
    Public m_sMsg_All As String = "ALL"
    Public m_sMsg_Dept As String = "DEPT"
    Public m_sMsg_Cat As String = "CATEGORY"
    Public m_sMsg_Vend_Name As String = "VENDOR NAME"
    Public m_sMsg_Contact As String = "CONTACT"
    Public m_sMsg_Phone As String = "PHONE"

#Region " Rolodex Variables"

    ''' <summary>
    ''' Backs the grid and is replaced whole on each query. Column 0 is expected to hold the rolodex
    ''' ID, columns 1 and 2 are hidden, and columns 3 to 7 are shown.
    ''' </summary>
    Dim mdtSupervisorRolodex As New DataTable

    ''' <summary>
    ''' These are the lists bound to the combos, each with an ALL entry of ID -1 at index 0.
    ''' </summary>
    Dim marrRolodexDepartments As New ArrayList
    Dim marrRolodexCategories As New ArrayList

    ''' <summary>
    ''' These unfiltered lists, with no ALL entry, serve the ID and name lookups below.
    ''' </summary>
    Dim marrRolodexAllDepartments As New ArrayList
    Dim marrRolodexAllCategories As New ArrayList

    ''' <summary>
    ''' Holds the ID of the row under the grid cursor. It stays 0 if the first query returns no
    ''' rows.
    ''' </summary>
    Dim m_iCurrentRolodexID As Integer

    ''' <summary>
    ''' Stays True during Load so cboDept_SelectedIndexChanged does not rebuild categories while the
    ''' combos are being bound and preselected.
    ''' </summary>
    Dim m_bLoading As Boolean
#End Region


    Private Sub frmFroSupRolodex_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        Me.Text = m_sMsg_Rolo_Lookup

        ' This is set before SetupComboBoxes because binding a DataSource and setting
        ' SelectedValue can raise SelectedIndexChanged.
        m_bLoading = True

        SetupComboBoxes()

        ' The combo values are passed as they stand, which is -1 when ALL is selected.
        mdtSupervisorRolodex = Supervisor.GetSupervisorRolodex(cboDept.SelectedValue, cboCategoryCode.SelectedValue)
        SetupgrdRolodex()

        ' The cursor starts on row 0, so the current ID is seeded from it without depending on a
        ' RowColChange event.
        If mdtSupervisorRolodex.Rows.Count > 0 Then
            m_iCurrentRolodexID = grdRolodex.Columns(0).CellText(0)
        End If

        m_bLoading = False

    End Sub

    ''' <summary>
    ''' Each list item is an Object, so ID and Description are resolved at run time. The loop scans
    ''' every entry, the last match wins, and an unmatched ID returns an empty string.
    ''' </summary>
    Private Function DepartmentNameFromID(ByVal iDeptID As Integer) As String
        Dim sDeptName As String = ""
        For Each objDept In marrRolodexAllDepartments
            If CInt(objDept.ID) = iDeptID Then
                sDeptName = objDept.Description
            End If
        Next
        Return sDeptName
    End Function
    ''' <summary>
    ''' This works like DepartmentNameFromID but over categories; despite its name, iDeptID holds a
    ''' category ID.
    ''' </summary>
    Private Function CategoryNameFromID(ByVal iDeptID As Integer) As String
        Dim sDeptName As String = ""
        For Each objDept In marrRolodexAllCategories
            If CInt(objDept.ID) = iDeptID Then
                sDeptName = objDept.Description
            End If
        Next
        Return sDeptName
    End Function


#Region " Grid Functions "

    ''' <summary>
    ''' Must run after every reload, since it rebinds the DataSource and styles columns by fixed
    ''' position.
    ''' </summary>
    Private Sub SetupgrdRolodex()

        With grdRolodex

            .DataSource = mdtSupervisorRolodex
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor

            ' The five visible columns, 3 to 7, share the frozen-column colour.
            .Splits(0).DisplayColumns(3).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(4).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(5).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(6).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(7).Style.BackColor = Utility.GridFrozenColColor

            .BackColor = Utility.GridBkgrColor

            ' Column 0 is hidden but still read to get the rolodex ID.
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Visible = False
            .Splits(0).DisplayColumns(2).Visible = False


            ' The visible widths add up to 60 + 80 + 194 + 180 + 80 = 594 pixels.
            .Splits(0).DisplayColumns(3).Width = 60

            .Splits(0).DisplayColumns(4).Width = 80


            .Splits(0).DisplayColumns(5).Width = 194


            .Splits(0).DisplayColumns(6).Width = 180

            .Splits(0).DisplayColumns(7).Width = 80

            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            '----------Heading title--------------
            .Columns(3).Caption = m_sMsg_Dept
            .Columns(4).Caption = m_sMsg_Cat
            .Columns(5).Caption = m_sMsg_Vend_Name
            .Columns(6).Caption = m_sMsg_Contact
            .Columns(7).Caption = m_sMsg_Phone
            '---------------------------------------------
            .Splits(0).DisplayColumns(3).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
            .Splits(0).DisplayColumns(4).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
            .Splits(0).DisplayColumns(5).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
            .Splits(0).DisplayColumns(6).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
            .Splits(0).DisplayColumns(7).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

        End With

    End Sub
    ''' <summary>
    ''' Cancelling every edit makes the grid read-only.
    ''' </summary>
    Private Sub grdRolodex_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdRolodex.BeforeColEdit
        e.Cancel = True
    End Sub

#End Region

    ''' <summary>
    ''' Order matters: the department combo must be bound and preselected first, because the
    ''' category filter is built from its SelectedValue.
    ''' </summary>
    Private Sub SetupComboBoxes()


        marrRolodexDepartments = Utility.BuildComboArray("Department", "Description", "DeptID", , , , , True)
        ' The ALL entry goes in at index 0 with ID -1.
        marrRolodexDepartments.Insert(0, New ComboArray(m_sMsg_All, -1))
        cboDept.DataSource = marrRolodexDepartments
        cboDept.DisplayMember = "Description"
        cboDept.ValueMember = "ID"
        AddHandler cboDept.KeyDown, AddressOf Utility.ComboKeyDown
        cboDept.SelectedValue = Globals.VM_EmpLogIn.DeptID
        ' Pending window messages are processed before SelectedValue is read for the category
        ' filter.
        Application.DoEvents()

        ' The filter is built from the selected department; department 5 gives "DeptID = 5", and
        ' ALL gives "DeptID = -1".
        marrRolodexCategories = Utility.BuildComboArray("SupervisorRolodexCategory", "Description", "CategoryID", , , "DeptID = " & CInt(cboDept.SelectedValue), , True)
        marrRolodexCategories.Insert(0, New ComboArray(m_sMsg_All, -1))
        cboCategoryCode.DataSource = marrRolodexCategories
        cboCategoryCode.DisplayMember = "Description"
        cboCategoryCode.ValueMember = "ID"
        AddHandler cboCategoryCode.KeyDown, AddressOf Utility.ComboKeyDown

        ' Full lists are loaded for name and ID lookups regardless of the current filter.
        marrRolodexAllDepartments = Utility.BuildComboArray("Department", "Description", "DeptID", , , , , True)
        marrRolodexAllCategories = Utility.BuildComboArray("SupervisorRolodexCategory", "Description", "CategoryID", , , , , True)

    End Sub


    ''' <summary>
    ''' Trim plus Option Compare Text make " produce" match "Produce". The Integer result is
    ''' returned as a String, the last match wins, and no match returns "0".
    ''' </summary>
    Private Function DeptIDFromName(ByVal sDept As String) As String
        Dim iDept As Integer
        For Each objDept In marrRolodexAllDepartments
            If Trim(objDept.Description) = Trim(sDept) Then
                iDept = objDept.ID
            End If
        Next
        Return iDept
    End Function

    ''' <summary>
    ''' The ID is written only when the grid has rows. An empty list still closes with OK and leaves
    ''' frmInfo.mRolodexID unchanged.
    ''' </summary>
    Private Sub pbOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOk.Click
        If mdtSupervisorRolodex.Rows.Count > 0 Then
            frmInfo.mRolodexID = m_iCurrentRolodexID
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        ' This reloads the grid with the current combo selections and reapplies the formatting.
        mdtSupervisorRolodex = Supervisor.GetSupervisorRolodex(cboDept.SelectedValue, cboCategoryCode.SelectedValue)
        SetupgrdRolodex()

    End Sub

    ''' <summary>
    ''' The hover images switch between the _B variant on enter and the _G variant on leave, for
    ''' each of the three buttons.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub
    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_B")
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_G")
    End Sub

    Private Sub pbOk_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOk.MouseEnter
        pbOk.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOk_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOk.MouseLeave
        pbOk.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    ''' <summary>
    ''' The category list is rebound for the newly chosen department. The grid itself is not
    ''' requeried until Refresh is clicked.
    ''' </summary>
    Private Sub cboDept_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDept.SelectedIndexChanged
        If m_bLoading Then Exit Sub

        ' This repeats the category build from SetupComboBoxes, including the ALL entry at index
        ' 0.
        marrRolodexCategories = Utility.BuildComboArray("SupervisorRolodexCategory", "Description", "CategoryID", , , "DeptID = " & CInt(cboDept.SelectedValue), , True)
        marrRolodexCategories.Insert(0, New ComboArray(m_sMsg_All, -1))
        cboCategoryCode.DataSource = marrRolodexCategories
        cboCategoryCode.DisplayMember = "Description"
        cboCategoryCode.ValueMember = "ID"

    End Sub

    ''' <summary>
    ''' A double-click acts exactly like OK, returning the tracked ID.
    ''' </summary>
    Private Sub grdRolodex_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRolodex.DoubleClick

        If mdtSupervisorRolodex.Rows.Count > 0 Then
            frmInfo.mRolodexID = m_iCurrentRolodexID
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Column 0's text is implicitly converted to Integer. The row check avoids reading an empty
    ''' grid.
    ''' </summary>
    Private Sub grdRolodex_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles grdRolodex.RowColChange
        If mdtSupervisorRolodex.Rows.Count > 0 Then

            m_iCurrentRolodexID = grdRolodex.Columns(0).Text
        End If

    End Sub
End Class
