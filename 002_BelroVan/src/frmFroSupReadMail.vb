' Shows one supervisor internal mail record, chosen by the ID that must be set through
' SupervisorInternalMailID before the form loads. On load it binds the sender and recipient
' combos, reads the record, and shows its dates and body. It stamps the read date the first time
' the recipient opens the message outside SENTMAIL mode. OK saves pending changes only in NEWMAIL
' mode, and Delete only sets a flag that the caller reads through DeleteMessage. Reply opens the
' send form addressed to the sender, and Print passes the record ID to a print helper.
Imports BelroVan.Business

Public Class frmFroSupReadMail

#Region "Variables"

    ''' <summary>
    ''' Holds the fetched message; row 0 is the message, and the Load and OK handlers both read that
    ''' row.
    ''' </summary>
    Private mdtSupervisorMail As DataTable
    ''' <summary>
    ''' Each combo gets its own list, because two WinForms combos bound to one list share one
    ''' current position and would change selection together.
    ''' </summary>
    Private marrEmployees As New ArrayList
    Private marrEmployees2 As New ArrayList
    ''' <summary>
    ''' Backing value of SupervisorInternalMailID, used as the lookup key on load and as the message
    ''' ID for printing.
    ''' </summary>
    Private RecordID As Integer
    ''' <summary>
    ''' Reset to False on every load and set to True only by the Delete button.
    ''' </summary>
    Private m_bDeleteThisRecord As Boolean
    Private m_eMailMode As eMailMode

#End Region

    ''' <summary>
    ''' Only NEWMAIL and SENTMAIL are tested in this form; OLDMAIL causes no special handling here.
    ''' </summary>
    Public Enum eMailMode
        NEWMAIL = 1
        OLDMAIL = 4
        SENTMAIL = 8
    End Enum

    ''' <summary>
    ''' Public text fields used for the window title, the exception message box and the unread
    ''' marker.
    ''' </summary>
    Public m_sMsg_Mail_Read_Title As String = "Mail- Read"
    Public m_sMsg_Caught_Ex As String = "Caught exception"
    Public m_sMsg_0x051b6154_UNREAD As String = "UNREAD"


#Region "Public Methods / Properties"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Globals.Translate.TranslateForm(Me)

        ' Set after TranslateForm, so this title replaces whatever text translation gave the form.
        Me.Text = m_sMsg_Mail_Read_Title

    End Sub

    ''' <summary>
    ''' Both Delete and OK close with DialogResult.OK, so the caller must check this flag to tell
    ''' them apart.
    ''' </summary>
    Public ReadOnly Property DeleteMessage() As Boolean
        Get
            Return m_bDeleteThisRecord
        End Get
    End Property

    Public Property MailMode() As eMailMode
        Get
            Return m_eMailMode
        End Get
        Set(ByVal Value As eMailMode)
            m_eMailMode = Value
        End Set
    End Property

    Public Property SupervisorInternalMailID() As Integer
        Get
            Return RecordID
        End Get
        Set(ByVal Value As Integer)
            RecordID = Value
        End Set
    End Property
#End Region

#Region "Private Methods"
    Private Sub frmSupSendMail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' One timestamp is taken per load and reused for both the shown and the saved read time,
        ' so the two match.
        Dim dtmCurrentDate As DateTime = Utility.AccountingTimeStamp
        Dim dtmDateSent As DateTime
        Dim dtmDateRead As DateTime

        m_bDeleteThisRecord = False

        'just get a DS with the info we need
        SetupComboBoxes()

        ' Combos are already bound at this point, so the FromID and ToID values below select
        ' existing entries.
        mdtSupervisorMail = Supervisor.GetSupervisorSelectedMail(RecordID)

        If Not mdtSupervisorMail Is Nothing Then
            If mdtSupervisorMail.Rows.Count > 0 Then
                cboFrom.SelectedValue = mdtSupervisorMail.Rows(0)("FromID")
                cboTo.SelectedValue = mdtSupervisorMail.Rows(0)("ToID")
                'just show these values
                dtmDateSent = mdtSupervisorMail.Rows(0)("DateSent")
                txtDateSent.Text = dtmDateSent.ToString
                'we want to save the date the message was read, but only set it the first time...
                If Not mdtSupervisorMail.Rows(0)("DateRead") Is System.Convert.DBNull Then
                    dtmDateRead = mdtSupervisorMail.Rows(0)("DateRead")
                    txtDateRead.Text = dtmDateRead.ToString & " " & dtmDateRead.ToLongTimeString
                Else
                    ' Outside SENTMAIL mode, only the recipient stamps the date; any other viewer
                    ' leaves the field blank. In SENTMAIL mode the box shows the unread marker
                    ' instead.
                    If Me.m_eMailMode <> eMailMode.SENTMAIL Then
                        If CInt(mdtSupervisorMail.Rows(0)("ToID")) = Globals.VM_EmpLogIn.EmployeeID Then
                            txtDateRead.Text = dtmCurrentDate.ToString
                            mdtSupervisorMail.Rows(0)("DateRead") = dtmCurrentDate

                            ' The stamp is saved at once, and AcceptChanges then clears the row
                            ' state. As a result, GetChanges in the OK handler returns Nothing and
                            ' the row is not saved a second time.
                            Supervisor.UpdateDataTable(mdtSupervisorMail)
                            mdtSupervisorMail.AcceptChanges()
                        End If
                    Else
                        txtDateRead.Text = m_sMsg_0x051b6154_UNREAD
                    End If
                End If

                ' Setting Rtf throws on text that is not valid RTF, so the catch falls back to
                ' showing the body as plain text.
                Try
                    txtMessage.Rtf = mdtSupervisorMail.Rows(0)("Message")
                Catch ex As Exception
                    txtMessage.Text = mdtSupervisorMail.Rows(0)("Message")
                End Try
                txtMessage.Focus()
                ' SendKeys goes to the focused control, which is why the message box gets focus
                ' first; the caret then jumps to the start and then to the end.
                System.Windows.Forms.SendKeys.Send("^{HOME}^{END}")
            End If

        End If

    End Sub

    Private Sub SetupComboBoxes()
        marrEmployees = Utility.BuildComboArray("SecEmployee", "FirstName", "EmployeeID", "LastName", "", "", "", True)
        cboFrom.DataSource = marrEmployees
        cboFrom.DisplayMember = "Description"
        cboFrom.ValueMember = "ID"
        ' Attached on each call, so calling SetupComboBoxes more than once would add the handler
        ' again.
        AddHandler cboFrom.KeyDown, AddressOf Utility.ComboKeyDown

        marrEmployees2 = Utility.BuildComboArray("SecEmployee", "FirstName", "EmployeeID", "LastName", "", "", "", True)
        cboTo.DataSource = marrEmployees2
        cboTo.DisplayMember = "Description"
        cboTo.ValueMember = "ID"
        AddHandler cboTo.KeyDown, AddressOf Utility.ComboKeyDown


    End Sub

    Private Sub pbOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOk.Click
        Dim dtm As DateTime = Utility.AccountingTimeStamp

        ' The read time is set only once, by the recipient.
        If mdtSupervisorMail.Rows(0)("DateRead") Is System.Convert.DBNull AndAlso CInt(mdtSupervisorMail.Rows(0)("ToID")) = Globals.VM_EmpLogIn.EmployeeID Then mdtSupervisorMail.Rows(0)("DateRead") = dtm
        Try
            'If FRO mode the row will be filled when saved in the last form
            If Me.m_eMailMode = eMailMode.NEWMAIL Then
                If mdtSupervisorMail.GetChanges IsNot Nothing Then
                    Supervisor.UpdateDataTable(mdtSupervisorMail)
                End If
            End If
        Catch ex As Exception
            ' On failure the form stays open with no DialogResult set, so the user can retry or
            ' cancel.
            MsgBox(m_sMsg_Caught_Ex & ": " & ex.Message)
            Return
        End Try

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub pbOk_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOk.MouseEnter
        Me.pbOk.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub

    Private Sub pbOk_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOk.MouseLeave
        Me.pbOk.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        Me.pbPrint.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPrint2_C")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        Me.pbPrint.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPrint2_G")
    End Sub

    Private Sub pbDelete_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbDelete.MouseEnter
        Me.pbDelete.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbDelete_Blue")
    End Sub

    Private Sub pbDelete_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbDelete.MouseLeave
        Me.pbDelete.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbDelete_grey")
    End Sub

    Private Sub pbReply_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbReply.MouseEnter
        Me.pbReply.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbReply_C")
    End Sub

    Private Sub pbReply_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbReply.MouseLeave
        Me.pbReply.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbReply_G")
    End Sub

    Private Sub pbPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        Dim oInternaMsgToPrint As New InternalMsgToPrint

        oInternaMsgToPrint.MessageID = Me.RecordID
        oInternaMsgToPrint.ShowPrintDialog = True
        oInternaMsgToPrint.PrintMessage()
    End Sub

    Private Sub pbDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbDelete.Click

        ' Nothing is deleted here; the caller removes the record after checking DeleteMessage.
        m_bDeleteThisRecord = True
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub pbReply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbReply.Click
        ' The reply is addressed to the sender ID currently shown in the From combo and opens
        ' modally over this form.
        Dim frm As New frmFroSupSendMail(CInt(Me.cboFrom.SelectedValue))
        frm.ShowDialog()
    End Sub

    Private Sub txtMessage_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles txtMessage.LinkClicked
        Dim oLink As Uri = Nothing
        ' Only absolute http, https and mailto links are opened; any other link text is ignored.
        If Uri.TryCreate(e.LinkText, UriKind.Absolute, oLink) AndAlso _
           (oLink.Scheme = Uri.UriSchemeHttp OrElse _
            oLink.Scheme = Uri.UriSchemeHttps OrElse _
            oLink.Scheme = Uri.UriSchemeMailto) Then
            System.Diagnostics.Process.Start(oLink.AbsoluteUri)
        End If
    End Sub

#End Region

End Class
