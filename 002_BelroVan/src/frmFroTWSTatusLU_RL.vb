' A status picker dialog: the caller sets Status, shows the form, and after an OK result reads
' Status and iNumNights back. On load, the button for the current status is checked and disabled.
' The Open button is relabelled with m_sMsg_0x0543b805_Remove for the SOFT, MLOS and CTA statuses.
' The nights box is shown only while SOFT or MLOS is selected. On OK, the checked button is mapped
' back to an eTW_Status value, and any visible nights count must be a number from 2 to 99.
Imports BelroVan.Business.Globals
Imports BelroVan.Business.BusinessEntity

Public Class frmFroTWSTatusLU_RL
    Public m_sMsg_0x0543b805_Remove As String = "Remove"
    ''' <summary>
    ''' Holds an eTW_Status value, which runs from 0 to 5, including MLOS and CTA. Load reads it to
    ''' preselect a button and OK overwrites it. A value outside 0–5 matches no case, so the buttons
    ''' keep their designer state.
    ''' </summary>
    Private m_iStatus As Integer       ' 0-OPEN   1-SOFT    2-CLOSE  3-HARD
    Property Status() As Integer ' 0-OPEN   1-SOFT    2-CLOSE  3-HARD
        Get
            Status = m_iStatus
        End Get
        Set(ByVal Value As Integer)
            m_iStatus = Value
        End Set
    End Property
    ''' <summary>
    ''' This is the nights count returned to the caller. It is 0 for HARD, OPEN, CLOSE and CTA, and
    ''' is parsed from txtNumNights for SOFT and MLOS.
    ''' </summary>
    Public iNumNights As Integer = 0
    Enum eTW_Status
        OPEN = 0
        SOFT = 1
        CLOSE = 2
        HARD = 3
        MLOS = 4
        CTA = 5
    End Enum

    Public Sub New()
        InitializeComponent()
        Translate.TranslateForm(Me)
    End Sub

    Private Sub frmFroTWSTatusLU_RL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The current status is shown checked but disabled, so the user picks a different one.
        ' rbClose is disabled in every case, including CLOSE, so Close can only ever appear as the
        ' current status.
        Select Case m_iStatus
            Case eTW_Status.OPEN : rbOpen.Checked = True : rbOpen.Enabled = False : rbHard.Enabled = True : rbCTA.Enabled = True : rbClose.Enabled = False : rbMLOS.Enabled = True : rbSoft.Enabled = True
            Case eTW_Status.SOFT
                rbSoft.Checked = True : rbSoft.Enabled = False : rbHard.Enabled = True : rbCTA.Enabled = True : rbClose.Enabled = False : rbMLOS.Enabled = True : rbOpen.Enabled = True
                ' For SOFT, the nights box is made visible and editable, so the user can change
                ' the count or pick another status.
                rbOpen.Text = m_sMsg_0x0543b805_Remove : txtNumNights.Visible = True : txtNumNights.Enabled = True
            Case eTW_Status.CLOSE
                rbClose.Checked = True : rbClose.Enabled = False : rbOpen.Enabled = True : rbHard.Enabled = True : rbSoft.Enabled = True : rbMLOS.Enabled = True : rbCTA.Enabled = True : txtNumNights.Visible = False
            Case eTW_Status.HARD
                rbHard.Checked = True : rbHard.Enabled = False : rbOpen.Enabled = True : rbCTA.Enabled = True : rbMLOS.Enabled = True : rbClose.Enabled = False : rbSoft.Enabled = True : txtNumNights.Visible = False
            Case eTW_Status.MLOS
                rbMLOS.Checked = True : rbMLOS.Enabled = False : rbHard.Enabled = True : rbCTA.Enabled = True : rbClose.Enabled = False : rbOpen.Enabled = True : rbSoft.Enabled = True
                rbOpen.Text = m_sMsg_0x0543b805_Remove : txtNumNights.Visible = True : txtNumNights.Enabled = True
            Case eTW_Status.CTA
                rbCTA.Checked = True : rbCTA.Enabled = False : rbHard.Enabled = True : rbOpen.Enabled = True : rbClose.Enabled = False : rbMLOS.Enabled = True : rbSoft.Enabled = True
                ' CTA takes no nights, so the box stays hidden even though Open is relabelled.
                rbOpen.Text = m_sMsg_0x0543b805_Remove : txtNumNights.Visible = False
        End Select

    End Sub

    'UPGRADE_WARNING: Event pbCancel.MouseEnter may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        ' Hover swaps in the translated "_B" image, and MouseLeave restores the "_G" one.
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    'UPGRADE_WARNING: Event pbOK.MouseEnter may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        ' m_iStatus and iNumNights are left untouched, so the caller sees the values it passed in.
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        If rbHard.Checked = True Then
            m_iStatus = eTW_Status.HARD
            iNumNights = 0
        ElseIf rbSoft.Checked = True Then
            m_iStatus = eTW_Status.SOFT
            ' Non-numeric text is replaced by 2 and the dialog stays open. m_iStatus has already
            ' been set to SOFT at this point, and the user must press OK again.
            If Not IsNumeric(txtNumNights.Text) Then txtNumNights.Text = 2 : txtNumNights.Focus() : Exit Sub
            iNumNights = CInt(txtNumNights.Text)
        ElseIf rbOpen.Checked = True Then
            m_iStatus = eTW_Status.OPEN
            iNumNights = 0
        ElseIf rbClose.Checked = True Then
            m_iStatus = eTW_Status.CLOSE
            iNumNights = 0
        ElseIf rbMLOS.Checked = True Then
            m_iStatus = eTW_Status.MLOS
            If Not IsNumeric(txtNumNights.Text) Then txtNumNights.Text = 2 : txtNumNights.Focus() : Exit Sub
            iNumNights = CInt(txtNumNights.Text)
        ElseIf rbCTA.Checked = True Then
            m_iStatus = eTW_Status.CTA
            iNumNights = 0
        End If
        ' This runs after iNumNights has been assigned. For example, entering "1" leaves
        ' iNumNights = 1, resets the box to 2 and keeps the form open, so the caller never
        ' receives 1 through an OK result.
        If txtNumNights.Visible = True Then
            If (IsNumeric(txtNumNights.Text)) Then
                If CInt(txtNumNights.Text) < 2 OrElse CInt(txtNumNights.Text) > 99 Then
                    txtNumNights.Text = 2
                    txtNumNights.Focus()
                    Exit Sub
                End If
            End If
        End If
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    'UPGRADE_ISSUE: Event argument e is never used. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    'UPGRADE_WARNING: Event txtNumNights.LostFocus may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub txtNumNights_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumNights.LostFocus
        ' This applies the same 2–99 correction when the box loses focus. The Catch handles text
        ' that IsNumeric accepts but CInt cannot hold, such as "99999999999", by resetting the box
        ' to 2.
        Try
            If txtNumNights.Visible = True Then
                If (IsNumeric(txtNumNights.Text)) Then
                    If CInt(txtNumNights.Text) < 2 OrElse CInt(txtNumNights.Text) > 99 Then
                        txtNumNights.Text = 2
                        txtNumNights.Focus()
                    End If
                End If
            End If
        Catch ex As Exception
            txtNumNights.Text = 2
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all six buttons. It fires for both the button being unchecked and the one
    ''' being checked, and each time it reads the final checked state. The nights box is moved to
    ''' the selected row by copying that button's Top.
    ''' </summary>
    Private Sub rbMLOS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbMLOS.CheckedChanged, rbSoft.CheckedChanged, rbOpen.CheckedChanged, rbClose.CheckedChanged, rbHard.CheckedChanged, rbCTA.CheckedChanged
        If rbHard.Checked = True Then
            txtNumNights.Visible = False
        ElseIf rbSoft.Checked = True Then
            txtNumNights.Top = rbSoft.Top
            txtNumNights.Visible = True
        ElseIf rbOpen.Checked = True Then
            txtNumNights.Visible = False
        ElseIf rbClose.Checked = True Then
            txtNumNights.Visible = False

        ElseIf rbMLOS.Checked = True Then
            txtNumNights.Top = rbMLOS.Top
            txtNumNights.Visible = True
        ElseIf rbCTA.Checked = True Then
            txtNumNights.Visible = False
        End If
    End Sub

End Class
