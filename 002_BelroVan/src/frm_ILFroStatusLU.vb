' A modal dialog for choosing a new status, starting from the one the caller sets through Status
' before showing it. On load, it checks and disables the radio button for the current status and
' enables one other button as the only allowed target. The user either keeps the current status or
' moves to that target. OK maps the checked button back to its integer code, stores it in Status
' and closes with DialogResult.OK. Cancel closes with DialogResult.Cancel and leaves Status as it
' was.
Imports BelroVan.Business

Public Class frm_ILFroStatusLU

    ''' <summary>
    ''' These values are the integer codes compared in the Load handler and written back as literals
    ''' in pbOK_Click.
    ''' </summary>
    Public Enum eIL_Status As Integer
        OPEN = 0
        SOFT = 1
        CLOSE = 2
        HARD = 3
        MLOS = 4
        CTA = 5
    End Enum

    ''' <summary>
    ''' Holds the caller's incoming status and, after OK, the chosen one. As a plain Integer it can
    ''' hold values outside 0 to 5.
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

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frm_ILFroStatusLU_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        ' The allowed moves are CLOSE or HARD to OPEN, and CTA, MLOS, OPEN or SOFT to HARD. A
        ' value outside the enum matches no case, so no button is checked and every button keeps
        ' its designer state.
        Select Case m_iStatus
            Case eIL_Status.CLOSE
                rbClose.Checked = True
                rbClose.Enabled = False
                rbOpen.Enabled = True
                rbCTA.Enabled = False
                rbHard.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False
            Case eIL_Status.CTA
                rbCTA.Checked = True
                rbCTA.Enabled = False
                rbHard.Enabled = True
                rbOpen.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False
            Case eIL_Status.HARD
                rbHard.Checked = True
                rbHard.Enabled = False
                rbOpen.Enabled = True
                rbCTA.Enabled = False
                rbMLOS.Enabled = False
                rbClose.Enabled = False
                rbSoft.Enabled = False
            Case eIL_Status.MLOS
                rbMLOS.Checked = True
                rbMLOS.Enabled = False
                rbHard.Enabled = True
                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbOpen.Enabled = False
                rbSoft.Enabled = False
            Case eIL_Status.OPEN
                rbOpen.Checked = True
                rbOpen.Enabled = False
                rbHard.Enabled = True
                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False
            Case eIL_Status.SOFT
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
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' Hover feedback swaps between the "_G" and "_B" images of the same picture set.
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

        ' For example, an incoming status of 0 has rbOpen checked, so choosing rbHard stores 3. If
        ' no button is checked, m_iStatus keeps its incoming value.
        If rbHard.Checked Then
            m_iStatus = 3
        ElseIf rbSoft.Checked Then
            m_iStatus = 1
        ElseIf rbOpen.Checked Then
            m_iStatus = 0
        ElseIf rbClose.Checked Then
            m_iStatus = 2
        ElseIf rbMLOS.Checked Then
            m_iStatus = 4
        ElseIf rbCTA.Checked Then
            m_iStatus = 5
        End If

        ' The caller should read Status only after a DialogResult of OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
