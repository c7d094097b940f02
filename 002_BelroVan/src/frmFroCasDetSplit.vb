' Splits one cashier transaction log entry into one to four percentage shares that must total 100.
' The caller sets intCashTransLogId, and optionally the folio ID and type, before showing the
' form. On load the combo box is set to its second item, which runs the selection handler to
' enable the right share boxes and fill even defaults. Pressing Enter in a share box runs
' Valid_OtherTexts to rebalance the other boxes, then tabs on. OK checks the total, calls
' Cashiering.SplitTransLog unless the first combo item is chosen, and closes the form.
Option Compare Text

Imports BelroVan.Business

Public Class frmFroCasDetSplit
    ''' <summary>
    ''' Starts at 0 and is only passed to Cashiering.SplitTransLog from btnOk_Click, so the caller
    ''' must set intCashTransLogId before the user presses OK.
    ''' </summary>
    Dim mintCashTransLogId As Integer = 0
    ''' <summary>
    ''' The folio ID and type are only stored and returned through their properties; no handler on
    ''' this form reads them.
    ''' </summary>
    Dim mintFolioID As Integer
    Dim mintFolioType As Integer

    ''' <summary>
    ''' The form is translated here, after InitializeComponent has created the controls, and
    ''' translated again in the Load handler.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Now translate the form.
        Globals.Translate.TranslateForm(Me)
        'Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmFroCasDetSplit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        ' Changing SelectedIndex raises SelectedIndexChanged, so the share boxes and labels are
        ' enabled and filled with defaults before the form is first shown.
        cboSplit.SelectedIndex = 1
        ' Grey images are the resting state of both buttons; the MouseEnter handlers swap in blue
        ' ones and the MouseLeave handlers restore grey.
        btnOk.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Grey")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub
    '*****************************************************
    'Property: intFolioType
    'Description: Read/write to the value of the Folio Type.
    '*****************************************************
    Public Property intFolioType() As Integer
        Get
            Return mintFolioType
        End Get
        Set(ByVal value As Integer)
            mintFolioType = value
        End Set
    End Property


    '*****************************************************
    'Property: intCashTransLogId
    'Description: Read/write to the value of the CashTrasLogID
    '             Internal Value
    '*****************************************************
    Public Property intCashTransLogId() As Integer
        Get
            Return mintCashTransLogId
        End Get
        Set(ByVal value As Integer)
            mintCashTransLogId = value
        End Set
    End Property

    '*****************************************************
    'Property: intFolioID
    'Description: Read/write to the value of the folio ID
    '*****************************************************
    Public Property intFolioID() As Integer
        Get
            Return mintFolioID
        End Get
        Set(ByVal value As Integer)
            mintFolioID = value
        End Set
    End Property

    Private Sub cboSplit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSplit.SelectedIndexChanged
        ' The trimmed item text picks the branch; any text other than "2", "3" or "4" falls to
        ' Case Else, the single 100 % share.
        Dim Sp As String = Trim(cboSplit.SelectedItem)
        ' Each branch enables all four boxes, sets MaxLength, fills defaults, then disables the
        ' boxes beyond the split count. Shares in multi-way splits stay under 100, so two digits
        ' are enough. The defaults always total 100, e.g. 33 + 33 + 34 for "3".
        Select Case Sp
            Case "2"
                txtFiPor.Enabled = True
                txtSePor.Enabled = True
                txtThPor.Enabled = True
                txtFoPor.Enabled = True
                txtFiPor.MaxLength = 2
                txtSePor.MaxLength = 2
                txtThPor.MaxLength = 2
                txtFoPor.MaxLength = 2
                txtFiPor.Text = "50"
                txtSePor.Text = "50"
                txtThPor.Text = ""
                txtFoPor.Text = ""
                txtFiPor.Enabled = True
                txtSePor.Enabled = True
                txtThPor.Enabled = False
                txtFoPor.Enabled = False
                ' Label2 to Label5 and Label6 to Label9 are enabled in step with the first to
                ' fourth share boxes.
                Label2.Enabled = True
                Label3.Enabled = True
                Label4.Enabled = False
                Label5.Enabled = False
                Label6.Enabled = True
                Label7.Enabled = True
                Label8.Enabled = False
                Label9.Enabled = False
            Case "3"
                txtFiPor.Enabled = True
                txtSePor.Enabled = True
                txtThPor.Enabled = True
                txtFoPor.Enabled = True
                txtFiPor.MaxLength = 2
                txtSePor.MaxLength = 2
                txtThPor.MaxLength = 2
                txtFoPor.MaxLength = 2
                txtFiPor.Text = "33"
                txtSePor.Text = "33"
                txtThPor.Text = "34"
                txtFoPor.Text = ""
                txtFiPor.Enabled = True
                txtSePor.Enabled = True
                txtThPor.Enabled = True
                txtFoPor.Enabled = False
                Label2.Enabled = True
                Label3.Enabled = True
                Label4.Enabled = True
                Label5.Enabled = False
                Label6.Enabled = True
                Label7.Enabled = True
                Label8.Enabled = True
                Label9.Enabled = False
            Case "4"
                txtFiPor.Enabled = True
                txtSePor.Enabled = True
                txtThPor.Enabled = True
                txtFoPor.Enabled = True
                txtFiPor.MaxLength = 2
                txtSePor.MaxLength = 2
                txtThPor.MaxLength = 2
                txtFoPor.MaxLength = 2
                txtFiPor.Text = "25"
                txtSePor.Text = "25"
                txtThPor.Text = "25"
                txtFoPor.Text = "25"
                txtFiPor.Enabled = True
                txtSePor.Enabled = True
                txtThPor.Enabled = True
                txtFoPor.Enabled = True
                Label2.Enabled = True
                Label3.Enabled = True
                Label4.Enabled = True
                Label5.Enabled = True
                Label6.Enabled = True
                Label7.Enabled = True
                Label8.Enabled = True
                Label9.Enabled = True
            Case Else
                txtFiPor.Enabled = True
                txtSePor.Enabled = True
                txtThPor.Enabled = True
                txtFoPor.Enabled = True
                ' Three digits are allowed only here, so the single share can hold "100".
                txtFiPor.MaxLength = 3
                txtSePor.MaxLength = 3
                txtThPor.MaxLength = 3
                txtFoPor.MaxLength = 3
                txtFiPor.Text = "100"
                txtSePor.Text = ""
                txtThPor.Text = ""
                txtFoPor.Text = ""
                txtFiPor.Enabled = True
                txtSePor.Enabled = False
                txtThPor.Enabled = False
                txtFoPor.Enabled = False
                Label2.Enabled = True
                Label3.Enabled = False
                Label4.Enabled = False
                Label5.Enabled = False
                Label6.Enabled = True
                Label7.Enabled = False
                Label8.Enabled = False
                Label9.Enabled = False
        End Select

    End Sub

    Private Sub txtSPor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSePor.TextChanged

    End Sub

    Private Sub txtFiPor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFiPor.TextChanged

    End Sub

    ''' <summary>
    ''' intTextNumber is the box just confirmed with Enter (1 to 4), and intSplitNumber is the
    ''' number of shares. Nothing changes when the four values, read with Val so a blank counts as
    ''' 0, already total 100. Otherwise some other enabled box is set to 100 minus the rest. Results
    ''' can go negative, e.g. a 4-way split of 60, 50, ?, 25 confirmed in box 2 gives a third share
    ''' of -35; btnOk_Click then rejects it. Callers ignore the return value.
    ''' </summary>
    Private Function Valid_OtherTexts(ByVal intTextNumber As Integer, ByVal intSplitNumber As Integer)

        Select Case intTextNumber
            Case 1
                If Val(txtFiPor.Text) + Val(txtSePor.Text) + Val(txtThPor.Text) + Val(txtFoPor.Text) <> 100 Then
                    Select Case intSplitNumber
                        Case 2
                            ' The numeric result is converted implicitly to text when it is
                            ' assigned to Text.
                            txtSePor.Text = 100 - Val(txtFiPor.Text)
                        Case 3
                            ' The second box absorbs the difference. Example: 50, 33, 34 totals
                            ' 117, so the second box becomes 100 - (50 + 34) = 16. The next line
                            ' then gives the third box 100 - (50 + 16) = 34, its old value. After
                            ' the second box is balanced, that recalculation always leaves the
                            ' third box as it was.
                            txtSePor.Text = 100 - (Val(txtFiPor.Text) + Val(txtThPor.Text))
                            txtThPor.Text = 100 - (Val(txtFiPor.Text) + Val(txtSePor.Text))
                        Case 4
                            ' Same pattern for four shares. Example: 40, 25, 25, 25 makes the
                            ' second box 100 - 90 = 10, and the next two lines leave 25 and 25
                            ' unchanged.
                            txtSePor.Text = 100 - (Val(txtFiPor.Text) + Val(txtThPor.Text) + Val(txtFoPor.Text))
                            txtThPor.Text = 100 - (Val(txtFiPor.Text) + Val(txtSePor.Text) + Val(txtFoPor.Text))
                            txtFoPor.Text = 100 - (Val(txtFiPor.Text) + Val(txtSePor.Text) + Val(txtThPor.Text))
                        Case Else
                            ' A single split has no other box to adjust, so the first box is
                            ' forced back to 100 whatever was typed.
                            txtFiPor.Text = 100
                    End Select
                End If
            ' When the second box is confirmed, a two-way split adjusts the first box and a
            ' three-way split adjusts the third. In a four-way split the third box absorbs the
            ' difference; the fourth is recomputed but keeps its value. Example: 25, 40, 25, 25
            ' makes the third box 10.
            Case 2
                If Val(txtFiPor.Text) + Val(txtSePor.Text) + Val(txtThPor.Text) + Val(txtFoPor.Text) <> 100 Then
                    Select Case intSplitNumber
                        Case 2
                            txtFiPor.Text = 100 - Val(txtSePor.Text)
                        Case 3
                            txtThPor.Text = 100 - (Val(txtFiPor.Text) + Val(txtSePor.Text))
                        Case 4
                            txtThPor.Text = 100 - (Val(txtFiPor.Text) + Val(txtSePor.Text) + Val(txtFoPor.Text))
                            txtFoPor.Text = 100 - (Val(txtFiPor.Text) + Val(txtSePor.Text) + Val(txtThPor.Text))
                    End Select
                End If
            ' Two-way splits have no third box, so that case is left empty. Three-way splits
            ' adjust the second box and four-way splits adjust the fourth.
            Case 3
                If Val(txtFiPor.Text) + Val(txtSePor.Text) + Val(txtThPor.Text) + Val(txtFoPor.Text) <> 100 Then
                    Select Case intSplitNumber
                        Case 2
                        Case 3
                            txtSePor.Text = 100 - (Val(txtFiPor.Text) + Val(txtThPor.Text))
                        Case 4
                            txtFoPor.Text = 100 - (Val(txtFiPor.Text) + Val(txtSePor.Text) + Val(txtThPor.Text))
                    End Select
                End If
            ' A fourth box is enabled only in a four-way split, where the third box absorbs the
            ' difference.
            Case 4
                If Val(txtFiPor.Text) + Val(txtSePor.Text) + Val(txtThPor.Text) + Val(txtFoPor.Text) <> 100 Then
                    Select Case intSplitNumber
                        Case 2
                        Case 3
                        Case 4
                            txtThPor.Text = 100 - (Val(txtFiPor.Text) + Val(txtSePor.Text) + Val(txtFoPor.Text))
                    End Select
                End If
        End Select

    End Function

    Private Sub txtFiPor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiPor.KeyPress
        ' ValKey's result decides what happens: 0 swallows the key by marking it handled, and 13
        ' rebalances and moves on. Val of the combo item gives the split count, and non-numeric
        ' item text gives 0.
        Select Case Business.Utility.ValKey(Utility.vKey.vkNumeric, Asc(e.KeyChar), Utility.vRange.vrPositive, txtFiPor)
            Case 0
                e.Handled = True
            Case 13
                Valid_OtherTexts(1, Val(cboSplit.SelectedItem))
                ' The TAB is sent after rebalancing, so focus leaves the box only once the other
                ' shares have been recalculated.
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    ''' <summary>
    ''' Same key handling as the first box, passing 2 so Valid_OtherTexts applies the second-box
    ''' rules.
    ''' </summary>
    Private Sub txtSePor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSePor.KeyPress
        Select Case Business.Utility.ValKey(Utility.vKey.vkNumeric, Asc(e.KeyChar), Utility.vRange.vrPositive, txtSePor)
            Case 0
                e.Handled = True
            Case 13
                Valid_OtherTexts(2, Val(cboSplit.SelectedItem))
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub txtThPor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtThPor.TextChanged

    End Sub

    ''' <summary>
    ''' Same key handling, passing 3 for the third-box rules.
    ''' </summary>
    Private Sub txtThPor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtThPor.KeyPress
        Select Case Business.Utility.ValKey(Utility.vKey.vkNumeric, Asc(e.KeyChar), Utility.vRange.vrPositive, txtThPor)
            Case 0
                e.Handled = True
            Case 13
                Valid_OtherTexts(3, Val(cboSplit.SelectedItem))
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub txtFoPor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFoPor.TextChanged

    End Sub

    ''' <summary>
    ''' Same key handling, passing 4 for the fourth-box rules.
    ''' </summary>
    Private Sub txtFoPor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFoPor.KeyPress
        Select Case Business.Utility.ValKey(Utility.vKey.vkNumeric, Asc(e.KeyChar), Utility.vRange.vrPositive, txtFoPor)
            Case 0
                e.Handled = True
            Case 13
                Valid_OtherTexts(4, Val(cboSplit.SelectedItem))
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    ''' <summary>
    ''' Rebalancing runs only on Enter, so shares typed and left with Tab or the mouse must already
    ''' total 100 here.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' This is the only check before saving. It looks at the total and rejects negative
        ' shares; blank boxes count as 0.
        If Val(txtFiPor.Text) + Val(txtSePor.Text) + Val(txtThPor.Text) + Val(txtFoPor.Text) = 100 AndAlso Val(txtFiPor.Text) >= 0 AndAlso Val(txtSePor.Text) >= 0 AndAlso Val(txtThPor.Text) >= 0 AndAlso Val(txtFoPor.Text) >= 0 Then
            ' The first combo item is treated as no split: nothing is saved, but the form still
            ' closes. The selected item is passed to SplitTransLog as it is, along with the four
            ' shares read with Val.
            If cboSplit.SelectedIndex > 0 Then
                Cashiering.SplitTransLog(mintCashTransLogId, cboSplit.SelectedItem, Val(txtFiPor.Text), Val(txtSePor.Text), Val(txtThPor.Text), Val(txtFoPor.Text))
            End If
            Me.Close()
        Else
            ' The message text comes from the public field below, with the percentage appended.
            MsgBox(m_sMsg_Split_percent_values_do_n & " 100 %!!!")
        End If
    End Sub

    ''' <summary>
    ''' Public, so the text can be replaced from outside before the user presses OK.
    ''' </summary>
    Public m_sMsg_Split_percent_values_do_n As String = "Split percent values do not equal to"

    Private Sub frmFroCasDetSplit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave

    End Sub

    ''' <summary>
    ''' Restores the grey OK image when the pointer leaves, matching the state set in the Load
    ''' handler.
    ''' </summary>
    Private Sub btnOk_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.MouseLeave
        btnOk.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub

    ''' <summary>
    ''' Shows the blue OK image while the pointer is over the button.
    ''' </summary>
    Private Sub btnOk_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.MouseEnter
        btnOk.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub

    ''' <summary>
    ''' Restores the grey Cancel image when the pointer leaves.
    ''' </summary>
    Private Sub btnCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.MouseLeave
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Grey")
    End Sub

    ''' <summary>
    ''' Shows the blue Cancel image while the pointer is over the button.
    ''' </summary>
    Private Sub btnCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.MouseEnter
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Blue")
    End Sub
End Class
