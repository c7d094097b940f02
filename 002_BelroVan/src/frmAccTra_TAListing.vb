' Shows a grid of travel agents that the user can filter by agent type and source, sort by IATA
' number or agency name, open or print. On load, each combo gets an "ALL" entry at index 0, and
' the full listing is fetched into mdtTA and bound to the grid. Refresh builds a WHERE/ORDER BY
' clause from the combos and fetches the list again. Double-clicking a data row stores its ID in
' the shared gTAID and closes the form; the close handler then asks the MDI parent accounting form
' to show that agent. Printing uses whatever mdtTA currently holds.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business.Globals
Imports BelroVan.Business

Public Class frmAccTra_TAListing
    Inherits System.Windows.Forms.Form
	
	Dim arrIATA As ArrayList
	Dim arrSource As ArrayList
	Dim arrAgency As ArrayList
	Dim arrTAType As ArrayList
	Dim arrSortBy As ArrayList
	Dim mdtTA As New DataTable
	''' <summary>
	''' Set to True only by a double-click on a data row; the FormClosed handler reads it to decide
	''' whether to open the chosen agent.
	''' </summary>
	Private m_bTravelAgentSelected As Boolean
    ''' <summary>
    ''' Text for the "ALL" combo entry and the grid column captions.
    ''' </summary>
    Public m_sMsg_ALL As String = "ALL"
    Public m_sMsg_IATA As String = "IATA #"
    Public m_sMsg_Agency As String = "Agency Name"
    Public m_sMsg_Source As String = "Source"
    Public m_sMsg_Type As String = "Type"
    Public m_sMsg_Contact As String = "Contact Name"
    Public m_sMsg_Address As String = "Address"
    Public m_sMsg_City As String = "City"
    Public m_sMsg_State As String = "State"

    Private Sub LoadCombo()

        Dim cbo As ComboBox

        arrSource = Utility.BuildComboArray("TravelAgentSourceCode", "SourceCode", "TASourceCodeID", "", "", "", "", True)

        arrTAType = Utility.BuildComboArray("TravelAGentType", "Description", "TravelAgentTypeID", "", "", "", "", True)

        cbo = cboTAType
        ' The "ALL" entry has ID 0, so BuildFilter's "> 0" tests treat it as no filter.
        arrTAType.Insert(0, New ComboArray(m_sMsg_ALL, 0))
        cbo.DataSource = arrTAType
        cbo.ValueMember = "ID"
        cbo.DisplayMember = "Description"
        AddHandler cboTAType.KeyDown, AddressOf Utility.ComboKeyDown
        cbo.SelectedIndex = 0


        cbo = cboSource
        arrSource.Insert(0, New ComboArray(m_sMsg_ALL, 0))
        cbo.DataSource = arrSource
        cbo.ValueMember = "ID"
        cbo.DisplayMember = "Description"
        cbo.SelectedIndex = 0
        AddHandler cboSource.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Me.Close()
        m_bTravelAgentSelected = False
    End Sub

    Private Sub btnRefre_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefre.MouseEnter
        ' On hover the button shows the "_B" image, and MouseLeave restores the "_G" one; the
        ' print button does the same.
        btnRefre.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub btnRefre_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefre.MouseLeave
        btnRefre.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    Private Sub btnPrint_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.MouseEnter
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub btnPrint_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.MouseLeave
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub frmAccTra_TAListing_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        m_bTravelAgentSelected = False

        LoadCombo()

        ' Index 0 makes BuildFilter order by IATA number.
        cboSortBy.SelectedIndex = 0

        ' With no filter argument, the first load fetches every travel agent.
        mdtTA = TravelAgent.GetTAListing

        LoadGridData()
    End Sub
    Private Sub LoadGridData()

        With grdTravelAgent
            ' Clearing DataSource first makes the grid rebind to the newly fetched table, so the
            ' column settings below apply to it.
            .DataSource = Nothing
            .DataSource = mdtTA.DefaultView

            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor

            .BackColor = Utility.GridBkgrColor
            .ForeColor = Utility.GridTextColor

            ' Columns 0 to 2 are hidden; column 0 holds the agent ID that the double-click handler
            ' reads. Column 10 gets a caption but keeps its default width.
            .Cols(0).Visible = False
            .Cols(1).Visible = False
            .Cols(2).Visible = False
            .Cols(3).Width = 100
            .Cols(4).Width = 145
            .Cols(5).Width = 90
            .Cols(6).Width = 90
            .Cols(7).Width = 120
            .Cols(8).Width = 110
            .Cols(9).Width = 120

            .Cols(3).Caption = m_sMsg_IATA
            .Cols(4).Caption = m_sMsg_Agency
            .Cols(5).Caption = m_sMsg_Source
            .Cols(6).Caption = m_sMsg_Type
            .Cols(7).Caption = m_sMsg_Contact
            .Cols(8).Caption = m_sMsg_Address
            .Cols(9).Caption = m_sMsg_City
            .Cols(10).Caption = m_sMsg_State
        End With
    End Sub

    Private Sub btnRefre_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRefre.Click
        Dim sFilter As String = BuildFilter()

        mdtTA = TravelAgent.GetTAListing(sFilter)
        LoadGridData()
    End Sub

    Private Function BuildFilter() As String
        Dim sFilter As String = ""

        ' Option Strict Off lets SelectedValue be compared as a number; 0 means "ALL".
        If cboTAType.SelectedValue > 0 Then
            sFilter = "TravelAgentTypeID = " & cboTAType.SelectedValue & " AND "
        End If
        If cboSource.SelectedValue > 0 Then
            sFilter &= "TASourceCodeID = " & cboSource.SelectedValue & " AND "
        End If

        ' Each clause ends with " AND "; cutting the last 4 characters drops "AND " and keeps one
        ' space. For example, type 3 and source 5 give "WHERE TravelAgentTypeID = 3 AND
        ' TASourceCodeID = 5 ".
        If Len(sFilter) > 0 Then
            sFilter = "WHERE " & Mid(sFilter, 1, Len(sFilter) - 4)
        End If

        ' Only indexes 0 and 1 add an ORDER BY; any other index leaves the order unspecified.
        Select Case cboSortBy.SelectedIndex
            Case 0
                sFilter &= " ORDER BY [IATA #] "
            Case 1
                sFilter &= " ORDER BY [Agency Name] "
        End Select

        Return sFilter
    End Function

    Private Sub grdTravelAgent_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdTravelAgent.DoubleClick
        ' Rows.Fixed counts the header rows, so a double-click on a header does nothing.
        If grdTravelAgent.Row >= grdTravelAgent.Rows.Fixed Then
            gTAID = grdTravelAgent.GetData(grdTravelAgent.Row, 0)
            m_bTravelAgentSelected = True
            Me.Close()
        End If
    End Sub

    Private Sub frmAccTra_TAListing_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.FormClosed
        If m_bTravelAgentSelected = True Then
            m_bTravelAgentSelected = False
            ' This cast requires the form to be an MDI child of frmAccounting.
            CType(Me.MdiParent, frmAccounting).ShowTravelAgent()
        End If
    End Sub
    Private Sub btnPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrint.Click
        Dim oPrint As TravelAgentAcctList = New TravelAgentAcctList

        Cursor.Current = Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the print call blocks.
        Application.DoEvents()

        Dim sTitle As String = Globals.Translate.TranslatePhrase(Nothing, "sRep_ACCOUNTING")
        ' If the translated title is empty, "ACCOUNTING" is used instead.
        oPrint.PrintAccounts(mdtTA, If(Len(sTitle) > 0, sTitle, "ACCOUNTING"))

        Cursor.Current = Cursors.Arrow
        Application.DoEvents()
    End Sub
End Class
