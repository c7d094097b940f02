' Shows one of several lookup lists, chosen by assigning Mode: express-checkout rooms, posting
' detail, group rooms to check out or still checked in, and credit card authorizations with their
' detail. The Mode setter sizes the controls, loads a DataTable from Cashiering into mdtSearch and
' binds it to either the list box or the flex grid. Every click handler then works from mdtSearch
' and from the selected list item or grid row. Construct the form with the ID first, because the
' setter queries by it. Results go back through the public fields after the form closes, and
' several modes open a nested copy of this form for a selected row. With Option Compare Text,
' string comparisons here such as the "AA" response check ignore case.
Option Compare Text

Imports BelroVan.Business

Public Class frmGenSearch
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Prompt and caption strings used by the message boxes and grid headers below. They are read
    ''' when Mode is set or a button is pressed, so a value changed before then is the one shown.
    ''' </summary>
    Public m_sMsg_Database_encryption_does As String = "Database encryption does not match removable encryption key!"
    Public m_sMsg_You_will_not_be_able_to_v As String = "You will not be able to view Credit Card Numbers!"

    Public m_sMsg_Encryption_Key_Mismatch As String = "Encryption Key Mismatch!"
    Public m_sMsg_Only_allowed_to_view_one As String = "Only allowed to view one line item at a time, please exit and re-enter!"
    Public m_sMsg_View_CCNum As String = "View CC#"

    Public m_sMsg_Auth_ID As String = "Auth ID"
    Public m_sMsg_Date_Posted As String = "Date Posted"
    Public m_sMsg_CreditCard_Type As String = "CreditCard Type"

    Public m_sMsg_CreditCard_Number As String = "CreditCard Number"
    Public m_sMsg_Exp As String = "Exp"
    Public m_sMsg_Auth_Status As String = "Auth Status"

    Public m_sMsg_Batch_Num As String = "Batch Num"
    Public m_sMsg_Swiped As String = "Swiped"
    Public m_sMsg_Name_On_Card As String = "Name On Card"

    Public m_sMsg_Trans_Date_Time As String = "Trans Date/Time"
    Public m_sMsg_Trans_Type As String = "Trans Type"
    Public m_sMsg_Auth_Amount As String = "Auth Amount"

    Public m_sMsg_Sent_Amount As String = "Sent Amount"
    Public m_sMsg_Response As String = "Response"
    Public m_sMsg_Auth_Code As String = "Auth Code"

    Public m_sMsg_Override As String = "Override"
    Public m_sMsg_CHECKED_IN_ROOMS As String = "CHECKED IN ROOMS"
    Public m_sMsg_EXPRESS_CHECKOUT_ROOMS As String = "EXPRESS CHECKOUT ROOMS"

    Public m_sMsg_POSTING_DETAIL As String = "POSTING DETAIL"
    Public m_sMsg_GROUP_ROOMS_TO_BE_CHECKED As String = "GROUP ROOMS TO BE CHECKED OUT"
    Public m_sMsg_GROUP_ROOMS_THAT_REMAIN_C As String = "GROUP ROOMS THAT REMAIN CHECKED IN"

    Public m_sMsg_CREDIT_CARD_AUTHORIZATION As String = "CREDIT CARD AUTHORIZATIONS"
    Public m_sMsg_CREDIT_CARD_AUTHORIZATION_Detail As String = "CREDIT CARD AUTHORIZATION DETAIL"

    Public m_sMsg_OK As String = "OK"


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' With this constructor mintID stays 0. Only Express mode loads without an ID; any other mode
    ''' would query with 0.
    ''' </summary>
    Public Sub New()

        'This call is required by the Windows Form Designer.

        InitializeComponent()
        'Change all child controls to the user defined font and color
        Globals.Translate.TranslateForm(Me)
        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' intIDType matters only in CCInfo mode: 1 treats intID as an authorization detail ID, 2 as a
    ''' batch ID, and anything else, including the default 0, as a reservation ID.
    ''' </summary>
    Public Sub New(ByVal intID As Integer, Optional ByVal intIDType As Integer = 0)

        'This call is required by the Windows Form Designer.

        InitializeComponent()
        'Change all child controls to the user defined font and color
        Globals.Translate.TranslateForm(Me)
        'Add any initialization after the InitializeComponent() call.

        mintID = intID
        mintIDType = intIDType

    End Sub

#End Region

    '********************************************************************************
    ' Class:        frmGenSearch
    '
    ' Description:  Allows user to search information from database.
    '
    ' Modification History:
    '
    ' Date      Reason
    ' 07/23/02  Added Group Folios
    '********************************************************************************

    Public Enum SearchMode
        ''' <summary>
        ''' Each value picks a layout, a Cashiering query and a fill routine in the Mode setter, and
        ''' it decides what the OK, Close and selection handlers do.
        ''' </summary>
        Express             ' used for express checkout
        DetailTrans
        DetailDetail
        GroupCheckOuts
        GroupCheckedIns
        CCInfo
        CCInfoDetail
    End Enum

    ''' <summary>
    ''' Output fields read by the caller after the form closes. MakeSelection fills the room, folio
    ''' and subfolio fields in Express mode. Cancel clears them in Express mode and sets SubFolioID
    ''' to -1 in GroupCheckOuts mode, which is distinct from the default 0.
    ''' </summary>
    Public RoomNum As String = ""
    Public FolioNum As String = ""
    Public SubFolioID As Integer = 0
    ''' <summary>
    ''' Passed to CheckOutFolio by the OK button in GroupCheckOuts mode, so it must be set before
    ''' the user presses OK.
    ''' </summary>
    Public EmployeeID As Integer = 0

    Private mintMode As SearchMode
    Private mintID As Integer
    Private mintIDType As Integer
    ''' <summary>
    ''' The loaded table is bound directly to the controls, so grid edits such as the check-out flag
    ''' write into its rows. cmdView also rewrites its CCNum column in place.
    ''' </summary>
    Private mdtSearch As DataTable
    ''' <summary>
    ''' Captured only when the mode is set to CCInfo; grdSearch_SelChange compares against it.
    ''' </summary>
    Private mintCCProcessorType As CreditCard.CCProcessor
    ''' <summary>
    ''' Set once a card number has been revealed, which limits each form instance to one reveal.
    ''' </summary>
    Private mblnViewedCCNum As Boolean = False

    Public Property Mode() As SearchMode
        Get
            Return mintMode
        End Get
        Set(ByVal Value As SearchMode)

            ' Stored before the layout switch because the fill routines branch on mintMode.
            mintMode = Value

            ' Height is the same for every mode; only the width and control positions change per
            ' case.
            Me.Height = 328

            Select Case mintMode
                Case SearchMode.Express

                    Me.Width = 665

                    lblCaption.Text = m_sMsg_EXPRESS_CHECKOUT_ROOMS
                    lblCaption.Width = 640

                    lstSearch.Width = 640
                    lstSearch.Height = 242
                    lstSearch.Top = 52

                    grpOrderBy.Width = 317
                    grpOrderBy.Visible = True

                    cmdClose.Location = New System.Drawing.Point(305, 298)

                    ' Express is the only mode whose query takes no ID.
                    mdtSearch = Cashiering.GetExpressRooms()

                    FillRoomGrid()

                Case SearchMode.DetailTrans

                    Me.Width = 700

                    lblCaption.Text = m_sMsg_POSTING_DETAIL
                    lblCaption.Width = 675

                    lstSearch.Width = 675
                    lstSearch.Height = 242
                    lstSearch.Top = 52

                    grpOrderBy.Width = 675
                    grpOrderBy.Visible = False

                    cmdClose.Location = New System.Drawing.Point(320, 298)

                    mdtSearch = Cashiering.GetDetailTrans(mintID)

                    FillDetailGrid()

                Case SearchMode.DetailDetail

                    Me.Width = 450

                    lblCaption.Text = m_sMsg_POSTING_DETAIL
                    lblCaption.Width = 425

                    lstSearch.Width = 425
                    lstSearch.Height = 242
                    lstSearch.Top = 52

                    grpOrderBy.Width = 425
                    grpOrderBy.Visible = False

                    cmdClose.Location = New System.Drawing.Point(195, 298)

                    mdtSearch = Cashiering.GetDetailDetail(mintID)

                    FillDetailGrid()

                Case SearchMode.GroupCheckOuts

                    Me.Width = 525

                    lblCaption.Text = m_sMsg_GROUP_ROOMS_TO_BE_CHECKED
                    ' The group and card modes hide the list box and use grdSearch instead, so
                    ' MakeSelection's list-based path does not apply to them.
                    lstSearch.Visible = False
                    grpOrderBy.Visible = False
                    lblCaption.Width = 500

                    grdSearch.Width = 500
                    grdSearch.Visible = True

                    cmdClose.Location = New System.Drawing.Point(240, 298)
                    cmdOK.Location = New System.Drawing.Point(160, 296)
                    cmdOK.Visible = True
                    cmdSelectAll.Visible = True

                    mdtSearch = Cashiering.GetGroupCheckOuts(mintID)

                    FillGroupGrid()

                Case SearchMode.GroupCheckedIns

                    Me.Width = 525

                    lblCaption.Text = m_sMsg_GROUP_ROOMS_THAT_REMAIN_C
                    lstSearch.Visible = False
                    grpOrderBy.Visible = False
                    lblCaption.Width = 500

                    grdSearch.Width = 500
                    grdSearch.Visible = True

                    ' In this mode the Close button is hidden, so OK is the only way out.
                    ' cmdOK_Click takes no action for this mode and just closes.
                    cmdClose.Visible = False
                    cmdOK.Location = New System.Drawing.Point(230, 296)
                    cmdOK.Visible = True
                    cmdSelectAll.Visible = False

                    mdtSearch = Cashiering.GetGroupCheckedIns(mintID)

                    FillGroupGrid()

                Case SearchMode.CCInfo

                    Me.Width = 919

                    lblCaption.Text = m_sMsg_CREDIT_CARD_AUTHORIZATION
                    lstSearch.Visible = False
                    grpOrderBy.Visible = False
                    lblCaption.Width = 900

                    grdSearch.Width = 900
                    grdSearch.Visible = True

                    cmdClose.Visible = False
                    cmdCCDetail.Visible = True
                    cmdCCDetail.Location = New System.Drawing.Point(530, 298)
                    cmdOK.Location = New System.Drawing.Point(410, 296)
                    cmdOK.Visible = True
                    cmdSelectAll.Visible = False
                    cmdView.Location = New System.Drawing.Point(295, 296)
                    cmdView.Visible = True

                    ' All three lookups pass True as the last argument and differ only in which ID
                    ' slot receives mintID.
                    Select Case mintIDType
                        Case 1  'CCAuthDtlID
                            mdtSearch = Cashiering.GetCCInfo(0, mintID, 0, True)
                        Case 2  'CCAuthBatchID
                            mdtSearch = Cashiering.GetCCInfo(0, 0, mintID, True)
                        Case Else   'ResID
                            mdtSearch = Cashiering.GetCCInfo(mintID, 0, 0, True)
                    End Select

                    ' Read once here and reused by the selection handler, rather than queried on
                    ' every selection change.
                    mintCCProcessorType = CreditCard.CCProcessorType

                    FillCCAuthGrid()

                Case SearchMode.CCInfoDetail

                    Me.Width = 750

                    lblCaption.Text = m_sMsg_CREDIT_CARD_AUTHORIZATION_Detail
                    lstSearch.Visible = False
                    grpOrderBy.Visible = False
                    lblCaption.Width = 730

                    grdSearch.Width = 730
                    grdSearch.Visible = True

                    cmdClose.Visible = False
                    cmdOK.Location = New System.Drawing.Point(345, 296)
                    cmdOK.Visible = True
                    cmdSelectAll.Visible = False
                    cmdView.Visible = False
                    ' The receipt button shows only when the configured processor equals the one
                    ' compared on this line.
                    cmdPrintCCReceipt.Visible = (CreditCard.CCProcessorType() = CreditCard.CCProcessor.CSI_Gold)

                    mdtSearch = Cashiering.GetCCInfoDetail(mintID)

                    FillCCAuthGrid()

            End Select

            lstSearch.Focus()

        End Set
    End Property

    ''' <summary>
    ''' Binds the room table to the list. RoomDescription is displayed, and ResSubFolioID is the
    ''' value MakeSelection matches back to a table row. A Nothing table leaves the list unbound.
    ''' </summary>
    Private Sub FillRoomGrid()

        If Not mdtSearch Is Nothing Then

            lstSearch.DataSource = mdtSearch
            lstSearch.DisplayMember = "RoomDescription"
            lstSearch.ValueMember = "ResSubFolioID"

        End If

    End Sub

    Private Sub FillDetailGrid()

        ' An empty or missing table is not bound, so the list stays empty, SelectedIndex stays -1
        ' and MakeSelection does nothing.
        If Not mdtSearch Is Nothing AndAlso mdtSearch.Rows.Count > 0 Then

            lstSearch.DataSource = mdtSearch
            lstSearch.DisplayMember = "Description"

            ' The value column depends on the level. In DetailTrans the selected CashTransLogID
            ' becomes the ID of the nested DetailDetail form.
            Select Case mintMode

                Case SearchMode.DetailTrans
                    lstSearch.ValueMember = "CashTransLogID"

                Case SearchMode.DetailDetail
                    lstSearch.ValueMember = "CashTransLogDetailID"

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Binds the group table and sets up columns by position. Columns 1 to 4 are read-only in both
    ''' group modes. Column 5 stays editable in GroupCheckOuts mode and becomes a read-only currency
    ''' column in GroupCheckedIns mode.
    ''' </summary>
    Private Sub FillGroupGrid()

        grdSearch.DataSource = mdtSearch

        grdSearch.AllowEditing = True
        grdSearch.ExtendLastCol = True
        grdSearch.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn

        grdSearch.Cols(0).Visible = False

        grdSearch.Cols(1).Width = 85
        grdSearch.Cols(1).AllowEditing = False

        grdSearch.Cols(2).Width = 60
        grdSearch.Cols(2).AllowEditing = False

        grdSearch.Cols(3).Width = 60
        grdSearch.Cols(3).AllowEditing = False

        grdSearch.Cols(4).Width = 150
        grdSearch.Cols(4).AllowEditing = False

        Select Case mintMode

            Case SearchMode.GroupCheckOuts
                grdSearch.Cols(5).Width = 100
                grdSearch.Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            Case SearchMode.GroupCheckedIns
                grdSearch.Cols(5).Width = 100
                grdSearch.Cols(5).AllowEditing = False
                grdSearch.Cols(5).Format = "C"

        End Select

        ' Sorting changes only the grid's row order; mdtSearch keeps the order the query returned,
        ' and that is the order cmdOK_Click walks.
        grdSearch.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 1)

    End Sub

    ''' <summary>
    ''' Binds the card tables read-only with list-box style row selection. cmdView calls it again
    ''' after rebinding so that widths, captions and formats are applied again.
    ''' </summary>
    Private Sub FillCCAuthGrid()

        grdSearch.DataSource = mdtSearch

        grdSearch.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        grdSearch.AllowEditing = False
        grdSearch.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns
        grdSearch.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn

        Select Case mintMode

            Case SearchMode.CCInfo
                With grdSearch

                    .Cols(0).Width = 55
                    .Cols(1).Width = 150
                    .Cols(2).Width = 105
                    .Cols(3).Width = 150
                    .Cols(4).Width = 40
                    .Cols(5).Width = 95
                    .Cols(6).Width = 75
                    .Cols(7).Width = 50
                    .Cols(8).Width = 150

                    ' Column 9 stays in the bound data but is not shown.
                    .Cols(9).Visible = False

                    .Cols(0).Caption = m_sMsg_Auth_ID
                    .Cols(1).Caption = m_sMsg_Date_Posted
                    .Cols(2).Caption = m_sMsg_CreditCard_Type
                    .Cols(3).Caption = m_sMsg_CreditCard_Number
                    .Cols(4).Caption = m_sMsg_Exp
                    .Cols(5).Caption = m_sMsg_Auth_Status
                    .Cols(6).Caption = m_sMsg_Batch_Num
                    .Cols(7).Caption = m_sMsg_Swiped
                    .Cols(8).Caption = m_sMsg_Name_On_Card

                    ' Combines the configured short date pattern with a 24-hour time, so a post at
                    ' 2:05:09 PM shows its time as 14:05:09.
                    .Cols(1).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat & " HH:mm:ss"

                    .ExtendLastCol = True

                End With

            Case SearchMode.CCInfoDetail
                grdSearch.Cols(0).Caption = m_sMsg_Trans_Date_Time
                grdSearch.Cols(0).Width = 135
                grdSearch.Cols(0).Format = Globals.VM_Date.VM_DateInfo.dtDateFormat & " HH:mm:ss"

                grdSearch.Cols(1).Caption = m_sMsg_Trans_Type
                grdSearch.Cols(1).Width = 110

                grdSearch.Cols(2).Caption = m_sMsg_Auth_Amount
                grdSearch.Cols(2).Width = 90
                grdSearch.Cols(2).Format = "C"

                grdSearch.Cols(3).Caption = m_sMsg_Sent_Amount
                grdSearch.Cols(3).Width = 90
                grdSearch.Cols(3).Format = "C"

                ' Column 4 gets a width but no caption, so it keeps the caption that came from
                ' binding.
                grdSearch.Cols(4).Width = 60

                grdSearch.Cols(5).Caption = m_sMsg_Response
                grdSearch.Cols(5).Width = 70

                grdSearch.Cols(6).Caption = m_sMsg_Auth_Code
                grdSearch.Cols(6).Width = 80

                ' Hidden here, but cmdPrintCCReceipt_Click still reads column 7 of the selected
                ' row as the receipt's ID.
                grdSearch.Cols(7).Visible = False

                grdSearch.Cols(8).Caption = m_sMsg_Override

                ' Detail rows are shown oldest first by transaction time.
                grdSearch.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 0)

        End Select

        grdSearch.ExtendLastCol = True

    End Sub

    ''' <summary>
    ''' Acts only in GroupCheckOuts mode; every other mode just closes. Each table row flagged CHECK
    ''' OUT is checked out. A housekeeping message is sent only when the RES # differs from the
    ''' previous flagged row, so flagged rows for reservations 10, 10, 12 give three checkouts and
    ''' two messages. A failed message shows its error and the loop goes on. CheckOutFolio sits
    ''' outside the Try, so an exception from it leaves the handler before Close.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Dim dr As DataRow
        Dim intResID As Integer
        Dim strRoom As String

        Select Case mintMode

            Case SearchMode.GroupCheckOuts
                intResID = 0
                For Each dr In mdtSearch.Rows
                    If CBool(dr("CHECK OUT")) = True Then
                        Cashiering.CheckOutFolio(CInt(dr("ResSubFolioID")), enCheckOutType.ROOM_CHECKOUT, EmployeeID, False)
                        Try
                            If intResID <> CInt(dr("RES #")) Then
                                intResID = CInt(dr("RES #"))
                                strRoom = Reservation.GetRoomNumByResID(intResID)
                                ' The message fields are joined with "~": the literal GEN, the
                                ' enum member's name as text, the room number and 1.
                                Globals.DeviceServer.sbSend(enFNCodesToSRV.FN_HOUSEKEEPING_STATUS, "GEN~" & enAction.ROOM_UNCHECKOUT.ToString & "~" & strRoom & "~1")
                            End If
                        Catch excpError As Exception
                            MsgBox(excpError.Message)
                        End Try
                    End If
                Next

        End Select

        Me.Close()

    End Sub

    ''' <summary>
    ''' Bound to cmdClose. It resets the output fields so the caller can tell nothing was chosen.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Select Case mintMode

            Case SearchMode.Express
                RoomNum = ""
                FolioNum = ""
                SubFolioID = 0

            Case SearchMode.GroupCheckOuts
                SubFolioID = -1

        End Select

        Me.Close()

    End Sub

    Private Sub lstSearch_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSearch.DoubleClick

        MakeSelection()

    End Sub

    ''' <summary>
    ''' Shared by double-click and Enter. It needs a list selection, then acts by mode: Express
    ''' copies the chosen room back and closes, DetailTrans drills into a nested DetailDetail form,
    ''' CCInfo opens a detail form for the selected grid row, and other modes close.
    ''' </summary>
    Private Sub MakeSelection()

        If lstSearch.SelectedIndex <> -1 Then

            Dim intIndex As Integer
            Dim frmGenSearchInfo As Form

            Select Case mintMode

                Case SearchMode.Express

                    With mdtSearch.Rows

                        ' Linear scan for the table row whose ResSubFolioID equals the list value;
                        ' the first match wins. With no match the outputs keep their earlier
                        ' values and the form still closes.
                        For intIndex = 0 To .Count - 1

                            If CInt(.Item(intIndex).Item("ResSubFolioID")) = CInt(lstSearch.SelectedValue) Then
                                SubFolioID = CInt(.Item(intIndex).Item("ResSubFolioID"))
                                RoomNum = CStr(.Item(intIndex).Item("RoomNumber"))
                                FolioNum = CStr(.Item(intIndex).Item("FolioNumber"))
                                Exit For
                            End If

                        Next

                    End With

                    Me.Close()

                Case SearchMode.DetailTrans

                    ' The nested form gets the selected CashTransLogID through its constructor
                    ' before Mode is set, because the Mode setter is what runs the query.
                    frmGenSearchInfo = New frmGenSearch(CInt(lstSearch.SelectedValue))
                    CType(frmGenSearchInfo, frmGenSearch).Mode = SearchMode.DetailDetail

                    frmGenSearchInfo.ShowDialog()
                    frmGenSearchInfo.Dispose()

                Case SearchMode.CCInfo

                    ' Opens the GenSearch form from the Controls namespace rather than this class,
                    ' passing the value in column 1 of the selected grid row.
                    frmGenSearchInfo = New Global.BelroVan.Controls.GenSearch(CInt(grdSearch.GetData(grdSearch.RowSel, 1)))
                    CType(frmGenSearchInfo, Global.BelroVan.Controls.GenSearch).Mode = Global.BelroVan.Controls.GenSearch.SearchMode.CCInfoDetail

                    frmGenSearchInfo.ShowDialog()

                Case Else
                    Me.Close()
            End Select

        End If

    End Sub

    ''' <summary>
    ''' Character 13 is Enter, so Enter acts like a double-click.
    ''' </summary>
    Private Sub lstSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstSearch.KeyPress

        If e.KeyChar = Chr(13) Then
            MakeSelection()
        End If

    End Sub

    ''' <summary>
    ''' Flags every table row for checkout. The bound grid shows the change, and OK then checks all
    ''' of them out.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click

        Dim dr As DataRow

        For Each dr In mdtSearch.Rows

            dr("CHECK OUT") = True

        Next

    End Sub

    ''' <summary>
    ''' Opens a nested copy of this form in CCInfoDetail mode for the authorization ID in column 0.
    ''' No ID type is passed, so the nested form keeps the default of 0, which CCInfoDetail mode
    ''' does not use.
    ''' </summary>
    Private Sub cmdCCDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCCDetail.Click

        If grdSearch.RowSel > 0 Then
            Select Case mintMode

                Case SearchMode.CCInfo

                    Dim frmGenSearchInfo As frmGenSearch

                    frmGenSearchInfo = New frmGenSearch(CInt(grdSearch.GetData(grdSearch.RowSel, 0)))
                    frmGenSearchInfo.StartPosition = FormStartPosition.CenterParent
                    frmGenSearchInfo.Mode = SearchMode.CCInfoDetail

                    frmGenSearchInfo.ShowDialog()
                    frmGenSearchInfo.Dispose()

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Row 0 is the header, so RowSel &gt; 0 means a data row is selected. The release button's
    ''' visibility is recomputed only for the processor captured in Mode; otherwise it keeps its
    ''' state.
    ''' </summary>
    Private Sub grdSearch_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSearch.SelChange

        If grdSearch.RowSel > 0 Then
            Select Case mintMode

                Case SearchMode.CCInfo

                    If mintCCProcessorType = CreditCard.CCProcessor.CSI_Gold Then
                        btnRelease.Visible = CreditCard.IsReleasable(CType(grdSearch.GetData(grdSearch.RowSel, 0), Integer))
                    End If

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Releases what remains held on the selected authorization. The amount is the net of the
    ''' detail rows that were approved ("AA") and not offline: Authorize and Capture add, Release
    ''' and Refund subtract. For example, Authorize 150 and Refund 50 net to 100, which is posted as
    ''' a Release and sent to the card interface.
    ''' </summary>
    Private Sub btnRelease_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRelease.Click

        Dim decToAmount As Decimal
        Dim intCCAuthID As Integer
        Try
            ' A row whose column 0 can't be converted gives 0, and nothing further happens.
            intCCAuthID = CType(grdSearch.GetData(grdSearch.RowSel, 0), Integer)

        Catch ex As Exception
            intCCAuthID = 0

        End Try

        If intCCAuthID > 0 Then
            Dim dtCCAuth As DataTable, drCCAuth As DataRow, strInvoiceNum As String, dtCCAuthDtl As DataTable

            Dim drCCAuthDtl As DataRow, intTransReq As Integer, decAuthAmount As Decimal

            Dim strTransNum As String = ""
            dtCCAuth = CreditCard.GetCCAuthByCCAuthID(intCCAuthID)
            If Not dtCCAuth Is Nothing AndAlso dtCCAuth.Rows.Count > 0 Then
                drCCAuth = dtCCAuth.Rows(0)
                Dim strCCNum As String = Globals.Crypto2011.DecryptData(CStr(drCCAuth("CCNum")))
                Dim strExpDate As String = CStr(drCCAuth("ExpDate"))
                ' The invoice number defaults to the authorization ID. The loop replaces it with
                ' the CCAuthDtlID of each qualifying Authorize row, so the last one wins, and the
                ' last non-null TxnNumber is kept the same way.
                strInvoiceNum = CStr(intCCAuthID)

                dtCCAuthDtl = CreditCard.GetCCAuthDtl(intCCAuthID)
                decAuthAmount = CDec(dtCCAuthDtl.Rows(0)("AuthAmount"))

                For Each drCCAuthDtl In dtCCAuthDtl.Rows

                    If CStr(drCCAuthDtl("ResponseCode")) = "AA" AndAlso Not CBool(drCCAuthDtl("Offline")) Then

                        intTransReq = CInt(drCCAuthDtl("CCTransReqID"))


                        Select Case intTransReq

                            Case CreditCard.CCTransReq.Authorize
                                strInvoiceNum = CStr(drCCAuthDtl("CCAuthDtlID"))
                                If Not IsDBNull(drCCAuthDtl("TxnNumber")) Then
                                    strTransNum = CStr(drCCAuthDtl("TxnNumber"))
                                End If
                                decToAmount += CDec(drCCAuthDtl("AuthAmount"))
                            Case CreditCard.CCTransReq.Capture
                                decToAmount += CDec(drCCAuthDtl("AuthAmount"))
                            Case CreditCard.CCTransReq.Release, CreditCard.CCTransReq.Refund
                                decToAmount -= CDec(drCCAuthDtl("AuthAmount"))
                            Case Else

                        End Select

                    End If

                Next

                ' Nothing is sent when the net is zero or negative, for example when earlier
                ' releases already cover the authorized total.
                If decToAmount > 0 Then
                    Dim blnCCActive As Boolean = CreditCard.IsCCActive
                    Dim intCCAuthDtlID As Integer
                    If CreditCard.CCProcessorType = CreditCard.CCProcessor.CSI_Gold Then
                        ' The Release detail row is written first, and its new ID is sent to the
                        ' card interface as the auth code ID. The last argument is the negation of
                        ' IsCCActive.
                        intCCAuthDtlID = CreditCard.PostCCAuthDtl(intCCAuthID, CreditCard.CCTransReq.Release, decToAmount, 0, "", "", 0, Not blnCCActive)

                        Globals.CC_Interface.CC_Clear()
                        Globals.CC_Interface.CC_AuthCodeID = CStr(intCCAuthDtlID)
                        Globals.CC_Interface.CCD_InvoiceNum = strInvoiceNum
                        ' The transaction amount sent is "0.00", while the net amount is recorded
                        ' only on the posted detail row.
                        Globals.CC_Interface.CCD_TransAmount = Format(0D, "0.00")
                        Globals.CC_Interface.CCD_TxnNumber = strTransNum
                        ' The authorization status is updated only when ProcessCC reports success.
                        ' On failure the Release detail row posted above stays as it is.
                        If Globals.CC_Interface.ProcessCC(enFNCodesToCLI.FN_CC_RELEASE, True, enQuePrio.ePrio3, 30000) Then
                            CreditCard.UpdateCCAuthStatus(intCCAuthID, CreditCard.CCAuthStatus.Capture, 0, False)
                        End If
                    End If
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Reveals one card number for the selected authorization. It stops early without a private key
    ''' (outside training mode) or after one reveal. It asks for supervisor approval unless the user
    ''' is a supervisor or the processor matches, and it logs every outcome to the security log. It
    ''' then writes a masked number into mdtSearch, rebinds the grid and reselects the same
    ''' authorization.
    ''' </summary>
    Private Sub cmdView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdView.Click
        If grdSearch.RowSel > 0 Then
            ' An empty gstrPrivateDEK outside training mode means card numbers can't be decrypted,
            ' so the user is told and nothing is logged.
            If Not Globals.VM_App.bTrainingMode AndAlso gstrPrivateDEK = "" Then
                MsgBox(m_sMsg_Database_encryption_does & vbCrLf & vbCrLf & m_sMsg_You_will_not_be_able_to_v, MsgBoxStyle.Critical, m_sMsg_Encryption_Key_Mismatch)
                Exit Sub
            End If
            ' The flag is set only at the end of a completed reveal, so an early exit such as a
            ' cancelled supervisor prompt lets the user try again.
            If mblnViewedCCNum Then
                MsgBox(m_sMsg_Only_allowed_to_view_one, MsgBoxStyle.OkOnly, m_sMsg_View_CCNum)
                Exit Sub
            End If
            Dim frmisSuper As New frmIsSupervisor
            Dim intCCAuthID As Integer = CInt(grdSearch.GetData(grdSearch.RowSel, 0))

            If Not Globals.VM_EmpLogIn.Supervisor AndAlso Not CreditCard.CCProcessorType = CreditCard.CCProcessor.TokenEx Then
                frmisSuper.Mode = frmIsSupervisor.eMode.eSupervisor
                frmisSuper.txtUsr.Focus()
                frmisSuper.ShowDialog(Me)
                ' A cancelled prompt is logged as denied, with the current employee recorded in
                ' both ID slots.
                If frmisSuper.DialogResult = DialogResult.Cancel Then
                    Call Utility.SetSecurityLog("View CC#", Globals.VM_EmpLogIn.EmployeeID, Globals.VM_EmpLogIn.EmployeeID, intCCAuthID, False, Utility.eSecLog.Security)
                    frmisSuper.Dispose()
                    Exit Sub
                End If
                ' An approved view records the approving supervisor's ID next to the requesting
                ' employee.
                Call Utility.SetSecurityLog("View CC#", Globals.VM_EmpLogIn.EmployeeID, frmisSuper.SupervisorID, intCCAuthID, True, Utility.eSecLog.Security)
                frmisSuper.Dispose()
            Else
                Call Utility.SetSecurityLog("View CC#", Globals.VM_EmpLogIn.EmployeeID, Globals.VM_EmpLogIn.EmployeeID, intCCAuthID, True, Utility.eSecLog.Security)
                frmisSuper.Dispose()
            End If
            ' The grid may be sorted, so the table row is found by its auth ID in column 0.
            Dim intRow As Integer = 0
            ' When no table row has the ID, intRow stays 0 and the first table row is the one
            ' changed below.
            For intIndex As Integer = 0 To mdtSearch.Rows.Count - 1
                If CInt(mdtSearch.Rows(intIndex).Item(0)) = intCCAuthID Then
                    intRow = intIndex
                    Exit For
                End If
            Next
            ' In this combination the number comes back from the card interface through a reveal
            ' request. Otherwise it is decrypted from the table's own CCNum2 column.
            If Globals.LicenseKey.TokenizeOnly AndAlso CreditCard.CCProcessorType = CreditCard.CCProcessor.TokenEx Then
                Dim dtCCAuth As DataTable, drCCAuth As DataRow

                dtCCAuth = CreditCard.GetCCAuthByCCAuthID(intCCAuthID)
                If Not dtCCAuth Is Nothing AndAlso dtCCAuth.Rows.Count > 0 Then
                    drCCAuth = dtCCAuth.Rows(0)
                    Globals.CC_Interface.CC_Clear()
                    Globals.CC_Interface.CC_AuthCodeID = CStr(0)
                    Globals.CC_Interface.CCD_SpecialProgCode = "1"
                    Globals.CC_Interface.CC_CardNum(False) = Globals.Crypto2011.DecryptData(CStr(drCCAuth("CCNum")))
                    Globals.CC_Interface.CC_Exp = CStr(drCCAuth("ExpDate"))
                    Globals.CC_Interface.CC_Swipe = "1"
                    ' The transaction date string is built in the format expected by the processor
                    ' type tested here.
                    If CreditCard.CCProcessorType = CreditCard.CCProcessor.Elavon Then
                        Globals.CC_Interface.CCD_TransDate = CreditCard.VB2EVDate(Utility.ServerTimeStamp)
                    Else
                        Globals.CC_Interface.CCD_TransDate = VM_Xml.VB2OTADate(Utility.ServerTimeStamp)
                    End If
                    Globals.CC_Interface.CCD_TransID = CreditCard.GetNextTransSeqNum(1).ToString
                    Globals.CC_Interface.CCD_NameOnCard = CStr(drCCAuth("NameOnCard") & "")
                    Globals.CC_Interface.CCD_CardType = CreditCard.CreditCardType(Globals.CC_Interface.CC_CardNum(False)).ToString
                    Globals.CC_Interface.CCD_MLTranID = intCCAuthID.ToString
                    Globals.CC_Interface.CCD_ClientID = Globals.VM_EmpLogIn.EmpLogIn
                    Globals.CC_Interface.CCD_WorkStation = Environment.MachineName
                    Globals.CC_Interface.CCD_ML_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, False)
                    If Globals.CC_Interface.ProcessCC(enFNCodesToCLI.FN_CC_REVEAL, True, enQuePrio.ePrio3, 30000) Then
                        ' A reply starting with "AA" is a success. The text from the tenth
                        ' character onward is split on backticks, and the first field is taken as
                        ' the card number, so for "N1`N2" it is "N1".
                        If Mid(Globals.CC_Interface.CC_RawData, 1, 2) = "AA" Then
                            Dim strRawData() As String, strCCNum As String = ""
                            strRawData = Mid(Globals.CC_Interface.CC_RawData, 10).Split("`"c)
                            If UBound(strRawData) >= 0 Then
                                strCCNum = CStr(strRawData(0))
                            End If
                            ' Only the result of Utility.GetCCMask is stored, in the CCNum column
                            ' of the matched table row.
                            mdtSearch.Rows(intRow).Item("CCNum") = Utility.GetCCMask(strCCNum, 0, "X", True, 0)
                        End If
                    End If
                End If
            Else
                mdtSearch.Rows(intRow).Item("CCNum") = Utility.GetCCMask(Globals.Crypto2011.DecryptData(CStr(mdtSearch.Rows(intRow).Item("CCNum2"))), 0, "X", True, 0)
            End If
            ' The DataSource is cleared before being set again so the grid reloads the changed
            ' table, and FillCCAuthGrid then restores the column setup.
            grdSearch.DataSource = Nothing
            grdSearch.DataSource = mdtSearch
            FillCCAuthGrid()
            ' The grid may be sorted differently from the table, so the grid row is found again by
            ' its authorization ID in column 0, starting after the header row.
            For intIndex As Integer = 1 To grdSearch.Rows.Count - 1
                If CInt(grdSearch.GetData(intIndex, 0)) = intCCAuthID Then
                    grdSearch.Row = intIndex
                    Exit For
                End If
            Next
            mblnViewedCCNum = True
        End If
    End Sub

    ''' <summary>
    ''' Prints the receipt for the selected detail row, using the value in column 7, which
    ''' FillCCAuthGrid hides in detail mode. The button shows only in CCInfoDetail mode for one
    ''' processor type.
    ''' </summary>
    Private Sub cmdPrintCCReceipt_Click(sender As Object, e As EventArgs) Handles cmdPrintCCReceipt.Click
        If grdSearch.RowSel > 0 Then
            Dim objCCSearchInfo As New CCReceipt
            objCCSearchInfo.PrintReceipt(CInt(grdSearch.GetData(grdSearch.RowSel, 7)))   ' "CCAuthDtlID"
        End If
    End Sub
End Class
