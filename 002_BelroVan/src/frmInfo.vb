' Runs a supervisor form with four panels: internal mail, a daily log book filtered by date and
' department, the logged-in employee's weekly schedule, and a rolodex of vendor contacts. Load
' fetches every DataTable through Supervisor and binds the combo boxes before the grids, because
' the log query reads the department combo. The m_bLoading flag keeps the department and state
' handlers idle while controls are filled. Rolodex editing cycles between a read-only state and an
' edit state. The Shared mRolodexID decides whether Save updates the loaded row or inserts a new
' one. Option Compare Text makes the string comparisons with = below case-insensitive.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Controls

''' <summary>
''' Handlers below reload the module-level DataTables and ArrayLists and rebind the grids and combos
''' to them, so any setup routine must run again after its table is replaced.
''' </summary>
Public Class frmInfo

    ''' <summary>
    ''' Message and caption texts are public instance fields. Whatever they hold when a handler runs
    ''' is what appears in message boxes and grid headings.
    ''' </summary>
    Public m_sMsg_Caught_Exception As String = "Caught exception"
    Public m_sMsg_Dept_Code_Error As String = "Department code must not be ALL"
    Public m_sMsg_Data_Error As String = "Data Error"
    Public m_sMsg_Vendor_Error As String = "Vendor name must not be blank"
    Public m_sMsg_Category_Code_Error As String = "Category code must not be ALL"
    Public m_sMsg_Delete As String = "Delete"
    Public m_sMsg_None_Selected As String = "No record selected."
    Public m_sMsg_Invalid_Email As String = "Invalid Email Address!"
    ''' <summary>
    ''' Display text of the -1 entry at the top of the log department combo.
    ''' </summary>
    Public m_sMsg_All As String = "ALL"
    Public m_sMsg_Date_Time As String = "DATE AND TIME"
    Public m_sMsg_To As String = "TO"
    Public m_sMsg_From As String = "FROM"
    Public m_sMsg_Message As String = "MESSAGE"
    Public m_sMsg_Comment As String = "COMMENT"
    Public m_sMsg_Date As String = "DATE"
    Public m_sMsg_Day As String = "DAY"
    Public m_sMsg_Start As String = "START"
    Public m_sMsg_End As String = "END"

    ''' <summary>
    ''' Tables loaded in Load and replaced when the user navigates. Each grid is bound to one of
    ''' them by the matching setup routine.
    ''' </summary>
    Private mdtSupervisorHotelLogBook As DataTable
    Private mdtSupervisorRolodex As DataTable
    Private mdtSupervisorMail As DataTable
    Private mdtSupervisorSchedule As DataTable

    ''' <summary>
    ''' Source of the EmployeeID keys for the value items in the mail and log grids; display names
    ''' come from mdtEmployeeList or the EmpLogIn column.
    ''' </summary>
    Private mdtSecEmployee As DataTable
    Private mdtEmployeeList As DataTable   ' Version #3 - Enhancement Reguest :  User Maintenance Screen Changes
    ''' <summary>
    ''' Only the first row is read, for WeekStartsOn.
    ''' </summary>
    Private mdtSystemParam As DataTable
    ''' <summary>
    ''' Combo lists built by Utility.BuildComboArray, each with a sentinel entry of ID -1 inserted
    ''' at index 0.
    ''' </summary>
    Private marrLogDepartments As New ArrayList
    Private marrRolodexDepartments As New ArrayList
    Private marrRolodexAllDepartments As New ArrayList
    Private marrRolodexCategories As New ArrayList
    Private marrState As New ArrayList
    Private marrCountry As New ArrayList

    ''' <summary>
    ''' Every rolodex category across departments, used to find the department that owns a category.
    ''' </summary>
    Private m_dtRolodexAllCategories As New DataTable
    ''' <summary>
    ''' Set to False by ValidateData on the first failed check. SaveVendor reads it and puts it back
    ''' to True, so each save attempt starts from True.
    ''' </summary>
    Private mValidated As Boolean = True
    ''' <summary>
    ''' Schedule week bounds. The end is always six days after the start, and both move together by
    ''' seven days.
    ''' </summary>
    Private dWeekBeginDate As Date
    Private dWeekEndDate As Date
    ''' <summary>
    ''' Zero means no rolodex record is loaded, so a save inserts. Any other value makes SaveVendor
    ''' update row 0 instead. Being Shared, it is one value for every instance of the form.
    ''' </summary>
    Public Shared mRolodexID As Int32

    ''' <summary>
    ''' Configured first day of the week, shifted down by one so it lines up with DayOfWeek, where
    ''' Sunday is 0.
    ''' </summary>
    Private mWeekStartsOn As Integer
    ''' <summary>
    ''' True only while Load fills controls. cboDept_SelectedIndexChanged and txtState_Leave do
    ''' nothing while it is set.
    ''' </summary>
    Private m_bLoading As Boolean
    Private m_iSelectedLogEntry As Integer
    ''' <summary>
    ''' The two phone type combos get separate lists. Two combos bound to one list on the same form
    ''' would share a CurrencyManager and move together.
    ''' </summary>
    Private arrPhoneType1 As ArrayList
    Private arrPhoneType2 As ArrayList
    ''' <summary>
    ''' Records which mail list is on screen, so the read dialog knows the mode of the message
    ''' opened.
    ''' </summary>
    Private m_eMailMode As eMailMode

    ''' <summary>
    ''' Values are converted by number into frmFroSupReadMail.eMailMode, so they must keep the same
    ''' numbers as that enum.
    ''' </summary>
    Private Enum eMailMode
        NEWMAIL = 1
        OLDMAIL = 4
        SENTMAIL = 8
    End Enum

    ''' <summary>
    ''' The order of steps matters here. m_bLoading is raised before the combos are bound, so
    ''' binding cboDept does not rebuild categories. The combos are bound before the log query,
    ''' which reads cboLogDept.SelectedValue.
    ''' </summary>
    Private Sub frmSupResInf_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        ' The log date is kept as short-date text and parsed back with CDate by the date buttons,
        ' so both conversions use the current culture.
        txtLogDate.Text = Utility.AccountingTimeStamp().ToShortDateString

        m_dtRolodexAllCategories = Supervisor.GetSupervisorRolodexCategoryDT()
        m_bLoading = True
        SetupComboBoxes()
        ' Needs SetupComboBoxes to have run, since an unbound cboLogDept would have no
        ' SelectedValue.
        mdtSupervisorHotelLogBook = Supervisor.GetSupervisorHotelLogBook(txtLogDate.Text, cboLogDept.SelectedValue)

        mdtSupervisorMail = Supervisor.GetSupervisorNewMail(VM_EmpLogIn.EmployeeID)
        mdtSecEmployee = Supervisor.GetSecEmployeeDT(0)
        mdtEmployeeList = Supervisor.GetSecEmployeeListDT()
        mdtSystemParam = Supervisor.GetSystemParamDT
        mdtSupervisorRolodex = Supervisor.GetSupervisorRolodexByID(0)
        Dim dToday As Date = Utility.AccountingTimeStamp()
        ' Example: a parameter of 2 gives 1, which is Monday in DayOfWeek terms.
        mWeekStartsOn = CInt(mdtSystemParam.Rows(0)("WeekStartsOn")) - 1
        dWeekBeginDate = dToday

        ' A negative gap means the start day falls earlier in the current week. Example: start
        ' Monday (1) and today Wednesday (3) gives 1 - 3 = -2, so two days back, to Monday.
        If mWeekStartsOn - dWeekBeginDate.DayOfWeek < 0 Then
            dWeekBeginDate = dWeekBeginDate.AddDays(mWeekStartsOn - dWeekBeginDate.DayOfWeek)
        ElseIf mWeekStartsOn - dWeekBeginDate.DayOfWeek = 0 Then
            dWeekBeginDate = dWeekBeginDate
        Else
            ' A positive gap means the start day has not come yet this week, so go back into the
            ' previous week. Example: start Monday (1) and today Sunday (0) gives 1 - 0 - 7 = -6,
            ' six days back, to the previous Monday.
            dWeekBeginDate = dWeekBeginDate.AddDays(mWeekStartsOn - dWeekBeginDate.DayOfWeek - 7)
        End If
        ' Begin plus six gives seven dates inclusive, one for each schedule grid row.
        dWeekEndDate = dWeekBeginDate.AddDays(6)
        txtSupScheduleDates.Text = dWeekBeginDate.ToShortDateString & "-" & dWeekEndDate.ToShortDateString
        mdtSupervisorSchedule = Supervisor.GetSupervisorSchedule(VM_EmpLogIn.EmployeeID, dWeekBeginDate, dWeekEndDate)


        ' Matches the GetSupervisorNewMail call above, so the read dialog is told the right mode.
        m_eMailMode = eMailMode.NEWMAIL

        ' The grids are set up only after their tables are loaded, because each setup binds
        ' DataSource and then styles the columns by position.
        setupgrdInternalMail()
        setupgrdHotelLog()
        SetupgrdSchedule()

        cboCategoryCode.Enabled = False

        ' cboDept is assigned next while m_bLoading is still True. Its change handler is therefore
        ' skipped, and the categories stay those built for the login department in
        ' SetupComboBoxes.
        Application.DoEvents()

        cboDept.SelectedValue = VM_EmpLogIn.DeptID

        ' The rolodex starts read-only, with Save and Delete hidden until a record is added or
        ' looked up.
        EnableRolodex(False)

        pbRolodexSave.Enabled = False
        pbRolodexSave.Visible = False
        pbRolodexDel.Enabled = False
        pbRolodexDel.Visible = False

        ' Cleared last so that later user changes to the department or state run their handlers.
        m_bLoading = False
    End Sub
    ''' <summary>
    ''' Toggles every editable rolodex input together. Callers set the Add, Save and Delete buttons
    ''' themselves to match.
    ''' </summary>
    Private Sub EnableRolodex(ByVal bEnable As Boolean)
        If bEnable Then
            cboDept.Enabled = True
            cboCategoryCode.Enabled = True
            txtCompany.Enabled = True
            txtContactFName.Enabled = True
            txtContactLName.Enabled = True
            txtAddr1.Enabled = True
            txtAddr2.Enabled = True
            txtCity.Enabled = True
            txtZip.Enabled = True
            txtState.Enabled = True
            cboCountry.Enabled = True
            txtCountryCode.Enabled = True
            txtAreaCode.Enabled = True
            txtPhone.Enabled = True
            txtPhoneExt.Enabled = True
            txtFaxAreaCode.Enabled = True
            txtFax.Enabled = True
            txtFaxExt.Enabled = True
            txtEmail.Enabled = True
            txtComments.Enabled = True
            cboPhoneType1.Enabled = True
            cboPhoneType2.Enabled = True
        Else
            cboDept.Enabled = False
            cboCategoryCode.Enabled = False
            txtCompany.Enabled = False
            txtContactFName.Enabled = False
            txtContactLName.Enabled = False
            txtAddr1.Enabled = False
            txtAddr2.Enabled = False
            txtCity.Enabled = False
            txtZip.Enabled = False
            txtState.Enabled = False
            cboCountry.Enabled = False
            txtCountryCode.Enabled = False
            txtAreaCode.Enabled = False
            txtPhone.Enabled = False
            txtPhoneExt.Enabled = False
            txtFaxAreaCode.Enabled = False
            txtFax.Enabled = False
            txtFaxExt.Enabled = False
            txtEmail.Enabled = False
            txtComments.Enabled = False
            cboPhoneType1.Enabled = False
            cboPhoneType2.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Each combo is filled from Utility.BuildComboArray and gets a sentinel at index 0 with ID -1.
    ''' ValidateData rejects that value for department and category, and SaveVendor stores it as
    ''' DBNull for country.
    ''' </summary>
    Private Sub SetupComboBoxes()
        marrLogDepartments = Utility.BuildComboArray("Department", "Description", "DeptID", "", "", "", "", True)
        ' When ALL is chosen, the value -1 is passed unchanged to GetSupervisorHotelLogBook.
        marrLogDepartments.Insert(0, New ComboArray(m_sMsg_All, -1))
        With cboLogDept
            .DataSource = marrLogDepartments
            .DisplayMember = "Description"
            .ValueMember = "ID"
            AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
            .SelectedValue = VM_EmpLogIn.DeptID
        End With

        ' The rolodex department combo uses a blank sentinel instead of ALL, so an unchosen
        ' department shows empty.
        marrRolodexDepartments = Utility.BuildComboArray("Department", "Description", "DeptID", "", "", "", "", True)
        marrRolodexDepartments.Insert(0, New ComboArray("", -1))
        With cboDept
            .DataSource = marrRolodexDepartments
            .DisplayMember = "Description"
            .ValueMember = "ID"
            AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
        End With


        ' The category list starts filtered to the login employee's department.
        ' cboDept_SelectedIndexChanged rebuilds it for whichever department is chosen later.
        marrRolodexCategories = Utility.BuildComboArray("SupervisorRolodexCategory", "Description", "CategoryID", "", "", "DeptID = " & Globals.VM_EmpLogIn.DeptID, "", True)
        marrRolodexCategories.Insert(0, New ComboArray("", -1))
        With cboCategoryCode
            .DataSource = marrRolodexCategories
            .DisplayMember = "Description"
            .ValueMember = "ID"
            AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
        End With

        ' Items expose Description and ID whatever the source column names are, which is why every
        ' combo binds to those two members.
        marrCountry = Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)
        marrCountry.Insert(0, New ComboArray("", -1))
        With cboCountry
            .DataSource = marrCountry
            .DisplayMember = "Description"
            .ValueMember = "ID"
            AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
        End With

        arrPhoneType1 = Utility.BuildComboArray("PhoneType", "PhoneTypeDesc", "PhoneTypeID", "", "", "", "PhoneTypeID", True)
        arrPhoneType2 = Utility.BuildComboArray("PhoneType", "PhoneTypeDesc", "PhoneTypeID", "", "", "", "PhoneTypeID", True)

        ' Binding only when the combo is empty means a second call will not replace a phone type
        ' list already attached.
        If cboPhoneType1.Items.Count = 0 Then
            With cboPhoneType1
                .DataSource = arrPhoneType1
                .DisplayMember = "Description"
                .ValueMember = "ID"
                ' Default phone types 0 and 1. ClearRolodex restores the same pair.
                .SelectedValue = 0
                AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
            End With
        End If
        If cboPhoneType2.Items.Count = 0 Then
            With cboPhoneType2
                .DataSource = arrPhoneType2
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 1
                AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
            End With
        End If

    End Sub

    ' Version #3 - Enhancement Reguest :  User Maintenance Screen Changes
    Private Function EmployeeName(ByVal iEmpID As Integer) As String
        ' Linear search of mdtEmployeeList. The first row with a matching EmployeeID wins. If none
        ' matches, the function returns Nothing, and the grid shows that as the display text.
        For Each row As DataRow In mdtEmployeeList.Rows
            If row("EmployeeID") = iEmpID Then
                EmployeeName = row("Employee")
                Exit Function
            End If
        Next
    End Function
    ''' <summary>
    ''' Columns are handled by position: 0 holds the mail ID read on double-click, 1 the date and
    ''' time, 2 the recipient, 3 the sender, 4 the message text, and 5 is hidden. The new, old and
    ''' sent mail queries must keep that column order. Passing True shows the recipient and hides
    ''' the sender.
    ''' </summary>
    Private Sub setupgrdInternalMail(Optional ByVal bSentMail As Boolean = False)
        With grdInternalMail
            .DataSource = mdtSupervisorMail

            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .Splits(0).DisplayColumns(1).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(3).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(4).Style.BackColor = Utility.GridFrozenColColor
            .BackColor = Utility.GridBkgrColor

            .Splits(0).DisplayColumns(0).Visible = False

            .Splits(0).DisplayColumns(1).Width = 130
            If bSentMail Then
                .Splits(0).DisplayColumns(2).Width = 125
                ' In the sent view the sender is hidden, and the employee value items are attached
                ' to the recipient column instead.
                .Splits(0).DisplayColumns(3).Visible = False
            Else
                .Splits(0).DisplayColumns(2).Visible = False
                .Splits(0).DisplayColumns(3).Width = 125
            End If
            .Splits(0).DisplayColumns(4).Width = 170
            .Splits(0).DisplayColumns(5).Visible = False
            .Splits(0).DisplayColumns("ToDeleted").Visible = False
            .Splits(0).DisplayColumns("FromDeleted").Visible = False

            ' align header text
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Columns(1).Caption = m_sMsg_Date_Time '"DATE AND TIME"
            ' Appends a 12-hour time to the application's date format, so each message shows both
            ' its date and its time of day.
            .Columns(1).NumberFormat = Globals.VM_Date.VM_DateInfo.dtDateFormat & " h:mm tt"
            .Columns(2).Caption = m_sMsg_To '"TO"
            .Columns(3).Caption = m_sMsg_From '"FROM"
            .Columns(4).Caption = m_sMsg_Message '"MESSAGE"

            ' align text
            .Splits(0).DisplayColumns(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
            .Splits(0).DisplayColumns(3).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
            .Splits(0).DisplayColumns(4).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near


            ' With Translate on, a cell whose text equals an item's Value is shown as its
            ' DisplayValue, so the stored employee IDs appear as names. Values are stored as
            ' strings to match the cell text.
            If bSentMail Then
                .Columns(2).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.Normal
                .Columns(2).ValueItems.Translate = True
                ' Version #3 - Enhancement Reguest :  User Maintenance Screen Changes
                For Each dRow As DataRow In mdtSecEmployee.Rows
                    Dim oItem As New C1.Win.C1TrueDBGrid.ValueItem
                    grdInternalMail.Columns(2).ValueItems.Values.Add(oItem)
                    ' Keys come from mdtSecEmployee but names come from mdtEmployeeList through
                    ' EmployeeName.
                    oItem.DisplayValue = EmployeeName(dRow("EmployeeID"))
                    oItem.Value = CStr(dRow("EmployeeID"))
                Next
            Else
                .Columns(3).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.Normal
                .Columns(3).ValueItems.Translate = True
                ' Version #3 - Enhancement Reguest :  User Maintenance Screen Changes
                For Each dRow As DataRow In mdtSecEmployee.Rows
                    Dim oItem As New C1.Win.C1TrueDBGrid.ValueItem
                    grdInternalMail.Columns(3).ValueItems.Values.Add(oItem)
                    oItem.DisplayValue = EmployeeName(dRow("EmployeeID"))
                    oItem.Value = CStr(dRow("EmployeeID"))
                Next
            End If
        End With
        ' Grid deletion is allowed so that grdInternalMail.Delete can remove a row after the
        ' reader dialog deletes it.
        grdInternalMail.AllowDelete = True
    End Sub
    Private Sub grdInternalMail_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdInternalMail.BeforeColEdit
        ' Cancelling every edit keeps the mail grid read-only. Rows change only through the reload
        ' buttons and the delete path.
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Each mail button replaces the table, records the matching mode and rebinds the grid, because
    ''' setupgrdInternalMail binds whatever mdtSupervisorMail holds.
    ''' </summary>
    Private Sub btnNewMsgs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewMsgs.Click
        mdtSupervisorMail = Nothing
        mdtSupervisorMail = Supervisor.GetSupervisorNewMail(VM_EmpLogIn.EmployeeID)
        m_eMailMode = eMailMode.NEWMAIL
        setupgrdInternalMail()

    End Sub
    Private Sub btnOldMsgs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOldMsgs.Click
        mdtSupervisorMail = Nothing
        mdtSupervisorMail = Supervisor.GetSupervisorOldMail(VM_EmpLogIn.EmployeeID)
        m_eMailMode = eMailMode.OLDMAIL
        setupgrdInternalMail()

    End Sub
    Private Sub btnSendMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendMail.Click
        ' The current mail list is not reloaded after the send dialog closes.
        Dim frm As New frmFroSupSendMail
        frm.ShowDialog()
    End Sub
    Private Sub btnViewSent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewSent.Click
        mdtSupervisorMail = Nothing
        mdtSupervisorMail = Supervisor.GetSupervisorMailSent(VM_EmpLogIn.EmployeeID)
        m_eMailMode = eMailMode.SENTMAIL
        setupgrdInternalMail(True)

    End Sub
    Private Sub grdInternalMail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdInternalMail.DoubleClick
        ' With no rows the hidden ID column has no text, and CInt on it would fail, so the handler
        ' returns early.
        If mdtSupervisorMail.Rows.Count < 1 Then
            Exit Sub
        End If
        Dim frm As New frmFroSupReadMail
        frm.MailMode = CType(m_eMailMode, frmFroSupReadMail.eMailMode)
        ' The grid's current row supplies the ID from hidden column 0.
        frm.SupervisorInternalMailID = CInt(grdInternalMail.Columns(0).Text)
        frm.ShowDialog()
        ' If the reader flags the message for deletion, the stored row is deleted first and then
        ' the grid row, so the screen matches the stored data.
        If frm.DeleteMessage Then
            Supervisor.DeleteSupervisorMail(frm.SupervisorInternalMailID)
            grdInternalMail.Delete()
        End If


    End Sub
    ''' <summary>
    ''' Columns are handled by position: 0 and 3 hidden, 1 the posted date and time, 2 the employee,
    ''' 4 the comment. grdHotelLog_DoubleClick reads columns 1, 2 and 4 by the same positions.
    ''' </summary>
    Private Sub setupgrdHotelLog()
        With grdHotelLog
            .DataSource = mdtSupervisorHotelLogBook
            .RowHeight = 15
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .Splits(0).DisplayColumns(1).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(2).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(4).Style.BackColor = Utility.GridFrozenColColor
            .BackColor = Utility.GridBkgrColor

            .Splits(0).ColumnCaptionHeight = 30
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 135
            .Splits(0).DisplayColumns(2).Width = 65
            .Splits(0).DisplayColumns(3).Visible = False
            .Splits(0).DisplayColumns(4).Width = 220

            ' align header text
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            ' align text
            .Splits(0).DisplayColumns(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
            .Splits(0).DisplayColumns(4).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

            .Columns(1).Caption = m_sMsg_Date_Time '"DATE AND TIME"
            .Columns(1).NumberFormat = Globals.VM_Date.VM_DateInfo.dtDateFormat & " h:mm tt"
            .Columns(2).Caption = m_sMsg_From '"FROM"
            .Columns(4).Caption = m_sMsg_Comment '"COMMENT"

            ' enable combo box
            .Columns(2).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(2).ValueItems.Translate = True
            Dim dRow As DataRow = mdtSecEmployee.NewRow
            For Each dRow In mdtSecEmployee.Rows
                Dim oItem As New C1.Win.C1TrueDBGrid.ValueItem
                grdHotelLog.Columns(2).ValueItems.Values.Add(oItem)
                ' The log grid shows each employee's EmpLogIn value, while the mail grid shows
                ' names from EmployeeName.
                oItem.DisplayValue = dRow("EmpLogIn")
                oItem.Value = CStr(dRow("EmployeeID"))
            Next
        End With
    End Sub
    Private Sub grdHotelLog_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdHotelLog.BeforeColEdit
        ' Cancelling every edit keeps the log read-only in the grid. New entries come only from
        ' pbLogAddNew_Click.
        e.Cancel = True

    End Sub
    ''' <summary>
    ''' Reloads for the date in txtLogDate and the chosen department, then rebinds, since the table
    ''' object is replaced.
    ''' </summary>
    Private Sub RefreshHotelLog()
        mdtSupervisorHotelLogBook = Supervisor.GetSupervisorHotelLogBook(txtLogDate.Text, cboLogDept.SelectedValue)
        setupgrdHotelLog()

    End Sub
    Private Sub btnLogPrevDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogPrevDate.Click
        ' Goes back one day with no lower limit.
        txtLogDate.Text = CDate(txtLogDate.Text).AddDays(-1).ToShortDateString
        RefreshHotelLog()
    End Sub
    Private Sub btnLogNextDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogNextDate.Click
        ' Forward paging stops at Date.Today. Example: showing yesterday moves to today, and
        ' showing today or a later date snaps to today.
        If CDate(txtLogDate.Text) >= Date.Today Then
            txtLogDate.Text = Date.Today.ToShortDateString

        Else
            txtLogDate.Text = CDate(txtLogDate.Text).AddDays(1).ToShortDateString
        End If

        RefreshHotelLog()

    End Sub
    Private Sub pbLogAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbLogAddNew.Click
        Dim dCurrentDate As Date = Utility.AccountingTimeStamp()
        ' A blank comment is ignored without any message.
        If txtLogComment.Text <> "" Then
            Dim row As DataRow
            row = mdtSupervisorHotelLogBook.NewRow
            ' The day comes from Utility.AccountingTimeStamp and the hour and minute from the
            ' system clock, with seconds set to zero.
            row("PostedDate") = New Date(dCurrentDate.Year, dCurrentDate.Month, dCurrentDate.Day, Date.Now.Hour, Date.Now.Minute, 0)
            row("EnteredByID") = VM_EmpLogIn.EmployeeID
            row("DeptID") = VM_EmpLogIn.DeptID
            row("Comments") = txtLogComment.Text
            mdtSupervisorHotelLogBook.Rows.Add(row)
            Try
                ' GetChanges holds only the new row, so the update call sends just that row.
                ' AcceptChanges then marks it unchanged, so it is not sent again. If the update
                ' throws, the row stays Added and the comment stays in the box, so the next add
                ' sends it again along with the new one.
                If Not mdtSupervisorHotelLogBook.GetChanges Is Nothing Then
                    Supervisor.UpdateDataTable(mdtSupervisorHotelLogBook.GetChanges)
                End If
                mdtSupervisorHotelLogBook.AcceptChanges()
                txtLogComment.Text = ""
                ' Rebinds so the new row appears with the grid's column layout.
                setupgrdHotelLog()
            Catch ex As System.Exception
                MsgBox(m_sMsg_Caught_Exception & ": " & ex.Message)
            End Try
        End If
    End Sub
    Private Sub grdHotelLog_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdHotelLog.DoubleClick

        Dim frm As New frmFroSupReadLog
        ' On an empty table the dialog still opens, with its fields left unset. The department is
        ' always passed as an empty string.
        If mdtSupervisorHotelLogBook.Rows.Count > 0 Then
            frm.EnteredBy = grdHotelLog.Columns(2).Text
            frm.Comments = grdHotelLog.Columns(4).Text
            frm.Department = ""
            frm.PostedDate = grdHotelLog.Columns(1).Text
        End If
        frm.ShowDialog()
    End Sub
    Private Sub pbLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbLookup.Click
        Dim frm As New frmFroSupRolodex
        ' After OK, the record loaded is whatever mRolodexID holds. Being Shared, it can be set
        ' from outside this instance.
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            mdtSupervisorRolodex = Supervisor.GetSupervisorRolodexByID(mRolodexID)
            PopulateVendor()
            ' Switches to edit mode for an existing record: Save and Delete are shown and Add is
            ' hidden.
            EnableRolodex(True)
            pbRolodexAdd.Enabled = False
            pbRolodexAdd.Visible = False
            pbRolodexSave.Enabled = True
            pbRolodexSave.Visible = True
            pbRolodexDel.Enabled = True
            pbRolodexDel.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Returns the DeptID of the first category whose CategoryID matches. It returns 0 when none
    ''' does, since an Integer function that never assigns its result returns 0.
    ''' </summary>
    Private Function DeptIDFromCategoryID(ByVal iCatID As Integer) As Integer

        For Each rDR As DataRow In m_dtRolodexAllCategories.Rows
            If CInt(rDR("CategoryID")) = iCatID Then
                DeptIDFromCategoryID = rDR("DeptID")
                Exit Function
            End If

        Next
    End Function
    ''' <summary>
    ''' Returns the ID of the last entry whose trimmed description matches, or 0 when none does,
    ''' converted to String on return. Option Compare Text makes the match case-insensitive.
    ''' </summary>
    Private Function DeptIDFromName(ByVal sDept As String) As String
        Dim row As Object
        Dim iDeptID As Integer
        For Each row In marrRolodexAllDepartments
            If Trim(row.Description) = Trim(sDept) Then
                iDeptID = row.ID
            End If
        Next
        Return iDeptID
    End Function
    ' SearchZip 
    Private Sub SearchZip()

        ' Runs when focus leaves the postcode box. A postcode passing IsValidUKZip fills the
        ' address lines and city; any other postcode is looked up for city, state and country.
        ' Several matches open a picker, where a RowNumber below 0 leaves the fields unchanged.
        ' Exceptions from the picker are shown.
        If txtZip.TextLength <= 0 Then
            ' An empty postcode skips the lookup entirely.
            Exit Sub
        End If
        Dim iRowNum As Integer
        Dim dt As New DataTable
        Dim Frm As frmSelectZipCityCountry

        ' For a UK postcode the state box is always emptied. Matches fill the address lines and
        ' city, and the country is set to the fixed ID 159 instead of a value from the result.
        If Utility.IsValidUKZip(txtZip.Text) Then
            dt = Utility.GetCityStreetByUKZip(txtZip.Text)
            txtState.Text = ""
            ' A UK lookup that returns Nothing or no rows leaves the fields and focus as they
            ' were, and the non-UK lookup is not tried.
            If Not dt Is Nothing Then
                If Not dt.Rows.Count = 0 Then '--This is valid
                    If dt.Rows.Count = 1 Then
                        txtAddr1.Text = IIf(CStr(dt.Rows(0)("Addr1")) = "", "", CStr(dt.Rows(0)("Addr1")))
                        txtCity.Text = IIf(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City")))
                        txtAddr2.Text = IIf(CStr(dt.Rows(0)("Addr2")) = "", "", CStr(dt.Rows(0)("Addr2")))
                        cboCountry.SelectedValue = 159
                    ElseIf dt.Rows.Count > 1 Then
                        Try
                            Frm = New frmSelectZipCityCountry
                            Frm.DT = dt
                            Frm.ShowDialog()
                            iRowNum = Frm.RowNumber
                            If iRowNum >= 0 Then
                                txtAddr1.Text = IIf(CStr(dt.Rows(iRowNum)("Addr1")) = "", "", CStr(dt.Rows(iRowNum)("Addr1")))
                                txtCity.Text = IIf(CStr(dt.Rows(iRowNum)("City")) = "", "", CStr(dt.Rows(iRowNum)("City")))
                                txtAddr2.Text = IIf(CStr(dt.Rows(iRowNum)("Addr2")) = "", "", CStr(dt.Rows(iRowNum)("Addr2")))
                                cboCountry.SelectedValue = 159
                            End If
                            Frm.Dispose()
                        Catch ex As Exception
                            If Frm IsNot Nothing Then Frm.Dispose()
                            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                        End Try
                    End If
                    ' Any non-empty UK result moves focus to the first address line with the caret
                    ' at the start, including when the picker was closed without a choice.
                    txtAddr1.Focus()
                    txtAddr1.SelectionStart = 0
                    Exit Sub
                End If
            End If
        Else
            ' For other postcodes the city, state and country are filled. Focus is not moved.
            dt = Utility.GetCityStateCountryByZip(txtZip.Text)

            If dt.Rows.Count = 1 Then
                txtCity.Text = IIf(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City")))
                txtState.Text = IIf(CStr(dt.Rows(0)("State")) = "", "", CStr(dt.Rows(0)("State")))
                ' A CountryID of 0 or below selects value 0, not the -1 blank entry.
                cboCountry.SelectedValue = IIf(CInt(dt.Rows(0)("CountryID")) > 0, CInt(dt.Rows(0)("CountryID")), 0)

            ElseIf dt.Rows.Count > 1 Then
                Try

                    Frm = New frmSelectZipCityCountry
                    Frm.DT = dt
                    Frm.ShowDialog()
                    iRowNum = Frm.RowNumber
                    If iRowNum >= 0 Then
                        txtCity.Text = IIf(CStr(dt.Rows(iRowNum)("City")) = "", "", CStr(dt.Rows(iRowNum)("City")))
                        txtState.Text = IIf(CStr(dt.Rows(iRowNum)("State")) = "", "", CStr(dt.Rows(iRowNum)("State")))
                        cboCountry.SelectedValue = IIf(CInt(dt.Rows(iRowNum)("CountryID")) > 0, CInt(dt.Rows(iRowNum)("CountryID")), 0)
                    End If
                    Frm.Dispose()
                Catch ex As Exception
                    If Frm IsNot Nothing Then Frm.Dispose()
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                End Try
            End If

        End If

        Exit Sub

    End Sub

    ''' <summary>
    ''' Copies row 0 of mdtSupervisorRolodex into the controls. DBNull columns become empty text, so
    ''' at least one row must be loaded first.
    ''' </summary>
    Private Sub PopulateVendor()
        ' Taking the ID from the loaded row makes the next SaveVendor update this record instead
        ' of inserting a new one.
        mRolodexID = mdtSupervisorRolodex.Rows(0).Item("RolodexID")
        ' The department is set before the category. With m_bLoading False, the department change
        ' rebuilds cboCategoryCode for that department, so the category ID can then be found in
        ' the list.
        cboDept.SelectedValue = DeptIDFromCategoryID(mdtSupervisorRolodex.Rows(0).Item("CategoryID"))
        cboCategoryCode.SelectedValue = mdtSupervisorRolodex.Rows(0).Item("CategoryID")
        txtCompany.Text = mdtSupervisorRolodex.Rows(0).Item("VendorName")
        If mdtSupervisorRolodex.Rows(0).Item("Addr1") Is System.DBNull.Value Then
            txtAddr1.Text = ""
        Else
            txtAddr1.Text = mdtSupervisorRolodex.Rows(0).Item("Addr1")
        End If
        If mdtSupervisorRolodex.Rows(0).Item("Addr2") Is System.DBNull.Value Then
            txtAddr2.Text = ""
        Else
            txtAddr2.Text = mdtSupervisorRolodex.Rows(0).Item("Addr2")
        End If
        If mdtSupervisorRolodex.Rows(0).Item("City") Is System.DBNull.Value Then
            txtCity.Text = ""
        Else
            txtCity.Text = mdtSupervisorRolodex.Rows(0).Item("City")
        End If
        If mdtSupervisorRolodex.Rows(0).Item("State") Is System.DBNull.Value Then
            txtState.Text = ""
        Else
            txtState.Text = mdtSupervisorRolodex.Rows(0).Item("State")
        End If
        If mdtSupervisorRolodex.Rows(0).Item("Zip") Is System.DBNull.Value Then
            txtZip.Text = ""
        Else
            txtZip.Text = mdtSupervisorRolodex.Rows(0).Item("Zip")
        End If
        If mdtSupervisorRolodex.Rows(0).Item("CountryID") Is System.DBNull.Value Then
            ' With no stored country, the property's country is selected, or -1 (the blank entry)
            ' when that is also DBNull.
            cboCountry.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country") Is Convert.DBNull, -1, Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country"))
        Else
            cboCountry.SelectedValue = mdtSupervisorRolodex.Rows(0).Item("CountryID")
        End If
        If mdtSupervisorRolodex.Rows(0).Item("ContactFName") Is System.DBNull.Value Then
            txtContactFName.Text = ""
        Else
            txtContactFName.Text = mdtSupervisorRolodex.Rows(0).Item("ContactFName")
        End If
        If mdtSupervisorRolodex.Rows(0).Item("ContactLName") Is System.DBNull.Value Then
            txtContactLName.Text = ""
        Else
            txtContactLName.Text = mdtSupervisorRolodex.Rows(0).Item("ContactLName")
        End If
        If mdtSupervisorRolodex.Rows(0).Item("CountryCode") Is System.DBNull.Value Then
            txtCountryCode.Text = ""
        Else
            txtCountryCode.Text = mdtSupervisorRolodex.Rows(0).Item("CountryCode")
        End If
        If mdtSupervisorRolodex.Rows(0).Item("AreaCode") Is System.DBNull.Value Then
            txtAreaCode.Text = ""
        Else
            txtAreaCode.Text = mdtSupervisorRolodex.Rows(0).Item("AreaCode")
        End If
        If mdtSupervisorRolodex.Rows(0).Item("FaxAreaCode") Is System.DBNull.Value Then
            txtFaxAreaCode.Text = ""
        Else
            txtFaxAreaCode.Text = mdtSupervisorRolodex.Rows(0).Item("FaxAreaCode")
        End If
        If mdtSupervisorRolodex.Rows(0).Item("Telephone") Is System.DBNull.Value Then
            txtPhone.Text = ""
        Else
            ' Splits the stored digits after iTelephonePart2 characters and joins the halves with
            ' a hyphen. Example: with a part length of 3, 5551234 shows as 555-1234. The fax
            ' number below uses the same rule.
            txtPhone.Text = Strings.Left(mdtSupervisorRolodex.Rows(0).Item("Telephone") & "", Globals.VM_App.iTelephonePart2) & "-" & Strings.Right(mdtSupervisorRolodex.Rows(0).Item("Telephone") & "", Len(mdtSupervisorRolodex.Rows(0).Item("Telephone")) - Globals.VM_App.iTelephonePart2)
        End If
        If mdtSupervisorRolodex.Rows(0).Item("TelExt") Is System.DBNull.Value Then
            txtPhoneExt.Text = ""
        Else
            txtPhoneExt.Text = mdtSupervisorRolodex.Rows(0).Item("TelExt")
        End If
        If mdtSupervisorRolodex.Rows(0).Item("Fax") Is System.DBNull.Value Then
            txtFax.Text = ""
        Else
            txtFax.Text = Strings.Left(mdtSupervisorRolodex.Rows(0).Item("Fax") & "", Globals.VM_App.iTelephonePart2) & "-" & Strings.Right(mdtSupervisorRolodex.Rows(0).Item("Fax") & "", Len(mdtSupervisorRolodex.Rows(0).Item("Fax")) - Globals.VM_App.iTelephonePart2)
        End If
        If mdtSupervisorRolodex.Rows(0).Item("FaxExt") Is System.DBNull.Value Then
            txtFaxExt.Text = ""
        Else
            txtFaxExt.Text = mdtSupervisorRolodex.Rows(0).Item("FaxExt")
        End If
        If mdtSupervisorRolodex.Rows(0).Item("Email") Is System.DBNull.Value Then
            txtEmail.Text = ""
        Else
            txtEmail.Text = mdtSupervisorRolodex.Rows(0).Item("Email")
        End If
        If mdtSupervisorRolodex.Rows(0).Item("Comments") Is System.DBNull.Value Then
            txtComments.Text = ""
        Else
            txtComments.Text = mdtSupervisorRolodex.Rows(0).Item("Comments")
        End If
        'PhoneTypeID1
        If Not mdtSupervisorRolodex.Rows(0).Item("PhoneTypeID1") Is System.Convert.DBNull Then
            cboPhoneType1.SelectedValue = CInt(mdtSupervisorRolodex.Rows(0).Item("PhoneTypeID1"))
        Else
            cboPhoneType1.SelectedValue = 0
        End If
        'PhoneTypeID2
        If Not mdtSupervisorRolodex.Rows(0).Item("PhoneTypeID2") Is System.Convert.DBNull Then
            cboPhoneType2.SelectedValue = CInt(mdtSupervisorRolodex.Rows(0).Item("PhoneTypeID2"))
        Else
            cboPhoneType2.SelectedValue = 0
        End If
    End Sub
    ''' <summary>
    ''' Returns True only after a successful save, which pbRolodexSave_Click uses to reset the
    ''' panel. When validation fails the function exits without setting its result, so it returns
    ''' False and the panel stays in edit mode.
    ''' </summary>
    Private Function SaveVendor() As Boolean

        ValidateData()
        If Not mValidated Then
            mValidated = True
            Exit Function
        End If
        ' Comparing an Int32 with Nothing tests it against 0, so any loaded ID, even a negative
        ' one, takes the update path.
        If mRolodexID <> Nothing Then

            ' In the update path every text is trimmed, and blank input is stored as DBNull.
            mdtSupervisorRolodex.Rows(0).Item("CategoryID") = cboCategoryCode.SelectedValue
            mdtSupervisorRolodex.Rows(0).Item("VendorName") = txtCompany.Text
            If Trim(txtAddr1.Text) = String.Empty Then
                mdtSupervisorRolodex.Rows(0).Item("Addr1") = DBNull.Value
            Else
                mdtSupervisorRolodex.Rows(0).Item("Addr1") = Trim(txtAddr1.Text)
            End If
            If Trim(txtAddr2.Text) = String.Empty Then
                mdtSupervisorRolodex.Rows(0).Item("Addr2") = DBNull.Value
            Else
                mdtSupervisorRolodex.Rows(0).Item("Addr2") = Trim(txtAddr2.Text)
            End If
            If Trim(txtCity.Text) = String.Empty Then
                mdtSupervisorRolodex.Rows(0).Item("City") = DBNull.Value
            Else
                mdtSupervisorRolodex.Rows(0).Item("City") = Trim(txtCity.Text)
            End If
            If Trim(txtState.Text) = String.Empty Then
                mdtSupervisorRolodex.Rows(0).Item("State") = DBNull.Value
            Else
                mdtSupervisorRolodex.Rows(0).Item("State") = Trim(txtState.Text)
            End If
            If Trim(txtZip.Text) = String.Empty Then
                mdtSupervisorRolodex.Rows(0).Item("Zip") = DBNull.Value
            Else
                mdtSupervisorRolodex.Rows(0).Item("Zip") = Trim(txtZip.Text)
            End If

            ' The -1 blank country entry is stored as DBNull.
            If cboCountry.SelectedValue = -1 Then
                mdtSupervisorRolodex.Rows(0).Item("CountryID") = DBNull.Value
            Else
                mdtSupervisorRolodex.Rows(0).Item("CountryID") = cboCountry.SelectedValue
            End If

            ' A blank first name clears the last name as well in the update path.
            If Trim(txtContactFName.Text) = String.Empty Then
                mdtSupervisorRolodex.Rows(0).Item("ContactFName") = DBNull.Value
                mdtSupervisorRolodex.Rows(0).Item("ContactLName") = DBNull.Value
            Else
                mdtSupervisorRolodex.Rows(0).Item("ContactFName") = Trim(txtContactFName.Text)
                mdtSupervisorRolodex.Rows(0).Item("ContactLName") = Trim(txtContactLName.Text)
            End If
            If Trim(txtCountryCode.Text) = String.Empty Then
                mdtSupervisorRolodex.Rows(0).Item("CountryCode") = DBNull.Value
            Else
                mdtSupervisorRolodex.Rows(0).Item("CountryCode") = Trim(txtCountryCode.Text)
            End If
            If Trim(txtAreaCode.Text) = String.Empty Then
                mdtSupervisorRolodex.Rows(0).Item("AreaCode") = DBNull.Value
            Else
                mdtSupervisorRolodex.Rows(0).Item("AreaCode") = Trim(txtAreaCode.Text)
            End If

            If Trim(txtFaxAreaCode.Text) = String.Empty Then
                mdtSupervisorRolodex.Rows(0).Item("FaxAreaCode") = DBNull.Value
            Else
                mdtSupervisorRolodex.Rows(0).Item("FaxAreaCode") = Trim(txtFaxAreaCode.Text)
            End If

            If Trim(txtPhone.Text) = String.Empty Then
                mdtSupervisorRolodex.Rows(0).Item("TelePhone") = DBNull.Value
            Else
                ' Phone and fax are stored through Utility.OnlyNumeric rather than as the
                ' hyphenated text shown in the boxes.
                mdtSupervisorRolodex.Rows(0).Item("telephone") = Utility.OnlyNumeric(txtPhone.Text)
            End If

            If Trim(txtPhoneExt.Text) = String.Empty Then
                mdtSupervisorRolodex.Rows(0).Item("TelExt") = DBNull.Value
            Else
                mdtSupervisorRolodex.Rows(0).Item("TelExt") = Trim(txtPhoneExt.Text)
            End If
            If Trim(txtFax.Text) = String.Empty Then
                mdtSupervisorRolodex.Rows(0).Item("Fax") = DBNull.Value
            Else
                mdtSupervisorRolodex.Rows(0).Item("Fax") = Utility.OnlyNumeric(Trim(txtFax.Text))
            End If
            If Trim(txtFaxExt.Text) = "" Then
                mdtSupervisorRolodex.Rows(0).Item("FaxExt") = DBNull.Value
            Else
                mdtSupervisorRolodex.Rows(0).Item("FaxExt") = Trim(txtFaxExt.Text)
            End If

            If Trim(txtEmail.Text) = "" Then
                mdtSupervisorRolodex.Rows(0).Item("Email") = DBNull.Value
            Else
                mdtSupervisorRolodex.Rows(0).Item("Email") = Trim(txtEmail.Text)
            End If
            If Trim(txtComments.Text) = String.Empty Then
                mdtSupervisorRolodex.Rows(0).Item("Comments") = DBNull.Value
            Else
                mdtSupervisorRolodex.Rows(0).Item("Comments") = Trim(txtComments.Text)
            End If

            mdtSupervisorRolodex.Rows(0).Item("PhoneTypeID1") = CInt(cboPhoneType1.SelectedValue)
            mdtSupervisorRolodex.Rows(0).Item("PhoneTypeID2") = CInt(cboPhoneType2.SelectedValue)

            ' Only the changed row is sent for an update.
            Supervisor.UpdateDataTable(mdtSupervisorRolodex.GetChanges)
        Else
            ' In the insert path texts are stored untrimmed, and only a completely empty box
            ' becomes DBNull.
            Dim drAdd As DataRow = mdtSupervisorRolodex.NewRow
            drAdd.Item("CategoryID") = cboCategoryCode.SelectedValue
            drAdd.Item("VendorName") = txtCompany.Text
            If txtAddr1.Text = "" Then
                drAdd.Item("Addr1") = DBNull.Value
            Else
                drAdd.Item("Addr1") = txtAddr1.Text
            End If
            If txtAddr2.Text = "" Then
                drAdd.Item("Addr2") = DBNull.Value
            Else
                drAdd.Item("Addr2") = txtAddr2.Text
            End If
            If txtCity.Text = "" Then
                drAdd.Item("City") = DBNull.Value
            Else
                drAdd.Item("City") = txtCity.Text
            End If
            If Len(txtState.Text) = 0 Then
                drAdd.Item("State") = DBNull.Value
            Else
                drAdd.Item("State") = txtState.Text
            End If

            If txtZip.Text = "" Then
                drAdd.Item("Zip") = DBNull.Value
            Else
                drAdd.Item("Zip") = txtZip.Text
            End If

            If cboCountry.SelectedValue = -1 Then
                drAdd.Item("CountryID") = DBNull.Value
            Else
                drAdd.Item("CountryID") = cboCountry.SelectedValue
            End If

            If txtContactFName.Text = "" Then
                drAdd.Item("ContactFName") = DBNull.Value
            Else
                drAdd.Item("ContactFName") = txtContactFName.Text
            End If
            If txtContactLName.Text = "" Then
                drAdd.Item("ContactLName") = DBNull.Value
            Else
                drAdd.Item("ContactLName") = txtContactLName.Text
            End If
            If txtContactFName.Text = "" Then
                drAdd.Item("ContactFName") = DBNull.Value
            Else
                drAdd.Item("ContactFName") = txtContactFName.Text
            End If
            If txtCountryCode.Text = "" Then
                drAdd.Item("CountryCode") = DBNull.Value
            Else
                drAdd.Item("CountryCode") = txtCountryCode.Text
            End If
            If txtAreaCode.Text = "" Then
                drAdd.Item("AreaCode") = DBNull.Value
            Else
                drAdd.Item("AreaCode") = txtAreaCode.Text
            End If
            If txtFaxAreaCode.Text = "" Then
                drAdd.Item("FaxAreaCode") = DBNull.Value
            Else
                drAdd.Item("FaxAreaCode") = txtFaxAreaCode.Text
            End If
            If txtPhone.Text = "" Then
                drAdd.Item("Telephone") = DBNull.Value
            Else
                ' The cleaned number is cut to iTelephonePart2 + iTelephonePart3 characters.
                ' Example: with parts of 3 and 4, at most seven characters are kept.
                drAdd.Item("Telephone") = Strings.Left(Utility.OnlyNumeric(txtPhone.Text), Globals.VM_App.iTelephonePart2 + Globals.VM_App.iTelephonePart3)
            End If
            If txtPhoneExt.Text = "" Then
                drAdd.Item("TelExt") = DBNull.Value
            Else
                drAdd.Item("TelExt") = txtPhoneExt.Text
            End If
            If txtFax.Text = "" Then
                drAdd.Item("fax") = DBNull.Value
            Else
                drAdd.Item("fax") = Utility.OnlyNumeric(Trim(txtFax.Text))
            End If

            If txtFaxExt.Text = "" Then
                drAdd.Item("faxext") = DBNull.Value
            Else
                drAdd.Item("faxext") = txtFaxExt.Text
            End If

            If txtEmail.Text = "" Then
                drAdd.Item("email") = DBNull.Value
            Else
                drAdd.Item("email") = txtEmail.Text
            End If
            If txtComments.Text = "" Then
                drAdd.Item("Comments") = DBNull.Value
            Else
                drAdd.Item("Comments") = txtComments.Text
            End If

            drAdd.Item("PhoneTypeID1") = CInt(cboPhoneType1.SelectedValue)
            drAdd.Item("PhoneTypeID2") = CInt(cboPhoneType2.SelectedValue)

            mdtSupervisorRolodex.Rows.Add(drAdd)
            ' The whole table is passed for an insert, which now holds the added row.
            Supervisor.UpdateDataTable(mdtSupervisorRolodex)
        End If
        ' ClearRolodex sets mRolodexID back to 0, so the next save inserts unless a record is
        ' looked up again.
        ClearRolodex()
        SaveVendor = True
    End Function
    Private Sub pbCategoryAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRolodexCategoryAdd.Click
        Dim frm As New frmFroSupRolCat
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' After a category is added, the list is rebuilt for the login employee's department,
            ' not the department currently chosen in cboDept.
            marrRolodexCategories = Utility.BuildComboArray("SupervisorRolodexCategory", "Description", "CategoryID", "", "", "DeptID = " & Globals.VM_EmpLogIn.DeptID, "", True)
            marrRolodexCategories.Insert(0, New ComboArray("", -1))
            With cboCategoryCode
                .DataSource = marrRolodexCategories
                .DisplayMember = "Description"
                .ValueMember = "ID"
            End With
        End If
    End Sub

    Private Sub pbRolodexAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRolodexAdd.Click

        ' The form is cleared first, so mRolodexID is 0 and Save will insert.
        ClearRolodex()

        EnableRolodex(True)
        pbRolodexSave.Enabled = True
        pbRolodexSave.Visible = True

        pbRolodexAdd.Enabled = False
        pbRolodexAdd.Visible = False

        ' Delete stays hidden because a new record has no ID to delete.
        pbRolodexDel.Enabled = False
        pbRolodexDel.Visible = False

    End Sub
    Private Sub pbRolodexSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRolodexSave.Click
        'save vendor
        If SaveVendor() Then
            pbRolodexCancel_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Discards unsaved edits and returns to read-only with only Add shown.
    ''' </summary>
    Private Sub pbRolodexCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRolodexCancel.Click
        ClearRolodex()
        EnableRolodex(False)

        pbRolodexSave.Enabled = False
        pbRolodexSave.Visible = False

        pbRolodexAdd.Enabled = True
        pbRolodexAdd.Visible = True

        pbRolodexDel.Enabled = False
        pbRolodexDel.Visible = False
    End Sub

    Private Sub ClearRolodex()
        ' With m_bLoading False this triggers the department handler, which rebuilds the
        ' categories for the login department.
        cboDept.SelectedValue = VM_EmpLogIn.DeptID
        Application.DoEvents()
        txtCompany.Clear()
        txtAddr1.Clear()
        txtAddr2.Clear()
        txtCity.Clear()
        txtState.Text = ""
        txtZip.Clear()

        ' The country is reset to the property's country, or to -1 when that is DBNull, as
        ' PopulateVendor does for a record with no country.
        cboCountry.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country") Is Convert.DBNull, -1, Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country"))

        txtContactFName.Clear()
        txtContactLName.Clear()
        txtCountryCode.Clear()
        txtAreaCode.Clear()
        txtPhone.Clear()
        txtPhoneExt.Clear()
        txtFaxAreaCode.Clear()
        txtFax.Clear()
        txtFaxExt.Clear()
        txtEmail.Clear()
        txtComments.Clear()
        cboPhoneType1.SelectedValue = 0
        cboPhoneType2.SelectedValue = 1
        ' Resetting the Shared ID marks that no record is loaded, for this and any other instance.
        mRolodexID = 0
    End Sub

    Private Sub pbRolodexAdd_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRolodexAdd.MouseEnter
        ' Each picture button swaps between a _B image on mouse enter and a _G image on mouse
        ' leave.
        pbRolodexAdd.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbcapAddNew_B")
    End Sub

    Private Sub pbRolodexAdd_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRolodexAdd.MouseLeave
        pbRolodexAdd.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbcapAddNew_G")
    End Sub

    Private Sub pbRolodexSave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRolodexSave.MouseEnter
        pbRolodexSave.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbcapSave_B")
    End Sub

    Private Sub pbRolodexSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRolodexSave.MouseLeave
        pbRolodexSave.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbcapSave_G")
    End Sub

    Private Sub pbRolodexCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRolodexCancel.MouseEnter
        pbRolodexCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbcapCancel_B")
    End Sub

    Private Sub pbRolodexCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRolodexCancel.MouseLeave
        pbRolodexCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbcapCancel_G")
    End Sub
    ''' <summary>
    ''' Checks run in a fixed order: department, company name, category. Only the first failure is
    ''' reported; it focuses its control and sets mValidated to False for SaveVendor to read.
    ''' </summary>
    Private Sub ValidateData()
        If cboDept.SelectedValue = -1 Then
            MsgBox(m_sMsg_Dept_Code_Error, MsgBoxStyle.OkOnly, m_sMsg_Data_Error)
            mValidated = False
            cboDept.Focus()
            Exit Sub
        End If

        If txtCompany.Text = "" Then
            MsgBox(m_sMsg_Vendor_Error, MsgBoxStyle.OkOnly, m_sMsg_Data_Error)
            mValidated = False
            txtCompany.Focus()
            Exit Sub
        End If
        If cboCategoryCode.SelectedValue = -1 Then
            MsgBox(m_sMsg_Category_Code_Error, MsgBoxStyle.OkOnly, m_sMsg_Data_Error)
            mValidated = False
            cboCategoryCode.Focus()
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the whole schedule grid on each call: one heading row plus seven day rows, and six
    ''' columns for the date, the day and two start and end pairs. It is rerun after each week
    ''' change.
    ''' </summary>
    Public Sub SetupgrdSchedule()

        With grdSchedule
            'setting grid properties
            .Rows.Count = 8
            .Cols.Count = 6


            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor

            'Setting Colors of Grid
            With .GetCellRange(0, 0, 0, 5)
                .StyleNew.BackColor = Utility.GridHeaderBkgrColor         ' color background of header
                .StyleNew.ForeColor = Utility.GridHeaderTextColor     ' color text of header
                .StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            End With
            ' Body cells share one background colour, distinct from the heading row.
            .GetCellRange(1, 0, 7, 5).StyleNew.BackColor = Utility.GridFrozenColColor

            'setting grid column widths

            .Cols(0).Width = 78
            .Cols(1).Width = 85
            .Cols(2).Width = 66
            .Cols(3).Width = 66
            .Cols(4).Width = 66
            .Cols(5).Width = 66

            'setting header titles
            .Item(0, 0) = m_sMsg_Date    ' Date
            .Item(0, 1) = m_sMsg_Day  ' Day
            .Item(0, 2) = m_sMsg_Start   ' Start Time
            .Item(0, 3) = m_sMsg_End   ' End Time
            .Item(0, 4) = m_sMsg_Start    ' Start Time
            .Item(0, 5) = m_sMsg_End   ' End Time

            .Cols(0).AllowEditing = False
            .Cols(1).AllowEditing = False
            .Cols(2).AllowEditing = False
            .Cols(3).AllowEditing = False
            .Cols(4).AllowEditing = False
            .Cols(5).AllowEditing = False

            ' Row r shows dWeekBeginDate plus r - 1 days. Example: a Monday start puts Monday in
            ' row 1 and Sunday in row 7.
            .Item(1, 0) = dWeekBeginDate.ToShortDateString
            .Item(2, 0) = dWeekBeginDate.AddDays(1).ToShortDateString
            .Item(3, 0) = dWeekBeginDate.AddDays(2).ToShortDateString
            .Item(4, 0) = dWeekBeginDate.AddDays(3).ToShortDateString
            .Item(5, 0) = dWeekBeginDate.AddDays(4).ToShortDateString
            .Item(6, 0) = dWeekBeginDate.AddDays(5).ToShortDateString
            .Item(7, 0) = dWeekBeginDate.AddDays(6).ToShortDateString

            ' Stores the DayOfWeek value of each date in the day column.
            .Item(1, 1) = dWeekBeginDate.DayOfWeek
            .Item(2, 1) = dWeekBeginDate.AddDays(1).DayOfWeek
            .Item(3, 1) = dWeekBeginDate.AddDays(2).DayOfWeek
            .Item(4, 1) = dWeekBeginDate.AddDays(3).DayOfWeek
            .Item(5, 1) = dWeekBeginDate.AddDays(4).DayOfWeek
            .Item(6, 1) = dWeekBeginDate.AddDays(5).DayOfWeek
            .Item(7, 1) = dWeekBeginDate.AddDays(6).DayOfWeek

            ' Time cells are emptied first so a day with no shift shows blank, and no times remain
            ' from the previous week.
            For num1 As Integer = 1 To 7
                .Item(num1, 2) = ""
                .Item(num1, 3) = ""
                .Item(num1, 4) = ""
                .Item(num1, 5) = ""
            Next
            For num1 As Integer = 1 To 7
                For num2 As Integer = 0 To mdtSupervisorSchedule.Rows.Count - 1
                    ' A late-bound comparison between the cell's short-date text and ShiftDate. If
                    ' ShiftDate is a Date with a time part, it will not match. When two rows share
                    ' a date, the later row's times overwrite the earlier ones.
                    If .Item(num1, 0) = mdtSupervisorSchedule.Rows(num2).Item("ShiftDate") Then
                        .Item(num1, 2) = mdtSupervisorSchedule.Rows(num2).Item("StartTime1")
                        .Item(num1, 3) = mdtSupervisorSchedule.Rows(num2).Item("EndTime1")
                        .Item(num1, 4) = mdtSupervisorSchedule.Rows(num2).Item("StartTime2")
                        .Item(num1, 5) = mdtSupervisorSchedule.Rows(num2).Item("EndTime2")
                    End If
                Next
            Next
        End With

    End Sub
    Private Sub btnPrevDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevDate.Click
        ' Both bounds move by seven days, so the span stays seven dates. The schedule is then
        ' reloaded and the grid redrawn.
        dWeekBeginDate = dWeekBeginDate.AddDays(-7)
        dWeekEndDate = dWeekEndDate.AddDays(-7)
        txtSupScheduleDates.Text = dWeekBeginDate.ToShortDateString & "-" & dWeekEndDate.ToShortDateString
        mdtSupervisorSchedule = Supervisor.GetSupervisorSchedule(VM_EmpLogIn.EmployeeID, dWeekBeginDate, dWeekEndDate)
        SetupgrdSchedule()
    End Sub
    Private Sub btnNextDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextDate.Click
        dWeekBeginDate = dWeekBeginDate.AddDays(7)
        dWeekEndDate = dWeekEndDate.AddDays(7)
        txtSupScheduleDates.Text = dWeekBeginDate.ToShortDateString & "-" & dWeekEndDate.ToShortDateString
        mdtSupervisorSchedule = Supervisor.GetSupervisorSchedule(VM_EmpLogIn.EmployeeID, dWeekBeginDate, dWeekEndDate)
        SetupgrdSchedule()
    End Sub


    Private Sub cboDept_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDept.SelectedIndexChanged
        ' Skipped during Load, so binding and the initial department assignment do not rebuild the
        ' category list.
        If m_bLoading = False Then
            ' The blank -1 department disables category selection. Any real department rebuilds
            ' the list filtered to it, which resets the chosen category.
            If cboDept.SelectedValue <> -1 Then
                ' The old list is detached before the new one is bound.
                cboCategoryCode.DataSource = Nothing
                marrRolodexCategories = Utility.BuildComboArray("SupervisorRolodexCategory", "Description", "CategoryID", "", "", "DeptID = " & cboDept.SelectedValue, "", True)
                marrRolodexCategories.Insert(0, New ComboArray("", -1))
                With cboCategoryCode
                    .DataSource = marrRolodexCategories
                    .DisplayMember = "Description"
                    .ValueMember = "ID"
                End With
                If cboCategoryCode.Enabled = False Then
                    cboCategoryCode.Enabled = True
                End If
            Else
                cboCategoryCode.Enabled = False
            End If
        End If
    End Sub


    Private Sub txtFaxAreaCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFaxAreaCode.TextChanged

    End Sub

    Private Sub pbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.Click
        Me.Close()
    End Sub
    Private Sub pbClose_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseEnter
        pbClose.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbExit")
    End Sub
    Private Sub pbClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseLeave
        pbClose.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbExit_g")
    End Sub
    Private Sub pbRolodexDel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbRolodexDel.Click
        ' Only a loaded record with a positive ID can be deleted. Otherwise the user is told
        ' nothing is selected, and the panel is reset as Cancel would reset it.
        If mRolodexID > 0 Then
            ' The confirmation shows the contact's last and first names. Answering No leaves the
            ' record loaded and in edit mode.
            If MsgBox(m_sMsg_Delete & ": " & txtContactLName.Text & ", " & txtContactFName.Text & "?", MsgBoxStyle.YesNo) = vbYes Then
                ' After the stored record is deleted, the panel is cleared, which sets mRolodexID
                ' to 0, and returns to read-only with only Add shown.
                Supervisor.DeleteRolodexEntry(mRolodexID)

                ClearRolodex()


                EnableRolodex(False)

                pbRolodexSave.Enabled = False
                pbRolodexSave.Visible = False

                pbRolodexAdd.Enabled = True
                pbRolodexAdd.Visible = True

                pbRolodexDel.Enabled = False
                pbRolodexDel.Visible = False
            End If
        Else
            MsgBox(m_sMsg_None_Selected)
            ClearRolodex()

            EnableRolodex(False)

            pbRolodexSave.Enabled = False
            pbRolodexSave.Visible = False

            pbRolodexAdd.Enabled = True
            pbRolodexAdd.Visible = True

            pbRolodexDel.Enabled = False
            pbRolodexDel.Visible = False
        End If

    End Sub

    Private Sub pbDel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbRolodexDel.MouseEnter
        pbRolodexDel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbDel_C")
    End Sub

    Private Sub pbDel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbRolodexDel.MouseLeave
        pbRolodexDel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbDel_G")
    End Sub

    Private Sub txtCountryCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCountryCode.KeyUp
        Dim Ctrl As Control

        ' Once exactly three digits are typed, focus jumps to the next control in tab order. The
        ' area code boxes below do the same at iTelephonePart1 digits.
        If Len(Trim(txtCountryCode.Text)) = 3 Then
            If IsNumeric(Trim(txtCountryCode.Text)) Then

                Ctrl = GetNextControl(txtCountryCode, True)
                If Ctrl.CanFocus Then
                    Ctrl.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtAreaCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAreaCode.KeyUp
        Dim Ctrl As Control

        If Len(Trim(txtAreaCode.Text)) = Globals.VM_App.iTelephonePart1 Then
            If IsNumeric(Trim(txtAreaCode.Text)) Then

                Ctrl = GetNextControl(txtAreaCode, True)
                If Ctrl.CanFocus Then
                    Ctrl.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub txtPhone_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPhone.KeyUp
        ' Backspace or Delete that leaves the text at iTelephonePart2 characters removes one more
        ' character. Example with a part length of 3: deleting the hyphen from 555- leaves 555,
        ' which is trimmed to 55. Without that step, the check below would see three digits and
        ' send the hyphen again, so it could never be removed.
        If e.KeyValue = Keys.Back Or e.KeyValue = Keys.Delete Then

            If Len(Trim(txtPhone.Text)) = Globals.VM_App.iTelephonePart2 Then
                txtPhone.Text = Strings.Left(txtPhone.Text, Len(txtPhone.Text) - 1)
                txtPhone.Select(txtPhone.TextLength, 0)
            End If
        End If

        ' When the text reaches iTelephonePart2 digits, a hyphen is typed through SendKeys into
        ' the focused box. Example: typing 555 becomes 555-.
        If Len(Trim(txtPhone.Text)) = Globals.VM_App.iTelephonePart2 Then
            If IsNumeric(Trim(txtPhone.Text)) Then
                SendKeys.Send("-")
            End If
        End If
    End Sub
    Private Sub txtFaxAreaCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFaxAreaCode.KeyUp
        Dim Ctrl As Control

        If Len(Trim(txtFaxAreaCode.Text)) = Globals.VM_App.iTelephonePart1 Then
            If IsNumeric(Trim(txtFaxAreaCode.Text)) Then

                Ctrl = GetNextControl(txtFaxAreaCode, True)
                If Ctrl.CanFocus Then
                    Ctrl.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtFax_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFax.KeyUp

        ' Same hyphen rule as the phone box: deleting back to iTelephonePart2 characters drops one
        ' more, and reaching that many digits adds a hyphen.
        If e.KeyValue = Keys.Back Or e.KeyValue = Keys.Delete Then

            If Len(Trim(txtFax.Text)) = Globals.VM_App.iTelephonePart2 Then
                txtFax.Text = Strings.Left(txtFax.Text, Len(txtFax.Text) - 1)
                txtFax.Select(txtFax.TextLength, 0)
            End If
        End If

        If Len(Trim(txtFax.Text)) = Globals.VM_App.iTelephonePart2 Then
            If IsNumeric(Trim(txtFax.Text)) Then

                SendKeys.Send("-")

            End If
        End If
    End Sub

    ''' <summary>
    ''' On closing, the mail and category tables are disposed when they have rows, the combo lists
    ''' are emptied, and each control in Controls is disposed. Then pending finalizers are awaited
    ''' and a collection is forced.
    ''' </summary>
    Private Sub frmInfo_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing

        If Not mdtSupervisorMail Is Nothing Then
            If mdtSupervisorMail.Rows.Count > 0 Then
                mdtSupervisorMail.Dispose()
                mdtSupervisorMail = Nothing
            End If
        End If

        If Not m_dtRolodexAllCategories Is Nothing Then
            If m_dtRolodexAllCategories.Rows.Count > 0 Then
                m_dtRolodexAllCategories.Dispose()
                m_dtRolodexAllCategories = Nothing
            End If
        End If

        marrCountry.Clear()
        marrLogDepartments.Clear()
        marrRolodexCategories.Clear()
        marrRolodexDepartments.Clear()
        marrState.Clear()
        marrLogDepartments.Clear()
        marrRolodexCategories.Clear()
        marrRolodexDepartments.Clear()
        marrState.Clear()

        Dim ctl As Control
        For Each ctl In Controls
            If Not ctl Is Nothing Then
                If Not ctl.Disposing Then
                    ctl.Dispose()
                End If

            End If

        Next
        System.GC.WaitForPendingFinalizers()
        System.GC.Collect()
    End Sub

    Private Sub pbEventCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbEventCal.Click
        ' The Using block disposes the calendar form once its modal dialog closes.
        Using frmCal As New frmEventCalendar
            frmCal.ShowDialog()
        End Using

    End Sub

    ''' <summary>
    ''' Repeats the SearchZip postcode lookup whenever focus leaves the state box, unless the form
    ''' is loading. An edited state can thus be replaced from the postcode, and for a UK postcode
    ''' the state box is emptied again.
    ''' </summary>
    Private Sub txtState_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtState.Leave


        If m_bLoading = False Then
            If txtZip.TextLength <= 0 Then
                Return
            End If
            Dim iRowNum As Integer
            Dim dt As New DataTable
            Dim Frm As frmSelectZipCityCountry

            If Utility.IsValidUKZip(txtZip.Text) Then
                dt = Utility.GetCityStreetByUKZip(txtZip.Text)
                txtState.Text = ""
                If (Not dt Is Nothing) AndAlso (dt.Rows.Count <> 0) Then
                    If dt.Rows.Count = 1 Then
                        txtAddr1.Text = IIf(CStr(dt.Rows(0)("Addr1")) = "", "", CStr(dt.Rows(0)("Addr1")))
                        txtCity.Text = IIf(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City")))
                        txtAddr2.Text = IIf(CStr(dt.Rows(0)("Addr2")) = "", "", CStr(dt.Rows(0)("Addr2")))
                        cboCountry.SelectedValue = 159
                    ElseIf dt.Rows.Count > 1 Then
                        Try
                            Frm = New frmSelectZipCityCountry
                            Frm.DT = dt
                            Frm.ShowDialog()
                            iRowNum = Frm.RowNumber
                            If iRowNum >= 0 Then
                                txtAddr1.Text = IIf(CStr(dt.Rows(iRowNum)("Addr1")) = "", "", CStr(dt.Rows(iRowNum)("Addr1")))
                                txtCity.Text = IIf(CStr(dt.Rows(iRowNum)("City")) = "", "", CStr(dt.Rows(iRowNum)("City")))
                                txtAddr2.Text = IIf(CStr(dt.Rows(iRowNum)("Addr2")) = "", "", CStr(dt.Rows(iRowNum)("Addr2")))
                                cboCountry.SelectedValue = 159
                            End If
                            Frm.Dispose()
                        Catch ex As Exception
                            If Frm IsNot Nothing Then Frm.Dispose()
                            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                        End Try
                    End If
                    txtAddr1.Focus()
                    txtAddr1.SelectionStart = 0
                    Exit Sub
                End If
            Else
                dt = Utility.GetCityStateCountryByZip(txtZip.Text)

                If dt.Rows.Count = 1 Then
                    txtCity.Text = IIf(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City")))
                    txtState.Text = IIf(CStr(dt.Rows(0)("State")) = "", "", CStr(dt.Rows(0)("State")))
                    cboCountry.SelectedValue = IIf(CInt(dt.Rows(0)("CountryID")) > 0, CInt(dt.Rows(0)("CountryID")), 0)

                ElseIf dt.Rows.Count > 1 Then
                    Try

                        Frm = New frmSelectZipCityCountry
                        Frm.DT = dt
                        Frm.ShowDialog()
                        iRowNum = Frm.RowNumber
                        If iRowNum >= 0 Then
                            txtCity.Text = IIf(CStr(dt.Rows(iRowNum)("City")) = "", "", CStr(dt.Rows(iRowNum)("City")))
                            txtState.Text = IIf(CStr(dt.Rows(iRowNum)("State")) = "", "", CStr(dt.Rows(iRowNum)("State")))
                            cboCountry.SelectedValue = IIf(CInt(dt.Rows(iRowNum)("CountryID")) > 0, CInt(dt.Rows(iRowNum)("CountryID")), 0)
                        End If
                        Frm.Dispose()
                    Catch ex As Exception
                        If Frm IsNot Nothing Then Frm.Dispose()
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                    End Try

                End If
            End If

        End If
    End Sub

    Private Sub txtZip_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZip.Leave
        ' Leaving the postcode box runs the postcode lookup.
        SearchZip()
    End Sub

    Private Sub txtEmail_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEmail.Validating

        ' An empty address is accepted. A non-empty address that fails Utility.IsValidEMail shows
        ' a message and cancels validation, which keeps focus in the box until it is fixed or
        ' cleared.
        If DirectCast(sender, TextBox).Text = "" Then
            Exit Sub
        End If
        If Not Utility.IsValidEMail(DirectCast(sender, TextBox).Text) Then
            DirectCast(sender, TextBox).Focus()
            MsgBox(m_sMsg_Invalid_Email, MsgBoxStyle.Information)
            e.Cancel = True
        End If

    End Sub

End Class
