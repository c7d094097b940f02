' Lets a user open a maintenance work order that takes a room out of service, or complete the open
' work order that puts it back in service, depending on the mode set before the form loads. The
' caller sets WorkOrderMode, RoomID and RoomNo first, because the Load handler reads them to
' choose a layout and to query dtMaintWorkOrder. In out-of-service mode the table starts as an
' empty target for a new row. In back-in-service mode its first row is the open order covering the
' audit date. pbSaveWO_Click validates through ValidateAdd and ValidateAvailability, which report
' through the shared mValidateAdd flag, then saves with Tables.Update. It then blocks or unblocks
' the room, adjusts availability usage and sends room status messages through SendPSPECIFIC.
Option Compare Text
Imports System.ComponentModel
Imports BelroVan.Business
Public Class frmFroRooWorOrd

    ''' <summary>
    ''' Message texts used as MsgBox bodies, MsgBox titles and parts of the form caption. Because
    ''' they are public fields, any code holding the form can overwrite them before they are shown.
    ''' </summary>
    Public m_sMsg_40_Back_in_service_date_can_not_be_blank As String = "'Back in service date' can not be blank."
    Public m_sMsg_25_Can_not_create_work_order As String = "Can not create work order"
    Public m_sMsg_38_Assigned_to_employee_can_not_be_blank As String = "Assigned to employee can not be blank."
    Public m_sMsg_34_Maintenance_item_can_not_be_blank As String = "Maintenance item can not be blank."
    Public m_sMsg_78_Back_in_service_date_must_be_greater_ As String = "'Back in service date' must be greater than or equal to 'out of service date'."
    Public m_sMsg_36_Duplicate_or_Overlapping_Work_Order As String = "Duplicate or Overlapping Work Order!"
    Public m_sMsg_23_Room_is_already_blocked As String = "Room is already blocked"
    Public m_sMsg_18_Room_type_oversold As String = "Room type oversold"
    Public m_sMsg_18_Only_dates_allowed As String = "Only dates allowed"
    Public m_sMsg_6_Room_N As String = "Room #"
    Public m_sMsg_23_Set_Room_Out_Of_Service As String = "Set Room Out Of Service"
    Public m_sMsg_24_Set_Room_Back_In_Service As String = "Set Room Back In Service"
    Public m_sMsg_13_TW_Send_Error As String = "TW Send Error"
    Public m_sMsg_13_EX_Send_Error As String = "EX Send Error"
    Public m_sMsg_13_SY_Send_Error As String = "SY Send Error"
    Public m_sMsg_10_Send_Error As String = "Send Error"

    ''' <summary>
    ''' With default enum numbering, SetOutOfService is 0 and SetBackInService is 1. These are the
    ''' integers a caller passes to WorkOrderMode. Any other value matches no Case in the Load
    ''' handler, so no group is shown and dtMaintWorkOrder stays Nothing.
    ''' </summary>
    Private Enum WO_Mode
        SetOutOfService
        SetBackInService
    End Enum

    ''' <summary>
    ''' Shared by the Load handler, PopulateWO and pbSaveWO_Click. In out-of-service mode
    ''' pbSaveWO_Click adds a new row to it. In back-in-service mode it edits Rows(0).
    ''' </summary>
    Dim dtMaintWorkOrder As DataTable
    ''' <summary>
    ''' Combo lists built by BuildComboArray. The Load handler and SetupCBO insert an extra entry
    ''' with ID -1 at index 0 of each one.
    ''' </summary>
    Dim marrMaintItem As ArrayList
    Dim marrAssignedTo As ArrayList
    Dim marrCompletedBy As ArrayList
    Dim miResID As Integer
    Dim miResSubFolioID As Integer
    ''' <summary>
    ''' Set through RoomID and used in the work order query, the duplicate and availability checks,
    ''' blocking and unblocking, and room type lookups.
    ''' </summary>
    Dim miRoomID As Integer
    ''' <summary>
    ''' Set through RoomNo and used in the caption, the maintenance SMS and InsertOwnerDetail.
    ''' </summary>
    Dim msRoomNo As String
    Dim miMode As WO_Mode
    ''' <summary>
    ''' Captured once when the form is created. It supplies the default out-of-service date, the
    ''' reported and completed dates, and the date filter for the open work order. The SMS check and
    ''' SendPSPECIFIC read Utility.AccountingTimeStamp again instead of using this value.
    ''' </summary>
    Dim mAuditDate As Date = Utility.AccountingTimeStamp
    ''' <summary>
    ''' Result of the two validation steps. ValidateAdd resets it to True and ValidateAvailability
    ''' only ever clears it, so ValidateAdd must run first or a failure from an earlier save attempt
    ''' would carry over.
    ''' </summary>
    Dim mValidateAdd As Boolean = True

    ''' <summary>
    ''' Must be set before the form loads, since the Load handler selects on miMode. Pass 0 for out
    ''' of service or 1 for back in service.
    ''' </summary>
    Public Property WorkOrderMode() As Integer
        Get
        End Get
        Set(ByVal Value As Integer)
            miMode = Value
        End Set
    End Property
    Public Property RoomNo() As String
        Get
        End Get
        Set(ByVal Value As String)
            msRoomNo = Value
        End Set
    End Property
    Public Property RoomID() As Integer
        Get
        End Get
        Set(ByVal Value As Integer)
            miRoomID = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs the checks in a fixed order: back-in date present, assigned employee present,
    ''' maintenance item present, then date order. It stops at the first failure, shows one message
    ''' and focuses the control at fault. The combos are tested by Text, so picking the blank ID -1
    ''' entry counts as missing.
    ''' </summary>
    Private Sub ValidateAdd()

        mValidateAdd = True

        If txtBackInServiceDate.Text = "" Then
            MsgBox(m_sMsg_40_Back_in_service_date_can_not_be_blank, , m_sMsg_25_Can_not_create_work_order)
            mValidateAdd = False
            txtBackInServiceDate.Focus()
            Exit Sub
        End If

        If cboAssignedTo.Text = "" Then
            MsgBox(m_sMsg_38_Assigned_to_employee_can_not_be_blank, , m_sMsg_25_Can_not_create_work_order)
            mValidateAdd = False
            cboAssignedTo.Focus()
            Exit Sub
        End If

        If cboMaintItem.Text = "" Then
            MsgBox(m_sMsg_34_Maintenance_item_can_not_be_blank, , m_sMsg_25_Can_not_create_work_order)
            mValidateAdd = False
            cboMaintItem.Focus()
            Exit Sub
        End If

        ' Equal dates pass. A back-in date one day before the out-of-service date fails. Both
        ' texts go through CDate, so the out-of-service box must also hold a parseable date.
        If CDate(txtBackInServiceDate.Text) < CDate(txtOutOfServiceDate.Text) Then
            MsgBox(m_sMsg_78_Back_in_service_date_must_be_greater_, , m_sMsg_25_Can_not_create_work_order)
            mValidateAdd = False
            txtBackInServiceDate.Focus()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Availability checks that run only after ValidateAdd has passed. A same-day order skips them
    ''' all, matching pbSaveWO_Click, which neither blocks the room nor changes usage when the two
    ''' dates are equal.
    ''' </summary>
    Private Sub ValidateAvailability()

        Dim arrAvail As ArrayList

        If CDate(txtOutOfServiceDate.Text) = CDate(txtBackInServiceDate.Text) Then
            Exit Sub
        End If

        ' The room's date span is checked against existing work orders. A True result ends
        ' validation before availability is looked up.
        If Business.Maintenance.IsDupWorkOrder(miRoomID, CDate(txtOutOfServiceDate.Text), CDate(txtBackInServiceDate.Text), 0) = True Then
            MsgBox(m_sMsg_36_Duplicate_or_Overlapping_Work_Order, , m_sMsg_25_Can_not_create_work_order)
            mValidateAdd = False
            Exit Sub
        End If

        ' Only element 0 of the returned list is read. Values other than 1 and 2 leave
        ' mValidateAdd unchanged, so the save goes ahead.
        arrAvail = Business.Maintenance.GetRoomAvailability(miRoomID, CDate(txtOutOfServiceDate.Text), CDate(txtBackInServiceDate.Text))

        If arrAvail(0) = 2 Then 'Room is already blocked
            MsgBox(m_sMsg_23_Room_is_already_blocked, , m_sMsg_25_Can_not_create_work_order)
            mValidateAdd = False
        End If

        If arrAvail(0) = 1 Then  'Room type oversold
            MsgBox(m_sMsg_18_Room_type_oversold, , m_sMsg_25_Can_not_create_work_order)
            mValidateAdd = False
        End If

    End Sub

    ''' <summary>
    ''' Non-empty text must convert with Convert.ToDateTime. On failure, setting e.Cancel keeps
    ''' focus in the box until the text is fixed or cleared. Empty text passes here and is caught
    ''' later by ValidateAdd. Tmp is only used to force the conversion.
    ''' </summary>
    Private Sub txtBackInServiceDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtBackInServiceDate.Validating

        Dim Tmp As Date

        Try

            If Not (txtBackInServiceDate.Text = "") Then Tmp = Convert.ToDateTime(txtBackInServiceDate.Text)

        Catch ex As Exception

            e.Cancel = True
            MsgBox(m_sMsg_18_Only_dates_allowed)

        End Try
    End Sub

    ''' <summary>
    ''' Toggles the calendar. When the calendar opens, it is seeded from the back-in text if that
    ''' parses; otherwise the text is cleared and the calendar keeps its current date. An empty box
    ''' seeds it with the accounting timestamp. Any other error is swallowed by the outer Catch.
    ''' </summary>
    Private Sub pbCalEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCalEnd.Click
        Try
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                If Trim(txtBackInServiceDate.Text).Length > 0 Then
                    Try
                        Cal1.SetDate(CDate(Trim(txtBackInServiceDate.Text)))
                    Catch ex As Exception
                        txtBackInServiceDate.Text = ""
                    End Try
                Else
                    Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp)
                End If
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Wired to DateSelected, not DateChanged, so only an actual pick writes the text. The Finally
    ''' block hides and disables the calendar even if writing the text fails.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            txtBackInServiceDate.Text = e.Start.ToShortDateString()
        Catch ex As Exception
        Finally
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Each button has a MouseEnter/MouseLeave pair that swaps between the "_B" image on hover and
    ''' the "_G" image when the pointer leaves.
    ''' </summary>
    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter

        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")

    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave

        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")

    End Sub

    Private Sub pbCompleteWO_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCompleteWO.MouseEnter

        pbCompleteWO.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCompleteWO_B")

    End Sub

    Private Sub pbCompleteWO_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCompleteWO.MouseLeave

        pbCompleteWO.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCompleteWO_G")

    End Sub

    Private Sub pbSaveWO_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSaveWO.MouseEnter

        pbSaveWO.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSaveWO_B")

    End Sub

    Private Sub pbSaveWO_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSaveWO.MouseLeave

        pbSaveWO.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSaveWO_G")

    End Sub

    ''' <summary>
    ''' Closes without saving. All writes happen in pbSaveWO_Click, so nothing has been changed by
    ''' this point.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

#Region "Send 2Way Stuff"
    Enum eCmdType
        PCLOSE
        POPEN
        POVERALL
        PSPECIFIC
        PGUARANTEE
        PRATE
        PSTATUS
    End Enum

#End Region


    ''' <summary>
    ''' The total is recomputed only when focus leaves the misc cost box. The Decimal is written as
    ''' plain text without the currency symbol. For example, "$10", "5" and "$2.50" give 17.5,
    ''' assuming the currency symbol is "$".
    ''' </summary>
    Private Sub txtMiscCost_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMiscCost.Leave

        Dim Tot As Decimal

        Tot = CurrencyToDecimal(txtLaborCost.Text) + CurrencyToDecimal(txtMaterialCost.Text) + CurrencyToDecimal(txtMiscCost.Text)
        txtTotalCost.Text = Tot

    End Sub

    ''' <summary>
    ''' Strips a leading currency symbol and converts the rest to Decimal. CDec throws on empty or
    ''' non-numeric text, so blank cost boxes raise an exception in txtMiscCost_Leave.
    ''' </summary>
    Private Function CurrencyToDecimal(ByVal sValue As String) As Decimal

        Dim i As Integer
        Dim sTmp As String

        sTmp = Trim(sValue)
        ' InStr is 1-based, compares case-insensitively here and returns 0 when the symbol is
        ' absent. For "$12.50" with symbol "$" it returns 1 and Mid from position 2 gives "12.50".
        ' For "12.50" it returns 0 and Mid from position 1 keeps the whole trimmed text.
        i = InStr(sTmp, VM_Format.CurrSymb(False), CompareMethod.Text)

        If i <> -1 Then
            sTmp = Mid(sTmp, i + 1)
        Else
            sTmp = sValue
        End If

        CurrencyToDecimal = CDec(sTmp)

    End Function

    ''' <summary>
    ''' Translates the form first, then builds the layout for the chosen mode. Any failure is
    ''' rethrown as a new Exception that carries only the original message.
    ''' </summary>
    Private Sub frmFroRooWorOrd_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        Try

            Select Case miMode

                Case WO_Mode.SetOutOfService

                    ' This filter matches only a work order whose ID is -1. The table is used for
                    ' its columns, and pbSaveWO_Click adds the new row to it.
                    dtMaintWorkOrder = Data.DataGlobals.Tables.MaintWorkOrder(" Where MaintWorkOrderID =  -1 ")
                    SetupCBO()
                    grpNewWO.Visible = True
                    grpNewWO.BringToFront()
                    Me.Text = (m_sMsg_6_Room_N) & msRoomNo & "  " & m_sMsg_23_Set_Room_Out_Of_Service
                    txtOutOfServiceDate.Text = mAuditDate.ToShortDateString
                    ' Defaults the back-in date to the day after the audit date. Taking .Date
                    ' first drops the time, so a new order starts as a one-day block.
                    txtBackInServiceDate.Text = (DateAdd(DateInterval.Day, 1, mAuditDate.Date)).ToShortDateString
                    cboAssignedTo.Focus()

                Case WO_Mode.SetBackInService

                    ' Selects open orders only: no completed date or employee, this room, the
                    ' audit date within the span, and out-of-service strictly before back-in.
                    ' Same-day orders are therefore never loaded here. PopulateWO reads Rows(0),
                    ' so if nothing matches, the resulting error surfaces through the Catch below,
                    ' and if several rows match only the first is used.
                    dtMaintWorkOrder = Data.DataGlobals.Tables.MaintWorkOrder(" WHERE " & _
                    " (CompletedDate IS NULL) AND (CompletedByID IS NULL) AND (RoomID =" & miRoomID & _
                    ") AND ('" & VM_Date.ToSql(mAuditDate) & "' BETWEEN OutOfServiceDate AND BackInServiceDate) AND (OutOfServiceDate < BackInServiceDate)")

                    marrCompletedBy = Utility.BuildComboArray("SecEmployee", "LastName", "EmployeeID", "EmployeeID", "", "StatusActive=1", "", True)

                    ' The blank entry here is a single space, unlike the empty strings used in
                    ' SetupCBO, and it has ID -1.
                    marrCompletedBy.Insert(0, New ComboArray(" ", -1))
                    cboCompletedBy.DataSource = marrCompletedBy
                    cboCompletedBy.DisplayMember = "Description"
                    cboCompletedBy.ValueMember = "ID"
                    AddHandler cboCompletedBy.KeyDown, AddressOf Utility.ComboKeyDown

                    ' Must run after cboCompletedBy is bound, because it sets that combo's
                    ' SelectedValue.
                    PopulateWO()
                    grpCompleted.Visible = True
                    grpCompleted.BringToFront()
                    Me.Text = (m_sMsg_6_Room_N) & msRoomNo & "  " & m_sMsg_24_Set_Room_Back_In_Service
                    ' These lines run after PopulateWO on purpose. They replace the loaded
                    ' completion date with the audit date and 12-hour time, and preselect the
                    ' logged-in employee as the one completing the order.
                    txtDateCompleted.Text = (mAuditDate.ToShortDateString) & " " & Format(mAuditDate, "hh:mm tt")
                    cboCompletedBy.SelectedValue = VM_EmpLogIn.EmployeeID
                    cboCompletedBy.Focus()

            End Select

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Copies Rows(0) of dtMaintWorkOrder into the controls. Each nullable column is tested against
    ''' DBNull before conversion, so a null detail, completion date or employee gives an empty box
    ''' or the -1 combo entry. Each non-null cost is shown with the currency symbol in front and
    ''' added to txtTotalCost, which starts at 0. A null cost shows "0" and adds nothing to the
    ''' total.
    ''' </summary>
    Private Sub PopulateWO()

        cboAssignedTo.SelectedValue = dtMaintWorkOrder.Rows(0).Item("AssignedToID")
        cboMaintItem.SelectedValue = dtMaintWorkOrder.Rows(0).Item("MaintItemID")
        txtOutOfServiceDate.Text = CDate(dtMaintWorkOrder.Rows(0).Item("OutOfServiceDate")).ToShortDateString
        txtBackInServiceDate.Text = CDate(dtMaintWorkOrder.Rows(0).Item("BackInServiceDate")).ToShortDateString

        If dtMaintWorkOrder.Rows(0).Item("WorkOrderDetail") Is System.DBNull.Value Then
            txtWorkOrderDetail.Text = Nothing
        Else
            txtWorkOrderDetail.Text = dtMaintWorkOrder.Rows(0).Item("WorkOrderDetail")
        End If

        txtDateReported.Text = CDate(dtMaintWorkOrder.Rows(0).Item("ReportedDate")).ToShortDateString

        ' Shows whatever GetEmployeeLogin returns for the reporting employee's ID, not the ID
        ' itself.
        txtReportedBy.Text = Business.Maintenance.GetEmployeeLogin(dtMaintWorkOrder.Rows(0).Item("ReportedByID"))

        If dtMaintWorkOrder.Rows(0).Item("CompletedDate") Is System.DBNull.Value Then
            txtDateCompleted.Text = Nothing
        Else
            txtDateCompleted.Text = CDate(dtMaintWorkOrder.Rows(0).Item("CompletedDate")).ToShortDateString
        End If

        If dtMaintWorkOrder.Rows(0).Item("CompletedByID") Is System.DBNull.Value Then
            cboCompletedBy.SelectedValue = -1
        Else
            cboCompletedBy.SelectedValue = CInt(dtMaintWorkOrder.Rows(0).Item("CompletedByID"))
        End If

        txtTotalCost.Text = 0

        If dtMaintWorkOrder.Rows(0).Item("MaterialCost") Is System.DBNull.Value Then
            txtMaterialCost.Text = "0"
        Else
            txtMaterialCost.Text = VM_Format.CurrSymb(False) & CDec(dtMaintWorkOrder.Rows(0).Item("MaterialCost")).ToString
            txtTotalCost.Text = VM_Format.CurrSymb(False) & (CDec(txtTotalCost.Text) + CDec(txtMaterialCost.Text))
        End If

        If dtMaintWorkOrder.Rows(0).Item("LaborCost") Is System.DBNull.Value Then
            txtLaborCost.Text = "0"
        Else
            txtLaborCost.Text = VM_Format.CurrSymb(False) & CDec(dtMaintWorkOrder.Rows(0).Item("LaborCost")).ToString
            txtTotalCost.Text = VM_Format.CurrSymb(False) & (CDec(txtTotalCost.Text) + CDec(txtLaborCost.Text))
        End If

        If dtMaintWorkOrder.Rows(0).Item("MiscCost") Is System.DBNull.Value Then
            txtMiscCost.Text = "0"
        Else
            txtMiscCost.Text = VM_Format.CurrSymb(False) & CDec(dtMaintWorkOrder.Rows(0).Item("MiscCost")).ToString
            txtTotalCost.Text = VM_Format.CurrSymb(False) & (CDec(txtTotalCost.Text) + CDec(txtMiscCost.Text))
        End If

    End Sub

    ''' <summary>
    ''' Called only in out-of-service mode. It binds both combos to ID and Description and puts an
    ''' empty entry with ID -1 first, so each combo can show blank text that ValidateAdd rejects.
    ''' </summary>
    Private Sub SetupCBO()

        marrMaintItem = Utility.BuildComboArray("MaintItem", "Description", "MaintItemID", "", "", "", "", True)
        marrMaintItem.Insert(0, New ComboArray("", -1))
        cboMaintItem.DataSource = marrMaintItem
        cboMaintItem.DisplayMember = "Description"
        cboMaintItem.ValueMember = "ID"
        AddHandler cboMaintItem.KeyDown, AddressOf Utility.ComboKeyDown

        ' The assigned-to list is limited to active employees whose DeptID is 5.
        marrAssignedTo = Utility.BuildComboArray("SecEmployee", "LastName", "EmployeeID", "EmployeeID", "", "DeptID = 5" & " And StatusActive = 1", "", True)
        marrAssignedTo.Insert(0, New ComboArray("", -1))
        cboAssignedTo.DataSource = marrAssignedTo
        cboAssignedTo.DisplayMember = "Description"
        cboAssignedTo.ValueMember = "ID"
        AddHandler cboAssignedTo.KeyDown, AddressOf Utility.ComboKeyDown

    End Sub

    ''' <summary>
    ''' In both modes the date order is checked first, but only when back-in text is present.
    ''' Out-of-service mode then validates, inserts and saves a new row, may send the SMS, and for
    ''' multi-day spans blocks the room, decrements usage and sends status. Back-in-service mode
    ''' stores the costs and completion, then for multi-day spans records owner detail, may mark the
    ''' room dirty, unblocks it, increments usage and sends status. A failed validation exits early
    ''' and leaves the form open; otherwise the form closes.
    ''' </summary>
    Private Sub pbSaveWO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSaveWO.Click

        Dim dBackInServiceDate As Date
        Dim dOutOfServiceDate As Date
        Dim drNew As DataRow

        If txtBackInServiceDate.Text <> "" Then
            dBackInServiceDate = CDate(txtBackInServiceDate.Text)
            dOutOfServiceDate = CDate(txtOutOfServiceDate.Text)

            If dBackInServiceDate < dOutOfServiceDate Then 'back in service date must be greater than or equal to out of service date
                MsgBox(m_sMsg_78_Back_in_service_date_must_be_greater_, , m_sMsg_25_Can_not_create_work_order)
                Exit Sub
            End If
        End If

        Select Case miMode

            Case WO_Mode.SetOutOfService

                ValidateAdd()
                If mValidateAdd = False Then
                    Exit Sub
                End If

                ' Runs only after ValidateAdd succeeds, since it converts both date texts with
                ' CDate.
                ValidateAvailability()

                If mValidateAdd = False Then
                    Exit Sub
                End If

                drNew = dtMaintWorkOrder.NewRow

                drNew.Item("RoomID") = miRoomID
                ' Room-based orders leave the common area code null.
                drNew.Item("CommonAreaCodeID") = System.DBNull.Value
                drNew.Item("MaintItemID") = cboMaintItem.SelectedValue
                ' The column names differ in case from the query ("OutofServiceDate" versus
                ' "OutOfServiceDate"). DataTable name lookup falls back to a case-insensitive
                ' match when the name is unique.
                drNew.Item("OutofServiceDate") = CDate(txtOutOfServiceDate.Text)
                drNew.Item("BackinServiceDate") = CDate(txtBackInServiceDate.Text)
                drNew.Item("AssignedToID") = cboAssignedTo.SelectedValue
                drNew.Item("WorkOrderDetail") = txtWorkOrderDetail.Text
                drNew.Item("ReportedDate") = mAuditDate
                drNew.Item("ReportedByID") = VM_EmpLogIn.EmployeeID

                ' The row is added and saved before any blocking or messaging, so the order exists
                ' even if a later step throws.
                dtMaintWorkOrder.Rows.Add(drNew)
                Tables.Update(dtMaintWorkOrder)

                ' Compares with a fresh accounting date rather than mAuditDate. The SMS goes out
                ' only when the room leaves service today.
                If CDate(txtOutOfServiceDate.Text) = Utility.AccountingTimeStamp.Date Then
                    Utility.Send_SMS_Maintenance(msRoomNo, CDate(txtBackInServiceDate.Text), txtWorkOrderDetail.Text)
                End If

                ' A same-day order is recorded but never blocks the room. This keeps it consistent
                ' with ValidateAvailability, which skips its checks for the same case.
                If CDate(txtOutOfServiceDate.Text) <> CDate(txtBackInServiceDate.Text) Then

                    Business.Maintenance.BlockRoom(miRoomID, CDate(txtOutOfServiceDate.Text), CDate(txtBackInServiceDate.Text))

                    ' Decrements usage for the room's type over the span. The back-in-service
                    ' branch increments it over the same span read from the same row.
                    Business.Maintenance.UpdateAvailUsage(Business.Maintenance.GetRoomType(miRoomID), CDate(txtOutOfServiceDate.Text), CDate(txtBackInServiceDate.Text), VM_UpdateUsageType.Decr)

                    SendPSPECIFIC(drNew)

                End If

            Case WO_Mode.SetBackInService

                ' A non-numeric material or labor cost is stored as 0. A non-numeric misc cost
                ' leaves the column as loaded.
                If IsNumeric(txtMaterialCost.Text) = True Then
                    dtMaintWorkOrder.Rows(0).Item("MaterialCost") = CDec(txtMaterialCost.Text)
                Else
                    dtMaintWorkOrder.Rows(0).Item("MaterialCost") = 0
                End If

                If IsNumeric(txtLaborCost.Text) = True Then
                    dtMaintWorkOrder.Rows(0).Item("LaborCost") = CDec(txtLaborCost.Text)
                Else
                    dtMaintWorkOrder.Rows(0).Item("LaborCost") = 0
                End If

                If IsNumeric(txtMiscCost.Text) = True Then
                    dtMaintWorkOrder.Rows(0).Item("MiscCost") = CDec(txtMiscCost.Text)
                End If

                ' Uses the audit date captured when the form was created, not the date and time
                ' shown in txtDateCompleted.
                dtMaintWorkOrder.Rows(0).Item("CompletedDate") = mAuditDate
                ' If the blank entry is selected, the value stored is -1.
                dtMaintWorkOrder.Rows(0).Item("CompletedByID") = cboCompletedBy.SelectedValue

                Tables.Update(dtMaintWorkOrder)

                ' Only multi-day orders were blocked and counted against usage, so only they are
                ' unblocked and counted back here.
                If CDate(txtOutOfServiceDate.Text) <> CDate(txtBackInServiceDate.Text) Then

                    ' Passes the room number, the saved work order ID and 0.
                    Business.Maintenance.InsertOwnerDetail(msRoomNo, dtMaintWorkOrder.Rows(0).Item("MaintWorkOrderID"), 0)

                    ' Both comparisons are strict. The room is marked dirty only when the audit
                    ' date falls after the out-of-service day and before the back-in day, not on
                    ' either boundary.
                    If (mAuditDate.Date > CDate(txtOutOfServiceDate.Text)) And (mAuditDate.Date < CDate(txtBackInServiceDate.Text)) Then
                        HSKP.HSKPUpdateCleanStatus(miRoomID, HSKP.eCleanStatus.Dirty)
                    End If

                    Business.Maintenance.UnblockRoom(miRoomID, CDate(txtOutOfServiceDate.Text), CDate(txtBackInServiceDate.Text))

                    Business.Maintenance.UpdateAvailUsage(Business.Maintenance.GetRoomType(miRoomID), CDate(txtOutOfServiceDate.Text), CDate(txtBackInServiceDate.Text), VM_UpdateUsageType.Incr)

                    If (CDate(txtBackInServiceDate.Text) <> CDate(txtOutOfServiceDate.Text)) Then
                        SendPSPECIFIC(dtMaintWorkOrder.Rows(0))
                    End If

                End If

        End Select

        Me.Close()

    End Sub

    ''' <summary>
    ''' Sends the blocked date range to each channel whose licence flag is on. Every enabled flag
    ''' sends a ROOM_STATUS message and then a GRPLINK_STATUS message through its own DeviceServer
    ''' method, except one flag that sends only GRPLINK_STATUS. A failed send shows a critical
    ''' message and the remaining sends still run. The room type is fetched again in every block,
    ''' but the result does not change within one call.
    ''' </summary>
    Private Sub SendPSPECIFIC(ByRef dr As DataRow)

        Dim sCmd As String
        Dim dAuditDate As Date
        Dim dCurrentDate As Date
        Dim dBackInService As Date
        Dim dOutOfService As Date

        Dim iRoomType As Integer

        ' ToShortDateString turns the timestamp into text, which is then converted back to Date.
        ' This leaves midnight of the accounting day.
        dAuditDate = Utility.AccountingTimeStamp.ToShortDateString
        dCurrentDate = dAuditDate
        dOutOfService = dr.Item("OutofServiceDate")
        ' The range sent ends one day before the back-in date. An order out on day D and back on
        ' day D+3 sends D through D+2.
        dBackInService = CDate(dr.Item("BackinServiceDate")).AddDays(-1)

        ' Nothing is sent when the whole range lies in the past. For example, completing an order
        ' whose back-in date is today gives a last day of yesterday, which is before today.
        If dBackInService >= dAuditDate Then

            ' Clamps the start to today. An order that went out three days ago and returns in four
            ' days sends today through three days ahead.
            If dOutOfService < dCurrentDate Then
                dOutOfService = dCurrentDate
            End If

            If Globals.LicenseKey.CRBestWestern2 = True Then

                iRoomType = Business.TwoWay.GetVMRoomTypeFromRoomID(miRoomID)
                ' The message is the two dates formatted as "MM/dd/yy", the room type and "RACK",
                ' each followed by "~".
                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
                Try
                    Globals.DeviceServer.sbSend(enFNCodesToTW.ROOM_STATUS, sCmd)
                Catch ex As Exception
                    ' In every block the error text labels the ROOM_STATUS failure "POVERALL" and
                    ' the GRPLINK_STATUS failure "PSPECIFIC".
                    MsgBox(m_sMsg_13_TW_Send_Error & ": " & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try
                Try
                    Globals.DeviceServer.sbSend(enFNCodesToTW.GRPLINK_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox(m_sMsg_13_TW_Send_Error & ": " & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

            End If

            If Globals.LicenseKey.CRExpedia = True Then
                iRoomType = Business.TwoWay.GetVMRoomTypeFromRoomID(miRoomID)

                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
                Try
                    Globals.DeviceServer.sbSendEX(enFNCodesToEX.ROOM_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox(m_sMsg_13_EX_Send_Error & ": " & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try
                Try
                    Globals.DeviceServer.sbSendEX(enFNCodesToEX.GRPLINK_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox(m_sMsg_13_EX_Send_Error & ": " & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

            End If

            If Globals.LicenseKey.CRSynXis = True Then

                iRoomType = Business.TwoWay.GetVMRoomTypeFromRoomID(miRoomID)

                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
                Try
                    Globals.DeviceServer.sbSendSY(enFNCodesToSY.ROOM_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox(m_sMsg_13_SY_Send_Error & ": " & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

                ' Rebuilds the same "~RACK~" text as the ROOM_STATUS message. In the first three
                ' flag blocks, both sends carry "RACK".
                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
                Try
                    Globals.DeviceServer.sbSendSY(enFNCodesToSY.GRPLINK_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox(m_sMsg_13_SY_Send_Error & ": " & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try


            End If

            If Globals.LicenseKey.CRGenaRes = True Then

                iRoomType = Business.TwoWay.GetVMRoomTypeFromRoomID(miRoomID)

                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
                Try
                    Globals.DeviceServer.sbSendGR(enFNCodesToGR.ROOM_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox("GR " & m_sMsg_10_Send_Error & ": " & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

                ' From this flag onward, each GRPLINK_STATUS message ends in "~~" with the RACK
                ' field left empty, while ROOM_STATUS keeps "RACK".
                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~" & "~"
                Try
                    Globals.DeviceServer.sbSendGR(enFNCodesToGR.GRPLINK_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox("GR " & m_sMsg_10_Send_Error & ": " & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

            End If

            If Globals.LicenseKey.CRInnLink = True Then

                iRoomType = Business.TwoWay.GetVMRoomTypeFromRoomID(miRoomID)

                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
                Try
                    Globals.DeviceServer.sbSendIL(enFNCodesToIL.ROOM_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox("IL " & m_sMsg_10_Send_Error & ": " & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~" & "~"
                Try
                    Globals.DeviceServer.sbSendIL(enFNCodesToIL.GRPLINK_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox("IL " & m_sMsg_10_Send_Error & ": " & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

            End If

            If Globals.LicenseKey.CRWindSurfer = True Then

                iRoomType = Business.TwoWay.GetVMRoomTypeFromRoomID(miRoomID)

                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
                Try
                    Globals.DeviceServer.sbSendWI(enFNCodesToWI.ROOM_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox("WI " & m_sMsg_10_Send_Error & ": " & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~" & "~"
                Try
                    Globals.DeviceServer.sbSendWI(enFNCodesToWI.GRPLINK_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox("WI " & m_sMsg_10_Send_Error & ": " & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

            End If

            ' Either of the two flags triggers one set of sends.
            If Globals.LicenseKey.CRSiteMinder = True _
                OrElse Globals.LicenseKey.CRSiteMinder2 = True Then

                iRoomType = Business.TwoWay.GetVMRoomTypeFromRoomID(miRoomID)

                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
                Try
                    Globals.DeviceServer.sbSendSM(enFNCodesToSM.ROOM_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox("SM " & m_sMsg_10_Send_Error & ": " & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~" & "~"
                Try
                    Globals.DeviceServer.sbSendSM(enFNCodesToSM.GRPLINK_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox("SM " & m_sMsg_10_Send_Error & ": " & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

            End If

            If Globals.LicenseKey.CREZ_Yield = True Then

                iRoomType = Business.TwoWay.GetVMRoomTypeFromRoomID(miRoomID)

                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
                Try
                    Globals.DeviceServer.sbSendEY(enFNCodesToEY.ROOM_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox("EY " & m_sMsg_10_Send_Error & ": " & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~" & "~"
                Try
                    Globals.DeviceServer.sbSendEY(enFNCodesToEY.GRPLINK_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox("EY " & m_sMsg_10_Send_Error & ": " & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

            End If

            If Globals.LicenseKey.CRPegasus = True Then

                iRoomType = Business.TwoWay.GetVMRoomTypeFromRoomID(miRoomID)

                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
                Try
                    Globals.DeviceServer.sbSendPG(enFNCodesToPG.ROOM_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox("PG " & m_sMsg_10_Send_Error & ": " & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~" & "~"
                Try
                    Globals.DeviceServer.sbSendPG(enFNCodesToPG.GRPLINK_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox("PG " & m_sMsg_10_Send_Error & ": " & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

            End If

            If Globals.LicenseKey.CRMakeRes = True Then

                iRoomType = Business.TwoWay.GetVMRoomTypeFromRoomID(miRoomID)

                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
                Try
                    Globals.DeviceServer.sbSendMR(enFNCodesToMR.ROOM_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox("MR " & m_sMsg_10_Send_Error & ": " & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~" & "~"
                Try
                    Globals.DeviceServer.sbSendMR(enFNCodesToMR.GRPLINK_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox("MR " & m_sMsg_10_Send_Error & ": " & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

            End If

            ' This flag sends only GRPLINK_STATUS, so its failure message is labelled "PSPECIFIC"
            ' only.
            If Globals.LicenseKey.CRReservIT = True Then
                iRoomType = Business.TwoWay.GetVMRoomTypeFromRoomID(miRoomID)

                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~" & "~"

                Try
                    Globals.DeviceServer.sbSendIP(enFNCodesToIP.GRPLINK_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox("IP " & m_sMsg_10_Send_Error & ": " & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

            End If

            If Globals.LicenseKey.CRBelroVan = True Then

                iRoomType = Business.TwoWay.GetVMRoomTypeFromRoomID(miRoomID)

                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
                Try
                    Globals.DeviceServer.sbSendVM(enFNCodesToVM.ROOM_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox("VM " & m_sMsg_10_Send_Error & ": " & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~" & "~"
                Try
                    Globals.DeviceServer.sbSendVM(enFNCodesToVM.GRPLINK_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox("VM " & m_sMsg_10_Send_Error & ": " & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

            End If

            If Globals.LicenseKey.CRTravelClick = True Then

                iRoomType = Business.TwoWay.GetVMRoomTypeFromRoomID(miRoomID)

                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
                Try
                    Globals.DeviceServer.sbSendTC(enFNCodesToTC.ROOM_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox("TC " & m_sMsg_10_Send_Error & ": " & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

                sCmd = Format(dOutOfService, "MM/dd/yy") & "~" & Format(dBackInService, "MM/dd/yy") & "~" & iRoomType & "~" & "~"
                Try
                    Globals.DeviceServer.sbSendTC(enFNCodesToTC.GRPLINK_STATUS, sCmd)
                Catch ex As Exception
                    MsgBox("TC " & m_sMsg_10_Send_Error & ": " & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                End Try

            End If

        End If
    End Sub

    ''' <summary>
    ''' All three cost boxes filter keys the same way through Utility.ValKey. A result of 0 swallows
    ''' the key, 13 moves focus on with a Tab, and any other result lets the key through.
    ''' </summary>
    Private Sub txtMaterialCost_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaterialCost.KeyPress
        Dim res As Integer = Utility.ValKey(Utility.vKey.CurrDec, Asc(e.KeyChar), 2, txtMaterialCost)
        Select Case res
            Case 0 'Invalid character
                e.Handled = True
            Case 13 'Enter
                SendKeys.Send("{TAB}")
        End Select

    End Sub

    Private Sub txtLaborCost_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLaborCost.KeyPress
        Dim res As Integer = Utility.ValKey(Utility.vKey.CurrDec, Asc(e.KeyChar), 2, txtLaborCost)
        Select Case res
            Case 0 'Invalid character
                e.Handled = True
            Case 13 'Enter
                SendKeys.Send("{TAB}")
        End Select

    End Sub

    Private Sub txtMiscCost_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMiscCost.TextChanged

    End Sub

    Private Sub txtMiscCost_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMiscCost.KeyPress
        Dim res As Integer = Utility.ValKey(Utility.vKey.CurrDec, Asc(e.KeyChar), 2, txtMiscCost)
        Select Case res
            Case 0 'Invalid character
                e.Handled = True
            Case 13 'Enter
                SendKeys.Send("{TAB}")
        End Select

    End Sub

    Private Sub pbCompleteWO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCompleteWO.Click

    End Sub

End Class
