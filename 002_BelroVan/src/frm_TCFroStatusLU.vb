' Lets the user move a status to one permitted next value by picking from six radio buttons. The
' caller sets Status before showing the form. Load checks the button for that value, disables it,
' and enables exactly one other button as the only selectable target. OK writes the checked button
' back into Status and returns DialogResult.OK. Cancel returns Cancel and leaves Status as it was.
Imports BelroVan.Business

Public Class frm_TCFroStatusLU

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the incoming status, and after OK the chosen one, as the integer value of eTC_Status.
    ''' </summary>
    Private m_iStatus As Integer

    ''' <summary>
    ''' These integer values are what Status carries. Load casts m_iStatus to this enum and OK
    ''' assigns members back to it.
    ''' </summary>
    Public Enum eTC_Status
        OPEN = 0
        SOFT = 1
        CLOSE = 2
        HARD = 3
        MLOS = 4
        CTA = 5
    End Enum

#Region " Windows Form Designer generated code "

    Public Property Status() As Integer
        Get
            Return m_iStatus
        End Get
        Set(ByVal Value As Integer)
            m_iStatus = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Translation runs before the radio buttons are set. For a value outside 0 to 5 no case
    ''' matches, and every button keeps its designer state.
    ''' </summary>
    Private Sub frm_TCFroStatusLU_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '*TRANSLATE CALL
        Globals.Translate.TranslateForm(Me)
        '*

        Select Case CType(m_iStatus, eTC_Status)
            ' In each case the current button stays checked but disabled, and one target is
            ' enabled. CLOSE and HARD lead to OPEN, while CTA, MLOS, OPEN and SOFT lead to HARD.
            Case frm_TCFroStatusLU.eTC_Status.CLOSE
                rbClose.Checked = True
                rbClose.Enabled = False
                rbOpen.Enabled = True
                rbCTA.Enabled = False
                rbHard.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False
            Case frm_TCFroStatusLU.eTC_Status.CTA
                rbCTA.Checked = True
                rbCTA.Enabled = False
                rbHard.Enabled = True
                rbOpen.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False
            Case frm_TCFroStatusLU.eTC_Status.HARD
                rbHard.Checked = True
                rbHard.Enabled = False
                rbOpen.Enabled = True
                rbCTA.Enabled = False
                rbMLOS.Enabled = False
                rbClose.Enabled = False
                rbSoft.Enabled = False
            Case frm_TCFroStatusLU.eTC_Status.MLOS
                rbMLOS.Checked = True
                rbMLOS.Enabled = False
                rbHard.Enabled = True
                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbOpen.Enabled = False
                rbSoft.Enabled = False
            Case frm_TCFroStatusLU.eTC_Status.OPEN
                rbOpen.Checked = True
                rbOpen.Enabled = False
                rbHard.Enabled = True
                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False
            Case frm_TCFroStatusLU.eTC_Status.SOFT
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
    ''' m_iStatus is not touched here, so Status still returns the value the caller set.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Leaving and entering swap between two translated images for the same button. The OK handlers
    ''' below do the same with images from a different set.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        '*TRANSLATE CALL
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        '*TRANSLATE CALL
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        '*TRANSLATE CALL
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        '*TRANSLATE CALL
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' The first checked button in this order wins. For example, opened with OPEN (0), clicking
        ' Hard sets Status to 3. Pressing OK without clicking keeps 0, because rbOpen is still
        ' checked. If no button is checked, m_iStatus stays unchanged.
        If rbHard.Checked Then
            m_iStatus = eTC_Status.HARD
        ElseIf rbSoft.Checked Then
            m_iStatus = eTC_Status.SOFT
        ElseIf rbOpen.Checked Then
            m_iStatus = eTC_Status.OPEN
        ElseIf rbClose.Checked Then
            m_iStatus = eTC_Status.CLOSE
        ElseIf rbMLOS.Checked Then
            m_iStatus = eTC_Status.MLOS
        ElseIf rbCTA.Checked Then
            m_iStatus = eTC_Status.CTA
        End If
        ' Closing with OK tells the caller to read Status back.
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub


End Class
