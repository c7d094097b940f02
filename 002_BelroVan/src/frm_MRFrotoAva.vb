''' <summary>Cubilis's availability screen (channel CRM; see frmCRSFrotoAva).</summary>
Public Class frm_MRFrotoAva
    Inherits frmCRSFrotoAva

    ''' <summary>
    ''' These four overrides give the inherited screen this channel's room-type column, plan-code
    ''' view, plan-code column and status table names.
    ''' </summary>
    Protected Overrides ReadOnly Property RoomTypeIDColumn As String = "MR_RoomTypeID"
    Protected Overrides ReadOnly Property PlanCodeView As String = "vw_VM_MRPlanCodeDisp"
    Protected Overrides ReadOnly Property PlanCodeIDColumn As String = "MR_PlanCodeID"
    Protected Overrides ReadOnly Property StatusTable As String = "MR_Status"

    Protected Overrides Function GetAvailDisplay(ByVal dBegin As Date) As DataTable
        ' Like the other data overrides here, this passes its arguments unchanged to the matching
        ' Business.MakeRes call and returns its result.
        Return Business.MakeRes.GetAvailDisplay(dBegin)
    End Function
    Protected Overrides Function GetAvailDisplayPlanCode(ByVal dBegin As Date, ByVal iPlanCodeID As Integer) As DataTable
        Return Business.MakeRes.GetAvailDisplayPlanCode(dBegin, iPlanCodeID)
    End Function
    Protected Overrides Function GetDiscountCodeIDByPlanCodeID(ByVal iPlanCodeID As Integer) As Integer
        Return Business.MakeRes.GetDiscountCodeIDByPlanCodeID(iPlanCodeID)
    End Function
    Protected Overrides Function GetPlanCodeByPlanCodeID(ByVal iPlanCodeID As Integer) As String
        Return Business.MakeRes.GetPlanCodeByPlanCodeID(iPlanCodeID)
    End Function
    Protected Overrides Function UpdateCRSStatus(ByVal sPlanCode As String) As Boolean
        Return Business.MakeRes.UpdateCRSStatus(sPlanCode)
    End Function
    Protected Overrides Sub UpdateAvailStatus(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer, ByVal iStatus As Integer)
        ' Writes go to the channel-specific UpdateMRAvailStatus, while the status and night-count
        ' reads below use the generically named MakeRes getters.
        Business.MakeRes.UpdateMRAvailStatus(dDate, iRoomTypeID, iDCID, iStatus)
    End Sub
    Protected Overrides Function GetAvailStatusByDate(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer) As Integer
        Return Business.MakeRes.GetAvailStatusByDate(dDate, iRoomTypeID, iDCID)
    End Function
    Protected Overrides Function GetNumNightsClose(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer) As Integer
        Return Business.MakeRes.GetNumNightsClose(dDate, iRoomTypeID, iDCID)
    End Function
    Protected Overrides Function GetNumNightsSoftClose(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer) As Integer
        Return Business.MakeRes.GetNumNightsSoftClose(dDate, iRoomTypeID, iDCID)
    End Function
    Protected Overrides Sub SendStatus(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal sPlanCode As String, ByVal sStatus As String, ByVal iNights As Integer)
        ' The builder returns a list of messages; each is sent.
        For Each oMsg As Object In Business.MakeRes.MR_PSTATUS_1Up(dDate, dDate, iRoomTypeID, sPlanCode, sStatus, iNights)
            ' The builder gets dDate as both start and end, so each call covers one day; every
            ' returned message is sent with code 6016.
            Business.Globals.DeviceServer.sbSendMR(6016, CStr(oMsg))
        Next
    End Sub
    ''' <summary>
    ''' Without the CRMakeRes licence this returns True without asking the device server; with it,
    ''' the result comes from isDevActive for "CRM".
    ''' </summary>
    Protected Overrides Function InterfaceReady() As Boolean
        ' The device check runs only under the channel's licence flag.
        Return Not (Business.Globals.LicenseKey.CRMakeRes) OrElse Business.Globals.DeviceServer.isDevActive("CRM", 15000)
    End Function
    Protected Overrides Function AskStatus(ByVal iStatus As Integer) As Integer?
        Using fStatus As New frm_MRFroStatusLU
            ' The dialog opens showing the current status.
            fStatus.Status = iStatus
            ' Nothing tells the caller the user cancelled, so no status is chosen.
            If fStatus.ShowDialog() <> DialogResult.OK Then Return Nothing
            ' The value is read before Using disposes the dialog.
            Return fStatus.Status
        End Using
    End Function
    Protected Overrides Sub ShowRangeStatus(ByVal dStart As Date, ByVal dEnd As Date, ByVal iPlanCodeID As Integer)
        Using fAvailStatus As New frm_MRAvailStatus
            fAvailStatus.StartDate = dStart
            fAvailStatus.EndDate = dEnd
            ' The range dialog opens with the current plan code already chosen; its result is not
            ' read.
            fAvailStatus.StartingPlanCodeID = iPlanCodeID
            fAvailStatus.ShowDialog()
        End Using
    End Sub

End Class
