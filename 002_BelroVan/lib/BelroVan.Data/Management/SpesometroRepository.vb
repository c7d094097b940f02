Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services.Common

Namespace Management.Spesometro

    ''' <summary>The Spesometro settings (table SpesometroConfig, one row).</summary>
    Public Class SpesometroRepository
        Implements ISpesometroRepository

        Public Function GetSplitPaymentAcctCodeID() As Integer Implements ISpesometroRepository.GetSplitPaymentAcctCodeID
            Return CInt(If(DataAccess.Current.Scalar("SELECT SplitPaymentAcctCodeID FROM SpesometroConfig LIMIT 1"), 0))
        End Function
    End Class

End Namespace
