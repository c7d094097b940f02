' Shows a read-only grid of the selected city ledger accounts next to the total city ledger count,
' and lets the user print or export the list. Callers set ReportTable and Filter before the form
' is shown. Load then binds the stored table to the grid and captions its seven visible columns.
' Print hands the in-memory table to SAMPrintCLList, but Export passes only the filter string and
' a merge choice, so the two outputs are built from different inputs.
Imports BelroVan.Business
Imports C1.Win.C1TrueDBGrid
Imports BelroVan.Data

Public Class frmSAMMarCitLis

    ''' <summary>
    ''' Captions for grid columns 0 through 6, in that order. They are read only in
    ''' setupgrdAccounts, so changing them has an effect only before Load runs.
    ''' </summary>
    Public m_sMsg_CL_ACCT As String = "C/L ACCT"
    Public m_sMsg_CODE As String = "CODE"
    Public m_sMsg_ACCOUNT_NAME As String = "ACCOUNT NAME"
    Public m_sMsg_CONTACT_NAME As String = "CONTACT NAME"
    Public m_sMsg_TELEPHONE As String = "TELEPHONE"
    Public m_sMsg_FAX As String = "FAX"
    Public m_sMsg_EMAIL As String = "EMAIL"
    ''' <summary>
    ''' Asked on every export. Yes passes True as the last argument of ExportCLList and No passes
    ''' False.
    ''' </summary>
    Public m_sMsg_merge_city_ledger_remove_duplicates As String = "An individual city ledger might have several reservations within the search results. If we merge the city ledger names, reservations arrival date can only be provided for one stay. Would you like to merge the city ledger names and remove duplicates?"

    Private m_sFilter As String
    Private m_dt As New DataTable

    ''' <summary>
    ''' Both accessors copy the table. Changes the caller makes after setting it never reach the
    ''' grid, and edits to the returned table never reach the form. A Nothing value fails on Copy.
    ''' </summary>
    Public Property ReportTable() As DataTable
        Get
            Return m_dt.Copy()
        End Get
        Set(ByVal Value As DataTable)
            m_dt = Value.Copy()
        End Set
    End Property

    ''' <summary>
    ''' Read only when Print or Export is clicked.
    ''' </summary>
    Public Property Filter() As String
        Get
            Return m_sFilter
        End Get
        Set(ByVal Value As String)
            m_sFilter = Value
        End Set
    End Property

    Private Sub frmSAMMarCitLis_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        ' The total comes from the full CityLedger table, while the selected count below comes
        ' from the table given through ReportTable.
        txtTotalRecords.Text = Globals.Tables.CityLedger("").Rows.Count
        txtTotalSelected.Text = m_dt.Rows.Count
        setupgrdAccounts()
    End Sub
    ''' <summary>
    ''' Needs m_dt to have at least eight columns. Column 7 is hidden, and any table with fewer
    ''' columns makes the index lookups below fail.
    ''' </summary>
    Private Sub setupgrdAccounts()

        With grdAccounts
            .DataSource = m_dt
            .HeadingStyle.BackColor = BelroVan.Business.Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = BelroVan.Business.Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = BelroVan.Business.Utility.GridIndicatorColColor
            .BackColor = BelroVan.Business.Utility.GridBkgrColor

            .Splits(0).DisplayColumns(0).Width = 115
            .Splits(0).DisplayColumns(1).Width = 75
            .Splits(0).DisplayColumns(2).Width = 135
            .Splits(0).DisplayColumns(3).Width = 135
            .Splits(0).DisplayColumns(4).Width = 125
            .Splits(0).DisplayColumns(5).Width = 125
            .Splits(0).DisplayColumns(6).Width = 115

            .Splits(0).DisplayColumns(7).Visible = False

            .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center

            .Columns(0).Caption = m_sMsg_CL_ACCT
            .Columns(1).Caption = m_sMsg_CODE
            .Columns(2).Caption = m_sMsg_ACCOUNT_NAME
            .Columns(3).Caption = m_sMsg_CONTACT_NAME
            .Columns(4).Caption = m_sMsg_TELEPHONE
            .Columns(5).Caption = m_sMsg_FAX
            .Columns(6).Caption = m_sMsg_EMAIL

            .Splits(0).ColumnCaptionHeight = 30
        End With
    End Sub

    Private Sub grdAccounts_BeforeColEdit(sender As Object, e As BeforeColEditEventArgs) Handles grdAccounts.BeforeColEdit
        ' Cancelling every edit keeps the bound grid read-only, so m_dt is never changed through
        ' the UI.
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' The hover image and the leave image are swapped for each other on the print and export
    ''' buttons.
    ''' </summary>
    Private Sub pbPrint_MouseEnter(sender As Object, e As EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub
    Private Sub pbPrint_MouseLeave(sender As Object, e As EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub
    Private Sub pbExport_MouseEnter(sender As Object, e As EventArgs) Handles pbExport.MouseEnter
        pbExport.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbExportB")
    End Sub
    Private Sub pbExport_MouseLeave(sender As Object, e As EventArgs) Handles pbExport.MouseLeave
        pbExport.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbExportG")
    End Sub

    Private Sub pbClose_Click(sender As Object, e As EventArgs) Handles pbClose.Click
        Me.Close()
    End Sub
    Private Sub pbExport_Click(sender As Object, e As EventArgs) Handles pbExport.Click
        ' The export options dialog is disposed by Using. Its chosen format is cast to
        ' SAMPrintCLList.eFormat, and its chosen path goes to ExportCLList.
        Using m_reportExport As New BelroVan.frmExportOps()
        Dim m_printCLList As New SAMPrintCLList()
        If m_reportExport.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The wait cursor is set before the merge prompt appears, and it is reset to Arrow
            ' only after the export call returns.
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            m_printCLList.ShowPrintDialog = False
            If vbYes = MsgBox(m_sMsg_merge_city_ledger_remove_duplicates, vbYesNo) Then
                m_printCLList.ExportCLList(CType(m_reportExport.SelectedFormat, SAMPrintCLList.eFormat), m_reportExport.SelectedPath, m_sFilter, True)
            Else
                m_printCLList.ExportCLList(CType(m_reportExport.SelectedFormat, SAMPrintCLList.eFormat), m_reportExport.SelectedPath, m_sFilter, False)
            End If
            Windows.Forms.Cursor.Current = Cursors.Arrow
        End If
        End Using
    End Sub
    ''' <summary>
    ''' Printing opens the print dialog and prints the table currently in the grid, not a re-query
    ''' by Filter.
    ''' </summary>
    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click
        Dim m_printCLList As New SAMPrintCLList()
        m_printCLList.ShowPrintDialog = True
        m_printCLList.Filter = m_sFilter
        m_printCLList.PrintCLList(m_dt)
    End Sub

End Class
