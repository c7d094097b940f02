' Lets the user pick one of eleven front-office functions, F1 to F11, by clicking picture buttons,
' and hands the choice back through Key for the caller to read after the form closes. Each button
' click checks a login permission flag: on success it stores the function number in Key and
' closes, otherwise it shows the denial message and stays open. Cancel stores 0 and closes, and
' Load translates the form and sets the cancel button's idle image. Option Compare Text makes the
' button-name match in the click handler case-insensitive.
Option Compare Text

Imports BelroVan.Business.Globals

Public Class frmKeyPreview
    'member vars
    Public m_sMsg_Access_Denied As String = "Access Denied"
    ''' <summary>
    ''' Backing store for Key; it starts at 0, the same value Cancel writes.
    ''' </summary>
    Private miKey As Integer = 0
    'properties 
    Property Key() As Object
        Get
            Return miKey
        End Get
        Set(ByVal value As Object)
            ' The Object value is converted to Integer on assignment, so reading Key gives back an
            ' Integer boxed as Object.
            miKey = value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        ' Resetting to 0 before closing means the caller sees no selection even if a value was
        ' stored earlier.
        Key = 0
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' Restores the idle image that Load sets; MouseEnter swaps in the other variant.
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub frmKeyPreview_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' Keys.F1 is 112 and Keys.F11 is 122, so releasing any key from F1 through F11 closes the
        ' form; Key is not touched here, so the caller reads whatever it already held, 0 if
        ' nothing was clicked.
        If e.KeyValue >= System.Windows.Forms.Keys.F1 And e.KeyValue <= System.Windows.Forms.Keys.F11 Then
            Close()
        End If
    End Sub

    Private Sub frmKeyPreview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Translate.TranslateForm(Me)
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    ''' <summary>
    ''' One handler serves all eleven buttons, and sender.name is late-bound. The button name picks
    ''' the flag checked: F1 to F5 use AccessFRONTOFFICE_RES, F6 uses AccessFRONTOFFICE_ROOMRACK, F7
    ''' uses AccessFRONTOFFICE_SUPERVISOR, and F8 to F11 use AccessFRONTOFFICE_REPORTS.
    ''' </summary>
    Private Sub pbF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbF1.Click, pbF2.Click, pbF3.Click, pbF4.Click, pbF5.Click, pbF6.Click, pbF7.Click, pbF8.Click, pbF9.Click, pbF10.Click, pbF11.Click
        Dim lbExit As Boolean = False
        Select Case sender.name
            Case "pbF1"
                If VM_EmpLogIn.AccessFRONTOFFICE_RES Then
                    Key = 1
                    lbExit = True
                Else
                    MsgBox(m_sMsg_Access_Denied)
                End If

            Case "pbF2"
                If VM_EmpLogIn.AccessFRONTOFFICE_RES Then
                    Key = 2
                    lbExit = True
                Else
                    MsgBox(m_sMsg_Access_Denied)
                End If

            Case "pbF3"
                If VM_EmpLogIn.AccessFRONTOFFICE_RES Then
                    Key = 3
                    lbExit = True
                Else
                    MsgBox(m_sMsg_Access_Denied)
                End If

            Case "pbF4"
                If VM_EmpLogIn.AccessFRONTOFFICE_RES Then
                    Key = 4
                    lbExit = True
                Else
                    MsgBox(m_sMsg_Access_Denied)
                End If

            Case "pbF5"
                If VM_EmpLogIn.AccessFRONTOFFICE_RES Then
                    Key = 5
                    lbExit = True
                Else
                    MsgBox(m_sMsg_Access_Denied)
                End If

            Case "pbF6"
                If VM_EmpLogIn.AccessFRONTOFFICE_ROOMRACK Then
                    Key = 6
                    lbExit = True
                Else
                    MsgBox(m_sMsg_Access_Denied)
                End If

            Case "pbF7"
                If VM_EmpLogIn.AccessFRONTOFFICE_SUPERVISOR Then
                    Key = 7
                    lbExit = True
                Else
                    MsgBox(m_sMsg_Access_Denied)
                End If
            Case "pbF8"
                If VM_EmpLogIn.AccessFRONTOFFICE_REPORTS Then
                    Key = 8
                    lbExit = True
                Else
                    MsgBox(m_sMsg_Access_Denied)
                End If
            Case "pbF9"
                If VM_EmpLogIn.AccessFRONTOFFICE_REPORTS Then
                    Key = 9
                    lbExit = True
                Else
                    MsgBox(m_sMsg_Access_Denied)
                End If
            Case "pbF10"
                If VM_EmpLogIn.AccessFRONTOFFICE_REPORTS Then
                    Key = 10
                    lbExit = True
                Else
                    MsgBox(m_sMsg_Access_Denied)
                End If

            Case "pbF11"
                If VM_EmpLogIn.AccessFRONTOFFICE_REPORTS Then
                    Key = 11
                    lbExit = True
                Else
                    MsgBox(m_sMsg_Access_Denied)
                End If
            ' This branch runs only when the sender's name matches none of the cases above; it
            ' clears Key but leaves the form open, since lbExit stays False.
            Case Else
                Key = 0
        End Select
        ' Closing only on success keeps the form open after a denial, so the user can pick another
        ' function.
        If lbExit Then
            Close()
        End If
    End Sub

End Class
