' Captures a scan typed into the text box as keystrokes and closes itself once input stops. Key
' presses build up scanString and start the timer. Key-ups stamp lastKey. Each timer tick checks
' whether two seconds have passed since that stamp, then closes with OK only if the scan contains
' "@". The global message filter is removed on load and re-added on close, so these two handlers
' must stay paired.
Option Compare Text

Imports BelroVan.Business.Globals

Public Class frmScanDL
    ''' <summary>
    ''' An empty string means no scan has started yet; the first key press relies on this to start
    ''' the timer.
    ''' </summary>
    Public scanString As String = ""
    Public lastKey As Date

    Private Sub cmdCancel_MouseEnter(sender As Object, e As EventArgs) Handles cmdCancel.MouseEnter
        cmdCancel.Image = Translate.GetTranslatedImage("frmPics", "pbCancel_Blue")
    End Sub

    Private Sub cmdCancel_MouseLeave(sender As Object, e As EventArgs) Handles cmdCancel.MouseLeave
        cmdCancel.Image = Translate.GetTranslatedImage("frmPics", "pbCancel_Grey")
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub frmScanDL_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Application.AddMessageFilter(oWinMsgFilter)
    End Sub

    Private Sub frmScanDL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Application.RemoveMessageFilter(oWinMsgFilter)
        cmdCancel.Image = Translate.GetTranslatedImage("frmPics", "pbCancel_Grey")
        txtScanID.Focus()
    End Sub

    Private Sub txtScanID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScanID.KeyDown
        Select Case e.KeyCode
            Case Keys.F1 To Keys.F12
                e.Handled = True
        End Select
    End Sub
    Private Sub txtScanID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtScanID.KeyPress
        ' Only the first character switches the caption and enables the timer, so later keys just
        ' append.
        If scanString.Length = 0 Then
            lblFormCaption.Text = "Processing ..."
            tmrProcess.Enabled = True
        End If
        scanString += e.KeyChar
        ' Marking the key handled keeps the characters out of the text box; they live only in
        ' scanString.
        e.Handled = True
    End Sub
    Private Sub txtScanID_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScanID.KeyUp
        If e.KeyCode = Keys.Down Then
            ' A Down arrow is recorded as a line feed in the scan.
            scanString += vbLf
            e.Handled = True
        End If
        lastKey = Now
    End Sub
    Private Sub tmrProcess_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrProcess.Tick
        ' Closes only after at least two whole seconds with no key-up, so a scan in progress keeps
        ' the dialog open.
        If DateDiff(DateInterval.Second, lastKey, Now) >= 2 Then
            If InStr(scanString, "@") > 0 Then
                Me.DialogResult = DialogResult.OK
            Else
                Me.DialogResult = DialogResult.Cancel
            End If
            Me.Close()
        End If
    End Sub
End Class
