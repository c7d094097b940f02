' Collects search criteria for sales sources from pairs of combo boxes and text boxes. It turns
' them into a SQL WHERE clause, runs the vw_VM_SAMSource view with it, and opens the matching rows
' in a frmSAMMarSouLis child window. On load, SetupComboBoxes fills every combo while m_bLoaded is
' False; after that, the change and KeyUp handlers record which inputs the user touched in
' m_lCtrlsModified, indexed by eCTRL_ID. Clicking pbProcess calls setupSourceView, which uses
' GetFilterCount to decide whether to ask for AND or OR joining, then adds one clause per flagged
' group whose first input holds a value. Option Compare Text makes every = and <> on strings in
' this file case-insensitive, including the checks against m_sMsg_All.
Option Compare Text

Imports BelroVan.Business.Utility
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business
Imports BelroVan.Data
Imports BelroVan.Business.Globals

Public Class frmSAMMarSou

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

#Region " VB Form Wide Declarations "

    '***********************************************************************************************
    '* BELROVAN DECLARATIONS, PUBLIC/PRIVATE VARIABLES
    '***********************************************************************************************

    Private Enum eCTRL_ID
        ''' <summary>
        ''' Indexes into m_lCtrlsModified. A paired input has an odd number for its first box and
        ''' the next even number for its second box. cboStatus (0), cboEmail (15) and cboFax (16)
        ''' stand alone. GetFilterCount relies on this layout. Many handlers below write the same
        ''' indexes as plain numbers (5 for cboSource1, 29 for txtZipCodes1 and so on), so
        ''' renumbering here means changing those numbers too.
        ''' </summary>
        cboStatus = 0
        ''' <summary>
        ''' Index 1 is set from the txtState box and index 2 from the txtState1 box; setupSourceView
        ''' reads those two boxes for the State clause.
        ''' </summary>
        txtState1 = 1
        txtState2 = 2
        cboCountry1 = 3
        cboCountry2 = 4
        cboSource1 = 5
        cboSource2 = 6
        cboDiscount1 = 7
        cboDiscount2 = 8
        cboCategory1 = 9
        cboCategory2 = 10
        cboMarketSeg1 = 11
        cboMarketSeg2 = 12
        cboReferral1 = 13
        cboReferral2 = 14
        cboEmail = 15
        cboFax = 16
        txtYTDRev1 = 17
        txtYTDRev2 = 18
        txtResArrival1 = 19
        txtResArrival2 = 20
        txtResMade1 = 21
        txtResMade2 = 22
        txtOverRev1 = 23
        txtOverRev2 = 24
        txtYTDNights1 = 25
        txtYTDNights2 = 26
        txtOverNights1 = 27
        txtOverNights2 = 28
        txtZipCodes1 = 29
        txtZipCodes2 = 30
    End Enum

    '***********************************************************************************************
    '* WINDOWS FORM DECLARATIONS, PRIVATE/PUBLIC VARIABLES
    '***********************************************************************************************

    Public m_sMsg_YES As String = "YES"
    ''' <summary>
    ''' The m_sMsg_ strings are the display text for the fixed combo entries. They are also the
    ''' values compared against control text in setupSourceView and the change handlers, so editing
    ''' one value changes both what is shown and what is matched.
    ''' </summary>
    Public m_sMsg_NO As String = "NO"
    Public m_sMsg_All As String = "All"
    Public m_sMsg_ACTIVE As String = "ACTIVE"
    Public m_sMsg_INACTIVE As String = "INACTIVE"
    Public m_sMsg_Can_not_retrieve_data As String = "Can not retrieve data."
    Public m_sMsg_No_sources_match_your_search_criteria As String = "No sources match your search criteria."

    ''' <summary>
    ''' Holds the result window. setupSourceView assigns a new frmSAMMarSouLis here on each search
    ''' that returns rows; an earlier list window shown as an MDI child stays open after the field
    ''' is reassigned.
    ''' </summary>
    Private WithEvents frmNewMDI As New Form
    ''' <summary>
    ''' Each combo gets its own list from a separate BuildComboArray call. In Windows Forms, two
    ''' combos bound to the same list object share one position and would always show the same
    ''' selection.
    ''' </summary>
    Dim marrSource1 As ArrayList
    Dim marrSource2 As ArrayList
    Dim marrCategoryCode1 As ArrayList
    Dim marrCategoryCode2 As ArrayList
    Dim marrMarketSegment1 As ArrayList
    Dim marrMarketSegment2 As ArrayList
    Dim marrReferral1 As ArrayList
    Dim marrReferral2 As ArrayList
    Dim marrDiscountCode1 As ArrayList
    Dim marrDiscountCode2 As ArrayList
    Dim marrState1 As ArrayList
    Dim marrState2 As ArrayList
    Dim marrCountry1 As ArrayList
    Dim marrCountry2 As ArrayList

    ''' <summary>
    ''' Fixed three-entry lists for cboFax, cboEmail and cboStatus, built in SetupComboBoxes rather
    ''' than read from a table.
    ''' </summary>
    Dim marrFax As ArrayList
    Dim marrEmail As ArrayList
    Dim marrStatus As ArrayList

    ''' <summary>
    ''' One flag per eCTRL_ID value, set when the user has changed that input. The array has 32
    ''' slots (0 to 31); only 0 to 30 are used, matching m_CONTROLCOUNT.
    ''' </summary>
    Dim m_lCtrlsModified(31) As Boolean
    ''' <summary>
    ''' Number of flags in use; GetFilterCount walks indexes 0 to 30 and ClearControls resets the
    ''' same range.
    ''' </summary>
    Const m_CONTROLCOUNT As Integer = 31

    ''' <summary>
    ''' False while SetupComboBoxes binds the lists, so the SelectedIndexChanged events raised by
    ''' binding mark nothing as modified.
    ''' </summary>
    Dim m_bLoaded As Boolean

    ''' <summary>
    ''' Result of the last search. Being Shared, it is one table for all instances of this form, and
    ''' the FormClosing handler of any instance clears and disposes it.
    ''' </summary>
    Public Shared mdtSalesSourceCode As DataTable = New DataTable

#End Region

#Region " Local Defined Procedures "

    '***********************************************************************************************
    '* WINDOWS FORM GENERAL FUNCTIONS, SUBS, PROCEDURES, ROUTINES.
    '***********************************************************************************************

    Private Sub SetupComboBoxes()

        '*************************************
        '* BELROVAN COMBO BOX SETUP

        '-----------------------------------------------------------------
        'Source SOURCE
        '-----------------------------------------------------------------
        marrSource1 = BelroVan.Business.Utility.BuildComboArray("SalesSourceCode", "SourceCode", "SourceCodeID", "", "", "", "SourceCode", True)
        ' Index 0 of every list is the m_sMsg_All entry with ID 0. The handlers treat index 0 as
        ' no filter, and setupSourceView skips a group whose first box shows this text.
        marrSource1.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboSource1.DataSource = marrSource1
        cboSource1.DisplayMember = "Description"
        cboSource1.ValueMember = "ID"
        AddHandler cboSource1.KeyDown, AddressOf ComboKeyDown

        ' Built with the same call as marrSource1, so both lists hold the same items in the same
        ' order and cboSource1_SelectedIndexChanged can copy its index straight across.
        marrSource2 = BelroVan.Business.Utility.BuildComboArray("SalesSourceCode", "SourceCode", "SourceCodeID", "", "", "", "SourceCode", True)
        marrSource2.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboSource2.DataSource = marrSource2
        cboSource2.DisplayMember = "Description"
        cboSource2.ValueMember = "ID"
        AddHandler cboSource2.KeyDown, AddressOf ComboKeyDown

        '-----------------------------------------------------------------
        'Source CATEGORY
        '-----------------------------------------------------------------
        marrCategoryCode1 = BelroVan.Business.Utility.BuildComboArray("SalesSourceCategoryCode", "Description", "ID", "", "", "", "Description", True)
        marrCategoryCode1.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboCategory1.DataSource = marrCategoryCode1
        cboCategory1.DisplayMember = "Description"
        cboCategory1.ValueMember = "ID"
        AddHandler cboCategory1.KeyDown, AddressOf ComboKeyDown

        marrCategoryCode2 = BelroVan.Business.Utility.BuildComboArray("SalesSourceCategoryCode", "Description", "ID", "", "", "", "Description", True)
        marrCategoryCode2.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboCategory2.DataSource = marrCategoryCode2
        cboCategory2.DisplayMember = "Description"
        cboCategory2.ValueMember = "ID"
        AddHandler cboCategory2.KeyDown, AddressOf ComboKeyDown

        '-----------------------------------------------------------------
        'MARKET SEGMENT
        '-----------------------------------------------------------------
        marrMarketSegment1 = BelroVan.Business.Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "", "MarketSegment", True)
        marrMarketSegment1.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboMarketSeg1.DataSource = marrMarketSegment1
        cboMarketSeg1.DisplayMember = "Description"
        cboMarketSeg1.ValueMember = "ID"
        AddHandler cboMarketSeg1.KeyDown, AddressOf ComboKeyDown

        marrMarketSegment2 = BelroVan.Business.Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "", "MarketSegment", True)
        marrMarketSegment2.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboMarketSeg2.DataSource = marrMarketSegment2
        cboMarketSeg2.DisplayMember = "Description"
        cboMarketSeg2.ValueMember = "ID"
        AddHandler cboMarketSeg2.KeyDown, AddressOf ComboKeyDown

        '-----------------------------------------------------------------
        'REFERRAL CODE
        '-----------------------------------------------------------------
        marrReferral1 = BelroVan.Business.Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "", "ReferralCode", True)
        marrReferral1.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboReferral1.DataSource = marrReferral1
        cboReferral1.DisplayMember = "Description"
        cboReferral1.ValueMember = "ID"
        AddHandler cboReferral1.KeyDown, AddressOf ComboKeyDown

        marrReferral2 = BelroVan.Business.Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "", "ReferralCode", True)
        marrReferral2.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboReferral2.DataSource = marrReferral2
        cboReferral2.DisplayMember = "Description"
        cboReferral2.ValueMember = "ID"
        AddHandler cboReferral2.KeyDown, AddressOf ComboKeyDown

        '-----------------------------------------------------------------
        'DISCOUNT CODE
        '-----------------------------------------------------------------
        marrDiscountCode1 = BelroVan.Business.Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "DiscountCode", True)
        marrDiscountCode1.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboDiscount1.DataSource = marrDiscountCode1
        cboDiscount1.DisplayMember = "Description"
        cboDiscount1.ValueMember = "ID"
        AddHandler cboDiscount1.KeyDown, AddressOf ComboKeyDown

        marrDiscountCode2 = BelroVan.Business.Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "DiscountCode", True)
        marrDiscountCode2.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboDiscount2.DataSource = marrDiscountCode2
        cboDiscount2.DisplayMember = "Description"
        cboDiscount2.ValueMember = "ID"
        AddHandler cboDiscount2.KeyDown, AddressOf ComboKeyDown

        'Populate all Country combo boxes
        marrCountry1 = BelroVan.Business.Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)
        ' The country combos are also set by SelectedValue in ClearControls, in cboCountry1's
        ' handler and in the state Leave handlers, and those assignments match against the ID
        ' member set here.
        marrCountry1.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboCountry1.DataSource = marrCountry1
        cboCountry1.DisplayMember = "Description"
        cboCountry1.ValueMember = "ID"
        AddHandler cboCountry1.KeyDown, AddressOf ComboKeyDown

        marrCountry2 = BelroVan.Business.Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)
        marrCountry2.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboCountry2.DataSource = marrCountry2
        cboCountry2.DisplayMember = "Description"
        cboCountry2.ValueMember = "ID"
        AddHandler cboCountry2.KeyDown, AddressOf ComboKeyDown

        '-----------------------------------------------------------------
        'Fax
        '-----------------------------------------------------------------
        marrFax = New ArrayList
        ' Each Insert at 0 pushes the earlier entries down, so the final order is All (ID 0), NO
        ' (1), YES (2); marrEmail is built the same way.
        marrFax.Insert(0, New ComboArray(m_sMsg_YES, 2))
        marrFax.Insert(0, New ComboArray(m_sMsg_NO, 1))
        marrFax.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboFax.DataSource = marrFax
        cboFax.DisplayMember = "Description"
        cboFax.ValueMember = "ID"
        AddHandler cboFax.KeyDown, AddressOf ComboKeyDown

        '-----------------------------------------------------------------
        'Email
        '-----------------------------------------------------------------
        marrEmail = New ArrayList
        marrEmail.Insert(0, New ComboArray(m_sMsg_YES, 2))
        marrEmail.Insert(0, New ComboArray(m_sMsg_NO, 1))
        marrEmail.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboEmail.DataSource = marrEmail
        cboEmail.DisplayMember = "Description"
        cboEmail.ValueMember = "ID"
        AddHandler cboEmail.KeyDown, AddressOf ComboKeyDown

        '-----------------------------------------------------------------
        'Status
        '-----------------------------------------------------------------
        marrStatus = New ArrayList
        ' Ends as All (0), INACTIVE (1), ACTIVE (2). setupSourceView only looks at the text: it
        ' tests for ACTIVE and treats any other non-All text as inactive.
        marrStatus.Insert(0, New ComboArray(m_sMsg_ACTIVE, 2))
        marrStatus.Insert(0, New ComboArray(m_sMsg_INACTIVE, 1))
        marrStatus.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboStatus.DataSource = marrStatus
        cboStatus.DisplayMember = "Description"
        cboStatus.ValueMember = "ID"
        AddHandler cboStatus.KeyDown, AddressOf ComboKeyDown

    End Sub

    '***********************************************************************************************
    '* DO SOMETHING TO GET RECORDSET SIZE
    '***********************************************************************************************

    Private Function GetFilterCount() As Integer

        ' Counts how many filter groups the user has started, one per group, so setupSourceView
        ' knows whether to ask for AND or OR joining.
        Dim iRecCount As Integer = 0
        Dim iFilterCount As Integer = 0

        While iRecCount < m_CONTROLCOUNT

            If m_lCtrlsModified(iRecCount) Then

                ' For paired groups only the first box's flag counts, and those sit at odd
                ' indexes. Index 0 (cboStatus), cboEmail and cboFax have no partner and count on
                ' their own. Example: flags set at 0, 5 and 6 (status, source start, source end)
                ' give 1 + 1 + 0 = 2. A group whose second flag alone is set adds nothing.
                If (iRecCount <> 0 And iRecCount <> eCTRL_ID.cboEmail And iRecCount <> eCTRL_ID.cboFax) Then
                    ' With Option Strict off, the Integer remainder is converted to Boolean: a
                    ' remainder of 1 is True for odd indexes, and 0 is False for even ones.
                    If (iRecCount Mod 2) Then
                        iFilterCount = iFilterCount + 1
                    End If
                Else
                    iFilterCount = iFilterCount + 1
                End If

            End If

            iRecCount = iRecCount + 1

        End While

        GetFilterCount = iFilterCount

    End Function

    ''' <summary>
    ''' Doubles each single quote so typed text stays inside the quoted SQL literal it is placed in;
    ''' for example, O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    '***********************************************************************************************
    '* DO SOMETHING TO SEE IF MATRIX FORM WAS CALLED ALLOWING FILTER
    '***********************************************************************************************

    Private Sub setupSourceView()

        Dim lstrWhere As String

        Dim lstrConnector As String

        ' The WHERE text is built piece by piece. lstrConnector starts empty so the first clause
        ' has no leading joiner, and after each clause it becomes " AND " or " OR " for the next
        ' one.
        lstrWhere = ""
        lstrConnector = ""

        ' Raises validation on the control being left, so a value the user is still editing is
        ' committed before the Text properties below are read.
        Me.Validate()

        'MATCH ALL VALUES
        Dim lfrm1orAll As frmFilter1orAll
        Dim lbAll As Boolean = True

        ' The match-all or match-any question only matters with two or more groups; with zero or
        ' one group, lbAll stays True. Cancelling the dialog leaves the sub before any query runs.
        If Me.GetFilterCount() > 1 Then
            lfrm1orAll = New frmFilter1orAll
            If lfrm1orAll.ShowDialog() = DialogResult.OK Then
                ' m_bAll is read from frmFilter1orAll after OK, and the dialog is disposed on both
                ' paths.
                lbAll = lfrm1orAll.m_bAll
                lfrm1orAll.Dispose()
            Else
                lfrm1orAll.Dispose()
                Exit Sub
            End If
        Else
            lbAll = True
        End If

        'SOURCE SELECTED
        If (m_lCtrlsModified(eCTRL_ID.cboSource1) Or m_lCtrlsModified(eCTRL_ID.cboSource2)) Then
            ' Each text group follows the same rules. It is skipped if the first box reads All. It
            ' becomes an equality test when the second box is empty or equal to the first, and
            ' otherwise a BETWEEN on the two texts. The displayed text, not the combo's ID, goes
            ' into the SQL. Example with lbAll True: source A alone, then categories B to D, gives
            ' SourceCode = 'A' AND (Code BETWEEN 'B' AND 'D').
            If Not (Trim(cboSource1.Text) = m_sMsg_All) Then
                If ((Trim(cboSource2.Text) = "") Or (Trim(cboSource1.Text) = Trim(cboSource2.Text))) Then

                    lstrWhere = lstrWhere & lstrConnector & "SourceCode = '" & SqlText(Trim(cboSource1.Text)) & "'"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                Else

                    lstrWhere = lstrWhere & lstrConnector & "(SourceCode BETWEEN '" & SqlText(Trim(cboSource1.Text)) & "' AND '" & SqlText(Trim(cboSource2.Text)) & "')"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                End If
            End If
        End If

        'CATEGORY CODE
        If (m_lCtrlsModified(eCTRL_ID.cboCategory1) Or m_lCtrlsModified(eCTRL_ID.cboCategory2)) Then
            ' Category texts are matched against the view's Code column, while the list itself was
            ' built from the Description field.
            If Not (Trim(cboCategory1.Text) = m_sMsg_All) Then
                If ((Trim(cboCategory2.Text) = "") Or (Trim(cboCategory1.Text) = Trim(cboCategory2.Text))) Then

                    lstrWhere = lstrWhere & lstrConnector & "Code = '" & SqlText(Trim(cboCategory1.Text)) & "'"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                Else

                    lstrWhere = lstrWhere & lstrConnector & "(Code BETWEEN '" & SqlText(Trim(cboCategory1.Text)) & "' AND '" & SqlText(Trim(cboCategory2.Text)) & "')"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                End If
            End If
        End If

        'MARKET SEGMENT
        If (m_lCtrlsModified(eCTRL_ID.cboMarketSeg1) Or m_lCtrlsModified(eCTRL_ID.cboMarketSeg2)) Then
            If Not (Trim(cboMarketSeg1.Text) = m_sMsg_All) Then
                If ((Trim(cboMarketSeg2.Text) = "") Or (Trim(cboMarketSeg1.Text) = Trim(cboMarketSeg2.Text))) Then

                    lstrWhere = lstrWhere & lstrConnector & "MarketSegment = '" & SqlText(Trim(cboMarketSeg1.Text)) & "'"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                Else

                    lstrWhere = lstrWhere & lstrConnector & "(MarketSegment BETWEEN '" & SqlText(Trim(cboMarketSeg1.Text)) & "' AND '" & SqlText(Trim(cboMarketSeg2.Text)) & "')"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                End If
            End If
        End If

        'REFERRAL CODE
        If (m_lCtrlsModified(eCTRL_ID.cboReferral1) Or m_lCtrlsModified(eCTRL_ID.cboReferral2)) Then
            If Not (Trim(cboReferral1.Text) = m_sMsg_All) Then
                If ((Trim(cboReferral2.Text) = "") Or (Trim(cboReferral1.Text) = Trim(cboReferral2.Text))) Then

                    lstrWhere = lstrWhere & lstrConnector & "ReferralCode = '" & SqlText(Trim(cboReferral1.Text)) & "'"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                Else

                    lstrWhere = lstrWhere & lstrConnector & "(ReferralCode BETWEEN '" & SqlText(Trim(cboReferral1.Text)) & "' AND '" & SqlText(Trim(cboReferral2.Text)) & "')"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                End If
            End If
        End If

        'DISCOUNT CODE
        If (m_lCtrlsModified(eCTRL_ID.cboDiscount1) Or m_lCtrlsModified(eCTRL_ID.cboDiscount2)) Then
            If Not (Trim(cboDiscount1.Text) = m_sMsg_All) Then
                If ((Trim(cboDiscount2.Text) = "") Or (Trim(cboDiscount1.Text) = Trim(cboDiscount2.Text))) Then

                    lstrWhere = lstrWhere & lstrConnector & "DiscountCode = '" & SqlText(Trim(cboDiscount1.Text)) & "'"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                Else

                    lstrWhere = lstrWhere & lstrConnector & "(DiscountCode BETWEEN '" & SqlText(Trim(cboDiscount1.Text)) & "' AND '" & SqlText(Trim(cboDiscount2.Text)) & "')"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If
                End If
            End If
        End If

        'ZIP CODES
        If (m_lCtrlsModified(eCTRL_ID.txtZipCodes1) Or m_lCtrlsModified(eCTRL_ID.txtZipCodes2)) Then
            ' Zip codes come from free text boxes, so this check only skips the group if the user
            ' typed the word All, in any letter case given Option Compare Text.
            If Not (Trim(txtZipCodes1.Text) = m_sMsg_All) Then
                If ((Trim(txtZipCodes2.Text) = "") Or (Trim(txtZipCodes1.Text) = Trim(txtZipCodes2.Text))) Then

                    lstrWhere = lstrWhere & lstrConnector & "Zip = '" & SqlText(Trim(txtZipCodes1.Text)) & "'"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                Else

                    lstrWhere = lstrWhere & lstrConnector & "(Zip BETWEEN '" & SqlText(Trim(txtZipCodes1.Text)) & "' AND '" & SqlText(Trim(txtZipCodes2.Text)) & "')"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                End If
            End If
        End If

        'STATE
        If (m_lCtrlsModified(eCTRL_ID.txtState1) Or m_lCtrlsModified(eCTRL_ID.txtState2)) Then
            ' State reads txtState as the start and txtState1 as the end. The flags checked just
            ' above are eCTRL_ID.txtState1 and txtState2 (indexes 1 and 2), which those two boxes
            ' set.
            If Not (Trim(txtState.Text) = m_sMsg_All) Then
                If ((Trim(txtState1.Text) = "") Or (Trim(txtState.Text) = Trim(txtState1.Text))) Then

                    lstrWhere = lstrWhere & lstrConnector & "State = '" & SqlText(Trim(txtState.Text)) & "'"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                Else

                    lstrWhere = lstrWhere & lstrConnector & "(State BETWEEN '" & SqlText(Trim(txtState.Text)) & "' AND '" & SqlText(Trim(txtState1.Text)) & "')"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                End If
            End If
        End If

        'COUNTRY CODE
        If (m_lCtrlsModified(eCTRL_ID.cboCountry1) Or m_lCtrlsModified(eCTRL_ID.cboCountry2)) Then
            ' Country clauses compare CountryName with the country name shown in the combo.
            If Not (Trim(cboCountry1.Text) = m_sMsg_All) Then
                If ((Trim(cboCountry2.Text) = "") Or (Trim(cboCountry1.Text) = Trim(cboCountry2.Text))) Then

                    lstrWhere = lstrWhere & lstrConnector & "CountryName = '" & SqlText(Trim(cboCountry1.Text)) & "'"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                Else

                    lstrWhere = lstrWhere & lstrConnector & "(CountryName BETWEEN '" & SqlText(Trim(cboCountry1.Text)) & "' AND '" & SqlText(Trim(cboCountry2.Text)) & "')"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                End If
            End If
        End If

        'SOURCE (Company) STATUS
        If (m_lCtrlsModified(eCTRL_ID.cboStatus)) Then
            ' Status has no range: ACTIVE gives Status = 1, and INACTIVE gives Not Status = 1.
            If Not (Trim(cboStatus.Text) = m_sMsg_All) Then
                If (cboStatus.Text = m_sMsg_ACTIVE) Then
                    lstrWhere = lstrWhere & lstrConnector & "Status = 1"
                Else
                    lstrWhere = lstrWhere & lstrConnector & "Not Status = 1"
                End If
                If lbAll Then
                    lstrConnector = " AND "
                Else
                    lstrConnector = " OR "
                End If
            End If
        End If

        'RESERVE/ARRIVAL DATE
        If (m_lCtrlsModified(eCTRL_ID.txtResArrival1) Or m_lCtrlsModified(eCTRL_ID.txtResArrival2)) Then
            ' Checks the date group before building any of its SQL. If the start is filled but not
            ' a date, or the end is filled but not a date, the user sees the general
            ' can-not-retrieve message and nothing is queried.
            If Trim(txtResArrival1.Text) <> "" AndAlso (Not IsDate(Trim(txtResArrival1.Text)) OrElse (Trim(txtResArrival2.Text) <> "" AndAlso Not IsDate(Trim(txtResArrival2.Text)))) Then
                MsgBox(m_sMsg_Can_not_retrieve_data, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            ' An empty start skips the whole group, even when an end date is filled.
            If Not (Trim(txtResArrival1.Text) = "") Then
                If ((Trim(txtResArrival2.Text) = "") Or (Trim(txtResArrival1.Text) = Trim(txtResArrival2.Text))) Then

                    ' Arrival uses an exact match on the VM_Date.ToSql text for a single day, and
                    ' an inclusive BETWEEN for a range.
                    lstrWhere = lstrWhere & lstrConnector & "ArrivalDate = '" & Globals.VM_Date.ToSql(CDate(Trim(txtResArrival1.Text))) & "'"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                Else

                    lstrWhere = lstrWhere & lstrConnector & "(ArrivalDate BETWEEN '" & Globals.VM_Date.ToSql(CDate(Trim(txtResArrival1.Text))) & "' and '" & Globals.VM_Date.ToSql(CDate(Trim(txtResArrival2.Text))) & "')"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                End If
            End If
        End If

        'RESERVE/MADE DATE
        If (m_lCtrlsModified(eCTRL_ID.txtResMade1) Or m_lCtrlsModified(eCTRL_ID.txtResMade2)) Then
            If Trim(txtResMade1.Text) <> "" AndAlso (Not IsDate(Trim(txtResMade1.Text)) OrElse (Trim(txtResMade2.Text) <> "" AndAlso Not IsDate(Trim(txtResMade2.Text)))) Then
                MsgBox(m_sMsg_Can_not_retrieve_data, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            If Not (Trim(txtResMade1.Text) = "") Then
                If ((Trim(txtResMade2.Text) = "") Or (Trim(txtResMade1.Text) = Trim(txtResMade2.Text))) Then

                    ' DateMade is widened to the whole day by appending 00:00:00 and 23:59:59 to
                    ' the formatted date, so a single date matches any time on that day. The range
                    ' form below does the same to its first and last days.
                    lstrWhere = lstrWhere & lstrConnector & "( DateMade BETWEEN '" & Globals.VM_Date.ToSql(CDate(Trim(txtResMade1.Text))) & " 00:00:00' AND '" & Globals.VM_Date.ToSql(CDate(Trim(txtResMade1.Text))) & " 23:59:59' )"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                Else

                    lstrWhere = lstrWhere & lstrConnector & "(DateMade BETWEEN '" & Globals.VM_Date.ToSql(CDate(Trim(txtResMade1.Text))) & " 00:00:00' AND '" & Globals.VM_Date.ToSql(CDate(Trim(txtResMade2.Text))) & " 23:59:59')"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                End If
            End If
        End If

        'FAX
        If (m_lCtrlsModified(eCTRL_ID.cboFax)) Then
            If Not Trim(cboFax.Text) = m_sMsg_All Then
                If (cboFax.Text = m_sMsg_YES) Then
                    ' YES means the last four characters of fax, with trailing spaces trimmed,
                    ' pass SQL Server's ISNUMERIC. NO matches a null fax or any value failing that
                    ' test, so the two choices between them cover every row.
                    lstrWhere = lstrWhere & lstrConnector & "( ISNUMERIC(RTRIM(RIGHT(fax,4))) = 1 )"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If
                Else
                    lstrWhere = lstrWhere & lstrConnector & "( fax IS NULL or ISNUMERIC(RTRIM(RIGHT(fax,4))) <> 1 )"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If
                End If
            End If
        End If

        'EMAIL
        If (m_lCtrlsModified(eCTRL_ID.cboEmail)) Then
            If Not Trim(cboEmail.Text) = m_sMsg_All Then
                If (cboEmail.Text = m_sMsg_YES) Then
                    ' YES needs an email with at least one non-space character. NO matches null or
                    ' blank, which covers every other row.
                    lstrWhere = lstrWhere & lstrConnector & "( email is not null and len(Rtrim(email)) > 0 )"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If
                Else
                    lstrWhere = lstrWhere & lstrConnector & "( email is null or Len(Rtrim(email)) = 0 )"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If
                End If
            End If
        End If

        'YTD REVENUE
        If (m_lCtrlsModified(eCTRL_ID.txtYTDRev1) Or m_lCtrlsModified(eCTRL_ID.txtYTDRev2)) Then
            ' Numeric groups test the first box's Text for empty but write the control's Value,
            ' converted with ToString, into the SQL unquoted. One value gives an equality test;
            ' two values give an inclusive range, e.g. 500 and 1000 give ( Rev >= 500 AND Rev <=
            ' 1000).
            If Not (txtYTDRev1.Text = "") Then
                If (txtYTDRev2.Text = "") Then

                    lstrWhere = lstrWhere & lstrConnector & "Rev = " & txtYTDRev1.Value.ToString
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                Else

                    lstrWhere = lstrWhere & lstrConnector & "( Rev >= " & txtYTDRev1.Value.ToString & " AND Rev <= " & txtYTDRev2.Value.ToString & ")"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                End If
            End If
        End If

        'YTD NIGHTS
        If (m_lCtrlsModified(eCTRL_ID.txtYTDNights1) Or m_lCtrlsModified(eCTRL_ID.txtYTDNights2)) Then
            If Not (txtYTDNights1.Text = "") Then
                If (txtYTDNights2.Text = "") Then

                    lstrWhere = lstrWhere & lstrConnector & "Nights = " & txtYTDNights1.Value.ToString
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                Else

                    lstrWhere = lstrWhere & lstrConnector & "( Nights >= " & txtYTDNights1.Value.ToString & " AND Nights <= " & txtYTDNights2.Value.ToString & ")"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                End If
            End If
        End If

        'OVERALL REVENUE
        If (m_lCtrlsModified(eCTRL_ID.txtOverRev1) Or m_lCtrlsModified(eCTRL_ID.txtOverRev2)) Then
            If Not (txtOverRev1.Text = "") Then
                If (txtOverRev2.Text = "") Then

                    lstrWhere = lstrWhere & lstrConnector & "TotalRev = " & txtOverRev1.Value.ToString
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                Else

                    lstrWhere = lstrWhere & lstrConnector & "( TotalRev >= " & txtOverRev1.Value.ToString & " AND TotalRev <= " & txtOverRev2.Value.ToString & ")"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                End If
            End If
        End If

        'OVERALL NIGHTS
        If (m_lCtrlsModified(eCTRL_ID.txtOverNights1) Or m_lCtrlsModified(eCTRL_ID.txtOverNights2)) Then
            ' This group trims the text before testing for empty, unlike the three numeric groups
            ' above.
            If Not (Trim(txtOverNights1.Text) = "") Then
                If (Trim(txtOverNights2.Text) = "") Then

                    lstrWhere = lstrWhere & lstrConnector & "TotalNights = " & txtOverNights1.Value.ToString
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                Else

                    lstrWhere = lstrWhere & lstrConnector & "( TotalNights >= " & txtOverNights1.Value.ToString & " AND TotalNights <= " & txtOverNights2.Value.ToString & ")"
                    If lbAll Then
                        lstrConnector = " AND "
                    Else
                        lstrConnector = " OR "
                    End If

                End If
            End If
        End If

        ' The prefix is added only when at least one clause was built, so with no filters an empty
        ' string goes to vw_VM_SAMSource.
        If Not (lstrWhere = "") Then
            lstrWhere = "Where " & lstrWhere
        End If

        Try

            ' Any exception from this count query is caught below like a failure of the view
            ' query, so it also stops the search.
            GetSourceRecordCount()
            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' Replaces the Shared table with the rows the view returns for lstrWhere.
            mdtSalesSourceCode = DataGlobals.Views.vw_VM_SAMSource(lstrWhere)

        Catch ex As Exception
            'HANDLE ERROR
            Windows.Forms.Cursor.Current = Cursors.Arrow
            ' The arrow cursor is restored first; ExceptionHandler.Message is the message text and
            ' the can-not-retrieve string is the box title.
            MsgBox(ExceptionHandler.Message, , m_sMsg_Can_not_retrieve_data)
            Exit Sub
        End Try

        ' A search with no matching rows opens no window and shows an information message instead.
        If mdtSalesSourceCode.Rows.Count > 0 Then

            ' Hands the result table and the WHERE text to a new list window, shown as an MDI
            ' child of this form's parent. Setting Dock to Fill after Show sizes it to the
            ' parent's client area, overriding the Top and Left values set just before.
            frmNewMDI = New frmSAMMarSouLis
            CType(frmNewMDI, frmSAMMarSouLis).ReportTable = mdtSalesSourceCode
            CType(frmNewMDI, frmSAMMarSouLis).Filter = lstrWhere
            Windows.Forms.Cursor.Current = Cursors.Arrow
            With frmNewMDI
                .MdiParent = Me.ParentForm
                .Top = 1000
                .Left = 1000
                .Show()
                .Dock = DockStyle.Fill
                .BringToFront()
            End With

        Else
            MsgBox(m_sMsg_No_sources_match_your_search_criteria, MsgBoxStyle.Information)
        End If

    End Sub

    ''' <summary>
    ''' Returns the total row count of SalesSourceTotal, read from the first column of the first row
    ''' of the first table that ExecSQLReturnDS returns.
    ''' </summary>
    Private Function GetSourceRecordCount() As Integer

        Dim lintCount As Integer = 0
        Dim lstrSql As String = ""

        lstrSql = "SELECT COUNT(*) FROM SalesSourceTotal"

        lintCount = CInt(Globals.SQLServer.ExecSQLReturnDS(lstrSql, "SalesSourceTotal").Tables(0).Rows(0).Item(0))

        Return lintCount

    End Function

    '***********************************************************************************************
    '* WINDOWS FORM CONTROL EVENTS
    '***********************************************************************************************

    Private Sub pbProcess_Click(ByVal sender As System.Object, e As System.EventArgs) Handles pbProcess.Click

        ' Everything the search does happens in setupSourceView: validation, the AND/OR prompt,
        ' the query and opening the results.
        setupSourceView()

    End Sub

    ''' <summary>
    ''' The four calendar buttons share Cal1 and mark which box it serves by its Top value: 100 is
    ''' arrival start, 101 arrival end, 130 made start and 129 made end. Cal1_DateChanged switches
    ''' on Top, so moving the calendar in any of these handlers means changing its Select Case to
    ''' match.
    ''' </summary>
    Private Sub pbArrivalStart_Click(sender As System.Object, e As System.EventArgs) Handles pbArrivalStart.Click

        Try

            Cal1.Top = 100
            Cal1.Left = 488
            ' Each opening starts the calendar at BelroVan.Business.Utility.AccountingTimeStamp,
            ' not at the date already in the box.
            Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp)
            ' Toggling means a second click on the same button hides the calendar again. Any
            ' exception in this block is caught and ignored.
            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then Cal1.BringToFront()

        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' Same as pbArrivalStart_Click but at Top 130, which Cal1_DateChanged routes to txtResMade1.
    ''' </summary>
    Private Sub pbMadeStart_Click(sender As System.Object, e As System.EventArgs) Handles pbMadeStart.Click

        Try

            Cal1.Top = 130
            Cal1.Left = 488
            Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp)
            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then Cal1.BringToFront()

        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' Top 101 rather than 100 is what tells Cal1_DateChanged to fill the arrival end box.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(sender As System.Object, e As System.EventArgs) Handles pbArrivalEnd.Click

        Try

            Cal1.Top = 101
            Cal1.Left = 614
            Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp)
            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then Cal1.BringToFront()

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Top 129 routes the chosen date to txtResMade2.
    ''' </summary>
    Private Sub pbMadeEnd_Click(sender As System.Object, e As System.EventArgs) Handles pbMadeEnd.Click

        Try

            Cal1.Top = 129
            Cal1.Left = 614
            Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp)
            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then Cal1.BringToFront()

        Catch ex As Exception

        End Try


    End Sub


    ''' <summary>
    ''' Runs on DateSelected. A start date also enables the matching end box and end calendar
    ''' button, which DisableControls turns off, and sets the flag setupSourceView checks. An end
    ''' date only fills its box and sets its own flag.
    ''' </summary>
    Private Sub Cal1_DateChanged(sender As System.Object, e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected

        Try
            Select Case Cal1.Top
                Case 100
                    ' ToShortDateString writes the date in the current culture's short format, and
                    ' setupSourceView later reads it back through IsDate and CDate.
                    txtResArrival1.Text = e.Start.ToShortDateString
                    txtResArrival2.Enabled = True
                    pbArrivalEnd.Enabled = True
                    m_lCtrlsModified(eCTRL_ID.txtResArrival1) = True
                Case 101
                    txtResArrival2.Text = e.Start.ToShortDateString
                    m_lCtrlsModified(eCTRL_ID.txtResArrival2) = True

                Case 130
                    txtResMade1.Text = e.Start.ToShortDateString
                    txtResMade2.Enabled = True
                    pbMadeEnd.Enabled = True
                    m_lCtrlsModified(eCTRL_ID.txtResMade1) = True
                Case 129
                    txtResMade2.Text = e.Start.ToShortDateString
                    m_lCtrlsModified(eCTRL_ID.txtResMade2) = True

            End Select

        Catch ex As Exception

        Finally
            ' The calendar is hidden whatever its Top was, even if no Case matched or an exception
            ' occurred.
            Cal1.Visible = False
        End Try


    End Sub


    ''' <summary>
    ''' Hovering swaps between the translated images pbProcess_B and pbProcess_G from the
    ''' frmSAM_pics set; the cancel button does the same below.
    ''' </summary>
    Private Sub pbProcess_MouseEnter(ByVal sender As Object, e As System.EventArgs) Handles pbProcess.MouseEnter
        pbProcess.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbProcess_B")
    End Sub

    Private Sub pbProcess_MouseLeave(ByVal sender As Object, e As System.EventArgs) Handles pbProcess.MouseLeave
        pbProcess.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbProcess_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    ''' <summary>
    ''' Only a choice other than All sets the flag. Going back to All leaves it set, and
    ''' setupSourceView then skips the status clause because the text reads All.
    ''' </summary>
    Private Sub cboStatus_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboStatus.SelectedIndexChanged
        If m_bLoaded Then
            If cboStatus.SelectedIndex > 0 Then
                m_lCtrlsModified(eCTRL_ID.cboStatus) = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Picking a country enables cboCountry2 and copies the same index to it. The copy raises
    ''' cboCountry2_SelectedIndexChanged, which sets the end flag too, so a fresh pick starts as a
    ''' single-country match.
    ''' </summary>
    Private Sub cboCountry1_SelectedIndexChanged(ByVal sender As System.Object, e As System.EventArgs) Handles cboCountry1.SelectedIndexChanged
        If m_bLoaded Then
            If cboCountry1.SelectedIndex <> 0 Then
                m_lCtrlsModified(eCTRL_ID.cboCountry1) = True
                cboCountry2.Enabled = True
                cboCountry2.SelectedIndex = cboCountry1.SelectedIndex
            Else
                m_lCtrlsModified(eCTRL_ID.cboCountry1) = False
                ' Going back to All sets cboCountry2 to the Country value in the first row of
                ' GetPropertyInfo's first table, or to -1 when that value is DBNull.
                ' GetPropertyInfo is called once for the test and once more for the value.
                cboCountry2.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country") Is DBNull.Value, -1, Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country"))
                cboCountry2.Enabled = False
                ' Cleared after the SelectedValue assignment, which can raise
                ' cboCountry2_SelectedIndexChanged and set this flag; clearing it before the
                ' assignment would leave the flag set.
                m_lCtrlsModified(eCTRL_ID.cboCountry2) = False
            End If
        End If
    End Sub


    Private Sub cboCountry2_SelectedIndexChanged(ByVal sender As System.Object, e As System.EventArgs) Handles cboCountry2.SelectedIndexChanged
        If m_bLoaded Then
            If cboCountry2.SelectedIndex > 0 Then
                m_lCtrlsModified(eCTRL_ID.cboCountry2) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' When the start state box loses focus with text in it, this enables txtState1 and picks a
    ''' value for cboCountry2. It chooses 31 if txtZipCodes2 holds seven characters that
    ''' IsValidCanadianZip accepts, or if IsValidCanadianState accepts the state. Otherwise it
    ''' chooses 1, but only when no positive value is selected yet. Each assignment can raise
    ''' cboCountry2_SelectedIndexChanged and set its flag.
    ''' </summary>
    Private Sub txtState_Leave(ByVal sender As Object, e As System.EventArgs) Handles txtState.Leave
        If m_bLoaded Then
            If (Trim(txtState.Text) = "") Then
                txtState1.Enabled = False
            Else
                txtState1.Enabled = True
                ' The zip test reads the end zip box, txtZipCodes2, not txtZipCodes1.
                If txtZipCodes2.Text.Length = 7 Then
                    If IsValidCanadianZip(txtZipCodes2.Text) Then
                        cboCountry2.SelectedValue = 31
                        Exit Sub
                    End If
                End If
                If IsValidCanadianState(txtState.Text) Then
                    cboCountry2.SelectedValue = 31
                    Exit Sub
                End If
                ' SelectedValue is an Object, so with Option Strict off this is a late-bound
                ' numeric comparison; both an unset value and -1 lead to 1 being chosen.
                If cboCountry2.SelectedValue <= 0 Then
                    cboCountry2.SelectedValue = 1
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Makes the same country choice as txtState_Leave, for the end state box; an empty box changes
    ''' nothing.
    ''' </summary>
    Private Sub txtState1_Leave(ByVal sender As Object, e As System.EventArgs) Handles txtState1.Leave
        If m_bLoaded Then
            If (Trim(txtState1.Text) <> "") Then
                If txtZipCodes2.Text.Length = 7 Then
                    If IsValidCanadianZip(txtZipCodes2.Text) Then
                        cboCountry2.SelectedValue = 31
                        Exit Sub
                    End If
                End If
                If IsValidCanadianState(txtState1.Text) Then
                    cboCountry2.SelectedValue = 31
                    Exit Sub
                End If
                If cboCountry2.SelectedValue <= 0 Then
                    cboCountry2.SelectedValue = 1
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Choosing a source other than All sets flag 5 (cboSource1), enables cboSource2 and copies the
    ''' index across; through cboSource2_SelectedIndexChanged, that copy also sets flag 6. Choosing
    ''' All clears both flags, resets cboSource2 to All and disables it. The category, market
    ''' segment, referral and discount pairs below follow the same pattern with their own indexes.
    ''' </summary>
    Private Sub cboSource1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboSource1.SelectedIndexChanged
        If m_bLoaded Then
            If cboSource1.SelectedIndex <> 0 Then
                m_lCtrlsModified(5) = True
                cboSource2.Enabled = True
                cboSource2.SelectedIndex = cboSource1.SelectedIndex
            Else
                m_lCtrlsModified(5) = False
                cboSource2.SelectedIndex = 0
                ' Resetting cboSource2 to index 0 does not set flag 6 through its handler, which
                ' only acts on indexes above 0; the explicit False clears any earlier value.
                m_lCtrlsModified(6) = False
                cboSource2.Enabled = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' Sets flag 6 only for an index above 0, so the flag is cleared only through cboSource1's All
    ''' branch or ClearControls.
    ''' </summary>
    Private Sub cboSource2_SelectedIndexChanged(ByVal sender As Object, e As System.EventArgs) Handles cboSource2.SelectedIndexChanged
        If m_bLoaded Then
            If cboSource2.SelectedIndex > 0 Then
                m_lCtrlsModified(6) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses flags 9 and 10, for cboCategory1 and cboCategory2.
    ''' </summary>
    Private Sub cboCategory1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboCategory1.SelectedIndexChanged
        If m_bLoaded Then
            If cboCategory1.SelectedIndex <> 0 Then
                m_lCtrlsModified(9) = True
                cboCategory2.Enabled = True
                cboCategory2.SelectedIndex = cboCategory1.SelectedIndex
            Else
                m_lCtrlsModified(9) = False
                cboCategory2.SelectedIndex = 0
                m_lCtrlsModified(10) = False
                cboCategory2.Enabled = False
            End If
        End If
    End Sub


    Private Sub cboCategory2_SelectedIndexChanged(ByVal sender As Object, e As System.EventArgs) Handles cboCategory2.SelectedIndexChanged
        If m_bLoaded Then
            If cboCategory2.SelectedIndex > 0 Then
                m_lCtrlsModified(10) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses flags 11 and 12, for cboMarketSeg1 and cboMarketSeg2.
    ''' </summary>
    Private Sub cboMarketSeg1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboMarketSeg1.SelectedIndexChanged
        If m_bLoaded Then
            If cboMarketSeg1.SelectedIndex <> 0 Then
                m_lCtrlsModified(11) = True
                cboMarketSeg2.Enabled = True
                cboMarketSeg2.SelectedIndex = cboMarketSeg1.SelectedIndex
            Else
                m_lCtrlsModified(11) = False
                cboMarketSeg2.SelectedIndex = 0
                m_lCtrlsModified(12) = False
                cboMarketSeg2.Enabled = False
            End If
        End If
    End Sub


    Private Sub cboMarketSeg2_SelectedIndexChanged(ByVal sender As Object, e As System.EventArgs) Handles cboMarketSeg2.SelectedIndexChanged
        If m_bLoaded Then
            If cboMarketSeg2.SelectedIndex > 0 Then
                m_lCtrlsModified(12) = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Uses flags 13 and 14, for cboReferral1 and cboReferral2.
    ''' </summary>
    Private Sub cboReferral1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboReferral1.SelectedIndexChanged
        If m_bLoaded Then
            If cboReferral1.SelectedIndex <> 0 Then
                m_lCtrlsModified(13) = True
                cboReferral2.Enabled = True
                cboReferral2.SelectedIndex = cboReferral1.SelectedIndex
            Else
                m_lCtrlsModified(13) = False
                cboReferral2.SelectedIndex = 0
                m_lCtrlsModified(14) = False
                cboReferral2.Enabled = False
            End If
        End If
    End Sub


    Private Sub cboReferral2_SelectedIndexChanged(ByVal sender As Object, e As System.EventArgs) Handles cboReferral2.SelectedIndexChanged
        If m_bLoaded Then
            If cboReferral2.SelectedIndex > 0 Then
                m_lCtrlsModified(14) = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Uses flags 7 and 8, for cboDiscount1 and cboDiscount2.
    ''' </summary>
    Private Sub cboDiscount1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboDiscount1.SelectedIndexChanged
        If m_bLoaded Then
            If cboDiscount1.SelectedIndex <> 0 Then
                m_lCtrlsModified(7) = True
                cboDiscount2.Enabled = True
                cboDiscount2.SelectedIndex = cboDiscount1.SelectedIndex
            Else
                m_lCtrlsModified(7) = False
                cboDiscount2.SelectedIndex = 0
                m_lCtrlsModified(8) = False
                cboDiscount2.Enabled = False
            End If
        End If
    End Sub


    Private Sub cboDiscount2_SelectedIndexChanged(ByVal sender As Object, e As System.EventArgs) Handles cboDiscount2.SelectedIndexChanged
        If m_bLoaded Then
            If cboDiscount2.SelectedIndex > 0 Then
                m_lCtrlsModified(8) = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Unlike the pairs, Email and Fax clear their flags (15 and 16) again when All is chosen, so
    ''' GetFilterCount stops counting them.
    ''' </summary>
    Private Sub cboEmail_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboEmail.SelectedIndexChanged
        If m_bLoaded Then
            If (cboEmail.Text <> m_sMsg_All) Then
                m_lCtrlsModified(15) = True
            Else
                m_lCtrlsModified(15) = False
            End If
        End If
    End Sub


    Private Sub cboFax_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboFax.SelectedIndexChanged
        If m_bLoaded Then
            If (cboFax.Text <> m_sMsg_All) Then
                m_lCtrlsModified(16) = True
            Else
                m_lCtrlsModified(16) = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only keys that IsModKey accepts count as edits. Typing into a non-empty start box sets flag
    ''' 19 and enables the end box. Emptying the box keeps the flag, and setupSourceView then skips
    ''' the group because the text is empty. The KeyUp handlers below work the same way with their
    ''' own indexes.
    ''' </summary>
    Private Sub txtResArrival1_KeyUp(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtResArrival1.KeyUp
        If IsModKey(e) Then
            If (Trim(txtResArrival1.Text) <> "") Then
                m_lCtrlsModified(19) = True
                txtResArrival2.Enabled = True
            End If
        End If
    End Sub


    Private Sub txtResArrival2_KeyUp(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtResArrival2.KeyUp
        If IsModKey(e) Then
            If (Trim(txtResArrival2.Text) <> "") Then
                m_lCtrlsModified(20) = True
            End If
        End If
    End Sub

    Private Sub txtResMade1_KeyUp(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtResMade1.KeyUp
        If IsModKey(e) Then
            If (Trim(txtResMade1.Text) <> "") Then
                m_lCtrlsModified(21) = True
                txtResMade2.Enabled = True
            End If
        End If
    End Sub


    Private Sub txtResMade2_KeyUp(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtResMade2.KeyUp
        If IsModKey(e) Then
            If (Trim(txtResMade2.Text) <> "") Then
                m_lCtrlsModified(22) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses flags 27 and 28, for txtOverNights1 and txtOverNights2.
    ''' </summary>
    Private Sub txtOverNights1_KeyUp(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtOverNights1.KeyUp

        If IsModKey(e) Then
            If (Trim(txtOverNights1.Text) <> "") Then
                m_lCtrlsModified(27) = True
                txtOverNights2.Enabled = True
            End If
        End If
    End Sub


    Private Sub txtOverNights2_KeyUp(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtOverNights2.KeyUp
        If IsModKey(e) Then
            If (Trim(txtOverNights2.Text) <> "") Then
                m_lCtrlsModified(28) = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Uses flags 23 and 24, for txtOverRev1 and txtOverRev2.
    ''' </summary>
    Private Sub txtOverRev1_KeyUp(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtOverRev1.KeyUp
        If IsModKey(e) Then
            If (Trim(txtOverRev1.Text) <> "") Then
                m_lCtrlsModified(23) = True
                txtOverRev2.Enabled = True
            End If
        End If
    End Sub


    Private Sub txtOverRev2_KeyUp(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtOverRev2.KeyUp
        If IsModKey(e) Then
            If (Trim(txtOverRev2.Text) <> "") Then
                m_lCtrlsModified(24) = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Uses flags 17 and 18, for txtYTDRev1 and txtYTDRev2.
    ''' </summary>
    Private Sub txtYTDRev1_KeyUp(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtYTDRev1.KeyUp
        If IsModKey(e) Then
            If (Trim(txtYTDRev1.Text) <> "") Then
                m_lCtrlsModified(17) = True
                txtYTDRev2.Enabled = True
            End If
        End If
    End Sub


    Private Sub txtYTDRev2_KeyUp(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtYTDRev2.KeyUp
        If IsModKey(e) Then
            If (Trim(txtYTDRev2.Text) <> "") Then
                m_lCtrlsModified(18) = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Uses flags 25 and 26, for txtYTDNights1 and txtYTDNights2.
    ''' </summary>
    Private Sub txtYTDNights1_KeyUp(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtYTDNights1.KeyUp
        If IsModKey(e) Then
            If (Trim(txtYTDNights1.Text) <> "") Then
                m_lCtrlsModified(25) = True
                txtYTDNights2.Enabled = True
            End If
        End If
    End Sub


    Private Sub txtYTDNights2_KeyUp(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtYTDNights2.KeyUp
        If IsModKey(e) Then
            If (Trim(txtYTDNights2.Text) <> "") Then
                m_lCtrlsModified(26) = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Uses flags 29 and 30; enabling txtZipCodes2 here is what lets a zip range be entered.
    ''' </summary>
    Private Sub txtZipcode1_KeyUp(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtZipCodes1.KeyUp
        If IsModKey(e) Then
            If (Trim(txtZipCodes1.Text) <> "") Then
                m_lCtrlsModified(29) = True
                txtZipCodes2.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtZipcodes2_KeyUp(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtZipCodes2.KeyUp
        If IsModKey(e) Then
            If (Trim(txtZipCodes2.Text) <> "") Then
                m_lCtrlsModified(30) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Decides whether a key release may have changed the text by turning the key code into a
    ''' character and testing it. Keys.A (65) becomes 'A', a letter, so True. Keys.ShiftKey (16) is
    ''' a control character that passes no test, so False. Keys.Delete (46) becomes '.', which is
    ''' already punctuation, while Keys.Back (8) is not white space and is caught by the Select
    ''' Case.
    ''' </summary>
    Private Function IsModKey(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean

        Dim bRetVal As Boolean = False
        If Char.IsLetterOrDigit(ChrW(e.KeyValue)) Then
            bRetVal = True
        ElseIf Char.IsPunctuation(ChrW(e.KeyValue)) Then
            bRetVal = True
        ElseIf Char.IsWhiteSpace(ChrW(e.KeyValue)) Then
            bRetVal = True
        ElseIf Char.IsSymbol(ChrW(e.KeyValue)) Then
            bRetVal = True
        Else
            Select Case e.KeyCode
                Case Keys.Delete, Keys.Back
                    bRetVal = True
            End Select
        End If
        Return bRetVal
    End Function

    ''' <summary>
    ''' Resets the whole form and returns focus to the first source combo.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, e As System.EventArgs) Handles pbCancel.Click

        ClearControls()
        cboSource1.Focus()

    End Sub

    '***********************************************************************************************
    '* CLEAR SCREEN
    '***********************************************************************************************

    Private Sub ClearControls()

        ' Since m_bLoaded is True, setting indexes and values here raises the same change handlers
        ' as user picks do. The final loop clears whatever flags those handlers set along the way.
        cboStatus.SelectedIndex = 0
        ' Both country combos go to the Country value from GetPropertyInfo, or to -1 when it is
        ' DBNull. A non-zero index on cboCountry1 also enables cboCountry2 through its handler,
        ' until DisableControls turns it off again.
        cboCountry1.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country") Is DBNull.Value, -1, Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country"))
        cboCountry2.SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country") Is DBNull.Value, -1, Business.Management.GetPropertyInfo.Tables(0).Rows(0).Item("Country"))
        cboDiscount1.SelectedIndex = 0
        cboDiscount2.SelectedIndex = 0
        cboCategory1.SelectedIndex = 0
        cboCategory2.SelectedIndex = 0
        cboMarketSeg1.SelectedIndex = 0
        cboMarketSeg2.SelectedIndex = 0
        cboReferral1.SelectedIndex = 0
        cboReferral2.SelectedIndex = 0
        cboEmail.SelectedIndex = 0
        cboFax.SelectedIndex = 0
        ' Setting cboSource1 to All runs its handler, which also resets cboSource2; the next line
        ' keeps cboSource2 at 0 in either case.
        cboSource1.SelectedIndex = 0
        cboSource2.SelectedIndex = 0
        txtState.Text = ""
        txtState1.Text = ""

        txtOverNights1.Text = ""
        ' The numeric and date boxes are cleared through both Text and Value.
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
        txtZipCodes1.Text = ""
        txtZipCodes2.Text = ""

        ' Runs after the resets above, so any end box a handler re-enabled ends up disabled.
        DisableControls()

        ' Runs last, so flags raised by the handlers during the reset are cleared too.
        For lintCounter As Integer = 0 To m_CONTROLCOUNT - 1
            m_lCtrlsModified(lintCounter) = False
        Next

    End Sub

    ''' <summary>
    ''' Disables every end box and the two end calendar buttons; each is turned back on only when
    ''' its start input gets a value.
    ''' </summary>
    Private Sub DisableControls()
        cboSource2.Enabled = False

        txtState1.Enabled = False

        cboCountry2.Enabled = False

        cboDiscount2.Enabled = False

        cboCategory2.Enabled = False

        cboMarketSeg2.Enabled = False

        cboReferral2.Enabled = False

        txtResArrival2.Enabled = False
        pbArrivalEnd.Enabled = False

        txtResMade2.Enabled = False
        pbMadeEnd.Enabled = False

        txtYTDRev2.Enabled = False

        txtYTDNights2.Enabled = False

        txtOverRev2.Enabled = False

        txtOverNights2.Enabled = False

        txtZipCodes2.Enabled = False

    End Sub

    ''' <summary>
    ''' Clears and disposes the Shared result table only when it holds rows. It then disposes each
    ''' control in Me.Controls that is not already disposing, waits for pending finalizers and
    ''' forces a collection.
    ''' </summary>
    Private Sub frmSAMMarSou_Closing(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing

        If Not (mdtSalesSourceCode Is Nothing) AndAlso mdtSalesSourceCode.Rows.Count > 0 Then
            mdtSalesSourceCode.Clear()
            mdtSalesSourceCode.Dispose()
            mdtSalesSourceCode = Nothing
        End If

        Dim c1 As Control
        For Each c1 In Me.Controls
            If Not c1 Is Nothing Then
                If Not c1.Disposing Then
                    c1.Dispose()
                End If
            End If
        Next
        System.GC.WaitForPendingFinalizers()
        System.GC.Collect()

    End Sub

    ''' <summary>
    ''' Flag 1 (eCTRL_ID.txtState1) comes from the txtState box, and typing into it enables the end
    ''' box txtState1.
    ''' </summary>
    Private Sub txtState_KeyUp(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtState.KeyUp
        If IsModKey(e) Then
            If (Trim(txtState.Text) <> "") Then
                m_lCtrlsModified(1) = True
                txtState1.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Flag 2 (eCTRL_ID.txtState2) comes from the txtState1 box.
    ''' </summary>
    Private Sub txtState1_KeyUp(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtState1.KeyUp
        If IsModKey(e) Then
            If (Trim(txtState1.Text) <> "") Then
                m_lCtrlsModified(2) = True
            End If
        End If
    End Sub

#End Region


    '***********************************************************************************************
    '* WINDOWS FORM EVENT FUNCTIONS, SUBS, PROCEDURES, ROUTINES.
    '***********************************************************************************************

    Private Sub frmSAMMarSou_Load(ByVal sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' Translation runs before SetupComboBoxes, so the lists are built with whatever the
        ' m_sMsg_ fields hold at that point.
        Globals.Translate.TranslateForm(Me)

        ' Set the initial conditions of the form
        Cal1.Visible = False

        ' Binding DataSource in SetupComboBoxes raises SelectedIndexChanged. With this flag False
        ' those handlers change nothing, so every filter starts unflagged.
        m_bLoaded = False
        SetupComboBoxes()

        ' The loaded flag properly sets m_lCtrlsModified
        m_bLoaded = True

    End Sub


End Class
