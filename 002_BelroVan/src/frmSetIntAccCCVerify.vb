' Confirms a merchant ID and a terminal ID by having each one typed into three fields, with the
' second field holding the ID reversed. Option Compare Text makes every string comparison here
' case-insensitive. Verify checks the merchant fields first and only then the terminal fields,
' showing a message on the first mismatch it finds. If the caller filled in sMerchantID and
' sTerminalID before showing the form, both typed IDs must also equal them. Success returns
' DialogResult OK.
Option Compare Text
Option Strict Off
Option Explicit On

Public Class frmSetIntAccCCVerify
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Values from an earlier stage, set by the caller. If either is empty, the cross-stage
    ''' comparison is skipped.
    ''' </summary>
    Public sMerchantID As String
    Public sTerminalID As String

    Private Sub frmSetIntAccCCVerify_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = 150
        Me.Left = 400
    End Sub

    Private Sub cmdVerify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVerify.Click
        ' Only the first fields are tested for blanks; the other fields must equal them in Verify,
        ' so they cannot be blank either.
        If Len(txtMerchantID1.Text) = 0 OrElse Len(txtTerminalID1.Text) = 0 Then
            MsgBox("Merchant ID or Terminal ID can not be blank.")
            Exit Sub
        End If

        If Verify() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Function Verify() As Boolean
        Dim bSuccess As Boolean
        Dim sBack As String

        bSuccess = False
        ' The second field must be typed reversed. For example, "1234" is entered as "4321".
        sBack = Backwards(txtMerchantID2.Text)
        If txtMerchantID1.Text = txtMerchantID3.Text AndAlso txtMerchantID1.Text = sBack Then
            bSuccess = True
        Else
            bSuccess = False
            MsgBox("Merchant ID does not match.")
        End If

        If bSuccess Then
            sBack = Backwards(txtTerminalID2.Text)
            If txtTerminalID1.Text = txtTerminalID3.Text AndAlso txtTerminalID1.Text = sBack Then
                ' The earlier-stage check applies only when both stored values are non-empty.
                ' Otherwise matching the three fields is enough.
                If Len(sMerchantID) > 0 AndAlso Len(sTerminalID) > 0 Then
                    If sMerchantID = txtMerchantID1.Text Then
                        If sTerminalID = txtTerminalID1.Text Then
                            bSuccess = True
                        Else
                            bSuccess = False
                            MsgBox("The Terminal ID does not match the first stage.")
                        End If
                    Else
                        bSuccess = False
                        MsgBox("The Merchant ID does not match the first stage.")
                    End If
                Else
                    bSuccess = True
                End If
            Else
                bSuccess = False
                MsgBox("Terminal ID does not match.")
            End If

        End If

        Verify = bSuccess
    End Function

    Private Function Backwards(ByVal s As String) As String
        Dim sBuff As String = ""
        Dim i As Integer
        ' An empty input skips the loop and returns "".
        For i = Len(s) - 1 To 0 Step -1
            sBuff = sBuff & s.Chars(i)
        Next
        Backwards = sBuff
    End Function

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmSetIntAccCCVerify_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FormClosed
    End Sub

End Class
