' Shows the accounting codes in a read-only grid and lets the user pick one by double-clicking a
' row. On Load the form translates itself, fetches the accounting-code view and three lookup
' datasets, then binds and formats the grid. A double-click reads the ID from a hidden first
' column and raises SelectSearchID with it, then CloseMDIChild so the host can close the form.
' Every attempt to edit a cell is cancelled.
Option Explicit On 

Imports System.ComponentModel
Imports BelroVan.Business

''' <summary>
''' Relies on the grid's column order: index 0 is the hidden account code ID and indexes 1 to 15 are
''' the display columns formatted below.
''' </summary>
Public Class frmSetAccAcc

#Region "Public Events"

    ''' <summary>
    ''' Raised after a row is picked, so the MDI parent can close this child form.
    ''' </summary>
    Public Event CloseMDIChild(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Carries the chosen account code ID in SelectSearchIDEventArgs.AccountCodeID to whoever
    ''' opened this search form.
    ''' </summary>
    Public Event SelectSearchID(ByVal sender As Object, ByVal e As SelectSearchIDEventArgs)
    ''' <summary>
    ''' A derived form can override this to change how CloseMDIChild is raised.
    ''' </summary>
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As System.EventArgs)
        RaiseEvent CloseMDIChild(Me, e)
    End Sub
    ''' <summary>
    ''' Wrapper for SelectSearchID; a derived form can override it to alter or suppress the
    ''' selection event.
    ''' </summary>
    Protected Overridable Sub SelectSearchRaiseEvent(ByVal e As SelectSearchIDEventArgs)
        RaiseEvent SelectSearchID(Me, e)
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Caption texts for grid columns 1 to 14. They are public, so a caller can replace them before
    ''' Load, but they are only read when SetupgrdAccountingCode runs.
    ''' </summary>
    Public m_sMsg_ACCT_CODE As String = "ACCT CODE"
    Public m_sMsg_LEDGER_TYPE As String = "LEDGER TYPE"
    Public m_sMsg_DBCR As String = "DB/CR"
    Public m_sMsg_DESCRIPTION As String = "DESCRIPTION"
    Public m_sMsg_OVER_RIDE_DESC As String = "OVER RIDE DESC"
    Public m_sMsg_POSTING_CATEGORY As String = "POSTING CATEGORY"
    Public m_sMsg_POSTING_SUB_CAT As String = "POSTING SUB CAT"
    Public m_sMsg_FIXED_AMOUNT As String = "FIXED AMOUNT"
    Public m_sMsg_CODE_TAXABLE As String = "CODE TAXABLE"
    Public m_sMsg_SALES_CODE As String = "SALES CODE"
    Public m_sMsg_BUDGET_P As String = "BUDGET %"
    Public m_sMsg_ALLOW_VOID As String = "ALLOW VOID"
    Public m_sMsg_SUP_CODE_ONLY As String = "SUP CODE ONLY"
    Public m_sMsg_CODE_ACTIVE As String = "CODE ACTIVE"

#End Region

#Region "Private Members"

    ''' <summary>
    ''' The view bound to the grid; it is replaced on Load, so the instance created here is never
    ''' displayed.
    ''' </summary>
    Private mdvAccountingCode As New DataView
    Private mdsAcctType As New DataSet
    Private mdsAcctPostingType As New DataSet
    Private mdsAcctRevType As New DataSet

#End Region

#Region "grdAccountingCodes Events"

    ''' <summary>
    ''' A double-click turns the current row into a selection and then asks for the form to be
    ''' closed.
    ''' </summary>
    Private Sub grdAccountingCodes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAccountingCode.DoubleClick

        Dim oSelectAccountsArgs As New SelectSearchIDEventArgs

        ' A blank ID, for example on an empty grid, raises neither event.
        If Me.grdAccountingCode.Columns(0).Text = "" Then Exit Sub
        ' The hidden column must hold numeric text, because CType throws on text that cannot
        ' convert to Integer.
        oSelectAccountsArgs.AccountCodeID = CType(Me.grdAccountingCode.Columns(0).Text, Integer)

        ' Selection goes out before the close request, so the listener gets the ID while the form
        ' is still open.
        SelectSearchRaiseEvent(oSelectAccountsArgs)
        ' Raised directly, not through ChildFormRaiseEvent, so an override of that method is not
        ' called here.
        RaiseEvent CloseMDIChild(Me, e)

    End Sub

#End Region

#Region "Forms Events"

    Private Sub frmSetAccRep_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Translation runs first, before the grid is bound.
        Business.Globals.Translate.TranslateForm(Me)

        ' The grid setup below binds this view, so it must be loaded before SetupgrdAccountingCode
        ' is called.
        Me.mdvAccountingCode = Data.DataGlobals.Views.vw_VM_SetAccAccDisplay("")

        Me.mdsAcctType = Business.Management.GetAcctType
        Me.mdsAcctPostingType = Business.Management.GetAcctPostingType()
        Me.mdsAcctRevType = Business.Management.GetAcctRevType()

        ' Must come after the view is loaded, because the setup addresses columns 0 to 15 by index
        ' and would fail on a view with fewer columns.
        Call SetupgrdAccountingCode()

    End Sub

#End Region

#Region "Setup grid and form controls"

    ''' <summary>
    ''' Binds mdvAccountingCode and applies colours, widths, alignment and captions. Every setting
    ''' uses a fixed column index, so reordering the view's columns shifts all of them.
    ''' </summary>
    Private Sub SetupgrdAccountingCode()

        With grdAccountingCode
            'datasource
            .DataSource = mdvAccountingCode

            ' headings color
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor

            ' row/col indicator color
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor

            ' grid background color
            .BackColor = Utility.GridBkgrColor

            ' Set Background Color of Frozen Columns;(Gray)
            .Splits(0).DisplayColumns(1).Style.BackColor = Utility.GridFrozenColColor
            ' Columns 1 to 15 all get the frozen-column background, so the whole visible grid
            ' looks gray.
            .Splits(0).DisplayColumns(2).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(3).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(4).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(5).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(6).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(7).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(8).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(9).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(10).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(11).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(12).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(13).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(14).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(15).Style.BackColor = Utility.GridFrozenColColor


            ' hide Account Code ID column
            .Splits(0).DisplayColumns(0).Visible = False

            ' Widths for visible columns 1 to 15, in display order; the description column (4) and
            ' column 15 are the widest.
            .Splits(0).DisplayColumns(1).Width = 47
            .Splits(0).DisplayColumns(2).Width = 55
            .Splits(0).DisplayColumns(3).Width = 46
            .Splits(0).DisplayColumns(4).Width = 135
            .Splits(0).DisplayColumns(5).Width = 47
            .Splits(0).DisplayColumns(6).Width = 75
            .Splits(0).DisplayColumns(7).Width = 75
            .Splits(0).DisplayColumns(8).Width = 55
            .Splits(0).DisplayColumns(9).Width = 57
            .Splits(0).DisplayColumns(10).Width = 49
            .Splits(0).DisplayColumns(11).Width = 55
            .Splits(0).DisplayColumns(12).Width = 48
            .Splits(0).DisplayColumns(13).Width = 49
            .Splits(0).DisplayColumns(14).Width = 49
            .Splits(0).DisplayColumns(15).Width = 100

            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(8).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(9).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(10).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(11).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(12).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(13).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(14).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(15).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            ' column headings
            .Columns(1).Caption = m_sMsg_ACCT_CODE
            .Columns(2).Caption = m_sMsg_LEDGER_TYPE
            .Columns(3).Caption = m_sMsg_DBCR
            .Columns(4).Caption = m_sMsg_DESCRIPTION
            .Columns(5).Caption = m_sMsg_OVER_RIDE_DESC
            .Columns(6).Caption = m_sMsg_POSTING_CATEGORY
            .Columns(7).Caption = m_sMsg_POSTING_SUB_CAT
            .Columns(8).Caption = m_sMsg_FIXED_AMOUNT
            .Columns(9).Caption = m_sMsg_CODE_TAXABLE
            .Columns(10).Caption = m_sMsg_SALES_CODE
            .Columns(11).Caption = m_sMsg_BUDGET_P
            .Columns(12).Caption = m_sMsg_ALLOW_VOID
            .Columns(13).Caption = m_sMsg_SUP_CODE_ONLY
            .Columns(14).Caption = m_sMsg_CODE_ACTIVE
            .Columns(15).Caption = "Exempt Code"

            ' A tall caption row, so the short captions can show on more than one line.
            .Splits(0).ColumnCaptionHeight = 45

            'Italy Local tax
            If Business.Globals.Country.IsItalyLocal Then
                .Splits(0).DisplayColumns(15).Visible = True
            Else
                .Splits(0).DisplayColumns(15).Visible = False
            End If

        End With

    End Sub

#End Region

#Region "Datagrid Events"

    ''' <summary>
    ''' Cancelling every BeforeColEdit keeps the grid read-only, so double-clicking is the only way
    ''' to act on a row.
    ''' </summary>
    Private Sub grdAccountingCode_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdAccountingCode.BeforeColEdit

        ' cancel edit
        e.Cancel = True

    End Sub


#End Region


End Class
