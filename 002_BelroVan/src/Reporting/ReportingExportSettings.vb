' Base for export classes that each write into their own folder. Each folder sits at the share
' path plus "Reports\" plus the folder name that the subclass passes in.
Imports System.IO
Imports BelroVan.Business

Namespace Reporting
    Public MustInherit Class ReportingExportSettings
        Private ReadOnly _folderName As String

        Protected Sub New(folderName As String)
            _folderName = folderName
        End Sub

        Private Function DirectoryExist() As Boolean
            Return Directory.Exists(DirectoryPath())
        End Function

        Protected Sub CreateDirectory()
            If Not DirectoryExist() Then
                Directory.CreateDirectory(DirectoryPath())
            End If
        End Sub

        Protected Function DirectoryPath() As String
            Dim VM_SharePath As String = Utility.VM_SharePath()

            ' The trailing backslash lets subclasses append a file name directly. The share path
            ' itself must already end with a separator, because it is concatenated without one.
            Return $"{VM_SharePath}Reports\{_folderName}\"
        End Function
    End Class
End Namespace
