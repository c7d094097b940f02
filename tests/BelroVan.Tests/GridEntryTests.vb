Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' Typing into the new row of a set-up screen's grid, and a module's screen told it is entered,
''' on a new database after the program's own start-up steps (its container, its database and
''' ADMIN's sign-in); each screen is opened from its home form as its menu opens it.
''' </summary>
<Collection("Database")>
Public Class GridEntryTests
    Implements IDisposable

    Private ReadOnly mFolder As String
    Private ReadOnly mMessages As New List(Of String)
    Private ReadOnly mTimer As New Timer With {.Interval = 100}
    Private mHome As Form
    Private Shared ReadOnly NewParent As FieldInfo = GetType(frmMain).Assembly.GetType("BelroVan.modMain").GetField("NewParent", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static)

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvge" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        GetType(frmMain).Assembly.GetType("BelroVan.modMain").GetMethod("SetUpDi", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
        SQLServer.Init(0, "")
        Using frm As New frmMain
            GetType(frmMain).GetMethod("SignIn", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {1})
        End Using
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

    ''' <summary>Records each message box's text and presses its first button.</summary>
    Private Sub AnswerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.GetType().FullName.Contains("MessageBox") OrElse Not f.Visible Then Continue For
            Dim sText As String = f.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(x) x.FieldType Is GetType(String)).
                Select(Function(x) CStr(x.GetValue(f))).FirstOrDefault(Function(s) Not String.IsNullOrEmpty(s))
            mMessages.Add(sText)
            f.Controls.OfType(Of Button)().First().PerformClick()
        Next
    End Sub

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

    Private Shared Function Screen(Of T As Form)(ByVal home As Form) As T
        Return home.MdiChildren.OfType(Of T)().Single(Function(f) Not f.IsDisposed)
    End Function

    Private Shared Function Find(Of T As Control)(ByVal frm As Control, ByVal sName As String) As T
        Return CType(frm.Controls.Find(sName, True).Single(), T)
    End Function

    Private Shared Sub Click(ByVal frm As Object, ByVal sHandler As String)
        frm.GetType().GetMethod(sHandler, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {frm, EventArgs.Empty})
        Pump()
    End Sub

    Private Shared ReadOnly WndProc As MethodInfo = GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)

    ''' <summary>
    ''' A key as the message loop hands it to the grid (no window of the test has the keyboard's
    ''' focus): its key-down, offered to the key handling first, then the character it types.
    ''' </summary>
    Private Shared Sub Key(ByVal dgv As DataGridView, ByVal k As Keys, ByVal ch As Char)
        Dim m As Message = Message.Create(dgv.Handle, &H100, New IntPtr(k), IntPtr.Zero)
        If dgv.PreProcessMessage(m) Then
            Pump()
            Return
        End If
        WndProc.Invoke(dgv, New Object() {m})
        If ch <> Nothing Then
            m = Message.Create(dgv.Handle, &H102, New IntPtr(AscW(ch)), IntPtr.Zero)
            If Not dgv.PreProcessMessage(m) Then WndProc.Invoke(dgv, New Object() {m})
        End If
        Pump()
    End Sub

    ''' <summary>Types the text into the grid's current cell, then the key that ends it (Tab, Enter).</summary>
    Private Shared Sub Type(ByVal dgv As DataGridView, ByVal sText As String, ByVal kEnd As Keys)
        For Each ch As Char In sText
            Key(dgv, If(ch = " "c, Keys.Space, CType(AscW(Char.ToUpperInvariant(ch)), Keys)), ch)
        Next
        Key(dgv, kEnd, Nothing)
    End Sub

    ''' <summary>The grid's DataGridView, with the cursor put on its new row in the column given (as a click there does).</summary>
    Private Shared Function NewRow(ByVal grd As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal iCol As Integer) As DataGridView
        Dim dgv As DataGridView = grd.Controls.OfType(Of DataGridView)().Single()
        dgv.CurrentCell = dgv.Rows(dgv.NewRowIndex).Cells(grd.Columns(iCol).DataField)
        Pump()
        Return dgv
    End Function

    Private Shared Function Value(ByVal sSQL As String) As Object
        Return SQLServer.ExecSQLReturnDT(sSQL, "Value").Rows(0)(0)
    End Function

    Private Shared Function Rows(ByVal sSQL As String) As String
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT(sSQL, "Rows")
        Return String.Join(";", dt.Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray)))
    End Function

    ''' <summary>
    ''' A section typed into the new row of the housekeeping sections grid (its code, Tab, its
    ''' description, Enter) is saved with both.
    ''' </summary>
    <Fact>
    Public Sub SectionTypedIntoTheNewRowIsSaved()
        Dim home As frmHSKP_Home = OpenHome(Of frmHSKP_Home)()
        Click(home, "btnHSKP_Setup_B_Click")
        Dim frm As frmHSKP_SetHouSec = Screen(Of frmHSKP_SetHouSec)(home)
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdSections")
        Dim dgv As DataGridView = NewRow(grd, 1)
        Type(dgv, "NW", Keys.Tab)
        Type(dgv, "North wing", Keys.Enter)

        Assert.Equal("NW|North wing", Rows("SELECT Code, Description FROM HSKPSection"))
        Assert.Empty(mMessages)
    End Sub

    ''' <summary>
    ''' A common area typed into the new row of the maintenance set-up screen: without its
    ''' description the row is refused (all fields are required); with it, the row is saved and
    ''' shown again with its stored key.
    ''' </summary>
    <Fact>
    Public Sub CommonAreaTypedIntoTheNewRowIsSavedOnceComplete()
        Dim home As frmMaintenance = OpenHome(Of frmMaintenance)()
        Click(home, "pbSetupMaintenance_Click")
        Dim frm As frmManSetMai = Screen(Of frmManSetMai)(home)
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdCommonAreas")
        Dim dgv As DataGridView = NewRow(grd, 1)
        Type(dgv, "POOL", Keys.Tab)
        grd.UpdateData()
        Assert.Equal("", Rows("SELECT CommonAreaCode, Description FROM MaintCommonArea"))

        Type(dgv, "Pool deck", Keys.Enter)
        grd.UpdateData()
        Pump()

        Assert.Equal("POOL|Pool deck", Rows("SELECT CommonAreaCode, Description FROM MaintCommonArea"))
        Assert.Equal(CInt(Value("SELECT CommonAreaCodeID FROM MaintCommonArea")), CInt(grd.Columns(0).CellValue(0)))
        Assert.Equal(1, grd.RowCount)
        Assert.Equal({"All fields are required."}, mMessages)
    End Sub

    ''' <summary>
    ''' The warranty screen fills its list of warranty items when it is entered: the maintenance
    ''' window, opened from the main window's button, shows it from its Warranty button with the
    ''' items stored.
    ''' </summary>
    <Fact>
    Public Sub WarrantyScreenListsItsItemsWhenOpenedFromTheMaintenanceWindow()
        SQLServer.ExecSQL("INSERT INTO MaintWarrantyItem (WarrantyItemID, Description, CompanyName, PurchaseDate, WarrantyExpires) VALUES (4, 'Ice machine', 'Cold Co', '2026-01-05', '2028-01-05'), (5, 'Boiler', 'Heat Inc', '2025-03-01', '2030-03-01')")
        Dim sShown As String = Nothing
        Dim tmr As New Timer With {.Interval = 50}
        ' Run once the maintenance window is open (it is a dialog of the main window).
        AddHandler tmr.Tick,
            Sub()
                tmr.Stop()
                Dim home As Form = CType(NewParent.GetValue(Nothing), Form)
                Try
                    Click(home, "pbWarranty_Click")
                    Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(Screen(Of frmManWarranNew)(home), "grdWarrantyItem")
                    sShown = String.Join(";", Enumerable.Range(1, grd.Rows.Count - 1).Select(Function(r) grd(r, 1) & "|" & grd(r, 2)))
                Catch ex As Exception
                    sShown = ex.ToString()
                Finally
                    home.Close()
                End Try
            End Sub
        Using main As New frmMain
            tmr.Start()
            Click(main, "pbBtn4_Click")
        End Using
        tmr.Dispose()

        Assert.Equal("Boiler|Heat Inc;Ice machine|Cold Co", sShown)
    End Sub

End Class
