' Lists travel agents in a read-only grid that can be filtered by agent type and source code,
' chosen from two combo boxes that each start with an "All" entry. On load the form is translated,
' the combos are filled and the unfiltered list is shown. The refresh button turns the two
' selections into one of four filter cases and rebuilds the grid from a stored procedure.
' Double-clicking a row raises SelectSearchID with that row's hidden ID. Printing builds a WHERE
' clause from the same selections and passes the business layer's listing to a report. Option
' Compare Text makes the comparisons against "All" ignore case.
Option Compare Text
Imports VB = BelroVan.Business
Imports C1.Win.C1TrueDBGrid
Public Class frmSAMTraLis

    Public Event CloseMDIChild(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event SelectSearchID(ByVal sender As Object, ByVal e As SelectSearchIDEventArgs)

    ''' <summary>
    ''' Captions applied to grid columns 1 to 8 each time SetupgrdTravelAgents rebuilds the grid, so
    ''' a change takes effect on the next refresh.
    ''' </summary>
    Public m_sMsg_IATA_Num As String = "IATA #"
    Public m_sMsg_AGENCY_NAME As String = "AGENCY NAME"
    Public m_sMsg_COMPANY As String = "COMPANY"
    Public m_sMsg_TYPE As String = "TYPE"
    Public m_sMsg_LASTNAME As String = "LASTNAME"
    Public m_sMsg_FIRSTNAME As String = "FIRSTNAME"
    Public m_sMsg_PHONE As String = "PHONE"
    Public m_sMsg_EMAIL As String = "EMAIL"
    '* Travel Agents
    Public m_sMsg_0x000047ac_All As String = "All"

    Private mdtTravelAgents As DataTable = New DataTable
    Private mdtTravelAgentSourceCode As DataTable = New DataTable
    Private mdtTravelAgentType As DataTable = New DataTable
    Private marrTravelAgentType As ArrayList
    Private marrMemberCode As ArrayList

    ''' <summary>
    ''' Replaced with a new DataSet on every grid rebuild; its first table is the grid's data
    ''' source.
    ''' </summary>
    Private m_ds As DataSet ' variable to hold the list of travel agents (1 row 1 agent) 

    'Four possible combinations when 2 filters exist.
    Private Enum eFilter
        NONE
        SOURCECODE
        TYPE
        BOTH
    End Enum

    ''' <summary>
    ''' The first grid load uses eFilter.NONE, so it doesn't depend on the combo boxes, even though
    ''' they are filled just before.
    ''' </summary>
    Private Sub frmManWorSea_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        VB.Globals.Translate.TranslateForm(Me)

        m_ds = New DataSet
        mdtTravelAgentSourceCode = VB.Globals.Tables.TravelAgentSourceCode("")
        mdtTravelAgentType = VB.Globals.Tables.TravelAgentType("")

        SetupcboBoxes()
        SetupgrdTravelAgents(eFilter.NONE)

    End Sub
    Private Sub SetupcboBoxes()

        marrTravelAgentType = VB.Utility.BuildComboArray("TravelAgentType", "Description", "TravelAgentTypeID", "", "", "", "", True)
        ' The "All" entry is put at index 0 so it comes first in the list. Refresh and print
        ' recognise it by its displayed text, not by its value.
        marrTravelAgentType.Insert(0, New VB.ComboArray(m_sMsg_0x000047ac_All))

        cboTAType.DataSource = marrTravelAgentType
        cboTAType.DisplayMember = "Description"
        cboTAType.ValueMember = "ID"
        AddHandler cboTAType.KeyDown, AddressOf VB.Utility.ComboKeyDown

        marrMemberCode = VB.Utility.BuildComboArray("TravelAgentSourceCode", "Description", "TASourceCodeID", "", "", "", "", True)
        marrMemberCode.Insert(0, New VB.ComboArray(m_sMsg_0x000047ac_All))

        cboMemberCode.DataSource = marrMemberCode
        cboMemberCode.DisplayMember = "Description"
        cboMemberCode.ValueMember = "ID"
        AddHandler cboMemberCode.KeyDown, AddressOf VB.Utility.ComboKeyDown

    End Sub
    ''' <summary>
    ''' Calls the list procedure with no parameters and names the result table "TravelAgent", as the
    ''' filtered call does.
    ''' </summary>
    Private Function GetAgentList() As DataSet
        Dim strSPName As String = ""
        Dim ds As DataSet

        strSPName = "usp_VM_GetTAList"
        ds = VB.Globals.SQLServer.ExecSPReturnDS(strSPName, Nothing, "TravelAgent")

        Return ds
    End Function
    ''' <summary>
    ''' Callers pass an empty source code or a type of 0 for whichever side is not being filtered.
    ''' </summary>
    Private Function GetTravelAgentListRange(ByVal strSourceCode As String, ByVal iTypeID As Integer) As DataSet
        Dim strSPName As String = ""
        Dim eparms(1) As SqlClient.SqlParameter
        Dim ds As DataSet

        strSPName = "usp_VM_GetTARange"
        eparms(0) = New SqlClient.SqlParameter("@SourceCodeID", strSourceCode)
        eparms(1) = New SqlClient.SqlParameter("@TypeID", iTypeID)

        ds = VB.Globals.SQLServer.ExecSPReturnDS(strSPName, eparms, "TravelAgent")

        Return ds
    End Function

    ''' <summary>
    ''' Picks the query for the filter case, then rebinds the grid. The column settings below
    ''' address columns by index, so the result must have at least nine columns in this order, with
    ''' the agent ID first, or the indexing throws.
    ''' </summary>
    Private Sub SetupgrdTravelAgents(ByVal Filter As eFilter)

        m_ds.Clear()

        'Set up datagrid based on filters.
        Select Case Filter
            Case eFilter.NONE
                m_ds = GetAgentList()
            Case eFilter.TYPE
                ' For example, type ID 3 with member code "All" gives GetTravelAgentListRange("",
                ' 3).
                m_ds = GetTravelAgentListRange("", CInt(cboTAType.SelectedValue))
            Case eFilter.SOURCECODE
                ' The source code ID is numeric but is passed as a string; a selected value of 7
                ' becomes "7".
                m_ds = GetTravelAgentListRange(CStr(CInt(cboMemberCode.SelectedValue)), 0)
            Case eFilter.BOTH
                m_ds = GetTravelAgentListRange(CStr(CInt(cboMemberCode.SelectedValue)), CInt(cboTAType.SelectedValue))
        End Select

        ' Clearing the fields and the data source first makes the grid build its columns again
        ' from the new table, so the indexes below refer to the new columns.
        grdTravelAgents.ClearFields()
        grdTravelAgents.DataSource = Nothing

        With grdTravelAgents
            .DataSource = m_ds.Tables(0)
            .DataMember = m_ds.Tables(0).TableName
            .HeadingStyle.BackColor = VB.Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = VB.Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = VB.Utility.GridIndicatorColColor
            grdTravelAgents.BackColor = VB.Utility.GridBkgrColor

            ' The agent ID stays hidden but can still be read, and the double-click handler reads
            ' it from this column.
            .Splits(0).DisplayColumns(0).Visible = False 'AgentID
            .Splits(0).DisplayColumns(1).Width = 90       'IATA
            .Splits(0).DisplayColumns(2).Width = 150       'Name
            .Splits(0).DisplayColumns(3).Width = 78       'Company
            .Splits(0).DisplayColumns(4).Width = 80       'Type
            .Splits(0).DisplayColumns(5).Width = 115       'LastName
            .Splits(0).DisplayColumns(6).Width = 80       'FirstName
            .Splits(0).DisplayColumns(7).Width = 102        'Phone
            .Splits(0).DisplayColumns(8).Width = 168       'Email

            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(8).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center

            .Columns(1).Caption = m_sMsg_IATA_Num
            .Columns(2).Caption = m_sMsg_AGENCY_NAME
            .Columns(3).Caption = m_sMsg_COMPANY
            .Columns(4).Caption = m_sMsg_TYPE
            .Columns(5).Caption = m_sMsg_LASTNAME
            .Columns(6).Caption = m_sMsg_FIRSTNAME
            .Columns(7).Caption = m_sMsg_PHONE
            .Columns(8).Caption = m_sMsg_EMAIL

            ' Taller caption row, set after the captions are assigned.
            .Splits(0).ColumnCaptionHeight = 30
        End With

    End Sub

    ''' <summary>
    ''' Cancelling every edit keeps all cells read-only while rows can still be selected and
    ''' double-clicked.
    ''' </summary>
    Private Sub grdTravelAgents_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdTravelAgents.BeforeColEdit
        'Make read only
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Reads the ID from hidden column 0 of the current row. If that cell is blank, nothing is
    ''' raised.
    ''' </summary>
    Private Sub grdTravelAgents_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTravelAgents.DoubleClick
        Dim ChildEventArgs As New SelectSearchIDEventArgs
        If Len(Trim(grdTravelAgents.Columns(0).Text)) = 0 Then Exit Sub
        ChildEventArgs.GenID = CInt(grdTravelAgents.Columns(0).Text)
        SelectSearchRaiseEvent(ChildEventArgs)
        ' Moves this form behind the others after the event is raised.
        Me.SendToBack()
    End Sub
    ''' <summary>
    ''' Each ID stays 0 while its combo shows "All". For example, member code "All" with type 4
    ''' gives iCodeID 0 and iTypeID 4, which selects eFilter.TYPE. An ID below zero matches no
    ''' branch and leaves the grid unchanged. SetupgrdTravelAgents reads the combo values again
    ''' itself and does not use these locals.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        Dim iCodeID As Integer
        Dim iTypeID As Integer

        If Me.cboMemberCode.Text <> m_sMsg_0x000047ac_All Then
            iCodeID = CInt(cboMemberCode.SelectedValue)
        End If

        If cboTAType.Text <> m_sMsg_0x000047ac_All Then
            iTypeID = CInt(cboTAType.SelectedValue)
        End If

        If (iCodeID = 0 And iTypeID = 0) Then
            Call SetupgrdTravelAgents(eFilter.NONE)
            Exit Sub
        ElseIf iCodeID = 0 And iTypeID > 0 Then
            Call SetupgrdTravelAgents(eFilter.TYPE)
            Exit Sub
        ElseIf iCodeID > 0 And iTypeID = 0 Then
            Call SetupgrdTravelAgents(eFilter.SOURCECODE)
            Exit Sub
        ElseIf iCodeID > 0 And iTypeID > 0 Then
            Call SetupgrdTravelAgents(eFilter.BOTH)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' The four hover handlers swap between the translated "_B" and "_G" images of each button.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = VB.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = VB.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub
    Private Sub pbPrint_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = VB.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub
    Private Sub pbPrint_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = VB.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub
    ''' <summary>
    ''' The report takes its rows from VB.TravelAgent.GetTAListing, not from the grid's DataSet, so
    ''' it reflects the combos as they are now even if the grid was not refreshed.
    ''' </summary>
    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        Dim m_rep As TravelAgentAcctList
        Dim dtRpt As DataTable = New DataTable, strTitle As String
        Dim strCondition As String = ""
        Dim strAnd As String = ""

        m_rep = New TravelAgentAcctList

        ' The member code condition also requires non-empty text, while the type check below only
        ' compares against "All".
        If Trim(cboMemberCode.Text) <> m_sMsg_0x000047ac_All And Len(Trim(cboMemberCode.Text)) > 0 Then
            strCondition = " TASourceCodeID = " & CStr(CInt(cboMemberCode.SelectedValue))
            strAnd = " AND "
        End If

        If cboTAType.Text <> m_sMsg_0x000047ac_All Then
            ' strAnd is only set when a member code condition exists. With member code 2 and type
            ' 5 the result is " TASourceCodeID = 2 AND  TravelAgentTypeID = 5".
            strCondition &= strAnd & " TravelAgentTypeID = " & CStr(CInt(cboTAType.SelectedValue))
        End If

        If Len(Trim(strCondition)) > 0 Then
            ' With both combos on "All" the condition stays empty and no WHERE is added.
            strCondition = " WHERE " & strCondition
        End If

        dtRpt = VB.TravelAgent.GetTAListing(strCondition)

        ' The wait cursor is set after the data is fetched, so it covers only report generation.
        ' DoEvents lets the cursor change show before the work starts.
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        strTitle = VB.Globals.Translate.TranslatePhrase(Nothing, "sRep_SALES_AND_MARKETING")
        ' Falls back to the fixed title when the translation returns an empty string.
        m_rep.PrintAccounts(dtRpt, If(Len(strTitle) > 0, strTitle, "SALES & MARKETING"))

        Cursor.Current = Cursors.Arrow
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Both raisers send this form as sender. They are overridable so a derived form can change how
    ''' the events are raised.
    ''' </summary>
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As System.EventArgs)
        RaiseEvent CloseMDIChild(Me, e)
    End Sub

    Protected Overridable Sub SelectSearchRaiseEvent(ByVal e As SelectSearchIDEventArgs)
        RaiseEvent SelectSearchID(Me, e)
    End Sub

End Class
