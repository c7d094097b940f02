''' <summary>
''' What a cashiering folio control (CasSubFolio) tells its form, and what the accounting screens
''' hand on to the cashiering detail: which folio, of which kind and status, and why.
''' FolioType and FolioStatus take the numbers of the program's folio enums.
''' </summary>
Public Class CasFolioEventArgs
    Inherits EventArgs

    Public Enum FolioTypes
        GuestResSubFolio = 1
        GroupMasterSubFolio = 2
        NonCash = 3
    End Enum

    Public Property FolioID As Integer
    Public Property FolioType As Integer
    Public Property FolioStatus As Integer
    ''' <summary>A CasSubFolio.InformType value.</summary>
    Public Property InformType As Integer
    ''' <summary>The position (1 to 4) of the folio control on its form.</summary>
    Public Property FolioIndex As Integer
    Public Property ResID As Integer
    ''' <summary>The room number; for a group folio, the group's ID; for a house account, its ID.</summary>
    Public Property RoomNum As String = ""
    Public Property FolioNum As String = ""
    ''' <summary>A date that filters the detail, as text ("" for none).</summary>
    Public Property FolioDate As String = ""

End Class

''' <summary>What a reservation folio control (ResSubFolio) asks its form to open: a reservation.</summary>
Public Class ResFolioEventArgs
    Inherits EventArgs

    Public Property ResID As Integer
    Public Property GuestID As Integer
    Public Property FolioNum As String = ""

End Class
