' Loads a user-chosen Excel worksheet into the TW_GNRSync table, then pushes the resulting central
' confirmation numbers out as device messages. The OK click first reads the sheet with
' VMExcelReader, then clears the table and calls usp_VM_TW_GNRSync once per qualifying row. It
' then reads numbers back through usp_VM_TW_GNRSyncCenConfNumb. If the user agrees, it sends one
' UPDGNRResNo message per number. On SureStay setups, loading the form swaps "Best Western" for
' "CRS" in the group box caption, and the OK and Cancel images change on hover.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business

Partial Public Class frmTWResWorksheet

    Public m_sMsg_Do_you_wish_to_fire_off_P As String = "Do you wish to fire off PGNR to Best Western?"
    Public m_sMsg_Successfully_completed_GN As String = "Successfully completed GNR Sync!"
    ''' <summary>
    ''' Replaced with a new reader on every OK click, so settings never carry over from one run to
    ''' the next.
    ''' </summary>
    Dim exr As Business.VMExcelReader

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    Private Sub btnSearchFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchFile.Click

        dlgOpenFile.ShowDialog()
        txtFileName.Text = dlgOpenFile.FileName

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

        Dim sp As String

        Try
            exr = New Business.VMExcelReader()
            exr.KeepConnectionOpen = False
            exr.ExcelFilename = txtFileName.Text
            exr.Headers = True
            exr.MixedData = True
            exr.SheetName = txtSheet.Text
            exr.SheetRange = ""

            exr.SetPrimaryKey(0) 'Keeps the column# and a primary key

            Dim dt As DataTable = exr.GetTable()

            ' An empty sheet leaves TW_GNRSync as it was, yet the confirmation query below still
            ' runs.
            If dt.Rows.Count > 0 Then

                Globals.SQLServer.ExecSQL("Delete From TW_GNRSync")

                sp = "usp_VM_TW_GNRSync"

                ' Bounds of 0 to 2 give three slots, which are overwritten for each row.
                Dim sParam(2) As SqlClient.SqlParameter

                Dim odr As DataRow
                For Each odr In dt.Rows

                    ' Rows with a null or blank booking number are skipped without a call.
                    If Not IsDBNull(odr!CRSBookNum) AndAlso Not (CStr(odr!CRSBookNum) = "") Then

                        ' Only numbers containing a dash are sent; for example, "123-45" is passed
                        ' on, while "12345" is skipped.
                        If InStr(odr!CRSBookNum, "-") > 0 Then

                            sParam(0) = New SqlClient.SqlParameter("@CentralConfNumber", odr!CRSBookNum)
                            sParam(1) = New SqlClient.SqlParameter("@LocalConf", odr!localconf)
                            sParam(2) = New SqlClient.SqlParameter("@LocalLeg", odr!localleg)

                            Globals.SQLServer.ExecSPNoQuery(sp, sParam)

                        End If

                    End If

                Next

            End If

            sp = "usp_VM_TW_GNRSyncCenConfNumb"

            ' Runs even when no row was inserted, so it returns whatever the table holds.
            Dim dt1 As DataTable = Globals.SQLServer.ExecSPReturnDT(sp, Nothing, "GNRConfNumb")

            If dt1.Rows.Count > 0 Then

                If MsgBox(m_sMsg_Do_you_wish_to_fire_off_P, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    For Each odr1 As DataRow In dt1.Rows

                        Globals.DeviceServer.sbSendBW(Business.enFNCodesToSRV.msgSendToBrdGrp_wSvr, _
                        Business.enFNCodesToTW.UPDGNRResNo, odr1!CentralConfNumber)

                    Next

                End If

            End If

            ' Shown even if the user answered No above.
            MsgBox(m_sMsg_Successfully_completed_GN)

        Catch ex As Exception

            ' Any failure, such as a missing file or sheet, ends the run here, and rows already
            ' inserted stay in the table.
            MsgBox(ex.Message)

        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        Me.Close()

    End Sub

    Private Sub frmTWResWorksheet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Globals.VM_TW.IsSureStay Then
            ' Only this caption changes; the prompt text in the field above keeps its wording.
            Me.GroupBox1.Text = Me.GroupBox1.Text.Replace("Best Western", "CRS")
        End If

    End Sub

    ''' <summary>
    ''' Leaving shows the "_G" image and entering shows "_B"; the OK handlers below follow the same
    ''' pairing.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(sender As Object, e As EventArgs) Handles pbCancel.MouseLeave

        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")

    End Sub

    Private Sub pbCancel_MouseEnter(sender As Object, e As EventArgs) Handles pbCancel.MouseEnter

        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")

    End Sub
    Private Sub pbOK_MouseEnter(sender As Object, e As EventArgs) Handles pbOK.MouseEnter

        Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")

    End Sub

    Private Sub pbOK_MouseLeave(sender As Object, e As EventArgs) Handles pbOK.MouseLeave

        Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")

    End Sub

End Class
