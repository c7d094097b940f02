Imports System.IO
Imports BelroVan.Business.Globals

''' <summary>
''' Mails an exported report file through the property's e-mail setup; what went wrong is kept
''' in ErrorMessages for the caller to show.
''' </summary>
Public Class ReportEmailer

    Private ReadOnly m_sFile As String
    Private ReadOnly m_sTo As String
    Private ReadOnly m_sSubject As String
    Private ReadOnly m_sBody As String

    Public ReadOnly Property ErrorMessages As New List(Of String)

    Public Sub New(ByVal sExportPath As String, ByVal sTo As String, ByVal sSubject As String, ByVal sBody As String)
        m_sFile = sExportPath
        m_sTo = sTo
        m_sSubject = sSubject
        m_sBody = sBody
    End Sub

    ''' <summary>Sends the file; False (with the reasons in ErrorMessages) when it could not be sent.</summary>
    Public Function SendExportedReport() As Boolean
        ErrorMessages.Clear()
        If String.IsNullOrWhiteSpace(m_sTo) OrElse Not Utility.IsValidEMail(m_sTo) Then ErrorMessages.Add("The e-mail address '" & m_sTo & "' is not valid.")
        If Not File.Exists(m_sFile) Then ErrorMessages.Add("The report file " & m_sFile & " was not found.")
        If ErrorMessages.Count > 0 Then Return False
        If Not UtilityEmail.EmailDocument(m_sFile, m_sTo, m_sSubject, m_sBody, Utility.GetHotelName()) Then
            ErrorMessages.Add("The e-mail to " & m_sTo & " could not be sent; check the e-mail setup.")
            Return False
        End If
        Return True
    End Function
End Class
