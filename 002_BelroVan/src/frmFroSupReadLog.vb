' Shows one log entry read-only. The caller sets PostedDate, EnteredBy and Comments before the
' form loads, and the Load handler copies them into the text boxes once, so later changes are not
' shown. The OK picture button closes the dialog with an OK result and swaps its image while the
' mouse is over it.
Option Strict Off
Option Explicit On

Public Class frmFroSupReadLog
    Inherits System.Windows.Forms.Form

    Public m_sMsg_SomeString As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Translation runs after InitializeComponent because the controls it translates are
        ' created there.
        Business.Globals.Translate.TranslateForm(Me)
    End Sub

    ''PostedDate
    Private m_PostedDate As Date
    Public Property PostedDate() As Date
        Get
            PostedDate = m_PostedDate
        End Get
        Set(ByVal Value As Date)
            m_PostedDate = Value
        End Set
    End Property

    ''EnteredBy
    Private m_sEnteredBy As String
    Public Property EnteredBy() As String
        Get
            EnteredBy = m_sEnteredBy
        End Get
        Set(ByVal Value As String)
            m_sEnteredBy = Value
        End Set
    End Property


    ''Comments
    Private m_sComments As String
    Public Property Comments() As String
        Get
            Comments = m_sComments
        End Get
        Set(ByVal Value As String)
            m_sComments = Value
        End Set
    End Property

    ''Department
    Private m_sDept As String
    Public Property Department() As String
        Get
            Department = m_sDept
        End Get
        Set(ByVal Value As String)
            m_sDept = Value
        End Set
    End Property

    Private Sub frmSupReadLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both parts use the current culture's short formats, joined by a space; an unset
        ' PostedDate shows Date's default value.
        txtDate.Text = PostedDate.ToShortDateString & " " & PostedDate.ToShortTimeString
        txtPostedBy.Text = EnteredBy
        txtLog.Text = Comments
        ' Puts the caret at the start with nothing selected.
        txtLog.Select(0, 0)
    End Sub

    Private Sub pbOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOk.Click
        ' A ShowDialog caller receives OK as the result before Close ends the dialog.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub pbOk_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOk.MouseEnter
        pbOk.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOk_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOk.MouseLeave
        ' Restores the "pbOk_G" image that MouseEnter replaced with "pbOk_B".
        pbOk.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub
End Class
