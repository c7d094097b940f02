Imports System.Reflection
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
