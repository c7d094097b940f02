' Shows a revenue center's open tickets as a paged row of group boxes. Each box lists its pending
' and completed items with wrapped instructions, the minutes since the oldest pending item was
' sent, and a COMPLETE button. Load reads the column count, warning threshold and refresh interval
' from the POS configuration, lays out the bottom command bar, draws the first page and starts the
' timer. DisplayOpenTickets rebuilds all ticket controls from the service on every timer tick,
' after a COMPLETE click that changes something, and after paging, and it disposes the previous
' controls and fonts first. startTicket and num2Display choose which tickets appear, and
' numTickets, refreshed on each rebuild, bounds the arrows and their counts; Option Compare Text
' makes the = and <> string comparisons case-insensitive.
Option Compare Text

Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Services.POS
Imports BelroVan.Shared.Contracts.Models.POS
Imports BelroVan.Business

Public Class frmPOS_Monitor
    ''' <summary>
    ''' Revenue center whose tickets, locations and account codes are requested from the service;
    ''' set once by the constructor.
    ''' </summary>
    Private ReadOnly RevenueCenterID As Integer
    Private oPOS_Service As IPOSService = New POS_Service(Nothing)
    ''' <summary>
    ''' Values match the integer MonitorStatus stored on each POS_Item; only PENDING and COMPLETE
    ''' rows are drawn, and the COMPLETE button moves PENDING items to COMPLETE.
    ''' </summary>
    Private Enum eMonitorStatus
        ENTERED = 0
        PENDING = 1
        COMPLETE = 2
    End Enum
    Dim cmdBarHeight As Integer = 40
    Dim padSize As Integer = 8
    ''' <summary>
    ''' Height of the arrow and exit buttons: 40 - 8 / 2 = 36 pixels, which leaves half a pad inside
    ''' the command bar.
    ''' </summary>
    Dim cmdBtnHeight As Integer = CInt(cmdBarHeight - (padSize / 2))
    ''' <summary>
    ''' Count of all tickets returned by the last rebuild, including those off the current page; the
    ''' arrows and their count labels use it.
    ''' </summary>
    Private numTickets As Integer = 0
    ''' <summary>
    ''' Tickets shown side by side per page; replaced from configuration on load, and only the
    ''' values 1 to 4 get an instruction wrap width.
    ''' </summary>
    Private num2Display As Integer = 4
    Private warnAfterMins As Integer = 0
    ''' <summary>
    ''' 1-based position, in the service's ticket list, of the first ticket on the current page; it
    ''' moves by num2Display when paging.
    ''' </summary>
    Private startTicket As Integer = 1
    ''' <summary>
    ''' Running 1-based position while the ticket list is walked.
    ''' </summary>
    Private curTicket As Integer = 1

    Public Sub New(ByVal value As Integer)
        InitializeComponent()
        Me.RevenueCenterID = value
    End Sub
    Private Sub frmPOS_Monitor_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clears the global flag that Load sets.
        bIs_POS_Monitor_Form = False
    End Sub

    Private Sub frmPOS_Monitor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        bIs_POS_Monitor_Form = True
        'Set monitor form controls
        Dim oConfig As POS_Config = oPOS_Service.GetConfig
        num2Display = oConfig.NumColumns
        warnAfterMins = oConfig.WarnAfterMins
        Me.pnlTickets.Location = New Point(0, 0)
        ' The ticket panel fills the form above a 40-pixel command bar that holds the revenue
        ' center label, the paging arrows, their counts and the exit button.
        Me.pnlTickets.Size = New Size(Me.Size.Width, Me.Size.Height - cmdBarHeight)
        Me.lblRevenueCenter.Location = New Point(12, pnlTickets.Height + padSize)
        Me.pbArrowLL.Size = New Size(cmdBtnHeight, cmdBtnHeight)
        Me.pbArrowRR.Size = New Size(cmdBtnHeight, cmdBtnHeight)
        ' The two arrows sit 24 pixels either side of the panel's center, and their count labels
        ' sit a further 16 pixels outward.
        Me.pbArrowLL.Location = New Point(CInt((pnlTickets.Size.Width / 2) - (pbArrowLL.Width + (padSize * 3))), pnlTickets.Height + padSize)
        Me.pbArrowRR.Location = New Point(CInt((pnlTickets.Size.Width / 2) + (padSize * 3)), pnlTickets.Height + padSize)
        Me.lblNumLeft.Location = New Point(pbArrowLL.Location.X - ((padSize * 2) + lblNumLeft.Width), pnlTickets.Height + padSize)
        Me.lblNumRight.Location = New Point(pbArrowRR.Location.X + pbArrowRR.Width + (padSize * 2), pnlTickets.Height + padSize)
        Me.btnExit.Size = New Size(70, cmdBtnHeight)
        btnExit.Location = New Point(pnlTickets.Size.Width - ((padSize * 3) + btnExit.Width), CInt(pnlTickets.Height + (padSize / 2)))
        ' The first page is drawn before the timer starts, so the first tick comes one full
        ' interval later; Refresh is in seconds, hence the factor of 1000.
        DisplayOpenTickets()
        tmrRefresh.Interval = oConfig.Refresh * 1000
        tmrRefresh.Enabled = True
    End Sub

    Private Sub DisplayOpenTickets()
        ' The timer is held off while controls are rebuilt so a tick cannot start a second
        ' rebuild, and the panel is hidden so controls are not drawn one by one as they are added.
        tmrRefresh.Enabled = False
        pnlTickets.Visible = False
        ' Old ticket controls and their fonts are disposed before the collection is cleared,
        ' because Clear alone only detaches them.
        DisposeTicketControls()
        pnlTickets.Controls.Clear()
        Dim totWidth As Integer = Me.pnlTickets.Size.Width
        Dim ticketTop As Integer = padSize
        Dim ticketHeight As Integer = Me.pnlTickets.Size.Height - (padSize * 2)
        ' Splits the panel width among num2Display tickets with a pad between them and at both
        ' ends; a 1000-pixel panel with 4 columns gives (1000 - 5 * 8) / 4 = 240.
        Dim ticketWidth As Integer = CInt((Me.pnlTickets.Size.Width - ((num2Display + 1) * padSize)) / num2Display)
        Dim wButton As Integer = 136
        Dim hButton As Integer = 36
        Dim cTicketHdg As Color = Color.FromArgb(55, 87, 119)
        Dim cTicketBack As Color = Color.FromArgb(224, 234, 244)
        Dim cCompleteBack As Color = Color.FromName("Gray")
        Dim cCompleteFore As Color = Color.Black
        ' curTicket restarts on each rebuild and counts every ticket, so tickets before
        ' startTicket are skipped but still numbered.
        curTicket = 1
        Dim tickets As List(Of POS_Ticket) = oPOS_Service.GetTickets(Me.RevenueCenterID, True, 0, 0, 0, Nothing, Nothing)
        ' Reset before the count is taken so that an empty or missing list leaves zero tickets for
        ' the arrow logic.
        numTickets = 0
        If Not tickets Is Nothing AndAlso tickets.Count > 0 Then
            numTickets = tickets.Count
            For Each dr As POS_Ticket In tickets
                Dim dtCompleted As Date = Globals.VM_Date.gdatDefaultDate
                ' Only tickets whose position falls in the current page window get controls.
                If curTicket >= startTicket AndAlso curTicket < (startTicket + num2Display) Then
                    Dim oTicket As New GroupBox

                    'Determine title/header and controls
                    'Get location description (use items ordered from this location)
                    Dim locations As List(Of POS_Location) = Nothing
                    ' LocationID is nullable, so only a positive ID is looked up; the title starts
                    ' with the first matching location's description.
                    If dr.LocationID IsNot Nothing AndAlso dr.LocationID > 0 Then
                        locations = oPOS_Service.GetLocations(Me.RevenueCenterID, dr.LocationID, False)
                    End If
                    oTicket.Parent = Me
                    oTicket.FlatStyle = FlatStyle.Popup
                    oTicket.Text = ""
                    If Not locations Is Nothing AndAlso locations.Count > 0 Then
                        oTicket.Text = locations.Item(0).LocationDescription
                    End If
                    'Get the name of the Table/Seat operator
                    Dim operators As List(Of POS_Operator) = oPOS_Service.GetOperators(dr.TicketBy)
                    If Not operators Is Nothing AndAlso operators.Count > 0 Then
                        ' Title parts are joined with " / " and the separator is skipped when
                        ' nothing precedes it, so a ticket with no location or operator shows just
                        ' its ID.
                        If oTicket.Text.Length > 0 Then oTicket.Text &= " / "
                        oTicket.Text &= operators.Item(0).LastName & ", " & operators.Item(0).FirstName
                    End If
                    If oTicket.Text.Length > 0 Then oTicket.Text &= " / "
                    oTicket.Text &= dr.TicketID.ToString

                    ' Each ticket creates its own Font objects, and DisposeTicketControls releases
                    ' them on the next rebuild.
                    oTicket.Font = New Font("Verdana", 15, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                    oTicket.BackColor = cTicketBack
                    oTicket.ForeColor = cCompleteFore
                    ' Centers each ticket in its 1/num2Display share of the panel, where the
                    ' center of slot k is totWidth / (2n) * (2k - 1). With 1000 pixels, 4 columns
                    ' and width 240, slot 1 starts at 125 - 120 = 5 and slot 2 at 375 - 120 = 255.
                    oTicket.Location = New Point(CInt(((totWidth / (num2Display * 2)) * (((curTicket - startTicket + 1) - 1) * 2 + 1)) - (ticketWidth / 2)), ticketTop)
                    oTicket.Size = New Size(ticketWidth, ticketHeight)
                    oTicket.TabStop = (curTicket - startTicket + 1)
                    Dim lvItems As New ListView
                    Dim wColItem As Integer = 70
                    Dim wColStatus As Integer = 120
                    With lvItems
                        .Columns.Clear()
                        .Parent = oTicket
                        .Font = New Font("Verdana", 13, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                        .BackColor = cTicketBack
                        .ForeColor = cCompleteFore
                        .GridLines = False
                        .View = View.Details
                        .Location = New Point(padSize, padSize * 4)
                        ' The list starts four pads down to clear the group box caption, and its
                        ' height gives up six pads plus the 36-pixel button row.
                        .Size = New Size(ticketWidth - (padSize * 2), ticketHeight - (padSize * 6 + hButton))
                        .CheckBoxes = False
                        .FullRowSelect = True
                        .HideSelection = False
                        .MultiSelect = False
                        .Columns.Add("Item", wColItem, HorizontalAlignment.Left)
                        ' Description takes the width that the Item and Status columns leave, less
                        ' a further 22 pixels.
                        .Columns.Add("Description", .Size.Width - (wColItem + wColStatus + 4 + 18), HorizontalAlignment.Left)
                        .Columns.Add("Status", wColStatus, HorizontalAlignment.Left)
                    End With
                    Dim lineLen As Integer
                    ' Characters per instruction row for each column count; any other count leaves
                    ' lineLen at 0, so instructions are not wrapped.
                    Select Case num2Display
                        Case 1
                            lineLen = 153
                        Case 2
                            lineLen = 66
                        Case 3
                            lineLen = 36
                        Case 4
                            lineLen = 21
                    End Select
                    Dim items As List(Of POS_Item) = oPOS_Service.GetItems(dr.TicketID, 0)
                    If Not items Is Nothing AndAlso items.Count > 0 Then
                        ' Items are listed by status, so PENDING rows come before COMPLETE ones,
                        ' and by posting time within each status.
                        For Each drDetail As POS_Item In items.OrderBy(Function(x) x.MonitorStatus).ThenBy(Function(x) x.PostedDate)
                            ' Void items, items carrying an OriginalTransLogID, and items whose
                            ' status is missing or ENTERED are not shown.
                            If drDetail.Void Then Continue For
                            If drDetail.OriginalTransLogID IsNot Nothing Then Continue For
                            'Determine colors, Status
                            If Not (drDetail.MonitorStatus.GetValueOrDefault() = eMonitorStatus.PENDING) AndAlso
                               Not (drDetail.MonitorStatus.GetValueOrDefault() = eMonitorStatus.COMPLETE) Then Continue For
                            ' An item whose account code is not found is dropped together with its
                            ' instructions and blank separator row.
                            Dim items2 As List(Of POS_AcctCode) = oPOS_Service.GetAcctCodes(Me.RevenueCenterID, drDetail.POS_AcctCodeID, "")
                            If items2 IsNot Nothing AndAlso items2.Count > 0 Then
                                Dim li As ListViewItem
                                li = New ListViewItem(items2(0).POS_AcctCode)
                                li.BackColor = cTicketHdg
                                li.ForeColor = Color.White
                                li.Font = New Font("Verdana", 13, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                                li.SubItems.Add(items2(0).POS_AcctCodeDescription)
                                Select Case drDetail.MonitorStatus
                                    Case eMonitorStatus.ENTERED
                                        li.SubItems.Add("ENTERED")
                                    Case eMonitorStatus.PENDING
                                        li.SubItems.Add("PENDING")
                                        'Find the oldest pending order on this ticket
                                        If dtCompleted = Globals.VM_Date.gdatDefaultDate OrElse
                                           dtCompleted > If(drDetail.ItemSent Is Nothing, Globals.VM_Date.gdatDefaultDate, drDetail.ItemSent) Then
                                            dtCompleted = If(drDetail.ItemSent Is Nothing, Globals.VM_Date.gdatDefaultDate, drDetail.ItemSent)
                                        End If
                                    Case eMonitorStatus.COMPLETE
                                        li.SubItems.Add("COMPLETE")
                                        li.BackColor = cCompleteBack
                                End Select
                                lvItems.Items.Add(li)
                                ' Each non-empty line of the instructions, split on CR LF, becomes
                                ' one or more wrapped rows with an empty Item column.
                                If drDetail.Instructions <> "" Then
                                    'Add Instructions, if needed
                                    For Each line As String In Split(drDetail.Instructions, vbCrLf)
                                        If line.Length > 0 Then
                                            Dim out As String
                                            Dim curOffset, spOffset As Integer
                                            curOffset = 1
                                            ' Wraps one instruction line into rows of at most
                                            ' lineLen characters. A chunk ending in a space is
                                            ' kept whole. Otherwise it breaks at the chunk's last
                                            ' space and skips that space, and with no space it
                                            ' cuts hard at lineLen. With lineLen 21, "Extra sauce
                                            ' on the side please" becomes "Extra sauce on the" and
                                            ' "side please". When lineLen is 0 the line is kept
                                            ' whole.
                                            Do
                                                If lineLen > 0 AndAlso Mid(line, curOffset).Length > lineLen Then
                                                    If Strings.Right(Mid(line, curOffset, lineLen), 1) = " " Then
                                                        out = Mid(line, curOffset, lineLen)
                                                        curOffset += lineLen
                                                    Else
                                                        spOffset = InStrRev(Mid(line, curOffset, lineLen), " ")
                                                        If spOffset > 0 Then
                                                            out = Mid(line, curOffset, spOffset - 1)
                                                            curOffset += spOffset
                                                        Else
                                                            out = Mid(line, curOffset, lineLen)
                                                            curOffset += lineLen
                                                        End If
                                                    End If
                                                Else
                                                    out = Mid(line, curOffset)
                                                    curOffset += Mid(line, curOffset).Length
                                                End If
                                                'Create the instructions listview item
                                                li = New ListViewItem("")
                                                ' Trim removes the trailing space of a chunk kept
                                                ' whole at a space, and any spaces at the edges of
                                                ' the line.
                                                li.SubItems.Add(out.Trim)
                                                lvItems.Items.Add(li)
                                            Loop While curOffset <= line.Length
                                        End If
                                    Next
                                End If
                                'Add a blank row
                                li = New ListViewItem("")
                                li.SubItems.Add("")
                                lvItems.Items.Add(li)
                            End If
                        Next
                    End If
                    oTicket.Controls.Add(lvItems)
                    Dim btnComplete As New Button
                    btnComplete.Parent = Me
                    btnComplete.FlatStyle = FlatStyle.Flat
                    btnComplete.Text = "COMPLETE"
                    btnComplete.TextAlign = ContentAlignment.MiddleCenter
                    ' The ticket ID travels in Tag so the shared click handler knows which ticket
                    ' to complete.
                    btnComplete.Tag = dr.TicketID
                    btnComplete.Font = New Font("Verdana", 11.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                    btnComplete.BackColor = Color.Transparent
                    btnComplete.ForeColor = Color.White
                    btnComplete.BackgroundImage = btnTemplate.BackgroundImage
                    ' Centered horizontally, one pad above the bottom of the group box.
                    btnComplete.Location = New Point(CInt((oTicket.Width / 2) - (wButton / 2)), oTicket.Height - ((padSize * 1) + hButton))
                    btnComplete.Size = New Size(wButton, hButton)
                    btnComplete.TabStop = curTicket
                    AddHandler btnComplete.Click, AddressOf btnTicketButtons_Click
                    oTicket.Controls.Add(btnComplete)
                    Dim lblElapsed As New Label
                    ' Only times of day are compared. If the current time is earlier than the
                    ' oldest send time, midnight is taken to have passed: sent at 23:50 and now
                    ' 00:10 gives 10 minutes plus the 10 before midnight, 20 minutes. Gaps of a
                    ' day or more are not counted, and a ticket with no pending item shows 0.
                    Dim elapsedTime As TimeSpan = Utility.ServerTimeStamp.TimeOfDay
                    If dtCompleted = Globals.VM_Date.gdatDefaultDate Then
                        elapsedTime = TimeSpan.Zero
                    ElseIf elapsedTime < dtCompleted.TimeOfDay Then
                        elapsedTime += New TimeSpan(1, 0, 0, 0) - dtCompleted.TimeOfDay
                    Else
                        elapsedTime -= dtCompleted.TimeOfDay
                    End If
                    ' The #0 format rounds TotalMinutes to a whole number.
                    lblElapsed.Text = String.Format("{0:#0} Mins", elapsedTime.TotalMinutes)
                    lblElapsed.Font = New Font("Verdana", 14.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                    lblElapsed.BackColor = Color.Transparent
                    lblElapsed.Location = New Point(btnComplete.Location.X + btnComplete.Width + 2, btnComplete.Location.Y)
                    lblElapsed.Size = New Size(wButton - 10, hButton)
                    lblElapsed.TextAlign = ContentAlignment.MiddleRight
                    ' The unrounded minutes are compared, so with a threshold of 0 any elapsed
                    ' time raises the icon, while a ticket with no pending items, at 0, never
                    ' does.
                    If elapsedTime.TotalMinutes > warnAfterMins Then
                        Dim pbOverTime As New PictureBox
                        pbOverTime.Location = New Point(lblElapsed.Location.X + lblElapsed.Width + 2, lblElapsed.Location.Y)
                        ' The local PictureBox copies the image of the form's own pbOverTime
                        ' control, which Me. reaches past the local name.
                        pbOverTime.Image = Me.pbOverTime.Image
                        pbOverTime.Size = New Size(32, 32)
                        oTicket.Controls.Add(pbOverTime)
                    End If
                    oTicket.Controls.Add(lblElapsed)
                    Me.pnlTickets.Controls.Add(oTicket)
                End If
                ' Advances for every ticket, shown or not, so positions stay aligned with
                ' startTicket.
                curTicket += 1
            Next
        End If
        pnlTickets.Visible = True
        tmrRefresh.Enabled = True
        ' The arrow counts use the numTickets just fetched.
        UpdateArrowNumbers()
    End Sub
    Private Sub btnTicketButtons_Click(sender As Object, e As EventArgs)
        ' The timer is held off during the save; DisplayOpenTickets re-enables it too, and the
        ' last line covers the case where nothing changed.
        tmrRefresh.Enabled = False
        Dim bHasChanges As Boolean
        ' All items on the ticket are read again, not just the shown rows, so pending items hidden
        ' from the monitor, such as void ones or those with an OriginalTransLogID, are completed
        ' as well.
        Dim items As List(Of POS_Item) = oPOS_Service.GetItems(CInt(CType(sender, Button).Tag), 0)
        If Not items Is Nothing AndAlso items.Count > 0 Then
            For Each dr As POS_Item In items
                ' MonitorStatus is nullable; a missing status does not compare equal, so the item
                ' is left alone.
                If dr.MonitorStatus = eMonitorStatus.PENDING Then
                    dr.MonitorStatus = eMonitorStatus.COMPLETE
                    dr.ItemComplete = Utility.ServerTimeStamp
                    dr.IsDirty = True
                    If Not bHasChanges Then bHasChanges = True
                End If
            Next
            ' Saving and redrawing happen only when at least one item changed; the whole list is
            ' passed, with the changed rows flagged IsDirty.
            If bHasChanges Then
                oPOS_Service.SaveItems(items)
                DisplayOpenTickets()
            End If
        End If
        tmrRefresh.Enabled = True
    End Sub
    ''' <summary>
    ''' Collects the fonts used by each ticket group box, its child controls and its list rows,
    ''' disposes the box, then disposes each distinct font. Distinct keeps a font reported by
    ''' several controls, such as a parent font inherited by a child that has none of its own, from
    ''' being disposed twice.
    ''' </summary>
    Private Sub DisposeTicketControls()
        Dim fonts As New List(Of Font)
        ' ToList takes a copy because disposing a control removes it from pnlTickets.Controls
        ' while it is being walked.
        For Each oTicket As Control In pnlTickets.Controls.Cast(Of Control)().ToList()
            fonts.Add(oTicket.Font)
            For Each c As Control In oTicket.Controls
                fonts.Add(c.Font)
                If TypeOf c Is ListView Then
                    For Each li As ListViewItem In CType(c, ListView).Items
                        fonts.Add(li.Font)
                    Next
                End If
            Next
            oTicket.Dispose()
        Next
        For Each f As Font In fonts.Distinct()
            f.Dispose()
        Next
    End Sub
    Private Sub tmrRefresh_Tick(sender As Object, e As EventArgs) Handles tmrRefresh.Tick
        DisplayOpenTickets()
    End Sub
    Private Sub pbArrowLL_Click(sender As Object, e As EventArgs) Handles pbArrowLL.Click
        ' Goes back a page only when a full page precedes the current one: with 4 columns,
        ' startTicket 5 returns to 1, but 1 stays where it is.
        If (startTicket - num2Display) > 0 Then
            startTicket -= num2Display
            DisplayOpenTickets()
        End If
    End Sub
    Private Sub pbArrowRR_Click(sender As Object, e As EventArgs) Handles pbArrowRR.Click
        ' Goes forward only when at least one ticket lies past the current page; with 10 tickets
        ' and 4 columns, pages start at 1, 5 and 9.
        If (startTicket + num2Display) <= numTickets Then
            startTicket += num2Display
            DisplayOpenTickets()
        End If
    End Sub
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        ' The timer stops first so a tick cannot rebuild the display while the form closes.
        tmrRefresh.Enabled = False
        Me.Close()
    End Sub
    Private Sub UpdateArrowNumbers()
        If startTicket > num2Display Then
            ' This simplifies to startTicket - 1, the number of tickets before this page, so
            ' startTicket 5 shows 4; it is shown only once startTicket passes num2Display.
            lblNumLeft.Text = (numTickets - ((numTickets - startTicket) + 1)).ToString
        Else
            lblNumLeft.Text = ""
        End If
        If (startTicket + num2Display) <= numTickets Then
            ' Counts the tickets after this page: with 10 tickets, startTicket 5 and 4 columns, 10
            ' - (5 + 4 - 1) = 2.
            lblNumRight.Text = (numTickets - ((startTicket + num2Display) - 1)).ToString
        Else
            lblNumRight.Text = ""
        End If
    End Sub
End Class
