' Shows a status picker dialog: the caller sets Status before opening it and reads it back after
' an OK result. On load, the radio button for the current status is checked and locked. One other
' button is left enabled as the only allowed move, and the remaining choices are disabled.
' Pressing OK turns the checked button back into the enum's integer and stores it in Status, while
' Cancel leaves Status as the caller set it. The OK and Cancel picture buttons swap images on
' mouse hover.
Imports BelroVan.Business

Public Class frm_VM_FroStatusLU

    ''' <summary>
    ''' Status holds these members as plain integers, OPEN 0 through CTA 5 in declaration order, so
    ''' reordering the members changes what stored values mean.
    ''' </summary>
    Enum eVM_Status
        OPEN
        SOFT
        CLOSE
        HARD
        MLOS
        CTA
    End Enum

    Private m_iStatus As Integer

    Public Property Status() As Integer
        Get
            Return m_iStatus
        End Get
        Set(value As Integer)
            m_iStatus = value
        End Set
    End Property

    Private Sub frm_VM_FroStatusLU_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        'Translates the form at runtime
        Call BelroVan.Business.Globals.Translate.TranslateForm(Me)

        ' A value outside the six members matches no case, so the buttons keep whatever checked
        ' and enabled state the designer gave them.
        Select Case Me.m_iStatus
            ' For example, Status 2 (CLOSE) checks rbClose and leaves only rbOpen selectable.
            ' CLOSE and HARD may only go to OPEN, while CTA, MLOS, OPEN and SOFT may only go to
            ' HARD.
            Case eVM_Status.CLOSE
                rbClose.Checked = True
                rbClose.Enabled = False
                rbOpen.Enabled = True
                rbCTA.Enabled = False
                rbHard.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False
            Case eVM_Status.CTA
                rbCTA.Checked = True
                rbCTA.Enabled = False
                rbHard.Enabled = True
                rbOpen.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False
            Case eVM_Status.HARD
                rbHard.Checked = True
                rbHard.Enabled = False
                rbOpen.Enabled = True
                rbCTA.Enabled = False
                rbMLOS.Enabled = False
                rbClose.Enabled = False
                rbSoft.Enabled = False
            Case eVM_Status.MLOS
                rbMLOS.Checked = True
                rbMLOS.Enabled = False
                rbHard.Enabled = True
                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbOpen.Enabled = False
                rbSoft.Enabled = False
            Case eVM_Status.OPEN
                rbOpen.Checked = True
                rbOpen.Enabled = False
                rbHard.Enabled = True
                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False
            Case eVM_Status.SOFT
                rbSoft.Checked = True
                rbSoft.Enabled = False
                rbHard.Enabled = True
                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbOpen.Enabled = False
        End Select

    End Sub

    ''' <summary>
    ''' Status is not touched here, so the caller still sees the value it passed in.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Leaving shows the _G image and entering shows the _B image, both fetched through the
    ''' translation layer under the named picture set.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        Me.pbCancel.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        Me.pbOK.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        Me.pbOK.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    ''' <summary>
    ''' The locked current button stays checked, so pressing OK without choosing another option
    ''' writes back the original status. If no button is checked at all, m_iStatus keeps its
    ''' previous value.
    ''' </summary>
    Private Sub pbOK_Click(sender As Object, e As System.EventArgs) Handles pbOK.Click
        If Me.rbHard.Checked Then
            m_iStatus = eVM_Status.HARD
        ElseIf Me.rbSoft.Checked Then
            m_iStatus = eVM_Status.SOFT
        ElseIf Me.rbOpen.Checked Then
            m_iStatus = eVM_Status.OPEN
        ElseIf Me.rbClose.Checked Then
            m_iStatus = eVM_Status.CLOSE
        ElseIf Me.rbMLOS.Checked Then
            m_iStatus = eVM_Status.MLOS
        ElseIf Me.rbCTA.Checked Then
            m_iStatus = eVM_Status.CTA

        End If
        ' The caller should read Status only when the dialog returns OK, since that is the only
        ' path that updates it from the radio buttons.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
End Class
