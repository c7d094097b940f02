Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms

Partial Public Module Globals

    ''' <summary>
    ''' The screens' language. Texts are looked up in the database's Translation table
    ''' (TranslationModel) for LanguageID; a text with no translation stays as the program wrote
    ''' it. Button images come from the Lang1 library for LanguageID, else from the picture form
    ''' (frmPics, frmSAM_pics, ...) that holds the image under the control's name.
    ''' </summary>
    Public Class Translate

        ''' <summary>The language the screens are shown in (SystemParam.LangID, or the employee's).</summary>
        Public Shared LanguageID As Integer = 1

        ''' <summary>The language the system runs in (set with SetSystemLangCode).</summary>
        Private Shared mSystemLangID As Integer = 0
        Private Shared mSavedLanguageID As Integer = 0
        Private Shared ReadOnly mLang As New Lang1.Lang
        Private Shared mPicFormFields As List(Of FieldInfo)

        Public Shared Sub SetSystemLangCode(ByVal iLanguageID As Integer)
            mSystemLangID = iLanguageID
        End Sub

        ''' <summary>
        ''' Until EndTranslateWithSystemLanguage, texts are translated into the system language
        ''' (SetSystemLangCode, else SystemParam.LangID) and not into the employee's.
        ''' </summary>
        Public Shared Sub BeginTranslateWithSystemLanguage()
            mSavedLanguageID = LanguageID
            If mSystemLangID > 0 Then
                LanguageID = mSystemLangID
            Else
                Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT [LangID] FROM SystemParam", "SystemParam")
                If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("LangID")) Then LanguageID = CInt(dt.Rows(0)("LangID"))
            End If
        End Sub

        Public Shared Sub EndTranslateWithSystemLanguage()
            If mSavedLanguageID > 0 Then LanguageID = mSavedLanguageID
            mSavedLanguageID = 0
        End Sub

        ''' <summary>The translation of a phrase key (e.g. "sRep_MANAGEMENT"), or "" when there is none.</summary>
        Public Shared Function TranslatePhrase(ByVal dtPhrases As DataTable, ByVal sPhrase As String) As String
            Dim sText As String = Nothing
            If dtPhrases IsNot Nothing Then
                For Each dr As DataRow In dtPhrases.Rows
                    If String.Equals(CStr(dr("Phrase") & ""), sPhrase, StringComparison.OrdinalIgnoreCase) Then Return CStr(dr("TranslatedText") & "")
                Next
                Return ""
            End If
            If sPhrase IsNot Nothing AndAlso TranslationModel.Phrases(LanguageID).TryGetValue(sPhrase, sText) Then Return sText
            Return ""
        End Function

        ''' <summary>
        ''' The text in the current language, or the text itself when it has no translation.
        ''' bAddNew is taken from the callers; a text with no translation is not added to the table.
        ''' </summary>
        Public Shared Function Translate_sStr(ByVal sText As String, Optional ByVal bAddNew As Boolean = True) As String
            Dim sTranslated As String = Nothing
            If Not String.IsNullOrEmpty(sText) AndAlso TranslationModel.Phrases(LanguageID).TryGetValue(sText, sTranslated) Then Return sTranslated
            Return sText
        End Function

        ''' <summary>
        ''' Translates the text objects of a report's layout. The layouts (.rpt) are not here, so a report
        ''' holds only the objects the code names, which are fields, and nothing changes.
        ''' </summary>
        Public Shared Sub TranslateReport(ByVal rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument, Optional ByVal bAddNew As Boolean = True)
            For Each obj As CrystalDecisions.CrystalReports.Engine.ReportObject In rpt.ReportDefinition.ReportObjects
                If TypeOf obj Is CrystalDecisions.CrystalReports.Engine.TextObject Then
                    CType(obj, CrystalDecisions.CrystalReports.Engine.TextObject).Text = Translate_sStr(CType(obj, CrystalDecisions.CrystalReports.Engine.TextObject).Text, bAddNew)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Translates the texts of a form or control and of all its child controls, menu and tool
        ''' strip items, and the texts its m_sMsg_ fields hold. Texts with no translation stay.
        ''' </summary>
        Public Shared Sub TranslateForm(ByVal frm As Control)
            If frm Is Nothing Then Exit Sub
            Dim d As Dictionary(Of String, String) = TranslationModel.Phrases(LanguageID)
            If d.Count = 0 Then Exit Sub
            TranslateControl(frm, d)
            For Each fi As FieldInfo In frm.GetType().GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                If fi.FieldType Is GetType(String) AndAlso fi.Name.StartsWith("m_sMsg_", StringComparison.OrdinalIgnoreCase) AndAlso Not fi.IsInitOnly Then
                    Dim sText As String = CStr(fi.GetValue(frm))
                    Dim sTranslated As String = Nothing
                    If Not String.IsNullOrEmpty(sText) AndAlso d.TryGetValue(sText, sTranslated) Then fi.SetValue(frm, sTranslated)
                End If
            Next
        End Sub

        Private Shared Sub TranslateControl(ByVal ctl As Control, ByVal d As Dictionary(Of String, String))
            Dim sTranslated As String = Nothing
            If Not String.IsNullOrEmpty(ctl.Text) AndAlso Not TypeOf ctl Is TextBoxBase AndAlso d.TryGetValue(ctl.Text, sTranslated) Then ctl.Text = sTranslated
            If TypeOf ctl Is ToolStrip Then TranslateItems(CType(ctl, ToolStrip).Items, d)
            If ctl.ContextMenuStrip IsNot Nothing Then TranslateItems(ctl.ContextMenuStrip.Items, d)
            For Each child As Control In ctl.Controls
                TranslateControl(child, d)
            Next
        End Sub

        Private Shared Sub TranslateItems(ByVal items As ToolStripItemCollection, ByVal d As Dictionary(Of String, String))
            For Each item As ToolStripItem In items
                Dim sTranslated As String = Nothing
                If Not String.IsNullOrEmpty(item.Text) AndAlso d.TryGetValue(item.Text, sTranslated) Then item.Text = sTranslated
                If TypeOf item Is ToolStripDropDownItem Then TranslateItems(CType(item, ToolStripDropDownItem).DropDownItems, d)
            Next
        End Sub

        ''' <summary>
        ''' A copy of the table whose named columns hold their texts in the current language.
        ''' </summary>
        Public Shared Function TranslateDataTable(ByVal dt As DataTable, ByVal sColumns() As String) As DataTable
            If dt Is Nothing Then Return Nothing
            Dim dtCopy As DataTable = dt.Copy()
            Dim d As Dictionary(Of String, String) = TranslationModel.Phrases(LanguageID)
            If d.Count = 0 OrElse sColumns Is Nothing Then Return dtCopy
            For Each sColumn As String In sColumns
                If dtCopy.Columns.Contains(sColumn) AndAlso dtCopy.Columns(sColumn).DataType Is GetType(String) Then
                    Dim bReadOnly As Boolean = dtCopy.Columns(sColumn).ReadOnly
                    dtCopy.Columns(sColumn).ReadOnly = False
                    For Each dr As DataRow In dtCopy.Rows
                        Dim sTranslated As String = Nothing
                        If Not IsDBNull(dr(sColumn)) AndAlso d.TryGetValue(CStr(dr(sColumn)), sTranslated) Then dr(sColumn) = sTranslated
                    Next
                    dtCopy.Columns(sColumn).ReadOnly = bReadOnly
                End If
            Next
            dtCopy.AcceptChanges()
            Return dtCopy
        End Function

        ''' <summary>
        ''' The English short day name ("Sun" ... "Sat", "ALL") for a day name as the combo shows
        ''' it in the current language; a name that is no translation of one is returned as is.
        ''' </summary>
        Public Shared Function GetDayOfWeekShort(ByVal sDay As String) As String
            For Each sEnglish As String In New String() {"ALL", "Sun", "Mon", "Tue", "Wed", "Thu", "Fri", "Sat"}
                If String.Equals(Translate_sStr(sEnglish), sDay, StringComparison.OrdinalIgnoreCase) Then Return sEnglish
            Next
            Return sDay
        End Function

        ''' <summary>
        ''' The image named sImageName in the current language: Lang1's resource sImageName.jpg for
        ''' LanguageID, else the image of the control sImageName on the picture form sFormName.
        ''' Nothing when neither has it.
        ''' </summary>
        Public Shared Function GetTranslatedImage(ByVal sFormName As String, ByVal sImageName As String) As Image
            Dim img As Image = mLang.GetImage(sImageName & ".jpg", LanguageID)
            If img IsNot Nothing Then Return img
            Dim frm As Form = PictureForm(sFormName)
            If frm Is Nothing Then Return Nothing
            Dim found() As Control = frm.Controls.Find(sImageName, True)
            If found.Length = 0 Then Return Nothing
            If TypeOf found(0) Is PictureBox Then Return CType(found(0), PictureBox).Image
            If TypeOf found(0) Is ButtonBase Then Return CType(found(0), ButtonBase).Image
            If TypeOf found(0) Is Label Then Return CType(found(0), Label).Image
            Return Nothing
        End Function

        ''' <summary>
        ''' The picture form the program keeps in a Form field of its modMain module, found by the
        ''' field's name (frmPic) or the form's name (frmPics).
        ''' </summary>
        Private Shared Function PictureForm(ByVal sFormName As String) As Form
            If mPicFormFields Is Nothing Then
                Dim fields As New List(Of FieldInfo)
                Dim asm As Assembly = Assembly.GetEntryAssembly()
                Dim tMain As Type = If(asm Is Nothing, Nothing, asm.GetType(asm.GetName().Name & ".modMain", False, True))
                If tMain IsNot Nothing Then
                    For Each fi As FieldInfo In tMain.GetFields(BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic)
                        If GetType(Form).IsAssignableFrom(fi.FieldType) Then fields.Add(fi)
                    Next
                End If
                mPicFormFields = fields
            End If
            For Each fi As FieldInfo In mPicFormFields
                Dim frm As Form = TryCast(fi.GetValue(Nothing), Form)
                If frm IsNot Nothing AndAlso (String.Equals(fi.Name, sFormName, StringComparison.OrdinalIgnoreCase) OrElse
                                              String.Equals(frm.Name, sFormName, StringComparison.OrdinalIgnoreCase)) Then
                    Return frm
                End If
            Next
            Return Nothing
        End Function

    End Class

End Module
