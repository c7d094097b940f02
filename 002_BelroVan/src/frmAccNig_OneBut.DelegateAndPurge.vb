' Masks stored guest card numbers and driver licenses so only the last four characters stay
' readable. The card pass edits rows of the table from NightAudit.GetCCNumToPurge and saves them
' all in one Tables.Update call. The license pass writes each masked value straight back to
' GuestHistory with its own SQL update. Both passes read a value as plain text when it is shorter
' than 24 characters and decrypt it otherwise, and always store the masked result encrypted. Each
' pass has its own Try, so a failure in the card pass still lets the license pass run, and errors
' are discarded.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.Globals

Partial Public Class frmAccNig_OneBut
    Inherits System.Windows.Forms.Form

    ' Event Declarations :

    Public Delegate Sub LoadMDIChildEventHandler(ByVal sender As Object, ByVal e As MDIChildEventArgs)

    Private Sub PurgeSensitiveData()
        '*********************************************************************
        '*  - 5.6.3 -Purge sensitive Guest's Credit Card Info
        '*      Project : PCI-DSS 
        '*********************************************************************
        Dim cardData As DataTable
        Dim cardRow As DataRow

        Dim dlData As DataTable
        Dim dlRow As DataRow

        Dim strCCNum As String
        Dim strDriverLicense As String

        Dim strMaskCCNum As String
        Try

            cardData = NightAudit.GetCCNumToPurge()
            If Not cardData Is Nothing Then
                If cardData.Rows.Count > 0 Then

                    For Each cardRow In cardData.Rows

                        If Not IsDBNull(cardRow("CCNum")) Then
                            ' Values shorter than 24 characters are taken as not yet encrypted. A
                            ' value that fails to decrypt becomes empty and the row is left
                            ' unchanged.
                            If Len(CStr(cardRow("CCNum"))) < 24 Then
                                strCCNum = Trim(CStr(cardRow("CCNum")))
                            Else
                                Try
                                    strCCNum = Crypto2011.DecryptData(CStr(cardRow("CCNum")))
                                Catch ex As Exception
                                    strCCNum = ""
                                End Try
                            End If
                            If strCCNum <> "" Then
                                ' Everything but the last four characters becomes X: a 16-digit
                                ' number ending 1111 becomes twelve X then 1111. Masking an
                                ' already masked value gives the same text, so rerunning the purge
                                ' changes nothing more.
                                strMaskCCNum = StrDup(Len(strCCNum) - 4, "X")
                                cardRow("CCNum") = Crypto2011.EncryptData(strMaskCCNum & Microsoft.VisualBasic.Right(strCCNum, 4))
                            End If
                        End If
                    Next
                    Tables.Update(cardData)
                    ' Marks the edited rows unchanged once Tables.Update has written them.
                    cardData.AcceptChanges()
                End If
            End If
        Catch ex As Exception

        End Try

        Try
            dlData = NightAudit.GetDLNumToPurge()
            If Not dlData Is Nothing Then
                If dlData.Rows.Count > 0 Then

                    For Each dlRow In dlData.Rows
                        strDriverLicense = ""
                        If Not IsDBNull(dlRow("DriverLicense")) Then
                            If CType(dlRow("DriverLicense"), String).Length < 24 Then
                                strDriverLicense = Trim(CStr(dlRow("DriverLicense")))
                            Else
                                Try
                                    strDriverLicense = Crypto2011.DecryptData(CStr(dlRow("DriverLicense")))
                                Catch ex As Exception
                                    strDriverLicense = ""
                                End Try
                            End If
                            If strDriverLicense <> "" Then
                                ' Licenses of four characters or fewer are never masked, and a
                                ' leading X marks a value as already masked. Under Option Compare
                                ' Text a lowercase x counts too.
                                If strDriverLicense.Length > 4 Then
                                    If Microsoft.VisualBasic.Left(strDriverLicense, 1) <> "X" Then
                                        strMaskCCNum = StrDup(Len(strDriverLicense) - 4, "X")
                                        Dim guestHistoryID As Integer = CInt(dlRow("GuestHistoryID"))
                                        Dim encryptedDriverLicense As Object
                                        encryptedDriverLicense = Crypto2011.EncryptData(strMaskCCNum & Microsoft.VisualBasic.Right(strDriverLicense, 4))
                                        Try
                                            ' Single quotes in the ciphertext are doubled so the
                                            ' value stays one SQL string literal. A failed update
                                            ' only skips this row.
                                            SQLServer.ExecSQL("Update GuestHistory Set DriverLicense = '" & Replace(CStr(encryptedDriverLicense), "'", "''") & "' Where GuestHistoryID = " & guestHistoryID.ToString & ";")
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
