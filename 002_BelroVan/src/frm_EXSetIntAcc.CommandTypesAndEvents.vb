' Event handlers for the interface-account setup form. They open child dialogs for room types,
' overrides and season copying, print a recap, check that the remote booking server answers, and
' guard grid edits. Before the room-type and season-copy follow-ups, pending discounts, room types
' and seasons are applied and saved. Afterwards the form reloads through frm_EXSetIntAcc_Load so
' its grids show the stored state. The room-type path also empties m_aCmdList, sending each queued
' command to DeviceServer according to its eCmdType. Option Compare Text makes string comparisons
' in this file case-insensitive.
Option Compare Text

Imports System
Imports System.Collections
Imports Microsoft.VisualBasic
Imports BelroVan.Business.Expedia
Imports VMB = BelroVan.Business

Partial Public Class frm_EXSetIntAcc
    Inherits System.Windows.Forms.Form

#Region "Form Controls/Variables"

#End Region

    ''' <summary>
    ''' Command kinds that queued entries carry in their ID. The send loop below maps PGUARANTEE,
    ''' POVERALL, PRATE, PSPECIFIC and PSTATUS to matching enFNCodesToEX codes; PCLOSE and POPEN
    ''' match no case and are passed over.
    ''' </summary>
    Public Enum eCmdType
        PCLOSE
        POPEN
        POVERALL
        PSPECIFIC
        PGUARANTEE
        PRATE
        PSTATUS
    End Enum


#Region "Form Validations/Logic"

    Private Sub pbRmType_Click(sender As Object, e As EventArgs) Handles pbRmType.Click

        'this function is not available to Expedia users
        If VMB.Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            MsgBox(m_sMsg_Option_not_available_for + vbCrLf + m_sMsg_Please_call_support, , m_sMsg_Invalid_User_Rights)
            Exit Sub
        End If

        ' The dialog is modal, so the apply, save and send steps below run only after the user
        ' closes it.
        Dim rmtype As New frm_EXSetRmType
        rmtype.Location = Me.PointToScreen(Me.Location)
        rmtype.BringToFront()
        rmtype.ShowDialog()
        rmtype.Dispose()

        Dim oCmd As Object
        Dim sMsg As String = ""
        Cursor.Current = Cursors.WaitCursor
        ' Order matters: the three Apply calls push grid edits into the data before sbSaveData
        ' stores it, so what is sent reflects the latest edits.
        ApplyDiscounts()
        ApplyRoomTypes()
        ApplySeasons()
        sbSaveData()
        If m_aCmdList.Count > 0 Then
            ' oCmd is typed Object, so ID and Description are late-bound at run time. An entry
            ' lacking them throws inside the Try and is handled like a send failure.
            For Each oCmd In m_aCmdList
                Try
                    Select Case oCmd.ID
                        Case eCmdType.PGUARANTEE
                            ' sMsg records which command was being sent so the error box can name
                            ' it.
                            sMsg = "PGUARANTEE  " & oCmd.Description
                            VMB.Globals.DeviceServer.sbSendEX(VMB.enFNCodesToEX.PGuarantee, oCmd.Description)

                        Case eCmdType.POVERALL
                            sMsg = "POVERALL  " & oCmd.Description
                            VMB.Globals.DeviceServer.sbSendEX(VMB.enFNCodesToEX.POverall, oCmd.Description)

                        Case eCmdType.PRATE
                            sMsg = "PRATE  " & oCmd.Description
                            VMB.Globals.DeviceServer.sbSendEX(VMB.enFNCodesToEX.PRate, oCmd.Description)

                        Case eCmdType.PSPECIFIC
                            sMsg = "PSPECIFIC  " & oCmd.Description
                            VMB.Globals.DeviceServer.sbSendEX(VMB.enFNCodesToEX.PSpecific, oCmd.Description)

                        Case eCmdType.PSTATUS
                            sMsg = "PSTATUS  " & oCmd.Description
                            VMB.Globals.DeviceServer.sbSendEX(VMB.enFNCodesToEX.PSTATUS, oCmd.Description)


                    End Select
                Catch ex As Exception
                    ' Only the first failure shows a box, because m_bTWErrorDisplayed is not reset
                    ' here. The loop keeps sending the remaining commands after a failure.
                    If Not m_bTWErrorDisplayed Then
                        MsgBox(m_sMsg_EX_Send_Error + ": " + vbCrLf + vbCrLf + sMsg + vbCrLf + vbCrLf + ex.Message, MsgBoxStyle.Critical)
                        m_bTWErrorDisplayed = True
                    End If
                End Try

            Next
        End If

        ' The queue is cleared whether or not each send succeeded, so a failed command is not
        ' retried on the next click.
        m_aCmdList.Clear()
        Cursor.Current = Cursors.Arrow

        'load form
        frm_EXSetIntAcc_Load(Nothing, Nothing)

    End Sub 'pbRmType_Click

    Private Sub grdEXRT_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdEXRT.AfterEdit
        ' bFormLoaded keeps values written during loading from triggering this check.
        If bFormLoaded Then
            ' A -1 in column 0 marks a row whose room type is not set up. The edit is undone by
            ' resetting columns 3 to 5 and cancelling.
            If grdEXRT(e.Row, 0) = -1 Then
                MsgBox(m_sMsg_Please_setup_this_Room_Ty)
                grdEXRT(e.Row, 3) = 0
                grdEXRT(e.Row, 4) = -1
                grdEXRT(e.Row, 5) = False
                e.Cancel = True
                Exit Sub
            End If

            ' Column 5 becomes True after an accepted edit and False when the row is rejected.
            grdEXRT(e.Row, 5) = True
        End If

    End Sub

    Private Sub btnPCAlloc_Click(sender As Object, e As EventArgs) Handles btnPCAlloc.Click
        Dim f As New frmSetTWPCOverride()
        f.StartingLoc = Me.PointToScreen(Location)
        f.ShowDialog()
        f.Dispose()

    End Sub 'btnPCAlloc_Click

    Private Sub grdEXAlloc_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdEXAlloc.BeforeEdit
        ' Only column 8 is guarded. UpdateCRSStatus gets the row's column 2 value, and a False
        ' result cancels the edit before the editor opens.
        If e.Col = 8 AndAlso Not UpdateCRSStatus(grdEXAlloc(e.Row, 2)) Then e.Cancel = True
    End Sub

    Private Sub grdEXRT_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdEXRT.BeforeEdit
    End Sub


#End Region

#Region "Expedia Seasons Copy"
    Private Sub pbCopy_MouseLeave(sender As Object, e As EventArgs) Handles pbCopy.MouseLeave
        ' Leave shows the _G image and enter shows _C, giving a hover highlight; the recap button
        ' does the same with _G and _B.
        pbCopy.Image = VMB.Globals.translate.GetTranslatedImage("frmPics", "pbCopy_G")
    End Sub 'pbCopy_MouseLeave

    Private Sub pbCopy_MouseEnter(sender As Object, e As EventArgs) Handles pbCopy.MouseEnter
        pbCopy.Image = VMB.Globals.translate.GetTranslatedImage("frmPics", "pbCopy_C")
    End Sub 'pbCopy_MouseEnter

    Private Sub pbCopy_Click(sender As Object, e As EventArgs) Handles pbCopy.Click
        Dim oCopySeasons As New frm_EXSetRatCopy
        ' With no selected season (ID 0 or less), nothing is saved or shown, but the dialog object
        ' is still created and disposed.
        If m_iSelectedVMSeasonID > 0 Then
            Cursor.Current = Cursors.WaitCursor
            ApplyDiscounts()
            ApplyRoomTypes()
            ApplySeasons()
            sbSaveData()
            ' The copy dialog gets the source season plus the weekday and weekend confirmation and
            ' cancellation IDs, so copies carry the same settings.
            oCopySeasons.SourceSeasonID = m_iSelectedVMSeasonID
            oCopySeasons.ExpediaSetup = True
            oCopySeasons.WDConfirmID = m_iWDConfirmID
            oCopySeasons.WEConfirmID = m_iWEConfirmID
            oCopySeasons.WDCXLID = m_iWDCXLID
            oCopySeasons.WECXLID = m_iWECXLID
            If oCopySeasons.ShowDialog() = DialogResult.OK Then
                Dim DestSeasonID As Integer
                DestSeasonID = oCopySeasons.DestSeasonID
                ' Only an OK result reloads the form; a cancelled copy leaves the grids unchanged.
                frm_EXSetIntAcc_Load(Nothing, Nothing)
            End If
        End If
        oCopySeasons.Dispose()

    End Sub 'pbCopy_Click
#End Region

#Region "Recap Report"
    Private Sub pbRecap_Click(sender As Object, e As EventArgs) Handles pbRecap.Click
        Dim oRecap As New VMB.PrintBWTWRecap
        ' With ShowPrintDialog True, the user picks a printer before printing.
        oRecap.ShowPrintDialog = True
        oRecap.PrintRecap()
    End Sub

    Private Sub pbRecap_MouseEnter(sender As Object, e As EventArgs) Handles pbRecap.MouseEnter
        pbRecap.Image = VMB.Globals.translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub 'pbRecap_MouseEnter

    Private Sub pbRecap_MouseLeave(sender As Object, e As EventArgs) Handles pbRecap.MouseLeave
        pbRecap.Image = VMB.Globals.translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub 'pbRecap_MouseLeave

#End Region

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
    End Sub

    Private Sub btnPing_Click(sender As Object, e As EventArgs) Handles btnPing.Click
        Dim WC As New System.Net.WebClient

        Dim dquote As String = Chr(34)
        Dim carrig As String = Chr(13)
        Dim XMLdoc As String
        Dim ByteResponse() As Byte
        Dim ByteArrayXML() As Byte

        Try
            XMLdoc = ""

            XMLdoc = "<?xml version=" & dquote & "1.0" & dquote & " encoding=" & dquote & "UTF-8" & dquote & "?>" & carrig
            XMLdoc = XMLdoc & "<BookingRetrievalRQ xmlns=" & dquote & "http://www.expediaconnect.com/EQC/BR/2007/02" & dquote
            XMLdoc = XMLdoc & " xmlns:xsi=" & dquote & "http://www.w3.org/2001/XMLSchema-instance" & dquote & ">" & carrig
            ' SecurityElement.Escape turns quotes, ampersands and angle brackets in the user name
            ' and password into XML entities, so they cannot break the attribute values.
            XMLdoc = XMLdoc & "<Authentication username=" & dquote & System.Security.SecurityElement.Escape(VMB.Globals.VM_EX.User) & dquote & " password=" & dquote & System.Security.SecurityElement.Escape(VMB.Globals.VM_EX.Pwd) & dquote & "/>" & carrig
            XMLdoc = XMLdoc & "<Hotel id=" & dquote & "0000" & dquote & "/>" & carrig
            XMLdoc = XMLdoc & "</BookingRetrievalRQ>"

            ByteArrayXML = System.Text.ASCIIEncoding.UTF8.GetBytes(XMLdoc)
            WC.Headers.Add("Content-Type", "application/x-www-form-urlencoded")
            ' Any reply counts as online, since the response is decoded but not inspected. A
            ' network error or an HTTP error status makes UploadData throw a WebException, which
            ' reports offline.
            ByteResponse = WC.UploadData(VMB.Globals.VM_EX.URL_Request, ByteArrayXML)

            Dim strResponse As String = System.Text.ASCIIEncoding.UTF8.GetString(ByteResponse)

            MsgBox(m_sMsg_Expedia_server_is_online)
        Catch ex As Exception
            MsgBox(m_sMsg_Expedia_server_is_not_onl)
        Finally
            WC.Dispose()
        End Try
    End Sub

End Class 'frm_EXSetIntAcc
