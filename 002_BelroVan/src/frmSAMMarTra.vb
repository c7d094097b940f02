' Builds a search screen for travel agent statistics. Each range pair of start and end controls,
' and each single-choice combo, raises a flag in m_lCtrlsModified as the user edits it, and the
' Process button turns the flagged, non-empty inputs into a SQL WHERE clause. When more than one
' criterion is set, setupAgentView asks whether they must all match (AND) or whether any may match
' (OR); it then queries vw_VM_SAMAgent with the clause and passes the rows and the clause to a
' frmSAMMarTraLis child window. One calendar control serves four date buttons, and its Top
' position tells the DateSelected handler which box to fill. Option Compare Text makes every
' string = and <> in this file case-insensitive, including the checks against "All" and "YES".
Option Compare Text

Imports BelroVan.Business

Partial Public Class frmSAMMarTra

    ''' <summary>
    ''' Shared, so every instance of this form uses one result table. setupAgentView replaces it on
    ''' each search, and the FormClosing handler clears and disposes it.
    ''' </summary>
    Public Shared mdtTravelAgent As New DataTable
    ''' <summary>
    ''' Holds the results window. It starts as a plain Form and is replaced by a new frmSAMMarTraLis
    ''' on each search that returns rows.
    ''' </summary>
    Private WithEvents frmNewMDI As New Form

    ''' <summary>
    ''' Display text for the combo entries and the message boxes. The handlers and setupAgentView
    ''' compare control text against these same fields, so changing one changes both the entry and
    ''' the test.
    ''' </summary>
    Public m_sMsg_YES As String = "YES"
    Public m_sMsg_NO As String = "NO"
    Public m_sMsg_All As String = "All"
    Public m_sMsg_Can_not_retrieve_data As String = "Can not retrieve data."
    Public m_sMsg_No_agents_match_your_search_criteria As String = "No agents match your search criteria."

    ''' <summary>
    ''' Data sources for the combos, each with an "All" entry of ID 0 at index 0. Each IATA, Source
    ''' and Country pair is built from identical queries, so a given index points to the same value
    ''' in both lists of a pair.
    ''' </summary>
    Private marrAgentType As ArrayList
    Private marrIATA1 As ArrayList
    Private marrIATA2 As ArrayList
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
    ''' The SelectedIndexChanged handlers check this flag and do nothing while it is False.
    ''' </summary>
    Private m_bLoaded As Boolean
    ''' <summary>
    ''' One flag per eCTRL_ID value, set when the user gives that control a filter value.
    ''' setupAgentView only reads a control whose own flag, or its partner's flag, is set. The upper
    ''' bound of 25 gives 26 elements.
    ''' </summary>
    Private m_lCtrlsModified(25) As Boolean
    ''' <summary>
    ''' Loops run from 0 to m_CONTROLCOUNT - 1, covering the eCTRL_ID values 0 to 24.
    ''' </summary>
    Const m_CONTROLCOUNT As Integer = 25

    ''' <summary>
    ''' Gives the position of each control's flag in m_lCtrlsModified. In each range pair the start
    ''' sits at an odd index and the end at the next even one, which GetFilterCount relies on.
    ''' cboTravelAgent (0), cboFax (11) and cboEmail (12) stand alone. The state entries are flagged
    ''' by the txtState and txtState1 boxes, one name off from their own.
    ''' </summary>
    Private Enum eCTRL_ID As Integer
        cboTravelAgent = 0
        cboIATA1 = 1
        cboIATA2 = 2
        cboSource1 = 3
        cboSource2 = 4
        txtZipcode1 = 5
        txtZipcode2 = 6
        txtState1 = 7
        txtState2 = 8
        cboCountry1 = 9
        cboCountry2 = 10
        cboFax = 11
        cboEmail = 12
        txtResArrival1 = 13
        txtResArrival2 = 14
        txtResMade1 = 15
        txtResMade2 = 16
        txtYTDRev1 = 17
        txtYTDRev2 = 18
        txtYTDNights1 = 19
        txtYTDNights2 = 20
        txtOverRev1 = 21
        txtOverRev2 = 22
        txtOverNights1 = 23
        txtOverNights2 = 24
    End Enum

    Private Sub frmSAMMarGue_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        ' The calendar starts hidden, and each of the four date buttons toggles it.
        Me.Cal1.Visible = False
        ' Binding a DataSource raises index-change events, so the flag stays False until binding
        ' is done; otherwise those events would set filter flags nobody chose.
        m_bLoaded = False

        SetupComboBoxes()

        ' From here on, a change of selection counts as a user edit.
        m_bLoaded = True

    End Sub

    ''' <summary>
    ''' Binds each combo to a freshly built list and puts an "All" entry with ID 0 in front, which
    ''' the handlers treat as "no filter". Every combo also gets Utility.ComboKeyDown for key
    ''' handling.
    ''' </summary>
    Private Sub SetupComboBoxes()

        marrAgentType = Utility.BuildComboArray("TravelAgentType", "Description", "TravelAgentTypeID", "TATypeCode", , , "TATypeCode", True)
        marrAgentType.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboTravelAgent.DataSource = marrAgentType
        cboTravelAgent.DisplayMember = "Description"
        cboTravelAgent.ValueMember = "ID"
        AddHandler cboTravelAgent.KeyDown, AddressOf Utility.ComboKeyDown

        ' The IATA combos set no ValueMember, so setupAgentView filters on their Text rather than
        ' on an ID.
        marrIATA1 = Utility.BuildComboArray("TravelAgent", "IATA", , , , , "IATA", True)
        marrIATA1.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboIATA1.DataSource = marrIATA1
        cboIATA1.DisplayMember = "Description"
        AddHandler cboIATA1.KeyDown, AddressOf Utility.ComboKeyDown

        ' Built from the same query as marrIATA1, so cboIATA1_SelectedIndexChanged can copy an
        ' index across to this list.
        marrIATA2 = Utility.BuildComboArray("TravelAgent", "IATA", , , , , "IATA", True)
        marrIATA2.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboIATA2.DataSource = marrIATA2
        cboIATA2.DisplayMember = "Description"
        AddHandler cboIATA2.KeyDown, AddressOf Utility.ComboKeyDown

        marrSource1 = Utility.BuildComboArray("TravelAgentSourceCode", "Description", "TASourceCodeID", , , , "Description", True)
        marrSource1.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboSource1.DataSource = marrSource1
        cboSource1.DisplayMember = "Description"
        cboSource1.ValueMember = "ID"
        AddHandler cboSource1.KeyDown, AddressOf Utility.ComboKeyDown

        ' Built from the same query as marrSource1 so that indexes line up between the pair.
        marrSource2 = Utility.BuildComboArray("TravelAgentSourceCode", "Description", "TASourceCodeID", , , , "Description", True)
        marrSource2.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboSource2.DataSource = marrSource2
        cboSource2.DisplayMember = "Description"
        cboSource2.ValueMember = "ID"
        AddHandler cboSource2.KeyDown, AddressOf Utility.ComboKeyDown

        marrCountry1 = Utility.BuildComboArray("Country", "CountryName", "CountryID", , , , , True)
        marrCountry1.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboCountry1.DataSource = marrCountry1
        cboCountry1.DisplayMember = "Description"
        cboCountry1.ValueMember = "ID"
        AddHandler cboCountry1.KeyDown, AddressOf Utility.ComboKeyDown

        ' Built from the same query as marrCountry1 so that indexes line up between the pair.
        marrCountry2 = Utility.BuildComboArray("Country", "CountryName", "CountryID", , , , , True)
        marrCountry2.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboCountry2.DataSource = marrCountry2
        cboCountry2.DisplayMember = "Description"
        cboCountry2.ValueMember = "ID"
        AddHandler cboCountry2.KeyDown, AddressOf Utility.ComboKeyDown

        ' Each Insert at 0 pushes the earlier entries down, so the final order is All (0), NO (1),
        ' YES (2).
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

    End Sub

    ''' <summary>
    ''' Counts the separate criteria that are set. A range pair counts once, through its start flag
    ''' at an odd index, and indices 0, 11 and 12 count on their own. Example: flags at 1 (IATA
    ''' start), 2 (IATA end) and 11 (fax) give 2, because 2 is even and is neither 0 nor 12. An end
    ''' flag alone is not counted.
    ''' </summary>
    Private Function GetFilterCount() As Integer

        Dim nFor As Integer
        Dim nCtrlCount As Integer

        nCtrlCount = 0

        For nFor = 0 To m_CONTROLCOUNT - 1

            If m_lCtrlsModified(nFor) Then

                If nFor = 0 Or nFor = 11 Or nFor = 12 Then
                    nCtrlCount = nCtrlCount + 1
                ElseIf nFor Mod 2 <> 0 Then
                    nCtrlCount = nCtrlCount + 1
                End If

            End If

        Next

        Return nCtrlCount

    End Function

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal; for example,
    ''' it's becomes it''s.
    ''' </summary>
    Private Function SqlText(ByVal sValue As String) As String

        Return Replace(sValue, "'", "''")

    End Function

    ''' <summary>
    ''' Builds the WHERE clause from the flagged controls in a fixed order, then runs the search.
    ''' Each clause is added after sJoiner, and sJoiner is then set to AND or OR. sJoiner starts as
    ''' Nothing, which concatenates as an empty string, so the first clause added gets no leading
    ''' joiner.
    ''' </summary>
    Private Sub setupAgentView()

        Dim sJoiner As String
        Dim sFilter As String = ""
        Dim bOneOrAll As Boolean

        ' Validate runs validation for the focused control, so pending edits are settled before
        ' any text is read.
        Me.Validate()

        bOneOrAll = True
        ' With one criterion or none the joiner never matters, so the dialog only appears for two
        ' or more. Cancelling the dialog abandons the search.
        If GetFilterCount() > 1 Then
            Dim frm As New frmFilter1orAll
            Dim nError As Integer
            nError = frm.ShowDialog()
            If nError = DialogResult.OK Then
                ' m_bAll True puts AND between clauses, and False puts OR.
                bOneOrAll = frm.m_bAll
                frm.Dispose()
            Else
                frm.Dispose()
                Exit Sub
            End If
        Else
            bOneOrAll = True
        End If

        If m_lCtrlsModified(CInt(eCTRL_ID.cboTravelAgent)) Then
            If Trim(cboTravelAgent.Text) <> m_sMsg_All Then
                ' Only the first character of the chosen description is matched against
                ' TATypeCode; a description starting with W gives TATypeCode = 'W'.
                sFilter = "TATypeCode = '" & SqlText(Mid(Trim(cboTravelAgent.Text), 1, 1)) & "'"
                If bOneOrAll = True Then
                    sJoiner = " AND "
                Else
                    sJoiner = " OR "
                End If
            End If
        End If

        ' Either flag of the pair turns the check on, but the start value decides the outcome: a
        ' start of "All" adds nothing. An empty end, or an end equal to the start, gives an
        ' equality test; otherwise the clause is a BETWEEN. Example: start 100 and end 200 give
        ' (IATA BETWEEN '100' AND '200').
        If (m_lCtrlsModified(CInt(eCTRL_ID.cboIATA1))) Or (m_lCtrlsModified(CInt(eCTRL_ID.cboIATA2))) Then
            If Trim(cboIATA1.Text) <> m_sMsg_All Then
                If (Trim(cboIATA2.Text) = "") Or (Trim(cboIATA1.Text) = Trim(cboIATA2.Text)) Then
                    sFilter = sFilter & sJoiner & "IATA = '" & SqlText(Trim(cboIATA1.Text)) & "'"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                Else
                    sFilter = sFilter & sJoiner & "(IATA BETWEEN '" & SqlText(Trim(cboIATA1.Text)) & "' AND '" & SqlText(Trim(cboIATA2.Text)) & "')"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                End If
            End If
        End If

        If (m_lCtrlsModified(CInt(eCTRL_ID.cboSource1))) Or (m_lCtrlsModified(CInt(eCTRL_ID.cboSource2))) Then
            If Trim(cboSource1.Text) <> m_sMsg_All Then

                If (Trim(cboSource2.Text) = "") Or (Trim(cboSource1.Text) = Trim(cboSource2.Text)) Then
                    ' Source filters on the selected ID (the ValueMember), not on the description,
                    ' so its BETWEEN range runs over IDs.
                    sFilter = sFilter & sJoiner & "TASourceCodeID = '" & SqlText(Trim(cboSource1.SelectedValue)) & "'"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                Else
                    sFilter = sFilter & sJoiner & "(TASourceCodeID BETWEEN '" & SqlText(Trim(cboSource1.SelectedValue)) & "' AND '" & SqlText(Trim(cboSource2.SelectedValue)) & "')"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                End If
            End If
        End If

        ' Zip has no "All" entry. An empty start box means no zip clause, even when the flag is
        ' set.
        If (m_lCtrlsModified(CInt(eCTRL_ID.txtZipcode1))) Or (m_lCtrlsModified(CInt(eCTRL_ID.txtZipcode2))) Then
            If Trim(txtZipcode1.Text) <> "" Then
                If (Trim(txtZipcode2.Text) = "") Or (Trim(txtZipcode1.Text) = Trim(txtZipcode2.Text)) Then
                    sFilter = sFilter & sJoiner & "Zip = '" & SqlText(Trim(txtZipcode1.Text)) & "'"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                Else
                    sFilter = sFilter & sJoiner & "(Zip BETWEEN '" & SqlText(Trim(txtZipcode1.Text)) & "' AND '" & SqlText(Trim(txtZipcode2.Text)) & "')"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                End If
            End If
        End If

        ' The state range runs from txtState (start) to txtState1 (end) and is guarded by the
        ' txtState1 and txtState2 flags.
        If (m_lCtrlsModified(CInt(eCTRL_ID.txtState1))) Or (m_lCtrlsModified(CInt(eCTRL_ID.txtState2))) Then
            If Trim(txtState.Text) <> "" AndAlso Trim(txtState.Text) <> m_sMsg_All Then
                If (Trim(txtState1.Text) = "") Or (Trim(txtState.Text) = Trim(txtState1.Text)) Then
                    sFilter = sFilter & sJoiner & "State = '" & SqlText(Trim(txtState.Text)) & "'"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                Else
                    sFilter = sFilter & sJoiner & "(State BETWEEN '" & SqlText(Trim(txtState.Text)) & "' AND '" & SqlText(Trim(txtState1.Text)) & "')"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                End If
            End If
        End If

        If (m_lCtrlsModified(CInt(eCTRL_ID.cboCountry1))) Or (m_lCtrlsModified(CInt(eCTRL_ID.cboCountry2))) Then
            If Trim(cboCountry1.Text) <> m_sMsg_All Then
                If (Trim(cboCountry2.Text) = "") Or (Trim(cboCountry1.Text) = Trim(cboCountry2.Text)) Then
                    ' Country matches on the displayed CountryName, so its BETWEEN range is
                    ' alphabetical by name.
                    sFilter = sFilter & sJoiner & "CountryName = '" & SqlText(Trim(cboCountry1.Text)) & "'"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                Else
                    sFilter = sFilter & sJoiner & "(CountryName BETWEEN '" & SqlText(Trim(cboCountry1.Text)) & "' AND '" & SqlText(Trim(cboCountry2.Text)) & "')"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                End If
            End If
        End If

        If m_lCtrlsModified(CInt(eCTRL_ID.cboFax)) Then

            If Trim(cboFax.Text) <> m_sMsg_All Then

                ' YES keeps agents whose last four fax characters, right-trimmed, pass ISNUMERIC.
                ' Any other non-All choice takes the opposite set, which also includes a NULL fax.
                If cboFax.Text = "YES" Then
                    sFilter = sFilter & sJoiner & "( ISNUMERIC(RTRIM(RIGHT(fax,4))) = 1 )"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                Else
                    sFilter = sFilter & sJoiner & "( fax IS NULL or ISNUMERIC(RTRIM(RIGHT(fax,4))) <> 1 )"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                End If
            End If
        End If

        If m_lCtrlsModified(CInt(eCTRL_ID.cboEmail)) Then

            If Trim(cboEmail.Text) <> m_sMsg_All Then

                ' YES needs an email that is not null and holds something other than trailing
                ' spaces; NO takes a null or blank email.
                If cboEmail.Text = m_sMsg_YES Then
                    sFilter = sFilter & sJoiner & "( email is not null and len(Rtrim(email)) > 0 )"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                Else
                    sFilter = sFilter & sJoiner & "( email is null or Len(Rtrim(email)) = 0 )"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                End If
            End If
        End If

        ' The Catch below leaves the whole method, so a bad date cancels the search instead of
        ' dropping just that one clause.
        Try
        If (m_lCtrlsModified(CInt(eCTRL_ID.txtResArrival1))) Or (m_lCtrlsModified(CInt(eCTRL_ID.txtResArrival2))) Then
            If Trim(txtResArrival1.Text) <> "" Then
                If (Trim(txtResArrival2.Text) = "") Or (Trim(txtResArrival1.Text) = Trim(txtResArrival2.Text)) Then
                    ' The text is parsed with CDate and reformatted by VM_Date.ToSql. A date CDate
                    ' cannot read raises an exception, which the Try around the date filters reports.
                    sFilter = sFilter & sJoiner & "ArrivalDate = '" & Globals.VM_Date.ToSql(CDate(Trim(txtResArrival1.Text))) & "'"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                Else
                    ' When the end date differs, both dates go through CDate and ToSql, and
                    ' BETWEEN includes both ends.
                    sFilter = sFilter & sJoiner & "(ArrivalDate BETWEEN '" & Globals.VM_Date.ToSql(CDate(Trim(txtResArrival1.Text))) & "'" & " and '" & Globals.VM_Date.ToSql(CDate(Trim(txtResArrival2.Text))) & "')"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                End If
            End If
        End If

        If (m_lCtrlsModified(CInt(eCTRL_ID.txtResMade1))) Or (m_lCtrlsModified(CInt(eCTRL_ID.txtResMade2))) Then
            If Trim(txtResMade1.Text) <> "" Then
                If (Trim(txtResMade2.Text) = "") Or (Trim(txtResMade1.Text) = Trim(txtResMade2.Text)) Then
                    ' A single made date is widened to the whole day by placing 00:00:00 and
                    ' 23:59:59 after ToSql's output inside the quotes, so bookings made at any
                    ' time that day match.
                    sFilter = sFilter & sJoiner & "( DateMade BETWEEN '" & Globals.VM_Date.ToSql(CDate(Trim(txtResMade1.Text))) & " 00:00:00'" & " AND '" & Globals.VM_Date.ToSql(CDate(Trim(txtResMade1.Text))) & " 23:59:59' )"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                Else
                    ' A range keeps the same widening: midnight at the start date through 23:59:59
                    ' on the end date.
                    sFilter = sFilter & sJoiner & "(DateMade BETWEEN '" & Globals.VM_Date.ToSql(CDate(Trim(txtResMade1.Text))) & " 00:00:00'" & " AND '" & Globals.VM_Date.ToSql(CDate(Trim(txtResMade2.Text))) & " 23:59:59')"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                End If
            End If
        End If

        Catch ex As InvalidCastException
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, m_sMsg_Can_not_retrieve_data)
            Exit Sub
        End Try

        ' The numeric ranges test for emptiness on Text but insert Value.ToString without quotes.
        ' The range form uses >= and <=, so both ends are included.
        If (m_lCtrlsModified(CInt(eCTRL_ID.txtYTDRev1))) Or (m_lCtrlsModified(CInt(eCTRL_ID.txtYTDRev2))) Then
            If txtYTDRev1.Text <> "" Then
                If txtYTDRev2.Text = "" Then
                    sFilter = sFilter & sJoiner & "Rev = " & txtYTDRev1.Value.ToString
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                Else
                    sFilter = sFilter & sJoiner & "( Rev >= " & txtYTDRev1.Value.ToString & " AND Rev <= " & txtYTDRev2.Value.ToString & ")"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                End If
            End If
        End If

        ' Same rule as the YTD revenue block, applied to YTD nights.
        If (m_lCtrlsModified(CInt(eCTRL_ID.txtYTDNights1))) Or (m_lCtrlsModified(CInt(eCTRL_ID.txtYTDNights2))) Then
            If txtYTDNights1.Text <> "" Then
                If txtYTDNights2.Text = "" Then
                    sFilter = sFilter & sJoiner & "Nights = " & txtYTDNights1.Value.ToString
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                Else
                    sFilter = sFilter & sJoiner & "( Nights >= " & txtYTDNights1.Value.ToString & " AND Nights <= " & txtYTDNights2.Value.ToString & ")"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                End If
            End If
        End If

        ' Same rule, applied to total revenue.
        If (m_lCtrlsModified(CInt(eCTRL_ID.txtOverRev1))) Or (m_lCtrlsModified(CInt(eCTRL_ID.txtOverRev2))) Then
            If txtOverRev1.Text <> "" Then
                If txtOverRev2.Text = "" Then
                    sFilter = sFilter & sJoiner & "TotalRev = " & txtOverRev1.Value.ToString
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                Else
                    sFilter = sFilter & sJoiner & "( TotalRev >= " & txtOverRev1.Value.ToString & " AND TotalRev <= " & txtOverRev2.Value.ToString & ")"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                End If
            End If
        End If

        ' Same rule, applied to total nights.
        If (m_lCtrlsModified(CInt(eCTRL_ID.txtOverNights1))) Or (m_lCtrlsModified(CInt(eCTRL_ID.txtOverNights2))) Then
            If txtOverNights1.Text <> "" Then
                If txtOverNights2.Text = "" Then
                    sFilter = sFilter & sJoiner & "TotalNights = " & txtOverNights1.Value.ToString
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                Else
                    sFilter = sFilter & sJoiner & "( TotalNights >= " & txtOverNights1.Value.ToString & " AND TotalNights <= " & txtOverNights2.Value.ToString & ")"
                    If bOneOrAll = True Then
                        sJoiner = " AND "
                    Else
                        sJoiner = " OR "
                    End If
                End If
            End If
        End If

        ' With no criteria the string stays empty, and vw_VM_SAMAgent receives no WHERE clause.
        If sFilter <> "" Then
            sFilter = "Where " & sFilter
        End If

        Try
            ' GetTARecordCount runs a count query first. An exception from it or from
            ' vw_VM_SAMAgent reaches the same Catch, which shows the message, restores the cursor
            ' and stops.
            GetTARecordCount()

            Cursor.Current = Cursors.WaitCursor
            mdtTravelAgent = Data.DataGlobals.Views.vw_VM_SAMAgent(sFilter)
        Catch ex As Exception
            MsgBox(ExceptionHandler.Message, MsgBoxStyle.OkOnly, m_sMsg_Can_not_retrieve_data)
            Cursor.Current = Cursors.Arrow
            Exit Sub
        End Try

        ' Results open in a new frmSAMMarTraLis, which receives both the table and the clause as a
        ' child of this form's MDI parent. An empty result only shows a message.
        If mdtTravelAgent.Rows.Count > 0 Then

            frmNewMDI = New frmSAMMarTraLis
            DirectCast(frmNewMDI, frmSAMMarTraLis).ReportTable = mdtTravelAgent
            DirectCast(frmNewMDI, frmSAMMarTraLis).Filter = sFilter

            Cursor.Current = Cursors.Arrow

            With frmNewMDI
                .MdiParent = Me.ParentForm
                .Top = 1000
                .Left = 1000
                .Show()

                ' Dock is set after Show, so filling the parent overrides the Top and Left values
                ' set above.
                .Dock = DockStyle.Fill
                .BringToFront()
            End With
        Else

            MsgBox(m_sMsg_No_agents_match_your_search_criteria, MsgBoxStyle.Information)

        End If

    End Sub

    ''' <summary>
    ''' Returns the total row count of TravelAgentStatistic, read from the first cell of the first
    ''' table in the returned DataSet.
    ''' </summary>
    Private Function GetTARecordCount() As Integer

        Dim strSQL As String = ""
        Dim nRows As Integer

        strSQL = "SELECT COUNT(*) FROM TravelAgentStatistic"
        nRows = CInt(Globals.SQLServer.ExecSQLReturnDS(strSQL, "TravelAgentStatistic").Tables(0).Rows(0).Item(0))

        Return nRows

    End Function

    Private Sub pbProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbProcess.Click

        setupAgentView()

    End Sub

    ''' <summary>
    ''' The four date buttons share Cal1 and differ only in its position. Each Top value (100, 130,
    ''' 101, 129) must stay unique and match a case in Cal1_DateChanged, because that handler uses
    ''' Top to pick the target box. A second click hides the calendar again, and exceptions are
    ''' swallowed.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click


        Try

            Cal1.Top = 100
            Cal1.Left = 488
            ' Starts the calendar at Utility.AccountingTimeStamp rather than at the system date.
            Cal1.SetDate(Utility.AccountingTimeStamp)

            Cal1.Visible = Not Cal1.Visible

            If Cal1.Visible = True Then
                Cal1.BringToFront()
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Top 130 marks the made start box.
    ''' </summary>
    Private Sub pbMadeStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMadeStart.Click

        Try

            Cal1.Top = 130
            Cal1.Left = 488
            Cal1.SetDate(Utility.AccountingTimeStamp)

            Cal1.Visible = Not Cal1.Visible

            If Cal1.Visible = True Then
                Cal1.BringToFront()
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Top 101, one pixel off the arrival start position, marks the arrival end box.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click

        Try

            Cal1.Top = 101
            Cal1.Left = 614
            Cal1.SetDate(Utility.AccountingTimeStamp)

            Cal1.Visible = Not Cal1.Visible

            If Cal1.Visible = True Then
                Cal1.BringToFront()
            End If

        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Top 129 marks the made end box.
    ''' </summary>
    Private Sub pbMadeEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMadeEnd.Click

        Try

            Cal1.Top = 129
            Cal1.Left = 614
            Cal1.SetDate(Utility.AccountingTimeStamp)

            Cal1.Visible = Not Cal1.Visible

            If Cal1.Visible = True Then
                Cal1.BringToFront()
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Fills the box that opened the calendar, chosen by Cal1.Top, and sets that box's flag
    ''' directly, because no KeyUp fires for it. Picking a start date also enables the end box and
    ''' its button. The Finally always hides the calendar, even after a swallowed exception.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected

        Try

            Select Case Cal1.Top
                Case 100

                    ' ToShortDateString uses the current culture, and CDate in setupAgentView
                    ' reads the text back the same way.
                    txtResArrival1.Text = e.Start.ToShortDateString
                    txtResArrival2.Enabled = True
                    pbArrivalEnd.Enabled = True
                    m_lCtrlsModified(CInt(eCTRL_ID.txtResArrival1)) = True

                Case 101

                    txtResArrival2.Text = e.Start.ToShortDateString
                    m_lCtrlsModified(CInt(eCTRL_ID.txtResArrival2)) = True

                Case 130

                    txtResMade1.Text = e.Start.ToShortDateString
                    txtResMade2.Enabled = True
                    pbMadeEnd.Enabled = True
                    m_lCtrlsModified(CInt(eCTRL_ID.txtResMade1)) = True

                Case 129

                    txtResMade2.Text = e.Start.ToShortDateString
                    m_lCtrlsModified(CInt(eCTRL_ID.txtResMade2)) = True

            End Select

        Catch ex As Exception

        Finally
            Cal1.Visible = False

        End Try

    End Sub

    ''' <summary>
    ''' Swaps in the hover image; MouseLeave restores the normal one.
    ''' </summary>
    Private Sub pbProcess_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbProcess.MouseEnter

        Me.pbProcess.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbProcess_B")

    End Sub

    Private Sub pbProcess_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbProcess.MouseLeave

        Me.pbProcess.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbProcess_G")

    End Sub

    ''' <summary>
    ''' Same hover swap for the Cancel button.
    ''' </summary>
    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter

        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")

    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave

        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")

    End Sub


    ''' <summary>
    ''' Index 0 is "All": it clears both flags and resets and disables the end combo. Any other
    ''' choice flags the start, enables the end and copies the index across. That copy fires
    ''' cboIATA2_SelectedIndexChanged, which flags the end too. Example: picking index 4 here moves
    ''' cboIATA2 to index 4, the same IATA value.
    ''' </summary>
    Private Sub cboIATA1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIATA1.SelectedIndexChanged

        If m_bLoaded Then

            If cboIATA1.SelectedIndex = 0 Then
                m_lCtrlsModified(CInt(eCTRL_ID.cboIATA1)) = False
                cboIATA2.SelectedIndex = 0
                cboIATA2.Enabled = False
                m_lCtrlsModified(CInt(eCTRL_ID.cboIATA2)) = False
            Else
                m_lCtrlsModified(CInt(eCTRL_ID.cboIATA1)) = True
                cboIATA2.Enabled = True
                cboIATA2.SelectedIndex = cboIATA1.SelectedIndex
            End If

        End If

    End Sub

    ''' <summary>
    ''' Only ever sets the end flag; the start combo's handler or ClearControls clears it.
    ''' </summary>
    Private Sub cboIATA2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIATA2.SelectedIndexChanged

        If m_bLoaded Then
            If cboIATA2.SelectedIndex > 0 Then
                m_lCtrlsModified(CInt(eCTRL_ID.cboIATA2)) = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same pattern as cboIATA1: "All" clears and disables the end combo, and any other choice
    ''' flags the start and copies its index to cboSource2.
    ''' </summary>
    Private Sub cboSource1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSource1.SelectedIndexChanged

        If m_bLoaded Then
            If cboSource1.SelectedIndex = 0 Then
                m_lCtrlsModified(CInt(eCTRL_ID.cboSource1)) = False
                cboSource2.SelectedIndex = 0
                cboSource2.Enabled = False
                m_lCtrlsModified(CInt(eCTRL_ID.cboSource2)) = False
            Else
                m_lCtrlsModified(CInt(eCTRL_ID.cboSource1)) = True
                cboSource2.Enabled = True
                cboSource2.SelectedIndex = cboSource1.SelectedIndex
            End If

        End If

    End Sub

    Private Sub cboSource2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSource2.SelectedIndexChanged

        If m_bLoaded Then
            If cboSource2.SelectedIndex > 0 Then
                m_lCtrlsModified(CInt(eCTRL_ID.cboSource2)) = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same pattern for the country pair.
    ''' </summary>
    Private Sub cboCountry1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCountry1.SelectedIndexChanged

        If m_bLoaded Then
            If cboCountry1.SelectedIndex = 0 Then
                m_lCtrlsModified(CInt(eCTRL_ID.cboCountry1)) = False
                cboCountry2.SelectedIndex = 0
                cboCountry2.Enabled = False
                m_lCtrlsModified(CInt(eCTRL_ID.cboCountry2)) = False
            Else
                m_lCtrlsModified(CInt(eCTRL_ID.cboCountry1)) = True
                cboCountry2.Enabled = True
                cboCountry2.SelectedIndex = cboCountry1.SelectedIndex
            End If

        End If

    End Sub

    Private Sub cboCountry2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCountry2.SelectedIndexChanged


        If m_bLoaded Then
            If cboCountry2.SelectedIndex > 0 Then
                m_lCtrlsModified(CInt(eCTRL_ID.cboCountry2)) = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Enables the state end box only while txtState has text.
    ''' </summary>
    Private Sub cboState1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)


        If m_bLoaded Then
            If txtState.Text = "" Then
                txtState1.Enabled = False
            Else
                txtState1.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' When the state start box is left with text in it, a value is chosen in cboCountry2. It
    ''' selects ID 31 when zip1 is seven characters long and IsValidCanadianZip accepts it, or when
    ''' IsValidCanadianState accepts the state. Otherwise it selects ID 1, but only if cboCountry2
    ''' still holds "All" (0) or less. Setting the value fires cboCountry2_SelectedIndexChanged,
    ''' which flags the end country when its index is above 0.
    ''' </summary>
    Private Sub txtState_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtState.Leave
        If m_bLoaded Then
            If Trim(txtState.Text) <> "" Then

                If txtZipcode1.Text.Length = 7 AndAlso Utility.IsValidCanadianZip(txtZipcode1.Text) Then
                    ' Ok its a canadian zipcode so set the drop down bases on that.
                    cboCountry2.SelectedValue = 31

                ElseIf Utility.IsValidCanadianState(txtState.Text) Then
                    cboCountry2.SelectedValue = 31

                Else
                    If cboCountry2.SelectedValue <= 0 Then
                        cboCountry2.SelectedValue = 1
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Same country choice as txtState_Leave, but judged from the end zip and the end state.
    ''' </summary>
    Private Sub txtState1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtState1.Leave
        If m_bLoaded Then
            If Trim(txtState1.Text) <> "" Then

                If txtZipcode2.Text.Length = 7 AndAlso Utility.IsValidCanadianZip(txtZipcode2.Text) Then
                    ' Ok its a canadian zipcode so set the drop down bases on that.
                    cboCountry2.SelectedValue = 31

                ElseIf Utility.IsValidCanadianState(txtState1.Text) Then
                    cboCountry2.SelectedValue = 31

                Else
                    If cboCountry2.SelectedValue <= 0 Then
                        cboCountry2.SelectedValue = 1
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' For the stand-alone combos, the flag is set exactly when the text is something other than
    ''' "All".
    ''' </summary>
    Private Sub cboTravelAgent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTravelAgent.SelectedIndexChanged

        If m_bLoaded Then

            If cboTravelAgent.Text <> m_sMsg_All Then
                m_lCtrlsModified(CInt(eCTRL_ID.cboTravelAgent)) = True
            Else
                m_lCtrlsModified(CInt(eCTRL_ID.cboTravelAgent)) = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same rule for the email combo.
    ''' </summary>
    Private Sub cboEmail_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEmail.SelectedIndexChanged

        If m_bLoaded Then
            If cboEmail.Text <> m_sMsg_All Then
                m_lCtrlsModified(CInt(eCTRL_ID.cboEmail)) = True
            Else
                m_lCtrlsModified(CInt(eCTRL_ID.cboEmail)) = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same rule for the fax combo.
    ''' </summary>
    Private Sub cboFax_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFax.SelectedIndexChanged

        If m_bLoaded Then
            If cboFax.Text <> m_sMsg_All Then
                m_lCtrlsModified(CInt(eCTRL_ID.cboFax)) = True
            Else
                m_lCtrlsModified(CInt(eCTRL_ID.cboFax)) = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' A key that IsModKey accepts, in a box that is not blank, flags the start and enables the end
    ''' box. Blanking the box later leaves the flag set, but setupAgentView re-checks for empty
    ''' text, so no clause results.
    ''' </summary>
    Private Sub txtResArrival1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResArrival1.KeyUp

        If IsModKey(e) Then

            If Trim(txtResArrival1.Text) <> "" Then

                m_lCtrlsModified(CInt(eCTRL_ID.txtResArrival1)) = True
                txtResArrival2.Enabled = True
            End If


        End If

    End Sub

    ''' <summary>
    ''' End boxes only set their own flag.
    ''' </summary>
    Private Sub txtResArrival2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResArrival2.KeyUp

        If IsModKey(e) Then

            If Trim(txtResArrival2.Text) <> "" Then
                m_lCtrlsModified(CInt(eCTRL_ID.txtResArrival2)) = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same start-box rule for the date-made range.
    ''' </summary>
    Private Sub txtResMade1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResMade1.KeyUp

        If IsModKey(e) Then

            If Trim(txtResMade1.Text) <> "" Then
                m_lCtrlsModified(CInt(eCTRL_ID.txtResMade1)) = True
                txtResMade2.Enabled = True
            End If

        End If

    End Sub

    Private Sub txtResMade2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResMade2.KeyUp

        If IsModKey(e) Then

            If Trim(txtResMade2.Text) <> "" Then
                m_lCtrlsModified(CInt(eCTRL_ID.txtResMade2)) = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same start-box rule for total nights.
    ''' </summary>
    Private Sub txtOverNights1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOverNights1.KeyUp

        If IsModKey(e) Then

            If Trim(txtOverNights1.Text) <> "" Then
                m_lCtrlsModified(CInt(eCTRL_ID.txtOverNights1)) = True
                txtOverNights2.Enabled = True
            End If

        End If

    End Sub

    Private Sub txtOverNights2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOverNights2.KeyUp

        If IsModKey(e) Then

            If Trim(txtOverNights2.Text) <> "" Then
                m_lCtrlsModified(CInt(eCTRL_ID.txtOverNights2)) = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same start-box rule for total revenue.
    ''' </summary>
    Private Sub txtOverRev1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOverRev1.KeyUp

        If IsModKey(e) Then

            If Trim(txtOverRev1.Text) <> "" Then
                m_lCtrlsModified(CInt(eCTRL_ID.txtOverRev1)) = True
                txtOverRev2.Enabled = True
            End If

        End If

    End Sub

    Private Sub txtOverRev2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOverRev2.KeyUp

        If IsModKey(e) Then

            If Trim(txtOverRev2.Text) <> "" Then
                m_lCtrlsModified(CInt(eCTRL_ID.txtOverRev2)) = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same start-box rule for YTD revenue.
    ''' </summary>
    Private Sub txtYTDRev1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtYTDRev1.KeyUp

        If IsModKey(e) Then

            If Trim(txtYTDRev1.Text) <> "" Then
                m_lCtrlsModified(CInt(eCTRL_ID.txtYTDRev1)) = True
                txtYTDRev2.Enabled = True
            End If

        End If

    End Sub

    Private Sub txtYTDRev2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtYTDRev2.KeyUp

        If IsModKey(e) Then

            If Trim(txtYTDRev2.Text) <> "" Then
                m_lCtrlsModified(CInt(eCTRL_ID.txtYTDRev2)) = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same start-box rule for YTD nights.
    ''' </summary>
    Private Sub txtYTDNights1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtYTDNights1.KeyUp

        If IsModKey(e) Then

            If Trim(txtYTDNights1.Text) <> "" Then
                m_lCtrlsModified(CInt(eCTRL_ID.txtYTDNights1)) = True
                txtYTDNights2.Enabled = True
            End If

        End If

    End Sub

    Private Sub txtYTDNights2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtYTDNights2.KeyUp

        If IsModKey(e) Then

            If Trim(txtYTDNights2.Text) <> "" Then
                m_lCtrlsModified(CInt(eCTRL_ID.txtYTDNights2)) = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same start-box rule for zip codes.
    ''' </summary>
    Private Sub txtZipcode1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtZipcode1.KeyUp

        If IsModKey(e) Then

            If Trim(txtZipcode1.Text) <> "" Then
                m_lCtrlsModified(CInt(eCTRL_ID.txtZipcode1)) = True
                txtZipcode2.Enabled = True
            End If

        End If

    End Sub

    Private Sub txtZipcode2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtZipcode2.KeyUp

        If IsModKey(e) Then

            If Trim(txtZipcode2.Text) <> "" Then
                m_lCtrlsModified(CInt(eCTRL_ID.txtZipcode2)) = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Treats a key as an edit when its KeyValue, read as a character, is a letter, digit,
    ''' punctuation mark, white space or symbol, or when the key is Delete or Backspace. KeyValue is
    ''' a key code, not the typed character: A gives 65, read as 'A', so it returns True; Shift
    ''' gives 16, a control character, so it returns False.
    ''' </summary>
    Private Function IsModKey(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean

        Dim bValue As Boolean

        bValue = False

        If Char.IsLetterOrDigit(ChrW(e.KeyValue)) Then
            bValue = True
        ElseIf Char.IsPunctuation(ChrW(e.KeyValue)) Then
            bValue = True
        ElseIf Char.IsWhiteSpace(ChrW(e.KeyValue)) Then
            bValue = True
        ElseIf Char.IsSymbol(ChrW(e.KeyValue)) Then
            bValue = True
        Else

            Select Case e.KeyCode
                Case Keys.Delete, Keys.Back
                    bValue = True

            End Select

        End If

        Return bValue

    End Function

    ''' <summary>
    ''' Resets every criterion and returns focus to the first combo.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        ClearControls()
        cboTravelAgent.Focus()

    End Sub


    ''' <summary>
    ''' The assignments below fire the SelectedIndexChanged handlers while m_bLoaded is True, and
    ''' those handlers enable end combos and set flags. DisableControls and the flag reset must
    ''' therefore come after the assignments, or those changes would remain.
    ''' </summary>
    Private Sub ClearControls()

        Dim nFor As Integer

        cboTravelAgent.SelectedIndex = 0
        cboIATA1.SelectedIndex = 0
        cboIATA2.SelectedIndex = 0
        ' Both country combos go to the property's Country value, or to -1 when it is DBNull. On
        ' each line GetPropertyInfo is called once for the test and again for the value.
        cboCountry1.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country") Is Convert.DBNull, -1, Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country"))
        cboCountry2.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country") Is Convert.DBNull, -1, Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country"))
        cboEmail.SelectedIndex = 0
        cboFax.SelectedIndex = 0
        cboSource1.SelectedIndex = 0
        cboSource2.SelectedIndex = 0
        txtState.Text = ""
        txtState1.Text = ""
        txtOverNights1.Text = ""
        ' These boxes expose both Text and Value, and setupAgentView reads Value, so both are
        ' cleared.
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
        txtZipcode1.Text = ""
        txtZipcode2.Text = ""

        DisableControls()

        For nFor = 0 To m_CONTROLCOUNT - 1
            m_lCtrlsModified(nFor) = False
        Next

    End Sub

    ''' <summary>
    ''' Disables every end-of-range control and both end date buttons, so only start controls stay
    ''' usable.
    ''' </summary>
    Private Sub DisableControls()

        cboIATA2.Enabled = False
        cboSource2.Enabled = False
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
        txtZipcode2.Enabled = False

    End Sub

    ''' <summary>
    ''' When the shared result table has rows, clears it, disposes it and sets the field to Nothing.
    ''' It then disposes the controls in Me.Controls and waits for pending finalizers before forcing
    ''' a collection.
    ''' </summary>
    Private Sub frmSAMMarTra_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing

        If mdtTravelAgent IsNot Nothing AndAlso mdtTravelAgent.Rows.Count > 0 Then
            mdtTravelAgent.Clear()
            mdtTravelAgent.Dispose()
            mdtTravelAgent = Nothing
        End If

        For Each ctl As Control In Me.Controls
            If Not ctl Is Nothing AndAlso ctl.Disposing = False Then
                ctl.Dispose()
            End If
        Next
        GC.WaitForPendingFinalizers()
        GC.Collect()

    End Sub

    ''' <summary>
    ''' The state start box sets the txtState1 flag, not a flag named after itself.
    ''' </summary>
    Private Sub txtState_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtState.KeyUp

        If IsModKey(e) Then

            If Trim(txtState.Text) <> "" Then
                m_lCtrlsModified(CInt(eCTRL_ID.txtState1)) = True
                txtState1.Enabled = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' The state end box sets the txtState2 flag.
    ''' </summary>
    Private Sub txtState1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtState1.KeyUp

        If IsModKey(e) Then

            If Trim(txtState1.Text) <> "" Then
                m_lCtrlsModified(CInt(eCTRL_ID.txtState2)) = True
            End If

        End If

    End Sub

End Class
