' Runs a status-change dialog. The caller sets Status before showing it, and the Load handler
' checks the radio button for that status and leaves exactly one other option enabled. The OK
' handler writes the chosen option back into Status and closes with DialogResult.OK. Cancel closes
' with DialogResult.Cancel without touching Status, so a caller gets a new value only after OK.
' The picture-box buttons swap images on mouse enter and leave to show a hover state.
Imports BelroVan.Business
Public Class frm_SM_FroStatusLU
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Members take implicit values OPEN=0 through CTA=5, and Status stores them as plain Integer,
    ''' so reordering members changes what stored numbers mean.
    ''' </summary>
    Public Enum eSM_Status
        OPEN
        SOFT
        CLOSE
        HARD
        MLOS
        CTA
    End Enum

    ''' <summary>
    ''' Holds the incoming status until OK replaces it with the selected one.
    ''' </summary>
    Private m_iStatus As Integer

    Public Property Status() As Integer
        Get
            Return m_iStatus
        End Get
        Set(ByVal Value As Integer)
            m_iStatus = Value
        End Set
    End Property

    Private Sub frm_SM_FroStatusLU_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        ' The current status is checked but disabled, and exactly one alternative stays enabled:
        ' CLOSE and HARD allow only Open, while CTA, MLOS, OPEN and SOFT allow only Hard. A value
        ' outside 0 to 5 matches no case, so no radio button is changed here.
        Select Case m_iStatus
            Case eSM_Status.CLOSE
                rbClose.Checked = True
                rbClose.Enabled = False
                rbOpen.Enabled = True
                rbCTA.Enabled = False
                rbHard.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False
            Case eSM_Status.CTA
                rbCTA.Checked = True
                rbCTA.Enabled = False
                rbHard.Enabled = True
                rbOpen.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False
            Case eSM_Status.HARD
                rbHard.Checked = True
                rbHard.Enabled = False
                rbOpen.Enabled = True
                rbCTA.Enabled = False
                rbMLOS.Enabled = False
                rbClose.Enabled = False
                rbSoft.Enabled = False
            Case eSM_Status.MLOS
                rbMLOS.Checked = True
                rbMLOS.Enabled = False
                rbHard.Enabled = True
                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbOpen.Enabled = False
                rbSoft.Enabled = False
            Case eSM_Status.OPEN
                rbOpen.Checked = True
                rbOpen.Enabled = False
                rbHard.Enabled = True
                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False
            Case eSM_Status.SOFT
                rbSoft.Checked = True
                rbSoft.Enabled = False
                rbHard.Enabled = True
                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbOpen.Enabled = False
        End Select
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.MouseLeave
        ' Leaving restores the _G image and entering shows _B, which gives the Cancel button its
        ' hover effect.
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    ''' <summary>
    ''' Every radio button is tested, including the disabled one that shows the current status, so
    ''' pressing OK without choosing keeps the same value.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

        ' The first checked button in this order wins. If none is checked, m_iStatus keeps its
        ' incoming value, so an incoming 7 stays 7.
        If rbHard.Checked Then
            m_iStatus = eSM_Status.HARD
        ElseIf rbSoft.Checked Then
            m_iStatus = eSM_Status.SOFT
        ElseIf rbOpen.Checked Then
            m_iStatus = eSM_Status.OPEN
        ElseIf rbClose.Checked Then
            m_iStatus = eSM_Status.CLOSE
        ElseIf rbMLOS.Checked Then
            m_iStatus = eSM_Status.MLOS
        ElseIf rbCTA.Checked Then
            m_iStatus = eSM_Status.CTA
        End If

        ' Setting DialogResult before Close lets ShowDialog return OK to the caller, which can
        ' then read Status.
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

End Class
