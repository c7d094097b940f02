' Saves the permission checkboxes of the security admin form for the employee in m_EmployeeID, one
' system area at a time, into the shared m_dtSecurity table and through Business.Management. Each
' Serialize function rebuilds m_SecurityView over this employee's rows for its own area. It then
' adds a row for each checked function not yet present and calls RemoveScreenPermission for each
' cleared one. If anything changed, it pushes m_dtSecurity through Globals.Tables.Update and then
' AcceptChanges. UpdateSecurityRecord runs every area serializer in turn and reloads m_dtSecurity
' when any of them reports a change. m_EmployeeID must be set first, because a value of zero or
' below makes each serializer do nothing and return False.
Partial Public Class frmAdmSec
    Inherits System.Windows.Forms.Form

#Region "Serialize Accounting Checbox to Datatable"
    ''' <summary>
    ''' Returns True when it added at least one accounting row or issued a removal, which tells
    ''' UpdateSecurityRecord that a reload is needed. The master box cbAccounting chooses the path:
    ''' checked syncs each of the four sub-boxes, and cleared revokes the whole area with a single
    ''' call.
    ''' </summary>
    Private Function SerializeAcctCheckBoxToDT() As Boolean
        ' Change flag for this area; it is set only inside the m_EmployeeID > 0 block, so an unset
        ' employee returns False and skips the table update.
        Dim fAllowed As Boolean
        ' Two-slot key for DataView.Find, holding area then function, in the same order as the
        ' sort columns set two lines below.
        Dim params(1) As Object

        ' The row filter narrows m_dtSecurity to this employee's accounting rows; for employee 12
        ' it reads "EmployeeID = 12 AND SystemAreaID = 4". Rows added through this view go into
        ' m_dtSecurity itself, which is what the later Update sends.
        m_SecurityView = New DataView(m_dtSecurity, "EmployeeID = " & m_EmployeeID & " AND SystemAreaID = 4", "EmployeeID", DataViewRowState.CurrentRows)
        ' Replaces the single-column sort given to the constructor, because Find below passes two
        ' key values and needs exactly two sort columns; changing this sort means changing the
        ' layout of params too.
        m_SecurityView.Sort = "SystemAreaID, FunctionID ASC"
        fAllowed = False

        If m_EmployeeID > 0 Then
            If cbAccounting.Checked Then
                ' params(0) stays fixed for the whole branch, and each sub-box only overwrites
                ' params(1) before its Find.
                params(0) = eArea.ACCOUNTING
                ' When the employee already has accounting rows, each function is looked up before
                ' it is added, so a function already granted is not inserted twice, and a cleared
                ' sub-box is revoked.
                If m_SecurityView.Count > 0 Then
                    If cbAcct_CityLedger.Checked Then
                        params(1) = eAcctFn.CITYLEDGER

                        ' Find returns -1 when no row has this area and function pair, and only
                        ' then is a row added; an existing row leaves fAllowed as it was.
                        If m_SecurityView.Find(params) = -1 Then
                            ' AddNew creates a DataRowView on the filtered view, and EndEdit
                            ' commits it into m_dtSecurity as an Added row; the key columns must
                            ' be set before EndEdit so the row still matches the filter.
                            With m_SecurityView.AddNew
                                .Item("EmployeeID") = m_EmployeeID
                                .Item("SystemAreaID") = eArea.ACCOUNTING
                                .Item("FunctionID") = eAcctFn.CITYLEDGER
                                ' OptionID is stored as database null for every function-level
                                ' grant in this file.
                                .Item("OptionID") = Convert.DBNull
                                .EndEdit()
                            End With
                            ' Marks that m_dtSecurity now holds a pending row, so the update at
                            ' the end of the function runs.
                            fAllowed = True
                        End If
                    Else
                        ' A cleared sub-box is revoked through Business.Management rather than by
                        ' deleting the row from the view, with area and function given as
                        ' literals. The call is made whether or not a matching row exists, and
                        ' fAllowed is set either way, so any save with a cleared sub-box triggers
                        ' the table update.
                        Business.Management.RemoveScreenPermission(m_EmployeeID, 4, 32)
                        fAllowed = True
                    End If

                    If cbAcct_TA.Checked Then
                        params(1) = eAcctFn.TRAVELAGENT

                        If m_SecurityView.Find(params) = -1 Then
                            With m_SecurityView.AddNew
                                .Item("EmployeeID") = m_EmployeeID
                                .Item("SystemAreaID") = eArea.ACCOUNTING
                                .Item("FunctionID") = eAcctFn.TRAVELAGENT
                                .Item("OptionID") = Convert.DBNull
                                .EndEdit()
                            End With
                            fAllowed = True
                        End If
                    Else
                        Business.Management.RemoveScreenPermission(m_EmployeeID, 4, 33)
                        fAllowed = True
                    End If

                    If cbAcct_OwnerSt.Checked Then
                        params(1) = eAcctFn.OWNERSTATEMENTS

                        If m_SecurityView.Find(params) = -1 Then
                            With m_SecurityView.AddNew
                                .Item("EmployeeID") = m_EmployeeID
                                .Item("SystemAreaID") = eArea.ACCOUNTING
                                .Item("FunctionID") = eAcctFn.OWNERSTATEMENTS
                                .Item("OptionID") = Convert.DBNull
                                .EndEdit()
                            End With
                            fAllowed = True
                        End If
                    Else
                        Business.Management.RemoveScreenPermission(m_EmployeeID, 4, 34)
                        fAllowed = True
                    End If

                    If cbAcct_NA.Checked Then
                        params(1) = eAcctFn.NIGHTAUDIT
                        If m_SecurityView.Find(params) = -1 Then
                            With m_SecurityView.AddNew
                                .Item("EmployeeID") = m_EmployeeID
                                .Item("SystemAreaID") = eArea.ACCOUNTING
                                .Item("FunctionID") = eAcctFn.NIGHTAUDIT
                                .Item("OptionID") = Convert.DBNull
                                .EndEdit()
                            End With
                            fAllowed = True
                        End If
                    Else
                        Business.Management.RemoveScreenPermission(m_EmployeeID, 4, 35)
                        fAllowed = True
                    End If
                Else
                    ' The employee has no accounting rows yet, so there is nothing to look up or
                    ' revoke, and each checked sub-box is added directly without Find. For
                    ' example, cbAcct_TA and cbAcct_NA checked gives two new rows and fAllowed
                    ' True, while all four cleared leaves fAllowed False.
                    If cbAcct_CityLedger.Checked Then
                        With m_SecurityView.AddNew
                            .Item("EmployeeID") = m_EmployeeID
                            .Item("SystemAreaID") = eArea.ACCOUNTING
                            .Item("FunctionID") = eAcctFn.CITYLEDGER
                            .Item("OptionID") = Convert.DBNull
                            .EndEdit()
                        End With
                        fAllowed = True
                    End If

                    If cbAcct_TA.Checked Then
                        With m_SecurityView.AddNew
                            .Item("EmployeeID") = m_EmployeeID
                            .Item("SystemAreaID") = eArea.ACCOUNTING
                            .Item("FunctionID") = eAcctFn.TRAVELAGENT
                            .Item("OptionID") = Convert.DBNull
                            .EndEdit()
                        End With
                        fAllowed = True
                    End If

                    If cbAcct_OwnerSt.Checked Then
                        With m_SecurityView.AddNew
                            .Item("EmployeeID") = m_EmployeeID
                            .Item("SystemAreaID") = eArea.ACCOUNTING
                            .Item("FunctionID") = eAcctFn.OWNERSTATEMENTS
                            .Item("OptionID") = Convert.DBNull
                            .EndEdit()
                        End With
                        fAllowed = True
                    End If

                    If cbAcct_NA.Checked Then
                        With m_SecurityView.AddNew
                            .Item("EmployeeID") = m_EmployeeID
                            .Item("SystemAreaID") = eArea.ACCOUNTING
                            .Item("FunctionID") = eAcctFn.NIGHTAUDIT
                            .Item("OptionID") = Convert.DBNull
                            .EndEdit()
                        End With
                        fAllowed = True
                    End If
                End If
            Else
                ' Clearing the master box revokes the area with function ID 0 in one call and
                ' ignores the state of the sub-boxes.
                Business.Management.RemoveScreenPermission(m_EmployeeID, 4, 0)
                fAllowed = True
            End If

        End If

        ' Runs only when something was added or revoked; otherwise m_dtSecurity is neither sent
        ' nor accepted.
        If fAllowed Then
            ' Sends the whole m_dtSecurity table, not just this area's view, so it also carries
            ' any pending rows left by an earlier serializer.
            BelroVan.Business.Globals.Tables.Update(m_dtSecurity)
            ' AcceptChanges marks every row of m_dtSecurity as Unchanged and clears the Added
            ' state set by AddNew, so it is called only after Tables.Update has received the
            ' table.
            m_dtSecurity.AcceptChanges()
        End If

        ' This flag is one operand of the Or chain in UpdateSecurityRecord.
        Return (fAllowed)
    End Function

#End Region
#Region "Serialize SAM Checbox to Datatable"
    ''' <summary>
    ''' Uses the same pattern as the accounting area, for area 5 with eight function sub-boxes under
    ''' cbSAM. It returns True when a SAM row was added or any removal was issued.
    ''' </summary>
    Private Function SerializeSAMCheckBoxToDT() As Boolean
        Dim fAllowed As Boolean
        Dim params(1) As Object

        ' The filter yields only area 5 rows for the employee, e.g. "EmployeeID = 12 AND
        ' SystemAreaID = 5", and the next line again gives Find its two key columns.
        m_SecurityView = New DataView(m_dtSecurity, "EmployeeID = " & m_EmployeeID & " AND SystemAreaID = 5", "EmployeeID", DataViewRowState.CurrentRows)
        m_SecurityView.Sort = "SystemAreaID, FunctionID ASC"
        fAllowed = False

        ' An employee ID of zero or below skips every add and revoke, so the function returns
        ' False without touching the table.
        If m_EmployeeID > 0 Then
            If cbSAM.Checked Then
                ' The area key is set once here, and each sub-box below fills only the function
                ' slot before calling Find.
                params(0) = eArea.SAM
                If m_SecurityView.Count > 0 Then
                    ' Each SAM function, source included, has a revoke path when cleared.
                    If cbSAM_Source.Checked Then
                        params(1) = eSAMFn.SOURCE

                        ' A match means the function is already granted locally, so nothing is
                        ' added and fAllowed keeps its earlier value.
                        If m_SecurityView.Find(params) = -1 Then
                            With m_SecurityView.AddNew
                                .Item("EmployeeID") = m_EmployeeID
                                .Item("SystemAreaID") = eArea.SAM
                                .Item("FunctionID") = eSAMFn.SOURCE
                                .Item("OptionID") = Convert.DBNull
                                .EndEdit()
                            End With
                            fAllowed = True
                        End If
                    Else
                        ' This revoke passes enum members, while the other SAM revokes pass
                        ' numeric literals. Either way the call runs and sets fAllowed even when
                        ' no row existed.
                        Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.SAM, eSAMFn.SOURCE)
                        fAllowed = True
                    End If

                    If cbSAM_TA.Checked Then
                        params(1) = eSAMFn.TRAVELAGENT
                        If m_SecurityView.Find(params) = -1 Then
                            With m_SecurityView.AddNew
                                .Item("EmployeeID") = m_EmployeeID
                                .Item("SystemAreaID") = eArea.SAM
                                .Item("FunctionID") = eSAMFn.TRAVELAGENT
                                .Item("OptionID") = Convert.DBNull
                                .EndEdit()
                            End With
                            fAllowed = True
                        End If
                    Else
                        Business.Management.RemoveScreenPermission(m_EmployeeID, 5, 43)
                        fAllowed = True
                    End If

                    If cbSAM_CityLedger.Checked Then
                        params(1) = eSAMFn.CITYLEDGER

                        If m_SecurityView.Find(params) = -1 Then
                            With m_SecurityView.AddNew
                                .Item("EmployeeID") = m_EmployeeID
                                .Item("SystemAreaID") = eArea.SAM
                                .Item("FunctionID") = eSAMFn.CITYLEDGER
                                .Item("OptionID") = Convert.DBNull
                                .EndEdit()
                            End With
                            fAllowed = True
                        End If
                    Else
                        Business.Management.RemoveScreenPermission(m_EmployeeID, 5, 44)
                        fAllowed = True
                    End If

                    If cbSAM_GP.Checked Then
                        params(1) = eSAMFn.GUESTPORFILER

                        If m_SecurityView.Find(params) = -1 Then
                            With m_SecurityView.AddNew
                                .Item("EmployeeID") = m_EmployeeID
                                .Item("SystemAreaID") = eArea.SAM
                                .Item("FunctionID") = eSAMFn.GUESTPORFILER
                                .Item("OptionID") = Convert.DBNull
                                .EndEdit()
                            End With
                            fAllowed = True
                        End If
                    Else
                        Business.Management.RemoveScreenPermission(m_EmployeeID, 5, 45)
                        fAllowed = True
                    End If

                    If cbSAM_Marketing.Checked Then
                        params(1) = eSAMFn.MARKETING
                        If m_SecurityView.Find(params) = -1 Then
                            With m_SecurityView.AddNew
                                .Item("EmployeeID") = m_EmployeeID
                                .Item("SystemAreaID") = eArea.SAM
                                .Item("FunctionID") = eSAMFn.MARKETING
                                .Item("OptionID") = Convert.DBNull
                                .EndEdit()
                            End With
                            fAllowed = True
                        End If
                    Else
                        Business.Management.RemoveScreenPermission(m_EmployeeID, 5, 46)
                        fAllowed = True
                    End If

                    If cbSAM_Import.Checked Then
                        params(1) = eSAMFn.IMPORT

                        If m_SecurityView.Find(params) = -1 Then
                            With m_SecurityView.AddNew
                                .Item("EmployeeID") = m_EmployeeID
                                .Item("SystemAreaID") = eArea.SAM
                                .Item("FunctionID") = eSAMFn.IMPORT
                                .Item("OptionID") = Convert.DBNull
                                .EndEdit()
                            End With
                            fAllowed = True
                        End If
                    Else
                        Business.Management.RemoveScreenPermission(m_EmployeeID, 5, 47)
                        fAllowed = True
                    End If

                    If cbSAM_Reports.Checked Then
                        params(1) = eSAMFn.REPORTS

                        If m_SecurityView.Find(params) = -1 Then
                            With m_SecurityView.AddNew
                                .Item("EmployeeID") = m_EmployeeID
                                .Item("SystemAreaID") = eArea.SAM
                                .Item("FunctionID") = eSAMFn.REPORTS
                                .Item("OptionID") = Convert.DBNull
                                .EndEdit()
                            End With
                            fAllowed = True
                        End If
                    Else
                        Business.Management.RemoveScreenPermission(m_EmployeeID, 5, 48)
                        fAllowed = True
                    End If

                    If cbSAM_Setup.Checked Then
                        params(1) = eSAMFn.SETUP
                        If m_SecurityView.Find(params) = -1 Then
                            With m_SecurityView.AddNew
                                .Item("EmployeeID") = m_EmployeeID
                                .Item("SystemAreaID") = eArea.SAM
                                .Item("FunctionID") = eSAMFn.SETUP
                                .Item("OptionID") = Convert.DBNull
                                .EndEdit()
                            End With
                            fAllowed = True
                        End If
                    Else
                        Business.Management.RemoveScreenPermission(m_EmployeeID, 5, 49)
                        fAllowed = True
                    End If
                Else
                    ' With no SAM rows for the employee, each checked sub-box is inserted directly
                    ' and cleared ones are ignored; for example, checking only Source and Reports
                    ' adds two rows.
                    If cbSAM_Source.Checked Then
                        With m_SecurityView.AddNew
                            .Item("EmployeeID") = m_EmployeeID
                            .Item("SystemAreaID") = eArea.SAM
                            .Item("FunctionID") = eSAMFn.SOURCE
                            .Item("OptionID") = Convert.DBNull
                            .EndEdit()
                        End With
                        fAllowed = True
                    End If

                    If cbSAM_TA.Checked Then
                        With m_SecurityView.AddNew
                            .Item("EmployeeID") = m_EmployeeID
                            .Item("SystemAreaID") = eArea.SAM
                            .Item("FunctionID") = eSAMFn.TRAVELAGENT
                            .Item("OptionID") = Convert.DBNull
                            .EndEdit()
                        End With
                        fAllowed = True
                    End If

                    If cbSAM_CityLedger.Checked Then
                        With m_SecurityView.AddNew
                            .Item("EmployeeID") = m_EmployeeID
                            .Item("SystemAreaID") = eArea.SAM
                            .Item("FunctionID") = eSAMFn.CITYLEDGER
                            .Item("OptionID") = Convert.DBNull
                            .EndEdit()
                        End With
                        fAllowed = True
                    End If

                    If cbSAM_GP.Checked Then
                        With m_SecurityView.AddNew
                            .Item("EmployeeID") = m_EmployeeID
                            .Item("SystemAreaID") = eArea.SAM
                            .Item("FunctionID") = eSAMFn.GUESTPORFILER
                            .Item("OptionID") = Convert.DBNull
                            .EndEdit()
                        End With
                        fAllowed = True
                    End If

                    If cbSAM_Marketing.Checked Then
                        With m_SecurityView.AddNew
                            .Item("EmployeeID") = m_EmployeeID
                            .Item("SystemAreaID") = eArea.SAM
                            .Item("FunctionID") = eSAMFn.MARKETING
                            .Item("OptionID") = Convert.DBNull
                            .EndEdit()
                        End With
                        fAllowed = True
                    End If

                    If cbSAM_Import.Checked Then
                        With m_SecurityView.AddNew
                            .Item("EmployeeID") = m_EmployeeID
                            .Item("SystemAreaID") = eArea.SAM
                            .Item("FunctionID") = eSAMFn.IMPORT
                            .Item("OptionID") = Convert.DBNull
                            .EndEdit()
                        End With
                        fAllowed = True
                    End If

                    If cbSAM_Reports.Checked Then
                        With m_SecurityView.AddNew
                            .Item("EmployeeID") = m_EmployeeID
                            .Item("SystemAreaID") = eArea.SAM
                            .Item("FunctionID") = eSAMFn.REPORTS
                            .Item("OptionID") = Convert.DBNull
                            .EndEdit()
                        End With
                        fAllowed = True
                    End If

                    If cbSAM_Setup.Checked Then
                        With m_SecurityView.AddNew
                            .Item("EmployeeID") = m_EmployeeID
                            .Item("SystemAreaID") = eArea.SAM
                            .Item("FunctionID") = eSAMFn.SETUP
                            .Item("OptionID") = Convert.DBNull
                            .EndEdit()
                        End With
                        fAllowed = True
                    End If
                End If
            Else
                ' Clearing cbSAM revokes area 5 with function ID 0 in one call, whatever the
                ' sub-boxes show.
                Business.Management.RemoveScreenPermission(m_EmployeeID, 5, 0)
                fAllowed = True
            End If
        End If

        ' This is the same save step as the other areas: the whole table is pushed, and then its
        ' rows are accepted.
        If fAllowed Then
            BelroVan.Business.Globals.Tables.Update(m_dtSecurity)
            m_dtSecurity.AcceptChanges()
        End If

        Return (fAllowed)
    End Function

#End Region
#Region "Serialize MGT Checbox to Datatable"
    ''' <summary>
    ''' Saves the management checkboxes for m_EmployeeID. It works like the other areas.
    ''' </summary>
    Private Function SerializeMGTCheckBoxToDT() As Boolean
        ' This change flag stays False for an unset employee, or when every checked function
        ' already exists and no sub-box is cleared.
        Dim fAllowed As Boolean
        Dim params(1) As Object

        ' Filters to area 6, e.g. "EmployeeID = 12 AND SystemAreaID = 6", before the view is
        ' re-sorted for the two-key Find.
        m_SecurityView = New DataView(m_dtSecurity, "EmployeeID = " & m_EmployeeID & " AND SystemAreaID = 6", "EmployeeID", DataViewRowState.CurrentRows)
        m_SecurityView.Sort = "SystemAreaID, FunctionID ASC"
        fAllowed = False

        If m_EmployeeID > 0 Then
            If cbMGT.Checked Then
                params(0) = eArea.MGT
                ' When existing management rows are present, each of the three sub-boxes is looked
                ' up, and cleared ones are revoked.
                If m_SecurityView.Count > 0 Then
                    If cbMGT_Admin.Checked Then
                        params(1) = eMGTFn.ADMIN

                        If m_SecurityView.Find(params) = -1 Then
                            With m_SecurityView.AddNew
                                .Item("EmployeeID") = m_EmployeeID
                                .Item("SystemAreaID") = eArea.MGT
                                .Item("FunctionID") = eMGTFn.ADMIN
                                .Item("OptionID") = Convert.DBNull
                                .EndEdit()
                            End With
                            fAllowed = True
                        End If
                    Else
                        ' The admin revoke passes enum members, while setup and key rotation below
                        ' pass literals for area and function.
                        Business.Management.RemoveScreenPermission(m_EmployeeID, eArea.MGT, eMGTFn.ADMIN)
                        fAllowed = True
                    End If

                    ' Admin, setup and key rotation each have a revoke path when cleared.
                    If cbMGT_Setup.Checked Then
                        params(1) = eMGTFn.SETUP

                        If m_SecurityView.Find(params) = -1 Then
                            With m_SecurityView.AddNew
                                .Item("EmployeeID") = m_EmployeeID
                                .Item("SystemAreaID") = eArea.MGT
                                .Item("FunctionID") = eMGTFn.SETUP
                                .Item("OptionID") = Convert.DBNull
                                .EndEdit()
                            End With
                            fAllowed = True
                        End If
                    Else
                        Business.Management.RemoveScreenPermission(m_EmployeeID, 6, 65)
                        fAllowed = True
                    End If

                    If cbMGT_KeyRotation.Checked Then
                        params(1) = eMGTFn.KEYROTATION
                        If m_SecurityView.Find(params) = -1 Then
                            With m_SecurityView.AddNew
                                .Item("EmployeeID") = m_EmployeeID
                                .Item("SystemAreaID") = eArea.MGT
                                .Item("FunctionID") = eMGTFn.KEYROTATION
                                .Item("OptionID") = Convert.DBNull
                                .EndEdit()
                            End With
                            fAllowed = True
                        End If
                    Else
                        Business.Management.RemoveScreenPermission(m_EmployeeID, 6, 66)
                        fAllowed = True
                    End If

                Else
                    ' Without any area 6 rows there is nothing to find or revoke, so checked boxes
                    ' are added directly.
                    If cbMGT_Admin.Checked Then
                        With m_SecurityView.AddNew
                            .Item("EmployeeID") = m_EmployeeID
                            .Item("SystemAreaID") = eArea.MGT
                            .Item("FunctionID") = eMGTFn.ADMIN
                            .Item("OptionID") = Convert.DBNull
                            .EndEdit()
                        End With
                        fAllowed = True
                    End If

                    If cbMGT_Setup.Checked Then
                        With m_SecurityView.AddNew
                            .Item("EmployeeID") = m_EmployeeID
                            .Item("SystemAreaID") = eArea.MGT
                            .Item("FunctionID") = eMGTFn.SETUP
                            .Item("OptionID") = Convert.DBNull
                            .EndEdit()
                        End With
                        fAllowed = True
                    End If

                    If cbMGT_KeyRotation.Checked Then
                        With m_SecurityView.AddNew
                            .Item("EmployeeID") = m_EmployeeID
                            .Item("SystemAreaID") = eArea.MGT
                            .Item("FunctionID") = eMGTFn.KEYROTATION
                            .Item("OptionID") = Convert.DBNull
                            .EndEdit()
                        End With
                        fAllowed = True
                    End If
                End If

            Else
                ' Clearing cbMGT revokes area 6 with function ID 0 and skips the sub-boxes
                ' entirely.
                Business.Management.RemoveScreenPermission(m_EmployeeID, 6, 0)
                fAllowed = True
            End If
        End If

        ' Writes back and accepts m_dtSecurity only when something was added or revoked in this
        ' area.
        If fAllowed Then
            BelroVan.Business.Globals.Tables.Update(m_dtSecurity)
            m_dtSecurity.AcceptChanges()
        End If

        Return (fAllowed)
    End Function

#End Region

#Region "Serialize Revenue Management Checbox to Datatable"
    ''' <summary>
    ''' Revenue management has a single checkbox and no master box. Unlike the areas above, the row
    ''' count is tested before the checkbox, so with no existing rows a cleared box does nothing and
    ''' returns False, and no area-wide revoke with function 0 is ever issued.
    ''' </summary>
    Private Function SerializeRevMGTCheckBoxToDT() As Boolean
        Dim fAllowed As Boolean
        Dim params(1) As Object

        ' Filters to this employee's area 7 rows, e.g. "EmployeeID = 12 AND SystemAreaID = 7".
        m_SecurityView = New DataView(m_dtSecurity, "EmployeeID = " & m_EmployeeID & " AND SystemAreaID = 7", "EmployeeID", DataViewRowState.CurrentRows)
        m_SecurityView.Sort = "SystemAreaID, FunctionID ASC"
        fAllowed = False

        If m_EmployeeID > 0 Then
            ' The count check decides between lookup-then-add-or-revoke and a plain add.
            If m_SecurityView.Count > 0 Then
                If cbRevMGT.Checked Then
                    params(0) = eArea.CONCIERGE
                    params(1) = eRevMGTFn.RevMGT
                    If m_SecurityView.Find(params) = -1 Then
                        With m_SecurityView.AddNew
                            .Item("EmployeeID") = m_EmployeeID
                            .Item("SystemAreaID") = eArea.CONCIERGE
                            .Item("FunctionID") = eRevMGTFn.RevMGT
                            .Item("OptionID") = Convert.DBNull
                            .EndEdit()
                        End With
                        fAllowed = True
                    End If
                Else
                    ' The box is cleared while rows exist, so the function is revoked by literal
                    ' IDs, and fAllowed is set even if that function had no row.
                    Business.Management.RemoveScreenPermission(m_EmployeeID, 7, 71)
                    fAllowed = True
                End If
            Else
                ' No area 7 rows exist, so a checked box is added without Find, and a cleared box
                ' leaves fAllowed False.
                If cbRevMGT.Checked Then
                    With m_SecurityView.AddNew
                        .Item("EmployeeID") = m_EmployeeID
                        .Item("SystemAreaID") = eArea.CONCIERGE
                        .Item("FunctionID") = eRevMGTFn.RevMGT
                        .Item("OptionID") = Convert.DBNull
                        .EndEdit()
                    End With
                    fAllowed = True
                End If
            End If
        End If
        ' This is the same save step as the other areas.
        If fAllowed Then
            BelroVan.Business.Globals.Tables.Update(m_dtSecurity)
            m_dtSecurity.AcceptChanges()
        End If

        Return (fAllowed)
    End Function

#End Region

#Region "Serielize POS Checbox to Datatable"

    ''' <summary>
    ''' Point of sale uses the same single-checkbox pattern as revenue management, for area 8.
    ''' </summary>
    Private Function SerializePOSCheckBoxToDT() As Boolean
        Dim fAllowed As Boolean
        Dim params(1) As Object


        ' (8).ToString gives "8", so the filter text matches the other areas, e.g. "EmployeeID =
        ' 12 AND SystemAreaID = 8".
        m_SecurityView = New DataView(m_dtSecurity, "EmployeeID = " & m_EmployeeID & " AND SystemAreaID = " & (8).ToString, "EmployeeID", DataViewRowState.CurrentRows)
        m_SecurityView.Sort = "SystemAreaID, FunctionID ASC"
        fAllowed = False

        If m_EmployeeID > 0 Then
            ' The count is tested before the checkbox, so a cleared box with no existing rows
            ' leaves fAllowed False and skips the update.
            If m_SecurityView.Count > 0 Then
                If cbPOS.Checked Then
                    params(0) = eArea.POS
                    params(1) = ePOSFn.POS
                    If m_SecurityView.Find(params) = -1 Then
                        With m_SecurityView.AddNew
                            .Item("EmployeeID") = m_EmployeeID
                            .Item("SystemAreaID") = eArea.POS
                            .Item("FunctionID") = ePOSFn.POS
                            .Item("OptionID") = Convert.DBNull
                            .EndEdit()
                        End With
                        fAllowed = True
                    End If
                Else
                    ' Revokes the POS function by literal IDs whenever the box is cleared and rows
                    ' exist, and flags a change even if that function had no row.
                    Business.Management.RemoveScreenPermission(m_EmployeeID, 8, 81)
                    fAllowed = True
                End If
            Else
                ' With no area 8 rows, a checked box is inserted directly into m_dtSecurity
                ' through the view.
                If cbPOS.Checked Then
                    With m_SecurityView.AddNew
                        .Item("EmployeeID") = m_EmployeeID
                        .Item("SystemAreaID") = eArea.POS
                        .Item("FunctionID") = ePOSFn.POS
                        .Item("OptionID") = Convert.DBNull
                        .EndEdit()
                    End With
                    fAllowed = True
                End If
            End If
        End If
        ' Pushes and accepts the table only when this area changed.
        If fAllowed Then
            BelroVan.Business.Globals.Tables.Update(m_dtSecurity)
            m_dtSecurity.AcceptChanges()
        End If

        Return (fAllowed)
    End Function

#End Region

    ''' <summary>
    ''' Saves every area for the current employee and refreshes m_dtSecurity afterwards.
    ''' </summary>
    Private Sub UpdateSecurityRecord()
        ' VB's Or does not short-circuit, so every serializer runs even after one has returned
        ' True; OrElse would skip saving the later areas. For example, accounting True and SAM
        ' False still evaluates MGT, revenue management and POS, and the If is True.
        If (SerializeFrontOfficeCheckBoxToDT() Or SerializeHSKPCheckBoxToDT() Or
            SerializeMaintCheckBoxToDT()) Or
            SerializeAcctCheckBoxToDT() Or SerializeSAMCheckBoxToDT() Or
            SerializeMGTCheckBoxToDT() Or SerializeRevMGTCheckBoxToDT() Or
            SerializePOSCheckBoxToDT() Then

            ' Replaces m_dtSecurity with a fresh table from Tables.SecEmployeePermission when any
            ' area reported a change. m_SecurityView still points at the old table until the next
            ' serializer rebuilds it.
            m_dtSecurity = BelroVan.Business.Globals.Tables.SecEmployeePermission("")
        End If
    End Sub

End Class
