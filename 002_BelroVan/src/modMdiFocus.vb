Imports System.Reflection

''' <summary>
''' A module window (frmMaintenance, frmAccounting, ...) shows its screens as MDI children, and
''' several screens load their lists when they are entered (Enter) or save when they are left
''' (Leave), as focus moves into and out of the active screen under Windows. Mono's WinForms raises
''' neither for a form hosted as an MDI child (only its Activated and Deactivate and the module
''' window's MdiChildActivate), so under Mono the module window raises them as its active screen
''' changes: Leave on the screen that was active (also when it was closed), then Enter on the new
''' one; and Leave on the active screen when the module window closes.
''' </summary>
Module modMdiFocus

    Private ReadOnly OnEnter As MethodInfo = GetType(Control).GetMethod("OnEnter", BindingFlags.NonPublic Or BindingFlags.Instance)
    Private ReadOnly OnLeave As MethodInfo = GetType(Control).GetMethod("OnLeave", BindingFlags.NonPublic Or BindingFlags.Instance)

    ''' <summary>Has the module window raise Enter and Leave on its screens (under Mono only; Windows raises them itself).</summary>
    Public Sub RaiseScreenFocus(ByVal frmModule As Form)
        If Type.GetType("Mono.Runtime") Is Nothing Then Exit Sub
        Dim frmActive As Form = Nothing
        AddHandler frmModule.MdiChildActivate,
            Sub()
                Dim frmNew As Form = frmModule.ActiveMdiChild
                If frmNew Is frmActive Then Exit Sub
                If frmActive IsNot Nothing Then OnLeave.Invoke(frmActive, New Object() {EventArgs.Empty})
                frmActive = frmNew
                If frmNew IsNot Nothing Then OnEnter.Invoke(frmNew, New Object() {EventArgs.Empty})
            End Sub
        AddHandler frmModule.FormClosed,
            Sub()
                If frmActive IsNot Nothing Then OnLeave.Invoke(frmActive, New Object() {EventArgs.Empty})
                frmActive = Nothing
            End Sub
    End Sub

End Module
