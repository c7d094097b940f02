' Shows the details behind one owner history entry, in one of two layouts chosen by FlagFee, which
' the caller must set before the form loads because Load reads the backing fields directly. With
' flag 0, Load fetches the check's detail rows by CheckNumber into mdtOwnerChecks, and subLoadGrid
' lays them out with the CkAmount total underneath. The print button passes that same table to
' AccOwnPrint_HistoryCheck. With flag 1, the print button is hidden and the grid shows fee details
' for OwnerHistoryDetailID instead. Any other flag value leaves the grid unbound.
Imports BelroVan.Business
Imports BelroVan.Business.Utility

Partial Public Class frmAccOwn_HistoryCheck

    ''' <summary>
    ''' These backing fields are read only in Load, subLoadGrid and printing, so values assigned
    ''' through the properties after the form has loaded do not refresh the grid.
    ''' </summary>
    Private intResID As Integer = 0
    Private intFolioID As Integer = 0
    Private intFlagFee As Integer = 0
    Private intOwnerHistoryDetailID As Integer = 0
    Private strOwnerName As String = String.Empty
    Private intCheckNumber As Integer = 0
    ''' <summary>
    ''' Decimal despite its prefix; it is only displayed, as currency, in subLoadGrid, never
    ''' computed from the grid rows.
    ''' </summary>
    Private intCheckAmount As Decimal = 0

    ''' <summary>
    ''' Filled by Load for flag 0 and reused by printing; with flag 1 it is never assigned here,
    ''' which is harmless only because the print button is hidden then.
    ''' </summary>
    Public mdtOwnerChecks As DataTable


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub


#Region " Properties "
    Public Property ResID() As Integer
        Get
            Return intResID
        End Get
        Set(ByVal Value As Integer)
            intResID = Value
        End Set
    End Property

    Public Property FlagFee() As Integer
        Get
            Return intFlagFee
        End Get
        Set(ByVal Value As Integer)
            intFlagFee = Value
        End Set
    End Property

    Public Property FolioID() As Integer
        Get
            Return intFolioID
        End Get
        Set(ByVal Value As Integer)
            intFolioID = Value
        End Set
    End Property

    Public Property OwnerHistoryDetailID() As Integer
        Get
            Return intOwnerHistoryDetailID
        End Get
        Set(ByVal Value As Integer)
            intOwnerHistoryDetailID = Value
        End Set
    End Property

    Public Property OwnerName() As String
        Get
            Return strOwnerName
        End Get
        Set(ByVal Value As String)
            strOwnerName = Value
        End Set
    End Property

    Public Property CheckNumber() As Integer
        Get
            Return intCheckNumber
        End Get
        Set(ByVal Value As Integer)
            intCheckNumber = Value
        End Set
    End Property

    Public Property CkAmount() As Decimal
        Get
            Return intCheckAmount
        End Get
        Set(ByVal Value As Decimal)
            intCheckAmount = Value
        End Set
    End Property


#End Region

#Region " Translate - Msgbox "

    ''' <summary>
    ''' Header captions read at grid layout time, which comes after TranslateForm in Load has run.
    ''' </summary>
    Public m_sMsg_0x140424ae_FEES_DETAIL As String = "FEE'S DETAIL"
    Public m_sMsg_0x54645962_Acct_Code As String = "Acct Code"
    Public m_sMsg_0x44e76dbb_Description As String = "Description"
    Public m_sMsg_0x00040a64_Flat As String = "Flat"
    Public m_sMsg_0x045947a4_Ck_Amt As String = "Ck Amt"

    Public m_sMsg_0x984a3d66_ConfWO_ As String = "Conf/WO #"
    Public m_sMsg_0x4654e07c_Arrival As String = "Arrival"
    Public m_sMsg_0x42266533_Departs As String = "Departs"
    Public m_sMsg_0x00403244_Guest As String = "Guest"
    Public m_sMsg_0x499f5423_Room_Rev As String = "Room Rev"
    Public m_sMsg_0x00004035_Fee As String = "Fee"
    Public m_sMsg_0x047b8394_Amount As String = "Amount"
    Public m_sMsg_0x3594227b_Check_Date As String = "Check Date"

#End Region


    Private Sub frmAccOwn_HistoryCheck_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Translate.TranslateForm(Me)
        ' The flag picks both the data source and the layout routine, so each layout's column
        ' indexes must match the table its branch binds.
        Select Case intFlagFee
            Case 0
                ' The fetched table is stored before layout because subLoadGrid binds its
                ' DefaultView rather than taking a parameter.
                mdtOwnerChecks = Business.Owner.GetAccOwnerHistoryCheckDetail(intCheckNumber)
                subLoadGrid()
            Case 1
                btnPrint.Visible = False
                grdFeeDetail()
        End Select
    End Sub

    ''' <summary>
    ''' Lays out five columns, indexes 0 to 4, over the fee rows for the current detail ID.
    ''' </summary>
    Private Function grdFeeDetail()

        ' When the grid already holds exactly one row, nothing is bound or relabelled and the
        ' group box keeps its original caption.
        If grdOwnerCheck.Rows.Count = 1 Then
            Exit Function
        End If

        GroupBox1.Text = m_sMsg_0x140424ae_FEES_DETAIL
        With grdOwnerCheck
            .DataSource = Business.Owner.GetFeeDetail(intOwnerHistoryDetailID)

            .Cols(0).Caption = m_sMsg_0x54645962_Acct_Code
            .Cols(0).Width = 70
            .Cols(0).AllowEditing = False

            .Cols(1).Caption = m_sMsg_0x44e76dbb_Description
            .Cols(1).Width = 200
            .Cols(1).AllowEditing = False

            .Cols(2).StyleFixedDisplay.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(2).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            ' The percent header is a literal, so unlike the other headers it does not come from a
            ' translatable field.
            .Cols(2).Caption = "%"
            .Cols(2).Width = 75
            .Cols(2).AllowEditing = False

            .Cols(3).Caption = m_sMsg_0x00040a64_Flat
            .Cols(3).Width = 75
            .Cols(3).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(3).AllowEditing = False

            .Cols(4).Caption = m_sMsg_0x045947a4_Ck_Amt
            ' The "c" format follows the current culture, so 12.5 shows as $12.50 under en-US.
            .Cols(4).Format = "c"
            .Cols(4).Width = 75
            .Cols(4).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Cols(4).AllowEditing = False
        End With

    End Function

    ''' <summary>
    ''' Public, so it can be called again to rebind after mdtOwnerChecks changes; it needs a
    ''' non-Nothing table whose layout reaches grid column 13.
    ''' </summary>
    Public Sub subLoadGrid()
        With grdOwnerCheck
            ' Clearing everything and nulling the source first drops the previous layout and
            ' styles, so the column setup below starts from a fresh bind even when the same view
            ' is bound again.
            .Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            .DataSource = Nothing
            .DataSource = mdtOwnerChecks.DefaultView
            .Styles.Fixed.BackColor = GridHeaderBkgrColor
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            ' Columns 0, 6, 11, 12 and 13 stay bound but hidden, which keeps the printed table's
            ' columns intact while hiding them on screen.
            .Cols(0).Visible = False

            .Cols(1).Caption = m_sMsg_0x984a3d66_ConfWO_
            .Cols(1).Width = 110
            .Cols(1).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(1).AllowEditing = False

            .Cols(2).Width = 72
            .Cols(2).Caption = m_sMsg_0x4654e07c_Arrival
            .Cols(2).Format = VM_Date.VM_DateInfo.dtDateFormat
            .Cols(2).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(2).AllowEditing = False

            .Cols(3).Width = 72
            .Cols(3).Caption = m_sMsg_0x42266533_Departs
            .Cols(3).Format = VM_Date.VM_DateInfo.dtDateFormat
            .Cols(3).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(3).AllowEditing = False

            ' Column 4 gets no caption, so its header stays whatever the binding supplies.
            .Cols(4).Width = 55
            .Cols(4).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(4).AllowEditing = False

            .Cols(5).Width = 120
            .Cols(5).Caption = m_sMsg_0x00403244_Guest
            .Cols(5).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(5).AllowEditing = False

            .Cols(6).Visible = False

            .Cols(7).Visible = True
            .Cols(7).Caption = m_sMsg_0x499f5423_Room_Rev
            .Cols(7).Format = "c"
            .Cols(7).AllowEditing = False
            .Cols(7).Width = 78

            .Cols(8).Visible = True
            .Cols(8).Caption = m_sMsg_0x00004035_Fee
            .Cols(8).Format = "c"
            .Cols(8).AllowEditing = False
            .Cols(8).Width = 80

            .Cols(9).Visible = True
            .Cols(9).Caption = m_sMsg_0x047b8394_Amount
            .Cols(9).Format = "c"
            .Cols(9).AllowEditing = False
            .Cols(9).Width = 80

            .Cols(10).Visible = True
            .Cols(10).Caption = m_sMsg_0x3594227b_Check_Date
            .Cols(10).Format = VM_Date.VM_DateInfo.dtDateFormat
            .Cols(10).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(10).Width = 80
            .Cols(10).AllowEditing = False

            .Cols(11).Visible = False
            .Cols(12).Visible = False
            .Cols(13).Visible = False

            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        End With
        ' The total shows the caller's CkAmount, not a sum of the rows; a CkAmount of 1250.5
        ' displays as $1,250.50 under en-US even if the rows add up differently.
        CkAmountTotal.Text = Format(CkAmount, "c")
    End Sub

    ''' <summary>
    ''' Hover swaps between the two translated print images, the B variant on enter and the G
    ''' variant on leave.
    ''' </summary>
    Private Sub btnPrint_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.MouseEnter
        btnPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub btnPrint_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.MouseLeave
        btnPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub btnExit_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.MouseEnter
        btnExit.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbExit")
    End Sub

    ''' <summary>
    ''' Leaving restores the "pbExit_g" image that replaces "pbExit" on enter.
    ''' </summary>
    Private Sub btnExit_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.MouseLeave
        btnExit.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbExit_g")
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' The report receives the whole table, including the columns hidden on screen, plus the
        ' owner name; with ShowPrintDialog off, no print dialog is requested before printing.
        Dim ownerChecks = New AccOwnPrint_HistoryCheck
        ownerChecks.DataSource = mdtOwnerChecks
        ownerChecks.OwnerName = strOwnerName
        ownerChecks.ShowPrintDialog = False
        ownerChecks.PrintOwnerHistoryCheck()
    End Sub

End Class
