Imports BelroVan.Business.Globals

''' <summary>
''' Housekeeping sections: the sections (HSKPSection: a 2-character code and a description) and the
''' room each belongs to (HSKPRoomSection, one row a room; the schema keeps Room.SectionID in step).
''' </summary>
Partial Public NotInheritable Class HSKP

    ''' <summary>The sections (HSKPSectionID, Code, Description), to edit and write back with UpdateDT.</summary>
    Public Shared Function HSKPSetup_Sections() As DataTable
        Return QueryDT("SELECT HSKPSectionID, Code, Description FROM HSKPSection ORDER BY Code", "HSKPSection")
    End Function

    ''' <summary>The sections for a pick list: HSKPSectionID and its description as Section.</summary>
    Public Shared Function HSKPSetup_Section() As DataTable
        Return QueryDT("SELECT HSKPSectionID, Description AS Section FROM HSKPSection ORDER BY Description", "HSKPSection")
    End Function

    ''' <summary>Every room with its section (null when none): HSKPRoomSectionID, RoomID, Room, HSKPSectionID, SortOrder.</summary>
    Public Shared Function HSKPSetup_HouSec_RoomDisplay() As DataTable
        Return QueryDT("SELECT S.HSKPRoomSectionID, Room.RoomID, Room.RoomNumber AS Room, S.HSKPSectionID, Room.SortOrder " &
                       "FROM Room LEFT JOIN HSKPRoomSection S ON S.RoomID = Room.RoomID ORDER BY Room.SortOrder, Room.RoomNumber", "RoomSectionDisplay")
    End Function

    ''' <summary>The room-to-section rows, to add to, change or delete and write back with UpdateDT.</summary>
    Public Shared Function HSKPSetup_HouSec_Primary() As DataTable
        Return QueryDT("SELECT HSKPRoomSectionID, RoomID, HSKPSectionID FROM HSKPRoomSection", "HSKPRoomSection")
    End Function

End Class
