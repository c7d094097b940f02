Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services.Common

''' <summary>
''' The VAT exemptions of tax-exempt reservations (Reservation.TaxStatus not 0): each tax code
''' (AccountingCode with AcctRevTypeID 1) has a deduction code (VatDeductionCode) whose postings
''' take the tax back off a folio. A folio of an exempt reservation whose taxes are not all
''' taken off has unapplied exemptions.
''' </summary>
Public Class VatExemptionValidationService

    ''' <summary>Whether the reservation sub-folio has taxes that its exemption has not taken off yet.</summary>
    Public Function ValidateSubFolio(ByVal iResSubFolioID As Integer) As VatValidationResults
        Return New VatValidationResults With {.HasUnappliedExemptions = VatExemption.Outstanding(iResSubFolioID).Rows.Count > 0}
    End Function

    ''' <summary>
    ''' Gives every debit tax code a deduction code (a credit code of the same kind, code
    ''' &lt;code&gt;D) and keeps the deduction codes active as their tax codes are.
    ''' </summary>
    Public Sub UpdateDeductionCodes()
        Dim dtTaxes As DataTable = DataAccess.Current.Query(
            "SELECT a.* FROM AccountingCode a WHERE a.AcctRevTypeID = 1 AND a.IsDebit = 1 AND a.AcctCodeID NOT IN (SELECT DeductionAcctCodeID FROM VatDeductionCode) " &
            "AND a.AcctCodeID NOT IN (SELECT TaxAcctCodeID FROM VatDeductionCode)")
        For Each dr As DataRow In dtTaxes.Rows
            Dim iDeduction As Integer = DataAccess.Current.Insert(
                "INSERT INTO AccountingCode (AcctCode, Description, AcctTypeID, AcctRevTypeID, AcctPostingTypeID, IsDebit, GuestLedger, Active) VALUES (@p0, @p1, @p2, 1, @p3, 0, 1, @p4)",
                CStr(dr("AcctCode")) & "D", Left("Deduct " & DataAccess.Field(Of String)(dr, "Description"), 50), dr("AcctTypeID"), dr("AcctPostingTypeID"), dr("Active"))
            DataAccess.Current.Execute("INSERT INTO VatDeductionCode (TaxAcctCodeID, DeductionAcctCodeID) VALUES (@p0, @p1)", dr("AcctCodeID"), iDeduction)
        Next
        DataAccess.Current.Execute("UPDATE AccountingCode SET Active = (SELECT t.Active FROM VatDeductionCode v INNER JOIN AccountingCode t ON t.AcctCodeID = v.TaxAcctCodeID " &
                                   "WHERE v.DeductionAcctCodeID = AccountingCode.AcctCodeID) WHERE AcctCodeID IN (SELECT DeductionAcctCodeID FROM VatDeductionCode)")
    End Sub
End Class

''' <summary>Posts the deductions of a tax-exempt reservation's folio: each tax not yet taken off, as a negative posting of its deduction code.</summary>
Public Class VatPostExemptions

    Public Sub Post(ByVal iResSubFolioID As Integer)
        For Each dr As DataRow In VatExemption.Outstanding(iResSubFolioID).Rows
            DataAccess.Current.Execute(
                "INSERT INTO CashieringTransLog (AcctCodeID, Description, PostingAmount, PostedDate, PostedByID, ResSubFolioID) " &
                "SELECT AcctCodeID, Description, @p0, @p1, @p2, @p3 FROM AccountingCode WHERE AcctCodeID = @p4",
                -CDec(dr("Outstanding")), Utility.GetAuditDate().Date, Globals.VM_EmpLogIn.EmployeeID, iResSubFolioID, dr("DeductionAcctCodeID"))
        Next
    End Sub
End Class

Friend Module VatExemption

    ''' <summary>
    ''' The tax codes of the sub-folio, when its reservation is tax-exempt, whose postings (not
    ''' void) exceed the deductions already posted: TaxAcctCodeID, DeductionAcctCodeID, Outstanding.
    ''' </summary>
    Public Function Outstanding(ByVal iResSubFolioID As Integer) As DataTable
        Return DataAccess.Current.Query(
            "SELECT v.TaxAcctCodeID, v.DeductionAcctCodeID, SUM(t.PostingAmount) AS Outstanding FROM CashieringTransLog t " &
            "INNER JOIN VatDeductionCode v ON t.AcctCodeID IN (v.TaxAcctCodeID, v.DeductionAcctCodeID) " &
            "WHERE t.ResSubFolioID = @p0 AND t.Void = 0 AND EXISTS (SELECT 1 FROM ReservationSubFolio s INNER JOIN Reservation r ON r.ResID = s.ResID " &
            "WHERE s.ResSubFolioID = @p0 AND ISNULL(r.TaxStatus, 0) <> 0) GROUP BY v.TaxAcctCodeID, v.DeductionAcctCodeID HAVING SUM(t.PostingAmount) > 0", iResSubFolioID)
    End Function
End Module
