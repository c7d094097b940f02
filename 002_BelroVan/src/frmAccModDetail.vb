' Shows the modification detail rows of one city ledger in a grid. The ledger id goes into mCLID,
' directly or through the default CityLedgerID property, and must be set before the form loads.
' The Load handler calls ShowIT, which fetches the ModDetail table from CityLedger.GetCLModDetail
' for that id, binds its default view and lays out the columns. ShowIT is public, so calling it
' again reloads the grid.
Imports BelroVan.Business

Public Class frmAccModDetail

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Form Level Properties and Declarations"

    Friend mCLID As Integer
    Private mdsCLModDetail As New DataSet

#End Region


    ''' <summary>
    ''' The index argument is not used: any index reads or writes the same mCLID.
    ''' </summary>
    Default Public Property CityLedgerID(ByVal iValue As Integer) As Integer
        Get
            Return mCLID
        End Get
        Set(ByVal Value As Integer)
            mCLID = Value
        End Set
    End Property

#Region "Form Method and Event Handles"

    Private Sub frmAccModDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ShowIT()

    End Sub

#End Region
    Public Sub ShowIT()
        ' The dataset is replaced on each call, so the rebinding below shows the rows just fetched
        ' for mCLID.
        mdsCLModDetail = CityLedger.GetCLModDetail(mCLID)

        Me.grdModDetail.DataSource = Me.mdsCLModDetail.Tables("ModDetail").DefaultView
        With Me.grdModDetail
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor

            ' Columns 0 to 5 get fixed widths and centered headings and cells. The table needs at
            ' least six columns for these indexes to exist.
            .Splits(0).DisplayColumns(0).Width = 80
            .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(0).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).Width = 80
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Width = 60
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).Width = 125
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).Width = 115
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).Width = 115
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            Dim iCtr As Integer
            ' Every column from index 6 on is hidden; with six or fewer columns the loop does not
            ' run.
            For iCtr = 6 To mdsCLModDetail.Tables("ModDetail").Columns.Count - 1
                .Splits(0).DisplayColumns(iCtr).Visible = False
            Next

            ' Column 0 uses the application's date format and column 1 the Short Time format, and
            ' the caption row height is set to 30.
            .Columns(0).NumberFormat = Globals.VM_Date.VM_DateInfo.dtDateFormat
            .Columns(1).NumberFormat = "Short Time"
            .Splits(0).ColumnCaptionHeight = 30

        End With

    End Sub

End Class
