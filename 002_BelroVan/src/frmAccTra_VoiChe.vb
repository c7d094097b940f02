''' <summary>
''' Voids a range of check numbers and records the void. The Void click requires a numeric start
''' within Integer range, and defaults the end to 99999 when it is blank or invalid. It then asks
''' for confirmation, calls TAVoidChecks, logs a VOID_CHECK action with the clerk and the accounting
''' date, and asks the MDI parent to switch to its travel-agent tab. Cancel takes the same return
''' path without voiding. Both buttons require the form to be an MDI child of frmAccounting.
''' </summary>
Public Class frmAccTra_VoiChe
    Public m_sMsg_Starting_Check_Number_is_invalid As String = "Starting Check Number is invalid."
    Public m_sMsg_Would_you_like_to_void_checks As String = "Would you like to void checks"
    ''' <summary>
    ''' These values are passed as the action code to TALogAction, and only VOID_CHECK is used in
    ''' this form.
    ''' </summary>
    Public Enum eTAAction
        PRINT_CHECKS = 1
        POST_CHARGES = 2
        PRINT_STATEMENT = 3
        PRINT_INVOICE = 4
        MEMBER_BILLING = 5
        VOID_CHECK = 6
    End Enum


    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub btnCancel_MouseEnter(sender As Object, e As EventArgs) Handles btnCancel.MouseEnter
        btnCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub btnCancel_MouseLeave(sender As Object, e As EventArgs) Handles btnCancel.MouseLeave
        btnCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub btnVoid_MouseEnter(sender As Object, e As EventArgs) Handles btnVoid.MouseEnter
        btnVoid.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbVoid")
    End Sub

    Private Sub btnVoid_MouseLeave(sender As Object, e As EventArgs) Handles btnVoid.MouseLeave
        btnVoid.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbVoid_g")
    End Sub

    Private Sub btnVoid_Click(sender As Object, e As EventArgs) Handles btnVoid.Click
        Dim dt As New DataTable
        Dim iStartCheck As Integer
        Dim iEndCheck As Integer

        '----- validate the void range (text beyond the Integer range is invalid too)
        If IsNumeric(txtStart.Text) = True AndAlso Math.Round(CDbl(txtStart.Text)) >= Integer.MinValue AndAlso Math.Round(CDbl(txtStart.Text)) <= Integer.MaxValue Then iStartCheck = txtStart.Text _
                                           Else MsgBox(m_sMsg_Starting_Check_Number_is_invalid) : Return

        ' A blank, non-numeric or out-of-range end number becomes 99999. For example, start 1200
        ' with a blank end voids checks 1200 to 99999.
        If IsNumeric(txtEnd.Text) = True AndAlso Math.Round(CDbl(txtEnd.Text)) >= Integer.MinValue AndAlso Math.Round(CDbl(txtEnd.Text)) <= Integer.MaxValue Then iEndCheck = txtEnd.Text _
                                         Else iEndCheck = 99999

        ' The prompt shows the resolved range, for example "1200 - 99999" when the end is blank,
        ' so the default is visible before anything changes. Answering No voids nothing and logs
        ' nothing. The log call comes after the void, so a void that throws leaves no log entry.
        If MsgBox(m_sMsg_Would_you_like_to_void_checks & " " & vbCrLf & vbCrLf & _
                  iStartCheck & " - " & iEndCheck, MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            '----- void the checks
            Business.TravelAgent.TAVoidChecks(iStartCheck, iEndCheck)

            '----- just log it
            Business.TravelAgent.TALogAction(eTAAction.VOID_CHECK, iStartCheck, iEndCheck, Business.Globals.VM_EmpLogIn.EmployeeID, Business.Utility.AccountingTimeStamp.ToShortDateString)

            ' DirectCast throws if the MDI parent is a different form type. If the form has no MDI
            ' parent, the call fails on a null reference.
            DirectCast(Me.MdiParent, frmAccounting).tabTraAge_Click(Nothing, Nothing)

        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Returns to the parent's tab without voiding or logging anything.
        DirectCast(Me.MdiParent, frmAccounting).tabTraAge_Click(Nothing, Nothing)
    End Sub

    Private Sub frmAccTra_VoiChe_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Business.Globals.Translate.TranslateForm(Me)
    End Sub
End Class
