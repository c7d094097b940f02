' A display-only window that shows a table of guests in a grid and lets the user print or export
' the list. The caller sets ReportTable, and Filter for exporting, before the form is shown. Load
' translates the form, fills the two record counters and binds the stored table to the grid, which
' is then set up by column position. Printing reads frmSAMMarGue.mdtGuestHistory, while exporting
' passes Filter and the user's merge choice to SAMPrintGuestList. On closing, the form empties its
' table, disposes its top-level controls and forces a garbage collection.
Imports System.ComponentModel
Imports BelroVan.Business
Imports BelroVan.Business.Utility
Imports BelroVan.Business.Globals
Imports BelroVan.Controls

Public Class frmSAMMarGueLis
#Region "Context Message variables"
    ''' <summary>
    ''' Public caption strings with English defaults. setupgrdGuest assigns the first eight to grid
    ''' columns 0 through 7 by position, so their order must match the column order of ReportTable.
    ''' </summary>
    Public m_sMsg_NAME As String = "NAME" ' 1129.68 -- for the second Marketing Guest list
    Public m_sMsg_TYPE As String = "TYPE" ' 1129.94 -- for the second Marketing Guest list
    Public m_sMsg_INCENTIVE As String = "INCENTIVE" ' 1129.96 -- for the second Marketing Guest list
    Public m_sMsg_EFF_DATE As String = "EFF DATE" ' 1111.50 -- for the second Marketing Guest list
    Public m_sMsg_PHONE As String = "PHONE" ' 1206.30 --for the marketing guest list 
    Public m_sMsg_STATE As String = "STATE" ' 1206.34 --for the marketing guest list
    Public m_sMsg_1st_Stay As String = "1st Stay" ' 1259.5271 Fixed label: 1st Stay
    Public m_sMsg_Last_Stay As String = "Last Stay" ' 1259.5272 Fixed label: Last Stay
    ''' <summary>
    ''' Shown as the Yes/No prompt in pbExport_Click; answering Yes passes True as the last argument
    ''' of ExportGuestList.
    ''' </summary>
    Public m_sMsg_Remove_Duplicates_Merge As String = "An individual guest might have several reservations within the search results. If we merge the guest names, reservations arrival date can only be provided for one stay. Would you like to merge the guest names and remove duplicates?" '1402.66 - even though this messages was more for the transient guest search and the Marketing Guest search from the SAM Listing Tab, it also applies here. The Marketing Benefit search doesn't pick up current reservations, only past ones. For that reason alone, we do not need this option or messaging for Benefit History search.
#End Region

    ''' <summary>
    ''' Passed unchanged to ExportGuestList; it stays Nothing if the caller never sets Filter.
    ''' </summary>
    Private m_sFilter As String

#Region " Private Properties "
    ''' <summary>
    ''' Starts as an empty table, so Load shows zero selected rows if ReportTable is never set.
    ''' </summary>
    Private m_dt As New DataTable
    Public Property ReportTable() As DataTable
        Get
            ' Returns a copy, so a caller that edits the result does not change the table bound to
            ' the grid.
            Return m_dt.Copy
        End Get
        Set(ByVal Value As DataTable)
            ' Stores a copy, so the caller may change or dispose its own table afterwards; a
            ' Nothing value fails here because Copy is called on it.
            m_dt = Value.Copy
        End Set
    End Property

    Public Property Filter() As String
        Get
            Return m_sFilter
        End Get
        Set(ByVal Value As String)
            m_sFilter = Value
        End Set
    End Property
#End Region

#Region " Event Handlers "
    Private Sub frmSAMMarGueLis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Translate.TranslateForm(Me)
        pbClose.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbTinyClose_G")

        ' Populate total records & total selected
        txtTotalRecords.Text = Globals.Tables.GuestHistory("").Rows.Count
        ' Counts only the rows passed in through ReportTable, while the line above counts every
        ' row of Globals.Tables.GuestHistory(""), so the form can show 40 selected out of 250.
        txtTotalSelected.Text = m_dt.Rows.Count
        ' Runs after the counters, and uses whatever table ReportTable held when the form loaded.
        setupgrdGuest()
    End Sub

    Private Sub setupgrdGuest()
        With grdGuest
            ' Binds m_dt itself rather than a copy, so clearing m_dt on closing also empties the
            ' grid.
            .DataSource = m_dt

            .HeadingStyle.BackColor = GridHeaderBkgrColor
            .HeadingStyle.ForeColor = GridHeaderTextColor
            .RecordSelectorStyle.BackColor = GridIndicatorColColor
            .BackColor = GridBkgrColor

            ' Centers the cells of columns 1 to 5; columns 0, 6 and 7 keep the grid's default
            ' alignment.
            .Splits(0).DisplayColumns(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            ' Fixed widths add up to 817 pixels across columns 0 to 7, so the bound table needs at
            ' least eight columns or these indexes are out of range.
            .Splits(0).DisplayColumns(0).Width = 155
            .Splits(0).DisplayColumns(1).Width = 82
            .Splits(0).DisplayColumns(2).Width = 100
            .Splits(0).DisplayColumns(3).Width = 110
            .Splits(0).DisplayColumns(4).Width = 120
            .Splits(0).DisplayColumns(5).Width = 50
            .Splits(0).DisplayColumns(6).Width = 100
            .Splits(0).DisplayColumns(7).Width = 100


            ' All eight headings are centered, including those whose cells are not.
            .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Columns(0).Caption = m_sMsg_NAME
            .Columns(1).Caption = m_sMsg_TYPE
            .Columns(2).Caption = m_sMsg_INCENTIVE
            .Columns(3).Caption = m_sMsg_EFF_DATE
            .Columns(4).Caption = m_sMsg_PHONE
            .Columns(5).Caption = m_sMsg_STATE
            .Columns(6).Caption = m_sMsg_1st_Stay
            .Columns(7).Caption = m_sMsg_Last_Stay
            ' Short Date applies only where columns 3, 6 and 7 hold date values.
            .Columns(3).NumberFormat = "Short Date"
            .Columns(6).NumberFormat = "Short Date"
            .Columns(7).NumberFormat = "Short Date"

            ' A caption row 30 pixels high leaves room for longer translated headings.
            .Splits(0).ColumnCaptionHeight = 30

        End With
    End Sub

    Private Sub grdGuest_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdGuest.BeforeColEdit
        ' Cancelling every edit keeps the grid display-only, so the bound table never changes
        ' through the grid.
        e.Cancel = True ' prevent editing
    End Sub

    ''' <summary>
    ''' Hover swaps between the _B and _G images; Load sets the _G close image first, so the resting
    ''' look matches MouseLeave.
    ''' </summary>
    Private Sub pbClose_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseEnter
        pbClose.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbTinyClose_B")
    End Sub

    Private Sub pbClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseLeave
        pbClose.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbTinyClose_G")
    End Sub


    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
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

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbClose.Click
        Me.Close()
    End Sub

    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        ' Prints frmSAMMarGue.mdtGuestHistory, not this form's table, and ignores Filter.
        Dim print As New SAMPrintGuestList
        print.ShowPrintDialog = True
        print.PrintGuestList(frmSAMMarGue.mdtGuestHistory)
    End Sub

    Private Sub pbExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbExport.Click
        ' The export options dialog and the printer object are created on every click; only
        ' oExport is disposed at the end.
        Dim oExport As New frmExportOps, print As New SAMPrintGuestList

        ' Let the user select the file path & format for exporting
        If oExport.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The wait cursor covers only the merge prompt and the export, and is reset to Arrow
            ' afterwards.
            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            print.ShowPrintDialog = False
            ' Both branches make the same call and differ only in the merge flag passed last.
            If MsgBox(m_sMsg_Remove_Duplicates_Merge, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                print.ExportGuestList(oExport.SelectedFormat, oExport.SelectedPath, m_sFilter, True)
            Else
                print.ExportGuestList(oExport.SelectedFormat, oExport.SelectedPath, m_sFilter, False)
            End If

            Windows.Forms.Cursor.Current = Cursors.Arrow
        End If
        ' Runs whether the dialog returned OK or not.
        oExport.Dispose()
    End Sub
#End Region
    Private Sub frmSAMMarGueLis_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.FormClosing
        ' Clears and disposes the table only when it has rows; an empty table is left as it is and
        ' stays assigned.
        If m_dt IsNot Nothing Then
            If m_dt.Rows.Count > 0 Then
                m_dt.Clear()
                m_dt.Dispose()
                m_dt = Nothing
            End If
        End If
        Dim ctl As Control
        ' Walks only the form's top-level controls; controls inside containers are reached only
        ' through their parent's Dispose.
        For Each ctl In Me.Controls

            If ctl IsNot Nothing Then
                If Not ctl.Disposing Then
                    ctl.Dispose()
                End If
            End If
        Next

        ' Waits for pending finalizers and then runs a full collection.
        GC.WaitForPendingFinalizers()
        GC.Collect()
    End Sub
End Class
