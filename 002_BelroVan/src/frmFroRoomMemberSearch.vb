' Shows guest history rows in a grid so the user can pick an existing room member or ask for a new
' profile. On load the form binds MemberHistory to the grid and selects the first data row when
' there is one. A double-click or OK loads a RoomMember through RoomMemberRepository and closes
' with DialogResult.OK. Add New only sets GuestList to AddNew and closes. Callers set
' MemberHistory, and optionally ResRoomMemberID, before showing the form, then read Member and
' GuestList. Option Compare Text makes the string equality test in FindFirstName ignore case.
Option Compare Text

#Region " Compilation Options "

Option Explicit On
Option Strict On

#End Region

#Region " Imports "

Imports BelroVan.Business
Imports BelroVan.Data.Front_Office.RoomMember
Imports BelroVan.Shared.Contracts

#End Region

Public Class frmFroRoomMemberSearch

    ''' <summary>
    ''' Shown in lblTitle on load; it is public, so a caller can replace it before the form loads.
    ''' </summary>
    Public m_sMsg_Please_select_Guest_profi_one As String = "Please select Guest profile by double-clicking the row. Add New will generate a new guest profile."
    Public m_sMsg_Please_select_Guest_profi_two As String = "Update will change the Guest Name on the current profile and any associated reservations."

    Public Property MemberHistory As List(Of RoomMemberHistory)

    ''' <summary>
    ''' Starts as an empty RoomMember and is replaced only when the chosen row yields an ID.
    ''' </summary>
    Public Property Member As New RoomMember
    Public Property ResRoomMemberID As Integer?

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Globals.Translate.TranslateForm(Me)
    End Sub

#End Region

#Region " Public Properties "

    Public Enum GuestListResult
        OK
        AddNew
    End Enum
    ''' <summary>
    ''' Defaults to OK because OK is the enum's first member, so GuestList alone does not show
    ''' whether a row was actually chosen.
    ''' </summary>
    Private mintGuestListResult As GuestListResult

    Public Property GuestList() As GuestListResult
        Get
            Return mintGuestListResult
        End Get
        Set(ByVal Value As GuestListResult)
            mintGuestListResult = Value
        End Set
    End Property

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Grows a prefix of strFirstName by one character each time a row's column 2 matches it,
    ''' keeping the last matching row. For "Ann" over rows "Al", "Ann", "Anna", the best row ends as
    ''' "Anna", the third row. With no match, or an empty name, row 0 (the header) is selected.
    ''' </summary>
    Public Sub FindFirstName(ByVal strFirstName As String)
        Dim i As Integer
        Dim intSearchLen As Integer = 1
        Dim intBestRowMatch As Integer = 0
        For i = 1 To grdGuestList.Rows.Count - 1
            If intSearchLen > strFirstName.Length Then Exit For
            If Microsoft.VisualBasic.Left(strFirstName, intSearchLen) = Microsoft.VisualBasic.Left(CStr(grdGuestList.GetData(i, 2)), intSearchLen) Then
                intSearchLen = intSearchLen + 1
                intBestRowMatch = i
            End If
        Next
        grdGuestList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        grdGuestList.Select(intBestRowMatch, 0)
    End Sub

#End Region

#Region " Private Methods "

    Private Sub SetupGrid()

        ' Row 0 is the fixed header; its taller height and word wrap let long captions fit on two
        ' lines.
        With grdGuestList.Rows(0)
            .Height = 40
            .StyleDisplay.WordWrap = True
        End With
        With grdGuestList
            .DataSource = Me.MemberHistory
            ' Columns 0 and 1 stay hidden but hold the IDs that grdGuestList_DoubleClick reads
            ' back.
            .Cols(0).Visible = False
            .Cols(1).Visible = False

            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor
            .Cols(0).StyleNew.BackColor = Utility.GridFrozenColColor
            .Cols(0).StyleNew.WordWrap = True

            .Cols(2).Width = 125
            .Cols(3).Width = 100
            .Cols(4).Width = 80
            .Cols(5).Width = 175
            .Cols(6).Width = 125
            .Cols(7).Width = 45
            .Cols(8).Width = 60
            .Cols(9).Width = 95

            btnGuestAddNew.Visible = True
            btnGuestOK.Visible = True

            ' MemberHistory must be set before load, since Count is read here. OK is enabled only
            ' when there is a row to preselect.
            If MemberHistory.Count > 0 Then
                .Rows.Item(1).Selected = True
                Me.btnGuestOK.Enabled = True
            End If
        End With

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub frmFroResGuestList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        Call SetupGrid()
        lblTitle.Text = m_sMsg_Please_select_Guest_profi_one
    End Sub

    Private Sub grdGuestList_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdGuestList.DoubleClick
        ' Row is below 1 on the header or when nothing is selected, so those cases leave the form
        ' open.
        If grdGuestList.Row >= 1 Then
            Dim rep = New RoomMemberRepository()
            ' Column 0's ID takes priority over column 1's history ID. If both are empty, Member
            ' keeps its prior value, but the form still closes with OK.
            If Not IsNothing(grdGuestList.GetData(grdGuestList.Row, 0)) Then
                Member = rep.GetRoomMemberByID(CInt(grdGuestList.GetData(grdGuestList.Row, 0)), Nothing, ResRoomMemberID)
            ElseIf Not IsNothing(grdGuestList.GetData(grdGuestList.Row, 1)) Then
                Member = rep.LookupRoomMemberByGuestHistoryID(CInt(grdGuestList.GetData(grdGuestList.Row, 1)))
            End If

            Me.GuestList = GuestListResult.OK
            Me.DialogResult = Global.System.Windows.Forms.DialogResult.OK
            Me.Close()

        End If
    End Sub

    ''' <summary>
    ''' The four hover handlers swap between translated highlighted and plain button images.
    ''' </summary>
    Private Sub btnGuestAddNew_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGuestAddNew.MouseEnter
        btnGuestAddNew.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAdd_C")
    End Sub

    Private Sub btnGuestAddNew_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGuestAddNew.MouseLeave
        btnGuestAddNew.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAdd_G")
    End Sub

    Private Sub btnGuestOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGuestOK.MouseEnter
        btnGuestOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub

    Private Sub btnGuestOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGuestOK.MouseLeave
        btnGuestOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub

    Private Sub btnGuestOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuestOK.Click
        ' OK reuses the double-click path, so it follows the same row and ID rules.
        grdGuestList_DoubleClick(sender, e)
    End Sub

    Private Sub btnGuestAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuestAddNew.Click
        ' No DialogResult is set here, so callers tell this case apart through GuestList.
        Me.GuestList = GuestListResult.AddNew
        Me.Close()
    End Sub

#End Region

End Class
