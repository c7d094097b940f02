' Tests the front office on a fresh copy of a small hotel's database, driving its forms through
' reflection as the main window would. The constructor prepares a per-test folder and database,
' runs the program's start-up steps and signs ADMIN in. It then starts a timer that answers
' message boxes and records their text. Each test opens its form, calls handlers directly, and
' checks the active MDI child, the recorded messages or the rows stored. Dispose undoes the
' environment and the folder. The Database collection keeps these tests from running alongside
' others that use the same variable and connection.
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The front office's home form, opened as the main window opens it for ADMIN on a new database
''' after the program's start-up steps: its entries and the reservation screen's own checks.
''' </summary>
<Collection("Database")>
Public Class FrontOfficeScreensTests
    Implements IDisposable

    Private ReadOnly mFolder As String
    ''' <summary>
    ''' Texts of every message box answered, in the order shown, so a test can compare the whole
    ''' sequence or assert that none came up.
    ''' </summary>
    Private ReadOnly mMessages As New List(Of String)
    ''' <summary>
    ''' A Forms timer ticks on the UI thread whenever messages are pumped, including inside a modal
    ''' message box's own loop, so a box raised by a handler called directly still gets answered.
    ''' </summary>
    Private ReadOnly mTimer As New Timer With {.Interval = 150}

    Public Sub New()
        ' A fresh GUID, formatted as 32 hex digits without hyphens, gives each test instance its
        ' own folder, so no database is shared between tests.
        mFolder = Path.Combine(Path.GetTempPath(), "bvfos" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        ' The same path is given to HotelSetup.CopyTo below, so the program and the set-up use one
        ' file.
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        GetType(frmFrontOffice).Assembly.GetType("BelroVan.modMain").GetMethod("SetUpDi", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
        ' A small hotel set up on the program's screens (HotelSetup.SmallHotel): KING, rooms 101 and 102, RACK, LEIS, WEB, VAC.
        HotelSetup.CopyTo(Path.Combine(mFolder, "BelroVan.db"), "LEIS")
        SQLServer.Init(0, "")
        VM_Date.VM_InitDates()
        ' The main window signs ADMIN in (employee 1 has every right in a new database).
        Using frm As New frmMain
            ' SignIn is private and takes the employee number; the form is disposed, but the
            ' signed-in name stays readable through VM_EmpLogIn.EmpLogIn, which OpenFrontOffice
            ' uses.
            frm.GetType().GetMethod("SignIn", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {1})
        End Using
        ' Message boxes are answered with their first button and their text kept.
        AddHandler mTimer.Tick, Sub()
                                    ' ToList takes a snapshot, because clicking a button closes
                                    ' its form and changes Application.OpenForms during the loop.
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name.Contains("MessageBox")).ToList()
                                        mMessages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                        ' The first button is OK on a plain box and the first
                                        ' choice on a question.
                                        f.Controls.OfType(Of Button)().First().PerformClick()
                                    Next
                                End Sub
        mTimer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer is stopped first so no tick touches forms during tear-down, and SQLServer is
        ' disposed before the folder holding its database file is deleted.
        mTimer.Stop()
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

    Private Shared Sub Invoke(ByVal frm As Form, ByVal sMember As String, ByVal ParamArray oArgs() As Object)
        ' The lookup is by name only: an overloaded member throws AmbiguousMatchException, and a
        ' missing one leaves Nothing, which fails on Invoke.
        frm.GetType().GetMethod(sMember, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(frm, oArgs)
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal frm As Form, ByVal sName As String) As T
        ' Find with True searches nested containers; First throws when no control has the name,
        ' and CType throws when it is of another type.
        Return CType(frm.Controls.Find(sName, True).First(), T)
    End Function

    ''' <summary>The front office as the main window opens it, showing its new reservation.</summary>
    Private Shared Function OpenFrontOffice() As frmFrontOffice
        Dim fo As New frmFrontOffice
        Find(Of Label)(fo, "lblUser").Text = VM_EmpLogIn.EmpLogIn
        ' After Show the reservation screen is the active MDI child, which the reservation test
        ' reads straight away.
        fo.Show()
        Return fo
    End Function

    <Fact>
    Public Sub EachEntryOfItsTabsOpensItsScreen()
        ' Each entry holds the tab handler to call, the FrontOffice member passed to
        ' ScreenSettings, and the type name of the screen expected to become the active MDI child.
        Dim entries As New List(Of Tuple(Of String, String, String)) From {
            Tuple.Create("ResRes_Click", "Search", "frmFroResResSea"), Tuple.Create("ResRes_Click", "Availability", "frmFroResResAva"),
            Tuple.Create("ResRes_Click", "RoomChart", "frmFroResResRoo"), Tuple.Create("ResRes_Click", "WaitList", "frmFroResResWai"),
            Tuple.Create("ResRes_Click", "Rate", "frmFroResRat"), Tuple.Create("ResRes_Click", "GuestAccount", "frmFroResGue"),
            Tuple.Create("ResGro_Click", "Group", "frmFroGro"), Tuple.Create("ResGro_Click", "GroupPickUps", "frmFroGroPic"),
            Tuple.Create("ResGro_Click", "GroupRoom", "frmFroGroRoo"), Tuple.Create("ResGro_Click", "GroHotList", "frmFroGroGroHot"),
            Tuple.Create("ResCas_Click", "Cashiering", "frmFroCasGue"), Tuple.Create("ResCas_Click", "CashHouse", "frmFroCasHou"),
            Tuple.Create("ResPBX_Click", "PBX", "frmFroPBXGue"), Tuple.Create("ResPBX_Click", "PBXArrival", "frmFroPBXArr"),
            Tuple.Create("ResRoo_Click", "RoomRack", "frmFroRooRoo"), Tuple.Create("ResSup_Click", "SupGueReq", "frmFroSupResSrq"),
            Tuple.Create("ResSup_Click", "SupOpeDepUnv", "frmFroSupOpeUdp"), Tuple.Create("ResSup_Click", "SupReport6", "frmSupAdvDelDep"),
            Tuple.Create("ResRep_Click", "Report2", "frmFroRepPac"), Tuple.Create("ResRep_Click", "Report3", "frmFroRepDep")}
        Using fo As frmFrontOffice = OpenFrontOffice()
            For Each entry In entries
                Invoke(fo, entry.Item1, fo, EventArgs.Empty)
                ' The "+" names the nested enum; Enum.Parse throws for a member name it does not
                ' know, which fails the test.
                Invoke(fo, "ScreenSettings", [Enum].Parse(GetType(frmFrontOffice).Assembly.GetType("BelroVan.modMain+FrontOffice"), entry.Item2))
                Assert.Equal(entry.Item3, fo.ActiveMdiChild.GetType().Name)
            Next
            ' Twenty screens were opened without any message box.
            Assert.Empty(mMessages)
        End Using
    End Sub

    <Fact>
    Public Sub NewReservationIsCheckedThenSavedWithItsRateNights()
        ' Management, Setup, Property, Parameters: LOCALIZATION Italy.
        Using mgmt As frmManagement = OpenModule(Of frmManagement)()
            Dim par As frmSetProPar = OpenScreen(Of frmSetProPar)(mgmt, "Management.PropertyParameters")
            Pick(Find(Of ComboBox)(par, "ComboBox1"), "Italy")
            par.Close()
        End Using
        Using fo As frmFrontOffice = OpenFrontOffice()
            Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
            ' Arrival is the accounting day plus 5 and departure plus 7, so the stay is 2 nights,
            ' the 2 rate tier rows checked later.
            Dim dArrival As Date = Business.Utility.AccountingTimeStamp().Date.AddDays(5)
            Find(Of TextBox)(res, "txtFName").Text = "Ann"
            Find(Of TextBox)(res, "txtArrival").Text = dArrival.ToShortDateString()
            Find(Of TextBox)(res, "txtDeparture").Text = dArrival.AddDays(2).ToShortDateString()
            ' Each combo is set by its key 1; for the room type, the final check shows that key is
            ' KING.
            Find(Of ComboBox)(res, "cboRoomType").SelectedValue = 1
            Find(Of ComboBox)(res, "cboDCodeWk").SelectedValue = 1
            Find(Of ComboBox)(res, "cboRateType").SelectedValue = 1
            Find(Of ComboBox)(res, "cboMarket").SelectedValue = 1
            Find(Of ComboBox)(res, "cboReferral").SelectedValue = 1
            Find(Of ComboBox)(res, "cboReason").SelectedValue = 1
            res.pbSave_Click(res, EventArgs.Empty)
            Assert.Equal({"Please enter Guest Last Name"}, mMessages)
            ' The refused save stored no reservation.
            Assert.Equal(0, CInt(SQLServer.ExecSQLReturnDT("SELECT COUNT(*) FROM Reservation").Rows(0)(0)))

            ' Cleared so that the next Empty check covers only the second save.
            mMessages.Clear()
            Find(Of TextBox)(res, "txtLName").Text = "Lee"
            res.pbSave_Click(res, EventArgs.Empty)
            Assert.Empty(mMessages)
            ' The guest's last name is read from GuestHistory through the reservation's
            ' GuestHistoryID.
            Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT R.ResID, R.RoomTypeID, R.ResStatusID, G.LastName FROM Reservation R JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID")
            Assert.Equal("Lee", dt.Rows(0)("LastName"))
            Assert.Equal(1, dt.Rows(0)("RoomTypeID"))
            Assert.Equal(2, Business.Reservation.GetResRateTierLevels(CInt(dt.Rows(0)("ResID"))).Rows.Count)
            ' Under Italy's rules the folio A is saved with the document type R.
            Assert.Equal("R", SQLServer.ExecSQLReturnDT("SELECT DocType FROM ReservationSubFolio WHERE FolioNumber = 'A'").Rows(0)(0))
            ' The screen shows the stored reservation: its room type is found by its key.
            Assert.Equal("KING", Find(Of ComboBox)(res, "cboRoomType").Text)
        End Using
    End Sub

    ''' <summary>
    ''' The event calendar (the info screen's calendar picture): Enter in its date box holding no
    ''' date is reported, and the screen stays open.
    ''' </summary>
    <Fact>
    Public Sub EventCalendarReportsANonDateEnteredInItsDateBox()
        Using frm As New frmEventCalendar
            frm.Show()
            Find(Of TextBox)(frm, "txtEventDate").Text = "abc"
            ' The handler is called with a Return key-down, as the date box's own key press would
            ' raise it.
            Invoke(frm, "txtEventDate_KeyDown", frm, New KeyEventArgs(Keys.Return))
            Assert.Equal({"Please enter valid Date"}, mMessages)
            ' The screen is still shown after the message.
            Assert.True(frm.Visible)
        End Using
    End Sub

End Class
