' Text comparison makes every string "=" and "<>" in this file case-insensitive, so a read-date
' value of "unread" matches the "UNREAD" marker.
Option Compare Text

Imports BelroVan.Business

''' <summary>
''' Shows one posted message read-only. The caller sets PostedDate, ReadDateText, EnteredBy and
''' Message before showing the form, and Load copies them into the text boxes. PostedDate is shown
''' as short date plus short time. The read date is cut to its short date when it parses as one, and
''' shown as raw text otherwise. The only exit is OK, which returns DialogResult.OK.
''' </summary>
Public Class frmFroPBXReadMsg
    ''' <summary>
    ''' Marker text meaning the message has not been read yet. Load shows it unchanged rather than
    ''' treating it as a date.
    ''' </summary>
    Public m_sMsg_6_UC_UNREAD As String = "UNREAD"
    ''' <summary>
    ''' If the caller never sets PostedDate, Load formats the default Date value.
    ''' </summary>
    Private m_PostedDate As Date
    Private m_ReadDateText As String
    Private m_sEnteredBy As String
    Private m_sMsg As String

    Public Property PostedDate() As Date
        Get
            Return m_PostedDate
        End Get

        Set(ByVal Value As Date)
            m_PostedDate = Value
        End Set
    End Property

    Public Property ReadDateText() As String
        Get
            Return m_ReadDateText
        End Get

        Set(ByVal Value As String)
            m_ReadDateText = Value
        End Set
    End Property

    Public Property EnteredBy() As String
        Get
            Return m_sEnteredBy
        End Get

        Set(ByVal Value As String)
            m_sEnteredBy = Value
        End Set
    End Property

    Public Property Message() As String
        Get
            Return m_sMsg
        End Get

        Set(ByVal Value As String)
            m_sMsg = Value
        End Set
    End Property

    Private Sub frmFroPBXReadMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Globals.Translate.TranslateForm(Me)

        'Format Date
        txtDate.Text = m_PostedDate.ToShortDateString & " " & m_PostedDate.ToShortTimeString

        ' Only non-empty text other than the unread marker is tried as a date. For example, a
        ' parseable date-time string loses its time part, while any other text falls through
        ' unchanged.
        If (ReadDateText <> Nothing) AndAlso (Not ReadDateText = "") AndAlso (Not ReadDateText = m_sMsg_6_UC_UNREAD) Then
            If IsDate(ReadDateText) Then
                txtDateRead.Text = CType(ReadDateText, Date).ToShortDateString
            Else
                txtDateRead.Text = ReadDateText
            End If
        Else
            txtDateRead.Text = ReadDateText
        End If

        txtPostedBy.Text = EnteredBy
        txtMessage.Text = Message
        ' Puts the caret at the start with nothing selected, so the loaded message does not appear
        ' highlighted.
        txtMessage.Select(0, 0)
    End Sub

    Private Sub pbOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOk.Click
        'OK selected.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub pbOk_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOk.MouseEnter
        ' Shows the "_B" image while hovered, and MouseLeave restores the "_G" image.
        pbOk.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOk_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOk.MouseLeave
        pbOk.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub
End Class
