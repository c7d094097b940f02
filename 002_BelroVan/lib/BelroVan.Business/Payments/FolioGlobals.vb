Partial Public Module Globals

    ''' <summary>The state of a folio (ReservationSubFolio.ResStatusID): the reservation statuses.</summary>
    Public Enum SubFolioStatus
        CheckIn = 1
        CheckOut = 2
        Guaranteed = 3
        Hold = 4
        Cancel = 5
    End Enum

    ''' <summary>The kind of an accounting code (AccountingCode.AcctTypeID): 1 a charge, 2 a payment.</summary>
    Public Enum AcctType
        Expense = 1
        Health = 2
    End Enum

    ''' <summary>The folio kinds of the cashiering detail (the FolioType numbers).</summary>
    Public NotInheritable Class mdlConstants

        Private Sub New()
        End Sub

        Public Enum FolioType
            ResFolio = BelroVan.Business.FolioType.Reservation
            Grp = BelroVan.Business.FolioType.Group
            House = BelroVan.Business.FolioType.HouseAcct
        End Enum

    End Class

End Module
