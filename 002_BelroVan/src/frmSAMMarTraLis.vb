' Shows a read-only grid of travel agents copied in through ReportTable, and lets the user print
' that table or export a list through SAMPrintTAList. The caller should set ReportTable and Filter
' before the form loads, because Load binds the grid to the table held at that moment. Print sends
' the in-memory table, while export passes only the Filter string, so the two outputs come from
' different inputs. On closing, the form clears its table and disposes its controls.
Imports System.ComponentModel
Imports BelroVan.Business.Globals
Imports BelroVan.Business

Public Class frmSAMMarTraLis
    ''' <summary>
    ''' Public message and caption strings are read only when used: captions in setupgrdAgents and
    ''' this prompt in pbExport_Click. Changing them before Load or before the click changes the
    ''' text shown.
    ''' </summary>
    Public m_sMsg_Would_you_like_to_merge_the_company_names_and_remove_duplicates As String = "An individual company might have several reservations within the search results. " & _
            "If we merge the company names, you will have only one record per company. Would you like to merge the company names and remove duplicates?"
    Public m_sMsg_ID As String = "ID"
    Public m_sMsg_IATA_NUMBER As String = "IATA NUMBER"
    Public m_sMsg_AGENCY_NAME As String = "AGENCY NAME"
    Public m_sMsg_TYPE As String = "TYPE"
    Public m_sMsg_CONTACT_NAME As String = "CONTACT NAME"
    Public m_sMsg_TELEPHONE As String = "TELEPHONE"
    Public m_sMsg_FAX As String = "FAX"
    Public m_sMsg_EMAIL As String = "EMAIL"

    Private m_sFilter As String
    ''' <summary>
    ''' The getter and setter both copy, so the caller's table and the grid's table never share
    ''' rows. Passing Nothing to the setter throws, because Copy is called on it.
    ''' </summary>
    Public Property ReportTable() As DataTable
        Get
            Return m_dt.Copy
        End Get
        Set(Value As DataTable)
            m_dt = Value.Copy
        End Set
    End Property
    Private m_dt As New DataTable

    Public Property Filter() As String
        Get
            Return m_sFilter
        End Get
        Set(Value As String)
            m_sFilter = Value
        End Set
    End Property

    Private Sub frmSAMGuestP_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Translate.TranslateForm(Me)
        ' The total comes from Tables.TravelAgent, while the selected count is the rows of the
        ' copied table. Both Integers are converted to text implicitly.
        txtTotalRecords.Text = Tables.TravelAgent("").Rows.Count
        txtTotalSelected.Text = m_dt.Rows.Count
        setupgrdAgents()
    End Sub
    Private Sub setupgrdAgents()
        With grdAgents
            ' Binds the grid to the current m_dt object. Setting ReportTable after this line
            ' stores a new copy that the grid does not show.
            .DataSource = m_dt
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor

            ' The column indexes assume the table has at least ten columns in this fixed order.
            ' For example, index 0 takes the IATA caption, and index 8 is hidden.
            .Splits(0).DisplayColumns(0).Width = 95
            .Splits(0).DisplayColumns(1).Width = 115
            .Splits(0).DisplayColumns(2).Width = 60
            .Splits(0).DisplayColumns(3).Width = 70
            .Splits(0).DisplayColumns(4).Width = 135
            .Splits(0).DisplayColumns(5).Width = 120
            .Splits(0).DisplayColumns(6).Width = 120
            .Splits(0).DisplayColumns(7).Width = 110
            '--PER DEF#1450, hide email & LangID to prevent it from getting too long
            .Splits(0).DisplayColumns(8).Visible = False
            .Splits(0).DisplayColumns(9).Visible = False

            .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            ' Caption order differs from the message field order: ID is column 2, not column 0.
            .Columns(0).Caption = m_sMsg_IATA_NUMBER
            .Columns(1).Caption = m_sMsg_AGENCY_NAME
            .Columns(2).Caption = m_sMsg_ID
            .Columns(3).Caption = m_sMsg_TYPE
            .Columns(4).Caption = m_sMsg_CONTACT_NAME
            .Columns(5).Caption = m_sMsg_TELEPHONE
            .Columns(6).Caption = m_sMsg_FAX
            .Columns(7).Caption = m_sMsg_EMAIL

            .Splits(0).ColumnCaptionHeight = 30
        End With
    End Sub

    Private Sub grdAgents_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdAgents.BeforeColEdit
        ' Cancelling every edit keeps the grid read-only while still allowing selection and
        ' scrolling.
        e.Cancel = True
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        ' The "_B" image is shown while the pointer is over the button, and the "_G" image is
        ' restored on leave. The export button follows the same pairing.
        pbPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub pbExport_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbExport.MouseEnter
        pbExport.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbExportB")
    End Sub

    Private Sub pbExport_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbExport.MouseLeave
        pbExport.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbExportG")
    End Sub

    Private Sub pbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.Click
        Me.Close()
    End Sub

    Private Sub pbExport_Click(sender As System.Object, e As System.EventArgs) Handles pbExport.Click
        Dim frmExportOps_ As New frmExportOps
        Dim SAMPrintTAList_ As New SAMPrintTAList
        ' Nothing is exported when the options dialog is cancelled, but the dialog is disposed on
        ' both paths.
        If frmExportOps_.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Cursor.Current = Cursors.WaitCursor
            SAMPrintTAList_.ExportTAList(frmExportOps_.SelectedFormat, frmExportOps_.SelectedPath, m_sFilter, False)
            ' The Yes or No answer chooses the last argument, which requests merging of company
            ' names. Yes passes True; No passes False.
            If MsgBox(m_sMsg_Would_you_like_to_merge_the_company_names_and_remove_duplicates, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                SAMPrintTAList_.ExportTAList(frmExportOps_.SelectedFormat, frmExportOps_.SelectedPath, m_sFilter, True)
            Else
                SAMPrintTAList_.ExportTAList(frmExportOps_.SelectedFormat, frmExportOps_.SelectedPath, m_sFilter, False)
            End If
            ' Resets the wait cursor that was set before the export calls.
            Cursor.Current = Cursors.Arrow
        End If
        frmExportOps_.Dispose()
    End Sub

    Private Sub pbPrint_Click(sender As System.Object, e As System.EventArgs) Handles pbPrint.Click
        Dim SAMPrintTAList_ As New SAMPrintTAList
        ' Prints the table held by the form, not the Filter string, so it reflects the rows passed
        ' in through ReportTable.
        SAMPrintTAList_.PrintTravelAgentList(m_dt)
    End Sub

    Private Sub frmSAMMarTraLis_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.FormClosing
        'Reset datatables if necessary (bug#1690: Handle memory leak).
        If Not m_dt Is Nothing AndAlso m_dt.Rows.Count > 0 Then
            m_dt.Clear()
            m_dt.Dispose()
            m_dt = Nothing
        End If

        'Reset All Controls in the form (bug#1690: Handle memory leak).
        For Each item As Control In Me.Controls
            ' Each top-level control is disposed unless it is already disposing. Child controls
            ' are reached only through their parents' own disposal.
            If Not item Is Nothing AndAlso Not item.Disposing Then item.Dispose()
        Next
        ' Waits for queued finalizers and then forces a collection, so objects released above are
        ' reclaimed during closing.
        GC.WaitForPendingFinalizers()
        GC.Collect()
    End Sub
End Class
