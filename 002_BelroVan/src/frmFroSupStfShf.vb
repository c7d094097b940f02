' A department-filtered editor for supervisor shifts. On load it builds the department list, with
' an ALL entry of ID 0 at the top, and binds it to the filter combo and to the grid's department
' dropdown. It then fetches the shifts for the chosen department ID into a DataTable bound to the
' grid. Edits are checked per cell and per row before they commit. Every committed row update and
' every delete writes the whole table back through Supervisor.UpdateDataTable. A delete is refused
' while SupervisorShiftSchedule still references that shift.
Option Compare Text
Option Strict On 
Option Explicit On 

Imports BelroVan.Business
Imports C1.Win.C1TrueDBGrid

Public Class frmFroSupStfShf
    ''' <summary>
    ''' These user-facing texts are public fields rather than literals, and captions and message
    ''' boxes read them when they are shown.
    ''' </summary>
    Public m_sMsg_Code As String = "Code"
    Public m_sMsg_Department As String = "Department"
    Public m_sMsg_Start As String = "Start"
    Public m_sMsg_End As String = "End"
    Public m_sMsg_Invalid_Shift_Time As String = "Invalid Shift Time!"
    Public m_sMsg_Must_select_Department As String = "Must select Department!"
    Public m_sMsg_Must_have_valid_Shift_Sta As String = "Must have valid Shift Start!"
    Public m_sMsg_Delete_Row As String = "Delete Row?"
    Public m_sMsg_Caution As String = "Caution!"
    Public m_sMsg_Shift_cant_be_deleted_as As String = "Shift cant be deleted as it is referenced in Supervisor Shift Schedule"
    Public m_sMsg_ALL As String = "ALL"
    ''' <summary>
    ''' This is the table bound to the grid and the one saved. LoadShiftGrid replaces it, so unsaved
    ''' edits in the previous table are dropped.
    ''' </summary>
    Private mdtShifts As DataTable
    Private marrDepartment As ArrayList
    ''' <summary>
    ''' 0 matches the ALL entry inserted at the head of the department list, so the first load uses
    ''' that entry's ID.
    ''' </summary>
    Private mintDeptID As Integer = 0

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        OnFormNew()
        ' This runs after InitializeComponent so that the form's controls already exist when they
        ' are translated.
        Globals.Translate.TranslateForm(Me)
    End Sub

    Private Sub OnFormNew()
    End Sub

    Private Sub frmFroSupStfShf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SetupComboBoxes must run first, because LoadShiftGrid loops over marrDepartment and
        ' would fail while it is still Nothing.
        SetupComboBoxes()
        LoadShiftGrid()
    End Sub

    Private Sub SetupComboBoxes()
        marrDepartment = Utility.BuildComboArray("Department", "Description", "DeptID", "DeptCode", "", "", "", True)
        ' ALL goes at index 0 so the combo shows it first and selects it by default.
        marrDepartment.Insert(0, New ComboArray(Me.m_sMsg_ALL, 0))

        cboDepartments.DataSource = marrDepartment
        cboDepartments.ValueMember = "ID"
        cboDepartments.DisplayMember = "Description"
    End Sub

    Private Sub LoadShiftGrid()

        ' The grid's columns follow the bound table, so the captions and styles below are applied
        ' again after every rebind.
        mdtShifts = Supervisor.GetShifts(mintDeptID)
        grdShifts.DataSource = mdtShifts
        ' Set GridStyle
        grdShifts.AllowAddNew = True
        grdShifts.AllowDelete = True
        grdShifts.Splits(0).HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
        grdShifts.Splits(0).HeadingStyle.ForeColor = Utility.GridHeaderTextColor
        grdShifts.BackColor = Utility.GridBkgrColor
        grdShifts.ForeColor = Utility.GridTextColor
        grdShifts.RecordSelectorStyle.BackColor = Utility.GridHeaderBkgrColor
        grdShifts.RecordSelectors = True
        grdShifts.AllowRowSelect = True        ' Let the grid span across
        grdShifts.WrapCellPointer = False       ' Dont Move to next line automatically
        grdShifts.TabAction = TabActionEnum.ColumnNavigation   ' Move cell by cell across
        ' Make the followings set as not visible
        grdShifts.Splits(0).DisplayColumns(0).Visible = False

        ' Columns are addressed by position: column 0 (hidden) holds the shift ID read by
        ' BeforeDelete. The column order returned by GetShifts must therefore stay fixed.
        grdShifts.Columns(1).Caption = m_sMsg_Code
        ' This limits the shift code to two characters.
        grdShifts.Columns(1).DataWidth = 2
        grdShifts.Splits(0).DisplayColumns(1).Width = 50

        grdShifts.Columns(2).Caption = m_sMsg_Department
        ' Intialize all the item in dropdown
        grdShifts.Splits(0).DisplayColumns(2).Width = 150
        grdShifts.Splits(0).DisplayColumns(2).Style.HorizontalAlignment = AlignHorzEnum.Near

        With grdShifts.Columns(2).ValueItems
            .Values.Clear()
        End With

        Dim intIndex As Integer
        For intIndex = 0 To marrDepartment.Count - 1
            Dim voArrayObject As ComboArray
            Dim vItm As ValueItem
            voArrayObject = CType(marrDepartment(intIndex), ComboArray)
            ' The ALL entry (ID 0) is skipped, so a row can never be given that pseudo-department.
            If CInt(voArrayObject.ID) <> 0 Then
                vItm = New ValueItem

                vItm.DisplayValue = voArrayObject.Description
                ' The cell stores the ID as a string, and Translate shows the description. For
                ' example, ID 5 with description Packing stores "5" and displays Packing.
                vItm.Value = CStr(voArrayObject.ID)
                grdShifts.Columns(2).ValueItems.Values.Add(vItm)
            End If
            voArrayObject = Nothing
        Next
        With grdShifts.Columns(2).ValueItems
            .Presentation = PresentationEnum.ComboBox
            .Translate = True
        End With


        grdShifts.Columns(3).Caption = m_sMsg_Start
        ' EditMaskUpdate stores the masked text itself, and that text is what the IsDate checks
        ' below parse.
        grdShifts.Columns(3).EditMask = "#0:00>?M"
        grdShifts.Columns(3).EditMaskUpdate = True
        grdShifts.Splits(0).DisplayColumns(3).Width = 75

        grdShifts.Columns(4).Caption = m_sMsg_End
        grdShifts.Columns(4).EditMask = "#0:00>?M"
        grdShifts.Columns(4).EditMaskUpdate = True
        grdShifts.Splits(0).DisplayColumns(4).Width = 75

        ' Columns 5 and 6 form a second start/end pair and reuse the same captions, so their
        ' headings repeat.
        grdShifts.Columns(5).Caption = m_sMsg_Start
        grdShifts.Columns(5).EditMask = "#0:00>?M"
        grdShifts.Columns(5).EditMaskUpdate = True
        grdShifts.Splits(0).DisplayColumns(5).Width = 75

        grdShifts.Columns(6).Caption = m_sMsg_End
        grdShifts.Columns(6).EditMask = "#0:00>?M"
        grdShifts.Columns(6).EditMaskUpdate = True
        grdShifts.Splits(0).DisplayColumns(6).Width = 75

    End Sub

    Private Sub cboDepartments_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDepartments.SelectionChangeCommitted
        ' This is the ComboArray ID of the chosen department, which is 0 for ALL.
        mintDeptID = CType(cboDepartments.SelectedValue, Integer)
        LoadShiftGrid()
    End Sub

    Private Sub grdShifts_AfterUpdate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdShifts.AfterUpdate
        ' AfterUpdate fires once a row commit succeeds, so each row edit saves the entire table.
        SaveShifts()
    End Sub
    Private Sub SaveShifts()
        Supervisor.UpdateDataTable(mdtShifts)
    End Sub

    Private Sub grdShifts_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdShifts.BeforeColUpdate
        ' Column 3 and every column after it are time columns. Text that IsDate rejects, such as
        ' 13:75PM, cancels the edit and keeps the cell in edit mode.
        If e.ColIndex >= 3 Then
            If Not IsDate(grdShifts.Columns(e.ColIndex).Text) Then
                MsgBox(Me.m_sMsg_Invalid_Shift_Time)
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub grdShifts_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdShifts.BeforeUpdate
        Dim blnOK As Boolean = True
        ' Because blnOK is True, each test simply checks its condition. The row check covers only
        ' columns 3 and 4, while columns 5 and 6 are checked only when edited.
        If blnOK = (grdShifts.Columns(2).Text = "") Then
            MsgBox(Me.m_sMsg_Must_select_Department)
            e.Cancel = True
        ElseIf blnOK = (Not IsDate(grdShifts.Columns(3).Text) OrElse Not IsDate(grdShifts.Columns(4).Text)) Then
            MsgBox(Me.m_sMsg_Must_have_valid_Shift_Sta)
            e.Cancel = True
        End If

    End Sub

    Private Sub grdShifts_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdShifts.BeforeDelete
        ' The confirmation comes first, so answering No cancels before any database lookup.
        If Not (MsgBox(Me.m_sMsg_Delete_Row, MsgBoxStyle.YesNo, Me.m_sMsg_Caution) = vbYes) Then
            e.Cancel = True
            Return
        End If
        ' A row not yet saved has an empty ID, so there is nothing to look up.
        If Not (grdShifts.Columns(0).Text Is Nothing) AndAlso grdShifts.Columns(0).Text.Trim.Length > 0 Then
            Dim nShiftID As Integer
            nShiftID = CType(grdShifts.Columns(0).Text, Integer)
            Dim sSQL As String
            sSQL = "Select * from SupervisorShiftSchedule where ShiftID = " & nShiftID
            Dim dt As DataTable = Globals.SQLServer.ExecSQLReturnDT(sSQL, "SupervisorShiftSchedule")
            ' A Nothing result is treated the same as no references.
            If (Not dt Is Nothing) AndAlso dt.Rows.Count > 0 Then
                MsgBox(Me.m_sMsg_Shift_cant_be_deleted_as)
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub grdShifts_AfterDelete(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdShifts.AfterDelete
        Try
            SaveShifts()
        Catch ex As Exception
            ' On failure the grid is reloaded from GetShifts, so the rows shown again come from
            ' that fresh fetch rather than the table that failed to save.
            MsgBox(ex.Message)
            LoadShiftGrid()
        End Try
    End Sub
End Class
