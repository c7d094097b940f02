' A small housekeeping dialog that lets staff choose a new cleaning status for one room and saves
' it. The caller sets Mode, RoomNo and RoomID before showing the form; Load uses Mode to decide
' which status labels are shown. Clicking a label records a numeric status code in miUpdateStatus
' and echoes the choice in txtRoomStatus. pbUpdate then writes that code for miRoomID and, for the
' clean statuses, may notify the MCI interface and send a guest room-ready message.
Imports BelroVan.Business
Imports BelroVan.Container

Public Class frmFroRooHSKP

    ''' <summary>
    ''' Public caption and message strings, read when each handler runs, so the texts shown are
    ''' whatever these fields hold at that moment.
    ''' </summary>
    Public m_sMsg_26_Update_Housekeeping_Status As String = "Update Housekeeping Status"
    Public m_sMsg_6_Room_N As String = "Room #"
    Public m_sMsg_16_Set_to_On_Change As String = "Set to On Change"
    Public m_sMsg_12_Set_to_Clean As String = "Set to Clean"
    Public m_sMsg_26_Set_to_Clean_and_Inspected As String = "Set to Clean and Inspected"
    Public m_sMsg_29_Unable_to_update_Room_status As String = "Unable to update Room status!"
    Public m_sMsg_22_Invalid_Room_or_Status As String = "Invalid Room or Status"

    Private mdtHSKPStatus As New DataTable
    Private mdtRoom As New DataTable
    Private mdtHSKPRooSta_maid As New DataTable
    Private miResID As Integer
    Private miResSubFolioID As Integer
    Private miRoomID As Integer
    Private msRoomNo As String
    Private msGuestName As String
    Private miMode As HSKP_Mode
    ''' <summary>
    ''' Status code sent to HSKPUpdateCleanStatus: 1 for clean, 2 for on change, 3 for clean and
    ''' inspected. It stays 0 until a label is clicked.
    ''' </summary>
    Private miUpdateStatus As Integer = 0
    ''' <summary>
    ''' Passing the timestamp through ToShortDateString and back through CDate drops the time of
    ''' day, so only the date part is kept.
    ''' </summary>
    Private mAuditDate As Date = CDate(Utility.AccountingTimeStamp.ToShortDateString)

    ''' <summary>
    ''' SetClean takes the value 2 because it follows SetOnChange = 1.
    ''' </summary>
    Public Enum HSKP_Mode
        SetOnChange = 1
        SetClean
    End Enum

    ''' <summary>
    ''' The setter stores the Integer into the HSKP_Mode field, so it must be 1 or 2 for Load to
    ''' choose a label set.
    ''' </summary>
    Public Property Mode As Integer
        Set(value As Integer)
            miMode = value
        End Set
        Get
        End Get
    End Property

    Public Property RoomNo As String
        Set(value As String)
            msRoomNo = value
        End Set
        Get
        End Get
    End Property

    Public Property RoomID As Integer
        Set(value As Integer)
            miRoomID = value
        End Set
        Get
        End Get
    End Property

    Public Property ResID As Integer
        Set(value As Integer)
            miResID = value
        End Set
        Get
        End Get
    End Property

    Public Property GuestName As String
        Set(value As String)
            msGuestName = value
        End Set
        Get
        End Get
    End Property

    Private Sub frmFroRooHSKP_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Business.Globals.Translate.TranslateForm(Me)
        Me.Text = m_sMsg_26_Update_Housekeeping_Status
        txtRoomStatus.Text = m_sMsg_6_Room_N & msRoomNo & " - "

        ' On change offers only the dirty label, and clean mode offers both clean labels. Any
        ' other mode leaves each label's visibility as it already was.
        Select Case miMode
            Case HSKP_Mode.SetOnChange
                lblDirty.Visible = True
                lblClean.Visible = False
                lblCleanAndInsp.Visible = False

            Case HSKP_Mode.SetClean
                lblDirty.Visible = False
                lblClean.Visible = True
                lblCleanAndInsp.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Each label click overwrites the previous choice, so only the last label clicked is saved.
    ''' </summary>
    Private Sub lblDirty_Click(sender As Object, e As EventArgs) Handles lblDirty.Click
        txtRoomStatus.Text = m_sMsg_6_Room_N & msRoomNo & " - " & m_sMsg_16_Set_to_On_Change
        miUpdateStatus = 2
    End Sub

    Private Sub lblClean_Click(sender As Object, e As EventArgs) Handles lblClean.Click
        txtRoomStatus.Text = m_sMsg_6_Room_N & msRoomNo & " - " & m_sMsg_12_Set_to_Clean
        miUpdateStatus = 1
    End Sub

    Private Sub lblCleanAndInsp_Click(sender As Object, e As EventArgs) Handles lblCleanAndInsp.Click
        txtRoomStatus.Text = m_sMsg_6_Room_N & msRoomNo & " - " & m_sMsg_26_Set_to_Clean_and_Inspected
        miUpdateStatus = 3
    End Sub

    Private Sub pbUpdate_Click(sender As Object, e As EventArgs) Handles pbUpdate.Click
        ' Comparing an Integer with Nothing compares it with 0. The save runs only when a room ID
        ' is set and a status label has been clicked.
        If miRoomID <> Nothing AndAlso miUpdateStatus <> Nothing Then

            'Update room status
            Business.HSKP.HSKPUpdateCleanStatus(miRoomID, miUpdateStatus)

            'For SET TO CLEAN or SET TO CLEAN AND INSPECTED
            If miUpdateStatus = 1 OrElse miUpdateStatus = 3 Then

                'Auto room assignment update for MCI
                If Business.Globals.LicenseKey.CRBestWestern2 AndAlso TwoWay.IsMCIEnabled Then
                    TwoWay.MCI_SendRoomAssignment(miRoomID, 0)
                End If

                ' Only status 3, clean and inspected, counts as room ready.
                If miUpdateStatus = 3 Then
                    'Room ready
                    Dim ResID = HSKP.ArrivingResIDFromRoomID(miRoomID)

                    ' The local ResID comes from the room's arriving reservation and is separate
                    ' from the ResID property. A value of 0 or less means no arrival was found, so
                    ' no message is sent.
                    If ResID > 0 Then
                        FormsHelper.WithDependency(Of Business.GuestText.GuestTextMessagingManager)(Sub(guestTextManager) guestTextManager.SendRoomReadyMessage(ResID))
                    End If
                End If
            End If
        Else
            ' Shown when the room ID or the chosen status is still 0. The form still closes
            ' afterwards.
            MsgBox(m_sMsg_29_Unable_to_update_Room_status, MsgBoxStyle.Information, m_sMsg_22_Invalid_Room_or_Status)
        End If

        Me.Close()
    End Sub

    Private Sub pbCancel_Click(sender As Object, e As EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The enter and leave handlers for both buttons swap between two images from the frmSAM_pics
    ''' set to give a hover effect.
    ''' </summary>
    Private Sub pbCancel_MouseEnter(sender As Object, e As EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbCancel_MouseLeave(sender As Object, e As EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbUpdate_MouseEnter(sender As Object, e As EventArgs) Handles pbUpdate.MouseEnter
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbUpdate")
    End Sub

    Private Sub pbUpdate_MouseLeave(sender As Object, e As EventArgs) Handles pbUpdate.MouseLeave
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbUpdate_g")
    End Sub
End Class
