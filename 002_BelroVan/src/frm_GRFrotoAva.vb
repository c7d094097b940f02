''' <summary>GenaRes's availability screen (channel CRG; see frmCRSFrotoAva).</summary>
Public Class frm_GRFrotoAva
    Inherits frmCRSFrotoAva

    ''' <summary>
    ''' The four properties supply this channel's column, view and table names, and most methods
    ''' below pass their calls straight to Business.GenaRes with unchanged arguments.
    ''' </summary>
    Protected Overrides ReadOnly Property RoomTypeIDColumn As String = "GR_RoomTypeID"
    Protected Overrides ReadOnly Property PlanCodeView As String = "vw_VM_GRPlanCodeDisp"
    Protected Overrides ReadOnly Property PlanCodeIDColumn As String = "GR_PlanCodeID"
    Protected Overrides ReadOnly Property StatusTable As String = "GR_Status"

    Protected Overrides Function GetAvailDisplay(ByVal dBegin As Date) As DataTable
        Return Business.GenaRes.GetAvailDisplay(dBegin)
    End Function
    Protected Overrides Function GetAvailDisplayPlanCode(ByVal dBegin As Date, ByVal iPlanCodeID As Integer) As DataTable
        Return Business.GenaRes.GetAvailDisplayPlanCode(dBegin, iPlanCodeID)
    End Function
    Protected Overrides Function GetDiscountCodeIDByPlanCodeID(ByVal iPlanCodeID As Integer) As Integer
        Return Business.GenaRes.GetDiscountCodeIDByPlanCodeID(iPlanCodeID)
    End Function
    Protected Overrides Function GetPlanCodeByPlanCodeID(ByVal iPlanCodeID As Integer) As String
        Return Business.GenaRes.GetPlanCodeByPlanCodeID(iPlanCodeID)
    End Function
    Protected Overrides Function UpdateCRSStatus(ByVal sPlanCode As String) As Boolean
        Return Business.GenaRes.UpdateCRSStatus(sPlanCode)
    End Function
    Protected Overrides Sub UpdateAvailStatus(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer, ByVal iStatus As Integer)
        Business.GenaRes.UpdateGRAvailStatus(dDate, iRoomTypeID, iDCID, iStatus)
    End Sub
    Protected Overrides Function GetAvailStatusByDate(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer) As Integer
        Return Business.GenaRes.GetAvailStatusByDate(dDate, iRoomTypeID, iDCID)
    End Function
    Protected Overrides Function GetNumNightsClose(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer) As Integer
        Return Business.GenaRes.GetNumNightsClose(dDate, iRoomTypeID, iDCID)
    End Function
    Protected Overrides Function GetNumNightsSoftClose(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer) As Integer
        Return Business.GenaRes.GetNumNightsSoftClose(dDate, iRoomTypeID, iDCID)
    End Function
    Protected Overrides Sub SendStatus(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal sPlanCode As String, ByVal sStatus As String, ByVal iNights As Integer)
        ' dDate is passed as both ends of the range, so each call builds a message for that single
        ' date only.
        Dim sMsg As String = Business.GenaRes.GR_PSTATUS_1Up(dDate, dDate, iRoomTypeID, sPlanCode, sStatus, iNights)
        ' An empty message sends nothing to the device server. A non-empty one goes out under
        ' function code fn6022AVAIL_STATUS.
        If sMsg <> "" Then Business.Globals.DeviceServer.sbSendGR(Business.enFNCodesToGR.fn6022AVAIL_STATUS, sMsg)
    End Sub
    ''' <summary>
    ''' Without the CRGenaRes licence the interface counts as ready at once. With it, readiness
    ''' depends on isDevActive for "CRG", called with 15000.
    ''' </summary>
    Protected Overrides Function InterfaceReady() As Boolean
        ' The device check runs only under the channel's licence flag.
        Return Not (Business.Globals.LicenseKey.CRGenaRes) OrElse Business.Globals.DeviceServer.isDevActive("CRG", 15000)
    End Function
    ''' <summary>
    ''' A dialog closed without OK returns Nothing, so the caller can tell a cancel from a chosen
    ''' status. Otherwise the dialog's Status is returned, which starts out as iStatus.
    ''' </summary>
    Protected Overrides Function AskStatus(ByVal iStatus As Integer) As Integer?
        Using fStatus As New frm_GRFroStatusLU
            fStatus.Status = iStatus
            ' The Using block disposes the dialog on both return paths.
            If fStatus.ShowDialog() <> DialogResult.OK Then Return Nothing
            Return fStatus.Status
        End Using
    End Function
    ''' <summary>
    ''' The dialog opens on the given date range and starting plan code, and nothing is read back
    ''' from it after it closes.
    ''' </summary>
    Protected Overrides Sub ShowRangeStatus(ByVal dStart As Date, ByVal dEnd As Date, ByVal iPlanCodeID As Integer)
        Using fAvailStatus As New frm_GRAvailStatus
            fAvailStatus.StartDate = dStart
            fAvailStatus.EndDate = dEnd
            fAvailStatus.StartingPlanCodeID = iPlanCodeID
            fAvailStatus.ShowDialog()
        End Using
    End Sub

End Class
