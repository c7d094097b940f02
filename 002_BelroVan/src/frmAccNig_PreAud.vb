' Shows the night audit pre-audit list in a read-only grid and lets the user open a listed
' reservation or print the list. The constructor translates the form, then loads the pre-audit
' table once into mdtPreAudit, binds it to the grid and styles its columns. Printing reuses that
' same table, so it shows the data as it was loaded when the form was built. Double-clicking a row
' takes a reservation lock before raising LoadRes with that row's IDs. Leaving or closing the form
' raises the audit status to in progress if it is still below that.
Imports BelroVan.Business
Public Class frmAccNig_PreAud
    ''' <summary>
    ''' Caption and message text read by SetupGrid and the double-click handler. SetupGrid copies
    ''' the captions into the grid during construction, so later changes to these fields do not
    ''' reach the column headings.
    ''' </summary>
    Public m_sMsg_ROOM As String = "ROOM"
    Public m_sMsg_FOL As String = "FOL"
    Public m_sMsg_GUEST_NAME As String = "GUEST NAME"
    Public m_sMsg_ARRIVED_ON As String = "ARRIVED ON"
    Public m_sMsg_DEPARTS_ON As String = "DEPARTS ON"
    Public m_sMsg_ROOM_RATE As String = "ROOM RATE"
    Public m_sMsg_PKG_ADD_ON As String = "PKG ADD ON"
    Public m_sMsg_EXTRAS As String = "EXTRAS"
    Public m_sMsg_FIXED_FEES As String = "FIXED FEES"
    Public m_sMsg_INCID As String = "INCID"
    Public m_sMsg_TAX As String = "TAX"
    Public m_sMsg_BALANCE As String = "BALANCE"
    Public m_sMsg_PAYMENT_TYPE As String = "PAYMENT TYPE"
    Public m_sMsg_Reservation_is_currently_being_updated_by As String = "Reservation is currently being updated by"
    Public m_sMsg_Cannot_retrieve_at_this_time As String = ". Cannot retrieve at this time!"
    Public m_sMsg_ As String = ""

    ''' <summary>
    ''' Raised only through sbLoadRes, and only after the double-click handler has obtained the
    ''' reservation lock.
    ''' </summary>
    Public Delegate Sub LoadReservation(ByVal sender As Object, ByVal e As ResEventArgs)
    Public Event LoadRes As LoadReservation

    ''' <summary>
    ''' Overridable, so a derived form can act before or instead of raising LoadRes.
    ''' </summary>
    Protected Overridable Sub sbLoadRes(ByVal e As ResEventArgs)
        RaiseEvent LoadRes(Me, e)
    End Sub
    ''' <summary>
    ''' Filled once in MyFormNew and shared by the grid binding and btnPrint_Click.
    ''' </summary>
    Private mdtPreAudit As DataTable

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'compiler complains if this fn is not on top
        Globals.Translate.TranslateForm(Me)

        ' Must follow InitializeComponent, because MyFormNew binds and styles grdPreAudit.
        MyFormNew()

    End Sub

    Private Sub MyFormNew()
        mdtPreAudit = NightAudit.GetPreAudit()

        grdPreAudit.DataSource = mdtPreAudit
        ' SetupGrid addresses columns 0 to 14 by position, so the table must supply at least 15
        ' columns in that fixed order. Column 0 is the reservation ID, column 1 the guest history
        ' ID and column 3 the folio number.
        grdPreAudit.Cols.Count = mdtPreAudit.Columns.Count
        SetupGrid()

    End Sub
    Private Sub SetupGrid()

        grdPreAudit.Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
        grdPreAudit.Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
        grdPreAudit.Styles.EmptyArea.BackColor = Utility.GridCellBkgrColor
        grdPreAudit.BackColor = Utility.GridBkgrColor
        grdPreAudit.ForeColor = Utility.GridTextColor
        'Heading row
        grdPreAudit.Rows(0).Height = 30

        ' Centers and wraps the header text in every column, so long captions such as "ARRIVED ON"
        ' can break over the 30-pixel heading row.
        Dim Cidx As Integer
        For Cidx = 0 To grdPreAudit.Cols.Count - 1
            grdPreAudit.Cols(Cidx).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            grdPreAudit.Cols(Cidx).StyleFixed.WordWrap = True  'allow text wrap in headings
        Next

        grdPreAudit.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        grdPreAudit.AllowEditing = False

        ' These columns are hidden but stay in the grid, because the double-click handler reads
        ' the reservation and guest history IDs from them.
        grdPreAudit.Cols(0).Visible = False
        grdPreAudit.Cols(1).Visible = False

        grdPreAudit.Cols(2).Caption = m_sMsg_ROOM
        grdPreAudit.Cols(2).Width = 42
        grdPreAudit.Cols(3).Caption = m_sMsg_FOL
        grdPreAudit.Cols(3).Width = 30
        grdPreAudit.Cols(4).Caption = m_sMsg_GUEST_NAME
        grdPreAudit.Cols(4).Width = 105
        grdPreAudit.Cols(5).Caption = m_sMsg_ARRIVED_ON
        grdPreAudit.Cols(5).Width = 75
        ' Both date columns use the application's short date format.
        grdPreAudit.Cols(5).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdPreAudit.Cols(6).Caption = m_sMsg_DEPARTS_ON
        grdPreAudit.Cols(6).Width = 75
        grdPreAudit.Cols(6).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdPreAudit.Cols(7).Caption = m_sMsg_ROOM_RATE
        grdPreAudit.Cols(7).Width = 55
        grdPreAudit.Cols(7).Format = "C"
        grdPreAudit.Cols(8).Caption = m_sMsg_PKG_ADD_ON
        grdPreAudit.Cols(8).Width = 60
        grdPreAudit.Cols(8).Format = "C"
        grdPreAudit.Cols(9).Caption = m_sMsg_EXTRAS
        grdPreAudit.Cols(9).Width = 55
        grdPreAudit.Cols(9).Format = "C"
        grdPreAudit.Cols(10).Caption = m_sMsg_FIXED_FEES
        grdPreAudit.Cols(10).Width = 55
        grdPreAudit.Cols(10).Format = "C"
        grdPreAudit.Cols(11).Caption = m_sMsg_INCID
        grdPreAudit.Cols(11).Width = 55
        grdPreAudit.Cols(11).Format = "C"
        grdPreAudit.Cols(12).Caption = m_sMsg_TAX
        grdPreAudit.Cols(12).Width = 52
        grdPreAudit.Cols(12).Format = "C"
        grdPreAudit.Cols(13).Caption = m_sMsg_BALANCE
        grdPreAudit.Cols(13).Width = 70
        grdPreAudit.Cols(13).Format = "C"
        grdPreAudit.Cols(14).Caption = m_sMsg_PAYMENT_TYPE
        grdPreAudit.Cols(14).Width = 65
        grdPreAudit.Cols(14).Format = "C"

    End Sub

    ''' <summary>
    ''' Hovering swaps in one translated image, and leaving restores another. The same pattern is
    ''' used for btnEdit.
    ''' </summary>
    Private Sub btnPrint_MouseEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrint.MouseEnter
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub btnPrint_MouseLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrint.MouseLeave
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub btnEdit_MouseEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnEdit.MouseEnter
        btnEdit.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbEdit")
    End Sub

    Private Sub btnEdit_MouseLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnEdit.MouseLeave
        btnEdit.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbEdit_g")
    End Sub


    Private Sub grdPreAudit_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPreAudit.DoubleClick
        Dim evt As New ResEventArgs
        ' Selection.r1 is the top selected row. Rows below Rows.Fixed are headings; with one fixed
        ' row, a double-click on row 0 exits here.
        If grdPreAudit.Selection.r1 < grdPreAudit.Rows.Fixed Then Exit Sub
        ' The lock is requested with the reservation ID from column 0 and the folio from column 3.
        ' If the lock is granted, the event args are filled from the same row before LoadRes is
        ' raised.
        If Reservation.GetReservationLock(CInt(grdPreAudit.Item(grdPreAudit.Selection.r1, 0)), CStr(grdPreAudit.Item(grdPreAudit.Selection.r1, 3)), CentralResType.None) Then
            evt.ResID = CInt(grdPreAudit.Item(grdPreAudit.Selection.r1, 0))
            evt.GuestHistoryID = CInt(grdPreAudit.Item(grdPreAudit.Selection.r1, 1))
            evt.FolioNum = CStr(grdPreAudit.Item(grdPreAudit.Selection.r1, 3))
            sbLoadRes(evt)
        Else
            ' Builds the message as the first text, a space, the lock holder returned by
            ' ReservationLocked, and then the closing text.
            MsgBox(m_sMsg_Reservation_is_currently_being_updated_by & " " & Reservation.ReservationLocked(CInt(grdPreAudit.Item(grdPreAudit.Selection.r1, 0))) & m_sMsg_Cannot_retrieve_at_this_time)
        End If
    End Sub

    ''' <summary>
    ''' Handles both Leave and FormClosed, so it can run twice in a row.
    ''' </summary>
    Private Sub frmAccNig_PreAud_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave, MyBase.FormClosed
        Dim dtuAuditDate As Date
        Dim AuditStatus As NightAudit.AuditStatus
        Dim dtuLastRunDate As Date

        Call NightAudit.GetAuditStatus(dtuAuditDate, AuditStatus, dtuLastRunDate)

        ' set flag to In Progress
        If AuditStatus < NightAudit.AuditStatus.InProgress Then
            NightAudit.SetAuditStatus(dtuAuditDate, NightAudit.AuditStatus.InProgress)
        End If

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim objPrint As New NightAuditPreRmTaxList()
        ' DoEvents lets the wait cursor paint before the print call blocks the UI thread. The
        ' arrow cursor is set back after printing.
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        ' Prints the rows loaded at construction, not a fresh query.
        objPrint.PrintAccounts(mdtPreAudit)

        Cursor.Current = Cursors.Arrow
        Application.DoEvents()
    End Sub

End Class
