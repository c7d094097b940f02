Imports BelroVan.Business.Globals

''' <summary>
''' The phrases of the database's Translation table (LanguageID, Phrase, TranslatedText), read
''' once per language and kept until reset. Translate looks phrases up here; the table ships
''' empty, so every lookup misses and the program's own texts stay.
''' </summary>
Public Class TranslationModel
    Private Shared ReadOnly mLock As New Object
    Private Shared mPhrases As New Dictionary(Of Integer, Dictionary(Of String, String))

    ''' <summary>Forgets the phrases read so far; the next lookup reads the table again.</summary>
    Public Shared Sub reset()
        SyncLock mLock
            mPhrases = New Dictionary(Of Integer, Dictionary(Of String, String))
        End SyncLock
    End Sub

    ''' <summary>The phrases of one language, phrase to translated text (phrase compared without case).</summary>
    Friend Shared Function Phrases(ByVal iLanguageID As Integer) As Dictionary(Of String, String)
        SyncLock mLock
            Dim d As Dictionary(Of String, String) = Nothing
            If Not mPhrases.TryGetValue(iLanguageID, d) Then
                d = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT [LanguageID], [Phrase], [TranslatedText] FROM [Translation]", "Translation")
                For Each dr As DataRow In dt.Rows
                    If Not IsDBNull(dr("LanguageID")) AndAlso CInt(dr("LanguageID")) = iLanguageID AndAlso
                       Not IsDBNull(dr("Phrase")) AndAlso Not IsDBNull(dr("TranslatedText")) Then
                        d(CStr(dr("Phrase"))) = CStr(dr("TranslatedText"))
                    End If
                Next
                mPhrases(iLanguageID) = d
            End If
            Return d
        End SyncLock
    End Function
End Class
