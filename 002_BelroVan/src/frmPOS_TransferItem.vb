' Dialog for choosing another ticket to transfer an item to. On load it asks the POS service for
' candidate tickets for the current ticket and revenue center, binds them to the combo box with
' nothing selected, and disables OK. Committing a selection stores that ticket's ID and enables OK
' only for a positive ID. OK closes with an OK result only when an ID is stored, and Cancel closes
' with a Cancel result, so the caller should read TransferToTicketID only after an OK result.
Option Compare Text

Imports BelroVan.Controls
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Contracts.Models

Public Class frmPOS_TransferItem

    Private _TransferToTicketID As Integer
    Private _TicketID As Integer
    Private _RevenueCenterID As Integer
    Private _oPOS As IPOSService

    Public Sub New(ByVal ticketID As Integer, revenueCenterID As Integer, ByRef oPOS As IPOSService)
        InitializeComponent()
        _TicketID = ticketID
        _RevenueCenterID = revenueCenterID
        _oPOS = oPOS
    End Sub

    ''' <summary>
    ''' Holds the chosen target ticket; 0 means none chosen.
    ''' </summary>
    Public Property TransferToTicketID As Integer
        Get
            Return _TransferToTicketID
        End Get
        Set(ByVal value As Integer)
            _TransferToTicketID = value
        End Set
    End Property

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' Repeats the enable rule, so a zero ID never yields an OK result.
        If TransferToTicketID > 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox")
    End Sub

    Private Sub frmPOS_TransferItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dt = _oPOS.GetTransferToTickets(_TicketID, _RevenueCenterID)

        cboTickets.DataSource = dt
        ' These column names must exist in the returned data, or the binding fails.
        cboTickets.ValueMember = "TicketID"
        cboTickets.DisplayMember = "TransferToDescription"
        ' Clears the default first-row selection, so the user must commit a choice before OK
        ' enables.
        cboTickets.SelectedIndex = -1

        pbOK.Enabled = False

    End Sub

    Private Sub cboTickets_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTickets.SelectionChangeCommitted
        ' A non-positive value resets the stored ID to 0 and disables OK again.
        If cboTickets.SelectedValue > 0 Then
            Me.TransferToTicketID = CInt(cboTickets.SelectedValue)
            pbOK.Enabled = True
        Else
            Me.TransferToTicketID = 0
            pbOK.Enabled = False
        End If
    End Sub

End Class
