' Offers a menu of reservation sync actions and runs the one chosen in cboOptions. The selected
' index is cast directly to eOption, so the order of the combo items must match the order of the
' enum values. Each action opens a modal form. The unprocessed option first calls
' TwoWay.ProcessCentralRes and then opens frmSyncLog over the same MaxGDSDays window that
' frmTWResUpload uses.
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Utility

Public Class frmTWResUploadOpt
    ''' <summary>
    ''' The values run from 0 to 3 and are matched by position to the items in cboOptions.
    ''' </summary>
    Enum eOption
        SEND_RES
        UNPROCESSED_RES
        RESYNC_RES
        GNRSYNC_RES
    End Enum
    Dim mdatEndDate As Date
    Dim mdatAuditDate As Date
#Region "String Properties"
    ' Common Message Strings
    Public m_sMsg_Please_select_a_valid_opt As String = "Please select a valid option."
#End Region

    Private Sub frmTWResUploadOpt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Preselects the first item, so OK defaults to SEND_RES.
        cboOptions.SelectedIndex = 0
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        Me.pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        Me.pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        Me.pbOK.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        Me.pbOK.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

        ' An index of -1 (nothing selected) or any index above 3 matches no named value and falls
        ' through to Case Else.
        Dim option_ As eOption = CType(cboOptions.SelectedIndex, eOption)
        Select Case option_
            Case eOption.SEND_RES
                Dim splitRes As New frmTWResUpload
                splitRes.ShowDialog()
            Case eOption.UNPROCESSED_RES
                ' Any exception here is reported to the user, and the log below still opens.
                Try
                    'Copy Res from GDS to VR tables
                    TwoWay.ProcessCentralRes()
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                End Try
                Dim form As New frmSyncLog
                form.StartDate = AccountingTimeStamp.Date
                ' Covers MaxGDSDays days including the start day. For example, a start on the 1st
                ' with MaxGDSDays of 10 gives the 10th.
                form.EndDate = DateAdd(DateInterval.Day, VM_TW.MaxGDSDays - 1, form.StartDate)
                form.Mode = 1   'Sync view
                form.ShowDialog()
            Case eOption.RESYNC_RES
                Dim form As New frmTWResResync
                form.ShowDialog()
            Case eOption.GNRSYNC_RES    'Download GNR from Resort Res Worksheet
                Dim form As New frmTWResWorksheet
                form.ShowDialog()
            Case Else
                MsgBox(m_sMsg_Please_select_a_valid_opt)
        End Select

    End Sub

End Class
