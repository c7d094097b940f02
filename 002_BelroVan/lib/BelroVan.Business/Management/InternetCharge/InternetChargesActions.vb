Imports System.Data.SqlClient

Namespace Managements.InternetCharge

    ''' <summary>One internet charges provider (a row of DeviceInterface_IC).</summary>
    Public Class DeviceInternetCharges
        Public Property INTID As Integer
        Public Property DEVID As Integer
        Public Property AccountType As String
        Public Property IpAddress As String
        Public Property IpPort As String
        Public Property IsUsed As Boolean
        Public Property AllowCash As Boolean
        Public Property Username As String
        Public Property Password As String
    End Class

    ''' <summary>What the internet charges setup screen lists: the providers and the guest charge posting codes.</summary>
    Public Class InternetChargesSetupConfiguration
        Public Property InternetChargesList As New List(Of DeviceInternetCharges)
        Public Property GuestChargesPostingCodes As New List(Of ComboArray)
    End Class

    ''' <summary>The settings of one provider with the posting code of the internet charges (GuestCharges, an AcctCodeID).</summary>
    Public Class InternetChargesModel
        Public Property GuestCharges As Integer
        Public Property DeviceInternetCharges As DeviceInternetCharges
    End Class

    ''' <summary>
    ''' The internet charges interface setup (INTID 7 of DeviceInterfacePostingCodes): the providers
    ''' of DeviceInterface_IC and the code the charges post to. Resolved from the container by the
    ''' setup screen.
    ''' </summary>
    Public Class InternetChargesActions
        ''' <summary>The interface number of internet charges in DeviceInterfacePostingCodes.</summary>
        Private Const InternetChargesINTID As Integer = 7

        Private Shared Function P(ByVal sName As String, ByVal oValue As Object) As SqlParameter
            Return Management.Param(sName, oValue)
        End Function

        Private Shared Function ToProvider(ByVal dr As DataRow) As DeviceInternetCharges
            Return New DeviceInternetCharges With {
                .INTID = CInt(dr("INTID")), .DEVID = If(IsDBNull(dr("DEVID")), 0, CInt(dr("DEVID"))), .AccountType = Convert.ToString(dr("acnt_type")),
                .IpAddress = Convert.ToString(dr("ip_address")), .IpPort = Convert.ToString(dr("ip_port")), .IsUsed = Not IsDBNull(dr("Is_Used")) AndAlso CBool(dr("Is_Used")),
                .AllowCash = Not IsDBNull(dr("allowcash")) AndAlso CBool(dr("allowcash")), .Username = Convert.ToString(dr("username")), .Password = Convert.ToString(dr("password"))}
        End Function

        ''' <summary>The providers, and the active revenue codes of the guest ledger the charges can post to.</summary>
        Public Function GetSetupInformation() As InternetChargesSetupConfiguration
            Dim oConfig As New InternetChargesSetupConfiguration
            For Each dr As DataRow In Management.ReadDT("SELECT * FROM [DeviceInterface_IC] ORDER BY INTID", "DeviceInterface_IC").Rows
                oConfig.InternetChargesList.Add(ToProvider(dr))
            Next
            For Each dr As DataRow In Management.ReadDT("SELECT AcctCodeID, AcctCode, Description FROM [AccountingCode] WHERE GuestLedger = 1 AND AcctTypeID = 1 AND Active = 1 ORDER BY AcctCode", "AccountingCode").Rows
                oConfig.GuestChargesPostingCodes.Add(New ComboArray(Convert.ToString(dr("AcctCode")) & " - " & Convert.ToString(dr("Description")), CInt(dr("AcctCodeID"))))
            Next
            Return oConfig
        End Function

        ''' <summary>
        ''' The provider with INTID id (0: the provider in use, else the first one), with the posting
        ''' code of the charges. With no provider at all the model holds an empty provider.
        ''' </summary>
        Public Function GetInternetChargesProviderModel(ByVal id As Integer) As InternetChargesModel
            Dim dt As DataTable
            If id = 0 Then
                dt = Management.ReadDT("SELECT * FROM [DeviceInterface_IC] ORDER BY Is_Used DESC, INTID", "DeviceInterface_IC")
            Else
                dt = Management.ReadDT("SELECT * FROM [DeviceInterface_IC] WHERE INTID = @ID", "DeviceInterface_IC", P("@ID", id))
            End If
            Dim oModel As New InternetChargesModel With {.DeviceInternetCharges = If(dt.Rows.Count > 0, ToProvider(dt.Rows(0)), New DeviceInternetCharges)}
            Dim dtCodes As DataTable = Management.ReadDT("SELECT guest_charges FROM [DeviceInterfacePostingCodes] WHERE INTID = @ID", "DeviceInterfacePostingCodes", P("@ID", InternetChargesINTID))
            If dtCodes.Rows.Count > 0 AndAlso Not IsDBNull(dtCodes.Rows(0)(0)) Then oModel.GuestCharges = CInt(dtCodes.Rows(0)(0))
            Return oModel
        End Function

        ''' <summary>Stores the provider's cash, user and password settings and the posting code of the charges.</summary>
        Public Sub Save(ByVal oModel As InternetChargesModel)
            Dim o As DeviceInternetCharges = oModel.DeviceInternetCharges
            If o IsNot Nothing AndAlso o.INTID > 0 Then
                Management.Exec("UPDATE [DeviceInterface_IC] SET allowcash = @Cash, username = @User, password = @Pwd WHERE INTID = @ID",
                                P("@Cash", o.AllowCash), P("@User", If(o.Username, "")), P("@Pwd", If(o.Password, "")), P("@ID", o.INTID))
            End If
            Dim oCode As Object = If(oModel.GuestCharges > 0, CObj(oModel.GuestCharges), DBNull.Value)
            If Management.Exec("UPDATE [DeviceInterfacePostingCodes] SET guest_charges = @Code WHERE INTID = @ID", P("@Code", oCode), P("@ID", InternetChargesINTID)) = 0 Then
                Management.Exec("INSERT INTO [DeviceInterfacePostingCodes] (INTID, guest_charges) VALUES (@ID, @Code)", P("@ID", InternetChargesINTID), P("@Code", oCode))
            End If
        End Sub
    End Class

End Namespace
