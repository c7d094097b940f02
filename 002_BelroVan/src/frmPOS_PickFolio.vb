' Shows a modal dialog where the user picks one bill-to folio from a list the caller supplies, and
' returns that folio's ID. The constructor stores the list. The Load handler binds it to the combo
' box with nothing selected. A committed selection copies the folio ID into FolioID and enables
' OK. OK closes with DialogResult.OK only when FolioID is positive, and Cancel closes with
' DialogResult.Cancel, so callers read FolioID after an OK result.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Shared.Contracts.Models.POS

Public Class frmPOS_PickFolio

    Private _FolioID As Integer
    ''' <summary>
    ''' Bound in Load, where the combo box shows each item's FolioDescription and yields its FolioID
    ''' as the selected value.
    ''' </summary>
    Private _billToFolios As List(Of POS_BillToFolio)

    Public Sub New(ByVal billToFolios As List(Of POS_BillToFolio))
        InitializeComponent()
        _billToFolios = billToFolios
    End Sub

#Region " ___ Properties ___ "

    Public Property FolioID() As Integer
        Get
            Return _FolioID
        End Get
        Set(ByVal Value As Integer)
            _FolioID = Value
        End Set
    End Property

#End Region

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hover swaps the button image between two keys that are looked up through the translation
    ''' service; leaving restores the other key.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        If Me.FolioID > 0 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox")
    End Sub

    ''' <summary>
    ''' Binding a data source selects its first item, so SelectedIndex is reset to -1 afterwards to
    ''' force an explicit choice, and OK starts disabled.
    ''' </summary>
    Private Sub frmPOS_PickFolio_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        cboFolios.DataSource = _billToFolios

        cboFolios.DisplayMember = "FolioDescription"
        cboFolios.ValueMember = "FolioID"

        cboFolios.SelectedIndex = -1
        cboFolios.Enabled = True
        cboFolios.Focus()

        pbOK.Enabled = False
    End Sub

    ''' <summary>
    ''' Runs only on user commits, not on the programmatic reset in Load, so FolioID stays 0 until
    ''' the user picks. A selected value of 0 or less clears FolioID and disables OK again.
    ''' </summary>
    Private Sub cboFolios_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboFolios.SelectionChangeCommitted
        If cboFolios.SelectedValue > 0 Then
            FolioID = cboFolios.SelectedValue
            pbOK.Enabled = True
        Else
            FolioID = 0
            pbOK.Enabled = False
        End If
    End Sub

End Class
