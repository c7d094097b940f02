''' <summary>
''' A status-picker dialog: the caller sets Status before showing it, and it returns the chosen
''' status through the same property. On load, the button for the current status is checked and
''' disabled. For each of the six enum values, exactly one other button is enabled as the permitted
''' alternative. OK maps whichever button is checked back into Status and closes with
''' DialogResult.OK. Cancel closes with Cancel and leaves Status as it came in.
''' </summary>
Public Class frm_GRFroStatusLU
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the status as a plain integer, so the caller can pass any value and read the result
    ''' after the dialog closes.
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
    ''' Declaration order fixes the integers: OPEN=0, SOFT=1, CLOSE=2, HARD=3, MLOS=4, CTA=5. Status
    ''' is cast to this enum on load.
    ''' </summary>
    Public Enum eGR_Status
        OPEN
        SOFT
        CLOSE
        HARD
        MLOS
        CTA
    End Enum

    Private Sub frm_GRFroStatusLU_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Business.Globals.Translate.TranslateForm(Me)
        ' Example: Status=2 casts to CLOSE, so Close is checked but disabled and only Open can be
        ' picked. OK then yields either 2 or 0. Integers outside 0–5 match no case and leave the
        ' buttons in their designer state.
        Select Case CType(m_iStatus, eGR_Status)
            Case eGR_Status.CLOSE
                rbClose.Checked = True
                rbClose.Enabled = False
                rbOpen.Enabled = True
                rbCTA.Enabled = False
                rbHard.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False
            Case eGR_Status.CTA
                rbCTA.Checked = True
                rbCTA.Enabled = False
                rbHard.Enabled = True
                rbOpen.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False
            Case eGR_Status.HARD
                rbHard.Checked = True
                rbHard.Enabled = False
                rbOpen.Enabled = True
                rbCTA.Enabled = False
                rbMLOS.Enabled = False
                rbClose.Enabled = False
                rbSoft.Enabled = False
            Case eGR_Status.MLOS
                rbMLOS.Checked = True
                rbMLOS.Enabled = False
                rbHard.Enabled = True
                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbOpen.Enabled = False
                rbSoft.Enabled = False
            Case eGR_Status.OPEN
                rbOpen.Checked = True
                rbOpen.Enabled = False
                rbHard.Enabled = True
                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False
            Case eGR_Status.SOFT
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
        ' Setting DialogResult before closing lets ShowDialog report Cancel. m_iStatus is
        ' untouched here.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' Leave restores the _G image and enter shows the _B image, so each button's hover pair
        ' must stay matched.
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' The first checked button in this order wins. If none is checked, m_iStatus keeps its
        ' incoming value.
        If rbHard.Checked Then
            m_iStatus = eGR_Status.HARD
        ElseIf rbSoft.Checked Then
            m_iStatus = eGR_Status.SOFT
        ElseIf rbOpen.Checked Then
            m_iStatus = eGR_Status.OPEN
        ElseIf rbClose.Checked Then
            m_iStatus = eGR_Status.CLOSE
        ElseIf rbMLOS.Checked Then
            m_iStatus = eGR_Status.MLOS
        ElseIf rbCTA.Checked Then
            m_iStatus = eGR_Status.CTA
        End If

        ' The caller should read Status only when ShowDialog returns OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
