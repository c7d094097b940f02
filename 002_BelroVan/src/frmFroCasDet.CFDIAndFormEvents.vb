' Handles a folio's stamped-receipt print and email, plus this form's date, combo and closing
' events. PrintEmailCFDI checks the stamp and looks up the guest's email. It then asks the user
' what to do, prints through CashieringFolio, and emails a PDF and XML pair written to a temp
' share folder. The date boxes and posting-type combo push preview values to a parent
' frmFrontOffice and rebuild the charges grid, but only once blnLoadingForm is False. Option
' Compare Text makes every string comparison here case-insensitive, so "frmFrontoffice" matches
' the parent's name and the status checks ignore case.
Option Compare Text
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.IO
Imports ElectronicLocks.Common.Helpers
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Container
Imports BelroVan.Shared.Contracts.Interfaces

Partial Public Class frmFroCasDet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing unless a service is supplied and reports this folio as stamped. Cancelling the
    ''' dialog ends the method before anything is printed or sent.
    ''' </summary>
    Public Sub PrintEmailCFDI(mexTaxService As [Shared].Contracts.Interfaces.IMexTaxService)
        If mexTaxService IsNot Nothing AndAlso mexTaxService.IsFolioStamped(mintFolioID, mintFolioType) Then
            ' Assumes dtFolio already holds at least one row. The email is looked up only for a
            ' positive GuestHistoryID, otherwise it stays empty.
            Dim guestHistoryId = CType(dtFolio.Rows(0)("GuestHistoryID"), Integer)
            Dim email = String.Empty
            If guestHistoryId > 0 Then
                email = Reservation.GetGuestEmail(guestHistoryId)
            End If

            ' Email is proposed by default only when an address was found. The dialog's choices
            ' then replace both the flag and the address.
            Dim sendEmail As Boolean = Not String.IsNullOrWhiteSpace(email)
            Dim isPrintingFolio As Boolean
            Using frmFroEmailFolio As frmFroEmailFolio = FormsHelper.Create(Of frmFroEmailFolio)()
                frmFroEmailFolio.RatePrivate_Reservation = m_bRatePrivate_Reservation
                frmFroEmailFolio.EmailFolio = sendEmail
                frmFroEmailFolio.EmailAddress = email
                frmFroEmailFolio.StartPosition = FormStartPosition.CenterParent
                frmFroEmailFolio.TopLevel = True
                If frmFroEmailFolio.ShowDialog = DialogResult.Cancel Then Return
                sendEmail = frmFroEmailFolio.EmailFolio
                ' Unticking email in the dialog blanks the address, so the send branch below is
                ' skipped.
                email = If(frmFroEmailFolio.EmailFolio, frmFroEmailFolio.EmailAddress, String.Empty)
                isPrintingFolio = frmFroEmailFolio.PrintFolio
            End Using

            Dim cashieringReport As CashieringFolio = FormsHelper.Create(Of CashieringFolio)()
            cashieringReport.MailFrom = Utility.GetHotelEmail()
            cashieringReport.MailTo = email

            ' An invalid From date sends default dates for both ends. A valid From with an invalid
            ' Thru sends only Thru as the default date.
            If IsDate(Trim(txtDateFrom.Text)) Then
                cashieringReport.Preview_DateFrom = CDate(Trim(txtDateFrom.Text))
                cashieringReport.Preview_DateTo = If(IsDate(Trim(txtDateThru.Text)), CDate(Trim(txtDateThru.Text)), VM_Date.gdatDefaultDate)
            Else
                cashieringReport.Preview_DateFrom = VM_Date.gdatDefaultDate
                cashieringReport.Preview_DateTo = VM_Date.gdatDefaultDate
            End If

            If isPrintingFolio Then
                ' Type 1 uses the single-folio print and type 2 the group print. Any other type
                ' prints nothing.
                If (mintFolioType = 1) Then
                    cashieringReport.PrintCashieringFolio(mintFolioID, 0, False, False, isPrintingFolio, False, False, "", "", 0, False, 0)
                ElseIf (mintFolioType = 2) Then
                    cashieringReport.PrintGroupCashieringFolio(mintFolioID, 0, False, isPrintingFolio, False, False, "", "", False)
                End If
            End If
            ' Sending needs both the user's choice and a non-empty address.
            If sendEmail AndAlso String.IsNullOrEmpty(email) = False Then
                If sendEmail Then
                    'Get the Cfdi attached to this Folio
                    Dim cfdi = mexTaxService.GetCfdiFromSubFolio(mintFolioID, mintFolioType)
                    ' Stops before any file is created when the stored receipt has no XML.
                    If String.IsNullOrWhiteSpace(cfdi.CfdiXml) Then
                        MsgBox("Recibo Certificado ya no contiene el XML!")
                        Return
                    End If
                    ' Subject is hotel name, the receipt's creation date in short format and its
                    ' UUID, separated by spaces.
                    Dim strSubject As String = Utility.GetHotelName() & " " & Format(cfdi.Created, VM_Date.VM_DateInfo.dtShortFormat) & " Folio: " & cfdi.Uuid
                    Dim cashieringFolioReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
                    Try
                        Dim dir As String = Path.Combine(Utility.VM_SharePath(), "Reports\Temp\")
                        Dim xmlName = $"{cfdi.Uuid}.xml"
                        ' A separate service instance is created for the report classes instead of
                        ' reusing the mexTaxService parameter.
                        Dim reportTaxService = FormsHelper.Create(Of [Shared].Contracts.Interfaces.IMexTaxService)()
                        Select Case mintFolioType
                            Case 1
                                ' Unlike the preview block above, CDate here parses the text boxes
                                ' directly. Unparsable date text raises an exception, which the
                                ' Catch below shows as a send error.
                                cashieringFolioReport = New Business.Front_Office.Cashiering.Reports.CashieringFolioForReservation(reportTaxService, mintFolioID) _
                                    .Generate(sendEmail, False, False, False, False, CDate(Trim(txtDateFrom.Text)), CDate(Trim(txtDateThru.Text)), 0, 0, 0, False)

                            Case 2
                                cashieringFolioReport = New Business.Front_Office.Cashiering.Reports.CashieringFolioForGroup(reportTaxService, mintFolioID) _
                                    .Generate(sendEmail, False, False, False, CDate(Trim(txtDateFrom.Text)), CDate(Trim(txtDateThru.Text)), 0, 0, 0, False)

                        End Select
                        ' Both files are named after the UUID, so resending the same receipt
                        ' targets the same paths.
                        Dim pdfFilename As String = Path.Combine(dir, $"{cfdi.Uuid}.pdf")
                        Dim xmlFilename As String = Path.Combine(dir, xmlName)
                        If Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)

                        Dim fileNames = {pdfFilename, xmlFilename}
                        ' The old copies must be removed first because WriteToFile appends.
                        ' Skipping this would add the new XML onto an earlier file.
                        DeleteFiles(fileNames)
                        WriteToFile(xmlFilename, cfdi.CfdiXml)
                        cashieringFolioReport.ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, pdfFilename)

                        ' Attaches both the PDF and the XML to one message.
                        Globals.UtilityEmail.EmailMultipleDocument(fileNames, email, strSubject, "Favor de encontrar adjuntos tanto un archivo PDF como uno XML de su factura", "")

                        ' Temp files are removed only after a successful send. After a failure
                        ' they remain until the next send of the same UUID deletes them.
                        DeleteFiles(fileNames)
                        MsgBox("Recibo Certificado enviado a " & email)
                    Catch ex As Exception
                        MsgBox("Error al enviar correo: " & ex.Message)
                    Finally
                        ' Closes and disposes the Crystal report whether or not the export or
                        ' email failed.
                        If cashieringFolioReport IsNot Nothing Then
                            cashieringFolioReport.Close()
                            cashieringFolioReport.Dispose()
                        End If
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each delete is wrapped separately, so a locked or missing file does not stop the remaining
    ''' paths from being tried.
    ''' </summary>
    Private Sub DeleteFiles(pathToFiles As String())
        Dim fileNames As List(Of String) = pathToFiles.ToList()
        fileNames.ForEach(New Action(Of String)(Sub(path)
                                                    Try
                                                        If File.Exists(path) Then
                                                            File.Delete(path)
                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                End Sub))
    End Sub

    Private Sub WriteToFile(filePath As String, [contents] As String)
        ' Opens in append mode with UTF-8 encoding, so callers must delete any existing file to
        ' get a fresh one.
        Using sw As New StreamWriter(filePath, True, System.Text.Encoding.UTF8)
            sw.Write([contents])
        End Using
    End Sub

#Region "Events - Form"


    'Combo Type Click
    Private Sub cboPostingTypes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPostingTypes.SelectedIndexChanged

        ' Ignores selection changes raised while the form is still loading.
        If blnLoadingForm = False Then

            If Me.ParentForm.Name = "frmFrontoffice" Then
                ' Stores the combo's index, not a posting type ID, on the parent.
                CType(Me.ParentForm, frmFrontOffice).Preview_PostingTypeID = cboPostingTypes.SelectedIndex
            End If

            'Refresh grid as more stuff should be realized for this one like if Type=Taxes Codes=only Taxes codes
            'Fill changes
            Setup_grdCharges()

        End If

    End Sub

    'used to grab values for preview report
    Private Sub txtDate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateFrom.Leave, txtDateThru.Leave
        ' Empty or unparsable date text is pushed to the parent as VM_Date.gdatDefaultDate rather
        ' than rejected.
        If blnLoadingForm = False Then

            If Me.ParentForm.Name = "frmFrontoffice" Then
                If IsDate(Trim(txtDateFrom.Text)) Then
                    CType(Me.ParentForm, frmFrontOffice).Preview_DateFrom = CDate(Trim(txtDateFrom.Text))
                Else
                    CType(Me.ParentForm, frmFrontOffice).Preview_DateFrom = VM_Date.gdatDefaultDate
                End If

                If IsDate(Trim(txtDateThru.Text)) Then
                    CType(Me.ParentForm, frmFrontOffice).Preview_DateTo = CDate(Trim(txtDateThru.Text))
                Else
                    CType(Me.ParentForm, frmFrontOffice).Preview_DateTo = VM_Date.gdatDefaultDate
                End If
            End If

            'Refresh grid as more stuff should be realized for this one like if Type=Taxes Codes=only Taxes codes
            'Fill changes
            Setup_grdCharges()

        End If

    End Sub

    Private Sub frmFroCasDet_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        ' The transaction log is saved whenever focus leaves the form, as well as on closing.
        SaveTransLog()
    End Sub

    Private Sub frmFroCasDet_Closing(sender As Object, e As CancelEventArgs) Handles Me.FormClosing

        Dim msg As String = m_sMsg_0xe479c4f4_Folio_Balance_must_be_0_before_

        ' Closing needs a zero balance in three cases: a type 3 folio flagged GuestLedger, a
        ' reservation status of OUT, or GTD/HLD status when pre-check-in posting is allowed.
        ' Because of OrElse, getResStatus is evaluated even when the folio type is 3 but
        ' GuestLedger is false.
        If (mintFolioType = 3 AndAlso CType(dtFolio.Rows(0)("GuestLedger"), Boolean)) OrElse (getResStatus() = "OUT" OrElse (mbAllowPostPreCheckIn AndAlso (getResStatus() = "GTD" OrElse getResStatus() = "HLD"))) Then
            If Not IsZeroBalance Then
                MsgBox(msg)
                ' Cancelling keeps the form open and returns before SaveTransLog runs.
                e.Cancel = True
                Return
            End If
        End If

        SaveTransLog()
        ' Reloads the sub-folio to refresh its type and payment method before the cash-drawer
        ' check.
        Dim dtSubFolio As DataTable = Cashiering.GetSubFolioByID(mintFolioID, mintFolioType)

        If dtSubFolio IsNot Nothing AndAlso dtSubFolio.Rows.Count > 0 Then
            mintSubFolioTypeID = CInt(dtSubFolio.Rows(0)("SubFolioTypeID"))
            mintPaymentMethodID = CInt(dtSubFolio.Rows(0)("PaymentMethodID"))

            'find if subFolio is cash
            If mintFolioType = enFolioType.Reservation AndAlso getResStatus() = "IN" AndAlso mintSubFolioTypeID = 3 Then
                ' Applies only to a checked-in reservation whose sub-folio type is 3, and only for
                ' payment method 12 or 13.
                If mintPaymentMethodID = 12 OrElse mintPaymentMethodID = 13 Then
                    ' Reads the balance from the displayed text, so non-numeric text raises here.
                    mdecEndBalance = CDec(txtFolioBalance.Text)

                    ' Only a negative balance triggers the message. For room 101 and guest "Ana
                    ' Ruiz", it is built as "PBX~CreditChangeCashDrawer~101~0~" followed by the
                    ' name with its non-alphanumeric characters stripped.
                    If 0 > mdecEndBalance Then
                        Dim strRoomNum As String = Reservation.GetRoomNumByResID(mintResID)

                        DeviceServer.sbSend(enFNCodesToSRV.MsgToMiniPMS_Service,
                                             "PBX~" & enAction.CreditChangeCashDrawer.ToString & "~" & strRoomNum & "~" & "0" & "~" & _
                                             Utility.OnlyAlphaNumeric(CType(dtFolio.Rows(0)("GuestName"), String), True, False))
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txtDates_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDateFrom.KeyPress, txtDateThru.KeyPress
        ' Pressing Enter moves focus from From to Thru, then from Thru to the posting codes combo.
        If e.KeyChar = Chr(13) Then
            Select Case CType(sender, TextBox).Name
                Case "txtDateFrom"
                    txtDateThru.Focus()
                Case "txtDateThru"
                    cboPostingCodes.Focus()
            End Select
        End If
    End Sub

    Private Sub txtDates_Validating(sender As Object, e As CancelEventArgs) Handles txtDateFrom.Validating, txtDateThru.Validating
        ' Checks both boxes whichever one fired and allows empty text. It only warns, since
        ' e.Cancel is never set, so focus still moves on.
        If (txtDateFrom.Text <> "" AndAlso Not IsDate(txtDateFrom.Text)) OrElse (txtDateThru.Text <> "" AndAlso Not IsDate(txtDateThru.Text)) Then
            MsgBox(m_sMsg_Invalid_Date_Please_ente)
        End If
    End Sub

#End Region

End Class
