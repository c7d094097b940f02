' Shows a report table handed in by the caller in a read-only grid and lets the user print or
' export it. The caller sets ReportTable and Filter before showing the form, because Load reads
' m_dt to fill the counts and bind the grid. Printing passes the table and filter to a
' SAMPrintSourceList, while exporting passes only the filter plus the user's format, path and
' merge choice. Closing clears the table and disposes the form's top-level controls.
Option Explicit On

Imports VML = BelroVan.Business

Partial Public Class frmSAMMarSouLis

    'public variables for messages
    Public m_sMsg_Would_you_like_to_merge_the_company_names_and_remove_duplicates As String = "An individual company might have several reservations within the search results. If we merge the company names, you will have only one record per company. Would you like to merge the company names and remove duplicates?"

    ''' <summary>
    ''' These public caption strings are copied onto grid columns 0 to 6 in setupgrdSource, so a
    ''' value assigned before Load shows as that column's heading.
    ''' </summary>
    Public m_sMsg_ID As String = "ID"
    Public m_sMsg_CAT As String = "CAT"
    Public m_sMsg_COMPANY As String = "COMPANY"
    Public m_sMsg_CONTACT_NAME As String = "CONTACT NAME"
    Public m_sMsg_TELEPHONE As String = "TELEPHONE"
    Public m_sMsg_FAX As String = "FAX"
    Public m_sMsg_EMAIL As String = "EMAIL"

#Region "Member Variables"
    Private m_sFilter As String
    ''' <summary>
    ''' Starts as an empty table so the form can load without ReportTable being set, but
    ''' setupgrdSource addresses display columns 0 to 7 by position.
    ''' </summary>
    Private m_dt As New DataTable
#End Region

    ''' <summary>
    ''' Both accessors copy, so later edits to the caller's table or to a returned table never reach
    ''' the grid's bound table.
    ''' </summary>
    Public Property ReportTable() As DataTable
        Get
            Return m_dt.Copy
        End Get
        Set(ByVal value As DataTable)
            m_dt = value.Copy
        End Set
    End Property

    ''' <summary>
    ''' Held unchanged and handed to both the print and export paths.
    ''' </summary>
    Public Property Filter() As String
        Get
            Return m_sFilter
        End Get
        Set(ByVal value As String)
            m_sFilter = value
        End Set
    End Property

    Private Sub frmSAMMarSouLis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Translation runs before the counts and grid setup, which then set their own text.
        VML.Globals.Translate.TranslateForm(Me)

        ' Total comes from the SalesSourceCode table and selected from the passed table, so a
        ' 200-row source with 40 passed rows shows 200 and 40; the Integer counts become text by
        ' implicit conversion.
        txtTotalRecords.Text = VML.Globals.Tables.SalesSourceCode("").Rows.Count
        txtTotalSelected.Text = m_dt.Rows.Count

        setupgrdSource()

    End Sub


    ''' <summary>
    ''' Layout is by column position, so the passed table's columns must stay in the order ID,
    ''' category, company, contact, telephone, fax, email, then an eighth column that is hidden.
    ''' </summary>
    Private Sub setupgrdSource()

        With grdSource
            .DataSource = m_dt
            .HeadingStyle.BackColor = VML.Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = VML.Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = VML.Utility.GridIndicatorColColor
            .BackColor = VML.Utility.GridBkgrColor

            .Splits(0).DisplayColumns(0).Width = 100
            .Splits(0).DisplayColumns(1).Width = 60
            .Splits(0).DisplayColumns(2).Width = 150
            .Splits(0).DisplayColumns(3).Width = 150
            .Splits(0).DisplayColumns(4).Width = 125
            .Splits(0).DisplayColumns(5).Width = 125
            .Splits(0).DisplayColumns(6).Width = 115
            .Splits(0).DisplayColumns(7).Visible = False

            .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Columns(0).Caption = m_sMsg_ID
            .Columns(1).Caption = m_sMsg_CAT
            .Columns(2).Caption = m_sMsg_COMPANY
            .Columns(3).Caption = m_sMsg_CONTACT_NAME
            .Columns(4).Caption = m_sMsg_TELEPHONE
            .Columns(5).Caption = m_sMsg_FAX
            .Columns(6).Caption = m_sMsg_EMAIL

            ' Gives the headings enough height for the centred captions.
            .Splits(0).ColumnCaptionHeight = 30
        End With

    End Sub

    Private Sub grdSource_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdSource.BeforeColEdit

        ' Cancelling every edit attempt keeps the grid read-only while still allowing selection
        ' and scrolling.
        e.Cancel = True

    End Sub

    ''' <summary>
    ''' Hover effects swap between a pair of translated images, the B variant on enter and the G
    ''' variant on leave.
    ''' </summary>
    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = VML.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub
    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = VML.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub
    Private Sub pbExport_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbExport.MouseEnter
        pbExport.Image = VML.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbExportB")
    End Sub
    Private Sub pbExport_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbExport.MouseLeave
        pbExport.Image = VML.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbExportG")
    End Sub

    Private Sub pbClose_Click(sender As Object, e As EventArgs) Handles pbClose.Click
        Me.Close()
    End Sub

    Private Sub pbExport_Click(sender As Object, e As EventArgs) Handles pbExport.Click

        ' The options dialog supplies format and path; if it is not confirmed nothing is exported,
        ' but the dialog is still disposed below.
        Dim sfm As New frmExportOps
        Dim oobj As New SAMPrintSourceList

        If sfm.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Cursor.Current = Cursors.WaitCursor

            ' Export runs without the print dialog, unlike the print button.
            oobj.ShowPrintDialog = False

            ' The user's answer only picks the final Boolean passed to ExportSourceList; export
            ' receives the filter, not m_dt.
            If MsgBox(m_sMsg_Would_you_like_to_merge_the_company_names_and_remove_duplicates, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                'Allow Merge company names and remove duplicates
                oobj.ExportSourceList(sfm.SelectedFormat, sfm.SelectedPath, m_sFilter, True)
            Else
                'No merge
                oobj.ExportSourceList(sfm.SelectedFormat, sfm.SelectedPath, m_sFilter, False)

            End If

            Cursor.Current = Cursors.Arrow

        End If
        sfm.Dispose()
    End Sub


    ''' <summary>
    ''' Printing hands over the bound table itself together with the filter and shows the print
    ''' dialog.
    ''' </summary>
    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click

        Dim objSsr As New SAMPrintSourceList

        objSsr.ShowPrintDialog = True
        objSsr.Filter = m_sFilter
        objSsr.PrintSourceList(m_dt)

    End Sub

    Private Sub frmSAMMarSouLis_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        ' The table is cleared and released only when it holds rows; a null or empty table is left
        ' as it is.
        If Not m_dt Is Nothing Then
            If m_dt.Rows.Count > 0 Then
                m_dt.Clear()
                m_dt.Dispose()
                m_dt = Nothing
            End If
        End If
        ' Disposes each control directly in Controls, skipping any already disposing; nested
        ' controls are reached only through their parents.
        For Each oControl As Control In Controls
            If Not oControl Is Nothing AndAlso Not oControl.Disposing Then
                oControl.Dispose()
            End If
        Next

        ' Waits for pending finalizers and then forces a collection after the disposals above.
        GC.WaitForPendingFinalizers()
        GC.Collect()
    End Sub

End Class
