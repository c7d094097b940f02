' Shows four sub-folio controls in XoutDisplay mode and fills each one from gResID when the form
' is built. All four are saved when focus leaves the form. A LoadRes request from any of them is
' passed on as this form's LoadResForm event.
Imports BelroVan.Business
Imports BelroVan.Controls

Public Class frmFroResGue

    Public Sub New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
        ResSubFolio1.Mode = ResSubFolio.SubFolioMode.XoutDisplay
        ResSubFolio2.Mode = ResSubFolio.SubFolioMode.XoutDisplay
        ResSubFolio3.Mode = ResSubFolio.SubFolioMode.XoutDisplay
        ResSubFolio4.Mode = ResSubFolio.SubFolioMode.XoutDisplay

        LoadSubFolios()
    End Sub

    Public Sub LoadSubFolios()
        ResSubFolio1.Populate(gResID)
        ResSubFolio2.Populate(gResID)
        ResSubFolio3.Populate(gResID)
        ResSubFolio4.Populate(gResID)
        ' Back colours are reset only after all four Populate calls. The first control is not
        ' reset; it takes focus instead.
        ResSubFolio4.ResetOrigBackColor()
        ResSubFolio3.ResetOrigBackColor()
        ResSubFolio2.ResetOrigBackColor()
        ResSubFolio1.Focus()
    End Sub

    Public Sub UpdateSubFolios()
        ResSubFolio1.SaveSubFolio()
        ResSubFolio2.SaveSubFolio()
        ResSubFolio3.SaveSubFolio()
        ResSubFolio4.SaveSubFolio()
    End Sub

    ''' <summary>
    ''' Saving on Leave keeps edits in all four controls when focus moves away from the form.
    ''' </summary>
    Private Sub frmFroResGue_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        UpdateSubFolios()
    End Sub

    ''' <summary>
    ''' One handler serves all four controls. The original sender is dropped, so listeners see this
    ''' form as the sender.
    ''' </summary>
    Private Sub ResSubFolio_LoadRes(sender As Object, eRes As ResFolioEventArgs) Handles ResSubFolio4.LoadRes, ResSubFolio3.LoadRes, ResSubFolio2.LoadRes, ResSubFolio1.LoadRes
        sbLoadResForm(eRes)
    End Sub


    Public Event LoadResForm As dltLoadResForm

    ''' <summary>
    ''' Because this is Overridable, a derived form can handle the request before or instead of
    ''' raising the event.
    ''' </summary>
    Protected Overridable Sub sbLoadResForm(ByVal e As ResFolioEventArgs)
        RaiseEvent LoadResForm(Me, e)
    End Sub

    Public Delegate Sub dltLoadResForm(ByVal sender As Object, ByVal e As ResFolioEventArgs)
End Class
