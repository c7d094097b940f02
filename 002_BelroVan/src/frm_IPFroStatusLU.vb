' Lets the user pick a new status, starting from a given status. The caller sets Status before
' showing the form. Load translates the form, then checks and locks the radio button for that
' status and leaves one other of the six buttons enabled. OK copies the checked button back into
' Status and returns DialogResult.OK. Cancel returns DialogResult.Cancel and leaves Status as it
' was set.
Imports BelroVan.Business

Public Class frm_IPFroStatusLU
    ''' <summary>
    ''' Carries the status both into and out of the dialog: Load reads it and only pbOK_Click
    ''' overwrites it.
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

    ''' <summary>
    ''' Values run 0 to 5 in declaration order (OPEN = 0, SOFT = 1, CLOSE = 2, HARD = 3, MLOS = 4,
    ''' CTA = 5), and Status holds them as plain integers.
    ''' </summary>
    Public Enum eIP_Status
        OPEN = 0
        SOFT
        CLOSE
        HARD
        MLOS
        CTA
    End Enum

    Private Sub frm_IPFroStatusLU_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With New Globals.Translate
            .TranslateForm(Me)
        End With

        ' Each case checks and disables the current status button and enables a single target:
        ' CLOSE and HARD can only move to OPEN, while CTA, MLOS, OPEN and SOFT can only move to
        ' HARD. A value outside 0 to 5 matches no case, so no button is checked or changed here.
        Select Case m_iStatus
            Case eIP_Status.CLOSE
                rbClose.Checked = True
                rbClose.Enabled = False
                rbOpen.Enabled = True
                rbCTA.Enabled = False
                rbHard.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False

            Case eIP_Status.CTA
                rbCTA.Checked = True
                rbCTA.Enabled = False
                rbHard.Enabled = True
                rbOpen.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False

            Case eIP_Status.HARD
                rbHard.Checked = True
                rbHard.Enabled = False
                rbOpen.Enabled = True
                rbCTA.Enabled = False
                rbMLOS.Enabled = False
                rbClose.Enabled = False
                rbSoft.Enabled = False

            Case eIP_Status.MLOS
                rbMLOS.Checked = True
                rbMLOS.Enabled = False
                rbHard.Enabled = True
                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbOpen.Enabled = False
                rbSoft.Enabled = False

            Case eIP_Status.OPEN
                rbOpen.Checked = True
                rbOpen.Enabled = False
                rbHard.Enabled = True
                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False

            Case eIP_Status.SOFT
                rbSoft.Checked = True
                rbSoft.Enabled = False
                rbHard.Enabled = True
                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbOpen.Enabled = False


        End Select
    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        ' Status is untouched, so the caller still reads the value it passed in.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' Leaving shows the _G image and entering shows the _B image, both fetched by name through
        ' Globals.Translate; the OK button follows the same pattern from a different image set.
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' The starting button stays checked while disabled, so pressing OK without choosing the
        ' enabled target returns the original status. If no button is checked, as after an
        ' out-of-range start value, m_iStatus keeps its previous value.
        If rbHard.Checked = True Then
            m_iStatus = eIP_Status.HARD
        ElseIf rbSoft.Checked = True Then
            m_iStatus = eIP_Status.SOFT
        ElseIf rbOpen.Checked = True Then
            m_iStatus = eIP_Status.OPEN
        ElseIf rbClose.Checked = True Then
            m_iStatus = eIP_Status.CLOSE
        ElseIf rbMLOS.Checked = True Then
            m_iStatus = eIP_Status.MLOS
        ElseIf rbCTA.Checked = True Then
            m_iStatus = eIP_Status.CTA
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
