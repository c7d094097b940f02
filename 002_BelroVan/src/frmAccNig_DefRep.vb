' Lets the logged-in employee edit night-audit report preferences, the automatic guest-letter
' settings and the backup folders, and saves them all when the form closes. Load fills three
' tables and pushes the employee's report rows into nine sets of controls: copies, email and
' format. It then binds the four letter combos before reading the single letter-settings row,
' because SelectedValue can only match items that are already bound. Closing writes the controls
' back into the same m_dtEmpRpt rows, then builds a fresh one-row table of letter settings, then
' stores the backup paths. Option Compare Text makes the string comparisons below
' case-insensitive, including the machine-name and backup-path checks.
Option Compare Text

Imports System.ComponentModel
Imports BelroVan.Business

Public Class frmAccNig_DefRep

    Dim m_dtRpt As New DataTable("AuditReport")
    Dim m_dtRptFmt As New DataTable("AuditReportFormat")
    ''' <summary>
    ''' Holds one row per report, keyed by ReportID. The instance created here is replaced at Load,
    ''' and LoadPreferences and SavePreferences both walk the same rows, so edits made between them
    ''' are what gets written back.
    ''' </summary>
    Dim m_dtEmpRpt As New DataTable("SecEmpAuditRepPref")

    ''' <summary>
    ''' Shown by both folder-browse handlers when the current machine is not the one
    ''' Utility.GetDeviceServer reports.
    ''' </summary>
    Public m_sMsg_This_Configuration_Utility_must_be_run_from_the_Database_Server As String = "This Configuration Utility must be run from the Database Server!"
    Public m_sMsg_Invalid_Email_Address As String = "Invalid Email Address!"

    ''' <summary>
    ''' Closing the form raises FormClosing, so the save happens there and not in this handler.
    ''' </summary>
    Private Sub btnAccNig_Close_Click(sender As System.Object, e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves on every kind of close, including the window's close box; e.Cancel is never set, so
    ''' there is no path that discards edits.
    ''' </summary>
    Private Sub frmAccNig_DefRep_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        SavePreferences()
    End Sub

    Private Sub frmAccNig_DefRep_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        ' Called with the logged-in employee's ID before any of the tables below are fetched.
        Call BelroVan.Business.NightAudit.InitAuditReports(Globals.VM_EmpLogIn.EmployeeID)

        m_dtEmpRpt = Globals.Tables.SecEmpAuditRepPref("")
        m_dtRpt = Globals.Tables.AuditReport("")
        m_dtRptFmt = Globals.Tables.AuditReportFormat("")

        ' Must follow the assignment of m_dtEmpRpt above, since it reads that table's rows.
        LoadPreferences()

        txtBackupPath.Text = Utility.GetBackupPath
        txtBackupCopyPath.Text = Utility.GetBackupCopyPath
        ' Off the device server both path boxes are disabled; SavePreferences tests
        ' txtBackupPath.Enabled, so paths are then never written from this machine.
        If Utility.GetDeviceServer() <> Environment.MachineName Then
            txtBackupPath.Enabled = False
            txtBackupCopyPath.Enabled = False
        End If

        ' Order matters: the combos need their lists before Load_GetAutGuestCustLettersInfo sets
        ' SelectedValue, or the stored letter IDs would find nothing to select.
        Load_CustomLetterCombos()
        Load_GetAutGuestCustLettersInfo()

    End Sub

#Region " Custom Letter Combos "
    'GuestArrivalRem, CancelRegretsLetters, ThankULetters, BirthDayLetters
    Private arrCustLett_GuestArrivalRem, arrCustLett_CancelRegretsLetters, arrCustLett_ThankULetters, arrCustLett_BirthDayLetters As ArrayList

    ''' <summary>
    ''' Each combo gets its own list, even though all four queries are identical. Binding one list
    ''' to several combos on the same form would share a single currency position, so picking a
    ''' letter in one combo would change the others.
    ''' </summary>
    Private Sub Load_CustomLetterCombos()

        arrCustLett_GuestArrivalRem = Utility.BuildComboArray("FormText", "Description", "FormTextID", "", "", "FORM = 'CUSTOM'", "Description", True)
        arrCustLett_CancelRegretsLetters = Utility.BuildComboArray("FormText", "Description", "FormTextID", "", "", "FORM = 'CUSTOM'", "Description", True)
        arrCustLett_ThankULetters = Utility.BuildComboArray("FormText", "Description", "FormTextID", "", "", "FORM = 'CUSTOM'", "Description", True)
        arrCustLett_BirthDayLetters = Utility.BuildComboArray("FormText", "Description", "FormTextID", "", "", "FORM = 'CUSTOM'", "Description", True)

        'GuestArrivalRem
        With Me.cboCustom_GuestArrivalRem
            ' A blank entry with ID 0 goes first. Zero is the "no letter" value: loading maps a
            ' null letter ID to 0, and saving turns any value of 0 or less back into DBNull.
            arrCustLett_GuestArrivalRem.Insert(0, New ComboArray("", 0))
            .DataSource = arrCustLett_GuestArrivalRem
            .ValueMember = "ID"
            .DisplayMember = "Description"
            ' Leaves the combo empty until the stored letter settings select a value.
            .SelectedIndex = -1
        End With
        AddHandler Me.cboCustom_GuestArrivalRem.KeyDown, AddressOf Utility.ComboKeyDown

        'CancelRegretsLetters
        With Me.cboCustom_CancelRegretsLetters
            arrCustLett_CancelRegretsLetters.Insert(0, New ComboArray("", 0))
            .DataSource = arrCustLett_CancelRegretsLetters
            .ValueMember = "ID"
            .DisplayMember = "Description"
            .SelectedIndex = -1
        End With
        AddHandler Me.cboCustom_CancelRegretsLetters.KeyDown, AddressOf Utility.ComboKeyDown

        'ThankULetters
        With Me.cboCustom_ThankULetters
            arrCustLett_ThankULetters.Insert(0, New ComboArray("", 0))
            .DataSource = arrCustLett_ThankULetters
            .ValueMember = "ID"
            .DisplayMember = "Description"
            .SelectedIndex = -1
        End With
        AddHandler Me.cboCustom_ThankULetters.KeyDown, AddressOf Utility.ComboKeyDown

        'BirthDayLetters
        With Me.cboCustom_BirthDayLetters
            arrCustLett_BirthDayLetters.Insert(0, New ComboArray("", 0))
            .DataSource = arrCustLett_BirthDayLetters
            .ValueMember = "ID"
            .DisplayMember = "Description"
            .SelectedIndex = -1
        End With
        AddHandler Me.cboCustom_BirthDayLetters.KeyDown, AddressOf Utility.ComboKeyDown

    End Sub

    ''' <summary>
    ''' Reads only the first row of the letter settings. Text columns and letter IDs that are DBNull
    ''' become "" and 0. The ASend columns are assigned to Checked without a DBNull check, so they
    ''' must hold a value.
    ''' </summary>
    Private Sub Load_GetAutGuestCustLettersInfo()

        Dim dt As DataTable = Utility.GetAutGuestCorrespInfo

        If dt IsNot Nothing Then

            If dt.Rows.Count > 0 Then

                'ASend_GuestArrRem, EmailSub_GuestArrRem, Days_GuestArrRem, CusLetterId_GuestArrRem, 
                'ASend_CancelRegrLet, EmailSub_CancelRegrLet, Days_CancelRegrLet, CusLetterId_CancelRegrLet, 
                'ASend_ThanksLetter, EmailSub_ThanksLetter, Days_ThanksLetter, CusLetterId_ThanksLetter, 
                'ASend_BirthDayLetter, EmailSub_BirthDayLetter, Days_BirthDayLetter, CusLetterId_BirthDayLetter

                cbAutoSend_GuestArrivalRem.Checked = dt.Rows(0)("ASend_GuestArrRem")
                txtEmail_GuestArrivalRem.Text = IIf(IsDBNull(dt.Rows(0)("EmailSub_GuestArrRem")), "", dt.Rows(0)("EmailSub_GuestArrRem"))
                txtDays_GuestArrivalRem.Text = IIf(IsDBNull(dt.Rows(0)("Days_GuestArrRem")), "", dt.Rows(0)("Days_GuestArrRem"))
                ' A stored ID of, say, 5 selects the combo item whose ID is 5. Null becomes 0 and
                ' selects the blank entry.
                cboCustom_GuestArrivalRem.SelectedValue = IIf(IsDBNull(dt.Rows(0)("CusLetterId_GuestArrRem")), 0, dt.Rows(0)("CusLetterId_GuestArrRem"))

                cbAutoSend_CancelRegretsLetters.Checked = dt.Rows(0)("ASend_CancelRegrLet")
                txtEmail_CancelRegretsLetters.Text = IIf(IsDBNull(dt.Rows(0)("EmailSub_CancelRegrLet")), "", dt.Rows(0)("EmailSub_CancelRegrLet"))
                txtDays_CancelRegretsLetters.Text = IIf(IsDBNull(dt.Rows(0)("Days_CancelRegrLet")), "", dt.Rows(0)("Days_CancelRegrLet"))
                cboCustom_CancelRegretsLetters.SelectedValue = IIf(IsDBNull(dt.Rows(0)("CusLetterId_CancelRegrLet")), 0, dt.Rows(0)("CusLetterId_CancelRegrLet"))

                cbAutoSend_ThankULetters.Checked = dt.Rows(0)("ASend_ThanksLetter")
                txtEmail_ThankULetters.Text = IIf(IsDBNull(dt.Rows(0)("EmailSub_ThanksLetter")), "", dt.Rows(0)("EmailSub_ThanksLetter"))
                txtDays_ThankULetters.Text = IIf(IsDBNull(dt.Rows(0)("Days_ThanksLetter")), "", dt.Rows(0)("Days_ThanksLetter"))
                cboCustom_ThankULetters.SelectedValue = IIf(IsDBNull(dt.Rows(0)("CusLetterId_ThanksLetter")), 0, dt.Rows(0)("CusLetterId_ThanksLetter"))

                cbAutoSend_BirthDayLetters.Checked = dt.Rows(0)("ASend_BirthDayLetter")
                txtEmail_BirthDayLetters.Text = IIf(IsDBNull(dt.Rows(0)("EmailSub_BirthDayLetter")), "", dt.Rows(0)("EmailSub_BirthDayLetter"))
                txtDays_BirthDayLetters.Text = IIf(IsDBNull(dt.Rows(0)("Days_BirthDayLetter")), "", dt.Rows(0)("Days_BirthDayLetter"))
                cboCustom_BirthDayLetters.SelectedValue = IIf(IsDBNull(dt.Rows(0)("CusLetterId_BirthDayLetter")), 0, dt.Rows(0)("CusLetterId_BirthDayLetter"))

            End If

            ' Runs whether or not a row came back, so the enabled state always follows the check
            ' boxes. It is skipped only when the table itself is Nothing.
            Val_ByAutoSend()

        End If

    End Sub

    ''' <summary>
    ''' Applies the auto-send rules after check boxes are set in code, because setting Checked
    ''' programmatically does not raise the Click handlers below. Arrival reminders and
    ''' cancel/regrets letters clear and disable subject, days and letter. Thank-you and birthday
    ''' letters only clear and disable days; their subject and letter controls are left untouched.
    ''' </summary>
    Private Sub Val_ByAutoSend()

        If cbAutoSend_GuestArrivalRem.Checked = False Then
            txtEmail_GuestArrivalRem.Text = ""
            txtEmail_GuestArrivalRem.Enabled = False
            txtDays_GuestArrivalRem.Text = ""
            txtDays_GuestArrivalRem.Enabled = False
            ' Zero selects the blank entry inserted at the top of the list.
            cboCustom_GuestArrivalRem.SelectedValue = 0
            cboCustom_GuestArrivalRem.Enabled = False
        Else
            txtEmail_GuestArrivalRem.Enabled = True
            txtDays_GuestArrivalRem.Enabled = True
            cboCustom_GuestArrivalRem.Enabled = True
        End If

        If cbAutoSend_CancelRegretsLetters.Checked = False Then
            txtEmail_CancelRegretsLetters.Text = ""
            txtEmail_CancelRegretsLetters.Enabled = False
            txtDays_CancelRegretsLetters.Text = ""
            txtDays_CancelRegretsLetters.Enabled = False
            cboCustom_CancelRegretsLetters.SelectedValue = 0
            cboCustom_CancelRegretsLetters.Enabled = False
        Else
            txtEmail_CancelRegretsLetters.Enabled = True
            txtDays_CancelRegretsLetters.Enabled = True
            cboCustom_CancelRegretsLetters.Enabled = True
        End If

        If cbAutoSend_ThankULetters.Checked = False Then
            txtDays_ThankULetters.Text = ""
            txtDays_ThankULetters.Enabled = False
        Else
            txtDays_ThankULetters.Enabled = True
        End If

        If cbAutoSend_BirthDayLetters.Checked = False Then
            txtDays_BirthDayLetters.Text = ""
            txtDays_BirthDayLetters.Enabled = False
        Else
            txtDays_BirthDayLetters.Enabled = True
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Copies the nine report control sets back into matching rows; rows with any other ReportID
    ''' are left as they are. Copies is the trimmed text when numeric, otherwise 1: "  3 " gives
    ''' "3", while "" or "abc" gives 1. FormatID is the combo's position, not a value, and no
    ''' selection gives 0. For example, picking the third format stores 2, and an empty combo stores
    ''' 0, which selects the first item on the next load.
    ''' </summary>
    Private Sub SavePreferences()

        Dim dr As DataRow

        For Each dr In m_dtEmpRpt.Rows

            Select Case dr.Item("ReportID")

                Case 1 ' Operator Transactions

                    If IsNumeric(Trim(txtCopiesOT.Text)) Then
                        dr.Item("Copies") = Trim(txtCopiesOT.Text)
                    Else
                        dr.Item("Copies") = 1
                    End If

                    dr.Item("Email") = cbEmail_OT.Checked

                    If cboOT_Format.SelectedIndex = -1 Then
                        dr.Item("FormatID") = 0
                    Else
                        dr.Item("FormatID") = cboOT_Format.SelectedIndex
                    End If

                Case 2 ' Tender Ledger

                    If IsNumeric(Trim(txtCopiesTL.Text)) Then
                        dr.Item("Copies") = Trim(txtCopiesTL.Text)
                    Else
                        dr.Item("Copies") = 1
                    End If

                    dr.Item("Email") = cbEmail_TL.Checked

                    If cboTL_Format.SelectedIndex = -1 Then
                        dr.Item("FormatID") = 0
                    Else
                        dr.Item("FormatID") = cboTL_Format.SelectedIndex
                    End If

                Case 3 ' Room and Tax Accouting

                    If IsNumeric(Trim(txtCopiesRT.Text)) Then
                        dr.Item("Copies") = Trim(txtCopiesRT.Text)
                    Else
                        dr.Item("Copies") = 1
                    End If

                    dr.Item("Email") = cbEmail_RT.Checked

                    If cboRT_Format.SelectedIndex = -1 Then
                        dr.Item("FormatID") = 0
                    Else
                        dr.Item("FormatID") = cboRT_Format.SelectedIndex
                    End If

                Case 4 ' Credit Card / Check Batch

                    If IsNumeric(Trim(txtCopiesCCB.Text)) Then
                        dr.Item("Copies") = Trim(txtCopiesCCB.Text)
                    Else
                        dr.Item("Copies") = 1
                    End If

                    dr.Item("Email") = cbEmail_CCB.Checked

                    If cboCCB_Format.SelectedIndex = -1 Then
                        dr.Item("FormatID") = 0
                    Else
                        dr.Item("FormatID") = cboCCB_Format.SelectedIndex
                    End If

                Case 5 ' Daily Report

                    If IsNumeric(Trim(txtCopiesDR.Text)) Then
                        dr.Item("Copies") = Trim(txtCopiesDR.Text)
                    Else
                        dr.Item("Copies") = 1
                    End If

                    dr.Item("Email") = cbEmail_DR.Checked

                    If cboDR_Format.SelectedIndex = -1 Then
                        dr.Item("FormatID") = 0
                    Else
                        dr.Item("FormatID") = cboDR_Format.SelectedIndex
                    End If

                Case 6 ' General Ledger Journal

                    If IsNumeric(Trim(txtCopiesGLJ.Text)) Then
                        dr.Item("Copies") = Trim(txtCopiesGLJ.Text)
                    Else
                        dr.Item("Copies") = 1
                    End If

                    dr.Item("Email") = cbEmail_GLJ.Checked

                    If cboGLJ_Format.SelectedIndex = -1 Then
                        dr.Item("FormatID") = 0
                    Else
                        dr.Item("FormatID") = cboGLJ_Format.SelectedIndex
                    End If

                Case 7

                    If IsNumeric(Trim(txtCopiesMktSeg.Text)) Then
                        dr.Item("Copies") = Trim(txtCopiesMktSeg.Text)
                    Else
                        dr.Item("Copies") = 1
                    End If

                    dr.Item("Email") = cbEmail_MktSeg.Checked

                    If cboMktSeg_Format.SelectedIndex = -1 Then
                        dr.Item("FormatID") = 0
                    Else
                        dr.Item("FormatID") = cboMktSeg_Format.SelectedIndex
                    End If

                Case 8

                    If IsNumeric(Trim(txtCopiesMktRFS.Text)) Then
                        dr.Item("Copies") = Trim(txtCopiesMktRFS.Text)
                    Else
                        dr.Item("Copies") = 1
                    End If

                    dr.Item("Email") = cbEmail_MktRFS.Checked

                    If cboMktRFS_Format.SelectedIndex = -1 Then
                        dr.Item("FormatID") = 0
                    Else
                        dr.Item("FormatID") = cboMktRFS_Format.SelectedIndex
                    End If

                Case 9

                    If IsNumeric(Trim(txtCopiesMktRM.Text)) Then
                        dr.Item("Copies") = Trim(txtCopiesMktRM.Text)
                    Else
                        dr.Item("Copies") = 1
                    End If

                    dr.Item("Email") = cbEmail_MktRM.Checked

                    If cboMktRM_Format.SelectedIndex = -1 Then
                        dr.Item("FormatID") = 0
                    Else
                        dr.Item("FormatID") = cboMktRM_Format.SelectedIndex
                    End If

            End Select

        Next

        ' GetChanges is Nothing when no row was modified, so the database write is skipped.
        ' AcceptChanges afterwards clears the row states so a later save does not resend them.
        If m_dtEmpRpt.GetChanges IsNot Nothing Then
            Call Globals.Tables.Update(m_dtEmpRpt)
            m_dtEmpRpt.AcceptChanges()
        End If

        ' Letter settings are saved after report preferences and before the backup paths.
        Call SaveAutoSendGuestLetterInfo()

        ' Enabled is true only when Load found this machine to be the device server. If the two
        ' trimmed paths are equal, ignoring case, the copy path is stored as empty. For example,
        ' "D:\Backup" and "d:\backup " leave the copy path as "".
        If txtBackupPath.Enabled Then
            Call Utility.SetBackupPath(Trim(txtBackupPath.Text))
            If Trim(txtBackupPath.Text) = Trim(txtBackupCopyPath.Text) Then
                Call Utility.SetBackupCopyPath("")
            Else
                Call Utility.SetBackupCopyPath(Trim(txtBackupCopyPath.Text))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a one-row, 16-column table with a Boolean, String, Int32 and Int32 column for each of
    ''' the four letter types, matching the names that Load reads. It fills the row from the
    ''' controls and hands it to Utility.SetAutGuestCustLettersInfo.
    ''' </summary>
    Private Sub SaveAutoSendGuestLetterInfo()

        Dim dt As New DataTable("AutoSendGuestLetterInfo")
        Dim dc As DataColumn

        'ASend_GuestArrRem, EmailSub_GuestArrRem, Days_GuestArrRem, CusLetterId_GuestArrRem, 
        'ASend_CancelRegrLet, EmailSub_CancelRegrLet, Days_CancelRegrLet, CusLetterId_CancelRegrLet, 
        'ASend_ThanksLetter, EmailSub_ThanksLetter, Days_ThanksLetter, CusLetterId_ThanksLetter, 
        'ASend_BirthDayLetter, EmailSub_BirthDayLetter, Days_BirthDayLetter, CusLetterId_BirthDayLetter

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.Boolean")
        dc.ColumnName = "ASend_GuestArrRem"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.String")
        dc.ColumnName = "EmailSub_GuestArrRem"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.Int32")
        dc.ColumnName = "Days_GuestArrRem"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.Int32")
        dc.ColumnName = "CusLetterId_GuestArrRem"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.Boolean")
        dc.ColumnName = "ASend_CancelRegrLet"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.String")
        dc.ColumnName = "EmailSub_CancelRegrLet"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.Int32")
        dc.ColumnName = "Days_CancelRegrLet"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.Int32")
        dc.ColumnName = "CusLetterId_CancelRegrLet"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.Boolean")
        dc.ColumnName = "ASend_ThanksLetter"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.String")
        dc.ColumnName = "EmailSub_ThanksLetter"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.Int32")
        dc.ColumnName = "Days_ThanksLetter"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.Int32")
        dc.ColumnName = "CusLetterId_ThanksLetter"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.Boolean")
        dc.ColumnName = "ASend_BirthDayLetter"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.String")
        dc.ColumnName = "EmailSub_BirthDayLetter"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.Int32")
        dc.ColumnName = "Days_BirthDayLetter"
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.Int32")
        dc.ColumnName = "CusLetterId_BirthDayLetter"
        dt.Columns.Add(dc)

        ' Clears disabled fields first, so unchecked arrival and cancel letters are saved with
        ' empty subject, days and letter.
        Val_ByAutoSend()

        ' A checked letter type missing a subject, days or a letter above 0 is unchecked here, and
        ' the box changes visibly on the form. Val_ByAutoSend is not rerun, so the other fields
        ' keep their values. For example, subject "Welcome", days blank and letter 5 are saved as
        ' ASend False, "Welcome", DBNull and 5.
        If cbAutoSend_GuestArrivalRem.Checked = True AndAlso (Trim(txtEmail_GuestArrivalRem.Text) = "" Or Trim(txtDays_GuestArrivalRem.Text) = "" Or (cboCustom_GuestArrivalRem.SelectedValue <= 0)) Then
            cbAutoSend_GuestArrivalRem.Checked = False
        End If

        If cbAutoSend_CancelRegretsLetters.Checked = True AndAlso (Trim(txtEmail_CancelRegretsLetters.Text) = "" Or Trim(txtDays_CancelRegretsLetters.Text) = "" Or (cboCustom_CancelRegretsLetters.SelectedValue <= 0)) Then
            cbAutoSend_CancelRegretsLetters.Checked = False
        End If

        ' Thank-you and birthday letters must also supply a subject and a letter, even though
        ' Val_ByAutoSend does not manage those two controls for them.
        If cbAutoSend_ThankULetters.Checked = True AndAlso (Trim(txtEmail_ThankULetters.Text) = "" Or Trim(txtDays_ThankULetters.Text) = "" Or (cboCustom_ThankULetters.SelectedValue <= 0)) Then
            cbAutoSend_ThankULetters.Checked = False
        End If

        If cbAutoSend_BirthDayLetters.Checked = True AndAlso (Trim(txtEmail_BirthDayLetters.Text) = "" Or Trim(txtDays_BirthDayLetters.Text) = "" Or (cboCustom_BirthDayLetters.SelectedValue <= 0)) Then
            cbAutoSend_BirthDayLetters.Checked = False
        End If

        Dim dr As DataRow = dt.NewRow
        dr.Item("ASend_GuestArrRem") = cbAutoSend_GuestArrivalRem.Checked
        ' Blank text is stored as DBNull rather than "", which matches how Load turns DBNull back
        ' into "".
        dr.Item("EmailSub_GuestArrRem") = IIf(Trim(txtEmail_GuestArrivalRem.Text) = "", DBNull.Value, Trim(txtEmail_GuestArrivalRem.Text))
        ' The days text goes into an Int32 column, so the DataColumn converts the string. The
        ' KeyPress handlers limit what can be typed there.
        dr.Item("Days_GuestArrRem") = IIf(Trim(txtDays_GuestArrivalRem.Text) = "", DBNull.Value, Trim(txtDays_GuestArrivalRem.Text))
        ' The blank entry's ID 0 is saved as DBNull, and Load maps DBNull back to 0, so "no
        ' letter" survives a round trip.
        dr.Item("CusLetterId_GuestArrRem") = IIf(cboCustom_GuestArrivalRem.SelectedValue <= 0, DBNull.Value, cboCustom_GuestArrivalRem.SelectedValue)
        dr.Item("ASend_CancelRegrLet") = cbAutoSend_CancelRegretsLetters.Checked
        dr.Item("EmailSub_CancelRegrLet") = IIf(Trim(txtEmail_CancelRegretsLetters.Text) = "", DBNull.Value, Trim(txtEmail_CancelRegretsLetters.Text))
        dr.Item("Days_CancelRegrLet") = IIf(Trim(txtDays_CancelRegretsLetters.Text) = "", DBNull.Value, Trim(txtDays_CancelRegretsLetters.Text))
        dr.Item("CusLetterId_CancelRegrLet") = IIf(cboCustom_CancelRegretsLetters.SelectedValue <= 0, DBNull.Value, cboCustom_CancelRegretsLetters.SelectedValue)

        dr.Item("ASend_ThanksLetter") = cbAutoSend_ThankULetters.Checked
        dr.Item("EmailSub_ThanksLetter") = IIf(Trim(txtEmail_ThankULetters.Text) = "", DBNull.Value, Trim(txtEmail_ThankULetters.Text))
        dr.Item("Days_ThanksLetter") = IIf(Trim(txtDays_ThankULetters.Text) = "", DBNull.Value, Trim(txtDays_ThankULetters.Text))
        dr.Item("CusLetterId_ThanksLetter") = IIf(cboCustom_ThankULetters.SelectedValue <= 0, DBNull.Value, cboCustom_ThankULetters.SelectedValue)

        dr.Item("ASend_BirthDayLetter") = cbAutoSend_BirthDayLetters.Checked
        dr.Item("EmailSub_BirthDayLetter") = IIf(Trim(txtEmail_BirthDayLetters.Text) = "", DBNull.Value, Trim(txtEmail_BirthDayLetters.Text))
        dr.Item("Days_BirthDayLetter") = IIf(Trim(txtDays_BirthDayLetters.Text) = "", DBNull.Value, Trim(txtDays_BirthDayLetters.Text))
        dr.Item("CusLetterId_BirthDayLetter") = IIf(cboCustom_BirthDayLetters.SelectedValue <= 0, DBNull.Value, cboCustom_BirthDayLetters.SelectedValue)

        dt.Rows.Add(dr)
        Call Utility.SetAutGuestCustLettersInfo(dt)

    End Sub

    ''' <summary>
    ''' Pushes each report row into its control set by ReportID, using the same nine cases as
    ''' SavePreferences. Values are assigned without DBNull checks. FormatID is used directly as
    ''' SelectedIndex, so it must be -1 or lie within the format combo's item count.
    ''' </summary>
    Private Sub LoadPreferences()

        Dim dr As DataRow

        For Each dr In m_dtEmpRpt.Rows

            Select Case dr.Item("ReportID")

                Case 1 ' Operator Transactions

                    txtCopiesOT.Text = dr.Item("Copies")
                    cbEmail_OT.Checked = dr.Item("Email")
                    cboOT_Format.SelectedIndex = dr.Item("FormatID")

                Case 2 ' Tender Ledger

                    txtCopiesTL.Text = dr.Item("Copies")
                    cbEmail_TL.Checked = dr.Item("Email")
                    cboTL_Format.SelectedIndex = dr.Item("FormatID")

                Case 3 ' Room and Tax

                    txtCopiesRT.Text = dr.Item("Copies")
                    cbEmail_RT.Checked = dr.Item("Email")
                    cboRT_Format.SelectedIndex = dr.Item("FormatID")

                Case 4 ' Credit Card / Check Batch

                    txtCopiesCCB.Text = dr.Item("Copies")
                    cbEmail_CCB.Checked = dr.Item("Email")
                    cboCCB_Format.SelectedIndex = dr.Item("FormatID")

                Case 5 ' Daily Report

                    txtCopiesDR.Text = dr.Item("Copies")
                    cbEmail_DR.Checked = dr.Item("Email")
                    cboDR_Format.SelectedIndex = dr.Item("FormatID")

                Case 6 ' General Ledger Journal

                    txtCopiesGLJ.Text = dr.Item("Copies")
                    cbEmail_GLJ.Checked = dr.Item("Email")
                    cboGLJ_Format.SelectedIndex = dr.Item("FormatID")

                Case 7

                    txtCopiesMktSeg.Text = dr.Item("Copies")
                    cbEmail_MktSeg.Checked = dr.Item("Email")
                    cboMktSeg_Format.SelectedIndex = dr.Item("FormatID")

                Case 8

                    txtCopiesMktRFS.Text = dr.Item("Copies")
                    cbEmail_MktRFS.Checked = dr.Item("Email")
                    cboMktRFS_Format.SelectedIndex = dr.Item("FormatID")

                Case 9

                    txtCopiesMktRM.Text = dr.Item("Copies")
                    cbEmail_MktRM.Checked = dr.Item("Email")
                    cboMktRM_Format.SelectedIndex = dr.Item("FormatID")

            End Select

        Next

    End Sub

    ''' <summary>
    ''' Empties all nine report control sets. If SavePreferences ran after this, each row would be
    ''' written with Copies 1, Email False and FormatID 0.
    ''' </summary>
    Private Sub ResetControls()

        txtCopiesOT.Text = String.Empty
        txtCopiesTL.Text = String.Empty
        txtCopiesRT.Text = String.Empty
        txtCopiesCCB.Text = String.Empty
        txtCopiesDR.Text = String.Empty
        txtCopiesGLJ.Text = String.Empty
        txtCopiesMktSeg.Text = String.Empty
        txtCopiesMktRFS.Text = String.Empty
        txtCopiesMktRM.Text = String.Empty

        cbEmail_OT.Checked = False
        cbEmail_TL.Checked = False
        cbEmail_RT.Checked = False
        cbEmail_CCB.Checked = False
        cbEmail_DR.Checked = False
        cbEmail_GLJ.Checked = False
        cbEmail_MktSeg.Checked = False
        cbEmail_MktRFS.Checked = False
        cbEmail_MktRM.Checked = False

        cboOT_Format.SelectedIndex = -1
        cboTL_Format.SelectedIndex = -1
        cboRT_Format.SelectedIndex = -1
        cboCCB_Format.SelectedIndex = -1
        cboDR_Format.SelectedIndex = -1
        cboGLJ_Format.SelectedIndex = -1
        cboMktSeg_Format.SelectedIndex = -1
        cboMktRFS_Format.SelectedIndex = -1
        cboMktRM_Format.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' Checks the machine again at click time and shows the message instead of the dialog when this
    ''' is not the device server. The dialog opens at the current path.
    ''' </summary>
    Private Sub pbBackupDir_Click(sender As System.Object, e As System.EventArgs) Handles pbBackupDir.Click

        If Utility.GetDeviceServer = Environment.MachineName Then

            Dim frm As New FolderBrowserDialog
            frm.SelectedPath = txtBackupPath.Text
            frm.ShowNewFolderButton = True

            ' Only OK updates the text box. Nothing is stored until the form closes.
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtBackupPath.Text = frm.SelectedPath
            End If

        Else
            MsgBox(m_sMsg_This_Configuration_Utility_must_be_run_from_the_Database_Server)
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the backup-folder button, but for the copy folder.
    ''' </summary>
    Private Sub pbBackupCopyDir_Click(sender As System.Object, e As System.EventArgs) Handles pbBackupCopyDir.Click

        If Utility.GetDeviceServer = Environment.MachineName Then

            Dim frm As New FolderBrowserDialog
            frm.SelectedPath = txtBackupCopyPath.Text
            frm.ShowNewFolderButton = True

            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtBackupCopyPath.Text = frm.SelectedPath
            End If

        Else
            MsgBox(m_sMsg_This_Configuration_Utility_must_be_run_from_the_Database_Server)
        End If

    End Sub

    ''' <summary>
    ''' CheckBox toggles Checked before raising Click, so the new state is read here. Clearing
    ''' fields on uncheck means a later re-check starts empty.
    ''' </summary>
    Private Sub cbAutoSend_GuestArrivalRem_Click(sender As System.Object, e As System.EventArgs) Handles cbAutoSend_GuestArrivalRem.Click
        If cbAutoSend_GuestArrivalRem.Checked = False Then
            txtEmail_GuestArrivalRem.Text = ""
            txtEmail_GuestArrivalRem.Enabled = False
            txtDays_GuestArrivalRem.Text = ""
            txtDays_GuestArrivalRem.Enabled = False
            cboCustom_GuestArrivalRem.SelectedValue = 0
            cboCustom_GuestArrivalRem.Enabled = False
        Else
            txtEmail_GuestArrivalRem.Enabled = True
            txtDays_GuestArrivalRem.Enabled = True
            cboCustom_GuestArrivalRem.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same body as the Click handler above and as the first block of Val_ByAutoSend; a change to
    ''' these field rules must be made in all three places.
    ''' </summary>
    Private Sub cbAutoSend_GuestArrivalRem_HasChanged()
        If cbAutoSend_GuestArrivalRem.Checked = False Then
            txtEmail_GuestArrivalRem.Text = ""
            txtEmail_GuestArrivalRem.Enabled = False
            txtDays_GuestArrivalRem.Text = ""
            txtDays_GuestArrivalRem.Enabled = False
            cboCustom_GuestArrivalRem.SelectedValue = 0
            cboCustom_GuestArrivalRem.Enabled = False
        Else
            txtEmail_GuestArrivalRem.Enabled = True
            txtDays_GuestArrivalRem.Enabled = True
            cboCustom_GuestArrivalRem.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule for cancel/regrets letters: unchecking clears and disables subject, days and
    ''' letter.
    ''' </summary>
    Private Sub cbAutoSend_CancelRegretsLetters_Click(sender As System.Object, e As System.EventArgs) Handles cbAutoSend_CancelRegretsLetters.Click
        If cbAutoSend_CancelRegretsLetters.Checked = False Then
            txtEmail_CancelRegretsLetters.Text = ""
            txtEmail_CancelRegretsLetters.Enabled = False
            txtDays_CancelRegretsLetters.Text = ""
            txtDays_CancelRegretsLetters.Enabled = False
            cboCustom_CancelRegretsLetters.SelectedValue = 0
            cboCustom_CancelRegretsLetters.Enabled = False
        Else
            txtEmail_CancelRegretsLetters.Enabled = True
            txtDays_CancelRegretsLetters.Enabled = True
            cboCustom_CancelRegretsLetters.Enabled = True
        End If
    End Sub

    Private Sub cbAutoSend_CancelRegretsLetters_HasChanged()
        If cbAutoSend_CancelRegretsLetters.Checked = False Then
            txtEmail_CancelRegretsLetters.Text = ""
            txtEmail_CancelRegretsLetters.Enabled = False
            txtDays_CancelRegretsLetters.Text = ""
            txtDays_CancelRegretsLetters.Enabled = False
            cboCustom_CancelRegretsLetters.SelectedValue = 0
            cboCustom_CancelRegretsLetters.Enabled = False
        Else
            txtEmail_CancelRegretsLetters.Enabled = True
            txtDays_CancelRegretsLetters.Enabled = True
            cboCustom_CancelRegretsLetters.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Thank-you letters only toggle the days box; the subject and letter controls stay enabled.
    ''' </summary>
    Private Sub cbAutoSend_ThankULetters_Click(sender As System.Object, e As System.EventArgs) Handles cbAutoSend_ThankULetters.Click
        If cbAutoSend_ThankULetters.Checked = False Then
            txtDays_ThankULetters.Text = ""
            txtDays_ThankULetters.Enabled = False
        Else
            txtDays_ThankULetters.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the thank-you Click handler and the matching block in Val_ByAutoSend.
    ''' </summary>
    Private Sub cbAutoSend_ThankULetters_HasChanged()
        If cbAutoSend_ThankULetters.Checked = False Then
            txtDays_ThankULetters.Text = ""
            txtDays_ThankULetters.Enabled = False
        Else
            txtDays_ThankULetters.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Birthday letters, like thank-you letters, only toggle the days box.
    ''' </summary>
    Private Sub cbAutoSend_BirthDayLetters_Click(sender As System.Object, e As System.EventArgs) Handles cbAutoSend_BirthDayLetters.Click
        If cbAutoSend_BirthDayLetters.Checked = False Then
            txtDays_BirthDayLetters.Text = ""
            txtDays_BirthDayLetters.Enabled = False
        Else
            txtDays_BirthDayLetters.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the birthday Click handler and the matching block in Val_ByAutoSend.
    ''' </summary>
    Private Sub cbAutoSend_BirthDayLetters_HasChanged()
        If cbAutoSend_BirthDayLetters.Checked = False Then
            txtDays_BirthDayLetters.Text = ""
            txtDays_BirthDayLetters.Enabled = False
        Else
            txtDays_BirthDayLetters.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Utility.ValKey checks the typed key against vKey.Integers. A result of 13 sends a Tab
    ''' keystroke to move focus on; 0 or 48 marks the key handled so the box ignores it; any other
    ''' result lets the key through.
    ''' </summary>
    Private Sub txtDays_GuestArrivalRem_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDays_GuestArrivalRem.KeyPress
        Select Case Utility.ValKey(Utility.vKey.Integers, Asc(e.KeyChar), 2, Me.txtDays_GuestArrivalRem)
            Case 13
                SendKeys.Send("{TAB}")
            Case 0, 48
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Same key filter for the cancel/regrets days box.
    ''' </summary>
    Private Sub txtDays_CancelRegretsLetters_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDays_CancelRegretsLetters.KeyPress
        Select Case Utility.ValKey(Utility.vKey.Integers, Asc(e.KeyChar), 2, Me.txtDays_CancelRegretsLetters)
            Case 13
                SendKeys.Send("{TAB}")
            Case 0, 48
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Same key filter for the thank-you days box.
    ''' </summary>
    Private Sub txtDays_ThankULetters_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDays_ThankULetters.KeyPress
        Select Case Utility.ValKey(Utility.vKey.Integers, Asc(e.KeyChar), 2, Me.txtDays_ThankULetters)
            Case 13
                SendKeys.Send("{TAB}")
            Case 0, 48
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Same key filter for the birthday days box.
    ''' </summary>
    Private Sub txtDays_BirthDayLetters_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDays_BirthDayLetters.KeyPress
        Select Case Utility.ValKey(Utility.vKey.Integers, Asc(e.KeyChar), 2, Me.txtDays_BirthDayLetters)
            Case 13
                SendKeys.Send("{TAB}")
            Case 0, 48
                e.Handled = True
        End Select
    End Sub

End Class
