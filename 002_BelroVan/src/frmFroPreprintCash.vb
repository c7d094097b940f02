' Lets the user batch-print the folios of guests departing on the accounting date: all departures,
' individuals only, or groups only, where groups can be narrowed to one group. Load stores the
' accounting date in m_Today and selects the first option. Choosing the groups option makes
' SetupGroupsCombo fill the group list from that date's departures. Print turns the two combo
' choices into filters on a CashieringFolio, prints the batch, then releases the folio and closes
' the form.
Option Strict Off
Option Explicit On
Imports BelroVan.Business

Public Class frmFroPreprintCash
#Region "Private members"
    ''' <summary>
    ''' Created on demand by pbPrint_Click and set back to Nothing after its batch prints, so each
    ''' print starts from a new instance.
    ''' </summary>
    Private m_CashieringFolio As CashieringFolio
    Private m_arrGroups As ArrayList
    ''' <summary>
    ''' Only gates cboSelect_SelectedIndexChanged; while True, changing the selection leaves the
    ''' group controls as they are.
    ''' </summary>
    Private m_bLoading As Boolean
    ''' <summary>
    ''' Accounting date taken at Load; used both in the prompt and in the group departure query.
    ''' </summary>
    Private m_Today As Date

    Public m_sMsg_Print_all_departing_folio As String = "Print all departing folios for"
    Public m_sMsg_No_groups_to_print_at_thi As String = "No groups to print at this time."
#End Region

    Public Sub New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
    End Sub

    Private Sub SetupGroupsCombo()
        Dim SQL As String

        ' Initialize
        Me.cboGroup.Enabled = False

        ' Only the groups-only option (index 2) needs a group list, so the other options leave the
        ' combo disabled.
        If Me.cboSelect.SelectedIndex = 2 Then
            SQL = "dbo.udf_VM_GrpDepartureList('" & Globals.VM_Date.ToSql(m_Today) & "')"
            ' The last argument set to True is passed on to BuildComboArray, which returns one
            ' entry per departing group, with GroupName shown and GroupID as the value.
            m_arrGroups = BelroVan.Business.Utility.BuildComboArray(SQL, "GroupName", "GroupID", "", "", "", "", True)
            If m_arrGroups.Count > 0 Then
                ' A blank entry with ID -1 at index 0 means no single group is picked;
                ' pbPrint_Click then falls to Case 2 and prints every group with GroupID 0.
                m_arrGroups.Insert(0, New BelroVan.Business.ComboArray(String.Empty, -1))
                Me.cboGroup.DataSource = m_arrGroups
                Me.cboGroup.DisplayMember = "Description"
                Me.cboGroup.ValueMember = "ID"
                Me.cboGroup.Enabled = True
                Me.cboGroup.Visible = True
                Me.lblGroup.Visible = True
                Me.lblGroup.Enabled = True
            Else
                Me.cboGroup.Enabled = False
                Me.cboGroup.Visible = False
                Me.lblGroup.Enabled = False
                Me.lblGroup.Visible = False
            End If
        End If
    End Sub

    Private Sub frmFroPreprintCash_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        m_Today = Utility.AccountingTimeStamp()
        Me.lblPrompt.Text = m_sMsg_Print_all_departing_folio & " '" & m_Today.ToShortDateString & "'."
        ' Setting the index raises SelectedIndexChanged, which hides the group controls for the
        ' default all-departures option.
        Me.cboSelect.SelectedIndex = 0

        ' Both combos share one KeyDown handler, attached at run time rather than through Handles.
        AddHandler Me.cboGroup.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
        AddHandler Me.cboSelect.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown

        m_bLoading = False
    End Sub

    Private Sub pbCancel_Click(sender As Object, e As EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click
        Cursor.Current = Cursors.WaitCursor

        If m_CashieringFolio Is Nothing Then
            m_CashieringFolio = New CashieringFolio
        End If
        m_CashieringFolio.ResSubFolioID = 0

        ' Initialize the Header
        If cboSelect.SelectedIndex = 2 AndAlso Not cboGroup.Visible Then
            ' Groups-only was picked but no groups depart, so the user is told and nothing is
            ' printed; the form stays open.
            MsgBox(m_sMsg_No_groups_to_print_at_thi, MsgBoxStyle.OkOnly)
            Exit Sub

        ElseIf cboGroup.SelectedIndex > 0 And cboSelect.SelectedIndex = 2 Then
            ' A real group was chosen (index 1 or above), so only that group's folios print and
            ' individuals are left out.
            m_CashieringFolio.GroupID = CInt(cboGroup.SelectedValue)
            m_CashieringFolio.IncludeGroups = True
            m_CashieringFolio.IncludeIndividuals = False

        Else
            Select Case cboSelect.SelectedIndex
                Case 0
                    m_CashieringFolio.GroupID = 0
                    m_CashieringFolio.IncludeGroups = True
                    m_CashieringFolio.IncludeIndividuals = True
                Case 1
                    m_CashieringFolio.GroupID = 0
                    m_CashieringFolio.IncludeGroups = False
                    m_CashieringFolio.IncludeIndividuals = True
                Case 2
                    m_CashieringFolio.GroupID = 0
                    m_CashieringFolio.IncludeGroups = True
                    m_CashieringFolio.IncludeIndividuals = False
            End Select
        End If

        ' Print
        m_CashieringFolio.PrintBatchByRSF()

        Cursor.Current = Cursors.Arrow

        ' The folio object is closed and dropped before the form closes, so the form prints one
        ' batch per opening.
        m_CashieringFolio.Close()
        m_CashieringFolio = Nothing
        Me.Close()

    End Sub

    Private Sub cboSelect_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSelect.SelectedIndexChanged
        If Not m_bLoading Then
            If Me.cboSelect.SelectedIndex = 2 Then
                Call SetupGroupsCombo()
            Else
                Me.cboGroup.Visible = False
                Me.cboGroup.Enabled = False
                Me.lblGroup.Visible = False
                Me.lblGroup.Enabled = False
            End If
        End If
    End Sub

    Private Sub pbCancel_MouseLeave(sender As Object, e As EventArgs) Handles pbCancel.MouseLeave
        ' The hover pictures swap between the _B image on enter and the _G image on leave; the
        ' print button does the same.
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(sender As Object, e As EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbPrint_MouseLeave(sender As Object, e As EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub pbPrint_MouseEnter(sender As Object, e As EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub cboLanguage_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub
End Class
