' Takes or shows one wait-list request. The Load handler reads Mode and WaitListID, so both must
' be set before the form is shown. In WaitListVer mode it fills the fields from GetWaitListByID
' and disables them, and OK just closes with DialogResult.OK. In any other mode it defaults the
' dates from the accounting date. OK then checks name, dates, arrival day and room type in that
' order, stopping at the first failure, and inserts a pending ResWaitList row.
Imports System.Data.SqlClient
Imports BelroVan.Business

''' <summary>
''' Kinds of list the front office's "add" button of the wait list panel works on
''' (miWaitListFormMode); the customer wait list is the front office's WaitList screen.
''' </summary>
Friend Enum enumWaitListUpdateType
    ''' <summary>
    ''' Holds the same number as FrontOffice.WaitList, so the two can be compared as one mode.
    ''' </summary>
    CustomerWaitlist = FrontOffice.WaitList
End Enum

''' <summary>
''' One wait-list request. In Mode WaitListVer it shows request WaitListID for the clerk to
''' confirm before it becomes a reservation (OK); in any other mode it takes a new request of
''' the customer wait list, pending, and saves it on OK.
''' </summary>
Public Class frmFroResResWaiList

    Public m_sMsg_Last_Name_Required As String = "Please enter the guest's last name."
    Public m_sMsg_Invalid_Dates As String = "Please enter a valid arrival and departure date."
    Public m_sMsg_Arrival_before_Today As String = "Cannot create a wait list entry where the arrival is before today's date."
    Public m_sMsg_Select_Room_Type As String = "Please select the room type."

    Public Property Mode As Integer
    Public Property WaitListID As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
        ' No blank entry is added here, so the Load handler clears the selection with -1 to mean
        ' "none chosen".
        cboRoomType.DataSource = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "RoomType", True)
        cboRoomType.DisplayMember = "Description"
        cboRoomType.ValueMember = "ID"
    End Sub

    Private Sub frmFroResResWaiList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Mode = FrontOffice.WaitListVer Then
                Dim dt As DataTable = Reservation.GetWaitListByID(WaitListID)
                ' With no row found, the fields stay empty and enabled.
                If dt.Rows.Count = 0 Then Exit Sub
                With dt.Rows(0)
                    txtLName.Text = CStr(.Item("GuestLName") & "")
                    txtFName.Text = CStr(.Item("GuestFName") & "")
                    txtArrival.Text = CDate(.Item("ArrivalDate")).ToShortDateString
                    txtDeparture.Text = CDate(.Item("DepartureDate")).ToShortDateString
                    If Not IsDBNull(.Item("RoomTypeID")) Then cboRoomType.SelectedValue = .Item("RoomTypeID")
                    ' Null gives 1, and Max keeps rooms and adults at one or more: a stored 0
                    ' shows as 1.
                    nudRooms.Value = Math.Max(1, CInt(If(IsDBNull(.Item("NumberRooms")), 1, .Item("NumberRooms"))))
                    nudAdults.Value = Math.Max(1, CInt(If(IsDBNull(.Item("NumberAdults")), 1, .Item("NumberAdults"))))
                    nudKids.Value = CInt(If(IsDBNull(.Item("NumberKids")), 0, .Item("NumberKids")))
                    txtAreaCode.Text = CStr(.Item("AreaCode") & "")
                    txtTelephone.Text = CStr(.Item("Telephone") & "")
                    txtEmail.Text = CStr(.Item("Email") & "")
                    txtComment.Text = CStr(.Item("Comment") & "")
                End With
                ' Only controls placed directly on the form are disabled; controls inside
                ' containers are not reached by this loop.
                For Each c As Control In Controls
                    If TypeOf c Is TextBox OrElse TypeOf c Is ComboBox OrElse TypeOf c Is NumericUpDown Then c.Enabled = False
                Next
            Else
                ' Uses the accounting date, not the computer's date: arrival is that day and
                ' departure the next.
                txtArrival.Text = Utility.AccountingTimeStamp.ToShortDateString
                txtDeparture.Text = Utility.AccountingTimeStamp.AddDays(1).ToShortDateString
                cboRoomType.SelectedIndex = -1
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Verification mode skips validation and saving; the caller acts on the OK.
        If Mode = FrontOffice.WaitListVer Then
            DialogResult = DialogResult.OK
            Exit Sub
        End If
        If Trim(txtLName.Text) = "" Then
            MsgBox(m_sMsg_Last_Name_Required)
            Exit Sub
        End If
        ' Departure must come after arrival, so arrival and departure both on 5 Mar are refused.
        If Not IsDate(txtArrival.Text) OrElse Not IsDate(txtDeparture.Text) OrElse CDate(txtDeparture.Text) <= CDate(txtArrival.Text) Then
            MsgBox(m_sMsg_Invalid_Dates)
            Exit Sub
        End If
        ' Today here means the accounting date, the same date used for the defaults.
        If CDate(txtArrival.Text).Date < Utility.AccountingTimeStamp.Date Then
            MsgBox(m_sMsg_Arrival_before_Today)
            Exit Sub
        End If
        If cboRoomType.SelectedIndex < 0 Then
            MsgBox(m_sMsg_Select_Room_Type)
            Exit Sub
        End If
        Try
            ' Both dates are saved without a time part, and RequestDate comes from the server's
            ' timestamp.
            BelroVan.Data.DataGlobals.SQLServer.ExecSQL(
                "INSERT INTO ResWaitList (RequestDate, ArrivalDate, DepartureDate, ResWaitStatusID, GuestLName, GuestFName, AreaCode, Telephone, Email, " &
                "NumberAdults, NumberKids, NumberRooms, RoomTypeID, Comment) VALUES (@Req, @Arr, @Dep, @Status, @L, @F, @Area, @Tel, @Mail, @Ad, @Kids, @Rooms, @RT, @Com)",
                New SqlParameter() {New SqlParameter("@Req", Utility.ServerTimeStamp), New SqlParameter("@Arr", CDate(txtArrival.Text).Date),
                                    New SqlParameter("@Dep", CDate(txtDeparture.Text).Date), New SqlParameter("@Status", CInt(Constants.ResWaitStatus.Pending)),
                                    New SqlParameter("@L", Trim(txtLName.Text)), New SqlParameter("@F", Trim(txtFName.Text)),
                                    New SqlParameter("@Area", Trim(txtAreaCode.Text)), New SqlParameter("@Tel", Trim(txtTelephone.Text)),
                                    New SqlParameter("@Mail", Trim(txtEmail.Text)), New SqlParameter("@Ad", CInt(nudAdults.Value)),
                                    New SqlParameter("@Kids", CInt(nudKids.Value)), New SqlParameter("@Rooms", CInt(nudRooms.Value)),
                                    New SqlParameter("@RT", cboRoomType.SelectedValue), New SqlParameter("@Com", Trim(txtComment.Text))})
            ' The dialog closes only after the insert succeeds; on failure the message shows and
            ' the form stays open.
            DialogResult = DialogResult.OK
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
