' Shows a travel agent worksheet in a C1FlexGrid that the user can filter by IATA number, agent
' type and source code, and writes grid edits back to the database. On load the form translates
' itself, fills the three combos, fetches every row with an empty filter and binds the grid. The
' refresh and print buttons and closing the form all call UpdateData first. Refresh then rebuilds
' the WHERE clause from the combos, fetches a new table into mdtTA and rebinds it.
Option Compare Text

Imports System.ComponentModel
Imports BelroVan.Business
Imports C1.Win.C1FlexGrid

Public Class frmAccTra_Worksheet

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Text used for the combo placeholder entries and the grid column captions. The captions are
    ''' applied by index in LoadGridData.
    ''' </summary>
    Public m_sMsg_ALL As String = "ALL"

    Public m_sMsg_Select_IATA_Num As String = "Select IATA#"
    Public m_sMsg_IATA_Num As String = "IATA #"
    Public m_sMsg_FEDERAL_ID As String = "FEDERAL ID"
    Public m_sMsg_AGENCY_NAME As String = "AGENCY NAME"
    Public m_sMsg_CONTACT_NAME As String = "CONTACT NAME"
    Public m_sMsg_PHONE_Num As String = "PHONE #"
    Public m_sMsg_FAX_Num As String = "FAX #"
    Public m_sMsg_COMM_AMT As String = "COMM AMT"

#End Region

    ''' <summary>
    ''' Combo item lists built by Utility.BuildComboArray. Each list gets a placeholder entry with
    ''' ID 0 inserted at its head.
    ''' </summary>
    Private arrIATA As ArrayList
    Private arrSource As ArrayList
    Private arrAgency As ArrayList
    Private arrTAType As ArrayList
    ''' <summary>
    ''' The table currently bound to the grid. Refresh replaces it with a new table, so unsaved
    ''' edits must be written out before that happens.
    ''' </summary>
    Private mdtTA As New DataTable

    Private Sub LoadCombo()
        arrIATA = Utility.BuildComboArray("TravelAgent", "IATA", "TravelAgentID", "", "", "", "", True)
        arrSource = Utility.BuildComboArray("TravelAgentSourceCode", "SourceCode", "TASourceCodeID", "", "", "", "", True)
        arrTAType = Utility.BuildComboArray("TravelAGentType", "Description", "TravelAgentTypeID", "", "", "", "", True)

        With cboTAType
            ' The placeholder takes ID 0. BuildFilter reads any value that is not above 0 as "no
            ' filter on this field".
            arrTAType.Insert(0, New ComboArray(m_sMsg_ALL & " ", 0))
            .DataSource = arrTAType
            .ValueMember = "ID"
            .DisplayMember = "Description"
            AddHandler cboTAType.KeyDown, AddressOf Utility.ComboKeyDown
            .SelectedIndex = 0
        End With

        With cboSource
            arrSource.Insert(0, New ComboArray(m_sMsg_ALL & " ", 0))
            .DataSource = arrSource
            .ValueMember = "ID"
            .DisplayMember = "Description"
            .SelectedIndex = 0
            AddHandler cboSource.KeyDown, AddressOf Utility.ComboKeyDown
        End With

        With cboIATA
            ' ID 0 here means no single agent is chosen, so the type and source combos decide the
            ' filter.
            arrIATA.Insert(0, New ComboArray(m_sMsg_Select_IATA_Num & " ", 0))
            .DataSource = arrIATA
            .ValueMember = "ID"
            .DisplayMember = "Description"
            .SelectedIndex = 0
            AddHandler cboIATA.KeyDown, AddressOf Utility.ComboKeyDown
        End With

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub btnRefre_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefre.MouseEnter
        btnRefre.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub btnRefre_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefre.MouseLeave
        btnRefre.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    Private Sub btnPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.MouseEnter
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub btnPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.MouseLeave
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub frmAccTra_Worksheet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)
        LoadCombo()
        ' An empty filter string fetches the worksheet without any restriction.
        mdtTA = TravelAgent.GetTAWorksheet("")
        LoadGridData()

    End Sub

    Private Sub LoadGridData()
        With grdTravelAgent
            ' Clearing the source first makes the grid rebind fully to the new view, so the column
            ' setup below applies to it.
            .DataSource = Nothing
            .DataSource = mdtTA.DefaultView

            ' Column setup is by position, so it depends on the column order returned by
            ' GetTAWorksheet. Columns 1, 3 and 4 are read-only. Column 2 is explicitly editable,
            ' and columns from 8 on are hidden.
            .Cols(0).Visible = False
            .Cols(1).Caption = m_sMsg_IATA_Num
            .Cols(1).Width = 95
            .Cols(1).AllowEditing = False
            .Cols(2).Caption = m_sMsg_FEDERAL_ID
            .Cols(2).Width = 95
            .Cols(2).AllowEditing = True
            .Cols(3).Caption = m_sMsg_AGENCY_NAME
            .Cols(3).AllowEditing = False
            .Cols(3).Width = 150
            .Cols(4).Caption = m_sMsg_CONTACT_NAME
            .Cols(4).AllowEditing = False
            .Cols(4).Width = 150
            .Cols(5).Caption = m_sMsg_PHONE_Num
            .Cols(5).Width = 100
            .Cols(6).Caption = m_sMsg_FAX_Num
            .Cols(6).Width = 100
            .Cols(7).Caption = m_sMsg_COMM_AMT
            .Cols(7).Width = 95

            Dim iCol As Integer
            For iCol = 8 To .Cols.Count - 1
                .Cols(iCol).Visible = False
            Next

        End With
    End Sub

    Private Sub UpdateData()
        ' The open cell editor is committed first and then the binding's current edit. Only after
        ' both do the typed values count as Modified rows for GetChanges.
        grdTravelAgent.FinishEditing()
        grdTravelAgent.BindingContext(mdtTA.DefaultView).EndCurrentEdit()
        ' Only modified rows are passed on. Added or deleted rows in mdtTA are not sent by this
        ' call.
        Globals.Tables.Update(mdtTA.GetChanges(DataRowState.Modified))
        ' Accepting resets the row states, so the next UpdateData does not send the same edits
        ' again.
        mdtTA.AcceptChanges()
    End Sub

    Private Sub btnRefre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefre.Click

        ' Saving comes first because the reload below replaces mdtTA and would drop its pending
        ' edits.
        UpdateData()
        Dim strFilter As String = BuildFilter()

        mdtTA = BelroVan.Business.TravelAgent.GetTAWorksheet(strFilter)
        LoadGridData()

    End Sub

    ''' <summary>
    ''' An IATA choice takes precedence over type and source. For example, type 3 and source 5 build
    ''' "TravelAgentTypeID = 3 AND TASourceCodeID = 5 AND ". Cutting the last 4 characters removes
    ''' "AND ", which gives "WHERE TravelAgentTypeID = 3 AND TASourceCodeID = 5 ". If nothing is
    ''' chosen, the result is "".
    ''' </summary>
    Private Function BuildFilter() As String
        Dim strWhere As String = ""

        If (cboIATA.SelectedValue > 0) Then
            strWhere = "WHERE TravelAgentID = " & cboIATA.SelectedValue
        Else
            If (cboTAType.SelectedValue > 0) Then
                strWhere = "TravelAgentTypeID = " & cboTAType.SelectedValue & " AND "
            End If
            If (cboSource.SelectedValue > 0) Then
                strWhere = strWhere & "TASourceCodeID = " & cboSource.SelectedValue & " AND "
            End If

            If Len(strWhere) > 0 Then
                strWhere = "WHERE " & Mid(strWhere, 1, Len(strWhere) - 4)
            End If
        End If

        Return strWhere

    End Function

    ''' <summary>
    ''' Pending edits are written before the form closes. The close is never cancelled.
    ''' </summary>
    Private Sub frmAccTra_Worksheet_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        SendKeys.Send("{DOWN}")
        UpdateData()

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        UpdateData()

    End Sub

End Class
