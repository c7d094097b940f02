' Shows the owner transaction log in a read-only grid, newest posting date first. Load translates
' the form and then calls SetupGrid, which fetches the log table, binds it and sets column widths,
' formats and captions.
Imports C1.Win.C1FlexGrid
Imports BelroVan.Data
Imports BelroVan.Business

Public Class frmAccOwn_TraLog

    ''' <summary>
    ''' Column captions that SetupGrid reads during Load, so a new value must be set before the form
    ''' loads to appear in the grid.
    ''' </summary>
    Public m_sMsg_Transaction_Date As String = "Transaction Date"
    Public m_sMsg_Clerk As String = "Clerk"
    Public m_sMsg_Trans_Type As String = "Trans Type"
    Public m_sMsg_Start_Check As String = "Start Check"
    Public m_sMsg_End_Check As String = "End Check"
    Dim m_dtLog As New DataTable


#Region "Button Functions"

    Private Sub SubOwn_btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.Close()

    End Sub

    Private Sub btnPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)

        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")

    End Sub

    Private Sub btnPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)

        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")

    End Sub

#End Region

    Private Sub SetupGrid()

        m_dtLog = BelroVan.Business.Owner.OwnerTransLogDisplay(" ORDER BY PostingDate DESC ")
        With grdLog
            ' The header row is made taller, with word wrap, so longer captions can break onto a
            ' second line.
            .Rows(0).Height = 40
            .Rows(0).StyleDisplay.WordWrap = True
            ' Clearing DataSource before binding makes the grid rebuild its columns from the
            ' table, and the column settings below rely on that.
            .DataSource = Nothing
            .DataSource = m_dtLog
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .ForeColor = Utility.GridTextColor
            ' Settings go by position: column 0 is hidden and columns 1 to 5 get the captions. The
            ' column order returned by the log query therefore decides which caption sits over
            ' which data. Column 1 shows dates in the application's date format.
            .Cols(0).Visible = False
            .Cols(1).Width = 125
            .Cols(1).Format = Globals.VM_Date.VM_DateInfo.dtDateFormat
            .Cols(1).AllowEditing = False
            .Cols(1).Caption = m_sMsg_Transaction_Date
            .Cols(2).Width = 110
            .Cols(2).AllowEditing = False
            .Cols(2).Caption = m_sMsg_Clerk
            .Cols(3).Width = 130
            .Cols(3).AllowEditing = False
            .Cols(3).Caption = m_sMsg_Trans_Type
            .Cols(4).Width = 90
            .Cols(4).AllowEditing = False
            .Cols(4).Caption = m_sMsg_Start_Check
            .Cols(5).Width = 90
            .Cols(5).AllowEditing = False
            .Cols(5).Caption = m_sMsg_End_Check
        End With
    End Sub

    Private Sub frmAccOwn_TraLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        SetupGrid()

    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

    End Sub

End Class
