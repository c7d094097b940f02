''' <summary>
''' A dialog that lets the user move a status value from its current state to one other state. The
''' caller sets Status before showing the form. Load then checks the matching radio button, disables
''' it, and enables one alternative: Open for Close and Hard, Hard for the other four. OK writes the
''' checked option back into Status and returns DialogResult.OK. Cancel returns Cancel and leaves
''' Status unchanged.
''' </summary>
Public Class frm_EYFroStatusLU

#Region " constants"
    ''' <summary>
    ''' These integers are the values stored in Status. Load and pbOK_Click both map them to the
    ''' radio buttons.
    ''' </summary>
    Public Enum eEY_Status As Integer
        OPEN = 0
        SOFT = 1
        CLOSE = 2
        HARD = 3
        MLOS = 4
        CTA = 5
    End Enum
#End Region

#Region " variables"
    ''' <summary>
    ''' Holds the caller's status, and after OK the status the user chose.
    ''' </summary>
    Private m_iStatus As Integer
#End Region

#Region "Properties"
    ''' <summary>
    ''' Must be set before the form loads, because Load reads it. Read it after the dialog returns
    ''' OK.
    ''' </summary>
    Property Status() As Integer
        Get
            Return m_iStatus
        End Get
        Set(ByVal Value As Integer)
            m_iStatus = Value
        End Set
    End Property
#End Region

#Region "Form Events"

    Private Sub frm_EYFroStatusLU_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'translate
        Business.Globals.Translate.TranslateForm(Me)
        ' A value outside 0 to 5 matches no case, so Load checks and enables nothing here.
        Select Case m_iStatus
            ' Example: Status 2 (CLOSE) leaves Close checked but greyed and only Open clickable,
            ' so OK can return only 2 or 0.
            Case eEY_Status.CLOSE
                rbClose.Checked = True
                rbClose.Enabled = False
                rbOpen.Enabled = True
                rbCTA.Enabled = False
                rbHard.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False

            Case eEY_Status.CTA
                rbCTA.Checked = True
                rbCTA.Enabled = False
                rbHard.Enabled = True
                rbOpen.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False

            Case eEY_Status.HARD
                rbHard.Checked = True
                rbHard.Enabled = False
                rbOpen.Enabled = True
                rbCTA.Enabled = False
                rbMLOS.Enabled = False
                rbClose.Enabled = False
                rbSoft.Enabled = False

            Case eEY_Status.MLOS
                rbMLOS.Checked = True
                rbMLOS.Enabled = False
                rbHard.Enabled = True
                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbOpen.Enabled = False
                rbSoft.Enabled = False

            ' Open can move only to Hard.
            Case eEY_Status.OPEN
                rbOpen.Checked = True
                rbOpen.Enabled = False
                rbHard.Enabled = True
                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False

            Case eEY_Status.SOFT
                rbSoft.Checked = True
                rbSoft.Enabled = False
                rbHard.Enabled = True
                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbOpen.Enabled = False

        End Select
    End Sub
#End Region

#Region "Form Controls Events"
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        ' Status is not touched on Cancel, so the caller reads back the value it set.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' Leaving the button restores the _G image and entering shows the _B image, both from the
        ' same translated resource set.
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' If the user doesn't pick the alternative, the disabled current button stays checked and
        ' OK returns the same status. If nothing is checked, Status keeps its loaded value.
        If rbHard.Checked = True Then
            m_iStatus = eEY_Status.HARD
        ElseIf rbSoft.Checked = True Then
            m_iStatus = eEY_Status.SOFT
        ElseIf rbOpen.Checked = True Then
            m_iStatus = eEY_Status.OPEN
        ElseIf rbClose.Checked = True Then
            m_iStatus = eEY_Status.CLOSE
        ElseIf rbMLOS.Checked = True Then
            m_iStatus = eEY_Status.MLOS
        ElseIf rbCTA.Checked = True Then
            m_iStatus = eEY_Status.CTA

        End If
        ' DialogResult is set before Close so the caller can tell OK apart from Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
#End Region

End Class
