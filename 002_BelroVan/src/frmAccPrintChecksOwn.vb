' Prints owner commission checks or statements for the rows in m_dtDetails that are marked to pay,
' numbering them upward from a start number the user enters. Load prunes the rows and fetches the
' next free owner check number. pbPrint_Click checks the number, then ProcessChecks groups the
' rows into distinct room and owner pairs. PrintChecks prints one document per pair and records an
' audit column for each row in sUpdateChk, and on the user's confirmation those numbers are
' assigned and the run is logged. ProcessStatements and PrintStatements print per-owner statements
' and void the number range when the run fails or is declined. Option Compare Text makes every
' string comparison in the file case-insensitive, including room matching.
Option Compare Text
Imports Microsoft.VisualBasic.Interaction
Imports System.Collections
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business
Imports BelroVan.Business.Utility
Imports BelroVan.Business.Reports

Public Class frmAccPrintChecksOwn
    ''' <summary>
    ''' Header styles for statements. The code here branches only on PRINT_HOTEL_ADDRESS, which
    ''' gathers and sends the hotel address parameters; any other value sends blank strings for
    ''' them.
    ''' </summary>
    Public Enum eHeaderFormat
        NOT_SET = 0
        PREPRINTED = 1
        USER_SELECTED_LOGO = 2
        PRINT_HOTEL_ADDRESS = 3
    End Enum

    ''' <summary>
    ''' Action codes for the owner action log. This form passes PRINT_CHECKS to
    ''' Business.Owner.OwnerLogAction after a confirmed check run.
    ''' </summary>
    Public Enum eOwnAction
        PRINT_CHECKS = 1
        POST_CHARGES = 2
        PRINT_STATEMENT = 3
        PRINT_INVOICE = 4
        MEMBER_BILLING = 5
        VOID_CHECK = 6
    End Enum

    ''' <summary>
    ''' Which document a print run produces, set from cboSelect. NONE makes pbPrint_Click show a
    ''' message and stop.
    ''' </summary>
    Private Enum eMode
        CHECKS
        STATEMENTS
        NONE
    End Enum

    Dim m_DayOf As Date
    ''' <summary>
    ''' Word tables filled by InitAmountStrings, nine entries each, indexed by digit d minus 1.
    ''' AmtOnes(d-1) is the word for d, AmtTens(d-1) the word for d*10, and AmtTeens(d-1) the word
    ''' for 10+d. AmtTeens therefore starts at ELEVEN, and TEN lives in AmtTens(0).
    ''' </summary>
    Dim AmtOnes(8) As String
    Dim AmtTeens(8) As String
    Dim AmtTens(8) As String
    ''' <summary>
    ''' Suffix after the two cent digits, giving text such as " AND 45/100 ".
    ''' </summary>
    Dim AmtCents As String
    ''' <summary>
    ''' Parallel lists built by SetupOwnAccounts. The first holds distinct owner IDs in ascending
    ''' order. The second holds, at the same index, the number of paid detail rows for that owner.
    ''' ProcessStatements walks m_aOwnID and uses one statement number per owner.
    ''' </summary>
    Dim m_aOwnID As New ArrayList
    Dim m_aOwnRecCount As New ArrayList
    ''' <summary>
    ''' An empty value makes the next report open the print dialog. pbPrint_Click clears it after
    ''' each click, so each run asks for a printer once.
    ''' </summary>
    Dim m_PrinterName As String 'saves the users last printer selection
    ''' <summary>
    ''' Next owner check number read at load. pbPrint_Click refuses any start number below it.
    ''' </summary>
    Dim m_LowestCheckNum As Integer
    ''' <summary>
    ''' Property row read at load. Row 0 supplies the property country ID, and in
    ''' PRINT_HOTEL_ADDRESS format the hotel name, address, phone, email, web address and tax ID.
    ''' The statement routines reload it if it is empty.
    ''' </summary>
    Dim m_dtPropertyInfo As New DataTable
    Dim m_bSaveChanges As Boolean
    ''' <summary>
    ''' Message texts shown by pbPrint_Click, ProcessStatements and ProcessChecks; the defaults are
    ''' the English texts.
    ''' </summary>
    Public m_sMsg_Please_Select_a_different_number As String = "Please Select a different number."
    Public m_sMsg_This_number_is_already_used As String = "This number is already used."
    Public m_sMsg_Please_enter_a_check_number_larger_than As String = "Please enter a check number larger than"
    Public m_sMsg_Please_Select_Checks_or_Statements As String = "Please Select Checks or Statements."
    Public m_sMsg_Please_enter_a_valid_starting_check As String = "Please enter a valid starting check #."
    Public m_sMsg_Please_enter_a_valid_Statement As String = "Please enter a valid Statement #."
    Public m_sMsg_Update_the_printed_owner_fees_as_paid As String = "Update the printed owner fees as paid?"
    ''' <summary>
    ''' Read once at load from ReportHeaderFormat. Only PRINT_HOTEL_ADDRESS changes what the
    ''' statement routines send.
    ''' </summary>
    Dim m_HeaderFormat As eHeaderFormat
    ''' <summary>
    ''' HEADER logo row from PropertyLogo, read again by each print routine. Its PrintGuestCountry,
    ''' PrintPropertyCountry and Display flags decide which country, logo, address and phone fields
    ''' print. With zero rows, no country flag applies and defaults are used.
    ''' </summary>
    Dim dt_subLogo As DataTable
    ''' <summary>
    ''' Owner detail rows for the run. The table must hold its rows before the form loads, because
    ''' Load deletes every row whose Pay flag is false. Columns read here include Pay, OwnerID,
    ''' Room, PostedDate, CatID, OwnerHistoryDetailID, Category and Total.
    ''' </summary>
    Public m_dtDetails As New DataTable
    ''' <summary>
    ''' Set only by cboSelect_SelectedIndexChanged and read by pbPrint_Click.
    ''' </summary>
    Dim m_Mode As eMode
    ''' <summary>
    ''' Audit table built by PrintChecks, with one column per detail row processed. Index 1 holds
    ''' the category code (WO, PWO or F), 2 the CatID, 3 the check number, 4 the employee ID and 5
    ''' the accounting date; index 0 is left unset. ProcessChecks hands it to AssignCheckNumToOwner
    ''' when the user confirms.
    ''' </summary>
    Private sUpdateChk(5, 0) As String
    ''' <summary>
    ''' Distinct room and owner pairs filled by GetOwnRoomList, one column per pair. Index 0 holds
    ''' the room and index 1 the owner ID as text. Each pair becomes one check or statement.
    ''' </summary>
    Private m_aRoomsList(1, 0) As String
    ''' <summary>
    ''' Counter shared by three methods. GetOwnRoomList uses it as the next free column of
    ''' m_aRoomsList. ProcessChecks then turns it into the last used index, and PrintChecks loops
    ''' from 0 to it. It must be 0 before GetOwnRoomList runs.
    ''' </summary>
    Dim intRow As Integer = 0

#Region "Properties"
    ''' <summary>
    ''' Set True only after the user answers Yes to marking the printed fees as paid, and False on
    ''' No. A failed or cancelled check run leaves it as it was.
    ''' </summary>
    Public Property SaveChanges() As Boolean
        Get
            Return m_bSaveChanges
        End Get
        Set(ByVal Value As Boolean)
            m_bSaveChanges = Value
        End Set
    End Property

    Public Property CheckDate() As Date
        Get
            Return m_DayOf
        End Get
        Set(ByVal Value As Date)
            m_DayOf = Value
        End Set
    End Property
#End Region

#Region "Form Specific"
    ''' <summary>
    ''' Steps run in order. The word tables must be filled before any amount is spelled out, and
    ''' m_dtDetails must be pruned to rows to pay before anything groups or copies it.
    ''' </summary>
    Private Sub frmAccPrintChecks_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim intNextCheckNumber As Integer
        Globals.Translate.TranslateForm(Me)

        InitAmountStrings()

        FilterOwnRecords()

        AddHandler Me.cboSelect.KeyDown, AddressOf ComboKeyDown
        m_dtPropertyInfo = Globals.Tables.PropertyInfo("")
        m_HeaderFormat = ReportHeaderFormat()

        'Get the next cheque number
        intNextCheckNumber = Reports.GetNextCheckNumberOwner()

        ' This number becomes the floor that pbPrint_Click enforces. The user may type a higher
        ' start number but not a lower one.
        m_LowestCheckNum = intNextCheckNumber
        txtStartChkNum.Text = intNextCheckNumber

        ' Index 0 maps to CHECKS in cboSelect_SelectedIndexChanged, so the form opens in check
        ' mode.
        cboSelect.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Deletes rows whose Pay flag is false from m_dtDetails. Rows already marked deleted are
    ''' skipped, because reading their fields would throw. AcceptChanges then removes every deleted
    ''' row from the table, so later views, copies and Rows(0) reads see only rows to pay.
    ''' </summary>
    Private Sub FilterOwnRecords()
        Dim iRow As Integer
        For iRow = 0 To m_dtDetails.Rows.Count - 1
            If m_dtDetails.Rows(iRow).RowState <> DataRowState.Deleted Then
                ' CBool accepts a Boolean, bit or 0/1 value here. A DBNull Pay makes CBool throw.
                If CBool(m_dtDetails.Rows(iRow).Item("Pay")) = False Then
                    m_dtDetails.Rows(iRow).Delete()
                End If
            End If
        Next
        m_dtDetails.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Walks the Pay = 1 rows sorted by OwnerID and appends to m_aOwnID and m_aOwnRecCount. The
    ''' sort puts equal IDs next to each other, so a change of ID starts a new entry. For example,
    ''' owners 7, 5, 7 sort to 5, 7, 7 and give IDs [5, 7] with counts [1, 2]. The lists are
    ''' appended to without clearing.
    ''' </summary>
    Private Sub SetupOwnAccounts()
        ' create collection of owner accounts to process in pay run
        Dim iRow As Integer
        Dim i_OwnIDRowCount As Integer
        Dim iOwnCountIndex As Integer
        Dim iOwnID As Integer
        Dim dvView As DataRowView

        Dim dvAllRows As DataView = New DataView(m_dtDetails, "Pay = 1", "OwnerID", DataViewRowState.CurrentRows)

        i_OwnIDRowCount = 0
        iRow = 0
        iOwnID = -1
        iOwnCountIndex = -1

        If m_dtDetails.Rows.Count > 0 Then
            For Each dvView In dvAllRows
                If CInt(dvView.Item("OwnerID")) <> iOwnID Then
                    iOwnID = dvView.Item("OwnerID")
                    iRow = 1 'start at 1 for the first row
                    i_OwnIDRowCount += 1

                    'add each new ID to a collection
                    m_aOwnID.Add(iOwnID)

                    ' ArrayList.Add returns the index of the new item. Later rows of the same
                    ' owner use that index to raise the owner's count.
                    iOwnCountIndex = m_aOwnRecCount.Add(iRow)
                Else
                    iRow += 1 'add 1 to the count of rows psy transaction detail
                    m_aOwnRecCount(iOwnCountIndex) = iRow
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the CatID of every current row for the owner. The array starts one slot larger than
    ''' the table and is trimmed to the rows found; with no rows, ReDim to -1 leaves a zero-length
    ''' array. PrintStatements uses this list to pick the detail rows for one statement.
    ''' </summary>
    Private Function GetOwnDetailIDList(ByVal iOwnerID As Integer) As Integer()

        Dim dvView As DataRowView
        Dim iDetailIDs(m_dtDetails.Rows.Count) As Integer
        Dim iRow As Integer

        ' substitute the whereclause for the sort order parameter
        Dim dvList As DataView = New DataView(m_dtDetails, "OwnerID = " & iOwnerID, "OwnerID", DataViewRowState.CurrentRows)
        iRow = 0
        For Each dvView In dvList
            iDetailIDs(iRow) = dvView.Item("CatID")
            iRow += 1
        Next

        ReDim Preserve iDetailIDs(iRow - 1)

        Return iDetailIDs
    End Function

    ''' <summary>
    ''' Returns OwnerHistoryDetailID for the owner's rows at positions iGroupOfTenID*10 through
    ''' iGroupOfTenID*10+9, in view order. For example, group 2 takes positions 20 to 29, so an
    ''' owner with 23 rows gets the last three. A group past the end gives a zero-length array.
    ''' </summary>
    Private Function GetOwnDetailIDList(ByVal iOwnerID As Integer, ByVal iGroupOfTenID As Integer) As Integer()
        Dim dvView As DataRowView
        Dim iDetailIDs(0) As Integer
        Dim iIndex As Integer
        Dim iRow As Integer
        Dim iStartRow As Integer
        Dim iEndRow As Integer

        ' substitute the whereclause for the sort order parameter
        Dim dvList As DataView = New DataView(m_dtDetails, "OwnerID = " & iOwnerID, "OwnerID", DataViewRowState.CurrentRows)
        ReDim iDetailIDs(dvList.Count)
        iIndex = 0
        iRow = 0
        iStartRow = iGroupOfTenID * 10
        iEndRow = iStartRow + 9
        For Each dvView In dvList
            If iRow >= iStartRow And iRow <= iEndRow Then
                iDetailIDs(iIndex) = dvView.Item("OwnerHistoryDetailID")
                iIndex += 1
            End If
            iRow += 1
        Next

        ReDim Preserve iDetailIDs(iIndex - 1)

        Return iDetailIDs
    End Function
#End Region

#Region "Build Amount String"

    ''' <summary>
    ''' Each word ends in a space, so BuildAmountString can join the words directly and still get
    ''' spacing.
    ''' </summary>
    Private Sub InitAmountStrings()

        AmtOnes(0) = "ONE "
        AmtOnes(1) = "TWO "
        AmtOnes(2) = "THREE "
        AmtOnes(3) = "FOUR "
        AmtOnes(4) = "FIVE "
        AmtOnes(5) = "SIX "
        AmtOnes(6) = "SEVEN "
        AmtOnes(7) = "EIGHT "
        AmtOnes(8) = "NINE "

        AmtTeens(0) = "ELEVEN "
        AmtTeens(1) = "TWELVE "
        AmtTeens(2) = "THIRTEEN "
        AmtTeens(3) = "FOURTEEN "
        AmtTeens(4) = "FIFTEEN "
        AmtTeens(5) = "SIXTEEN "
        AmtTeens(6) = "SEVENTEEN "
        AmtTeens(7) = "EIGHTEEN "
        AmtTeens(8) = "NINETEEN "

        AmtTens(0) = "TEN "
        AmtTens(1) = "TWENTY "
        AmtTens(2) = "THIRTY "
        AmtTens(3) = "FORTY "
        AmtTens(4) = "FIFTY "
        AmtTens(5) = "SIXTY "
        AmtTens(6) = "SEVENTY "
        AmtTens(7) = "EIGHTY "
        AmtTens(8) = "NINETY "

        AmtCents = "/100 "

    End Sub

#End Region

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks the start number in order: it must be numeric, not already used for an owner check,
    ''' and not below m_LowestCheckNum. It then processes the run and closes the form. Failing any
    ''' check shows a message and leaves the form open.
    ''' </summary>
    Private Sub pbPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        ' check to see if the number entered is LT the starting check number for this selection

        Cursor.Current = Cursors.WaitCursor

        If IsNumeric(Me.txtStartChkNum.Text) Then
            'Does the number entered match a check already used?
            If Reports.CheckNumberUsedOwner(CInt(Me.txtStartChkNum.Text)) Then
                MsgBox(m_sMsg_This_number_is_already_used & vbCrLf & vbCrLf & m_sMsg_Please_Select_a_different_number)
            Else
                If m_LowestCheckNum > CInt(Me.txtStartChkNum.Text) Then
                    ' The message names the highest refused number. For example, with
                    ' m_LowestCheckNum at 1001 it says "larger than 1000".
                    MsgBox(m_sMsg_Please_enter_a_check_number_larger_than & " " & m_LowestCheckNum - 1)
                Else
                    Select Case m_Mode
                        Case eMode.NONE
                            MsgBox(m_sMsg_Please_Select_Checks_or_Statements)
                            Exit Sub
                        Case Else
                            ' CHECKS and STATEMENTS both go through ProcessChecks, which passes
                            ' the mode on to PrintChecks.
                            ProcessChecks(m_Mode)
                            Cursor.Current = Cursors.Arrow
                            ' The form closes after processing, whether or not anything printed.
                            Me.Close()
                    End Select
                End If
            End If
        Else
            ' A non-numeric entry gets a message worded for the current mode.
            If m_Mode = eMode.CHECKS Then
                MsgBox(m_sMsg_Please_enter_a_valid_starting_check)
            Else
                MsgBox(m_sMsg_Please_enter_a_valid_Statement)
            End If

        End If

        ' Forgetting the printer makes the next click open the print dialog again.
        m_PrinterName = String.Empty

    End Sub

    ''' <summary>
    ''' Prints one statement per owner in m_aOwnID, numbered upward from the start number. It then
    ''' either sets SaveChanges or voids the range. m_aOwnID must already be filled by
    ''' SetupOwnAccounts. After the first failure no more statements print, but the number still
    ''' advances for each owner.
    ''' </summary>
    Private Sub ProcessStatements()

        Dim StartDate As Date = Utility.AccountingTimeStamp()
        Dim EmpID As Integer = Globals.VM_EmpLogIn.EmployeeID
        Dim iCheckNumber As Integer = CInt(Trim(txtStartChkNum.Text))
        Dim iOwnerID As Integer
        Dim aOwnerHistoryDetailIDs() As Integer
        Dim bOK As Boolean = True

        For Each iOwnerID In Me.m_aOwnID

            If bOK Then 'only process the next one if defined

                aOwnerHistoryDetailIDs = GetOwnDetailIDList(iOwnerID)

                ' Once bOK is False the If above skips later owners, so only the owners before the
                ' failure get printed.
                bOK = bOK And PrintStatements(aOwnerHistoryDetailIDs, iCheckNumber)

            End If

            'increment the start check number
            iCheckNumber += 1
        Next

        If bOK Then ' update the database that charges were printed for these accounts
            ' Answering No voids the numbers just as a failed run does. For example, start 1001
            ' with three owners passes 1001 and 1004 to OwnerVoidChecks.
            If MsgBox(m_sMsg_Update_the_printed_owner_fees_as_paid, vbQuestion + vbYesNo) = vbYes Then
                SaveChanges = True
            Else
                SaveChanges = False
                'void these unposted checks
                Business.Owner.OwnerVoidChecks(CInt(Me.txtStartChkNum.Text), CInt(Me.txtStartChkNum.Text) + m_aOwnID.Count)
            End If
        Else
            'void these unposted checks
            Business.Owner.OwnerVoidChecks(CInt(Me.txtStartChkNum.Text), CInt(Me.txtStartChkNum.Text) + m_aOwnID.Count)
        End If

    End Sub

    ''' <summary>
    ''' Linear search over the columns of aList for the room and owner. Option Compare Text makes
    ''' the room match case-insensitive, so "a12" and "A12" count as one room. The owner is compared
    ''' as text, matching how GetOwnRoomList stores it.
    ''' </summary>
    Private Function RoomInList(ByVal strRoom As String, ByVal intOwner As Integer, ByVal aList(,) As String) As Boolean

        Dim iRoomLoop As Integer
        Dim bResult As Boolean = False
        For iRoomLoop = 0 To UBound(aList, 2)
            If strRoom = aList(0, iRoomLoop) AndAlso CStr(intOwner) = aList(1, iRoomLoop) Then
                bResult = True
                Exit For
            End If
        Next
        Return bResult
    End Function
    ''' <summary>
    ''' Appends each new room and owner pair from dtList to m_aRoomsList, using intRow as the next
    ''' free column. Sorting by PostedDate orders the pairs by their earliest posted row, and that
    ''' order sets which pair gets which check number. For example, rows for (101, 5), (102, 5),
    ''' (101, 5) give two pairs and leave intRow at 2.
    ''' </summary>
    Private Sub GetOwnRoomList(ByRef dtList As DataTable)
        Dim dvView As DataRowView
        dtList.DefaultView.Sort = "PostedDate"

        For Each dvView In dtList.DefaultView
            If Not RoomInList(CStr(dvView.Item("Room")), CInt(dvView.Item("OwnerID")), m_aRoomsList) Then
                ' ReDim Preserve can grow only the last dimension, which is why each pair is a
                ' column. When intRow is 0 the first pair fills the existing column 0.
                ReDim Preserve m_aRoomsList(1, intRow)
                m_aRoomsList(0, intRow) = dvView.Item("Room")
                m_aRoomsList(1, intRow) = dvView.Item("OwnerId")
                intRow += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the room and owner list and prints one document per pair from the start number. If
    ''' the user confirms, it records the check numbers through AssignCheckNumToOwner and logs the
    ''' run. For example, three pairs leave intRow at 3, the decrement makes it 2, PrintChecks
    ''' handles indices 0 to 2, and the log records a count of 3.
    ''' </summary>
    Private Sub ProcessChecks(ByVal pMode As eMode)

        Dim iCheckNumber As Integer
        Dim iRowCount As Integer
        intRow = 0
        iCheckNumber = CInt(Trim(txtStartChkNum.Text))
        GetOwnRoomList(m_dtDetails)
        intRow = intRow - 1
        ' A negative intRow means no pairs were found, so nothing prints and SaveChanges is
        ' untouched.
        If intRow >= 0 Then
            ' The prompt appears only when PrintChecks returns True, and that value reflects the
            ' last pair it handled.
            If PrintChecks(m_aRoomsList, iCheckNumber, pMode) Then
                If MsgBox(m_sMsg_Update_the_printed_owner_fees_as_paid, vbQuestion + vbYesNo) = vbYes Then
                    AssignCheckNumToOwner(sUpdateChk)
                    ' The log keeps how many room and owner checks the run printed.
                    iRowCount = intRow + 1
                    Business.Owner.OwnerLogAction(eOwnAction.PRINT_CHECKS, CInt(txtStartChkNum.Text), iRowCount, Globals.VM_EmpLogIn.EmployeeID, Utility.AccountingTimeStamp.ToShortDateString)
                    SaveChanges = True
                Else
                    SaveChanges = False
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns pID when it occurs in IDList, otherwise -1, so callers test for -1 rather than for
    ''' an index. An empty list gives -1.
    ''' </summary>
    Private Function IDInList(ByVal pID As Integer, ByRef IDList() As Integer) As Integer
        Dim iEntry As Integer
        IDInList = -1
        For Each iEntry In IDList
            If iEntry = pID Then
                Return pID
            End If
        Next
    End Function

    ''' <summary>
    ''' Sums Total over every row of dtDetails. Callers pass a table after AcceptChanges, because
    ''' reading Total on a row marked deleted would throw.
    ''' </summary>
    Private Function GetCheckTotal(ByRef dtDetails As DataTable) As Decimal
        Dim drRow As DataRow
        Dim dCheckTotal As Decimal

        For Each drRow In dtDetails.Rows
            dCheckTotal += drRow.Item("Total")
        Next

        Return dCheckTotal
    End Function

    ''' <summary>
    ''' For each pair in aRoomsList, copies m_dtDetails, keeps only that pair's rows, and prints a
    ''' document numbered i. In check mode that is OwnerCommCheck, first page only; in statement
    ''' mode it is OwnerCommStmt, pages 1 to 999. Every pair, printed or not, adds its rows to
    ''' sUpdateChk and uses up a number. The loop runs to the field intRow, so aRoomsList must come
    ''' from the same GetOwnRoomList run.
    ''' </summary>
    Private Function PrintChecks(ByVal aRoomsList(,) As String, ByVal intStartCheck As Integer, ByVal pMode As eMode) As Boolean

        Dim aUsedCheckNumbers As New DataTable
        Dim w_rpt As ReportDocument
        Dim w_st As ReportDocument
        Dim dtStatementData As New DataTable
        Dim objPrintDialog As New PrintDialog()

        'wfo and pwo separate checks
        Dim bLocalReturn As Boolean

        Dim drRow As DataRow

        'Number gets set to lowest check number and
        'increments on every record
        Dim i As Integer = intStartCheck

        Dim dCheckTotal As Decimal
        Dim w_CheckNum As String = ""

        Dim Owner_Name As String = ""
        Dim iCheckRecord As Integer
        Dim w_sAddress As String = ""
        Dim w_sPhone As String = ""
        Dim w_CityState As String = ""
        Dim w_sWeb As String = ""
        Dim w_sWebAddr As String = ""
        Dim w_sAddress2 As String = ""
        Dim w_CountryName As String = ""
        Dim iCountryID As Integer
        Dim dtCountryName As New DataTable
        Dim pvGuest_Country As String = ""
        Dim pvCountry As String = ""
        Dim aRptParamFields As New ParameterFields
        Dim pstrLocalReportName As String
        Dim pvOwn_TaxID As String = ""

        ' HEADER logo settings for the country rule; the statement branch reads them again.
        dt_subLogo = PropertyLogo(" WHERE [Logo] = 'HEADER' ")

        ' ReDim Preserve to a single column drops the previous run's audit columns. With
        ' iCheckRecord starting at -1, the first row written overwrites column 0.
        ReDim Preserve sUpdateChk(5, 0)
        iCheckRecord = -1

        ' The property's country name is looked up once through dbo.udf_VM_GetCountryNameByID. It
        ' is compared against each owner's country and printed on statements when
        ' PrintPropertyCountry is set.
        iCountryID = CInt(m_dtPropertyInfo.Rows(0).Item("Country"))
        dtCountryName = Globals.SQLServer.ExecSQLReturnDT("Select dbo.udf_VM_GetCountryNameByID (" & CStr(iCountryID) & ")", "NewTable")
        If dtCountryName IsNot Nothing AndAlso dtCountryName.Rows.Count > 0 Then
            pvCountry = CStr(dtCountryName.Rows(0).Item(0))
        End If

        For iRow As Integer = 0 To intRow
            'Filter Accounts Based On Row Number Defined By User
            aUsedCheckNumbers = m_dtDetails.Copy()

            ' Rows of other pairs are marked deleted in the copy only; m_dtDetails keeps all its
            ' rows for the next pair.
            For Each drRow In aUsedCheckNumbers.Rows
                If drRow.RowState <> DataRowState.Deleted Then
                    'If this is not the room and owner in the list of allowed ones
                    If CStr(drRow.Item("Room")) <> aRoomsList(0, iRow) OrElse CInt(drRow.Item("OwnerId")) <> CInt(aRoomsList(1, iRow)) Then
                        'Mark it for deletion
                        drRow.Delete()
                    End If
                End If
            Next

            'write this back
            aUsedCheckNumbers.AcceptChanges()

            ' The total is taken after AcceptChanges, so it covers only this pair's rows.
            dCheckTotal = GetCheckTotal(aUsedCheckNumbers)
            'If Owner Doesn't Have Contact Info - Don't Process A Check

            dtStatementData = Business.Owner.GetOwnerContactInfo(aUsedCheckNumbers.Rows(0).Item("OwnerID"))

            ' Rows(0) is read just above, so the copy needs at least one row; each pair comes from
            ' a row of m_dtDetails, which gives it one. A check prints only when the total is
            ' positive. A zero or negative total in check mode, or an owner without contact info,
            ' prints nothing but still adds audit rows and takes a number.
            If dtStatementData.Rows.Count > 0 And aUsedCheckNumbers.Rows.Count > 0 Then
                ' fill the report
                If pMode = eMode.CHECKS And dCheckTotal > 0 Then 'post check if positive

                    ' The header subreport is fed the same filtered rows as the main check.
                    w_rpt = ReportFactory.Get("OwnerCommCheck", False, False)
                    w_rpt.SetDataSource(aUsedCheckNumbers)
                    w_rpt.OpenSubreport("OwnerCommCheckHdr.rpt").SetDataSource(aUsedCheckNumbers)

                    'parms for main report
                    Reports.SetParamFieldValue(aRptParamFields, "HotelName", Utility.GetHotelName(), "")
                    Reports.SetParamFieldValue(aRptParamFields, "StartDate", Utility.AccountingTimeStamp.ToShortDateString(), "")

                    'add fields from the missing table for the category title
                    If dtStatementData.Rows(0).Item("OwnerName") IsNot System.Convert.DBNull Then
                        ' A DBNull contact field becomes an empty parameter so the report still
                        ' receives every parameter it declares.
                        Reports.SetParamFieldValue(aRptParamFields, "Owner_Name", CStr(dtStatementData.Rows(0).Item("OwnerName")), "")
                    Else
                        Reports.SetParamFieldValue(aRptParamFields, "Owner_Name", "", "")
                    End If

                    If dtStatementData.Rows(0).Item("Phone") IsNot System.Convert.DBNull Then
                        Reports.SetParamFieldValue(aRptParamFields, "Own_Phone", CStr(dtStatementData.Rows(0).Item("Phone")), "")
                    Else
                        Reports.SetParamFieldValue(aRptParamFields, "Own_Phone", "", "")
                    End If

                    If dtStatementData.Rows(0).Item("Fax") IsNot System.Convert.DBNull Then
                        Reports.SetParamFieldValue(aRptParamFields, "Own_Fax", CStr(dtStatementData.Rows(0).Item("Fax")), "")
                    Else
                        Reports.SetParamFieldValue(aRptParamFields, "Own_Fax", "", "")
                    End If

                    If dtStatementData.Rows(0).Item("Email") IsNot System.Convert.DBNull Then
                        Reports.SetParamFieldValue(aRptParamFields, "Own_Email", CStr(dtStatementData.Rows(0).Item("Email")), "")
                    Else
                        Reports.SetParamFieldValue(aRptParamFields, "Own_Email", "", "")
                    End If

                    If dtStatementData.Rows(0).Item("Address") IsNot System.Convert.DBNull Then
                        Reports.SetParamFieldValue(aRptParamFields, "Own_ADDR", CStr(dtStatementData.Rows(0).Item("Address")), "")
                    Else
                        Reports.SetParamFieldValue(aRptParamFields, "Own_ADDR", "", "")
                    End If
                    If dtStatementData.Rows(0).Item("City") IsNot System.Convert.DBNull Then
                        Reports.SetParamFieldValue(aRptParamFields, "Own_CITY", CStr(dtStatementData.Rows(0).Item("City")), "")
                    Else
                        Reports.SetParamFieldValue(aRptParamFields, "Own_CITY", "", "")
                    End If
                    If dtStatementData.Rows(0).Item("State") IsNot System.Convert.DBNull Then
                        Reports.SetParamFieldValue(aRptParamFields, "Own_STATE", CStr(dtStatementData.Rows(0).Item("State")), "")
                    Else
                        Reports.SetParamFieldValue(aRptParamFields, "Own_STATE", "", "")
                    End If
                    If dtStatementData.Rows(0).Item("Zip") IsNot System.Convert.DBNull Then
                        Reports.SetParamFieldValue(aRptParamFields, "Own_ZIP", CStr(dtStatementData.Rows(0).Item("Zip")), "")
                    Else
                        Reports.SetParamFieldValue(aRptParamFields, "Own_ZIP", "", "")
                    End If
                    ' Without a HEADER logo row no country flag is set. The owner's country prints
                    ' when PrintGuestCountry is set, or when it differs from the property's country,
                    ' ignoring case.
                    If dt_subLogo.Rows.Count > 0 AndAlso CBool(dt_subLogo.Rows(0).Item("PrintGuestCountry")) = True Then
                        pvGuest_Country = dtStatementData.Rows(0).Item("CountryName") & ""
                    Else
                        If UCase(dtStatementData.Rows(0).Item("CountryName") & "") = UCase(pvCountry) Then
                            pvGuest_Country = ""
                        Else
                            pvGuest_Country = dtStatementData.Rows(0).Item("CountryName") & ""
                        End If
                    End If
                    Reports.SetParamFieldValue(aRptParamFields, "Country", pvGuest_Country, "")
                    ' STNUM carries this pair's number i.
                    Reports.SetParamFieldValue(aRptParamFields, "STNUM", CStr(i), "")
                    Reports.SetParamFieldValue(aRptParamFields, "CurrSymb", Globals.VM_Format.CurrSymb(True), "")
                    ' Own_AMT is the numeric total and Own_AMTTEXT the same total spelled out by
                    ' BuildAmountString.
                    Reports.SetParamFieldValue(aRptParamFields, "Own_AMT", dCheckTotal, "")

                    'Get check amount string and account number full title
                    w_CheckNum = BuildAmountString(dCheckTotal)
                    Reports.SetParamFieldValue(aRptParamFields, "Own_AMTTEXT", w_CheckNum, "")
                    ' Parameters gathered in aRptParamFields go onto the main report. The header
                    ' subreport's parameters are then set one by one, addressed by its file name.
                    Reports.SetParametersForMainReport(w_rpt, aRptParamFields, "")

                    'set the report parameters
                    w_rpt.SetParameterValue("HotelName", Utility.GetHotelName(), "OwnerCommCheckHdr.rpt")
                    w_rpt.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), "OwnerCommCheckHdr.rpt")
                    w_rpt.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "OwnerCommCheckHdr.rpt")
                    w_rpt.SetParameterValue("TA_Agency", "", "OwnerCommCheckHdr.rpt")

                    ' A new PrintDocument and default PrinterSettings are assigned before any
                    ' dialog is shown.
                    objPrintDialog.Document = New System.Drawing.Printing.PrintDocument()
                    objPrintDialog.PrinterSettings = New System.Drawing.Printing.PrinterSettings()

                    'Set Printer Name To Last User Defined Printer Selection
                    w_rpt.PrintOptions.PrinterName = m_PrinterName

                    'print the report
                    If Trim(w_rpt.PrintOptions.PrinterName) <> m_PrinterName Or Trim(m_PrinterName) = String.Empty Then
                        ' The dialog opens when no printer is remembered or the report did not
                        ' keep the remembered name. Once a printer is chosen, later pairs print
                        ' straight to it. Cancelling skips only this pair and sets the result to
                        ' False, which a later printed pair can turn back to True.
                        If objPrintDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            m_PrinterName = objPrintDialog.PrinterSettings.PrinterName
                            w_rpt.PrintOptions.PrinterName = m_PrinterName
                            ' The arguments are 1 copy, collated, pages 1 to 1, so only the first
                            ' page of the check prints.
                            w_rpt.PrintToPrinter(1, True, 1, 1)

                            bLocalReturn = True
                        Else
                            bLocalReturn = False
                        End If
                    Else
                        w_rpt.PrintToPrinter(1, True, 1, 1)

                        bLocalReturn = True
                    End If

                ElseIf pMode = eMode.STATEMENTS Then

                    pstrLocalReportName = "OwnerCommStmt"

                    ' The hotel address fields are gathered only in PRINT_HOTEL_ADDRESS format. In
                    ' every other format the statement receives blank strings for them.
                    If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then

                        If m_dtPropertyInfo Is Nothing OrElse m_dtPropertyInfo.Rows.Count = 0 Then
                            m_dtPropertyInfo = Globals.Tables.PropertyInfo("")
                        End If

                        If m_dtPropertyInfo.Rows(0).Item("PropertyName") IsNot System.Convert.DBNull Then
                            Owner_Name = CStr(m_dtPropertyInfo.Rows(0).Item("PropertyName"))
                        End If

                        'add fields from the missing table for the category title
                        If m_dtPropertyInfo.Rows(0).Item("Addr1") IsNot System.Convert.DBNull Then
                            w_sAddress = CStr(m_dtPropertyInfo.Rows(0).Item("Addr1"))
                        End If

                        If m_dtPropertyInfo.Rows(0).Item("Addr2") IsNot System.Convert.DBNull Then
                            w_sAddress2 = CStr(m_dtPropertyInfo.Rows(0).Item("Addr2"))
                        End If

                        If m_dtPropertyInfo.Rows(0).Item("TaxID") IsNot System.Convert.DBNull Then
                            pvOwn_TaxID = CStr(m_dtPropertyInfo.Rows(0).Item("TaxID"))
                        End If

                        If m_dtPropertyInfo.Rows(0).Item("City") IsNot System.Convert.DBNull Then
                            w_CityState = CStr(m_dtPropertyInfo.Rows(0).Item("City"))
                        End If

                        If m_dtPropertyInfo.Rows(0).Item("State") IsNot System.Convert.DBNull Then
                            ' City, State and Zip join as "City, ST  12345", with a comma and then
                            ' two spaces. A missing City still leaves the leading comma.
                            w_CityState = w_CityState & ", " & m_dtPropertyInfo.Rows(0).Item("State")
                        End If

                        If m_dtPropertyInfo.Rows(0).Item("Zip") IsNot System.Convert.DBNull Then
                            w_CityState = w_CityState & "  " & m_dtPropertyInfo.Rows(0).Item("Zip")
                        End If

                        If m_dtPropertyInfo.Rows(0).Item("AreaCode") IsNot System.Convert.DBNull Then
                            w_sPhone = "(" & CStr(m_dtPropertyInfo.Rows(0).Item("AreaCode")) & ") "
                        End If

                        If m_dtPropertyInfo.Rows(0).Item("Telephone") IsNot System.Convert.DBNull Then
                            ' The telephone is split with a dash after
                            ' Globals.VM_App.iTelephonePart2 characters. For example, with 3, area
                            ' code 555 and number 5551234 give "(555) 555-1234".
                            w_sPhone = w_sPhone & Microsoft.VisualBasic.Left(CStr(m_dtPropertyInfo.Rows(0).Item("Telephone")), Globals.VM_App.iTelephonePart2) & "-"
                            w_sPhone = w_sPhone & Mid(CStr(m_dtPropertyInfo.Rows(0).Item("Telephone")), Globals.VM_App.iTelephonePart2 + 1)
                        End If

                        If m_dtPropertyInfo.Rows(0).Item("Email") IsNot System.Convert.DBNull Then
                            w_sWeb = CStr(m_dtPropertyInfo.Rows(0).Item("Email"))
                        End If

                        If m_dtPropertyInfo.Rows(0).Item("WebAddress") IsNot System.Convert.DBNull Then
                            w_sWebAddr = CStr(m_dtPropertyInfo.Rows(0).Item("WebAddress"))
                        End If

                        If dt_subLogo.Rows.Count > 0 AndAlso CBool(dt_subLogo.Rows(0).Item("PrintPropertyCountry")) = True Then
                            w_CountryName = pvCountry
                        Else
                            w_CountryName = ""
                        End If

                    End If

                    'setup the report
                    w_st = ReportFactory.Get(pstrLocalReportName, False, False)

                    w_st.SetDataSource(aUsedCheckNumbers)
                    Dim DisplayLogo As Boolean = False
                    Dim DisplayAddress As Boolean = False
                    Dim DisplayPhoneNo As Boolean = False

                    ' The logo row is read again here. When DisplayLogo is 0, the image column is
                    ' cleared in this in-memory table, so the subreport shows no image.
                    dt_subLogo = PropertyLogo(" WHERE [Logo] = 'HEADER' ")
                    If dt_subLogo.Rows.Count > 0 Then
                        DisplayLogo = CBool(dt_subLogo.Rows(0).Item("DisplayLogo"))
                        DisplayAddress = CBool(dt_subLogo.Rows(0).Item("DisplayAddress"))
                        DisplayPhoneNo = CBool(dt_subLogo.Rows(0).Item("DisplayPhone"))
                        If IsDBNull(dt_subLogo.Rows(0).Item("DisplayLogo")) = False AndAlso CInt(dt_subLogo.Rows(0).Item("DisplayLogo")) = 0 Then
                            For Each row As DataRow In dt_subLogo.Rows
                                row("LogoImage") = System.DBNull.Value
                            Next
                        End If
                        w_st.OpenSubreport("Business.PropertyLogo.rpt").SetDataSource(dt_subLogo)

                        Dim LogoImageObject As BlobFieldObject = CType(w_st.OpenSubreport("Business.PropertyLogo.rpt").ReportDefinition.ReportObjects("LogoImage"), BlobFieldObject)

                        ' A logo height times 10 below 2157 shrinks the image box to that height
                        ' and sets Top to half the leftover. For example, LogoHeight 150 gives
                        ' 1500, so Top becomes (box Height - 1500) \ 2. Larger logos keep the box
                        ' as designed.
                        If (CInt(dt_subLogo.Rows(0).Item("LogoHeight")) * 10) < 2157 Then

                            LogoImageObject.Top = (LogoImageObject.Height - (CInt(dt_subLogo.Rows(0).Item("LogoHeight")) * 10)) \ 2
                            LogoImageObject.Height = CInt(dt_subLogo.Rows(0).Item("LogoHeight")) * 10

                        End If

                        ' Width follows the same rule, with 5033 as the limit and Left as the
                        ' offset.
                        If (CInt(dt_subLogo.Rows(0).Item("LogoWidth")) * 10) < 5033 Then

                            LogoImageObject.Left = (LogoImageObject.Width - (CInt(dt_subLogo.Rows(0).Item("LogoWidth")) * 10)) \ 2
                            LogoImageObject.Width = CInt(dt_subLogo.Rows(0).Item("LogoWidth")) * 10

                        End If

                        LogoImageObject.ObjectFormat.HorizontalAlignment = CrystalDecisions.Shared.Alignment.HorizontalCenterAlign

                    Else
                        ' With no HEADER logo row, the address and phone print without a logo.
                        DisplayLogo = False
                        DisplayAddress = True
                        DisplayPhoneNo = True
                    End If

                    w_st.SetParameterValue("DisplayLogo", DisplayLogo)
                    w_st.SetParameterValue("DisplayAddress", DisplayAddress)
                    w_st.SetParameterValue("DisplayPhone", DisplayPhoneNo)

                    'parms
                    w_st.SetParameterValue("HotelName", Utility.GetHotelName())
                    w_st.SetParameterValue("StartDate", Utility.AccountingTimeStamp.ToShortDateString())
                    w_st.SetParameterValue("EndDate", Utility.AccountingTimeStamp.ToShortDateString())
                    w_st.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
                    w_st.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
                    w_st.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True))
                    ' PRINT_HOTEL_ADDRESS sends the values gathered above. Any other format blanks
                    ' the same seven parameters, so the report always receives them.
                    If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
                        w_st.SetParameterValue("Address", w_sAddress)
                        w_st.SetParameterValue("CityStateZip", w_CityState)
                        w_st.SetParameterValue("EMail", w_sWeb)
                        w_st.SetParameterValue("Phone", w_sPhone)
                        w_st.SetParameterValue("WebAddr", w_sWebAddr)
                        w_st.SetParameterValue("Country", w_CountryName)
                        w_st.SetParameterValue("HotelAddr2", w_sAddress2)
                    Else
                        w_st.SetParameterValue("Address", "")
                        w_st.SetParameterValue("CityStateZip", "")
                        w_st.SetParameterValue("EMail", "")
                        w_st.SetParameterValue("Phone", "")
                        w_st.SetParameterValue("WebAddr", "")
                        w_st.SetParameterValue("Country", "")
                        w_st.SetParameterValue("HotelAddr2", "")
                    End If

                    If Not (IsDBNull(dtStatementData.Rows(0).Item("ID"))) Then
                        w_st.SetParameterValue("Owner_ID", CStr(dtStatementData.Rows(0).Item("ID")))
                    Else
                        w_st.SetParameterValue("Owner_ID", "")
                    End If

                    If Not (IsDBNull(dtStatementData.Rows(0).Item("OwnerName"))) Then
                        w_st.SetParameterValue("Owner_Name", CStr(dtStatementData.Rows(0).Item("OwnerName")))
                    Else
                        w_st.SetParameterValue("Owner_Name", "")
                    End If

                    If Not (IsDBNull(dtStatementData.Rows(0).Item("Address"))) Then
                        w_st.SetParameterValue("Owner_ADDR", CStr(dtStatementData.Rows(0).Item("Address")))
                    Else
                        w_st.SetParameterValue("Owner_ADDR", "")
                    End If

                    If Not (IsDBNull(dtStatementData.Rows(0).Item("City"))) Then
                        w_st.SetParameterValue("Owner_CITY", CStr(dtStatementData.Rows(0).Item("City")))
                    Else
                        w_st.SetParameterValue("Owner_CITY", "")
                    End If

                    If Not (IsDBNull(dtStatementData.Rows(0).Item("State"))) Then
                        w_st.SetParameterValue("Owner_STATE", CStr(dtStatementData.Rows(0).Item("State")))
                    Else
                        w_st.SetParameterValue("Owner_STATE", "")
                    End If

                    If Not (IsDBNull(dtStatementData.Rows(0).Item("Zip"))) Then
                        w_st.SetParameterValue("Owner_ZIP", CStr(dtStatementData.Rows(0).Item("Zip")))
                    Else
                        w_st.SetParameterValue("Owner_ZIP", "")
                    End If

                    ' Applies the same country rule as the check branch, sent as GuestCountry.
                    If dt_subLogo.Rows.Count > 0 AndAlso CBool(dt_subLogo.Rows(0).Item("PrintGuestCountry")) = True Then
                        pvGuest_Country = dtStatementData.Rows(0).Item("CountryName") & ""
                    Else
                        If UCase(dtStatementData.Rows(0).Item("CountryName") & "") = UCase(pvCountry) Then
                            pvGuest_Country = ""
                        Else
                            pvGuest_Country = dtStatementData.Rows(0).Item("CountryName") & ""
                        End If
                    End If
                    w_st.SetParameterValue("GuestCountry", pvGuest_Country)

                    ' TaxID stays blank unless the PRINT_HOTEL_ADDRESS branch read it from the
                    ' property row.
                    w_st.SetParameterValue("TaxID", pvOwn_TaxID)

                    w_st.SetParameterValue("STNUM", CStr(i))

                    'New code
                    objPrintDialog.Document = New System.Drawing.Printing.PrintDocument()
                    objPrintDialog.PrinterSettings = New System.Drawing.Printing.PrinterSettings()

                    'Set Printer Name To Last User Defined Printer Selection
                    w_st.PrintOptions.PrinterName = m_PrinterName

                    'preview or print the check
                    If Trim(w_st.PrintOptions.PrinterName) <> m_PrinterName Or Trim(m_PrinterName) = String.Empty Then
                        If objPrintDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

                            m_PrinterName = objPrintDialog.PrinterSettings.PrinterName
                            w_st.PrintOptions.PrinterName = m_PrinterName
                            ' Statements print pages 1 through 999, so a multi-page statement
                            ' comes out whole.
                            w_st.PrintToPrinter(1, True, 1, 999)

                            bLocalReturn = True
                        Else
                            bLocalReturn = False
                        End If
                    Else
                        w_st.PrintToPrinter(1, True, 1, 999)
                        bLocalReturn = True
                    End If

                End If
            End If

            'update the audit trail with the information just processed
            For Each drRow In aUsedCheckNumbers.Rows
                ' Each row of the pair adds one column to sUpdateChk, whether or not a document
                ' printed for it.
                iCheckRecord += 1
                ReDim Preserve sUpdateChk(5, iCheckRecord)


                ' The category code comes from the first 10 or 13 characters, trimmed and
                ' lowercased. "Work Order 12" gives WO, "PM Work Order" gives PWO, and anything
                ' else gives F. Neither prefix starts the other, so the order of the tests does
                ' not matter.
                If LCase(Microsoft.VisualBasic.Left(Trim(CStr(drRow.Item("Category"))), 10)) = "work order" Then
                    sUpdateChk(1, iCheckRecord) = "WO" 'work orders always do not affect the balance (?)
                ElseIf LCase(Microsoft.VisualBasic.Left(Trim(CStr(drRow.Item("Category"))), 13)) = "pm work order" Then
                    sUpdateChk(1, iCheckRecord) = "PWO" 'pm's always affect the balance
                Else
                    sUpdateChk(1, iCheckRecord) = "F" 'see if balance is affected by payments?
                End If

                sUpdateChk(2, iCheckRecord) = CStr(drRow.Item("CatID"))
                ' Every row of one pair records the same number i, tying those details to one
                ' check.
                sUpdateChk(3, iCheckRecord) = CStr(i)
                sUpdateChk(4, iCheckRecord) = CStr(Globals.VM_EmpLogIn.EmployeeID)
                sUpdateChk(5, iCheckRecord) = Utility.AccountingTimeStamp.ToShortDateString

            Next

            'update the check number
            i += 1

        Next

        ' Reflects the last pair that printed or was cancelled, and is False when none was.
        Return bLocalReturn

    End Function

    Private Sub AssignStatements()
        Dim StartDate As Date = Utility.AccountingTimeStamp()
        Dim EmpID As Integer = Globals.VM_EmpLogIn.EmployeeID
        Dim iStartCheckNumber As Integer = CInt(txtStartChkNum.Text)
    End Sub

    ''' <summary>
    ''' Prints one OwnerCommStmt for the rows whose CatID appears in aOwnersList, which is a CatID
    ''' list from GetOwnDetailIDList. The number is iCheckNumber when positive. Otherwise it is the
    ''' number stored for the first row's CatID, or the next free number if none is stored. Returns
    ''' True only when the report went to a printer.
    ''' </summary>
    Private Function PrintStatements(ByRef aOwnersList() As Integer, ByVal iCheckNumber As Integer) As Boolean

        Dim aStatementData As New DataTable
        Dim w_rpt As ReportDocument
        Dim dstDetails As New DataTable
        Dim objPrintDialog As New PrintDialog()

        Dim bLocalReturn As Boolean

        Dim drRow As DataRow

        Dim w_sAddress As String = ""
        Dim w_sAddress2 As String = ""
        Dim w_sWebAddr As String = ""
        Dim Owner_Name As String
        Dim w_sCityState As String = ""
        Dim w_sPhone As String = ""
        Dim w_sWeb As String = ""
        Dim w_CheckNum As String

        Dim iPropertyCountry As Integer
        Dim w_CountryName As String = ""

        Dim dtCountryName As New DataTable
        Dim aRptParamFields As New ParameterFields

        Dim iOwnerRecord As Integer
        Dim pvOwn_Phone As String = ""
        Dim pvOwn_TaxID As String = ""

        dt_subLogo = PropertyLogo(" WHERE [Logo] = 'HEADER' ")

        ' Property header fields are read only in PRINT_HOTEL_ADDRESS format; other formats send
        ' blanks further down.
        If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then

            If m_dtPropertyInfo Is Nothing OrElse m_dtPropertyInfo.Rows.Count = 0 Then
                m_dtPropertyInfo = Globals.Tables.PropertyInfo("")
            End If

            If m_dtPropertyInfo.Rows(0).Item("PropertyName") IsNot System.Convert.DBNull Then
                Owner_Name = CStr(m_dtPropertyInfo.Rows(0).Item("PropertyName"))
            End If

            'add fields from the missing table for the category title
            If m_dtPropertyInfo.Rows(0).Item("Addr1") IsNot System.Convert.DBNull Then
                w_sAddress = CStr(m_dtPropertyInfo.Rows(0).Item("Addr1"))
            End If

            If m_dtPropertyInfo.Rows(0).Item("City") IsNot System.Convert.DBNull Then
                w_sCityState = CStr(m_dtPropertyInfo.Rows(0).Item("City"))
            End If

            If m_dtPropertyInfo.Rows(0).Item("State") IsNot System.Convert.DBNull Then
                w_sCityState = w_sCityState & ", " & m_dtPropertyInfo.Rows(0).Item("State")
            End If

            If m_dtPropertyInfo.Rows(0).Item("Zip") IsNot System.Convert.DBNull Then
                w_sCityState = w_sCityState & "  " & m_dtPropertyInfo.Rows(0).Item("Zip")
            End If

            If m_dtPropertyInfo.Rows(0).Item("AreaCode") IsNot System.Convert.DBNull Then
                w_sPhone = "(" & CStr(m_dtPropertyInfo.Rows(0).Item("AreaCode")) & ") "
            End If

            If m_dtPropertyInfo.Rows(0).Item("Telephone") IsNot System.Convert.DBNull Then
                w_sPhone = w_sPhone & Microsoft.VisualBasic.Left(CStr(m_dtPropertyInfo.Rows(0).Item("Telephone")), Globals.VM_App.iTelephonePart2) & "-"
                w_sPhone = w_sPhone & Mid(CStr(m_dtPropertyInfo.Rows(0).Item("Telephone")), Globals.VM_App.iTelephonePart2 + 1)
            End If

            If m_dtPropertyInfo.Rows(0).Item("Email") IsNot System.Convert.DBNull Then
                w_sWeb = CStr(m_dtPropertyInfo.Rows(0).Item("Email"))
            End If

            If m_dtPropertyInfo.Rows(0).Item("WebAddress") IsNot System.Convert.DBNull Then
                w_sWebAddr = CStr(m_dtPropertyInfo.Rows(0).Item("WebAddress"))
            End If

            ' The property country ID is turned into a name through dbo.udf_VM_GetCountryNameByID.
            ' pvOwn_Phone carries that name to the Country parameter when PrintPropertyCountry is
            ' set, and is empty otherwise.
            iPropertyCountry = CInt(m_dtPropertyInfo.Rows(0).Item("Country"))
            dtCountryName = Globals.SQLServer.ExecSQLReturnDT("Select dbo.udf_VM_GetCountryNameByID (" & CStr(iPropertyCountry) & ")", "NewTable")

            If dtCountryName IsNot Nothing AndAlso dtCountryName.Rows.Count > 0 Then
                w_CountryName = CStr(dtCountryName.Rows(0).Item(0))
            End If

            If dt_subLogo.Rows.Count > 0 AndAlso CBool(dt_subLogo.Rows(0).Item("PrintPropertyCountry")) = True Then
                pvOwn_Phone = w_CountryName
            Else
                pvOwn_Phone = ""
            End If

            If m_dtPropertyInfo.Rows(0).Item("TaxID") IsNot System.Convert.DBNull Then
                pvOwn_TaxID = CStr(m_dtPropertyInfo.Rows(0).Item("TaxID"))
            End If

            If m_dtPropertyInfo.Rows(0).Item("Addr2") IsNot System.Convert.DBNull Then
                w_sAddress2 = CStr(m_dtPropertyInfo.Rows(0).Item("Addr2"))
            End If

        End If

        ' Filtering a copy leaves m_dtDetails intact for the next owner.
        dstDetails = m_dtDetails.Copy()

        ' filter for all rows not in the aOwnersList
        For Each drRow In dstDetails.Rows

            If drRow.RowState <> DataRowState.Deleted Then
                'If this is not the detail in the list of allowed ones
                If Me.IDInList(CInt(drRow.Item("CatID")), aOwnersList) = -1 Then
                    'Mark it for deletion
                    drRow.Delete()
                End If
            End If

        Next
        'write this back
        dstDetails.AcceptChanges()
        ' Rows(0) needs at least one matching CatID. The owner ID and the stored check number come
        ' from the first row left.
        iOwnerRecord = CInt(dstDetails.Rows(0).Item("OwnerID"))
        w_CheckNum = CStr(Reports.GetCheckNumberOwner(CInt(dstDetails.Rows(0).Item("CatID"))))
        ' GetCheckNumberOwner returns -1 when the CatID has no number yet, so the next free owner
        ' number is used instead.
        If w_CheckNum = "-1" Then
            w_CheckNum = CStr(Reports.GetNextCheckNumberOwner)
        End If
        aStatementData = Business.Owner.GetOwnerContactInfo(iOwnerRecord)
        Reports.CLOwnerStatementText()
        'If Owner Doesn't Have Contact Info - Don't Process A Check

        If aStatementData.Rows.Count > 0 And dstDetails.Rows.Count > 0 Then
            'fill the report

            w_rpt = ReportFactory.Get("OwnerCommStmt", False, False)

            'set the datasource
            w_rpt.SetDataSource(dstDetails)

            'parms
            Reports.SetParamFieldValue(aRptParamFields, "HotelName", Utility.GetHotelName(), "")
            Reports.SetParamFieldValue(aRptParamFields, "StartDate", Utility.AccountingTimeStamp.ToShortDateString(), "")
            Reports.SetParamFieldValue(aRptParamFields, "EndDate", Utility.AccountingTimeStamp.ToShortDateString(), "")
            Reports.SetParamFieldValue(aRptParamFields, "Clerk", Globals.VM_EmpLogIn.EmpLogIn, "")
            Reports.SetParamFieldValue(aRptParamFields, "DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "")
            Reports.SetParamFieldValue(aRptParamFields, "CurrSymb", Globals.VM_Format.CurrSymb(True), "")
            ' Same header rule as PrintChecks: PRINT_HOTEL_ADDRESS sends the property values and
            ' other formats send blanks.
            If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then
                Reports.SetParamFieldValue(aRptParamFields, "Address", w_sAddress, "")
                Reports.SetParamFieldValue(aRptParamFields, "CityStateZip", w_sCityState, "")
                Reports.SetParamFieldValue(aRptParamFields, "Email", w_sWeb, "")
                Reports.SetParamFieldValue(aRptParamFields, "Phone", w_sPhone, "")
                Reports.SetParamFieldValue(aRptParamFields, "WebAddr", w_sWebAddr, "")
                Reports.SetParamFieldValue(aRptParamFields, "Country", pvOwn_Phone, "")
                Reports.SetParamFieldValue(aRptParamFields, "HotelAddr2", w_sAddress2, "")
            Else
                Reports.SetParamFieldValue(aRptParamFields, "Address", "", "")
                Reports.SetParamFieldValue(aRptParamFields, "CityStateZip", "", "")
                Reports.SetParamFieldValue(aRptParamFields, "Email", "", "")
                Reports.SetParamFieldValue(aRptParamFields, "Phone", "", "")
                Reports.SetParamFieldValue(aRptParamFields, "WebAddr", "", "")
                Reports.SetParamFieldValue(aRptParamFields, "Country", "", "")
                Reports.SetParamFieldValue(aRptParamFields, "HotelAddr2", "", "")
            End If
            'add fields from the missing table for the category title

            If IsDBNull(aStatementData.Rows(0).Item("ID")) = False Then
                Reports.SetParamFieldValue(aRptParamFields, "Owner_ID", CStr(aStatementData.Rows(0).Item("ID")), "")
            Else
                Reports.SetParamFieldValue(aRptParamFields, "Owner_ID", "", "")
            End If

            If IsDBNull(aStatementData.Rows(0).Item("OwnerName")) = False Then
                Reports.SetParamFieldValue(aRptParamFields, "Owner_Name", CStr(aStatementData.Rows(0).Item("OwnerName")), "")
            Else
                Reports.SetParamFieldValue(aRptParamFields, "Owner_Name", "", "")
            End If

            If IsDBNull(aStatementData.Rows(0).Item("Phone")) = False Then
                Reports.SetParamFieldValue(aRptParamFields, "Phone", CStr(aStatementData.Rows(0).Item("Phone")), "")
            Else
                Reports.SetParamFieldValue(aRptParamFields, "Phone", "", "")
            End If

            If IsDBNull(aStatementData.Rows(0).Item("Email")) = False Then
                Reports.SetParamFieldValue(aRptParamFields, "EMail", CStr(aStatementData.Rows(0).Item("Email")), "")
            Else
                Reports.SetParamFieldValue(aRptParamFields, "EMail", "", "")
            End If

            If IsDBNull(aStatementData.Rows(0).Item("Address")) = False Then
                Reports.SetParamFieldValue(aRptParamFields, "Owner_ADDR", CStr(aStatementData.Rows(0).Item("Address")), "")
            Else
                Reports.SetParamFieldValue(aRptParamFields, "Owner_ADDR", "", "")
            End If

            If IsDBNull(aStatementData.Rows(0).Item("City")) = False Then
                Reports.SetParamFieldValue(aRptParamFields, "Owner_CITY", CStr(aStatementData.Rows(0).Item("City")), "")
            Else
                Reports.SetParamFieldValue(aRptParamFields, "Owner_CITY", "", "")
            End If

            If IsDBNull(aStatementData.Rows(0).Item("State")) = False Then
                Reports.SetParamFieldValue(aRptParamFields, "Owner_STATE", CStr(aStatementData.Rows(0).Item("State")), "")
            Else
                Reports.SetParamFieldValue(aRptParamFields, "Owner_STATE", "", "")
            End If

            If IsDBNull(aStatementData.Rows(0).Item("Zip")) = False Then
                Reports.SetParamFieldValue(aRptParamFields, "Owner_ZIP", CStr(aStatementData.Rows(0).Item("Zip")), "")
            Else
                Reports.SetParamFieldValue(aRptParamFields, "Owner_ZIP", "", "")
            End If

            ' IIf evaluates both arguments, so w_CheckNum is always fetched above. For example,
            ' ProcessStatements passes 1001, so STNUM is 1001.
            Reports.SetParamFieldValue(aRptParamFields, "STNUM", IIf(iCheckNumber > 0, iCheckNumber, w_CheckNum), "")
            Reports.SetParamFieldValue(aRptParamFields, "TaxID", pvOwn_TaxID, "")
            If IsDBNull(aStatementData.Rows(0).Item("CountryName")) = False Then
                Reports.SetParamFieldValue(aRptParamFields, "CountryName", CStr(aStatementData.Rows(0).Item("CountryName")), "")
            Else
                Reports.SetParamFieldValue(aRptParamFields, "CountryName", "", "")
            End If

            ' The logo subreport is set up through Reports.SetUpLetterHeadLogo, where PrintChecks
            ' does it inline.
            Reports.SetUpLetterHeadLogo(dt_subLogo, w_rpt, "Business.PropertyLogo.rpt")
            ' Without a HEADER logo row, the address and phone show and the logo does not.
            If dt_subLogo.Rows.Count > 0 Then
                Reports.SetParamFieldValue(aRptParamFields, "DisplayLogo", CBool(dt_subLogo.Rows(0).Item("DisplayLogo")), "")
                Reports.SetParamFieldValue(aRptParamFields, "DisplayAddress", CBool(dt_subLogo.Rows(0).Item("DisplayAddress")), "")
                Reports.SetParamFieldValue(aRptParamFields, "DisplayPhone", CBool(dt_subLogo.Rows(0).Item("DisplayPhone")), "")
            Else
                Reports.SetParamFieldValue(aRptParamFields, "DisplayLogo", False, "")
                Reports.SetParamFieldValue(aRptParamFields, "DisplayAddress", True, "")
                Reports.SetParamFieldValue(aRptParamFields, "DisplayPhone", True, "")
            End If

            Reports.SetParametersForMainReport(w_rpt, aRptParamFields, "")

            'New code
            objPrintDialog.Document = New System.Drawing.Printing.PrintDocument()
            objPrintDialog.PrinterSettings = New System.Drawing.Printing.PrinterSettings()

            'Set Printer Name To Last User Defined Printer Selection
            w_rpt.PrintOptions.PrinterName = m_PrinterName

            'print the report

            If Trim(w_rpt.PrintOptions.PrinterName) <> m_PrinterName Or Trim(m_PrinterName) = String.Empty Then
                ' Same printer rule as PrintChecks: the dialog opens only while no printer is
                ' remembered, and cancelling returns False.
                If objPrintDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    m_PrinterName = objPrintDialog.PrinterSettings.PrinterName
                    w_rpt.PrintOptions.PrinterName = m_PrinterName
                    w_rpt.PrintToPrinter(1, True, 1, 999)

                    bLocalReturn = True
                Else
                    bLocalReturn = False
                End If
            Else
                w_rpt.PrintToPrinter(1, True, 1, 999)
                bLocalReturn = True
            End If

        End If
        ' False when the owner has no contact info or the dialog was cancelled.
        Return bLocalReturn

    End Function
#Region "Filtering"
    ''' <summary>
    ''' Index 0 selects checks and index 1 statements. Any other index sets NONE, which
    ''' pbPrint_Click refuses.
    ''' </summary>
    Private Sub cboSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSelect.SelectedIndexChanged
        Select Case cboSelect.SelectedIndex
            Case 0
                m_Mode = eMode.CHECKS
            Case 1
                m_Mode = eMode.STATEMENTS
            Case Else
                m_Mode = eMode.NONE
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' The grey image shows while the pointer is off the button.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    ''' <summary>
    ''' The blue image shows while the pointer is over the button, loaded from the frmSAM_pics set
    ''' through Globals.Translate.
    ''' </summary>
    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    ''' <summary>
    ''' Same grey and blue swap as pbCancel.
    ''' </summary>
    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        Me.pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        Me.pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

#Region "Utilities--Build Amount String"

    ''' <summary>
    ''' Spells a check amount in capitals for the check's amount line. The whole dollars are read
    ''' digit by digit from the text of the rounded amount, and the cents come out as digits over
    ''' 100. For example, 45.5 gives "FORTY FIVE  DOLLARS  AND 50/100 ".
    ''' </summary>
    Private Function BuildAmountString(ByVal dAmt As Decimal) As String
        Dim AmtThousandsStr As String
        Dim AmtTensStr As String
        Dim AmtHundredsStr As String
        Dim AmtOnesStr As String
        Dim AmtCentsStr As String
        Dim CharLoc As Integer
        Dim StrLen As Integer
        Dim dTempAmt As Decimal

        ' Rounding to two places keeps at most two digits after the point for the cents split.
        dTempAmt = Math.Round(dAmt, 2)

        Dim strDollarAmt As String = dTempAmt

        StrLen = Len(strDollarAmt)

        'remove chars to right of the following:  .,D E
        CharLoc = InStr(strDollarAmt, "D", CompareMethod.Text)
        If CharLoc > 0 Then
            strDollarAmt = Mid$(strDollarAmt, 1, CharLoc - 1)
        End If

        CharLoc = InStr(strDollarAmt, ".", CompareMethod.Text)
        ' Two digits after the point are used as they are. A single digit gets a trailing zero, so
        ' "12.5" gives " AND 50/100 ".
        If CharLoc > 0 And CharLoc + 1 <= StrLen Then
            If CharLoc > 0 And CharLoc + 2 <= StrLen Then
                AmtCentsStr = " AND " & Mid$(strDollarAmt, CharLoc + 1, 2) & AmtCents
                strDollarAmt = Mid$(strDollarAmt, 1, CharLoc - 1)
                StrLen = Len(strDollarAmt)
            Else
                AmtCentsStr = " AND " & Mid$(strDollarAmt, CharLoc + 1, 1) & "0" & AmtCents
                strDollarAmt = Mid$(strDollarAmt, 1, CharLoc - 1)
                StrLen = Len(strDollarAmt)
            End If
        Else
            ' With no decimal point, as for a whole amount like "120", the cents read " AND 0/100
            ' ".
            AmtCentsStr = " AND 0/100 "
        End If

        ' A zero or negative amount skips the words and reads "ZERO". PrintChecks calls this only
        ' for positive totals.
        If StrLen >= 1 And CDec(strDollarAmt) > 0 Then
            ' The last two digits give the tens and ones words. For example, "45" gives FORTY
            ' FIVE, "15" uses the teens table for FIFTEEN, "10" and "20" give TEN and TWENTY, and
            ' "05" gives FIVE.
            Select Case strDollarAmt.Chars(StrLen - 1)
                Case "0"c
                    Select Case strDollarAmt.Chars(StrLen - 2)
                        Case "0"c
                            AmtOnesStr = String.Empty
                            AmtTensStr = String.Empty
                        Case Else
                            AmtOnesStr = String.Empty
                            AmtTensStr = AmtTens(CInt(CStr(strDollarAmt.Chars(StrLen - 2))) - 1)
                    End Select
                Case Else
                    If StrLen >= 2 Then
                        Select Case strDollarAmt.Chars(StrLen - 2)
                            Case "0"c
                                AmtOnesStr = AmtOnes(CInt(CStr(strDollarAmt.Chars(StrLen - 1))) - 1)
                                AmtTensStr = String.Empty
                            Case "1"c
                                AmtOnesStr = String.Empty
                                AmtTensStr = AmtTeens(CInt(CStr(strDollarAmt.Chars(StrLen - 1))) - 1)
                            Case Else
                                AmtOnesStr = AmtOnes(CInt(CStr(strDollarAmt.Chars(StrLen - 1))) - 1)
                                AmtTensStr = AmtTens(CInt(CStr(strDollarAmt.Chars(StrLen - 2))) - 1)
                        End Select
                    Else
                        AmtOnesStr = AmtOnes(CInt(CStr(strDollarAmt.Chars(StrLen - 1))) - 1)
                        AmtTensStr = String.Empty
                    End If
            End Select
            Select Case StrLen
                Case 1, 2
                    'words output by ones and tens
                Case 3
                    ' For example, "345" gives THREE HUNDRED FORTY FIVE.
                    AmtHundredsStr = AmtOnes(CInt(CStr(strDollarAmt.Chars(0))) - 1) & "HUNDRED "

                    'words output by ones, tens and hundreds
                Case 4
                    ' Four digits are read as a count of hundreds. For example, 2345 gives "TWENTY
                    ' THREE HUNDRED FORTY FIVE", 1200 gives "TWELVE HUNDRED", and 1045 gives "TEN
                    ' HUNDRED FORTY FIVE".
                    Select Case strDollarAmt.Chars(1)
                        Case "0"c
                            Select Case strDollarAmt.Chars(0)
                                Case "0"c
                                    AmtHundredsStr = String.Empty
                                    AmtThousandsStr = String.Empty
                                Case Else
                                    AmtHundredsStr = String.Empty
                                    AmtThousandsStr = AmtTens(CInt(CStr(strDollarAmt.Chars(0))) - 1) & "HUNDRED "
                            End Select
                        Case Else
                            Select Case strDollarAmt.Chars(0)
                                Case "0"c
                                    AmtHundredsStr = AmtOnes(CInt(CStr(strDollarAmt.Chars(1))) - 1) & "HUNDRED "
                                    AmtThousandsStr = String.Empty
                                Case "1"c
                                    AmtHundredsStr = String.Empty
                                    AmtThousandsStr = AmtTeens(CInt(CStr(strDollarAmt.Chars(1))) - 1) & "HUNDRED "
                                Case Else
                                    AmtHundredsStr = AmtOnes(CInt(CStr(strDollarAmt.Chars(1))) - 1) & "HUNDRED "
                                    AmtThousandsStr = AmtTens(CInt(CStr(strDollarAmt.Chars(0))) - 1)
                            End Select
                    End Select
                Case 5, 6
                    ' Five and six digits get a thousands word: 12345 gives "TWELVE THOUSAND THREE
                    ' HUNDRED FORTY FIVE".
                    AmtThousandsStr = HundredsWords(Mid$(strDollarAmt, 1, StrLen - 3)) & "THOUSAND "
                    ' A zero hundreds digit adds nothing. For example, 100500 gives "ONE HUNDRED
                    ' THOUSAND FIVE HUNDRED".
                    If strDollarAmt.Chars(StrLen - 3) <> "0"c Then
                        AmtHundredsStr = AmtOnes(CInt(CStr(strDollarAmt.Chars(StrLen - 3))) - 1) & "HUNDRED "
                    End If
                Case Else
            End Select
        Else
            AmtOnesStr = "ZERO "
        End If

        ' The parts join as thousands, hundreds, tens, ones. Each word carries its own trailing
        ' space, so the spacing before DOLLARS and before AND is doubled.
        Return AmtThousandsStr & AmtHundredsStr & AmtTensStr & AmtOnesStr & " DOLLARS " & AmtCentsStr

    End Function

    ' Words for a number of up to three digits, nothing for zero.
    Private Function HundredsWords(ByVal sDigits As String) As String

        ' Mod 1000 keeps at most the last three digits.
        Dim iNum As Integer = CInt(sDigits) Mod 1000
        Dim sWords As String = ""

        If iNum \ 100 > 0 Then sWords = AmtOnes(iNum \ 100 - 1) & "HUNDRED "
        iNum = iNum Mod 100
        ' Values from 11 to 19 use the teens table, while 10 falls through to the tens table as
        ' TEN. For example, 215 gives TWO HUNDRED FIFTEEN and 310 gives THREE HUNDRED TEN.
        If iNum >= 11 And iNum <= 19 Then
            sWords = sWords & AmtTeens(iNum - 11)
        Else
            If iNum \ 10 > 0 Then sWords = sWords & AmtTens(iNum \ 10 - 1)
            If iNum Mod 10 > 0 Then sWords = sWords & AmtOnes(iNum Mod 10 - 1)
        End If

        Return sWords

    End Function

#End Region

End Class
