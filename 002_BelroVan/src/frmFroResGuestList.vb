' A modal picker that shows one list in a grid and hands the chosen row back to the caller: guest
' profiles, city ledger accounts, groups, group allocations or travel agents. The caller sets
' FroResGuestMode and, for the guest and group modes, the datasets and preselected guest ID before
' showing the form. On load, SetupGrid binds the grid for that mode; the city ledger and travel
' agent lists are loaded here instead. A double-click or OK stores the chosen IDs and names in
' public fields or in gGuestHistoryID, then closes. Option Compare Text makes the name matching in
' FindFirstName ignore case.
Option Compare Text

Imports Autofac
Imports BelroVan.Container
Imports BelroVan.Business

Public Class frmFroResGuestList

    ''' <summary>
    ''' The outcome of the guest-mode buttons, read back through the GuestList property once the
    ''' form closes.
    ''' </summary>
    Public Enum GuestListResult
        OK
        Update
        AddNew
    End Enum
    Public Enum CityLedgerResult
        OK
        AddNew
    End Enum
    ''' <summary>
    ''' Picks which table SetupGrid binds and which columns the selection handler reads the result
    ''' from.
    ''' </summary>
    Public Enum FormMode
        GuestList
        CityLedger
        Group
        HotList
        TAList
    End Enum

    ''' <summary>
    ''' Captions, titles and message texts used by SetupGrid and the dialogs below.
    ''' </summary>
    Public m_sMsg_City_Ledger_Account As String = "City Ledger Account"
    Public m_sMsg_has_reached_or_exceeded_i As String = "has reached or exceeded it's credit limit!"
    Public m_sMsg_By_selecting_Update_you_a As String = "By selecting Update you are modifying the Guest Name on this reservation and any other reservations that have the same Guest Name! Continue?"
    Public m_sMsg_Update_Guest_Name As String = "Update Guest Name"
    Public m_sMsg_Please_select_Guest_profi_one As String = "Please select Guest profile by double-clicking the row. Add New will generate a new guest profile."
    Public m_sMsg_Please_select_Guest_profi_two As String = "Update will change the Guest Name on the current profile and any associated reservations."
    Public m_sMsg_Travel_Agent_Listing As String = "Travel Agent Listing"
    Public m_sMsg_Please_select_the_Travel As String = "Please select the Travel Agent "
    Public m_sMsg_City_Ledger_Accounts As String = "City Ledger Accounts"
    Public m_sMsg_Please_select_a_City_Ledg As String = "Please select a City Ledger account for this reservation"
    Public m_sMsg_Add_New_Travel_Agent As String = "Add New Travel Agent "
    Public m_sMsg_IATA_Number As String = "IATA Number"
    Public m_sMsg_Agency_Name As String = "Agency Name"
    Public m_sMsg_Contact As String = "Contact"
    Public m_sMsg_TA_Type As String = "TA Type"
    Public m_sMsg_TA_Source As String = "TA Source"
    Public m_sMsg_CL_Account As String = "CL Account"
    Public m_sMsg_Company As String = "Company"
    Public m_sMsg_Phone As String = "Phone"
    Public m_sMsg_City As String = "City"
    Public m_sMsg_Group_ID As String = "Group ID"
    Public m_sMsg_Group_Name As String = "Group Name"
    Public m_sMsg_Event_Name As String = "Event Name"
    Public m_sMsg_Arrival As String = "Arrival"
    Public m_sMsg_Contact_Name As String = "Contact Name"
    Public m_sMsg_Address As String = "Address"
    Public m_sMsg_State As String = "State"
    Public m_sMsg_Zip As String = "Zip"
    Public m_sMsg_Country As String = "Country"
    ''' <summary>
    ''' Built when the field is initialised, from the value that m_sMsg_City_Ledger_Account holds at
    ''' that moment.
    ''' </summary>
    Public m_sMsg_Add_New_CityLedger As String = "Add New " & m_sMsg_City_Ledger_Account

    ''' <summary>
    ''' Outputs the caller reads after the dialog closes. miCLID is also an input: a value above
    ''' zero makes the city ledger selection keep it and ignore the grid row.
    ''' </summary>
    Public miGroupHistoryID As Integer
    Public miGroupID As Integer
    Public miCLID As Integer
    Public miTravelAgentID As Integer
    Public sGroupName As String
    Public sCLAccount As String, sCLCompany As String

    ''' <summary>
    ''' Held as an Integer and cast to FormMode by FroResGuestMode.
    ''' </summary>
    Private miMode As Integer
    Private mdsGuestList As New DataSet
    Private mdsCityLedger As New DataSet
    Private mdsGroupList As New DataSet
    ''' <summary>
    ''' The city ledger dataset and this travel agent table are filled by SetupGrid, not by the
    ''' caller.
    ''' </summary>
    Private mdtTAList As DataTable
    ''' <summary>
    ''' The guest history ID that SetupGrid preselects in guest mode; 0 means nothing is
    ''' preselected.
    ''' </summary>
    Private mintGuestHistoryID As Integer = 0
    Private mintGuestListResult As GuestListResult
    ''' <summary>
    ''' Read once when the form is built, and used to decide whether a new city ledger account also
    ''' opens the digital invoice form.
    ''' </summary>
    Private isItalyLocal As Boolean = Globals.Country.IsItalyLocal()

    ''' <summary>
    ''' Forms are translated once here and again in Load.
    ''' </summary>
    Sub New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
    End Sub

    ''' <summary>
    ''' Set only by the guest-mode buttons and the guest branch of the selection handler.
    ''' </summary>
    Public Property GuestList() As GuestListResult
        Get
            Return Me.mintGuestListResult
        End Get
        Set(ByVal Value As GuestListResult)
            Me.mintGuestListResult = Value
        End Set
    End Property
    Public Property FroResGuestMode() As FormMode
        Get
            Return CType(Me.miMode, FormMode)
        End Get
        Set(ByVal Value As FormMode)
            Me.miMode = Value
        End Set
    End Property

    ''' <summary>
    ''' SetupGrid expects a "GuestHistory" table in this dataset in guest mode.
    ''' </summary>
    Public Property GuestListDataset() As DataSet
        Get
            Return Me.mdsGuestList
        End Get
        Set(ByVal value As DataSet)
            Me.mdsGuestList = value
        End Set
    End Property
    ''' <summary>
    ''' SetupGrid reads the "GroupAllocation" table in HotList mode and the "GuestHistory" table in
    ''' Group mode.
    ''' </summary>
    Public Property GroupListDataset() As DataSet
        Get
            Return Me.mdsGroupList
        End Get
        Set(ByVal value As DataSet)
            Me.mdsGroupList = value
        End Set
    End Property
    Public Property GuestHistoryID() As Integer
        Get
            Return Me.mintGuestHistoryID
        End Get
        Set(ByVal value As Integer)
            Me.mintGuestHistoryID = value
        End Set
    End Property

    ''' <summary>
    ''' Refresh repaints the button at once, so it appears even if the form is already on screen.
    ''' </summary>
    Public Sub ShowUpdateButton()
        btnGuestUpdate.Visible = True
        btnGuestUpdate.Refresh()
    End Sub
    ''' <summary>
    ''' Moves the selection to the row whose text in grid column 2 shares the longest prefix with
    ''' the given name, case-insensitively. The prefix grows by at most one character per matching
    ''' row. With "Ann" and rows "Al", "Anna", "Annie", the rows match on "A", "An" and "Ann" in
    ''' turn, so "Annie" is selected.
    ''' </summary>
    Public Sub FindFirstName(ByVal strFirstName As String)
        Dim intRow As Integer
        Dim intLen As Integer = 1
        Dim intFirstNameRow As Integer = 0

        ' The search runs only in guest mode with a non-empty table. If it does not run, or
        ' nothing matches, or the name is empty, the row stays 0 and row 0 is selected.
        If miMode = frmFroResGuestList.FormMode.GuestList AndAlso mdsGuestList.Tables("GuestHistory") IsNot Nothing AndAlso mdsGuestList.Tables("GuestHistory").Rows.Count > 0 Then
            ' Grid row 0 is the header, so data rows start at 1.
            For intRow = 1 To grdGuestList.Rows.Count - 1
                ' Once the whole name has been matched, later rows cannot give a longer match.
                If intLen > strFirstName.Length Then Exit For
                If Microsoft.VisualBasic.Left(strFirstName, intLen) = Microsoft.VisualBasic.Left(CType(grdGuestList.GetData(intRow, 2), String), intLen) Then
                    intLen = intLen + 1
                    intFirstNameRow = intRow
                End If
            Next intRow
        End If

        grdGuestList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        grdGuestList.Select(intFirstNameRow, 0)

    End Sub

    Private Sub SetupGrid()
        ' Header row 0 is made taller and set to wrap, so long captions fit on two lines.
        grdGuestList.Rows(0).Height = 40
        grdGuestList.Rows(0).StyleDisplay.WordWrap = True

        ' Each mode binds a different source and sets widths by fixed grid column index. The bound
        ' table must have at least as many columns as the indexes used here.
        Select Case miMode
            Case FormMode.HotList

                With grdGuestList
                    ' The HotList branch sets captions for grid columns 1 to 10, so the
                    ' GroupAllocation table needs at least 11 grid columns.
                    .DataSource = mdsGroupList.Tables("GroupAllocation").DefaultView
                    .Cols(0).Visible = False

                    .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
                    .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
                    .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Styles.EmptyArea.BackColor = Utility.GridBkgrColor

                    .Cols(0).StyleNew.BackColor = Utility.GridFrozenColColor
                    .Cols(0).StyleNew.WordWrap = True

                    .Cols(1).Width = 125
                    .Cols(2).Width = 150
                    .Cols(3).Width = 80
                    .Cols(4).Width = 175
                    .Cols(5).Width = 125
                    .Cols(6).Width = 45
                    .Cols(7).Width = 60
                    .Cols(8).Width = 60

                    .Cols(1).Caption = m_sMsg_Group_ID
                    .Cols(2).Caption = m_sMsg_Group_Name
                    .Cols(3).Caption = m_sMsg_Event_Name
                    .Cols(4).Caption = m_sMsg_Arrival
                    .Cols(5).Caption = m_sMsg_Contact_Name
                    .Cols(6).Caption = m_sMsg_Address
                    .Cols(7).Caption = m_sMsg_City
                    .Cols(8).Caption = m_sMsg_State
                    .Cols(9).Caption = m_sMsg_Zip
                    .Cols(10).Caption = m_sMsg_Country

                End With

            Case FormMode.Group

                With grdGuestList
                    ' Group mode reads its rows from the group dataset's GuestHistory table, not
                    ' from GuestListDataset.
                    .DataSource = mdsGroupList.Tables("GuestHistory").DefaultView
                    .Cols(0).Visible = False

                    .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
                    .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
                    .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Styles.EmptyArea.BackColor = Utility.GridBkgrColor

                    .Cols(0).StyleNew.BackColor = Utility.GridFrozenColColor
                    .Cols(0).StyleNew.WordWrap = True

                    .Cols(1).Width = 125
                    .Cols(2).Width = 150
                    .Cols(3).Width = 80
                    .Cols(4).Width = 175
                    .Cols(5).Width = 125
                    .Cols(6).Width = 45
                    .Cols(7).Width = 60
                    .Cols(8).Width = 60
                End With

            Case FormMode.TAList
                Text = m_sMsg_Travel_Agent_Listing
                lblTitle.Text = m_sMsg_Please_select_the_Travel

                ' Reloaded from the business layer each time SetupGrid runs, so calling it again
                ' after adding an agent shows the new row.
                mdtTAList = BelroVan.Business.Reservation.GetTravelAgentList(False)
                With grdGuestList
                    .DataSource = mdtTAList.DefaultView
                    .Cols(0).Visible = False
                    .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
                    .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
                    .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Styles.EmptyArea.BackColor = Utility.GridBkgrColor

                    .Cols(0).StyleNew.BackColor = Utility.GridFrozenColColor

                    .Cols(1).Width = 200
                    .Cols(1).Caption = m_sMsg_IATA_Number
                    .Cols(2).Width = 225
                    .Cols(2).Caption = m_sMsg_Agency_Name
                    .Cols(3).Width = 190
                    .Cols(3).Caption = m_sMsg_Contact
                    .Cols(4).Width = 100
                    .Cols(4).Caption = m_sMsg_TA_Type
                    .Cols(5).Width = 100
                    .Cols(5).Caption = m_sMsg_TA_Source
                    ' Only grid columns 1 to 5 stay visible; any further columns the list returns
                    ' are hidden.
                    For intRow As Integer = 6 To .Cols.Count - 1
                        .Cols(intRow).Visible = False
                    Next
                End With

            Case FormMode.CityLedger
                Me.Text = m_sMsg_City_Ledger_Accounts
                lblTitle.Text = m_sMsg_Please_select_a_City_Ledg

                ' Replaces the dataset on each call. The view is sorted by company before binding,
                ' so the grid shows that order.
                mdsCityLedger = BelroVan.Business.Reservation.GetActiveCityLedgerAccounts()
                Me.mdsCityLedger.Tables("CLAccounts").DefaultView.Sort = "Company"
                btnAddNew.Visible = Utility.IsAllowAddCLFromRes()
                With grdGuestList
                    .DataSource = mdsCityLedger.Tables("CLAccounts").DefaultView
                    .Cols(0).Visible = False
                    .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
                    .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
                    .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Styles.EmptyArea.BackColor = Utility.GridBkgrColor
                    .Cols(1).Width = 100
                    .Cols(1).Caption = m_sMsg_CL_Account
                    .Cols(2).Width = 175
                    .Cols(2).Caption = m_sMsg_Company
                    .Cols(3).Width = 175
                    .Cols(3).Caption = m_sMsg_Contact
                    .Cols(4).Width = 150
                    .Cols(4).Caption = m_sMsg_Phone
                    .Cols(5).Width = 150
                    .Cols(5).Caption = m_sMsg_City
                    .Cols(6).Width = 50
                End With

            Case FormMode.GuestList
                With Me.grdGuestList
                    ' Setting the sort before binding makes grid row N match view row N-1, which
                    ' the preselection loop below relies on.
                    Me.mdsGuestList.Tables("GuestHistory").DefaultView.Sort = "[Last Name], [First Name]"
                    .DataSource = Me.mdsGuestList.Tables("GuestHistory").DefaultView
                    .Cols(0).Visible = False
                    .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
                    .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
                    .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Styles.EmptyArea.BackColor = Utility.GridBkgrColor

                    .Cols(0).StyleNew.BackColor = Utility.GridFrozenColColor
                    .Cols(0).StyleNew.WordWrap = True

                    .Cols(1).Width = 125
                    .Cols(2).Width = 100
                    .Cols(3).Width = 80
                    .Cols(4).Width = 175
                    .Cols(5).Width = 125
                    .Cols(6).Width = 45
                    .Cols(7).Width = 60
                    .Cols(8).Width = 95

                    ' Guest mode swaps the shared OK and Cancel buttons for its own OK and Add
                    ' New. OK is disabled when the list is empty.
                    btnCancel.Visible = False
                    btnOK.Visible = False
                    btnGuestAddNew.Visible = True
                    btnGuestOK.Visible = True
                    btnGuestOK.Enabled = Me.mdsGuestList.Tables("GuestHistory").DefaultView.Count > 0

                    If Me.mdsGuestList.Tables("GuestHistory").DefaultView.Count > 0 AndAlso Me.mintGuestHistoryID <> 0 Then
                        Dim intRow As Integer
                        ' Rows 1 to Count cover every data row. The row whose column-0 ID equals
                        ' the preset guest history ID becomes the current, selected row, and every
                        ' other row is deselected.
                        For intRow = 1 To Me.mdsGuestList.Tables("GuestHistory").DefaultView.Count
                            If Me.mintGuestHistoryID = CType(grdGuestList.GetData(intRow, 0), Integer) Then
                                grdGuestList.Row = intRow
                                grdGuestList.Rows(intRow).Selected = True
                            Else
                                grdGuestList.Rows(intRow).Selected = False
                            End If
                        Next intRow
                    End If
                End With
        End Select

    End Sub

    ''' <summary>
    ''' Also called directly, with Nothing, when the new city ledger account dialog is cancelled.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmFroResGuestList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        Call Me.SetupGrid()
        ' SetupGrid has already set titles for the travel agent and city ledger modes. Every other
        ' mode, HotList and Group included, gets the guest-profile instructions.
        If miMode <> FormMode.TAList AndAlso miMode <> FormMode.CityLedger Then
            Me.lblTitle.Text = m_sMsg_Please_select_Guest_profi_one & " " & m_sMsg_Please_select_Guest_profi_two
        End If
    End Sub
    ''' <summary>
    ''' Handles both the OK button and a grid double-click. When called from code with a Nothing
    ''' sender, the row check is skipped, so no grid row needs to be selected.
    ''' </summary>
    Private Sub grdGuestList_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, grdGuestList.DoubleClick
        If Not sender Is Nothing AndAlso grdGuestList.Row < 1 Then Exit Sub
        Select Case miMode
            Case FormMode.TAList
                ' The travel agent ID and the group history ID come from column 0. The HotList
                ' group ID and name come from columns 1 and 2.
                miTravelAgentID = CType(grdGuestList.GetData(grdGuestList.Row, 0), Integer)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Case FormMode.HotList
                miGroupID = CType(grdGuestList.GetData(grdGuestList.Row, 1), Integer)
                sGroupName = CType(grdGuestList.GetData(grdGuestList.Row, 2), String)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Case FormMode.Group
                miGroupHistoryID = CType(grdGuestList.GetData(grdGuestList.Row, 0), Integer)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK

            Case FormMode.CityLedger
                ' A miCLID already above zero, either set by the caller or set by Add New, is kept
                ' as is, and both the grid read and the balance check are skipped.
                If miCLID <= 0 Then
                    miCLID = CType(grdGuestList.GetData(grdGuestList.Row, 0), Integer)
                    sCLAccount = CType(grdGuestList.GetData(grdGuestList.Row, 1), String)
                    sCLCompany = CType(grdGuestList.GetData(grdGuestList.Row, 2), String)
                    ' A balance of zero or less only triggers an information message. The account
                    ' is still returned with OK.
                    If Cashiering.GetCLBalance(miCLID) <= 0 Then
                        MsgBox(m_sMsg_City_Ledger_Account & " '" & RTrim(sCLAccount) & ": " & RTrim(sCLCompany) & "' " & m_sMsg_has_reached_or_exceeded_i, MsgBoxStyle.Information)
                    End If
                End If
                Me.DialogResult = System.Windows.Forms.DialogResult.OK

            Case FormMode.GuestList
                ' The guest choice goes to the global gGuestHistoryID, not to the GuestHistoryID
                ' property.
                gGuestHistoryID = CType(grdGuestList.GetData(grdGuestList.Row, 0), Integer)
                Me.GuestList = GuestListResult.OK
                Me.DialogResult = System.Windows.Forms.DialogResult.OK

        End Select

        ' Runs for every mode, including modes with no matching case.
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each button swaps to a coloured image when the mouse enters it and back to a grey one when
    ''' it leaves.
    ''' </summary>
    Private Sub btnOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.MouseLeave
        btnOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
    End Sub

    Private Sub btnOK_MouseEnter(sender As Object, e As EventArgs) Handles btnOK.MouseEnter
        btnOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox")
    End Sub

    Private Sub btnCancel_MouseEnter(sender As Object, e As EventArgs) Handles btnCancel.MouseEnter
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox")
    End Sub

    Private Sub btnCancel_MouseLeave(sender As Object, e As EventArgs) Handles btnCancel.MouseLeave
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox_G")
    End Sub

    ''' <summary>
    ''' Only the city ledger and travel agent modes respond; in any other mode the button does
    ''' nothing.
    ''' </summary>
    Private Sub btnAddNew_Click(sender As Object, e As EventArgs) Handles btnAddNew.Click
        Select Case miMode
            Case FormMode.CityLedger
                ' The new form is placed at a fixed offset from this form's Owner, so the picker
                ' must be shown with an owner.
                Dim frmCLAccNewForm = New frmAccCL_Home(True) With {
                    .FormBorderStyle = System.Windows.Forms.FormBorderStyle.None,
                    .StartPosition = System.Windows.Forms.FormStartPosition.Manual,
                    .Location = New System.Drawing.Point(Me.Owner.Location.X + 101, Me.Owner.Location.Y + 129)
                }

                Me.Hide() 'Comment this out for city ledger debugging so that the new account screen will pop up.
                Select Case frmCLAccNewForm.ShowDialog(Me)
                    Case DialogResult.OK
                        ' The new account's ID comes from the global gCLID. Setting miCLID above
                        ' zero makes the selection handler below return it without reading the
                        ' grid.
                        miCLID = gCLID
                        If isItalyLocal Then
                            ' The digital invoice form is built through the container, with the
                            ' new account ID passed in as cityLedgerId.
                            Dim frmCLDigitalInvoice = FormsHelper.Create(Of frmAccCLDigitalInvoice)({
                                New NamedParameter("cityLedgerId", gCLID)
                                })
                            frmCLDigitalInvoice.Location = New System.Drawing.Point(Me.Owner.Location.X + 101, Me.Owner.Location.Y + 129)
                            frmCLDigitalInvoice.ShowDialog(Me)
                            frmCLDigitalInvoice.Dispose()
                        End If

                        ' The account number and company are read from the closed dialog's text
                        ' boxes before it is disposed.
                        sCLAccount = frmCLAccNewForm.txtAccNum.Text
                        sCLCompany = frmCLAccNewForm.txtAcc_ComName.Text

                        ' Called with Nothing so the row check is skipped. This returns OK with
                        ' the new account and closes the picker.
                        grdGuestList_DoubleClick(Nothing, Nothing)

                    Case DialogResult.Cancel
                        ' Cancelling the new account also closes the picker with Cancel. Any other
                        ' result leaves it hidden.
                        btnCancel_Click(Nothing, Nothing)
                End Select
                frmCLAccNewForm.Dispose()
            Case FormMode.TAList
                ' The add form opens in its travel agent mode.
                Dim frmTANewForm As New frmFroResMulti() With {
                  .Mode = frmFroResMulti.FormMode.TAList
                }
                frmTANewForm.txtCode.Focus()
                frmTANewForm.Text = m_sMsg_Add_New_Travel_Agent
                If (frmTANewForm.ShowDialog(Me) = DialogResult.OK) Then
                    ' SetupGrid reloads the list and sets its columns again.
                    Call Me.SetupGrid()
                End If
                frmTANewForm.Dispose()
        End Select
    End Sub

    Private Sub btnGuestAddNew_MouseEnter(sender As Object, e As EventArgs) Handles btnGuestAddNew.MouseEnter
        btnGuestAddNew.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAdd_C")
    End Sub

    Private Sub btnGuestAddNew_MouseLeave(sender As Object, e As EventArgs) Handles btnGuestAddNew.MouseLeave
        btnGuestAddNew.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAdd_G")
    End Sub

    Private Sub btnGuestOK_MouseEnter(sender As Object, e As EventArgs) Handles btnGuestOK.MouseEnter
        btnGuestOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub

    Private Sub btnGuestOK_MouseLeave(sender As Object, e As EventArgs) Handles btnGuestOK.MouseLeave
        btnGuestOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub

    Private Sub btnGuestUpdate_MouseEnter(sender As Object, e As EventArgs) Handles btnGuestUpdate.MouseEnter
        btnGuestUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpd_C")
    End Sub

    Private Sub btnGuestUpdate_MouseLeave(sender As Object, e As EventArgs) Handles btnGuestUpdate.MouseLeave
        btnGuestUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpd_G")
    End Sub

    Private Sub btnGuestOK_Click(sender As Object, e As EventArgs) Handles btnGuestOK.Click
        ' Nothing happens while no data row is current.
        If grdGuestList.Row < 1 Then Exit Sub
        ' Does the same as the guest branch of the selection handler: stores the global ID, marks
        ' the result OK and closes.
        gGuestHistoryID = CType(grdGuestList.GetData(grdGuestList.Row, 0), Integer)
        Me.GuestList = GuestListResult.OK
        Me.Close()
    End Sub

    Private Sub btnGuestUpdate_Click(sender As Object, e As EventArgs) Handles btnGuestUpdate.Click
        ' Answering No leaves the form open with the result unchanged.
        If MsgBox(m_sMsg_By_selecting_Update_you_a, MsgBoxStyle.YesNo, m_sMsg_Update_Guest_Name) = MsgBoxResult.Yes Then
            Me.GuestList = GuestListResult.Update
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' No row is needed. The caller reads AddNew from GuestList and creates the profile itself.
    ''' </summary>
    Private Sub btnGuestAddNew_Click(sender As Object, e As EventArgs) Handles btnGuestAddNew.Click
        Me.GuestList = GuestListResult.AddNew
        Me.Close()
    End Sub
End Class
