' Edits the stored letter texts and their optional HTML file names: five confirmation letters kept
' per language, plus promotional and custom letters picked from a list. Option Compare Text makes
' every string comparison here case-insensitive. The confirmation letters live in five DataTables
' whose first row is the letter. Switching letter, language or group first writes the text box
' back to the letter still recorded in m_iMode, saves it, reloads all five tables for the language
' in cboLang, and only then shows the new letter. Promotional and custom letters share one table,
' and mdvPromo is filtered to the single row picked in cboPromo, which UpdateExistingPromo writes
' back. The flags mIsPromoMode, mIsCustom and mIsAddMode decide which of these save paths runs,
' including on close.
Option Compare Text

Imports BelroVan.Business

Public Class frmSetProLet

#Region "Declarations"

    ''' <summary>
    ''' Which confirmation letter is on screen; each value pairs with one of the five mdtLetter
    ''' tables and one picture button.
    ''' </summary>
    Private Enum eMode
        NONGTD = 0
        GTD = 1
        CXL = 2
        ADV = 3
        NOSHOW = 4
    End Enum

    ''' <summary>
    ''' User-facing texts are read at the moment each message or label is shown, so a value assigned
    ''' to these public fields after construction is what appears.
    ''' </summary>
    Public m_sMsg_HTML_Letters_are_stored_in As String = "HTML Letters are stored in"
    Public m_sMsg_Please_enter_body_of_content_for_this_lett As String = "Please enter body of content for this letter"
    Public m_sMsg_Missing_Data As String = "Missing Data"
    Public m_sMsg_Please_enter_the_appropriate_description_f As String = "Please enter the appropriate description for this letter"
    Public m_sMsg_Missing_Title As String = "Missing Title"
    Public m_sMsg_Delete_this_letter As String = "Delete this letter?"
    Public m_sMsg_Delete_Letter As String = "Delete Letter"
    Public m_sMsg_All_Files As String = "All Files"
    Public m_sMsg_Please_enter_any_valid_reservation_ID As String = "Please enter any valid reservation ID"
    Public m_sMsg_Test_HTML_Preview As String = "Test HTML Preview"

    ''' <summary>
    ''' Each of these five tables holds the stored row of one confirmation letter for iLanguageID;
    ''' the code treats Rows(0) as that letter and creates it on first save when the table is empty.
    ''' </summary>
    Dim mdtLetterGTD As New DataTable
    Dim mdtLetterNONGTD As New DataTable
    Dim mdtLetterCXL As New DataTable
    Dim mdtLetterADVDEP As New DataTable
    Dim mdtLetterNOSHOW As New DataTable
    ''' <summary>
    ''' Holds PROMO and CUSTOM rows together, so one table serves both groups; the combo list, built
    ''' separately, decides which kind the user can pick.
    ''' </summary>
    Dim mdtLetterPROMO As New DataTable

    ''' <summary>
    ''' DefaultView of mdtLetterPROMO. Its RowFilter narrows it to the letter picked in cboPromo,
    ''' and editing or deleting item 0 changes that row in the table. It is rebound each time the
    ''' table is reloaded.
    ''' </summary>
    Dim mdvPromo As New DataView

    Dim mdsSystemParam As New DataSet

    Dim arrPromo As ArrayList
    Dim arrLang As ArrayList

    ' -- Declare variables
    Dim mIsAddMode As Boolean = False
    ''' <summary>
    ''' The group handlers set at most one of mIsPromoMode and mIsCustom; both False means the
    ''' confirmation letters are shown. mIsAddMode is True while a new promotional or custom letter
    ''' is being typed.
    ''' </summary>
    Dim mIsPromoMode As Boolean = False
    Dim mIsCustom As Boolean = False
    ' 9.03.305
    Private iLanguageID As Integer
    ''' <summary>
    ''' Folder that HTML files are copied into and read from; txtFileName holds only the file name
    ''' relative to it.
    ''' </summary>
    Dim sSharePath As String
    ' end - 9.03.305
    Private m_iMode As eMode

#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Form Load"

    ''' <summary>
    ''' LoadCombo_PromoLetters runs first because its first call sets iLanguageID to the default
    ''' language, which the five table queries below depend on.
    ''' </summary>
    Private Sub frmSetProGen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        LoadCombo_PromoLetters()

        mdtLetterGTD = Reports.FormTextLetterGTD(iLanguageID)
        mdtLetterNONGTD = Reports.FormTextLetterNONGTD(iLanguageID)
        mdtLetterCXL = Reports.FormTextLetterCXL(iLanguageID)
        mdtLetterADVDEP = Reports.FormTextLetterADVDEP(iLanguageID)
        mdtLetterNOSHOW = Reports.FormTextLetterNOSHOW(iLanguageID)

        ' One query fetches the PROMO and CUSTOM rows together.
        mdtLetterPROMO = Reports.FormText(" WHERE FORM = 'PROMO' or FORM = 'CUSTOM' ")
        mdvPromo = mdtLetterPROMO.DefaultView

        ' The form opens on the non-guaranteed letter; its text and file name are shown here
        ' without a save, since nothing has been edited yet.
        m_iMode = eMode.NONGTD
        If mdtLetterNONGTD IsNot Nothing Then
            If mdtLetterNONGTD.Rows.Count > 0 Then
                txtBody.Text = mdtLetterNONGTD.Rows(0).Item("Text")
                If Not (mdtLetterNONGTD.Rows(0).Item("HTMLFileName") Is DBNull.Value) Then
                    If Len(mdtLetterNONGTD.Rows(0).Item("HTMLFileName")) > 0 Then
                        ChkHTML.Checked = True
                        txtFileName.Text = mdtLetterNONGTD.Rows(0).Item("HTMLFileName")
                    Else
                        ChkHTML.Checked = False
                        txtFileName.Text = ""
                    End If
                Else
                    ChkHTML.Checked = False
                    txtFileName.Text = ""
                End If
            End If
        End If

        ' The HTML folder is the share path, upper-cased and trimmed, with "HTML\" appended
        ' directly and no separator added, so a share path ending in a backslash yields that path
        ' plus HTML\.
        sSharePath = Utility.VM_SharePath
        sSharePath = Trim(UCase(sSharePath))
        sSharePath = sSharePath & "HTML\"
        Me.LblHtmlMessage.Text = m_sMsg_HTML_Letters_are_stored_in & " " & sSharePath

    End Sub

#End Region

#Region "Form Close"

    ''' <summary>
    ''' Whatever is on screen is saved before the base OnClosed runs: a promotional or custom letter
    ''' through UpdateExistingPromo, otherwise the confirmation letter in m_iMode.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)

        ' If user doesnt click on any letter then save current content of Body
        If (mIsPromoMode = True) Or (mIsCustom = True) Then
            UpdateExistingPromo()
        Else
            SaveLetterChanges()
        End If
        MyBase.OnClosed(e)

    End Sub

#End Region

#Region "Save Existing Letters"

    ''' <summary>
    ''' Sends the table's pending inserts, edits and deletes through Globals.Tables.Update, then
    ''' accepts them, so the rows count as unchanged and a later update does not send them again.
    ''' </summary>
    Private Sub UpdateTable(ByRef dt As DataTable)

        Globals.Tables.Update(dt)
        dt.AcceptChanges()

    End Sub

    ''' <summary>
    ''' Writes txtBody and txtFileName into the row of the letter named by m_iMode. When that table
    ''' is empty, it creates the row for iLanguageID with fixed Form and Description values.
    ''' Afterwards it reads the language from cboLang and reloads all five tables, which is how a
    ''' language change takes effect. Callers must call it before they set m_iMode or read the
    ''' tables.
    ''' </summary>
    Private Sub SaveLetterChanges()

        Select Case m_iMode
            Case eMode.NONGTD
                If mdtLetterNONGTD.Rows.Count = 0 Then
                    Dim row = mdtLetterNONGTD.NewRow
                    row("LanguageID") = iLanguageID
                    row("Form") = "Non-GTD"
                    row("Description") = "Non-GTD Reservation"
                    row("Text") = txtBody.Text
                    row("HTMLFileName") = txtFileName.Text
                    mdtLetterNONGTD.Rows.Add(row)
                Else
                    mdtLetterNONGTD.Rows(0)("Text") = txtBody.Text
                    mdtLetterNONGTD.Rows(0)("HTMLFileName") = txtFileName.Text
                End If
                ' GetChanges returns Nothing when no row was added or modified, so an untouched
                ' letter causes no database call.
                If Not (mdtLetterNONGTD.GetChanges() Is Nothing) Then
                    Globals.Tables.Update(mdtLetterNONGTD)
                    mdtLetterNONGTD.AcceptChanges()
                End If

            Case eMode.GTD
                If mdtLetterGTD.Rows.Count = 0 Then
                    Dim row = mdtLetterGTD.NewRow
                    row("LanguageID") = iLanguageID
                    row("Form") = "GTD"
                    row("Description") = "GTD Reservation"
                    row("Text") = txtBody.Text
                    row("HTMLFileName") = txtFileName.Text
                    mdtLetterGTD.Rows.Add(row)
                Else
                    mdtLetterGTD.Rows(0)("Text") = txtBody.Text
                    mdtLetterGTD.Rows(0)("HTMLFileName") = txtFileName.Text
                End If
                If Not (mdtLetterGTD.GetChanges() Is Nothing) Then
                    Globals.Tables.Update(mdtLetterGTD)
                    mdtLetterGTD.AcceptChanges()
                End If

            Case eMode.CXL
                If mdtLetterCXL.Rows.Count = 0 Then
                    Dim row = mdtLetterCXL.NewRow
                    row("LanguageID") = iLanguageID
                    row("Form") = "CXL"
                    row("Description") = "Cancellation"
                    row("Text") = txtBody.Text
                    row("HTMLFileName") = txtFileName.Text
                    mdtLetterCXL.Rows.Add(row)
                Else
                    mdtLetterCXL.Rows(0)("Text") = txtBody.Text
                    mdtLetterCXL.Rows(0)("HTMLFileName") = txtFileName.Text
                End If
                If Not (mdtLetterCXL.GetChanges() Is Nothing) Then
                    Globals.Tables.Update(mdtLetterCXL)
                    mdtLetterCXL.AcceptChanges()
                End If

            Case eMode.ADV
                If mdtLetterADVDEP.Rows.Count = 0 Then
                    Dim row = mdtLetterADVDEP.NewRow
                    row("LanguageID") = iLanguageID
                    row("Form") = "ADV"
                    row("Description") = "Advance Deposit"
                    row("Text") = txtBody.Text
                    row("HTMLFileName") = txtFileName.Text
                    mdtLetterADVDEP.Rows.Add(row)
                Else
                    mdtLetterADVDEP.Rows(0)("Text") = txtBody.Text
                    mdtLetterADVDEP.Rows(0)("HTMLFileName") = txtFileName.Text
                End If
                If Not (mdtLetterADVDEP.GetChanges() Is Nothing) Then
                    Globals.Tables.Update(mdtLetterADVDEP)
                    mdtLetterADVDEP.AcceptChanges()
                End If

            Case eMode.NOSHOW
                If mdtLetterNOSHOW.Rows.Count = 0 Then
                    Dim row = mdtLetterNOSHOW.NewRow
                    row("LanguageID") = iLanguageID
                    row("Form") = "NOSHOW"
                    row("Description") = "No Show"
                    row("Text") = txtBody.Text
                    row("HTMLFileName") = txtFileName.Text
                    mdtLetterNOSHOW.Rows.Add(row)
                Else
                    mdtLetterNOSHOW.Rows(0)("Text") = txtBody.Text
                    mdtLetterNOSHOW.Rows(0)("HTMLFileName") = txtFileName.Text
                End If
                If Not (mdtLetterNOSHOW.GetChanges() Is Nothing) Then
                    Globals.Tables.Update(mdtLetterNOSHOW)
                    mdtLetterNOSHOW.AcceptChanges()
                End If

        End Select

        '9.03.305
        iLanguageID = cboLang.SelectedValue
        'end - 9.03.305

        mdtLetterGTD = Reports.FormTextLetterGTD(iLanguageID)
        ' All five tables are reloaded, not only the one just saved, so every letter shown
        ' afterwards matches the language selected in cboLang.
        mdtLetterNONGTD = Reports.FormTextLetterNONGTD(iLanguageID)
        mdtLetterCXL = Reports.FormTextLetterCXL(iLanguageID)
        mdtLetterADVDEP = Reports.FormTextLetterADVDEP(iLanguageID)
        mdtLetterNOSHOW = Reports.FormTextLetterNOSHOW(iLanguageID)

        ' The caller refills the body from the reloaded table. When that table has no row, the
        ' body and HTML file name stay empty and the next save creates the row.
        txtBody.Clear()
        ChkHTML.Checked = False
        txtFileName.Clear()

    End Sub

    ''' <summary>
    ''' Writes the body and file name back to the letter that mdvPromo is filtered to, then saves
    ''' the table. It does nothing in add mode. It also does nothing unless exactly one row passes
    ''' the filter and cboPromo shows a name.
    ''' </summary>
    Private Sub UpdateExistingPromo()

        If mIsAddMode = False Then
            If (mdvPromo.Count = 1) And (cboPromo.Text <> "") Then
                mdvPromo.Item(0).Item("Text") = txtBody.Text
                mdvPromo.Item(0).Item("HTMLFileName") = txtFileName.Text
                UpdateTable(mdtLetterPROMO)
            End If
        End If

    End Sub

#End Region

#Region "Mode Selection"

    ''' <summary>
    ''' Each of the five picture buttons follows the same order. It highlights itself with the "_B"
    ''' image and greys the others with "_G", then saves the letter still in m_iMode. It shows the
    ''' new letter if its freshly reloaded table has a row, and only then sets m_iMode. Setting the
    ''' mode before the save would store the old text under the new letter.
    ''' </summary>
    Private Sub pbNonGuaranteed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbNonGuaranteed.Click
        Me.pbNonGuaranteed.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbNonGuaranteed_B")
        Me.pbGuaranteed.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbGuaranteed_G")
        Me.pbCancelled.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancelled_G")
        Me.pbAdvancedDeposit.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbAdvancedDeposit_G")
        Me.pbNoShow.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbNoShow_G")
        SaveLetterChanges()

        If mdtLetterNONGTD IsNot Nothing Then
            If mdtLetterNONGTD.Rows.Count > 0 Then
                txtBody.Text = mdtLetterNONGTD.Rows(0).Item("Text")
                SetHTMLFile(mdtLetterNONGTD)
            End If
        End If

        m_iMode = eMode.NONGTD

    End Sub

    Private Sub pbGuaranteed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbGuaranteed.Click
        Me.pbNonGuaranteed.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbNonGuaranteed_G")
        Me.pbGuaranteed.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbGuaranteed_B")
        Me.pbCancelled.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancelled_G")
        Me.pbAdvancedDeposit.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbAdvancedDeposit_G")
        Me.pbNoShow.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbNoShow_G")
        SaveLetterChanges()

        If mdtLetterGTD IsNot Nothing Then
            If mdtLetterGTD.Rows.Count > 0 Then
                txtBody.Text = mdtLetterGTD.Rows(0).Item("Text")
                SetHTMLFile(mdtLetterGTD)
            End If
        End If

        m_iMode = eMode.GTD

    End Sub

    Private Sub pbCancelled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancelled.Click
        Me.pbNonGuaranteed.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbNonGuaranteed_G")
        Me.pbGuaranteed.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbGuaranteed_G")
        Me.pbCancelled.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancelled_B")
        Me.pbAdvancedDeposit.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbAdvancedDeposit_G")
        Me.pbNoShow.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbNoShow_G")
        SaveLetterChanges()

        If mdtLetterCXL IsNot Nothing Then
            If mdtLetterCXL.Rows.Count > 0 Then
                txtBody.Text = mdtLetterCXL.Rows(0).Item("Text")
                SetHTMLFile(mdtLetterCXL)
            End If
        End If

        m_iMode = eMode.CXL

    End Sub

    Private Sub pbNoShow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbNoShow.Click
        Me.pbNonGuaranteed.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbNonGuaranteed_G")
        Me.pbGuaranteed.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbGuaranteed_G")
        Me.pbCancelled.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancelled_G")
        Me.pbAdvancedDeposit.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbAdvancedDeposit_G")
        Me.pbNoShow.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbNoShow_B")
        SaveLetterChanges()

        If mdtLetterNOSHOW IsNot Nothing Then
            If mdtLetterNOSHOW.Rows.Count > 0 Then
                txtBody.Text = mdtLetterNOSHOW.Rows(0).Item("Text")
                SetHTMLFile(mdtLetterNOSHOW)
            End If
        End If

        m_iMode = eMode.NOSHOW
    End Sub

    Private Sub pbAdvancedDeposit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAdvancedDeposit.Click
        Me.pbNonGuaranteed.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbNonGuaranteed_G")
        Me.pbGuaranteed.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbGuaranteed_G")
        Me.pbCancelled.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancelled_G")
        Me.pbAdvancedDeposit.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbAdvancedDeposit_B")
        Me.pbNoShow.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbNoShow_G")
        SaveLetterChanges()

        If mdtLetterADVDEP IsNot Nothing Then
            If mdtLetterADVDEP.Rows.Count > 0 Then
                txtBody.Text = mdtLetterADVDEP.Rows(0).Item("Text")
                SetHTMLFile(mdtLetterADVDEP)
            End If
        End If

        m_iMode = eMode.ADV

    End Sub

#End Region

#Region "Promotional Letters"

    ''' <summary>
    ''' The first call sets the language combo and iLanguageID to the default language. mIsCustom must
    ''' already be set, because it decides whether CUSTOM or PROMO letters fill the list.
    ''' </summary>
    Private Sub LoadCombo_PromoLetters()

        ' The language list is built only while cboLang has no data source, so later calls keep
        ' the user's language choice.
        If cboLang.DataSource Is Nothing Then
        arrLang = Utility.BuildComboArray("LanguagePreference", "LanguageDescription", "LanguagePrefID", "", "", "", "", True)
        cboLang.DataSource = arrLang
        cboLang.ValueMember = "ID"
        cboLang.DisplayMember = "Description"
        iLanguageID = LanguagePreference.GetDefaultLanguageID()
        cboLang.SelectedValue = iLanguageID
        End If

        If mIsCustom = True Then
            arrPromo = Utility.BuildComboArray("FormText", "Description", "FormTextID", "", "", "FORM = 'CUSTOM'", "Description", True)
        Else
            arrPromo = Utility.BuildComboArray("FormText", "Description", "FormTextID", "", "", "FORM = 'PROMO'", "Description", True)
        End If

        With cboPromo
            ' A blank entry with ID 0 is put first so that ResetSearchMode can select index 0 to
            ' show no letter; SelectedIndex -1 leaves the box empty until the user picks.
            arrPromo.Insert(0, New ComboArray("", 0))
            .DataSource = arrPromo
            .ValueMember = "ID"
            .DisplayMember = "Description"
            .SelectedIndex = -1
            ' Removing before adding keeps one KeyDown handler attached however often this method
            ' runs.
            RemoveHandler cboPromo.KeyDown, AddressOf Utility.ComboKeyDown
            AddHandler cboPromo.KeyDown, AddressOf Utility.ComboKeyDown
        End With

        ' The body is cleared because the combo no longer points at a letter; unticking a ticked
        ' ChkHTML also clears the file name through ChkHTML_CheckedChanged.
        txtBody.Clear()
        ChkHTML.Checked = False

    End Sub

    ''' <summary>
    ''' Works in two clicks. The first saves the letter on screen and enters add mode: the buttons
    ''' show save and cancel images, the body is emptied and the description box appears. The second
    ''' checks that body and description are filled, inserts the letter, rebuilds the list and
    ''' returns to search mode.
    ''' </summary>
    Private Sub pbAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAddNew.Click

        If mIsAddMode = True Then
            If txtBody.TextLength = 0 Then
                MsgBox(m_sMsg_Please_enter_body_of_content_for_this_lett, MsgBoxStyle.Information, m_sMsg_Missing_Data)
                txtBody.Focus()
                Exit Sub
            ElseIf txtLetterDesc.TextLength = 0 Then
                MsgBox(m_sMsg_Please_enter_the_appropriate_description_f, MsgBoxStyle.Information, m_sMsg_Missing_Title)
                txtLetterDesc.Focus()
                Exit Sub
            End If
            AddNewPromo()
            LoadCombo_PromoLetters()
            ResetSearchMode()
        Else
            ' The save runs before mIsAddMode is set, because UpdateExistingPromo does nothing
            ' once add mode is on.
            UpdateExistingPromo()
            mIsAddMode = True
            Me.pbAddNew.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_G")
            Me.pbDelete.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_grey")
            txtLetterDesc.Visible = True
            txtLetterDesc.BringToFront()
            txtBody.Clear()
            txtLetterDesc.Focus()
            ChkHTML.Checked = False
        End If
        ' With the filter cleared, mdvPromo holds every promotional and custom row until a letter
        ' is picked again.
        mdvPromo.RowFilter = ""

    End Sub

    ''' <summary>
    ''' In add mode this button acts as cancel and drops the unsaved new letter. Otherwise, after a
    ''' Yes to the prompt, it deletes the letter mdvPromo is filtered to; it does nothing unless
    ''' exactly one row passes the filter.
    ''' </summary>
    Private Sub pbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDelete.Click

        If mIsAddMode = True Then
            ResetSearchMode()
        Else
            If (mdvPromo.Count = 1) Then
                If MsgBox(m_sMsg_Delete_this_letter, MsgBoxStyle.YesNo, m_sMsg_Delete_Letter) = MsgBoxResult.Yes Then
                    ' Delete marks the row deleted in mdtLetterPROMO. UpdateTable then sends that
                    ' deletion, and the table is reloaded and the view rebound with no filter set.
                    mdvPromo.Delete(0)
                    UpdateTable(mdtLetterPROMO)
                    mdtLetterPROMO = Reports.FormText(" WHERE FORM = 'PROMO' or FORM = 'CUSTOM'")
                    mdvPromo = mdtLetterPROMO.DefaultView
                    LoadCombo_PromoLetters()
                    txtBody.Clear()
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Leaves add mode: it shows the combo again, hides and empties the description box, restores
    ''' the add and delete images and selects the blank first entry. Selecting by index does not
    ''' raise SelectionChangeCommitted, which fires only on a user choice, so the body is cleared
    ''' here directly.
    ''' </summary>
    Private Sub ResetSearchMode()

        mdvPromo.RowFilter = ""
        cboPromo.Visible = True
        cboPromo.BringToFront()
        txtLetterDesc.Clear()
        txtBody.Clear()
        txtLetterDesc.Visible = False
        Me.pbAddNew.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbAddNew_Grey")
        Me.pbDelete.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbDelete_grey")
        mIsAddMode = False
        cboPromo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Builds a row in mdtLetterPROMO whose Form follows mIsCustom, with the typed description and
    ''' trimmed body, then saves it and reloads the table. The HTML file name is set only when one
    ''' was entered. ReportFormatID is copied from the first row of Globals.Tables.FormText when
    ''' that table has any rows.
    ''' </summary>
    Private Sub AddNewPromo()

        Dim dt As New DataTable("FormText")

        dt = Globals.Tables.FormText
        Dim row As DataRow = mdtLetterPROMO.NewRow
        If mIsCustom = True Then
            row("Form") = "CUSTOM"
        Else
            row("Form") = "PROMO"
        End If
        row("Description") = txtLetterDesc.Text
        row("Text") = Trim(txtBody.Text)
        ' 9.03.305
        ' Promotional and custom letters are stored with language ID 1
        row("LanguageID") = 1
        ' End - 9.03.305
        If txtFileName.TextLength > 0 Then
            row("HTMLFileName") = txtFileName.Text
        End If
        If dt.Rows.Count > 0 Then
            row("ReportFormatID") = CInt(dt.Rows(0).Item("ReportFormatID"))
        End If
        mdtLetterPROMO.Rows.Add(row)
        UpdateTable(mdtLetterPROMO)
        ' Reloading gives a fresh table and view that hold the rows as they now stand in the
        ' store.
        mdtLetterPROMO = Reports.FormText(" WHERE FORM = 'PROMO' or FORM = 'CUSTOM'")
        mdvPromo = mdtLetterPROMO.DefaultView

    End Sub

    ''' <summary>
    ''' Filters mdvPromo to the picked ID and shows that row's body and file name; for example, ID
    ''' 42 gives "FormTextID = 42". Any count other than one clears the body, file name and tick, as
    ''' for the blank entry's ID 0 when no row has that ID. cboPromo_Enter has already saved the
    ''' previous letter, because the filter is replaced here.
    ''' </summary>
    Private Sub cboPromo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPromo.SelectionChangeCommitted

        If mdtLetterPROMO IsNot Nothing Then
            mdvPromo.RowFilter = "FormTextID = " & cboPromo.SelectedValue
            If mdvPromo.Count = 1 Then
                txtBody.Text = mdvPromo.Item(0).Item("Text")
                If Not (mdvPromo.Item(0).Item("HTMLFileName") Is DBNull.Value) Then
                    If (Len(mdvPromo.Item(0).Item("HTMLFileName"))) > 0 Then
                        txtFileName.Text = mdvPromo.Item(0).Item("HTMLFileName")
                        ChkHTML.Checked = True
                    Else
                        txtFileName.Clear()
                        ChkHTML.Checked = False
                    End If
                Else
                    txtFileName.Clear()
                    ChkHTML.Checked = False
                End If
            Else
                txtBody.Clear()
                txtFileName.Clear()
                ChkHTML.Checked = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' The add and delete buttons mean save and cancel in add mode, so these hover handlers pick
    ''' their images by mIsAddMode.
    ''' </summary>
    Private Sub pbAddNew_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAddNew.MouseEnter

        If mIsAddMode = True Then
            Me.pbAddNew.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_C")
        Else
            Me.pbAddNew.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbAddNew_Blue")
        End If

    End Sub

    Private Sub pbAddNew_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAddNew.MouseLeave

        If mIsAddMode = True Then
            Me.pbAddNew.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_G")
        Else
            Me.pbAddNew.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbAddNew_Grey")
        End If

    End Sub

    Private Sub pbDelete_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbDelete.MouseEnter

        If mIsAddMode = True Then
            Me.pbDelete.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_Blue")
        Else
            Me.pbDelete.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbDelete_Blue")
        End If

    End Sub

    Private Sub pbDelete_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbDelete.MouseLeave

        If mIsAddMode = True Then
            Me.pbDelete.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_grey")
        Else
            Me.pbDelete.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbDelete_grey")
        End If

    End Sub

    ''' <summary>
    ''' Acts only when leaving the promotional or custom group. It saves that letter, switches the
    ''' visible group and clears both flags. It then shows the letter in m_iMode again from the
    ''' tables in memory, which SaveLetterChanges last reloaded.
    ''' </summary>
    Private Sub rdoConfLetters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoConfLetters.Click
        ' If user clicks on the same button dont proceed (we already have the data in the body)
        If (mIsPromoMode = True) Or (mIsCustom = True) Then
            UpdateExistingPromo()

            grpConfLetters.Visible = True
            grpPromo.Visible = False
            mIsCustom = False
            mIsPromoMode = False

            Select Case m_iMode

                Case eMode.ADV
                    txtBody.Text = mdtLetterADVDEP.Rows(0).Item("Text")
                    SetHTMLFile(mdtLetterADVDEP)
                Case eMode.CXL
                    txtBody.Text = mdtLetterCXL.Rows(0).Item("Text")
                    SetHTMLFile(mdtLetterCXL)
                Case eMode.GTD
                    txtBody.Text = mdtLetterGTD.Rows(0).Item("Text")
                    SetHTMLFile(mdtLetterGTD)
                Case eMode.NONGTD
                    txtBody.Text = mdtLetterNONGTD.Rows(0).Item("Text")
                    SetHTMLFile(mdtLetterNONGTD)
                Case eMode.NOSHOW
                    If mdtLetterNOSHOW.Rows.Count > 0 Then
                        txtBody.Text = mdtLetterNOSHOW.Rows(0).Item("Text")
                        SetHTMLFile(mdtLetterNOSHOW)
                    End If

            End Select

            ChkHTML.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' What is on screen is saved through the path that matches where the user comes from:
    ''' SaveLetterChanges from confirmation letters, UpdateExistingPromo from custom letters.
    ''' </summary>
    Private Sub rdoPromo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPromo.Click

        ' If user clicks on the same button dont proceed (we already have the data in the body)
        If mIsPromoMode = False Then

            ' We need to save the changes if Conf Letters button is already selected
            If (mIsCustom = False) And (mIsPromoMode = False) Then
                SaveLetterChanges()
            Else
                UpdateExistingPromo()
            End If

            ' The flags are set before LoadCombo_PromoLetters because it reads mIsCustom to choose
            ' which rows fill the list.
            mIsCustom = False
            mIsPromoMode = True

            grpPromo.Visible = True
            grpConfLetters.Visible = False
            LoadCombo_PromoLetters()

        End If

    End Sub

    ''' <summary>
    ''' Saves the letter shown when the combo gains focus, while mdvPromo is still filtered to it,
    ''' before SelectionChangeCommitted replaces the filter and the body.
    ''' </summary>
    Private Sub cboPromo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPromo.Enter

        UpdateExistingPromo()

    End Sub

#End Region

#Region "Custom Letters"

    ''' <summary>
    ''' Works like rdoPromo_Click for custom letters; mIsCustom is set True before the list is
    ''' rebuilt so CUSTOM rows are loaded.
    ''' </summary>
    Private Sub rdoCustom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCustom.Click

        ' If user clicks on the same button dont proceed (we already have the data in the body)
        If mIsCustom = False Then

            ' We need to save the changes if Conf Letters button is already selected
            If (mIsCustom = False) And (mIsPromoMode = False) Then
                SaveLetterChanges()
            Else
                UpdateExistingPromo()
            End If

            mIsCustom = True
            mIsPromoMode = False

            grpPromo.Visible = True
            grpConfLetters.Visible = False
            LoadCombo_PromoLetters()

        End If

    End Sub

#End Region

#Region "Language Items"

    ''' <summary>
    ''' Re-runs the handler of the letter on screen. Its call to SaveLetterChanges stores the text
    ''' under the old language before reading the new one. For example, editing the guaranteed
    ''' letter in language 1 and picking language 2 saves the guaranteed row for 1. The tables are
    ''' then reloaded for 2 and that language's guaranteed letter is shown.
    ''' </summary>
    Private Sub cboLang_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLang.SelectionChangeCommitted

        Select Case m_iMode
            Case eMode.ADV
                pbAdvancedDeposit_Click(sender, e)
            Case eMode.CXL
                pbCancelled_Click(sender, e)
            Case eMode.GTD
                pbGuaranteed_Click(sender, e)
            Case eMode.NONGTD
                pbNonGuaranteed_Click(sender, e)
            Case eMode.NOSHOW
                pbNoShow_Click(sender, e)
        End Select

    End Sub

#End Region

#Region "HTML File Selection"

    ''' <summary>
    ''' Picks an HTML file with a SaveFileDialog and keeps only the file name in txtFileName.
    ''' ValidateNames ends up False, and filter 1 lists .html and .htm files.
    ''' </summary>
    Private Sub pbBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbBrowse.Click
        Dim FileName As String = ""
        Dim folderBrowser As New SaveFileDialog
        Try
            folderBrowser.InitialDirectory = FileName
            folderBrowser.ValidateNames = True
            folderBrowser.Filter = m_sMsg_All_Files & "(*.html;*.htm)|*.html;*.htm|" & m_sMsg_All_Files & " (*.*)|*.*"
            folderBrowser.FilterIndex = 1
            folderBrowser.ValidateNames = False
            If folderBrowser.ShowDialog = DialogResult.OK Then
                Dim NewFile As New IO.FileInfo(folderBrowser.FileName)
                txtFileName.Text = NewFile.Name
                ' A file outside the HTML folder is copied into it under the same name. The
                ' comparison is case-insensitive under Option Compare Text, which matters because
                ' sSharePath is upper-cased.
                If folderBrowser.FileName <> sSharePath & NewFile.Name Then
                    FileCopy(folderBrowser.FileName, sSharePath & NewFile.Name)
                    UpdateExistingPromo()
                End If
            End If
        Catch ex As Exception
            ' A failure such as a copy error is shown with its description; txtFileName keeps the
            ' name already set.
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Unticks the box again when no letter can own a file: confirmation letters are not shown, no
    ''' promotional or custom letter is picked and no description is typed. Setting Checked here
    ''' raises ChkHTML_CheckedChanged, which disables the HTML controls and clears the file name.
    ''' </summary>
    Private Sub ChkHTML_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkHTML.Click
        'Enable/Disable the browse control only if the file is a letter and is selected
        If (rdoConfLetters.Checked = False) And (Len(cboPromo.Text) = 0) _
        And (rdoConfLetters.Checked = False) And (Len(txtLetterDesc.Text) = 0) Then
            ChkHTML.Checked = False
        Else
            If ChkHTML.Checked = True Then
                pbBrowse.Enabled = True
                cmdPreview.Enabled = True
                txtFileName.Enabled = True
                cmdShow.Enabled = True
            Else
                pbBrowse.Enabled = False
                cmdPreview.Enabled = False
                txtFileName.Enabled = False
                txtFileName.Text = ""
                cmdShow.Enabled = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' Builds a preview of the HTML file. It reads the file from the HTML folder, asks for a
    ''' reservation ID and passes the text with that ID to Reservation.ReplaceHTMLFile. It writes
    ''' the text as it stands afterwards to a "Translated_" file in the same folder and opens that
    ''' file in Internet Explorer. Nothing happens when the named file does not exist.
    ''' </summary>
    Private Sub cmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreview.Click

        Dim BodyOfFile As String
        If System.IO.File.Exists(sSharePath & txtFileName.Text) Then
            Dim oStreamReader As System.IO.StreamReader
            oStreamReader = System.IO.File.OpenText(sSharePath & txtFileName.Text)
            BodyOfFile = oStreamReader.ReadToEnd
            oStreamReader.Close()


            Dim IValue As String
            Dim TestResID As Integer
            ' An empty or non-numeric entry falls back to reservation 1001. A fractional entry is
            ' rounded by CInt, so "12.7" becomes 13. A numeric entry beyond the Integer range
            ' also falls back to 1001.
            IValue = InputBox(m_sMsg_Please_enter_any_valid_reservation_ID, m_sMsg_Test_HTML_Preview, 1001)
            ' AndAlso lets CDbl run only when the entry is non-empty and numeric, and the range
            ' check keeps CInt from overflowing.
            If Len(IValue) > 0 And IsNumeric(IValue) AndAlso Math.Abs(CDbl(IValue)) <= Integer.MaxValue Then
                TestResID = CInt(IValue)
            Else
                TestResID = 1001
            End If


            Reservation.ReplaceHTMLFile(BodyOfFile, TestResID)
            ' Each preview replaces the earlier "Translated_" file of the same name.
            If System.IO.File.Exists(sSharePath & "Translated_" & txtFileName.Text) Then
                System.IO.File.Delete(sSharePath & "Translated_" & txtFileName.Text)
            End If
            Dim strmWriter As System.IO.StreamWriter = System.IO.File.CreateText(sSharePath & "Translated_" & txtFileName.Text)
            strmWriter.Write(BodyOfFile)
            strmWriter.Close()


            Dim psi As ProcessStartInfo

            psi = New ProcessStartInfo("IExplore.exe")
            ' The path is wrapped in quotes so that a folder or file name with spaces reaches the
            ' browser as one argument.
            psi.Arguments = """" & sSharePath & "Translated_" & txtFileName.Text.ToString & """"
            Process.Start(psi)

        End If

    End Sub

    ''' <summary>
    ''' Fires for every change of ChkHTML, including those made in code by SetHTMLFile, the loaders
    ''' and ChkHTML_Click, so it keeps the browse, preview, name and show controls in step.
    ''' Unticking also empties txtFileName, and the next save stores that empty name.
    ''' </summary>
    Private Sub ChkHTML_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkHTML.CheckedChanged
        'Enable/Disable the browse control only if the file is a letter and is selected
        If ChkHTML.Checked = True Then
            pbBrowse.Enabled = True
            cmdPreview.Enabled = True
            txtFileName.Enabled = True
            cmdShow.Enabled = True
        Else
            pbBrowse.Enabled = False
            cmdPreview.Enabled = False
            txtFileName.Enabled = False
            txtFileName.Text = ""
            cmdShow.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Shows frmSetHTMLCodes modally; control returns here once it is closed.
    ''' </summary>
    Private Sub cmdShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow.Click
        Dim frmCodes As New frmSetHTMLCodes
        frmCodes.ShowDialog()
    End Sub

#End Region

#Region "Reusable Methods"

    ''' <summary>
    ''' Ticks ChkHTML and shows the file name from the table's first row, or unticks and clears when
    ''' that value is DBNull or empty. The table must hold at least one row, since Rows(0) fails
    ''' otherwise. Checked is set before the name, because unticking clears txtFileName through
    ''' ChkHTML_CheckedChanged.
    ''' </summary>
    Private Sub SetHTMLFile(ByVal dt As DataTable)
        If Not (dt.Rows(0).Item("HTMLFileName") Is DBNull.Value) Then
            If Len(dt.Rows(0).Item("HTMLFileName")) > 0 Then
                ChkHTML.Checked = True
                txtFileName.Text = dt.Rows(0).Item("HTMLFileName")
            Else
                ChkHTML.Checked = False
                txtFileName.Text = ""
            End If
        Else
            ChkHTML.Checked = False
            txtFileName.Text = ""
        End If
    End Sub

#End Region

End Class
