' Lets the user choose which employees are on call in six categories, and saves those choices with
' the SMS "also notify" number. Load fills one DataTable per category from OnCall and binds each
' to its own grid. Any cell edit sets that row's IsDirty column. Close validates every visible
' grid before writing the dirty rows to SecEmployee, while Cancel closes without writing. Option
' Compare Text makes string comparisons in this file, such as strError <> "", case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports BelroVan.Business
Imports BelroVan.Business.Managements.SmsInterface
Imports BelroVan.Container
Imports BelroVan.Shared.Services.Common.EntityFramework.Entities

Public Class frmOnCall

    ''' <summary>
    ''' btnClose_Click shows this text, then a space, then the comma-separated grid label texts that
    ''' ValidateForm returns.
    ''' </summary>
    Public mstr_OnCallGrids_ValidationMessage As String = "At least one user must be selected for On-Call in each category. Currently missing On-Call user for:"
    Private mdtGuestTexts As DataTable
    Private mdtSpecialRequests As DataTable
    Private mdtManagement As DataTable
    Private mdt911 As DataTable
    Private mdtHouseKeeping As DataTable
    Private mdtMaintenance As DataTable
    ''' <summary>
    ''' This stays False unless Load reads the setting as enabled. SaveData checks it to decide
    ''' whether to write the also-notify number.
    ''' </summary>
    Private mbIsGuestTextingEnabled As Boolean = False
    ''' <summary>
    ''' Load replaces a Nothing result with a new default object, so later code can read and set its
    ''' properties without a null check.
    ''' </summary>
    Private moAlsoNotifyNumber As SmsAlsoNotifyNumber

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Globals.Translate.TranslateForm(Me)

    End Sub

    Private Sub frmOnCall_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' All six tables must be loaded before SetupGrids, which binds each grid to its table
        ' field.
        mdtGuestTexts = OnCall.GetGuestTexts
        mdtSpecialRequests = OnCall.GetSpecialRequests
        mdtManagement = OnCall.GetManagement
        mdt911 = OnCall.Get911
        mdtHouseKeeping = OnCall.GetHouseKeeping
        mdtMaintenance = OnCall.GetMaintenance
        SetupGrids()

        FormsHelper.WithDependency(Of SmsCommunicationSettingsAction)(
            Sub(smsAction)
                mbIsGuestTextingEnabled = smsAction.AllowGuestTextRequests()
                ' The fallback object keeps the checkbox and textbox lines below from
                ' dereferencing Nothing when no number is stored.
                moAlsoNotifyNumber = If(smsAction.GetSmsAlsoNotifyNumber(), New SmsAlsoNotifyNumber())
                Return
            End Sub)

        ' ValidateForm passes each grid's Visible flag as IsVisible. Hiding the guest grid
        ' therefore also drops it from validation.
        grdGuestTexts.Visible = mbIsGuestTextingEnabled
        lblGuestSoon.Visible = Not grdGuestTexts.Visible

        chkNotifyPhoneNumber.Checked = moAlsoNotifyNumber.IsAlsoNotifyEnabled
        txtNotifyPhoneNumber.Text = moAlsoNotifyNumber.AlsoNotifyNumber

        chkNotifyPhoneNumber.Visible = grdGuestTexts.Visible
        txtNotifyPhoneNumber.Visible = grdGuestTexts.Visible

        ' When no PBX is configured, the 911 grid is hidden, so ValidateGrid skips its on-call
        ' requirement.
        grd911.Visible = Globals.LicenseKey.IsPBXConfigured

    End Sub

    ''' <summary>
    ''' The table must have EmployeeID, IsDirty, Name and OnCall columns, or the Columns.Item
    ''' lookups fail. A Nothing table leaves the grid cleared and unbound.
    ''' </summary>
    Private Sub SetupGrid(ByVal grid As DataGridView, ByVal dt As DataTable)

        With grid
            .ColumnHeadersDefaultCellStyle.BackColor = Utility.GridHeaderBkgrColor
            .ColumnHeadersDefaultCellStyle.ForeColor = Utility.GridHeaderTextColor
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .BackColor = Utility.GridCellBkgrColor
            .ForeColor = Utility.GridTextColor
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            .AllowUserToAddRows = False
            .RowHeadersVisible = False
            ' Existing columns are removed before binding, so the grid's columns come only from
            ' the new table.
            .Columns.Clear()
            .DataSource = dt
            If Not dt Is Nothing Then
                .Columns.Item("EmployeeID").Visible = False
                .Columns.Item("IsDirty").Visible = False
                .Columns.Item("Name").HeaderText = "Name"
                .Columns.Item("OnCall").HeaderText = "Enable Texts"
                .Columns.Item("Name").Width = 210
                .Columns.Item("OnCall").Width = 120
            End If
        End With

    End Sub

    Private Sub SetupGrids()

        SetupGrid(Me.grdGuestTexts, Me.mdtGuestTexts)
        SetupGrid(Me.grdSpecialRequests, Me.mdtSpecialRequests)
        SetupGrid(Me.grdManagement, Me.mdtManagement)
        SetupGrid(Me.grd911, Me.mdt911)
        SetupGrid(Me.grdHouseKeeping, Me.mdtHouseKeeping)
        SetupGrid(Me.grdMaintenance, Me.mdtMaintenance)

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Dim strTest As String = ""

        strTest = ValidateForm()
        If strTest.Length > 0 Then
            MsgBox(mstr_OnCallGrids_ValidationMessage & " " & strTest)
            Exit Sub
        End If

        SaveData()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Errors build up in grid order, and each label after the first gets a leading comma. Example:
    ''' if only Management and Maintenance lack an on-call row, the result is "&lt;Management
    ''' label&gt;, &lt;Maintenance label&gt;".
    ''' </summary>
    Private Function ValidateForm() As String

        Dim strError As String = ""

        strError = ValidateGrid(Me.mdtGuestTexts, Me.lblGuestTexts, False, Me.grdGuestTexts.Visible)
        ' A visible guest grid with no on-call user is accepted when the also-notify box is
        ' checked and a number is entered.
        If Me.grdGuestTexts.Visible AndAlso strError <> "" AndAlso chkNotifyPhoneNumber.Checked AndAlso txtNotifyPhoneNumber.Text <> "" Then
            strError = ""
        End If
        strError = strError & ValidateGrid(Me.mdtSpecialRequests, Me.lblSpecialRequests, (strError.Length > 0), Me.grdSpecialRequests.Visible)
        strError = strError & ValidateGrid(Me.mdtManagement, Me.lblManagement, (strError.Length > 0), Me.grdManagement.Visible)
        strError = strError & ValidateGrid(Me.mdt911, Me.lbl911, (strError.Length > 0), Me.grd911.Visible)
        strError = strError & ValidateGrid(Me.mdtHouseKeeping, Me.lblHouseKeeping, (strError.Length > 0), Me.grdHouseKeeping.Visible)
        strError = strError & ValidateGrid(Me.mdtMaintenance, Me.lblMaintenance, (strError.Length > 0), Me.grdMaintenance.Visible)

        Return strError

    End Function

    ''' <summary>
    ''' Returns an empty string for a hidden grid, a Nothing table or a table with no rows.
    ''' Otherwise it returns the label text, with an optional comma prefix, when no row has OnCall
    ''' true.
    ''' </summary>
    Private Function ValidateGrid(ByVal dt As DataTable, ByVal lbl As Label, Optional ByVal AddComma As Boolean = False, Optional ByVal IsVisible As Boolean = True) As String

        Dim bOnCall As Boolean = False
        Dim strError As String = ""

        If Not IsVisible Then Return strError

        If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
            For Each dr As DataRow In dt.Rows
                ' The loop stops at the first on-call row, because one is enough to pass.
                If CBool(dr.Item("OnCall")) Then
                    bOnCall = True
                    Exit For
                End If
            Next
            If Not bOnCall Then
                strError = If(AddComma, ", ", "") & lbl.Text
            End If
        End If

        Return strError

    End Function

    ''' <summary>
    ''' Each table is written independently; the also-notify number is written only when guest
    ''' texting is enabled.
    ''' </summary>
    Private Sub SaveData()

        UpdateByRow(Me.mdtGuestTexts)
        UpdateByRow(Me.mdtSpecialRequests)
        UpdateByRow(Me.mdtManagement)
        UpdateByRow(Me.mdt911)
        UpdateByRow(Me.mdtHouseKeeping)
        UpdateByRow(Me.mdtMaintenance)

        If mbIsGuestTextingEnabled Then
            moAlsoNotifyNumber.IsAlsoNotifyEnabled = chkNotifyPhoneNumber.Checked
            moAlsoNotifyNumber.AlsoNotifyNumber = txtNotifyPhoneNumber.Text
            FormsHelper.WithDependency(Of SmsCommunicationSettingsAction)(
                Sub(smsAction)
                    smsAction.UpdateSmsAlsoNotifyNumber(moAlsoNotifyNumber)
                End Sub)
        End If
    End Sub
    ''' <summary>
    ''' Only rows flagged IsDirty are written. The target column comes from the table name, so a
    ''' table named Management updates ONCALL_Management. When OnCall holds a Boolean, CInt gives -1
    ''' for True and 0 for False.
    ''' </summary>
    Private Sub UpdateByRow(ByVal dt As DataTable)

        Dim strSQL As String = ""

        If dt Is Nothing Then Exit Sub
        If dt.Rows.Count > 0 Then
            For Each dr As DataRow In dt.Rows
                If CBool(dr.Item("IsDirty")) Then
                    strSQL = "Update SecEmployee Set ONCALL_" & dt.TableName & " = " & CInt(dr.Item("OnCall")) & " Where EmployeeID = " & CStr(dr.Item("EmployeeID"))
                    Globals.SQLServer.ExecSQL(strSQL)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' The tables are only in memory, so edits made before Cancel are never written.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' One handler serves both buttons through Handles, and its partner below restores white on
    ''' leave.
    ''' </summary>
    Private Sub btnClose_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.MouseEnter, btnCancel.MouseEnter

        Dim btn As Button = CType(sender, Button)
        btn.ForeColor = Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(25, Byte), Integer))

    End Sub

    Private Sub btnClose_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.MouseLeave, btnCancel.MouseLeave

        Dim btn As Button = CType(sender, Button)
        btn.ForeColor = Color.White

    End Sub

    Private Sub grdSpecialRequests_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdSpecialRequests.CellValueChanged, grdManagement.CellValueChanged, grd911.CellValueChanged, grdHouseKeeping.CellValueChanged, grdMaintenance.CellValueChanged, grdGuestTexts.CellValueChanged

        ' Header cells raise this event with RowIndex -1, which has no data row to mark.
        If e.RowIndex < 0 Then Exit Sub
        ' Any edit in the row marks it dirty, which is the only way UpdateByRow will save it. A row
        ' already marked is left alone: setting the flag raises this event again under Mono.
        If Not True.Equals(CType(sender, DataGridView).Rows(e.RowIndex).Cells("IsDirty").Value) Then CType(sender, DataGridView).Rows(e.RowIndex).Cells("IsDirty").Value = True

    End Sub

End Class
