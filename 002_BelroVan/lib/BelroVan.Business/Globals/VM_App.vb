Partial Public Module Globals

    ''' <summary>
    ''' Settings of this run of the program: training/debug mode, the session's database user,
    ''' the screen in use, how phone numbers split, and the names the interface list shows for
    ''' each device interface (the short codes are those DeviceServer.isDevActive takes).
    ''' </summary>
    Public Class VM_App
        Public Shared bTrainingMode As Boolean
        Public Shared bDebugMode As Boolean
        Public Shared DBUserID As String = ""
        Public Shared DBpassword As String = ""
        Public Shared sModuleName As String = ""
        Public Shared sScreenName As String = ""

        ' Digits of area code, exchange and line: "1234567890123" splits into "123", "456", "7890123".
        Public Shared iTelephonePart1 As Integer = 3
        Public Shared iTelephonePart2 As Integer = 3
        Public Shared iTelephonePart3 As Integer = 4

        Public Shared sCA As String = "Call Accounting"                 ' 1  CA
        Public Shared sICA As String = "Image Call Accounting"          ' 2  ICA
        Public Shared sCC As String = "Credit Card"                     ' 3  CC
        Public Shared sPBX As String = "PBX"                            ' 4  PBX
        Public Shared sVM As String = "Voice Mail"                      ' 5  VM
        Public Shared sIRM As String = "In Room Movies"                 ' 6  IRM
        Public Shared sIC As String = "Internet Charges"                ' 7  IC
        Public Shared sR As String = "Restaurant"                       ' 8  R
        Public Shared sEL As String = "Electronic Locks"                ' 9  EL
        Public Shared sEM As String = "Energy Management"               ' 10 EM
        Public Shared sCR1 As String = "BW WebLink"                     ' 11 CR1
        Public Shared sCR2 As String = "BW TwoWay"                      ' 14 CR2
        Public Shared sCRE As String = "Expedia"                        ' 15 CRE
        Public Shared sCRY As String = "SynXis"                         ' 16 CRY
        Public Shared sCRW As String = "BW WebLink II"                  ' 17 CRW
        Public Shared sCRT As String = "Travel Click"                   ' 18 CRT
        Public Shared sMB As String = "Mini Bar"                        ' 19 MB
        Public Shared sCRG As String = "GenaRes"                        ' 20 CRG
        Public Shared sCRI As String = "InnLink"                        ' 21 CRI
        Public Shared sCRS As String = "SiteMinder"                     ' 22 CRS
        Public Shared sCRZ As String = "EZ Yield"                       ' 23 CRZ
        Public Shared sCRP As String = "Pegasus"                        ' 24 CRP
        Public Shared sCRM As String = "MakeRes"                        ' 25 CRM
        Public Shared sCRN As String = "ReservIT"                       ' 26 CRN
        Public Shared sCRV As String = "BelroVan"                       ' 27 CRV
        Public Shared sCRF As String = "WindSurfer"                     ' 28 CRF
        Public Shared sSMS As String = "SMS"                            ' 95
        Public Shared sBNC As String = "BNC"                            ' 96
        Public Shared sDA As String = "Digital Alchemy"                 ' 97 DA
        Public Shared sCD As String = "Cendyn"                          ' 98 CD
        Public Shared sRM As String = "Revenue Management"              ' 99 RM
    End Class

End Module
