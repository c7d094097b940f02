' Collects city ledger search criteria from pairs of start and end controls and turns them into a
' SQL WHERE clause for a view. It then shows the matching rows in a list form opened as an MDI
' child. Event handlers on the controls record which criteria the user has set in the
' m_lCtrlsModified flags, indexed by eCTRL_ID, and enable each end control once its start has a
' value. setupAccountView reads only flagged criteria, and when more than one is flagged a dialog
' decides whether they are joined with AND or OR. One calendar serves all four date boxes, and its
' Top position tells the date handler which box to fill. Option Compare Text makes every string =
' and <> here case-insensitive, including the tests against the YES, NO, All and ACTIVE labels.
Option Compare Text

Imports System.Data.SqlClient
Imports BelroVan.Business
Imports BelroVan.Data
Imports System.Drawing
Imports System.Globalization

Public Class frmSAMMarCit
    ''' <summary>
    ''' These labels are shown in the combos and are also what the handlers and setupAccountView
    ''' compare the combo Text against, so the display text and the matching change together.
    ''' </summary>
    Public m_sMsg_YES As String = "YES"
    Public m_sMsg_NO As String = "NO"
    Public m_sMsg_All As String = "All"
    Public m_sMsg_ACTIVE As String = "ACTIVE"
    Public m_sMsg_INACTIVE As String = "INACTIVE"

    ''' <summary>
    ''' Shared across all instances of the form; each successful view query overwrites it before the
    ''' table is handed to the list form.
    ''' </summary>
    Public Shared mdtCityLedger As DataTable = New DataTable

    Public m_sMsg_Can_not_retrieve_data As String = "Can not retrieve data."
    Public m_sMsg_No_accounts_match_your_search_criteria As String = "No accounts match your search criteria."

    ''' <summary>
    ''' Each combo gets its own list even where two combos show the same data, because combos bound
    ''' to one list object on the same form share a binding position and would move together.
    ''' </summary>
    Private marrAccount1 As ArrayList
    Private marrAccount2 As ArrayList
    Private marrSource1 As ArrayList
    Private marrSource2 As ArrayList
    Private marrState1 As ArrayList
    Private marrState2 As ArrayList
    Private marrCountry1 As ArrayList
    Private marrCountry2 As ArrayList
    Private marrFax As ArrayList
    Private marrEmail As ArrayList
    Private marrStatus As ArrayList

    ''' <summary>
    ''' False while the combos are being bound in form load, so the change events raised by data
    ''' binding do not mark any criterion as set; every change handler checks it first.
    ''' </summary>
    Private m_bLoaded As Boolean
    ''' <summary>
    ''' Indexes into m_lCtrlsModified. The first three are single-control criteria. From cboAccount1
    ''' on, the members come in start/end pairs with each start at an odd value (cboAccount1 = 3,
    ''' cboAccount2 = 4, up to txtOverNights1 = 23, txtOverNights2 = 24), and GetFilterCount relies
    ''' on that parity.
    ''' </summary>
    Private Enum eCTRL_ID
        cboFax
        cboEmail
        cboStatus
        cboAccount1
        cboAccount2
        cboMember1
        cboMember2
        txtZipCode1
        txtZipCode2
        txtState1
        txtState2
        cboCountry1
        cboCountry2
        txtResArrival1
        txtResArrival2
        txtResMade1
        txtResMade2
        txtYTDRev1
        txtYTDRev2
        txtYTDNights1
        txtYTDNights2
        txtOverRev1
        txtOverRev2
        txtOverNights1
        txtOverNights2
    End Enum

    ''' <summary>
    ''' One flag per eCTRL_ID value; the loops walk indexes 0 through m_CONTROLCOUNT - 1, which
    ''' covers all 25 members. A flag becomes True once the user gives that control a value other
    ''' than All or blank.
    ''' </summary>
    Private m_lCtrlsModified(25) As Boolean
    Private Const m_CONTROLCOUNT As Integer = 25

    Private Sub frmSAMMarCit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        Cal1.Visible = False
        m_bLoaded = False

        ' Starts the cancel button on its non-hover image, the same one pbCancel_MouseLeave
        ' restores.
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
        SetupComboBoxes()
        m_bLoaded = True
    End Sub


    ''' <summary>
    ''' Binds every combo to a list whose entry at index 0 is All with ID 0; the selection handlers
    ''' and ClearControls treat index 0 as no filter.
    ''' </summary>
    Private Sub SetupComboBoxes()
        marrAccount1 = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "CLAcct", True)
        marrAccount1.Insert(0, New ComboArray(m_sMsg_All, 0))

        cboAccount1.DataSource = marrAccount1
        cboAccount1.DisplayMember = "Description"
        cboAccount1.ValueMember = "ID"
        AddHandler cboAccount1.KeyDown, AddressOf Utility.ComboKeyDown

        marrAccount2 = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "CLAcct", True)
        marrAccount2.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboAccount2.DataSource = marrAccount2
        cboAccount2.DisplayMember = "Description"
        cboAccount2.ValueMember = "ID"
        AddHandler cboAccount2.KeyDown, AddressOf Utility.ComboKeyDown

        marrSource1 = Utility.BuildComboArray("CLMemberCode", "MemberCode", "MemberCodeID", "", "", "", "MemberCode", True)
        marrSource1.Insert(0, New ComboArray(m_sMsg_All, 0))

        cboMember1.DataSource = marrSource1
        cboMember1.DisplayMember = "Description"
        cboMember1.ValueMember = "ID"
        AddHandler cboMember1.KeyDown, AddressOf Utility.ComboKeyDown

        marrSource2 = Utility.BuildComboArray("CLMemberCode", "MemberCode", "MemberCodeID", "", "", "", "MemberCode", True)
        marrSource2.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboMember2.DataSource = marrSource2
        cboMember2.DisplayMember = "Description"
        cboMember2.ValueMember = "ID"
        AddHandler cboMember2.KeyDown, AddressOf Utility.ComboKeyDown

        marrCountry1 = Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)
        marrCountry1.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboCountry1.DataSource = marrCountry1
        cboCountry1.DisplayMember = "Description"
        cboCountry1.ValueMember = "ID"
        AddHandler cboCountry1.KeyDown, AddressOf Utility.ComboKeyDown


        marrCountry2 = Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)
        marrCountry2.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboCountry2.DataSource = marrCountry2
        cboCountry2.DisplayMember = "Description"
        cboCountry2.ValueMember = "ID"
        AddHandler cboCountry2.KeyDown, AddressOf Utility.ComboKeyDown

        ' Inserting each entry at position 0 reverses the order, leaving All (ID 0), NO (ID 1),
        ' YES (ID 2) from top to bottom.
        marrFax = New ArrayList
        marrFax.Insert(0, New ComboArray(m_sMsg_YES, 2))
        marrFax.Insert(0, New ComboArray(m_sMsg_NO, 1))
        marrFax.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboFax.DataSource = marrFax
        cboFax.DisplayMember = "Description"
        cboFax.ValueMember = "ID"
        AddHandler cboFax.KeyDown, AddressOf Utility.ComboKeyDown

        marrEmail = New ArrayList
        marrEmail.Insert(0, New ComboArray(m_sMsg_YES, 2))
        marrEmail.Insert(0, New ComboArray(m_sMsg_NO, 1))
        marrEmail.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboEmail.DataSource = marrEmail
        cboEmail.DisplayMember = "Description"
        cboEmail.ValueMember = "ID"
        AddHandler cboEmail.KeyDown, AddressOf Utility.ComboKeyDown

        ' Same reversed insertion, giving All, INACTIVE, ACTIVE.
        marrStatus = New ArrayList
        marrStatus.Insert(0, New ComboArray(m_sMsg_ACTIVE, 2))
        marrStatus.Insert(0, New ComboArray(m_sMsg_INACTIVE, 1))
        marrStatus.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboStatus.DataSource = marrStatus
        cboStatus.DisplayMember = "Description"
        cboStatus.ValueMember = "ID"
        AddHandler cboStatus.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    ''' <summary>
    ''' Counts criteria, not controls, to decide whether the AND/OR dialog is needed. Fax, email and
    ''' status count once each when flagged. In a start/end pair only the start flag, at an odd
    ''' index, is counted, so an end flag alone adds nothing. Example: cboAccount1 (3), cboAccount2
    ''' (4) and cboFax (0) flagged gives 1 + 0 + 1 = 2.
    ''' </summary>
    Private Function GetFilterCount() As Integer
        Dim iFilterCount As Integer
        Dim iCtrlNum As Integer

        iFilterCount = 0

        For iCtrlNum = 0 To m_CONTROLCOUNT - 1
            If m_lCtrlsModified(iCtrlNum) = True Then
                ' Not binds looser than =, so the first test reads Not (iCtrlNum = cboStatus); the
                ' whole condition is True for every index outside the three single controls.
                If Not iCtrlNum = eCTRL_ID.cboStatus And iCtrlNum <> eCTRL_ID.cboFax And iCtrlNum <> eCTRL_ID.cboEmail Then
                    If iCtrlNum Mod 2 <> 0 Then
                        iFilterCount = iFilterCount + 1
                    End If
                Else
                    iFilterCount = iFilterCount + 1
                End If
            End If
        Next

        Return iFilterCount
    End Function

    ''' <summary>
    ''' Doubles each single quote so the value stays inside the quoted SQL literal it is placed in;
    ''' for example it's becomes it''s.
    ''' </summary>
    Private Function SqlText(ByVal sValue As String) As String
        Return Replace(sValue, "'", "''")
    End Function

    ''' <summary>
    ''' Reads the text as a currency-style number in the user's culture and writes it back in the
    ''' invariant culture, so the SQL gets a period decimal with no grouping or currency sign. In
    ''' en-US, "$1,234.50" becomes 1234.50. Decimal.Parse throws FormatException for text it cannot
    ''' read.
    ''' </summary>
    Private Function SqlNumber(ByVal sValue As String) As String
        Return Decimal.Parse(Trim(sValue), NumberStyles.Currency, CultureInfo.CurrentCulture).ToString(CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Builds the WHERE clause from the flagged criteria, runs the view query and opens the result
    ''' list. A criterion is added only when its flag is set and its start is not All or blank; a
    ''' blank end, or one equal to the start, gives an equality test and anything else gives a
    ''' range. sAndor is empty before the first clause and becomes the chosen connector after each
    ''' one. Example with OR chosen: accounts A to B plus fax YES gives (CLAcct BETWEEN 'A' AND 'B')
    ''' OR ( ISNUMERIC(...) = 1 ).
    ''' </summary>
    Private Sub setupAccountView()
        Dim bAll As Boolean
        Dim sAndor As String
        Dim sWhere As String

        sAndor = ""
        sWhere = ""

        ' Validate runs validation for the control that has focus before the flags and text below
        ' are read.
        Validate()
        bAll = True
        ' With one criterion or none the connector never matters, so the dialog appears only above
        ' one; closing it with anything but OK ends the search without a query.
        If GetFilterCount() > 1 Then
            Dim frmFilter As New frmFilter1orAll
            Dim result As Integer = frmFilter.ShowDialog
            If result = DialogResult.OK Then
                bAll = frmFilter.m_bAll
                frmFilter.Dispose()
            Else
                frmFilter.Dispose()
                Exit Sub
            End If
        Else
            bAll = True
        End If
        'Form all the Account Ranges into a where clause
        If (m_lCtrlsModified(eCTRL_ID.cboAccount1) Or m_lCtrlsModified(eCTRL_ID.cboAccount2)) Then
            ' cboAccount2 is moved to the same entry when cboAccount1 is chosen, so an untouched
            ' end combo falls into the equality branch.
            If Trim(cboAccount1.Text) <> m_sMsg_All Then
                If Trim(cboAccount2.Text) = "" Or Trim(cboAccount1.Text) = Trim(cboAccount2.Text) Then
                    sWhere &= sAndor & "CLAcct = '" & SqlText(Trim(cboAccount1.Text)) & "'"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                Else
                    sWhere &= sAndor & "(CLAcct BETWEEN '" & SqlText(Trim(cboAccount1.Text)) & "' AND '" & SqlText(Trim(cboAccount2.Text)) & "')"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                End If
            End If
        End If

        If (m_lCtrlsModified(eCTRL_ID.cboMember1) Or m_lCtrlsModified(eCTRL_ID.cboMember2)) Then
            If Trim(cboMember1.Text) <> m_sMsg_All Then
                If Trim(cboMember2.Text) = "" Or Trim(cboMember1.Text) = Trim(cboMember2.Text) Then
                    sWhere &= sAndor & "MemberCode = '" & SqlText(Trim(cboMember1.Text)) & "'"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                Else
                    sWhere &= sAndor & "(MemberCode BETWEEN '" & SqlText(Trim(cboMember1.Text)) & "' AND '" & SqlText(Trim(cboMember2.Text)) & "')"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                End If
            End If
        End If

        If (m_lCtrlsModified(eCTRL_ID.txtZipCode1) Or m_lCtrlsModified(eCTRL_ID.txtZipCode2)) Then
            ' Zip is a free text box, so a blank start is skipped as well as All.
            If Trim(txtZipCode1.Text) <> "" AndAlso Trim(txtZipCode1.Text) <> m_sMsg_All Then
                If Trim(txtZipCode2.Text) = "" Or Trim(txtZipCode1.Text) = Trim(txtZipCode2.Text) Then
                    sWhere &= sAndor & "Zip = '" & SqlText(Trim(txtZipCode1.Text)) & "'"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                Else
                    sWhere &= sAndor & "(Zip BETWEEN '" & SqlText(Trim(txtZipCode1.Text)) & "' AND '" & SqlText(Trim(txtZipCode2.Text)) & "')"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                End If
            End If
        End If

        If (m_lCtrlsModified(eCTRL_ID.txtState1) Or m_lCtrlsModified(eCTRL_ID.txtState2)) Then
            ' txtState is the start box and txtState1 the end box; they are tracked under the
            ' txtState1 and txtState2 flags.
            If Trim(txtState.Text) <> "" AndAlso Trim(txtState.Text) <> m_sMsg_All Then
                If Trim(txtState1.Text) = "" Or Trim(txtState.Text) = Trim(txtState1.Text) Then
                    sWhere &= sAndor & "State = '" & SqlText(Trim(txtState.Text)) & "'"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                Else
                    sWhere &= sAndor & "(State BETWEEN '" & SqlText(Trim(txtState.Text)) & "' AND '" & SqlText(Trim(txtState1.Text)) & "')"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                End If
            End If
        End If

        If (m_lCtrlsModified(eCTRL_ID.cboCountry1) Or m_lCtrlsModified(eCTRL_ID.cboCountry2)) Then
            ' CountryName is matched on the shown text, not on the combo's ID value.
            If Trim(cboCountry1.Text) <> m_sMsg_All Then
                If Trim(cboCountry2.Text) = "" Or Trim(cboCountry1.Text) = Trim(cboCountry2.Text) Then
                    sWhere &= sAndor & "CountryName = '" & SqlText(Trim(cboCountry1.Text)) & "'"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                Else
                    sWhere &= sAndor & "(CountryName BETWEEN '" & SqlText(Trim(cboCountry1.Text)) & "' AND '" & SqlText(Trim(cboCountry2.Text)) & "')"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                End If
            End If
        End If

        'have fax ?
        If m_lCtrlsModified(eCTRL_ID.cboFax) Then
            ' YES means the last four characters of fax, right-trimmed, read as a number; the
            ' other branch takes nulls and every other value.
            If Trim(cboFax.Text) <> m_sMsg_All Then
                If cboFax.Text = m_sMsg_YES Then
                    sWhere &= sAndor & "( ISNUMERIC(RTRIM(RIGHT(fax,4))) = 1 )"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                Else
                    sWhere &= sAndor & "( fax IS NULL or ISNUMERIC(RTRIM(RIGHT(fax,4))) <> 1 )"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                End If
            End If
        End If

        'have email ?
        If m_lCtrlsModified(eCTRL_ID.cboEmail) Then
            If Trim(cboEmail.Text) <> m_sMsg_All Then
                If cboEmail.Text = m_sMsg_YES Then
                    ' RTRIM before LEN makes a value of only spaces count as having no email.
                    sWhere &= sAndor & "( email is not null and len(Rtrim(email)) > 0 )"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                Else
                    sWhere &= sAndor & "( email is null or Len(Rtrim(email)) = 0 )"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                End If
            End If
        End If

        'Res Arrival date range
        Try
        ' The Try around the two date criteria catches only InvalidCastException, so a bad date
        ' shows a message and ends the search before any query runs.
        If (m_lCtrlsModified(eCTRL_ID.txtResArrival1) Or m_lCtrlsModified(eCTRL_ID.txtResArrival2)) Then
            If Trim(txtResArrival1.Text) <> "" Then
                If Trim(txtResArrival2.Text) = "" Or Trim(txtResArrival1.Text) = Trim(txtResArrival2.Text) Then
                    ' CDate reads the text in the current culture, the same culture
                    ' ToShortDateString used when the calendar filled the box. Typed text that
                    ' isn't a date throws InvalidCastException, which the Try around the dates reports.
                    sWhere &= sAndor & "ArrivalDate = '" & Globals.VM_Date.ToSql(CDate(Trim(txtResArrival1.Text))) & "'"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                Else
                    sWhere &= sAndor & "(ArrivalDate BETWEEN '" & Globals.VM_Date.ToSql(CDate(Trim(txtResArrival1.Text))) & "' and '" & _
                        Globals.VM_Date.ToSql(CDate(Trim(txtResArrival2.Text))) & "')"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                End If
            End If
        End If

        'Res Made date range
        If (m_lCtrlsModified(eCTRL_ID.txtResMade1) Or m_lCtrlsModified(eCTRL_ID.txtResMade2)) Then
            If Trim(txtResMade1.Text) <> "" Then
                If Trim(txtResMade2.Text) = "" Or Trim(txtResMade1.Text) = Trim(txtResMade2.Text) Then
                    ' DateMade is matched from 00:00:00 to 23:59:59 of the chosen day, so values
                    ' carrying a time of day on that day still match. ArrivalDate above is
                    ' compared with the date alone.
                    sWhere &= sAndor & "( DateMade BETWEEN '" & Globals.VM_Date.ToSql(CDate(Trim(txtResMade1.Text))) & " 00:00:00' AND '" & _
                        Globals.VM_Date.ToSql(CDate(Trim(txtResMade1.Text))) & " 23:59:59' )"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                Else
                    sWhere &= sAndor & "(DateMade BETWEEN '" & Globals.VM_Date.ToSql(CDate(Trim(txtResMade1.Text))) & " 00:00:00' AND '" & _
                        Globals.VM_Date.ToSql(CDate(Trim(txtResMade2.Text))) & " 23:59:59')"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                End If
            End If
        End If
        Catch ex As InvalidCastException
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, m_sMsg_Can_not_retrieve_data)
            Exit Sub
        End Try

        'active/inactive
        If m_lCtrlsModified(eCTRL_ID.cboStatus) Then
            If Trim(cboStatus.Text) <> m_sMsg_All Then
                ' The combo shows the label text, but the Active column is compared with the fixed
                ' strings 'YES' and 'NO'.
                If cboStatus.Text = m_sMsg_ACTIVE Then
                    sWhere &= sAndor & "Active = 'YES'"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                Else
                    sWhere &= sAndor & "Active = 'NO'"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                End If
            End If
        End If


        'Res YTD revenue
        If (m_lCtrlsModified(eCTRL_ID.txtYTDRev1) Or m_lCtrlsModified(eCTRL_ID.txtYTDRev2)) Then
            If Trim(txtYTDRev1.Text) <> "" Then
                ' Only a blank end gives the equality test here; an end equal to the start still
                ' builds the >= and <= pair, which selects the same rows. Revenue is read from the
                ' box's Value, while the nights criteria read Text.
                If Trim(txtYTDRev2.Text) = "" Then
                    sWhere &= sAndor & "Rev = " & SqlNumber(txtYTDRev1.Value.ToString)
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                Else
                    sWhere &= sAndor & "(Rev >= " & SqlNumber(txtYTDRev1.Value.ToString) & _
                        " and Rev <= " & SqlNumber(txtYTDRev2.Value.ToString) & ")"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                End If
            End If
        End If

        'Res YTD nights  
        If (m_lCtrlsModified(eCTRL_ID.txtYTDNights1) Or m_lCtrlsModified(eCTRL_ID.txtYTDNights2)) Then
            If Trim(txtYTDNights1.Text) <> "" Then
                If Trim(txtYTDNights2.Text) = "" Or Trim(txtYTDNights1.Text) = Trim(txtYTDNights2.Text) Then
                    sWhere &= sAndor & "Nights = " & SqlNumber(txtYTDNights1.Text)
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                Else
                    ' BETWEEN includes both ends, matching the >= and <= pairs used for revenue
                    ' and overall nights.
                    sWhere &= sAndor & "(Nights between " & SqlNumber(txtYTDNights1.Text) & _
                        " and " & SqlNumber(txtYTDNights2.Text) & ")"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                End If
            End If
        End If

        'Res Overall revenue 
        If (m_lCtrlsModified(eCTRL_ID.txtOverRev1) Or m_lCtrlsModified(eCTRL_ID.txtOverRev2)) Then
            If Trim(txtOverRev1.Text) <> "" Then
                If Trim(txtOverRev2.Text) = "" Or Trim(txtOverRev1.Text) = Trim(txtOverRev2.Text) Then
                    sWhere &= sAndor & "TotalRev = " & SqlNumber(txtOverRev1.Value.ToString)
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                Else
                    sWhere &= sAndor & "(TotalRev >= " & SqlNumber(txtOverRev1.Value.ToString) & _
                        " and TotalRev <= " & SqlNumber(txtOverRev2.Value.ToString) & ")"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                End If
            End If
        End If

        'Res overall nights  
        If (m_lCtrlsModified(eCTRL_ID.txtOverNights1) Or m_lCtrlsModified(eCTRL_ID.txtOverNights2)) Then
            If Trim(txtOverNights1.Text) <> "" Then
                If Trim(txtOverNights2.Text) = "" Or Trim(txtOverNights1.Text) = Trim(txtOverNights2.Text) Then
                    sWhere &= sAndor & "TotalNights = " & SqlNumber(txtOverNights1.Text)
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                Else
                    sWhere &= sAndor & "(TotalNights >= " & SqlNumber(txtOverNights1.Text) & _
                        " and TotalNights <= " & SqlNumber(txtOverNights2.Text) & ")"
                    If bAll Then sAndor = " AND " Else sAndor = " OR "
                End If
            End If
        End If

        'Form the Where
        If Not sWhere = "" Then sWhere = "Where " & sWhere
        Try
            ' Called inside the Try, so a failing count query ends the search through the same
            ' message as a failing view query.
            GetAcctRecordCount()

            Cursor.Current = Cursors.WaitCursor

            ' Replaced only when the query succeeds; on failure the table from the previous search
            ' stays in place.
            mdtCityLedger = DataGlobals.Views.vw_VM_SAMCLAcct(sWhere)
        Catch ex As Exception
            Cursor.Current = Cursors.Arrow

            MsgBox(ExceptionHandler.Message, , m_sMsg_Can_not_retrieve_data)
            Exit Sub
        End Try

        If mdtCityLedger.Rows.Count > 0 Then
            ' A new list form is created for each search with rows, and it receives both the table
            ' and the clause that produced it.
            frmNewMDI = New frmSAMMarCitLis
            CType(frmNewMDI, frmSAMMarCitLis).ReportTable = mdtCityLedger
            CType(frmNewMDI, frmSAMMarCitLis).Filter = sWhere

            With frmNewMDI
                ' The list becomes a child of this form's MDI parent and is docked to fill it.
                .MdiParent = ParentForm
                .Top = 1000
                .Left = 1000
                .Show()
                .Dock = DockStyle.Fill
                .BringToFront()
            End With
        Else
            MsgBox(m_sMsg_No_accounts_match_your_search_criteria, MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Runs SELECT COUNT(*) over the whole CityLedger table, with no filter, and converts the first
    ''' cell of the first returned table to Integer.
    ''' </summary>
    Private Function GetAcctRecordCount() As Integer
        Dim sSQL As String
        Dim iRecCount As Integer = 0

        Dim dsCount As DataSet

        sSQL = ""
        sSQL = "SELECT COUNT(*) FROM CityLedger"

        dsCount = Globals.SQLServer.ExecSQLReturnDS(sSQL, "CityLedger")
        iRecCount = CType(dsCount.Tables(0).Rows(0).Item(0), Integer)

        Return iRecCount
    End Function

    ''' <summary>
    ''' Starts as a plain Form and is pointed at a new list form on each search with results;
    ''' earlier list forms are not closed when the reference moves.
    ''' </summary>
    Private WithEvents frmNewMDI As New Form
    Private Sub pbProcess_Click(sender As Object, e As EventArgs) Handles pbProcess.Click
        setupAccountView()
    End Sub

    ''' <summary>
    ''' The four calendar buttons share Cal1 and mark which box it serves by its Top: 100 arrival
    ''' start, 101 arrival end, 130 made start, 129 made end. Cal1_DateChanged switches on those
    ''' exact values, so a changed position here needs the matching Case there. The calendar opens
    ''' on the date from Utility.AccountingTimeStamp.
    ''' </summary>
    Private Sub pbArrivalStart_Click(sender As Object, e As EventArgs) Handles pbArrivalStart.Click
        Try

            Cal1.Top = 100
            Cal1.Left = 488
            Cal1.SetDate(Utility.AccountingTimeStamp)
            ' Toggles rather than shows, so a click on any of the four buttons while the calendar
            ' is open moves it and then hides it.
            Cal1.Visible = Not Cal1.Visible

            If Cal1.Visible Then
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub pbMadeStart_Click(sender As Object, e As EventArgs) Handles pbMadeStart.Click
        Try

            Cal1.Top = 130
            Cal1.Left = 488
            Cal1.SetDate(Utility.AccountingTimeStamp)
            Cal1.Visible = Not Cal1.Visible

            If Cal1.Visible Then
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub pbArrivalEnd_Click(sender As Object, e As EventArgs) Handles pbArrivalEnd.Click
        Try

            Cal1.Top = 101
            Cal1.Left = 614
            Cal1.SetDate(Utility.AccountingTimeStamp)
            Cal1.Visible = Not Cal1.Visible

            If Cal1.Visible Then
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub pbMadeEnd_Click(sender As Object, e As EventArgs) Handles pbMadeEnd.Click
        Try

            Cal1.Top = 129
            Cal1.Left = 614
            Cal1.SetDate(Utility.AccountingTimeStamp)
            Cal1.Visible = Not Cal1.Visible

            If Cal1.Visible Then
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handles DateSelected, raised when the user picks a date. A start box also enables its end
    ''' box and button and is flagged, the same as typing into it through the KeyUp handlers.
    ''' </summary>
    Private Sub Cal1_DateChanged(sender As Object, e As DateRangeEventArgs) Handles Cal1.DateSelected
        Try

            Select Case Cal1.Top

                Case 100
                    txtResArrival1.Text = e.Start.ToShortDateString()
                    txtResArrival2.Enabled = True
                    pbArrivalEnd.Enabled = True
                    m_lCtrlsModified(eCTRL_ID.txtResArrival1) = True
                Case 101
                    txtResArrival2.Text = e.Start.ToShortDateString()
                    m_lCtrlsModified(eCTRL_ID.txtResArrival2) = True
                Case 130
                    txtResMade1.Text = e.Start.ToShortDateString()
                    txtResMade2.Enabled = True
                    pbMadeEnd.Enabled = True
                    m_lCtrlsModified(eCTRL_ID.txtResMade1) = True
                Case 129
                    txtResMade2.Text = e.Start.ToShortDateString()
                    m_lCtrlsModified(eCTRL_ID.txtResMade2) = True
            End Select

        Catch ex As Exception
        Finally
            ' Finally hides the calendar after every pick, including one whose Top matched no
            ' Case.
            Cal1.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' The process and cancel buttons show their _B image while hovered and their _G image
    ''' otherwise.
    ''' </summary>
    Private Sub pbProcess_MouseEnter(sender As Object, e As EventArgs) Handles pbProcess.MouseEnter
        pbProcess.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbProcess_B")
    End Sub

    Private Sub pbProcess_MouseLeave(sender As Object, e As EventArgs) Handles pbProcess.MouseLeave
        pbProcess.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbProcess_G")
    End Sub

    Private Sub pbCancel_MouseEnter(sender As Object, e As EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbCancel_MouseLeave(sender As Object, e As EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    ''' <summary>
    ''' Choosing All clears the flag, so an All selection adds neither a clause nor a count in
    ''' GetFilterCount.
    ''' </summary>
    Private Sub cboStatus_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboStatus.SelectedIndexChanged
        If m_bLoaded Then
            If cboStatus.Text = m_sMsg_All Then
                m_lCtrlsModified(eCTRL_ID.cboStatus) = False
            Else
                m_lCtrlsModified(eCTRL_ID.cboStatus) = True
            End If
        End If
    End Sub

    Private Sub cboEmail_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboEmail.SelectedIndexChanged
        If m_bLoaded Then
            ' Same rule as status; Option Compare Text makes the All test case-insensitive.
            If cboEmail.Text <> m_sMsg_All Then
                m_lCtrlsModified(eCTRL_ID.cboEmail) = True
            Else
                m_lCtrlsModified(eCTRL_ID.cboEmail) = False
            End If
        End If
    End Sub

    Private Sub cboFax_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFax.SelectedIndexChanged
        If m_bLoaded Then
            If cboFax.Text <> m_sMsg_All Then
                m_lCtrlsModified(eCTRL_ID.cboFax) = True
            Else
                m_lCtrlsModified(eCTRL_ID.cboFax) = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for a choice made by the user, not for the index changes
    ''' made in ClearControls. All resets and disables the end combo and clears both flags. Any
    ''' other entry enables the end combo and moves it to the same entry, which raises cboAccount2's
    ''' SelectedIndexChanged and flags it as well.
    ''' </summary>
    Private Sub cboAccount1_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboAccount1.SelectionChangeCommitted
        If m_bLoaded Then
            If cboAccount1.SelectedIndex = 0 Then
                m_lCtrlsModified(eCTRL_ID.cboAccount1) = False
                cboAccount2.SelectedIndex = 0
                cboAccount2.Enabled = False
                m_lCtrlsModified(eCTRL_ID.cboAccount2) = False
            Else
                m_lCtrlsModified(eCTRL_ID.cboAccount1) = True
                cboAccount2.Enabled = True
                cboAccount2.SelectedIndex = cboAccount1.SelectedIndex
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only ever sets the flag; choosing All in cboAccount1 or ClearControls clears it. Index 0
    ''' leaves the flag as it is.
    ''' </summary>
    Private Sub cboAccount2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAccount2.SelectedIndexChanged
        If m_bLoaded Then
            If cboAccount2.SelectedIndex > 0 Then
                m_lCtrlsModified(eCTRL_ID.cboAccount2) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the account pair, applied to member codes.
    ''' </summary>
    Private Sub cboMember1_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboMember1.SelectionChangeCommitted
        If m_bLoaded Then
            If cboMember1.SelectedIndex = 0 Then
                m_lCtrlsModified(eCTRL_ID.cboMember1) = False
                cboMember2.SelectedIndex = 0
                cboMember2.Enabled = False
                m_lCtrlsModified(eCTRL_ID.cboMember2) = False
            Else
                m_lCtrlsModified(eCTRL_ID.cboMember1) = True
                cboMember2.Enabled = True
                cboMember2.SelectedIndex = cboMember1.SelectedIndex
            End If
        End If
    End Sub

    Private Sub cboMember2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMember2.SelectedIndexChanged
        If m_bLoaded Then
            If cboMember2.SelectedIndex > 0 Then
                m_lCtrlsModified(eCTRL_ID.cboMember2) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses SelectedIndexChanged, so it also runs when code changes the index. Choosing All selects
    ''' the property's own country from GetPropertyInfo, or -1 when that is null. When the value
    ''' matches an entry past All, the assignment re-enters this handler, whose Else branch flags
    ''' cboCountry1 and copies the value to cboCountry2. The outer pass then disables cboCountry2
    ''' and clears its flag, leaving cboCountry1 flagged on the property's country.
    ''' </summary>
    Private Sub cboCountry1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCountry1.SelectedIndexChanged
        If m_bLoaded Then
            If cboCountry1.SelectedIndex = 0 Then
                m_lCtrlsModified(eCTRL_ID.cboCountry1) = False
                cboCountry1.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country") Is DBNull.Value, -1, Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country"))
                cboCountry2.Enabled = False
                m_lCtrlsModified(eCTRL_ID.cboCountry2) = False
            Else
                m_lCtrlsModified(eCTRL_ID.cboCountry1) = True
                cboCountry2.Enabled = True
                cboCountry2.SelectedValue = cboCountry1.SelectedValue
            End If
        End If
    End Sub

    ''' <summary>
    ''' Index 0 leaves the flag unchanged; only the cboCountry1 handler and ClearControls clear it.
    ''' </summary>
    Private Sub cboCountry2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCountry2.SelectedIndexChanged
        If m_bLoaded Then
            If cboCountry2.SelectedIndex > 0 Then
                m_lCtrlsModified(eCTRL_ID.cboCountry2) = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Leaving an empty start box clears both state flags and empties and disables the end box.
    ''' Otherwise the start is flagged and the end box enabled. Country ID 31 is selected in
    ''' cboCountry1 when Utility.IsValidCanadianZip accepts a 7-character txtZipCode1 or
    ''' Utility.IsValidCanadianState accepts the state. That selection runs cboCountry1's handler,
    ''' which flags it and copies it to cboCountry2 when the ID is in the list.
    ''' </summary>
    Private Sub txtState_Leave(sender As Object, e As EventArgs) Handles txtState.Leave
        If m_bLoaded Then
            If txtState.Text = "" Then
                m_lCtrlsModified(eCTRL_ID.txtState1) = False
                txtState1.Text = ""
                m_lCtrlsModified(eCTRL_ID.txtState2) = False
                txtState1.Enabled = False
            Else
                m_lCtrlsModified(eCTRL_ID.txtState1) = True
                txtState1.Enabled = True

                If (txtZipCode1.Text.Length = 7 AndAlso Utility.IsValidCanadianZip(txtZipCode1.Text)) OrElse Utility.IsValidCanadianState(txtState.Text) Then
                    cboCountry1.SelectedValue = 31
                End If

                ' Copying the start into the end box makes the default a one-value range, which
                ' takes the equality branch in setupAccountView.
                txtState1.Text = txtState.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' End-side counterpart of txtState_Leave. It flags the end state when it is non-empty and
    ''' applies the same checks to txtZipCode2 and the end state, selecting ID 31 in cboCountry2. An
    ''' empty end box leaves the flag as it was.
    ''' </summary>
    Private Sub txtState1_Leave(sender As Object, e As EventArgs) Handles txtState1.Leave
        If m_bLoaded Then
            If Len(txtState1.Text) > 0 Then
                m_lCtrlsModified(eCTRL_ID.txtState2) = True

                If (txtZipCode2.Text.Length = 7 AndAlso Utility.IsValidCanadianZip(txtZipCode2.Text)) OrElse Utility.IsValidCanadianState(txtState1.Text) Then
                    cboCountry2.SelectedValue = 31
                End If
            End If
        End If
    End Sub
#Region "KEYUP events"
    ''' <summary>
    ''' Each KeyUp handler flags its box only after an editing key, as judged by IsModKey, leaves it
    ''' non-empty, and each start box enables its end box. Flags are never cleared here: emptying a
    ''' box keeps its flag until ClearControls, and setupAccountView then skips the blank start.
    ''' </summary>
    Private Sub txtYTDRev1_KeyUp(sender As Object, e As KeyEventArgs) Handles txtYTDRev1.KeyUp
        If IsModKey(e) Then
            If Trim(txtYTDRev1.Text) <> "" Then
                m_lCtrlsModified(eCTRL_ID.txtYTDRev1) = True
                txtYTDRev2.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtYTDRev2_KeyUp(sender As Object, e As KeyEventArgs) Handles txtYTDRev2.KeyUp
        If IsModKey(e) Then
            If Trim(txtYTDRev2.Text) <> "" Then
                m_lCtrlsModified(eCTRL_ID.txtYTDRev2) = True
            End If
        End If
    End Sub

    Private Sub txtYTDNights1_KeyUp(sender As Object, e As KeyEventArgs) Handles txtYTDNights1.KeyUp
        If IsModKey(e) Then
            If Trim(txtYTDNights1.Text) <> "" Then
                m_lCtrlsModified(eCTRL_ID.txtYTDNights1) = True
                txtYTDNights2.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtYTDNights2_KeyUp(sender As Object, e As KeyEventArgs) Handles txtYTDNights2.KeyUp
        If IsModKey(e) Then
            If Trim(txtYTDNights2.Text) <> "" Then
                m_lCtrlsModified(eCTRL_ID.txtYTDNights2) = True
            End If
        End If
    End Sub

    Private Sub txtOverRev1_KeyUp(sender As Object, e As KeyEventArgs) Handles txtOverRev1.KeyUp
        If IsModKey(e) Then
            If Trim(txtOverRev1.Text) <> "" Then
                m_lCtrlsModified(eCTRL_ID.txtOverRev1) = True
                txtOverRev2.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtOverRev2_KeyUp(sender As Object, e As KeyEventArgs) Handles txtOverRev2.KeyUp
        If IsModKey(e) Then
            If Trim(txtOverRev2.Text) <> "" Then
                m_lCtrlsModified(eCTRL_ID.txtOverRev2) = True
            End If
        End If
    End Sub

    Private Sub txtOverNights1_KeyUp(sender As Object, e As KeyEventArgs) Handles txtOverNights1.KeyUp
        If IsModKey(e) Then
            If Trim(txtOverNights1.Text) <> "" Then
                m_lCtrlsModified(eCTRL_ID.txtOverNights1) = True
                txtOverNights2.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtOverNights2_KeyUp(sender As Object, e As KeyEventArgs) Handles txtOverNights2.KeyUp
        If IsModKey(e) Then
            If Trim(txtOverNights2.Text) <> "" Then
                m_lCtrlsModified(eCTRL_ID.txtOverNights2) = True
            End If
        End If
    End Sub

    Private Sub txtResArrival1_KeyUp(sender As Object, e As KeyEventArgs) Handles txtResArrival1.KeyUp
        If IsModKey(e) Then
            If Trim(txtResArrival1.Text) <> "" Then
                m_lCtrlsModified(eCTRL_ID.txtResArrival1) = True
                txtResArrival2.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtResArrival2_KeyUp(sender As Object, e As KeyEventArgs) Handles txtResArrival2.KeyUp
        If IsModKey(e) Then
            If Trim(txtResArrival2.Text) <> "" Then
                m_lCtrlsModified(eCTRL_ID.txtResArrival2) = True
            End If
        End If
    End Sub

    Private Sub txtResMade1_KeyUp(sender As Object, e As KeyEventArgs) Handles txtResMade1.KeyUp
        If IsModKey(e) Then
            If Trim(txtResMade1.Text) <> "" Then
                m_lCtrlsModified(eCTRL_ID.txtResMade1) = True
                txtResMade2.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtResMade2_KeyUp(sender As Object, e As KeyEventArgs) Handles txtResMade2.KeyUp
        If IsModKey(e) Then
            If Trim(txtResMade2.Text) <> "" Then
                m_lCtrlsModified(eCTRL_ID.txtResMade2) = True
            End If
        End If
    End Sub

    Private Sub txtZipCode1_KeyUp(sender As Object, e As KeyEventArgs) Handles txtZipCode1.KeyUp
        If IsModKey(e) Then
            If Trim(txtZipCode1.Text) <> "" Then
                m_lCtrlsModified(eCTRL_ID.txtZipCode1) = True
                txtZipCode2.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtZipCode2_KeyUp(sender As Object, e As KeyEventArgs) Handles txtZipCode2.KeyUp
        If IsModKey(e) Then
            If Trim(txtZipCode2.Text) <> "" Then
                m_lCtrlsModified(eCTRL_ID.txtZipCode2) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' KeyValue is the key code, not the typed character, and ChrW turns that code into a
    ''' character. The A key (65) gives 'A' and counts, and Tab (9) is whitespace and counts. Shift
    ''' (16) is a control character matching none of the tests, so it does not. Delete (46) maps to
    ''' '.', a punctuation mark, before the Select is reached; Back (8) is caught by the Select.
    ''' </summary>
    Private Function IsModKey(ByVal e As KeyEventArgs) As Boolean
        IsModKey = False

        If Char.IsLetterOrDigit(ChrW(e.KeyValue)) Then
            IsModKey = True
        ElseIf Char.IsPunctuation(ChrW(e.KeyValue)) Then
            IsModKey = True
        ElseIf Char.IsWhiteSpace(ChrW(e.KeyValue)) Then
            IsModKey = True
        ElseIf Char.IsSymbol(ChrW(e.KeyValue)) Then
            IsModKey = True
        Else
            Select Case e.KeyCode
                Case Keys.Back
                    IsModKey = True
                Case Keys.Delete
                    IsModKey = True
            End Select
        End If
    End Function
#End Region

    ''' <summary>
    ''' Resets every criterion and returns focus to the first account combo.
    ''' </summary>
    Private Sub pbCancel_Click(sender As Object, e As EventArgs) Handles pbCancel.Click
        ClearControls()
        cboAccount1.Focus()
    End Sub

    ''' <summary>
    ''' Setting the indexes below raises change handlers; for example, cboCountry1 going to index 0
    ''' re-selects and flags the property's country. The flags are therefore cleared last, after the
    ''' controls. The numeric and date boxes get both Text and Value emptied because the revenue
    ''' criteria read Value.
    ''' </summary>
    Private Sub ClearControls()
        cboAccount1.SelectedIndex = 0
        cboAccount2.SelectedIndex = 0
        cboMember1.SelectedIndex = 0
        cboMember2.SelectedIndex = 0
        cboStatus.SelectedIndex = 0
        cboCountry1.SelectedIndex = 0
        cboCountry2.SelectedIndex = 0
        cboEmail.SelectedIndex = 0
        cboFax.SelectedIndex = 0

        txtState.Text = ""
        txtState1.Text = ""

        txtOverNights1.Text = ""
        txtOverNights1.Value = ""
        txtOverNights2.Text = ""
        txtOverNights2.Value = ""
        txtOverRev1.Text = ""
        txtOverRev1.Value = ""
        txtOverRev2.Text = ""
        txtOverRev2.Value = ""
        txtResArrival1.Text = ""
        txtResArrival1.Value = ""
        txtResArrival2.Text = ""
        txtResArrival2.Value = ""
        txtResMade1.Text = ""
        txtResMade1.Value = ""
        txtResMade2.Text = ""
        txtResMade2.Value = ""
        txtYTDNights1.Text = ""
        txtYTDNights1.Value = ""
        txtYTDNights2.Text = ""
        txtYTDNights2.Value = ""
        txtYTDRev1.Text = ""
        txtYTDRev1.Value = ""
        txtYTDRev2.Text = ""
        txtYTDRev2.Value = ""
        txtZipCode1.Text = ""
        txtZipCode2.Text = ""

        DisableControls()

        Dim iCount As Integer
        For iCount = 0 To m_CONTROLCOUNT - 1
            m_lCtrlsModified(iCount) = False
        Next iCount

    End Sub

    ''' <summary>
    ''' Disables every end control and its calendar button; the start controls' handlers enable them
    ''' again once given a value.
    ''' </summary>
    Private Sub DisableControls()
        cboAccount2.Enabled = False
        cboMember2.Enabled = False
        txtState1.Enabled = False
        cboCountry2.Enabled = False
        txtResArrival2.Enabled = False
        pbArrivalEnd.Enabled = False
        txtResMade2.Enabled = False
        pbMadeEnd.Enabled = False
        txtYTDRev2.Enabled = False
        txtYTDNights2.Enabled = False
        txtOverRev2.Enabled = False
        txtOverNights2.Enabled = False
    End Sub

    ''' <summary>
    ''' Typing in the start box flags the state and enables the end box before txtState_Leave runs;
    ''' leaving the box later also copies the text to the end box.
    ''' </summary>
    Private Sub txtState_KeyUp(sender As Object, e As KeyEventArgs) Handles txtState.KeyUp
        If IsModKey(e) Then
            If Trim(txtState.Text) <> "" Then
                m_lCtrlsModified(eCTRL_ID.txtState1) = True
                txtState1.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Flags the end state as soon as an editing key leaves text in it, without waiting for
    ''' txtState1_Leave.
    ''' </summary>
    Private Sub txtState1_KeyUp(sender As Object, e As KeyEventArgs) Handles txtState1.KeyUp
        If IsModKey(e) Then
            If Trim(txtState1.Text) <> "" Then
                m_lCtrlsModified(eCTRL_ID.txtState2) = True
            End If
        End If
    End Sub
End Class
