' Loads every LORDATIX_Tier row into a grid where only the description column is editable, and
' shows a checkbox that mirrors the reservation flag. Edited descriptions are trimmed to 120
' characters. pbClose saves both tables and closes the form. If a save fails, it shows an error
' and the form stays open.
Imports BelroVan.Business

''' <summary>
''' Edits the LORDATIX_Tier descriptions and the EnableOnReservation flag of the DeviceInterface_CR row
''' with DEVID 14.
''' </summary>
Public Class frmLORDATIXTier
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The grid is bound to this table, so grid edits land directly in it and are saved on close.
    ''' </summary>
    Dim mDT As DataTable
    Dim mDT_DI_CR As DataTable

    Public m_sMsg_Error_trying_to_Save As String = "Error trying to Save!"
    Public m_sMsg_Tier As String = "Tier"
    Public m_sMsg_Description As String = "Description"

    Public m_sMsg_0x000004d4_ID As String = "ID"

    Private Sub frmLORDATIXTier_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        mDT = Globals.SQLServer.ExecSQLReturnDT("Select * From LORDATIX_Tier", "LORDATIX_Tier")
        mDT_DI_CR = Globals.SQLServer.ExecSQLReturnDT("Select * From DeviceInterface_CR Where DEVID=14", "DeviceInterface_CR")

        ' The DEVID 14 row must exist, because Rows(0) on an empty table throws.
        Me.ChkEnableOnRes.Checked = mDT_DI_CR.Rows(0).Item("EnableOnReservation")

        Me.grdLORDATIXTier.DataSource = mDT

        With grdLORDATIXTier
            .Cols(0).Caption = m_sMsg_0x000004d4_ID
            ' The ID column stays bound but is hidden with zero width.
            .Cols(0).Width = 0
            .Cols(0).Visible = False
            .Cols(0).AllowEditing = False
            .Cols(1).Caption = m_sMsg_Tier
            .Cols(1).Width = 80
            .Cols(1).AllowEditing = False
            .Cols(2).Caption = m_sMsg_Description
            .Cols(2).Width = 650
            .Cols(2).AllowEditing = True
        End With
    End Sub
    Private Sub pbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.Click
        Try
            ' The tier table is saved first. If the second update then fails, the tier changes are
            ' already stored even though the error message appears.
            TwoWay.UpdateTable(mDT)
            ' The checkbox state is stored as 1 or 0.
            mDT_DI_CR.Rows(0).Item("EnableOnReservation") = IIf(Me.ChkEnableOnRes.Checked, 1, 0)
            TwoWay.UpdateTable(mDT_DI_CR)

            Me.Close()
        Catch ex As Exception
            MsgBox(m_sMsg_Error_trying_to_Save, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub pbClose_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseEnter
        pbClose.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbClose_C")
    End Sub
    Private Sub pbClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseLeave
        pbClose.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbClose_G")
    End Sub

    Private Sub grdLORDATIXTier_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdLORDATIXTier.AfterEdit
        ' Row 0 is the grid's header row and column 2 is the description. A 130-character entry
        ' keeps its first 120 characters.
        If e.Row > 0 AndAlso e.Col = 2 Then
            If Len(grdLORDATIXTier(e.Row, e.Col)) > 120 Then grdLORDATIXTier(e.Row, e.Col) = Strings.Left(grdLORDATIXTier(e.Row, e.Col), 120)
        End If
    End Sub

End Class
