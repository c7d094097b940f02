Option Strict Off
Option Explicit On
Public Class frmFroSupOpeUdp
	
    ''' <summary>
    ''' Kept as the grid's bound source for as long as the form lives.
    ''' </summary>
    Dim mdtDeposits As DataTable
    Public m_sMsg_SomeString As String = ""
	
	Public Sub New()
        MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
		'add any initialization after the InitializeComponent() call
		OnFormNew()
		
		'Translate the forms controls
		Business.Globals.Translate.TranslateForm(Me)
    End Sub

#Region "Methods"
    ''' <summary>
    ''' Runs from the constructor after InitializeComponent, because it styles and binds
    ''' grdDeposits, which must already exist.
    ''' </summary>
    Private Sub OnFormNew()
        'Purpose: Perform this code during the initialization of this form

        'Set up datagrid
        Me.grdDeposits.Styles.Fixed.BackColor = Business.Utility.GridHeaderBkgrColor
        Me.grdDeposits.Styles.Fixed.ForeColor = Business.Utility.GridHeaderTextColor
        Me.grdDeposits.Styles.EmptyArea.BackColor = Business.Utility.GridCellBkgrColor
        Me.grdDeposits.BackColor = Business.Utility.GridBkgrColor
        Me.grdDeposits.ForeColor = Business.Utility.GridTextColor

        'Load deposits grid
        ' The designer leaves the start date empty: it starts at the accounting date, as the other
        ' supervisor screens' dates do.
        If txtStartDate.Text = "" Then txtStartDate.Text = Business.Utility.AccountingTimeStamp.ToShortDateString
        ' The cash on hand of the day, a row a clerk, in the grid's columns: its date, then its four amounts.
        mdtDeposits = Business.Supervisor.Get_HS_CashOnHand(CDate(txtStartDate.Text)).DefaultView.ToTable("CashOnHand", False, "CashDate", "Cash", "Checks", "Cards", "Total")
        Me.grdDeposits.DataSource = mdtDeposits

        ' Column settings come after binding because assigning DataSource rebuilds the columns.
        ' Indices are positions, so the table must hold a date followed by four amounts.
        Me.grdDeposits.Cols(0).Width = 70
        Me.grdDeposits.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Me.grdDeposits.Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Me.grdDeposits.Cols(0).Format = Business.Globals.VM_Date.VM_DateInfo.dtShortFormat

        Me.grdDeposits.Cols(1).Width = 70
        Me.grdDeposits.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        Me.grdDeposits.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        ' C shows the amount as currency in the current culture.
        Me.grdDeposits.Cols(1).Format = "C"

        Me.grdDeposits.Cols(2).Width = 75
        Me.grdDeposits.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        Me.grdDeposits.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        Me.grdDeposits.Cols(2).Format = "C"

        Me.grdDeposits.Cols(3).Width = 105
        Me.grdDeposits.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        Me.grdDeposits.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        Me.grdDeposits.Cols(3).Format = "C"

        ' Column 4 keeps its default width.
        Me.grdDeposits.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        Me.grdDeposits.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        Me.grdDeposits.Cols(4).Format = "C"

    End Sub

#End Region
	
End Class
