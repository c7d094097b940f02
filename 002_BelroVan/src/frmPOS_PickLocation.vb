' Shows a modal dialog where the user picks one location of a given revenue center, and returns
' its ID. The constructor keeps the revenue center ID and the POS service. The Load handler
' fetches that center's locations from the service and binds them with nothing selected. A
' committed selection sets LocationID and enables OK. OK closes with DialogResult.OK only when
' LocationID is positive, and Cancel closes with DialogResult.Cancel, so callers read LocationID
' after an OK result.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Contracts.Models.POS

Public Class frmPOS_PickLocation

    Private _LocationID As Integer
    Private _RevenueCenterID As Integer
    ''' <summary>
    ''' Used only in Load to fetch the location list.
    ''' </summary>
    Private _oPOS As IPOSService

    Public Sub New(ByVal revenueCenterID As Integer, ByRef oPOS As IPOSService)
        InitializeComponent()
        _RevenueCenterID = revenueCenterID
        _oPOS = oPOS
    End Sub

#Region " ___ Properties ___ "

    Public Property LocationID() As Integer
        Get
            Return _LocationID
        End Get
        Set(ByVal Value As Integer)
            _LocationID = Value
        End Set
    End Property

#End Region

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    ''' <summary>
    ''' Checks LocationID again even though OK stays disabled without a positive choice, so this
    ''' button never closes the dialog with 0.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        If Me.LocationID > 0 Then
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
    ''' The list is fetched each time the form loads, for the revenue center given to the
    ''' constructor. Binding selects the first item, so SelectedIndex is reset to -1 to make the
    ''' user choose explicitly.
    ''' </summary>
    Private Sub frmPOS_PickLocation_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim locations As List(Of POS_Location) = _oPOS.GetLocations(_RevenueCenterID, 0, True)

        cboLocations.DataSource = locations
        cboLocations.ValueMember = "LocationID"
        cboLocations.DisplayMember = "LocationDescription"

        cboLocations.SelectedIndex = -1

        pbOK.Enabled = False
    End Sub

    ''' <summary>
    ''' Handles the locations combo box. It runs only on user commits, so LocationID stays 0 until a
    ''' pick is made, and a value of 0 or less resets it and disables OK.
    ''' </summary>
    Private Sub cboTickets_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboLocations.SelectionChangeCommitted
        If cboLocations.SelectedValue > 0 Then
            LocationID = cboLocations.SelectedValue
            pbOK.Enabled = True
        Else
            LocationID = 0
            pbOK.Enabled = False
        End If
    End Sub
End Class
