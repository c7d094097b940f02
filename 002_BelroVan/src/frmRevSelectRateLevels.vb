' Shows up to eight rate levels, each as an Open/Close radio pair, and writes the user's choices
' back into the list the caller passed in. The constructor keeps that list. Load copies each
' item's flags and description into the group with the matching number and makes the group
' visible. Save copies the radio states back into the same items and closes with OK only when
' Business.RevMan.IsComplete accepts the list. While Load runs, bLoading stops the shared
' CheckedChanged handler from marking items as modified.
#Region "Option Strict/Explicit"
Option Strict On
Option Explicit On
#End Region

Imports BelroVan.Shared.Contracts.Models.RevMan

Public Class frmRevSelectRateLevels
#Region "Declarations"
    ''' <summary>
    ''' Shared with the caller, so edits made by Save are seen outside the form. Index 0 to 7 maps
    ''' to controls numbered 1 to 8. Items past index 7 get no controls and are never shown or
    ''' updated.
    ''' </summary>
    Public RateLevelsToOpenClose As List(Of RateLevelToOpenClose)

    ''' <summary>
    ''' Shown by Save whenever IsComplete rejects the list after write-back.
    ''' </summary>
    Public s_Msg_Every_RateLevel As String = "Every Rate Level must be configured before saving!"

    ''' <summary>
    ''' True only while Load fills the radio buttons, so those programmatic changes are not counted
    ''' as user edits.
    ''' </summary>
    Private bLoading As Boolean
#End Region


#Region "Constructor"
    ''' <summary>
    ''' Stores the reference as given. Load reads its Count, so the list must not be Nothing by the
    ''' time the form loads.
    ''' </summary>
    Public Sub New(ByVal _rateLevelsToClose As List(Of RateLevelToOpenClose))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        RateLevelsToOpenClose = _rateLevelsToClose

    End Sub
#End Region

#Region "Form Events"
    Private Sub frmRevSelectRateLevels_Load(sender As Object, e As EventArgs) Handles Me.Load
        bLoading = True

        ' Example: with three items, groups 1 to 3 are filled and shown, while groups 4 to 8 keep
        ' whatever visibility the designer gave them.
        For i As Integer = 0 To RateLevelsToOpenClose.Count - 1
            Select Case i
                Case 0
                    rbOpen1.Checked = RateLevelsToOpenClose.Item(i).Open
                    lbl1.Text = RateLevelsToOpenClose.Item(i).RateLevelDesc
                    rbClose1.Checked = RateLevelsToOpenClose.Item(i).Close
                    grp1.Visible = True
                Case 1
                    rbOpen2.Checked = RateLevelsToOpenClose.Item(i).Open
                    lbl2.Text = RateLevelsToOpenClose.Item(i).RateLevelDesc
                    rbClose2.Checked = RateLevelsToOpenClose.Item(i).Close
                    grp2.Visible = True
                Case 2
                    rbOpen3.Checked = RateLevelsToOpenClose.Item(i).Open
                    lbl3.Text = RateLevelsToOpenClose.Item(i).RateLevelDesc
                    rbClose3.Checked = RateLevelsToOpenClose.Item(i).Close
                    grp3.Visible = True
                Case 3
                    rbOpen4.Checked = RateLevelsToOpenClose.Item(i).Open
                    lbl4.Text = RateLevelsToOpenClose.Item(i).RateLevelDesc
                    rbClose4.Checked = RateLevelsToOpenClose.Item(i).Close
                    grp4.Visible = True
                Case 4
                    rbOpen5.Checked = RateLevelsToOpenClose.Item(i).Open
                    lbl5.Text = RateLevelsToOpenClose.Item(i).RateLevelDesc
                    rbClose5.Checked = RateLevelsToOpenClose.Item(i).Close
                    grp5.Visible = True
                Case 5
                    rbOpen6.Checked = RateLevelsToOpenClose.Item(i).Open
                    lbl6.Text = RateLevelsToOpenClose.Item(i).RateLevelDesc
                    rbClose6.Checked = RateLevelsToOpenClose.Item(i).Close
                    grp6.Visible = True
                Case 6
                    rbOpen7.Checked = RateLevelsToOpenClose.Item(i).Open
                    lbl7.Text = RateLevelsToOpenClose.Item(i).RateLevelDesc
                    rbClose7.Checked = RateLevelsToOpenClose.Item(i).Close
                    grp7.Visible = True
                Case 7
                    rbOpen8.Checked = RateLevelsToOpenClose.Item(i).Open
                    lbl8.Text = RateLevelsToOpenClose.Item(i).RateLevelDesc
                    rbClose8.Checked = RateLevelsToOpenClose.Item(i).Close
                    grp8.Visible = True
            End Select
        Next
        ' Cleared only after every pair is set, so from here each radio change marks its item as
        ' modified.
        bLoading = False
    End Sub

#End Region

#Region "Picture Clicks"
    Private Sub pbCancel_Click(sender As Object, e As EventArgs) Handles pbCancel.Click
        ' Only Save writes into the list, so cancelling leaves the items as they were when the
        ' form opened.
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub pbSave_Click(sender As Object, e As EventArgs) Handles pbSave.Click
        ' Every mapped item is overwritten from its radio pair, whether or not the user touched
        ' it.
        For i As Integer = 0 To RateLevelsToOpenClose.Count - 1
            Select Case i
                Case 0
                    RateLevelsToOpenClose.Item(i).Open = rbOpen1.Checked
                    RateLevelsToOpenClose.Item(i).Close = rbClose1.Checked
                Case 1
                    RateLevelsToOpenClose.Item(i).Open = rbOpen2.Checked
                    RateLevelsToOpenClose.Item(i).Close = rbClose2.Checked
                Case 2
                    RateLevelsToOpenClose.Item(i).Open = rbOpen3.Checked
                    RateLevelsToOpenClose.Item(i).Close = rbClose3.Checked
                Case 3
                    RateLevelsToOpenClose.Item(i).Open = rbOpen4.Checked
                    RateLevelsToOpenClose.Item(i).Close = rbClose4.Checked
                Case 4
                    RateLevelsToOpenClose.Item(i).Open = rbOpen5.Checked
                    RateLevelsToOpenClose.Item(i).Close = rbClose5.Checked
                Case 5
                    RateLevelsToOpenClose.Item(i).Open = rbOpen6.Checked
                    RateLevelsToOpenClose.Item(i).Close = rbClose6.Checked
                Case 6
                    RateLevelsToOpenClose.Item(i).Open = rbOpen7.Checked
                    RateLevelsToOpenClose.Item(i).Close = rbClose7.Checked
                Case 7
                    RateLevelsToOpenClose.Item(i).Open = rbOpen8.Checked
                    RateLevelsToOpenClose.Item(i).Close = rbClose8.Checked
            End Select
        Next
        ' Validation sees the values just written. When it fails, the items keep those new values
        ' and the dialog stays open for another try.
        If Business.RevMan.IsComplete(RateLevelsToOpenClose) Then
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox(s_Msg_Every_RateLevel)
        End If
    End Sub

    Private Sub pbCancel_MouseEnter(sender As Object, e As EventArgs) Handles pbCancel.MouseEnter
        ' The hover images come from the translation service, so each swap follows the current
        ' language's image set.
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Blue")
    End Sub

    Private Sub pbCancel_MouseLeave(sender As Object, e As EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Grey")
    End Sub

    Private Sub pbSave_MouseEnter(sender As Object, e As EventArgs) Handles pbSave.MouseEnter
        ' Enter and leave always set a fixed image pair, so the button returns to the same picture
        ' after every hover.
        pbSave.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbSave_C")
    End Sub

    Private Sub pbSave_MouseLeave(sender As Object, e As EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbSave_G")
    End Sub
#End Region

#Region "Checked Changed"
    Private Sub rbOpenClose_CheckedChanged(sender As Object, e As EventArgs) Handles rbOpen1.CheckedChanged, rbOpen2.CheckedChanged, rbOpen3.CheckedChanged, rbOpen4.CheckedChanged, rbOpen5.CheckedChanged, rbOpen6.CheckedChanged, rbOpen7.CheckedChanged, rbOpen8.CheckedChanged, rbClose1.CheckedChanged, rbClose2.CheckedChanged, rbClose3.CheckedChanged, rbClose4.CheckedChanged, rbClose5.CheckedChanged, rbClose6.CheckedChanged, rbClose7.CheckedChanged, rbClose8.CheckedChanged
        Dim rbTemp = DirectCast(sender, RadioButton)
        ' The item index comes from the last character of the control name, for example rbClose3
        ' gives 3 - 1 = 2. This only works while every name ends in a single digit 1 to 8. A name
        ' ending in a non-digit makes CInt throw.
        Dim iIndex As Integer = CInt(Strings.Right(rbTemp.Name, 1)) - 1
        ' Changes made by Load are ignored; this runs twice per click because the other button
        ' in the pair clears.
        If bLoading Then Exit Sub
        ' Setting the flag more than once is harmless because it is only ever set to True, never
        ' cleared here.
        RateLevelsToOpenClose.Item(iIndex).IsModified = True
    End Sub
#End Region


End Class
