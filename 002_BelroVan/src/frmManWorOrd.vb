' Drives a maintenance work-order screen for one room or one common area: entering a new order,
' editing or completing an existing one, deleting an open one and printing it. A save runs
' validation first (ValidateAdd or ValidateEdit, then ValidateAvailability), and these report
' their outcome through mValidateAdd. It then writes the MaintWorkOrder table, blocks or unblocks
' the room over the out-of-service range, adjusts availability usage and publishes that range to
' each channel whose license flag is set, through SendPSPECIFIC. The shared mMaintWorkOrderID is 0
' for a new order and otherwise names the order held in dtMaintWorkOrder; the save, delete and
' print paths all search that table by this ID. Load ends with ClearOrder, which resets the ID and
' every field, so an order set through WorkOrderID only stays on screen if it is set after the
' form has loaded.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.Maintenance
Imports BelroVan.Business.TwoWay
Imports System.ComponentModel
Imports BelroVan.Business.Utility
Imports BelroVan.Data.DataGlobals

Public Class frmManWorOrd

    Public Enum eCmdType
        PCLOSE = 0
        POPEN = 1
        POVERALL = 2
        PSPECIFIC = 3
        PGUARANTEE = 4
        PRATE = 5
        PSTATUS = 6
    End Enum

    ''' <summary>
    ''' User-facing message texts kept as public fields. Each one is shown through MsgBox or carried
    ''' in an exception raised by the validation, availability and send paths below.
    ''' </summary>
    Public m_sMsg_Room_Type_OverBook As String = "Room Type OverBook"
    Public m_sMsg_Room_Type_has_been_Overbo As String = "Room Type has been Overbooked at least one night."
    Public m_sMsg_Please_enter_the_Password As String = "Please enter the Password to override."
    Public m_sMsg_Send_Error As String = "Send Error:"
    Public m_sMsg_Please_select_a_completed_by As String = "Please select a completed by"
    Public m_sMsg_Room_Type_has_been_Overbooked_at_least_one_night As String = "Room Type has been Overbooked at least one night!"
    Public m_sMsg_You_must_enter_a_room_number_or_common_area As String = "You must enter a room number or common area."
    Public m_sMsg_Out_of_service_date_can_not_be_blank As String = "Out of service date can not be blank."
    Public m_sMsg_Out_of_service_date_must_be_greater_than_or_equal_to_today As String = "Out of service date must be greater than or equal to today."
    Public m_sMsg_Back_in_service_date_can_not_be_blank As String = "Back in service date can not be blank"
    Public m_sMsg_Back_in_service_date_must_be_greater_than_or_equal_to_out_of_service_date As String = "Back in service date must be greater than or equal to out of service date."
    Public m_sMsg_Can_not_create_work_order As String = "Can not create work order"
    Public m_sMsg_Assigned_to_employee_can_not_be_blank As String = "Assigned to employee can not be blank."
    Public m_sMsg_Maintenance_item_can_not_be_blank As String = "Maintenance item can not be blank."
    Public m_sMsg_Duplicate_or_Overlapping_Work_Order As String = "Duplicate or Overlapping Work Order!"
    Public m_sMsg_Room_is_already_blocked As String = "Room is already blocked"
    Public m_sMsg_Room_type_oversold As String = "Room type oversold"
    Public m_sMsg_Only_dates_allowed As String = "Only dates allowed"
    Public m_sMsg_Cannot_remove_a_completed_work_order As String = "Cannot remove a completed work order."
    Public m_sMsg_Room_Blocked_by_any_Reservation As String = "Room Blocked by any Reservation!"
    Public m_sMsg_Invalid_Dates As String = "Invalid Dates!"
    Public m_sMsg_Invalid_Overbook_override_Password As String = "Invalid Overbook override Password!"

    ''' <summary>
    ''' Holds the work-order rows this form works on. That is either the single order loaded by ID
    ''' or, after a new insert, every work order, because the insert path reloads the table with an
    ''' empty filter. Save, delete and availability checks all scan it for the row whose
    ''' MaintWorkOrderID equals mMaintWorkOrderID.
    ''' </summary>
    Private dtMaintWorkOrder As DataTable
    ''' <summary>
    ''' Lists bound as DataSource of the combos. Each list gets a blank entry inserted at index 0,
    ''' so index 0 with empty Text means nothing has been chosen.
    ''' </summary>
    Private marrRooms As ArrayList
    Private marrCommonAreas As ArrayList
    Private marrMaintItem As ArrayList
    Private marrAssignedTo As ArrayList
    Private marrCompletedBy As ArrayList
    ''' <summary>
    ''' Stays False until Load has finished, so the room and common-area SelectedIndexChanged
    ''' handlers ignore the index changes raised while the combos are first bound and cleared.
    ''' </summary>
    Private FormLoaded As Boolean = False
    ''' <summary>
    ''' Outcome of the last validation or save. ValidateAdd, ValidateEdit, ValidateAvailability and
    ''' the catch in SaveWorkOrder set it False. pbSaveWO_Click reads it to decide whether to clear
    ''' the form and then sets it back to True.
    ''' </summary>
    Private mValidateAdd As Boolean = True
    ''' <summary>
    ''' Shared by every instance of this form. A value of 0 means a new order is being entered; any
    ''' other value is the ID of the order shown, and it decides between the add and edit paths in
    ''' SaveWorkOrder.
    ''' </summary>
    Public Shared mMaintWorkOrderID As Integer
    Private WithEvents frmWorSea As frmManWorSea
    Private m_bInsertMode As Boolean
    Private m_bRoomSelected As Boolean
    ''' <summary>
    ''' Set True only by the Complete button. While it is True, a save requires a Completed By
    ''' choice and writes completion data and costs.
    ''' </summary>
    Private m_bCompletedWO As Boolean

    ''' <summary>
    ''' Translates the form's controls right after they are created, before any data is bound.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
    End Sub

    ''' <summary>
    ''' Loads an existing order for viewing or editing. SetupcboBoxes(True) builds the employee
    ''' lists without the StatusActive = 1 filter, so an order whose assignee or completer is no
    ''' longer active still shows that name. The combos are filled before PopulateWorkOrder sets
    ''' their SelectedValue, because that selection needs the list entries to exist.
    ''' </summary>
    Public WriteOnly Property WorkOrderID() As Integer
        Set(ByVal Value As Integer)
            mMaintWorkOrderID = Value
            m_bInsertMode = False
            m_bRoomSelected = True
            SetupcboBoxes(True)
            PopulateWorkOrder()
        End Set
    End Property
    ''' <summary>
    ''' Publishes the row's out-of-service range for the selected room's type to each channel whose
    ''' license flag is set. Each message is the start and last night in MM/dd/yy, then the room
    ''' type, then RACK or an empty field, with each field followed by a tilde. The room type comes
    ''' from cboRooms.SelectedValue rather than from the row, so the combo must still show the
    ''' order's room when this runs. Every send has its own Try, so one failing channel shows a
    ''' message and the others still go out.
    ''' </summary>
    Private Sub SendPSPECIFIC(ByRef dr As DataRow)

        Dim sSendStr As String
        Dim iRoomType As Integer
        Dim cCodes As New Globals.DeviceServer
        ' The pause runs on every call, before the early exit below, so it happens even when
        ' nothing is sent.
        Const SleepTime As Single = 1000
        cCodes.MySleep(SleepTime)
        Dim dtCurrentDate As Date = AccountingTimeStamp().Date
        Dim dtOutOfServiceDate As Date = dr("OutofServiceDate")
        ' The back-in-service date is exclusive, so one day is subtracted to get the last night
        ' out. Example: out on today-2 and back on today+3 gives a last night of today+2; the
        ' start is then moved up to today, and the range sent is today to today+2. If the back
        ' date is today, the last night is yesterday and the method returns without sending
        ' anything.
        Dim dtBackInServiceDate As Date = CDate(dr("BackinServiceDate")).AddDays(-1)
        ' Don't send Any NON-Status records for a work order that ended already.
        If dtBackInServiceDate < dtCurrentDate Then Exit Sub

        If dtOutOfServiceDate < dtCurrentDate Then
            ' *** Set the Start Date to today if it begins in the past because
            '        it could overwrite a beginning Rate change.
            dtOutOfServiceDate = dtCurrentDate
        End If

        ' Each block below repeats one pattern for one license flag: look up the room type, send
        ' the overall message, then send the specific one. The first two blocks call sbSend and
        ' sbSendEX on Globals.DeviceServer itself; the later blocks call the methods on the cCodes
        ' instance.
        If Globals.LicenseKey.CRBestWestern2 Then
            iRoomType = GetVMRoomTypeFromRoomID(cboRooms.SelectedValue)
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
            Try
                Globals.DeviceServer.sbSend(BelroVan.Business.enFNCodesToTW.POVERALL, sSendStr)
            Catch ex As Exception
                MsgBox("TW " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
            Try
                Globals.DeviceServer.sbSend(BelroVan.Business.enFNCodesToTW.PSPECIFIC, sSendStr)
            Catch ex As Exception
                MsgBox("TW " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
        End If

        If Globals.LicenseKey.CRExpedia Then
            iRoomType = GetVMRoomTypeFromRoomID(cboRooms.SelectedValue)
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
            Try
                Globals.DeviceServer.sbSendEX(BelroVan.Business.enFNCodesToEX.POVERALL, sSendStr)
            Catch ex As Exception
                MsgBox("EX " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
            Try
                Globals.DeviceServer.sbSendEX(BelroVan.Business.enFNCodesToEX.PSPECIFIC, sSendStr)
            Catch ex As Exception
                MsgBox("EX " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
        End If

        If Globals.LicenseKey.CRSynXis Then
            iRoomType = GetVMRoomTypeFromRoomID(cboRooms.SelectedValue)
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
            Try
                cCodes.sbSendSY(enFNCodesToSY.POVERALL, sSendStr)
            Catch ex As Exception
                MsgBox("SY " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
            Try
                cCodes.sbSendSY(enFNCodesToSY.PSPECIFIC, sSendStr)
            Catch ex As Exception
                MsgBox("SY " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
        End If

        If Globals.LicenseKey.CRGenaRes Then
            iRoomType = GetVMRoomTypeFromRoomID(cboRooms.SelectedValue)
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
            Try
                cCodes.sbSendGR(enFNCodesToGR.POVERALL, sSendStr)
            Catch ex As Exception
                MsgBox("GR " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
            ' From this block on, the specific message carries an empty fourth field where the
            ' overall message carries RACK.
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~" & "~"
            Try
                cCodes.sbSendGR(enFNCodesToGR.PSPECIFIC, sSendStr)
            Catch ex As Exception
                MsgBox("GR " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
        End If

        If Globals.LicenseKey.CRInnLink Then
            iRoomType = GetVMRoomTypeFromRoomID(cboRooms.SelectedValue)
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
            Try
                cCodes.sbSendIL(enFNCodesToIL.POVERALL, sSendStr)
            Catch ex As Exception
                MsgBox("IL " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~" & "~"
            Try
                cCodes.sbSendIL(enFNCodesToIL.PSPECIFIC, sSendStr)
            Catch ex As Exception
                MsgBox("IL " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
        End If

        If Globals.LicenseKey.CRWindSurfer Then
            iRoomType = GetVMRoomTypeFromRoomID(cboRooms.SelectedValue)
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
            Try
                cCodes.sbSendWI(enFNCodesToWI.POVERALL, sSendStr)
            Catch ex As Exception
                MsgBox("WI " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~" & "~"
            Try
                cCodes.sbSendWI(enFNCodesToWI.PSPECIFIC, sSendStr)
            Catch ex As Exception
                MsgBox("WI " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
        ' Either of the two flags enables this block, and with both flags set the block still
        ' sends only once.
        If Globals.LicenseKey.CRSiteMinder Or Globals.LicenseKey.CRSiteMinder2 Then
            iRoomType = GetVMRoomTypeFromRoomID(cboRooms.SelectedValue)
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
            Try
                cCodes.sbSendSM(enFNCodesToSM.POVERALL, sSendStr)
            Catch ex As Exception
                MsgBox("IL " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~" & "~"
            Try
                cCodes.sbSendSM(enFNCodesToSM.PSPECIFIC, sSendStr)
            Catch ex As Exception
                MsgBox("SM " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
        If Globals.LicenseKey.CREZ_Yield Then
            iRoomType = GetVMRoomTypeFromRoomID(cboRooms.SelectedValue)
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
            Try
                cCodes.sbSendEY(enFNCodesToEY.POVERALL, sSendStr)
            Catch ex As Exception
                MsgBox("EY " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~" & "~"
            Try
                cCodes.sbSendEY(enFNCodesToEY.PSPECIFIC, sSendStr)
            Catch ex As Exception
                MsgBox("EY " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
        If Globals.LicenseKey.CRPegasus Then
            iRoomType = GetVMRoomTypeFromRoomID(cboRooms.SelectedValue)
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
            Try
                cCodes.sbSendPG(enFNCodesToPG.POVERALL, sSendStr)
            Catch ex As Exception
                MsgBox("PG " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~" & "~"
            Try
                cCodes.sbSendPG(enFNCodesToPG.PSPECIFIC, sSendStr)
            Catch ex As Exception
                MsgBox("PG " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
        If Globals.LicenseKey.CRMakeRes Then
            iRoomType = GetVMRoomTypeFromRoomID(cboRooms.SelectedValue)
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
            Try
                cCodes.sbSendMR(enFNCodesToMR.POVERALL, sSendStr)
            Catch ex As Exception
                MsgBox("MR " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~" & "~"
            Try
                cCodes.sbSendMR(enFNCodesToMR.PSPECIFIC, sSendStr)
            Catch ex As Exception
                MsgBox("PG " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
        ' For this flag only the specific message is sent, with the empty fourth field.
        If Globals.LicenseKey.CRReservIT Then
            iRoomType = GetVMRoomTypeFromRoomID(cboRooms.SelectedValue)
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~" & "~"
            Try
                cCodes.sbSendIP(enFNCodesToIP.PSPECIFIC, sSendStr)
            Catch ex As Exception
                MsgBox("IP " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
        If Globals.LicenseKey.CRBelroVan Then
            iRoomType = GetVMRoomTypeFromRoomID(cboRooms.SelectedValue)
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
            Try
                cCodes.sbSendVM(enFNCodesToVM.POVERALL, sSendStr)
            Catch ex As Exception
                MsgBox("VM " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~" & "~"
            Try
                cCodes.sbSendVM(enFNCodesToVM.PSPECIFIC, sSendStr)
            Catch ex As Exception
                MsgBox("VM " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
        If Globals.LicenseKey.CRTravelClick Then
            iRoomType = GetVMRoomTypeFromRoomID(cboRooms.SelectedValue)
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~RACK~"
            Try
                cCodes.sbSendTC(enFNCodesToTC.POVERALL, sSendStr)
            Catch ex As Exception
                MsgBox("TC " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "POVERALL" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
            sSendStr = Format$(dtOutOfServiceDate, "MM/dd/yy") & "~" & Format$(dtBackInServiceDate, "MM/dd/yy") & "~" & iRoomType & "~" & "~"
            Try
                cCodes.sbSendTC(enFNCodesToTC.PSPECIFIC, sSendStr)
            Catch ex As Exception
                MsgBox("TC " & m_sMsg_Send_Error & vbCrLf & vbCrLf & "PSPECIFIC" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Loads the rows that match the current ID and fills the combos with active employees only. It
    ''' then makes the audit fields read-only and hides the delete button. It finishes with
    ''' ClearOrder, which sets the ID back to 0. FormLoaded is set only after ClearOrder, so the
    ''' combo resets done there do not trigger the room and common-area coupling.
    ''' </summary>
    Private Sub frmManWorOrd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtMaintWorkOrder = Tables.MaintWorkOrder("Where MaintWorkOrderID = " & mMaintWorkOrderID)
        Call SetupcboBoxes(False)

        'to make the textbox viewable only
        txtDateReported.ReadOnly = True
        txtReportedBy.ReadOnly = True
        txtDateCompleted.ReadOnly = True
        cboCompletedBy.Enabled = False
        txtTotalCost.ReadOnly = True

        'set the icons
        pbDelete.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbDel_G")
        ' The delete button stays hidden until PopulateWorkOrder shows an order that is not
        ' completed.
        pbDelete.Visible = False
        pbDelete.Enabled = False

        Call ClearOrder()
        FormLoaded = True
        m_bCompletedWO = False

    End Sub

    ''' <summary>
    ''' Rebuilds all five combo lists from the database and rebinds them. The room and common-area
    ''' lists get a blank first entry created without an explicit ID. The item and both employee
    ''' lists get a blank first entry with ID -1, and that is the entry a SelectedValue of -1 picks
    ''' in ClearOrder and PopulateWorkOrder. With blnViewMode set, the StatusActive = 1 filter is
    ''' dropped from the employee lists.
    ''' </summary>
    Private Sub SetupcboBoxes(Optional ByVal blnViewMode As Boolean = False)
        marrRooms = Utility.BuildComboArray("Room", "RoomNumber", "RoomID", "", "", "", "", True)
        marrRooms.Insert(0, New ComboArray(""))
        cboRooms.DataSource = marrRooms
        cboRooms.DisplayMember = "Description"
        cboRooms.ValueMember = "ID"
        ' Removing the handler before adding it keeps exactly one ComboKeyDown handler attached,
        ' even though this method runs on every load, clear and view.
        RemoveHandler cboRooms.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboRooms.KeyDown, AddressOf Utility.ComboKeyDown

        marrCommonAreas = Utility.BuildComboArray("MaintCommonArea", "Description", "CommonAreaCodeID", "", "", "", "", True)
        marrCommonAreas.Insert(0, New ComboArray(""))
        cboCommonArea.DataSource = marrCommonAreas
        cboCommonArea.DisplayMember = "Description"
        cboCommonArea.ValueMember = "ID"
        RemoveHandler cboCommonArea.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboCommonArea.KeyDown, AddressOf Utility.ComboKeyDown

        marrMaintItem = Utility.BuildComboArray("MaintItem", "Description", "MaintItemID", "", "", "", "", True)
        marrMaintItem.Insert(0, New ComboArray("", -1))
        cboMaintItem.DataSource = marrMaintItem
        cboMaintItem.DisplayMember = "Description"
        cboMaintItem.ValueMember = "ID"
        RemoveHandler cboMaintItem.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboMaintItem.KeyDown, AddressOf Utility.ComboKeyDown

        If blnViewMode Then
            marrAssignedTo = Utility.BuildComboArray("SecEmployee", "LastName", "EmployeeID", "EmployeeID", "", "DeptID = 5", "", True)
            marrCompletedBy = Utility.BuildComboArray("SecEmployee", "LastName", "EmployeeID", "EmployeeID", "", "DeptID = 5", "", True)
        Else
            marrAssignedTo = Utility.BuildComboArray("SecEmployee", "LastName", "EmployeeID", "EmployeeID", "", "DeptID = 5 AND StatusActive = 1", "", True)
            marrCompletedBy = Utility.BuildComboArray("SecEmployee", "LastName", "EmployeeID", "EmployeeID", "", "DeptID = 5 AND StatusActive=1", "", True)
        End If
        marrAssignedTo.Insert(0, New ComboArray("", -1))
        cboAssignedTo.DataSource = marrAssignedTo
        cboAssignedTo.DisplayMember = "Description"
        cboAssignedTo.ValueMember = "ID"
        RemoveHandler cboAssignedTo.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboAssignedTo.KeyDown, AddressOf Utility.ComboKeyDown

        marrCompletedBy.Insert(0, New ComboArray("", -1))
        cboCompletedBy.DataSource = marrCompletedBy
        cboCompletedBy.DisplayMember = "Description"
        cboCompletedBy.ValueMember = "ID"
        RemoveHandler cboCompletedBy.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboCompletedBy.KeyDown, AddressOf Utility.ComboKeyDown

    End Sub
    ''' <summary>
    ''' Writes the screen to the database along one of three paths, chosen by mMaintWorkOrderID and
    ''' m_bCompletedWO: insert a new order, complete an existing one, or edit an existing one.
    ''' Completion runs its own block first and then also goes through the edit path. The validation
    ''' helpers signal failure through mValidateAdd. Any exception, including those thrown by the
    ''' availability check or by CDate on bad text, lands in the catch, which clears mValidateAdd so
    ''' the form is not cleared.
    ''' </summary>
    Private Sub SaveWorkOrder()
        Dim dr As DataRow
        Dim i As Integer
        Dim iRoomType As Integer
        Dim dt As DataTable
        Try
            Dim dtCurrentDate As Date = AccountingTimeStamp().Date
            Dim dtOutOfServiceDateToday As Date
            Dim dtBackInServiceDateToday As Date
            Dim dtOutOfServiceDate As Date
            Dim dtBackInServiceDate As Date
            ' For an existing order, the textbox dates are the proposed new range; the stored
            ' range is read from the row later and compared with them. A field that is not a date
            ' leaves its variable at Date's default value.
            If mMaintWorkOrderID <> 0 Then
                If IsDate(txtOutOfServiceDate.Text) Then dtOutOfServiceDateToday = CDate(txtOutOfServiceDate.Text)
                If IsDate(txtBackInServiceDate.Text) Then dtBackInServiceDateToday = CDate(txtBackInServiceDate.Text)
            Else
                ' For a new order with a non-empty range, the reservation and overbook-password
                ' check runs first. CheckAvailabilityForWorkOrder reports a refusal by throwing,
                ' which skips the rest of this method and goes to the catch below.
                If IsDate(txtOutOfServiceDate.Text) AndAlso IsDate(txtBackInServiceDate.Text) AndAlso CDate(txtOutOfServiceDate.Text) <> CDate(txtBackInServiceDate.Text) Then
                    If Not CheckAvailabilityForWorkOrder(CDate(txtOutOfServiceDate.Text), CDate(txtBackInServiceDate.Text), GetRoomType(cboRooms.SelectedValue), cboRooms.SelectedValue, 0) Then
                        cboRooms.Focus()
                    End If
                End If
            End If

            ' Completing an order needs a Completed By employee. Index 0 is the blank entry and -1
            ' means nothing is selected; both stop the save here.
            If m_bCompletedWO AndAlso cboCompletedBy.SelectedIndex <= 0 Then
                MsgBox(m_sMsg_Please_select_a_completed_by, MsgBoxStyle.Exclamation)
                mValidateAdd = False
                cboCompletedBy.Focus()
                Exit Sub
            End If
            ' Completion block. If the dates changed and the stored range had at least one night,
            ' that old range is published first. The row then takes the new dates, and the new
            ' range is published after the update, so channels receive both ranges. Housekeeping
            ' is set to out of order only when today lies strictly after the new out date and
            ' before the new back date.
            If m_bCompletedWO AndAlso mMaintWorkOrderID <> 0 Then
                For i = 0 To dtMaintWorkOrder.Rows.Count - 1
                    If dtMaintWorkOrder.Rows(i)("MaintWorkOrderID") = mMaintWorkOrderID Then
                        dtOutOfServiceDate = dtMaintWorkOrder.Rows(i)("OutofServiceDate")
                        dtBackInServiceDate = dtMaintWorkOrder.Rows(i)("BackinServiceDate")
                        If dtOutOfServiceDate <> dtOutOfServiceDateToday OrElse dtBackInServiceDate <> dtBackInServiceDateToday Then
                            If dtOutOfServiceDate <> dtBackInServiceDate Then SendPSPECIFIC(dtMaintWorkOrder.Rows(i))
                            dtMaintWorkOrder.Rows(i)("OutofServiceDate") = dtOutOfServiceDateToday
                            dtMaintWorkOrder.Rows(i)("BackinServiceDate") = dtBackInServiceDateToday
                        End If
                        dtMaintWorkOrder.Rows(i)("CompletedDate") = ServerTimeStamp()
                        ' CompletedByID is set here to the logged-in employee. When validation
                        ' passes, the edit path that runs after this block overwrites it with the
                        ' value in the Completed By combo.
                        dtMaintWorkOrder.Rows(i)("CompletedByID") = Globals.VM_EmpLogIn.EmployeeID
                        Globals.Tables.Update(dtMaintWorkOrder)
                        Call InsertOwnerDetail(cboRooms.Text, mMaintWorkOrderID, 0)
                        ' The new range is published only when it covers at least one night.
                        If dtOutOfServiceDateToday <> dtBackInServiceDateToday Then SendPSPECIFIC(dtMaintWorkOrder.Rows(i))
                        ' Set HSKP Clean Work Order Status
                        If dtCurrentDate > dtOutOfServiceDateToday And dtCurrentDate < dtBackInServiceDateToday Then
                            HSKP.HSKPUpdateCleanStatus(cboRooms.SelectedValue, HSKP.eCleanStatus.OutOfOrder)
                        End If
                    End If
                Next
                'if the room was not blocked we do not need to unblock
                If cboRooms.SelectedIndex > 0 AndAlso dtOutOfServiceDate <> dtBackInServiceDate Then
                    ' Releases the whole stored range, using the dates read from the row inside
                    ' the loop: the room is unblocked and usage for its room type is reduced by
                    ' one.
                    UnblockRoom(cboRooms.SelectedValue, dtOutOfServiceDate, dtBackInServiceDate)
                    iRoomType = GetRoomType(cboRooms.SelectedValue)
                    UpdateAvailUsage(iRoomType, dtOutOfServiceDate, dtBackInServiceDate, -1)
                End If
            End If
            ' Insert path. ValidateAvailability runs only if ValidateAdd passes, and the row is
            ' built only if both leave mValidateAdd True.
            If mMaintWorkOrderID = 0 Then
                Call ValidateAdd()
                If mValidateAdd = True Then
                    Call ValidateAvailability()
                End If
                If mValidateAdd = True Then
                    dr = dtMaintWorkOrder.NewRow
                    ' Room and common area are exclusive. With the blank room entry selected, both
                    ' RoomID and OwnerID are written as DBNull.
                    If cboRooms.SelectedIndex = 0 Then
                        dr("RoomID") = DBNull.Value
                        dr("OwnerId") = DBNull.Value
                    Else
                        dr("RoomID") = cboRooms.SelectedValue
                        ' The owner lookup returns a table. If the table is missing, has no rows,
                        ' or its first cell is DBNull, OwnerID is left as DBNull.
                        dt = Business.Owner.GetOwnerID(cboRooms.SelectedValue)
                        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)(0)) Then
                            dr("OwnerID") = CInt(dt.Rows(0)(0))
                        Else
                            dr("OwnerId") = DBNull.Value
                        End If
                        dt.Dispose()
                    End If
                    If cboCommonArea.SelectedIndex = 0 Then
                        dr("CommonAreaCodeID") = DBNull.Value
                    Else
                        dr("CommonAreaCodeID") = cboCommonArea.SelectedValue
                    End If
                    ' MaintItemID and AssignedToID take SelectedValue directly, because
                    ' ValidateAdd has already rejected a blank entry by its empty Text.
                    dr("MaintItemID") = cboMaintItem.SelectedValue
                    If IsDate(txtOutOfServiceDate.Text) Then dtOutOfServiceDateToday = CDate(txtOutOfServiceDate.Text)
                    If IsDate(txtBackInServiceDate.Text) Then dtBackInServiceDateToday = CDate(txtBackInServiceDate.Text)
                    dr("OutofServiceDate") = CDate(txtOutOfServiceDate.Text)
                    dr("BackinServiceDate") = CDate(txtBackInServiceDate.Text)
                    dr("AssignedToID") = cboAssignedTo.SelectedValue
                    dr("Referredto") = txtReferredTo.Text
                    dr("WorkOrderDetail") = txtWorkOrderDetail.Text
                    ' ReportedDate uses the accounting timestamp, while the completion stamps
                    ' written elsewhere use ServerTimeStamp.
                    dr("ReportedDate") = AccountingTimeStamp()
                    dr("ReportedByID") = Globals.VM_EmpLogIn.EmployeeID
                    dtMaintWorkOrder.Rows.Add(dr)
                    Globals.Tables.Update(dtMaintWorkOrder)
                    '  Send SMS to Maintenance Department
                    If CDate(txtOutOfServiceDate.Text) = dtCurrentDate Then
                        ' The SMS goes out only for an order that starts on today's accounting
                        ' date. A room order sends the room number; a common-area order sends the
                        ' area's text.
                        If cboRooms.SelectedIndex > 0 Then
                            Call BelroVan.Business.Utility.Send_SMS_Maintenance(BelroVan.Business.Reservation.GetRoomNumByRoomID(cboRooms.SelectedValue), CDate(txtBackInServiceDate.Text), txtWorkOrderDetail.Text)
                        ElseIf cboCommonArea.SelectedIndex > 0 Then
                            Call BelroVan.Business.Utility.Send_SMS_MaintenanceCommonArea(cboCommonArea.Text, CDate(txtBackInServiceDate.Text), txtWorkOrderDetail.Text)
                        End If
                    End If
                    'Get the updated Maint work order table.
                    dtMaintWorkOrder = Tables.MaintWorkOrder("")

                    'check if BIS and OOS is the same and if yes then don't block the room.
                    If cboRooms.SelectedIndex > 0 AndAlso dtOutOfServiceDateToday <> dtBackInServiceDateToday Then
                        ' Blocking covers the out date up to the back date and raises usage by
                        ' one. It is skipped when both dates are equal, because such an order
                        ' covers no night. The table has just been reloaded with an empty filter,
                        ' so it now holds every work order and later scans find this order by ID.
                        ' dr still belongs to the earlier table and supplies the dates for
                        ' SendPSPECIFIC.
                        BlockRoom(cboRooms.SelectedValue, dtOutOfServiceDateToday, dtBackInServiceDateToday)
                        iRoomType = GetRoomType(cboRooms.SelectedValue)
                        UpdateAvailUsage(iRoomType, dtOutOfServiceDateToday, dtBackInServiceDateToday, 1)
                        Globals.Tables.Update(dtMaintWorkOrder)
                        Call SendPSPECIFIC(dr)
                    End If
                    ' The tier and open/close recalculation uses the last night, which is the back
                    ' date minus one. For a common-area order, iRoomType is still 0 at this point.
                    ' Any exception from these two calls is discarded, after the order has already
                    ' been saved.
                    Try
                        If dtOutOfServiceDateToday <> dtBackInServiceDateToday Then
                            Reservation.UpDownTier(dtOutOfServiceDateToday, dtBackInServiceDateToday.AddDays(-1), iRoomType)
                            Reservation.OpenCloseRoomType(dtOutOfServiceDateToday, dtBackInServiceDateToday.AddDays(-1), iRoomType)
                        End If
                    Catch ex As Exception
                    End Try
                End If
            Else
                ' Edit path, which is also reached after the completion block. ValidateEdit checks
                ' only the assignee and the item; ValidateAvailability then re-checks the room
                ' only if the dates changed.
                Call ValidateEdit()
                If mValidateAdd = True Then
                    Call ValidateAvailability()
                    If mValidateAdd = True Then
                        For i = 0 To dtMaintWorkOrder.Rows.Count - 1
                            If dtMaintWorkOrder.Rows(i)("MaintWorkOrderID") = mMaintWorkOrderID Then
                                dtOutOfServiceDate = dtMaintWorkOrder.Rows(i)("OutofServiceDate")
                                dtBackInServiceDate = dtMaintWorkOrder.Rows(i)("BackinServiceDate")
                                ' A completed order saves only its costs and completion data.
                                ' Material and labor cost that are not numeric are saved as 0,
                                ' while a non-numeric misc cost leaves that column unchanged.
                                If m_bCompletedWO Then
                                    'if total cost has been changed, update it
                                    If IsNumeric(txtMaterialCost.Text) Then
                                        dtMaintWorkOrder.Rows(i)("MaterialCost") = CDec(txtMaterialCost.Text)
                                    Else
                                        dtMaintWorkOrder.Rows(i)("MaterialCost") = 0D
                                    End If
                                    If IsNumeric(txtLaborCost.Text) Then
                                        dtMaintWorkOrder.Rows(i)("LaborCost") = CDec(txtLaborCost.Text)
                                    Else
                                        dtMaintWorkOrder.Rows(i)("LaborCost") = 0D
                                    End If
                                    If IsNumeric(txtMiscCost.Text) Then
                                        dtMaintWorkOrder.Rows(i)("MiscCost") = CDec(txtMiscCost.Text)
                                    End If
                                    If m_bCompletedWO Then
                                        dtMaintWorkOrder.Rows(i)("CompletedDate") = ServerTimeStamp()
                                        dtMaintWorkOrder.Rows(i)("CompletedByID") = cboCompletedBy.SelectedValue
                                    End If
                                    Globals.Tables.Update(dtMaintWorkOrder)
                                Else
                                    dtMaintWorkOrder.Rows(i)("MaintItemID") = cboMaintItem.SelectedValue
                                    dtMaintWorkOrder.Rows(i)("AssignedToID") = cboAssignedTo.SelectedValue
                                    dtMaintWorkOrder.Rows(i)("ReferredTo") = txtReferredTo.Text
                                    dtMaintWorkOrder.Rows(i)("ReferralComment") = txtReferralComment.Text
                                    dtMaintWorkOrder.Rows(i)("WorkOrderDetail") = txtWorkOrderDetail.Text

                                    'if dates have been changed then adjust Blocking accordingly
                                    If dtOutOfServiceDate <> dtOutOfServiceDateToday OrElse dtBackInServiceDate <> dtBackInServiceDateToday Then
                                        ' Worked example for changed dates: stored out day 1,
                                        ' stored back day 5, new back day 3. The old range is
                                        ' non-empty, so days 3 to 5 are unblocked and usage over
                                        ' days 1 to 5 drops by one. The new range is non-empty, so
                                        ' usage over days 1 to 3 rises by one. Only the back date
                                        ' moves the block edges, because the out-of-service box is
                                        ' read-only for a loaded order.
                                        If cboRooms.SelectedIndex > 0 Then
                                            If dtOutOfServiceDate <> dtBackInServiceDate Then
                                                'unblock room if back in service date is less
                                                If dtBackInServiceDateToday < dtBackInServiceDate Then
                                                    UnblockRoom(cboRooms.SelectedValue, dtBackInServiceDateToday, dtBackInServiceDate)
                                                End If
                                                iRoomType = GetRoomType(cboRooms.SelectedValue)
                                                UpdateAvailUsage(iRoomType, dtOutOfServiceDate, dtBackInServiceDate, -1)
                                            End If
                                            If dtOutOfServiceDateToday <> dtBackInServiceDateToday Then
                                                'block room if back in service date is greater
                                                If dtBackInServiceDateToday > dtBackInServiceDate Then
                                                    BlockRoom(cboRooms.SelectedValue, dtBackInServiceDate, dtBackInServiceDateToday)
                                                End If
                                                iRoomType = GetRoomType(cboRooms.SelectedValue)
                                                UpdateAvailUsage(iRoomType, dtOutOfServiceDateToday, dtBackInServiceDateToday, 1)
                                            End If
                                        End If
                                        ' The old range is published before the row is overwritten
                                        ' and the new one after the update, because SendPSPECIFIC
                                        ' reads its dates from the row.
                                        If dtOutOfServiceDate <> dtBackInServiceDate Then
                                            SendPSPECIFIC(dtMaintWorkOrder.Rows(i))
                                        End If
                                        'update MaintWorkOrder Table
                                        dtMaintWorkOrder.Rows(i)("OutofServiceDate") = dtOutOfServiceDateToday
                                        dtMaintWorkOrder.Rows(i)("BackinServiceDate") = dtBackInServiceDateToday
                                        Globals.Tables.Update(dtMaintWorkOrder)
                                        If dtOutOfServiceDateToday <> dtBackInServiceDateToday Then
                                            SendPSPECIFIC(dtMaintWorkOrder.Rows(i))
                                        End If
                                    Else
                                        ' With the dates unchanged, only the item, assignee,
                                        ' referral and detail changes are saved.
                                        Globals.Tables.Update(dtMaintWorkOrder)
                                    End If
                                End If
                                ' Recomputes tiers and open/close state for both the old and the
                                ' new last-night ranges, when the order was completed or its dates
                                ' moved. iRoomType holds whatever the earlier steps of this save
                                ' set, and any exception here is discarded.
                                Try
                                    If m_bCompletedWO OrElse dtOutOfServiceDate <> dtOutOfServiceDateToday OrElse dtBackInServiceDate <> dtBackInServiceDateToday Then
                                        If dtOutOfServiceDate <> dtBackInServiceDate Then
                                            Reservation.UpDownTier(dtOutOfServiceDate, dtBackInServiceDate.AddDays(-1), iRoomType)
                                            Reservation.OpenCloseRoomType(dtOutOfServiceDate, dtBackInServiceDate.AddDays(-1), iRoomType)
                                        End If
                                        If dtOutOfServiceDateToday <> dtBackInServiceDateToday Then
                                            Reservation.UpDownTier(dtOutOfServiceDateToday, dtBackInServiceDateToday.AddDays(-1), iRoomType)
                                            Reservation.OpenCloseRoomType(dtOutOfServiceDateToday, dtBackInServiceDateToday.AddDays(-1), iRoomType)
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                        Next
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure leaves mValidateAdd False, so pbSaveWO_Click keeps the screen filled for
            ' correction.
            mValidateAdd = False
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Asks the maintenance layer for an availability status and turns a refusal into an exception
    ''' that carries a user message. Status 2 and 3 refuse outright, status 4 asks for the overbook
    ''' override password, and any other status passes. When the function returns normally it always
    ''' returns True. A refusal always surfaces as an exception, rethrown from the catch as a plain
    ''' Exception with the same message.
    ''' </summary>
    Private Function CheckAvailabilityForWorkOrder(ByVal dFromDate As Date, ByVal dToDate As Date, ByVal iRoomTypeID As Integer, ByVal iRoomID As Integer, Optional ByVal intNumRooms As Integer = 0) As Boolean
        CheckAvailabilityForWorkOrder = True

        Try
            Dim iStatus As Integer = Business.Maintenance.GetRoomAvailabilityStatus(dFromDate, dToDate, iRoomTypeID, iRoomID, intNumRooms)
            If iStatus = 2 Then 'Room is blocked by reservation
                Throw New Exception(m_sMsg_Room_Blocked_by_any_Reservation)
            ElseIf iStatus = 3 Then  'In case dtOutOfServiceDate is greater or equal to dtBackInServiceDate
                Throw New Exception(m_sMsg_Invalid_Dates)
            ElseIf iStatus = 4 Then
                Dim sInput As String
                ' When OverridePassword gives an empty result, the overbooking is only reported
                ' and the save continues.
                Dim sPassword As String = OverridePassword()
                If (sPassword = "") Then
                    CheckAvailabilityForWorkOrder = True
                    MsgBox(m_sMsg_Room_Type_has_been_Overbooked_at_least_one_night)
                    Exit Function
                End If
                ' The dialog is modal. The typed text must match the override password, compared
                ' case-insensitively under Option Compare Text, or the check throws.
                Dim dlgPassword As New frmMsgBox
                dlgPassword.Text = m_sMsg_Room_Type_OverBook
                dlgPassword.lblFormCaption.Text = m_sMsg_Room_Type_has_been_Overbo & vbCrLf & m_sMsg_Please_enter_the_Password
                dlgPassword.txtPassword.Focus()
                dlgPassword.ShowDialog(Me)
                sInput = dlgPassword.txtPassword.Text
                dlgPassword.Dispose()
                If Not sInput = sPassword Then
                    Throw New Exception(m_sMsg_Invalid_Overbook_override_Password)
                End If
            End If
        Catch ex As Exception
            CheckAvailabilityForWorkOrder = False
            Throw New Exception(ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Returns the form to a blank new-order state. It rebuilds the combos with active employees
    ''' only, empties the fields, sets the shared ID to 0 and resets the flags and buttons. Each
    ''' cost box shows the currency symbol followed by 0.00.
    ''' </summary>
    Private Sub ClearOrder()

        SetupcboBoxes(False)
        ' Once FormLoaded is True, these index changes fire the paired room and common-area
        ' handlers, which can move the other combo to index 0 and disable it. The Enabled
        ' assignments further down re-enable both combos.
        cboRooms.SelectedIndex = -1
        cboCommonArea.SelectedIndex = -1
        txtOutOfServiceDate.Clear()
        txtBackInServiceDate.Clear()
        cboAssignedTo.SelectedIndex = -1
        txtReferredTo.Clear()
        txtReferralComment.Clear()
        cboMaintItem.SelectedIndex = -1
        txtWorkOrderDetail.Clear()
        txtDateReported.Text = AccountingTimeStamp().ToShortDateString
        txtReportedBy.Clear()
        txtDateCompleted.Clear()
        ' A value of -1 selects the blank entry that SetupcboBoxes inserted with ID -1.
        cboCompletedBy.SelectedValue = -1
        txtMaterialCost.Text = Globals.VM_Format.CurrSymb(False) & "0.00"
        txtLaborCost.Text = Globals.VM_Format.CurrSymb(False) & "0.00"
        txtMiscCost.Text = Globals.VM_Format.CurrSymb(False) & "0.00"
        txtTotalCost.Text = Globals.VM_Format.CurrSymb(False) & "0.00"


        'setting variables
        mMaintWorkOrderID = 0
        cboRooms.Enabled = True
        cboCommonArea.Enabled = True
        txtOutOfServiceDate.ReadOnly = False
        txtBackInServiceDate.ReadOnly = False
        pbCalStart.Enabled = True
        pbCalEnd.Enabled = True
        pbCancel.Enabled = True
        pbCancel.Visible = True
        cboAssignedTo.Enabled = True
        txtReferredTo.ReadOnly = False
        txtReferralComment.ReadOnly = False
        cboMaintItem.Enabled = True
        txtWorkOrderDetail.ReadOnly = False
        txtMaterialCost.ReadOnly = True
        txtLaborCost.ReadOnly = True
        txtMiscCost.ReadOnly = True
        cboCompletedBy.Enabled = False
        pbCompleteWO.Enabled = False
        pbCompleteWO.Visible = False
        pbDelete.Enabled = False
        pbDelete.Visible = False
        m_bCompletedWO = False
        m_bInsertMode = False
        m_bRoomSelected = False
        btnPrint.Enabled = False
        btnPrint.Visible = False

    End Sub


    ''' <summary>
    ''' Room and common area are mutually exclusive. Any room index other than 0, including -1,
    ''' resets the common area to its blank entry and disables it; only the blank room entry
    ''' re-enables it.
    ''' </summary>
    Private Sub cboRooms_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRooms.SelectedIndexChanged
        If FormLoaded Then
            If cboRooms.SelectedIndex = 0 Then
                cboCommonArea.Enabled = True
            Else
                cboCommonArea.SelectedIndex = 0
                cboCommonArea.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the room handler: a chosen common area clears the room combo and disables it.
    ''' </summary>
    Private Sub cboCommonArea_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCommonArea.SelectedIndexChanged
        If FormLoaded Then
            If cboCommonArea.SelectedIndex = 0 Then
                cboRooms.Enabled = True
            Else
                cboRooms.SelectedIndex = 0
                cboRooms.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the order for mMaintWorkOrderID and copies it into the controls. It then locks what
    ''' may not change after saving: the room, the common area and the out date always, and the back
    ''' date's calendar only when one license flag is set. Whether the detail fields and the delete
    ''' and complete buttons are editable depends on whether CompletedDate is set.
    ''' </summary>
    Private Sub PopulateWorkOrder()

        Dim icounter As Integer

        dtMaintWorkOrder = Tables.MaintWorkOrder("Where MaintWorkOrderID = " & mMaintWorkOrderID)
        For icounter = 0 To dtMaintWorkOrder.Rows.Count - 1
            If CInt(dtMaintWorkOrder.Rows(icounter)("MaintWorkOrderID")) = mMaintWorkOrderID Then
                ' Points the form's binding manager for this table at the matched row.
                Me.BindingContext(dtMaintWorkOrder).Position = icounter
                ' A room order selects its room; otherwise the common-area combo is set, and the
                ' coupling handlers adjust the other combo.
                If dtMaintWorkOrder.Rows(icounter)("RoomID") IsNot Convert.DBNull Then
                    cboRooms.SelectedValue = dtMaintWorkOrder.Rows(icounter)("RoomID")
                Else
                    cboCommonArea.SelectedValue = dtMaintWorkOrder.Rows(icounter)("CommonAreaCodeID")
                End If
                cboAssignedTo.SelectedValue = dtMaintWorkOrder.Rows(icounter)("AssignedToID")
                cboMaintItem.SelectedValue = dtMaintWorkOrder.Rows(icounter)("MaintItemID")
                txtOutOfServiceDate.Text = CDate(dtMaintWorkOrder.Rows(icounter)("OutOfServiceDate")).ToShortDateString
                txtBackInServiceDate.Text = CDate(dtMaintWorkOrder.Rows(icounter)("BackInServiceDate")).ToShortDateString

                If dtMaintWorkOrder.Rows(icounter)("ReferredTo") Is DBNull.Value Then
                    txtReferredTo.Text = Nothing
                Else
                    txtReferredTo.Text = dtMaintWorkOrder.Rows(icounter)("ReferredTo")
                End If
                If dtMaintWorkOrder.Rows(icounter)("ReferralComment") Is DBNull.Value Then
                    txtReferralComment.Text = Nothing
                Else
                    txtReferralComment.Text = dtMaintWorkOrder.Rows(icounter)("ReferralComment")
                End If
                If dtMaintWorkOrder.Rows(icounter)("WorkOrderDetail") Is DBNull.Value Then
                    txtWorkOrderDetail.Text = Nothing
                Else
                    txtWorkOrderDetail.Text = dtMaintWorkOrder.Rows(icounter)("WorkOrderDetail")
                End If

                txtDateReported.Text = Format(dtMaintWorkOrder.Rows(icounter)("ReportedDate"), Globals.VM_Date.VM_DateInfo.dtShortFormat & " hh:mm tt")
                txtReportedBy.Text = GetEmployeeLogin(CInt(dtMaintWorkOrder.Rows(icounter)("ReportedByID")))
                If dtMaintWorkOrder.Rows(icounter)("CompletedDate") Is Convert.DBNull Then
                    txtDateCompleted.Text = Nothing
                Else
                    txtDateCompleted.Text = Format(dtMaintWorkOrder.Rows(icounter)("CompletedDate"), Globals.VM_Date.VM_DateInfo.dtShortFormat & " hh:mm tt")
                End If

                If dtMaintWorkOrder.Rows(icounter)("CompletedByID") Is Convert.DBNull Then
                    cboCompletedBy.SelectedValue = -1
                Else
                    cboCompletedBy.SelectedValue = CInt(dtMaintWorkOrder.Rows(icounter)("CompletedByID"))
                End If


                ' The total is built by adding each stored cost to the running total text.
                ' Example: material 12.5, labor 30 and misc 7.25 give 12.50, then 42.50, then
                ' 49.75; only the misc step applies the two-decimal pattern.
                txtTotalCost.Text = Format(0, "c") 'cTotalCost Format
                If dtMaintWorkOrder.Rows(icounter)("MaterialCost") Is Convert.DBNull Then
                    txtMaterialCost.Text = Format(0, "c") 'cTotalCost Format
                Else
                    txtMaterialCost.Text = Globals.VM_Format.CurrSymb(False) & Format(CDec(dtMaintWorkOrder.Rows(icounter)("MaterialCost")), "###,##0.00").ToString
                    txtTotalCost.Text = Globals.VM_Format.CurrSymb(False) & CDec(txtTotalCost.Text) + CDec(txtMaterialCost.Text)
                End If

                If dtMaintWorkOrder.Rows(icounter)("LaborCost") Is Convert.DBNull Then
                    txtLaborCost.Text = Format(0, "c") 'cTotalCost Format
                Else
                    txtLaborCost.Text = Globals.VM_Format.CurrSymb(False) & Format(CDec(dtMaintWorkOrder.Rows(icounter)("LaborCost")), "###,##0.00").ToString
                    txtTotalCost.Text = Globals.VM_Format.CurrSymb(False) & CDec(txtTotalCost.Text) + CDec(txtLaborCost.Text)
                End If

                If dtMaintWorkOrder.Rows(icounter)("MiscCost") Is Convert.DBNull Then
                    txtMiscCost.Text = Format(0, "c") 'cTotalCost Format
                Else
                    txtMiscCost.Text = Globals.VM_Format.CurrSymb(False) & Format(CDec(dtMaintWorkOrder.Rows(icounter)("MiscCost")), "###,##0.00").ToString
                    txtTotalCost.Text = Globals.VM_Format.CurrSymb(False) & Format(CDec(txtTotalCost.Text) + CDec(txtMiscCost.Text), "###,##0.00").ToString
                End If
                'disable everything that cannot be changed after its saved

                cboRooms.Enabled = False
                cboCommonArea.Enabled = False
                txtOutOfServiceDate.ReadOnly = True
                txtBackInServiceDate.ReadOnly = True
                pbCalStart.Enabled = False
                ' The back-in-service calendar stays usable for a saved order, so its back date
                ' can still change, except when this license flag is set.
                pbCalEnd.Enabled = Not Globals.LicenseKey.CRBestWestern2
                ' If the Work Order is completed....
                If dtMaintWorkOrder.Rows(icounter)("CompletedDate") Is Convert.DBNull Then
                    'not completed
                    cboAssignedTo.Enabled = True
                    txtReferredTo.ReadOnly = False
                    txtReferralComment.ReadOnly = False
                    cboMaintItem.Enabled = True
                    txtWorkOrderDetail.ReadOnly = False
                    txtMaterialCost.ReadOnly = False
                    txtLaborCost.ReadOnly = False
                    txtMiscCost.ReadOnly = False
                    pbDelete.Enabled = True
                    pbDelete.Visible = True
                    pbCompleteWO.Enabled = True
                    pbCompleteWO.Visible = True
                Else
                    'completed - disable everything
                    cboAssignedTo.Enabled = False
                    cboMaintItem.Enabled = False
                    txtReferredTo.ReadOnly = True
                    txtReferralComment.ReadOnly = True
                    txtWorkOrderDetail.ReadOnly = True
                    txtMaterialCost.ReadOnly = False
                    txtLaborCost.ReadOnly = False
                    txtMiscCost.ReadOnly = False
                    pbDelete.Enabled = False
                    pbDelete.Visible = False
                    pbCompleteWO.Enabled = False
                    pbCompleteWO.Visible = False
                End If
                Exit For
            End If
        Next
        ' These lines apply to every loaded order and override the branch above. Only
        ' pbCompleteWO_Click makes the cost boxes and Completed By editable again.
        txtMaterialCost.ReadOnly = True 'everyone disable these
        txtLaborCost.ReadOnly = True
        txtMiscCost.ReadOnly = True
        cboCompletedBy.Enabled = False
        btnPrint.Enabled = True
        btnPrint.Visible = True
    End Sub

    ''' <summary>
    ''' Discards unsaved input and returns to a blank new order; nothing is written.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Call ClearOrder()

    End Sub

    ''' <summary>
    ''' Drops everything up to and including the first currency symbol, then converts the rest.
    ''' InStr returns 0 when the symbol is absent, so Mid from position 1 keeps the whole trimmed
    ''' string. Example with symbol "$": "$12.50" becomes "12.50", giving 12.5. Empty or non-numeric
    ''' text gives 0.
    ''' </summary>
    Private Function CurrencyToDecimal(ByVal sValue As String) As Decimal
        Dim iPos As Integer
        Dim sWorkStr As String

        sWorkStr = Trim(sValue)
        iPos = InStr(sWorkStr, Globals.VM_Format.CurrSymb(False))
        If Not iPos = -1 Then
            sWorkStr = Mid(sWorkStr, iPos + 1)
        Else
            sWorkStr = sValue
        End If
        If IsNumeric(sWorkStr) Then CurrencyToDecimal = CDec(sWorkStr)
    End Function

    ''' <summary>
    ''' Switches the loaded order into completion mode. It unlocks the detail and cost fields and
    ''' puts today's server date in the completed box. It rebuilds the Completed By list with active
    ''' employees only and preselects the logged-in employee. Nothing is saved until Save is
    ''' pressed; m_bCompletedWO makes SaveWorkOrder take the completion path.
    ''' </summary>
    Private Sub pbCompleteWO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCompleteWO.Click
        txtReferredTo.ReadOnly = False
        txtReferralComment.ReadOnly = False
        cboMaintItem.Enabled = True
        txtWorkOrderDetail.ReadOnly = False
        txtMaterialCost.ReadOnly = False
        txtLaborCost.ReadOnly = False
        txtMiscCost.ReadOnly = False
        txtDateCompleted.Text = ServerTimeStamp.ToShortDateString
        marrCompletedBy = Utility.BuildComboArray("SecEmployee", "LastName", "EmployeeID", "EmployeeID", "", "DeptID = 5 AND StatusActive=1", "", True)
        marrCompletedBy.Insert(0, New ComboArray("", -1))
        cboCompletedBy.DataSource = marrCompletedBy
        cboCompletedBy.DisplayMember = "Description"
        cboCompletedBy.ValueMember = "ID"
        cboCompletedBy.SelectedValue = Globals.VM_EmpLogIn.EmployeeID
        cboCompletedBy.Enabled = True
        RemoveHandler cboCompletedBy.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboCompletedBy.KeyDown, AddressOf Utility.ComboKeyDown

        pbCompleteWO.Enabled = False
        pbCompleteWO.Visible = False
        m_bCompletedWO = True
        cboCompletedBy.Focus()
    End Sub

    ''' <summary>
    ''' Clears the form only after a successful save, so after a validation failure the user's input
    ''' stays for correction. The flag is then reset for the next attempt.
    ''' </summary>
    Private Sub pbSaveWO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSaveWO.Click
        Call SaveWorkOrder()
        If mValidateAdd = True Then
            Call ClearOrder()
        End If
        mValidateAdd = True
    End Sub

    'Here we prevent the creation of a work order if certain fields are null or data is invalid.
    Private Sub ValidateAdd()
        ' Checks stop at the first failure, focus the offending control and use the can-not-create
        ' caption. When both room and common area are blank, focus ends on the common area because
        ' it is set last.
        mValidateAdd = True
        Dim dtCurrentDate As Date = AccountingTimeStamp().Date

        If cboRooms.Text = "" And cboCommonArea.Text = "" Then
            MsgBox(m_sMsg_You_must_enter_a_room_number_or_common_area, , m_sMsg_Can_not_create_work_order)
            mValidateAdd = False
            If cboRooms.Text = "" Then
                cboRooms.Focus()
            End If
            If cboCommonArea.Text = "" Then
                cboCommonArea.Focus()
            End If
            Exit Sub
        End If


        ' The out date fails if it is blank, not a date, or earlier than today's accounting date
        ' while not completing. Text that is not a date gets the same "today or later" message.
        If txtOutOfServiceDate.Text = "" Then
            MsgBox(m_sMsg_Out_of_service_date_can_not_be_blank, , m_sMsg_Can_not_create_work_order)
            mValidateAdd = False
            txtOutOfServiceDate.Focus()
            Exit Sub
        ElseIf Not IsDate(Trim(txtOutOfServiceDate.Text)) Then
            MsgBox(m_sMsg_Out_of_service_date_must_be_greater_than_or_equal_to_today, , m_sMsg_Can_not_create_work_order)
            mValidateAdd = False
            txtOutOfServiceDate.Focus()
            Exit Sub
        ElseIf Not m_bCompletedWO AndAlso CDate(txtOutOfServiceDate.Text) < dtCurrentDate Then
            MsgBox(m_sMsg_Out_of_service_date_must_be_greater_than_or_equal_to_today, , m_sMsg_Can_not_create_work_order)
            mValidateAdd = False
            txtOutOfServiceDate.Focus()
            Exit Sub
        End If

        ' The back date may equal the out date, which makes an order covering no night, but it may
        ' not be earlier than the out date.
        If txtBackInServiceDate.Text = "" Then
            MsgBox(m_sMsg_Back_in_service_date_can_not_be_blank, , m_sMsg_Can_not_create_work_order)
            mValidateAdd = False
            txtBackInServiceDate.Focus()
            Exit Sub
        ElseIf Not IsDate(Trim(txtBackInServiceDate.Text)) Then
            MsgBox(m_sMsg_Back_in_service_date_must_be_greater_than_or_equal_to_out_of_service_date, , m_sMsg_Can_not_create_work_order)
            mValidateAdd = False
            txtBackInServiceDate.Focus()
            Exit Sub
        ElseIf CDate(txtBackInServiceDate.Text) < CDate(txtOutOfServiceDate.Text) Then
            MsgBox(m_sMsg_Back_in_service_date_must_be_greater_than_or_equal_to_out_of_service_date, , m_sMsg_Can_not_create_work_order)
            mValidateAdd = False
            txtBackInServiceDate.Focus()
            Exit Sub
        End If

        If cboAssignedTo.Text = "" Then
            MsgBox(m_sMsg_Assigned_to_employee_can_not_be_blank, , m_sMsg_Can_not_create_work_order)
            mValidateAdd = False
            cboAssignedTo.Focus()
            Exit Sub
        End If

        ' This chain is reached only when every earlier check passed. After the item check it
        ' repeats the today and ordering tests, and this repeat also applies while completing.
        If cboMaintItem.Text = "" Then
            MsgBox(m_sMsg_Maintenance_item_can_not_be_blank, , m_sMsg_Can_not_create_work_order)
            mValidateAdd = False
            cboMaintItem.Focus()
        ElseIf CDate(txtOutOfServiceDate.Text) < CDate(AccountingTimeStamp.ToShortDateString) Then
            MsgBox(m_sMsg_Out_of_service_date_must_be_greater_than_or_equal_to_today, , m_sMsg_Can_not_create_work_order)
            mValidateAdd = False
            txtOutOfServiceDate.Focus()
        ElseIf CDate(txtBackInServiceDate.Text) < CDate(txtOutOfServiceDate.Text) Then
            MsgBox(m_sMsg_Back_in_service_date_must_be_greater_than_or_equal_to_out_of_service_date, , m_sMsg_Can_not_create_work_order)
            mValidateAdd = False
            txtBackInServiceDate.Focus()
        End If

    End Sub

    ''' <summary>
    ''' For an existing order only the assignee and the item are required. Dates are handled by
    ''' ValidateAvailability, and the date boxes are read-only anyway.
    ''' </summary>
    Private Sub ValidateEdit()
        mValidateAdd = True
        If cboAssignedTo.Text = "" Then
            MsgBox(m_sMsg_Assigned_to_employee_can_not_be_blank, , m_sMsg_Can_not_create_work_order)
            mValidateAdd = False
            Exit Sub
        End If

        If cboMaintItem.Text = "" Then
            MsgBox(m_sMsg_Maintenance_item_can_not_be_blank, , m_sMsg_Can_not_create_work_order)
            mValidateAdd = False
        End If

    End Sub
    'this validate availability first
    Private Sub ValidateAvailability()
        ' Checks a room order's range against other work orders and against room availability. It
        ' runs only when the out and back texts differ and, for an existing order, only when they
        ' differ from the stored dates. The comparison of the two texts is done on strings, so the
        ' same date written two ways counts as different. Common-area orders, whose room text is
        ' blank, are never checked. When the check fails for an existing order, the boxes are put
        ' back to the stored dates.
        Dim dtOutOfServiceDate As Date
        Dim dtBackInServiceDate As Date
        If cboRooms.Text <> "" Then
            If txtOutOfServiceDate.Text <> txtBackInServiceDate.Text Then
                'determine if the in and out dates being changed
                If mMaintWorkOrderID <> 0 Then
                    Dim icount As Integer
                    ' Reads the stored dates of the order being edited, to tell whether the user
                    ' changed its range.
                    For icount = 0 To dtMaintWorkOrder.Rows.Count - 1
                        If dtMaintWorkOrder.Rows(icount)("MaintWorkOrderID") = mMaintWorkOrderID Then
                            dtOutOfServiceDate = dtMaintWorkOrder.Rows(icount)("OutofServiceDate")
                            dtBackInServiceDate = dtMaintWorkOrder.Rows(icount)("BackinServiceDate")
                        End If
                    Next
                End If

                'check to see if BIS/OOS is duplicated or overlaps a current work order. This will stop overbooking.
                If mMaintWorkOrderID = 0 OrElse dtOutOfServiceDate <> CDate(txtOutOfServiceDate.Text) OrElse dtBackInServiceDate <> CDate(txtBackInServiceDate.Text) Then
                    If Business.Maintenance.IsDupWorkOrder(cboRooms.SelectedValue, CDate(txtOutOfServiceDate.Text), CDate(txtBackInServiceDate.Text), mMaintWorkOrderID) Then
                        MsgBox(m_sMsg_Duplicate_or_Overlapping_Work_Order, , m_sMsg_Can_not_create_work_order)
                        mValidateAdd = False
                    Else
                        ' Only element 0 of the result is read: 2 is refused as already blocked, 1
                        ' as room type oversold, and any other value passes.
                        Dim marrAvailability As ArrayList = GetRoomAvailability(cboRooms.SelectedValue, CDate(txtOutOfServiceDate.Text), CDate(txtBackInServiceDate.Text))

                        If marrAvailability(0) = 2 Then 'Room is blocked by reservation
                            MsgBox(m_sMsg_Room_is_already_blocked, , m_sMsg_Can_not_create_work_order)
                            mValidateAdd = False
                        End If

                        If marrAvailability(0) = 1 Then
                            MsgBox(m_sMsg_Room_type_oversold, , m_sMsg_Can_not_create_work_order)
                            mValidateAdd = False
                        End If
                    End If
                    If Not mValidateAdd Then
                        If mMaintWorkOrderID <> 0 Then
                            txtOutOfServiceDate.Text = dtOutOfServiceDate.ToShortDateString()
                            txtBackInServiceDate.Text = dtBackInServiceDate.ToShortDateString()
                        End If
                    End If
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Text that Convert.ToDateTime cannot parse cancels validation, which keeps focus in the box.
    ''' Empty text is accepted here and left to ValidateAdd.
    ''' </summary>
    Private Sub txtOutOfServiceDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtOutOfServiceDate.Validating
        Try
            If Not txtOutOfServiceDate.Text = "" Then
                Dim dtDate As New Date
                dtDate = Convert.ToDateTime(txtOutOfServiceDate.Text)
            End If
        Catch ex As Exception
            e.Cancel = True
            MsgBox(m_sMsg_Only_dates_allowed)
        End Try

    End Sub

    ''' <summary>
    ''' Same check as the out-of-service box.
    ''' </summary>
    Private Sub txtBackInServiceDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtBackInServiceDate.Validating
        Try
            If Not txtBackInServiceDate.Text = "" Then
                Dim dtDate As New Date
                dtDate = Convert.ToDateTime(txtBackInServiceDate.Text)
            End If
        Catch ex As Exception
            e.Cancel = True
            MsgBox(m_sMsg_Only_dates_allowed)
        End Try

    End Sub

    ''' <summary>
    ''' Hover effect: each Enter and Leave pair below swaps a control between its _B and _G
    ''' translated images; delete uses _C on enter.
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

    Private Sub pbDelete_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbDelete.MouseEnter
        pbDelete.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbDel_C")
    End Sub

    Private Sub pbDelete_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbDelete.MouseLeave
        pbDelete.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbDel_G")
    End Sub

    Private Sub btnPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.MouseEnter
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub btnPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.MouseLeave
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    ''' <summary>
    ''' Toggles the shared calendar next to the out-date box. A Top value of 115 also marks which
    ''' box the calendar serves, because Cal1_DateChanged dispatches on Cal1.Top. The calendar opens
    ''' on the box's date, or on the accounting date if the box is empty. Text that cannot be parsed
    ''' as a date is cleared.
    ''' </summary>
    Private Sub pbCalStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCalStart.Click
        Try
            Cal1.Top = 115
            Cal1.Left = 370
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            ' Make sure the Calendar takes on the value in TextBox
            If Cal1.Visible Then
                If Trim(txtOutOfServiceDate.Text).Length > 0 Then
                    Try
                        Cal1.SetDate(CDate(Trim(txtOutOfServiceDate.Text)))
                    Catch ex As Exception
                        txtOutOfServiceDate.Text = ""
                    End Try
                Else

                    Cal1.SetDate(AccountingTimeStamp)

                End If
                Call Cal1.BringToFront()
            End If
        Catch ex As Exception
            'do nothing here
        End Try

    End Sub

    ''' <summary>
    ''' Same as pbCalStart_Click, but with Top set to 150, which Cal1_DateChanged treats as the
    ''' back-in-service box.
    ''' </summary>
    Private Sub pbCalEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCalEnd.Click
        'currently you clicked the calendar pic on the first text box (out of service date)
        'we want the calendar to appear next to the second text box (back in service date)
        Try
            Cal1.Top = 150
            Cal1.Left = 370
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            ' Make sure the Calendar takes on the value in TextBox
            If Cal1.Visible Then
                If Trim(txtBackInServiceDate.Text).Length > 0 Then
                    Try
                        Cal1.SetDate(CDate(Trim(txtBackInServiceDate.Text)))
                    Catch ex As Exception
                        txtBackInServiceDate.Text = ""
                    End Try
                Else
                    Cal1.SetDate(AccountingTimeStamp)
                End If
                Call Cal1.BringToFront()
            End If
        Catch ex As Exception
            'do nothing here
        End Try

    End Sub

    ''' <summary>
    ''' Writes the picked date into the box chosen by Cal1.Top and always hides the calendar
    ''' afterwards. For the start box, a past date becomes today, and a back date earlier than the
    ''' new out date is moved up to it. For the end box, a date before today or before the out date
    ''' becomes the out date. Example: with the out date on today+2, picking today+1 sets the back
    ''' date to today+2. With an empty out date, CDate fails, the catch discards the error and the
    ''' back date stays unchanged.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case Cal1.Top
                Case 115
                    ' Start Date
                    If CDate(e.Start.ToShortDateString) < CDate(AccountingTimeStamp.ToShortDateString) Then
                        'if date entered is less than today's date then set date as today's date
                        txtOutOfServiceDate.Text = AccountingTimeStamp.ToShortDateString
                    Else
                        txtOutOfServiceDate.Text = e.Start.ToShortDateString
                    End If
                    If Len(txtBackInServiceDate.Text) > 0 Then
                        If CDate(txtOutOfServiceDate.Text) > CDate(txtBackInServiceDate.Text) Then
                            ' Realign the BackInServiceDate
                            txtBackInServiceDate.Text = txtOutOfServiceDate.Text
                        End If
                    End If

                Case 150
                    ' End Date
                    If CDate(e.Start.ToShortDateString) < CDate(AccountingTimeStamp.ToShortDateString) _
                                Or CDate(e.Start.ToShortDateString) < CDate(txtOutOfServiceDate.Text) Then
                        'if date entered is less than today's date or is less than out of service then set date as out of service
                        txtBackInServiceDate.Text = txtOutOfServiceDate.Text
                    Else
                        txtBackInServiceDate.Text = e.Start.ToShortDateString
                    End If
            End Select

        Catch ex As Exception
            'do nothing
        Finally
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try

    End Sub

    ''' <summary>
    ''' Deletes an open order and releases its room; an order whose completed text is not blank is
    ''' refused. The table is copied before the row is deleted, so the deleted row's dates can still
    ''' be passed to SendPSPECIFIC. Exit For leaves i on the matched index, so dt.Rows(i) is the
    ''' same row in the copy. Unblocking and usage use the dates currently shown in the text boxes.
    ''' </summary>
    Private Sub pbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDelete.Click
        Dim dtOutOfServiceDate As Date
        Dim dtBackInServiceDate As Date

        If Trim(txtDateCompleted.Text) = "" Then
            Dim i As Integer
            Dim dt As DataTable
            'start the cycle through the rows
            For i = 0 To dtMaintWorkOrder.Rows.Count - 1

                If dtMaintWorkOrder.Rows(i)("MaintWorkOrderID") = mMaintWorkOrderID Then
                    dt = dtMaintWorkOrder.Copy

                    dtMaintWorkOrder.Rows(i).Delete()
                    Globals.Tables.Update(dtMaintWorkOrder)
                    ' AcceptChanges after Update removes the deleted row from the table, so later
                    ' scans no longer see it.
                    dtMaintWorkOrder.AcceptChanges()
                    Exit For
                End If
            Next

            If txtOutOfServiceDate.Text.Length > 0 And txtBackInServiceDate.Text.Length > 0 Then
                ' The text is converted to Date implicitly. An order whose two dates are equal has
                ' nothing to unblock, release or publish.
                dtOutOfServiceDate = txtOutOfServiceDate.Text
                dtBackInServiceDate = txtBackInServiceDate.Text

                'deleting work order, so unblock room and update AvailUsage
                If dtOutOfServiceDate <> dtBackInServiceDate Then
                    UnblockRoom(cboRooms.SelectedValue, dtOutOfServiceDate, dtBackInServiceDate)
                    UpdateAvailUsage(GetRoomType(cboRooms.SelectedValue), dtOutOfServiceDate, dtBackInServiceDate, -1)
                    Call SendPSPECIFIC(dt.Rows(i))

                End If

            End If
            ClearOrder()
        Else
            MsgBox(m_sMsg_Cannot_remove_a_completed_work_order)
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the total from the three cost boxes and shows it in the culture's currency
    ''' format. The same Leave event also runs txtMaterialCost_Leave for this box, which reformats
    ''' the box itself.
    ''' </summary>
    Private Sub txtMiscCost_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMiscCost.Leave
        Dim cTotalCost As Decimal
        'Unformat the data first
        'update totalcost
        cTotalCost = CurrencyToDecimal(txtLaborCost.Text) + CurrencyToDecimal(txtMaterialCost.Text) + CurrencyToDecimal(txtMiscCost.Text)
        txtTotalCost.Text = Format(cTotalCost, "c")
    End Sub

    ''' <summary>
    ''' Saves the current edits first. This path does not call ClearOrder, so for a loaded order the
    ''' ID is still set when the report is built. The report table needs at least one row, because
    ''' parameter 3 reads OutOfServiceDate from row 0. Parameters 0 to 4 are the heading with the
    ''' hotel name and current time, the employee login, a fixed department label, the out date, and
    ''' the short date format.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim rptReservation As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim rptdt As New DataTable("udf_VM_MaintWorkOrder")
        Dim dlgPrint As New PrintDialog

        SaveWorkOrder()
        If mMaintWorkOrderID <> 0 Then
            rptdt = Business.Reports.MaintWorkOrderReport(mMaintWorkOrderID, "")
            rptReservation = ReportFactory.Get("ManRepWO", False, False)
            rptReservation.SetDataSource(rptdt)
            rptReservation.SetParameterValue(0, GetHotelName() & Globals.VM_Date._Now())
            rptReservation.SetParameterValue(1, Globals.VM_EmpLogIn.EmpLogIn)
            rptReservation.SetParameterValue(2, "MAINTENANCE")
            rptReservation.SetParameterValue(3, CDate(rptdt.Rows(0)("OutOfServiceDate")))
            rptReservation.SetParameterValue(4, Globals.VM_Date.VM_DateInfo.dtShortFormat)

            dlgPrint.Document = New Printing.PrintDocument() 'the print dialog object must have a document attached to get the correct value for "PrinterName"
            dlgPrint.PrinterSettings = New Printing.PrinterSettings
            ' The report starts with the printer name from fresh PrinterSettings; the dialog's
            ' choice replaces it only when the user confirms with OK.
            rptReservation.PrintOptions.PrinterName = dlgPrint.PrinterSettings.PrinterName

            If dlgPrint.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim strPrinter As String = dlgPrint.PrinterSettings.PrinterName
                rptReservation.PrintOptions.PrinterName = strPrinter
                ' Prints one copy, collated, pages 1 through 999.
                Call rptReservation.PrintToPrinter(1, True, 1, 999)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reformats each cost box and the total to the culture's currency format when focus leaves it;
    ''' text that is not numeric becomes zero. sender is late bound, so it must be a control that
    ''' has a Text property.
    ''' </summary>
    Private Sub txtMaterialCost_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMiscCost.Leave, txtMaterialCost.Leave _
        , txtLaborCost.Leave, txtTotalCost.Leave
        If IsNumeric(sender.text) Then
            sender.text = Format(CDec(sender.text), "c")
        Else
            sender.text = Format(0, "c")
        End If
    End Sub

    ''' <summary>
    ''' ValKey judges each keystroke for a money value with 2 decimals. A result of 0 discards the
    ''' key, Enter moves focus on by sending Tab, and any other result lets the key through.
    ''' </summary>
    Private Sub txtMaterialCost_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaterialCost.KeyPress
        Select Case ValKey(vKey.Money, Asc(e.KeyChar), 2, txtMaterialCost)
            Case 0 : e.Handled = True : Exit Sub
            Case Keys.Enter : SendKeys.Send("{TAB}")
        End Select
    End Sub

    ''' <summary>
    ''' Same keystroke filter as the material cost box.
    ''' </summary>
    Private Sub txtLaborCost_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLaborCost.KeyPress
        Select Case ValKey(vKey.Money, Asc(e.KeyChar), 2, txtLaborCost)
            Case 0 : e.Handled = True : Exit Sub
            Case Keys.Enter : SendKeys.Send("{TAB}")
        End Select
    End Sub

    ''' <summary>
    ''' Same keystroke filter as the material cost box.
    ''' </summary>
    Private Sub txtMiscCost_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMiscCost.KeyPress
        Select Case ValKey(vKey.Money, Asc(e.KeyChar), 2, txtMiscCost)
            Case 0 : e.Handled = True : Exit Sub
            Case Keys.Enter : SendKeys.Send("{TAB}")
        End Select
    End Sub
End Class
