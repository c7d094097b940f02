' Presents a menu of Italy-specific setup options and hands most choices back to the owning
' management form. The Spesometro, tourist tax and electronic invoice buttons each call a method
' on the owner and then close this menu. The document number button opens its own modal dialog and
' returns here only when that dialog ends with OK. The two properties mirror checkboxes so a
' caller can set or read them around showing the form.
Imports BelroVan.Business

Public Class frmItalySetup
    Property OmitRoomType As Boolean
        Get
            Return Me.chkOmitRoomType.Checked
        End Get
        Set(value As Boolean)
            Me.chkOmitRoomType.Checked = value
        End Set
    End Property

    Property OmitCityLookup As Boolean
        Get
            Return Me.chkOmitCityLookup.Checked
        End Get
        Set(value As Boolean)
            Me.chkOmitCityLookup.Checked = value
        End Set
    End Property

    Private Sub btnSpesometro_Click(sender As System.Object, e As System.EventArgs) Handles btnSpesometro.Click
        ' The owner must be a frmManagement: another owner type makes CType throw, and no owner
        ' leaves Nothing, so the method call throws.
        CType(Me.Owner, frmManagement).ShowSpesometro()
        Me.Close()
    End Sub

    Private Sub btnTTSetup_Click(sender As System.Object, e As System.EventArgs) Handles btnTTSetup.Click
        CType(Me.Owner, frmManagement).ShowTouristTaxSetup()
        Me.Close()
    End Sub

    Private Sub btnDocumentNumberSetup_Click(sender As System.Object, e As System.EventArgs) Handles btnDocumentNumberSetup.Click
        Dim oFrmItalyDocumentSetup As New FrmItalySetupDocumentNumber()

        ' Hiding first means only the child dialog is visible, and passing Me makes this form its
        ' owner.
        Me.Hide()
        oFrmItalyDocumentSetup.ShowDialog(Me)

        ' Any result other than OK, including closing the child window, also closes this menu.
        If oFrmItalyDocumentSetup.DialogResult = Windows.Forms.DialogResult.OK Then
            Me.Show()
        Else
            Me.Close()
        End If
    End Sub

    Private Sub frmItalySetup_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Only employee ID 1 or a supervisor can reach document number setup.
        Me.btnDocumentNumberSetup.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1 OrElse Globals.VM_EmpLogIn.Supervisor
    End Sub

    Private Sub btnElectronicInvoice_Click(sender As System.Object, e As System.EventArgs) Handles btnElectronicInvoice.Click
        CType(Me.Owner, frmManagement).ShowPropertyElectronicInvoice()
        Me.Close()
    End Sub
End Class
