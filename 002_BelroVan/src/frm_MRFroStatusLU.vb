' Presents a status picker dialog. The caller sets Status, and the Load handler checks the
' matching radio button and enables only one other button as the allowed next status. OK writes
' the checked button back into Status and closes with DialogResult.OK, while Cancel leaves Status
' unchanged. Status must be set before the form loads and read only after OK.
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Public Class frm_MRFroStatusLU
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds both the caller's input status and, after OK, the chosen one, as the integer value of
    ''' an eMR_Status member.
    ''' </summary>
    Private m_iStatus As Integer

    ''' <summary>
    ''' Members take implicit values 0 to 5 in declaration order (OPEN = 0, CTA = 5), and Status
    ''' stores these integers, so reordering members changes what stored values mean.
    ''' </summary>
    Public Enum eMR_Status
        OPEN
        SOFT
        CLOSE
        HARD
        MLOS
        CTA
    End Enum

    Public Property Status() As Integer
        Get
            Return m_iStatus
        End Get
        Set(ByVal Value As Integer)
            m_iStatus = Value
        End Set
    End Property

    Private Sub frm_MRFroStatusLU_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        ' Each case checks the current status and disables it, so it stays selected but can't be
        ' clicked, then enables one target: CLOSE and HARD lead to OPEN, and the others lead to
        ' HARD. A value outside the enum matches no case, so no button is checked here.
        Select Case m_iStatus

            Case eMR_Status.CLOSE
                rbClose.Checked = True
                rbClose.Enabled = False
                rbOpen.Enabled = True
                rbCTA.Enabled = False
                rbHard.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False


            Case eMR_Status.CTA
                rbCTA.Checked = True
                rbCTA.Enabled = False
                rbHard.Enabled = True
                rbOpen.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False

            Case eMR_Status.HARD
                rbHard.Checked = True
                rbHard.Enabled = False
                rbOpen.Enabled = True
                rbCTA.Enabled = False
                rbMLOS.Enabled = False
                rbClose.Enabled = False
                rbSoft.Enabled = False

            Case eMR_Status.MLOS
                rbMLOS.Checked = True
                rbMLOS.Enabled = False
                rbHard.Enabled = True
                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbOpen.Enabled = False
                rbSoft.Enabled = False

            Case eMR_Status.OPEN
                rbOpen.Checked = True
                rbOpen.Enabled = False
                rbHard.Enabled = True
                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False

            Case eMR_Status.SOFT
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
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Swaps between the two image variants as the pointer leaves and enters, fetched through the
    ''' translation helper.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    ''' <summary>
    ''' Tests the buttons in a fixed order and takes the first checked one. If none is checked,
    ''' m_iStatus keeps the caller's value. Example: opened with OPEN (0), the user picks Hard, and
    ''' Status becomes 3.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.Click
        If rbHard.Checked = True Then
            m_iStatus = eMR_Status.HARD
        ElseIf rbSoft.Checked = True Then
            m_iStatus = eMR_Status.SOFT
        ElseIf rbOpen.Checked = True Then
            m_iStatus = eMR_Status.OPEN
        ElseIf rbClose.Checked = True Then
            m_iStatus = eMR_Status.CLOSE
        ElseIf rbMLOS.Checked = True Then
            m_iStatus = eMR_Status.MLOS
        ElseIf rbCTA.Checked = True Then
            m_iStatus = eMR_Status.CTA
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
