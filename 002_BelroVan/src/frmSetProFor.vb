' Loads and saves the settings for printed forms. These cover the header format, copy counts and
' inclusions for each form, the logo and letterhead options for each graphic, and system
' parameters such as serial numbering, language and local currency conversion. The Load handler
' fills three sources (the shared form-text table, the property logo table m_dt and the
' system-parameter dataset) and copies their values into the controls. The Save and Delete buttons
' write logo-row edits, while form-text and system-parameter edits are written only when the form
' closes, and any failure there cancels the close. The m_bLoading flag and the m_iSelected*Index
' fields let the combo handlers tell user edits from values set by code. Option Compare Text makes
' the string equality and InStr checks below case-insensitive.
Option Compare Text

Imports System
Imports System.IO
Imports System.Object
Imports System.Data.OleDb
Imports System.Data.DataTable
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business
Imports BelroVan.Data
Imports BelroVan.Shared.Services

Public Class frmSetProFor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Format index last loaded from a logo row or chosen by the user; pbSave_Click writes it to
    ''' FormatID, storing 0 as null.
    ''' </summary>
    Dim m_iSelectedFormatIndex As Integer
    ''' <summary>
    ''' Graphic index whose logo row was last applied; SetUpHeaderFormat reloads only when
    ''' cboGraphic's index differs from it.
    ''' </summary>
    Dim m_iSelectedGraphicIndex As Integer
    ''' <summary>
    ''' Alignment index written to AlignID on save, with 0 stored as null, the same as the format
    ''' index.
    ''' </summary>
    Dim m_iSelectedAlignIndex As Integer
    Dim m_iLogoID As Integer
    ''' <summary>
    ''' Property logo table from Reports.PropertyLogo; rows are found by their Logo column and
    ''' edited in place by LoadGraphic's readers, Save, Delete and UpdatePropertyLogoTable.
    ''' </summary>
    Dim m_dt As New DataTable
    ''' <summary>
    ''' True while LoadGraphic pushes row values into the combos, so the format and alignment
    ''' handlers do not take those changes as user edits or reveal Save.
    ''' </summary>
    Dim m_bLoading As Boolean

    Dim marrHdrFormat As New ArrayList
    ''' <summary>
    ''' Form-text rows, told apart by their Form column; the reference is replaced with
    ''' Globals.Tables.FormText after each text-editor dialog closes.
    ''' </summary>
    Dim m_dtFormText As New DataTable

    ''' <summary>
    ''' Full path of the browsed file; pbSave_Click reads the image bytes from this path, not from
    ''' the Photos copy, and only while M_ReloadImage is set.
    ''' </summary>
    Dim m_LogoFileName As String
    ''' <summary>
    ''' Pixel size taken from the browsed image, stored in LogoWidth/LogoHeight on save.
    ''' </summary>
    Dim m_iWidth As Integer
    Dim m_iHeight As Integer

    Dim marrLang As New ArrayList
    ''' <summary>
    ''' System parameters; every read and write below uses row 0 of its SystemParam table.
    ''' </summary>
    Dim mdsSystemParam As New DataSet
    Dim marrDfltLang As New ArrayList

    ''' <summary>
    ''' Set after a browse has read a new image; pbSave_Click reads the file bytes only when this is
    ''' set, then clears it.
    ''' </summary>
    Dim M_ReloadImage As Boolean = False

    Public m_sMsg_Invalid_Filename_File_does_not_exist As String = "Invalid Filename! File does not exist."
    Public m_sMsg_Error As String = "Error"
    Public m_sMsg_Save_and_Update_the As String = "Save and Update the "
    Public m_sMsg_information As String = " information?"
    Public m_sMsg_0xcb78ea79_Invalid_format_selected As String = "Invalid format selected."
    Public m_sMsg_Error_During_Update As String = "Error During Update: "

    Private Sub frmSetProFor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Globals.Translate.TranslateForm(Me)

        ''" Create a DataView.
        Dim view As DataView
        Dim row As System.Data.DataRowView

        ' Starting selections; cboGraphic begins at index 1, so the header-format call further
        ' down can load that graphic's row.
        cboFormat.SelectedIndex = 0
        cboGraphic.SelectedIndex = 1
        cboAlign.SelectedIndex = 0

        ' Letterhead groups stay disabled until cboHeaderFormat_SelectionChangeCommitted enables
        ' them for a format other than 1.
        grpLogo.Enabled = False
        grpAddress.Enabled = False
        grpPhone.Enabled = False

        ''" Create Local Data Tables
        m_dtFormText = Globals.Tables.FormText

        ''" System Parameters 
        mdsSystemParam = Business.Management.GetSystemParam()

        ''" User Preferences 
        marrLang = Utility.BuildComboArray("LanguagePreference", "LanguageDescription", "LanguagePrefID", "", "", "", "", True)
        cboLang.DataSource = marrLang
        cboLang.DisplayMember = "Description"
        cboLang.ValueMember = "ID"
        ' Both language combos bind to the same LanguagePreference column; cboLang's value goes to
        ' the text editors as their language, and on close cboDfltLang's value is written back
        ' explicitly.
        cboLang.DataBindings.Add(New Binding("SelectedValue", mdsSystemParam, "SystemParam.LanguagePreference"))

        marrDfltLang = Utility.BuildComboArray("LanguagePreference", "LanguageDescription", "LanguagePrefID", "", "", "", "", True)
        cboDfltLang.DataSource = marrDfltLang
        cboDfltLang.DisplayMember = "Description"
        cboDfltLang.ValueMember = "ID"
        cboDfltLang.DataBindings.Add(New Binding("SelectedValue", mdsSystemParam, "SystemParam.LanguagePreference"))
        AddHandler cboDfltLang.KeyDown, AddressOf Utility.ComboKeyDown

        ''" Header Format
        marrHdrFormat = Utility.BuildComboArray("FormTextFormat", "Description", "FormatID", "", "", "FormatID <> 2", "Description", True)
        cboHeaderFormat.DataSource = marrHdrFormat
        cboHeaderFormat.DisplayMember = "Description"
        cboHeaderFormat.ValueMember = "ID"
        AddHandler cboHeaderFormat.KeyDown, AddressOf Utility.ComboKeyDown

        lblForms.BackColor = Utility.GridHeaderBkgrColor
        lblForms.ForeColor = Utility.GridHeaderTextColor

        ' Must be filled before the header-format call below, which can reach LoadGraphic and
        ' filter this table.
        m_dt = Reports.PropertyLogo("")

        ' Save and Delete stay hidden until an edit is made or a loaded logo row has a file name.
        pbSave.Enabled = False
        pbSave.Visible = False
        pbDelete.Enabled = False
        pbDelete.Visible = False

        ''" Header Format
        If m_dtFormText IsNot Nothing AndAlso m_dtFormText.Rows.Count > 0 Then
            ' The header format is read from the first form-text row only; on close the chosen
            ' value is written to every row.
            cboHeaderFormat.SelectedValue = CType(m_dtFormText.Rows(0)("ReportFormatID"), Integer)
            ' Calling the handler directly applies the enable state. For format 1 the letterhead
            ' groups are disabled and set to No. Otherwise SetUpHeaderFormat runs, and since
            ' m_iSelectedGraphicIndex is 0 and cboGraphic is 1, it loads graphic 1.
            cboHeaderFormat_SelectionChangeCommitted(Nothing, Nothing)
        End If

        ''" Text Default Number Copies
        view = New DataView(m_dtFormText)
        view.RowStateFilter = DataViewRowState.CurrentRows

        view.RowFilter = "Form = 'Registration Card'"
        For Each row In view
            txtNumCopiesReg.Text = row("DefNumCopies")
            ' Flags are stored as integers, and any non-zero value counts as checked.
            If CType(row("IncludeDriverLic"), Integer) <> 0 Then
                cbDriversLic.Checked = True
            Else
                cbDriversLic.Checked = False
            End If
        Next
        view.RowFilter = "Form = 'Cashiering Folio'"
        For Each row In view
            txtNumCopiesFolio.Text = row("DefNumCopies")
            ' Details is only usable when the summary is included, matching
            ' cbSummary_CheckedChanged.
            If CType(row("IncludeSummary"), Integer) <> 0 Then
                cbSummary.Checked = True
                cbDetails.Enabled = True
                If CType(row("IncludeDetails"), Integer) <> 0 Then
                    cbDetails.Checked = True
                Else
                    cbDetails.Checked = False
                End If
            Else
                cbSummary.Checked = False
                cbDetails.Checked = False
                cbDetails.Enabled = False
            End If
        Next

        ''" System Parameters 
        With mdsSystemParam.Tables("SystemParam").Rows(0)
            chkUseSerialNumbers.Checked = .Item("UseSerialNumbers")
            ' These three options are editable only when the logged-in EmployeeID is 1, and on
            ' close the serial-number flags are written back only under the same test.
            chkUseSerialNumbers.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1

            chkAppendFolio.Checked = .Item("AppendFolioToSerialNumber")
            chkAppendFolio.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1

            ' Appending "" turns a DBNull value into an empty string.
            txtNextSerialNumber.Text = .Item("SerialNumber") & ""
            txtNextSerialNumber.ReadOnly = True

            txtLocalConvertCode.Text = .Item("LocalConvertCode") & ""
            txtLocalConvertFactor.Text = .Item("LocalConvertFactor").ToString

            chkAllowPostPreCheckIn.Checked = .Item("AllowPostPreCheckIn")
            chkAllowPostPreCheckIn.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
        End With

        ' Local conversion fields are locked whenever TwoWay.IsCurrencyConversion reports true.
        grpLocalConvert.Enabled = Not TwoWay.IsCurrencyConversion()

    End Sub

    ''' <summary>
    ''' Hover handlers: MouseEnter shows the pbViewSmall image and MouseLeave shows pbViewSmall_g,
    ''' both from the frmSAM_pics set.
    ''' </summary>
    Private Sub pbOwnerCheck_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOwnerCheck.MouseLeave

        Me.pbOwnerCheck.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbViewSmall_g")

    End Sub

    Private Sub pbOwnerState_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOwnerState.MouseLeave

        Me.pbOwnerState.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbViewSmall_g")

    End Sub

    Private Sub pbOwnerCheck_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOwnerCheck.MouseEnter

        Me.pbOwnerCheck.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbViewSmall")

    End Sub

    Private Sub pbOwnerState_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOwnerState.MouseEnter

        Me.pbOwnerState.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbViewSmall")

    End Sub

    Private Sub pbRegCards_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRegCards.Click

        ' Opens the text editor for a form, passing the language and the form name through
        ' properties rather than through Tag.
        Dim f As New frmAdmRegCardText

        f.iLanguageID = cboLang.SelectedValue
        f.sFormName = "Registration Card"

        ' Pending form-text edits are saved and accepted before the dialog opens, so it starts
        ' from the stored state. Afterwards the reference is swapped, so the close handler edits
        ' the table as it is after the dialog.
        Globals.Tables.Update(m_dtFormText)
        m_dtFormText.AcceptChanges()

        f.ShowDialog()

        m_dtFormText = Globals.Tables.FormText

    End Sub

    Private Sub pbFolioRec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbFolioRec.Click

        ' Same flush, show and reload pattern, with the language passed through Tag.
        Dim f As New frmAdmCSFText

        f.Tag = cboLang.SelectedValue

        Globals.Tables.Update(m_dtFormText)
        m_dtFormText.AcceptChanges()

        f.ShowDialog()

        m_dtFormText = Globals.Tables.FormText

    End Sub

    Private Sub pbTAState_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbTAState.Click

        ' Same pattern for the frmAdmTAStmtText editor.
        Dim f As New frmAdmTAStmtText

        f.Tag = cboLang.SelectedValue

        Globals.Tables.Update(m_dtFormText)
        m_dtFormText.AcceptChanges()

        f.ShowDialog()

        m_dtFormText = Globals.Tables.FormText

    End Sub

    Private Sub pbDBInvoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDBInvoice.Click

        ' Same pattern for the frmAdmCLInvText editor.
        Dim f As New frmAdmCLInvText

        f.Tag = cboLang.SelectedValue

        Globals.Tables.Update(m_dtFormText)
        m_dtFormText.AcceptChanges()

        f.ShowDialog()

        m_dtFormText = Globals.Tables.FormText

    End Sub

    Private Sub pbDBstate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDBstate.Click

        ' Same pattern for the frmAdmCLStmtText editor.
        Dim f As New frmAdmCLStmtText

        f.Tag = cboLang.SelectedValue

        Globals.Tables.Update(m_dtFormText)
        m_dtFormText.AcceptChanges()

        f.ShowDialog()

        m_dtFormText = Globals.Tables.FormText

    End Sub

    Private Sub pbBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbBrowse.Click

        Dim fileBrowser As New OpenFileDialog

        Dim sSharePath As String
        Dim idx As Integer
        Dim bContinue As Boolean

        sSharePath = Utility.VM_SharePath()
        ' The dialog opens in the Photos folder under the share path.
        fileBrowser.InitialDirectory = sSharePath & "\Photos"

        ' Filter follows the current format: index 1 lists BMP first, index 2 lists JPEG first,
        ' and any other index shows all files.
        Select Case cboFormat.SelectedIndex
            Case 1
                fileBrowser.Filter = "Bitmap files (*.BMP)|*.BMP|All files (*.*)|*.*"
            Case 2
                fileBrowser.Filter = "JPEG files (*.JPG)|*.JPG|All files (*.*)|*.*"
            Case Else
                fileBrowser.Filter = "All files (*.*)|*.*"
        End Select

        fileBrowser.FilterIndex = 1
        fileBrowser.ValidateNames = True
        fileBrowser.CheckFileExists = True
        fileBrowser.Multiselect = False

        bContinue = False
        If fileBrowser.ShowDialog() = DialogResult.OK Then
            bContinue = True

            ' InStrRev finds the last backslash, so "C:\Pics\logo.jpg" gives 8 and Mid from 9
            ' leaves "logo.jpg"; a name with no backslash gives 0 and keeps the whole string.
            idx = InStrRev(fileBrowser.FileName, "\")
            txtFileName.Text = Mid(fileBrowser.FileName, idx + 1)
            m_LogoFileName = fileBrowser.FileName

            ''" During DEMO if user 'browses to' a file from outside the SHARE
            ''" folder, we want to copy that file into the SHARE folder, but not
            ''" sure if this is the behavior users will expect (rare occurance)
            Try
                ' File.Copy without overwrite throws when the name already exists in Photos,
                ' including when the file was picked from there. That error is ignored, so an
                ' existing file of that name is kept.
                File.Copy(m_LogoFileName, sSharePath & "\Photos\" & txtFileName.Text)
            Catch ex As Exception
                ''" no action is required when the file already exists, 
                ''" ... happens when user browses and selects existing image
                If Not File.Exists(sSharePath & "\Photos\" & txtFileName.Text) Then
                    MsgBox(ex.Message, CType(MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MsgBoxStyle), m_sMsg_Error)
                End If
            End Try

            Dim image As System.Drawing.Image
            ' Image.FromFile throws OutOfMemoryException for files it cannot decode as an image;
            ' the format then resets and the handler ends with Save left as it was.
            Try
                image = System.Drawing.Image.FromFile(m_LogoFileName)
            Catch ex As OutOfMemoryException
                MsgBox(m_sMsg_0xcb78ea79_Invalid_format_selected)
                cboFormat.SelectedIndex = 0
                Exit Sub
            End Try
            ' Only the size is kept, and disposing the image releases the file that FromFile holds
            ' open.
            m_iWidth = image.Width
            m_iHeight = image.Height
            image.Dispose()

            M_ReloadImage = True

            ' Extension test on the full path, made case-insensitive by Option Compare Text:
            ' "Logo.JPG" sets format 2, ".bmp" sets 1, and anything else shows the message, resets
            ' to 0 and keeps Save hidden.
            idx = InStr(fileBrowser.FileName, ".jpg")
            If idx = 0 Then
                idx = InStr(fileBrowser.FileName, ".bmp")
                If idx = 0 Then
                    MsgBox(m_sMsg_0xcb78ea79_Invalid_format_selected)
                    cboFormat.SelectedIndex = 0
                    bContinue = False
                Else
                    cboFormat.SelectedIndex = 1
                End If
            Else
                cboFormat.SelectedIndex = 2
            End If
        End If

        If bContinue Then
            pbSave.Enabled = True
            pbSave.Visible = True
            ' Alignment 0 would be saved as null, so it is forced to 1. This change also fires
            ' cboAlign_SelectedIndexChanged, which records index 1 in m_iSelectedAlignIndex.
            If cboAlign.SelectedIndex <= 0 Then
                cboAlign.SelectedIndex = 1
            End If
        End If

    End Sub

    Private Sub LoadGraphic()

        Dim sValue As String
        Dim row As System.Data.DataRowView
        Dim view As DataView
        Dim bFileName As Boolean

        ' The graphic name is the trimmed item text, placed in single quotes in the Logo row
        ' filter.
        sValue = Trim(CType(cboGraphic.Items(cboGraphic.SelectedIndex), String))

        view = New DataView(m_dt, "Logo = '" & sValue & "'", "LogoID", DataViewRowState.CurrentRows)
        bFileName = False
        ' Setting the combo indexes below fires their change handlers, and this flag keeps those
        ' handlers from marking the form dirty.
        m_bLoading = True
        ' With no matching row or a blank name, only the tracked indexes and the file name are
        ' reset; the radios and checkboxes keep their current values.
        If view.Count = 0 Or Trim(sValue) = "" Then

            m_iSelectedAlignIndex = 0
            m_iSelectedFormatIndex = 0
            m_iSelectedGraphicIndex = 0

            txtFileName.Text = ""
            m_bLoading = False
            Exit Sub

        Else
            For Each row In view
                If row.Item("Logo") = sValue Then
                    ' Recording the index before the radios change matters: their handler calls
                    ' SetUpHeaderFormat, which then finds the index unchanged and does not reload.
                    m_iSelectedGraphicIndex = cboGraphic.SelectedIndex

                    If row.Item("AlignID") IsNot Convert.DBNull Then
                        ' AlignID and FormatID are used directly as combo positions, so the stored
                        ' IDs must match item order; null maps to index 0.
                        cboAlign.SelectedIndex = row.Item("AlignID")
                        m_iSelectedAlignIndex = row.Item("AlignID")
                    Else
                        cboAlign.SelectedIndex = 0
                        m_iSelectedAlignIndex = 0
                    End If

                    If row.Item("FormatID") IsNot Convert.DBNull Then
                        cboFormat.SelectedIndex = row.Item("FormatID")
                        m_iSelectedFormatIndex = row.Item("FormatID")
                    Else
                        cboFormat.SelectedIndex = 0
                        m_iSelectedFormatIndex = 0
                    End If

                    ' Delete is offered only when the row already has a file name.
                    If row.Item("LogoFileName") IsNot Convert.DBNull Then
                        txtFileName.Text = row.Item("LogoFileName")
                        bFileName = True
                    Else
                        txtFileName.Text = ""
                        bFileName = False
                    End If

                    If bFileName Then
                        pbDelete.Visible = True
                        pbDelete.Enabled = True
                    Else
                        pbDelete.Visible = False
                        pbDelete.Enabled = False
                    End If

                    ' Save is hidden because the controls now match the stored row.
                    pbSave.Enabled = False
                    pbSave.Visible = False
                    ' A null or false DisplayLogo selects No. If that changes the radio state,
                    ' EnableLogoFormatOptions(False) runs and clears the file name box filled
                    ' above.
                    If Not IsDBNull(row.Item("DisplayLogo")) AndAlso row.Item("DisplayLogo") Then
                        rdoYesLogo.Checked = True
                    Else
                        rdoNoLogo.Checked = True
                    End If
                    If Not IsDBNull(row.Item("DisplayAddress")) AndAlso row.Item("DisplayAddress") Then
                        rdoYesAddress.Checked = True
                    Else
                        rdoNoAddress.Checked = True
                    End If

                    If Not IsDBNull(row.Item("DisplayPhone")) AndAlso row.Item("DisplayPhone") Then
                        rdoYesPhone.Checked = True
                    Else
                        rdoNoPhone.Checked = True
                    End If
                    ' These flags are stored as 0 or 1; a null value leaves the checkbox as it
                    ' was.
                    If Not (IsDBNull(row.Item("PrintGuestCountry"))) Then
                        ChkPrintGuestCountry.Checked = IIf(row.Item("PrintGuestCountry") = 0, False, True)
                    End If
                    If Not (IsDBNull(row.Item("PrintPropertyCountry"))) Then
                        ChkPrintPropertyCountry.Checked = IIf(row.Item("PrintPropertyCountry") = 0, False, True)
                    End If

                    If Not (IsDBNull(row.Item("SuppressPrintingComanyName"))) Then
                        ChkSuppressPrintingComanyName.Checked = IIf(row.Item("SuppressPrintingComanyName") = 0, False, True)
                    End If

                    If Not (IsDBNull(row.Item("AutoSendConfLetter"))) Then
                        ChkAutoConfLetter.Checked = IIf(row.Item("AutoSendConfLetter") = 0, False, True)
                    End If
                    If Not (IsDBNull(row.Item("AutoSendThankYouLetter"))) Then
                        ChkAutoThankYouLetter.Checked = IIf(row.Item("AutoSendThankYouLetter") = 0, False, True)
                    End If

                End If
            Next
        End If
        ' The loading flag is cleared before DoEvents, so queued UI messages handled there count
        ' as user changes.
        m_bLoading = False
        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Sub cboGraphic_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGraphic.SelectionChangeCommitted

        ' A committed graphic change loads that graphic's row through SetUpHeaderFormat.
        SetUpHeaderFormat()

    End Sub

    Private Sub cboFormat_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFormat.SelectionChangeCommitted

        ' Only user changes count; during LoadGraphic the index is set from the row directly.
        If Not (m_bLoading) Then
            If m_iSelectedFormatIndex <> cboFormat.SelectedIndex Then
                m_iSelectedFormatIndex = cboFormat.SelectedIndex
            End If
            pbSave.Visible = True
            pbSave.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' SelectedIndexChanged also fires for changes made in code, so the alignment forced by a
    ''' browse reveals Save here, while LoadGraphic's changes are filtered out by m_bLoading.
    ''' </summary>
    Private Sub cboAlign_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAlign.SelectedIndexChanged

        If Not (m_bLoading) Then
            If m_iSelectedAlignIndex <> cboAlign.SelectedIndex Then
                m_iSelectedAlignIndex = cboAlign.SelectedIndex
            End If
            pbSave.Visible = True
            pbSave.Enabled = True
        End If

    End Sub

    Private Sub cboAlign_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAlign.SelectionChangeCommitted

        If Not (m_bLoading) Then
            If m_iSelectedAlignIndex <> cboAlign.SelectedIndex Then
                m_iSelectedAlignIndex = cboAlign.SelectedIndex
            End If
            pbSave.Visible = True
            pbSave.Enabled = True
        End If

    End Sub

    Private Sub pbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.Click

        Dim row As System.Data.DataRowView
        Dim view As DataView
        Dim sMsg As String

        ' Rows are matched on cboGraphic's displayed text, trimmed.
        view = New DataView(m_dt, "Logo = '" & Trim(cboGraphic.Text) & "'", "LogoID", DataViewRowState.CurrentRows)

        ' The file must exist under the Photos share folder. A Nothing sender means the call came
        ' from UpdatePropertyLogoTable during close, so the method throws, and the close handler's
        ' Catch shows the message and cancels the close.
        If System.IO.File.Exists(Utility.VM_SharePath() & "Photos\" & Trim(txtFileName.Text)) = False Then
            sMsg = m_sMsg_Invalid_Filename_File_does_not_exist
            txtFileName.Focus()
            If sender Is Nothing Then
                Throw New Exception(sMsg)
            Else
                MsgBox(sMsg, CType(MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MsgBoxStyle), m_sMsg_Error)
                Exit Sub
            End If
        End If

        For Each row In view
            If row.Item("Logo") = Trim(cboGraphic.Text) Then
                ' Index 0 is stored as DBNull, which LoadGraphic maps back to index 0.
                If m_iSelectedAlignIndex > 0 Then
                    row.Item("AlignID") = m_iSelectedAlignIndex
                Else
                    row.Item("AlignID") = Convert.DBNull
                End If
                If m_iSelectedFormatIndex > 0 Then
                    row.Item("FormatID") = m_iSelectedFormatIndex
                Else
                    row.Item("FormatID") = Convert.DBNull
                End If

                row.Item("LogoFileName") = Trim(txtFileName.Text)

                ' The image bytes, width and height are replaced only after a browse; otherwise
                ' the stored image stays.
                If M_ReloadImage Then
                    Using fs As New System.IO.FileStream(m_LogoFileName, IO.FileMode.Open)
                        Using br As New System.IO.BinaryReader(fs)
                            row.Item("LogoImage") = br.ReadBytes(br.BaseStream.Length)
                        End Using
                    End Using
                    row.Item("LogoHeight") = m_iHeight
                    row.Item("LogoWidth") = m_iWidth
                    M_ReloadImage = False
                End If
                ' Display flags are stored as Booleans and the print and letter flags as 1 or 0,
                ' the same as in UpdatePropertyLogoTable.
                row.Item("DisplayAddress") = rdoYesAddress.Checked
                row.Item("DisplayPhone") = rdoYesPhone.Checked
                row.Item("DisplayLogo") = rdoYesLogo.Checked
                row.Item("PrintGuestCountry") = IIf(ChkPrintGuestCountry.Checked, 1, 0)
                row.Item("PrintPropertyCountry") = IIf(ChkPrintPropertyCountry.Checked, 1, 0)

                row.Item("SuppressPrintingComanyName") = IIf(ChkSuppressPrintingComanyName.Checked, 1, 0)

                row.Item("AutoSendConfLetter") = IIf(ChkAutoConfLetter.Checked, 1, 0)
                row.Item("AutoSendThankYouLetter") = IIf(ChkAutoThankYouLetter.Checked, 1, 0)

                ' GetChanges returns Nothing when no row is modified. Only changed rows are sent,
                ' and AcceptChanges keeps the close handler from sending them again.
                If m_dt.GetChanges IsNot Nothing Then
                    Globals.Tables.Update(m_dt.GetChanges)
                    m_dt.AcceptChanges()
                End If
            End If
        Next
        pbSave.Enabled = False
        pbSave.Visible = False
        pbDelete.Enabled = False
        pbDelete.Visible = False

    End Sub

    Private Sub pbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDelete.Click

        Dim row As System.Data.DataRowView
        Dim view As DataView

        ' Delete clears the graphic's logo settings rather than removing its row: format,
        ' alignment and file name become null, address and phone turn on, and the logo turns off.
        view = New DataView(m_dt, "Logo = '" & Trim(cboGraphic.Text) & "'", "LogoID", DataViewRowState.CurrentRows)

        For Each row In view
            If row.Item("Logo") = Trim(cboGraphic.Text) Then
                row.Item("FormatID") = Convert.DBNull
                row.Item("AlignID") = Convert.DBNull
                row.Item("LogoFileName") = Convert.DBNull
                row.Item("DisplayAddress") = True
                row.Item("DisplayPhone") = True
                row.Item("DisplayLogo") = False
            End If
        Next
        If m_dt.GetChanges IsNot Nothing Then
            Globals.Tables.Update(m_dt.GetChanges)
            m_dt.AcceptChanges()
        End If

        ' Changing cboAlign here can fire its SelectedIndexChanged handler and reveal Save, which
        ' is why both buttons are hidden again at the end.
        cboAlign.SelectedIndex = 0
        cboFormat.SelectedIndex = 0
        cboGraphic.SelectedIndex = 0

        txtFileName.Text = ""

        m_iSelectedGraphicIndex = 0
        m_iSelectedFormatIndex = 0
        m_iSelectedAlignIndex = 0
        m_iLogoID = 0

        pbSave.Enabled = False
        pbSave.Visible = False
        pbDelete.Enabled = False
        pbDelete.Visible = False

    End Sub

    Private Sub frmSetProFor_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing

        Dim bUpdate As Boolean
        Dim view As DataView
        Dim row As System.Data.DataRowView

        ' Saves in order: form text, then the logo row, then system parameters. Any exception
        ' cancels the close so the user can correct the input.
        Try

            ''" Update Form Text Format
            If cboHeaderFormat.SelectedValue > 0 Then
                For Each formtext As DataRow In m_dtFormText.Rows
                    formtext("ReportFormatID") = cboHeaderFormat.SelectedValue
                Next
                bUpdate = True

            End If
            ''" Update Form Text Number of Copies and Incl Lic 
            view = New DataView(m_dtFormText)
            view.RowStateFilter = DataViewRowState.CurrentRows

            view.RowFilter = "Form = 'Registration Card'"
            For Each row In view
                bUpdate = True
                row.BeginEdit()
                ' Non-numeric copy text leaves the stored count unchanged; for the folio, the
                ' summary and detail flags are also written only when the copy count is numeric.
                If IsNumeric(txtNumCopiesReg.Text) Then
                    row.Item("DefNumCopies") = CInt(Trim(txtNumCopiesReg.Text))
                End If
                If cbDriversLic.Checked Then
                    row.Item("IncludeDriverLic") = 1
                Else
                    row.Item("IncludeDriverLic") = 0
                End If
                row.EndEdit()
            Next
            view.RowFilter = "Form = 'Cashiering Folio'"
            For Each row In view
                row.BeginEdit()
                If IsNumeric(txtNumCopiesFolio.Text) Then
                    row.Item("DefNumCopies") = CInt(Trim(txtNumCopiesFolio.Text))
                    If cbSummary.Checked Then
                        row.Item("IncludeSummary") = 1
                    Else
                        row.Item("IncludeSummary") = 0
                    End If
                    If cbDetails.Checked Then
                        row.Item("IncludeDetails") = 1
                    Else
                        row.Item("IncludeDetails") = 0
                    End If
                End If
                row.EndEdit()
                bUpdate = True
            Next

            If bUpdate Then
                ' The whole table is passed here, unlike the logo table, which sends only
                ' GetChanges.
                Globals.Tables.Update(m_dtFormText)
                m_dtFormText.AcceptChanges()
            End If

            ' Either asks to save pending logo edits or copies the radio and checkbox states into
            ' the current row; the GetChanges check below then writes any change.
            UpdatePropertyLogoTable()

            ''" Update Property Logo
            If m_dt.GetChanges IsNot Nothing Then
                Globals.Tables.Update(m_dt.GetChanges)
                m_dt.AcceptChanges()
            End If

            ''" Update System Parameters 
            With mdsSystemParam.Tables("SystemParam").Rows(0)
                .BeginEdit()

                ' Serial-number flags are written only when the EmployeeID is 1, matching the
                ' enable rule in Load.
                If Globals.VM_EmpLogIn.EmployeeID = 1 Then
                    .Item("UseSerialNumbers") = chkUseSerialNumbers.Checked
                    .Item("AppendFolioToSerialNumber") = chkAppendFolio.Checked
                End If

                .Item("LanguagePreference") = cboDfltLang.SelectedValue
                .Item("LocalConvertCode") = txtLocalConvertCode.Text.Trim()

                ' Blank or non-numeric text stores 0; for example "1.25" gives 1.25D and "abc"
                ' gives 0D.
                If Not String.IsNullOrWhiteSpace(txtLocalConvertFactor.Text) AndAlso IsNumeric(txtLocalConvertFactor.Text) Then
                    .Item("LocalConvertFactor") = CType(txtLocalConvertFactor.Text.Trim(), Decimal)
                Else
                    .Item("LocalConvertFactor") = 0D
                End If

                .Item("AllowPostPreCheckIn") = chkAllowPostPreCheckIn.Checked
                .EndEdit()

            End With

            ' SystemParam is updated on every close, even when nothing changed.
            Globals.Tables.Update(mdsSystemParam.Tables("SystemParam"))

        Catch ex As Exception
            MsgBox(m_sMsg_Error_During_Update & ex.Message)
            e.Cancel = True
        End Try
    End Sub

    Private Sub cbSummary_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbSummary.CheckedChanged

        ' Turning off the summary also clears and disables Details, so IncludeDetails cannot be
        ' saved as 1 without IncludeSummary.
        If cbSummary.Checked Then
            cbDetails.Enabled = True
        Else
            cbDetails.Checked = False
            cbDetails.Enabled = False
        End If

    End Sub

    Private Sub cboHeaderFormat_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHeaderFormat.SelectionChangeCommitted

        ' Header format 1 turns off the letterhead groups and sets every radio to No; any other
        ' format enables them and sets up the current graphic.
        Dim iResult As Integer = cboHeaderFormat.SelectedValue

        Select Case iResult
            Case 1
                EnableLetterHeadOptions(False)
            Case Else
                EnableLetterHeadOptions(True)
                SetUpHeaderFormat()
        End Select

    End Sub

    Private Sub EnableLogoFormatOptions(ByVal bValue As Boolean)

        ' Turning the options off clears the file name and format, so a later save stores a blank
        ' file name and a null FormatID.
        If Not (bValue) Then
            txtFileName.Text = ""
            cboFormat.SelectedValue = 0
        End If
        cboFormat.Enabled = bValue
        cboAlign.Enabled = bValue
        txtFileName.Enabled = bValue
        pbBrowse.Enabled = bValue
        pbBrowse.Visible = bValue
        pbDelete.Enabled = bValue
        pbDelete.Visible = bValue

    End Sub

    Private Sub EnableLetterHeadOptions(ByVal bValue As Boolean)

        ' When disabling, the No radios are checked first; checking rdoNoLogo can in turn run
        ' EnableLogoFormatOptions(False).
        If Not (bValue) Then
            rdoNoAddress.Checked = True
            rdoNoPhone.Checked = True
            rdoNoLogo.Checked = True
        End If
        grpLogo.Enabled = bValue
        grpAddress.Enabled = bValue
        grpPhone.Enabled = bValue

    End Sub

    Private Sub rdoYesLogo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        rdoNoLogo.CheckedChanged, rdoYesLogo.CheckedChanged
        ' Both radios' CheckedChanged events come here, and the state is read from rdoYesLogo
        ' whichever radio raised the event.
        Select Case rdoYesLogo.Checked
            Case True
                EnableLogoFormatOptions(True)
                SetUpHeaderFormat()
            Case False
                EnableLogoFormatOptions(False)
        End Select

    End Sub

    Private Sub SetUpHeaderFormat()

        ''" If new graphic index has been selected, set up associated form and alignment options
        If m_iSelectedGraphicIndex <> cboGraphic.SelectedIndex Then
            m_iSelectedGraphicIndex = cboGraphic.SelectedIndex
            If cboGraphic.SelectedIndex > 0 Then
                LoadGraphic()
            End If
            ''" apply the current state of the logo radio buttons to this section of the header options,
            ''" since LoadGraphic may change the checked/unchecked state of the radio buttons
            EnableLogoFormatOptions(rdoYesLogo.Checked)
        End If

    End Sub

    Private Sub UpdatePropertyLogoTable()
        ' A visible Save means unsaved logo edits: Yes runs pbSave_Click with a Nothing sender,
        ' which can throw into the close handler, and No leaves m_dt as it is.
        If pbSave.Visible Then
            If MsgBox(m_sMsg_Save_and_Update_the & cboGraphic.Text & m_sMsg_information, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                pbSave_Click(Nothing, Nothing)
            End If
        Else
            ' Without a pending save, only the display, print and letter flags are copied into the
            ' current graphic's row; format, alignment and file name are left untouched.
            Dim view As New DataView(m_dt, "Logo = '" & Trim(cboGraphic.Text) & "'", "LogoID", DataViewRowState.CurrentRows)

            For Each row As System.Data.DataRowView In view
                If row.Item("Logo") = Trim(cboGraphic.Text) Then
                    row.Item("DisplayAddress") = rdoYesAddress.Checked
                    row.Item("DisplayPhone") = rdoYesPhone.Checked
                    row.Item("DisplayLogo") = rdoYesLogo.Checked
                    row.Item("PrintGuestCountry") = IIf(ChkPrintGuestCountry.Checked, 1, 0)
                    row.Item("PrintPropertyCountry") = IIf(ChkPrintPropertyCountry.Checked, 1, 0)

                    row.Item("SuppressPrintingComanyName") = IIf(ChkSuppressPrintingComanyName.Checked, 1, 0)

                    row.Item("AutoSendConfLetter") = IIf(ChkAutoConfLetter.Checked, 1, 0)
                    row.Item("AutoSendThankYouLetter") = IIf(ChkAutoThankYouLetter.Checked, 1, 0)

                End If
            Next
        End If
    End Sub

    Private Sub pbFolioHeading_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbFolioHeading.Click

        ' Same flush, show and reload pattern for the folio heading editor.
        Dim f As New frmAdmFolioHeadingText

        f.Tag = cboLang.SelectedValue

        Globals.Tables.Update(m_dtFormText)
        m_dtFormText.AcceptChanges()

        f.ShowDialog()

        m_dtFormText = Globals.Tables.FormText
    End Sub

    Private Sub pbRegCardsSigCap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRegCardsSigCap.Click
        ' Reuses the registration card editor with the form name "Signature Capture".
        Dim f As New frmAdmRegCardText

        f.iLanguageID = cboLang.SelectedValue
        f.sFormName = "Signature Capture"

        Globals.Tables.Update(m_dtFormText)
        m_dtFormText.AcceptChanges()

        f.ShowDialog()

        m_dtFormText = Globals.Tables.FormText
    End Sub

    Private Sub pbFolioFooter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbFolioFooter.Click
        ' The footer editor is shared, and sArea chooses which footer it edits; here it is
        ' FOLIOFOOTER.
        Dim f As New frmAdmFooterText

        f.Tag = cboLang.SelectedValue
        f.sArea = "FOLIOFOOTER"

        Globals.Tables.Update(m_dtFormText)
        m_dtFormText.AcceptChanges()

        f.ShowDialog()

        m_dtFormText = Globals.Tables.FormText

    End Sub
    Private Sub pbRegCardsFooter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRegCardsFooter.Click
        ' Same footer editor for the REGCARDFOOTER area.
        Dim f As New frmAdmFooterText

        f.Tag = cboLang.SelectedValue
        f.sArea = "REGCARDFOOTER"

        Globals.Tables.Update(m_dtFormText)
        m_dtFormText.AcceptChanges()

        f.ShowDialog()

        m_dtFormText = Globals.Tables.FormText
    End Sub

    Private Sub pbFooterText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbFooterText.Click

        ' Same footer editor for the OTHERFOOTER area.
        Dim f As New frmAdmFooterText

        f.Tag = cboLang.SelectedValue
        f.sArea = "OTHERFOOTER"

        Globals.Tables.Update(m_dtFormText)
        m_dtFormText.AcceptChanges()

        f.ShowDialog()

        m_dtFormText = Globals.Tables.FormText
    End Sub

End Class
