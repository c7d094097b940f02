' Keeps a per-control "modified" flag for the form's paired filter fields and sets those flags
' from user events once the form has loaded. The eCTRL_ID values index the m_lCtrlsModified array,
' which DisableControls and the handlers here share. Enabling a second field depends on key input
' into the first. Closing releases the history table and child controls. Option Compare Text makes
' the string comparisons below case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports BelroVan.Business.SAM
Imports BelroVan.Business
Imports BelroVan.Components.Components.Messaging
Imports BelroVan.Shared.Common.Extensions
Imports BelroVan.Business.validator
Imports BelroVan.Components.Components.Crypto
Imports BelroVan.Components.Components.Reports
Imports BelroVan.Constants.CR
Imports System.ComponentModel

Partial Public Class frmSAMMarGue
    Inherits System.Windows.Forms.Form

#Region " Declarations "
    ''' <summary>
    ''' Range pairs sit on adjacent indices, first then second, and the last value is 43, so
    ''' m_lCtrlsModified must hold at least 44 entries.
    ''' </summary>
    Private Enum eCTRL_ID               'Ids to the array which hold the value whether the control is modified or not

        cboMailing = 0
        cboGuestType = 1

        cboSource1 = 2
        cboSource2 = 3

        cboMarket1 = 4
        cboMarket2 = 5

        cboReferral1 = 6
        cboReferral2 = 7

        cboReason1 = 8
        cboReason2 = 9

        cboDiscount1 = 10
        cboDiscount2 = 11

        txtZip1 = 12
        txtZip2 = 13

        txtState1 = 14
        txtState2 = 15
        cboCountry1 = 16
        cboCountry2 = 17

        cboFax = 18         'Demographic
        cboEmail = 19

        txtResArrival1 = 20     'Reservation Information
        txtResArrival2 = 21

        txtResMade1 = 22
        txtResMade2 = 23

        txtIncentiveNumber1 = 24
        txtIncentiveNumber2 = 25

        txtEffDate1 = 26
        txtEffDate2 = 27

        txtYTDRev1 = 28             'Statistical Information
        txtYTDRev2 = 29

        txtYTDNights1 = 30
        txtYTDNights2 = 31

        txtOverRev1 = 32
        txtOverRev2 = 33

        txtOverNights1 = 34
        txtOverNights2 = 35

        txtIncentiveRev1 = 36
        txtIncentiveRev2 = 37

        txtIncentiveNights1 = 38
        txtIncentiveNights2 = 39

        txtBirthday1 = 40

        txtBirthday2 = 41

        cboResStatus = 42                  'Reservation Information
        cboClubMember = 43                 'Reservation Information
    End Enum

#End Region

#Region " Methods "
    ''' <summary>
    ''' Starts most second-of-pair fields and their pbXxxEnd picture boxes disabled, and also
    ''' txtState1, which txtState_KeyUp re-enables once txtState has text.
    ''' </summary>
    Private Sub DisableControls()
        cboSource2.Enabled = False
        txtState1.Enabled = False
        cboCountry2.Enabled = False
        txtZip2.Enabled = False
        cboMarket2.Enabled = False
        cboReferral2.Enabled = False
        cboReason2.Enabled = False
        cboDiscount2.Enabled = False

        txtBirthday2.Enabled = False
        pbBirthdayEnd.Enabled = False
        txtResArrival2.Enabled = False
        pbArrivalEnd.Enabled = False
        txtResMade2.Enabled = False
        pbMadeEnd.Enabled = False
        txtYTDRev2.Enabled = False
        txtYTDNights2.Enabled = False
        txtOverRev2.Enabled = False
        txtOverNights2.Enabled = False
        txtIncentiveNumber2.Enabled = False
        txtEffDate2.Enabled = False
        pbEffectiveEnd.Enabled = False

        txtIncentiveRev2.Enabled = False
        txtIncentiveNights2.Enabled = False

    End Sub

#End Region

#Region " Event Handlers "
    ''' <summary>
    ''' The history table is cleared only when it has rows; an empty table is left as it is.
    ''' </summary>
    Private Sub frmSAMMarGue_Closing(sender As Object, e As CancelEventArgs) Handles Me.FormClosing

        'Consolidated History Log
        If mdtGuestHistory IsNot Nothing AndAlso mdtGuestHistory.Rows.Count > 0 Then
            mdtGuestHistory.Clear()
            mdtGuestHistory.Dispose()
            mdtGuestHistory = Nothing
        End If


        Dim ctl As Control
        ' Walks backward because disposing a child removes it from Me.Controls, which shifts later
        ' indices; a forward loop would skip controls.
        For i As Integer = Me.Controls.Count - 1 To 0 Step -1
            ctl = Me.Controls(i)
            If ctl IsNot Nothing AndAlso Not ctl.Disposing Then
                ctl.Dispose()
            End If
        Next i

        ' Waits for finalizers already queued, then forces a collection of the freed controls and
        ' table.
        GC.WaitForPendingFinalizers()
        GC.Collect()
    End Sub

    Private Sub cboClubMember_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboClubMember.SelectedIndexChanged
        ' Ignores selection changes raised while m_bLoaded is still False, so filling the combo at
        ' load does not mark it modified.
        If m_bLoaded = False Then Exit Sub
        ' Choosing the m_sMsg_All entry, in any letter case, clears the flag, so only a specific
        ' value counts as a change.
        If cboClubMember.Text <> m_sMsg_All Then
            m_lCtrlsModified(eCTRL_ID.cboClubMember) = True
        Else
            m_lCtrlsModified(eCTRL_ID.cboClubMember) = False
        End If
    End Sub

    Private Sub cboResStatus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboResStatus.SelectedIndexChanged
        If m_bLoaded = False Then Exit Sub
        If cboResStatus.Text <> m_sMsg_All Then
            m_lCtrlsModified(eCTRL_ID.cboResStatus) = True
        Else
            m_lCtrlsModified(eCTRL_ID.cboResStatus) = False
        End If
    End Sub

    Private Sub txtState_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtState.KeyUp
        ' A qualifying key with non-blank text marks txtState1 and enables it. Blank or all-space
        ' text is ignored and leaves the flag as it was.
        If IsModKey(e) AndAlso Trim(txtState.Text) <> "" Then
            m_lCtrlsModified(eCTRL_ID.txtState1) = True
            txtState1.Enabled = True
        End If
    End Sub

    Private Sub txtState1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtState1.KeyUp
        ' A qualifying key with non-blank text marks the txtState2 slot, and no control is
        ' enabled. Clearing the text later does not reset the flag.
        If IsModKey(e) AndAlso Trim(txtState1.Text) <> "" Then
            m_lCtrlsModified(eCTRL_ID.txtState2) = True
        End If
    End Sub
#End Region

End Class
