' Loads one employee's access rights and alert/SMS settings into the form's checkboxes, and keeps
' each area checkbox in step with its function checkboxes while the user edits them.
' UpdateCheckBoxes filters m_dtSecurity and m_dtEmployees by m_EmployeeID, resets every control,
' then ticks each area and function that has a security row. The shared m_bLoading flag is raised
' around these bulk changes so the area CheckedChanged handlers skip their cascades, except for
' part of cbMaint's. Inserting a grid row saves, logs and reloads the employee table, and closing
' the form writes any pending changes in both tables through Business.Globals.Tables.Update. The
' gbVM_Lite flag keeps Housekeeping, Maintenance, Groups and PBX from being enabled.
Option Compare Text
Option Explicit On
Imports C1.Win.C1TrueDBGrid
Imports BelroVan.Business
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services
Imports System.Data.SqlClient
Imports BelroVan.Controls

Partial Public Class frmAdmSec
    Inherits System.Windows.Forms.Form

#Region "        DBCalls"

    ''' <summary>
    ''' Rebuilds all checkbox, SMS and alert state for m_EmployeeID. Row 0 of the filtered employee
    ''' views is read without a count check, so m_EmployeeID must match a row in m_dtEmployees
    ''' before this is called.
    ''' </summary>
    Private Sub UpdateCheckBoxes()
        m_SecurityView = New DataView(m_dtSecurity, "EmployeeID = " & CStr(m_EmployeeID), "EmployeeID", DataViewRowState.CurrentRows)
        ' Setting Sort replaces the "EmployeeID" sort passed to the constructor, so this
        ' employee's security rows are read in SystemAreaID order.
        m_SecurityView.Sort = "EmployeeID, SystemAreaID ASC"

        m_EmployeesAllView = New DataView(m_dtEmployees, "EmployeeID = " & CStr(m_EmployeeID), "EmployeeID", DataViewRowState.CurrentRows)
        m_EmployeesAllView.Sort = "EmployeeID ASC"

        ' m_bLoading stays True until the end of the method, so setting Checked on area boxes does
        ' not run their handlers' default-function and enable cascades. cbMaint_CheckedChanged
        ' still runs its enabling branch while loading.
        m_bLoading = True
        cbAccounting.Checked = False
        cbAlert_Secondary.Checked = False
        cbAlert_CreditC.Checked = False
        ' m_AlertView uses the same filter as m_EmployeesAllView. A DBNull alert column leaves its
        ' box False from the two resets just above.
        m_AlertView = New DataView(m_dtEmployees, "EmployeeID = " & CStr(m_EmployeeID), "EmployeeID", DataViewRowState.CurrentRows)
        If Not IsDBNull(m_AlertView(0).Item("BackupFail")) Then
            cbAlert_Secondary.Checked = CType(m_AlertView(0).Item("BackupFail"), Boolean)
        End If
        If Not IsDBNull(m_AlertView(0).Item("CCnotSettle")) Then
            cbAlert_CreditC.Checked = CType(m_AlertView(0).Item("CCnotSettle"), Boolean)
        End If

        ' A DBNull SMS flag is treated as off. SMS_TurnedOn runs right after chkTurnOn is set and
        ' before the other SMS boxes are filled.
        If Not IsDBNull(m_EmployeesAllView(0).Item("SMS_TurnOn")) Then
            chkTurnOn.Checked = CType(m_EmployeesAllView(0).Item("SMS_TurnOn"), Boolean)
        Else
            chkTurnOn.Checked = False
        End If
        SMS_TurnedOn()
        If Not IsDBNull(m_EmployeesAllView(0).Item("SMS_HSKP")) Then
            chkHSKP.Checked = CType(m_EmployeesAllView(0).Item("SMS_HSKP"), Boolean)
        Else
            chkHSKP.Checked = False
        End If
        If Not IsDBNull(m_EmployeesAllView(0).Item("SMS_MAINT")) Then
            chkMAINT.Checked = CType(m_EmployeesAllView(0).Item("SMS_MAINT"), Boolean)
        Else
            chkMAINT.Checked = False
        End If
        If Not IsDBNull(m_EmployeesAllView(0).Item("SMS_MGMT")) Then
            chkMGMT.Checked = CType(m_EmployeesAllView(0).Item("SMS_MGMT"), Boolean)
        Else
            chkMGMT.Checked = False
        End If
        ' A DBNull carrier selects the combo item whose value is 0, and a DBNull phone clears the
        ' text box.
        If Not IsDBNull(m_EmployeesAllView(0).Item("CELL_CARRIER_ID")) Then
            cboCarrier.SelectedValue = m_EmployeesAllView(0).Item("CELL_CARRIER_ID")
        Else
            cboCarrier.SelectedValue = 0
        End If
        If Not IsDBNull(m_EmployeesAllView(0).Item("CELL_PHONE")) Then
            txtPhone.Text = CType(m_EmployeesAllView(0).Item("CELL_PHONE"), String)
        Else
            txtPhone.Text = ""
        End If

        '---initialize the controls
        cbFrontOffice.Checked = False
        cbHouseKeeping.Checked = False
        cbMaint.Checked = False
        cbMGT.Checked = False
        cbSAM.Checked = False

        'Accounting
        cbAcct_CityLedger.Checked = False
        cbAcct_NA.Checked = False
        cbAcct_OwnerSt.Checked = False
        cbAcct_TA.Checked = False
        ' For Accounting, Front Office, Management and Sales, the first function box (City Ledger,
        ' Reservations, Admin, Source) is cleared but not disabled. The other function boxes are
        ' disabled until a row for their area is found below.
        cbAcct_NA.Enabled = False
        cbAcct_OwnerSt.Enabled = False
        cbAcct_TA.Enabled = False

        'FrontOffice
        cbFO_Res.Checked = False
        cbFO_Cashiering.Checked = False
        cbFO_Group.Checked = False
        cbFO_PBX.Checked = False
        cbFO_RoomRack.Checked = False
        cbFO_Supervisor.Checked = False
        cbFO_Reports.Checked = False
        cbFO_Interfaces.Checked = False
        cbFO_Cashiering.Enabled = False
        cbFO_Group.Enabled = False
        cbFO_PBX.Enabled = False
        cbFO_RoomRack.Enabled = False
        cbFO_Supervisor.Enabled = False
        cbFO_Reports.Enabled = False
        cbFO_Interfaces.Enabled = False

        'HouseKeeping
        cbHouseKeeping.Enabled = Not gbVM_Lite
        cbHK_LostFound.Checked = False
        cbHK_MaidAssign.Checked = False
        cbHK_Reports.Checked = False
        cbHK_RoomStatus.Checked = False
        cbHK_Setup.Checked = False
        cbHK_MaidAssign.Enabled = False
        cbHK_LostFound.Enabled = False
        cbHK_Reports.Enabled = False
        cbHK_RoomStatus.Enabled = False
        cbHK_Setup.Enabled = False

        'Maintenance
        cbMaint.Enabled = Not gbVM_Lite

        cbMaint_Preventative.Checked = False
        cbMaint_Reports.Checked = False
        cbMaint_Setup.Checked = False
        cbMaint_Warranty.Checked = False
        cbMaint_WorkOrders.Checked = False
        cbMaint_Preventative.Enabled = False
        cbMaint_Warranty.Enabled = False
        cbMaint_Reports.Enabled = False
        cbMaint_Setup.Enabled = False
        cbMaint_WorkOrders.Enabled = False

        'Management
        cbMGT_Admin.Checked = False
        cbMGT_Setup.Checked = False
        cbMGT_KeyRotation.Checked = False
        cbMGT_Setup.Enabled = False
        cbMGT_KeyRotation.Enabled = False

        'Sales and Marketing
        cbSAM_Source.Checked = False
        cbSAM_CityLedger.Checked = False
        cbSAM_GP.Checked = False
        cbSAM_Import.Checked = False
        cbSAM_Marketing.Checked = False
        cbSAM_Reports.Checked = False
        cbSAM_Setup.Checked = False
        cbSAM_TA.Checked = False
        cbSAM_TA.Enabled = False
        cbSAM_CityLedger.Enabled = False
        cbSAM_GP.Enabled = False
        cbSAM_Marketing.Enabled = False
        cbSAM_Import.Enabled = False
        cbSAM_Reports.Enabled = False
        cbSAM_Setup.Enabled = False

        'Revenue Management
        cbRevMGT.Checked = False

        'Point of Sale
        cbPOS.Checked = False

        'based on the view, set the corresponding fields
        If m_SecurityView.Count > 0 Then
            ' Each security row names an area and, optionally, one granted FunctionID, so an area
            ' can appear in several rows. Each row ticks the area box and the matching function
            ' box; a DBNull FunctionID ticks only the area. Example: rows (1, RESERVATIONS) and
            ' (1, PBX) tick cbFrontOffice, cbFO_Res and cbFO_PBX. SystemAreaID values outside 1 to
            ' 8 change nothing.
            For Each drvRow As DataRowView In m_SecurityView
                Select Case drvRow("SystemAreaID")
                    Case 1 'FrontOffice
                        cbFrontOffice.Checked = True
                        If drvRow("FunctionID") IsNot Convert.DBNull Then
                            Select Case drvRow("FunctionID")
                                Case eResFn.RESERVATIONS : cbFO_Res.Checked = True
                                Case eResFn.GROUPS : cbFO_Group.Checked = True
                                Case eResFn.CASHIERING : cbFO_Cashiering.Checked = True
                                Case eResFn.PBX : cbFO_PBX.Checked = True
                                Case eResFn.ROOMRACK : cbFO_RoomRack.Checked = True
                                Case eResFn.SUPERVISOR : cbFO_Supervisor.Checked = True
                                Case eResFn.REPORTS : cbFO_Reports.Checked = True
                                Case eResFn.INTERFACES : cbFO_Interfaces.Checked = True
                            End Select
                        End If

                        ' Front Office function boxes become editable once any Front Office row
                        ' exists. Groups and PBX are enabled only when not in lite mode.
                        cbFO_Cashiering.Enabled = True
                        If Not gbVM_Lite Then
                            cbFO_Group.Enabled = True
                            cbFO_PBX.Enabled = True
                        End If
                        cbFO_RoomRack.Enabled = True
                        cbFO_Supervisor.Enabled = True
                        cbFO_Reports.Enabled = True
                        cbFO_Interfaces.Enabled = True
                        '#####################################################
                    Case 2 'Housekeeping
                        ' In lite mode a stored Housekeeping row is not shown: the area stays
                        ' unchecked and is disabled.
                        If Not gbVM_Lite Then
                            cbHouseKeeping.Checked = True
                            If drvRow("FunctionID") IsNot Convert.DBNull Then
                                Select Case drvRow("FunctionID")
                                    Case eHSKPFn.MAIDASSIGN : cbHK_MaidAssign.Checked = True
                                    Case eHSKPFn.ROOMSTATUS : cbHK_RoomStatus.Checked = True
                                    Case eHSKPFn.LOSTFOUND : cbHK_LostFound.Checked = True
                                    Case eHSKPFn.REPORTS : cbHK_Reports.Checked = True
                                    Case eHSKPFn.SETUP : cbHK_Setup.Checked = True
                                End Select
                            End If

                            ' These Housekeeping function boxes become editable once the area is
                            ' granted.
                            cbHK_LostFound.Enabled = True
                            cbHK_RoomStatus.Enabled = True
                            cbHK_Reports.Enabled = True
                            cbHK_Setup.Enabled = True
                        Else
                            cbHouseKeeping.Enabled = False
                        End If

                        '#####################################################
                    Case 3 ' Maintenance
                        If Not gbVM_Lite Then
                            cbMaint.Checked = True
                            If drvRow("FunctionID") IsNot Convert.DBNull Then
                                Select Case drvRow("FunctionID")
                                    Case eMaintFn.WORKORDERS : cbMaint_WorkOrders.Checked = True
                                    Case eMaintFn.PREVENTATIVE : cbMaint_Preventative.Checked = True
                                    Case eMaintFn.WARRANTY : cbMaint_Warranty.Checked = True
                                    Case eMaintFn.REPORTS : cbMaint_Reports.Checked = True
                                    Case eMaintFn.SETUP : cbMaint_Setup.Checked = True
                                End Select
                            End If
                        Else
                            cbMaint.Enabled = False
                        End If
                        '#####################################################

                    Case 4 'Accounting
                        cbAccounting.Checked = True
                        If drvRow("FunctionID") IsNot Convert.DBNull Then
                            Select Case drvRow("FunctionID")
                                Case eAcctFn.CITYLEDGER : cbAcct_CityLedger.Checked = True
                                Case eAcctFn.TRAVELAGENT : cbAcct_TA.Checked = True
                                Case eAcctFn.OWNERSTATEMENTS : cbAcct_OwnerSt.Checked = True
                                Case eAcctFn.NIGHTAUDIT : cbAcct_NA.Checked = True
                            End Select
                        End If

                        cbAcct_TA.Enabled = True
                        cbAcct_OwnerSt.Enabled = True
                        cbAcct_NA.Enabled = True

                    Case 5 'Sales & Marketing
                        cbSAM.Checked = True
                        If drvRow("FunctionID") IsNot Convert.DBNull Then
                            Select Case drvRow("FunctionID")
                                Case eSAMFn.SOURCE : cbSAM_Source.Checked = True
                                Case eSAMFn.TRAVELAGENT : cbSAM_TA.Checked = True
                                Case eSAMFn.CITYLEDGER : cbSAM_CityLedger.Checked = True
                                Case eSAMFn.GUESTPORFILER : cbSAM_GP.Checked = True
                                Case eSAMFn.MARKETING : cbSAM_Marketing.Checked = True
                                Case eSAMFn.IMPORT : cbSAM_Import.Checked = True
                                Case eSAMFn.REPORTS : cbSAM_Reports.Checked = True
                                Case eSAMFn.SETUP : cbSAM_Setup.Checked = True
                            End Select
                        End If

                        cbSAM_TA.Enabled = True
                        cbSAM_CityLedger.Enabled = True
                        cbSAM_GP.Enabled = True
                        cbSAM_Marketing.Enabled = True
                        cbSAM_Import.Enabled = True
                        cbSAM_Reports.Enabled = True
                        cbSAM_Setup.Enabled = True

                    Case 6 'Management
                        cbMGT.Checked = True
                        If drvRow("FunctionID") IsNot Convert.DBNull Then
                            Select Case drvRow("FunctionID")
                                Case eMGTFn.ADMIN : cbMGT_Admin.Checked = True
                                Case eMGTFn.SETUP : cbMGT_Setup.Checked = True
                                Case eMGTFn.KEYROTATION : cbMGT_KeyRotation.Checked = True
                            End Select
                        End If

                        cbMGT_Setup.Enabled = True
                        ' Key Rotation is editable only when the logged-in user is employee 1 and
                        ' the employee being edited is someone else. Example: login 1 editing
                        ' employee 5 gives True; login 1 editing employee 1, or login 3 editing
                        ' anyone, gives False.
                        cbMGT_KeyRotation.Enabled = ((m_EmployeeID <> 1) AndAlso (Business.Globals.VM_EmpLogIn.EmployeeID = 1))

                    ' Revenue Management and Point of Sale have only an area box, so FunctionID is
                    ' not read for them.
                    Case 7 'Revenue Management
                        cbRevMGT.Checked = True

                    Case 8 'Point of Sale
                        cbPOS.Checked = True
                End Select
            Next
        End If
        ' The flag is cleared only if every step above completes. If one throws, m_bLoading stays
        ' True and the area handlers keep returning early.
        m_bLoading = False
    End Sub

#End Region

#Region "        Form Level"
    ''' <summary>
    ''' When an employee is selected (ID above 0), UpdateSecurityRecord runs before the GetChanges
    ''' checks, so changes it leaves in the tables are saved by them. Each table is sent to
    ''' Business.Globals.Tables.Update only if it holds pending changes.
    ''' </summary>
    Private Sub frmAdmSec_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing

        If m_EmployeeID > 0 Then UpdateSecurityRecord()
        If Not m_dtSecurity.GetChanges Is Nothing Then Business.Globals.Tables.Update(m_dtSecurity)
        If Not m_dtEmployees.GetChanges Is Nothing Then Business.Globals.Tables.Update(m_dtEmployees)
    End Sub

#End Region

#Region "        Buttons/Fields"

    ''' <summary>
    ''' Saves the newly inserted grid row immediately. The new employee's ID is read from the first
    ''' column of the last row of m_dtEmployees after Update, so the new row must be last and must
    ''' have its key filled in by then.
    ''' </summary>
    Private Sub grdEmployee_AfterInsert(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmployee.AfterInsert
        Dim iEmpID As Integer
        Business.Globals.Tables.Update(m_dtEmployees)
        m_EmployeeID = CType(m_dtEmployees.Rows(m_dtEmployees.Rows.Count - 1)(0), Integer)
        ' Logs the new login under the current user's ID. Concatenating with "" turns a DBNull
        ' EmpLogin into an empty string instead of failing.
        SetSecurityLog(m_sMsg_New_User & ": " & CStr(m_dtEmployees.Rows(m_dtEmployees.Rows.Count - 1).Item("EmpLogin") & ""), Globals.VM_EmpLogIn.EmployeeID, Globals.VM_EmpLogIn.EmployeeID, 0, True, eSecLog.EMPLOYEES)
        ' Marks the saved rows unchanged, so the closing handler does not send them again.
        m_dtEmployees.AcceptChanges()

        ' Reloads the employee table and rebinds the grid. Employee 1 is excluded unless employee
        ' 1 is the one logged in. Any exception during the reload or repositioning is caught and
        ' ignored.
        Try
            ' The ID is copied before the reload because m_dtEmployees is replaced by a new table.
            iEmpID = m_EmployeeID
            If Business.Globals.VM_EmpLogIn.EmployeeID = 1 Then
                m_dtEmployees = Business.Globals.Tables.SecEmployee(" Order By StatusActive Desc, EmployeeID Asc ", 1)
            Else
                m_dtEmployees = Business.Globals.Tables.SecEmployee(" WHERE EmployeeID <> 1 Order By StatusActive Desc, EmployeeID Asc ", 1)
            End If
            SetupGrdEmployee()

            ' Finds the new employee's row index in the reloaded, sorted table and moves the grid
            ' by that many rows. Example: if the ID sits at row 7, MoveRelative(7) is called.
            For iLoop As Integer = 0 To m_dtEmployees.Rows.Count - 1
                If CInt(m_dtEmployees.Rows(iLoop)(0)) = iEmpID Then
                    grdEmployee.MoveRelative(iLoop)
                    Exit For
                End If
            Next
        Catch exep As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When the grid starts a new row, the access group is disabled and every box is cleared under
    ''' m_bLoading, so the blank employee gets no cascaded default functions. Only Checked values
    ''' are reset; Enabled states of the function boxes stay as they were.
    ''' </summary>
    Private Sub grdEmployee_OnAddNew(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmployee.OnAddNew

        m_bLoading = True
        grpAccess.Enabled = False

        cbAccounting.Checked = False
        cbFrontOffice.Checked = False
        cbHouseKeeping.Checked = False
        cbMaint.Checked = False
        cbMGT.Checked = False
        cbSAM.Checked = False
        cbAlert_Secondary.Checked = False
        cbAlert_CreditC.Checked = False

        'Accounting
        cbAcct_CityLedger.Checked = False
        cbAcct_NA.Checked = False
        cbAcct_OwnerSt.Checked = False
        cbAcct_TA.Checked = False

        'FrontOffice
        cbFO_Cashiering.Checked = False
        cbFO_Group.Checked = False
        cbFO_PBX.Checked = False
        cbFO_Reports.Checked = False
        cbFO_Res.Checked = False
        cbFO_RoomRack.Checked = False
        cbFO_Supervisor.Checked = False
        cbFO_Interfaces.Checked = False

        'HouseKeeping
        cbHK_MaidAssign.Checked = False
        cbHK_LostFound.Checked = False
        cbHK_Reports.Checked = False
        cbHK_RoomStatus.Checked = False
        cbHK_Setup.Checked = False

        'Maintenance
        cbMaint_Preventative.Checked = False
        cbMaint_Reports.Checked = False
        cbMaint_Setup.Checked = False
        cbMaint_Warranty.Checked = False
        cbMaint_WorkOrders.Checked = False

        'Management
        cbMGT_Admin.Checked = False
        cbMGT_Setup.Checked = False
        cbMGT_KeyRotation.Checked = False

        'Sales and Marketing
        cbSAM_CityLedger.Checked = False
        cbSAM_GP.Checked = False
        cbSAM_Import.Checked = False
        cbSAM_Marketing.Checked = False
        cbSAM_Reports.Checked = False
        cbSAM_Setup.Checked = False
        cbSAM_Source.Checked = False
        cbSAM_TA.Checked = False
        chkHSKP.Checked = False
        chkMAINT.Checked = False
        chkMGMT.Checked = False
        ' This selects the first list item by index, whereas UpdateCheckBoxes selects by value 0
        ' when the carrier is DBNull.
        cboCarrier.SelectedIndex = 0
        txtPhone.Text = ""

        'Revenue Management
        cbRevMGT.Checked = False

        ' Point Of Sale
        cbPOS.Checked = False

        m_bLoading = False
    End Sub

    Private Sub cbFrontOffice_CheckedChanged(sender As Object, e As EventArgs) Handles cbFrontOffice.CheckedChanged
        ' All area handlers return early during bulk loads. Unchecking Front Office clears and
        ' disables its function boxes. Checking it grants Reservations by default and enables the
        ' rest, except Groups and PBX in lite mode.
        If m_bLoading Then Return

        If cbFrontOffice.Checked = False Then
            cbFO_Cashiering.Checked = False
            cbFO_Group.Checked = False
            cbFO_PBX.Checked = False
            cbFO_Reports.Checked = False
            cbFO_Res.Checked = False
            cbFO_RoomRack.Checked = False
            cbFO_Supervisor.Checked = False
            cbFO_Interfaces.Checked = False
            cbFO_Cashiering.Enabled = False
            cbFO_Group.Enabled = False
            cbFO_PBX.Enabled = False
            cbFO_Reports.Enabled = False
            cbFO_RoomRack.Enabled = False
            cbFO_Supervisor.Enabled = False
            cbFO_Interfaces.Enabled = False
        Else
            cbFO_Res.Checked = True
            cbFO_Cashiering.Enabled = True
            cbFO_Reports.Enabled = True
            cbFO_RoomRack.Enabled = True
            cbFO_Supervisor.Enabled = True
            cbFO_Interfaces.Enabled = True
            If Not gbVM_Lite Then
                cbFO_Group.Enabled = True
                cbFO_PBX.Enabled = True
            Else
                cbFO_Group.Enabled = False
                cbFO_PBX.Enabled = False
            End If
        End If
    End Sub

    Private Sub cbHouseKeeping_CheckedChanged(sender As Object, e As EventArgs) Handles cbHouseKeeping.CheckedChanged
        ' Unchecking Housekeeping clears its function boxes. Checking it grants Maid Assign by
        ' default and enables the other Housekeeping boxes.
        If m_bLoading Then Return

        If cbHouseKeeping.Checked = False Then
            cbHK_MaidAssign.Checked = False
            cbHK_LostFound.Checked = False

            cbHK_Reports.Checked = False
            cbHK_RoomStatus.Checked = False
            cbHK_Setup.Checked = False
            cbHK_LostFound.Enabled = False
            cbHK_Reports.Enabled = False
            cbHK_RoomStatus.Enabled = False
            cbHK_Setup.Enabled = False
        Else
            cbHK_MaidAssign.Checked = True
            cbHK_LostFound.Enabled = True
            cbHK_Reports.Enabled = True
            cbHK_RoomStatus.Enabled = True
            cbHK_Setup.Enabled = True
        End If
        ' Processes queued window messages, such as repaints of the boxes just changed, before the
        ' handler returns.
        Application.DoEvents()
    End Sub

    Private Sub cbMaint_CheckedChanged(sender As Object, e As EventArgs) Handles cbMaint.CheckedChanged
        ' Unlike the other area handlers, this one does not return as soon as m_bLoading is set.
        ' Only the uncheck branch requires it to be False, so unchecking cbMaint during a load
        ' changes nothing here.
        If Not m_bLoading AndAlso Not cbMaint.Checked Then
            cbMaint_Preventative.Checked = False
            cbMaint_Reports.Checked = False
            cbMaint_Setup.Checked = False
            cbMaint_Warranty.Checked = False
            cbMaint_WorkOrders.Checked = False
            cbMaint_Preventative.Enabled = False
            cbMaint_Reports.Enabled = False
            cbMaint_Setup.Enabled = False
            cbMaint_Warranty.Enabled = False
            cbMaint_WorkOrders.Enabled = False
        ElseIf cbMaint.Checked Then
            ' While an employee is loaded, Work Orders keeps what was stored; the other functions
            ' are enabled here, as UpdateCheckBoxes does not enable them.
            If Not m_bLoading Then cbMaint_WorkOrders.Checked = True
            cbMaint_Preventative.Enabled = True
            cbMaint_Reports.Enabled = True
            cbMaint_Setup.Enabled = True
            cbMaint_Warranty.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Unchecking Accounting clears its function boxes and disables all but City Ledger. Checking
    ''' it grants City Ledger by default and enables the other three.
    ''' </summary>
    Private Sub cbAccounting_CheckedChanged(sender As Object, e As EventArgs) Handles cbAccounting.CheckedChanged
        If m_bLoading Then Return

        If cbAccounting.Checked = False Then
            cbAcct_CityLedger.Checked = False
            cbAcct_NA.Checked = False
            cbAcct_OwnerSt.Checked = False
            cbAcct_TA.Checked = False
            cbAcct_NA.Enabled = False
            cbAcct_OwnerSt.Enabled = False
            cbAcct_TA.Enabled = False
        Else
            cbAcct_CityLedger.Checked = True
            cbAcct_NA.Enabled = True
            cbAcct_OwnerSt.Enabled = True
            cbAcct_TA.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Unchecking Sales and Marketing clears its function boxes and disables all but Source.
    ''' Checking it grants Source by default and enables the rest.
    ''' </summary>
    Private Sub cbSAM_CheckedChanged(sender As Object, e As EventArgs) Handles cbSAM.CheckedChanged
        If m_bLoading Then Return

        If cbSAM.Checked = False Then
            cbSAM_CityLedger.Checked = False
            cbSAM_GP.Checked = False
            cbSAM_Import.Checked = False
            cbSAM_Marketing.Checked = False
            cbSAM_Reports.Checked = False
            cbSAM_Setup.Checked = False
            cbSAM_Source.Checked = False
            cbSAM_TA.Checked = False
            cbSAM_CityLedger.Enabled = False
            cbSAM_GP.Enabled = False
            cbSAM_Import.Enabled = False
            cbSAM_Marketing.Enabled = False
            cbSAM_Reports.Enabled = False
            cbSAM_Setup.Enabled = False
            cbSAM_TA.Enabled = False
        Else
            cbSAM_Source.Checked = True
            cbSAM_CityLedger.Enabled = True
            cbSAM_GP.Enabled = True
            cbSAM_Import.Enabled = True
            cbSAM_Marketing.Enabled = True
            cbSAM_Reports.Enabled = True
            cbSAM_Setup.Enabled = True
            cbSAM_TA.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Management defaults to Admin when checked. Key Rotation's enabled state follows the same
    ''' employee-1 rule as in UpdateCheckBoxes.
    ''' </summary>
    Private Sub cbMGT_CheckedChanged(sender As Object, e As EventArgs) Handles cbMGT.CheckedChanged
        If m_bLoading Then Return

        If cbMGT.Checked = False Then
            cbMGT_Admin.Checked = False
            cbMGT_Setup.Checked = False
            cbMGT_KeyRotation.Checked = False
            cbMGT_Setup.Enabled = False
            cbMGT_KeyRotation.Enabled = False
        Else
            cbMGT_Admin.Checked = True
            cbMGT_Setup.Enabled = True
            cbMGT_KeyRotation.Enabled = ((m_EmployeeID <> 1) AndAlso (Business.Globals.VM_EmpLogIn.EmployeeID = 1))
        End If
    End Sub

    ''' <summary>
    ''' Revenue Management has no function boxes. Assigning Checked the value it already holds does
    ''' not raise CheckedChanged again, so the handler does not recurse.
    ''' </summary>
    Private Sub cbRevMGT_CheckedChanged(sender As Object, e As EventArgs) Handles cbRevMGT.CheckedChanged
        If m_bLoading Then
            Return
        End If
        If cbRevMGT.Checked = False Then
            cbRevMGT.Checked = False
            cbMGT_KeyRotation.Enabled = False
        Else
            cbRevMGT.Checked = True
            cbRevMGT.Enabled = True
        End If
    End Sub

    Private Sub cbPOS_CheckedChanged(sender As Object, e As EventArgs) Handles cbPOS.CheckedChanged
        If m_bLoading Then Return

    End Sub

#End Region

End Class
