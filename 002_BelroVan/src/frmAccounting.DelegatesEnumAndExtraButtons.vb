' Declares this form part's delegate types and a private report-selection enum, and handles clicks
' and hovers for the logo, the on-call picture, the support tool and several export buttons. Most
' export buttons follow the same steps: ask for confirmation when there is a prompt, show a modal
' date dialog seeded from Utility.AccountingTimeStamp, and run the exporter and report success
' only when that dialog returns OK. Some exporters are reached through WithDependency and others
' are created directly. The guest-requests label opens a supervisor form as an MDI child of this
' form, filling it, and is limited to front-office supervisors.
Option Explicit On 
Option Strict Off

Imports BelroVan.Business.Globals

Imports BelroVan.Business
Imports BelroVan.Container
Imports Autofac
Imports BelroVan.Shared.Services.Italy.BusinessIntelligence
Imports BelroVan.Reporting.Italy

Partial Public Class frmAccounting
    Inherits System.Windows.Forms.Form

    Public Delegate Sub CloseMDIChildEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Delegate Sub SelectSearchIDEventHandler(ByVal sender As Object, ByVal e As SelectSearchIDEventArgs)
    Public Delegate Sub SetGuestRequestAlertCallback(ByVal bEnable As Boolean)

    'Italy specific
    Private Enum eNAReport
        ''' <summary>
        ''' CLOSE_ALL is -1 so it lies outside the report values, which start at DAILY_ALL = 0 and
        ''' count upward on their own (DAILY_COMPROOMS = 1, DAILY_OUTOFSERVICE = 2, and so on).
        ''' </summary>
        CLOSE_ALL = -1 'CLOSE ALL CHILD FORMS
        DAILY_ALL = 0
        DAILY_COMPROOMS
        DAILY_OUTOFSERVICE
        DAILY_DETAILLISTING
        DAILY_DETAILLISTINGSUMMARY
        OPERATOR_XLOG '(cancellation charges and invalid comp rooms)
        OPERATOR_XLOGSUMMARY
        DAILY_XLOG
        CC_XLOG
        ROOMTAXLISTING

        GENERALLEDGER
        GENERALLEDGER_SUMMARY
        SALES_MKTSEG
        SALES_REFERRAL
        SALES_REASONFORSTAY

        REV_TAXSUMMARY
        TAX_EXEMPT

        ITALY_STATISTIC

        LORDATIX_ELITE

    End Enum

    Private Sub pbLogo_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbLogo.MouseEnter
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Hand
        ' sender is typed Object, so with Option Strict Off the Image assignment is resolved at
        ' run time and needs a sender that has an Image property.
        sender.Image = Translate.GetTranslatedImage("frmPics", "pbLogo_Support")
    End Sub

    Private Sub pbLogo_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbLogo.MouseLeave
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        ' In training mode the training logo replaces the plain one, and the early exit stops the
        ' last line from overwriting it.
        If VM_App.bTrainingMode Then
            sender.Image = Translate.GetTranslatedImage("frmPics", "pbLogo_Train")
            Exit Sub
        End If

        sender.Image = Translate.GetTranslatedImage("frmPics", "pbLogo")
    End Sub

    Private Sub PbVMOnline_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PbVMOnline.Click
        Dim strFile As String
        ' The tool is looked up in the executable's folder, whatever the working directory is.
        strFile = System.Windows.Forms.Application.StartupPath & "\vmImageSupport.exe"
        Dim My_Info As New ProcessStartInfo(strFile)
        My_Info.WindowStyle = ProcessWindowStyle.Normal
        Try
            ' If the tool cannot be started, for example because the file is missing, the
            ' exception text is shown in a message box and not rethrown.
            Process.Start(My_Info)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub mnuTA_Reconcile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTA_Reconcile.Click
        ScrSettings(Accounting.tacheckReconcilation)
    End Sub

    Private Sub sidePriInvSetup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sidePriInvSetup.Click
        Dim setPrint As New frmSetAccPrintType

        setPrint.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        setPrint.Dispose()

        ' NewMDIPriInv is refreshed after the dialog closes, whatever result the dialog returned.
        NewMDIPriInv.RefreshForm()
    End Sub

    Private Sub btnPoliceCSV_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPoliceCSV.Click
        Using exportSettings As New FrmExportSettings(True)
            exportSettings.ShowDialog()
            ' Nothing is exported on Cancel. Only the start of the chosen date range reaches the
            ' exporter, together with a flag for whether CSV was chosen.
            If exportSettings.DialogResult = Windows.Forms.DialogResult.OK Then
                Dim isCsv = exportSettings.Format = FrmExportSettings.ExportFormat.Csv
                ' WithDependency hands a PoliceReportExport instance to the lambda, which runs the
                ' export.
                WithDependency(Of PoliceReportExport)(Sub(exporter) exporter.Export(exportSettings.Dates.StartDate, isCsv))
                MsgBox("Successfully exported Police SpreadSheet!")
            End If
        End Using
    End Sub

    Private Sub btnIStatExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnIStatExport.Click
        Dim exporter As BelroVan.Business.ItalyIStatReportExporter = New BelroVan.Business.ItalyIStatReportExporter
        Dim result As MsgBoxResult

        result = MsgBox("Are you sure you wish to create the IStat Export File?", MsgBoxStyle.YesNo)
        If result = vbYes Then
            ' The dialog starts one day before the accounting timestamp with the time cut off, so
            ' the 15th at 10:30 becomes the 14th at midnight.
            Dim f As New frmAccNig_DateSingle((Utility.AccountingTimeStamp.AddDays(-1)).Date)
            f.ShowDialog()
            If f.DialogResult = DialogResult.OK Then
                ' .Date drops any time part from the chosen date before the export.
                exporter.Export(f.SelectedDate.Date, True)
                MsgBox("Successfully exported IStat Report!")
            End If
            f.Dispose()
        End If
    End Sub

    Private Sub btnTouristTaxExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTouristTaxExport.Click
        Dim currentDate = Utility.AccountingTimeStamp
        ' Subtracting the day of the month moves back to the last day of the previous month. On
        ' the 10th of March that is February 28 in a non-leap year; DaysInMonth then gives 28, and
        ' startDate is February 28 minus 27 days, which is February 1. The default range is
        ' therefore the whole previous month.
        Dim day = currentDate.AddDays(-currentDate.Day)
        Dim daysInMonth = DateTime.DaysInMonth(day.Year, day.Month)
        Dim startDate = day.AddDays(-daysInMonth + 1)

        Dim range As New [Shared].Contracts.DateRange With {.StartDate = startDate, .EndDate = day}
        Dim f As New FrmAccNig_DateRange(range)
        f.ShowDialog()

        If f.DialogResult = DialogResult.OK Then
            Dim exporter As New TouristTaxExport
            exporter.Export(f.Dates)
            MsgBox("Successfully exported Tourist Tax Report!")
        End If
        f.Dispose()
    End Sub

    Private Sub btnGLExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGLExport.Click
        Dim exporter As New ItalyGeneralLedgerExport

        Dim result = MsgBox("Are you sure you wish to create the General Ledger Export File?", MsgBoxStyle.YesNo)
        If result = vbYes Then
            Dim f As New frmAccNig_DateSingle((BelroVan.Business.Utility.AccountingTimeStamp.AddDays(-1)).Date)
            f.ShowDialog()
            If f.DialogResult = DialogResult.OK Then
                ' Unlike the IStat export, SelectedDate is passed without taking .Date.
                exporter.Export(f.SelectedDate)
                MsgBox("Successfully exported General Ledger Report!")
            End If
            f.Dispose()
        End If
    End Sub

    Private Sub btnBIExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBIExport.Click
        Dim e_str As String = "Are you sure you wish to create the Business Intelligence Export File?"
        If MsgBox(e_str, MsgBoxStyle.YesNo) = vbYes Then
            Dim f As New frmAccNig_DateSingle((Utility.AccountingTimeStamp.AddDays(-1)).Date)
            f.ShowDialog()
            If f.DialogResult = DialogResult.OK Then
                ' The BI service is reached through WithDependency in the same way as the police
                ' export.
                WithDependency(Of Italy_BI_Service)(Sub(exporter) exporter.Export(f.SelectedDate))
                MsgBox("Successfully exported Business Intelligence Report!")
            End If
            f.Dispose()
        End If
    End Sub

    Private Sub pbOnCall_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbOnCall.Click
        Dim f As New frmOnCall
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub pbOnCall_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbOnCall.MouseEnter
        pbOnCall.Image = Translate.GetTranslatedImage("frmPics", "pbOnCall_Over")
    End Sub

    Private Sub lblGuestRequestsPending_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblGuestRequestsPending.Click
        ' Users without the supervisor right only get the access-denied message.
        If VM_EmpLogIn.AccessFRONTOFFICE_SUPERVISOR Then
            ' The current visibility is saved so it can be put back if opening the form fails.
            Dim bSideCloseVisible As Boolean = btnSideClose.Visible
            Try
                sideClose.BringToFront()
                btnSideClose.Visible = True
                ' CObj makes every member call in the block late-bound. The form becomes an MDI
                ' child of this form and is docked to fill it, with layout suspended while it is
                ' set up.
                With CObj(New frmFroSupResSrq(True))
                    .SuspendLayout()
                    .Location = New System.Drawing.Point(0, 0)
                    .MdiParent = Me
                    .Dock = DockStyle.Fill
                    .BringToFront()
                    .Show()
                    .ResumeLayout()
                End With

            Catch ex As Exception
                btnSideClose.Visible = bSideCloseVisible
                MsgBox(ex.Message)
            End Try
        Else
            MsgBox(m_sMsg_Access_Denied)
        End If
    End Sub

    Private Sub pbOnCall_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbOnCall.MouseLeave
        ' This puts back the normal image that MouseEnter swapped for the hover image.
        pbOnCall.Image = Translate.GetTranslatedImage("frmPics", "pbOnCall")
    End Sub


End Class
