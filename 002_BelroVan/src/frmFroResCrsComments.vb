' Shows the comments for one reservation in a grid and lets the user switch between filtered sets
' with radio buttons. Each button's CheckedChanged handler asks a CrsCommentsViewModel, built in
' the constructor for that reservation, for a DataTable and passes it to showData to bind and
' format. Load checks the first button, and that check triggers the first fill. Shared functions
' build their own view model so callers can test for comment data or get comment tables without
' opening the form.
Imports BelroVan.Business

Public Class frmFroResCrsComments

    Dim viewModel As CrsCommentsViewModel
    Private _mobileCheckIn As Boolean = False

    Public Sub New(ByVal resId As Integer, Optional ByVal mobileCheckIn As Boolean = False)
        Me.InitializeComponent()
        ' The id is wrapped in a one-element array, so every filter on this form queries the same
        ' single reservation.
        viewModel = New CrsCommentsViewModel(New Integer() {resId})
        _mobileCheckIn = mobileCheckIn
    End Sub

    Private Sub frmFroResCrsComments_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Globals.LicenseKey.CRZalriTro2 Then
            rFilterPreReg.Visible = True
        End If
        ' In mobile check-in mode every other filter is disabled, so only pre-registration
        ' comments can be viewed.
        If Me._mobileCheckIn Then
            Me.rFilterAll.Enabled = False
            Me.rFilterCC.Enabled = False
            Me.rFilterMisc.Enabled = False
            Me.rFilterProduct.Enabled = False
            Me.rFilterRes.Enabled = False

            ' Setting Checked raises rFilterPreReg_CheckedChanged, which performs the initial
            ' load; the grid stays empty until one of these assignments runs.
            Me.rFilterPreReg.Checked = True
        Else
            Me.rFilterAll.Checked = True
        End If
    End Sub

    Private Sub showData(data As DataTable)
        Me.dgComments.DataSource = data
        ' Auto-sizing is applied only when rows were returned.
        If data.Rows.Count > 0 Then
            Me.dgComments.Columns("OrigCode").AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            Me.dgComments.Columns("Comment").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End If
        ' A column name missing from the returned table throws here, and the empty Catch leaves
        ' the remaining hide, rename and sort steps undone.
        Try
            Me.dgComments.Columns("CommentID").Visible = False
            Me.dgComments.Columns("ResID").Visible = False
            Me.dgComments.Columns("OrigCode").HeaderText = "Code"
            Me.dgComments.Columns("ServProd").Visible = False
            ' Sorting on the hidden CommentID column keeps ascending CommentID order whatever
            ' order the view model returned.
            Me.dgComments.Sort(Me.dgComments.Columns("CommentID"), System.ComponentModel.ListSortDirection.Ascending)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when a button is checked and when it is unchecked, so switching
    ''' filters runs two handlers and queries the view model twice.
    ''' </summary>
    Private Sub rFilterAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rFilterAll.CheckedChanged
        showData(viewModel.GetAll())
    End Sub

    Private Sub rFilterRes_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rFilterRes.CheckedChanged
        showData(viewModel.GetResComments())
    End Sub

    Private Sub rFilterCC_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rFilterCC.CheckedChanged
        showData(viewModel.GetCcComments())
    End Sub

    Private Sub rFilterProduct_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rFilterProduct.CheckedChanged
        showData(viewModel.GetProductComments())
    End Sub

    Private Sub rFilterMisc_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rFilterMisc.CheckedChanged
        showData(viewModel.GetMiscComments())
    End Sub

    Private Sub rFilterPreReg_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rFilterPreReg.CheckedChanged
        showData(viewModel.GetPreRegComments())
    End Sub

    Public Shared Function resHasCommentData(resId As Integer) As Boolean
        Dim viewModel As CrsCommentsViewModel = New CrsCommentsViewModel(New Integer() {resId})
        Return viewModel.ResHasCommentData()
    End Function

    Public Shared Function getCrsCommentsDataTable(arrResId As List(Of Integer), Optional excludePreReg As Boolean = True, Optional excludeCRS As Boolean = False) As DataTable
        Dim viewModel As CrsCommentsViewModel = New CrsCommentsViewModel(arrResId.ToArray())
        ' Defaults (excludePreReg True, excludeCRS False) give only the CRS table; (False, True)
        ' gives only pre-registration comments; both True or both False fall through to GetAll.
        If excludeCRS AndAlso Not excludePreReg Then
            Return viewModel.GetPreRegComments()
        ElseIf Not excludeCRS AndAlso excludePreReg Then
            Return viewModel.GetCrsCommentsDataTable()
        Else
            Return viewModel.GetAll()
        End If
    End Function

    ''' <summary>
    ''' The single-id overload always returns every comment type, including pre-registration.
    ''' </summary>
    Public Shared Function getCrsCommentsDataTable(resId As Integer) As DataTable
        Dim viewModel As CrsCommentsViewModel = New CrsCommentsViewModel(New Integer() {resId})
        Return viewModel.GetAll()
    End Function

    Private Sub pbExit_G_MouseEnter(sender As System.Object, e As System.EventArgs) Handles pbExit_G.MouseEnter
        ' Hovering swaps in the translated "pbExit" image, and MouseLeave restores "pbExit_G".
        Me.pbExit_G.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbExit")
    End Sub

    Private Sub pbExit_G_MouseLeave(sender As System.Object, e As System.EventArgs) Handles pbExit_G.MouseLeave
        Me.pbExit_G.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbExit_G")
    End Sub

    Private Sub pbExit_G_Click(sender As System.Object, e As System.EventArgs) Handles pbExit_G.Click
        Close()
    End Sub
End Class
