' Lists sales sources in a read-only grid and lets the user narrow the list by a source-code
' range, a category, or both. On load the form fills three combo boxes and shows the unfiltered
' list. The refresh button works out which filter applies and reloads the grid through one of four
' stored-procedure calls. The field m_ds always holds the last loaded result, and printing reads
' from it. Double-clicking a row raises SelectSearchID with that row's hidden ID so a listening
' form can open the record.
Option Compare Text
Imports C1.Win.C1TrueDBGrid
Imports BelroVan.Business
Imports System.Windows.Forms
Imports System.Data.SqlClient
Public Class frmSAMSouLis
    Public Event CloseMDIChild(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Carries the ID from hidden column 0 of the double-clicked row in GenID.
    ''' </summary>
    Public Event SelectSearchID(ByVal sender As Object, ByVal e As SelectSearchIDEventArgs)
    Dim mdtSalesSourceCategoryCode As System.Data.DataTable = New System.Data.DataTable
    Dim marrStart As ArrayList
    Dim marrEnd As ArrayList
    Dim marrCategoryCode As ArrayList
    Dim m_ds As System.Data.DataSet
    ''' <summary>
    ''' Picks which stored procedure SetupgrdSources calls; pbRefresh_Click chooses the value from
    ''' the combo contents.
    ''' </summary>
    Private Enum eFilter
        [NONE]
        [SOURCECODE]
        [CATEGORY]
        [BOTH]
    End Enum
    ''' <summary>
    ''' These are public so they can be set from outside before the grid is built; SetupgrdSources
    ''' copies them into the column captions each time it runs.
    ''' </summary>
    Public m_sMsg_SALES_AND_MARKETING As String = "SALES & MARKETING" 'na
    Public m_sMsg_ID As String = "ID" 'na
    Public m_sMsg_CAT As String = "CAT" 'na
    Public m_sMsg_COMPANY As String = "COMPANY" 'na
    Public m_sMsg_CONTACT As String = "CONTACT" 'na
    Public m_sMsg_STATE As String = "STATE" 'na
    Public m_sMsg_PHONE As String = "PHONE" 'na
    Public m_sMsg_EMAIL As String = "EMAIL" 'na

    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As System.EventArgs)
        RaiseEvent CloseMDIChild(Me, e)
    End Sub
    ''' <summary>
    ''' Overridable, so a derived form can intercept the selection before listeners receive it.
    ''' </summary>
    Protected Overridable Sub SelectSearchRaiseEvent(ByVal e As SelectSearchIDEventArgs)
        RaiseEvent SelectSearchID(Me, e)
    End Sub
    Private Sub frmManWorSea_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)
        ' Must be created before SetupgrdSources runs, because that method starts by calling
        ' m_ds.Clear().
        m_ds = New System.Data.DataSet
        mdtSalesSourceCategoryCode = Globals.Tables.SalesSourceCategoryCode("")
        SetupcboBoxes()
        SetupgrdSources(eFilter.NONE)
    End Sub
    Private Sub SetupcboBoxes()

        marrStart = Utility.BuildComboArray("SalesSourceCode", "SourceCode", "SourceCodeID", "", "", "", "", True)
        ' The blank first entry lets the start bound be left open; its Text of "" counts as no
        ' bound in pbRefresh_Click.
        marrStart.Insert(0, New ComboArray(""))
        With cboStarting
            .DataSource = marrStart
            .DisplayMember = "Description"
            .ValueMember = "ID"
            ' Each of the three combos shares Utility.ComboKeyDown for key handling.
            AddHandler cboStarting.KeyDown, AddressOf Utility.ComboKeyDown
        End With

        marrEnd = Utility.BuildComboArray("SalesSourceCode", "SourceCode", "SourceCodeID", "", "", "", "", True)
        marrEnd.Insert(0, New ComboArray(""))
        With cboEnding
            .DataSource = marrEnd
            .DisplayMember = "Description"
            .ValueMember = "ID"
            AddHandler cboEnding.KeyDown, AddressOf Utility.ComboKeyDown
        End With

        marrCategoryCode = Utility.BuildComboArray("SalesSourceCategoryCode", "Code", "ID", "", "", "", "", True)
        ' The "All" entry sits at index 0, and pbRefresh_Click treats it as no category filter,
        ' leaving iCatID at 0.
        marrCategoryCode.Insert(0, New ComboArray("All"))
        With cboCategory
            .DataSource = marrCategoryCode
            .DisplayMember = "Description"
            .ValueMember = "ID"
            AddHandler cboCategory.KeyDown, AddressOf Utility.ComboKeyDown
        End With

    End Sub
    Private Function GetSourceList() As DataSet
        Dim sSQL As String = ""
        Dim m_ds As DataSet
        sSQL = "usp_VM_GetSourceList"
        ' Without parameters, this returns every source in a table named SalesSourceCode.
        m_ds = Globals.SQLServer.ExecSPReturnDS(sSQL, Nothing, "SalesSourceCode")
        Return m_ds
    End Function
    Private Function GetSourceListRangeSoureCode(ByVal strFrom As String, ByVal strTo As String) As DataSet
        Dim sSQL As String = ""
        Dim arrParams(1) As SqlParameter
        sSQL = "usp_VM_GetSourceListRangeSource"
        ' The codes go to the procedure as text exactly as shown in the combos, for example "A100"
        ' through "A200".
        arrParams(0) = New SqlParameter("@SourceCodeStart", strFrom)
        arrParams(1) = New SqlParameter("@SourceCodeEnd", strTo)
        Dim m_ds As DataSet = Globals.SQLServer.ExecSPReturnDS(sSQL, arrParams, "SalesSourceTotal")

        Return m_ds
    End Function
    Private Function GetSourceListRangeBoth(ByVal strFrom As String, ByVal strTo As String, ByVal iCategoryID As Integer) As DataSet
        Dim sSQL As String = ""
        Dim arrParams(2) As SqlParameter
        sSQL = "usp_VM_GetSourceListRangeSource"
        arrParams(0) = New SqlParameter("@SourceCodeStart", strFrom)
        arrParams(1) = New SqlParameter("@SourceCodeEnd", strTo)
        ' This calls the same procedure as the source-code range but adds @CategoryID so both
        ' filters apply.
        arrParams(2) = New SqlParameter("@CategoryID", iCategoryID)
        Dim m_ds As DataSet = Globals.SQLServer.ExecSPReturnDS(sSQL, arrParams, "SalesSourceTotal")

        Return m_ds
    End Function
    Private Function GetSourceListRangeCategory(ByVal iCatID As Integer) As DataSet
        Dim sSQL As String = ""
        Dim arrParams(0) As SqlParameter
        sSQL = "usp_VM_GetSourceListRangeCategory"
        arrParams(0) = New SqlParameter("@CategoryID", iCatID)
        Dim m_ds As DataSet = Globals.SQLServer.ExecSPReturnDS(sSQL, arrParams, "SalesSourceTotal")

        Return m_ds
    End Function

    Private Sub SetupgrdSources(ByVal Filter As eFilter)

        ' Empties the previous result before it is replaced, so the grid never shows stale rows
        ' while rebinding.
        m_ds.Clear()
        Select Case Filter
            Case eFilter.NONE
                m_ds = GetSourceList()
            Case eFilter.CATEGORY
                m_ds = GetSourceListRangeCategory(CInt(cboCategory.SelectedValue))
            Case eFilter.SOURCECODE
                m_ds = GetSourceListRangeSoureCode(cboStarting.Text, cboEnding.Text)
            Case eFilter.BOTH
                m_ds = GetSourceListRangeBoth(cboStarting.Text, cboEnding.Text, CInt(cboCategory.SelectedValue))
        End Select
        ' Clearing the fields and unbinding first makes the grid build its columns again from the
        ' new table's schema.
        grdSources.ClearFields()
        grdSources.DataSource = Nothing
        With grdSources
            .DataSource = m_ds.Tables(0)
            .DataMember = m_ds.Tables(0).TableName
        End With

        grdSources.HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
        grdSources.HeadingStyle.ForeColor = Utility.GridHeaderTextColor
        grdSources.RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
        grdSources.BackColor = Utility.GridBkgrColor

        ' The layout assumes the procedure returns a hidden ID at column 0 followed by seven
        ' display columns; a result with fewer than eight columns makes these indexes throw.
        grdSources.Splits(0).DisplayColumns(0).Visible = False
        grdSources.Splits(0).DisplayColumns(1).Width = 80
        grdSources.Splits(0).DisplayColumns(2).Width = 40
        grdSources.Splits(0).DisplayColumns(3).Width = 185
        grdSources.Splits(0).DisplayColumns(4).Width = 160
        grdSources.Splits(0).DisplayColumns(5).Width = 50
        grdSources.Splits(0).DisplayColumns(6).Width = 125
        grdSources.Splits(0).DisplayColumns(7).Width = 195

        grdSources.Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
        grdSources.Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
        grdSources.Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
        grdSources.Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
        grdSources.Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
        grdSources.Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
        grdSources.Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center


        grdSources.Columns(1).Caption = m_sMsg_ID
        grdSources.Columns(2).Caption = m_sMsg_CAT
        grdSources.Columns(3).Caption = m_sMsg_COMPANY
        grdSources.Columns(4).Caption = m_sMsg_CONTACT
        grdSources.Columns(5).Caption = m_sMsg_STATE
        grdSources.Columns(6).Caption = m_sMsg_PHONE
        grdSources.Columns(7).Caption = m_sMsg_EMAIL

        grdSources.Enabled = True
        grdSources.Visible = True
        grdSources.Splits(0).ColumnCaptionHeight = 30

    End Sub

    Private Sub grdSources_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdSources.BeforeColEdit
        ' Cancelling every edit keeps the grid read-only while rows can still be selected and
        ' double-clicked.
        e.Cancel = True
    End Sub
    Private Sub grdSources_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSources.DoubleClick
        ' A blank hidden ID, as when no row is current, raises nothing; otherwise CInt requires
        ' the ID text to be numeric.
        If grdSources.Columns(0).Text = "" Then Exit Sub
        Dim ee As New SelectSearchIDEventArgs
        ee.GenID = CInt(grdSources.Columns(0).Text)
        SelectSearchRaiseEvent(ee)
        ' The form goes behind the others once listeners have handled the selected ID.
        Me.SendToBack()
    End Sub
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        Dim sFrom As String = ""
        Dim sTo As String = ""
        If cboStarting.Text <> "" Then
            ' Trimming applies only to this decision; SetupgrdSources reads the combo Text again
            ' untrimmed.
            sFrom = Trim(cboStarting.Text)
        End If
        If cboEnding.Text <> "" Then
            sTo = Trim(cboEnding.Text)
        End If

        Dim iCatID As Integer
        ' Under Option Compare Text the comparison ignores case; with "All" chosen, iCatID keeps
        ' its default of 0.
        If cboCategory.Text.ToUpper <> "ALL" Then
            iCatID = CInt(cboCategory.SelectedValue)
        End If


        'First Check for All blanks, second will be only source code , third will be only category
        'fourth will be source and category

        If sFrom = "" And sTo = "" And iCatID = 0 Then
            SetupgrdSources(eFilter.NONE)
            Exit Sub
        End If
        ' Example: blank bounds and category 3 give CATEGORY, and the grid reloads with that
        ' category's sources only.
        If sFrom = "" And sTo = "" And iCatID > 0 Then
            SetupgrdSources(eFilter.CATEGORY)
            Exit Sub
        End If
        ' Example: start "B100", end blank and category "All" give SOURCECODE, and the blank end
        ' bound is still passed as "".
        If (sFrom <> "" Or sTo <> "") And iCatID = 0 Then
            SetupgrdSources(eFilter.SOURCECODE)
            Exit Sub
        End If
        ' By this point the earlier returns have handled the blank-bounds and no-category cases,
        ' so this branch covers a bound set together with a chosen category.
        If sFrom <> "" Or sTo <> "" And iCatID > 0 Then
            SetupgrdSources(eFilter.BOTH)
            Exit Sub
        End If

    End Sub
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        ' Hovering shows the alternate translated image, and MouseLeave restores the normal one.
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub
    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub
    Private Sub cboStarting_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStarting.SelectionChangeCommitted
        Dim sStart As String = cboStarting.Text
        ' Choosing a start code moves the end combo to the first entry beginning with that text,
        ' so the range defaults to that single code until the end bound is changed.
        Dim i As Integer = cboEnding.FindString(sStart)
        If i <> -1 Then
            cboEnding.SelectedIndex = i
        End If
    End Sub
    Private Sub pbPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        Dim SamList As New SamSourceList()
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        ' This prints whatever the last refresh loaded, so the printout matches the filter
        ' currently shown in the grid.
        SamList.PrintAccounts(m_ds.Tables(0))
        ' DoEvents after each cursor change lets the wait cursor appear, and later clear, while
        ' the print runs on the UI thread.
        Cursor.Current = Cursors.Arrow
        Application.DoEvents()
    End Sub

End Class
