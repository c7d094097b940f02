' A dialog that shows a caption and preselects a scan region from a country ID. It reports the
' user's choice through DialogResult. Callers set sTxt and iCountryID before the form loads, since
' Load reads them. OK returns Retry unless the paper tray check reports 1.
Imports NetScanW

Public Class frmScanSelectRegion
	Public m_sMsg_0x407af61d_Scan_Failed As String = "Scan Failed!"

	Public iCountryID As Integer
	Public sTxt As String

	''' <summary>
	''' Set only by the Cancel button, so a caller can tell that button apart from other ways of
	''' closing.
	''' </summary>
	Public bExit As Boolean = False


	Private Sub frmScanSelectRegion_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		' Enter and Tab close with OK without the tray check cmdOK_Click makes; this works because
		' Load sets KeyPreview.
		If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) OrElse e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Tab) Then
			Me.DialogResult = System.Windows.Forms.DialogResult.OK
		End If
	End Sub

	Private Sub cmdOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.MouseEnter
		Me.cmdOK.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
	End Sub

	Private Sub cmdOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.MouseLeave
		Me.cmdOK.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
	End Sub

	Private Sub cmdCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseEnter
		Me.cmdCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Blue")
	End Sub

	Private Sub cmdCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
		Me.cmdCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Grey")
	End Sub

	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

		' The body exits on its first pass, so this acts as an If: any value other than 1 returns
		' Retry at once instead of waiting.
		Do While modIDScanLib.clsSLib.PaperInTray <> 1
			Me.DialogResult = System.Windows.Forms.DialogResult.Retry
			Exit Sub
		Loop

		Me.DialogResult = System.Windows.Forms.DialogResult.OK
	End Sub

	Private Sub frmScanSelectRegion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Business.Globals.Translate.TranslateForm(Me)
		Me.KeyPreview = True

		' Len returns 0 for Nothing, so an unset sTxt falls back to the failure message.
		If Len(sTxt) > 0 Then
			Me.lblFormCaption.Text = sTxt
		Else
			Me.lblFormCaption.Text = m_sMsg_0x407af61d_Scan_Failed
		End If

		' Unlisted IDs select index 0, the same as ID 1.
		Select Case iCountryID
			Case 1														'United States
				cboScanRegion.SelectedIndex = 0
			Case 31														'Canada
				cboScanRegion.SelectedIndex = 1
			Case 10														'Australia
				cboScanRegion.SelectedIndex = 4
			Case Else
				cboScanRegion.SelectedIndex = 0
		End Select

	End Sub

	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		bExit = True
		DialogResult = System.Windows.Forms.DialogResult.Cancel
	End Sub
End Class
