' Reassigns a caller-supplied set of city ledger invoice detail entries to another city ledger
' account picked from a combo box. The caller must fill CLInvoiceDetailIDs before Save is clicked.
' Save loads each ID's invoice detail and cashiering log rows, writes the chosen CLID into both
' and sets the log's Reference from the account's company. It saves each table per ID, then closes
' the form.
Imports BelroVan.Business

Public Class frmAccCL_Folio
    Private marrCboTra As ArrayList
    Public CLInvoiceDetailIDs As ArrayList

    Private Sub frmAccCL_Folio_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Call BelroVan.Business.Globals.Translate.TranslateForm(Me)
        marrCboTra = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID",,,,, True)
        ' The bound "ID" value is what cmdSave reads as the target CLID.
        With cboAccNum
            .DataSource = marrCboTra
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With
        Me.ResizeRedraw = False
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim lngTransCLID As Integer
        Dim objData As DataSet
        Dim objRow As DataRow
        Dim dtCLID As DataTable

        ' Read once before the loop, so every listed ID gets the same account.
        lngTransCLID = CInt(cboAccNum.SelectedValue)
        Try
            For Each ID As Integer In CLInvoiceDetailIDs
                objData = CityLedger.GetChangeCLIDByTrans(ID)
                ' Only the first returned row of each table is changed.
                If objData.Tables("CLInvoiceDetail").Rows.Count > 0 Then
                    objData.Tables("CLInvoiceDetail").Rows(0)("CLID") = lngTransCLID
                    Globals.SQLServer.UpdateDataset(objData, "CLInvoiceDetail")
                End If
                If objData.Tables("CashieringTransLog").Rows.Count > 0 Then
                    dtCLID = Cashiering.GetCLAccount(lngTransCLID)
                    ' If the account lookup finds no row, Reference keeps its old value but CLID
                    ' is still changed.
                    If dtCLID.Rows.Count > 0 Then
                        objRow = dtCLID.Rows(0)
                        ' Appending "" turns a DBNull company into an empty string, and Left keeps
                        ' at most 21 characters, so a 30-character name is cut to its first 21.
                        objData.Tables("CashieringTransLog").Rows(0)("Reference") = Strings.Left(CStr(objRow("Company") & ""), 21)
                        objRow = Nothing
                    End If
                    objData.Tables("CashieringTransLog").Rows(0)("CLID") = lngTransCLID
                    Globals.SQLServer.UpdateDataset(objData, "CashieringTransLog")
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' In Finally, so the dialog closes after success or after the error message.
            Me.Close()
        End Try
    End Sub

    Private Sub cmdSave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.MouseEnter
        ' Hover swaps in the "pbSaveBox" image, and leaving restores "pbSaveBox_G".
        cmdSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox")
    End Sub

    Private Sub cmdSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.MouseLeave
        cmdSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox_G")
    End Sub

    Private Sub cmdCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseEnter
        cmdCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox")
    End Sub

    Private Sub cmdCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
        cmdCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox_G")
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

End Class
