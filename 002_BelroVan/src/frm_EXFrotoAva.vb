''' <summary>Expedia's availability screen (channel CRE; see frmCRSFrotoAva).</summary>
Public Class frm_EXFrotoAva
    Inherits frmCRSFrotoAva

    ''' <summary>
    ''' The base reads these names to find Expedia's room type ID column, plan code display view and
    ''' status table.
    ''' </summary>
    Protected Overrides ReadOnly Property RoomTypeIDColumn As String = "EX_RoomTypeID"
    Protected Overrides ReadOnly Property PlanCodeView As String = "vw_VM_EXPlanCodeDisp"
    Protected Overrides ReadOnly Property PlanCodeIDColumn As String = "EX_PlanCodeID"
    Protected Overrides ReadOnly Property StatusTable As String = "EX_Status"

    ''' <summary>
    ''' This and the other data overrides below pass their arguments straight to the matching
    ''' Business.Expedia call and return its result unchanged.
    ''' </summary>
    Protected Overrides Function GetAvailDisplay(ByVal dBegin As Date) As DataTable
        Return Business.Expedia.GetAvailDisplay(dBegin)
    End Function
    Protected Overrides Function GetAvailDisplayPlanCode(ByVal dBegin As Date, ByVal iPlanCodeID As Integer) As DataTable
        Return Business.Expedia.GetAvailDisplayPlanCode(dBegin, iPlanCodeID)
    End Function
    Protected Overrides Function GetDiscountCodeIDByPlanCodeID(ByVal iPlanCodeID As Integer) As Integer
        Return Business.Expedia.GetDiscountCodeIDByPlanCodeID(iPlanCodeID)
    End Function
    Protected Overrides Function GetPlanCodeByPlanCodeID(ByVal iPlanCodeID As Integer) As String
        Return Business.Expedia.GetPlanCodeByPlanCodeID(iPlanCodeID)
    End Function
    Protected Overrides Function UpdateCRSStatus(ByVal sPlanCode As String) As Boolean
        Return Business.Expedia.UpdateCRSStatus(sPlanCode)
    End Function
    ''' <summary>
    ''' The update goes to UpdateEXAvailStatus, which is Expedia's own variant of the status update.
    ''' </summary>
    Protected Overrides Sub UpdateAvailStatus(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer, ByVal iStatus As Integer)
        Business.Expedia.UpdateEXAvailStatus(dDate, iRoomTypeID, iDCID, iStatus)
    End Sub
    Protected Overrides Function GetAvailStatusByDate(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer) As Integer
        Return Business.Expedia.GetAvailStatusByDate(dDate, iRoomTypeID, iDCID)
    End Function
    Protected Overrides Function GetNumNightsClose(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer) As Integer
        Return Business.Expedia.GetNumNightsClose(dDate, iRoomTypeID, iDCID)
    End Function
    Protected Overrides Function GetNumNightsSoftClose(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDCID As Integer) As Integer
        Return Business.Expedia.GetNumNightsSoftClose(dDate, iRoomTypeID, iDCID)
    End Function
    ''' <summary>
    ''' The message covers one day, because dDate is passed as both the start and the end. An empty
    ''' message is not sent, so nothing reaches the device server.
    ''' </summary>
    Protected Overrides Sub SendStatus(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal sPlanCode As String, ByVal sStatus As String, ByVal iNights As Integer)
        Dim sMsg As String = Business.Expedia.EX_PSTATUS_1Up(dDate, dDate, iRoomTypeID, sPlanCode, sStatus, iNights)
        If sMsg <> "" Then Business.Globals.DeviceServer.sbSendEX(6016, sMsg)
    End Sub
    ''' <summary>
    ''' Without the licence flag this returns True and never contacts the device server. With the
    ''' flag, the result is whatever isDevActive reports for "CRE", called with 15000.
    ''' </summary>
    Protected Overrides Function InterfaceReady() As Boolean
        ' The device check runs only under the channel's licence flag.
        Return Not (Business.Globals.LicenseKey.CRExpedia) OrElse Business.Globals.DeviceServer.isDevActive("CRE", 15000)
    End Function
    ''' <summary>
    ''' Return Nothing in an Integer? function gives a null, not 0. A cancelled dialog therefore
    ''' stays distinct from a status of 0.
    ''' </summary>
    Protected Overrides Function AskStatus(ByVal iStatus As Integer) As Integer?
        Using fStatus As New frm_EXFroStatusLU
            fStatus.Status = iStatus
            If fStatus.ShowDialog() <> DialogResult.OK Then Return Nothing
            Return fStatus.Status
        End Using
    End Function
    ''' <summary>
    ''' The dialog is modal, so this returns only after it closes, and Using then disposes it.
    ''' </summary>
    Protected Overrides Sub ShowRangeStatus(ByVal dStart As Date, ByVal dEnd As Date, ByVal iPlanCodeID As Integer)
        Using fAvailStatus As New frm_EXAvailStatus
            fAvailStatus.StartDate = dStart
            fAvailStatus.EndDate = dEnd
            fAvailStatus.StartingPlanCodeID = iPlanCodeID
            fAvailStatus.ShowDialog()
        End Using
    End Sub

End Class
