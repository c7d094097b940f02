' Lets the user change one status value held as an Integer from eTW_Status. The caller sets Status
' before showing the form. On load, the matching radio button is checked and locked, and only one
' alternative is left enabled. OK writes the checked button back into Status and closes with
' DialogResult.OK. Cancel closes with DialogResult.Cancel and leaves Status untouched. The mouse
' handlers only swap button images.
Option Explicit On
Option Strict On

#Region " Imports "
Imports BelroVan.Business
#End Region

Public Class frmFroTWSTatusLU
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)

    End Sub

    ''' <summary>
    ''' Holds the caller's value until pbOK_Click overwrites it, so a cancelled dialog returns
    ''' exactly what was passed in.
    ''' </summary>
    Private m_iStatus As Integer
    Public Property Status() As Integer
        'return current selected Status index
        Get
            Return Me.m_iStatus
        End Get
        Set(ByVal Value As Integer)
            Me.m_iStatus = Value
        End Set
    End Property

    ''' <summary>
    ''' Members take 0 to 5 in declaration order (OPEN=0, SOFT=1, CLOSE=2, HARD=3, MLOS=4, CTA=5),
    ''' and Status stores these numbers as a plain Integer.
    ''' </summary>
    Public Enum eTW_Status
        OPEN
        SOFT
        CLOSE
        HARD
        MLOS
        CTA
    End Enum

    Private Sub frmFroTWSTatusLU_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        'check active status
        Select Case Me.m_iStatus
            Case eTW_Status.CLOSE
                '2 status
                Me.rbClose.Checked = True
                Me.rbClose.Enabled = False
                Me.rbOpen.Enabled = True
                Me.rbHard.Enabled = False
                Me.rbSoft.Enabled = False
                Me.rbMLOS.Enabled = False
                Me.rbCTA.Enabled = False
            Case eTW_Status.CTA
                '2 status
                Me.rbCTA.Checked = True
                Me.rbCTA.Enabled = False
                Me.rbHard.Enabled = True
                Me.rbOpen.Enabled = False
                Me.rbClose.Enabled = False
                Me.rbMLOS.Enabled = False
                Me.rbSoft.Enabled = False
            Case eTW_Status.HARD
                '2 status
                Me.rbHard.Checked = True
                Me.rbHard.Enabled = False
                Me.rbOpen.Enabled = True
                Me.rbCTA.Enabled = False
                Me.rbMLOS.Enabled = False
                Me.rbClose.Enabled = False
                Me.rbSoft.Enabled = False
            Case eTW_Status.MLOS
                '2 status
                Me.rbMLOS.Checked = True
                Me.rbMLOS.Enabled = False
                Me.rbHard.Enabled = True
                Me.rbCTA.Enabled = False
                Me.rbClose.Enabled = False
                Me.rbOpen.Enabled = False
                Me.rbSoft.Enabled = False
            Case eTW_Status.OPEN
                Me.rbOpen.Checked = True
                Me.rbOpen.Enabled = False
                Me.rbHard.Enabled = True
                Me.rbCTA.Enabled = False
                Me.rbClose.Enabled = False
                Me.rbMLOS.Enabled = False
                Me.rbSoft.Enabled = False
            Case eTW_Status.SOFT
                Me.rbSoft.Checked = True
                Me.rbSoft.Enabled = False
                Me.rbHard.Enabled = True
                Me.rbCTA.Enabled = False
                Me.rbClose.Enabled = False
                Me.rbMLOS.Enabled = False
                Me.rbOpen.Enabled = False
        End Select


    End Sub

    ''' <summary>
    ''' Because pbOK_Click never runs on this path, m_iStatus keeps its incoming value.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The images come from the translation resources by name, and the _G and _B variants alternate
    ''' as the pointer leaves and enters.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' Only one button can be checked, so the order of these tests does not matter. For
        ' example, Status 3 (HARD) leaves only rbOpen enabled; choosing it and pressing OK stores
        ' 0. If no button is checked, m_iStatus keeps its value.
        If rbHard.Checked Then
            m_iStatus = eTW_Status.HARD
        ElseIf rbSoft.Checked Then
            m_iStatus = eTW_Status.SOFT
        ElseIf rbOpen.Checked Then
            m_iStatus = eTW_Status.OPEN
        ElseIf rbClose.Checked Then
            m_iStatus = eTW_Status.CLOSE
        ElseIf rbMLOS.Checked Then
            m_iStatus = eTW_Status.MLOS
        ElseIf rbCTA.Checked Then
            m_iStatus = eTW_Status.CTA
        End If

        ' A caller using ShowDialog sees OK and can then read the updated Status property.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
