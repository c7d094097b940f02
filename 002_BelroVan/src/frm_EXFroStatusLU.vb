' Lets the user change a status code stored as an integer whose values follow eEX_Status. The
' caller sets Status before showing the form. On load, the radio for the current status is checked
' and disabled, and only one alternative is enabled. OK writes the chosen radio's code back into
' the same field and closes with DialogResult.OK, so the caller reads Status afterwards. Cancel
' closes without changing it.
Imports BelroVan.Business

Public Class frm_EXFroStatusLU
#Region " Enumerations "
    ''' <summary>
    ''' Members take the implicit values 0 to 5 in declared order (OPEN=0, SOFT=1, CLOSE=2, HARD=3,
    ''' MLOS=4, CTA=5). pbOK_Click writes these numbers as literals, so reordering the enum breaks
    ''' that mapping.
    ''' </summary>
    Public Enum eEX_Status
        OPEN
        SOFT
        CLOSE
        HARD
        MLOS
        CTA
    End Enum
#End Region

#Region " Declarations "
    '' Module level variables.
    Private m_iStatus As Integer

#End Region

#Region " Properties "
    ''' <summary>
    ''' Read by the load handler to pick the starting radio, and overwritten by pbOK_Click with the
    ''' user's choice.
    ''' </summary>
    Public Property Status() As Integer
        Get
            Return m_iStatus
        End Get
        Set(ByVal Value As Integer)
            m_iStatus = Value
        End Set
    End Property

#End Region

#Region " Windows Control "

    Private Sub frm_EXFroStatusLU_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        ' Each branch checks and locks the current status, so the user can only confirm it or
        ' switch to the one enabled radio. CLOSE and HARD offer Open, while OPEN, SOFT, MLOS and
        ' CTA offer Hard. A value outside 0 to 5 matches no case, so load checks and disables no
        ' radio.
        Select Case m_iStatus
            Case eEX_Status.CLOSE
                rbClose.Checked = True
                rbClose.Enabled = False
                rbOpen.Enabled = True

                rbCTA.Enabled = False
                rbHard.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False

            Case eEX_Status.CTA
                rbCTA.Checked = True
                rbCTA.Enabled = False
                rbHard.Enabled = True

                rbOpen.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False

            Case eEX_Status.HARD
                rbHard.Checked = True
                rbHard.Enabled = False

                rbOpen.Enabled = True
                rbCTA.Enabled = False
                rbMLOS.Enabled = False
                rbClose.Enabled = False
                rbSoft.Enabled = False

            Case eEX_Status.MLOS
                rbMLOS.Checked = True
                rbMLOS.Enabled = False
                rbHard.Enabled = True

                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbOpen.Enabled = False
                rbSoft.Enabled = False

            Case eEX_Status.OPEN
                rbOpen.Checked = True
                rbOpen.Enabled = False
                rbHard.Enabled = True

                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbSoft.Enabled = False

            Case eEX_Status.SOFT
                rbSoft.Checked = True
                rbSoft.Enabled = False
                rbHard.Enabled = True

                rbCTA.Enabled = False
                rbClose.Enabled = False
                rbMLOS.Enabled = False
                rbOpen.Enabled = False
        End Select

    End Sub

    Private Sub pbCancel_Click(sender As Object, e As EventArgs) Handles pbCancel.Click
        ' Status keeps the value it had on entry, so a caller checking DialogResult can ignore it.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(sender As Object, e As EventArgs) Handles pbCancel.MouseLeave
        ' The MouseEnter and MouseLeave handlers swap between the _B and _G images from the
        ' translated image set, giving a hover effect on the picture buttons.
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(sender As Object, e As EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseEnter(sender As Object, e As EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(sender As Object, e As EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    Private Sub pbOK_Click(sender As Object, e As EventArgs) Handles pbOK.Click
        ' Tests run from Hard down to CTA, and the first checked radio wins. If none is checked,
        ' m_iStatus keeps its value from load. For example, starting at OPEN (0) and picking Hard
        ' stores 3, which equals eEX_Status.HARD.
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

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

#End Region


End Class
