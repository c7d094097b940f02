' Delivers the command lists that the queue methods fill in the form's shared per-channel fields,
' so those methods must run first. SendTWOWAY hands each list, with its channel's send call, codes
' and error caption, to SendCmdList, one channel after another in a fixed order. SendCmdList turns
' each command's ID into the matching channel code and passes the command text on.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business

Partial Public Class frmSetRatDis
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the commands queued for each channel (QueuePRATE: the rates of a changed
    ''' discount code, QueuePSPECIFIC: a blacked-out day) through that channel's device server call,
    ''' each with the channel's PRATE or PSPECIFIC code. A failing send is reported with the
    ''' channel's error caption and ends that channel's queue; every queue is emptied afterwards.
    ''' </summary>
    Private Sub SendTWOWAY()
        ' Each call has its own Try, so an error on one channel does not stop the channels after
        ' it.
        SendCmdList(m_aCmdList, AddressOf Globals.DeviceServer.sbSend, enFNCodesToTW.PRATE, enFNCodesToTW.PSPECIFIC, m_sMsg_13_TW_Send_Error)
        SendCmdList(m_aCmdListEX, AddressOf Globals.DeviceServer.sbSendEX, enFNCodesToEX.PRATE, enFNCodesToEX.PSPECIFIC, m_sMsg_18_Expedia_Send_Error)
        SendCmdList(m_aCmdListSY, AddressOf Globals.DeviceServer.sbSendSY, enFNCodesToSY.PRATE, enFNCodesToSY.PSPECIFIC, m_sMsg_17_SynXis_Send_Error)
        SendCmdList(m_aCmdListTC, AddressOf Globals.DeviceServer.sbSendTC, enFNCodesToTC.PRATE, enFNCodesToTC.PSPECIFIC, m_sMsg_22_TravelClick_Send_Error)
        SendCmdList(m_aCmdListGR, AddressOf Globals.DeviceServer.sbSendGR, enFNCodesToGR.PRATE, enFNCodesToGR.PSPECIFIC, m_sMsg_18_GenaRes_Send_Error)
        SendCmdList(m_aCmdListIL, AddressOf Globals.DeviceServer.sbSendIL, enFNCodesToIL.PRATE, enFNCodesToIL.PSPECIFIC, m_sMsg_18_InnLink_Send_Error)
        SendCmdList(m_aCmdListWI, AddressOf Globals.DeviceServer.sbSendWI, enFNCodesToWI.PRATE, enFNCodesToWI.PSPECIFIC, m_sMsg_18_WindSurfer_Send_Error)
        SendCmdList(m_aCmdListSM, AddressOf Globals.DeviceServer.sbSendSM, enFNCodesToSM.PRATE, enFNCodesToSM.PSPECIFIC, m_sMsg_21_SiteMinder_Send_Error)
        SendCmdList(m_aCmdListEY, AddressOf Globals.DeviceServer.sbSendEY, enFNCodesToEY.PRATE, enFNCodesToEY.PSPECIFIC, m_sMsg_19_EZ_Yield_Send_Error)
        SendCmdList(m_aCmdListPG, AddressOf Globals.DeviceServer.sbSendPG, enFNCodesToPG.PRATE, enFNCodesToPG.PSPECIFIC, m_sMsg_18_Pegasus_Send_Error)
        SendCmdList(m_aCmdListMR, AddressOf Globals.DeviceServer.sbSendMR, enFNCodesToMR.MR_PRATE, enFNCodesToMR.MR_PSPECIFIC, m_sMsg_19_MakeRes_Send_Error)
    End Sub

    ''' <summary>
    ''' fnSend is called with the channel code first and then the command text.
    ''' </summary>
    Private Sub SendCmdList(ByVal aCmdList As ArrayList, ByVal fnSend As Func(Of Integer, String, Boolean),
                            ByVal iPRATE As Integer, ByVal iPSPECIFIC As Integer, ByVal sError As String)
        ' s keeps the last command tried, so the error box shows the one that failed. It stays
        ' empty when the failure comes before any command is tried.
        Dim s As String = ""
        Try
            For Each oCommand As ComboArray In aCmdList
                ' A command whose ID is neither PRATE nor PSPECIFIC is not sent, yet it is still
                ' cleared below.
                Select Case CType(oCommand.ID, eCmdType)
                    Case eCmdType.PRATE
                        s = "PRATE  " & oCommand.Description
                        fnSend(iPRATE, oCommand.Description)
                    Case eCmdType.PSPECIFIC
                        s = "PSPECIFIC  " & oCommand.Description
                        fnSend(iPSPECIFIC, oCommand.Description)
                End Select
            Next
        Catch ex As Exception
            MsgBox(sError & ": " & vbCrLf & vbCrLf & s & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        Finally
            ' Clearing in Finally also discards the commands left unsent after an error, so
            ' nothing is retried on the next send.
            aCmdList.Clear()
        End Try
    End Sub

End Class
