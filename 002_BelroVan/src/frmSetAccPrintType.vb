' Lets the user edit the FoliosPerInvoice system parameter in a dialog. Load reads the system
' parameter table and copies row 0's value into the combo box. OK writes the trimmed combo text
' back to that row, pushes it through TwoWay.UpdateTable, and closes with an OK result only when
' the save succeeded. Cancel closes without saving.
Imports BelroVan.Business

Public Class frmSetAccPrintType
Private mdtAPT As New DataTable
Private mdtAPTInclude As New DataTable
Private m_dtSystemParam As DataTable
Private m_bFormLoaded As Boolean
Private m_bChangesApplied As Boolean


Private Sub frmSetRevType_Load(sender As Object, e As EventArgs) Handles MyBase.Load
  '---------------------------------
  'Load Form interface translation
  '---------------------------------
  Globals.Translate.TranslateForm(Me)
  '-- select gs parameters
  m_dtSystemParam = Globals.Tables.SystemParam("")

  If m_dtSystemParam IsNot Nothing Then
    ' The combo keeps its designer text when the column holds DBNull.
    If (m_dtSystemParam.Rows(0)("FoliosPerInvoice") IsNot Nothing) AndAlso (m_dtSystemParam.Rows(0)("FoliosPerInvoice") IsNot DBNull.Value) Then
      cboFoliosperInv.Text = m_dtSystemParam.Rows(0)("FoliosPerInvoice")
    End If
  End If

  m_bFormLoaded = True
End Sub

Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.Click
  Me.DialogResult = DialogResult.Cancel
  Me.Close()
End Sub

Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.MouseLeave
  ' Leaving a button restores its _G image and entering it shows the _B image, both from the
  ' frmSAM_pics set.
  Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
End Sub

Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.MouseEnter
  Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
End Sub

Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.MouseLeave
  Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
End Sub

Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.MouseEnter
  Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
End Sub

Private Sub pbOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.Click
  SaveRecords()
  ' After a failed save the error has been shown and the dialog stays open for another try.
  If Not m_bChangesApplied Then Return
  Me.DialogResult = DialogResult.OK
  Me.Close()
End Sub

Private Sub SaveRecords()
  m_bChangesApplied = False
  Try
    m_dtSystemParam.Rows(0)("FoliosPerInvoice") = cboFoliosperInv.Text.Trim
    TwoWay.UpdateTable(m_dtSystemParam)
    ' This runs only after UpdateTable returns. If the update throws, the row stays marked
    ' modified and m_bChangesApplied stays False.
    m_dtSystemParam.AcceptChanges()
    m_bChangesApplied = True
  Catch Exc As Exception
    MessageBox.Show(Exc.Message)
  End Try
End Sub
End Class
