Imports System.Reflection
Imports System.Windows.Forms
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The collection every test of this assembly joins. Its fixture makes Xlib safe for threads before
''' the first window opens, through the program's own start step (modMain.InitXlibThreads): Mono's X11
''' driver makes a Graphics on its hidden window for each new form (XplatUIX11.GetAutoScaleSize) and
''' never disposes it, so the finalizer thread calls Xlib on the display that the tests' thread is
''' using; without XInitThreads that corrupts the heap, and the runner dies at a later free ("double
''' free or corruption", "free(): invalid next size").
''' </summary>
<CollectionDefinition("Database")>
Public Class DatabaseCollection
    Implements ICollectionFixture(Of XlibThreads)
End Class

Public Class XlibThreads

    Public Sub New()
        GetType(frmMain).Assembly.GetType("BelroVan.modMain").GetMethod("InitXlibThreads", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
    End Sub

End Class

''' <summary>
''' The finalizer thread against the screens: a dialog that a screen shows and never disposes (the wait
''' list's ADD) is finalized while the window thread waits for it (modMain.ReleaseClosedForms, at
''' its idle once another form has closed), never by a collection run while a screen draws.
''' </summary>
<Collection("Database")>
Public Class ClosedDialogTests

    ''' <summary>Hung on the dialog: its finalizer notes whether a screen was drawing then.</summary>
    Private Class Probe
        Public Shared Drawing As Boolean, Finalized As Boolean, WhileDrawing As Boolean
        Protected Overrides Sub Finalize()
            Finalized = True
            WhileDrawing = WhileDrawing OrElse Drawing
        End Sub
    End Class

    <Fact>
    Public Sub AClosedDialogIsNotFinalizedWhileAScreenDraws()
        Dim sFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "bvdlg" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(sFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", IO.Path.Combine(sFolder, "BelroVan.db"))
        Dim tMain As Type = GetType(frmMain).Assembly.GetType("BelroVan.modMain")
        tMain.GetMethod("SetUpDi", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
        BelroVan.Controls.DesignTimeWorkaround.shouldExitConstructor = False
        HotelSetup.CopyTo(IO.Path.Combine(sFolder, "BelroVan.db"), "LEIS")
        SQLServer.Init(0, "")
        VM_Date.VM_InitDates()
        ' The program's start: the window thread, idle, lets go of the forms it saw open.
        Dim release As EventHandler = CType([Delegate].CreateDelegate(GetType(EventHandler), tMain.GetMethod("ReleaseClosedForms", BindingFlags.NonPublic Or BindingFlags.Static)), EventHandler)
        AddHandler Application.Idle, release
        ' The dialog is closed at an idle, after the program's step has seen it open, as a user's click comes.
        Dim closeDialog As EventHandler = Sub()
                                              For Each f As Form In Application.OpenForms.OfType(Of frmFroResResWaiList)().ToList()
                                                  If f.Tag Is Nothing Then f.Tag = New Probe
                                                  f.Close()
                                              Next
                                          End Sub
        Try
            Using frm As New frmMain
                HotelSetup.Run(frm, "SignIn", 1)
            End Using
            Using fo As frmFrontOffice = HotelSetup.OpenModule(Of frmFrontOffice)()
                HotelSetup.OpenScreen(Of Form)(fo, "FrontOffice.WaitList")
                AddHandler Application.Idle, closeDialog
                HotelSetup.Press(fo, "cmdAddWai_Click")
                RemoveHandler Application.Idle, closeDialog
                ' A collection while the screen draws, the finalizer thread let run before the drawing ends.
                AddHandler fo.Paint, Sub()
                                         Probe.Drawing = True
                                         GC.Collect()
                                         GC.WaitForPendingFinalizers()
                                         Probe.Drawing = False
                                     End Sub
                fo.Refresh()
                ' The wait list closed (its screen collects too), then the window thread's next idle.
                HotelSetup.Press(fo, "btnSubClose_Click")
                release(Nothing, EventArgs.Empty)
            End Using
            Assert.True(Probe.Finalized, "the dialog was not finalized when the window thread was idle")
            Assert.False(Probe.WhileDrawing, "the dialog was finalized while a screen was drawing")
        Finally
            RemoveHandler Application.Idle, closeDialog
            RemoveHandler Application.Idle, release
            SQLServer.Dispose()
            Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
            IO.Directory.Delete(sFolder, True)
        End Try
    End Sub

End Class
