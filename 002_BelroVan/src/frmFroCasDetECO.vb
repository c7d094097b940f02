' Dialog that records an early check-out reason against one folio. The caller sets FolioID before
' showing it. OK rejects a blank reason and keeps the dialog open; otherwise it saves the reason
' with the logged-in employee's ID. After any save attempt, successful or not, the dialog closes.
Option Compare Text
Option Strict Off
Option Explicit On
Imports BelroVan.Business

#Region "EC Begin Here"
Public Class frmFroCasDetECO

    Public m_sMsg_Early_Check_Out_Reason As String = "Early Check Out Reason"
    Public m_sMsg_Must_enter_an_Early_Check As String = "Must enter an Early Check Out Reason!"
    Public m_sMsg_Unable_to_add_Early_Check As String = "Unable to add Early Check Out Reason!"

    ''' <summary>
    ''' Stays 0 unless FolioID is set before OK is clicked.
    ''' </summary>
    Private mintFolioID As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Globals.Translate.TranslateForm(Me)

        ' Set after TranslateForm, so the caption comes from this field rather than from the
        ' designer.
        lblFormCaption.Text = m_sMsg_Early_Check_Out_Reason

    End Sub

#Region " Public Properties "

    Public Property FolioID() As Integer
        Get
            Return mintFolioID
        End Get
        Set(ByVal Value As Integer)
            mintFolioID = Value
        End Set
    End Property

#End Region

#Region " Event Handling "

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        'VALIDATE 
        '================================
        If Trim(txtECOReason.Text) = "" Then

            MsgBox(m_sMsg_Must_enter_an_Early_Check)
            Exit Sub
        End If

        'DO INSERT 
        '================================
        Try
            ' The untrimmed text is saved, so leading and trailing spaces are kept.
            Cashiering.AddECOReason(mintFolioID, txtECOReason.Text, Globals.VM_EmpLogIn.EmployeeID)
        Catch ex As Exception
            Microsoft.VisualBasic.MsgBox(m_sMsg_Unable_to_add_Early_Check & " " & vbNewLine & vbNewLine & ex.Message)

        Finally
            ' Finally closes the dialog after a failed save too, so the user cannot retry without
            ' reopening it.
            Me.Close()

        End Try

    End Sub

    Private Sub cmdOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.MouseEnter
        ' Hovering swaps in the blue OK image, and MouseLeave restores the grey one.
        cmdOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub

    Private Sub cmdOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.MouseLeave
        cmdOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub

#End Region

End Class
#End Region
