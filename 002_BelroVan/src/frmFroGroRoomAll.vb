Imports BelroVan.Business

''' <summary>
''' Asks for a room allocation of a group: the nights (within ArrivalDate to DepartureDate, the
''' last night), an optional last date, the room type, the number of rooms and the weekday and
''' weekend rates. The caller reads the boxes back after OK. A room type the plan code
''' DiscountCodeID is closed for on those nights is refused.
''' </summary>
Public Class frmFroGroRoomAll

    Public m_sMsg_Invalid_Dates As String = "Please enter dates within the group's stay."
    Public m_sMsg_Select_Room_Type As String = "Please select the room type."
    Public m_sMsg_Invalid_Rooms As String = "Please enter the number of rooms."
    Public m_sMsg_Invalid_Rate As String = "Please enter valid rates."
    Public m_sMsg_Closed As String = "The plan code is closed for this room type on these dates."

    Public Property ArrivalDate As Date
    Public Property DepartureDate As Date
    Public Property DiscountCodeID As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
        cmbRoomType.DataSource = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "RoomType", True)
        cmbRoomType.DisplayMember = "Description"
        cmbRoomType.ValueMember = "ID"
    End Sub

    Private Sub frmFroGroRoomAll_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtArrival.Text = ArrivalDate.ToShortDateString
        txtDeparture.Text = DepartureDate.ToShortDateString
        cmbRoomType.SelectedIndex = -1
        txtRateWkDay.Text = "0.00"
        txtRateWkEnd.Text = "0.00"
    End Sub

    Private Function InStay(ByVal sDate As String) As Boolean
        Return IsDate(sDate) AndAlso CDate(sDate).Date >= ArrivalDate.Date AndAlso CDate(sDate).Date <= DepartureDate.Date
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Not InStay(txtArrival.Text) OrElse Not InStay(txtDeparture.Text) OrElse CDate(txtDeparture.Text) < CDate(txtArrival.Text) OrElse
           (Trim(txtDateMax.Text) <> "" AndAlso Not InStay(txtDateMax.Text)) Then
            MsgBox(m_sMsg_Invalid_Dates)
            Exit Sub
        End If
        If cmbRoomType.SelectedIndex < 0 Then
            MsgBox(m_sMsg_Select_Room_Type)
            Exit Sub
        End If
        If Not IsNumeric(txtNumRooms.Text) OrElse CInt(Val(txtNumRooms.Text)) < 1 Then
            MsgBox(m_sMsg_Invalid_Rooms)
            Exit Sub
        End If
        If Not IsNumeric(txtRateWkDay.Text) OrElse Not IsNumeric(txtRateWkEnd.Text) OrElse CDec(txtRateWkDay.Text) < 0 OrElse CDec(txtRateWkEnd.Text) < 0 Then
            MsgBox(m_sMsg_Invalid_Rate)
            Exit Sub
        End If
        ' The departure box holds the last night, so the stay checked ends the day after it.
        If DiscountCodeID > 0 AndAlso Reservation.CheckIfClosed(CDate(txtArrival.Text), CDate(txtDeparture.Text).AddDays(1), CInt(cmbRoomType.SelectedValue), DiscountCodeID, DiscountCodeID) Then
            MsgBox(m_sMsg_Closed)
            Exit Sub
        End If
        DialogResult = DialogResult.OK
    End Sub

End Class
