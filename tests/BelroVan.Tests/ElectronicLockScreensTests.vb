Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Windows.Forms
Imports BelroVan.Business.Globals
Imports MiwaTerminal
Imports Xunit

''' <summary>
''' The electronic lock screens from the program's start on a new database, ADMIN signed in: the lock set-up from
''' Management's Interfaces and a checked-in guest's Room Key, encoded on the MIWA terminal stand-in listening on this
''' machine at the socket address typed into the set-up. The set-up is listed only behind the licence check: the test
''' sets the flag a licensed site's verified key would set (no key is made).
''' </summary>
<Collection("Database")>
Public Class ElectronicLockScreensTests
    Implements IDisposable

    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
    Private ReadOnly mFolder As String
    Private ReadOnly mPrinted As New StringWriter
    Private ReadOnly mTerminals As New TerminalController(IPAddress.Loopback, 0, 2, mPrinted)
    ''' <summary>What is done on a dialog of the program's own when it shows (by its class name); others are closed.</summary>
    Private ReadOnly mDialogs As New Dictionary(Of String, Action(Of Form))
    Private ReadOnly mSeen As New List(Of String)
    Private ReadOnly mHandled As New HashSet(Of Form)
    Private ReadOnly mTimer As New Timer With {.Interval = 100}

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvelk" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        GetType(frmMain).Assembly.GetType("BelroVan.modMain").GetMethod("SetUpDi", Flags).Invoke(Nothing, Nothing)
        BelroVan.Controls.DesignTimeWorkaround.shouldExitConstructor = False
        ' A small hotel set up on the program's screens (HotelSetup.SmallHotel): KING at 100 a night, rooms 101 and 102, RACK, LEIS, WEB, VAC.
        HotelSetup.CopyTo(Path.Combine(mFolder, "BelroVan.db"), "LEIS", True)
        SQLServer.Init(0, "")
        VM_Date.VM_InitDates()
        Dim frm As New frmMain
        GetType(frmMain).Assembly.GetType("BelroVan.modMain").GetField("NewMain", Flags).SetValue(Nothing, frm)
        frm.GetType().GetMethod("SignIn", Flags).Invoke(frm, New Object() {1})
        ' Behind the licence check, as a licensed site's verified key would set it.
        LicenseKey.ElectricLocks = True
        mTerminals.Start()
        AddHandler mTimer.Tick, AddressOf Answer
        mTimer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Stop()
        mTerminals.Stop()
        LicenseKey.ElectricLocks = False
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        For Each f As Form In mHandled.Where(Function(x) Not x.IsDisposed)
            f.Dispose()
        Next
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

    ''' <summary>Message boxes: their text kept, their first button pressed. The program's dialogs: answered by mDialogs once (the key session runs by itself).</summary>
    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.Modal AndAlso Not mHandled.Contains(x)).ToList()
            mHandled.Add(f)
            Dim oText As FieldInfo = f.GetType().GetField("msgbox_text", Flags)
            If oText IsNot Nothing Then
                mSeen.Add(CStr(oText.GetValue(f)))
                AllControls(f).OfType(Of Button)().First().PerformClick()
                Continue For
            End If
            mSeen.Add(f.GetType().Name)
            If f.GetType().Name = "KeyCreationSessionForm" Then Continue For
            Dim a As Action(Of Form) = Nothing
            mDialogs.TryGetValue(f.GetType().Name, a)
            ' Run after this tick, so that the dialogs it opens are answered in turn.
            f.BeginInvoke(New Action(Sub()
                                         If a IsNot Nothing Then a(f) Else f.Close()
                                     End Sub))
        Next
    End Sub

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    Private Shared Function Find(Of T As Control)(ByVal c As Control, ByVal sName As String) As T
        Return CType(c.Controls.Find(sName, True).First(), T)
    End Function

    Private Shared ReadOnly Property Today As Date
        Get
            Return Business.Utility.AccountingTimeStamp().Date
        End Get
    End Property

    Private Shared Sub Run(ByVal o As Object, ByVal sMethod As String, ByVal ParamArray args() As Object)
        o.GetType().GetMethods(Flags).First(Function(m) m.Name = sMethod AndAlso m.GetParameters().Length = args.Length).Invoke(o, args)
        Application.DoEvents()
    End Sub

    ''' <summary>Management's Interfaces, the Electronic Locks entry picked, as its list opens it.</summary>
    Private Function OpenLockSetUp(ByVal frmModule As frmManagement) As Areas.Management.Setup.Interfaces.ElectronicLocks.frmSetIntAccEL
        Run(frmModule, "ScreenSettings", [Enum].Parse(GetType(frmMain).Assembly.GetType("BelroVan.modMain+Management"), "Interfaces"))
        Dim lv As ListView = Find(Of ListView)(frmModule.MdiChildren.OfType(Of frmSetInt)().Last(), "lvDevices")
        lv.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = VM_App.sEL).Selected = True
        Application.DoEvents()
        Return frmModule.MdiChildren.OfType(Of Areas.Management.Setup.Interfaces.ElectronicLocks.frmSetIntAccEL)().Single()
    End Function

    Private Shared Function MiwaSetUp(ByVal el As Form) As Form
        Return CType(el.GetType().GetField("_MiwaForm", Flags).GetValue(el), Form)
    End Function

    ''' <summary>A new reservation from the front office's reservation entry: guest and stay typed, saved.</summary>
    Private Shared Function NewReservation(ByVal fo As frmFrontOffice, ByVal sLast As String) As frmFroRes
        Run(fo, "btnRes_Click", fo, EventArgs.Empty)
        Dim res As frmFroRes = CType(fo.ActiveMdiChild, frmFroRes)
        Find(Of TextBox)(res, "txtLName").Text = sLast
        Find(Of TextBox)(res, "txtFName").Text = "Ann"
        Find(Of TextBox)(res, "txtArrival").Text = Today.ToShortDateString()
        Find(Of TextBox)(res, "txtDeparture").Text = Today.AddDays(2).ToShortDateString()
        For Each sCombo As String In {"cboRoomType", "cboDCodeWk", "cboRateType", "cboMarket", "cboReferral", "cboReason"}
            Find(Of ComboBox)(res, sCombo).SelectedValue = 1
        Next
        res.pbSave_Click(res, EventArgs.Empty)
        Return res
    End Function

    ''' <summary>Pumps the window thread until the stand-in has printed iCards cards (a few seconds; 30 at most).</summary>
    Private Sub WaitForCards(ByVal iCards As Integer)
        Dim dUntil As Date = Date.Now.AddSeconds(30)
        While Date.Now < dUntil AndAlso mPrinted.ToString().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length < iCards
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    <Fact>
    Public Sub RoomKeyOfACheckedInGuestEncodesItsRoomAndDepartureOnTheTerminalSetUp()
        ' The set-up: the stand-in's socket address typed, its communication tested, saved and shown again.
        Dim frmModule As New frmManagement
        Find(Of Label)(frmModule, "lblUser").Text = VM_EmpLogIn.EmpLogIn
        Find(Of Label)(frmModule, "lblCS").Text = "Client"
        CObj(frmModule).LastOption = -1
        frmModule.Show()
        frmModule.Activate()
        Application.DoEvents()
        Dim el As Form = OpenLockSetUp(frmModule)
        Find(Of TextBox)(MiwaSetUp(el), "socketAddressTextBox").Text = "127.0.0.1:" & mTerminals.Port
        Find(Of Button)(MiwaSetUp(el), "testCommunicationButton").PerformClick()
        Find(Of Button)(el, "saveButton").PerformClick()
        el.Close()
        Assert.Equal("127.0.0.1:" & mTerminals.Port, Find(Of TextBox)(MiwaSetUp(OpenLockSetUp(frmModule)), "socketAddressTextBox").Text)
        Assert.Equal({"Communication succeeded."}, mSeen)
        frmModule.Close()

        Dim fo As New frmFrontOffice
        Find(Of Label)(fo, "lblUser").Text = VM_EmpLogIn.EmpLogIn
        fo.Show()
        Dim res As frmFroRes = NewReservation(fo, "Berg")
        mSeen.Clear()
        Run(res, "roomKeyButton_Click", res, EventArgs.Empty)
        Assert.Equal({"The reservation has no room assigned."}, mSeen)

        ' Lee's walk-in: saved, given room 101 and checked in.
        res = NewReservation(fo, "Lee")
        Dim cbo As ComboBox = Find(Of ComboBox)(res, "cboRoomCheckedIn")
        cbo.Focus()
        cbo.SelectedValue = 1
        Run(res, "cboRoomCheckedIn_SelectionChangeCommitted", cbo, EventArgs.Empty)
        mDialogs("frmFroResCheckIn") = Sub(f) CType(f.GetType().GetProperty("cmdOK", Flags).GetValue(f), Button).PerformClick()
        Run(fo, "btnResCheckIn_Click", fo, EventArgs.Empty)
        Dim sRoom As String = Nothing
        mDialogs("KeyCreationForm") = Sub(f)
                                          sRoom = Find(Of TextBox)(f, "roomNumberTextBox").Text
                                          Find(Of Button)(f, "createKeysButton").PerformClick()
                                      End Sub
        Run(res, "roomKeyButton_Click", res, EventArgs.Empty)
        WaitForCards(1)
        Assert.Equal("101", sRoom)
        Assert.Contains("Terminal 01: 1 new guest card(s) GA for room 101, valid ", mPrinted.ToString())
        Assert.Contains(" to " & Today.AddDays(2).ToString("yyyy-MM-dd") & " 00:00", mPrinted.ToString())
        Assert.Equal(1, CInt(SQLServer.ExecSQLReturnDT("SELECT COUNT(*) FROM ElectronicLockKey WHERE RoomNumber = '101'").Rows(0)(0)))
    End Sub
End Class
