' xUnit tests that read and write the real local-machine registry to check how
' IsThis.ServerInstall reads IsServer and what DoStuff.UpdateRegistry stores.
Imports Microsoft.Win32
Imports Wrap_Up_Installer
Imports Xunit

' Under Mono the machine registry is kept in files; each test writes the install key and removes it again.
Public Class RegistryTests
    Implements IDisposable

    Private Const KeyPath As String = "SOFTWARE\Image Technology\BelroVan\Data"

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Removes the whole parent tree, not only KeyPath; False stops an exception when a test
        ' never created it.
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Image Technology", False)
    End Sub

    <Fact>
    Public Sub ServerInstall_FollowsTheIsServerValue()
        ' Runs before this test writes the key, so an absent value must count as not a server.
        Assert.False(IsThis.ServerInstall())
        Using key = Registry.LocalMachine.CreateSubKey(KeyPath)
            key.SetValue("IsServer", "TRUE")
        End Using
        Assert.True(IsThis.ServerInstall())
        Using key = Registry.LocalMachine.CreateSubKey(KeyPath)
            key.SetValue("IsServer", "no")
        End Using
        Assert.False(IsThis.ServerInstall())
    End Sub

    <Fact>
    Public Sub UpdateRegistry_PointsTheInstallAtTheServer()
        Registry.LocalMachine.CreateSubKey(KeyPath).Close()
        DoStuff.UpdateRegistry("  hotelsrv ")
        Using key = Registry.LocalMachine.OpenSubKey(KeyPath)
            ' The input "  hotelsrv " shows the name is trimmed before a backslash and the fixed
            ' suffix are added.
            Assert.Equal("hotelsrv\VMATRIX2016", key.GetValue("DBDataSource"))
            Assert.Equal("hotelsrv\VM_Shared", key.GetValue("SharePath"))
        End Using
    End Sub

End Class
