' Drives a point-of-sale screen. Choosing a revenue center button loads that center's tickets into
' grdTickets, and choosing a ticket loads its items into grdItems; the entry fields, Void,
' Transfer and Send to Monitor then act on the items held in the bound lists. Form-level state
' carries the selection from one handler to the next: revenueCenterID, ticketID, ticketStatus, the
' tickets and items lists, and item, the item being edited. Most actions check a revenue center,
' then a ticket, then an open ticket, in that order, before calling the shared POS service and
' reloading the grids. Option Compare Text makes every string =, <> and InStr comparison in this
' class ignore case, including the instructions check in btnSave_Click.
Option Compare Text

Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Contracts.Models.POS
Imports BelroVan.Business


Public Class frmPOS_Home

#Region " Local Const's "
    ''' <summary>
    ''' The values 0, 1 and 2 match the IDs given to arrItemStatus in Load, so an item's
    ''' MonitorStatus number is shown as ENTERED, PENDING or COMPLETE text in the item grid.
    ''' btnSendToMonitor_Click moves items from ENTERED to PENDING.
    ''' </summary>
    Private Enum eMonitorStatus
        ENTERED = 0
        PENDING = 1
        COMPLETE = 2
    End Enum

    ''' <summary>
    ''' These are public instance fields, not constants, so their text can be changed on the form
    ''' object. The ticket and item status strings are copied into the status lookup lists when Load
    ''' runs, so a later change shows only after Load runs again.
    ''' </summary>
    Public m_sMsg_Ticket_Status_Open As String = "OPEN"
    Public m_sMsg_Ticket_Status_Closed As String = "CLOSED"
    Public m_sMsg_Item_Status_Entered As String = "ENTERED"
    Public m_sMsg_Item_Status_Pending As String = "PENDING"
    Public m_sMsg_Item_Status_Complete As String = "COMPLETE"
    Public m_sMsg_Revenue_Center_not_selected As String = "Revenue Center has not been selected!"
    Public m_sMsg_Location_is_required As String = "Location is required!"
    ''' <summary>
    ''' CellValidating builds the location prompts as this text, a space, the location's display
    ''' text and "?".
    ''' </summary>
    Public m_sMsg_remove_location As String = "Are you sure you want to remove location"
    Public m_sMsg_change_location As String = "Are you sure you want to change the location to"
    Public m_sMsg_Items_not_selected As String = "No Items have been selected!"
    Public m_sMsg_Ticket_not_selected As String = "A Ticket has not been selected!"
    Public m_sMsg_Ticket_Not_Open As String = "Ticket is not OPEN"
    Public m_sMsg_Ticket_Not_Found As String = "Ticket number not found in this Revenue Center"
    Public m_sMsg_Are_you_sure_ReOpen As String = "Are you sure you wish to Re-Open Ticket?"
    Public m_sMsg_Item_info_not_entered As String = "Enter Bar/Item Code or Select Item from Drop Down"
    Public m_sMsg_Enter_valid_Ticket As String = "Enter valid Ticket #!"
    Public m_sMsg_Revenue_Centers As String = "Revenue Centers"
    Public m_sMsg_Pay_Close_Ticket As String = "Pay / Close Ticket"
    Public m_sMsg_Re_Open_Ticket As String = "Re-Open Ticket"
    Public m_sMsg_Printer_Error As String = "Printing Error!"
    Public m_sMsg_Items_sent_to_Monitor As String = "Items sent to Monitor"
    ''' <summary>
    ''' Shown only as a warning. Sending continues after the box is closed.
    ''' </summary>
    Public m_sMsg_Ticket_already_has_items As String = "Ticket already has PENDING items!"
    Public m_sMsg_Items_transferred As String = "Items transferred"
    Public m_sMsg_Item_Not_Found As String = "Item not found!"
    ''' <summary>
    ''' Passed to VoidItems together with the accounting timestamp and employee ID of the void.
    ''' </summary>
    Public m_sMsg_POS_Void As String = "POS Void"


#End Region

#Region " Local Objects "
    ''' <summary>
    ''' A single service instance, built around this crypto object, serves the whole form. It is
    ''' also handed to the pick-location, close, auth and transfer dialogs, so they work against the
    ''' same object, and btnSetup_Click reloads its configuration in place.
    ''' </summary>
    Private oPOS_Crypto As IPOS_Crypto = New POS_Crypto()
    Private oPOS_Service As IPOSService = New [Shared].Services.POS.POS_Service(oPOS_Crypto)
#End Region

#Region " Local Variables "
    ''' <summary>
    ''' Copied from the selected revenue center. btnSave_Click adds no item while it is 0, and every
    ''' new item is stamped with it.
    ''' </summary>
    Private houseAcctID As Integer = 0
    ''' <summary>
    ''' Zero means no revenue center is chosen. Almost every action button checks this first and
    ''' shows m_sMsg_Revenue_Center_not_selected.
    ''' </summary>
    Private revenueCenterID As Integer = 0
    Private revenueCenterName As String = ""
    ''' <summary>
    ''' Holds every center returned by the service. Buttons are built only for the Active ones, and
    ''' GetRevenueCenter searches this list.
    ''' </summary>
    Private revenueCenters As List(Of POS_RevenueCenter)
    Private revenueCenter As POS_RevenueCenter
    ''' <summary>
    ''' ID of the ticket selected in grdTickets, or 0 for none. DisplayTicketsGrid also compares it
    ''' with its argument to decide whether to reload the ticket list.
    ''' </summary>
    Private ticketID As Integer
    ''' <summary>
    ''' Status of the selected ticket: 0 is open and 1 is closed, matching the IDs in
    ''' arrTicketStatus. Item changes are allowed only at 0, and btnCloseTicket_Click uses it to
    ''' choose between paying a ticket and re-opening it.
    ''' </summary>
    Private ticketStatus As Integer = 0
    ''' <summary>
    ''' Bound to grdTickets, so grid edits write straight into these objects. They are saved back
    ''' through SaveTickets after each cell change and when the form closes.
    ''' </summary>
    Private tickets As List(Of POS_Ticket)
    ''' <summary>
    ''' Bound to grdItems. The editable Select check box writes each item's Selected flag here, and
    ''' Void, Transfer and Send to Monitor read those flags from this list rather than from the
    ''' grid.
    ''' </summary>
    Private items As List(Of POS_Item)
    ''' <summary>
    ''' Caches the last account code looked up, so cboAcctCodes_SelectionChangeCommitted queries the
    ''' service only when the chosen ID differs.
    ''' </summary>
    Private acctCode As POS_AcctCode
    ''' <summary>
    ''' Nothing means the entry fields describe a new item to add. A value means an existing item
    ''' was picked in grdItems, and btnSave_Click then updates only its instructions.
    ''' txtBarCode_LostFocus and the price prefill also act only while this is Nothing.
    ''' </summary>
    Private item As POS_Item
    ''' <summary>
    ''' Location lookup for the current revenue center. A blank entry with ID 0 is inserted at index
    ''' 0.
    ''' </summary>
    Private arrLocations As ArrayList
    ''' <summary>
    ''' Active account codes of the current revenue center. A blank entry with ID -1 is inserted at
    ''' index 0, so the SelectedValue &gt; 0 checks fail while nothing is chosen.
    ''' </summary>
    Private arrPostAcctCodes As ArrayList
    ''' <summary>
    ''' Built once, when the form object is created, from active employees sorted by login. It
    ''' supplies the operator text for both the TicketBy and PostedByID grid columns.
    ''' </summary>
    Private arrEmployees As ArrayList = Utility.BuildComboArray("SecEmployee", "EmpLogin", "EmployeeID", "", "", "StatusActive=1", "EmpLogin", True)
    Private arrTicketStatus As ArrayList
    Private arrItemStatus As ArrayList

    ''' <summary>
    ''' Guards txtTicketNumber_Leave against running again while it is already running. Message
    ''' boxes and focus changes inside it, and btnTicketSearch_Click calling it directly, could
    ''' otherwise start a second search.
    ''' </summary>
    Private searchingForTicket As Boolean = False
#End Region

#Region " Local Forms "
    ''' <summary>
    ''' References to the open child dialogs, kept so FormClosing can close any that are still
    ''' shown. Each handler sets its reference back to Nothing once ShowDialog returns.
    ''' </summary>
    Private ofrmPOS_Setup As frmPOS_Setup
    Private ofrmPOS_Monitor As frmPOS_Monitor
    Private ofrmPOS_Reports As frmPOS_Reports
    Private ofrmPOS_PickLocation As frmPOS_PickLocation
    Private ofrmPOS_GenSearch As frmGenSearch
    Private ofrmPOS_CloseTicket As frmPOS_CloseTicket
    Private ofrmPOS_AuthTicket As frmPOS_AuthTicket
    Private ofrmPOS_TransferItem As frmPOS_TransferItem
#End Region

#Region " Form & Control Events "
    ''' <summary>
    ''' After the setup dialog closes, the service reloads its configuration and the Load handler
    ''' runs again to rebuild the revenue center buttons. revenueCenterID is left as it was, so Load
    ''' selects the same center again.
    ''' </summary>
    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        ofrmPOS_Setup = New frmPOS_Setup
        ofrmPOS_Setup.ShowDialog()
        ofrmPOS_Setup = Nothing
        oPOS_Service.LoadConfig()
        frmPOS_Home_Load(sender, e)
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs the FormClosing handler first, which saves the ticket list and closes any open dialogs
    ''' before the modal monitor opens. Its arguments can be Nothing because that handler never
    ''' reads them. On return ticketID is zeroed so the grid reloads, since items may have changed
    ''' status in the monitor.
    ''' </summary>
    Private Sub btnMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMonitor.Click
        If revenueCenterID > 0 Then
            Me.frmPOS_Home_FormClosing(Nothing, Nothing)
            ofrmPOS_Monitor = New frmPOS_Monitor(revenueCenterID)
            ofrmPOS_Monitor.lblRevenueCenter.Text = revenueCenterName
            ofrmPOS_Monitor.ShowDialog()
            ofrmPOS_Monitor = Nothing
            ticketID = 0
            DisplayTicketsGrid()
        Else
            MsgBox(m_sMsg_Revenue_Center_not_selected)
        End If
    End Sub

    ''' <summary>
    ''' Also called directly by btnMonitor_Click. Moving focus to txtBarCode first lets the control
    ''' that had focus finish its pending edit, such as a grid cell, so the edited value is in
    ''' tickets before SaveTickets runs.
    ''' </summary>
    Private Sub frmPOS_Home_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        txtBarCode.Focus()

        oPOS_Service.SaveTickets(tickets)

        If ofrmPOS_Setup IsNot Nothing Then
            ofrmPOS_Setup.Close()
            ofrmPOS_Setup = Nothing
        End If

        If ofrmPOS_Monitor IsNot Nothing Then
            ofrmPOS_Monitor.Close()
            ofrmPOS_Monitor = Nothing
        End If

        If ofrmPOS_Reports IsNot Nothing Then
            ofrmPOS_Reports.Close()
            ofrmPOS_Reports = Nothing
        End If

        If ofrmPOS_PickLocation IsNot Nothing Then
            ofrmPOS_PickLocation.Close()
            ofrmPOS_PickLocation = Nothing
        End If

        If ofrmPOS_GenSearch IsNot Nothing Then
            ofrmPOS_GenSearch.Close()
            ofrmPOS_GenSearch = Nothing
        End If

        If ofrmPOS_CloseTicket IsNot Nothing Then
            ofrmPOS_CloseTicket.Close()
            ofrmPOS_CloseTicket = Nothing
        End If

        If ofrmPOS_AuthTicket IsNot Nothing Then
            ofrmPOS_AuthTicket.Close()
            ofrmPOS_AuthTicket = Nothing
        End If

        If ofrmPOS_TransferItem IsNot Nothing Then
            ofrmPOS_TransferItem.Close()
            ofrmPOS_TransferItem = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Handled by RevCenterButtons_Click through AddHandler in DisplayRevenueCenterButtons. Load
    ''' raises it to select the stored revenue center again without a real button click.
    ''' </summary>
    Private Event SelectRevCenter As EventHandler
    ''' <summary>
    ''' Runs at start-up and again from btnSetup_Click. It rebuilds the status lookup lists, reloads
    ''' the revenue centers and their buttons, restyles both grids, and then selects the previously
    ''' chosen center again if there was one.
    ''' </summary>
    Private Sub frmPOS_Home_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim oControl As Control

        arrTicketStatus = New ArrayList
        arrTicketStatus.Add(New ComboArray(m_sMsg_Ticket_Status_Open, 0))
        arrTicketStatus.Add(New ComboArray(m_sMsg_Ticket_Status_Closed, 1))

        arrItemStatus = New ArrayList
        arrItemStatus.Add(New ComboArray(m_sMsg_Item_Status_Entered, 0))
        arrItemStatus.Add(New ComboArray(m_sMsg_Item_Status_Pending, 1))
        arrItemStatus.Add(New ComboArray(m_sMsg_Item_Status_Complete, 2))

        ' Index 0 of the ticket filter makes DisplayTicketsGrid limit tickets to the logged-in
        ' employee. Any other index leaves operatorID at 0.
        If cboTicketsFilter.SelectedIndex < 0 Then cboTicketsFilter.SelectedIndex = 0
        revenueCenters = oPOS_Service.GetRevenueCenters(0)

        DisplayRevenueCenterButtons()

        SetupGridStyles(grdTickets)
        SetupGridStyles(grdItems)

        ' Reselect the current revenue center
        If revenueCenterID > 0 Then
            ' Finds the button whose Tag holds the stored ID. When only one center is active,
            ' DisplayRevenueCenterButtons has already clicked it, so the selection runs a second
            ' time here.
            For Each oControl In grpRevenueCenters.Controls
                If oControl.GetType = GetType(Button) Then
                    If Not oControl.Tag Is Nothing AndAlso IsNumeric(oControl.Tag) AndAlso CInt(oControl.Tag) = revenueCenterID Then
                        RaiseEvent SelectRevCenter(oControl, e)
                        Exit For
                    End If
                End If
            Next
        End If

        ' The caption carries the accounting date, not the machine clock.
        grpRevenueCenters.Text = m_sMsg_Revenue_Centers & " - " & Utility.AccountingTimeStamp.Date.ToShortDateString
        ' Only supervisors see the setup button.
        btnSetup.Visible = Globals.VM_EmpLogIn.Supervisor

    End Sub

    ''' <summary>
    ''' Applies the shared header and cell colors, so both grids look the same whenever Load runs.
    ''' </summary>
    Private Sub SetupGridStyles(ByVal grid As DataGridView)
        With grid

            .ColumnHeadersDefaultCellStyle.BackColor = Utility.GridHeaderBkgrColor
            .ColumnHeadersDefaultCellStyle.ForeColor = Utility.GridHeaderTextColor
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .BackColor = Utility.GridCellBkgrColor
            .ForeColor = Utility.GridTextColor

        End With
    End Sub

    ''' <summary>
    ''' Rebuilds one row of buttons, one per active revenue center, spaced evenly across the group
    ''' box. The group's width is split into 2 × count half-slots, and button n is centered on
    ''' half-slot 2n+1. For example, a width of 600 with 3 centers gives centers at 100, 300 and
    ''' 500, and lefts of 31, 231 and 431 after subtracting half of the 138 width.
    ''' </summary>
    Private Sub DisplayRevenueCenterButtons()
        Dim intGrpWidth As Integer
        Dim intButtonWidth As Integer = 138
        Dim intButtonHeight As Integer = 56
        Dim intRevenueCenters As Integer = 0
        Dim intLoopInc As Integer = 14
        Dim intLoopCnt As Integer = 0
        Dim oRevenueCenter As POS_RevenueCenter
        Dim oButton As Button
        Dim oControl As Control


        intGrpWidth = grpRevenueCenters.Size.Width

        ' Clearing first stops a second Load from leaving the old buttons behind the new ones.
        grpRevenueCenters.Controls.Clear()

        ' Determine number of revenue centers
        For Each oRevenueCenter In revenueCenters
            If oRevenueCenter.Active Then
                intRevenueCenters += 1
            End If
        Next

        For Each oRevenueCenter In revenueCenters
            If oRevenueCenter.Active Then
                oButton = New Button
                oControl = oButton
                oControl.Parent = Me
                oButton.FlatStyle = FlatStyle.Flat
                ' A border in the form's own back color makes the flat border blend into the form.
                oButton.FlatAppearance.BorderColor = Me.BackColor
                oButton.Text = oRevenueCenter.RevenueCenterDescription
                oButton.TextAlign = ContentAlignment.MiddleCenter
                ' The revenue center ID stored here is read back by RevCenterButtons_Click and by
                ' the reselection loop in Load.
                oButton.Tag = oRevenueCenter.RevenueCenterID
                oButton.Font = New Font("Verdana", 11.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                oButton.BackColor = System.Drawing.Color.Transparent
                oButton.ForeColor = System.Drawing.Color.White
                ' Reuses the monitor button's image as the background of each revenue center
                ' button.
                oButton.BackgroundImage = btnMonitor.BackgroundImage
                oButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
                oButton.Location = New System.Drawing.Point(CInt(((intGrpWidth / (intRevenueCenters * 2)) * ((intLoopCnt * 2) + 1)) - (intButtonWidth / 2)), intLoopInc)
                oButton.Size = New System.Drawing.Size(intButtonWidth, intButtonHeight)
                ' TabStop is a Boolean, so the count, which is at least 1, converts to True.
                oButton.TabStop = intLoopCnt + 1
                AddHandler oButton.Click, AddressOf RevCenterButtons_Click
                grpRevenueCenters.Controls.Add(oButton)
                intLoopCnt += 1
            End If
        Next

        ' Select the revenue center directly when there is only one
        RemoveHandler SelectRevCenter, AddressOf RevCenterButtons_Click
        ' Removing the handler before adding it keeps a single subscription, even though this
        ' method runs on every Load.
        AddHandler SelectRevCenter, AddressOf RevCenterButtons_Click
        ' With exactly one button it is selected at once, and Nothing is passed as the event
        ' arguments.
        If grpRevenueCenters.Controls.Count = 1 Then
            RevCenterButtons_Click(grpRevenueCenters.Controls(0), Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Selects a revenue center from the sender's Tag. It loads the center's account codes and
    ''' locations, highlights the chosen button, shows the center's tickets, and sets btnAuthTicket.
    ''' It ends by switching to the open-tickets view, which reloads the ticket grid a second time.
    ''' </summary>
    Private Sub RevCenterButtons_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oControl As Control

        revenueCenterID = CInt(DirectCast(sender, Button).Tag.ToString)
        revenueCenterName = DirectCast(sender, Button).Text
        ' GetRevenueCenter returns Nothing for an ID it cannot find. In that case houseAcctID
        ' keeps the value it had before.
        revenueCenter = GetRevenueCenter(revenueCenterID)
        If Not revenueCenter Is Nothing Then
            houseAcctID = revenueCenter.HouseAcctID
        End If

        ' Only active account codes of this center are listed, sorted by description. Their IDs
        ' become cboAcctCodes values and are later stored as POS_AcctCodeID on new items.
        arrPostAcctCodes = Utility.BuildComboArray("POS_AcctCode", "POS_AcctCodeDescription", "POS_AcctCodeID", "POS_AcctCode", "", _
            "RevenueCenterID=" & revenueCenterID.ToString & " And Active=1", "POS_AcctCodeDescription", True)
        arrPostAcctCodes.Insert(0, New ComboArray("", -1))

        arrLocations = Utility.BuildComboArray("POS_Location", "LocationDescription", "LocationID", "", "", _
            "RevenueCenterID=" & revenueCenterID.ToString, "LocationDescription", True)
        ' Blank entry ID 0 lets a ticket's location cell show nothing when the ticket has no
        ' location.
        arrLocations.Insert(0, New ComboArray("", 0))

        cboAcctCodes.DataSource = arrPostAcctCodes
        cboAcctCodes.ValueMember = "ID"
        cboAcctCodes.DisplayMember = "Description"
        cboAcctCodes.SelectedIndex = 0

        ' Set Global Forecolor for current Revenue Center button only
        For Each oControl In grpRevenueCenters.Controls
            ' Any button still in the highlight color goes back to white, so only the button just
            ' chosen keeps the highlight.
            If oControl.ForeColor = Color.FromArgb(242, 189, 25) Then
                oControl.ForeColor = Color.White
            End If
        Next
        ' sender is typed as Object, so this property is set through late binding. Both a real
        ' button click and the raised SelectRevCenter event pass a Button here.
        sender.ForeColor = Color.FromArgb(242, 189, 25)

        ' Refresh Tickets Grid 
        ticketID = 0

        DisplayTicketsGrid(0)

        ' Enabled only when TipAcctCodeID has a value that converts to True. A numeric value
        ' converts to True when it is nonzero.
        If Not revenueCenter.TipAcctCodeID Is Nothing AndAlso CType(revenueCenter.TipAcctCodeID, Boolean) Then
            btnAuthTicket.Enabled = True
        Else
            btnAuthTicket.Enabled = False
        End If
        ' Resets the search controls and button captions to the open-tickets view for the new
        ' center.
        btnOpenTickets_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Rebuilds grdTickets from tickets and then loads the items of the selected ticket. The list
    ''' is fetched again unless pTicketID is nonzero and equal to ticketID. That case lets a caller
    ''' keep a list it has already loaded, such as a search result or the current list after the
    ''' auth dialog. With pTicketID left at 0 the condition is true for any ticketID, so the list is
    ''' always fetched.
    ''' </summary>
    Private Sub DisplayTicketsGrid(Optional ByVal pTicketID As Integer = 0)

        Dim dc_loc As New DataGridViewComboBoxColumn
        Dim dc_user As New DataGridViewComboBoxColumn
        Dim dc_stat As New DataGridViewComboBoxColumn

        ' With Nothing as sender, btnClear_Click only clears the entry fields. It does not change
        ' focus or enable any controls.
        btnClear_Click(Nothing, Nothing)

        Dim operatorID As Integer = 0

        If ticketID = 0 OrElse pTicketID <> ticketID Then

            If cboTicketsFilter.SelectedIndex = 0 Then operatorID = Globals.VM_EmpLogIn.EmployeeID

            tickets = oPOS_Service.GetTickets(revenueCenterID, False, 0, operatorID, 0, Nothing, Nothing)

        End If

        Dim bs1 As New BindingSource()
        bs1.DataSource = tickets
        bs1.AllowNew = True

        With grdTickets
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            .AllowUserToAddRows = False

            ' Clearing the columns lets the grid generate them again from POS_Ticket's properties
            ' before three of them are replaced below.
            .Columns.Clear()

            .DataSource = bs1

            ' The generated text column is replaced by a lookup column bound to the same property.
            ' The insert positions matter: CellValidating finds the location column as column
            ' index 2.
            .Columns.Remove("LocationID")
            With dc_loc
                .Name = "LocationID"
                .DataPropertyName = "LocationID"
                .DataSource = arrLocations
                .ValueMember = "ID"
                .DisplayMember = "Description"

                ' With only the blank entry present the center has no locations, so the drop-down
                ' arrow is hidden.
                If arrLocations.Count <= 1 Then .DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing

            End With
            .Columns.Insert(2, dc_loc)

            ' Becomes read-only below, so the operator name is display only.
            .Columns.Remove("TicketBy")
            With dc_user
                .Name = "TicketBy"
                .DataPropertyName = "TicketBy"
                .DataSource = arrEmployees
                .ValueMember = "ID"
                .DisplayMember = "Description"
                .DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing

            End With
            .Columns.Insert(3, dc_user)


            ' Read-only below, so a ticket's status cannot be changed in the grid. It changes
            ' through the close and re-open actions.
            .Columns.Remove("TicketStatus")
            With dc_stat
                .Name = "TicketStatus"
                .DataPropertyName = "TicketStatus"
                .DataSource = arrTicketStatus
                .ValueMember = "ID"
                .DisplayMember = "Description"
                .DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing

            End With
            .Columns.Insert(5, dc_stat)


            .Columns("TicketID").HeaderText = "Ticket #"
            .Columns("RevenueCenterID").Visible = False
            .Columns("LocationID").HeaderText = "Location"
            .Columns("TicketBy").HeaderText = "Operator"
            .Columns("TicketOpened").HeaderText = "Ticket Opened"
            .Columns("TicketStatus").HeaderText = "Ticket Status"
            .Columns("TicketByDesc").Visible = False
            .Columns("LocationDesc").Visible = False
            .Columns("IsDirty").Visible = False

            .Columns("TicketID").Width = 80
            .Columns("LocationID").Width = 297
            .Columns("TicketBy").Width = 120
            .Columns("TicketOpened").Width = 80
            .Columns("TicketStatus").Width = 100

            'set ReadOnly columns
            .Columns("TicketID").ReadOnly = True
            .Columns("TicketBy").ReadOnly = True
            .Columns("TicketOpened").ReadOnly = True
            .Columns("TicketStatus").ReadOnly = True
            ' Shows only the time the ticket was opened.
            .Columns("TicketOpened").DefaultCellStyle.Format = "HH:mm:ss"
            .Columns("TicketOpened").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .CurrentCell = Nothing

        End With

        ' Binding the grid can raise SelectionChanged and set ticketID, so it is zeroed again
        ' here. If pTicketID matches a row, selecting that row raises SelectionChanged, which sets
        ' ticketID and ticketStatus again. Otherwise ticketID stays 0 and the items grid loads for
        ' ticket 0.
        ticketID = 0
        btnClear_Click(Nothing, Nothing)
        txtTicketBalance.Text = ""
        ' Item entry stays disabled until a ticket row is selected.
        txtBarCode.Enabled = False
        cboAcctCodes.Enabled = False

        If pTicketID <> 0 Then
            Dim row As DataGridViewRow

            For Each row In grdTickets.Rows
                If CInt(row.Cells("TicketID").Value) = pTicketID Then
                    grdTickets.Rows(row.Index).Selected = True
                    Exit For
                End If
            Next
        End If

        ' Loads the items of whichever ticket is selected by now, or ticket 0 if none is.
        LoadTicketItems()

    End Sub

    ''' <summary>
    ''' Creates an open ticket for the logged-in employee at the accounting timestamp. When the
    ''' center requires a location, the user must first choose one in a dialog. The grid is then
    ''' reloaded and the new ticket is selected.
    ''' </summary>
    Private Sub btnNewTicket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewTicket.Click
        Dim oPOS_Ticket As POS_Ticket
        ' This local list hides the form's tickets field, so only the new ticket is passed to
        ' SaveTickets.
        Dim tickets As List(Of POS_Ticket)
        Dim intLocationID As Integer = 0
        Dim intTicketID As Integer = 0

        If revenueCenterID > 0 Then
            If Not revenueCenter Is Nothing AndAlso revenueCenter.LocationRequired Then
                ofrmPOS_PickLocation = New frmPOS_PickLocation(revenueCenterID, oPOS_Service)
                If ofrmPOS_PickLocation.ShowDialog = Windows.Forms.DialogResult.OK Then
                    intLocationID = ofrmPOS_PickLocation.LocationID
                Else
                    ' -1 marks a cancelled location pick, which stops the ticket from being
                    ' created.
                    intLocationID = -1
                End If
                ofrmPOS_PickLocation = Nothing
            End If

            If intLocationID >= 0 Then
                oPOS_Ticket = New POS_Ticket
                oPOS_Ticket.RevenueCenterID = revenueCenterID
                oPOS_Ticket.TicketBy = Globals.VM_EmpLogIn.EmployeeID
                oPOS_Ticket.TicketOpened = Utility.AccountingTimeStamp
                oPOS_Ticket.TicketStatus = 0
                ' LocationID is left unset when no location was needed.
                If intLocationID > 0 Then oPOS_Ticket.LocationID = intLocationID
                oPOS_Ticket.IsDirty = True

                tickets = New List(Of POS_Ticket)
                tickets.Add(oPOS_Ticket)
                oPOS_Service.SaveTickets(tickets)

                ' TicketID is read from the same object after SaveTickets, so a nonzero value is
                ' taken as the number of the new ticket.
                intTicketID = oPOS_Ticket.TicketID

            Else
                MsgBox(m_sMsg_Location_is_required)
            End If

            ' Zeroing ticketID guarantees that DisplayTicketsGrid fetches the list again, so the
            ' new ticket appears and can be selected.
            If intTicketID <> 0 Then
                ticketID = 0
            End If

            DisplayTicketsGrid(intTicketID)
        Else
            MsgBox(m_sMsg_Revenue_Center_not_selected)
        End If

    End Sub

    ''' <summary>
    ''' Any edit in a ticket row, in practice the location, sets that row's hidden IsDirty cell and
    ''' saves the whole list. Header rows have RowIndex -1 and are ignored.
    ''' </summary>
    Private Sub grdTickets_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdTickets.CellValueChanged
        If e.RowIndex >= 0 Then
            DirectCast(sender, DataGridView).Rows(e.RowIndex).Cells("IsDirty").Value = True
            oPOS_Service.SaveTickets(tickets)
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected ticket's ID and status into form state, then clears the entry fields and
    ''' shows the ticket's items. With no row selected, only the balance box is blanked.
    ''' </summary>
    Private Sub grdTickets_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTickets.SelectionChanged

        If grdTickets.SelectedRows.Count > 0 Then
            ticketID = CInt(grdTickets.SelectedRows(0).Cells("TicketID").Value)
            ticketStatus = CInt(grdTickets.SelectedRows(0).Cells("TicketStatus").Value)

            ' A non-Nothing sender makes btnClear_Click also clear the item selection, enable the
            ' entry controls and put focus in txtBarCode.
            btnClear_Click(sender, e)
            LoadTicketItems()

            txtBarCode.Enabled = True
            cboAcctCodes.Enabled = True
        Else
            txtTicketBalance.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Reloads items for ticketID and rebuilds grdItems. The second argument 0 asks for the
    ''' ticket's items as a list; grdItems_SelectionChanged passes one item's CashTransLogID in that
    ''' place instead. The method ends by showing the ticket balance and resetting the entry fields.
    ''' </summary>
    Private Sub LoadTicketItems()
        Dim dc_stat As New DataGridViewComboBoxColumn
        Dim dc_post As New DataGridViewComboBoxColumn

        ' items is cleared before the check box is unchecked. chkSelectAll_CheckedChanged, which
        ' the uncheck raises, then finds no list and leaves the old items untouched.
        items = Nothing

        chkSelectAll.CheckState = CheckState.Unchecked

        items = oPOS_Service.GetItems(ticketID, 0)

        Dim bs2 As New BindingSource()
        bs2.DataSource = items
        bs2.AllowNew = True

        With grdItems
            .AllowUserToAddRows = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False

            .Columns.Clear()

            .DataSource = bs2

            ' The status and operator lookup columns are inserted at positions 5 and 12, where the
            ' generated columns were.
            .Columns.Remove("MonitorStatus")
            With dc_stat
                .Name = "MonitorStatus"
                .DataPropertyName = "MonitorStatus"
                .DataSource = arrItemStatus
                .ValueMember = "ID"
                .DisplayMember = "Description"
                .DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing

            End With
            .Columns.Insert(5, dc_stat)


            .Columns.Remove("PostedByID")
            With dc_post
                .Name = "PostedByID"
                .DataPropertyName = "PostedByID"
                .DataSource = arrEmployees
                .ValueMember = "ID"
                .DisplayMember = "Description"
                .DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing

            End With
            .Columns.Insert(12, dc_post)


            .Columns("CashTransLogID").Visible = False
            .Columns("TicketID").Visible = False
            .Columns("Description").HeaderText = "Item Code / Description"
            .Columns("PostingAmount").HeaderText = "Amount"
            .Columns("MonitorStatus").HeaderText = "Item Status"
            .Columns("PostedByID").HeaderText = "Operator"
            ' Selected is the only visible column left editable. Ticking it sets the item's
            ' Selected flag that Void, Transfer and Send to Monitor act on.
            .Columns("Selected").HeaderText = "Select"
            .Columns("Selected").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("POS_AcctCodeID").Visible = False
            .Columns("ResSubFolioID").Visible = False
            .Columns("GroupSubFolioID").Visible = False
            .Columns("HouseAcctID").Visible = False
            .Columns("PostedDate").Visible = False
            .Columns("AcctCodeID").Visible = False
            .Columns("Reference").Visible = False
            .Columns("OverrideAmt").Visible = False
            .Columns("OverrideDate").Visible = False
            .Columns("OverrideBy").Visible = False
            .Columns("OriginalTransLogID").Visible = False
            .Columns("TransferSubFolioID").Visible = False
            .Columns("ParentTransLogID").Visible = False
            .Columns("CityLedgerID").Visible = False
            .Columns("Instructions").Visible = False
            .Columns("IsDirty").Visible = False
            .Columns("BillFromTransLogID").Visible = False
            .Columns("ItemSent").Visible = False
            .Columns("ItemComplete").Visible = False

            .Columns("Description").Width = 277
            .Columns("PostingAmount").Width = 90
            .Columns("MonitorStatus").Width = 100
            .Columns("PostedByID").Width = 100
            .Columns("Void").Width = 50
            .Columns("Selected").Width = 60

            .Columns("Description").ReadOnly = True
            .Columns("PostingAmount").ReadOnly = True
            .Columns("MonitorStatus").ReadOnly = True
            .Columns("PostedByID").ReadOnly = True
            .Columns("Void").ReadOnly = True

            .Columns("PostingAmount").DefaultCellStyle.Format = "#0.00"
            .Columns("PostingAmount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .CurrentCell = Nothing

        End With

        ' The balance comes from the service, not from summing the grid. For example, 1234.5 is
        ' shown as "1,234.50".
        txtTicketBalance.Text = oPOS_Service.GetTicketBalance(ticketID).ToString("#,##0.00")

        ' Passing Me, which is not Nothing, runs the full clear. It deselects items, enables the
        ' entry controls and focuses txtBarCode.
        btnClear_Click(Me, Nothing)

    End Sub

    Private Sub grdItems_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles grdItems.CellFormatting, grdTickets.CellFormatting
        ' A list column (status, operator, location) shows its entry's text for the cell's value;
        ' Mono's grid shows the value itself.
        If TypeOf sender.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn AndAlso e.Value IsNot Nothing Then
            ' ID and cell value are compared as strings, so a boxed Integer and an ID of another
            ' numeric type still match. For example, a TicketStatus of 1 shows "CLOSED". A value
            ' with no matching entry gives Nothing, which leaves the cell blank.
            e.Value = CType(sender.Columns(e.ColumnIndex).DataSource, ArrayList).Cast(Of ComboArray)().Where(Function(c) CStr(c.ID) = CStr(e.Value)).Select(Function(c) c.Description).FirstOrDefault()
            e.FormattingApplied = True
        End If
    End Sub

    ''' <summary>
    ''' Handling the event, shared by both grids, keeps the grid from showing its own error dialog
    ''' for values it cannot convert or display.
    ''' </summary>
    Private Sub grdItems_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles grdItems.DataError, grdTickets.DataError
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Fetches the chosen item again by its CashTransLogID, fills the entry fields from it, and
    ''' sets which buttons apply. active starts True and turns False only when the item's account
    ''' code, or its parent's for a child item, is found and inactive. The entry fields are then
    ''' locked, so Save can only update instructions.
    ''' </summary>
    Private Sub grdItems_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles grdItems.SelectionChanged
        Dim acctCodes As List(Of POS_AcctCode)

        If grdItems.SelectedRows.Count > 0 Then
            btnClear_Click(Nothing, Nothing)

            ' This local list hides the form's items field, so the grid's list is not replaced.
            Dim items As List(Of POS_Item)
            Dim active As Boolean = True
            items = oPOS_Service.GetItems(ticketID, CType(grdItems.SelectedRows(0).Cells("CashTransLogID").Value, Integer))

            If items.Count > 0 Then
                item = items(0)

                ' A child item, one that has ParentTransLogID, takes its active flag from the
                ' parent item's account code.
                If Not item.POS_AcctCodeID Is Nothing OrElse Not item.ParentTransLogID Is Nothing Then
                    If Not item.ParentTransLogID Is Nothing Then
                        Dim parentItems As List(Of POS_Item)
                        parentItems = oPOS_Service.GetItems(ticketID, CType(item.ParentTransLogID, Integer))
                        If Not parentItems Is Nothing AndAlso parentItems.Count > 0 Then
                            If Not parentItems(0).POS_AcctCodeID Is Nothing Then
                                acctCodes = oPOS_Service.GetAcctCodes(revenueCenterID, CType(parentItems(0).POS_AcctCodeID, Integer), "")
                            End If
                        End If
                        parentItems = Nothing
                    Else

                        acctCodes = oPOS_Service.GetAcctCodes(revenueCenterID, CType(item.POS_AcctCodeID, Integer), "")
                    End If

                    If Not acctCodes Is Nothing AndAlso acctCodes.Count > 0 Then
                        active = acctCodes(0).Active
                    End If

                    items = Nothing
                    acctCodes = Nothing
                End If

                FillItemData()

                ' Detail is offered only when the transaction log has related records.
                ' ClearItemData disabled it just before.
                If Cashiering.TransLogHasTrans(item.CashTransLogID) OrElse Cashiering.TransLogHasDetail(item.CashTransLogID) Then
                    btnDetail.Enabled = True
                End If

                ' Only an ENTERED item under an active code can be sent to the monitor, and only
                ' then can its instructions be edited.
                btnSendToMonitor.Enabled = (active AndAlso Not item.MonitorStatus Is Nothing AndAlso item.MonitorStatus = eMonitorStatus.ENTERED)

                txtInstructions.Enabled = (active AndAlso btnSendToMonitor.Enabled)

                ' Transfer is blocked only for a PENDING item, or when the code is inactive. Items
                ' with no monitor status, ENTERED items and COMPLETE items can move.
                If active AndAlso (item.MonitorStatus Is Nothing OrElse item.MonitorStatus = eMonitorStatus.ENTERED OrElse item.MonitorStatus = eMonitorStatus.COMPLETE) Then
                    btnTransfer.Enabled = True
                Else
                    btnTransfer.Enabled = False
                End If

                txtBarCode.Enabled = False
                cboAcctCodes.Enabled = False
                txtQty.Enabled = False
                txtAmount.Enabled = False
                ' Save stays enabled for an active item so the instructions-only branch of
                ' btnSave_Click can run.
                btnSave.Enabled = active

            End If
        End If
    End Sub

    ''' <summary>
    ''' With a Nothing sender only the field data is cleared. Any real sender also deselects the
    ''' item grid, enables item entry and returns focus to txtBarCode.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        If Not sender Is Nothing Then
            grdItems.ClearSelection()
            grdItems.CurrentCell = Nothing

            txtBarCode.Enabled = True
            cboAcctCodes.Enabled = True
            txtQty.Enabled = True
            txtAmount.Enabled = True

            btnSave.Enabled = True

            ' Skipped when called from txtBarCode's own LostFocus handler, so focus is not pulled
            ' back into the box being left. sender is read through late binding, so it must be a
            ' control or the form.
            If sender.Name <> "txtBarCode" Then txtBarCode.Focus()
        End If

        ClearItemData()

    End Sub

    ''' <summary>
    ''' Resets the entry fields to a blank new item. Setting item to Nothing puts btnSave_Click back
    ''' into add mode.
    ''' </summary>
    Private Sub ClearItemData()
        ' The guard covers the time before any revenue center has filled the account code list.
        If cboAcctCodes.Items.Count > 0 Then cboAcctCodes.SelectedIndex = 0
        txtInstructions.Text = ""
        txtAmount.Text = ""
        txtBarCode.Text = ""
        txtQty.Text = ""
        item = Nothing
        btnDetail.Enabled = False

    End Sub

    ''' <summary>
    ''' Shows the fields of item, which must not be Nothing. An override amount is shown instead of
    ''' the posted amount; for example, PostingAmount 12.50 with OverrideAmt 10 shows "10.00".
    ''' Quantity always shows 1 for an existing item.
    ''' </summary>
    Private Sub FillItemData()
        If Not item.POS_AcctCodeID Is Nothing Then
            cboAcctCodes.SelectedValue = item.POS_AcctCodeID
        Else
            cboAcctCodes.SelectedIndex = 0
        End If

        txtInstructions.Text = item.Instructions
        If Not item.OverrideAmt Is Nothing Then
            txtAmount.Text = CType(item.OverrideAmt, Decimal).ToString("#,##0.00")
        Else
            txtAmount.Text = CType(item.PostingAmount, Decimal).ToString("#,##0.00")
        End If
        txtQty.Text = "1"

    End Sub

    ''' <summary>
    ''' Shows the chosen account code as its code, or as code "/" bar code when it has a bar code,
    ''' for example "A1/999". txtBarCode_LostFocus keeps only the part before the "/". For a new
    ''' item the price, quantity 1 and instruction access are also filled in. Choosing a code that
    ''' cannot be found, such as the blank entry, clears the fields.
    ''' </summary>
    Private Sub cboAcctCodes_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAcctCodes.SelectionChangeCommitted
        Dim acctCodes As List(Of POS_AcctCode)

        ' The cached code is reused when its ID matches the selected value. That happens when
        ' txtBarCode_LostFocus has just fetched it.
        If acctCode Is Nothing OrElse acctCode.POS_AcctCodeID <> cboAcctCodes.SelectedValue Then
            acctCodes = oPOS_Service.GetAcctCodes(revenueCenterID, cboAcctCodes.SelectedValue, "")
            If Not acctCodes Is Nothing AndAlso acctCodes.Count > 0 Then
                acctCode = acctCodes(0)
            Else
                acctCode = Nothing

            End If
        End If

        If Not acctCode Is Nothing Then
            txtBarCode.Text = acctCode.POS_AcctCode

            If Not acctCode.BarCode Is Nothing AndAlso acctCode.BarCode.Length > 0 Then txtBarCode.Text &= "/" & acctCode.BarCode

            ' An existing item keeps its own amount and quantity. Only new entries take the code's
            ' price.
            If item Is Nothing Then
                txtAmount.Text = acctCode.Price.ToString("#0.00")
                txtQty.Text = "1"
                txtInstructions.Enabled = acctCode.MonitorStatus
            End If
        Else
            btnClear_Click(sender, e)

        End If

    End Sub

    ''' <summary>
    ''' Enter is turned into Tab, so focus leaves the box and the LostFocus lookup runs.
    ''' </summary>
    Private Sub txtBarCode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBarCode.KeyPress
        Select Case e.KeyChar
            Case Chr(13)    '  On Carriage Return, send tab 
                e.Handled = True
                SendKeys.Send("{tab}")

        End Select
    End Sub

    ''' <summary>
    ''' In new-item mode, looks up the typed code when focus leaves the box. A match selects it in
    ''' cboAcctCodes and moves focus to quantity; no match shows a message and puts the typed code
    ''' back. Text after a "/" is ignored, so "A1/999" is looked up as "A1".
    ''' </summary>
    Private Sub txtBarCode_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBarCode.LostFocus
        Dim acctCodes As List(Of POS_AcctCode)
        Dim barCode As String
        Dim barLen As Integer

        If item Is Nothing AndAlso txtBarCode.Text.Length > 0 Then

            barLen = InStr(txtBarCode.Text, "/")
            If barLen > 0 Then
                barCode = Mid(txtBarCode.Text, 1, barLen - 1)
            Else
                barCode = txtBarCode.Text
            End If

            ' Clearing wipes txtBarCode.Text, which is why the code was copied into barCode first.
            btnClear_Click(sender, e)

            acctCodes = oPOS_Service.GetAcctCodes(revenueCenterID, 0, barCode)

            If Not acctCodes Is Nothing AndAlso acctCodes.Count > 0 Then
                acctCode = acctCodes(0)

                ' Setting SelectedValue in code does not raise SelectionChangeCommitted, so the
                ' handler is called directly to fill the text and the price.
                cboAcctCodes.SelectedValue = acctCode.POS_AcctCodeID
                cboAcctCodes_SelectionChangeCommitted(sender, e)
                txtQty.Focus()

            Else
                MsgBox(m_sMsg_Item_Not_Found)
                txtBarCode.Text = barCode
                txtBarCode.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Applies the check box to every item in the bound list. List(Of T) sends no change notice, so
    ''' the grid is repainted by hand.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        If Not items Is Nothing AndAlso items.Count > 0 Then
            ' This loop variable hides the form's item field, so the item being edited is left
            ' unchanged.
            Dim item As POS_Item

            For Each item In items
                item.Selected = chkSelectAll.Checked
            Next
            grdItems.Refresh()
        End If

    End Sub

    Private Sub txtInstructions_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtInstructions.Leave

    End Sub

    ''' <summary>
    ''' Opens the search dialog on the item's transaction log. Transactions are checked first, and
    ''' the detail view is used only when there are none.
    ''' </summary>
    Private Sub btnDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetail.Click

        If Not item Is Nothing AndAlso item.CashTransLogID > 0 Then

            ofrmPOS_GenSearch = New frmGenSearch(item.CashTransLogID, 0)
            If Cashiering.TransLogHasTrans(item.CashTransLogID) Then
                ofrmPOS_GenSearch.Mode = frmGenSearch.SearchMode.DetailTrans
            ElseIf Cashiering.TransLogHasDetail(item.CashTransLogID) Then
                ofrmPOS_GenSearch.Mode = frmGenSearch.SearchMode.DetailDetail
            End If
            ofrmPOS_GenSearch.ShowDialog()
            ofrmPOS_GenSearch = Nothing

        End If
    End Sub

    ''' <summary>
    ''' Holding Ctrl alone only opens the cash drawer. Otherwise an open ticket (status 0) goes
    ''' through the pay/close dialog, and a closed ticket (status 1), reached by ticket search, can
    ''' be re-opened after confirmation. Both branches zero ticketID before reloading, so the list
    ''' is fetched again and the same ticket is selected.
    ''' </summary>
    Private Sub btnCloseTicket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseTicket.Click
        Dim intTicketID As Integer

        If revenueCenterID > 0 Then

            If Control.ModifierKeys = Keys.Control Then
                oPOS_Service.OpenCashDrawer()

            Else

                If ticketID > 0 Then
                    If ticketStatus = 0 Then

                        ofrmPOS_CloseTicket = New frmPOS_CloseTicket(ticketID, revenueCenterID, oPOS_Service)
                        ofrmPOS_CloseTicket.ShowDialog()
                        ofrmPOS_CloseTicket = Nothing

                        ' For example, for ticket 42: intTicketID becomes 42 and ticketID 0, so
                        ' DisplayTicketsGrid(42) fetches the list and selects row 42 if it is
                        ' still listed.
                        intTicketID = ticketID
                        ticketID = 0

                        DisplayTicketsGrid(intTicketID)

                    ElseIf ticketStatus = 1 Then
                        If MsgBox(m_sMsg_Are_you_sure_ReOpen, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            ' After re-opening, the screen returns to the open-tickets layout the
                            ' same way btnOpenTickets_Click does, but the re-opened ticket is kept
                            ' for selection.
                            oPOS_Service.OpenTicket(ticketID)
                            lblTicketNumber.Visible = True
                            txtTicketNumber.Visible = True
                            txtTicketNumber.Text = ""
                            btnTicketSearch.Visible = True
                            btnOpenTickets.Visible = False
                            btnCloseTicket.Text = m_sMsg_Pay_Close_Ticket
                            btnNewTicket.Enabled = True
                            intTicketID = ticketID
                            ticketID = 0
                            DisplayTicketsGrid(intTicketID)

                        End If
                    End If
                Else
                    MsgBox(m_sMsg_Ticket_not_selected)
                End If
            End If
        Else
            MsgBox(m_sMsg_Revenue_Center_not_selected)
        End If

    End Sub

    ''' <summary>
    ''' Printing errors are caught and shown with the exception message, so the form stays open.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        If revenueCenterID > 0 Then
            If ticketID > 0 Then

                Try
                    oPOS_Service.PrintTicket(revenueCenterID, ticketID)

                Catch ex As Exception
                    MsgBox(m_sMsg_Printer_Error & vbNewLine & vbNewLine & ex.Message)
                End Try

            Else
                MsgBox(m_sMsg_Ticket_not_selected)
            End If
        Else
            MsgBox(m_sMsg_Revenue_Center_not_selected)
        End If

    End Sub

#End Region

#Region " Local Functions & Process's "
    ''' <summary>
    ''' Linear search of revenueCenters. The function returns Nothing when the ID is 0 or less or is
    ''' not in the list, because its result is never assigned in those cases.
    ''' </summary>
    Private Function GetRevenueCenter(ByVal _revenueCenterID As Integer) As POS_RevenueCenter
        Dim oRevenueCenter As POS_RevenueCenter

        If _revenueCenterID > 0 Then
            For Each oRevenueCenter In revenueCenters
                If oRevenueCenter.RevenueCenterID = _revenueCenterID Then
                    GetRevenueCenter = oRevenueCenter
                    Exit For
                End If
            Next
        End If

    End Function

    Private Sub btnReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReports.Click
        ofrmPOS_Reports = New frmPOS_Reports
        ofrmPOS_Reports.ShowDialog()
        ofrmPOS_Reports = Nothing
    End Sub
#End Region

#Region " Open Tickets "

    ''' <summary>
    ''' Leaves the single-ticket view reached by search. The search box is shown again, the close
    ''' button goes back to Pay / Close, new tickets are allowed again, and the filtered list is
    ''' fetched again.
    ''' </summary>
    Private Sub btnOpenTickets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenTickets.Click
        lblTicketNumber.Visible = True
        txtTicketNumber.Visible = True
        txtTicketNumber.Text = ""
        btnTicketSearch.Visible = True
        btnOpenTickets.Visible = False
        btnCloseTicket.Text = m_sMsg_Pay_Close_Ticket
        btnNewTicket.Enabled = True
        ticketID = 0
        DisplayTicketsGrid()
    End Sub

#End Region

#Region " Searching for a Ticket "

    ''' <summary>
    ''' Opens the auth dialog for the selected open ticket. ticketID is left unchanged, so
    ''' DisplayTicketsGrid(ticketID) keeps the current list without fetching it and selects the same
    ''' row again.
    ''' </summary>
    Private Sub btnAuthTicket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuthTicket.Click

        If revenueCenterID > 0 Then

            If ticketID > 0 Then
                If ticketStatus = 0 Then
                    ofrmPOS_AuthTicket = New frmPOS_AuthTicket(ticketID, revenueCenterID, oPOS_Service)
                    ofrmPOS_AuthTicket.ShowDialog()
                    ofrmPOS_AuthTicket = Nothing

                    DisplayTicketsGrid(ticketID)
                Else
                    MsgBox(m_sMsg_Ticket_Not_Open)
                End If
            Else
                MsgBox(m_sMsg_Ticket_not_selected)
            End If
        Else
            MsgBox(m_sMsg_Revenue_Center_not_selected)
        End If

    End Sub

    ''' <summary>
    ''' Clicking the button normally takes focus from the number box first, so Leave has already
    ''' searched and emptied the box. This second call then finds no text and does nothing.
    ''' </summary>
    Private Sub btnTicketSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTicketSearch.Click
        If searchingForTicket = False Then txtTicketNumber_Leave(sender, e)
    End Sub

    ''' <summary>
    ''' Enter is turned into Tab, so the Leave handler runs the search.
    ''' </summary>
    Private Sub txtTicketNumber_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTicketNumber.KeyPress
        Select Case e.KeyChar
            Case Chr(13)    '  On Carriage Return, send tab 
                e.Handled = True
                SendKeys.Send("{tab}")

        End Select
    End Sub

    ''' <summary>
    ''' Looks for the typed ticket number among the rows shown first, selecting it and deselecting
    ''' every other row. If no row matches, the service is asked for that ticket for any operator. A
    ''' hit replaces the list and switches to a single-ticket view with a Show Open Tickets button.
    ''' A closed hit also changes the close button to Re-Open.
    ''' </summary>
    Private Sub txtTicketNumber_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTicketNumber.Leave
        If searchingForTicket = False AndAlso txtTicketNumber.Text.Length > 0 Then
            ' Set before any message box or focus change that could raise Leave again, and cleared
            ' at the end.
            searchingForTicket = True
            If revenueCenterID > 0 Then

                If IsNumeric(txtTicketNumber.Text) Then
                    If grdTickets.Rows.Count > 0 Then
                        Dim row As DataGridViewRow

                        For Each row In grdTickets.Rows
                            ' IsNumeric accepts decimals, and CInt rounds them. For example,
                            ' "12.7" searches for ticket 13.
                            If CInt(row.Cells("TicketID").Value) = CInt(txtTicketNumber.Text) Then
                                grdTickets.Rows(row.Index).Selected = True
                            Else
                                If grdTickets.Rows(row.Index).Selected Then grdTickets.Rows(row.Index).Selected = False
                            End If
                        Next
                    End If
                    If grdTickets.SelectedRows.Count = 0 Then
                        Dim operatorID As Integer = 0
                        ' tickets is overwritten with the search result. That is the list the grid
                        ' shows, because ticketID is set to the same number before the redraw.
                        tickets = oPOS_Service.GetTickets(revenueCenterID, False, -1, operatorID, CInt(txtTicketNumber.Text), Nothing, Nothing)

                        If tickets.Count > 0 Then

                            lblTicketNumber.Visible = False
                            txtTicketNumber.Visible = False
                            btnTicketSearch.Visible = False
                            btnOpenTickets.Visible = True
                            ' Only the caption and New Ticket change here. btnCloseTicket_Click
                            ' decides what to do from ticketStatus, which the row selection sets.
                            If tickets(0).TicketStatus = 1 Then
                                btnCloseTicket.Text = m_sMsg_Re_Open_Ticket
                                btnNewTicket.Enabled = False
                            End If
                            ' Making ticketID equal to the argument makes DisplayTicketsGrid keep
                            ' the search result instead of fetching the list again.
                            ticketID = CInt(txtTicketNumber.Text)
                            DisplayTicketsGrid(ticketID)


                        Else
                            MsgBox(m_sMsg_Ticket_Not_Found)
                        End If
                    End If
                    ' Emptying the box makes any later Leave or search click do nothing.
                    txtTicketNumber.Text = ""
                Else
                    MsgBox(m_sMsg_Enter_valid_Ticket)
                End If
            Else
                MsgBox(m_sMsg_Revenue_Center_not_selected)
            End If
            searchingForTicket = False
        End If
    End Sub

    ''' <summary>
    ''' Needs at least one ticked item that is not void. Ticked ENTERED items become PENDING with
    ''' the server time in ItemSent and are unticked, then the whole list is saved and reloaded. The
    ''' PENDING warning does not stop the send, and the confirmation appears whenever an item was
    ''' ticked, even if none was ENTERED.
    ''' </summary>
    Private Sub btnSendToMonitor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSendToMonitor.Click
        Dim selectedItem As POS_Item
        Dim selected As Boolean = False

        If revenueCenterID > 0 Then
            If ticketID > 0 Then
                If ticketStatus = 0 Then
                    If Not Me.items Is Nothing AndAlso Me.items.Count > 0 Then

                        For Each selectedItem In Me.items
                            If selectedItem.Selected AndAlso Not selectedItem.Void Then
                                selected = True
                                Exit For
                            End If
                        Next

                        If selected Then

                            If oPOS_Service.HasPendingItems(ticketID) Then
                                MsgBox(m_sMsg_Ticket_already_has_items)
                            End If

                            Dim updateItems As Boolean = False

                            For Each selectedItem In Me.items
                                If selectedItem.Selected AndAlso selectedItem.MonitorStatus = eMonitorStatus.ENTERED Then
                                    selectedItem.MonitorStatus = eMonitorStatus.PENDING
                                    selectedItem.ItemSent = Utility.ServerTimeStamp()
                                    selectedItem.Selected = False
                                    ' Changed items are marked IsDirty before the whole list is
                                    ' passed to SaveItems.
                                    selectedItem.IsDirty = True
                                    If updateItems = False Then updateItems = True
                                End If
                            Next

                            ' List(Of T) sends no change notice, so the grid is repainted to show
                            ' the unticked items.
                            grdItems.Refresh()

                            If updateItems Then
                                oPOS_Service.SaveItems(Me.items)
                                LoadTicketItems()
                            End If

                            MsgBox(m_sMsg_Items_sent_to_Monitor)
                        End If
                    End If

                    ' Also reached when the ticket has no items, because selected is still False.
                    If Not selected Then
                        MsgBox(m_sMsg_Items_not_selected)
                    End If
                Else
                    MsgBox(m_sMsg_Ticket_Not_Open)
                End If
            Else
                MsgBox(m_sMsg_Ticket_not_selected)
            End If
        Else
            MsgBox(m_sMsg_Revenue_Center_not_selected)
        End If
    End Sub

    ''' <summary>
    ''' Voids the ticked, non-void items whose accounting code allows it: AllowVoid for anyone, or
    ''' AllowVoidSup when the user is a supervisor. Items without a code or without permission are
    ''' skipped and stay ticked. For posting type 18, the linked item found through
    ''' GetBillToFolioTransLogID is voided with it.
    ''' </summary>
    Private Sub btnVoid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoid.Click
        ' A local list of items to void. Me.items always refers to the grid's list.
        Dim items As List(Of POS_Item)
        Dim selectedItem As POS_Item
        Dim selected As Boolean = False

        If revenueCenterID > 0 Then
            If ticketID > 0 Then
                If ticketStatus = 0 Then
                    If Not Me.items Is Nothing AndAlso Me.items.Count > 0 Then

                        For Each selectedItem In Me.items
                            If selectedItem.Selected AndAlso Not selectedItem.Void Then
                                selected = True
                                Exit For
                            End If
                        Next

                        If selected Then

                            items = New List(Of POS_Item)

                            If ticketStatus = 0 AndAlso Not Me.items Is Nothing AndAlso Me.items.Count > 0 Then

                                For Each selectedItem In Me.items
                                    Dim accountingCode As POS_AccountingCode

                                    If selectedItem.Selected AndAlso Not selectedItem.Void Then
                                        accountingCode = oPOS_Service.GetAccountingCode(CType(selectedItem.AcctCodeID, Integer))
                                        If Not accountingCode Is Nothing Then
                                            If accountingCode.AllowVoid OrElse (Globals.VM_EmpLogIn.Supervisor AndAlso accountingCode.AllowVoidSup) Then
                                                selectedItem.IsDirty = True
                                                selectedItem.Selected = False
                                                items.Add(selectedItem)
                                                ' Only accounting codes with posting type 18 have a
                                                ' linked item looked up, by the item's
                                                ' CashTransLogID, and added to the void.
                                                If Not accountingCode.AcctPostingTypeID Is Nothing AndAlso CType(accountingCode.AcctPostingTypeID, Integer) = 18 Then
                                                    Dim billTransLogID As Integer

                                                    billTransLogID = oPOS_Service.GetBillToFolioTransLogID(CType(selectedItem.CashTransLogID, Integer))
                                                    If billTransLogID > 0 Then
                                                        Dim billItems As List(Of POS_Item)

                                                        billItems = oPOS_Service.GetItems(selectedItem.TicketID, billTransLogID)
                                                        If Not billItems Is Nothing AndAlso billItems.Count > 0 Then
                                                            billItems(0).IsDirty = True
                                                            items.Add(billItems(0))
                                                        End If

                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                Next

                                grdItems.Refresh()

                                ' The service is called only when at least one item passed the
                                ' permission check.
                                If items.Count > 0 Then
                                    oPOS_Service.VoidItems(items, Utility.AccountingTimeStamp, Globals.VM_EmpLogIn.EmployeeID, m_sMsg_POS_Void)
                                    LoadTicketItems()
                                End If

                            End If
                        End If
                    End If

                    If Not selected Then
                        MsgBox(m_sMsg_Items_not_selected)
                    End If
                Else
                    MsgBox(m_sMsg_Ticket_Not_Open)
                End If
            Else
                MsgBox(m_sMsg_Ticket_not_selected)
            End If
        Else
            MsgBox(m_sMsg_Revenue_Center_not_selected)
        End If
    End Sub

    ''' <summary>
    ''' Moves ticked, non-void items to another open ticket chosen in a dialog. Before the dialog
    ''' opens, child items whose ParentTransLogID equals a ticked item's CashTransLogID are ticked
    ''' too, so they move together. Each moved item gets the new TicketID, and "#old" in its
    ''' Reference is changed to "#new". For posting type 18 the linked item is moved the same way.
    ''' </summary>
    Private Sub btnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransfer.Click
        Dim items As List(Of POS_Item)
        Dim selectedItem As POS_Item
        Dim selected As Boolean = False

        If revenueCenterID > 0 Then
            If ticketID > 0 Then
                If ticketStatus = 0 Then
                    If Me.items IsNot Nothing AndAlso Me.items.Count > 0 Then

                        For Each selectedItem In Me.items
                            If selectedItem.Selected AndAlso Not selectedItem.Void Then
                                selected = True
                                Exit For
                            End If
                        Next

                        If selected Then
                            Dim ofrmPOS_TransferItem As frmPOS_TransferItem

                            For Each selectedItem In Me.items
                                If selectedItem.CashTransLogID > 0 AndAlso selectedItem.Selected AndAlso Not selectedItem.Void Then
                                    For Each Detail As POS_Item In Me.items
                                        ' Only child items are ticked here. Items without a
                                        ' ParentTransLogID pass the first test but fail the inner
                                        ' IsNot Nothing check.
                                        If Detail.ParentTransLogID Is Nothing OrElse Detail.ParentTransLogID = selectedItem.CashTransLogID Then
                                            If Not Detail.Selected AndAlso Detail.ParentTransLogID IsNot Nothing Then Detail.Selected = True
                                        End If
                                    Next
                                End If
                            Next

                            ofrmPOS_TransferItem = New frmPOS_TransferItem(ticketID, revenueCenterID, oPOS_Service)
                            ofrmPOS_TransferItem.ShowDialog()
                            ' The dialog's DialogResult is read after ShowDialog returns; only OK
                            ' with a positive target ticket moves anything.
                            If ofrmPOS_TransferItem.DialogResult = Windows.Forms.DialogResult.OK Then
                                If ofrmPOS_TransferItem.TransferToTicketID > 0 Then
                                    items = New List(Of POS_Item)

                                    For Each dr As POS_Item In Me.items
                                        If dr.CashTransLogID > 0 AndAlso dr.Selected AndAlso Not dr.Void Then
                                            Dim OldTicketID As Integer = dr.TicketID

                                            dr.TicketID = ofrmPOS_TransferItem.TransferToTicketID
                                            ' Follows the "#" & ticketID pattern that
                                            ' btnSave_Click writes. For example, "#42" moving to
                                            ' ticket 57 becomes "#57".
                                            If dr.Reference.Length > 0 AndAlso InStr(dr.Reference, "#" & OldTicketID.ToString, CompareMethod.Text) > 0 Then
                                                dr.Reference = dr.Reference.Replace("#" & OldTicketID.ToString, "#" & dr.TicketID.ToString)
                                            End If
                                            dr.IsDirty = True
                                            items.Add(dr)
                                            Dim accountingCode As POS_AccountingCode
                                            accountingCode = oPOS_Service.GetAccountingCode(CType(dr.AcctCodeID, Integer))
                                            If Not accountingCode Is Nothing Then
                                                If Not accountingCode.AcctPostingTypeID Is Nothing AndAlso CType(accountingCode.AcctPostingTypeID, Integer) = 18 Then
                                                    Dim billTransLogID As Integer

                                                    billTransLogID = oPOS_Service.GetBillToFolioTransLogID(CType(dr.CashTransLogID, Integer))
                                                    If billTransLogID > 0 Then
                                                        Dim billItems As List(Of POS_Item)

                                                        ' The linked item is looked up under the old ticket
                                                        ' because it has not moved yet.
                                                        billItems = oPOS_Service.GetItems(OldTicketID, billTransLogID)
                                                        If Not billItems Is Nothing AndAlso billItems.Count > 0 Then
                                                            Dim billDr As POS_Item

                                                            billDr = billItems(0)
                                                            billDr.TicketID = dr.TicketID
                                                            If billDr.Reference.Length > 0 AndAlso InStr(billDr.Reference, "#" & OldTicketID.ToString, CompareMethod.Text) > 0 Then
                                                                billDr.Reference = billDr.Reference.Replace("#" & OldTicketID.ToString, "#" & billDr.TicketID.ToString)
                                                            End If
                                                            billDr.IsDirty = True
                                                            items.Add(billDr)
                                                        End If

                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next

                                    ' Only the moved items are saved, and the current ticket's
                                    ' items are reloaded, which drops them from the grid.
                                    oPOS_Service.SaveItems(items)
                                    LoadTicketItems()

                                    MsgBox(m_sMsg_Items_transferred)
                                End If
                            End If
                            ofrmPOS_TransferItem = Nothing
                        End If
                    End If

                    If Not selected Then
                        MsgBox(m_sMsg_Items_not_selected)
                    End If
                Else
                    MsgBox(m_sMsg_Ticket_Not_Open)
                End If
            Else
                MsgBox(m_sMsg_Ticket_not_selected)
            End If
        Else
            MsgBox(m_sMsg_Revenue_Center_not_selected)
        End If

    End Sub
#End Region

#Region " Beginning Add Item Code "
    ''' <summary>
    ''' Works in two modes, chosen by item. With item Nothing it adds new items to the selected open
    ''' ticket. With an existing item selected it saves only a change to that item's instructions.
    ''' Because of Option Compare Text, a change of letter case alone counts as no change; for
    ''' example, "no onion" to "No Onion" is not saved.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Add Ticket Item 
        If item Is Nothing Then

            If revenueCenterID > 0 Then
                If ticketID > 0 Then
                    If ticketStatus = 0 Then

                        ' Requires a house account, a real account code (the blank entry is -1),
                        ' and an amount that IsNumeric accepts. The minus sign and decimal points
                        ' let through by txtAmount_KeyPress are only checked here.
                        If houseAcctID > 0 AndAlso cboAcctCodes.SelectedValue > 0 AndAlso item Is Nothing AndAlso IsNumeric(txtAmount.Text) Then
                            Dim posAcctCode As POS_AcctCode
                            Dim acctCodes As List(Of POS_AcctCode)
                            Dim newItems As List(Of POS_Item)
                            Dim intLooper As Integer

                            acctCodes = oPOS_Service.GetAcctCodes(revenueCenterID, CType(cboAcctCodes.SelectedValue, Integer), "")
                            If acctCodes.Count > 0 Then
                                posAcctCode = acctCodes(0)

                                newItems = New List(Of POS_Item)

                                ' The quantity becomes 1 when it is blank, holds "." or ",", is
                                ' not numeric, or is 0 or less. For example, "2.5" becomes 1,
                                ' while "3" stays 3.
                                If txtQty.Text = "" OrElse InStr(txtQty.Text, ".") > 0 OrElse InStr(txtQty.Text, ",") > 0 OrElse IsNumeric(txtQty.Text) = False OrElse CInt(txtQty.Text) <= 0 Then
                                    txtQty.Text = "1"
                                End If

                                ' Quantity makes separate items, each at the full amount. For
                                ' example, quantity 3 at 4.50 saves three items of 4.50.
                                For intLooper = 1 To CType(txtQty.Text, Integer)
                                    item = New POS_Item
                                    ' Only monitored codes get a status. Other items keep a
                                    ' MonitorStatus of Nothing, which later lets them be
                                    ' transferred but not sent.
                                    If posAcctCode.MonitorStatus Then
                                        ' Default MonitorStatus to "ENTERED"
                                        item.MonitorStatus = eMonitorStatus.ENTERED
                                    End If
                                    item.HouseAcctID = houseAcctID

                                    item.TicketID = ticketID
                                    item.AcctCodeID = posAcctCode.AcctCodeID
                                    ' The description is code, "-", and description, cut to 30
                                    ' characters.
                                    item.Description = Strings.Left(posAcctCode.POS_AcctCode & "-" & posAcctCode.POS_AcctCodeDescription, 30)
                                    item.Instructions = txtInstructions.Text

                                    item.POS_AcctCodeID = If(cboAcctCodes.SelectedValue > 0, cboAcctCodes.SelectedValue, Nothing)

                                    ' btnTransfer_Click rewrites this "#ticket" reference when the
                                    ' item moves.
                                    item.Reference = "#" & ticketID.ToString
                                    item.PostedByID = Globals.VM_EmpLogIn.EmployeeID
                                    item.PostedDate = Utility.AccountingTimeStamp
                                    item.PostingAmount = CType(txtAmount.Text, Decimal)
                                    item.IsDirty = True

                                    newItems.Add(item)

                                Next

                                oPOS_Service.SaveItems(newItems)
                                newItems = Nothing
                                ' Returns the form to add mode; the loop reused the form's item
                                ' field for each new item.
                                item = Nothing

                                LoadTicketItems()

                                posAcctCode = Nothing
                            End If
                        Else
                            MsgBox(m_sMsg_Item_info_not_entered)
                        End If
                        ' Runs after a save and after the missing-information message alike, so
                        ' the fields are always reset.
                        btnClear_Click(sender, e)

                        txtBarCode.Focus()
                    Else
                        MsgBox(m_sMsg_Ticket_Not_Open)
                    End If
                Else
                    MsgBox(m_sMsg_Ticket_not_selected)
                End If
            Else
                MsgBox(m_sMsg_Revenue_Center_not_selected)
            End If
        ElseIf txtInstructions.Enabled AndAlso item.Instructions <> txtInstructions.Text Then
            ' Update Ticket Item Instructions Only 

            item.Instructions = txtInstructions.Text
            ' Only the instructions are changed, and only this one item is sent to SaveItems.
            item.IsDirty = True

            Dim items As New List(Of POS_Item)

            items.Add(item)
            oPOS_Service.SaveItems(items)

            LoadTicketItems()

        End If

    End Sub

    ''' <summary>
    ''' Guards edits to the location column, which is index 2, as set by Columns.Insert in
    ''' DisplayTicketsGrid. Changing from one location to another needs confirmation. Clearing is
    ''' refused when the center requires a location, and otherwise needs confirmation unless the
    ''' cell was already blank. Values are compared by their display text, ignoring case.
    ''' </summary>
    Private Sub grdTickets_CellValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles grdTickets.CellValidating

        If e.RowIndex >= 0 Then

            ' Validate LocationID DataGridColumn 
            If e.ColumnIndex = 2 Then

                ' A change between two non-blank locations is detected from the current cell's
                ' edited and original display text, not from e.FormattedValue.
                If Not DirectCast(sender, DataGridView).CurrentCell.EditedFormattedValue Is Nothing AndAlso (DirectCast(sender, DataGridView).CurrentCell.EditedFormattedValue <> "") AndAlso Not DirectCast(sender, DataGridView).CurrentCell.FormattedValue Is Nothing AndAlso (DirectCast(sender, DataGridView).CurrentCell.FormattedValue <> "") AndAlso DirectCast(sender, DataGridView).CurrentCell.EditedFormattedValue <> DirectCast(sender, DataGridView).CurrentCell.FormattedValue Then        ' Changing Location 
                    If MsgBox(m_sMsg_change_location & " " & DirectCast(sender, DataGridView).CurrentCell.EditedFormattedValue & "?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                        DirectCast(sender, DataGridView).CancelEdit()
                        e.Cancel = True
                    End If
                ElseIf revenueCenter.LocationRequired = True Then        ' Removing Location 
                    If DirectCast(sender, DataGridView).CurrentCell.EditedFormattedValue Is Nothing OrElse (DirectCast(sender, DataGridView).CurrentCell.EditedFormattedValue = "") Then
                        MsgBox(m_sMsg_Location_is_required)
                        DirectCast(sender, DataGridView).CancelEdit()
                        e.Cancel = True
                    End If

                Else        ' Removing Location 
                    If DirectCast(sender, DataGridView).CurrentCell.EditedFormattedValue Is Nothing OrElse (DirectCast(sender, DataGridView).CurrentCell.EditedFormattedValue = "") Then
                        ' A cell that was already blank has nothing to remove, so no prompt is
                        ' shown.
                        If DirectCast(sender, DataGridView).CurrentCell.FormattedValue Is Nothing OrElse (DirectCast(sender, DataGridView).CurrentCell.FormattedValue = "") Then
                        ElseIf MsgBox(m_sMsg_remove_location & " " & DirectCast(sender, DataGridView).CurrentCell.FormattedValue & "?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                            DirectCast(sender, DataGridView).CancelEdit()
                            e.Cancel = True
                        End If
                    End If

                End If
            End If
        End If

    End Sub

    Private Sub txtQty_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQty.KeyPress

        Select Case e.KeyChar
            ' Every other key except Backspace is swallowed; with MaxLength 3 this gives 1 to
            ' 999.
            Case "0"c, "1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c, Chr(8)   ' allow numbers and backspace 
                e.Handled = False               ' Do not negate. This allows event to execute.
            ' Enter saves straight away. btnClear_Click then sees txtQty as sender and returns
            ' focus to txtBarCode.
            Case Chr(13)    '  On Carriage Return, Save 
                e.Handled = True
                btnSave.Focus()
                btnSave_Click(sender, e)
            Case Else       ' Do not allow anything else 
                e.Handled = True                ' Negate
        End Select
    End Sub

    ''' <summary>
    ''' Accepts digits, ".", "-", Backspace and Enter. A digit is refused when the text already has
    ''' two characters after the point and the caret is at or after the point. For example, in
    ''' "12.34" the point is at 1-based position 3 and the length is 5, so typing at caret 3 to 5 is
    ''' refused while caret 0 to 2 is allowed. Points and minus signs are not counted;
    ''' btnSave_Click's IsNumeric check catches bad input.
    ''' </summary>
    Private Sub txtAmount_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtAmount.KeyPress
        Dim iPointPosition As Integer

        Select Case e.KeyChar
            Case "0"c, "1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c   ' allow numbers 
                iPointPosition = InStr(txtAmount.Text, ".")
                If iPointPosition > 0 AndAlso txtAmount.Text.Length >= (iPointPosition + 2) AndAlso txtAmount.SelectionStart >= iPointPosition Then
                    e.Handled = True
                Else
                    e.Handled = False               ' Do not negate. This allows event to execute.
                End If
            Case "."c, "-"c, Chr(8)       ' allow decimal points, minus (-) sign and backspace 
                e.Handled = False
            ' Enter saves straight away, the same way as in the quantity box.
            Case Chr(13)    '  On Carriage Return, Save 
                e.Handled = True
                btnSave.Focus()
                btnSave_Click(sender, e)
            Case Else       ' Do not allow anything else 
                e.Handled = True                ' Negate
        End Select
    End Sub

    ''' <summary>
    ''' Opens the info form at this form's position and size. Four group boxes are shifted 50 right
    ''' and 64 + 12 down, with layout suspended while they move.
    ''' </summary>
    Private Sub btnInfo_Click(sender As System.Object, e As System.EventArgs) Handles btnInfo.Click
        Dim ofrmInfo As New frmInfo

        ofrmInfo.SuspendLayout()

        ofrmInfo.Location = Me.Location
        ofrmInfo.Size = Me.Size
        ofrmInfo.Dock = DockStyle.Fill

        ofrmInfo.grpEmpSchedule.Location = New System.Drawing.Point(ofrmInfo.grpEmpSchedule.Location.X + 50, ofrmInfo.grpEmpSchedule.Location.Y + 64 + 12)
        ofrmInfo.grpHotelLog.Location = New System.Drawing.Point(ofrmInfo.grpHotelLog.Location.X + 50, ofrmInfo.grpHotelLog.Location.Y + 64 + 12)
        ofrmInfo.grpInternalMail.Location = New System.Drawing.Point(ofrmInfo.grpInternalMail.Location.X + 50, ofrmInfo.grpInternalMail.Location.Y + 64 + 12)
        ofrmInfo.grpRolodex.Location = New System.Drawing.Point(ofrmInfo.grpRolodex.Location.X + 50, ofrmInfo.grpRolodex.Location.Y + 64 + 12)
        ofrmInfo.BringToFront()
        ofrmInfo.ResumeLayout()
        ofrmInfo.ShowDialog(Me)
        ofrmInfo = Nothing

    End Sub

    ''' <summary>
    ''' Changing the operator filter fetches the list again. DisplayTicketsGrid with no argument
    ''' always fetches, whatever ticketID is.
    ''' </summary>
    Private Sub cboTicketsFilter_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboTicketsFilter.SelectionChangeCommitted

        DisplayTicketsGrid()
    End Sub


#End Region

End Class
