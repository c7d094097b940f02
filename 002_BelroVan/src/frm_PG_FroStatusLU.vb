''' <summary>
''' Lets the user move a status code between six values shown as radio buttons. The caller sets
''' Status before showing the form. Load checks the matching button, disables it, and enables
''' exactly one other choice. Clicking OK writes the checked button back into Status and closes with
''' DialogResult.OK, while Cancel closes without touching Status. Hovering over the two picture
''' buttons swaps their images.
''' </summary>
Public Class frm_PG_FroStatusLU
    Enum ePG_Status
        OPEN = 0
        SOFT = 1
        CLOSE = 2
        HARD = 3
        MLOS = 4
        CTA = 5
    End Enum
    ''' <summary>
    ''' Holds an ePG_Status value as a plain Integer; it is read in Load and overwritten only by the
    ''' OK click.
    ''' </summary>
    Private m_iStatus As Integer
    Public Property Status() As Integer
        Get
            Return Me.m_iStatus
        End Get
        Set(ByVal Value As Integer)
            Me.m_iStatus = Value
        End Set
    End Property
    Private Sub frm_PG_FroStatusLU_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Business.Globals.Translate.TranslateForm(Me)

        Select m_iStatus
            Case ePG_Status.CLOSE
                rbClose.Checked = True
                rbClose.Enabled = False
                rbOpen.Enabled = True

                rbCTA.Enabled = False
                rbHard.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False
            Case ePG_Status.CTA
                rbCTA.Checked = True
                rbCTA.Enabled = False
                rbHard.Enabled = True

                rbOpen.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False
            Case ePG_Status.HARD
                rbHard.Checked = True
                rbHard.Enabled = False
                rbOpen.Enabled = True

                rbCTA.Enabled = False
                rbMLOS.Enabled = False
                rbClose.Enabled = False
                rbSoft.Enabled = False
            Case ePG_Status.MLOS
                rbMLOS.Checked = True
                rbMLOS.Enabled = False
                rbHard.Enabled = True

                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbOpen.Enabled = False
                rbSoft.Enabled = False
            Case ePG_Status.OPEN
                rbOpen.Checked = True
                rbOpen.Enabled = False
                rbHard.Enabled = True

                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False
            Case ePG_Status.SOFT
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
    ''' Status keeps whatever value the caller set, so the caller should test DialogResult before
    ''' reading it.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Restores the resting image once the pointer leaves; pbCancel_MouseEnter sets the hover
    ''' image.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        Me.pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        Me.pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    ''' <summary>
    ''' Uses a different image set than pbCancel, fetched through the same Translate lookup.
    ''' </summary>
    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        Me.pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        Me.pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' The first checked button in this order sets the status; if none is checked, m_iStatus
        ' keeps its loaded value.
        If rbHard.Checked Then
            m_iStatus = frm_PG_FroStatusLU.ePG_Status.HARD
        ElseIf rbSoft.Checked Then
            m_iStatus = frm_PG_FroStatusLU.ePG_Status.SOFT
        ElseIf rbOpen.Checked Then
            m_iStatus = frm_PG_FroStatusLU.ePG_Status.OPEN
        ElseIf rbClose.Checked Then
            m_iStatus = frm_PG_FroStatusLU.ePG_Status.CLOSE
        ElseIf rbMLOS.Checked Then
            m_iStatus = frm_PG_FroStatusLU.ePG_Status.MLOS
        ElseIf rbCTA.Checked Then
            m_iStatus = frm_PG_FroStatusLU.ePG_Status.CTA
        End If

        ' DialogResult.OK tells the caller that Status now holds the chosen value.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
