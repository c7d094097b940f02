' A modal dialog for choosing a tier from 0 to 9 with a group of radio buttons. The caller sets
' Tier before showing the form, and Load checks the matching button. OK copies the checked button
' back into the same field and returns DialogResult.OK. Cancel returns DialogResult.Cancel and
' leaves Tier unchanged. The OK and Cancel images swap on mouse hover.
Imports BelroVan.Business

Public Class frmFroTWTierYieldLU
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Serves as both the input read on Load and the result written on OK, so after Cancel it still
    ''' holds the caller's value.
    ''' </summary>
    Private m_iTier As Integer

    Public Property Tier() As Integer
        Get
            Return m_iTier
        End Get
        Set(ByVal Value As Integer)
            m_iTier = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        'This call is for the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        '
        'Translate the Form Control
        '
        Globals.Translate.TranslateForm(Me)
    End Sub

    ''' <summary>
    ''' Each member equals the stored integer, so the CType on load and the assignments on OK
    ''' convert directly; for example, Tier = 3 checks rbTier3.
    ''' </summary>
    Public Enum eTW_Tier
        BASE = 0
        TIER1 = 1
        TIER2 = 2
        TIER3 = 3
        TIER4 = 4
        TIER5 = 5
        TIER6 = 6
        TIER7 = 7
        TIER8 = 8
        TIER9 = 9
    End Enum

    Private Sub frmFroTWTierYieldLU_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load runs after the constructor's TranslateForm call, so this fixed text replaces any
        ' translated caption on rbBase.
        rbBase.Text = "No Manual Tier"

        ' There is no Case Else, so a Tier outside 0 to 9, such as 12, leaves every button
        ' unchecked.
        Select Case CType(m_iTier, eTW_Tier)
            Case eTW_Tier.BASE
                rbBase.Checked = True
            Case eTW_Tier.TIER1
                rbTier1.Checked = True
            Case eTW_Tier.TIER2
                rbTier2.Checked = True
            Case eTW_Tier.TIER3
                rbTier3.Checked = True
            Case eTW_Tier.TIER4
                rbTier4.Checked = True
            Case eTW_Tier.TIER5
                rbTier5.Checked = True
            Case eTW_Tier.TIER6
                rbTier6.Checked = True
            Case eTW_Tier.TIER7
                rbTier7.Checked = True
            Case eTW_Tier.TIER8
                rbTier8.Checked = True
            Case eTW_Tier.TIER9
                rbTier9.Checked = True
        End Select

    End Sub

    Private Sub pbCancel_Click(sender As Object, e As EventArgs) Handles pbCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(sender As Object, e As EventArgs) Handles pbCancel.MouseLeave
        ' The "_G" image is restored on leave, and MouseEnter shows the "_B" variant.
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

        ' The first checked button wins; if none is checked, m_iTier keeps its previous value.
        If rbBase.Checked = True Then
            m_iTier = eTW_Tier.BASE
        ElseIf rbTier1.Checked = True Then
            m_iTier = eTW_Tier.TIER1
        ElseIf rbTier2.Checked Then
            m_iTier = eTW_Tier.TIER2
        ElseIf rbTier3.Checked Then
            m_iTier = eTW_Tier.TIER3
        ElseIf rbTier4.Checked Then
            m_iTier = eTW_Tier.TIER4
        ElseIf rbTier5.Checked Then
            m_iTier = eTW_Tier.TIER5
        ElseIf rbTier6.Checked Then
            m_iTier = eTW_Tier.TIER6
        ElseIf rbTier7.Checked Then
            m_iTier = eTW_Tier.TIER7
        ElseIf rbTier8.Checked Then
            m_iTier = eTW_Tier.TIER8
        ElseIf rbTier9.Checked Then
            m_iTier = eTW_Tier.TIER9
        End If

        ' Setting DialogResult before Close lets a ShowDialog caller see OK and then read Tier.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
