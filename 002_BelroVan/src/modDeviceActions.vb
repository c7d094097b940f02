''' <summary>
''' The actions the forms send to the device server (PBX, locks, housekeeping) as the second
''' field of a "PBX~..." or "GEN~..." message. The server reads the name (ToString), not the
''' number; CheckIn is 0, the action frmFroGroRoo sends for each checked-in room of a group with
''' the guest's name, the same fields frmSetIntAccPBX's check-in test sends.
''' </summary>
Module modDeviceActions

    Public Enum enAction
        CheckIn = 0
        CheckOut
        Move
        NameAddition
        WakeUpCall
        MessageOnOff
        MaidStatus
        DND
        Restrict
        Added
        PBXMsg
        PBXWakeup
        DoNotDisturb
        UpdateDND
        StartMsgWaiting
        UPDATE_PBXLIGHTS
        CreditChangeCashDrawer
        RoomMoved
        ROOM_UNCHECKOUT
        GetInfo
        Refresh
    End Enum

End Module
