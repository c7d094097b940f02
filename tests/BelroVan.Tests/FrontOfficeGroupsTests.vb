' Drives the front office's group, supervisor and report screens through their own handlers, the
' way a user's clicks and typing reach them, each test against a fresh copy of a small hotel's
' database. The constructor builds that database in a private temp folder, prepares the program as
' its start-up does and signs in employee 1. It then starts a timer whose ticks answer every
' dialog, print dialog and message box the screens open, recording each message's text in
' mMessages. Before a click that opens something, a test queues button answers in mAnswers and
' per-form actions in mDialogs. The asserts then read grids, printed report files and SQL tables,
' and Dispose undoes the environment for the next test.
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Windows.Forms
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The front office's groups, supervisor, reports and other entries, opened from its home form as the main window
''' opens it for ADMIN on a new database after the program's start-up steps; message boxes are answered and kept.
''' </summary>
<Collection("Database")>
Public Class FrontOfficeGroupsTests
    Implements IDisposable

    ''' <summary>
    ''' The test instance's own temp folder, which holds the database file; xUnit builds a new
    ''' instance for each test, so no two tests share a folder, and Dispose deletes it with
    ''' everything in it.
    ''' </summary>
    Private ReadOnly mFolder As String
    ''' <summary>
    ''' Texts of the message boxes answered, in the order they appeared; asserts compare whole
    ''' sequences, so a test clears it after set-up steps whose messages it does not check.
    ''' </summary>
    Private ReadOnly mMessages As New List(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks through the UI thread's message loop, and a modal dialog runs
    ''' its own loop, so ticks keep arriving while a handler invoked below is blocked on a dialog;
    ''' that is how AnswerMessageBoxes reaches it.
    ''' </summary>
    Private ReadOnly mTimer As New Timer With {.Interval = 100}
    ''' <summary>What is typed into a dialog the screen opens (by its class name) before it is answered.</summary>
    ''' <summary>The button (by its text) that answers each next message box; the first button where none is queued.</summary>
    Private ReadOnly mAnswers As New Queue(Of String)
    ''' <summary>
    ''' Actions for forms, keyed by their class name; each is used for one opening and then removed,
    ''' so a test registers it again before every click that opens that form, and one left unused
    ''' would act on a later form of that name.
    ''' </summary>
    Private ReadOnly mDialogs As New Dictionary(Of String, Action(Of Form))

    ''' <summary>
    ''' The order matters: the folder and variable come first, then the program's set-up, then the
    ''' database copy before SQLServer.Init, then the dates and sign-in, and the timer last so
    ''' set-up messages never reach mMessages.
    ''' </summary>
    Public Sub New()
        ' The "N" format gives the Guid's hex digits without dashes, so each instance gets a new
        ' folder name.
        mFolder = Path.Combine(Path.GetTempPath(), "bvfog" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        ' Cleared again in Dispose, so the variable never outlives the folder it points into.
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        ' SetUpDi is private and Shared on modMain, so it is reached by reflection; Nothing is
        ' passed both as the target, since it is static, and as its argument list, since it takes
        ' none.
        GetType(frmFrontOffice).Assembly.GetType("BelroVan.modMain").GetMethod("SetUpDi", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
        ' A small hotel set up on the program's screens (HotelSetup.SmallHotel): KING, rooms 101 and 102, RACK, GRP, WEB, VAC.
        HotelSetup.CopyTo(Path.Combine(mFolder, "BelroVan.db"), "GRP")
        ' Runs only after the database file has been copied into place; Dispose pairs it with
        ' SQLServer.Dispose.
        SQLServer.Init(0, "")
        ' As Main does first: the controls read the database when they are built.
        BelroVan.Controls.DesignTimeWorkaround.shouldExitConstructor = False
        VM_Date.VM_InitDates()
        ' frmMain is built only to call its private SignIn with employee 1 and is disposed
        ' straight away; the signed-in state it leaves is what OpenFrontOffice and later asserts
        ' read from VM_EmpLogIn.
        Using frm As New frmMain
            frm.GetType().GetMethod("SignIn", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {1})
        End Using
        ' Started after sign-in, so only what the screens open during a test is answered and
        ' recorded.
        AddHandler mTimer.Tick, AddressOf AnswerMessageBoxes
        mTimer.Start()
    End Sub

    ''' <summary>
    ''' Undoes the constructor in reverse: the timer stops first so no tick acts on forms being
    ''' disposed, the constructor flag goes back, every open form is disposed, the database is ended
    ''' before its folder is deleted, and the variable is cleared.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Stop()
        BelroVan.Controls.DesignTimeWorkaround.shouldExitConstructor = True
        ' ToList takes a snapshot, since disposing a form removes it from Application.OpenForms
        ' and enumerating a changing collection would throw.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

    ''' <summary>Answers what a screen opens: a dialog with its queued action, a print dialog with Print, a message box
    ''' with the next queued answer (else its first button), its text kept.</summary>
    Private Sub AnswerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        ' A snapshot again: a click or a posted action may close forms and change
        ' Application.OpenForms while the loop runs.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' Queued dialog actions are checked first; a form that is open but not yet visible is
            ' left for a later tick with its action still queued.
            If mDialogs.ContainsKey(f.GetType().Name) AndAlso f.Visible Then
                Dim a As Action(Of Form) = mDialogs(f.GetType().Name)
                ' Removed before running, so the action answers this opening only; the same form
                ' opened again falls through to the branches below.
                mDialogs.Remove(f.GetType().Name)
                ' BeginInvoke posts the action to the form's message queue instead of running it
                ' inside the tick, so the tick finishes before the action clicks OK or closes the
                ' dialog. For example, NewGroup's action fills the room allocation dialog and
                ' presses cmdOK, which lets btnRoomAll_Click return.
                f.BeginInvoke(a, f)
                Continue For
            End If
            ' Print dialogs are found by a type name containing "DialogForm"; the first button
            ' reading Print or OK, ampersand removed, is clicked, and ?. does nothing when there
            ' is none.
            If f.GetType().FullName.Contains("DialogForm") AndAlso f.Visible Then
                AllControls(f).OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Print" OrElse b.Text.Replace("&", "") = "OK")?.PerformClick()
                Continue For
            End If
            ' Any other form, such as the front office or its child screens, is left alone.
            If Not f.GetType().FullName.Contains("MessageBox") Then Continue For
            ' The box's text is read from its private msgbox_text field; it is recorded before the
            ' box is answered, so a box with no buttons is recorded too.
            mMessages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
            ' With nothing queued, the first button is clicked by the fallback below. For example,
            ' with "Yes" queued and a box showing Yes and No, Yes is clicked and the queue is one
            ' shorter.
            Dim sAnswer As String = If(mAnswers.Count > 0, mAnswers.Dequeue(), "")
            Dim buttons = f.Controls.OfType(Of Button)().ToList()
            If buttons.Count > 0 Then
                ' The ampersand is stripped because mnemonic markers appear in button texts, such
                ' as "&Yes"; when no button matches the answer, the first button in the box's
                ' Controls order is taken.
                Dim btn As Button = If(buttons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = sAnswer), buttons.First())
                btn.PerformClick()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Depth-first and lazy: each child, then that child's own descendants. This reaches buttons
    ''' nested in panels and toolstrips that Controls on the form itself does not list.
    ''' </summary>
    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    ''' <summary>
    ''' Calls an instance method, public or not, by its name. GetMethod throws
    ''' AmbiguousMatchException when overloads share the name, and an exception from the method
    ''' arrives wrapped in TargetInvocationException.
    ''' </summary>
    Private Shared Sub Invoke(ByVal frm As Object, ByVal sMember As String, ByVal ParamArray oArgs() As Object)
        frm.GetType().GetMethod(sMember, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(frm, oArgs)
    End Sub

    ''' <summary>
    ''' Searches every nested level for the name; First throws when no control has it and CType
    ''' throws when the control is of another type, so a renamed control fails the test at once.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal frm As Form, ByVal sName As String) As T
        Return CType(frm.Controls.Find(sName, True).First(), T)
    End Function

    ''' <summary>
    ''' lblUser gets the signed-in login before Show, so the label already holds it when the form
    ''' loads, as it would when opened from the main window.
    ''' </summary>
    Private Shared Function OpenFrontOffice() As frmFrontOffice
        Dim fo As New frmFrontOffice
        Find(Of Label)(fo, "lblUser").Text = VM_EmpLogIn.EmpLogIn
        fo.Show()
        Return fo
    End Function

    ''' <summary>Text typed into a box and the box left, as the Tab key leaves it.</summary>
    Private Shared Sub TypeInto(ByVal frm As Form, ByVal sName As String, ByVal sText As String)
        ' Setting Text alone raises none of the leaving events, so the text box's handlers for
        ' them would not run.
        Dim ctl As Control = Find(Of Control)(frm, sName)
        ctl.Text = sText
        ' The protected raisers are called in the order Tab produces them; Validating gets
        ' CancelEventArgs, and its Cancel is never read, so a validator that refuses does not keep
        ' focus or stop Validated.
        For Each sEvent In {"OnLeave", "OnValidating", "OnValidated"}
            Dim oArgs As EventArgs = If(sEvent = "OnValidating", New System.ComponentModel.CancelEventArgs(), EventArgs.Empty)
            GetType(Control).GetMethod(sEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {oArgs})
        Next
    End Sub

    ''' <summary>An item picked in a drop-down list, as a click on it commits it.</summary>
    Private Shared Sub Choose(ByVal frm As Form, ByVal sName As String, ByVal iIndex As Integer)
        Dim cbo As ComboBox = Find(Of ComboBox)(frm, sName)
        ' Setting SelectedIndex raises SelectedIndexChanged, but SelectionChangeCommitted comes
        ' only from a user's pick, so it is raised by hand below.
        cbo.SelectedIndex = iIndex
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(cbo, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>Its tab's button, then the entry as its menu button opens it.</summary>
    Private Shared Sub OpenEntry(ByVal fo As frmFrontOffice, ByVal sTab As String, ByVal sEntry As String)
        ' A Nothing tab skips the tab button for entries that are reached without it; the entry
        ' name is parsed into the nested modMain.FrontOffice enum, and Enum.Parse throws
        ' ArgumentException for a name it lacks.
        If sTab IsNot Nothing Then Invoke(fo, sTab, fo, EventArgs.Empty)
        Invoke(fo, "ScreenSettings", [Enum].Parse(GetType(frmFrontOffice).Assembly.GetType("BelroVan.modMain+FrontOffice"), sEntry))
        ' Lets the messages the new screen queued be handled, timer ticks included, before the
        ' test reads the screen.
        Application.DoEvents()
    End Sub

    ''' <summary>The rows of a grid, each as its cells joined with ";".</summary>
    Private Shared Function Rows(ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid) As List(Of String)
        ' Fixed rows are included, so tests skip them by count; Convert.ToString turns an empty
        ' cell into "", which leaves adjacent semicolons, as in ";;KING;ALLOCATION;2;2".
        Return Enumerable.Range(0, grd.Rows.Count).Select(Function(r) String.Join(";", Enumerable.Range(0, grd.Cols.Count).Select(Function(c) Convert.ToString(grd(r, c))))).ToList()
    End Function

    ''' <summary>A new group from the group tab's Add button, as a user types it: Choir, Concert, two nights from dArrival,
    ''' its contact, its codes, and a block of two KING rooms a night (100 a weekday, 120 a weekend night) from the room
    ''' allocation dialog. Not saved.</summary>
    Private Function NewGroup(ByVal fo As frmFrontOffice, ByVal dArrival As Date) As frmFroGro
        ' The group tab's button first, then its Add; the new group screen is then the active MDI
        ' child.
        Invoke(fo, "ResGro_Click", fo, EventArgs.Empty)
        Invoke(fo, "btnGroupAdd_Click", fo, EventArgs.Empty)
        Dim gro As frmFroGro = CType(fo.ActiveMdiChild, frmFroGro)
        TypeInto(gro, "txtGroupName", "Choir")
        TypeInto(gro, "txtEventName", "Concert")
        TypeInto(gro, "txtDeparture", dArrival.AddDays(2).ToShortDateString())
        ' Arrival is typed after departure, so the value left in it is dArrival whatever
        ' departure's check did to the box.
        TypeInto(gro, "txtArrival", dArrival.ToShortDateString())
        TypeInto(gro, "txtContactLName", "Holm")
        TypeInto(gro, "txtContactFName", "Kari")
        Choose(gro, "cboGuaranteeType", 0)
        ' Index 2 of the drop list; TwoNightReservationJoinsAGroupThatDropsOnItsArrival chooses
        ' index 0, the default, instead.
        Choose(gro, "cboAllocDropCode", 2)
        For Each n In {"cboMarket", "cboReferral", "cboReason", "cboDiscount"}
            ' SelectedValue 1 is set directly, so no commit handler runs for these lookups.
            Find(Of ComboBox)(gro, n).SelectedValue = 1
        Next
        ' The action is registered before the button that opens the dialog, because that call does
        ' not return until the dialog is answered on a timer tick. Two KING rooms at 100 a weekday
        ' and 120 a weekend give the block that the first test reads back per night.
        mDialogs("frmFroGroRoomAll") = Sub(d)
                                           CType(d.Controls.Find("cmbRoomType", True)(0), ComboBox).SelectedValue = 1
                                           d.Controls.Find("txtNumRooms", True)(0).Text = "2"
                                           d.Controls.Find("txtRateWkDay", True)(0).Text = "100"
                                           d.Controls.Find("txtRateWkEnd", True)(0).Text = "120"
                                           CType(d.Controls.Find("cmdOK", True)(0), Button).PerformClick()
                                       End Sub
        Invoke(gro, "btnRoomAll_Click", gro, EventArgs.Empty)
        Return gro
    End Function

    ''' <summary>A new reservation for the guest sLast over the group's two nights, joined to the group by its Group
    ''' button (the group picked in the search, Yes to join it), then saved.</summary>
    Private Sub NewGroupReservation(ByVal fo As frmFrontOffice, ByVal sLast As String, ByVal dArrival As Date)
        ' The lookups are set after the guest's name and dates are typed; the search action and
        ' the "Yes" are queued before the Group button, since that call blocks on the search
        ' dialog and then on the box asking to associate with the group.
        Dim res As frmFroRes = NewReservation(fo, sLast, dArrival)
        For Each n In {"cboRoomType", "cboDCodeWk", "cboRateType", "cboMarket", "cboReferral", "cboReason"}
            Find(Of ComboBox)(res, n).SelectedValue = 1
        Next
        mDialogs("GenSearch") = Sub(d) d.AcceptButton.PerformClick()
        mAnswers.Enqueue("Yes")
        Invoke(res, "btnGroupAdd_Click", res, EventArgs.Empty)
        ' pbSave_Click is public on frmFroRes, so it is called directly rather than by reflection.
        res.pbSave_Click(res, EventArgs.Empty)
    End Sub

    ''' <summary>The front office's NEW reservation for the guest sLast over two nights from dArrival, as typed.</summary>
    Private Shared Function NewReservation(ByVal fo As frmFrontOffice, ByVal sLast As String, ByVal dArrival As Date) As frmFroRes
        ' The reservation tab's button, then its NEW; the name and dates are set through Text, so
        ' no leave or validating handler runs for them.
        Invoke(fo, "ResRes_Click", fo, EventArgs.Empty)
        Invoke(fo, "btnRes_Click", fo, EventArgs.Empty)
        Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
        Find(Of TextBox)(res, "txtFName").Text = "Ann"
        Find(Of TextBox)(res, "txtLName").Text = sLast
        Find(Of TextBox)(res, "txtArrival").Text = dArrival.ToShortDateString()
        Find(Of TextBox)(res, "txtDeparture").Text = dArrival.AddDays(2).ToShortDateString()
        Return res
    End Function

    ''' <summary>The group tab's search: the name's start typed, the first group found double-clicked.</summary>
    Private Shared Function SearchGroup(ByVal fo As frmFrontOffice, ByVal sName As String) As frmFroGro
        ' The search screen lists groups whose names start with the typed text, so "Cho" finds
        ' Choir; double-clicking cell (0, 0) opens the first one, and the cast throws if the
        ' active child is not then a group screen.
        Invoke(fo, "ResGro_Click", fo, EventArgs.Empty)
        Invoke(fo, "btnGroSea_Click", fo, EventArgs.Empty)
        Dim sea As Form = fo.ActiveMdiChild
        Find(Of TextBox)(sea, "txtSearch").Text = sName
        Invoke(sea, "btnSearch_Click", sea, EventArgs.Empty)
        Invoke(sea, "grdSearch_CellDoubleClick", sea, New DataGridViewCellEventArgs(0, 0))
        Return CType(fo.ActiveMdiChild, frmFroGro)
    End Function

    ''' <summary>The text the Crystal stand-in printed last for the report sReport, Nothing when none.</summary>
    Private Shared Function Printed(ByVal sReport As String) As String
        ' The folder lies under the temp path, outside mFolder, and Dispose leaves it, so files
        ' from earlier tests may be there; the newest matching file by last write time is read.
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "printer")
        If Not Directory.Exists(sDir) Then Return Nothing
        ' Files are matched by ending in "-" plus the report name, at any depth, so
        ' "ResGroHotList" matches a name such as "x-ResGroHotList.txt".
        Dim f = New DirectoryInfo(sDir).GetFiles("*-" & sReport & ".txt", SearchOption.AllDirectories).OrderBy(Function(x) x.LastWriteTimeUtc).LastOrDefault()
        Return If(f Is Nothing, Nothing, File.ReadAllText(f.FullName))
    End Function

    ''' <summary>
    ''' A blank group is refused, then the departure check, a group missing its contact, and finally
    ''' a full save with its folio and nightly block.
    ''' </summary>
    <Fact>
    Public Sub NewGroupIsCheckedThenSavedWithItsBlock()
        ' Three days after the accounting day, so the block's nights lie ahead of it.
        Dim dArr As Date = Business.Utility.AccountingTimeStamp().Date.AddDays(3)
        Using fo As frmFrontOffice = OpenFrontOffice()
            Invoke(fo, "ResGro_Click", fo, EventArgs.Empty)
            Invoke(fo, "btnGroupAdd_Click", fo, EventArgs.Empty)
            Dim gro As frmFroGro = CType(fo.ActiveMdiChild, frmFroGro)
            ' With nothing filled in, only the first missing field is reported.
            Invoke(gro, "pbSave_Click", gro, EventArgs.Empty)
            Assert.Equal({"Please select the Market Segment"}, mMessages)
            ' A departure typed before the arrival moves the arrival to the night before it.
            TypeInto(gro, "txtArrival", dArr.ToShortDateString())
            TypeInto(gro, "txtDeparture", dArr.AddDays(-1).ToShortDateString())
            ' Worked: arrival typed as the 10th and departure as the 9th leaves arrival on the
            ' 8th, two days before the original arrival.
            Assert.Equal(dArr.AddDays(-2).ToShortDateString(), Find(Of TextBox)(gro, "txtArrival").Text)

            mMessages.Clear()
            gro = NewGroup(fo, dArr)
            ' The contact's last name is emptied through TypeInto, so its leave handlers run with
            ' a blank value.
            TypeInto(gro, "txtContactLName", "")
            Invoke(gro, "pbSave_Click", gro, EventArgs.Empty)
            ' A name that no group has yet starts a new group.
            Assert.Equal({"No match was found. New Group will be created...", "Please enter Contact Last Name"}, mMessages)
            ' Nothing was written while the contact was missing.
            Assert.Equal(0, CInt(SQLServer.ExecSQLReturnDT("SELECT COUNT(*) FROM GroupAllocation").Rows(0)(0)))

            mMessages.Clear()
            TypeInto(gro, "txtContactLName", "Holm")
            Invoke(gro, "pbSave_Click", gro, EventArgs.Empty)
            Assert.Empty(mMessages)
            ' A saved group shows status HLD.
            Assert.Equal("HLD", Find(Of TextBox)(gro, "txtGroupStatus").Text)
        End Using
        ' The joins tie the group to its contact's history row and its subfolio, whose letter is
        ' A.
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT A.GroupName, A.EventName, G.LastName, F.FolioNumber FROM GroupAllocation A JOIN GuestHistory G ON G.GuestHistoryID = A.GuestHistoryID JOIN GroupSubFolio F ON F.GroupID = A.GroupAllocationID")
        Assert.Equal({"Choir", "Concert", "Holm", "A"}, dt.Rows(0).ItemArray.Select(Function(o) CStr(o)))
        ' The block: two rooms each night at the weekday or weekend rate of the night.
        dt = SQLServer.ExecSQLReturnDT("SELECT DateReserved, NumberRoomsAllocated, RoomRate FROM GroupAllocationDetail ORDER BY DateReserved")
        ' Each night is formatted as date, rooms and rate joined by "|". For an arrival on a
        ' Friday, if IsWeekEnd is true for Saturday, the rows read Friday|2|100 and
        ' Saturday|2|120.
        Assert.Equal(Enumerable.Range(0, 2).Select(Function(i) dArr.AddDays(i).ToShortDateString() & "|2|" & If(Business.Cashiering.IsWeekEnd(dArr.AddDays(i)), 120, 100)),
                     dt.Rows.Cast(Of DataRow).Select(Function(r) CDate(r(0)).ToShortDateString() & "|" & CInt(r(1)) & "|" & CDec(r(2)).ToString("0")))
    End Sub

    ''' <summary>
    ''' The country chosen on the group screen is saved on the contact's history row.
    ''' </summary>
    <Fact>
    Public Sub NewGroupIsSavedWithTheCountryPicked()
        Dim iCountry As Integer
        Using fo As frmFrontOffice = OpenFrontOffice()
            Dim gro As frmFroGro = NewGroup(fo, Business.Utility.AccountingTimeStamp().Date.AddDays(3))
            Dim cbo As ComboBox = Find(Of ComboBox)(gro, "cboCountry")
            ' The last item is chosen and its value kept, so the assert compares against whatever
            ' ID that item carries.
            cbo.SelectedIndex = cbo.Items.Count - 1
            iCountry = CInt(cbo.SelectedValue)
            Invoke(gro, "pbSave_Click", gro, EventArgs.Empty)
        End Using
        ' Holm is the contact NewGroup types, so this row belongs to the group's contact.
        Assert.Equal(CStr(iCountry), Convert.ToString(SQLServer.ExecSQLReturnDT("SELECT CountryID FROM GuestHistory WHERE LastName = 'Holm'").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub GroupReservationsFillItsRoomingListPickUpsAndHotList()
        Dim dArr As Date = Business.Utility.AccountingTimeStamp().Date.AddDays(3)
        Using fo As frmFrontOffice = OpenFrontOffice()
            ' One "No match" from the new group and one association question for each of the two
            ' reservations.
            Dim gro As frmFroGro = NewGroup(fo, dArr)
            Invoke(gro, "pbSave_Click", gro, EventArgs.Empty)
            NewGroupReservation(fo, "Lee", dArr)
            NewGroupReservation(fo, "Berg", dArr)
            Assert.Equal({"No match was found. New Group will be created...", "Do you want to associate this reservation to CHOIR?", "Do you want to associate this reservation to CHOIR?"}, mMessages)
            mMessages.Clear()

            gro = SearchGroup(fo, "Cho")
            Assert.Equal("Choir", Find(Of TextBox)(gro, "txtGroupName").Text)
            ' Column 8 of the rooming list holds the guest's last name; row 0 is its header.
            Invoke(fo, "picGroRoom_Click", fo, EventArgs.Empty)
            Dim lst = Rows(Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(fo.ActiveMdiChild, "grdRoomList"))
            Assert.Equal({"Lee", "Berg"}, lst.Skip(1).Select(Function(r) r.Split(";"c)(8)))

            ' The pick-ups (as the group screen's Show Pick-ups button opens them): each night two rooms allocated,
            ' two picked up, none left.
            OpenEntry(fo, Nothing, "GroupPickUps")
            lst = Rows(Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(fo.ActiveMdiChild, "grdRoomList"))
            ' Two fixed rows come first; the two columns after the row's label are the group's two
            ' nights, each allocated 2 with 2 picked up, which leaves 0.
            Assert.Equal({";;KING;ALLOCATION;2;2", ";;;PICKUP;2;2", ";;;REMAINING;0;0"}, lst.Skip(2).Take(3))

            ' The hot list checks its dates, lists the group with its two rooms picked up, and prints it.
            Invoke(fo, "btnGroHot_Click", fo, EventArgs.Empty)
            Dim hot As Form = fo.ActiveMdiChild
            ' A To date the day before the arrival is refused; five days after it is accepted.
            Find(Of TextBox)(hot, "txtTo").Text = dArr.AddDays(-1).ToShortDateString()
            Invoke(hot, "btnRefresh_Click", hot, EventArgs.Empty)
            Assert.Equal({"Please enter valid dates."}, mMessages)
            Find(Of TextBox)(hot, "txtTo").Text = dArr.AddDays(5).ToShortDateString()
            Invoke(hot, "btnRefresh_Click", hot, EventArgs.Empty)
            Dim dtHot As DataTable = CType(Find(Of DataGridView)(hot, "grdMain").DataSource, DataTable)
            Assert.Equal({"Choir", "HLD", "2"}, {CStr(dtHot.Rows(0)("GROUP NAME")), CStr(dtHot.Rows(0)("STATUS")), CStr(dtHot.Rows(0)("PICKED UP"))})
            Invoke(hot, "btnPrint_Click", hot, EventArgs.Empty)
            ' The printed hot list's line for the group begins with 1 and then its name.
            Assert.Contains("1" & vbTab & "Choir" & vbTab, Printed("ResGroHotList"))

            ' The proforma of the held group prints its block's nights and rates.
            Invoke(fo, "picGroup_Click", fo, EventArgs.Empty)
            Invoke(fo, "btnGroupProforma_Click", fo, EventArgs.Empty)
            Dim sProforma As String = Printed("FroProformaInvoice")
            Assert.Contains("Choir" & vbTab & "Concert", sProforma)
            Assert.Contains(dArr.ToString() & vbTab & "KING" & vbTab, sProforma)
            ' mMessages still holds only the date message from the hot list, so the proforma
            ' raised none.
            Assert.Single(mMessages)

            ' The group's account: its folio A, nothing posted yet.
            Invoke(fo, "picGroupAcct_Click", fo, EventArgs.Empty)
            Dim acc As Form = fo.ActiveMdiChild
            Dim folio As Control = Find(Of Control)(acc, "ResSubFolio1")
            ' Nothing posted leaves the balance at zero, formatted as currency in the current
            ' culture.
            Assert.Equal({"FOLIO A", "BALANCE " & 0D.ToString("C")}, folio.Controls.OfType(Of Label)().Select(Function(l) l.Text))
        End Using
    End Sub

    <Fact>
    Public Sub GroupDepositIsPostedOnTheGroupFolio()
        ' An accounting code named Cash is inserted, and it is the only pay type the deposit
        ' dialog then lists.
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, AcctPostingTypeID, PaymentMethodID, IsDebit, GuestLedger, Active) VALUES (10, '900', 'Cash', 2, 12, 12, 0, 1, 1)")
        Using fo As frmFrontOffice = OpenFrontOffice()
            Dim gro As frmFroGro = NewGroup(fo, Business.Utility.AccountingTimeStamp().Date.AddDays(3))
            Invoke(gro, "pbSave_Click", gro, EventArgs.Empty)
            Dim sList As String = Nothing
            ' sList is written inside the action and read once the deposit click returns, after
            ' the dialog has closed.
            mDialogs("frmFroResCheckIn") = Sub(d)
                                               ' The dialog's controls have no names: they are reached by their fields.
                                               Dim ctl = Function(n As String) CType(d.GetType().GetProperty(n, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(d), Control)
                                               Dim cbo As ComboBox = CType(ctl("cboPayType"), ComboBox)
                                               sList = String.Join(",", cbo.Items.Cast(Of Object)().Select(Function(o) cbo.GetItemText(o)))
                                               cbo.SelectedIndex = 0
                                               ctl("txtAmount").Text = "50"
                                               CType(ctl("cmdOK"), Button).PerformClick()
                                           End Sub
            Invoke(fo, "btnGroupDeposit_Click", fo, EventArgs.Empty)
            Assert.Equal("Cash", sList)
            Invoke(fo, "picGroupAcct_Click", fo, EventArgs.Empty)
            Dim folio As Control = Find(Of Control)(fo.ActiveMdiChild, "ResSubFolio1")
            ' A deposit of 50 leaves the group's folio at -50.
            Assert.Equal({"FOLIO A", "BALANCE " & (-50D).ToString("C")}, folio.Controls.OfType(Of Label)().Select(Function(l) l.Text))
        End Using
    End Sub

    <Fact>
    Public Sub TwoNightReservationJoinsAGroupThatDropsOnItsArrival()
        Dim dArr As Date = Business.Utility.AccountingTimeStamp().Date.AddDays(3)
        Using fo As frmFrontOffice = OpenFrontOffice()
            Dim gro As frmFroGro = NewGroup(fo, dArr)
            ' The default drop setting: Days before Arrival, no days.
            Choose(gro, "cboAllocDropCode", 0)
            Invoke(gro, "pbSave_Click", gro, EventArgs.Empty)
            NewGroupReservation(fo, "Lee", dArr)
            ' Not dropped yet: the pick-ups read REMAINING and colour no night's count red.
            OpenEntry(fo, Nothing, "GroupPickUps")
            Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(fo.ActiveMdiChild, "grdRoomList")
            ' One guest picked up from two rooms allocated leaves 1 each night; the row is fifth,
            ' counting the fixed rows.
            Assert.Equal(";;;REMAINING;1;1", Rows(grd)(4))
            ' Columns 4 and 5 are the two nights; ?. gives Nothing when a cell has no style of its
            ' own, which also passes.
            Assert.All({4, 5}, Sub(c) Assert.NotEqual("Dropped", grd.GetCellStyle(4, c)?.Name))
        End Using
        ' The group drops on its arrival; the reservation is in it.
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT A.AllocationDropDate FROM Reservation R JOIN GroupAllocation A ON A.GroupAllocationID = R.GroupID")
        Assert.Equal(dArr, CDate(dt.Rows.Cast(Of DataRow).Single()(0)))
    End Sub

    <Fact>
    Public Sub GuestsOfABlockOfEveryRoomOfItsTypeAreBookedAndJoined()
        Dim dArr As Date = Business.Utility.AccountingTimeStamp().Date.AddDays(3)
        ' KING's rate on the nights (management's season and rates screens), which a reservation asks for.
        Dim mgmt As frmManagement = HotelSetup.OpenModule(Of frmManagement)()
        HotelSetup.AddSeason(mgmt, dArr, dArr.AddDays(2), "Season")
        HotelSetup.SetRoomRates(mgmt, "Season", "KING", "100", "100")
        mgmt.Close()
        Using fo As frmFrontOffice = OpenFrontOffice()
            ' The block holds both KING rooms, every one the small hotel has.
            Invoke(NewGroup(fo, dArr), "pbSave_Click", fo.ActiveMdiChild, EventArgs.Empty)
            mMessages.Clear()
            ' Vance and Ward take both KING rooms; Xu stops after the availability check, before
            ' anything is saved.
            For Each sLast In {"Vance", "Ward", "Xu"}
                Dim res As frmFroRes = NewReservation(fo, sLast, dArr)
                ' The room type picked from its list checks the nights' availability.
                Dim cbo As ComboBox = Find(Of ComboBox)(res, "cboRoomType")
                cbo.SelectedValue = 1
                Invoke(res, "cboRoomType_SelectionChangeCommitted", cbo, EventArgs.Empty)
                If sLast = "Xu" Then Exit For
                For Each n In {"cboDCodeWk", "cboRateType", "cboMarket", "cboReferral", "cboReason"}
                    Find(Of ComboBox)(res, n).SelectedValue = 1
                Next
                ' The first save writes the reservation; the second, after joining, saves it with
                ' the group.
                res.pbSave_Click(res, EventArgs.Empty)
                ' Saved, then joined to the group by its Group button.
                mDialogs("GenSearch") = Sub(d) d.AcceptButton.PerformClick()
                mAnswers.Enqueue("Yes")
                Invoke(res, "btnGroupAdd_Click", res, EventArgs.Empty)
                res.pbSave_Click(res, EventArgs.Empty)
            Next
            ' A third guest finds the type sold out.
            Assert.Equal({"Do you want to associate this reservation to CHOIR?", "Do you want to associate this reservation to CHOIR?", "Room Type Oversold for this period!"}, mMessages)
            SearchGroup(fo, "Cho")
            OpenEntry(fo, Nothing, "GroupPickUps")
            ' Two allocated and both picked up; the PICKUP row is fourth, counting the fixed rows.
            Assert.Equal(";;;PICKUP;2;2", Rows(Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(fo.ActiveMdiChild, "grdRoomList"))(3))
        End Using
    End Sub

    <Fact>
    Public Sub GuestRequestIsSavedAndShownAgain()
        Dim dArr As Date = Business.Utility.AccountingTimeStamp().Date.AddDays(3)
        Using fo As frmFrontOffice = OpenFrontOffice()
            Invoke(NewGroup(fo, dArr), "pbSave_Click", fo.ActiveMdiChild, EventArgs.Empty)
            NewGroupReservation(fo, "Lee", dArr)
            Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
            ' The reservation's Requests button: New, the request typed on the first day offered, Save.
            mDialogs("frmFroResMulti") = Sub(d)
                                             Try
                                                 Invoke(d, "btnNewReq_Click", Find(Of Button)(d, "btnNewSpRsRq"), EventArgs.Empty)
                                                 Find(Of TextBox)(d, "txtSpRsRq").Text = "Extra pillows"
                                                 Invoke(d, "cmdSave_Click", d, EventArgs.Empty)
                                             Catch ex As Exception
                                                 mMessages.Add(ex.ToString())
                                             End Try
                                             d.Close()
                                         End Sub
            Invoke(res, "btnNewReq_Click", res, EventArgs.Empty)
            ' After one request is saved, the reservation's request box reads OPEN.
            Assert.Equal("OPEN", Find(Of TextBox)(res, "txtSpecialRequest").Text)
            Dim lst As New List(Of String)
            ' The second opening only reads the list and closes; lst is filled by the action
            ' before the click returns.
            mDialogs("frmFroResMulti") = Sub(d)
                                             lst = Rows(Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(d, "grdSpecialRequests"))
                                             d.Close()
                                         End Sub
            Invoke(res, "btnNewReq_Click", res, EventArgs.Empty)
            ' The newest row holds the typed text followed by the first day offered, the arrival.
            Assert.Contains(";Extra pillows;" & dArr.ToString() & ";", lst.Last())
        End Using
    End Sub

    ''' <summary>A request marked done in the dialog's list is saved at once, with the clerk who filled it.</summary>
    <Fact>
    Public Sub RequestMarkedDoneInTheListIsSaved()
        Dim dArr As Date = Business.Utility.AccountingTimeStamp().Date.AddDays(3)
        Using fo As frmFrontOffice = OpenFrontOffice()
            Invoke(NewGroup(fo, dArr), "pbSave_Click", fo.ActiveMdiChild, EventArgs.Empty)
            NewGroupReservation(fo, "Lee", dArr)
            ' The request is inserted directly for the newest reservation, with status 1.
            SQLServer.ExecSQL("INSERT INTO SpecialRequest (ResID, RequestStatus, Request) SELECT MAX(ResID), 1, 'Extra pillows' FROM Reservation")
            mDialogs("frmFroResMulti") = Sub(d)
                                             Dim g As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(d, "grdSpecialRequests")
                                             ' Column 3 of row 1 holds the status; it is set to 2,
                                             ' and the grid's after-edit handler is then raised
                                             ' for that cell.
                                             g(1, 3) = 2
                                             Try
                                                 Invoke(d, "grdRate_AfterEdit", g, New C1.Win.C1FlexGrid.RowColEventArgs(1, 3))
                                             Catch ex As Exception
                                                 mMessages.Add(ex.ToString())
                                             End Try
                                             d.Close()
                                         End Sub
            Invoke(fo.ActiveMdiChild, "btnNewReq_Click", fo.ActiveMdiChild, EventArgs.Empty)
            Dim dr As DataRow = SQLServer.ExecSQLReturnDT("SELECT RequestStatus, FilledByID FROM SpecialRequest", "SpecialRequest").Rows(0)
            ' Worked: with ADMIN signed in as employee 1, the row reads "2;1".
            Assert.Equal("2;" & VM_EmpLogIn.EmployeeID, dr(0).ToString() & ";" & dr(1).ToString())
        End Using
    End Sub

    <Fact>
    Public Sub RoomUnderAWorkOrderIsOutOfOrderAndNotOffered()
        Dim dToday As Date = Business.Utility.AccountingTimeStamp().Date
        ' An engineer (security screen), the item Broken lamp (maintenance set-up), a work order on 102 for two nights.
        Dim mgmt As frmManagement = HotelSetup.OpenModule(Of frmManagement)()
        ' A second employee is added as an engineer, so the work order can be assigned to him.
        HotelSetup.AddEmployee(mgmt, "ENG", "abc1234", "Ed", "Volt", "Engineering")
        mgmt.Close()
        Dim mnt As frmMaintenance = HotelSetup.OpenModule(Of frmMaintenance)()
        Dim setup As frmManSetMai = HotelSetup.OpenScreen(Of frmManSetMai)(mnt, "Maintenance.SetupMaintenance")
        ' The item's name is typed into the first row of the set-up grid.
        HotelSetup.TypeRow(HotelSetup.Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(setup, "grdWorkOrderItems"), 1, "Broken lamp")
        setup.Close()
        Dim wo As frmManWorOrd = HotelSetup.OpenScreen(Of frmManWorOrd)(mnt, "Maintenance.WorkOrder")
        For Each a In {({"cboRooms", "102"}), ({"cboMaintItem", "Broken lamp"}), ({"cboAssignedTo", "2 - Volt"})}
            HotelSetup.Pick(Find(Of ComboBox)(wo, a(0)), a(1))
        Next
        Find(Of TextBox)(wo, "txtOutOfServiceDate").Text = dToday.ToShortDateString()
        Find(Of TextBox)(wo, "txtBackInServiceDate").Text = dToday.AddDays(2).ToShortDateString()
        ' The work order takes 102 out of service from today until two days later.
        HotelSetup.Press(wo, "pbSaveWO_Click")
        mnt.Close()
        Using fo As frmFrontOffice = OpenFrontOffice()
            ' The rack shows 102 (its second room) out of order; tonight's KING reservation is offered 101 alone.
            OpenEntry(fo, "ResRoo_Click", "RoomRack")
            Dim rack As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(fo.ActiveMdiChild, "grdSummary")
            ' Row 1, column 3 of the rack holds room 102 with the OutOrder style.
            Assert.Equal("102|OutOrder", rack(1, 3) & "|" & rack.GetCellStyle(1, 3).Name)
            Invoke(fo, "ResRes_Click", fo, EventArgs.Empty)
            Invoke(fo, "btnRes_Click", fo, EventArgs.Empty)
            Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
            Find(Of TextBox)(res, "txtArrival").Text = dToday.ToShortDateString()
            Find(Of TextBox)(res, "txtDeparture").Text = dToday.AddDays(1).ToShortDateString()
            Find(Of ComboBox)(res, "cboRoomType").SelectedValue = 1
            ' Filling the room list is invoked directly, after the type is set without any commit
            ' event.
            Invoke(res, "FilterRoomByType")
            Dim cbo As ComboBox = Find(Of ComboBox)(res, "cboRoomCheckedIn")
            ' Each item's text is cut at "-" to keep the room number, and blank items are dropped,
            ' so only 101 remains with 102 out of order.
            Assert.Equal({"101"}, cbo.Items.Cast(Of Object).Select(Function(x) cbo.GetItemText(x).Split("-"c)(0)).Where(Function(s) s <> ""))
            Assert.Empty(mMessages)
        End Using
    End Sub

    <Fact>
    Public Sub GroupCancelCancelsTheMarkedReservations()
        Dim dArr As Date = Business.Utility.AccountingTimeStamp().Date.AddDays(3)
        Using fo As frmFrontOffice = OpenFrontOffice()
            Dim gro As frmFroGro = NewGroup(fo, dArr)
            Invoke(gro, "pbSave_Click", gro, EventArgs.Empty)
            NewGroupReservation(fo, "Lee", dArr)
            NewGroupReservation(fo, "Berg", dArr)
            SearchGroup(fo, "Cho")
            mMessages.Clear()

            ' The group menu's CANCEL: the group still has reservations, so their list opens to mark them.
            Invoke(fo, "btnGroupCancel_Click", fo, EventArgs.Empty)
            Dim cxl As Form = fo.ActiveMdiChild
            ' The group still has reservations, so CANCEL opens their list on frmFroGroRoo.
            Assert.Equal("frmFroGroRoo", cxl.GetType().Name)
            Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(cxl, "grdRoomList")
            Assert.Equal({"Lee, Ann", "Berg, Ann"}, Enumerable.Range(1, grd.Rows.Count - 1).Select(Function(r) CStr(grd(r, "GuestName"))))
            ' Column 0 of row 1 marks Lee; Berg is left unmarked.
            grd(1, 0) = True
            Invoke(cxl, "pbOKBox_Click", cxl, EventArgs.Empty)
            Assert.Empty(mMessages)
        End Using
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT G.LastName, R.ResStatusID FROM Reservation R JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID ORDER BY R.ResID")
        ' Only the marked reservation's status changes, to 5; Berg keeps 3.
        Assert.Equal({"Lee|5", "Berg|3"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & CInt(r(1))))
    End Sub

    <Fact>
    Public Sub GroupCheckInChecksInTheMarkedReservationsWithTheirRooms()
        ' The arrival is today, so the reservations can be checked in.
        Dim dArr As Date = Business.Utility.AccountingTimeStamp().Date
        Using fo As frmFrontOffice = OpenFrontOffice()
            Dim gro As frmFroGro = NewGroup(fo, dArr)
            Invoke(gro, "pbSave_Click", gro, EventArgs.Empty)
            NewGroupReservation(fo, "Lee", dArr)
            NewGroupReservation(fo, "Berg", dArr)
            ' Room 101 given to Lee in the supervisor's reservation management; Berg has none.
            OpenEntry(fo, "ResSup_Click", "SupResPre")
            Dim sup As Form = fo.ActiveMdiChild
            Dim grdArr = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(sup, "grdArrivals")
            ' Rows includes the header, so the index found is the grid's own row number.
            Dim iRow As Integer = Rows(grdArr).FindIndex(Function(r) r.Contains(";Lee, Ann;"))
            grdArr.Row = iRow
            grdArr.RowSel = iRow
            Invoke(sup, "grdArrivals_AfterSelChange", grdArr, Nothing)
            Dim cbo As ComboBox = Find(Of ComboBox)(sup, "cboRoom")
            cbo.SelectedValue = 1
            ' Room value 1, which is 101, is committed as a pick would commit it.
            GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(cbo, New Object() {EventArgs.Empty})
            SearchGroup(fo, "Cho")
            mMessages.Clear()

            ' The group menu's CHECKIN (not a group master): only a reservation with a room may be marked.
            Invoke(fo, "btnGroupCheckIn_Click", fo, EventArgs.Empty)
            Dim chk As Form = fo.ActiveMdiChild
            Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(chk, "grdRoomList")
            Dim lst = Enumerable.Range(1, grd.Rows.Count - 1).ToList()
            ' The check-in value is True only for a reservation that has a room.
            Assert.Equal({"Lee, Ann|True", "Berg, Ann|False"}, lst.Select(Function(r) CStr(grd(r, "GuestName")) & "|" & CStr(grd(r, "CheckInValue"))))
            grd(lst.First(Function(r) CStr(grd(r, "GuestName")) = "Lee, Ann"), 0) = True
            ' The group's own check-in dialog that follows is closed.
            mDialogs("frmFroResCheckIn") = Sub(d) d.Close()
            ' The group check-in dialog that follows the OK is closed by the queued action.
            Invoke(chk, "pbOKBox_Click", chk, EventArgs.Empty)
            Assert.Empty(mMessages)

            ' The in-house guests report lists Lee in room 101.
            OpenEntry(fo, "ResRep_Click", "Report4")
            Invoke(fo.ActiveMdiChild, "pbRefresh_Click", fo.ActiveMdiChild, EventArgs.Empty)
            PrintViewer(fo.ActiveMdiChild)
            Dim sText As String = Printed("FroRepInHouse")
            Assert.Contains("Lee", sText)
            Assert.DoesNotContain("Berg", sText)
        End Using
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT G.LastName, R.ResStatusID, ISNULL(R.RoomID, 0) FROM Reservation R JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID ORDER BY R.ResID")
        ' Lee is now in status 1 with room 1; Berg keeps status 3 and no room, which ISNULL turns
        ' into 0.
        Assert.Equal({"Lee|1|1", "Berg|3|0"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & CInt(r(1)) & "|" & CInt(r(2))))
    End Sub

    <Fact>
    Public Sub MessageLeftOnThePBXScreenIsListedPendingForTheInHouseGuest()
        Dim dArr As Date = Business.Utility.AccountingTimeStamp().Date
        Using fo As frmFrontOffice = OpenFrontOffice()
            ' Lee checked in to room 101 as the group check-in does it.
            Invoke(NewGroup(fo, dArr), "pbSave_Click", fo.ActiveMdiChild, EventArgs.Empty)
            NewGroupReservation(fo, "Lee", dArr)
            OpenEntry(fo, "ResSup_Click", "SupResPre")
            Dim sup As Form = fo.ActiveMdiChild
            Dim grdArr = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(sup, "grdArrivals")
            grdArr.Row = Rows(grdArr).FindIndex(Function(r) r.Contains(";Lee, Ann;"))
            Invoke(sup, "grdArrivals_AfterSelChange", grdArr, Nothing)
            Find(Of ComboBox)(sup, "cboRoom").SelectedValue = 1
            GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Find(Of ComboBox)(sup, "cboRoom"), New Object() {EventArgs.Empty})
            SearchGroup(fo, "Cho")
            Invoke(fo, "btnGroupCheckIn_Click", fo, EventArgs.Empty)
            Dim chk As Form = fo.ActiveMdiChild
            Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(chk, "grdRoomList")(1, 0) = True
            mDialogs("frmFroResCheckIn") = Sub(d) d.Close()
            Invoke(chk, "pbOKBox_Click", chk, EventArgs.Empty)
            mMessages.Clear()

            ' The PBX tab's guest screen: room 101 picked, its guest selected, NEW message typed.
            Invoke(fo, "ResPBX_Click", fo, EventArgs.Empty)
            Invoke(fo, "picPBXGue_Click", fo, EventArgs.Empty)
            Dim pbx As Form = fo.ActiveMdiChild
            Dim cbo As ComboBox = Find(Of ComboBox)(pbx, "cboRoom")
            ' FindStringExact gives -1 when no item reads 101, which would leave nothing selected.
            cbo.SelectedIndex = cbo.FindStringExact("101")
            GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(cbo, New Object() {EventArgs.Empty})
            Dim grdGuest = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(pbx, "grdGuestInfo")
            Assert.Equal("Lee, Ann", CStr(grdGuest(1, 0)))
            grdGuest.Row = 1
            ' Selecting the guest's row raises the handler a user's click would raise.
            Invoke(pbx, "grdGuestInfo_RowColChange", grdGuest, EventArgs.Empty)
            mDialogs("frmFroPBXGueMsg") = Sub(d)
                                              d.Controls.Find("txtMessage", True)(0).Text = "Call Kari at 5"
                                              ' pbOK is clicked by raising its protected OnClick
                                              ' through reflection, since it is reached as a
                                              ' Control.
                                              CType(d.Controls.Find("pbOK", True)(0), Control).GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d.Controls.Find("pbOK", True)(0), New Object() {EventArgs.Empty})
                                          End Sub
            Invoke(pbx, "btnNew_Click", pbx, EventArgs.Empty)
            ' The first row after the header of the allocation grid holds the new message.
            Assert.Contains("Call Kari at 5", Rows(Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(pbx, "grdRmAllocation")).Skip(1).FirstOrDefault())
            Assert.Empty(mMessages)
            ' The supervisor's guest services counts the guest's unread message.
            OpenEntry(fo, "ResSup_Click", "SupGuestServices")
            Dim dtGue As DataTable = CType(Find(Of DataGridView)(fo.ActiveMdiChild, "grdMain").DataSource, DataTable)
            Assert.Equal(1, CInt(dtGue.Rows.Cast(Of DataRow).Single()("MESSAGES")))
        End Using
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT Message, EnteredByID FROM ResMessages WHERE ReadDate IS NULL")
        ' The message has no read date and was entered by employee 1, the signed-in ADMIN.
        Assert.Equal({"Call Kari at 5|1"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & r(1)))
    End Sub

    <Fact>
    Public Sub ShiftAddedIsKeptAndScheduledByDraggingItOntoAnEmployeesDay()
        ' ADMIN is put in department 1, so the schedule lists him under Front Office.
        SQLServer.ExecSQL("UPDATE SecEmployee SET DeptID = 1 WHERE EmployeeID = 1")
        Using fo As frmFrontOffice = OpenFrontOffice()
            ' The shifts screen: a row typed into its grid (AM, Front Office, 7:00AM-3:00PM) is saved when the grid commits it.
            OpenEntry(fo, "ResSup_Click", "SupStaShf")
            Dim shf As Form = fo.ActiveMdiChild
            Dim dtShifts As DataTable = CType(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(shf, "grdShifts").DataSource, DataTable)
            ' DBNull leaves the shift's ID empty; the new row is saved when the grid's
            ' after-update handler runs.
            dtShifts.Rows.Add(DBNull.Value, "AM", "1", "7:00AM", "3:00PM")
            Invoke(shf, "grdShifts_AfterUpdate", shf, EventArgs.Empty)
            ' The screen is opened again, so the asserts read what was saved rather than the row
            ' just typed.
            OpenEntry(fo, "ResSup_Click", "SupStaShf")
            dtShifts = CType(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(fo.ActiveMdiChild, "grdShifts").DataSource, DataTable)
            Assert.Equal({"AM|1|7:00AM|3:00PM"}, dtShifts.Rows.Cast(Of DataRow).Select(Function(r) r("ShiftCode") & "|" & r("DeptID") & "|" & r("StartTime1") & "|" & r("EndTime1")))

            ' The schedule: Front Office picked, the AM shift's label dragged onto ADMIN's first day of the week.
            OpenEntry(fo, "ResSup_Click", "SupStaSch")
            Dim sch As Form = fo.ActiveMdiChild
            Find(Of ComboBox)(sch, "cboDepartment").SelectedValue = 1
            Invoke(sch, "cboDepartment_SelectionChangeCommitted", sch, EventArgs.Empty)
            Dim lbl As Label = Find(Of Label)(sch, "lblSched1")
            Assert.Equal("7:00AM-3:00PM", lbl.Text)
            Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(sch, "grdEmpSchedule")
            ' Scans the grid every 4 pixels for the first point whose HitTest lands on row 1,
            ' column 4, ADMIN's first day of the week.
            Dim pt As Drawing.Point = (From x In Enumerable.Range(0, grd.Width \ 4) From y In Enumerable.Range(0, grd.Height \ 4)
                               Let h = grd.HitTest(x * 4, y * 4) Where h.Row = 1 AndAlso h.Column = 4 Select New Drawing.Point(x * 4, y * 4)).First()
            ' A mouse move over that point comes first, as a real drag passes over the cell before
            ' it drops.
            GetType(Control).GetMethod("OnMouseMove", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grd, New Object() {New MouseEventArgs(MouseButtons.None, 0, pt.X, pt.Y, 0)})
            Dim data As New DataObject()
            ' The dropped data carries the shift's ID, taken from the label's Tag.
            data.SetData(New frmFroSupStfSch.SchedDnDArgs With {.ShiftID = CInt(lbl.Tag)})
            Invoke(sch, "grdEmpSchedule_DragDrop", grd, New DragEventArgs(data, 0, pt.X, pt.Y, DragDropEffects.Copy, DragDropEffects.Copy))
            Assert.Contains("7:00AM", Rows(grd)(1))
            Assert.Empty(mMessages)
        End Using
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT EmployeeID, ShiftID FROM StaffSchedule")
        ' One schedule row for employee 1 with shift 1.
        Assert.Equal({"1|1"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & r(1)))
    End Sub

    ''' <summary>The report screen's viewer's Print button pressed (the print dialog answered Print).</summary>
    Private Shared Sub PrintViewer(ByVal frm As Form)
        ' Presses the Print button on each report viewer's toolstrip; First throws when a viewer
        ' has none, and the print dialog is answered by the timer's print dialog branch.
        For Each v In AllControls(frm).OfType(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)()
            AllControls(v).OfType(Of ToolStrip)().SelectMany(Function(t) t.Items.OfType(Of ToolStripButton)()).First(Function(b) b.Text = "Print").PerformClick()
            ' Lets the print run and write its file before Printed reads it.
            Application.DoEvents()
        Next
    End Sub

    <Fact>
    Public Sub ReportsPrintTheDaysGroupArrivals()
        Dim dArr As Date = Business.Utility.AccountingTimeStamp().Date
        Using fo As frmFrontOffice = OpenFrontOffice()
            Dim gro As frmFroGro = NewGroup(fo, dArr)
            Invoke(gro, "pbSave_Click", gro, EventArgs.Empty)
            NewGroupReservation(fo, "Lee", dArr)
            NewGroupReservation(fo, "Berg", dArr)
            SearchGroup(fo, "Cho")
            mMessages.Clear()

            ' The group's rooming list and its forecast (the group tab's report buttons).
            OpenEntry(fo, Nothing, "GroRepRoomList")
            PrintViewer(fo.ActiveMdiChild)
            Dim sText As String = Printed("FroRepGroRoo")
            Assert.Contains("Berg" & vbTab & "Ann" & vbTab & "Berg, Ann", sText)
            Assert.Contains("Lee" & vbTab & "Ann" & vbTab & "Lee, Ann", sText)
            OpenEntry(fo, Nothing, "GroRepForecast")
            PrintViewer(fo.ActiveMdiChild)
            sText = Printed("SAMRepGrpForecast")
            Assert.Contains("Title = Group Forecast", sText)
            ' The forecast's data source returned two rows.
            Assert.Contains("Data usp_VM_GetGroupForeCast (2 rows)", sText)
            Assert.Contains(dArr.AddDays(1).ToString() & vbTab & "KING" & vbTab & "2" & vbTab & "2" & vbTab, sText)

            ' The front office's arrivals of the day: both guests and the group's arrival.
            OpenEntry(fo, "ResRep_Click", "Reports")
            Invoke(fo.ActiveMdiChild, "pbRefresh_Click", fo.ActiveMdiChild, EventArgs.Empty)
            PrintViewer(fo.ActiveMdiChild)
            sText = Printed("FroRepArrivals")
            Assert.Contains("Data usp_VM_GetArrivalInfobyDate (2 rows)", sText)
            Assert.Contains("Lee, Ann", sText)
            ' The arrivals line for the group holds 1, its name and the arrival.
            Assert.Contains("1" & vbTab & "Choir" & vbTab & dArr.ToString(), sText)

            ' The departures of the day after tomorrow, typed into its range: the two guests.
            OpenEntry(fo, "ResRep_Click", "Report3")
            ' Both ends of the departure range are the same day, two days after the arrival.
            Find(Of Control)(fo.ActiveMdiChild, "txtResDepart1").Text = dArr.AddDays(2).ToShortDateString()
            Find(Of Control)(fo.ActiveMdiChild, "txtResDepart2").Text = dArr.AddDays(2).ToShortDateString()
            Invoke(fo.ActiveMdiChild, "pbRefresh_Click", fo.ActiveMdiChild, EventArgs.Empty)
            PrintViewer(fo.ActiveMdiChild)
            sText = Printed("FroRepDepartures")
            Assert.Contains("Berg, Ann", sText)
            Assert.Contains("Lee, Ann", sText)

            ' The supervisor's reservations by operator: the two made by ADMIN.
            OpenEntry(fo, "ResSup_Click", "SupReports")
            Invoke(fo.ActiveMdiChild, "pbRefresh_Click", fo.ActiveMdiChild, EventArgs.Empty)
            PrintViewer(fo.ActiveMdiChild)
            sText = Printed("SupResByOperator")
            Assert.Contains("Data usp_VM_GetResByOperator (2 rows)", sText)
            ' The operator column holds ADMIN, the signed-in login.
            Assert.Contains(vbTab & "ADMIN" & vbTab, sText)
            Assert.Empty(mMessages)
        End Using
    End Sub

    ''' <summary>A supervisor report refreshed with its arrival start box cleared does not fail.</summary>
    <Fact>
    Public Sub SupervisorReportRefreshedWithAClearedDateBoxDoesNotFail()
        Using fo As frmFrontOffice = OpenFrontOffice()
            OpenEntry(fo, "ResSup_Click", "SupReports")
            ' The arrival start box is cleared through TypeInto, so its leave and validating
            ' handlers run on the empty text.
            TypeInto(fo.ActiveMdiChild, "txtResArrival1", "")
            Invoke(fo.ActiveMdiChild, "pbRefresh_Click", fo.ActiveMdiChild, EventArgs.Empty)
            Assert.Empty(mMessages)
        End Using
    End Sub

    ''' <summary>Answers the text provider's address (App.config Twilio.ServiceUrl) once, as the provider does (201, the
    ''' message queued), and keeps the path and form of the text.</summary>
    Private Shared Function ListenForTexts(ByVal lstTexts As List(Of String)) As HttpListener
        ' Answers exactly one request: BeginGetContext is called once, so a later request gets no
        ' answer.
        Dim oListener As New HttpListener
        oListener.Prefixes.Add("http://127.0.0.1:47812/")
        oListener.Start()
        oListener.BeginGetContext(Sub(ar)
                                      Dim c = oListener.EndGetContext(ar)
                                      ' Keeps the request's path and its form body, which the
                                      ' tests compare whole.
                                      lstTexts.Add(c.Request.Url.AbsolutePath & " " & New StreamReader(c.Request.InputStream).ReadToEnd())
                                      Dim aAnswer() As Byte = Text.Encoding.UTF8.GetBytes("<TwilioResponse><Message><Sid>SM1</Sid><Status>queued</Status></Message></TwilioResponse>")
                                      ' Status 201 and a queued message body, as the provider
                                      ' answers a sent message.
                                      c.Response.StatusCode = 201
                                      c.Response.OutputStream.Write(aAnswer, 0, aAnswer.Length)
                                      c.Response.Close()
                                  End Sub, Nothing)
        Return oListener
    End Function

    <Fact>
    Public Sub RoomGivenToAnArrivalBySupervisorIsTextedRoomReady()
        ' The text provider (Twilio) as its set-up screen saves it, its room-ready text switched on; the guest's number;
        ' room 101 clean.
        SQLServer.ExecSQL("INSERT INTO SmsConfiguration (Format, Active, Sid, AuthToken, PhoneNumber) VALUES ('Twilio', 1, 'AC1', 'tok', '+15550100')")
        ' The template's @@RoomNum@@ and @@FName@@ are filled from the room and the guest's first
        ' name.
        SQLServer.ExecSQL("INSERT INTO SmsTemplateSettings (SmsTemplateSettingsID, IsSendRoomReadyTextEnabled, RoomReadyTextTemplate) VALUES (1, 1, 'Room @@RoomNum@@ is ready, @@FName@@')")
        SQLServer.ExecSQL("UPDATE Room SET HskpStatus = 1 WHERE RoomID = 1")
        Dim lstTexts As New List(Of String)
        Using oListener As HttpListener = ListenForTexts(lstTexts)
            Dim dArr As Date = Business.Utility.AccountingTimeStamp().Date
            Using fo As frmFrontOffice = OpenFrontOffice()
                Dim gro As frmFroGro = NewGroup(fo, dArr)
                Invoke(gro, "pbSave_Click", gro, EventArgs.Empty)
                NewGroupReservation(fo, "Lee", dArr)
                ' The guest's phone number is written after the reservation exists; the number
                ' texted is the area code followed by the telephone.
                SQLServer.ExecSQL("UPDATE GuestHistory SET AreaCode = '555', Telephone = '0123456' WHERE LastName = 'Lee'")
                mMessages.Clear()

                OpenEntry(fo, "ResSup_Click", "SupResPre")
                Dim sup As Form = fo.ActiveMdiChild
                Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(sup, "grdArrivals")
                Assert.Equal("Lee, Ann", Rows(grd).Skip(1).Single().Split(";"c)(1))
                grd.Row = 1
                grd.RowSel = 1
                Invoke(sup, "grdArrivals_AfterSelChange", grd, Nothing)
                Dim cbo As ComboBox = Find(Of ComboBox)(sup, "cboRoom")
                Assert.Contains("101", cbo.Items.Cast(Of Object).Select(Function(x) cbo.GetItemText(x)))
                cbo.SelectedValue = 1
                GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(cbo, New Object() {EventArgs.Empty})
                Assert.Empty(mMessages)
            End Using
            ' The supervisor's pick put room 1 on the reservation.
            Assert.Equal(1, CInt(SQLServer.ExecSQLReturnDT("SELECT RoomID FROM Reservation").Rows(0)(0)))
            ' Worked: "Room @@RoomNum@@ is ready, @@FName@@" becomes "Room 101 is ready, Ann",
            ' URL-encoded in the body with spaces as %20 and the comma as %2C.
            Assert.Equal({"/2010-04-01/Accounts/AC1/Messages To=5550123456&From=%2B15550100&Body=Room%20101%20is%20ready%2C%20Ann"}, lstTexts)
        End Using
    End Sub

    <Fact>
    Public Sub GuestRequestFilledBySupervisorIsTextedToTheGuest()
        ' A guest's texted request (SpecialRequest, a guest request) for Lee; text requests allowed with their filled text.
        SQLServer.ExecSQL("INSERT INTO SmsConfiguration (Format, Active, Sid, AuthToken, PhoneNumber) VALUES ('Twilio', 1, 'AC1', 'tok', '+15550100')")
        SQLServer.ExecSQL("INSERT INTO SmsTemplateSettings (SmsTemplateSettingsID, AllowGuestTextRequests, GuestTextRequestFilledTextTemplate) VALUES (1, 1, 'Done: your request, @@FName@@')")
        Dim lstTexts As New List(Of String)
        Using oListener As HttpListener = ListenForTexts(lstTexts)
            Dim dArr As Date = Business.Utility.AccountingTimeStamp().Date
            Using fo As frmFrontOffice = OpenFrontOffice()
                Dim gro As frmFroGro = NewGroup(fo, dArr)
                Invoke(gro, "pbSave_Click", gro, EventArgs.Empty)
                NewGroupReservation(fo, "Lee", dArr)
                SQLServer.ExecSQL("UPDATE GuestHistory SET AreaCode = '555', Telephone = '0123456' WHERE LastName = 'Lee'")
                ' The request is for ResID 1, Lee's reservation, and is marked as a guest request
                ' dated the arrival day.
                SQLServer.ExecSQL("INSERT INTO SpecialRequest (ResID, GuestRequest, RequestStatus, Request, RequestDate) VALUES (1, 1, 1, 'Towels', '" & dArr.ToString("yyyy-MM-dd") & "')")
                mMessages.Clear()

                OpenEntry(fo, "ResSup_Click", "SupGueReq")
                Dim srq As Form = fo.ActiveMdiChild
                ' Two answers for the two boxes the double-click raises; each is recorded, which
                ' the count checks.
                mAnswers.Enqueue("Yes")
                mAnswers.Enqueue("Yes")
                Invoke(srq, "grdRequests_DoubleClick", srq, EventArgs.Empty)
                Assert.Equal(2, mMessages.Count)
            End Using
            Assert.Equal(2, CInt(SQLServer.ExecSQLReturnDT("SELECT RequestStatus FROM SpecialRequest").Rows(0)(0)))
            ' The filled template becomes "Done: your request, Ann", with the colon encoded as
            ' %3A.
            Assert.Equal({"/2010-04-01/Accounts/AC1/Messages To=5550123456&From=%2B15550100&Body=Done%3A%20your%20request%2C%20Ann"}, lstTexts)
        End Using
    End Sub

    <Fact>
    Public Sub GuestRequestsPrintedAreTheGuestRequests()
        ' A guest's texted request and a special request typed at the desk, both for today.
        Dim sDay As String = Business.Utility.AccountingTimeStamp().ToString("yyyy-MM-dd")
        ' Two requests for today: Towels with the guest request flag set and Crib without it.
        SQLServer.ExecSQL("INSERT INTO SpecialRequest (GuestRequest, RequestStatus, Request, RequestDate) VALUES (1, 1, 'Towels', '" & sDay & "'), (0, 1, 'Crib', '" & sDay & "')")
        Using fo As frmFrontOffice = OpenFrontOffice()
            OpenEntry(fo, "ResSup_Click", "SupGueReq")
            Dim srq As Form = fo.ActiveMdiChild
            Invoke(srq, "pbPrint_Click", srq, EventArgs.Empty)
            Dim dt As DataTable = CType(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(srq, "grdRequests").DataSource, DataTable)
            ' Only the request with the guest request flag is in the grid's table.
            Assert.Equal({"Towels"}, dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Request"))))
        End Using
    End Sub

    <Fact>
    Public Sub WeekCopiedFromAnotherSourceWeekLandsOnTheWeekPicked()
        SQLServer.ExecSQL("UPDATE SecEmployee SET DeptID = 1 WHERE EmployeeID = 1")
        Dim dWeek As Date
        Using fo As frmFrontOffice = OpenFrontOffice()
            OpenEntry(fo, "ResSup_Click", "SupStaSch")
            Dim sch As Form = fo.ActiveMdiChild
            Find(Of ComboBox)(sch, "cboDepartment").SelectedValue = 1
            Invoke(sch, "cboDepartment_SelectionChangeCommitted", sch, EventArgs.Empty)
            ' ADMIN works the first day of the list's seventh week (index 6).
            dWeek = CDate(sch.GetType().GetField("mdatStartDate", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(sch)).AddDays(42)
            SQLServer.ExecSQL("INSERT INTO StaffSchedule (EmployeeID, ShiftDate, ShiftID) VALUES (1, '" & dWeek.ToString("yyyy-MM-dd") & "', 1)")
            ' Copy Week: that week picked in From, then the week after it picked in To by its dates, OK.
            mDialogs("frmFroSupStfSchCW") = Sub(d)
                                                Dim cboFrom As ComboBox = Find(Of ComboBox)(d, "cboFrom")
                                                Dim cboTo As ComboBox = Find(Of ComboBox)(d, "cboTo")
                                                ' The To week is found by the text of From's item 7,
                                                ' not by index, so it is the week after the source
                                                ' whatever order To's list has.
                                                cboFrom.SelectedIndex = 6
                                                cboTo.SelectedIndex = cboTo.FindStringExact(cboFrom.GetItemText(cboFrom.Items(7)))
                                                Invoke(d, "cmdOK_Click", d, EventArgs.Empty)
                                            End Sub
            Invoke(sch, "btnCopyWeek_Click", sch, EventArgs.Empty)
            Assert.Empty(mMessages)
        End Using
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT ShiftDate FROM StaffSchedule ORDER BY ShiftDate")
        ' The original shift and its copy seven days later.
        Assert.Equal({dWeek, dWeek.AddDays(7)}, dt.Rows.Cast(Of DataRow).Select(Function(r) CDate(r(0)).Date))
    End Sub

    <Fact>
    Public Sub NonGuaranteedReservationIsListedAndCanceledBySupervisor()
        ' Arriving tomorrow, one night.
        Dim dArr As Date = Business.Utility.AccountingTimeStamp().Date.AddDays(1)
        Using fo As frmFrontOffice = OpenFrontOffice()
            ' A reservation held without a deposit (no group).
            Invoke(fo, "ResRes_Click", fo, EventArgs.Empty)
            Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
            Find(Of TextBox)(res, "txtFName").Text = "Ann"
            Find(Of TextBox)(res, "txtLName").Text = "Moe"
            Find(Of TextBox)(res, "txtArrival").Text = dArr.ToShortDateString()
            Find(Of TextBox)(res, "txtDeparture").Text = dArr.AddDays(1).ToShortDateString()
            For Each n In {"cboRoomType", "cboDCodeWk", "cboRateType", "cboMarket", "cboReferral", "cboReason"}
                Find(Of ComboBox)(res, n).SelectedValue = 1
            Next
            res.pbSave_Click(res, EventArgs.Empty)
            mMessages.Clear()

            OpenEntry(fo, "ResSup_Click", "SupResNon")
            Dim ngt As Form = fo.ActiveMdiChild
            Find(Of TextBox)(ngt, "txtStartDate").Text = dArr.ToShortDateString()
            Find(Of TextBox)(ngt, "txtEndDate").Text = dArr.AddDays(5).ToShortDateString()
            Invoke(ngt, "pbRefresh_Click", ngt, EventArgs.Empty)
            Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(ngt, "grdNonGTD")
            Assert.Equal({"Moe, Ann"}, Enumerable.Range(1, grd.Rows.Count - 1).Select(Function(r) CStr(grd(r, 3))))
            ' Column 8 marks the row for cancelling.
            grd(1, 8) = True
            Invoke(ngt, "cmdCancel_Click", ngt, EventArgs.Empty)
            ' Only the fixed row is left after the cancel.
            Assert.Equal(1, grd.Rows.Count)
            Assert.Empty(mMessages)
        End Using
        ' The cancelled reservation's status is 5.
        Assert.Equal(5, CInt(SQLServer.ExecSQLReturnDT("SELECT ResStatusID FROM Reservation").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub LossOfBusinessAddsATypedRegretReason()
        Using fo As frmFrontOffice = OpenFrontOffice()
            OpenEntry(fo, "ResSup_Click", "SupResLos")
            Dim los As Form = fo.ActiveMdiChild
            ' A blank reason adds nothing.
            Find(Of TextBox)(los, "txtReason").Text = "  "
            Invoke(los, "pbAddNew_Click", los, EventArgs.Empty)
            Find(Of TextBox)(los, "txtReason").Text = "Sold out"
            Invoke(los, "pbAddNew_Click", los, EventArgs.Empty)
            ' The box is emptied after a reason is added.
            Assert.Equal("", Find(Of TextBox)(los, "txtReason").Text)
            Dim cbo As ComboBox = Find(Of ComboBox)(los, "cboReason")
            Assert.Contains("Sold out", cbo.Items.Cast(Of Object).Select(Function(x) cbo.GetItemText(x)))
            Assert.Empty(mMessages)
        End Using
        Assert.Equal({"Sold out"}, SQLServer.ExecSQLReturnDT("SELECT RegretReason FROM RegretReason").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
    End Sub

    <Fact>
    Public Sub CardInterfaceScreenLoadsItsInterfaceRowAndRefreshes()
        Using fo As frmFrontOffice = OpenFrontOffice()
            OpenEntry(fo, "ResSup_Click", "SupSysIntCC")
            Dim cc As Form = fo.ActiveMdiChild
            Assert.Equal("frmFroSysIntCC", cc.GetType().Name)
            ' Load read the interface row (DevID 3) and set the batch list and the last 30 days up to the day before.
            Assert.Equal(6, Find(Of ListView)(cc, "lvBatch").Columns.Count)
            ' The end date is the day before the system date.
            Assert.Equal(CDate(SQLServer.ExecSQLReturnDT("SELECT SystemDate FROM SystemParam").Rows(0)(0)).AddDays(-1).ToShortDateString(), Find(Of TextBox)(cc, "txtDateEnd").Text)
            Invoke(cc, "pbRefresh_Click", cc, EventArgs.Empty)
            ' No card was settled: each of the 30 days is listed with batch number 0 (no batch), newest first.
            Dim items = Find(Of ListView)(cc, "lvBatch").Items.Cast(Of ListViewItem)().ToList()
            ' Thirty days, each with batch number 0.
            Assert.Equal(Enumerable.Repeat("0", 30), items.Select(Function(x) x.Text))
            ' The first item's date is the end date, so the list runs newest first.
            Assert.Equal(CDate(Find(Of TextBox)(cc, "txtDateEnd").Text), CDate(items(0).SubItems(1).Text))
            Assert.Empty(mMessages)
        End Using
    End Sub

    ''' <summary>A date typed with a slip and Refresh clicked at once (the picture box takes no focus, so the box is not
    ''' checked on leaving): the card screen says the date is not valid.</summary>
    <Fact>
    Public Sub CardInterfaceRefreshTellsAnInvalidDateTyped()
        Using fo As frmFrontOffice = OpenFrontOffice()
            OpenEntry(fo, "ResSup_Click", "SupSysIntCC")
            Dim cc As Form = fo.ActiveMdiChild
            ' A date that does not parse, refused only when Refresh is clicked.
            Find(Of TextBox)(cc, "txtDateStart").Text = "3/4/20x5"
            Invoke(cc, "pbRefresh_Click", cc, EventArgs.Empty)
            Assert.Equal({"Invalid Date!"}, mMessages)
        End Using
    End Sub

    ''' <summary>A supervisor without the management administration right double-clicks a day of the card batches: he is told
    ''' that he may not resettle it.</summary>
    <Fact>
    Public Sub CardBatchResettleIsRefusedWithoutTheAdministrationRight()
        ' Employee 2, DESK, a supervisor with a single permission row.
        SQLServer.ExecSQL("INSERT INTO SecEmployee (EmployeeID, EmpLogIn, FirstName, LastName, StatusActive, Supervisor, LanguagePrefID) VALUES (2, 'DESK', 'Dana', 'Desk', 1, 1, 1)")
        SQLServer.ExecSQL("INSERT INTO SecEmployeePermission (EmployeeID, SystemAreaID, FunctionID) VALUES (2, 1, 6)")
        Using frm As New frmMain
            ' Signs DESK in, replacing ADMIN for this test; the next test's constructor signs
            ' ADMIN in again.
            Invoke(frm, "SignIn", 2)
        End Using
        Using fo As frmFrontOffice = OpenFrontOffice()
            OpenEntry(fo, "ResSup_Click", "SupSysIntCC")
            Dim cc As Form = fo.ActiveMdiChild
            Invoke(cc, "pbRefresh_Click", cc, EventArgs.Empty)
            Dim lv As ListView = Find(Of ListView)(cc, "lvBatch")
            ' The day is picked without its card list below (its table, CCAuth_Batch, is not in this database).
            Dim oLoaded As FieldInfo = cc.GetType().GetField("bFormLoaded", BindingFlags.NonPublic Or BindingFlags.Instance)
            oLoaded.SetValue(cc, False)
            lv.Items(0).Selected = True
            oLoaded.SetValue(cc, True)
            ' Queued for the box the double-click raises; a box with no No button gets its first
            ' button.
            mAnswers.Enqueue("No")
            Invoke(cc, "lvBatch_DoubleClick", lv, EventArgs.Empty)
            Assert.Equal({"Your passcode does not allow you to re-settle the credit card batch!"}, mMessages)
        End Using
    End Sub

    ''' <summary>A supervisor without the management administration right runs the card incrementals: no password
    ''' (the prompt left empty) ends quietly, a wrong one is told.</summary>
    <Fact>
    Public Sub CardIncrementalsTellAWrongPassword()
        SQLServer.ExecSQL("INSERT INTO SecEmployee (EmployeeID, EmpLogIn, FirstName, LastName, StatusActive, Supervisor, LanguagePrefID) VALUES (2, 'DESK', 'Dana', 'Desk', 1, 1, 1)")
        SQLServer.ExecSQL("INSERT INTO SecEmployeePermission (EmployeeID, SystemAreaID, FunctionID) VALUES (2, 1, 6)")
        Using frm As New frmMain
            Invoke(frm, "SignIn", 2)
        End Using
        Using fo As frmFrontOffice = OpenFrontOffice()
            OpenEntry(fo, "ResSup_Click", "SupSysIntCC")
            Dim cc As Form = fo.ActiveMdiChild
            ' The empty password ends without a message and the wrong one is told, so the list
            ' holds two confirmations and one "Invalid Password".
            For Each sPassword As String In {"", "wrong"}
                mAnswers.Enqueue("Yes")
                ' The prompt's action is queued again each pass, since each one is removed after
                ' one use.
                mDialogs("frmMsgBox") = Sub(d)
                                            Find(Of TextBox)(d, "txtPassword").Text = sPassword
                                            Find(Of Button)(d, "cmdOK").PerformClick()
                                        End Sub
                Invoke(cc, "btnAuthorize_Click", Find(Of Button)(cc, "btnAuthorize"), EventArgs.Empty)
            Next
            Assert.Equal({"Run the Credit Card Incremental Routine?", "Run the Credit Card Incremental Routine?", "Invalid Password"}, mMessages)
        End Using
    End Sub

    ''' <summary>
    ''' Each entry is "tab handler, entry name, expected form class", separated by semicolons and
    ''' trimmed.
    ''' </summary>
    <Fact>
    Public Sub EachEntryOfGroupsSupervisorAndReportsOpensItsScreen()
        ' Each entry: its tab's button, the entry, the screen it opens.
        Dim entries As String() = ("ResGro_Click Group frmFroGro; ResGro_Click GroSearch frmFroGroSea; ResGro_Click GroHotList frmFroGroGroHot;" &
            "ResGro_Click GroupAccount frmFroGroAcc; ResGro_Click GroupActivities frmFroGro; ResGro_Click GroupRoom frmFroGroRoo;" &
            "ResGro_Click GroCheckIn frmFroGroRoo; ResGro_Click GroCancel frmFroGroRoo; ResGro_Click GroupPickUps frmFroGroPic;" &
            "ResGro_Click GroupDeposit frmFroGro; ResGro_Click GroupModDetail frmFroGro; ResGro_Click GroRepRoomList frmFroRepGroRoo;" &
            "ResGro_Click GroRepRoomListLabel frmFroRepGroRooLabel; ResGro_Click GroRepForecast frmSAMRepFor; ResSup_Click SupResPre frmFroSupResPre;" &
            "ResSup_Click SupGueReq frmFroSupResSrq; ResSup_Click SupResSpe frmFroSupResSrq; ResSup_Click SupResNon frmFroSupResNgt;" &
            "ResSup_Click SupResHot frmFroSupResSta; ResSup_Click SupResLos frmFroSupResLos; ResSup_Click SupResRea frmFroSupResRea;" &
            "ResSup_Click SupStaSch frmFroSupStfSch; ResSup_Click SupStaShf frmFroSupStfShf; ResSup_Click SupGuestServices frmFroSupGue;" &
            "ResSup_Click SupOpeDepUnv frmFroSupOpeUdp; ResSup_Click SupOpeDepVer frmFroSupOpeVdp; ResSup_Click SupOpeBnk frmFroSupOpeBnk;" &
            "ResSup_Click SupReports frmSupRepResOper; ResSup_Click SupReport2 frmSupRepResRateOver; ResSup_Click SupReport3 frmSupRepMarArr;" &
            "ResSup_Click SupReport4 frmSupForOcc; ResSup_Click SupReport5 frmSupRepYldMgt; ResSup_Click SupReport6 frmSupAdvDelDep;" &
            "ResSup_Click SupReport7 frmSupRoomHistPD; ResSup_Click SupReport8 frmSupRepMarArr; ResSup_Click SupReport9 frmSupActRep;" &
            "ResSup_Click SubReport10 frmSupAdvSellout; ResSup_Click SupSystemMaint frmFroSysInt; ResSup_Click SupSysInt frmFroSysInt;" &
            "ResRep_Click Reports frmFroRepArr; ResRep_Click Report2 frmFroRepPac; ResRep_Click Report3 frmFroRepDep;" &
            "ResRep_Click Report4 frmRepInHouse; ResRep_Click Report5 frmRepOCLR; ResRep_Click Report6 frmFroRepTWFC;" &
            "ResRep_Click Report8 frmAccNig_OpeTra; ResRep_Click Report9 frmAccNig_OpeTra; ResRep_Click ReportAirport frmFroRepAirport;" &
            "ResRep_Click ReportActivity frmFroRepActivity; ResRep_Click Help frmFroSysInt").Split(";"c).Select(Function(x) x.Trim()).ToArray()
        Using fo As frmFrontOffice = OpenFrontOffice()
            For Each sLine In entries
                Dim entry As String() = sLine.Split(" "c)
                OpenEntry(fo, entry(0), entry(1))
                ' The entry's name is on both sides of the comparison, so a failure names the
                ' entry that opened the wrong screen.
                Assert.Equal(entry(1) & " " & entry(2), entry(1) & " " & fo.ActiveMdiChild.GetType().Name)
            Next
            Assert.Empty(mMessages)
            ' The group history needs a group picked first.
            OpenEntry(fo, "ResGro_Click", "GroReportsHistory")
            Assert.Equal({"Please select a group on Group Tab."}, mMessages)
        End Using
    End Sub

End Class
