' Collects an export target from the user: a file path, typed or picked through a save dialog, and
' one of four formats chosen from a combo box. The load handler translates the form, selects the
' first format and preloads the shared folder path. pbOK_Click then rejects that unchanged path,
' appends an extension that fits the format, and stores the path and format before closing with
' OK. Callers should read SelectedPath and SelectedFormat only after the dialog returns OK,
' because the path field is also written when validation fails.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business

Public Class frmExportOps

    ''' <summary>
    ''' Message texts that pbOK_Click shows through MsgBox; as public fields they can be replaced
    ''' from outside the form before it is shown.
    ''' </summary>
    Public m_sMsg_Please_enter_valid_filename As String = "Please enter a valid filename."
    Public m_sMsg_Please_select_format As String = "Please select a format."

    Private m_eFormat As eFormat
    Private m_sSelectedPath As String

    ''' <summary>
    ''' Values start at 1 and follow the combo box item order, so pbOK_Click maps an item index to a
    ''' format by adding 1.
    ''' </summary>
    Public Enum eFormat
        COMMA_DELIMITED = 1
        TAB_DELIMITED = 2
        XML = 3
        IIF = 4
    End Enum

    Public Property SelectedFormat() As eFormat
        Get
            Return m_eFormat

        End Get
        Set(ByVal Value As eFormat)
            m_eFormat = Value

        End Set
    End Property

    ''' <summary>
    ''' Holds the extended path set by pbOK_Click, or Nothing if OK was never pressed; Trim of
    ''' Nothing returns an empty string.
    ''' </summary>
    Public ReadOnly Property SelectedPath() As String
        Get
            Return Trim(m_sSelectedPath)

        End Get
    End Property

    Private Sub frmSetOwnLoo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        ' Preselects the first format, so on opening only the path still has to be changed before
        ' OK is accepted.
        cboFormat.SelectedIndex = 0
        txtExportPath.Text = Utility.VM_SharePath()

    End Sub


    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Hovering swaps in the B image and leaving restores the G image, both fetched through the
    ''' translation service.
    ''' </summary>
    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter

        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_B")

    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave

        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_G")

    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

        Dim sSharePath As String

        sSharePath = Trim(UCase(Utility.VM_SharePath))

        ' Stored before any check runs, so a rejected click still leaves this value set.
        m_sSelectedPath = Trim(txtExportPath.Text)

        ' Both sides are trimmed and uppercased, so leaving the preloaded share folder unchanged,
        ' in any case or spacing, is rejected. The path itself is kept as typed: a file system
        ' that tells case apart finds no uppercased folder.
        If sSharePath = UCase(m_sSelectedPath) Then
            MsgBox(m_sMsg_Please_enter_valid_filename)
            Exit Sub

        End If

        If cboFormat.SelectedIndex = -1 Then
            MsgBox(m_sMsg_Please_select_format)
            Exit Sub

        End If

        Select Case cboFormat.SelectedIndex
            Case 0, 1   'Comma Delimited File (Peachtree) Or
                'Tab Delimited File
                If InStr(m_sSelectedPath, ".") = 0 Then
                    m_sSelectedPath = m_sSelectedPath + ".CSV"

                End If

            Case 2  'XML File
                If InStr(m_sSelectedPath, ".") = 0 Then
                    m_sSelectedPath = m_sSelectedPath + ".XML"

                End If

            Case 3 'IIF (QuickBooks) file Format
                ' Under Option Compare Text this search ignores case, so report.IIF is kept, while
                ' report.csv has no match and becomes report.csv.iif.
                If InStr(m_sSelectedPath, ".iif") = 0 Then
                    m_sSelectedPath = m_sSelectedPath + ".iif"

                End If
        End Select

        ' Index plus one gives the enum value: item 0 gives COMMA_DELIMITED (1) and item 3 gives
        ' IIF (4). Option Strict Off lets the Integer go into the enum field without a cast.
        m_eFormat = cboFormat.SelectedIndex + 1
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter

        Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")

    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave

        Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")

    End Sub

    Private Sub pbBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbBrowse.Click
        Dim dlgExportPath As New SaveFileDialog ' Create new dialog box
        Dim sDir As String

        sDir = Utility.VM_SharePath()
        dlgExportPath.InitialDirectory = sDir ' Set dialog box starting folder
        dlgExportPath.ValidateNames = True

        ' The filter follows the current format; Case Else covers no selection and offers all
        ' three extensions plus any file.
        Select Case cboFormat.SelectedIndex
            Case 0      'Comma Delimited File (Peachtree)
                dlgExportPath.Filter = "Text Files (*.CSV)|*.CSV" ' Set possible file extensions
            Case 1  'Tab Delimited File
                dlgExportPath.Filter = "Text Files (*.CSV)|*.CSV"
            Case 2  'XML File
                dlgExportPath.Filter = "XML Files(*.xml)|*.xml"
            Case 3 'IIF (QuickBooks) file Format
                dlgExportPath.Filter = "IIF Files(*.iif)|*.iif"

            Case Else
                dlgExportPath.Filter = "All Files(*.CSV;*.xml;*.iif)|*.CSV;*.xml;*.iif|All files (*.*)|*.*"
        End Select

        dlgExportPath.FilterIndex = 1

        ' This overrides the True set above, so the dialog opens with name checking off.
        dlgExportPath.ValidateNames = False

        ' Only an OK result replaces the text box; the chosen name is neither extended nor checked
        ' here, because pbOK_Click does that later.
        If dlgExportPath.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            txtExportPath.Text = dlgExportPath.FileName()

        End If

    End Sub

End Class
