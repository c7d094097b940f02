' Process-wide settings for each central reservation interface, kept as Shared fields so every
' caller reads the same values for the life of the run. Each holder is plain storage apart from
' VM_EX, whose Init reads the Expedia row itself; the others are written from outside and read by
' the interface code. String fields start as "" and numbers at 0 (CurrencyFactor at 1), so a
' holder that was never filled gives empty text and zero limits rather than Nothing. No holder
' shares a field with another, so a value set in one is not seen by another even where the field
' names match.
Partial Public Module Globals

    ''' <summary>
    ''' One holder for each licensed central reservation interface. modMain.Main fills a holder
    ''' when its licence is on (the Load_VM_xx methods of the interface classes fill the others);
    ''' the interface code reads its settings from here.
    ''' </summary>
    Public Class VM_TW
        ''' <summary>Adapter codes as DeviceServer.isDevActive takes them.</summary>
        Public Class TWAdapter
            ''' <summary>
            ''' A Const, so code in other assemblies gets "CR2" copied in at build time; changing it
            ''' means rebuilding those callers.
            ''' </summary>
            Public Const CR2 As String = "CR2"
        End Class

        Public Shared HID As String = ""
        Public Shared CentralResTypeID As Integer
        Public Shared CurrencyCode As String = ""
        Public Shared XMLVersion As Integer
        Public Shared ClientID As String = ""
        Public Shared Fall2013Groups As Boolean
        Public Shared ConvertCurrency As Boolean
        ''' <summary>
        ''' Starts at 1 where every other number in these holders starts at 0; no member of this
        ''' class changes it.
        ''' </summary>
        Public Shared CurrencyFactor As Decimal = 1D
        Public Shared IsSureStay As Boolean
        Public Shared MaxGDSDays As Integer
        Public Shared MaxRateDays As Integer
        Public Shared IsJSONEnabled As Boolean
        Public Shared IsLormeRel As Boolean
    End Class

    ''' <summary>SynXis.</summary>
    Public Class VM_SY
        Public Shared URL_Request As String = ""
        Public Shared HID As String = ""
        Public Shared CentralResTypeID As Integer
        Public Shared CurrencyCode As String = ""
        Public Shared MaxGDSDays As Integer
    End Class

    ''' <summary>Travel Click.</summary>
    Public Class VM_TC
        Public Shared HID As String = ""
        Public Shared CentralResTypeID As Integer
        Public Shared CurrencyCode As String = ""
        Public Shared MaxGDSDays As Integer
        Public Shared URL_Request As String = ""
        Public Shared User As String = ""
        Public Shared Pwd As String = ""
    End Class

    ''' <summary>GenaRes.</summary>
    Public Class VM_GR
        Public Shared HID As String = ""
        Public Shared CentralResTypeID As Integer
        Public Shared CurrencyCode As String = ""
        Public Shared XMLVersion As Integer
        Public Shared MaxGDSDays As Integer
        Public Shared URL_Request As String = ""
    End Class

    ''' <summary>InnLink.</summary>
    Public Class VM_IL
        Public Shared URL_Request As String = ""
        Public Shared HID As String = ""
        Public Shared CentralResTypeID As Integer
        Public Shared CurrencyCode As String = ""
        Public Shared XMLVersion As Integer
        Public Shared MaxGDSDays As Integer
    End Class

    ''' <summary>EZ Yield.</summary>
    Public Class VM_EY
        Public Shared URL_Request As String = ""
        Public Shared HID As String = ""
        Public Shared CentralResTypeID As Integer
        Public Shared CurrencyCode As String = ""
        Public Shared MaxGDSDays As Integer
    End Class

    ''' <summary>Pegasus.</summary>
    Public Class VM_PG
        Public Shared HID As String = ""
        Public Shared CentralResTypeID As Integer
        Public Shared CurrencyCode As String = ""
        Public Shared MaxGDSDays As Integer
        Public Shared URL_Request As String = ""
    End Class

    ''' <summary>MakeRes.</summary>
    Public Class VM_MR
        Public Shared HID As String = ""
        Public Shared CentralResTypeID As Integer
        Public Shared CurrencyCode As String = ""
        Public Shared MaxGDSDays As Integer
        Public Shared URL_Request As String = ""
        Public Shared User As String = ""
        Public Shared Pwd As String = ""
    End Class

    ''' <summary>ReservIT (InnPoints).</summary>
    Public Class VM_IP
        Public Shared HID As String = ""
        Public Shared CentralResTypeID As Integer
        Public Shared CurrencyCode As String = ""
    End Class

    ''' <summary>The BelroVan interface (RateTiger).</summary>
    Public Class VM_VM
        Public Shared HID As String = ""
        Public Shared CentralResTypeID As Integer
        Public Shared CurrencyCode As String = ""
        Public Shared URL_Request As String = ""
    End Class

    ''' <summary>Expedia (interface type CRE of DeviceInterface_CR).</summary>
    Public Class VM_EX
        Public Shared URL_Request As String = ""
        Public Shared User As String = ""
        Public Shared Pwd As String = ""
        Public Shared MaxGDSDays As Integer

        ''' <summary>Loads the settings from the Expedia (type CRE) row of DeviceInterface_CR.</summary>
        Public Shared Sub Init()
            ' Clearing all four first means a second call, or a table with no CRE row, leaves
            ' empty text and 0 instead of the values of an earlier load.
            URL_Request = "" : User = "" : Pwd = "" : MaxGDSDays = 0
            ' Every row is fetched and the filter runs in code; each row must have a type column,
            ' and the CRE row the four columns read below, or the DataRow indexer throws.
            Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT * FROM DeviceInterface_CR", "DeviceInterface_CR")
            For Each dr As DataRow In dt.Rows
                ' Appending "" turns DBNull into "" before Trim, so a row whose type is null is
                ' simply skipped.
                If Trim(dr("type") & "") = "CRE" Then
                    URL_Request = Trim(dr("URL_Request") & "")
                    User = Trim(dr("Username") & "")
                    Pwd = Trim(dr("Password") & "")
                    ' IsNumeric is False for DBNull and for text such as "abc", so those leave 0;
                    ' "30" gives 30, and CInt rounds a fraction to the nearest even number, so
                    ' "12.5" gives 12.
                    If IsNumeric(dr("MaxGDSDays")) Then MaxGDSDays = CInt(dr("MaxGDSDays"))
                    ' Only the first CRE row is used; any later CRE row is ignored.
                    Exit For
                End If
            Next
        End Sub
    End Class

    ''' <summary>WindSurfer; WindSurfer.Load_VM_WI fills it.</summary>
    Public Class VM_WI
        Public Shared URL_Request As String = ""
    End Class

    ''' <summary>SiteMinder; SiteMinder.Load_VM_SM fills it.</summary>
    Public Class VM_SM
        Public Shared URL_Request As String = ""
        ''' <summary>
        ''' Stays 0 until filled, like MaxGDSDays in the other holders.
        ''' </summary>
        Public Shared MaxGDSDays As Integer
    End Class

End Module
