' Shows, in a read-only grid, the charges transferred out of a folio. The caller fills the public
' dtTrans table, and the Load event calls ShowTransferred. That method binds the table's default
' view, sorted by PostedDate, and then lays out each column by its position. Lookup columns show
' names instead of IDs, using value-item maps built from Cashiering calls, including the
' destination folios fetched with the first row's transfer sub-folio ID. Column captions are read
' from the public message fields at the moment of display. The Exit button disposes the form, and
' its image changes while the pointer is over it.
Imports BelroVan.Business

Public Class frmFroCasDetTra

    Public m_sMsg_Date_Time As String = "Date/Time"
    Public m_sMsg_Posted As String = "Posted"
    Public m_sMsg_Code As String = "Code"
    Public m_sMsg_Description As String = "Description"
    Public m_sMsg_Reference As String = "Reference"
    Public m_sMsg_Amount As String = "Amount"
    Public m_sMsg_Original As String = "Original"
    Public m_sMsg_Modified As String = "Modified"
    Public m_sMsg_By As String = "By"
    Public m_sMsg_To As String = "To"

    ''' <summary>
    ''' Must be filled before the form loads, and its column order has to match the fixed indexes 0
    ''' to 23 used in ShowTransferred. Only row 0's XferResSubFolioID is used to fetch the
    ''' destination rooms for every row.
    ''' </summary>
    Public dtTrans As New DataTable
    Public Sub New()
        '***********************************************************
        ' Purpose: Creates the form object 
        '   Inputs: None
        '  Outputs: None
        '    Calls: InitializeComponent
        '***********************************************************
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call

        ' Translate this form
        Call Globals.Translate.TranslateForm(Me)

    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Dispose()
    End Sub

    Private Sub btnExit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.MouseEnter
        ' Hovering shows the pbExit image and leaving restores pbExit_G; both are looked up
        ' through the translation layer.
        btnExit.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbExit")
    End Sub

    Private Sub btnExit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.MouseLeave
        btnExit.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbExit_G")
    End Sub
    Public Function ShowTransferred()
        '***********************************************************
        ' Purpose: Display the charges that were transferred out of a folio.
        '***********************************************************

        Dim dtPostCodes As DataTable = Cashiering.GetPostingCodes()
        Dim iIndexA As Integer
        Dim dtEmps As DataTable = Cashiering.GetSecEmployees()
        Dim iRow As Integer
        Dim vi As C1.Win.C1TrueDBGrid.ValueItem
        Dim xfrdResSubFolioID As Integer
        Dim dtRooms As DataTable

        ' With an empty table the grid is neither bound nor laid out, so it keeps its designer
        ' defaults.
        If dtTrans.Rows.Count > 0 Then
            ' A null ID leaves xfrdResSubFolioID at 0, and GetXfrdRooms is still called with 0.
            If Not IsDBNull(dtTrans.Rows(0)("XferResSubFolioID")) Then
                xfrdResSubFolioID = CInt(dtTrans.Rows(0)("XferResSubFolioID"))
            End If
            ' Sorting the view rather than the table shows the earliest PostedDate first in the
            ' grid, while dtTrans keeps its own row order.
            dtTrans.DefaultView.Sort = "PostedDate"
            grdCharges.DataSource = dtTrans.DefaultView

            dtRooms = Cashiering.GetXfrdRooms(xfrdResSubFolioID)

            ' The datagrid doesn't like to update after items have been added. Some of what is
            'done below corrects the problem.
            grdCharges.AllowAddNew = False
            ' Together with AllowAddNew, this leaves the grid for viewing only.
            grdCharges.AllowUpdate = False

            grdCharges.AllowSort = True
            grdCharges.Splits(0).HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            grdCharges.Splits(0).HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            grdCharges.BackColor = Utility.GridBkgrColor
            grdCharges.ForeColor = Utility.GridTextColor
            grdCharges.RecordSelectorStyle.BackColor = Utility.GridHeaderBkgrColor
            grdCharges.RecordSelectors = False
            grdCharges.AllowRowSelect = True
            grdCharges.WrapCellPointer = False
            grdCharges.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation

            ' Columns are addressed by position, so inserting or reordering a column in dtTrans
            ' shifts every caption, width and lookup below.
            grdCharges.Splits(0).DisplayColumns(0).Visible = False
            grdCharges.Splits(0).DisplayColumns(1).Visible = False
            grdCharges.Columns(2).Caption = m_sMsg_Date_Time
            grdCharges.Splits(0).DisplayColumns(2).Width = 98
            ' Shows the configured date pattern followed by a 24-hour hour and minute.
            grdCharges.Columns(2).NumberFormat = Globals.VM_Date.VM_DateInfo.dtDateFormat & " HH:mm"
            grdCharges.Columns(3).Caption = m_sMsg_Posted
            grdCharges.Splits(0).DisplayColumns(3).Width = 55
            ' Clearing first keeps a repeated call from adding duplicate lookup entries.
            grdCharges.Columns(3).ValueItems.Values.Clear()
            For iIndexA = 0 To dtEmps.Rows.Count - 1
                ' Get data from primary table
                With dtEmps.Rows(iIndexA)
                    ' Populate the ValueItem object
                    vi = New C1.Win.C1TrueDBGrid.ValueItem
                    ' Each employee maps its EmployeeID, converted to a string, to the login shown
                    ' in the cell.
                    vi.DisplayValue = CStr(.Item("EmpLogIn"))
                    vi.Value = CStr(.Item("EmployeeID"))
                End With
                grdCharges.Columns(3).ValueItems.Values.Add(vi)
            Next
            grdCharges.Columns(3).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.Normal
            ' Translate makes the cell show the DisplayValue in place of the stored ID.
            grdCharges.Columns(3).ValueItems.Translate = True
            grdCharges.Columns(4).Caption = m_sMsg_Code
            grdCharges.Splits(0).DisplayColumns(4).Width = 40
            grdCharges.Columns(4).ValueItems.Values.Clear()

            For iIndexA = 0 To dtPostCodes.Rows.Count - 1
                With dtPostCodes.Rows(iIndexA)
                    ' Codes with an ID of zero or less are left out of the lookup.
                    If Convert.ToInt32(.Item("AcctCodeID")) > 0 Then
                        ' Populate the ValueItem object
                        vi = New C1.Win.C1TrueDBGrid.ValueItem
                        vi.DisplayValue = CStr(.Item("AcctCode"))
                        vi.Value = CStr(.Item("AcctCodeID"))
                        ' Add the object to the GridColumn ValueItems values collection
                        grdCharges.Columns(4).ValueItems.Values.Add(vi)
                    End If
                End With
            Next
            grdCharges.Columns(4).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.Normal
            grdCharges.Columns(4).ValueItems.Translate = True
            grdCharges.Columns(5).Caption = m_sMsg_Description
            grdCharges.Splits(0).DisplayColumns(5).Width = 146
            grdCharges.Columns(6).Caption = m_sMsg_Reference
            grdCharges.Splits(0).DisplayColumns(6).Width = 122
            grdCharges.Columns(7).Caption = m_sMsg_Amount
            grdCharges.Splits(0).DisplayColumns(7).Width = 78
            ' Amount and Original both use the currency format, and the specifier means the same
            ' in either case.
            grdCharges.Columns(7).NumberFormat = "c"
            grdCharges.Columns(8).Caption = m_sMsg_Original
            grdCharges.Splits(0).DisplayColumns(8).Width = 78
            grdCharges.Columns(8).NumberFormat = "C"
            grdCharges.Splits(0).DisplayColumns(9).Visible = False
            grdCharges.Splits(0).DisplayColumns(10).Visible = False
            grdCharges.Columns(11).Caption = m_sMsg_Modified
            grdCharges.Splits(0).DisplayColumns(11).Width = 98
            grdCharges.Columns(11).NumberFormat = Globals.VM_Date.VM_DateInfo.dtDateFormat & " HH:mm"
            grdCharges.Columns(12).Caption = m_sMsg_By
            grdCharges.Splits(0).DisplayColumns(12).Width = 55
            grdCharges.Columns(12).ValueItems.Values.Clear()
            ' The same employee map as column 3, here for the Modified By column.
            For iIndexA = 0 To dtEmps.Rows.Count - 1
                ' Get data from primary table
                With dtEmps.Rows(iIndexA)
                    ' Populate the ValueItem object
                    vi = New C1.Win.C1TrueDBGrid.ValueItem
                    vi.DisplayValue = CStr(.Item("EmpLogIn"))
                    vi.Value = CStr(.Item("EmployeeID"))
                End With
                grdCharges.Columns(12).ValueItems.Values.Add(vi)
            Next
            grdCharges.Columns(12).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.Normal
            grdCharges.Columns(12).ValueItems.Translate = True

            grdCharges.Splits(0).DisplayColumns(13).Visible = False
            grdCharges.Splits(0).DisplayColumns(14).Visible = True
            ' Column 14 is drawn as a check box instead of as text.
            grdCharges.Columns(14).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.CheckBox
            grdCharges.Columns(14).ValueItems.Translate = True
            grdCharges.Splits(0).DisplayColumns(14).Width = 30
            grdCharges.Splits(0).DisplayColumns(15).Visible = False
            grdCharges.Splits(0).DisplayColumns(16).Visible = False
            grdCharges.Splits(0).DisplayColumns(17).Visible = False
            grdCharges.Splits(0).DisplayColumns(18).Visible = False
            grdCharges.Splits(0).DisplayColumns(19).Visible = False
            grdCharges.Splits(0).DisplayColumns(20).Visible = False
            grdCharges.Splits(0).DisplayColumns(21).Visible = False
            grdCharges.Splits(0).DisplayColumns(22).Visible = False
            grdCharges.Columns(23).Caption = m_sMsg_To
            grdCharges.Splits(0).DisplayColumns(23).Width = 52
            grdCharges.Columns(23).ValueItems.Values.Clear()
            ' Each destination folio maps its FolioID to its room and folio number, so room 101,
            ' folio 2 displays as 101-2.
            For iRow = 0 To dtRooms.Rows.Count - 1
                With dtRooms.Rows(iRow)
                    ' Populate the ValueItem object
                    vi = New C1.Win.C1TrueDBGrid.ValueItem
                    vi.Value = CStr(.Item("FolioID"))
                    vi.DisplayValue = CStr(.Item("RoomNumber")) & "-" & CStr(.Item("FolioNumber"))
                End With
                grdCharges.Columns(23).ValueItems.Values.Add(vi)
            Next
            grdCharges.Columns(23).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.Normal
            grdCharges.Columns(23).ValueItems.Translate = True
        End If
    End Function

    Private Sub frmFroCasDetTra_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' dtTrans must already be set when Load fires, because this is the only call that binds
        ' it.
        ShowTransferred()
    End Sub

End Class
