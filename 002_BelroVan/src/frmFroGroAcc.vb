Imports BelroVan.Business

Public Class frmFroGroAcc

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'Set mode in the form to be viewed
        ResSubFolio1.Mode = BelroVan.Controls.ResSubFolio.SubFolioMode.Viewed
        ResSubFolio2.Mode = BelroVan.Controls.ResSubFolio.SubFolioMode.Viewed
        ResSubFolio3.Mode = BelroVan.Controls.ResSubFolio.SubFolioMode.Viewed
        ResSubFolio4.Mode = BelroVan.Controls.ResSubFolio.SubFolioMode.Viewed

        ' All four sub-folios load from modMain.gGroupID, so it must be set before this form is
        ' constructed.
        ResSubFolio1.Populate(modMain.gGroupID)
        ResSubFolio2.Populate(modMain.gGroupID)
        ResSubFolio3.Populate(modMain.gGroupID)
        ResSubFolio4.Populate(modMain.gGroupID)

        Translate.TranslateForm(Me)
    End Sub

    ''' <summary>
    ''' Update sub folio information
    ''' </summary>
    Public Sub UpdateSubFolios()
        ResSubFolio1.SaveSubFolio()
        ResSubFolio2.SaveSubFolio()
        ResSubFolio3.SaveSubFolio()
        ResSubFolio4.SaveSubFolio()
    End Sub

    ''' <summary>
    ''' Update subfolios when tab is left
    ''' </summary>
    Private Sub frmFroGroAcc_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Leave
        ' This runs each time focus leaves the form and saves all four sub-folios in order, 1 to
        ' 4.
        UpdateSubFolios()
    End Sub
End Class
