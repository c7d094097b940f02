' Reads the split-payment account code ID from the first row of the Spesometro table, falling back
' to 0 when the query yields nothing.
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services.Common

Namespace Management.Spesometro

    ''' <summary>The Spesometro settings (table Spesometro, one row).</summary>
    Public Class SpesometroRepository
        Implements ISpesometroRepository

        Public Function GetSplitPaymentAcctCodeID() As Integer Implements ISpesometroRepository.GetSplitPaymentAcctCodeID
            Return CInt(If(DataAccess.Current.Scalar("SELECT TOP 1 SP_AcctCodeID FROM Spesometro"), 0))
        End Function
    End Class

End Namespace
