' Lets the user pick one of two radio options, all or any, and records the choice in the public
' m_bAll flag, which the caller reads once the dialog closes with OK.
Option Strict Off
Option Explicit On

Imports BelroVan.Business

Public Class frmFilter1orAll
    Public m_bAll As Boolean

    Private Sub frmSetOwnLoo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        ' Both buttons start on the G images, which the MouseLeave handlers restore after a hover
        ' swaps in the B images.
        Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_G")

        ' If rdoAll was not already checked, checking it here raises its CheckedChanged handler,
        ' which sets m_bAll to True.
        rdoAll.Checked = True

    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter

        Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")

    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave

        Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")

    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter

        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_B")

    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave

        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_G")

    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Runs on any change of rdoAny's check state, whether it becomes checked or unchecked, and
    ''' writes the flag without reading Checked.
    ''' </summary>
    Private Sub rdoAny_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoAny.CheckedChanged

        m_bAll = False

    End Sub

    Private Sub rdoAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoAll.CheckedChanged

        m_bAll = True

    End Sub

    ''' <summary>
    ''' Cancel does not reset m_bAll, so callers must check DialogResult before using the flag.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

End Class
