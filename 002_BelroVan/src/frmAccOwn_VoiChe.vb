Imports BelroVan.Business

Public Class frmAccOwn_VoiChe

    Enum eOwnAction
        PRINT_CHECKS = 1
        POST_CHARGES = 2
        PRINT_STATEMENT = 3
        PRINT_INVOICE = 4
        MEMBER_BILLING = 5
        VOID_CHECK = 6
    End Enum

    Public m_sMsg_Starting_Check_Number_is_invalid As String = "Starting Check Number is invalid." '[##]
    Public m_sMsg_Would_you_like_to_void_checks As String = "Would you like to void checks" '[##]

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Globals.Translate.TranslateForm(Me)
    End Sub

    Private Sub SubOwn_btnClose_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub btnCancel_MouseEnter(sender As Object, e As EventArgs) Handles btnCancel.MouseEnter
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub btnCancel_MouseLeave(sender As Object, e As EventArgs) Handles btnCancel.MouseLeave
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub btnVoid_MouseEnter(sender As Object, e As EventArgs) Handles btnVoid.MouseEnter
        btnVoid.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbVoid")
    End Sub

    Private Sub btnVoid_MouseLeave(sender As Object, e As EventArgs) Handles btnVoid.MouseLeave
        btnVoid.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbVoid_g")
    End Sub

    Private Sub btnVoid_Click(sender As Object, e As EventArgs) Handles btnVoid.Click
        Dim dt_Start As New DataTable
        Dim OwnChkFr, OwnChkTo As Integer

        ' The start number is required. IsNumeric accepts decimals, and CInt rounds them (12.7
        ' becomes 13), while text beyond the Integer range is rejected as invalid.
        If IsNumeric(txtStart.Text) AndAlso Math.Round(CDbl(txtStart.Text)) >= Integer.MinValue AndAlso Math.Round(CDbl(txtStart.Text)) <= Integer.MaxValue Then
            OwnChkFr = CInt(txtStart.Text)
        Else
            MsgBox(m_sMsg_Starting_Check_Number_is_invalid)
            Return
        End If

        ' A blank, non-numeric or out-of-range ending number gives no error; it leaves the range
        ' open upward.
        If IsNumeric(txtEnd.Text) AndAlso Math.Round(CDbl(txtEnd.Text)) >= Integer.MinValue AndAlso Math.Round(CDbl(txtEnd.Text)) <= Integer.MaxValue Then
            OwnChkTo = CInt(txtEnd.Text)
        Else
            OwnChkTo = 99999        'default value that is high enough to include all further checks
        End If

        If MsgBox(m_sMsg_Would_you_like_to_void_checks & vbCrLf & vbCrLf & OwnChkFr & " - " & OwnChkTo, vbYesNo Or vbInformation) = MsgBoxResult.Yes Then
            OwnerVoidChecks(OwnChkFr, OwnChkTo)
            ' The log is written only after the void and only on Yes. The time is dropped so that
            ' only the accounting date is logged.
            OwnerLogAction(eOwnAction.VOID_CHECK, OwnChkFr, OwnChkTo, VM_EmpLogIn.EmployeeID, CDate(Utility.AccountingTimeStamp().ToShortDateString()))
            ' This cast only works while the form is an MDI child of frmAccounting.
            CType(Me.MdiParent, frmAccounting).tabOwner_Click(Nothing, Nothing)
        End If
    End Sub
End Class
