' Runs one of several front-office dialogs on a single form, chosen by Mode before the form is
' shown. The Mode setter decides which panels appear and sizes the form to them. The Load handler
' fills the info label and lists for that mode, and the OK click hands off to the check-in, refund
' or deposit routine whose result the caller reads from DialogResult. Reservation work reads the
' shared gResID and gFolioNumber, group work reads GroupAllocationID, and database calls go
' through the Par, Query and Exec helpers. A failed check is thrown as an exception carrying one
' of the message fields, which the handler shows.
Imports System.Data.SqlClient
Imports BelroVan.Business

''' <summary>
''' The front office's small money and status dialog; Mode picks the job. CheckIn checks in the
''' current reservation folio (gResID, gFolioNumber; the result is Yes) or, with
''' GroupAllocationID, every group reservation due in with a room (OK). Cancel and Refund give
''' back up to RefundAmount of the deposit TransLogID (a cancel asks for the reason, and a CRS
''' prepaid deposit is given back by the CRS, not here). AdvDeposit and AdvDepositGroup post a
''' payment onto the reservation or group folio. CarLicense only edits the car and licence boxes
''' the caller reads back. MultiPkgRes and MultiPkgGroup add and remove packages.
''' </summary>
Public Class frmFroResCheckIn

    ''' <summary>
    ''' Load and OK branch on these names; CarLicense, MultiPkgRes and MultiPkgGroup fall to the
    ''' Case Else in cmdOK_Click and just close with OK, because package changes are written as each
    ''' button is pressed.
    ''' </summary>
    Public Enum FormMode
        CheckIn
        Cancel
        Refund
        AdvDeposit
        AdvDepositGroup
        CarLicense
        MultiPkgRes
        MultiPkgGroup
    End Enum

    ''' <summary>
    ''' Public fields are read at the moment a message is shown or thrown, not copied at
    ''' construction, so text set on them after New still appears.
    ''' </summary>
    Public m_sMsg_GROUP As String = "GROUP"
    Public m_sMsg_ROOM As String = "ROOM"
    Public m_sMsg_ARRIVAL As String = "ARRIVAL"
    Public m_sMsg_DEPARTURE As String = "DEPARTURE"
    Public m_sMsg_DEPOSIT_TO_REFUND As String = "DEPOSIT TO REFUND"
    Public m_sMsg_ROOMS_TO_CHECK_IN As String = "ROOMS TO CHECK IN"
    Public m_sMsg_REFUND As String = "REFUND"
    Public m_sMsg_ADVANCE_DEPOSIT As String = "ADVANCE DEPOSIT"
    Public m_sMsg_Cancel_Reason As String = "Cancel Reason"
    Public m_sMsg_Check_In As String = "Check In"
    Public m_sMsg_CRS_PrePaid As String = "Prepaid through the CRS: the CRS gives back the deposit."
    Public m_sMsg_Please_enter_a_reason As String = "Please enter the reason for the cancellation."
    Public m_sMsg_Please_select_a_payment As String = "Please select the payment type."
    Public m_sMsg_Invalid_amount As String = "Please enter a valid amount."
    Public m_sMsg_Amount_over_deposit As String = "The refund can not be more than the deposit."
    Public m_sMsg_No_Room As String = "Please assign a room before checking in."
    Public m_sMsg_Room_Occupied As String = "Room is currently occupied."
    Public m_sMsg_Not_Arriving As String = "The arrival date is after the current accounting date."
    Public m_sMsg_Status_No_Check_In As String = "Only held or guaranteed reservations can be checked in."
    Public m_sMsg_No_Group_Rooms As String = "No room of this group is due to check in."
    Public m_sMsg_No_Folio As String = "No folio found to post to."
    Public m_sMsg_Select_Package As String = "Please select a package."
    Public m_sMsg_Invalid_Dates As String = "Please enter valid dates."

    ''' <summary>
    ''' Holds the mode that Load and OK read; the constructor also sets it through the Mode property
    ''' so the layout matches from the start.
    ''' </summary>
    Private meMode As FormMode = FormMode.CheckIn
    ''' <summary>
    ''' Fixed at construction; only CheckInRes reads it, so a group check-in never clears a no-show
    ''' mark.
    ''' </summary>
    Private ReadOnly mbNoShow As Boolean
    ''' <summary>
    ''' Filled by LoadGroupCheckIn at load and read by CheckInGroup at OK, so the rooms checked in
    ''' are the ones listed when the dialog opened, not a fresh query.
    ''' </summary>
    Private mdtGroupRooms As DataTable

    ''' <summary>
    ''' Must be set before the form loads; in CheckIn mode a value above 0 picks group check-in, and
    ''' in Cancel mode any nonzero value keeps the cancel reason off gResID's log.
    ''' </summary>
    Public Property GroupAllocationID As Integer
    Public Property GroupHistoryID As Integer
    ''' <summary>
    ''' The deposit posting being given back; the refund row copies its code and folio columns and
    ''' stores this ID as OriginalTransLogID.
    ''' </summary>
    Public Property TransLogID As Integer
    ''' <summary>
    ''' Upper limit for the entered refund, and the amount first offered in txtAmount.
    ''' </summary>
    Public Property RefundAmount As Decimal
    ''' <summary>
    ''' When True, LoadDeposit forces the amount to 0 and disables the box, so GiveRefund writes no
    ''' posting.
    ''' </summary>
    Public Property CRSPrePaid As Boolean

    ''' <summary>
    ''' For callers that are not checking in a no-show reservation.
    ''' </summary>
    Public Sub New()
        Me.New(False)
    End Sub

    ''' <summary>bNoShow: the reservation being checked in was marked a no-show; check-in clears the mark.</summary>
    Public Sub New(ByVal bNoShow As Boolean)
        MyBase.New()
        InitializeComponent()
        mbNoShow = bNoShow
        ' Goes through the property rather than the field so the panels and height are laid out
        ' for check-in even if the caller never sets Mode.
        Mode = FormMode.CheckIn
        Globals.Translate.TranslateForm(Me)
    End Sub

    Public Property Mode As FormMode
        Get
            Return meMode
        End Get
        Set(ByVal value As FormMode)
            meMode = value
            ' A control's Visible reads False until the form is shown, so the height is worked out
            ' from what each mode shows.
            Dim bPay As Boolean = (value = FormMode.Cancel OrElse value = FormMode.Refund OrElse value = FormMode.AdvDeposit OrElse value = FormMode.AdvDepositGroup)
            Dim bReason As Boolean = (value = FormMode.Cancel)
            Dim bCar As Boolean = (value = FormMode.CarLicense)
            Dim bPkg As Boolean = (value = FormMode.MultiPkgRes OrElse value = FormMode.MultiPkgGroup)
            Dim bInfo As Boolean = (value <> FormMode.CarLicense)
            pnlPay.Visible = bPay
            ' The payment-type list shows only for deposits; a refund reuses the original
            ' deposit's accounting code, so it needs only an amount.
            cboPayType.Visible = (value = FormMode.AdvDeposit OrElse value = FormMode.AdvDepositGroup)
            lblPayType.Visible = (value = FormMode.AdvDeposit OrElse value = FormMode.AdvDepositGroup)
            pnlReason.Visible = bReason
            pnlCar.Visible = bCar
            pnlPkg.Visible = bPkg
            lblInfo.Visible = bInfo
            ' Only the height changes. In Cancel mode it is lblInfo + pnlPay + pnlReason +
            ' pnlButtons; CarLicense drops lblInfo, leaving pnlCar + pnlButtons.
            ClientSize = New Size(ClientSize.Width, If(bInfo, lblInfo.Height, 0) + If(bPay, pnlPay.Height, 0) +
                                  If(bReason, pnlReason.Height, 0) + If(bCar, pnlCar.Height, 0) +
                                  If(bPkg, pnlPkg.Height, 0) + pnlButtons.Height)
        End Set
    End Property

#Region "Data"
    ''' <summary>
    ''' Nothing becomes DBNull.Value, so an unset value is written as SQL NULL; values always travel
    ''' as parameters, not as SQL text.
    ''' </summary>
    Private Shared Function Par(ByVal sName As String, ByVal oValue As Object) As SqlParameter
        Return New SqlParameter(sName, If(oValue, DBNull.Value))
    End Function

    ''' <summary>
    ''' Runs a SELECT on the shared SQL Server data layer and returns its result table.
    ''' </summary>
    Private Shared Function Query(ByVal sSQL As String, ParamArray oParams() As SqlParameter) As DataTable
        Return BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(sSQL, oParams, "Table")
    End Function

    ''' <summary>
    ''' Runs a statement that returns no rows; any exception reaches the calling handler's MsgBox.
    ''' </summary>
    Private Shared Sub Exec(ByVal sSQL As String, ParamArray oParams() As SqlParameter)
        BelroVan.Data.DataGlobals.SQLServer.ExecSQL(sSQL, oParams)
    End Sub
#End Region

    ''' <summary>
    ''' Mode, GroupAllocationID, TransLogID, RefundAmount and CRSPrePaid are read here once, so the
    ''' caller must set them before showing the form.
    ''' </summary>
    Private Sub frmFroResCheckIn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Select Case meMode
                Case FormMode.CheckIn
                    ' Group check-in builds its room list here; cmdOK_Click later checks in
                    ' exactly these rows.
                    If GroupAllocationID > 0 Then LoadGroupCheckIn() Else LoadResInfo()
                Case FormMode.Cancel, FormMode.Refund
                    LoadDeposit()
                Case FormMode.AdvDeposit, FormMode.AdvDepositGroup
                    If meMode = FormMode.AdvDeposit Then LoadResInfo() Else LoadGroupInfo()
                    ' Lists active accounting codes with AcctTypeID 2; the selected item's ID
                    ' becomes the AcctCodeID that PostDeposit writes.
                    cboPayType.DataSource = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "AcctTypeID = 2 AND Active = 1", "Description", True)
                    cboPayType.DisplayMember = "Description"
                    cboPayType.ValueMember = "ID"
                    ' Starts with nothing selected, so PostDeposit refuses to post until a payment
                    ' type is picked.
                    cboPayType.SelectedIndex = -1
                Case FormMode.MultiPkgRes, FormMode.MultiPkgGroup
                    If meMode = FormMode.MultiPkgRes Then LoadResInfo() Else LoadGroupInfo()
                    ' The reservation's packages are kept without dates; a group's by date, so
                    ' each room's stay takes the group packages of its nights.
                    lblPkgDates.Visible = (meMode = FormMode.MultiPkgGroup)
                    txtPkgFrom.Visible = (meMode = FormMode.MultiPkgGroup)
                    txtPkgTo.Visible = (meMode = FormMode.MultiPkgGroup)
                    cboPackage.DataSource = Utility.BuildComboArray("Package", "Description", "PackageID", "", "", "Active = 1", "Description", True)
                    cboPackage.DisplayMember = "Description"
                    cboPackage.ValueMember = "ID"
                    cboPackage.SelectedIndex = -1
                    ' Both dates start at the accounting date, so Add with no edits adds the
                    ' package for that one day.
                    txtPkgFrom.Text = Utility.AccountingTimeStamp.ToShortDateString
                    txtPkgTo.Text = txtPkgFrom.Text
                    LoadPackages()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>The front office's current folio; "X" (the whole reservation) is its first folio, A.</summary>
    Private Shared Function FolioNumber() As String
        ' Nothing, blank and "X" all become "A"; other values are trimmed, so " B " matches folio
        ' "B".
        If gFolioNumber Is Nothing OrElse Trim(gFolioNumber) = "" OrElse gFolioNumber = "X" Then Return "A"
        Return Trim(gFolioNumber)
    End Function

    ''' <summary>Shows the current reservation folio: guest, room and stay.</summary>
    Private Sub LoadResInfo()
        ' Scans every folio of the reservation and shows the first whose number matches; with no
        ' match the label keeps its current text.
        For Each dr As DataRow In Reservation.GetGuestReservationsByResID(gResID).Tables(0).Rows
            ' Appending "" turns a DBNull folio number into empty text before CStr, so the
            ' comparison cannot fail on null.
            If CStr(dr("FolioNumber") & "") = FolioNumber() Then
                lblInfo.Text = Trim(dr("LastName") & ", " & dr("FirstName")) & vbCrLf &
                               m_sMsg_ROOM & ": " & dr("ROOM") & "   " & CStr(gResID) & "-" & dr("FolioNumber") & vbCrLf &
                               m_sMsg_ARRIVAL & ": " & CDate(dr("ArrivalDate")).ToShortDateString & "   " &
                               m_sMsg_DEPARTURE & ": " & CDate(dr("DepartureDate")).ToShortDateString
                Exit For
            End If
        Next
    End Sub

    Private Sub LoadGroupInfo()
        Dim dt As DataTable = Query("SELECT GroupName, ArrivalDate, DepartureDate FROM GroupAllocation WHERE GroupAllocationID = @G", Par("@G", GroupAllocationID))
        ' An unknown group leaves the label unchanged instead of failing.
        If dt.Rows.Count = 0 Then Exit Sub
        lblInfo.Text = m_sMsg_GROUP & ": " & dt.Rows(0)("GroupName") & " (" & GroupAllocationID & ")" & vbCrLf &
                       m_sMsg_ARRIVAL & ": " & CDate(dt.Rows(0)("ArrivalDate")).ToShortDateString & "   " &
                       m_sMsg_DEPARTURE & ": " & CDate(dt.Rows(0)("DepartureDate")).ToShortDateString
    End Sub

    ''' <summary>The group's held or guaranteed reservations with a room, arriving by the accounting date.</summary>
    Private Sub LoadGroupCheckIn()
        LoadGroupInfo()
        ' Both sides are cut to a date, so any time on the arrival does not matter; ordering by
        ' room number gives the list in the label its order.
        mdtGroupRooms = Query("SELECT R.ResID, M.RoomNumber FROM Reservation R JOIN Room M ON M.RoomID = R.RoomID " &
                              "WHERE R.GroupID = @G AND R.ResStatusID IN (@Hold, @Gtd) AND CONVERT(date, R.ArrivalDate) <= CONVERT(date, @D) ORDER BY M.RoomNumber",
                              Par("@G", GroupAllocationID), Par("@Hold", CInt(ReservationStatus.Hold)), Par("@Gtd", CInt(ReservationStatus.Guaranteed)),
                              Par("@D", Utility.AccountingTimeStamp.Date))
        Dim sRooms As String = ""
        For Each dr As DataRow In mdtGroupRooms.Rows
            ' The separator goes only before the second and later rooms, giving "101, 102, 105".
            sRooms &= If(sRooms = "", "", ", ") & dr("RoomNumber")
        Next
        ' Appended under the group line from LoadGroupInfo, for example "ROOMS TO CHECK IN (3):
        ' 101, 102, 105".
        lblInfo.Text &= vbCrLf & m_sMsg_ROOMS_TO_CHECK_IN & " (" & mdtGroupRooms.Rows.Count & "): " & sRooms
    End Sub

    ''' <summary>The deposit being given back; a CRS prepaid one is given back by the CRS, so the amount is 0.</summary>
    Private Sub LoadDeposit()
        Dim dt As DataTable = Cashiering.GetTransLog(TransLogID)
        lblInfo.Text = m_sMsg_DEPOSIT_TO_REFUND & ": " & Format(RefundAmount, "#,##0.00")
        ' Appending "" handles a DBNull description; when TransLogID finds no row, only the amount
        ' line shows.
        If dt.Rows.Count > 0 Then lblInfo.Text &= vbCrLf & CStr(dt.Rows(0)("Description") & "") & "  " & CDate(dt.Rows(0)("PostedDate")).ToShortDateString
        txtAmount.Text = Format(RefundAmount, "0.00")
        If CRSPrePaid Then
            txtAmount.Text = Format(0, "0.00")
            txtAmount.Enabled = False
            lblInfo.Text &= vbCrLf & m_sMsg_CRS_PrePaid
        End If
    End Sub

    ''' <summary>
    ''' Each branch sets DialogResult only after its routine returns, so a failed check never closes
    ''' the dialog with a result.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            Select Case meMode
                Case FormMode.CheckIn
                    If GroupAllocationID > 0 Then
                        CheckInGroup()
                        DialogResult = DialogResult.OK
                    Else
                        CheckInRes()
                        ' Yes tells the reservation screen to post room and tax and print the card.
                        DialogResult = DialogResult.Yes
                    End If
                Case FormMode.Cancel, FormMode.Refund
                    GiveRefund()
                    DialogResult = DialogResult.OK
                Case FormMode.AdvDeposit, FormMode.AdvDepositGroup
                    PostDeposit()
                    DialogResult = DialogResult.OK
                Case Else
                    DialogResult = DialogResult.OK
            End Select
        Catch ex As Exception
            ' On this path DialogResult is not set; the message shows with the form's title.
            MsgBox(ex.Message, MsgBoxStyle.Information, Text)
        End Try
    End Sub

    ''' <summary>Checks in folio gFolioNumber of reservation gResID: the folio and the reservation become checked in, in the reservation's room.</summary>
    Private Sub CheckInRes()
        Dim dtRes As DataTable = Reservation.GetReservationByID(gResID)
        ' Checks run in order: row found, room assigned, room free, arrival due, folio status; the
        ' first to fail throws before anything is written.
        If dtRes.Rows.Count = 0 Then Throw New Exception(m_sMsg_No_Folio)
        Dim drRes As DataRow = dtRes.Rows(0)
        If IsDBNull(drRes("RoomID")) OrElse CInt(drRes("RoomID")) < 1 Then Throw New Exception(m_sMsg_No_Room)
        If Reservation.IsRoomCheckedIn(CInt(drRes("RoomID")), gResID) Then Throw New Exception(m_sMsg_Room_Occupied)
        ' Only the date parts are compared: arrival one day after the accounting date fails, the
        ' same day or earlier passes.
        If CDate(drRes("ArrivalDate")).Date > Utility.AccountingTimeStamp.Date Then Throw New Exception(m_sMsg_Not_Arriving)
        ' The current folio's own status decides, so one folio can be checked in while another of
        ' the same reservation is not.
        Dim iFolioStatus As Integer = Reservation.ResSubFolioStatus(Cashiering.GetSubFolioID(gResID, FolioNumber(), 1))
        If iFolioStatus <> ReservationStatus.Hold AndAlso iFolioStatus <> ReservationStatus.Guaranteed Then Throw New Exception(m_sMsg_Status_No_Check_In)

        ' The folio takes the reservation's room before its status changes.
        Exec("UPDATE ReservationSubFolio SET RoomID = @Room WHERE ResID = @ResID AND FolioNumber = @F", Par("@Room", drRes("RoomID")), Par("@ResID", gResID), Par("@F", FolioNumber()))
        Reservation.UpdateSubFolioResStatus(gResID, FolioNumber(), ReservationStatus.CheckedIn)
        ' The whole reservation is marked checked in, whichever folio was checked in.
        Reservation.UpdateReservationResStatus(gResID, ReservationStatus.CheckedIn)
        If mbNoShow Then Exec("UPDATE Reservation SET NoShow = 0 WHERE ResID = @ResID", Par("@ResID", gResID))
        ' The log records the folio's status as it was before the update, read at the start of
        ' this method.
        Reservation.AddResModLog(gResID, m_sMsg_Check_In, CStr(iFolioStatus), FolioNumber(), Globals.VM_EmpLogIn.EmployeeID)
    End Sub

    ''' <summary>Checks in the group's rooms due in, moves its advance deposits onto its bill folio and marks the group checked in.</summary>
    Private Sub CheckInGroup()
        ' An empty list throws before any write, so the group is never marked checked in without
        ' rooms.
        If mdtGroupRooms Is Nothing OrElse mdtGroupRooms.Rows.Count = 0 Then Throw New Exception(m_sMsg_No_Group_Rooms)
        For Each dr As DataRow In mdtGroupRooms.Rows
            Dim iResID As Integer = CInt(dr("ResID"))
            ' Only folios still held or guaranteed change, and each takes the reservation's
            ' current room in the same statement.
            Exec("UPDATE ReservationSubFolio SET ResStatusID = @S, RoomID = (SELECT RoomID FROM Reservation WHERE ResID = @ResID) WHERE ResID = @ResID AND ResStatusID IN (@Hold, @Gtd)",
                 Par("@S", CInt(ReservationStatus.CheckedIn)), Par("@ResID", iResID), Par("@Hold", CInt(ReservationStatus.Hold)), Par("@Gtd", CInt(ReservationStatus.Guaranteed)))
            Reservation.UpdateReservationResStatus(iResID, ReservationStatus.CheckedIn)
            Reservation.AddResModLog(iResID, m_sMsg_Check_In, "", m_sMsg_GROUP & " " & GroupAllocationID, Globals.VM_EmpLogIn.EmployeeID)
        Next
        Dim iBillFolio As Integer = GroupFolioID()
        ' Advance deposits move only when the group has a bill folio; without one the check-in
        ' still goes on.
        If iBillFolio > 0 Then CreditCard.XferAdvDeps(iBillFolio, FolioType.Group, Utility.AccountingTimeStamp.Date, Globals.VM_EmpLogIn.EmployeeID)
        ' Runs after the room loop, so the group status changes only once every listed room has
        ' been processed.
        Exec("UPDATE GroupAllocation SET ResStatusID = @S WHERE GroupAllocationID = @G", Par("@S", CInt(ReservationStatus.CheckedIn)), Par("@G", GroupAllocationID))
    End Sub

    ''' <summary>The group's first (bill) folio; 0 when it has none.</summary>
    Private Function GroupFolioID() As Integer
        ' MIN over no rows returns one NULL row, which gives the 0 case below.
        Dim dt As DataTable = Query("SELECT MIN(GroupSubFolioID) FROM GroupSubFolio WHERE GroupID = @G", Par("@G", GroupAllocationID))
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    Private Function EnteredAmount() As Decimal
        Dim dec As Decimal
        ' Rejects text that does not parse and negative amounts; zero passes, and each caller
        ' decides whether zero is allowed.
        If Not Decimal.TryParse(txtAmount.Text, dec) OrElse dec < 0 Then
            txtAmount.Focus()
            Throw New Exception(m_sMsg_Invalid_amount)
        End If
        Return dec
    End Function

    ''' <summary>
    ''' Gives back the entered part of deposit TransLogID: a posting on the deposit's folio with
    ''' the deposit's payment code that refers to it. A cancel records its reason on the
    ''' reservation; with nothing to give back (a CRS prepaid deposit) only the reason is kept.
    ''' </summary>
    Private Sub GiveRefund()
        If meMode = FormMode.Cancel AndAlso Trim(txtReason.Text) = "" Then
            txtReason.Focus()
            Throw New Exception(m_sMsg_Please_enter_a_reason)
        End If
        Dim decAmount As Decimal = EnteredAmount()
        ' With a 100.00 deposit, 120.00 is refused and 40.00 gives back 40.00.
        If decAmount > RefundAmount Then Throw New Exception(m_sMsg_Amount_over_deposit)
        ' A cancel may give back nothing and only keep its reason; a plain refund must give back
        ' money.
        If meMode = FormMode.Refund AndAlso decAmount = 0 Then Throw New Exception(m_sMsg_Invalid_amount)
        If decAmount > 0 Then
            ' The new row copies the deposit's accounting code and its reservation, group and
            ' house folio columns, so the refund lands where the deposit was; the reason is cut to
            ' 50 characters and kept as Reference.
            Exec("INSERT INTO CashieringTransLog (AcctCodeID, Description, Reference, PostingAmount, PostedDate, PostedByID, ResSubFolioID, GroupSubFolioID, HouseAcctID, OriginalTransLogID) " &
                 "SELECT AcctCodeID, @Desc, @Ref, @Amt, @D, @E, ResSubFolioID, GroupSubFolioID, HouseAcctID, CashTransLogID FROM CashieringTransLog WHERE CashTransLogID = @T",
                 Par("@Desc", m_sMsg_REFUND), Par("@Ref", Strings.Left(Trim(txtReason.Text), 50)), Par("@Amt", decAmount),
                 Par("@D", Utility.AccountingTimeStamp.Date), Par("@E", Globals.VM_EmpLogIn.EmployeeID), Par("@T", TransLogID))
        End If
        ' The reason is logged only for a single reservation cancel; group cancels and calls
        ' without gResID keep none.
        If meMode = FormMode.Cancel AndAlso GroupAllocationID = 0 AndAlso gResID > 0 Then
            Reservation.AddResModLog(gResID, m_sMsg_Cancel_Reason, gFolioNumber, Trim(txtReason.Text), Globals.VM_EmpLogIn.EmployeeID)
        End If
    End Sub

    ''' <summary>Posts the advance deposit (a payment, so a negative amount) on the reservation or group folio.</summary>
    Private Sub PostDeposit()
        If cboPayType.SelectedIndex < 0 Then
            cboPayType.Focus()
            Throw New Exception(m_sMsg_Please_select_a_payment)
        End If
        Dim decAmount As Decimal = EnteredAmount()
        ' Zero is refused; the amount is stored negated, so entering 250.00 posts -250.00.
        If decAmount = 0 Then Throw New Exception(m_sMsg_Invalid_amount)
        Dim iFolioID As Integer
        Dim sColumn As String
        If meMode = FormMode.AdvDeposit Then
            ' Reservation deposits go to the current folio, and group deposits to the bill folio
            ' from GroupFolioID.
            iFolioID = Cashiering.GetSubFolioID(gResID, FolioNumber(), 1)
            sColumn = "ResSubFolioID"
        Else
            iFolioID = GroupFolioID()
            sColumn = "GroupSubFolioID"
        End If
        If iFolioID < 1 Then Throw New Exception(m_sMsg_No_Folio)
        ' The only text built into the SQL is the folio column name, which is one of the two fixed
        ' names set above.
        Exec("INSERT INTO CashieringTransLog (AcctCodeID, Description, PostingAmount, PostedDate, PostedByID, " & sColumn & ") VALUES (@C, @Desc, @Amt, @D, @E, @F)",
             Par("@C", cboPayType.SelectedValue), Par("@Desc", m_sMsg_ADVANCE_DEPOSIT), Par("@Amt", -decAmount),
             Par("@D", Utility.AccountingTimeStamp.Date), Par("@E", Globals.VM_EmpLogIn.EmployeeID), Par("@F", iFolioID))
    End Sub

#Region "Packages"
    Private Sub LoadPackages()
        Dim dt As DataTable
        ' Each list row carries the table row's own ID, so Remove deletes that row; group rows
        ' sort by date, then name.
        If meMode = FormMode.MultiPkgRes Then
            dt = Query("SELECT X.ReservationPackageID AS ID, P.Description FROM ReservationPackage X JOIN Package P ON P.PackageID = X.PackageID WHERE X.ResID = @ID ORDER BY P.Description",
                       Par("@ID", gResID))
        Else
            dt = Query("SELECT X.GroupPackageID AS ID, P.Description + '  ' + CONVERT(date, X.PackageDate) AS Description FROM GroupPackage X JOIN Package P ON P.PackageID = X.PackageID " &
                       "WHERE X.GroupID = @ID ORDER BY X.PackageDate, P.Description", Par("@ID", GroupAllocationID))
        End If
        lstPkgs.DataSource = Utility.BuildComboArray_FromDT(dt, "Description", "ID")
        lstPkgs.DisplayMember = "Description"
        lstPkgs.ValueMember = "ID"
    End Sub

    Private Sub btnPkgAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPkgAdd.Click
        Try
            If cboPackage.SelectedIndex < 0 Then Throw New Exception(m_sMsg_Select_Package)
            If meMode = FormMode.MultiPkgRes Then
                Exec("INSERT INTO ReservationPackage (ResID, PackageID) VALUES (@ID, @P)", Par("@ID", gResID), Par("@P", cboPackage.SelectedValue))
            Else
                ' Both dates must parse and run forward; equal dates give one day.
                If Not IsDate(txtPkgFrom.Text) OrElse Not IsDate(txtPkgTo.Text) OrElse CDate(txtPkgTo.Text) < CDate(txtPkgFrom.Text) Then Throw New Exception(m_sMsg_Invalid_Dates)
                Dim d As Date = CDate(txtPkgFrom.Text).Date
                ' Inserts one row per day, counting both ends, so a span from Monday to Wednesday
                ' adds three rows.
                Do While d <= CDate(txtPkgTo.Text).Date
                    Exec("INSERT INTO GroupPackage (GroupID, PackageID, PackageDate) VALUES (@ID, @P, @D)", Par("@ID", GroupAllocationID), Par("@P", cboPackage.SelectedValue), Par("@D", d))
                    d = d.AddDays(1)
                Loop
            End If
            ' The list is read again after each change so its IDs match the table.
            LoadPackages()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnPkgRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPkgRemove.Click
        Try
            ' With nothing selected the click does nothing and shows no message.
            If lstPkgs.SelectedIndex < 0 Then Exit Sub
            If meMode = FormMode.MultiPkgRes Then
                Exec("DELETE FROM ReservationPackage WHERE ReservationPackageID = @ID", Par("@ID", lstPkgs.SelectedValue))
            Else
                Exec("DELETE FROM GroupPackage WHERE GroupPackageID = @ID", Par("@ID", lstPkgs.SelectedValue))
            End If
            LoadPackages()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

End Class
