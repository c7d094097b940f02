' Prints pre-registration cards for an arrival date through a RegCard object, with the scope
' chosen by the index of cboSelect: 0 prints all arrivals, 1 prints individual reservations, 2
' prints groups and 3 prints an occupied room. Changing the mode or the date reloads cboGroup or
' cboRoom from database functions through Utility.BuildComboArray and switches which label and
' combo are shown. pbPrint_Click checks the date and the visible selection, sets RegCard's
' filters, calls one of its print methods, then closes RegCard and the form. Option Compare Text
' makes string comparisons in this file case-insensitive.
Option Compare Text
Imports BelroVan.Business
Public Class frmFroPreprintReg
    Inherits System.Windows.Forms.Form

    ' Translatable Messages
    Public m_sMsg_ALL As String = "ALL"
    ''' <summary>
    ''' Every message box and the lblGroup caption in this form read their text from these fields
    ''' rather than from literals.
    ''' </summary>
    Public m_sMsg_Please_enter_a_valid_arrival_date As String = "Please enter a valid arrival date."
    Public m_sMsg_No_groups_to_print_at_this_time As String = "No groups to print at this time."
    Public m_sMsg_A_valid_room_must_be_selected As String = "A valid room must be selected."
    Public m_sMsg_Reservation As String = "Reservation"
    Public m_sMsg_Group As String = "Group"

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region
    Private m_RegCard As RegCard
    Private m_arrGroups As ArrayList
    ''' <summary>
    ''' True only while Load sets the initial values, so that setting cboSelect.SelectedIndex there
    ''' skips the mode setup in cboSelect_SelectedIndexChanged.
    ''' </summary>
    Private m_bLoading As Boolean
    Private m_arrRooms As ArrayList

    ''' <summary>
    ''' Opens and closes the calendar at a fixed position. When it opens, it starts on the typed
    ''' date if that parses, otherwise on the accounting timestamp.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Cal1.Top = 88
        Cal1.Left = 152
        Cal1.Visible = Not (Cal1.Visible)
        Cal1.Enabled = Not (Cal1.Enabled)

        If Cal1.Visible Then
            Cal1.BringToFront()

            If IsDate(Trim(txtResArrival1.Text)) Then
                Cal1.SetDate(CDate(Trim(txtResArrival1.Text)))
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp)
            End If

            Cal1.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Handles DateSelected, so it fires on a pick, not on every change. In Individuals mode it
    ''' reloads the guest list using a quoted SQL date. SetupGroupsCombo does nothing outside Groups
    ''' mode.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        txtResArrival1.Text = e.Start.ToShortDateString
        Cal1.Visible = False
        Cal1.Enabled = False
        Cal1.SendToBack()
        If cboSelect.SelectedIndex = 1 Then SetupIndividualCombo("'" & Globals.VM_Date.ToSql(e.Start.Date) & "'")
        SetupGroupsCombo()
    End Sub
    ''' <summary>
    ''' sFilter goes into the function-call text verbatim, so callers pass an already quoted SQL
    ''' date. An ALL entry with ID 0 is put first and selected, and pbPrint_Click reads index 0 as
    ''' ResSubFolioID 0. The handler is removed before it is added, so repeated calls leave only one
    ''' KeyDown handler attached.
    ''' </summary>
    Private Sub SetupIndividualCombo(ByVal sFilter As String)
        Dim arrGuests As ArrayList
        arrGuests = Utility.BuildComboArray("udf_VM_ResGuestList(" & sFilter & ")", "Description", "ResSubFolioID", "", "", "", "LastName, FirstName", True)

        With cboGroup
            arrGuests.Insert(0, New ComboArray(m_sMsg_ALL, 0))
            .DataSource = arrGuests
            .DisplayMember = "Description"
            .ValueMember = "ID"
            .SelectedValue = 0
            RemoveHandler cboGroup.KeyDown, AddressOf Utility.ComboKeyDown
            AddHandler cboGroup.KeyDown, AddressOf Utility.ComboKeyDown
        End With
    End Sub
    ''' <summary>
    ''' Acts only in Groups mode. When groups arrive on the date, a blank entry with ID -1 is put
    ''' first, so index 0 means no group was chosen and printing falls through to all groups. When
    ''' none arrive, the combo is hidden, and pbPrint_Click uses that to report that there are no
    ''' groups.
    ''' </summary>
    Private Sub SetupGroupsCombo()
        If cboSelect.SelectedIndex = 2 Then
            cboGroup.Enabled = False
            m_arrGroups = Utility.BuildComboArray("dbo.udf_VM_GrpArrivalList('" & Globals.VM_Date.ToSql(CDate(Trim(txtResArrival1.Text))) & "')", "GroupName", "GroupID", "", "", "", "", True)
            If m_arrGroups.Count > 0 Then
                m_arrGroups.Insert(0, New ComboArray("", -1))
                cboGroup.DataSource = m_arrGroups
                cboGroup.DisplayMember = "Description"
                cboGroup.ValueMember = "ID"
                cboGroup.Enabled = True
                cboGroup.Visible = True
                lblGroup.Visible = True
                lblGroup.Enabled = True
                lblRoom.Enabled = False
                lblRoom.Visible = False
                cboRoom.Enabled = False
                cboRoom.Visible = False
            Else
                cboGroup.Enabled = False
                cboGroup.Visible = False
                lblGroup.Enabled = False
                lblGroup.Visible = False
                lblRoom.Enabled = False
                lblRoom.Visible = False
            End If
            txtResArrival1.Enabled = True
            txtResArrival1.Visible = True
            lblRoom.Enabled = False
            lblRoom.Visible = False
        End If
    End Sub
    Private Sub frmFroPreprintReg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        m_bLoading = True

        ' The default arrival date is the accounting date, without its time.
        txtResArrival1.Text = Utility.AccountingTimeStamp.ToShortDateString
        cboSelect.SelectedIndex = 0

        AddHandler cboGroup.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboSelect.KeyDown, AddressOf Utility.ComboKeyDown

        m_bLoading = False

        'Setup labels and visibilities on combos.
        lblRoom.Enabled = False
        lblRoom.Visible = False

    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Close()
    End Sub
    Private Sub pbPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        Cursor.Current = Cursors.WaitCursor

        If m_RegCard Is Nothing Then m_RegCard = New RegCard
        ' Comparing against CDate of the short date string drops the time. For example, an
        ' accounting timestamp of 14:30 becomes midnight of that day, so that day's date passes
        ' and earlier days fail.
        If Not IsDate(txtResArrival1.Text) OrElse CDate(Trim(txtResArrival1.Text)) < CDate(Utility.AccountingTimeStamp.ToShortDateString) Then
            MsgBox(m_sMsg_Please_enter_a_valid_arrival_date)
            Cursor.Current = Cursors.Arrow
            Exit Sub
        End If

        ' The room combo is shown only in room mode, where the blank entry's ID of -1 stops
        ' printing until a room is chosen.
        If cboRoom.Visible AndAlso Not (cboRoom.SelectedValue > 0) Then
            Cursor.Current = Cursors.Arrow
            MsgBox(m_sMsg_Please_enter_a_valid_arrival_date)
            Exit Sub
        End If

        If cboSelect.SelectedIndex = 2 AndAlso Not cboGroup.Visible Then
            MsgBox(m_sMsg_No_groups_to_print_at_this_time)
            Exit Sub
        End If

        If cboSelect.SelectedIndex = 3 AndAlso (Not cboRoom.Visible Or Not (cboRoom.SelectedValue > 0)) Then
            MsgBox(m_sMsg_A_valid_room_must_be_selected)
            Exit Sub
        End If

        ' Reset before branching, so only Individuals mode with a specific reservation selected
        ' prints a single folio.
        m_RegCard.ResSubFolioID = 0
        m_RegCard.StartDate = CDate(txtResArrival1.Text)
        ' Groups mode with a real group selected (index above the blank entry) prints just that
        ' group. The blank entry goes to Case 2 instead.
        If cboGroup.SelectedIndex > 0 And cboSelect.SelectedIndex = 2 Then
            m_RegCard.GroupID = CInt(cboGroup.SelectedValue)
            m_RegCard.IncludeGroups = True
            m_RegCard.IncludeIndividuals = False
            m_RegCard.PrintBatch()
        Else

            Select Case cboSelect.SelectedIndex
                Case 0  'All
                    m_RegCard.GroupID = 0
                    m_RegCard.IncludeGroups = True
                    m_RegCard.IncludeIndividuals = True
                    m_RegCard.PrintBatch()
                Case 1  'Individuals
                    ' Index 0 is the ALL entry, so ResSubFolioID 0 stands for every individual
                    ' arriving on the date.
                    If cboGroup.SelectedIndex = 0 Then
                        m_RegCard.ResSubFolioID = 0
                    Else
                        m_RegCard.ResSubFolioID = CInt(cboGroup.SelectedValue)
                    End If

                    m_RegCard.GroupID = 0
                    m_RegCard.IncludeGroups = False
                    m_RegCard.IncludeIndividuals = True
                    m_RegCard.PrintBatchIndividuals()
                Case 2  'Groups Only
                    m_RegCard.IncludeGroups = True
                    m_RegCard.IncludeIndividuals = False
                    m_RegCard.PrintBatch()
                Case 3  'Guest Room#
                    m_RegCard.GroupID = 0
                    m_RegCard.IncludeGroups = True
                    m_RegCard.IncludeIndividuals = True
                    ' Room mode includes both groups and individuals and passes the selected
                    ' RoomID.
                    m_RegCard.PrintBatchForRoomID(CInt(cboRoom.SelectedValue))
            End Select
        End If

        Cursor.Current = Cursors.Arrow
        ' RegCard is closed and released only after a print. The early exits above keep it for the
        ' next attempt, because it is created again only when it is Nothing.
        m_RegCard.Close()
        m_RegCard = Nothing
        Close()
    End Sub
    ''' <summary>
    ''' Lists the currently occupied rooms with no date filter, puts a blank -1 entry first, then
    ''' shows the room controls and hides the group ones.
    ''' </summary>
    Private Sub SetupRoomCombo()

        m_arrRooms = Utility.BuildComboArray("dbo.udf_VM_RoomsOccupiedList()", "RoomNumber", "RoomID", "", "", "", "", True)
        m_arrRooms.Insert(0, New ComboArray("", -1))
        cboRoom.DataSource = m_arrRooms
        cboRoom.DisplayMember = "Description"
        cboRoom.ValueMember = "ID"

        cboRoom.Enabled = True
        cboRoom.Visible = True
        lblRoom.Visible = True
        lblRoom.Enabled = True
        cboGroup.Enabled = False
        cboGroup.Visible = False
        lblGroup.Visible = False
    End Sub

    Private Sub cboSelect_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSelect.SelectedIndexChanged
        If m_bLoading Then Exit Sub
        ' Modes 1 and 2 need a parseable date. Otherwise the handler resets to mode 0, which
        ' raises this handler again and hides both combos.
        If (cboSelect.SelectedIndex = 1 OrElse cboSelect.SelectedIndex = 2) AndAlso Not IsDate(txtResArrival1.Text) Then
            MsgBox(m_sMsg_Please_enter_a_valid_arrival_date)
            cboSelect.SelectedIndex = 0
            Exit Sub
        End If
        If cboSelect.SelectedIndex = 1 Then
            ' The round-trip through ToShortDateString strips any time before the date is quoted
            ' for SQL.
            SetupIndividualCombo("'" & Globals.VM_Date.ToSql(CDate(CDate(txtResArrival1.Text).ToShortDateString)) & "'")
            cboGroup.Visible = True
            cboGroup.Enabled = True
            lblGroup.Text = m_sMsg_Reservation
            lblGroup.Visible = True
            lblGroup.Enabled = True
            cboRoom.Visible = False
            cboRoom.Enabled = False
            lblRoom.Visible = False
            lblRoom.Enabled = False
        ElseIf cboSelect.SelectedIndex = 2 Then
            SetupGroupsCombo()
        ElseIf cboSelect.SelectedIndex = 3 Then
            SetupRoomCombo()
        Else
            ' Mode 0 hides both pickers and restores the label caption that mode 1 changes to
            ' Reservation.
            cboGroup.Visible = False
            cboGroup.Enabled = False
            lblGroup.Text = m_sMsg_Group
            lblGroup.Visible = False
            lblGroup.Enabled = False


            cboRoom.Visible = False
            cboRoom.Enabled = False
            lblRoom.Visible = False
            lblRoom.Enabled = False

            txtResArrival1.Enabled = True
            txtResArrival1.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' The hover images swap between the "_B" variant on enter and the "_G" variant on leave, both
    ''' fetched through the translation service.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub
    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub
    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    ''' <summary>
    ''' Editing the date by typing refreshes only the group list. In Individuals mode the guest list
    ''' is reloaded only from the calendar or from a mode change.
    ''' </summary>
    Private Sub txtResArrival1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResArrival1.Leave
        If IsDate(txtResArrival1.Text) AndAlso cboSelect.SelectedIndex = 2 Then SetupGroupsCombo()
    End Sub

End Class
