Imports C1.Win.C1TrueDBGrid
Imports BelroVan.Business.Utility

Public Class frmLU_Owner
    Public m_sMsg_SomeString As String = "" 'defaulted to blank in case it is not passed in

    Public Sub New()
        InitializeComponent()
        ' Translate only after InitializeComponent, once the controls exist.
        Business.Globals.Translate.TranslateForm(Me)
    End Sub
End Class
