' Exercises the front office desk end to end: the constructor builds a fresh database in its own
' temp folder, seeds nightly rates and two account codes, signs in through the main form's private
' SignIn, and starts a timer that answers message boxes, print dialogs and registered modal
' dialogs. Each test opens frmFrontOffice, drives its private handlers through the reflection
' helpers Invoke, Click, Open and Member, and then checks database rows, on-screen controls, the
' captured message texts and the report files in the printer folder. The tests and the timer share
' mMessages, mAnswers and mDialogs. A dialog's action or a box's answer must be set before the
' call that shows it, because that call blocks until the modal form closes. Dispose stops the
' timer, disposes the handled dialogs, closes the database and deletes the folder.
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The front office desk's jobs from its home form, as the main window opens it for ADMIN on a new
''' database: reservations, check-in and the room rack, cashiering and the PBX.
''' </summary>
<Collection("Database")>
Public Class FrontOfficeDeskTests
    Implements IDisposable

    ''' <summary>
    ''' Per-instance temp folder, unique through a GUID; xUnit makes a new instance for each test,
    ''' so each test gets its own database file, and Dispose deletes the folder with everything in
    ''' it.
    ''' </summary>
    Private ReadOnly mFolder As String
    ''' <summary>
    ''' Text of every message box the timer answered, in the order it found them, plus a note for
    ''' each tick that threw; tests assert on it and clear it between steps.
    ''' </summary>
    Private ReadOnly mMessages As New List(Of String)
    ''' <summary>The buttons to press on the next message boxes, in turn (the first button once they run out).</summary>
    Private ReadOnly mAnswers As New Queue(Of String)
    ''' <summary>
    ''' A Windows Forms timer, so its Tick runs on the UI thread, including inside the message loops
    ''' of message boxes and ShowDialog; that is what lets it answer a modal form while the test's
    ''' call is still blocked in it.
    ''' </summary>
    Private ReadOnly mTimer As New Timer With {.Interval = 100}
    ''' <summary>What is done on a dialog of the program's own when it shows (by its class name).</summary>
    Private ReadOnly mHandled As New HashSet(Of Form)
    ''' <summary>
    ''' Keyed by the form type's short Name, not its full name; a test replaces an entry whenever a
    ''' later step needs the same dialog handled differently, and the last assignment wins.
    ''' </summary>
    Private ReadOnly mDialogs As New Dictionary(Of String, Action(Of Form))

    Public Sub New()
        ' The "N" format gives the GUID as 32 hex digits with no hyphens, so the folder name has
        ' no separators.
        mFolder = Path.Combine(Path.GetTempPath(), "bvfod" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        ' The variable carries this instance's database path and is cleared again in Dispose, so
        ' the next test sets its own.
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        ' Looks up the module type by its full name in the program's assembly, reached through
        ' frmFrontOffice, and calls its non-public Shared SetUpDi; a renamed module or method
        ' makes GetType or GetMethod return Nothing and the call throws a NullReferenceException.
        GetType(frmFrontOffice).Assembly.GetType("BelroVan.modMain").GetMethod("SetUpDi", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
        ' Main's first step: the controls run as in the program, not in a designer.
        BelroVan.Controls.DesignTimeWorkaround.shouldExitConstructor = False
        ' A small hotel set up on the program's screens (HotelSetup.SmallHotel): KING, rooms 101 and 102, RACK, LEIS, WEB, VAC.
        HotelSetup.CopyTo(Path.Combine(mFolder, "BelroVan.db"), "LEIS")
        SQLServer.Init(0, "")
        VM_Date.VM_InitDates()
        ' The rate plan's nightly rates, as the rate set-up keeps them, for the coming weeks.
        Dim dToday As Date = Business.Utility.AccountingTimeStamp().Date
        ' 43 rows, from two days before today to 40 days after, each at rate 100, tier 1, room
        ' type 1; a reservation arriving in 3 days for 2 nights uses the rows of days 3 and 4,
        ' worth 100 each.
        For i As Integer = -2 To 40
            ' The date is written as yyyy-MM-dd, so the SQL text does not depend on the current
            ' culture.
            SQLServer.ExecSQL("INSERT INTO RoomRate (RoomTypeID, RateDate, TierLevel, Rate) VALUES (1, '" & dToday.AddDays(i).ToString("yyyy-MM-dd") & "', 1, 100)")
        Next
        ' Code 102 'FB' is a debit charge and 201 'CA' a credit payment; tests post 102 as charges
        ' and 201 as payments, which are stored negative, so a posting of 20 with 201 appears as
        ' −20.
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, AcctRevTypeID, AcctPostingTypeID, IsDebit, GuestLedger, TaxableTypeID, Active) VALUES " &
                          "(102, 'FB', 'Food', 1, 6, NULL, 1, 1, 0, 1), (201, 'CA', 'Cash', 2, 6, 12, 0, 1, 0, 1)")
        ' Every code, the two above included, gets SalesTaxID 0; the tests' balances then add up
        ' only the typed amounts, e.g. 45.50 − 20.00 = 25.50.
        SQLServer.ExecSQL("UPDATE AccountingCode SET SalesTaxID = 0")
        ' The main form is built only to run its private SignIn with the argument 1 and is
        ' disposed right after; OpenFrontOffice later shows the signed-in name from VM_EmpLogIn.
        Using frm As New frmMain
            frm.GetType().GetMethod("SignIn", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {1})
        End Using
        ' Each tick makes three passes over Application.OpenForms: message boxes, the Print common
        ' dialog, then modal dialogs that have an entry in mDialogs.
        AddHandler mTimer.Tick, Sub()
                                    Try
                                    ' Message boxes are picked by a type name containing
                                    ' "MessageBox"; ToList copies the set first because clicking a
                                    ' button closes the form and changes OpenForms during the
                                    ' loop.
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name.Contains("MessageBox")).ToList()
                                        ' The text is read from the box's private msgbox_text
                                        ' field; if the field is missing, GetField returns Nothing
                                        ' and the exception ends up in the Catch below.
                                        mMessages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                        ' One answer is taken from the queue for each box, in
                                        ' order; Nothing once the queue is empty.
                                        Dim sAnswer As String = If(mAnswers.Count > 0, mAnswers.Dequeue(), Nothing)
                                        Dim btns = f.Controls.OfType(Of Button)()
                                        ' Button captions are compared with their "&" mnemonic
                                        ' removed, so "&Yes" matches "Yes"; an answer that matches
                                        ' no button is still used up.
                                        Dim btn As Button = If(sAnswer Is Nothing, Nothing, btns.FirstOrDefault(Function(b) b.Text.Replace("&", "") = sAnswer))
                                        ' With no answer, or none that matches, the first button
                                        ' in the box's Controls order is pressed.
                                        If btn Is Nothing Then btn = btns.First()
                                        btn.PerformClick()
                                    Next
                                    ' The print dialog (no default printer here) is answered OK: the report goes to the stand-in's printer folder.
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.GetType().FullName.Contains("CommonDialog") AndAlso x.Text = "Print").ToList()
                                        ' OK is searched through the whole control tree of the
                                        ' dialog; when none exists, First throws and the Catch
                                        ' records the failure.
                                        AllControls(f).OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                    Next
                                    ' Only visible modal forms whose type name has an entry are
                                    ' handled; a dialog shown modeless, or not yet visible, waits
                                    ' for a later tick.
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.Modal AndAlso mDialogs.ContainsKey(x.GetType().Name)).ToList()
                                        ' HashSet.Add returns False for a form already seen, so a
                                        ' dialog that stays open over several ticks gets its
                                        ' action queued once.
                                        If Not mHandled.Add(f) Then Continue For
                                        ' The action is looked up when the dialog is found, so an
                                        ' entry changed after the dialog shows does not reach it.
                                        Dim a As Action(Of Form) = mDialogs(f.GetType().Name)
                                        ' Run after this tick, so that the message boxes it raises are answered in turn.
                                        f.BeginInvoke(New Action(Sub() a(f)))
                                    Next
                                    Catch ex As Exception
                                        ' Any exception ends the rest of this tick's passes and is
                                        ' kept as a message, so the forms left over wait for the
                                        ' next tick and tests asserting no messages fail with the
                                        ' reason visible.
                                        mMessages.Add("(answering failed: " & ex.Message & ")")
                                    End Try
                                End Sub
        ' Started last, after the sign-in, so nothing shown during the set-up is answered or
        ' captured by it.
        mTimer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopped first, so no tick runs while the dialogs and the database are being torn down.
        mTimer.Stop()
        ' The dialogs the program shows and leaves undisposed are disposed here, not by the finalizer (off the UI thread).
        For Each f As Form In mHandled
            ' Forms the program already disposed are skipped; Dispose is called on the UI thread
            ' here.
            If Not f.IsDisposed Then f.Dispose()
        Next
        ' The database is closed before Directory.Delete removes its file along with the folder.
        SQLServer.Dispose()
        ' Clears the path so it cannot point a later instance at this deleted folder.
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

    ''' <summary>
    ''' Finds a public or non-public instance method by name and calls it with the arguments as
    ''' given; a name with several overloads throws AmbiguousMatchException, a missing one gives
    ''' Nothing and a NullReferenceException, and Shared methods are not found.
    ''' </summary>
    Private Shared Function Invoke(ByVal o As Object, ByVal sMember As String, ByVal ParamArray oArgs() As Object) As Object
        ' Event handlers are called with the sender and EventArgs the tests choose, so the handler
        ' runs exactly as if its control raised the event.
        Return o.GetType().GetMethod(sMember, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(o, oArgs)
    End Function

    ''' <summary>
    ''' Controls.Find with searchAllChildren True searches by Name through every nested container;
    ''' First throws InvalidOperationException when no control has that name, and CType throws when
    ''' it is of another type.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal frm As Control, ByVal sName As String) As T
        Return CType(frm.Controls.Find(sName, True).First(), T)
    End Function

    ''' <summary>A control of a form by its member name (designers that set no Name).</summary>
    Private Shared Function Member(Of T)(ByVal o As Object, ByVal sName As String) As T
        ' A property is tried first, then a field of the same name, public or not; when neither
        ' exists GetField returns Nothing and the call throws. It reads any member, such as the
        ' Integer miSubFolioID as well as controls.
        Dim p As PropertyInfo = o.GetType().GetProperty(sName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        If p IsNot Nothing Then Return CType(p.GetValue(o), T)
        Return CType(o.GetType().GetField(sName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(o), T)
    End Function

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        ' Depth-first and pre-order: each control comes before its own descendants, e.g. a form
        ' holding panel P with button B yields P, then B.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    Private Shared Sub Click(ByVal fo As frmFrontOffice, ByVal sHandler As String)
        ' The handler is named by its method name, e.g. "btnRes_Click", not by a control name; the
        ' front office itself is passed as sender.
        Invoke(fo, sHandler, fo, EventArgs.Empty)
    End Sub

    Private Shared Function OpenFrontOffice() As frmFrontOffice
        ' The caller owns the returned form and disposes it, which every test does with Using.
        Dim fo As New frmFrontOffice
        ' The user label is filled with the signed-in employee before Show; the tests then find
        ' the reservation screen as the active MDI child.
        Find(Of Label)(fo, "lblUser").Text = VM_EmpLogIn.EmpLogIn
        fo.Show()
        Return fo
    End Function

    ''' <summary>Types a new reservation's guest and stay into the reservation screen.</summary>
    Private Shared Sub TypeReservation(ByVal res As frmFroRes, ByVal sLast As String, ByVal sFirst As String, ByVal dArrival As Date, ByVal iNights As Integer, Optional ByVal iRoomTypeID As Integer = 1)
        ' Every field is set on the form's own controls by Name, so the helper works for a new
        ' screen and for one reloaded from the search.
        Find(Of TextBox)(res, "txtLName").Text = sLast
        Find(Of TextBox)(res, "txtFName").Text = sFirst
        Find(Of TextBox)(res, "txtArrival").Text = dArrival.ToShortDateString()
        ' The departure is the arrival plus the nights, e.g. an arrival in 3 days for 2 nights
        ' departs in 5 days.
        Find(Of TextBox)(res, "txtDeparture").Text = dArrival.AddDays(iNights).ToShortDateString()
        ' Setting SelectedValue from code needs the combo to be bound, and it raises no
        ' SelectionChangeCommitted; tests that need that handler call it themselves.
        Find(Of ComboBox)(res, "cboRoomType").SelectedValue = iRoomTypeID
        ' The rate plan, rate type, market, referral and reason lists all take value 1, so a save
        ' does not stop on an empty list.
        Find(Of ComboBox)(res, "cboDCodeWk").SelectedValue = 1
        Find(Of ComboBox)(res, "cboRateType").SelectedValue = 1
        Find(Of ComboBox)(res, "cboMarket").SelectedValue = 1
        Find(Of ComboBox)(res, "cboReferral").SelectedValue = 1
        Find(Of ComboBox)(res, "cboReason").SelectedValue = 1
    End Sub

    Private Shared Function Scalar(ByVal sSQL As String) As Object
        ' First column of the first row; Rows(0) throws on an empty result, so queries here return
        ' a row (COUNT and SUM always do), and a NULL comes back as DBNull.Value.
        Return SQLServer.ExecSQLReturnDT(sSQL).Rows(0)(0)
    End Function

    Private Shared Function Printed(ByVal sReport As String) As String()
        ' The folder lies under the temp path, not under mFolder, so files from earlier tests
        ' stay; tests therefore compare the count before and after a print instead of the total.
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "printer", "default")
        ' Before anything has been printed the folder is missing and the count is 0.
        If Not Directory.Exists(sDir) Then Return New String() {}
        ' Matches files whose names end in "-<report>.txt", e.g. "*-FroRegCard.txt".
        Return Directory.GetFiles(sDir, "*-" & sReport & ".txt")
    End Function

    ''' <summary>Opens an entry of a tab of the home form, as its menu does.</summary>
    Private Shared Function Open(ByVal fo As frmFrontOffice, ByVal sTab As String, ByVal sEntry As String) As Form
        ' The tab's handler runs first, as the menu would click it.
        Click(fo, sTab)
        ' The entry is parsed into the nested enum modMain+FrontOffice by its member name; an
        ' unknown name makes Enum.Parse throw ArgumentException.
        Invoke(fo, "ScreenSettings", [Enum].Parse(GetType(frmFrontOffice).Assembly.GetType("BelroVan.modMain+FrontOffice"), sEntry))
        ' The screen ScreenSettings made active is returned as a plain Form for the caller to
        ' search.
        Return fo.ActiveMdiChild
    End Function

    ''' <summary>A walk-in: a new reservation arriving today for two nights, saved, given room iRoomID and checked in.</summary>
    Private Function WalkIn(ByVal fo As frmFrontOffice, ByVal sLast As String, ByVal iRoomID As Integer, Optional ByVal iRoomTypeID As Integer = 1) As frmFroRes
        ' A fresh reservation screen, so a walk-in never reuses the fields of an earlier
        ' reservation.
        Click(fo, "btnRes_Click")
        Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
        ' Arrival today for 2 nights with first name Wendy, which later tests read back as "Wendy
        ' Walk" and "Walk, Wendy".
        TypeReservation(res, sLast, "Wendy", Business.Utility.AccountingTimeStamp().Date, 2, iRoomTypeID)
        ' The reservation is saved before a room can be picked for check-in.
        res.pbSave_Click(res, EventArgs.Empty)
        Dim cbo As ComboBox = Find(Of ComboBox)(res, "cboRoomCheckedIn")
        ' The room is picked with the combo focused, as a clerk would; setting SelectedValue in
        ' code does not raise SelectionChangeCommitted, so its handler is called explicitly.
        cbo.Focus()
        cbo.SelectedValue = iRoomID
        Invoke(res, "cboRoomCheckedIn_SelectionChangeCommitted", cbo, EventArgs.Empty)
        ' Registered before the click, because the check-in dialog is modal and Click does not
        ' return until the timer's action presses OK on it.
        mDialogs("frmFroResCheckIn") = Sub(f) Member(Of Button)(f, "cmdOK").PerformClick()
        Click(fo, "btnResCheckIn_Click")
        ' Returned so a test can go on working on the same screen, e.g. move the guest to another
        ' room.
        Return res
    End Function

    ''' <summary>The cashiering screen with the folios of the guest in room sRoom (typed, Enter).</summary>
    Private Shared Function CashieringOf(ByVal fo As frmFrontOffice, ByVal sRoom As String) As Form
        Dim cas As Form = Open(fo, "ResCas_Click", "Cashiering")
        ' The first sub-folio panel of the cashiering screen holds the key box and the postings
        ' list.
        Dim sub1 As Control = cas.Controls.Find("SubFolio1", True).First()
        ' The room number goes into the panel's key box, e.g. "101".
        Member(Of TextBox)(sub1, "txtKey").Text = sRoom
        ' Enter is simulated by calling the KeyDown handler with Keys.Enter; that loads the folios
        ' of the guest in the room.
        Invoke(sub1, "Key_KeyDown", sub1, New KeyEventArgs(Keys.Enter))
        Return cas
    End Function

    ''' <summary>Posts an amount with an account code on the folio detail screen, as its new-posting inputs take it.</summary>
    Private Shared Sub Post(ByVal det As Form, ByVal iAcctCodeID As Integer, ByVal decAmount As Decimal)
        ' Cancel runs before every posting, so two posts in a row each start from the inputs
        ' Cancel leaves, not from the previous one.
        Invoke(det, "btnCancel_Click", det, EventArgs.Empty)
        Dim acct As ComboBox = Find(Of ComboBox)(det, "cboAcctCode")
        acct.SelectedValue = iAcctCodeID
        ' The commit handler is called because setting SelectedValue in code does not raise it.
        Invoke(det, "cboAcctCode_SelectionChangeCommitted", acct, EventArgs.Empty)
        ' Formatted with two decimals in the current culture, e.g. 45.5 becomes "45.50".
        Find(Of Control)(det, "txtAmount").Text = decAmount.ToString("0.00")
        ' Tests posting with the payment code register frmFroChange beforehand, so the save's
        ' modal dialog is closed with OK.
        Invoke(det, "btnSave_Click", det, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Management's screens: the room tax TX at 10 % of the room revenue code RQ, the room type QQ (RoomTypeID 2, RQ) with
    ''' rooms 201 and 202 (RoomIDs 3 and 4), priced by a season around today at 90 a night.
    ''' </summary>
    Private Sub AddQueens()
        ' The timer is stopped during the management steps and started again after; what those
        ' screens showed is collected from the helpers' results into seen, and none of it reaches
        ' mMessages.
        mTimer.Stop()
        ' The season below is centered on the accounting date that the reservations use.
        Dim dToday As Date = Business.Utility.AccountingTimeStamp().Date
        Dim mgmt As frmManagement = OpenModule(Of frmManagement)()
        Dim seen As New List(Of String)
        seen.AddRange(AddAccountingCode(mgmt, "RQ", "Room", True, "Revenue", "Room", "REVENUE", "Revenue"))
        seen.AddRange(AddAccountingCode(mgmt, "TX", "Room tax", True, "Revenue", "Tax", "NO", "Revenue"))
        seen.AddRange(SetRevenueTax(mgmt, "TX", "10"))
        seen.AddRange(AddRoomType(mgmt, "QQ", "Two queens", "RQ"))
        seen.AddRange(AddRooms(mgmt, "QQ", "201", "202"))
        ' A season from 10 days before to 60 days after today, so every test stay falls inside it.
        seen.AddRange(AddSeason(mgmt, dToday.AddDays(-10), dToday.AddDays(60), "All year"))
        ' QQ priced at 90 a night in the season; e.g. 2 nights total 180, and the 10 % tax on one
        ' night is 9.00.
        seen.AddRange(SetRoomRates(mgmt, "All year", "QQ", "90", "90"))
        mgmt.Close()
        mTimer.Start()
        ' Across all steps the only text seen is the rate screen's confirmation.
        Assert.Equal({"Rates saved."}, seen)
    End Sub

    Private Shared Function Balance() As Decimal
        ' All non-void postings of every folio in the database; ISNULL makes it 0 when there are
        ' none, e.g. 45.50 + (−20.00) = 25.50.
        Return CDec(Scalar("SELECT ISNULL(SUM(PostingAmount), 0) FROM CashieringTransLog WHERE Void = 0"))
    End Function

    <Fact>
    Public Sub ReservationIsMadeFoundChangedAndCancelled()
        Using fo As frmFrontOffice = OpenFrontOffice()
            ' The front office opens with a new reservation screen as its active child.
            Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
            Dim dArrival As Date = Business.Utility.AccountingTimeStamp().Date.AddDays(3)
            ' A departure before the arrival is refused when the clerk leaves the field.
            TypeReservation(res, "Lee", "Ann", dArrival, 2)
            Dim txtDeparture As TextBox = Find(Of TextBox)(res, "txtDeparture")
            ' Focusing the departure and then another field raises the departure's leave
            ' validation, which checks it against the arrival.
            txtDeparture.Focus()
            txtDeparture.Text = dArrival.AddDays(-1).ToShortDateString()
            Find(Of TextBox)(res, "txtGuestID").Focus()
            ' Exactly one message, and nothing was saved by the refused input.
            Assert.Equal({"Departure Date must be greater than the Arrival Date."}, mMessages)
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Reservation")))
            mMessages.Clear()
            ' A valid departure two nights after the arrival is typed again before the save.
            txtDeparture.Text = dArrival.AddDays(2).ToShortDateString()
            res.pbSave_Click(res, EventArgs.Empty)
            ' A second reservation on a new screen, one day later for three nights.
            Click(fo, "btnRes_Click")
            res = CType(fo.ActiveMdiChild, frmFroRes)
            TypeReservation(res, "Kim", "Bo", dArrival.AddDays(1), 3)
            res.pbSave_Click(res, EventArgs.Empty)
            Assert.Empty(mMessages)
            ' Both saved reservations carry status 4.
            Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Reservation WHERE ResStatusID = 4")))

            ' Found by the guest's name, and shown on the reservation screen.
            Click(fo, "btnResSea_Click")
            ' The search screen becomes the active child.
            Dim sea As Form = fo.ActiveMdiChild
            Find(Of TextBox)(sea, "txtSearch").Text = "Lee"
            Invoke(sea, "btnSearch_Click", sea, EventArgs.Empty)
            ' Only one guest is named "Lee", so one row.
            Assert.Equal(1, Find(Of DataGridView)(sea, "grdSearch").Rows.Count)
            ' A double-click on row 0 loads that reservation into a reservation screen.
            Invoke(sea, "grdSearch_CellDoubleClick", sea, New DataGridViewCellEventArgs(0, 0))
            res = CType(fo.ActiveMdiChild, frmFroRes)
            Assert.Equal("Lee", Find(Of TextBox)(res, "txtLName").Text)
            ' The ResID is found by joining the guest history on the last name.
            Dim iResID As Integer = CInt(Scalar("SELECT ResID FROM Reservation R JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID WHERE G.LastName = 'Lee'"))

            ' Changed: two nights more, with their rates.
            Find(Of TextBox)(res, "txtDeparture").Text = dArrival.AddDays(4).ToShortDateString()
            res.pbSave_Click(res, EventArgs.Empty)
            Assert.Equal(dArrival.AddDays(4), CDate(Scalar("SELECT DepartureDate FROM Reservation WHERE ResID = " & iResID)).Date)
            ' One rate tier row per night, so 4 after the change.
            Assert.Equal(4, Business.Reservation.GetResRateTierLevels(iResID).Rows.Count)

            ' Its confirmation letter prints.
            Dim iLetters As Integer = Printed("FroRegConfirmLetter").Length
            ' The letter of the loaded reservation prints as one more file in the printer folder.
            Click(fo, "btnResConfLetter_Click")
            Assert.Equal(iLetters + 1, Printed("FroRegConfirmLetter").Length)

            ' Cancelled with a reason; the other stays booked.
            mDialogs("frmCancelReason") = Sub(f)
                                              Find(Of TextBox)(f, "txtEntry").Text = "Plans changed"
                                              Find(Of Button)(f, "cmdOK").PerformClick()
                                          End Sub
            Click(fo, "btnResCanRes_Click")
            ' The message quotes the number ReverseRes gives for this ResID.
            Assert.Contains("Cancel Confirmation Number is: " & Business.Reservation.ReverseRes(iResID), mMessages)
            ' Only the cancelled reservation moves to status 5; the other keeps status 4.
            Assert.Equal(5, CInt(Scalar("SELECT ResStatusID FROM Reservation WHERE ResID = " & iResID)))
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Reservation WHERE ResStatusID = 4")))
        End Using
    End Sub

    <Fact>
    Public Sub ReservationOfTwoRoomsIsBookedAsOneRowARoom()
        Using fo As frmFrontOffice = OpenFrontOffice()
            Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
            Dim dArrival As Date = Business.Utility.AccountingTimeStamp().Date.AddDays(2)
            TypeReservation(res, "Multi", "Mo", dArrival, 2)
            ' Two rooms on one reservation screen.
            Find(Of TextBox)(res, "txtNoRoomResvd").Text = "2"
            res.pbSave_Click(res, EventArgs.Empty)
            Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT ResID, MultiRoomResID FROM Reservation WHERE MultiRoomRes = 1 ORDER BY ResID")
            Assert.Equal(2, dt.Rows.Count)
            ' The second row points back to the first through MultiRoomResID.
            Assert.Equal(dt.Rows(0)("ResID"), dt.Rows(1)("MultiRoomResID"))
            ' The two rooms of the type are taken on those nights.
            Assert.Equal(0, Business.Reservation.GetNumRoomsAvail(dArrival, dArrival.AddDays(2), 1, 0))
        End Using
    End Sub

    ''' <summary>A held reservation with no room, opened again from the search and saved, stays without a room.</summary>
    <Fact>
    Public Sub HeldReservationOpenedAgainIsSavedWithoutARoom()
        Using fo As frmFrontOffice = OpenFrontOffice()
            Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
            TypeReservation(res, "Lee", "Ann", Business.Utility.AccountingTimeStamp().Date.AddDays(3), 2)
            res.pbSave_Click(res, EventArgs.Empty)
            Click(fo, "btnResSea_Click")
            Dim sea As Form = fo.ActiveMdiChild
            Find(Of TextBox)(sea, "txtSearch").Text = "Lee"
            Invoke(sea, "btnSearch_Click", sea, EventArgs.Empty)
            Invoke(sea, "grdSearch_CellDoubleClick", sea, New DataGridViewCellEventArgs(0, 0))
            res = CType(fo.ActiveMdiChild, frmFroRes)
            res.pbSave_Click(res, EventArgs.Empty)
            ' Only one reservation exists, so no WHERE is needed; DBNull shows that no room was
            ' set by the second save.
            Assert.Equal(DBNull.Value, Scalar("SELECT RoomID FROM Reservation"))
        End Using
    End Sub

    <Fact>
    Public Sub WaitListTakesARequestOnlyWithTheGuestsName()
        Using fo As frmFrontOffice = OpenFrontOffice()
            Dim wai As Form = Open(fo, "ResRes_Click", "WaitList")
            ' The action presses OK twice: first with no last name, which raises the message the
            ' timer answers while the action waits, then again after the name is typed.
            mDialogs("frmFroResResWaiList") = Sub(f)
                                                  Find(Of TextBox)(f, "txtFName").Text = "Pat"
                                                  Find(Of ComboBox)(f, "cboRoomType").SelectedValue = 1
                                                  Invoke(f, "cmdOK_Click", f, EventArgs.Empty)
                                                  Find(Of TextBox)(f, "txtLName").Text = "Wait"
                                                  Invoke(f, "cmdOK_Click", f, EventArgs.Empty)
                                              End Sub
            Click(fo, "cmdAddWai_Click")
            ' Only the missing last name is reported; the missing dates raise nothing.
            Assert.Equal({"Please enter the guest's last name."}, mMessages)
            Assert.Equal("Wait", Scalar("SELECT GuestLName FROM ResWaitList"))
            ' The grid is reached through Object, so DataSource is read late-bound; its view holds
            ' the one saved request.
            Assert.Equal(1, CType(CType(Find(Of Control)(wai, "grdWaitList"), Object).DataSource, DataView).Count)
        End Using
    End Sub

    <Fact>
    Public Sub WalkInIsCheckedInToItsRoomWithItsCardPrintedAndTakesAWakeUpCall()
        Using fo As frmFrontOffice = OpenFrontOffice()
            ' Cards printed before, since the printer folder keeps earlier tests' files.
            Dim iCards As Integer = Printed("FroRegCard").Length
            Dim res As frmFroRes = WalkIn(fo, "Walk", 1)
            Assert.Empty(mMessages)
            ' Check-in leaves the reservation at status 1 and folio A in room 1.
            Assert.Equal(1, CInt(Scalar("SELECT ResStatusID FROM Reservation")))
            Assert.Equal(1, CInt(Scalar("SELECT RoomID FROM ReservationSubFolio")))
            ' Check-in prints one registration card.
            Assert.Equal(iCards + 1, Printed("FroRegCard").Length)

            ' The room rack shows the room with its type.
            Dim rack As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(Open(fo, "ResRoo_Click", "RoomRack"), "grdSummary")
            ' Row 1 is the first room under the header: column 0 its number, column 2 its type.
            Assert.Equal("101", rack.GetDataDisplay(1, 0))
            Assert.Equal("KING", rack.GetDataDisplay(1, 2))

            ' PBX: a wake-up call for the guest in room 101.
            Dim pbx As Form = Open(fo, "ResPBX_Click", "PBX")
            Dim room As ComboBox = Find(Of ComboBox)(pbx, "cboRoom")
            ' Room 1, which holds the walk-in in room 101.
            room.SelectedValue = 1
            ' The commit handler loads the guest of the picked room.
            Invoke(pbx, "cboRoom_SelectionChangeCommitted", room, EventArgs.Empty)
            ' 6:30 today, read back as "06:30".
            Find(Of DateTimePicker)(pbx, "dtWakeUpTime").Value = Date.Today.AddHours(6.5)
            ' The add asks a question and "Yes" answers it.
            mAnswers.Enqueue("Yes")
            Invoke(pbx, "pbAddNew_Click", pbx, EventArgs.Empty)
            Assert.Equal(1, CInt(Scalar("SELECT RoomID FROM PBXWakeupCalls")))
            Assert.Equal("06:30", CDate(Scalar("SELECT WakeUpDate FROM PBXWakeupCalls")).ToString("HH:mm"))

            ' Moved to room 102 on the reservation screen (Yes: 101 dirty), its folio shows 102 in cashiering.
            Dim cbo As ComboBox = Find(Of ComboBox)(res, "cboRoomCheckedIn")
            ' Room 2 is 102; the commit handler makes the move.
            cbo.SelectedValue = 2
            Invoke(res, "cboRoomCheckedIn_SelectionChangeCommitted", cbo, EventArgs.Empty)
            ' Cashiering finds the guest by the new room number.
            Dim sub1 As Control = CashieringOf(fo, "102").Controls.Find("SubFolio1", True).First()
            ' A double-click on the postings list opens the folio detail.
            Invoke(sub1, "Postings_DoubleClick", sub1, EventArgs.Empty)
            Assert.Equal("102", Find(Of TextBox)(fo.ActiveMdiChild, "txtRoomNum").Text)
        End Using
    End Sub

    <Fact>
    Public Sub CashieringPostsPaysAdjustsPrintsAndChecksOutOnlyAtZero()
        Using fo As frmFrontOffice = OpenFrontOffice()
            WalkIn(fo, "Walk", 1)
            CashieringOf(fo, "101")
            Dim sub1 As Control = fo.ActiveMdiChild.Controls.Find("SubFolio1", True).First()
            Invoke(sub1, "Postings_DoubleClick", sub1, EventArgs.Empty)
            Dim det As Form = fo.ActiveMdiChild
            ' The folio detail screen has become the active child.
            Assert.Equal("frmFroCasDet", det.Name)
            ' Every payment below shows the change dialog, closed with OK.
            mDialogs("frmFroChange") = Sub(f) Member(Of Button)(f, "btnOK").PerformClick()
            ' A food charge of 45.50 and a cash payment of 20.00 leave 25.50.
            Post(det, 102, 45.5D)
            Post(det, 201, 20D)
            Assert.Equal(25.5D, Balance())

            ' The charge adjusted to 40.50: the difference is posted against it.
            mDialogs("frmCancelReason") = Sub(f)
                                              Find(Of TextBox)(f, "txtEntry").Text = "Wrong amount"
                                              Find(Of Button)(f, "cmdOK").PerformClick()
                                          End Sub
            ' The grid is held as Object, so Row is set late-bound.
            Dim grd As Object = Find(Of Control)(det, "grdCharges")
            ' Setting Row to 1 and back to 0 makes the grid change its row onto the first charge
            ' even if it already sat there.
            grd.Row = 1
            grd.Row = 0
            ' An override of 40.50 on a 45.50 charge posts the difference, −5.00, as a child of
            ' the charge.
            Find(Of Control)(det, "txtOverride").Text = "40.50"
            Invoke(det, "btnSave_Click", det, EventArgs.Empty)
            Assert.Equal(-5D, CDec(Scalar("SELECT PostingAmount FROM CashieringTransLog WHERE ParentTransLogID IS NOT NULL")))
            ' 25.50 − 5.00 = 20.50.
            Assert.Equal(20.5D, Balance())

            ' The folio prints with its postings.
            mDialogs("frmFroEmailFolio") = Sub(f) Invoke(f, "pbOK_Click", f, EventArgs.Empty)
            Dim iFolios As Integer = Printed("FroCashieringFolio").Length
            Click(fo, "btnCasDetPreview_Click")
            Assert.Equal(iFolios + 1, Printed("FroCashieringFolio").Length)

            ' Check-out is refused while the folio owes, then done once it is paid.
            mMessages.Clear()
            Click(fo, "btnCasDetCheckOut_Click")
            ' Messages are trimmed before the compare, since the box may pad the text.
            Assert.Contains("Folio Balance must be 0 before Checking Out", mMessages.Select(Function(m) m.Trim()))
            ' The refused check-out keeps status 1.
            Assert.Equal(1, CInt(Scalar("SELECT ResStatusID FROM Reservation")))
            ' The folio is reloaded through cashiering before paying the rest.
            sub1 = CashieringOf(fo, "101").Controls.Find("SubFolio1", True).First()
            Invoke(sub1, "Postings_DoubleClick", sub1, EventArgs.Empty)
            ' Paying 20.50 brings the balance to 0.00.
            Post(fo.ActiveMdiChild, 201, 20.5D)
            Assert.Equal(0D, Balance())
            ' The express check-out dialog that follows the check-out is just closed.
            mDialogs("frmFroCasDetECO") = Sub(f) f.Close()
            Click(fo, "btnCasDetCheckOut_Click")
            ' Check-out sets status 2.
            Assert.Equal(2, CInt(Scalar("SELECT ResStatusID FROM Reservation")))
        End Using
    End Sub

    ''' <summary>
    ''' A card's approved pre-authorization of 100.00 on the walk-in's folio (as the processor answered it) is released
    ''' at check-out for the 100.00 it holds.
    ''' </summary>
    <Fact>
    Public Sub CheckOutReleasesTheFoliosCardHoldForWhatItHolds()
        Using fo As frmFrontOffice = OpenFrontOffice()
            WalkIn(fo, "Walk", 1)
            ' The eighth argument ties the authorization to folio A's ResSubFolioID; the optional
            ' arguments before it are left out.
            Dim iAuth As Integer = Business.CreditCard.PostCCAuth(Date.Now, Business.CreditCard.CCType.VISA, "4111111111111111", "1230", , , ,
                                                                  CInt(Scalar("SELECT ResSubFolioID FROM ReservationSubFolio WHERE FolioNumber = 'A'")))
            ' A pre-authorization detail of 100.00 on that authorization.
            Business.CreditCard.PostCCAuthDtl(iAuth, Business.CreditCard.CCTransReq.InPreAuth, 100D, 0D, "AA", "123456")
            Dim sub1 As Control = CashieringOf(fo, "101").Controls.Find("SubFolio1", True).First()
            Invoke(sub1, "Postings_DoubleClick", sub1, EventArgs.Empty)
            mDialogs("frmFroCasDetECO") = Sub(f) f.Close()
            Click(fo, "btnCasDetCheckOut_Click")
            Assert.Equal(2, CInt(Scalar("SELECT ResStatusID FROM Reservation")))
            ' Check-out adds a reversal detail for the full 100.00 held.
            Assert.Equal(100D, CDec(Scalar("SELECT AuthAmount FROM CCAuthDtl WHERE CCTransReqID = " & CInt(Business.CreditCard.CCTransReq.Reversal))))
        End Using
    End Sub

    ''' <summary>
    ''' A void on a Chase Tandem processor releases the folio's earlier approved authorization with that authorization's
    ''' own transaction ID.
    ''' </summary>
    <Fact>
    Public Sub VoidReleasesTheEarlierAuthorizationWithItsOwnTransactionID()
        ' Marks this processor as the one in use, before any card call.
        SQLServer.ExecSQL("INSERT INTO DeviceInterface_CC (INTID, Is_Used) VALUES (" & CInt(Business.CreditCard.CCProcessor.Chase_Tandem) & ", 1)")
        ' The earlier approved authorization; its eighth argument is the folio ID, 5.
        Dim iEarlier As Integer = Business.CreditCard.PostCCAuth(Date.Now, Business.CreditCard.CCType.VISA, "4111111111111111", "1230", , , Business.CreditCard.CCAuthStatus.Approved, 5)
        ' The earlier authorization gets the fields a void needs to refer back to it.
        SQLServer.ExecSQL("UPDATE CCAuth SET AuthCode = '123456', ACI = 'A', TransDate = '0101', TransTime = '1200', TransID = '7', RetrievalRefNum = '8' WHERE CCAuthID = " & iEarlier)
        ' Its approved detail of 100.00, whose MLTranID the void must send.
        Dim iDtl As Integer = Business.CreditCard.PostCCAuthDtl(iEarlier, Business.CreditCard.CCTransReq.Authorization, 100D, 0D, "AA", "123456")
        SQLServer.ExecSQL("UPDATE CCAuthDtl SET MLTranID = 'ML-100' WHERE CCAuthDtlID = " & iDtl)
        ' The authorization the void is made for, on the same folio.
        Dim iVoided As Integer = Business.CreditCard.PostCCAuth(Date.Now, Business.CreditCard.CCType.VISA, "4111111111111111", "1230", , , Business.CreditCard.CCAuthStatus.Approved, 5)
        Using frm As New frmFroCC With {.Mode = Business.CreditCard.CCFormMode.Void}
            ' The form is never shown; ReleasePrevAuths is called directly and leaves its request
            ' in CC_Interface.
            frm.ReleasePrevAuths(iVoided)
        End Using
        ' The released authorization is sent with the earlier detail's own ID.
        Assert.Equal("ML-100", CC_Interface.CCD_MLTranID)
    End Sub

    ''' <summary>
    ''' The card form opens on a folio's stored card whose track data was never kept (NULL), and checking its expiry
    ''' shows the card as not swiped.
    ''' </summary>
    <Fact>
    Public Sub StoredCardWithNoTrackDataLoadsAndItsExpiryCheckAsksForASwipe()
        ' The eighth argument is the folio ID, matching ResSubFolioID 5 below.
        Dim iAuth As Integer = Business.CreditCard.PostCCAuth(Date.Now, Business.CreditCard.CCType.VISA, "4111111111111111", "1230", , , Business.CreditCard.CCAuthStatus.Approved, 5)
        ' The card's track data is set to NULL, as if never kept.
        SQLServer.ExecSQL("UPDATE CCAuth SET TrackOne = NULL WHERE CCAuthID = " & iAuth)
        Using frm As New frmFroCC With {.Mode = Business.CreditCard.CCFormMode.ChargeNew, .ResSubFolioID = 5}
            Member(Of MaskedTextBox)(frm, "txtCCNum").Text = "4111111111111111"
            ' The expiry's Validated handler runs directly, so no focus change is needed.
            Invoke(frm, "txtExpDate_Validated", frm, EventArgs.Empty)
            ' The expected text keeps its trailing space.
            Assert.Equal("NO - PLEASE SWIPE CARD! ", Member(Of TextBox)(frm, "txtSwiped").Text)
        End Using
    End Sub

    ''' <summary>
    ''' An Elavon credit of 25.00 keyed on a house account (no reservation behind the card) goes out as a keyed-card credit.
    ''' </summary>
    <Fact>
    Public Sub ElavonCreditForACardWithNoReservationIsSent()
        SQLServer.ExecSQL("INSERT INTO DeviceInterface_CC (INTID, Is_Used) VALUES (" & CInt(Business.CreditCard.CCProcessor.Elavon) & ", 1)")
        ' LicenseKey.CC is shared state; Finally turns it back off, so later tests never see it
        ' on, even when the send throws.
        LicenseKey.CC = True
        Try
            Using frm As New frmFroCC With {.Mode = Business.CreditCard.CCFormMode.ChargeNew, .CCPayTypeID = Business.CreditCard.CCType.VISA, .HouseAcctID = 9}
                Member(Of MaskedTextBox)(frm, "txtCCNum").Text = "4111111111111111"
                Member(Of Control)(frm, "txtExpDate").Text = "1228"
                ' A negative amount makes the charge a credit of 25.00.
                Member(Of Control)(frm, "txtAmount").Text = "-25"
                ' Validating the expiry first, then authorizing, as the clerk's order of steps on
                ' the form.
                Invoke(frm, "txtExpDate_Validated", frm, EventArgs.Empty)
                Invoke(frm, "btnAuthorize_Click", frm, EventArgs.Empty)
            End Using
        Finally
            LicenseKey.CC = False
        End Try
        ' The test expects the entry mode "1" of the keyed credit that was sent.
        Assert.Equal("1", CC_Interface.CCD_CardEntryMode)
    End Sub

    <Fact>
    Public Sub PostingDraggedToTheGuestsSecondFolioMovesThere()
        Using fo As frmFrontOffice = OpenFrontOffice()
            WalkIn(fo, "Walk", 1)
            ' The guest account opens folio B when it is given a name.
            Dim gue As Form = Open(fo, "ResRes_Click", "GuestAccount")
            ' Naming folio B on the guest account and calling UpdateSubFolios creates it.
            Member(Of TextBox)(gue.Controls.Find("ResSubFolio2", True).First(), "txtName").Text = "Company"
            Invoke(gue, "UpdateSubFolios")
            ' Folio B is found by its number and the name just given.
            Dim iFolioB As Integer = CInt(Scalar("SELECT ResSubFolioID FROM ReservationSubFolio WHERE FolioNumber = 'B' AND FolioName = 'Company'"))

            Dim sub1 As Control = CashieringOf(fo, "101").Controls.Find("SubFolio1", True).First()
            Invoke(sub1, "Postings_DoubleClick", sub1, EventArgs.Empty)
            mDialogs("frmFroChange") = Sub(f) Member(Of Button)(f, "btnOK").PerformClick()
            ' A food charge of 30.00 on folio A, then the detail is closed.
            Post(fo.ActiveMdiChild, 102, 30D)
            Click(fo, "btnCasDetClose_Click")

            ' Cashiering is opened again so both sub-folio panels show the new posting.
            Dim cas As Form = CashieringOf(fo, "101")
            sub1 = cas.Controls.Find("SubFolio1", True).First()
            Dim sub2 As Control = cas.Controls.Find("SubFolio2", True).First()
            Dim lv As ListView = Member(Of ListView)(sub1, "lvPostings")
            ' The drag data uses the program's own format name and carries the posting's ID from
            ' the list item's Tag, the source sub-folio's ID, and 1.
            Dim data As New DataObject("BelroVan.CasSubFolio.Posting", New Integer() {CInt(lv.Items(0).Tag), Member(Of Integer)(sub1, "miSubFolioID"), 1})
            ' The drop is simulated with no key state at 0,0, allowing and asking for Move.
            Invoke(sub2, "Folio_DragDrop", sub2, New DragEventArgs(data, 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move))
            Assert.Equal(30D, CDec(Scalar("SELECT SUM(PostingAmount) FROM CashieringTransLog WHERE ResSubFolioID = " & iFolioB)))
            ' The charge is left on no other folio.
            Assert.Equal(0D, CDec(Scalar("SELECT SUM(PostingAmount) FROM CashieringTransLog WHERE ResSubFolioID <> " & iFolioB)))
            ' The balance label is formatted as currency in the current culture, e.g. "BALANCE "
            ' followed by 30 in currency.
            Assert.Equal("BALANCE " & 30D.ToString("C"), Member(Of Label)(sub2, "lblBalance").Text)
        End Using
    End Sub

    <Fact>
    Public Sub AvailabilityAndRoomChartShowTheWalkInsNightsAndARegretNeedsItsReason()
        Using fo As frmFrontOffice = OpenFrontOffice()
            WalkIn(fo, "Walk", 1)
            Dim ava As DataGridView = Find(Of DataGridView)(Open(fo, "ResRes_Click", "Availability"), "grdMain")
            ' Of the two KING rooms, the walk-in's two nights each show 1 left and the day after
            ' shows 2.
            Assert.Equal({"1", "1", "2"}, ava.Rows(0).Cells.Cast(Of DataGridViewCell)().Take(3).Select(Function(c) CStr(c.FormattedValue)))
            Dim chart As DataGridView = Find(Of DataGridView)(Open(fo, "ResRes_Click", "RoomChart"), "grdMain")
            ' The chart's first row shows the guest on both nights and nothing after; a null cell
            ' counts as "".
            Assert.Equal({"Walk", "Walk", ""}, chart.Rows(0).Cells.Cast(Of DataGridViewCell)().Take(3).Select(Function(c) CStr(If(c.FormattedValue, ""))))

            ' A regret reason is inserted directly, so the list has one entry to choose.
            SQLServer.ExecSQL("INSERT INTO RegretReason (RegretReasonID, RegretReason) VALUES (1, 'SOLD OUT')")
            Dim reg As Form = Open(fo, "ResRes_Click", "Regrets")
            ' Adding with no reason raises the only message.
            Invoke(reg, "btnAdd_Click", reg, EventArgs.Empty)
            Assert.Equal({"Please select the reason for the regret."}, mMessages)
            Find(Of ComboBox)(reg, "cboReason").SelectedValue = 1
            Invoke(reg, "btnAdd_Click", reg, EventArgs.Empty)
            ' The added regret shows its reason text in the grid.
            Assert.Equal("SOLD OUT", Find(Of DataGridView)(reg, "grdMain").Rows(0).Cells("REASON").Value)
        End Using
    End Sub

    <Fact>
    Public Sub RatesScreenShowsTheRoomTypesRateForEachNight()
        Using fo As frmFrontOffice = OpenFrontOffice()
            ' Tomorrow's rate goes to 120; CONVERT compares dates without the time part.
            SQLServer.ExecSQL("UPDATE RoomRate SET Rate = 120 WHERE CONVERT(date, RateDate) = CONVERT(date, '" & Business.Utility.AccountingTimeStamp().Date.AddDays(1).ToString("yyyy-MM-dd") & "')")
            ' The menu's RATES button.
            Click(fo, "ResRes_Click")
            ' The RATES button is reached through the reservations tab, as the menu shows it.
            Click(fo, "cmdRate_Click")
            Dim rat As Form = fo.ActiveMdiChild
            Assert.IsType(Of frmFroResRat)(rat)
            Dim cbo As ComboBox = Find(Of ComboBox)(rat, "cboRoomType")
            cbo.SelectedValue = 1
            ' The commit handler loads the picked room type's rates.
            Invoke(rat, "cboRoomType_SelectionChangeCommitted", cbo, EventArgs.Empty)
            Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(rat, "grdRate")
            ' Row 3, columns 2 to 4, with the 120 set for tomorrow in the middle.
            Assert.Equal({"100.00", "120.00", "100.00"}, {grd.GetDataDisplay(3, 2), grd.GetDataDisplay(3, 3), grd.GetDataDisplay(3, 4)})
            Assert.Empty(mMessages)
        End Using
    End Sub

    <Fact>
    Public Sub WaitListRequestWithARoomAvailableBecomesAReservationAndIsFilled()
        Using fo As frmFrontOffice = OpenFrontOffice()
            Dim dArrival As Date = Business.Utility.AccountingTimeStamp().Date.AddDays(5)
            ' A request typed on the wait list's dialog (waiting) for a KING, free on its nights: it is listed available.
            Dim wai As Form = Open(fo, "ResRes_Click", "WaitList")
            mDialogs("frmFroResResWaiList") = Sub(f)
                                                  ' Each pair names a text box and the text to type
                                                  ' into it.
                                                  For Each a In {({"txtLName", "Wait"}), ({"txtFName", "Pat"}), ({"txtArrival", dArrival.ToShortDateString()}), ({"txtDeparture", dArrival.AddDays(2).ToShortDateString()})}
                                                      Find(Of TextBox)(f, a(0)).Text = a(1)
                                                  Next
                                                  Find(Of ComboBox)(f, "cboRoomType").SelectedValue = 1
                                                  Invoke(f, "cmdOK_Click", f, EventArgs.Empty)
                                              End Sub
            Click(fo, "cmdAddWai_Click")
            Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(wai, "grdWaitList")
            ' Rows.Fixed is the first row under the fixed rows, i.e. the one request.
            grd.Row = grd.Rows.Fixed
            ' Column 3 holds the request's status; KING is free on those nights, so it is listed
            ' available.
            Assert.Equal(CInt(Constants.ResWaitStatus.Avail), CInt(grd(grd.Row, 3)))
            ' The action is replaced: the request already has its fields, so OK alone opens the
            ' reservation.
            mDialogs("frmFroResResWaiList") = Sub(f) Invoke(f, "cmdOK_Click", f, EventArgs.Empty)
            ' The grid is passed as sender, as its own double-click would.
            Invoke(wai, "grdWaitList_DoubleClick", grd, EventArgs.Empty)
            Assert.Empty(mMessages)
            Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
            Assert.Equal("Wait", Find(Of TextBox)(res, "txtLName").Text)
            Assert.Equal(dArrival, CDate(Find(Of TextBox)(res, "txtArrival").Text))
            ' Opening the reservation marks the request filled.
            Assert.Equal(CInt(Constants.ResWaitStatus.Filled), CInt(Scalar("SELECT ResWaitStatusID FROM ResWaitList")))
            ' Filled, it is no longer listed under Avail/Pending.
            Assert.Equal(grd.Rows.Fixed, grd.Rows.Count)

            ' The reservation made from the request lacks these lists, so they are set before the
            ' save.
            Find(Of ComboBox)(res, "cboDCodeWk").SelectedValue = 1
            Find(Of ComboBox)(res, "cboRateType").SelectedValue = 1
            Find(Of ComboBox)(res, "cboMarket").SelectedValue = 1
            Find(Of ComboBox)(res, "cboReferral").SelectedValue = 1
            Find(Of ComboBox)(res, "cboReason").SelectedValue = 1
            res.pbSave_Click(res, EventArgs.Empty)
            Assert.Empty(mMessages)
            ' Only one reservation exists, booked under the waiting guest's name.
            Assert.Equal("Wait", Scalar("SELECT G.LastName FROM Reservation R JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID"))
        End Using
    End Sub

    <Fact>
    Public Sub PrePrintedRegistrationCardsAreTheDaysArrivals()
        Using fo As frmFrontOffice = OpenFrontOffice()
            Dim dArrival As Date = Business.Utility.AccountingTimeStamp().Date.AddDays(3)
            Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
            TypeReservation(res, "Later", "Lou", dArrival, 2)
            res.pbSave_Click(res, EventArgs.Empty)
            Dim iCards As Integer = Printed("FroRegCard").Length
            mDialogs("frmFroPreprintReg") = Sub(f)
                                                ' The day of the saved reservation's arrival is
                                                ' typed into the dialog, then printed and closed.
                                                Find(Of TextBox)(f, "txtResArrival1").Text = dArrival.ToShortDateString()
                                                Invoke(f, "pbPrint_Click", f, EventArgs.Empty)
                                                f.Close()
                                            End Sub
            Click(fo, "cmdReg_Click")
            ' The dialog's print raises one message and prints one card, for the one arrival.
            Assert.Equal({"All Reg Cards have been Printed or Emailed!"}, mMessages)
            Assert.Equal(iCards + 1, Printed("FroRegCard").Length)
        End Using
    End Sub

    <Fact>
    Public Sub AdvanceDepositGuaranteesTheReservationAndLowersItsBalance()
        Using fo As frmFrontOffice = OpenFrontOffice()
            Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
            TypeReservation(res, "Lee", "Ann", Business.Utility.AccountingTimeStamp().Date.AddDays(3), 2)
            res.pbSave_Click(res, EventArgs.Empty)
            mDialogs("frmFroResCheckIn") = Sub(f)
                                               ' Pay type 201 is the cash code seeded in the
                                               ' constructor.
                                               Member(Of ComboBox)(f, "cboPayType").SelectedValue = 201
                                               Member(Of TextBox)(f, "txtAmount").Text = "80"
                                               Member(Of Button)(f, "cmdOK").PerformClick()
                                           End Sub
            Click(fo, "btnResAdvDep_Click")
            Assert.Empty(mMessages)
            ' The 80.00 deposit is posted as a payment, so stored as −80.00.
            Assert.Equal(-80D, CDec(Scalar("SELECT PostingAmount FROM CashieringTransLog WHERE AcctCodeID = 201")))
            ' Reloaded, the reservation stays guaranteed by its deposit.
            Assert.Equal(CInt(Business.Reservation.enResStatus.Guaranteed), res.ResStatus)
            Assert.Equal(CInt(Business.Reservation.enResStatus.Guaranteed), CInt(Scalar("SELECT ResStatusID FROM Reservation")))
            ' Two nights at 100 less the 80.00 deposit: 200 − 80 = 120.
            Assert.Equal(120D, Decimal.Parse(Find(Of TextBox)(res, "txtBalance").Text, Globalization.NumberStyles.Currency))
        End Using
    End Sub

    <Fact>
    Public Sub RoomMembersTypedForTheRoomAreKeptWithTheReservation()
        Using fo As frmFrontOffice = OpenFrontOffice()
            WalkIn(fo, "Walk", 1)
            Dim mem As Form = Open(fo, "ResRes_Click", "ResRoomMember")
            ' The screen opens on the walk-in's room.
            Assert.Equal("101", Find(Of TextBox)(mem, "txtRoomNumber").Text)
            Dim names = {{"Amy", "Walk"}, {"Bob", "Walk"}}
            For i As Integer = 0 To 1
                ' The member rows are named ResRoomMember1, ResRoomMember2 and so on.
                Dim ctl As Control = mem.Controls.Find("ResRoomMember" & (i + 1), True).First()
                Member(Of TextBox)(ctl, "txtFirstName").Text = names(i, 0)
                Member(Of TextBox)(ctl, "txtLastName").Text = names(i, 1)
            Next
            ' The arrow to the next guests keeps the ones shown.
            Invoke(mem, "pbArrowR_Click", mem, EventArgs.Empty)
            ' Read back in the order they were stored.
            Assert.Equal({"Amy", "Bob"}, SQLServer.ExecSQLReturnDT("SELECT M.FirstName FROM ResRoomMember R JOIN RoomMember M ON M.RoomMemberID = R.RoomMemberID ORDER BY R.ResRoomMemberID").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))))

            ' Reopened, the screen reloads the members, with Bob in the second row.
            mem = Open(fo, "ResRes_Click", "ResRoomMember")
            Assert.Equal("Bob", Member(Of TextBox)(mem.Controls.Find("ResRoomMember2", True).First(), "txtFirstName").Text)
            Assert.Empty(mMessages)
        End Using
    End Sub

    <Fact>
    Public Sub UnverifiedDepositsShowTheDayAndItsCashChecksCardsAndTotal()
        Using fo As frmFrontOffice = OpenFrontOffice()
            ' A cash payment of 20.00, stored as −20, is inserted directly for today on sub-folio
            ' 1.
            SQLServer.ExecSQL("INSERT INTO CashieringTransLog (AcctCodeID, Description, PostingAmount, PostedDate, PostedByID, ResSubFolioID) VALUES (201, 'Cash', -20, '" & VM_Date.ToSql(Business.Utility.AccountingTimeStamp()) & "', 1, 1)")
            Dim dep As Form = Open(fo, "ResSup_Click", "SupOpeDepUnv")
            Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(dep, "grdDeposits")
            ' The screen's grid: the day, then four amounts.
            Assert.Equal(Business.Utility.AccountingTimeStamp().Date, CDate(grd(1, 0)))
            ' The −20 cash payment shows as 20 in the cash column and in the total, with 0 in the
            ' two columns between.
            Assert.Equal({20D, 0D, 0D, 20D}.Select(Function(d) d.ToString("C")), {grd.GetDataDisplay(1, 1), grd.GetDataDisplay(1, 2), grd.GetDataDisplay(1, 3), grd.GetDataDisplay(1, 4)})
            Assert.Empty(mMessages)
        End Using
    End Sub

    <Fact>
    Public Sub RoomRacksSetCleanPutsTheRoomClean()
        Using fo As frmFrontOffice = OpenFrontOffice()
            ' Room 1 starts at HskpStatus 2.
            SQLServer.ExecSQL("UPDATE Room SET HskpStatus = 2 WHERE RoomID = 1")
            Dim rack As Form = Open(fo, "ResRoo_Click", "RoomRack")
            ' Room 101 as a right-click on it picks it, then its menu's Set Clean: the dialog's Clean, Update.
            rack.GetType().GetField("miRoomID", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(rack, 1)
            rack.GetType().GetField("msRoomNo", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(rack, "101")
            Dim sShown As String = Nothing
            ' The dialog's action picks Clean, records the status line it shows, then updates.
            mDialogs("frmFroRooHSKP") = Sub(f)
                                            Invoke(f, "lblClean_Click", f, EventArgs.Empty)
                                            sShown = Member(Of TextBox)(f, "txtRoomStatus").Text
                                            Invoke(f, "pbUpdate_Click", f, EventArgs.Empty)
                                        End Sub
            Invoke(rack, "m_MenuItemRmSetClean_Click", rack, EventArgs.Empty)
            Assert.Equal("Room #101 - Set to Clean", sShown)
            ' After the update the room is at HskpStatus 1.
            Assert.Equal(1, CInt(Scalar("SELECT HskpStatus FROM Room WHERE RoomID = 1")))
            Assert.Empty(mMessages)
        End Using
    End Sub

    ''' <summary>
    ''' Confirmation letters saved one after another on one letter object, as the audit's arrival reminders save them, under
    ''' the hotel-address letterhead: each shows the hotel's phone (no area code) once, and a travel agent's booking gives
    ''' back the file of its letter.
    ''' </summary>
    <Fact>
    Public Sub ConfirmationLettersSavedInOneRunShowThePhoneOnceAndGiveBackTheirFiles()
        Using fo As frmFrontOffice = OpenFrontOffice()
            Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
            Dim dArrival As Date = Business.Utility.AccountingTimeStamp().Date.AddDays(3)
            ' Three reservations of one night each, two days apart: arrivals on days 3, 5 and 7.
            For Each sLast As String In {"Lee", "Kim", "Tour"}
                TypeReservation(res, sLast, "Ann", dArrival, 1)
                res.pbSave_Click(res, EventArgs.Empty)
                ' Each save is followed by a new screen for the next guest.
                Click(fo, "btnRes_Click")
                res = CType(fo.ActiveMdiChild, frmFroRes)
                dArrival = dArrival.AddDays(2)
            Next
            ' Every form text row gets report format 3.
            SQLServer.ExecSQL("UPDATE FormText SET ReportFormatID = 3")
            ' No area code, and a seven-digit phone, which the letter shows as 555-1234.
            SQLServer.ExecSQL("UPDATE PropertyInfo SET AreaCode = NULL, Telephone = '5551234'")
            SQLServer.ExecSQL("INSERT INTO TravelAgent (IATA, AgencyName) VALUES ('123', 'Far Tours')")
            ' Only the "Tour" guest's reservation is given the travel agent.
            SQLServer.ExecSQL("UPDATE Reservation SET TravelAgentID = (SELECT MAX(TravelAgentID) FROM TravelAgent) WHERE GuestHistoryID IN (SELECT GuestHistoryID FROM GuestHistory WHERE LastName = 'Tour')")
            ' Folio A's ID for a guest's last name; the name is written straight into the SQL
            ' text.
            Dim folio = Function(sLast As String) CInt(Scalar("SELECT F.ResSubFolioID FROM ReservationSubFolio F JOIN Reservation R ON R.ResID = F.ResID JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID WHERE F.FolioNumber = 'A' AND G.LastName = '" & sLast & "'"))
            ' One letter object saves all letters, as the run this test follows saves them.
            Dim letters As New RegCardConfirmLetter
            For Each sLast As String In {"Lee", "Kim"}
                ' The match covers a whole line, two leading spaces through the line end, so the
                ' second letter fails if the phone is formatted twice.
                Assert.Contains("  Phone = 555-1234" & Environment.NewLine, File.ReadAllText(letters.SaveConfirmLetterToFile(folio(sLast))))
            Next
            Dim sFile As String = letters.SaveConfirmLetterToFile(folio("Tour"))
            ' A travel agent's booking saves the letter under the agent's report name.
            Assert.Contains("Report: FroRegConfirmLetterTA", File.ReadAllText(sFile))
        End Using
    End Sub

    ''' <summary>The day's central reservation run prints the confirmation letter of a booking the central system made that day.</summary>
    <Fact>
    Public Sub CentralReservationRunPrintsTheLetterOfTheDaysCentralBooking()
        Using fo As frmFrontOffice = OpenFrontOffice()
            Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
            TypeReservation(res, "Crs", "Ann", Business.Utility.AccountingTimeStamp().Date.AddDays(3), 2)
            res.pbSave_Click(res, EventArgs.Empty)
            ' Only one reservation exists, so every row gets the central number.
            SQLServer.ExecSQL("UPDATE Reservation SET CentralConfNumber = 'CRS-1'")
            Dim iLetters As Integer = Printed("FroRegConfirmLetter").Length
            ' Call is needed to call a method on a New expression as a statement.
            Call New RegCardConfirmLetter().BatchProcessCentralResConfNum()
            Assert.Equal(iLetters + 1, Printed("FroRegConfirmLetter").Length)
            ' The printed letter carries the language line.
            Assert.Contains("  LanguageID = 1" & Environment.NewLine, LastPrinted("FroRegConfirmLetter"))
        End Using
    End Sub

    ''' <summary>The newest file the printer folder holds of a report.</summary>
    Private Shared Function LastPrinted(ByVal sReport As String) As String
        ' The path that sorts last by string compare; Max throws when no file of the report
        ' exists.
        Return File.ReadAllText(Printed(sReport).Max())
    End Function

    ''' <summary>
    ''' A stay worked from the reservation screen to check-out in the front office as the main window opens it (its screens
    ''' entered and left as the module window raises it): the room type picked from its list, the guest found by SEARCH,
    ''' the registration card and folio printed with the guest's name and the night's rate, a code typed on the folio
    ''' detail, the express check-out list, and the check-out kept once the reservation screen is shown and left again.
    ''' </summary>
    <Fact>
    Public Sub StayFromTheReservationScreenToCheckOutShowsTheGuestAndTheNightsRateAndStaysCheckedOut()
        ' The room charge's code.
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, AcctRevTypeID, IsDebit, GuestLedger, TaxableTypeID, Active, SalesTaxID) VALUES (103, 'RM', 'Room', 1, 1, 1, 1, 0, 1, 0)")
        SQLServer.ExecSQL("UPDATE RoomTypeConfig SET AcctCodeID = 103")
        ' The front office is made outside Using, so RaiseScreenFocus can run on it before Show;
        ' Using then disposes it.
        Dim fo As New frmFrontOffice
        Find(Of Label)(fo, "lblUser").Text = VM_EmpLogIn.EmpLogIn
        ' The Shared RaiseScreenFocus of the focus module is called by reflection with the front
        ' office as its argument.
        GetType(frmFrontOffice).Assembly.GetType("BelroVan.modMdiFocus").GetMethod("RaiseScreenFocus").Invoke(Nothing, New Object() {fo})
        fo.Show()
        Using fo
            Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
            Dim dArrival As Date = Business.Utility.AccountingTimeStamp().Date
            Find(Of TextBox)(res, "txtLName").Text = "Hughes"
            Find(Of TextBox)(res, "txtFName").Text = "Ann"
            ' The birth date is printed on the registration card below.
            Find(Of TextBox)(res, "txtBirthDate").Text = New Date(1980, 4, 12).ToShortDateString()
            Find(Of TextBox)(res, "txtArrival").Text = dArrival.ToShortDateString()
            Find(Of TextBox)(res, "txtDeparture").Text = dArrival.AddDays(2).ToShortDateString()
            ' The room type picked from its list saves the new reservation; its method of payment stays.
            Dim cbo As ComboBox = Find(Of ComboBox)(res, "cboRoomType")
            cbo.SelectedValue = 1
            ' The commit handler is what saves the new reservation here; no message comes of it.
            Invoke(res, "cboRoomType_SelectionChangeCommitted", cbo, EventArgs.Empty)
            Assert.Empty(mMessages)
            Assert.Equal("Cash", Find(Of ComboBox)(res, "cboPmtMethod").Text)
            ' The rate plan picked and left (the nights' overrides are cleared to 0).
            Dim plan As ComboBox = Find(Of ComboBox)(res, "cboDCodeWk")
            plan.SelectedValue = 1
            ' The plan's Validated handler runs directly, since no focus change happens.
            Invoke(res, "cboDCodeWk_Validated", plan, EventArgs.Empty)
            For Each sList As String In {"cboMarket", "cboReferral", "cboReason"}
                Find(Of ComboBox)(res, sList).SelectedValue = 1
            Next
            res.pbSave_Click(res, EventArgs.Empty)
            ' Only one reservation exists, so its ResID is the confirmation number searched below.
            Dim iResID As Integer = CInt(Scalar("SELECT ResID FROM Reservation"))

            ' SEARCH finds it by the guest's last name and by its confirmation number, and opens it.
            Dim sea As Form = Nothing
            ' Search by index 0 with the last name, then by index 1 with the confirmation number.
            For Each oBy As Object() In {New Object() {0, "Hughes"}, New Object() {1, CStr(iResID)}}
                Click(fo, "btnResSea_Click")
                sea = fo.ActiveMdiChild
                Find(Of ComboBox)(sea, "cboSearch").SelectedIndex = CInt(oBy(0))
                Find(Of TextBox)(sea, "txtSearch").Text = CStr(oBy(1))
                Invoke(sea, "btnSearch_Click", sea, EventArgs.Empty)
                ' Each search returns Hughes alone.
                Assert.Equal({"Hughes"}, Find(Of DataGridView)(sea, "grdSearch").Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("LastName").Value)))
            Next
            Invoke(sea, "grdSearch_CellDoubleClick", sea, New DataGridViewCellEventArgs(0, 0))
            ' The double-click reuses the open reservation screen rather than making another.
            Assert.Same(res, fo.ActiveMdiChild)

            ' Checked in to room 101: the registration card names the guest, her birth date and each night's rate.
            Dim room As ComboBox = Find(Of ComboBox)(res, "cboRoomCheckedIn")
            ' Room 1 is picked and committed before check-in.
            room.SelectedValue = 1
            Invoke(res, "cboRoomCheckedIn_SelectionChangeCommitted", room, EventArgs.Empty)
            mDialogs("frmFroResCheckIn") = Sub(f) Member(Of Button)(f, "cmdOK").PerformClick()
            Click(fo, "btnResCheckIn_Click")
            Dim sText As String = LastPrinted("FroRegCard")
            ' The card's text is tab-separated: last name, first name and the combined name.
            Assert.Contains(vbTab & "Hughes" & vbTab & "Ann" & vbTab & "Hughes, Ann" & vbTab, sText)
            Assert.Contains(vbTab & New Date(1980, 4, 12).ToString() & vbTab, sText)
            ' The second night, arrival + 1, at 100 for KING.
            Assert.Contains(dArrival.AddDays(1).ToString() & vbTab & "KING" & vbTab & "1" & vbTab & "100" & vbTab, sText)

            ' Cashiering: EXPRESS lists the guests due out under its columns.
            Dim cas As Form = CashieringOf(fo, "101")
            Dim sHeads As String = Nothing
            mDialogs("frmGenSearchECO") = Sub(f)
                                              Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "grdExpressCO")
                                              ' Only visible columns count; row 0 holds the
                                              ' headers.
                                              sHeads = String.Join("|", Enumerable.Range(0, grd.Cols.Count).Where(Function(c) grd.Cols(c).Visible).Select(Function(c) CStr(grd(0, c))))
                                              Invoke(f, "cmdClose_Click", f, EventArgs.Empty)
                                          End Sub
            Click(fo, "btnCasExpress_Click")
            Assert.Equal("Check Out|Room #|Guest Name|Conf #|MOP|Comments", sHeads)
            Assert.Empty(mMessages)

            ' A double-click on the folio's empty postings list opens it (as Mono's ListView raises it there).
            Dim lv As ListView = Member(Of ListView)(cas.Controls.Find("SubFolio1", True).First(), "lvPostings")
            ' OnMouseDown is protected, so it is called by reflection with a left-button click
            ' count of 2 at 20,20.
            GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lv, New Object() {New MouseEventArgs(MouseButtons.Left, 2, 20, 20, 0)})
            Dim det As Form = fo.ActiveMdiChild
            Assert.Equal("frmFroCasDet", det.Name)
            ' The folio name is first name then last name.
            Assert.Equal("Ann Hughes", Member(Of TextBox)(det, "txtFolioName").Text)

            ' POST: the night's room charge at its rate.
            mAnswers.Enqueue("Yes")
            Click(fo, "btnCasDetPost_Click")
            ' The night's room charge at 100 with code 103.
            Assert.Equal(100D, CDec(Scalar("SELECT PostingAmount FROM CashieringTransLog WHERE AcctCodeID = 103")))
            ' Cleared so the check-out's assert at the end sees only the later messages.
            mMessages.Clear()

            ' "FB" typed into the code box (after the blank entry's space, where Mono leaves the caret) and Tab.
            Invoke(det, "btnCancel_Click", det, EventArgs.Empty)
            Dim acct As ComboBox = Find(Of ComboBox)(det, "cboAcctCode")
            acct.Focus()
            ' The code is appended to the box's current text, not replacing it.
            acct.Text &= "FB"
            Dim txtAmount As Control = Find(Of Control)(det, "txtAmount")
            ' Moving focus to the amount makes the code box validate its text.
            txtAmount.Focus()
            Assert.Empty(mMessages)
            txtAmount.Text = "25.50"
            Invoke(det, "btnSave_Click", det, EventArgs.Empty)
            ' 100.00 room + 25.50 food = 125.50.
            Assert.Equal(125.5D, Balance())

            ' The folio prints with the guest's name and the room charge.
            mDialogs("frmFroEmailFolio") = Sub(f) Invoke(f, "pbOK_Click", f, EventArgs.Empty)
            Click(fo, "btnCasDetPreview_Click")
            sText = LastPrinted("FroCashieringFolio")
            Assert.Contains(vbTab & "Hughes" & vbTab & "Ann" & vbTab & "Hughes, Ann" & vbTab, sText)
            ' The room charge line: code RM, description Room, an empty column, then 100.
            Assert.Contains(vbTab & "RM" & vbTab & "Room" & vbTab & vbTab & "100" & vbTab, sText)

            ' Paid and checked out; the room rack, the reservation screen shown again (checked out) and left again keep it so.
            mDialogs("frmFroChange") = Sub(f) Member(Of Button)(f, "btnOK").PerformClick()
            ' Paying 125.50 brings the balance to 0 before check-out.
            Post(det, 201, 125.5D)
            ' "Yes" answers the question about checking out before the due date.
            mAnswers.Enqueue("Yes")
            mDialogs("frmFroCasDetECO") = Sub(f) f.Close()
            Click(fo, "btnCasDetCheckOut_Click")
            ' Opening the room rack, showing the reservation screen and opening the rack again
            ' must not undo the check-out.
            Open(fo, "ResRoo_Click", "RoomRack")
            Click(fo, "ResRes_Click")
            Assert.Same(res, fo.ActiveMdiChild)
            Assert.EndsWith("OUT", Find(Of TextBox)(res, "txtResStatus").Text)
            Open(fo, "ResRoo_Click", "RoomRack")
            ' The reservation and folio A both end at status 2.
            Assert.Equal({2, 2}, {CInt(Scalar("SELECT ResStatusID FROM Reservation")), CInt(Scalar("SELECT ResStatusID FROM ReservationSubFolio WHERE FolioNumber = 'A'"))})
            ' Departure is arrival + 2, shown as MM/dd/yy; it is the only message since the clear.
            Assert.Equal({"Reservation is not due out until " & dArrival.AddDays(2).ToString("MM/dd/yy") & ". Do you wish to continue?"}, mMessages)
        End Using
    End Sub

    ''' <summary>
    ''' A walk-in to a season-priced room: cashiering's POST posts the night's room charge and its tax, and the guest, paid
    ''' and checked out (the final folio names who), stays out once the front office is closed (its reservation screen,
    ''' loaded before, is saved then).
    ''' </summary>
    <Fact>
    Public Sub PostedPaidAndCheckedOutGuestStaysOutWhenTheFrontOfficeCloses()
        ' The management set-up runs before the front office opens, so the QQ rooms and the season
        ' exist.
        AddQueens()
        Using fo As frmFrontOffice = OpenFrontOffice()
            ' Room 3 is 201, of room type 2 (QQ).
            WalkIn(fo, "Walker", 3, 2)
            Dim sub1 As Control = CashieringOf(fo, "201").Controls.Find("SubFolio1", True).First()
            Invoke(sub1, "Postings_DoubleClick", sub1, EventArgs.Empty)
            mAnswers.Enqueue("Yes")
            ' POST with "Yes" posts the night's room charge and its tax.
            Click(fo, "btnCasDetPost_Click")
            ' RQ 90.00, and TX 9.00 = 10 % of 90.00, in posting order.
            Assert.Equal("RQ|90.00;TX|9.00", String.Join(";", SQLServer.ExecSQLReturnDT("SELECT C.AcctCode, T.PostingAmount FROM CashieringTransLog T JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID ORDER BY T.CashTransLogID").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "|" & CDec(r(1)).ToString("0.00"))))
            mDialogs("frmFroChange") = Sub(f) Member(Of Button)(f, "btnOK").PerformClick()
            ' Paying 99.00 = 90.00 + 9.00 brings the balance to 0.
            Post(fo.ActiveMdiChild, 201, 99D)
            mAnswers.Enqueue("Yes")
            mDialogs("frmFroCasDetECO") = Sub(f) f.Close()
            Click(fo, "btnCasDetCheckOut_Click")
            Assert.Equal(2, CInt(Scalar("SELECT ResStatusID FROM Reservation")))
            ' The final folio names who checked the guest out.
            Assert.Contains("CheckOutBy = System Administrator", LastPrinted("FroCashieringFolio"))
            ' Closing the front office saves the reservation screen loaded before; the status
            ' stays 2.
            Click(fo, "pbClose_B_Click")
            Assert.Equal(2, CInt(Scalar("SELECT ResStatusID FROM Reservation")))
        End Using
    End Sub

    ''' <summary>A season-priced reservation duplicated (a full copy, its nights at 90), then given another room type, whose rate (100) its nights take.</summary>
    <Fact>
    Public Sub SeasonPricedReservationIsDuplicatedAndTakesAnotherRoomTypesRate()
        AddQueens()
        Using fo As frmFrontOffice = OpenFrontOffice()
            Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
            ' Room type 2 (QQ), two nights in the season at 90.
            TypeReservation(res, "Dupe", "Dee", Business.Utility.AccountingTimeStamp().Date.AddDays(3), 2, 2)
            res.pbSave_Click(res, EventArgs.Empty)
            ' "Yes" confirms the duplicate.
            mAnswers.Enqueue("Yes")
            Click(fo, "btnResDupRes_Click")
            Assert.Single(mMessages)
            Dim sNights As String = "SELECT R.ResID, R.RoomTypeID, COUNT(*), SUM(T.RoomRate) FROM Reservation R JOIN ResRateTier T ON T.ResID = R.ResID GROUP BY R.ResID, R.RoomTypeID ORDER BY R.ResID"
            ' Each row reads ResID|room type|nights|sum of rates; both have 2 nights for 180.
            Assert.Equal({"1|2|2|180", "2|2|2|180"}, SQLServer.ExecSQLReturnDT(sNights).Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r(0), r(1), r(2), CDec(r(3)).ToString("0"))))
            Dim cbo As ComboBox = Find(Of ComboBox)(res, "cboRoomType")
            ' The screen now holds the duplicate, which takes room type 1.
            cbo.SelectedValue = 1
            ' "No" answers the question the room type change raises.
            mAnswers.Enqueue("No")
            Invoke(res, "cboRoomType_SelectionChangeCommitted", cbo, EventArgs.Empty)
            ' Only the duplicate changes: type 1 at 100 a night, 2 × 100 = 200.
            Assert.Equal({"1|2|2|180", "2|1|2|200"}, SQLServer.ExecSQLReturnDT(sNights).Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r(0), r(1), r(2), CDec(r(3)).ToString("0"))))
            ' The duplicate's message and the room type question make two.
            Assert.Equal(2, mMessages.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ArrivalsAndInHouseReportsPrintFromTheirViewersToolbar()
        Using fo As frmFrontOffice = OpenFrontOffice()
            WalkIn(fo, "Walk", 1)
            ' Each pair is the entry to open and the report name its printed files carry.
            For Each sReport As String() In {New String() {"Reports", "FroRepArrivals"}, New String() {"Report4", "FroRepInHouse"}}
                Dim rep As Form = Open(fo, "ResRep_Click", sReport(0))
                ' Refresh loads the report before printing.
                Invoke(rep, "pbRefresh_Click", rep, EventArgs.Empty)
                ' The screen hides the viewer's parts ahead of its page view; its toolbar stays on screen.
                Dim tool As ToolStrip = AllControls(rep).OfType(Of ToolStrip)().Single()
                Assert.True(tool.Visible)
                Dim iPrinted As Integer = Printed(sReport(1)).Length
                tool.Items.OfType(Of ToolStripButton)().Single(Function(b) b.Text = "Print").PerformClick()
                Assert.Equal(iPrinted + 1, Printed(sReport(1)).Length)
                ' The walk-in shows as "Walk, Wendy".
                Assert.Contains("Walk, Wendy", LastPrinted(sReport(1)))
            Next
            ' The in-house list takes the guest ledger's total once.
            Assert.Contains("  GuestLedgerTotal = 0" & Environment.NewLine, LastPrinted("FroRepInHouse"))
            Assert.Empty(mMessages)
        End Using
    End Sub

    <Fact>
    Public Sub ExpressCheckOutListsTheGuestsDueOutAndChecksOutThoseTicked()
        Using fo As frmFrontOffice = OpenFrontOffice()
            WalkIn(fo, "Walk", 1)
            ' Two night audits later the guest is due out.
            SQLServer.ExecSQL("UPDATE SystemParam SET AuditDate = DATEADD(day, 2, AuditDate)")
            CashieringOf(fo, "101")
            Dim sRow As String = Nothing
            mDialogs("frmGenSearchECO") = Sub(f)
                                              Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "grdExpressCO")
                                              ' Row 1's visible cells are read before ticking, so
                                              ' the check column still shows False.
                                              sRow = String.Join("|", Enumerable.Range(0, grd.Cols.Count).Where(Function(c) grd.Cols(c).Visible).Select(Function(c) grd.GetDataDisplay(1, c)))
                                              ' Ticking column 0 picks the guest for check-out.
                                              grd(1, 0) = True
                                              ' Enqueued before OK, whose check-out asks a
                                              ' question.
                                              mAnswers.Enqueue("Yes")
                                              Invoke(f, "cmdOK_ECO_Click", f, EventArgs.Empty)
                                              ' The list is closed after the check-out.
                                              Invoke(f, "cmdClose_Click", f, EventArgs.Empty)
                                          End Sub
            Click(fo, "btnCasExpress_Click")
            ' Ticked, room, guest, confirmation number, payment method and an empty comment.
            Assert.Equal("False|101|Wendy Walk|1|Cash|", sRow)
            Assert.Equal(2, CInt(Scalar("SELECT ResStatusID FROM Reservation")))
        End Using
    End Sub

    ''' <summary>EXPRESS's in-room movie list shows the guest due out whose folio holds a card by room, folio and name, and opens that folio.</summary>
    <Fact>
    Public Sub ExpressInRoomMovieListShowsTheCardGuestsRoomFolioAndName()
        Using fo As frmFrontOffice = OpenFrontOffice()
            WalkIn(fo, "Walk", 1)
            SQLServer.ExecSQL("UPDATE SystemParam SET AuditDate = DATEADD(day, 2, AuditDate)")
            ' The card the card screen authorised for folio A (as frmFroRes keeps it: PostCCAuth, then the folio's current card).
            Dim iFolio As Integer = CInt(Scalar("SELECT ResSubFolioID FROM ReservationSubFolio WHERE FolioNumber = 'A'"))
            ' The card authorized for folio A is made its current card with UpdateCurrentCCAuth.
            Business.CreditCard.UpdateCurrentCCAuth(iFolio, 1, Business.CreditCard.PostCCAuth(Business.Utility.AccountingTimeStamp(), 1, "4111111111111111", "1228", iResSubFolioID:=iFolio))
            Dim cas As Form = CashieringOf(fo, "101")
            Dim sItem As String = Nothing
            mDialogs("frmGenSearchECO") = Sub(f)
                                              ' Switching to the in-room movie list fills
                                              ' lstSearch with guests holding a card.
                                              Find(Of RadioButton)(f, "radInRoomMovie").Checked = True
                                              Dim lst As ListBox = Find(Of ListBox)(f, "lstSearch")
                                              sItem = lst.GetItemText(lst.Items(0))
                                              ' Double-clicking the entry opens that folio's
                                              ' detail.
                                              Invoke(f, "lstSearch_DoubleClick", lst, EventArgs.Empty)
                                          End Sub
            Click(fo, "btnCasExpress_Click")
            ' The entry reads room, folio, then guest name.
            Assert.Equal("101 - A - Wendy Walk", sItem)
            Assert.Equal("frmFroCasDet", fo.ActiveMdiChild.Name)
            Assert.Equal("Wendy Walk", Member(Of TextBox)(fo.ActiveMdiChild, "txtFolioName").Text)
        End Using
    End Sub

    ''' <summary>The airport schedule keeps a pick-up whose flight time is left empty.</summary>
    <Fact>
    Public Sub AirportPickUpWithoutATimeIsSaved()
        Using fo As frmFrontOffice = OpenFrontOffice()
            Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
            TypeReservation(res, "Diaz", "Ana", Business.Utility.AccountingTimeStamp().Date.AddDays(2), 2)
            res.pbSave_Click(res, EventArgs.Empty)
            ' Save closes the dialog; when it does not, the dialog is closed here.
            mDialogs("frmFroResAirport") = Sub(f)
                                               ' Only the airport is typed; the flight time stays
                                               ' empty.
                                               Member(Of TextBox)(f, "txtAirport_pu").Text = "MIA"
                                               Invoke(f, "pbSave_Click", f, EventArgs.Empty)
                                               ' Save closes the dialog; when it does not, it is
                                               ' closed here.
                                               If f.Visible Then f.Close()
                                           End Sub
            Invoke(res, "pbAirport_Click", res, EventArgs.Empty)
            Assert.Empty(mMessages)
            ' The pick-up is kept with a NULL flight time.
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM AirportSchedule WHERE Airport = 'MIA' AND FlightTime IS NULL")))
        End Using
    End Sub

    ''' <summary>Apply refuses, with a message, a weekend override that is no amount.</summary>
    <Fact>
    Public Sub OverrideThatIsNoAmountIsRefusedOnApply()
        ' The dialog is never shown; the timer still answers the message box, since the box's own
        ' loop runs ticks.
        Using d As New frmFroResMulti
            d.Mode = frmFroResMulti.FormMode.RateDetail
            ' "abc" is no amount for the weekend override.
            Find(Of TextBox)(d, "txtOverrideWE").Text = "abc"
            Invoke(d, "btnApply_Click", d, EventArgs.Empty)
            Assert.Equal({"Please re-enter!"}, mMessages)
        End Using
    End Sub

    ''' <summary>A new source's profile opens from the reservation screen with no totals of its own yet.</summary>
    <Fact>
    Public Sub NewSourcesProfileOpensFromTheReservation()
        ' A source inserted directly with ID 1, which the combo then picks.
        SQLServer.ExecSQL("INSERT INTO SalesSourceCode (SourceCodeID, SourceCode, CompanyName) VALUES (1, 'ACME', 'Acme Corp')")
        Using fo As frmFrontOffice = OpenFrontOffice()
            Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
            Find(Of ComboBox)(res, "cboSource").SelectedValue = 1
            Dim sCompany As String = Nothing
            ' The profile dialog is a frmFroResMulti; its action reads the company and closes it.
            mDialogs("frmFroResMulti") = Sub(d)
                                             sCompany = Find(Of TextBox)(d, "txtCompany").Text
                                             d.Close()
                                         End Sub
            ' The source button opens the profile for the picked source.
            Invoke(res, "btnSource_Click", res, EventArgs.Empty)
            Assert.Empty(mMessages)
            ' The profile shows the source's company name.
            Assert.Equal("Acme Corp", sCompany)
        End Using
    End Sub

End Class
