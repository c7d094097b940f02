Public Module AutoComplete_ComboBox

    ''' <summary>
    ''' Fills in the rest of the first item that starts with the typed text. It then selects the
    ''' added part, so the next keystroke replaces it.
    ''' </summary>
    Public Sub AutoCompleteCombo_KeyUp(ByVal cmbAccNum As System.Windows.Forms.ComboBox, _
                                       ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim sTypedText As String
        Dim iMatch As Integer
        Dim iIndex As Object
        Dim sAutoCompleteText As String

        ' Delete, Backspace and arrow keys get no completion; completing on them would put back
        ' text the user just removed.
        Select Case e.KeyCode
            Case Keys.Delete
            Case Keys.Back
            Case Keys.Left
            Case Keys.Up
            Case Keys.Right
            Case Keys.Down
            Case Else
                'Get the string as the user types it
                sTypedText = cmbAccNum.Text
                'Get the index of the item that starts with the
                'current string
                iMatch = cmbAccNum.FindString(sTypedText)
                ' FindString matches a prefix and returns -1 when no item starts with the text.
                ' The Substring below relies on the item starting with the typed text.
                If iMatch >= 0 Then
                    'Item was found, so set the index
                    iIndex = cmbAccNum.Items(iMatch)
                    'Get the remainder of the text
                    sAutoCompleteText = cmbAccNum.GetItemText(iIndex).Substring(sTypedText.Length)
                    'Append remainder of text to the current text
                    cmbAccNum.Text = sTypedText & sAutoCompleteText
                    'Select the appended text so that typing
                    'overwrites it
                    cmbAccNum.SelectionStart = sTypedText.Length
                    cmbAccNum.SelectionLength = sAutoCompleteText.Length
                End If
        End Select
    End Sub

    Public Sub AutoCompleteCombo_Leave(ByVal cmbAccNum As System.Windows.Forms.ComboBox)
        Dim iMatch As Integer
        'When the user leaves the control, set the current 
        'position in the drop-down to the index of the item 
        'that exactly matches the text in the combobox, if 
        'there is one. This has the effect of setting the 
        'selected item to the text that is in the combobox.

        iMatch = cmbAccNum.FindStringExact(cmbAccNum.Text)
        ' FindStringExact gives -1 when no item matches the text exactly, and that leaves nothing
        ' selected.
        cmbAccNum.SelectedIndex = iMatch
    End Sub

End Module
