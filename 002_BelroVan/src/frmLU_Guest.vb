' Shows a modal lookup that lists guest history rows in a read-only grid and returns the chosen
' row's ID through the shared mGuestHistoryID. Callers set ShowMembersOnly or SetStartName before
' the form loads, because Load reads those fields once to pick the first query. Each keystroke in
' the last-name box replaces the view and re-applies the grid layout. OK or a double-click stores
' the hidden column-0 value and closes with DialogResult.OK, while Cancel stores 0.
Option Compare Text
Imports BelroVan.Business
Imports BelroVan.Data
Public Class frmLU_Guest
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaced by every query rather than refiltered, and the grid is rebound to each new view.
    ''' </summary>
    Private mdvGuest As New DataView
    Private m_bMembersOnly As Boolean
    Private mStartWithName As String
    ''' <summary>
    ''' Shared so the caller can read it after the dialog closes. Load never resets it, so a value
    ''' from an earlier selection stays until OK, double-click or Cancel sets it.
    ''' </summary>
    Public Shared mGuestHistoryID As Integer


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Public so a caller can change them before loading. SetupgrdGuest applies them as column
    ''' captions after every rebind.
    ''' </summary>
    Public m_sMsg_INCENTIVE_Num As String = "INCENTIVE #"
    Public m_sMsg_LAST_NAME As String = "LAST NAME"
    Public m_sMsg_FIRST_NAME As String = "FIRST NAME"
    Public m_sMsg_ADDRESS As String = "ADDRESS"
    Public m_sMsg_CITY As String = "CITY"
    Public m_sMsg_STATE As String = "STATE"

#End Region


    ''' <summary>
    ''' Takes effect only if called before Load, and it outranks any start name.
    ''' </summary>
    Public Sub ShowMembersOnly(bVal As Boolean)
        m_bMembersOnly = bVal
    End Sub
    Public Function MembersOnly() As Boolean
        Return m_bMembersOnly
    End Function
    ''' <summary>
    ''' A blank or all-space name is ignored and any earlier name is kept. Setting Text here does
    ''' not raise KeyUp, so no query runs until Load.
    ''' </summary>
    Public Sub SetStartName(sLName As String)
        If Trim(sLName) = "" Then
            Exit Sub
        End If
        mStartWithName = sLName
        txtLastName.Text = sLName
    End Sub
    ''' <summary>
    ''' Once hidden, the user cannot narrow the list, so only the Load query applies.
    ''' </summary>
    Public Sub HideSearchTextBox()
        txtLastName.Visible = False
        txtLastName.Enabled = False
        Label1.Visible = False
    End Sub

    Private Sub frmSetOwnLoo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        ' Members-only wins over a start name. Trim of an unset name gives "", so the branch falls
        ' through to "WHERE 0=1", which returns no rows but still supplies the columns that
        ' SetupgrdGuest indexes.
        If m_bMembersOnly Then
            mdvGuest = DataGlobals.Views.vw_VM_GuestHistoryLU("WHERE GuestIncentiveCode IS NOT NULL AND RTRIM(GuestIncentiveCode) <> '' ORDER BY GuestIncentiveCode")
        ElseIf Trim(mStartWithName) <> "" Then
            ' Quotes are doubled for the SQL literal, so O'Neil becomes O''Neil and matches names
            ' starting with it.
            mdvGuest = DataGlobals.Views.vw_VM_GuestHistoryLU("WHERE LastName LIKE '" & Replace(mStartWithName, "'", "''") & "%' ORDER BY LastName, FirstName")
        Else
            mdvGuest = DataGlobals.Views.vw_VM_GuestHistoryLU("WHERE 0=1")
        End If

        SetupgrdGuest()

    End Sub

    ''' <summary>
    ''' Assumes the view has at least seven columns, with the ID first. That column is hidden but is
    ''' still read by OK and double-click.
    ''' </summary>
    Private Sub SetupgrdGuest()

        With grdGuest
            grdGuest.DataSource = mdvGuest

            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .Splits(0).DisplayColumns(1).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(2).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(3).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(4).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(5).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(6).Style.BackColor = Utility.GridFrozenColColor

            .BackColor = Utility.GridBkgrColor

            .Splits(0).DisplayColumns(0).Visible = False


            .Splits(0).DisplayColumns(1).Width = 90
            .Splits(0).DisplayColumns(2).Width = 90
            .Splits(0).DisplayColumns(3).Width = 90
            .Splits(0).DisplayColumns(4).Width = 130
            .Splits(0).DisplayColumns(5).Width = 125
            .Splits(0).DisplayColumns(6).Width = 45

            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Columns(1).Caption = m_sMsg_INCENTIVE_Num
            .Columns(2).Caption = m_sMsg_LAST_NAME
            .Columns(3).Caption = m_sMsg_FIRST_NAME
            .Columns(4).Caption = m_sMsg_ADDRESS
            .Columns(5).Caption = m_sMsg_CITY
            .Columns(6).Caption = m_sMsg_STATE

        End With


    End Sub

    ''' <summary>
    ''' Cancelling every edit keeps the grid read-only.
    ''' </summary>
    Private Sub grdGuest_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdGuest.BeforeColEdit
        e.Cancel = True
    End Sub

    Private Sub grdGuest_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGuest.DoubleClick
        ' With no rows there is no current row to read, so the dialog stays open.
        If mdvGuest.Count = 0 Then Exit Sub
        mGuestHistoryID = CInt(grdGuest.Columns(0).Value)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        ' 0 tells the caller nothing was chosen.
        mGuestHistoryID = 0
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_B")

    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_G")

    End Sub

    Private Sub txtLastName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLastName.KeyUp

        ' Runs on every key release, including arrow keys. Trailing spaces are trimmed, so "Smi "
        ' still matches Smith, and empty text becomes LIKE '%', which lists every guest.
        mdvGuest = DataGlobals.Views.vw_VM_GuestHistoryLU("WHERE LastName LIKE '" & Replace(RTrim(txtLastName.Text), "'", "''") & "%' ORDER BY LastName, FirstName")
        SetupgrdGuest()

    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

        ' Same selection path as the double-click handler, reading the current row's ID.
        If mdvGuest.Count = 0 Then Exit Sub
        mGuestHistoryID = CInt(grdGuest.Columns(0).Value)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        ' The B image is shown while hovering and the G image restores it on leave, as with
        ' pbCancel.
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")

    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")

    End Sub
End Class
