''' <summary>
''' Loads the travel-agent transaction log, newest first, and shows it read-only in a grid with one
''' caption per visible column. On Load the form is translated first, and then SetupGrid runs.
''' SetupGrid fetches the table, rebinds the grid and styles each column by position. The public
''' m_sMsg_ strings are read as captions only when SetupGrid runs. The print button swaps between
''' two translated images as the mouse enters and leaves it.
''' </summary>
Public Class frmAccTra_TraLog
    Public m_sMsg_Transaction_Date As String = "Transaction Date"
    Public m_sMsg_Clerk As String = "Clerk"
    Public m_sMsg_Trans_Type As String = "Trans Type"
    Public m_sMsg_Start_Check As String = "Start Check"
    Public m_sMsg_End_Check As String = "End Check"


    ''' <summary>
    ''' Holds the bound log table, and SetupGrid replaces it on every call.
    ''' </summary>
    Private m_dtLog As New DataTable

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Close()
    End Sub

    Private Sub btnPrint_MouseEnter(sender As Object, e As EventArgs) Handles btnPrint.MouseEnter
        btnPrint.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub btnPrint_MouseLeave(sender As Object, e As EventArgs) Handles btnPrint.MouseLeave
        btnPrint.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub frmAccTra_TraLog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Translation runs before SetupGrid, so the caption fields are read after any change it
        ' makes.
        Business.Globals.Translate.TranslateForm(Me)

        SetupGrid()

    End Sub

    Private Sub SetupGrid()
        ' The clause is passed through as the sort, so the latest TransDate is at the top.
        m_dtLog = Business.TravelAgent.TravelAgentTransLogDisplay(" ORDER BY TransDate DESC ")

        With grdLog
            ' A taller, word-wrapped first row leaves room for captions longer than their column
            ' width.
            .Rows(0).Height = 40
            .Rows(0).StyleDisplay.WordWrap = True

            '----- re-bind the control just in case !!!!
            .DataSource = Nothing
            ' Clearing DataSource first makes the grid take its columns fresh from the new table.
            .DataSource = m_dtLog

            .Styles.Fixed.BackColor = Business.Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Business.Utility.GridHeaderTextColor
            .ForeColor = Business.Utility.GridTextColor

            ' The settings below address columns by index, so they depend on the table's column
            ' order: hidden key, date, clerk, type, start check, end check.
            .Cols(0).Visible = False

            .Cols(1).Width = 125
            .Cols(1).Format = Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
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

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click

    End Sub

End Class
