''' <summary>
''' Shows accounting codes in a read-only grid as a picker, with their ledger type, debit/credit
''' flag, two G/L account columns and report category columns turned into readable text through
''' lookup lists. The Load handler translates the form. It then loads the accounting-code view and
''' three lookup datasets, and only then configures the grid, because the setup reads the first
''' table of each dataset. Every cell edit is cancelled. A double-click on a row raises
''' SelectSearchID with that row's ID and then CloseMDIChild, so closing is left to whoever handles
''' that event.
''' </summary>
Public Class frmSetAccGLA

    ''' <summary>
    ''' These are the captions and display texts read by SetupgrdAccountingCodes. They are copied
    ''' into the grid only once, during Load, so a change made after the form has loaded never
    ''' reaches the grid.
    ''' </summary>
    Public m_sMsg_ACCT_CODE As String = "ACCT CODE"
    Public m_sMsg_LEDGER_TYPE As String = "LEDGER TYPE"
    Public m_sMsg_DBCR As String = "DB/CR"
    Public m_sMsg_DESCRIPTION As String = "DESCRIPTION"
    Public m_sMsg_GL_ACCOUNT As String = "G/L ACCOUNT"
    Public m_sMsg_OPERATOR_CASH_OUT_REPORT As String = "OPERATOR CASH OUT REPORT"
    Public m_sMsg_DAILY_DETAIL_REPORT As String = "DAILY DETAIL REPORT"
    Public m_sMsg_GUEST As String = "GUEST"
    Public m_sMsg_CITY As String = "CITY"
    ''' <summary>
    ''' These two texts label the debit/credit column. DB stands for a stored True and CR for a
    ''' stored False.
    ''' </summary>
    Public m_sMsg_DB As String = "DB"
    Public m_sMsg_CR As String = "CR"

    ''' <summary>
    ''' These start as empty objects and are replaced in Load. Until then the datasets hold no
    ''' tables, so the grid setup must not run any earlier.
    ''' </summary>
    Dim mdvAccountingCode As DataView = New DataView
    Dim mdsGLAccount As DataSet = New DataSet
    Dim mdsReportCategory As DataSet = New DataSet
    Dim mdsReportSubCategory As DataSet = New DataSet

    Public Event CloseMDIChild(ByVal sender As Object, ByVal e As EventArgs)
    Public Event SelectSearchID(ByVal sender As Object, ByVal e As SelectSearchIDEventArgs)

    ''' <summary>
    ''' The double-click handler raises CloseMDIChild directly instead of through this method, so an
    ''' override of it is not called on that path.
    ''' </summary>
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As EventArgs)
        RaiseEvent CloseMDIChild(Me, e)
    End Sub
    Protected Overridable Sub SelectSearchRaiseEvent(ByVal e As SelectSearchIDEventArgs)
        RaiseEvent SelectSearchID(Me, e)
    End Sub

    ''' <summary>
    ''' The lookup datasets must be filled before SetupgrdAccountingCodes runs, because it walks
    ''' their rows to build the value lists.
    ''' </summary>
    Private Sub frmSetAccRep_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Business.Globals.Translate.TranslateForm(Me)
        mdvAccountingCode = Data.DataGlobals.Views.vw_VM_SetAccAcc("")
        mdsGLAccount = Business.Management.GetGLAccount()
        mdsReportCategory = Business.Management.GetReportCategory()
        mdsReportSubCategory = Business.Management.GetReportSubCategory()
        SetupgrdAccountingCodes()
    End Sub

    ''' <summary>
    ''' Every setting here works by column position, so the view must expose at least 21 columns in
    ''' a fixed order. Otherwise an index lookup fails or styles the wrong data.
    ''' </summary>
    Private Sub SetupgrdAccountingCodes()
        Dim dr As DataRow
        Dim dr1 As DataRow
        Dim dr2 As DataRow
        With grdAccountingCodes
            .DataSource = mdvAccountingCode
            .HeadingStyle.BackColor = Business.Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Business.Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Business.Utility.GridIndicatorColColor
            .BackColor = Business.Utility.GridBkgrColor
            ' Columns 1–4 and 15–20 share the frozen-column colour, even though 19 and 20 are
            ' hidden a few lines below.
            .Splits(0).DisplayColumns(1).Style.BackColor = Business.Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(2).Style.BackColor = Business.Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(3).Style.BackColor = Business.Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(4).Style.BackColor = Business.Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(15).Style.BackColor = Business.Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(16).Style.BackColor = Business.Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(17).Style.BackColor = Business.Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(18).Style.BackColor = Business.Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(19).Style.BackColor = Business.Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(20).Style.BackColor = Business.Utility.GridFrozenColColor
            ' Only columns 1–4 and 15–18 stay visible. Their widths add up to 739
            ' (47+55+46+160+73+73+160+125).
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 47
            .Splits(0).DisplayColumns(2).Width = 55
            .Splits(0).DisplayColumns(3).Width = 46
            .Splits(0).DisplayColumns(4).Width = 160
            .Splits(0).DisplayColumns(5).Visible = False
            .Splits(0).DisplayColumns(6).Visible = False
            .Splits(0).DisplayColumns(7).Visible = False
            .Splits(0).DisplayColumns(8).Visible = False
            .Splits(0).DisplayColumns(9).Visible = False
            .Splits(0).DisplayColumns(10).Visible = False
            .Splits(0).DisplayColumns(11).Visible = False
            .Splits(0).DisplayColumns(12).Visible = False
            .Splits(0).DisplayColumns(13).Visible = False
            .Splits(0).DisplayColumns(14).Visible = False
            .Splits(0).DisplayColumns(15).Width = 73
            .Splits(0).DisplayColumns(16).Width = 73
            .Splits(0).DisplayColumns(17).Width = 160
            .Splits(0).DisplayColumns(18).Width = 125
            .Splits(0).DisplayColumns(19).Visible = False
            .Splits(0).DisplayColumns(20).Visible = False
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(15).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(16).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(17).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(18).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(19).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(20).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Columns(1).Caption = m_sMsg_ACCT_CODE
            .Columns(2).Caption = m_sMsg_LEDGER_TYPE
            .Columns(3).Caption = m_sMsg_DBCR
            .Columns(4).Caption = m_sMsg_DESCRIPTION
            ' Columns 15 and 16 share one caption and, further down, one lookup list, so on screen
            ' they can only be told apart by position.
            .Columns(15).Caption = m_sMsg_GL_ACCOUNT
            .Columns(16).Caption = m_sMsg_GL_ACCOUNT
            .Columns(17).Caption = m_sMsg_OPERATOR_CASH_OUT_REPORT
            .Columns(18).Caption = m_sMsg_DAILY_DETAIL_REPORT

            ' The caption row is given a height of 45, which leaves room for the longer report
            ' captions.
            .Splits(0).ColumnCaptionHeight = 45

            ' With Translate on, the grid shows the DisplayValue of the item whose Value matches
            ' the cell's text. For example, a stored True shows as GUEST and False shows as CITY.
            ' A value with no matching item is shown as stored.
            .Columns(2).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.Normal
            .Columns(2).ValueItems.Translate = True
            Dim vItem2 As New C1.Win.C1TrueDBGrid.ValueItem
            grdAccountingCodes.Columns(2).ValueItems.Values.Add(vItem2)
            vItem2.DisplayValue = m_sMsg_GUEST
            vItem2.Value = "True"
            Dim vItem3 As New C1.Win.C1TrueDBGrid.ValueItem
            grdAccountingCodes.Columns(2).ValueItems.Values.Add(vItem3)
            vItem3.DisplayValue = m_sMsg_CITY
            vItem3.Value = "False"

            .Columns(3).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.Normal
            .Columns(3).ValueItems.Translate = True
            Dim vItem As New C1.Win.C1TrueDBGrid.ValueItem
            grdAccountingCodes.Columns(3).ValueItems.Values.Add(vItem)
            vItem.DisplayValue = m_sMsg_DB
            vItem.Value = "True"
            Dim vItem1 As New C1.Win.C1TrueDBGrid.ValueItem
            grdAccountingCodes.Columns(3).ValueItems.Values.Add(vItem1)
            vItem1.DisplayValue = m_sMsg_CR
            vItem1.Value = "False"

            .Columns(15).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.Normal
            .Columns(15).ValueItems.Translate = True
            ' Each G/L row maps its ID, as text, to its account number. For example, an ID of 12
            ' with number 4000 makes a cell holding 12 show 4000. CStr is used because item values
            ' are compared as text, and it throws if GLAccountID is null.
            For Each dr1 In mdsGLAccount.Tables(0).Rows
                Dim vItem4 As New C1.Win.C1TrueDBGrid.ValueItem
                grdAccountingCodes.Columns(15).ValueItems.Values.Add(vItem4)
                vItem4.DisplayValue = dr1("GLAcctNumber")
                vItem4.Value = CStr(dr1("GLAccountID"))
            Next

            .Columns(16).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.Normal
            .Columns(16).ValueItems.Translate = True
            ' This builds the same G/L list again for the second account column. Rows added to the
            ' dataset later are not picked up, since the list is built only once.
            For Each dr1 In mdsGLAccount.Tables(0).Rows
                Dim vItem7 As New C1.Win.C1TrueDBGrid.ValueItem
                grdAccountingCodes.Columns(16).ValueItems.Values.Add(vItem7)
                vItem7.DisplayValue = dr1("GLAcctNumber")
                vItem7.Value = CStr(dr1("GLAccountID"))
            Next

            .Columns(17).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.Normal
            .Columns(17).ValueItems.Translate = True
            ' The report-category table feeds columns 17, 18 and 19, each with its own copy of the
            ' same list.
            For Each dr In mdsReportCategory.Tables(0).Rows
                Dim vItem5 As New C1.Win.C1TrueDBGrid.ValueItem
                grdAccountingCodes.Columns(17).ValueItems.Values.Add(vItem5)
                vItem5.DisplayValue = dr("CategoryHeading")
                vItem5.Value = CStr(dr("ReportCatID"))
            Next

            .Columns(18).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.Normal
            .Columns(18).ValueItems.Translate = True
            For Each dr In mdsReportCategory.Tables(0).Rows
                Dim vItem6 As New C1.Win.C1TrueDBGrid.ValueItem
                grdAccountingCodes.Columns(18).ValueItems.Values.Add(vItem6)
                vItem6.DisplayValue = dr("CategoryHeading")
                vItem6.Value = CStr(dr("ReportCatID"))
            Next

            .Columns(19).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.Normal
            .Columns(19).ValueItems.Translate = True
            For Each dr In mdsReportCategory.Tables(0).Rows
                Dim vItem8 As New C1.Win.C1TrueDBGrid.ValueItem
                grdAccountingCodes.Columns(19).ValueItems.Values.Add(vItem8)
                vItem8.DisplayValue = dr("CategoryHeading")
                vItem8.Value = CStr(dr("ReportCatID"))
            Next

            .Columns(20).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.Normal
            .Columns(20).ValueItems.Translate = True
            ' Column 20 is the only column that uses the subcategory table. Its IDs are turned
            ' into SubCatHeading text in the same way.
            For Each dr2 In mdsReportSubCategory.Tables(0).Rows
                Dim vItem9 As New C1.Win.C1TrueDBGrid.ValueItem
                grdAccountingCodes.Columns(20).ValueItems.Values.Add(vItem9)
                vItem9.DisplayValue = dr2("SubCatHeading")
                vItem9.Value = CStr(dr2("ReportSubCatID"))
            Next
        End With
    End Sub

    Private Sub grdAccountingCodes_BeforeColEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdAccountingCodes.BeforeColEdit
        ' Cancelling each edit before it starts keeps the grid read-only without disabling it.
        ' This matters because double-clicking still has to work for selection.
        e.Cancel = True
    End Sub

    Private Sub grdAccountingCodes_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdAccountingCodes.DoubleClick
        Dim objSelectSearchIDEventArgs As New SelectSearchIDEventArgs
        ' Column 0 is hidden but carries the row's ID, so column order in the view must stay
        ' fixed. An empty cell means there is no row to pick.
        If Len(Trim(grdAccountingCodes.Columns(0).Text)) = 0 Then Exit Sub
        ' CInt throws if the hidden ID cell holds text that is not numeric.
        objSelectSearchIDEventArgs.AccountCodeID = CInt(grdAccountingCodes.Columns(0).Text)
        SelectSearchRaiseEvent(objSelectSearchIDEventArgs)
        ' The selection is raised before the close request, so a listener has the chosen ID before
        ' it closes the form. The DoubleClick EventArgs is passed on as the close event's
        ' argument.
        RaiseEvent CloseMDIChild(Me, e)
    End Sub

End Class
