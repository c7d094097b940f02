' Runs a modal dialog for choosing a status code held as an integer that matches eSy_Status. The
' caller sets Status before showing the form, because Load reads it once to check the matching
' radio button, disable it and set which other choices are enabled. OK writes the checked choice
' back into Status and returns DialogResult.OK. Cancel returns DialogResult.Cancel and leaves
' Status as the caller set it. The mouse handlers only swap translated button images.
Imports BelroVan.Business

Public Class frm_SYFroStatusLU

#Region " Class Member Declarations "
    ''' <summary>
    ''' Holds the status both coming in and going out, as a plain integer that the enum values are
    ''' compared against.
    ''' </summary>
    Private m_iStatus As Integer


    ''' <summary>
    ''' No values are given, so the order sets the integers: OPEN=0, SOFT=1, CLOSE=2, HARD=3,
    ''' MLOS=4, CTA=5. Reordering would change the meaning of stored Status values.
    ''' </summary>
    Enum eSy_Status
        [OPEN]
        [SOFT]
        [CLOSE]
        [HARD]
        [MLOS]
        [CTA]
    End Enum
#End Region

#Region " Public Properties "
    Property Status() As Integer
        Get
            Return m_iStatus
        End Get
        Set(ByVal Value As Integer)
            m_iStatus = Value
        End Set
    End Property
#End Region


    Private Sub frm_SYFroStatusLU_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call Globals.Translate.TranslateForm(Me)

        ' For example, Status=3 takes the HARD branch. A value outside 0..5, such as 7, matches no
        ' case, so this code checks no button and changes no enabled states.
        Select Case m_iStatus
            ' From OPEN, the only buttons this code enables are Close and Hard.
            Case eSy_Status.OPEN
                rbOpen.Checked = True
                rbOpen.Enabled = False
                rbClose.Enabled = True
                rbCTA.Enabled = False
                rbHard.Enabled = True
                rbMLOS.Enabled = False
                rbSoft.Enabled = False
            ' From CLOSE, Open is the only choice this code enables.
            Case eSy_Status.CLOSE
                rbClose.Checked = True
                rbClose.Enabled = False
                rbOpen.Enabled = True
                rbCTA.Enabled = False
                rbHard.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False
            Case eSy_Status.HARD
                rbHard.Checked = True
                rbHard.Enabled = False
                rbOpen.Enabled = True
                rbClose.Enabled = False
                rbSoft.Enabled = False
            Case eSy_Status.SOFT
                rbSoft.Checked = True
                rbSoft.Enabled = False
                rbHard.Enabled = True
                rbMLOS.Enabled = False
                rbOpen.Enabled = False
            Case eSy_Status.MLOS
                rbMLOS.Checked = True
                rbMLOS.Enabled = False
                rbHard.Enabled = True
                rbClose.Enabled = False
                rbOpen.Enabled = False
                rbSoft.Enabled = False
            Case eSy_Status.CTA
                rbCTA.Checked = True
                rbCTA.Enabled = False
                rbHard.Enabled = True
                rbOpen.Enabled = False
                rbClose.Enabled = False
                rbSoft.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Status is not touched here, so the caller keeps its original value.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Uses the "_G" image when the pointer leaves and the "_B" image when it enters.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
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

    ''' <summary>
    ''' Buttons are tested in a fixed order and the first checked one wins. If none is checked,
    ''' m_iStatus keeps its incoming value, and OK is still returned.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        If rbHard.Checked Then
            m_iStatus = eSy_Status.HARD
        ElseIf rbSoft.Checked Then
            m_iStatus = eSy_Status.SOFT
        ElseIf rbOpen.Checked Then
            m_iStatus = eSy_Status.OPEN
        ElseIf rbClose.Checked Then
            m_iStatus = eSy_Status.CLOSE
        ElseIf rbMLOS.Checked Then
            m_iStatus = eSy_Status.MLOS
        ElseIf rbCTA.Checked Then
            m_iStatus = eSy_Status.CTA
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
