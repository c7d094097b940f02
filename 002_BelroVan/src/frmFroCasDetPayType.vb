' A payment-type picker dialog. The caller must set PaymentTypes before showing the form. Load
' turns each row into a code-and-description combo entry, and AcctCodeID afterwards returns the
' chosen entry's id. OK closes the form only when an entry is selected; otherwise it shows the
' must-select message. If the form is closed another way with nothing chosen, AcctCodeID reads 0.
Imports BelroVan.Business
Imports BelroVan.Business.Globals

Public Class frmFroCasDetPayType
    Public m_sMsg_Must_select_PayType As String = "Must select Payment Type!"

    Public Sub New()
        InitializeComponent()
    End Sub

    Public ReadOnly Property AcctCodeID As Integer
        Get
            If (cboAcctCode.SelectedIndex >= 0) Then
                ' Yields the ID member of the chosen ComboArray, because Load binds ValueMember to
                ' "ID".
                Return cboAcctCode.SelectedValue

            Else
                Return (0)
            End If
        End Get
    End Property
    Public Property PaymentTypes As DataTable

    Private marrAcctCodes As ArrayList

    Private Sub cmdOK_Click(ByVal sender As System.Object, _
                 ByVal e As System.EventArgs) _
                Handles cmdOK.Click

        If Me.cboAcctCode.SelectedIndex >= 0 Then

            Me.Close()
        Else
            MsgBox(m_sMsg_Must_select_PayType)
        End If

    End Sub

    Private Sub cmdOK_MouseEnter(ByVal sender As System.Object, _
                 ByVal e As System.EventArgs) _
                Handles cmdOK.MouseEnter
        cmdOK.Image = Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub
    Private Sub cmdOK_MouseLeave(ByVal sender As System.Object, _
             ByVal e As System.EventArgs) _
            Handles cmdOK.MouseLeave
        cmdOK.Image = Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub

    Private Sub frmFroCasDetPayType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        '-------------------------------------------------
        'Initializes Accounts for selection.
        'Populates Account Type Combo window

        Me.cboAcctCode.DataSource = Nothing
        Me.cboAcctCode.Items.Clear()

        Me.marrAcctCodes = New ArrayList

        ' PaymentTypes is read here, so a form shown without it set fails on load.
        For Each drAcctCodes As DataRow In Me.PaymentTypes.Rows
            ' Inserting at index 0 reverses the table order, so the last row is listed first. The
            ' code is padded to six characters, so code "AB" with description "Cash" shows as "AB
            ' -Cash".
            Me.marrAcctCodes.Insert(0, New ComboArray(drAcctCodes("AcctCode").ToString.PadRight(6) & "-" + drAcctCodes("AcctDescription"), CInt(drAcctCodes("AcctCodeID"))))
        Next
        Me.cboAcctCode.DataSource = Me.marrAcctCodes
        Me.cboAcctCode.ValueMember = "ID"
        Me.cboAcctCode.DisplayMember = "Description"
    End Sub
End Class
