Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The back office's jobs (accounting, housekeeping, maintenance) on a new database, after the
''' program's own start-up steps (its container, its database and ADMIN's sign-in): each screen is
''' opened from its home form as its menu opens it, filled in and saved through its own handlers,
''' and the message boxes it shows are answered and recorded.
''' </summary>
<Collection("Database")>
Public Class BackOfficeTests
    Implements IDisposable

    Private ReadOnly mFolder As String
    Private ReadOnly mMessages As New List(Of String)
    Private ReadOnly mAnswers As New Queue(Of String)
    ''' <summary>What to do with the next dialog of a type (by its name) that a screen opens.</summary>
    Private ReadOnly mDialogs As New Dictionary(Of String, Action(Of Form))
    Private ReadOnly mTimer As New Timer With {.Interval = 100}
    Private mHome As Form
    Private Shared ReadOnly NewParent As FieldInfo = GetType(frmMain).Assembly.GetType("BelroVan.modMain").GetField("NewParent", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static)

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvbo" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        GetType(frmMain).Assembly.GetType("BelroVan.modMain").GetMethod("SetUpDi", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
        SQLServer.Init(0, "")
        Using frm As New frmMain
            GetType(frmMain).GetMethod("SignIn", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {1})
        End Using
        ' The letterhead the printed forms read (the property's set-up makes it; a new database's
        ' property carries its country).
        SQLServer.ExecSQL("UPDATE PropertyInfo SET PropertyName = 'Hotel Belro'")
        SQLServer.ExecSQL("IF NOT EXISTS (SELECT 1 FROM PropertyLogo WHERE Logo = 'HEADER') INSERT INTO PropertyLogo (Logo, DisplayLogo, DisplayAddress, DisplayPhone) VALUES ('HEADER', 0, 1, 1)")
        AddHandler mTimer.Tick, AddressOf AnswerMessageBoxes
        mTimer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Stop()
        If mHome IsNot Nothing Then mHome.Dispose()
        NewParent.SetValue(Nothing, Nothing)
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

#Region "Driving the screens"

    ''' <summary>Records each message box's text and presses the next queued answer (else its first button).</summary>
    Private Sub AnswerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If mDialogs.ContainsKey(f.GetType().Name) AndAlso f.Visible Then
                Dim a As Action(Of Form) = mDialogs(f.GetType().Name)
                mDialogs.Remove(f.GetType().Name)
                ' Run after this tick, so that the dialogs it opens are answered by the next ones.
                f.BeginInvoke(a, f)
                Continue For
            End If
            If f.GetType().FullName.Contains("DialogForm") AndAlso f.Visible Then
                ' A print dialog: print on the printer it offers.
                mMessages.Add(f.Text)
                Dim btnPrint As Button = AllControls(f).OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Print" OrElse b.Text.Replace("&", "") = "OK")
                If btnPrint IsNot Nothing Then btnPrint.PerformClick()
                Continue For
            End If
            If Not f.GetType().FullName.Contains("MessageBox") Then Continue For
            Dim sText As String = f.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(x) x.FieldType Is GetType(String)).
                Select(Function(x) CStr(x.GetValue(f))).FirstOrDefault(Function(s) Not String.IsNullOrEmpty(s))
            mMessages.Add(sText)
            Dim sAnswer As String = If(mAnswers.Count > 0, mAnswers.Dequeue(), Nothing)
            Dim buttons = f.Controls.OfType(Of Button)().ToList()
            If buttons.Count = 0 Then Continue For
            Dim btn As Button = buttons.FirstOrDefault(Function(b) sAnswer IsNot Nothing AndAlso b.Text.Replace("&", "") = sAnswer)
            If btn Is Nothing Then btn = buttons.First()
            btn.PerformClick()
        Next
    End Sub

    ''' <summary>
    ''' On the next dialog of the type named that a screen opens, runs the button's handler; a
    ''' failure is recorded and closes the dialog, so that the test goes on to report it.
    ''' </summary>
    Private Sub PressOn(ByVal sDialog As String, ByVal sHandler As String)
        mDialogs(sDialog) = Sub(f)
                                Try
                                    Click(f, sHandler)
                                Catch ex As Exception
                                    mMessages.Add(If(ex.InnerException, ex).ToString())
                                    f.Close()
                                End Try
                            End Sub
    End Sub

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    Private Shared Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>Opens a module's home form as the main window does (LastOption -1: its default screen).</summary>
    Private Function OpenHome(Of T As {Form, New})() As T
        Dim home As New T
        home.Controls.Find("lblUser", True)(0).Text = VM_EmpLogIn.EmpLogIn
        home.Controls.Find("lblCS", True)(0).Text = "Client"
        CObj(home).LastOption = -1
        NewParent.SetValue(Nothing, home)
        mHome = home
        home.Show()
        Pump()
        Return home
    End Function

    ''' <summary>The open screen of the home form (its MDI child) of the type asked for.</summary>
    Private Shared Function Screen(Of T As Form)(ByVal home As Form) As T
        Return home.MdiChildren.OfType(Of T)().Single(Function(f) Not f.IsDisposed)
    End Function

    Private Shared Function Find(Of T As Control)(ByVal frm As Control, ByVal sName As String) As T
        Return CType(frm.Controls.Find(sName, True).Single(), T)
    End Function

    ''' <summary>Runs a control's event handler as a click on it does (sHandler names the method).</summary>
    Private Shared Sub Click(ByVal frm As Object, ByVal sHandler As String)
        frm.GetType().GetMethod(sHandler, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {frm, EventArgs.Empty})
        Pump()
    End Sub

    Private Shared Sub Type(ByVal frm As Control, ByVal sName As String, ByVal sText As String)
        Find(Of Control)(frm, sName).Text = sText
    End Sub

    Private Shared Sub Pick(ByVal frm As Control, ByVal sName As String, ByVal sText As String)
        Dim cbo As ComboBox = Find(Of ComboBox)(frm, sName)
        ' A combo box keeps its text once it has its window, as one the user picks from has.
        cbo.CreateControl()
        Dim h As IntPtr = cbo.Handle
        For i As Integer = 0 To cbo.Items.Count - 1
            If cbo.GetItemText(cbo.Items(i)) = sText Then
                cbo.SelectedIndex = -1
                cbo.SelectedIndex = i
                Return
            End If
        Next
        Throw New ArgumentException(sName & " lists no " & sText & ": " & String.Join(", ", cbo.Items.Cast(Of Object)().Select(Function(o) cbo.GetItemText(o))))
    End Sub

    Private Shared Function Value(ByVal sSQL As String) As Object
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT(sSQL, "Value")
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0)(0))
    End Function

    ''' <summary>
    ''' A copy of the small hotel set up on the screens (HotelSetup.SmallHotel: KING at 100 a night,
    ''' rooms 101 and 102, RACK, LEIS, WEB, VAC) in place of the new database, ADMIN signed in.
    ''' </summary>
    Private Shared Sub OpenSmallHotel()
        SQLServer.Dispose()
        HotelSetup.CopyTo(Environment.GetEnvironmentVariable("BELROVAN_DB"), "LEIS", True)
        BelroVan.Controls.DesignTimeWorkaround.shouldExitConstructor = False
        SQLServer.Init(0, "")
        VM_Date.VM_InitDates()
        Using frm As New frmMain
            Run(frm, "SignIn", 1)
        End Using
    End Sub

    ''' <summary>Smith's night from today booked on the reservation screen (through the agent of sIATA, if any) and checked in to 101.</summary>
    Private Shared Function CheckInSmith(ByVal sIATA As String) As frmFrontOffice
        Dim fo As frmFrontOffice = OpenModule(Of frmFrontOffice)()
        Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
        Type(res, "txtLName", "Smith")
        Type(res, "txtFName", "John")
        Type(res, "txtArrival", Utility.AccountingTimeStamp().Date.ToShortDateString())
        Type(res, "txtDeparture", Utility.AccountingTimeStamp().Date.AddDays(1).ToShortDateString())
        For Each a() As String In {({"cboRoomType", "KING"}), ({"cboMarket", "LEIS"}), ({"cboReferral", "WEB"}), ({"cboReason", "VAC"}), ({"cboIATA", sIATA})}
            If a(1) <> "" Then HotelSetup.Pick(Find(Of ComboBox)(res, a(0)), a(1))
        Next
        Answering(Sub() res.pbSave_Click(res, EventArgs.Empty))
        Answering(Sub()
                      HotelSetup.Pick(Find(Of ComboBox)(res, "cboRoomCheckedIn"), "101")
                      Click(fo, "btnResCheckIn_Click")
                  End Sub, Sub(f) CType(Field(f, "cmdOK"), Button).PerformClick())
        Return fo
    End Function

    ''' <summary>Posts an amount with a code on the folio screen of room 101's guest (a city ledger code's account: the first its list offers).</summary>
    Private Shared Function Post(ByVal fo As frmFrontOffice, ByVal sAcctCode As String, ByVal decAmount As Decimal) As List(Of String)
        Click(fo, "ResCas_Click")
        Run(fo, "ScreenSettings", [Enum].Parse(GetType(frmMain).Assembly.GetType("BelroVan.modMain+FrontOffice"), "Cashiering"))
        Dim sub1 As Control = fo.ActiveMdiChild.Controls.Find("SubFolio1", True).First()
        CType(Field(sub1, "txtKey"), TextBox).Text = "101"
        Run(sub1, "Key_KeyDown", sub1, New KeyEventArgs(Keys.Enter))
        Run(sub1, "Postings_DoubleClick", sub1, EventArgs.Empty)
        Dim det As Form = fo.ActiveMdiChild
        Return Answering(Sub()
                             Click(det, "btnCancel_Click")
                             HotelSetup.Pick(Find(Of ComboBox)(det, "cboAcctCode"), sAcctCode)
                             Find(Of Control)(det, "txtAmount").Focus()
                             Pump()
                             Type(det, "txtAmount", decAmount.ToString("0.00"))
                             Click(det, "btnSave_Click")
                         End Sub, Sub(f) CType(Field(f, "btnOK"), Button).PerformClick())
    End Function

#End Region

#Region "City ledger"

    ''' <summary>Adds a city ledger account on the account screen, filling what it requires.</summary>
    Private Sub AddAccount(ByVal home As Form, ByVal sAcct As String, ByVal sCompany As String, ByVal sAddress As String, ByVal ParamArray aBookers() As String)
        Dim frm As frmAccCL_Home = Screen(Of frmAccCL_Home)(home)
        Click(frm, "btnAddNew_Click")
        Type(frm, "txtAccNum", sAcct)
        ' The user goes on to the company name, which checks the number.
        Find(Of Control)(frm, "txtAcc_ComName").Focus()
        Pump()
        Type(frm, "txtAcc_ComName", sCompany)
        Type(frm, "txtAdd1_ComAdd", sAddress)
        Type(frm, "txtCity_ComAdd", "Austin")
        Pick(frm, "cboAcc_Terms", "NET 30")
        Type(frm, "txtTel_ConInf", "5551234")
        Type(frm, "txtCreLim_CreInf", "500")
        Find(Of RadioButton)(frm, "RadioButton1").Checked = True
        Pick(frm, "cboAcc_RatOve", "No")
        Pick(frm, "cboAcc_RatPri", "No")
        Pick(frm, "cboAcc_Status", "Active")
        For i As Integer = 0 To aBookers.Length - 1
            Type(frm, {"txtAllowtoBk1", "txtAllowToBk2", "txtAllowToBk3"}(i), aBookers(i))
        Next
        Click(frm, "btnSave_Click")
    End Sub

    ''' <summary>
    ''' Two accounts are added with two authorised bookers each, which the accounts show again
    ''' with their numbers when reopened; a third with a number already used is refused. A change
    ''' saved is shown in the account's change log, and the account listing opens the account
    ''' double-clicked.
    ''' </summary>
    <Fact>
    Public Sub CityLedgerAccountsAreAddedOnTheAccountScreenAndADuplicateNumberIsRefused()
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()

        AddAccount(home, "ACME", "Acme Corp", "1 Main St", "Ann Lee", "Bob Ray")
        AddAccount(home, "BETA", "Beta LLC", "2 Oak St", "Cy Fox", "Di Ng")
        AddAccount(home, "ACME", "Another Acme", "3 Elm St")
        ' Each account reopened shows its number and its authorised bookers as typed.
        Dim acct As frmAccCL_Home = Screen(Of frmAccCL_Home)(home)
        Dim bookers As New List(Of String)
        For Each sAcct As String In {"ACME", "BETA"}
            Pick(acct, "cboAccNum", sAcct)
            acct.GetType().GetMethod("cboAccNum_SelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(acct, New Object() {acct, EventArgs.Empty})
            bookers.Add(Find(Of ComboBox)(acct, "cboAccNum").Text & ": " & String.Join(", ", {"txtAllowtoBk1", "txtAllowToBk2", "txtAllowToBk3"}.Select(Function(n) Find(Of Control)(acct, n).Text)))
        Next

        ' An address changed on BETA is in its change log, shown with the time and the clerk.
        Type(acct, "txtAdd1_ComAdd", "9 Elm St")
        Click(acct, "btnSave_Click")
        Pick(acct, "cboAccNum", "BETA")
        Run(acct, "cboAccNum_SelectionChangeCommitted", acct, EventArgs.Empty)
        Dim sLog As String = Nothing
        mDialogs("frmAccModDetail") = Sub(f)
                                          Dim grd As C1.Win.C1TrueDBGrid.C1TrueDBGrid = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(f, "grdModDetail")
                                          sLog = String.Join("|", Enumerable.Range(1, 5).Select(Function(i) grd.Columns(i).CellText(0)))
                                          f.Close()
                                      End Sub
        Click(acct, "btnModDet_Click")
        Assert.Equal(CDate(Value("SELECT ModifiedDate FROM CLModDetail")).ToShortTimeString() & "|ADMIN|Addr1_Company|2 Oak St|9 Elm St", sLog)
        ' ACME double-clicked in the account listing opens on the account screen.
        Click(home, "mnuSubAcc_AccLis_Click_1")
        Dim lis As Control = Find(Of Control)(Screen(Of frmAccCLAcc_AccLis)(home), "grdCLAccListing_C1").Controls(0)
        Run(lis, "OnDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 40, 30, 0))
        Assert.Equal("ACME", Find(Of ComboBox)(Screen(Of frmAccCL_Home)(home), "cboAccNum").Text)

        Assert.Equal({"Account Number is already used, Please try another!"}, mMessages.Distinct())
        Assert.Equal({"ACME: Ann Lee, Bob Ray, ", "BETA: Cy Fox, Di Ng, "}, bookers)
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT CLAcct, Company, Addr1, TermTypeID, CreditLimit, StatusActive FROM CityLedger ORDER BY CLAcct", "CityLedger")
        Assert.Equal({"ACME|Acme Corp|1 Main St|2|500|True", "BETA|Beta LLC|9 Elm St|2|500|True"},
                     dt.Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray.Select(Function(o) If(TypeOf o Is Decimal, CDec(o).ToString("0"), CStr(o))))).ToArray())
    End Sub

    ''' <summary>
    ''' The postings of two stays moved to an account at check-out (as the folio screen moves them)
    ''' and one billed to the members of a code on the member billing screen: the print invoices
    ''' screen lists the three lines and puts each account's lines on one invoice.
    ''' </summary>
    <Fact>
    Public Sub MemberBillingAndTransfersAreInvoicedOneInvoiceAnAccount()
        SQLServer.ExecSQL("INSERT INTO CLMemberCode (MemberCodeID, MemberCode, Description) VALUES (1, 'GOLF', 'Golf club')")
        SQLServer.ExecSQL("INSERT INTO CityLedger (CLID, CLAcct, Company, MemberCodeID, StatusActive) VALUES (1, 'ACME', 'Acme Corp', 0, 1), (2, 'BETA', 'Beta LLC', 1, 1)")
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, IsDebit, GuestLedger, Active) VALUES (3, '300', 'Restaurant', 1, 1, 1, 1), (13, '400', 'Membership', 1, 1, 0, 1)")
        SQLServer.ExecSQL("INSERT INTO HouseAccount (HouseAcctID, Description) VALUES (1, 'CITY LEDGER')")
        Dim dDay As Date = Utility.AccountingTimeStamp().Date
        Cashiering.PostCLXfer(dDay, 1, 1, 7, 0, 0, 0, 3, "Dinner", 60D, False)
        Cashiering.PostCLXfer(dDay, 1, 1, 8, 0, 0, 0, 3, "Lunch", 25D, False)
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()

        Click(home, "mnuSubAcc_Membil_Click")
        Dim bill As frmAccCLAcc_MemBil = Screen(Of frmAccCLAcc_MemBil)(home)
        Pick(bill, "cboMember", "GOLF")
        Pick(bill, "cboAccCode", "400")
        Click(bill, "btnPost_Click")
        Type(bill, "txtAmount", "150")
        Click(bill, "btnPost_Click")

        Click(home, "mnuSubAcc_PriInv_Click")
        Dim inv As frmAccCLAcc_PriInv = Screen(Of frmAccCLAcc_PriInv)(home)
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(inv, "fgrdAcc_PriInv")
        Assert.Equal({"ACME|60", "ACME|25", "BETA|150"}, Enumerable.Range(1, grd.Rows.Count - 1).Select(Function(r) grd(r, 1) & "|" & CDec(grd(r, 8)).ToString("0")).ToArray())
        Click(inv, "btnSelAll_Click")

        Click(inv, "btnPrint_Click")

        Assert.Equal("Please select MemberCode, AccountingCode and Enter Valid Amount to Post!", mMessages.First())
        Assert.Equal(1, grd.Rows.Count)
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT I.CLID, COUNT(*) AS Lines, SUM(D.InvoiceAmt) AS Amount FROM CLInvoice I JOIN CLInvoiceDetail D ON D.CLInvoiceID = I.CLInvoiceID GROUP BY I.CLInvoiceID, I.CLID ORDER BY I.CLID", "Invoices")
        Assert.Equal({"1|2|85", "2|1|150"}, dt.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "|" & r(1) & "|" & CDec(r(2)).ToString("0")).ToArray())
        Assert.Equal(1, CInt(Value("SELECT COUNT(*) FROM CLTransactionLog WHERE EventTypeID = 4")))
        ' The log screen's line of the run: from ACME's invoice to BETA's.
        Dim drLog As DataRow = CityLedger.dsTransLog().Tables(0).Rows(0)
        Assert.Equal("PRINT INVOICES|ACME|BETA", drLog("Event") & "|" & drLog("StartCLAcct") & "|" & drLog("EndCLAcct"))
    End Sub

    ''' <summary>A member code added in the grid of the member billing screen, then its description changed, is kept once with the change.</summary>
    <Fact>
    Public Sub MemberCodeAddedThenChangedInTheGridIsKeptOnceWithTheChange()
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        Click(home, "mnuSubAcc_Membil_Click")
        Dim grd As C1.Win.C1TrueDBGrid.C1TrueDBGrid = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(Screen(Of frmAccCLAcc_MemBil)(home), "grdMember")
        AddGridRow(grd, "GOLF", "Golf club")
        grd.Row = 0
        grd.Columns(2).Text = "Golf and country club"
        grd.UpdateData()
        Pump()

        Assert.Equal({"GOLF|Golf and country club"}, SQLServer.ExecSQLReturnDT("SELECT MemberCode, Description FROM CLMemberCode", "CLMemberCode").
                     Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "|" & r(1)).ToArray())
    End Sub

    ''' <summary>Applies the selected payment to the invoice of a row by a click on its Apply cell, an unticked check box.</summary>
    Private Shared Sub Apply(ByVal frm As frmAccCLAcc_Pay, ByVal iInvoiceRow As Integer)
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdAcc_Pay_Inv")
        Assert.Equal(C1.Win.C1FlexGrid.CheckEnum.Unchecked, grd.GetCellCheck(iInvoiceRow, 7))
        Dim pt As Drawing.Point = (From x In Enumerable.Range(0, grd.Width \ 4) From y In Enumerable.Range(0, grd.Height \ 4)
                                   Let h = grd.HitTest(x * 4, y * 4) Where h.Row = iInvoiceRow AndAlso h.Column = 7 Select New Drawing.Point(x * 4, y * 4)).First()
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grd, New Object() {New MouseEventArgs(MouseButtons.Left, 1, pt.X, pt.Y, 0)})
        Pump()
    End Sub

    ''' <summary>
    ''' Payments are taken from the account's screen: a check needs its number, then 200 by check
    ''' and 100 in cash are applied to the account's 300 invoice, which is paid; the account owes
    ''' nothing.
    ''' </summary>
    <Fact>
    Public Sub PaymentsAreTakenAndAppliedToTheAccountsInvoice()

        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, AcctPostingTypeID, IsDebit, GuestLedger, Active) VALUES " &
                          "(3, '300', 'Restaurant', 1, NULL, 1, 1, 1), (10, '900', 'Cash', 2, 12, 0, 1, 1), (11, '910', 'Check', 2, 13, 0, 1, 1)")
        SQLServer.ExecSQL("INSERT INTO HouseAccount (HouseAcctID, Description) VALUES (1, 'CITY LEDGER')")
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        AddAccount(home, "ACME", "Acme Corp", "1 Main St")
        Cashiering.PostCLXfer(Utility.AccountingTimeStamp().Date, 1, 1, 7, 0, 0, 0, 3, "Banquet", 300D, False)
        CityLedger.UpdateDetailWithInvoiceID(1, CityLedger.AddANewToCLInvoiceTbl())
        Dim acct As frmAccCL_Home = Screen(Of frmAccCL_Home)(home)
        Pick(acct, "cboAccNum", "ACME")
        acct.GetType().GetMethod("cboAccNum_SelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(acct, New Object() {acct, EventArgs.Empty})

        Click(home, "tabPay_Click")
        Dim pay As frmAccCLAcc_Pay = Screen(Of frmAccCLAcc_Pay)(home)
        Assert.Equal("Acme Corp", Find(Of TextBox)(pay, "txtCompany").Text)
        Pick(pay, "cboPayment", "910 - Check")
        Type(pay, "txtAmount", "200")
        Click(pay, "pbPost_Click")
        Pick(pay, "cboPayment", "910 - Check")
        Type(pay, "txtAmount", "200")
        Type(pay, "txtAccountInfo", "1001")
        Click(pay, "pbPost_Click")
        Apply(pay, 1)
        Pick(pay, "cboPayment", "900 - Cash")
        Type(pay, "txtAmount", "100")
        Click(pay, "pbPost_Click")
        Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(pay, "grdAcc_Pay_Pay").Select(2, 1)
        Apply(pay, 1)

        Assert.Equal(1, mMessages.Where(Function(s) s = "Please enter the Check Number").Count())
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT P.AccountInfo, P.PaymentAmount, D.Amount FROM CLPayment P JOIN CLPayDis D ON D.CLPaymentID = P.CLPaymentID ORDER BY P.CLPaymentID", "Payments")
        Assert.Equal({"CK# 1001|-200|-200", "CASH|-100|-100"}, dt.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "|" & CDec(r(1)).ToString("0") & "|" & CDec(r(2)).ToString("0")).ToArray())
        Assert.Equal(0D, CDec(CityLedger.GetCLAccDetInvoice_sp(1).Tables(0).Rows(0)("Balance")))
        Assert.Equal(0D, CDec(CityLedger.dtAccLis("").Rows(0)("Balance")))
    End Sub

    ''' <summary>A cash payment of 100 applied to a 300 invoice with 150 typed as the amount applied takes its 100, as a credit.</summary>
    <Fact>
    Public Sub AnAmountAppliedAboveThePaymentTakesThePaymentAsACredit()
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, AcctPostingTypeID, IsDebit, GuestLedger, Active) VALUES " &
                          "(3, '300', 'Restaurant', 1, NULL, 1, 1, 1), (10, '900', 'Cash', 2, 12, 0, 1, 1)")
        SQLServer.ExecSQL("INSERT INTO HouseAccount (HouseAcctID, Description) VALUES (1, 'CITY LEDGER')")
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        AddAccount(home, "ACME", "Acme Corp", "1 Main St")
        Cashiering.PostCLXfer(Utility.AccountingTimeStamp().Date, 1, 1, 7, 0, 0, 0, 3, "Banquet", 300D, False)
        CityLedger.UpdateDetailWithInvoiceID(1, CityLedger.AddANewToCLInvoiceTbl())
        Dim acct As frmAccCL_Home = Screen(Of frmAccCL_Home)(home)
        Pick(acct, "cboAccNum", "ACME")
        Run(acct, "cboAccNum_SelectionChangeCommitted", acct, EventArgs.Empty)
        Click(home, "tabPay_Click")
        Dim pay As frmAccCLAcc_Pay = Screen(Of frmAccCLAcc_Pay)(home)
        Pick(pay, "cboPayment", "900 - Cash")
        Type(pay, "txtAmount", "100")
        Click(pay, "pbPost_Click")

        Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(pay, "grdAcc_Pay_Inv")(1, 8) = 150D
        Apply(pay, 1)

        Assert.Equal(-100D, CDec(Value("SELECT Amount FROM CLPayDis")))
        Assert.Equal(200D, CDec(CityLedger.GetCLAccDetInvoice_sp(1).Tables(0).Rows(0)("Balance")))
    End Sub

    ''' <summary>The account picked again on the account detail screen, after another, is the one its adjust/void button opens.</summary>
    <Fact>
    Public Sub AccountPickedBackOnTheDetailScreenIsTheOneAdjustedOrVoided()
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        AddAccount(home, "ACME", "Acme Corp", "1 Main St")
        AddAccount(home, "BETA", "Beta LLC", "2 Oak St")
        Dim acct As frmAccCL_Home = Screen(Of frmAccCL_Home)(home)
        Pick(acct, "cboAccNum", "ACME")
        Run(acct, "cboAccNum_SelectionChangeCommitted", acct, EventArgs.Empty)
        Click(home, "tabAccDet_Click")
        Dim det As frmCLAcc_AccDet = Screen(Of frmCLAcc_AccDet)(home)
        For Each sAcct As String In {"BETA", "ACME"}
            Pick(det, "cboAccNum", sAcct)
            Run(det, "cboAccNum_SelectionChangeCommitted", det, EventArgs.Empty)
        Next

        Click(det, "btnVoidAdjust_Click")

        Assert.Equal("Acme Corp", Find(Of TextBox)(Screen(Of frmAccCLAcc_TraLogAjustVoid)(home), "txtCLAcct").Text)
    End Sub

    ''' <summary>
    ''' A direct bill on the small hotel (DB to the city ledger and CK made on the code screen, the
    ''' house account CL, the account ACME): Smith's folio owing 110 is paid with DB to ACME and
    ''' holds one credit, is at 0 and checks out; invoiced, and 60 by CK applied, ACME ages at 50; the day's
    ''' daily report lists the 110 as the folio's payment by DB.
    ''' </summary>
    <Fact>
    Public Sub DirectBillLeavesTheFolioAtZeroAndTheAgingAtTheInvoiceLessThePayment()
        OpenSmallHotel()
        Dim mgmt As frmManagement = OpenModule(Of frmManagement)()
        AddAccountingCode(mgmt, "DB", "Direct Bill", False, "Payment", "City Ledger", "NO", "Revenue")
        AddAccountingCode(mgmt, "CK", "Check", False, "Payment", "Check", "NO", "Revenue")
        Dim hou As frmSetRooHou = OpenScreen(Of frmSetRooHou)(mgmt, "Management.RoomHouseAccount")
        Answering(Sub()
                      TypeRow(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(hou, "grdGuest"), 1, "CL", "City Ledger")
                      hou.Close()
                  End Sub)
        mgmt.Close()
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        AddAccount(home, "ACME", "Acme Corp", "1 Main St")
        Dim fo As frmFrontOffice = CheckInSmith("")
        Post(fo, "RM", 110D)
        Post(fo, "DB", 110D)
        Assert.Equal({"RM|110", "DB|-110"}, SQLServer.ExecSQLReturnDT("SELECT C.AcctCode, T.PostingAmount FROM CashieringTransLog T JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID WHERE T.ResSubFolioID IS NOT NULL ORDER BY T.CashTransLogID", "Folio").
                     Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "|" & CDec(r(1)).ToString("0")).ToArray())
        ' ACME's limit of 500 less the 110 billed leaves 390: a further 400 exceeds it by 10.
        Post(fo, "DB", 400D)
        Assert.Contains(mMessages, Function(s) s.StartsWith("City Ledger Credit Limit exceeded by " & 10D.ToString("C")))
        Answering(Sub() Click(fo, "btnCasDetCheckOut_Click"), sButtons:="Yes")
        Assert.Equal(2, CInt(Value("SELECT ResStatusID FROM Reservation")))
        fo.Close()

        home.Dispose()
        home = OpenHome(Of frmAccounting)()
        Click(home, "mnuSubAcc_PriInv_Click")
        Click(Screen(Of frmAccCLAcc_PriInv)(home), "btnSelAll_Click")
        Click(Screen(Of frmAccCLAcc_PriInv)(home), "btnPrint_Click")
        Click(home, "btnCitLed_B_Click")
        Dim acct As frmAccCL_Home = Screen(Of frmAccCL_Home)(home)
        Pick(acct, "cboAccNum", "ACME")
        Run(acct, "cboAccNum_SelectionChangeCommitted", acct, EventArgs.Empty)
        Click(home, "tabPay_Click")
        Dim pay As frmAccCLAcc_Pay = Screen(Of frmAccCLAcc_Pay)(home)
        Pick(pay, "cboPayment", "CK - Check")
        Type(pay, "txtAmount", "60")
        Type(pay, "txtAccountInfo", "1001")
        Click(pay, "pbPost_Click")
        Apply(pay, 1)
        Assert.Equal(50D, CDec(Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(pay, "grdAcc_Pay_Inv")(1, 6)))
        Click(home, "mnuSubAcc_AgiRep_Click")
        Dim grd As C1.Win.C1TrueDBGrid.C1TrueDBGrid = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(Screen(Of frmAccCLAcc_AgiRep)(home), "grdAcc_AgiRep")
        Assert.Equal("ACME|50|50", grd(0, 0) & "|" & CDec(grd(0, 3)).ToString("0") & "|" & CDec(grd(0, 7)).ToString("0"))
        ' The account list and the adjust/void list (as the account's detail opens it) take ACME's own postings.
        Click(home, "mnuSubAcc_AccLis_Click_1")
        Assert.Equal(50D, CDec(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(Screen(Of frmAccCLAcc_AccLis)(home), "grdCLAccListing_C1")(0, 8)))
        home.ShowTraLogAjustVoids(1)
        grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(Screen(Of frmAccCLAcc_TraLogAjustVoid)(home), "grdAcc_TraLog")
        Assert.Equal({"CK|-60", "DB|110"}, Enumerable.Range(0, grd.RowCount).Select(Function(r) grd(r, 3) & "|" & CDec(grd(r, 6)).ToString("0")).ToArray())
        ' The day's daily report (night audit, reprint, view): the direct bill is the folio's payment by DB, its charge the city ledger's; the check stays.
        Click(home, "btnNigAud_B_Click")
        Click(home, "tabRepRep_NA_Click")
        Type(Screen(Of frmAccNig_RepRep)(home), "txtDayOf", Utility.AccountingTimeStamp().ToShortDateString())
        Click(Screen(Of frmAccNig_RepRep)(home), "pbViewDailyRpt_Click")
        Dim sFile As String = Path.Combine(mFolder, "daily.txt")
        CType(Find(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)(Screen(Of frmAccNARep)(home), "m_CrystalViewer").ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, sFile)
        Dim sDaily As String = File.ReadAllText(sFile).Replace(vbTab, "|")
        Assert.All({"|DB|Direct Bill|2|Payment|17|City Ledger|-110|", " 17|City Ledger|110|", " 13|Check|60|", "CITY LEDGER|0|110|60|50"}, Sub(s) Assert.Contains(s, sDaily))
    End Sub

#End Region

#Region "Travel agents"

    Private Sub AddAgent(ByVal home As Form, ByVal sIATA As String, ByVal sAgency As String, ByVal sCommission As String)
        Dim frm As frmAccTra_Home = Screen(Of frmAccTra_Home)(home)
        Click(frm, "btnAddNew_Click")
        Type(frm, "txtIATA", sIATA)
        Type(frm, "txtAGencyName", sAgency)
        Type(frm, "txtAdd1", "5 Elm St")
        Type(frm, "txtContactTel", "5550100")
        Pick(frm, "cboCountry", "United States")
        Pick(frm, "cboTAType", "REGULAR")
        Type(frm, "txtComm", sCommission)
        Click(frm, "pbSave_Click")
    End Sub

    <Fact>
    Public Sub TravelAgentsAreAddedOnTheAgentScreenAndADuplicateIATANumberIsRefused()
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        Click(home, "btnTraAge_B_Click")

        AddAgent(home, "11111111", "Go Travel", "10")
        AddAgent(home, "22222222", "Sun Tours", "8")
        AddAgent(home, "11111111", "Copy Travel", "10")

        Assert.Equal({"Cannot Add New. Duplicate IATA Number."}, mMessages.Distinct())
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT IATA, AgencyName, Commission, TravelAgentTypeID FROM TravelAgent ORDER BY IATA", "TravelAgent")
        Assert.Equal({"11111111|Go Travel|10|4", "22222222|Sun Tours|8|4"}, dt.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "|" & r(1) & "|" & CDec(r(2)).ToString("0") & "|" & r(3)).ToArray())
    End Sub

    ''' <summary>
    ''' The night audit's commission lines of two agents' stays: one stay's room revenue is changed
    ''' on the commission screen (its commission follows), then both are paid by check (check
    ''' 1 and 2 of the check printing); a voided check opens its commission to pay again.
    ''' </summary>
    <Fact>
    Public Sub CommissionsArePaidByCheckAndAVoidedCheckOpensThemAgain()
        SQLServer.ExecSQL("INSERT INTO TravelAgent (TravelAgentID, IATA, AgencyName, Addr1, City, CommissionPercent, TravelAgentTypeID) VALUES (1, '11111111', 'Go Travel', '5 Elm', 'Austin', 10, 4), (2, '22222222', 'Sun Tours', '7 Oak', 'Dallas', 8, 4)")
        SQLServer.ExecSQL("INSERT INTO TACurrentDetail (TravelAgentID, ResID, ConfNumber, ArrivalDate, DepartureDate, RoomNumber, GuestName, RoomRevenue, CommPercentage, Commission) VALUES " &
                          "(1, 1, '1', '2026-12-10', '2026-12-12', '101', 'Smith, John', 400, 10, 40), (2, 2, '2', '2026-12-11', '2026-12-13', '102', 'Jones, Mary', 500, 8, 40)")
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        Click(home, "btnTraAge_B_Click")
        Click(home, "mnuTA_ComPay_Click")
        Dim pay As frmTraAge_ComPay = Screen(Of frmTraAge_ComPay)(home)
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(pay, "grdTravelAgent")
        Assert.Equal({"Smith, John|400|40", "Jones, Mary|500|40"}, Enumerable.Range(1, grd.Rows.Count - 1).Select(Function(r) grd(r, 8) & "|" & CDec(grd(r, 9)).ToString("0") & "|" & CDec(grd(r, 11)).ToString("0")).ToArray())
        grd(1, 9) = 600D
        pay.GetType().GetMethod("grdTravelAgent_AfterEdit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pay, New Object() {grd, New C1.Win.C1FlexGrid.RowColEventArgs(1, 9)})
        Assert.Equal(60D, CDec(grd(1, 11)))
        Click(pay, "btnPayAll_Click")
        PressOn("frmAccPrintChecks", "pbPrint_Click")
        mAnswers.Enqueue("Yes")
        Click(pay, "btnPrint_Click")

        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT TravelAgentID, RoomRevenue, Commission, CheckNumber FROM TACurrentDetail ORDER BY TravelAgentID", "TACurrentDetail")
        Assert.Equal({"1|600|60|1", "2|500|40|2"}, dt.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "|" & CDec(r(1)).ToString("0") & "|" & CDec(r(2)).ToString("0") & "|" & r(3)).ToArray())
        Assert.Equal(1, grd.Rows.Count)

        Click(home, "mnuTA_VoiChe_Click")
        Dim voids As frmAccTra_VoiChe = Screen(Of frmAccTra_VoiChe)(home)
        Type(voids, "txtStart", "2")
        Type(voids, "txtEnd", "2")
        mAnswers.Enqueue("Yes")
        Click(voids, "btnVoid_Click")
        Assert.Equal({"1", ""}, SQLServer.ExecSQLReturnDT("SELECT ISNULL(CheckNumber, '') AS C FROM TACurrentDetail ORDER BY TravelAgentID", "C").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray())
    End Sub

    ''' <summary>A room revenue changed before the check dialog is cancelled is saved, not lost.</summary>
    <Fact>
    Public Sub CommissionEditIsKeptWhenTheCheckDialogIsCancelled()
        SQLServer.ExecSQL("INSERT INTO TravelAgent (TravelAgentID, IATA, AgencyName, Addr1, City, CommissionPercent, TravelAgentTypeID) VALUES (1, '11111111', 'Go Travel', '5 Elm', 'Austin', 10, 4)")
        SQLServer.ExecSQL("INSERT INTO TACurrentDetail (TravelAgentID, ResID, ConfNumber, ArrivalDate, DepartureDate, RoomNumber, GuestName, RoomRevenue, CommPercentage, Commission) VALUES (1, 1, '1', '2026-12-10', '2026-12-12', '101', 'Smith, John', 400, 10, 40)")
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        Click(home, "btnTraAge_B_Click")
        Click(home, "mnuTA_ComPay_Click")
        Dim pay As frmTraAge_ComPay = Screen(Of frmTraAge_ComPay)(home)
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(pay, "grdTravelAgent")
        grd(1, 9) = 600D
        pay.GetType().GetMethod("grdTravelAgent_AfterEdit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pay, New Object() {grd, New C1.Win.C1FlexGrid.RowColEventArgs(1, 9)})
        PressOn("frmAccPrintChecks", "pbCancel_Click")
        Click(pay, "btnPrint_Click")
        Click(pay, "btnRefre_Click")

        Assert.Equal(600D, CDec(Value("SELECT RoomRevenue FROM TACurrentDetail")))
    End Sub

    ''' <summary>
    ''' On the small hotel, Go Travel kept with 10 % on the agent screen: Smith's night of 100 booked
    ''' through it gives a commission of 10 at the one-button audit, paid with check 1.
    ''' </summary>
    <Fact>
    Public Sub AgentsPercentageReachesTheCommissionOfTheAuditedNight()
        OpenSmallHotel()
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        Click(home, "btnTraAge_B_Click")
        AddAgent(home, "11111111", "Go Travel", "10")
        CheckInSmith("11111111").Close()
        home.Dispose()
        home = OpenHome(Of frmAccounting)()
        For Each sScreen As String In {"btnPreAud_Click", "btnOpeCsh_Click", "btnOpeTra_Click", "btnOneBut_Click"}
            Click(home, "btnNigAud_B_Click")
            Answering(Sub() Click(Screen(Of frmAccNig_Home)(home), sScreen))
        Next
        Answering(Sub() Click(Screen(Of frmAccNig_OneBut)(home), "btnProcess_Click"), Sub(f) Click(f, "pbOK_Click"))
        Click(home, "btnTraAge_B_Click")
        Click(home, "mnuTA_ComPay_Click")
        Dim pay As frmTraAge_ComPay = Screen(Of frmTraAge_ComPay)(home)
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(pay, "grdTravelAgent")
        Assert.Equal("100|10|10", CDec(grd(1, 9)).ToString("0") & "|" & CDec(grd(1, 10)).ToString("0") & "|" & CDec(grd(1, 11)).ToString("0"))
        Click(pay, "btnPayAll_Click")
        PressOn("frmAccPrintChecks", "pbPrint_Click")
        mAnswers.Enqueue("Yes")
        Click(pay, "btnPrint_Click")
        Assert.Equal("1|10", SQLServer.ExecSQLReturnDT("SELECT CheckNumber, Commission FROM TACurrentDetail", "C").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "|" & CDec(r(1)).ToString("0")).Single())
    End Sub

    ''' <summary>A commission check of 12,345.50 spells its thousands.</summary>
    <Fact>
    Public Sub CommissionCheckOfTenThousandOrMoreSpellsItsThousands()
        SQLServer.ExecSQL("INSERT INTO TravelAgent (TravelAgentID, IATA, AgencyName, Addr1, City, CommissionPercent, TravelAgentTypeID) VALUES (1, '33333333', 'Grand Tours', '9 Bay', 'Austin', 10, 4)")
        SQLServer.ExecSQL("INSERT INTO TACurrentDetail (TravelAgentID, ResID, ConfNumber, ArrivalDate, DepartureDate, RoomNumber, GuestName, RoomRevenue, CommPercentage, Commission) VALUES (1, 1, '1', '2026-12-10', '2026-12-12', '101', 'Smith, John', 123455, 10, 12345.5)")
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        Click(home, "btnTraAge_B_Click")
        Click(home, "mnuTA_ComPay_Click")
        Dim pay As frmTraAge_ComPay = Screen(Of frmTraAge_ComPay)(home)
        Click(pay, "btnPayAll_Click")
        PressOn("frmAccPrintChecks", "pbPrint_Click")
        mAnswers.Enqueue("Yes")
        Click(pay, "btnPrint_Click")

        Dim sPrinted As String = Directory.GetFiles(Path.Combine(Path.GetTempPath(), "printer"), "*-TACommCheck.txt", SearchOption.AllDirectories).OrderBy(Function(f) File.GetLastWriteTime(f)).
            Select(Function(f) File.ReadAllText(f)).Last(Function(sText) sText.Contains("Grand Tours"))
        Assert.Contains("TWELVE THOUSAND THREE HUNDRED FORTY FIVE  DOLLARS  AND 50/100", sPrinted)
    End Sub

    ''' <summary>An agent's 21 commissions print on three checks; not marking them paid voids all three.</summary>
    <Fact>
    Public Sub EveryCheckOfASplitRunIsVoidedWhenNotMarkedPaid()
        SQLServer.ExecSQL("INSERT INTO TravelAgent (TravelAgentID, IATA, AgencyName, Addr1, City, CommissionPercent, TravelAgentTypeID) VALUES (1, '11111111', 'Go Travel', '5 Elm', 'Austin', 10, 4)")
        SQLServer.ExecSQL("INSERT INTO TACurrentDetail (TravelAgentID, ResID, ConfNumber, ArrivalDate, DepartureDate, RoomNumber, GuestName, RoomRevenue, CommPercentage, Commission) VALUES " &
                          String.Join(", ", Enumerable.Range(1, 21).Select(Function(i) "(1, " & i & ", '" & i & "', '2026-12-10', '2026-12-12', '101', 'Guest " & i & "', 100, 10, 10)")))
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        Click(home, "btnTraAge_B_Click")
        Click(home, "mnuTA_ComPay_Click")
        Dim pay As frmTraAge_ComPay = Screen(Of frmTraAge_ComPay)(home)
        Click(pay, "btnPayAll_Click")
        PressOn("frmAccPrintChecks", "pbPrint_Click")
        mAnswers.Enqueue("No")
        Click(pay, "btnPrint_Click")

        Assert.Equal(0, CInt(Value("SELECT COUNT(*) FROM TACurrentDetail WHERE CheckNumber IS NOT NULL")))
    End Sub

#End Region

#Region "Owners"

    Private Sub AddOwner(ByVal home As Form, ByVal sFirst As String, ByVal sLast As String, ByVal sRoom As String, ByVal sCategory As String)
        Dim frm As frmAccOwn_Home = Screen(Of frmAccOwn_Home)(home)
        Click(frm, "btnAddNew_Click")
        Type(frm, "txtFName", sFirst)
        Type(frm, "txtLName", sLast)
        Type(frm, "txtAdd1", "9 Pine St")
        Type(frm, "txtCity", "Austin")
        Pick(frm, "cboCountry", "United States")
        If sCategory <> "" Then Pick(frm, "cboCategory", sCategory)
        If sRoom <> "" Then Pick(frm, "cboRoom", sRoom)
        Click(frm, "pbSave_Click")
    End Sub

    ''' <summary>
    ''' Owners are added to their rooms (one without a category code is refused); a charge posted
    ''' to a room's statement and the room revenue the night audit gave it are paid with the
    ''' owner's check.
    ''' </summary>
    <Fact>
    Public Sub OwnersAreAddedToTheirRoomsAndTheirStatementIsPaidByCheck()
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, Active) VALUES (1, 'KING', 'King', 1)")
        SQLServer.ExecSQL("INSERT INTO Room (RoomID, RoomNumber, RoomTypeID) VALUES (1, '101', 1), (2, '102', 1)")
        SQLServer.ExecSQL("INSERT INTO OwnerCategoryCode (OwnerCatCodeID, CategoryCode, Description) VALUES (1, 'STD', 'Standard')")
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        Click(home, "btnOwnSta_B_Click")

        AddOwner(home, "Olga", "Owner", "101", "STD")
        AddOwner(home, "Oscar", "Owens", "102", "STD")
        AddOwner(home, "Nora", "Nocat", "", "")
        Assert.Equal({"Category Code Required"}, mMessages)
        Assert.Equal({"101|Owner", "102|Owens"}, SQLServer.ExecSQLReturnDT("SELECT R.RoomNumber, O.OwnerLName FROM Room R JOIN Owner O ON O.OwnerID = R.OwnerID ORDER BY R.RoomNumber", "Owners").Rows.Cast(Of DataRow)().
                     Select(Function(r) r(0) & "|" & r(1)).ToArray())

        Dim iOwner As Integer = CInt(Value("SELECT OwnerID FROM Owner WHERE OwnerLName = 'Owner'"))
        Dim dDay As Date = Utility.AccountingTimeStamp().Date
        SQLServer.ExecSQL("INSERT INTO OwnerHistoryDetail (OwnerID, RoomNumber, DetailDate, Description, Amount, RoomRevenue, Nights, ConfNumber) VALUES (" & iOwner & ", '101', '" & VM_Date.ToSql(dDay) & "', 'Room revenue', 300, 500, 2, '7')")
        Click(home, "mnuOwnSta_PosCha_Click")
        Dim post As frmAccOwn_PosCha = Screen(Of frmAccOwn_PosCha)(home)
        Pick(post, "cboRoom", "101")
        Type(post, "txtDescription", "Pool cleaning")
        Type(post, "txtAmount", "25")
        Click(post, "btnPost_Click")
        Assert.Equal("Charge posted.", mMessages.Last())

        Click(home, "mnuOwnSta_OwnPay_Click")
        Dim pay As frmAccOwn_OwnPay = Screen(Of frmAccOwn_OwnPay)(home)
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(pay, "grdOwner")
        Assert.Equal({"101|300", "101|-25"}, Enumerable.Range(1, grd.Rows.Count - 1).Select(Function(r) grd(r, 1) & "|" & CDec(grd(r, 9)).ToString("0")).ToArray())
        Click(pay, "btnPayAll_Click")
        PressOn("frmAccPrintChecksOwn", "pbPrint_Click")
        mAnswers.Enqueue("Yes")
        Click(pay, "btnPrint_Click")

        Assert.Equal({"1|300", "1|-25"}, SQLServer.ExecSQLReturnDT("SELECT CheckNumber, Amount FROM OwnerHistoryDetail ORDER BY OwnerHistoryDetailID", "Lines").Rows.Cast(Of DataRow)().
                     Select(Function(r) r(0) & "|" & CDec(r(1)).ToString("0")).ToArray())
        ' The check run's log: one check, number 1.
        Dim drLog As DataRow = Owner.OwnerTransLogDisplay("").Rows(0)
        Assert.Equal("PRINT CHECKS|1|1", drLog("TransType") & "|" & drLog("StartCheck") & "|" & drLog("EndCheck"))
    End Sub

    ''' <summary>An owner saved with Canada shows Canada again when the owner's room is picked.</summary>
    <Fact>
    Public Sub OwnerPickedByRoomShowsTheCountrySaved()
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, Active) VALUES (1, 'KING', 'King', 1)")
        SQLServer.ExecSQL("INSERT INTO Room (RoomID, RoomNumber, RoomTypeID) VALUES (1, '101', 1)")
        SQLServer.ExecSQL("INSERT INTO OwnerCategoryCode (OwnerCatCodeID, CategoryCode, Description) VALUES (1, 'STD', 'Standard')")
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        Click(home, "btnOwnSta_B_Click")
        AddOwner(home, "Olga", "Owner", "101", "STD")
        SQLServer.ExecSQL("UPDATE Owner SET CountryID = 31")
        Dim frm As frmAccOwn_Home = Screen(Of frmAccOwn_Home)(home)
        Pick(frm, "cboRoom", "101 - Owner, Olga")
        Run(frm, "cboRoom_SelectionChangeCommitted", frm, EventArgs.Empty)

        Assert.Equal("Canada", Find(Of ComboBox)(frm, "cboCountry").Text)
    End Sub

    ''' <summary>
    ''' The revenue code MF made on the accounting code screen and picked in the fee grid's drop-down
    ''' of the owners' set-up for the category STD typed there is kept, once the screen closes, for
    ''' STD with its code and not as a one-time charge.
    ''' </summary>
    <Fact>
    Public Sub ManagementFeePickedOnTheOwnerSetupIsStoredForItsCategoryAndNotAsOneTime()
        Dim mgmt As frmManagement = OpenModule(Of frmManagement)()
        Dim seen As List(Of String) = AddDailyDetailCategory(mgmt, "REV", "Revenue")
        seen.AddRange(AddAccountingCode(mgmt, "MF", "Management fee", True, "Revenue", "", "NO", "Revenue"))
        mgmt.Close()
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        Click(home, "btnOwnSta_B_Click")
        Click(home, "mnuOwnSta_Setup_Click")
        Dim frm As frmAccOwn_Setup = Screen(Of frmAccOwn_Setup)(home)
        Dim cat As C1.Win.C1TrueDBGrid.C1TrueDBGrid = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdCategoryCode")
        seen.AddRange(Answering(Sub()
                                    TypeRow(cat, 1, "STD", "Standard")
                                    ' Back on its row the category is saved and the fee grid shows its fees.
                                    GridView(cat).CurrentCell = GridView(cat).Rows(0).Cells(cat.Columns(1).DataField)
                                    Pump()
                                    TypeRow(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdManFees"), 3, "MF")
                                    frm.Close()
                                End Sub))

        Assert.Empty(seen)
        Assert.Equal({"STD|MF|MF|Management fee|False"}, SQLServer.ExecSQLReturnDT("SELECT C.CategoryCode, A.AcctCode, M.AcctCode, M.Description, M.OneTimeCharge FROM ManFee M " &
                                                                              "LEFT JOIN OwnerCategoryCode C ON C.OwnerCatCodeID = M.OwnerCatCodeID LEFT JOIN AccountingCode A ON A.AcctCodeID = M.AcctCodeID", "ManFee").
                     Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray.Select(Function(o) CStr(If(IsDBNull(o), "", o))))).ToArray())
    End Sub

#End Region

#Region "Accounting reports, histories and the night audit"

    ''' <summary>
    ''' Two accounts: ACME with a banquet of 300 (invoiced) and a lunch and a dinner moved to it at
    ''' check-out (25 and 60), BETA with a cash payment of 100 taken on the payment screen.
    ''' </summary>
    Private Function AddAccountsWithPostings() As frmAccounting
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, AcctPostingTypeID, PaymentMethodID, IsDebit, GuestLedger, Active) VALUES " &
                          "(3, '300', 'Restaurant', 1, NULL, NULL, 1, 1, 1), (10, '900', 'Cash', 2, 12, 12, 0, 1, 1)")
        SQLServer.ExecSQL("INSERT INTO HouseAccount (HouseAcctID, Description) VALUES (1, 'CITY LEDGER')")
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        AddAccount(home, "ACME", "Acme Corp", "1 Main St")
        AddAccount(home, "BETA", "Beta LLC", "2 Oak St")
        Dim dDay As Date = Utility.AccountingTimeStamp().Date
        Cashiering.PostCLXfer(dDay, 1, 1, 7, 0, 0, 0, 3, "Banquet", 300D, False)
        Cashiering.PostCLXfer(dDay, 1, 1, 8, 0, 0, 0, 3, "Lunch", 25D, False)
        Cashiering.PostCLXfer(dDay, 1, 1, 8, 0, 0, 0, 3, "Dinner", 60D, False)
        CityLedger.UpdateDetailWithInvoiceID(1, CityLedger.AddANewToCLInvoiceTbl())
        Click(home, "tabPay_Click")
        Dim pay As frmAccCLAcc_Pay = Screen(Of frmAccCLAcc_Pay)(home)
        Pick(pay, "cboPayment", "900 - Cash")
        Type(pay, "txtAmount", "100")
        Click(pay, "pbPost_Click")
        mMessages.Clear()
        Return home
    End Function

    ''' <summary>
    ''' The aging report opens with no account (totals 0); with the two accounts it ages each
    ''' balance (ACME 385, BETA's payment -100, 285 in all), its printed rows carry each account's
    ''' ID (CLID), and the over credit list holds the account above its limit only.
    ''' </summary>
    <Fact>
    Public Sub AgingAndOverCreditReportsShowEachAccountsBalance()
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        Click(home, "mnuSubAcc_AgiRep_Click")
        Dim totals As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(Screen(Of frmAccCLAcc_AgiRep)(home), "grdTotals")
        Assert.Equal(Format(0D, "C"), CStr(totals(1, 5)))
        home.Dispose()

        home = AddAccountsWithPostings()
        SQLServer.ExecSQL("UPDATE CityLedger SET CreditLimit = 200 WHERE CLAcct = 'ACME'")
        Click(home, "mnuSubAcc_AgiRep_Click")
        Dim aging As frmAccCLAcc_AgiRep = Screen(Of frmAccCLAcc_AgiRep)(home)
        Dim grd As C1.Win.C1TrueDBGrid.C1TrueDBGrid = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(aging, "grdAcc_AgiRep")
        Assert.Equal({"ACME|385|385", "BETA|-100|-100"}, Enumerable.Range(0, grd.RowCount).Select(Function(r) grd(r, 0) & "|" & CDec(grd(r, 3)).ToString("0") & "|" & CDec(grd(r, 7)).ToString("0")).ToArray())
        Assert.Equal(Format(285D, "C"), CStr(Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(aging, "grdTotals")(1, 5)))
        Click(aging, "bntPrint_Click")
        Dim aPrinted() As String = File.ReadAllLines(Directory.GetFiles(Path.Combine(Path.GetTempPath(), "printer"), "*-CLRepAging.txt", SearchOption.AllDirectories).OrderBy(Function(f) File.GetLastWriteTime(f)).Last())
        Dim aHeads() As String = aPrinted.SkipWhile(Function(l) Not l.StartsWith("Data ")).ElementAt(1).TrimStart(" "c).Split(vbTab(0))
        Dim sRows() As String = aPrinted.SkipWhile(Function(l) Not l.StartsWith("Data ")).Skip(2).Select(Function(l) l.TrimStart(" "c).Split(vbTab(0))).
            Select(Function(c) c(Array.IndexOf(aHeads, "CLID")) & "|" & c(Array.IndexOf(aHeads, "CLAcct")) & "|" & c(Array.IndexOf(aHeads, "Company")) & "|" & CDec(c(Array.IndexOf(aHeads, "BALANCE"))).ToString("0")).ToArray()
        Assert.Equal({"1|ACME|Acme Corp|385", "2|BETA|Beta LLC|-100"}, sRows)
        Click(home, "mnuSubAcc_OveCre_Click")
        grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(Screen(Of frmAccCLAcc_OveCre)(home), "grdAcc_OveCre")
        Assert.Equal({"ACME|200|385"}, Enumerable.Range(0, grd.RowCount).Select(Function(r) grd(r, 0) & "|" & CDec(grd(r, 5)).ToString("0") & "|" & CDec(grd(r, 6)).ToString("0")).ToArray())
    End Sub

    ''' <summary>The over credit list prints under the area its screen gives it (ACCOUNTING).</summary>
    <Fact>
    Public Sub OverCreditListPrintsUnderTheScreensArea()
        Dim home As frmAccounting = AddAccountsWithPostings()
        SQLServer.ExecSQL("UPDATE CityLedger SET CreditLimit = 200 WHERE CLAcct = 'ACME'")
        Click(home, "mnuSubAcc_OveCre_Click")
        Click(Screen(Of frmAccCLAcc_OveCre)(home), "pbPrint_Click")
        Dim aPrinted() As String = File.ReadAllLines(Directory.GetFiles(Path.Combine(Path.GetTempPath(), "printer"), "*-CLRepOCLR.txt", SearchOption.AllDirectories).OrderBy(Function(f) File.GetLastWriteTime(f)).Last())
        Assert.Contains("  ReportLocation = ACCOUNTING", aPrinted)
    End Sub

    ''' <summary>
    ''' An account opened on the account screen is left for its invoice history (its number is no
    ''' duplicate of itself): invoice 1 of 300 with its banquet line; the printed statement holds
    ''' the open invoice.
    ''' </summary>
    <Fact>
    Public Sub AnOpenedAccountShowsItsInvoiceHistoryAndStatement()
        Dim home As frmAccounting = AddAccountsWithPostings()
        Click(home, "btnCitLed_B_Click")
        Dim acct As frmAccCL_Home = Screen(Of frmAccCL_Home)(home)
        Pick(acct, "cboAccNum", "ACME")
        acct.GetType().GetMethod("cboAccNum_SelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(acct, New Object() {acct, EventArgs.Empty})

        Click(home, "tabInvLisHis_Click")
        Dim his As frmAccCLAcc_InvLisHis = Screen(Of frmAccCLAcc_InvLisHis)(home)
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(his, "grdAccCLAcc_InvHis")
        grd.Select(1, 1)
        Click(his, "grdAccCLAcc_InvHis_Click")
        Dim lines As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(his, "grdAccCLAcc_InvDetHis")
        Click(home, "mnuSubAcc_PriSta_Click")
        Dim sta As frmAccCLAcc_PriSta = Screen(Of frmAccCLAcc_PriSta)(home)
        Pick(sta, "cboAccount", "ACME")
        Click(sta, "btnPrint_Click")

        Assert.Empty(mMessages.Where(Function(s) s <> "Print"))
        Assert.True(acct.IsDisposed)
        Assert.Equal({"1|300|300"}, Enumerable.Range(1, grd.Rows.Count - 1).Select(Function(r) grd(r, 2) & "|" & CDec(grd(r, 3)).ToString("0") & "|" & CDec(grd(r, 7)).ToString("0")).ToArray())
        Assert.Equal({"Banquet|300"}, Enumerable.Range(1, lines.Rows.Count - 1).Select(Function(r) lines(r, 4) & "|" & CDec(lines(r, 5)).ToString("0")).ToArray())
        Dim sPrinted As String = File.ReadAllText(Directory.GetFiles(Path.Combine(Path.GetTempPath(), "printer"), "*-CLStatement.txt", SearchOption.AllDirectories).OrderBy(Function(f) File.GetLastWriteTime(f)).Last())
        Assert.Contains("Data CLStatement (1 rows):", sPrinted)
        Assert.Contains(vbTab & "300" & vbTab & "0" & vbTab & "ADMIN" & vbTab & "300" & vbTab & "ACME" & vbTab & "Acme Corp", sPrinted)
    End Sub

    ''' <summary>Two agents with a commission line each; Go Travel's is paid with check 1.</summary>
    Private Function AddAgentsWithCommissions() As frmAccounting
        SQLServer.ExecSQL("INSERT INTO TravelAgent (TravelAgentID, IATA, AgencyName, Addr1, City, CommissionPercent, TravelAgentTypeID) VALUES (1, '11111111', 'Go Travel', '5 Elm', 'Austin', 10, 4), (2, '22222222', 'Sun Tours', '7 Oak', 'Dallas', 8, 1)")
        Dim sDay As String = VM_Date.ToSql(Utility.AccountingTimeStamp().Date)
        SQLServer.ExecSQL("INSERT INTO TACurrentDetail (TravelAgentID, ResID, ConfNumber, ArrivalDate, DepartureDate, RoomNumber, GuestName, RoomRevenue, CommPercentage, Commission, CheckNumber, CheckDate) VALUES " &
                          "(1, 1, '1', '" & sDay & "', '" & sDay & "', '101', 'Smith, John', 400, 10, 40, 1, '" & sDay & "'), (2, 2, '2', '" & sDay & "', '" & sDay & "', '102', 'Jones, Mary', 500, 8, 40, NULL, NULL)")
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        Click(home, "btnTraAge_B_Click")
        Return home
    End Function

    ''' <summary>
    ''' The agent listing shows each agent under its captions (IATA, agency, type); the agent picked
    ''' there opens on the agent screen, and its history lists the commission paid with check 1.
    ''' </summary>
    <Fact>
    Public Sub AgentPickedInTheListingOpensWithItsHistory()
        Dim home As frmAccounting = AddAgentsWithCommissions()
        Click(home, "mnuTA_Listing_Click")
        Dim lis As frmAccTra_TAListing = Screen(Of frmAccTra_TAListing)(home)
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(lis, "grdTravelAgent")
        Assert.Equal({"11111111|Go Travel|REGULAR", "22222222|Sun Tours|IN-HOUSE"}, Enumerable.Range(1, grd.Rows.Count - 1).Select(Function(r) grd(r, 3) & "|" & grd(r, 4) & "|" & grd(r, 6)).ToArray())
        grd.Select(1, 4)
        Click(lis, "grdTravelAgent_DoubleClick")

        Assert.Equal("Go Travel", Find(Of Control)(Screen(Of frmAccTra_Home)(home), "txtAGencyName").Text)
        Click(home, "tabHis_TraAge_Click")
        Dim his As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(Screen(Of frmAccTra_History)(home), "grdHistory")
        Assert.Equal({"1|Smith, John|40"}, Enumerable.Range(1, his.Rows.Count - 1).Select(Function(r) his(r, 0) & "|" & his(r, 6) & "|" & CDec(his(r, 8)).ToString("0")).ToArray())
    End Sub

    ''' <summary>Types a new row into a set-up grid's row for new entries and commits it, as leaving the row does.</summary>
    Private Shared Sub AddGridRow(ByVal grd As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal ParamArray aCells() As String)
        grd.Focus()
        grd.Row = grd.RowCount
        For i As Integer = 0 To aCells.Length - 1
            grd.Columns(i + 1).Text = aCells(i)
        Next
        grd.UpdateData()
        Pump()
    End Sub

    ''' <summary>
    ''' The agents' set-up keeps a new source code; an incentive that ends before it starts is
    ''' refused and not kept.
    ''' </summary>
    <Fact>
    Public Sub AgentSetupKeepsASourceAndRefusesAnIncentiveEndingBeforeItStarts()
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        Click(home, "btnTraAge_B_Click")
        Click(home, "mnuTA_setup_Click")
        Dim frm As frmAccTra_Setup = Screen(Of frmAccTra_Setup)(home)
        AddGridRow(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdTASource"), "WEB", "Web agents")
        AddGridRow(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdTAIncentive"), "12/31/2026", "12/01/2026", "10")
        Click(home, "mnuTa_TraLog_Click")

        Assert.Contains("End Date must be greater than Start Date", mMessages)
        Assert.Equal(1, CInt(Value("SELECT COUNT(*) FROM TravelAgentSourceCode WHERE SourceCode = 'WEB' AND Description = 'Web agents'")))
        Assert.Equal(0, CInt(Value("SELECT COUNT(*) FROM TravelAgentIncentive WHERE RegTAComm = 10")))
    End Sub

    ''' <summary>An incentive added on the agents' set-up and changed again before the screen closes is kept with the change.</summary>
    <Fact>
    Public Sub AgentSetupKeepsAnIncentiveChangedAgainBeforeItIsSaved()
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        Click(home, "btnTraAge_B_Click")
        Click(home, "mnuTA_setup_Click")
        Dim grd As C1.Win.C1TrueDBGrid.C1TrueDBGrid = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(Screen(Of frmAccTra_Setup)(home), "grdTAIncentive")
        AddGridRow(grd, "12/01/2026", "12/31/2026", "10")
        grd.Row = 0
        grd.Columns(3).Text = "12"
        grd.UpdateData()
        Pump()
        Click(home, "mnuTa_TraLog_Click")

        Assert.DoesNotContain("Date range must not overlap.", mMessages)
        Assert.Equal(1, CInt(Value("SELECT COUNT(*) FROM TravelAgentIncentive WHERE RegTAComm = 12")))
    End Sub

    ''' <summary>A check ticked on the reconcile screen is kept as reconciled and leaves the unreconciled list.</summary>
    <Fact>
    Public Sub ReconciledCheckIsKeptAndLeavesTheUnreconciledChecks()
        Dim home As frmAccounting = AddAgentsWithCommissions()
        Click(home, "mnuTA_Reconcile_Click")
        Dim frm As frmTACheckReconcile = Screen(Of frmTACheckReconcile)(home)
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdTravelAgent")
        Assert.Equal({"1|Go Travel|40"}, Enumerable.Range(1, grd.Rows.Count - 1).Select(Function(r) grd(r, 4) & "|" & grd(r, 6) & "|" & CDec(grd(r, 11)).ToString("0")).ToArray())
        grd.Select(1, 2)
        frm.GetType().GetMethod("grdTravelAgent_ValidateEdit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {grd, New C1.Win.C1FlexGrid.ValidateEditEventArgs(1, 2, C1.Win.C1FlexGrid.CheckEnum.None)})
        grd(1, 2) = True
        mAnswers.Enqueue("Yes")
        Click(frm, "btnRefresh_Click")

        Assert.Equal({"Update the reconcile status for checks?"}, mMessages)
        Assert.Equal(1, grd.Rows.Count)
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT Reconciled, ModifiedByID FROM TACurrentDetail WHERE CheckNumber = 1", "Check")
        Assert.Equal("True|1", dt.Rows(0)(0) & "|" & dt.Rows(0)(1))
    End Sub

    ''' <summary>
    ''' The operator cash-out screen lists the day's cash payments (the folio's 50 and the city
    ''' ledger's 100) and their system total; the operator transactions screen lists every posting.
    ''' </summary>
    <Fact>
    Public Sub OperatorCashOutListsThePaymentsAndTransactionsEveryPosting()
        Dim home As frmAccounting = AddAccountsWithPostings()
        SQLServer.ExecSQL("INSERT INTO CashieringTransLog (AcctCodeID, Description, PostingAmount, PostedDate, PostedByID, ResSubFolioID) VALUES (10, 'Cash', -50, '" & VM_Date.ToSql(Utility.AccountingTimeStamp()) & "', 1, 11)")
        Click(home, "btnNigAud_B_Click")
        Click(Screen(Of frmAccNig_Home)(home), "btnOpeCsh_Click")
        Dim frm As frmAccNig_OpeTra = Screen(Of frmAccNig_OpeTra)(home)
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdTransDetail")
        Dim cash As String() = Enumerable.Range(1, grd.Rows.Count - 1).Select(Function(r) CStr(grd(r, 3)) & "|" & CDec(grd(r, 7)).ToString("0")).ToArray()
        Dim total As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdCashOutTotal")
        Dim sSystem As String = total(1, 2) & "|" & CDec(total(1, 3)).ToString("0")

        Click(home, "btnNigAud_B_Click")
        Click(Screen(Of frmAccNig_Home)(home), "btnOpeTra_Click")
        grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(Screen(Of frmAccNig_OpeTra)(home), "grdTransDetail")

        Assert.Equal({"900|-100", "900|-50"}, cash.OrderBy(Function(s) s).ToArray())
        Assert.Equal("SYSTEM|150", sSystem)
        Assert.Equal(5, grd.Rows.Count - 1)
    End Sub

    ''' <summary>
    ''' The front desk's cash-out of two operators (MULTIPLE): the second, who counted 70, is kept
    ''' with the system cash of the 80 it took, not the 50 the first took.
    ''' </summary>
    <Fact>
    Public Sub MultipleOperatorsCashOutKeepsEachOperatorsOwnSystemCash()
        SQLServer.ExecSQL("INSERT INTO SecEmployee (EmployeeID, EmpLogIn, FirstName, LastName, StatusActive) VALUES (6, 'ANN', 'Ann', 'Desk', 1), (7, 'BOB', 'Bob', 'Desk', 1)")
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, AcctPostingTypeID, PaymentMethodID, IsDebit, GuestLedger, Active) VALUES (10, '900', 'Cash', 2, 12, 12, 0, 1, 1)")
        Dim sDay As String = VM_Date.ToSql(Utility.AccountingTimeStamp())
        SQLServer.ExecSQL("INSERT INTO CashieringTransLog (AcctCodeID, Description, PostingAmount, PostedDate, PostedByID) VALUES (10, 'Cash', -50, '" & sDay & "', 6), (10, 'Cash', -80, '" & sDay & "', 7)")
        NightAudit.UpdateOTCashOut(Utility.AccountingTimeStamp().Date, 7, 70D, 0D, 0D, 0D, 0D, 0D)
        Dim fo As frmFrontOffice = OpenModule(Of frmFrontOffice)()
        Run(fo, "ScreenSettings", [Enum].Parse(GetType(frmMain).Assembly.GetType("BelroVan.modMain+FrontOffice"), "Report8"))
        Dim frm As frmAccNig_OpeTra = Screen(Of frmAccNig_OpeTra)(fo)
        Dim cbo As ComboBox = Find(Of ComboBox)(frm, "cboOperators")
        cbo.SelectedValue = 9999
        Answering(Sub() Click(frm, "cboOperators_SelectedIndexChanged"),
                  Sub(f)
                      Dim chk As CheckedListBox = Find(Of CheckedListBox)(f, "chkOperators")
                      For i As Integer = 0 To chk.Items.Count - 1
                          chk.SetItemChecked(i, True)
                      Next
                      Click(f, "pbOK_Click")
                  End Sub)
        Assert.Equal(80D, CDec(Value("SELECT SysCash FROM OperatorCashOut WHERE EmployeeID = 7")))
        fo.Close()
    End Sub

    ''' <summary>
    ''' Two stays in house (one exempt from the room tax of 10 %), a guaranteed arrival that did not
    ''' come and a cash payment. The one-button audit is refused while the no-show is open; once
    ''' it is canceled and the audit's screens were seen, it posts each room its rate and tax once,
    ''' and the accounting date is the next day. The day's reports show the figures.
    ''' </summary>
    <Fact>
    Public Sub OneButtonAuditWaitsForTheNoShowThenClosesTheDay()
        Dim dDay As Date = Utility.AccountingTimeStamp().Date
        Dim q As Func(Of Integer, String) = Function(n) "'" & VM_Date.ToSql(dDay.AddDays(n)) & "'"
        For Each sSQL As String In {
            "INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, AcctRevTypeID, PaymentMethodID, Active, TaxableTypeID, TaxPercent) VALUES (1, 'RM', 'Room', 1, NULL, NULL, 1, 1, NULL), (2, 'TX', 'Room tax', 1, 1, NULL, 1, 0, 10), (3, 'CA', 'Cash', 2, NULL, 12, 1, 0, NULL)",
            "INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, Active, IncludeInOcc, AcctCodeID) VALUES (1, 'KING', 'King', 1, 1, 1)",
            "INSERT INTO Room (RoomID, RoomNumber, RoomTypeID) VALUES (1, '101', 1), (2, '102', 1), (3, '103', 1)",
            "INSERT INTO GuestHistory (GuestHistoryID, LastName, FirstName) VALUES (1, 'Rossi', 'Anna'), (2, 'Berg', 'Ola'), (3, 'Kim', 'Lee')",
            "INSERT INTO Reservation (ResID, GuestHistoryID, RoomID, RoomTypeID, ArrivalDate, DepartureDate, ResStatusID, Adults, TaxStatus) VALUES " &
            "(1, 1, 1, 1, " & q(-1) & ", " & q(2) & ", 1, 2, 0), (2, 2, 2, 1, " & q(0) & ", " & q(1) & ", 1, 1, 1), (3, 3, 3, 1, " & q(0) & ", " & q(1) & ", 3, 1, 0)",
            "INSERT INTO ReservationSubFolio (ResSubFolioID, ResID, FolioNumber, ResStatusID) VALUES (11, 1, 'A', 1), (12, 2, 'A', 1), (13, 3, 'A', 3)",
            "INSERT INTO ResRateTier (ResID, TierDate, RoomRate, OverrideRate) VALUES (1, " & q(0) & ", 120, 100), (2, " & q(0) & ", 90, 80), (3, " & q(0) & ", 70, NULL)",
            "INSERT INTO CashieringTransLog (AcctCodeID, Description, PostingAmount, PostedDate, PostedByID, ResSubFolioID) VALUES (3, 'Cash', -50, " & q(0) & ", 1, 11)"}
            SQLServer.ExecSQL(sSQL)
        Next
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        Click(home, "btnNigAud_B_Click")
        Click(Screen(Of frmAccNig_Home)(home), "btnOneBut_Click")
        Assert.Contains("1 No Shows are unresolved.", mMessages.Single())
        ' The front office cancels the reservation that did not come.
        SQLServer.ExecSQL("UPDATE Reservation SET ResStatusID = 5 WHERE ResID = 3")
        For Each sScreen As String In {"btnPreAud_Click", "btnGueDue_Click", "btnNoShow_Click", "btnOpeCsh_Click", "btnOpeTra_Click"}
            Click(home, "btnNigAud_B_Click")
            Click(Screen(Of frmAccNig_Home)(home), sScreen)
        Next
        mMessages.Clear()
        Click(home, "btnNigAud_B_Click")
        Click(Screen(Of frmAccNig_Home)(home), "btnOneBut_Click")
        mDialogs("frmVM_Msg") = Sub(f)
                                    mMessages.Add(String.Join(" ", AllControls(f).Where(Function(c) c.Text <> "").Select(Function(c) c.Text)))
                                    Click(f, "pbOK_Click")
                                End Sub
        Click(Screen(Of frmAccNig_OneBut)(home), "btnProcess_Click")

        Assert.Equal({"Successfully Completed the One Button Audit!"}, mMessages)
        Assert.Equal({"11|1|100", "11|2|10", "12|1|80"}, SQLServer.ExecSQLReturnDT("SELECT ResSubFolioID, AcctCodeID, PostingAmount FROM CashieringTransLog WHERE AcctCodeID <> 3 ORDER BY CashTransLogID", "Posted").Rows.Cast(Of DataRow)().
                     Select(Function(r) r(0) & "|" & r(1) & "|" & CDec(r(2)).ToString("0")).ToArray())
        Assert.Equal(dDay.AddDays(1), Utility.AccountingTimeStamp().Date)
        Click(home, "btnNigAud_B_Click")
        GetType(frmAccounting).GetMethod("ScrSettings", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(home, New Object() {[Enum].Parse(GetType(frmMain).Assembly.GetType("BelroVan.modMain+Accounting"), "naNADRRoomTax")})
        Dim viewer = Find(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)(Screen(Of frmAccNARep)(home), "m_CrystalViewer")
        Dim sFile As String = Path.Combine(mFolder, "report.txt")
        CType(viewer.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, sFile)
        Assert.Contains("usp_VM_DailyReportRmTaxListing (2 rows)", File.ReadAllText(sFile))
    End Sub

    ''' <summary>
    ''' The audit masks the card numbers of stays that ended the parameters' days to keep a card
    ''' ago or more, and licence numbers only when a number of days is set (0 keeps them).
    ''' </summary>
    <Fact>
    Public Sub AuditMasksCardAndLicenceNumbersAfterTheParametersDays()
        Dim dAudit As Date = NightAudit.GetAuditDate()
        Dim q As Func(Of Integer, String) = Function(n) "'" & VM_Date.ToSql(dAudit.AddDays(-n)) & "'"
        SQLServer.ExecSQL("INSERT INTO GuestHistory (GuestHistoryID, LastName, DriverLicense) VALUES (1, 'Old', 'D1234567'), (2, 'Recent', 'D7654321')")
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, GuestHistoryID, ArrivalDate, DepartureDate, ResStatusID) VALUES (1, 1, " & q(102) & ", " & q(100) & ", 2), (2, 2, " & q(12) & ", " & q(10) & ", 2)")
        SQLServer.ExecSQL("INSERT INTO ReservationSubFolio (ResSubFolioID, ResID, FolioNumber) VALUES (11, 1, 'A'), (12, 2, 'A')")
        SQLServer.ExecSQL("INSERT INTO CCAuth (CCAuthID, ResSubFolioID, CCNum) VALUES (1, 11, '4111111111111111'), (2, 12, '4222222222222222')")
        SQLServer.ExecSQL("UPDATE SystemParam SET DaysToPurgeCC = 90, DaysToPurgeDL = 0")
        Dim sCards As String = String.Join(",", NightAudit.GetCCNumToPurge().Rows.Cast(Of DataRow)().Select(Function(r) r("CCAuthID")))
        Dim iLicences As Integer = NightAudit.GetDLNumToPurge().Rows.Count
        SQLServer.ExecSQL("UPDATE SystemParam SET DaysToPurgeCC = 5, DaysToPurgeDL = 30")

        Assert.Equal("1", sCards)
        Assert.Equal(0, iLicences)
        Assert.Equal(2, NightAudit.GetCCNumToPurge().Rows.Count)
        Assert.Equal({"Old"}, NightAudit.GetDLNumToPurge().Rows.Cast(Of DataRow)().Select(Function(r) CStr(Value("SELECT LastName FROM GuestHistory WHERE GuestHistoryID = " & r("GuestHistoryID")))).ToArray())
    End Sub

    ''' <summary>An employee added on the security screen with the night audit's right, signed in (employee 1 is ADMIN).</summary>
    Private Sub SignInNightAuditor()
        Dim mgmt As frmManagement = OpenHome(Of frmManagement)()
        Dim eSecurity As Object = [Enum].Parse(GetType(frmMain).Assembly.GetType("BelroVan.modMain+Management"), "Security")
        mgmt.GetType().GetMethod("ScreenSettings", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(mgmt, {eSecurity})
        Dim sec As frmAdmSec = Screen(Of frmAdmSec)(mgmt)
        Dim dtEmployees As DataTable = CType(sec.GetType().GetField("m_dtEmployees", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(sec), DataTable)
        Dim dr As DataRow = dtEmployees.NewRow()
        dr("EmpLogIn") = "NIGHT" : dr("FirstName") = "Nina" : dr("LastName") = "Night"
        dtEmployees.Rows.Add(dr)
        sec.GetType().GetMethod("grdEmployee_AfterInsert", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(sec, {sec, EventArgs.Empty})
        Find(Of CheckBox)(sec, "cbAccounting").Checked = True
        Find(Of CheckBox)(sec, "cbAcct_NA").Checked = True
        ' Its rights are kept when the screen closes.
        sec.Close()
        mgmt.Dispose()
        Using frm As New frmMain
            GetType(frmMain).GetMethod("SignIn", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {CInt(Value("SELECT EmployeeID FROM SecEmployee WHERE EmpLogIn = 'NIGHT'"))})
        End Using
    End Sub

    ''' <summary>The one-button audit's checks (its button on the night audit screen): the messages they end in.</summary>
    Private Function OneButtonChecks() As String
        mMessages.Clear()
        Dim home As frmAccounting = OpenHome(Of frmAccounting)()
        Click(home, "btnNigAud_B_Click")
        Click(Screen(Of frmAccNig_Home)(home), "btnOneBut_Click")
        home.Dispose()
        Return String.Join(vbLf, mMessages)
    End Function

    ''' <summary>
    ''' With the corporate reporting stand-in running and its address set on the parameters screen,
    ''' the one-button audit of an employee other than 1 is refused by the service's licence answer
    ''' (the property is on hold); employee 1's audit does not ask the service.
    ''' </summary>
    <Fact>
    Public Sub OneButtonAuditOfAnEmployeeOtherThanOneIsRefusedByTheCorporateLicenceCheck()
        Dim sExe As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/CorpReporting/bin/Debug/net48/CorpReporting.exe"))
        Dim oStart As New System.Diagnostics.ProcessStartInfo("mono", """" & sExe & """ --port 47810 --data """ & Path.Combine(mFolder, "corp") & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using corp As System.Diagnostics.Process = System.Diagnostics.Process.Start(oStart)
            Try
                ' It is listening once it says so.
                corp.StandardOutput.ReadLine()
                ' The property's serial number (no screen stores it without a verified key).
                SQLServer.ExecSQL("UPDATE SystemParam SET SerialNum = 4711")
                Dim mgmt As frmManagement = OpenHome(Of frmManagement)()
                Dim eParameters As Object = [Enum].Parse(GetType(frmMain).Assembly.GetType("BelroVan.modMain+Management"), "PropertyParameters")
                mgmt.GetType().GetMethod("ScreenSettings", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(mgmt, {eParameters})
                Dim par As frmSetProPar = Screen(Of frmSetProPar)(mgmt)
                Dim txtURL As Control = Find(Of Control)(par, "txtCorpRepURL")
                par.GetType().GetMethod("AddedKeyDownHandler", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(par, {txtURL, New KeyEventArgs(Keys.H)})
                Find(Of CheckBox)(par, "chkCorpRepActive").Checked = True
                txtURL.Text = "http://127.0.0.1:47810/wsCorpReporting.asmx"
                par.Close()
                mgmt.Dispose()
                Assert.Equal("http://127.0.0.1:47810/wsCorpReporting.asmx", Value("SELECT wsURL FROM SystemParam"))

                Dim sAdmin As String = OneButtonChecks()
                SignInNightAuditor()
                Dim sOther As String = OneButtonChecks()

                Assert.DoesNotContain("Unable to Authenticate Software License", sAdmin)
                Assert.Contains("Unable to Authenticate Software License. Please call Technical Support!", sOther)
            Finally
                If Not corp.HasExited Then corp.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' While the device server reports another workstation signed in to the program, the
    ''' one-button audit is stopped: "There are still 1 other Users still logged on."
    ''' </summary>
    <Fact>
    Public Sub OneButtonAuditStopsWhileAnotherUserIsSignedIn()
        ' The device server of the settings (App.config): two workstations linked, this one and another.
        Dim listener As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 47365)
        listener.Start()
        Dim server As New System.Threading.Thread(
            Sub()
                Try
                    Using client As System.Net.Sockets.TcpClient = listener.AcceptTcpClient()
                        Dim s As System.Net.Sockets.NetworkStream = client.GetStream()
                        Dim ms As New MemoryStream
                        Dim b As Integer = s.ReadByte()
                        While b >= 0
                            If b <> 1 Then
                                ms.WriteByte(CByte(b))
                            Else
                                If System.Text.Encoding.UTF8.GetString(ms.ToArray()).StartsWith("0|SRV|USERS~") Then
                                    Dim buf() As Byte = System.Text.Encoding.UTF8.GetBytes("0|SRV|2" & ChrW(1))
                                    s.Write(buf, 0, buf.Length)
                                End If
                                ms.SetLength(0)
                            End If
                            b = s.ReadByte()
                        End While
                    End Using
                Catch
                End Try
            End Sub) With {.IsBackground = True}
        server.Start()
        Try
            SQLServer.ExecSQL("UPDATE DeviceSRV SET ServerIP = '127.0.0.1'")
            Assert.Contains("There are still 1 other Users still logged on.", OneButtonChecks())
        Finally
            DeviceServer.StopSCK(True)
            listener.Stop()
        End Try
    End Sub

#End Region

#Region "Housekeeping and maintenance"

    ''' <summary>Two room types and four rooms (101 clean, 102 dirty, 201 clean, 202 dirty).</summary>
    Private Shared Sub AddRooms()
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, IncludeInOcc, SortOrder, Active) VALUES (1, 'KING', 'King', 1, 1, 1), (2, 'QQ', 'Two Queens', 1, 2, 1)")
        SQLServer.ExecSQL("INSERT INTO Room (RoomID, RoomNumber, RoomTypeID, HskpStatus, OutOfService, SortOrder) VALUES (1, '101', 1, 1, 0, 1), (2, '102', 1, 2, 0, 2), (3, '201', 2, 1, 0, 3), (4, '202', 2, 2, 0, 4)")
    End Sub

    Private Shared Function Statuses() As String
        Return String.Join(" ", SQLServer.ExecSQLReturnDT("SELECT RoomNumber, HskpStatus FROM Room ORDER BY RoomNumber", "Room").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "=" & r(1)))
    End Function

    ''' <summary>
    ''' On the room status screen a double click on a clean room makes it dirty; declining to set
    ''' every room clean and inspected changes nothing; the dirty rooms are then made clean. Each
    ''' change is kept in the room's status history.
    ''' </summary>
    <Fact>
    Public Sub RoomStatusesChangeOnTheRoomStatusScreen()
        AddRooms()
        Dim home As frmHSKP_Home = OpenHome(Of frmHSKP_Home)()
        Click(home, "btnHSKP_RooSta_B_Click_1")
        Dim frm As frmHSKP_RooSta = Screen(Of frmHSKP_RooSta)(home)
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdRooSta")
        Dim cell = (From r In Enumerable.Range(0, grd.Rows.Count) From c In Enumerable.Range(0, grd.Cols.Count) Where CStr(grd(r, c) & "") = "101" Select New With {r, c}).First()
        grd.Select(cell.r, cell.c)
        Click(frm, "grdRooSta_DoubleClick")
        Assert.Equal("101=2 102=2 201=1 202=2", Statuses())

        mAnswers.Enqueue("No")
        Click(frm, "btnClnIns_Click")
        Assert.Equal("101=2 102=2 201=1 202=2", Statuses())
        mAnswers.Enqueue("Yes")
        Click(frm, "btnClean_Click")

        Assert.Equal("101=1 102=1 201=1 202=1", Statuses())
        Assert.Equal({"Set ALL rooms to 'CLEAN & INSPECTED'?", "Set 'ON CHANGE' rooms to 'CLEAN'?"}, mMessages)
        Assert.Equal(4, CInt(Value("SELECT COUNT(*) FROM RoomStatusHistory")))
    End Sub

    ''' <summary>
    ''' A work order is opened for room 102 and assigned to a maintenance employee (one without an
    ''' item is refused); the room is out of order while it is open. It is then completed.
    ''' </summary>
    <Fact>
    Public Sub WorkOrdersAreOpenedAssignedAndCompleted()
        AddRooms()
        SQLServer.ExecSQL("INSERT INTO SecEmployee (EmployeeID, EmpLogIn, FirstName, LastName, DeptID, StatusActive) VALUES (5, 'FIX', 'Fred', 'Fixer', 5, 1)")
        SQLServer.ExecSQL("INSERT INTO MaintItem (MaintItemID, Description) VALUES (1, 'Leaking faucet')")
        Dim dDay As Date = Utility.AccountingTimeStamp().Date
        Dim home As frmMaintenance = OpenHome(Of frmMaintenance)()
        Dim frm As frmManWorOrd = Screen(Of frmManWorOrd)(home)

        Pick(frm, "cboRooms", "102")
        Type(frm, "txtOutOfServiceDate", dDay.ToShortDateString())
        Type(frm, "txtBackInServiceDate", dDay.AddDays(2).ToShortDateString())
        Pick(frm, "cboAssignedTo", "5 - Fixer")
        Type(frm, "txtWorkOrderDetail", "Drips all night")
        Click(frm, "pbSaveWO_Click")
        Pick(frm, "cboMaintItem", "Leaking faucet")
        Click(frm, "pbSaveWO_Click")

        Assert.Equal({"Maintenance item can not be blank."}, mMessages)
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT W.RoomID, W.AssignedToID, W.MaintItemID, W.WorkOrderDetail, W.CompletedDate FROM MaintWorkOrder W", "WO")
        Assert.Equal("2|5|1|Drips all night|", String.Join("|", dt.Rows(0).ItemArray))
        Assert.Equal(2, CInt(Value("SELECT COUNT(*) FROM MaintRoomBlock WHERE RoomID = 2")))

        Click(home, "pbWOSearch_Click")
        Dim search As frmManWorSea = Screen(Of frmManWorSea)(home)
        Click(search, "pbRefresh_Click")
        Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(search, "grdWorkSearchOrders")
        Assert.Equal("102", CStr(grd(1, 1)))
        grd.Select(1, 1)
        Click(search, "grdWorkSearchOrders_DoubleClick")
        frm = Screen(Of frmManWorOrd)(home)
        Assert.Equal("Drips all night", Find(Of TextBox)(frm, "txtWorkOrderDetail").Text)
        Click(frm, "pbCompleteWO_Click")
        Pick(frm, "cboCompletedBy", "5 - Fixer")
        Type(frm, "txtLaborCost", "40")
        Click(frm, "pbSaveWO_Click")

        dt = SQLServer.ExecSQLReturnDT("SELECT CompletedDate, LaborCost FROM MaintWorkOrder", "WO")
        Assert.False(IsDBNull(dt.Rows(0)(0)))
        Assert.Equal(40D, CDec(dt.Rows(0)(1)))
        Assert.Equal(0, CInt(Value("SELECT COUNT(*) FROM MaintRoomBlock WHERE RoomID = 2")))
    End Sub

#End Region

End Class
