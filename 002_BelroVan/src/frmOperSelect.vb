' Presents the operators returned for the current accounting date in a checked list and closes
' with OK or Cancel. Load builds the list, binds it only when it has items, then translates the
' form; the hover handlers swap the button images between blue and grey variants.
Imports BelroVan.Business.Globals

Public Class frmOperSelect
    ''' <summary>
    ''' Item list from BuildComboArray, kept as the list's data source; its items must expose ID and
    ''' Description properties for the binding below.
    ''' </summary>
    Private _operators As ArrayList

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Event Handles "

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox")
    End Sub

    Private Sub frmOperSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The date of the accounting timestamp, converted by VM_Date.ToSql, is placed in quotes as
        ' the function's argument.
        Dim _sCmd As String = "dbo.udf_VM_OpersWithTrans('" & VM_Date.ToSql(Business.Utility.AccountingTimeStamp.Date) & "')"

        _operators = Business.Utility.BuildComboArray(_sCmd, "ComboDescription", "EmployeeID", "", "", "", "", True)

        ' An empty result leaves the list unbound, so no operators show.
        If _operators.Count > 0 Then
            chkOperators.DataSource = _operators
            chkOperators.ValueMember = "ID"
            chkOperators.DisplayMember = "Description"
        End If
        Translate.TranslateForm(Me)
    End Sub

#Region " Button Click Events "

	Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#End Region

End Class
