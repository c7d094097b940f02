' Prints the maintenance warranty list for the current Filter. It fetches rows first and stops if
' none come back. Otherwise it asks for a printer, binds the rows to the report, sets its
' parameters and prints to the chosen printer.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports BelroVan.Business
Imports BelroVan.Business.Globals

Public Class MaintWarList
    Private _Filter As String

    Public Property Filter() As String
        Get
            Return _Filter
        End Get
        Set(ByVal value As String)
            _Filter = value
        End Set
    End Property

    Public Sub PrintWarrantyList()
        ' Data is fetched before the dialog, so an empty result never prompts the user.
        Dim lcDT As DataTable = Business.Reports.MaintWarrantyListReport(Me.Filter)


        If (lcDT.Rows.Count < 1) Then
            Exit Sub
        End If


        Dim cpd As New PrintDialog()
        cpd.Document = New PrintDocument
        cpd.PrinterSettings = New PrinterSettings


        If (cpd.ShowDialog() = DialogResult.OK) Then
            ' Using disposes the report even if a parameter or print call throws.
            Using crw As ReportDocument = Business.ReportFactory.Get("MaintWarrantyList", False, False)

                crw.SetDataSource(lcDT)

                crw.SetParameterValue("HotelName", Business.Utility.GetHotelName & VM_Date._Now)
                crw.SetParameterValue("StartDate", Business.Utility.AccountingTimeStamp.ToShortDateString)
                crw.SetParameterValue("Clerk", VM_EmpLogIn.EmpLogIn)
                ' The location label goes through Translate instead of being passed as a literal.
                crw.SetParameterValue("ReportLocation", Translate.Translate_sStr("MAINTENANCE", False))
                crw.SetParameterValue("DateFormat", VM_Date.VM_DateInfo.dtShortFormat)

                crw.PrintOptions.PrinterName = cpd.PrinterSettings.PrinterName
                ' Prints the dialog's copy count, collated, pages 1 through 999.
                crw.PrintToPrinter(cpd.PrinterSettings.Copies, True, 1, 999)
            End Using

        End If

    End Sub

End Class
