' Shows a read-only grid of one city ledger account's transaction log, with columns for posted and
' adjusted amounts and a void flag, plus the account's company name and a from/to date filter. An
' account comes in through the CLID property, which rebuilds the account combo and loads the grid
' while yeahGo is set, or through the user committing a combo choice. Both paths store the account
' in the shared gCLID, which Refresh later reads. setup_grdAcc_TraLog fetches the rows, resets the
' date boxes from them and lays out the columns by position. One calendar serves both date boxes
' and uses its Left position to remember which box opened it.
#Region " Imports "
Imports BelroVan.Business

#End Region

#Region " Class Definition "

Public Class frmAccCLAcc_TraLogAjustVoid

#Region "     Class Variables"

    ' The reason for this form to have variable for messages is because
    ' it is meant to be displayed in differnt Language
    Public m_sMsg_0xa3464cd6_Select_One As String = "Select One"
    ''' <summary>
    ''' These captions go to grid columns 0 and 2–9 in setup_grdAcc_TraLog. The Select One text
    ''' becomes the first combo entry, with ID 0.
    ''' </summary>
    Public m_sMsg_0x7d2ccee0_CashTransLogID As String = "CashTransLogID"
    Public m_sMsg_0x04598423_Conf_ As String = "Conf #"
    Public m_sMsg_0xf8513167_Posting_Code As String = "Posting Code"
    Public m_sMsg_0x44e76dbb_Description As String = "Description"
    Public m_sMsg_0x236470a1_Posted_Date As String = "Posted Date"
    Public m_sMsg_0x05684234_Posted As String = "Posted"
    Public m_sMsg_0x72d24230_Adjusted As String = "Adjusted"
    Public m_sMsg_0x000509f4_Void As String = "Void"
    Public m_sMsg_0x0045a24b_Clerk As String = "Clerk"


    ''' <summary>
    ''' While this is True, as it is inside the CLID setter, the SelectionChangeCommitted handler
    ''' skips its reload, so the setter alone drives the grid and the text box.
    ''' </summary>
    Dim yeahGo As Boolean ' settup grid in cboaccnum_selected_change

#Region " Dataset "

    Dim mdsCLAcct As DataSet = New DataSet
    Private mdsInvoices As DataSet = New DataSet
    Private mds1stInvoice As DataSet = New DataSet
    Private mds2ndInvoice As DataSet = New DataSet
    Private mdsInvDet As DataSet = New DataSet
    Private mdsInvPay As DataSet = New DataSet
    Private mdsAgiCre As DataSet = New DataSet
#End Region

    Private marrCLAcct As ArrayList

#End Region

#Region "     Procedures"


    Private Sub FillTextbox()
        ' The Company column of the CityLedger table is bound to the text box. Clear comes first
        ' because adding a second binding to the same Text property throws.
        mdsCLAcct = CityLedger.GetPriInv_Acct(gCLID)

        txtCLAcct.DataBindings.Clear()
        txtCLAcct.DataBindings.Add(
            New Binding("Text", mdsCLAcct.Tables("CityLedger"), "Company"))
    End Sub

    Private Sub FillupSelection()
        ' Builds the account list without a Select One entry, so the setter's SelectedValue
        ' matches a real account. Each item exposes Description for display and ID as the value.
        marrCLAcct = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "CLAcct", True)
        With cboAccNum
            .DataSource = marrCLAcct
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With
    End Sub

    Private Sub FillupCbo(intCLID As Integer)
        mds1stInvoice = CityLedger.GetCLAccDetInvoice_sp_first(intCLID)

        cboAccNum.DataSource = mds1stInvoice.Tables("1stCLInvoice")
        cboAccNum.DisplayMember = "CLAcct"
        cboAccNum.ValueMember = "CLID"
    End Sub

#End Region

#Region " Initialize/Dispose "

    Private mvwInvDet As DataView = New DataView
    Private mvwInvPay As DataView = New DataView
    Private intCLID As Integer, mCboID As Integer
    ''' <summary>
    ''' Holds the CLID last applied through the setter.
    ''' </summary>
    Private oldgCLID As Integer
    Private intInvID As Integer

    Public Property CLID() As Integer
        Get
            Return CType(gCLID, Integer)
        End Get
        Set(ByVal value As Integer)
            ' The order matters: the combo must be filled before SelectedValue can find gCLID, and
            ' yeahGo is cleared only after the grid is loaded.
            yeahGo = True
            gCLID = value
            FillupSelection()
            Me.cboAccNum.SelectedValue = gCLID

            FillTextbox()
            ' Called with no dates, so the default 2000–2100 range loads the whole log.
            Call setup_grdAcc_TraLog(gCLID)

            yeahGo = False
            oldgCLID = gCLID
        End Set
    End Property

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private dv As DataView
    Private mblnInitCombo As Boolean
    Private marrCL As ArrayList

#End Region

#Region "     Event Handlers"

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub frmAccCLAcc_TraLogAjustVoid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mblnInitCombo = True
        LoadComboBoxes()

        txtFrom.Enabled = True
        txtTo.Enabled = True

        ' Both boxes show the accounting date until an account is loaded.
        txtFrom.Text = Utility.AccountingTimeStamp.ToShortDateString
        txtTo.Text = Utility.AccountingTimeStamp.ToShortDateString
    End Sub


    Private Sub FillTextbox_2ndSelected()

        mdsCLAcct = CityLedger.GetPriInv_Acct(CInt(cboAccNum.SelectedValue))

        txtCLAcct.DataBindings.Clear()
        txtCLAcct.DataBindings.Add(
            New Binding("Text", mdsCLAcct.Tables("CityLedger"), "Company"))
    End Sub

    Private Sub LoadComboBoxes()
        marrCL = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "CLAcct", True)
        ' The prompt entry has ID 0. If the user commits it, gCLID becomes 0 and the grid is
        ' queried for account 0.
        marrCL.Insert(0, New ComboArray(m_sMsg_0xa3464cd6_Select_One, 0))
        With cboAccNum
            .DataSource = marrCL
            .DisplayMember = "Description"
            .ValueMember = "ID"
            .SelectedIndex = 0
        End With
    End Sub

    ' Setup the AccTraLog grid


    Private Sub setup_grdAcc_TraLog(intCLID As Integer,
                                    Optional ByVal datStartDate As DateTime = #1/1/2000#,
                                    Optional ByVal datEndDate As DateTime = #12/31/2100#)
        Dim ds As DataTable

        ' Calls from the setter and the combo pass no dates and use the wide defaults. Only
        ' Refresh narrows the range.
        ds = BelroVan.Business.CityLedger.GetVoidAjustTransLog(intCLID, datStartDate, datEndDate)

        ' Count - 1 > 0 means two or more rows. Row 0 is taken as the latest date and the last row
        ' as the earliest: with 5 rows, To comes from row 0 and From from row 4. With one row or
        ' none, both boxes fall back to the accounting date.
        If ds.DefaultView.Count - 1 > 0 Then
            txtTo.Text = CDate(ds.Rows(0).Item("PostedDate")).ToShortDateString
            txtFrom.Text = CDate(ds.Rows(ds.DefaultView.Count - 1).Item("PostedDate")).ToShortDateString
        Else
            txtFrom.Text = Utility.AccountingTimeStamp.ToShortDateString
            txtTo.Text = Utility.AccountingTimeStamp.ToShortDateString
        End If
        ' Set properties for our grid
        With grdAcc_TraLog
            ' Drops the previous table's column layout, so the columns rebuild from the new table
            ' before the index-based settings below are applied.
            .ClearFields()
            .DataSource = ds

            .AllowAddNew = False
            .AllowUpdate =
                False    ' no updates, so don't allow editing => also makes rows look "not active" => lighter color => read-only data...
            .AllowSort = True
            ' CAPTION STYLE
            .Splits(0).HeadingStyle.BackColor = BelroVan.Business.Utility.GridHeaderBkgrColor
            .Splits(0).HeadingStyle.ForeColor = BelroVan.Business.Utility.GridHeaderTextColor

            ' ITEM STYLE
            .BackColor =
                BelroVan.Business.Utility.GridBkgrColor               ' needed to display background color for grid columns after the last record...
            .ForeColor = BelroVan.Business.Utility.GridTextColor
            ' RECORD SELECTOR STYLE
            .RecordSelectorStyle.BackColor = BelroVan.Business.Utility.GridHeaderBkgrColor
            .RecordSelectors = False
            ' look & behavior
            .AllowRowSelect = True
            .WrapCellPointer = False
            .TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation

            ' WIDTH OF EACH COLUMN
            .Splits(0).DisplayColumns(0).Visible = False
            ' Columns are addressed by position, so the result must have at least ten columns in
            ' this order. Columns 0 and 1 stay hidden, though column 0 still gets a caption.
            .Columns(0).Caption = m_sMsg_0x7d2ccee0_CashTransLogID
            .Splits(0).DisplayColumns(1).Visible = False
            .Columns(2).Caption = m_sMsg_0x04598423_Conf_
            .Splits(0).DisplayColumns(2).Width = 120
            .Columns(3).Caption = m_sMsg_0xf8513167_Posting_Code
            .Splits(0).DisplayColumns(3).Width = 96
            .Columns(4).Caption = m_sMsg_0x44e76dbb_Description
            .Splits(0).DisplayColumns(4).Width = 150
            .Columns(5).Caption = m_sMsg_0x236470a1_Posted_Date
            .Splits(0).DisplayColumns(5).Width = 96
            ' Posted Date uses the application's shared date format rather than the culture
            ' default.
            .Columns(5).NumberFormat = Globals.VM_Date.VM_DateInfo.dtDateFormat

            .Columns(6).Caption = m_sMsg_0x05684234_Posted
            .Splits(0).DisplayColumns(6).Width = 96
            ' "c" formats as currency in the current culture; the Adjusted column below does the
            ' same.
            .Columns(6).NumberFormat = "c"

            .Columns(7).Caption = m_sMsg_0x72d24230_Adjusted
            .Splits(0).DisplayColumns(7).Width = 96
            .Columns(7).NumberFormat = "c"

            .Columns(8).Caption = m_sMsg_0x000509f4_Void
            ' The Void value is drawn as a checkbox instead of as text.
            .Columns(8).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.CheckBox
            .Splits(0).DisplayColumns(8).Width = 48

            .Columns(9).Caption = m_sMsg_0x0045a24b_Clerk
            .Splits(0).DisplayColumns(9).Width = 140
        End With

    End Sub

    Private Sub cboAccNum_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAccNum.SelectedIndexChanged

    End Sub
    Private Sub cboAccNum_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAccNum.SelectionChangeCommitted
        Me.Cursor = Cursors.WaitCursor

        ' A change committed while the setter runs is ignored, so the grid is not loaded twice.
        If Not yeahGo Then

            ' gCLID is updated first so that a later Refresh filters this same account.
            gCLID = CInt(cboAccNum.SelectedValue)
            setup_grdAcc_TraLog(CInt(cboAccNum.SelectedValue))
            FillTextbox_2ndSelected()
        End If
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub pbFrom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbFrom.Click
        Dim x As Exception
        Try
            ' The Left value 384 also tells Cal1_DateSelected to write to txtFrom, so it must stay
            ' equal to the value tested there.
            Cal1.Top = 65
            Cal1.Left = 384

            ' Toggling means a second click hides the calendar. If the calendar is open for To
            ' (Left 544), clicking From moves it to 384 and hides it, so a third click is needed
            ' to show it.
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            If Cal1.Visible = True Then
                ' Text that does not parse as a date opens the calendar on the accounting date.
                If IsDate(Trim((txtFrom.Text))) Then
                    Cal1.SetDate(CDate(Trim((txtFrom.Text))))
                Else
                    Cal1.SetDate(Utility.AccountingTimeStamp)
                End If

                Cal1.BringToFront()
            End If
        Catch x
        End Try
    End Sub

    Private Sub pbTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbTo.Click
        Dim x As Exception
        Try

            Cal1.Top = 65
            ' 544 is the marker for txtTo in the DateSelected handlers.
            Cal1.Left = 544

            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            If Cal1.Visible = True Then
                If IsDate(Trim((txtTo.Text))) Then
                    Cal1.SetDate(CDate(Trim((txtTo.Text))))
                Else
                    Cal1.SetDate(Utility.AccountingTimeStamp)
                End If

                Cal1.BringToFront()
            End If
        Catch x
        End Try
    End Sub

    Private Sub Cal2_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal2.DateChanged

    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateChanged

    End Sub

    Private Sub Cal1_DateSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected

        Try
            ' The calendar's position, set by pbFrom or pbTo, decides which box receives the
            ' picked date. Any other Left value changes neither box.
            Select Case Cal1.Left
                Case 384
                    txtFrom.Text = e.Start.ToShortDateString
                Case 544
                    txtTo.Text = e.Start.ToShortDateString
            End Select
        Catch x As Exception
        Finally
            ' Runs even if writing the date fails, so the calendar always closes after a pick.
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try

    End Sub

    Private Sub Cal2_DateSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal2.DateSelected

        Try
            ' Cal2 follows the same Left-based rule as Cal1: 384 fills From and 544 fills To.
            Select Case Cal2.Left
                Case 384
                    txtFrom.Text = e.Start.ToShortDateString
                Case 544
                    txtTo.Text = e.Start.ToShortDateString
            End Select
        Catch x As Exception
        Finally
            Cal2.Visible = False
            Cal2.Enabled = False
        End Try

    End Sub

    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        ' Refresh does nothing unless both boxes parse as dates. When the new result has two or
        ' more rows, setup_grdAcc_TraLog then overwrites both boxes with the first and last
        ' PostedDate found.
        If IsDate(txtFrom.Text) AndAlso IsDate(txtTo.Text) Then
            setup_grdAcc_TraLog(gCLID, CDate(txtFrom.Text), CDate(txtTo.Text))
        End If
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        ' Restores the image variant shown when the pointer is not over the button; MouseEnter
        ' swaps in the other one.
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

#End Region


End Class

#End Region
