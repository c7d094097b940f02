' Lists guests due to check out in a read-only grid during night audit. It also lets the user
' print that list and raises LoadCashDtl with a master folio ID when a row is double-clicked. The
' constructor translates the form and then loads the data, and RefreshForm repeats that load. The
' DataTable held in mdtGuestsDue feeds both the grid and printing, so a printout reflects the most
' recent load.
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Controls

Imports System.Windows.Forms

Public Class frmAccNig_GueDue
    ''' <summary>
    ''' SetupGrid reads these caption fields on every load, so a change to them shows after the next
    ''' RefreshForm.
    ''' </summary>
    Public m_sMsg_ROOM As String = "ROOM"
    Public m_sMsg_FOLIO As String = "FOLIO"
    Public m_sMsg_GUEST_NAME As String = "GUEST NAME"
    Public m_sMsg_ARRIVAL_DATE As String = "ARRIVAL DATE"
    Public m_sMsg_DEPARTURE_DATE As String = "DEPARTURE DATE"
    Public m_sMsg_PAYMENT_METHOD As String = "PAYMENT METHOD"
    Public m_sMsg_BALANCE As String = "BALANCE"

    Public Delegate Sub LoadCashDetail(ByVal sender As Object, ByVal e As CasFolioEventArgs)

    ''' <summary>
    ''' Listeners receive the folio ID and type taken from the double-clicked row.
    ''' </summary>
    Public Event LoadCashDtl As LoadCashDetail

    Private mdtGuestsDue As DataTable

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'Call translation routine
        Globals.Translate.TranslateForm(Me)

        MyFormNew()
    End Sub

    Private Sub MyFormNew()
        mdtGuestsDue = NightAudit.GetGuestsDueOut()
        grdGuestsDue.DataSource = mdtGuestsDue
        ' Matching the column count to the table lets SetupGrid address columns 0 to 7 by
        ' position, so the query result must keep that column order.
        grdGuestsDue.Cols.Count = mdtGuestsDue.Columns.Count
        SetupGrid()
    End Sub

    Public Sub RefreshForm()
        MyFormNew()
    End Sub

    Private Sub SetupGrid()

        grdGuestsDue.Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
        grdGuestsDue.Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
        grdGuestsDue.Styles.EmptyArea.BackColor = Utility.GridCellBkgrColor
        grdGuestsDue.BackColor = Utility.GridBkgrColor
        grdGuestsDue.ForeColor = Utility.GridTextColor

        grdGuestsDue.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        grdGuestsDue.AllowEditing = False

        ' Column 0 holds the folio ID read by the double-click handler, so it is hidden rather
        ' than removed.
        grdGuestsDue.Cols(0).Visible = False

        grdGuestsDue.Cols(1).Caption = m_sMsg_ROOM
        grdGuestsDue.Cols(1).Width = 60

        grdGuestsDue.Cols(2).Caption = m_sMsg_FOLIO
        grdGuestsDue.Cols(2).Width = 55

        grdGuestsDue.Cols(3).Caption = m_sMsg_GUEST_NAME
        grdGuestsDue.Cols(3).Width = 225

        grdGuestsDue.Cols(4).Caption = m_sMsg_ARRIVAL_DATE
        grdGuestsDue.Cols(4).Format = VM_Date.VM_DateInfo.dtShortFormat
        grdGuestsDue.Cols(4).Width = 135

        grdGuestsDue.Cols(5).Caption = m_sMsg_DEPARTURE_DATE
        grdGuestsDue.Cols(5).Width = 135
        grdGuestsDue.Cols(5).Format = VM_Date.VM_DateInfo.dtShortFormat
        grdGuestsDue.Cols(6).Caption = m_sMsg_BALANCE
        grdGuestsDue.Cols(6).Width = 110
        grdGuestsDue.Cols(6).Format = "C"
        grdGuestsDue.Cols(7).Caption = m_sMsg_PAYMENT_METHOD
        grdGuestsDue.Cols(7).Width = 125

    End Sub


    Private Sub btnPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.MouseEnter
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub btnPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.MouseLeave
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub grdGuestsDue_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGuestsDue.DoubleClick
        Dim tDataArgs As New CasFolioEventArgs

        ' Rows below Rows.Fixed are header rows, so a double-click on a header or an out-of-range
        ' row exits without raising the event.
        If grdGuestsDue.Selection.r1 < grdGuestsDue.Rows.Fixed OrElse grdGuestsDue.Selection.r1 >= grdGuestsDue.Rows.Count Then Exit Sub
        tDataArgs.FolioID = CInt(grdGuestsDue(grdGuestsDue.Selection.r1, 0))
        tDataArgs.FolioType = FolioType.Master

        sbLoadCashDtl(tDataArgs)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim tNightAudit As New BelroVan.NightAuditDueOutList

        ' DoEvents lets the wait cursor appear before the blocking print call, and again lets the
        ' arrow return afterwards.
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        tNightAudit.PrintAccounts(mdtGuestsDue)

        Cursor.Current = Cursors.Arrow
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Derived forms can override this to act before or instead of raising the event.
    ''' </summary>
    Protected Overridable Sub sbLoadCashDtl(ByVal e As CasFolioEventArgs)
        RaiseEvent LoadCashDtl(Me, e)
    End Sub

End Class
