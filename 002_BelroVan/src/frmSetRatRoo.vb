' Shows and edits the SeasonRate rows of one season and room type as sixty text boxes, ten tiers
' by six person counts, which are built in code when the form is constructed. Choosing a season or
' a room type empties the boxes and refills them from the rows found. Save deletes each tier's row
' and inserts it again when any of its rates is not zero. Leaving a box passes its text through
' ExtractRate and then FormatRate, so a filled box shows the currency symbol and two decimals.
Imports System.Data.SqlClient
Imports BelroVan.Business
Imports BelroVan.Business.Globals

''' <summary>
''' The room rates of a season and room type: for the base rate and each of the tiers 1 to 9 the
''' rate for one to six persons (SeasonRate, one row a tier). The boxes of GroupBox3 are named
''' "txtBox" + tier digit (none for the base) + column 1..6, e.g. txtBox23 is tier 2, three
''' persons; the tier offset dialog reads and fills them through ExtractRate and FormatRate.
''' </summary>
Public Class frmSetRatRoo

    Public m_sMsg_Base As String = "Base"
    Public m_sMsg_Tier As String = "Tier"
    Public m_sMsg_Rates_saved As String = "Rates saved."
    Public m_sMsg_Select_season_and_room_type As String = "Select a season and a room type."

    ''' <summary>
    ''' Box column iCol reads and writes RateColumns(iCol - 1), so column 1 is RatePerOne. The same
    ''' order gives the column list of the insert in SaveRates.
    ''' </summary>
    Private Shared ReadOnly RateColumns() As String = {"RatePerOne", "RatePerTwo", "RatePerThree", "RatePerFour", "RatePerFive", "RatePerSix"}
    ''' <summary>
    ''' Stays True until both combo boxes have their data sources, so SelectedIndexChanged events
    ''' raised while binding do not load rates early.
    ''' </summary>
    Private m_bLoading As Boolean = True

    Public Sub New()
        InitializeComponent()
        ' The boxes must exist before Load, because LoadRates and the offset dialog find them by
        ' name.
        BuildRateBoxes()
    End Sub

    ''' <summary>One row of six boxes a tier, under a heading of person counts.</summary>
    Private Sub BuildRateBoxes()
        For iCol As Integer = 1 To 6
            GroupBox3.Controls.Add(New Label With {.Text = CStr(iCol), .TextAlign = ContentAlignment.MiddleCenter,
                                                   .Location = New Point(90 + (iCol - 1) * 100, 20), .Size = New Size(90, 18)})
        Next
        For iTier As Integer = 0 To 9
            Dim iTop As Integer = 42 + iTier * 28
            GroupBox3.Controls.Add(New Label With {.Text = If(iTier = 0, m_sMsg_Base, m_sMsg_Tier & " " & iTier),
                                                   .Location = New Point(10, iTop + 3), .Size = New Size(75, 18)})
            For iCol As Integer = 1 To 6
                Dim txt As New TextBox With {.Name = "txtBox" & If(iTier = 0, "", CStr(iTier)) & iCol, .TextAlign = HorizontalAlignment.Right,
                                             .Location = New Point(90 + (iCol - 1) * 100, iTop), .Size = New Size(90, 22)}
                AddHandler txt.Leave, AddressOf RateBox_Leave
                GroupBox3.Controls.Add(txt)
            Next
        Next
    End Sub

    Private Function RateBox(ByVal iTier As Integer, ByVal iCol As Integer) As TextBox
        ' Uses the same name scheme as BuildRateBoxes. Base names are one character shorter, so
        ' txtBox3 (base, three persons) and txtBox13 (tier 1) never collide.
        Return DirectCast(GroupBox3.Controls("txtBox" & If(iTier = 0, "", CStr(iTier)) & iCol), TextBox)
    End Function

    Private Sub frmSetRatRoo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Translate.TranslateForm(Me)
        With cboSeason
            .DataSource = Utility.BuildComboArray("Season", "Description", "SeasonID", "", "", "", "StartDate", True)
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With
        With cboRoomType
            .DataSource = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "RoomType", True)
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With
        m_bLoading = False
        LoadRates()
    End Sub

    Private Function SelectedIDs(ByRef iSeasonID As Integer, ByRef iRoomTypeID As Integer) As Boolean
        ' Returns False when either combo has no selection, and the ID arguments are then left
        ' unchanged.
        If cboSeason.SelectedValue Is Nothing OrElse cboRoomType.SelectedValue Is Nothing Then Return False
        iSeasonID = CInt(cboSeason.SelectedValue)
        iRoomTypeID = CInt(cboRoomType.SelectedValue)
        Return True
    End Function

    Private Sub LoadRates()
        Dim iSeasonID, iRoomTypeID As Integer
        For iTier As Integer = 0 To 9
            For iCol As Integer = 1 To 6
                ' The boxes are emptied first, so a selection with no stored rows, or no selection
                ' at all, shows an empty grid instead of the previous rates.
                RateBox(iTier, iCol).Text = ""
            Next
        Next
        If Not SelectedIDs(iSeasonID, iRoomTypeID) Then Exit Sub
        Dim dt As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT("SELECT * FROM SeasonRate WHERE SeasonID = @S AND RoomTypeID = @R",
                                  {New SqlParameter("@S", iSeasonID), New SqlParameter("@R", iRoomTypeID)}, "SeasonRate")
        For Each dr As DataRow In dt.Rows
            Dim iTier As Integer = CInt(dr("TierLevel"))
            If iTier < 0 OrElse iTier > 9 Then Continue For
            For iCol As Integer = 1 To 6
                ' A NULL rate leaves its box empty, and SaveRates writes an empty box back as
                ' NULL.
                If Not IsDBNull(dr(RateColumns(iCol - 1))) Then RateBox(iTier, iCol).Text = FormatRate(CDec(dr(RateColumns(iCol - 1))))
            Next
        Next
    End Sub

    ''' <summary>Writes every tier: a tier whose six rates are all empty or 0 is removed, any other replaced.</summary>
    Private Sub SaveRates()
        Dim iSeasonID, iRoomTypeID As Integer
        If Not SelectedIDs(iSeasonID, iRoomTypeID) Then
            MsgBox(m_sMsg_Select_season_and_room_type)
            Exit Sub
        End If
        Dim db As BelroVan.Data.SQLServerDatabase = BelroVan.Data.DataGlobals.SQLServer
        For iTier As Integer = 0 To 9
            Dim oParams As New List(Of SqlParameter) From {New SqlParameter("@S", iSeasonID), New SqlParameter("@R", iRoomTypeID), New SqlParameter("@T", iTier)}
            ' Each tier's row is always deleted first and re-inserted only when needed, so a tier
            ' cleared on screen disappears from the table.
            db.ExecSQL("DELETE FROM SeasonRate WHERE SeasonID = @S AND RoomTypeID = @R AND TierLevel = @T", oParams.ToArray)
            Dim bAny As Boolean = False
            For iCol As Integer = 1 To 6
                Dim decRate As Decimal = ExtractRate(RateBox(iTier, iCol).Text)
                ' Unreadable text counts as 0 here. With boxes "", "0", "", "", "", "" the tier is
                ' deleted and not written back. With only column 2 holding 80.00, a row is
                ' inserted with 80 for two persons and NULL for the others.
                If decRate <> 0 Then bAny = True
                ' An empty box is stored as NULL. A box holding 0 or unreadable text is stored as
                ' 0.
                oParams.Add(New SqlParameter("@p" & iCol, If(Trim(RateBox(iTier, iCol).Text) = "", CObj(DBNull.Value), CObj(decRate))))
            Next
            If bAny Then
                ' The insert gets new SqlParameter objects, copied by name and value, not the
                ' objects already passed to the delete.
                db.ExecSQL("INSERT INTO SeasonRate (SeasonID, RoomTypeID, TierLevel, " & String.Join(", ", RateColumns) & ") VALUES (@S, @R, @T, @p1, @p2, @p3, @p4, @p5, @p6)",
                           oParams.Select(Function(p) New SqlParameter(p.ParameterName, p.Value)).ToArray)
            End If
        Next
        MsgBox(m_sMsg_Rates_saved)
    End Sub

    Public Function FormatRate(ByVal dRate As Decimal, Optional ByVal blnCurrSymb As Boolean = True, Optional ByVal intDecPlaces As Integer = 2) As String
        ' With two places the pattern is "#0.00": 1234.5 becomes "1234.50" and 0 becomes "0.00".
        ' No group separator is written, and the decimal mark follows the current culture.
        Dim sAmount As String = Format(dRate, "#0." & Strings.Left("0000", intDecPlaces))
        If blnCurrSymb Then sAmount = VM_Format.CurrSymb(False) + sAmount
        Return sAmount
    End Function

    ''' <summary>Empty or unrecognised text becomes 0; a leading currency symbol is skipped. Rounded to 2 places.</summary>
    Public Function ExtractRate(ByVal sRate As String) As Decimal
        Dim dRate As Decimal = 0
        Dim sText As String = Trim(sRate)
        Dim sSymb As String = VM_Format.CurrSymb(False)
        ' Only a leading symbol is removed. A symbol after the number leaves the text non-numeric,
        ' which gives 0.
        If sSymb <> "" AndAlso sText.StartsWith(sSymb) Then sText = Trim(sText.Substring(sSymb.Length))
        If sText <> "" AndAlso IsNumeric(sText) Then dRate = CDec(sText)
        ' Math.Round on a Decimal rounds halves to even: 12.345 becomes 12.34 and 12.355 becomes
        ' 12.36.
        Return Math.Round(dRate, 2)
    End Function

    Private Sub RateBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim txt As TextBox = DirectCast(sender, TextBox)
        ' Empty boxes stay empty so that they still mean NULL. Any other text is rewritten, so
        ' "abc" becomes the symbol followed by 0.00.
        If Trim(txt.Text) <> "" Then txt.Text = FormatRate(ExtractRate(txt.Text))
    End Sub

    Private Sub cboSeason_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSeason.SelectedIndexChanged, cboRoomType.SelectedIndexChanged
        ' Both combos share this handler, and reloading discards any unsaved edits in the boxes.
        If Not m_bLoading Then LoadRates()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveRates()
    End Sub

    Private Sub btnOffset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOffset.Click
        ' The dialog receives this form so it can read and fill the boxes. Using disposes the
        ' dialog once it closes.
        Using frm As New frmRateTierOffset(Me)
            frm.ShowDialog()
        End Using
    End Sub

End Class
