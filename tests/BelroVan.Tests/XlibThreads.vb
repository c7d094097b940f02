Imports System.Runtime.InteropServices
Imports Xunit

''' <summary>
''' The collection every test of this assembly joins. Its fixture makes Xlib safe for threads before
''' the first window opens: Mono's X11 driver makes a Graphics on its hidden window for each new form
''' (XplatUIX11.GetAutoScaleSize) and never disposes it, so the finalizer thread calls Xlib on the
''' display that the tests' thread is using; without XInitThreads that corrupts the heap, and the
''' runner dies at a later free ("double free or corruption", "free(): invalid next size").
''' </summary>
<CollectionDefinition("Database")>
Public Class DatabaseCollection
    Implements ICollectionFixture(Of XlibThreads)
End Class

Public Class XlibThreads

    <DllImport("libX11.so.6")>
    Private Shared Function XInitThreads() As Integer
    End Function

    Public Sub New()
        If Environment.OSVersion.Platform = PlatformID.Unix Then XInitThreads()
    End Sub

End Class
