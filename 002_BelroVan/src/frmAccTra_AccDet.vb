' Shows the account detail of one travel agent, chosen through two combo boxes: one lists IATA
' numbers and the other agency names, and both use TravelAgentID as their value. On load the form
' translates itself, fills both combos, builds the grid from GetTAAccountDetail for the global
' gTAID, then selects that id in both combos. A choice in either combo, made by commit, by
' Enter/Tab or by an index change, copies the id to the other combo, stores it in gTAID and
' rebuilds the grid. m_bLoading mutes the handlers while the combos are bound, and the
' m_iCurr/m_sCurr fields hold the last handled selection so that repeats are skipped.
' Double-clicking a row raises LoadCashDtl with that row's hidden folio id.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports BelroVan.Controls
Public Class frmAccTra_AccDet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Captions for grid columns 0 to 8, applied in SetUpGrid in this order.
    ''' </summary>
    Public m_sMsg_Conf As String = "Conf"
    Public m_sMsg_Arrival As String = "Arrival"
    Public m_sMsg_Departs As String = "Departs"
    Public m_sMsg_Room As String = "Room"
    Public m_sMsg_Guest As String = "Guest"
    Public m_sMsg_Rev As String = "Rev"
    Public m_sMsg_Comm As String = "Comm"
    Public m_sMsg_ModBy As String = "ModBy"
    Public m_sMsg_ModDate As String = "ModDate"

    ''' <summary>
    ''' Text of the placeholder item at index 0 of cboIATA, which has ID 0.
    ''' </summary>
    Public m_sMsg_Look_up_IATA_Num As String = "Look up IATA#"


    Dim mobzTravelAgent As New BelroVan.Business.TravelAgent
    ''' <summary>
    ''' Replaced on every SetUpGrid call; its DefaultView is the grid's data source.
    ''' </summary>
    Dim mdtTA As New DataTable

    Dim arrIATA As ArrayList
    Dim arrAgency As ArrayList

    ''' <summary>
    ''' Ids handled on the last call to a selection handler, starting at 0. When neither combo
    ''' differs from these, the grid is not rebuilt.
    ''' </summary>
    Dim m_iCurrIATACobmoSelect As Integer
    Dim m_iCurrAgencyComboSelect As Integer
    ''' <summary>
    ''' Trimmed combo texts from the last handled selection. KeyDown compares against them so
    ''' Enter/Tab reacts only to edited text.
    ''' </summary>
    Dim m_sCurrIATAComboText As String
    Dim m_sCurrAgencyComboText As String
    Dim m_bLoading As Boolean

    Public Delegate Sub LoadCashDetail(ByVal sender As Object, ByVal e As CasFolioEventArgs)

    Public Event LoadCashDtl As LoadCashDetail

    ''' <summary>
    ''' Overridable, so a derived form can act before or instead of raising LoadCashDtl.
    ''' </summary>
    Protected Overridable Sub sbLoadCashDtl(ByVal e As CasFolioEventArgs)
        RaiseEvent LoadCashDtl(Me, e)
    End Sub

    Private Sub frmAccTra_AccDet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim translate As Business.Translate = New Business.Globals.Translate()
        translate.TranslateForm(Me)

        LoadCombo()
        SetUpGrid()

        ' m_bLoading is already restored here, so setting cboIATA can fire
        ' cboIATA_SelectedIndexChanged, which syncs cboAgency and rebuilds the grid for the same
        ' gTAID.
        cboIATA.SelectedValue = gTAID
        cboAgency.SelectedValue = gTAID

    End Sub


    Private Sub LoadCombo()
        ' Saves the caller's flag and restores it at the end, so a nested call does not clear it
        ' early.
        Dim bOrigLoad As Boolean
        bOrigLoad = m_bLoading
        m_bLoading = True

        arrIATA = Business.Utility.BuildComboArray("TravelAgent", "IATA", "TravelAgentID", "", "", "", "", True)
        arrAgency = Business.Utility.BuildComboArray("TravelAgent", "AgencyName", "TravelAgentID", "", "", "", "", True)

        With cboIATA
            ' The placeholder has ID 0. The handlers act only on values above 0, so it never loads
            ' a grid.
            arrIATA.Insert(0, New Business.ComboArray(m_sMsg_Look_up_IATA_Num & " ", 0))

            .DataSource = arrIATA
            .ValueMember = "ID"
            .DisplayMember = "Description"

            ' Clears the first item that binding selects automatically.
            .SelectedIndex = -1


            ' This shared handler runs in addition to cboIATA_KeyDown, which is bound through
            ' Handles.
            AddHandler cboIATA.KeyDown, AddressOf Business.Utility.ComboKeyDown
        End With

        With cboAgency
            arrAgency.Insert(0, New Business.ComboArray("", 0))
            .DataSource = arrAgency
            .ValueMember = "ID"
            .DisplayMember = "Description"

            .SelectedIndex = -1

            AddHandler cboAgency.KeyDown, AddressOf Business.Utility.ComboKeyDown
        End With


        m_bLoading = bOrigLoad

    End Sub

    Private Sub SetUpGrid()

        ' Runs again after every id change, always for the current gTAID.
        mdtTA = Business.TravelAgent.GetTAAccountDetail(gTAID)

        Dim grd As C1FlexGrid = grdTravelAgent
        With grd
            .Clear()
            .DataSource = Nothing
            .DataSource = mdtTA.DefaultView
            .Styles.Fixed.BackColor = Business.Utility.GridHeaderBkgrColor
            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter


            ' The layout assumes the table has at least ten columns in a fixed order. Column 9
            ' holds the folio id read on double-click.
            .Cols(0).Width = 105
            .Cols(0).StyleNew.TextAlign = TextAlignEnum.LeftCenter
            .Cols(0).AllowEditing = False

            .Cols(1).Width = 85
            .Cols(1).Format = Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(1).StyleNew.TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).AllowEditing = False

            .Cols(2).Width = 85
            .Cols(2).Format = Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(2).StyleNew.TextAlign = TextAlignEnum.CenterCenter
            .Cols(2).AllowEditing = False

            .Cols(3).Width = 56
            .Cols(3).StyleNew.TextAlign = TextAlignEnum.CenterCenter
            .Cols(3).AllowEditing = False

            .Cols(4).Width = 140
            .Cols(4).AllowEditing = False

            .Cols(5).Width = 75
            .Cols(5).AllowEditing = False
            ' "c" is the .NET currency format of the current culture.
            .Cols(5).Format = "c"
            .Cols(5).StyleNew.TextAlign = TextAlignEnum.RightCenter

            .Cols(6).Width = 65
            .Cols(6).AllowEditing = False
            .Cols(6).StyleNew.TextAlign = TextAlignEnum.RightCenter

            .Cols(7).Width = 70
            .Cols(7).StyleNew.TextAlign = TextAlignEnum.LeftCenter
            .Cols(7).AllowEditing = False

            .Cols(8).Width = 94
            .Cols(8).Format = Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(8).AllowEditing = False

            ' Whole-row selection lets a double-click stand for one record.
            .SelectionMode = SelectionModeEnum.Row

            .Cols(9).Visible = False


            .Cols(0).Caption = m_sMsg_Conf
            .Cols(1).Caption = m_sMsg_Arrival
            .Cols(2).Caption = m_sMsg_Departs
            .Cols(3).Caption = m_sMsg_Room
            .Cols(4).Caption = m_sMsg_Guest
            .Cols(5).Caption = m_sMsg_Rev
            .Cols(6).Caption = m_sMsg_Comm
            .Cols(7).Caption = m_sMsg_ModBy
            .Cols(8).Caption = m_sMsg_ModDate

        End With


    End Sub


    Private Sub grdTravelAgent_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTravelAgent.DoubleClick

        ' call main to bring up th cashier detail.

        If grdTravelAgent.Row > 0 Then
            Dim eArgs As CasFolioEventArgs = New CasFolioEventArgs
            ' Reads the hidden column 9, late-bound into FolioID.
            eArgs.FolioID = grdTravelAgent(grdTravelAgent.Row, 9)
            eArgs.FolioType = Business.EnumFolioType.FolioCash
            eArgs.FolioStatus = Business.EnumFolioStatus.Closed

            sbLoadCashDtl(eArgs)
        End If


    End Sub


    ''' <summary>
    ''' A linear scan that compares trimmed, upper-cased Descriptions and returns the first match's
    ''' ID, or -1. For example, " look up iata# " matches the placeholder and gives 0.
    ''' </summary>
    Private Function GetIATAIDFromDesc(ByVal sDesc As String) As Integer

        Dim iReturn As Integer = -1
        For Each obj As Object In cboIATA.Items
            If UCase(Trim(obj.Description)) = UCase(Trim(sDesc)) Then
                iReturn = obj.ID
                Exit For
            End If
        Next
        Return iReturn

    End Function

    ''' <summary>
    ''' Same scan over cboAgency. Empty text matches the blank placeholder and gives 0, not -1.
    ''' </summary>
    Private Function GetAgencyIDFromDesc(ByVal sDesc As String) As Integer

        Dim iReturn As Integer = -1
        For Each obj As Object In cboAgency.Items
            If UCase(Trim(obj.Description)) = UCase(Trim(sDesc)) Then
                iReturn = obj.ID
                Exit For
            End If
        Next
        Return iReturn

    End Function

    ''' <summary>
    ''' Handles both combos. For example, if the user picks agency 7 while cboIATA holds 0, the test
    ''' passes, cboIATA is set to 7, gTAID becomes 7 and the grid reloads.
    ''' </summary>
    Private Sub cboIATA_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIATA.SelectionChangeCommitted, cboAgency.SelectionChangeCommitted

        If m_bLoading = True Then Return

        If cboIATA.SelectedValue > 0 Or cboAgency.SelectedValue > 0 Then

            If m_iCurrIATACobmoSelect <> cboIATA.SelectedValue Or m_iCurrAgencyComboSelect <> cboAgency.SelectedValue Then '.. account id from last call has changed

                m_iCurrIATACobmoSelect = cboIATA.SelectedValue
                m_iCurrAgencyComboSelect = cboAgency.SelectedValue

                m_sCurrIATAComboText = Trim(cboIATA.Text)
                m_sCurrAgencyComboText = Trim(cboAgency.Text)

                Dim iSelID As Integer
                ' Late-bound control name; any other sender gives id 0.
                Select Case sender.name
                    Case "cboIATA"
                        iSelID = cboIATA.SelectedValue
                        cboAgency.SelectedValue = iSelID
                    Case "cboAgency"
                        iSelID = cboAgency.SelectedValue
                        cboIATA.SelectedValue = iSelID
                    Case Else
                        iSelID = 0
                End Select


                gTAID = iSelID

                ' repopulate the account detail grid
                SetUpGrid()


            End If
        End If

    End Sub

    Private Sub cboIATA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboAgency.KeyDown, cboIATA.KeyDown

        ' Enter or Tab commits text typed into a combo rather than picked from its list.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then

            Dim iIATAID As Integer
            Dim iAgencyID As Integer
            Select Case sender.name
                Case "cboIATA"
                    ' Option Compare Text makes this comparison case-insensitive, so a change in
                    ' case alone does nothing.
                    If m_sCurrIATAComboText <> Trim(cboIATA.Text) Then
                        m_sCurrIATAComboText = Trim(cboIATA.Text)
                        iIATAID = GetIATAIDFromDesc(m_sCurrIATAComboText)
                        ' A text with no match gives -1. The handler below only acts on ids above
                        ' 0.
                        cboIATA.SelectedValue = iIATAID
                        ' Passing cboIATA as sender sends the call through the branch that copies
                        ' the id to cboAgency.
                        cboIATA_SelectionChangeCommitted(cboIATA, Nothing)

                    End If
                Case "cboAgency"
                    If m_sCurrAgencyComboText <> Trim(cboAgency.Text) Then
                        m_sCurrAgencyComboText = Trim(cboAgency.Text)
                        iAgencyID = GetAgencyIDFromDesc(m_sCurrAgencyComboText)
                        ' Both combos are keyed by TravelAgentID, so the agency id is set on
                        ' cboIATA and then mirrored back to cboAgency by the handler.
                        cboIATA.SelectedValue = iAgencyID
                        cboIATA_SelectionChangeCommitted(cboIATA, Nothing)

                    End If
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Fires for programmatic changes too, such as those made in Load and in the commit handler, so
    ''' one choice can pass through both handlers. The m_iCurr check skips the second pass when the
    ''' ids are unchanged.
    ''' </summary>
    Private Sub cboIATA_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIATA.SelectedIndexChanged

        If m_bLoading = True Then Return

        If cboIATA.SelectedValue > 0 Or cboAgency.SelectedValue > 0 Then
            If m_iCurrIATACobmoSelect <> cboIATA.SelectedValue Or m_iCurrAgencyComboSelect <> cboAgency.SelectedValue Then '.. account id from last call has changed

                m_iCurrIATACobmoSelect = cboIATA.SelectedValue
                m_iCurrAgencyComboSelect = cboAgency.SelectedValue

                m_sCurrIATAComboText = Trim(cboIATA.Text)
                m_sCurrAgencyComboText = Trim(cboAgency.Text)

                Dim iSelID As Integer
                Select Case sender.name
                    Case "cboIATA"
                        iSelID = cboIATA.SelectedValue
                        cboAgency.SelectedValue = iSelID
                    Case "cboAgency"
                        iSelID = cboAgency.SelectedValue
                        cboIATA.SelectedValue = iSelID
                    Case Else
                        iSelID = 0
                End Select


                gTAID = iSelID

                ' repopulate the account detail grid
                SetUpGrid()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Index changes on cboAgency, including those made by the IATA handlers, do nothing here, so
    ''' copying an id into cboAgency does not re-enter a handler.
    ''' </summary>
    Private Sub cboAgency_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAgency.SelectedIndexChanged

    End Sub
End Class
