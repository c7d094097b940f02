Imports System.Data.SqlClient

''' <summary>
''' The settings of the device interfaces (call accounting, PBX, voice mail, minibar, ...), one
''' table for each kind, read for the interface setup screens. Reached as
''' Business.DeviceInterface.X or through Imports BelroVan.Business.DeviceInterface.
''' </summary>
Public NotInheritable Class DeviceInterface

    Private Sub New()
    End Sub

    ''' <summary>The whole settings table of one interface kind, as the only table of a data set named after it.</summary>
    Private Shared Function Settings(ByVal sTable As String) As DataSet
        Return Management.ReadDS("SELECT * FROM [" & sTable & "]", sTable)
    End Function

    ''' <summary>The machine that runs the device server.</summary>
    Public Shared Function GetDevSrv() As DataSet
        Return Settings("DeviceSRV")
    End Function

    ''' <summary>The ports assigned to the devices.</summary>
    Public Shared Function GetDevicePA() As DataSet
        Return Settings("DevicePortAssignment")
    End Function

    Public Shared Function GetDeviceInterface_CA() As DataSet
        Return Settings("DeviceInterface_CA")
    End Function

    Public Shared Function GetDeviceInterface_ICA() As DataSet
        Return Settings("DeviceInterface_ICA")
    End Function

    ''' <summary>The wake-up settings of the image call accounting interface.</summary>
    Public Shared Function GetDeviceInterface_ICA_WU() As DataSet
        Return Settings("DeviceInterface_ICA_WU")
    End Function

    Public Shared Function GetDeviceInterface_ICA_INT() As DataSet
        Return Settings("DeviceInterface_ICA_INT")
    End Function

    Public Shared Function GetDeviceInterface_ICA_LDAC() As DataSet
        Return Settings("DeviceInterface_ICA_LDAC")
    End Function

    Public Shared Function GetDeviceInterface_ICA_LP() As DataSet
        Return Settings("DeviceInterface_ICA_LP")
    End Function

    Public Shared Function GetDeviceInterface_ICA_Setup() As DataSet
        Return Settings("DeviceInterface_ICA_Setup")
    End Function

    Public Shared Function GetDeviceInterface_ICA_Setup_Items() As DataSet
        Return Settings("DeviceInterface_ICA_Setup_Items")
    End Function

    Public Shared Function GetGuestType() As DataSet
        Return Settings("GuestType")
    End Function

    Public Shared Function GetDeviceInterface_CC() As DataSet
        Return Settings("DeviceInterface_CC")
    End Function

    Public Shared Function GetDeviceInterface_PBX() As DataSet
        Return Settings("DeviceInterface_PBX")
    End Function

    Public Shared Function GetDeviceInterface_VM() As DataSet
        Return Settings("DeviceInterface_VM")
    End Function

    Public Shared Function GetDeviceInterface_IRM() As DataSet
        Return Settings("DeviceInterface_IRM")
    End Function

    ''' <summary>The movie items (line numbers) of the in-room movie interface.</summary>
    Public Shared Function GetDeviceInterface_IRM_LN() As DataSet
        Return Settings("DeviceInterface_IRM_LN")
    End Function

    Public Shared Function GetDeviceInterface_IC() As DataSet
        Return Settings("DeviceInterface_IC")
    End Function

    Public Shared Function GetDeviceInterface_R() As DataSet
        Return Settings("DeviceInterface_R")
    End Function

    Public Shared Function GetDeviceInterface_MB() As DataSet
        Return Settings("DeviceInterface_MB")
    End Function

    ''' <summary>The minibar items (line numbers) of the minibar interface.</summary>
    Public Shared Function GetDeviceInterface_MB_LN() As DataSet
        Return Settings("DeviceInterface_MB_LN")
    End Function

    Public Shared Function GetDeviceInterface_DA() As DataSet
        Return Settings("DeviceInterface_DA")
    End Function

    Public Shared Function GetDeviceInterface_CD() As DataSet
        Return Settings("DeviceInterface_CD")
    End Function

    ''' <summary>The central reservation and channel interfaces (one row for each Type).</summary>
    Public Shared Function GetDeviceInterface_CR(Optional ByVal sWhere As String = "") As DataSet
        Return Management.ReadDS("SELECT * FROM [DeviceInterface_CR] " & sWhere, "DeviceInterface_CR")
    End Function

    ''' <summary>The guest whose loyalty (frequent member) number is sMemberNumber.</summary>
    Public Shared Function GetGuestByFMNum(ByVal sMemberNumber As String) As DataTable
        Return Management.ReadDT("SELECT * FROM [GuestHistory] WHERE FMNum = @FMNum", "GuestHistory", New SqlParameter("@FMNum", If(sMemberNumber, "")))
    End Function

End Class
