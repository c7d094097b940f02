Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The program's start, run as a user runs it: modMain.Main on a new database, driven through the
''' main window's buttons by a timer on the window thread.
''' </summary>
<Collection("Database")>
Public Class StartTests
    Implements IDisposable

    Private ReadOnly mFolder As String

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvstart" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        ' A program that starts has nobody signed in; other tests of this process may have left someone.
        VM_EmpLogIn.EmployeeID = 0
        VM_EmpLogIn.EmpLogIn = ""
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal frm As Form, ByVal sName As String) As T
        Return CType(frm.Controls.Find(sName, True).Single(), T)
    End Function

    ''' <summary>Clicks a button of the form later, from the window's message loop (the click may open a dialog that waits).</summary>
    Private Shared Sub ClickLater(ByVal frm As Form, ByVal sHandler As String)
        Dim m As MethodInfo = frm.GetType().GetMethod(sHandler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        frm.BeginInvoke(New Action(Sub() m.Invoke(frm, New Object() {frm, EventArgs.Empty})))
    End Sub

    ''' <summary>The program's module (modMain), which is not public.</summary>
    Private Shared ReadOnly ModMain As Type = GetType(frmMain).Assembly.GetType("BelroVan.modMain")

    ''' <summary>The module window open over the main window (NewParent()).</summary>
    Private Shared Function NewParent() As Form
        Return CType(ModMain.GetField("NewParent", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), Form)
    End Function

    Private Shared Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
    End Function

    <Fact>
    Public Sub StartRefusesAWrongPasswordSignsAdminInOpensAModuleAndReturnsToTheMainWindow()
        Dim seen As New List(Of String)
        Dim iStep As Integer = 0
        Dim dStepStart As Date = Date.Now
        Dim tmr As New Timer With {.Interval = 250}
        AddHandler tmr.Tick,
            Sub()
                Dim frmMainWindow As frmMain = OpenForm(Of frmMain)()
                Dim dlg As AutoLogOff = OpenForm(Of AutoLogOff)()
                Dim msg As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name.Contains("MessageBox"))
                Dim iWas As Integer = iStep
                Select Case iStep
                    Case 0 ' the main window shows, nobody signed in: sign in
                        If frmMainWindow IsNot Nothing AndAlso Find(Of PictureBox)(frmMainWindow, "pbLogin").Visible Then
                            seen.Add("main window")
                            ClickLater(frmMainWindow, "pbLogin_Click") : iStep = 1
                        End If
                    Case 1 ' a wrong password
                        If dlg IsNot Nothing Then
                            Find(Of TextBox)(dlg, "txtUserName").Text = "ADMIN"
                            Find(Of TextBox)(dlg, "txtPassword").Text = "wrong"
                            ClickLater(dlg, "cmdOK_Click") : iStep = 2
                        End If
                    Case 2 ' is refused with a message; then the right one (none)
                        If msg IsNot Nothing Then
                            seen.Add("refused as employee " & VM_EmpLogIn.EmployeeID)
                            msg.Controls.OfType(Of Button)().First().PerformClick()
                        ElseIf dlg IsNot Nothing AndAlso seen.Count = 2 Then
                            Find(Of TextBox)(dlg, "txtPassword").Text = ""
                            ClickLater(dlg, "cmdOK_Click") : iStep = 3
                        End If
                    Case 3 ' signed in: the module buttons show; open maintenance
                        If dlg Is Nothing AndAlso VM_EmpLogIn.EmployeeID > 0 Then
                            seen.Add("signed in as " & VM_EmpLogIn.EmpLogIn & ", buttons " & Find(Of PictureBox)(frmMainWindow, "pbBtn4").Visible)
                            ClickLater(frmMainWindow, "pbBtn4_Click") : iStep = 4
                        End If
                    Case 4 ' the maintenance window is the open module; close it
                        Dim frmModule As frmMaintenance = OpenForm(Of frmMaintenance)()
                        If frmModule IsNot Nothing AndAlso NewParent() Is frmModule Then
                            seen.Add("module " & frmModule.Name & " for " & Find(Of Label)(frmModule, "lblUser").Text)
                            ClickLater(frmModule, "pbClose_Click") : iStep = 5
                        End If
                    Case 5 ' back at the main window: sign off
                        If NewParent() Is Nothing AndAlso OpenForm(Of frmMaintenance)() Is Nothing AndAlso frmMainWindow IsNot Nothing Then
                            seen.Add("back at the main window")
                            ClickLater(frmMainWindow, "pbLogoff_Click") : iStep = 6
                        End If
                    Case 6 ' signed off: exit
                        If VM_EmpLogIn.EmployeeID = 0 AndAlso Find(Of PictureBox)(frmMainWindow, "pbLogin").Visible Then
                            seen.Add("signed off")
                            tmr.Stop()
                            ClickLater(frmMainWindow, "pbExit_Click")
                        End If
                End Select
                If iStep <> iWas Then dStepStart = Date.Now
                If Date.Now > dStepStart.AddSeconds(90) Then
                    ' A step that never comes ends the program, so the test fails instead of waiting.
                    seen.Add("stuck at step " & iStep)
                    tmr.Stop()
                    For Each f As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
                        f.Close()
                    Next
                End If
            End Sub
        tmr.Start()

        ' A new process starts with nobody signed in (other tests of this run sign employees in).
        VM_EmpLogIn.EmployeeID = 0
        ModMain.GetMethod("Main", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)

        Assert.Equal(New String() {"main window", "refused as employee 0", "signed in as ADMIN, buttons True",
                                   "module frmMaintenance for ADMIN", "back at the main window", "signed off"}, seen.ToArray())
        Assert.Equal(1, CInt(SQLServer.ExecSQLReturnDT("SELECT COUNT(*) FROM SecurityLog WHERE Description = 'Invalid Login Attempt: ADMIN' AND SecLogType = 1", "SecurityLog").Rows(0)(0)))
    End Sub

    ''' <summary>A letter typed into a field, with no mouse move, counts as activity for the automatic sign-off.</summary>
    <Fact>
    Public Sub TypingRefreshesTheSignOffTime()
        Dim fSignOff As FieldInfo = ModMain.GetField("dSign_Off_Timer", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static)
        fSignOff.SetValue(Nothing, Date.Now.AddHours(-1))
        Dim m As Message = Message.Create(IntPtr.Zero, &H100, New IntPtr(Keys.A), IntPtr.Zero)
        Assert.False(New clsWinMsgFilter().PreFilterMessage(m))
        Assert.True(CDate(fSignOff.GetValue(Nothing)) > Date.Now.AddMinutes(-1))
    End Sub

End Class
