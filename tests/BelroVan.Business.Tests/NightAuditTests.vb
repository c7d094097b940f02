Imports System.IO
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>The night audit's progress and date rollover, and the choice of a confirmation letter, each on a new database file.</summary>
<Collection("Database")>
Public Class NightAuditTests
    Implements IDisposable

    Private ReadOnly mFolder As String

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvna" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        SQLServer.Init(0, "")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

    ''' <summary>
    ''' As the audit screens run it: no audit yet, the checks move the status on, the one-button
    ''' audit rolls the accounting date one day and its final mark is the last completed audit.
    ''' </summary>
    <Fact>
    Public Sub AuditRecordsProgressAndRollsTheAccountingDateOneDay()
        Dim dAudit, dLast As Date
        Dim eStatus As NightAudit.AuditStatus
        NightAudit.GetAuditStatus(dAudit, eStatus, dLast)
        Dim dBusinessDay As Date = NightAudit.GetAuditDate()
        Assert.Equal(dBusinessDay, dAudit)
        Assert.Equal(NightAudit.AuditStatus.Is_None, eStatus)
        Assert.Equal(VM_Date.gdatDefaultDate, dLast)
        Assert.True(NightAudit.IsValidAuditDate(dBusinessDay))
        Assert.False(NightAudit.IsValidAuditDate(dBusinessDay.AddYears(-5)))

        NightAudit.SetAuditStatus(dAudit, NightAudit.AuditStatus.Is_OtherUsers_Checked)
        NightAudit.RolloverAuditDate()
        NightAudit.SetAuditStatus(dAudit, NightAudit.AuditStatus.Complete_Complete)

        Assert.Equal(dBusinessDay.AddDays(1), NightAudit.GetAuditDate())
        Assert.Equal(dBusinessDay, Utility.GetAuditDate())
        NightAudit.GetAuditStatus(dAudit, eStatus, dLast)
        Assert.Equal(dBusinessDay, dAudit)
        Assert.Equal(NightAudit.AuditStatus.Is_Complete, eStatus)
        Assert.True(dLast > VM_Date.gdatDefaultDate)
    End Sub

    ''' <summary>Cancelled gets the cancellation letter, a deposit the deposit letter, guaranteed and hold their own; a missing letter is 0.</summary>
    <Fact>
    Public Sub ConfirmationLetterFollowsStatusAndDeposit()
        For Each sForm As String In New String() {"GTD", "Non-GTD", "CXL", "ADV"}
            SQLServer.ExecSQL("INSERT INTO FormText (Form, LanguageID, Text) VALUES ('" & sForm & "', 1, 'Letter " & sForm & "')")
        Next
        Dim letter = Function(iStatus As Integer, dDeposit As Decimal) CStr(Reports.FormText("WHERE FormTextID = " & Reports.GetConfLetterID(iStatus, 1, dDeposit)).Rows(0)("Form"))
        Assert.Equal("CXL", letter(5, 100D))
        Assert.Equal("ADV", letter(3, 100D))
        Assert.Equal("GTD", letter(3, 0D))
        Assert.Equal("Non-GTD", letter(4, 0D))
        Assert.Equal(0, Reports.GetConfLetterID(3, 2, 0D))
    End Sub

End Class
