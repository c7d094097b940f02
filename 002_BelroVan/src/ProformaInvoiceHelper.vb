' Prints or emails proforma invoice reports from the client. Printing generates the report, aims
' it at the default printer and shows a print dialog only when no printer name is available,
' always closing the report afterward. Emailing first requires both confirmation header and rate
' rows for the sub-folio, then exports the report to a PDF, sends it through ReportEmailer and
' logs a reservation modification on success. Option Compare Text makes the file's string
' comparisons case-insensitive.
Option Compare Text

Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business
Imports BelroVan.Business.Common
Imports BelroVan.Business.Proforma

''' <summary>
''' Proforma Invoice Helper class for reports that needs a UI component because
''' they're handled in the client and send a parameter to indicate that wants
''' printer preview.
''' </summary>
Public Module ProformaInvoiceHelper

  ''' <summary>
  ''' Copy count for every print path that does not go through the dialog.
  ''' </summary>
  Private Const NumberOfCopiesToPrint As Integer = 1

  ''' <summary>
  ''' Generates a invoice report that will be shown to the user to enable its
  ''' customization or to print directly.
  ''' </summary>
  ''' <param name="proformaInvoice">ProformaInvoice</param>
  Public Sub PrintInvoiceUsingDialog(proformaInvoice As ProformaInvoice)
    Dim reportDocument As ReportDocument = proformaInvoice.GenerateReport()
    Try
      Dim dlgPrint As PrintDialog = New PrintDialog
      dlgPrint.Document = New System.Drawing.Printing.PrintDocument
      dlgPrint.PrinterSettings = New System.Drawing.Printing.PrinterSettings

      ' A new PrinterSettings carries the default printer's name, so the report targets the
      ' default printer unless it is empty.
      reportDocument.PrintOptions.PrinterName = dlgPrint.PrinterSettings.PrinterName

      ' An empty or Nothing name means there is no default printer to use directly.
      If reportDocument.PrintOptions.PrinterName = "" Then
        If (dlgPrint.PrinterSettings.PrinterName = String.Empty) Then
          ' The dialog is shown only on this path; cancelling it prints nothing.
          Dim dlgResult As DialogResult = dlgPrint.ShowDialog()
          dlgPrint.PrinterSettings.Collate = True
          If dlgResult = DialogResult.OK Then
            Dim prnName As String = dlgPrint.PrinterSettings.PrinterName
            reportDocument.PrintOptions.PrinterName = prnName
            ' Passing 0 for both page bounds prints every page, with the dialog's copy count.
            reportDocument.PrintToPrinter(dlgPrint.PrinterSettings.Copies, True, 0, 0)
          End If
        Else
          reportDocument.PrintOptions.PrinterName = dlgPrint.PrinterSettings.PrinterName
          reportDocument.PrintToPrinter(NumberOfCopiesToPrint, True, 0, 0)
        End If
      Else
        reportDocument.PrintToPrinter(NumberOfCopiesToPrint, True, 0, 0)
      End If

    Finally
      ' Runs on success, cancel or exception, releasing the report and dropping its data source.
      reportDocument.Close()
      reportDocument.SetDataSource(Nothing)
    End Try
  End Sub

  Public Function EmailReport(exportPath As String, emailTo As String, emailSubject As String, emailBody As String) As Boolean
    Dim emailManager = New ReportEmailer(exportPath, emailTo, emailSubject, emailBody)
    Dim result = emailManager.SendExportedReport()
    ' Each error collected by the emailer is shown in its own message box before the failure is
    ' returned.
    If Not result Then emailManager.ErrorMessages.ForEach(Sub(message) MsgBox(message))
    Return result
  End Function

  ''' <summary>
  ''' Emails the proforma invoice as a PDF when the sub-folio has a confirmation; otherwise it warns
  ''' only in interactive mode.
  ''' </summary>
  Public Sub EmailInvoiceWithPopupAndAddModLog(invoice As ProformaInvoice, lenguajeId As Integer, sendToAddress As String, isInteractive As Boolean,
      resSubFolioId As Integer, Optional msgboxAfterEmail As Boolean = False)

    ' Check to see if a confirmation exists for this reservation.
    Dim conDataTable = BelroVan.Business.Reports.RegConfirmHeader(resSubFolioId, lenguajeId)
    Dim conDataTable2 = BelroVan.Business.Reports.RegCardRates(resSubFolioId, lenguajeId)
    ' Both the header table and the rate table must exist and hold rows; either one empty counts
    ' as no confirmation.
    If (conDataTable IsNot Nothing AndAlso conDataTable2 IsNot Nothing) AndAlso
       (conDataTable.Rows.Count > 0 AndAlso conDataTable2.Rows.Count > 0) Then
      Dim resID = BelroVan.Business.Reservation.GetResIDFromResSubFolioID(resSubFolioId)
      ' The leading space separates the confirmation number from the translated subject text.
      Dim resSubject = " " & BelroVan.Business.Reservation.ConfirmationNumberFromRes(resID)

      Using rpt As ReportDocument = invoice.GenerateReport()
        ' Every call writes the same ProForma.pdf file under the report path.
        Dim exportPath As String = Utility.VM_ReportPath & "ProForma.pdf"
        Dim langSubjectEmailBody = Utility.GetSubjectEndBody(lenguajeId, "MailConfirm")

        rpt.ExportToDisk(ExportFormatType.PortableDocFormat, exportPath)

        ' Element 0 of the translated pair is the subject and element 1 is the body; the subject
        ' reads hotel name, space, subject text, confirmation number.
        If (EmailReport(exportPath, sendToAddress, GetHotelName() + " " & langSubjectEmailBody(0) & resSubject, langSubjectEmailBody(1))) Then
          ' The modification log entry is added only after a successful send, under the logged-in
          ' employee.
          Reservation.AddResModLog(resID, "ProForma", "", "", Globals.VM_EmpLogIn.EmployeeID)
          If msgboxAfterEmail Then MsgBox(Translate.TranslatePhrase(Nothing, "sStr_Email Sent") & " " & sendToAddress)
        End If

        rpt.Close()
        rpt.SetDataSource(Nothing)

      End Using
    Else
      ' Non-interactive callers get no message when the confirmation is missing.
      If (isInteractive) Then
        MsgBox(Translate.TranslatePhrase(Nothing, "sStr_NoConfForNameOnly") & vbCrLf & vbCrLf & Translate.TranslatePhrase(Nothing, "sStr_IncorrectFolioToSendConfLetter"))
      End If
    End If

  End Sub


End Module
