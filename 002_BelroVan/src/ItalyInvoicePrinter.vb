' Sends a ready report to a printer. It prefers the report's current printer if that is the named
' invoice printer, then that printer if it is installed, then the user's dialog choice. It prints
' one uncollated, landscape copy, on A4 from the "Lower Tray" source when the printer offers them.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Windows.Forms

Public Class ItalyInvoicePrinter

    Public Sub PrintToInvoicePrinter(ByRef rd As ReportDocument, ByRef pd As PrintDialog)

        Dim sPrinter As String = String.Empty
        If (rd.PrintOptions.PrinterName <> "BelroVan Invoice/Receipt Printer") Then
            ' Matched by exact name, case-insensitive under Option Compare Text.
            For Each s As String In PrinterSettings.InstalledPrinters
                If s = "BelroVan Invoice/Receipt Printer" Then
                    sPrinter = s
                    Exit For
                End If
            Next
            ' The dialog appears only when the named printer is not installed. Cancelling leaves
            ' sPrinter blank, so the new PrinterSettings keeps the default printer.
            If String.IsNullOrWhiteSpace(sPrinter) Then
                If (pd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    sPrinter = pd.PrinterSettings.PrinterName
                End If
            End If
        Else
            sPrinter = rd.PrintOptions.PrinterName
        End If
        Dim ps As New PrinterSettings() With {.Copies = 1, .Collate = False}
        If (Not String.IsNullOrWhiteSpace(sPrinter)) Then
            ps.PrinterName = sPrinter
        End If
        Dim pageSettings As New PageSettings() With {.Landscape = True}
        ' Sizes and sources are read from the chosen printer; without an A4 size or a "Lower Tray"
        ' source, the page settings keep their defaults.
        For Each pz As PaperSize In ps.PaperSizes
            If pz.PaperName = "A4" Then
                pageSettings.PaperSize = pz
                Exit For
            End If
        Next
        For Each pso As PaperSource In ps.PaperSources
            If pso.SourceName = "Lower Tray" Then
                pageSettings.PaperSource = pso
                Exit For
            End If
        Next
        ' Neither ByRef argument is reassigned here; only the report is printed.
        rd.PrintToPrinter(ps, pageSettings, False)

    End Sub

End Class
