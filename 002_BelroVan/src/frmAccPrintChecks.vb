' Prints travel agent commission checks or statements from the detail rows a caller places in
' m_dtDetails, numbering them upward from a starting check number the user enters. On load, rows
' not marked Pay are removed and the next free check number is proposed; on Print the number is
' checked, SetupTAAccounts groups the remaining rows by travel agent, and ProcessChecks or
' ProcessStatements gives each agent (or each page of ten details for checks) its own number
' before printing one Crystal report for it. Each print routine reads its number back from the
' detail IDs just assigned, so assignment must precede printing. The printer picked in the first
' dialog is held in m_PrinterName for the rest of that click and then cleared. At the end the user
' is asked whether to mark the commissions paid, which logs the used range and sets SaveChanges,
' or else the range is voided.
Option Compare Text

#Region " System Imports "

Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business
Imports BelroVan.Data

#End Region

Public Class frmAccPrintChecks
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prompt texts shown by pbPrint_Click and the two process routines; as public fields they can
    ''' be reassigned from outside before the form runs.
    ''' </summary>
    Public m_sMsg_This_number_is_already_used As String = "This number is already used."
    Public m_sMsg_Please_Select_a_different_number As String = "Please Select a different number."
    Public m_sMsg_Please_enter_a_check_number_larger_than As String = "Please enter a check number larger than"
    Public m_sMsg_Please_Select_Checks_or_Statements As String = "Please Select Checks or Statements."
    Public m_sMsg_Please_enter_a_valid_starting_check_Num As String = "Please enter a valid starting check #."
    Public m_sMsg_Please_enter_a_valid_Statement_Num As String = "Please enter a valid Statement #."
    Public m_sMsg_Update_the_printed_travel_agent_commissions_as_paid As String = "Update the printed travel agent commissions as paid?"

    ''' <summary>
    ''' Action codes handed to TravelAgent.TALogAction; only PRINT_CHECKS is passed here, for
    ''' statement runs as well as check runs.
    ''' </summary>
    Public Enum eTAAction
        PRINT_CHECKS = 1
        POST_CHARGES = 2
        PRINT_STATEMENT = 3
        PRINT_INVOICE = 4
        MEMBER_BILLING = 5
        VOID_CHECK = 6
    End Enum

    ''' <summary>
    ''' Compared with the value from Reports.ReportHeaderFormat; only PRINT_HOTEL_ADDRESS changes
    ''' what PrintStatements sends to the report.
    ''' </summary>
    Public Enum eHeaderFormat
        NOT_SET = 0
        PREPRINTED = 1
        USER_SELECTED_LOGO = 2
        PRINT_HOTEL_ADDRESS = 3
    End Enum

    ''' <summary>
    ''' Chosen through cboSelect: index 0 gives CHECKS, index 1 STATEMENTS, any other index NONE.
    ''' </summary>
    Private Enum eMode
        CHECKS = 0
        STATEMENTS = 1
        NONE = 2
    End Enum

    ''' <summary>
    ''' Backs CheckDate; nothing else in this form reads it.
    ''' </summary>
    Private m_DayOf As DateTime
    ''' <summary>
    ''' Word tables filled by InitAmountStrings: AmtOnes and AmtTens are indexed by digit minus one,
    ''' AmtTeens by the ones digit minus one for 11 to 19, so ELEVEN sits at index 0.
    ''' BuildAmountString and HundredsWords both read them.
    ''' </summary>
    Dim AmtOnes(8) As String
    Dim AmtTeens(8) As String
    Dim AmtTens(8) As String
    Dim AmtCents As String
    ''' <summary>
    ''' Parallel lists built by SetupTAAccounts: entry i of m_aTAID is an agent ID and entry i of
    ''' m_aTARecCount is how many detail rows that agent has. Both are appended to, never cleared.
    ''' </summary>
    Dim m_aTAID As New ArrayList
    Dim m_aTARecCount As New ArrayList
    ''' <summary>
    ''' Empty means the next report must ask for a printer; PrintChecks and PrintStatements store
    ''' the dialog choice here so later reports in the same click reuse it.
    ''' </summary>
    Dim m_PrinterName As String
    ''' <summary>
    ''' Next check number found at load; pbPrint_Click rejects any start number below it.
    ''' </summary>
    Dim m_LowestCheckNum As Integer
    ''' <summary>
    ''' Property row read at load; PrintChecks uses its Country ID and PrintStatements its address
    ''' fields, fetching again if it is empty.
    ''' </summary>
    Dim m_dtPropertyInfo As New DataTable
    ''' <summary>
    ''' Backs SaveChanges: set True only when the user agrees to mark commissions paid, False when
    ''' they decline.
    ''' </summary>
    Dim m_bSaveChanges As Boolean
    Dim m_HeaderFormat As eHeaderFormat
    ''' <summary>
    ''' HEADER logo rows loaded in PrintStatements and used for the country flags, letterhead logo
    ''' and display switches.
    ''' </summary>
    Dim dt_subLogo As DataTable

#Region "Properties"

    ''' <summary>
    ''' Commission detail rows from the caller, read through the columns Pay, TravelAgentID,
    ''' TACurrentDetailID, Comm Amount and FormText. Load deletes unpaid rows from this table in
    ''' place, and the print routines work on copies of it.
    ''' </summary>
    Public m_dtDetails As New DataTable
    ''' <summary>
    ''' Decides which process routine pbPrint_Click runs; kept in step with cboSelect by its
    ''' SelectedIndexChanged handler.
    ''' </summary>
    Private m_Mode As eMode

    ''' <summary>
    ''' Read by the caller after the form closes; stays at its previous value when printing stops
    ''' early, since only the confirmation prompt sets it.
    ''' </summary>
    Public Property SaveChanges() As Boolean
        Get
            Return m_bSaveChanges
        End Get
        Set(ByVal Value As Boolean)
            m_bSaveChanges = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored only; the printing code takes its dates from Utility.AccountingTimeStamp instead.
    ''' </summary>
    Public Property CheckDate() As DateTime
        Get
            Return m_DayOf
        End Get
        Set(ByVal Value As DateTime)
            m_DayOf = Value
        End Set
    End Property

#End Region

#Region "Form Stuff"

    ''' <summary>
    ''' Order matters: the word tables and the Pay filter are ready before any printing, and setting
    ''' cboSelect to index 0 raises SelectedIndexChanged, which sets m_Mode to CHECKS when the index
    ''' actually changes.
    ''' </summary>
    Private Sub frmAccPrintChecks_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        InitAmountStrings()
        FilterTARecords()

        Dim nextChkNum As Integer

        AddHandler cboSelect.KeyDown, AddressOf Utility.ComboKeyDown

        ' Property info and header format are cached here for the print routines rather than
        ' fetched per report.
        m_dtPropertyInfo = DataGlobals.Tables.PropertyInfo("")
        m_HeaderFormat = Reports.ReportHeaderFormat()

        ' The proposed number is also the floor: with 1050 shown, a later start of 1049 is refused
        ' with the text "larger than 1049".
        nextChkNum = Reports.GetNextCheckNumber
        m_LowestCheckNum = nextChkNum
        txtStartChkNum.Text = CStr(nextChkNum)
        cboSelect.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Marks every remaining row whose Pay value is False as deleted; AcceptChanges then drops
    ''' those rows, so later Rows.Count, DataViews and Copy calls see only rows to be paid.
    ''' </summary>
    Private Sub FilterTARecords()

        Dim i As Integer

        For i = 0 To m_dtDetails.Rows.Count - 1
            If m_dtDetails.Rows(i).RowState <> DataRowState.Deleted AndAlso CBool(m_dtDetails.Rows(i).Item("Pay")) = False Then
                m_dtDetails.Rows(i).Delete()
            End If
        Next i

        m_dtDetails.AcceptChanges()

    End Sub

    ''' <summary>
    ''' Walks a view restricted to TACurrentDetailID &gt; 0 and sorted by TravelAgentID, so rows of
    ''' one agent are adjacent and each change of ID opens a new entry. Agent IDs 7, 7, 9 give
    ''' m_aTAID {7, 9} and m_aTARecCount {2, 1}.
    ''' </summary>
    Private Sub SetupTAAccounts()

        Dim iTARow As DataRowView

        Dim dvTAList As DataView

        Dim iCurrTAID As Integer
        Dim iCount As Integer
        Dim iTARecCount As Integer
        Dim iFoundIndex As Integer

        dvTAList = New DataView(m_dtDetails, "TACurrentDetailID > 0", "TravelAgentID", DataViewRowState.CurrentRows)

        iCount = 0
        iTARecCount = 0
        iCurrTAID = -1
        iFoundIndex = -1

        If m_dtDetails.Rows.Count > 0 Then

            For Each iTARow In dvTAList

                If CInt(iTARow("TravelAgentID")) <> iCurrTAID Then
                    iCurrTAID = CInt(iTARow("TravelAgentID"))
                    iTARecCount = 1
                    iCount += 1
                    m_aTAID.Add(iCurrTAID)
                    ' ArrayList.Add returns the new item's position, kept so later rows of the
                    ' same agent can overwrite that count.
                    iFoundIndex = m_aTARecCount.Add(iTARecCount)
                Else
                    iTARecCount += 1
                    m_aTARecCount.Item(iFoundIndex) = iTARecCount
                End If

            Next iTARow

        End If

    End Sub

    ''' <summary>
    ''' Collects every TACurrentDetailID of one agent in view order. The buffer is sized from the
    ''' whole table (VB bounds give Rows.Count + 1 slots), which is always enough, and then cut down
    ''' to the rows found.
    ''' </summary>
    Private Function GetTADetailIDList(ByVal iTravelAgentID As Integer) As Integer()

        Dim iTARow As DataRowView
        Dim dvTAList As DataView
        Dim aTAList(m_dtDetails.Rows.Count) As Integer
        Dim iIndex As Integer

        ' The filter is built from an integer, so the expression needs no quoting.
        dvTAList = New DataView(m_dtDetails, "TravelAgentID = " & CStr(iTravelAgentID), "TravelAgentID", DataViewRowState.CurrentRows)

        iIndex = 0
        For Each iTARow In dvTAList
            aTAList(iIndex) = CInt(iTARow("TACurrentDetailID"))
            iIndex = iIndex + 1
        Next iTARow

        ' Trims to the IDs found: three matches leave bounds 0 to 2, none leaves an upper bound of
        ' -1, an empty array.
        ReDim Preserve aTAList(iIndex - 1)

        Return aTAList

    End Function

    ''' <summary>
    ''' Returns only the block of ten IDs at positions iGroupOfTenID * 10 through +9 of the agent's
    ''' view. With 23 rows, groups 0 and 1 return ten IDs each and group 2 returns three.
    ''' </summary>
    Private Function GetTADetailIDList(ByVal iTravelAgentID As Integer, ByVal iGroupOfTenID As Integer) As Integer()

        Dim iTARow As DataRowView
        Dim dvTAList As DataView
        Dim aTAList() As Integer
        Dim iIndex As Integer
        Dim iTempIndex As Integer
        Dim iFirstOfList As Integer
        Dim iLastOfList As Integer

        dvTAList = New DataView(m_dtDetails, "TravelAgentID = " & CStr(iTravelAgentID), "TravelAgentID", DataViewRowState.CurrentRows)

        ' One slot more than the view holds; the final ReDim Preserve cuts it to the IDs actually
        ' copied.
        ReDim aTAList(dvTAList.Count)

        iIndex = 0
        iTempIndex = 0


        iFirstOfList = iGroupOfTenID * 10
        iLastOfList = iFirstOfList + 9

        For Each iTARow In dvTAList
            If iTempIndex >= iFirstOfList And iTempIndex <= iLastOfList Then
                aTAList(iIndex) = CInt(iTARow("TACurrentDetailID"))
                iIndex = iIndex + 1
            End If
            iTempIndex = iTempIndex + 1
        Next iTARow

        ReDim Preserve aTAList(iIndex - 1)

        Return aTAList

    End Function

    ''' <summary>
    ''' Every word ends in a space so BuildAmountString can join pieces without adding separators.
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

        ' Follows the two cent digits, so 50 cents reads "50/100 ".
        AmtCents = "/100 "

    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks run in order: numeric text, number not already used, number not below
    ''' m_LowestCheckNum. Only then are agents grouped and the mode routine run, after which the
    ''' form closes whether or not printing succeeded.
    ''' </summary>
    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click

        Cursor.Current = Cursors.WaitCursor

        If IsNumeric(txtStartChkNum.Text) = True Then
            ' Only the starting number is looked up; the numbers after it that the run consumes
            ' are taken in sequence.
            If Reports.CheckNumberUsed(CInt(txtStartChkNum.Text)) Then
                MsgBox(m_sMsg_This_number_is_already_used & vbCrLf + vbCrLf & m_sMsg_Please_Select_a_different_number)
            Else
                If m_LowestCheckNum > CInt(txtStartChkNum.Text) Then
                    MsgBox(m_sMsg_Please_enter_a_check_number_larger_than & " " & CStr(m_LowestCheckNum - 1))
                Else

                    ' Fills m_aTAID and m_aTARecCount, which both process routines loop over.
                    SetupTAAccounts()

                    Select Case m_Mode
                        Case eMode.CHECKS
                            ProcessChecks()
                            Cursor.Current = Cursors.Arrow
                            Me.Close()
                        Case eMode.STATEMENTS
                            ProcessStatements()
                            Cursor.Current = Cursors.Arrow
                            Me.Close()
                        Case eMode.NONE
                            MsgBox(m_sMsg_Please_Select_Checks_or_Statements)
                        Case Else

                    End Select
                End If
            End If
        Else
            ' With non-numeric text the prompt wording follows the selected mode.
            If m_Mode = eMode.CHECKS Then
                MsgBox(m_sMsg_Please_enter_a_valid_starting_check_Num)
            Else
                MsgBox(m_sMsg_Please_enter_a_valid_Statement_Num)
            End If
        End If

        ' Cleared so a later click asks for a printer again.
        m_PrinterName = String.Empty

    End Sub

#End Region

    ''' <summary>
    ''' Gives each agent one statement number in m_aTAID order from the start number. After the
    ''' first failed or cancelled print nothing more prints, but the number still advances. For a
    ''' start of 500 and three agents the numbers are 500, 501 and 502, and logging or voiding is
    ''' given 500 and 503.
    ''' </summary>
    Private Sub ProcessStatements()

        ' One timestamp and clerk are shared by every number assigned in this run.
        Dim dtUpdateTime As DateTime = Utility.AccountingTimeStamp
        Dim iChkNum As Integer
        Dim aTAList() As Integer
        Dim iClerkID As Integer = Globals.VM_EmpLogIn.EmployeeID
        Dim iTAID As Integer
        Dim bStatusOK As Boolean = True

        iChkNum = CInt(Trim(txtStartChkNum.Text))

        For Each iTAID In m_aTAID
            If bStatusOK = True Then
                aTAList = GetTADetailIDList(iTAID)
                ' The number must be stored before printing, because PrintStatements reads it back
                ' from the first detail ID of the list.
                Reports.AssignCheckNumToTA(iChkNum, iClerkID, dtUpdateTime, aTAList)
                ' The And keeps the flag False once any statement has failed.
                bStatusOK = bStatusOK And PrintStatements(aTAList)
            End If
            iChkNum = iChkNum + 1
        Next iTAID

        If bStatusOK = True Then

            ' On Yes the range is logged and SaveChanges set; on No, or after a failed print, the
            ' range is voided and nothing is logged.
            If CInt(MsgBox(m_sMsg_Update_the_printed_travel_agent_commissions_as_paid, MsgBoxStyle.YesNo + MsgBoxStyle.Question)) = CInt(MsgBoxResult.Yes) Then
                ' Update check log since they chose to print the checks
                TravelAgent.TALogAction(eTAAction.PRINT_CHECKS, CInt(txtStartChkNum.Text), CInt(txtStartChkNum.Text) + m_aTAID.Count, Globals.VM_EmpLogIn.EmployeeID, CDate(Utility.AccountingTimeStamp.ToShortDateString()))
                Me.SaveChanges = True
            Else    ' User selected not to print checks so the checks are void

                Me.SaveChanges = False
                TravelAgent.TAVoidChecks(CInt(txtStartChkNum.Text), CInt(txtStartChkNum.Text) + m_aTAID.Count)

            End If

        Else

            TravelAgent.TAVoidChecks(CInt(txtStartChkNum.Text), CInt(txtStartChkNum.Text) + m_aTAID.Count)

        End If

    End Sub


    ''' <summary>
    ''' Prints one check per agent, or one per page of ten details when an agent has more than ten,
    ''' each page taking its own number. A start of 1000 with agents holding 23 and 4 details gives
    ''' 1000, 1001 and 1002 (10, 10 and 3 details) and then 1003, leaving iChkNum at 1004.
    ''' </summary>
    Private Sub ProcessChecks()

        Dim aTAList() As Integer
        Dim iTAID As Integer
        Dim dtUpdateTime As DateTime
        Dim iClerkID As Integer
        Dim iChkNum As Integer
        Dim bStatusOK As Boolean = True
        Dim iLastCheckNumber As Integer


        dtUpdateTime = Utility.AccountingTimeStamp
        iClerkID = Globals.VM_EmpLogIn.EmployeeID

        iChkNum = CInt(Trim(txtStartChkNum.Text))

        For Each iTAID In m_aTAID

            aTAList = GetTADetailIDList(iTAID)

            ' Ten details fit on one check; more are split so every printed check carries at most
            ' ten lines.
            If aTAList.Length > 10 Then

                ' Need to split check into multiple pages
                Dim iCalculation As Integer

                ' Page count rounds up: 23 details give 2 full pages plus 1 for the remaining 3;
                ' exactly 20 give 2.
                If aTAList.Length Mod 10 > 0 Then
                    iCalculation = CInt((aTAList.Length \ 10) + 1)
                Else
                    iCalculation = CInt(aTAList.Length \ 10)
                End If

                Dim aPageTAList() As Integer
                Dim iCounter As Integer

                For iCounter = 0 To iCalculation - 1
                    If bStatusOK = True Then
                        aPageTAList = GetTADetailIDList(iTAID, iCounter)
                        Reports.AssignCheckNumToTA(iChkNum, iClerkID, dtUpdateTime, aPageTAList)
                        ' Each page is assigned before it is printed, since PrintChecks looks the
                        ' number up through the page's first detail ID.
                        bStatusOK = bStatusOK And PrintChecks(aPageTAList)
                    End If
                    iChkNum = iChkNum + 1
                Next

            Else

                If bStatusOK = True Then
                    Reports.AssignCheckNumToTA(iChkNum, iClerkID, dtUpdateTime, aTAList)
                    ' After any failure the loop still advances iChkNum but prints nothing
                    ' further.
                    bStatusOK = PrintChecks(aTAList)
                End If
                iChkNum = iChkNum + 1

            End If

        Next iTAID

        If bStatusOK = True Then


            If CInt(MsgBox(m_sMsg_Update_the_printed_travel_agent_commissions_as_paid, MsgBoxStyle.YesNo + MsgBoxStyle.Question)) = CInt(MsgBoxResult.Yes) Then

                ' Update check logs since they chose to print the checks
                iLastCheckNumber = Reports.GetNextCheckNumber()
                ' The logged upper bound is one less than the number the store now reports as
                ' next, not iChkNum.
                iLastCheckNumber -= 1

                TravelAgent.TALogAction(eTAAction.PRINT_CHECKS, CInt(txtStartChkNum.Text), iLastCheckNumber, Globals.VM_EmpLogIn.EmployeeID, CDate(Utility.AccountingTimeStamp.ToShortDateString()))
                Me.SaveChanges = True

            Else    ' User selected not to print checks so the checks are void

                Me.SaveChanges = False
                ' iChkNum here is one past the last number consumed, e.g. 1004 after numbers 1000
                ' to 1003.
                TravelAgent.TAVoidChecks(CInt(txtStartChkNum.Text), iChkNum)

            End If

        Else

            TravelAgent.TAVoidChecks(CInt(txtStartChkNum.Text), iChkNum)

        End If

    End Sub


    ' returns -1 if ID not found in list
    Private Function IDInList(ByVal pID As Integer, ByRef IDList() As Integer) As Integer

        Dim CheckID As Integer

        ' On a match the ID itself is returned, not its position; callers only compare the result
        ' with -1.
        IDInList = -1

        For Each CheckID In IDList
            If CheckID = pID Then
                IDInList = pID
                Exit For
            End If
        Next CheckID

    End Function

    ''' <summary>
    ''' Rounds each row's Comm Amount with VM_Round before adding, so the total is built from the
    ''' same two-place amounts the check lines show.
    ''' </summary>
    Private Function GetCheckTotal(ByRef dtDetails As DataTable) As Decimal

        Dim dr As DataRow
        Dim dTotal As Decimal

        For Each dr In dtDetails.Rows
            dTotal = dTotal + modUtilities.VM_Round(dr.Item("Comm Amount"), 2)
        Next dr

        Return dTotal

    End Function

    ''' <summary>
    ''' Prints one TACommCheck report for the given detail IDs. It works on a copy of m_dtDetails
    ''' trimmed to those IDs, takes the agent and check number from the first kept row, and fills
    ''' the main report by parameter position and the TACommCheckHdr subreport by name with the same
    ''' values. Returns True once sent to the printer and False when the printer dialog is cancelled
    ''' or when contact info or rows are missing.
    ''' </summary>
    Private Function PrintChecks(ByRef aTAList() As Integer) As Boolean

        Dim sChkNum As String
        Dim dtLocal As New DataTable
        Dim rptCommCheck As ReportDocument
        Dim dtContactInfo As New DataTable
        Dim dlgPrint As New PrintDialog
        Dim bPrinterDialog As Boolean
        Dim iTAID As Integer
        Dim dr As DataRow
        Dim language As Integer

        ' A copy, so deleting rows for this check leaves the shared table whole for later agents
        ' and pages.
        dtLocal = m_dtDetails.Copy

        bPrinterDialog = True

        For Each dr In dtLocal.Rows

            ' Amounts are rounded in the copy before filtering, so the report rows and
            ' GetCheckTotal agree.
            dr.Item("Comm Amount") = modUtilities.VM_Round(dr.Item("Comm Amount"), 2)

            If dr.RowState <> DataRowState.Deleted AndAlso IDInList(dr.Item("TACurrentDetailID"), aTAList) = -1 Then
                dr.Delete()
            End If
        Next

        ' Deleted rows are dropped here, so Rows(0) is the first kept row; aTAList must match at
        ' least one row because Rows(0) is read before the count check below.
        dtLocal.AcceptChanges()

        iTAID = CInt(dtLocal.Rows(0)("TravelAgentID"))
        ' Reads back the number AssignCheckNumToTA stored for this list just before the call.
        sChkNum = CStr(Reports.GetCheckNumber(CInt(dtLocal.Rows(0)("TACurrentDetailID"))))

        dtContactInfo = TravelAgent.GetTravelAgentContactInfo(iTAID)

        If dtContactInfo.Rows.Count > 0 And dtLocal.Rows.Count > 0 Then

            rptCommCheck = ReportFactory.Get("TACommCheck", False, False)

            rptCommCheck.SetDataSource(dtLocal)

            rptCommCheck.OpenSubreport("TACommCheckHdr.rpt").SetDataSource(dtLocal)

            Dim HotelName As String = Utility.GetHotelName()
            ' Positional indexes must follow the parameter order of TACommCheck; the subreport
            ' receives the same values by name.
            rptCommCheck.SetParameterValue(0, HotelName)
            rptCommCheck.SetParameterValue("HotelName", HotelName, "TACommCheckHdr.rpt")

            rptCommCheck.SetParameterValue(1, Utility.AccountingTimeStamp.ToShortDateString())       'StartDate
            rptCommCheck.SetParameterValue("StartDate", Utility.AccountingTimeStamp.ToShortDateString(), "TACommCheckHdr.rpt")

            rptCommCheck.SetParameterValue(2, Utility.AccountingTimeStamp.ToShortDateString())       'EndDate      
            rptCommCheck.SetParameterValue("EndDate", Utility.AccountingTimeStamp.ToShortDateString(), "TACommCheckHdr.rpt")

            rptCommCheck.SetParameterValue(3, Globals.VM_EmpLogIn.EmpLogIn)		    'Clerk 
            rptCommCheck.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn, "TACommCheckHdr.rpt")

            rptCommCheck.SetParameterValue("ReportLocation", Globals.Translate.Translate_sStr("ACCOUNTING", False), "TACommCheckHdr.rpt")

            ' Each contact field falls back to an empty string when the column is DBNull, so every
            ' parameter gets a value.
            If Not dtContactInfo.Rows(0).Item("IATA") Is System.Convert.DBNull Then		'IATACode 
                rptCommCheck.SetParameterValue(5, CStr(dtContactInfo.Rows(0).Item("IATA")))
                rptCommCheck.SetParameterValue("TA_IATA", CStr(dtContactInfo.Rows(0).Item("IATA")), "TACommCheckHdr.rpt")
            Else
                rptCommCheck.SetParameterValue(5, "")
                rptCommCheck.SetParameterValue("TA_IATA", "", "TACommCheckHdr.rpt")
            End If

            If Not dtContactInfo.Rows(0).Item("Agency") Is System.Convert.DBNull Then		'Agency 
                rptCommCheck.SetParameterValue(6, CStr(dtContactInfo.Rows(0).Item("Agency")))
                rptCommCheck.SetParameterValue("TA_Agency", CStr(dtContactInfo.Rows(0).Item("Agency")), "TACommCheckHdr.rpt")
            Else
                rptCommCheck.SetParameterValue(6, "")
                rptCommCheck.SetParameterValue("TA_Agency", "", "TACommCheckHdr.rpt")
            End If

            If Not dtContactInfo.Rows(0).Item("Contact") Is System.Convert.DBNull Then		'Contact 
                rptCommCheck.SetParameterValue(7, CStr(dtContactInfo.Rows(0).Item("Contact")))
                rptCommCheck.SetParameterValue("TA_Contact", CStr(dtContactInfo.Rows(0).Item("Contact")), "TACommCheckHdr.rpt")
            Else
                rptCommCheck.SetParameterValue(7, "")
                rptCommCheck.SetParameterValue("TA_Contact", "", "TACommCheckHdr.rpt")
            End If

            If Not dtContactInfo.Rows(0).Item("Phone") Is System.Convert.DBNull Then		'Phone 
                rptCommCheck.SetParameterValue(8, CStr(dtContactInfo.Rows(0).Item("Phone")))
                rptCommCheck.SetParameterValue("TA_Phone", CStr(dtContactInfo.Rows(0).Item("Phone")), "TACommCheckHdr.rpt")
            Else
                rptCommCheck.SetParameterValue(8, "")
                rptCommCheck.SetParameterValue("TA_Phone", "", "TACommCheckHdr.rpt")
            End If

            If Not dtContactInfo.Rows(0).Item("Fax") Is System.Convert.DBNull Then		      'Fax 
                rptCommCheck.SetParameterValue(9, CStr(dtContactInfo.Rows(0).Item("Fax")))
                rptCommCheck.SetParameterValue("TA_Fax", CStr(dtContactInfo.Rows(0).Item("Fax")), "TACommCheckHdr.rpt")
            Else
                rptCommCheck.SetParameterValue(9, "")
                rptCommCheck.SetParameterValue("TA_Fax", "", "TACommCheckHdr.rpt")
            End If

            If Not dtContactInfo.Rows(0).Item("Email") Is System.Convert.DBNull Then		  'Email 
                rptCommCheck.SetParameterValue(10, CStr(dtContactInfo.Rows(0).Item("Email")))
                rptCommCheck.SetParameterValue("TA_Email", CStr(dtContactInfo.Rows(0).Item("Email")), "TACommCheckHdr.rpt")
            Else
                rptCommCheck.SetParameterValue(10, "")
                rptCommCheck.SetParameterValue("TA_Email", "", "TACommCheckHdr.rpt")
            End If

            If Not dtContactInfo.Rows(0).Item("Address") Is System.Convert.DBNull Then		    '[Address] 
                rptCommCheck.SetParameterValue(11, CStr(dtContactInfo.Rows(0).Item("Address")))
                rptCommCheck.SetParameterValue("TA_ADDR", CStr(dtContactInfo.Rows(0).Item("Address")), "TACommCheckHdr.rpt")
            Else
                rptCommCheck.SetParameterValue(11, "")
                rptCommCheck.SetParameterValue("TA_ADDR", "", "TACommCheckHdr.rpt")
            End If

            If Not dtContactInfo.Rows(0).Item("City") Is System.Convert.DBNull Then    		'city 
                rptCommCheck.SetParameterValue(12, CStr(dtContactInfo.Rows(0).Item("City")))
                rptCommCheck.SetParameterValue("TA_City", CStr(dtContactInfo.Rows(0).Item("City")), "TACommCheckHdr.rpt")
            Else
                rptCommCheck.SetParameterValue(12, "")
                rptCommCheck.SetParameterValue("TA_City", "", "TACommCheckHdr.rpt")
            End If

            If Not dtContactInfo.Rows(0).Item("State") Is System.Convert.DBNull Then		  'state 
                rptCommCheck.SetParameterValue(13, CStr(dtContactInfo.Rows(0).Item("State")))
                rptCommCheck.SetParameterValue("TA_State", CStr(dtContactInfo.Rows(0).Item("State")), "TACommCheckHdr.rpt")
            Else
                rptCommCheck.SetParameterValue(13, "")
                rptCommCheck.SetParameterValue("TA_State", "", "TACommCheckHdr.rpt")
            End If

            If Not dtContactInfo.Rows(0).Item("Zip") Is System.Convert.DBNull Then		    '  zip 
                rptCommCheck.SetParameterValue(14, CStr(dtContactInfo.Rows(0).Item("Zip")))
                rptCommCheck.SetParameterValue("TA_ZIP", CStr(dtContactInfo.Rows(0).Item("Zip")), "TACommCheckHdr.rpt")
            Else
                rptCommCheck.SetParameterValue(14, "")
                rptCommCheck.SetParameterValue("TA_ZIP", "", "TACommCheckHdr.rpt")
            End If

            rptCommCheck.SetParameterValue(15, sChkNum)		  ' Statement/Check#
            rptCommCheck.SetParameterValue("STNUM", sChkNum, "TACommCheckHdr.rpt")  'STNUM	

            ' Country name of the property, fetched by ID through a SQL function and compared
            ' below with the agent's country.
            Dim orgCountryReader As DataTable = Globals.SQLServer.ExecSQLReturnDT("Select dbo.udf_VM_GetCountryNameByID (" & m_dtPropertyInfo.Rows(0).Item("Country") & ")", "NewTable")

            Dim sUCounty As String = ""
            If Not orgCountryReader Is Nothing AndAlso orgCountryReader.Rows.Count > 0 Then
                sUCounty = orgCountryReader.Rows(0).Item(0)
            End If

            ' When the HEADER logo row asks for the guest country it is always printed; otherwise
            ' it is blanked when it equals the property country, ignoring case, so an agent in
            ' "CANADA" at a property in "Canada" shows no country.
            If CBool(Reports.PropertyLogo(" WHERE [Logo] = 'HEADER' ").Rows(0).Item("PrintGuestCountry")) Then
                If Not dtContactInfo.Rows(0).Item("CountryName") Is System.Convert.DBNull Then
                    rptCommCheck.SetParameterValue("Country", dtContactInfo.Rows(0).Item("CountryName"))
                Else
                    rptCommCheck.SetParameterValue("Country", "")
                End If
            Else
                If UCase(dtContactInfo.Rows(0).Item("CountryName") & "") = UCase(sUCounty) Then
                    rptCommCheck.SetParameterValue("Country", "")
                Else
                    rptCommCheck.SetParameterValue("Country", dtContactInfo.Rows(0).Item("CountryName") & "")
                End If
            End If


            rptCommCheck.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True))

            ' The total is printed both as a number and in words, for example 125.5 as ONE HUNDRED
            ' TWENTY FIVE DOLLARS AND 50/100.
            Dim dAmt As Decimal = GetCheckTotal(dtLocal)

            rptCommCheck.SetParameterValue(16, dAmt)
            Dim sAmt As String

            sAmt = BuildAmountString(dAmt)
            rptCommCheck.SetParameterValue(17, sAmt)

            ' The agent's LanguageID picks the header text language, with the default language
            ' when it is DBNull.
            If Not IsDBNull(dtContactInfo.Rows(0).Item("LanguageID")) Then
                language = dtContactInfo.Rows(0).Item("LanguageID")
            Else
                language = LanguagePreference.GetDefaultLanguageID
            End If

            Reports.SetHeaderParametersReport(rptCommCheck, language, "TACommCheck")

            Reports.SetHeaderParametersSubReport(rptCommCheck, language, "TACommCheckHdr")

            rptCommCheck.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "TACommCheckHdr.rpt")
            rptCommCheck.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True), "TACommCheckHdr.rpt")

            ' The report's printer is set to m_PrinterName and then compared back; the dialog
            ' appears when they differ or when no printer has been chosen yet in this click.
            dlgPrint.Document = New System.Drawing.Printing.PrintDocument()
            dlgPrint.PrinterSettings = New System.Drawing.Printing.PrinterSettings()
            rptCommCheck.PrintOptions.PrinterName = m_PrinterName

            If Trim(rptCommCheck.PrintOptions.PrinterName) <> m_PrinterName Or Trim(m_PrinterName) = String.Empty Then
                ' Cancelling returns False, which stops further printing in the caller and leads
                ' to the range being voided.
                bPrinterDialog = (dlgPrint.ShowDialog = System.Windows.Forms.DialogResult.OK)
                If bPrinterDialog = True Then
                    Dim sPrinterName As String = dlgPrint.PrinterSettings.PrinterName
                    m_PrinterName = sPrinterName
                    rptCommCheck.PrintOptions.PrinterName = sPrinterName
                    ' One copy, collated, page 1 only.
                    rptCommCheck.PrintToPrinter(1, True, 1, 1)
                    PrintChecks = True
                Else
                    PrintChecks = False
                End If
            Else
                rptCommCheck.PrintToPrinter(1, True, 1, 1)
                PrintChecks = True
            End If
        End If

    End Function

    ''' <summary>
    ''' Stores the number from the textbox on every agent's detail IDs, all with one timestamp and
    ''' clerk; iChkNum is not advanced between agents.
    ''' </summary>
    Private Sub AssignStatements()

        Dim dtUpdateTime As DateTime = Utility.AccountingTimeStamp
        Dim aTAList() As Integer
        Dim iClerkID As Integer = Globals.VM_EmpLogIn.EmployeeID
        Dim iChkNum As Integer
        Dim iTAID As Integer

        iChkNum = CInt(txtStartChkNum.Text)

        For Each iTAID In m_aTAID
            aTAList = GetTADetailIDList(iTAID)
            Reports.AssignCheckNumToTA(iChkNum, iClerkID, dtUpdateTime, aTAList)
        Next iTAID

    End Sub

    ''' <summary>
    ''' Prints one TACommStmt report for the given detail IDs. Like PrintChecks it filters a copy of
    ''' m_dtDetails and reads the number back from the first kept row, but it gathers parameters
    ''' into one ParameterFields set applied at the end, writes the statement text into each row,
    ''' adds property address and letterhead details, and prints every page. Unlike PrintChecks it
    ''' does not round Comm Amount in the copy.
    ''' </summary>
    Private Function PrintStatements(ByRef aTAList() As Integer) As Boolean

        Dim sChkNum As String
        Dim dtLocal As New DataTable
        Dim rptCommCheck As ReportDocument
        Dim dtContactInfo As New DataTable
        Dim dlgPrint As New PrintDialog
        Dim bPrinterDialog As Boolean
        Dim sStatementText As String
        Dim property_address As String = ""
        Dim property_cityStateZip As String = ""
        Dim property_email As String = ""
        Dim propertyPhone As String = ""
        Dim propertywebAddress As String = ""
        Dim ComputedCountryName As String = ""
        Dim property_address2 As String = ""
        Dim propertyTaxID As String = ""


        ' Property address fields are read only for PRINT_HOTEL_ADDRESS; in other formats they and
        ' ComputedCountryName stay empty.
        If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then

            ' Fetches property info again if the cached table is missing or empty.
            If m_dtPropertyInfo Is Nothing OrElse m_dtPropertyInfo.Rows.Count = 0 Then

                m_dtPropertyInfo = DataGlobals.Tables.PropertyInfo("")
            End If

            If Not m_dtPropertyInfo.Rows(0).Item("PropertyName") Is System.Convert.DBNull Then
                Dim property_name As String = m_dtPropertyInfo.Rows(0).Item("PropertyName")
            End If

            If Not m_dtPropertyInfo.Rows(0).Item("Addr1") Is System.Convert.DBNull Then
                property_address = m_dtPropertyInfo.Rows(0).Item("Addr1")
            End If

            If Not m_dtPropertyInfo.Rows(0).Item("Addr2") Is System.Convert.DBNull Then
                property_address2 = m_dtPropertyInfo.Rows(0).Item("Addr2")
            End If


            If Not m_dtPropertyInfo.Rows(0).Item("TaxID") Is System.Convert.DBNull Then
                propertyTaxID = m_dtPropertyInfo.Rows(0).Item("TaxID")
            End If


            ' City, state and zip are joined as "Springfield, IL  62701", with a comma and space
            ' before the state and two spaces before the zip.
            If Not m_dtPropertyInfo.Rows(0).Item("City") Is System.Convert.DBNull Then
                property_cityStateZip = m_dtPropertyInfo.Rows(0).Item("City")
            End If

            If Not m_dtPropertyInfo.Rows(0).Item("State") Is System.Convert.DBNull Then
                property_cityStateZip = property_cityStateZip & ", " & m_dtPropertyInfo.Rows(0).Item("State")
            End If

            If Not m_dtPropertyInfo.Rows(0).Item("Zip") Is System.Convert.DBNull Then
                property_cityStateZip = property_cityStateZip & "  " & m_dtPropertyInfo.Rows(0).Item("Zip")
            End If

            ' The area code goes in parentheses and the number is split after iTelephonePart2
            ' characters: with 3, area code 212 and 5551234 give "(212) 555-1234".
            If Not m_dtPropertyInfo.Rows(0).Item("AreaCode") Is System.Convert.DBNull Then
                propertyPhone = "(" & m_dtPropertyInfo.Rows(0).Item("AreaCode") & ") "
            End If

            If Not m_dtPropertyInfo.Rows(0).Item("Telephone") Is System.Convert.DBNull Then
                propertyPhone = propertyPhone & Microsoft.VisualBasic.Left(m_dtPropertyInfo.Rows(0).Item("Telephone"), Globals.VM_App.iTelephonePart2) & "-"
                propertyPhone = propertyPhone & Microsoft.VisualBasic.Mid(m_dtPropertyInfo.Rows(0).Item("Telephone"), Globals.VM_App.iTelephonePart2 + 1)
            End If

            If Not m_dtPropertyInfo.Rows(0).Item("Email") Is System.Convert.DBNull Then
                property_email = m_dtPropertyInfo.Rows(0).Item("Email")
            End If

            If Not m_dtPropertyInfo.Rows(0).Item("WebAddress") Is System.Convert.DBNull Then
                propertywebAddress = m_dtPropertyInfo.Rows(0).Item("WebAddress")
            End If

            Dim country_ID As Integer

            country_ID = m_dtPropertyInfo.Rows(0).Item("Country")

            Dim dtLocal1 As DataTable = Globals.SQLServer.ExecSQLReturnDT("Select dbo.udf_VM_GetCountryNameByID (" & country_ID & ")", "NewTable")

            If Not dtLocal1 Is Nothing AndAlso dtLocal1.Rows.Count > 0 Then
                ComputedCountryName = dtLocal1.Rows(0).Item(0)
            End If

        End If

        ' Same trimming as PrintChecks: delete rows outside aTAList, then AcceptChanges so Rows(0)
        ' is the first kept row.
        dtLocal = m_dtDetails.Copy

        Dim dr As DataRow

        For Each dr In dtLocal.Rows
            If dr.RowState <> DataRowState.Deleted AndAlso IDInList(dr.Item("TACurrentDetailID"), aTAList) = -1 Then
                dr.Delete()
            End If

        Next

        dtLocal.AcceptChanges()

        Dim iTAID As Integer

        iTAID = CInt(dtLocal.Rows(0)("TravelAgentID"))
        sChkNum = CStr(Reports.GetCheckNumber(CInt(dtLocal.Rows(0)("TACurrentDetailID"))))

        dtContactInfo = TravelAgent.GetTravelAgentContactInfo(iTAID)
        ' The statement text is written into FormText of every kept row, so the report reads it
        ' from its data source.
        sStatementText = Reports.CLTAStatementText()

        If dtContactInfo.Rows.Count > 0 And dtLocal.Rows.Count > 0 Then


            For i As Integer = 0 To dtLocal.Rows.Count - 1

                dtLocal.Rows(i).Item("FormText") = sStatementText

            Next


            rptCommCheck = ReportFactory.Get("TACommStmt", False, False)
            rptCommCheck.SetDataSource(dtLocal)

            'set some values

            Dim paramFields As New ParameterFields

            Reports.SetParamFieldValue(paramFields, "HotelName", Utility.GetHotelName(), "")
            Reports.SetParamFieldValue(paramFields, "StartDate", Utility.AccountingTimeStamp.ToShortDateString(), "") 'StartDate  
            Reports.SetParamFieldValue(paramFields, "EndDate", Utility.AccountingTimeStamp.ToShortDateString(), "")       'EndDate  
            Reports.SetParamFieldValue(paramFields, "Clerk", Globals.VM_EmpLogIn.EmpLogIn, "") 'Clerk 
            Reports.SetParamFieldValue(paramFields, "DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "")
            Reports.SetParamFieldValue(paramFields, "CurrSymb", Globals.VM_Format.CurrSymb(True), "")

            dt_subLogo = Reports.PropertyLogo(" WHERE [Logo] = 'HEADER' ")

            Dim gg_PropertyCountry As String

            ' Without a HEADER logo row neither country flag is set. Rows(0) is read here and
            ' again for PrintGuestCountry.
            If dt_subLogo.Rows.Count = 0 OrElse Not CBool(dt_subLogo.Rows(0).Item("PrintPropertyCountry")) Then
                gg_PropertyCountry = ""
            Else
                gg_PropertyCountry = ComputedCountryName
            End If

            ' When the flag is off, ComputedCountryName is empty outside PRINT_HOTEL_ADDRESS, so
            ' the agent's country is blanked only if it is empty too.
            Dim guestCountry As String

            If dt_subLogo.Rows.Count > 0 AndAlso CBool(dt_subLogo.Rows(0).Item("PrintGuestCountry")) Then
                guestCountry = UCase(dtContactInfo.Rows(0).Item("CountryName") & "")
            Else
                If UCase(dtContactInfo.Rows(0).Item("CountryName") & "") = UCase(ComputedCountryName) Then
                    guestCountry = ""
                Else
                    guestCountry = UCase(dtContactInfo.Rows(0).Item("CountryName") & "")
                End If
            End If

            ' In other header formats the address parameters are still passed, as empty strings,
            ' so each report parameter receives a value.
            If m_HeaderFormat = eHeaderFormat.PRINT_HOTEL_ADDRESS Then

                Reports.SetParamFieldValue(paramFields, "Address", property_address, "")
                Reports.SetParamFieldValue(paramFields, "CityStateZip", property_cityStateZip, "")
                Reports.SetParamFieldValue(paramFields, "Email", property_email, "")
                Reports.SetParamFieldValue(paramFields, "Phone", propertyPhone, "")
                Reports.SetParamFieldValue(paramFields, "WebAddr", propertywebAddress, "")
                Reports.SetParamFieldValue(paramFields, "Country", gg_PropertyCountry, "")
                Reports.SetParamFieldValue(paramFields, "HotelAddr2", property_address2, "")

            Else

                Reports.SetParamFieldValue(paramFields, "Address", "", "")
                Reports.SetParamFieldValue(paramFields, "CityStateZip", "", "")
                Reports.SetParamFieldValue(paramFields, "Email", "", "")
                Reports.SetParamFieldValue(paramFields, "Phone", "", "")
                Reports.SetParamFieldValue(paramFields, "WebAddr", "", "")
                Reports.SetParamFieldValue(paramFields, "Country", "", "")
                Reports.SetParamFieldValue(paramFields, "HotelAddr2", "", "")

            End If

            ' TaxID is passed in every format but is filled only in the PRINT_HOTEL_ADDRESS
            ' branch.
            Reports.SetParamFieldValue(paramFields, "TaxID", propertyTaxID, "")
            Reports.SetParamFieldValue(paramFields, "Footer", Reports.GetFooter("OTHERFOOTER", 0), "")
            Reports.SetParamFieldValue(paramFields, "GuestCountry", guestCountry, "")

            If Not dtContactInfo.Rows(0).Item("IATA") Is System.Convert.DBNull Then		      'IATACode 
                Reports.SetParamFieldValue(paramFields, "TA_IATA", CStr(dtContactInfo.Rows(0).Item("IATA")), "")
            Else
                Reports.SetParamFieldValue(paramFields, "TA_IATA", "", "")
            End If

            If Not dtContactInfo.Rows(0).Item("Agency") Is System.Convert.DBNull Then		      'Agency 
                Reports.SetParamFieldValue(paramFields, "TA_Agency", CStr(dtContactInfo.Rows(0).Item("Agency")), "")
            Else
                Reports.SetParamFieldValue(paramFields, "TA_Agency", "", "")
            End If

            If Not dtContactInfo.Rows(0).Item("Contact") Is System.Convert.DBNull Then		      'Contact 
                Reports.SetParamFieldValue(paramFields, "TA_Contact", CStr(dtContactInfo.Rows(0).Item("Contact")), "")
            Else
                Reports.SetParamFieldValue(paramFields, "TA_Contact", "", "")
            End If

            If Not dtContactInfo.Rows(0).Item("Phone") Is System.Convert.DBNull Then		      'Phone 
                Reports.SetParamFieldValue(paramFields, "TA_Phone", CStr(dtContactInfo.Rows(0).Item("Phone")), "")
            Else
                Reports.SetParamFieldValue(paramFields, "TA_Phone", "", "")
            End If

            If Not dtContactInfo.Rows(0).Item("Fax") Is System.Convert.DBNull Then		      'Fax 
                Reports.SetParamFieldValue(paramFields, "TA_Fax", CStr(dtContactInfo.Rows(0).Item("Fax")), "")
            Else
                Reports.SetParamFieldValue(paramFields, "TA_Fax", "", "")
            End If

            If Not dtContactInfo.Rows(0).Item("Email") Is System.Convert.DBNull Then		      'Email 
                Reports.SetParamFieldValue(paramFields, "TA_Email", CStr(dtContactInfo.Rows(0).Item("Email")), "")
            Else
                Reports.SetParamFieldValue(paramFields, "TA_Email", "", "")
            End If

            If Not dtContactInfo.Rows(0).Item("Address") Is System.Convert.DBNull Then		      '[Address] 
                Reports.SetParamFieldValue(paramFields, "TA_ADDR", CStr(dtContactInfo.Rows(0).Item("Address")), "")
            Else
                Reports.SetParamFieldValue(paramFields, "TA_ADDR", "", "")
            End If

            If Not dtContactInfo.Rows(0).Item("City") Is System.Convert.DBNull Then		   'city 
                Reports.SetParamFieldValue(paramFields, "TA_CITY", CStr(dtContactInfo.Rows(0).Item("City")), "")
            Else
                Reports.SetParamFieldValue(paramFields, "TA_CITY", "", "")
            End If

            If Not dtContactInfo.Rows(0).Item("State") Is System.Convert.DBNull Then		  'state 
                Reports.SetParamFieldValue(paramFields, "TA_STATE", CStr(dtContactInfo.Rows(0).Item("State")), "")
            Else
                Reports.SetParamFieldValue(paramFields, "TA_STATE", "", "")
            End If

            If Not dtContactInfo.Rows(0).Item("Zip") Is System.Convert.DBNull Then		    '  zip 
                Reports.SetParamFieldValue(paramFields, "TA_ZIP", CStr(dtContactInfo.Rows(0).Item("Zip")), "")
            Else
                Reports.SetParamFieldValue(paramFields, "TA_ZIP", "", "")
            End If

            Reports.SetParamFieldValue(paramFields, "STNUM", sChkNum, "")		    'STNUM	

            Reports.SetUpLetterHeadLogo(dt_subLogo, rptCommCheck, "Business.PropertyLogo.rpt")

            ' Without a HEADER logo row the report hides the logo and shows address and phone.
            If dt_subLogo.Rows.Count > 0 Then
                Reports.SetParamFieldValue(paramFields, "DisplayLogo", CInt(dt_subLogo.Rows(0).Item("DisplayLogo")), "")
                Reports.SetParamFieldValue(paramFields, "DisplayAddress", CBool(dt_subLogo.Rows(0).Item("DisplayAddress")), "")
                Reports.SetParamFieldValue(paramFields, "DisplayPhone", CBool(dt_subLogo.Rows(0).Item("DisplayPhone")), "")
            Else
                Reports.SetParamFieldValue(paramFields, "DisplayLogo", False, "")
                Reports.SetParamFieldValue(paramFields, "DisplayAddress", True, "")
                Reports.SetParamFieldValue(paramFields, "DisplayPhone", True, "")
            End If

            ' All values collected above reach the report in this single call.
            Reports.SetParametersForMainReport(rptCommCheck, paramFields, "")

            dlgPrint.Document = New System.Drawing.Printing.PrintDocument()
            dlgPrint.PrinterSettings = New System.Drawing.Printing.PrinterSettings()
            rptCommCheck.PrintOptions.PrinterName = m_PrinterName

            If Trim(rptCommCheck.PrintOptions.PrinterName) <> m_PrinterName Or Trim(m_PrinterName) = String.Empty Then
                bPrinterDialog = (dlgPrint.ShowDialog = System.Windows.Forms.DialogResult.OK)
                If bPrinterDialog = True Then
                    Dim sPrinterName As String = dlgPrint.PrinterSettings.PrinterName
                    m_PrinterName = sPrinterName
                    rptCommCheck.PrintOptions.PrinterName = sPrinterName
                    ' One copy, collated, pages 1 to 999, so a statement longer than one page
                    ' prints in full.
                    rptCommCheck.PrintToPrinter(1, True, 1, 999)
                    PrintStatements = True
                Else
                    PrintStatements = False
                End If
            Else
                rptCommCheck.PrintToPrinter(1, True, 1, 999)
                PrintStatements = True
            End If
        End If

    End Function

    ''' <summary>
    ''' Only the first two entries select a mode; any other index sets NONE, which pbPrint_Click
    ''' answers with a prompt.
    ''' </summary>
    Private Sub cboSelect_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSelect.SelectedIndexChanged

        Select Case cboSelect.SelectedIndex
            Case 0
                m_Mode = eMode.CHECKS
            Case 1
                m_Mode = eMode.STATEMENTS
            Case Else
                m_Mode = eMode.NONE
        End Select

    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' Hover handlers swap the button between its _B image on enter and _G image on leave.
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub lblGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGroup.Click
    End Sub

    ''' <summary>
    ''' Writes a check amount in words. The amount is rounded to two places and turned into a
    ''' string; the text after the point becomes two cent digits, the last two dollar digits become
    ''' tens and ones words, and the dollar length adds hundreds or thousands words. If CStr gives
    ''' "125.5", the result is "ONE HUNDRED TWENTY FIVE  DOLLARS  AND 50/100 ".
    ''' </summary>
    Private Function BuildAmountString(ByVal dAmt As Decimal) As String

        Dim sRes As String
        Dim sTemp As String
        Dim sTens As String
        Dim sDollarsLeft As String
        Dim sCents As String
        Dim Ptr As Integer
        Dim sAmt As String
        Dim iLenSAmt As Integer

        sTemp = ""
        sTens = ""
        sDollarsLeft = ""
        sRes = ""

        dAmt = System.Math.Round(dAmt, 2)

        sAmt = CStr(dAmt)
        iLenSAmt = Len(sAmt)


        Ptr = InStr(sAmt, "D")

        If Ptr > 0 Then
            sAmt = Mid(sAmt, 1, Ptr - 1)
        End If

        ' Cents parsing uses the position of the "." in the string form of the amount.
        Ptr = InStr(sAmt, ".")

        ' Two or more digits after the point take the first two ("12.50" gives 50), one digit is
        ' padded ("12.5" gives 50), and no point gives " AND 0/100 ".
        If Ptr > 0 And Ptr + 1 <= iLenSAmt Then
            If Ptr > 0 And Ptr + 2 <= iLenSAmt Then
                sCents = " AND " & Mid(sAmt, Ptr + 1, 2) & AmtCents

                sAmt = Mid(sAmt, 1, Ptr - 1)
                iLenSAmt = Len(sAmt)
            Else
                sCents = " AND " & Mid(sAmt, Ptr + 1, 1) & "0" & AmtCents
                sAmt = Mid(sAmt, 1, Ptr - 1)
                iLenSAmt = Len(sAmt)
            End If
        Else
            sCents = " AND 0/100 "
        End If

        ' Dollar words are built only for a positive dollar part; 0.75 gives "ZERO  DOLLARS  AND
        ' 75/100 ".
        If iLenSAmt >= 1 And CDec(sAmt) > 0 Then

            ' A last digit of 0 leaves no ones word: 40 gives FORTY from the tens digit, 10 gives
            ' TEN, and 100 gives nothing here.
            Select Case sAmt.Chars(iLenSAmt - 1)
                Case "0"
                    If sAmt.Chars((iLenSAmt - 1) - 1) = "0" Then
                        sTemp = String.Empty
                        sTens = String.Empty
                    Else
                        sTemp = String.Empty
                        sTens = AmtTens(CInt(CStr(sAmt.Chars((iLenSAmt - 1) - 1))) - 1)
                    End If
                Case Else
                    If iLenSAmt >= 2 Then
                        ' A tens digit of 0 gives only the ones word (105 gives FIVE here), 1
                        ' gives a teen word (15 gives FIFTEEN), and anything else gives tens and
                        ' ones words (47 gives FORTY SEVEN).
                        Select Case sAmt.Chars((iLenSAmt - 1) - 1)
                            Case "0"
                                sTemp = AmtOnes(CInt(CStr(sAmt.Chars(iLenSAmt - 1))) - 1)
                                sTens = String.Empty
                            Case "1"
                                sTemp = String.Empty
                                sTens = AmtTeens(CInt(CStr(sAmt.Chars(iLenSAmt - 1))) - 1)
                            Case Else
                                sTemp = AmtOnes(CInt(CStr(sAmt.Chars(iLenSAmt - 1))) - 1)
                                sTens = AmtTens(CInt(CStr(sAmt.Chars((iLenSAmt - 1) - 1))) - 1)
                        End Select
                    Else
                        ' A single dollar digit is the ones word alone, e.g. 7 gives SEVEN.
                        sTemp = AmtOnes(CInt(CStr(sAmt.Chars(iLenSAmt - 1))) - 1)
                        sTens = String.Empty
                    End If

            End Select

            ' Three- and four-digit dollar parts get a hundreds word, five and six digits a
            ' thousands word. Four digits are read as hundreds: 1234 gives TWELVE HUNDRED THIRTY
            ' FOUR, 2500 gives TWENTY FIVE HUNDRED and 1034 gives TEN HUNDRED THIRTY FOUR.
            Select Case iLenSAmt
                Case 4
                    If sAmt.Chars(1) = "0" Then
                        If sAmt.Chars(0) = "0" Then
                            sDollarsLeft = String.Empty
                            sRes = String.Empty
                        Else
                            sDollarsLeft = String.Empty
                            sRes = AmtTens(CInt(CStr(sAmt.Chars(0))) - 1) & "HUNDRED "
                        End If
                    Else
                        Select Case sAmt.Chars(0)
                            Case "0"
                                sDollarsLeft = AmtOnes(CInt(CStr(sAmt.Chars(1))) - 1) & "HUNDRED "
                                sRes = String.Empty
                            Case "1"
                                sDollarsLeft = String.Empty
                                sRes = AmtTeens(CInt(CStr(sAmt.Chars(1))) - 1) & "HUNDRED "
                            Case Else
                                sDollarsLeft = AmtOnes(CInt(CStr(sAmt.Chars(1))) - 1) & "HUNDRED "
                                sRes = AmtTens(CInt(CStr(sAmt.Chars(0))) - 1)
                        End Select
                    End If

                ' Three digits add the hundreds digit's word, so 305 gives THREE HUNDRED FIVE.
                Case 3
                    sDollarsLeft = AmtOnes(CInt(CStr(sAmt.Chars(0))) - 1) & "HUNDRED "
                ' The digits before the last three become the thousands words through
                ' HundredsWords, and the hundreds digit adds its own word unless it is 0: 12345
                ' gives TWELVE THOUSAND THREE HUNDRED FORTY FIVE and 120045 gives ONE HUNDRED
                ' TWENTY THOUSAND FORTY FIVE. Only lengths 3 to 6 add words above the tens.
                Case 5, 6
                    sRes = HundredsWords(Mid(sAmt, 1, iLenSAmt - 3)) & "THOUSAND "
                    If sAmt.Chars(iLenSAmt - 3) <> "0" Then
                        sDollarsLeft = AmtOnes(CInt(CStr(sAmt.Chars(iLenSAmt - 3))) - 1) & "HUNDRED "
                    End If
            End Select
        Else
            sTemp = "ZERO "
        End If

        ' Pieces are joined from largest to smallest: thousands or leading hundreds, then
        ' hundreds, tens, ones, DOLLARS and the cents.
        BuildAmountString = sRes & sDollarsLeft & sTens & sTemp & " DOLLARS " & sCents

    End Function

    ' Words for a number of up to three digits, nothing for zero.
    Private Function HundredsWords(ByVal sDigits As String) As String

        ' Mod 1000 keeps the last three digits; "12" gives TWELVE, "120" gives ONE HUNDRED TWENTY,
        ' "10" gives TEN through the tens branch and "0" gives an empty string.
        Dim iNum As Integer = CInt(sDigits) Mod 1000
        Dim sWords As String = ""

        If iNum \ 100 > 0 Then sWords = AmtOnes(iNum \ 100 - 1) & "HUNDRED "
        iNum = iNum Mod 100
        If iNum >= 11 And iNum <= 19 Then
            sWords = sWords & AmtTeens(iNum - 11)
        Else
            If iNum \ 10 > 0 Then sWords = sWords & AmtTens(iNum \ 10 - 1)
            If iNum Mod 10 > 0 Then sWords = sWords & AmtOnes(iNum Mod 10 - 1)
        End If

        Return sWords

    End Function

End Class
