' Writes the front office, housekeeping and maintenance permission check boxes back to storage for
' the employee in m_EmployeeID. Each of the three functions builds a filtered, sorted view of that
' employee's rows for one area in the shared table m_dtSecurity. If the area box is checked, it
' adds a row for each checked function box that has no row yet and calls
' Business.Management.RemoveScreenPermission for each unchecked box. If the area box is clear, it
' makes one removal call with function number 0. Removals happen at once, one call per box, while
' added rows collect in m_dtSecurity and are sent through Tables.Update and AcceptChanges at the
' end. Each function replaces the form-level m_SecurityView and returns whether it added or
' removed anything.
Imports BelroVan.Business
Imports BelroVan.DBUtils
Imports BelroVan.Business.Validation
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1FlexGrid

Partial Public Class frmAdmSec
    Inherits System.Windows.Forms.Form

#Region " Module Level Attributes "

#End Region

#Region " Controls "

#End Region

#Region " Methods "

    ''' <summary>
    ''' Returns True when at least one row was added or at least one removal call was made. It
    ''' returns False when m_EmployeeID is not positive or when nothing changed. Example: the view
    ''' holds Reservations and Cashiering rows, and only Reservations, Groups and Cashiering are
    ''' checked. Find hits Reservations and Cashiering, so those change nothing. Groups misses, so
    ''' one row is added. The five unchecked boxes each make a removal call, so the table is saved
    ''' and the result is True.
    ''' </summary>
    Private Function SerializeFrontOfficeCheckBoxToDT() As Boolean

        ' Search key for the two-column sort set below. Element 0 holds the area and element 1 the
        ' function, because DataView.Find takes exactly one value per sort column, in sort order.
        Dim findArray(1) As Object
        ' Set by any added row or any removal call. It decides whether the table is saved and is
        ' also the return value.
        Dim bChanges As Boolean
        ' Reused for every added row. Each AddNew gives it a fresh pending row.
        Dim dvRow As DataRowView
        ' Replaces the shared m_SecurityView with a view of only this employee's current rows
        ' whose SystemAreaID is 1. The employee ID is joined into the filter text as a number, so
        ' it must be set before this call. Rows added through this view go into m_dtSecurity
        ' itself.
        m_SecurityView = New DataView(m_dtSecurity, "EmployeeID = " & m_EmployeeID & " AND SystemAreaID = 1", "EmployeeID", DataViewRowState.CurrentRows)
        ' Re-sorting on area and then function lets Find look up a row by the pair in findArray.
        ' The EmployeeID sort given to the constructor is replaced here.
        m_SecurityView.Sort = "SystemAreaID, FunctionID ASC"

        m_SecurityView.AllowDelete = True

        ' Stays False unless a row is added or a removal call is made further down.
        bChanges = False

        ' With no positive employee ID, nothing is added, removed or saved, and False is returned.
        ' The view above has still been rebuilt.
        If m_EmployeeID > 0 Then

            ' A clear area box skips every function box and goes to the single removal call in the
            ' outer Else.
            If cbFrontOffice.Checked Then

                ' The area half of the key stays fixed for every Find in this block; only element
                ' 1 changes from box to box.
                findArray(0) = eArea.FRONTOFFICE

                'if the data view is empty then we have nothing to search and just add the checked boxes
                If m_SecurityView.Count > 0 Then
                    ' Every box follows the same pattern. Checked and not found (Find returns -1)
                    ' adds a row. Checked and found leaves the row alone and does not set
                    ' bChanges. Unchecked calls RemoveScreenPermission at once and marks a change
                    ' whether or not a row existed, so any unchecked box forces the save at the
                    ' end.
                    If cbFO_Res.Checked Then
                        findArray(1) = eResFn.RESERVATIONS
                        If m_SecurityView.Find(findArray) = -1 Then
                            ' AddNew starts a pending row in m_dtSecurity. The four columns are
                            ' filled, then EndEdit commits the row in Added state, and the final
                            ' Tables.Update receives it. OptionID is DBNull because these rows
                            ' carry no option value.
                            dvRow = m_SecurityView.AddNew
                            dvRow.Item("EmployeeID") = m_EmployeeID
                            dvRow.Item("SystemAreaID") = eArea.FRONTOFFICE
                            dvRow.Item("FunctionID") = eResFn.RESERVATIONS
                            dvRow.Item("OptionID") = Convert.DBNull
                            dvRow.EndEdit()
                            bChanges = True
                        End If
                    Else
                        ' The removal goes through the business layer straight away rather than
                        ' through m_dtSecurity. It therefore happens before any row added in this
                        ' call is saved.
                        Call Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.FRONTOFFICE, eResFn.RESERVATIONS)
                        bChanges = True
                    End If
                    If cbFO_Group.Checked Then
                        findArray(1) = eResFn.GROUPS
                        If m_SecurityView.Find(findArray) = -1 Then
                            dvRow = m_SecurityView.AddNew
                            dvRow.Item("EmployeeID") = m_EmployeeID
                            dvRow.Item("SystemAreaID") = eArea.FRONTOFFICE
                            dvRow.Item("FunctionID") = eResFn.GROUPS
                            dvRow.Item("OptionID") = Convert.DBNull
                            dvRow.EndEdit()
                            bChanges = True
                        End If
                    Else
                        ' The removal passes a literal function number rather than an eResFn
                        ' member, so changing that enum does not change what is passed here. The
                        ' same holds for the literals in the calls below.
                        Call Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.FRONTOFFICE, 2)
                        bChanges = True
                    End If
                    If cbFO_Cashiering.Checked Then
                        findArray(1) = eResFn.CASHIERING
                        If m_SecurityView.Find(findArray) = -1 Then
                            dvRow = m_SecurityView.AddNew
                            dvRow.Item("EmployeeID") = m_EmployeeID
                            dvRow.Item("SystemAreaID") = eArea.FRONTOFFICE
                            dvRow.Item("FunctionID") = eResFn.CASHIERING
                            dvRow.Item("OptionID") = Convert.DBNull
                            dvRow.EndEdit()
                            bChanges = True
                        End If
                    Else
                        findArray(1) = eResFn.CASHIERING
                        Call Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.FRONTOFFICE, 3)
                        bChanges = True
                    End If
                    ' Checked against the view before adding, the same as the boxes above. A
                    ' second click on Save with PBX still checked therefore adds nothing new.
                    If cbFO_PBX.Checked Then
                        findArray(1) = eResFn.PBX
                        If m_SecurityView.Find(findArray) = -1 Then
                            dvRow = m_SecurityView.AddNew
                            dvRow.Item("EmployeeID") = m_EmployeeID
                            dvRow.Item("SystemAreaID") = eArea.FRONTOFFICE
                            dvRow.Item("FunctionID") = eResFn.PBX
                            dvRow.Item("OptionID") = Convert.DBNull
                            dvRow.EndEdit()
                            bChanges = True
                        End If
                    Else
                        Call Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.FRONTOFFICE, 4)
                        bChanges = True
                    End If
                    If cbFO_RoomRack.Checked Then
                        findArray(1) = eResFn.ROOMRACK
                        If m_SecurityView.Find(findArray) = -1 Then
                            dvRow = m_SecurityView.AddNew
                            dvRow.Item("EmployeeID") = m_EmployeeID
                            dvRow.Item("SystemAreaID") = eArea.FRONTOFFICE
                            dvRow.Item("FunctionID") = eResFn.ROOMRACK
                            dvRow.Item("OptionID") = Convert.DBNull
                            dvRow.EndEdit()
                            bChanges = True
                        End If
                    Else
                        Call Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.FRONTOFFICE, 5)
                        bChanges = True
                    End If
                    If cbFO_Supervisor.Checked Then
                        findArray(1) = eResFn.SUPERVISOR
                        If m_SecurityView.Find(findArray) = -1 Then
                            dvRow = m_SecurityView.AddNew
                            dvRow.Item("EmployeeID") = m_EmployeeID
                            dvRow.Item("SystemAreaID") = eArea.FRONTOFFICE
                            dvRow.Item("FunctionID") = eResFn.SUPERVISOR
                            dvRow.Item("OptionID") = Convert.DBNull
                            dvRow.EndEdit()
                            bChanges = True
                        End If
                    Else
                        Call Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.FRONTOFFICE, 6)
                        bChanges = True
                    End If
                    If cbFO_Reports.Checked Then
                        findArray(1) = eResFn.REPORTS
                        If m_SecurityView.Find(findArray) = -1 Then
                            dvRow = m_SecurityView.AddNew
                            dvRow.Item("EmployeeID") = m_EmployeeID
                            dvRow.Item("SystemAreaID") = eArea.FRONTOFFICE
                            dvRow.Item("FunctionID") = eResFn.REPORTS
                            dvRow.Item("OptionID") = Convert.DBNull
                            dvRow.EndEdit()
                            bChanges = True
                        End If
                    Else
                        Call Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.FRONTOFFICE, 7)
                        bChanges = True
                    End If
                    ' Last box in the fixed order. When this block ends, every box has matched an
                    ' existing row, added one, or made a removal call.
                    If cbFO_Interfaces.Checked Then
                        findArray(1) = eResFn.INTERFACES
                        If m_SecurityView.Find(findArray) = -1 Then
                            dvRow = m_SecurityView.AddNew
                            dvRow.Item("EmployeeID") = m_EmployeeID
                            dvRow.Item("SystemAreaID") = eArea.FRONTOFFICE
                            dvRow.Item("FunctionID") = eResFn.INTERFACES
                            dvRow.Item("OptionID") = Convert.DBNull
                            dvRow.EndEdit()
                            bChanges = True
                        End If
                    Else
                        Call Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.FRONTOFFICE, 8)
                        bChanges = True
                    End If
                Else
                    ' Empty view: none of this employee's current rows for this area exist, so no
                    ' Find is needed and every checked box adds a row. Unchecked boxes are ignored
                    ' here and make no removal call. Example: with only cbFO_Res and cbFO_PBX
                    ' checked, two rows are added and saved. With nothing checked, bChanges stays
                    ' False and nothing is saved.
                    If cbFO_Res.Checked Then
                        dvRow = m_SecurityView.AddNew
                        dvRow.Item("EmployeeID") = m_EmployeeID
                        dvRow.Item("SystemAreaID") = eArea.FRONTOFFICE
                        dvRow.Item("FunctionID") = eResFn.RESERVATIONS
                        dvRow.Item("OptionID") = Convert.DBNull
                        dvRow.EndEdit()
                        bChanges = True
                    End If
                    If cbFO_Group.Checked Then
                        dvRow = m_SecurityView.AddNew
                        dvRow.Item("EmployeeID") = m_EmployeeID
                        dvRow.Item("SystemAreaID") = eArea.FRONTOFFICE
                        dvRow.Item("FunctionID") = eResFn.GROUPS
                        dvRow.Item("OptionID") = Convert.DBNull
                        dvRow.EndEdit()
                        bChanges = True
                    End If
                    If cbFO_Cashiering.Checked Then
                        dvRow = m_SecurityView.AddNew
                        dvRow.Item("EmployeeID") = m_EmployeeID
                        dvRow.Item("SystemAreaID") = eArea.FRONTOFFICE
                        dvRow.Item("FunctionID") = eResFn.CASHIERING
                        dvRow.Item("OptionID") = Convert.DBNull
                        dvRow.EndEdit()
                        bChanges = True
                    End If
                    If cbFO_PBX.Checked Then
                        dvRow = m_SecurityView.AddNew
                        dvRow.Item("EmployeeID") = m_EmployeeID
                        dvRow.Item("SystemAreaID") = eArea.FRONTOFFICE
                        dvRow.Item("FunctionID") = eResFn.PBX
                        dvRow.Item("OptionID") = Convert.DBNull
                        dvRow.EndEdit()
                        bChanges = True
                    End If
                    If cbFO_RoomRack.Checked Then
                        dvRow = m_SecurityView.AddNew
                        dvRow.Item("EmployeeID") = m_EmployeeID
                        dvRow.Item("SystemAreaID") = eArea.FRONTOFFICE
                        dvRow.Item("FunctionID") = eResFn.ROOMRACK
                        dvRow.Item("OptionID") = Convert.DBNull
                        dvRow.EndEdit()
                        bChanges = True
                    End If
                    If cbFO_Supervisor.Checked Then
                        dvRow = m_SecurityView.AddNew
                        dvRow.Item("EmployeeID") = m_EmployeeID
                        dvRow.Item("SystemAreaID") = eArea.FRONTOFFICE
                        dvRow.Item("FunctionID") = eResFn.SUPERVISOR
                        dvRow.Item("OptionID") = Convert.DBNull
                        dvRow.EndEdit()
                        bChanges = True
                    End If
                    If cbFO_Reports.Checked Then
                        dvRow = m_SecurityView.AddNew
                        dvRow.Item("EmployeeID") = m_EmployeeID
                        dvRow.Item("SystemAreaID") = eArea.FRONTOFFICE
                        dvRow.Item("FunctionID") = eResFn.REPORTS
                        dvRow.Item("OptionID") = Convert.DBNull
                        dvRow.EndEdit()
                        bChanges = True
                    End If
                    If cbFO_Interfaces.Checked Then
                        dvRow = m_SecurityView.AddNew
                        dvRow.Item("EmployeeID") = m_EmployeeID
                        dvRow.Item("SystemAreaID") = eArea.FRONTOFFICE
                        dvRow.Item("FunctionID") = eResFn.INTERFACES
                        dvRow.Item("OptionID") = Convert.DBNull
                        dvRow.EndEdit()
                        bChanges = True
                    End If

                End If
            Else
                ' Passes 0 as the function number for the front office area. No rows are added,
                ' but bChanges is set, so the save below still runs.
                Call Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.FRONTOFFICE, 0)
                bChanges = True
            End If
        End If
        ' Added rows are sent in one batch, and only when something changed, so an untouched area
        ' makes no table update.
        If bChanges Then
            Call Tables.Update(m_dtSecurity)
            ' After the update, AcceptChanges marks every row of m_dtSecurity Unchanged, so the
            ' rows just added are no longer flagged as new for a later Update.
            m_dtSecurity.AcceptChanges()
        End If
        ' The caller receives True even when the only changes were removal calls and no row was
        ' added.
        Return bChanges

    End Function

    ''' <summary>
    ''' Same flow as the front office function, for area number 2 and its four housekeeping boxes.
    ''' Returns True when anything was added or a removal call was made, and False when nothing
    ''' changed or m_EmployeeID is not positive.
    ''' </summary>
    Private Function SerializeHSKPCheckBoxToDT() As Boolean

        Dim findArray(1) As Object
        Dim bChanges As Boolean
        Dim dvRow As DataRowView
        ' Rebuilds the shared view for this employee's current rows with SystemAreaID 2, so
        ' m_SecurityView no longer holds the front office rows. The sort set next allows Find by
        ' area and function.
        m_SecurityView = New DataView(m_dtSecurity, "EmployeeID = " & m_EmployeeID & " AND SystemAreaID = 2", "EmployeeID", DataViewRowState.CurrentRows)
        m_SecurityView.Sort = "SystemAreaID, FunctionID ASC"
        bChanges = False

        ' A non-positive employee ID leaves everything untouched and returns False.
        If m_EmployeeID > 0 Then

            ' A clear housekeeping box sends a single removal call for the area and ignores the
            ' four function boxes.
            If cbHouseKeeping.Checked Then

                findArray(0) = eArea.HOUSEKEEPING
                ' The non-empty branch checks for existing rows before adding. The empty branch
                ' below adds every checked box directly.
                If m_SecurityView.Count > 0 Then
                    ' Found means no change. Not found adds a row. Unchecked makes an immediate
                    ' removal call and sets bChanges even when no row was there.
                    If cbHK_RoomStatus.Checked Then
                        findArray(1) = eHSKPFn.ROOMSTATUS
                        If m_SecurityView.Find(findArray) = -1 Then
                            dvRow = m_SecurityView.AddNew
                            dvRow.Item("EmployeeID") = m_EmployeeID
                            dvRow.Item("SystemAreaID") = eArea.HOUSEKEEPING
                            dvRow.Item("FunctionID") = eHSKPFn.ROOMSTATUS
                            dvRow.Item("OptionID") = Convert.DBNull
                            dvRow.EndEdit()
                            bChanges = True
                        End If

                    Else
                        ' Removals in this function pass the literal numbers 11 to 14 rather than
                        ' eHSKPFn members. The add path uses the enum.
                        Call Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.HOUSEKEEPING, 11)
                        bChanges = True
                    End If

                    If cbHK_LostFound.Checked Then
                        findArray(1) = eHSKPFn.LOSTFOUND
                        If m_SecurityView.Find(findArray) = -1 Then
                            dvRow = m_SecurityView.AddNew
                            dvRow.Item("EmployeeID") = m_EmployeeID
                            dvRow.Item("SystemAreaID") = eArea.HOUSEKEEPING
                            dvRow.Item("FunctionID") = eHSKPFn.LOSTFOUND
                            dvRow.Item("OptionID") = Convert.DBNull
                            dvRow.EndEdit()
                            bChanges = True
                        End If
                    Else
                        Call Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.HOUSEKEEPING, 12)
                        bChanges = True
                    End If

                    If cbHK_Reports.Checked Then
                        findArray(1) = eHSKPFn.REPORTS
                        If m_SecurityView.Find(findArray) = -1 Then
                            dvRow = m_SecurityView.AddNew
                            dvRow.Item("EmployeeID") = m_EmployeeID
                            dvRow.Item("SystemAreaID") = eArea.HOUSEKEEPING
                            dvRow.Item("FunctionID") = eHSKPFn.REPORTS
                            dvRow.Item("OptionID") = Convert.DBNull
                            dvRow.EndEdit()
                            bChanges = True
                        End If
                    Else
                        Call Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.HOUSEKEEPING, 13)
                        bChanges = True
                    End If

                    ' Last housekeeping box. Its removal call, like the others, runs before the
                    ' batched save of any rows added above.
                    If cbHK_Setup.Checked Then
                        findArray(1) = eHSKPFn.SETUP
                        If m_SecurityView.Find(findArray) = -1 Then
                            dvRow = m_SecurityView.AddNew
                            dvRow.Item("EmployeeID") = m_EmployeeID
                            dvRow.Item("SystemAreaID") = eArea.HOUSEKEEPING
                            dvRow.Item("FunctionID") = eHSKPFn.SETUP
                            dvRow.Item("OptionID") = Convert.DBNull
                            dvRow.EndEdit()
                            bChanges = True
                        End If
                    Else
                        Call Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.HOUSEKEEPING, 14)
                        bChanges = True
                    End If

                Else
                    ' No existing rows, so checked boxes are added without a Find and unchecked
                    ' boxes make no removal call. With all four boxes checked, four rows are added
                    ' and saved.
                    If cbHK_RoomStatus.Checked Then
                        dvRow = m_SecurityView.AddNew
                        dvRow.Item("EmployeeID") = m_EmployeeID
                        dvRow.Item("SystemAreaID") = eArea.HOUSEKEEPING
                        dvRow.Item("FunctionID") = eHSKPFn.ROOMSTATUS
                        dvRow.Item("OptionID") = Convert.DBNull
                        dvRow.EndEdit()
                        bChanges = True
                    End If

                    If cbHK_LostFound.Checked Then
                        dvRow = m_SecurityView.AddNew
                        dvRow.Item("EmployeeID") = m_EmployeeID
                        dvRow.Item("SystemAreaID") = eArea.HOUSEKEEPING
                        dvRow.Item("FunctionID") = eHSKPFn.LOSTFOUND
                        dvRow.Item("OptionID") = Convert.DBNull
                        dvRow.EndEdit()
                        bChanges = True
                    End If

                    If cbHK_Reports.Checked Then
                        dvRow = m_SecurityView.AddNew
                        dvRow.Item("EmployeeID") = m_EmployeeID
                        dvRow.Item("SystemAreaID") = eArea.HOUSEKEEPING
                        dvRow.Item("FunctionID") = eHSKPFn.REPORTS
                        dvRow.Item("OptionID") = Convert.DBNull
                        dvRow.EndEdit()
                        bChanges = True
                    End If

                    If cbHK_Setup.Checked Then
                        dvRow = m_SecurityView.AddNew
                        dvRow.Item("EmployeeID") = m_EmployeeID
                        dvRow.Item("SystemAreaID") = eArea.HOUSEKEEPING
                        dvRow.Item("FunctionID") = eHSKPFn.SETUP
                        dvRow.Item("OptionID") = Convert.DBNull
                        dvRow.EndEdit()
                        bChanges = True
                    End If
                End If
            Else
                ' Function number 0 with the housekeeping area. bChanges is set so the result
                ' reports a change.
                Call Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.HOUSEKEEPING, 0)
                bChanges = True
            End If
        End If
        ' Only added rows go through Tables.Update; removals were already made one call at a time.
        If bChanges Then
            Call Tables.Update(m_dtSecurity)
            ' Clears the Added state of the new rows so a later save of m_dtSecurity does not see
            ' them as new.
            m_dtSecurity.AcceptChanges()
        End If
        Return bChanges

    End Function

    ''' <summary>
    ''' Same flow for area number 3 and five maintenance boxes. Returns True when anything was added
    ''' or a removal call was made.
    ''' </summary>
    Private Function SerializeMaintCheckBoxToDT() As Boolean

        Dim findArray(1) As Object
        Dim bChanges As Boolean
        Dim dvRow As DataRowView
        ' Replaces the shared view with this employee's current rows whose SystemAreaID is 3.
        ' After this function returns, m_SecurityView holds these rows.
        m_SecurityView = New DataView(m_dtSecurity, "EmployeeID = " & m_EmployeeID & " AND SystemAreaID = 3", "EmployeeID", DataViewRowState.CurrentRows)
        ' The area and function sort matches the two-element findArray used by Find below.
        m_SecurityView.Sort = "SystemAreaID, FunctionID ASC"
        bChanges = False

        ' Nothing happens for a non-positive employee ID, and the function returns False.
        If m_EmployeeID > 0 Then

            ' A clear maintenance box makes one removal call with function 0 instead of handling
            ' each box.
            If cbMaint.Checked Then

                ' Fixed area half of the Find key for every maintenance box.
                findArray(0) = eArea.MAINTENANCE

                ' With existing rows, each box is looked up before adding. With none, checked
                ' boxes are added directly.
                If m_SecurityView.Count > 0 Then
                    ' Checked and found changes nothing. Checked and missing adds a row. Unchecked
                    ' removes at once and marks a change.
                    If cbMaint_WorkOrders.Checked Then
                        findArray(1) = eMaintFn.WORKORDERS
                        If m_SecurityView.Find(findArray) = -1 Then
                            dvRow = m_SecurityView.AddNew
                            dvRow.Item("EmployeeID") = m_EmployeeID
                            dvRow.Item("SystemAreaID") = eArea.MAINTENANCE
                            dvRow.Item("FunctionID") = eMaintFn.WORKORDERS
                            dvRow.Item("OptionID") = Convert.DBNull
                            dvRow.EndEdit()
                            bChanges = True
                        End If
                    Else
                        ' This first removal passes eMaintFn.WORKORDERS. The next four pass the
                        ' literal numbers 25 to 28.
                        Call Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.MAINTENANCE, eMaintFn.WORKORDERS)
                        bChanges = True
                    End If
                    If cbMaint_Preventative.Checked Then
                        findArray(1) = eMaintFn.PREVENTATIVE
                        If m_SecurityView.Find(findArray) = -1 Then
                            dvRow = m_SecurityView.AddNew
                            dvRow.Item("EmployeeID") = m_EmployeeID
                            dvRow.Item("SystemAreaID") = eArea.MAINTENANCE
                            dvRow.Item("FunctionID") = eMaintFn.PREVENTATIVE
                            dvRow.Item("OptionID") = Convert.DBNull
                            dvRow.EndEdit()
                            bChanges = True
                        End If
                    Else
                        Call Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.MAINTENANCE, 25)
                        bChanges = True
                    End If
                    If cbMaint_Warranty.Checked Then
                        findArray(1) = eMaintFn.WARRANTY
                        If m_SecurityView.Find(findArray) = -1 Then
                            dvRow = m_SecurityView.AddNew
                            dvRow.Item("EmployeeID") = m_EmployeeID
                            dvRow.Item("SystemAreaID") = eArea.MAINTENANCE
                            dvRow.Item("FunctionID") = eMaintFn.WARRANTY
                            dvRow.Item("OptionID") = Convert.DBNull
                            dvRow.EndEdit()
                            bChanges = True
                        End If
                    Else
                        Call Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.MAINTENANCE, 26)
                        bChanges = True
                    End If
                    If cbMaint_Reports.Checked Then
                        findArray(1) = eMaintFn.REPORTS
                        If m_SecurityView.Find(findArray) = -1 Then
                            dvRow = m_SecurityView.AddNew
                            dvRow.Item("EmployeeID") = m_EmployeeID
                            dvRow.Item("SystemAreaID") = eArea.MAINTENANCE
                            dvRow.Item("FunctionID") = eMaintFn.REPORTS
                            dvRow.Item("OptionID") = Convert.DBNull
                            dvRow.EndEdit()
                            bChanges = True
                        End If
                    Else
                        Call Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.MAINTENANCE, 27)
                        bChanges = True
                    End If
                    ' Last maintenance box. If any of the five was unchecked, bChanges is already
                    ' True and the save will run.
                    If cbMaint_Setup.Checked Then
                        findArray(1) = eMaintFn.SETUP
                        If m_SecurityView.Find(findArray) = -1 Then
                            dvRow = m_SecurityView.AddNew
                            dvRow.Item("EmployeeID") = m_EmployeeID
                            dvRow.Item("SystemAreaID") = eArea.MAINTENANCE
                            dvRow.Item("FunctionID") = eMaintFn.SETUP
                            dvRow.Item("OptionID") = Convert.DBNull
                            dvRow.EndEdit()
                            bChanges = True
                        End If
                    Else
                        Call Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.MAINTENANCE, 28)
                        bChanges = True
                    End If
                Else
                    ' Empty view, so no Find: each checked box adds a row and unchecked boxes make
                    ' no removal call. With none checked, the function returns False.
                    If cbMaint_WorkOrders.Checked Then
                        dvRow = m_SecurityView.AddNew
                        dvRow.Item("EmployeeID") = m_EmployeeID
                        dvRow.Item("SystemAreaID") = eArea.MAINTENANCE
                        dvRow.Item("FunctionID") = eMaintFn.WORKORDERS
                        dvRow.Item("OptionID") = Convert.DBNull
                        dvRow.EndEdit()
                        bChanges = True
                    End If
                    If cbMaint_Preventative.Checked Then
                        dvRow = m_SecurityView.AddNew
                        dvRow.Item("EmployeeID") = m_EmployeeID
                        dvRow.Item("SystemAreaID") = eArea.MAINTENANCE
                        dvRow.Item("FunctionID") = eMaintFn.PREVENTATIVE
                        dvRow.Item("OptionID") = Convert.DBNull
                        dvRow.EndEdit()
                        bChanges = True
                    End If
                    If cbMaint_Warranty.Checked Then
                        dvRow = m_SecurityView.AddNew
                        dvRow.Item("EmployeeID") = m_EmployeeID
                        dvRow.Item("SystemAreaID") = eArea.MAINTENANCE
                        dvRow.Item("FunctionID") = eMaintFn.WARRANTY
                        dvRow.Item("OptionID") = Convert.DBNull
                        dvRow.EndEdit()
                        bChanges = True
                    End If
                    If cbMaint_Reports.Checked Then
                        dvRow = m_SecurityView.AddNew
                        dvRow.Item("EmployeeID") = m_EmployeeID
                        dvRow.Item("SystemAreaID") = eArea.MAINTENANCE
                        dvRow.Item("FunctionID") = eMaintFn.REPORTS
                        dvRow.Item("OptionID") = Convert.DBNull
                        dvRow.EndEdit()
                        bChanges = True
                    End If
                    If cbMaint_Setup.Checked Then
                        dvRow = m_SecurityView.AddNew
                        dvRow.Item("EmployeeID") = m_EmployeeID
                        dvRow.Item("SystemAreaID") = eArea.MAINTENANCE
                        dvRow.Item("FunctionID") = eMaintFn.SETUP
                        dvRow.Item("OptionID") = Convert.DBNull
                        dvRow.EndEdit()
                        bChanges = True
                    End If
                End If
            Else
                ' Function number 0 with the maintenance area. No rows are added, yet the save
                ' below still runs.
                Call Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.MAINTENANCE, 0)
                bChanges = True
            End If
        End If
        ' Added rows are saved in one batch only when something changed.
        If bChanges Then
            Call Tables.Update(m_dtSecurity)
            ' Marks every row of m_dtSecurity Unchanged after the update, so the rows just added
            ' are no longer pending.
            m_dtSecurity.AcceptChanges()
        End If
        ' True means at least one row was added or at least one removal call was made for the
        ' maintenance area.
        Return bChanges

    End Function

#End Region

End Class
