' Handles toolbar clicks and hover effects on the front office MDI form: opening the supervisor
' guest-request screen as a child, starting an external tool, producing a group proforma invoice
' by print or email, passing tax actions to the cashier detail form, and switching to the booking
' screen. The proforma path runs from btnGroupProforma_Click through GetSelectedLanguageId and
' then either DoEmailWork or a print dialog. It reads status, language, confirmation method and
' address from the NewMDIGro child, so that child must exist. Option Compare Text makes string
' comparisons here, such as the "Email" check, case-insensitive.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Data.DataAccess
Imports System.Drawing.Printing
Imports BelroVan.Shared.Contracts.Interfaces
Imports System.IO
Imports BelroVan.Business
Imports System.Text.RegularExpressions

Partial Public Class frmFrontOffice
    Inherits System.Windows.Forms.Form

#Region "Dictionary Translation:"

#End Region 'Ticket #452

#Region "Module level variables:"

#End Region

    ''' <summary>
    ''' Do button click tasks
    ''' </summary>
    Private Sub lblGuestRequestsPending_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblGuestRequestsPending.Click
        ' Declared as Object outside the Try so the Catch can dispose it; the calls in the With
        ' block are therefore late-bound.
        Dim oFrmRes As Object

        ' Only supervisors get the screen; everyone else sees the access-denied message.
        If Globals.VM_EmpLogIn.AccessFRONTOFFICE_SUPERVISOR = True Then
            ' The current button visibility is saved so the Catch can put the sub-navigation
            ' buttons back if opening the child fails.
            Dim bSubCloseVisible As Boolean = Me.btnSubClose.Visible
            Dim bSubCancelVisible As Boolean = Me.btnSubCancel.Visible
            Try
                subClose.BringToFront() 'close the sub nav. window
                Me.btnSubClose.Visible = True
                Me.btnSubCancel.Visible = False

#Region "Multi Language help"
                StatusBarPanel2.Text = m_sMsg_SUPERVISOR + " - " + m_sMsg_GUEST_REQUEST
#End Region
                oFrmRes = New frmFroSupResSrq(True)
                With oFrmRes
                    ' Layout is suspended around the position, parent and dock changes so the
                    ' child is laid out once, after Show.
                    .SuspendLayout()
                    .Location = New Point(0, 0)
                    .MdiParent = Me
                    .Dock = DockStyle.Fill
                    .BringToFront()

                    .Show()
                    .ResumeLayout()
                End With
            Catch ex As Exception
                If oFrmRes IsNot Nothing Then oFrmRes.Dispose()
                Me.btnSubClose.Visible = bSubCloseVisible
                Me.btnSubCancel.Visible = bSubCancelVisible
                MsgBox(ex.Message)
            End Try

        Else
            MsgBox(m_sMsg_Access_Denied)
        End If
    End Sub

    Private Sub pbLogo_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbLogo.MouseLeave
        Cursor.Current = Cursors.Default

        'Training mode pictures are different in some screens - ticket #242
        If Globals.VM_App.bTrainingMode Then
            ' The sender is the logo picture box; leaving it restores the logo that matches
            ' training or normal mode.
            sender.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLogo_Train")
        Else
            sender.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLogo")
        End If

    End Sub

#Region "Local Server Fix"

    Private Sub PbVMOnline_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PbVMOnline.Click

        ' The tool is looked up in the executable's folder, whatever the working directory is.
        Dim info As System.Diagnostics.ProcessStartInfo = New System.Diagnostics.ProcessStartInfo(Application.StartupPath & "\vmImageSupport.exe")
        ' The tool is started and not waited on; the form carries on at once.
        info.WindowStyle = ProcessWindowStyle.Normal
        System.Diagnostics.Process.Start(info)

    End Sub

#End Region

    Private Function GetSelectedLanguageId() As Integer
        ' CInt(Nothing) yields 0, so an empty selection falls through to the default language, as
        ' does any id of zero or below.
        Dim languageId As Integer = CInt(NewMDIGro.cboLanguage.SelectedValue)

        If languageId <= 0 Then
            languageId = LanguagePreference.GetDefaultLanguageID()
        End If

        Return languageId
    End Function

    Private Sub btnGroupProforma_Click(sender As Object, e As EventArgs) Handles btnGroupProforma.Click
        ' A proforma is only made for PreRegistered, CheckedIn or Saved groups; any other status
        ' shows the already-checked-in message.
        If NewMDIGro.ResStatus <> modMain.ResStatus.PreRegistered AndAlso NewMDIGro.ResStatus <> modMain.ResStatus.CheckedIn AndAlso NewMDIGro.ResStatus <> modMain.ResStatus.Saved Then
            MsgBox(m_sMsg_Group_already_checked_in, MsgBoxStyle.OkOnly)
        Else
            Dim languageId As Integer = GetSelectedLanguageId()
            Dim GSFID As Integer = Reports.FirstGroupSubFolioID(NewMDIGro.miGroupAllocationID)
            ' Built before the branch but used only for printing; the email path builds its own
            ' invoice.
            Dim invoice As New Proforma.ProformaInvoiceForGroup(languageId, GSFID)
            ' Email is chosen when the combo value is 2 or its trimmed text is "Email" in any
            ' case.
            Dim isValidEmail As Boolean = NewMDIGro.cboConf.SelectedValue = 2 Or Trim(NewMDIGro.cboConf.Text) = "Email"
            Dim isValidEmailText As Boolean = System.Text.RegularExpressions.Regex.IsMatch(NewMDIGro.txtEmail.Text, "^([\w-\.]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([\w-]+\.)+))([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$")
            ' Both tests must pass; otherwise the invoice goes to the print dialog instead, with
            ' no message about the address.
            If isValidEmail And isValidEmailText Then
                DoEmailWork(languageId, GSFID)
            Else
                ProformaInvoiceHelper.PrintInvoiceUsingDialog(invoice)
            End If
        End If
    End Sub

    Private Sub DoEmailWork(languageId As Integer, GSFID As Integer)
        Dim regCardLetter As New RegCardConfirmLetterGRP
        Dim LetterID As Integer = 0

        Dim ConfNumber As Integer = 0
        Dim ResStatusID As Integer = 0
        Dim dAdvDeposit As Decimal = 0
        Dim rst As DataTable
        Dim sSQL As String = ""

        ' The sub-folio id is an Integer and is joined straight into the call; only the first
        ' returned row is read.
        sSQL = "SELECT *, '' AS Text FROM dbo.udf_VM_RegConfirmHdrGRP(" & GSFID & ") "
        rst = Globals.SQLServer.ExecSQLReturnDT(sSQL, "NewTable")

        If Not rst Is Nothing AndAlso rst.Rows.Count > 0 Then
            ' Only a negative deposit is kept, with its sign flipped: -150 becomes 150, while 200
            ' or null leaves 0.
            If rst.Rows(0)("AdvDeposit") IsNot Convert.DBNull AndAlso CDec(rst.Rows(0)("AdvDeposit")) < 0 Then
                dAdvDeposit = CDec(rst.Rows(0)("AdvDeposit")) * -1
            End If
            If rst.Rows(0)("ResStatusID") IsNot Convert.DBNull Then
                ' Stays 0 when there is no row or the status is null.
                ResStatusID = rst.Rows(0)("ResStatusID")
            End If
        End If

        ' The letter depends on status, language and the deposit worked out above.
        LetterID = regCardLetter.GetConfLetterID(ResStatusID, languageId, dAdvDeposit)

        Dim BlockA As String = Reservation.GetHTMLFileName(NewMDIGro.miGroupAllocationID, True, LetterID)

        ' A non-empty HTML file name sends the letter as HTML; the confirmation box shows only
        ' when EmailHTML returns True.
        If Len(BlockA) > 0 Then
            If Reservation.EmailHTML(BlockA, NewMDIGro.txtEmail.Text, NewMDIGro.miGroupAllocationID, languageId, 0, "") Then MsgBox(m_sMsg_The_Email_was_sent_to + " " + NewMDIGro.txtEmail.Text)
        Else
            Dim invoiceEmail As BelroVan.Business.Proforma.ProformaInvoiceForGroup = New BelroVan.Business.Proforma.ProformaInvoiceForGroup(languageId, GSFID)
            ' Sent inline and grouped, with a popup and a modification log entry.
            Dim as_attachment As Boolean = False
            Dim grouped As Boolean = True

            ProformaInvoiceHelper.EmailInvoiceWithPopupAndAddModLog(invoiceEmail, languageId, NewMDIGro.txtEmail.Text, as_attachment, GSFID, grouped)
        End If
    End Sub

    Private Sub btnDeductTax_Click(sender As Object, e As EventArgs) Handles btnDeductTax.Click
        ' Nothing happens unless the cashier detail form is open.
        If frmCasDet IsNot Nothing Then
            frmCasDet.DeductTax()
        End If
    End Sub

    Private Sub btnMexTax_Click(sender As Object, e As EventArgs) Handles btnMexTax.Click

        If frmCasDet IsNot Nothing Then

            ' A fresh service is resolved from the container on each click.
            Dim taxService As IMexTaxService = BelroVan.Container.FormsHelper.Create(Of IMexTaxService)()
            frmCasDet.MexTax(taxService)

        End If

    End Sub

    Private Sub PbVMOnline_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PbVMOnline.MouseEnter
        PbVMOnline.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbVid_On")
    End Sub

    Private Sub PbVMOnline_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PbVMOnline.MouseLeave
        PbVMOnline.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbVid_Off")
    End Sub

#Region "Booking Screen"

    Private Sub cmdBook_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdResBook.Click
        'If we are currently making a reservation, make them cancel or save it first.

        Dim m_sMsg_Exception_Caption As String = m_sMsg_Booking_Screen

        Try
            ' While a new reservation with an id is in progress, Save gets focus and the throw
            ' sends the message to the Catch under the caption set next.
            If bNewRes AndAlso gResID <> 0 Then
                NewMDIRes.pbSave.Focus()
                m_sMsg_Exception_Caption = m_sMsg_Currently_Processing_New_Reservation
                Throw New Exception(m_sMsg_Please_Save_or_Cancel_this_reservation)
            End If

            ' Mode and read-only are reset before ScreenSettings draws the booking screen.
            miCurrentFOMode = FrontOffice.Availability
            mbReadOnly = False
            'Eliminated double screen refresh
            Call ScreenSettings(FrontOffice.ResBook)

            ' The previous child and rate screen are recorded for later navigation back.
            PreviousReservationChild = FrontOffice.Reservation
            mPrevRateScreen = FrontOffice.ResBook

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, m_sMsg_Exception_Caption)
        End Try
    End Sub
#End Region

#Region "On Call Report"
    Private Sub pbOnCall_Click(sender As Object, e As EventArgs) Handles pbOnCall.Click
        ' The report form is modal and is disposed once it closes.
        Dim oFrmOncall As New frmOnCall
        oFrmOncall.ShowDialog()
        oFrmOncall.Dispose()
    End Sub

    Private Sub pbOnCall_MouseEnter(sender As Object, e As EventArgs) Handles pbOnCall.MouseEnter
        'changing the image with the rolled over image on mouseover, and back on mouse leave.
        'Getting the frmPics translated image
        pbOnCall.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOnCall_Over")
    End Sub

    Private Sub pbOnCall_MouseLeave(sender As Object, e As EventArgs) Handles pbOnCall.MouseLeave
        'changing the image with the rolled over image on mouseover, and back on mouse leave.
        'Getting the frmPics translated image
        pbOnCall.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOnCall")
    End Sub
#End Region

    Public Delegate Sub SetGuestRequestAlertCallback(ByVal bEnable As Boolean)

End Class
