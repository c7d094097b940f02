' Records a charge against the owner of a room, chosen from the rooms that have an owner, and
' shows that room's statement lines below. Loading fills the room list with an empty entry first,
' preselects gOwnerRoomID when it is set and draws the lines, and changing the room redraws them.
' Post checks room, owner, description and a positive amount in that order. It then inserts one
' statement line with the amount negated, tied to the logged-in employee and the current
' accounting period, and redraws the grid.
Imports System.Data.SqlClient
Imports BelroVan.Business

''' <summary>
''' Posts a charge to an owner room's statement: a line of the room's owner, dated and described,
''' whose amount is taken off what the owner is paid (stored negative). The grid shows the room's
''' statement lines.
''' </summary>
Public Class frmAccOwn_PosCha

    Public m_sMsg_Select_a_room As String = "Select a room."
    Public m_sMsg_Room_has_no_owner As String = "The room has no owner."
    Public m_sMsg_Enter_a_description As String = "Enter a description."
    Public m_sMsg_Enter_a_valid_amount As String = "Enter an amount greater than zero."
    Public m_sMsg_Charge_posted As String = "Charge posted."

    Private Const INSERT_SQL As String =
        "INSERT INTO OwnerHistoryDetail (OwnerID, RoomNumber, DetailDate, Description, Amount, PostedByID, AcctPeriodID) " &
        "VALUES (@Owner, (SELECT RoomNumber FROM Room WHERE RoomID = @R), @Date, @Desc, @Amount, @Emp, @Period)"

    ''' <summary>
    ''' Stays Nothing until Load builds it, and ShowLines uses that to ignore selection changes
    ''' raised while the combo is being bound.
    ''' </summary>
    Private marrRooms As ArrayList

    Private Sub frmAccOwn_PosCha_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        dtpDate.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat
        dtpDate.Value = Utility.AccountingTimeStamp.Date
        ' Only rooms that have an owner can be charged.
        marrRooms = Utility.BuildComboArray("Room", "RoomNumber", "RoomID", "", "", "RoomID IN (SELECT RoomID FROM Owner)", "RoomNumber", True)
        ' Entry 0 with ID 0 gives an empty choice, which Post rejects as no room selected.
        marrRooms.Insert(0, New ComboArray("", 0))
        With cboRoom
            .DataSource = marrRooms
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With
        AddHandler cboRoom.KeyDown, AddressOf Utility.ComboKeyDown
        ' Set only when a room is already chosen elsewhere; otherwise the empty entry stays
        ' selected.
        If gOwnerRoomID > 0 Then cboRoom.SelectedValue = gOwnerRoomID
        ShowLines()
    End Sub

    Private Sub cboRoom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRoom.SelectedIndexChanged
        ShowLines()
    End Sub

    Private Sub ShowLines()
        If marrRooms Is Nothing Then Exit Sub
        ' A null SelectedValue is read as room 0.
        grdLines.DataSource = Business.Owner.GetRoomAcctDetail(CInt(If(cboRoom.SelectedValue, 0)))
        grdLines.Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
        grdLines.Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
        grdLines.BackColor = Utility.GridBkgrColor
        grdLines.ForeColor = Utility.GridTextColor
    End Sub

    Private Sub btnPost_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPost.Click
        Dim iRoomID As Integer = CInt(If(cboRoom.SelectedValue, 0))
        If iRoomID <= 0 Then
            MsgBox(m_sMsg_Select_a_room)
            Exit Sub
        End If
        ' Reads OwnerID from the first row GetOwnerID returns, and a null there stops the post
        ' with the no-owner message.
        Dim oOwner As Object = Business.Owner.GetOwnerID(iRoomID).Rows(0)("OwnerID")
        If IsDBNull(oOwner) Then
            MsgBox(m_sMsg_Room_has_no_owner)
            Exit Sub
        End If
        If Trim(txtDescription.Text) = "" Then
            MsgBox(m_sMsg_Enter_a_description)
            Exit Sub
        End If
        Dim decAmount As Decimal
        ' Zero, negative and unparsable text are all refused, so the stored amount is always below
        ' zero. For example, 25.00 entered is stored as -25.00.
        If Not Decimal.TryParse(Trim(txtAmount.Text), decAmount) OrElse decAmount <= 0 Then
            MsgBox(m_sMsg_Enter_a_valid_amount)
            Exit Sub
        End If
        Dim dtPeriod As DataTable = TravelAgent.GetCurrentAcctPD()
        ' With no current period, the line is written with a null period.
        Dim oPeriod As Object = If(dtPeriod.Rows.Count > 0, dtPeriod.Rows(0)("AcctPeriodID"), DBNull.Value)
        BelroVan.Data.DataGlobals.SQLServer.ExecSQL(INSERT_SQL,
            {New SqlParameter("@Owner", CInt(oOwner)), New SqlParameter("@R", iRoomID), New SqlParameter("@Date", dtpDate.Value.Date),
             New SqlParameter("@Desc", Trim(txtDescription.Text)), New SqlParameter("@Amount", -decAmount),
             New SqlParameter("@Emp", Globals.VM_EmpLogIn.EmployeeID), New SqlParameter("@Period", oPeriod)})
        ' Description and amount are cleared while the date and room are kept, so several charges
        ' for one room can be posted in a row.
        txtDescription.Text = ""
        txtAmount.Text = ""
        ShowLines()
        MsgBox(m_sMsg_Charge_posted)
    End Sub

End Class
