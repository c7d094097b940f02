Partial Public Module Globals

    ''' <summary>
    ''' The licensed interfaces and features. sbParseLicKey reads the product key, serial number
    ''' and property name that the settings hold (SystemParam.ProductKey, SystemParam.SerialNum,
    ''' PropertyInfo.PropertyName) and switches on only what a verified key grants. A key that
    ''' does not verify, or no key, leaves every licensed feature off.
    ''' </summary>
    Public Class LicenseKey
        Public Shared SN As Integer
        Public Shared VM_Lite As Boolean
        Public Shared TokenizeOnly As Boolean
        ''' <summary>The card processor interface; TokenizeOnly narrows it to tokenizing the cards.</summary>
        Public Shared CC As Boolean

        Public Shared CallAcc As Boolean
        Public Shared ImageCallAcc As Boolean
        Public Shared PBX As Boolean
        Public Shared VoiceMail As Boolean
        Public Shared InRoomMovies As Boolean
        Public Shared InetCharges As Boolean
        Public Shared Restaurant As Boolean
        Public Shared ElectricLocks As Boolean
        Public Shared EnergyManagement As Boolean
        Public Shared MiniBar As Boolean
        Public Shared DigitalAlchemy As Boolean
        Public Shared Cendyn As Boolean

        Public Shared CRWebLink As Boolean
        Public Shared CRWebLinkII As Boolean
        Public Shared CRBestWestern1 As Boolean
        Public Shared CRBestWestern2 As Boolean
        Public Shared CRZalriTro2 As Boolean
        Public Shared CRExpedia As Boolean
        Public Shared CRSynXis As Boolean
        Public Shared CRTravelClick As Boolean
        Public Shared CRGenaRes As Boolean
        Public Shared CRInnLink As Boolean
        Public Shared CRSiteMinder As Boolean
        Public Shared CRSiteMinder2 As Boolean
        Public Shared CRWindSurfer As Boolean
        Public Shared CREZ_Yield As Boolean
        Public Shared CRPegasus As Boolean
        Public Shared CRMakeRes As Boolean
        Public Shared CRReservIT As Boolean
        Public Shared CRBelroVan As Boolean

        ''' <summary>
        ''' Reads the licence the settings hold and sets every flag from it. All flags are cleared
        ''' first, so a key that was removed or no longer verifies switches its features off.
        ''' </summary>
        Public Shared Sub sbParseLicKey()
            ClearFlags()
            Dim sKey As String = ""
            Dim sProperty As String = ""
            SN = 0
            Dim dtSys As DataTable = SQLServer.ExecSQLReturnDT("SELECT [ProductKey], [SerialNum] FROM SystemParam", "SystemParam")
            If dtSys.Rows.Count > 0 Then
                sKey = UCase(Trim(dtSys.Rows(0)("ProductKey") & ""))
                If IsNumeric(Trim(dtSys.Rows(0)("SerialNum") & "")) Then SN = CInt(Trim(dtSys.Rows(0)("SerialNum") & ""))
            End If
            Dim dtProp As DataTable = SQLServer.ExecSQLReturnDT("SELECT [PropertyName] FROM PropertyInfo", "PropertyInfo")
            If dtProp.Rows.Count > 0 Then sProperty = UCase(Trim(dtProp.Rows(0)("PropertyName") & ""))
            If sKey = "" OrElse SN = 0 Then Exit Sub
            ' Only a verified key switches on the features it grants; none verifies (see
            ' VerifyKey), so all stay off.
            If Not VerifyKey(sKey, sProperty, SN, False) Then Exit Sub
        End Sub

        ''' <summary>
        ''' True when the product key was issued for this property name and serial number.
        ''' The issuer's key scheme is not part of this program's code, so no key verifies here:
        ''' the answer is False and nothing is switched on.
        ''' </summary>
        Public Shared Function VerifyKey(ByVal sKey As String, ByVal sPropertyName As String, ByVal iSerialNum As Integer, ByVal bCheckOnly As Boolean) As Boolean
            Return False
        End Function

        ''' <summary>True when any central reservation (CR) interface is licensed.</summary>
        Public Shared Function IsAnyCRActive() As Boolean
            Return CRWebLink OrElse CRWebLinkII OrElse CRBestWestern1 OrElse CRBestWestern2 OrElse CRZalriTro2 OrElse
                CRExpedia OrElse CRSynXis OrElse CRTravelClick OrElse CRGenaRes OrElse CRInnLink OrElse CRSiteMinder OrElse
                CRSiteMinder2 OrElse CRWindSurfer OrElse CREZ_Yield OrElse CRPegasus OrElse CRMakeRes OrElse CRReservIT OrElse CRBelroVan
        End Function

        ''' <summary>True when the PBX interface is licensed.</summary>
        Public Shared Function IsPBXConfigured() As Boolean
            Return PBX
        End Function

        Private Shared Sub ClearFlags()
            VM_Lite = False : TokenizeOnly = False : CC = False
            CallAcc = False : ImageCallAcc = False : PBX = False : VoiceMail = False : InRoomMovies = False
            InetCharges = False : Restaurant = False : ElectricLocks = False : EnergyManagement = False
            MiniBar = False : DigitalAlchemy = False : Cendyn = False
            CRWebLink = False : CRWebLinkII = False : CRBestWestern1 = False : CRBestWestern2 = False
            CRZalriTro2 = False : CRExpedia = False : CRSynXis = False : CRTravelClick = False : CRGenaRes = False
            CRInnLink = False : CRSiteMinder = False : CRSiteMinder2 = False : CRWindSurfer = False
            CREZ_Yield = False : CRPegasus = False : CRMakeRes = False : CRReservIT = False : CRBelroVan = False
        End Sub
    End Class

End Module
